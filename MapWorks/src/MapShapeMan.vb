Imports DotNetSupp
Imports System.IO
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Data.Common
Imports Autodesk.AutoCAD.Colors

Partial Public Class MapShapeMan

#Region "Global objects"

#Region "Variables"

    Private TblPre As String = "XD¦"
    Private IsInit As Boolean = True

    'General
    Private ObjKey As String = "MapShpMan" 'Registry key

    'Importation
    Private ImpDat As New DataSet
    Private ShpLst As New List(Of String)
    ''' <summary>
    ''' Keys use the default comparer, so they are case-sensitive.
    ''' </summary>
    Private LayDic As New Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' One below Integer.MaxValue.
    ''' </summary>
    Private BigPnt As Integer = 2147483646

    'Exportation
    Private ExpSho As New List(Of String) 'List of shapes selected to export
    ''' <summary>
    ''' Kept sorted so groups are listed in name order.
    ''' </summary>
    Private ExpDic As New SortedDictionary(Of String, List(Of ObjectId)) 'To store the correspondence between group name and their cadobjects.
    Private ExpSub As New Dictionary(Of String, String) 'This dictionary will hold the items whose name had to be shortened to export.
    Private ExpSet As New DataSet
    Private ExpNod As TreeNode = Nothing

    'Revision
    Private RevDir As String = Nothing
    Private RevExt As New List(Of Extents2d)

    'Translation
    Private TrnSmt As String = ""

    'Login: the user whose settings apply, e.g. the first number (counting down) of imported points
    Private LgiKey As String = Environment.UserName

    Private Class LoginSetting
        Public PntDsc As Integer
    End Class

    ''' <summary>
    ''' The settings of user UsrKey (registry section "Login" and the user name); PntDsc defaults to
    ''' one below Integer.MaxValue.
    ''' </summary>
    Private Function LoginSet(UsrKey As String) As LoginSetting
        Return New LoginSetting With {.PntDsc = CInt(GenRegistry.RegGetValue("MapWorks", "Login" & UsrKey, "PntDsc", 2147483646))}
    End Function

#End Region

#End Region

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so any setup that touches controls must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form"

    Private Sub MapShapeMan_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The drawing object types a shapefile row may be imported as (ImportObjectType gives the
        ' default of each row; ImpPrc draws each).
        DrwCol.Items.AddRange(New Object() {"Catchment", "CogoPoint", "FeatureLine", "MultiLine", "Parcel", "Point", "Polyline2d", "Polyline3d", "Spline"})
        Dim DwgDir As String = SupExtEditor.DwgPath(ActEdt)
        ' DwgFol is joined directly to file names (Settings.smi), so it ends with a separator.
        DwgFol.Text = If(DwgDir.EndsWith("") OrElse DwgDir.EndsWith("/"), DwgDir, DwgDir & "")
        ImpFol.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ImpFol", DwgDir))
        ExpFol.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ExpFol", DwgDir))
        ImpHyp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ImpHyp", False))
        ImpGrp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ImpGrp", False))
        KeyPreview = True
    End Sub

    Private Sub MapShapeMan_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The export list is filled once the form shows, from the source last chosen.
        ExpSrc.SelectedIndex = Math.Min(CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "ExpSrc", 0)), ExpSrc.Items.Count - 1)
        IsInit = False
    End Sub

    Private Sub MapShapeMan_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpFol", ImpFol.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExpFol", ExpFol.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpHyp", ImpHyp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpGrp", ImpGrp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExpSrc", Math.Max(0, ExpSrc.SelectedIndex))
    End Sub

    Private Sub MapShapeMan_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MapShapeMan_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        GenPanel.RedrawAll(DwgVue)
    End Sub

    Private Sub TabCon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabCon.SelectedIndexChanged
        ' The export list shows the drawing as it is now, so it is rebuilt on entering its tab.
        If TabCon.SelectedTab Is TabExp AndAlso ExpSrc.SelectedIndex >= 0 Then ExpSrc_SelectedIndexChanged(ExpSrc, EventArgs.Empty)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(ActEdt, ObjKey)
    End Sub

#End Region

#Region "Import"

    Private Sub ImpSel_Click(sender As Object, e As EventArgs) Handles ImpSel.Click
        Using FolDlg As New FolderBrowserDialog With {.Description = "Shapefile Folder", .ShowNewFolderButton = False, .SelectedPath = ImpFol.Text}
            If FolDlg.ShowDialog(Me) = DialogResult.OK Then ImpFol.Text = FolDlg.SelectedPath
        End Using
    End Sub

    Private Sub ImpImp_Click(sender As Object, e As EventArgs) Handles ImpImp.Click
        Using FilDlg As New OpenFileDialog With {.Filter = "Shapefile Import Settings (*.smi)|*.smi", .Title = "Load Import Settings", .InitialDirectory = DwgFol.Text}
            If FilDlg.ShowDialog(Me) = DialogResult.OK Then
                ImportLoadSet(FilDlg.FileName)
                ImportMainToGrid()
            End If
        End Using
    End Sub

    Private Sub ImpExp_Click(sender As Object, e As EventArgs) Handles ImpExp.Click
        Using FilDlg As New SaveFileDialog With {.Filter = "Shapefile Import Settings (*.smi)|*.smi", .Title = "Save Import Settings", .InitialDirectory = DwgFol.Text, .FileName = "Settings.smi"}
            If FilDlg.ShowDialog(Me) = DialogResult.OK Then ImportSaveSet(FilDlg.FileName)
        End Using
    End Sub

    Private Sub ImpPrt_Click(sender As Object, e As EventArgs) Handles ImpPrt.Click
        GenDataGrid.SendToBrowser(ImpGrd, "")
    End Sub

    Private Sub ImpTbl_Click(sender As Object, e As EventArgs) Handles ImpTbl.Click
        SendToTable(ImpGrd)
    End Sub

    Private Sub ImpExl_Click(sender As Object, e As EventArgs) Handles ImpExl.Click
        GenDataGrid.SendToExcel(ImpGrd, True)
    End Sub

    Private Sub ImpWrd_Click(sender As Object, e As EventArgs) Handles ImpWrd.Click
        GenDataGrid.SendToWord(ImpGrd, True)
    End Sub

    ''' <summary>A check box or drop-down takes effect at once, not when the cell is left.</summary>
    Private Sub Grid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles ImpGrd.CurrentCellDirtyStateChanged, FldGrd.CurrentCellDirtyStateChanged, PrpGrd.CurrentCellDirtyStateChanged
        Dim DatGrd As DataGridView = CType(sender, DataGridView)
        If DatGrd.IsCurrentCellDirty Then DatGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>A value the cell cannot show (a drawing type not in the list) is left as it is.</summary>
    Private Sub Grid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles ImpGrd.DataError, PrpGrd.DataError
        e.ThrowException = False
    End Sub

    Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click
        For Each FldRow As DataGridViewRow In FldGrd.Rows
            FldRow.Cells(0).Value = True
        Next
    End Sub

    Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click
        For Each FldRow As DataGridViewRow In FldGrd.Rows
            FldRow.Cells(0).Value = False
        Next
    End Sub

    Private Sub FldInv_Click(sender As Object, e As EventArgs) Handles FldInv.Click
        For Each FldRow As DataGridViewRow In FldGrd.Rows
            FldRow.Cells(0).Value = Not CBool(If(IsDBNull(FldRow.Cells(0).Value), False, FldRow.Cells(0).Value))
        Next
    End Sub

    ''' <summary>Adds the chosen property and field to the current file's mapping.</summary>
    Private Sub PrpAdd_Click(sender As Object, e As EventArgs) Handles PrpAdd.Click
        If GenStrings.IsInvalid(PrpNam.Text) OrElse GenStrings.IsInvalid(PrpVal.Text) Then Exit Sub
        For Each PrpRow As DataGridViewRow In PrpGrd.Rows
            If CStr(PrpRow.Cells(0).Value) = PrpNam.Text & ":" Then PrpGrd.Rows.Remove(PrpRow) : Exit For
        Next
        PrpGrd.Rows.Add(PrpNam.Text & ":", PrpVal.Text)
        PrpUpd_Click(sender, e)
    End Sub

    Private Sub PrpDel_Click(sender As Object, e As EventArgs) Handles PrpDel.Click
        If PrpGrd.CurrentCell Is Nothing Then Exit Sub
        PrpGrd.Rows.RemoveAt(PrpGrd.CurrentCell.RowIndex)
        PrpUpd_Click(sender, e)
    End Sub

    ''' <summary>Writes the mapping rows back to the current file's property cell, one "Key:Value" a line.</summary>
    Private Sub PrpUpd_Click(sender As Object, e As EventArgs) Handles PrpUpd.Click
        If ImpGrd.CurrentCell Is Nothing Then Exit Sub
        Dim PrpLst As New List(Of String)
        For Each PrpRow As DataGridViewRow In PrpGrd.Rows
            PrpLst.Add(CStr(PrpRow.Cells(0).Value).TrimEnd(":"c) & ":" & CStr(PrpRow.Cells(1).Value))
        Next
        ImpGrd(PrpCol.Index, ImpGrd.CurrentCell.RowIndex).Value = String.Join(Environment.NewLine, PrpLst)
    End Sub

