''' <summary>
''' Holds an axis-aligned 3D bounding box as a structure of low and high coordinates, plus module
''' functions that measure it, test points and boxes against it, and list its corners. Boxes are
''' built by sorting two points per axis, or grown in place with AddPoint, AddExtents or the
''' MinPoint and MaxPoint setters, which only ever widen the bounds. Because Extents is a structure,
''' the module-level AddPoint and AddPoints take it ByRef so the caller's variable changes. The plan
''' (X/Y) tests Overlaps, Filter and the box form of Encloses all build on the point form of
''' Encloses and the corner functions.
''' </summary>
Public Module GenExtents
    ''' <summary>
    ''' The six fields are the low corner (_X1, _Y1, _Z1) and the high corner (_X2, _Y2, _Z2); the
    ''' constructor sets low &lt;= high on each axis and the grow methods keep it. A default value
    ''' has all six at zero, so growing it keeps the origin inside: adding (5, 5, 5) to New
    ''' Extents() gives (0, 0, 0)-(5, 5, 5).
    ''' </summary>
    Public Structure Extents
        Dim _X1 As Double
        Dim _Y1 As Double
        Dim _Z1 As Double
        Dim _X2 As Double
        Dim _Y2 As Double
        Dim _Z2 As Double

        ''' <summary>
        ''' Widens each axis to the union of both boxes, reading AddExt through its MinPoint and
        ''' MaxPoint getters.
        ''' </summary>
        Public Sub AddExtents(AddExt As Extents)
            _X1 = Math.Min(_X1, AddExt.MinPoint.X)
            _Y1 = Math.Min(_Y1, AddExt.MinPoint.Y)
            _Z1 = Math.Min(_Z1, AddExt.MinPoint.Z)
            _X2 = Math.Max(_X2, AddExt.MaxPoint.X)
            _Y2 = Math.Max(_Y2, AddExt.MaxPoint.Y)
            _Z2 = Math.Max(_Z2, AddExt.MaxPoint.Z)
        End Sub

        ''' <summary>
        ''' Widens each axis just enough to take in the point; a point already inside leaves the box
        ''' unchanged.
        ''' </summary>
        Public Sub AddPoint(AddPnt As PointX)
            _X1 = Math.Min(_X1, AddPnt.X)
            _Y1 = Math.Min(_Y1, AddPnt.Y)
            _Z1 = Math.Min(_Z1, AddPnt.Z)
            _X2 = Math.Max(_X2, AddPnt.X)
            _Y2 = Math.Max(_Y2, AddPnt.Y)
            _Z2 = Math.Max(_Z2, AddPnt.Z)
        End Sub

        ''' <summary>
        ''' The setter can only lower the stored minimum, never raise it: with _X1 = 2, setting X to
        ''' 5 keeps 2, while setting X to -1 gives -1.
        ''' </summary>
        Public Property MinPoint As PointX
            Get
                Return New PointX(_X1, _Y1, _Z1)
            End Get
            Set
                _X1 = Math.Min(_X1, Value.X)
                _Y1 = Math.Min(_Y1, Value.Y)
                _Z1 = Math.Min(_Z1, Value.Z)
            End Set
        End Property

        ''' <summary>
        ''' The setter can only raise the stored maximum, never lower it, so assigning a smaller
        ''' point leaves those axes as they are.
        ''' </summary>
        Public Property MaxPoint As PointX
            Get
                Return New PointX(_X2, _Y2, _Z2)
            End Get
            Set
                _X2 = Math.Max(_X2, Value.X)
                _Y2 = Math.Max(_Y2, Value.Y)
                _Z2 = Math.Max(_Z2, Value.Z)
            End Set
        End Property

        ''' <summary>
        ''' Sorts the two points per axis, so they may come in any order: P1 (5, 1, 0) and P2 (2, 4,
        ''' 3) give min (2, 1, 0) and max (5, 4, 3).
        ''' </summary>
        Public Sub New(P1 As PointX, P2 As PointX)
            _X1 = Math.Min(P1.X, P2.X)
            _Y1 = Math.Min(P1.Y, P2.Y)
            _Z1 = Math.Min(P1.Z, P2.Z)
            _X2 = Math.Max(P1.X, P2.X)
            _Y2 = Math.Max(P1.Y, P2.Y)
            _Z2 = Math.Max(P1.Z, P2.Z)
        End Sub
    End Structure

    ''' <summary>
    ''' ByRef is needed because Extents is a value type; without it only a copy would grow and the
    ''' caller would see no change.
    ''' </summary>
    Public Sub AddPoint(ByRef WrkExt As Extents, AddPnt As PointX)
        WrkExt.AddPoint(AddPnt)
    End Sub

    ''' <summary>
    ''' As an extension with a ByRef first argument it grows the caller's own variable; an empty
    ''' list leaves it unchanged.
    ''' </summary>
    <Extension()> Public Sub AddPoints(ByRef WrkExt As Extents, PntLst As List(Of PointX))
        For Each NxtPnt In PntLst
            WrkExt.AddPoint(NxtPnt)
        Next
    End Sub

    '===========================================================================
    Public Function Aspect(WrkExt As Extents) As Double
        ' Width over height in plan; as Double division, a zero height gives infinity, or NaN when
        ' the width is also zero, rather than an exception.
        Return Width(WrkExt) / Height(WrkExt)
    End Function

    '===========================================================================
    Public Function Area2D(WrkExt As Extents) As Double
        ' Plan area only; the Z span plays no part.
        Return Width(WrkExt) * Height(WrkExt)

    End Function

    '===========================================================================
    Public Function Center(WrkExt As Extents) As PointX
        ' Midpoint on each axis, found as min plus half the span: min (0, 0, 0) and max (10, 4, 2)
        ' give (5, 2, 1).
        Dim YLow = WrkExt.MinPoint.Y
        Dim YHgh = WrkExt.MaxPoint.Y
        Dim CtrX = WrkExt.MinPoint.X + (WrkExt.MaxPoint.X - WrkExt.MinPoint.X) * 0.5
        Dim CtrY = YLow + (YHgh - WrkExt.MinPoint.Y) * 0.5
        Dim CtrZ = WrkExt.MinPoint.Z + (WrkExt.MaxPoint.Z - WrkExt.MinPoint.Z) * 0.5
        Return New PointX(CtrX, CtrY, CtrZ)
    End Function

    '===========================================================================
    Public Function Depth(WrkExt As Extents) As Double
        ' Z span; not negative while the low-high ordering holds.
        Dim MinZ As Double = WrkExt.MinPoint.Z
        Dim MaxZ As Double = WrkExt.MaxPoint.Z
        Return MaxZ - MinZ
    End Function

    '==========================================================================
    Public Function Diagonal(WrkExt As Extents) As Double
        ' Straight distance between the low and high corners as computed by DistanceX with False
        ' as its third argument.
        Return DistanceX(WrkExt.MinPoint, WrkExt.MaxPoint, False)
    End Function

    '==========================================================================
    Public Function Encloses(WrkExt As Extents, ChkPnt As PointX, Optional IgnElv As Boolean = False) As Boolean

        ' Starts False so each early Exit Function returns outside; the comparisons are strict, so
        ' a point on a face counts as inside, and each coordinate and bound goes through RoundTo
        ' with 5 before comparing.
        Encloses = False
        If RoundTo(ChkPnt.X, 5) < RoundTo(WrkExt.MinPoint.X, 5) Then Exit Function
        If RoundTo(ChkPnt.X, 5) > RoundTo(WrkExt.MaxPoint.X, 5) Then Exit Function
        If RoundTo(ChkPnt.Y, 5) < RoundTo(WrkExt.MinPoint.Y, 5) Then Exit Function
        If RoundTo(ChkPnt.Y, 5) > RoundTo(WrkExt.MaxPoint.Y, 5) Then Exit Function
        ' With IgnElv True the Z range is skipped, making this a plan test.
        If Not IgnElv Then
            If RoundTo(ChkPnt.Z, 5) < RoundTo(WrkExt.MinPoint.Z, 5) Then Exit Function
            If RoundTo(ChkPnt.Z, 5) > RoundTo(WrkExt.MaxPoint.Z, 5) Then Exit Function
        End If
        Encloses = True
    End Function

    '==========================================================================
    Public Function Encloses(WrkExt As Extents, ChkExt As Extents) As Boolean
        ' Tests all eight corners of ChkExt with elevation ignored, so this is plan containment: a
        ' box inside in X and Y but far above WrkExt still returns True.
        Dim ChkVal As New List(Of Boolean)
        For Each NxtPnt In Points3D(ChkExt)
            ChkVal.Add(Encloses(WrkExt, NxtPnt, True))
        Next
        Return AllTrue(ChkVal)
    End Function

    '==========================================================================
    Public Function ExpandBy(WrkExt As Extents, ExpVal As Double) As Extents
        ' Pushes every face out by ExpVal on all three axes; a negative ExpVal shrinks, and if it
        ' exceeds half a span the constructor re-sorts the crossed bounds: X 0..10 with -6 gives 6
        ' and 4, stored as 4..6.
        Dim P1 As New PointX(WrkExt.MinPoint.X - ExpVal, WrkExt.MinPoint.Y - ExpVal, WrkExt.MinPoint.Z - ExpVal)
        Dim P2 As New PointX(WrkExt.MaxPoint.X + ExpVal, WrkExt.MaxPoint.Y + ExpVal, WrkExt.MaxPoint.Z + ExpVal)
        Return New Extents(P1, P2)
    End Function

    Public Function Filter(WrkExt As Extents, ChkPts As List(Of PointX)) As List(Of PointX)
        Dim RetLst As New List(Of PointX)
        For Each NxtPnt In ChkPts
            ' Plan test only, so Z is ignored; kept points stay in input order and an empty input
            ' gives an empty list.
            If Encloses(WrkExt, NxtPnt, True) Then RetLst.Add(NxtPnt)
        Next
        Return RetLst
    End Function

    '===========================================================================
    Public Function Height(WrkExt As Extents) As Double
        ' Y span in plan.
        Return WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y

    End Function

    '==========================================================================
    Public Function IsValid(WrkExt As Extents) As Boolean
        ' Treats the all-zero default as unset, so a box that really is the single point at the
        ' origin also reports invalid.
        Return Not WrkExt.Equals(New Extents())
    End Function

    '===========================================================================
    Public Function LowerLeft(WrkExt As Extents, Optional UseElv As Boolean = False) As PointX
        ' Min X and min Y; Z is min Z only when UseElv is set, otherwise 0.
        Return If(UseElv,
                  New PointX(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z),
                  New PointX(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))
    End Function

    '===========================================================================
    Public Function LowerRight(WrkExt As Extents, Optional UseElv As Boolean = False) As PointX
        ' Max X and min Y, with the same Z rule as LowerLeft.
        Return If(UseElv,
                  New PointX(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z),
                  New PointX(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0))
    End Function

    '===========================================================================
    Public Function Overlaps(PriExt As Extents, SecExt As Extents) As Boolean
        Dim Overlap As Boolean = True
        Dim NoOver = False
        ' Plan separation test: if Sec lies wholly left, right, below or above Pri the boxes
        ' cannot overlap. The comparisons are strict, so boxes that only share an edge go on to
        ' the count and, since edge points count as inside, report True.
        If SecExt.MaxPoint.X < PriExt.MinPoint.X Then
            NoOver = True
        ElseIf SecExt.MinPoint.X > PriExt.MaxPoint.X Then
            NoOver = True
        ElseIf SecExt.MaxPoint.Y < PriExt.MinPoint.Y Then
            NoOver = True
        ElseIf SecExt.MinPoint.Y > PriExt.MaxPoint.Y Then
            NoOver = True
        End If
        If NoOver Then
            Overlap = False

        Else
            ' Reached when the boxes are not separated on either axis. The result stays True if at
            ' least one plan corner of either box lies inside the other, with edges counting as
            ' inside, or if the boxes cross like a plus sign, one spanning the other in X and
            ' spanned by it in Y.
            Dim OverLapCnt As Short = 0
            ' Only zero versus non-zero matters, so a corner counted from both sides does no harm.
            ' Example: Pri 0..10 by 0..10 and Sec 5..15 by 5..15 are not separated, and Sec's
            ' lower-left (5, 5) lies in Pri, giving True.
            OverLapCnt += IIf(Encloses(PriExt, LowerLeft(SecExt), True), 1, 0)
            OverLapCnt += IIf(Encloses(PriExt, UpperLeft(SecExt), True), 1, 0)
            OverLapCnt += IIf(Encloses(PriExt, UpperRight(SecExt), True), 1, 0)
            OverLapCnt += IIf(Encloses(PriExt, LowerRight(SecExt), True), 1, 0)

            OverLapCnt += IIf(Encloses(SecExt, LowerLeft(PriExt), True), 1, 0)
            OverLapCnt += IIf(Encloses(SecExt, UpperLeft(PriExt), True), 1, 0)
            OverLapCnt += IIf(Encloses(SecExt, UpperRight(PriExt), True), 1, 0)
            OverLapCnt += IIf(Encloses(SecExt, LowerRight(PriExt), True), 1, 0)

            ' Plus-sign case with Sec as the wide bar: Sec spans Pri in X while Pri spans Sec in
            ' Y, so no corner of either lies in the other.
            OverLapCnt += IIf(SecExt.MinPoint.X <= PriExt.MinPoint.X AndAlso SecExt.MaxPoint.X >= PriExt.MaxPoint.X AndAlso PriExt.MinPoint.Y <= SecExt.MinPoint.Y AndAlso PriExt.MaxPoint.Y >= SecExt.MaxPoint.Y, 1, 0)
            ' Mirror case with Pri as the wide bar: Pri 0..10 by 4..6 and Sec 4..6 by 0..10 match
            ' here.
            OverLapCnt += IIf(PriExt.MinPoint.X <= SecExt.MinPoint.X AndAlso PriExt.MaxPoint.X >= SecExt.MaxPoint.X AndAlso SecExt.MinPoint.Y <= PriExt.MinPoint.Y AndAlso SecExt.MaxPoint.Y >= PriExt.MaxPoint.Y, 1, 0)
            If OverLapCnt = 0 Then Overlap = False
        End If
        Return Overlap
    End Function

    '===========================================================================
    Public Function Points2D(WrkExt As Extents, Optional ClsLst As Boolean = False) As List(Of PointX)
        ' Plan corners at Z 0 in the order lower-left, upper-left, upper-right, lower-right;
        ' ClsLst repeats the first to close the ring, giving five points.
        Dim RetLst As New List(Of PointX)
        RetLst.Add(New PointX(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))
        RetLst.Add(New PointX(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0))
        RetLst.Add(New PointX(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0))
        RetLst.Add(New PointX(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0))
        If ClsLst Then RetLst.Add(New PointX(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))
        Return RetLst
    End Function

    Public Function Points3D(WrkExt As Extents) As List(Of PointX)
        ' The four plan corners at min Z, in the same order as Points2D, then the same four at max
        ' Z.
        Return New List(Of PointX) From {
            New PointX(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z),
            New PointX(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z),
            New PointX(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z),
            New PointX(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z),
            New PointX(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z),
            New PointX(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z),
            New PointX(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z),
            New PointX(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z)
            }
    End Function

    '==========================================================================
    Public Function RelativeX(WrkExt As Extents, PntLoc As PointX, Optional InvDir As Boolean = False) As Double
        ' Distance along X from the min edge, or from the max edge with InvDir; Math.Abs makes a
        ' point outside the box also give a positive value: min X 100, max X 150 and point X 130
        ' give 30, or 20 with InvDir.
        Return If(InvDir,
                  Math.Abs(WrkExt.MaxPoint.X - PntLoc.X),
                  Math.Abs(PntLoc.X - WrkExt.MinPoint.X))
    End Function

    '===========================================================================
    Public Function RelativeY(WrkExt As Extents, PntLoc As PointX, Optional InvDir As Boolean = False) As Double
        ' Same as RelativeX, on the Y axis.
        Return If(InvDir,
                  Math.Abs(WrkExt.MaxPoint.Y - PntLoc.Y),
                  Math.Abs(PntLoc.Y - WrkExt.MinPoint.Y))
    End Function

    '===========================================================================
    Public Function UpperLeft(WrkExt As Extents, Optional UseElv As Boolean = False) As PointX
        ' Min X and max Y; with UseElv the Z is max Z, unlike LowerLeft and LowerRight, which take
        ' min Z.
        Return If(UseElv,
                  New PointX(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z),
                  New PointX(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0))

    End Function

    '===========================================================================
    Public Function UpperRight(WrkExt As Extents, Optional UseElv As Boolean = False) As PointX
        ' Max X and max Y; Z is max Z with UseElv, else 0.
        Return If(UseElv,
                  New PointX(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z),
                  New PointX(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0))
    End Function

    '===========================================================================
    Public Function Width(WrkExt As Extents) As Double
        ' X span in plan.
        Return WrkExt.MaxPoint.X - WrkExt.MinPoint.X
    End Function
End Module
