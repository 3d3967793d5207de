Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>
    ''' The object data forms on two polylines read from a shapefile with fields NAME, DEPTH and KIND:
    ''' handle 22 (A1, 2.5, PIPE) from (0,0) and handle 24 (B2, 4, DUCT) from (20,0).
    ''' </summary>
    <Collection("WinForms")>
    Public Class EntityDataFormTests

        Private Shared Function WithFields(ParamArray lines As String()) As Run.Result
            Dim Dir As String = Run.TempDir()
            Parcels.ShapeData.Write(Path.Combine(Dir, "site"), 3, {New Double() {0, 0, 10, 0, 10, 10}, New Double() {20, 0, 30, 0}},
                                    {("NAME", "C"c, 8), ("DEPTH", "N"c, 8), ("KIND", "C"c, 8)}, {New String() {"A1", "2.5", "PIPE"}, New String() {"B2", "4", "DUCT"}})
            Run.ResetSettings("EntDatMan")
            Run.ResetSettings("EntDatTbl")
            Dim Pre As String() = {"MapShpMan", ">set ImpFol " & Dir, ">click ImpFil", ">click ImpPrc"}
            Return Run.Acad(String.Join(vbLf, Pre.Concat(lines)), Dir)
        End Function

        Private Shared Function Count(Text As String, Part As String) As Integer
            Return Text.Split({Part}, StringSplitOptions.None).Length - 1
        End Function

        <Fact>
        Public Sub EntDatManShowsANameFieldAndWorksOnTheRowsItSelects()
            ' Add Value on DEPTH, then Select Range picks the row from 5 to 6 (A1's 4 is out), and
            ' Set String on the selected rows only.
            Dim Res As Run.Result = WithFields("EntDatMan", ">show WrkGrd", ">pick CmdLst Add Value", ">click FldNon", ">pick FldLst DEPTH",
                                               ">set CmdOne 1.5", ">click CmdPrc", ">pick CmdLst Select Range", ">set CmdOne 5", ">set CmdTwo 6",
                                               ">click CmdPrc", ">pick CmdLst Set String", ">check PrcSel on", ">click FldNon", ">pick FldLst KIND",
                                               ">set CmdOne X", ">click CmdPrc", ">click DatSav", ">close", "LIST")
            Assert.Contains("[dialog] WrkGrd #0 = 22 | A1 | 2.5 | PIPE", Res.Output)
            Assert.Contains("(1000,NAME¦A1) (1000,DEPTH¦4) (1000,KIND¦PIPE)", Res.Output)
            Assert.Contains("(1000,NAME¦B2) (1000,DEPTH¦5.5) (1000,KIND¦X)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatManAddsAColumnAndAPropertyToTheObjects()
            Dim Res As Run.Result = WithFields("EntDatMan", ">pick TopCon Columns", ">set SngNam Owner", ">check ColObj on", ">click ColAdd",
                                               ">pick TopCon Properties", ">pick PrpLst Layer", ">check PrpObj on", ">click PrpAdd", ">close", "LIST")
            Assert.Equal(2, Count(Res.Output, "(1000,OWNER¦) (1000,LAYER¦0)"))
        End Sub

        <Fact>
        Public Sub EntDatPrpSetsThePropertiesFromTheDataByDefault()
            Dim Res As Run.Result = WithFields("EntDatPrp", ">click SelObj", "ALL", ">click RowAdd", ">cell WrkGrd 0 DatFld DEPTH",
                                               ">cell WrkGrd 0 ObjPrp Elevation", ">click RowAdd", ">cell WrkGrd 1 DatFld KIND",
                                               ">cell WrkGrd 1 ObjPrp Layer", ">click Accept", "LIST")
            Assert.Contains("LWPOLYLINE  handle 24  layer DUCT", Res.Output)
            Assert.Contains("elev = 2.5", Res.Output)
            Assert.Contains("(1000,DEPTH¦4) (1000,KIND¦DUCT)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatBlkWritesEachBlocksAttributesToItsData()
            ' A block with attribute KIND, inserted as OAK, takes A1's data by EntDatCpy.
            Dim Dwg As String = Path.Combine(Run.TempDir(), "tag.dwg")
            Dim Blk As Run.Result = Run.Acad(Run.Lines("ATTDEF", "KIND", "Kind", "X", "0,0", "1", "0", "SAVEAS", Dwg))
            Dim Res As Run.Result = WithFields("INSERT", Dwg, "100,100", "1", "0", "OAK", "EntDatCpy", "5,0", "L",
                                               "EntDatBlk", ">pick FwdLst tag", ">click FwdSel", "ALL", ">pick TabCon Attr > Data", ">click Accept", "LIST")
            Assert.Contains("(1000,NAME¦A1) (1000,DEPTH¦2.5) (1000,KIND¦OAK)", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatBlkFillsAnAttributeTheBlockAlreadyDefines()
            ' The block defines KIND (OAK on the insert); with A1's data copied on, Data > Attr sets
            ' KIND to PIPE and adds NAME and DEPTH.
            Dim Dwg As String = Path.Combine(Run.TempDir(), "tag.dwg")
            Run.Acad(Run.Lines("ATTDEF", "KIND", "Kind", "X", "0,0", "1", "0", "SAVEAS", Dwg))
            Dim Res As Run.Result = WithFields("INSERT", Dwg, "100,100", "1", "0", "OAK", "EntDatCpy", "5,0", "L",
                                               "EntDatBlk", ">pick FwdLst tag", ">click FwdSel", "ALL", ">click Accept", "LIST")
            Assert.Contains("text ""PIPE""", Res.Output)
            Assert.Contains("text ""A1""", Res.Output)
            Assert.DoesNotContain("text ""OAK""", Res.Output)
        End Sub

        <Fact>
        Public Sub EntDatTblRefreshesALinkedTableFromItsObjects()
            ' The grid placed as a table before DEPTH changes; linked with DEPTH as its source, the
            ' table takes the new values in two decimals.
            Dim Res As Run.Result = WithFields("EntDatMan", ">click TbrTbl", "200,200", ">pick CmdLst Set String", ">click FldNon", ">pick FldLst DEPTH",
                                               ">set CmdOne 7", ">click CmdPrc", ">click DatSav", ">close",
                                               "EntDatTbl", ">click TblLod", "200,200", ">pick DxfTyp LWPOLYLINE", ">check LnkAll on",
                                               ">cell WrkGrd 2 ColSrc XD¦DSMW_XDATA.DEPTH", ">cell WrkGrd 2 ColTyp Double", ">cell WrkGrd 2 ColDec 2",
                                               ">check TblUpd on", ">click TblSav", ">close", "LIST")
            Assert.Equal(2, Count(Res.Output, "{text=7.00, value=7.00,"))
            Assert.DoesNotContain("{text=2.5,", Res.Output)
        End Sub

    End Class

End Namespace
