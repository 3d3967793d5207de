Imports DotNetSupp.EntitySupport
Imports System.Math
''' Generic general mathematics functions.
Partial Public Module GenMath

    ''' Given an angle value return the normalized value of it.
    ''' <param name="ChkAng">The angle value to normalize.</param>
    ''' <returns>The angle value between 0 and 360.</returns>
    Public Function [AngleNormalize](ByVal ChkAng As Double) As Object
        ' The result is a boxed Double. Positive values drop by whole turns until they are at most
        ' 360, so 360 stays 360 and 720 becomes 360. A negative value gets one correction: -30
        ' becomes 330.
        If ChkAng > 0 Then
            While ChkAng > 360
                ChkAng -= 360
            End While
        ElseIf ChkAng < 0 Then
            ChkAng = 360 - Abs(ChkAng)
        End If

        Return ChkAng
    End Function

    ''' Convert a radian angle to a degree angle.
    ''' <param name="InVal">The radian angle to convert.</param>
    ''' <returns>The degree angle.</returns>
    ''' <remarks>The degree value is computed by (Angle * 180) / PI.</remarks>
    Public Function [Rad2Deg](ByVal InVal As Double) As Double
        ' Rad2Deg(PI) = 180.
        If InVal = 0 Then Return 0
        Return InVal / PI * 180
    End Function

    ''' Convert a degree angle to a radian angle.
    ''' <param name="InVal">The degree angle to convert.</param>
    ''' <returns>The radian angle.</returns>
    ''' <remarks>The radian value is computed by (Angle * Pi) / 180.</remarks>
    Public Function [Deg2Rad](ByVal InVal As Double) As Double
        If InVal = 0 Then Return 0
        Return PI * (InVal / 180)
    End Function

    ''' Given an XY point pair get planar direction between them.
    ''' <param name="Point1">X or EX version of start point.</param>
    ''' <param name="Point2">X or EX version of end point.</param>
    ''' <returns>The normal Azimuth of the line between the points.</returns>
    ''' <remarks>This goes CW from 0 at [0, 1].</remarks>
    Public Function [AzimuthX](ByVal Point1 As PointX,
                              ByVal Point2 As PointX) As Double
        Dim Theta As Double = 0

        ' The azimuth runs clockwise from +Y. A delta of (1, 1) gives 90 - 45 = 45. A delta of
        ' (-1, 1) gives 90 + 45 + 180 = 315.
        Dim deltaX As Double = Point2.X - Point1.X
        Dim deltaY As Double = Point2.Y - Point1.Y

        ' get the angle
        If (deltaY <> 0) AndAlso (deltaX <> 0) Then
            ' use standard trig to calculate theta
            Theta = 90 - Atan(deltaY / deltaX) * (180 / PI)

            ' adjust it to azimuth vs angle
            If deltaX < 0 Then Theta = Theta + 180

        Else
            ' test 4 points when the angle is 0, 90, 180, 270
            If (deltaY > 0) AndAlso (deltaX = 0) Then
                ' Identical points fall through every branch and return 0, the same as due north.
                Theta = 0
            ElseIf (deltaY < 0) AndAlso (deltaX = 0) Then
                Theta = 180
            ElseIf (deltaY = 0) AndAlso (deltaX < 0) Then
                Theta = 270
            ElseIf (deltaY = 0) AndAlso (deltaX > 0) Then
                Theta = 90
            End If
        End If

        Return Theta
    End Function


    ''' <summary>
    ''' This converts azimuth degrees to a counter-clockwise radian angle from +X in [0, 2PI).
    ''' Examples: 45 gives PI/4, 135 gives 7PI/4, and 300 gives PI - 30° = 5PI/6. Only one 360 is
    ''' removed, and values that still fall outside 0 to 360 match no branch and return 0.
    ''' </summary>
    Public Function [Azimuth2Math](ByVal OrgAzi As Double) As Double
        If OrgAzi > 360 Then OrgAzi -= 360

        Dim MthAng As Double
        If OrgAzi = 0 Then
            MthAng = Math.PI / 2
        ElseIf (OrgAzi > 0 AndAlso OrgAzi < 90) Then
            MthAng = (Math.PI / 2) - Deg2Rad(OrgAzi)
        ElseIf OrgAzi = 90 Then
            MthAng = 0
        ElseIf (OrgAzi > 90 AndAlso OrgAzi < 180) Then
            MthAng = (Math.PI * 2) - Deg2Rad(OrgAzi - 90)
        ElseIf OrgAzi = 180 Then
            MthAng = (Math.PI * 1.5)
        ElseIf (OrgAzi > 180 And OrgAzi < 270) Then
            MthAng = Math.PI + Deg2Rad(270 - OrgAzi)
        ElseIf OrgAzi = 270 Then
            MthAng = Math.PI
        ElseIf (OrgAzi > 270 And OrgAzi < 360) Then
            MthAng = Math.PI - Deg2Rad(OrgAzi - 270)
        ElseIf OrgAzi = 360 Then
            MthAng = (Math.PI / 2)
        End If

        Return MthAng
    End Function

    ''' <summary>
    ''' This is the inverse of Azimuth2Math: PI/4 gives 45, 3PI/4 gives 360 - 45 = 315, and 5PI/4
    ''' gives 225. Only one 2PI is added to a negative angle. Boundary branches fire only on exact
    ''' equality.
    ''' </summary>
    Public Function Math2Azimuth(ByVal MthAng As Double) As Double
        If MthAng < 0 Then MthAng = (Math.PI * 2) + MthAng

        Dim OrgAzi As Double
        If MthAng = 0 Then
            OrgAzi = 90
        ElseIf (MthAng > 0 And MthAng < (Math.PI / 2)) Then
            OrgAzi = 90 - Rad2Deg(MthAng)
        ElseIf MthAng = (Math.PI / 2) Then
            OrgAzi = 0
        ElseIf (MthAng > (Math.PI / 2) And MthAng < Math.PI) Then
            OrgAzi = 360 - (Rad2Deg(MthAng) - 90)
        ElseIf MthAng = Math.PI Then
            OrgAzi = 270
        ElseIf (MthAng > Math.PI And MthAng < (Math.PI / 2) * 3) Then
            OrgAzi = 270 - (Rad2Deg(MthAng) - 180)
        ElseIf MthAng = (Math.PI / 2) * 3 Then
            OrgAzi = 180
        ElseIf (MthAng > (Math.PI / 2) * 3 And MthAng < (Math.PI * 2)) Then
            OrgAzi = 180 - (Rad2Deg(MthAng) - 270)
        ElseIf MthAng = (Math.PI * 2) Then
            OrgAzi = 90
        End If

        Return OrgAzi
    End Function

    ''' Given an azimuth value return the normalized value of it.
    ''' <param name="ChkVal">The azimuth value to normalize.</param>
    ''' <returns>The Azimuth value between 0 and 360.</returns>
    '''
    Public Function [AzimuthNormal](ByVal ChkVal As Double) As Double
        ' Same rule as AngleNormalize, but the result is typed Double: 720 gives 360 and -30 gives
        ' 330.
        If ChkVal > 0 Then
            While ChkVal > 360
                ChkVal -= 360
            End While
        ElseIf ChkVal < 0 Then
            ChkVal = 360 - Abs(ChkVal)
        End If

        Return ChkVal
    End Function

    ''' Get the opposite Azimuth direction from the original Azimuth angle.
    ''' <param name="NorAzi">Azimuth angle to alter.</param>
    ''' <returns>Opposite direction in Azimuth value.</returns>
    Public Function AzimuthSouth(ByVal NorAzi As Double) As Double
        ' A single correction keeps the result in [0, 360) for inputs in [-180, 540): 350 gives
        ' 170 and 180 gives 0.
        AzimuthSouth = NorAzi + 180
        ' need to bound the returned value
        If AzimuthSouth >= 360 Then AzimuthSouth -= 360
        Return AzimuthSouth
    End Function

    ''' Given some arc values find the bulge factor.
    ''' <param name="StartAngle">The start angle of the arc in radians.</param>
    ''' <param name="EndAngle">The end angle of the arc in radians.</param>
    ''' <param name="ClkWis">The direction from start to end angle.</param>
    ''' <returns>The bulge value of the polyline segment.</returns>
    Public Function [BulgeFromAngles](StartAngle As Double, EndAngle As Double, ClkWis As Boolean) As Double
        Dim DelAng As Double = 0
        Dim NewSta As Double
        If StartAngle > EndAngle Then
            ' 8 * Atan(1) is 2PI. Moving the start back one turn keeps the counter-clockwise sweep
            ' positive: start 3PI/2 and end 0 becomes a sweep from -PI/2 to 0, which is PI/2.
            NewSta = StartAngle - (8 * Atan(1))
        Else
            NewSta = StartAngle
        End If
        ' The bulge is tan(sweep / 4). A quarter arc gives tan(PI/8) ≈ 0.4142, and a half circle
        ' gives 1.
        DelAng = Tan((EndAngle - NewSta) / 4)

        ' A negative bulge marks a clockwise arc.
        If ClkWis Then DelAng = -DelAng

        Return DelAng
    End Function

    ''' Find the best fit planar distance between the two points.
    ''' <param name="Point1">X or EX version of start point.</param>
    ''' <param name="Point2">X or EX version of end point.</param>
    ''' <param name="Use3D">Return the X, Y, and Z values.</param>
    ''' <returns>The direct distance between the points.</returns>
    ''' <remarks>If the Use3d value is true then the Z value will be found.
    '''          Otherwise it will set the value to zero</remarks>
    Public Function [DistanceX](ByVal Point1 As PointX,
                                ByVal Point2 As PointX,
                                Optional ByVal Use3D As Boolean = False) As Double

        ' Find the direct distance between the two points
        ' using standard trig
        Dim deltaX As Double = Point2.X - Point1.X
        Dim deltaY As Double = Point2.Y - Point1.Y

        If Use3D = False Then
            Return Math.Sqrt((deltaY * deltaY) + (deltaX * deltaX))
        Else
            Dim deltaZ As Double = Point2.Z - Point1.Z
            Return Math.Sqrt((deltaY * deltaY) + (deltaX * deltaX) + (deltaZ * deltaZ))
        End If
    End Function

    ''' Find the distance between two points with a bulge value.
    ''' <param name="Point1">X or EX version of start point.</param>
    ''' <param name="Point2">X or EX version of end point.</param>
    ''' <param name="BulFac">The bulge value to use.</param>
    ''' <returns>The direct distance between the points.</returns>
    Public Function [DistanceX](Point1 As PointX, Point2 As PointX, BulFac As Double) As Double
        Dim Dis As Double = 0

        ' Find the direct distance between the two points
        ' using standard trig
        Dim deltaX As Double = Point2.X - Point1.X
        Dim deltaY As Double = Point2.Y - Point1.Y

        ' Cod is the chord length. A bulge of 0 returns the chord, and the sign of the bulge is
        ' ignored.
        Dim Cod As Double = Math.Sqrt((deltaY * deltaY) + (deltaX * deltaX))

        If BulFac <> 0 Then
            ' Included angle = 4 * atan(|b|) and radius = (chord / 2) / sin(2 * atan(|b|)). Chord
            ' 2 with bulge 1 gives angle PI and radius 1, so the arc length is PI ≈ 3.1416.
            Dim TotAng As Double = Atan(Abs(BulFac)) * 4
            Dim RadVal As Double = Abs(Cod * 0.5 / Sin((Atan(Abs(BulFac)) * 2)))
            Dis = Abs(TotAng * RadVal)
        Else
            Dis = Cod
        End If
        Return Dis
    End Function

    ''' Compare two points for equality within a specific error distance.
    ''' <param name="ChkPt1">The X version of the first point to check.</param>
    ''' <param name="ChkPt2">The X version of the second point to check.</param>
    ''' <param name="ConElv">Should the elevations be checked in addition to the planar values.</param>
    ''' <param name="ErrDis">The tolerance in maintained units between corresponding points.</param>
    ''' <returns>True if the two points are within the specified tolerance of each other.</returns>
    Public Function [PntEqualX]( _
                            ChkPt1 As PointX, _
                            ChkPt2 As PointX, _
                            ConElv As Boolean, _
                            Optional ErrDis As Double = 0.00000001) As Boolean

        ' assume the points are not equal
        Dim PntEql As Boolean

        ' are the planar offsets within tolerance
        If Abs(ChkPt1.X - ChkPt2.X) < ErrDis AndAlso Abs(ChkPt1.Y - ChkPt2.Y) < ErrDis Then
            ' are the elevations equal as well?
            If ConElv Then
                If Abs(ChkPt1.Z - ChkPt2.Z) < ErrDis Then PntEql = True
            Else
                PntEql = True
            End If
        End If

        ' Tolerance applies per axis with a strict "<", so the test is a box, not a radius. An
        ' ErrDis of 0 never reports equal.
        Return PntEql
    End Function

    ''' Extend a point the specified Azimuth direction and distance
    ''' <param name="BegPnt">The X version of the beginning point to extend.</param>
    ''' <param name="UseAzi">The Azimuth direction in decimal degrees to extend.</param>
    ''' <param name="UseDis">The distance to extend the point.</param>
    ''' <returns>The resulting PointX.</returns>
    Public Function [Polar](ByVal BegPnt As PointX,
                           ByVal UseAzi As Double,
                           ByVal UseDis As Double) As PointX

        ' extend the point the specified Azimuth direction and distance
        Dim UseY As Double = BegPnt.Y + (UseDis * Math.Cos(UseAzi * (Math.PI / 180)))
        ' Azimuth runs clockwise from north, so sine drives X and cosine drives Y: azimuth 90 and
        ' distance 10 give X + 10 with Y unchanged.
        Dim UseX As Double = BegPnt.X + (UseDis * Math.Sin(UseAzi * (Math.PI / 180)))

        Return New PointX(UseX, UseY)
    End Function

    ''' Given a planar angle find the arc cosine.
    ''' <param name="InVal">The value to check.</param>
    ''' <returns>The Cosine(opposite) value found.</returns>.
    Public Function [ArcCosine](InVal As Double) As Double
        ' quick fix for 2009R7 precision
        If FuzzEqual(InVal, 1, 0.00000001) Then
            ' Values FuzzEqual treats as ±1 are nudged inward so Sqrt(1 - x²) below is never 0.
            InVal = 0.999999999999999
        ElseIf FuzzEqual(InVal, -1, 0.00000001) Then
            InVal = -0.999999999999999
        End If
        ' acos(x) = atan(-x / sqrt(1 - x²)) + PI/2, where 2 * Atan(1) is PI/2. x = 0 gives PI/2
        ' and x = 0.5 gives PI/3. Input beyond ±1 gives NaN.
        ArcCosine = Atan(-InVal / Sqrt(-InVal * InVal + 1)) + 2 * Atan(1)
        Return ArcCosine
    End Function

    ''' Given a planar value find the arc sine.
    ''' <param name="InVal">The value to check.</param>
    ''' <returns>The Sine(opposite) value found.</returns>.
    Public Function [ArcSin](InVal As Double) As Double
        ' from vb help
        Dim Temp As Double
        Dim Temp2 As Double
        ' asin(x) = atan(x / sqrt(1 - x²)), so 0.5 gives PI/6. The root is 0 at x = ±1, and the
        ' Else branch avoids dividing by it.
        Temp2 = Sqrt(-InVal * InVal + 1)
        If Abs(Temp2) <> 0 Then
            Temp = Atan(InVal / Temp2)
        Else
            Temp = Sign(InVal) * PI / 2 '(4 * Atan(1)) / 2
        End If
        ArcSin = Temp
        Return ArcSin
    End Function

    ''' Given an azimuth AngPt1 and AngPt2 from the HubPnt find the planar angle between the two points.
    ''' <param name="HubPnt">The hub middle point setting the vertex with two angle points.</param>
    ''' <param name="AngPt1">The angle point to check.</param>
    ''' <param name="AngPt2">The mngle point to check.</param>
    ''' <param name="ClkWis">The direction to get the angle, CW or CCW.</param>
    ''' <returns>The planar angle.</returns>
    Public Function [Angle3Px](HubPnt As PointX,
                              AngPt1 As PointX,
                              AngPt2 As PointX,
                              ClkWis As Boolean) As Double
        Dim Angle1 As Double = AzimuthX(HubPnt, AngPt1)
        Dim Angle2 As Double = AzimuthX(HubPnt, AngPt2)
        Dim AngleThree As Double
        ' The result is always in [0, 360). Clockwise from 350 to 10 is 370 - 350 = 20.
        ' Counter-clockwise from 10 to 350 is also 20. Equal azimuths give 0.
        If ClkWis Then
            If Angle2 < Angle1 Then Angle2 += 360
            AngleThree = Angle2 - Angle1
        Else
            If Angle2 > Angle1 Then Angle1 += 360
            AngleThree = Angle1 - Angle2
        End If
        Return AngleThree
    End Function

    ''' Given a list of points that form a polyline, check to see if the point is within the polygon.
    ''' <param name="ChkPnt">The point to check.</param>
    ''' <param name="BndExt">The extents of the polygonal path.</param>
    ''' <param name="PntLst">The polyline path listing.</param>
    ''' <param name="CntEdg">Count the point as in the polygon even if it is on the polygonal path.</param>
    ''' <returns>If the point is within the boundary of the polygonal path.</returns>
    Public Function [PntInPoly](ChkPnt As PointX,
                               BndExt As Extents,
                               PntLst As List(Of PointX),
                               Optional ByVal CntEdg As Boolean = False) As Boolean

        ' if the extents enclose the point
        If Encloses(BndExt, ChkPnt, True) Then

            ' check intersections
            Dim IntCnt As UInteger = 0
            Dim Inters, LnEnd2 As PointX
            Dim cMyTyp As UInteger
            LnEnd2 = New PointX : Inters = New PointX
            Dim aPntLst As New List(Of PointX)
            ' Closed receives a copy, so the caller's PntLst is never the list passed to it.
            aPntLst.AddRange(PntLst)
            aPntLst = SupGenPoints.Closed(aPntLst, True, 0.00000001)
            ' The test ray runs horizontally from ChkPnt to 10 units past the extents' maximum X,
            ' which keeps its far end outside the polygon. An odd crossing count means inside.
            LnEnd2 = New PointX(BndExt.MaxPoint.X + 10, ChkPnt.Y, 0)
            For cPnt As UInteger = 0 To CUInt(aPntLst.Count - 2)

                ' get the order number of the type of intersection
                ' that occurs from the check line with the path
                cMyTyp = PntIntDirDirX(ChkPnt,
                                          LnEnd2,
                                        aPntLst(cPnt),
                                        aPntLst(cPnt + 1),
                                            Inters)

                ' t = 1 then get the number of intersections; t = 3 or 4 (the ray meets a
                ' vertex) only when the edge's other end lies above the ray
                ' 2, 5 - don't count intersection
                ' 6 - inersections with arcs
                ' 7 - won't get
                If cMyTyp = 1 OrElse (cMyTyp = 3 AndAlso aPntLst(cPnt + 1).Y > ChkPnt.Y) OrElse
                    (cMyTyp = 4 AndAlso aPntLst(cPnt).Y > ChkPnt.Y) Then IntCnt += 1
            Next

            ' if even then it's outside else it's inside
            If IntCnt Mod 2 = 1 Then
                ' Inside polygon with odd number of lines passed.
                Return True
            Else
                ' outside polygon with even passed or Count is 0
                ' if you want to count the polyline path segments
                ' then we need to check those out.
                If CntEdg Then
                    ' see if the point is on one
                    For Each APoint As PointX In aPntLst
                        If [PntEqualX](ChkPnt, APoint, False) Then Return True
                    Next

                    ' check each segments lines
                    For cPnt As UInteger = 0 To CUInt(aPntLst.Count - 2)

                        ' if its on the line then get out
                        If [PntIsOnLineX]( _
                            aPntLst(cPnt),
                            aPntLst(cPnt + 1),
                            ChkPnt,
                            0.01) Then Return True
                    Next
                End If
            End If
        End If
        Return False
    End Function


    ''' Given an BegPnt XY is somwhere on the EndPnt XY line.
    ''' <param name="BegPnt">The X PointX version of the start point of line.</param>
    ''' <param name="EndPnt">The X PointX version of the end point of line.</param>
    ''' <param name="ChkPnt">The X PointX point to check on the line.</param>
    ''' <returns>If ChkPnt is on the line then True else False.</returns>
    Public Function [PntIsOnLineX](ByVal BegPnt As PointX,
                                  ByVal EndPnt As PointX,
                                  ByVal ChkPnt As PointX,
                         Optional ByVal AngFuz As Double = 0.01) As Boolean
        Dim Inters As Boolean = False
        ' The match is an angle tolerance in degrees, so the allowed sideways offset grows with
        ' distance from BegPnt: 0.01° at 100 units is about 0.0175 units.
        If FuzzEqual(AzimuthX(BegPnt, EndPnt),
                     AzimuthX(BegPnt, ChkPnt), AngFuz) AndAlso
                   DistanceX(BegPnt, ChkPnt, False) <= DistanceX(BegPnt, EndPnt, False) Then Inters = True
        Return Inters
    End Function

    ''' Given an BegPnt XY is somwhere on the EndPnt XY line with the Horizontal Distance from the Starting Point.
    ''' <param name="BegPnt">The X PointX version of the start point of line.</param>
    ''' <param name="EndPnt">The X PointX version of the end point of line.</param>
    ''' <param name="HorDis">The horizontal distance to project from the Starting Point.</param>
    ''' <returns>The location of the projected new PointX location.</returns>
    Public Function [PntOnLineX](ByVal BegPnt As PointX,
                                ByVal EndPnt As PointX,
                                ByVal HorDis As Double) As PointX

        ' if the two points are equal, get the azimuth IS a NAN
        If Not [PntEqualX](BegPnt, EndPnt, False) Then
            ' get the azimuth and distance between the two points
            ' then project the point the horizontal distance
            Dim LnAzi As Double = AzimuthX(BegPnt, EndPnt)
            Dim LnLen As Double = DistanceX(BegPnt, EndPnt, False)
            Dim NewPnt As PointX = PntPolarX(BegPnt, LnAzi, HorDis)

            ' then build the final point the correct distance
            ' along the elevation track
            Dim TotLen As Double = DistanceX(BegPnt, EndPnt, False)
            ' TotLen cannot be zero here because points equal within PntEqualX's tolerance take
            ' the Else branch. Z is interpolated along the plan distance: Z 10 to 20 over a length
            ' of 50, with HorDis 25, gives Z 15. A HorDis past the end extrapolates.
            Dim NewPtX As New PointX(NewPnt.X, _
                                     NewPnt.Y, _
                                     BegPnt.Z + ((HorDis / TotLen) * (EndPnt.Z - BegPnt.Z)))

            Return NewPtX
        Else
            ' add it in the direction of the elevation
            Dim NewPtX As New PointX(BegPnt.X, _
                                     BegPnt.Y, _
                BegPnt.Z + IIf(EndPnt.Z > BegPnt.Z, HorDis, -HorDis))

            ' Coincident plan points move vertically by HorDis toward EndPnt's Z, and move down
            ' when the Z values are equal.
            Return NewPtX
        End If
    End Function

    ''' Extend a point the specified Azimuth direction and distance
    ''' <param name="BegPnt">The X PointX version of the beginning point to extend.</param>
    ''' <param name="UseAzi">The Azimuth direction in decimal degrees to extend.</param>
    ''' <param name="UseDis">The distance to extend the point.</param>
    ''' <param name="SetElv">The elevation value to set the created point.</param>
    ''' <returns>The resulting PointX point.</returns>
    Public Function [PntPolarX](ByVal BegPnt As PointX,
                               ByVal UseAzi As Double,
                               ByVal UseDis As Double,
                      Optional ByVal SetElv As Double = Double.MinValue) As PointX

        ' extend the point the specified Azimuth direction and distance
        Dim UseY As Double = BegPnt.Y + (UseDis * Math.Cos(UseAzi * (Math.PI / 180)))
        ' Double.MinValue is the marker for "keep BegPnt.Z", so that exact value can never be set
        ' as an elevation.
        Dim UseX As Double = BegPnt.X + (UseDis * Math.Sin(UseAzi * (Math.PI / 180)))

        ' set the resulting elevation value
        Dim UseZ As Double = IIf(SetElv > Double.MinValue,
                                 SetElv, BegPnt.Z)

        Return New PointX(UseX, UseY, UseZ)
    End Function

    ''' Do the two numbers maintain the same overall sign of positive or negative.
    ''' <param name="ValOne">The first value to compare against.</param>
    ''' <param name="ValTwo">The second value to compare against.</param>
    ''' <returns>True if the signs of the values are the same.</returns>
    Public Function [SignCompare](ByVal ValOne As Double,
                                 ByVal ValTwo As Double) As Boolean
        ' only check for pos to pos or neg to neg
        Dim SamSgn As Boolean = False
        ' one less than or equal to 0 and two is less than 0 or
        ' one greater than or equal to 0 and two is greater than 0 or
        ' one equals 0 and two also equals 0
        If ValOne < 0 And ValTwo <= 0 Then
            ' A zero ValTwo matches a nonzero ValOne of either sign, but a zero ValOne matches
            ' only a zero ValTwo: (-3, 0) is True and (0, -3) is False. NaN always gives False.
            SamSgn = True
        ElseIf ValOne > 0 And ValTwo >= 0 Then
            SamSgn = True
        ElseIf ValOne = 0 And ValTwo = 0 Then
            SamSgn = True
        End If
        Return SamSgn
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

End Module
