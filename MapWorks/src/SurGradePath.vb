' Traces a path across a terrain surface that holds a chosen percent grade from a picked start
' point, and adds the result to model space as a 3D polyline. The dialog gathers the grade, step
' distance, tolerance, optional length limit and surface, restoring them from the registry on load
' and saving them on close. Accept hides and closes the dialog, then runs one of two traces. The
' TIN trace walks from triangle to triangle using each triangle's exit points for the grade. The
' polar trace samples surface elevations around the current point and steps a fixed horizontal
' distance in the best-matching direction. Both traces append vertices to one list, which becomes
' a polyline only when it holds at least two points.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports System.Windows.Forms.Button

Public Class SurGradePath
    Private Pass As Boolean
    Private TarGrd As Double
    Private HorDis As Double
    Private GrdTol As Double
    ''' <summary>
    ''' Serves as the registry key for every saved setting and as the help topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SurGrdPth"
    ''' <summary>
    ''' Maps each surface name to its type text ("TIN" or "GRID" are the types acted on); it is
    ''' filled in MainForm_Load and read whenever the surface selection changes.
    ''' </summary>
    Private SurDic As Dictionary(Of String, String)

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        SupExtEditor.SetStatus(SupExtEditor.ActEdt, "")
        ' Closing the form raises FormClosing, so the current settings are written to the registry
        ' before the trace starts; the control values are still read below.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Me.Opacity = 0
        Me.Close()

        ' Lets the hidden dialog finish repainting away before the editor takes input.
        GenSystem.DoEvents()

        Dim StrOpt As New PromptPointOptions(vbCrLf & "DS> Starting Point:")
        Dim StrRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(StrOpt)
        If StrRes.Status = PromptStatus.OK Then
            Dim StrLst As New List(Of Point3d)
            ' Read as a percent, matching the slope-times-100 values it is compared against in the
            ' polar trace.
            Dim AimGrd As Double = PerGrd.Value
            Dim StrVal As Point3d = StrRes.Value
            Using StrTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim StrSur As New List(Of Triangle)
                If MthTin.Checked = True Then
                    ' This local SurNam hides the combo box of the same name inside the TIN
                    ' branch, which is why the combo is reached through Me; the polar branch has
                    ' no such local, so SurNam there is the combo box.
                    Dim SurNam As String = Surfaces.KeyName(Me.SurNam.Text)
                    Dim TinSur As New TinSurface
                    TinSur.LoadTin(SurNam, False)
                    StrSur = TinSur.GetTrianglesIndexed
                    ' A selected index of 0 is passed as 1, so the precision argument to
                    ' ExitPoints is never 0.
                    Dim StrPrc As Integer = TinDec.SelectedIndex + 1
                    ' A result of -1 means the picked point lies in no triangle, and the trace
                    ' stops with a message.
                    Dim StrTin As Integer = TriangleList.FindTriangleAt(StrSur, StrVal)
                    If StrTin > -1 Then
                        Dim BgnTin As Triangle = StrSur(StrTin)
                        ' The start point's elevation is taken from the triangle's plane so that
                        ' the first vertex sits on the surface.
                        Dim StrDat As Double = BgnTin.ElevationAt(StrVal)
                        SupExtPoint3d.SetElevAbsolute(StrVal, StrDat)
                        StrLst.Add(StrVal)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Beginning Point: " & SupExtPoint3d.ToStringXYZ(StrVal, "0.00"), True)

                        Dim StrAzm As New List(Of Double)
                        ' Every candidate direction out of the start triangle that holds the
                        ' target grade; the user chooses among them because there can be several.
                        Dim DirExt As List(Of Point3d) = BgnTin.ExitPoints(StrVal, AimGrd, StrPrc)
                        If DirExt.Count > 0 Then
                            For Each AxtPnt As Point3d In DirExt
                                Dim AxtAzm As Double = ExtMath.Azimuth(StrVal, AxtPnt)
                                SupExtEditor.DrawLine(SupExtEditor.ActEdt, StrVal, AxtPnt, 4)
                                SupExtEditor.DrawArrow(SupExtEditor.ActEdt, AxtPnt, AxtAzm, 10)
                                StrAzm.Add(AxtAzm)
                            Next
                            SupExtEditor.DrawDot(SupExtEditor.ActEdt, StrVal, 10)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & DirExt.Count & ") Starting Directions !!!", True)
                            SupExtEditor.SetStatus(SupExtEditor.ActEdt, "Current Elevation: " & StrVal.Z.ToString("F2"))
                            Dim DirOpt As New PromptPointOptions(vbCrLf & "DS> Pick Direction: ")
                            DirOpt.BasePoint = StrVal
                            DirOpt.UseBasePoint = True
                            DirOpt.AllowNone = False
                            Dim DirRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(DirOpt)
                            If DirRes.Status = PromptStatus.OK Then
                                Dim DirAzm As Double = ExtMath.Azimuth(StrVal, DirRes.Value)
                                ' The user's pick only gives a rough direction: it snaps to the
                                ' candidate azimuth nearest the picked one, and the matching exit
                                ' point becomes the second vertex.
                                Dim DirPnt As Double = GenDouble.Closest(StrAzm, DirAzm, False)
                                ' IndexOf returns the first match, so when two candidates share an
                                ' azimuth the earlier exit point is used.
                                Dim DirIdx As Integer = StrAzm.IndexOf(DirPnt)
                                StrVal = DirExt(DirIdx)
                                StrLst.Add(StrVal)
                                SupExtEditor.DrawClear(SupExtEditor.ActEdt)
                                SupExtEditor.ActEdt.UpdateScreen()
                                ' The heading of the first leg; each later step prefers the
                                ' candidate closest to the previous heading, which keeps the path
                                ' from zig-zagging.
                                Dim PreAzm As Double = ExtMath.Azimuth(StrLst(StrLst.Count - 2), StrVal)
                                ' Tracks every visited triangle. Because a triangle is never
                                ' re-entered, the walk ends after a finite number of steps even on
                                ' a closed contour.
                                Dim IdxLst As New List(Of Integer)({StrTin})
                                Dim TrnEnd As Boolean = False
                                While TrnEnd = False
                                    StrAzm.Clear()
                                    Dim AimLst As New List(Of Point3d)
                                    Dim AimIdx As New List(Of Integer)
                                    ' Only unvisited neighbours of the current triangle are
                                    ' searched, so the start triangle itself is never offered
                                    ' again.
                                    Dim TinNgh As List(Of Integer) = TriangleList.FindNeighbors(StrSur, StrTin)
                                    For Each Idx As Integer In TinNgh
                                        If IdxLst.Contains(Idx) = False Then
                                            DirExt = StrSur.Item(Idx).ExitPoints(StrVal, AimGrd, StrPrc)
                                            For Each ExtPnt As Point3d In DirExt
                                                StrAzm.Add(ExtMath.Azimuth(StrVal, ExtPnt))
                                                AimLst.Add(ExtPnt)
                                                AimIdx.Add(Idx)
                                            Next
                                        End If
                                    Next
                                    If AimLst.Count > 0 Then
                                        ' Chooses the next exit point by heading continuity
                                        ' instead of asking the user. For example, with a previous
                                        ' heading of 45 and candidates of 40 and 130, the
                                        ' 40-degree point is taken.
                                        DirPnt = GenDouble.Closest(StrAzm, PreAzm, True)
                                        DirIdx = StrAzm.IndexOf(DirPnt)
                                        StrVal = AimLst(DirIdx)
                                        StrTin = AimIdx(DirIdx)
                                        StrLst.Add(StrVal)
                                        IdxLst.Add(StrTin)
                                        ' The chosen heading becomes the reference for the next
                                        ' step.
                                        PreAzm = DirPnt
                                    Else
                                        ' No unvisited neighbour offers the grade, so the path
                                        ' ends at the last point added.
                                        TrnEnd = True
                                        Exit While
                                    End If
                                    SupExtEditor.SetStatus(SupExtEditor.ActEdt, "Current Elevation: " & StrVal.Z.ToString("F2"))
                                    SupExtEditor.ActEdt.UpdateScreen()
                                End While

                            End If
                        Else
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unable to find " & AimGrd.ToString & " grade at this point!", True)

                            ' GradeRange returns at least two values here, the lowest and highest
                            ' grade reachable from the point, and these are reported so the user
                            ' can choose a feasible target.
                            Dim GrdRng As List(Of Double) = BgnTin.GradeRange(StrVal, AimGrd)
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Grade range at this point is " & GrdRng(0).ToString("F2") & " to " & GrdRng(1).ToString("F2"), True)

                        End If
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unable To Locate Beginning Triangle !!!", True)
                    End If

                ElseIf MthPol.Checked = True Then
                    ' Activated once for the whole polar trace, so the many ElevAtPoint samples
                    ' below share it; the Finally block releases it.
                    Surfaces.Activate(Me.SurNam.Text)
                    Try

                    Dim PolDat As Double = Surfaces.ElevAtPoint(StrVal, SurNam.Text)
                    ' Elevations at or below -32000 are treated as "no surface here" throughout
                    ' the polar trace.
                    If PolDat > -32000 Then
                        SupExtPoint3d.SetElevAbsolute(StrVal, PolDat)
                        StrLst.Add(StrVal)

                        Dim EndPrj As Boolean = False
                        Dim PrjDst As Double = HorVal.Value
                        Dim PrjTol As Double = TolVal.Value
                        Dim PrjAzm As Double = 0

                        ' True means a direction must be chosen by the user through a full sweep;
                        ' False means the trace follows PrjAzm on its own.
                        Dim PrjPut As Boolean = True
                        Do
                            If PrjPut = True Then
                                If PanSwp.Checked Then
                                    ' With sweep enabled, the view is recentred only when the
                                    ' current point leaves the visible extents, not on every step.
                                    If Not SupExtExtents3d.Encloses(SupExtEditor.Extents(SupExtEditor.ActEdt), StrVal, True) Then
                                        SupExtEditor.ZoomCenter(SupExtEditor.ActEdt, StrVal, 0)
                                    End If
                                End If
                                Dim MatDir As New List(Of Double)
                                Dim LooDir As Double = 0
                                ' Samples 361 headings one degree apart (0 and 360 both included)
                                ' at one unit out. For example, with a target of 10 and a
                                ' tolerance of 0.99, a sample that rises 0.095 gives 9.5 percent
                                ' and is kept.
                                Do Until LooDir > 360
                                    Dim EndPnt As Point3d = ExtMath.PntPolar(StrVal, LooDir, 1, Double.MinValue)
                                    PolDat = Surfaces.ElevAtPoint(EndPnt, SurNam.Text)
                                    If PolDat > -32000 Then
                                        SupExtPoint3d.SetElevAbsolute(EndPnt, PolDat)
                                        Dim EndSlp As Double = SupExtPoint3d.SlopeTo(StrVal, EndPnt) * 100
                                        Dim DirAng As Double = Math.Abs(EndSlp - AimGrd)
                                        If DirAng < PrjTol Then
                                            MatDir.Add(LooDir)
                                        End If
                                    End If
                                    LooDir += 1
                                Loop

                                ' Fewer than two or more than 98 matching headings ends the trace:
                                ' either no usable direction exists or the ground is too uniform
                                ' for a pick to mean anything.
                                If MatDir.Count > 1 And MatDir.Count < 99 Then
                                    SupExtEditor.Redraw(SupExtEditor.ActEdt, Nothing, 1)
                                    SupExtEditor.GrMarker(StrVal, 1)
                                    For Each Azm As Double In MatDir
                                        SupExtEditor.GrArrow(StrVal, Azm, 1)
                                    Next
                                    Dim PrjOpt As New PromptPointOptions(vbCrLf & "DS> Pick Direction (Enter to End): ")
                                    PrjOpt.BasePoint = StrVal
                                    PrjOpt.UseBasePoint = True
                                    PrjOpt.AllowNone = True

                                    Dim PrjRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PrjOpt)
                                    If PrjRes.Status = PromptStatus.OK Then
                                        Dim EndPnt As Point3d = PrjRes.Value
                                        Dim EndAzm As Double = ExtMath.Azimuth(StrVal, EndPnt)
                                        ' Snaps the user's pick to the nearest matching heading,
                                        ' then switches to automatic stepping.
                                        PrjAzm = GenDouble.Closest(MatDir, EndAzm, False)
                                        PrjPut = False
                                    ElseIf PrjRes.Status = PromptStatus.None Then
                                        EndPrj = True
                                    End If
                                Else
                                    EndPrj = True
                                End If
                            Else
                                ' GrdDif stays at Double.MaxValue when no candidate azimuth
                                ' falls within tolerance; GrdDat itself can be below -1.
                                Dim GrdDat As Double = -1
                                Dim GrdLst As New List(Of Double)
                                ' Candidate headings are densest near the current heading (0.05
                                ' steps within 2.5 degrees) and coarsen outward to 0.5 steps,
                                ' reaching 90 degrees either side, so the path never turns back on
                                ' itself in a single step.
                                GenDouble.AddRange(GrdLst, PrjAzm - 2.5, PrjAzm + 2.5, 0.05)
                                GenDouble.AddRange(GrdLst, PrjAzm - 5, PrjAzm - 2.5, 0.1)
                                GenDouble.AddRange(GrdLst, PrjAzm + 2.5, PrjAzm + 5, 0.1)
                                GenDouble.AddRange(GrdLst, PrjAzm - 10, PrjAzm - 5, 0.25)
                                GenDouble.AddRange(GrdLst, PrjAzm + 5, PrjAzm + 10, 0.25)
                                GenDouble.AddRange(GrdLst, PrjAzm - 15, PrjAzm - 10, 0.25)
                                GenDouble.AddRange(GrdLst, PrjAzm + 10, PrjAzm + 15, 0.25)
                                GenDouble.AddRange(GrdLst, PrjAzm - 45, PrjAzm - 15, 0.5)
                                GenDouble.AddRange(GrdLst, PrjAzm + 15, PrjAzm + 45, 0.5)
                                GenDouble.AddRange(GrdLst, PrjAzm - 90, PrjAzm - 45, 0.5)
                                GenDouble.AddRange(GrdLst, PrjAzm + 45, PrjAzm + 90, 0.5)

                                ' Among headings within tolerance, the one with the smallest grade
                                ' error wins. Ties keep the first in list order, which is the
                                ' dense band nearest the current heading.
                                Dim GrdDif As Double = Double.MaxValue
                                For Each PrjDeg As Double In GrdLst
                                    Dim EndPnt As Point3d = ExtMath.PntPolar(StrVal, PrjDeg, PrjDst, Double.MinValue)
                                    PolDat = Surfaces.ElevAtPoint(EndPnt, SurNam.Text)
                                    If PolDat > -32000 Then
                                        SupExtPoint3d.SetElevAbsolute(EndPnt, PolDat)
                                        Dim EndSlp As Double = SupExtPoint3d.SlopeTo(StrVal, EndPnt) * 100
                                        Dim TmpDif As Double = Math.Abs(EndSlp - AimGrd)
                                        If TmpDif < PrjTol Then
                                            If TmpDif < GrdDif Then
                                                GrdDif = TmpDif
                                                GrdDat = PrjDeg
                                            End If
                                        End If
                                    End If
                                Next

                                If GrdDif < Double.MaxValue Then
                                    ' Updating PrjAzm centres the next step's search on the
                                    ' heading just taken, letting the path bend gradually.
                                    PrjAzm = GrdDat
                                    Dim EndPnt As Point3d = ExtMath.PntPolar(StrVal, PrjAzm, PrjDst, -9999)
                                    PolDat = Surfaces.ElevAtPoint(EndPnt, SurNam.Text)
                                    ' The status bar shows the sampled elevation before the
                                    ' off-surface check below.
                                    SupExtEditor.SetStatus(SupExtEditor.ActEdt, "Current Elevation: " & PolDat.ToString("F2"))
                                    SupExtPoint3d.SetElevAbsolute(EndPnt, PolDat)
                                    If PolDat > -32000 Then
                                        SupExtEditor.GrDraw(StrVal, EndPnt, 1, False)
                                        StrLst.Add(EndPnt)

                                        ' A maximum of 0 disables the length limit; otherwise the
                                        ' trace ends once the accumulated path length exceeds it,
                                        ' keeping the step that crossed the limit.
                                        If MaxVal.Value > 0 Then
                                            If SupExtPoint3d.Length(StrLst, False) > MaxVal.Value Then
                                                EndPrj = True
                                            End If
                                        End If

                                        StrVal = EndPnt
                                        GenSystem.DoEvents()
                                    Else
                                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Projected Point is Outside Surface Limits", True)
                                        EndPrj = True
                                    End If
                                Else
                                    ' No heading holds the grade at this step distance, so control
                                    ' returns to the user sweep from the current point.
                                    PrjPut = True
                                End If
                                GenSystem.DoEvents()
                            End If
                        Loop Until EndPrj = True
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Obtaining Starting Elevation !!!", True)
                    End If
                    Finally
                        ' Runs on every path out of the polar trace.
                        Surfaces.Deactivate()
                    End Try
                End If
                SupExtEditor.EchoString(SupExtEditor.ActEdt, vbCrLf & vbCrLf, True)

                ' A single vertex means nothing was traced, so no polyline is created.
                If StrLst.Count > 1 Then
                    Dim PlnId As ObjectId = ObjectId.Null
                    ' The polyline is written in its own committed transaction nested inside the
                    ' outer one.
                    Using PlnTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim BlkRcd As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        Using NewPln As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(StrLst), False)
                            NewPln.SetDatabaseDefaults()
                            BlkRcd.AppendEntity(NewPln)
                            PlnTrn.AddNewlyCreatedDBObject(NewPln, True)
                            PlnId = NewPln.ObjectId
                        End Using
                        PlnTrn.Commit()
                    End Using
                End If
                StrTrn.Commit()
            End Using
        End If
        ' This cleanup also runs when the start point prompt is cancelled, clearing any temporary
        ' graphics and status text.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        SupExtEditor.ActEdt.UpdateScreen()
        SupExtEditor.SetStatus(SupExtEditor.ActEdt, "")
    End Sub

    ''' <summary>
    ''' Closing still raises FormClosing, so settings are saved on cancel as well.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub HorPik_Click(sender As Object, e As EventArgs) Handles HorPik.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim GetHor As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
        GetHor.AllowZero = False
        GetHor.AllowNegative = False
        Dim SetHor As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(GetHor)
        If SetHor.Status = PromptStatus.OK Then
            ' The picked distance is clamped into the control's range. For example, if the control
            ' allowed 1 to 50, a picked 80 would become 50.
            HorVal.Value = Math.Min(HorVal.Maximum, Math.Max(HorVal.Minimum, CDec(SetHor.Value)))
        End If
        ' Runs whether or not a distance was picked, so the dialog always reappears.
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PerGrd", PerGrd.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorDis", HorVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxVal", MaxVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PanSwp", PanSwp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MthPol", MthPol.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MthTin", MthTin.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TinDec", TinDec.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        If Diagnostics.Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' These defaults apply on first use: a 10 percent grade, a step of 5, a tolerance of 0.99,
        ' no length limit, view sweep on and the polar method.
        PerGrd.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "PerGrd", 10.0)
        HorVal.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorDis", 5.0)
        TolVal.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "TolVal", 0.99)
        MaxVal.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxVal", 0.0)
        PanSwp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PanSwp", True)
        MthPol.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "MthPol", True)
        MthTin.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "MthTin", False)
        TinDec.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TinDec", "0.00")

        Using SurTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SurDic = Surfaces.GetNameDict
            SurNam.Items.AddRange(SupGenDictionary.KeyArray(SurDic))
            ' With no surfaces in the drawing there is nothing to trace, so Accept stays disabled.
            If SurNam.Items.Count > 0 Then
                SurNam.Text = SurNam.Items(0)
            Else
                Me.Accept.Enabled = False
            End If
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub SurNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SurNam.SelectedIndexChanged
        ' TIN surfaces allow either method and default to TIN. GRID surfaces force the polar
        ' method because they have no triangles; other types leave the method unchanged.
        SurTyp.Text = SurDic(SurNam.Text)

        If SurTyp.Text = "TIN" Then
            MthTin.Enabled = True
            MthTin.Checked = True
        ElseIf SurTyp.Text = "GRID" Then
            MthPol.Checked = True
            MthTin.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so the step, tolerance and sweep controls follow the polar
    ''' method and the precision controls follow the TIN method.
    ''' </summary>
    Private Sub MthTin_CheckedChanged(sender As Object, e As EventArgs) Handles MthTin.CheckedChanged, MthPol.CheckedChanged
        HorLbl.Enabled = MthPol.Checked
        HorVal.Enabled = MthPol.Checked
        HorPik.Enabled = MthPol.Checked
        PolLbl.Enabled = MthPol.Checked
        TolVal.Enabled = MthPol.Checked
        TolPer.Enabled = MthPol.Checked
        PanSwp.Enabled = MthPol.Checked

        TinLbl.Enabled = MthTin.Checked
        TinDec.Enabled = MthTin.Checked
    End Sub
End Class
