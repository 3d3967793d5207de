Imports Xunit

Namespace Surfaces

    ''' <summary>
    ''' SurDisBlk and SurMulPrc on SurfaceCommandTests' pyramid "EG" (base 100, apex 105; contours
    ''' every 2 by default, every fifth major); SurGrdMak, SurGrdRec and SurTplDes on their own input.
    ''' </summary>
    <Collection("WinForms")>
    Public Class SurfaceDialogTests

        <Fact>
        Public Sub SurDisBlkDrawsTheTickedObjectsOfTheSurfaceOnTheirLayers()
            ' Points on layer 0 emptied first: the pyramid's own five points go, the surface's five come.
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, SurfaceCommandTests.Pyramid.Concat({"SurDisBlk", ">pick SurLst EG",
                ">check BdrTog on", ">set BdrLay BDR", ">check FacTog on", ">set FacLay FAC", ">check PntTog on", ">set PntLay 0", ">check PntEmp on",
                ">check MinTog on", ">set MinLay MIN", ">click Accept", "LIST"})))
            Assert.Matches("layer BDR\s[^\n]*\n(  [^\n]*\n)*?  length = 40  area = 100", Res.Output)
            Assert.Equal(4, Text.RegularExpressions.Regex.Matches(Res.Output, "(?m)^3DFACE  handle \w+  layer FAC$").Count)
            Assert.Equal(5, Text.RegularExpressions.Regex.Matches(Res.Output, "(?m)^POINT  handle \w+  layer 0$").Count)
            Assert.Matches("layer MIN\s[^\n]*\n(  [^\n]*\n)*?  elev = 102\s", Res.Output)
            Assert.Matches("layer MIN\s[^\n]*\n(  [^\n]*\n)*?  elev = 104\s", Res.Output)
        End Sub

        <Fact>
        Public Sub SurMulPrcClosesAfterTheResultOfOneSurface()
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, SurfaceCommandTests.Pyramid.Concat({"SurMulPrc", ">pick SurLst EG",
                ">pick FacOpt + (Add)", ">set FacVal 10", ">set NewNam UP", ">click Accept", "SurMulPrc", ">pick SurLst UP", ">close"})))
            Assert.DoesNotContain("No Surfaces Selected", Res.Output)
            Assert.DoesNotContain("no item", Res.Output)
            ' A grid "eg" beside the TIN "EG" is renamed in the drawing once, not again at the next list.
            Dim Dir As String = Run.TempDir()
            IO.File.WriteAllLines(IO.Path.Combine(Dir, "eg.asc"), {"ncols 2", "nrows 1", "xllcorner 0", "yllcorner 0", "cellsize 5", "nodata_value -9999", "1 2"})
            Res = Run.Acad(String.Join(vbLf, SurfaceCommandTests.Pyramid.Concat({"SurFilImp", ">file " & IO.Path.Combine(Dir, "eg.asc"),
                "SurMulPrc", ">close", "SurMulPrc", ">close"})), Dir)
            Assert.Equal(1, Text.RegularExpressions.Regex.Matches(Res.Output, "were renamed").Count)
        End Sub

        <Fact>
        Public Sub SurGrdMakKeepsTheDescriptionOfEachLayersGrid()
            ' The pyramid's points on layer TOPO, gridded by the Multiple tab as G_TOPO and described "[TOPO] Ground".
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = IO.Path.Combine(Dir, "report.csv")
            Run.Acad(String.Join(vbLf, {"LAYER", "Make", "TOPO", ""}.Concat(SurfaceCommandTests.Pyramid.Take(10)).Concat({"LAYER", "Set", "0", "",
                "SurGrdMak", ">pick TabCon Multiple", ">pick LayLst TOPO", ">check MthTri on", ">check AppBnd off", ">check AppBrk off", ">set CelSiz 5",
                ">check MulDwg on", ">set MulNam G_[LayNam]", ">set GrdDes Ground", ">click Accept",
                "SurDatRep", ">click TbrSav", ">file " & Csv, ">close"})), Dir)
            Assert.Contains("[TOPO] Ground", IO.File.ReadAllText(Csv))
        End Sub

        <Fact>
        Public Sub SurGrdRecPutsEachPointOnItsOwnNodeInCellsUnderOneUnit()
            ' Nodes 0.5 apart: each takes the point on it, not a neighbour half a cell off.
            Dim Dir As String = Run.TempDir()
            Dim Asc As String = IO.Path.Combine(Dir, "gr.asc")
            Run.Acad(String.Join(vbLf, {"POINT", "0,0,1", "POINT", "0.5,0,2", "POINT", "1,0,3", "POINT", "0,0.5,4", "POINT", "0.5,0.5,5", "POINT", "1,0.5,6",
                "SurGrdRec", ">set CelWid 0.5", ">set CelHgt 0.5", ">click ObjSel", "ALL", ">set TarFil " & Asc, ">click Accept"}), Dir)
            Assert.Equal({"4 5 6", "1 2 3"}, IO.File.ReadAllLines(Asc).Skip(6).ToArray)
        End Sub

        <Fact>
        Public Sub SurTplDesDrawsASectionAtThePathsEnd()
            ' The crowned template of SurfaceCommandTests swept along (0,5)-(10,5) every 0.77: 13 steps
            ' of 10 / 13, the last section on the path's end (10,5,100).
            Dim Dir As String = Run.TempDir()
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"PLINE", "-5,-0.1", "0,0", "5,-0.1", "", "SAVEAS", IO.Path.Combine(Dir, "TPL.dwg"), "ERASE", "ALL",
                "INSERT", IO.Path.Combine(Dir, "TPL.dwg"), "100,100", "1", "0", "ERASE", "L"}.Concat(SurfaceCommandTests.Pyramid).Concat({
                "3DPOLY", "0,5,100", "10,5,100", "", "SurTplDes", ">pick SurNam EG", ">pick BlkLst TPL", ">set TarInt 0.77", ">check GrpRes off",
                ">click Accept", "2D@5,5", "LIST"})), Dir)
            Assert.Contains("; (10,5,100); ", Res.Output)
        End Sub

    End Class

End Namespace
