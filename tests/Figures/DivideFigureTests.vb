Imports Xunit

Namespace Figures

    ''' <summary>FigDivAre on a 100 by 50 rectangle, a line across it and a circle beside it.</summary>
    <Collection("WinForms")>
    Public Class DivideFigureTests

        <Fact>
        Public Sub FigDivAreTakesALineOnlyAndKeepsTheCount()
            ' The circle is refused as the line; the count given is the next run's default.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "100,50", "0,50", "C", "LINE", "50,-10", "50,60", "",
                                                   "CIRCLE", "200,200", "5", "FigDivAre", "0,25", "200,205", "50,-5", "4",
                                                   "FigDivAre", "0,25", "50,-5", ""))
            Assert.Contains("DS> Select Line: 200,205" & vbLf & "DS> Selection Error !", Res.Output)
            Assert.Contains("DS> Subdivide Count <4>:", Res.Output)
            Assert.Equal(0, Res.ExitCode)
        End Sub

    End Class

End Namespace
