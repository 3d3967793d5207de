' Provides two editor commands that share one pattern: prompt for a selection restricted to linear
' entity types, read each default from the registry under "MapWorks" and a per-command child key,
' and write the answers back so the next run offers them. JoinSegments turns selected arcs and
' lines into two-vertex lightweight polylines inside one transaction. It then groups the working
' IDs by layer, or into one bucket, and passes each group to FigJoinSegs with the separation and
' the method's first letter. Mark gathers points from each figure's vertex data by the chosen
' method and then draws one marker per point with the remembered symbol and size.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Partial Module FigCmdUtils

    Public Sub JoinSegments()

        SetCommandHelp(ActEdt, "")

        '' Set context
        '
        Const oRegChild As String = "FigSegJoi"

        '' Select figures or segments
        '
        ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        ' The DXF start-code filter limits the selection to these entity types, so both the
        ' conversion and the join see only these kinds of objects.
        Dim arrTyp As New List(Of TypedValue)
        arrTyp.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim oSelFil As New SelectionFilter(arrTyp.ToArray)
        Dim oSelRes As PromptSelectionResult = ActEdt.GetSelection(oSelFil)
        If oSelRes.Status <> PromptStatus.OK Then Exit Sub

        '' Get maximum separation
        '
        Dim oDblOpt As New PromptDoubleOptions(vbCrLf & "DS> Maximum Separation:")
        ' The last stored separation is offered as the default, with 0.25 passed as the fallback
        ' value.
        oDblOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", oRegChild, "MaxSep", 0.25)
        Dim oDblRes As PromptDoubleResult = ActEdt.GetDouble(oDblOpt)
        If oDblRes.Status <> PromptStatus.OK Then Exit Sub

        '' Get endpoint replace method
        '
        Dim oAveOpt As New PromptKeywordOptions(vbCrLf & "DS> Endpoint:")
        oAveOpt.Keywords.Add("Average")
        oAveOpt.Keywords.Add("Connect")
        oAveOpt.Keywords.Add("Intersect")
        oAveOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", oRegChild, "PrcMth", "Connect")
        Dim oAveRes As PromptResult = ActEdt.GetKeywords(oAveOpt)
        ' The comparisons evaluate left to right, so the command goes on only when the status is
        ' OK or Keyword and exits on anything else, such as a cancel.
        If oAveRes.Status <> PromptStatus.OK = True And oAveRes.Status <> PromptStatus.Keyword Then Exit Sub

        '' Get process layers separately flag
        '
        Dim oLayOpt As New PromptKeywordOptions(vbCrLf & "DS> Process Layers Separately:")
        oLayOpt.Keywords.Add("Yes")
        oLayOpt.Keywords.Add("No")
        oLayOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", oRegChild, "PrcLay", "No")
        Dim oLayRes As PromptResult = ActEdt.GetKeywords(oLayOpt)
        If oLayRes.Status <> PromptStatus.OK = True And oLayRes.Status <> PromptStatus.Keyword Then Exit Sub

        '' Save last values
        '
        GenRegistry.RegPutValue("MapWorks", oRegChild, "MaxSep", oDblRes.Value)
        GenRegistry.RegPutValue("MapWorks", oRegChild, "PrcMth", oAveRes.StringResult)
        GenRegistry.RegPutValue("MapWorks", oRegChild, "PrcLay", oLayRes.StringResult)

        ' Counts the objects still to process; it only drives the progress messages.
        Dim intThi As Integer = 0

        ' The conversions, erasures and joins share this transaction and are committed together at
        ' the end; leaving the Using block without Commit discards them all.
        Using oTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            '' Open modelspace
            '
            ModelSpace(ActDbs, OpenMode.ForWrite)

            '' Convert arcs and lines
            '
            Dim arrIdsWrk As List(Of ObjectId)
            ' The working list starts as a copy of the selection; each converted arc or line has
            ' its ID replaced by the new polyline's ID, which moves it to the end of the list.
            arrIdsWrk = New List(Of ObjectId)(oSelRes.Value.GetObjectIds)
            For Each oIdeEnt As ObjectId In oSelRes.Value.GetObjectIds
                If oIdeEnt.ObjectClass.Name = "AcDbArc" Then
                    Dim oNewPlyA As New Polyline
                    Dim oArcOld As Arc = oIdeEnt.GetObject(OpenMode.ForWrite)
                    ' The arc is rebuilt through its start, mid and end points so BulgeFactor can
                    ' give the bulge for the first vertex; the closing vertex gets bulge 0, so the
                    ' two-vertex polyline follows the same arc.
                    Dim oCirA3d As New CircularArc3d(oArcOld.StartPoint, SupExtArc.MidPoint(oArcOld), oArcOld.EndPoint)
                    ' To2D keeps only X and Y of each endpoint.
                    oNewPlyA.AddVertexAt(0, oArcOld.StartPoint.To2D, BulgeFactor(oCirA3d), 0, 0)
                    oNewPlyA.AddVertexAt(1, oArcOld.EndPoint.To2D, 0, 0, 0)
                    oNewPlyA.SetPropertiesFrom(oArcOld)
                    ActSpc.AppendEntity(oNewPlyA)
                    oTrans.AddNewlyCreatedDBObject(oNewPlyA, True)
                    arrIdsWrk.Remove(oArcOld.ObjectId)
                    arrIdsWrk.Add(oNewPlyA.ObjectId)
                    ' The temporary curve is used only to compute the bulge.
                    oCirA3d.Dispose()
                    ' The original is erased in the same transaction, so it is restored if the
                    ' transaction is not committed.
                    oArcOld.Erase()
                ElseIf oIdeEnt.ObjectClass.Name = "AcDbLine" Then
                    Dim oNewPlyL As New Polyline
                    Dim oLinOld As Line = oIdeEnt.GetObject(OpenMode.ForWrite)
                    oNewPlyL.AddVertexAt(0, oLinOld.StartPoint.To2D, 0, 0, 0)
                    oNewPlyL.AddVertexAt(1, oLinOld.EndPoint.To2D, 0, 0, 0)
                    oNewPlyL.SetPropertiesFrom(oLinOld)
                    ActSpc.AppendEntity(oNewPlyL)
                    oTrans.AddNewlyCreatedDBObject(oNewPlyL, True)
                    arrIdsWrk.Remove(oLinOld.ObjectId)
                    arrIdsWrk.Add(oNewPlyL.ObjectId)
                    oLinOld.Erase()
                End If
            Next

            '' Build figure ID array (include layer if necessary)
            '
            Dim arrLayIds As New SortedDictionary(Of String, List(Of ObjectId))
            If oLayRes.StringResult = "Yes" Then
                EchoString(ActEdt, "DS> Separating Object Layers ...", False)
                For Each oIdeEnt As ObjectId In arrIdsWrk
                    Dim oEntWrk As Entity = oIdeEnt.GetObject(OpenMode.ForRead)
                    ' The first entity seen on a layer creates its list, and later entities on
                    ' that layer are appended to it.
                    If arrLayIds.ContainsKey(oEntWrk.Layer) = False Then
                        arrLayIds.Add(oEntWrk.Layer, New List(Of ObjectId)({oIdeEnt}))
                    Else
                        arrLayIds(oEntWrk.Layer).Add(oIdeEnt)
                    End If
                    intThi += 1
                Next
                EchoString(ActEdt, "DS> Separating Object Layers ... Done.", True)
            Else
                ' With layers not separated, one bucket holds every working ID; its key appears
                ' only in the status line.
                arrLayIds.Add("ALL", New List(Of ObjectId)(arrIdsWrk))
                intThi += arrIdsWrk.Count
            End If

            '' Process each layer from first to last
            '
            Dim arrErrIds As New List(Of ObjectId)
            EchoString(ActEdt, "DS> Total (" & intThi & ") Objects Remaining ...", False)
            For Each oItrLay As KeyValuePair(Of String, List(Of ObjectId)) In arrLayIds
                SetStatus(ActEdt, oItrLay.Key)
                ' The first letter of the keyword ("A", "C" or "I") selects the endpoint method.
                ' The returned list replaces the previous one on each pass, and its count is
                ' subtracted from the remaining total. For example, 12 objects with 5 IDs returned
                ' leaves 7 in the message.
                arrErrIds = FigJoinSegs(oItrLay.Value, oDblRes.Value, oAveRes.StringResult.Substring(0, 1))
                intThi -= arrErrIds.Count
                EchoString(ActEdt, "DS> Total (" & intThi & ") Objects Remaining ...", False)
                ' Lets the editor refresh the progress message between groups.
                GenSystem.DoEvents()
            Next
            ' The final message always reports 0, whatever the counter holds.
            EchoString(ActEdt, "DS> Total (0) Objects Remaining ... Done.", True)

            SetStatus(ActEdt, "")
            oTrans.Commit()

        End Using

    End Sub

    Public Sub Mark()

        ' DrawClear is called before any prompt, so it runs even when the command is cancelled
        ' later.
        DrawClear(ActEdt)
        SetCommandHelp(ActEdt, "")

        '' Get remembered values
        '
        Const oRegChild As String = "FigMrkTmp"
        ' Symbol and size are read first because the Type branch uses them as prompt defaults and
        ' the marker drawing below uses them.
        Dim strSym As String = GenRegistry.RegGetValue("MapWorks", oRegChild, "SymTyp", "Point")
        Dim intSiz As Integer = GenRegistry.RegGetValue("MapWorks", oRegChild, "SymSiz", 10)

        '' Select figures or segments
        '
        ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim arrTyp As New List(Of TypedValue)
        arrTyp.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim oSelFil As New SelectionFilter(arrTyp.ToArray)
        Dim oSelRes As PromptSelectionResult = ActEdt.GetSelection(oSelFil)
        If oSelRes.Status <> PromptStatus.OK Then Exit Sub

        '' Get process type
        '
        Dim oMthOpt As New PromptKeywordOptions(vbCrLf & "DS> Method:")
        oMthOpt.Keywords.Add("Centroids")
        oMthOpt.Keywords.Add("coMmon")
        oMthOpt.Keywords.Add("Elevation")
        oMthOpt.Keywords.Add("Origin")
        oMthOpt.Keywords.Add("Surface")
        oMthOpt.Keywords.Add("Type")
        oMthOpt.Keywords.Add("Vertices")
        oMthOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", oRegChild, "PrcMth", "Vertices")
        Dim oMthRes As PromptResult = ActEdt.GetKeywords(oMthOpt)
        If oMthRes.Status <> PromptStatus.OK = True And oMthRes.Status <> PromptStatus.Keyword Then Exit Sub
        ' Type only changes the remembered symbol and size. It gathers and draws nothing, and it
        ' does not save "Type" as the method, so the next default stays the previous method.
        If oMthRes.StringResult = "Type" Then
            If True Then
                Dim oSymOpt As New PromptKeywordOptions(vbCrLf & "DS> Symbol:")
                oSymOpt.Keywords.Add("Dot")
                oSymOpt.Keywords.Add("Point")
                oSymOpt.Keywords.Add("Square")
                oSymOpt.Keywords.Add("Triangle")
                oSymOpt.Keywords.Default = strSym
                Dim oSymRes As PromptResult = ActEdt.GetKeywords(oSymOpt)
                If oSymRes.Status <> PromptStatus.OK = True And oSymRes.Status <> PromptStatus.Keyword Then Exit Sub
                Dim oSizOpt As New PromptIntegerOptions(vbCrLf & "DS> Size:")
                oSizOpt.DefaultValue = intSiz
                Dim oSizRes As PromptIntegerResult = ActEdt.GetInteger(oSizOpt)
                If oSizRes.Status <> PromptStatus.OK Then Exit Sub
                GenRegistry.RegPutValue("MapWorks", oRegChild, "SymTyp", oSymRes.StringResult)
                GenRegistry.RegPutValue("MapWorks", oRegChild, "SymSiz", oSizRes.Value)
                strSym = oSymRes.StringResult
                intSiz = oSizRes.Value
            End If
        Else
            ' Only a point-gathering method is saved as the next default.
            GenRegistry.RegPutValue("MapWorks", oRegChild, "PrcMth", oMthRes.StringResult)

            ' Only Origin fills the azimuth list, one entry per point, in step with arrPnts.
            Dim arrAzis As New List(Of Double)
            Dim arrPnts As New List(Of Point3d)

            ' The transaction is used only for reading and is never committed. Point3d values are
            ' structures, so the gathered points stay usable after it ends.
            Using oTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
                Select Case oMthRes.StringResult
                    Case "Centroids"
                        For Each oIdeFig As ObjectId In oSelRes.Value.GetObjectIds
                            Dim oEntFig As Entity = oIdeFig.GetObject(OpenMode.ForRead)
                            Dim arrPnt3Ds As List(Of Point3d)
                            arrPnt3Ds = Vertex3dList.Points(GenFigures.GetData(oEntFig))
                            ' One centroid per figure, computed from all its vertices.
                            arrPnts.Add(SupExtPoint3d.Centroid(arrPnt3Ds, GenShared.CentroidMethod.All))
                        Next
                    Case "coMmon"
                        ' Every vertex of every figure is pooled, so a point repeated within one
                        ' figure counts as common too.
                        Dim arrPnts3dFul As New List(Of Point3d)
                        For Each oIdeFig As ObjectId In oSelRes.Value.GetObjectIds
                            Dim oEntFig As Entity = oIdeFig.GetObject(OpenMode.ForRead)
                            arrPnts3dFul.AddRange(Vertex3dList.Points(GenFigures.GetData(oEntFig)))
                        Next
                        ' The run detection below needs points with equal X and Y to be adjacent
                        ' after this sort.
                        arrPnts3dFul.Sort(AddressOf SupExtPoint3d.Point3dByXY)
                        ' varIdeFst marks the first point of the current run, and varIdeCur counts
                        ' how many later points exactly match its X and Y; Z is ignored.
                        Dim varIdeFst As Integer = 0
                        Dim varIdeCur As Integer = 0
                        For varIdeNer As Integer = 1 To arrPnts3dFul.Count - 1
                            Dim blnMat As Boolean = False
                            If arrPnts3dFul(varIdeNer).X = arrPnts3dFul(varIdeFst).X Then
                                If arrPnts3dFul(varIdeNer).Y = arrPnts3dFul(varIdeFst).Y Then blnMat = True
                            End If
                            If blnMat = True Then
                                varIdeCur += 1
                            Else
                                ' When a run ends with at least one match, its first point is kept
                                ' once. Sorted (0,0),(0,0),(1,1),(2,2),(2,2) adds (0,0) here and
                                ' (2,2) at the final check.
                                If varIdeCur > 0 Then arrPnts.Add(arrPnts3dFul(varIdeFst))
                                varIdeFst = varIdeNer
                                varIdeCur = 0
                            End If
                        Next
                        ' Handles a run that reaches the end of the list. With fewer than two
                        ' points the loop never runs and nothing is added.
                        If varIdeCur > 0 Then arrPnts.Add(arrPnts3dFul(varIdeFst))
                    Case "Elevation"
                        Dim oElvOpt As New PromptDoubleOptions(vbCrLf & "DS> Elevation:")
                        Dim oElvRes As PromptDoubleResult = ActEdt.GetDouble(oElvOpt)
                        ' A cancelled elevation prompt leaves no points, so no markers are drawn.
                        If oElvRes.Status = PromptStatus.OK Then
                            For Each oIdeFig As ObjectId In oSelRes.Value.GetObjectIds
                                Dim dblElv As Double = oElvRes.Value
                                Dim oEntFig As Entity = oIdeFig.GetObject(OpenMode.ForRead)
                                Dim arrPnt3Ds As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(oEntFig))
                                ' Figures reported flat by IsFlat are skipped.
                                If SupExtPoint3d.IsFlat(arrPnt3Ds, -1) = False Then
                                    ' For a closed figure the first vertex is appended, so the
                                    ' closing segment is also tested against the elevation.
                                    If SupExtEntity.IsClosed(oEntFig) Then arrPnt3Ds.Add(arrPnt3Ds(0))
                                    For varIdeSeg As Integer = 0 To arrPnt3Ds.Count - 2
                                        Dim ptsBot As Point3d = arrPnt3Ds(varIdeSeg + 0)
                                        Dim ptsTop As Point3d = arrPnt3Ds(varIdeSeg + 1)
                                        ' Only segments whose end elevations span the requested
                                        ' value yield a point; the point is placed along the
                                        ' segment at the distance computed by DistOnLine.
                                        Dim blnBet As Boolean = GenDouble.Between(dblElv, ptsBot.Z, ptsTop.Z)
                                        If blnBet Then
                                            Dim dblDst As Double = SupExtPoint3d.DistOnLine(ptsBot, ptsTop, dblElv)
                                            Dim pnt3Ele As Point3d = ExtMath.PntOnLine(ptsBot, ptsTop, dblDst)
                                            arrPnts.Add(pnt3Ele)
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Case "Origin"
                        For Each oIdeFig As ObjectId In oSelRes.Value.GetObjectIds
                            Dim oEntFig As Entity = oIdeFig.GetObject(OpenMode.ForRead)
                            Dim arrPnt3Ds As List(Of Point3d)
                            arrPnt3Ds = Vertex3dList.Points(GenFigures.GetData(oEntFig))
                            ' The first vertex is the marker point, and the azimuth toward the
                            ' second vertex gives its direction.
                            arrPnts.Add(arrPnt3Ds(0))
                            If arrPnt3Ds.Count > 1 Then
                                arrAzis.Add(Azimuth(arrPnt3Ds(0), arrPnt3Ds(1)))
                            Else
                                ' A single-vertex figure gets -1 as its azimuth, so it is drawn as
                                ' a plus instead of a pointer.
                                arrAzis.Add(-1.0)
                            End If
                        Next
                    Case "Surface"
                        Dim oSur As Surfaces.SurfaceInfo = Surfaces.EditorSelect
                        ' When the surface selection fails, no points are gathered.
                        If oSur.ValRes Then
                            For Each oIdeFig As ObjectId In oSelRes.Value.GetObjectIds
                                Dim oEntFig As Entity = oIdeFig.GetObject(OpenMode.ForRead)
                                Dim arrPnt3Ds As List(Of Point3d)
                                arrPnt3Ds = Vertex3dList.Points(GenFigures.GetData(oEntFig))
                                For varIdeSeg As Integer = 0 To arrPnt3Ds.Count - 2
                                    Dim ptsBot As Point3d = arrPnt3Ds(varIdeSeg + 0)
                                    Dim ptsTop As Point3d = arrPnt3Ds(varIdeSeg + 1)
                                    ' Each consecutive vertex pair is intersected with the named
                                    ' surface, and only points that IsValid accepts are kept.
                                    Dim ptsInt As Point3d = Surfaces.Intersection(oSur.SurNam, ptsBot, ptsTop)
                                    If SupExtPoint3d.IsValid(ptsInt) Then arrPnts.Add(ptsInt)
                                Next
                            Next
                        End If
                    Case "Vertices"
                        For Each oIdeFig As ObjectId In oSelRes.Value.GetObjectIds
                            Dim oEntFig As Entity = oIdeFig.GetObject(OpenMode.ForRead)
                            ' Every vertex of every figure becomes a marker point, duplicates
                            ' included.
                            arrPnts.AddRange(Vertex3dList.Points(GenFigures.GetData(oEntFig)))
                        Next
                End Select

            End Using

            '' Place markers
            '
            If arrPnts.Count > 0 Then
                ' An unrecognised symbol draws nothing.
                Select Case strSym
                    Case "Dot"
                        For Each pntWrk As Point3d In arrPnts
                            DrawDot(ActEdt, pntWrk, intSiz)
                        Next
                    Case "Point"
                        ' Counts match only for Origin, because the other methods leave the
                        ' azimuth list empty and an empty point list never reaches here. So
                        ' pointers appear only for Origin, and every other method gets plus signs.
                        If arrAzis.Count = arrPnts.Count Then
                            For varIdeMar As Integer = 0 To arrPnts.Count - 1
                                ' A non-negative azimuth draws a directed pointer, while the -1
                                ' sentinel falls through to a plus on the next line.
                                If arrAzis(varIdeMar) >= 0.0 Then DrawPointer(ActEdt, arrPnts(varIdeMar), arrAzis(varIdeMar), intSiz)
                                If arrAzis(varIdeMar) < 0.0 Then DrawPlus(ActEdt, arrPnts(varIdeMar), intSiz)
                            Next
                        Else
                            For Each pntWrk As Point3d In arrPnts
                                DrawPlus(ActEdt, pntWrk, intSiz)
                            Next
                        End If
                    Case "Square"
                        For Each pntWrk As Point3d In arrPnts
                            DrawSquare(ActEdt, pntWrk, intSiz)
                        Next
                    Case "Triangle"
                        For Each pntWrk As Point3d In arrPnts
                            DrawTriangle(ActEdt, pntWrk, intSiz)
                        Next
                End Select
            End If

        End If

    End Sub


End Module
