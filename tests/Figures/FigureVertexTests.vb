Imports Xunit

Namespace Figures

    ''' <summary>Editing and rounding a figure's vertices: FigVtxEdt and FigVtxFil.</summary>
    <Collection("WinForms")>
    Public Class FigureVertexTests

        <Fact>
        Public Sub FigVtxEdtLowersTheVerticesByANegativeDistance()
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "10,0,0", "20,0,0", "", "FigVtxEdt", "22", "10,0", "20,0",
                                                   "Vertical", "-1.5", "LIST"))
            Assert.Contains("verts = [(0,0,0); (10,0,-1.5); (20,0,-1.5)]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigVtxFilKeepsEachVertexOnceAndFacetsTheArcWithinTheMiddleOrdinate()
            ' R 2 over a right angle: one facet would stand 0.586 off the arc, two stand 0.152.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,0", "50,0,0", "100,0,0", "100,100,0", "", "FigVtxFil", "ALL", "2", "0.5", "LIST"))
            Assert.Contains("verts = [(0,0,0); (50,0,0); (98,0,0); (99.4142135623731,0.585786437626904,0); (100,2,0); (100,100,0)]", Res.Output)
        End Sub

    End Class

End Namespace
