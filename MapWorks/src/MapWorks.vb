' Models a four-cornered shape and a straight or arc segment as plain geometry objects built on
' AutoCAD point types. Quadrangle stores four corners in order and derives a vertex average, the
' nearest corner to a point, an offset copy, its four edges as Segment objects, and temporary
' Polyline or Region entities for intersection tests and output. Segment stores a begin and end
' point, optional vertex indices and a bulge factor, and picks line or circular-arc geometry from
' that bulge whenever it measures lengths, midpoints or intersections. Neither class adds anything
' to a drawing database.
Option Explicit On
Option Infer Off
Option Strict On
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.Math
Imports System.Resources
Imports DotNetSupp


''' <summary>
''' Corners A to D are kept in the order given, and that order defines the edges, so callers must
''' pass corners consecutively around the outline.
''' </summary>
Public Class Quadrangle

    Public Readonly Property Centroid As Point3d
        Get
            ' Plain average of the four corners, not the area centroid; corners (0,0), (4,0),
            ' (4,2) and (0,2) give (2,1,0).
            Dim xCen As Double
            xCen = (_P1.X + _P2.X + _P3.X + _P4.X) / 4
            Dim yCen As Double
            yCen = (_P1.Y + _P2.Y + _P3.Y + _P4.Y) / 4
            Dim zCen As Double
            zCen = (_P1.Z + _P2.Z + _P3.Z + _P4.Z) / 4
            Return New Point3d(xCen, yCen, zCen)
        End Get
    End Property

    Default Public Readonly Property ClosestTo(ChkPnt As Point3d) As Point3d
        Get
            ' Starts from the default point, and each corner replaces the result only when its
            ' distance is strictly smaller, so on a tie the earlier corner (A before B and so on)
            ' is kept.
            ClosestTo = New Point3d
            Dim CurDis As Double = Double.MaxValue
            Dim ToPnt1 As Double = Distance(ChkPnt, _P1, False)
            Dim ToPnt2 As Double = Distance(ChkPnt, _P2, False)
            Dim ToPnt3 As Double = Distance(ChkPnt, _P3, False)
            Dim ToPnt4 As Double = Distance(ChkPnt, _P4, False)
            If ToPnt1 < CurDis Then
                CurDis = ToPnt1
                ClosestTo = _P1
            End If
            If ToPnt2 < CurDis Then
                CurDis = ToPnt2
                ClosestTo = _P2
            End If
            If ToPnt3 < CurDis Then
                CurDis = ToPnt3
                ClosestTo = _P3
            End If
            If ToPnt4 < CurDis Then
                CurDis = ToPnt1
                ClosestTo = _P4
            End If
        End Get
    End Property

    ''' <summary>
    ''' Both outlines are rebuilt as temporary closed polylines from the X and Y of the corners.
    ''' Only crossings or touches of their edges produce points, so one quadrangle lying wholly
    ''' inside the other returns False.
    ''' </summary>
    Public Function Intersects(ChkQua As Quadrangle) As Boolean
        Dim OutPly As New Polyline(4)
        OutPly.AddVertexAt(0, SupExtPoint3d.To2D(_P1), 0, 0, 0)
        OutPly.AddVertexAt(1, SupExtPoint3d.To2D(_P2), 0, 0, 0)
        OutPly.AddVertexAt(2, SupExtPoint3d.To2D(_P3), 0, 0, 0)
        OutPly.AddVertexAt(3, SupExtPoint3d.To2D(_P4), 0, 0, 0)
        OutPly.Closed = True
        Dim ChkPly As New Polyline(4)
        ChkPly.AddVertexAt(0, SupExtPoint3d.To2D(ChkQua.PointA), 0, 0, 0)
        ChkPly.AddVertexAt(1, SupExtPoint3d.To2D(ChkQua.PointB), 0, 0, 0)
        ChkPly.AddVertexAt(2, SupExtPoint3d.To2D(ChkQua.PointC), 0, 0, 0)
        ChkPly.AddVertexAt(3, SupExtPoint3d.To2D(ChkQua.PointD), 0, 0, 0)
        ChkPly.Closed = True
        Dim IntPntLst As New Point3dCollection
        OutPly.IntersectWith(ChkPly, Intersect.OnBothOperands,
                             IntPntLst, IntPtr.Zero, IntPtr.Zero)
        ' The polylines never go into a database, so they are disposed here once the intersection
        ' points have been collected.
        OutPly.Dispose()
        ChkPly.Dispose()
        Return IntPntLst.Count > 0
    End Function

    Public Sub New(P1 As Point3d, P2 As Point3d, P3 As Point3d, P4 As Point3d)
        _P1 = P1
        _P2 = P2
        _P3 = P3
        _P4 = P4
    End Sub

    Public Sub New(PntLst As List(Of Point3d))
        ' Any count other than four leaves all four corners at the default origin, with no error
        ' raised.
        If PntLst.Count = 4 Then
            _P1 = PntLst(0)
            _P2 = PntLst(1)
            _P3 = PntLst(2)
            _P4 = PntLst(3)
        End If
    End Sub

    Public Sub New(ObjExt As Extents3d)
        ' Corners are taken in the order LowerLeft, UpperLeft, UpperRight, LowerRight, so PointA
        ' to PointD run around the box in that sequence.
        _P1 = LowerLeft(ObjExt, False)
        _P2 = UpperLeft(ObjExt, False)
        _P3 = UpperRight(ObjExt, False)
        _P4 = LowerRight(ObjExt, False)
    End Sub

    ''' <summary>
    ''' Each corner is moved twice by OfsDis, once along the azimuth taken from each of its two
    ''' neighbouring corners, and the moved corners keep the original A to D order.
    ''' </summary>
    Public Function Offset(ByVal OfsDis As Double) As Quadrangle
        Dim BegPnt1 As Point3d = PntPolar(_P1, Azimuth(_P2, _P1), OfsDis, Double.MinValue)
        BegPnt1 = PntPolar(BegPnt1, Azimuth(_P4, _P1), OfsDis, Double.MinValue)
        Dim BegPnt2 As Point3d = PntPolar(_P2, Azimuth(_P1, _P2), OfsDis, Double.MinValue)
        BegPnt2 = PntPolar(BegPnt2, Azimuth(_P3, _P2), OfsDis, Double.MinValue)
        Dim BegPnt3 As Point3d = PntPolar(_P3, Azimuth(_P4, _P3), OfsDis, Double.MinValue)
        BegPnt3 = PntPolar(BegPnt3, Azimuth(_P2, _P3), OfsDis, Double.MinValue)
        Dim BegPnt4 As Point3d = PntPolar(_P4, Azimuth(_P3, _P4), OfsDis, Double.MinValue)
        BegPnt4 = PntPolar(BegPnt4, Azimuth(_P1, _P4), OfsDis, Double.MinValue)
        Return New Quadrangle(BegPnt1, BegPnt2, BegPnt3, BegPnt4)
    End Function

    Public Property PointA As Point3d
        Get
            Return _P1
        End Get
        Set(value As Point3d)
            _P1 = value
        End Set
    End Property

    Public Property PointB As Point3d
        Get
            Return _P2
        End Get
        Set(value As Point3d)
            _P2 = value
        End Set
    End Property

    Public Property PointC As Point3d
        Get
            Return _P3
        End Get
        Set(value As Point3d)
            _P3 = value
        End Set
    End Property

    Public Property PointD As Point3d
        Get
            Return _P4
        End Get
        Set(value As Point3d)
            _P4 = value
        End Set
    End Property

    Public Readonly Property Points As List(Of Point3d)
        Get
            ' Returns a new list on each call, so changing the list does not change this
            ' quadrangle.
            Return New List(Of Point3d)({_P1, _P2, _P3, _P4})
        End Get
    End Property

    Public Readonly Property Segments As List(Of Segment)
        Get
            ' Edges close the ring A-B, B-C, C-D, D-A, and each edge is a straight Segment with
            ' bulge 0 and indices of -1.
            Return New List(Of Segment) From
        {
            New Segment(_P1, _P2),
            New Segment(_P2, _P3),
            New Segment(_P3, _P4),
            New Segment(_P4, _P1)
        }
        End Get
    End Property

    ''' <summary>
    ''' The caller owns the returned Region, which is not added to any database.
    ''' </summary>
    Public Function ToRegion() As Region
        Using OutPly As New Polyline(4)
            ' Every vertex is inserted at index 0, so the final vertex order is D, C, B, A, which
            ' reverses the winding that Intersects uses.
            OutPly.AddVertexAt(0, SupExtPoint3d.To2D(_P1), 0, 0, 0)
            OutPly.AddVertexAt(0, SupExtPoint3d.To2D(_P2), 0, 0, 0)
            OutPly.AddVertexAt(0, SupExtPoint3d.To2D(_P3), 0, 0, 0)
            OutPly.AddVertexAt(0, SupExtPoint3d.To2D(_P4), 0, 0, 0)
            OutPly.Closed = True
            Dim TmpCol As New DBObjectCollection From
            {
                OutPly
            }
            ' Only the first region from CreateFromCurves is returned; the temporary polyline is
            ' disposed when the Using block ends.
            ToRegion = CType(Region.CreateFromCurves(TmpCol)(0), Region)
        End Using
    End Function

    Private _P1 As Point3d
    Private _P2 As Point3d
    Private _P3 As Point3d
    Private _P4 As Point3d

