' Computes cut and fill volumes between a base and a compare triangulated surface, then lists
' areas, volumes and weight in a results grid that the toolbar can copy or export. Each surface
' comes from whichever tab is selected: an import file, points gathered from drawing objects on
' checked layers, a flat rectangle at one elevation, or a stored surface. Grid data is converted
' to a TIN first. The object picks made with the selection buttons are kept in two class fields,
' where they both limit which objects supply points and are passed to the break line step. Form
' settings are written to the registry on close and read back on load, after which the drawing's
' insertion units may override the stored linear unit.
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

Imports System.IO.Path

Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Dialog class whose handlers are wired through Handles clauses, so each button and form event
''' runs on its own and shares state through the controls and the fields below.
''' </summary>
Public Class SurVolumes
    '
#Region "Class Level Declarations"
    '
    Private BasLst As New List(Of ObjectId)
    ''' <summary>
    ''' Object ids picked with the base and compare selection buttons. An empty list means no
    ''' restriction, so every object on the checked layers feeds the surface. A non-empty list keeps
    ''' only picked objects that are also on those layers. Both lists are also handed to the break
    ''' line step.
    ''' </summary>
    Private CmpLst As New List(Of ObjectId)
    '
    Private ObjKey As String = "SurVolCal"
    '
#End Region
    '
