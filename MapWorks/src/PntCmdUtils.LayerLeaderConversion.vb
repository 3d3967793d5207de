' Turns existing drawing objects into survey points through two interactive commands.
' ConvertLayers learns entity types and layers from sample picks and selects matching objects. It
' then pairs each point marker with the nearest number, elevation and description text on the
' sampled layers, within a gap distance. ConvertLeaders reads leaders and multileaders, takes
' their own text or, failing that, the text of the nearest cluster of loose text, and parses a
' name, elevation and description from it. Both commands read entities in one transaction, build a
' list of SurveyPoint values, hand it to Points.Add and then commit.
Imports Acad = Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Univ
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp.GenBordersTLS
Imports DotNetSupp.GenEditTLS
Imports DotNetSupp.GenPrefsTLS
Imports DotNetSupp.GenRegistryTLS
Imports DotNetSupp.GenStrings

Partial Public Module PntCmdUtils

#Region "CONVERT_CMD"
    ''' <summary>
    ''' Samples are picked first so that the later window selection can be filtered by both entity
    ''' type and layer. Cancelling any prompt ends the command without writing anything.
    ''' </summary>
    Public Sub ConvertLayers()

        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Dim PtObjectOpts As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbCrLf & "DS> Required: Pick One Point Object:")
        PtObjectOpts.SetRejectMessage("Select A Point Object!")
        ' With exactMatch True, only these exact classes pass the pick, not types derived from
        ' them.
        PtObjectOpts.AddAllowedClass(GetType(Circle), True)
        PtObjectOpts.AddAllowedClass(GetType(DBPoint), True)
        PtObjectOpts.AddAllowedClass(GetType(BlockReference), True)
        Dim PtObjectRes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(PtObjectOpts)

        If PtObjectRes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub

        Dim NumObjectOpts As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbCrLf & "DS> Optional: Pick One Number Annotation:")
        NumObjectOpts.SetRejectMessage("Select an Annotation Object!")
        NumObjectOpts.AddAllowedClass(GetType(MText), True)
        NumObjectOpts.AddAllowedClass(GetType(DBText), True)
        ' AllowNone lets the user press Enter to skip this role, so the check after the prompt
        ' accepts None as well as OK.
        NumObjectOpts.AllowNone = True
        Dim NumObjectRes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(NumObjectOpts)

        ' Only a cancel or another failure ends the command; after None the role's StringPair
        ' stays as constructed and its Item2 is never matched by a selected object's layer below
        ' unless it equals that layer.
        If NumObjectRes.Status <> PromptStatus.OK And NumObjectRes.Status <> PromptStatus.None Then Exit Sub

        Dim ElevObjectOpts As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbCrLf & "DS> Optional: Pick One Elevation Annotation:")
        ElevObjectOpts.SetRejectMessage("Select an Annotation Object!")
        ElevObjectOpts.AddAllowedClass(GetType(MText), True)
        ElevObjectOpts.AddAllowedClass(GetType(DBText), True)
        ElevObjectOpts.AllowNone = True
        Dim ElevObjectRes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(ElevObjectOpts)

        If ElevObjectRes.Status <> PromptStatus.OK And ElevObjectRes.Status <> PromptStatus.None Then Exit Sub

        Dim DescObjectOpts As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbCrLf & "DS> Optional: Pick One Description Annotation:")
        DescObjectOpts.SetRejectMessage("Select an Annotation Object!")
        DescObjectOpts.AddAllowedClass(GetType(MText), True)
        DescObjectOpts.AddAllowedClass(GetType(DBText), True)
        DescObjectOpts.AllowNone = True
        Dim DescObjectRes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(DescObjectOpts)

        If DescObjectRes.Status <> PromptStatus.OK And DescObjectRes.Status <> PromptStatus.None Then Exit Sub

        ' The gap must be positive. It is later used as an exclusive upper bound on the distance
        ' from a marker to its annotation, so a label exactly at the gap is not matched.
        Dim MaxGapOpts As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Maximum Gap Distance from Point:")
        MaxGapOpts.AllowZero = False
        MaxGapOpts.AllowNegative = False
        MaxGapOpts.DefaultValue = 1.0
        Dim MaxGapRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(MaxGapOpts)

        If MaxGapRes.Status <> PromptStatus.OK Then Exit Sub

        Dim LayerString As String = ""
        Dim PtLayer As StringPair = New StringPair()
        Dim NumLayer As StringPair = New StringPair()
        Dim ElevLayer As StringPair = New StringPair()
        Dim DescLayer As StringPair = New StringPair()

        Using DWGTRANS = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' This transaction only reads the samples and is never committed. For each sample it
            ' records the DXF class name (such as CIRCLE or TEXT) in Item1 and the layer in Item2.
            Dim NumTrEnt As Autodesk.AutoCAD.DatabaseServices.Entity = PtObjectRes.ObjectId.GetObject(OpenMode.ForRead)
            PtLayer.Item1 = PtObjectRes.ObjectId.ObjectClass.DxfName
            PtLayer.Item2 = NumTrEnt.Layer
            LayerString = PtLayer.Item1

            If NumObjectRes.Status = PromptStatus.OK Then
                Dim NumTrEntA As Autodesk.AutoCAD.DatabaseServices.Entity = NumObjectRes.ObjectId.GetObject(OpenMode.ForRead)
                NumLayer.Item1 = NumObjectRes.ObjectId.ObjectClass.DxfName
                NumLayer.Item2 = NumTrEntA.Layer
                ' LayerString collects the distinct DXF names as a comma list for the selection
                ' filter. At this step it holds only the marker's name (CIRCLE, POINT or INSERT),
                ' none of which contains TEXT or MTEXT, so a plain substring test keeps it
                ' distinct.
                If LayerString.Contains(NumLayer.Item1) = False Then
                    LayerString = LayerString & "," & NumLayer.Item1
                End If
            End If

            If ElevObjectRes.Status = PromptStatus.OK Then
                Dim NumTrEntB As Autodesk.AutoCAD.DatabaseServices.Entity = ElevObjectRes.ObjectId.GetObject(OpenMode.ForRead)
                ElevLayer.Item1 = ElevObjectRes.ObjectId.ObjectClass.DxfName
                ElevLayer.Item2 = NumTrEntB.Layer
                ' The list and the candidate are both wrapped in commas so that whole names are
                ' compared. With LayerString "INSERT,MTEXT", a plain Contains("TEXT") would match
                ' inside MTEXT, and TEXT would then be left out of the filter.
                If ("," & LayerString & ",").Contains("," & ElevLayer.Item1 & ",") = False Then
                    LayerString = LayerString & "," & ElevLayer.Item1
                End If
            End If

            If DescObjectRes.Status = PromptStatus.OK Then
                Dim NumTrEntC As Autodesk.AutoCAD.DatabaseServices.Entity = DescObjectRes.ObjectId.GetObject(OpenMode.ForRead)
                DescLayer.Item1 = DescObjectRes.ObjectId.ObjectClass.DxfName
                DescLayer.Item2 = NumTrEntC.Layer
                If ("," & LayerString & ",").Contains("," & DescLayer.Item1 & ",") = False Then
                    LayerString = LayerString & "," & DescLayer.Item1
                End If
            End If

        End Using

        Dim tvlist As New List(Of TypedValue)
        ' The filter ANDs the type list with an OR of the four sample layers. An object passes
        ' when its type is one of the sampled types and it lies on any sampled layer, even one
        ' sampled for a different role.
        tvlist.Add(New TypedValue(DxfCode.Start, LayerString))
        tvlist.Add(New TypedValue(DxfCode.Operator, "<OR"))
        tvlist.Add(New TypedValue(DxfCode.LayerName, PtLayer.Item2))
        tvlist.Add(New TypedValue(DxfCode.LayerName, NumLayer.Item2))
        tvlist.Add(New TypedValue(DxfCode.LayerName, ElevLayer.Item2))
        tvlist.Add(New TypedValue(DxfCode.LayerName, DescLayer.Item2))
        tvlist.Add(New TypedValue(DxfCode.Operator, "OR>"))

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select " & LayerString & " Objects to Process ...", True)
        Dim ObjFilter As New Autodesk.AutoCAD.EditorInput.SelectionFilter(tvlist.ToArray)
        Dim oSSet As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt().GetSelection(ObjFilter)

        If oSSet.Status <> PromptStatus.OK Then Exit Sub

        'OK, we got a Selection Set.

        Dim ObjPtList As New List(Of Point3d)
        Dim AnnPtList As New Dictionary(Of Quadrangle, String)
        Dim AnnElList As New Dictionary(Of Quadrangle, String)
        Dim AnnDsList As New Dictionary(Of Quadrangle, String)

        Using DWGTRANS = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Each selected object is sorted by layer, tested in the order point, number,
            ' elevation, description. When two roles share a layer, the earlier role takes the
            ' object.
            Dim SelObjectIDs = New List(Of ObjectId)(oSSet.Value.GetObjectIds)

            For Each objID In SelObjectIDs
                Dim TrEntity As Autodesk.AutoCAD.DatabaseServices.Entity = objID.GetObject(OpenMode.ForRead)
                If TrEntity.Layer = PtLayer.Item2 Then
                    ' Only the first point that SupExtEntity.Points returns for the entity is used
                    ' as the marker position.
                    ObjPtList.Add(SupExtEntity.Points(TrEntity, New PointParms(0))(0))
                Else
                    Dim BoundParts As New List(Of Point3d)
                    If TypeOf TrEntity Is DBText Then
                        ' Text outlines become Quadrangle keys. For a non-text entity that lies on
                        ' an annotation layer, BoundParts stays empty.
                        BoundParts = SupExtText.Boundary(DirectCast(TrEntity, DBText))
                    ElseIf TypeOf TrEntity Is MText Then
                        BoundParts = SupExtText.Boundary(DirectCast(TrEntity, MText))
                    End If
                    Dim textX As String = SupExtEntity.GetText(TrEntity, False)
                    If TrEntity.Layer = NumLayer.Item2 Then
                        ' Dictionary.Add throws if an equal Quadrangle is already a key. The
                        ' exception leaves the Using block before the commit, so nothing is
                        ' posted.
                        AnnPtList.Add(New Quadrangle(BoundParts), textX)
                    ElseIf TrEntity.Layer = ElevLayer.Item2 Then
                        AnnElList.Add(New Quadrangle(BoundParts), textX)
                    ElseIf TrEntity.Layer = DescLayer.Item2 Then
                        AnnDsList.Add(New Quadrangle(BoundParts), textX)
                    End If
                End If
            Next

            ' With no marker on the point layer nothing is posted, but the transaction is still
            ' committed.
            If ObjPtList.Count > 0 Then
                'Go through discovered points, find closest numeric annotation & description, elevation within MaxGap.

                Dim UsedNum As New List(Of String)
                Dim SurveyPointList As New List(Of SurveyPoint)

                For Each ObjPt In ObjPtList
                    ' For every marker, each annotation kind is searched on its own for the
                    ' nearest item strictly closer than the gap. Without a match the defaults
                    ' remain: name <Auto>, elevation 0.00 and an empty description.
                    Dim MinGap As Double = Double.MaxValue
                    Dim MinAnnDist As Double = Double.MaxValue
                    Dim MinDscDist As Double = Double.MaxValue
                    Dim MinName As String = "<Auto>"
                    Dim MinElev As String = "0.00"
                    Dim MinDesc As String = ""

                    For Each qq In AnnPtList
                        ' The Quadrangle is called with the marker position and returns the point
                        ' on that label that is measured against the marker.
                        Dim P1 As Point3d = qq.Key(ObjPt)
                        Dim Dist = ExtMath.Distance(ObjPt, P1, False)
                        ' With a gap of 1.0 and number labels at distances 0.4 and 0.7, the 0.4
                        ' label wins. A label at exactly 1.0 fails the first test and is ignored.
                        If Dist < MaxGapRes.Value And Dist < MinGap Then
                            MinGap = Dist
                            MinName = qq.Value
                        End If
                    Next

                    ' Elevation and description labels are not recorded as used, so one label can
                    ' serve several markers.
                    For Each qq In AnnElList
                        Dim P1 As Point3d = qq.Key(ObjPt)
                        Dim Dist = ExtMath.Distance(ObjPt, P1, False)
                        If Dist < MaxGapRes.Value And Dist < MinAnnDist Then
                            MinAnnDist = Dist
                            MinElev = qq.Value
                        End If
                    Next

                    For Each qq In AnnDsList
                        Dim P1 As Point3d = qq.Key(ObjPt)
                        Dim Dist = ExtMath.Distance(ObjPt, P1, False)
                        If Dist < MaxGapRes.Value And Dist < MinDscDist Then
                            MinDscDist = Dist
                            MinDesc = qq.Value
                        End If
                    Next

                    ' Names are handed out first come, first served in selection order. The first
                    ' marker matched to label "12" keeps it, and any later marker matched to the
                    ' same label falls back to <Auto>.
                    If UsedNum.Contains(MinName) = True Then
                        MinName = "<Auto>"
                    Else
                        UsedNum.Add(MinName)
                    End If

                    Dim TheSP As New SurveyPoint
                    TheSP.Point = MinName
                    TheSP.Elevation = ToDouble(MinElev)
                    TheSP.Northing = ObjPt.Y
                    TheSP.Easting = ObjPt.X
                    TheSP.Location = New Point3d(ObjPt.X, ObjPt.Y, TheSP.Elevation)
                    TheSP.RawDescription = MinDesc

                    SurveyPointList.Add(TheSP)
                Next

                Call Points.Add(SurveyPointList, False, DotNetSupp.GenDateTime.DateTimeKey(Nothing))

            End If

            DWGTRANS.Commit()

        End Using

    End Sub

    ''' <summary>
    ''' Leaders become points placed at their base point. A leader with no text of its own borrows
    ''' the text of the nearest cluster of selected loose text. The scale entered here is passed to
    ''' the clustering and remembered in the registry as the next default.
    ''' </summary>
    Public Sub ConvertLeaders()

        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Dim CmdName As String = "PntCnvLea"

        Dim tvlist As New List(Of TypedValue)
        tvlist.Add(New TypedValue(DxfCode.Start, "LEADER,MULTILEADER,MTEXT,TEXT"))

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Leaders & Additional Text/Mtext ...", True)
        Dim ObjFilter As New Autodesk.AutoCAD.EditorInput.SelectionFilter(tvlist.ToArray)
        Dim oSSet As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt().GetSelection(ObjFilter)

        If oSSet.Status <> PromptStatus.OK Then Exit Sub

        'OK, we got a Selection Set.

        Dim MaxGapOpts As New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Bounding Box Expansion Scale:")
        ' The default is the value stored under PntCnvLea by an earlier run, with 0.75 as the
        ' fallback passed to RegGetValue.
        MaxGapOpts.DefaultValue = CDbl(DotNetSupp.GenRegistry.RegGetValue("MapWorks", CmdName, "SclOpt", 0.75))
        Dim MaxGapRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(MaxGapOpts)

        If MaxGapRes.Status <> PromptStatus.OK Then Exit Sub
        ' The value is saved only after a successful prompt, so a cancel keeps the previous
        ' default.
        Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", CmdName, "SclOpt", MaxGapRes.Value)

        Dim ObjLeaderList As New List(Of ObjectId)
        Dim ObjAnnList As New List(Of ObjectId)
        Dim NewPtList As New List(Of SurveyPoint)

        Using DWGTRANS = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            ' Objects are split into leaders (Leader or MLeader) and loose annotation (MText or
            ' DBText); the filter admits no other types.
            For Each ObjID In oSSet.Value.GetObjectIds
                Dim TrEntity As Autodesk.AutoCAD.DatabaseServices.Entity = ObjID.GetObject(OpenMode.ForRead)
                If TypeOf TrEntity Is Leader Then
                    ObjLeaderList.Add(ObjID)
                ElseIf TypeOf TrEntity Is MLeader Then
                    ObjLeaderList.Add(ObjID)
                ElseIf TypeOf TrEntity Is MText Then
                    ObjAnnList.Add(ObjID)
                ElseIf TypeOf TrEntity Is DBText Then
                    ObjAnnList.Add(ObjID)
                End If
            Next

            For Each LeadID In ObjLeaderList
                Dim TrEntity As Autodesk.AutoCAD.DatabaseServices.Entity = LeadID.GetObject(OpenMode.ForRead)
                If TypeOf TrEntity Is Leader Then
                    Dim ThisLeader As Leader = TrEntity
                    ' Text already attached to a classic Leader as its Annotation is removed from
                    ' the loose pool, so it can neither form nor join a cluster. MLeaders are not
                    ' checked here.
                    If ObjAnnList.Contains(ThisLeader.Annotation) Then
                        Call ObjAnnList.Remove(ThisLeader.Annotation)
                    End If
                End If
            Next

            Dim BenchmarkStartDTM As Date = Now()

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Text/Mtext Clusters ... ", False)
            DotNetSupp.GenSystem.DoEvents()

            ' MultipleClusters groups the loose text ids using the entered scale.
            Dim Cluster As List(Of List(Of ObjectId)) = SupExtText.MultipleClusters(ObjAnnList, MaxGapRes.Value)
            Dim ClusterCenterList As New List(Of Point3d)
            For Each ClusterList In Cluster
                ' Each cluster's center comes from the union of its members' GeometricExtents. The
                ' union starts from the first member, so the empty initial Extents3d never enters
                ' it.
                Dim POneExt As New Extents3d
                Dim HasExt As Boolean = False
                For Each oID In ClusterList
                    Dim TrEntity As Autodesk.AutoCAD.DatabaseServices.Entity = oID.GetObject(OpenMode.ForRead)
                    If HasExt Then
                        POneExt.AddExtents(TrEntity.GeometricExtents)
                    Else
                        POneExt = TrEntity.GeometricExtents
                        HasExt = True
                    End If
                Next
                ClusterCenterList.Add(SupExtExtents3d.Center(POneExt))
            Next

            ' The elapsed time since BenchmarkStartDTM covers the clustering and the center
            ' computation.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Text/Mtext Clusters ... " & (Now.Subtract(BenchmarkStartDTM)).TotalSeconds.ToString("0.0000 Seconds"), True)
            DotNetSupp.GenSystem.DoEvents()

            For Each ObjID In ObjLeaderList
                Dim BasePt As New Point3d
                Dim TipPt As New Point3d
                Dim FullClusterText As String = ""

                Dim TrEntity As Autodesk.AutoCAD.DatabaseServices.Entity = ObjID.GetObject(OpenMode.ForRead)
                If TypeOf TrEntity Is Leader Then
                    Dim ThisLeader As Leader = TrEntity
                    BasePt = SupExtLeader.BasePoint(ThisLeader)
                    TipPt = SupExtLeader.TipPoint(ThisLeader)
                    FullClusterText = SupExtEntity.GetText(ThisLeader, False)
                ElseIf TypeOf TrEntity Is MLeader Then
                    Dim ThisLeader As MLeader = TrEntity
                    BasePt = SupExtLeader.BasePoint(ThisLeader)
                    TipPt = SupExtLeader.TipPoint(ThisLeader)
                    FullClusterText = SupExtEntity.GetText(ThisLeader, False)
                End If

                ' A leader without usable text of its own takes the text of the cluster whose
                ' center is nearest to its tip point. Clusters are not consumed, so several
                ' leaders may take the same cluster.
                If IsInvalid(FullClusterText) = True Then
                    Dim MinRaw As Integer = -1
                    Dim MinDist As Double = Double.MaxValue
                    For qq = 0 To Cluster.Count - 1
                        Dim qqDist As Double = ExtMath.Distance(TipPt, ClusterCenterList(qq), False)
                        If qqDist < MinDist Then
                            MinDist = qqDist
                            MinRaw = qq
                        End If
                    Next
                    ' MinRaw stays -1 only when there are no clusters, and the leader's text then
                    ' stays as it was.
                    If MinRaw > -1 Then
                        Dim ClusterIDLIst As List(Of ObjectId) = Cluster(MinRaw)
                        For Each ClusterID In ClusterIDLIst
                            Dim ClusterTrEntity As Autodesk.AutoCAD.DatabaseServices.Entity = ClusterID.GetObject(OpenMode.ForRead)
                            ' Cluster texts are joined with carriage returns, the same character
                            ' the parser below splits on, so each member becomes its own line. For
                            ' example, members "101" and "ELEV 12.50" give "101", CR, "ELEV
                            ' 12.50".
                            FullClusterText = FullClusterText & IIf(GenStrings.IsValid(FullClusterText), ControlChars.Cr, "") & SupExtEntity.GetText(ClusterTrEntity, False)
                        Next
                    End If
                End If

                ' A leader whose base point fails SupExtPoint3d.IsValid produces no point. Every
                ' created point starts with the name <Auto> at the leader's base point.
                If SupExtPoint3d.IsValid(BasePt) = True Then
                    Dim TheSP As New SurveyPoint
                    TheSP.Point = "<Auto>"
                    TheSP.Location = BasePt
                    If GenStrings.IsValid(FullClusterText) = True Then
                        ' Each carriage-return line is classified. Lines starting with N= or E=
                        ' are skipped. A line starting with ELEV (in any case) sets the elevation
                        ' from its numeric part. Otherwise, a numeric line that contains a decimal
                        ' point sets the elevation, and a numeric line without one becomes the
                        ' point name.
                        Dim ClusterList As New List(Of String)(FullClusterText.Split(Chr(13)))
                        For Each DLine In ClusterList
                            ' The N= and E= tests are made on the trimmed line, so leading spaces
                            ' do not hide coordinate lines.
                            If DLine.Trim.StartsWith("N=") = False AndAlso DLine.Trim.StartsWith("E=") = False Then
                                If DLine.Trim.ToUpper.StartsWith("ELEV") = True Then
                                    Call SupExtPoint3d.SetElevAbsolute(TheSP.Location, ToDouble(StripNonNumber(DLine, True)))
                                Else
                                    Dim LineDig As String = Numbers(DLine)
                                    If IsNumeric(LineDig) = True Then
                                        If LineDig.Contains(".") = True Then
                                            Call SupExtPoint3d.SetElevAbsolute(TheSP.Location, ToDouble(LineDig))
                                        Else
                                            ' The whole line, untrimmed, becomes the name, not
                                            ' just the digits that Numbers extracted from it.
                                            TheSP.Point = DLine
                                        End If
                                    End If
                                    ' Every line that is not an ELEV line overwrites
                                    ' RawDescription, numeric lines included, so the description
                                    ' ends up as the last such line. With lines "101", "ELEV 12.5"
                                    ' and "FENCE", the elevation is 12.5 and the description is
                                    ' FENCE.
                                    TheSP.RawDescription = DLine
                                End If
                            End If
                        Next
                    End If

                    NewPtList.Add(TheSP)
                End If
            Next

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Posting Points to Drawing ... ", False)
            DotNetSupp.GenSystem.DoEvents()

            ' The whole batch goes through PointList.Audit before Points.Add posts it, and the
            ' transaction is committed only afterwards.
            Call PointList.Audit(NewPtList)
            Call Points.Add(NewPtList, False, "")

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Posting Points to Drawing ... Done.", True)
            DotNetSupp.GenSystem.DoEvents()

            DWGTRANS.Commit()

        End Using
    End Sub
#End Region

End Module
