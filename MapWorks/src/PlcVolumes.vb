' Computes stage–volume figures for closed polylines lying at different elevations, lists them in
' a grid and can draw a stage–volume graph into the drawing. The set comes either from a group
' picked in GrpLst or from a temporary group built from a polyline selection, and is passed to
' ProcessSet. ProcessSet fills the grid by the averaged-area method (ElevAreaData) or the frustum
' method (ContVolData) and records elevation and cumulative-volume pairs in GraLst. GraphGenerate
' later reads GraLst to draw the graph as a scaled block reference. ProcessSet opens objects with
' ObjectId.GetObject, so its callers start a transaction around it.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Public Class PlcVolumes
    ''' <summary>
    ''' Registry subkey under "MapWorks" for this form's settings, and also the key passed to
    ''' ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "PlcVolCal"
    ''' <summary>
    ''' One row of the ContourArea table: the area at an elevation, its mean with the previous
    ''' level's area, the gap to that level, the depth above the lowest level, the interval volume
    ''' and the running total.
    ''' </summary>
    Private Structure AverageArea
        Public RecAre As Double
        Public AvgAre As Double
        Public CmpThk As Double
        Public StaDep As Double
        Public RecVol As Double
        Public TotVol As Double
    End Structure
    ''' <summary>
    ''' GraRec is refilled for each grid row and added to GraLst. GraLst holds elevation in Item1
    ''' and cumulative volume in Item2, built in ascending elevation and read by GraphGenerate.
    ''' </summary>
    Dim GraRec As New DotNetSupp.GenDouble.DoublePair
    Dim GraLst As New List(Of DotNetSupp.GenDouble.DoublePair)
    ''' <summary>
    ''' One row of the TrueVolume table; it has the same meaning as AverageArea, but without the
    ''' area columns.
    ''' </summary>
    Private Structure ContVolume
        Public CmpThk As Double
        Public StaDep As Double
        Public RecVol As Double
        Public TotVol As Double
    End Structure
    ''' <summary>
    ''' A group name without its "DSCG_" prefix; when set before the form loads, it becomes the list
    ''' text so the form opens on that group.
    ''' </summary>
    Public UseGrp As String = ""
    Private Sub Cancel_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The list shows names with the five-character "DSCG_" prefix removed by MainForm_Load, so the
    ''' prefix is put back before the group is looked up.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
        Dim GrpNam As String = ""
        If DotNetSupp.GenStrings.IsValid(GrpLst.Text) Then
            GrpNam = "DSCG_" & GrpLst.Text
            ' ProcessSet opens the group and its polylines through GetObject, which needs this
            ' transaction to be active.
            Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim AcGrp As Group = SupExtGroup.GroupByName(GrpNam)
                ProcessSet(AcGrp.ObjectId)
                AcTrn.Commit()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Saves the method and graph settings that MainForm_Load reads back as defaults next time.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "TbrMth", TbrMth.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "HorDiv", HorDiv.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvInc", ElvInc.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SclFac", SclFac.Text)
    End Sub
    ''' <summary>
    ''' Works for any focused control because MainForm_Load sets KeyPreview, so the form sees keys
    ''' first.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        ' The product prefix is added to the caption only when no debugger is attached.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' Restores the settings saved at closing, or falls back to ContourArea, a 1000 volume
        ' division, a 1.0 elevation step and a scale of 10.
        TbrMth.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "TbrMth", "ContourArea")
        HorDiv.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "HorDiv", "1000")
        ElvInc.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvInc", "1.0")
        SclFac.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "SclFac", "10.0")
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim DwyGrp As List(Of String) = SupExtGroup.GroupList("")
            For Each GrpNam As String In DwyGrp
                ' Substring(5) drops the "DSCG_" prefix that the selection handler adds back;
                ' every listed name must be at least five characters long.
                Me.GrpLst.Items.Add(GrpNam.Substring(5))
            Next
            Me.GrpLst.Enabled = Me.GrpLst.Items.Count > 0
            AcTrn.Commit()
        End Using
        ' The graph button stays disabled until ProcessSet has filled GraLst at least once.
        Me.GraStr.Enabled = False
        Me.KeyPreview = True
        ' Setting the text here comes after the list is filled, so a matching entry already
        ' exists.
        If DotNetSupp.GenStrings.IsValid(UseGrp) Then Me.GrpLst.Text = UseGrp
    End Sub
    Private Sub SelPol_Click(sender As Object, e As EventArgs) Handles SelPol.Click
        ' The form is hidden and disabled while the user picks objects in the drawing editor, and
        ' restored afterwards whatever the outcome.
        Me.Hide()
        Me.Enabled = False
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Polylines ...")
        Dim AcTvp As New List(Of TypedValue)
        ' DXF group code 0 filters by entity type, so only lightweight polylines can be picked.
        AcTvp.Add(New TypedValue(0, "LWPOLYLINE"))
        Dim AcSlc As New SelectionFilter(AcTvp.ToArray)
        Dim AcPsr As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(AcSlc)
        If AcPsr.Status = PromptStatus.OK Then
            ' Clearing the list choice shows that the grid no longer belongs to a named group.
            Me.GrpLst.SelectedIndex = -1
            Dim FstGrp As ObjectId = ObjectId.Null
            Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                ' A temporary group, named by a date-time key, wraps the selection so ProcessSet
                ' can handle picked objects the same way as a named group.
                Dim AcGrp As Group = SupExtGroup.GroupAdd(DotNetSupp.GenDateTime.DateTimeKey(Nothing), "")
                SupExtGroup.AddObjectIds(AcGrp, AcPsr.Value.GetObjectIds)
                ProcessSet(AcGrp.ObjectId)
                ' The temporary group is erased inside the same transaction, so only the grid and
                ' GraLst keep the results; a later method change cannot recompute a selection.
                AcGrp.Erase()
                AcGrp.Dispose()
                AcTrn.Commit()
            End Using
        End If
        Me.Enabled = True
        Me.Show()
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        DotNetSupp.GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        DotNetSupp.GenDataGrid.SendToClipboard(Me.WrkGrd)
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        DotNetSupp.GenDataGrid.SendToExcel(Me.WrkGrd, False)
    End Sub
    Private Sub TbrGra_Click_1(sender As Object, e As EventArgs) Handles TbrGra.Click
        ' Without rows there would be no elevation range or volume to plot.
        If GraLst.Count > 0 Then GraphGenerate()
    End Sub
    Private Sub TbrMth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TbrMth.SelectedIndexChanged
        ' Recomputes the current named group with the newly chosen method by running the list
        ' handler directly.
        If DotNetSupp.GenStrings.IsValid(GrpLst.Text) Then
            Me.GrpLst_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        DotNetSupp.GenDataGrid.SendToFile(Me.WrkGrd)
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(Me.WrkGrd)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        DotNetSupp.GenDataGrid.SendToWord(Me.WrkGrd, False)
    End Sub
    ''' <summary>
    ''' Rebuilds the grid and GraLst from the group's polylines. Columns are recreated on each call
    ''' because the two methods show different columns. Layout is suspended while rows are added,
    ''' and the graph button is enabled at the end.
    ''' </summary>
    Private Sub ProcessSet(ByVal PrcOid As ObjectId)
        Me.WrkGrd.SuspendLayout()
        Me.WrkGrd.Rows.Clear()
        Me.WrkGrd.Columns.Clear()
        Me.GraLst.Clear()
        ' Method names are compared as exact strings; any other text leaves the grid empty with no
        ' columns.
        If Me.TbrMth.Text = "ContourArea" Then
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Contour", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Area", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "AvgArea", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Thick", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Depth", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Volume", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Cumulative", GetType(Double), 6, "0.00")
            Dim ElvAreDic As Dictionary(Of Double, AverageArea) = ElevAreaData(PrcOid, Nothing)
            For Each EavKvp As KeyValuePair(Of Double, AverageArea) In ElvAreDic
                Dim DgvRow As Integer = Me.WrkGrd.Rows.Add
                Me.WrkGrd(0, DgvRow).Value = EavKvp.Key
                Me.WrkGrd(1, DgvRow).Value = EavKvp.Value.RecAre
                ' The first row is the lowest elevation and has no interval below it, so only its
                ' elevation and area are shown.
                If DgvRow > 0 Then
                    Me.WrkGrd(2, DgvRow).Value = EavKvp.Value.AvgAre
                    Me.WrkGrd(3, DgvRow).Value = EavKvp.Value.CmpThk
                    Me.WrkGrd(4, DgvRow).Value = EavKvp.Value.StaDep
                    Me.WrkGrd(5, DgvRow).Value = EavKvp.Value.RecVol
                    Me.WrkGrd(6, DgvRow).Value = EavKvp.Value.TotVol
                Else
                    ' Rows.Count - 1 is the row just added, here row 0, whose interval columns are
                    ' shaded gray.
                    For C As Integer = 2 To Me.WrkGrd.ColumnCount - 1
                        Me.WrkGrd(C, Me.WrkGrd.Rows.Count - 1).Style.BackColor = Color.LightGray
                    Next
                End If
                ' The first pair carries a total of 0, because TotVol is left at its default for
                ' the lowest level.
                Me.GraRec.Item1 = EavKvp.Key
                Me.GraRec.Item2 = EavKvp.Value.TotVol
                Me.GraLst.Add(GraRec)
            Next
        ElseIf Me.TbrMth.Text = "TrueVolume" Then
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Elevation", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Thick", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Depth", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Volume", GetType(Double), 6, "0.00")
            DotNetSupp.GenDataGrid.ColumnAdd(Me.WrkGrd, "Cumulative", GetType(Double), 6, "0.00")
            Dim CntVolDic As Dictionary(Of Double, ContVolume) = ContVolData(PrcOid)
            For Each EavKvp As KeyValuePair(Of Double, ContVolume) In CntVolDic
                Dim DgvRow As Integer = Me.WrkGrd.Rows.Add
                Me.WrkGrd(0, DgvRow).Value = EavKvp.Key
                If DgvRow > 0 Then
                    Me.WrkGrd(1, DgvRow).Value = EavKvp.Value.CmpThk
                    Me.WrkGrd(2, DgvRow).Value = EavKvp.Value.StaDep
                    Me.WrkGrd(3, DgvRow).Value = EavKvp.Value.RecVol
                    Me.WrkGrd(4, DgvRow).Value = EavKvp.Value.TotVol
                Else
                    ' In this layout every column after Elevation describes an interval, so all of
                    ' them are shaded for the first row.
                    For C As Integer = 1 To Me.WrkGrd.ColumnCount - 1
                        Me.WrkGrd(C, Me.WrkGrd.Rows.Count - 1).Style.BackColor = Color.LightGray
                    Next
                End If
                Me.GraRec.Item1 = EavKvp.Key
                Me.GraRec.Item2 = EavKvp.Value.TotVol
                Me.GraLst.Add(GraRec)
            Next
        End If
        ' Clearing the current cell leaves no highlighted cell after the rebuild.
        Me.WrkGrd.CurrentCell = Nothing
        Me.WrkGrd.AutoResizeColumns()
        Me.WrkGrd.ResumeLayout()
        Me.GraStr.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns one AverageArea entry per elevation, with entries added in ascending elevation. If
    ''' the object is not a group or holds no polylines, the result is empty. PikPnt is never read.
    ''' </summary>
    Private Function ElevAreaData(ByVal PrcOid As ObjectId, ByVal PikPnt As Point3d) As Dictionary(Of Double, AverageArea)
        Dim AllPly As New List(Of Polyline)
        ' The type name is checked so that only a Group is read; each member is then converted to
        ' Polyline, so other entity types in the group would fail that conversion.
        If DotNetSupp.GenStrings.SplitLast(PrcOid.GetObject(OpenMode.ForRead).GetType.ToString, "") = "Group" Then
            Dim AcGrp As Group = PrcOid.GetObject(OpenMode.ForRead)
            For Each PlyOid As ObjectId In SupExtGroup.ObjectIds(AcGrp, "*")
                Dim PlyObj As Polyline = PlyOid.GetObject(OpenMode.ForRead)
                AllPly.Add(PlyObj)
            Next
        End If
        ' <AverageArea>
        Dim ElvAreDic As New Dictionary(Of Double, AverageArea)
        Dim RelAreDic As Dictionary(Of Double, Double)
        Dim SorElvLst As List(Of Double)
        ' </AverageArea>
        If AllPly.Count > 0 Then
            RelAreDic = New Dictionary(Of Double, Double)
            SorElvLst = New List(Of Double)
            For Each AcPly As Polyline In AllPly
                ' SorElvLst, once sorted, holds the levels in ascending order; its first item is
                ' the datum for every depth.
                DotNetSupp.GenDouble.CheckAdd(SorElvLst, AcPly.Elevation)
            Next
            SorElvLst.Sort()
            For Each Elv As Double In SorElvLst
                Dim SetCnt As Integer = 0
                Dim RelAre As Double = 0.0
                For Each AcPly As Polyline In AllPly
                    ' Elevations must match exactly, so 10.0 and 10.0001 count as separate levels.
                    If AcPly.Elevation.Equals(Elv) Then
                        RelAre = AcPly.Area
                        SetCnt += 1
                    End If
                Next
                ' One outline gives its area directly. Several outlines at one elevation are
                ' summed with signs: an outline enclosed by an odd number of the others is
                ' subtracted, and one enclosed by an even number (or none) is added. For example,
                ' an outer outline of 100 around an inner one of 20 gives 100 - 20 = 80.
                If SetCnt = 1 Then
                    RelAreDic.Add(Elv, RelAre)
                Else
                    Dim CmpElvAll As New List(Of Curve)
                    For Each AcPly As Polyline In AllPly
                        If AcPly.Elevation.Equals(Elv) Then
                            CmpElvAll.Add(AcPly)
                        End If
                    Next
                    Dim CmpTooAll As Double = 0.0
                    For I As Integer = 0 To CmpElvAll.Count - 1
                        Dim CmpEncLst As New List(Of Boolean)
                        Dim CmpBasCrv As Curve = CmpElvAll(I)
                        For C As Integer = 0 To CmpElvAll.Count - 1
                            If Not C.Equals(I) Then
                                Dim CmpNxtCrv As Curve = CmpElvAll(C)
                                CmpEncLst.Add(SupExtCurve.Encloses(CmpNxtCrv, CmpBasCrv))
                            End If
                        Next
                        If CmpEncLst.FindAll(Function(B As Boolean) B).Count Mod 2 = 1 Then
                            CmpTooAll -= CmpBasCrv.Area
                        Else
                            CmpTooAll += CmpBasCrv.Area
                        End If
                    Next
                    RelAreDic.Add(Elv, CmpTooAll)
                End If
            Next
            ' The Sav variables carry the previous level's area, elevation and running total
            ' between passes of the loop below. RelVolDld starts at 0, so the first pass adds
            ' nothing to the total.
            Dim SavCnt As Integer = 0
            Dim AreSavDlb As Double
            Dim ElvSavDbl As Double
            Dim TotVolSav As Double
            Dim RelVolDld As Double
            Dim SorRelAre As New Dictionary(Of Double, Double)
            For Each AreKvp As KeyValuePair(Of Double, Double) In RelAreDic
                ' Two separate outlines that enclose nothing, say 30 and 50, are both added and
                ' give 80. Taking the absolute value keeps every stored area non-negative.
                SorRelAre.Add(AreKvp.Key, Math.Abs(AreKvp.Value))
            Next
            For Each AreKvp As KeyValuePair(Of Double, Double) In SorRelAre
                Dim ElvAre As New AverageArea
                ElvAre.RecAre = AreKvp.Value
                ' Depth is measured from the lowest level: with levels 10, 12 and 13 the depths
                ' are 0, 2 and 3.
                ElvAre.StaDep = AreKvp.Key - SorElvLst(0)
                ' The first level has no interval below it, so its thickness, average, volume and
                ' total stay 0.
                If SavCnt > 0 Then
                    ElvAre.CmpThk = AreKvp.Key - ElvSavDbl
                    ElvAre.AvgAre = (AreSavDlb + AreKvp.Value) * 0.5
                    ' This is the average-end-area rule: areas 100 at 10 and 200 at 12 give (100 +
                    ' 200) / 2 × 2 = 300, and a next area of 260 at 13 adds 230, for a total of
                    ' 530.
                    RelVolDld = ((AreKvp.Value + AreSavDlb) * 0.5) * (AreKvp.Key - ElvSavDbl)
                    ElvAre.RecVol = RelVolDld
                    ElvAre.TotVol = TotVolSav + RelVolDld
                End If
                ElvAreDic.Add(AreKvp.Key, ElvAre)
                ' The total is updated after it is stored, so each entry holds the sum up to and
                ' including its own interval.
                TotVolSav += RelVolDld
                AreSavDlb = AreKvp.Value
                ElvSavDbl = AreKvp.Key
                SavCnt += 1
            Next
        End If
        Return ElvAreDic
    End Function
    ''' <summary>
    ''' Produces the TrueVolume table over the same sorted levels as ElevAreaData, with each
    ''' interval's volume and a running total. The first level gets only a depth of 0.
    ''' </summary>
    Private Function ContVolData(ByVal GrpOid As ObjectId) As Dictionary(Of Double, ContVolume)
        Dim ElvLst As New List(Of Double)
        Dim PlyLst As New List(Of Polyline)
        Dim ResDic As New Dictionary(Of Double, ContVolume)
        If DotNetSupp.GenStrings.SplitLast(GrpOid.GetObject(OpenMode.ForRead).GetType.ToString, "") = "Group" Then
            Dim AcGrp As Group = GrpOid.GetObject(OpenMode.ForRead)
            For Each PlyOid As ObjectId In SupExtGroup.ObjectIds(AcGrp, "*")
                Dim PlyObj As Polyline = PlyOid.GetObject(OpenMode.ForRead)
                DotNetSupp.GenDouble.CheckAdd(ElvLst, PlyObj.Elevation)
                PlyLst.Add(PlyObj)
            Next
        End If
        ElvLst.Sort()
        ' With no polylines the result is empty, and ElevAreaData is not called.
        If PlyLst.Count > 0 Then
            Dim NowDat As Date = Now
            ' The areas are those ContourArea takes. Each interval is the frustum between two
            ' contours, h / 3 * (A1 + A2 + Sqrt(A1 * A2)), exact for similar outlines: squares of
            ' 100 and 400 that are 2 apart give 2 / 3 * (100 + 400 + 200) = 466.67.
            Dim AreDic As Dictionary(Of Double, AverageArea) = ElevAreaData(GrpOid, Nothing)
            Dim TotVol As Double = 0.0
            For I As Integer = 0 To ElvLst.Count - 1
                Dim CntVol As New ContVolume
                CntVol.StaDep = ElvLst(I) - ElvLst(0)
                If I > 0 Then
                    ' The lookups succeed because both functions key levels by the same exact
                    ' polyline elevations.
                    Dim LowAre As Double = AreDic(ElvLst(I - 1)).RecAre
                    Dim UppAre As Double = AreDic(ElvLst(I)).RecAre
                    CntVol.CmpThk = ElvLst(I) - ElvLst(I - 1)
                    CntVol.RecVol = CntVol.CmpThk / 3.0 * (LowAre + UppAre + Math.Sqrt(LowAre * UppAre))
                    TotVol += CntVol.RecVol
                    CntVol.TotVol = TotVol
                End If
                ResDic.Add(ElvLst(I), CntVol)
            Next
        End If
        Return ResDic
    End Function
    ''' <summary>
    ''' Draws the graph as a new block definition, named by a date-time key, and inserts one
    ''' reference at a point the user picks. Elevation runs up the Y axis in drawing units. Volume
    ''' runs along X at one unit per HorDiv, and the whole block is scaled by SclFac. HorDiv and
    ''' ElvInc must be positive, since they are loop steps.
    ''' </summary>
    Public Sub GraphGenerate()
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim RelPnt As PromptPointResult
        Dim ErrBlk As ObjectId
        Dim AcPrp As New PromptPointOptions(vbCrLf & "DS> Graph Lower Left:")
        RelPnt = SupExtEditor.ActEdt.GetPoint(AcPrp)
        If RelPnt.Status = PromptStatus.OK Then
            Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim AcBtr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                Dim BtrNam As String = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
                Dim BtrOid As ObjectId = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, BtrNam)
                Dim BtrObj As BlockTableRecord = BtrOid.GetObject(OpenMode.ForWrite)
                Dim VolUni As String = SupExtUnits.UnitName(SupExtUnits.UnitEnum.acUnitsUndefined)
                Dim EleMin As Double = Double.MaxValue
                Dim EleMax As Double = Double.MinValue
                Dim TarVol As Double = 0.0
                For Each EleVol As DotNetSupp.GenDouble.DoublePair In GraLst
                    EleMin = Math.Min(EleMin, EleVol.Item1)
                    EleMax = Math.Max(EleMax, EleVol.Item1)
                    ' TarVol takes the last pair, which for the ascending list is the largest
                    ' cumulative volume.
                    TarVol = EleVol.Item2
                Next
                Dim PltCol As Integer
                PltCol = 8
                Dim TxtHgt As Double
                TxtHgt = 0.1
                ' RoundBy is called with the negative increment for the bottom of the axis and the
                ' positive increment for the top.
                Dim BtmElv As Double = DotNetSupp.GenDouble.RoundBy(EleMin, -DotNetSupp.GenStrings.ToDouble(Me.ElvInc.Text))
                Dim TopElv As Double = DotNetSupp.GenDouble.RoundBy(EleMax, +DotNetSupp.GenStrings.ToDouble(Me.ElvInc.Text))
                Dim VolDiv As Double = DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text)
                Dim TarDiv As Double = DotNetSupp.GenDouble.RoundBy(TarVol, DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text))
                Dim MinVal As Double = Double.MaxValue
                Dim HgtFac As Double = 0.5
                ' With the block origin at zero volume and the bottom elevation, the picked point
                ' becomes the graph's lower-left corner.
                BtrObj.Origin = New Point3d(0.0, BtmElv, 0.0)
                Dim LftEnd As Double = DotNetSupp.GenDouble.Negative(TxtHgt)
                Dim RgtEnd As Double = DotNetSupp.GenDouble.DivideBy(TarDiv, DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text))
                ' Inside this loop the variable ElvInc hides the form control of the same name, so
                ' the step uses Me.ElvInc and the labels print the loop value.
                For ElvInc As Double = BtmElv To TopElv Step DotNetSupp.GenStrings.ToDouble(Me.ElvInc.Text)
                    'Bar and Marker.
                    ErrBlk = SupExtBlockRec.AddLine(BtrObj, LftEnd, ElvInc, RgtEnd, ElvInc)
                    Dim ErrLin As Line = ErrBlk.GetObject(OpenMode.ForWrite)
                    ErrLin.LayerId = SupExtDatabase.ActDbs.LayerZero
                    ErrLin.ColorIndex = PltCol
                    ErrBlk = SupExtBlockRec.AddMtext(BtrObj, New Point3d(LftEnd - TxtHgt, ElvInc, 0.0), 0.0, AttachmentPoint.MiddleRight, ElvInc.ToString("0.0"))
                    Dim NumBlk As MText = ErrBlk.GetObject(OpenMode.ForWrite)
                    MinVal = Math.Min(MinVal, NumBlk.GeometricExtents.MinPoint.X)
                    NumBlk.LayerId = SupExtDatabase.ActDbs.LayerZero
                    NumBlk.ColorIndex = PltCol
                    NumBlk.TextHeight = HgtFac
                Next
                ' Vertical lines fall at each HorDiv of volume: with HorDiv 1000 and TarDiv 5000
                ' they sit at x = 0 to 5, reaching slightly below the bottom elevation.
                For X As Double = 0.0 To TarDiv Step DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text)
                    Dim VolLen As Double = DotNetSupp.GenDouble.DivideBy(X, DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text))
                    'Bar and Marker.
                    ErrBlk = SupExtBlockRec.AddLine(BtrObj, VolLen, BtmElv - TxtHgt, VolLen, TopElv)
                    Dim ErrLin As Line = ErrBlk.GetObject(OpenMode.ForWrite)
                    ErrLin.LayerId = SupExtDatabase.ActDbs.LayerZero
                    ErrLin.ColorIndex = PltCol
                Next
                ' Labels are placed every fifth division, so the same case puts them at 0 and 5000
                ' only.
                For Its As Double = 0.0 To TarDiv Step DotNetSupp.GenDouble.MultiplyBy(DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text), 5.0)
                    Dim VolLen As Double = DotNetSupp.GenDouble.DivideBy(Its, DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text))
                    ErrBlk = SupExtBlockRec.AddMtext(BtrObj, New Point3d(VolLen, BtmElv - DotNetSupp.GenDouble.MultiplyBy(TxtHgt, 2.0), 0.0), 0.0, AttachmentPoint.TopCenter, Its.ToString("0.0"))
                    Dim NumBlk As MText = ErrBlk.GetObject(OpenMode.ForWrite)
                    NumBlk.LayerId = SupExtDatabase.ActDbs.LayerZero
                    NumBlk.ColorIndex = PltCol
                    NumBlk.TextHeight = HgtFac
                Next
                Dim SplPntLst As New List(Of Point3d)
                For Each EleVol As DotNetSupp.GenDouble.DoublePair In GraLst
                    ' Each curve point is the cumulative volume divided by HorDiv, paired with its
                    ' elevation.
                    SplPntLst.Add(New Point3d(DotNetSupp.GenDouble.DivideBy(EleVol.Item2, DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text)), EleVol.Item1, 0.0))
                Next
                Dim SplBlk As Spline = SupExtBlockRec.AddSpline(BtrObj, SplPntLst)
                SplBlk.LineWeight = LineWeight.LineWeight030
                SplBlk.LayerId = SupExtDatabase.ActDbs.LayerZero
                ' Titles are centered at half the axis width, one unit below the bottom and half a
                ' unit above the top, at 1.5 times the tick-label height.
                ErrBlk = SupExtBlockRec.AddMtext(BtrObj, New Point3d(DotNetSupp.GenDouble.DivideBy(DotNetSupp.GenDouble.MultiplyBy(TarDiv, 0.5), DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text)), DotNetSupp.GenDouble.Subtract(BtmElv, 1), 0.0), 0.0, AttachmentPoint.TopCenter, "Storage in Cubic " & VolUni)
                Dim CubBlk As MText = ErrBlk.GetObject(OpenMode.ForWrite)
                CubBlk.TextHeight = HgtFac * 1.5
                ErrBlk = SupExtBlockRec.AddMtext(BtrObj, New Point3d(DotNetSupp.GenDouble.DivideBy(DotNetSupp.GenDouble.MultiplyBy(TarDiv, 0.5), DotNetSupp.GenStrings.ToDouble(Me.HorDiv.Text)), DotNetSupp.GenDouble.Add(TopElv, 0.5), 0.0), 0.0, AttachmentPoint.BottomCenter, "Stage Volume Graph")
                Dim HedBlk As MText = ErrBlk.GetObject(OpenMode.ForWrite)
                HedBlk.TextHeight = HgtFac * 1.5
                ' The reference is the only entity added to model space; the gridlines, labels and
                ' curve live in the block definition.
                Dim BrfBlk As New BlockReference(RelPnt.Value, BtrObj.ObjectId)
                BrfBlk.ScaleFactors = New Scale3d(DotNetSupp.GenStrings.ToDouble(Me.SclFac.Text))
                AcBtr.AppendEntity(BrfBlk)
                AcTrn.AddNewlyCreatedDBObject(BrfBlk, True)
                AcTrn.Commit()
            End Using
        End If
        ' The form comes back whether or not a point was picked, and the regen shows the new
        ' graph.
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
        SupExtEditor.ActEdt.Regen()
    End Sub
End Class