#Region "Form Related Events"
    '
    Private Sub CalVol_Click(sender As Object, e As EventArgs) Handles CalVol.Click
        '
        ResGrd.Rows.Clear()
        '
        Using Tx0 = ActDbs.TransactionManager.StartTransaction
            '
            ModelSpace(ActDbs, OpenMode.ForWrite)
            '
            'Initialize the needed variables
            '
            Dim BasLay As String = ""
            ' The layer strings stay empty unless the Objects tab is used; they are later passed
            ' to break line processing and shown in the results.
            Dim CmpLay As String = ""
            '
            Dim ReaExt As New Extents3d
            '
            Dim BasPts As New List(Of Point3d)
            Dim CmpPts As New List(Of Point3d)
            '
            Dim BasSur As New TinSurface
            Dim CmpSur As New TinSurface
            '
            'Process the current setting for the base surface
            '
            Select Case BasCon.SelectedTab.Name
                '
                Case "BasPg1" 'File
                    ' ImportType classifies the chosen file; a result other than TIN or GRD leaves
                    ' the base surface unloaded.
                    If ImportType(BasFil.Text) = "TIN" Then
                        BasSur.LoadFile(BasFil.Text)
                    ElseIf ImportType(BasFil.Text) = "GRD" Then
                        Dim TmpGrd As New GridSurface
                        TmpGrd.LoadFile(BasFil.Text)
                        ' Grid data is turned into a triangulated surface so both sides go through
                        ' the same volume routine; the temporary grid is then released.
                        BasSur.ConvertGrid(TmpGrd)
                        TmpGrd = Nothing
                    End If
                    '
                Case "BasPg2" 'Objects
                    BasLay = ListBoxChecked(Me.BasLay)
                    ' Points come from all objects on the checked layers, limited to BasLst when
                    ' it holds picks, with zero elevations dropped when that option is checked.
                    BasPts = SurPtsLayers(BasLay, IgnZer.Checked, BasLst)
                    ReaExt.AddExtents(SupExtPoint3d.Extents(BasPts))
                    SupExtPoint3d.PurgeDups(BasPts, False)
                    BasSur.SetPoints(BasPts)
                    BasSur.Build(True)
                    '
                Case "BasPg3" 'Plane
                    '
                    BasPts.Add(New Point3d(BasLlx.Text, BasLly.Text, BasElv.Text))
                    BasPts.Add(New Point3d(BasLlx.Text, BasUry.Text, BasElv.Text))
                    BasPts.Add(New Point3d(BasUrx.Text, BasUry.Text, BasElv.Text))
                    BasPts.Add(New Point3d(BasUrx.Text, BasLly.Text, BasElv.Text))
                    ' The four points just added form the rectangle walked lower-left, upper-left,
                    ' upper-right, lower-right, all at one elevation. For example, corners (0,0)
                    ' and (100,50) at elevation 10 give a flat 100 by 50 surface covering 5000
                    ' square units.
                    BasSur.SetPoints(BasPts)
                    BasSur.Build(True)
                    '
                Case "BasPg4" 'Surface
                    '
                    Dim TinNam As String = BasGrd.SelectedCells(0).Value
                    ' The first two selected cells are read as the surface name and its kind,
                    ' matching the two columns filled at load. TIN entries load directly, while
                    ' GRD entries are loaded as a grid and converted.
                    Dim TinVer As String = BasGrd.SelectedCells(1).Value
                    ' The stored surface is looked up by a key derived from its display name.
                    Dim TinKey As String = Surfaces.KeyName(TinNam)
                    '
                    If TinVer = "TIN" Then
                        BasSur.LoadTin(TinKey, False)
                    ElseIf TinVer = "GRD" Then
                        Dim TmpGrd As New GridSurface
                        TmpGrd.LoadGrid(TinKey)
                        BasSur.ConvertGrid(TmpGrd)
                        TmpGrd = Nothing
                    End If
                    '
            End Select
            '
            'Process the current setting for the compare surface
            '
            Select Case CmpCon.SelectedTab.Name
                '
                Case "CmpPg1" 'File
                    ' Same four sources as the base, read from the compare controls and CmpLst
                    ' instead.
                    If ImportType(CmpFil.Text) = "TIN" Then
                        CmpSur.LoadFile(CmpFil.Text)
                    ElseIf ImportType(CmpFil.Text) = "GRD" Then
                        Dim TmpGrd As New GridSurface
                        TmpGrd.LoadFile(CmpFil.Text)
                        CmpSur.ConvertGrid(TmpGrd)
                        TmpGrd = Nothing
                    End If
                    '
                Case "CmpPg2" 'Objects
                    CmpLay = ListBoxChecked(Me.CmpLay)
                    CmpPts = SurPtsLayers(CmpLay, IgnZer.Checked, CmpLst)
                    ReaExt.AddExtents(SupExtPoint3d.Extents(CmpPts))
                    SupExtPoint3d.PurgeDups(CmpPts, False)
                    CmpSur.SetPoints(CmpPts)
                    CmpSur.Build(True)
                    '
                Case "CmpPg3" 'Plane
                    '
                    CmpPts.Add(New Point3d(CmpLlx.Text, CmpLly.Text, CmpElv.Text))
                    CmpPts.Add(New Point3d(CmpLlx.Text, CmpUry.Text, CmpElv.Text))
                    CmpPts.Add(New Point3d(CmpUrx.Text, CmpUry.Text, CmpElv.Text))
                    CmpPts.Add(New Point3d(CmpUrx.Text, CmpLly.Text, CmpElv.Text))
                    CmpSur.SetPoints(CmpPts)
                    CmpSur.Build(True)
                    '
                Case "CmpPg4" 'Surface
                    '
                    Dim TinNam As String = CmpGrd.SelectedCells(0).Value
                    Dim TinVer As String = CmpGrd.SelectedCells(1).Value
                    Dim TinKey As String = Surfaces.KeyName(TinNam)
                    '
                    If TinVer = "TIN" Then
                        CmpSur.LoadTin(TinKey, False)
                    ElseIf TinVer = "GRD" Then
                        Dim TmpGrd As New GridSurface
                        TmpGrd.LoadGrid(TinKey)
                        CmpSur.ConvertGrid(TmpGrd)
                        TmpGrd = Nothing
                    End If
                    '
            End Select
            '
            If AppBrk.Checked Then
                '
                BasSur.ApplyBreakLines(BasLst, BasLay)
                ' Break lines are applied only after both surfaces are built, each with its own
                ' picks and layer string; for the File, Plane and Surface tabs that layer string
                ' is still empty.
                CmpSur.ApplyBreakLines(CmpLst, CmpLay)
                '
            End If
            '
            'ComputingVolume
            '
            If BasSur.IsValid AndAlso CmpSur.IsValid Then
                ' Areas are rounded to five places before comparing, so tiny floating differences
                ' do not trigger the prompt. If the user agrees, the two surfaces are exchanged so
                ' the larger footprint becomes the base for the volume call; the source rows below
                ' still follow the selected tabs.
                If RoundTo(BasSur.Area2D, 5) < RoundTo(CmpSur.Area2D, 5) Then
                    If MsgBox("Base area is less than comparison area." & vbNewLine &
                              "Swap data sets currently in memory?", vbYesNo, "MapWorks Volumes") = vbYes Then
                        GenSystem.SwapWith(BasSur, CmpSur)
                    End If
                End If
                '
                Dim Vrs As Triangulation.VolResults = BasSur.Volume(CmpSur)
                ' When the volume routine reports no valid result, the grid stays empty and no
                ' message is shown.
                If Vrs.ValRes Then
                    '
                    Dim CutFacVal As Double = ToDouble(CutFac.Text)
                    Dim FilFacVal As Double = ToDouble(FilFac.Text)
                    ' Net volume is fill minus cut, so a positive value means more fill. For
                    ' example, fill 540 and cut 270 cubic feet give 270 cubic feet, shown as 10
                    ' cubic yards.
                    Dim NetVol As Double = GenDouble.Subtract(Vrs.FilVol, Vrs.CutVol)
                    ' Weight is the net volume times the unit weight text. With 270 cubic feet and
                    ' a factor of 100, this gives 27000, shown in Feet mode as 13.5 tons.
                    Dim NetWgt As Double = MultiplyBy(NetVol, ToDouble(WgtFac.Text))
                    '
                    Select Case BasCon.SelectedTab.Name
                        ' The first row names the base source according to the active tab: the
                        ' file name without its folder, the layer list, the plane elevation or the
                        ' surface name.
                        Case "BasPg1" : ResGrd.Rows.Add("Base File:", GetFileName(BasFil.Text))
                        Case "BasPg2" : ResGrd.Rows.Add("Base Layers:", BasLay)
                        Case "BasPg3" : ResGrd.Rows.Add("Base Plane:", BasElv.Text)
                        Case "BasPg4" : ResGrd.Rows.Add("Base Surface:", BasGrd.SelectedCells(0).Value)
                    End Select
                    '
                    Select Case CmpCon.SelectedTab.Name
                        Case "CmpPg1" : ResGrd.Rows.Add("Compare File:", GetFileName(CmpFil.Text))
                        Case "CmpPg2" : ResGrd.Rows.Add("Compare Layers:", CmpLay)
                        Case "CmpPg3" : ResGrd.Rows.Add("Compare Plane:", CmpElv.Text)
                        Case "CmpPg4" : ResGrd.Rows.Add("Compare Surface:", CmpGrd.SelectedCells(0).Value)
                    End Select
                    '
                    Select Case LinUni.Text
                        Case "Feet"
                            ' Feet mode adds a second unit column, using 43560 square feet per
                            ' acre and 27 cubic feet per cubic yard, so 87120 SqFt shows as 2
                            ' Acres.
                            ResGrd.Rows.Add("Cut Area:", Vrs.CutAre, "SqFt", DivideBy(Vrs.CutAre, 43560), "Acres")
                            ResGrd.Rows.Add("Fill Area:", Vrs.FilAre, "SqFt", DivideBy(Vrs.FilAre, 43560), "Acres")
                            ResGrd.Rows.Add("Total Area:", Vrs.TotAre, "SqFt", DivideBy(Vrs.TotAre, 43560), "Acres")
                            ResGrd.Rows.Add("Cut Volume:", Vrs.CutVol, "CuFt", DivideBy(Vrs.CutVol, 27), "CuYd")
                            ResGrd.Rows.Add("Fill Volume:", Vrs.FilVol, "CuFt", DivideBy(Vrs.FilVol, 27), "CuYd")
                            ResGrd.Rows.Add("Net Volume:", NetVol, "CuFt", DivideBy(NetVol, 27), "CuYd")
                        Case "Meters"
                            ' 10000 square meters make one hectare.
                            ResGrd.Rows.Add("Cut Area:", Vrs.CutAre, "SqM", DivideBy(Vrs.CutAre, 10000), "Hectares")
                            ResGrd.Rows.Add("Fill Area:", Vrs.FilAre, "SqM", DivideBy(Vrs.FilAre, 10000), "Hectares")
                            ResGrd.Rows.Add("Total Area:", Vrs.TotAre, "SqM", DivideBy(Vrs.TotAre, 10000), "Hectares")
                            ' Metric volumes get no second unit column.
                            ResGrd.Rows.Add("Cut Volume:", Vrs.CutVol, "CuM")
                            ResGrd.Rows.Add("Fill Volume:", Vrs.FilVol, "CuM")
                            ResGrd.Rows.Add("Net Volume:", NetVol, "CuM")
                        Case Else
                            ' Any other unit text, including the Unitless default, gives bare
                            ' numbers with no unit labels.
                            ResGrd.Rows.Add("Cut Area:", Vrs.CutAre)
                            ResGrd.Rows.Add("Fill Area:", Vrs.FilAre)
                            ResGrd.Rows.Add("Total Area:", Vrs.TotAre)
                            ResGrd.Rows.Add("Cut Volume:", Vrs.CutVol)
                            ResGrd.Rows.Add("Fill Volume:", Vrs.FilVol)
                            ResGrd.Rows.Add("Net Volume:", NetVol)
                    End Select
                    '
                    Select Case LinUni.Text
                        Case "Feet"
                            ResGrd.Rows.Add("Unit Weight:", WgtFac.Text, "CuFt")
                            ' Pounds convert at 2000 per ton; non-Feet units list only the total
                            ' weight, without a unit row.
                            ResGrd.Rows.Add("Total Weight:", NetWgt, "Pounds", DivideBy(NetWgt, 2000), "Tons")
                        Case Else
                            ResGrd.Rows.Add("Total Weight:", NetWgt)
                    End Select
                    '
                    ResGrd.CurrentCell = Nothing
                    '
                End If
                '
            Else
                ' Shown when either surface reports itself invalid.
                MsgBox("Problem defining one or more surfaces", vbExclamation)
            End If
            '
            BasSur = Nothing
            ' Both surfaces are dropped, and the transaction is then aborted rather than
            ' committed, so nothing opened during the calculation, including model space opened
            ' for write, is saved to the drawing.
            CmpSur = Nothing
            '
            Tx0.Abort()
            '
        End Using
        '
    End Sub
    '
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '
        RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        ' Each setting is stored under the MapWorks key and this form's ObjKey. The selected tab
        ' names are kept so the load handler can reselect the same sources.
        RegPutValue("MapWorks", ObjKey, "AppBrk", AppBrk.Checked)
        RegPutValue("MapWorks", ObjKey, "CutFac", CutFac.Text)
        RegPutValue("MapWorks", ObjKey, "FilFac", FilFac.Text)
        RegPutValue("MapWorks", ObjKey, "LinUni", LinUni.Text)
        RegPutValue("MapWorks", ObjKey, "WgtFac", WgtFac.Text)
        RegPutValue("MapWorks", ObjKey, "BasCon", BasCon.SelectedTab.Name)
        RegPutValue("MapWorks", ObjKey, "CmpCon", CmpCon.SelectedTab.Name)
        '
    End Sub
    '
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape reaches this handler because KeyPreview is set at the end of the load handler,
        ' which lets the form see keys before its child controls do.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    '
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        '
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        '
        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        '
        Dim BasCtl As String = RegGetValue("MapWorks", ObjKey, "BasCon", "BasPg1")
        ' Saved tab names select the tab pages by name, defaulting to the File tabs when nothing
        ' is stored.
        BasCon.SelectedTab = BasCon.TabPages(BasCtl)
        Dim CmpCtl As String = RegGetValue("MapWorks", ObjKey, "CmpCon", "CmpPg1")
        CmpCon.SelectedTab = CmpCon.TabPages(CmpCtl)
        '
        AppBrk.Checked = RegGetValue("MapWorks", ObjKey, "AppBrk", False)
        ' Defaults are break lines off, zero elevations ignored, and cut and fill factors of 1.00.
        IgnZer.Checked = RegGetValue("MapWorks", ObjKey, "IgnZer", True)
        '
        CutFac.Text = RegGetValue("MapWorks", ObjKey, "CutFac", "1.00")
        FilFac.Text = RegGetValue("MapWorks", ObjKey, "FilFac", "1.00")
        '
        LinUni.Text = RegGetValue("MapWorks", ObjKey, "LinUni", "Unitless")
        WgtFac.Text = RegGetValue("MapWorks", ObjKey, "VolUni", "")
        WgtFac.Text = RegGetValue("MapWorks", ObjKey, "WgtUni", "")
        ' Each assignment replaces the previous one, so the box ends up with the stored WgtFac
        ' value or 1.00.
        WgtFac.Text = RegGetValue("MapWorks", ObjKey, "WgtFac", "1.00")
        '
        Using Tx0 = ActDbs.TransactionManager.StartTransaction
            '
            'LayerList
            '
            Dim LayLst As List(Of String) = LayerList(ActDbs, False)
            ' The same layer names fill both checked lists. Each stored surface adds a name and
            ' kind row to both surface grids, which the Surface tabs read back by cell position.
            BasLay.Items.AddRange(LayLst.ToArray)
            CmpLay.Items.AddRange(LayLst.ToArray)
            '
            'SurfaceList
            '
            For Each Nv In Surfaces.GetNameDict
                BasGrd.Rows.Add(Nv.Key, Nv.Value)
                CmpGrd.Rows.Add(Nv.Key, Nv.Value)
            Next
            '
            Tx0.Commit()
            '
        End Using
        '
        If InsUnits(ActEdt) = 2 Or InsUnits(ActEdt) = 21 Then
            ' The drawing's units override the stored setting: codes 2 and 21 select Feet and 6
            ' selects Meters, while any other code keeps the value restored above.
            LinUni.Text = "Feet"
        ElseIf InsUnits(ActEdt) = 6 Then
            LinUni.Text = "Meters"
        End If
        '
        Me.KeyPreview = True
        '
    End Sub
    '
