Imports Xunit

Namespace Figures

    ''' <summary>Curve labels of several arcs and buffer outlines, run from scripts in the host.</summary>
    <Collection("WinForms")>
    Public Class CurveLabelBufferTests

        <Fact>
        Public Sub LabCrvOneKeepsEachArcsOwnLabel()
            ' Each label reference gets its own anonymous block, so the second arc's texts leave the first's alone.
            Run.ResetSettings("AppLabSet")
            Dim Dwg As String = IO.Path.Combine(Run.TempDir(), "crv.dwg")
            Run.Acad(Run.Lines("ARC", "100,0", "70.71067812,70.71067812", "0,100", "ARC", "250,0", "235.35533906,35.35533906", "200,50",
                               "LabCrvOne", "50,86.60254", "225,43.30127", "*CANCEL*", "SAVEAS", Dwg))
            ' The texts the drawing holds (not erased), one character each, in order.
            Dim Txt As String = String.Concat(Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(Dwg), "\n  text=s""(.*)""\n(?:  .*\n)*?  erased=F").
                                              Cast(Of Text.RegularExpressions.Match).Select(Function(M) M.Groups(1).Value))
            Assert.Contains("R=100.00C=141.42", Txt)
            Assert.Contains("R=50.00C=70.71", Txt)
        End Sub

        <Fact>
        Public Sub DrwBufZonOutlinesAPolylineInOnePiece()
            ' The pieces of the region's outline meet within the global tolerance, so they chain into one polyline.
            Dim Res As Run.Result = Run.Acad(Run.Lines("PLINE", "0,0", "10,0", "15,7", "", "DrwBufZon", "L", "2", "LIST"))
            Assert.Equal(2, Res.Output.Split({"LWPOLYLINE  handle"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("length = 49.61881635", Res.Output)
        End Sub

    End Class

End Namespace
