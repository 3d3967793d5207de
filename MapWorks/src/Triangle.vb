' Models one triangular face of a surface from three 3D vertices, with optional vertex indices and
' an ID, and derives measurements, contours, grade searches and subdivisions from those vertices.
' Most geometry repeats the same plane terms A, B and C, which are the components of the cross
' product (P2-P1)×(P3-P1); so the vertex order (winding) decides the sign of Normal, Slope and
' Offset. Reverse swaps B and C to flip that order, and DivideCenter relies on it. Helpers such as
' Distance, PntOnLine, GradePerc and GenDouble come from the imported support library; every
' method except Flatten, Reverse and the setters leaves the vertices unchanged.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class Triangle
#Region "Fields"
    ''' <summary>
    ''' The Never attribute hides the backing fields from debugger views, so only the properties
    ''' show when inspecting a Triangle.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _P1 As Point3d
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _P2 As Point3d
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _P3 As Point3d
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _ID As Integer
    ''' <summary>
    ''' Vertex indices carried into Segments; the point-only constructor and Clone set them to -1.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _I1 As Integer
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _I2 As Integer
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _I3 As Integer
#End Region
#Region "Properties"
    Public ReadOnly Property Area2D() As Double
        Get
            ' Heron's formula on the three side lengths; e.g. sides 3, 4, 5 give s = 6 and
            ' Sqrt(6*3*2*1) = 6.
            Dim Seg1 As Double = Distance(_P1, _P2, False)
            Dim Seg2 As Double = Distance(_P2, _P3, False)
            Dim Seg3 As Double = Distance(_P3, _P1, False)
            Dim s As Double = (Seg1 + Seg2 + Seg3) / 2
            Return Math.Sqrt(s * (s - Seg1) * (s - Seg2) * (s - Seg3))
        End Get
    End Property
    Public ReadOnly Property Area3D() As Double
        Get
            ' Half the length of the cross product of edges P1→P2 and P1→P3; e.g. (0,0,0),
            ' (2,0,0), (0,2,0) gives z = 4 and an area of 2.
            Dim x1 As Double = _P2.X - _P1.X
            Dim x2 As Double = _P3.X - _P1.X
            Dim y1 As Double = _P2.Y - _P1.Y
            Dim y2 As Double = _P3.Y - _P1.Y
            Dim z1 As Double = _P2.Z - _P1.Z
            Dim z2 As Double = _P3.Z - _P1.Z
            Dim x As Double = (y1 * z2) - (y2 * z1)
            Dim y As Double = (-1 * ((x1 * z2) - (x2 * z1)))
            Dim z As Double = (x1 * y2) - (x2 * y1)
            Return 0.5 * (Math.Sqrt(x * x + y * y + z * z))
        End Get
    End Property
    Public ReadOnly Property Aspect() As Double
        Get
            Dim A As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P3.Y - _P1.Y) * (_P2.Z - _P1.Z)
            Dim B As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P3.Z - _P1.Z) * (_P2.X - _P1.X)
            Dim C As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (_P2.Y - _P1.Y)
            ' Horizontal over vertical part of the plane normal, as a percent; a level face has A
            ' = B = 0 and so SlpPerc = 0, which yields -1.
            Dim SlpPerc As Double = 100 * ((((A ^ 2) + (B ^ 2)) ^ 0.5) / C)
            Dim X As Double = Math.Atan(B / A)
            If SlpPerc <> 0 Then
                ' Converts the Atan result from radians to degrees; e.g. A = B = 1 gives 45°, so
                ' the A > 0 branch returns 45.
                Dim Deg As Double = X * 57.296
                ' When A is 0, B/A is infinite or undefined, so the direction is taken from the
                ' sign of B alone: 180 or 360.
                If A = 0 Then
                    Return CDbl(IIf(B < 0, 180, 360))
                ElseIf A > 0 Then
                    Return 90 - Deg
                Else
                    Return 270 - Deg
                End If
            Else
                Return -1
            End If
        End Get
    End Property
    Public ReadOnly Property Centroid(Optional ByVal RndDec As Integer = -1) As Point3d
        Get
            Dim XVal As Double = (_P1.X + _P2.X + _P3.X) / 3
            Dim YVal As Double = (_P1.Y + _P2.Y + _P3.Y) / 3
            Dim ZVal As Double = (_P1.Z + _P2.Z + _P3.Z) / 3
            ' The default of -1 returns the exact average; any value of 0 or more rounds each
            ' coordinate to that many decimals.
            If RndDec > -1 Then
                Return New Point3d(GenDouble.RoundTo(XVal, RndDec), GenDouble.RoundTo(YVal, RndDec), GenDouble.RoundTo(ZVal, RndDec))
            Else
                Return New Point3d(XVal, YVal, ZVal)
            End If
        End Get
    End Property
    Public Property ElevationA() As Double
        Get
            Return _P1.Z
        End Get
        Set(ByVal Value As Double)
            ' Point3d is immutable, so the vertex is rebuilt with the new Z and its X and Y kept.
            _P1 = New Point3d(_P1.X, _P1.Y, Value)
        End Set
    End Property
    Public Property ElevationB() As Double
        Get
            Return _P2.Z
        End Get
        Set(ByVal Value As Double)
            _P2 = New Point3d(_P2.X, _P2.Y, Value)
        End Set
    End Property
    Public Property ElevationC() As Double
        Get
            Return _P3.Z
        End Get
        Set(ByVal Value As Double)
            _P3 = New Point3d(_P3.X, _P3.Y, Value)
        End Set
    End Property
    Public ReadOnly Property ElevationAt(ByVal ChkPnt As Point3d) As Double
        Get
            ' Plane coefficients as in Normal, scaled to unit length; D is then chosen so that the
            ' plane passes through _P1. Collinear vertices make Dist 0, and the divisions give
            ' NaN.
            Dim A As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P2.Z - _P1.Z) * (_P3.Y - _P1.Y)
            Dim B As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P2.X - _P1.X) * (_P3.Z - _P1.Z)
            Dim C As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P2.Y - _P1.Y) * (_P3.X - _P1.X)
            Dim Dist As Double = ((A ^ 2) + (B ^ 2) + (C ^ 2)) ^ 0.5
            A /= Dist : B /= Dist : C /= Dist
            Dim D = -A * _P1.X - B * _P1.Y - C * _P1.Z
            Return -(D + A * ChkPnt.X + B * ChkPnt.Y + C) / C + 1
        End Get
    End Property
    Public Function MaxElev() As Double
        ' Seeding with Double.MinValue guarantees that the first real Z replaces it; MinElev seeds
        ' with MaxValue for the same reason.
        Dim Result As Double = Double.MinValue
        Result = Math.Max(_P1.Z, Result)
        Result = Math.Max(_P2.Z, Result)
        Result = Math.Max(_P3.Z, Result)
        Return Result
    End Function
    Public Function MinElev() As Double
        Dim Result As Double = Double.MaxValue
        Result = Math.Min(_P1.Z, Result)
        Result = Math.Min(_P2.Z, Result)
        Result = Math.Min(_P3.Z, Result)
        Return Result
    End Function
    Public Function MaxSide() As Double
        Dim Result As Double = Double.MinValue
        Result = Math.Max(Distance(_P1, _P2, False), Result)
        Result = Math.Max(Distance(_P2, _P3, False), Result)
        Result = Math.Max(Distance(_P3, _P1, False), Result)
        Return Result
    End Function
    Public Function MinSide() As Double
        Dim Result As Double = Double.MaxValue
        Result = Math.Min(Distance(_P1, _P2, False), Result)
        Result = Math.Min(Distance(_P2, _P3, False), Result)
        Result = Math.Min(Distance(_P3, _P1, False), Result)
        Return Result
    End Function
    Public ReadOnly Property Normal() As Vector3d
        Get
            ' Cross product of the two edges from P1, divided by its length to give a unit normal;
            ' counterclockwise vertices in plan give C > 0, so the normal points up.
            Dim A As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P3.Y - _P1.Y) * (_P2.Z - _P1.Z)
            Dim B As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P3.Z - _P1.Z) * (_P2.X - _P1.X)
            Dim C As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (_P2.Y - _P1.Y)
            Dim Dist As Double = ((A ^ 2) + (B ^ 2) + (C ^ 2)) ^ 0.5
            A /= Dist : B /= Dist : C /= Dist
            Return New Vector3d(A, B, C)
        End Get
    End Property
    Public Property PointA() As Point3d
        Get
            Return _P1
        End Get
        Set(ByVal Value As Point3d)
            _P1 = Value
        End Set
    End Property
    Public Property PointB() As Point3d
        Get
            Return _P2
        End Get
        Set(ByVal Value As Point3d)
            _P2 = Value
        End Set
    End Property
    Public Property PointC() As Point3d
        Get
            Return _P3
        End Get
        Set(ByVal Value As Point3d)
            _P3 = Value
        End Set
    End Property
    Public ReadOnly Property Points() As List(Of Point3d)
        Get
            ' A new list each call; because Point3d is a value type, editing it does not change
            ' the triangle.
            Return New List(Of Point3d) From {_P1, _P2, _P3}
        End Get
    End Property
    Public ReadOnly Property Segments() As List(Of Segment)
        Get
            ' Edges AB, BC and CA, each tagged with the indices of its two end vertices.
            Return New List(Of Segment) From {New Segment(_P1, _P2, _I1, _I2), New Segment(_P2, _P3, _I2, _I3), New Segment(_P3, _P1, _I3, _I1)}
        End Get
    End Property
    Public ReadOnly Property SideAB() As Double
        Get
            Return Distance(_P1, _P2, False)
        End Get
    End Property
    Public ReadOnly Property SideBC() As Double
        Get
            Return Distance(_P2, _P3, False)
        End Get
    End Property
    Public ReadOnly Property SideCA() As Double
        Get
            Return Distance(_P3, _P1, False)
        End Get
    End Property
    Public ReadOnly Property Slope() As Double
        Get
            Dim A As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P3.Y - _P1.Y) * (_P2.Z - _P1.Z)
            Dim B As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P3.Z - _P1.Z) * (_P2.X - _P1.X)
            Dim C As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (_P2.Y - _P1.Y)
            ' Same ratio as in Aspect, without the level-face guard; e.g. (0,0,0), (10,0,1),
            ' (0,10,0) gives A = -10, B = 0, C = 100 and so 10. The sign follows C, so a clockwise
            ' vertex order yields a negative value, and a vertical face (C = 0) divides by zero.
            Return 100 * ((((A ^ 2) + (B ^ 2)) ^ 0.5) / C)
        End Get
    End Property
#End Region
#Region "Constructors"
    Public Sub New()
        ' The vertices stay at the default origin; only the ID is marked -1.
        _ID = -1
    End Sub
    Public Sub New(ByVal P1 As Point3d, ByVal P2 As Point3d, ByVal P3 As Point3d, Optional ByVal ID As Integer = 0)
        _P1 = P1 : _P2 = P2 : _P3 = P3
        ' -1 marks vertex indices that were not supplied.
        _I1 = -1 : _I2 = -1 : _I3 = -1
        _ID = ID
    End Sub
    Public Sub New(ByVal P1 As Point3d, ByVal P2 As Point3d, ByVal P3 As Point3d, ByVal I1 As Integer, ByVal I2 As Integer, ByVal I3 As Integer)
        _P1 = P1 : _P2 = P2 : _P3 = P3
        _I1 = I1 : _I2 = I2 : _I3 = I3
        _ID = -1
    End Sub
    Public Sub New(ByVal PntLst As List(Of Point3d))
        ' Any count other than three leaves every field at its default, so the ID stays 0, not -1.
        If PntLst.Count = 3 Then
            _P1 = PntLst(0) : _P2 = PntLst(1) : _P3 = PntLst(2)
            _ID = -1
        End If
    End Sub
#End Region
#Region "Methods"
    Public Function Clockwise() As Boolean
        Return SupExtPoint3d.Clockwise(New List(Of Point3d) From {_P1, _P2, _P3})
    End Function
    Public Function Clone() As Triangle
        ' Copies only the vertices; the ID becomes 0 and the indices become -1.
        Return New Triangle(_P1, _P2, _P3, 0)
    End Function
    Public Function Contours(ByVal ConInt As Double) As List(Of Segment)
        Dim Result As New List(Of Segment)
        Dim P1 As Double : Dim P2 As Double : Dim P3 As Double
        Dim MinCon As Double = Double.MaxValue : Dim MaxCon As Double = Double.MinValue
        MinCon = Math.Min(_P1.Z, MinCon) : MaxCon = Math.Max(_P1.Z, MaxCon)
        MinCon = Math.Min(_P2.Z, MinCon) : MaxCon = Math.Max(_P2.Z, MaxCon)
        MinCon = Math.Min(_P3.Z, MinCon) : MaxCon = Math.Max(_P3.Z, MaxCon)
        ' Lowest and highest vertex Z, snapped by GenDouble.RoundBy with a signed interval to the
        ' contour levels to test. ConInt is the loop step, so it is expected to be positive.
        MinCon = GenDouble.RoundBy(MinCon, +ConInt)
        MaxCon = GenDouble.RoundBy(MaxCon, -ConInt)
        For i As Double = MinCon To MaxCon Step ConInt
            P1 = _P1.Z - i
            P2 = _P2.Z - i
            P3 = _P3.Z - i
            ' P1..P3 are the vertex heights above level i; the two tests pass only when at least
            ' one vertex is below and at least one is above, so the level crosses the face.
            If Not P1 >= 0 OrElse Not P2 >= 0 OrElse Not P3 >= 0 Then
                If Not P1 <= 0 OrElse Not P2 <= 0 OrElse Not P3 <= 0 Then
                    ' Picks the vertex whose sign differs from both others and interpolates along
                    ' its two edges; e.g. Z 0 at x = 0 to Z 10 at x = 10 at level 5 gives d = -5
                    ' and 5, so x = 0 - (-5)*10/10 = 5. A vertex lying exactly on the level has
                    ' sign 0 and becomes an endpoint itself.
                    If Math.Sign(P1) <> Math.Sign(P2) AndAlso Math.Sign(P1) <> Math.Sign(P3) Then
                        Dim PX As Double = _P1.X - P1 * (_P3.X - _P1.X) / (P3 - P1)
                        Dim PY As Double = _P1.Y - P1 * (_P3.Y - _P1.Y) / (P3 - P1)
                        Dim PN1 As Double = _P1.X - P1 * (_P2.X - _P1.X) / (P2 - P1)
                        Dim PN2 As Double = _P1.Y - P1 * (_P2.Y - _P1.Y) / (P2 - P1)
                        Result.Add(New Segment(PX, PY, i, PN1, PN2, i))
                    ElseIf Math.Sign(P2) <> Math.Sign(P1) AndAlso Math.Sign(P2) <> Math.Sign(P3) Then
                        Dim PX As Double = _P2.X - P2 * (_P3.X - _P2.X) / (P3 - P2)
                        Dim PY As Double = _P2.Y - P2 * (_P3.Y - _P2.Y) / (P3 - P2)
                        Dim PN1 As Double = _P2.X - P2 * (_P1.X - _P2.X) / (P1 - P2)
                        Dim PN2 As Double = _P2.Y - P2 * (_P1.Y - _P2.Y) / (P1 - P2)
                        Result.Add(New Segment(PX, PY, i, PN1, PN2, i))
                    ElseIf Math.Sign(P3) <> Math.Sign(P1) AndAlso Math.Sign(P3) <> Math.Sign(P2) Then
                        Dim PX As Double = _P3.X - P3 * (_P1.X - _P3.X) / (P1 - P3)
                        Dim PY As Double = _P3.Y - P3 * (_P1.Y - _P3.Y) / (P1 - P3)
                        Dim PN1 As Double = _P3.X - P3 * (_P2.X - _P3.X) / (P2 - P3)
                        Dim PN2 As Double = _P3.Y - P3 * (_P2.Y - _P3.Y) / (P2 - P3)
                        Result.Add(New Segment(PX, PY, i, PN1, PN2, i))
                    End If
                End If
            End If
        Next i
        Return Result
    End Function
    Public Function DivideCenter() As Point3d
        Dim Result As New Point3d
        Dim Tri As New Triangle(_P1, _P2, _P3, 0)
        ' Works on a counterclockwise copy so that the azimuth offsets below turn into the face
        ' for any input winding.
        If Tri.Clockwise Then Tri.Reverse()
        Dim P1 As Point3d
        Dim P2 As Point3d
        Dim P3 As Point3d
        P1 = Tri.PointA
        P2 = Tri.PointB
        P3 = Tri.PointC
        Dim Ang1 As Double = AngleInt(P1, P2, P3)
        Dim Ang2 As Double = AngleInt(P2, P3, P1)
        Dim Ang3 As Double = AngleInt(P3, P1, P2)
        ' Each direction is the azimuth toward the next vertex, turned by half the angle AngleInt
        ' reports at that vertex; PntPolar places a point one unit along it to define the line.
        Dim Az1 As Double = Azimuth(P1, P2) - Ang1 / 2
        Dim Az2 As Double = Azimuth(P2, P3) - Ang2 / 2
        Dim Az3 As Double = Azimuth(P3, P1) - Ang3 / 2
        Dim PntP1 As Point3d = PntPolar(P1, Az1, 1, Double.MinValue)
        Dim PntP2 As Point3d = PntPolar(P2, Az2, 1, Double.MinValue)
        Dim PntP3 As Point3d = PntPolar(P3, Az3, 1, Double.MinValue)
        ' Intersects the three lines pairwise through the out parameter PQ.
        Dim PQ1 As Point3d : PntIntDirDir(P1, PntP1, P2, PntP2, PQ1)
        Dim PQ2 As Point3d : PntIntDirDir(P2, PntP2, P3, PntP3, PQ2)
        Dim PQ3 As Point3d : PntIntDirDir(P3, PntP3, P1, PntP1, PQ3)
        ' Accepts the centre only when all three crossings agree within the default tolerance;
        ' otherwise the default Point3d at the origin is returned. Z is read from the face's
        ' plane.
        If PQ1.FuzzEquals(PQ2, True) And PQ1.FuzzEquals(PQ3, True) Then
            Result = New Point3d(PQ1.X, PQ1.Y, Tri.ElevationAt(PQ1))
        End If
        Tri = Nothing
        Return Result
    End Function
    Public Function Encloses(ByVal ChkPnt As Point3d, Optional ByVal IncEdg As Boolean = False) As Boolean
        Dim Result As Boolean = False
        ' Each d is the 2D cross product of an edge with the vector to the point; the point is
        ' inside when no two of them have opposite signs, which holds for either winding, and a
        ' zero (on an edge) counts as inside.
        Dim d1 As Double = (ChkPnt.X - _P2.X) * (_P1.Y - _P2.Y) - (_P1.X - _P2.X) * (ChkPnt.Y - _P2.Y)
        Dim d2 As Double = (ChkPnt.X - _P3.X) * (_P2.Y - _P3.Y) - (_P2.X - _P3.X) * (ChkPnt.Y - _P3.Y)
        Dim d3 As Double = (ChkPnt.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (ChkPnt.Y - _P1.Y)
        Dim has_neg As Boolean = (d1 < 0) OrElse (d2 < 0) OrElse (d3 < 0)
        Dim has_pos As Boolean = (d1 > 0) OrElse (d2 > 0) OrElse (d3 > 0)
        Result = Not (has_neg AndAlso has_pos)
        ' The edge test can only turn a False into True; coordinates are rounded to 5 decimals,
        ' and a tolerance of 0.01 is passed to PntIsOnLine.
        If IncEdg Then
            If PntIsOnLine(SupExtPoint3d.Rounded(_P1, 5), SupExtPoint3d.Rounded(_P2, 5), SupExtPoint3d.Rounded(ChkPnt, 5), 0.01) Then
                Result = True
            ElseIf PntIsOnLine(SupExtPoint3d.Rounded(_P2, 5), SupExtPoint3d.Rounded(_P3, 5), SupExtPoint3d.Rounded(ChkPnt, 5), 0.01) Then
                Result = True
            ElseIf PntIsOnLine(SupExtPoint3d.Rounded(_P3, 5), SupExtPoint3d.Rounded(_P1, 5), SupExtPoint3d.Rounded(ChkPnt, 5), 0.01) Then
                Result = True
            End If
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Finds, on each edge, points whose grade from IntPnt matches ExtGrd once rounded to DecMth
    ''' decimals; ExtGrd should itself carry no more decimals than DecMth, because the comparison
    ''' uses Equals.
    ''' </summary>
    Public Function ExitPoints(ByVal IntPnt As Point3d, ByVal ExtGrd As Double, Optional ByVal DecMth As Integer = 2) As List(Of Point3d)
        Dim Result As New List(Of Point3d)
        Dim ResPnts As New List(Of Point3d)
        Dim ExtPnt As New Point3d
        Dim Grd As Double = 0
        For Each Seg As Segment In Segments
            Dim SegLen As Double = Seg.Length2D
            If Not Seg.IsFlat Then
                Dim Rounds As Integer = 0
                ' Orients the temporary segment uphill so that a larger Div means a higher point;
                ' the search assumes the grade rises along the edge.
                If Seg.IsUphill = False Then Seg.Reverse()
                Dim A As Double = 0
                Dim B As Double = 1
                Dim Div As Double = 0.5
                ' Bisection on the fraction Div of the plan length: a grade that is too low moves
                ' A up, and one that is too high moves B down. The search stops on a match or once
                ' A and B are within 1e-8.
                Do While A < B
                    Div = (A + B) * 0.5
                    ExtPnt = PntOnLine(Seg.BegPnt, Seg.EndPnt, SegLen * Div)
                    Grd = GradePerc(IntPnt, ExtPnt)
                    If GenDouble.FuzzEqual(B, A, 0.00000001) Then
                        Exit Do
                    ElseIf GenDouble.RoundTo(Grd, DecMth).Equals(ExtGrd) Then
                        ResPnts.Add(ExtPnt)
                        Rounds += 1
                        Exit Do
                    ElseIf Grd < ExtGrd Then
                        A = Div
                    ElseIf Grd > ExtGrd Then
                        B = Div
                    End If
                Loop
                ' With no match, the search repeats using absolute grades, which covers targets
                ' whose sign runs opposite to the edge's rise.
                If Rounds = 0 Then
                    A = 0
                    B = 1
                    Div = 0.5
                    Do While A < B
                        Div = (A + B) * 0.5
                        ExtPnt = PntOnLine(Seg.BegPnt, Seg.EndPnt, SegLen * Div)
                        Grd = GradePerc(IntPnt, ExtPnt)
                        If GenDouble.FuzzEqual(B, A, 0.00000001) Then
                            Exit Do
                        ElseIf GenDouble.RoundTo(Grd, DecMth).Equals(ExtGrd) Then
                            ResPnts.Add(ExtPnt)
                            Exit Do
                        ElseIf Math.Abs(Grd) < Math.Abs(ExtGrd) Then
                            A = Div
                        ElseIf Math.Abs(Grd) > Math.Abs(ExtGrd) Then
                            B = Div
                        End If
                    Loop
                End If
            Else
                ' On a flat edge the grade need not change steadily, so the edge is sampled at
                ' 32000 steps and the sample whose grade is closest to ExtGrd is kept when it
                ' rounds to the target.
                Dim GrdLst As New List(Of Double)
                Dim PntLst As New List(Of Point3d)
                For i As Double = 0 To SegLen Step SegLen / 32000
                    ExtPnt = PntOnLine(Seg.BegPnt, Seg.EndPnt, i)
                    Grd = GradePerc(IntPnt, ExtPnt)
                    PntLst.Add(ExtPnt)
                    GrdLst.Add(Grd)
                Next i
                Dim ClsGrd As Double = GenDouble.Closest(GrdLst, ExtGrd, False)
                If GenDouble.RoundTo(ClsGrd, DecMth) = ExtGrd Then
                    Dim Indx As Integer = GrdLst.IndexOf(ClsGrd)
                    ResPnts.Add(PntLst(Indx))
                End If
            End If
        Next Seg
        For Each EndResPnt As Point3d In ResPnts
            ' Drops results that lie on IntPnt itself, within 0.0001.
            If Distance(IntPnt, EndResPnt, False) > 0.0001 Then
                Result.Add(EndResPnt)
            End If
        Next EndResPnt
        Return Result
    End Function
    Public Sub Flatten()
        ' Flattens in place, whereas Flattened returns a new triangle with ID 0 and indices -1.
        _P1 = New Point3d(_P1.X, _P1.Y, 0)
        _P2 = New Point3d(_P2.X, _P2.Y, 0)
        _P3 = New Point3d(_P3.X, _P3.Y, 0)
    End Sub
    Public Function Flattened() As Triangle
        Return New Triangle(_P1.Flattened(0), _P2.Flattened(0), _P3.Flattened(0), 0)
    End Function
    Public Function GradeRange(ByVal ChkPnt As Point3d, ByVal ExtGrd As Double) As List(Of Double)
        Dim Result As New List(Of Double)
        Dim MinGrd As Double = Double.MaxValue
        Dim MaxGrd As Double = Double.MinValue
        For Each Seg As Segment In Segments
            Dim ExtPnt As New Point3d
            Dim Grd As Double = 0
            Dim SegLen As Double = Seg.Length2D
            ' Samples each edge at fractions 0, 0.05, … of its plan length; the result is a
            ' two-item list of [minimum, maximum] grade from ChkPnt.
            For i As Double = 0 To 1 Step 0.05
                ExtPnt = PntOnLine(Seg.BegPnt, Seg.EndPnt, SegLen * i)
                Grd = GradePerc(ChkPnt, ExtPnt)
                MinGrd = Math.Min(MinGrd, Grd)
                MaxGrd = Math.Max(MaxGrd, Grd)
            Next i
        Next Seg
        Result.Add(MinGrd)
        Result.Add(MaxGrd)
        Return Result
    End Function
    Public Function Intersect(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d) As Point3d
        Dim Result As New Point3d
        Dim IP As New Point3d
        ' A return code of 1 from RayPlaneIntersect means a hit; otherwise Nothing gives the
        ' default Point3d, which is the origin.
        If RayPlaneIntersect(BegPnt, EndPnt, _P1, _P2, _P3, IP) = 1 Then
            Result = IP
        Else
            Result = Nothing
        End If
        Return Result
    End Function
    Public Function Intersections(ByVal SecTri As Triangle) As List(Of Point3d)
        Dim Result As New List(Of Point3d)
        ' Two temporary Face entities that are not in any drawing, disposed by Using;
        ' OnBothOperands keeps only the points that lie on both faces.
        Using Fce1 As New Face(_P1, _P2, _P3, True, True, True, True)
            Using Fce2 As New Face(SecTri.PointA, SecTri.PointB, SecTri.PointC, True, True, True, True)
                Dim PntCol As New Point3dCollection
                Fce1.IntersectWith(Fce2, Autodesk.AutoCAD.DatabaseServices.Intersect.OnBothOperands, PntCol, IntPtr.Zero, IntPtr.Zero)
                Result = PntCol.ToList3D
            End Using
        End Using
        Return Result
    End Function
    Public Function Offset(ByVal OfsVal As Double) As Triangle
        Dim NrmVec As Vector3d = Normal
        ' Moves each vertex OfsVal along the unit normal, so a positive value lifts a
        ' counterclockwise face.
        Dim OfsP1 As New Point3d(_P1.X + NrmVec.X * OfsVal, _P1.Y + NrmVec.Y * OfsVal, _P1.Z + NrmVec.Z * OfsVal)
        Dim OfsP2 As New Point3d(_P2.X + NrmVec.X * OfsVal, _P2.Y + NrmVec.Y * OfsVal, _P2.Z + NrmVec.Z * OfsVal)
        Dim OfsP3 As New Point3d(_P3.X + NrmVec.X * OfsVal, _P3.Y + NrmVec.Y * OfsVal, _P3.Z + NrmVec.Z * OfsVal)
        Return New Triangle(OfsP1, OfsP2, OfsP3, 0)
    End Function
    Public Sub Reverse()
        ' Swapping B and C flips the winding, and with it the sign of Normal, Slope and Offset; A
        ' stays first.
        GenSystem.SwapWith(_P2, _P3)
    End Sub
    Public Function SplitThree() As List(Of Triangle)
        Dim Result As New List(Of Triangle)
        ' If DivideCenter finds no common crossing, DivPnt is the origin, and the three new faces
        ' use it as their shared vertex.
        Dim DivPnt As Point3d = DivideCenter()
        If SupExtPoint3d.Clockwise(Points) Then
            ' Each new face joins one original edge to DivPnt, and together they cover the
            ' original triangle.
            Result.Add(New Triangle(_P1, DivPnt, _P3, 0))
            Result.Add(New Triangle(_P2, DivPnt, _P1, 0))
            Result.Add(New Triangle(_P3, DivPnt, _P2, 0))
        Else
            Result.Add(New Triangle(_P1, DivPnt, _P3, 0))
            Result.Add(New Triangle(_P2, DivPnt, _P1, 0))
            Result.Add(New Triangle(_P3, DivPnt, _P2, 0))
        End If
        Return Result
    End Function
#End Region
End Class
