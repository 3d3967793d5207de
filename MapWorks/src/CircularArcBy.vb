Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Builds CircularArc3d objects from different pairs of known arc values. Functions taking BakPnt
''' turn their values into an included angle in degrees plus a radius and hand them to CalcCommon.
''' Functions taking two chord points place a bulge point off the chord midpoint. Every result is a
''' three-point arc through begin, bulge and end.
''' </summary>
Public Module CircularArcBy

  ''' <summary>
  ''' By Using Center, Start And End Points
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="CenPnt">Center Point Of Arc</param>
  ''' <param name="EndPnt">End Point Of Arc</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function CenterEnds(ByVal BegPnt As Point3d, ByVal CenPnt As Point3d, ByVal EndPnt As Point3d) As CircularArc3d

    'Create Radius List For Average

    Dim RadLst As New List(Of Double)

    ' Both radii are averaged so the bulge point stays on a circle even when CenPnt is not exactly
    ' equidistant from the ends. The arc is fixed by the three points, not by CenPnt. The bulge
    ' point runs from the center toward the chord midpoint, so the result is always the shorter
    ' arc.
    With RadLst
      .Add(MapWorks.ExtMath.Distance(CenPnt, BegPnt, False))
      .Add(MapWorks.ExtMath.Distance(CenPnt, EndPnt, False))
    End With

    'Calculate Halfway Point Between Begin & End Points

    Dim MidPnt As Point3d = BegPnt.HalfWayTo(EndPnt)

    'Calculate Arc Bulge Point

    Dim BulPnt As Point3d = MapWorks.ExtMath.PntPolar(CenPnt, MapWorks.ExtMath.Azimuth(CenPnt, MidPnt), DotNetSupp.GenDouble.Average(RadLst))

    'Construct Arc Object
    Return New CircularArc3d(BegPnt, BulPnt, EndPnt)

  End Function

  ''' <summary>
  ''' By Using Bulge Factor And Chord Distance
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="BulFac">Arc Bulge Factor</param>
  ''' <param name="ChdDis">Original Chord Distance</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function BulgeChord(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal BulFac As Double, ByVal ChdDis As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    'Calculate Angle Of Arc Included Angle In Degrees

    Dim ArcAng As Double = DotNetSupp.GenMath.Rad2Deg(Math.Atan(Math.Abs(BulFac)) * 4)

    'Calculate Arc Radial Distance From Bulge Factor & Chord Distance

    Dim ArcRad As Double = Math.Abs(ChdDis / 2 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))

    ' Bulge is tan(Δ/4), so Δ = 4·atan|BulFac| and R = chord / 2 / sin(Δ/2). With BulFac 1 and
    ' ChdDis 10, Δ = 180° and R = 5. The sign of BulFac is ignored; TrnDir alone sets the side. A
    ' zero bulge makes the sine zero and the radius infinite.
    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, ArcAng, ArcRad, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))


  End Function

  ''' <summary>
  ''' By Using Two Chord Points
  ''' </summary>
  ''' <param name="ChdBeg">Chord Begin Point</param>
  ''' <param name="ChdEnd">Chord End Point</param>
  ''' <param name="BulFac">Bulge Factor</param>
  ''' <param name="ArcDir">Arc Direction (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function ChordBulge(ByVal ChdBeg As Point3d, ByVal ChdEnd As Point3d, ByVal BulFac As Double, ByVal ArcDir As ExtCircularArc.ArcDirection) As CircularArc3d

    ' A zero bulge is a straight line, so no arc is built and Nothing is returned; callers must
    ' check for it.
    If BulFac <> 0.0# Then
      'BulFac <> 0.0#

      'Calculate Base Chord Azimuth

      Dim ChdAzm As Double = MapWorks.ExtMath.Azimuth(ChdBeg, ChdEnd)

      'Calculate Base Chord Distance

      Dim ChdDis As Double = MapWorks.ExtMath.Distance(ChdBeg, ChdEnd, False)

      'Locate M Point Or The Half Way Point On The Base Chord

      Dim MChdEnd As Point3d = ChdBeg.HalfWayTo(ChdEnd)

      ' Unlike BulgeChord, this angle stays in radians for the Sin and Cos below.
      Dim ArcAng As Double = Math.Atan(Math.Abs(BulFac)) * 4
      'Calculate Delta Distance
      Dim ArcDel As Double
      ' Sagitta, the offset from chord midpoint to arc midpoint: R·(1 − cos(Δ/2)) with R = chord /
      ' (2·sin(Δ/2)). It reduces to chord·|BulFac|/2, so chord 10 and bulge 0.5 give 2.5.
      ArcDel = (ChdDis / (2 * Math.Sin(ArcAng / 2)) * (1 - Math.Cos(ArcAng / 2)))

      'Calculate Bulge Point
      Dim ArcBul As New Point3d
      ' The offset runs perpendicular to the chord azimuth, +90 for counter-clockwise and +270 for
      ' clockwise, putting the bulge point on opposite sides of the chord.
      Select Case ArcDir
        Case ExtCircularArc.ArcDirection.CounterClockWise
          'Jig Arc CounterClockWise (Left)
          ArcBul = ExtMath.PntPolar(MChdEnd, Azimuth(ChdBeg, ChdEnd) + 90, ArcDel)
        Case ExtCircularArc.ArcDirection.ClockWise
          'Jig Arc ClockWise (Right)
          ArcBul = ExtMath.PntPolar(MChdEnd, Azimuth(ChdBeg, ChdEnd) + 270, ArcDel)
      End Select

      ' The three-point form needs a point on the arc between the ends, which is why the sagitta
      ' point is used rather than a center.
      Return New CircularArc3d(ChdBeg, ArcBul, ChdEnd)
    Else
      Return Nothing
    End If

  End Function

  ''' <summary>
  ''' By Using Chord Distance And Included Angle
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="ChdDis">Original Chord Distance</param>
  ''' <param name="IntAng">Included Angle In Degrees</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function ChordDelta(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal ChdDis As Double, ByVal IntAng As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    ' R = chord / (2·sin(Δ/2)), so chord 10 with 60° gives R = 10. An IntAng of 0 gives an
    ' infinite radius.
    Dim ArcRad As Double = (ChdDis / (2 * Math.Sin((DotNetSupp.GenMath.Deg2Rad(IntAng)) / 2)))

    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, IntAng, ArcRad, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))

  End Function

  ''' <summary>
  ''' By Using Two Chord Points And Arc Length
  ''' </summary>
  ''' <param name="ChdBeg">Chord Begin Point</param>
  ''' <param name="ChdEnd">Chord End Point</param>
  ''' <param name="ArcLen">Arc Length</param>
  ''' <param name="ArcDir">Arc Direction (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  ''' 
  Public Function ChordLength(ByVal ChdBeg As Point3d, ByVal ChdEnd As Point3d, ByVal ArcLen As Double, ByVal ArcDir As ExtCircularArc.ArcDirection) As CircularArc3d

    'Get The Angle
    Dim ChdDis As Double = MapWorks.ExtMath.Distance(ChdBeg, ChdEnd, False)
    ' Chord over arc length equals sin(θ)/θ, where θ is half the included angle, so θ is the root
    ' of sin θ − k·θ = 0. A real arc needs ArcLen greater than the chord, which keeps k between 0
    ' and 1.
    Dim ChdOvrLen As Double = ChdDis / ArcLen
    'Solve For Theta
    'Newtons Method

    Dim Theta0 As Double = Math.PI
    Dim Theta1 As Double = 0.0

    ' Newton step for f(θ) = sin θ − kθ with f′(θ) = cos θ − k, started at θ = π rad, where f is
    ' concave and falling, so steps close on the root from above. Two steps
    ' are taken so their results can be compared.
    Theta0 = Theta0 - ((Math.Sin(Theta0) - ChdOvrLen * Theta0) / (Math.Cos(Theta0) - ChdOvrLen))
    Theta1 = Theta0 - ((Math.Sin(Theta0) - ChdOvrLen * Theta0) / (Math.Cos(Theta0) - ChdOvrLen))
    'Loop To Solve For Tolerance
    Do While DotNetSupp.GenDouble.RoundTo(Theta0, 6) <> DotNetSupp.GenDouble.RoundTo(Theta1, 6)
      ' Each pass restarts from the newest estimate and takes two more steps. The loop ends once
      ' both agree to six decimals, and Theta1 holds the answer.
      Theta0 = Theta1
      Theta0 = Theta0 - ((Math.Sin(Theta0) - ChdOvrLen * Theta0) / (Math.Cos(Theta0) - ChdOvrLen))
      Theta1 = Theta0 - ((Math.Sin(Theta0) - ChdOvrLen * Theta0) / (Math.Cos(Theta0) - ChdOvrLen))
    Loop

    ' R = chord / (2·sin θ). A 90° arc of radius 10 has chord 14.142 and length 15.708; k = 0.9003
    ' solves to θ = 0.7854 and R = 10.
    Dim rad As Double = ChdDis / Math.Sin(Theta1) * 0.5
    ' Included angle in radians, equal to 2θ.
    Dim ArcAng As Double = ArcLen / rad
    Dim MChdEnd As Point3d = ChdBeg.HalfWayTo(ChdEnd)
    ' Sagitta from the chord midpoint. For the 90° example it is 10·(1 − cos 45°) = 2.929.
    Dim ArcDel As Double = (rad * (1 - Math.Cos(ArcAng / 2)))

    'BulPnt
    Dim ArcBul As New Point3d

    ' Same side rule as ChordBulge: +90 for counter-clockwise, +270 for clockwise.
    Select Case ArcDir
      Case ExtCircularArc.ArcDirection.CounterClockWise
        'Jig Arc CounterClockWise
        ArcBul = ExtMath.PntPolar(MChdEnd, Azimuth(ChdBeg, ChdEnd) + 90, ArcDel)
      Case ExtCircularArc.ArcDirection.ClockWise
        'Jig Arc ClockWise
        ArcBul = ExtMath.PntPolar(MChdEnd, Azimuth(ChdBeg, ChdEnd) + 270, ArcDel)
    End Select

    Return New CircularArc3d(ChdBeg, ArcBul, ChdEnd)

  End Function

  ''' <summary>
  ''' By Using Chord Points And Radius
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="ChdDis">Original Chord Distance</param>
  ''' <param name="RadVal">Original Radius</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function ChordRadius(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal ChdDis As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    Dim PerDeg As Double

    If TrnDir = ExtCircularArc.TurnDirection.Right Then PerDeg = 90 Else PerDeg = 270

    ' 2·R·asin(c/2R)/R reduces to Δ = 2·asin(c/2R), converted to degrees; chord 10 with radius 10
    ' gives 60°. ChdDis must not exceed 2·RadVal. Since asin tops out at 90°, only the shorter arc
    ' (Δ ≤ 180°) is produced.
    Dim IntAng As Double = DotNetSupp.GenDouble.ToDegrees(DotNetSupp.GenDouble.DivideBy(2.0 * RadVal * DotNetSupp.GenMath.ArcSin(ChdDis / (2 * RadVal)), RadVal))

    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))

  End Function

  ''' <summary>
  ''' By Using Two Chord Points And One Tangent Point
  ''' </summary>
  ''' <param name="ChdBeg">Chord Begin Point</param>
  ''' <param name="ChdEnd">Chord End Point</param>
  ''' <param name="TanPnt">Tangent Point</param>
  ''' <param name="BegEnd">Tangent Point Located At Begin Or End Of Arc (B/E)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function ChordTangent(ByVal ChdBeg As Point3d, ByVal ChdEnd As Point3d, ByVal TanPnt As Point3d, ByVal BegEnd As String) As CircularArc3d

    'Calculate Base Chord Azimuth

    Dim ChdAzm As Double = MapWorks.ExtMath.Azimuth(ChdBeg, ChdEnd)

    'Calculate Base Chord Distance

    Dim ChdLen As Double = MapWorks.ExtMath.Distance(ChdBeg, ChdEnd, False)

    'Locate M Point Or The Half Way Point On The Base Chord

    Dim MChdEnd As Point3d = ChdBeg.HalfWayTo(ChdEnd)

    'Create Horizontal Point Across From M Point

    Dim PerPnt As Point3d = MapWorks.ExtMath.PntPolar(MChdEnd, (ChdAzm + 90), 1)

    'Calculate Intersection Point On Horizontal

    Dim BegEndPnt As Point3d = IIf(BegEnd = "B", ChdBeg, ChdEnd)

    'Try For Intersection Point

    Dim IntPnt As New Point3d

    ' Tangents at both chord ends meet on the chord's perpendicular bisector, so intersecting that
    ' bisector (M toward PerPnt) with the line TanPnt to end point gives the tangent intersection.
    ' BegEnd "B" picks the begin point; any other value picks the end. A result not above zero
    ' means no intersection, and Nothing is returned. The bulge point is later set from M toward
    ' this intersection, so the arc bulges toward it.
    If Not MapWorks.ExtMath.PntIntDirDir(MChdEnd, PerPnt, TanPnt, BegEndPnt, IntPnt) > 0 Then
      'Could Not Setup Arc
      Return Nothing
    End If

    'Calculate Included Angle

    Dim ArcAng As Double = MapWorks.ExtMath.Angle3P(IntPnt, ChdBeg, ChdEnd, True)

    'Convert Angle To Reasonable Number

    ArcAng = IIf(ArcAng > 180, ArcAng - 180, ArcAng)

    'Convert Angle To Radians For Tangent Calculation

    Dim ArcRad As Double = DotNetSupp.GenDouble.ToRadians(ArcAng)

    'Calculate Delta Distance

    Dim ArcDel As Double = (ChdLen / (2 * Math.Sin(ArcRad / 2)) * (1 - Math.Cos(ArcRad / 2)))

    'Calculate BulPnt

    Dim BulPnt As Point3d = ExtMath.PntPolar(MChdEnd, Azimuth(MChdEnd, IntPnt), ArcDel)   'BulPnt

    'Construct Arc Object

    Return New CircularArc3d(ChdBeg, BulPnt, ChdEnd)

  End Function

  ''' <summary>
  ''' By Using Included Angle And Arc Length
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="IntAng">Included Angle In Degrees</param>
  ''' <param name="ArcLen">Arc Length Distance</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function DeltaLength(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal ArcLen As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    'Calculate Radius Value

    Dim RadVal As Double = ArcLen / (DotNetSupp.GenMath.Deg2Rad(IntAng))

    ' R = L / Δ in radians, so length 15.708 with 90° gives R = 10. An IntAng of 0 gives an
    ' infinite radius.
    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))

  End Function

  ''' <summary>
  ''' By Using Included Angle And Radius
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="IntAng">Included Angle In Degrees</param>
  ''' <param name="RadVal">Original Radius</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function DeltaRadius(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    ' The values already match CalcCommon's inputs, so they pass straight through.
    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))

  End Function

  ''' <summary>
  ''' By Using Included Angle And Tangent Length
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="IntAng">Included Angle In Degrees</param>
  ''' <param name="TanLen">Original Tangent Length</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function DeltaTangent(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal TanLen As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    ' Tangent length is R·tan(Δ/2), so R = T / tan(Δ/2), written as sine over cosine. T 10 with
    ' 90° gives R = 10.
    Dim RadVal As Double = TanLen / (Math.Sin(DotNetSupp.GenMath.Deg2Rad(IntAng) / 2) / Math.Cos(DotNetSupp.GenMath.Deg2Rad(IntAng) / 2))

    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))

  End Function

  ''' <summary>
  ''' By Using Arc Length And Radius
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="ArcLen">Arc Length</param>
  ''' <param name="RadVal">Original Radius</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function LengthRadius(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal ArcLen As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    ' Δ = L / R radians, converted to degrees; 15.708 over 10 gives 90°.
    Dim IntAng As Double = DotNetSupp.GenMath.Rad2Deg(ArcLen / RadVal)

    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))

  End Function

  ''' <summary>
  ''' By Using Radius And Tangent Length
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="RadVal">Original Radius</param>
  ''' <param name="TanLen">Original Tangent Length</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>CircularArc3d Object</returns>
  Public Function RadiusTangent(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal RadVal As Double, ByVal TanLen As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As CircularArc3d

    ' Δ = 2·atan(T / R), so T 10 and R 10 give 90°. The result is always below 180°.
    Dim IntAng As Double = DotNetSupp.GenMath.Rad2Deg(2 * (Math.Atan(TanLen / RadVal)))

    Dim ArrArc As List(Of Point3d) = CalcCommon(BegPnt, BakPnt, IntAng, RadVal, TrnDir)

    'Construct Arc Object

    Return New CircularArc3d(ArrArc(0), ArrArc(1), ArrArc(2))

  End Function

  ''' <summary>
  ''' Calculate Common Build Of CircularArc3d Object
  ''' </summary>
  ''' <param name="BegPnt">Begin Point Of Arc</param>
  ''' <param name="BakPnt">Back Point From Begin Point Used For Orientation</param>
  ''' <param name="IntAng">Included Angle In Degrees</param>
  ''' <param name="RadVal">Original Radius</param>
  ''' <param name="TrnDir">Turn Direction Of Arc (Right/Left)</param>
  ''' <returns>List Of Points 0 Beg, 1 Bul, 2 End</returns>
  Private Function CalcCommon(ByVal BegPnt As Point3d, ByVal BakPnt As Point3d, ByVal IntAng As Double, ByVal RadVal As Double, ByVal TrnDir As ExtCircularArc.TurnDirection) As List(Of Point3d)

    'Calculate Perp Azimuth

    Dim PerDeg As Double

    ' The center lies at RadVal perpendicular to the incoming line BakPnt→BegPnt, so the arc
    ' starts tangent to that line. 90 puts it on the right-turn side and 270 on the left.
    If TrnDir = ExtCircularArc.TurnDirection.Right Then PerDeg = 90 Else PerDeg = 270

    'Calculate Center Point

    Dim CenPnt As Point3d = MapWorks.ExtMath.PntPolar(BegPnt, MapWorks.ExtMath.Azimuth(BakPnt, BegPnt) + PerDeg, RadVal)

    'Convert Angle To Radians

    Dim ArcAng As Double = DotNetSupp.GenDouble.ToRadians(IntAng)

    'Calculate Begin Slope

    Dim SltBeg As Double = MapWorks.ExtMath.Azimuth(CenPnt, BegPnt)

    'Calculate Half Angle Of Arc For BulPnt

    Dim BulPnt, EndPnt As Point3d

    ' PntPolar takes degrees here, matching the 90/270 offsets. Right turns add IntAng to the
    ' begin radial azimuth and left turns subtract it, so the arc continues forward along the
    ' incoming direction. The bulge point sits at half the sweep.
    If TrnDir = ExtCircularArc.TurnDirection.Right Then
      'Turn Right
      BulPnt = MapWorks.ExtMath.PntPolar(CenPnt, (SltBeg + (IntAng * 0.5)), RadVal)
      EndPnt = MapWorks.ExtMath.PntPolar(CenPnt, (SltBeg + (IntAng * 1)), RadVal)
    ElseIf TrnDir = ExtCircularArc.TurnDirection.Left Then
      'Turn Left
      BulPnt = MapWorks.ExtMath.PntPolar(CenPnt, (SltBeg - (IntAng * 0.5)), RadVal)
      EndPnt = MapWorks.ExtMath.PntPolar(CenPnt, (SltBeg - (IntAng * 1)), RadVal)
    End If

    ' The order is fixed as begin, bulge, end. Every caller reads indexes 0, 1 and 2 in that order
    ' for the three-point constructor.
    Return New List(Of Point3d)(New Point3d() {BegPnt, BulPnt, EndPnt})

  End Function


End Module
