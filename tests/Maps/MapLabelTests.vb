Imports Xunit

Namespace Maps

    ''' <summary>The line and curve tags of the table commands (LabLinTbl), run from a script in the host.</summary>
    <Collection("WinForms")>
    Public Class MapLabelTests

        <Fact>
        Public Sub LabLinTblPackRenumbersTheTagsFromTheStartingNumber()
            ' Segments shorter than the label minimum (40) get tags L1, L2; Pack from 5 makes them L5, L6.
            Dim Res As Run.Result = Run.Acad(Run.Lines("PLINE", "0,0", "10,0", "10,20", "100,20", "", "LabLinObj", "ALL",
                                                       "LabLinTbl", "Next", "LabLinTbl", "Pack", "ALL", "5", "LabLinTbl", "Next", "LIST"))
            Assert.Contains("DS> Next Tag: 3", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""L5""]", Res.Output)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""L6""]", Res.Output)
            Assert.DoesNotContain("text ""L1""", Res.Output)
            Assert.Contains("DS> Next Tag: 7", Res.Output)
        End Sub

    End Class

End Namespace
