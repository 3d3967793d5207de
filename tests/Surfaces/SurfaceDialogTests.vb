Imports Xunit

Namespace Surfaces

    ''' <summary>
    ''' SurDisBlk and SurMulPrc on SurfaceCommandTests' pyramid "EG" (base 100, apex 105; contours
    ''' every 2 by default, every fifth major).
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
        End Sub

    End Class

End Namespace
