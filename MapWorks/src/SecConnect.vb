' Builds 3D polyline cross sections from survey points along a chosen alignment. The point list
' comes from the selected point group and is kept in SvyPts. Accept_Click first erases earlier
' sections of the same series if asked to. It then takes the stations of points lying on the
' centerline and, at each station, gathers the points that lie square to the alignment on either
' side. Each point is joined to at most one section, because points are removed from SvyPts once
' used. Each section is tagged with DSMW_SECSRC xdata so later runs can find it. Dialog settings
' are restored from the registry on load and saved on close, and any temporary point group is
' deleted on accept or close.
Imports DotNetSupp.GenStrings
Imports DotNetSupp
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Class SecConnect

#Region "Dialog Scoped Data"
    ''' <summary>
    ''' Set when an alignment is picked, but Accept_Click reloads it from the alignment list text
    ''' before use, so the list text is what counts.
    ''' </summary>
    Private AliInf As AlignInfo = Nothing 'Current Alignment Info
    ''' <summary>
    ''' Replaced whenever the group selection changes. Accept_Click removes each point as it is
    ''' assigned to a section.
    ''' </summary>
    Private SvyPts As New List(Of SurveyPoint) 'Collection of Survey Points
    Private StaFmt As String = MapDefault.AliStaFmt 'Station Format From Defaults
    ''' <summary>
    ''' Registry subkey under MapWorks for the saved dialog settings, also used as the help topic
    ''' key.
    ''' </summary>
    Private ObjKey As String = "SecConPts" 'Registry Key
#End Region

