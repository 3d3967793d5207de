' Reads and writes the defining points of AutoCAD entities so that an entity can be reshaped by
' transforming its points one by one. GetPoints opens an entity by its ObjectId and returns its
' key points in a fixed order that depends on its runtime class. A caller can transform that list
' and pass it to SetPoints, which writes each index back into the same geometric role for the same
' class. The two Select Case blocks therefore share an unwritten layout per class name, and a
' change to the order in one must be matched in the other. Both methods open objects with
' ObjectId.GetObject, which works through the database's top transaction, so one must already be
' active. SetPoints also takes a uniform scale, AvgScl, for what the points alone do not carry,
' such as block scale, text size and polyline width.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Public Module SupExtTransform

    ''' <summary>
    ''' Returns one comma-separated string of DXF-style type names. Neither GetPoints nor SetPoints
    ''' reads it; both switch on ObjectClass.Name, which uses the AcDb class names instead.
    ''' </summary>
    Public Function ValidTypes() As String
        Return "3DFACE,3DPOLYLINE,ARC,CIRCLE,ELLIPSE,IMAGE,INSERT,LINE,LWPOLYLINE,MLINE,MTEXT,POINT,POLYLINE,SOLID,SPLINE,TEXT"
    End Function

    ''' <summary>
    ''' Extension on ObjectId that collects an entity's defining points, opening each object
    ''' read-only. The list is empty when the class is not matched, when a matching case adds
    ''' nothing (AcDbEllipse, a non-simple polygon mesh, curve-only hatch loops), or when a count
    ''' such as NumberOfVertices is zero.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function GetPoints(ChkOid As ObjectId) As List(Of Point3d)
        Dim WrkPntLst As New List(Of Point3d)
        ' The match is on the exact runtime class name, so a derived class with its own name falls
        ' through and yields an empty list.
        Select Case ChkOid.ObjectClass.Name
            Case "AcDbAlignedDimension"
                ' Order 0 = dimension line point, 1 and 2 = the two extension line points;
                ' SetPoints assigns them back by these same indices.
                Using ent As AlignedDimension = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(ent.DimLinePoint)
                    WrkPntLst.Add(ent.XLine1Point)
                    WrkPntLst.Add(ent.XLine2Point)
                End Using
            Case "AcDbArc"
                ' Order is center, start, end. SetPoints rebuilds the start and end angles and the
                ' radius from these three, so the radius is not stored separately.
                Using ent As Arc = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(ent.Center)
                    WrkPntLst.Add(ent.StartPoint)
                    WrkPntLst.Add(ent.EndPoint)
                End Using
            Case "AcDbBlockReference"
                ' Only the insertion point is returned; rotation and scale are not in the list,
                ' and SetPoints applies AvgScl to the block separately.
                Using ent As BlockReference = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(ent.Position)
                End Using
            Case "AcDbCircle"
                Using ent As Circle = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(ent.Center)
                    ' The second point comes from the PntPolar extension applied to the center
                    ' with 45 and the radius. SetPoints turns its distance from the center back
                    ' into the radius, so a uniform transform of both points carries the size
                    ' change.
                    WrkPntLst.Add(ent.Center.PntPolar(45, ent.Radius, Double.MinValue))
                End Using
            ' No points are collected for ellipses, so the list stays empty and SetPoints has no
            ' matching case for them.
            Case "AcDbEllipse"
            Case "AcDbFace"
                Using ent As Face = ChkOid.GetObject(OpenMode.ForRead)
                    ' A face always yields exactly four vertices, indices 0 to 3, matching the
                    ' four writes in SetPoints.
                    For idx As Int32 = 0 To 3
                        WrkPntLst.Add(ent.GetVertexAt(idx))
                    Next
                End Using
            Case "AcDbGeoPositionMarker"
                Using MrkrPnt As GeoPositionMarker = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(MrkrPnt.GeoPosition)
                End Using
            Case "AcDbHatch"
                Using Hchpnt As Hatch = ChkOid.GetObject(OpenMode.ForRead)
                    Hchpnt.GetPlane()
                    ' Only polyline-type loops contribute points: each bulge vertex is lifted to
                    ' 3D at the hatch's elevation, loop after loop. SetPoints consumes them with
                    ' one running counter in this same order, so the loop and vertex order must
                    ' stay the same.
                    For lp As Int32 = 0 To Hchpnt.NumberOfLoops - 1
                        Dim HchLp As HatchLoop = Hchpnt.GetLoopAt(lp)
                        If HchLp.IsPolyline Then
                            For Each bpnt As BulgeVertex In HchLp.Polyline
                                WrkPntLst.Add(New Point3d(bpnt.Vertex.X, bpnt.Vertex.Y, Hchpnt.Elevation))
                            Next
                        Else
                            ' Edge-based loops are walked but add no points, so a hatch whose
                            ' loops are all curves yields an empty list.
                            For Each crv As Curve2d In HchLp.Curves
                                If TypeOf crv Is LineSegment2d Then
                                ElseIf TypeOf crv Is CircularArc2d Then
                                ElseIf TypeOf crv Is EllipticalArc2d Then
                                End If
                            Next
                        End If
                    Next
                End Using
            Case "AcDbMLeader"
                Using MLdr As MLeader = ChkOid.GetObject(OpenMode.ForRead)
                    If MLdr.LeaderLineCount > 0 Then WrkPntLst.Add(MLdr.GetVertex(0, 0))
                End Using
            Case "AcDbMline"
                Using Mln As Mline = ChkOid.GetObject(OpenMode.ForRead)
                    For Idx As Int32 = 0 To Mln.NumberOfVertices - 1
                        WrkPntLst.Add(Mln.VertexAt(Idx))
                    Next
                End Using
            Case "AcDbMPolygon"
                Using MpolObj As MPolygon = ChkOid.GetObject(OpenMode.ForRead)
                    For LpIdx As Int32 = 0 To MpolObj.NumMPolygonLoops - 1
                        ' Each loop vertex is shifted by the MPolygon's OffsetVector before being
                        ' lifted to 3D, so the points are reported with that offset applied.
                        For Each bpnt As BulgeVertex In MpolObj.GetMPolygonLoopAt(LpIdx)
                            WrkPntLst.Add(bpnt.Vertex.Add(MpolObj.OffsetVector).To3D)
                        Next
                    Next
                End Using
            Case "AcDbMText"
                Using txtobj As MText = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(txtobj.Location)
                End Using
            Case "AcDbLine"
                Using Lnobj As Line = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(Lnobj.StartPoint)
                    WrkPntLst.Add(Lnobj.EndPoint)
                End Using
            Case "AcDbPdfReference"
                Using mrkobj As PdfReference = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(mrkobj.Position)
                End Using
            Case "AcDbPoint"
                Using pntobj As DBPoint = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(pntobj.Position)
                End Using
            Case "AcDbPolyFaceMesh"
                Using plymsh As PolyFaceMesh = ChkOid.GetObject(OpenMode.ForRead)
                    ' Iterating the mesh yields both vertex and face records; only
                    ' PolyFaceMeshVertex positions are kept, in iteration order, which is the
                    ' order SetPoints writes them back.
                    For Each Vtsoid As ObjectId In plymsh
                        Dim vtsobj As DBObject = Vtsoid.GetObject(OpenMode.ForRead)
                        If TypeOf vtsobj Is PolyFaceMeshVertex Then
                            Using vrtex As PolyFaceMeshVertex = vtsobj
                                WrkPntLst.Add(vrtex.Position)
                            End Using
                        End If
                    Next
                End Using
            Case "AcDbPolygonMesh"
                Using plymsh As PolygonMesh = ChkOid.GetObject(OpenMode.ForRead)
                    ' Only simple meshes are read; any other PolyMeshType gives an empty list.
                    If plymsh.PolyMeshType = PolyMeshType.SimpleMesh Then
                        For Each Vtsoid As ObjectId In plymsh
                            Dim vtsobj As Entity = Vtsoid.GetObject(OpenMode.ForRead)
                            If TypeOf vtsobj Is PolygonMeshVertex Then
                                Dim vrtex As PolygonMeshVertex = vtsobj
                                WrkPntLst.Add(vrtex.Position)
                            End If
                        Next
                    End If
                End Using
            Case "AcDbPolyline"
                Using Plyobj As Polyline = ChkOid.GetObject(OpenMode.ForRead)
                    ' GetPoint3dAt includes the polyline's elevation in Z; SetPoints later takes
                    ' the elevation from the Z of point 0.
                    For SegIdx As Int32 = 0 To Plyobj.NumberOfVertices - 1
                        WrkPntLst.Add(Plyobj.GetPoint3dAt(SegIdx))
                    Next
                End Using
            Case "AcDb2dPolyline"
                Using pline2d As Polyline2d = ChkOid.GetObject(OpenMode.ForRead)
                    For Each vertId As ObjectId In pline2d
                        ' Erased vertex ids are skipped, so only live vertices are listed.
                        If vertId.IsErased Then Continue For
                        Using vert2d As Vertex2d = vertId.GetObject(OpenMode.ForRead)
                            WrkPntLst.Add(vert2d.Position)
                        End Using
                    Next
                End Using
            Case "AcDb3dPolyline"
                Using pline3d As Polyline3d = ChkOid.GetObject(OpenMode.ForRead)
                    For Each vertId As ObjectId In pline3d
                        If vertId.IsErased Then Continue For
                        Using vert3d As PolylineVertex3d = vertId.GetObject(OpenMode.ForRead)
                            WrkPntLst.Add(vert3d.Position)
                        End Using
                    Next
                End Using
            Case "AcDbRasterImage"
                Using imgobj As RasterImage = ChkOid.GetObject(OpenMode.ForRead)
                    ' The list is replaced by the corner list from SupExtRasterRef.Corners.
                    ' SetPoints treats index 0 as the origin, index 3 as the end of the width side
                    ' and index 1 as the end of the height side.
                    WrkPntLst = SupExtRasterRef.Corners(imgobj)
                End Using
            Case "AcDbSolid"
                Using solobj As Solid = ChkOid.GetObject(OpenMode.ForRead)
                    ' A solid always gives four points, indices 0 to 3.
                    For idx As Int32 = 0 To 3
                        WrkPntLst.Add(solobj.GetPointAt(idx))
                    Next
                End Using
            Case "AcDbSubDMesh"
                Using subdobj As SubDMesh = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.AddRange(SupExtPoint3d.ToList3D(subdobj.Vertices))
                End Using
            Case "AcDbSpline"
                Using splnobj As Spline = ChkOid.GetObject(OpenMode.ForRead)
                    ' Control points take priority; fit points are read only when the spline has
                    ' no control points, and a spline with neither yields nothing.
                    If splnobj.NumControlPoints > 0 Then
                        For idx As Int32 = 0 To splnobj.NumControlPoints - 1
                            WrkPntLst.Add(splnobj.GetControlPointAt(idx))
                        Next
                    ElseIf splnobj.NumFitPoints > 0 Then
                        For idx As Int32 = 0 To splnobj.NumFitPoints - 1
                            WrkPntLst.Add(splnobj.GetFitPointAt(idx))
                        Next
                    End If
                End Using
            Case "AcDbText"
                Using txtobj As DBText = ChkOid.GetObject(OpenMode.ForRead)
                    WrkPntLst.Add(txtobj.Position)
                    WrkPntLst.Add(txtobj.AlignmentPoint)
                    ' The third point is built by PntPolar from the text position with 0 and the
                    ' text height. After transforming, its distance from point 0 becomes the new
                    ' height in SetPoints.
                    WrkPntLst.Add(WrkPntLst(0).PntPolar(0, txtobj.Height, Double.MinValue))
                End Using
        End Select
        ' A new list is returned on each call, except for raster images, where the list returned
        ' by Corners is passed through.
        Return WrkPntLst
    End Function

    ''' <summary>
    ''' Writes a transformed point list back into the entity, opening it for write. PntLst must
    ''' follow the GetPoints layout for the same class and hold at least as many points as the
    ''' indices read, or the List indexer throws. AvgScl defaults to 1, which makes the scaling
    ''' steps leave size unchanged. The result is ScleFlg: True only for the cases that set it;
    ''' hatch, MLeader, MPolygon, polygon mesh, SubDMesh and unmatched classes return False.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function SetPoints(ChkOid As ObjectId, PntLst As List(Of Point3d), Optional AvgScl As Double = 1) As Boolean
        Dim ScleFlg As Boolean = False
        Select Case ChkOid.ObjectClass.Name
            Case "AcDbAlignedDimension"
                Using ent As AlignedDimension = ChkOid.GetObject(OpenMode.ForWrite)
                    ent.DimLinePoint = PntLst(0)
                    ent.XLine1Point = PntLst(1)
                    ent.XLine2Point = PntLst(2)
                End Using
            Case "AcDbArc"
                Using enta As Arc = ChkOid.GetObject(OpenMode.ForWrite)
                    enta.Center = PntLst(0)
                    ' The angles run from the new center to the transformed start and end points.
                    ' The radius is the mean of the two Distance values: if those points end up 10
                    ' and 12 from the center, the radius becomes 11.
                    enta.StartAngle = PntLst(0).AngleMath(PntLst(1))
                    enta.EndAngle = PntLst(0).AngleMath(PntLst(2))
                    enta.Radius = (PntLst(0).Distance(PntLst(1), False) + PntLst(0).Distance(PntLst(2), False)) / 2
                End Using
                ScleFlg = True
            Case "AcDbBlockReference"
                Using Ent As BlockReference = ChkOid.GetObject(OpenMode.ForWrite)
                    Dim ptnt1 As Point3d = Ent.Position
                    ' For a position of (10,10) and a new point of (20,15), the displacement is
                    ' (10,5). The block is then scaled by AvgScl about its new position, so the
                    ' scale does not move the insertion point.
                    Dim vdelta As Vector3d = ptnt1.GetVectorTo(PntLst(0))
                    Ent.TransformBy(Matrix3d.Displacement(vdelta))
                    Ent.TransformBy(Matrix3d.Scaling(AvgScl, PntLst(0)))
                End Using
                ScleFlg = True
            Case "AcDbCircle"
                Using entc As Circle = ChkOid.GetObject(OpenMode.ForWrite)
                    entc.Center = PntLst(0)
                    ' The radius is recovered from the distance between the new center and the
                    ' transformed second point from GetPoints.
                    entc.Radius = entc.Center.Distance(PntLst(1), False)
                End Using
                ScleFlg = True
            Case "AcDbFace"
                Using Ent As Face = ChkOid.GetObject(OpenMode.ForWrite)
                    For idx As Int32 = 0 To 3
                        ' Exactly four points are read, indices 0 to 3.
                        Ent.SetVertexAt(idx, PntLst(idx))
                    Next
                End Using
                ScleFlg = True
            Case "AcDbHatch"
                ' HchCnt runs across all loops, so the points of the second polyline loop start
                ' right after those of the first.
                Dim HchCnt As Int32 = 0
                Using Hchpnt As Hatch = ChkOid.GetObject(OpenMode.ForWrite)
                    For lp As Int32 = 0 To Hchpnt.NumberOfLoops - 1
                        Dim HchLp As HatchLoop = Hchpnt.GetLoopAt(lp)
                        Dim HchTyp As HatchLoopTypes = Hchpnt.LoopTypeAt(lp)
                        ' Here the loop type is tested as a bit flag from LoopTypeAt, while
                        ' GetPoints uses IsPolyline. Only X and Y are taken from each point; Z is
                        ' dropped.
                        If (HchTyp And HatchLoopTypes.Polyline) = HatchLoopTypes.Polyline Then
                            For idx As Int32 = 0 To HchLp.Polyline.Count - 1
                                Dim ptnt As New Point2d(PntLst(HchCnt).X, PntLst(HchCnt).Y)
                                HchLp.Polyline.Item(idx).Vertex = ptnt
                                HchCnt += 1
                            Next
                        Else
                            For Each crv As Curve2d In HchLp.Curves
                                If TypeOf crv Is LineSegment2d Then
                                ElseIf TypeOf crv Is CircularArc2d Then
                                ElseIf TypeOf crv Is EllipticalArc2d Then
                                End If
                            Next
                        End If
                    Next
                    ' The hatch is re-evaluated after the vertex writes, and the Visible property
                    ' is toggled off and back on. This case leaves ScleFlg False.
                    Hchpnt.EvaluateHatch(True)
                    Hchpnt.Visible = False
                    Hchpnt.Visible = True
                End Using
            Case "AcDbLine"
                Using linee As Line = ChkOid.GetObject(OpenMode.ForWrite)
                    linee.StartPoint = PntLst(0)
                    linee.EndPoint = PntLst(1)
                End Using
                ScleFlg = True
            Case "AcDbGeoPositionMarker"
                Dim GPntMrkr As GeoPositionMarker = ChkOid.GetObject(OpenMode.ForWrite)
                ' Only the XY difference is used; the Z component of the move is always 0.
                Dim Vctr As New Vector3d(PntLst(0).X - GPntMrkr.GeoPosition.X, PntLst(0).Y - GPntMrkr.GeoPosition.Y, 0)
                GPntMrkr.TransformBy(Matrix3d.Displacement(Vctr))
                ' The scaling is centered on the marker's GeoPosition after the move, so AvgScl
                ' changes its size without shifting it.
                GPntMrkr.TransformBy(Matrix3d.Scaling(AvgScl, GPntMrkr.GeoPosition))
                ScleFlg = True
            Case "AcDbMLeader"
                Using Ldr As MLeader = ChkOid.GetObject(OpenMode.ForWrite)
                    ' Only the first vertex of leader 0 is written, mirroring the single point
                    ' GetPoints reads.
                    Ldr.SetFirstVertex(0, PntLst(0))
                End Using
            Case "AcDbMline"
                Using entmln As Mline = ChkOid.GetObject(OpenMode.ForWrite)
                    For Idx As Int32 = 0 To entmln.NumberOfVertices - 1
                        ' The vertex count comes from the Mline, not from PntLst, so the list must
                        ' hold at least that many points. SupExtEntity.Update is called once after
                        ' all the moves.
                        entmln.MoveVertexAt(Idx, PntLst(Idx))
                    Next
                    SupExtEntity.Update(entmln)
                End Using
                ScleFlg = True
            Case "AcDbMPolygon"
                Dim vCnt As Int32 = 0
                Dim BvxCol As New List(Of BulgeVertexCollection)
                Using entmpoly As MPolygon = ChkOid.GetObject(OpenMode.ForWrite)
                    ' The rewrite runs only when SumExtMPolygon.VertexCount equals the number of
                    ' points supplied; otherwise the MPolygon is left as it was and False is
                    ' returned.
                    If SumExtMPolygon.VertexCount(entmpoly) = PntLst.Count Then
                        'Local Extent Point Update
                        For LpIdx As Int32 = 0 To entmpoly.NumMPolygonLoops - 1
                            Dim bvx As BulgeVertexCollection = entmpoly.GetMPolygonLoopAt(LpIdx)
                            For bvxD As Int32 = 0 To bvx.Count - 1
                                Dim bvxE As BulgeVertex = bvx.Item(bvxD)
                                ' Each new vertex keeps its bulge and takes its XY from the
                                ' running point index vCnt, in the same loop-then-vertex order
                                ' GetPoints used.
                                bvxE.Vertex = PntLst(vCnt).To2D
                                bvx.Item(bvxD) = bvxE
                                vCnt += 1
                            Next
                            BvxCol.Add(bvx)
                        Next
                        ' All updated loops are gathered first, then every loop is removed from
                        ' the last index down, so each removal leaves the remaining lower indices
                        ' valid.
                        For LpIdx As Int32 = entmpoly.NumMPolygonLoops - 1 To 0 Step -1
                            entmpoly.RemoveMPolygonLoopAt(LpIdx)
                        Next
                        For Each bvx As BulgeVertexCollection In BvxCol
                            ' The rebuilt loops are appended in their original order, and the
                            ' hatch is then re-evaluated.
                            entmpoly.AppendMPolygonLoop(bvx, True, 0)
                        Next
                        entmpoly.EvaluateHatch(True)
                    End If
                End Using
            Case "AcDbMText"
                Using TxtNt As MText = ChkOid.GetObject(OpenMode.ForWrite)
                    ' Scaling is done about the current location before the move, so the scale
                    ' does not shift the text away from its insertion point; the location is then
                    ' set to the new point.
                    TxtNt.TransformBy(Matrix3d.Scaling(AvgScl, TxtNt.Location))
                    TxtNt.Location = PntLst(0)
                End Using
                ScleFlg = True
            Case "AcDbPdfReference"
                Using PdfRef As PdfReference = ChkOid.GetObject(OpenMode.ForWrite)
                    ' As with MText, the scale is about the current position, and the position is
                    ' set afterwards.
                    PdfRef.TransformBy(Matrix3d.Scaling(AvgScl, PdfRef.Position))
                    PdfRef.Position = PntLst(0)
                End Using
                ScleFlg = True
            Case "AcDbPoint"
                Using Pntent As DBPoint = ChkOid.GetObject(OpenMode.ForWrite)
                    Pntent.Position = PntLst(0)
                End Using
                ScleFlg = True
            Case "AcDbPolyFaceMesh"
                Using plymsh As PolyFaceMesh = ChkOid.GetObject(OpenMode.ForWrite)
                    Dim Idx As Int32 = 0
                    ' Idx advances only on vertex records, matching the filter in GetPoints. Face
                    ' records are also opened for write but are not changed.
                    For Each Vtsoid As ObjectId In plymsh
                        Using vtsobj As DBObject = Vtsoid.GetObject(OpenMode.ForWrite)
                            If TypeOf vtsobj Is PolyFaceMeshVertex Then
                                CType(vtsobj, PolyFaceMeshVertex).Position = PntLst(Idx)
                                Idx += 1
                            End If
                        End Using
                    Next
                End Using
                ScleFlg = True
            Case "AcDbPolygonMesh"
                Using plymsh As PolygonMesh = ChkOid.GetObject(OpenMode.ForWrite)
                    ' Only simple meshes are written, using the same vertex-only counter as
                    ' GetPoints. This case returns False.
                    If plymsh.PolyMeshType = PolyMeshType.SimpleMesh Then
                        Dim Idx As Int32 = 0
                        For Each Vtsoid As ObjectId In plymsh
                            Dim vtsobj As Entity = Vtsoid.GetObject(OpenMode.ForWrite)
                            If TypeOf vtsobj Is PolygonMeshVertex Then
                                Dim vrtex As PolygonMeshVertex = vtsobj
                                vrtex.Position = PntLst(Idx)
                                Idx += 1
                            End If
                        Next
                    End If
                End Using
            Case "AcDbPolyline"
                Using entpl As Polyline = ChkOid.GetObject(OpenMode.ForWrite)
                    ' The loop is driven by PntLst.Count rather than by the polyline's vertex
                    ' count, and it writes only X and Y.
                    For idx As Int32 = 0 To PntLst.Count - 1
                        entpl.SetPointAt(idx, New Point2d(PntLst(idx).X, PntLst(idx).Y))
                    Next
                    ' A lightweight polyline has one elevation, taken here from the Z of the first
                    ' point.
                    entpl.Elevation = PntLst(0).Z
                    ' Only a positive constant width is scaled: a width of 2 with AvgScl 1.5
                    ' becomes 3, and a width of 0 stays 0.
                    If entpl.ConstantWidth > 0 Then
                        entpl.ConstantWidth *= AvgScl
                    End If
                End Using
                ScleFlg = True
            Case "AcDb2dPolyline"
                Using pline2d As Polyline2d = ChkOid.GetObject(OpenMode.ForWrite)
                    Dim VrtCnt As Int32 = 0
                    For Each vertId As ObjectId In pline2d
                        ' VrtCnt advances on every vertex id, whether erased or not.
                        If Not vertId.IsErased Then
                            Using vert2d As Vertex2d = vertId.GetObject(OpenMode.ForWrite)
                                vert2d.Position = PntLst(VrtCnt)
                            End Using
                        End If
                        VrtCnt += 1
                    Next
                    ' The width is scaled without a check; a zero width stays zero.
                    pline2d.ConstantWidth *= AvgScl
                End Using
                ScleFlg = True
            Case "AcDb3dPolyline"
                Using pline3d As Polyline3d = ChkOid.GetObject(OpenMode.ForWrite)
                    Dim VrtCnt As Int32 = 0
                    For Each vertId As ObjectId In pline3d
                        If Not vertId.IsErased Then
                            Using vert3d As PolylineVertex3d = vertId.GetObject(OpenMode.ForWrite)
                                vert3d.Position = PntLst(VrtCnt)
                            End Using
                        End If
                        VrtCnt += 1
                    Next
                End Using
                ScleFlg = True
            Case "AcDbRasterImage"
                Using ImgObj As RasterImage = ChkOid.GetObject(OpenMode.ForWrite)
                    ' The rotation is the angle from the origin corner (0) to the width-side
                    ' corner (3). The width is the distance from 0 to 3, and the height is the
                    ' distance from 0 to 1.
                    ImgObj.Rotation = PntLst(0).AngleMath(PntLst(3))
                    Dim ImgWdth As Double = PntLst(0).Distance(PntLst(3), False)
                    Dim ImgHght As Double = PntLst(0).Distance(PntLst(1), False)
                    Dim imgOri As Point3d = PntLst(0)
                    Dim imgUpv, imgVpv As Vector3d
                    ' The U and V vectors are the width and height along the axes, rotated by the
                    ' rotation stored on the image. For example, with a rotation of π/2, a width
                    ' of 4 and a height of 2, U becomes (0,4) and V becomes (-2,0).
                    If ImgObj.Rotation = 0 Then
                        imgUpv = New Vector3d(ImgWdth, 0, 0)
                        imgVpv = New Vector3d(0, ImgHght, 0)
                    Else
                        Dim ImgXX As Double = (Math.Cos(ImgObj.Rotation) * ImgWdth) - (Math.Sin(ImgObj.Rotation) * 0)
                        Dim ImgYY As Double = (Math.Sin(ImgObj.Rotation) * ImgWdth) + (Math.Cos(ImgObj.Rotation) * 0)
                        imgUpv = New Vector3d(ImgXX, ImgYY, 0)
                        ImgXX = (Math.Cos(ImgObj.Rotation) * 0) - (Math.Sin(ImgObj.Rotation) * ImgHght)
                        ImgYY = (Math.Sin(ImgObj.Rotation) * 0) + (Math.Cos(ImgObj.Rotation) * ImgHght)
                        imgVpv = New Vector3d(ImgXX, ImgYY, 0)
                    End If
                    ' The lengths of U and V set the image's size in drawing units, so the
                    ' orientation carries both the move and the scale.
                    ImgObj.Orientation = New CoordinateSystem3d(imgOri, imgUpv, imgVpv)
                End Using
                ScleFlg = True
            Case "AcDbSolid"
                Using Entsol As Solid = ChkOid.GetObject(OpenMode.ForWrite)
                    ' Four corners are written, indices 0 to 3.
                    For Idx As Int32 = 0 To 3
                        Entsol.SetPointAt(Idx, PntLst(Idx))
                    Next
                End Using
                ScleFlg = True
            Case "AcDbSpline"
                ' Control points are written back, the points GetPoints reads from any spline
                ' that has them. A spline with no control points is left unchanged but still
                ' returns True.
                Using ent As Spline = ChkOid.GetObject(OpenMode.ForWrite)
                    For idx As Int32 = 0 To ent.NumControlPoints - 1
                        ent.SetControlPointAt(idx, PntLst(idx))
                    Next
                End Using
                ScleFlg = True
            Case "AcDbSubDMesh"
                Using subdobj As SubDMesh = ChkOid.GetObject(OpenMode.ForWrite)
                    ' Vertices hands out a copy, so the moved points are written back with the
                    ' mesh's own faces and smoothing level.
                    Dim MshPts As Point3dCollection = subdobj.Vertices
                    ' Only the first PntLst.Count vertices are replaced; any later vertices in the
                    ' copy keep their old positions. This case returns False.
                    For idx As Int32 = 0 To PntLst.Count - 1
                        MshPts(idx) = PntLst(idx)
                    Next
                    subdobj.SetSubDMesh(MshPts, subdobj.FaceArray, subdobj.SmoothLevel)
                End Using
            Case "AcDbText"
                Using txtobj As DBText = ChkOid.GetObject(OpenMode.ForWrite)
                    txtobj.Position = PntLst(0)
                    ' The alignment point is written only for text that is not BaseLeft-justified.
                    If txtobj.Justify <> AttachmentPoint.BaseLeft Then txtobj.AlignmentPoint = PntLst(1)
                    ' The new height is the distance from point 0 to the transformed third point
                    ' from GetPoints. If that distance doubles under the transform, the text
                    ' height doubles.
                    txtobj.Height = PntLst(0).Distance(PntLst(2), False)
                End Using
                ScleFlg = True
        End Select
        ' False is returned for every class name without a case here and for the cases that never
        ' set ScleFlg.
        Return ScleFlg
    End Function

End Module
