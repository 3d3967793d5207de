' Shows and edits the named data tables attached to one selected drawing entity, as a two-column
' name/value grid that follows each open document's pickfirst selection. SelChanged reads the
' implied selection, stores a lone entity's ObjectId in ActOid and fills the table list. Choosing
' a table runs FillDataGrid, whose row additions drive ResGrdButtons to enable the toolbar. ObjSav
' writes the grid back through EntityData and can copy matching values into block attributes.
' ActOid and XdaAct are the shared state: drawing work stops while ActOid is invalid, and only
' tables named with an "XD" prefix allow adding, inserting or deleting rows.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' A form that holds no data of its own beyond the three fields below; everything shown is re-read
''' from the drawing on each selection change.
''' </summary>
Public Class EntDataFloat

    ''' <summary>
    ''' The entity now shown in the grid, or ObjectId.Null when the selection is not exactly one
    ''' object, which makes ObjSav and FillDataGrid return at once.
    ''' </summary>
    Private ActOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Serves both as the registry key for saved settings and as the help topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "EntDatEdt"
    ''' <summary>
    ''' True when the chosen table name starts with "XD"; ResGrdButtons and FillDataGrid use it to
    ''' enable the add, insert and delete buttons.
    ''' </summary>
    Private XdaAct As Boolean = False

