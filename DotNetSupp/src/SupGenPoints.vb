''' <summary>
''' Miscellaneous support subroutines
''' </summary>
Public Module SupGenPoints

    ''' <summary>
    ''' Creates a rectangular boundary from the two points submitted. Point sequence is: Lower-left, Upper-left, 
    ''' Upper-right, and Lower-right.
    ''' </summary>
    ''' <param name="LlcPnt"></param>
    ''' <param name="UrcPnt"></param>
    ''' <returns></returns>
    ''' <remarks>A unique Point List is constructed for each call</remarks>
    Public Function PntBoxArrayX(ByVal LlcPnt As PointX, ByVal UrcPnt As PointX) As List(Of PointX)

        ' Only X and Y are taken from the corners. The order runs lower-left, upper-left,
        ' upper-right, lower-right, which is clockwise when Y grows upward.
        PntBoxArrayX = New List(Of PointX)
        PntBoxArrayX.Add(New PointX(LlcPnt.X, LlcPnt.Y))
        PntBoxArrayX.Add(New PointX(LlcPnt.X, UrcPnt.Y))
        PntBoxArrayX.Add(New PointX(UrcPnt.X, UrcPnt.Y))
        PntBoxArrayX.Add(New PointX(UrcPnt.X, LlcPnt.Y))

    End Function

    ''' <summary>
    ''' Returns the closest point from the PntLst to ChkPnt
    ''' </summary>
    ''' <param name="ChkPnt"></param>
    ''' <param name="PntLst"></param>
    ''' <returns></returns>
    Public Function PntClosestX(ByVal ChkPnt As PointX, ByVal PntLst As List(Of PointX)) As PointX

        ' Starting at Double.MaxValue lets the first point always win. With an empty list nothing
        ' is assigned, and the function's default value is returned.
        Dim CurDis As Double = Double.MaxValue

        Dim TmpDis As Double

        For Each ObjPnt As PointX In PntLst
            TmpDis = GenMath.DistanceX(ChkPnt, ObjPnt, False)

            ' The strict comparison keeps the earliest of several equally near points.
            If TmpDis < CurDis Then
                CurDis = TmpDis
                PntClosestX = ObjPnt
            End If
        Next

    End Function

    ''' <summary>
    ''' Compares two points to check if the are equal within 1E-8 
    ''' </summary>
    ''' <param name="PriPnt"></param>
    ''' <param name="SecPnt"></param>
    ''' <param name="ConElv"></param>
    ''' <returns></returns>
    ''' <remarks>Rounds both values to 5 decimal places and then compares with an error distance of 1E-8</remarks>
    Public Function FuzzEquals(ByVal PriPnt As PointX, ByVal SecPnt As PointX, Optional ByVal ConElv As Boolean = True) As Boolean

        ' Rounding first makes the 1E-8 tolerance act as equality of the rounded values, not as a
        ' distance. For example, 1.000004 and 1.000001 both become 1.00000 and match, while
        ' 1.000004 and 1.000006 become 1.00000 and 1.00001 and do not match, even though they are
        ' closer together.
        Return GenMath.PntEqualX(RoundedX(PriPnt, 5), RoundedX(SecPnt, 5), ConElv, 0.00000001)

    End Function

    ''' <summary>
    ''' Returns a location halfway between two point
    ''' </summary>
    ''' <param name="PriPnt">First point</param>
    ''' <param name="SecPnt">Second point</param>
    ''' <returns></returns>
    Public Function HalfWayToX(ByVal PriPnt As PointX, ByVal SecPnt As PointX) As PointX

        Return GenMath.PntOnLineX(PriPnt, SecPnt, GenMath.DistanceX(PriPnt, SecPnt, False) * 0.5)

    End Function

    ''' <summary>
    ''' Returns the index positions of a point in a one-dimensional array where it lies, if any
    ''' </summary>
    ''' <param name="ChkPnt">Point to be checked</param>
    ''' <param name="ChkPts">Path for which the point could match up with one of its nodes</param>
    ''' <param name="PreSrt">Whether the array has been previously sorted in ascending order</param>
    ''' <param name="BegPos">The beginning position of the array to scan if not from beginning to end</param>
    ''' <param name="EndPos">The ending position of the array to scan if not from beginning to end</param>
    ''' <returns> Returns the position at which the point was found... Returns -1 if not found</returns>
    ''' <remarks>If not found, the function returns -1. Applicable to two-dimensional paths only</remarks>
    Public Function PntArrIndexX(ByVal ChkPnt As PointX, ByVal ChkPts As PointX(), ByVal PreSrt As Boolean,
                                 ByVal ConElv As Boolean, Optional ByVal BegPos As Long = -1,
                                 Optional ByVal EndPos As Long = -1) As Long

        Dim BegInd As Long
        Dim EndInd As Long
        Dim MdlInd As Long
        Dim RevChk As Long

        PntArrIndexX = -1

        ' An empty array makes EndInd one less than BegInd. The linear branch then returns -1
        ' straight away, while the sorted branch first reads ChkPts(BegInd) and throws
        ' IndexOutOfRangeException.
        BegInd = LBound(ChkPts)
        EndInd = UBound(ChkPts)

        ' ** If starting or ending points were given
        If BegPos > -1 Then BegInd = BegPos
        ' Only values above -1 override the bounds, so 0 is a valid explicit start or end.
        If EndPos > -1 Then EndInd = EndPos

        ' ** If the path array had been previously sorted in acsending order
        If PreSrt Then

            ' ** Determine if the array has been sorted in reverse order
            RevChk = CLng(ChkPts(BegInd).X > ChkPts(EndInd).X)

            ' ** Make assumption that the point will not be found
            PntArrIndexX = -1

            ' ** Use the binary search algorithm in searching
            Do
                ' When no X matches, the result stays at -1.
                MdlInd = (BegInd + EndInd) \ 2

                If Math.Abs(ChkPts(MdlInd).X - ChkPnt.X) < 0.00000001 Then
                    ' An X match only narrows the window. The linear scan over the remaining
                    ' window does the full point comparison, with the ConElv the caller passed.
                    ' Every entry with a matching X lies inside the window, because
                    ' the bounds only moved past smaller or larger X values.
                    PntArrIndexX = PntArrIndexX(ChkPnt, ChkPts, False, ConElv, BegInd, EndInd)
                    Exit Do
                ElseIf (CLng(ChkPts(MdlInd).X < ChkPnt.X) Xor RevChk) <> 0 Then
                    BegInd = MdlInd + 1
                Else
                    EndInd = MdlInd - 1
                End If
            Loop While BegInd <= EndInd

            ' ** If an ordered list was not given, use the linear array sort
        Else
            ' Returns the first matching index in the window; later duplicates are not reported.
            For MdlInd = BegInd To EndInd
                If GenMath.PntEqualX(ChkPts(MdlInd), ChkPnt, ConElv, 0.00000001) Then
                    PntArrIndexX = MdlInd
                    Exit For
                End If
            Next MdlInd
        End If

    End Function

    ''' <summary>
    ''' Returns the rounded X, Y, and Z values
    ''' </summary>
    ''' <param name="OrgPnt"></param>
    ''' <param name="NumDec">Number of digits to round the input values to</param>
    ''' <returns></returns>
    Public Function RoundedX(ByVal OrgPnt As PointX, Optional ByVal NumDec As Integer = 2) As PointX

        ' Math.Round on Double rounds halves to even by default, so 0.125 with two decimals gives
        ' 0.12, not 0.13.
        Return New PointX(Math.Round(OrgPnt.X, NumDec), Math.Round(OrgPnt.Y, NumDec), Math.Round(OrgPnt.Z, NumDec))

    End Function

    ''' <summary>
    ''' Returns the area of two-dimensional chain
    ''' </summary>
    ''' <param name="ChkLst">Chain of vertices</param>
    ''' <returns></returns>
    Public Function AreaX(ByVal ChkLst As List(Of PointX)) As Double

        ' ** If three or more vertices were given
        If ChkLst.Count >= 3 Then

            ' ** Generate a unique point array
            Dim TmpPts As New List(Of PointX)(ChkLst.ToArray)

            ' ** If the point list was for a closed chain, remove the final point to avoid double calculation
            If GenMath.PntEqualX(TmpPts.Item(TmpPts.Count - 1), TmpPts.Item(0), False, 0.00000001) Then TmpPts.RemoveAt(TmpPts.Count - 1)

            ' ** Determine the area by including the next vertex unless it is the last vertex and it is connected to the beginning
            Dim ChkPos As Integer
            Dim NxtPnt As Integer

            ' This is the trapezoid sum (x2 - x1) * (y2 + y1) / 2 over every edge, with the wrap
            ' to index 0 closing the ring. The sign gives orientation: the unit square
            ' (0,0),(1,0),(1,1),(0,1) gives -1 and its reverse gives +1. Fewer than three points
            ' give 0.
            For ChkPos = 0 To TmpPts.Count - 1
                NxtPnt = CInt(IIf(ChkPos < TmpPts.Count - 1, ChkPos + 1, 0))
                AreaX += (TmpPts(NxtPnt).X - TmpPts(ChkPos).X) * (TmpPts(NxtPnt).Y + TmpPts(ChkPos).Y) / 2.0
            Next ChkPos
        End If

    End Function

    ''' <summary>
    ''' Returns the centroid of a chain of two-dimensional points
    ''' </summary>
    ''' <param name="ChkLst">List of chained points</param>
    ''' <param name="CalMth">Calculation method</param>
    ''' <returns></returns>
    Public Function CentroidX(ByVal ChkLst As List(Of PointX), Optional ByVal CalMth As GenShared.CentroidMethod = GenShared.CentroidMethod.Standard) As PointX

        ' An empty list, or a CalMth outside the handled cases, falls through and returns the
        ' function's default value.
        If ChkLst.Count > 0 Then

            ' ** Generate a unique list for calculation purposes
            Dim TmpPts As New List(Of PointX)(ChkLst.ToArray)

            If TmpPts.Count = 1 Then
                Return TmpPts.Item(0)
            ElseIf TmpPts.Count = 2 Then
                Return HalfWayToX(TmpPts.Item(0), TmpPts.Item(1))
            Else

                ' Extents come from the full input; an optional closing point does not change
                ' them.
                Dim CurExt As GenExtents.Extents = SupGenPoints.Extents(ChkLst)

                ' ** Remove the last point of the closed chain to avoid double counting
                If GenMath.PntEqualX(TmpPts.Item(TmpPts.Count - 1), TmpPts.Item(0), False, 0.00000001) Then TmpPts.RemoveAt(TmpPts.Count - 1)

                ' ** Scan through the list adding up the points
                Dim SumX As Double
                Dim SumY As Double
                Dim SumZ As Double
                Dim AvgX As Double
                Dim AvgY As Double
                Dim AvgZ As Double

                Select Case CalMth

                    Case GenShared.CentroidMethod.Average
                        For Each ChkPnt As PointX In TmpPts
                            SumY += ChkPnt.Y
                            SumX += ChkPnt.X
                            SumZ += ChkPnt.Z
                        Next

                        ' The closing point was removed above, so the first vertex is not weighted
                        ' twice.
                        AvgY = SumY / CDbl(TmpPts.Count)
                        AvgX = SumX / CDbl(TmpPts.Count)
                        AvgZ = SumZ / CDbl(TmpPts.Count)

                        ' ** Just add up all the X and Y values before dividing by the number of points
                        Return New PointX(AvgX, AvgY, AvgZ)

                    Case GenShared.CentroidMethod.Median
                        Dim LstY As New List(Of Double)
                        Dim LstX As New List(Of Double)
                        Dim LstZ As New List(Of Double)

                        ' ** Rank the X, Y, and Z values and use the middle values as the center
                        For Each ChkPnt As PointX In TmpPts
                            LstY.Add(ChkPnt.Y)
                            LstX.Add(ChkPnt.X)
                            LstZ.Add(ChkPnt.Z)
                        Next

                        Return New PointX(GenDouble.Median(LstX), GenDouble.Median(LstY), GenDouble.Median(LstZ))

                    Case GenShared.CentroidMethod.Standard

                        ' ** True centroid of a polygon
                        Dim ZerLst As New List(Of PointX)
                        For Each ChkPnt As PointX In TmpPts
                            ' Shifting by the minimum corner keeps the products small for large
                            ' coordinates. It also makes every shifted coordinate non-negative,
                            ' which the sign test below depends on.
                            ZerLst.Add(New PointX(ChkPnt.X - CurExt.MinPoint.X, ChkPnt.Y - CurExt.MinPoint.Y, ChkPnt.Z - CurExt.MinPoint.Z))
                        Next

                        ' This is the signed area of the unshifted chain; the shift does not
                        ' change it.
                        Dim CurArea As Double = AreaX(ChkLst)

                        TmpPts = New List(Of PointX)(ZerLst.ToArray)

                        ' ** The reason for centering the polygon is to ease some of the calculations
                        ' ** The twisting or shifting of the points is common to polygon, not polyline
                        Dim NxtPos As UInteger
                        Dim CurXAr As Double
                        Dim SixAre As Double
                        Dim CenXFC, CenYFC, CenZFC As Double

                        For CurPos As Integer = 0 To TmpPts.Count - 1

                            ' ** Look ahead one step
                            NxtPos = CUInt(IIf(CurPos < TmpPts.Count - 1, CurPos + 1, 0))

                            ' ** Do the middle calculations
                            CurXAr = (TmpPts(CurPos).X * TmpPts(NxtPos).Y - TmpPts(NxtPos).X * TmpPts(CurPos).Y)

                            ' Each term is the sum of the edge ends times the cross product of the
                            ' shifted edge. Z is carried through the same weights.
                            CenXFC += (TmpPts(CurPos).X + TmpPts(NxtPos).X) * CurXAr
                            CenYFC += (TmpPts(CurPos).Y + TmpPts(NxtPos).Y) * CurXAr
                            CenZFC += (TmpPts(CurPos).Z + TmpPts(NxtPos).Z) * CurXAr

                        Next CurPos

                        ' ** Do the remaining calculations on center
                        SixAre = 6.0 * CurArea
                        ' AreaX is minus half the cross-product sum, so the quotient is always the
                        ' negated shifted centroid, whatever the orientation. For a simple polygon
                        ' the shifted X is not negative, so the test below restores the sign.
                        ' Worked example: the square (10,10),(11,10),(11,11),(10,11) shifts to the
                        ' origin, CurArea is -1, and CenXFC sums to 3. Then 3 / -6 = -0.5, which
                        ' is flipped to 0.5 and moved back to 10.5. A zero-area chain makes SixAre
                        ' 0, so the results become NaN or infinity.
                        CenYFC /= SixAre
                        CenXFC /= SixAre
                        CenZFC /= SixAre

                        ' ** The area obtained was negative meaning the points were probably oriented clockwise
                        If CenXFC < 0 Then

                            ' ** Correct the coordinate by reversing the signs 
                            CenXFC = -CenXFC
                            CenYFC = -CenYFC
                            CenZFC = -CenZFC
                        End If

                        ' ** Move the coordinates back to original location
                        SumY = CenYFC + CurExt.MinPoint.Y
                        ' Undo the shift applied before the sum.
                        SumX = CenXFC + CurExt.MinPoint.X
                        SumZ = CenZFC + CurExt.MinPoint.Z

                        Return New PointX(SumX, SumY, SumZ)

                    ' This is the centre of the bounding box, which can lie outside a concave
                    ' chain.
                    Case GenShared.CentroidMethod.HalfExtents
                        Return GenExtents.Center(CurExt)

                    Case GenShared.CentroidMethod.AlwaysInside
                        Dim TmpCen As PointX = GenExtents.Center(CurExt)

                        If Not GenMath.PntInPoly(TmpCen, CurExt, ChkLst, True) Then

                            ' ** Make sure the chain is closed
                            TmpPts = Closed(TmpPts, True, 0.00000001)

                            ' Half the box width reaches from the centre to the left or right box
                            ' edge, so each probe segment covers one side of the chain.
                            Dim CorPtA As New PointX(TmpCen.X - GenExtents.Width(CurExt) * 0.5, TmpCen.Y, TmpCen.Z)
                            Dim CorPtB As New PointX(TmpCen.X + GenExtents.Width(CurExt) * 0.5, TmpCen.Y, TmpCen.Z)

                            ' Intersects only tests consecutive pairs, which is why the chain was
                            ' closed again just above. Without that, the last edge would be
                            ' missed.
                            Dim IntLst As List(Of PointX) = SupGenPoints.Intersects(TmpPts, TmpCen, CorPtA)

                            ' ** Make sure a horizontal line drawn at the center bisects the area once
                            If IntLst.Count <> 2 Then
                                IntLst = SupGenPoints.Intersects(TmpPts, TmpCen, CorPtB)
                            End If

                            ' If neither side gives exactly two crossings, the box centre is
                            ' returned unchanged.
                            If IntLst.Count = 2 Then
                                TmpCen = SupGenPoints.HalfWayToX(IntLst.Item(0), IntLst.Item(1))
                            End If

                        End If

                        ' Z is always 0 in this mode, whatever the input elevations.
                        Return New PointX(TmpCen.X, TmpCen.Y, 0.0)

                End Select

            End If
        End If

    End Function

    ''' <summary>
    ''' Returns a list of points representing the closed polygon
    ''' </summary>
    ''' <param name="ChkLst">List of points</param>
    ''' <param name="SetCls">Whether polyline is supposed to be closed or open</param>
    ''' <param name="ErrDis">Maximum distance for two points to be considered the same</param>
    ''' <returns></returns>
    ''' <remarks>A new list is always returned</remarks>
    Public Function Closed(ByVal ChkLst As List(Of PointX), ByVal SetCls As Boolean, Optional ByVal ErrDis As Double = 0.00000001) As List(Of PointX)

        ' A copy is made so the caller's list is never altered. An empty list throws on Last.
        Closed = New List(Of PointX)(ChkLst.ToArray)
        If SetCls Then
            If Not GenMath.PntEqualX(Last(Closed), First(Closed), False, ErrDis) Then Closed.Add(Closed.Item(0))
        ElseIf Not SetCls AndAlso GenMath.PntEqualX(Last(Closed), First(Closed), False, ErrDis) Then
            ' Only one trailing duplicate is removed. A one-point list counts as closed, so this
            ' branch returns it empty.
            Closed.RemoveAt(Closed.Count - 1)
        End If

    End Function

    ''' <summary>
    ''' Checks if a point list contains a particular point
    ''' </summary>
    ''' <param name="PntLst">Point list to be checked</param>
    ''' <param name="ChkPnt">Point to find</param>
    ''' <param name="FuzVal">Maximum difference allowed for each coordinate</param>
    ''' <returns></returns>
    Public Function ContainsX(ByVal PntLst As List(Of PointX), ByVal ChkPnt As PointX, ByVal FuzVal As Double) As Boolean

        For ChkPos As Integer = 0 To PntLst.Count - 1
            Dim CurPnt As PointX = PntLst(ChkPos)
            ' Each coordinate, Z included, must differ by strictly less than FuzVal, so a FuzVal
            ' of 0 never matches. An empty list gives False.
            If Math.Abs(CurPnt.X - ChkPnt.X) < FuzVal AndAlso Math.Abs(CurPnt.Y - ChkPnt.Y) < FuzVal AndAlso Math.Abs(CurPnt.Z - ChkPnt.Z) < FuzVal Then Return True
        Next ChkPos

    End Function

    ''' <summary>
    ''' Returns the common points between two lists
    ''' </summary>
    ''' <param name="PriLst">First list</param>
    ''' <param name="SecLst">Second list</param>
    ''' <returns></returns>
    Public Function ContainsX(ByVal PriLst As List(Of PointX), ByVal SecLst As List(Of PointX)) As List(Of PointX)

        ContainsX = New List(Of PointX)

        ' ** Goes through the primary list to check for matches with the secondary list
        For Each ChkPnt As PointX In PriLst
            ' Points repeated in PriLst are reported once per occurrence, in PriLst order.
            If ContainsX(SecLst, ChkPnt, 0.00000001) Then
                ContainsX.Add(ChkPnt)
            End If
        Next ChkPnt

    End Function

    ''' <summary>
    ''' Checks if a two-dimensional chain is oriented clockwise
    ''' </summary>
    ''' <param name="PntLst">Points chain to be checked</param>
    ''' <returns></returns>
    Public Function ClockwiseX(ByVal PntLst As List(Of PointX)) As Boolean

        ' A positive AreaX means clockwise with Y up. Chains with fewer than three points, or with
        ' zero area, report False.
        Return AreaX(PntLst) > 0.0

    End Function

    ''' <summary>
    ''' Returns a densified chain or array of points or a specified increment
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="TarDis"></param>
    ''' <returns></returns>
    Public Function Densified(ByVal ChkLst As List(Of PointX), ByVal TarDis As Double) As List(Of PointX)

        ' An empty ChkLst throws here.
        Densified = New List(Of PointX) From {
            First(ChkLst)
        }

        ' ** Go through the Points in PUpdat to try densifying the chain
        Dim TotLen As Double
        Dim NumInc As Integer
        Dim EquLen As Double

        For Each ChkPnt As PointX In ChkLst.GetRange(1, ChkLst.Count - 1)

            ' ** Determine the length of the current chain
            TotLen = GenMath.DistanceX(Last(Densified), ChkPnt, False)

            ' ** Only include intermediate points if the vertex is more than the target distance from each other
            If TotLen > TarDis * 2.0 Then
                ' Worked example: TotLen 10 and TarDis 3 give NumInc 3 and EquLen about 3.333, so
                ' the spacing is never below TarDis. Segments up to twice TarDis are left as they
                ' are.
                NumInc = CInt(Math.Floor(TotLen / TarDis))
                EquLen = TotLen / GenInteger.ToDouble(NumInc)

                ' ** Add in the intermediate points
                Dim BegPnt As PointX = Last(Densified)
                For CurDis As Double = EquLen To TotLen - EquLen * 0.5 Step EquLen
                    Densified.Add(GenMath.PntOnLineX(BegPnt, ChkPnt, CurDis))
                Next CurDis
            End If

            ' ** Add the next point from PUpdat
            Densified.Add(ChkPnt)

        Next ChkPnt

        ' ** Make sure the last point is entered into the points sequence
        If Not Last(Densified).Equals(Last(ChkLst)) Then Densified.Add(Last(ChkLst))

    End Function

    ''' <summary>
    ''' Checks whether the secondary point lies within the boundaries of the primary list
    ''' </summary>
    ''' <param name="BndPts">List of points representing the boundaries lines</param>
    ''' <param name="ChkPnt">Point to be checked</param>
    ''' <returns></returns>
    Public Function EnclosesX(ByVal BndPts As List(Of PointX), ByVal ChkPnt As PointX) As Boolean

        ' ** If the input point is on any of the vertices of the perimeter, exit immediately
        EnclosesX = False
        ' The tolerance of 0.0001 applies to X, Y and Z, and a point on a vertex is reported as
        ' outside.
        If ContainsX(BndPts, ChkPnt, 0.0001) Then Exit Function

        ' ** Determine if a point is on a particular side relative to the set of lines
        Dim PrePnt As Integer = BndPts.Count - 1
        ' PrePnt starts at the last index so the edge from the last point back to the first is
        ' tested. An explicit closing point only adds a zero-length edge, which never straddles.
        For CurPnt As Integer = 0 To BndPts.Count - 1
            ' This is an even-odd ray cast to the left of ChkPnt. The half-open Y test counts a
            ' vertex on the ray once and guarantees the two Y values differ, so the division never
            ' divides by zero. AndAlso skips the division for edges that do not straddle.
            If (BndPts(CurPnt).Y < ChkPnt.Y AndAlso BndPts(PrePnt).Y >= ChkPnt.Y OrElse BndPts(PrePnt).Y < ChkPnt.Y AndAlso BndPts(CurPnt).Y >= ChkPnt.Y) AndAlso BndPts(CurPnt).X + (ChkPnt.Y - BndPts(CurPnt).Y) / (BndPts(PrePnt).Y - BndPts(CurPnt).Y) * (BndPts(PrePnt).X - BndPts(CurPnt).X) < ChkPnt.X Then
                EnclosesX = Not EnclosesX
            End If
            PrePnt = CurPnt
        Next CurPnt

    End Function

    ''' <summary>
    ''' Checks if the boundary lines of the primary list encloses the secondary list
    ''' </summary>
    ''' <param name="OutLst">Primary list</param>
    ''' <param name="ChkLst">Secondary list</param>
    ''' <returns></returns>
    Public Function EnclosesX(ByVal OutLst As List(Of PointX), ByVal ChkLst As List(Of PointX)) As Boolean

        ' ** Scan through the secondary list looking for elements not contained in the primary list
        EnclosesX = True
        ' An empty ChkLst gives True. Each point goes through the PntInPoly overload with CntEdg
        ' False, not through the ray-cast overload.
        For Each CurPnt As PointX In ChkLst
            If Not EnclosesX(OutLst, CurPnt, False) Then
                EnclosesX = False : Exit For
            End If
        Next CurPnt

    End Function

    ''' <summary>
    ''' Checks if the given point lies inside the boundaries of the list of points
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <param name="ChkPnt">Point to be checked</param>
    ''' <returns></returns>
    Public Function EnclosesX(ByVal ChkLst As List(Of PointX), ByVal ChkPnt As PointX, ByVal CntEdg As Boolean) As Boolean

        ' Extents are rebuilt on every call, so checking many points against one boundary repeats
        ' that work.
        Return GenMath.PntInPoly(ChkPnt, Extents(ChkLst), ChkLst, CntEdg)

    End Function

    ''' <summary>
    ''' Returns the list of elevations from points list
    ''' </summary>
    ''' <param name="ChkLst">List of points</param>
    ''' <returns></returns>
    Public Function ElevationsX(ByVal ChkLst As List(Of PointX)) As List(Of Double)

        ' ** Set the list limit to the count of the input array
        ElevationsX = New List(Of Double)(ChkLst.Count)

        ' ** Do the various calculations
        For Each ChkPnt As PointX In ChkLst
            ElevationsX.Add(ChkPnt.Z)
        Next ChkPnt

    End Function

    ''' <summary>
    ''' Returns the extents and elevations rangeof a list of points
    ''' </summary>
    ''' <param name="ChkLst"></param>
    ''' <returns></returns>
    Public Function Extents(ByVal ChkLst As List(Of PointX)) As GenExtents.Extents

        ' An empty list yields a fresh Extents with no points added.
        Extents = New GenExtents.Extents

        For Each ChkPnt As PointX In ChkLst
            Extents.AddPoint(ChkPnt)
        Next ChkPnt

    End Function

    ''' <summary>
    ''' Returns the first point in a one or two-dimensional chain of points
    ''' </summary>
    ''' <param name="ChkLst">Chain of points to be checked</param>
    ''' <returns></returns>
    Public Function First(ByVal ChkLst As List(Of PointX)) As PointX

        ' Throws ArgumentOutOfRangeException on an empty list, as Last does.
        Return ChkLst.Item(0)

    End Function

    ''' <summary>
    ''' Returns a list of points from where a boundary closed-chain intersects a given line
    ''' </summary>
    ''' <param name="ChkLst">Boundaries closed-chain of points to be checked against</param>
    ''' <param name="PriPnt">First point of a two-point segment to be the check line</param>
    ''' <param name="SecPnt">Second point of a two-point segment to be the check line</param>
    ''' <returns></returns>
    ''' <remarks>The list will have zero, one, or two elements in it</remarks>
    Public Function Intersects(ByVal ChkLst As List(Of PointX), ByVal PriPnt As PointX, ByVal SecPnt As PointX) As List(Of PointX)

        ' Only consecutive pairs are tested, so the closing edge is included only when the chain
        ' repeats its first point at the end.
        Intersects = New List(Of PointX)

        ' ** Chase the given line along the boundary chain.
        Dim IntPnt As PointX
        Dim ActPos As Integer
        Dim IntCod As Integer

        ' ** Intersection codes
        Dim AllInt As New List(Of Integer) From {
            1, 3, 4
        }

        ' ** Go down the list looking for intersections with the boundary chain
        For ChkPos As Integer = 0 To ChkLst.Count - 2

            ' ** For segments that partially intersect (extended), get the actual point
            IntCod = GenMath.PntIntDirDirX(PriPnt, SecPnt, ChkLst.Item(ChkPos), ChkLst.Item(ChkPos + 1), IntPnt)

            ' ** Only take exact intersections or partial intersect within segment
            If AllInt.Contains(IntCod) Then

                ' ** If the two end points have the same Z value for prior and current vertex, 
                ' ** use the Z value instead of the interpolated Z value
                If ChkLst.Item(ChkPos).Z.Equals(ChkLst.Item(ChkPos + 1).Z) Then
                    ' Z.Equals is an exact comparison. Only an edge with identical end elevations
                    ' replaces the Z in IntPnt with that elevation.
                    IntPnt = New PointX(IntPnt.X, IntPnt.Y, ChkLst.Item(ChkPos).Z)
                End If

                ' ** Make sure the point is not already in the list
                If Not Intersects.Contains(IntPnt) Then Intersects.Add(IntPnt)
            End If
        Next ChkPos

    End Function

    ''' <summary>
    ''' Returns the last point in a one or two-dimensional chain of points
    ''' </summary>
    ''' <param name="ChkLst">Chain of points to be checked</param>
    ''' <returns></returns>
    Public Function Last(ByVal ChkLst As List(Of PointX)) As PointX

        Return ChkLst.Item(ChkLst.Count - 1)

    End Function

    ''' <summary>
    ''' Purges the list of points of any duplicates and re-orders them in ascending order
    ''' </summary>
    ''' <param name="ChkPts">Points list to be checked and purged</param>
    ''' <param name="KepOrd">Whether the original sequence of the entries should be retained</param>
    ''' <remarks>Compares points rounded to 5 decimal places to determine point equality</remarks>
    Public Sub PurgeDupsX(ByRef ChkPts As List(Of PointX), Optional ByVal KepOrd As Boolean = False)

        ' ** Make sure more than one point was given
        If ChkPts.Count > 1 Then

            ' ** Put together a private list
            Dim TmpLst As New List(Of PointX)

            ' ** Keep original sequence of elements if requested
            If KepOrd Then
                ' Lists of zero or one point are left untouched. Otherwise the caller's variable
                ' is pointed at a new list, and the original list object is not changed.
                For Each TmpPnt As PointX In ChkPts
                    ' This branch compares whole points with List.Contains, not rounded values,
                    ' and keeps the first occurrence of each.
                    If Not TmpLst.Contains(TmpPnt) Then TmpLst.Add(TmpPnt)
                Next
            Else

                ' ** Order the point array in ascending order using X
                Dim SrtLst As New List(Of PointX)(ChkPts)
                ' Each point is only compared with the last one kept, so sorting by rounded X then
                ' Y is what brings near-duplicates next to each other.
                SrtLst.Sort(Function(PntOne As PointX, PntTwo As PointX) PointXByXY(RoundedX(PntOne, 5), RoundedX(PntTwo, 5)))

                ' ** Point to be checked against for duplication and its rounded off equivalent
                TmpLst.Add(SrtLst.Item(0))
                ' The first sorted point is added here and met again as the loop's first item,
                ' where it equals ComRnd and is skipped.
                Dim NxtRnd As New PointX, ComRnd As PointX = RoundedX(TmpLst.Item(0), 5)

                ' ** Check each point against the last point kept
                For Each ChkPnt As PointX In SrtLst
                    NxtRnd = RoundedX(ChkPnt, 5)
                    If Not NxtRnd.Equals(ComRnd) Then
                        TmpLst.Add(ChkPnt)
                        ComRnd = NxtRnd
                    End If
                Next ChkPnt
            End If

            ' ** Reassign the original list to the purged one
            ChkPts = TmpLst
        End If

    End Sub

    ''' <summary>
    ''' Sort comparer routine. Key order is X-Y
    ''' </summary>
    ''' <param name="PntOne"></param>
    ''' <param name="PntTwo"></param>
    ''' <returns></returns>
    Public Function PointXByXY(ByVal PntOne As PointX, ByVal PntTwo As PointX) As Integer

        ' Z is ignored, so points differing only in Z compare as 0.
        If PntOne.X = PntTwo.X AndAlso PntOne.Y = PntTwo.Y Then Return 0
        If PntOne.X < PntTwo.X Then
            Return -1
        ElseIf PntOne.X = PntTwo.X AndAlso PntOne.Y < PntTwo.Y Then
            Return -1
        Else
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Assigning a pair copies its two fields.
    ''' </summary>
    Public Structure PointXPair

        Public Item1, Item2 As PointX

        Public Sub New(ByVal PntOne As PointX, ByVal PntTwo As PointX)
            Item1 = PntOne
            Item2 = PntTwo
        End Sub

        Public Function Azimuth2D() As Double

            Return GenMath.AzimuthX(Item1, Item2)

        End Function

        Public Function Distance2D() As Double

            Return GenMath.DistanceX(Item1, Item2, False)

        End Function

        Public Function MidPoint() As PointX

            Return SupGenPoints.HalfWayToX(Item1, Item2)

        End Function

        Public Function Reversed() As PointXPair

            Return New PointXPair(Item2, Item1)

        End Function

    End Structure

End Module
