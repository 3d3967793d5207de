Imports Xunit

Namespace CoreTests

    ''' <summary>The settings dialog.</summary>
    <Collection("WinForms")>
    Public Class SettingsDialogTests

        <Fact>
        Public Sub AppSetDiaKeepsAnAcceptedSetting()
            ' The dynamic update switch is turned off between labelling a line and turning it, and seen again.
            Dim Res As Run.Result = ScriptStartTests.RotatedLabel("AppSetDia", ">pick PrpGrd GenDynUpd", ">set PrpGrd False", ">click Accept",
                                                                  "AppSetDia", ">pick PrpGrd GenDynUpd", ">show PrpGrd", ">close")
            ' Mono's registry reads a value of spaces alone back empty: the bearing spacing (" ")
            ' that OK wrote goes back to its default for the tests after this one.
            Run.ResetSettings("AppGenSet")
            Assert.Contains("[dialog] PrpGrd GenDynUpd = False", Res.Output)
            ' With dynamic update off, the label keeps its coordinates when its line turns.
            Assert.Contains("text ""N:10.00\nE:100.00""", Res.Output)
            Assert.DoesNotContain("error", Res.Output)
        End Sub

    End Class

End Namespace
