Imports System.IO
Imports Xunit

Namespace Parcels

    ''' <summary>The parcel and contour commands, each run from a script in the host.</summary>
    Public Class ParcelCommandTests

        ' Two closed squares side by side: (0,0)-(100,100) and (100,0)-(200,100).
        Private Shared ReadOnly TwoLots As String() = {"PLINE", "0,0", "100,0", "100,100", "0,100", "C",
                                                      "PLINE", "100,0", "200,0", "200,100", "100,100", "C"}

        ''' <summary>
        ''' Draws two lines that cross at (50,50) and a circle centred on that point, runs ParBrkAll
        ''' on everything and lists the result. A second run does the same with two identical lines.
        ''' </summary>
        <Fact>
        Public Sub ParBrkAllBreaksCrossingLinesAndPassesOverOtherKinds()
            ' The circle is not a kind the command breaks: it stays whole.
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "0,0", "100,100", "", "LINE", "0,100", "100,0", "",
                                                   "CIRCLE", "50,50", "10", "ParBrkAll", "ALL", "LIST"))
            ' Three objects are drawn but only two are reported found, so the circle never enters
            ' the break.
            Assert.Contains("2 found", Res.Output)
            ' Each line is cut at the crossing into two pieces, so 2 lines × 2 pieces leave 4
            ' objects.
            Assert.Contains("DS> Total of (4) Objects Remain", Res.Output)
            ' One piece must end at the crossing point (50,50) and another start there, so the cut
            ' falls exactly on the intersection.
            Assert.Contains("ep = (50,50,0)", Res.Output)
            Assert.Contains("sp = (50,50,0)", Res.Output)
            ' The circle still lists a radius of 10, so it comes out of the command as it went in.
            Assert.Contains("radius = 10", Res.Output)
            ' Two copies of one line cross nowhere: the copy is dropped and the run goes on.
            Res = Run.Acad(Lines("LINE", "0,0", "100,0", "", "LINE", "0,0", "100,0", "", "ParBrkAll", "ALL", "LIST"))
            ' Exit code 0 shows that the duplicate does not abort the run.
            Assert.Equal(0, Res.ExitCode)
            ' Two overlapping copies of (0,0)-(100,0) leave a single line.
            Assert.Contains("DS> Total of (1) Objects Remain", Res.Output)
        End Sub

        ''' <summary>
        ''' The labels at (50,50) and (150,50) lie inside the first and second square. After
        ''' ParCnvObj the saved drawing must hold a DSPS_ entry for each label's text.
        ''' </summary>
        <Fact>
        Public Sub ParCnvObjNamesEachParcelByTheTextInsideIt()
            ' A fresh folder for each test keeps the saved drawing apart from other runs.
            Dim Dir As String = Run.TempDir()
            Dim Dwg As String = Path.Combine(Dir, "lots.dwg")
            ' The shared two-square script and the label script are joined with a line feed so the
            ' host gets them as one script.
            Dim Res As Run.Result = Run.Acad(Lines(TwoLots) & vbLf &
                Lines("TEXT", "50,50", "5", "0", "LOT1", "TEXT", "150,50", "5", "0", "LOT2",
                      "ParCnvObj", "ALL", "SAVEAS", Dwg), Dir)
            Assert.Equal(0, Res.ExitCode)
            ' The saved drawing is searched as plain text for the parcel names.
            Dim Saved As String = File.ReadAllText(Dwg)
            Assert.Contains("DSPS_LOT1", Saved)
            Assert.Contains("DSPS_LOT2", Saved)
        End Sub

        ''' <summary>
        ''' From (0,0) the command is first given a curve, which is refused, then three courses of
        ''' 100, then End to close the figure and report the misclosure.
        ''' </summary>
        <Fact>
        Public Sub ParDedInpDrawsTheCoursesAndWritesTheirScript()
            ' A curve as first course is refused; three courses then End report the misclosure.
            Dim Dir As String = Run.TempDir()
            ' The three courses end at (0,100), as the listed end point shows.
            Dim Res As Run.Result = Run.Acad(Lines("ParDedInp", "LOT7", "0,0", "Curve", "190", "100", "100", "100",
                                                   "490", "100", "End", "LIST"), Dir)
            ' A curve needs a course before it, so it is refused here and input goes on with the
            ' first straight course.
            Assert.Contains("DS> First segment cannot be a curve !!!", Res.Output)
            ' The last course ends at (0,100), 100 from the start (0,0), so the closing distance
            ' is 100.
            Assert.Contains("CloDis: 100.0000", Res.Output)
            ' The total distance is 3 × 100 = 300, and the ratio is 100 / 300 = 1/3.
            Assert.Contains("TotDis: 300.0000 CloRat: 1/3", Res.Output)
            Assert.Contains("ep = (0,100,0)", Res.Output)
            ' The script is written into the working folder under the parcel name, as LOT7.scr.
            Dim Scr As String() = File.ReadAllLines(Path.Combine(Dir, "LOT7.scr"))
            ' The refused "Curve" is missing from the script and End is stored as "E". Each line
            ' is trimmed of U+FEFF so a byte order mark on the first line cannot spoil the match.
            ' Only the first ten lines are compared.
            Assert.Equal({"ParDedInp", "LOT7", "0,0", "190", "100", "100", "100", "490", "100", "E"},
                         Scr.Take(10).Select(Function(L) L.Trim(ChrW(&HFEFF))).ToArray())
        End Sub

        ''' <summary>
        ''' PlcSetElv takes a fence from (5,5) to (40,5) and a start elevation of 100. The fence
        ''' crosses the inner square at x = 10 and the outer one at x = 20. Both polylines then go
        ''' into group G1, G1 and a missing group are reported, the groups are listed, and G1 is
        ''' ungrouped and listed again.
        ''' </summary>
        <Fact>
        Public Sub PlcSetElvStepsElevationsAlongTheFenceAndPlcGrpCmdKeepsTheirGroups()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "0,10", "C",
                                                   "PLINE", "-10,-10", "20,-10", "20,20", "-10,20", "C",
                                                   "PlcSetElv", "5,5", "40,5", "100",
                                                   "PlcGrpCmd", "Add", "G1", "ALL",
                                                   "PlcGrpCmd", "Report", "G1", "List",
                                                   "PlcGrpCmd", "Report", "NOGROUP",
                                                   "PlcGrpCmd", "List", "List", "PlcGrpCmd", "Ungroup", "G1", "PlcGrpCmd", "List", "List", "LIST"))
            ' The inner square is crossed first: 100 on the major layer, then 102 on the minor one.
            Assert.Matches("handle 22  layer CONTMAJ[^L]*elev = 100", Res.Output)
            ' Each crossing along the fence adds 2, so the second polyline gets 102. The [^L]*
            ' part cannot pass a capital L, which keeps the match inside one entity's listing.
            Assert.Matches("handle 23  layer CONTMIN[^L]*elev = 102", Res.Output)
            ' In the group report, handle 23 shows its elevation of 102 and the area 900 of the 30
            ' × 30 outer square.
            Assert.Matches("23\s+102\s+900", Res.Output)
            ' Handle 22 is the 10 × 10 inner square, with elevation 100 and area 100.
            Assert.Matches("22\s+100\s+100", Res.Output)
            ' Ungroup drops the group and keeps its polylines.
            Dim Cut As Integer = Res.Output.LastIndexOf(": Ungroup")
            ' Before the ungroup, the group listing shows G1 with 2 members.
            Assert.Matches("Contour Groups\s+-+\s+\S+\s+G1\s+2", Res.Output.Substring(0, Cut))
            ' After the ungroup no group listing is printed at all.
            Assert.DoesNotContain("Contour Groups", Res.Output.Substring(Cut))
            ' The polyline that was in G1 is still listed after the ungroup.
            Assert.Contains("handle 23", Res.Output.Substring(Cut))
        End Sub

        ''' <summary>
        ''' Two triangles are selected into the grid. Row 0's elevation cell is set to 55, then an
        ''' Add of 5 is applied from the toolbar and the grid is saved.
        ''' </summary>
        <Fact>
        Public Sub PlcEdtElvWritesTheEditedElevations()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "C", "PLINE", "20,0", "30,0", "30,10", "C",
                                                   "PlcEdtElv", ">click TbrSel", "ALL", ">cell WrkGrd 0 3 55",
                                                   ">pick TbrCmd Add", ">set TbrVal 5", ">click TbrPrc", ">click TbrSav", ">close", "LIST"))
            ' The first polyline ends at 55 + 5 = 60.
            Assert.Matches("handle 22[^L]*elev = 60", Res.Output)
            ' The second row was never edited and stays at 0, so the add did not reach it.
            Assert.Matches("handle 23[^L]*elev = 0", Res.Output)
        End Sub

        ''' <summary>
        ''' Three triangles are given elevations 100, 102 and 110. PlcLayInd with a major interval
        ''' of 10 sorts them onto layers. PlcDelInt then runs twice at an interval of 5, once
        ''' without a selection and once with one.
        ''' </summary>
        <Fact>
        Public Sub PlcLayIndAndPlcDelIntSortAndThinContours()
            ' PlcDelInt's Accept stays disabled until polylines are selected.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "C", "PLINE", "20,0", "30,0", "30,10", "C",
                                                   "PLINE", "40,0", "50,0", "50,10", "C",
                                                   "PlcEdtElv", ">click TbrSel", "ALL", ">cell WrkGrd 0 3 100", ">cell WrkGrd 1 3 102",
                                                   ">cell WrkGrd 2 3 110", ">click TbrSav", ">close",
                                                   "PlcLayInd", ">click SelPol", "ALL", ">set MajInt 10", ">click Accept",
                                                   "LIST",
                                                   "PlcDelInt", ">set MajInt 5", ">click Accept",
                                                   "PlcDelInt", ">click SelPol", "ALL", ">set MajInt 5", ">click Accept",
                                                   "LIST"))
            ' The first PlcDelInt run has no polylines selected, so its Accept cannot be used.
            Assert.Contains("[dialog] Accept is disabled", Res.Output)
            ' The output after the last LIST shows the state after thinning.
            Dim Last As String = Res.Output.Substring(Res.Output.LastIndexOf("Command: LIST"))
            ' The output before the last LIST holds the listing made after PlcLayInd.
            Dim First As String = Res.Output.Substring(0, Res.Output.LastIndexOf("Command: LIST"))
            ' 102 is not a multiple of 10, so PlcLayInd puts it on CONTMIN, while 100 and 110 go
            ' to CONTMAJ.
            Assert.Contains("handle 23  layer CONTMIN", First)
            ' At interval 5 the polyline at 100 is kept on CONTMAJ.
            Assert.Contains("handle 22  layer CONTMAJ", Last)
            ' The polyline at 110 is kept as well.
            Assert.Contains("handle 24  layer CONTMAJ", Last)
            ' 102 is not a multiple of 5, so its polyline, handle 23, is erased.
            Assert.DoesNotContain("handle 23", Last)
        End Sub

        ''' <summary>
        ''' An interval of 0 must leave the drawing untouched.
        ''' </summary>
        <Fact>
        Public Sub PlcDelIntWithAZeroIntervalErasesNothing()
            Try
                Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "C",
                                                       "PlcDelInt", ">click SelPol", "ALL", ">set MajInt 0", ">click Accept", "LIST"))
                ' The only polyline, handle 22, still shows up in the listing.
                Assert.Contains("handle 22", Res.Output)
            Finally
                ' Resetting in Finally runs even when an assertion fails, so the stored interval
                ' of 0 does not reach later runs of the command.
                Run.ResetSettings("PlcDelInt")
            End Try
        End Sub

        ''' <summary>
        ''' The run first tries to process with nothing selected. It then numbers both squares from
        ''' 7 and hatches them. ParDrwSet then draws a front setback of 10 after one rejected pick.
        ''' </summary>
        <Fact>
        Public Sub ParManDiaMakesNumberedAndHatchedParcelsAndParDrwSetDrawsTheirSetbacks()
            ' Process with nothing selected is refused; the setback prompt refuses a pick that is
            ' not a parcel label. The four picks go round the lot clockwise, front edge first.
            Dim Res As Run.Result = Run.Acad(Lines(TwoLots) & vbLf &
                Lines("ParManDia", ">click PlnPrc", ">click OK", ">click PlnSel", "ALL", ">set PlnBeg 7", ">click PlnPrc",
                      ">pick TabCon #1", ">click SelAll", ">click HatPrc", ">close",
                      "ParDrwSet", "Front", "10", "0,0", "25@50,50", "100,0", "0,0", "0,100", "100,100", "LIST"))
            ' Clicking PlnPrc before PlnSel gives the no-selection message, and OK dismisses it.
            Assert.Contains("[message] MapWorks Parcel Manager: No Polylines Selected", Res.Output)
            ' Numbering starts at PlnBeg 7 and is padded to four digits, so the two parcels get
            ' 0007 and 0008.
            Assert.Contains("text ""0007""", Res.Output)
            Assert.Contains("text ""0008""", Res.Output)
            ' The pick at (0,0) is not a parcel label, so the prompt reports a selection error and
            ' asks again.
            Assert.Contains("DS> Selection Error !", Res.Output)
            ' Each selected parcel gets the pattern's hatch on its boundary.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "HATCH  handle").Count)
            ' The second hatch's loop follows the second lot's boundary, starting from (100,0) and
            ' (200,0).
            Assert.Contains("loops = [{type=Polyline, v=[{p=(100,0), b=0, sw=0, ew=0}; {p=(200,0),", Res.Output)
            ' Front 10, sides 5 (the default), rear 25 (the default) inside the 100 x 100 lot.
            Assert.Contains("{p=(95,10), b=0, sw=0, ew=0}; {p=(5,10), b=0, sw=0, ew=0}; {p=(5,75), b=0, sw=0, ew=0}; {p=(95,75),", Res.Output)
        End Sub

        ''' <summary>
        ''' Writes a polyline shapefile (shape type 3) of two records with a numeric ELEV field
        ''' holding 100 and 102.5. PlcShpRed then reads it with a contour interval of 5 and given
        ''' major and minor layers.
        ''' </summary>
        <Fact>
        Public Sub PlcShpRedDrawsContoursAtTheirElevationsOnTheirLayers()
            Dim Dir As String = Run.TempDir()
            ShapeData.Write(Path.Combine(Dir, "cont"), 3, {New Double() {0, 0, 10, 0, 10, 10}, New Double() {20, 0, 30, 0, 30, 10}},
                            {("ELEV", "N"c, 10)}, {New String() {"100"}, New String() {"102.5"}})
            Dim Res As Run.Result = Run.Acad(Lines("PlcShpRed", ">click ShpSel", ">file " & Path.Combine(Dir, "cont.shp"), ">set ConInt 5",
                                                   ">set MajLst CONTMAJ", ">set MinLst CONTMIN", ">click Accept", "LIST"), Dir)
            ' The reader reports the file's shape type and its record count.
            Assert.Contains("Polyline, 2 Records", Res.Output)
            ' 100 is a multiple of the interval 5 and goes to CONTMAJ. The (10,10) vertex ties the
            ' match to the first record, and the trailing \s makes 100 exact.
            Assert.Matches("layer CONTMAJ[^L]*p=\(10,10\)[^L]*elev = 100\s", Res.Output)
            ' 102.5 lies between multiples of 5 and goes to CONTMIN, with the second record's
            ' (30,10) vertex.
            Assert.Matches("layer CONTMIN[^L]*p=\(30,10\)[^L]*elev = 102.5", Res.Output)
        End Sub

        ''' <summary>
        ''' A line-type file is offered first and must be refused. A polygon file with two lots and
        ''' NAME and OWNER fields is then read.
        ''' </summary>
        <Fact>
        Public Sub ParShpRedMakesParcelsFromPolygonsAndRefusesOtherShapes()
            Dim Dir As String = Run.TempDir()
            ShapeData.Write(Path.Combine(Dir, "line"), 3, {New Double() {0, 0, 10, 0}}, {("ELEV", "N"c, 10)}, {New String() {"1"}})
            ' Shape type 5 is polygon. Each ring repeats its first point to close, so the first
            ' lot runs (0,0), (0,100), (100,100), (100,0), (0,0).
            ShapeData.Write(Path.Combine(Dir, "lots"), 5, {New Double() {0, 0, 0, 100, 100, 100, 100, 0, 0, 0}, New Double() {100, 0, 100, 100, 200, 100, 200, 0, 100, 0}},
                            {("NAME", "C"c, 10), ("OWNER", "C"c, 12)}, {New String() {"LOT1", "SMITH"}, New String() {"LOT2", "JONES"}})
            Dim Dwg As String = Path.Combine(Dir, "lots.dwg")
            Dim Res As Run.Result = Run.Acad(Lines("ParShpRed", ">click ShpSel", ">file " & Path.Combine(Dir, "line.shp"), ">click OK",
                                                   ">click ShpSel", ">file " & Path.Combine(Dir, "lots.shp"), ">set NamLst NAME", ">set DesLst OWNER",
                                                   ">click Accept", "LIST", "SAVEAS", Dwg), Dir)
            ' The line file is rejected with this message, and OK dismisses it.
            Assert.Contains("Selected File Not Polygon Type !!!", Res.Output)
            ' Each ring becomes a closed figure of perimeter 4 × 100 = 400 and area 100 × 100 =
            ' 10000.
            Assert.Contains("length = 400  area = 10000", Res.Output)
            Dim Saved As String = File.ReadAllText(Dwg)
            ' The NAME values chosen through NamLst become the parcel names.
            Assert.Contains("DSPS_LOT1", Saved)
            Assert.Contains("DSPS_LOT2", Saved)
            ' The OWNER field chosen through DesLst is stored with its field name and value joined
            ' by ¦.
            Assert.Contains("OWNER¦JONES", Saved)
        End Sub

        <Fact>
        Public Sub ParShpRedTakesTheLotsThatItsLimitWindowCrosses()
            ' The window (east 40-60, north -50 to 150) crosses LOT1 like a plus sign, with no corner inside the other,
            ' and lies apart from LOT2.
            Dim Dir As String = Run.TempDir()
            ' These are the same two polygon lots, this time with only a NAME field.
            ShapeData.Write(Path.Combine(Dir, "lots"), 5, {New Double() {0, 0, 0, 100, 100, 100, 100, 0, 0, 0}, New Double() {100, 0, 100, 100, 200, 100, 200, 0, 100, 0}},
                            {("NAME", "C"c, 10)}, {New String() {"LOT1"}, New String() {"LOT2"}})
            Dim Dwg As String = Path.Combine(Dir, "lots.dwg")
            ' EasMin, NorMin, EasMax and NorMax set the limit window before Accept.
            Run.Acad(Lines("ParShpRed", ">click ShpSel", ">file " & Path.Combine(Dir, "lots.shp"), ">set NamLst NAME", ">set EasMin 40",
                           ">set NorMin -50", ">set EasMax 60", ">set NorMax 150", ">click Accept", "SAVEAS", Dwg), Dir)
            Dim Saved As String = File.ReadAllText(Dwg)
            ' LOT1 is taken even though no corner of either shape lies inside the other, so
            ' crossing edges are enough.
            Assert.Contains("DSPS_LOT1", Saved)
            ' LOT2 spans east 100 to 200, wholly beyond east 60, and is left out.
            Assert.DoesNotContain("DSPS_LOT2", Saved)
        End Sub

        <Fact>
        Public Sub ParRedTxtReadsTheCoursesOfADescriptionAndDrawsThem()
            ' Draw with no courses read yet draws nothing.
            Dim Dir As String = Run.TempDir()
            ' The east and west bearings are one second off due east and west. The four 100-foot
            ' courses still give area 10000.000 and length 400.000 at three decimals.
            File.WriteAllText(Path.Combine(Dir, "desc.txt"),
                "Beginning at an iron pin; thence N 89°59'59"" E 100.00 feet to a pin; thence N 00°00'00"" E 100.00 feet; " &
                "thence S 89°59'59"" W 100.00 feet; thence S 00°00'00"" W 100.00 feet to the point of beginning." & vbCrLf)
            ' DrwRes is clicked once before DesOpn loads the file and once after it.
            Dim Res As Run.Result = Run.Acad(Lines("ParRedTxt", ">click DrwRes", ">click DesOpn", ">file " & Path.Combine(Dir, "desc.txt"),
                                                   ">click DrwRes", ">close", "LIST"), Dir)
            ' Only the second click draws, so exactly one "Polyline Drawn" line appears.
            Assert.Single(Text.RegularExpressions.Regex.Matches(Res.Output, "Polyline Drawn").Cast(Of Object))
            Assert.Contains("DS> Polyline Drawn, Area: 10000.000, Length: 400.000", Res.Output)
            Assert.Contains("v = [{p=(10000,5000), b=0", Res.Output)
        End Sub

        ''' <summary>
        ''' desc.txt writes its first bearing with DEG, MIN and SEC and ends two courses in "to the"
        ''' and "to". one.txt holds one bare course with no "thence".
        ''' </summary>
        <Fact>
        Public Sub ParRedTxtReadsAbbreviatedBearingsCoursesEndingInToAndASingleUnbrokenCourse()
            Dim Dir As String = Run.TempDir()
            File.WriteAllText(Path.Combine(Dir, "desc.txt"),
                "Beginning at an iron pin; thence N 89 DEG 59 MIN 59 SEC E 100.00 feet to the; thence N 00°00'00"" E 100.00 feet to; " &
                "thence S 89°59'59"" W 100.00 feet; thence S 00°00'00"" W 100.00 feet to the point of beginning." & vbCrLf)
            File.WriteAllText(Path.Combine(Dir, "one.txt"), "N 00°00'00"" E 100.00 feet")
            Dim Res As Run.Result = Run.Acad(Lines("ParRedTxt", ">click DesOpn", ">file " & Path.Combine(Dir, "desc.txt"), ">click DrwRes",
                                                   ">click DesOpn", ">file " & Path.Combine(Dir, "one.txt"), ">show WrkGrd", ">close"), Dir)
            ' The variant wording still gives the same 100 × 100 figure.
            Assert.Contains("DS> Polyline Drawn, Area: 10000.000, Length: 400.000", Res.Output)
            ' The single course from one.txt shows in grid row 1, with its bearing packed as
            ' N000000E.
            Assert.Contains("[dialog] WrkGrd #1 = N000000E | ", Res.Output)
        End Sub

        ''' <summary>
        ''' Three nested squares of side 10, 30 and 50 get elevations 100, 102 and 104 from the
        ''' fence. Their volumes are then saved as CSV.
        ''' </summary>
        <Fact>
        Public Sub PlcVolCalSumsAverageEndAreaVolumesBetweenContours()
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = Path.Combine(Dir, "vol.csv")
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "0,10", "C",
                                                   "PLINE", "-10,-10", "20,-10", "20,20", "-10,20", "C",
                                                   "PLINE", "-20,-20", "30,-20", "30,30", "-20,30", "C",
                                                   "PlcSetElv", "5,5", "40,5", "100",
                                                   "PlcVolCal", ">click SelPol", "ALL", ">click TbrSav", ">file " & Csv, ">close"), Dir)
            ' Rows(0) is the header and Rows(1) is the lowest contour, at 100.
            Dim Rows As String() = File.ReadAllLines(Csv)
            Assert.Equal("Contour,Area,AvgArea,Thick,Depth,Volume,Cumulative", Rows(0))
            ' At 102 the area is 30 × 30 = 900. Its average with the 100 below is (100 + 900) / 2
            ' = 500, and × thickness 2 gives 1000. The depth is 102 − 100 = 2.
            Assert.Equal("102,900,500,2,2,1000,1000", Rows(2))
            ' At 104 the area is 50 × 50 = 2500. The average is (900 + 2500) / 2 = 1700 and × 2
            ' gives 3400. The depth is 4, and the running total is 1000 + 3400 = 4400.
            Assert.Equal("104,2500,1700,2,4,3400,4400", Rows(3))
        End Sub

        <Fact>
        Public Sub PlcLabElvGivesEachContourALinetypeLabelledWithItsElevation()
            Dim Dir As String = Run.TempDir()
            Dim Dwg As String = Path.Combine(Dir, "lab.dwg")
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "0,10", "C",
                                                   "PLINE", "-10,-10", "20,-10", "20,20", "-10,20", "C",
                                                   "PlcSetElv", "5,5", "40,5", "100",
                                                   "PlcLabElv", ">click SelPol", "ALL", ">click Accept", "SAVEAS", Dwg), Dir)
            Dim Saved As String = File.ReadAllText(Dwg)
            ' Each contour's linetype is named after its elevation.
            Assert.Contains("linetype=s""100""", Saved)
            Assert.Contains("linetype=s""102""", Saved)
            ' The 102 linetype's description puts the elevation between runs of five dashes.
            Assert.Contains("desc=s""-----102-----""", Saved)
        End Sub

        ''' <summary>
        ''' LOT1 is made a parcel from its label. Its legal description is then picked from ParLst
        ''' and saved to a text file.
        ''' </summary>
        <Fact>
        Public Sub ParWrtDesWritesTheLegalDescriptionOfAParcel()
            Dim Dir As String = Run.TempDir()
            Dim Txt As String = Path.Combine(Dir, "lot1.txt")
            Dim Res As Run.Result = Run.Acad(Lines(TwoLots) & vbLf &
                Lines("TEXT", "50,50", "5", "0", "LOT1", "ParCnvObj", "ALL",
                      "ParWrtDes", ">pick ParLst LOT1",
                      ">click TbrSav", ">file " & Txt, ">close"), Dir)
            ' Line breaks become spaces so phrases wrapped across lines still match.
            Dim Desc As String = File.ReadAllText(Txt).Replace(vbCrLf, " ").Replace(vbLf, " ")
            Assert.Contains("LOT1", Desc)
            ' The description begins at the parcel's first vertex, (0,0).
            Assert.Contains("Beginning at a point having coordinates of N:0.00, E:0.00;", Desc)
            ' After a 100-foot course the next bearing is due north.
            Assert.Matches("a distance of 100.00 feet to a point; thence with\s+a bearing of N 00.00'00"" E", Desc)
            ' The area converts as 10000 / 43560 = 0.2296 acres, shown to three places as 0.230.
            Assert.Contains("containing 10000.00 square feet or 0.230 acres.", Desc)
        End Sub

        <Fact>
        Public Sub ParShpWrtWritesParcelsThatParShpRedReadsBack()
            ' A base name longer than 8 characters is refused.
            Dim Dir As String = Run.TempDir()
            ' "parcels01" is nine characters, one over the 8 allowed, so that choice is refused
            ' before lots.shp is picked and every parcel is written.
            Dim Shp As String = Path.Combine(Dir, "lots.shp")
            Dim Res As Run.Result = Run.Acad(Lines(TwoLots) & vbLf &
                Lines("TEXT", "50,50", "5", "0", "LOT1", "TEXT", "150,50", "5", "0", "LOT2", "ParCnvObj", "ALL",
                      "ParShpWrt", ">click ShpSel", ">file " & Path.Combine(Dir, "parcels01.shp"), ">click OK",
                      ">click ShpSel", ">file " & Shp, ">click ParAll", ">click Accept"), Dir)
            ' This message reports the refused base name.
            Assert.Contains("8.3 File Name Error !!!", Res.Output)
            Dim Dwg As String = Path.Combine(Dir, "back.dwg")
            ' A second run reads the written file back, taking parcel names from its Parcel field.
            Res = Run.Acad(Lines("ParShpRed", ">click ShpSel", ">file " & Shp, ">set NamLst Parcel", ">click Accept", "LIST", "SAVEAS", Dwg), Dir)
            ' The written file is of polygon type, with one record per parcel.
            Assert.Contains("Polygon, 2 Records", Res.Output)
            ' The lots read back keep perimeter 400 and area 10000.
            Assert.Contains("length = 400  area = 10000", Res.Output)
            Dim Saved As String = File.ReadAllText(Dwg)
            Assert.Contains("DSPS_LOT1", Saved)
            Assert.Contains("DSPS_LOT2", Saved)
        End Sub

        ''' <summary>Runs a script whose reports land in its own temp folder (the report forms write tempfile.htm there).</summary>
        Private Shared Function AcadReport(Script As String, Dir As String) As String
            ' The previous TMPDIR is kept so the Finally block can put it back whether or not the
            ' run throws.
            Dim Old As String = Environment.GetEnvironmentVariable("TMPDIR")
            Environment.SetEnvironmentVariable("TMPDIR", Dir)
            Try
                Dim Res As Run.Result = Run.Acad(Script, Dir)
                Dim Htm As String = Path.Combine(Dir, "tempfile.htm")
                ' Tags become spaces and &nbsp; a plain space, so the report reads as words for
                ' the \s+ patterns. If no report was written, only the console output is returned.
                Return Res.Output & vbLf & If(File.Exists(Htm), Text.RegularExpressions.Regex.Replace(File.ReadAllText(Htm).Replace("&nbsp;", " "), "<[^>]*>", " "), "")
            Finally
                ' Restoring the variable keeps later tests from writing their reports into this
                ' folder.
                Environment.SetEnvironmentVariable("TMPDIR", Old)
            End Try
        End Function

        ''' <summary>
        ''' ParSumRep runs once before the squares exist and once after both are named parcels.
        ''' </summary>
        <Fact>
        Public Sub ParSumRepListsEveryParcelWithItsAreaAndTheTotal()
            ' Without parcels the command only says so.
            Dim Dir As String = Run.TempDir()
            Dim Out As String = AcadReport(Lines("ParSumRep") & vbLf & Lines(TwoLots) & vbLf &
                Lines("TEXT", "50,50", "5", "0", "LOT1", "TEXT", "150,50", "5", "0", "LOT2", "ParCnvObj", "ALL", "ParSumRep", ">close"), Dir)
            ' The first run, before any parcel exists, gives only this message.
            Assert.Contains("No Parcels Defined", Out)
            ' LOT1 shows area 10000.000, perimeter 400.000 and the direction CounterClockwise.
            Assert.Matches("LOT1\s+10000.000\s+400.000\s+CounterClockwise\s+2", Out)
            Assert.Matches("LOT2\s+10000.000\s+400.000", Out)
            ' The total is 2 × 10000 = 20000.
            Assert.Matches("Parcels:\s+2\s.*Total Area:\s+20000", Out)
        End Sub

        ''' <summary>
        ''' LOT2 is picked from ParLst and its course report is stripped to text.
        ''' </summary>
        <Fact>
        Public Sub ParDetRepReportsTheCoursesOfTheChosenParcel()
            Dim Dir As String = Run.TempDir()
            Dim Out As String = AcadReport(Lines(TwoLots) & vbLf &
                Lines("TEXT", "50,50", "5", "0", "LOT1", "TEXT", "150,50", "5", "0", "LOT2", "ParCnvObj", "ALL",
                      "ParDetRep", ">pick ParLst LOT2", ">close"), Dir)
            Assert.Contains("Parcel: LOT2", Out)
            ' The row starting 0.000 and 200.000 is LOT2's corner (200,0), from which a course
            ' runs due north for 100.
            Assert.Matches("0.000\s+200.000\s+N 00°00'00"" E\s+100.000", Out)
            ' LOT2 is 100 × 100, so the report gives area 10000 and perimeter 400.
            Assert.Matches("Area:\s+10000\s+Perimeter:\s+400", Out)
        End Sub

        <Fact>
        Public Sub ParWrtDesSettingsPassThroughTheSettingsGridOnImportAndExport()
            ' Imported values reach the property grid's settings object and come back out of it on export;
            ' a key the writer does not know is dropped.
            Dim Dir As String = Run.TempDir()
            Dim Imp As String = Path.Combine(Dir, "in.dld"), Exp As String = Path.Combine(Dir, "out.dld")
            ' Keys and values alternate on separate lines, and the final empty string ends the
            ' file with a line break.
            File.WriteAllText(Imp, String.Join(vbCrLf, {"*PrcDis*", "3", "*DesCas*", "1", "*RawOpt*", "2", "*TanTol*", "4.5", "*CrdNor*", "northward", "*NoSuch*", "x", ""}))
            Run.Acad(Lines("ParWrtDes", ">click ActMod",
                           ">click SetImp", ">file " & Imp, ">click SetExp", ">file " & Exp, ">close"), Dir)
            ' CRLF is turned into LF so the key/value pair checks hold for either line ending.
            Dim Out As String = File.ReadAllText(Exp).Replace(vbCrLf, vbLf)
            Assert.Contains("*PrcDis*" & vbLf & "3" & vbLf, Out)
            Assert.Contains("*DesCas*" & vbLf & "1" & vbLf, Out)
            Assert.Contains("*RawOpt*" & vbLf & "2" & vbLf, Out)
            Assert.Contains("*TanTol*" & vbLf & "4.5" & vbLf, Out)
            Assert.Contains("*CrdNor*" & vbLf & "northward" & vbLf, Out)
            ' *PrcCrd* is not in the imported file, so its 2 is whatever the settings object
            ' already held.
            Assert.Contains("*PrcCrd*" & vbLf & "2" & vbLf, Out)
            ' The unknown key is not written back.
            Assert.DoesNotContain("NoSuch", Out)
        End Sub

        <Fact>
        Public Sub ParDedInpUndoTakesBackTheLastCourseFromDrawingScriptAndLength()
            ' A left curve (chord 50, radius 50) after the first course, then undone.
            Dim Dir As String = Run.TempDir()
            ' The first course, 190 for 100, reaches (100,0). A left curve with chord 50 and
            ' radius 50 follows and is undone. A course of 100 for 50 then takes its place.
            Dim Res As Run.Result = Run.Acad(Lines("ParDedInp", "LOT8", "0,0", "190", "100", "Curve", "Left", "CR", "50", "50",
                                                   "Undo", "100", "50", "End", "LIST"), Dir)
            ' The curve was segment 2, coming after the first course.
            Assert.Contains("DS> Removing Segment 2 ... Done.", Res.Output)
            ' The total is 100 + 50 = 150, with the curve's length taken out.
            Assert.Contains("TotDis: 150.0000", Res.Output)
            ' No arc is left in the drawing after the undo.
            Assert.DoesNotContain("ARC  handle", Res.Output)
            ' From (100,0), the course of 50 ends at (100,50).
            Assert.Contains("ep = (100,50,0)", Res.Output)
            Dim Scr As String() = File.ReadAllLines(Path.Combine(Dir, "LOT8.scr"))
            ' Skipping the command, the name and the start point, the script holds 190 100, 100 50
            ' and E, with no trace of the curve.
            Assert.Equal({"190", "100", "100", "50", "E"}, Scr.Skip(3).Take(5).ToArray())
        End Sub

        <Fact>
        Public Sub ParDedInpDrawsADeltaTangentCurveFromItsTangentLength()
            ' Delta 90 with tangent 50 is a radius 50 arc; east along the first course, turning left, it ends at (150,50).
            Dim Res As Run.Result = Run.Acad(Lines("ParDedInp", "LOT9", "0,0", "190", "100", "Curve", "Left", "DT", "90", "50",
                                                   "End", "LIST"), Run.TempDir())
            ' With delta 90 and tangent 50, R = 50 / tan 45° = 50. The trailing line feed makes
            ' the match exactly 50.
            Assert.Contains("radius = 50" & vbLf, Res.Output)
            ' From the arc's end (150,50) back to (0,0) is √(150² + 50²) = √25000 ≈ 158.1139.
            Assert.Contains("CloDis: 158.1139", Res.Output)
        End Sub

        <Fact>
        Public Sub ParCnvObjTakesHatchBoundariesAndParManDiaDeleteCanKeepTheObjects()
            ' Parcels 0007/0008 get hatches, then are deleted keeping their objects (No); their polylines and
            ' labels are erased, and ParCnvObj makes parcels again from the two hatches and new texts.
            Dim Dir As String = Run.TempDir()
            ' After the delete and the erase by handle, the hatches are the only boundaries left
            ' for ParCnvObj to use.
            Dim Out As String = AcadReport(Lines(TwoLots) & vbLf &
                Lines("ParManDia", ">click PlnSel", "ALL", ">set PlnBeg 7", ">click PlnPrc", ">pick TabCon #1", ">click SelAll", ">click HatPrc",
                      ">click SelAll", ">click ParDel", ">click No", ">close", "ERASE", "22 23 25 27",
                      "TEXT", "50,50", "5", "0", "LOTA", "TEXT", "150,50", "5", "0", "LOTB", "ParCnvObj", "ALL", "LIST", "ParSumRep", ">close"), Dir)
            ' Deleting parcels asks whether to delete their objects, and No keeps them in the
            ' drawing.
            Assert.Contains("Delete Parcel Objects?", Out)
            ' Both hatches survive the delete.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Out, "HATCH  handle").Count)
            ' The original squares were erased, so the two polylines listed are the ones ParCnvObj
            ' made from the hatch boundaries.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Out, "LWPOLYLINE  handle").Count)
            ' The new labels name the remade parcels, and each one again has area 10000 and
            ' perimeter 400.
            Assert.Matches("LOTA\s+10000.000\s+400.000", Out)
            Assert.Matches("LOTB\s+10000.000\s+400.000", Out)
            Assert.Matches("Parcels:\s+2\s", Out)
            ' The last summary has no 0007 row, so the deleted parcel is gone from the parcel
            ' list.
            Assert.DoesNotContain("0007 ", Out.Substring(Out.LastIndexOf("Parcel Summary Report")))
        End Sub

        <Fact>
        Public Sub ParManDiaSavesTheEditedPropertiesOfAParcel()
            Dim Dir As String = Run.TempDir()
            ShapeData.Write(Path.Combine(Dir, "lots"), 5, {New Double() {0, 0, 0, 100, 100, 100, 100, 0, 0, 0}, New Double() {100, 0, 100, 100, 200, 100, 200, 0, 100, 0}},
                            {("NAME", "C"c, 10), ("OWNER", "C"c, 12)}, {New String() {"LOT1", "SMITH"}, New String() {"LOT2", "JONES"}})
            Dim Dwg As String = Path.Combine(Dir, "props.dwg")
            ' Only NAME is chosen here, yet the OWNER values are still stored. The first grid row
            ' is then picked, and cell 1 1 of its properties is edited and saved.
            Run.Acad(Lines("ParShpRed", ">click ShpSel", ">file " & Path.Combine(Dir, "lots.shp"), ">set NamLst NAME", ">click Accept",
                           "ParManDia", ">pick ParGrd #1", ">cell PrpGrd 1 1 BROWN", ">click PrpSav", ">close", "SAVEAS", Dwg), Dir)
            Dim Saved As String = File.ReadAllText(Dwg)
            ' The other parcel's owner value is left as it was.
            Assert.Contains("OWNER¦SMITH", Saved)
            ' The edited value is saved with the parcel.
            Assert.Contains("OWNER¦BROWN", Saved)
            ' The edited parcel's old owner value is gone, so the edit replaced it rather than
            ' adding a second entry.
            Assert.DoesNotContain("OWNER¦JONES", Saved)
        End Sub

        <Fact>
        Public Sub PlcSetElvTextGivesEachContourTheElevationOfTheLabelOnIt()
            ' Labels inserted at (10,-1) and (10,19) with height 2 reach across the lines at y = 0
            ' and y = 20.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "50,0", "", "PLINE", "0,20", "50,20", "",
                                                   "TEXT", "10,-1", "2", "0", "120", "TEXT", "10,19", "2", "0", "125",
                                                   "PlcSetElv", "Text", "ALL", "*CANCEL*", "LIST"))
            ' The lower line takes 120 from the label across it, and the \s makes the value exact.
            Assert.Matches("handle 22  layer CONTMAJ[^L]*elev = 120\s", Res.Output)
            ' The upper line takes 125 from its own label.
            Assert.Matches("handle 23  layer CONTMIN[^L]*elev = 125\s", Res.Output)
        End Sub

    End Class

End Namespace
