Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenMath

''' <summary>Provides a Circular or Spiral Curve class.</summary>
''' <remarks>Full solution for all possible Curve conditions.</remarks>
Public Class ExtCurveX
    Implements IDisposable

    ''' <summary>Object has been disposed.</summary>
    ''' <remarks>Not accessible outside class.</remarks>
    Private Disposed As Boolean = False

    ''' <summary>2 times Ordinate/Chord/2</summary>
    Public BulFac As Double

    ''' <summary>Curve Solution is valid.</summary>
    Public CrvSol As Boolean

    ''' <summary>Arc Cotangent, (-)Tangent, PC to PT.</summary>
    Public ArcCot As Double

    ''' <summary>Length of Arc, PC to PT.</summary>
    Public ArcLen As Double

    ''' <summary>Point of Arc Middle.</summary>
    Public ArcMid As Point3d

    ''' <summary>Azimuth, Center to PC.</summary>
    Public BegAzi As Double

    ''' <summary>Beginning Curve Point (PC).</summary>
    Public BegPnt As Point3d

    ''' <summary>Azimuth, PC to Center.</summary>
    Public BegCen As Double

    ''' <summary>Azimuth, Center to PT.</summary>
    Public EndAzi As Double

    ''' <summary>Center to PT Angle.</summary>
    Public CenEnd As Double

    ''' <summary>Center of Circle.</summary>
    Public CenPnt As Point3d

    ''' <summary>Chord Azimuth.</summary>
    Public ChdAzi As Double

    ''' <summary>Chord Distance.</summary>
    Public ChdDis As Double

    ''' <summary>Point of Chord Middle.</summary>
    Public ChdMid As Point3d

    ''' <summary>Curve is Clockwise.</summary>
    Public ClkWis As Boolean

    ''' <summary>Direction to Circle Center.</summary>
    Public CrvDir As Double

    ''' <summary>Curve Degree of Curvature Arc.</summary>
    Public DegCrv As Double

    ''' <summary>Distance from Arc Middle to Point of Intercept.</summary>
    Public ExtDis As Double

    ''' <summary>Ending Curve Point (PT).</summary>
    Public EndPnt As Point3d

    ''' <summary>Angle of Arc, PC to PT.</summary>
    Public IntAng As Double

    ''' <summary>Point of Intercept.</summary>
    Public IntPnt As Point3d

    ''' <summary>Distance from Arc Middle to Chord Middle.</summary>
    Public MidOrd As Double

    ''' <summary>Point Solution is valid.</summary>
    Public PtsSol As Boolean

    ''' <summary>Radius from Center to PC and Arc Middle.</summary>
    Public Radius As Double

    ''' <summary>Sector Area from Center to PC and PT.</summary>
    Public SecAre As Double

    ''' <summary>Segment Area from PC to PT.</summary>
    Public SegAre As Double

    ''' <summary>Tangent Length to PI.</summary>
    Public TanLen As Double

    ''' <summary>Angle of Arc in Degrees.</summary>
    Public TotDeg As Double

    ''' <summary>
    ''' Close the Curve.
    ''' </summary>
    Protected Overridable Sub Dispose(Disposing As Boolean)

        If Not Me.Disposed Then

        End If

        Disposed = True

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub

    ''' <summary>
    ''' Set Calculation Variables.
    ''' </summary>
    Private Sub InitVars()

        ' -1 marks a value as unknown; SolveGeneral only fills values still below zero, so
        ' anything a constructor sets first is kept.
        ArcCot = -1
        ArcLen = -1
        BegAzi = -1
        BegCen = -1
        CenEnd = -1
        ' BulFac uses 0 as unknown because a negative bulge is valid and marks a clockwise curve.
        BulFac = 0
        ChdAzi = -1
        ChdDis = -1
        ClkWis = False
        CrvSol = False
        DegCrv = -1
        EndAzi = -1
        ExtDis = -1
        IntAng = -1
        MidOrd = -1
        PtsSol = False
        SecAre = -1
        SegAre = -1
        Radius = -1
        TanLen = -1
        TotDeg = -1

    End Sub

    ''' <summary>
    ''' New Curve.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        InitVars()

    End Sub

    ''' <summary>
    ''' New Curve from Bearing Azimuth Chord Bulge.
    ''' </summary>
    ''' <param name="ChdBeg">Beginning Point.</param>
    ''' <param name="ChdEnd">Ending Point.</param>
    ''' <param name="UseBul">Bulge Height.</param>
    Public Sub New(ChdBeg As Point3d, ChdEnd As Point3d, UseBul As Double)

        MyBase.New()

        InitVars()

        BegPnt = ChdBeg
        EndPnt = ChdEnd
        BulFac = UseBul

        ChdDis = Distance(BegPnt, EndPnt, False)

        ' A zero bulge is a straight chord; the curve stays unsolved with CrvSol and PtsSol False.
        If BulFac <> 0 Then
            ' Bulge is tan(delta/4). Example: bulge 1 gives delta 180 degrees and, for chord 10,
            ' radius 10 / 2 / sin(90) = 5.
            IntAng = Math.Atan(Math.Abs(BulFac)) * 4
            Radius = Math.Abs(ChdDis / 2 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
            SolveGeneral()
            SolvePoints()
        End If

    End Sub

    ''' <summary>
    ''' New Curve from Beginning Point, Along Point, and Ending Point.
    ''' </summary>
    Public Sub New(ChdBeg As Point3d, CrvPnt As Point3d, ChdEnd As Point3d)

        MyBase.New()

        InitVars()

        BegPnt = ChdBeg
        EndPnt = ChdEnd

        ' Chord midpoints; points 5 units either side of each midpoint define the perpendicular
        ' bisectors, which meet at the center.
        Dim C1MPnt As Point3d = PntPolar(BegPnt, Azimuth(BegPnt, CrvPnt), Distance(BegPnt, CrvPnt, False) / 2, Double.MinValue)
        Dim C2MPnt As Point3d = PntPolar(CrvPnt, Azimuth(CrvPnt, EndPnt), Distance(CrvPnt, EndPnt, False) / 2, Double.MinValue)
        Dim C1C1Pnt As Point3d
        Dim C1C3Pnt As Point3d = PntPolar(C1MPnt, Azimuth(BegPnt, CrvPnt) + 90, 5, Double.MinValue)
        C1C1Pnt = PntPolar(C1MPnt, Azimuth(BegPnt, CrvPnt) + 270, 5, Double.MinValue)
        Dim C2C2Pnt As Point3d
        Dim C2C3Pnt As Point3d = PntPolar(C2MPnt, Azimuth(CrvPnt, EndPnt) + 90, 5, Double.MinValue)
        C2C2Pnt = PntPolar(C2MPnt, Azimuth(CrvPnt, EndPnt) + 270, 5, Double.MinValue)

        ' A zero result is taken as no intersection, so the opposite-side pair is tried; if both
        ' give 0, nothing is solved.
        Dim ItrLvl As Integer = PntIntDirDir(C1MPnt, C1C1Pnt, C2MPnt, C2C2Pnt, CenPnt)
        If ItrLvl = 0 Then
            ItrLvl = PntIntDirDir(C1MPnt, C1C3Pnt, C2MPnt, C2C3Pnt, CenPnt)
        End If

        If ItrLvl > 0 Then

            SetElevAbsolute(CenPnt, 0)

            Dim ChkLst As New List(Of Point3d)(New Point3d() {BegPnt, CrvPnt, EndPnt})
            ClkWis = SupExtPoint3d.Clockwise(ChkLst)

            IntAng = Deg2Rad(Angle3P(CenPnt, BegPnt, EndPnt, ClkWis))

            ' Both end distances are averaged to absorb rounding in the intersection.
            Radius = (Distance(CenPnt, BegPnt, False) + Distance(CenPnt, EndPnt, False)) * 0.5
            SolveGeneral()

            ' SolveGeneral derives the bulge from the angle alone; it must be signed before
            ' SolvePoints, which picks the center side from that sign.
            If ClkWis Then
                BulFac = -BulFac
            End If

            SolvePoints()

        End If

    End Sub

    ''' <summary>
    ''' Create Curve from Mathematical Equations.
    ''' </summary>
    ''' <param name="PrcMth">
    ''' Type of Curve Calculation.
    ''' <list type="bullet">
    ''' <item>"BC"  Chord Distance and Bulge Height Given.</item>
    ''' <item>"CD"  Chord Distance and Central Angle Given.</item>
    ''' <item>"CR"  Chord Distance and Radius Given.</item>
    ''' <item>"DL"  Delta Angle and Arc Length Given.</item>
    ''' <item>"DR"  Delta Angle and Radius Given.</item>
    ''' <item>"DT"  Delta Angle and Tangent Length Given.</item>
    ''' <item>"LR"  Arc Length and Radius Given.</item>
    ''' <item>"RT"  Radius and Tangent Length Given.</item>
    ''' </list>
    ''' </param>
    ''' <param name="PrmOne">First Parameter.</param>
    ''' <param name="PrmTwo">Second Parameter.</param>
    Public Sub New(PrcMth As String, PrmOne As Double, PrmTwo As Double)

        MyBase.New()

        InitVars()

        ' Codes are case-sensitive; an unknown code leaves every value unknown. No case sets
        ' points, so SolveAlong returns an empty list.
        Select Case PrcMth
            Case "BC"
                ' Calculate Circular Curve by the Chord(Dis) and Height(Bul) given.
                BulFac = PrmOne
                ChdDis = PrmTwo
                If BulFac <> 0 Then
                    IntAng = Math.Atan(Math.Abs(BulFac)) * 4
                    Radius = Math.Abs(ChdDis / 2 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
                    SolveGeneral()
                End If

            Case "CD"
                ' Calculate Circular Curve by the Chord(Dis) and Delta(Deg).
                ChdDis = PrmOne
                ' Angles given to CD, DR, DL and DT are in degrees. Example: chord 10, delta 60
                ' gives radius 10.
                IntAng = Deg2Rad(PrmTwo)
                ' Calculate radius.
                Radius = ChdDis / (2 * Math.Sin(IntAng / 2))
                SolveGeneral()

            Case "CR"
                ' Calculate Circular Curve by the Chord(Dis) and Radius given.
                ChdDis = PrmOne
                Radius = PrmTwo
                ' Chord must not exceed twice the radius or ArcSin has no real result.
                ArcLen = 2 * Radius * ArcSin(ChdDis / (2 * Radius))
                IntAng = ArcLen / Radius
                SolveGeneral()

            Case "DR"
                IntAng = Deg2Rad(PrmOne)
                Radius = PrmTwo
                SolveGeneral()

            Case "DL"
                IntAng = Deg2Rad(PrmOne)
                ArcLen = PrmTwo
                ' Example: delta 90 degrees, length 15.708 gives radius 10.
                Radius = ArcLen / IntAng
                SolveGeneral()

            Case "DT"
                IntAng = Deg2Rad(PrmOne)
                TanLen = PrmTwo
                ' Radius = T / tan(delta/2). Example: delta 90, tangent 10 gives radius 10.
                Radius = TanLen / (Math.Sin(IntAng / 2) / Math.Cos(IntAng / 2))
                SolveGeneral()

            Case "LR"
                ArcLen = PrmOne
                Radius = PrmTwo
                IntAng = ArcLen / Radius
                SolveGeneral()

            Case "RT"
                Radius = PrmOne
                TanLen = PrmTwo
                ' Example: radius 10, tangent 10 gives delta 90 degrees.
                IntAng = 2 * Math.Atan(TanLen / Radius)
                SolveGeneral()

        End Select

    End Sub

    ''' <summary>
    ''' Solve.Along curve Points spaced by a distance.
    ''' </summary>
    ''' <param name="DesMio">Spacing Distance.</param>
    Function SolveAlong(DesMio As Double) As List(Of Point3d)

        Dim CalVal As New List(Of Point3d)

        ' PtsSol is only set by the point constructors; otherwise the list is empty.
        If PtsSol Then
            ' Solve.
            Dim ArcAng As Double = Rad2Deg(2 * ArcCosine((Radius - DesMio) / Radius))
            ' EndAzi is unwrapped by 360 so stepping never crosses the 0/360 seam; this changes
            ' the public EndAzi field.
            If ClkWis Then
                If EndAzi < BegAzi Then
                    EndAzi += 360
                End If
            Else
                If EndAzi > BegAzi Then
                    EndAzi -= 360
                End If
                ArcAng = -ArcAng
            End If
            ' The PC itself is not added; the PT is added only if a step lands on it.
            Dim IncAng As Double = BegAzi + ArcAng
            For CurAzi As Double = IncAng To EndAzi Step ArcAng
                CalVal.Add(PntPolar(CenPnt, CurAzi, Radius, Double.MinValue))
            Next
        End If

        Return CalVal

    End Function

    ''' <summary>
    ''' Solve.General Calculations.
    ''' </summary>
    Sub SolveGeneral()
        ' Solve.
        If BulFac = 0 Then
            ' Example: delta 90 degrees gives bulge tan(22.5) = 0.4142.
            BulFac = Math.Tan(IntAng / 4)
        End If
        If IntAng < 0 Then
            IntAng = Math.Atan(Math.Abs(BulFac)) * 4
        End If
        If ArcLen < 0 Then
            ArcLen = IntAng * Radius
        End If
        If ChdDis < 0 Then
            ChdDis = 2 * Radius * Math.Sin(IntAng / 2)
        End If
        If TanLen < 0 Then
            TanLen = Math.Abs(Math.Sin(IntAng / 2) / Math.Cos(IntAng / 2) * Radius)
        End If
        If MidOrd < 0 Then
            ' Example: radius 10, delta 90 gives middle ordinate 10 × (1 − 0.7071) = 2.93.
            MidOrd = Radius * (1 - Math.Cos(IntAng / 2))
        End If
        If ExtDis < 0 Then
            ' At 180 degrees cos(delta/2) is 0, so the external distance would divide by zero.
            If FuzzEqual(IntAng, Math.PI, 0.00000001) Then
                ExtDis = 0
            Else
                ExtDis = Radius * ((1 / Math.Cos(IntAng / 2)) - 1)
            End If
        End If
        If ArcCot < 0 Then
            ' Equals cot(delta/2); bulge 1 gives 0.
            ArcCot = ((1 / BulFac) - BulFac) * 0.5
        End If
        If TotDeg < 0 Then
            TotDeg = Rad2Deg(IntAng)
        End If
        ' Areas and degree of curve are recomputed on every call, unlike the fields above.
        SecAre = Math.Abs(Radius * Radius * IntAng / 2)
        SegAre = Math.Abs(Radius * Radius * (IntAng - Math.Sin(IntAng)) / 2)
        ' Arc definition: angle for 100 units of arc. Example: radius 100 gives 57.2958 degrees.
        DegCrv = Rad2Deg(100 / Radius)
        CrvSol = True
    End Sub

    ''' <summary>
    ''' Solve.Points on curve.
    ''' </summary>
    Sub SolvePoints()
        ' Solve.
        ChdAzi = Azimuth(BegPnt, EndPnt)
        ' Chord is recomputed from the points and replaces any given value.
        ChdDis = DistanceTo(BegPnt, EndPnt, False)
        ChdMid = HalfWayTo(BegPnt, EndPnt)
        If BulFac > 0 Then
            ' Radius − MidOrd equals Radius × cos(delta/2), which turns negative past 180 degrees
            ' and moves the center across the chord.
            CenPnt = PntPolar(ChdMid, Azimuth(BegPnt, EndPnt) + 270, Radius - MidOrd, Double.MinValue)
        Else
            CenPnt = PntPolar(ChdMid, Azimuth(BegPnt, EndPnt) + 90, Radius - MidOrd, Double.MinValue)
        End If
        ' The arc middle lies square to the chord on the side away from the center (right of the
        ' chord for a positive bulge), also at 180 degrees, where the center is the chord middle.
        CrvDir = (ChdAzi + If(BulFac > 0, 90, 270)) Mod 360
        ArcMid = PntPolar(CenPnt, CrvDir, Radius, Double.MinValue)
        IntPnt = PntPolar(CenPnt, CrvDir, ExtDis + Radius, Double.MinValue)
        BegAzi = Azimuth(CenPnt, BegPnt)
        EndAzi = Azimuth(CenPnt, EndPnt)
        BegCen = Azimuth(BegPnt, CenPnt)
        CenEnd = Azimuth(CenPnt, EndPnt)
        ' Curve Direction to Curve ARC Middle Point
        Dim ChkLst As New List(Of Point3d)(New Point3d() {BegPnt, ArcMid, EndPnt})
        ' Direction is recomputed through the arc middle and replaces any earlier ClkWis.
        ClkWis = SupExtPoint3d.Clockwise(ChkLst)
        PtsSol = True
    End Sub

End Class ' ExtCurveX