#End Region
    '
#Region "Tool Strip Events"
    '
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Help is keyed by ObjKey, the same key that groups this form's registry settings.
        ShowHelp(ActEdt, ObjKey)
    End Sub
    '
#End Region
    '
#Region "Base Surface File Events"
    '
    Private Sub BasSel_Click(sender As Object, e As EventArgs) Handles BasSel.Click
        ' Opens the shared picker starting from the path currently in the box.
        BasFil.Text = SelectShared(BasFil.Text)
    End Sub
    '
#End Region
    '
#Region "Base Surface Polygon Events"
    '
    Private Sub BasBop_Click(sender As Object, e As EventArgs) Handles BasBop.Click
        '
        FormHide(ActEdt, Me, False)
        '
        Dim Flt As New List(Of TypedValue) From {
            New TypedValue(0, "*")}
        Dim Sfl As New SelectionFilter(Flt.ToArray)
        Dim Ssr As PromptSelectionResult = ActEdt.GetSelection(Sfl)
        '
        If Ssr.Status = PromptStatus.OK Then
            ' The pick replaces BasLst only when the selection succeeds, so cancelling keeps the
            ' previous picks. The filter of group 0 with "*" accepts any entity type.
            BasLst = New List(Of ObjectId)(Ssr.Value.GetObjectIds)
        End If
        '
        FormShow(ActEdt, Me, False)
        '
    End Sub
    '
    Private Sub BasPhp_Click(sender As Object, e As EventArgs) Handles BasPhp.Click
        '
        FormHide(ActEdt, Me, False)
        '
        Dim Pr1 As New PromptPointOptions(vbNewLine & "DS> First Corner")
        ' The form stays hidden while the user picks two corners; cancelling either prompt leaves
        ' the fields unchanged.
        Dim Pt1 As PromptPointResult = ActEdt.GetPoint(Pr1)
        If Pt1.Status = PromptStatus.OK Then
            Dim Pr2 As New PromptCornerOptions(vbNewLine & "DS> Other Corner", Pt1.Value)
            Dim Pt2 As PromptPointResult = ActEdt.GetCorner(Pr2)
            '
            If Pt2.Status = PromptStatus.OK Then
                ' An extents box orders the corners, so picks made in any direction still yield
                ' minimums and maximums. For example, picks (100,50) then (0,0) give Llx 0, Lly 0,
                ' Urx 100 and Ury 50.
                Dim Ext As New Extents3d
                Ext.AddPoint(Pt1.Value)
                Ext.AddPoint(Pt2.Value)
                BasLlx.Text = RoundTo(Ext.MinPoint.X, 3)
                BasLly.Text = RoundTo(Ext.MinPoint.Y, 3)
                BasUrx.Text = RoundTo(Ext.MaxPoint.X, 3)
                BasUry.Text = RoundTo(Ext.MaxPoint.Y, 3)
                ' The elevation takes the larger Z of the two picks, rounded to three places.
                BasElv.Value = RoundTo(Ext.MaxPoint.Z, 3)
            End If
        End If
        '
        FormShow(ActEdt, Me, False)
        '
    End Sub
    '
