Imports Xunit

Namespace Figures

    ''' <summary>The curve and drawing-tool commands, each run from a script in the host.</summary>
    Public Class CurveDrawingTests

        <Fact>
        Public Sub CrvGenPppDrawsTheArcThroughThreePoints()
            Dim Res As Run.Result = Run.Acad(Lines("CrvGenPpp", "0,0", "10,10", "20,0", "LIST"))
            Assert.Matches("ARC  handle \w+  layer 0\s+center = \(10,0,0\)\s+normal = \(0,0,1\)\s+radius = 10\s+sa = 0\s+ea = 3.14159265", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvGenRppDrawsTheArcBetweenTwoEndsAtTheRadius()
            ' A distance that is no number is asked again.
            Dim Res As Run.Result = Run.Acad(Lines("CrvGenRpp", "20,0", "0,0", "ten", "10", "LIST"))
            Assert.Contains("Requires numeric value.", Res.Output)
            Assert.Matches("radius = 10\s+sa = 3.14159265\s+ea = 0\s", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwBufZonOutlinesALineAtTheOffset()
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "100,0", "110,0", "", "DrwBufZon", "L", "2", "LIST"))
            Assert.Contains("{p=(110,-2), b=0, sw=0, ew=0}", Res.Output)
            Assert.Contains("{p=(112,0), b=0, sw=0, ew=0}", Res.Output)
            Assert.Contains("{p=(100,2), b=0, sw=0, ew=0}", Res.Output)
            Assert.Contains("{p=(98,0), b=0, sw=0, ew=0}", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwWrpPtsWrapsThePointsOfAFigure()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,1", "10,0,1", "10,10,1", "0,10,1", "5,5,2", "",
                                                   "DrwWrpPts", "L", "100", "LIST"))
            Assert.Matches("LWPOLYLINE  handle \w+  layer 0\s+v = \[\{p=\(1.25,0\)[^\n]*\{p=\(10,10\)[^\n]*\{p=\(0,0\), b=0, sw=0, ew=0\}\]\s+closed = True", Res.Output)
            Assert.Contains("length = 40  area = 100", Res.Output)
        End Sub

        ' The label commands load their label blocks from bin/Data (MapWorks/Data).
        <Fact>
        Public Sub LabDirTwoLabelsTheBearingAndDistanceBetweenTwoPoints()
            Dim Res As Run.Result = Run.Acad(Lines("LabDirTwo", "0,0", "100,0", "", "LIST"))
            Assert.Matches("INSERT  handle \w+  layer 0  block LabLinDyn\s+pos = \(50,[-0-9.E]+,0\)\s+rot = 0\s", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""N 90°00'00"" E""; ATTRIB  layer 0  text ""100.00""]", Res.Output)
        End Sub

        <Fact>
        Public Sub LabLinObjLabelsEachStraightSegmentOfTheSelectedFigures()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "100,100", "", "LabLinObj", "ALL", "LIST"))
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "block LabLinDyn").Count)
            Assert.Matches("pos = \(100,50,0\)\s+rot = 1.57079633[^\n]*\n[^\n]*\n[^\n]*\n\s+atts = \[ATTRIB  layer 0  text ""N 00°00'00"" E""; ATTRIB  layer 0  text ""100.00""\]", Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub LabLinTblTabulatesTheTaggedShortSegments()
            ' Segments shorter than the label minimum (40) get tags L1, L2; the long one a label.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,20", "100,20", "", "LabLinObj", "ALL",
                                                   "LabLinTbl", "Table", "200,200", "LIST"))
            Assert.Contains("atts = [ATTRIB  layer 0  text ""L2""]", Res.Output)
            Assert.Contains("{text=L1, value=L1", Res.Output)
            Assert.Contains("{text=N 90°00'00"" E, value=N 90°00'00"" E", Res.Output)
            Assert.Contains("{text=20.0000, value=20.0000", Res.Output)
            Assert.Contains("xdata = (1001,DSMW_UPDATE) (1000,LT1)" & vbLf, Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub LabLinTblPackRenumbersTheTagsFromTheStartingNumber()
            ' The tags L1, L2 packed from 5 become L5, L6; Next gives the number Add would give.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,20", "100,20", "", "LabLinObj", "ALL",
                                                   "LabLinTbl", "Next", "LabLinTbl", "Pack", "ALL", "5", "LabLinTbl", "Next", "LIST"))
            Assert.Contains("DS> Next Tag: 3", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""L5""]", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""L6""]", Res.Output)
            Assert.DoesNotContain("text ""L1""", Res.Output)
            Assert.Contains("DS> Next Tag: 7", Res.Output)
        End Sub

        <Fact>
        Public Sub LabCrvTblTabulatesTheTaggedCurves()
            Dim Res As Run.Result = Run.Acad(Lines("ARC", "0,0", "5,2", "10,0", "LabLinObj", "ALL", "LabCrvTbl", "Table", "200,200", "LIST"))
            Assert.Contains("atts = [ATTRIB  layer 0  text ""C1""]", Res.Output)
            Assert.Contains("{text=C1, value=C1", Res.Output)
            Assert.Contains("{text=7.2500, value=7.2500", Res.Output)
            Assert.Contains("{text=11.0347, value=11.0347", Res.Output)
            Assert.Contains("{text=10.0000, value=10.0000", Res.Output)
        End Sub

        <Fact>
        Public Sub LabFigDimDimensionsTheFigureInChordsOfASixteenthAtMost()
            ' Points(-1) halves every chord longer than 1/16 of the length (9.375 of 150): 24 chords of 6.25.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "100,50", "", "LabFigDim", "ALL", "LIST"))
            Assert.Equal(24, Text.RegularExpressions.Regex.Matches(Res.Output, "DIMENSION  handle").Count)
            Assert.Matches("x1 = \(0,0,0\)\s+x2 = \(6.25,0,0\)", Res.Output)
            Assert.Matches("x1 = \(100,43.75,0\)\s+x2 = \(100,50,0\)", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwFitLinDrawsTheBestFitLineThroughThePoints()
            ' The ends are the first and last points' feet on the fitted line.
            Dim Res As Run.Result = Run.Acad(Lines("POINT", "0,0", "POINT", "10,10", "POINT", "20,20.5", "DrwFitLin", "ALL", "LIST"))
            Assert.Matches("v = \[\{p=\(0.04217\d*,-0.04114\d*\), b=0, sw=0, ew=0\}; \{p=\(20.04113\d*,20.45987\d*\), b=0, sw=0, ew=0\}\]", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwThiPolDrawsTheThiessenEdgesInsideTheBoundary()
            ' Three survey points meet at their circumcentre (20,17.5); each edge is trimmed at the square.
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = IO.Path.Combine(Dir, "t.csv")
            IO.File.WriteAllText(Csv, "1,10,10,1,A" & vbLf & "2,10,30,1,B" & vbLf & "3,30,20,1,C" & vbLf)
            Dim Res As Run.Result = Run.Acad(Lines("PntFilImp", ">click TbrOpn", ">file " & Csv, ">pick FilFormatComBox P,N,E,Z,D", ">click Accept",
                                                   "PLINE", "0,0", "40,0", "40,40", "0,40", "C", "DrwThiPol", "0,20", "ALL", "LIST"), Dir)
            Assert.Matches("sp = \(20,17.5,0\)\s+ep = \(0,27.5,0\)", Res.Output)
            Assert.Matches("sp = \(20,17.5,0\)\s+ep = \(20,0,0\)", Res.Output)
            Assert.Matches("sp = \(20,17.5,0\)\s+ep = \(40,27.5,0\)", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvGenLppDrawsTheArcOfTheGivenLengthBetweenTwoPoints()
            Dim Res As Run.Result = Run.Acad(Lines("CrvGenLpp", "0,0", "10,0", "12", "LIST"))
            Assert.Contains("DS> Chord Distance: 10.000", Res.Output)
            Assert.Matches("center = \(5,-3.0247\d*,0\)\s+normal = \(0,0,1\)\s+radius = 5.84374816[\s\S]*length = 12\s", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvQuiFitFitsAnArcThroughThePickedPoints()
            Dim Res As Run.Result = Run.Acad(Lines("CrvQuiFit", "10,0", "7.0710678,7.0710678", "0,10", "-7.0710678,7.0710678", "", "LIST"))
            Assert.Matches("radius = (9.9999999\d|10)\s+sa = 0\s+ea = 2.35619449", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvGenRddDrawsTheArcFromRadiusAndDirections()
            ' Directions are drawing angles: 90 points the radius north, 0 the end east of the centre.
            Dim Res As Run.Result = Run.Acad(Lines("CrvGenRdd", "100,100", "10", "90", "0", "LIST"))
            Assert.Matches("center = \(100,110,0\)\s+normal = \(0,0,1\)\s+radius = 10\s+sa = 4.71238898\s+ea = 0\s", Res.Output)
        End Sub

        <Fact>
        Public Sub LabPerOfsDimensionsThePerpendicularOffsetsToTheTarget()
            ' The projected polyline gives 17 points (Points(-1): 16 chords), each dimensioned square to the line.
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "0,0", "100,0", "", "PLINE", "20,20", "40,30", "", "LabPerOfs", "50,0", "L", "", "LIST"))
            Assert.Equal(17, Text.RegularExpressions.Regex.Matches(Res.Output, "DIMENSION  handle").Count)
            Assert.Matches("x1 = \(20,0,0\)\s+x2 = \(20,20,0\)", Res.Output)
            Assert.Matches("x1 = \(40,0,0\)\s+x2 = \(40,30,0\)", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwSlpLinDrawsLinesToTheSecondaryEverySpacingAlternatingShort()
            ' Stations 0..100 at 20 on the primary (22); every second line stops at the minor percent (50).
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "0,0", "100,0", "", "LINE", "0,40", "100,40", "",
                                                   "DrwSlpLin", ">click PriSel", "22", ">click SecSel", "23", ">set LinSpc 20",
                                                   ">set TypEmb on", ">click Accept", "LIST"))
            Assert.Equal(6, Text.RegularExpressions.Regex.Matches(Res.Output, "layer SlopeLines").Count)
            Assert.Matches("sp = \(40,0,0\)\s+ep = \(40,40,0\)", Res.Output)
            Assert.Matches("sp = \(60,0,0\)\s+ep = \(60,20,0\)", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwMapGrdLabelsTheGridOfThePickedWindowInOneBlock()
            ' The window's corners are picked (CrdPik); the grid is a block inserted at the lower-left corner.
            Dim Dir As String = Run.TempDir()
            Dim Dwg As String = IO.Path.Combine(Dir, "grid.dwg")
            Dim Res As Run.Result = Run.Acad(Lines("DrwMapGrd", ">click CrdPik", "1000,500", "1200,700", ">click Accept", "LIST", "SAVEAS", Dwg), Dir)
            Assert.Matches("block \*U\d+\s+pos = \(1000,500,0\)", Res.Output)
            Dim Txt As String = IO.File.ReadAllText(Dwg)
            For Each Lbl As String In {"1000 E", "1100 E", "1200 E", "500 N", "600 N", "700 N"}
                Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Txt, "contents=s""" & Lbl & """").Count)
            Next
        End Sub

        <Fact>
        Public Sub CrvGenComAddsTheComplementOfThePickedArc()
            ' A line is refused; the arc's copy sweeps from its end angle round to its start.
            Dim Res As Run.Result = Run.Acad(Lines("ARC", "0,0", "5,5", "10,0", "LINE", "0,20", "10,20", "", "CrvGenCom", "5,20", "5,5", "LIST"))
            Assert.Contains("DS> Selection Error !", Res.Output)
            Assert.Matches("ARC  handle 22  layer 0\s+center = \(5,0,0\)\s+normal = \(0,0,1\)\s+radius = 5\s+sa = 0\s+ea = 3.14159265", Res.Output)
            Assert.Matches("ARC  handle 24  layer 0\s+center = \(5,0,0\)\s+normal = \(0,0,1\)\s+radius = 5\s+sa = 3.14159265\s+ea = 0\s", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvGenDrlDrawsTheArcTangentAtTheSegmentEnd()
            ' Left of the segment 0,0 -> 100,0: centre 50 north of its end, 25 along the arc.
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "0,0", "100,0", "", "CrvGenDrl", "0,0", "100,0", "Up", "Left", "fifty", "50", "25", "LIST"))
            Assert.Contains("Invalid option keyword.", Res.Output)
            Assert.Contains("Requires numeric value.", Res.Output)
            Assert.Matches("center = \((100|99.99999\d*),(50|50.00000\d*),0\)\s+normal = \(0,0,1\)\s+radius = 50\s+sa = 4.71238898\s+ea = 5.21238898\s+thickness = 0\s+length = 25\s", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvDrwTanRedrawsThePickedLineTowardItsPickedEnd()
            ' The copy runs to the end nearer the pick and is erased; the host's LINE then waits at its first point.
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "10,10", "110,10", "", "CrvDrwTan", "Circle", "Line", "20,10", "LIST"))
            Assert.Contains("Invalid option keyword.", Res.Output)
            Assert.Matches("Command: _.LINE\s+Specify first point: 110,10,0\s+Specify next point or \[Close\]: 10,10,0\s+; Line 23", Res.Output)
            Assert.Matches("Command: _.ERASE\s+Select objects: _L\s+1 found", Res.Output)
            Assert.DoesNotContain("LINE  handle 23", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwPrkGeoDrawsARowOfStallsAndReportsThem()
            ' A 100 row of 9-wide, 18-long stalls: 11 stalls, area 100 x 18 = 1800; an unknown option is asked again.
            Dim Res As Run.Result = Run.Acad(Lines("DrwPrkGeo", "Params", ">set StaAng 90", ">set StaLen 18", ">set StaWid 9", ">set StrWid 0", ">click Accept",
                                                   "Foo", "Single", "10,10", "110,10", "Report", "ALL", "List", "*CANCEL*", "LIST"))
            Assert.Contains("Invalid option keyword.", Res.Output)
            Assert.Matches("11\s+Single\s+18.0\s+9.0\s+1800.000", Res.Output)
            Assert.Matches("block \*U\d+\s+pos = \(10,10,0\)", Res.Output)
            Assert.Contains("xdata = (1001,DSMW_XDATA) (1000,Stalls¦11) (1000,Style¦Single) (1000,Length¦18.0) (1000,Width¦9.0) (1000,Area¦1800.000)", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwTxtAloLaysTheCharactersAlongTheLine()
            ' One text a character from the pick, above the line by the offset (1.25), in one block.
            Dim Dir As String = Run.TempDir()
            Dim Dwg As String = IO.Path.Combine(Dir, "txt.dwg")
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "10,10", "110,10", "", "DrwTxtAlo", "20,10", ">set TxtStr AB C", ">set TxtHgt 5", ">click Accept",
                                                   "LIST", "SAVEAS", Dwg), Dir)
            Assert.Matches("block \*U\d+\s+pos = \(20,10,0\)", Res.Output)
            Assert.Contains("(1000,TAO) (1000,AB C) (1070,1) (1040,0.125) (1040,5)", Res.Output)
            Dim Txt As String = IO.File.ReadAllText(Dwg)
            Assert.Matches("pos=\{Geometry.Point3d x=d0 y=d1.25 z=d0\}[^\n]*\n[^\n]*\n\s*text=s""A""", Txt.Replace(vbCr, ""))
            Assert.Matches("pos=\{Geometry.Point3d x=d10.125 y=d1.25 z=d0\}[^\n]*\n[^\n]*\n\s*text=s""C""", Txt.Replace(vbCr, ""))
            Assert.Equal(3, Text.RegularExpressions.Regex.Matches(Txt, "DatabaseServices.DBText").Count)
            ' A plain block (26, no text-along data) picked on the line is left as it is; the text goes into a new block at the pick.
            Dim Dot As String = IO.Path.Combine(Dir, "dot.dwg")
            Res = Run.Acad(Lines("CIRCLE", "0,5", "1", "SAVEAS", Dot, "ERASE", "ALL", "LINE", "10,10", "110,10", "", "INSERT", Dot, "20,10", "1", "0",
                                 "DrwTxtAlo", "26@20,10", ">set TxtStr AB C", ">set TxtHgt 5", ">click Accept", "LIST", "SAVEAS", Dwg), Dir)
            Assert.Matches("block dot\s+pos = \(20,10,0\)\s+rot = 0\s+scale = \(1,1,1\)\s+normal = \(0,0,1\)\s+atts = \[\]\s+INSERT  handle \w+  layer 0  block \*U\d+\s+pos = \(20,10,0\)", Res.Output)
            Assert.Contains("(1000,TAO) (1000,AB C) (1070,1) (1040,0.125) (1040,5)", Res.Output)
            Assert.Equal(3, Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(Dwg), "DatabaseServices.DBText").Count)
        End Sub

        <Fact>
        Public Sub LabCrdLeaLabelsTheSnappedEndWithItsCoordinates()
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "100,10", "200,10", "", "LabCrdLea", "100.3,10.2", "90,40", "LIST"))
            Assert.Contains("text ""N:10.00\nE:100.00""", Res.Output)
            Assert.Matches("pts = \[\(100,10,0\); \(90,40,0\)\][\s\S]*xdata = \(1001,DSMW_UPDATE\) \(1000,LC1\)", Res.Output)
        End Sub

        <Fact>
        Public Sub LabSegLeaLabelsThePickedArcOrLine()
            ' A semicircle of radius 25 picked at 45 degrees; a line, which has no centre to snap to, picked
            ' nearer its west end: its bearing runs to that end.
            Dim Res As Run.Result = Run.Acad(Lines("ARC", "10,10", "35,35", "60,10", "LabSegLea", "52.678,27.678", "80,50",
                                                   "LINE", "10,-50", "110,-50", "", "LabSegLea", "40,-50", "60,-30", "LIST"))
            Assert.Contains("text ""R=25.00\nL=78.54\nD=180°00'00""""", Res.Output)
            Assert.Contains("xdata = (1001,DSMW_UPDATE) (1000,LS1)", Res.Output)
            Assert.Contains("text ""N 90°00'00"" W\n100.00""", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwFntBrdOutlinesTheTextsCharactersAtTheBorderWidth()
            ' The outlines are polylines 2% of the text height wide, in colour 3; the text is tagged for updates.
            Dim Res As Run.Result = Run.Acad(Lines("LEADER", "0,0", "10,10", "", "Hello", "DrwFntBrd", "Add", "22", "2", "3", "LIST"))
            Assert.Contains("xdata = (1001,DSMW_UPDATE) (1000,DFB)", Res.Output)
            Assert.Matches("LWPOLYLINE  handle \w+  layer 0\s+v = \[\{p=\([^)]*\), b=0, sw=0.004, ew=0.004\}", Res.Output)
            Assert.Matches("closed = True(\s+\w+ = [^\n]*)*?\s+color = 3", Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub LabPlnPrmLabelsTheAreaOfClosedFiguresOnly()
            ' The label sits at the centroid and shows the area through a field; the open line is reported.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "10,10", "110,10", "110,60", "10,60", "C", "LINE", "200,10", "300,10", "", "LabPlnPrm", "ALL", "LIST"))
            Assert.Contains("DS> One or more figures were not closed (and not labeled) !!!", Res.Output)
            Assert.Equal(1, Text.RegularExpressions.Regex.Matches(Res.Output, "MTEXT  handle").Count)
            Assert.Matches("MTEXT  handle 24[^\n]*\n\s+location = \(60,35,0\)", Res.Output.Replace(vbCr, ""))
            Assert.Contains("fieldCode = %<\AcObjProp Object(%<\_ObjId 34>%).Area", Res.Output)
            Assert.Contains("xdata = (1001,DSMW_UPDATE) (1000,FU1) (1005,22)", Res.Output)
            Assert.Contains("text ""5000.00 Sq.Ft.\n0.115 Acres""", Res.Output)
        End Sub

        <Fact>
        Public Sub LabCrdPntShowsEachPointsCoordinatesThroughFields()
            ' LabCrdBlk's attributes are fields of the block reference's insertion point (Y, then X, two decimals).
            Dim Res As Run.Result = Run.Acad(Lines("LabCrdPnt", "100,200", "250.5,-30.25", "", "LIST"))
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "INSERT  handle \w+  layer 0  block LabCrdBlk").Count)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""Y 200.00""; ATTRIB  layer 0  text ""X 100.00""]", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""Y -30.25""; ATTRIB  layer 0  text ""X 250.50""]", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvGenLppDrawsTheMajorArcWhenTheLengthFarExceedsTheChord()
            ' 25 along a chord of 10 is an arc of about 244 degrees: solved from a start of 1 rad, Newton ran to
            ' the negative root and drew the arc mirrored under the chord (centre (5,-3.0969)).
            Dim Res As Run.Result = Run.Acad(Lines("CrvGenLpp", "0,0", "10,0", "25", "LIST"))
            Assert.Matches("center = \([-0-9.E]+,3.0969\d*,0\)\s+normal = \(0,0,1\)\s+radius = 5.881397", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwSlpLinRefusesAPointAsPrimaryAndDrawsOnlyTheEndsAtZeroSpacing()
            ' A point is no curve and is asked again; a spacing of 0 leaves the begin and end stations (0 and 100)
            ' instead of looping for ever.
            Run.ResetSettings("DrwSlpLin")
            Try
                Dim Res As Run.Result = Run.Acad(Lines("LINE", "0,0", "100,0", "", "LINE", "0,40", "100,40", "", "POINT", "50,80",
                                                       "DrwSlpLin", ">click PriSel", "50,80", "22", ">click SecSel", "23", ">set LinSpc 0",
                                                       ">click Accept", "LIST"))
                Assert.Contains("DS> Selection Error !", Res.Output)
                Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "layer SlopeLines").Count)
                Assert.Matches("sp = \(100,0,0\)\s+ep = \(100,(40|20),0\)", Res.Output)
            Finally
                Run.ResetSettings("DrwSlpLin")
            End Try
        End Sub

        <Fact>
        Public Sub DrwMapGrdRefusesAZeroIntervalAndKeepsTheDialogOpen()
            ' A zero grid interval is refused and the dialog stays open.
            Run.ResetSettings("DrwMapGrd")
            Try
                Dim Res As Run.Result = Run.Acad(Lines("DrwMapGrd", ">click CrdPik", "1000,500", "1200,700", ">set HorInt 0", ">click Accept",
                                                       ">click OK", ">click Cancel", "LIST"))
                Assert.Contains("Grid Interval Must Not Be Zero", Res.Output)
                Assert.DoesNotMatch("block \*U\d+", Res.Output)
            Finally
                Run.ResetSettings("DrwMapGrd")
            End Try
        End Sub

        <Fact>
        Public Sub DrwThiPolAsksAgainWhenTheBoundaryPickedIsNoPolyline()
            ' A line picked as the boundary is refused with a message and the boundary is asked for again.
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = IO.Path.Combine(Dir, "t.csv")
            IO.File.WriteAllText(Csv, "1,10,10,1,A" & vbLf & "2,10,30,1,B" & vbLf & "3,30,20,1,C" & vbLf)
            Dim Res As Run.Result = Run.Acad(Lines("PntFilImp", ">click TbrOpn", ">file " & Csv, ">pick FilFormatComBox P,N,E,Z,D", ">click Accept",
                                                   "PLINE", "0,0", "40,0", "40,40", "0,40", "C", "LINE", "60,0", "70,0", "",
                                                   "DrwThiPol", "65,0", "0,20", "ALL", "LIST"), Dir)
            Assert.Contains("DS> Must be a polyline.", Res.Output)
            Assert.Matches("sp = \(20,17.5,0\)\s+ep = \(20,0,0\)", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwWrpPtsWrapsPointsSpanningMoreThan214Kilometres()
            ' Offsets of 300000 units in 0.0001-unit steps pass the 32-bit range; the points are still wrapped.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,1", "300000,0,1", "300000,300000,1", "0,300000,1", "150000,150000,2", "",
                                                   "DrwWrpPts", "L", "1000000", "LIST"))
            Assert.Matches("LWPOLYLINE  handle \w+  layer 0\s+v = \[[^\n]*\{p=\(300000,300000\), b=0, sw=0, ew=0\}", Res.Output)
        End Sub

        <Fact>
        Public Sub DrwPrkGeoCountsTheStallsOfAnAngledRowAtItsStep()
            ' 60-degree stalls 9 wide step 10.39 along the row: 9 stalls fit in 100 at that step, not 100 \ 9 = 11 at the width.
            Run.ResetSettings("DrwPrkGeo")
            Try
                Dim Res As Run.Result = Run.Acad(Lines("DrwPrkGeo", "Params", ">set StaAng 60", ">set StaLen 18", ">set StaWid 9", ">set StrWid 0", ">click Accept",
                                                       "Single", "10,10", "110,10", "*CANCEL*", "LIST"))
                Assert.Contains("(1000,Stalls¦9) ", Res.Output)
                ' The row is as deep as the 18 stalls reach across it at 60 degrees: 100 × 18 × sin 60.
                Assert.Contains("(1000,Area¦1558.846)", Res.Output)
            Finally
                Run.ResetSettings("DrwPrkGeo")
            End Try
        End Sub

    End Class

End Namespace
