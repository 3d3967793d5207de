' Helper routines for AutoCAD lightweight polylines. They clean up vertices (closing
' near-coincident ends, dropping collinear or weeded vertices), answer queries (orientation,
' vertex lists, nearest vertex, width) and re-order vertices. They also convert 3D polylines and
' build closing points and widened shadow outlines. The geometry comes from the helpers ExtMath,
' GenDouble and SupExtPoint3d. Audit and SetOrigin upgrade the polyline to write themselves;
' RemoveInline and Weed call RemoveVertexAt directly, so the caller must already have it open for
' write. Reverse depends on SetOrigin, which finds its start vertex through IndexOf.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Module SupExtPolyline
    ''' <summary>
    ''' Only open polylines are touched: an end that returns onto the start loses its duplicate last
    ''' vertex and becomes a closed flag instead, so the shape is unchanged but the overlap
    ''' disappears.
    ''' </summary>
    Public Sub Audit(ByRef PlnObj As Polyline)
        '
        ' remove overlap
        '
        If PlnObj.Closed = True Then Exit Sub
        Dim P5F As Point3d = PlnObj.GetPoint3dAt(0)
        Dim PEF As Point3d = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 1)
        ' The gap is rounded before the comparison, so the test is made against the rounded
        ' distance, not the raw one.
        If GenDouble.RoundTo(SupExtPoint3d.DistanceTo(P5F, PEF, False), 2) < 0.05 Then
            PlnObj.UpgradeOpen()
            PlnObj.RemoveVertexAt(PlnObj.NumberOfVertices - 1)
            PlnObj.Closed = True
        End If
    End Sub

    ''' <summary>
    ''' Only vertex positions are passed on, so bulges play no part in the orientation result.
    ''' </summary>
    Public Function Clockwise(ByVal PlnObj As Polyline) As Boolean
        Dim PntLst As New List(Of Point3d)
        For X1 As Integer = 0 To PlnObj.NumberOfVertices - 1
            PntLst.Add(PlnObj.GetPoint3dAt(X1))
        Next
        Return SupExtPoint3d.Clockwise(PntLst)
    End Function

    Public Function EndPoints(ByVal PlnObj As Polyline) As List(Of Point3d)
        EndPoints = New List(Of Point3d)
        For X1 As Integer = 0 To PlnObj.NumberOfVertices - 1
            EndPoints.Add(PlnObj.GetPoint3dAt(index:=X1))
        Next
    End Function

    ''' <summary>
    ''' First and Last give the index range 0 to NumberOfVertices - 1; for a polyline with no
    ''' vertices Last returns -1.
    ''' </summary>
    Public Function First(ByVal PlnObj As Polyline) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Both lists are replaced with new ones. Entry i of the bulge list belongs to the segment that
    ''' starts at point i.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub GetData(ByVal PlnObj As Polyline, ByRef PntLst As List(Of Point3d), ByRef BulLst As List(Of Double))
        Dim X0 As Integer
        PntLst = New List(Of Point3d)
        BulLst = New List(Of Double)
        For X0 = 0 To PlnObj.NumberOfVertices - 1
            PntLst.Add(PlnObj.GetPoint3dAt(X0))
            BulLst.Add(PlnObj.GetBulgeAt(index:=X0))
        Next X0
    End Sub

    Public Function Last(ByVal PlnObj As Polyline) As Integer
        Return PlnObj.NumberOfVertices - 1
    End Function

    ''' <summary>
    ''' Returns the nearest vertex measured in 2D, or -1 if no vertex lies within TolVal. With the
    ''' default tolerance, any polyline with at least one vertex yields an index.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IndexOf(ByVal PlnObj As Polyline, ByVal ChkPnt As Point3d, Optional ByVal TolVal As Double = Double.MaxValue) As Integer
        Dim F5F As Integer = -1
        Dim F6I As Point2d
        Dim F7F As Double = Double.MaxValue
        F6I = SupExtPoint3d.To2D(ChkPnt)
        Dim O5I As Point2d
        Dim DifVal As Double
        For A0I As Integer = 0 To PlnObj.NumberOfVertices - 1
            O5I = PlnObj.GetPoint2dAt(index:=A0I)
            DifVal = F6I.GetDistanceTo(O5I)
            If DifVal <= TolVal Then
                ' The strict comparison keeps the lowest index when two vertices are equally near.
                If DifVal < F7F Then
                    F5F = A0I
                    F7F = DifVal
                End If
            End If
        Next A0I
        IndexOf = F5F
    End Function

    ''' <summary>
    ''' Polylines with arcs are left alone. Otherwise a vertex is marked when its neighbours meet it
    ''' at 180 degrees within 0.01, so it adds no turn. The caller must have the polyline open for
    ''' write.
    ''' </summary>
    Public Sub RemoveInline(ByVal PlnObj As Polyline)
        If PlnObj.HasBulges Then Exit Sub
        Dim P7I As New List(Of Integer)
        Dim P1F As Point3d
        Dim P2F As Point3d
        Dim P3F As Point3d
        If PlnObj.Closed = True Then
            P1F = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 1)
            P2F = PlnObj.GetPoint3dAt(0)
            P3F = PlnObj.GetPoint3dAt(1)
            ' On a closed polyline vertex 0 has the last vertex as its neighbour, so it gets a
            ' separate check before the main loop.
            If GenDouble.FuzzEqual(ExtMath.Angle3P(P2F, P1F, P3F, True), 180.0, 0.01) = True Then P7I.Add(0)
        End If
        Dim E2F As Point3d
        Dim E3F As Point3d
        Dim E4F As Point3d
        For A0I As Integer = 1 To PlnObj.NumberOfVertices - 2
            P1F = PlnObj.GetPoint3dAt(A0I - 1)
            P2F = PlnObj.GetPoint3dAt(A0I - 0)
            P3F = PlnObj.GetPoint3dAt(A0I + 1)
            If GenDouble.FuzzEqual(ExtMath.Angle3P(P2F, P1F, P3F, True), 180.0, 0.01) = True Then P7I.Add(A0I)
        Next A0I
        If PlnObj.Closed = True Then
            E2F = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 2)
            E3F = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 1)
            E4F = PlnObj.GetPoint3dAt(0)
            ' The last vertex of a closed polyline uses vertex 0 as its following neighbour.
            If GenDouble.FuzzEqual(ExtMath.Angle3P(E3F, E2F, E4F, True), 180.0, 0.01) = True Then P7I.Add(PlnObj.NumberOfVertices - 1)
        End If
        ' Indices are gathered in ascending order. Removing from the highest down keeps the lower
        ' indices valid while vertices disappear.
        P7I.Reverse()
        For Each A0I As Integer In P7I
            PlnObj.RemoveVertexAt(A0I)
        Next A0I
    End Sub

    ''' <summary>
    ''' The caller's variable ends up pointing to a reversed clone, and the original object is not
    ''' modified. After ReverseCurve, SetOrigin rotates the vertex order so the point that was the
    ''' start comes first again.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub Reverse(ByRef PlnObj As Polyline)
        Dim F5F As Point3d = PlnObj.StartPoint
        PlnObj = CType(PlnObj.Clone(), Polyline)
        PlnObj.ReverseCurve()
        SetOrigin(PlnObj, F5F)
    End Sub

    ''' <summary>
    ''' Rotates the vertex sequence so the vertex nearest NewOrg becomes index 0. Bulges and widths
    ''' move with their vertices, so each segment keeps its own shape. Example: with 4 vertices and
    ''' nearest index 2, the new order is 2, 3, 0, 1.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SetOrigin(ByRef PlnObj As Polyline, ByVal NewOrg As Point3d)
        Dim R0I As Integer = IndexOf(PlnObj, NewOrg)
        Dim P3I As New List(Of Point2d)(PlnObj.NumberOfVertices)
        Dim P4I As New List(Of Double)(PlnObj.NumberOfVertices)
        Dim P5I As New List(Of Double)(PlnObj.NumberOfVertices)
        Dim P6I As New List(Of Double)(PlnObj.NumberOfVertices)
        ' Every value is read into lists before anything is written, because writing in place
        ' would overwrite vertices that are still to be read.
        For X0I As Integer = R0I To PlnObj.NumberOfVertices - 1
            P3I.Add(PlnObj.GetPoint2dAt(index:=X0I))
            P4I.Add(PlnObj.GetBulgeAt(index:=X0I))
            P5I.Add(PlnObj.GetStartWidthAt(index:=X0I))
            P6I.Add(PlnObj.GetEndWidthAt(index:=X0I))
        Next X0I
        For X0I As Integer = 0 To R0I - 1
            P3I.Add(PlnObj.GetPoint2dAt(index:=X0I))
            P4I.Add(PlnObj.GetBulgeAt(index:=X0I))
            P5I.Add(PlnObj.GetStartWidthAt(index:=X0I))
            P6I.Add(PlnObj.GetEndWidthAt(index:=X0I))
        Next X0I
        ' Upgrade happens only when needed, so a polyline that is already writable, such as the
        ' clone from Reverse, is accepted.
        If PlnObj.IsWriteEnabled = False Then PlnObj.UpgradeOpen()
        For X0I As Integer = 0 To PlnObj.NumberOfVertices - 1
            PlnObj.SetPointAt(X0I, P3I.Item(X0I))
            PlnObj.SetBulgeAt(X0I, P4I.Item(X0I))
            PlnObj.SetStartWidthAt(X0I, P5I.Item(X0I))
            PlnObj.SetEndWidthAt(X0I, P6I.Item(X0I))
        Next X0I
    End Sub

    ''' <summary>
    ''' Thins a polyline segment by segment. The start vertex of a segment is kept when its azimuth
    ''' has turned by at least DefAng from the last kept segment and its length is at least MinDis.
    ''' It is also kept when it runs almost straight on but is at least MaxDis long. Vertex 0 is
    ''' tested like the others; the final vertex is always kept.
    ''' </summary>
    Public Sub Weed(ByRef PlnObj As Polyline, ByVal DefAng As Double, ByVal MinDis As Double, ByVal MaxDis As Double)
        Dim F8F As Double = 0.0
        Dim S8I As Integer
        Dim F9F As Point3d
        Dim SAF As Point3d
        Dim SBF As Double
        Dim SCF As Double
        Dim SDI As New List(Of Integer)
        For SEI As Integer = 0 To PlnObj.NumberOfVertices - 2
            ' Within this loop SEI is always below NumberOfVertices, so the next index is always
            ' SEI + 1.
            S8I = CInt(IIf(SEI < PlnObj.NumberOfVertices, SEI + 1, 0))
            F9F = PlnObj.GetPoint3dAt(SEI)
            SAF = PlnObj.GetPoint3dAt(S8I)
            SBF = ExtMath.Azimuth(F9F, SAF)
            SCF = ExtMath.Distance(F9F, SAF, False)
            ' The reference azimuth starts at 0 and is a plain absolute difference. Example with
            ' DefAng 10, MinDis 1, MaxDis 50: a turn of 15 on a 2-long segment is kept, while a
            ' turn of 3 on a 20-long segment is dropped.
            If Math.Abs(SBF - F8F) >= DefAng Then
                If SCF >= MinDis Then
                    SDI.Add(SEI)
                    F8F = SBF
                End If
            Else
                If SCF >= MaxDis Then
                    SDI.Add(SEI)
                    F8F = SBF
                End If
            End If
        Next SEI
        SDI.Add(PlnObj.NumberOfVertices - 1)
        Dim O0I As New List(Of Integer)
        For SEI As Integer = 0 To PlnObj.NumberOfVertices - 1
            If Not SDI.Contains(SEI) Then O0I.Add(SEI)
        Next SEI
        ' Removal runs from the highest index down so the remaining indices stay valid.
        O0I.Reverse()
        For Each SEI As Integer In O0I
            PlnObj.RemoveVertexAt(SEI)
        Next SEI
    End Sub

    ''' <summary>
    ''' Any exception from reading ConstantWidth is swallowed and 0 is returned.
    ''' </summary>
    Public Function Width(ByVal PlnObj As Polyline) As Double
        Dim P3F As Double = 0.0
        Try
            P3F = PlnObj.ConstantWidth
        Catch P4Ex As Exception
        End Try
        Return P3F
    End Function

    ''' <summary>
    ''' Counts vertices by walking the vertex ObjectIds and opening each one for read, which needs
    ''' an active transaction.
    ''' </summary>
    Public Function NumberOfVertices(ByVal PlnObj As Polyline3d) As Integer
        NumberOfVertices = 0
        Dim P4I As PolylineVertex3d
        For Each P3I As ObjectId In PlnObj
            P4I = CType(P3I.GetObject(OpenMode.ForRead), PolylineVertex3d)
            NumberOfVertices += 1
        Next
    End Function

    ''' <summary>
    ''' Builds a new lightweight polyline without bulges or widths that copies the entity properties
    ''' of the 3D polyline. Each vertex keeps only its X and Y.
    ''' </summary>
    Public Function ToPolyline(ByVal PlnObj As Polyline3d) As Polyline
        ToPolyline = New Polyline
        ToPolyline.SetPropertiesFrom(PlnObj)
        Dim P5I As Integer
        Dim P6I As PolylineVertex3d
        ' A database-resident polyline is read through its vertex objects. An unsaved one has no
        ' vertex ids to open, so its points are sampled at whole-number curve parameters instead.
        If PlnObj.Database Is Nothing = False Then
            P5I = 0
            For Each P4I As ObjectId In PlnObj
                P6I = CType(P4I.GetObject(OpenMode.ForRead), PolylineVertex3d)
                ToPolyline.AddVertexAt(P5I, SupExtPoint3d.To2D(P6I.Position), 0.0, 0.0, 0.0)
                P5I += 1
            Next
            ToPolyline.Closed = PlnObj.Closed
        Else
            Dim P7I As New List(Of Point3d)
            For P8I As Double = 0 To PlnObj.EndParam
                P7I.Add(PlnObj.GetPointAtParameter(P8I))
            Next P8I
            P7I = SupExtPoint3d.ClosedX(P7I, False, 0.00000001)
            For P8I As Integer = 0 To P7I.Count - 1
                ToPolyline.AddVertexAt(P8I, SupExtPoint3d.To2D(P7I(P8I)), 0.0, 0.0, 0.0)
            Next P8I
            ToPolyline.Closed = PlnObj.Closed
        End If
    End Function
    '
    ' building close
    '
    Public Function PolyBldgClose(ByRef PrcDat As List(Of Point3d)) As Point3d
        ' Returns the origin when there are two points or fewer, or when no intersection is found.
        Dim H8F As New Point3d
        If PrcDat.Count > 2 Then
            Dim P7F As Point3d = PrcDat(0)
            Dim P8F As Point3d = PrcDat(1)
            Dim P9F As Point3d = PrcDat(PrcDat.Count - 1)
            Dim PAF As Point3d = PrcDat(PrcDat.Count - 2)
            '
            Dim SAF As Double = ExtMath.Azimuth(P7F, P8F)
            ' The first direction runs from the first point toward the second, and the second runs
            ' from the last point back toward the second-to-last. Perpendiculars to each are tried
            ' at the open ends.
            Dim SBF As Double = ExtMath.Azimuth(P9F, PAF)
            ' Each perpendicular is made 100 times the gap between the two ends, so any crossing
            ' near the gap falls within reach.
            Dim SCF As Double = ExtMath.Distance(P7F, P9F, False) * 100.0
            Dim CBF As Point3d = ExtMath.PntPolar(P7F, SAF + 90.0, SCF, Double.MinValue)
            Dim CCF As Point3d = ExtMath.PntPolar(P7F, SAF + 270.0, SCF, Double.MinValue)
            Dim CDF As Point3d = ExtMath.PntPolar(P9F, SBF + 90.0, SCF, Double.MinValue)
            Dim CEF As Point3d = ExtMath.PntPolar(P9F, SBF + 270.0, SCF, Double.MinValue)
            ' All four pairings of perpendicular directions are tried. OrElse stops at the first
            ' one that reports 1, so H8F holds that pairing's crossing point.
            If ExtMath.PntIntDirDir(P7F, CBF, P9F, CDF, H8F) = 1 OrElse ExtMath.PntIntDirDir(P7F, CCF, P9F, CDF, H8F) = 1 OrElse ExtMath.PntIntDirDir(P7F, CBF, P9F, CEF, H8F) = 1 OrElse ExtMath.PntIntDirDir(P7F, CCF, P9F, CEF, H8F) = 1 Then
                Dim S8F As Double = ExtMath.Azimuth(P9F, P7F)
                Dim SCE As Double = ExtMath.Distance(P9F, P7F, False)
                Dim CFF As Double = ExtMath.Azimuth(P9F, H8F)
                Dim CGF As Double = ExtMath.Distance(P9F, H8F, False)
                ' The first point's elevation is given to the corner only when the corner is more
                ' than 1 off the direct line from last to first and the points are flat.
                If Math.Abs(S8F - CFF) > 1.0 AndAlso SupExtPoint3d.IsFlat(PrcDat, -1) Then SupExtPoint3d.SetElevAbsolute(H8F, PrcDat(0).Z)
            Else
                Exit Function
            End If
        End If
        PolyBldgClose = H8F
    End Function
    '
    ' shadow creation
    '

    Public Function PolyShadowRnd(ByVal PntLst As List(Of Point3d), ByVal PlnWid As Double, ByVal FilRad As Double) As Polyline
        ' Takes a four-corner list and returns a closed outline with rounded corners. Each corner
        ' is trimmed back by FilRad along both of its sides.
        Dim P1F As New Polyline(8)
        Dim P2F As Point3d = ExtMath.PntPolar(PntLst(0), ExtMath.Azimuth(PntLst(0), PntLst(1)), FilRad, Double.MinValue)
        Dim P3F As Point3d = ExtMath.PntPolar(PntLst(0), ExtMath.Azimuth(PntLst(0), PntLst(3)), FilRad, Double.MinValue)
        Dim P4F As Point3d = ExtMath.PntPolar(PntLst(1), ExtMath.Azimuth(PntLst(1), PntLst(0)), FilRad, Double.MinValue)
        Dim P5F As Point3d = ExtMath.PntPolar(PntLst(1), ExtMath.Azimuth(PntLst(1), PntLst(2)), FilRad, Double.MinValue)
        Dim P6F As Point3d = ExtMath.PntPolar(PntLst(2), ExtMath.Azimuth(PntLst(2), PntLst(1)), FilRad, Double.MinValue)
        Dim P7F As Point3d = ExtMath.PntPolar(PntLst(2), ExtMath.Azimuth(PntLst(2), PntLst(3)), FilRad, Double.MinValue)
        Dim P8F As Point3d = ExtMath.PntPolar(PntLst(3), ExtMath.Azimuth(PntLst(3), PntLst(2)), FilRad, Double.MinValue)
        Dim C1F As Point3d = ExtMath.PntPolar(PntLst(3), ExtMath.Azimuth(PntLst(3), PntLst(0)), FilRad, Double.MinValue)
        Dim D3F As Point3d = PntLst(3)
        ' This bulge is -tan(90/4 degrees), a quarter-circle arc turning clockwise. That rounds
        ' convex corners when the corners are listed clockwise.
        Dim A2F As Double = -0.41421356
        P1F.AddVertexAt(0, SupExtPoint3d.To2D(P2F), 0.0, 0.0, 0.0)
        P1F.AddVertexAt(1, SupExtPoint3d.To2D(P4F), A2F, 0.0, 0.0)
        P1F.AddVertexAt(2, SupExtPoint3d.To2D(P5F), 0.0, 0.0, 0.0)
        ' Width rises from 0 to PlnWid along the arc at corner 2, stays full along sides 2-3 and
        ' 3-0, and falls back to 0 on the arc at corner 0. Only those two sides carry the shadow.
        P1F.AddVertexAt(3, SupExtPoint3d.To2D(P6F), A2F, 0.0, PlnWid)
        P1F.AddVertexAt(4, SupExtPoint3d.To2D(P7F), 0.0, PlnWid, PlnWid)
        P1F.AddVertexAt(5, SupExtPoint3d.To2D(P8F), A2F, PlnWid, PlnWid)
        P1F.AddVertexAt(6, SupExtPoint3d.To2D(C1F), 0.0, PlnWid, PlnWid)
        P1F.AddVertexAt(7, SupExtPoint3d.To2D(P3F), A2F, PlnWid, 0.0)
        P1F.Closed = True
        Return P1F
    End Function

    ''' <summary>
    ''' Square-cornered counterpart of PolyShadowRnd. Corners 1 and 3 stay sharp, while corners 2
    ''' and 0 are cut by straight chamfers from a half-width point to a full-width point.
    ''' </summary>
    Public Function PolyShadowSqr(ByVal PntLst As List(Of Point3d), ByVal PlnWid As Double) As Polyline
        Dim P5F As New Polyline(6)
        Dim R3F As Point3d = ExtMath.PntPolar(PntLst(0), ExtMath.Azimuth(PntLst(0), PntLst(1)), PlnWid * 0.5, Double.MinValue)
        Dim C4F As Point3d = ExtMath.PntPolar(PntLst(0), ExtMath.Azimuth(PntLst(0), PntLst(3)), PlnWid, Double.MinValue)
        Dim S1F As Point3d = PntLst(1)
        Dim R4F As Point3d = ExtMath.PntPolar(PntLst(2), ExtMath.Azimuth(PntLst(2), PntLst(1)), PlnWid * 0.5, Double.MinValue)
        Dim C5F As Point3d = ExtMath.PntPolar(PntLst(2), ExtMath.Azimuth(PntLst(2), PntLst(3)), PlnWid, Double.MinValue)
        Dim S2F As Point3d = PntLst(3)
        P5F.AddVertexAt(0, SupExtPoint3d.To2D(R3F), 0.0, 0.0, 0.0)
        P5F.AddVertexAt(1, SupExtPoint3d.To2D(S1F), 0.0, 0.0, 0.0)
        ' Width tapers from 0 to PlnWid along the chamfer at corner 2, stays full along sides 2-3
        ' and 3-0, and returns to 0 on the chamfer at corner 0.
        P5F.AddVertexAt(2, SupExtPoint3d.To2D(R4F), 0.0, 0.0, PlnWid)
        P5F.AddVertexAt(3, SupExtPoint3d.To2D(C5F), 0.0, PlnWid, PlnWid)
        P5F.AddVertexAt(4, SupExtPoint3d.To2D(S2F), 0.0, PlnWid, PlnWid)
        P5F.AddVertexAt(5, SupExtPoint3d.To2D(C4F), 0.0, PlnWid, 0.0)
        P5F.Closed = True
        Return P5F
    End Function

End Module
