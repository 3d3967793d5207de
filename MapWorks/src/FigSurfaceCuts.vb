' Lets the user pick linework figures in the active drawing and report the surface elevations that
' fall inside each one. Loading the form collects every arc, line, mline, polyline and spline on a
' layer that is neither frozen nor off, gives each a unique name, and keeps dictionaries in both
' directions between that name and its ObjectId, because the list box holds only the name strings.
' Selecting, zooming and reporting all turn list entries back into entities through NamDic.
' GenReport stores its title, header and table in fields, so the formatting controls can redraw
' the same report in WebWin without recomputing it.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices.OpenMode
Imports Autodesk.AutoCAD.DatabaseServices.OsnapMode
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenExcel
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenWord
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenDateTime
Imports DotNetSupp
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DotNetSupp.GenBrowser
Imports DotNetSupp.GenRegistry
Imports System.Windows.Forms
Imports SupExtPoint3d
Imports SupExtString
Imports SupExtInteger
Imports SupExtTypedValue
Imports SupExtLine
Imports SupExtEditor
Imports SupExtTransaction

Public Class FigSurfaceCuts

    ''' <summary>
    ''' Stays True until MainForm_Load finishes. The formatting handlers test it, because setting
    ''' their controls during load raises their change events.
    ''' </summary>
    Private IsInit As Boolean = True
    Private RepTit As String = ""
    ''' <summary>
    ''' RepTit, RepHdr and RepTbl keep the last report, so the formatting handlers and the export
    ''' buttons can reuse it. RepHdr and RepTbl stay Nothing until a report produces at least one
    ''' figure with points.
    ''' </summary>
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    ''' <summary>
    ''' NamDic and OidDic are inverse maps between list-box names and entities. Names are made
    ''' unique before insertion, so Add never meets a duplicate key.
    ''' </summary>
    Private NamDic As New Dictionary(Of String, ObjectId)
    Private OidDic As New Dictionary(Of ObjectId, String)
    ''' <summary>
    ''' Filled on load with every entity the filter returned, including those left out of the list
    ''' because of their layer. FigSel_Click replaces it with the user's last pick.
    ''' </summary>
    Private OidLst As List(Of ObjectId)
    ''' <summary>
    ''' Used both as the registry subkey for saved settings and as the help topic.
    ''' </summary>
    Private ObjKey As String = "FigSurCut"

    ''' <summary>
    ''' One handler serves both buttons. Every item is selected when the sender is FigAll and
    ''' cleared otherwise.
    ''' </summary>
    Private Sub FigAllNonClick(sender As Object, e As EventArgs) Handles FigAll.Click, FigNon.Click
        For X As Integer = 0 To FigLst.Items.Count - 1
            FigLst.SetSelected(X, sender Is FigAll)
        Next
    End Sub

    Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click
        ' Hides the form so the user can pick in the drawing. FormShow at the end brings it back
        ' whether or not the prompt succeeded.
        FormHide(ActEdt(), Me, False)
        Dim FltLst As New List(Of TypedValue)
        ' The DXF start filter limits picks to the same entity types that load placed in the list.
        FltLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        ActEdt.WriteMessage(ChrW(10) & "DS> Select Figures ...")
        Dim Fig As New SelectionFilter(FltLst.ToArray)
        Dim Res As PromptSelectionResult = ActEdt.GetSelection(Fig)
        If Res.Status = PromptStatus.OK Then
            ' A local copy that shadows the field, used only for the Contains test. Picked
            ' entities that have no list entry are ignored, and list items that were not picked
            ' are deselected.
            Dim OidLst As New List(Of ObjectId)(Res.Value.GetObjectIds)
            For X As Integer = 0 To FigLst.Items.Count - 1
                Dim FigNam As String = FigLst.Items.Item(X)
                FigLst.SetSelected(X, OidLst.Contains(NamDic.Item(FigNam)))
            Next
            Me.OidLst = New List(Of ObjectId)(Res.Value.GetObjectIds)
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub FigSho_Click(sender As Object, e As EventArgs) Handles FigSho.Click
        ' Nothing happens in the drawing unless at least one list entry is selected.
        If FigLst.SelectedItems.Count > 0 Then
            Dim EntExt As New Extents3d
            Dim OidLst As New List(Of ObjectId)
            ' The transaction lets GetObject open the entities for the extents and highlight
            ' calls. Highlighting only changes the display, so ForRead is enough.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each FigNam As String In FigLst.SelectedItems
                    Dim EntOid As ObjectId = NamDic(FigNam)
                    OidLst.Add(EntOid)
                Next
                ' The extents cover every selected figure, so a single zoom shows them all.
                EntExt = SupExtEditor.Extents(ActEdt, OidLst)
                FormHide(ActEdt, Me, False)
                ' The 0.05 value is passed to ZoomWindow together with the combined corners, so
                ' every selected figure appears in one view.
                ZoomWindow(ActEdt, EntExt.MinPoint, EntExt.MaxPoint, 0.05F)
                For Each Oid As ObjectId In OidLst
                    CType(Oid.GetObject(ForRead), Entity).Highlight()
                Next
                Dim Options As New PromptStringOptions(ChrW(13) & ChrW(10) & "DS> Press ENTER to continue:")
                ' The prompt only pauses the command so the highlights stay visible. The typed
                ' text is discarded.
                ActEdt.GetString(Options)
                For Each Oid As ObjectId In OidLst
                    CType(Oid.GetObject(ForRead), Entity).Unhighlight()
                Next
                FormShow(ActEdt, Me, False)
                Trans.Commit()
            End Using
        Else
            MsgBox("No Figures Selected!", vbExclamation + vbOKOnly, Text)
        End If
    End Sub

    ''' <summary>
    ''' Builds the report from the selected figures. It reads each figure's vertices and
    ''' description, asks the surface named in SurLst for the points inside those boundaries at
    ''' spacing SpcVal, then writes one summary row per figure (Elevation Summary) or one row per
    ''' elevation band (By Range).
    ''' </summary>
    Private Sub GenReport()
        If FigLst.SelectedItems.Count > 0 Then
            Dim FigDsc As New Dictionary(Of String, String)
            Dim FigDic As New Dictionary(Of String, List(Of Point3d))
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For X As Integer = 0 To FigLst.SelectedItems.Count - 1
                    Dim FigNam As String = FigLst.SelectedItems.Item(X)
                    Dim FigOid As ObjectId = NamDic(FigNam)
                    Dim Figure As Entity = FigOid.GetObject(ForRead)
                    ' Collects the figure's vertices, which serve as the boundary sent to
                    ' Surfaces.Points.InBoundaries below.
                    Dim FigPts As List(Of Point3d) = SupExtEntity.Points(Figure, New PointParms(-1))
                    Dim NamDsc As StringPair = GetNameDesc(Figure)
                    ' FigDsc and FigDic are both keyed by the list entry, which is unique.
                    FigDsc.Add(FigNam, NamDsc.Item2)
                    FigDic.Add(FigNam, FigPts)
                    StaLab.Text = "Evaluating Figure (" & FigNam & ") ... "
                    ' DoEvents lets the status label repaint while the loop runs on the UI thread.
                    DoEvents()
                Next
                StaLab.Text = "Evaluating Figures ... Done."
                DoEvents()
                ' Returns a point list for each figure name. The count check below skips table
                ' building when no figure yields points.
                Dim FigPnt As Dictionary(Of String, List(Of Point3d)) = Surfaces.Points.InBoundaries(SurLst.Text, FigDic, SpcVal.Value)
                If FigPnt.Count > 0 Then
                    RepHdr = New Dictionary(Of String, String)
                    RepHdr.Add("Drawing:", DwgFull(ActEdt))
                    RepHdr.Add("Date/Time:", Strings.Format(Now, "Long Date") & "  " & Strings.Format(Now, "Long Time"))
                    RepTbl = New DataTable
                    RepTbl.Columns.Add("Name", GetType(String))
                    ' Both layouts must have the same column set as the row-filling Select Case
                    ' below, which writes to these columns by name.
                    Select Case RepLst.SelectedIndex
                        Case 0 ' By Range
                            RepTbl.Columns.Add("RngMin", GetType(Double))
                            RepTbl.Columns.Add("RngMax", GetType(Double))
                            RepTbl.Columns.Add("MinElv", GetType(Double))
                            RepTbl.Columns.Add("MaxElv", GetType(Double))
                            RepTbl.Columns.Add("AvgElv", GetType(Double))
                            RepTbl.Columns.Add("MedElv", GetType(Double))
                            RepTbl.Columns.Add("Description", GetType(String))
                        Case 1 ' Elevation Summary
                            RepTbl.Columns.Add("MinElv", GetType(Double))
                            RepTbl.Columns.Add("MaxElv", GetType(Double))
                            RepTbl.Columns.Add("AvgElv", GetType(Double))
                            RepTbl.Columns.Add("MedElv", GetType(Double))
                            RepTbl.Columns.Add("Description", GetType(String))
                    End Select
                    For Each KVP As KeyValuePair(Of String, List(Of Point3d)) In FigPnt
                        Select Case RepLst.SelectedIndex
                            Case 0 ' By Range
                                ' RowCnt marks the first band of each figure. Only that row gets
                                ' the name and description, so each figure's bands read as one
                                ' group.
                                Dim RowCnt = 1
                                Dim ElvLst As List(Of Double) = SupExtPoint3d.Elevations(KVP.Value)
                                ' The lowest elevation is rounded with a negative step and the
                                ' highest with a positive one. The bands then run from RngMin to
                                ' RngMax in steps of RngVal.
                                Dim RngMin As Double = RoundBy(GenDouble.Minimum(ElvLst), -RngVal.Value)
                                Dim RngMax As Double = RoundBy(GenDouble.Maximum(ElvLst), +RngVal.Value)
                                Dim RngMxM As Double = RngMax - RngVal.Value
                                ' The loop stops at RngMax minus one step, so the last band ends
                                ' at RngMax. For example, with RngMin 10, RngMax 40 and step 10,
                                ' RngFrm takes 10, 20 and 30, giving bands 10–20, 20–30 and 30–40.
                                For RngFrm As Double = RngMin To RngMxM Step RngVal.Value
                                    Dim RngElv As New List(Of Double)
                                    Dim RngTil As Double = RngFrm + RngVal.Value
                                    For Each Elv As Double In ElvLst
                                        ' Both ends are inclusive, so an elevation exactly on a
                                        ' band edge, such as 20 above, is counted in both
                                        ' neighbouring bands.
                                        If Elv >= RngFrm AndAlso Elv <= RngTil Then RngElv.Add(Elv)
                                    Next
                                    Dim NewRow As DataRow = RepTbl.Rows.Add()
                                    If RowCnt = 1 Then
                                        NewRow.Item("Name") = KVP.Key
                                        NewRow.Item("Description") = FigDsc.Item(KVP.Key)
                                    End If
                                    NewRow.Item("RngMin") = RngFrm
                                    NewRow.Item("RngMax") = RngTil
                                    NewRow.Item("MinElv") = GenDouble.Minimum(RngElv)
                                    NewRow.Item("MaxElv") = GenDouble.Maximum(RngElv)
                                    NewRow.Item("AvgElv") = GenDouble.Average(RngElv)
                                    NewRow.Item("MedElv") = GenDouble.Median(RngElv)
                                    RowCnt += 1
                                Next
                            Case 1 ' Elevation Summary
                                Dim ElvLst As List(Of Double) = SupExtPoint3d.Elevations(KVP.Value)
                                Dim NewRow As DataRow = RepTbl.Rows.Add()
                                NewRow.Item("Name") = KVP.Key
                                NewRow.Item("MinElv") = GenDouble.Minimum(ElvLst)
                                NewRow.Item("MaxElv") = GenDouble.Maximum(ElvLst)
                                NewRow.Item("AvgElv") = GenDouble.Average(ElvLst)
                                NewRow.Item("MedElv") = GenDouble.Median(ElvLst)
                                NewRow.Item("Description") = FigDsc.Item(KVP.Key)
                        End Select
                    Next
                End If
            End Using
            ' Runs after the transaction closes and whether or not FigPnt had entries. When it was
            ' empty, the header and table kept from an earlier run are shown again.
            RepTit = "Figure Summary Report"
            ReportGenerate(WebWin, RepTit, RepHdr, Me.RepTbl, Nothing)
            ActEdt.UpdateScreen()
            DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Saves the splitter width, report type, band size and grid spacing under MapWorks\FigSurCut.
    ''' MainForm_Load reads them back with the same names.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        RegPutValue("MapWorks", ObjKey, "RepLst", RepLst.SelectedIndex)
        RegPutValue("MapWorks", ObjKey, "RngVal", RngVal.Value)
        RegPutValue("MapWorks", ObjKey, "SpcVal", SpcVal.Value)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview, set at the end of load, lets the form see Escape before the focused control
        ' does.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' The title gains a prefix only outside the debugger.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Text
        For Each FntFam As FontFamily In FontFamily.Families
            Me.HtmFnt.Items.Add(FntFam.Name)
        Next
        VerSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        RepLst.SelectedIndex = RegGetValue("MapWorks", ObjKey, "RepLst", 0)
        ' The defaults apply on the first run: bands of 10 and a spacing of 0.
        RngVal.Value = RegGetValue("MapWorks", ObjKey, "RngVal", 10.0)
        SpcVal.Value = RegGetValue("MapWorks", ObjKey, "SpcVal", 0.0)
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim LayTbl As LayerTable = ActDbs.LayerTableId.GetObject(ForRead)
            Dim FltLst As New List(Of TypedValue)
            FltLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
            ActEdt.WriteMessage(ChrW(10) & "DS> Select Figures ...")
            Dim Flt As New SelectionFilter(FltLst.ToArray)
            ' SelectAll takes the whole drawing with no user prompt.
            Dim Res As PromptSelectionResult = ActEdt.SelectAll(Flt)
            If Res.Status = PromptStatus.OK Then
                OidLst = New List(Of ObjectId)(Res.Value.GetObjectIds)
                For Each Oid As ObjectId In OidLst
                    Dim Fig As Entity = Oid.GetObject(ForRead)
                    Dim LayRec As LayerTableRecord = Fig.LayerId.GetObject(ForRead)
                    ' Figures on frozen or turned-off layers stay in OidLst but get no list entry.
                    If Not LayRec.IsFrozen AndAlso Not LayRec.IsOff Then
                        Dim FigNam As String = GetNameDesc(Fig).Item1
                        If Not GenStrings.IsValid(FigNam) Then
                            ' A figure with no valid name is keyed by DateTimeKey instead.
                            FigNam = DateTimeKey(Nothing)
                            DoEvents()
                        End If
                        ' A repeated name gets a numbered suffix. The list entry is the only way
                        ' back to the ObjectId, so every name must be unique.
                        Dim BasNam As String = FigNam
                        Dim DupCnt As Integer = 1
                        Do While NamDic.ContainsKey(FigNam)
                            DupCnt += 1
                            ' For example, a third figure named "Ridge" becomes "Ridge (3)",
                            ' because "Ridge" and "Ridge (2)" are already taken.
                            FigNam = BasNam & " (" & DupCnt & ")"
                        Loop
                        NamDic.Add(FigNam, Oid)
                        OidDic.Add(Oid, FigNam)
                        FigLst.Items.Add(FigNam)
                    End If
                Next
            End If
            Dim SurDic As Dictionary(Of String, String) = Surfaces.GetNameDict()
            If SurDic.Count > 0 Then
                For Each KVP As KeyValuePair(Of String, String) In SurDic
                    SurLst.Items.Add(KVP.Key)
                Next
                ' Selecting the first surface makes sure SurLst.Text names a surface for reports.
                ' If no surfaces exist, SurLst stays empty.
                SurLst.SelectedIndex = 0
            End If
            Trans.Commit()
        End Using
        ' Sorting is switched on only after all items are added. GenReport reads SelectedItems in
        ' this sorted order.
        FigLst.Sorted = True
        HtmBdr.Checked = ReportBorder(WebWin)
        HtmFnt.Text = ReportFont(WebWin)
        ' Size and padding settings are stored starting at 1 and list indexes start at 0, so item
        ' i holds setting i + 1. The decimals index matches its setting directly.
        HtmSiz.SelectedIndex = ReportSize(WebWin) - 1
        HtmPad.SelectedIndex = ReportPadding(WebWin) - 1
        NumDec.SelectedIndex = ReportDecimals(WebWin)
        UseCom.Checked = ReportCommas(WebWin)
        ' Starts with every figure selected. PerformClick goes through the shared FigAll/FigNon
        ' handler.
        FigAll.PerformClick()
        Me.KeyPreview = True
        IsInit = False
    End Sub

    Private Sub RepGen_Click(sender As Object, e As EventArgs) Handles RepGen.Click
        GenReport()
    End Sub

    Private Sub RepLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RepLst.SelectedIndexChanged
        ' Only the By Range report uses the band size, so its controls are enabled only for index
        ' 0.
        RngLbl.Enabled = IIf(RepLst.SelectedIndex = 0, True, False)
        RngVal.Enabled = IIf(RepLst.SelectedIndex = 0, True, False)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Returns the sorted elevations inside a figure. With a spacing of 0 it keeps the surface's
    ''' own points that lie inside the figure's extents and polygon. Otherwise it lays a grid over
    ''' the extents, keeps the grid points inside the polygon, and takes their elevations from the
    ''' surface.
    ''' </summary>
    Private Function GetElevList(FigExt As Extents3d, FigPts As List(Of Point3d)) As List(Of Double)
        Dim GrdPts As New List(Of Point3d)
        If SpcVal.Value = 0 Then
            Dim SurPts As List(Of Point3d) = Surfaces.Points.InExtents(SurLst.Text, FigExt)
            For Each SurPnt As Point3d In SurPts
                If SupExtPoint3d.Encloses(FigPts, SurPnt, True) Then GrdPts.Add(SurPnt)
            Next
        Else
            ' With limits that round to 0 and 20 and a spacing of 5, X takes 0, 5, 10, 15 and 20.
            ' Y steps the same way for each row.
            Dim YY_FROM As Double = RoundBy(FigExt.MinPoint.Y, -SpcVal.Value)
            Dim XX_FROM As Double = RoundBy(FigExt.MinPoint.X, -SpcVal.Value)
            Dim YY_UPTO As Double = RoundBy(FigExt.MaxPoint.Y, +SpcVal.Value)
            Dim XX_UPTO As Double = RoundBy(FigExt.MaxPoint.X, +SpcVal.Value)
            For Y As Double = YY_FROM To YY_UPTO Step SpcVal.Value
                For X As Double = XX_FROM To XX_UPTO Step SpcVal.Value
                    ' Grid points start at Z 0. ElevatePoints below fills in their elevations.
                    Dim GrdPnt As New Point3d(X, Y, 0)
                    If SupExtPoint3d.Encloses(FigPts, GrdPnt, False) Then GrdPts.Add(GrdPnt)
                Next
            Next
            Surfaces.ElevatePoints(GrdPts, SurLst.Text)
            Dim DelLst As New List(Of Integer)
            For X As Integer = 0 To GrdPts.Count - 1
                Dim GrdPnt As Point3d = GrdPts.Item(X)
                ' Points left at Z -9999 by ElevatePoints are collected for removal.
                If GrdPnt.Z = -9999 Then DelLst.Add(X)
            Next
            ' Removal runs from the highest index down, so each removal leaves the earlier stored
            ' indexes pointing at the right items.
            For X As Integer = DelLst.Count - 1 To 0 Step -1
                GrdPts.RemoveAt(DelLst.Item(X))
            Next
        End If
        Dim ElvLst As List(Of Double) = SupExtPoint3d.Elevations(GrdPts)
        ' The list is sorted ascending before it is returned.
        ElvLst.Sort()
        Return ElvLst
    End Function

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
            Using DatGrd As New DataGridView
                ' Turning off the new-row line keeps a blank trailing row out of the exported
                ' file.
                DatGrd.AllowUserToAddRows = False
                FillFromData(DatGrd, RepTbl)
                SendToFile(DatGrd)
            End Using
        Else
            MsgBox("No Report Data Generated", vbExclamation + vbOKOnly, Text)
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
            MsgBox("No Report Data Generated", vbExclamation + vbOKOnly, Text)
            Return
        End If
        ' The form is hidden while the table is placed in the drawing and shown again afterwards.
        FormHide(ActEdt, Me, False)
        Using DatGrd As New DataGridView
            FillFromData(DatGrd, RepTbl)
            SupExtDataGrid.SendToTable(DatGrd)
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenBrowser.SendToWord(WebWin)
    End Sub

    Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged
        ' Each formatting handler stores its setting in WebWin and then redraws the last report
        ' with it. Nothing happens during load, when the controls are only being filled from saved
        ' settings.
        If Not IsInit Then
            SetReportBorder(WebWin, HtmBdr.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If
    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged
        If Not IsInit Then
            SetReportFont(WebWin, HtmFnt.Text)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If
    End Sub

    Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged
        If Not IsInit Then
            SetReportPadding(WebWin, CInt(HtmPad.Text))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If
    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
        If Not IsInit Then
            ' Only the first character of the selected size text is read as the size number.
            SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If
    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
        If Not IsInit Then
            SetReportDecimals(WebWin, CInt(NumDec.Text))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If
    End Sub

    Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged
        If Not IsInit Then
            SetReportCommas(WebWin, UseCom.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
        End If
    End Sub
End Class