#End Region
    '
#Region "Compare Surface File Events"
    '
    Private Sub CmpSel_Click(sender As Object, e As EventArgs) Handles CmpSel.Click
        CmpFil.Text = SelectShared(CmpFil.Text)
    End Sub
    '
#End Region
    '
#Region "Compare Surface Polygon Events"
    '
    Private Sub CmpBop_Click(sender As Object, e As EventArgs) Handles CmpBop.Click
        '
        FormHide(ActEdt, Me, False)
        '
        Dim Flt As New List(Of TypedValue) From {
            New TypedValue(0, "*")}
        Dim Sfl As New SelectionFilter(Flt.ToArray)
        Dim Ssr As PromptSelectionResult = ActEdt.GetSelection(Sfl)
        '
        If Ssr.Status = PromptStatus.OK Then
            ' As with the base, the compare picks are replaced only on a successful selection.
            CmpLst = New List(Of ObjectId)(Ssr.Value.GetObjectIds)
        End If
        '
        FormShow(ActEdt, Me, False)
        '
    End Sub
    '
    Private Sub CmpPhp_Click(sender As Object, e As EventArgs) Handles CmpPhp.Click
        '
        FormHide(ActEdt, Me, False)
        '
        Dim Pr1 As New PromptPointOptions(vbNewLine & "DS> First Corner")
        Dim Pt1 As PromptPointResult = ActEdt.GetPoint(Pr1)
        If Pt1.Status = PromptStatus.OK Then
            Dim Pr2 As New PromptCornerOptions(vbNewLine & "DS> Other Corner", Pt1.Value)
            Dim Pt2 As PromptPointResult = ActEdt.GetCorner(Pr2)
            '
            If Pt2.Status = PromptStatus.OK Then
                Dim Ext As New Extents3d
                Ext.AddPoint(Pt1.Value)
                Ext.AddPoint(Pt2.Value)
                ' Same corner ordering and rounding as the base rectangle.
                CmpLlx.Text = RoundTo(Ext.MinPoint.X, 3)
                CmpLly.Text = RoundTo(Ext.MinPoint.Y, 3)
                CmpUrx.Text = RoundTo(Ext.MaxPoint.X, 3)
                CmpUry.Text = RoundTo(Ext.MaxPoint.Y, 3)
                CmpElv.Value = RoundTo(Ext.MaxPoint.Z, 3)
            End If
        End If
        '
        FormShow(ActEdt, Me, False)
        '
    End Sub
    '
