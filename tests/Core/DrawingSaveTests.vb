Imports System.IO
Imports Xunit

Namespace CoreTests

    ''' <summary>The host's SAVEAS and OPEN on a drawing that MapWorks has written its data into.</summary>
    Public Class DrawingSaveTests

        <Fact>
        Public Sub ADrawingHoldingASurfaceSavesAndOpensAgain()
            Dim Dwg As String = Path.Combine(Run.TempDir(), "tin.dwg")
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"POINT", "0,0,100", "POINT", "10,0,100", "POINT", "10,10,100", "POINT", "0,10,100",
                                                                 "SurQuiMak", "ALL", "Standard", "SAVEAS", Dwg, "OPEN", Dwg}))
            Assert.Equal(0, Res.ExitCode)
            Assert.Contains("Opened " & Dwg, Res.Output)
        End Sub

    End Class

End Namespace
