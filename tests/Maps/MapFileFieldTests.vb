Imports Xunit

Namespace Maps

    ''' <summary>MapShpMan's import and MapFilGdb on drawings their other tests do not cover.</summary>
    <Collection("WinForms")>
    Public Class MapFileFieldTests

        <Fact>
        Public Sub MapShpManStoresOnlyTheTickedFields()
            Dim Dir As String = Run.TempDir()
            Dim Res As Run.Result = Run.Acad(Run.Lines("PLINE", "20,0", "30,5", "40,0", "",
                "MapFilExp", ">check OptShp on", ">set ShpPth " & Dir, ">set ShpBas site", ">click ObjSel", "ALL", ">click Accept", "ERASE", "ALL",
                "MapShpMan", ">set ImpFol " & Dir, ">click ImpFil", ">pick ImpGrd #0", ">click FldNon", ">click ImpPrc", "LIST"), Dir)
            ' The shape comes back; its FID field, left unticked, is not stored with it.
            Assert.Contains("{p=(30,5),", Res.Output)
            Assert.DoesNotContain("FID¦", Res.Output)
        End Sub

        <Fact>
        Public Sub MapFilGdbReadsBackADrawingWithNoCoordinateSystem()
            Dim Dir As String = Run.TempDir()
            Dim Gdb As String = IO.Path.Combine(Dir, "site.gdb")
            Dim Res As Run.Result = Run.Acad(Run.Lines("PLINE", "0,0", "100,50", "200,0", "",
                "MapFilGdb", ">pick TabCon Export", ">click ExpSel", "ALL", ">click FilSel", ">file " & Gdb, ">click Accept", "ERASE", "ALL",
                "MapFilGdb", ">pick TabCon Import", ">click FilSel", ">file " & Gdb, ">click Accept", "LIST"), Dir)
            Assert.Contains("layer 0_PL", Res.Output)
            Assert.Contains("{p=(100,50),", Res.Output)
        End Sub

    End Class

End Namespace