#End Region
    '
#Region "Select Shared Method"
    '
    Private Function SelectShared(Optional CurFil As String = "") As String
        '
        'Initialize the required variables
        '
        Dim GisFrs As List(Of String) = GrdImportFilters()
        ' Grid and TIN import filters are merged and sorted by name, and the dialog lists them
        ' after the combined entry.
        Dim TinFrs As List(Of String) = TinImportFilters()
        '
        Dim FilFrs As New List(Of String)
        FilFrs.AddRange(GisFrs)
        FilFrs.AddRange(TinFrs)
        FilFrs.Sort()
        '
        'Build the filter string for the supported formats
        '
        Dim FltStr As String = "All Supported Formats|" & ExtString(FilFrs) & "|"
        '
        For Idx As Integer = 0 To FilFrs.Count - 1
            ' Each filter entry carries its pattern in parentheses, and the text between the first
            ' opening and closing bracket becomes the pattern. For example, "Points (*.xyz)" adds
            ' "Points (*.xyz)|*.xyz". A pipe separates entries, with none after the last.
            Dim Pos0 As Integer = FilFrs(Idx).IndexOf("(")
            Dim Pos1 As Integer = FilFrs(Idx).IndexOf(")")
            Dim Ext As String = FilFrs(Idx).Substring(Pos0 + 1, Pos1 - Pos0 - 1)
            FltStr &= FilFrs(Idx) & "|" & Ext
            FltStr &= IIf(Idx < FilFrs.Count - 1, "|", "")
        Next
        '
        Dim Ofd As New OpenFileDialog
        Ofd.Filter = FltStr
        Ofd.Title = "Select Data Source"
        ' With a current path, the dialog opens in that folder with the file preselected.
        If GenStrings.IsValid(CurFil) Then
            Ofd.FileName = CurFil
            Ofd.InitialDirectory = GetDirectoryName(CurFil)
        End If
        ' Cancel returns Nothing rather than the previous path.
        If Ofd.ShowDialog = DialogResult.OK Then
            Return Ofd.FileName
        Else
            Return Nothing
        End If
        '
    End Function
    '
