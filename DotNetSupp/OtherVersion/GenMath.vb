Imports EntitySupport
Imports DotNetSupp.GenDouble

Public Module GenMath

  ''' <summary>
  ''' Normalize a value to an Azimuth, ATAN can return negative radians
  ''' </summary>
  Public Function AngleNormalize(ChkAng As Double)

    ' Values above 360 are reduced in steps of 360; 360 itself stays 360. Negatives map as 360 -
    ' |x|, so -30 gives 330. Only inputs above -360 end up in the range 0 to 360.
    If ChkAng > 0 Then
      Do While ChkAng > 360 : ChkAng -= 360 : Loop
    ElseIf ChkAng < 0 Then
      ChkAng = 360 - Math.Abs(ChkAng)
    End If
    Return ChkAng

  End Function

  ''' <summary>
  ''' Find the arc cosine value of a value
  ''' </summary>
  Public Function ArcCosine(InVal As Double) As Double

    ' Inputs FuzzEqual treats as +1 or -1 (tolerance 1e-8) are pulled just inside, so the square
    ' root below is not zero. This uses acos(x) = atan(-x / sqrt(1 - x^2)) + pi/2, where 2 *
    ' Atan(1) = pi/2. For example, x = 0 gives pi/2.
    If FuzzEqual(InVal, 1.0, 1.0E-08) Then
      InVal = 0.999999999999999
    ElseIf FuzzEqual(InVal, -1.0, 1.0E-08) Then
      InVal = -0.999999999999999
    End If
    Dim dAns As Double = Math.Atan(-InVal / Math.Sqrt(-InVal * InVal + 1)) + 2 * Math.Atan(1)
    Return dAns

  End Function

  Public Function ArcSin(InVal As Double) As Double

    Dim dAns As Double
    Dim dInn As Double = Math.Sqrt(-InVal * InVal + 1)
    ' When dInn is zero the division is skipped and pi/2 is returned with the sign of InVal.
    If Math.Abs(dInn) <> 0 Then dAns = Math.Atan(InVal / dInn) Else dAns = Math.Sign(InVal) * Math.PI / 2
    Return dAns

  End Function

  Public Function AzimuthX(Point1 As PointX, Point2 As PointX) As Double

    ' Result is in degrees, clockwise from +Y. (0,0) to (1,1) gives 90 - 45 = 45, and (0,0) to
    ' (-1,-1) gives 45 + 180 = 225. Coincident points return 0.
    Dim dAzm = 0.0
    Dim dDeltaX As Double = Point2.X - Point1.X
    Dim dDeltaY As Double = Point2.Y - Point1.Y
    If dDeltaY <> 0.0 AndAlso dDeltaX <> 0.0 Then
      dAzm = 90.0 - Math.Atan(dDeltaY / dDeltaX) * (180.0 / Math.PI)
      ' Atan only covers -90 to 90 degrees, so targets with negative X are moved into the opposite
      ' half.
      If dDeltaX < 0.0 Then dAzm = dAzm + 180.0
    ElseIf dDeltaY > 0.0 AndAlso dDeltaX = 0.0 Then
      dAzm = 0.0
    ElseIf dDeltaY < 0 AndAlso dDeltaX = 0 Then
      dAzm = 180.0
    ElseIf dDeltaY = 0 AndAlso dDeltaX < 0 Then
      dAzm = 270.0
    ElseIf dDeltaY = 0 AndAlso dDeltaX > 0 Then
      dAzm = 90.0
    End If
    Return dAzm

  End Function

  ''' <summary>
  ''' Convert an azimuth radian value to a radian value suitable
  ''' in a mathetmatical calculation
  ''' </summary>
  Public Function Azimuth2Math(OrgAzi As Double) As Double

    ' Only one 360 is subtracted, so inputs are expected between 0 and 720. A negative input
    ' matches no branch and returns 0. Azimuth 45 gives pi/4; azimuth 135 gives 2pi - pi/4 =
    ' 7pi/4.
    If OrgAzi > 360.0 Then OrgAzi = OrgAzi - 360
    If OrgAzi = 0.0 Then
      Return Math.PI / 2
    ElseIf OrgAzi > 0.0 AndAlso OrgAzi < 90.0 Then
      Return Math.PI / 2 - Deg2Rad(OrgAzi)
    ElseIf OrgAzi = 90.0 Then
      Return 0
    ElseIf OrgAzi > 90.0 AndAlso OrgAzi < 180.0 Then
      Return 2 * Math.PI - Deg2Rad(OrgAzi - 90)
    ElseIf OrgAzi = 180.0 Then
      Return (3 / 2) * Math.PI
    ElseIf OrgAzi > 180.0 And OrgAzi < 270.0 Then
      Return Math.PI + Deg2Rad(270 - OrgAzi)
    ElseIf OrgAzi = 270.0 Then
      Return Math.PI
    ElseIf OrgAzi > 270.0 And OrgAzi < 360.0 Then
      Return Math.PI - Deg2Rad(OrgAzi - 270)
    ElseIf OrgAzi = 360 Then
      Return Math.PI / 2
    End If

  End Function

  ''' <summary>
  ''' Normalize a value to an Azimuth, ATAN can return negative radians
  ''' </summary>
  Public Function AzimuthNormal(ChkVal As Double) As Double

    If ChkVal > 0 Then
      Do While ChkVal > 360 : ChkVal -= 360 : Loop
    ElseIf ChkVal < 0 Then
      ChkVal = 360 - Math.Abs(ChkVal)
    End If
    Return ChkVal

  End Function

  ''' <summary>
  ''' Find the reverse azimuth given a normal azimuth value
  ''' </summary>
  Public Function AzimuthSouth(NorAzi As Double) As Double

    ' A result of 360 wraps to 0. For example, 270 gives 90.
    Dim RevAzi As Double = NorAzi + 180.0
    If RevAzi >= 360.0 Then RevAzi = RevAzi - 360.0
    Return RevAzi

  End Function

  Public Function BulgeFromAngles(StartAngle As Double, EndAngle As Double, ClkWis As Boolean) As Double

    Dim dRetVal = 0.0
    Dim dBegAng As Double
    ' Angles are in radians, and 8 * Atan(1) = 2pi. Moving the start back one turn keeps the sweep
    ' positive across zero. Bulge is tan(sweep / 4): start 0 and end pi/2 give tan(pi/8), about
    ' 0.4142.
    If StartAngle > EndAngle Then
      dBegAng = StartAngle - 8 * Math.Atan(1)
    Else : dBegAng = StartAngle
    End If
    dRetVal = Math.Tan((EndAngle - dBegAng) / 4)
    If ClkWis Then dRetVal = -dRetVal
    Return dRetVal

  End Function

  ''' <summary>
  ''' Convert a degree value to a radian
  ''' </summary>
  Public Function Deg2Rad(InVal As Double) As Double

    If InVal = 0 Then Return 0
    Return Math.PI * (InVal / 180)

  End Function

  Public Function DistanceX(Point1 As PointX, Point2 As PointX, Optional Use3D As Boolean = False) As Double

    ' Enabled an optional argument for 3D space
    ' Do not call for USE3D = True unless you
    ' check to make sure both points have Z values
    Dim dDeltaX As Double = Point2.X - Point1.X
    Dim dDeltaY As Double = Point2.Y - Point1.Y
    If Not Use3D Then
      Return Math.Sqrt(dDeltaY * dDeltaY + dDeltaX * dDeltaX)
    Else
      Dim dDeltaZ As Double = Point2.Z - Point1.Z
      Return Math.Sqrt(dDeltaY * dDeltaY + dDeltaX * dDeltaX + dDeltaZ * dDeltaZ)
    End If

  End Function

  ''' <summary>
  ''' Overloaded DistanceX, enables the bulge of an arc to adjust the
  ''' distance measured, falls back to straight distance if bulge = zero
  ''' or no bulge factor submitted.
  ''' </summary>
  ''' <param name="BulFac">Bulge Factor</param>
  Public Function DistanceX(Point1 As PointX, Point2 As PointX, BulFac As Double) As Double

    Dim dDeltaX As Double = Point2.X - Point1.X
    Dim dDeltaY As Double = Point2.Y - Point1.Y
    Dim dDisSeg As Double = Math.Sqrt(dDeltaY * dDeltaY + dDeltaX * dDeltaX)
    If BulFac = 0 Then Return dDisSeg
    ' Bulge b = tan(theta / 4), so theta = 4 * atan|b|. Chord c = 2R * sin(theta / 2), so R = (c /
    ' 2) / sin(2 * atan|b|). Arc length is theta * R. With b = 1 and chord 2: theta = pi, R = 1,
    ' length about 3.1416.
    Dim dSweep As Double = Math.Atan(Math.Abs(BulFac)) * 4
    Dim dRadius As Double = Math.Abs((dDisSeg * 0.5) / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
    Return Math.Abs(dSweep * dRadius)

  End Function

  ''' <summary>
  ''' Convert a mathematical radian to a nautical azimuth value
  ''' </summary>
  Public Function Math2Azimuth(MthAng As Double) As Double

    ' Negative angles are shifted by one turn, so input is expected above -2pi and at most 2pi.
    ' Anything else returns 0. pi/4 gives 45; 3pi/4 gives 360 - 45 = 315.
    If MthAng < 0 Then MthAng = 2 * Math.PI + MthAng
    If MthAng = 0 Then
      Return 90
    ElseIf MthAng > 0 And MthAng < (Math.PI / 2) Then
      Return 90 - Rad2Deg(MthAng)
    ElseIf MthAng = (Math.PI / 2) Then
      Return 0
    ElseIf MthAng > Math.PI / 2 And MthAng < Math.PI Then
      Return 360 - (Rad2Deg(MthAng) - 90)
    ElseIf MthAng = Math.PI Then
      Return 270
    ElseIf MthAng > Math.PI And MthAng < (3 / 2 * Math.PI) Then
      Return 270 - (Rad2Deg(MthAng) - 180)
    ElseIf MthAng = (3 / 2 * Math.PI) Then
      Return 180
    ElseIf MthAng > (3 / 2 * Math.PI) And MthAng < 2 * Math.PI Then
      Return 180 - (Rad2Deg(MthAng) - 270)
    ElseIf MthAng = 2 * Math.PI Then
      Return 90
    End If

  End Function

  ''' <summary>
  ''' Test if one point is in the exact location of the other
  ''' </summary>
  Public Function PntEqualX(ChkPt1 As PointX, ChkPt2 As PointX, ConElv As Boolean,
      Optional ErrDis As Double = 0.00000001) As Boolean

    ' Tolerance is strict less-than and Z is ignored unless ConElv is set. Any mismatch falls
    ' through to False.
    If Math.Abs(ChkPt1.X - ChkPt2.X) < ErrDis AndAlso
        Math.Abs(ChkPt1.Y - ChkPt2.Y) < ErrDis Then
      If ConElv Then
        If Math.Abs(ChkPt1.Z - ChkPt2.Z) < ErrDis Then
          Return True
        End If
      Else
        Return True
      End If
    End If

  End Function

  ''' <summary>
  ''' Returns a polar located point based on a beginning point, a radian azimuth and a distance
  ''' </summary>
  Public Function Polar(BegPnt As PointX, UseAzi As Double, UseDis As Double) As PointX

    ' UseAzi is in degrees clockwise from +Y: Cos drives Y and Sin drives X. Azimuth 90 with
    ' distance 10 moves X by +10.
    Dim EndY As Double = BegPnt.Y + (UseDis * Math.Cos((UseAzi * (Math.PI / 180))))
    Dim EndX As Double = BegPnt.X + (UseDis * Math.Sin((UseAzi * (Math.PI / 180))))
    Return New PointX(EndX, EndY)

  End Function

  ''' <summary>
  ''' Convert a radian to a degree value
  ''' </summary>
  Public Function Rad2Deg(InVal As Double) As Double

    If InVal = 0 Then
      Return 0.0
    Else
      Return (InVal / Math.PI) * 180.0
    End If

  End Function

  ''' <summary>
  ''' Test if two double values are of the same primary coordinate
  ''' rotation grouping.
  ''' </summary>
  Public Function SignCompare(ValOne As Double, ValTwo As Double) As Boolean

    ' A zero first value matches only a zero second value. So (-1, 0) is True but (0, -1) is
    ' False.
    If ValOne < 0 And ValTwo <= 0 Then
      Return True
    ElseIf ValOne > 0 And ValTwo >= 0 Then
      Return True
    ElseIf ValOne = 0 And ValTwo = 0 Then
      Return True
    End If
    Return False

  End Function

  ''' <summary>
  ''' Return the clockwise angle of three points, from an angle start
  ''' point, angle hub point, and angle end point.
  ''' </summary>
  ''' <param name="HubPnt">Angle hub point</param>
  ''' <param name="AngPt1">Angle start point</param>
  ''' <param name="AngPt2">Angle end point</param>
  Public Function Angle3Px(HubPnt As PointX, AngPt1 As PointX, AngPt2 As PointX, ClkWis As Boolean) As Double

    ' Azimuths are in degrees. Start 350 and end 10 give 20 clockwise and 340 counterclockwise.
    ' The result is always at least 0 and below 360.
    Dim StrAng As Double = AzimuthX(HubPnt, AngPt1)
    Dim EndAng As Double = AzimuthX(HubPnt, AngPt2)
    Dim ChgAng As Double
    If ClkWis Then
      If EndAng < StrAng Then
        EndAng = EndAng + 360.0
      End If
      ChgAng = EndAng - StrAng
    Else
      If EndAng > StrAng Then
        StrAng = StrAng + 360.0
      End If
      ChgAng = StrAng - EndAng
    End If
    Return ChgAng

  End Function

  ''' <summary>
  ''' Test if a point is contained within a defined boundary
  ''' </summary>
  ''' <param name="CntEdg">Count edge fuzzy bounds</param>
  Public Function PntInPoly(ChkPnt As PointX, BndExt As Extents, PntLst As List(Of PointX), Optional CntEdg As Boolean = False) As Boolean

    ' Following programming is restructured to improve readibility
    ' and does encapsulate boundary line checking as it was incomplete
    ' in the original functional code.
    PntInPoly = False
    ' The extents check rejects outside points before the crossing count. PntTmp is a copy, so
    ' PntLst itself is not changed.
    If Encloses(BndExt, ChkPnt, True) Then
      ' Build points collection for later test
      Dim PntOut As New PointX() : Dim PntInt As New PointX()
      Dim IntCnt As UInt32 = Nothing : Dim RetKey As UInt32 = 0
      Dim PntTmp As List(Of PointX) : PntTmp = New List(Of PointX)()
      PntTmp.AddRange(PntLst) : PntTmp = SupGenPoints.Closed(PntTmp, True, 0.00000001)
      ' Build a fictitious projection line
      PntOut = New PointX(BndExt.MaxPoint.X + 10, ChkPnt.Y, 0)
      ' Even-odd rule. A ray runs from ChkPnt to 10 units past the extents at the same Y, and each
      ' consecutive point pair is one edge. Code 1 counts as a crossing; codes 3 and 4 count only
      ' when the edge's other endpoint lies above the ray.
      For IntKey As UInt32 = 0 To CUInt(PntTmp.Count - 2)
        ' Get the type of intersection, am 100% sure this could have been done
        ' more efficiently, point lines and what not, just got lazy and threw in
        ' another routine to do the work.
        ' Also not clear at this time if extents and a fictitious projection line
        ' increased function performance, but I guess I was in a big hurry, as this
        ' should be far easier to calculate. I mean let's face it, some lines are
        ' perpendicular to each other and some lines are parallel to each other,
        ' surely there's a more efficient way for the computer to calculate
        ' this insanely basic procedure
        RetKey = PntIntDirDirX(ChkPnt, PntOut, PntTmp(CInt(IntKey)), PntTmp(CInt(IntKey + 1)), PntInt)
        ' If the intersection failed the count, add to the intersection count
        If RetKey = 1 OrElse (RetKey = 3 AndAlso PntTmp(CInt(IntKey + 1)).Y > ChkPnt.Y) OrElse
            (RetKey = 4 AndAlso PntTmp(CInt(IntKey)).Y > ChkPnt.Y) Then IntCnt += 1
      Next IntKey
      ' Failed intersection counter modulus returns value 1,
      ' adjust return value so point can be tested for boundary penetration
      ' or potential equality
      If IntCnt Mod 2 = 1 Then
        ' An odd crossing count means inside. A ray through one side of a square gives 1, so the
        ' point is inside.
        PntInPoly = True
      Else
        ' Test for equality of legs to tested point
        If CntEdg Then
          ' If the source points collection contains exact point, is enclosed
          For Each PntEdg As PointX In PntTmp
            ' Edges count only when CntEdg is set. Vertices match within the default 1e-8.
            If PntEqualX(ChkPnt, PntEdg, False) Then
              PntInPoly = True
              Exit For
            End If
          Next PntEdg
          ' Check if point lies on a boundary segment
          If Not PntInPoly Then
            For IntEdg As UInt32 = 0 To PntTmp.Count - 2
              ' Being on a segment is judged by azimuth within 1/100 degree, not by perpendicular
              ' distance.
              If PntIsOnLineX(PntTmp(CInt(IntEdg)), PntTmp(CInt(IntEdg + 1)), ChkPnt, 1 / 100) Then
                PntInPoly = True : Exit For
              End If
            Next IntEdg
          End If
        End If
      End If
    End If

  End Function

  ''' <summary>
  ''' Test if a line segment intersects a projection line, and if so,
  ''' return the point of intersection. Allows a projected line to
  ''' intersect another projected line. Similar to PntIntPrjSeg(),
  ''' except that line segments can virtually project infinitely.
  ''' </summary>
  ''' <param name="BasPt1">Point: Start of first tested line</param>
  ''' <param name="PrjPt1">Point: End of first tested line</param>
  ''' <param name="BasPt2">Point: Start of second tested line</param>
  ''' <param name="PrjPt2">Point: End of second tested line</param>
  ''' <param name="RetPnt">Reference: Return the intersect point</param>
  ''' <returns>Integer: Test code, 0 = Error, 
  ''' 1 = All visible, 2 = All beyond two lines, 3 = Line 2 within line 1 visible endPt2,
  ''' 4 = Line 2 within line 1, visible endPt1</returns>
  Public Function PntIntDirDirX(BasPt1 As PointX, PrjPt1 As PointX, BasPt2 As PointX, PrjPt2 As PointX, ByRef RetPnt As PointX) As Integer

    PntIntDirDirX = 0
    Dim Ax As Double = BasPt1.X : Dim Ay As Double = BasPt1.Y
    Dim Bx As Double = PrjPt1.X : Dim By As Double = PrjPt1.Y
    Dim Cx As Double = BasPt2.X : Dim Cy As Double = BasPt2.Y
    Dim Dx As Double = PrjPt2.X : Dim Dy As Double = PrjPt2.Y
    ' Solves A + r(B - A) = C + s(D - C), where r and s are fractions along each line. A zero Deno
    ' (parallel or collinear lines) returns 0 and leaves RetPnt unchanged.
    Dim Rnum As Double = (((Ay - Cy) * (Dx - Cx)) - ((Ax - Cx) * (Dy - Cy)))
    Dim Snum As Double = (((Ay - Cy) * (Bx - Ax)) - ((Ax - Cx) * (By - Ay)))
    Dim Deno As Double = (((Bx - Ax) * (Dy - Cy)) - ((By - Ay) * (Dx - Cx)))
    If Deno <> 0.0 Then
      Dim r As Double = Rnum / Deno : Dim s As Double = Snum / Deno
      Dim Snx As Double = Ax + r * (Bx - Ax) : Dim Sny As Double = Ay + r * (By - Ay)
      RetPnt = New PointX(Snx, Sny, 0)
      ' Inequalities are strict. A crossing at the midpoint of both gives r = s = 0.5 and code 1.
      ' A hit at exactly 0 or 1 returns 3 or 4 only when RetPnt equals C or D exactly, and
      ' otherwise 0.
      If r > 0 AndAlso r < 1 AndAlso s > 0 AndAlso s < 1 Then
        PntIntDirDirX = 1
      ElseIf r < 0 OrElse r > 1 OrElse s < 0 OrElse s > 1 Then
        PntIntDirDirX = 2
      ElseIf RetPnt.X = BasPt2.X AndAlso RetPnt.Y = BasPt2.Y Then
        PntIntDirDirX = 3
      ElseIf RetPnt.X = PrjPt2.X AndAlso RetPnt.Y = PrjPt2.Y Then
        PntIntDirDirX = 4
      End If
    End If

  End Function

  ''' <summary>
  ''' Tests if a point is on a line, can pass an optional angular
  ''' fuzz factor.
  ''' </summary>
  Public Function PntIsOnLineX(BegPnt As PointX, EndPnt As PointX, ChkPnt As PointX, Optional AngFuz As Double = 1 / 100) As Boolean

    PntIsOnLineX = False
    ' Both azimuths are taken from BegPnt with a tolerance in degrees. The distance test keeps
    ' ChkPnt no farther than EndPnt.
    If FuzzEqual(AzimuthX(BegPnt, EndPnt), AzimuthX(BegPnt, ChkPnt), AngFuz) Then
      If DistanceX(BegPnt, ChkPnt) <= DistanceX(BegPnt, EndPnt) Then PntIsOnLineX = True
    End If

  End Function

  ''' <summary>
  ''' Return a point on line at a horizontal distance from
  ''' a pair of points. Supports Z value points.
  ''' </summary>
  Public Function PntOnLineX(BegPnt As PointX, EndPnt As PointX, HorDis As Double) As PointX

    ' Points coincident in plan form a vertical line. Z moves HorDis toward EndPnt.Z, and down
    ' when the Z values are equal.
    If Not PntEqualX(BegPnt, EndPnt, False) Then
      Dim dAzi As Double = AzimuthX(BegPnt, EndPnt)
      Dim dDis As Double = DistanceX(BegPnt, EndPnt)
      Dim PntNew As PointX : PntNew = PntPolarX(BegPnt, dAzi, HorDis)
      Dim dHyp As Double = DistanceX(BegPnt, EndPnt)
      Return New PointX(PntNew.X, PntNew.Y, BegPnt.Z + (HorDis / dHyp * (EndPnt.Z - BegPnt.Z)))
    Else : Return New PointX(BegPnt.X, BegPnt.Y, BegPnt.Z + IIf(EndPnt.Z > BegPnt.Z, HorDis, HorDis * -1))
    End If

  End Function

  ''' <summary>
  ''' Create a polar point at a specific distance and angle from an originating
  ''' point value. Supports a Z value point which will be carried forward, or
  ''' if the SetElv parameter is provided, the Z value of the returned point will
  ''' be set to the SetElv value.
  ''' </summary>
  Public Function PntPolarX(BegPnt As PointX, UseAzi As Double, UseDis As Double, Optional SetElv As Double = Double.MinValue) As PointX

    Dim EndY As Double = BegPnt.Y + (UseDis * Math.Cos((UseAzi * (Math.PI / 180))))
    Dim EndX As Double = BegPnt.X + (UseDis * Math.Sin((UseAzi * (Math.PI / 180))))
    ' Double.MinValue means SetElv was not supplied, so BegPnt.Z is carried forward.
    Dim EndZ As Double = IIf(SetElv > Double.MinValue, SetElv, BegPnt.Z)
    Return New PointX(EndX, EndY, EndZ)

  End Function

End Module
