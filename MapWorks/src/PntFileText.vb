' Lets the user import survey points from a plain text file. Open loads the chosen file into the
' raw text box and guesses its layout, Process parses that text into the result grid, and Save
' turns the grid rows into survey points and writes them out. Parsing works either by fixed
' columns, with a start and a width for each field, or by 1-based field numbers in delimited
' lines, and the layout radio buttons choose which; DoGray enables only the inputs that match that
' choice. Layout settings persist in the registry under ObjKey, read on load and written on close.
' The grid is the only hand-off between Process and Save, so Save has nothing to write until
' Process has filled it.
Imports System.IO
Imports DotNetSupp
Public Class PntFileText
    ''' <summary>
    ''' Registry subkey shared by load and close so the settings round-trip; it is also the help key
    ''' passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntFilTxt"

    ''' <summary>
    ''' Reads the file line by line into one string. It picks the split type from the first line
    ''' that holds a comma, a tab or the Other delimiter, tested in that order; once a type is
    ''' picked, later lines are not tested. A file with none of them is treated as fixed-width.
    ''' </summary>
    Private Sub Open_Click(sender As Object, e As System.EventArgs) Handles Open.Click
        If GenStrings.IsValid(PriFil.Text) Then
            If File.Exists(PriFil.Text) = True Then
                Dim SomTxt As String
                Dim txtLin As String
                Dim HavSet As Integer
                Me.Cursor = Cursors.WaitCursor
                GenSystem.DoEvents()
                ' HavSet codes: 0 fixed-width, 1 comma, 2 tab, 3 other; the Select Case below maps
                ' each code to its radio button.
                HavSet = 0
                SomTxt = ""
                Using sr As StreamReader = New StreamReader(PriFil.Text, System.Text.Encoding.Default)
                    Do While sr.Peek() >= 0
                        txtLin = sr.ReadLine()
                        If HavSet = 0 Then
                            ' A line holding both a comma and a tab counts as comma-delimited,
                            ' because the comma is tested first.
                            If InStr(txtLin, ",") Then
                                HavSet = 1
                            ElseIf InStr(txtLin, vbTab) Then
                                HavSet = 2
                            ElseIf GenStrings.IsValid(FldOth.Text) And InStr(txtLin, FldOth.Text) Then
                                HavSet = 3
                            End If
                        End If
                        ' A CRLF is added after a line only once some text has been collected, so
                        ' leading empty lines are dropped and the text ends with a CRLF; Process
                        ' splits on the same CRLF.
                        SomTxt += txtLin
                        SomTxt &= IIf(SomTxt.Length > 0, vbCrLf, "")
                    Loop
                    sr.Close()
                End Using
                Me.RawTxt.SuspendLayout()
                RawTxt.Text = SomTxt
                RawTxt.ResumeLayout()
                Select Case HavSet
                    Case 0
                        Me.TypSpc.Checked = True
                    Case 1
                        Me.TypCom.Checked = True
                    Case 2
                        Me.TypTab.Checked = True
                    Case 3
                        Me.TypOth.Checked = True
                End Select
                ' Setting Checked in code does not raise the Click event that TypEvent handles, so
                ' the enabled state has to be refreshed here.
                DoGray()
                Me.Cursor = Cursors.Default
                GenSystem.DoEvents()
            Else
                MsgBox("Cannot Find File Specified", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            End If
        Else
            MsgBox("No File Specified", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Each field number, start, width and header count is stored exactly as typed, so
    ''' MainForm_Load can put it back next time.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntFld", PntFld.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NorFld", NorFld.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "EasFld", EasFld.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvFld", ElvFld.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DesFld", DesFld.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntBeg", PntBeg.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntWid", PntWid.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NorBeg", NorBeg.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NorWid", NorWid.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "EasBeg", EasBeg.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "EasWid", EasWid.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvBeg", ElvBeg.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvWid", ElvWid.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DesBeg", DesBeg.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DesWid", DesWid.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HdrIgn", HdrIgn.Text)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape (key code 27) closes the form; it arrives here even while a child control has
        ' focus because Load sets KeyPreview.
        If e.KeyCode = 27 Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Dark colours follow the active editor's theme.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If
        ' Header-skip choices 0 to 5; HdrIgn's text is restored from the registry afterwards, so
        ' it shows the saved value rather than the first item.
        Dim Values As List(Of String) = New List(Of String)({"0", "1", "2", "3", "4", "5"})
        Me.HdrIgn.Items.AddRange(Values.ToArray())
        ' Defaults give a fixed-width layout of point in columns 1-8, northing 9-18, easting
        ' 20-29, elevation 30-39 and description 40-69, and delimited fields 1 to 5 in the order
        ' point, northing, easting, elevation, description.
        Me.PntFld.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntFld", "1")
        Me.NorFld.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "NorFld", "2")
        Me.EasFld.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "EasFld", "3")
        Me.ElvFld.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvFld", "4")
        Me.DesFld.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DesFld", "5")
        Me.PntBeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntBeg", "1")
        Me.PntWid.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntWid", "8")
        Me.NorBeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "NorBeg", "9")
        Me.NorWid.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "NorWid", "10")
        Me.EasBeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "EasBeg", "20")
        Me.EasWid.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "EasWid", "10")
        Me.ElvBeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvBeg", "30")
        Me.ElvWid.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvWid", "10")
        Me.DesBeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DesBeg", "40")
        Me.DesWid.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DesWid", "30")
        Me.HdrIgn.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "HdrIgn", "0")
        Me.KeyPreview = True
        ' Enable the inputs for whichever layout button is checked at start-up.
        DoGray()
    End Sub

    Private Sub PriSel_Click(sender As Object, e As EventArgs) Handles PriSel.Click
        Dim openfile As New OpenFileDialog
        openfile.Filter = "All Supported Formats|*.csv;*prn;*.txt|Comma Separated Values File (*.csv)|*.csv|Ascii Printer Files (*.prn)|*.prn|Ascii Text Files (*.txt)|*.txt"
        openfile.Title = "Select Input File"
        If openfile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.PriFil.Text = openfile.FileName
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the grid from RawTxt. Lines that pass IsValid are counted, the first HdrIgn of them
    ''' are skipped as headers, and each remaining line adds one row of point, northing, easting,
    ''' elevation and description.
    ''' </summary>
    Private Sub Process_Click(sender As Object, e As EventArgs) Handles Process.Click
        Dim Delimeter As String
        If GenStrings.IsValid(Me.RawTxt.Text) Then
            Me.ResGrd.Rows.Clear()
            Me.Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            ' Stays empty in fixed-width mode, where the delimiter is not used.
            Delimeter = ""
            If TypCom.Checked = True Then
                Delimeter = ","
            ElseIf TypTab.Checked = True Then
                Delimeter = vbTab
            ElseIf TypOth.Checked = True Then
                Delimeter = FldOth.Text
            End If
            Dim Setup As Short = 0
            Dim Lines As String() = Split(Me.RawTxt.Text, vbCrLf)
            For Each sLine In Lines
                Dim LinSap As String
                Dim NorSap As String
                Dim EasSap As String
                Dim ElvSap As String
                Dim DesSap As String
                If GenStrings.IsValid(sLine) Then
                    ' Setup counts header lines as well, so with HdrIgn 1 the first data row is
                    ' numbered 2 when no point field is given.
                    Setup += 1
                    If Setup > CInt(HdrIgn.Text) Then
                        If TypSpc.Checked Then
                            ' Mid takes a 1-based start and a width, so start 9 with width 10
                            ' returns characters 9 to 18, and Trim strips the padding. When the
                            ' point start is blank, the running line count is used as the point
                            ' number.
                            LinSap = If(GenStrings.IsValid(PntBeg.Text), Trim(Mid(sLine, CInt(PntBeg.Text), CInt(PntWid.Text))), Format(Setup, "0"))
                            NorSap = Trim(Mid(sLine, CInt(NorBeg.Text), CInt(NorWid.Text)))
                            EasSap = Trim(Mid(sLine, CInt(EasBeg.Text), CInt(EasWid.Text)))
                            ' A blank elevation start gives 0.00 and a blank description start
                            ' gives empty text; northing and easting have no fallback.
                            ElvSap = If(GenStrings.IsValid(ElvBeg.Text), Trim(Mid(sLine, CInt(ElvBeg.Text), CInt(ElvWid.Text))), "0.00")
                            DesSap = If(GenStrings.IsValid(DesBeg.Text), Trim(Mid(sLine, CInt(DesBeg.Text), CInt(DesWid.Text))), "")
                        Else
                            ' StringSplitOptions.None keeps empty fields, so field numbers still
                            ' line up when a value is missing: "7,,100" splits into "7", "" and
                            ' "100".
                            Dim Pasing As String() = sLine.Split(Delimeter, StringSplitOptions.None)
                            ' Field numbers are 1-based, hence the minus one: field 3 reads
                            ' Pasing(2).
                            LinSap = If(GenStrings.IsValid(PntFld.Text), Trim(Pasing(CDbl(PntFld.Text) - 1)), Format(Setup, "0"))
                            NorSap = Trim(Pasing(CInt(NorFld.Text) - 1))
                            EasSap = Trim(Pasing(CInt(EasFld.Text) - 1))
                            ElvSap = If(GenStrings.IsValid(ElvFld.Text), Trim(Pasing(CInt(ElvFld.Text) - 1)), "0.00")
                            DesSap = ""
                            If GenStrings.IsValid(DesFld.Text) Then
                                ' The description is read only from lines that reach the
                                ' description field; shorter lines get an empty description.
                                If Pasing.Length >= CInt(DesFld.Text) Then
                                    DesSap = Trim(Pasing(CDbl(DesFld.Text) - 1))
                                End If
                            End If
                        End If
                        ' Save_Click reads the columns back by index 0 to 4, so it relies on this
                        ' order.
                        ResGrd.Rows.Add(LinSap, NorSap, EasSap, ElvSap, DesSap)
                    End If
                End If
            Next
            Me.Cursor = Cursors.Default
            GenSystem.DoEvents()
        Else
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Turns every grid row into a SurveyPoint, with northing, easting and elevation converted by
    ''' CDbl, then writes the whole list to the chosen file in one call to
    ''' PointSupport.PntFileWrite.
    ''' </summary>
    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click
        If ResGrd.Rows.Count > 0 Then
            Dim SaveFile As New SaveFileDialog
            SaveFile.Filter = GenSystem.ExtFilters(PointSupport.PntExportFilters())
            SaveFile.Title = "Save Coordinate File"
            If SaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                ' The progress bar is bumped once per row and stopped before the write, so it
                ' tracks building the list, not writing the file.
                ProgressInit(ActEdt, "Processing: ", ResGrd.Rows.Count)
                Dim WrkLst As List(Of SurveyPoint) = New List(Of SurveyPoint)
                For r = 0 To ResGrd.Rows.Count - 1
                    Dim WrkPnt As SurveyPoint = New SurveyPoint
                    WrkPnt.Point = ResGrd.Item(0, r).Value
                    WrkPnt.Northing = CDbl(ResGrd.Item(1, r).Value)
                    WrkPnt.Easting = CDbl(ResGrd.Item(2, r).Value)
                    WrkPnt.Elevation = CDbl(ResGrd.Item(3, r).Value)
                    WrkPnt.RawDescription = ResGrd.Item(4, r).Value
                    ' The description is passed through unchanged, so the raw and full
                    ' descriptions hold the same text.
                    WrkPnt.FullDescription = WrkPnt.RawDescription
                    WrkLst.Add(WrkPnt)
                    ProgressBump(ActEdt)
                Next
                Me.Cursor = Cursors.Default
                ProgressStop(ActEdt)
                ' A False return is reported to the user, and the grid is left as it is.
                If PointSupport.PntFileWrite(SaveFile.FileName, WrkLst) = False Then
                    MsgBox("Error Creating File:" & vbNewLine & SaveFile.FileName, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                End If
            End If
        Else
            MsgBox("Nothing in Grid to Save", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Each start or width box redraws the ruler marker for its own field on both Enter and Leave;
    ''' the handlers below do the same for the other fields.
    ''' </summary>
    Private Sub DesEvent(sender As Object, e As EventArgs) Handles DesBeg.Enter, DesBeg.Leave, DesWid.Enter, DesWid.Leave
        RangeShow("Des")
    End Sub

    Private Sub EasEvent(sender As Object, e As EventArgs) Handles EasBeg.Enter, EasBeg.Leave, EasWid.Enter, EasWid.Leave
        RangeShow("Eas")
    End Sub

    Private Sub ElvEvent(sender As Object, e As EventArgs) Handles ElvBeg.Enter, ElvBeg.Leave, ElvWid.Enter, ElvWid.Leave
        RangeShow("Elv")
    End Sub

    Private Sub NorEvent(sender As Object, e As EventArgs) Handles NorBeg.Enter, NorBeg.Leave, NorWid.Enter, NorWid.Leave
        RangeShow("Nor")
    End Sub

    Private Sub PntEvent(sender As Object, e As EventArgs) Handles PntBeg.Enter, PntBeg.Leave, PntWid.Enter, PntWid.Leave
        RangeShow("Pnt")
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Any layout button click re-applies the enabled state.
    ''' </summary>
    Private Sub TypEvent(sender As Object, e As EventArgs) Handles TypSpc.Click, TypOth.Click, TypCom.Click, TypTab.Click
        DoGray()
    End Sub

    ''' <summary>
    ''' Fixed-width mode enables the ruler and the start and width boxes and disables the
    ''' field-number boxes; every delimited mode does the reverse. The Other delimiter box is
    ''' enabled only in Other mode.
    ''' </summary>
    Private Sub DoGray()
        If Me.TypSpc.Checked Then
            Me.RulTop.Enabled = True
            Me.RulBot.Enabled = True
            Me.RulBar.Enabled = True
            Me.PntFld.Enabled = False
            Me.NorFld.Enabled = False
            Me.EasFld.Enabled = False
            Me.ElvFld.Enabled = False
            Me.DesFld.Enabled = False
            Me.PntBeg.Enabled = True
            Me.PntWid.Enabled = True
            Me.NorBeg.Enabled = True
            Me.NorWid.Enabled = True
            Me.EasBeg.Enabled = True
            Me.EasWid.Enabled = True
            Me.ElvBeg.Enabled = True
            Me.ElvWid.Enabled = True
            Me.DesBeg.Enabled = True
            Me.DesWid.Enabled = True
        Else
            Me.RulTop.Enabled = False
            Me.RulBot.Enabled = False
            Me.RulBar.Enabled = False
            Me.PntFld.Enabled = True
            Me.NorFld.Enabled = True
            Me.EasFld.Enabled = True
            Me.ElvFld.Enabled = True
            Me.DesFld.Enabled = True
            Me.PntBeg.Enabled = False
            Me.PntWid.Enabled = False
            Me.NorBeg.Enabled = False
            Me.NorWid.Enabled = False
            Me.EasBeg.Enabled = False
            Me.EasWid.Enabled = False
            Me.ElvBeg.Enabled = False
            Me.ElvWid.Enabled = False
            Me.DesBeg.Enabled = False
            Me.DesWid.Enabled = False
        End If
        If Me.TypOth.Checked Then
            Me.FldOth.Enabled = True
        Else
            Me.FldOth.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Draws a marker line showing where one field sits: spaces up to the start column, then the
    ''' field's letter repeated for its width. For a northing start of 9 and width of 10 that gives
    ''' 8 spaces followed by ten N's, covering characters 9 to 18 of a fixed-width line.
    ''' </summary>
    Private Sub RangeShow(UseFld As String)
        Dim BegPos As Integer
        Dim WidDth As Integer
        Dim RulStr As String = ""
        Dim MarStr As String = ""
        Select Case UseFld
            Case "Pnt"
                BegPos = GenStrings.ToInteger(PntBeg.Text)
                WidDth = GenStrings.ToInteger(PntWid.Text)
                MarStr = "P"
            Case "Nor"
                BegPos = GenStrings.ToInteger(NorBeg.Text)
                WidDth = GenStrings.ToInteger(NorWid.Text)
                MarStr = "N"
            Case "Eas"
                BegPos = GenStrings.ToInteger(EasBeg.Text)
                WidDth = GenStrings.ToInteger(EasWid.Text)
                MarStr = "E"
            Case "Elv"
                BegPos = GenStrings.ToInteger(ElvBeg.Text)
                WidDth = GenStrings.ToInteger(ElvWid.Text)
                MarStr = "Z"
            Case "Des"
                BegPos = GenStrings.ToInteger(DesBeg.Text)
                WidDth = GenStrings.ToInteger(DesWid.Text)
                MarStr = "D"
        End Select
        If Me.TypSpc.Checked Then
            ' A start or width that is not positive leaves the previous marker in place.
            If BegPos > 0 And WidDth > 0 Then
                RulStr = StrDup(BegPos - 1, " ") & StrDup(WidDth, MarStr)
                RulBar.Text = RulStr
            End If
        Else
            ' Delimited modes have no column positions, so the marker is cleared.
            RulBar.Text = ""
        End If
    End Sub
End Class