#Region "Form Events"
    'Process OK button
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' The series name is checked before the point count, so a blank name is reported first.
        If SerNam.Text.Length > 0 Then
            If SvyPts.Count > 0 Then
                ' All erasures and new polylines share one transaction. If the alignment is not
                ' valid, it is never committed, so nothing is written, yet the dialog still
                ' closes.
                Using Act As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim BtrSpc = ModelSpace(ActDbs, OpenMode.ForWrite)
                    AliInf = GetInfo(AliLst.Text)
                    If AliInf.HorOid.IsValid Then
                        If DelOld.Checked Then
                            ' Skips the selection when the drawing has never registered the tag,
                            ' since no entity could carry it.
                            If HasAppId(ActDbs, "DSMW_SECSRC") Then
                                Dim SerTvs As New List(Of TypedValue)
                                SerTvs.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSRC"))
                                Dim SerFtr As New SelectionFilter(SerTvs.ToArray)
                                ' Selects every entity carrying DSMW_SECSRC xdata, whatever its
                                ' series.
                                Dim SerRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(SerTvs.ToArray))
                                If SerRes.Value IsNot Nothing Then
                                    For Each TmpOid As ObjectId In SerRes.Value.GetObjectIds
                                        Dim SecInf As SectionInfo = GetSectionInfo(TmpOid.GetObject(OpenMode.ForRead), False)
                                        ' The series comparison ignores case, so only sections of
                                        ' this series are erased and other series remain.
                                        If SecInf.SerNam.ToUpper = SerNam.Text.ToUpper Then
                                            ObjectErase(ActDbs, TmpOid)
                                        End If
                                    Next
                                End If
                            End If
                        End If
                        ' Candidate stations come from centerline shots, meaning points whose
                        ' offset is within the center tolerance. For example, station 105.237 at
                        ' offset 0.3 with a tolerance of 0.5 adds 105.24, while an offset of 0.7
                        ' adds nothing.
                        Dim DstLst As New List(Of Double)
                        Dim PedTol As Double = ToDouble(CenTol.Text)
                        For Each Pt As SurveyPoint In SvyPts
                            Dim TmpSta As Double
                            Dim TmpOff As Double
                            ' Points that StationOffset cannot project onto the alignment are
                            ' ignored.
                            If StationOffset(AliInf.HorOid, Pt.Northing, Pt.Easting, TmpSta, TmpOff) Then
                                If Math.Abs(TmpOff) <= PedTol Then
                                    DstLst.Add(GenDouble.RoundTo(TmpSta, 2))
                                End If
                            End If
                        Next
                        If DstLst.Count > 0 Then
                            ' Sorting builds sections in ascending station order, which matters
                            ' because earlier stations consume points first.
                            DstLst.Sort()
                            ' The application name must be registered before SetSectionInfo can
                            ' attach its xdata.
                            RegAppAdd(ActDbs, "DSMW_SECSRC")
                            Dim OutOid As New List(Of ObjectId)
                            ProgressInit(ActEdt, "Building: ", DstLst.Count)
                            Dim HorCrv = GetPolyLine(AliInf.HorOid)
                            For Each Dst As Double In DstLst
                                ' PointAtDist works in distance along the curve, so the station is
                                ' shifted by the start station. For example, a start of 1000 and a
                                ' station of 1250.5 give 250.5.
                                Dim TmpDst As Double = Dst - AliInf.BegSta
                                Dim EntPt As Point3d = HorCrv.PointAtDist(TmpDst, True)
                                Dim EntSgm As Point3d
                                ' At the very start there is no point 0.1 behind. Instead, the
                                ' direction from a point 0.1 ahead back to the start is taken, and
                                ' a point 0.2 further along that line is used. This puts EntSgm
                                ' behind EntPt on the tangent in both branches.
                                If TmpDst = 0 Then
                                    Dim AftPnt As Point3d = HorCrv.PointAtDist(TmpDst + 0.1, True)
                                    Dim AftAzm As Double = Azimuth(AftPnt, EntPt)
                                    EntSgm = PntPolar(EntPt, AftAzm, 0.2, Double.MinValue)
                                Else
                                    EntSgm = HorCrv.PointAtDist(TmpDst - 0.1, True)
                                End If
                                Dim EntAzm As Double = Azimuth(EntPt, EntSgm)
                                Dim OffPts As New SortedDictionary(Of Double, Point3d)
                                Dim DelPts As New List(Of SurveyPoint)
                                For Each Pnt As SurveyPoint In SvyPts
                                    Dim ChkPnt As Point3d = Pnt.Location
                                    ' The angle is measured at the section point between the back
                                    ' point and the survey point. The code treats 90 as left and
                                    ' 270 as right.
                                    Dim PntAng As Double = Angle3P(EntPt, EntSgm, ChkPnt, True)
                                    Dim PntOff As Double = Distance(EntPt, ChkPnt, False)
                                    ' A point within the center tolerance of the station point
                                    ' becomes key 0. Only the first such point is kept.
                                    If PntOff < ToDouble(CenTol.Text) Then
                                        If Not OffPts.ContainsKey(0) Then
                                            OffPts.Add(0, ChkPnt)
                                            DelPts.Add(Pnt)
                                        End If
                                    ElseIf GenDouble.FuzzEqual(PntAng, 90, ToDouble(DefTol.Text)) Then
                                        If PntOff <= ToDouble(MaxLft.Text) AndAlso Not OffPts.ContainsKey(-PntOff) Then
                                            ' Left offsets are stored negative so the sorted keys
                                            ' run left to right. For example, left 12.3, center,
                                            ' right 8 gives keys -12.3, 0, 8. Only the first point
                                            ' at a given offset key is kept.
                                            OffPts.Add(-PntOff, ChkPnt)
                                            DelPts.Add(Pnt)
                                        End If
                                    ElseIf GenDouble.FuzzEqual(PntAng, 270, ToDouble(DefTol.Text)) Then
                                        If PntOff <= ToDouble(MaxRgt.Text) AndAlso Not OffPts.ContainsKey(PntOff) Then
                                            OffPts.Add(PntOff, ChkPnt)
                                            DelPts.Add(Pnt)
                                        End If
                                    End If
                                Next
                                ' Removal happens after the loop because a list cannot change
                                ' while For Each walks it. Removed points cannot feed later
                                ' sections.
                                For Each DelPt As SurveyPoint In DelPts
                                    SvyPts.Remove(DelPt)
                                Next
                                ' At least two points are needed for a line. A station that
                                ' matched only its center point still loses that point from
                                ' SvyPts.
                                If OffPts.Count > 1 Then
                                    Dim SecPts As New List(Of Point3d)
                                    Dim LftOff As Double = Double.MaxValue
                                    Dim RgtOff As Double = Double.MinValue
                                    ' SortedDictionary enumerates in ascending key order, so
                                    ' SecPts runs from the farthest left point to the farthest
                                    ' right point.
                                    For Each OffPt As KeyValuePair(Of Double, Point3d) In OffPts
                                        LftOff = Math.Min(LftOff, OffPt.Key)
                                        RgtOff = Math.Max(RgtOff, OffPt.Key)
                                        SecPts.Add(OffPt.Value)
                                    Next
                                    If SecPts.Count > 1 Then
                                        ' An open 3D polyline through the points keeps each shot's
                                        ' elevation.
                                        Dim PlyLin As New Polyline3d(Poly3dType.SimplePoly, SecPts.ToCollection, False)
                                        PlyLin.SetDatabaseDefaults()
                                        PlyLin.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)
                                        ' Color index 256 is ByLayer.
                                        PlyLin.ColorIndex = 256
                                        ' Storing the alignment and series name lets a later run
                                        ' with DelOld find and erase this section.
                                        Dim SecInf As New SectionInfo With {.AliOid = AliInf.HorOid, .SerNam = SerNam.Text}
                                        SetSectionInfo(PlyLin, SecInf)
                                        BtrSpc.AppendEntity(PlyLin)
                                        Act.AddNewlyCreatedDBObject(PlyLin, True)
                                    End If
                                End If
                                ProgressBump(ActEdt)
                            Next
                            ProgressStop(ActEdt)
                        End If
                        ' The temporary group is deleted inside the transaction so it does not
                        ' stay in the drawing.
                        If GrpLst.Items.Contains("TempPointGroup") Then
                            Points.GroupDelete("TempPointGroup")
                        End If
                        Act.Commit()
                    End If
                End Using
                ' Closing runs MainForm_FormClosing, which saves the settings.
                Me.Close()
            Else
                MsgBox("No Survey Points Found", vbExclamation, Me.Text)
            End If
        Else
            MsgBox("Series Name is Blank", vbExclamation, Me.Text)
        End If
    End Sub

    'Alignment List Dropdown Changed
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' Gives a default series name from the alignment. For example, "CL-Main" becomes
        ' "CL-Main-Sections".
        SerNam.Text = AliLst.Text & "-Sections"
    End Sub

    'Button to Select Alignment Entity 
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        Dim AliOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        AliOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim AliRes As PromptEntityResult = ActEdt.GetEntity(AliOpt)
        If AliRes.Status = PromptStatus.OK Then
            Dim OrgOid As ObjectId = AliRes.ObjectId
            Using Act As Transaction = ActDbs.TransactionManager.StartTransaction
                AliInf = GetInfo(OrgOid)
                If AliInf.HorOid.IsValid Then
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam &
                               " (" & AliInf.BegSta.ToString("0.00") &
                               " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub

    'Process Cancel Button
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    'Process Group List Selection Changed
    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
        Using Act As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Loads the group's points, replacing the previous list and any points already removed
            ' from it.
            SvyPts = Points.GetGroup(GrpLst.Text)
            Act.Commit()
        End Using
    End Sub

    'Convert Selection Set to Temp Group 
    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
        ' Hides the dialog while points are selected in the drawing, and shows it again after the
        ' transaction ends.
        FormHide(ActEdt, Me, False)
        Using Act As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp() Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                GrpLst.Text = "TempPointGroup"
            End If
            Act.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    'Process Form Close
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saved as text under MapWorks\SecConPts. MainForm_Load reads them back with its own
        ' defaults.
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "CenTol", CenTol.Text)
        RegPutValue("MapWorks", ObjKey, "DefTol", DefTol.Text)
        RegPutValue("MapWorks", ObjKey, "MaxLft", MaxLft.Text)
        RegPutValue("MapWorks", ObjKey, "MaxRgt", MaxRgt.Text)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        If GrpLst.Items.Contains("TempPointGroup") Then
            Using Act As Transaction = ActDbs.TransactionManager.StartTransaction
                Points.GroupDelete("TempPointGroup")
                Act.Commit()
            End Using
        End If
    End Sub

    'Load Form Data
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' The product prefix is added to the title only when running outside a debugger.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' Defaults apply on first use: layer Sections, center tolerance 0.5, angle tolerance 1.0,
        ' left and right limits 50.0, and erasing of old sections on.
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections")
        CenTol.Text = RegGetValue("MapWorks", ObjKey, "CenTol", "0.5")
        DefTol.Text = RegGetValue("MapWorks", ObjKey, "DefTol", "1.0")
        MaxLft.Text = RegGetValue("MapWorks", ObjKey, "MaxLft", "50.0")
        MaxRgt.Text = RegGetValue("MapWorks", ObjKey, "MaxRgt", "50.0")
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)
        Using Act As Transaction = ActDbs.TransactionManager.StartTransaction
            DrwLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
            Dim GrpLst = Points.GroupNames()
            Me.GrpLst.Items.AddRange(GrpLst.ToArray)
            ' Selecting the first group raises GrpLst_SelectedIndexChanged, which fills SvyPts
            ' before any click.
            If Me.GrpLst.Items.Count > 0 Then Me.GrpLst.SelectedIndex = 0
            Dim AliLst = Alignments.GetList()
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                Me.AliLst.SelectedIndex = 0
            Else
                ' With no alignments in the drawing, sections cannot be built, so Accept is turned
                ' off.
                Accept.Enabled = False
            End If
        End Using
    End Sub

    'Button to Pick Distance
    Private Sub MaxLfp_Click(sender As Object, e As EventArgs) Handles MaxLfp.Click
        ' Zero and negative distances are refused, so the left limit stays positive.
        Dim PrmOpt As New PromptDistanceOptions(vbCrLf & "Maximum Left:") With {.AllowZero = False, .AllowNegative = False}
        Dim PrmRes = ActEdt.GetDistance(PrmOpt)
        If PrmRes.Status = PromptStatus.OK Then
            MaxLft.Text = PrmRes.Value.ToString("0.00")
        End If
    End Sub

    'Button to Pick Distance
    Private Sub MaxRgp_Click(sender As Object, e As EventArgs) Handles MaxRgp.Click
        ' Same rules as the left limit. The picked distance is stored with two decimals.
        Dim PrmOpt As New PromptDistanceOptions(vbCrLf & "Maximum Right:") With {.AllowZero = False, .AllowNegative = False}
        Dim PrmRes = ActEdt.GetDistance(PrmOpt)
        If PrmRes.Status = PromptStatus.OK Then
            MaxRgt.Text = PrmRes.Value.ToString("0.00")
        End If
    End Sub

    'Button to Pick Section
    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SerPik.Click
        Dim AliOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        AliOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim AliRes As PromptEntityResult = ActEdt.GetEntity(AliOpt)
        If AliRes.Status = PromptStatus.OK Then
            Dim OrgOid As ObjectId = AliRes.ObjectId
            Using Act As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim SecPln As Entity = OrgOid.GetObject(OpenMode.ForRead)
                ' Picking an existing section copies its series name, so the next run adds to or
                ' replaces that series.
                If SecPln.XdataNames.Contains("DSMW_SECSRC") Then
                    Dim SecInf As Array = SecPln.GetXDataForApplication("DSMW_SECSRC").AsArray
                    ' Element 0 of the xdata is the application name. Element 3 is where the
                    ' series name sits in the layout written by SetSectionInfo.
                    SerNam.Text = CType(SecInf(3), TypedValue).Value.ToString
                End If
            End Using
        End If
    End Sub

    'Button to Show Help on this Form 
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' The registry key doubles as the help topic for this dialog.
        ShowHelp(ActEdt, ObjKey)
    End Sub
#End Region

End Class
