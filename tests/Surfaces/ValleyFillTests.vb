Imports Xunit

Namespace Surfaces

    ''' <summary>
    ''' SurValFil on a valley stored as the TIN "EG": its floor runs along the X axis at elevation 100 and
    ''' its sides rise 1 in 1 to 110 at Y = -10 and 10.
    ''' </summary>
    <Collection("WinForms")>
    Public Class ValleyFillTests

        <Fact>
        Public Sub SurValFilDrawsACrossLineAtEachInterval()
            ' A stream at elevation 105 meets the sides at Y = -5 and 5; the plain line is refused as the stream.
            Dim Res As Run.Result = Run.Acad(Lines("POINT", "0,-10,110", "POINT", "20,-10,110", "POINT", "0,0,100", "POINT", "20,0,100",
                                                   "POINT", "0,10,110", "POINT", "20,10,110",
                                                   "SurTinMak", ">click SrcSel", "ALL", ">check IgnZer on", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                   "ERASE", "ALL", "3DPOLY", "2,0,105", "18,0,105", "", "LINE", "2,30", "18,30", "",
                                                   "SurValFil", "2,30", "2,0", "5", "LIST"))
            Assert.Contains("DS> Invalid Object Selected !!!", Res.Output)
            For Each X As String In {"2", "7", "12", "17"}
                Assert.Matches("sp = \(" & X & ",5,105\)\s+ep = \(" & X & ",-5,105\)", Res.Output)
            Next
        End Sub

    End Class

End Namespace
