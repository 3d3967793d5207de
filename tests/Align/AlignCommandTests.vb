Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

Namespace Align

    ''' <summary>
    ''' The alignment commands, run from scripts in the host on the alignment RD-001 that AliCnvEnt makes
    ''' from a polyline (0,0) (100,0) (200,100), beginning at station 1000: east for 100, then north-east
    ''' for 141.42, ending at 1241.42. Offsets are positive on the right.
    ''' </summary>
    <Collection("WinForms")>
    Public Class AlignCommandTests

        ''' <summary>
        ''' Draws the three-vertex polyline and converts it with AliCnvEnt into the alignment RD-001
        ''' at station 1000. Every test here starts from this script, so each asserted position
        ''' follows from this geometry: the first leg runs east and the second at 45 degrees.
        ''' </summary>
        Friend Shared ReadOnly Road As String() = {"PLINE", "0,0", "100,0", "200,100", "", "AliCnvEnt", "RD", "1000", "L"}

        ''' <summary>Points every 50 stations at offset 10 (right), description EP (AliPntAdd).</summary>
        Friend Shared ReadOnly EdgePoints As String() = {"AliPntAdd", ">set StaInc 50", ">set OfsTxt 10", ">click OfsAdd", ">set PntDes EP", ">click Accept"}

        ''' <summary>
        ''' Flattens any number of script arrays into one script, one host input per line joined by
        ''' line feeds, so the shared Road and EdgePoints pieces can be put in front of a test's own
        ''' lines.
        ''' </summary>
        Friend Shared Function Acad(ParamArray Parts As IEnumerable(Of String)()) As Run.Result
            Return Run.Acad(String.Join(vbLf, Parts.SelectMany(Function(P) P)))
        End Function

        ''' <summary>
        ''' Multiline lets ^ anchor at the start of each output line, so a pattern counts listed
        ''' entities rather than only matching at the start of the whole output.
        ''' </summary>
        Private Shared Function Count(Output As String, Pattern As String) As Integer
            Return Regex.Matches(Output, Pattern, RegexOptions.Multiline).Count
        End Function

        <Fact>
        Public Sub AliCnvEntTagsEachPolylineAsANumberedAlignment()
            ' The line from (0,50) to (100,50) is converted with prefix ST and start station 0, so
            ' two alignments exist and each gets its own numbered name (RD-001, ST-001) and its
            ' start station in the tag.
            Dim Res As Run.Result = Acad(Road, {"LINE", "0,50", "100,50", "", "AliCnvEnt", "ST", "0", "L", "LIST"})
            Assert.Contains("xdata = (1001,DSMW_CENTAG) (1000,2.0) (1000,RD-001) (1000,) (1000,1000)", Res.Output)
            Assert.Contains("(1000,ST-001) (1000,) (1000,0)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliDetRepReportsStationsBearingsAndLengths()
            ' A fresh folder keeps the saved report apart from the files of other runs.
            Dim Dir As String = Run.TempDir()
            Acad(Road, {"AliDetRep", ">pick AliLst RD-001", ">click TbrSav", ">file " & Dir & "/rep.txt", ">close"})
            Dim Rep As String = File.ReadAllText(Path.Combine(Dir, "rep.txt"))
            ' Stations print as hundreds plus remainder, so the end 1000 + 100 + 141.42 = 1241.42
            ' reads 12+41.42.
            Assert.Contains("Ending Station: 12+41.42", Rep)
            ' Due east reads as bearing N 90° E. The second leg, 100 east and 100 north, reads N
            ' 45° E with length 100 * sqrt(2) = 141.421.
            Assert.Matches("10\+00\.00\s+11\+00\.00\s+N 90°00'00"" E\s+100\.000", Rep)
            Assert.Matches("11\+00\.00\s+12\+41\.42\s+N 45°00'00"" E\s+141\.421", Rep)
        End Sub

        <Fact>
        Public Sub AliMakPolAddsAPolylineOfTheAlignment()
            Dim Res As Run.Result = Acad(Road, {"AliMakPol", "L", "LIST"})
            Assert.Contains("DS> Total of (1) Polylines added to drawing.", Res.Output)
            ' Two vertex lists running from (0,0) to (200,100) are expected: the source polyline
            ' and the one AliMakPol adds.
            Assert.Equal(2, Count(Res.Output, "^  v = \[\{p=\(0,0\).*\{p=\(200,100\)"))
        End Sub

        <Fact>
        Public Sub AliLabOfsInsertsStationOffsetLabels()
            ' After the alignment is picked at (50,0), (50,10) lies 10 left of the east leg,
            ' giving offset -10 at 10+50. (150,20) is 50 east and 20 north of the angle point
            ' (100,0). Along the north-east leg it lies (50 + 20) / sqrt(2) = 49.4975, giving
            ' 11+49.50, and across it (50 - 20) / sqrt(2) = 21.2132 to the right.
            Dim Res As Run.Result = Acad(Road, {"AliLabOfs", "50,0", "50,10", "150,20", "", "LIST"})
            Assert.Contains("text ""10+50.00""; ATTRIB  layer 0  text ""-10.0000""", Res.Output)
            Assert.Contains("text ""11+49.50""; ATTRIB  layer 0  text ""21.2132""", Res.Output)
        End Sub

        <Fact>
        Public Sub AliPntInvGivesStationsOffsetsAndTheirDifference()
            Dim Res As Run.Result = Acad(Road, {"AliPntInv", "50,0", "50,10", "150,20", ""})
            ' These are the same two points as above, and the station difference is 1149.4975 -
            ' 1050 = 99.4975.
            Assert.Contains("S:1050.0000  O:-10.0000", Res.Output)
            Assert.Contains("Station Difference: 99.4975", Res.Output)
            Assert.Contains("S:1149.4975  O:21.2132", Res.Output)
        End Sub

        <Fact>
        Public Sub AliZomStaRefusesAStationOutsideTheAlignment()
            ' Station 1100 is accepted, while 2000 lies past the end 1241.42 and gives the message
            ' exactly once.
            Dim Res As Run.Result = Acad(Road, {"AliZomSta", "50,0", "1100", "2000", ""})
            Assert.Equal(1, Count(Res.Output, "DS> Station Outside Range \(1000\.00 > 1241\.42\)"))
        End Sub

        <Fact>
        Public Sub SOAnswersAPointPromptWithAStationAndOffset()
            ' The transparent SO command answers LINE's point prompts. Station 1050 offset 5 lies
            ' 5 right of the east leg, at (50,-5). Station 1200 offset 0 lies 100 along the second
            ' leg from (100,0), adding 100 / sqrt(2) = 70.7107 on both axes.
            Dim Res As Run.Result = Acad(Road, {"LINE", "'SO", "50,0", "1050", "5", "'SO", "50,0", "1200", "0", "", "LIST"})
            Assert.Contains("sp = (50,-5,0)", Res.Output)
            Assert.Contains("ep = (170.710678118655,70.7106781186547,0)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliPntAddPlacesPointsAlongTheOffset()
            Dim Res As Run.Result = Acad(Road, EdgePoints, {"LIST"})
            ' Stations 1000 to 1200 every 50 give five points, because the end 1241.42 is not on
            ' the increment.
            Assert.Equal(5, Count(Res.Output, "^INSERT .* block SurveyPoint"))
            Assert.Contains("pos = (50,-10,0)", Res.Output)
            ' Station 1200 offset 10: (170.7107, 70.7107) moves 10 right of north-east, by
            ' (7.0711, -7.0711), to (177.7817, 63.6396).
            Assert.Contains("pos = (177.781745930519,63.6396103067879,0)", Res.Output)
            Assert.Contains("text ""EP""", Res.Output)
        End Sub

        <Fact>
        Public Sub AliPntRotTurnsPointsAlongTheAlignment()
            ' ALL selects every point and (50,0) picks the alignment. Rotations are in radians: 0
            ' for east and pi / 4 = 0.78539816 for north-east.
            Dim Res As Run.Result = Acad(Road, EdgePoints, {"AliPntRot", "ALL", "50,0", "LIST"})
            ' East along the first leg, north-east along the second (the PI point takes the leg ahead).
            Assert.Matches("pos = \(50,-10,0\)(\s+\w+ = [^\n]*)*?\s+rot = 0\s", Res.Output)
            ' The point at the first station too (its direction looks past the end snap of PointAtDist).
            Assert.Matches("pos = \([-\d.E]+,-10,0\)(\s+\w+ = [^\n]*)*?\s+rot = 0(\s+\w+ = [^\n]*)*?\s+scale = \(1,1,1\)(\s+\w+ = [^\n]*)*?\s+normal = \(0,0,1\)(\s+\w+ = [^\n]*)*?\s+atts = \[ATTRIB  layer 0  text ""1""", Res.Output)
            ' This point, placed at station 1100 on the angle point, takes the north-east leg's
            ' rotation.
            Assert.Matches("pos = \(100,-10,0\)(\s+\w+ = [^\n]*)*?\s+rot = 0.78539816", Res.Output)
            ' Station 1150 offset 10: 50 along the second leg gives (135.3553, 35.3553), plus
            ' (7.0711, -7.0711) to the right.
            Assert.Matches("pos = \(142.426406871191,28.2842712474605,0\)(\s+\w+ = [^\n]*)*?\s+rot = 0.78539816", Res.Output)
        End Sub

        <Fact>
        Public Sub AliSnpPtsMovesTheSelectedPointsToAnOffset()
            ' The window from (-10,-20) to (60,5) holds only the points of stations 1000 and 1050.
            ' Offset -3 moves them 3 to the left, so (50,-10) goes to (50,3), while (100,-10),
            ' outside the window, stays put.
            Dim Res As Run.Result = Acad(Road, EdgePoints, {"AliSnpPts", "50,0", "W -10,-20 60,5", "-3", "LIST"})
            Assert.Contains("pos = (50,3,0)", Res.Output)
            Assert.Contains("pos = (100,-10,0)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliTagRelTagsAFigureToTheAlignment()
            Dim Res As Run.Result = Acad(Road, {"PLINE", "0,10", "100,10", "", "AliTagRel", "Add", "50,0", "50,10", "EDGE", "", "LIST"})
            ' The figure gets the relation name EDGE and a 1005 group, the xdata code for a
            ' handle, which refers to another entity.
            Assert.Contains("xdata = (1001,DSMW_CENREL) (1000,EDGE) (1005,23)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliBlkPlcPlacesBlocksAtStationsAndOffsets()
            ' AliLabOfs defines the block AliStaOfs that is placed.
            Dim Res As Run.Result = Acad(Road, {"AliLabOfs", "50,0", "50,10", "", "AliBlkPlc", ">cell WrkGrd 0 0 AliStaOfs", ">cell WrkGrd 0 1 1050",
                                                ">cell WrkGrd 0 2 5", ">cell WrkGrd 0 3 2", ">cell WrkGrd 0 4 30", ">cell WrkGrd 0 5 BLK", ">click Accept", "LIST"})
            ' The grid row reads block, station 1050, offset 5, scale 2, rotation 30 and layer
            ' BLK. 30 degrees is pi / 6 = 0.52359878 radians, and offset 5 right of the east leg
            ' is (50,-5).
            Assert.Matches("INSERT  handle \w+  layer BLK  block AliStaOfs(\s+\w+ = [^\n]*)*?\s+pos = \(50,-5,0\)(\s+\w+ = [^\n]*)*?\s+rot = 0.52359878(\s+\w+ = [^\n]*)*?\s+scale = \(2,2,2\)", Res.Output)
            Assert.Contains("xdata = (1001,DSCS_ALIBLKPLC) (1005,23)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliSmpFigSamplesTheRelatedFiguresAtStations()
            Dim Res As Run.Result = Acad(Road, {"PLINE", "-10,10", "210,10", "", "AliTagRel", "Add", "50,0", "50,10", "EDGE", "",
                                                "AliSmpFig", ">set AddBeg 1000", ">set AddEnd 1100", ">set AddInc 50", ">click AddPrc", ">click StaPrc", ">click DrwPnt", ">click OK", ">close", "LIST"})
            ' Stations 1000, 1050 and 1100 (begin to end by 50) give three points.
            Assert.Contains("(3) Points Drawn", Res.Output)
            Assert.Contains("pos = (50,10,0)", Res.Output)
            ' At 1050 the EDGE figure lies at (50,10), and the point's text joins the station
            ' 10+50 with the value 10.00.
            Assert.Contains("text ""10+50 10.00""", Res.Output)
        End Sub

        <Fact>
        Public Sub SecConPtsConnectsGroupPointsIntoSections()
            Dim Res As Run.Result = Acad(Road, {"SecConPts", ">close",
                                                "AliPntAdd", ">set StaInc 50", ">set OfsTxt 0", ">click OfsAdd", ">set OfsTxt 10", ">click OfsAdd", ">set OfsTxt -8", ">click OfsAdd",
                                                ">set PntElv 100", ">set PntDes XS", ">set PntGrp XS", ">click Accept",
                                                "SecConPts", ">pick GrpLst XS", ">set SerNam XS-Sections", ">click Accept", "LIST"})
            ' Without point groups the dialog still opens.
            Assert.DoesNotContain("; error", Res.Output)
            ' Offsets -8, 0 and 10 at station 1050 give this section, ordered from left (y = 8) to
            ' right (y = -10), all at elevation 100.
            Assert.Contains("verts = [(50,8,100); (50,0,100); (50,-10,100)]", Res.Output)
            ' Five sections, one for each station from 1000 to 1200, each tagged with the series
            ' name.
            Assert.Equal(5, Regex.Matches(Res.Output, "\(1000,XS-Sections\)").Count)
        End Sub

        <Fact>
        Public Sub SecConPtsTakesTheFirstOfTwoPointsAtOneOffset()
            ' Offset 10 is added twice, so two points stand 10 right of each station; the first is used.
            Dim Res As Run.Result = Acad(Road, {"AliPntAdd", ">set StaInc 50", ">set OfsTxt 0", ">click OfsAdd", ">set OfsTxt 10", ">click OfsAdd", ">set OfsTxt 10", ">click OfsAdd",
                                                ">set PntElv 100", ">set PntDes XS", ">set PntGrp XS", ">click Accept",
                                                "SecConPts", ">pick GrpLst XS", ">set SerNam XS-Sections", ">click Accept", "LIST"})
            ' Offsets 0, 10 and 10 hold only two distinct offsets, so the section has two
            ' vertices.
            Assert.Contains("verts = [(50,0,100); (50,-10,100)]", Res.Output)
            Assert.Equal(5, Regex.Matches(Res.Output, "\(1000,XS-Sections\)").Count)
        End Sub

        <Fact>
        Public Sub AliStaCenLabelsStationsWithTheDataBlocks()
            ' The label blocks come from the data folder (Data\AliMajCen.dwg, AliMinMrk.dwg, ...).
            Dim Res As Run.Result = Acad(Road, {"AliStaCen", ">set MajInt 100", ">set MinInt 50", ">click Accept", "LIST"})
            ' Major interval 100 puts a marker at station 1100, (100,0), with its label split into
            ' the hundreds "11" and the remainder "00".
            Assert.Matches("block AliMajCen(\s+\w+ = [^\n]*)*?\s+pos = \(100,0,0\)", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""11""; ATTRIB  layer 0  text ""00""]", Res.Output)
            ' Minor interval 50 adds a minor marker at station 1050, (50,0).
            Assert.Matches("block AliMinMrk(\s+\w+ = [^\n]*)*?\s+pos = \(50,0,0\)", Res.Output)
            Assert.Contains("xdata = (1001,DSMW_CENLABEL) (1005,23)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliStaCenAndAliPntAddTakeEachStationOnce()
            ' The alignment begins at 1000, a multiple of the minor interval: one major marker there, not two.
            Dim Res As Run.Result = Acad(Road, {"AliStaCen", ">set MajInt 100", ">set MinInt 50", ">click Accept", "LIST"})
            ' Exactly one major marker stands at the start station 1000, (0,0).
            Assert.Equal(1, Count(Res.Output, "block AliMajCen(\s+\w+ = [^\n]*)*?\s+pos = \(0,0,0\)"))
            ' A station increment of 0 (the control allows it) is refused instead of stepping forever.
            Res = Acad(Road, {"AliPntAdd", ">set StaInc 0", ">set OfsTxt 10", ">click OfsAdd", ">click Accept", ">click OK", ">close", "LIST"})
            ' The refusal message appears and no point is inserted.
            Assert.Contains("Station Increment Must Be Greater Than Zero", Res.Output)
            Assert.Equal(0, Count(Res.Output, "^INSERT .* block SurveyPoint"))
        End Sub

    End Class

End Namespace
