Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

Namespace Align

    ''' <summary>
    ''' Profiles and sections, run from scripts in the host on the alignment RD-001 of
    ''' AlignCommandTests and two 3D polylines on layer TOPO running east across its first leg: y 10
    ''' at elevation 101, y -5 from 99 (x -10) to 97 (x 210).
    ''' </summary>
    <Collection("WinForms")>
    Public Class SectionCommandTests

        ''' <summary>
        ''' The closing LAYER S 0 makes layer 0 current again, so the sample lines and views drawn
        ''' later do not land on TOPO, the layer SecIntObj is told to section.
        ''' </summary>
        Private Shared ReadOnly Topo As String() = {"LAYER", "M", "TOPO", "", "3DPOLY", "-10,10,101", "210,10,101", "",
                                                    "3DPOLY", "-10,-5,99", "210,-5,97", "", "LAYER", "S", "0", ""}

        ''' <summary>Sample lines every 50 stations, 20 left and 15 right (SecSmpLin), and sections from TOPO (SecIntObj).</summary>
        Private Shared ReadOnly Sections As String() = {"SecSmpLin", ">set MaxLft 20", ">set MaxRgt 15", ">set StaInt 50", ">click SmpAdd", ">click Accept",
                                                        "SecIntObj", ">pick SecLay TOPO", ">click Accept"}

        ''' <summary>
        ''' The parts are concatenated in the order given, so callers list the drawing setup (Road,
        ''' Tin, Topo) before the commands that need an alignment or surface to exist.
        ''' </summary>
        Private Shared Function Acad(ParamArray Parts As IEnumerable(Of String)()) As Run.Result
            Return AlignCommandTests.Acad(Parts)
        End Function

        <Fact>
        Public Sub SecSmpLinDrawsSampleLinesAcrossTheAlignment()
            ' The first Accept has a blank series name, so it is refused; OK dismisses the message
            ' and the same dialog then takes S1 and the sampling settings.
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"SecSmpLin", ">set SerNam ", ">click Accept", ">click OK",
                                                                  ">set SerNam S1", ">set MaxLft 20", ">set MaxRgt 15", ">set StaInt 50", ">click SmpAdd", ">click Accept", "LIST"})
            Assert.Contains("Section Lines: Series Name is Blank", Res.Output)
            ' Stations 1000, 1050, 1100, 1150, 1200 and the end 1241.42.
            Assert.Equal(6, Regex.Matches(Res.Output, "\(1001,DSMW_SECSMP\) \(1000,1.0\) \(1005,23\) \(1000,S1\)").Count)
            ' Station 1050 lies at x 50 on the east-running first leg, where left is +y: 20 left
            ' is (50,20) and 15 right is (50,-15), with the centreline vertex between them.
            Assert.Contains("v = [{p=(50,20), b=0, sw=0, ew=0}; {p=(50,0), b=0, sw=0, ew=0}; {p=(50,-15), b=0, sw=0, ew=0}]", Res.Output)
        End Sub

        <Fact>
        Public Sub SecIntObjSectionsTheObjectsCrossingEachSampleLine()
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, Topo, Sections, {"LIST"})
            ' Only stations 1000, 1050 and 1100 lie on the first leg. Station 1150, for example,
            ' sits at about (135.4,35.4) on the diagonal leg, and its line spans y 24.75 to 49.5,
            ' so it crosses neither TOPO line. That gives three sections.
            Assert.Equal(3, Regex.Matches(Res.Output, "\(1001,DSMW_SECSRC\) \(1000,2.0\) \(1005,23\) \(1000,RD-001-Sections\)").Count)
            ' The y -5 line falls 2 over 220 units of x, so at x 50 it stands at 99 - 2·60/220 =
            ' 98.4545….
            Assert.Contains("verts = [(50,10,101); (50,-5,98.4545454545455)]", Res.Output)
        End Sub

        <Fact>
        Public Sub SecGenVueAndSecInsMulDrawAndPlaceTheSectionViews()
            ' SecGenVue builds one view block per section, and SecInsMul places them starting at
            ' (1000,1000).
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, Topo, Sections, {"SecGenVue", ">click Accept",
                                         "SecInsMul", ">set InsHor 1000", ">set InsVer 1000", ">click Accept", "LIST"})
            Assert.Contains("block RD-001 10+00.00", Res.Output)
            Assert.Matches("block RD-001 10\+50\.00(\s+\w+ = [^\n]*)*?\s+pos = \(1000,1033,0\)", Res.Output)
            ' There are three inserts, one per sectioned sample line. The block names carry the
            ' alignment name and the station.
            Assert.Equal(3, Regex.Matches(Res.Output, "^INSERT .*block RD-001 ", RegexOptions.Multiline).Count)
        End Sub

        <Fact>
        Public Sub ProFrmPlnDrawsTheProfileOfA3DPolylineOnce()
            ' The second ProFrmPln is given no insertion point, because it updates the insert
            ' already placed at (500,500) instead of adding one.
            Dim Res As Run.Result = Acad({"3DPOLY", "0,0,100", "50,0,110", "100,0,105", "",
                                          "ProFrmPln", ">check StaPth on", ">click PlnSel", "22", ">click Accept", "500,500",
                                          "ProFrmPln", ">check StaPth on", ">click PlnSel", "22", ">click Accept", "LIST"})
            ' The block is named after the polyline's handle number; a second run updates the insert.
            Assert.Equal(1, Regex.Matches(Res.Output, "^INSERT .*block 34", RegexOptions.Multiline).Count)
            Assert.Contains("DS> Existing insert(s) of 34 detected and updated.", Res.Output)
        End Sub

        <Fact>
        Public Sub ProIntObjFindsTheCrossingsOfAPathWithObjects()
            ' Both CONT lines cross y 0. The one at x 10 is level at 100. The one at x 30 rises
            ' from 104 to 106 over its length, so its midpoint gives 105.
            Dim Res As Run.Result = Acad({"LAYER", "M", "CONT", "", "3DPOLY", "10,-10,100", "10,10,100", "", "3DPOLY", "30,-10,104", "30,10,106", "",
                                          "LAYER", "S", "0", "", "ProIntObj", ">check DrwPts on", ">click PikPts", "0,0", "50,0", ">click Accept", "500,500", "LIST"})
            Assert.Contains("DS> 2 Intersections Found", Res.Output)
            Assert.Contains("pos = (10,0,100)", Res.Output)
            Assert.Contains("pos = (30,0,105)", Res.Output)
        End Sub

        <Fact>
        Public Sub ProExpFilWritesProfilePolylinesAsCsv()
            Dim Dir As String = Run.TempDir()
            ' The 2D polyline's x and y are read as station and elevation. The empty answer ends
            ' the options, ALL selects the polyline, and the last prompt names the file.
            Acad({"PLINE", "0,100", "50,110", "100,105", "", "ProExpFil", "Folder", ">file " & Dir, "Type", "Csv", "", "ALL", ">file " & Dir & "/prof.csv"})
            ' The file holds a header row, then one row per vertex in drawing order.
            Assert.Equal({"Station,Elevation", "0,100", "50,110", "100,105"}, File.ReadAllLines(Path.Combine(Dir, "prof.csv")))
        End Sub

        <Fact>
        Public Sub AliSetPrpRenamesAndRestationsTheAlignment()
            ' 50,0 picks the alignment. A blank name is refused with a message, which OK dismisses
            ' before the real values are set.
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"AliSetPrp", "50,0", ">set AliNam ", ">click Accept", ">click OK",
                                         ">set AliNam MAIN", ">set AliDes Main street", ">set AliBeg 2000", ">click Accept", "LIST"})
            Assert.Contains("[message] MapWorks: Name Cannot Be Blank", Res.Output)
            ' The tag keeps the new name, the description and 2000 as the beginning station.
            Assert.Contains("xdata = (1001,DSMW_CENTAG) (1000,2.0) (1000,MAIN) (1000,Main street) (1000,2000)", Res.Output)
        End Sub

        ''' <summary>A plane TIN "EG" (SurTinMak) rising north: elevation 100 at y -30, 110 at y 130.</summary>
        Private Shared ReadOnly Tin As String() = {"POINT", "-20,-30,100", "POINT", "220,-30,100", "POINT", "220,130,110", "POINT", "-20,130,110",
                                                   "SurTinMak", ">click SrcSel", "ALL", ">check IgnZer on", ">check StoEmb on", ">set EmbNam EG", ">click Accept"}

        ''' <summary>Sample lines every 50 (20 left, 15 right) sampled on EG every 5 (SecSmpSur).</summary>
        Private Shared ReadOnly Sampled As String() = {"SecSmpLin", ">set MaxLft 20", ">set MaxRgt 15", ">set StaInt 50", ">click SmpAdd", ">click Accept",
                                                       "SecSmpSur", ">set SmpDis 5", ">click Accept"}

        <Fact>
        Public Sub SecSmpSurSamplesTheSurfaceAlongEachSampleLine()
            ' The plane rises 10 over 160, that is 0.0625 per unit of y. At 20 left (y 20) this
            ' gives 100 + 50·0.0625 = 103.125, and at 15 right (y -15) it gives 100.9375.
            Dim Res As Run.Result = Acad(Tin, AlignCommandTests.Road, Sampled, {"LIST"})
            ' Every 5 from 20 left to 15 right, elevations of the plane.
            Assert.Contains("verts = [(50,20,103.125); (50,15,102.8125); (50,10,102.5); (50,5,102.1875); (50,0,101.875); (50,-5,101.5625); (50,-10,101.25); (50,-15,100.9375)]", Res.Output)
            ' There are six sections, one per sample line: stations 1000 to 1200 every 50, plus
            ' the end 1241.42, which is 100 + 100√2 along.
            Assert.Equal(6, Regex.Matches(Res.Output, "^POLYLINE .*layer EG-Sections", RegexOptions.Multiline).Count)
            ' The section series name joins the alignment name and the surface name.
            Assert.Contains("(1000,RD-001-EG)", Res.Output)
        End Sub

        <Fact>
        Public Sub SecSmpExpAndSecSmpExtReportAndWidenTheSampleLines()
            ' The three empty answers take SecSmpExp's defaults. SecSmpExt then sets both sides of
            ' the line at 50,0 to an absolute 30.
            Dim Res As Run.Result = Acad(Tin, AlignCommandTests.Road, Sampled, {"SecSmpExp", "50,0", "", "", "", "SecSmpExt", "50,0", "Absolute", "30", "LIST"})
            Assert.Matches("1050\s+-20\.000\s+20\.000\s+50\.000\s+103\.125", Res.Output)
            ' Both ends now stand 30 from the centreline, where the earlier ends were 20 left and
            ' 15 right.
            Assert.Contains("v = [{p=(50,30), b=0, sw=0, ew=0}; {p=(50,0), b=0, sw=0, ew=0}; {p=(50,-30), b=0, sw=0, ew=0}]", Res.Output)
        End Sub

        <Fact>
        Public Sub SecHecExpWritesAHecRasGeometryFileAndSecHecImpReadsAnExport()
            Dim Dir As String = Run.TempDir()
            ' The export holds one reach, Creek/Upper, and one cross-section at station 90, whose
            ' cut line runs from (10,20) to (10,-20).
            File.WriteAllLines(Path.Combine(Dir, "creek.RASexport.sdf"), {"BEGIN STREAM NETWORK:", "  REACH:", "    STREAM ID: Creek", "    REACH ID: Upper",
                "    CENTERLINE:", "      0, 0, 0", "      100, 0, 0", "    END:", "END STREAM NETWORK:", "BEGIN CROSS-SECTIONS:", "  CROSS-SECTION:",
                "    STATION: 90", "    CUT LINE:", "      10, 20", "      10, -20", "    END:", "END CROSS-SECTIONS:"})
            ' SecHecExp picks the alignment at 50,0 and accepts the default at the next prompt.
            ' SecHecImp then reads the hand-written export.
            Dim Res As Run.Result = Acad(Tin, AlignCommandTests.Road, Sampled, {"SecHecExp", "50,0", "", ">file " & Dir & "/rd.geo",
                                         "SecHecImp", ">file " & Dir & "/creek.RASexport.sdf", "LIST"})
            Dim Geo As String = File.ReadAllText(Path.Combine(Dir, "rd.geo"))
            Assert.Contains("NUMBER OF CROSS-SECTIONS: 6", Geo)
            ' The centreline point (100,0) is station 1100. Its elevation is 100 + 30·0.0625 =
            ' 101.875, written to two decimals as 101.88.
            Assert.Contains("    100.00, 0.00, 101.88, 1100.00", Geo)
            Assert.Contains("    STATION: 1050.00", Geo)
            ' The surface line of station 1050 on EG: 20 left (50,20) at 103.125.
            Assert.Contains("      50.00, 20.00, 103.13", Geo)
            Assert.Contains("LWPOLYLINE  handle", Res.Output)
            ' The layer name is made from the file name stem and the CUT LINE block, and the label
            ' shows station 90 as 0+90.00.
            Assert.Contains("layer creek (CUT LINE)", Res.Output)
            Assert.Contains("text ""0+90.00""", Res.Output)
        End Sub

        <Fact>
        Public Sub SecPlnPrpTagsPolylinesCrossingTheAlignmentAtAVertex()
            ' The window takes both 3D polylines. The first has its middle vertex on the alignment
            ' at (50,0), while the second crosses at x 0 between its two end vertices.
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"3DPOLY", "50,15,102", "50,0,102.5", "50,-10,102", "", "3DPOLY", "0,15,101", "0,-10,101", "",
                                                                  "SecPlnPrp", "W -5,-20 60,20", "50,0", "FG", "LIST"})
            ' The second crosses between its vertices and is left out.
            Assert.Contains("DS> (1) Selected Polylines Not Processed !!!", Res.Output)
            ' The offsets come from the polyline's ends. y 15 lies 15 to the left and carries the
            ' minus sign, and y -10 lies 10 to the right.
            Assert.Contains("xdata = (1001,DSMW_SECSRC) (1000,1.0) (1000,RD-001) (1000,FG) (1000,10+50.00) (1000,-15.00) (1000,10.00)", Res.Output)
        End Sub

        <Fact>
        Public Sub SecVueSizAndSecQuiRevResizeAndExportTheViews()
            Dim Dir As String = Run.TempDir()
            ' The second SecVueSiz is cancelled at its first prompt only to read the default it
            ' now offers.
            Dim Res As Run.Result = Acad(Tin, AlignCommandTests.Road, Sampled, {"SecGenVue", ">click Accept", "SecInsMul", ">set InsHor 1000", ">set InsVer 1000", ">click Accept",
                                         "SecVueSiz", "ALL", "Specified", "-30", "30", "90", "120", "SecVueSiz", "ALL", "Specified", "*CANCEL*",
                                         "SecQuiRev", ">click TbrExp", ">file " & Dir & "/sec.dwg", ">click TbrSav", ">file " & Dir & "/sec.png", ">close"})
            ' The second run offers the new extents (the grid starts half a text height left of -30).
            Assert.Contains("DS> Offset Left <-30.25>:", Res.Output)
            Assert.StartsWith("STANDIN-DRAWING", File.ReadAllText(Path.Combine(Dir, "sec.dwg")))
            ' The saved review image must exist as a readable bitmap of some width.
            Using Img As New Drawing.Bitmap(Path.Combine(Dir, "sec.png"))
                Assert.True(Img.Width > 100)
            End Using
        End Sub

        <Fact>
        Public Sub SecSmpMulTabulatesSurfaceElevationsAtOffsets()
            Dim Dir As String = Run.TempDir()
            ' With interval 10, left 20 and right 10, the offsets are -20, -10, 0 and 10. The cell
            ' ticks EG in the surface grid before ResPrc computes the table.
            Acad(Tin, AlignCommandTests.Road, Sampled, {"SecSmpMul", ">set IntVal 10", ">set LftMax 20", ">set RgtMax 10", ">cell SurGrd 0 0 True",
                                                        ">click ResPrc", ">click TbrSav", ">file " & Dir & "/mul.csv", ">close"})
            Dim Lines As String() = File.ReadAllLines(Path.Combine(Dir, "mul.csv"))
            Assert.Equal("ColOne,ColTwo,-20,-10,0,10", Lines(0))
            ' These are the plane's values at y 20, 10, 0 and -10 on the first leg, formatted to
            ' three decimals.
            Assert.Equal("EG,,103.125,102.500,101.875,101.250", Lines(2))
        End Sub

        <Fact>
        Public Sub ProSmpSurSamplesTheSurfaceAlongAPath()
            ' The path runs north along x 0, so each station's elevation follows y alone.
            Dim Res As Run.Result = Acad(Tin, {"ProSmpSur", ">set SmpDis 10", ">check DrwPts on", ">click PikPts", "0,0", "0,100", ">click Accept", "500,500", "LIST"})
            Assert.Contains("pos = (0,0,101.875)", Res.Output)
            Assert.Contains("pos = (0,50,105)", Res.Output)
            ' The elevations are 101.875 at y 0 (the plane gives 100 + 30·0.0625), 105 at y 50 and
            ' 108.125 at y 100.
            Assert.Contains("pos = (0,100,108.125)", Res.Output)
        End Sub

        <Fact>
        Public Sub ProSmpSurSamplesThePathEndOnce()
            ' The 100-unit path is a multiple of 10, so its end is a regular station as well.
            Dim Res As Run.Result = Acad(Tin, {"ProSmpSur", ">set SmpDis 10", ">check DrwPts on", ">click PikPts", "0,0", "0,100", ">click Accept", "500,500", "LIST"})
            ' Splitting on the text yields one piece more than there are occurrences, so this
            ' counts the end sample exactly once.
            Assert.Equal(1, Res.Output.Split({"pos = (0,100,108.125)"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub ProSmpSurRefusesAZeroSampleDistance()
            ' A zero distance is refused instead of stepping the stations forever; 10 then samples as usual.
            Dim Res As Run.Result = Acad(Tin, {"ProSmpSur", ">set SmpDis 0", ">check DrwPts on", ">click PikPts", "0,0", "0,100", ">click OK",
                                               ">set SmpDis 10", ">click PikPts", "0,0", "0,100", ">click Accept", "500,500", "LIST"})
            Assert.Contains("Sample Distance Must Be Greater Than Zero", Res.Output)
            ' The same dialog, once given 10 and re-picked, samples normally; y 50 gives 105.
            Assert.Contains("pos = (0,50,105)", Res.Output)
        End Sub

        <Fact>
        Public Sub SecSmpLidSectionsALidarFileAlongTheSampleLines()
            Dim Dir As String = Run.TempDir()
            Dim Pts As New List(Of LidarCommandTests.LasPoint)
            For Each X As Integer In {0, 50}
                For Y As Integer = -15 To 20
                    ' The class is 2, the code ClsStr selects. Z = 100 + 0.1·y, so y 19 gives
                    ' 101.9 and y -15 gives 98.5.
                    Pts.Add(New LidarCommandTests.LasPoint With {.X = X, .Y = Y, .Z = 100 + 0.1 * Y, .C = 2})
                Next
            Next
            LidarCommandTests.WriteLas(Path.Combine(Dir, "grid.las"), Pts)
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"SecSmpLin", ">set MaxLft 20", ">set MaxRgt 15", ">set StaInt 50", ">click SmpAdd", ">click Accept",
                                                                  "SecSmpLid", ">set FilNam " & Dir & "/grid.las", ">set ClsStr 2", ">click Accept", "LIST"})
            ' The points lie only at x 0 and x 50, so only the sample lines of 1000 and 1050 get a
            ' LiDAR section.
            Assert.Equal(2, Regex.Matches(Res.Output, "^POLYLINE .*layer LidarSamples", RegexOptions.Multiline).Count)
            ' The vertices run from the left end downward in y, one per point.
            Assert.Contains("(50,19,101.9); (50,18,101.8)", Res.Output)
            Assert.Contains("(50,-15,98.5)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliPntImpPlacesPointsFromStationsAndOffsets()
            Dim Dir As String = Run.TempDir()
            ' Each record is point, station, offset, elevation, description.
            File.WriteAllLines(Path.Combine(Dir, "pts.csv"), {"10,1050,5,101.5,EP", "11,1150,-5,102,CL"})
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"AliPntImp", ">click FilLod", ">file " & Dir & "/pts.csv", ">set FldDel ,", ">set PntFld 1",
                                         ">set StaFld 2", ">set OfsFld 3", ">set ElvFld 4", ">set DesFld 5", ">click TbrCal", ">click Accept", "LIST"})
            ' Station 1050 is x 50, and a positive offset of 5 goes to the right, to y -5.
            Assert.Contains("pos = (50,-5,101.5)", Res.Output)
            ' Station 1150 is 50 along the diagonal leg, at (135.355,35.355). Going 5 left adds
            ' (-3.536,3.536), which gives (131.8198,38.8909).
            Assert.Contains("pos = (131.819805153395,38.8908729652608,102)", Res.Output)
            ' The attributes are the point number, the elevation to six decimals, and the
            ' description.
            Assert.Contains("text ""11""; ATTRIB  layer 0  text ""102.000000""; ATTRIB  layer 0  text ""CL""", Res.Output)
        End Sub

        <Fact>
        Public Sub AliPntImpReadsFixedColumnsOfALongLine()
            ' PadRight(19) puts the offset at column 20, and each further field is padded to 10
            ' columns.
            Dim Dir As String = Run.TempDir()
            ' Station in columns 1-10, offset 20-29, elevation 30-39, then a remark running past column 99.
            File.WriteAllLines(Path.Combine(Dir, "pts.txt"), {"1050".PadRight(19) & "5".PadRight(10) & "101.5".PadRight(10) &
                                                              "edge of seal beside the kerb on the north side, levelled from the bench mark at the gate"})
            ' Empty delimiter, point and description fields leave only the three fixed-column
            ' fields, each given its start column and width.
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"AliPntImp", ">click FilLod", ">file " & Dir & "/pts.txt", ">set FldDel", ">set PntFld",
                                         ">set StaFld 1", ">set StaBeg 1", ">set StaWid 10", ">set OfsFld 2", ">set OfsBeg 20", ">set OfsWid 10",
                                         ">set ElvFld 3", ">set ElvBeg 30", ">set ElvWid 10", ">set DesFld", ">click TbrCal", ">click Accept", "LIST"})
            ' This is the same point as in the delimited import, read from columns.
            Assert.Contains("pos = (50,-5,101.5)", Res.Output)
        End Sub

        <Fact>
        Public Sub AliLabEdgLabelsTheGroupsPointsBesideTheAlignment()
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"AliPntAdd", ">set StaInc 50", ">set OfsTxt 10", ">click OfsAdd", ">set PntDes EP", ">set PntGrp EDGE", ">click Accept",
                                         "AliLabEdg", ">pick GrpLst EDGE", ">set OfsLft 15", ">set OfsRgt 15", ">click Accept", "LIST"})
            ' The point stands 10 right of station 1050, and its label is set 15 right, at y -15.
            Assert.Matches("text ""\+50\.00 10\.0000 EP""(\s+\w+ = [^\n]*)*?\s+location = \(50,-15,0\)", Res.Output)
            ' There are five labels, as many as the stations 1000 to 1200 at 50 apart.
            Assert.Equal(5, Regex.Matches(Res.Output, "^MTEXT ", RegexOptions.Multiline).Count)
        End Sub

        <Fact>
        Public Sub ProLabSlpLabelsTheGradeBetweenTwoProfileVertices()
            Dim Dir As String = Run.TempDir()
            ' The profile block of ProFrmPln at (500,500): its base is elevation 100, so the vertex
            ' at 50 along (elevation 110) lies at (550.99,510); the source 3D polyline gives the grade.
            Acad({"3DPOLY", "0,0,100", "50,0,110", "100,0,105", "", "ProFrmPln", ">check StaPth on", ">click PlnSel", "22", ">click Accept", "500,500",
                  "ProLabSlp", "525,505", "Slopes", "500,500", "550.990195135928,510", "eXit", "SAVEAS", Dir & "/slope.dwg"})
            ' The grade still comes from the source polyline: 10 up over 50 across is 20%.
            Assert.Contains("contents=s""20.0%""", File.ReadAllText(Path.Combine(Dir, "slope.dwg")))
        End Sub

        <Fact>
        Public Sub SecVueSelStepsThroughTheViewsAndZoomsOnEach()
            ' Views stand 33 apart from (1000,1000) in station order; Show Last, then Show Previous, zooms on 10+50.
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, Topo, Sections, {"SecGenVue", ">set HorInt 10", ">set VerInt 10", ">set VerScl 1", ">set TxtHgt 0.5", ">click Accept",
                                         "SecInsMul", ">pick DrwMth #0", ">set GapDis 10", ">set MaxDis 500", ">set InsHor 1000", ">set InsVer 1000", ">click Accept",
                                         "SecVueSel", ">click ForLst", ">click BakOne", ">close", "SETVAR", "VIEWCTR", ""})
            ' The view centre lies inside the 10+50 view: the last view is 11+00, so one step back
            ' lands there.
            Assert.Contains("Enter new value for VIEWCTR <(1009.45,1041.75,0)>:", Res.Output)
        End Sub

        <Fact>
        Public Sub SecLabOptKeepsTheOptionForTheNextRun()
            ' Sample lines with no section view drawn: nothing is labelled, the option is kept for the next run.
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"SecSmpLin", ">set SerNam S1", ">set StaInt 50", ">click SmpAdd", ">click Accept", "LIST",
                                         "SecLabOpt", "ALL", "Slopes", "SecLabOpt", "ALL", "", "LIST"})
            ' The prompt's default shows the Slopes answer of the first run.
            Assert.Contains("DS> Options [All/miNimum/maXimum/Slopes] <Slopes>:", Res.Output)
            ' Piece 1 is the first LIST's output up to the next command, and piece 2 is the final
            ' LIST's. Their being equal shows SecLabOpt added nothing to the drawing.
            Dim Lists As String() = Res.Output.Split({"Command: LIST"}, StringSplitOptions.None)
            Assert.Equal(Lists(2).Trim(), Lists(1).Substring(0, Lists(1).IndexOf("Command:")).Trim())
        End Sub

    End Class

End Namespace
