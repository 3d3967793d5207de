' A Windows form that lists the arc, line, multiline, polyline and spline figures in the active
' drawing by name and builds an HTML summary table of the figure properties ticked in a field
' grid. Load fills the field grid from saved registry rows merged with a fixed default list, then
' selects all matching entities and records each unique name in NamDic, so the other handlers can
' turn a list entry back into an ObjectId. GenReport walks the selected list entries and the
' checked grid rows inside one transaction, appends optional summary rows and passes the table to
' the WebWin browser. The formatting and export handlers reuse the last RepTit, RepHdr and RepTbl.
' Closing writes the splitter widths, summary options and grid rows back to the registry in the
' format Load parses.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class FigSumReport

    ''' <summary>
    ''' Stays True until the end of MainForm_Load, so the formatting handlers skip re-rendering
    ''' while Load sets their controls from the browser's current settings.
    ''' </summary>
    Private IsInit As Boolean = True
    Private RepTit As String = ""
    ''' <summary>
    ''' Header label/value pairs, the report title and the table are kept between calls so the
    ''' formatting handlers can re-render the last report without re-reading the drawing.
    ''' </summary>
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable

    ''' <summary>
    ''' NamDic and OidDic map each unique list name to its entity and back; names are made unique in
    ''' Load before they are added, so neither Add call meets a duplicate key.
    ''' </summary>
    Private NamDic As New Dictionary(Of String, ObjectId)
    Private OidDic As New Dictionary(Of ObjectId, String)
    ''' <summary>
    ''' Filled with every matching entity at Load and replaced by the picked set whenever an
    ''' interactive selection succeeds.
    ''' </summary>
    Private OidLst As List(Of ObjectId)

    ''' <summary>
    ''' Names this form's registry section and its help topic.
    ''' </summary>
    Private ObjKey As String = "FigSumRep"

    Private Sub FigAllNonClick(sender As Object, e As EventArgs) Handles FigNon.Click, FigAll.Click

        ' Both buttons share this handler: the FigAll button selects every entry and the FigNon
        ' button clears every selection.
        For LopFig As Integer = 0 To FigLst.Items.Count - 1
            FigLst.SetSelected(LopFig, sender Is FigAll)
        Next

    End Sub

    Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click

        ' The form is hidden so the user can pick objects in the drawing, and it is shown again
        ' whether or not the selection succeeded.
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        Dim SelFld As New List(Of TypedValue)
        ' DXF group code 0 filters on entity type, so only the listed figure kinds can be picked.
        SelFld.Add(New TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        SupExtEditor.ActEdt().WriteMessage(vbLf & "DS> Select Figures ...")
        Dim ObjFlt As New SelectionFilter(SelFld.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt().GetSelection(ObjFlt)
        If SelRes.Status = PromptStatus.OK Then
            Dim SelOid As New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            ' Each list entry is selected exactly when its entity is in the picked set; picked
            ' objects that have no list entry are ignored.
            For LopFig As Integer = 0 To FigLst.Items.Count - 1
                Dim FigNam As String = CStr(FigLst.Items(LopFig))
                FigLst.SetSelected(LopFig, SelOid.Contains(NamDic(FigNam)))
            Next
            OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)

    End Sub

    Private Sub FigSho_Click(sender As Object, e As EventArgs) Handles FigSho.Click

        ' Selected names are turned into ObjectIds, the view is zoomed to their combined extents,
        ' and the figures stay highlighted until the user answers the command-line prompt.
        If FigLst.SelectedItems.Count > 0 Then
            Dim FigExt As New Extents3d
            ' This local list shadows the form's FigLst control, which is why the loop below names
            ' the control as Me.FigLst.
            Dim FigLst As New List(Of ObjectId)
            Using WrkTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                For Each FigNam As String In Me.FigLst.SelectedItems
                    Dim FigOid As ObjectId = NamDic(FigNam)
                    FigLst.Add(FigOid)
                Next
                FigExt = SupExtEditor.Extents(SupExtEditor.ActEdt(), FigLst)
                SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
                SupExtEditor.ZoomWindow(SupExtEditor.ActEdt(), FigExt.MinPoint, FigExt.MaxPoint, 0.05F)
                For Each FigOid As ObjectId In FigLst
                    CType(FigOid.GetObject(OpenMode.ForRead), Entity).Highlight()
                Next
                ' The prompt blocks here so the highlight stays visible; the answer itself is not
                ' used.
                Dim PmtKey As New PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
                Dim PmtRes As PromptResult = SupExtEditor.ActEdt().GetString(PmtKey)
                ' Unhighlighting happens before the form is shown again, so the drawing returns to
                ' normal display.
                For Each FigOid As ObjectId In FigLst
                    CType(FigOid.GetObject(OpenMode.ForRead), Entity).Unhighlight()
                Next
                SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
                WrkTrn.Commit()
            End Using
        Else
            MsgBox("No Figures Selected!", vbOKOnly + vbExclamation, Me.Text)
        End If

    End Sub

    Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click

        ' Report columns follow grid row order, so moving rows rebuilds the report, but only when
        ' at least one figure is selected.
        GenDataGrid.MoveRowsToBottom(FldGrd)
        If FigLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click

        GenDataGrid.MoveRowsDown(FldGrd)
        If FigLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click

        GenDataGrid.MoveRowsToTop(FldGrd)
        If FigLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click

        GenDataGrid.MoveRowsUp(FldGrd)
        If FigLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    Private Sub GenReport()


        ' With nothing selected no report is built and the previous RepTbl and header stay as they
        ' were.
        If FigLst.SelectedItems.Count > 0 Then

            ' The header is rebuilt on every call, so its date and time record when this report
            ' was produced.
            RepHdr = New Dictionary(Of String, String)
            RepHdr.Add("Drawing:", SupExtEditor.DwgFull(SupExtEditor.ActEdt()))
            RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))

            RepTbl = New DataTable
            RepTbl.Columns.Add("Name", GetType(String))
            ' Field keys in StrLst become text columns, the vertex count becomes an integer column
            ' and every other checked field is treated as a number stored as Double.
            Dim IntLst As New List(Of String)({"FigVtxCnt:"})
            Dim StrLst As New List(Of String)({"FigClsFlg:", "FigDesTxt:", "FigVtxDir:", "FigVtxClk:"})
            For LopFld As Integer = 0 To FldGrd.RowCount - 1
                ' Grid column 0 holds the field key, column 1 the include checkbox and column 2
                ' the column title; only checked rows become columns.
                If FldGrd.Item(1, LopFld).Value = True Then
                    Dim RepCol As DataColumn
                    If StrLst.Contains(CStr(FldGrd.Item(0, LopFld).Value)) Then
                        RepCol = RepTbl.Columns.Add(CStr(FldGrd.Item(2, LopFld).Value), GetType(String))
                    ElseIf IntLst.Contains(CStr(FldGrd.Item(0, LopFld).Value)) Then
                        RepCol = RepTbl.Columns.Add(CStr(FldGrd.Item(2, LopFld).Value), GetType(Integer))
                    Else
                        RepCol = RepTbl.Columns.Add(CStr(FldGrd.Item(2, LopFld).Value), GetType(Double))
                    End If
                    ' The column name is the user's title while the caption keeps the field key,
                    ' which is how the summary pass below finds the values collected for each
                    ' column.
                    RepCol.Caption = CStr(FldGrd.Item(0, LopFld).Value)
                End If
            Next

            ' Values collected per numeric field key, one entry per figure, for the summary rows;
            ' text fields never enter it.
            Dim SumVal As New Dictionary(Of String, List(Of Double))

            Using WrkTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing:", FigLst.SelectedItems.Count - 1)
                For LopFig As Integer = 0 To FigLst.SelectedItems.Count - 1
                    Dim FigNam As String = CStr(FigLst.SelectedItems(LopFig))
                    ' The status label is set and the UI pumped on each figure so progress stays
                    ' visible during a long loop.
                    StaLab.Text = "Evaluating Figure (" & FigNam & ") ... "
                    GenSystem.DoEvents()
                    Dim FigOid As ObjectId = NamDic(FigNam)
                    Dim FigEnt As Entity = CType(FigOid.GetObject(OpenMode.ForRead), Entity)
                    Dim FigPrp As Dictionary(Of String, Object) = GenFigures.GetProperties(FigEnt)
                    Dim RowDtr As DataRow = RepTbl.Rows.Add
                    ' Item1 of the name/description pair goes in the Name column; the row itself
                    ' is already part of RepTbl.
                    RowDtr.Item("Name") = GenFigures.GetNameDesc(FigEnt).Item1
                    For LopFld As Integer = 0 To FldGrd.RowCount - 1
                        If FldGrd.Item(1, LopFld).Value = True Then
                            Dim FldNam As String = CStr(FldGrd.Item(0, LopFld).Value)
                            ' Characters 3 to 8 of the key give the property name, for example
                            ' "FigAreFlt:" gives "AreFlt".
                            Dim PrpNam As String = FldNam.Substring(3, 6)
                            Select Case FldNam
                                Case "FigDesTxt:"
                                    RowDtr.Item(FldGrd.Item(2, LopFld).Value) = FigPrp("FigDes").ToString
                                ' Both direction keys write the same clockwise property, formatted
                                ' as text.
                                Case "FigVtxDir:", "FigVtxClk:"
                                    RowDtr.Item(FldGrd.Item(2, LopFld).Value) = FigPrp("VtxClk").ToString
                                Case "FigClsFlg:"
                                    RowDtr.Item(FldGrd.Item(2, LopFld).Value) = FigPrp("FigCls").ToString
                                ' Numeric fields are written to the row and also added to SumVal;
                                ' for example two figures with areas 10 and 30 leave
                                ' SumVal("FigAreFlt:") holding {10, 30}.
                                Case Else
                                    RowDtr.Item(FldGrd.Item(2, LopFld).Value) = FigPrp.Item(PrpNam)
                                    If Not SumVal.ContainsKey(FldNam) Then
                                        SumVal.Add(FldNam, New List(Of Double)({CDbl(FigPrp.Item(PrpNam))}))
                                    Else
                                        SumVal.Item(FldNam).Add(CDbl(FigPrp.Item(PrpNam)))
                                    End If
                            End Select
                        End If
                    Next
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                Next
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
                StaLab.Text = "Evaluating Figures ... Done."
                GenSystem.DoEvents()
            End Using

            ' Summary rows are added after the figure rows in the fixed order SUM, MIN, MAX, AVG,
            ' one for each ticked option.
            Dim RepLst As New List(Of String)
            If SumBtn.Checked Then RepLst.Add("SUM")
            If MinBtn.Checked Then RepLst.Add("MIN")
            If MaxBtn.Checked Then RepLst.Add("MAX")
            If AvgBtn.Checked Then RepLst.Add("AVG")

            For Each RepStr As String In RepLst
                Dim RowDtr As DataRow = RepTbl.Rows.Add
                ' The braces set summary rows apart from figure names in the Name column.
                RowDtr.Item("Name") = "{" & RepStr & "}"
                For Each RepCol As DataColumn In RepTbl.Columns
                    ' Only columns whose caption is a SumVal key get a value; Name and text
                    ' columns stay empty in summary rows.
                    If SumVal.ContainsKey(RepCol.Caption) Then
                        Select Case RepStr
                            Case "AVG"
                                RowDtr.Item(RepCol.ColumnName) = GenDouble.Average(SumVal(RepCol.Caption))
                            Case "MAX"
                                RowDtr.Item(RepCol.ColumnName) = GenDouble.Maximum(SumVal(RepCol.Caption))
                            Case "MIN"
                                RowDtr.Item(RepCol.ColumnName) = GenDouble.Minimum(SumVal(RepCol.Caption))
                            Case "SUM"
                                RowDtr.Item(RepCol.ColumnName) = GenDouble.Total(SumVal(RepCol.Caption))
                        End Select
                    End If
                Next
            Next

            RepTit = "Figure Summary Report"
            ' The report is rendered into the WebWin browser, and the browser handlers below act
            ' on that rendered copy.
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)

        End If

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The registry values written here are the ones MainForm_Load reads back, under the same
        ' section and keys.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)

        GenRegistry.RegPutValue("MapWorks", ObjKey, "AvgBtn", AvgBtn.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxBtn", MaxBtn.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MinBtn", MinBtn.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SumBtn", SumBtn.Checked)

        ' The row count is stored first so Load knows how many numbered FldNNN entries to read.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FldCnt", FldGrd.RowCount)
        For LopRow As Integer = 0 To FldGrd.RowCount - 1

            Dim FldKey As String = "Fld" & Format(LopRow, "000")
            ' Each row is stored as key without colon, checkbox as 1 or 0 and title, split by "¦";
            ' a ticked area row titled Area2D becomes "FigAreFlt¦1¦Area2D", since CInt(True) is -1
            ' and Math.Abs turns it into 1.
            Dim FldVal As String = FldGrd.Item(0, LopRow).Value.ToString.Replace(":", "") & "¦" & Math.Abs(CInt(FldGrd.Item(1, LopRow).Value)) & "¦" & FldGrd.Item(2, LopRow).Value
            GenRegistry.RegPutValue("MapWorks", ObjKey, FldKey, FldVal)

        Next

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The dark theme is applied only when the editor reports a dark theme.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        For Each FamNam As FontFamily In FontFamily.Families
            HtmFnt.Items.Add(FamNam.Name)
        Next

        ' The current panel widths serve as defaults when no saved widths exist.
        HorSpl.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Width))
        VerSpl.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width))

        ' With no saved settings only the SUM summary row is on.
        AvgBtn.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AvgBtn", False))
        MaxBtn.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxBtn", False))
        MinBtn.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "MinBtn", False))
        SumBtn.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "SumBtn", True))

        ' Saved grid rows are read first and keyed by field key, so a saved checkbox and title win
        ' over the default for the same key.
        Dim ValFld As New Dictionary(Of String, String)
        For LopRow As Integer = 0 To CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "FldCnt", 0)) - 1
            Dim FldVal As String = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "Fld" & Format(LopRow, "000"), ""))
            ' Each saved value is split back into the three parts written at closing: key, flag
            ' and title.
            Dim FldLst As New List(Of String)(FldVal.Split("¦"))
            ValFld.Add(FldLst(0), FldLst(1) & "¦" & FldLst(2))
        Next

        ' The default field list in key¦flag¦title form; a default is used only for keys that have
        ' no saved row.
        Dim ValLst As New List(Of String)
        ValLst.Add("FigAreFlt¦1¦Area2D")
        ValLst.Add("FigClsFlg¦0¦Closed")
        ValLst.Add("FigDesTxt¦0¦Description")
        ValLst.Add("FigElvAvg¦1¦AvgElev")
        ValLst.Add("FigElvMax¦1¦MaxElev")
        ValLst.Add("FigElvMin¦1¦MinElev")
        ValLst.Add("FigElvMed¦1¦MedElev")
        ValLst.Add("FigGrdMin¦1¦MinGrade")
        ValLst.Add("FigGrdMax¦1¦MaxGrade")
        ValLst.Add("FigGrdAvg¦1¦AvgGrade")
        ValLst.Add("FigGrdOvr¦1¦OvrGrade")
        ValLst.Add("FigGrdWgt¦1¦WgtGrade")
        ValLst.Add("FigLenFlt¦1¦Length2D")
        ValLst.Add("FigLenSlp¦1¦Length3D")
        ValLst.Add("FigRatMin¦0¦MinRatio")
        ValLst.Add("FigRatMax¦0¦MaxRatio")
        ValLst.Add("FigRatAvg¦0¦AvgRatio")
        ValLst.Add("FigRatOvr¦0¦OvrRatio")
        ValLst.Add("FigRatWgt¦0¦WgtRatio")
        ValLst.Add("FigSlpMin¦0¦MinSlope")
        ValLst.Add("FigSlpMax¦0¦MaxSlope")
        ValLst.Add("FigSlpAvg¦0¦AvgSlope")
        ValLst.Add("FigSlpOvr¦0¦OvrSlope")
        ValLst.Add("FigSlpWgt¦0¦WgtSlope")
        ValLst.Add("FigVtxCnt¦0¦Vertices")
        ValLst.Add("FigVtxClk¦0¦Clockwise")
        For Each ValStr As String In ValLst
            Dim ValVal As New List(Of String)(ValStr.Split("¦"))
            If Not ValFld.ContainsKey(ValVal(0)) Then
                ValFld.Add(ValVal(0), ValVal(1) & "¦" & ValVal(2))
            End If
        Next

        ' The grid is filled from ValFld, but only keys that match a default entry are added, so a
        ' saved row whose key is not in the default list is dropped.
        For Each FldVal As KeyValuePair(Of String, String) In ValFld
            Dim FldLst As New List(Of String)(FldVal.Value.Split("¦"))
            Dim IsAdd As Boolean = False
            For Each ValStr As String In ValLst
                If ValStr.StartsWith(FldVal.Key) Then
                    IsAdd = True
                    Exit For
                End If
            Next
            If IsAdd Then
                ' The colon is added back to the key, which is the form GenReport and the closing
                ' handler expect in column 0.
                FldGrd.Rows.Add(New Object() {FldVal.Key & ":", GenStrings.ToBoolean(FldLst(0)), FldLst(1)})
            End If
        Next

        Using WrkTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            Dim SelFld As New List(Of TypedValue)
            SelFld.Add(New TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
            SupExtEditor.ActEdt().WriteMessage(vbLf & "DS> Select Figures ...")
            Dim ObjFlt As New SelectionFilter(SelFld.ToArray)
            ' All matching entities in the drawing are gathered without prompting, and the list is
            ' left empty if the selection does not succeed.
            Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt().SelectAll(ObjFlt)
            If SelRes.Status = PromptStatus.OK Then
                OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
                For Each FigOid As ObjectId In OidLst
                    Dim FigNam As String = GenFigures.GetNameDesc(CType(FigOid.GetObject(OpenMode.ForRead), Entity)).Item1
                    ' A figure without a valid name gets a generated key instead, so it can still
                    ' be listed and looked up.
                    If Not GenStrings.IsValid(FigNam) Then
                        FigNam = GenDateTime.DateTimeKey(Nothing)
                        GenSystem.DoEvents()
                    End If
                    ' A repeated name gets a numbered suffix, so every list entry is unique.
                    Dim BasNam As String = FigNam
                    ' A second figure named "Lot" becomes "Lot (2)" and a third "Lot (3)", which
                    ' keeps NamDic, OidDic and the list one-to-one.
                    Dim DupCnt As Integer = 1
                    Do While NamDic.ContainsKey(FigNam)
                        DupCnt += 1
                        FigNam = BasNam & " (" & DupCnt & ")"
                    Loop
                    NamDic.Add(FigNam, FigOid)
                    OidDic.Add(FigOid, FigNam)
                    FigLst.Items.Add(FigNam)
                Next
            End If
            WrkTrn.Commit()
        End Using
        ' Sorting is switched on after all names are added, so the list shows them alphabetically.
        FigLst.Sorted = True

        HtmBdr.Checked = GenBrowser.ReportBorder(WebWin)
        HtmFnt.Text = GenBrowser.ReportFont(WebWin)
        ' Report size and padding are read as 1-based values and mapped to 0-based list indexes,
        ' while the decimals value is used as the index directly.
        HtmSiz.SelectedIndex = GenBrowser.ReportSize(WebWin) - 1
        HtmPad.SelectedIndex = GenBrowser.ReportPadding(WebWin) - 1
        NumDec.SelectedIndex = GenBrowser.ReportDecimals(WebWin)
        UseCom.Checked = GenBrowser.ReportCommas(WebWin)

        ' KeyPreview lets the form see Escape before the focused control, and clearing IsInit
        ' turns on the formatting handlers from here on.
        Me.KeyPreview = True
        IsInit = False

    End Sub

    Private Sub RepGen_Click(sender As Object, e As EventArgs) Handles RepGen.Click

        GenReport()

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged

        ' A checkbox edit is committed at once, so the checked state can be read from the cell's
        ' Value without waiting for the cell to lose focus.
        If FldGrd.IsCurrentCellDirty AndAlso FldGrd.Columns(FldGrd.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell)) Then
            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click

        GenBrowser.SendToBrowser(WebWin)

    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click

        GenBrowser.SendToClipboard(WebWin)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        GenBrowser.SendToExcel(WebWin)

    End Sub

    Private Sub TbrExp_Click(sender As Object, e As EventArgs) Handles TbrExp.Click

        If RepTbl IsNot Nothing Then
            Using DtgTbl As New DataGridView
                ' Turning off the blank new-row line keeps an empty row out of the exported file.
                DtgTbl.AllowUserToAddRows = False
                GenDataGrid.FillFromData(DtgTbl, RepTbl)
                GenDataGrid.SendToFile(DtgTbl)
            End Using
        Else
            MsgBox("No Report Data Generated", vbOKOnly + vbExclamation, Me.Text)
        End If

    End Sub

    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click

        ExtBrowser.SendToMtext(WebWin)

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        WebWin.ShowSaveAsDialog()

    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click

        If RepTbl Is Nothing Then
            MsgBox("No Report Data Generated", vbOKOnly + vbExclamation, Me.Text)
            Return
        End If
        ' The form is hidden while the table is placed in the drawing and shown again afterwards.
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        Using DtgTbl As New DataGridView
            GenDataGrid.FillFromData(DtgTbl, RepTbl)
            SupExtDataGrid.SendToTable(DtgTbl)
        End Using
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        GenBrowser.SendToWord(WebWin)

    End Sub

    Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged

        ' Each formatting handler stores the new setting in the browser and re-renders the stored
        ' report, but only after Load has finished.
        If Not IsInit Then
            GenBrowser.SetReportBorder(WebWin, HtmBdr.Checked)
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If

    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged

        If Not IsInit Then
            GenBrowser.SetReportFont(WebWin, HtmFnt.Text)
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If

    End Sub

    Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged

        If Not IsInit Then
            GenBrowser.SetReportPadding(WebWin, CInt(HtmPad.Text))
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If

    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged

        If Not IsInit Then
            ' Only the first character of the size entry is parsed as the size number.
            GenBrowser.SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If

    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged

        If Not IsInit Then
            GenBrowser.SetReportDecimals(WebWin, CInt(NumDec.Text))
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If

    End Sub

    Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged

        If Not IsInit Then
            GenBrowser.SetReportCommas(WebWin, UseCom.Checked)
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If

    End Sub

End Class
