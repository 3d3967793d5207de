' Samples the elevations of the checked surfaces along a path and draws the result as a profile in
' model space. The user picks a polyline or two points. PolyPathSample flattens that path, builds
' a sorted station list, and for each surface stores (station, elevation) pairs in WrkCol and 3D
' points in DrwLst, tracking station and elevation extents as it goes. Those extents fill the
' grid-bound boxes through the interval validators. Accept then reads WrkCol and DrwLst to draw
' points, the grid and one view per surface, and inserts the result at a picked point. Settings
' are read from the registry on load and written back on closing.
Imports DotNetSupp.GenStrings
Imports DotNetSupp
Imports DotNetSupp.SupGenDictionary

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Class ProSample

    Private OrgOfs As Double = 0
    ''' <summary>
    ''' Reset by each sampling run and widened only by samples with a usable elevation, pooled
    ''' across all checked surfaces.
    ''' </summary>
    Private MinSta, MaxSta As Double
    Private MinElv, MaxElv As Double

    ''' <summary>
    ''' One sampled 3D point and the surface it came from; that surface name becomes the point's
    ''' layer when points are drawn.
    ''' </summary>
    Private Structure ProPntType
        Public LayNam As String
        Public PntLoc As Point3d
    End Structure

    ''' <summary>
    ''' Both lists are rebuilt on every sampling run; WrkCol holds one list per checked surface, in
    ''' SurLst.CheckedItems order.
    ''' </summary>
    Private DrwLst As New List(Of ProPntType)
    Private WrkCol As New List(Of List(Of Point2d))
    Private ObjKey As String = "ProSmpSur"

    ''' <summary>
    ''' Everything runs in one transaction, so points, grid output and the block reference commit
    ''' together; if the insertion pick is cancelled, the work done before the prompt is still
    ''' committed.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Dim BTR As BlockTableRecord
        Dim WrkNam As String
        Dim SrtPnt, EndPnt As Point3d
        Dim LayLst As List(Of Long)
        Dim Index As Byte

        Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction

            BTR = ModelSpace(ActDbs(), OpenMode.ForWrite)

            If DrwPts.Checked = True Then
                For Each DrwRec In DrwLst
                    Using Dot As New DBPoint
                        Dot.SetDatabaseDefaults()
                        Dot.Position = DrwRec.PntLoc
                        ' Passing the surface name to LayerAdd puts each surface's points on their
                        ' own layer.
                        Dot.LayerId = LayerAdd(ActDbs, DrwRec.LayNam, -1)
                        BTR.AppendEntity(Dot)
                        Tx.AddNewlyCreatedDBObject(Dot, True)
                    End Using
                Next
            End If

            BlockAudit(ActDbs)

            WrkNam = ProNam.Text
            ' Grid corners come from the bound boxes that the validators fill after sampling, with
            ' Z fixed at 0.
            SrtPnt = New Point3d(ToDouble(GrdLft.Text), ToDouble(GrdBot.Text), 0)
            EndPnt = New Point3d(ToDouble(GrdRgt.Text), ToDouble(GrdTop.Text), 0)
            LayLst = New List(Of Long)(New Long() {7, 1, 5, 6, 3})

            DrawInit(WrkNam, ToDouble(VerScl.Text))
            DrawSetParms(GrdLay.Text, TxtLay.Text, ToDouble(TxtHgt.Text))
            ' The horizontal and vertical intervals travel as the X and Y of one Point3d.
            DrawGrid(WrkNam, SrtPnt, EndPnt, New Point3d(ToDouble(HorInt.Text), ToDouble(VerInt.Text), 0))

            Index = 0
            ' Index steps up once per surface and wraps back to 0, and each view receives it.
            For Each ViwCol In WrkCol
                DrawView(WrkNam, ViwCol, Index, ObjectId.Null, "Continuous")
                Index = IIf(Index < LayLst.Count, Index + 1, 0)
            Next

            ' The form is made invisible and closed before the prompt so the drawing can be picked
            ' in; DoEvents lets the screen update first.
            Opacity = 0
            Close()
            DoEvents()

            Dim PtOpt As New PromptPointOptions(vbCrLf + "DS> Pick Lower Left Point:")
            Dim PtRes As PromptPointResult = ActEdt.GetPoint(PtOpt)

            If PtRes.Status <> PromptStatus.OK Then
            Else
                Dim BkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
                Dim BkRec As BlockTableRecord = BkTbl(WrkNam).GetObject(OpenMode.ForRead, False)

                ' The reference points at the block record named by the ProNam text, at unit
                ' scale, and goes into model space.
                Using BkRef As New BlockReference(PtRes.Value, BkTbl(WrkNam))
                    BkRef.SetDatabaseDefaults()
                    BkRef.ScaleFactors = New Scale3d(1.0, 1.0, 1.0)
                    BTR.AppendEntity(BkRef)
                    Tx.AddNewlyCreatedDBObject(BkRef, True)
                End Using
            End If

            Tx.Commit()
        End Using

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub
    Private Sub HelpShow_Click(sender As Object, e As EventArgs) Handles HelpShow.Click
        ActEdt.ShowHelp(ObjKey)
    End Sub

    ''' <summary>
    ''' The station range always starts at 0.00, and the right edge comes from MaxSta and the
    ''' horizontal interval; PolyPathSample also calls this directly with Nothing arguments.
    ''' </summary>
    Private Sub HorInt_Validated(sender As Object, e As EventArgs) Handles HorInt.Validated
        GrdLft.Text = "0.00"
        GrdRgt.Text = RoundBy(MaxSta, 0 + GenStrings.ToInteger(HorInt.Text)).ToString("0.00")
    End Sub

    ''' <summary>
    ''' Interval, scale, layer and text settings go under the shared "SecGenSet" key; sample
    ''' distance and the point toggle go under ObjKey.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)

        RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)

        RegPutValue("MapWorks", ObjKey, "SmpDis", SmpDis.Text)
        RegPutValue("MapWorks", ObjKey, "DrwPts", DrwPts.Checked)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) = True Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        HorInt.Text = RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0")
        VerInt.Text = RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0")
        VerScl.Text = RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0")

        GrdLay.Text = RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0")
        TxtLay.Text = RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0")
        TxtHgt.Text = RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5")

        SmpDis.Text = RegGetValue("MapWorks", ObjKey, "SmpDis", "10.0")
        DrwPts.Checked = RegGetValue("MapWorks", ObjKey, "DrwPts", False)

        Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction

            ' ProNam defaults to a DateTimeKey value, and Accept later uses it as the block name.
            ProNam.Text = DateTimeKey(Nothing)

            Dim LayLst As List(Of String) = LayerList(ActDbs, False)

            GrdLay.Items.AddRange(LayLst.ToArray)
            TxtLay.Items.AddRange(LayLst.ToArray)

            SurLst.Items.AddRange(KeyArray(Surfaces.GetNameDict))

        End Using

        ' The surface whose name matches the drawing file name is checked, ignoring case, so
        ' "Site.dwg" checks "SITE"; a lone surface is always checked.
        If SurLst.Items.Count > 0 Then

            Dim Curnam As String = System.IO.Path.GetFileNameWithoutExtension(ActEdt.DwgName())

            For Curidx = 0 To SurLst.Items.Count - 1
                If SurLst.Items.Item(Curidx).ToString.ToUpper = Curnam.ToUpper Then SurLst.SetItemChecked(Curidx, True)
            Next Curidx

            If SurLst.Items.Count = 1 Then
                SurLst.SetItemChecked(0, True)
            End If

            ' Clears the highlight without changing any check marks.
            SurLst.SelectedIndex = -1

        End If
    End Sub

    ''' <summary>
    ''' Needs at least one checked surface; the form is hidden during the pick and shown again
    ''' whatever the outcome.
    ''' </summary>
    Private Sub PikObj_Click(sender As Object, e As EventArgs) Handles PikObj.Click

        If SurLst.CheckedItems.Count > 0 Then

            FormHide(ActEdt, Me, False)

            Dim PolOpt As New PromptEntityOptions(vbLf + "DS> Select Profile Path:")

            PolOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
            PolOpt.AddAllowedClass(GetType(Polyline), True)

            Dim PolRes As PromptEntityResult = ActEdt.GetEntity(PolOpt)

            If PolRes.Status = PromptStatus.OK Then
                Using PolTx As Transaction = ActDbs.TransactionManager.StartTransaction
                    ' The vertices are read inside a transaction because GetObject requires one.
                    Dim PntLst As List(Of Point3d) = SupExtEntity.Points(PolRes.ObjectId.GetObject(OpenMode.ForRead), New PointParms(-1))
                    PolyPathSample(PntLst)
                    PolTx.Commit()
                End Using
            End If

            FormShow(ActEdt, Me, False)

        Else
            MsgBox("No Surfaces Selected", vbExclamation, Text)
        End If

    End Sub

    ''' <summary>
    ''' Builds a straight two-point path; surfaces are not checked here, so with none checked
    ''' nothing is sampled and Accept is not enabled by this run.
    ''' </summary>
    Private Sub PikPts_Click(sender As Object, e As EventArgs) Handles PikPts.Click

        FormHide(ActEdt, Me, False)

        Dim PtOpt As New PromptPointOptions(vbCrLf + "DS> Starting Point:")
        Dim PtRes As PromptPointResult = ActEdt.GetPoint(PtOpt)

        If PtRes.Status = PromptStatus.OK Then

            Dim PtOptB As New PromptPointOptions(vbCrLf + "DS> Ending Point:")

            ' Rubber-bands the second pick from the starting point.
            PtOptB.UseBasePoint = True : PtOptB.BasePoint = PtRes.Value

            Dim PtResB As PromptPointResult = ActEdt.GetPoint(PtOptB)

            If PtResB.Status = PromptStatus.OK Then

                Dim PntLst As New List(Of Point3d)

                PntLst.Add(PtRes.Value)
                PntLst.Add(PtResB.Value)

                Using PolTx As Transaction = ActDbs.TransactionManager.StartTransaction
                    PolyPathSample(PntLst)
                    PolTx.Commit()
                End Using
            End If

        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For CurCnt = 0 To SurLst.Items.Count - 1
            SurLst.SetItemChecked(CurCnt, True)
        Next CurCnt
    End Sub
    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For CurCnt = 0 To SurLst.Items.Count - 1
            SurLst.SetItemChecked(CurCnt, False)
        Next CurCnt
    End Sub

    Private Sub SmpPik_Click(sender As Object, e As EventArgs) Handles SmpPik.Click
        Dim T_Dis As New PromptDistanceOptions(vbCrLf + "DS> Sample Distance:")
        ' Zero and negative distances are refused at the prompt.
        T_Dis.AllowZero = False : T_Dis.AllowNegative = False
        Dim T_Res As PromptDoubleResult = ActEdt.GetDistance(T_Dis)
        If T_Res.Status <> PromptStatus.OK Then Exit Sub
        ' The picked distance is kept in full, so values below one unit are not rounded away.
        SmpDis.Text = T_Res.Value.ToString()
    End Sub

    ''' <summary>
    ''' The top comes from ElvMax plus VerInt and the bottom from ElvMin with the interval negated;
    ''' both read the text PolyPathSample writes to ElvMin and ElvMax.
    ''' </summary>
    Private Sub VerInt_Validated(sender As Object, e As EventArgs) Handles VerInt.Validated
        GrdTop.Text = RoundBy(ToDouble(ElvMax.Text), 0 + GenStrings.ToInteger(VerInt.Text)).ToString("0.00")
        GrdBot.Text = RoundBy(ToDouble(ElvMin.Text), 0 - GenStrings.ToInteger(VerInt.Text)).ToString("0.00")
    End Sub

#Region "Path"
    Private Sub PolyPathSample(PntLst As List(Of Point3d))

        Dim WrkNam As String, WrkTim As DateTime

        ' The box can also be typed into directly, so zero is caught here before it can be used as
        ' a loop step.
        If ToDouble(SmpDis.Text) = 0 Then
            MsgBox("Sample Distance Must Be Greater Than Zero", vbExclamation, Text)
            Exit Sub
        End If

        WrkCol.Clear()
        DrwLst.Clear()
        ' Extents start at opposite extremes, so the first valid sample sets both ends.
        MinSta = Double.MaxValue : MaxSta = Double.MinValue
        MinElv = Double.MaxValue : MaxElv = Double.MinValue

        Dim SmpInt As Double = ToDouble(SmpDis.Text)
        Dim StaLst As New List(Of Double)
        Dim NewPolCrv As New Polyline(PntLst.Count)
        Dim DrwRec As ProPntType = Nothing

        For Idx = 0 To PntLst.Count - 1
            ' To2D drops Z, so stations are measured in plan; zero bulge and widths give straight
            ' segments.
            NewPolCrv.AddVertexAt(Idx, SupExtPoint3d.To2D(PntLst(Idx)), 0, 0, 0)
        Next

        StaLst.Add(0.0)
        ' Stations run 0, SmpInt, 2×SmpInt… up to the path length, then the length itself if not
        ' already reached. For example, a 25-unit path with SmpInt 10 gives 0, 10, 20, 25.
        For Sta As Double = SmpInt To NewPolCrv.Length() Step SmpInt
            StaLst.Add(Sta)
        Next
        If StaLst(StaLst.Count - 1) < NewPolCrv.Length Then StaLst.Add(NewPolCrv.Length)

        ' Adding vertex stations makes the profile break at path vertices; for example, a vertex
        ' at 12 on a 25-unit path with SmpInt 10 gives 0, 10, 12, 20, 25 after sorting. Contains
        ' uses an exact match, so a station equal to an existing one is not added twice.
        For Each CurPnt In PntLst

            Dim ChkPnt = New Point3d(CurPnt.X, CurPnt.Y, 0)
            Dim ChkSta = NewPolCrv.GetDistAtPoint(ChkPnt)

            If StaLst.Contains(ChkSta) = False Then StaLst.Add(ChkSta)

        Next

        StaLst.Sort()

        Dim PrfLst As New List(Of Point3d)

        ' Each checked surface is activated before its samples are taken and deactivated
        ' afterwards.
        For Each WrkObj As String In SurLst.CheckedItems

            WrkNam = WrkObj : WrkTim = Now

            Call Surfaces.Activate(WrkNam)

            Dim DrwCol As New List(Of Point2d)

            ProgressInit(ActEdt, WrkNam, StaLst.Count)

            For Each CurSta In StaLst

                Dim ElvPnt As Point3d = NewPolCrv.GetPointAtDist(CurSta)
                Dim ElvVal As Double = Surfaces.ElevAtPoint(ElvPnt, WrkNam)

                ' Samples returning -9999 are left out of the column, the point list and the
                ' extents, so a column can hold fewer points than there are stations.
                If ElvVal <> -9999 Then

                    SetElevAbsolute(ElvPnt, ElvVal)

                    MinSta = Math.Min(MinSta, CurSta)
                    MaxSta = Math.Max(MaxSta, CurSta)
                    MinElv = Math.Min(MinElv, ElvVal)
                    MaxElv = Math.Max(MaxElv, ElvVal)

                    DrwCol.Add(New Point2d(CurSta, ElvPnt.Z))

                    ' DrwRec is a Structure, so Add stores a copy, and reusing the one variable
                    ' does not change entries already stored.
                    DrwRec.LayNam = WrkNam
                    DrwRec.PntLoc = ElvPnt

                    DrwLst.Add(DrwRec)
                End If

                ProgressBump(ActEdt)
            Next CurSta

            ProgressStop(ActEdt)

            ActEdt.EchoString("DS> Surface [" & WrkNam & "] ... " & Now.Subtract(WrkTim).TotalSeconds.ToString("0.000 Seconds"), True)

            DoEvents()

            ' The column is added even when empty, which keeps WrkCol aligned with the
            ' checked-surface order.
            WrkCol.Add(DrwCol)

            Call Surfaces.Deactivate()

        Next

        If WrkCol.Count > 0 Then

            ' Tag keeps the full value, while Text shows two decimals, and that rounded text is
            ' what VerInt_Validated reads back.
            ElvMin.Tag = MinElv : ElvMin.Text = Format(ElvMin.Tag, "0.00")
            ElvMax.Tag = MaxElv : ElvMax.Text = Format(ElvMax.Tag, "0.00")

            HorInt_Validated(Nothing, Nothing)
            VerInt_Validated(Nothing, Nothing)

            Accept.Enabled = True

        End If

        ' The polyline is never added to the database, so it is disposed here.
        NewPolCrv.Dispose()

    End Sub
#End Region

End Class
