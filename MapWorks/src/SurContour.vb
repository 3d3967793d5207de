Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports ComSupport
Imports ComSurFileIO
Imports PointGenerator
Imports SupExtDatabase
Imports SupExtEditor
Imports SupExtPoint3d
Imports TinSupport
Imports GridSupport
Imports Linq = System.Linq

''' <summary>
''' Form to support Contour Line Generation
''' </summary>
Partial Public Class SurContour

#Region "Declarations"

    ''' <summary>
    ''' Lowest corner of the current source. Load seeds it at Double.MaxValue, and a drawing
    ''' selection, a surface file or a surface definition replaces it.
    ''' </summary>
    Private MinPnt As Point3d
    ''' <summary>
    ''' Highest corner of the current source. Load seeds it at Double.MinValue, and the same three
    ''' sources replace it.
    ''' </summary>
    Private MaxPnt As Point3d
    ''' <summary>
    ''' Stays Nothing until a drawing selection succeeds. It then supplies both the breaklines and
    ''' the DSMW_BOUNDTAG boundaries.
    ''' </summary>
    Private OidLst As List(Of ObjectId)
    ''' <summary>
    ''' Holds the points of the last drawing selection, after near duplicates and, optionally, zero
    ''' elevations are purged.
    ''' </summary>
    Private PntLst As New List(Of Point3d)
    ''' <summary>
    ''' Used both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurConGen"
    ''' <summary>
    ''' Maps each surface definition name to its type text, "GRID" or "TIN". Names that differ only
    ''' in case are the same key, so adding such a pair at load throws.
    ''' </summary>
    Private SurDic As New Generic.Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

#End Region

#Region "Control Events"

    ''' <summary>
    ''' Builds every contour level from the source extents and gets the contour vertex lists from
    ''' the chosen source. It can erase old contours, then draws the new ones in one transaction and
    ''' closes the dialog.
    ''' </summary>
    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click

        ' Drawing objects need a selection before contours can be made.
        If SrcObj.Checked AndAlso OidLst Is Nothing Then Exit Sub

        'Declare Contour List
        Dim ConLst As New List(Of Double)

        'Fine Validated Data
        Dim ConInc As Double = ToDouble(ConInt.Text)

        ' Round bottom number down
        Dim MinVal As Double = RoundBy(MinPnt.Z, -ConInc)

        ' Round bottom number up
        Dim MaxVal As Double = RoundBy(MaxPnt.Z, +ConInc)

        'Loop the bottom number up to the top number by increments and add to ConLst
        For ConLev = MinVal To MaxVal Step ConInc
            ' With a bottom of 10, a top of 50 and an interval of 5, ConLst holds the nine levels
            ' 10, 15 … 50.
            ConLst.Add(ConLev)
        Next

        'Declare List of lists of points for contouring
        Dim ConVrt As New List(Of List(Of Point3d))

        'Establish a database transaction
        Using TRX As Transaction = ActDbs.TransactionManager.StartTransaction

            'Open the Block table record for write
            Dim BtrMso As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' Only the drawing-object source uses breaklines, boundaries and the grid or
            ' triangulation choice. The file and definition sources pass Nothing for boundaries.
            If SrcObj.Checked Then

                'Declare a default terrain modek
                Dim MyTin As New TinSurface

                'TIN surface from drawing objects
                MyTin.SetPoints(PntLst)

                ' The triangulation has to exist before breaklines can be applied to it.
                MyTin.Build(True)

                'Are we to apply the breaks
                If DwgBrk.Checked Then

                    ' Breaklines are taken from the same selection that supplied the points.
                    MyTin.ApplyBreakLines(OidLst, "")

                End If

                'Get polylines with DSMW_BOUNDTAG
                Dim BndSrc As List(Of KeyValuePair(Of Integer, List(Of Point3d))) = Nothing
                If DwgBnd.Checked Then BndSrc = GetTaggedData(OidLst, "DSMW_BOUNDTAG", "")

                'If a triangulated source
                If ConTri.Checked Then

                    'populate ConVrt.
                    ConVrt = MyTin.Contours(ConLst, BndSrc)

                ElseIf ConGrd.Checked Then

                    ' The grid spans the extents of the selected points, with the cell size from
                    ' TarGrd.
                    Dim MyGrd As New GridSurface(DateTimeKey(Nothing), New Extents3d(MinPnt, MaxPnt), ToDouble(TarGrd.Text))

                    'Create a grid from a surface
                    If SrcObj.Checked Then

                        ' Inside this branch SrcObj is already checked, so the grid is always
                        ' sampled from the TIN just built.
                        MyGrd.ApplyTriangulation(MyTin)

                    ElseIf SrcFil.Checked Then

                        MyGrd.LoadFile(FilNam.Text)

                    End If

                    'populate ConVrt.
                    ConVrt = MyGrd.Contours(ConLst, BndSrc)

                    'Release the grid
                    MyGrd = Nothing

                End If

                'Release the TIN
                MyTin = Nothing

            ElseIf SrcFil.Checked Then

                If GenStrings.IsValid(FilNam.Text) Then

                    ' File types other than GRD and TIN leave ConVrt empty. Nothing is drawn, but
                    ' the transaction still commits and the dialog closes.
                    Select Case ImportType(FilNam.Text)

                        Case "GRD"

                            Dim FleSrc As New GridSurface

                            FleSrc.LoadFile(FilNam.Text)

                            ConVrt = FleSrc.Contours(ConLst, Nothing)

                        Case "TIN"

                            Dim FleSrc As New TinSurface

                            FleSrc.LoadFile(FilNam.Text)

                            ConVrt = FleSrc.Contours(ConLst, Nothing)

                    End Select

                End If

            ElseIf SrcDef.Checked Then

                If GenStrings.IsValid(SurLst.Text) Then

                    Dim SurKey As String = KeyName(SurLst.Text)

                    ' SurLst is a DropDownList filled from SurDic, so its text is always a key
                    ' here. Types other than GRID and TIN produce no contours.
                    If SurDic(SurLst.Text) = "GRID" Then

                        Dim MdlSrc As New GridSurface

                        MdlSrc.LoadGrid(SurKey)

                        ConVrt = MdlSrc.Contours(ConLst, Nothing)

                    ElseIf SurDic(SurLst.Text) = "TIN" Then

                        Dim MdlSrc As New TinSurface

                        MdlSrc.LoadTin(SurKey, False)

                        ConVrt = MdlSrc.Contours(ConLst, Nothing)

                    End If

                End If

            End If

            ' If weve got a ConVrt
            If ConVrt.Count > 0 Then

                'Do we clear out existing contours
                If DelOld.Checked Then

                    ' Selects any entity type on either contour layer. This only runs when new
                    ' contours exist, so a failed load leaves the old contours in place.
                    Dim SlcFlt As New List(Of TypedValue)

                    SlcFlt.Add(New TypedValue(DxfCode.Start, "*"))
                    SlcFlt.Add(New TypedValue(DxfCode.Operator, "<OR"))
                    SlcFlt.Add(New TypedValue(DxfCode.LayerName, LayMaj.Text))
                    SlcFlt.Add(New TypedValue(DxfCode.LayerName, LayMin.Text))
                    SlcFlt.Add(New TypedValue(DxfCode.Operator, "OR>"))

                    Dim SlcFtr As New SelectionFilter(SlcFlt.ToArray)
                    Dim SlcStt As PromptSelectionResult = ActEdt.SelectAll(SlcFtr)

                    If SlcStt.Status = PromptStatus.OK Then

                        ObjectErase(ActDbs, New List(Of ObjectId)(SlcStt.Value.GetObjectIds))

                    End If

                End If

                'Accuracy with which we approach no fractional element
                Dim ConDp As String = "0"

                ' If any level has a fractional part, labels use as many decimal places as
                ' ConInt.Text has after its point. For "0.25": 4 - 1 - 1 = 2, giving "0.00".
                For Each ConElv As Decimal In ConLst
                    If (ConElv Mod 1) <> 0 Then
                        ConDp = "0." & StrDup(ConInt.Text.Length - ConInt.Text.IndexOf(".") - 1, "0")
                        Exit For
                    End If
                Next

                Dim Strted As Date = Now

                'Compose a list of all Notes
                Dim NotLst As New List(Of Object)

                'Current linetype name list
                Dim LeyLst As List(Of String) = LtypeList(ActDbs, False)

                Dim FrcIcv As Single = CSng(ConInt.Text)
                ' Every fifth interval is major. An interval of 0.5 makes 2.5, 5.0 and 7.5 major.
                Dim MjrIcv As Single = CSng(ConInt.Text) * 5.0

                'Add contour layer Minor
                Dim MinLyr As ObjectId = LayerAdd(ActDbs, LayMin.Text, MapDefault.SurColMin)

                'Add contour layer Major
                Dim BldLyr As ObjectId = LayerAdd(ActDbs, LayMaj.Text, MapDefault.SurColMaj)

                EchoString(ActEdt, "DS> Drawing Contours ... ", False)

                DoEvents()

                ' Each line's elevation comes from its first vertex, rounded to 3 places. With
                ' interval 2, 20.0 Mod 10 is 0 and goes on the major layer, while 22.0 goes on the
                ' minor layer. The layer test allows a 0.0001 tolerance, but the major-label test
                ' below needs an exact zero remainder.
                For Each ConLin As List(Of Point3d) In ConVrt

                    'Round Off elevation
                    Dim ElvVal As Double = Math.Round(ConLin(0).Z, 3)

                    'Resolve Layer ObjectId
                    Dim ObjLyr As ObjectId = IIf(Math.Abs(ElvVal Mod MjrIcv) < 0.0001, BldLyr, MinLyr)

                    'Resolve Linetype name
                    Dim SurType As String = "Continuous"

                    'Establish label flag
                    Dim SurLab As Boolean = False

                    'Label every contour
                    If LabMin.Checked Then
                        ' Minor labelling labels every contour, whatever LabMaj says.
                        SurLab = True
                        'Check this is a major contour
                    ElseIf LabMaj.Checked AndAlso (ElvVal Mod MjrIcv = 0) Then
                        SurLab = True
                    End If

                    ' Given a true label flag
                    If SurLab Then

                        'Format the label
                        Dim FrcLbl As String = Format(ElvVal, ConDp)

                        'Unknown native linetype
                        If Not LeyLst.Contains(FrcLbl) Then

                            'Add the linetype text to the ActDbs
                            LtypeAddText(ActDbs, FrcLbl, "Standard")

                            'Add FrcLbl to the existing natives
                            LeyLst.Add(FrcLbl)

                        End If

                        'Resolve the surType label to the linetype
                        SurType = FrcLbl

                    End If

                    ' A labelled contour uses a linetype named by its label text; an unlabelled
                    ' one stays Continuous. LeyLst is updated as linetypes are added, so each
                    ' label linetype is created only once.
                    If DrwPln.Checked Then

                        'Polyline entities
                        If PlnWed.Checked AndAlso ConGrd.Checked Then

                            ' Simplification applies only when the grid method is chosen.
                            ' ConMethChanged disables these fields for triangulation.
                            SupExtPoint3d.Weed(ConLin, ToDouble(PlnDef.Text), ToDouble(PlnMin.Text), ToDouble(PlnMax.Text))

                        End If

                        Using ConOut As New Polyline

                            'Set database defaults
                            ConOut.SetDatabaseDefaults()

                            'Set the layer
                            ConOut.LayerId = ObjLyr

                            'Set the linetype
                            ConOut.LinetypeId = LtypeAdd(ActDbs, SurType)

                            'Set ByLayer
                            ConOut.ColorIndex = 256

                            'Set the elevation
                            ConOut.Elevation = ElvVal

                            'Set plinedgen
                            ConOut.Plinegen = True

                            ' Vertices are flattened to 2D, and the Z comes from Elevation, which
                            ' is taken from the first vertex. Plinegen keeps the linetype pattern,
                            ' including the label text, running continuously through the vertices.
                            For Each Vrt In ConLin
                                ConOut.AddVertexAt(ConOut.NumberOfVertices, Vrt.To2D, 0, 0, 0)
                            Next

                            'Append the entity
                            BtrMso.AppendEntity(ConOut)

                            'Add to a new transaction
                            TRX.AddNewlyCreatedDBObject(ConOut, True)

                        End Using

                    Else

                        'Spline entities
                        If SplWed.Checked AndAlso ConGrd.Checked Then

                            SupExtPoint3d.Weed(ConLin, ToDouble(SplDef.Text), ToDouble(SplMin.Text), ToDouble(SplMax.Text))

                        End If

                        ' An order 4 spline with fit tolerance 0 passes through every point and
                        ' keeps each vertex's own Z.
                        Using ConOut As New Spline(SupExtPoint3d.ToCollection(ConLin), 4, 0)

                            'Set database defaults
                            ConOut.SetDatabaseDefaults()

                            'Set the layer
                            ConOut.LayerId = ObjLyr

                            'Set the linetype
                            ConOut.LinetypeId = LtypeAdd(ActDbs, SurType)

                            'Set ByLayer
                            ConOut.ColorIndex = 256

                            'Append the entity
                            BtrMso.AppendEntity(ConOut)

                            'Add to a new transaction
                            TRX.AddNewlyCreatedDBObject(ConOut, True)

                        End Using

                    End If

                Next

                'Add completion message to cmdline
                EchoString(ActEdt, "DS> Drawing Contours ... " & Now.Subtract(Strted).TotalSeconds.ToString("0.000 Seconds"), True)

                'Refresh the screen
                DoEvents()

            End If

            ' The commit runs even when no contours were made. In that case nothing was erased and
            ' no layers were added.
            Dim TrxStd As Date = Now

            'Add starting message to cmdline
            EchoString(ActEdt, "DS> Committing Transaction ... ", False)

            'Refresh the screen
            DoEvents()

            'Committing a database transaction
            TRX.Commit()

            'Add terminus message and time duration to cmdline
            EchoString(ActEdt, "DS> Committing Transaction ... " & Now.Subtract(TrxStd).TotalSeconds.ToString("0.000 Seconds"), True)

            'Refresh the screen
            DoEvents()

        End Using

        'Close the dialog
        Close()

    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Refreshes the level count after the interval is edited.
    ''' </summary>
    Private Sub ConInt_Validated(sender As Object, e As System.EventArgs) Handles ConInt.Validated

        'update the elevation information
        UpdateElevRange()

    End Sub

    ''' <summary>
    ''' Grid-only fields (target size, range and simplification) are enabled only while the grid
    ''' method is chosen.
    ''' </summary>
    Private Sub ConMethChanged(sender As Object, e As EventArgs) Handles ConTri.CheckedChanged, ConGrd.CheckedChanged

        'Change freeform properties
        TarLbl.Enabled = ConGrd.Checked
        TarGrd.Enabled = ConGrd.Checked
        GrdRng.Enabled = ConGrd.Checked
        GrdRnc.Enabled = ConGrd.Checked

        'Change deflection radius
        DefLbl.Enabled = ConGrd.Checked
        MinLbl.Enabled = ConGrd.Checked
        MaxLbl.Enabled = ConGrd.Checked

        'Change Polyline values
        PlnWed.Enabled = ConGrd.Checked
        PlnDef.Enabled = ConGrd.Checked
        PlnMin.Enabled = ConGrd.Checked
        PlnMax.Enabled = ConGrd.Checked

        'Change Spline values
        SplWed.Enabled = ConGrd.Checked
        SplDef.Enabled = ConGrd.Checked
        SplMin.Enabled = ConGrd.Checked
        SplMax.Enabled = ConGrd.Checked

        ' Any method change, including the call during Load, sets the output to Polyline only
        ' when Spline is not chosen, so a restored Spline setting is kept.
        If Not DrwSpl.Checked Then DrwPln.Checked = True

    End Sub

    ''' <summary>
    ''' Hides the dialog while the user picks surface objects. The picked objects replace the
    ''' previous points and extents.
    ''' </summary>
    Private Sub DwgSel_Click(sender As System.Object, e As System.EventArgs) Handles DwgSel.Click

        'temporarilly hide the form
        FormHide(ActEdt, Me, False)

        'Exclude objects on the contour layers
        Dim StcLst As New List(Of TypedValue)
        StcLst.Add(New TypedValue(CInt(DxfCode.Start), "*"))
        StcLst.Add(New TypedValue(CInt(DxfCode.Operator), "<AND"))
        ' "~" negates the layer match, so existing contours are not taken back in as source data.
        ' Layer names containing wildcard characters are matched as patterns.
        StcLst.Add(New TypedValue(CInt(DxfCode.LayerName), "~" & LayMaj.Text))
        StcLst.Add(New TypedValue(CInt(DxfCode.LayerName), "~" & LayMin.Text))
        StcLst.Add(New TypedValue(CInt(DxfCode.Operator), "AND>"))

        EchoString(ActEdt, "DS> Select Surface Objects ...", True)

        Dim SltFlt As New SelectionFilter(StcLst.ToArray)
        Dim SltRes As PromptSelectionResult = ActEdt.GetSelection(SltFlt)

        ' If the selection is cancelled, the previous points and extents are kept. The ranges are
        ' still refreshed and the dialog is shown again.
        If SltRes.Status = PromptStatus.OK Then

            'Declare list of selected entity point
            Dim SltPnt As New List(Of Point3d)

            'Set the componant ObjectId's
            OidLst = New List(Of ObjectId)(SltRes.Value.GetObjectIds)

            Dim SrtMtr As Date = Now

            'Is there enough to be worth reporting
            If OidLst.Count > 10000 Then
                ' Progress is only echoed for selections of more than 10000 objects.
                EchoString(ActEdt, "DS> Collecting Points ... ", False)
                DoEvents()
            End If

            'Populate the point list
            Using TRX As Transaction = ActDbs.TransactionManager.StartTransaction()

                For Each ID As ObjectId In SltRes.Value.GetObjectIds

                    Dim ENT As Entity = CType(ID.GetObject(OpenMode.ForRead), Entity)

                    ' Points and block references give their position. Other entities give their
                    ' points through Points.
                    If TypeOf ENT Is DBPoint Then

                        Dim DBP As DBPoint = CType(ENT, DBPoint)

                        SltPnt.Add(DBP.Position)

                    ElseIf TypeOf ENT Is BlockReference Then

                        Dim BRF As BlockReference = CType(ENT, BlockReference)

                        SltPnt.Add(BRF.Position)

                    Else

                        'Append the points to the list
                        SltPnt.AddRange(SupExtEntity.Points(ENT, New PointParms))

                    End If

                Next

                TRX.Commit()

            End Using

            'Remove spurious near duplicates
            SupExtPoint3d.PurgeDups(SltPnt, False)

            'Do we remove the zer elevations
            If IgnZer.Checked Then
                ' Zero elevations are purged after duplicates and before the extents are taken, so
                ' removed points cannot pull the minimum Z down to 0.
                PurgeZero(SltPnt)
            End If

            'Load the points to the global list
            PntLst.Clear()
            ' The list is replaced, not appended, so each selection starts fresh.
            PntLst.AddRange(SltPnt.ToArray)

            'Update the output file label
            FilNam.Text = "(" & PntLst.Count.ToString & ") Points Extracted"

            'Copy the returned Extents
            With SupExtPoint3d.Extents(SltPnt)
                MinPnt = .MinPoint
                MaxPnt = .MaxPoint
            End With

            'Is there enough to be worth reporting
            If OidLst.Count > 10000 Then
                EchoString(ActEdt, "DS> Collecting Points ... " & Now.Subtract(SrtMtr).TotalSeconds.ToString("0.0000 Seconds"), True)
                DoEvents()
            End If

            ' OK stays disabled from Load until some source has supplied extents. Accept_Click
            ' therefore never sees the seeded extents.
            Accept.Enabled = True

        End If

        UpdateGridRange()
        UpdateElevRange()

        FormShow(ActEdt, Me, False)

        ' Focuses OK so that Enter accepts straight away.
        Accept.Focus()

    End Sub


    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click

        'Select surface terrain model file
        Dim RetLst As New List(Of String)
        RetLst.AddRange(GrdImportFilters.ToArray)
        RetLst.AddRange(TinImportFilters.ToArray)

        RetLst.Sort()

        With New OpenFileDialog

            ' GRD and TIN filters are merged and sorted into one file filter.
            .Filter = ExtFilters(RetLst)
            .Title = "Select Surface File"

            If .ShowDialog() = DialogResult.OK Then

                Select Case ImportType(.FileName)

                    Case "GRD"

                        Dim GRD As New GridSupport.GridHeader
                        ReadGridFile(.FileName, GRD, Nothing, True)

                        'Load the input PntLst with the extents
                        MinPnt = New Point3d(GRD.EasMin, GRD.NorMin, GRD.ElvMin)
                        ' Only the header is read here; the file is loaded again in Accept_Click.
                        MaxPnt = New Point3d(GRD.EasMax, GRD.NorMax, GRD.ElvMax)

                        'Update Target grid GUI with the mid cell size
                        TarGrd.Text = Format((GRD.CelHgt + GRD.CelWid) * 0.5, "0.00")
                        ' The grid cell size shown is the mean of cell height and width: 2 and 3
                        ' give "2.50". In Accept_Click this choice only controls simplification;
                        ' the file branch picks its loader from the file type.
                        ConGrd.Checked = True

                    Case "TIN"

                        ' The edge, triangle and point arrays are read but not used; only the
                        ' header extents are kept.
                        Dim SrfHdr As New TinSupport.OldHeader
                        Dim SrfEdg() As TinSupport.TinEdge = Nothing
                        Dim SrfTri() As TinSupport.TinTriangle = Nothing
                        Dim SrfPnt() As Point3d = Nothing

                        'Opens the TIN file
                        ReadTinFile(.FileName, SrfHdr, SrfEdg, SrfTri, SrfPnt, False)

                        'Load the input PntLst with the extents
                        MinPnt = New Point3d(SrfHdr.EasMin, SrfHdr.NorMin, SrfHdr.ElvMin)
                        MaxPnt = New Point3d(SrfHdr.EasMax, SrfHdr.NorMax, SrfHdr.ElvMax)

                        'Default to triangulated contours
                        ConTri.Checked = True

                End Select

                'Report the file full name path
                FilNam.Text = .FileName

                ' FilNam holds the path that Accept_Click loads.
                Accept.Enabled = True

                DoEvents()

            End If

        End With

        UpdateGridRange()
        UpdateElevRange()

    End Sub

    ''' <summary>
    ''' Settings are saved on every close, whether by OK, Cancel or Escape.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Save current settings
        RegPutValue("MapWorks", ObjKey, "ConGrd", ConGrd.Checked)
        RegPutValue("MapWorks", ObjKey, "ConInt", ConInt.Text)
        RegPutValue("MapWorks", ObjKey, "ConTri", ConTri.Checked)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        RegPutValue("MapWorks", ObjKey, "DrwPln", DrwPln.Checked)
        RegPutValue("MapWorks", ObjKey, "DrwSpl", DrwSpl.Checked)
        RegPutValue("MapWorks", ObjKey, "DwgBnd", DwgBnd.Checked)
        RegPutValue("MapWorks", ObjKey, "DwgBrk", DwgBrk.Checked)
        RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        RegPutValue("MapWorks", ObjKey, "LayMaj", LayMaj.Text)
        RegPutValue("MapWorks", ObjKey, "LayMin", LayMin.Text)
        RegPutValue("MapWorks", ObjKey, "LabMaj", LabMaj.Checked)
        RegPutValue("MapWorks", ObjKey, "LabMin", LabMin.Checked)
        RegPutValue("MapWorks", ObjKey, "PlnWed", PlnWed.Checked)
        RegPutValue("MapWorks", ObjKey, "PlnDef", PlnDef.Text)
        RegPutValue("MapWorks", ObjKey, "PlnMin", PlnMin.Text)
        RegPutValue("MapWorks", ObjKey, "PlnMax", PlnMax.Text)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        RegPutValue("MapWorks", ObjKey, "SplWed", SplWed.Checked)
        RegPutValue("MapWorks", ObjKey, "SplDef", SplDef.Text)
        RegPutValue("MapWorks", ObjKey, "SplMin", SplMin.Text)
        RegPutValue("MapWorks", ObjKey, "SplMax", SplMax.Text)
        RegPutValue("MapWorks", ObjKey, "SrcDef", SrcDef.Checked)
        RegPutValue("MapWorks", ObjKey, "SrcFil", SrcFil.Checked)
        RegPutValue("MapWorks", ObjKey, "SrcObj", SrcObj.Checked)
        RegPutValue("MapWorks", ObjKey, "TarGrd", TarGrd.Text)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set in Load so the form sees Escape before the focused control does.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Check for cmdline dark mode
        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        ' The "MapWorks" prefix is added to the title only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then

            Me.Text = "MapWorks " & Me.Text

        End If

        ' Radio groups are restored member by member. Setting one member to True clears the others
        ' in its container, so the later True in each group decides.
        ConGrd.Checked = CBool(RegGetValue("MapWorks", ObjKey, "ConGrd", True))
        ConInt.Text = CStr(RegGetValue("MapWorks", ObjKey, "ConInt", "5.0"))
        ConTri.Checked = CBool(RegGetValue("MapWorks", ObjKey, "ConTri", False))
        DelOld.Checked = CBool(RegGetValue("MapWorks", ObjKey, "DelOld", False))
        DrwPln.Checked = CBool(RegGetValue("MapWorks", ObjKey, "DrwPln", True))
        DrwSpl.Checked = CBool(RegGetValue("MapWorks", ObjKey, "DrwSpl", False))
        DwgBnd.Checked = CBool(RegGetValue("MapWorks", ObjKey, "DwgBnd", True))
        DwgBrk.Checked = CBool(RegGetValue("MapWorks", ObjKey, "DwgBrk", True))
        IgnZer.Checked = CBool(RegGetValue("MapWorks", ObjKey, "IgnZer", True))
        LayMaj.Text = CStr(RegGetValue("MapWorks", ObjKey, "LayMaj", "CONTMAJ"))
        LayMin.Text = CStr(RegGetValue("MapWorks", ObjKey, "LayMin", "CONTMIN"))
        LabMaj.Checked = CBool(RegGetValue("MapWorks", ObjKey, "LabMaj", True))
        LabMin.Checked = CBool(RegGetValue("MapWorks", ObjKey, "LabMin", False))
        PlnWed.Checked = CBool(RegGetValue("MapWorks", ObjKey, "PlnWed", True))
        PlnDef.Text = CStr(RegGetValue("MapWorks", ObjKey, "PlnDef", "2.0"))
        PlnMin.Text = CStr(RegGetValue("MapWorks", ObjKey, "PlnMin", "2.0"))
        PlnMax.Text = CStr(RegGetValue("MapWorks", ObjKey, "PlnMax", "5.0"))
        SplWed.Checked = CBool(RegGetValue("MapWorks", ObjKey, "SplWed", True))
        SplDef.Text = CStr(RegGetValue("MapWorks", ObjKey, "SplDef", "2.0"))
        SplMin.Text = CStr(RegGetValue("MapWorks", ObjKey, "SplMin", "5.0"))
        SplMax.Text = CStr(RegGetValue("MapWorks", ObjKey, "SplMax", "10.0"))
        SrcDef.Checked = CBool(RegGetValue("MapWorks", ObjKey, "SrcDef", False))
        SrcFil.Checked = CBool(RegGetValue("MapWorks", ObjKey, "SrcFil", False))
        SrcObj.Checked = CBool(RegGetValue("MapWorks", ObjKey, "SrcObj", True))
        TarGrd.Text = CStr(RegGetValue("MapWorks", ObjKey, "TarGrd", "2.0"))

        'Initialize the extents
        MinPnt = New Point3d(System.Double.MaxValue, System.Double.MaxValue, System.Double.MaxValue)
        ' Extents start inverted until a source supplies real ones.
        MaxPnt = New Point3d(System.Double.MinValue, System.Double.MinValue, System.Double.MinValue)

        'Establish a database transaction
        Using TRX As Transaction = ActDbs.TransactionManager.StartTransaction

            'Populate layer lists
            Dim LaySrc As List(Of String) = LayerList(ActDbs, False)

            ' Both layer boxes list the same existing layers. They can also be typed in, and
            ' LayerAdd creates a typed layer if it does not exist.
            LayMaj.Items.AddRange(LaySrc.ToArray)

            LayMin.Items.AddRange(LaySrc.ToArray)

            ' This runs before the surface names are added, so the grid fields start in step with
            ' the restored method.
            ConMethChanged(Nothing, Nothing)

            'Add surface definition files
            For Each K In GetNameDict()
                SurDic.Add(K.Key, K.Value)
                SurLst.Items.Add(K.Key)
            Next

            'Committing a database transaction
            TRX.Commit()

        End Using

        ' OK is enabled later by DwgSel, FilSel or SurLst.
        Accept.Enabled = False

        Me.KeyPreview = True

    End Sub

    Private Sub SrcOpt_CheckedChanged(sender As Object, e As System.EventArgs) Handles SrcObj.CheckedChanged, SrcDef.CheckedChanged, SrcFil.CheckedChanged

        'Enable the controls of the chosen source
        DwgSel.Enabled = SrcObj.Checked
        DwgBnd.Enabled = SrcObj.Checked
        DwgBrk.Enabled = SrcObj.Checked
        SurLst.Enabled = SrcDef.Checked
        FilNam.Enabled = SrcFil.Checked
        FilSel.Enabled = SrcFil.Checked

        ' The method can only be chosen for drawing objects. The file and definition sources
        ' choose by their type.
        ConTri.Enabled = SrcObj.Checked
        ConGrd.Enabled = SrcObj.Checked

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub SurLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SurLst.SelectedIndexChanged

        ' The definition is loaded here only to get its extents, and is loaded again in
        ' Accept_Click.
        If GenStrings.IsValid(SurLst.Text) Then
            'Establish a database transaction
            Using TRX As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim SurKey As String = KeyName(SurLst.Text)

                If SurDic(SurLst.Text) = "GRID" Then

                    Dim MdlSrc As New GridSurface

                    MdlSrc.LoadGrid(SurKey)

                    MinPnt = MdlSrc.Extents.MinPoint
                    MaxPnt = MdlSrc.Extents.MaxPoint

                    MdlSrc = Nothing

                ElseIf SurDic(SurLst.Text) = "TIN" Then

                    Dim MdlSrc As New TinSurface

                    MdlSrc.LoadTin(SurKey, False)

                    MinPnt = MdlSrc.Extents.MinPoint
                    MaxPnt = MdlSrc.Extents.MaxPoint

                    MdlSrc = Nothing

                End If

                'Committing a database transaction
                TRX.Commit()

            End Using

            UpdateGridRange()
            UpdateElevRange()

            Accept.Enabled = True

        End If

    End Sub

    Private Sub TarGrd_Validated(sender As Object, e As EventArgs) Handles TarGrd.Validated

        UpdateGridRange()

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' With Z from 12.3 to 47.8 and an interval of 5, this shows "12.3 to 47.8" and "~7 Levels"
    ''' (35.5 / 5 = 7.1). CDbl throws on interval text that is not a number.
    ''' </summary>
    Private Sub UpdateElevRange()

        'Is this a valid point field
        If SupExtPoint3d.IsValid(MinPnt) AndAlso SupExtPoint3d.IsValid(MaxPnt) Then

            'Get the latest value of contour interval
            ConInt.Tag = CDbl(ConInt.Text)

            'Format the Grid Range & Row Count
            ElvRng.Text = Format(MinPnt.Z, "0.0") & " to " & Format(MaxPnt.Z, "0.0")
            ElvNoc.Text = "~" & Format((MaxPnt.Z - MinPnt.Z) / ConInt.Tag, "0") & " Levels"

        End If

    End Sub

    ''' <summary>
    ''' A width of 400 and a height of 250 with cell size 2 show "W:400 x H:250" and "R:125 x
    ''' C:200". Rows come from the height and columns from the width.
    ''' </summary>
    Private Sub UpdateGridRange()

        If ConGrd.Checked Then

            'Is this a valid point field
            If SupExtPoint3d.IsValid(MinPnt) AndAlso SupExtPoint3d.IsValid(MaxPnt) Then

                'Get the latest value
                TarGrd.Tag = CDbl(TarGrd.Text)

                'Format the Grid Range & Row Count
                GrdRng.Text = "W:" & Format(MaxPnt.X - MinPnt.X, "0") & " x H:" & Format(MaxPnt.Y - MinPnt.Y, "0")
                GrdRnc.Text = "R:" & Format((MaxPnt.Y - MinPnt.Y) / TarGrd.Tag, "0") & " x C:" & Format((MaxPnt.X - MinPnt.X) / TarGrd.Tag, "0")

            End If

        ElseIf ConTri.Checked Then

            ' If neither method is checked, the previous text is left in place.
            GrdRng.Text = ""
            GrdRnc.Text = ""

        End If

    End Sub

#End Region

End Class