#End Region
    '
#Region "List Box Checked Function"
    '
    Private Function ListBoxChecked(LstBox As Object) As String
        '
        'Initialize the required variables
        '
        Dim RetLst As String = ""
        '
        'Copy selected layers to comma delimited string for dialog box
        '
        For Each Itm As String In LstBox.CheckedItems
            ' Checked items are joined with commas and no leading comma, so checking A and B
            ' yields "A,B", which the layer filter reads as either layer.
            RetLst &= IIf(GenStrings.IsValid(RetLst), ",", "") : RetLst &= Itm
        Next
        '
        'Return comma delimited string
        '
        Return RetLst
        '
    End Function
    '
#End Region
    '
#Region "Surface Points Layers Function"
    '
    Private Function SurPtsLayers(LayStr As String, IgnZer As Boolean, UseLst As List(Of ObjectId)) As List(Of Point3d)
        '
        'Initialize the required variables
        '
        Dim RetPts As New List(Of Point3d)
        '
        Dim Flt As New List(Of TypedValue) From {New TypedValue(0, "*"), New TypedValue(8, LayStr)}
        ' Group code 0 with "*" matches any entity type, and code 8 matches the layer against the
        ' comma list, so SelectAll gathers every object on any checked layer without prompting.
        Dim Sfl As New SelectionFilter(Flt.ToArray)
        Dim Ssr As PromptSelectionResult = ActEdt.SelectAll(Sfl)
        '
        If Ssr.Status = PromptStatus.OK Then
            Dim AllPts As New List(Of Point3d)
            ' With picks present, only ids found in both the layer selection and UseLst
            ' contribute; otherwise every matched object does.
            If UseLst.Count > 0 Then
                For Each Oid In Ssr.Value.GetObjectIds
                    If UseLst.Contains(Oid) Then
                        Dim TmpEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                        ' Each entity is opened read-only within the caller's transaction, and its
                        ' points are collected by SupExtEntity.Points.
                        AllPts.AddRange(SupExtEntity.Points(TmpEnt, New PointParms(-1)))
                    End If
                Next
            Else
                For Each Oid In Ssr.Value.GetObjectIds
                    Dim TmpEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                    AllPts.AddRange(SupExtEntity.Points(TmpEnt, New PointParms(-1)))
                Next
            End If
            '
            'Purge zero elevation and duplicate points from the point list
            '
            If IgnZer Then PurgeZero(AllPts)
            ' Zero elevation points are removed only when requested, duplicates are removed
            ' afterwards, and the result is copied into the returned list. A failed selection
            ' returns an empty list.
            SupExtPoint3d.PurgeDups(AllPts, False)
            RetPts.AddRange(AllPts.ToArray)
            '
        End If
        '
        Return RetPts
        '
    End Function
    '
#End Region
    '
#Region "File Export Events"
    '
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        ' The toolbar buttons pass the results grid to the shared output helpers: clipboard,
        ' drawing table, spreadsheet, document, file and browser.
        GenDataGrid.Copy(ResGrd)
    End Sub
    '
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(ResGrd)
    End Sub
    '
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SendToExcel(ResGrd, False)
    End Sub
    '
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SendToWord(ResGrd, False)
    End Sub
    '
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        SendToFile(ResGrd)
    End Sub
    '
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SendToBrowser(ResGrd, "")
    End Sub
    '
#End Region
    '
End Class
