Imports Autodesk.AutoCAD.DatabaseServices
Imports Geometry = Autodesk.AutoCAD.Geometry

Module SupExtCurve

    ''' <summary>
    ''' Supported Curve Type Names
    ''' </summary>
    Public CurveTypes As String = "Arc,Circle,Ellipse,FeatureLine,Line," &
                                  "Mline,Polyline,Polyline2d,Polyline3d," &
                                  "Ray,Spline,Xline"

    ''' <summary>
    ''' Supported Curve Type Selection Names
    ''' </summary>
    Public CurveSelect As String = "Arc,Circle,Ellipse,FeatureLine,Line," &
                                  "Mline,LwPolyline,Polyline2d,Polyline3d," &
                                  "Ray,Spline,Xline"

    ''' <summary>
    ''' Get the Area of Any Curve
    ''' </summary>
    ''' <param name="CrvObj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Area2D(ByVal CrvObj As Curve) As Double

        Dim retVal As Double = 0

        ' A non-planar curve is projected along Z onto the world XY plane.
        If CrvObj.IsPlanar Then
            retVal = CrvObj.Area
        Else
            'Find Flat Area
            Dim vecZ As New Geometry.Vector3d(0, 0, 1)
            Dim pntZ As New Geometry.Point3d(0, 0, 0)

            Using pl As New Geometry.Plane(pntZ, vecZ)
                Using crv2D As Curve = CrvObj.GetProjectedCurve(pl, vecZ)
                    retVal = crv2D.Area
                End Using
            End Using
        End If

        Return retVal

    End Function

    ''' <summary>
    ''' Gets the Distance Between Two Points on a Curve
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <param name="BegPnt">First Point</param>
    ''' <param name="EndPnt">Second Point</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Between(ByVal CrvObj As Curve,
                            ByVal BegPnt As Geometry.Point3d,
                            ByVal EndPnt As Geometry.Point3d
                            ) As Double

        'Gets the Distance Between Endpoints on A Curve
        Dim parA As Double = CrvObj.GetParameterAtPoint(BegPnt)
        Dim parB As Double = CrvObj.GetParameterAtPoint(EndPnt)
        Dim disA As Double = CrvObj.GetDistanceAtParameter(parA)
        ' The absolute value makes the result the same whichever point comes first.
        Return Math.Abs(DotNetSupp.GenDouble.Subtract(CrvObj.GetDistanceAtParameter(parB), disA))

    End Function

    ''' <summary>
    ''' Returns Points on Two Curves That Are Closest
    ''' </summary>
    ''' <param name="PriCrv">Primary Curve</param>
    ''' <param name="SecCrv">Secondary Curve</param>
    ''' <returns>
    ''' Item1 = PriCrv
    ''' Item2 = SecCrv
    ''' </returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function ClosestPoints(ByVal PriCrv As Curve,
                                  ByVal SecCrv As Curve
                                  ) As SupExtPoint3d.Point3dPair

        Dim PntA As New SupExtPoint3d.Point3dPair
        Dim chkPnt As Geometry.PointOnCurve3d() = PriCrv.GetGeCurve.GetClosestPointTo(SecCrv.GetGeCurve)
        ' If the call does not give exactly two points, the pair is returned unset.
        If chkPnt.Length = 2 Then
            PntA.Item1 = chkPnt(0).Point
            PntA.Item2 = chkPnt(1).Point
        End If
        Return PntA

    End Function

    ''' <summary>
    ''' Returns a List of Curve Elevations That Indicate Breaks in Straight-Line-Seg Course
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <returns>
    ''' KeyValuePair(Of Double, String)
    ''' Key = Distance Along Curve
    ''' Value:
    '''    BC = Begin Curve
    '''    EC = End Curve
    ''' </returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function CurveInfo(ByVal CrvObj As Curve
                              ) As List(Of KeyValuePair(Of Double, String))

        Dim PriLst As New List(Of KeyValuePair(Of Double, String))
        Dim dblTot As Double = CrvObj.EndParam
        Dim pntPri As Geometry.Point3d
        Dim pntNxt As Geometry.Point3d
        Dim pntMid As Geometry.Point3d
        Dim pntChk As Geometry.Point3d

        'Must Have More Than One Vertex
        If dblTot > 0 Then

            'Gather Circles/Arcs
            For i As Double = 0 To dblTot
                ' Whole parameters are taken as vertices. A segment whose parameter midpoint
                ' differs from its chord midpoint by more than 1e-8 is recorded as a curve.
                pntPri = CrvObj.GetPointAtParameter(i)
                If i < CrvObj.EndParam Then
                    'Get Mid Point
                    pntMid = CrvObj.GetPointAtParameter(i + 0.5)
                    pntNxt = CrvObj.GetPointAtParameter(i + 1)

                    'Get Straight Mid
                    pntChk = SupExtPoint3d.HalfWayTo(pntPri, pntNxt)
                    'Straight Mid = Curve Mid?
                    If Not ExtMath.PntEqual(pntMid, pntChk, False, 0.00000001) Then
                        'Add Both Points so Courses Can Be Displayed
                        Dim disA As Double = CrvObj.GetDistanceAtParameter(i + 0)
                        Dim disB As Double = CrvObj.GetDistanceAtParameter(i + 1)

                        ' Distances stay in a list, so an EC and the next BC at the same station
                        ' are both kept.
                        PriLst.Add(New KeyValuePair(Of Double, String)(disA, "BC"))
                        PriLst.Add(New KeyValuePair(Of Double, String)(disB, "EC"))
                    End If
                End If
            Next

        End If

        Return PriLst

    End Function

    ''' <summary>
    ''' Returns All Vertices on an Arc or Polyline
    ''' </summary>
    ''' <param name="CrvObj">Curve</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function DeCurved(ByVal CrvObj As Curve
                             ) As List(Of Geometry.Point3d)

        Dim RetPnts As New List(Of Geometry.Point3d)
        'Test for Arc
        If CrvObj.GetType.ToString.EndsWith("Arc") Then
            RetPnts.Add(CrvObj.StartPoint)

            'Need to Break Into 3 Segments (3 Trys)
            Dim pntArc As Geometry.Point3d = CrvObj.GetPointAtParameter((CrvObj.StartParam + CrvObj.EndParam) * 0.5)
            ' The arc is rebuilt through its start, parameter midpoint and end.
            Using arc3d As New Geometry.CircularArc3d(CrvObj.StartPoint,
                                                      pntArc,
                                                      CrvObj.EndPoint)
                RetPnts.AddRange(ExtCircularArc.Points(arc3d, AppSupport.AppMidOrd).ToArray)

            End Using

            RetPnts.Add(CrvObj.EndPoint)
        Else
            'Add Bulges If Any
            If TypeOf CrvObj Is Polyline Then
                If DirectCast(CrvObj, Polyline).HasBulges Then
                    RetPnts.Add(CrvObj.StartPoint)
                    Dim ply As Polyline = DirectCast(CrvObj, Polyline)
                    Dim pntPri As Geometry.Point3d = CrvObj.StartPoint
                    Dim pntNxt As Geometry.Point3d = Nothing
                    Dim pntBlg As Geometry.Point3d = Nothing
                    ' Half parameters record the bulge midpoint of each segment, and whole
                    ' parameters close it.
                    For i As Double = CrvObj.StartParam + 0.5 To CrvObj.EndParam Step 0.5
                        If DotNetSupp.GenDouble.Remainder(i, 1) = 0 Then
                            ' A vertex equal to the last stored point is skipped.
                            pntNxt = CrvObj.GetPointAtParameter(i)

                            'Add Only if Fuzz Not Equal
                            If Not RetPnts(RetPnts.Count - 1).IsEqualTo(pntNxt) Then
                                'Filter Out Straight Lines
                                If Not DotNetSupp.GenDouble.FuzzEqual(ExtMath.Angle3P(pntBlg, pntPri, pntNxt, True), 180, 0.0001) Then
                                    Using arcBlg As New Geometry.CircularArc3d(pntPri,
                                                                               pntBlg,
                                                                               pntNxt)
                                        'Continue to Look for Bulges
                                        If Not DotNetSupp.GenDouble.FuzzEqual(ExtCircularArc.BulgeFactor(arcBlg), 1, 0.00000001) Then
                                            RetPnts.AddRange(ExtCircularArc.Points(arcBlg, AppSupport.AppMidOrd).ToArray)
                                        End If
                                    End Using
                                End If

                                RetPnts.Add(pntNxt)
                                'Set Next
                                pntPri = pntNxt
                            End If
                        Else
                            'Find Bulge
                            Dim dblBlg As Double = ply.GetBulgeAt(CInt(Fix(i)))
                            ' A straight segment gets its chord midpoint, so the three points
                            ' measure 180 degrees and no arc is built.
                            If dblBlg.Equals(0) Then
                                'Add StraightMid
                                pntNxt = CrvObj.GetPointAtParameter(i + 0.5)
                                pntBlg = SupExtPoint3d.HalfWayTo(pntPri, pntNxt)
                            Else
                                pntBlg = CrvObj.GetPointAtParameter(i)
                            End If

                        End If
                    Next
                Else
                    For i As Double = CrvObj.StartParam To CrvObj.EndParam
                        RetPnts.Add(CrvObj.GetPointAtParameter(i))
                    Next
                End If
            Else
                For i As Double = CrvObj.StartParam To CrvObj.EndParam
                    RetPnts.Add(CrvObj.GetPointAtParameter(i))
                Next
            End If

            'Make Sure EndPoint is Always Added
            If Not RetPnts.Contains(CrvObj.EndPoint) Then RetPnts.Add(CrvObj.EndPoint)
            ' Contains is an exact match, so an end point that differs only by rounding is added
            ' again.
            Return RetPnts
        End If

        Return RetPnts

    End Function

    ''' <summary>
    ''' Spacing is measured on the flattened copy, while the returned points come from the original
    ''' curve at the same parameter. This relies on both curves sharing one parameterization.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Densified(ByVal CrvObj As Curve,
                              ByVal TarDis As Double
                              ) As List(Of Geometry.Point3d)

        Dim retPnt As New List(Of Geometry.Point3d)

        'Make Flat
        Dim crvFla As Curve = Flattened(CrvObj)
        'Collect This Curve Points
        Dim disFla As New SortedDictionary(Of Double, Geometry.Point3d)
        Dim disCrv As New SortedDictionary(Of Double, Geometry.Point3d)
        For i As Double = crvFla.StartParam To crvFla.EndParam
            'Get Flat Distance
            Dim fdisFla As Double = crvFla.GetDistanceAtParameter(i)

            'Get Non-Flat Distance
            Dim fdisCrv As Double = CrvObj.GetDistanceAtParameter(i)

            'Save Flat Point if not Already
            If Not disFla.ContainsKey(fdisFla) Then
                disFla.Add(fdisFla, crvFla.GetPointAtParameter(i))
            End If

            'Save Non-Flat Point if not Already
            If Not disCrv.ContainsKey(fdisCrv) Then
                disCrv.Add(fdisCrv, CrvObj.GetPointAtParameter(i))
            End If
        Next
        'Build New SortedList
        Dim disNew As New Dictionary(Of Double, Geometry.Point3d)
        Dim chkSta As Double = 0
        ' -1 marks that no previous vertex has been read yet, since flat distances are never
        ' negative.
        Dim chkPar As Double = -1
        For Each rec As KeyValuePair(Of Double, Geometry.Point3d) In disFla
            If chkPar > -1 Then
                'Get Iterations
                Dim chkCur As Double = rec.Key
                ' The gap between vertices is split into a whole number of equal steps. A gap of
                ' 25 with TarDis 10 gives CInt(2.5) = 2 steps of 12.5. A gap under half of TarDis
                ' gives 0 steps and is left alone.
                Dim intIts As Integer = CInt((chkCur - chkPar) / TarDis)
                If intIts > 0 Then
                    Dim chkInc As Double = (chkCur - chkPar) / intIts
                    ' The end stops 0.01 short, so the next vertex, which is already stored, is
                    ' not sampled twice.
                    For j As Double = chkPar + chkInc To chkCur - 0.01 Step chkInc
                        If j < Length2D(crvFla) Then
                            chkSta = crvFla.GetParameterAtDistance(j)
                            ' The parameter is clamped so the original curve is never read past
                            ' its end.
                            If chkSta > CrvObj.EndParam Then chkSta = CrvObj.EndParam
                            If Not disNew.ContainsKey(j) Then
                                disNew.Add(j, CrvObj.GetPointAtParameter(chkSta))
                            End If
                        End If
                    Next
                End If
            End If
            chkPar = rec.Key
        Next
        'Add Distances Not in Flat Non-Flat Sorted List
        For Each rec As KeyValuePair(Of Double, Geometry.Point3d) In disNew
            If Not disCrv.ContainsKey(rec.Key) Then disCrv.Add(rec.Key, rec.Value)
        Next
        'Add All Points In Order
        For Each rec As KeyValuePair(Of Double, Geometry.Point3d) In disCrv
            retPnt.Add(rec.Value)
        Next
        ' The flattened copy is owned here and is disposed once all points are read.
        crvFla.Dispose()
        Return retPnt

    End Function

    ''' <summary>
    ''' Returns Direction in Decimal Degrees at a Point on a Curve
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <param name="ChkPnt">Point to Check</param>
    ''' <returns>Direction in Decimal Degrees (Double) If Open Curve</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function DirectionAtPoint(ByVal CrvObj As Curve,
                                     ByVal ChkPnt As Geometry.Point3d,
                                     Optional ByVal SegFac As Double = 0.01
                                     ) As Double

        Dim retVal As Double = Double.NaN

        'If Not Planar Make Flat
        Dim crvOrg As Curve = CrvObj
        If Not CrvObj.IsPlanar Then CrvObj = Flattened(CrvObj)

        'On Closed Curves Pass Beginning to End
        Dim dblSeg As Double
        Dim pntPri As Geometry.Point3d
        Dim pntSec As Geometry.Point3d
        ' The closest point does not extend the curve, so a point beyond an end maps to that end.
        Dim pntCom As Geometry.Point3d = CrvObj.GetClosestPointTo(ChkPnt, False)
        Dim dblPar As Double = CrvObj.GetParameterAtPoint(pntCom)
        ' Within SegFac of parameter 0 the chord looks forward from ChkPnt. Near the end it looks
        ' from a point behind to ChkPnt, so the azimuth still follows the curve direction and no
        ' parameter outside the curve is read.
        If DotNetSupp.GenDouble.FuzzEqual(dblPar, 0, SegFac) Then
            dblSeg = dblPar + SegFac
            pntPri = CrvObj.GetPointAtParameter(dblSeg)
            retVal = ExtMath.Azimuth(ChkPnt, pntPri)

        ElseIf DotNetSupp.GenDouble.FuzzEqual(dblPar, CrvObj.EndParam, SegFac) Then
            dblSeg = dblPar - SegFac
            pntPri = CrvObj.GetPointAtParameter(dblSeg)
            retVal = ExtMath.Azimuth(pntPri, ChkPnt)
        Else
            dblSeg = dblPar + SegFac
            pntSec = CrvObj.GetPointAtParameter(dblSeg)
            retVal = ExtMath.Azimuth(ChkPnt, pntSec)
        End If
        If CrvObj IsNot crvOrg Then CrvObj.Dispose()

        Return retVal

    End Function

    ''' <summary>
    ''' Tests Whether A Curve is Completely Enclosed By an Other Curve
    ''' </summary>
    ''' <param name="PriObj">Primary Curve Object</param>
    ''' <param name="SecObj">Secondary Curve Object</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Encloses(ByVal PriObj As Curve,
                             ByVal SecObj As Curve
                             ) As Boolean

        Dim boolLst As New List(Of Boolean)
        ' Only vertex points are tested, against the primary curve's vertex list. Arc bulges
        ' between vertices are not checked.
        Dim pntPri As List(Of Geometry.Point3d) = CurvePoints(PriObj)
        Dim pntSec As List(Of Geometry.Point3d) = CurvePoints(SecObj)
        For Each pntChk As Geometry.Point3d In pntSec
            boolLst.Add(SupExtPoint3d.Encloses(pntPri, pntChk))
        Next
        Return DotNetSupp.GenBoolean.AllTrue(boolLst)

    End Function

    ''' <summary>
    ''' Returns Elevation at a Point on a Curve
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <param name="ChkPnt">Point to Check</param>
    ''' <returns>Elevation (Double)</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function ElevationAtPoint(ByVal CrvObj As Curve,
                                     ByVal ChkPnt As Geometry.Point3d
                                     ) As Double

        Dim ptCom As Geometry.Point3d = CrvObj.GetClosestPointTo(ChkPnt, False)
        Dim dblPar As Double = CrvObj.GetParameterAtPoint(ptCom)
        ' Z comes from the unflattened curve at the closest point.
        Return CrvObj.GetPointAtParameter(dblPar).Z

    End Function

    ''' <summary>
    ''' Returns a Flat Curve Object
    ''' </summary>
    ''' <param name="CrvObj">Non-Flat Curve Object</param>
    ''' <returns>Curve</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Flattened(ByVal CrvObj As Curve) As Curve

        'Variable Curve Object
        Dim cvrRet As Curve = Nothing

        'Test Flat
        Select Case CrvObj.GetType.Name
            Case "Polyline3d"
                ' A 3D polyline is rebuilt as a simple 2D polyline from its vertex points
                ' flattened to Z 0.
                Dim pntLst As List(Of Geometry.Point3d) = SupExtPoint3d.Flattened(CurvePoints(CrvObj), 0)
                Return New Polyline2d(Poly2dType.SimplePoly,
                                      SupExtPoint3d.ToCollection(pntLst),
                                      0, CrvObj.Closed, 0, 0, Nothing)

            Case Else
                ' A curve with zero depth only needs a copy moved down by its lowest Z, so it sits
                ' on Z 0.
                If SupExtExtents3d.Depth(CrvObj.GeometricExtents).Equals(0) Then
                    cvrRet = CrvObj.Clone
                    'Move Curve Object if Not Already On 0
                    If Not cvrRet.StartPoint.Z = 0 Then
                        Dim ptVec As New Geometry.Vector3d(0, 0, -CrvObj.GeometricExtents.MinPoint.Z)
                        cvrRet.TransformBy(Geometry.Matrix3d.Displacement(ptVec))
                    End If
                Else
                    'Create Plane for Projection
                    Dim vecZ As New Geometry.Vector3d(0, 0, 1)
                    Dim pntZ As New Geometry.Point3d(0, 0, 0)
                    Dim pl As New Geometry.Plane(pntZ, vecZ)

                    'Test Poly Vs Others
                    If TypeOf CrvObj Is Polyline Then
                        'Gen Error with Curve to Projected on Spline
                        Using ply As Polyline2d = DirectCast(CrvObj, Polyline).ConvertTo(False)
                            ' Polylines are converted to Polyline2d before projection, and the
                            ' temporary one is disposed here.
                            cvrRet = ply.GetProjectedCurve(pl, vecZ)
                        End Using
                    Else
                        cvrRet = CrvObj.GetOrthoProjectedCurve(pl)
                    End If

                End If
                ' The returned curve is a new object that is not in the database, so the caller
                ' disposes it.
                Return cvrRet
        End Select

    End Function

    ''' <summary>
    ''' Creates Grades Between Course Courses on a Curve
    ''' </summary>
    ''' <param name="CrvObj">Curve</param>
    ''' <returns>List of Doubles</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Grades(ByVal CrvObj As Curve) As List(Of Double)

        Dim RetPnts As New List(Of Double)
        Dim pntPri As New Geometry.Point3d(0, 0, 0)
        Dim pntNxt As Geometry.Point3d
        For i As Double = CrvObj.StartParam To CrvObj.EndParam
            pntNxt = CrvObj.GetPointAtParameter(i)
            If SupExtPoint3d.IsValid(pntPri) Then
                ' Equal consecutive points are skipped, so no slope is taken over zero length.
                If Not pntNxt.Equals(pntPri) Then
                    RetPnts.Add(SupExtPoint3d.SlopeTo(pntPri, pntNxt))
                End If
            End If
            pntPri = pntNxt
        Next

        Return RetPnts

    End Function

    ''' <summary>
    ''' Returns Planar Length of Any Curve
    ''' </summary>
    ''' <param name="CrvObj">Curve</param>
    ''' <returns>Length as Double</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Length2D(ByVal CrvObj As Curve) As Double

        Dim retVal As Double = 0

        If CrvObj.IsPlanar Then
            retVal = CrvObj.GetDistanceAtParameter(CrvObj.EndParam)
        Else
            'Find Flat Length
            Dim vecZ As New Geometry.Vector3d(0, 0, 1)
            Dim pntZ As New Geometry.Point3d(0, 0, 0)
            Dim pl As New Geometry.Plane(pntZ, vecZ)

            Using crv2D As Curve = CrvObj.GetProjectedCurve(pl, vecZ)
                retVal = crv2D.GetDistanceAtParameter(crv2D.EndParam)
            End Using

        End If

        Return retVal

    End Function

    ''' <summary>
    ''' Returns the Length as 3D
    ''' </summary>
    ''' <param name="CrvObj">Curve</param>
    ''' <returns>Length as Double</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Length3D(ByVal CrvObj As Curve) As Double

        Dim LenVal As Double = 0

        ' Only the three polyline types give a length. Any other curve returns 0.
        If TypeOf CrvObj Is Polyline Then
            LenVal = DirectCast(CrvObj, Polyline).Length
        ElseIf TypeOf CrvObj Is Polyline2d Then
            LenVal = DirectCast(CrvObj, Polyline2d).Length
        ElseIf TypeOf CrvObj Is Polyline3d Then
            LenVal = DirectCast(CrvObj, Polyline3d).Length
        End If

        Return LenVal

    End Function

    ''' <summary>
    ''' Returns Mid Point for each Curve
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <returns>List(Of Point3d)</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function MidPoints(ByVal CrvObj As Curve) As List(Of Geometry.Point3d)

        Dim Pnts As New List(Of Geometry.Point3d)
        ' Parameters 0.5, 1.5 and so on give one midpoint per segment when vertices fall on whole
        ' parameters.
        For i As Double = 0.5 To CrvObj.EndParam
            Pnts.Add(CrvObj.GetPointAtParameter(i))
        Next
        Return Pnts

    End Function

    ''' <summary>
    ''' Draws a Horizontal and/or Vertical Curve Offset, Then Returns All Elements that Were Drawn.
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <param name="FloDir">"RIGHT or LEFT Offset"</param>
    ''' <param name="OfsHor">Horizontal Offset Distance</param>
    ''' <param name="OfsVer">Vertical Offset Distance</param>
    ''' <returns>List(Of Curve)</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Offsets(ByVal CrvObj As Curve,
                            ByVal FloDir As String,
                            ByVal OfsHor As Double,
                            ByVal OfsVer As Double
                            ) As List(Of ObjectId)

        Dim retCrv As New List(Of ObjectId)
        Dim objDat As Database = CrvObj.Database
        ' A transaction must already be open. Offsets are added through it.
        Dim trnGui As Transaction = objDat.TransactionManager.TopTransaction

        'Figure the Horizontal
        Dim dblHof As Double = IIf(FloDir.StartsWith("R"), DotNetSupp.GenDouble.Inverted(OfsHor), OfsHor)

        ' FeatureLine and any type not listed fall through, and the list comes back empty.
        Select Case DotNetSupp.GenStrings.SplitLast(CrvObj.GetType.Name, "")
            Case "FeatureLine"

            Case "Polyline"
                Dim colCrv As DBObjectCollection = CrvObj.GetOffsetCurves(dblHof)
                Dim objCrv As ObjectId = CrvObj.BlockId
                Dim cbtr As BlockTableRecord = objCrv.GetObject(OpenMode.ForWrite)
                For Each dboNew As DBObject In colCrv
                    'Add Offset to Drawing
                    cbtr.AppendEntity(DirectCast(dboNew, Entity))
                    trnGui.AddNewlyCreatedDBObject(dboNew, True)
                    objCrv = dboNew.ObjectId
                    Dim entNew As Entity = objCrv.GetObject(OpenMode.ForWrite)
                    ' The vertical move is skipped when OfsVer is exactly 0.
                    If Not OfsVer.Equals(0) Then
                        Dim vecZ As New Geometry.Vector3d(0, 0, OfsVer)
                        entNew.TransformBy(Geometry.Matrix3d.Displacement(vecZ))
                    End If
                    'Add Return Polyline
                    retCrv.Add(dboNew.ObjectId)
                Next

            Case "Polyline3d"
                'Offset Step #1
                Dim objCrv As New DBObjectCollection
                ' The offset is worked on a bulge-free 2D copy of the vertices, then lifted back
                ' to 3D.
                Dim pntLst As List(Of Geometry.Point3d) = CurvePoints(CrvObj)
                'Does Not Work On Polyline3d
                Using ply As New Polyline(pntLst.Count)
                    For i As Integer = 0 To pntLst.Count - 1
                        ply.AddVertexAt(i, SupExtPoint3d.To2D(pntLst(i)), 0, 0, 0)
                    Next
                    ply.Closed = CrvObj.Closed
                    objCrv = ply.GetOffsetCurves(dblHof)
                End Using

                'Offset Step #2
                If objCrv.Count > 0 Then
                    Using trnOfs As Transaction = objDat.TransactionManager.StartTransaction
                        'Set Block to Write New Curve
                        Dim cbtr As BlockTableRecord
                        cbtr = trnOfs.GetObject(CrvObj.BlockId, OpenMode.ForWrite)
                        For Each dboObj As DBObject In objCrv

                            'Redo Original Elevation
                            Dim ply As Polyline = dboObj
                            Dim pntTmp As New Geometry.Point3d
                            Dim lstPnts As New List(Of Geometry.Point3d)
                            'Join the Points on Closest Distance
                            For i As Integer = 0 To ply.NumberOfVertices - 1
                                pntTmp = ply.GetPoint3dAt(i)
                                Dim disChk As Double
                                Dim disMin As Double = Double.MaxValue
                                ' Each offset vertex takes the Z of the original vertex whose plan
                                ' distance is nearest to OfsHor, plus OfsVer.
                                For j As Integer = 0 To pntLst.Count - 1
                                    'Create Line for Each Point
                                    disChk = Math.Abs(ExtMath.Distance(pntTmp, pntLst(j), False) - OfsHor)
                                    'Set Elevation
                                    If disChk < disMin Then
                                        SupExtPoint3d.SetElevAbsolute(pntTmp, pntLst(j).Z + OfsVer)
                                        disMin = disChk
                                    End If
                                Next
                                lstPnts.Add(pntTmp)
                            Next

                            Using ply3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(lstPnts), CrvObj.Closed)
                                ply3d.SetDatabaseDefaults()
                                ply3d.SetPropertiesFrom(CrvObj)

                                'Add Return Polyline
                                cbtr.AppendEntity(ply3d)
                                trnGui.AddNewlyCreatedDBObject(ply3d, True)
                                retCrv.Add(ply3d.ObjectId)
                            End Using
                            ' The temporary offset curves were never added to the database, so
                            ' they are disposed here.
                            dboObj.Dispose()
                        Next
                        trnOfs.Commit()
                    End Using
                End If
        End Select

        'Return List of Elements
        Return retCrv

    End Function

    ''' <summary>
    ''' Returns A Point on Curve at a Given Distance
    ''' </summary>
    ''' <param name="CrvObj"></param>
    ''' <param name="DisVal"></param>
    ''' <param name="Use3D">Default is 3D</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function PointAtDist(ByVal CrvObj As Curve,
                                ByVal DisVal As Double,
                                Optional Use3D As Boolean = True
                                ) As Geometry.Point3d

        Dim retPnt As New Geometry.Point3d(Double.NaN, Double.NaN, Double.NaN)
        Dim crvOrg As Curve = CrvObj

        'Check 2D or 3D
        If Not Use3D And Not CrvObj.IsPlanar Then
            'Not Flat and 3D Not Used
            CrvObj = Flattened(CrvObj)
        End If

        'Get Distance of Curve Object
        Try
            Dim totDis As Double = CrvObj.GetDistanceAtParameter(CrvObj.EndParam)
            ' Distances within 0.005 of either end snap to the end points. Any failure is
            ' swallowed and leaves the NaN point, so callers test for NaN.
            If DotNetSupp.GenDouble.FuzzEqual(DisVal, 0, 0.005) Then
                retPnt = CrvObj.StartPoint
            ElseIf DotNetSupp.GenDouble.FuzzEqual(DisVal, totDis, 0.005) Then
                retPnt = CrvObj.EndPoint
            Else
                retPnt = CrvObj.GetPointAtDist(DisVal)
            End If
        Catch ex As Exception
        End Try
        If CrvObj IsNot crvOrg Then CrvObj.Dispose()

        Return retPnt

    End Function

    ''' <summary>
    ''' Returns Points at Distance
    ''' </summary>
    ''' <param name="CrvObj">Curve to Check</param>
    ''' <param name="DisLst">List of Distances</param>
    ''' <returns>List of Point3Ds</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function PointsAtDist(ByVal CrvObj As Curve,
                                ByVal DisLst As List(Of Double)
                                ) As List(Of Geometry.Point3d)

        Dim retPnt As New List(Of Geometry.Point3d)
        For Each NumVal As Double In DisLst
            ' There is no end snapping or error catch here, so a distance off the curve raises.
            retPnt.Add(CrvObj.GetPointAtDist(NumVal))
        Next
        Return retPnt

    End Function

    ''' <summary>
    ''' Returns a Point on Curve at a Percentage of Total Length
    ''' </summary>
    ''' <param name="CrvObj"></param>
    ''' <param name="PerVal">Percent Value 0-100</param>
    ''' <param name="Use3D">Default is 3D</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function PointAtPerc(ByVal CrvObj As Curve,
                                ByVal PerVal As Double,
                                Optional Use3D As Boolean = True
                                ) As Geometry.Point3d

        Dim retPnt As New Geometry.Point3d(Double.NaN, Double.NaN, Double.NaN)
        Dim crvOrg As Curve = CrvObj

        'Check 2D or 3D
        If Not Use3D And Not CrvObj.IsPlanar Then
            'Not Flat and 3D Not Used
            CrvObj = Flattened(CrvObj)
        End If

        'Get Distance of Curve Object
        Try
            Dim totDis As Double = CrvObj.GetDistanceAtParameter(CrvObj.EndParam)
            If DotNetSupp.GenDouble.FuzzEqual(PerVal, 0, 0.001) Then
                retPnt = CrvObj.StartPoint
            ElseIf DotNetSupp.GenDouble.FuzzEqual(PerVal, 100, 0.001) Then
                retPnt = CrvObj.EndPoint
            Else
                ' PerVal is 0 to 100. For a length of 250, 40 gives a distance of 100.
                Dim dblVal As Double = totDis * PerVal / 100
                retPnt = CrvObj.GetPointAtDist(dblVal)
            End If
        Catch ex As Exception
        End Try
        If CrvObj IsNot crvOrg Then CrvObj.Dispose()

        Return retPnt

    End Function

    ''' <summary>
    ''' Returns Distance and Offset Along CrvObj
    ''' </summary>
    ''' <param name="CrvObj">Curve to Check</param>
    ''' <param name="OfsPnt">Point to Check</param>
    ''' <param name="DisRes">Distance Result</param>
    ''' <param name="OfsRes">Offset Result</param>
    ''' <returns>Bool</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function PointDistOffset(ByVal CrvObj As Curve,
                                    ByVal OfsPnt As Geometry.Point3d,
                                    ByRef DisRes As Double,
                                    ByRef OfsRes As Double
                                    ) As Boolean

        Dim boolRet As Boolean = False
        'Need to Get Closest Distance on Flat Curve
        Using CrvFla As Curve = Flattened(CrvObj)
            ' Both the curve and the point are flattened, so station and closest point are found
            ' in plan.
            Dim pntCom As Geometry.Point3d = CrvFla.GetClosestPointTo(SupExtPoint3d.Flattened(OfsPnt, 0), False)
            Dim dblPar As Double = CrvFla.GetParameterAtPoint(pntCom)
            DisRes = CrvFla.GetDistanceAtParameter(dblPar)
            ' The offset is measured to the original point, and its sign is set below.
            OfsRes = ExtMath.Distance(pntCom, OfsPnt, False)

            'Get Both Points in Macro and Check
            If dblPar > 0.1 Then
                ' The sign comes from a probe point 0.1 in parameter behind the closest point.
                ' Near the start the probe is taken ahead instead, and the test is reversed below
                ' so left and right keep the same sign.
                Dim dblSeg As Double = dblPar - 0.1
                Dim pntSng As Geometry.Point3d = CrvFla.GetPointAtParameter(dblSeg)
                If SupExtPoint3d.WhichSide(OfsPnt, pntCom, pntSng) > 0 Then
                    OfsRes = -OfsRes
                End If
            Else
                Dim dblSeg As Double = dblPar + 0.1
                Dim pntSng As Geometry.Point3d = CrvFla.GetPointAtParameter(dblSeg)
                If SupExtPoint3d.WhichSide(OfsPnt, pntCom, pntSng) < 0 Then
                    OfsRes = -OfsRes
                End If
            End If

            boolRet = True
        End Using

        Return boolRet

    End Function

    ''' <summary>
    ''' Converts a Curve to Points
    ''' </summary>
    ''' <param name="ChkCrv">Curve to Convert</param>
    ''' <param name="PntPrm">Parameters to Meet</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Points(ByVal ChkCrv As Curve,
                           ByVal PntPrm As PointParms
                           ) As List(Of Geometry.Point3d)

        Dim retLst As New List(Of Geometry.Point3d)

        'Flatten If Not Flat
        If Not ChkCrv.IsPlanar AndAlso SupExtExtents3d.Height(ChkCrv.GeometricExtents) = 0 Then
            'Needs to be Flat
            Dim dblPar As Double = ChkCrv.StartParam
            ' This path only runs when StartParam is 0 and EndParam is not. Otherwise retLst stays
            ' empty.
            If dblPar.Equals(0) Then
                dblPar = ChkCrv.EndParam
                If Not dblPar.Equals(0) Then
                    'Add Vertex Points
                    For i As Double = 0 To ChkCrv.EndParam
                        retLst.Add(ChkCrv.GetPointAtParameter(i))
                    Next
                    'Add First Point If Closed Curve
                    If ChkCrv.Closed AndAlso Not SupExtPoint3d.FuzzEquals(SupExtPoint3d.First(retLst), SupExtPoint3d.Last(retLst), True) Then
                        retLst.Add(retLst(0))
                    End If

                    'Add Points Along Mid
                    If PntPrm.TarSeg > 0 Then
                        ' Duplicates are purged so a closing point equal to the first does not
                        ' make a zero length chord.
                        SupExtPoint3d.PurgeDups(retLst, True)
                        Dim dicTmp As New SortedDictionary(Of Double, Geometry.Point3d)
                        For Each pnt As Geometry.Point3d In retLst
                            Dim dblDis As Double = ChkCrv.GetDistAtPoint(pnt)
                            If Not dicTmp.ContainsKey(dblDis) Then dicTmp.Add(dblDis, pnt)
                        Next
                        For i As Integer = 0 To retLst.Count - 2
                            Dim pntPri As Geometry.Point3d = retLst(i + 0)
                            Dim pntSec As Geometry.Point3d = retLst(i + 1)
                            Dim dblPri As Double = ChkCrv.GetDistAtPoint(pntPri)
                            Dim dblSec As Double = pntPri.DistanceTo(pntSec)
                            ' Each chord is split into equal pieces near TarSeg. A 10 unit chord
                            ' with TarSeg 3 gives CInt(3.33) = 3 pieces of 3.33. The chord length
                            ' is added to the curve distance of its start.
                            Dim dblDiv As Double = dblSec / CInt(dblSec / PntPrm.TarSeg)
                            Dim disA As Double = dblPri + dblDiv
                            Dim disB As Double = dblPri + dblSec
                            For dis As Double = disA To disB Step dblDiv
                                If Not dicTmp.ContainsKey(dis) Then
                                    dicTmp.Add(dis, ChkCrv.GetPointAtDist(dis))
                                End If
                            Next
                        Next
                        'Rebuild List
                        retLst.Clear()
                        For Each rec As KeyValuePair(Of Double, Geometry.Point3d) In dicTmp
                            retLst.Add(rec.Value)
                        Next
                    End If
                End If
            End If

        Else
            'Flat Curves
            Dim Dists As New SortedDictionary(Of Double, Geometry.Point3d)

            'Add Vertex (a line's parameter is its length, so its vertices are its ends)
            If PntPrm.IncVtx Then
                For dblIdx As Double = ChkCrv.StartParam To ChkCrv.EndParam Step If(TypeOf ChkCrv Is Line, Math.Max(ChkCrv.EndParam, 1), 1)
                    Dim dblDis As Double = ChkCrv.GetDistanceAtParameter(dblIdx)
                    If Not Dists.ContainsKey(dblDis) Then Dists.Add(dblDis, ChkCrv.GetPointAtParameter(dblIdx))
                Next
            End If

            If PntPrm.TarSeg > 0 Then
                If PntPrm.BalPts Then
                    ' The segment count is the end parameter as an integer; a line is one segment.
                    ' The last segment runs to EndParam itself instead of to the next whole parameter.
                    Dim intCnt As Integer = If(TypeOf ChkCrv Is Line, 1, DotNetSupp.GenDouble.ToInteger(ChkCrv.EndParam))
                    For i As Integer = 0 To intCnt - 1
                        Dim dblVtx As Double = ChkCrv.GetDistanceAtParameter(DotNetSupp.GenInteger.ToDouble(i))
                        If Not Dists.ContainsKey(dblVtx) Then Dists.Add(dblVtx, ChkCrv.GetPointAtParameter(DotNetSupp.GenInteger.ToDouble(i)))
                        If PntPrm.TarSeg > 0 Then
                            Dim dblPri As Double = ChkCrv.GetDistanceAtParameter(DotNetSupp.GenInteger.ToDouble(i))
                            Dim dblSec As Double = 0
                            If i < intCnt - 1 Then
                                dblSec = ChkCrv.GetDistanceAtParameter(i + 1)
                            Else
                                dblSec = ChkCrv.GetDistanceAtParameter(ChkCrv.EndParam)
                            End If
                            Dim dblDis As Double = dblSec - dblPri
                            ' CInt rounds half to even. A 25 unit segment with TarSeg 10 gives
                            ' CInt(2.5) = 2 pieces of 12.5, and a 35 unit one gives 4 pieces of
                            ' 8.75.
                            Dim dblDiv As Double = dblDis / CInt(dblDis / PntPrm.TarSeg)
                            Dim disA As Double = dblPri + dblDiv
                            Dim disB As Double = dblPri + dblDis
                            For dis As Double = disA To disB Step dblDiv
                                If Not Dists.ContainsKey(dis) Then
                                    Dists.Add(dis, ChkCrv.GetPointAtDist(dis))
                                End If
                            Next
                        End If
                    Next
                ElseIf Not PntPrm.BalPts Then
                    Dim disMax As Double = ChkCrv.GetDistanceAtParameter(ChkCrv.EndParam)
                    ' Fixed steps from the start ignore vertices. A length of 25 with step 10
                    ' gives 0, 10 and 20, and the end at 25 is forced below.
                    For dis As Double = 0 To disMax Step PntPrm.TarSeg
                        If Not Dists.ContainsKey(dis) Then Dists.Add(dis, ChkCrv.GetPointAtDist(dis))
                    Next
                    'Force End Point
                    If Not Dists.ContainsKey(disMax) Then Dists.Add(disMax, ChkCrv.EndPoint)
                End If
            ElseIf PntPrm.TarSeg < 0 Then

                ' Purge everything before we start
                Dists.Clear()

                ' Calculate the curve length...
                Dim cLen As Double = ChkCrv.GetDistanceAtParameter(ChkCrv.EndParam)

                ' Define the value used by the initial split phase
                ' Generally in a curve should only be one line to
                ' the left and right at this iteration, the remainders
                ' will be split using a quad-tree algorithm as below...
                Dim mSeg As Double = Math.Abs(PntPrm.TarSeg)

                ' If a value of 1 is specified we auto generate a value
                ' based on a scale suitable for our curve length...
                If mSeg = 1 Then
                    ' A TarSeg of -1 scales the tolerance to the curve. A length of 1000 gives
                    ' 0.5, and the floor of 0.0001 covers very short curves.
                    mSeg = cLen * 0.0005
                    If mSeg < 0.0001 Then mSeg = 0.0001
                End If

                ' Start with the quarter points...
                Dim dStr As Double = ChkCrv.StartParam
                ' In this branch Dists is keyed by parameter, not by distance as in the other
                ' branches. Sorting by parameter still gives curve order. Each accepted span adds
                ' only its end point, so the start is added here.
                Dim dEnd As Double = ChkCrv.EndParam

                ' Always add the starting point...
                If Not Dists.ContainsKey(dStr) Then Dists.Add(dStr, ChkCrv.StartPoint)

                ' Split the curve across four quarters,
                ' then add the paramaters of those splits
                ' to a stack for processing...

                Dim dH1 As Double = dStr + ((dEnd - dStr) / 2.0)
                Dim dQ1 As Double = dStr + ((dH1 - dStr) / 2.0)
                Dim dQ3 As Double = dH1 + ((dEnd - dH1) / 2.0)

                ' The quarters are pushed in reverse so the first quarter pops first. Each split
                ' below pushes its right half before its left, so spans are worked start to end.
                Dim mStack As New Stack(Of Double())
                mStack.Push({dQ3, dEnd})
                mStack.Push({dH1, dQ3})
                mStack.Push({dQ1, dH1})
                mStack.Push({dStr, dQ1})

                ' Loop until the stack is empty...
                While mStack.Count > 0

                    ' Get the next segment...
                    Dim aSeg As Double() = mStack.Pop()

                    Dim dSta As Double = aSeg(0)
                    Dim dFin As Double = aSeg(1)

                    ' Compute the segment midpoint...
                    Dim mMid As Double = dSta + ((dFin - dSta) / 2.0)

                    Dim ptSta As Geometry.Point3d = ChkCrv.GetPointAtParameter(dSta)
                    Dim ptFin As Geometry.Point3d = ChkCrv.GetPointAtParameter(dFin)
                    Dim ptMid As Geometry.Point3d = ChkCrv.GetPointAtParameter(mMid)

                    ' Compute the distance from the line to the mid...
                    Dim dDis As Double = 0
                    Dim dLen As Double = ptSta.DistanceTo(ptFin)
                    If dLen > 0.00001 Then
                        ' Compute distance to mid...
                        Using g3Lin As New Geometry.Line3d(ptSta, ptFin)
                            dDis = g3Lin.GetClosestPointTo(ptMid).Point.DistanceTo(ptMid)
                        End Using
                    Else
                        ' If the span's ends coincide, as on a closed curve, the chord gives no
                        ' deviation. MaxValue forces a split until the parameter span limit stops
                        ' it.
                        dDis = Double.MaxValue
                    End If

                    ' Check either the end range is small enough
                    ' or the distance is above a preset limit...
                    Dim bSeg As Boolean = (dFin - dSta) < 0.0001
                    ' Any chord longer than 1/16 of the curve length is always split. A straight
                    ' curve therefore still comes out in at least 16 chords, because its four
                    ' quarters each halve twice. AndAlso binds tighter than OrElse in the test
                    ' below, so a parameter span under 0.0001 is accepted whatever its deviation.
                    Dim bDis As Boolean = dLen > (cLen / 16)

                    ' Add if close enough or below the tolerance then end...
                    If (dDis <= mSeg) AndAlso Not bDis OrElse bSeg Then
                        If Not Dists.ContainsKey(dFin) Then Dists.Add(dFin, ptFin)
                    Else
                        ' Otherwise push the right and left split into stack...
                        mStack.Push({mMid, dFin})
                        ' A rejected span is halved and both halves are tested again on later
                        ' passes.
                        mStack.Push({dSta, mMid})
                    End If
                End While

            End If
            ' If retLst already holds points, the result comes
            ' from DeCurved and Dists is not used. The same happens when Dists stayed empty, for
            ' example when TarSeg is 0 and IncVtx is off.
            If retLst.Count = 0 AndAlso Dists.Count > 0 Then
                For Each Rec As KeyValuePair(Of Double, Geometry.Point3d) In Dists
                    retLst.Add(Rec.Value)
                Next
                ' A closed curve gets its first point again at the end unless CheckAdd finds it
                ' already there.
                If ChkCrv.Closed Then SupExtPoint3d.CheckAdd(retLst, retLst(0))
            Else
                retLst = DeCurved(ChkCrv)
            End If
        End If

        Return retLst

    End Function

    ''' <summary>
    ''' Returns Parameter at Point on Curve
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <param name="ChkPnt">Point to Check</param>
    ''' <returns>Segment (Double)</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Segment(ByVal CrvObj As Curve,
                            ByVal ChkPnt As Geometry.Point3d
                            ) As Double

        'Test for Flat
        Dim crvOrg As Curve = CrvObj
        If Not CrvObj.GeometricExtents.MinPoint.Z.Equals(CrvObj.GeometricExtents.MaxPoint.Z) Then
            Dim vecZ As New Geometry.Vector3d(0, 0, 1)
            Dim pntZ As New Geometry.Point3d(0, 0, 0)
            ' The curve is projected only when its extents span some Z and its vertices are not
            ' flat.
            If Not SupExtPoint3d.IsFlat(CurvePoints(CrvObj), -1) Then
                Using pl As New Geometry.Plane(pntZ, vecZ)
                    Using crv As Curve = CrvObj.GetProjectedCurve(pl, vecZ)
                        ' A clone is kept because the projected curve is disposed at the end of
                        ' this Using.
                        CrvObj = crv.Clone
                    End Using
                End Using
            End If
        End If

        Dim ccp As Geometry.Point3d = CrvObj.GetClosestPointTo(ChkPnt, False)
        Dim dblRet As Double = CrvObj.GetParameterAtPoint(ccp)
        If CrvObj IsNot crvOrg Then CrvObj.Dispose()
        Return dblRet

    End Function

    ''' <summary>
    ''' Returns Possible Segment Keys
    ''' </summary>
    ''' <param name="CrvObj">Curve Object</param>
    ''' <param name="ChkPnt">Point to Check</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function SegmentKeys(ByVal CrvObj As Curve,
                                ByVal ChkPnt As Geometry.Point3d
                                ) As List(Of Integer)

        Dim retKey As New List(Of Integer)
        Dim stdSeg As Double = Segment(CrvObj, ChkPnt)
        Dim lowSeg As Integer
        Dim preSeg As Integer
        Dim hghSeg As Integer
        Dim nxtSeg As Integer
        Dim curSeg As Integer = 0

        ' The last segment index on a closed curve is EndParam - 1, because the closing segment
        ' ends back at parameter 0.
        If Not SupExtEntity.IsClosed(CrvObj) Then
            curSeg = DotNetSupp.GenDouble.ToInteger(CrvObj.EndParam)
        Else
            curSeg = DotNetSupp.GenDouble.ToInteger(DotNetSupp.GenDouble.Subtract(CrvObj.EndParam, 1))
        End If
        ' The parameter is split into the whole segments on either side. On a closed curve a high
        ' index past the last segment wraps to 0. For a closed four-vertex polyline, EndParam is
        ' 4, curSeg is 3, and a parameter of 3.6 gives previous 2, low 3, high 0, next 1.
        lowSeg = Math.Floor(stdSeg)
        hghSeg = Math.Ceiling(stdSeg)
        If hghSeg > curSeg Then hghSeg = 0
        If lowSeg = 0 And Not CrvObj.Closed Then
            preSeg = -1
        ElseIf lowSeg = 0 And CrvObj.Closed Then
            preSeg = curSeg
        Else
            preSeg = lowSeg - 1
        End If
        If hghSeg = curSeg And Not SupExtEntity.IsClosed(CrvObj) Then
            nxtSeg = -1
        ElseIf hghSeg = curSeg And SupExtEntity.IsClosed(CrvObj) Then
            nxtSeg = 0
        Else
            nxtSeg = hghSeg + 1
        End If

        ' The order is previous, low, high, next. On an open curve, -1 marks no segment before the
        ' start or after the end.
        Return New List(Of Integer)({preSeg, lowSeg, hghSeg, nxtSeg})

    End Function

    ''' <summary>
    ''' Converts a Smooth Curve to a Legacy Polyline
    ''' </summary>
    ''' <param name="CrvObj">Curve Object To Convert</param>
    ''' <returns>Returns a Legacy Polyline</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function ToPolyline(ByVal CrvObj As Curve) As Polyline

        ' Hold on to parameter points...
        Dim g3D As New List(Of Geometry.Point3d)

        ' Hold on to bulge values...
        Dim bVal As New List(Of Double)

        ' Collect three-dimensional points at current parameterization...
        For i As Double = CrvObj.StartParam To CrvObj.EndParam

            ' Get the point...
            g3D.Add(CrvObj.GetPointAtParameter(i))
        Next
        ' A last part shorter than one parameter, as on an arc, ends at the end point.
        If CrvObj.StartParam + g3D.Count - 1 < CrvObj.EndParam Then g3D.Add(CrvObj.EndPoint)

        ' Collect bulge information from current parameterization...
        For k As Integer = 0 To g3D.Count - 2

            ' The parameter halfway along part k.
            Dim i As Double = (CrvObj.StartParam + k + Math.Min(CrvObj.StartParam + k + 1, CrvObj.EndParam)) * 0.5

            ' A segment whose true midpoint matches its chord midpoint within 1e-8 is treated as
            ' straight and keeps bulge 0.
            Dim dBul As Double = 0

            ' Get mid-point coords...
            Dim s0 As Geometry.Point3d = g3D(k + 0)
            Dim s1 As Geometry.Point3d = g3D(k + 1)

            Dim sMid As Geometry.Point3d = SupExtPoint3d.HalfWayTo(s0, s1)
            Dim cMid As Geometry.Point3d = CrvObj.GetPointAtParameter(i)

            ' Only process if midpoints don't match...
            If Not ExtMath.PntEqual(sMid, cMid, False, 0.00000001) Then
                Dim dSeg As Double = ExtMath.Distance(s0, s1, False)
                Dim dSag As Double = ExtMath.Distance(sMid, cMid, False)
                ' Bulge is sagitta over half the chord, which equals the tangent of a quarter of
                ' the included angle. For a half circle of radius 1 the chord is 2 and the sagitta
                ' is 1, so the bulge is 1 / 1 = 1.
                dBul = dSag / (dSeg * 0.5)

                ' Reverse bulge if necessary...
                If SupExtPoint3d.WhichSide(cMid, s0, s1) < 0 Then
                    ' WhichSide tells which side of the chord s0 to s1 the curve midpoint lies on,
                    ' and that sets the bulge sign. A negative side inverts the bulge, so it turns
                    ' the other way.
                    dBul = DotNetSupp.GenDouble.Inverted(dBul)
                End If

            End If

            ' Add this bulge value to our holder...
            bVal.Add(dBul)

        Next

        ' Append a zero as the last delta...
        bVal.Add(0)

        ' Instantiate our return value...
        Dim ret As New Polyline(g3D.Count)
        ' After the appended zero, bVal has one more entry than there are segments, so every
        ' vertex index has a bulge. The last vertex always gets 0, so on a closed result the
        ' closing segment is straight.
        ret.SetPropertiesFrom(CrvObj)

        ' Populate vertices in new return object...
        For i As Integer = 0 To g3D.Count - 1
            ret.AddVertexAt(i, SupExtPoint3d.To2D(g3D(i)), bVal(i), 0, 0)
        Next

        ' Match open/closed state...
        ret.Closed = CrvObj.Closed

        ' Return result...
        Return ret

    End Function

    ''' <summary>
    ''' Returns the Point at Each Parameter of a Curve
    ''' </summary>
    ''' <param name="CrvObj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CurvePoints(ByVal CrvObj As Curve) As List(Of Geometry.Point3d)
        Dim retPnts As New List(Of Geometry.Point3d)
        ' One point per whole parameter. For polylines these are the vertices.
        For i As Double = CrvObj.StartParam To CrvObj.EndParam
            retPnts.Add(CrvObj.GetPointAtParameter(i))
        Next
        Return retPnts
    End Function

End Module
