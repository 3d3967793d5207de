Imports EntitySupport
Imports System.Linq

''' <summary>
''' Module of function to generated specific points based on a set of criteria
''' </summary>
''' <remarks></remarks>
Public Module SupGenPoints
    ''' <summary>
    ''' Generates a PointX box based on the lower left point and upper right point
    ''' </summary>
    ''' <param name="LlcPnt">Point 1 of the box</param>
    ''' <param name="UrcPnt">Point 2 of the box</param>
    ''' <returns>Returns a list containing the list of points in a clockwise order</returns>
    ''' <remarks>It assumes its a flat layout and ignores the elevations</remarks>
    Public Function PntBoxArrayX(ByVal LlcPnt As PointX, ByVal UrcPnt As PointX) As List(Of PointX)
        ' The order is lower-left, upper-left, upper-right, lower-right, which AreaX scores as
        ' positive (clockwise). Elevations are not carried over.
        Return New List(Of PointX) From {
            New PointX(LlcPnt.X, LlcPnt.Y),
            New PointX(LlcPnt.X, UrcPnt.Y),
            New PointX(UrcPnt.X, UrcPnt.Y),
            New PointX(UrcPnt.X, LlcPnt.Y)
            }
    End Function

    ''' <summary>
    ''' Function to find the closest PointX in a list to a given PointX
    ''' </summary>
    ''' <param name="ChkPnt">Point to compare with</param>
    ''' <param name="PntLst">List of PointX to check</param>
    ''' <returns>Returns the closest PointX to the the given PointX. Returns and empty point if the list is empty</returns>
    ''' <remarks>Converts all points to 2D for the check and does not modify the original</remarks>
    Public Function PntClosestX(ByVal ChkPnt As PointX, ByVal PntLst As List(Of PointX)) As PointX
        PntClosestX = Nothing

        Dim CloDis As Double = Double.MaxValue
        Dim ChkDis As Double

        For Each ThrPnt As PointX In PntLst
            ChkDis = GenMath.DistanceX(ChkPnt, ThrPnt, False)
            ' The comparison is strict, so the first of several equally close points wins. An
            ' empty list returns Nothing.
            If ChkDis < CloDis Then
                CloDis = ChkDis
                PntClosestX = ThrPnt
            End If
        Next
    End Function

    ''' <summary>
    ''' Function to find in the two points are the same based on the fact they are within 1e-08 range of each other after rounding to 5 decimal places
    ''' </summary>
    ''' <param name="PriPnt">First point to check</param>
    ''' <param name="SecPnt">Second point to check</param>
    ''' <param name="ConElv">True if elevations are to be checked</param>
    ''' <returns>Returns true if they are and false if they are not</returns>
    ''' <remarks>Use if there is elevation rounding issues</remarks>
    Public Function FuzzEquals(ByVal PriPnt As PointX, ByVal SecPnt As PointX, Optional ByVal ConElv As Boolean = True) As Boolean
        ' Rounding happens before the tolerance check, so values that round apart differ. Example:
        ' 1.000004 and 1.000006 become 1.00000 and 1.00001, and are not equal despite being 2e-6
        ' apart.
        Return GenMath.PntEqualX(RoundedX(PriPnt, 5), RoundedX(SecPnt, 5), ConElv, 1.0E-08)
    End Function

    ''' <summary>
    ''' Function to find the midpoint between two points
    ''' </summary>
    ''' <param name="PriPnt">First point</param>
    ''' <param name="SecPnt">Second point</param>
    ''' <returns>Returns the middle point</returns>
    Public Function HalfWayToX(ByVal PriPnt As PointX, ByVal SecPnt As PointX) As PointX
        ' The halfway distance is measured in plan. Coincident points give a distance of zero.
        Return GenMath.PntOnLineX(PriPnt, SecPnt, GenMath.DistanceX(PriPnt, SecPnt, False) * 0.5)
    End Function

    ''' <summary>
    ''' Function to find the index in the array for the first match 
    ''' </summary>
    ''' <param name="ChkPnt">Check to find</param>
    ''' <param name="ChkPts">Array of PointX to check</param>
    ''' <param name="PreSrt">True if the array is already sorted in X/Y</param>
    ''' <param name="ConElv">True if elevations are to be check</param>
    ''' <param name="BegPos">Optional starting index</param>
    ''' <param name="EndPos">Optional ending index</param>
    ''' <returns>Returns the index of the first match and -1 if it does not exist</returns>
    Public Function PntArrIndexX(ByVal ChkPnt As PointX,
                                 ByVal ChkPts() As PointX,
                                 ByVal PreSrt As Boolean,
                                 ByVal ConElv As Boolean,
                                 Optional ByVal BegPos As Long = -1,
                                 Optional ByVal EndPos As Long = -1) As Long
        PntArrIndexX = -1

        Dim LowInd As Long = LBound(ChkPts)
        Dim HghInd As Long = UBound(ChkPts)
        Dim MidInd As Long
        Dim AscOrd As Long

        'Making search positions adjustable
        If BegPos > -1 Then LowInd = BegPos
        If EndPos > -1 Then HghInd = EndPos

        If PreSrt Then 'Perform a binary search
            ' The scan direction comes from comparing the X of the two end entries. CLng(True) is
            ' -1, so AscOrd is 0 for ascending X and -1 for descending. Equal end X values count
            ' as ascending.
            AscOrd = CLng((CBool(ChkPts(LowInd).X > ChkPts(HghInd).X)))
            ' If no X match is found, the result stays at -1.
            PntArrIndexX = -1

            Do
                ' Only X is compared during the search, so the array must be sorted by X for this
                ' branch to find anything.
                MidInd = (LowInd + HghInd) \ 2

                If Math.Abs(ChkPts(MidInd).X - ChkPnt.X) < 0.00000001 Then
                    ' Once an X matches, the remaining range is scanned linearly with elevations
                    ' ignored, whatever ConElv was passed. The bounds have only moved past entries
                    ' with smaller or larger X, so all equal X entries are still in range.
                    PntArrIndexX = PntArrIndexX(ChkPnt, ChkPts, False, False, LowInd, HghInd)
                    Exit Do
                ElseIf CLng((CBool(ChkPts(MidInd).X < ChkPnt.X))) Xor AscOrd Then
                    LowInd = MidInd + 1
                Else
                    HghInd = MidInd - 1
                End If
            Loop While LowInd <= HghInd
        Else 'Otherwise just cycle through the list
            For LooInd As Long = LowInd To HghInd
                If GenMath.PntEqualX(ChkPts(LooInd), ChkPnt, ConElv, 1.0E-08) Then
                    PntArrIndexX = LooInd
                    Exit For
                End If
            Next LooInd
        End If
    End Function 'PntArrIndexX

    ''' <summary>
    ''' Function to create a PointX rounded to the desire number of significant figures
    ''' </summary>
    ''' <param name="OrgPnt">Point to round</param>
    ''' <param name="NumDec">Number of decimal places</param>
    ''' <returns>Returns a new PointX with the rounded values</returns>
    Public Function RoundedX(ByVal OrgPnt As PointX, Optional ByVal NumDec As Integer = 2) As PointX
        ' Math.Round uses banker's rounding by default, so exact midpoints go to the even digit.
        ' For example, 0.125 becomes 0.12.
        Dim LclXVl As Double = System.Math.Round(OrgPnt.X, NumDec)
        Dim LclYVl As Double = System.Math.Round(OrgPnt.Y, NumDec)
        Dim LclZVl As Double = System.Math.Round(OrgPnt.Z, NumDec)

        RoundedX = New PointX(LclXVl, LclYVl, LclZVl)
    End Function

    ''' <summary>
    ''' Function to calculate the area of the polygon that the points make up. 
    ''' </summary>
    ''' <param name="ChkLst">List of points to check</param>
    ''' <returns>Area is positive if the points are in a clockwise direction. Negative if points are in a counter-clockwise direction</returns>
    ''' <remarks></remarks>
    Public Function AreaX(ByVal ChkLst As List(Of PointX)) As Double
        AreaX = 0.0

        ' Fewer than three points give zero area.
        If ChkLst.Count >= 3 Then
            ' This copy keeps the caller's list unchanged.
            Dim LooLst As List(Of PointX) = New List(Of PointX)(ChkLst.ToArray)

            'Method breaks down if the first and last point are the same
            If GenMath.PntEqualX(LooLst(LooLst.Count - 1), LooLst(0), False, 1.0E-08) Then
                LooLst.RemoveAt(LooLst.Count - 1)
            End If

            Dim NxtInd As Integer

            For CurInd As Integer = 0 To LooLst.Count - 1
                ' The last point pairs with the first to close the ring.
                NxtInd = IIf(CurInd < LooLst.Count - 1, CurInd + 1, 0)
                ' Trapezoid form of the shoelace sum, using X and Y only. Example: (0,0), (0,1),
                ' (2,1), (2,0) gives +2, which means clockwise.
                AreaX += (LooLst(NxtInd).X - LooLst(CurInd).X) *
                    (LooLst(NxtInd).Y + LooLst(CurInd).Y) / 2.0
            Next CurInd
        End If
    End Function 'AreaX

    ''' <summary>
    ''' Function to find the centroid of a list of 2D coordinates
    ''' </summary>
    ''' <param name="ChkLst">List of PointX whose centroid is to be determine</param>
    ''' <param name="CalMth">Method to use to find the centroid. The standard one which strips out any 3rd dimension and averages it.</param>
    ''' <returns>Returns centroid of the list of points. If there is only one point then it is the point. If there is two points then it is the midpoint</returns>
    ''' <remarks>If no point list means the list is empty - therefore the function Centroid should not be called with an empty list</remarks>
    Public Function CentroidX(ByVal ChkLst As List(Of PointX),
                              Optional ByVal CalMth As GenShared.CentroidMethod = GenShared.CentroidMethod.Standard) As PointX
        ' An empty list returns Nothing.
        CentroidX = Nothing

        If ChkLst.Count > 0 Then
            Dim LooLst As List(Of PointX) = New List(Of PointX)(ChkLst.ToArray)

            'Centroid is easy if only one point which is also the centroid
            If LooLst.Count = 1 Then
                CentroidX = LooLst(0)
            ElseIf LooLst.Count = 2 Then
                CentroidX = HalfWayToX(LooLst(0), LooLst(1))
            Else
                ' Extents come from the unmodified list. A closing point repeats the first, so it
                ' cannot change the bounds.
                Dim LclExt As GenExtents.Extents = Extents(ChkLst)

                'Method breaks down if the first and last point are the same
                If GenMath.PntEqualX(LooLst(LooLst.Count - 1), LooLst(0), False, 1.0E-08) Then
                    LooLst.RemoveAt(LooLst.Count - 1)
                End If

                ' Any method not listed leaves the result as Nothing.
                Select Case CalMth
                    Case GenShared.CentroidMethod.Average 'Averaging option
                        'Find the total X, Y and Z
                        Dim TotY As Double
                        Dim TotX As Double
                        Dim TotZ As Double
                        ' The closing point has already been removed, so the first point is not
                        ' counted twice. For example, a closed square of five entries averages
                        ' four points.
                        For Each ThrPnt As PointX In LooLst
                            TotY += ThrPnt.Y
                            TotX += ThrPnt.X
                            TotZ += ThrPnt.Z
                        Next ThrPnt

                        'Find the average
                        Dim CenY As Double = TotY / GenInteger.ToDouble(LooLst.Count)
                        Dim CenX As Double = TotX / GenInteger.ToDouble(LooLst.Count)
                        Dim CenZ As Double = TotZ / GenInteger.ToDouble(LooLst.Count)

                        CentroidX = New PointX(CenX, CenY, CenZ)
                    Case GenShared.CentroidMethod.Median 'Median option
                        Dim YsVal As New List(Of Double)
                        Dim XsVal As New List(Of Double)
                        Dim ZsVal As New List(Of Double)
                        For Each ThrPnt As PointX In LooLst
                            YsVal.Add(ThrPnt.Y)
                            XsVal.Add(ThrPnt.X)
                            ZsVal.Add(ThrPnt.Z)
                        Next ThrPnt

                        'Find the median
                        Dim CenY As Double = GenDouble.Median(YsVal)
                        Dim CenX As Double = GenDouble.Median(XsVal)
                        Dim CenZ As Double = GenDouble.Median(ZsVal)

                        CentroidX = New PointX(CenX, CenY, CenZ)
                    Case GenShared.CentroidMethod.Standard 'Standard shoelace algorithm
                        'for points
                        Dim NewLst As New List(Of PointX)
                        For Each ThrPnt As PointX In LooLst
                            ' Working relative to the minimum corner keeps the cross products
                            ' small when coordinates are large.
                            Dim NewX As Double = ThrPnt.X - LclExt.MinPoint.X
                            Dim NewY As Double = ThrPnt.Y - LclExt.MinPoint.Y
                            Dim NewZ As Double = ThrPnt.Z - LclExt.MinPoint.Z

                            NewLst.Add(New PointX(NewX, NewY, NewZ))
                        Next ThrPnt

                        ' Area is taken from the original list because AreaX drops a closing point
                        ' itself. Collinear points give zero area, and the divisions below then
                        ' give NaN or infinity instead of raising an error.
                        Dim TotAre As Double = AreaX(ChkLst)
                        LooLst = New List(Of PointX)(NewLst.ToArray)
                        Dim CenX As Double
                        Dim CenY As Double
                        Dim CenZ As Double

                        For CurInd As Integer = 0 To LooLst.Count - 1
                            Dim SecInd As UInteger = IIf(CurInd < LooLst.Count - 1, CurInd + 1, 0)
                            Dim OveFac As Double = LooLst(CurInd).X * LooLst(SecInd).Y -
                                                   LooLst(SecInd).X * LooLst(CurInd).Y
                            CenX += (LooLst(CurInd).X + LooLst(SecInd).X) * OveFac
                            CenY += (LooLst(CurInd).Y + LooLst(SecInd).Y) * OveFac
                            ' Z is averaged with the same signed segment weights as X and Y.
                            CenZ += (LooLst(CurInd).Z + LooLst(SecInd).Z) * OveFac
                        Next CurInd

                        'Now that we have all the values it can be finalized
                        CenY /= 6 * TotAre
                        CenX /= 6 * TotAre
                        CenZ /= 6 * TotAre

                        'It could be negative because its clockwise and we want it counterclockwise - therefore we need to revert it
                        If CenX < 0 Then
                            CenY = -CenY
                            CenX = -CenX
                            CenZ = -CenZ
                        End If

                        'Add the base elevations
                        CenY += LclExt.MinPoint.Y
                        CenX += LclExt.MinPoint.X
                        CenZ += LclExt.MinPoint.Z

                        CentroidX = New PointX(CenX, CenY, CenZ)
                    Case GenShared.CentroidMethod.HalfExtents 'Method 1
                        CentroidX = GenExtents.Center(LclExt)
                    Case GenShared.CentroidMethod.AlwaysInside 'Method 2
                        Dim LowCen As PointX = GenExtents.Center(LclExt)
                        ' Points on the edge count as inside, so a box centre on the boundary is
                        ' kept.
                        If Not GenMath.PntInPoly(LowCen, LclExt, ChkLst, True) Then
                            ' Intersects only walks consecutive pairs, so the list must be closed
                            ' for the last-to-first edge to be tested.
                            LooLst = Closed(LooLst, True, 1.0E-08) 'Close for the rest of this component

                            'Now determine the two points for all intersects of the extents left and right lines
                            Dim InsLst As List(Of PointX)
                            ' These ends sit on the left and right sides of the bounding box,
                            ' level with its centre.
                            Dim LefPnt As New PointX(LowCen.X - GenExtents.Width(LclExt) * 0.5, LowCen.Y, LowCen.Z)
                            Dim RitPnt As New PointX(LowCen.X + GenExtents.Width(LclExt) * 0.5, LowCen.Y, LowCen.Z)
                            InsLst = Intersects(LooLst, LowCen, LefPnt)
                            If InsLst.Count <> 2 Then InsLst = Intersects(LooLst, LowCen, RitPnt)

                            ' If neither direction gives exactly two crossings, the box centre is
                            ' kept even though it lies outside.
                            If InsLst.Count = 2 Then
                                LowCen = HalfWayToX(InsLst(0), InsLst(1))
                            End If
                        End If

                        ' Elevation is always zero for this method, including when the box centre
                        ' was already inside.
                        CentroidX = New PointX(LowCen.X, LowCen.Y, 0.0) 'In case the poly intersects the line at face 
                End Select
            End If
        End If
    End Function 'Centroid

    ''' <summary>
    ''' Function to close a list of points following a given set of criteria
    ''' </summary>
    ''' <param name="ChkLst">List of points to check</param>
    ''' <param name="SetCls">Arguement to determine if it should be open or closed. True to close the list and False to open the list</param>
    ''' <param name="ErrDis">Error distance used to determine if the points are the same</param>
    ''' <returns>Returns a list of points on the criteria that is set</returns>
    ''' <remarks>If closing, it closes the loop and if opening, the first and last point are ensure that they are no longer the same</remarks>
    Public Function Closed(ByVal ChkLst As List(Of PointX),
                           ByVal SetCls As Boolean,
                           Optional ByVal ErrDis As Double = 0.00000001) As List(Of PointX)
        Closed = New List(Of PointX)(ChkLst.ToArray)

        If SetCls Then 'Want to close
            ' Closing and opening compare in 2D with ErrDis. Opening removes only one trailing
            ' repeat. An empty list throws in First or Last.
            If Not GenMath.PntEqualX(Last(Closed), First(Closed), False, ErrDis) Then _
                Closed.Add(Closed.Item(0))
        ElseIf Not SetCls AndAlso GenMath.PntEqualX(Last(Closed), First(Closed), False, ErrDis) Then
            Closed.RemoveAt(Closed.Count - 1)
        End If
    End Function 'Closed

    ''' <summary>
    ''' Function to determine if the given point exists in the set of points
    ''' </summary>
    ''' <param name="PntLst">Collection to check</param>
    ''' <param name="ChkPnt">Point to look for</param>
    ''' <param name="FuzVal">Supported distance that makes them the same</param>
    ''' <returns>Returns True if it exists and False if it doesn't</returns>
    Public Function ContainsX(ByVal PntLst As List(Of PointX),
                            ByVal ChkPnt As PointX,
                            ByVal FuzVal As Double) As Boolean
        ContainsX = False
        For IndPos As Integer = 0 To PntLst.Count - 1
            ' Each axis, Z included, must differ by strictly less than FuzVal, so a FuzVal of 0
            ' never matches.
            If System.Math.Abs(PntLst(IndPos).X - ChkPnt.X) < FuzVal AndAlso
               System.Math.Abs(PntLst(IndPos).Y - ChkPnt.Y) < FuzVal AndAlso
               System.Math.Abs(PntLst(IndPos).Z - ChkPnt.Z) < FuzVal Then
                ContainsX = True
                Exit For
            End If
        Next
    End Function 'Contains

    ''' <summary>
    ''' Function to determine which of the secondary points are in the primary list of points
    ''' </summary>
    ''' <param name="PriLst">First set of points</param>
    ''' <param name="SecLst">Second set of points</param>
    ''' <returns>Returns a list of points that are both in primary and secondary lists. Returns an empty list if there are no shared points</returns>
    ''' <remark>Uses default error distance of 0.00000001</remark>
    Public Function ContainsX(ByVal PriLst As List(Of PointX), ByVal SecLst As List(Of PointX)) As List(Of PointX)
        ContainsX = New List(Of PointX)

        For Each ChkPnt As PointX In PriLst
            ' Results follow PriLst order, and repeats in PriLst are kept.
            If ContainsX(SecLst, ChkPnt, 1.0E-08) Then ContainsX.Add(ChkPnt)
        Next
    End Function

    ''' <summary>
    ''' Function to determine if a loop is oriented in a clockwise direction(easy, hard to do for three dimension)
    ''' </summary>
    ''' <param name="PntLst">List of points to check</param>
    ''' <returns>Returns True of the loop is oriented clockwise, false if counter clockwise</returns>
    ''' <remarks></remarks>
    Public Function ClockwiseX(ByVal PntLst As List(Of PointX)) As Boolean
        ' Degenerate input with zero area, including fewer than three points, reports False, the
        ' same as counter-clockwise.
        Return AreaX(PntLst) > 0.0
    End Function

    ''' <summary>
    ''' Function to add points between points if the distance between them is greater than the target distance because they are too far apart
    ''' </summary>
    ''' <param name="ChkLst">One list of 3D points</param>
    ''' <param name="TarDis">Target distance serving as the upper limit where points should be inserted, ensuring they are at most twice this distance apart.</param>
    ''' <returns></returns>
    ''' <remarks>Elevation information will be used</remarks>
    Public Function Densified(ByVal ChkLst As List(Of PointX), ByVal TarDis As Double) As List(Of PointX)
        Densified = New List(Of PointX)
        ' An empty list throws here.
        Densified.Add(First(ChkLst)) 'First point should always be added

        For Each ThrPnt As PointX In ChkLst.Skip(1)
            ' Gaps are measured in plan only, without elevation.
            Dim AdjDis As Double = GenMath.DistanceX(Last(Densified), ThrPnt, False)

            ' Example: a gap of 25 with TarDis 10 exceeds 20, so NumPts is 2, the step is 12.5,
            ' and one point is inserted. A gap of 15 gets nothing.
            If AdjDis > TarDis * 2.0 Then
                ' TarDis must be positive. With zero, any nonzero gap divides to infinity, and
                ' converting that to Integer throws an OverflowException.
                Dim NumPts As Integer = Math.Floor(AdjDis / TarDis)
                Dim AddVal As Double = AdjDis / GenInteger.ToDouble(NumPts)
                ' The start is captured before inserting, because Last moves with each added
                ' point.
                Dim BegPnt As PointX = Last(Densified)

                For StpInd As Integer = 1 To NumPts - 1
                    Densified.Add(GenMath.PntOnLineX(BegPnt, ThrPnt, AddVal * StpInd))
                Next StpInd
            End If

            Densified.Add(ThrPnt)
        Next ThrPnt

        If Not Last(Densified).Equals(Last(ChkLst)) Then Densified.Add(Last(ChkLst)) 'Last point should always be added
    End Function 'Densify

    ''' <summary>
    ''' Function to check if a point is enclosed within the boundary of polygon
    ''' </summary>
    ''' <param name="BndPts">Points of the boundary polygon</param>
    ''' <param name="ChkPnt">Point to check if within boundary</param>
    ''' <returns>Returns true if it is enclosed and False if it's not</returns>
    Public Function EnclosesX(ByVal BndPts As List(Of PointX), ByVal ChkPnt As PointX) As Boolean
        EnclosesX = False
        ' A point within 0.0001 of any vertex on every axis, Z included, is reported as not
        ' enclosed. Points lying on an edge away from a vertex are not caught here.
        If Not ContainsX(BndPts, ChkPnt, 0.0001) Then 'Check is not on a Boundary
            ' Starting from the last index tests the closing edge. A repeated closing point forms
            ' a zero-length edge that never counts, so open and closed lists give the same result.
            Dim PrvInd As Integer = BndPts.Count - 1
            For CurInd As Integer = 0 To BndPts.Count - 1
                ' An edge is counted only when one end is strictly below the point's Y and the
                ' other is at or above it. A vertex lying on the ray is therefore counted once,
                ' and the divisor below is never zero.
                If BndPts(CurInd).Y < ChkPnt.Y AndAlso BndPts(PrvInd).Y >= ChkPnt.Y OrElse
                    BndPts(PrvInd).Y < ChkPnt.Y AndAlso BndPts(CurInd).Y >= ChkPnt.Y Then
                    ' This is the X where the edge crosses the point's Y. Each crossing left of
                    ' the point toggles the result (even-odd rule).
                    If BndPts(CurInd).X + (ChkPnt.Y - BndPts(CurInd).Y) / (BndPts(PrvInd).Y - BndPts(CurInd).Y) * (BndPts(PrvInd).X - BndPts(CurInd).X) < ChkPnt.X Then
                        EnclosesX = Not EnclosesX
                    End If
                End If
                PrvInd = CurInd
            Next
        End If
    End Function

    ''' <summary>
    ''' Function to determine if all of the secondary points are inside the given outer loop
    ''' </summary>
    ''' <param name="OutLst">Points used to form the outer loop to test in</param>
    ''' <param name="ChkLst">Points being tested to see if they are inside</param>
    ''' <returns>Returns True is all points are inside and false if any of them are not</returns>
    Public Function EnclosesX(ByVal OutLst As List(Of PointX), ByVal ChkLst As List(Of PointX)) As Boolean
        EnclosesX = True

        For Each ThrPnt As PointX In ChkLst
            ' Edge points count as outside here. An empty ChkLst returns True.
            If Not EnclosesX(OutLst, ThrPnt, False) Then
                EnclosesX = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Function to determine if the given point is within the limits of the list of points
    ''' </summary>
    ''' <param name="ChkLst">List of points which makes a perimeter</param>
    ''' <param name="ChkPnt">Point to check to see if its inside or outside</param>
    ''' <param name="CntEdg">Arguement to determine if it is inside if it lands on the edges of the perimeter</param>
    ''' <returns>If it lands inside, then it returns true, otherwise false</returns>
    Public Function EnclosesX(ByVal ChkLst As List(Of PointX), ByVal ChkPnt As PointX, ByVal CntEdg As Boolean) As Boolean
        ' Extents are rebuilt on every call, which the list overload repeats for each point.
        Return GenMath.PntInPoly(ChkPnt, Extents(ChkLst), ChkLst, CntEdg)
    End Function

    ''' <summary>
    ''' Function to get the elevations of a list of points. 
    ''' </summary>
    ''' <param name="ChkLst">List of points</param>
    ''' <returns>Returns a list of elevations in the order of the points</returns>
    Public Function ElevationsX(ByVal ChkLst As List(Of PointX)) As List(Of Double)
        ElevationsX = New List(Of Double)(ChkLst.Count)

        For Each ThrPnt As PointX In ChkLst
            ElevationsX.Add(ThrPnt.Z)
        Next
    End Function 'Elevations

    ''' <summary>
    ''' Function to turn a list of points in ExSup Extents
    ''' </summary>
    ''' <param name="ChkLst">List of points to check</param>
    ''' <returns>Returns the extents that the list of points represent</returns>
    ''' <remarks>If not can be combined, it returns empty extents</remarks>
    Public Function Extents(ByVal ChkLst As List(Of PointX)) As GenExtents.Extents
        ' An empty list returns freshly constructed extents with no points added.
        Extents = New GenExtents.Extents
        For Each ThrPnt As PointX In ChkLst
            Extents.AddPoint(ThrPnt)
        Next
    End Function 'Extents

    ''' <summary>
    ''' Function to give the first point on a list
    ''' </summary>
    ''' <param name="ChkLst">List of points to check</param>
    ''' <returns>Returns first PointX on the list</returns>
    ''' <remarks>List must have at least one entry for this to work</remarks>
    Public Function First(ByVal ChkLst As List(Of PointX)) As PointX
        ' An empty list throws ArgumentOutOfRangeException.
        Return ChkLst.Item(0)
    End Function 'First

    ''' <summary>
    ''' Function to calculate the intersects of a infinite line defined by two points going through every segment AB within the list creating a segment AI.
    ''' If the intersection of AI and AB <> 0, then the intersection is added to the list
    ''' </summary>
    ''' <param name="ChkLst">List of PointX the infinite line is going to be going through forming a segment AB</param>
    ''' <param name="PriPnt">First point that forms the infinite line to check</param>
    ''' <param name="SecPnt">Second point that forms the infinite line to check</param>
    ''' <returns>List of PointX that satified the intersection criteria</returns>
    Public Function Intersects(ByVal ChkLst As List(Of PointX), ByVal PriPnt As PointX, ByVal SecPnt As PointX) As List(Of PointX)
        Dim IntPnt As PointX = Nothing
        Intersects = New List(Of PointX)
        ' Only these result codes from PntIntDirDirX are kept; all others are discarded.
        Dim SegInt As New List(Of Integer)(New Integer() {1, 3, 4}) ' Line Offset

        ' Only consecutive pairs are tested, so the last-to-first segment is skipped unless the
        ' list is closed.
        For PntInd As Integer = 0 To ChkLst.Count - 2
            Dim IntTyp As Integer = GenMath.PntIntDirDirX(PriPnt, SecPnt, ChkLst(PntInd), ChkLst(PntInd + 1), IntPnt)
            If SegInt.Contains(IntTyp) Then
                'Adding elevation to new points that match the base it came from
                Dim RefPnt As PointX = ChkLst(PntInd)
                ' Elevation is copied only when both segment ends have exactly equal Z; otherwise
                ' the computed point is kept as returned.
                If RefPnt.Z.Equals(ChkLst(PntInd + 1).Z) Then
                    IntPnt = New PointX(IntPnt.X, IntPnt.Y, ChkLst(PntInd).Z)
                End If

                ' Duplicates are found through PointX's Equals, so a crossing at a shared vertex
                ' is dropped only when both results compare equal.
                If Not Intersects.Contains(IntPnt) Then Intersects.Add(IntPnt)
            End If
        Next
    End Function 'Intersects

    ''' <summary>
    ''' Function to return the last point in a list
    ''' </summary>
    ''' <param name="ChkLst">List of points to review</param>
    ''' <returns>Returns the last point of the list</returns>
    Public Function Last(ByVal ChkLst As List(Of PointX)) As PointX
        ' An empty list throws ArgumentOutOfRangeException.
        Return ChkLst.Item(ChkLst.Count - 1)
    End Function

    ''' <summary>
    ''' Function to make sure there are no duplicates in a list
    ''' </summary>
    ''' <param name="ChkPts">List of point to check for duplicates</param>
    ''' <param name="KepOrd">True indicates the order of items is to be the first occurance of the item in the list and false will sort based on X/Y</param>
    ''' <remarks></remarks>
    Public Sub PurgeDupsX(ByRef ChkPts As List(Of PointX), Optional ByVal KepOrd As Boolean = False)
        If ChkPts.Count > 1 Then
            'First we need to make the list
            Dim FinLst As New List(Of PointX) 'Make a new list

            If KepOrd Then 'Keep in order
                For Each ThrPnt As PointX In ChkPts
                    ' This uses PointX's own Equals, with no tolerance or rounding, and is
                    ' quadratic in list size.
                    If Not FinLst.Contains(ThrPnt) Then
                        FinLst.Add(ThrPnt)
                    End If
                Next
            Else 'Othewise sorted by X/Y
                Dim IntLst As List(Of PointX) = New List(Of PointX)(ChkPts)
                ' The sort uses X and Y only. Points sharing X and Y but differing in Z keep no
                ' guaranteed order, because List.Sort is not stable.
                IntLst.Sort(AddressOf PointXByXY)
                FinLst.Add(IntLst(0))
                Dim LooPnt As New PointX
                ' Each point is compared only with the last kept point, after rounding all three
                ' coordinates to 5 decimals. Only neighbours in sort order merge, and points 1e-5
                ' apart can survive if they round to different values.
                Dim ChkPnt As PointX = RoundedX(FinLst(0), 5)

                For Each ThrPnt As PointX In IntLst
                    LooPnt = RoundedX(ThrPnt, 5)
                    If Not LooPnt.Equals(ChkPnt) Then
                        FinLst.Add(ThrPnt)
                        ChkPnt = LooPnt
                    End If
                Next
            End If

            ' ByRef: the caller's variable is replaced by a new list. Lists of 0 or 1 point are
            ' left as they are.
            ChkPts = FinLst
        End If
    End Sub

    ''' <summary>
    ''' Sorting function to feed to sort in List Interface
    ''' </summary>
    ''' <param name="PntOne">First PointX to compare</param>
    ''' <param name="PntTwo">Second PointX to compare</param>
    ''' <returns>Returns -1 if PntOne < PntTwo and 0 if equal and 1 if Pnt1 > PntTwo</returns>
    Public Function PointXByXY(ByVal PntOne As PointX, ByVal PntTwo As PointX) As Integer
        ' Exact comparison with no tolerance; X decides first, then Y. Z is ignored.
        If (PntOne.X = PntTwo.X) AndAlso (PntOne.Y = PntTwo.Y) Then
            Return 0
        ElseIf (PntOne.X < PntTwo.X) Then
            Return -1
        ElseIf (PntOne.X = PntTwo.X) AndAlso (PntOne.Y < PntTwo.Y) Then
            Return -1
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Structure to create PointX pairs
    ''' </summary>
    ''' <remarks>Since its only two values, items one and two are used instead of PntOne and PntTwo</remarks>
    Public Structure PointXPair
        ''' <summary>
        ''' First point 
        ''' </summary>
        Public Item1 As PointX
        ''' <summary>
        ''' Second point
        ''' </summary>
        Public Item2 As PointX

        ''' <summary>
        ''' Contructor to set up the initial values
        ''' </summary>
        ''' <param name="PntOne">First point</param>
        ''' <param name="PntTwo">Second point</param>
        Public Sub New(ByVal PntOne As PointX, ByVal PntTwo As PointX)
            Item1 = PntOne
            Item2 = PntTwo
        End Sub 'New

        ''' <summary>
        ''' Calculate the 2D azimuth from first point to the second
        ''' </summary>
        ''' <returns>Returns direction in degrees</returns>
        ''' <remarks>Uses only the X and the Y components</remarks>
        Public Function Azimuth2D() As Double
            Return GenMath.AzimuthX(Item1, Item2)
        End Function 'Azimuth2D

        ''' <summary>
        ''' Function to return the 2D distance between the two points
        ''' </summary>
        ''' <returns>Returns the distance between the two points from the first point to the second pont</returns>
        Public Function Distance2D() As Double
            Return GenMath.DistanceX(Item1, Item2, False)
        End Function

        ''' <summary>
        ''' Function to return the mid-point between two points
        ''' </summary>
        ''' <returns>Returns the mid-point of the two points without any consideration of the elevations</returns>
        Public Function MidPoint() As PointX
            Return HalfWayToX(Item1, Item2)
        End Function

        ''' <summary>
        ''' Function to reverse the points in the point pair
        ''' </summary>
        ''' <returns>Returns a PntPair but with the points reversed</returns>
        Public Function Reversed() As PointXPair
            Return New PointXPair(Item2, Item1)
        End Function
    End Structure 'PntPair
End Module 'PointX Generators
