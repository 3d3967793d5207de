' Builds a dialog that turns the active drawing's paper-space layouts into georeferenced raster
' files. When the form is shown, each layout is scanned for a suitable floating viewport. The four
' corners of the layout limits are carried through that viewport into model coordinates and kept
' in PntDic, keyed by layout name. CalcTotalPixels converts each layout's size and the chosen
' pixels-per-unit into pixel dimensions and looks for a matching media name on the bundled plot
' configuration. Accept then plots each checked row to a file and writes a world file from the
' stored corners. It can also make the image transparent, draw a boundary polyline, and insert the
' image into model space. Load must run before Shown, because Load writes the configuration files
' that Shown requires and clears IsInit only after restoring the saved settings.
Imports MapWorks
Imports System.IO
Imports System.Text
Imports System.Collections.Specialized
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.PlottingServices
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports SupExtBlockRec
Imports SupExtDatabase
Imports SupExtDataGrid
Imports SupExtEditor
Imports SupExtExtents2d
Imports SupExtPoint3d
Imports System.Drawing
Imports DotNetSupp.GenDataGrid

Namespace Global.MapWorks
''' <summary>
''' Form class whose handlers are bound by Handles clauses; shared state between handlers lives in
''' the fields below, and the grid rows themselves carry the per-layout data (sizes in columns,
''' layout ObjectId in Tag).
''' </summary>
Public Class ImgPltRasters
    ''' <summary>
    ''' Starts True so that restoring PpiLst.Text in Load does not trigger CalcTotalPixels through
    ''' the selection handler before any grid rows exist; Load sets it False as its last step.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Cache of canonical media names for the plot device; CalcTotalPixels fills it only while it
    ''' is empty, so the device is queried once per form instance.
    ''' </summary>
    Private MedLst As New List(Of String)
    ''' <summary>
    ''' Key under which the form's options are stored with RegPutValue/RegGetValue, and the topic
    ''' passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ImgPltRas"
    ''' <summary>
    ''' Plot configuration name used for every plot; it must match the file name Load writes and
    ''' must appear in PlotDevices, otherwise Shown reports the files missing and leaves the grid
    ''' empty.
    ''' </summary>
    Private Pc3Key As String = "TaltaZa PlotToPNG.pc3"
    ''' <summary>
    ''' Registered application whose viewport XData decides which viewport is used; when the drawing
    ''' has no such registration, the second entry of the viewport collection is used instead.
    ''' </summary>
    Private AppNam As String = "AeccPlanProd50ViewportType"
    ''' <summary>
    ''' Layout name to four model-space corners, added in Shown only for rows that also receive a
    ''' Tag, so every row Accept processes has an entry here; Add throws if the same name is added
    ''' twice.
    ''' </summary>
    Private PntDic As New Dictionary(Of String, List(Of Point3d))
    ''' <summary>
    ''' Evaluated once when the form is constructed; "MM" only when INSUNITS equals 6, otherwise
    ''' "IN". It feeds the column header suffix and the unit branch in CalcTotalPixels.
    ''' </summary>
    Private UniSuf As String = IIf(Core.Application.GetSystemVariable("INSUNITS") = 6, "MM", "IN")

    '  ==========================
    '  == Private Sub Routines ==
    '  ==========================

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Only rows that are checked and carry a layout ObjectId in Tag are plotted; with an empty
        ' grid a message is shown and the form stays open.
        If PrcGrd.Rows.Count > 0 Then
            ' The current BACKGROUNDPLOT value is saved and forced to 0 so each plot runs in the
            ' foreground and its file exists before the world file, transparency and image
            ' insertion steps reopen it; the saved value is restored after the transaction.
            Dim BgpVal As Integer = CType(Core.Application.GetSystemVariable("BACKGROUNDPLOT"), Integer)
            Core.Application.SetSystemVariable("BACKGROUNDPLOT", 0)
            Dim BtrSpc As BlockTableRecord
            ' One transaction spans all rows; model space is opened for write up front so every
            ' boundary polyline and raster image added in the loop is committed together.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                '  ==========================
                '  == Get Model Block Table ID ==
                '  == Start Block Insert Procedure ==
                '  ==========================
                BtrSpc = ModelSpace(ActDbs, OpenMode.ForWrite)
                ' The layout is switched per row so it can be plotted; the starting layout name is
                ' saved here and put back after the loop.
                Using LayMrg As LayoutManager = LayoutManager.Current
                    Dim CurLyo As String = LayMrg.CurrentLayout
                    '  ==========================
                    '  == Set Progress Bar Status ==
                    '  ==========================
                    PrgBar.SetValue(0)
                    ' Progress is set after each checked row as (Rv + 1) / RowCount × 100, e.g.
                    ' after row index 1 of 4 rows it reads 50; unchecked rows do not update it.
                    For Rv As Integer = 0 To PrcGrd.RowCount - 1
                        ' Tag is set in Shown only when a valid viewport was found, which is also
                        ' when PntDic received this layout's corners, so the dictionary lookups
                        ' further down have their key.
                        If PrcGrd.Item("ChkCol", Rv).Value = True AndAlso PrcGrd.Rows(Rv).Tag IsNot Nothing Then
                            '  ====================
                            '  == Get Layout ID ==
                            '  ====================
                            Dim LyoKey As ObjectId = PrcGrd.Rows(Rv).Tag
                            Dim Ldr As Layout = LyoKey.GetObject(OpenMode.ForRead)
                            '  ==========================
                            '  == Set Active Layout Name ==
                            '  ==========================
                            LayMrg.CurrentLayout = Ldr.LayoutName
                            '  ==========================
                            '  == Assist With Layout Changes ==
                            '  ==========================
                            GenSystem.DoEvents()
                            '  ==========================
                            '  == Set Plot Output Filename ==
                            '  ==========================
                            Dim Pn3 As String = PrcGrd.Item("SizCol", Rv).Value
                            ' Output path is folder text + layout name + lower-cased format, e.g.
                            ' folder "X:\Out\", layout "A1", format "PNG" gives "X:\Out\A1.png";
                            ' the folder text is expected to end with a separator, which
                            ' OutSel_Click guarantees.
                            Dim OutFil As String = OutFol.Text & Ldr.LayoutName & "." & OutFmt.Text.ToLower
                            ' A locked output file skips every step for this row and only echoes
                            ' an error to the command line.
                            If Not GenSystem.FileInUse(OutFil) Then
                                '  ==========================
                                '  == Create World File Name ==
                                '  ==========================
                                Dim WldFil As String = ComSupport.WorldFileName(OutFil)
                                ' The PlotInfo targets the layout, but its settings are replaced
                                ' by the override built below, so the layout's stored plot
                                ' settings are left unchanged.
                                Dim PltInf As New PlotInfo
                                PltInf.Layout = LyoKey
                                '  ==========================
                                '  == Setup Plot Info Variables ==
                                '  ==========================
                                Dim PltSet As New PlotSettings(Ldr.ModelType)
                                ' The layout's current settings are copied as the starting point;
                                ' only window, type, scale, device and rotation are changed
                                ' afterwards.
                                PltSet.CopyFrom(Ldr)
                                Dim PltSetVal As PlotSettingsValidator = PlotSettingsValidator.Current
                                ' Plotting exactly the layout limits, scaled to fit, makes the
                                ' image cover the same rectangle whose four corners were stored in
                                ' PntDic, which the world file relies on.
                                PltSetVal.SetPlotWindowArea(PltSet, Ldr.Limits)
                                PltSetVal.SetPlotType(PltSet, Autodesk.AutoCAD.DatabaseServices.PlotType.Window)
                                PltSetVal.SetStdScaleType(PltSet, StdScaleType.ScaleToFit)
                                '  ==========================
                                '  == Set Plot Device Configuration ==
                                '  ==========================
                                PltSetVal.SetPlotConfigurationName(PltSet, Pc3Key, Pn3)
                                ' Zero rotation keeps the image's x and y axes aligned with the
                                ' limits corners used for the world file.
                                PltSetVal.SetPlotRotation(PltSet, PlotRotation.Degrees000)
                                '  ==========================
                                '  == Set Plot Data To Begin Plotting ==
                                '  ==========================
                                PltInf.OverrideSettings = PltSet
                                ' Validation with media matching enabled has to complete before
                                ' the PlotInfo is handed to the engine in BeginDocument and
                                ' BeginPage.
                                Dim PltInfVal As New PlotInfoValidator With {
                            .MediaMatchingPolicy = MatchingPolicy.MatchEnabled
                            }
                                PltInfVal.Validate(PltInf)
                                '  ==========================
                                '  == Start Plotting By Creating Image ==
                                '  ==========================
                                If PlotFactory.ProcessPlotState = ProcessPlotState.NotPlotting Then
                                    ' The engine and progress dialog are disposed by their Using
                                    ' blocks even if a plot call throws.
                                    Dim PltEng As PlotEngine = PlotFactory.CreatePublishEngine()
                                    Using PltEng
                                        ' Arguments: not a preview, one sheet, and a cancel-sheet
                                        ' button shown.
                                        Dim PltOutPrg As New PlotProgressDialog(False, 1, True)
                                        Using PltOutPrg
                                            PltOutPrg.PlotMsgString(PlotMessageIndex.DialogTitle) = "Custom Preview Progress"
                                            PltOutPrg.PlotMsgString(PlotMessageIndex.CancelJobButtonMessage) = "Cancel Job"
                                            PltOutPrg.PlotMsgString(PlotMessageIndex.CancelSheetButtonMessage) = "Cancel Sheet"
                                            PltOutPrg.PlotMsgString(PlotMessageIndex.SheetSetProgressCaption) = "Sheet Set Progress"
                                            PltOutPrg.PlotMsgString(PlotMessageIndex.SheetProgressCaption) = "Sheet Progress"
                                            PltOutPrg.LowerPlotProgressRange = 0
                                            PltOutPrg.UpperPlotProgressRange = 100
                                            PltOutPrg.PlotProgressPos = 0
                                            '  ==========================
                                            '  == Setup Progress Bar and Begin Document Plot ==
                                            '  ==========================
                                            PltOutPrg.OnBeginPlot()
                                            PltOutPrg.IsVisible = True
                                            PltEng.BeginPlot(PltOutPrg, Nothing)
                                            '  ==========================
                                            '  == PltInf = PlotInfo by Validation ==
                                            '  == ActDoc.Name = Drawing Name Label ==
                                            '  == Nothing = Parameters (None) ==
                                            '  == 1 = Number of Copies ==
                                            '  == True = Plot to File ==
                                            '  == OutFil = Output File ==
                                            '  ==========================
                                            PltEng.BeginDocument(PltInf, ActDoc.Name, Nothing, 1, True, OutFil)
                                            '  ==========================
                                            '  == Setup Progress Bar and Begin Plotting Sheet ==
                                            '  ==========================
                                            PltOutPrg.OnBeginSheet()
                                            PltOutPrg.LowerSheetProgressRange = 0
                                            PltOutPrg.UpperSheetProgressRange = 100
                                            PltOutPrg.SheetProgressPos = 0
                                            '  ==========================
                                            '  == PltPag Settings From Validator ==
                                            '  ==========================
                                            Dim PltPag As New PlotPageInfo()
                                            ' The final True marks this as the last page, since
                                            ' each document here holds a single sheet.
                                            PltEng.BeginPage(PltPag, PltInf, True, Nothing)
                                            '  ==========================
                                            '  == Generate Sheet Graphics ==
                                            '  ==========================
                                            PltEng.BeginGenerateGraphics(Nothing)
                                            PltEng.EndGenerateGraphics(Nothing)
                                            '  ==========================
                                            '  == Ensure Progress Bar Shows Completion ==
                                            '  ==========================
                                            PltEng.EndPage(Nothing)
                                            PltOutPrg.SheetProgressPos = 100
                                            PltOutPrg.OnEndSheet()
                                            PltEng.EndDocument(Nothing)
                                            PltOutPrg.PlotProgressPos = 100
                                            PltOutPrg.OnEndPlot()
                                            PltEng.EndPlot(Nothing)
                                        End Using
                                    End Using
                                    '  ==========================
                                    '  == Indicate Plot File is Complete ==
                                    '  ==========================
                                    PrcGrd.Item("ResCol", Rv).Value = "Plot File Complete"
                                    ' Lets the grid repaint so the status text appears before the
                                    ' world file and image work continues.
                                    GenSystem.DoEvents()
                                    '  ==========================
                                    '  == Write World File from List of Parameters ==
                                    '  ==========================
                                    Dim TxtPrm As List(Of Double) = ComSupport.WorldFileParms(PntDic.Item(Ldr.LayoutName), PrcGrd.Item("WidPix", Rv).Value, PrcGrd.Item("HgtPix", Rv).Value)
                                    Using SwStm As New StreamWriter(WldFil, False, Encoding.Default)
                                        For Each DblVal As Double In TxtPrm
                                            ' Each value is written on its own line in fixed-point
                                            ' with 16 decimals so no precision is lost to exponent
                                            ' notation or rounding.
                                            SwStm.WriteLine(DblVal.ToString("F16"))
                                        Next
                                        SwStm.Close()
                                    End Using

                                    ' The plotted file is copied into a new Bitmap and the source
                                    ' Image is disposed first, because Image.FromFile keeps the
                                    ' file locked until disposal and saving back to the same path
                                    ' would otherwise fail.
                                    If PltTrn.Checked Then
                                        Dim RasImg As Bitmap
                                        Using SrcImg As Image = Image.FromFile(OutFil)
                                            RasImg = New Bitmap(SrcImg)
                                        End Using
                                        RasImg.MakeTransparent(Color.Transparent)
                                        RasImg.Save(OutFil)
                                        RasImg.Dispose()
                                    End If

                                    ' The boundary is a closed lightweight polyline through the
                                    ' four stored corners, in the order lower-left, upper-left,
                                    ' upper-right, lower-right of the limits.
                                    If PltRec.Checked Then
                                        '  ==========================
                                        '  == Read Point List Using Layout Name as Key ==
                                        '  ==========================
                                        Dim PltLst As List(Of Point3d) = CType(PntDic.Item(Ldr.LayoutName), List(Of Point3d))
                                        Dim PltPln As Polyline = AddLwPolyline(BtrSpc, PltLst, Nothing)
                                        PltPln.Closed = True
                                    End If

                                    If PltRes.Checked Then
                                        ' The image definition is loaded from the file just
                                        ' written, then the image is added to model space using
                                        ' the world file parameters and passed to MoveToBottom.
                                        Dim ImgDef As RasterImageDef = ImageLoad(ActDbs, OutFil, "")
                                        Dim ImgRas As RasterImage = AddImage(BtrSpc, ImgDef, TxtPrm)
                                        MoveToBottom(BtrSpc, ImgRas.ObjectId)
                                    End If
                                End If
                            Else
                                ' Runs when the output file is in use; the row's status column is
                                ' not updated in this case.
                                EchoString(ActEdt, "DS> Error: (" & OutFil & ") In Use !!!", True)
                            End If
                            '  ==========================
                            '  == Set Progress Bar Status ==
                            '  ==========================
                            PrgBar.SetValue((Rv + 1) / PrcGrd.RowCount() * 100)
                        End If
                    Next
                    ' Restores the layout that was current before the loop.
                    LayMrg.CurrentLayout = CurLyo
                End Using
                ' Commit persists any polylines and images added for all rows at once.
                Trans.Commit()
            End Using
            ' Restored only after the transaction ends, so every plot in the loop ran in the
            ' foreground.
            Core.Application.SetSystemVariable("BACKGROUNDPLOT", BgpVal)
            If OutRep.Checked Then SendToBrowser(PrcGrd, "")
            PrgBar.SetValue(100)
            ' Closing raises FormClosing, which saves the option settings.
            Me.Close()
        Else
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Closing here also passes through FormClosing, so options are saved on cancel as well.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Persists five options under ObjKey; Load reads them back with its own defaults.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        RegPutValue("TaltaZa", ObjKey, "ImgTrn", PltTrn.Checked)
        RegPutValue("TaltaZa", ObjKey, "OutFmt", OutFmt.Text)
        RegPutValue("TaltaZa", ObjKey, "OutRep", OutRep.Checked)
        RegPutValue("TaltaZa", ObjKey, "PltRes", PltRes.Checked)
        RegPutValue("TaltaZa", ObjKey, "PpiLst", PpiLst.Text)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Works for keys pressed over child controls because Load turns on KeyPreview.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Restores saved options with defaults (transparency off, PNG, report on, image insertion off,
    ''' 200 per unit), sets the output folder from the drawing path, and clears IsInit last.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The title prefix is added only when no debugger is attached.
        If Not Debugger.IsAttached Then Text = "TaltaZa " & Text
        PltTrn.Checked = CType(RegGetValue("TaltaZa", ObjKey, "ImgTrn", False), Boolean)
        OutFmt.Text = CType(RegGetValue("TaltaZa", ObjKey, "OutFmt", "PNG"), String)
        OutRep.Checked = CType(RegGetValue("TaltaZa", ObjKey, "OutRep", True), Boolean)
        PltRes.Checked = CType(RegGetValue("TaltaZa", ObjKey, "PltRes", False), Boolean)
        PpiLst.Text = CType(RegGetValue("TaltaZa", ObjKey, "PpiLst", "200"), String)
        OutFol.Text = DwgPath(ActEdt)
        '  ==========================
        '  == Create Custom PC3/PMP Plot Files ==
        '  ==========================
        If Not Debugger.IsAttached Then
            Dim RooPfx As String = Core.Application.GetSystemVariable("ROAMABLEROOTPREFIX")
            File.WriteAllBytes(RooPfx & "Plotters\" & "TaltaZa PlotToPNG.pc3", My.Resources.PlotToPNG_PC3)
            File.WriteAllBytes(RooPfx & "Plotters\PMP Files\" & "TaltaZa PlotToPNG.pmp", My.Resources.PlotToPNG_PMP)
        End If
        If Debugger.IsAttached Then
            OutFol.Text = "D:\TEMP\"
        End If
        '  ==========================
        '  == Activate Form KeyPreview ==
        '  ==========================
        Me.KeyPreview = True
        ' From here on, changing PpiLst recomputes the pixel columns.
        IsInit = False
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        '  ==========================
        '  == Read Top Toolbar Controls ==
        '  ==========================
        Dim TotWid As Integer = 0
        ' OutFol takes whatever toolbar width remains: the other items' widths plus 1 each are
        ' subtracted, then 16 more, e.g. 800 wide with items totalling 300 gives 800 − 300 − 16 =
        ' 484.
        For Each ToolCtl In TopBar.Items
            If Not ToolCtl.Equals(OutFol) Then TotWid += ToolCtl.Width + 1
        Next
        OutFol.Width = (PrcLyo.Width - TotWid) - 16
    End Sub

    ''' <summary>
    ''' Runs after Load, so the configuration files already exist; it fills one grid row per
    ''' qualifying layout and timestamps the work on the command line.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim SttTim As DateTime = Now
        EchoString(ActEdt, "DS> Collecting Drawing Layout Data ... ", False)
        GenSystem.DoEvents()
        ' PlotDevices refreshes the device list, so a configuration written in Load is included.
        If PlotDevices.Contains(Pc3Key) Then
            PrgBar.SetValue(0)
            ' Grid layout is suspended while rows are added and resumed after sizing is computed.
            PrcGrd.SuspendLayout()
            Dim LdrCut As Integer = 0
            PrcGrd.Tag = "Layout Plot Rasters Report"
            ' The transaction is only used for reads here and is committed once all layouts have
            ' been visited.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                '  ==========================
                '  == Get Layout Dictionary From Database ==
                '  ==========================
                Dim LdrDic As Dictionary(Of String, ObjectId) = LayoutDictionary(ActDbs)
                ' Layouts may be made current during the scan, so the starting layout is saved and
                ' restored at the end.
                Using LayMrg As LayoutManager = LayoutManager.Current
                    '  ==========================
                    '  == Read Starting Layout Name ==
                    '  ==========================
                    Dim CurLyo As String = LayMrg.CurrentLayout
                    '  ==========================
                    '  == Read Layout List ==
                    '  ==========================
                    For Each KeyLdr As KeyValuePair(Of String, ObjectId) In LdrDic
                        '  ==========================
                        '  == Loop Over Layout List ==
                        '  == Read Each Layout ==
                        '  == Ignore Model Layout ==
                        '  == Set As Current Layout ==
                        '  ==========================
                        Dim Ldr As Layout = KeyLdr.Value.GetObject(OpenMode.ForRead)
                        ' The model layout is skipped; only paper-space layouts can produce rows.
                        If Not Ldr.ModelType Then
                            ' NofVps ends True only if GetViewports returned a non-empty
                            ' collection; otherwise the layout is made current once so its
                            ' viewports get created, and the collection is read again.
                            Dim NofVps As Boolean = True
                            Dim Vprts As ObjectIdCollection = Ldr.GetViewports
                            '  ==========================
                            '  == Get ObjectIdCollection to Create Layout ==
                            '  ==========================
                            If Vprts Is Nothing Then
                                NofVps = False
                            Else
                                If Vprts.Count = 0 Then NofVps = False
                            End If
                            '  ==========================
                            '  == To Create Layout ==
                            '  ==========================
                            If Not NofVps Then
                                EchoString(ActEdt, "DS> Initializing Layout (" & Ldr.LayoutName & ") ...", True)
                                LayMrg.CurrentLayout = Ldr.LayoutName
                                GenSystem.DoEvents()
                                Vprts = Ldr.GetViewports
                            End If
                            '  ==========================
                            '  == Only Layouts Containing Viewports ==
                            '  ==========================
                            If Vprts.Count > 1 Then
                                '  ==========================
                                '  == Add to DataGridView ==
                                '  == Read Layout Sizes ==
                                '  ==========================
                                Dim RowIdx As Integer = PrcGrd.Rows.Add
                                PrcGrd.Item("ChkCol", RowIdx).Value = False
                                PrcGrd.Item("LyoCol", RowIdx).Value = KeyLdr.Key
                                '  ==========================
                                '  == Get First Applicable Viewport ==
                                '  == Read Viewport to Calc World Coordinates ==
                                '  ==========================
                                Dim VpNId As ObjectId = ObjectId.Null
                                ' With the application registered, the viewport whose XData starts
                                ' with 1 and has the smallest second value wins, e.g. {A:(1,3),
                                ' B:(2,0), C:(1,1)} picks C; if none starts with 1, VpNId stays
                                ' Null. Without the registration, index 1, the first id after the
                                ' paper-space viewport, is used.
                                If HasAppId(ActDbs, AppNam) Then
                                    If Vprts.Count > 0 Then
                                        Dim VpIdDic As Dictionary(Of ObjectId, GenInteger.IntegerPair) = AeccAppids(Vprts)
                                        If VpIdDic.Count > 0 Then
                                            ' Starting at Integer.MaxValue makes the first
                                            ' qualifying viewport the initial choice.
                                            Dim VpCnt As Integer = Integer.MaxValue
                                            For Each KeyVal As KeyValuePair(Of ObjectId, GenInteger.IntegerPair) In VpIdDic
                                                If KeyVal.Value.Item1 = 1 AndAlso KeyVal.Value.Item2 < VpCnt Then
                                                    VpNId = KeyVal.Key
                                                    VpCnt = KeyVal.Value.Item2
                                                End If
                                            Next
                                        End If
                                    End If
                                Else
                                    If Vprts.Count > 1 Then
                                        VpNId = Vprts.Item(1)
                                    End If
                                End If
                                '  ==========================
                                '  == Read Valid Viewport ==
                                '  ==========================
                                If VpNId.IsValid Then
                                    ' VptMtx multiplies the two viewport matrices and the current
                                    ' UCS. Each limit corner transformed by it is treated from
                                    ' here on as a model-space point for the world file, the
                                    ' boundary polyline and the preview.
                                    Dim VpRct As Viewport = VpNId.GetObject(OpenMode.ForRead)
                                    Dim VptMtx As Matrix3d = DCS2WCS(VpRct) * PSDCS2DCS(VpRct) * ActEdt.CurrentUserCoordinateSystem
                                    Dim LayExt As Extents2d = Ldr.Limits
                                    '  ==========================
                                    '  ==  World Coordinates Read By Plot Rectangle ==
                                    '  ==========================
                                    Dim PrmPt1 As New Point3d(LayExt.MinPoint.X, LayExt.MinPoint.Y, 0.0)
                                    ' Corners are taken in the order lower-left, upper-left,
                                    ' upper-right, lower-right of the limits, e.g. limits
                                    ' (0,0)–(36,24) give (0,0), (0,24), (36,24), (36,0) before
                                    ' transformation.
                                    Dim PrmPt2 As New Point3d(LayExt.MinPoint.X, LayExt.MaxPoint.Y, 0.0)
                                    Dim PrmPt3 As New Point3d(LayExt.MaxPoint.X, LayExt.MaxPoint.Y, 0.0)
                                    Dim PrmPt4 As New Point3d(LayExt.MaxPoint.X, LayExt.MinPoint.Y, 0.0)
                                    Dim PrmLst As New List(Of Point3d)
                                    PrmLst.Add(PrmPt1.TransformBy(VptMtx))
                                    PrmLst.Add(PrmPt2.TransformBy(VptMtx))
                                    PrmLst.Add(PrmPt3.TransformBy(VptMtx))
                                    PrmLst.Add(PrmPt4.TransformBy(VptMtx))
                                    ' The stored list is what Accept and the preview later read
                                    ' back by layout name.
                                    PntDic.Add(Ldr.LayoutName, PrmLst)
                                    '  ==========================
                                    '  == String From World Coordinates ==
                                    '  ==========================
                                    Dim WrlStr As String = ""
                                    ' Builds the coordinate cell as four XY lines with three
                                    ' decimals, joined by CRLF with no break after the last.
                                    For PntCnt As Integer = 0 To 3
                                        WrlStr &= SupExtPoint3d.ToStringXY(PrmLst(PntCnt), "F3")
                                        WrlStr &= IIf(PntCnt < 3, vbCrLf, "")
                                    Next
                                    PrcGrd.Item("CrdCol", RowIdx).Value = WrlStr
                                    '  ==========================
                                    '  == Height/Width Values From Extents ==
                                    '  == Calculate World Pixel Width/Height ==
                                    '  ==========================
                                    Dim HgtPix As Integer = (SupExtExtents2d.Height(LayExt) * PpiLst.Text.ToInteger).ToInteger
                                    ' Pixels are the limits size times the pixels-per-unit value,
                                    ' e.g. width 36 at 200 gives 7200.
                                    Dim WidPix As Integer = (SupExtExtents2d.Width(LayExt) * PpiLst.Text.ToInteger).ToInteger
                                    '  ==========================
                                    '  == Add To DataGridView Columns ==
                                    '  ==========================
                                    PrcGrd.Item("HgtCol", RowIdx).Value = SupExtExtents2d.Height(LayExt).RoundTo(1)
                                    ' Displayed sizes are rounded to one decimal, and
                                    ' CalcTotalPixels recomputes pixels from these rounded values,
                                    ' so a width of 35.96 becomes 36.0 and 7200 pixels there
                                    ' rather than 7192.
                                    PrcGrd.Item("WidCol", RowIdx).Value = SupExtExtents2d.Width(LayExt).RoundTo(1)
                                    PrcGrd.Item("HgtPix", RowIdx).Value = HgtPix
                                    PrcGrd.Item("WidPix", RowIdx).Value = WidPix
                                    PrcGrd.Item("ChkCol", RowIdx).Value = False
                                    ' The layout's ObjectId in Tag is what marks a row as
                                    ' plottable in Accept.
                                    PrcGrd.Rows(RowIdx).Tag = KeyLdr.Value
                                End If
                            End If
                        End If
                        '  ==========================
                        '  == Increment Progress Bar ==
                        '  ==========================
                        PrgBar.SetValue((LdrCut + 1) / LdrDic.Count * 100)
                        ' Counts every dictionary entry, including the model layout and skipped
                        ' layouts, so progress reaches 100 on the last entry.
                        LdrCut += 1
                    Next
                    '  ==========================
                    '  == Set Last Layout Name Original Name ==
                    '  ==========================
                    LayMrg.CurrentLayout = CurLyo
                End Using
                ' Forces the bar to 100 when the loop ends.
                PrgBar.SetValue(100)
                Trans.Commit()
            End Using
            '  ==========================
            '  == Sort DataGridView ==
            '  ==========================
            Sort(PrcGrd, 1, "A")
            '  ==========================
            '  == Calculate Raster Image Sizes ==
            '  ==========================
            CalcTotalPixels()
            ' Layout resumes after the rows have been sorted ascending on column 1 and
            ' CalcTotalPixels has chosen sheet sizes and check states.
            PrcGrd.ResumeLayout()
        Else
            ' Shown instead of building the grid when Pc3Key is not among the available plot
            ' devices.
            MsgBox("Unable to locate TaltaZa PC3/PMP files !!!", MsgBoxStyle.ApplicationModal)
        End If
        ' Reports elapsed seconds with four decimals after the scan.
        EchoString(ActEdt, "DS> Collecting Drawing Layout Data ... " & Now.Subtract(SttTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        ' Clearing the current cell leaves no cell highlighted when the form first appears.
        PrcGrd.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Recomputes pixel sizes, media and check states whenever the pixels-per-unit choice changes,
    ''' but not while Load is still restoring it.
    ''' </summary>
    Private Sub PPiLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PpiLst.SelectedIndexChanged
        If Not IsInit Then
            CalcTotalPixels()
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub OutSel_Click(sender As Object, e As EventArgs) Handles OutSel.Click
        ' The browser opens at the current output folder and does not offer to create new folders.
        Using FolDlg As New FolderBrowserDialog With {.Description = "Select Folder", .ShowNewFolderButton = False, .SelectedPath = OutFol.Text}
            If FolDlg.ShowDialog = DialogResult.OK Then
                ' Any trailing separator is trimmed and exactly one is appended, so "X:\Out" and
                ' "X:\Out\" both become "X:\Out\", matching the path concatenation in Accept.
                OutFol.Text = FolDlg.SelectedPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            End If
        End Using
    End Sub

    Private Sub TbrAll_Click(sender As Object, e As EventArgs) Handles TbrAll.Click
        ' Checks every row, including rows without a Tag; Accept still skips those.
        For Rv As Integer = 0 To PrcGrd.RowCount - 1
            PrcGrd.Item("ChkCol", Rv).Value = True
        Next
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        SendToClipboard(PrcGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SendToExcel(PrcGrd, True)
    End Sub

    Private Sub TbrNon_Click(sender As Object, e As EventArgs) Handles TbrNon.Click
        For Rv As Integer = 0 To PrcGrd.RowCount - 1
            PrcGrd.Item("ChkCol", Rv).Value = False
        Next
    End Sub

    ''' <summary>
    ''' Hides the form and, in model space, draws temporary closed outlines and layout-name labels
    ''' for each checked row. It then waits for Enter, restores the layout and reshows the form.
    ''' </summary>
    Private Sub TbrPre_Click(sender As Object, e As EventArgs) Handles TbrPre.Click
        If PrcGrd.Rows.Count > 0 Then

            FormHide(ActEdt, Me, False)
            GenSystem.DoEvents()

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Using LayMgr As LayoutManager = LayoutManager.Current
                    Dim CurLyt As String = LayMgr.CurrentLayout
                    ' Switching to Model puts the temporary graphics, which use the model-space
                    ' corners from PntDic, on the current view.
                    LayMgr.CurrentLayout = "Model"
                    ' Label height comes from TextSize for the active editor.
                    Dim TxtSiz As Double = TextSize(ActEdt)
                    For Rv As Integer = 0 To PrcGrd.RowCount - 1
                        If PrcGrd.Item("ChkCol", Rv).Value = True Then
                            Dim LyoNam As String = PrcGrd.Item("LyoCol", Rv).Value
                            Dim PntLst As List(Of Point3d) = PntDic(LyoNam)
                            PntLst.SetClosed(True, 0.00000001)
                            DrawLines(ActEdt, PntLst, 7)
                            ' Each label sits at the area centroid of its layout's four corners,
                            ' using the same color as the outline.
                            DrawText(ActEdt, PntDic(LyoNam).Centroid(GenShared.CentroidMethod.Area), LyoNam, TxtSiz, 0.0, 7)
                        End If
                    Next
                    Dim PntOpt As New PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
                    ' GetString blocks until the user responds, keeping the temporary graphics on
                    ' screen meanwhile.
                    ActEdt.GetString(PntOpt)
                    LayMgr.CurrentLayout = CurLyt
                End Using
                Trans.Commit()
            End Using

            ' Temporary graphics are cleared only after the prompt and layout restore, just before
            ' the form is shown again.
            DrawClear(ActEdt)
            FormShow(ActEdt, Me, False)

        End If
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SendToBrowser(PrcGrd, "")
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(PrcGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SendToWord(PrcGrd, True)
    End Sub

    '  ==========================
    '  == Private Functions ==
    '  ==========================

    Private Function AeccAppids(OidCol As ObjectIdCollection) As Dictionary(Of ObjectId, GenInteger.IntegerPair)
        ' Maps each viewport carrying XData for AppNam to its first two 1070 (16-bit integer)
        ' values; other group codes and later integers are ignored. For example, 1001 app, 1070 1,
        ' 1070 4, 1070 9 yields (1,4).
        Dim Rtn As New Dictionary(Of ObjectId, GenInteger.IntegerPair)
        For Each OidVar As ObjectId In OidCol
            Dim RbfTyp As Object = CType(OidVar.GetObject(OpenMode.ForRead), Viewport).GetXDataForApplication(AppNam)
            ' Viewports with no XData for the application get no entry in the result.
            If Not RbfTyp Is Nothing Then
                Dim RbfVal As Array = RbfTyp.AsArray
                If RbfVal.Length > 0 Then
                    Dim RbfIdx As Integer = 0
                    ' Both values default to −2, so a viewport with fewer than two integers is
                    ' still added but cannot win the selection in Shown unless its first value is
                    ' 1.
                    Dim AecPrp As New GenInteger.IntegerPair(-2, -2)
                    For Each TypVal As TypedValue In RbfVal
                        If TypVal.TypeCode = 1070 Then
                            If RbfIdx = 0 Then
                                AecPrp.Item1 = TypVal.Value
                            ElseIf RbfIdx = 1 Then
                                AecPrp.Item2 = TypVal.Value
                            End If
                            RbfIdx += 1
                        End If
                    Next
                    Rtn.Add(OidVar, AecPrp)
                End If
            End If
        Next
        Return Rtn
    End Function

    Private Sub CalcTotalPixels()
        ' The media list is queried once, on the first call, and cached in MedLst.
        If MedLst.Count = 0 Then MedLst = PlotMedia(Pc3Key)
        If Debugger.IsAttached Then
            Dim LogFile As String = "D:\Temp\Sizes.txt"
            Using SwStm As New StreamWriter(LogFile, False, Encoding.Default)
                For Each SizStr As String In MedLst
                    SwStm.WriteLine(SizStr)
                Next
                SwStm.Close()
            End Using
        End If

        ' Replaces the "??" placeholder in the size headers with the unit suffix; once replaced,
        ' later calls leave the headers unchanged.
        HgtCol.HeaderText = HgtCol.HeaderText.Replace("??", UniSuf)
        WidCol.HeaderText = WidCol.HeaderText.Replace("??", UniSuf)
        Select Case UniSuf
            ' For inch drawings, each row's pixels are size × PPI. The first media name containing
            ' "W.00 x H.00" is chosen, e.g. 36 × 24 at 200 searches for "7200.00 x 4800.00". A
            ' match checks the row and fills SizCol; no match unchecks it and writes the not-found
            ' status.
            Case "IN"
                For Rv As Integer = 0 To PrcGrd.RowCount - 1
                    Dim HgtInc As Double = PrcGrd.Item("HgtCol", Rv).Value
                    Dim WidInc As Double = PrcGrd.Item("WidCol", Rv).Value
                    Dim HgtPix As Integer = (HgtInc * PpiLst.Text.ToInteger).ToInteger
                    Dim WidPix As Integer = (WidInc * PpiLst.Text.ToInteger).ToInteger
                    Dim MstAln As String = ""
                    ' MedLst is sorted in PlotMedia, so when several names contain the pixel text,
                    ' the alphabetically first one is used.
                    For Each HrzSiz As String In MedLst
                        Dim MstTxt As String = ""
                        MstTxt &= WidPix.ToString("0.00")
                        MstTxt &= " x "
                        MstTxt &= HgtPix.ToString("0.00")
                        If HrzSiz.Contains(MstTxt) Then
                            MstAln = HrzSiz
                            Exit For
                        End If
                    Next
                    PrcGrd.Item("HgtPix", Rv).Value = HgtPix
                    PrcGrd.Item("WidPix", Rv).Value = WidPix
                    If MstAln.IsValid Then
                        PrcGrd.Item("ChkCol", Rv).Value = True
                        PrcGrd.Item("SizCol", Rv).Value = MstAln
                    Else
                        PrcGrd.Item("ChkCol", Rv).Value = False
                        PrcGrd.Item("SizCol", Rv).Value = ""
                        PrcGrd.Item("ResCol", Rv).Value = "*** No Sheet Size Found !!!"
                    End If
                Next
            Case "MM"
        End Select
    End Sub

    ''' <summary>
    ''' A fresh model-type PlotSettings with refreshed lists yields the current device names, copied
    ''' into a List so Shown can call Contains on it.
    ''' </summary>
    Private Function PlotDevices() As List(Of String)
        Dim Rtn As New List(Of String)
        Dim PltVal As PlotSettingsValidator = PlotSettingsValidator.Current
        Dim PltSet As New PlotSettings(True)
        PltVal.RefreshLists(PltSet)
        Dim OutPut As StringCollection = PltVal.GetPlotDeviceList()
        For CotCnt As Integer = 0 To OutPut.Count - 1
            Rtn.Add(OutPut.Item(CotCnt))
        Next
        Return Rtn
    End Function

    ''' <summary>
    ''' Selects the device with no media name, refreshes the lists, and returns its canonical media
    ''' names sorted; the sort order decides which match CalcTotalPixels picks.
    ''' </summary>
    Private Function PlotMedia(DevNam As String) As List(Of String)
        Dim Rtn As New List(Of String)
        Dim PltVal As PlotSettingsValidator = PlotSettingsValidator.Current
        Using PltSet As New PlotSettings(True)
            PltVal.SetPlotConfigurationName(PltSet, DevNam, Nothing)
            PltVal.RefreshLists(PltSet)
            Dim MedLst As StringCollection = PltVal.GetCanonicalMediaNameList(PltSet)
            For CotCnt As Integer = 0 To MedLst.Count - 1
                Rtn.Add(MedLst.Item(CotCnt))
            Next
        End Using
        Rtn.Sort()
        Return Rtn
    End Function

    ''' <summary>
    ''' A checkbox click would otherwise stay an uncommitted edit until the cell loses focus;
    ''' committing at once makes the ChkCol value read by Accept and the preview match what the user
    ''' sees.
    ''' </summary>
    Private Sub PrcGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrcGrd.CurrentCellDirtyStateChanged
        If PrcGrd.IsCurrentCellDirty Then
            '  ==========================
            '  == Validate Datagridview Selected Checkbox Column  ==
            '  ==========================
            If PrcGrd.Columns.Item(PrcGrd.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell)) Then
                PrcGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub

    Private Sub PrcGrd_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PrcGrd.CellContentClick
    End Sub

End Class
End Namespace
