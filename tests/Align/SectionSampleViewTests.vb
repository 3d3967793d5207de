Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

Namespace Align

    ''' <summary>
    ''' Sample lines, their sections and views, on the alignment RD-001 of AlignCommandTests with sample
    ''' lines every 100 stations, 20 left and 30 right, over a plane TIN "EG" rising north (100 at y -40,
    ''' 110 at y 140).
    ''' </summary>
    <Collection("WinForms")>
    Public Class SectionSampleViewTests

        Private Shared ReadOnly Samples As String() = {"POINT", "-20,-40,100", "POINT", "220,-40,100", "POINT", "220,140,110", "POINT", "-20,140,110",
                                                       "SurTinMak", ">click SrcSel", "ALL", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                       "PLINE", "0,0", "100,0", "200,100", "", "AliCnvEnt", "RD", "1000", "L",
                                                       "SecSmpLin", ">set MaxLft 20", ">set MaxRgt 30", ">set StaInt 100", ">click SmpAdd", ">click Accept"}

        ''' <summary>The samples sectioned on EG and their views placed at (1000,1000).</summary>
        Private Shared ReadOnly Views As String() = {"SecSmpSur", ">click Accept", "SecGenVue", ">click Accept",
                                                     "SecInsMul", ">set InsHor 1000", ">set InsVer 1000", ">click Accept"}

        Private Shared Function Acad(ParamArray Parts As IEnumerable(Of String)()) As Run.Result
            Return AlignCommandTests.Acad(Parts)
        End Function

        <Fact>
        Public Sub SecSmpMulOffersBothSidesOfTheSampleLines()
            Dim Res As Run.Result = Acad(Samples, {"SecSmpMul", ">show LftMax", ">show RgtMax", ">close"})
            Assert.Matches("LftMax\s+\[dialog\] \S* = 20\.00\s+>show RgtMax\s+\[dialog\] \S* = 30\.00", Res.Output)
        End Sub

        <Fact>
        Public Sub SecSmpMulTakesAZeroIntervalAndFindsTheValuesOfFractionalOffsets()
            ' A zero interval samples the centerline only instead of stepping for ever; with 10, the
            ' edge 18.4 left gives -18.4, shown under -18 (station 1000, x 0).
            Run.ResetSettings("SecSmpMul")
            Try
                Dim Dir As String = Run.TempDir()
                Acad(Samples, {"SecSmpMul", ">set IntVal 0", ">set LftMax 18.4", ">set RgtMax 10", ">cell SurGrd 0 0 True", ">click ResPrc",
                               ">set IntVal 10", ">click ResPrc", ">click TbrSav", ">file " & Dir & "/mul.csv", ">close"})
                Dim Lines As String() = File.ReadAllLines(Path.Combine(Dir, "mul.csv"))
                Assert.Equal("ColOne,ColTwo,-18,0,10", Lines(0))
                Assert.Equal("EG,,103.244,102.222,101.667", Lines(2))
            Finally
                Run.ResetSettings("SecSmpMul")
            End Try
        End Sub

        <Fact>
        Public Sub SecSmpSurDeletesTheSectionsOfItsEarlierRun()
            Run.ResetSettings("SecSmpSur")
            Dim Res As Run.Result = Acad(Samples, {"SecSmpSur", ">check DelOld on", ">click Accept", "SecSmpSur", ">check DelOld on", ">click Accept", "LIST"})
            Run.ResetSettings("SecSmpSur")
            ' Stations 1000, 1100, 1200 and the end 1241.42: one section each.
            Assert.Equal(4, Regex.Matches(Res.Output, "^POLYLINE .*layer EG-Sections", RegexOptions.Multiline).Count)
        End Sub

        <Fact>
        Public Sub SecSmpSurStepsAsideWhileTheSeriesIsPicked()
            ' The dialog is gone while the section (handle 33, series RD-001-EG) is picked, and back after.
            Dim Res As Run.Result = Acad(Samples, {"SecSmpSur", ">click Accept", "SecSmpSur", ">click SmpPik", ">show SerNam", "33", ">show SerNam", ">close"})
            Assert.Contains("no dialog is open for: >show SerNam", Res.Output)
            Assert.Contains("[dialog] SerNam = RD-001-EG", Res.Output)
        End Sub

        <Fact>
        Public Sub SecLabOptLabelsTheHighestPointOfEachView()
            Dim Dwg As String = Path.Combine(Run.TempDir(), "lab.dwg")
            Acad(Samples, Views, {"SecLabOpt", "W 900,900 1100,1200", "maXimum", "SAVEAS", Dwg})
            ' Station 1000 (x 0) rises to 20 left: 100 + 60 / 18.
            Assert.Contains("contents=s""103.33""", File.ReadAllText(Dwg))
        End Sub

        <Fact>
        Public Sub SecVueSizAutomaticFitsTheViewsToTheirSectionsAgain()
            Dim Res As Run.Result = Acad(Samples, Views, {"SecVueSiz", "ALL", "Specified", "-50", "50", "90", "120",
                                                          "SecVueSiz", "ALL", "Automatic", "SecVueSiz", "ALL", "Specified", "*CANCEL*"})
            ' Back to 20 left, rounded to the grid interval 10 (the grid starts half a text height left of it).
            Assert.Contains("DS> Offset Left <-20.25>: *CANCEL*", Res.Output)
        End Sub

        <Fact>
        Public Sub AliLabEdgRunsOnATemporaryGroupInADrawingWithoutGroups()
            Dim Res As Run.Result = Acad(AlignCommandTests.Road, {"POINT", "50,-10,5", "PntCnvNod", "ALL",
                                         "AliLabEdg", ">click GrpTmp", "ALL", ">set OfsLft 15", ">set OfsRgt 15", ">click Accept", "LIST"})
            Assert.Contains("text ""+50.00 10.0000 """, Res.Output)
        End Sub

    End Class

End Namespace
