Imports System.IO
Imports Xunit

Namespace Figures

    ''' <summary>The figure (survey linework) commands, each run from a script in the host.</summary>
    <Collection("WinForms")>
    Public Class FigureCommandTests

        ''' <summary>Runs a script whose report lands in its own temp folder (report forms write tempfile.htm there).</summary>
        Private Shared Function AcadReport(Script As String) As String
            ' TMPDIR is pointed at a new folder for the length of one run, so the tempfile.htm a
            ' report form writes there belongs to this test alone. The same folder is also passed
            ' to Run.Acad. The old value is kept so it can be put back afterwards.
            Dim Dir As String = Run.TempDir()
            Dim Old As String = Environment.GetEnvironmentVariable("TMPDIR")
            Environment.SetEnvironmentVariable("TMPDIR", Dir)
            Try
                Dim Res As Run.Result = Run.Acad(Script, Dir)
                Dim Htm As String = Path.Combine(Dir, "tempfile.htm")
                ' The HTML report is flattened to text: each &nbsp; becomes a space and each tag
                ' is replaced by a space rather than removed, so cell values stay apart and the
                ' callers' \s+ patterns match across them. The report text follows the console
                ' output after a line feed. With no report file, only the console output comes
                ' back, so an assertion on report text fails instead of throwing.
                Return Res.Output & vbLf & If(File.Exists(Htm), Text.RegularExpressions.Regex.Replace(File.ReadAllText(Htm).Replace("&nbsp;", " "), "<[^>]*>", " "), "")
            Finally
                ' This sits in Finally so that a failing run still restores TMPDIR. When the
                ' variable was unset, Old is Nothing, and setting Nothing deletes the variable
                ' again.
                Environment.SetEnvironmentVariable("TMPDIR", Old)
            End Try
        End Function

        ''' <summary>
        ''' Both figures go to the list; the report follows the second pick, the closed square from
        ''' 200,0 to 300,100. The open 3D polyline never shows up in the expected rows.
        ''' </summary>
        <Fact>
        Public Sub FigDetRepListsTheVerticesAndSegmentsOfTheChosenFigure()
            ' Two figures: the report follows the one picked last, the closed square.
            Dim Out As String = AcadReport(Lines("3DPOLY", "0,0,10", "100,0,12", "100,100,12", "0,100,14", "",
                                                 "PLINE", "200,0", "300,0", "300,100", "200,100", "C",
                                                 "FigDetRep", ">pick FigLst #0", ">pick FigLst #1", ">close"))
            Assert.Contains("[dialog] FigDetReport: Figure Details", Out)
            ' The expected figure name is not written out. It is read back from the first ";
            ' Polyline <word>" in the same output, so the check follows whatever word that entry
            ' carries.
            Assert.Contains("Figure: " & Text.RegularExpressions.Regex.Match(Out, "; Polyline (\w+)").Groups(1).Value, Out)
            ' This is the row for vertex 300,0, printed as 0, 300, 0, so the Y value comes before
            ' the X value. Its segment runs due north to 300,100 and is 100 long.
            Assert.Matches("0.000\s+300.000\s+0.000\s+N 00°00'00"" E\s+100.000", Out)
            ' The closing segment back to the start is listed, and the footer gives the area.
            Assert.Matches("100.000\s+200.000\s+0.000\s+S 00°00'00"" E\s+100.000\s+0.000\s+0.000\s+200.000", Out)
            ' The four sides of 100 give 400. The 2D and 3D lengths agree because a PLINE is flat.
            ' The area is 100 × 100 = 10000.
            Assert.Matches("Length2D:\s+400\s+Length3D:\s+400\s+Area:\s+10000\s+Vertices:\s+4", Out)
        End Sub

        ''' <summary>
        ''' 22 picks the 3D polyline. The pick 15,15 is no vertex and is refused. The picks 20,5 and
        ''' 10,0 remove those vertices, which leaves 0,0 and 30,5. Picking 30,5 would leave one
        ''' vertex, so it is refused, and the empty answer ends the command.
        ''' </summary>
        <Fact>
        Public Sub FigVtxDelRemovesPickedVerticesAndKeepsTwo()
            ' A point that is no vertex is refused; the last two vertices stay.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,10", "10,0,11", "20,5,12", "30,5,13", "",
                                                   "FigVtxDel", "22", "15,15", "20,5", "10,0", "30,5", "", "LIST"))
            Assert.Equal(0, Res.ExitCode)
            ' Both refusal messages must appear and the run must still end with exit code 0, so
            ' neither refusal ends the script.
            Assert.Contains("DS> Vertex Not Found !!!", Res.Output)
            Assert.Contains("DS> Figure Needs Two Vertices !!!", Res.Output)
            Assert.Contains("verts = [(0,0,10); (30,5,13)]", Res.Output)
        End Sub

        ' An open 3D polyline (handle 22) and a closed square (its handle follows the vertices).
        Private Shared ReadOnly TwoFigs As String() = {"3DPOLY", "0,0,0", "10,0,0", "20,0.1,0", "30,0,0", "40,10,0", "",
                                                      "PLINE", "200,0", "300,0", "300,100", "200,100", "C"}

        ''' <summary>
        ''' The square is drawn up the Y axis first (0,0 to 0,100 to 100,100), which is clockwise.
        ''' It is expected back from the same start vertex in the reverse order, 0,0 to 100,0 to
        ''' 100,100.
        ''' </summary>
        <Fact>
        Public Sub FigSetClkTurnsAClockwiseSquareCounterclockwise()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "0,100", "100,100", "100,0", "C",
                                                   "FigSetClk", "ALL", "Counterclockwise", "LIST"))
            ' ALL also selects nothing open here, so the counts are exactly one closed figure and
            ' zero open ones.
            Assert.Contains("DS> Processed (1) Closed Figures, (0) Open Figures.", Res.Output)
            Assert.Contains("v = [{p=(0,0), b=0, sw=0, ew=0}; {p=(100,0), b=0, sw=0, ew=0}; {p=(100,100)", Res.Output)
        End Sub

        ''' <summary>
        ''' The two lines share the end 250,0. They come back as one LWPOLYLINE with three vertices,
        ''' and 250,0 is kept only once.
        ''' </summary>
        <Fact>
        Public Sub FigSegJoiJoinsTouchingLinesIntoOneFigure()
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "200,0", "250,0", "", "LINE", "250,0", "300,10", "",
                                                   "FigSegJoi", "ALL", "0.25", "Connect", "No", "LIST"))
            Assert.Contains("DS> Total (0) Objects Remaining ... Done.", Res.Output)
            Assert.Contains("v = [{p=(200,0), b=0, sw=0, ew=0}; {p=(250,0), b=0, sw=0, ew=0}; {p=(300,10), b=0, sw=0, ew=0}]", Res.Output)
            ' "LINE  handle" is part of "LWPOLYLINE  handle", so the polyline entries are removed
            ' first. Whatever still matches after that can only be a plain LINE left unjoined.
            Assert.DoesNotContain("LINE  handle", Res.Output.Replace("LWPOLYLINE  handle", ""))
        End Sub

        <Fact>
        Public Sub FigSegJoiKeepsTheArcOnItsOwnSegmentAcrossAGap()
            ' The arc (0,0)-(10,0) and the line on to (20,0) are joined first; the polyline ending 1 short of them then
            ' joins across the gap: the arc's bulge stays on (0,0), the junction segment from (-1,0) stays straight.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "-11,0", "-1,0", "", "ARC", "0,0", "5,5", "10,0", "LINE", "10,0", "20,0", "",
                                                   "FigSegJoi", "ALL", "0.25", "Connect", "No", "FigSegJoi", "ALL", "2", "Connect", "No", "LIST"))
            ' A bulge of magnitude 1 is a half circle, since the bulge is the tangent of a quarter
            ' of the included angle. The sign is negative because the arc from 0,0 over 5,5 to
            ' 10,0 turns clockwise. The arc vertex's Y value is matched loosely to allow
            ' floating-point noise.
            Assert.Matches("\{p=\(-11,0\), b=0, sw=0, ew=0\}; \{p=\(-1,0\), b=0, sw=0, ew=0\}; \{p=\(0,[^)]*\), b=-1, sw=0, ew=0\}; \{p=\(10,0\), b=0, sw=0, ew=0\}; \{p=\(20,0\), b=0, sw=0, ew=0\}", Res.Output)
        End Sub

        ''' <summary>
        ''' The open figure's station at its last vertex is 10 + 10.0005 + 10.0005 + 14.1421 =
        ''' 44.1431. The two middle legs are the square root of 100.01 because of the 0.1 jog, and
        ''' the last leg is the square root of 200.
        ''' </summary>
        <Fact>
        Public Sub FigDatOutListsStationsAndCoordinatesOfEachFigure()
            Dim Res As Run.Result = Run.Acad(Lines(TwoFigs) & vbLf & Lines("FigDatOut", "ALL", "List"))
            ' Carriage returns are removed so that \n can anchor each row whether the output ends
            ' its lines with CRLF or LF. Each row prints Y before X: 10, then 40, for vertex
            ' 40,10.
            Assert.Matches("\n\s+44.143\d*\s+10\s+40\s+0\s", Res.Output.Replace(vbCr, ""))
            ' The square reaches station 300 after three sides of 100, at vertex 200,100, which is
            ' printed as 100 then 200.
            Assert.Matches("\n\s+300\s+100\s+200\s+0\s", Res.Output.Replace(vbCr, ""))
        End Sub

        ''' <summary>
        ''' The expected row holds handle 22, a count of 4 vertices and True for closed. It also
        ''' holds 141.421, which equals the square's diagonal of 100 times the square root of 2, and
        ''' the centre 50,50,0 of the box from 0,0 to 100,100.
        ''' </summary>
        <Fact>
        Public Sub FigExtInfReportsVertexCountsBoxesAndSegments()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "0,100", "100,100", "100,0", "C",
                                                   "FigExtInf", "ALL", "Report", "List"))
            Assert.Matches("22\s+4\s+True\s+100.000\s+100.000\s+100.000\s+141.421\s+100.000\s+100.000\s+50.000,50.000,0.000", Res.Output)
        End Sub

        ''' <summary>
        ''' The reduction is (5 − 3) / 5 = 40%. Only the start 0,0, the point 10,0 and the end 40,10
        ''' survive.
        ''' </summary>
        <Fact>
        Public Sub FigVtxWedDropsVerticesWithinTheDeflection()
            Dim Res As Run.Result = Run.Acad(Lines(TwoFigs) & vbLf & Lines("FigVtxWed", "22", "2", "5", "25", "LIST"))
            Assert.Contains("DS> Weeded 5 vertices to 3 vertices ... 40.0% Reduction", Res.Output)
            ' Each point is measured from the last one kept, so the corner at 30,0 goes too.
            Assert.Contains("verts = [(0,0,0); (10,0,0); (40,10,0)]", Res.Output)
        End Sub

        ''' <summary>
        ''' The pattern allows exactly two property lines between handle 22's header and its "closed
        ''' = True" line. That ties the closed flag to the open figure and not to the square.
        ''' </summary>
        <Fact>
        Public Sub FigClsOptClosesAnOpenFigure()
            Dim Res As Run.Result = Run.Acad(Lines(TwoFigs) & vbLf & Lines("FigClsOpt", "22", "Standard", "LIST"))
            Assert.Matches("POLYLINE  handle 22[^\n]*\n(  [^\n]*\n){2}  closed = True", Res.Output.Replace(vbCr, ""))
        End Sub

        ''' <summary>
        ''' The square's area, 100 × 100 = 10000, lies between 5000 and 20000. It is the only figure
        ''' counted.
        ''' </summary>
        <Fact>
        Public Sub FigSelCmdSelectsFiguresWithinTheAreaRange()
            Dim Res As Run.Result = Run.Acad(Lines(TwoFigs) & vbLf & Lines("FigSelCmd", "ALL", "Area", "5000", "20000"))
            Assert.Contains("DS> Total of (1) Figures Selected", Res.Output)
        End Sub

        ''' <summary>
        ''' L picks the last entity made, which is the square. Its elevation becomes the value typed
        ''' in.
        ''' </summary>
        <Fact>
        Public Sub FigElvOptFlattensAFigureToAValue()
            Dim Res As Run.Result = Run.Acad(Lines(TwoFigs) & vbLf & Lines("FigElvOpt", "L", "Flatten", "Value", "7.5", "LIST"))
            Assert.Contains("elev = 7.5", Res.Output)
        End Sub

        ''' <summary>
        ''' Cancelling at the value prompt must leave the vertex elevations 10 and 12 as they were.
        ''' </summary>
        <Fact>
        Public Sub FigElvOptKeepsTheElevationsWhenTheValueIsCancelled()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,10", "10,0,12", "", "FigElvOpt", "L", "Flatten", "Value", "*CANCEL*", "LIST"))
            Assert.Contains("verts = [(0,0,10); (10,0,12)]", Res.Output)
        End Sub

        ''' <summary>
        ''' The second run starts the square at 300,100 and keeps its drawn direction: 200,0 to
        ''' 300,0 to 300,100 to 200,100, rotated so that 300,100 comes first.
        ''' </summary>
        <Fact>
        Public Sub FigChgOrgStartsAClosedFigureAtThePickedVertex()
            ' A point that is no vertex leaves the figure as it is.
            Dim Res As Run.Result = Run.Acad(Lines(TwoFigs) & vbLf & Lines("FigChgOrg", "300,0", "250,50", "FigChgOrg", "300,0", "300,100", "LIST"))
            Assert.Contains("v = [{p=(300,100), b=0, sw=0, ew=0}; {p=(200,100), b=0, sw=0, ew=0}; {p=(200,0), b=0, sw=0, ew=0}; {p=(300,0)", Res.Output)
        End Sub

        ''' <summary>
        ''' A 20-unit segment at a target of 5 gets three new vertices, at 5, 10 and 15, which makes
        ''' four equal pieces.
        ''' </summary>
        <Fact>
        Public Sub FigVtxDenAddsVerticesAtTheTargetDistance()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "20,0,0", "", "FigVtxDen", "22", "5", "LIST"))
            Assert.Contains("verts = [(0,0,0); (5,0,0); (10,0,0); (15,0,0); (20,0,0)]", Res.Output)
        End Sub

        ''' <summary>
        ''' The elevations move with their points, so Z still goes 3, 2, 1 along the reversed order.
        ''' </summary>
        <Fact>
        Public Sub FigSegRevReversesTheVertexOrder()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,1", "10,0,2", "20,0,3", "", "FigSegRev", "22", "LIST"))
            Assert.Contains("verts = [(20,0,3); (10,0,2); (0,0,1)]", Res.Output)
        End Sub

        ''' <summary>
        ''' The replacement is a 2D LWPOLYLINE with the Z values dropped. "POLYLINE  handle 22" is
        ''' also part of "LWPOLYLINE  handle 22", so the replacement must carry a handle other than
        ''' 22 as well.
        ''' </summary>
        <Fact>
        Public Sub FigCnvTypTurnsA3dPolylineIntoA2dOne()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,1", "10,0,2", "20,0,3", "", "FigCnvTyp", "22", "2dPoly", "LIST"))
            Assert.Contains("DS> Selected Types: Polyline3d", Res.Output)
            Assert.DoesNotContain("POLYLINE  handle 22", Res.Output)
            Assert.Contains("v = [{p=(0,0), b=0, sw=0, ew=0}; {p=(10,0), b=0, sw=0, ew=0}; {p=(20,0), b=0, sw=0, ew=0}]", Res.Output)
        End Sub

        ''' <summary>
        ''' Four vertices give three segments, and each becomes its own two-vertex LWPOLYLINE. The
        ''' last one runs from 20,0 to 30,10.
        ''' </summary>
        <Fact>
        Public Sub FigBrkOptBreaksAFigureAtItsVertices()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "20,0", "30,10", "", "FigBrkOpt", "L", "Vertices", "LIST"))
            Assert.Equal(3, Text.RegularExpressions.Regex.Matches(Res.Output, "LWPOLYLINE  handle").Count)
            Assert.Contains("v = [{p=(20,0), b=0, sw=0, ew=0}; {p=(30,10), b=0, sw=0, ew=0}]", Res.Output)
        End Sub

        ''' <summary>
        ''' The offset copy lies 10 to the right of the line's 0,0 to 100,0 direction, that is, at y
        ''' = -10.
        ''' </summary>
        <Fact>
        Public Sub FigDrwOfsDrawsTheOffsetFigure()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "", "FigDrwOfs", "L", "10", "0", "Normal", "LIST"))
            Assert.Contains("v = [{p=(0,-10), b=0, sw=0, ew=0}; {p=(100,-10), b=0, sw=0, ew=0}]", Res.Output)
        End Sub

        ''' <summary>
        ''' The first figure's Z values 10, 12 and 12 give 11.333 (34 / 3), a high of 12 and a low
        ''' of 10. In the {SUM} row each of these is 5 higher, adding the second figure's flat 5.
        ''' The 3D length 300.020 is 100.020 (from 0,0,10 to 100,0,12) plus 100 plus 100.
        ''' </summary>
        <Fact>
        Public Sub FigSumRepSumsTheChosenFiguresProperties()
            Dim Out As String = AcadReport(Lines("3DPOLY", "0,0,10", "100,0,12", "100,100,12", "", "3DPOLY", "200,0,5", "300,0,5", "",
                                                 "FigSumRep", ">click FigAll", ">click RepGen", ">close"))
            Assert.Matches("22\s+0.000\s+11.333\s+12.000\s+10.000\s+12.000\s+2.000\s+2.000\s+1.000", Out)
            Assert.Matches("\{SUM\}\s+0.000\s+16.333\s+17.000\s+15.000\s+17.000\s.*300.020\s+300.020", Out)
        End Sub

        ''' <summary>
        ''' East 100 reaches 100,0, and north 50 reaches 100,50. Left of north is west, so 100 more
        ''' reaches 0,50, and Close returns to 0,0. The length is 100 + 50 + 100 + 50 = 300, and the
        ''' area is 100 × 50 = 5000.
        ''' </summary>
        <Fact>
        Public Sub FigDrwTrvDrawsTheTraverseAndClosesIt()
            ' Left turns 90 degrees from the last course; Close ends the figure at its start.
            Dim Res As Run.Result = Run.Acad(Lines("FigDrwTrv", "0,0", "East", "100", "North", "50", "Left", "100", "Close", "LIST"))
            Assert.Matches("\{p=\(100,50\), b=0, sw=0, ew=0\}; \{p=\(0,50\), b=0, sw=0, ew=0\}\]\s+closed = True", Res.Output)
            Assert.Contains("length = 300  area = 5000", Res.Output)
        End Sub

        <Fact>
        Public Sub FigAutConChainsPointsOfEachDescriptionByProximity()
            ' Point 2 lies past point 3, so the chain goes 1, 3, 2; a term no point has draws nothing.
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = Path.Combine(Dir, "p.csv")
            ' The format is P,N,E,Z,D, so the N column becomes Y and the E column becomes X. Point
            ' 3 (N 0, E 10) therefore lands at 10,0,12, and point 4 (N 50, E 0) at 0,50,9.
            File.WriteAllText(Csv, "1,0,0,10,EP" & vbLf & "2,0,20,11,EP" & vbLf & "3,0,10,12,EP" & vbLf & "4,50,0,9,TC" & vbLf & "5,50,30,8,TC" & vbLf)
            Dim Res As Run.Result = Run.Acad(Lines("PntFilImp", ">click TbrOpn", ">file " & Csv, ">pick FilFormatComBox P,N,E,Z,D",
                                                   ">click Accept", "FigAutCon", "ALL", "-1,-1", "EP,TC,XX", "LIST"), Dir)
            Assert.Contains("verts = [(0,0,10); (10,0,12); (20,0,11)]", Res.Output)
            Assert.Contains("verts = [(0,50,9); (30,50,8)]", Res.Output)
            ' "POLYLINE  handle" also matches LWPOLYLINE entries, so exactly two polylines of any
            ' kind exist: one for EP and one for TC.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "POLYLINE  handle").Count)
        End Sub

        ''' <summary>
        ''' Point 1 sits 0.005 off the start of a flat 3D polyline from 0,0,0 to 20,0,0, and point 2
        ''' sits exactly on its end. The CSV goes into the caller's folder, and that same folder is
        ''' passed to Run.Acad.
        ''' </summary>
        Private Shared Function TwoPoints(Dir As String) As String
            Dim Csv As String = Path.Combine(Dir, "q.csv")
            File.WriteAllText(Csv, "1,0.005,0,10,EP" & vbLf & "2,0,20,11,EP" & vbLf)
            Return Lines("PntFilImp", ">click TbrOpn", ">file " & Csv, ">pick FilFormatComBox P,N,E,Z,D", ">click Accept",
                         "3DPOLY", "0,0,0", "20,0,0", "")
        End Function

        ''' <summary>
        ''' Vertex 0,0 is 0.005 from point 1, which is within 0.01, so it takes the point's position
        ''' and its elevation of 10. Vertex 20,0 already lies on point 2 and only takes Z = 11.
        ''' </summary>
        <Fact>
        Public Sub FigSnpPtsMovesVerticesOntoPointsWithinTheTolerance()
            Dim Dir As String = Run.TempDir()
            Dim Res As Run.Result = Run.Acad(TwoPoints(Dir) & vbLf & Lines("FigSnpPts", "L", "0.01", "No", "LIST"), Dir)
            Assert.Contains("verts = [(0,0.005,10); (20,0,11)]", Res.Output)
        End Sub

        ''' <summary>
        ''' Both points are listed with distance 0 and 10. Point 1's row carries 0.005, its distance
        ''' off the start, and point 2's row carries 20, the end of the figure.
        ''' </summary>
        <Fact>
        Public Sub FigPntRepListsThePointsNearAFigureWithStationAndOffset()
            Dim Dir As String = Run.TempDir()
            Dim Res As Run.Result = Run.Acad(TwoPoints(Dir) & vbLf & Lines("FigPntRep", "L", "ALL", "0", "10", "No", "List"), Dir)
            ' The values in point 1's row are 0.005, its distance off the figure at the start, and
            ' 10.00, the point's elevation. The exact column names are not matched.
            Assert.Matches("\n\s+1\s+0.005\s+0.000\s+10.00\s+0.000\s+0.005\s+0.000\s+0.000\s+EP", Res.Output.Replace(vbCr, ""))
            Assert.Matches("\n\s+2\s+0.000\s+20.000\s+11.00\s+20.000\s+0.000\s+0.000\s+20.000\s+EP", Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub FigPntRepGoesOnPastAMultilineInTheSelection()
            ' A multiline has no closest point: it gets its name row, and the 3D polyline its points.
            Dim Dir As String = Run.TempDir()
            Dim Dwg As String = Path.Combine(Dir, "m.dwg")
            ' The first run only builds and saves the drawing. Its line from 0,5 to 20,5 is
            ' rewritten in the saved file before the second run opens it.
            Run.Acad(TwoPoints(Dir) & vbLf & Lines("LINE", "0,5", "20,5", "", "SAVEAS", Dwg), Dir)
            ' The saved line becomes a multiline through the same two points.
            File.WriteAllText(Dwg, Text.RegularExpressions.Regex.Replace(File.ReadAllText(Dwg), "(\nobj \d+ DatabaseServices\.)Line\n",
                              "$1Mline" & vbLf & "  pts=[{Geometry.Point3d x=d0 y=d5 z=d0} {Geometry.Point3d x=d20 y=d5 z=d0} ]" & vbLf & "  scale=d1" & vbLf))
            ' The second ALL selects the multiline together with the 3D polyline. Exit code 0 and
            ' point 2's row show that the report went past the multiline.
            Dim Res As Run.Result = Run.Acad(Lines("OPEN", Dwg, "FigPntRep", "ALL", "ALL", "0", "10", "No", "List"), Dir)
            Assert.Equal(0, Res.ExitCode)
            Assert.Matches("\n\s+2\s+0.000\s+20.000\s+11.00\s+20.000\s+0.000\s+0.000\s+20.000\s+EP", Res.Output.Replace(vbCr, ""))
        End Sub

        ''' <summary>
        ''' The picked point 10,5,1 goes in right after the vertex nearest 0,0, so it lies between
        ''' the two ends.
        ''' </summary>
        <Fact>
        Public Sub FigVtxInsPutsThePickedPointAfterTheSnappedVertex()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "20,0,0", "", "FigVtxIns", "22", "Picked", "10,5,1", "0,0", "", "LIST"))
            Assert.Contains("verts = [(0,0,0); (10,5,1); (20,0,0)]", Res.Output)
        End Sub

        ''' <summary>
        ''' Two runs: the one without a repeated point reports no errors, and the one with 20,0,0
        ''' twice reports markers instead.
        ''' </summary>
        <Fact>
        Public Sub FigGeoAudMarksDuplicateVerticesOnly()
            Dim Clean As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "20,0,0", "30,0,0", "", "FigGeoAud", "ALL", "Duplicates"))
            Assert.Contains("DS> No errors detected in selected geometry.", Clean.Output)
            Dim Dups As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "20,0,0", "20,0,0", "30,0,0", "", "FigGeoAud", "ALL", "Duplicates"))
            Assert.Contains("DS> Use the GMCLEAR command to remove markers.", Dups.Output)
            Assert.DoesNotContain("No errors detected", Dups.Output)
        End Sub

        <Fact>
        Public Sub FigRemStpTurnsAStaircaseIntoItsDiagonal()
            ' The unit steps go; the half steps at the ends stay.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "1,0", "1,1", "2,1", "2,2", "3,2", "3,3", "", "FigRemStp", "ALL", "LIST"))
            ' A slope of 1 from 0.5,0 reaches 3,2.5, which is why the single diagonal vertex pair
            ' fits. The Y value of 0.5 is matched loosely, including an exponent, to allow
            ' floating-point noise.
            Assert.Matches("v = \[\{p=\(0,0\)[^;]*; \{p=\(0.5,[-0-9.E]+\)[^;]*; \{p=\(3,2.5\)[^;]*; \{p=\(3,3\), b=0, sw=0, ew=0\}\]", Res.Output)
        End Sub

        ''' <summary>
        ''' The elevations 10 and 20 are spread by distance along a length of 30. The vertex at 10
        ''' gets 10 + 10 × 10 / 30 = 13.333, and the vertex at 20 gets 16.667.
        ''' </summary>
        <Fact>
        Public Sub FigGrdElvGradesTheElevationsBetweenTwoVertices()
            ' Enter at both vertex prompts takes the first and the last vertex.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,10", "10,0,0", "20,0,0", "30,0,20", "",
                                                   "FigGrdElv", "22", "Elevations", "", "", "10", "20", "LIST"))
            Assert.Contains("DS> Begin Index: 0, Ending Index: 3", Res.Output)
            Assert.Contains("verts = [(0,0,10); (10,0,13.3333333333333); (20,0,16.6666666666667); (30,0,20)]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigGrdElvProjectCarriesTheGradeBackPastTheStart()
            ' The middle vertex's foot on the chord lies 5 behind its start, so the grade of 1 in 1
            ' gives it -5.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "10,0,0", "5,5,0", "20,0,0", "",
                                                   "FigGrdElv", "22", "proJect", "", "", "0", "10", "LIST"))
            ' The ends get 0 and 10, and they are 10 apart, which gives the grade of 1. The end
            ' vertex 20,0 then holds 10.
            Assert.Contains("verts = [(10,0,0); (5,5,-5); (20,0,10)]", Res.Output)
        End Sub

        ''' <summary>
        ''' The two parallel lines at y = 0 and y = 20 give a middle line at y = 10. It comes out
        ''' running from 100,10 back to 0,10, with 50,10 among its vertices.
        ''' </summary>
        <Fact>
        Public Sub FigDrwMidDrawsTheCentrelineBetweenTwoFigures()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "", "PLINE", "0,20", "100,20", "",
                                                   "FigDrwMid", "ALL", "Triangulation", "LIST"))
            Assert.Matches("v = \[\{p=\(100,10\)[^\n]*\{p=\(50,10\)[^\n]*\{p=\(0,10\), b=0, sw=0, ew=0\}\]", Res.Output)
        End Sub

        ''' <summary>
        ''' The area must go from 10000 to 40000, so the lengths scale by the square root of 4,
        ''' which is 2. With the base at 0,0, the corner 100,100 becomes 200,200.
        ''' </summary>
        <Fact>
        Public Sub FigSclOptScalesAFigureToATargetArea()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "100,100", "0,100", "C", "FigSclOpt", "22", "0,0", "Area", "40000", "LIST"))
            Assert.Contains("DS> Applying Scale Factor: 2", Res.Output)
            Assert.Contains("{p=(200,200), b=0, sw=0, ew=0}", Res.Output)
        End Sub

        ''' <summary>
        ''' Picking 50,0 moves the bottom side. To double the area while the width stays 100, the
        ''' height must grow from 100 to 200, so the side goes to y = -100. The patterns accept an
        ''' area just under 20000 and a Y value just inside -100, so the slide does not have to land
        ''' exactly.
        ''' </summary>
        <Fact>
        Public Sub FigAreSldSlidesThePickedSideUntilTheAreaIsReached()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "100,100", "0,100", "C", "FigAreSld", "50,0", "20000", "LIST"))
            Assert.Contains("DS> Current Area: 10,000.0000", Res.Output)
            Assert.Matches("DS> Final Area (19999.9|20000.0)\d* \(0.00% Variance\)", Res.Output)
            Assert.Matches("\{p=\(100,-99.9\d*\), b=0, sw=0, ew=0\}; \{p=\(100,100\)", Res.Output)
        End Sub

        ''' <summary>
        ''' The second run gives the picks in reverse order (20,0 then 10,0) and still raises
        ''' exactly those two vertices by 2.5. The ends stay at 0.
        ''' </summary>
        <Fact>
        Public Sub FigVtxEdtRaisesTheVerticesBetweenTheTwoPicks()
            ' A zero distance changes nothing and says so.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "10,0,0", "20,0,0", "30,0,0", "",
                                                   "FigVtxEdt", "22", "10,0", "20,0", "Vertical", "0",
                                                   "FigVtxEdt", "22", "20,0", "10,0", "Vertical", "2.5", "LIST"))
            Assert.Contains("DS> Value Zero, Nothing to Do !!!", Res.Output)
            Assert.Contains("verts = [(0,0,0); (10,0,2.5); (20,0,2.5); (30,0,0)]", Res.Output)
        End Sub

        ''' <summary>
        ''' Both interior vertices between the picked ends go, wherever they lie off the chord, and
        ''' only 0,0 and 30,0 remain.
        ''' </summary>
        <Fact>
        Public Sub FigSegStrDropsTheVerticesBetweenTheTwoPicks()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "10,3,0", "20,-2,0", "30,0,0", "", "FigSegStr", "22", "0,0", "30,0", "", "LIST"))
            Assert.Contains("verts = [(0,0,0); (30,0,0)]", Res.Output)
        End Sub

        ''' <summary>
        ''' The pick 5,0 selects the segment from 0,0 to 10,0, which is 10 long. Setting it to 15
        ''' moves its far vertex to 15,0, and 20,0 stays where it is.
        ''' </summary>
        <Fact>
        Public Sub FigSegAdjSetsTheLengthOfThePickedSegment()
            ' The elevation method refuses a flat segment.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "10,0,0", "20,0,0", "",
                                                   "FigSegAdj", "5,0", "Elevation",
                                                   "FigSegAdj", "5,0", "Distance", "15", "LIST"))
            Assert.Contains("DS> Flat Segment, Elevation Option Not Applicable !!!", Res.Output)
            Assert.Contains("DS> Current Segment (3D): 10.000", Res.Output)
            Assert.Matches("verts = \[\(0,0,0\); \(15,[-0-9.E]+,0\); \(20,0,0\)\]", Res.Output)
        End Sub

        ''' <summary>
        ''' The leading quote runs FFV inside the PLINE that is still going. From 100,100 to 120,100
        ''' the three vertices of figure 22 are added, 110,105 included. The polyline then goes on
        ''' to 130,90, and the 3D elevations are not kept in the 2D result.
        ''' </summary>
        <Fact>
        Public Sub FFVFeedsTheFigureVerticesIntoTheRunningPline()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "100,100,1", "110,105,2", "120,100,3", "",
                                                   "PLINE", "90,100", "'FFV", "22", "100,100", "120,100", "130,90", "", "LIST"))
            Assert.Contains("DS> Following (AcDb3dPolyline) Object (3) Total Points.", Res.Output)
            Assert.Contains("v = [{p=(90,100), b=0, sw=0, ew=0}; {p=(100,100), b=0, sw=0, ew=0}; {p=(110,105), b=0, sw=0, ew=0}; {p=(120,100), b=0, sw=0, ew=0}; {p=(130,90)", Res.Output)
        End Sub

        ''' <summary>
        ''' The grid row gives an offset of 10 and an elevation of 2. The line from 100,100 to
        ''' 200,100 is drawn again 10 to its right, at y = 90 with elev 2. Its xdata carries both
        ''' values as 1040 reals, followed by a 1005 handle of 23.
        ''' </summary>
        <Fact>
        Public Sub FigLnkOfsDrawsTheOffsetFromTheGridAndLinksIt()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "100,100", "200,100", "", "FigLnkOfs", ">click FigLod", "22",
                                                   ">cell WrkGrd 0 0 10", ">cell WrkGrd 0 1 2", ">click FigSav", ">close", "LIST"))
            Assert.Contains("v = [{p=(100,90), b=0, sw=0, ew=0}; {p=(200,90), b=0, sw=0, ew=0}]", Res.Output)
            Assert.Contains("elev = 2", Res.Output)
            Assert.Matches("xdata = \(1001,DSMW_UPDATE\) \(1000,FLO\) \(1001,DSMW_FEALNKOFS\)[^\n]*\(1040,10\) \(1040,2\) \(1005,23\)", Res.Output)
        End Sub

        ''' <summary>
        ''' 10,0 and 20,0 lie on the line from 0,0 and are dropped. 30,0.001 is off that line by
        ''' only 0.001, but the figure turns north there, so it stays.
        ''' </summary>
        <Fact>
        Public Sub FigVtxLinDropsInLineVerticesAndKeepsTheBends()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,1", "10,0,2", "20,0,3", "30,0.001,4", "30,10,5", "40,20,6", "",
                                                   "FigVtxLin", "ALL", "0.05", "LIST"))
            Assert.Contains("verts = [(0,0,1); (30,0.001,4); (30,10,5); (40,20,6)]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigVtxTagSetsThePickedVertexElevationAndErasesTheTags()
            ' The tags (MText 27, 28, 29) follow the figure 22 and its vertices; 28 tags the middle vertex.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,1", "10,0,2.5", "20,0,3", "", "FigVtxTag", "ALL", "28", "7.25", "", "LIST"))
            Assert.Contains("DS> New Elevation <2.5>: 7.25", Res.Output)
            Assert.Contains("verts = [(0,0,1); (10,0,7.25); (20,0,3)]", Res.Output)
            Assert.DoesNotContain("MTEXT  handle", Res.Output)
            ' An ordinary MText (26, a leader's note) picked first is refused and the next pick (2A, the middle vertex's tag) still edits.
            Res = Run.Acad(Lines("3DPOLY", "0,0,1", "10,0,2.5", "20,0,3", "", "LEADER", "30,10", "40,20", "", "Note", "FigVtxTag", "22", "26", "2A", "7.25", "", "LIST"))
            Assert.Contains("DS> Selected Mtext Is Not A Tag !!!", Res.Output)
            Assert.Contains("DS> New Elevation <2.5>: 7.25", Res.Output)
            Assert.Contains("verts = [(0,0,1); (10,0,7.25); (20,0,3)]", Res.Output)
            ' Exactly one MTEXT is left, the leader's note, so every tag of the figure is erased
            ' after the edit.
            Assert.Equal(1, Res.Output.Split({"MTEXT  handle"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("MTEXT  handle 26  layer 0  text ""Note""", Res.Output)
        End Sub

        ''' <summary>
        ''' The crossing window from 5,-1 to 6,1 touches only the first polyline's segment from 0,0
        ''' to 10,0. Only figure 22's tags go, while L3 on the other polyline and the (1000,DD1)
        ''' xdata stay.
        ''' </summary>
        <Fact>
        Public Sub FigDelLblErasesOnlyTheTagsLinkedToTheSelectedFigure()
            ' LabLinObj tags the short segments (L1, L2 on 22; L3 on 23) and labels the long one.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,20", "100,20", "", "PLINE", "300,0", "310,0", "",
                                                   "LabLinObj", "ALL", "FigDelLbl", "C 5,-1 6,1", "LIST"))
            Assert.DoesNotContain("text ""L1""", Res.Output)
            Assert.DoesNotContain("text ""L2""", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""L3""]", Res.Output)
            Assert.Contains("(1000,DD1)", Res.Output)
        End Sub

        ''' <summary>
        ''' On a 10-unit grid the box from 0 to 25 by 0 to 15 touches three columns and two rows.
        ''' That makes six cells of 10 × 10 = 100, numbered 0007 to 0009 along the bottom row and
        ''' 0010 to 0012 along the top.
        ''' </summary>
        <Fact>
        Public Sub FigDrwBatGridNumbersTheCellsTouchingTheBoundary()
            ' A 25 x 15 boundary on a 10-unit grid: six cells, numbered from 7 row by row.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "25,0", "25,15", "0,15", "C", "SETVAR", "GRIDUNIT", "10,10",
                                                   "FigDrwBat", "Grid", "22", "7", "LIST"))
            Assert.Equal(6, Text.RegularExpressions.Regex.Matches(Res.Output, "area = 100").Count)
            Assert.Contains("v = [{p=(0,0), b=0, sw=0, ew=0}; {p=(0,10), b=0, sw=0, ew=0}; {p=(10,10), b=0, sw=0, ew=0}; {p=(10,0), b=0, sw=0, ew=0}]", Res.Output)
            Assert.Contains("(1000,NAME¦0007)", Res.Output)
            ' 0012 is the top-right cell, from 20,10 to 30,20. The lazy group skips its other
            ' property lines until the first xdata line of the same entity, so the name is tied to
            ' that cell.
            Assert.Matches("\{p=\(20,10\), b=0, sw=0, ew=0\}; \{p=\(20,20\)[^\n]*\n\s+closed = True(\n\s+\w+ = [^\n]*)*?\n\s+xdata = \(1001,DSMW_XDATA\) \(1000,NAME¦0012\)", Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub FigRemArcReplacesTheArcByChords()
            ' FigSegJoi makes a line and a semicircle one polyline with bulge 1 (centre = chord middle);
            ' middle ordinate 1 splits the arc in three chords of 60 degrees, each within 1 of it; the end is kept once.
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "990,1000", "1000,1000", "", "ARC", "1000,1000", "1005,995", "1010,1000",
                                                   "FigSegJoi", "ALL", "0.25", "Connect", "No", "FigRemArc", "ALL", "1", "LIST"))
            ' The centre is 1005,1000 with radius 5. Chords of 60 degrees stand off the arc by 5 ×
            ' (1 − cos 30°) ≈ 0.67, which is within 1. Two chords of 90 degrees would stand off 5
            ' × (1 − cos 45°) ≈ 1.46, so three is the fewest. The point at 240° is 1002.5, 1000 −
            ' 4.330.
            Assert.Contains("v = [{p=(990,1000), b=0, sw=0, ew=0}; {p=(1000,1000), b=0, sw=0, ew=0}; {p=(1002.5,995.669872981078), b=0, sw=0, ew=0}; {p=(1007.5,995.669872981078), b=0, sw=0, ew=0}; {p=(1010,1000), b=0, sw=0, ew=0}]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigRemArcKeepsTheVertexBetweenTwoArcsOnce()
            ' Two semicircles joined end to end: each becomes three chords, and (10,0) between them is one vertex.
            Dim Res As Run.Result = Run.Acad(Lines("ARC", "0,0", "5,5", "10,0", "ARC", "10,0", "15,-5", "20,0",
                                                   "FigSegJoi", "ALL", "0.25", "Connect", "No", "FigRemArc", "ALL", "1", "LIST"))
            ' The first arc's centre is 5,0, which gives 7.5, 4.330 at 60°. The second's centre is
            ' 15,0, which gives 12.5, -4.330 below. The shared 10,0 appears once between them.
            Assert.Contains("{p=(7.5,4.33012701892219), b=0, sw=0, ew=0}; {p=(10,0), b=0, sw=0, ew=0}; {p=(12.5,-4.33012701892219), b=0, sw=0, ew=0}", Res.Output)
        End Sub

        <Fact>
        Public Sub FigResArcRestoresTheArcOfADensifiedFigure()
            ' FigRemArc turns the semicircle into 25 short chords after a long line; FigResArc fits the
            ' run back into one arc and keeps the figure's end.
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "-10,0", "0,0", "", "ARC", "0,0", "5,5", "10,0",
                                                   "FigSegJoi", "ALL", "0.25", "Connect", "No", "FigRemArc", "ALL", "0.01", "FigResArc", "ALL", "LIST"))
            ' With a middle ordinate of 0.01, 25 chords of 7.2° stand off 5 × (1 − cos 3.6°) ≈
            ' 0.0099, while 24 chords would stand off ≈ 0.0107. The chord run is then fitted back
            ' into the single bulge of -1 on 0,0.
            Assert.Contains("DS> Restored (1) Arcs on (1) Figures.", Res.Output)
            Assert.Contains("v = [{p=(-10,0), b=0, sw=0, ew=0}; {p=(0,0), b=-1, sw=0, ew=0}; {p=(10,0), b=0, sw=0, ew=0}]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigDrwDayDaylightsToThePickedSide()
            ' A flat TIN at 100 south of y = 60 and a figure at 90 along y = 50: picked on the right
            ' (south), the 25% cut lines climb 10 over 40 and meet the ground at y = 10.
            Dim Res As Run.Result = Run.Acad(Lines("POINT", "0,0,100", "POINT", "100,0,100", "POINT", "100,60,100", "POINT", "0,60,100", "POINT", "50,30,100",
                                                   "SurTinMak", ">check IgnZer on", ">click SrcSel", "ALL", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                   "3DPOLY", "20,50,90", "80,50,90", "", "FigDrwDay", "Cut", "25", "Densify", "0", "Override", "None",
                                                   "20,50", "20,0", "*CANCEL*", "LIST"))
            ' The figure lies 10 below the ground at 100. At 25% the cut lines need 10 / 0.25 = 40
            ' horizontally, so from y = 50 toward the south pick they meet the ground at y = 10.
            Assert.Contains("DS> [Right] Building", Res.Output)
            Assert.Contains("verts = [(20,10,100); (23.75,10,100); (27.5,10,100);", Res.Output)
            Assert.Contains("(76.25,10,100); (80,10,100)]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigConCntCountsTheContentsInsideEachFigureByField()
            ' FigDrwBat's cells carry NAME 0007.. on layer CELLS; three points on layer PTS get cell
            ' 0007's data by EntDatCpy. Two lie in cell 0007, one in 0008 (NAME read as a number).
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = Path.Combine(Dir, "count.csv")
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "25,0", "25,15", "0,15", "C", "LAYER", "Make", "CELLS", "", "SETVAR", "GRIDUNIT", "10,10",
                                                   "FigDrwBat", "Grid", "22", "7", "LAYER", "Make", "PTS", "", "POINT", "5,5", "POINT", "6,6", "POINT", "15,5",
                                                   "EntDatCpy", "24", "2C 2D 2E", "FigConCnt", ">pick FigLst #0", ">pick FigFld NAME", ">pick ConTbl #0",
                                                   ">pick ConFld NAME", ">pick FigLay CELLS", ">pick ConLay PTS", ">click GenRep", ">click TbrSav", ">file " & Csv, ">close"), Dir)
            ' The points 5,5 and 6,6 fall in the cell from 0,0 to 10,10, which is 0007, and 15,5
            ' falls in the next cell, 0008. Carriage returns and the trailing line break are
            ' removed so the comparison holds on either line ending.
            Assert.Equal("FigNam,NAME_7" & vbLf & "7,2" & vbLf & "8,1", File.ReadAllText(Csv).Replace(vbCr, "").Trim())
        End Sub

        <Fact>
        Public Sub FigVtxComTurnsASplineFitPolylineIntoASimpleOne()
            ' PntDrwAut draws the EP points as a spline-fit 3D polyline (a control file row EP -> 3DPolySpl);
            ' FigVtxCom keeps its handle, vertices and data.
            Run.ResetSettings("PntDrwAut")
            Dim Dir As String = Run.TempDir()
            ' With the same P,N,E,Z,D layout, point 3 (N 10, E 20) lands at 20,10,12.
            File.WriteAllText(Path.Combine(Dir, "p.csv"), "1,0,0,10,EP" & vbLf & "2,0,10,11,EP" & vbLf & "3,10,20,12,EP" & vbLf)
            File.WriteAllText(Path.Combine(Dir, "ep.adc"), "AlreMex ADC 1.0" & vbLf & "1" & vbLf & "*¦Code¦Symbol¦Scale¦Connect¦Close¦-¦Layer¦Color¦Linetype¦Description" & vbLf &
                                                           "Y¦EP¦¦¦3DPolySpl¦Open¦N¦¦¦¦" & vbLf)
            Dim Res As Run.Result = Run.Acad(Lines("PntDrwAut", ">set PrcMth Generic Connect", ">check OptFil on", ">check FltAll off", ">set SvyFil " & Path.Combine(Dir, "p.csv"),
                                                   ">click TbrOpn", ">file " & Path.Combine(Dir, "ep.adc"), ">click Accept", "LIST", "FigVtxCom", "ALL", "LIST"), Dir)
            ' The LIST before FigVtxCom shows the spline-fit type. The LIST after it shows the
            ' same handle and vertices as SimplePoly, with the DSMW_AUTODRAW xdata three lines
            ' further on.
            Assert.Matches("POLYLINE  handle 22  layer 0\s+type = CubicSplinePoly\s+verts = \[\(0,0,10\); \(10,0,11\); \(20,10,12\)\]", Res.Output)
            Assert.Matches("POLYLINE  handle 22  layer 0\s+type = SimplePoly\s+verts = \[\(0,0,10\); \(10,0,11\); \(20,10,12\)\][^\n]*\n[^\n]*\n[^\n]*\n\s+xdata = \(1001,DSMW_AUTODRAW\)", Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub FigSubDivSplitsAFourPointFigureIntoRowsAndColumns()
            ' 2 rows by 4 columns: three dividing lines across, one along.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "100,60", "0,60", "C",
                                                   "FigSubDiv", ">set BndPln on", ">set GenLin on", ">set NumRow 2", ">set NumCol 4",
                                                   ">click SelObj", "ALL", ">click Accept", "LIST"))
            ' "LINE  handle" also counts the LWPOLYLINE entries, so those are subtracted. What
            ' remains is four plain lines: three across at x = 25, 50 and 75 for the four columns,
            ' and one along at y = 30 for the two rows.
            Assert.Equal(4, Text.RegularExpressions.Regex.Matches(Res.Output, "LINE  handle").Count - Text.RegularExpressions.Regex.Matches(Res.Output, "LWPOLYLINE  handle").Count)
            Assert.Matches("sp = \(25,[^)]*\)\s+ep = \(25,60,0\)", Res.Output)
            Assert.Matches("sp = \(75,[^)]*\)\s+ep = \(75,60,0\)", Res.Output)
            Assert.Matches("sp = \(0,30,0\)\s+ep = \(100,30,0\)", Res.Output)
        End Sub

        <Fact>
        Public Sub FigPrjSurProjectsFromTheBaseAtTheSlopeOntoTheSurface()
            ' A pyramid TIN (base 100 at 0..10, apex 105 at 5,5); from the base line at 103 the 10% line
            ' falls east to meet the west face (z = 100 + x) at x = 10/11.
            Dim Res As Run.Result = Run.Acad(Lines("POINT", "0,0,100", "POINT", "10,0,100", "POINT", "10,10,100", "POINT", "0,10,100", "POINT", "5,5,105",
                                                   "SurTinMak", ">click SrcSel", "ALL", ">check IgnZer on", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                   "LINE", "-20,5,103", "-20,-20,103", "", "FigPrjSur", "0,0", "-20,0", "10", "~5,5", "5,5", "", "LIST"))
            ' A pick on a point is no base object: it is refused and asked again.
            Assert.Contains("DS> Selection Error !", Res.Output)
            ' The west face through 0,0,100, 0,10,100 and 5,5,105 is z = 100 + x. From -20 at 103
            ' the 10% line is z = 103 − 0.1 × (x + 20). Setting the two equal gives 1.1x = 1, so x
            ' = 10/11 ≈ 0.909 and z ≈ 100.909.
            Assert.Contains("verts = [(-20,5,103); (0.9090909090909", Res.Output)
            Assert.Contains(",5,100.909090909091)]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigSurCutReportsTheSurfacePointsInsideTheFigureByRange()
            ' The pyramid TIN's points inside the square are the corner (0,0,100) and the apex (5,5,105): one 10-unit band.
            Dim Out As String = AcadReport(Lines("POINT", "0,0,100", "POINT", "10,0,100", "POINT", "10,10,100", "POINT", "0,10,100", "POINT", "5,5,105",
                                                 "SurTinMak", ">click SrcSel", "ALL", ">check IgnZer on", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                 "PLINE", "-1,-1", "6,-1", "6,6", "-1,6", "C",
                                                 "FigSurCut", ">pick RepLst #0", ">click FigAll", ">click RepGen", ">close"))
            ' The square from -1,-1 to 6,6 holds only the corner at 100 and the apex at 105. Both
            ' fall in the band from 100 to 110: the low is 100, the high is 105 and the mean is
            ' 102.5.
            Assert.Matches("29\s+100.000\s+110.000\s+100.000\s+105.000\s+102.500\s+102.500", Out)
        End Sub

        <Fact>
        Public Sub FigDifCmdComparesTheFigureWithASecondFigureOrTheSurface()
            ' Figure: the secondary runs 2 off at elevation 13 over vertices at 10, 11, 12.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,10", "10,0,11", "20,0,12", "", "3DPOLY", "0,2,13", "20,2,13", "",
                                                   "FigDifCmd", "22", "Figure", "10,2"))
            ' The secondary figure sits 2 off everywhere. Its elevation of 13 against vertices at
            ' 10, 11 and 12 gives differences of 3, 2 and 1, so the minimum is 1, the maximum 3,
            ' and the average and median 2.
            Assert.Contains("DS> Deviation 2.000 Minimum, 2.000 Maximum, 2.000 Average, 2.000 Median", Res.Output)
            Assert.Contains("DS> VertDiffs 1.000 Minimum, 3.000 Maximum, 2.000 Average, 2.000 Median", Res.Output)
            ' Surface: a flat figure at 103 across the pyramid TIN, listed every 0.5 (the apex 2 above it).
            Res = Run.Acad(Lines("POINT", "0,0,100", "POINT", "10,0,100", "POINT", "10,10,100", "POINT", "0,10,100", "POINT", "5,5,105",
                                 "SurTinMak", ">click SrcSel", "ALL", ">check IgnZer on", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                 "3DPOLY", "1,5,103", "9,5,103", "", "FigDifCmd", "1,5", "Surface", "List"))
            ' At x = 5, station 4 from the start at 1, the apex is at 105, giving 103 − 105 = -2.
            ' At x = 2 the west face gives 100 + 2 = 102, so the difference is 1.
            Assert.Matches("\n4.00\s+5.00\s+5.00\s+103.000\s+105.00\s+-2.000", Res.Output.Replace(vbCr, ""))
            Assert.Matches("\n1.00\s+5.00\s+2.00\s+103.000\s+102.00\s+1.000", Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub FigBrkOptBreaksEachFigureOnlyWhereItCrossesTheSurface()
            ' A flat TIN at 100; each figure crosses it once (at x = 20 and at x = 15), so each breaks
            ' in two: four pieces, none at the other figure's crossing.
            Dim Res As Run.Result = Run.Acad(Lines("POINT", "0,0,100", "POINT", "100,0,100", "POINT", "100,60,100", "POINT", "0,60,100", "POINT", "50,30,100",
                                                   "SurTinMak", ">check IgnZer on", ">click SrcSel", "ALL", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                   "3DPOLY", "10,10,90", "30,10,110", "", "3DPOLY", "10,40,95", "30,40,115", "",
                                                   "FigBrkOpt", "C 5,5 35,45", "Surface", "LIST"))
            ' The \b keeps LWPOLYLINE entries out of the count. The first figure reaches 100
            ' halfway along, at x = 20, and the second a quarter of the way, at x = 15, so each
            ' breaks once.
            Assert.Equal(4, Text.RegularExpressions.Regex.Matches(Res.Output, "\bPOLYLINE  handle").Count)
        End Sub

        <Fact>
        Public Sub FigVtxInsAtTheDistanceOfAnExistingVertexAddsNothingAndGoesOn()
            ' Distance 0 is the existing start vertex, so nothing is added and the command still
            ' asks again. Distance 10 then adds 10,0,0.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "20,0,0", "", "FigVtxIns", "22", "Distance", "0", "10", "", "LIST"))
            Assert.Equal(0, Res.ExitCode)
            Assert.Contains("verts = [(0,0,0); (10,0,0); (20,0,0)]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigSegAdjPickedOnTheFirstVertexMovesItFromTheNextOne()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "10,0,0", "20,0,0", "", "FigSegAdj", "0,0", "Distance", "15", "LIST"))
            Assert.Equal(0, Res.ExitCode)
            Assert.Contains("DS> Current Segment (3D): 10.000", Res.Output)
            ' A pick on the first vertex keeps 10,0 fixed and moves 0,0 back so the segment
            ' becomes 15. That puts it near -5, and the pattern allows -4.x or -5.x.
            Assert.Matches("verts = \[\(-[45][.0-9]*,[-0-9.E]+,0\); \(10,0,0\); \(20,0,0\)\]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigConCntSkipsAFigureWithNoRowInTheFigureTable()
            ' As FigConCnt's count above, with one more figure on layer CELLS that carries no data.
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = Path.Combine(Dir, "count.csv")
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "25,0", "25,15", "0,15", "C", "LAYER", "Make", "CELLS", "", "SETVAR", "GRIDUNIT", "10,10",
                                                   "FigDrwBat", "Grid", "22", "7", "LAYER", "Make", "PTS", "", "POINT", "5,5", "POINT", "6,6", "POINT", "15,5",
                                                   "EntDatCpy", "24", "2C 2D 2E", "LAYER", "Set", "CELLS", "", "PLINE", "50,50", "60,50", "60,60", "C",
                                                   "FigConCnt", ">pick FigLst #0", ">pick FigFld NAME", ">pick ConTbl #0",
                                                   ">pick ConFld NAME", ">pick FigLay CELLS", ">pick ConLay PTS", ">click GenRep", ">click TbrSav", ">file " & Csv, ">close"), Dir)
            ' The extra figure on CELLS from 50,50 to 60,60 carries no data. The expected file is
            ' therefore identical to the earlier count, with no row for it.
            Assert.Equal("FigNam,NAME_7" & vbLf & "7,2" & vbLf & "8,1", File.ReadAllText(Csv).Replace(vbCr, "").Trim())
        End Sub

        <Fact>
        Public Sub FigLabInfBuildsARangeOfOneValueAndRefusesAZeroInterval()
            ' Min equal to max gives one row in the min colour.
            Dim Res As Run.Result = Run.Acad(Lines("FigLabInf", ">set MinVal 10", ">set MaxVal 10", ">set IntVal 5", ">click RngBld", ">show WrkGrd", ">close"))
            Assert.Contains("[dialog] WrkGrd #0 = 10.00 | 96 | 96 | 96", Res.Output)
            ' A zero interval builds nothing, and the command ends (the interval kept is put back to 5).
            Res = Run.Acad(Lines("FigLabInf", ">set MinVal 10", ">set MaxVal 50", ">set IntVal 0", ">click RngBld", ">set IntVal 5", ">close"))
            ' The dialog must still close normally and the run end with code 0 after the zero
            ' interval.
            Assert.Equal(0, Res.ExitCode)
            Assert.Contains("[dialog] FigLabelOpt closed:", Res.Output)
        End Sub

        <Fact>
        Public Sub FigSurCutAndFigSumRepListFiguresThatShareAName()
            ' FigDrwBat run twice numbers two sets of cells 0007 to 0012: every name is met twice.
            Dim Cells As String = Lines("PLINE", "0,0", "25,0", "25,15", "0,15", "C", "SETVAR", "GRIDUNIT", "10,10",
                                        "FigDrwBat", "Grid", "22", "7", "FigDrwBat", "Grid", "22", "7")
            ' Each command runs in its own host run on the same drawing script. The pick uses the
            ' label "0012 (2)", so the list has to show the second figure named 0012 under that
            ' label. Neither output may then contain the exception text or the "has no item"
            ' message.
            For Each Cmd As String In {"FigSurCut", "FigSumRep"}
                Dim Res As Run.Result = Run.Acad(Cells & vbLf & Lines(Cmd, ">pick FigLst 0012 (2)", ">close"))
                Assert.DoesNotContain("System.ArgumentException", Res.Output)
                Assert.DoesNotContain("has no item", Res.Output)
            Next
        End Sub

    End Class

End Namespace
