Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>
    ''' The object data commands on shapes that carry a table: a square (FID 0), a polyline through
    ''' (30,5) (FID 0) and a line to (60,60) (FID 1), written by MapFilExp and read back by MapShpMan.
    ''' </summary>
    <Collection("WinForms")>
    Public Class EntityDataTests

        ''' <summary>
        ''' Draws a closed square from (0,0) to (10,10), an open polyline (20,0)-(30,5)-(40,0) and a
        ''' line (50,50)-(60,60); the empty strings end each point prompt. MapFilExp writes all
        ''' three as shapefile "site" in a fresh temp folder, ERASE ALL clears the drawing, and
        ''' MapShpMan imports the files again. Each test therefore starts with just the three
        ''' re-imported shapes, and its own script lines run after this prefix in the same session.
        ''' </summary>
        Private Shared Function WithData(ParamArray lines As String()) As Run.Result
            Dim Dir As String = Run.TempDir()
            Dim Pre As String() = {"PLINE", "0,0", "10,0", "10,10", "0,10", "C", "PLINE", "20,0", "30,5", "40,0", "", "LINE", "50,50", "60,60", "",
                                   "MapFilExp", ">check OptShp on", ">set ShpPth " & Dir, ">set ShpBas site", ">click ObjSel", "ALL", ">click Accept",
                                   "ERASE", "ALL", "MapShpMan", ">set ImpFol " & Dir, ">click ImpFil", ">click ImpPrc"}
            ' The prefix and the test's lines become one script, one command or answer per
            ' line-feed-separated line.
            Return Run.Acad(String.Join(vbLf, Pre.Concat(lines)), Dir)
        End Function

        <Fact>
        Public Sub EntDatFndSelectsTheObjectsWhoseFieldHoldsTheValue()
            ' Searching any field ("*") for the value 1 matches only the line, whose FID is 1, so
            ' one figure is selected. The second search asks FID for 7, which no object holds, so
            ' it reports that nothing was found.
            Dim Res As Run.Result = WithData("EntDatFnd", "ALL", "*", "1", "EntDatFnd", "ALL", "FID", "7")
            Assert.Contains("DS> Total of (1) Figures Selected", Res.Output)
            Assert.Contains("DS> No Qualifying Figures Found !!!", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatLitCountsObjectsWithData()
            ' The extra line from (0,20) to (5,20) is drawn after the import and has no data, so
            ' Present counts only the three imported shapes.
            Dim Res As Run.Result = WithData("LINE", "0,20", "5,20", "", "EntDatLit", "Present", "ALL")
            Assert.Contains("DS> 3 Qualifying Objects Found.", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatCpyCopiesTheValuesButNotTheSourceHandle()
            ' The point 55,55 picks the line (FID 1) as the source, and the window from -1,-1 to
            ' 11,11 encloses the square as the target. FID¦1 then appears twice, on the line and
            ' on the square. No Handle¦ field may appear on either object.
            Dim Res As Run.Result = WithData("EntDatCpy", "55,55", "W -1,-1 11,11", "LIST")
            Assert.Equal(2, Res.Output.Split({"(1000,FID¦1)"}, StringSplitOptions.None).Length - 1)
            Assert.DoesNotContain("Handle¦", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatDelBlanksTheValuesOrRemovesTheFields()
            ' The crossing at 54..56 touches only the line, and "No" blanks its values, leaving
            ' FID empty. The crossing around (30,5) touches only the polyline, and "Yes" removes
            ' its fields. Each pass reports one modified object, so the message is counted twice.
            Dim Res As Run.Result = WithData("EntDatDel", "C 54,54 56,56", "No", "EntDatDel", "C 29,4 31,6", "Yes", "LIST")
            Assert.Contains("(1000,FID¦)", Res.Output)
            Assert.Equal(2, Res.Output.Split({"DS> Object data modified on 1 objects."}, StringSplitOptions.None).Length - 1)
            ' The polyline through (30,5) keeps no data at all.
            Assert.Equal(2, Res.Output.Split({"(1001,DSMW_XDATA)"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub EntDatElvRaisesEachObjectToItsFieldValue()
            ' With FID chosen in the list, each object's elevation is taken from its FID value: 0
            ' for the square and the polyline, 1 for the line. All three count as elevated.
            Dim Res As Run.Result = WithData("EntDatElv", "ALL", ">pick LstBox FID", ">click Accept", "LIST")
            Assert.Contains("DS> Total of (3) Objects Elevated.", Res.Output)
            Assert.Contains("elev = 1", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatBrkSplitsACurveAndEachPieceKeepsTheData()
            ' The point 30,5 picks the polyline. 25,2.5 lies halfway along its first segment and
            ' 35,2.5 halfway along its second, so the break leaves three pieces. The first piece
            ' runs from (20,0) to (25,2.5) and is √(5² + 2.5²) = √31.25 ≈ 5.59016994 long.
            Dim Res As Run.Result = WithData("EntDatBrk", "30,5", "25,2.5", "35,2.5", "LIST")
            ' Three pieces and the square.
            Assert.Equal(4, Res.Output.Split({"(1000,FID¦0)"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("length = 5.59016994", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatExpExplodesAndEachPartKeepsTheData()
            ' The crossing around (30,5) catches only the polyline, which is exploded into LINE
            ' objects. Each of them keeps FID 0.
            Dim Res As Run.Result = WithData("EntDatExp", "C 29,4 31,6", "LIST")
            Assert.Contains("LINE  handle", Res.Output)
            ' No polyline that starts at (20,0) may remain after the explode.
            Assert.DoesNotContain("{p=(20,0),", Res.Output)
            ' Sixteen lines and the square.
            Assert.Equal(17, Res.Output.Split({"(1000,FID¦0)"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub EntDatManSetsAFieldOnEveryRowAndSavesIt()
            ' With PrcAll checked, Set String writes 9 to FID on every row of the grid, not just
            ' the selected rows. DatSav stores the grid back on the objects, so all three carry
            ' FID 9.
            Dim Res As Run.Result = WithData("EntDatMan", ">check PrcAll on", ">pick CmdLst Set String", ">click FldNon", ">pick FldLst FID",
                                             ">set CmdOne 9", ">click CmdPrc", ">click DatSav", ">close", "LIST")
            Assert.Equal(3, Res.Output.Split({"(1000,FID¦9)"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub EntDatLabPlacesALabelFilledFromEachObjectsData()
            ' The template "ID [FID]" is filled from each object's FID, which gives "ID 0" for the
            ' square and the polyline and "ID 1" for the line. The line's label sits at its start
            ' point (50,50).
            Dim Res As Run.Result = WithData("EntDatLab", ">set DatTpl ID [FID]", ">click Accept", "ALL", "LIST")
            ' The closed square is labelled at its centre, the open lines at their start.
            Assert.Contains("location = (5,5,0)", Res.Output)
            Assert.Contains("location = (50,50,0)", Res.Output)
            Assert.Contains("contents = ID 1", Res.Output)
            Assert.Equal(2, Res.Output.Split({"contents = ID 0"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub EntDatFltEditsTheDataOfTheSelectedObject()
            ' The palette follows the selection: EntDatFnd selects the line (FID 1); row 1 is FID
            ' (row 0 the handle).
            Dim Res As Run.Result = WithData("EntDatFlt", "EntDatFnd", "ALL", "*", "1", ">cell WrkGrd 1 1 7", ">click ObjSav", "LIST")
            Assert.Contains("(1000,FID¦7)", Res.Output)
            Assert.DoesNotContain("(1000,FID¦1)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatPrpCopiesAnObjectPropertyIntoADataField()
            ' The first Accept comes before any row has been added, so it shows "Nothing to Do!"
            ' and OK closes that message. With PrpDat checked, the added row copies Length3D into
            ' FID. That gives 40 for the square (4 × 10), 2 × √125 ≈ 22.3607 for the polyline and
            ' √200 ≈ 14.1421 for the line.
            Dim Res As Run.Result = WithData("EntDatPrp", ">check PrpDat on", ">click SelObj", "ALL", ">click Accept", ">click OK", ">click RowAdd",
                                             ">cell WrkGrd 0 DatFld FID", ">cell WrkGrd 0 ObjPrp Length3D", ">click Accept", "LIST")
            Assert.Contains("Nothing to Do!", Res.Output)
            Assert.Contains("(1000,FID¦40)", Res.Output)
            Assert.Contains("(1000,FID¦22.3606797749979)", Res.Output)
            Assert.Contains("(1000,FID¦14.142135623731)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatConFillsABoundarysFieldFromTheTextInside()
            ' With the layer option, a text's layer names the field and its text is the value.
            Dim Res As Run.Result = WithData("LAYER", "Make", "FID", "", "TEXT", "5,5", "1", "0", "42",
                                             "EntDatCon", ">check OptLay on", ">click ObjSel", "W -1,-1 11,11", ">click Accept", "LIST")
            ' Only the square falls inside the window, so one object is processed. It takes the
            ' text 42 as its FID value.
            Assert.Contains("DS> Processing [25], (1) Objects.", Res.Output)
            Assert.Contains("(1000,FID¦42)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatDrwLabelsTheOutlinesThatMeetARule()
            ' The rule FID = 0 matches the square and the polyline but not the line. Each match
            ' gets an MTEXT on layer LABELS filled from "Lot [FID]", and the square's label sits
            ' at its centre (5,5).
            Dim Res As Run.Result = WithData("EntDatDrw", ">click RowAdd", ">cell PrcGrd 0 PrcRul FID = 0", ">cell PrcGrd 0 PrcDrw MTEXT",
                                             ">cell PrcGrd 0 PrcOpt Lot [FID]", ">cell PrcGrd 0 PrcSiz 1", ">cell PrcGrd 0 PrcRot 0",
                                             ">cell PrcGrd 0 PrcLay LABELS", ">click ObjSel", "ALL", ">click Accept", "LIST")
            ' The square and the polyline have FID 0, the line FID 1: two labels.
            Assert.Equal(2, Res.Output.Split({"MTEXT  handle"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("layer LABELS  text ""Lot 0""", Res.Output)
            Assert.Contains("location = (5,5,0)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatBlkShowsEachBlocksDataAsAttributes()
            Dim Fxl As String = Path.Combine(Run.TempDir(), "codes.fxl")
            ' The library defines a symbol TREE, drawn as a unit line. Running TrmFxlCmd on it
            ' first means the later INSERT TREE has a block to place.
            File.WriteAllText(Fxl, "<?xml version=""1.0""?><FeatureDefinition><SymbolDefinitions><SymbolDefinition Name=""TREE""><Component><Line>" &
                              "<Point X=""-0.5"" Y=""0""/><Point X=""0.5"" Y=""0""/></Line></Component></SymbolDefinition></SymbolDefinitions></FeatureDefinition>")
            ' Two TREE blocks on layer TREES get the FID field (set from their layer) by EntDatPrp.
            Dim Res As Run.Result = WithData("TrmFxlCmd", ">file " & Fxl, "LAYER", "Make", "TREES", "",
                                             "INSERT", "TREE", "100,100", "1", "0", "INSERT", "TREE", "120,100", "1", "0",
                                             "EntDatPrp", ">check PrpDat on", ">click SelObj", "C 99,99 121,101", ">click RowAdd", ">cell WrkGrd 0 DatFld FID",
                                             ">cell WrkGrd 0 ObjPrp Layer", ">click Accept",
                                             "EntDatBlk", ">pick FwdLst TREE", ">click FwdSel", "ALL", ">click Accept", "LIST")
            Assert.Equal(2, Res.Output.Split({"atts = [ATTRIB  layer TREES  text ""TREES""]"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub EntDatTblLinksADataTableToAnObjectType()
            ' EntDatMan draws its grid as a table at (200,200); EntDatTbl links that table to every LWPOLYLINE.
            Dim Res As Run.Result = WithData("EntDatMan", ">click TbrTbl", "200,200", ">close",
                                             "EntDatTbl", ">click TblLod", "200,200", ">pick DxfTyp LWPOLYLINE", ">check LnkAll on", ">click TblSav", ">close", "LIST")
            ' The table drawn from EntDatMan's grid has FID as a column heading.
            Assert.Contains("{text=FID, value=FID,", Res.Output)
            ' After TblSav, the table carries DSMW_UPDATE data that names LWPOLYLINE as its linked
            ' object type.
            Assert.Contains("(1001,DSMW_UPDATE) (1000,LPT) (1000,1.0) (1000,LWPOLYLINE) (1070,4)", Res.Output)
            ' The FID column is saved in the form name|String|0|.
            Assert.Contains("(1000,FID|String|0|)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatConStacksTheTopTextIntoTheCheckedFieldAndLeavesTheRestOut()
            ' Stacked text: two texts in the square and one field (FID). The top text fills FID;
            ' the lower one has no field left and is passed over.
            Run.ResetSettings("EntDatCon")
            Dim Res As Run.Result = WithData("TEXT", "5,5", "1", "0", "42", "TEXT", "5,3", "1", "0", "7",
                                             "EntDatCon", ">check OptSta on", ">click ObjSel", "W -1,-1 11,11", ">click Accept", "LIST")
            Assert.Contains("(1000,FID¦42)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatDrwTurnsMTextByTheRotationInDegreesOrAlongTheOutline()
            ' Rotate 45 is in degrees: 0.785 radians, on the square's and the polyline's labels.
            ' {ANGLE} follows the polyline's first segment, (20,0) to (30,5): atan(0.5) radians.
            Dim Res As Run.Result = WithData("EntDatDrw", ">click RowAdd", ">cell PrcGrd 0 PrcRul FID = 0", ">cell PrcGrd 0 PrcDrw MTEXT",
                                             ">cell PrcGrd 0 PrcOpt A", ">cell PrcGrd 0 PrcSiz 1", ">cell PrcGrd 0 PrcRot 45",
                                             ">cell PrcGrd 0 PrcLay LABELS", ">click RowAdd", ">cell PrcGrd 1 PrcRul FID = 0", ">cell PrcGrd 1 PrcDrw MTEXT",
                                             ">cell PrcGrd 1 PrcOpt B", ">cell PrcGrd 1 PrcSiz 1", ">cell PrcGrd 1 PrcRot {ANGLE}",
                                             ">cell PrcGrd 1 PrcLay LABELS", ">click ObjSel", "ALL", ">click Accept", "LIST")
            ' 45° × π / 180 = 0.78539816. The count of two shows that row 0 applied its rotation
            ' to both FID 0 objects, the square and the polyline.
            Assert.Equal(2, Res.Output.Split({"rot = 0.78539816"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("rot = 0.46364761", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatTblLoadingATableAgainKeepsOneRowPerColumn()
            ' The second load of the same table replaces the grid's rows, so four column overrides are saved.
            Dim Res As Run.Result = WithData("EntDatMan", ">click TbrTbl", "200,200", ">close",
                                             "EntDatTbl", ">click TblLod", "200,200", ">click TblLod", "200,200", ">pick DxfTyp LWPOLYLINE",
                                             ">check LnkAll on", ">click TblSav", ">close", "LIST")
            ' The expected text ties LWPOLYLINE to the four column overrides named in the comment
            ' above. Rows appended by the second load would change that count.
            Assert.Contains("(1000,LWPOLYLINE) (1070,4)", Res.Output)
        End Sub

    End Class

End Namespace
