' Builds a tabular report of the survey points in a chosen point group and shows it as HTML in
' WebWin. FldGrd drives the report: each row holds a key such as "PntNum:", an include toggle and
' a column heading, and the row order sets the column order. Changing the group loads PntLst and,
' when a coordinate system is assigned, CnvPts, then adds grid rows for extended fields and calls
' GenRep_Click to rebuild RepTbl. Reordering or toggling fields also rebuilds the table, while the
' HTML style options only re-render the existing RepHdr and RepTbl. The window layout, tolerance,
' title and non-extended field rows are kept in the registry under ObjKey.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports DotNetSupp.GenBrowser

#Disable Warning IDE1006
Public Class PntInqReport


    ' Class Variables
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Report title, persisted in the registry and edited through HdrTxt.
    ''' </summary>
    Dim RepTit As String = ""
    ''' <summary>
    ''' Label/value pairs shown above the table, rebuilt on every GenRep_Click.
    ''' </summary>
    Dim RepHdr As Dictionary(Of String, String)
    ''' <summary>
    ''' Last built report table, reused by the style handlers and written out by TbrExp_Click.
    ''' </summary>
    Dim RepTbl As DataTable
    Dim RepFtr As Dictionary(Of String, String)
    ''' <summary>
    ''' Points of the current group. GenRep_Click reaches them through the indices returned by
    ''' Points.NameIndex.
    ''' </summary>
    Dim PntLst As New List(Of SurveyPoint)
    ''' <summary>
    ''' Converted positions read as Y for latitude and X for longitude, in the same order as PntLst.
    ''' It stays empty unless Project.SystemAssigned was true when the group loaded.
    ''' </summary>
    Dim CnvPts As New List(Of Point3d)

    ''' <summary>
    ''' Registry key for the saved options, also passed as the help topic.
    ''' </summary>
    Dim ObjKey As String = "PntInqRep"

    ''' <summary>
    ''' Each move button reorders the selected grid rows and then rebuilds the report, because
    ''' RepTbl columns follow grid row order.
    ''' </summary>
    Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click

        GenDataGrid.MoveRowsToBottom(FldGrd)
        GenRep_Click(Nothing, Nothing)

    End Sub

    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click

        GenDataGrid.MoveRowsDown(FldGrd)
        GenRep_Click(Nothing, Nothing)

    End Sub

    Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click

        GenDataGrid.MoveRowsToTop(FldGrd)
        GenRep_Click(Nothing, Nothing)

    End Sub

    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click

        GenDataGrid.MoveRowsUp(FldGrd)
        GenRep_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' A checkbox edit stays uncommitted until the cell is left. Committing it here lets
    ''' GenRep_Click read the new toggle value straight away.
    ''' </summary>
    Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged

        If FldGrd.IsCurrentCellDirty Then

            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            GenRep_Click(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds RepHdr and RepTbl from PntLst and FldGrd, then renders them. Grid column 0 is the
    ''' field key, column 1 the include toggle, and column 2 the heading, which also serves as the
    ''' DataTable column name.
    ''' </summary>
    Private Sub GenRep_Click(sender As Object, e As EventArgs) Handles GenRep.Click

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Get Point List
            If PntLst.Count > 0 Then

                ' Get Alignment
                Dim ThePrf As New Alignments.AlignInfo
                ' Rows come out in the order of this dictionary's string keys. Each value is an
                ' index into PntLst and CnvPts.
                Dim MyPnts As SortedDictionary(Of String, Integer) = Points.NameIndex(PntLst)

                ' Report Header
                RepHdr = New Dictionary(Of String, String)
                RepHdr.Add("Drawing:", DwgFull(ActEdt))
                RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))
                RepHdr.Add("Group:", GrpLst.Text)

                ' The station, offset and name columns only get values when an alignment is
                ' selected.
                If AliLst.SelectedIndex > -1 Then

                    RepHdr.Add("Alignment:", AliLst.Text.Replace("<none> | ", ""))
                    ThePrf = Alignments.GetInfo(AliLst.Text)

                End If

                RepTbl = New DataTable

                ' Keys listed here, plus every "X:" extended field, become string columns. All
                ' other keys, such as the coordinates and "AliOfs:", become Double columns.
                Dim Variabls As New List(Of String) From {"AliSta:", "AliNam:", "PntNum:", "PntDes:", "PntRaw:", "PntLat:", "PntLon:", "PntLay:"}

                ' Report Table Columns
                For Count As Integer = 0 To FldGrd.RowCount - 1

                    If FldGrd.Item(1, Count).Value = True Then

                        Dim Label As String = FldGrd.Item(0, Count).Value

                        If Variabls.Contains(Label) Or Label.StartsWith("X:") Then

                            RepTbl.Columns.Add(FldGrd.Item(2, Count).Value, GetType(String))

                        Else

                            RepTbl.Columns.Add(FldGrd.Item(2, Count).Value, GetType(Double))

                        End If

                    End If

                Next

                ' Report Table Rows
                Dim RowCount As Integer = 0

                ' One row is added per entry of MyPnts, with a cell only for each toggled field.
                For Each Indx As KeyValuePair(Of String, Integer) In MyPnts

                    ' Current Point
                    Dim ThePnt As SurveyPoint = PntLst.Item(Indx.Value)

                    ' Alignment Calculations
                    Dim InTol As Boolean = False
                    Dim AliSta As Double
                    Dim AliOfs As Double

                    If AliLst.SelectedIndex > -1 Then

                        ' InTol is set only when StationOffset succeeds and the absolute offset is
                        ' within TolVal. For example, with TolVal 250 an offset of -300 leaves the
                        ' station, offset and name cells empty for that point.
                        If Alignments.StationOffset(ThePrf.HorOid, ThePnt.Northing, ThePnt.Easting, AliSta, AliOfs) Then

                            If Math.Abs(AliOfs) <= TolVal.Value Then InTol = True

                        End If

                    End If

                    ' Populate Data Row
                    Dim DatRow As DataRow = RepTbl.Rows.Add

                    For Count As Integer = 0 To FldGrd.RowCount - 1

                        ' Check for Toggle
                        If FldGrd.Item(1, Count).Value = True Then

                            ' Process Unique Variables First
                            Dim Label As String = FldGrd.Item(0, Count).Value

                            Select Case Label

                                Case "AliSta:"

                                    ' The format puts a literal "+" before the last two integer
                                    ' digits. With NumDec "2", the format is "0+00.00" and a
                                    ' station of 1234.567 prints as "12+34.57".
                                    If InTol Then DatRow(FldGrd.Item(2, Count).Value) = AliSta.ToString("0+00." & StrDup(GenStrings.ToInteger(NumDec.Text), "0"))

                                Case "AliOfs:"

                                    If InTol Then DatRow(FldGrd.Item(2, Count).Value) = AliOfs

                                Case "AliNam:"

                                    If InTol Then DatRow(FldGrd.Item(2, Count).Value) = AliLst.Text.Replace("<none> | ", "")

                                Case "PntNum:"

                                    DatRow(FldGrd.Item(2, Count).Value) = ThePnt.Point

                                Case "PntNor:"

                                    DatRow(FldGrd.Item(2, Count).Value) = ThePnt.Northing

                                Case "PntEas:"

                                    DatRow(FldGrd.Item(2, Count).Value) = ThePnt.Easting

                                Case "PntElv:"

                                    DatRow(FldGrd.Item(2, Count).Value) = ThePnt.Elevation

                                Case "PntRaw:"

                                    DatRow(FldGrd.Item(2, Count).Value) = ThePnt.RawDescription

                                Case "PntDes:"

                                    DatRow(FldGrd.Item(2, Count).Value) = ThePnt.FullDescription

                                Case "PntLat:"

                                    ' CnvPts follows PntLst order, so it is read by Indx.Value
                                    ' like the point itself, not by output row position.
                                    If CnvPts.Count > 0 Then DatRow(FldGrd.Item(2, Count).Value) = FmtLatitude(CnvPts(Indx.Value).Y, 2)

                                ' Both latitude and longitude cells stay empty when no conversion
                                ' was done.
                                Case "PntLon:"

                                    If CnvPts.Count > 0 Then DatRow(FldGrd.Item(2, Count).Value) = FmtLongitude(CnvPts(Indx.Value).X, 2)

                                Case "PntLay:"

                                    DatRow(FldGrd.Item(2, Count).Value) = ThePnt.Layer

                                Case Else ' Remaining Variables

                                    ' An extended value is written only when the point's Extended
                                    ' dictionary has a key equal to the column heading, which
                                    ' holds the field name added by GrpLst_SelectedIndexChanged.
                                    If Label.StartsWith("X:") AndAlso ThePnt.Extended.Count > 0 Then

                                        Dim Field As String = FldGrd.Item(2, Count).Value

                                        If ThePnt.Extended.ContainsKey(Field) Then

                                            DatRow(FldGrd.Item(2, Count).Value) = ThePnt.Extended.Item(Field)

                                        End If

                                    End If

                            End Select

                        End If

                    Next

                    ' Next Row
                    RowCount += 1

                Next

                ' Send to Report
                ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

            Else

                ' An empty group clears the browser instead of leaving the previous report shown.
                WebWin.Navigate("about:blank")
                MsgBox("Group Contain No Points", vbExclamation, Me.Text)

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Reloads PntLst for the chosen group and rebuilds the extended-field rows. It is skipped
    ''' while IsInit is set, so MainForm_Shown makes the first call.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged

        If Not IsInit Then

            ' Remove Existing Extended Rows
            For Indx As Integer = FldGrd.Rows.Count - 1 To 0 Step -1

                If FldGrd.Rows(Indx).Tag = "X" Then

                    FldGrd.Rows.RemoveAt(Indx)

                End If

            Next

            ' Add Extended Rows
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                PntLst = Points.GetGroup(GrpLst.Text)

                If PointList.HasExtended(PntLst) Then

                    Dim Variabls As List(Of String) = PointList.FieldList(PntLst, True)

                    For Count As Integer = 0 To Variabls.Count - 1

                        ' Extended rows get keys "X:0000:", "X:0001:" and so on, start untoggled,
                        ' and carry the field name as the heading. The "X" tag lets this handler
                        ' remove them and lets FormClosing skip them.
                        Dim Indx As Integer = FldGrd.Rows.Add("X:" & Count.ToString("0000") & ":", False, Variabls.Item(Count))

                        FldGrd.Rows(Indx).Tag = "X"

                    Next

                End If

                ' Convert List to Lat/Lon
                If Project.SystemAssigned Then

                    ' Only each point's Location is converted. The result keeps PntLst order,
                    ' which GenRep_Click relies on.
                    CnvPts = Project.ToLatLon(PntLst.Select(Function(Pnt) Pnt.Location).ToList, False)

                End If

                ' Update Report
                Trans.Commit()

            End Using

            GenRep_Click(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' An InputBox cancel returns an empty string. The title changes only when GenStrings.IsValid
    ''' accepts the trimmed input, so the old title is kept otherwise.
    ''' </summary>
    Private Sub HdrTxt_Click(sender As Object, e As EventArgs) Handles HdrTxt.Click

        ' Get User Input
        Dim Title As String = InputBox("Enter the text contents to use for the report title.  To create a new line use the html <br> tag, here is a three line example." & vbCrLf & vbCrLf &
                                       "ABC Inc.<br>123 Main<br>Anytown, DC 12345",
                                       Me.Text, RepTit).Trim

        If GenStrings.IsValid(Title) Then

            ' Reload Report
            RepTit = Title
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

        End If

    End Sub

    ''' <summary>
    ''' This fires before child controls handle the key because Load sets KeyPreview.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Cancel Close Form
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' Each non-extended grid row is saved as "Fld000", "Fld001" and so on, with the value
    ''' "key¦toggle¦heading" and the colon removed from the key. FldCnt records how many rows were
    ''' written.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Save Options
        RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        RegPutValue("MapWorks", ObjKey, "RepTit", RepTit)

        Dim Count As Integer = 0

        For Indx As Integer = 0 To FldGrd.RowCount - 1

            If FldGrd.Rows(Indx).Tag <> "X" Then

                Dim AryKey As String = "Fld" & Format(Count, "000")
                ' VB's CInt(True) is -1, so Math.Abs stores a checked toggle as 1 and an unchecked
                ' one as 0.
                Dim AryVal As String = FldGrd.Item(0, Indx).Value.ToString.Replace(":", "") & "¦" &
                                       Math.Abs(CInt(FldGrd.Item(1, Indx).Value)) & "¦" &
                                       FldGrd.Item(2, Indx).Value
                RegPutValue("MapWorks", ObjKey, AryKey, AryVal)

                Count += 1

            End If

        Next

        RegPutValue("MapWorks", ObjKey, "FldCnt", Count)

    End Sub

    ''' <summary>
    ''' Restores saved options and fills the controls while IsInit is still true, so the change
    ''' handlers that fire during setup do not render a report.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Dark Theme
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        ' Window Title
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' HTML Font Names
        For Each Typ As FontFamily In FontFamily.Families

            HtmFnt.Items.Add(Typ.Name)

        Next

        ' Retrieve Options
        VerSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        TolVal.Value = RegGetValue("MapWorks", ObjKey, "TolVal", 250.0)
        RepTit = RegGetValue("MapWorks", ObjKey, "RepTit", "Point Report")

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            ' From Registry
            Dim Temp As New Dictionary(Of String, String)
            ' Subtracting one turns the saved count into the loop's upper bound. A count of 0
            ' gives -1, and the loop then does not run.
            Dim FldCnt As Integer = CInt(RegGetValue("MapWorks", ObjKey, "FldCnt", 0)) - 1

            For Count As Integer = 0 To FldCnt

                Dim AryKey As String = "Fld" & Format(Count, "000")
                Dim AryVal As String = RegGetValue("MapWorks", ObjKey, AryKey, "")
                Dim ValAry As New List(Of String)(AryVal.Split("¦"))

                ' Rebuilds the "toggle¦heading" value keyed by the field name saved by
                ' FormClosing.
                Temp.Add(ValAry.Item(0), ValAry.Item(1) & "¦" & ValAry.Item(2))

            Next

            ' Add Missing
            Dim Alignment As List(Of String) = Alignments.GetList
            If Alignment.Count > 0 Then

                AliLst.Items.AddRange(Alignment.ToArray)

            Else

                ' With no alignments, the alignment and tolerance controls are disabled, so AliLst
                ' never gets a selection and the station columns stay empty.
                AliLbl.Enabled = False
                AliLst.Enabled = False
                TolLbl.Enabled = False
                TolVal.Enabled = False

            End If

            ' Default field rows as "key¦toggle¦heading". A default is only added when the
            ' registry did not already supply that key, so saved toggles and headings win.
            Dim Missing As New List(Of String) From {"PntNum¦1¦Point", "PntNor¦1¦Northing", "PntEas¦1¦Easting", "PntElv¦1¦Elevation", "PntDes¦1¦Description",
                                                     "PntRaw¦0¦Raw Description", "PntLat¦0¦Latitude", "PntLon¦0¦Longitude", "PntLay¦0¦Layer",
                                                     "AliSta¦0¦Station", "AliOfs¦0¦Offset", "AliNam¦0¦Alignment"}

            For Each Current As String In Missing

                Dim ValAry As New List(Of String)(Current.Split("¦"))

                If Not Temp.ContainsKey(ValAry.Item(0)) Then Temp.Add(ValAry.Item(0), ValAry.Item(1) & "¦" & ValAry.Item(2))

            Next

            ' Add to DataGridView
            For Each Item As KeyValuePair(Of String, String) In Temp

                Dim Varys As New List(Of String)(Item.Value.Split("¦"))
                ' The colon stripped on save is put back. The "1" or "0" toggle text converts to
                ' Boolean through CType.
                FldGrd.Rows.Add(Item.Key & ":", CType(Varys.Item(0), Boolean), Varys.Item(1))

            Next

            ' Populate Control Lists
            GrpLst.Items.AddRange(Points.GroupNames.ToArray)

        End Using

        ' Current Settings
        HtmBdr.Checked = ReportBorder(WebWin)
        ' The style controls are set from the browser's current report settings. Size and padding
        ' store a 1-based value against a 0-based list index, while NumDec's index equals the
        ' number of decimals.
        HtmFnt.Text = ReportFont(WebWin)
        HtmSiz.SelectedIndex = ReportSize(WebWin) - 1
        HtmPad.SelectedIndex = ReportPadding(WebWin) - 1
        NumDec.SelectedIndex = ReportDecimals(WebWin)
        UseCom.Checked = ReportCommas(WebWin)

        ' _All Points
        GrpLst.Text = "_All Points"

        ' Final Setup
        Me.KeyPreview = True
        IsInit = False

    End Sub

    ''' <summary>
    ''' DoEvents lets the form finish painting before the first group load and report build.
    ''' Clearing CurrentCell then leaves no grid cell selected.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Queue Report
        DoEvents()
        GrpLst_SelectedIndexChanged(Nothing, Nothing)
        FldGrd.CurrentCell = Nothing

    End Sub

    ''' <summary>
    ''' The form is hidden while Points.GroupMakeTemp runs and shown again afterwards. On success,
    ''' "TempPointGroup" is added to the list if missing and selected as the report group.
    ''' </summary>
    Private Sub PriTmp_Click(sender As Object, e As EventArgs) Handles PriTmp.Click

        ' Return to Drawing
        FormHide(ActEdt, Me, False)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            If Points.GroupMakeTemp() Then GenForms.CheckAdd(GrpLst, "TempPointGroup") : GrpLst.Text = "TempPointGroup"

            Trans.Commit()

        End Using

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click

        SendToBrowser(WebWin)

    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click

        SendToClipboard(WebWin)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        SendToExcel(WebWin)

    End Sub

    Private Sub TbrExp_Click(sender As Object, e As EventArgs) Handles TbrExp.Click

        Using Dialog As New SaveFileDialog

            With Dialog

                .Filter = "All Supported Formats|*.csv;*.dbf;*.xml" & "|" &
                          "Comma Separated Values File (*.csv)|*.csv" & "|" &
                          "dBase III Database (*.dbf)|*.dbf" & "|" &
                          "Extensible Markup Language (*.xml)|*.xml"
                .Title = "Specify Output File"

                If .ShowDialog = DialogResult.OK Then

                    ' FilterIndex is 1-based, so both "All Supported Formats" and the CSV filter
                    ' save as CSV whatever extension the file name has.
                    Select Case .FilterIndex

                        Case 1, 2

                            SaveCSV(RepTbl, .FileName)

                        Case 3

                            SaveDBF(RepTbl, .FileName)

                        Case 4

                            SaveXML(RepTbl, .FileName)

                    End Select

                End If

            End With

        End Using

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        WebWin.ShowSaveAsDialog()

    End Sub

    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click

        ExtBrowser.SendToMtext(WebWin)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        SendToWord(WebWin)

    End Sub

    ''' <summary>
    ''' The style handlers store the new setting in WebWin and re-render the existing tables without
    ''' rebuilding them.
    ''' </summary>
    Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged

        If Not IsInit Then

            SetReportBorder(WebWin, HtmBdr.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

        End If

    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged

        If Not IsInit Then

            SetReportFont(WebWin, HtmFnt.Text)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

        End If

    End Sub

    Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged

        If Not IsInit Then

            SetReportPadding(WebWin, CInt(HtmPad.Text))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

        End If

    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged

        If Not IsInit Then

            ' Only the first character of the size item is parsed as the size number.
            SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

        End If

    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged

        If Not IsInit Then

            SetReportDecimals(WebWin, CInt(NumDec.Text))
            ' Decimals also shape the station text built into RepTbl, so this handler rebuilds the
            ' table instead of only re-rendering it.
            GenRep.PerformClick()

        End If

    End Sub

    Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged

        If Not IsInit Then

            SetReportCommas(WebWin, UseCom.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

        End If

    End Sub

End Class
#Enable Warning IDE1006
