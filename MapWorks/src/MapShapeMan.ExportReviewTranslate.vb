' Handles the export, review and translation tabs of the shapefile manager form. Export work
' starts from ExpDic, which maps collection names to lists of drawing object ids. Ticks in ExpLst
' decide which keys land in ExpSho. ExpCol_Click then builds, for each shown collection whose
' properties form a single table, one DataTable in ExpSet, mirrors its columns as check-box nodes
' in ExpTre, and enables ExpPrc. The review handlers list shapefile names from a chosen folder in
' RevFil and pass RevGrd to shared grid helpers for output, while TranslateDict turns the first
' two columns of TrnGrd into a lookup.
Imports MapWorks
Imports System.IO
Imports System.ComponentModel
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports DotNetSupp.GenForms
Imports System.Text.RegularExpressions

Namespace Global.MapWorks
Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form

    '============================
    '*** General Export Events ***
    '============================

    Private Sub ExpCol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpCol.Click
        'Load Tree View And Organize All Data To Export

        If ExpDic.Count > 0 Then

            ' All properties and extended data are read inside this one transaction, which is
            ' committed only after the tree and tables are built.
            Using ModTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ModBeg As Date = Now
                EchoString(ActEdt, "DS> Obtaining Properties & Extended Data ... ", False)
                DoEvents()

                ' The upper-cased drawing name becomes both the DataSet name and the root tree
                ' node, e.g. a drawing named site.dwg gives SITE.
                Dim ShpNam = Path.GetFileNameWithoutExtension(DwgName(ActEdt)).ToUpper()
                ' ShpSet holds every extended data table name, and each one is queried later
                ' against every shown group's objects.
                Dim ShpSet As List(Of String) = EntityData.TableList(ObjectId.Null)
                ' ExpSet is replaced on each run, so results from an earlier build are discarded
                ' rather than merged.
                ExpSet = New DataSet
                ExpSet.DataSetName = ShpNam
                ExpTre.Nodes.Clear()
                ExpTre.SuspendLayout()
                Dim DatNod As TreeNode = ExpTre.Nodes.Add(ShpNam)
                TreeViewExt.HideCheckBox(DatNod)

                'Dictionary Of String Descriptions Keyed By String TableNames
                Dim NonExp As New List(Of String)
                ' Any table whose description contains NOT FOR EXPORT, in any letter case, is
                ' stored upper-cased in NonExp and skipped later, even when the group's objects
                ' carry its data.
                Dim DesDic As Dictionary(Of String, String) = EntityData.GetDescriptions
                For Each Itm In DesDic
                    If Itm.Value.ToUpper().Contains("NOT FOR EXPORT") Then
                        GenStrings.CheckAdd(NonExp, Itm.Key.ToUpper)
                    End If
                Next

                For Each Dve In ExpDic
                    ' Only collections ticked in ExpLst (held in ExpSho) are built; the others get
                    ' no tree node and no table.
                    If ExpSho.Contains(Dve.Key) Then
                        Dim TblNam As String = Dve.Key
                        Dim EntSet As List(Of ObjectId) = Dve.Value
                        Dim GrpNod As TreeNode = DatNod.Nodes.Add(TblNam, TblNam)
                        TreeViewExt.HideCheckBox(GrpNod)

                        'Process Viable Groups Only At This Point
                        Dim GrpLst As New List(Of String)
                        ' FldLst holds the upper-cased names of columns already in TmpTab. Seeding
                        ' it with HANDLE makes any extended data Handle column count as an overlap
                        ' instead of a new column.
                        Dim FldLst As New List(Of String)({"HANDLE"})

                        'Create "SHP" TableName DataTable
                        Dim TmpTab As New System.Data.DataTable
                        TmpTab.TableName = TblNam
                        TmpTab.Columns.Add("Handle", GetType(String))
                        ' Each object gets one row keyed by its handle as upper-case hex, e.g.
                        ' handle value 255 becomes FF; the later merges find rows by this text.
                        For Each DbjId In EntSet
                            Dim NewRow As DataRow = TmpTab.Rows.Add()
                            NewRow.Item("Handle") = DbjId.Handle.Value.ToString("X")
                        Next

                        'Add Object Property Fields
                        Dim PrpNod As TreeNode = GrpNod.Nodes.Add(TblNam & "_PROP", "Object Properties")
                        TreeViewExt.HideCheckBox(PrpNod)
                        Dim PrpSet As DataSet = ExtProperties.GetDataSet(EntSet)
                        ' The merge only runs when the properties come back as exactly one table.
                        ' Any other count is reported as mixed object types, and the collection is
                        ' left out of ExpSet.
                        If PrpSet.Tables.Count = 1 Then
                            Dim ExpTab As System.Data.DataTable = PrpSet.Tables(0)
                            For Each ExpCol As System.Data.DataColumn In ExpTab.Columns
                                If Not ExpCol.ColumnName = "Handle" Then
                                    FldLst.Add(ExpCol.ColumnName.ToUpper)
                                    TmpTab.Columns.Add(ExpCol.ColumnName, ExpCol.DataType)
                                    Dim NewNod As TreeNode = PrpNod.Nodes.Add(TblNam & "_PROP_" & ExpCol.ColumnName, ExpCol.ColumnName)
                                    ' Property column nodes start checked or unchecked to match
                                    ' ExpChp.
                                    NewNod.Checked = ExpChp.Checked 'Reflect Users Select Enable Flag
                                End If
                            Next
                            For Each ExpRow As DataRow In ExpTab.Rows
                                Dim DatHnd As String = ExpRow.Item("Handle")
                                ' Rows are matched by handle text, and a property row whose handle
                                ' matches no row, or more than one, is ignored.
                                Dim RowSet As DataRow() = TmpTab.Select("Handle = '" & DatHnd & "'")
                                If RowSet.Length = 1 Then
                                    For Each PrpCol As System.Data.DataColumn In ExpTab.Columns
                                        RowSet(0)(PrpCol.ColumnName) = ExpRow(PrpCol.ColumnName)
                                    Next
                                End If
                            Next

                            'Next Is The Conglomerated DataTable Translated Into "SHP" TableName Group Level Record DataTable
                            For Each XtrTbl In ShpSet  'Process All XData For Defined Collection Of DataTables
                                Dim ExtTab As System.Data.DataTable = EntityData.GetDataTable(XtrTbl, EntSet, True)
                                ' A data table gets a node and columns only when some object in
                                ' the group has records in it and it is not marked not for export.
                                If ExtTab.Rows.Count > 0 AndAlso Not NonExp.Contains(XtrTbl.ToUpper) Then 'There Are Records Of The Current DataTable In This Group
                                    Dim dtnod As TreeNode = GrpNod.Nodes.Add(XtrTbl & "_DATA", XtrTbl)
                                    TreeViewExt.HideCheckBox(dtnod)
                                    For Each TblCol As System.Data.DataColumn In ExtTab.Columns
                                        ' The first source to supply a column name owns it:
                                        ' properties first, then extended data tables in ShpSet
                                        ' order. A later table with the same upper-cased name adds
                                        ' it to GrpLst, and its values are not copied.
                                        If Not FldLst.Contains(TblCol.ColumnName.ToUpper) Then
                                            'This Is A Field Column That Does Not Exists Yet
                                            FldLst.Add(TblCol.ColumnName.ToUpper)
                                            TmpTab.Columns.Add(TblCol.ColumnName, TblCol.DataType)
                                            Dim TblNod As TreeNode = dtnod.Nodes.Add(TblNam & "_DATA_" & TblCol.ColumnName, TblCol.ColumnName)
                                            ' Columns whose name starts with FEATID always start
                                            ' unchecked; all other data columns follow ExpChd.
                                            If TblCol.ColumnName.ToUpper.StartsWith("FEATID") Then
                                                TblNod.Checked = False
                                            Else
                                                TblNod.Checked = ExpChd.Checked 'Reflect Users Select Enable Flag
                                            End If
                                        Else
                                            'This Is An Overlap Column, Add To Group Ignore List
                                            GrpLst.Add(TblCol.ColumnName.ToUpper)
                                        End If
                                    Next
                                    For Each TblRow As DataRow In ExtTab.Rows
                                        Dim DatHnd As String = TblRow.Item("Handle")
                                        Dim RowSet As DataRow() = TmpTab.Select("Handle = '" & DatHnd & "'")
                                        If RowSet.Length = 1 Then
                                            ' Values are written only for columns this group has
                                            ' not marked as overlaps, so a value set by an earlier
                                            ' source is not overwritten by a later table.
                                            For Each TblCol As System.Data.DataColumn In ExtTab.Columns
                                                If Not TblCol.ColumnName.Equals("Handle") Then
                                                    'Do Not Add Handle Column
                                                    If TmpTab.Columns.Contains(TblCol.ColumnName) Then
                                                        'This Is Definitely Not A Duplicate Column Name
                                                        If Not GrpLst.Contains(TblCol.ColumnName.ToUpper) Then
                                                            'Do Not Add Overlap Records
                                                            RowSet(0)(TblCol.ColumnName) = TblRow(TblCol.ColumnName)
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                            ' TmpTab joins ExpSet only on the single-table path, after every
                            ' extended data table has been merged into it.
                            ExpSet.Tables.Add(TmpTab)
                        Else
                            EchoString(ActEdt, "DS> Error: Collection [" & TblNam & "] Contains Multiple Object Types !!!", True)
                            DoEvents()
                            'Show List Of Actual Multiple Tables Added To Data Set
                            For Each dtb As System.Data.DataTable In PrpSet.Tables
                                ' Each offending table name is echoed under the error line,
                                ' indented by nine spaces.
                                EchoString(ActEdt, StrDup(9, " ") & dtb.TableName, True)
                            Next
                        End If
                    End If
                Next
                ' Layout resumes and the root is expanded so the group nodes are visible.
                ExpTre.ResumeLayout()
                ExpTre.Nodes(0).Expand()
                ExpTre.Nodes(0).EnsureVisible()
                ' The elapsed time since ModBeg is echoed with four decimals, e.g. 1.23456 prints
                ' as 1.2346 Seconds.
                EchoString(ActEdt, "DS> Obtaining Properties & Extended Data ... " & Now.Subtract(ModBeg).TotalSeconds.ToString("0.0000 Seconds"), True)
                DoEvents()
                ModTrn.Commit()
            End Using
            ' ExpPrc is enabled only after a build has run with collected objects present.
            ExpPrc.Enabled = True
        Else
            MsgBox("No Process Objects Collected", MsgBoxStyle.ApplicationModal)
        End If

    End Sub

    ''' <summary>
    ''' Opens a folder browser starting at the drawing's folder. A confirmed choice is written into
    ''' ExpFol, which keeps its old text on cancel.
    ''' </summary>
    Private Sub ExpFol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpSel.Click
        'Select Export Folder
        Using FolDlg As New FolderBrowserDialog
            FolDlg.Description = "Select Folder"
            FolDlg.ShowNewFolderButton = False
            FolDlg.RootFolder = Environment.SpecialFolder.MyComputer
            FolDlg.SelectedPath = DwgPath(ActEdt)
            FolDlg.Description = FolDlg.SelectedPath
            FolDlg.ShowNewFolderButton = True

            'Show Folder Browser
            If FolDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ExpFol.Text = FolDlg.SelectedPath
            End If
        End Using
    End Sub

    Private Sub ExpLst_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ExpLst.ItemCheck
        'Manage ExpDic Entry

        If Not IsInit Then
            ' This is skipped while IsInit is set, so bulk changes do not rebuild on every item.
            ' ItemCheck fires before the list updates, so CheckedItems still holds the old state
            ' and the pending change is applied by hand below.
            ExpSho.Clear()
            For Each ItemChk In ExpLst.CheckedItems
                Dim ItmLbl As String = ItemChk
                ExpSho.Add(ItmLbl)
            Next
            ' A Nothing argument, as sent by ExpNon_Click, rebuilds from CheckedItems alone.
            If Not e Is Nothing Then
                'Cascade Item Change Event
                If e.NewValue = CheckState.Checked Then
                    ExpSho.Add(ExpLst.Items.Item(e.Index).ToString)
                Else
                    ExpSho.Remove(ExpLst.Items.Item(e.Index).ToString)
                End If
            End If

            ' The grid is refilled with the name and object count for each ExpDic key now in
            ' ExpSho, left with no current cell, and sorted ascending on the first column.
            ExpGrd.Rows.Clear()
            If ExpDic.Count > 0 Then
                For Each ColDic In ExpDic
                    If ExpSho.Contains(ColDic.Key) Then
                        ExpGrd.Rows.Add(ColDic.Key, ColDic.Value.Count)
                    End If
                Next
            End If
            ExpGrd.CurrentCell = Nothing
            GenDataGrid.Sort(ExpGrd, 0, "A")
        End If
    End Sub

    Private Sub ExpNon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpNon.Click
        'Uncheck All Items In List
        IsInit = True
        ' IsInit blocks ItemCheck during the loop. One call with Nothing afterwards rebuilds
        ' ExpSho and the grid once from the now empty checked list.
        For Chk = 0 To ExpLst.Items.Count - 1
            ExpLst.SetItemChecked(Chk, False)
        Next
        IsInit = False
        ExpLst_ItemCheck(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' TreeView.Sort orders the nodes by their text at every level.
    ''' </summary>
    Private Sub ExpSrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpSrt.Click
        'Perform Node Sort
        ExpTre.Sort()
    End Sub

    Private Sub ExpTre_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles ExpTre.NodeMouseClick
        'Set Selected Node Value

        Dim IsExp As Boolean = False
        ' The node is found from the current cursor position rather than from e.Node.
        ExpNod = Me.ExpTre.GetNodeAt(ExpTre.PointToClient(Cursor.Position))
        If Not ExpNod Is Nothing Then
            ' Only nodes whose Name contains DATA, PROP or XTRA, as the property and data nodes
            ' built in ExpCol_Click do, open ConMnu, and only on a right click.
            For Each ShtNam In {"DATA", "PROP", "XTRA"}
                If ExpNod.Name.Contains(ShtNam) Then
                    IsExp = True
                End If
            Next
            If IsExp Then
                If Not e.Button = MouseButtons.Left Then
                    If e.Button = MouseButtons.Right Then
                        ConMnu.Show()
                    End If
                End If
            End If
        End If
    End Sub

    '== Specific Shapefile Group Export Functions ==================================================================================================
    Private Function ExpGroupTableName(ByVal GrpNam As String) As String
        'Return Actual Export TableName Portion Stripped Of The Shape Code
        Dim TblNam As String = ""
        ' Names are compared ignoring case. The stored key, not GrpNam, is stripped, and a name
        ' that matches nothing returns an empty string.
        For Each Dv In ExpDic
            If Dv.Key.ToUpper = GrpNam.ToUpper Then
                TblNam = ExpStripShapeCode(Dv.Key)
                Exit For
            End If
        Next
        Return TblNam
    End Function

    Private Function ExpStripShapeCode(ByVal ChkStr As String) As String
        ' The text GenStrings.Extract returns is wrapped back in parentheses, removed, and the
        ' rest trimmed. If it yields L for ROADS (L), the result is ROADS.
        Dim StrCod As String = GenStrings.Extract(ChkStr, "(", ")")
        Dim CodStr As String = "(" & StrCod & ")"
        ChkStr.Replace(CodStr, "").Trim()
        Return ChkStr.Replace(CodStr, "").Trim()
    End Function

    '===============================
    '*** Revision Control Events ***
    '===============================

    Private Sub RevCpy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevCpy.Click
        GenDataGrid.SendToClipboard(RevGrd)
    End Sub

    Private Sub RevFol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevFol.Click
        'Prompt For Shapefile Folder

        Using FolDlg As New FolderBrowserDialog
            FolDlg.Description = "Select Folder"
            FolDlg.ShowNewFolderButton = False
            FolDlg.RootFolder = Environment.SpecialFolder.MyComputer
            FolDlg.SelectedPath = DwgPath(ActEdt)
            FolDlg.Description = FolDlg.SelectedPath

            If FolDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' RevDir and the file list change only when the dialog is confirmed.
                RevDir = FolDlg.SelectedPath
                ' Each .shp file in the chosen folder is listed by name without extension. RevFil
                ' is cleared first and then sorted, and the DwgVue preview is cleared for the new
                ' folder.
                Dim RevLst As New List(Of String)(Directory.GetFiles(RevDir, "*.shp"))
                RevFil.Items.Clear()
                For Each RevTmp In RevLst
                    Dim ShpNam As String = Path.GetFileNameWithoutExtension(RevTmp)
                    RevFil.Items.Add(ShpNam)
                Next
                RevFil.Sorted = True
                GenPanel.ClearAll(DwgVue)
            End If
        End Using
    End Sub

    Private Sub RevSav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevSav.Click
        'Save To File For User Viewing

        GenDataGrid.SendToFile(RevGrd)
    End Sub

    Private Sub RevPrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevPrt.Click
        'Send To Browser File

        GenDataGrid.SendToBrowser(RevGrd, "")
    End Sub

    Private Sub RevTbl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevTbl.Click
        'Send Table To Drawing

        Call SendToTable(RevGrd)
    End Sub

    Private Sub RevExl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevExl.Click
        'Send To Excel Application
        GenDataGrid.SendToExcel(RevGrd, True)
    End Sub

    Private Sub RevWrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevWrd.Click
        'Send To Word Application

        GenDataGrid.SendToWord(RevGrd, True)
    End Sub

    Private Sub RevReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevReg.Click
        'Regenerate Preview Image

        GenPanel.RedrawAll(DwgVue)
    End Sub

    ''' <summary>
    ''' The preview is redrawn after each splitter move so it follows the new panel size.
    ''' </summary>
    Private Sub RevVer_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles RevVer.SplitterMoved
        'Automatically Regenerate Preview Image

        GenPanel.RedrawAll(DwgVue)
    End Sub

    Private Sub RevZoo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevZoo.Click
        'Zoom To Object
    End Sub

    '===============================
    '*** Translation Scheme Load ***
    '===============================

    Private Function TranslateDict() As Dictionary(Of String, String)
        'Convert Translation Data Grid To Dictionary

        Dim XltDic As New Dictionary(Of String, String)
        ' Column 0 gives the key and column 1 the value for each grid row. A repeated key makes
        ' Dictionary.Add throw, and an empty grid gives an empty dictionary.
        For TrnVal = 0 To TrnGrd.RowCount - 1
            XltDic.Add(TrnGrd.Item(0, TrnVal).Value, TrnGrd.Item(1, TrnVal).Value)
        Next
        Return XltDic
    End Function

    ''' <summary>
    ''' The value FileLoad returns is kept in TrnSmt, and the filter limits the dialog to .smt
    ''' files.
    ''' </summary>
    Private Sub TrnLod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrnLod.Click
        'Load Translation Data File

        TrnSmt = GenDataGrid.FileLoad(TrnGrd, "Shapefile Manager Translations (*.smt)", "")
    End Sub

    ''' <summary>
    ''' Uses the same .smt filter as TrnLod, so saved files show up when loading.
    ''' </summary>
    Private Sub TrnSav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrnSav.Click
        'Save Translation Data File

        GenDataGrid.FileSave(TrnGrd, "Shapefile Manager Translations (*.smt)")
    End Sub

    Private Sub TrnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrnAdd.Click
        'Add Translation Row

        GenDataGrid.RowAdd(TrnGrd)
    End Sub

    Private Sub TrnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrnDel.Click
        'Delete Translation Row

        GenDataGrid.RowDelete(TrnGrd)
    End Sub

End Class
End Namespace
