Imports System.IO
Imports Xunit

Namespace Points

    ''' <summary>
    ''' Where points come from: a circle marking a point, a line's vertices, a group's number and
    ''' elevation ranges, and a surface the point may lie outside.
    ''' </summary>
    <Collection("WinForms")>
    Public Class PointInputTests

        ''' <summary>
        ''' A circle drawn on layer PNTS marks a point, and a text drawn on layer NUM carries its
        ''' number; PntCnvLay is expected to turn the pair into exactly one point.
        ''' </summary>
        <Fact>
        Public Sub PntCnvLayPutsACirclesPointAtItsCentre()
            ' The text's insertion point is 0.7 east and 0.3 north of the circle's centre, so it
            ' lies outside the 0.5 radius rather than on it.
            Dim Res As Run.Result = Run.Acad(Lines("LAYER", "M", "PNTS", "", "CIRCLE", "10,10", "0.5",
                                                   "LAYER", "M", "NUM", "", "TEXT", "10.7,10.3", "0.3", "0", "101",
                                                   "PntCnvLay", "23", "25", "", "", "2", "ALL", "LIST"))
            ' The single listed point sits at the circle's centre, with number 101, elevation
            ' shown as 0.000000 and an empty third attribute.
            Assert.Equal({"pos = (10,10,0) atts = [""101""; ""0.000000""; """"]"}, PointCommandTests.PointList(Res.Output).ToArray)
        End Sub

        <Fact>
        Public Sub PntGrpMgrAddsTheNumberAndElevationRanges()
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = Path.Combine(Dir, "pts.csv")
            ' Points 101, 102 and 103 have elevations 50, 51 and 52, so each range below catches a
            ' known subset.
            File.WriteAllText(Csv, "101,1000,2000,50,IP" & vbLf & "102,1010,2010,51,CP" & vbLf & "103,1020,2020,52,TP" & vbLf)
            ' The group is emptied first, so each GrpPts listing shows only what the ranges add;
            ' the number range is entered high bound first (103, then 102).
            Dim Res As Run.Result = Run.Acad(Lines(PointDialogTests.Import(Csv)) & vbLf & Lines("PntGrpMgr", ">pick GrpLst pts",
                                                   ">pick CmdLst Remove All", ">click CmdBeg", ">pick CmdLst Add Number Range",
                                                   ">set FldOne 103", ">set FldTwo 102", ">click CmdBeg", ">show GrpPts",
                                                   ">pick CmdLst Add Elevation Range", ">set FldOne 49.5", ">set FldTwo 50.5",
                                                   ">click CmdBeg", ">show GrpPts", ">click Accept"), Dir)
            Assert.Contains("[dialog] GrpPts = 102-103" & vbLf, Res.Output)
            ' The elevation range 49.5 to 50.5 catches only point 101, at 50, and the group grows
            ' from 102-103 to 101-103.
            Assert.Contains("[dialog] GrpPts = 101-103" & vbLf, Res.Output)
        End Sub

        <Fact>
        Public Sub PntFilHarTakesALinesTwoEnds()
            Dim Dir As String = Run.TempDir()
            Run.Acad(Lines("LINE", "0,0", "16,0", "", "PntFilHar", ">set BegNum 1", ">pick ExpFmt ASCII Text File (*.txt)",
                           ">set FilNam " & Path.Combine(Dir, "har"), ">click Accept", "ALL"), Dir)
            ' The first line of the file is skipped; numbering starts at BegNum 1 and rises by one
            ' for the line's second end, whose 16 lands in the third field.
            Assert.Equal({"1,0,0,0,0", "2,0,16,0,0"}, File.ReadAllLines(Path.Combine(Dir, "har.txt")).Skip(1))
        End Sub

        <Fact>
        Public Sub PntAddDifSaysAPointLiesOutsideTheSurface()
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = Path.Combine(Dir, "out.csv")
            File.WriteAllText(Csv, "60,100,100,10,OUT" & vbLf)
            ' The surface is built from PointCommandTests.Base, then the point from out.csv is
            ' imported into its own group and checked against that surface.
            Dim Res As Run.Result = Run.Acad(Lines(PointCommandTests.Base) & vbLf & Lines("SurQuiMak", "ALL", "", "PntFilImp", ">click TbrOpn",
                                             ">file " & Csv, ">pick FilFormatComBox P,N,E,Z,D", ">check GrpFil on", ">click Accept",
                                             "PntAddDif", ">pick SurNam #0", ">pick GrpLst out", ">click CalGrd", ">click OK"), Dir)
            ' The error names point 60, the only point in the group.
            Assert.Contains("DS> Error: 60 Point Outside Surface !!!", Res.Output)
        End Sub

        <Fact>
        Public Sub PntFilImpReadsTheSignAndFirstDigitOfGsiValues()
            Dim Dir As String = Run.TempDir()
            Dim Gsi As String = Path.Combine(Dir, "g.gsi")
            ' The 82 word carries a minus sign while the 81 and 83 words are positive.
            File.WriteAllText(Gsi, "110001+00000101 81..00+12000000 82..00-01000000 83..00+00005000 71....+000000IP " & vbLf)
            Dim Res As Run.Result = Run.Acad(Lines(PointDialogTests.Import(Gsi)) & vbLf & Lines("PntInqLst", "ALL"), Dir)
            ' In the listing, the 82 word's negative value comes before the 81 word's value.
            Assert.Contains(vbLf & "101  -1,000.0000  12,000.0000  50.0000  IP" & vbLf, Res.Output)
        End Sub

    End Class

End Namespace