#Region "Events"
    ''' <summary>
    ''' Every document needs its own handler so the grid follows pickfirst changes in any document;
    ''' SelChanged itself always reads the active editor, not the sender.
    ''' </summary>
    Private Sub AddDocEvents(ByRef PrcDoc As Document)

        'Set events handlers for document
        AddHandler PrcDoc.ImpliedSelectionChanged, AddressOf SelChanged

    End Sub
    Private Sub ClpCut_Click(sender As Object, e As EventArgs) Handles ClpCut.Click

        GenDataGrid.Cut(WrkGrd)

    End Sub
    Private Sub ClpCpy_Click(sender As Object, e As EventArgs) Handles ClpCpy.Click

        GenDataGrid.Copy(WrkGrd)

    End Sub
    Private Sub ClpPst_Click(sender As Object, e As EventArgs) Handles ClpPst.Click

        GenDataGrid.Paste(WrkGrd)

    End Sub
    Private Sub ExpExl_Click(sender As Object, e As EventArgs) Handles ExpExl.Click

        GenDataGrid.SendToExcel(WrkGrd, False)

    End Sub
    Private Sub ExpTbl_Click(sender As Object, e As EventArgs) Handles ExpTbl.Click

        'Lock document
        Using acDocLck As DocumentLock = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument

            SupExtDataGrid.SendToTable(WrkGrd)

        End Using

    End Sub
    Private Sub ExpWrd_Click(sender As Object, e As EventArgs) Handles ExpWrd.Click

        GenDataGrid.SendToWord(WrkGrd, False)

    End Sub
    Private Sub DocCreated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)

        'Add events for document
        AddDocEvents(e.Document)

    End Sub
    ''' <summary>
    ''' Handlers are removed here so the disposed form is no longer called by the document manager
    ''' or by documents that stay open.
    ''' </summary>
    Private Sub MainForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        'Remove add document event handler
        RemoveHandler Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated

        'Remove selection event handlers from open documents
        For Each acDoc As Document In Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager
            ' Detaches SelChanged from each document that is still open.
            RemoveHandler acDoc.ImpliedSelectionChanged, AddressOf SelChanged
        Next

        'Save settings
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SynAtt", SynAtt.Checked)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Set colors
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            ' Runs before any other setup, so the form is shown with the dark colours from the
            ' start.
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        'Set variables
        If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text

        'Create document event handlers
        AddHandler Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated

        'Set documents events for initial document
        With Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager
            ' The documents open when the panel loads were created earlier, so DocumentCreated never
            ' fires for them.
            For Each acDoc As Document In .Cast(Of Document)().ToList()
                ' Hooks selection changes for each document that already exists when the form
                ' loads.
                AddDocEvents(acDoc)
            Next
        End With

        'Retrieve values from registry
        SynAtt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "SynAtt", False))

        'Force update
        SelChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Keeps the table list stretched to the grid width, minus the label and a 10-pixel margin, and
    ''' refits the columns to the new size.
    ''' </summary>
    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        'Adjust control
        TblNam.Width = WrkGrd.Width - TblLbl.Width - 10

        'Set column widths
        WrkGrd.AutoResizeColumns()

    End Sub
    Private Sub ObjSav_Click(sender As Object, e As EventArgs) Handles ObjSav.Click

        'Check validity
        If ActOid.IsValid = False Then Exit Sub

        'Begin transaction
        Using acTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            'Lock document
            Using acDocLck As DocumentLock = SupExtEditor.ActDoc.LockDocument

                'Get edited entity
                Dim acEnt As Entity = ActOid.GetObject(OpenMode.ForWrite)

                'Check grid
                If WrkGrd.Rows.Count > 0 Then

                    ' Keys compare without case and names are trimmed, so two rows whose names differ
                    ' only in case or outer spaces are refused here, as add and insert refuse them.
                    Dim acDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

                    'Build dictionary and reset cells color
                    For J As Integer = 0 To WrkGrd.Rows.Count - 1
                        Dim sKey As String = WrkGrd.Rows(J).Cells(0).Value.ToString.Trim
                        If acDic.ContainsKey(sKey) Then
                            MsgBox("Field Already Exists: " & sKey, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Text)
                            Exit Sub
                        End If
                        Dim sVal As String = ""
                        ' An empty value cell is saved as an empty string, never as a missing key.
                        If WrkGrd.Rows(J).Cells(1).Value <> Nothing Then sVal = WrkGrd.Rows(J).Cells(1).Value.ToString.Trim
                        ' Saving clears the red marking left by WrkGrd_CellEndEdit, but only on
                        ' column 1.
                        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
                            WrkGrd.Item(1, J).Style.ForeColor = Color.FromArgb(240, 240, 240)
                        Else
                            WrkGrd.Item(1, J).Style.ForeColor = SystemColors.WindowText
                        End If
                        acDic.Add(sKey, sVal)
                    Next

                    'Set extension data
                    EntityData.SetDataDict(ActOid, TblNam.Text, acDic)

                    'Get block attributes
                    If TypeOf (acEnt) Is BlockReference AndAlso SynAtt.Checked Then

                        Dim acUpd As Boolean = False
                        Dim acBlkRef As BlockReference = acEnt
                        Dim acAttDic As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(acBlkRef)
                        ' Only grid names that already exist as attribute tags are copied, so no
                        ' attributes are created; acUpd skips the write when none match.
                        For Each acPair As KeyValuePair(Of String, String) In acDic
                            If acAttDic.ContainsKey(acPair.Key) Then
                                acAttDic(acPair.Key) = acDic(acPair.Key)
                                acUpd = True
                            End If
                        Next

                        'Update extended data
                        If acUpd Then SupExtBlockRef.SetAttributes(acBlkRef, acAttDic)

                    End If

                Else

                    'Remove extended data
                    SupExtEntity.XdataDelete(acEnt, "DSMW_XDATA")

                End If

            End Using

            'Commit transaction
            acTrn.Commit()

        End Using

        'Update object contained
        StaLab.Text = "(1) Object Saved"

    End Sub

    Private Sub PrtDat_Click(sender As Object, e As EventArgs) Handles PrtDat.Click

        GenDataGrid.SendToBrowser(WrkGrd, "")

    End Sub
    Private Sub RowAdd_Click(sender As Object, e As EventArgs) Handles RowAdd.Click

        Dim FldNam As String = InputBox("Field Name", "Extended Data")

        ' A cancelled InputBox returns an empty string, so nothing is added.
        If FldNam.Length > 0 Then

            Dim Index As Integer = -1

            For J As Integer = 0 To WrkGrd.Rows.Count - 1
                ' The duplicate test ignores case and outer spaces, while the new row keeps the
                ' name exactly as typed; ObjSav trims it later.
                If WrkGrd.Item(0, J).Value.ToString.Trim.ToUpper = FldNam.Trim.ToUpper Then
                    Index = J
                    Exit For
                End If
            Next

            If Index = -1 Then
                WrkGrd.Rows.Add(New Object() {FldNam, ""})
                WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.RowCount - 1
            Else
                WrkGrd.FirstDisplayedScrollingRowIndex = Index
                MsgBox("Field Already Exists", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Text)
            End If

            ' Opens the current cell for editing without selecting its text, both after an add and
            ' after a duplicate warning.
            WrkGrd.BeginEdit(False)

        End If

        WrkGrd.Focus()

    End Sub
    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click

        GenDataGrid.RowDelete(WrkGrd)

    End Sub
    Private Sub RowDwn_Click(sender As Object, e As EventArgs) Handles RowDwn.Click

        GenDataGrid.MoveRowsDown(WrkGrd)

    End Sub
    Private Sub RowIns_Click(sender As Object, e As EventArgs) Handles RowIns.Click

        Dim FldNam As String = InputBox("Field Name", "Extended Data")

        ' Unlike RowAdd, the name is checked with GenStrings.IsValid before insertion.
        If GenStrings.IsValid(FldNam) Then

            Dim Index As Integer = -1

            For J As Integer = 0 To WrkGrd.Rows.Count - 1
                If WrkGrd.Item(0, J).Value.ToString.Trim.ToUpper = FldNam.Trim.ToUpper Then
                    Index = J
                    Exit For
                End If
            Next

            ' With no current row the new field is appended, as in RowAdd.
            If Index = -1 AndAlso WrkGrd.CurrentRow Is Nothing Then
                WrkGrd.Rows.Add(New Object() {FldNam, ""})
                WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.RowCount - 1
            ElseIf Index = -1 Then
                ' The blank row goes in at the current row's index, pushing the current row down;
                ' with the current row at 3, the new row is 3 and the current row becomes 4, hence
                ' the "- 1" on the next lines.
                WrkGrd.Rows.Insert(WrkGrd.CurrentRow.Index, 1)
                WrkGrd.Item(0, WrkGrd.CurrentRow.Index - 1).Value = FldNam
                WrkGrd.Item(1, WrkGrd.CurrentRow.Index - 1).Value = ""
                WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.CurrentRow.Index - 1
            Else
                WrkGrd.FirstDisplayedScrollingRowIndex = Index
                MsgBox("Field Already Exists", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Text)
            End If

            WrkGrd.BeginEdit(False)

        End If

        WrkGrd.Focus()

    End Sub

    Private Sub RowUpp_Click(sender As Object, e As EventArgs) Handles RowUpp.Click

        GenDataGrid.MoveRowsUp(WrkGrd)

    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub SrtAsc_Click(sender As Object, e As EventArgs) Handles SrtAsc.Click

        GenDataGrid.Sort(WrkGrd, 0, "A")

    End Sub

    Private Sub TblNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblNam.SelectedIndexChanged

        ' Each time a different table is picked the grid is rebuilt from the drawing, dropping
        ' unsaved edits.
        FillDataGrid()

    End Sub

    Private Sub WrkGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit

        'Change color
        WrkGrd.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red

    End Sub

    Private Sub WrkGrd_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEnter

        'Reset
        StaLab.Text = "(1) Objects Selected"

    End Sub

    Private Sub WrkGrd_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles WrkGrd.RowsAdded

        ' Row counts drive the toolbar, so every add or removal, including those from FillDataGrid
        ' and Rows.Clear, refreshes it.
        ResGrdButtons()

    End Sub

    Private Sub WrkGrd_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles WrkGrd.RowsRemoved

        ResGrdButtons()

    End Sub

    Private Sub FillDataGrid()

        'Check validity
        If ActOid.IsValid = False Then Exit Sub

        'Add data pairs
        WrkGrd.Rows.Clear()
        ' The grid may have been disabled by SelChanged when the selection was not a single
        ' object.
        WrkGrd.Enabled = True

        ' Rows appear in the order the dictionary returns its pairs.
        Dim acDic As Dictionary(Of String, String) = EntityData.GetDataDict(ActOid, TblNam.Text)
        For Each acPair As KeyValuePair(Of String, String) In acDic
            WrkGrd.Rows.Add(acPair.Key, acPair.Value)
        Next

        'Set flag
        XdaAct = IIf(TblNam.Text.StartsWith("XD"), True, False)

        'Update buttons
        RowAdd.Enabled = XdaAct
        RowDel.Enabled = XdaAct
        RowIns.Enabled = XdaAct

        'Move focus
        WrkGrd.Focus()

    End Sub

    Private Sub ResGrdButtons()

        'Check rows
        Dim Checked As Boolean = False
        ' Everything except add, insert and delete needs at least one row; those three follow
        ' XdaAct even on an empty grid so the first field can be created.
        If WrkGrd.RowCount > 0 Then Checked = True

        'Enable buttons
        ObjSav.Enabled = Checked
        RowAdd.Enabled = XdaAct
        RowIns.Enabled = XdaAct
        RowDel.Enabled = XdaAct
        RowUpp.Enabled = Checked
        RowDwn.Enabled = Checked
        SrtAsc.Enabled = Checked
        PrtDat.Enabled = Checked
        ExpTbl.Enabled = Checked
        ExpWrd.Enabled = Checked
        ExpExl.Enabled = Checked
        ClpCut.Enabled = Checked
        ClpCpy.Enabled = Checked
        ClpPst.Enabled = Checked

    End Sub

    Private Sub SelChanged(sender As Object, e As EventArgs)

        'Reset
        TblNam.Items.Clear()

        'Check objects
        Dim Checked As Boolean = False

        StaLab.Text = "(0) Objects Selected"

        'Get selected entity
        Dim acPmtObjs As PromptSelectionResult = SupExtEditor.ActEdt.SelectImplied
        ' Value is Nothing when nothing is pickfirst-selected, which falls through to the reset at
        ' the end.
        If acPmtObjs.Value IsNot Nothing Then

            Dim acSelSet As SelectionSet = acPmtObjs.Value
            Dim acObjIds As New ObjectIdCollection(acSelSet.GetObjectIds)
            StaLab.Text = "(" & acObjIds.Count.ToString & ") Objects Selected"

            ' Two or more selected objects only update the count; the grid is cleared as if
            ' nothing were selected.
            If acObjIds.Count = 1 Then

                'Begin transaction
                Using acTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    'Lock document
                    Using acDocLck As DocumentLock = SupExtEditor.ActDoc.LockDocument

                        'Selected
                        ActOid = acObjIds(0)

                        Dim acTblNam As List(Of String) = EntityData.TableList(ActOid)
                        TblNam.Items.AddRange(acTblNam.ToArray)
                        ' An entity with no tables still gets the default extended-data table, so
                        ' a first set of fields can be added and saved.
                        If TblNam.Items.Count = 0 Then TblNam.Items.Add("XD¦DSMW_XDATA")
                        ' This fires TblNam_SelectedIndexChanged, so FillDataGrid runs while this
                        ' transaction and lock are still open.
                        TblNam.SelectedIndex = 0

                        ' Attribute sync is offered only for block references, matching the
                        ' BlockReference check in ObjSav.
                        If ActOid.ObjectClass.Name = "AcDbBlockReference" Then
                            SynAtt.Enabled = True
                        Else
                            SynAtt.Enabled = False
                        End If

                    End Using

                End Using

                'Update grid
                WrkGrd.Enabled = True

                'Enable tollbar
                TooBar.Enabled = True

                ResGrdButtons()

                'Set object qualities
                Checked = True

            End If

        End If

        ' Reached for an empty selection or more than one object; nulling ActOid makes save and
        ' fill do nothing until one entity is selected again.
        If Checked = False Then

            'Update grid
            WrkGrd.Rows.Clear()
            WrkGrd.Enabled = False

            'Disable tollbar
            TooBar.Enabled = False

            ActOid = ObjectId.Null

        End If

    End Sub
#End Region

End Class
