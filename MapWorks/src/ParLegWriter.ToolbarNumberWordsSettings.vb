' Provides the toolbar, number-to-words and settings handlers of the ParLegWriter form, working on
' two rich text boxes: RtfBox for the written description and SetRtb for template text. The
' toolbar handlers load and save RtfBox as HTML, RTF or plain text; pass its text to speech, to
' GenRichTextBox.SendToWord or to the clipboard; reverse the boundary polyline; and paste text
' taken from a picked drawing entity. NumberAsText turns a numeric string into English words,
' using the NumberText table that BuildArray fills on first use and HundredsTensUnits for each
' three-digit group. The settings handlers move values between LegSet and the VarDic dictionary
' that the property grid edits, and import, export or reset them.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.MapExtend
Imports MapWorks.SupUiaGlobals
Imports MWDataManager.MapConstants
Imports MWDataManager.MapWorksGlobals

Partial Public Class ParLegWriter
    Inherits Form

    ''' <summary>
    ''' Holds the keyword list; KeyIns_Click reads the bracketed keyword from its current text.
    ''' </summary>
    Public WithEvents KeyWds As ComboBox

    ''' <summary>
    ''' Chooses the loader from the extension of the picked file; a name with any other extension
    ''' loads nothing. Focus returns to RtfBox whether or not the dialog was cancelled.
    ''' </summary>
    Private Sub TbrOpn_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrOpn.Click

        Dim ofdMain As New OpenFileDialog
        ofdMain.Filter = "All Supported Formats|*.htm;*.rtf;*.txt|" _
                       & "Hypertext Markup Language (*.htm)|*.htm|" _
                       & "Rich Text Format (*.rtf)|*.rtf|" _
                       & "Plain Text Format (*.txt)|*.txt"
        ofdMain.Title = "Open Document"
        ' FilterIndex is 1-based, so the plain text filter is preselected.
        ofdMain.FilterIndex = 3
        If ofdMain.ShowDialog = DialogResult.OK Then
            ' ToUpper makes the match case-insensitive, but ".html" differs from ".HTM" and loads
            ' nothing.
            Select Case Path.GetExtension(ofdMain.FileName).ToUpper
                Case ".HTM"
                    GenRichTextBox.SetHtml(RtfBox, File.ReadAllText(ofdMain.FileName))
                Case ".RTF"
                    RtfBox.LoadFile(ofdMain.FileName,
                                    RichTextBoxStreamType.RichText)
                Case ".TXT"
                    RtfBox.LoadFile(ofdMain.FileName,
                                    RichTextBoxStreamType.PlainText)
            End Select
        End If
        RtfBox.Focus()

    End Sub

    Private Sub TbrPst_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrPst.Click

        RtfBox.Paste()
        RtfBox.Focus()

    End Sub

    Private Sub TbrRed_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrRed.Click

        RtfBox.Redo()
        RtfBox.Focus()

    End Sub

    Private Sub TbrRev_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrRev.Click

        ' Runs only when the editor holds text. The polyline is reversed only if it exists and has
        ' vertices, and ProcessPair runs inside the same transaction as the reversal.
        If RtfBox.Text.Length > 0 Then
            Using ActDbs.TransactionManager.StartTransaction
                If BndPln IsNot Nothing AndAlso BndPln.NumberOfVertices > 0 Then
                    BndPln.Reverse()
                    ProcessPair()
                End If
            End Using
        Else
            MsgBox("Nothing to Reverse",
                   MsgBoxStyle.Information, Text)
        End If

    End Sub

    Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrSav.Click

        Dim sfdMain As New SaveFileDialog
        sfdMain.Filter = "Hypertext Markup Language (*.htm)|*.htm|" _
                       & "Rich Text Format (*.rtf)|*.rtf|" _
                       & "Plain Text Format (*.txt)|*.txt"
        ' Preselects the RTF filter, the second entry.
        sfdMain.FilterIndex = 2
        sfdMain.Title = "Save Document"
        If sfdMain.ShowDialog = DialogResult.OK Then
            Select Case Path.GetExtension(sfdMain.FileName).ToUpper
                Case ".HTM"
                    ' The False argument overwrites an existing file instead of appending to it.
                    My.Computer.FileSystem _
                               .WriteAllText(sfdMain.FileName,
                                             GenRichTextBox.GetHtml(RtfBox), False)
                Case ".RTF"
                    RtfBox.SaveFile(sfdMain.FileName,
                                    RichTextBoxStreamType.RichText)
                Case ".TXT"
                    RtfBox.SaveFile(sfdMain.FileName,
                                    RichTextBoxStreamType.PlainText)
            End Select
        End If
        RtfBox.Focus()

    End Sub

    Private Sub TbrSel_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrExt.Click

        ' Selects the whole text from position 0 through TextLength.
        RtfBox.Select(0, RtfBox.TextLength)
        RtfBox.Focus()

    End Sub

    Private Sub TbrSpk_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrWav.Click

        Dim ActStr As String = RtfBox.Text
        ' Speech is written to the chosen WAV file only when GenStrings.IsValid accepts the text;
        ' otherwise no dialog is shown.
        If GenStrings.IsValid(ActStr) Then
            Using sfdMain As New SaveFileDialog
                sfdMain.Filter = "Wave Audio Files (*.wav)|*.wav"
                sfdMain.Title = "Specify Audio File"
                If sfdMain.ShowDialog = DialogResult.OK Then
                    GenSpeech.Speak(ActStr, sfdMain.FileName)
                End If
            End Using
        End If

    End Sub

    Private Sub TbrTxt_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrTxt.Click

        ' Hides the form so the user can pick in the drawing; FormShow at the end runs on every
        ' path, including a cancelled pick.
        FormHide(ActEdt, Me, False)
        Dim DbjOpt As New _
            PromptEntityOptions("DS> Select Annotation Object:")
        DbjOpt.SetRejectMessage("Selection Error !!!")
        AddAllowed(DbjOpt)
        Dim DbjRet As PromptEntityResult = ActEdt.GetEntity(DbjOpt)
        If DbjRet.Status = PromptStatus.OK Then
            Using ActDbs.TransactionManager.StartTransaction
                Dim AnnObj As Entity = DbjRet.ObjectId _
                                             .GetObject(OpenMode.ForRead)
                If HasText(AnnObj) Then
                    Dim ActStr As String = GetText(AnnObj, True)
                    If ActStr.Length > 0 Then
                        ' The text goes through the clipboard so that Paste inserts it at the
                        ' caret, replacing any selection; whatever the clipboard held before is
                        ' lost.
                        My.Computer.Clipboard.SetText(ActStr)
                        RtfBox.Paste()
                    End If
                End If
            End Using
        End If
        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub TbrUnd_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrUnd.Click

        RtfBox.Undo()
        RtfBox.Focus()

    End Sub

    Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TbrWrd.Click

        ' Shows the wait cursor while the text is handed to SendToWord.
        Cursor = Cursors.WaitCursor
        GenRichTextBox.SendToWord(RtfBox)
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns words or an "Error - ..." string and never throws for bad input. ChkDol "and" puts
    ''' "and" before the last group's tens; "dollar" adds Dollar(s) and Cents; "check" adds "and
    ''' NN/100". Dollar and check modes round the fraction to cents first.
    ''' </summary>
    Private Function NumberAsText(ByVal NumberIn As Object, Optional _
                 ByVal ChkDol As String = "") As String

        Dim NumberOut As String
        Dim I As Integer
        Dim Pos As Integer
        Dim BilTst As Long
        Dim MilTst As Long
        Dim ThoTst As String = ""
        Dim WrkStr As String = ""
        Dim WrkDec As String
        Dim HdnDec As String
        Dim AftDec As String = ""
        Dim ChkAnd As Boolean
        Dim ChkVal As Boolean
        Dim ChkDol1 As Boolean
        Dim ComTst As Long
        Dim TemStr As String = ""

        Select Case ChkDol.ToLower
            Case "and"
                ChkAnd = True
            Case "dollar"
                ChkDol1 = True
        End Select
        ' ChkVal is true for both dollar and check mode, so both take the cent rounding below.
        ChkVal = ChkDol1 Or (ChkDol.ToLower = "check")
        ' Builds the word table on first use.
        If NumberText Is Nothing Then BuildArray()
        NumberIn = Trim(NumberIn)
        If Not IsNumeric(NumberIn) Then
            NumberOut = "Error - Number improperly formed"
            GoTo NotNum
        End If
        ' Splits at the decimal point. With no point, Pos is set one past the end so the comma
        ' scan below covers the whole string.
        Pos = InStr(NumberIn, ".")
        If Pos > 0 Then
            AftDec = Mid(NumberIn, Pos + 1)
            HdnDec = Strings.Left(NumberIn, Pos - 1)
        Else
            Pos = Len(NumberIn) + 1
            HdnDec = NumberIn
        End If
        ' InStr returns a position, and any nonzero position counts as true, so any of these
        ' patterns rejects the input.
        If InStr(NumberIn, ",,") Or InStr(NumberIn, ",.") Or _
                  InStr(NumberIn, ".,") Or InStr(AftDec, ",") Then
            NumberOut = "Error - Improper use of commas"
            GoTo NotNum
        End If
        If InStr(NumberIn, ",") Then
            ComTst = 0
            HdnDec = ""
            ' Walks left from the last digit before the point, rebuilding HdnDec without commas.
            ' Every comma must have a multiple of three digits to its right: for "1,234.5", Pos=6
            ' and the comma at I=2 with ComTst=1 gives 6-2-1=3, which is accepted. For "12,34",
            ' Pos=6 and I=3 give 2, which is rejected.
            For I = Pos - 1 To 1 Step -1
                If Mid(NumberIn, I, 1) Like "[,]" Then
                    ComTst = ComTst + 1
                    If (Pos - I - ComTst) Mod 3 Then
                        NumberOut = "Error - Improper use of commas"
                        GoTo NotNum
                    End If
                Else
                    HdnDec = Mid(NumberIn, I, 1) & HdnDec
                End If
            Next I
        End If

        ' A leading sign becomes "Minus " or "Plus " and is removed before the digit checks.
        If Strings.Left(HdnDec, 1) Like "[+-]" Then
            WrkStr = IIf(Strings.Left(HdnDec, 1) = "-", "Minus ", "Plus ")
            HdnDec = Mid(HdnDec, 2)
        End If

        If ChkVal Then
            ' The fraction is rounded to two places. For "9.996", DolVal formats as "1.00", so
            ' AftDec becomes "00" and the integer part is carried up by one.
            Dim DolVal As Decimal = Val("." & AftDec)
            AftDec = Mid(Format(DolVal, "0.00"), 3, 2)
            If DolVal >= 0.995 Then
                ' Carry into the integer part: all nines become 1 followed by zeros ("9" becomes
                ' "10"). Otherwise trailing nines become 0 and the first other digit from the
                ' right goes up by one ("129" becomes "130").
                If HdnDec = StrDup(Len(HdnDec), "9") Then
                    HdnDec = "1" & StrDup(Len(HdnDec), "0")
                Else
                    For I = Len(HdnDec) To 1 Step -1
                        If Mid(HdnDec, I, 1) = "9" Then
                            Mid(HdnDec, I, 1) = "0"
                        Else
                            Mid(HdnDec, I, 1) = Val(Mid(HdnDec, I, 1)) + 1
                            GoTo IncBup
                        End If
                    Next I
                End If
            End If
        End If

