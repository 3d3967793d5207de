Imports Xunit

Namespace CoreTests

    ''' <summary>The settings dialog.</summary>
    <Collection("WinForms")>
    Public Class SettingsDialogTests

        <Fact>
        Public Sub AppSetDiaKeepsAnAcceptedSetting()
            ' The dynamic update switch is turned off and, seen again, turned back on.
            Dim Res As Run.Result = Run.Acad(Run.Lines("AppSetDia", ">pick PrpGrd GenDynUpd", ">set PrpGrd False", ">click Accept",
                                                       "AppSetDia", ">pick PrpGrd GenDynUpd", ">show PrpGrd", ">set PrpGrd True", ">click Accept"))
            ' Mono's registry reads a value of spaces alone back empty: the bearing spacing (" ")
            ' that OK wrote goes back to its default for the tests after this one.
            Run.ResetSettings("AppGenSet")
            Assert.Contains("[dialog] PrpGrd GenDynUpd = False", Res.Output)
            Assert.DoesNotContain("error", Res.Output)
        End Sub

    End Class

End Namespace
