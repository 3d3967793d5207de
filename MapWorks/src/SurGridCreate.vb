' Builds elevation grid surfaces from drawing geometry or from a TIN file and saves each grid
' either into the drawing or to an external file. The Single tab works on a selection made earlier
' with the source button, which fills the shared point list, object list and extents; the Multiple
' tab rebuilds those same lists from scratch for each checked layer. Each grid is filled either by
' triangulating the points, optionally adding break lines, or by inverse-distance weighting, and
' boundary-tagged objects can then be applied. Form settings are restored from the registry when
' the form loads and written back when it closes.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.GridSupport
Imports MapWorks.TinSupport
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Core.Application

Public Class SurGridCreate

#Region "Definitions"

#Region "Variables"

    ''' <summary>
    ''' Output option for the single-grid file save, derived from the filter chosen in the save
    ''' dialog; it keeps the Integer default of 0 until a file has been picked through that dialog.
    ''' </summary>
    Private GrdOpt As Integer

    Private TinHed As OldHeader

    Private TinEdg() As TinEdge

    Private TinLnk() As TinTriangle

    Private TinPts() As Point3d

    Private GrdHed As GridHeader

    Private GrdDat(,) As Double

    ''' <summary>
    ''' Object ids of the source entities, reused for break lines and for reading boundary tags;
    ''' replaced by each single-mode selection and cleared for each layer in multiple mode.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)

    ''' <summary>
    ''' Source points that feed both the triangulation and the inverse-distance fill.
    ''' </summary>
    Private PntLst As New List(Of Point3d)

    ''' <summary>
    ''' Lower corner of the selected points' extents; together with MaxPnt it is set only after a
    ''' single-mode object selection, and both are used for the grid extents and the cell estimate.
    ''' </summary>
    Private MinPnt As Point3d

    Private MaxPnt As Point3d

    ''' <summary>
    ''' Registry section name for this form's settings and the topic key passed to the help viewer.
    ''' </summary>
    Private ObjKey As String = "SurGrdMak"

#End Region

#End Region

#Region "Events"


#End Region

#Region "Form-Level Events"

    ''' <summary>
    ''' Runs either the single-grid or the per-layer batch build, depending on the active tab, and
    ''' closes the form only if every grid was saved.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        '-Initialize
        Dim ErrSet As Boolean = False

        '-Process Single

        If TabCon.SelectedTab.Name = "SngPag" Then

            ' All drawing reads and saves for the single grid happen inside one transaction, which
            ' is committed once the save has been attempted.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                '-Initialize
                Dim GrdSur As New GridSurface(GenDateTime.DateTimeKey(Nothing), New Extents3d(MinPnt, MaxPnt), GenStrings.ToDouble(CelSiz.Text))

                '-Extract
                If SngObj.Checked Then

                    '-Build TIN
                    If MthTri.Checked Then
                        ' The TIN is built from the points gathered by SrcSel_Click, so a
                        ' selection must have been made before Accept is pressed.
                        Dim CurTin As New TinSurface
                        CurTin.SetPoints(PntLst)
                        CurTin.Build(True)

                        '-Apply BreakLines
                        If AppBrk.Checked = True Then CurTin.ApplyBreakLines(OidLst, "")

                        '-Apply to Grid
                        GrdSur.ApplyTriangulation(CurTin)

                        '-Set Surface to Valid
                        GrdSur.IsValid = True

                    ElseIf MthInv.Checked = True Then

                        '-Initialize
                        Dim Pow As Double = GenStrings.ToDouble(InvVal.Text)
                        ' The radius starts at the largest double and is parsed from the text box
                        ' only when something has been entered.
                        Dim Rad As Double = Double.MaxValue
                        If InvRad.Text.Length > 0 Then Rad = GenStrings.ToDouble(InvRad.Text)

                        '-Apply Inverse Distance Method
                        GrdSur.ApplyInvDist(PntLst, Rad, Pow)

                    End If

                    '-Apply Boundary
                    If AppBnd.Checked = True Then

                        '-Make sure a key exists
                        If HasAppId(ActDbs, "DSMW_BOUNDTAG") = True Then

                            '-Report
                            EchoString(ActEdt, "DS> Applying Boundaries ... ", False)
                            DoEvents()

                            '-List of Boundary By Type
                            Dim LinBnd = GetTaggedData(OidLst, "DSMW_BOUNDTAG", "")

                            '-Process EAch Boundary Type
                            For Each Kvp As KeyValuePair(Of Integer, List(Of Point3d)) In LinBnd
                                ' Each dictionary key is the boundary type passed to
                                ' ApplyBoundary, and its value is the list of vertices tagged with
                                ' that type.
                                Dim BntKey As Integer = Kvp.Key
                                Dim VrtArr As List(Of Point3d) = Kvp.Value
                                For AllInx = 0 To VrtArr.Count - 2
                                    GrdSur.ApplyBoundary(VrtArr, BntKey)
                                Next
                            Next

                            '-Report
                            EchoString(ActEdt, "DS> Applying Boundaries, Done.", True)
                            DoEvents()

                        End If

                    End If

                ElseIf SngTin.Checked Then

                    '-Initialize
                    Dim CurTin As New TinSurface

                    '-Extract
                    CurTin.LoadFile(SrcInf.Text)

                    '-Apply to Grid
                    GrdSur.ApplyTriangulation(CurTin)

                End If

                '-Link Description to File
                GrdSur.LinkFile = GrdDes.Text

                '-Store to File or Drawing
                Dim Saved As Boolean = False
                ' A file save uses GrdOpt from the save dialog; a drawing save stores the grid
                ' under the name typed in the single-name box.
                If SngExt.Checked Then
                    Saved = GrdSur.SaveFile(ExtFil.Text, GrdOpt)
                Else
                    Saved = GrdSur.SaveGrid(SngNam.Text)
                End If
                ' A failed save does not stop the commit; it only sets the flag that keeps the
                ' form open and shows a warning at the end.
                If Not Saved Then ErrSet = True

                '-Clean Up
                GrdSur = Nothing

                '-Commit
                Trans.Commit()
            End Using

        Else

            '-Process Multiple
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                '-Process Layers
                For Each LayNam In LayLst.CheckedItems

                    '-Initialize
                    Dim CurLay As String = CStr(LayNam)

                    '-Report
                    EchoString(ActEdt, "DS> Processing [" & CurLay & "] ... ", True)

                    '-Initialize
                    OidLst.Clear()
                    ' Both lists are cleared for each layer so every grid is built only from that
                    ' layer's objects and points.
                    PntLst.Clear()

                    '-Build Filter
                    Dim FilLst As New List(Of TypedValue)
                    ' The selection filter matches on layer name only, so every entity type on the
                    ' layer is collected.
                    FilLst.Add(New TypedValue(DxfCode.LayerName, CurLay))
                    Dim SelFil As New SelectionFilter(FilLst.ToArray)

                    '-Make Selection
                    Dim SelRes As PromptSelectionResult = ActEdt.SelectAll(SelFil)

                    '-Process Selection
                    If Not SelRes.Value Is Nothing Then

                        '-Process Each Object
                        For Each Oid As ObjectId In SelRes.Value.GetObjectIds

                            '-Make Entity
                            Dim CurEnt As Entity = Oid.GetObject(OpenMode.ForRead)

                            '-Extract Vertexes
                            Dim AllPnt As List(Of Point3d) = SupExtEntity.Points(CurEnt, New PointParms(-1))
                            ' Duplicate and zero-elevation points are not purged here, unlike the
                            ' single-object path in SrcSel_Click.
                            PntLst.AddRange(AllPnt.ToArray)
                            OidLst.Add(Oid)

                        Next

                    End If

                    '-Process Extracted
                    If PntLst.Count > 2 Then

                        '-Initialize Grid
                        Dim GrdBnd As Extents3d = SupExtPoint3d.Extents(PntLst)
                        ' Extents come from this layer's own points rather than the shared MinPnt
                        ' and MaxPnt; a layer with fewer than three points gets no grid and sets
                        ' the error flag instead.
                        Dim GrdSur As New GridSurface(GenDateTime.DateTimeKey(Nothing), GrdBnd, GenStrings.ToDouble(CelSiz.Text))

                        '-Build TIN
                        If MthTri.Checked Then
                            Dim CurTin As New TinSurface
                            CurTin.SetPoints(PntLst)
                            CurTin.Build(True)

                            '-Apply BreakLines
                            If AppBrk.Checked = True Then CurTin.ApplyBreakLines(OidLst, "")

                            '-Apply to Grid
                            GrdSur.ApplyTriangulation(CurTin)

                        Else

                            '-Initialize
                            Dim Pow As Double = GenStrings.ToDouble(InvVal.Text)
                            Dim Rad As Double = Double.MaxValue
                            If InvRad.Text.Length > 0 Then Rad = GenStrings.ToDouble(InvRad.Text)

                            '-Apply Inverse Distance Method
                            GrdSur.ApplyInvDist(PntLst, Rad, Pow)

                        End If

                        '-Apply Boundary
                        If AppBnd.Checked = True Then

                            '-Report
                            EchoString(ActEdt, "DS> Applying Boundaries ... ", False)
                            DoEvents()

                            '-List of Boundary By Type
                            Dim LinBnd = GetTaggedData(OidLst, "DSMW_BOUNDTAG", "")

                            '-Process EAch Boundary Type
                            For Each Kvp As KeyValuePair(Of Integer, List(Of Point3d)) In LinBnd
                                ' Same boundary handling as the single path, except that it runs
                                ' without first checking that the boundary tag exists in the
                                ' drawing.
                                Dim BntKey As Integer = Kvp.Key
                                Dim VrtArr As List(Of Point3d) = Kvp.Value
                                For AllInx = 0 To VrtArr.Count - 2
                                    GrdSur.ApplyBoundary(VrtArr, BntKey)
                                Next
                            Next

                            '-Report
                            EchoString(ActEdt, "DS> Applying Boundaries, Done.", True)
                            DoEvents()

                        End If

                        '-Add Description
                        GrdSur.Description = "[" & CurLay & "] " & GrdDes.Text

                        '-Store to File or Drawing
                        Dim Saved As Boolean = False
                        If MulExt.Checked Then
                            ' Each file is named after its layer in the chosen folder, for example
                            ' layer "TOPO" goes to "<folder>\TOPO.msg", and is saved with output
                            ' option 0.
                            Saved = GrdSur.SaveFile(MulFol.Text & "\" & CurLay & ".msg", 0)
                        Else
                            ' Any "[LayNam]" placeholder in the name template is replaced by the
                            ' layer name, so "Grid_[LayNam]" becomes "Grid_TOPO".
                            Saved = GrdSur.SaveGrid(MulNam.Text.Replace("[LayNam]", CurLay))
                        End If
                        If Not Saved Then ErrSet = True

                        '-Clean Up
                        GrdSur = Nothing

                    Else
                        ErrSet = True
                    End If

                Next

                '-End Transaction
                Trans.Commit()

            End Using

        End If

        '-Error Occured?
        If ErrSet = True Then
            ' When any grid failed, the form stays open so the settings can be adjusted and the
            ' build run again.
            MsgBox("Error processing one or more grids.", vbExclamation, Text)
        Else
            Close()
            ' USERS4 is set only after a fully successful run.
            AcApp.SetSystemVariable("USERS4", "Surfaces")
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        '-End Form
        Close()

    End Sub

    ''' <summary>
    ''' Shows an estimated cell count and memory size, but only once valid extents exist and the
    ''' cell size is positive.
    ''' </summary>
    Private Sub CelSiz_Validated(sender As Object, e As EventArgs) Handles CelSiz.Validated

        '-Test for Valid Input
        If SupExtPoint3d.IsValid(MinPnt) AndAlso SupExtPoint3d.IsValid(MaxPnt) Then

            '-Get Cell Size
            Dim CelVal As Double = GenStrings.ToDouble(CelSiz.Text)
            If CelVal > 0 Then

                '-Format It
                Dim RowCnt As Integer = CInt((MaxPnt.Y - MinPnt.Y) / CelVal)
                Dim ColCnt As Integer = CInt((MaxPnt.X - MinPnt.X) / CelVal)
                ' The estimate allows 8 bytes per cell. For extents 1000 wide and 500 high with a
                ' cell size of 10, that gives 50 rows by 100 columns, which is 5000 cells and 5000
                ' × 8 / 1024 ≈ 39 KB. CInt rounds halves to even, so 100.5 columns counts as 100.
                CelDat.Text = Format((CLng(RowCnt) * ColCnt), "") & " Cells," &
                    Format(((CLng(RowCnt) * ColCnt * 8) / 1024), "0") & "KB"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Lets the user choose the output folder for multiple-mode file saves, starting from the
    ''' current folder text when there is one.
    ''' </summary>
    Private Sub FolSel_Click(sender As Object, e As EventArgs) Handles FolSel.Click

        '-Show Dialog
        Using FolDlg As New FolderBrowserDialog

            With FolDlg
                .Description = "Select Folder"
                .ShowNewFolderButton = False

                '-Initialize
                If MulFol.Text.Length > 0 Then
                    .SelectedPath = MulFol.Text
                End If

                '-Show Dialog
                If FolDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    MulFol.Text = .SelectedPath
                End If

            End With
        End Using

    End Sub

    ''' <summary>
    ''' Checks every layer in the list.
    ''' </summary>
    Private Sub SurAll_Click(sender As Object, e As EventArgs) Handles LayAll.Click

        '-Check All
        For CurInx = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(CurInx, True)
        Next

    End Sub

    ''' <summary>
    ''' Unchecks every layer in the list.
    ''' </summary>
    Private Sub SurNon_Click(sender As Object, e As EventArgs) Handles LayNon.Click

        '-Clear All
        For CurInx = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(CurInx, False)
        Next

    End Sub
    ''' <summary>
    ''' Persists option values that MainForm_Load reads back; the folder, file names and layer
    ''' checks are not stored.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '-Store Settings
        RegPutValue("MapWorks", ObjKey, "TabCon", TabCon.SelectedTab.Name)
        RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        RegPutValue("MapWorks", ObjKey, "MthTri", MthTri.Checked)
        RegPutValue("MapWorks", ObjKey, "MthInv", MthInv.Checked)
        RegPutValue("MapWorks", ObjKey, "InvVal", InvVal.Text)
        RegPutValue("MapWorks", ObjKey, "InvRad", InvRad.Text)
        RegPutValue("MapWorks", ObjKey, "CelSiz", CelSiz.Text)
        RegPutValue("MapWorks", ObjKey, "AppBnd", AppBnd.Checked)
        RegPutValue("MapWorks", ObjKey, "AppBrk", AppBrk.Checked)
        RegPutValue("MapWorks", ObjKey, "SngDwg", SngDwg.Checked)
        RegPutValue("MapWorks", ObjKey, "SngExt", SngExt.Checked)

    End Sub

    ''' <summary>
    ''' Restores saved settings, fills the layer list, then syncs the enabled state of controls that
    ''' depend on those settings.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load

        '-Initialize Theme
        If DarkTheme(ActEdt) = True Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        '-Upate Form
        If Debugger.IsAttached = False Then
            ' The product prefix is added to the caption only when no debugger is attached.
            Text = "MapWorks " & Text
        End If

        '-Load Settings
        TabCon.SelectedTab = TabCon.TabPages.Item(RegGetValue("MapWorks", ObjKey, "TabCon", "SngPag"))
        IgnZer.Checked = RegGetValue("MapWorks", ObjKey, "IgnZer", True)
        CelSiz.Text = RegGetValue("MapWorks", ObjKey, "CelSiz", "10.0")
        MthTri.Checked = RegGetValue("MapWorks", ObjKey, "MthTri", True)
        MthInv.Checked = RegGetValue("MapWorks", ObjKey, "MthInv", False)
        InvVal.Text = RegGetValue("MapWorks", ObjKey, "InvVal", "5")
        InvRad.Text = RegGetValue("MapWorks", ObjKey, "InvRad", "")
        AppBnd.Checked = RegGetValue("MapWorks", ObjKey, "AppBnd", True)
        AppBrk.Checked = RegGetValue("MapWorks", ObjKey, "AppBrk", True)
        SngDwg.Checked = RegGetValue("MapWorks", ObjKey, "SngDwg", True)
        SngExt.Checked = RegGetValue("MapWorks", ObjKey, "SngExt", False)

        '-Process Drawing
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            '-Make Current
            ModelSpace(ActDbs, OpenMode.ForWrite)

            '-Load List
            LayLst.Items.AddRange(LayerList(ActDbs, False).ToArray)

            '-Update Dialog
            ModInv_CheckedChanged(Nothing, Nothing)
            ' Both handlers are called directly so the enabled state of the dependent controls
            ' matches the restored check boxes, even if restoring them raised no CheckedChanged
            ' event.
            StoExt_CheckedChanged(Nothing, Nothing)

            '-Remove Zero
            LayLst.Items.Remove("0")

            '-Update Default Folder
            MulFol.Text = DwgPath(ActEdt)

            '-End Transaction
            Trans.Commit()

        End Using

        '-Set Focus
        Cancel.Focus()

    End Sub

    ''' <summary>
    ''' The power and radius inputs apply only to the inverse-distance method, so they are enabled
    ''' only while it is chosen.
    ''' </summary>
    Private Sub ModInv_CheckedChanged(sender As Object, e As EventArgs) Handles MthInv.CheckedChanged
        '-Update
        PowLbl.Enabled = MthInv.Checked
        InvVal.Enabled = MthInv.Checked
        RadLbl.Enabled = MthInv.Checked
        InvRad.Enabled = MthInv.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        '-Show Help
        ShowHelp(ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' The "&lt;" caption shows that the source button will pick objects in the drawing.
    ''' </summary>
    Private Sub SrcDwg_CheckedChanged(sender As Object, e As EventArgs) Handles SngObj.CheckedChanged
        SrcSel.Text = "<"
    End Sub

    ''' <summary>
    ''' The "..." caption shows that the source button will open a file browser for a TIN.
    ''' </summary>
    Private Sub SrcTin_CheckedChanged(sender As Object, e As EventArgs) Handles SngTin.CheckedChanged
        SrcSel.Text = "..."
    End Sub

    ''' <summary>
    ''' Either picks drawing objects and caches their ids, points and extents for Accept_Click, or
    ''' picks a TIN file path. Either way, it ends by refreshing the cell estimate.
    ''' </summary>
    Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click

        '-Initialize
        If SngObj.Checked = True Then

            '-Hide Form
            FormHide(ActEdt, Me, False)

            '-Initialize
            Dim FilLst As New List(Of TypedValue)
            ' A start-code filter of "*" accepts any entity type.
            FilLst.Add(New TypedValue(DxfCode.Start, "*"))

            '-Request Objects
            EchoString(ActEdt, "DS> Select Surface Objects ...", True)
            Dim SelFil As New SelectionFilter(FilLst.ToArray)
            ' The form is hidden during the pick so the user can work in the drawing, and it is
            ' shown again whatever the prompt result.
            Dim SelOpt As PromptSelectionResult = ActEdt.GetSelection(SelFil)

            '-Process Selection
            If SelOpt.Status = PromptStatus.OK Then

                '-Intialize
                Dim Points As New List(Of Point3d)

                '-Save Information for RebuildTIN
                OidLst = New List(Of ObjectId)(SelOpt.Value.GetObjectIds)

                '-Localize 3d Bounding Box
                Dim BndBox As Extents3d
                ' A read-only transaction used only to open each selected entity and read its
                ' vertices.
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                    '-Extract Vertexes
                    For Each CurOid In SelOpt.Value.GetObjectIds
                        Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead)
                        Points.AddRange(SupExtEntity.Points(CurEnt, New PointParms(-1)))
                    Next

                    '-End Transaction
                    Trans.Commit()
                End Using

                '-Purge Duplicates
                SupExtPoint3d.PurgeDups(Points, False)

                '-Purge Zero Values
                If IgnZer.Checked = True Then PurgeZero(Points)

                '-Save Points and Information
                PntLst.Clear()
                ' Points are purged first, so the stored list, the reported count and the extents
                ' all use the cleaned set.
                PntLst.AddRange(Points.ToArray)
                ' The extents set here become MinPnt and MaxPnt, which Accept_Click uses for the
                ' single grid and CelSiz_Validated uses for its estimate.
                BndBox = SupExtPoint3d.Extents(Points)
                MinPnt = BndBox.MinPoint
                MaxPnt = BndBox.MaxPoint

                '-Save TIN
                SrcInf.Text = "(" & PntLst.Count & ") Points Extracted"

            End If

            '-Show Form
            FormShow(ActEdt, Me, False)

        ElseIf SngTin.Checked Then

            '-Selection Dialog
            Using OpnDlg As New OpenFileDialog
            With OpnDlg
                ' In TIN mode SrcInf holds the file path, which Accept_Click later passes to
                ' LoadFile.
                .Filter = ExtFilters(TinImportFilters)
                .Title = "Select Source TIN"
                If .ShowDialog = DialogResult.OK Then SrcInf.Text = .FileName
            End With
            End Using

        End If

        '-Update
        CelSiz_Validated(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Enables the drawing-name box or the file path controls depending on which storage option is
    ''' checked.
    ''' </summary>
    Private Sub StoExt_CheckedChanged(sender As Object, e As EventArgs) Handles SngDwg.CheckedChanged, SngExt.CheckedChanged
        '-Update
        SngNam.Enabled = SngDwg.Checked
        ExtFil.Enabled = SngExt.Checked
        ExtSel.Enabled = SngExt.Checked
    End Sub

    ''' <summary>
    ''' Chooses the external grid file and derives GrdOpt from the filter the user picked in the
    ''' dialog, so the file format follows that choice.
    ''' </summary>
    Private Sub ExtSel_Click(sender As Object, e As EventArgs) Handles ExtSel.Click

        '-Selection Dialog
        Using SavDlg As New SaveFileDialog
        With SavDlg

            '-Set Filter
            .Filter = ExtFilters(GrdExportFilters)
            .Title = "Specify Target File"

            '-Configure for Append
            .OverwritePrompt = False
            .DefaultExt = "msg"

            '-Make selection
            If .ShowDialog = DialogResult.OK Then

                '-Save Selection
                ExtFil.Text = .FileName

                '-Build Output
                GrdOpt = GrdOutputOption(FilterString(SavDlg))

            End If

        End With
        End Using

    End Sub

    ''' <summary>
    ''' Sets the cell size from a distance picked in the drawing. Zero and negative values are
    ''' rejected at the prompt, which matches the positive-size check in CelSiz_Validated.
    ''' </summary>
    Private Sub TarPik_Click(sender As Object, e As EventArgs) Handles TarPik.Click

        '-Hide Form
        FormHide(ActEdt, Me, False)

        '-Make Selection
        Dim CelOpt As New PromptDistanceOptions(vbCrLf & "DS> Cell Distance:")
        With CelOpt
            .AllowZero = False
            .AllowNegative = False
        End With
        ' The picked distance is stored as measured, without rounding.
        Dim CelDis As PromptDoubleResult = ActEdt.GetDistance(CelOpt)

        '-Process Selection
        If CelDis.Status = PromptStatus.OK Then CelSiz.Text = CelDis.Value.ToString()

        '-Show Form
        FormShow(ActEdt, Me, False)

    End Sub

#End Region

End Class
