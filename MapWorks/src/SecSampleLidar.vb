' Builds plan geometry from a LAS or LAZ point cloud along the sample lines of a chosen alignment
' and series, inside an AutoCAD form whose settings persist between sessions. Accept_Click streams
' every point record once and keeps points within a tolerance of any sample line and of a listed
' class. It groups them by sample line and class, orders each group by position along the line or
' by nearest-neighbour chaining, and optionally splits it at gaps. Each resulting run is drawn as
' a 3D polyline tagged with section xdata, or as separate points. The load and closing handlers
' read and write the same registry keys, and picking an alignment refills the series list.
Imports DotNetSupp.GenStrings
Imports Acd = Autodesk.AutoCAD.ApplicationServices.Application
Imports Adb = Autodesk.AutoCAD.DatabaseServices
Imports Aed = Autodesk.AutoCAD.EditorInput
Imports Aga = Autodesk.AutoCAD.ApplicationServices

Imports DotNetSupp
Imports SupExtDatabase
Imports SupExtEditor
Imports SupExtEntity
Imports LASzip.Net
Imports Autodesk.AutoCAD.Geometry

Public Class SecSampleLidar

#Region "Global"

    ''' <summary>
    ''' One kept lidar point: its class, its parameter along the sample line (0 at the line's first
    ''' point, 1 at its end) and the location that will be drawn.
    ''' </summary>
    Public Structure OffsetPoint
        Public ClsVal As Integer
        Public OfsVal As Double
        Public PntLoc As Point3d
    End Structure

    Dim AliDic As New Dictionary(Of String, Adb.ObjectId)
    ''' <summary>
    ''' Registry subkey for this form's settings, also passed to ShowHelp as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SecSmpLid"

#End Region

#Region "Compound Controls"

    ''' <summary>
    ''' Nothing is drawn without a file name, alignment and series. The transaction is committed and
    ''' the form closed even when no sample lines or points are found; when the alignment or series
    ''' text is invalid the form stays open.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        If FilNam.Text.Length > 0 Then
            If GenStrings.IsValid(AliLst.Text) AndAlso GenStrings.IsValid(SerLst.Text) Then
                ' Class codes are compared as text against each point's classification, so entries
                ' must match exactly, e.g. "2,6" rather than "2, 6".
                Dim ClsLst As New List(Of String)(ClsStr.Text.Split(","))
                Using Trans As Adb.Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim BTR As Adb.BlockTableRecord = ActDbs.ModelSpace(Adb.OpenMode.ForWrite)
                    Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
                    If AliInf.HorOid.IsValid Then
                        Dim NewLst As New List(Of Point3d)
                        ' Sample line ids for the chosen series, keyed by a Double; the loops
                        ' below read only the ids.
                        Dim SmpDic As Dictionary(Of Double, Adb.ObjectId) = GetSampleIds(AliInf.HorOid, SerLst.Text, False)
                        If SmpDic.Count > 0 Then
                            Dim Beg As DateTime = Now
                            ' Tolerance in drawing units: the widest distance a point may sit from
                            ' a sample line, and the margin added around the search box.
                            Dim CenTol As Double = GenStrings.ToDouble(OfsTol.Text)
                            EchoString(ActEdt, "DS> Collecting Qualifying Points ... ", False)
                            GenSystem.DoEvents()
                            Dim SPmExt As New Adb.Extents3d
                            Dim LdrLst As New List(Of Integer)
                            Dim PntDic As New Dictionary(Of Adb.ObjectId, Point2dPair)
                            Dim OfsDic As New Dictionary(Of Adb.ObjectId, List(Of OffsetPoint))
                            ' Each sample line is reduced to a 2D segment from its first to its
                            ' third point, and all its points widen the search extents.
                            For Each kvp As KeyValuePair(Of Double, Adb.ObjectId) In SmpDic
                                Dim pnts As List(Of Point3d) = GetSamplePoints(kvp.Value, False)
                                Dim Lin As New Point2dPair
                                Lin.Item1 = SupExtPoint3d.To2D(pnts.Item(0))
                                Lin.Item2 = SupExtPoint3d.To2D(pnts.Item(2))
                                PntDic.Add(kvp.Value, Lin)
                                SPmExt.AddPoints(pnts)
                            Next
                            ' Growing the box by the tolerance keeps points near the ends of the
                            ' lines; e.g. a tolerance of 5 moves each side out by 5.
                            SPmExt = SPmExt.ExpandBy(CenTol)
                            Dim LZip As New LASzip.Net.LasZip
                            With LZip
                                ' The reader opens the chosen file and yields one point record per
                                ' read_point call; records are read in file order.
                                .open_reader(FilNam.Text, True)
                                Dim mypoint(2) As Double
                                Dim tot As UInt32 = .header.number_of_point_records
                                ' A zero legacy count means the file keeps its total only in the
                                ' extended field, so that value is used.
                                If tot = 0 Then tot = CType(.header.extended_number_of_point_records, UInt32)
                                For i As Integer = 0 To tot - 1
                                    .read_point()
                                    .get_coordinates(mypoint)
                                    ' A cheap box test rejects most points before any per-line
                                    ' geometry is built.
                                    If mypoint(0) >= SPmExt.MinPoint.X Then
                                        If mypoint(0) <= SPmExt.MaxPoint.X Then
                                            If mypoint(1) >= SPmExt.MinPoint.Y Then
                                                If mypoint(1) <= SPmExt.MaxPoint.Y Then
                                                    ' A point is tested against every sample line, so
                                                    ' one near two lines is kept for both.
                                                    For Each kvp As KeyValuePair(Of Adb.ObjectId, Point2dPair) In PntDic
                                                        Using Lin As New LineSegment2d(kvp.Value.Item1, kvp.Value.Item2)
                                                            Dim ptp As New Point2d(mypoint(0), mypoint(1))
                                                            Using pcv As PointOnCurve2d = Lin.GetClosestPointTo(ptp)
                                                                ' Only projections falling within the segment count.
                                                                ' Example: segment (0,0) to (10,0), point (4,3)
                                                                ' projects to (4,0) with parameter 0.4 and distance
                                                                ' 3, which passes a tolerance of 5.
                                                                If pcv.Parameter >= 0 AndAlso pcv.Parameter <= 1 Then
                                                                    If ptp.GetDistanceTo(pcv.Point) <= CenTol Then
                                                                        If ClsLst.Contains(.point.classification.ToString) Then
                                                                            Dim OfsLoc As New OffsetPoint
                                                                            OfsLoc.ClsVal = .point.classification
                                                                            ' The segment parameter, not a distance, is stored
                                                                            ' as the offset; it is what SortByOffset and
                                                                            ' SortByChain's start choice use.
                                                                            OfsLoc.OfsVal = pcv.Parameter
                                                                            GenInteger.CheckAdd(LdrLst, OfsLoc.ClsVal)
                                                                            ' With snapping, the point's XY is moved onto the
                                                                            ' sample line while its elevation is kept; with the
                                                                            ' example above it becomes (4,0,z).
                                                                            If SnpLin.Checked Then
                                                                                OfsLoc.PntLoc = New Point3d(pcv.Point.X, pcv.Point.Y, mypoint(2))
                                                                            Else
                                                                                OfsLoc.PntLoc = New Point3d(mypoint(0), mypoint(1), mypoint(2))
                                                                            End If
                                                                            If OfsDic.ContainsKey(kvp.Key) = False Then
                                                                                OfsDic.Add(kvp.Key, New List(Of OffsetPoint)(New OffsetPoint() {OfsLoc}))
                                                                            Else
                                                                                OfsDic(kvp.Key).Add(OfsLoc)
                                                                            End If
                                                                        End If
                                                                        ' Class 2 points near a line are collected whatever
                                                                        ' the class list holds; they supply the end
                                                                        ' elevations when Drop Ends is on.
                                                                        If .point.classification = 2 Then
                                                                            NewLst.Add(New Point3d(mypoint(0), mypoint(1), mypoint(2)))
                                                                        End If
                                                                    End If
                                                                End If
                                                            End Using
                                                        End Using
                                                    Next
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                                .close_reader()
                            End With
                            LZip = Nothing
                            EchoString(ActEdt, "DS> Collecting Qualifying Points ... " & Now.Subtract(Beg).TotalSeconds.ToString("0.00 Seconds"), True)
                            GenSystem.DoEvents()
                            ' Drawing runs only when at least one point passed every test.
                            If OfsDic.Count > 0 Then
                                Beg = Now
                                EchoString(ActEdt, "DS> Drawing Resulting Geometry ... ", False)
                                GenSystem.DoEvents()
                                Dim DrwLyr As Adb.ObjectId = LayerAdd(ActDbs, DrwLay.Text, -1)
                                For Each kvp As KeyValuePair(Of Adb.ObjectId, List(Of OffsetPoint)) In OfsDic
                                    ' Each sample line yields one ordered run per class seen
                                    ' anywhere; a class absent from this line gives an empty list
                                    ' that is never drawn.
                                    For Each Cls As Integer In LdrLst
                                        Dim ClsPnt As New List(Of OffsetPoint)
                                        For Each Ofs As OffsetPoint In kvp.Value
                                            If Ofs.ClsVal = Cls Then
                                                ClsPnt.Add(Ofs)
                                            End If
                                        Next
                                        Dim SrtLst As New List(Of Point3d)
                                        ' If neither ordering option is checked the list stays
                                        ' empty and nothing is drawn for this class.
                                        If OrdOfs.Checked Then
                                            ClsPnt.Sort(AddressOf SortByOffset)
                                            For Each Ofs As OffsetPoint In ClsPnt
                                                SrtLst.Add(Ofs.PntLoc)
                                            Next
                                        ElseIf OrdCha.Checked Then
                                            ' Nearest-neighbour ordering handles points that do
                                            ' not progress steadily along the line.
                                            SrtLst = SortByChain(ClsPnt)
                                        End If
                                        ' A run needs at least two points to draw.
                                        If SrtLst.Count > 1 Then
                                            Dim GapLst As New List(Of List(Of Point3d))
                                            ' Gap breaking also needs a non-empty gap distance;
                                            ' otherwise the whole ordered list is one run.
                                            If BrkGap.Checked And GenStrings.IsValid(GapDis.Text) Then
                                                GapLst = BreakGapDist(SrtLst, ToDouble(GapDis.Text))
                                                If DrpEnd.Checked Then
                                                    Dim DrpLst As New List(Of List(Of Point3d))
                                                    For Each Lst As List(Of Point3d) In GapLst
                                                        ' Each run gains a new first and last vertex at its
                                                        ' own end XY, with the Z of the nearest class 2
                                                        ' point, so the line drops to that elevation at both
                                                        ' ends.
                                                        Dim BegPnt As Point3d = ClosestTo(NewLst, SupExtPoint3d.First(Lst), 0)
                                                        Dim EndPnt As Point3d = ClosestTo(NewLst, SupExtPoint3d.Last(Lst), 0)
                                                        Dim ExtLst As New List(Of Point3d)
                                                        ExtLst.Add(New Point3d(SupExtPoint3d.First(Lst).X, SupExtPoint3d.First(Lst).Y, BegPnt.Z))
                                                        ExtLst.AddRange(Lst.ToArray)
                                                        ExtLst.Add(New Point3d(SupExtPoint3d.Last(Lst).X, SupExtPoint3d.Last(Lst).Y, EndPnt.Z))
                                                        DrpLst.Add(ExtLst)
                                                    Next
                                                    ' The extended runs replace the gap runs so the
                                                    ' drawing loop below uses them.
                                                    GapLst = New List(Of List(Of Point3d))
                                                    GapLst.AddRange(DrpLst.ToArray)
                                                End If
                                            Else
                                                GapLst.Add(SrtLst)
                                            End If
                                            For Each Lst As List(Of Point3d) In GapLst
                                                ' Only the two names loaded into DrwLst are handled;
                                                ' any other text draws nothing.
                                                Select Case DrwLst.Text
                                                    Case "3dPolyline"
                                                        Dim NewPly As Adb.Polyline3d = Add3dPolyline(BTR, Lst)
                                                        NewPly.LayerId = DrwLyr
                                                        ' The application name is registered before
                                                        ' SetSectionInfo attaches xdata under it;
                                                        ' SerPik_Click reads the series back from that
                                                        ' xdata.
                                                        RegAppAdd(ActDbs, "DSMW_SECSRC")
                                                        SetSectionInfo(NewPly, New SectionInfo With {.AliOid = AliInf.HorOid, .SerNam = SerLst.Text})
                                                    Case "Points"
                                                        For Each Pnt As Point3d In Lst
                                                            ' In point mode every vertex of the run becomes its
                                                            ' own DBPoint on the drawing layer.
                                                            Dim PntOid As Adb.ObjectId = SupExtBlockRec.AddPoint(BTR, Pnt)
                                                            CType(PntOid.GetObject(Adb.OpenMode.ForWrite), Adb.DBPoint).LayerId = DrwLyr
                                                        Next
                                                End Select
                                            Next
                                        End If
                                    Next
                                Next
                                EchoString(ActEdt, "DS> Drawing Resulting Geometry ... " & Now.Subtract(Beg).TotalSeconds.ToString("0.00 Seconds"), True)
                                GenSystem.DoEvents()
                            End If
                        End If
                    End If
                    ' Commit keeps all entities added in model space; leaving without it would
                    ' discard them.
                    Trans.Commit()
                End Using
                Me.Close()
            End If
        Else
            MsgBox("No Lidar File Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Changing the alignment refills the series list from that alignment and selects the first
    ''' series if there is one.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        Using Trans As Adb.Transaction = ActDbs.TransactionManager.StartTransaction
            Dim slst As List(Of String) = GetSeriesNames(Alignments.GetInfo(AliLst.Text).HorOid)
            SerLst.Items.Clear()
            SerLst.Items.AddRange(slst.ToArray)
            If SerLst.Items.Count > 0 Then SerLst.SelectedIndex = 0
        End Using
    End Sub

    ''' <summary>
    ''' The form is hidden so the user can pick in the drawing, and shown again whatever the pick
    ''' result.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        FormHide(ActEdt, Me, False)
        Dim ent_opt As Aed.PromptEntityOptions = New Aed.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        ent_opt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim ent_rlt As Aed.PromptEntityResult = ActEdt.GetEntity(ent_opt)
        If ent_rlt.Status = Aed.PromptStatus.OK Then
            Dim UsrOid As Adb.ObjectId = ent_rlt.ObjectId
            Using TRANS As Adb.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim HorInf As Alignments.AlignInfo = Alignments.GetInfo(UsrOid)
                If HorInf.HorOid.IsValid Then
                    ' Only a pick that resolves to an alignment updates the list text and reports
                    ' its name and station range.
                    AliLst.Text = HorInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & HorInf.AliNam & " (" & HorInf.BegSta.ToString("0.00") & " > " & HorInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Choosing SectionPoly forces snapping on and locks the box; any other choice unlocks it
    ''' without changing its state.
    ''' </summary>
    Private Sub DrwLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DrwLst.SelectedIndexChanged
        If DrwLst.Text = "SectionPoly" Then
            SnpLin.Checked = True
            SnpLin.Enabled = False
        Else
            SnpLin.Enabled = True
        End If
    End Sub

    Private Sub FilSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilSel.Click
        Using Opn As New OpenFileDialog
            Opn.Filter = "All Supported Formats|*.las;*.laz|Lidar Format File (*.las)|*.las|Lidar Compressed File (*.laz)|*.laz"
            Opn.Title = "Select Lidar File"
            If Opn.ShowDialog = DialogResult.OK Then
                Me.FilNam.Text = Opn.FileName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Saves the same keys MainForm_Load reads, so the next session starts with these values.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "DrwLst", DrwLst.Text)
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "OfsTol", OfsTol.Text)
        RegPutValue("MapWorks", ObjKey, "ClsStr", ClsStr.Text)
        RegPutValue("MapWorks", ObjKey, "SnpLin", SnpLin.Checked)
        RegPutValue("MapWorks", ObjKey, "OrdOfs", OrdOfs.Checked)
        RegPutValue("MapWorks", ObjKey, "OrdCha", OrdCha.Checked)

        RegPutValue("MapWorks", ObjKey, "BrkGap", BrkGap.Checked)
        RegPutValue("MapWorks", ObjKey, "GapDis", GapDis.Text)
        RegPutValue("MapWorks", ObjKey, "DrpEnd", DrpEnd.Checked)
    End Sub

    ''' <summary>
    ''' Restores saved settings with defaults (tolerance 5.0, class 2, gap 2.5). Drawing types are
    ''' added before DrwLst's text is set so the saved name matches an item.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If System.Diagnostics.Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If
        OfsTol.Text = RegGetValue("MapWorks", ObjKey, "OfsTol", "5.0")
        ClsStr.Text = RegGetValue("MapWorks", ObjKey, "ClsStr", "2")
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "LidarSamples")
        SnpLin.Checked = RegGetValue("MapWorks", ObjKey, "SnpLin", True)
        OrdOfs.Checked = RegGetValue("MapWorks", ObjKey, "OrdOfs", True)
        OrdCha.Checked = RegGetValue("MapWorks", ObjKey, "OrdCha", False)

        BrkGap.Checked = RegGetValue("MapWorks", ObjKey, "BrkGap", True)
        GapDis.Text = RegGetValue("MapWorks", ObjKey, "GapDis", "2.5")
        DrpEnd.Checked = RegGetValue("MapWorks", ObjKey, "DrpEnd", True)

        DrwLst.Items.AddRange(New String() {"3dPolyline", "Points"})

        DrwLst.Text = RegGetValue("MapWorks", ObjKey, "DrwLst", "3dPolyline")

        Using Trans As Adb.Transaction = ActDbs.TransactionManager.StartTransaction
            ' Layer and alignment names are read inside a transaction because both come from the
            ' drawing database.
            DrwLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
            Dim AliLst As List(Of String) = Alignments.GetList()
            Me.AliLst.Items.AddRange(AliLst.ToArray)
        End Using

        ' With no alignments in the drawing Accept is disabled, since Accept_Click needs one.
        If AliLst.Items.Count > 0 Then
            AliLst.SelectedIndex = 0
        Else
            Accept.Enabled = False
        End If

        If System.Diagnostics.Debugger.IsAttached Then
            ' Under a debugger a fixed file is preloaded.
            FilNam.Text = "E:\MapData\PointClouds\Lidar House\House.laz"
        End If

    End Sub

    ''' <summary>
    ''' Picking an entity that carries DSMW_SECSRC xdata sets the series text from it; other
    ''' entities leave the list unchanged.
    ''' </summary>
    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SerPik.Click
        Dim ent_opt As Aed.PromptEntityOptions = New Aed.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        ent_opt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim ent_rlt As Aed.PromptEntityResult = ActEdt.GetEntity(ent_opt)
        If ent_rlt.Status = Aed.PromptStatus.OK Then
            Dim UsrOid As Adb.ObjectId = ent_rlt.ObjectId
            Using TRANS As Adb.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim UsrEnt As Adb.Entity = UsrOid.GetObject(Adb.OpenMode.ForRead)
                If XdataNames(UsrEnt).Contains("DSMW_SECSRC") Then
                    Dim UsrArr As Array = UsrEnt.GetXDataForApplication("DSMW_SECSRC").AsArray
                    ' The element at index 3 of the xdata array is taken as the series name.
                    SerLst.Text = CType(UsrArr(3), Adb.TypedValue).Value.ToString
                End If
            End Using
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The gap distance is editable only while gap breaking is on.
    ''' </summary>
    Private Sub BrkGap_CheckedChanged(sender As Object, e As EventArgs) Handles BrkGap.CheckedChanged
        GapLbl.Enabled = BrkGap.Checked
        GapDis.Enabled = BrkGap.Checked
    End Sub