IncBup:
        ' Keeps the low nine digits in HdnDec and moves any higher digits into TemStr, so at most
        ' 18 integer digits are accepted.
        If Len(HdnDec) > 9 Then
            TemStr = Strings.Left(HdnDec, Len(HdnDec) - 9)
            HdnDec = Strings.Right(HdnDec, 9)
        End If
        ' Besides the length limit, both parts must be digits only. And binds tighter than Or, so
        ' TemStr is tested only when it is not empty.
        If Len(TemStr) > 9 Then
            NumberOut = "Error - Number too large"
        ElseIf Not HdnDec Like StrDup(Len(HdnDec), "#") Or _
                        Not TemStr Like _
                        StrDup(Len(TemStr), "#") And Len(TemStr) > 0 Then
            NumberOut = "Error - Number improperly formed"
        Else
            BilTst = 0
            If TemStr.Length > 0 Then
                BilTst = CType(TemStr, Long)
            End If
            ' TemStr counts billions. Its millions give Quadrillion, its thousands Trillion and
            ' its remainder Billion: TemStr "1234567" becomes One Quadrillion, Two Hundred Thirty
            ' Four Trillion, Five Hundred Sixty Seven Billion.
            If BilTst > 999999 Then
                MilTst = BilTst \ 1000000
                ThoTst = HundredsTensUnits(CType(MilTst, Integer)) & "Quadrillion "
                ' "- +" is subtraction of a unary-plus term, leaving the remainder below one
                ' million.
                BilTst = BilTst - + MilTst * 1000000
            End If
            If BilTst > 999 Then
                MilTst = BilTst \ 1000
                ThoTst = ThoTst & _
                HundredsTensUnits(CType(MilTst, Integer)) & _
                      "Trillion "
                BilTst = BilTst - + MilTst * 1000
            End If
            If BilTst > 0 Then
                ThoTst = ThoTst & _
                HundredsTensUnits(CType(BilTst, Integer)) & _
                      "Billion "
            End If
            ' The low nine digits go through the same split into Million, Thousand and the last
            ' group.
            MilTst = If(Len(HdnDec) > 0, CType(HdnDec, Long), 0L)
            ' "Zero " appears only when both parts are zero, so "0.5" reads "Zero Point Five".
            If MilTst = 0 And TemStr = "" Then ThoTst = "Zero "
            If MilTst > 999999 Then
                BilTst = MilTst \ 1000000
                ThoTst = ThoTst & _
                HundredsTensUnits(CType(BilTst, Integer)) & _
                      "Million "
                MilTst = MilTst - + BilTst * 1000000
            End If

            If MilTst > 999 Then
                BilTst = MilTst \ 1000
                ThoTst = ThoTst & _
                HundredsTensUnits(CType(BilTst, Integer)) & _
                      "Thousand "
                MilTst = MilTst - + BilTst * 1000
            End If
            If MilTst > 0 Then
                ' HdnDec is a string compared with a number here. Whole values below 100 with no
                ' billions drop "and"; in "and" mode 1005 gives "One Thousand and Five".
                If HdnDec < 100 And TemStr = "" Then ChkAnd = False
                ThoTst = ThoTst & HundredsTensUnits(CInt(MilTst), ChkAnd)
            End If
            ' "Dollar" is singular only when the words are exactly "One ". Zero cents give an
            ' empty WrkDec, so the cents clause is left out: "1.05" gives "One Dollar and Five
            ' Cents".
            If ChkDol1 Then
                WrkDec = HundredsTensUnits(CType(AftDec, Integer))
                ThoTst = ThoTst & _
                    If(ThoTst = "One ", "Dollar", "Dollars")
                If Len(WrkDec) > 0 Then
                    ThoTst = ThoTst & " and " & WrkDec & _
                                 If(WrkDec = "One ", "Cent", "Cents")
                End If

            ElseIf ChkVal Then
                ' Check mode writes the cents as digits, for example "and 05/100". The padding
                ' keeps two digits even if AftDec were shorter.
                ThoTst = ThoTst & "and " & Strings.Left(AftDec & "00", 2)
                ThoTst = ThoTst & "/100"
            ElseIf Len(AftDec) > 0 Then
                ' Other fractions are read digit by digit: "3.14" gives "Three Point One Four".
                ThoTst = ThoTst & "Point"
                For I = 1 To Len(AftDec)
                    ThoTst = ThoTst & " " & NumberText(CType( _
                            Mid(AftDec, I, 1), Integer))
                Next I
            End If
            NumberOut = WrkStr & ThoTst
        End If
