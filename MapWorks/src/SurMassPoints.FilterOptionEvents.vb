' Supports the mass-points form's option panels. Each "App" check box switches its group of
' controls on or off. The boundary and polyline buttons hide the form while the user picks objects
' in the drawing, then show it again, and keep the picks in BndPts, BndExt and ThkLst. The class
' grid buttons edit the use column, and the output picker rejects source files and sets FilOpt and
' OutFmt. On closing, every setting is written to the registry under ObjKey.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Partial Public Class SurMassPoints
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are declared WithEvents so Handles clauses can bind to them; fourteen of them
    ''' are enabled or disabled only through the check-box handlers below.
    ''' </summary>
    Public WithEvents BndLbl As Label
    Public WithEvents IntLb1 As Label
    Public WithEvents MinLbl As Label
    Public WithEvents MaxLbl As Label
    Public WithEvents AppLbl As Label
    Public WithEvents FacOpt As ComboBox
    Public WithEvents ValLbl As Label
    Public WithEvents IntLb2 As Label
    Public WithEvents TolLbl As Label
    Public WithEvents ExtFil As TextBox
    Public WithEvents OutPts As RadioButton
    Public WithEvents OutFil As RadioButton
    Public WithEvents OutTin As RadioButton
    Public WithEvents DisLb1 As Label
    Public WithEvents DisLb2 As Label
    Public WithEvents DisRel As ComboBox
    Public WithEvents OutGrd As RadioButton
    Public WithEvents DisMod As ComboBox
    Public WithEvents TinBrk As Button
    Public WithEvents DisBds As Button

    ''' <summary>
    ''' Enables or disables the label, pick button and segment input together. Unchecking does not
    ''' clear BndPts or BndExt, so a boundary picked earlier stays stored.
    ''' </summary>
    Private Sub BndApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BndApp.CheckedChanged
        BndLbl.Enabled = BndApp.Checked
        BndSel.Enabled = BndApp.Checked
        IntLb1.Enabled = BndApp.Checked
        BndSeg.Enabled = BndApp.Checked
    End Sub
    ''' <summary>
    ''' The form is hidden so the user can pick in the drawing, and it is shown again at the end
    ''' whether or not the pick succeeds.
    ''' </summary>
    Private Sub BndSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BndSel.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select a closed Circle, Mline, Polyline or Spline object ...", True)
        Dim TheOpt As New PromptEntityOptions(vbLf & "DS> Select Boundary: ")
        TheOpt.SetRejectMessage(vbLf & "DS> Selection Error !!!")
        ' Passing True for exact match means classes derived from these types are rejected.
        TheOpt.AddAllowedClass(GetType(Circle), True)
        TheOpt.AddAllowedClass(GetType(Mline), True)
        TheOpt.AddAllowedClass(GetType(Polyline), True)
        TheOpt.AddAllowedClass(GetType(Polyline2d), True)
        TheOpt.AddAllowedClass(GetType(Polyline3d), True)
        TheOpt.AddAllowedClass(GetType(Spline), True)
        Dim TheRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(TheOpt)
        If TheRes.Status = PromptStatus.OK Then
            Using SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim TheObj As Entity = TheRes.ObjectId.GetObject(OpenMode.ForWrite)
                ' The BndSeg text is converted to a double and passed through PointParms, so the
                ' segment setting at pick time shapes the boundary points.
                BndPts = SupExtEntity.Points(TheObj, New PointParms(GenStrings.ToDouble(BndSeg.Text)))
                BndExt = TheObj.GeometricExtents
                ' An empty point list is reported as an inactive boundary, but BndExt is still
                ' replaced.
                If BndPts.Count = 0 Then MsgBox("Invalid Selection, Boundary Inactive", MsgBoxStyle.Exclamation, Text)
            End Using
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub
    Private Sub ClaAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaAll.Click
        ' Column 0 holds the use check box, so this marks every class row as used.
        For Prp As Integer = 0 To ClaGrd.RowCount - 1
            ClaGrd.Item(0, Prp).Value = True
        Next Prp
    End Sub
    ''' <summary>
    ''' Commits check-box edits at once so a click changes the cell value without leaving the cell;
    ''' edits in other column types stay pending.
    ''' </summary>
    Private Sub ClaGrd_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaGrd.CurrentCellDirtyStateChanged
        If ClaGrd.IsCurrentCellDirty Then
            If ClaGrd.Columns.Item(ClaGrd.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell)) Then ClaGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub ClaInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaInv.Click
        For Prp As Integer = 0 To ClaGrd.RowCount - 1
            ' Not is applied to the cell's Object value, so each row flips to the opposite of its
            ' current state.
            ClaGrd.Item(0, Prp).Value = Not ClaGrd.Item(0, Prp).Value
        Next Prp
    End Sub
    Private Sub ClaNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaNon.Click
        For Prp As Integer = 0 To ClaGrd.RowCount - 1
            ClaGrd.Item(0, Prp).Value = False
        Next Prp
    End Sub
    Private Sub ClaRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaRes.Click
        Dim TheUse As Boolean
        Dim TheName, TheColor, TheLayer As String
        ' Rebuilds the grid from scratch with 256 rows, classes 0 to 255, from the ClassGrid
        ' defaults; any user edits are discarded.
        ClaGrd.Rows.Clear()
        For Prp As Integer = 0 To 255
            TheName = ClassGridName(Prp)                 ' Get Class Name
            ' Only class 2 starts selected; for example, row 2 becomes True with text "2 "
            ' followed by its name.
            TheUse = CBool(IIf(Prp = 2, True, False))    ' Set Use to True for Class 2, False for Others
            TheLayer = ClassGridLayer(Prp)               ' Layer for that Class
            TheColor = ClassGridColor(Prp).ToString      ' Color converted to String
            ClaGrd.Rows.Add(TheUse, Prp.ToString & " " & TheName, TheLayer, TheColor)
        Next Prp
        ' Clearing the current cell leaves no row highlighted after the rebuild.
        ClaGrd.CurrentCell = Nothing
    End Sub
    Private Sub DisApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisApp.CheckedChanged
        ' Enables or disables the whole distance group, including the polyline pick button.
        DisLb1.Enabled = DisApp.Checked
        DisTol.Enabled = DisApp.Checked
        DisBds.Enabled = DisApp.Checked
        DisLb2.Enabled = DisApp.Checked
        DisRel.Enabled = DisApp.Checked
        DisMod.Enabled = DisApp.Checked
    End Sub
    Private Sub DisBds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisBds.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim specs As New List(Of TypedValue)
        ' The DXF start-type filter admits only lightweight polylines to the selection.
        specs.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        Dim filter As New SelectionFilter(specs.ToArray)
        Dim selres As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(filter)
        ' ThkLst is replaced only on a successful selection; a cancel keeps the previous list.
        If selres.Status = PromptStatus.OK Then ThkLst = New List(Of ObjectId)(selres.Value.GetObjectIds)
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub
    Private Sub ElvApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElvApp.CheckedChanged
        ' Enables or disables both elevation limits and their labels together.
        MinLbl.Enabled = ElvApp.Checked
        ElvMin.Enabled = ElvApp.Checked
        MaxLbl.Enabled = ElvApp.Checked
        ElvMax.Enabled = ElvApp.Checked
    End Sub
    Private Sub ExtSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtSel.Click
        Dim TheExt As New List(Of String)
        ' The three export filter lists are merged and sorted so the save dialog offers every
        ' output type in one alphabetical list.
        TheExt.AddRange(CloudSupport.CldExportFilters.ToArray)
        TheExt.AddRange(GridSupport.GrdExportFilters.ToArray)
        TheExt.AddRange(TinSupport.TinExportFilters.ToArray)
        TheExt.Sort()  ' Get Complete List of Applicable Extensions Sorted in Alphabetical Order
        Using TheDlg As New SaveFileDialog
            Dim Fnd As Boolean
            TheDlg.Filter = GenSystem.ExtFilters(TheExt)
            TheDlg.Title = "Specify Output File"
            If TheDlg.ShowDialog() = DialogResult.OK Then                               ' Let User Select Save File
                Fnd = False
                For Prp As Integer = 0 To PrcGrd.RowCount - 1
                    Dim PthNam As String = PrcGrd("PthNam", Prp).Value.ToString.ToUpper ' Check File Against All in PrcGrd
                    Dim FilNam As String = PrcGrd("FilNam", Prp).Value.ToString.ToUpper
                    ' Each row's path and file name are joined with a backslash and upper-cased.
                    ' For example, row "C:\Data" and "a.las" matches a chosen "c:\data\A.LAS", so
                    ' writing over a source file is refused.
                    If PthNam & "\" & FilNam = TheDlg.FileName.ToUpper Then
                        Fnd = True
                        Exit For
                    End If
                Next Prp
                If Not Fnd Then                                                         ' Insure Not One of the Source Files
                    ExtFil.Text = TheDlg.FileName
                    ' The output option and export type are both derived from the chosen file
                    ' name, so they always follow ExtFil.
                    FilOpt = GridSupport.GrdOutputOption(TheDlg.FileName)               ' Set Output Option
                    OutFmt = ComSupport.ExportType(ExtFil.Text)
                    ' Grid size is only editable when the export type is "GRD".
                    GrdSiz.Enabled = CBool(IIf(OutFmt = "GRD", True, False))            ' Grid Size only Applicable for *.GRD Output Files
                Else
                    MsgBox(("The designated File is one of the source files in the list at top!" & vbNewLine & _
                            "This file selection was ignored, please try again."), MsgBoxStyle.Critical)
                    ' Clearing the box leaves no output file after a rejected pick; FilOpt and
                    ' OutFmt keep their earlier values.
                    ExtFil.Text = ""
                End If
            End If
        End Using
    End Sub
    Private Sub FacApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FacApp.CheckedChanged
        ' Enables or disables the factor option, its value and their labels together.
        AppLbl.Enabled = FacApp.Checked
        FacOpt.Enabled = FacApp.Checked
        ValLbl.Enabled = FacApp.Checked
        FacVal.Enabled = FacApp.Checked
    End Sub
    Private Sub IntApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntApp.CheckedChanged
        ' Enables or disables the interval value, its tolerance and their labels together.
        IntLb2.Enabled = IntApp.Checked
        IntVal.Enabled = IntApp.Checked
        TolLbl.Enabled = IntApp.Checked
        IntTol.Enabled = IntApp.Checked
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Write Values to the Windows Registry after Exiting the Form
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BndApp", BndApp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BndSeg", BndSeg.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DisApp", DisApp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DisTol", DisTol.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DisRel", DisRel.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DisMod", DisMod.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvApp", ElvApp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvMin", ElvMin.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvMax", ElvMax.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GrdSiz", GrdSiz.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntApp", IntApp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntVal", IntVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntTol", IntTol.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FacApp", FacApp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FacOpt", FacOpt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FacVal", FacVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OutFil", OutFil.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OutGrd", OutGrd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OutPts", OutPts.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OutTin", OutTin.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntLay", PntLay.Text)
        ' Class use, layer and colour are saved separately after the scalar settings.
        ClassGridSave()  ' Write Class Use/Layer/Color Selected in Classification Grid
    End Sub
    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Close raises FormClosing, so Escape also writes the settings to the registry.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