#End Region

#Region "Review"

    ''' <summary>Shows the fields and records of the shapefile chosen from the reviewed folder.</summary>
    Private Sub RevFil_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RevFil.SelectedIndexChanged
        If RevDir Is Nothing OrElse RevFil.SelectedIndex < 0 Then Exit Sub
        Using ShpObj As New ShapeFile With {.EchoCmds = False}
            ShpObj.Open(Path.Combine(RevDir, RevFil.Text & ".shp"))
            Dim FldTab As New DataTable(RevFil.Text)
            For Each FldNam As String In {"Name", "Type", "Len", "Dec"}
                FldTab.Columns.Add(FldNam, GetType(String))
            Next
            Dim RecTab As New DataTable(RevFil.Text)
            For Each ShpFld As GenDataTable.DataField In ShpObj.FieldList
                FldTab.Rows.Add(ShpFld.FldNam, ShpFld.FldTyp, ShpFld.FldLen, ShpFld.FldDec)
                If Not RecTab.Columns.Contains(ShpFld.FldNam) Then RecTab.Columns.Add(ShpFld.FldNam, GetType(String))
            Next
            For RecIdx As Integer = 0 To ShpObj.Count - 1
                Dim RecRow As DataRow = RecTab.Rows.Add()
                For Each RecPar As KeyValuePair(Of String, String) In ShpObj.ReadData(RecIdx)
                    If RecTab.Columns.Contains(RecPar.Key) Then RecRow(RecPar.Key) = RecPar.Value
                Next
            Next
            RevFld.DataSource = FldTab
            RevGrd.DataSource = RecTab
        End Using
    End Sub

#End Region

End Class
