' Reads and rewrites the vertices of AutoCAD figures as lists of Vertex3d, each holding a point
' and the bulge of the segment that leaves it, and builds edits on that shared form. GetData turns
' each supported entity type into such a list, and SetData writes an edited list back onto the
' same entity. FigOrigin, FigReverse, FigStraighten and FigJoinSegs each read with GetData, rework
' the list and finish with SetData. GetProperties derives lengths, grades, slopes and elevation
' statistics from the same list. Most writers open objects through the active database's top
' transaction, so the caller must already have one open.
Imports System.Math
Imports DotNetSupp
Imports ExtMath
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports MapWorks.SupExtCurve
Imports MapWorks.SupExtEntity
Imports MapWorks.SupExtObjectId
Imports MapWorks.SupExtPoint3d
Imports DotNetSupp.GenStrings

Public Module GenFigures
    ''' <summary>
    ''' Registered application name under which SetData stores bulges as xdata on 3D polylines and
    ''' their new vertices; it is registered in the database before it is first used.
    ''' </summary>
    Const BulApp As String = "Bulge"

    ''' <summary>
    ''' Comma-separated DXF type names of the figure kinds this module works on.
    ''' </summary>
    Public Const FigSupObj As String = "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"

    ''' <summary>
    ''' Each vertex carries the bulge of the segment to the next vertex, and types without bulges
    ''' leave 0; every call builds new Vertex3d objects, so the caller may change the result freely.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetData(ByVal PrcEntParam As Entity) As List(Of Vertex3d)

        ' A separate transaction reopens the entity by ObjectId from its own database; an entity
        ' in no database (a copy, such as SupExtPolyline.Reverse gives) is read as it is. A
        ' non-Entity gives Nothing, and an unlisted type gives an empty list.
        Using Trn As Transaction = If(PrcEntParam.Database, SupExtDatabase.ActDbs).TransactionManager.StartTransaction()
            Dim Ent As Entity = If(PrcEntParam.Database Is Nothing, PrcEntParam, TryCast(Trn.GetObject(PrcEntParam.ObjectId, OpenMode.ForRead), Entity))

            Dim FigLst As List(Of Vertex3d) = New List(Of Vertex3d)

            Select Case True
                Case Ent Is Nothing
                    FigLst = Nothing

                Case TypeOf Ent Is Arc
                    Dim Arc As Arc = DirectCast(Ent, Arc)

                    ' An arc gives two vertices: the start with the arc's bulge and the end with
                    ' bulge 0.
                    FigLst.Add(New Vertex3d(Arc.StartPoint, SupExtArc.Bulge(Arc)))
                    FigLst.Add(New Vertex3d(Arc.EndPoint))

                Case TypeOf Ent Is Circle
                    Dim Cir As Circle = DirectCast(Ent, Circle)
                    ' tan(π/4) = 1 is the bulge of a half circle, so the bottom and top points,
                    ' each with bulge 1, make two semicircles that trace the whole circle; Z is
                    ' set to 0 rather than to the circle's own elevation.
                    Dim Blg As Double = Math.Tan(Math.PI / 4)

                    FigLst.Add(New Vertex3d(New Point3d(Cir.Center.X, Cir.Center.Y - Cir.Radius, 0), Blg))
                    FigLst.Add(New Vertex3d(New Point3d(Cir.Center.X, Cir.Center.Y + Cir.Radius, 0), Blg))

                Case TypeOf Ent Is Face
                    ' Only the distinct corners are listed, so a three-sided face gives three
                    ' vertices.
                    Dim Pnts = SupExtFace.UniquePoints(DirectCast(Ent, Face))
                    For Each Pnt As Point3d In Pnts
                        FigLst.Add(New Vertex3d(Pnt))
                    Next

                Case TypeOf Ent Is Mline
                    Dim Mli = DirectCast(Ent, Mline)
                    ' Mline vertices give points only, and their bulges stay 0.
                    For Idx As Integer = 0 To Mli.NumberOfVertices - 1
                        FigLst.Add(New Vertex3d(Mli.VertexAt(Idx)))
                    Next

                Case TypeOf Ent Is Line
                    Dim Lin As Line = DirectCast(Ent, Line)

                    FigLst.Add(New Vertex3d(Lin.StartPoint))
                    FigLst.Add(New Vertex3d(Lin.EndPoint))

                Case TypeOf Ent Is Polyline
                    Dim Ply As Polyline = DirectCast(Ent, Polyline)
                    For Idx As Integer = 0 To Ply.NumberOfVertices - 1
                        ' Lightweight polyline vertices keep their bulge, and GetPoint3dAt gives
                        ' each vertex in 3D at the polyline's elevation.
                        FigLst.Add(New Vertex3d(Ply.GetPoint3dAt(Idx), Ply.GetBulgeAt(Idx)))
                    Next

                Case TypeOf Ent Is Polyline2d
                    Dim Ply2d As Polyline2d = DirectCast(Ent, Polyline2d)
                    ' Vertices are reached by ObjectId through this transaction and erased ones
                    ' are skipped; bulges are not read, so every vertex here has bulge 0.
                    For Each Oid As ObjectId In Ply2d
                        Dim Vtx2d As Vertex2d

                        If Not Oid.IsErased Then
                            Vtx2d = DirectCast(Trn.GetObject(Oid, OpenMode.ForRead), Vertex2d)
                            FigLst.Add(New Vertex3d(Vtx2d.Position))
                        End If
                    Next

                Case TypeOf Ent Is Polyline3d
                    Dim Ply3d As Polyline3d = DirectCast(Ent, Polyline3d)
                    ' As for 2D polylines, erased vertices are skipped and each position becomes a
                    ' bulge-free vertex.
                    For Each Oid As ObjectId In Ply3d
                        Dim Vtx3d As PolylineVertex3d

                        If Not Oid.IsErased Then
                            Vtx3d = DirectCast(Trn.GetObject(Oid, OpenMode.ForRead), PolylineVertex3d)
                            FigLst.Add(New Vertex3d(Vtx3d.Position))
                        End If
                    Next

                Case TypeOf Ent Is Solid
                    Dim Sld As Solid = DirectCast(Ent, Solid)

                    ' Corners are read in the order 0, 1, 3, 2, so the last two stored corners are
                    ' swapped and the list walks around the outline.
                    FigLst.Add(New Vertex3d(Sld.GetPointAt(0)))
                    FigLst.Add(New Vertex3d(Sld.GetPointAt(1)))
                    FigLst.Add(New Vertex3d(Sld.GetPointAt(3)))
                    FigLst.Add(New Vertex3d(Sld.GetPointAt(2)))

                Case TypeOf Ent Is Spline
                    Dim Spl = DirectCast(Ent, Spline)

                    ' With fit data the listed points lie on the curve; otherwise control points
                    ' are used, and these generally lie off it.
                    If Spl.HasFitData Then
                        For Idx As Integer = 0 To Spl.NumFitPoints - 1
                            FigLst.Add(New Vertex3d(Spl.GetFitPointAt(Idx)))
                        Next
                    Else
                        For Idx As Integer = 0 To Spl.NumControlPoints - 1
                            FigLst.Add(New Vertex3d(Spl.GetControlPointAt(Idx)))
                        Next
                    End If

                    ' Bulges are estimated per spline span: the span's chord is compared with the
                    ' spline point at the mid parameter. For a circular arc, bulge = sagitta /
                    ' (chord / 2). For example, chord 10 with the curve 2.5 off the chord midpoint
                    ' gives 0.5. The last vertex keeps bulge 0, and with fewer than two points the
                    ' loop does not run. Control points are not on the curve, so they keep bulge 0.
                    If Spl.HasFitData Then
                    For Idx As Integer = 0 To FigLst.Count - 2
                        Dim BegPnt As Point3d = FigLst(Idx + 0).Point
                        Dim BegPar As Double = Spl.GetParameterAtPoint(BegPnt)
                        Dim EndPnt As Point3d = FigLst(Idx + 1).Point
                        Dim EndPar As Double = Spl.GetParameterAtPoint(EndPnt)

                        Dim MidPar As Double = (BegPar + EndPar) / 2
                        Dim HfwPnt As Point3d = HalfWayTo(BegPnt, EndPnt)
                        Dim MidPnt As Point3d = Spl.GetPointAtParameter(MidPar)

                        Dim ChdLen As Double = Distance(BegPnt, EndPnt)
                        Dim SecLen As Double = Distance(HfwPnt, MidPnt)
                        Dim BlgVal As Double = SecLen / (ChdLen / 2)

                        ' The bulge's sign follows the side of the chord on which the mid point
                        ' lies; on the negative side of WhichSide the value goes through
                        ' GenDouble.Inverted, the same call FigReverse uses when a segment's
                        ' direction flips.
                        If WhichSide(MidPnt, BegPnt, EndPnt) < 0 Then
                            BlgVal = GenDouble.Inverted(BlgVal)
                        End If

                        FigLst(Idx).Bulge = BlgVal
                    Next
                    End If

                Case TypeOf Ent Is Trace
                    Dim Trc As Trace = DirectCast(Ent, Trace)

                    FigLst.Add(New Vertex3d(Trc.GetPointAt(0)))
                    FigLst.Add(New Vertex3d(Trc.GetPointAt(1)))
                    ' Traces are read in the same swapped corner order as solids.
                    FigLst.Add(New Vertex3d(Trc.GetPointAt(3)))
                    FigLst.Add(New Vertex3d(Trc.GetPointAt(2)))
            End Select

            GetData = FigLst
        End Using
    End Function

    ''' <summary>
    ''' The default name is the handle in hexadecimal with an empty description; for example, handle
    ''' 255 gives "FF". Block references and raster images take their Name. Other entities take NAME
    ''' and DESC from their DSMW_XDATA extended data, and each key that is present replaces only its
    ''' own part of the default.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetNameDesc(ByVal ChkEnt As Entity) As StringPair
        Dim Val As Long = ChkEnt.ObjectId.Handle.Value

        GetNameDesc = New StringPair(Val.ToString("X"), "")

        ' The DXF class name picks the case, so an entity reporting any other class name falls
        ' through to the xdata lookup.
        Select Case ChkEnt.ObjectId.ObjectClass.Name
            Case "AcDbBlockReference"
                Dim InsBll As BlockReference = DirectCast(ChkEnt, BlockReference)
                GetNameDesc = New StringPair(InsBll.Name(), "")
            Case "AcDbRasterImage"
                Dim InsImg As RasterImage = DirectCast(ChkEnt, RasterImage)
                GetNameDesc = New StringPair(InsImg.Name(), "")
            Case Else
                Dim ChkXdt As Dictionary(Of String, String) = SupExtEntity.GetExtended(ChkEnt, "DSMW_XDATA")
                ' Each value is taken when present.
                If ChkXdt.ContainsKey("NAME") Then
                    GetNameDesc.Item1 = ChkXdt("NAME")
                End If
                If ChkXdt.ContainsKey("DESC") Then
                    GetNameDesc.Item2 = ChkXdt("DESC")
                End If
        End Select
    End Function

    ''' <summary>
    ''' Walks each segment of the GetData list and measures its flat and sloped length, as a
    ''' circular arc through the segment's midpoint when it has a bulge. From the rise between the
    ''' segment's ends it derives grade in percent, slope in degrees and run-to-rise ratio.
    ''' Averages, minima and maxima treat all segments alike, while the Wgt values weight each
    ''' segment by its flat length. The entity must give at least one vertex.
    ''' </summary>
    Public Function GetProperties(ByVal PrcEnt As Entity) As Dictionary(Of String, Object)
        GetProperties = New Dictionary(Of String, Object)

        Dim GrdLst As List(Of Double) = New List(Of Double)
        Dim SlpLst As List(Of Double) = New List(Of Double)
        Dim RatLst As List(Of Double) = New List(Of Double)

        Dim VtxLst As List(Of Vertex3d) = GetData(PrcEnt)
        ' MdpLst is indexed by segment, and only bulged segments read from it.
        Dim MdpLst As List(Of Point3d) = MidPoints(PrcEnt)

        Dim LenFlt As Double = 0
        Dim LenSlp As Double = 0
        Dim SlpWgt As Double = 0
        Dim RatWgt As Double = 0
        Dim GrdWgt As Double = 0

        For Idx As Integer = 0 To VtxLst.Count - 2
            Dim BegPnt As Point3d = VtxLst(Idx + 0).Point
            Dim EndPnt As Point3d = VtxLst(Idx + 1).Point

            Dim Ln2d As Double
            Dim Ln3d As Double

            ' A bulged segment is measured as the circular arc through its two ends and
            ' MdpLst(Idx); a straight segment is measured by distance.
            If VtxLst(Idx).Bulge <> 0 Then
                Using Arc As New CircularArc3d(BegPnt, MdpLst(Idx), EndPnt)
                    Ln2d = Arc.ArcLength2D()
                    Ln3d = Arc.ArcLength3D()
                End Using
            Else
                Ln2d = Distance(BegPnt, EndPnt)
                Ln3d = Distance(BegPnt, EndPnt, True)
            End If

            LenFlt += Ln2d
            LenSlp += Ln3d

            Dim Ovr As Double = EndPnt.Z - BegPnt.Z
            ' Example: a segment 10 long in plan that rises 1 gives grade 1/10·100 = 10, slope
            ' atan(0.1) ≈ 5.71 degrees and ratio 10/1 = 10. A vertical segment (Ln2d 0) gets grade
            ' and slope 0, and a level one gets ratio 0.
            Dim Grd As Double = IIf(Ln2d > 0, Ovr / Ln2d * 100, 0)
            Dim Slp As Double = IIf(Ln2d > 0, Rad2Deg(Atan(Ovr / Ln2d)), 0)
            Dim Rat As Double = IIf(Not Ovr = 0, Abs(Ln2d) / Abs(Ovr), 0)

            ' GrdWgt sums grade times flat length. For segments of 10 at grade 10 and 30 at grade
            ' 2 this gives 10×10 + 2×30 = 160, and the total flat length 40 is its divisor in
            ' GenDouble.DivideBy.
            GrdWgt += Grd * Ln2d
            RatWgt += Rat * Ln2d
            SlpWgt += Slp * Ln2d

            GrdLst.Add(Grd)
            RatLst.Add(Rat)
            SlpLst.Add(Slp)
        Next

        Dim NamDes = GetNameDesc(PrcEnt)

        'NOTE: This must be here and here only!
        Dim FigOvr As Double = VtxLst(VtxLst.Count - 1).Point.Z - VtxLst(0).Point.Z

        GetProperties.Add("AreFlt", SupExtEntity.Area2D(PrcEnt))
        ' Elevation statistics use the Z of every vertex, with all vertices counted alike whatever
        ' the lengths of their segments.
        GetProperties.Add("ElvAvg", GenDouble.Average(Vertex3dList.Elevations(VtxLst)))
        GetProperties.Add("ElvMax", GenDouble.Maximum(Vertex3dList.Elevations(VtxLst)))
        GetProperties.Add("ElvMin", GenDouble.Minimum(Vertex3dList.Elevations(VtxLst)))
        GetProperties.Add("ElvMed", GenDouble.Median(Vertex3dList.Elevations(VtxLst)))
        GetProperties.Add("FigCls", SupExtEntity.IsClosed(PrcEnt))
        GetProperties.Add("FigDes", NamDes.Item2)
        GetProperties.Add("FigNam", NamDes.Item1)
        GetProperties.Add("GrdAvg", GenDouble.Average(GrdLst))
        GetProperties.Add("GrdMax", GenDouble.Maximum(GrdLst))
        GetProperties.Add("GrdMin", GenDouble.Minimum(GrdLst))
        GetProperties.Add("GrdOvr", IIf(LenFlt > 0, FigOvr / LenFlt * 100, 0))
        GetProperties.Add("GrdWgt", GenDouble.DivideBy(GrdWgt, LenFlt))
        ' The stored LenFlt and LenSlp entries come from Length2D and Length3D of the entity
        ' itself, while the overall and weighted values divide by the LenFlt summed in the loop.
        GetProperties.Add("LenFlt", SupExtCurve.Length2D(PrcEnt))
        GetProperties.Add("LenSlp", Length3D(PrcEnt))
        GetProperties.Add("RatAvg", GenDouble.Average(RatLst))
        GetProperties.Add("RatMax", GenDouble.Maximum(RatLst))
        GetProperties.Add("RatMin", GenDouble.Minimum(RatLst))
        GetProperties.Add("RatOvr", IIf(Not FigOvr = 0, Abs(LenFlt) / Abs(FigOvr), 0))
        GetProperties.Add("RatWgt", GenDouble.DivideBy(RatWgt, LenFlt))
        GetProperties.Add("SlpAvg", GenDouble.Average(SlpLst))
        GetProperties.Add("SlpMax", GenDouble.Maximum(SlpLst))
        GetProperties.Add("SlpMin", GenDouble.Minimum(SlpLst))
        GetProperties.Add("SlpOvr", IIf(LenFlt > 0, Rad2Deg(Atan(FigOvr / LenFlt)), 0))
        GetProperties.Add("SlpWgt", GenDouble.DivideBy(SlpWgt, LenFlt))
        GetProperties.Add("VtxCnt", VtxLst.Count)
        GetProperties.Add("VtxClk", SupExtPoint3d.Clockwise(Vertex3dList.Points(VtxLst)))
    End Function

    ''' <summary>
    ''' Writes a GetData-style list back onto the entity, choosing the case by .NET type name. Types
    ''' without a case, such as Polyline2d, Circle and Face, are left unchanged. The entity is
    ''' upgraded to write first, and the list must hold as many vertices as each case reads.
    ''' </summary>
    Public Function SetData(ByVal PrcEnt As Entity, ByVal VtxLst As List(Of Vertex3d)) As Boolean
        ' Only the Polyline3d case uses CurTrn, to register the vertices it creates; that case
        ' needs a transaction already open on the active database.
        Dim CurTrn As Transaction = ActDbs.TransactionManager.TopTransaction
        SetData = False

        If Not PrcEnt.IsWriteEnabled Then
            PrcEnt.UpgradeOpen()
        End If

        Select Case PrcEnt.GetType.Name
            Case "Arc"
                Dim Arc = DirectCast(PrcEnt, Arc)

                ' The new arc runs from the first vertex to the second through the old arc's
                ' midpoint, so its ends move while it keeps passing through that midpoint; bulges
                ' in the list are not used.
                Using Cir As New CircularArc3d(VtxLst(0).Point, SupExtArc.MidPoint(Arc), VtxLst(1).Point)
                    Using ArcNew As Arc = Cir.ToArc2D
                        Arc.Center = ArcNew.Center
                        Arc.Radius = ArcNew.Radius
                        Arc.StartAngle = ArcNew.StartAngle
                        Arc.EndAngle = ArcNew.EndAngle
                    End Using
                End Using

            Case "Line"
                Dim Lin As Line = DirectCast(PrcEnt, Line)
                Lin.StartPoint = VtxLst(0).Point
                Lin.EndPoint = VtxLst(1).Point

            Case "Mline"
                Dim Mli = DirectCast(PrcEnt, Mline)

                ' Diff > 0 means the Mline has surplus vertices, which are removed from the end.
                ' Diff < 0 appends segments at the default Point3d, which the move loop below then
                ' overwrites. For example, 5 vertices and a 3-item list give Diff 2 and two
                ' removals.
                Dim Diff As Integer = Mli.NumberOfVertices - VtxLst.Count

                For Idx As Integer = 1 To Abs(Diff)
                    If Diff > 0 Then
                        Mli.RemoveLastSegment(Mli.VertexAt(Mli.NumberOfVertices - 1))
                    ElseIf Diff < 0 Then
                        Mli.AppendSegment(Nothing)
                    End If
                Next

                For Idx As Integer = 0 To Mli.NumberOfVertices - 1
                    Mli.MoveVertexAt(Idx, VtxLst(Idx).Point)
                Next

                SupExtEntity.Update(Mli)

            Case "Polyline"
                Dim Ply As Polyline = DirectCast(PrcEnt, Polyline)

                ' Counts are matched the same way here. For example, 2 vertices and a 4-item list
                ' give Diff -2, which inserts two placeholders at index 0; every vertex is then
                ' overwritten in order, so where the placeholders go has no effect.
                Dim Diff As Integer = Ply.NumberOfVertices - VtxLst.Count

                For Idx As Integer = 1 To Abs(Diff)
                    If Diff > 0 Then
                        Ply.RemoveVertexAt(Ply.NumberOfVertices - 1)
                    ElseIf Diff < 0 Then
                        Ply.AddVertexAt(0, Nothing, Nothing, Nothing, Nothing)
                    End If
                Next

                For Idx As Integer = 0 To VtxLst.Count - 1
                    ' Points are written in 2D, so list Z values are dropped and the polyline
                    ' keeps its single elevation.
                    Ply.SetPointAt(Idx, SupExtPoint3d.To2D(VtxLst(Idx).Point))
                    Ply.SetBulgeAt(Idx, VtxLst(Idx).Bulge)
                Next

                'NOTE: This was added to perfectly align with DXF output when closing polygons!
                If Not Ply.Closed AndAlso FuzzEquals(Ply.EndPoint, Ply.StartPoint) Then
                    ' For example, an open square listed as five vertices, the fifth equal to the
                    ' first within tolerance, becomes a closed four-vertex polyline whose closing
                    ' segment takes the bulge set on the fourth vertex.
                    Ply.RemoveVertexAt(Ply.NumberOfVertices - 1)
                    Ply.Closed = True
                End If

            Case "Polyline3d"
                Dim Ply3d As Polyline3d = DirectCast(PrcEnt, Polyline3d)
                Dim VtxRes As ResultBuffer
                Dim VtxDbs As Database

                ' When any bulge is present, the polyline is tagged with the Bulge application and
                ' a "1.0" string, and each new vertex below carries its own bulge as a real,
                ' because a 3D polyline vertex stores no bulge itself.
                If Vertex3dList.HasBulges(VtxLst) Then
                    VtxDbs = ActDbs()
                    RegAppAdd(VtxDbs, BulApp)

                    VtxRes = New ResultBuffer
                    VtxRes.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, BulApp))
                    VtxRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "1.0"))
                    Ply3d.XData = VtxRes
                End If

                ' All current vertices are erased and the list is appended as new ones, so the
                ' vertex count ends equal to the list's.
                For Each Oid As ObjectId In Ply3d
                    If Not Oid.IsErased Then
                        Using Ply3dVtx As PolylineVertex3d = DirectCast(Oid.GetObject(OpenMode.ForWrite), PolylineVertex3d)
                            Ply3dVtx.Erase()
                        End Using
                    End If
                Next

                For Each Vtx As Vertex3d In VtxLst
                    Using PolVtx As PolylineVertex3d = New PolylineVertex3d
                        PolVtx.Position = Vtx.Point
                        PolVtx.Color = Ply3d.Color

                        If Vertex3dList.HasBulges(VtxLst) Then
                            Dim BetRes = New ResultBuffer
                            BetRes.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, BulApp))
                            BetRes.Add(New TypedValue(DxfCode.ExtendedDataReal, Vtx.Bulge))
                            PolVtx.XData = BetRes
                        End If

                        Ply3d.AppendVertex(PolVtx)
                        ' The polyline takes the new vertex through AppendVertex first, and only
                        ' then is the transaction told of it, the usual order for subentities.
                        CurTrn.AddNewlyCreatedDBObject(PolVtx, True)
                    End Using
                Next
            Case "Spline"
                Dim Spl = DirectCast(PrcEnt, Spline)

                ' Fit points are replaced only when the counts match; otherwise the spline is left
                ' as it is.
                If Spl.NumFitPoints = VtxLst.Count Then
                    For VtxIdx As Integer = 0 To Spl.NumFitPoints - 1
                        Spl.SetFitPointAt(VtxIdx, VtxLst(VtxIdx).Point)
                    Next
                End If
        End Select
    End Function

    ''' <summary>
    ''' Changes only elevations: each vertex, in the order GetData lists it, takes the Z at the same
    ''' index of ElvLst, so the list must be at least that long. A lightweight polyline has a single
    ''' elevation and takes GenDouble.Average of the whole list instead. Arcs, circles and
    ''' Polyline2d match no case and stay unchanged.
    ''' </summary>
    Public Function SetElevList(ByVal PrcEnt As Entity, ByVal ElvLst As List(Of Double)) As Boolean
        SetElevList = False

        'NOTE: We have to upgrade the entity open to write.
        If Not PrcEnt.IsWriteEnabled Then
            PrcEnt.UpgradeOpen()
        End If

        Select Case PrcEnt.GetType.Name
            Case "Face"
                Dim Fce As Face = DirectCast(PrcEnt, Face)
                Dim Pnts = SupExtFace.UniquePoints(Fce)
                ' Each of the four stored corners is matched to its position among the unique
                ' points, so corners that repeat a point get the same elevation; for example, a
                ' triangle stored as A, B, C, C takes ElvLst(2) for both of the last corners.
                For VtxIdx As Short = 0 To 3
                    Dim VtxPnt As Point3d = Fce.GetVertexAt(VtxIdx)
                    Dim PntIdx As Integer = 0
                    For Each Pnt As Point3d In Pnts
                        If Pnt.IsEqualTo(VtxPnt) Then
                            SetElevAbsolute(VtxPnt, ElvLst(PntIdx))
                            Exit For
                        End If
                        PntIdx += 1
                    Next
                    Fce.SetVertexAt(VtxIdx, VtxPnt)
                Next

            Case "Line"
                Dim Lin As Line = DirectCast(PrcEnt, Line)
                Dim LinPnt As Point3d = Lin.StartPoint
                SetElevAbsolute(LinPnt, ElvLst(0))
                Lin.StartPoint = LinPnt
                LinPnt = Lin.EndPoint
                SetElevAbsolute(LinPnt, ElvLst(1))
                Lin.EndPoint = LinPnt

            Case "Mline"
                Dim Mli = DirectCast(PrcEnt, Mline)
                Dim VtxPnt As Point3d
                For Idx As Integer = 0 To Mli.NumberOfVertices - 1
                    VtxPnt = Mli.VertexAt(Idx)
                    SetElevAbsolute(VtxPnt, ElvLst(Idx))
                    Mli.MoveVertexAt(Idx, VtxPnt)
                Next

            Case "Polyline"
                Dim Ply = DirectCast(PrcEnt, Polyline)
                Ply.Elevation = GenDouble.Average(ElvLst)

            Case "Polyline3d"
                ' Idx counts only live vertices, which keeps it aligned with GetData, since
                ' GetData skips erased vertices too.
                Dim Idx As Integer = 0
                Dim Ply3d As Polyline3d = DirectCast(PrcEnt, Polyline3d)
                Dim VtxPnt As Point3d

                For Each Oid As ObjectId In Ply3d
                    If Not Oid.IsErased Then
                        Dim PlyVtx As PolylineVertex3d = DirectCast(Oid.GetObject(OpenMode.ForWrite), PolylineVertex3d)
                        VtxPnt = PlyVtx.Position
                        SetElevAbsolute(VtxPnt, ElvLst(Idx))
                        PlyVtx.Position = VtxPnt
                        Idx += 1
                    End If
                Next

            Case "Spline"
                Dim Spl = DirectCast(PrcEnt, Spline)

                If Spl.NumFitPoints = ElvLst.Count Then
                    For VtxIdx As Integer = 0 To Spl.NumFitPoints - 1
                        Dim SplPnt As Point3d = Spl.GetFitPointAt(VtxIdx)
                        SetElevAbsolute(SplPnt, ElvLst(VtxIdx))
                        Spl.SetFitPointAt(VtxIdx, SplPnt)
                    Next
                End If
        End Select
    End Function

    ''' <summary>
    ''' Round-trips the DSMW_XDATA dictionary: reads it, puts NAME and DESC from the pair in through
    ''' SupGenDictionary.TrySetValue, and writes the whole dictionary back, so other keys read from
    ''' it go back with it.
    ''' </summary>
    Public Sub SetNameDesc(ByVal ChkEnt As Entity, ByVal NamDes As StringPair)
        Dim EntNam As String = ChkEnt.ObjectId.ObjectClass.Name

        'NOTE: Setup the extension dictionary.
        Dim ChkXdt As Dictionary(Of String, String) = SupExtEntity.GetExtended(ChkEnt, "DSMW_XDATA")

        'NOTE: Get or set the name from the extension dictionary.
        SupGenDictionary.TrySetValue(ChkXdt, "NAME", NamDes.Item1)
        SupGenDictionary.TrySetValue(ChkXdt, "DESC", NamDes.Item2)

        'NOTE: Store the dictionary back to the extension dictionary.
        SupExtEntity.SetExtended(ChkEnt, ChkXdt, "DSMW_XDATA")
    End Sub

    ''' <summary>
    ''' Closes an open figure through the caller's top transaction; figures already closed are left
    ''' alone. Without BldCls only the closed flag is set, so the closing segment runs straight from
    ''' the last vertex to the first. With BldCls, a point from SupExtPolyline.PolyBldgClose is
    ''' added first, and the figure is closed only when that point is valid. Splines are handled
    ''' only without BldCls.
    ''' </summary>
    Public Sub FigClose(ByVal FigOid As ObjectId, Optional ByVal BldCls As Boolean = False)
        Dim CurTrn As Transaction = ActDbs.TransactionManager.TopTransaction
        Dim FigEnt As Entity = DirectCast(CurTrn.GetObject(FigOid, OpenMode.ForWrite), Entity)

        If Not SupExtEntity.IsClosed(FigEnt) Then
            If BldCls Then
                Dim BldPnt As Point3d = SupExtPolyline.PolyBldgClose(Vertex3dList.Points(GetData(FigEnt)))

                If SupExtPoint3d.IsValid(BldPnt) Then
                    Select Case FigEnt.GetType.Name
                        Case "Mline"
                            Dim Mli = DirectCast(FigEnt, Mline)
                            Mli.AppendSegment(BldPnt)
                            Mli.IsClosed = True

                        Case "Polyline"
                            Dim Ply = DirectCast(FigEnt, Polyline)
                            Ply.AddVertexAt(Ply.NumberOfVertices, SupExtPoint3d.To2D(BldPnt), 0, 0, 0)
                            Ply.Closed = True

                        Case "Polyline2d"
                            Dim Ply2d = DirectCast(FigEnt, Polyline2d)

                            ' The new vertex copies the polyline's properties, is appended, and is
                            ' then handed to the transaction, in the same order as in SetData.
                            Using Vtx2d As Vertex2d = New Vertex2d
                                Vtx2d.SetPropertiesFrom(Ply2d)
                                Vtx2d.Position = BldPnt
                                Ply2d.AppendVertex(Vtx2d)
                                CurTrn.AddNewlyCreatedDBObject(Vtx2d, True)
                            End Using

                            Ply2d.Closed = True

                        Case "Polyline3d"
                            Dim Ply3d = DirectCast(FigEnt, Polyline3d)

                            Using Vtx3d As PolylineVertex3d = New PolylineVertex3d
                                Vtx3d.SetPropertiesFrom(Ply3d)
                                Vtx3d.Position = BldPnt
                                Ply3d.AppendVertex(Vtx3d)
                                CurTrn.AddNewlyCreatedDBObject(Vtx3d, True)
                            End Using

                            Ply3d.Closed = True
                    End Select
                End If
            Else
                Select Case FigEnt.GetType.Name
                    Case "Mline"
                        Dim Mli = DirectCast(FigEnt, Mline)
                        Mli.IsClosed = True

                    Case "Polyline"
                        Dim Ply = DirectCast(FigEnt, Polyline)
                        Ply.Closed = True

                    Case "Polyline2d"
                        Dim Ply2d = DirectCast(FigEnt, Polyline2d)
                        Ply2d.Closed = True

                    Case "Polyline3d"
                        Dim Ply3d = DirectCast(FigEnt, Polyline3d)
                        Ply3d.Closed = True

                    Case "Spline"
                        ' The spline is returned to read before the editor command is run against
                        ' it, since closing a spline goes through a command built from its
                        ' ObjectId rather than through a property.
                        FigEnt.DowngradeOpen()

                        Using ResBuf As New ResultBuffer()
                            ResBuf.Add(New TypedValue(5005, "_SPLINEDIT"))
                            ResBuf.Add(New TypedValue(5006, FigOid))
                            ResBuf.Add(New TypedValue(5005, "_C"))
                            ResBuf.Add(New TypedValue(5005, ""))
                            SupExtEditor.RunCommand(ResBuf)
                        End Using
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chains figures greedily wherever their ends lie within MaxGap. Each pass takes the first id
    ''' left in ChkLst as the seed and scans the rest once, in order, merging every figure that
    ''' meets the chain's current ends into the seed's vertex list. A seed that gained anything is
    ''' rewritten with SetData, its merged figures are erased, and its id is returned. Seeds that
    ''' join nothing are dropped and not returned, and ChkLst is empty when the call ends.
    ''' </summary>
    Public Function FigJoinSegs(ByVal ChkLst As List(Of ObjectId), ByVal MaxGap As Double, ByVal ConMth As String) As List(Of ObjectId)
        FigJoinSegs = New List(Of ObjectId)

        While ChkLst.Count > 0
            Dim NewOid As ObjectId = SupExtObjectId.First(ChkLst)
            Dim NewFig As Entity = DirectCast(NewOid.GetObject(OpenMode.ForRead), Entity)
            Dim NewVtx = GetData(NewFig)

            Dim CurCrd As Point3d = First(NewVtx).Point
            Dim CurOvr As Point3d = Last(NewVtx).Point

            Dim AddOid As New List(Of ObjectId)
            Dim AddChk As Boolean = False

            ' The seed leaves ChkLst before the scan, so it is never compared with itself, and the
            ' outer loop ends once every id has served as a seed or been merged.
            ChkLst.Remove(NewOid)

            For Each ChkOid As ObjectId In ChkLst
                Dim AddFig = GetData(DirectCast(ChkOid.GetObject(OpenMode.ForRead), Entity))

                Dim AddCrd = First(AddFig).Point
                Dim AddOvr = Last(AddFig).Point

                Dim ChkDst As Double = Double.MaxValue
                Dim NewDst As Double = 0
                Dim EndPai As String = ""

                ' Four end pairings are tried in the order EB, EE, BB, BE. Each must be within
                ' MaxGap and strictly nearer than the best so far, so on a tie the earlier pairing
                ' wins; for example, gaps of 0.4 for both EB and BE with MaxGap 1 keep EB.
                NewDst = Distance(CurOvr, AddCrd)
                If NewDst < ChkDst AndAlso NewDst <= MaxGap Then
                    ChkDst = NewDst
                    EndPai = "EB"
                End If

                NewDst = Distance(CurOvr, AddOvr)
                If NewDst < ChkDst AndAlso NewDst <= MaxGap Then
                    ChkDst = NewDst
                    EndPai = "EE"
                End If

                NewDst = Distance(CurCrd, AddCrd)
                If NewDst < ChkDst AndAlso NewDst <= MaxGap Then
                    ChkDst = NewDst
                    EndPai = "BB"
                End If

                NewDst = Distance(CurCrd, AddOvr)
                If NewDst < ChkDst AndAlso NewDst <= MaxGap Then
                    ChkDst = NewDst
                    EndPai = "BE"
                End If

                If GenStrings.IsValid(EndPai) Then
                    ' The reversals bring both lists into seed-end-to-candidate-start order: EE
                    ' reverses the candidate, BB reverses the seed, and BE reverses both.
                    Select Case EndPai
                        Case "EB"
                        Case "EE"
                            Vertex3dList.ReverseSegs(AddFig)
                        Case "BB"
                            Vertex3dList.ReverseSegs(NewVtx)
                        Case "BE"
                            Vertex3dList.ReverseSegs(NewVtx)
                            Vertex3dList.ReverseSegs(AddFig)
                    End Select

                    Dim FixPnt As Point3d = Nothing

                    ' A bridging point is made only for figures without bulges. "A" takes the
                    ' midpoint of the gap, and "I" uses the intersection of the two end segments.
                    ' Any other ConMth, or a bulge on either side, leaves FixPnt unset, and the
                    ' ends are then joined as they are.
                    If Not Vertex3dList.HasBulges(NewVtx) AndAlso Not Vertex3dList.HasBulges(AddFig) Then
                        Select Case ConMth
                            Case "A"
                                FixPnt = HalfWayTo(Last(NewVtx).Point, First(AddFig).Point)
                            Case "I"
                                ' Both lines point toward the gap, one from the seed's second-last
                                ' vertex to its last and one from the candidate's second vertex to
                                ' its first. The intersection is accepted only within MaxGap of
                                ' both ends, and each figure needs at least two vertices.
                                Dim OutSP0 As Point3d = NewVtx(NewVtx.Count - 2).Point
                                Dim OutEP0 As Point3d = NewVtx(NewVtx.Count - 1).Point
                                Dim OutSP1 As Point3d = AddFig(1).Point
                                Dim OutEP1 As Point3d = AddFig(0).Point

                                Dim OutPnt As Point3d = Nothing
                                PntIntDirDir(OutSP0, OutEP0, OutSP1, OutEP1, OutPnt)

                                If Distance(OutEP0, OutPnt) <= MaxGap AndAlso Distance(OutEP1, OutPnt) <= MaxGap Then
                                    FixPnt = OutPnt
                                End If
                        End Select
                    End If

                    If SupExtPoint3d.IsValid(FixPnt) Then
                        ' With a bridging point, the seed's last vertex moves there and the
                        ' candidate's first vertex is dropped, so the two ends meet at FixPnt.
                        Last(NewVtx).Point = FixPnt

                        For VtxIdx As Integer = 1 To AddFig.Count - 1
                            NewVtx.Add(AddFig(VtxIdx))
                        Next
                    Else
                        ' The candidate's first vertex will sit at index VtxCnt - 1: on the seed's
                        ' last vertex when the ends coincide, otherwise as a new vertex. For
                        ' example, a 3-vertex seed meeting a candidate at the same point gives
                        ' VtxCnt 3, so the candidate's bulges start at index 2.
                        Dim VtxCnt As Integer = NewVtx.Count
                        If Not FuzzEquals(Last(NewVtx).Point, First(AddFig).Point) Then VtxCnt += 1

                        For VtxIdx As Integer = 0 To AddFig.Count - 1
                            ' Points are copied without bulges, and any point equal to the current
                            ' last one is skipped to avoid duplicates; bulges are then laid on by
                            ' index below.
                            If Not FuzzEquals(Last(NewVtx).Point, AddFig(VtxIdx).Point) Then
                                NewVtx.Add(New Vertex3d(AddFig(VtxIdx).Point))
                            End If
                        Next

                        Dim BldLst As List(Of Double) = Vertex3dList.Bulges(AddFig)

                        If GenDouble.AllZero(BldLst) = False Then
                            For BldIdx As Integer = 0 To BldLst.Count - 1
                                If Not BldLst(BldIdx).Equals(0.0) Then
                                    NewVtx(VtxCnt - 1 + BldIdx).Bulge = BldLst(BldIdx)
                                End If
                            Next
                        End If

                    End If

                    ' The chain's ends are refreshed, so later candidates in the same scan are
                    ' tested against the grown figure; candidates passed over earlier stay in
                    ' ChkLst for later seeds.
                    CurCrd = First(NewVtx).Point
                    CurOvr = Last(NewVtx).Point

                    SupExtObjectId.CheckAdd(AddOid, ChkOid)
                    AddChk = True
                End If
            Next

            If AddChk Then
                SetData(NewFig, NewVtx)
                ' Merged figures are removed from ChkLst and erased only after the scan, because
                ' the For Each loop was enumerating ChkLst and changing it during the scan would
                ' raise an error.
                RemoveList(ChkLst, AddOid)
                ObjectErase(ActDbs, AddOid)
                FigJoinSegs.Add(NewOid)
            End If
        End While
    End Function

    ''' <summary>
    ''' Makes the vertex equal to NewOrg the first one by rotating the list; for example, A, B, C, D
    ''' with NewOrg C becomes C, D, A, B, with each bulge kept on its own vertex. Nothing changes
    ''' when NewOrg is not a vertex or is already first. Contains and IndexOf use Point3d equality,
    ''' not FuzzEquals.
    ''' </summary>
    Public Sub FigOrigin(ByVal FigOid As ObjectId, ByVal NewOrg As Point3d)
        Dim PrcEnt As Entity = DirectCast(FigOid.GetObject(OpenMode.ForWrite), Entity)

        Dim VtxLst As List(Of Vertex3d) = GetData(PrcEnt)
        Dim PntLst As List(Of Point3d) = Vertex3dList.Points(VtxLst)

        If PntLst.Contains(NewOrg) Then
            If PntLst(0).Equals(NewOrg) = False Then
                Dim SetOrg As Integer = PntLst.IndexOf(NewOrg)

                Dim FigLst As List(Of Vertex3d) = New List(Of Vertex3d)

                For VtxIdx As Integer = SetOrg To VtxLst.Count - 1
                    FigLst.Add(VtxLst(VtxIdx))
                Next

                For VtxIdx As Integer = 0 To SetOrg - 1
                    FigLst.Add(VtxLst(VtxIdx))
                Next

                ' With two vertices the rotation runs the single segment backwards, so its bulge
                ' is inverted onto the new first vertex and the last vertex's bulge is cleared.
                If PntLst.Count = 2 Then
                    FigLst(0).Bulge() = GenDouble.Inverted(VtxLst(0).Bulge)
                    FigLst(1).Bulge() = 0
                End If

                SetData(PrcEnt, FigLst)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses the vertex order while keeping each segment's curve. New vertex i takes old point
    ''' n-1-i and the inverted bulge of old vertex n-2-i, which started the same segment in the old
    ''' order. For example, three vertices with bulges b0, b1, b2 get new bulges inv(b1), inv(b0),
    ''' inv(b2).
    ''' </summary>
    Public Sub FigReverse(ByVal FigOid As ObjectId)
        Dim PrcEnt As Entity = DirectCast(FigOid.GetObject(OpenMode.ForWrite), Entity)

        Dim VtxLst As List(Of Vertex3d) = GetData(PrcEnt)
        ' A second GetData call gives separate Vertex3d objects, so writing into VtxNew leaves
        ' untouched the values still to be read from VtxLst.
        Dim VtxNew As List(Of Vertex3d) = GetData(PrcEnt)

        For VtxIdx As Integer = 0 To VtxLst.Count - 1
            VtxNew(VtxIdx).Point = VtxLst(VtxLst.Count - VtxIdx - 1).Point

            If (VtxIdx < VtxLst.Count - 1) Then
                VtxNew(VtxIdx).Bulge = GenDouble.Inverted(VtxLst(VtxLst.Count - VtxIdx - 2).Bulge)
            Else
                VtxNew(VtxIdx).Bulge = GenDouble.Inverted(VtxLst(VtxLst.Count - 1).Bulge)
            End If
        Next

        SetData(PrcEnt, VtxNew)
    End Sub

    ''' <summary>
    ''' Removes every vertex strictly between those at BegPnt and EndPnt, whichever order the two
    ''' points are given in, turning that stretch into one segment. Removal runs from the higher
    ''' index down so the lower indices stay valid; for example, BegIdx 1 and EndIdx 4 remove
    ''' indices 3 and 2. The bulge on the vertex at BegIdx is kept and now applies to the new
    ''' segment.
    ''' </summary>
    Sub FigStraighten(ByVal FigOid As ObjectId, ByVal BegPnt As Point3d, ByVal EndPnt As Point3d)
        Dim FigEnt As Entity = DirectCast(FigOid.GetObject(OpenMode.ForWrite), Entity)

        Dim VtxLst As List(Of Vertex3d) = GetData(FigEnt)

        Dim BegIdx As Integer = Vertex3dList.IndexOf(VtxLst, BegPnt)
        Dim EndIdx As Integer = Vertex3dList.IndexOf(VtxLst, EndPnt)

        If BegIdx > EndIdx Then
            SwapWith(BegPnt, EndPnt)
            SwapWith(BegIdx, EndIdx)
        End If

        For VtxIdx As Integer = EndIdx - 1 To BegIdx + 1 Step -1
            VtxLst.RemoveAt(VtxIdx)
        Next

        SetData(FigEnt, VtxLst)
    End Sub

    ''' <summary>
    ''' Finds the shortest (MinMax -1) or longest (MinMax 1) straight chord between sample points of
    ''' a figure for which PntIntersects reports no crossing of the sampled outline. Samples are
    ''' taken at whole parameters, plus extra points inside each span of a bulged figure when
    ''' searching for the maximum. It returns Nothing when no pair qualifies or MinMax is neither -1
    ''' nor 1. Every pair is checked, so the cost grows with the square of the sample count.
    ''' </summary>
    Public Function FigGapMinMax(ByVal FigOid As ObjectId, ByVal MinMax As Integer) As Point3dPair
        FigGapMinMax = Nothing

        Dim Bld As Boolean = False

        If FigOid.ObjectClass.Name = "AcDbPolyline" Then
            Bld = DirectCast(FigOid.GetObject(OpenMode.ForRead), Polyline).HasBulges()
        Else
            Bld = Vertex3dList.HasBulges(GetData(FigOid.GetObject(OpenMode.ForWrite)))
        End If

        Dim Inc As Double = 0.25
        Dim Prms = New List(Of Double)

        Dim Crv As Curve = FigOid.GetObject(OpenMode.ForRead)

        ' The loop stops at EndParam - 1, so the end parameter itself is not sampled.
        For CurPrm As Double = Crv.StartParam To Crv.EndParam - 1
            Prms.Add(CurPrm)

            If Bld Then
                If MinMax > 0 Then
                    ' Distances are taken just inside the span. For a span 1 long starting at
                    ' distance 0, the limits become about 0.2501 and 0.7499, giving samples near
                    ' 0.25 and 0.5 only, since the next step, 0.7501, passes the limit.
                    Dim BegDst As Double = Crv.GetDistanceAtParameter(CurPrm + 0.0001)
                    Dim EndDst As Double = Crv.GetDistanceAtParameter(CurPrm + 0.9999)

                    Dim BegInc As Double = BegDst + Inc
                    Dim EndInc As Double = EndDst - Inc

                    For NewDst As Double = BegInc To EndInc Step Inc
                        Prms.Add(Crv.GetParameterAtDistance(NewDst))
                    Next
                End If
            End If
        Next

        Prms.Sort()

        Dim NewPnt As Point3d
        Dim NewLst As New List(Of Point3d)

        For Each CurPrm As Double In Prms
            NewPnt = Crv.GetPointAtParameter(CurPrm)
            ' Each sample is snapped back onto the curve with GetClosestPointTo before pairing.
            NewPnt = Crv.GetClosestPointTo(NewPnt, False)
            NewLst.Add(NewPnt)
        Next

        Dim Dst As Double
        ' The search starts at the extreme opposite its goal, so the first qualifying pair
        ' replaces it, and later pairs must be strictly better, which means ties keep the pair
        ' found first.
        Dim MinMaxDst As Double = IIf(MinMax = 1, Double.MinValue, Double.MaxValue)

        For BegIdx As Integer = 0 To NewLst.Count - 1
            Dim BegPnt As Point3d = NewLst(BegIdx)

            For EndIdx As Integer = BegIdx To NewLst.Count - 1
                ' Pairs whose indices are less than two apart are skipped, which leaves out each
                ' sample paired with itself and with its neighbours.
                If Abs(BegIdx - EndIdx) > 1 Then
                    Dim EndPnt As Point3d = NewLst(EndIdx)

                    If PntIntersects(NewLst, BegPnt, EndPnt, Nothing).Count = 0 Then
                        Dst = Distance(BegPnt, EndPnt)
                        If MinMax = -1 Then
                            If Dst < MinMaxDst Then
                                FigGapMinMax = New Point3dPair(BegPnt, EndPnt)
                                MinMaxDst = Dst
                            End If
                        ElseIf MinMax = 1 Then
                            If Dst > MinMaxDst Then
                                FigGapMinMax = New Point3dPair(BegPnt, EndPnt)
                                MinMaxDst = Dst
                            End If
                        End If
                    End If
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Returns the ends of the shortest (MinMax -1) or longest (MinMax 1) segment, measured as
    ''' straight distance between consecutive vertices, keeping the first such segment on ties. The
    ''' closing segment of a closed figure is not measured. Figures with any bulge or fewer than two
    ''' vertices, or a MinMax of any other value, give Nothing.
    ''' </summary>
    Public Function FigSegMinMax(ByVal FigOid As ObjectId, ByVal MinMax As Integer) As Point3dPair
        FigSegMinMax = Nothing

        Dim VtxLst As List(Of Vertex3d) = GetData(FigOid.GetObject(OpenMode.ForWrite))

        If Vertex3dList.HasBulges(VtxLst) = False Then
            Dim Dst As Double
            Dim BegPnt As Point3d
            Dim EndPnt As Point3d
            Dim MinMaxDst As Double = IIf(MinMax = 1, Double.MinValue, Double.MaxValue)

            For Idx As Integer = 0 To VtxLst.Count - 2
                BegPnt = VtxLst(Idx + 0).Point
                EndPnt = VtxLst(Idx + 1).Point
                Dst = Distance(BegPnt, EndPnt)

                If MinMax = -1 Then
                    If Dst < MinMaxDst Then
                        FigSegMinMax = New Point3dPair(BegPnt, EndPnt)
                        MinMaxDst = Dst
                    End If
                ElseIf MinMax = 1 Then
                    If Dst > MinMaxDst Then
                        FigSegMinMax = New Point3dPair(BegPnt, EndPnt)
                        MinMaxDst = Dst
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Index 0 of the list; an empty list raises ArgumentOutOfRangeException.
    ''' </summary>
    Public Function First(ChkLst As List(Of Vertex3d)) As Vertex3d
        Return ChkLst(0)
    End Function

    ''' <summary>
    ''' Index Count - 1 of the list; an empty list raises ArgumentOutOfRangeException as well.
    ''' </summary>
    Public Function Last(ChkLst As List(Of Vertex3d)) As Vertex3d
        Return ChkLst(ChkLst.Count - 1)
    End Function
End Module
