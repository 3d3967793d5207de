' Extension functions that compute curve and survey quantities (length, chord, bulge, tangent,
' external distance, middle ordinate, areas, slope) for AutoCAD CircularArc2d and CircularArc3d
' values, and convert between those geometry arcs and Arc entities. Most formulas treat EndAngle
' as the arc's total sweep, so they depend on the arc's parameter range starting at zero.
' Direction tests build a start, mid and end point list and ask its Clockwise extension, and
' several 3D helpers rely on ArcMidPoint and ExternalDistance from the same module.
Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Module ExtCircularArc
    ''' <summary>
    ''' Signed so the value can multiply a quantity; ClockWise shares +1 with TurnDirection.Right.
    ''' </summary>
    Public Enum ArcDirection
        ClockWise = 1
        CounterClockWise = -1
    End Enum
    Public Enum TurnDirection
        Right = 1
        Left = -1
    End Enum
#Region "Circular Arc 2D"
    ''' <summary>
    ''' Length is sweep times radius, e.g. R 50 with EndAngle π/2 gives 78.54.
    ''' </summary>
    <Extension()>
    Public Function ArcLength(CirArc As CircularArc2d) As Double
        Return CirArc.EndAngle * CirArc.Radius
    End Function
    ''' <summary>
    ''' Evaluates at half the sweep, which is the arc's midpoint only when the parameter runs from
    ''' zero to EndAngle.
    ''' </summary>
    <Extension()>
    Public Function ArcMidPoint(CirArc As CircularArc2d) As Point2d
        Return CirArc.EvaluatePoint(CirArc.EndAngle * 0.5)
    End Function
    ''' <summary>
    ''' Bulge is tan(sweep/4), e.g. a half circle gives tan(π/4) = 1, then passed through Inverted
    ''' when the start, mid and end points run clockwise.
    ''' </summary>
    <Extension()>
    Public Function BulgeFactor(CirArc As CircularArc2d) As Double

        Dim BulVal As Double = Math.Tan(CirArc.EndAngle * 0.25)

        If Clockwise(CirArc) Then BulVal = BulVal.Inverted

        Return BulVal

    End Function
    <Extension()>
    Public Function ChordAzimuth(CirArc As CircularArc2d) As Double
        Return Azimuth(CirArc.StartPoint.To3d, CirArc.EndPoint.To3d)
    End Function
    ''' <summary>
    ''' Chord is 2R·sin(Δ/2), e.g. R 100 with Δ π/2 gives 141.42.
    ''' </summary>
    <Extension()>
    Public Function ChordDistance(CirArc As CircularArc2d) As Double
        Return 2 * CirArc.Radius * Math.Sin(CirArc.EndAngle * 0.5)
    End Function
    ''' <summary>
    ''' The midpoint is needed as a third point because two endpoints alone give no turn sense.
    ''' </summary>
    <Extension()>
    Public Function Clockwise(CirArc As CircularArc2d) As Boolean

        Dim Pts As New List(Of Point3d)
        Pts.Add(CirArc.StartPoint.To3d)
        Pts.Add(ArcMidPoint(CirArc).To3d)
        Pts.Add(CirArc.EndPoint.To3d)

        Return Pts.Clockwise
    End Function
    ''' <summary>
    ''' Azimuth from the center to the arc midpoint, i.e. the direction of the arc's bisector.
    ''' </summary>
    <Extension()>
    Public Function CurveDirection(CirArc As CircularArc2d) As Double

        Dim MidPnt3d As Point3d
        Dim MidPntPar2d As Double
        Dim MidPnt2d As Point2d
        Dim MidPntDir As Double

        MidPntPar2d = CirArc.EndAngle * 0.5
        MidPnt2d = CirArc.EvaluatePoint(MidPntPar2d)
        MidPnt3d = MidPnt2d.To3d
        MidPntDir = Azimuth(CirArc.Center.To3d, MidPnt3d)

        Return MidPntDir

    End Function
    ''' <summary>
    ''' E = R(sec(Δ/2) − 1), e.g. R 100 with Δ π/2 gives 41.42; near a half circle cos(Δ/2) is zero,
    ''' so 0 is returned instead of dividing by it.
    ''' </summary>
    <Extension()>
    Public Function ExternalDistance(CirArc As CircularArc2d) As Double

        If FuzzEqual(CirArc.EndAngle, Math.PI, 0.00000001) Then
            Return 0
        Else : Return CirArc.Radius * (1 / Math.Cos(CirArc.EndAngle * 0.5) - 1)
        End If

    End Function
    <Extension()>
    Public Function InteriorAngle(CirArc As CircularArc2d) As Double
        Return CirArc.EndAngle
    End Function
    ''' <summary>
    ''' M = R(1 − cos(Δ/2)), e.g. R 100 with Δ π/2 gives 29.29.
    ''' </summary>
    <Extension()>
    Public Function MiddleOrdinate(CirArc As CircularArc2d) As Double
        Return CirArc.Radius * (1 - Math.Cos(CirArc.EndAngle * 0.5))
    End Function
    ''' <summary>
    ''' A positive OfsDis enlarges the radius and a negative one shrinks it, keeping center, angles
    ''' and the turn sense from Clockwise.
    ''' </summary>
    <Extension()>
    Public Function Offset(CirArc As CircularArc2d, OfsDis As Double) As CircularArc2d
        Return New CircularArc2d(CirArc.Center, CirArc.Radius + OfsDis, CirArc.StartAngle, CirArc.EndAngle, CirArc.ReferenceVector, Clockwise(CirArc))
    End Function
    ''' <summary>
    ''' T = |R·tan(Δ/2)|, e.g. R 100 with Δ π/2 gives 100.
    ''' </summary>
    <Extension()>
    Public Function TangentLength(CirArc As CircularArc2d) As Double
        Return Math.Abs((Math.Sin(CirArc.EndAngle * 0.5) / Math.Cos(CirArc.EndAngle * 0.5)) * CirArc.Radius)
    End Function
    <Extension()>
    Public Function ToArc(CirArc As CircularArc2d) As Arc
        Return New Arc(CirArc.Center.To3d, CirArc.Radius, CirArc.StartAngle, CirArc.EndAngle)
    End Function
    ''' <summary>
    ''' Rebuilt through three points, so the 3D arc takes whatever Z the To3d point conversion
    ''' supplies.
    ''' </summary>
    <Extension()>
    Public Function To3d(CirArc As CircularArc2d) As CircularArc3d
        Return New CircularArc3d(CirArc.StartPoint.To3d, CirArc.ArcMidPoint.To3d, CirArc.EndPoint.To3d)
    End Function
#End Region
#Region "CircuraArc 3D"
    ''' <summary>
    ''' With t = tan(Δ/4), (1/t − t)/2 equals cot(Δ/2); e.g. Δ π/2 gives t = 0.41421 and a result of
    ''' 1.
    ''' </summary>
    <Extension()>
    Public Function ArcCotangent(CirArc As CircularArc3d) As Double

        Dim DefAng As Double = Math.Tan(CirArc.EndAngle * 0.25)

        Return ((1 / DefAng) - DefAng) * 0.5

    End Function
    ''' <summary>
    ''' Projects the three defining points onto XY and measures the flat arc, so elevation change
    ''' does not lengthen it; the temporary 2D arc is disposed by Using.
    ''' </summary>
    <Extension()>
    Public Function ArcLength2D(CirArc As CircularArc3d) As Double

        Using CirArc2d As New CircularArc2d(CirArc.StartPoint.To2d, CirArc.ArcMidPoint.To2d, CirArc.EndPoint.To2d)

            Dim StrPrm As Double = CirArc2d.GetParameterOf(CirArc2d.StartPoint)
            Dim EndPrm As Double = CirArc2d.GetParameterOf(CirArc2d.EndPoint)

            Return CirArc2d.GetLength(StrPrm, EndPrm)

        End Using

    End Function
    ''' <summary>
    ''' Measures over the arc's own parameter range with a 1e-8 tolerance, so elevation differences
    ''' count.
    ''' </summary>
    <Extension()>
    Public Function ArcLength3D(CirArc As CircularArc3d) As Double
        Return CirArc.GetLength(CirArc.StartAngle, CirArc.EndAngle, 0.00000001)
    End Function
    <Extension()>
    Public Function ArcMidPoint(CirArc As CircularArc3d) As Point3d
        Return CirArc.EvaluatePoint(CirArc.EndAngle * 0.5)
    End Function
    <Extension()>
    Public Function BeginAzimuth(CirArc As CircularArc3d) As Double
        Return Azimuth(CirArc.Center, CirArc.StartPoint)
    End Function
    <Extension()>
    Public Function BulgeFactor(CirArc As CircularArc3d) As Double

        Dim BulVal As Double = Math.Tan(CirArc.EndAngle * 0.25)

        If Clockwise(CirArc) Then BulVal = BulVal.Inverted

        Return BulVal

    End Function
    <Extension()>
    Public Function ChordAzimuth(CirArc As CircularArc3d) As Double
        Return Azimuth(CirArc.StartPoint, CirArc.EndPoint)
    End Function
    <Extension()>
    Public Function ChordDistance(CirArc As CircularArc3d) As Double
        Return 2 * CirArc.Radius * Math.Sin(CirArc.EndAngle * 0.5)
    End Function
    <Extension()>
    Public Function ChordMidPoint(CirArc As CircularArc3d) As Point3d
        Return CirArc.StartPoint.HalfWayTo(CirArc.EndPoint)
    End Function
    <Extension()>
    Public Function Clockwise(CirArc As CircularArc3d) As Boolean
        Return (New List(Of Point3d) From {CirArc.StartPoint, ArcMidPoint(CirArc), CirArc.EndPoint}).Clockwise
    End Function
    <Extension()>
    Public Function CurveDirection(CirArc As CircularArc3d) As Double
        Return Azimuth(CirArc.Center, CirArc.EvaluatePoint(CirArc.EndAngle * 0.5))
    End Function
    ''' <summary>
    ''' Arc definition: degrees subtended by a 100-unit arc, e.g. R 1000 gives 100/1000 rad =
    ''' 5.7296°.
    ''' </summary>
    <Extension()>
    Public Function DegreeOfCurve(CirArc As CircularArc3d) As Double
        Return GenMath.Rad2Deg(100 / CirArc.Radius)
    End Function
    <Extension()>
    Public Function EndAzimuth(CirArc As CircularArc3d) As Double
        Return Azimuth(CirArc.Center, CirArc.EndPoint)
    End Function
    <Extension()>
    Public Function ExternalDistance(CirArc As CircularArc3d) As Double

        If FuzzEqual(CirArc.EndAngle, Math.PI, 0.00000001) Then
            Return 0
        Else : Return CirArc.Radius * (1 / Math.Cos(CirArc.EndAngle * 0.5) - 1)
        End If

    End Function
    <Extension()>
    Public Function InteriorAngle(CirArc As CircularArc3d) As Double
        Return CirArc.EndAngle
    End Function
    ''' <summary>
    ''' Flat only when start, mid and end Z all agree within 1e-8; the midpoint catches an arc that
    ''' tilts and returns to the same end elevation.
    ''' </summary>
    <Extension()>
    Public Function IsFlat(CirArc As CircularArc3d) As Boolean

        Dim FlatBln = False

        If CirArc.StartPoint.Z.FuzzEqual(ArcMidPoint(CirArc).Z, 0.00000001) Then
            If ArcMidPoint(CirArc).Z.FuzzEqual(CirArc.EndPoint.Z, 0.00000001) Then FlatBln = True
        End If

        Return FlatBln

    End Function
    <Extension()>
    Public Function MiddleOrdinate(CirArc As CircularArc3d) As Double
        Return CirArc.Radius * (1 - Math.Cos(CirArc.EndAngle * 0.5))
    End Function
    ''' <summary>
    ''' Pushes each of the three points radially from the center by OfsDis and rebuilds through
    ''' them, so the sweep is kept.
    ''' </summary>
    <Extension()>
    Public Function Offset(CirArc As CircularArc3d, OfsDis As Double) As CircularArc3d

        ' Compute the start, mid, and end points of the offset arc. 
        Dim OfsStrPnt As Point3d = PntPolar(CirArc.Center, Azimuth(CirArc.Center, CirArc.StartPoint), CirArc.Radius + OfsDis, Double.MinValue)
        Dim OfsMidPnt As Point3d = PntPolar(CirArc.Center, Azimuth(CirArc.Center, CirArc.ArcMidPoint), CirArc.Radius + OfsDis, Double.MinValue)
        Dim OfsEndPnt As Point3d = PntPolar(CirArc.Center, Azimuth(CirArc.Center, CirArc.EndPoint), CirArc.Radius + OfsDis, Double.MinValue)

        Return New CircularArc3d(OfsStrPnt, OfsMidPnt, OfsEndPnt)

    End Function
    ''' <summary>
    ''' DisPrm is a fraction of the sweep: 0 gives the start, 0.5 the midpoint, 1 the end.
    ''' </summary>
    <Extension()>
    Public Function Point(CirArc As CircularArc3d, DisPrm As Double) As Point3d
        Return CirArc.EvaluatePoint(CirArc.EndAngle * DisPrm)
    End Function
    <Extension()>
    Public Function Points(CirArc As CircularArc3d, Optional MidOrd As Double = 0.1) As List(Of Point3d)

        ' Try to compute the angle segment that will make a facet MidOrd high
        ' MidOrd can usually be small relative to the units.

        Dim PntLst = New List(Of Point3d)
        ' Arc length of a facet whose middle ordinate equals MidOrd, from cos(θ) = (R − MidOrd)/R
        ' and facet length 2Rθ.
        Dim LftSup As Double = 2 * CirArc.Radius * ArcCosine((CirArc.Radius - MidOrd) / CirArc.Radius)
        ' Ceiling rounds up, so facets are never longer than LftSup. For example, a quarter circle
        ' of R 100 (157.08 long) gives 18 facets of about 0.0873 radians.
        Dim IncAng As Double = CirArc.EndAngle / Math.Ceiling(ArcLength3D(CirArc) / LftSup)

        ' Starts one increment in and stops just short of EndAngle, so only interior points are
        ' returned, 17 for the quarter-circle example.
        For DthAng As Double = IncAng To CirArc.EndAngle - 0.0000001 Step IncAng

            PntLst.Add(CirArc.EvaluatePoint(DthAng))

        Next
        Return PntLst
    End Function
    ''' <summary>
    ''' Goes from the center through the chord midpoint a distance R + E, which is where the start
    ''' and end tangents meet.
    ''' </summary>
    <Extension()>
    Public Function PointOfIntersection(CirArc As CircularArc3d) As Point3d

        Dim MidPnt As Point3d = CirArc.StartPoint.HalfWayTo(CirArc.EndPoint)
        Dim MidDir As Double = Azimuth(CirArc.Center, MidPnt)

        Return PntPolar(CirArc.Center, MidDir, CirArc.Radius + ExternalDistance(CirArc), Double.MinValue)

    End Function
    ''' <summary>
    ''' Sector area R²Δ/2, e.g. R 100 with Δ π/2 gives 7853.98.
    ''' </summary>
    <Extension()>
    Public Function SecantArea(CirArc As CircularArc3d) As Double
        Return Math.Abs(CirArc.Radius * CirArc.Radius * CirArc.EndAngle / 2)
    End Function
    ''' <summary>
    ''' Sector minus the chord triangle, R²(Δ − sin Δ)/2, e.g. R 100 with Δ π/2 gives 2853.98.
    ''' </summary>
    <Extension()>
    Public Function SegmentArea(CirArc As CircularArc3d) As Double
        Return Math.Abs(CirArc.Radius * CirArc.Radius * (CirArc.EndAngle - Math.Sin(CirArc.EndAngle)) / 2)
    End Function
    ''' <summary>
    ''' Rise over horizontal arc length; IIf evaluates both branches, so ArcLength2D runs even when
    ''' the rise is zero.
    ''' </summary>
    <Extension()>
    Public Function Slope(CirArc As CircularArc3d) As Double

        Dim RisVal = CirArc.EndPoint.Z.Subtract(CirArc.StartPoint.Z)

        Return IIf(RisVal.Equals(0), 0, RisVal / ArcLength2D(CirArc))

    End Function
    ''' <summary>
    ''' CirArc is ByRef and is replaced only when the result is True; otherwise it is left as passed
    ''' in.
    ''' </summary>
    <Extension()>
    Public Function SetWeighted(ByRef CirArc As CircularArc3d,
                                PntLst As List(Of Point3d),
                                WgtLst As List(Of Double)) As Boolean

        ' Some applications like accounting and survey fieldwork, sometimes result
        ' in multiple arcs between two points. This returns a single weighted
        ' arc. The radii, centers, and elevations are weighted withing the set.
        ' PntLst is a list of points which includes the common connecting, tangent points
        ' of the arc. WgtLst is a list of weighting factors between 0 and 1
        ' if the weight appears in each position of the original X, Y, Z and R values
        ' then they should be multiplied by 1.

        Dim BolChk As Boolean = False

        ' More than three points are needed so at least two interior points, and thus two
        ' candidate arcs, exist.
        If PntLst.Count > 3 Then

            Dim StrPnt As Point3d = PntLst(0)
            Dim EndPnt As Point3d = PntLst(PntLst.Count - 1)
            Dim CirArcLst As New List(Of CircularArc3d)

            ' Each interior point gives one candidate arc through the shared start and end points.
            For IndCur = 1 To PntLst.Count - 2

                CirArcLst.Add(New CircularArc3d(StrPnt, PntLst(IndCur), EndPnt))

            Next

            Dim RadLst As New List(Of Double)
            Dim TotSupXPnt As Double = 0
            Dim TotSupYPnt As Double = 0
            Dim TotSupZPnt As Double = 0

            ' WgtLst(i) pairs with the arc built from PntLst(i + 1), so WgtLst needs at least as
            ' many entries as there are arcs.
            For IndCur = 0 To CirArcLst.Count - 1

                Dim CurCEN As CircularArc3d = CirArcLst(IndCur)
                ' The accumulator names are crossed, but TotSupYPnt (X) is read back into AvgXPnt,
                ' so X and Y end up in place.
                TotSupYPnt += CurCEN.Center.X * WgtLst(IndCur)
                TotSupXPnt += CurCEN.Center.Y * WgtLst(IndCur)
                TotSupZPnt += CurCEN.Center.Z * WgtLst(IndCur)
                RadLst.Add(CurCEN.Radius)

            Next

            Dim ArcCntLst% = CirArcLst.Count
            Dim AvgYPnt As Double = TotSupXPnt / ArcCntLst
            Dim AvgXPnt As Double = TotSupYPnt / ArcCntLst
            Dim AvgZPnt As Double = TotSupZPnt / ArcCntLst
            Dim AvgCENPnt As Point3d = New Point3d(AvgXPnt, AvgYPnt, AvgZPnt)
            Dim AvgRadVal As Double = DotNetSupp.GenDouble.Average(RadLst, WgtLst)
            Dim FstCenPnt As Point3d
            Dim SecCenPnt As Point3d

            ' Circles of the averaged radius about both endpoints meet in up to two centers; when
            ' they don't meet, False is returned.
            If PntIntDisDis(StrPnt, AvgRadVal, EndPnt, AvgRadVal, FstCenPnt, SecCenPnt) Then

                Dim FstDis As Double = Distance(AvgCENPnt, FstCenPnt, False)
                Dim SecDis As Double = Distance(AvgCENPnt, SecCenPnt, False)
                ' Of the two possible centers, the one nearer the weighted center is kept.
                AvgCENPnt = IIf(FstDis < SecDis, FstCenPnt, SecCenPnt)

                Dim ChdMidPnt As Point3d = StrPnt.HalfWayTo(EndPnt)
                Dim MidCenAzi As Double = Azimuth(AvgCENPnt, ChdMidPnt)
                ' The new midpoint lies on the averaged circle toward the chord midpoint.
                Dim CirArcMidPnt As Point3d = PntPolar(AvgCENPnt, MidCenAzi, AvgRadVal, Double.MinValue)
                ' Reorders the caller's list so its first two points are the ones nearest the new
                ' midpoint, which then set its elevation.
                PntLst.SortByDist(CirArcMidPnt)
                CirArcMidPnt.SetElevOnGrade(PntLst(0), PntLst(1))
                CirArc = New CircularArc3d(StrPnt, CirArcMidPnt, EndPnt)

                BolChk = True

            End If

        End If
        Return BolChk
    End Function
    <Extension()>
    Public Function TangentLength(CirArc As CircularArc3d) As Double
        Return Math.Abs(Math.Sin(CirArc.EndAngle * 0.5) / Math.Cos(CirArc.EndAngle * 0.5) * CirArc.Radius)
    End Function
    ''' <summary>
    ''' Drops Z from the center and reference vector and always marks the 2D arc counterclockwise.
    ''' </summary>
    <Extension()>
    Public Function To2D(CirArc As CircularArc3d) As CircularArc2d
        Return New CircularArc2d(CirArc.Center.To2d, CirArc.Radius, CirArc.StartAngle, CirArc.EndAngle, _
                                 New Vector2d(CirArc.ReferenceVector.X, CirArc.ReferenceVector.Y), False)
    End Function
    ''' <summary>
    ''' Angles come from the XY projection while the center keeps its Z.
    ''' </summary>
    <Extension()>
    Public Function ToArc2D(CirArc As CircularArc3d) As Arc

        ' Compute the center, start, and end points of the arc.
        Dim CenPnt3d As Point3d = CirArc.Center
        Dim StrPnt3d As Point3d = CirArc.StartPoint
        Dim EndPnt3d As Point3d = CirArc.EndPoint

        ' Create a 2D arc.
        Dim Arc2d As New Arc
        Arc2d.Center = CirArc.Center
        Arc2d.Radius = CirArc.Radius

        ' Arc entities run counterclockwise, so a clockwise arc is described from its end point to
        ' its start point.
        If Clockwise(CirArc) Then

            Arc2d.StartAngle = CenPnt3d.To2D.GetVectorTo(EndPnt3d.To2D).Angle
            Arc2d.EndAngle = CenPnt3d.To2D.GetVectorTo(StrPnt3d.To2D).Angle

        Else

            Arc2d.StartAngle = CenPnt3d.To2D.GetVectorTo(StrPnt3d.To2D).Angle
            Arc2d.EndAngle = CenPnt3d.To2D.GetVectorTo(EndPnt3d.To2D).Angle

        End If
        Arc2d.Normal = New Vector3d(0, 0, 1)
        Return Arc2d
    End Function
    ''' <summary>
    ''' The reference vector's angle within the arc's plane is added so the entity's angles,
    ''' measured from that plane's X axis, land on the same points.
    ''' </summary>
    <Extension()>
    Public Function ToArc3D(CirArc As CircularArc3d) As Arc

        ' Calculate new start and end angle based on the current normal
        Dim Ang As Double = CirArc.ReferenceVector.AngleOnPlane(New Plane(CirArc.Center, CirArc.Normal))

        Dim Arc3d As New Arc(CirArc.Center, CirArc.Normal, CirArc.Radius, _
                             CirArc.StartAngle + Ang, CirArc.EndAngle + Ang)

        Return Arc3d
    End Function
#End Region
    ''' <summary>
    ''' A negative bulge gives ClockWise, a positive one CounterClockWise, and zero gives 0, which
    ''' matches neither member.
    ''' </summary>
    <Extension()>
    Public Function ArcDirFromBulge(BulVal As Double) As ArcDirection
        Return If(BulVal < 0, ArcDirection.ClockWise, If(BulVal > 0, ArcDirection.CounterClockWise, 0))
    End Function
    ''' <summary>
    ''' Matching is case-sensitive and only "R", "Right" and "Left" map to a member.
    ''' </summary>
    <Extension()>
    Public Function TurnFromString(TrnDir As String) As TurnDirection
        If TrnDir = "R" OrElse TrnDir = "Right" Then
            Return TurnDirection.Right
        ElseIf TrnDir = "Left" Then
            Return TurnDirection.Left
        End If
    End Function
End Module
