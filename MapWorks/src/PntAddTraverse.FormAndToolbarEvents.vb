' Handles the events of a traverse entry form whose grid, WrkGrd, holds one observation or comment
' per row. On load it restores display and plotting options from the registry under "MapWorks" and
' ObjKey, fills layer and linetype lists from the active drawing, and applies column visibility
' through MenuReact; closing writes the same options back, so each key read on load has a matching
' write. Toolbar buttons load a data file through FileLoad, save the grid either as a ¦-delimited
' DRD file or as a coordinate-only point file, and pass the grid to shared helpers for row
' editing, clipboard and export. CurFil and the caption track the file last opened or saved as
' DRD.
Imports DotNetSupp
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form

    Public WithEvents Label18 As Windows.Forms.Label
    ''' <summary>
    ''' Its text is restored on load with a default of "1.00" and saved back to the registry when
    ''' the form closes.
    ''' </summary>
    Public WithEvents DisScl As Windows.Forms.TextBox

    ''' <summary>
    ''' The grid is disabled while CoordCalc runs so the user cannot edit rows mid-calculation.
    ''' Afterwards the balanced columns are blanked for every row and hidden, so no earlier balanced
    ''' result is left beside the newly computed coordinates.
    ''' </summary>
    Private Sub CalCrd_Click(sender As Object, e As EventArgs) Handles CalCrd.Click
        WrkGrd.Enabled = False
        CoordCalc(0)
        For K As Integer = 0 To WrkGrd.Rows.Count - 1
            ' Rows.Count - 1 is the last index, so the placeholder new row is cleared as well.
            WrkGrd("BalNor", K).Value = ""
            WrkGrd("BalEas", K).Value = ""
            WrkGrd("BalElv", K).Value = ""
        Next
        WrkGrd.Columns("BalNor").Visible = False
        WrkGrd.Columns("BalEas").Visible = False
        WrkGrd.Columns("BalElv").Visible = False
        WrkGrd.Enabled = True
        WrkGrd.Focus()
    End Sub

    ''' <summary>
    ''' Checkbox states and combo texts go back under the same keys MainForm_Load reads. The ShoCom
    ''' state is stored under "ImpCom", and the load reads that key back into ShoCom. The linetype
    ''' combos PltTl2 and PltSl2 are not stored; each load sets them to "Continuous".
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColBsp", ColBsp.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColVer", ColVer.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColIns", ColIns.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColRod", ColRod.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColNor", ColNor.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColEas", ColEas.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColElv", ColElv.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ColDes", ColDes.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcEnt", PrcEnt.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "AutRow", AutRow.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpCom", ShoCom.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTrp", PltTrp.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTp1", PltTp1.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTrl", PltTrl.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTl1", PltTl1.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSsp", PltSsp.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSp1", PltSp1.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSsl", PltSsl.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSl1", PltSl1.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DisScl", DisScl.Text)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing here raises FormClosing, so settings are saved on Escape as on any other close.
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        Me.Text = FrmCap
        ' Column checkboxes default to shown; PrcEnt, AutRow, ShoCom and PltSsl default to off.
        ' The plot layer combos default to "Traverse" when nothing has been stored yet.
        ColBsp.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColBsp", True)
        ColVer.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColVer", True)
        ColIns.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColIns", True)
        ColRod.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColRod", True)
        ColNor.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColNor", True)
        ColEas.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColEas", True)
        ColElv.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColElv", True)
        ColDes.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ColDes", True)
        PrcEnt.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcEnt", False)
        AutRow.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "AutRow", False)
        ShoCom.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ImpCom", False)
        PltTrp.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTrp", True)
        PltTp1.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTp1", "Traverse")
        PltTrl.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTrl", True)
        PltTl1.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTl1", "Traverse")
        PltSsp.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSsp", True)
        PltSp1.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSp1", "Traverse")
        PltSsl.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSsl", False)
        PltSl1.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSl1", "Traverse")
        DisScl.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DisScl", "1.00")
        ' Layer and linetype names are read from the active drawing inside a transaction, which is
        ' committed once the lists are built.
        Using tBeg As Transaction = ActDbs.TransactionManager.StartTransaction
            ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim layername As String() = LayerList(ActDbs, False).ToArray
            Dim linename As String() = LtypeList(ActDbs, False).ToArray
            ' The same layer list feeds all four layer combos, and the linetype list feeds both
            ' linetype combos.
            PltTp1.Items.AddRange(layername)
            PltTl1.Items.AddRange(layername)
            PltTl2.Items.AddRange(linename)
            PltTl2.Text = "Continuous"
            PltSp1.Items.AddRange(layername)
            PltSl1.Items.AddRange(layername)
            PltSl2.Items.AddRange(linename)
            PltSl2.Text = "Continuous"
            tBeg.Commit()
        End Using

        ' Header clicks cannot reorder rows; rows change order only through editing, such as the
        ' move up and move down buttons.
        For K = 0 To WrkGrd.Columns.Count - 1
            WrkGrd.Columns(K).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Setting Checked in code above does not raise the Click events MenuReact handles, so it
        ' is called directly to match column visibility to the restored states.
        MenuReact(Nothing, Nothing)
        ' KeyPreview lets the form's KeyDown see Escape even while a grid cell has focus.
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Each column checkbox drives one grid column, read fresh from all eight checkboxes on every
    ''' call, so one handler serves every click.
    ''' </summary>
    Private Sub MenuReact(sender As Object, e As EventArgs) Handles ColBsp.Click, ColVer.Click, ColIns.Click, ColRod.Click, ColDes.Click, ColNor.Click, ColEas.Click, ColElv.Click
        WrkGrd.Columns("BakPnt").Visible = ColBsp.Checked
        WrkGrd.Columns("VerAng").Visible = ColVer.Checked
        WrkGrd.Columns("InsHgt").Visible = ColIns.Checked
        WrkGrd.Columns("RodHgt").Visible = ColRod.Checked
        WrkGrd.Columns("RawNor").Visible = ColNor.Checked
        WrkGrd.Columns("RawEas").Visible = ColEas.Checked
        WrkGrd.Columns("RawElv").Visible = ColElv.Checked
        WrkGrd.Columns("PntDes").Visible = ColDes.Checked
    End Sub

    ''' <summary>
    ''' Each row button passes WrkGrd to the GenDataGrid helper of the matching name.
    ''' </summary>
    Private Sub RowAdd_Click(sender As Object, e As EventArgs) Handles RowAdd.Click
        GenDataGrid.RowAdd(WrkGrd)
    End Sub

    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
        GenDataGrid.RowDelete(WrkGrd)
    End Sub

    Private Sub RowIns_Click(sender As Object, e As EventArgs) Handles RowIns.Click
        GenDataGrid.RowInsert(WrkGrd)
    End Sub

    Private Sub RowMdn_Click(sender As Object, e As EventArgs) Handles RowMdn.Click
        GenDataGrid.MoveRowsDown(WrkGrd)
    End Sub

    Private Sub RowMup_Click(sender As Object, e As EventArgs) Handles RowMup.Click
        GenDataGrid.MoveRowsUp(WrkGrd)
    End Sub

    Private Sub ShoCom_Click(sender As Object, e As EventArgs) Handles ShoCom.Click
        WrkGrd.SuspendLayout()
        ' The loop stops at Rows.Count - 2, leaving out the last row, which is the placeholder new
        ' row; with 5 rows it visits indexes 0 to 3. Only rows whose ShtCod is "--" change
        ' visibility; other rows stay as they are.
        ProgressInit(SupExtEditor.ActEdt, "Evaluating:", WrkGrd.Rows.Count - 2)
        For K As Integer = 0 To WrkGrd.Rows.Count - 2
            If WrkGrd.Item("ShtCod", K).Value = "--" Then
                WrkGrd.Rows(K).Visible = ShoCom.Checked
            End If
            ProgressBump(SupExtEditor.ActEdt)
        Next
        ProgressStop(SupExtEditor.ActEdt)
        WrkGrd.ResumeLayout()
    End Sub

    Private Sub WrkGrd_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles WrkGrd.DefaultValuesNeeded
        ' New rows start with RecTog ticked.
        e.Row.Cells("RecTog").Value = True
    End Sub

    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        ' Committing as soon as the cell turns dirty makes a checkbox value take effect on the
        ' click itself, not only when the user leaves the cell.
        If WrkGrd.IsCurrentCellDirty Then
            WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub TbrOpn_Click(sender As Object, e As EventArgs) Handles TbrOpn.Click
        Dim FilDlg As New OpenFileDialog
        FilDlg.Filter = "All Supported Formats|*.drd;*.lup;*.prj;*.fbk;*.gsi;*.gts7;*.rw5;*.sdr|" &
            "AASHTO SDMS Project (*.prj)|*.prj|" &
            "Autodesk Fieldbook (*.fbk)|*.fbk|" &
            "AlreMex Raw Data (*.drd)|*.drd|" &
            "Leica GSI Raw File (*.gsi)|*.gsi|" &
            "MinePro Loop File (*.lup)|*.lup|" &
            "Sokkia SDR File (*.sdr)|*.sdr|" &
            "Topcon FC-6/GTS-7 File (*.gts7)|*.gts7|" &
            "Tripod Data Systems (*.rw5)|*.rw5"
        FilDlg.Title = "Select Data Source"
        If FilDlg.ShowDialog() = DialogResult.OK Then
            GenSystem.DoEvents()
            ' CurFil and the caption are set after FileLoad returns, so the caption names the file
            ' just loaded.
            FileLoad(FilDlg.FileName)
            CurFil = FilDlg.FileName
            Me.Text = FrmCap & " - [" & CurFil & "]"
        End If
        WrkGrd.Focus()
        ' Clearing CurrentCell leaves no cell selected after the load.
        WrkGrd.CurrentCell = Nothing
    End Sub

    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
        ' Clearing the rows resets the form to an empty grid; MenuReact reapplies the chosen
        ' column visibility and CurFil is emptied so no file is named in the caption.
        WrkGrd.Enabled = False
        WrkGrd.Rows.Clear()
        MenuReact(Nothing, Nothing)
        Me.Text = FrmCap
        WrkGrd.Enabled = True
        WrkGrd.Focus()
        CurFil = ""
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        If WrkGrd.Rows.Count > 0 Then
            Dim FilDlg As New SaveFileDialog
            FilDlg.Filter = "AlreMex Raw Data (*.drd)|*.drd|" &
                "Autodesk Uploadable File (COORDS ONLY)|*.auf|" &
                "Carlson Survey/SurvCADD CRD (COORDS ONLY)|*.crd|" &
                "Tripod Data Systems CR5 (COORDS ONLY)|*.cr5"
            FilDlg.Title = "Create Data File"
            FilDlg.FilterIndex = 0
            ' An existing file is replaced without a prompt; the DRD branch opens its writer with
            ' append set to False.
            FilDlg.OverwritePrompt = False
            If FilDlg.ShowDialog = DialogResult.OK Then
                Dim FilNam As String = FilDlg.FileName
                ' The extension is upper-cased and its dot removed, so "job.drd" gives "DRD". Any
                ' other extension, including none, goes to the coordinate writer.
                Dim FilTyp As String = IO.Path.GetExtension(FilNam).ToUpper.Replace(".", "")
                If FilTyp = "DRD" Then
                    Using File As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                        ' The layout is a header line, a row count that leaves out the new row,
                        ' then one line per row with every column's trimmed value, hidden columns
                        ' included, joined by "¦". A row with cells "1", " A " and blank writes
                        ' "1¦A¦".
                        File.WriteLine("AlreMex RawData 1.0")
                        File.WriteLine(Format(WrkGrd.Rows.Count - 1))
                        For K As Integer = 0 To WrkGrd.Rows.Count - 2
                            Dim OutLin As String = ""
                            For J As Integer = 0 To WrkGrd.Columns.Count - 1
                                OutLin &= IIf(J = 0, "", "¦")
                                OutLin &= Trim(WrkGrd.Item(J, K).Value)
                            Next
                            File.WriteLine(OutLin)
                        Next
                        File.Close()
                    End Using
                    ' Only a DRD save changes CurFil and the caption; coordinate exports leave
                    ' them naming the earlier file.
                    CurFil = FilNam
                    Me.Text = FrmCap & " - [" & CurFil & "]"
                Else
                    ' Points come from the raw coordinate columns, not the balanced ones, and the
                    ' description fills both the raw and the full description.
                    Dim PntLst As List(Of SurveyPoint) = New List(Of SurveyPoint)
                    For K As Integer = 0 To WrkGrd.Rows.Count - 2
                        Dim DirPnt As SurveyPoint = New SurveyPoint
                        DirPnt.Point = WrkGrd.Item("StoPnt", K).Value
                        ' Rows without numeric raw coordinates, such as comment rows, are skipped,
                        ' because CDbl does not accept blank or non-numeric text. A blank
                        ' elevation keeps its default, as in CoordCalc.
                        If Not (IsNumeric(WrkGrd.Item("RawNor", K).Value) AndAlso IsNumeric(WrkGrd.Item("RawEas", K).Value)) Then Continue For
                        DirPnt.Northing = CDbl(WrkGrd.Item("RawNor", K).Value)
                        DirPnt.Easting = CDbl(WrkGrd.Item("RawEas", K).Value)
                        If IsNumeric(WrkGrd.Item("RawElv", K).Value) Then DirPnt.Elevation = CDbl(WrkGrd.Item("RawElv", K).Value)
                        DirPnt.RawDescription = WrkGrd.Item("PntDes", K).Value
                        DirPnt.FullDescription = WrkGrd.Item("PntDes", K).Value
                        PntLst.Add(DirPnt)
                    Next
                    ' PntFileWrite reports failure by returning False, which is shown as a message
                    ' box; the chosen extension decides the format there.
                    If Not PointSupport.PntFileWrite(FilNam, PntLst) Then MsgBox("Error Writing File", vbExclamation, FrmCap)
                End If
            End If
        End If
        ' Focus returns to the grid whether the save ran, was cancelled, or the grid was empty.
        WrkGrd.Focus()
    End Sub

    ''' <summary>
    ''' Clipboard and export buttons hand the whole grid to shared helpers; table output goes
    ''' through SupExtDataGrid, the others through GenDataGrid.
    ''' </summary>
    Private Sub TbrCut_Click(sender As Object, e As EventArgs) Handles TbrCut.Click
        GenDataGrid.Cut(WrkGrd)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
        ' Help is looked up by the same ObjKey that keys this form's registry settings.
        ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TbrPst_Click(sender As Object, e As EventArgs) Handles TbrPst.Click
        GenDataGrid.Paste(WrkGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

End Class
