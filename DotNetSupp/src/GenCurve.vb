' Models a circular arc and derives its full set of measures from whichever values are given: a
' chord with a polyline bulge factor, three points on the arc, or one of eight named parameter
' pairs. Each constructor first resets every measure through InitVars, then sets its inputs, then
' calls SolveGeneral, which fills in only the measures still at their unknown value. When end
' points are known, SolvePoints runs after SolveGeneral to place the center, arc midpoint and
' tangent intersection. SolveAlong needs the PtsSol state that SolvePoints sets before it can lay
' out points along the arc.
Imports System.ComponentModel
Imports DotNetSupp.EntitySupport

Public Class GenCurve 'User defined type uses PointX
    Implements IDisposable                      'Don't change or delete this
    <EditorBrowsable(EditorBrowsableState.Never), DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private Disposed As Boolean = False         'Don't change or delete this
    ''' <summary>
    ''' Bulge factor, tan(IntAng/4). Its sign picks which side of the chord SolvePoints puts the
    ''' center on, and 0 means not yet known.
    ''' </summary>
    Public BulFac As Double
    Public CrvSol As Boolean
    Public ArcCot As Double     'Arc Cotangent
    Public ArcLen As Double
    Public ArcMid As PointX
    Public BegAzi As Double
    Public BegPnt As PointX
    Public BegCen As Double
    Public CenEnd As Double
    Public CenPnt As PointX
    Public ChdAzi As Double     'Chord Azimuth
    Public ChdDis As Double
    Public ChdMid As PointX
    Public ClkWis As Boolean
    Public CrvDir As Double
    Public DegCrv As Double
    Public ExtDis As Double     'From Mid Point to Intersection Point
    Public EndAzi As Double
    Public EndPnt As PointX
    ''' <summary>
    ''' Interior (central) angle in radians; TotDeg holds the same angle in degrees.
    ''' </summary>
    Public IntAng As Double
    Public IntPnt As PointX
    Public MidOrd As Double     'MidOrdinateDistance From Chord Line
    Public PtsSol As Boolean
    Public Radius As Double
    Public SecAre As Double
    Public SegAre As Double
    Public TanLen As Double
    Public TotDeg As Double

    Protected Overridable Sub Dispose(ByVal Disposing As Boolean)      'Cleanup
        If (Not Disposed) Then
        End If
        Disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose             'Don't change or delete this
        Dispose(True)                                               'Don't change or delete this
        GC.SuppressFinalize(Me)                                     'Don't change or delete this
    End Sub

    ''' <summary>
    ''' The value -1 marks each measure as unknown, so SolveGeneral derives only what the caller has
    ''' not set. BulFac uses 0 as its unknown value instead, and CrvSol and PtsSol report which
    ''' solve steps have run.
    ''' </summary>
    Private Sub InitVars()
        ArcCot = -1.0# 'Arc Cotangent
        ArcLen = -1.0#
        BegAzi = -1.0#
        BegCen = -1.0#
        CenEnd = -1.0#
        BulFac = 0.0#
        ChdAzi = -1.0#      'Chord Azimuth
        ChdDis = -1.0#
        ClkWis = False
        CrvSol = False
        DegCrv = -1.0#
        EndAzi = -1.0#
        ExtDis = -1.0#
        IntAng = -1.0#
        MidOrd = -1.0#      'MidOrdinateDistance From Chord Line
        PtsSol = False
        SecAre = -1.0#
        SegAre = -1.0#
        Radius = -1.0#
        TanLen = -1.0#      'Tangent Length
        TotDeg = -1.0#
    End Sub

    Public Sub New()
        InitVars()
    End Sub

    Public Sub New(ChdBeg As PointX, ChdEnd As PointX, UseBul As Double)
        InitVars()
        BegPnt = ChdBeg
        EndPnt = ChdEnd
        BulFac = UseBul
        ChdDis = GenMath.DistanceX(BegPnt, EndPnt, False)
        ' Bulge b gives IntAng = 4*atan|b| and Radius = chord/(2*sin(IntAng/2)); for b = 1 and a
        ' chord of 10, IntAng = pi (a half circle) and Radius = 5. A zero bulge is a straight
        ' segment, so nothing beyond ChdDis is solved.
        If BulFac <> 0 Then
            IntAng = Math.Atan(Math.Abs(BulFac)) * 4.0
            Radius = Math.Abs(ChdDis / 2 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
            SolveGeneral()
            SolvePoints()
        End If
    End Sub

    Public Sub New(ChdBeg As PointX, CrvPnt As PointX, ChdEnd As PointX)       ' Construct a Curve Given Three Points
        InitVars()
        BegPnt = ChdBeg
        EndPnt = ChdEnd
        Dim P0 As PointX = ChdBeg
        Dim P1 As PointX = ChdEnd
        ' P2 and P3 are the midpoints of the two sub-chords P0-CrvPnt and CrvPnt-P1; the center
        ' lies where their perpendicular bisectors cross.
        Dim P2 As PointX = GenMath.PntPolarX(P0, GenMath.AzimuthX(P0, CrvPnt), GenMath.DistanceX(P0, CrvPnt, False) / 2.0#, Double.MinValue)
        Dim P3 As PointX = GenMath.PntPolarX(CrvPnt, GenMath.AzimuthX(CrvPnt, P1), GenMath.DistanceX(CrvPnt, P1, False) / 2.0#, Double.MinValue)
        ' Points 5 units off each midpoint at right angles only fix the bisector directions; the
        ' offset length does not move the intersection.
        Dim BegLef As PointX = GenMath.PntPolarX(P2, GenMath.AzimuthX(P0, CrvPnt) + 90, 5, Double.MinValue)
        Dim BegRit As PointX = GenMath.PntPolarX(P2, GenMath.AzimuthX(P0, CrvPnt) + 270, 5, Double.MinValue)
        Dim EndLef As PointX = GenMath.PntPolarX(P3, GenMath.AzimuthX(CrvPnt, P1) + 90, 5, Double.MinValue)
        Dim EndRit As PointX = GenMath.PntPolarX(P3, GenMath.AzimuthX(CrvPnt, P1) + 270, 5, Double.MinValue)
        Dim SegInt As Integer = GenMath.PntIntDirDirX(P2, BegRit, P3, EndRit, CenPnt)
        ' A zero result from the right-side pair is retried with the left-side pair. Only a
        ' positive result means CenPnt was found; otherwise the curve stays unsolved.
        If SegInt = 0 Then SegInt = GenMath.PntIntDirDirX(P2, BegLef, P3, EndLef, CenPnt)
        If SegInt > 0 Then
            Dim ThreePts As List(Of PointX) = New List(Of PointX) From {P0, CrvPnt, P1}
            ClkWis = SupGenPoints.ClockwiseX(ThreePts)
            IntAng = GenMath.Deg2Rad(GenMath.Angle3Px(CenPnt, P0, P1, ClkWis))
            ' Both center distances are averaged as the radius, so rounding in the intersection is
            ' spread evenly between the two ends.
            Radius = (GenMath.DistanceX(CenPnt, P0, False) + GenMath.DistanceX(CenPnt, P1, False)) * 0.5
            SolveGeneral()
            ' SolveGeneral derives a positive bulge from IntAng, so a clockwise arc gets its sign
            ' flipped here before SolvePoints uses that sign to place the center.
            If ClkWis Then BulFac = -BulFac
            SolvePoints()
        End If
    End Sub

    Public Sub New(PrcMth As String, PrmOne As Double, PrmTwo As Double)
        'Bulge Factor & Chord Distance - BC - Polyline Bulge Factor, Chord Distance
        'Chord Distance & Direction of Radial Chord - CD - Chord Distance, Interior Angle (Degrees)
        'Chord Distance & Radius - CR - Chord Distance, Radius
        'Direction of Radial Chord & Radius - DR - Interior Angle (Degrees), Radius
        'Direction of Radial Chord & Arc Length - DL - Interior Angle (Degrees), Arc Length
        'Direction of Radial Chord & Tangent Length - DT - Interior Angle (Degrees), Tangent Length
        'Arc Length & Radius - LR - Arc Length, Radius
        'Radius & Tangent Length - RT - Radius, Tangent Length
        InitVars()
        ' These cases set no end points, so PtsSol stays False and SolveAlong returns an empty
        ' list. An unmatched code leaves everything at its InitVars values with CrvSol False.
        Select Case PrcMth
            Case "BC"
                BulFac = PrmOne
                ChdDis = PrmTwo
                If BulFac <> 0 Then
                    IntAng = Math.Atan(Math.Abs(BulFac)) * 4.0
                    Radius = Math.Abs(ChdDis / 2 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
                    SolveGeneral()
                End If
            Case "CD"
                ChdDis = PrmOne
                IntAng = GenMath.Deg2Rad(PrmTwo)
                ' Chord 10 with an interior angle of 60 degrees gives Radius = 10 / (2*0.5) = 10.
                Radius = ChdDis / (2.0# * Math.Sin(IntAng / 2.0#))
                SolveGeneral()
            Case "CR" 'Chord & Radius
                ChdDis = PrmOne
                Radius = PrmTwo
                ' Chord 10 and radius 10 give ArcSin(0.5) = pi/6, so ArcLen = 10*pi/3 (about
                ' 10.47) and IntAng = pi/3.
                ArcLen = (2.0# * Radius * GenMath.ArcSin((ChdDis / (2.0# * Radius))))
                IntAng = ArcLen / Radius
                SolveGeneral()
            Case "DR"
                IntAng = GenMath.Deg2Rad(PrmOne)
                Radius = PrmTwo
                SolveGeneral()
            Case "DL"
                IntAng = GenMath.Deg2Rad(PrmOne)
                ArcLen = PrmTwo
                Radius = ArcLen / IntAng
                SolveGeneral()
            Case "DT"
                IntAng = GenMath.Deg2Rad(PrmOne)
                TanLen = PrmTwo
                ' Radius = TanLen / tan(IntAng/2), the inverse of the tangent-length formula in
                ' SolveGeneral.
                Radius = TanLen / (Math.Sin(IntAng / 2.0#) / Math.Cos(IntAng / 2.0#))
                SolveGeneral()
            Case "LR"
                ArcLen = PrmOne
                Radius = PrmTwo
                IntAng = ArcLen / Radius
                SolveGeneral()
            Case "RT"
                Radius = PrmOne
                TanLen = PrmTwo
                IntAng = 2.0# * Math.Atan(TanLen / Radius)
                SolveGeneral()
        End Select
    End Sub

    Public Function SolveAlong(DesMio As Double) As List(Of PointX)
        Dim RetVal As New List(Of PointX)
        If PtsSol Then
            ' Step angle whose chord has middle ordinate DesMio, from MidOrd = R*(1-cos(step/2));
            ' with Radius 100 and DesMio 1 the step is 2*acos(0.99), about 16.2 degrees. DesMio
            ' must be above zero and at most 2*Radius for the cosine argument to stay in range.
            Dim BegTot As Double = GenMath.Rad2Deg(2.0# * GenMath.ArcCosine((Radius - DesMio) / Radius))
            ' Clockwise arcs step upward in azimuth and counter-clockwise ones step downward.
            ' EndAzi is shifted by 360 so it lies on the stepping side of BegAzi, and this change
            ' stays in the EndAzi field.
            If ClkWis Then
                If EndAzi < BegAzi Then EndAzi += 360.0#
            Else
                If EndAzi > BegAzi Then EndAzi -= 360.0#
                BegTot = -BegTot
            End If
            ' The first point is one step past BegPnt and the loop stops at or before EndAzi.
            ' BegPnt is never returned, and EndPnt is returned only when the steps land on it
            ' exactly.
            For CurAng As Double = BegAzi + BegTot To EndAzi Step BegTot
                RetVal.Add(GenMath.PntPolarX(CenPnt, CurAng, Radius, Double.MinValue))
            Next
        End If
        Return RetVal
    End Function

    Public Sub SolveGeneral()
        ' Each guarded line fills a measure only while it is still unknown, so inputs set by a
        ' constructor are kept and the rest are derived from IntAng and Radius.
        If BulFac = 0 Then BulFac = Math.Tan(IntAng / 4.0#)
        If IntAng < 0 Then IntAng = Math.Atan(Math.Abs(BulFac)) * 4.0
        If ArcLen < 0 Then ArcLen = IntAng * Radius
        If ChdDis < 0 Then ChdDis = 2.0# * Radius * Math.Sin(IntAng / 2.0#)
        If TanLen < 0 Then TanLen = Math.Abs(Math.Sin(IntAng / 2) / Math.Cos(IntAng / 2) * Radius)
        If MidOrd < 0 Then MidOrd = Radius * (1.0# - Math.Cos(IntAng / 2.0#))
        ' At a half circle cos(IntAng/2) is zero and the secant would overflow, so the external
        ' distance is taken as 0 within the tolerance.
        If ExtDis < 0 Then ExtDis = If(GenDouble.FuzzEqual(IntAng, Math.PI, 0.00000001), 0, Radius * ((1.0# / Math.Cos(IntAng / 2.0#)) - 1.0#))
        ' With BulFac = tan(IntAng/4), (1/b - b)/2 equals cot(IntAng/2).
        If ArcCot < 0 Then ArcCot = (1.0# / BulFac - BulFac) * 0.5
        If TotDeg < 0 Then TotDeg = GenMath.Rad2Deg(IntAng)
        ' Sector area, segment area and degree of curve are recomputed on every call; DegCrv is
        ' the angle in degrees subtended by a 100-unit arc.
        SecAre = Math.Abs(((Radius * Radius * IntAng) / 2.0#))
        SegAre = Math.Abs((Radius * Radius * (IntAng - Math.Sin(IntAng)) / 2.0#))
        DegCrv = GenMath.Rad2Deg(100.0# / Radius)
        CrvSol = True
    End Sub

    Public Sub SolvePoints()
        ChdAzi = GenMath.AzimuthX(BegPnt, EndPnt)
        ChdDis = GenMath.DistanceX(BegPnt, EndPnt, False)
        ChdMid = SupGenPoints.HalfWayToX(BegPnt, EndPnt)
        ' Radius - MidOrd equals Radius*cos(IntAng/2), the distance from the chord midpoint to the
        ' center. It turns negative past a half circle, which puts the center on the same side of
        ' the chord as the arc midpoint.
        If BulFac > 0 Then
            CenPnt = GenMath.PntPolarX(ChdMid, GenMath.AzimuthX(BegPnt, EndPnt) + 270.0#, Radius - MidOrd, Double.MinValue)
        Else
            CenPnt = GenMath.PntPolarX(ChdMid, GenMath.AzimuthX(BegPnt, EndPnt) + 90.0#, Radius - MidOrd, Double.MinValue)
        End If
        ' Up to a half circle, the arc midpoint lies beyond the chord midpoint as seen from the
        ' center. For a larger arc it lies beyond the center as seen from the chord midpoint.
        If IntAng <= Math.PI Then
            CrvDir = GenMath.AzimuthX(CenPnt, ChdMid)
        Else
            CrvDir = GenMath.AzimuthX(ChdMid, CenPnt)
        End If
        ArcMid = GenMath.PntPolarX(CenPnt, CrvDir, Radius, Double.MinValue)
        ' Radius + ExtDis = Radius/cos(IntAng/2), the distance from the center to the tangent
        ' intersection.
        IntPnt = GenMath.PntPolarX(CenPnt, CrvDir, ExtDis + Radius, Double.MinValue)
        BegAzi = GenMath.AzimuthX(CenPnt, BegPnt)
        EndAzi = GenMath.AzimuthX(CenPnt, EndPnt)
        BegCen = GenMath.AzimuthX(BegPnt, CenPnt)
        CenEnd = GenMath.AzimuthX(CenPnt, EndPnt)
        Dim ThreePts As List(Of PointX) = New List(Of PointX) From {BegPnt, ArcMid, EndPnt}
        ' Direction is derived again from the placed points, so it matches the center side chosen
        ' from the bulge sign.
        ClkWis = SupGenPoints.ClockwiseX(ThreePts)
        PtsSol = True
    End Sub

End Class