NotNum:
        Return NumberOut
    End Function

    ''' <summary>
    ''' Indices 0 to 19 hold the words for those numbers, and 20 to 27 hold Twenty through Ninety,
    ''' so a tens digit t maps to index t+18.
    ''' </summary>
    Private Sub BuildArray()
        ReDim NumberText(27)
        NumberText(0) = "Zero"
        NumberText(1) = "One"
        NumberText(2) = "Two"
        NumberText(3) = "Three"
        NumberText(4) = "Four"
        NumberText(5) = "Five"
        NumberText(6) = "Six"
        NumberText(7) = "Seven"
        NumberText(8) = "Eight"
        NumberText(9) = "Nine"
        NumberText(10) = "Ten"
        NumberText(11) = "Eleven"
        NumberText(12) = "Twelve"
        NumberText(13) = "Thirteen"
        NumberText(14) = "Fourteen"
        NumberText(15) = "Fifteen"
        NumberText(16) = "Sixteen"
        NumberText(17) = "Seventeen"
        NumberText(18) = "Eighteen"
        NumberText(19) = "Nineteen"
        NumberText(20) = "Twenty"
        NumberText(21) = "Thirty"
        NumberText(22) = "Forty"
        NumberText(23) = "Fifty"
        NumberText(24) = "Sixty"
        NumberText(25) = "Seventy"
        NumberText(26) = "Eighty"
        NumberText(27) = "Ninety"

    End Sub

    ''' <summary>
    ''' Converts 0 to 999 into words, each word followed by a space; 0 gives an empty string, or
    ''' "and " when UseAnd is set.
    ''' </summary>
    Private Function HundredsTensUnits(ByVal TestValue As Integer, _
                          Optional ByVal UseAnd As Boolean = False) As String
        Dim ReturnValue As String = ""
        Dim Tests As Integer

        If TestValue > 99 Then
            Tests = TestValue \ 100
            ReturnValue = NumberText(Tests) & " Hundred "
            TestValue = TestValue - Tests * 100
        End If
        If UseAnd Then ReturnValue = ReturnValue & "and "
        ' The test is >20 rather than >=20, so 20 itself takes NumberText(20) below; 35 gives tens
        ' 3, index 21 "Thirty", then "Five".
        If TestValue > 20 Then
            Tests = TestValue \ 10
            ReturnValue = ReturnValue & NumberText(Tests + 18) & " "
            TestValue = TestValue - Tests * 10
        End If
        If TestValue > 0 Then ReturnValue = ReturnValue & NumberText(TestValue) & " "
        Return ReturnValue

    End Function

    Private Sub KeyIns_Click(ByVal sender As Object, ByVal e As EventArgs) _
            Handles KeyIns.Click

        ' Only the keyword between the brackets is kept and then rewrapped, and it is pasted
        ' through the clipboard at the SetRtb caret that GotFocus restores.
        Dim ActVal As String = GenStrings.Extract(KeyWds.Text, "[", "]")
        My.Computer.Clipboard.SetText("[" & ActVal & "]")
        SetRtb.Focus()
        SetRtb.Paste()

    End Sub

    ''' <summary>
    ''' Copies every LegSet setting into VarDic for export or the grid. The list settings are stored
    ''' as their position in CasLst, DesLst or RawLst; PrpFieldsSet reverses this key for key, so
    ''' the two methods must stay in step.
    ''' </summary>
    Private Sub PrpFieldsGet()

        VarDic("BrgNor") = LegSet.BrgNor
        VarDic("BrgSou") = LegSet.BrgSou
        VarDic("BrgEas") = LegSet.BrgEas
        VarDic("BrgWes") = LegSet.BrgWes
        VarDic("BrgDeg") = LegSet.BrgDeg
        VarDic("BrgMin") = LegSet.BrgMin
        VarDic("BrgSec") = LegSet.BrgSec
        VarDic("PrcAng") = LegSet.PrcAng
        VarDic("PrcDis") = LegSet.PrcDis
        VarDic("PrcCrd") = LegSet.PrcCrd
        VarDic("PrcAr1") = LegSet.PrcAr1
        VarDic("PrcAr2") = LegSet.PrcAr2
        VarDic("UseCom") = LegSet.UseCom
        VarDic("HunWds") = LegSet.HunWds
        VarDic("WrdBrg") = LegSet.WrdBrg
        VarDic("WrdDis") = LegSet.WrdDis
        VarDic("WrdCrd") = LegSet.WrdCrd
        VarDic("WrdAr1") = LegSet.WrdAr1
        VarDic("WrdAr2") = LegSet.WrdAr2
        VarDic("CrdNor") = LegSet.CrdNor
        VarDic("CrdNoe") = LegSet.CrdNoe
        VarDic("CrdEas") = LegSet.CrdEas
        VarDic("CrdSoe") = LegSet.CrdSoe
        VarDic("CrdSou") = LegSet.CrdSou
        VarDic("CrdSow") = LegSet.CrdSow
        VarDic("CrdWes") = LegSet.CrdWes
        VarDic("CrdNow") = LegSet.CrdNow
        VarDic("CrdOvr") = LegSet.CrdOvr
        VarDic("DesCas") = CasLst.IndexOf(LegSet.CasStr)
        VarDic("DesRad") = LegSet.DesRad
        VarDic("DesSrc") = DesLst.IndexOf(LegSet.DesSrc)
        VarDic("LinBrk") = LegSet.LinBrk
        VarDic("RawOpt") = RawLst.IndexOf(LegSet.RawStr)
        VarDic("EndStr") = LegSet.EndStr
        VarDic("PasStr") = LegSet.PasStr
        VarDic("PoiChk") = LegSet.PoiChk
        VarDic("TanTol") = LegSet.TanTol

    End Sub

    ''' <summary>
    ''' Writes VarDic back into LegSet, turning the stored positions back into list items. Layout is
    ''' suspended during the bulk update and the grid is refreshed once at the end.
    ''' </summary>
    Private Sub PrpFieldsSet()
        PrpGrd.SuspendLayout()
        LegSet.BrgNor = VarDic("BrgNor")
        LegSet.BrgSou = VarDic("BrgSou")
        LegSet.BrgEas = VarDic("BrgEas")
        LegSet.BrgWes = VarDic("BrgWes")
        LegSet.BrgDeg = VarDic("BrgDeg")
        LegSet.BrgMin = VarDic("BrgMin")
        LegSet.BrgSec = VarDic("BrgSec")
        LegSet.PrcAng = VarDic("PrcAng")
        LegSet.PrcDis = VarDic("PrcDis")
        LegSet.PrcCrd = VarDic("PrcCrd")
        LegSet.PrcAr1 = VarDic("PrcAr1")
        LegSet.PrcAr2 = VarDic("PrcAr2")
        LegSet.UseCom = VarDic("UseCom")
        LegSet.HunWds = VarDic("HunWds")
        LegSet.WrdBrg = VarDic("WrdBrg")
        LegSet.WrdDis = VarDic("WrdDis")
        LegSet.WrdCrd = VarDic("WrdCrd")
        LegSet.WrdAr1 = VarDic("WrdAr1")
        LegSet.WrdAr2 = VarDic("WrdAr2")
        LegSet.CrdNor = VarDic("CrdNor")
        LegSet.CrdNoe = VarDic("CrdNoe")
        LegSet.CrdEas = VarDic("CrdEas")
        LegSet.CrdSoe = VarDic("CrdSoe")
        LegSet.CrdSou = VarDic("CrdSou")
        LegSet.CrdSow = VarDic("CrdSow")
        LegSet.CrdWes = VarDic("CrdWes")
        LegSet.CrdNow = VarDic("CrdNow")
        LegSet.CrdOvr = VarDic("CrdOvr")
        LegSet.CasStr = CasLst(VarDic("DesCas"))
        LegSet.DesRad = VarDic("DesRad")
        LegSet.DesSrc = DesLst(VarDic("DesSrc"))
        LegSet.LinBrk = VarDic("LinBrk")
        LegSet.RawStr = RawLst(VarDic("RawOpt"))
        LegSet.EndStr = VarDic("EndStr")
        LegSet.PasStr = VarDic("PasStr")
        LegSet.PoiChk = VarDic("PoiChk")
        LegSet.TanTol = VarDic("TanTol")
        PrpGrd.ResumeLayout()
        PrpGrd.Refresh()

    End Sub

    Private Sub PrpGrd_PropertyValueChanged(ByVal s As Object, ByVal _
            e As PropertyValueChangedEventArgs) Handles PrpGrd.PropertyValueChanged

        ' The changed item is late-bound through Object, and its value is stored in VarDic as a
        ' string under its property name.
        Dim CurIte As Object = e.ChangedItem
        Dim ActVar As String = CurIte.PropertyName
        Dim ActVal As String = CurIte.PropertyValue
        VarDic(ActVar) = ActVal

    End Sub

    Private Sub SetExp_Click(ByVal sender As Object, ByVal e As EventArgs) _
            Handles SetExp.Click

        ' Clears the template selection, then takes a fresh snapshot of LegSet into VarDic just
        ' before export. The start folder is set only when no debugger is attached.
        TplTyp.SelectedIndex = -1
        Using FilDlg As New SaveFileDialog
            FilDlg.Filter = "AlreMex Legal Description Settings (*.dld)|*.dld"
            If Not Debugger.IsAttached Then FilDlg.InitialDirectory = _
                  MapDefault.GenDatFol
            FilDlg.RestoreDirectory = True
            If FilDlg.ShowDialog = DialogResult.OK Then
                PrpFieldsGet()
                VariablesExport(FilDlg.FileName)
            End If
        End Using

    End Sub

    Private Sub SetImp_Click(ByVal sender As Object, ByVal e As EventArgs) _
            Handles SetImp.Click

        Using FilDlg As New OpenFileDialog
            FilDlg.Filter = "AlreMex Legal Description Settings (*.dld)|*.dld"
            If Not Debugger.IsAttached Then FilDlg.InitialDirectory = _
                     MapDefault.GenDatFol
            FilDlg.RestoreDirectory = True
            If FilDlg.ShowDialog = DialogResult.OK Then
                TplTyp.SelectedIndex = -1
                ' VariablesImport fills VarDic and PrpFieldsSet pushes it into LegSet; the
                ' template text is then cleared and marked unmodified. Setting the index to -1
                ' first and then 0 makes the selection change even if template 0 was already
                ' selected.
                VariablesImport(FilDlg.FileName)
                SetRtb.Clear()
                SetRtb.Modified = False
                PrpFieldsSet()
                TplTyp.SelectedIndex = 0
            End If
        End Using

    End Sub

    Private Sub SetRes_Click(ByVal sender As Object, ByVal e As EventArgs) _
            Handles SetRes.Click

        TplTyp.SelectedIndex = -1
        ' Follows the import sequence but takes its values from VariablesInit instead of a file,
        ' then pumps pending messages.
        VariablesInit()
        PrpFieldsSet()
        SetRtb.Clear()
        SetRtb.Modified = False
        TplTyp.SelectedIndex = 0
        GenSystem.DoEvents()

    End Sub

    Private Sub SetRtb_GotFocus(ByVal sender As Object, ByVal e As EventArgs) _
            Handles SetRtb.GotFocus

        ' Restores the caret saved in LostFocus, so an inserted keyword lands where the user left
        ' off and not at the start.
        SetRtb.SelectionStart = CurPos

    End Sub

    Private Sub SetRtb_LostFocus(ByVal sender As Object, ByVal e As EventArgs) _
            Handles SetRtb.LostFocus

        CurPos = SetRtb.SelectionStart

    End Sub

End Class