#End Region

    ''' <summary>
    ''' Splits an ordered list wherever consecutive points are at least GapDis apart, using Distance
    ''' with its flag False; PntLst must hold at least one point. Example: points 0, 1, 2, 6, 7
    ''' along a line with a gap of 2.5 give [0,1,2] and [6,7].
    ''' </summary>
    Public Function BreakGapDist(ByVal PntLst As List(Of Point3d), ByVal GapDis As Double) As List(Of List(Of Point3d))
        Dim NewLst As New List(Of List(Of Point3d))
        Dim CurLoc As Point3d = PntLst.Item(0)
        Dim SecLst As New List(Of Point3d)(New Point3d() {CurLoc})
        ' Each step compares a point with the one before it, not with the start of the current
        ' run.
        For i As Integer = 0 To PntLst.Count - 2
            Dim NxtLoc As Point3d = PntLst.Item(i + 1)
            If Distance(CurLoc, NxtLoc, False) >= GapDis Then
                NewLst.Add(SecLst)
                SecLst = New List(Of Point3d)(New Point3d() {NxtLoc})
            Else
                SecLst.Add(NxtLoc)
            End If
            CurLoc = NxtLoc
        Next
        ' The last open run is always added, so the result holds at least one list.
        If SecLst.Count > 0 Then NewLst.Add(SecLst)
        Return NewLst
    End Function

    ''' <summary>
    ''' Orders points as a chain: start at the smallest offset, then repeatedly step to the nearest
    ''' unused point using Distance with its flag True. On an empty list it returns one default
    ''' point, which the caller's Count &gt; 1 check never draws.
    ''' </summary>
    Function SortByChain(ByVal OfsLst As List(Of OffsetPoint)) As List(Of Point3d)
        Dim SrtLst As New List(Of Point3d)
        Dim usdLst As New List(Of Integer)
        Dim ChkLst As New List(Of Point2d)
        Dim MinInd As Integer = -1
        Dim MinFst As Double = Double.MaxValue
        Dim MinPnt As Point3d = New Point3d
        ' The first point with the lowest offset wins ties because the test is strictly less than.
        For i As Integer = 0 To OfsLst.Count - 1
            If OfsLst.Item(i).OfsVal < MinFst Then
                MinFst = OfsLst.Item(i).OfsVal
                MinPnt = OfsLst.Item(i).PntLoc
                MinInd = i
            End If
        Next
        Dim CurPnt As Point3d = MinPnt
        SrtLst.Add(CurPnt)
        usdLst.Add(MinInd)
        Dim NxtDis As Double = 0
        ' Runs until every index has been used; each pass appends exactly one point.
        While usdLst.Count < OfsLst.Count
            Dim MinDis As Double = Double.MaxValue
            For i As Integer = 0 To OfsLst.Count - 1
                Dim ChkPnt As Point3d = OfsLst.Item(i).PntLoc
                Dim Pnt2d As Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(ChkPnt, 2))
                ' Candidates are skipped if their index is used or their XY, rounded to two
                ' places, equals a point already visited after the start.
                If usdLst.Contains(i) = False AndAlso ChkLst.Contains(Pnt2d) = False Then
                    NxtDis = Distance(CurPnt, ChkPnt, True)
                    If NxtDis < MinDis Then
                        MinInd = i
                        MinDis = NxtDis
                    End If
                End If
            Next
            ' The chosen point becomes the reference for the next nearest search.
            CurPnt = OfsLst.Item(MinInd).PntLoc
            ChkLst.Add(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(CurPnt, 2)))
            usdLst.Add(MinInd)
            SrtLst.Add(OfsLst.Item(MinInd).PntLoc)
        End While
        Return SrtLst
    End Function

    ''' <summary>
    ''' Comparison for List.Sort: ascending by offset, with equal offsets returning 0, so their
    ''' final order is not fixed.
    ''' </summary>
    Function SortByOffset(ByVal PntOne As OffsetPoint, ByVal PntTwo As OffsetPoint) As Integer
        Dim rtnVal As Integer
        If PntOne.OfsVal < PntTwo.OfsVal Then
            rtnVal = -1
        ElseIf PntOne.OfsVal > PntTwo.OfsVal Then
            rtnVal = 1
        Else
            rtnVal = 0
        End If
        Return rtnVal
    End Function

End Class
