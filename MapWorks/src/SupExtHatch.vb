' Turns the boundary loops of a hatch into lightweight polylines, and breaks a patterned hatch
' into line segments. Each loop is read one of two ways: a loop flagged as a polyline is copied
' vertex by vertex with its bulges, while any other loop is rebuilt by chaining its line and
' circular-arc edges, with BulgeFromAngles turning each arc's angles into a bulge.
' CreateBoundaries appends the results to the block that owns the hatch, inside the caller's top
' transaction. ToPolylines keeps them out of the database, tags each one as outer or inner, and
' sorts them by that tag with StringPolyline.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtHatch

    Public Function CreateBoundaries(ByVal HatObj As Hatch) As List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)

        Dim CreBnd As New List(Of ObjectId)
        ' This uses the caller's open top transaction rather than starting one, so a transaction
        ' must be active on the hatch's database; the new polylines are registered in it and
        ' commit or roll back with it.
        Dim EntTrn As Transaction = HatObj.Database.TransactionManager.TopTransaction
        ' Opening the hatch's owner for write puts each boundary in the same space or block as the
        ' hatch.
        Dim BlkTblRcd As BlockTableRecord = EntTrn.GetObject(HatObj.BlockId, OpenMode.ForWrite)
        For IdxLop As Integer = 0 To HatObj.NumberOfLoops - 1
            Dim LoopAt = HatObj.GetLoopAt(IdxLop)
            Dim LoopTyp = HatObj.LoopTypeAt(IdxLop)
            ' Masking with the Polyline flag leaves either that flag or zero, so every loop
            ' without it, external or not, falls to Case Else and is rebuilt from its edges.
            Select Case CInt(HatObj.LoopTypeAt(IdxLop)) And HatchLoopTypes.Polyline
                Case HatchLoopTypes.Polyline
                    Dim LoopPly As BulgeVertexCollection = LoopAt.Polyline
                    Dim LoopRow As Integer = LoopPly.Count
                    ' Unlike the edge path, this polyline does not copy the hatch's layer or other
                    ' properties.
                    Using NewPly As New Polyline(LoopRow)
                        For PlyIdx As Integer = 0 To LoopPly.Count - 1
                            Dim LoopVtx As BulgeVertex = LoopPly(PlyIdx)
                            NewPly.AddVertexAt(PlyIdx, LoopVtx.Vertex, LoopVtx.Bulge, 0.0, 0.0)
                        Next
                        ' Closed adds the final segment from the last vertex back to the first,
                        ' using the last vertex's bulge.
                        NewPly.Closed = True
                        ' Appending gives the polyline its ObjectId, which is why the ID is read
                        ' only after both calls.
                        BlkTblRcd.AppendEntity(NewPly)
                        EntTrn.AddNewlyCreatedDBObject(NewPly, True)
                        CreBnd.Add(NewPly.ObjectId)
                    End Using
                Case Else
                    Dim LoopBul As Double = 0.0
                    Dim LoopCrv As Curve2dCollection = LoopAt.Curves
                    If Not LoopCrv Is Nothing Then
                        Using NewPly As New Polyline
                            NewPly.SetPropertiesFrom(HatObj)
                            ' Edges are taken as running end to start in order: once the first
                            ' edge seeds the start point, each edge adds only its end point. Edges
                            ' that are neither lines nor circular arcs add nothing, so the next
                            ' edge's end point joins straight across them.
                            For Each LoopCur As Curve2d In LoopCrv
                                Select Case True
                                    Case TypeOf LoopCur Is LineSegment2d
                                        Dim LoopLin As LineSegment2d = LoopCur
                                        If NewPly.NumberOfVertices = 0 Then
                                            NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopLin.StartPoint, 0.0, 0.0, 0.0)
                                        End If
                                        NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopLin.EndPoint, 0.0, 0.0, 0.0)
                                    Case TypeOf LoopCur Is CircularArc2d
                                        Dim LoopArc As CircularArc2d = LoopCur
                                        If NewPly.NumberOfVertices = 0 Then
                                            ' When the first edge is an arc, its start vertex gets
                                            ' the arc's bulge at once; the later SetBulgeAt writes
                                            ' the same value again.
                                            NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopArc.StartPoint, BulgeFromAngles(LoopArc.StartAngle, LoopArc.EndAngle, LoopArc.IsClockWise), 0.0, 0.0)
                                        End If
                                        ' A bulge belongs to the vertex where its arc begins,
                                        ' which is the current last vertex. So it is set there,
                                        ' and the arc's end point is appended with bulge 0 for a
                                        ' following arc to overwrite.
                                        LoopBul = BulgeFromAngles(LoopArc.StartAngle, LoopArc.EndAngle, LoopArc.IsClockWise)
                                        ' Start and end coincide for a full circle, which no
                                        ' single bulge segment can draw. It is split into two half
                                        ' circles of bulge 1 (or -1 when clockwise) through the
                                        ' point opposite the start. Example: center (0,0) and
                                        ' start (2,0) give the opposite vertex (-2,0).
                                        If LoopArc.StartPoint = LoopArc.EndPoint Then
                                            LoopBul = If(LoopArc.IsClockWise, -1.0, 1.0)
                                            NewPly.SetBulgeAt(NewPly.NumberOfVertices - 1, LoopBul)
                                            NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopArc.Center + (LoopArc.Center - LoopArc.StartPoint), LoopBul, 0.0, 0.0)
                                        End If
                                        NewPly.SetBulgeAt(NewPly.NumberOfVertices - 1, LoopBul)
                                        NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopArc.EndPoint, 0.0, 0.0, 0.0)
                                End Select
                            Next
                            ' A loop of only ellipse or spline edges has no vertex and gives no boundary.
                            If NewPly.NumberOfVertices = 0 Then Continue For
                            ' When the chained edges return to the first point, the repeated
                            ' vertex is dropped and Closed supplies the closing segment; a chain
                            ' that does not return stays an open polyline.
                            If NewPly.GetPoint2dAt(NewPly.NumberOfVertices - 1) = NewPly.GetPoint2dAt(0) Then
                                NewPly.RemoveVertexAt(NewPly.NumberOfVertices - 1)
                                NewPly.Closed = True
                            End If
                            BlkTblRcd.AppendEntity(NewPly)
                            EntTrn.AddNewlyCreatedDBObject(NewPly, True)
                            CreBnd.Add(NewPly.ObjectId)
                        End Using
                    End If
            End Select
        Next
        ' IDs come in loop order, and loops that yield no vertices or have no curve collection are
        ' left out.
        Return CreBnd
    End Function

    ''' <summary>
    ''' Builds the same polylines as CreateBoundaries but never adds them to a database, so the
    ''' caller owns each returned Polyline. Each is paired with "O" when the loop type includes
    ''' External and "I" otherwise.
    ''' </summary>
    Public Function ToPolylines(ByVal HatObj As Hatch) As List(Of KeyValuePair(Of String, Polyline))
        Dim ResLst As New List(Of KeyValuePair(Of String, Polyline))
        For IdxLop As Integer = 0 To HatObj.NumberOfLoops - 1
            Dim LopTyp = HatObj.LoopTypeAt(IdxLop)
            Dim LoopAt = HatObj.GetLoopAt(IdxLop)
            ' Only the Polyline bit is tested, so any loop carrying that flag takes the
            ' bulge-vertex path.
            Select Case CInt(HatObj.LoopTypeAt(IdxLop)) And HatchLoopTypes.Polyline
                Case HatchLoopTypes.Polyline
                    Dim LoopPly As BulgeVertexCollection = LoopAt.Polyline
                    Dim LoopRow As Integer = LoopPly.Count
                    Dim NewPly As New Polyline(LoopRow)
                    For PlyIdx As Integer = 0 To LoopPly.Count - 1
                        Dim LoopVtx As BulgeVertex = LoopPly(PlyIdx)
                        NewPly.AddVertexAt(PlyIdx, LoopVtx.Vertex, LoopVtx.Bulge, 0.0, 0.0)
                    Next
                    NewPly.Closed = True
                    ' ToString of the combined loop flags names each set flag, so
                    ' Contains("External") catches external loops whatever other flags they carry.
                    Dim LoopTyp As String = IIf(LoopAt.LoopType.ToString.Contains("External"), "O", "I")
                    ResLst.Add(New KeyValuePair(Of String, Polyline)(LoopTyp, NewPly))
                Case Else
                    Dim LoopBul As Double = 0.0
                    Dim LoopCrv As Curve2dCollection = LoopAt.Curves
                    If Not LoopCrv Is Nothing Then
                        Dim NewPly As New Polyline
                        NewPly.SetPropertiesFrom(HatObj)
                        For Each LoopCur As Curve2d In LoopCrv
                            Select Case True
                                Case TypeOf LoopCur Is LineSegment2d
                                    Dim LoopLin As LineSegment2d = LoopCur
                                    If NewPly.NumberOfVertices = 0 Then
                                        NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopLin.StartPoint, 0.0, 0.0, 0.0)
                                    End If
                                    NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopLin.EndPoint, 0.0, 0.0, 0.0)
                                Case TypeOf LoopCur Is CircularArc2d
                                    Dim LoopArc As CircularArc2d = LoopCur
                                    If NewPly.NumberOfVertices = 0 Then
                                        NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopArc.StartPoint, BulgeFromAngles(LoopArc.StartAngle, LoopArc.EndAngle, LoopArc.IsClockWise), 0.0, 0.0)
                                    End If
                                    LoopBul = BulgeFromAngles(LoopArc.StartAngle, LoopArc.EndAngle, LoopArc.IsClockWise)
                                    If LoopArc.StartPoint = LoopArc.EndPoint Then
                                        LoopBul = If(LoopArc.IsClockWise, -1.0, 1.0)
                                        NewPly.SetBulgeAt(NewPly.NumberOfVertices - 1, LoopBul)
                                        NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopArc.Center + (LoopArc.Center - LoopArc.StartPoint), LoopBul, 0.0, 0.0)
                                    End If
                                    NewPly.SetBulgeAt(NewPly.NumberOfVertices - 1, LoopBul)
                                    NewPly.AddVertexAt(NewPly.NumberOfVertices, LoopArc.EndPoint, 0.0, 0.0, 0.0)
                            End Select
                        Next
                        ' Here an edge loop with no usable edges is not skipped: the guard only
                        ' protects GetPoint2dAt(0), and the empty polyline is still added to the
                        ' result.
                        If NewPly.NumberOfVertices > 0 AndAlso NewPly.GetPoint2dAt(NewPly.NumberOfVertices - 1) = NewPly.GetPoint2dAt(0) Then
                            NewPly.RemoveVertexAt(NewPly.NumberOfVertices - 1)
                            NewPly.Closed = True
                        End If
                        Dim LoopTyp As String = IIf(LoopAt.LoopType.ToString.Contains("External"), "O", "I")
                        ResLst.Add(New KeyValuePair(Of String, Polyline)(LoopTyp, NewPly))
                    End If
            End Select
        Next
        ' "I" sorts before "O", so inner loops come first. List.Sort is not stable, so the loop
        ' order within each tag is not kept.
        ResLst.Sort(AddressOf StringPolyline)
        Return ResLst
    End Function

    Public Function ToSegments(ByVal HatObj As Hatch) As List(Of Segment)
        Dim LstSeg As New List(Of Segment)
        ' Solid fills have no pattern lines and return an empty list; they are detected by a
        ' case-insensitive substring of the pattern name.
        If HatObj.PatternName.ToUpper.Contains("SOLID") Then Return LstSeg
        Dim ExpDbs As DBObjectCollection = New DBObjectCollection()
        ' Explode fills the collection with new objects outside the database. Only Line objects
        ' are used, and their points are copied before each one is disposed.
        HatObj.Explode(ExpDbs)
        If ExpDbs.Count > 0 Then
            For Each ObjFor As DBObject In ExpDbs
                If TypeOf ObjFor Is Line Then
                    Using LinObj As Line = ObjFor
                        LstSeg.Add(New Segment(LinObj.StartPoint, LinObj.EndPoint))
                    End Using
                End If
            Next
        End If
        Return LstSeg
    End Function

    Private Function BulgeFromAngles(ByVal StartAngle As Double, ByVal EndAngle As Double, ByVal ClkWis As Boolean) As Double
        Dim CurBul As Double = 0.0
        Dim CtlAng As Double = 0.0
        ' Measures the sweep from the start angle to the end angle: when the start is larger, 2π
        ' (8·atan 1) is taken off it so the difference stays positive. The bulge is tan(sweep/4),
        ' negated for clockwise arcs. Example: start 3π/2 and end π/2 give a sweep of π and a
        ' bulge of 1, or -1 when clockwise.
        If StartAngle > EndAngle Then
            CtlAng = StartAngle - 8 * Math.Atan(1)
        Else
            CtlAng = StartAngle
        End If
        CurBul = Math.Tan((EndAngle - CtlAng) / 4)
        If ClkWis = True Then
            CurBul = -CurBul
        End If
        Return CurBul
    End Function

    ''' <summary>
    ''' Comparison for List.Sort that orders pairs by key string only and returns -1, 0 or 1; the
    ''' polylines are not compared.
    ''' </summary>
    Public Function StringPolyline(ByVal PntOne As KeyValuePair(Of String, Polyline),
                                   ByVal PntTwo As KeyValuePair(Of String, Polyline)) As Integer

        If PntOne.Key = PntTwo.Key Then

            Return 0
        ElseIf PntOne.Key < PntTwo.Key Then

            Return -1
        ElseIf PntOne.Key > PntTwo.Key Then

            Return 1
        Else
            Return 1
        End If

    End Function

End Module
