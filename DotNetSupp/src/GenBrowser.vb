' Builds an HTML report from a DataTable and optional header and footer pairs, shows it in a
' WebBrowser, and exports that browser's document as a file, RTF, plain text, clipboard content,
' or a paste into Excel or Word. Formatting settings live in module fields that are loaded once
' through GenRegistry and written back by each Set method, so ReportGenerate picks up a change on
' its next call. ReportGenerate writes the page to a fixed temp file and loads it. Every export
' reads WrkWeb.DocumentText or its Document, so the browser must hold a document first, as it does
' after ReportGenerate. SendToBrowser rewrites that same temp file.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Module GenBrowser
    Private AppStr As String = "Shared"
    Private SetStr As String = "Report"
    ''' <summary>
    ''' Each setting is read once, when the module is first used, and kept in a field; the getters
    ''' below return these fields, and the setters update the field and the stored value together.
    ''' </summary>
    Private RepDec As Integer = GenRegistry.RegGetValue(AppStr, SetStr, "RepDec", 3)
    Private RepCom As Boolean = GenRegistry.RegGetValue(AppStr, SetStr, "RepCom", False)
    Private RepFnt As String = GenRegistry.RegGetValue(AppStr, SetStr, "RepFnt", "Arial")
    Private RepPad As Integer = GenRegistry.RegGetValue(AppStr, SetStr, "RepPad", 2)
    Private RepBdr As Boolean = GenRegistry.RegGetValue(AppStr, SetStr, "RepBdr", False)
    Private RepSiz As Integer = GenRegistry.RegGetValue(AppStr, SetStr, "RepSiz", 2)

    ''' <summary>
    ''' One temp page shared by ReportGenerate and SendToBrowser; each call overwrites it.
    ''' </summary>
    Private HtmFil As String = Path.GetTempPath & "tempfile.htm"

    Public Sub SetReportBorder(ByVal WrkWeb As WebBrowser, ByVal NewBoo As Boolean)
        GenRegistry.RegPutValue(AppStr, SetStr, "RepBdr", NewBoo) : RepBdr = NewBoo ' Set private variable
    End Sub
    Public Function ReportBorder(ByVal WrkWeb As WebBrowser) As Boolean
        Return RepBdr ' Initialized private variable
    End Function
    Public Sub SetReportCommas(ByVal WrkWeb As WebBrowser, ByVal NewBoo As Boolean)
        GenRegistry.RegPutValue(AppStr, SetStr, "RepCom", NewBoo) : RepCom = NewBoo ' Set private variable
    End Sub
    Public Function ReportCommas(ByVal WrkWeb As WebBrowser) As Boolean
        Return RepCom ' Initialized private variable
    End Function
    Public Sub SetReportDecimals(ByVal WrkWeb As WebBrowser, ByVal NewInt As Integer)
        GenRegistry.RegPutValue(AppStr, SetStr, "RepDec", NewInt) : RepDec = NewInt ' Set private variable
    End Sub
    Public Function ReportDecimals(ByVal WrkWeb As WebBrowser) As Integer
        Return RepDec ' Initialized private variable
    End Function
    Public Sub SetReportFont(ByVal WrkWeb As WebBrowser, ByVal NewStr As String)
        GenRegistry.RegPutValue(AppStr, SetStr, "RepFnt", NewStr) : RepFnt = NewStr ' Set private variable
    End Sub
    Public Function ReportFont(ByVal WrkWeb As WebBrowser) As String
        Return RepFnt ' Initialized private variable
    End Function

    ''' <summary>
    ''' Does nothing when WrkDat is Nothing. The output order is the title, a header table of
    ''' key/value rows, the data table with a heading row from the column names, and then a footer
    ''' table; the header and footer tables are skipped when Nothing or empty.
    ''' </summary>
    Public Sub ReportGenerate(ByVal WrkWeb As WebBrowser, WrkTit As String, WrkHdr As Dictionary(Of String, String), WrkDat As DataTable, WrkFtr As Dictionary(Of String, String))
        If WrkDat IsNot Nothing Then
            ' WrkFmt is built by FormatStr from the decimals and commas settings and is used only
            ' for Double columns.
            Dim WrkFmt As String = FormatStr(RepDec, RepCom)

            ' Every text run is wrapped in a font tag built from the font name and size settings;
            ' RepSiz goes into the HTML size attribute, not a point size.
            Dim strStt As String = "<font face='" & RepFnt & "' size='" & RepSiz.ToString & "'>"
            Dim strStp As String = "</font>"
            ' The &nbsp; on each side pads the text inside header and data cells.
            Dim tocStt As String = "<th>" & strStt & "&nbsp;"
            Dim tocStp As String = "&nbsp;" & strStp & "</th>"
            Dim lnkStt As String = "<td>" & strStt & "&nbsp;"
            Dim lnkStp As String = "&nbsp;" & strStp & "</td>"

            Dim strBul As StringBuilder = New StringBuilder(100000)
            strBul.Append("<html><body>")

            If GenStrings.IsValid(WrkTit) Then
                strBul.Append("<title>" & WrkTit & "</title>")
                strBul.Append(strStt & "<b>" & WrkTit & "</b>" & strStp & "<br><br>")
            End If

            If WrkHdr IsNot Nothing AndAlso WrkHdr.Count > 0 Then
                ' CInt(True) is -1 in Visual Basic, so Math.Abs gives border='1' when RepBdr is
                ' set and border='0' otherwise; the same opening markup starts all three tables.
                strBul.Append("<table style='border-collapse: collapse' border='" & CStr(Math.Abs(CInt(RepBdr))) & "' bordercolor='#CCCCCC' cellpadding='" & RepPad.ToString & "'>")
                For Each tmpPair As KeyValuePair(Of String, String) In WrkHdr
                    strBul.Append("<tr>")
                    ' Header keys sit right-aligned in the first column and values in bold in the
                    ' second; both pass through HtmText.
                    strBul.Append(lnkStt.Replace("<td>", "<td align='right'>") & HtmText(tmpPair.Key) & lnkStp)
                    strBul.Append(lnkStt & "<b>" & HtmText(tmpPair.Value) & "</b>" & lnkStp)
                    strBul.Append("</tr>")
                Next
                strBul.Append("</table>")
                strBul.Append("<br>")
            End If

            strBul.Append("<table style='border-collapse: collapse' border='" & CStr(Math.Abs(CInt(RepBdr))) & "' bordercolor='#CCCCCC' cellpadding='" & RepPad.ToString & "'>")

            Dim WrkCol As String
            strBul.Append("<tr>")
            For intCtr As Integer = 0 To WrkDat.Columns.Count - 1
                ' Spaces become &nbsp; so column headings do not wrap.
                WrkCol = HtmText(WrkDat.Columns(intCtr).ColumnName).Replace(" ", "&nbsp;")
                strBul.Append(tocStt & WrkCol & tocStp)
            Next
            strBul.Append("</tr>")

            ' Double, Integer and String columns have their own branches; a non-null value of any
            ' other type gets a plain text cell, so every row keeps one cell per column.
            For intRow As Integer = 0 To WrkDat.Rows.Count - 1
                strBul.Append("<tr>")
                For intCol As Integer = 0 To WrkDat.Columns.Count - 1
                    ' A null value gives an empty cell whatever the column type.
                    If IsDBNull(WrkDat.Rows(intRow)(intCol)) Then
                        strBul.Append("<td></td>")

                    ElseIf WrkDat.Columns(intCol).DataType Is GetType(Double) Then
                        ' Numbers are right-aligned so digits line up; Format applies WrkFmt here,
                        ' while Integer columns below print their plain ToString.
                        strBul.Append(lnkStt.Replace("<td>", "<td align='right' valign='top'>") & Format(WrkDat.Rows(intRow)(intCol), WrkFmt) & lnkStp)

                    ElseIf WrkDat.Columns(intCol).DataType Is GetType(Integer) Then
                        strBul.Append(lnkStt.Replace("<td>", "<td align='right' valign='top'>") & WrkDat.Rows(intRow)(intCol).ToString & lnkStp)

                    ElseIf WrkDat.Columns(intCol).DataType Is GetType(String) Then
                        ' Escaping runs before line breaks become <br>, so the inserted tags stay
                        ' markup; only CR LF pairs are converted.
                        Dim WrkStr As String = HtmText(WrkDat.Rows(intRow)(intCol).ToString).Replace(vbCrLf, "<br>")

                        If WrkStr.Contains("<br>") Then
                            ' Multi-line text drops the &nbsp; padding, so the first line does
                            ' not start with a space and the last does not end with one.
                            strBul.Append(lnkStt.Replace("&nbsp;", "").Replace("<td>", "<td valign='top'>") &
                                              WrkStr & lnkStp.Replace("&nbsp;", ""))
                        Else
                            strBul.Append(lnkStt.Replace("<td>", "<td valign='top'>") & WrkStr & lnkStp)
                        End If

                    Else
                        strBul.Append(lnkStt.Replace("<td>", "<td valign='top'>") & HtmText(WrkDat.Rows(intRow)(intCol).ToString) & lnkStp)
                    End If

                Next
                strBul.Append("</tr>")
            Next
            strBul.Append("</table>")

            If WrkFtr IsNot Nothing AndAlso WrkFtr.Count > 0 Then
                strBul.Append("<br>")
                strBul.Append("<table style='border-collapse: collapse' border='" & CStr(Math.Abs(CInt(RepBdr))) & "' bordercolor='#CCCCCC' cellpadding='" & RepPad.ToString & "'>")
                For Each tmpPair As KeyValuePair(Of String, String) In WrkFtr
                    strBul.Append("<tr>")
                    strBul.Append(lnkStt.Replace("<td>", "<td align='right'>") & HtmText(tmpPair.Key) & lnkStp)
                    ' Footer values are not bold, unlike header values.
                    strBul.Append(lnkStt & HtmText(tmpPair.Value) & lnkStp)
                    strBul.Append("</tr>")
                Next
                strBul.Append("</table>")
            End If

            strBul.Append("</body></html>")

            ' Overwrites the temp page (append is False) using Encoding.Default, whereas
            ' SaveAsFile and SendToBrowser write UTF-8.
            Using outFil As StreamWriter = New StreamWriter(HtmFil, False, Encoding.Default)
                outFil.Write(strBul.ToString) : outFil.Close()
            End Using

            ' Navigate returns before loading finishes. The loop keeps calling DoEvents until
            ' IsBusy clears, so DocumentText is ready when this method returns. A browser with no
            ' engine behind it stays Uninitialized and busy: then the page file is the report.
            WrkWeb.Navigate(HtmFil)
            While WrkWeb.IsBusy AndAlso WrkWeb.ReadyState <> WebBrowserReadyState.Uninitialized
                DoEvents()
            End While
            ' One more pass handles messages still queued after loading ends.
            DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Writes the characters HTML reads as markup (&amp;, &lt;, &gt;) as entities, so text shows as
    ''' it is. Nothing gives an empty string.
    ''' </summary>
    Private Function HtmText(ByVal WrkStr As String) As String
        ' The & is replaced first so the & inside the entities added for < and > is not escaped
        ' again; for example, "a<b&c" becomes "a&lt;b&amp;c".
        Return If(WrkStr, "").Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
    End Function

    Public Function RichText(ByVal WrkWeb As WebBrowser) As String
        Dim WrkHtm As String = WrkWeb.DocumentText
        Dim strBol As String = "" : Dim strTag As String = ""
        Dim strItm As String = ""

        Dim posBeg As Integer = 0
        Dim posEnd As Integer = 0
        Dim posWrk As Integer = 0
        Dim WrkEnd As Boolean = False

        Dim WrkTab As New Collection

        ' Create collection of all tags or text
        Do
            ' posEnd holds the '>' of the previous tag (0 at the start), so each search begins
            ' after it.
            posBeg = WrkHtm.IndexOf("<", posEnd)
            If posBeg > -1 Then
                posEnd = WrkHtm.IndexOf(">", posBeg)
                strTag = WrkHtm.Substring(posBeg, posEnd - posBeg + 1)
            Else
                WrkEnd = True
            End If

            ' Found some text so add it
            If posWrk + strTag.Length < posEnd Then
                ' The test above is true only when at least one character lies between the
                ' previous '>' at posWrk and the new '<'. For example, in "<b>x</b>" the second
                ' pass has posWrk 2, posBeg 4 and posEnd 7, so 2+4<7 and Substring(3,1) adds "x"
                ' ahead of "</b>".
                strItm = WrkHtm.Substring(posWrk + 1, posBeg - posWrk - 1)
                WrkTab.Add(strItm)
            End If

            ' Add the next tag
            WrkTab.Add(strTag)
            posWrk = posEnd
        Loop Until WrkEnd

        If WrkTab.Count > 0 Then
            Dim indOut As Integer
            Dim begPos As Integer, begLgt As Integer
            Dim strTxt As String = "" : Dim tmpStr As String

            Dim colPar As New Collection ' Contains pre-processed paragraphs
            Dim colSty As New Collection ' Contains pre-processed styles

            ' Setup formatted page with no tags
            For Each strWrk As String In WrkTab
                ' <br> becomes a carriage return first, so it no longer looks like a tag and is
                ' appended as text; only the lowercase form is matched.
                strItm = strWrk.Replace("<br>", vbCr)
                If strItm.StartsWith("<") AndAlso strItm.EndsWith(">") Then
                    ' Tags are compared in upper case, so <p> and <P> both match, but a tag with
                    ' attributes such as <p align='x'> does not match and is dropped.
                    Select Case strItm.ToUpper
                        Case "<P>", "</P>"
                            ' Offsets are positions in strTxt, and each offset is also its own
                            ' key; an offset of 0 and repeated offsets are skipped.
                            indOut = strTxt.Length
                            If indOut > 0 Then
                                If Not colPar.Contains(CStr(indOut)) Then
                                    colPar.Add(indOut, CStr(indOut)) ' Note current paragraph position
                                End If
                            End If

                        Case "<B>"
                            ' A style is stored as "Bold,start,length" text; for example,
                            ' "ab<b>cd</b>" gives begPos 2 and length 2, so the entry is
                            ' "Bold,2,2".
                            begPos = strTxt.Length
                        Case "</B>"
                            begLgt = strTxt.Length - begPos
                            colSty.Add("Bold," & begPos.ToString & "," & begLgt.ToString)
                        Case "<I>"
                            begPos = strTxt.Length
                        Case "</I>"
                            begLgt = strTxt.Length - begPos
                            colSty.Add("Italic," & begPos.ToString & "," & begLgt.ToString)
                    End Select
                Else
                    ' Entities such as &nbsp; are decoded, so offsets count the characters shown.
                    strTxt &= System.Net.WebUtility.HtmlDecode(strItm)
                End If
            Next

            ' Created richtext without tags
            Dim tmpBox As New RichTextBox
            ' Styles are applied before paragraph breaks are inserted, because the recorded
            ' offsets count strTxt without those breaks.
            tmpBox.SuspendLayout()
            tmpBox.Text = strTxt

            ' Add back the italics and bold attributes
            Dim tmpArr() As String
            For Each tmpStr In colSty
                tmpArr = tmpStr.Split(","c)
                ' The string offsets are converted to Integer on assignment.
                tmpBox.SelectionStart = tmpArr(1)
                tmpBox.SelectionLength = tmpArr(2)
                strItm = strTxt.Substring(tmpBox.SelectionStart, tmpBox.SelectionLength)

                Select Case tmpArr(0)
                    Case "Bold"
                        ' The new Font carries only this one style on top of the box's base font.
                        tmpBox.SelectionFont = New Font(tmpBox.Font, FontStyle.Bold)
                    Case "Italic"
                        tmpBox.SelectionFont = New Font(tmpBox.Font, FontStyle.Italic)
                End Select
            Next

            ' Add another carriage return
            For indPar As Integer = colPar.Count To 1 Step -1
                ' Breaks are inserted from the last offset to the first so earlier offsets stay
                ' valid; with offsets 5 and 12, inserting at 5 first would move the second target
                ' to 14.
                tmpBox.SelectionStart = colPar(indPar)
                tmpBox.SelectionLength = 0
                tmpBox.SelectedText = vbCrLf & vbCrLf
            Next

            ' Extract completed richtext version
            tmpBox.ResumeLayout()
            strBol = tmpBox.Rtf
        End If

        Return strBol
    End Function

    Public Sub SetReportPadding(ByVal WrkWeb As WebBrowser, ByVal NewInt As Integer)
        GenRegistry.RegPutValue(AppStr, SetStr, "RepPad", NewInt) : RepPad = NewInt ' Set private variable
    End Sub
    Public Function ReportPadding(ByVal WrkWeb As WebBrowser) As Integer
        Return RepPad ' Initialized private variable
    End Function
    Public Sub SetReportSize(ByVal WrkWeb As WebBrowser, ByVal NewInt As Integer)
        GenRegistry.RegPutValue(AppStr, SetStr, "RepSiz", NewInt) : RepSiz = NewInt ' Set private variable
    End Sub
    Public Function ReportSize(ByVal WrkWeb As WebBrowser) As Integer
        Return RepSiz ' Initialized private variable
    End Function

    Public Sub SaveAsFile(ByVal WrkWeb As WebBrowser, ByVal FilNam As String)
        ' Writes the browser's current HTML to FilNam as UTF-8, replacing the file; it beeps
        ' instead when GenStrings.IsValid rejects the text.
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            Dim HtmTxt As String = WrkWeb.DocumentText
            File.WriteAllText(FilNam, HtmTxt, Encoding.UTF8)
        Else
            Beep()
        End If
    End Sub
    Public Sub SendToBrowser(ByVal WrkWeb As WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            Dim HtmTxt As String = WrkWeb.DocumentText
            ' Both characters are replaced with character references that HTML shows as the degree
            ' sign.
            HtmTxt = HtmTxt.Replace("¦", "&#176;") : HtmTxt = HtmTxt.Replace("°", "&deg;")
            File.WriteAllText(HtmFil, HtmTxt, Encoding.UTF8)
            ' Writes the same temp page ReportGenerate uses, then hands it to FileLaunch.
            FileLaunch(HtmFil)
        Else
            Beep()
        End If
    End Sub
    Public Sub SendToClipboard(ByVal WrkWeb As WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            ' Uses the document's edit commands so the clipboard receives the rendered page, which
            ' SendToExcel and SendToWord then paste; Unselect clears the highlight.
            WrkWeb.Document.ExecCommand("SelectAll", True, Nothing)
            WrkWeb.Document.ExecCommand("Copy", False, Nothing)
            WrkWeb.Document.ExecCommand("Unselect", False, Nothing)
        Else
            Beep()
        End If
    End Sub
    Public Sub SendToExcel(ByVal WrkWeb As WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            ' ExcelKillDead runs before attaching, and the clipboard is filled before Excel is
            ' reached, so the paste below reads this report.
            ExcelKillDead() : SendToClipboard(WrkWeb)

            Dim objApp As Object = Nothing : Dim ApiNam As String = "Excel.Application" ' Early binding "Microsoft.Office.Interop.Excel"

            Try
                ' Attaches to a running Excel; if none is found, the Catch starts one, shows it
                ' and adds a workbook. Finally runs in both cases, so the paste happens whether
                ' Excel was found or started.
                objApp = GetActiveObject(ApiNam)
            Catch err As Exception
                objApp = CreateNewObject(ApiNam)
                objApp.Application.Visible = True
                objApp.Workbooks.Add
            Finally
                If objApp IsNot Nothing Then
                    ' The paste goes into the active sheet at its current selection, and the
                    ' pasted range becomes Selection, which the loop and the AutoFit calls then
                    ' use.
                    objApp.ActiveSheet.Paste
                    objApp.Selection.Columns.AutoFit
                    objApp.Selection.Rows.AutoFit

                    ' Manual calculation and screen updating off keep the cell loop from
                    ' recalculating and redrawing on each write.
                    objApp.Calculation = xlCalculationManual : objApp.ScreenUpdating = False

                    ' Each non-empty cell value is trimmed, which removes leading and trailing
                    ' white space such as padding from the page's cells; AutoFit runs again
                    ' afterwards because trimmed text is narrower.
                    For Each exCel As Object In objApp.Selection
                        If exCel.Value IsNot Nothing Then
                            exCel.Value = exCel.Value.ToString.Trim
                        End If
                    Next

                    objApp.Selection.Columns.AutoFit
                    objApp.Selection.Rows.AutoFit

                    objApp.Calculation = xlCalculationAutomatic : objApp.ScreenUpdating = True
                End If
                GenMarshal.ReleaseObject(objApp) : objApp = Nothing

                ' DoEvents, then two collections around WaitForPendingFinalizers, so COM wrappers
                ' freed by finalizers are reclaimed as well.
                DoEvents() : GC.Collect() : GC.WaitForPendingFinalizers() : GC.Collect()
            End Try
        Else
            Beep()
        End If
    End Sub
    Public Sub SendToWord(ByVal WrkWeb As WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            SendToClipboard(WrkWeb)

            Dim objApp As Object = Nothing : Dim ApiNam As String = "Word.Application" ' Early binding "Microsoft.Office.Interop.Word"
            Try
                objApp = GetActiveObject(ApiNam)
            Catch err As Exception
                objApp = CreateNewObject(ApiNam)
                objApp.Application.Visible = True
                objApp.Documents.Add
            Finally
                If objApp IsNot Nothing Then
                    ' Collapsing first turns Selection into an insertion point, so Paste inserts
                    ' the report instead of replacing selected text.
                    objApp.Selection.Collapse(Direction:=1) : objApp.Selection.Paste
                End If
                GenMarshal.ReleaseObject(objApp) : objApp = Nothing

                GC.Collect() : GC.WaitForPendingFinalizers() : GC.Collect()
            End Try
        Else
            Beep()
        End If
    End Sub
    Public Function TextString(ByVal WrkWeb As WebBrowser) As String
        ' Returns the body text only, without tags; Document must already be loaded.
        Return WrkWeb.Document.Body.InnerText
    End Function
    ''' <summary>
    ''' Returns the opening half of a page: html, a head with the escaped title when TitTxt is not
    ''' empty, a body with the given font family and point size, and an open centered div. WebFooter
    ''' closes those three, so the two are used as a pair around body content.
    ''' </summary>
    Public Function WebHeader(ByVal TitTxt As String, Optional ByVal FntNam As String = "Arial", Optional ByVal FntSiz As Integer = 10) As String
        Dim WrkStr As String = "<html>"
        If TitTxt.Length > 0 Then
            WrkStr = WrkStr & "<head><title>" & HtmText(TitTxt) & "</title></head>"
        End If

        WrkStr = WrkStr & "<body 'align='center' style='font-family: " & FntNam & "; font-size: " & FntSiz.ToString & "pt;'>"

        WrkStr = WrkStr & "<div align='center'>"

        Return WrkStr
    End Function
    Public Function WebFooter() As String
        Return "</div></body></html>"
    End Function
End Module
