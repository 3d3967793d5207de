Imports DotNetSupp
Imports DotNetSupp.GenFormat
Imports Xunit

Namespace DotNetSuppTests

    ''' <summary>Number, string, angle and date parsing and formatting, called as MapWorks calls them.</summary>
    Public Class TextFormatTests

        <Fact>
        Public Sub ParsesAndFormatsNumbersAnglesAndDates()
            ' Dialog text read in extension form, as the forms do (.Text.ToDouble, .Text.ToInteger).
            Assert.Equal(1234.5, "1,234.5 ft".ToDouble, 9)
            Assert.Equal(-42, "-42".ToInteger)
            Assert.True("N 45 E".IsValid)
            Assert.False("".IsValid)
            Assert.Equal("12.30", "<Elev><v>12.30</v></Elev>".Extract("<v>", "</v>"))
            ' Angles and bearings.
            Assert.Equal("12°30'45""", GenFormat.FmtDmsAng(12.5125))
            Assert.Equal("-12°30'45""", FmtDmsAng(-12.5125, FmtAng.Degrees))
            Assert.Equal("S 45°00'00"" E", GenFormat.FmtBearing(135, 0, 0))
            Assert.Equal(222.0, "S 42 W".Brg2Az, 9)
            Assert.Equal(12.5, GenConvert.Dms2DD("12.3000"), 9)
            Assert.Equal(40.44611, GenConvert.Dms2DD("40°26'46"""), 5)
            ' Stations and number formats.
            Assert.Equal("12+34.57", FmtStation(1234.567, FmtCode.NoLabel))
            Assert.Equal("0+05.00", GenFormat.FmtStation(5))
            Assert.Equal("1,234.50", Format(1234.5, GenFormat.FormatStr(2, True)))
            ' Dates as MapWorks keys and files hold them.
            Assert.Equal(New Date(2024, 2, 29), GenDateTime.StringDate("20240229"))
            Assert.Equal(New Date(2024, 2, 29), GenDateTime.DateFromString("20240229"))
            Assert.Equal(16, GenDateTime.DateTimeKey().Length)
        End Sub

        <Fact>
        Public Sub SecondsThatRoundToSixtyCarryIntoMinutesAndDegrees()
            Assert.Equal("11°00'00""", GenFormat.FmtDmsAng(10.99999))
            Assert.Equal("000°00'00""", GenFormat.FmtDmsAng(359.99999))
            Assert.Equal("10°59'59.96""", GenFormat.FmtDmsAng(10.99999, 2))
        End Sub

        <Fact>
        Public Sub HemispheresSecondsAndSortedNamesKeepTheirValues()
            ' A lowercase hemisphere letter, as PrjCmdUtils passes the prompt's lowercased text on.
            Assert.Equal(-40.44611, GenConvert.Dms2DD("40°26'46"" s"), 5)
            Assert.Equal(-122.5, GenConvert.Dms2DD("122.3000w"), 9)
            ' A western longitude given with a minus sign in D.MMSS form.
            Assert.Equal(-122.5, GenConvert.Dms2DD("-122.3000"), 9)
            ' Seconds of 59.6 shown to one decimal stay in their minute.
            Assert.Equal("10°59'59.6""", GenConvert.Dd2Dms(10 + 59 / 60 + 59.6 / 3600, 1))
            ' Point names sorted for the project tree and the LandXML export keep their repeats.
            Dim NamLst As New List(Of String)({"10", "2", "a1", "2", "A1"})
            GenStrings.SortNumericAlpha(NamLst)
            Assert.Equal(New List(Of String)({"2", "2", "10", "a1", "A1"}), NamLst)
        End Sub

        <Fact>
        Public Sub LegalTextWithALoneAngleBracketLoadsIntoTheEditor()
            ' As ParLegWriter loads a description: a "<" after the last tag opens no tag and stays text.
            Dim RtfBox As New System.Windows.Forms.RichTextBox()
            Assert.True(GenRichTextBox.SetHtml(RtfBox, "Bearing <b>N 45 E</b> where a < b"))
            Assert.Equal("Bearing N 45 E where a < b", RtfBox.Text)
            ' A saved report page, whose cells pad their text with &nbsp;, loads as the characters the entities stand for.
            Assert.True(GenRichTextBox.SetHtml(RtfBox, "<html><body><table><tr><td valign='top'><font face='Arial' size='2'>&nbsp;PIPE &lt;6in&gt; &amp; VALVE&nbsp;</font></td></tr></table></body></html>"))
            Assert.Equal(ChrW(160) & "PIPE <6in> & VALVE" & ChrW(160), RtfBox.Text)
            RtfBox.Dispose()
        End Sub

        <Fact>
        Public Sub CaseNamesTheCallersUseGiveTheCases()
            Assert.Equal("MAIN ST", GenStrings.ToCase("Main St", GenStrings.CaseMethod.UpperCase))
            Assert.Equal("Us Survey Foot", "US SURVEY FOOT".ToCase(GenStrings.CaseMethod.PROPER))
            Assert.Equal("Main street", GenStrings.ToCase("MAIN STREET", GenStrings.CaseMethod.FirstWordOnly))
            Assert.True(GenStrings.Contains(New List(Of String)({"Bearing", "Dist"}), New List(Of String)({"BEARING"}), GenStrings.EqualType.IgnoreCase))
        End Sub

    End Class

End Namespace
