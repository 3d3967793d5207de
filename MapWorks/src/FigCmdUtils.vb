' Adds AutoCAD editor commands that work on selected curve figures. AreaSlide moves two vertices
' of a closed figure until it reaches a target area. Audit flags closing, duplicate-vertex,
' self-intersection and region problems. Break splits figures at set distances, elevations,
' surface crossings or vertices, Close closes figures, and Connect chains survey points into 3D
' polylines. Each command prompts through the active editor and saves its last option or value in
' the registry under MapWorks keys. Database work runs inside a transaction that is committed on
' most exits. Vertex lists come from GenFigures.GetData and go back through GenFigures.SetData
' once changed.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Partial Module FigCmdUtils

    ''' <summary>
    ''' Changes a closed figure to a target area. The vertices at segment keys 1 and 2 are pushed
    ''' along the directions from keys 0 and 3. Both adjoining sides grow or shrink by the same
    ''' amount, and that amount is tuned until the area matches.
    ''' </summary>
    Sub AreaSlide()

        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        Dim prompt1 As New PromptEntityOptions(vbCrLf & "Select Segment:")
        prompt1.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' SetRejectMessage must come before AddAllowedClass, or AutoCAD throws. Passing False for
        ' exact match lets classes derived from Curve, such as polylines, through.
        prompt1.AddAllowedClass(GetType(Curve), False)
        Dim pte As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(prompt1)
        If pte.Status <> PromptStatus.OK Then Exit Sub

        Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim ent As Entity = CType(pte.ObjectId.GetObject(OpenMode.ForRead), Entity)
            Dim verts As List(Of Vertex3d) = GenFigures.GetData(ent)
            Dim crv As Curve = CType(ent, Curve)
            ' Open figures have no meaningful area, so the command stops here. The transaction is
            ' committed with nothing changed.
            If Not crv.Closed Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Object Is Not Closed !!!", True)
                trans.Commit()
                Exit Sub
            End If
            Dim curArea As Double = Vertex3dList.Area(verts)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Area: " & curArea.ToString("N4"), True)

            Dim iterCnt As Integer = 0
            Dim notFnd As Boolean = True
            ' The code reads keys 0 to 3 as two pairs taken from around the picked point: 0→1 and
            ' 3→2. Each pair sets the fixed start, direction and original length of one side.
            Dim segKeys As List(Of Integer) = SupExtCurve.SegmentKeys(crv, pte.PickedPoint)
            ' Azimuths and lengths are captured once from the unmodified vertices. Each pass below
            ' rebuilds the moved vertices from these values, so changes never pile up between
            ' passes.
            Dim firAzm As Double = ExtMath.Azimuth(verts(segKeys(0)).Point, verts(segKeys(1)).Point)
            Dim secAzm As Double = ExtMath.Azimuth(verts(segKeys(3)).Point, verts(segKeys(2)).Point)
            Dim firDist As Double = ExtMath.Distance(verts(segKeys(0)).Point, verts(segKeys(1)).Point, False)
            Dim secDist As Double = ExtMath.Distance(verts(segKeys(3)).Point, verts(segKeys(2)).Point, False)
            ' When the glyph toggle is on, dots mark the fixed and moving vertices. Pointers in
            ' both directions at the moving vertices show the line each will slide along.
            If MapDefault.DisGlyTog Then
                SupExtEditor.DrawDot(SupExtEditor.ActEdt, verts(segKeys(0)).Point, 8)
                SupExtEditor.DrawPointer(SupExtEditor.ActEdt, verts(segKeys(1)).Point, firAzm, 8)
                SupExtEditor.DrawPointer(SupExtEditor.ActEdt, verts(segKeys(1)).Point, firAzm + 180, 8)
                SupExtEditor.DrawDot(SupExtEditor.ActEdt, verts(segKeys(1)).Point, 8)

                SupExtEditor.DrawDot(SupExtEditor.ActEdt, verts(segKeys(3)).Point, 8)
                SupExtEditor.DrawPointer(SupExtEditor.ActEdt, verts(segKeys(2)).Point, secAzm, 8)
                SupExtEditor.DrawPointer(SupExtEditor.ActEdt, verts(segKeys(2)).Point, secAzm + 180, 8)
                SupExtEditor.DrawDot(SupExtEditor.ActEdt, verts(segKeys(2)).Point, 8)
            End If

            Dim prompt2 As New PromptDoubleOptions(vbCrLf & "DS> Target Area:")
            ' The default is the last target saved in the registry, or 43560 if none was saved.
            ' The new value is written back as soon as it is accepted.
            prompt2.DefaultValue = CDbl(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigAraSld", "TarVal", 43560.0))  '43560(One Acre)
            Dim pde As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(prompt2)
            If pde.Status <> PromptStatus.OK Then
                trans.Commit()
                Exit Sub
            End If
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigAraSld", "TarVal", pde.Value)

            ' The first step is 0.5% of the area gap, and its sign follows the gap. For example,
            ' current 40000 and target 43560 give (3560)·0.005 = 17.8 added to each side length.
            Dim increm As Double = (pde.Value - curArea) * 0.005
            Dim slideIn As Boolean = CBool(IIf(curArea < pde.Value, True, False))
            Dim nexArea As Double
            Dim difArea As Double

            ' Each pass puts both moving vertices at original length plus increm from their fixed
            ' ends, then recomputes the area. The step is then corrected by one thousandth of the
            ' remaining area error. Example: target 43560 and pass area 43000 give difArea 0.56,
            ' so increm rises by 0.56. At most 100000 passes run.
            For i As Integer = 1 To 100000
                verts(segKeys(1)).Point = ExtMath.PntPolar(verts(segKeys(0)).Point, firAzm, firDist + increm, Double.MinValue)
                verts(segKeys(2)).Point = ExtMath.PntPolar(verts(segKeys(3)).Point, secAzm, secDist + increm, Double.MinValue)
                nexArea = Vertex3dList.Area(verts)
                difArea = Math.Abs(Math.Abs(nexArea - pde.Value) / 1000)
                ' A match within 0.001 of the target ends the search. iterCnt is not incremented
                ' on that pass, so a match on the first pass reports 0 iterations.
                If DotNetSupp.GenDouble.FuzzEqual(nexArea, pde.Value, 0.001) Then
                    notFnd = False
                    Exit For
                ElseIf nexArea < pde.Value Then
                    increm = increm + difArea
                ElseIf nexArea > pde.Value Then
                    increm = increm - difArea
                End If
                iterCnt += 1
            Next

            ' Without convergence, SetData is never reached, so the figure keeps its original
            ' geometry.
            If notFnd Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Sliding Side Area Failed!", True)
                trans.Commit()
                Exit Sub
            End If

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Final Area " & nexArea.ToString("0.0000") & " (" & DotNetSupp.GenDouble.Variance(nexArea, pde.Value).ToString("0.00") & "% Variance) in " & CStr(iterCnt) & " Iterations", True)
            ' The adjusted vertex list, with only the two slid vertices changed, is written back
            ' to the entity.
            GenFigures.SetData(ent, verts)
            trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Checks each selected figure for the chosen problems. The label for each finding is
    ''' collected, and all labels are drawn at the end after the transaction closes.
    ''' </summary>
    Sub Audit()

        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim selist As New List(Of TypedValue)
        ' A DxfCode.Start filter limits the selection to the listed entity type names, separated
        ' by commas.
        selist.Add(New TypedValue(CType(DxfCode.Start, Integer), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim selfil As New SelectionFilter(selist.ToArray)
        Dim prosel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(selfil)
        If prosel.Status <> PromptStatus.OK Then Exit Sub

        Dim prompt As New PromptKeywordOptions(vbCrLf & "DS> Option:")
        prompt.Keywords.Add("All")
        prompt.Keywords.Add("Closing")
        prompt.Keywords.Add("Duplicates")
        prompt.Keywords.Add("Intersects")
        prompt.Keywords.Add("Region")
        prompt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigGeoAud", "PriOpt", "All")
        Dim pr As PromptResult = SupExtEditor.ActEdt.GetKeywords(prompt)
        ' OK and None both continue. Any other status, such as a cancel, ends the command before
        ' the registry is updated.
        If pr.Status <> PromptStatus.OK And pr.Status <> PromptStatus.None Then Exit Sub
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigGeoAud", "PriOpt", pr.StringResult)

        Dim audOpt As String = pr.StringResult
        Dim depict As New List(Of KeyValuePair(Of String, Extents3d))
        Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each oid As ObjectId In prosel.Value.GetObjectIds
                Dim hasInt As Boolean = False
                Dim ent As Entity = CType(oid.GetObject(OpenMode.ForRead), Entity)
                Dim verts As List(Of Vertex3d) = GenFigures.GetData(ent)
                ' The intersection test works on the points returned by SupExtEntity.Points. The
                ' closing and duplicate checks use the vertex list instead.
                Dim pnts As List(Of Point3d) = SupExtEntity.Points(ent, New PointParms(-1))
                If audOpt = "All" Or audOpt = "Closing" Then
                    ' Only figures that are not flagged closed but whose vertices fail ClosesBad
                    ' are reported.
                    If Not SupExtEntity.IsClosed(ent) And Vertex3dList.ClosesBad(verts) Then
                        depict.Add(New KeyValuePair(Of String, Extents3d)("Improperly\PClosed\PFigure", ent.GeometricExtents))
                    End If
                End If
                If audOpt = "All" Or audOpt = "Duplicates" Then
                    If Vertex3dList.HasDuplicates(verts) Then
                        depict.Add(New KeyValuePair(Of String, Extents3d)("Duplicate\PVertices\PDetected", ent.GeometricExtents))
                    End If
                End If
                If audOpt = "All" Or audOpt = "Intersects" Then
                    Dim intPnt As Point3d = Point3d.Origin
                    ' Every segment is tested against every segment, itself included. Only result
                    ' codes 1, 3 and 4 count. Code 1 always records a hit. Codes 3 and 4 are
                    ' ignored when the two segments share an end, so neighbouring segments meeting
                    ' at their common vertex are not flagged.
                    Dim valRes As New List(Of Integer) From {1, 3, 4}
                    For i As Integer = 0 To pnts.Count - 2
                        Dim p0 As Point3d = pnts(i + 0)
                        Dim p1 As Point3d = pnts(i + 1)
                        For j As Integer = 0 To pnts.Count - 2
                            Dim p2 As Point3d = pnts(j + 0)
                            Dim p3 As Point3d = pnts(j + 1)
                            Dim trtNum As Integer = ExtMath.PntIntDirDir(p0, p1, p2, p3, intPnt)
                            If valRes.Contains(trtNum) Then
                                If trtNum = 1 Then
                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt, intPnt, 10)
                                    hasInt = True
                                ElseIf trtNum = 3 Or trtNum = 4 Then
                                    If Not p1.Equals(p2) AndAlso Not p0.Equals(p3) Then
                                        SupExtEditor.DrawDot(SupExtEditor.ActEdt, intPnt, 10)
                                        hasInt = True
                                    End If
                                End If
                            End If
                        Next
                    Next
                    If hasInt Then
                        depict.Add(New KeyValuePair(Of String, Extents3d)("Self\PIntersecting\PFigure", ent.GeometricExtents))
                    End If
                End If
                If audOpt = "All" Or audOpt = "Region" Then
                    'Added Region Creation to check for weird...
                    Dim curves As New DBObjectCollection
                    curves.Add(ent)
                    Try
                        Using regions As DBObjectCollection = Region.CreateFromCurves(curves)
                            For Each obj As DBObject In regions
                                obj.Dispose()
                            Next
                        End Using
                    Catch ex As Autodesk.AutoCAD.Runtime.Exception
                        depict.Add(New KeyValuePair(Of String, Extents3d)("Region\PCheck\PFailed", ent.GeometricExtents))
                    End Try
                End If
            Next
            trans.Commit()
        End Using

        ' \P is an MText paragraph break, so each label is drawn on three lines. Labels are
        ' centred on the figure's extents at the database text size.
        If depict.Count > 0 Then
            For Each item As KeyValuePair(Of String, Extents3d) In depict
                SupExtEditor.DrawText(SupExtEditor.ActEdt, SupExtExtents3d.Center(item.Value), item.Key, SupExtDatabase.ActDbs.Textsize, 0, TextHorizontalMode.TextCenter)
            Next
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Use the GMCLEAR command to remove markers.", True)
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No errors detected in selected geometry.", True)
        End If

    End Sub

    ''' <summary>
    ''' Splits selected figures at computed points by passing a point list to SupExtEntity.Break.
    ''' The chosen option decides how those points are found.
    ''' </summary>
    Sub Break()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim selist As New List(Of TypedValue)
        selist.Add(New TypedValue(CType(DxfCode.Start, Integer), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim selfil As New SelectionFilter(selist.ToArray)
        Dim prosel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(selfil)
        If prosel.Status <> PromptStatus.OK Then
            Exit Sub
        End If

        Dim prompt As New PromptKeywordOptions(vbCrLf & "DS> Option:")
        prompt.Keywords.Add("Distance")
        prompt.Keywords.Add("Elevation")
        prompt.Keywords.Add("Surface")
        prompt.Keywords.Add("Vertices")
        prompt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigBrkElv", "PriOpt", "Elevation")
        Dim pr As PromptResult = SupExtEditor.ActEdt.GetKeywords(prompt)
        If pr.Status <> PromptStatus.OK And pr.Status <> PromptStatus.None Then Exit Sub
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigBrkElv", "PriOpt", pr.StringResult)

        Dim brkOpt As String = pr.StringResult
        If brkOpt = "Distance" Then
            Dim prompt2 As New PromptDoubleOptions(vbCrLf & "DS> Break Distance:")
            ' A zero distance is refused at the prompt. With a zero step, the stepping loop below
            ' could not advance.
            prompt2.AllowZero = False
            Dim ppr As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(prompt2)
            If ppr.Status <> PromptStatus.OK Then Exit Sub
            For Each oid As ObjectId In prosel.Value.GetObjectIds
                Dim pnts As New List(Of Point3d)
                ' Each figure gets its own transaction. A non-curve leaves through Continue For,
                ' which disposes the transaction without committing it.
                Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim ent As Entity = CType(oid.GetObject(OpenMode.ForRead), Entity)
                    Dim crv As Curve = TryCast(ent, Curve)
                    If crv Is Nothing Then Continue For
                    ' Break points fall at each multiple of the distance up to the 2D length. For
                    ' example, length 250 with distance 100 gives points at 100 and 200.
                    For i As Double = ppr.Value To SupExtCurve.Length2D(crv) Step ppr.Value
                        pnts.Add(crv.GetPointAtDist(i))
                    Next
                    SupExtEntity.Break(ent, pnts, True)
                    trans.Commit()
                End Using
            Next
        ElseIf brkOpt = "Elevation" Then
            Dim prompt2 As New PromptDoubleOptions(vbCrLf & "DS> Break Elevation:")
            Dim pdr As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(prompt2)
            If pdr.Status <> PromptStatus.OK Then Exit Sub
            For Each oid As ObjectId In prosel.Value.GetObjectIds
                Dim pnts As New List(Of Point3d)
                Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim ent As Entity = CType(oid.GetObject(OpenMode.ForRead), Entity)
                    Dim verts As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(ent))
                    ' Flat figures get no elevation points, but Break is still called with an
                    ' empty list.
                    If Not SupExtPoint3d.IsFlat(verts, -1) Then
                        ' For closed figures the first vertex is appended, so the closing segment
                        ' is tested as well.
                        If SupExtEntity.IsClosed(ent) Then verts.Add(verts(0))
                        For i As Integer = 0 To verts.Count - 2
                            Dim Vrt1 As Point3d = verts(i + 0)
                            Dim Vrt2 As Point3d = verts(i + 1)
                            ' A point is added only when the elevation lies between the Z values
                            ' at the segment's two ends. DistOnLine turns that elevation into a
                            ' distance along the segment, and PntOnLine places the point.
                            If DotNetSupp.GenDouble.Between(pdr.Value, Vrt1.Z, Vrt2.Z) Then
                                Dim Dist As Double = SupExtPoint3d.DistOnLine(Vrt1, Vrt2, pdr.Value)
                                Dim Pnt As Point3d = ExtMath.PntOnLine(Vrt1, Vrt2, Dist)
                                pnts.Add(Pnt)
                            End If
                        Next
                    End If
                    SupExtEntity.Break(ent, pnts, True)
                    trans.Commit()
                End Using
            Next
        ElseIf brkOpt = "Surface" Then
            Dim pnts As New List(Of Point3d)
            ' One transaction covers the surface pick and all figures. If no surface is chosen, it
            ' is committed with nothing broken.
            Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim srfrec As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                If srfrec.ValRes Then
                    'Add Break at intersect of surfaces.
                    For Each oid As ObjectId In prosel.Value.GetObjectIds
                        pnts.Clear()
                        Dim ent As Entity = CType(oid.GetObject(OpenMode.ForRead), Entity)
                        Dim verts As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(ent))
                        ' Only consecutive vertex pairs are tested here. Unlike the elevation
                        ' option, no closing segment is added for closed figures.
                        For i As Integer = 0 To verts.Count - 2
                            Dim p1 As Point3d = verts(i + 0)
                            Dim p2 As Point3d = verts(i + 1)
                            Dim bpt As Point3d = Surfaces.Intersection(srfrec.SurNam, p1, p2)
                            ' Segments with no surface crossing return a point that IsValid
                            ' rejects, so they add no break.
                            If SupExtPoint3d.IsValid(bpt) Then pnts.Add(bpt)
                        Next
                        SupExtEntity.Break(ent, pnts, True)
                    Next
                End If
                trans.Commit()
            End Using
        ElseIf brkOpt = "Vertices" Then
            Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each oid As ObjectId In prosel.Value.GetObjectIds
                    Dim ent As Entity = CType(oid.GetObject(OpenMode.ForRead), Entity)
                    ' Every vertex of the figure becomes a break point.
                    Dim pnts As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(ent))
                    SupExtEntity.Break(ent, pnts, True)
                Next
                trans.Commit()
            End Using
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Closes each selected figure through GenFigures.FigClose. This selection also accepts
    ''' AECC_FEATURE_LINE entities. The Building keyword sets FigClose's flag, and Standard clears
    ''' it.
    ''' </summary>
    Sub Close()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim selist As New List(Of TypedValue)
        selist.Add(New TypedValue(CType(DxfCode.Start, Integer), "AECC_FEATURE_LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim selfil As New SelectionFilter(selist.ToArray)
        Dim prosel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(selfil)
        If prosel.Status <> PromptStatus.OK Then
            Exit Sub
        End If

        Dim prompt As New PromptKeywordOptions(vbCrLf & "DS> Close Option ")
        prompt.Keywords.Add("Building")
        prompt.Keywords.Add("Standard")
        prompt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigEdtCls", "ClsOpt", "Standard")
        Dim result As PromptResult = SupExtEditor.ActEdt.GetKeywords(prompt)
        If result.Status <> PromptStatus.OK And result.Status <> PromptStatus.None Then
            Exit Sub
        End If
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigEdtCls", "ClsOpt", result.StringResult)

        Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each oid As ObjectId In prosel.Value.GetObjectIds
                GenFigures.FigClose(oid, CBool(result.StringResult = "Building"))
            Next
            trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Chains survey points into 3D polylines, one chain per description pattern. From the picked
    ''' point, each chain keeps jumping to the nearest unused point whose description matches. It
    ''' stops when no matching point remains.
    ''' </summary>
    Sub Connect()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim surPnts As List(Of SurveyPoint) = Points.SelectPoints("")
        If surPnts.Count <= 0 Then Exit Sub
        Dim prompt0 As New PromptPointOptions(vbCrLf & "DS> Pick Near Starting Point: ")
        Dim pr As PromptPointResult = SupExtEditor.ActEdt.GetPoint(prompt0)
        If pr.Status <> PromptStatus.OK Then Exit Sub
        Dim descs As New List(Of String)
        Dim prompt1 As New PromptStringOptions(vbCrLf & "DS> Description Match(s):")
        Dim psr As PromptResult = SupExtEditor.ActEdt.GetString(prompt1)
        ' Patterns are split on commas with empty entries kept. An empty entry becomes "**" in the
        ' Like test below, which matches every description. If the prompt is not OK, "?" is used,
        ' which matches any description with at least one character.
        If psr.Status = PromptStatus.OK Then
            descs.AddRange(psr.StringResult.Split(",", StringSplitOptions.None))
        Else
            descs.Add("?")
        End If
        Dim oids As New List(Of ObjectId)
        Dim nxtPnt As Point3d
        Using trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim btr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            For Each desc As String In descs
                ' The start point and the used-index list reset for each pattern. A survey point
                ' can therefore appear in more than one chain.
                Dim pnts As New List(Of Point3d)
                Dim pnt As Point3d = pr.Value
                Dim fnd As Boolean = False
                Dim fndIndxVal As New List(Of Integer)
                While Not fnd
                    Dim indx As Integer = -1
                    Dim dist As Double = Double.MaxValue
                    For i As Integer = 0 To surPnts.Count - 1
                        If Not fndIndxVal.Contains(i) Then
                            Dim spt As SurveyPoint = surPnts.Item(i)
                            ' VB Like treats characters such as *, ?, # and [ in the entered
                            ' pattern as wildcards, not literal text.
                            If spt.FullDescription Like "*" & desc & "*" Then
                                Dim dst As Double = SupExtPoint3d.DistanceTo(pnt, spt.Location, False)
                                If dst < dist Then
                                    nxtPnt = spt.Location
                                    indx = i
                                    dist = dst
                                End If
                            End If
                        End If
                    Next
                    ' The nearest match becomes both the next polyline vertex and the origin for
                    ' the following search. Because used indices are excluded, the loop ends after
                    ' at most one pass per survey point.
                    If indx > -1 Then 'found
                        fndIndxVal.Add(indx)
                        pnts.Add(nxtPnt)
                        pnt = nxtPnt
                    Else
                        fnd = True
                    End If
                End While
                ' A chain with fewer than two points is dropped, since a polyline needs at least
                ' one segment.
                If pnts.Count > 1 Then
                    ' The polyline is a simple 3D polyline and is left open (closed = False). The
                    ' Using block disposes the managed wrapper once the entity has been added to
                    ' model space and the transaction.
                    Using plyl3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(pnts), False)
                        plyl3d.SetDatabaseDefaults()
                        btr.AppendEntity(plyl3d)
                        trans.AddNewlyCreatedDBObject(plyl3d, True)
                        oids.Add(plyl3d.ObjectId)
                    End Using
                End If
            Next
            trans.Commit()
        End Using
    End Sub

End Module