End Class

''' <summary>
''' A bulge of 0 means a straight segment, and any other value means an arc built by ChordBulge,
''' with ArcDirFromBulge giving its direction. BegInd and EndInd default to -1 when no indices are
''' supplied.
''' </summary>
Public Class Segment
    Public Function Angle() As Double
        Angle = AngleMath(_BegPnt, _EndPnt)
    End Function

    Public Property BegInd As Integer
        Get
            Return _BegInd
        End Get
        Set(value As Integer)
            _BegInd = value
        End Set
    End Property

    Public Property BegPnt As Point3d
        Get
            Return _BegPnt
        End Get
        Set(value As Point3d)
            _BegPnt = value
        End Set
    End Property

    Public Property BulFac As Double
        Get
            Return _BulFac
        End Get
        Set(value As Double)
            _BulFac = value
        End Set
    End Property

    ''' <summary>
    ''' Returns 1 when both ends match in the same direction, -1 when they match with the ends
    ''' swapped, and 0 otherwise. The comparison uses only the X and Y of each end.
    ''' </summary>
    Public Function Compare2d(CmpSeg As Segment) As Integer
        If SupExtPoint3d.To2D(Me.BegPnt).Equals(SupExtPoint3d.To2D(CmpSeg.BegPnt)) Then
            If SupExtPoint3d.To2D(Me.EndPnt).Equals(SupExtPoint3d.To2D(CmpSeg.EndPnt)) Then
                Return 1
            End If
        End If
        If SupExtPoint3d.To2D(Me.BegPnt).Equals(SupExtPoint3d.To2D(CmpSeg.EndPnt)) Then
            If SupExtPoint3d.To2D(Me.EndPnt).Equals(SupExtPoint3d.To2D(CmpSeg.BegPnt)) Then
                Return -1
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Same 1 / -1 / 0 result as Compare2d, but all three coordinates of each point must match.
    ''' </summary>
    Public Function Compare3d(CmpSeg As Segment) As Integer
        If Me._BegPnt.Equals(CmpSeg._BegPnt) Then
            If Me._EndPnt.Equals(CmpSeg._EndPnt) Then
                Return 1
            End If
        End If
        If Me._BegPnt.Equals(CmpSeg._EndPnt) Then
            If Me._EndPnt.Equals(CmpSeg._BegPnt) Then
                Return -1
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Compares the stored indices rather than the points, so two segments that both still carry
    ''' the default -1 indices return 1.
    ''' </summary>
    Public Function CompareId(CmpSeg As Segment) As Integer
        If Me._BegInd.Equals(CmpSeg._BegInd) Then
            If Me._EndInd.Equals(CmpSeg._EndInd) Then
                Return 1
            End If
        End If
        If Me._BegInd.Equals(CmpSeg._EndInd) Then
            If Me._EndInd.Equals(CmpSeg._BegInd) Then
                Return -1
            End If
        End If
        Return 0
    End Function

    Public Property EndInd As Integer
        Get
            Return _EndInd
        End Get
        Set(value As Integer)
            _EndInd = value
        End Set
    End Property

    Public Property EndPnt As Point3d
        Get
            Return _EndPnt
        End Get
        Set(value As Point3d)
            _EndPnt = value
        End Set
    End Property

    ''' <summary>
    ''' Scales the segment about one end and moves only the other end; from (0,0,0) to (1,0,0) with
    ''' SclFac 2 and BasBeg True, the end point becomes (2,0,0). Bulge is left unchanged.
    ''' </summary>
    Public Sub Extend(SclFac As Double, Optional BasBeg As Boolean = True)
        Using TmpLin As New LineSegment3d(_BegPnt, _EndPnt)
            If BasBeg Then
                TmpLin.ScaleBy(SclFac, _BegPnt)
                _EndPnt = TmpLin.EndPoint
            Else
                TmpLin.ScaleBy(SclFac, _EndPnt)
                _BegPnt = TmpLin.StartPoint
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Returns only the first intersection point found. When there is no intersection, the result
    ''' stays the default Point2d at the origin.
    ''' </summary>
    Public Function IntersectPoint(CmpSeg As Segment) As Point2d
        IntersectPoint = New Point2d
        ' The four branches pair line or arc for each operand; line-line work is done purely in
        ' 2D.
        If _BulFac = 0 AndAlso CmpSeg.BulFac = 0 Then
            Using MyLin As New LineSegment2d(SupExtPoint3d.To2D(_BegPnt), SupExtPoint3d.To2D(_EndPnt))
                Using OthLin As New LineSegment2d(SupExtPoint3d.To2D(CmpSeg.BegPnt), SupExtPoint3d.To2D(CmpSeg.EndPnt))
                    Dim IntPntArr As Point2d() = MyLin.IntersectWith(OthLin)
                    If IntPntArr IsNot Nothing Then IntersectPoint = IntPntArr(0)
                End Using
            End Using
        ElseIf _BulFac = 0 AndAlso CmpSeg.BulFac <> 0 Then
            Using MyLin As New LineSegment3d(_BegPnt.Flattened(0), _EndPnt.Flattened(0))
                Using OthArc As CircularArc3d = ChordBulge(CmpSeg.BegPnt.Flattened(0), CmpSeg.EndPnt.Flattened(0), CmpSeg.BulFac, ArcDirFromBulge(CmpSeg.BulFac))
                    Dim IntPntArr As Point3d() = OthArc.IntersectWith(MyLin)
                    If IntPntArr IsNot Nothing Then IntersectPoint = SupExtPoint3d.To2D(IntPntArr(0))
                End Using
            End Using
        ElseIf _BulFac <> 0 AndAlso CmpSeg.BulFac = 0 Then
            Using MyArc As CircularArc3d = ChordBulge(_BegPnt.Flattened(0), _EndPnt.Flattened(0), _BulFac, ArcDirFromBulge(_BulFac))
                Using OthLin As New LineSegment3d(CmpSeg.BegPnt.Flattened(0), CmpSeg.EndPnt.Flattened(0))
                    Dim IntPntArr As Point3d() = MyArc.IntersectWith(OthLin)
                    If IntPntArr IsNot Nothing Then IntersectPoint = SupExtPoint3d.To2D(IntPntArr(0))
                End Using
            End Using
        ElseIf _BulFac <> 0 AndAlso CmpSeg.BulFac <> 0 Then
            Using MyArc As CircularArc3d = ChordBulge(_BegPnt, _EndPnt, _BulFac, ArcDirFromBulge(_BulFac))
                Using OthArc As CircularArc3d = ChordBulge(CmpSeg.BegPnt, CmpSeg.EndPnt, CmpSeg.BulFac, ArcDirFromBulge(CmpSeg.BulFac))
                    Dim IntPntArr As Point3d() = MyArc.IntersectWith(OthArc)
                    If IntPntArr IsNot Nothing Then IntersectPoint = SupExtPoint3d.To2D(IntPntArr(0))
                End Using
            End Using
        End If
    End Function

    Public Function Intersects(CmpSeg As Segment) As Boolean
        If _BulFac = 0 AndAlso CmpSeg.BulFac = 0 Then
            ' The straight-straight case is decided by PntIntDirDir returning exactly 1, not by
            ' computing a point.
            Return PntIntDirDir(Me.BegPnt, Me.EndPnt, CmpSeg.BegPnt, CmpSeg.EndPnt) = 1
        Else
            ' Any case involving an arc depends on SupExtPoint2d.IsValid judging the point
            ' returned by IntersectPoint.
            Return SupExtPoint2d.IsValid(IntersectPoint(CmpSeg))
        End If
    End Function

    Public Function IsFlat() As Boolean
        ' Exact Double comparison, so heights that differ by any rounding error count as not flat.
        IsFlat = _BegPnt.Z.Equals(_EndPnt.Z)
    End Function

    Public Function IsHorz(Optional NumDec As Integer = 5) As Boolean
        ' Both Y values are passed through GenDouble.RoundTo with NumDec before comparing, so tiny
        ' differences below that precision still count as horizontal.
        IsHorz = GenDouble.RoundTo(_BegPnt.Y, NumDec).Equals(GenDouble.RoundTo(_EndPnt.Y, NumDec))
    End Function

    Public Function IsUphill() As Boolean
        IsUphill = _BegPnt.Z < _EndPnt.Z
    End Function

    Public Function IsVert(Optional NumDec As Integer = 5) As Boolean
        ' Same rounding approach as IsHorz, applied to X.
        IsVert = GenDouble.RoundTo(_BegPnt.X, NumDec).Equals(GenDouble.RoundTo(_EndPnt.X, NumDec))
    End Function

    Public ReadOnly Property Length2D As Double
        Get
            If _BulFac = 0 Then
                Length2D = DistanceTo(_BegPnt, _EndPnt, False)
            Else
                ' For arcs, a three-point arc is rebuilt through begin, MidPnt and end, and its
                ' length is measured over the parameter span from start to end.
                Using TmpArc As New CircularArc2d(SupExtPoint3d.To2D(_BegPnt), SupExtPoint3d.To2D(MidPnt()), SupExtPoint3d.To2D(_EndPnt))
                    Length2D = TmpArc.GetLength(TmpArc.GetParameterOf(TmpArc.StartPoint), TmpArc.GetParameterOf(TmpArc.EndPoint))
                End Using
            End If
        End Get
    End Property

    Public ReadOnly Property Length3D As Double
        Get
            If _BulFac = 0 Then
                Length3D = DistanceTo(_BegPnt, _EndPnt, True)
            Else
                Using TmpArc As New CircularArc3d(_BegPnt, MidPnt(), _EndPnt)
                    ' Measures the arc in 3D with an integration tolerance of 1e-8.
                    Length3D = TmpArc.GetLength(TmpArc.GetParameterOf(TmpArc.StartPoint), TmpArc.GetParameterOf(TmpArc.EndPoint), 0.00000001)
                End Using
            End If
        End Get
    End Property

    Public Readonly Property MidPnt As Point3d
        Get
            If _BulFac = 0 Then
                Using TmpLin As New LineSegment3d(_BegPnt, EndPnt())
                    ' A LineSegment3d is parameterised from 0 to 1, so 0.5 is the midpoint;
                    ' (0,0,0) to (4,2,0) gives (2,1,0).
                    MidPnt = TmpLin.EvaluatePoint(0.5)
                End Using
            Else
                Using TmpCrv As CircularArc3d = ChordBulge(_BegPnt, _EndPnt, _BulFac, ArcDirFromBulge(_BulFac))
                    ' For arcs, the parameter used is half of the ChordBulge arc's EndAngle.
                    ' Length2D and Length3D rely on this point.
                    MidPnt = TmpCrv.EvaluatePoint(TmpCrv.EndAngle * 0.5)
                End Using
            End If
        End Get
    End Property

    Public Sub New()
        _BegPnt = New Point3d
        _EndPnt = New Point3d
        ' -1 marks an index that was not assigned.
        _BegInd = -1
        _EndInd = -1
        _BulFac = 0
    End Sub

    Public Sub New(BegPnt As Point3d, EndPnt As Point3d)
        _BegPnt = BegPnt
        _EndPnt = EndPnt
        _BegInd = -1
        _EndInd = -1
        _BulFac = 0
    End Sub

    Public Sub New(BegPnt As Point3d, EndPnt As Point3d, BulFac As Double)
        _BegPnt = BegPnt
        _EndPnt = EndPnt
        _BegInd = -1
        _EndInd = -1
        _BulFac = BulFac
    End Sub

    Public Sub New(BegPnt As Point3d, EndPnt As Point3d, BegInd As Integer, EndInd As Integer)
        _BegPnt = BegPnt
        _EndPnt = EndPnt
        _BegInd = BegInd
        _EndInd = EndInd
        _BulFac = 0
    End Sub

    ''' <summary>
    ''' Builds a 2D segment with both points at Z 0.
    ''' </summary>
    Public Sub New(X1 As Double, Y1 As Double, X2 As Double, Y2 As Double)
        _BegPnt = New Point3d(X1, Y1, 0)
        _EndPnt = New Point3d(X2, Y2, 0)
        _BegInd = -1
        _EndInd = -1
        _BulFac = 0
    End Sub

    Public Sub New(X1 As Double, Y1 As Double, Z1 As Double, X2 As Double, Y2 As Double, Z2 As Double)
        _BegPnt = New Point3d(X1, Y1, Z1)
        _EndPnt = New Point3d(X2, Y2, Z2)
        _BegInd = -1
        _EndInd = -1
        _BulFac = 0
    End Sub

    ''' <summary>
    ''' Orders the ends so the begin X is not greater than the end X, and on equal X so that the
    ''' begin Y is not greater; (5,2) to (1,7) is reversed to (1,7) to (5,2). Points already in
    ''' order are left unchanged.
    ''' </summary>
    Public Sub Normalize()
        If _EndPnt.X < _BegPnt.X Then
            Me.Reverse()
            Exit Sub
        End If
        If _EndPnt.X.Equals(_BegPnt.X) Then
            If _EndPnt.Y < _BegPnt.Y Then
                Me.Reverse()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps points and indices together and negates the bulge, so the same curve is traversed from
    ''' the other end.
    ''' </summary>
    Public Sub Reverse()
        GenSystem.SwapWith(_BegPnt, _EndPnt)
        GenSystem.SwapWith(_BegInd, _EndInd)
        _BulFac = -_BulFac
    End Sub

    Public Function Reversed() As Segment
        ' The copy keeps the curve with a negated bulge, but its indices reset to -1 and TagDbl is
        ' not carried over.
        Return New Segment(_EndPnt, _BegPnt, -_BulFac)
    End Function

    Public Sub RoundTo(Optional ByVal DecPlc As Integer = 2)
        ' Only the points are rounded, through SupExtPoint3d.Rounded; the bulge and indices are
        ' left as they are.
        _BegPnt = SupExtPoint3d.Rounded(_BegPnt, DecPlc)
        _EndPnt = SupExtPoint3d.Rounded(_EndPnt, DecPlc)
    End Sub

    Public ReadOnly Property Slope As Double
        Get
            Slope = SlopeTo(_BegPnt, _EndPnt)
        End Get
    End Property

    ''' <summary>
    ''' A free numeric tag; nothing in this class reads it.
    ''' </summary>
    Public Property TagDbl As Double
        Get
            Return _TagDbl
        End Get
        Set(value As Double)
            _TagDbl = value
        End Set
    End Property

    ''' <summary>
    ''' Ignores this instance and builds a new segment from ChkSeg's X and Y. The result is
    ''' straight, with bulge 0 and indices -1, even when ChkSeg is an arc.
    ''' </summary>
    Default Public ReadOnly Property To2D(ChkSeg As Segment) As Segment
        Get
            Return New Segment(SupExtPoint2d.To3D(SupExtPoint3d.To2D(ChkSeg.BegPnt)), SupExtPoint2d.To3D(SupExtPoint3d.To2D(ChkSeg.EndPnt)))
        End Get
    End Property

    Private _BegPnt As Point3d
    Private _EndPnt As Point3d
    Private _BegInd As Integer
    Private _EndInd As Integer
    Private _BulFac As Double
    Private _TagDbl As Double
End Class
