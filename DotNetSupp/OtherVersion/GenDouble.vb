''' <summary>
''' Helpers for single Double values and List(Of Double). NaN is detected with Double.Equals, which
''' treats NaN as equal to NaN, unlike the = operator.
''' </summary>
Public Module GenDouble

#Region "Structures for using with VB4 Collection.Add() command"

    ''' <summary>
    ''' Structures are value types: assigning one or reading it out of a collection gives a copy, so
    ''' changing the copy leaves the stored value unchanged.
    ''' </summary>
    Public Structure DoublePair
        Public Item1 As Double
        Public Item2 As Double
        Public Sub New(ByVal ValOne As Double, ByVal ValTwo As Double)
            Me.Item1 = ValOne
            Me.Item2 = ValTwo
        End Sub
    End Structure

    Public Structure DoubleTrio
        Public Item1 As Double
        Public Item2 As Double
        Public Item3 As Double
        Public Sub New(ByVal ValOne As Double, ByVal ValTwo As Double, ByVal ValThr As Double)
            Me.Item1 = ValOne
            Me.Item2 = ValTwo
            Me.Item3 = ValThr
        End Sub
    End Structure

#End Region

#Region "Calculations for single value"

    ' Addition of value to Value
    Public Function Add(ByVal ChkVal As Double, ByVal AddVal As Double) As Double
        ' Addition of a value to a value.

        Return ChkVal + AddVal

    End Function

    ' Check if between
    Public Function Between(ByVal ChkVal As Double, ByVal ValOne As Double, ByVal ValTwo As Double) As Boolean
        ' Sees if a number is Between to numbers, incusive
        Dim RetVal As Boolean = False
        ' Bound order does not matter and both ends are inclusive: Between(5, 10, 0) is True.
        ' Unequal bounds compare exactly, while equal bounds use FuzzEqual within 1e-8. A NaN
        ' bound matches no branch, so the result is False.
        If ValTwo > ValOne Then
            If ChkVal >= ValOne AndAlso ChkVal <= ValTwo Then RetVal = True
        ElseIf ValTwo < ValOne Then
            If ChkVal >= ValTwo AndAlso ChkVal <= ValOne Then RetVal = True
        ElseIf ValTwo = ValOne Then
            RetVal = FuzzEqual(ChkVal, ValOne)
        End If
        Return RetVal

    End Function

    ' Comparing two double values, primarily for ListSort
    Public Function Compare(ByVal ValOne As Double, ByVal ValTwo As Double) As Integer
        ' Doing essentially the same as DateTime.Compare

        Dim RetVal As Integer = 0
        ' Checking if equel within a fuzzy value
        If FuzzEqual(ValOne, ValTwo) = False Then
            ' Checking if ValOne is less than ValTwo
            If ValOne < ValTwo Then
                ' Then ValOne will be considered before ValTwo, thus less
                RetVal = -1
            Else
                ' Else ValOne will be considered after ValTwo, thus larger
                RetVal = 1
            End If
        End If

        ' Values within 1e-8 of each other compare as 0. So does NaN against anything, because
        ' FuzzEqual counts NaN as equal.
        Return RetVal

    End Function

    ' Dividing a value by a value
    Public Function DivideBy(ByVal ChkVal As Double, ByVal DivFac As Double) As Double
        ' Divides a value by a value.

        Return ChkVal / DivFac

    End Function

    ' Are the to values Fuzzy Equal within Amount.
    Public Function FuzzEqual(ByVal PriVal As Double, ByVal SecVal As Double, Optional ByVal FuzAmt As Double = 10 ^ -8) As Boolean
        ' Do this to overcome problems related to rounding of numbers
        ' with the equal comparison.

        ' Difference between values, even if negative.
        Dim DifWrk As Double = 0

        ' Is ValOne and ValTwo equal?
        Dim RetVal As Boolean = False

        ' Checks if there is a difference between the ValOne and ValTwo value.
        If PriVal < SecVal Then
            ' When the values are equal, or either is NaN, neither branch runs. The difference
            ' then stays 0, which counts as a match.
            DifWrk = System.Math.Abs(SecVal - PriVal)
        ElseIf PriVal > SecVal Then
            DifWrk = System.Math.Abs(PriVal - SecVal)
        End If

        ' If the difference is less than or equal to the designated fuzzy amount
        ' we have a match, if not a mismatch.
        RetVal = (DifWrk <= FuzAmt)

        ' The tolerance is absolute, not relative. FuzzEqual(1.0, 1.000000005) is True, but 1e10
        ' and the next representable Double differ by about 2e-6 and are unequal.
        Return RetVal

    End Function

    ' Converts a value between negative and positive accordingly
    Public Function Inverted(ByVal ChkVal As Double) As Double
        ' Turns a value into negative or positive depending
        ' and positive into negative. NaN is transfered as is

        Dim RetVal As Double
        ' Zero, negative zero and NaN fall through to the last branch and are returned unchanged.
        If ChkVal < 0 Then
            RetVal = System.Math.Abs(ChkVal)
        ElseIf ChkVal > 0 Then
            RetVal = -ChkVal
        Else
            RetVal = ChkVal
        End If
        Return RetVal

    End Function

    ' Multiplying a Values by another Value
    Public Function MultiplyBy(ByVal ChkVal As Double, ByVal MulFac As Double) As Double
        ' Multiplies a value by a value.

        Return ChkVal * MulFac

    End Function

    ' Makes an negative out of a positive value
    Public Function Negative(ByVal ChkVal As Double) As Double
        ' Turns a value into base negative

        Return -System.Math.Abs(ChkVal)

    End Function

    ' Makes a positive out of a negative value
    Public Function Positive(ByVal ChkVal As Double) As Double
        ' Turns a number into base positive

        Return System.Math.Abs(ChkVal)

    End Function

    ' Looking for the remainder of PriVal / SecVal calculation
    Public Function Remainder(ByVal PriVal As Double, ByVal SecVal As Double) As Double
        ' Instead of looking for a given reminder we will be looking
        ' for the result of the remainder calulation

        Return System.Math.Abs(System.Math.IEEERemainder(PriVal, SecVal))

    End Function

    ' Rounds a value to the nearest multiplum of RndFac
    Public Function RoundBy(ByVal OrgVal As Double, ByVal RndFac As Double) As Double
        ' Rounds a value downwards or upwards to the nearest multiplum of RndFac
        ' Or put another way Rounds to the nearest value in the sequence 0 + Factor :
        ' 0, 1, 2, 3, or 0, 10, 20, 30 or 0, 100, 200, 300.
        ' And for negative values
        ' 0, -1, -2, -3, or 0, -10, -20, -30 or 0, -100, -200, -300.

        ' Make sure the numbers fit the Double type size.
        If OrgVal > Double.MinValue AndAlso OrgVal < Double.MaxValue Then

            ' Checking that the values are legal and not zero
            If OrgVal <> 0 AndAlso RndFac <> 0 Then

                ' Preloading two values but in right order, and preparing Low and High
                Dim SecLow As Integer
                ' OrgVal / RndFac must fit the Integer range, or CInt throws an OverflowException;
                ' RoundBy(1e10, 1) throws.
                Dim SecHgh As Integer
                Dim ValLow As Double
                Dim ValHgh As Double
                ' A positive RndFac gives the ceiling and a negative RndFac the floor, to
                ' multiples of its absolute value. With 10, 12 gives 20 and -12 gives -10. With
                ' -10, 12 gives 10 and -12 gives -20.
                If OrgVal > 0 Then
                    SecLow = CInt(Fix(OrgVal / RndFac))
                    SecHgh = SecLow + 1
                    ValLow = SecLow * RndFac
                    ValHgh = SecHgh * RndFac
                ElseIf OrgVal < 0 Then
                    ' For negative values both candidates are made negative. The sign of RndFac
                    ' then only decides which of them is returned.
                    SecLow = CInt(-Fix(System.Math.Abs(OrgVal) / System.Math.Abs(RndFac)))
                    SecHgh = SecLow - 1
                    ValLow = -System.Math.Abs(SecLow * RndFac)
                    ValHgh = -System.Math.Abs(SecHgh * RndFac)
                End If

                ' Now We can compare. OrgVal is different from either value then,
                If System.Math.Abs(OrgVal - ValLow) > 10 ^ -8 Then
                    ' Lets see Which it is closest too. Make sure that you give a negative
                    ' Value as RndFac if you want to Round Down or Round Up if a positive.
                    ' At 0 - 10 Round Down will be 0, Round Up 10. And with a -10 Round Down
                    ' will be 0, Round Up will be -10.
                    If RndFac > 0 Then
                        Return CType(IIf(OrgVal > 0, ValHgh, ValLow), Double)
                    ElseIf RndFac < 0 Then
                        Return CType(IIf(OrgVal > 0, ValLow, ValHgh), Double)
                    End If
                Else
                    ' A value within 1e-8 of the lower multiple is returned unchanged, not snapped
                    ' onto it; RoundBy(20, 10) gives 20.
                    Return OrgVal
                End If
            Else
                ' A zero value or a zero factor returns the value unchanged. NaN, infinities and
                ' the Double extremes reach the final return the same way.
                Return OrgVal
            End If

        End If

        ' Catching all out of range issues.
        Return OrgVal

    End Function

    ' Rounds a value to the given decimal places.
    Public Function RoundTo(ByVal RndVal As Double, ByVal DecPlc As Integer) As Double
        ' Rounds a value to the given decimal places
        ' Calls System.Math.Round

        Return System.Math.Round(RndVal, DecPlc)

    End Function

    ' Subtraction of value from value
    Public Function Subtract(ByVal ChkVal As Double, ByVal SubVal As Double) As Double
        ' Subtraction of a value from a value.

        Return ChkVal - SubVal

    End Function

    ' Transforms radians into degrees
    Public Function ToDegrees(ByVal OrgVal As Double) As Double
        ' Converts into degrees given an angle in radians
        ' if Degs = Rads / PI * 180

        Return CType(IIf(OrgVal = 0, 0.0, OrgVal / Math.PI * 180), Double)

    End Function

    ' Converts a double value to a Integer
    Public Function ToInteger(ByVal OrgVal As Double) As Integer
        ' Converts a Double into an Integer by rounding the decimals

        Return Convert.ToInt32(OrgVal)

    End Function

    ' Transforms degrees into radians
    Public Function ToRadians(ByVal OrgVal As Double) As Double
        ' Converts into radians given and angle in degrees.
        ' Rads = PI * (Degs / 180)

        Return CType(IIf(OrgVal = 0, 0.0, Math.PI * (OrgVal / 180)), Double)

    End Function

    ' Converts a double value to a Single
    Public Function ToSingle(ByVal OrgVal As Double) As Single
        ' Converts a Double into a Single

        Return Convert.ToSingle(OrgVal)

    End Function

    ' Varience in percentage
    Public Function Variance(ByVal OrgVal As Double, ByVal CmpVal As Double) As Double
        ' Calculates the difference (Varience) between the cmpval and orgval in percentage

        Return System.Math.Abs(((CmpVal - OrgVal) / OrgVal) * 100)

    End Function

#End Region

#Region "Processing of Lists"

    ' Adds a number of values to the list.
    Public Sub AddRange(ByRef ChkLst As List(Of Double), ByVal BegVal As Double, ByVal EndVal As Double, ByVal IncVal As Double)
        ' Adds a list of values from begin to end incremented by the value Increment.
        ' If Increment is negative the values will go downhill.

        ' To avoid issues with inner overrule of the parameter values
        ' we place then in separate local variables.
        Dim BegNow As Double = BegVal
        Dim EndNow As Double = EndVal
        Dim IncNow As Double = IncVal

        ' If the increment is larger than or equal to 0 the values will be uphill,
        ' if the Increment is smaller than 0, values will go downhill.
        Dim IncUph As Boolean = IncNow >= 0

        ' Now we move from Begin Value to End Value adding each intermediate
        ' value incremented by the increment value.
        Dim ValNow As Double = BegNow
        ' Values come from repeated addition, so rounding error builds up and decides whether
        ' EndVal itself is reached. A zero increment never ends when BegVal <= EndVal, and an
        ' increment pointing away from EndVal adds nothing. Items are appended to the existing
        ' list. Example: 0 to 1 by 0.25 adds 0, 0.25, 0.5, 0.75 and 1.
        Do While If(IncUph, ValNow <= EndNow, ValNow >= EndNow)
            ' Adding the value
            ChkLst.Add(ValNow)
            ' Assembling next value
            ValNow += IncNow
        Loop

    End Sub

    ' Adds a certain number of values to a list
    Public Sub AddValues(ByRef PrcLst As List(Of Double), ByVal AddCnt As Integer, Optional ByVal AddVal As Double = 0)
        ' Adds a number of values to the list.

        ' Running through a counter controlled loop
        For CntNow As Integer = 0 To AddCnt - 1

            ' Adding the value to the array
            PrcLst.Add(AddVal)

        Next CntNow

    End Sub

    ' Checks if all values in the list are equal ZERO
    Public Function AllZero(ByRef DblLst As List(Of Double))
        ' Checks all values in a list if they are ZERO
        ' and returns True if the entire list is ZEROs.

        ' Preset to True
        Dim NotZro As Boolean = True

        ' Running through the elements
        For Each DblVal As Double In DblLst

            ' If an element is not zero, then set the False value and Exit For
            If DblVal.Equals(0.0) = False Then
                ' NaN is not equal to 0.0, so it counts as non-zero. Negative zero equals 0.0 and
                ' counts as zero. An empty list returns True.
                NotZro = False
                Exit For
            End If

        Next

        ' Return the NotZero check
        Return NotZro

    End Function

    ' Calculates the average value of a list of values
    Public Function Average(ByVal ChkLst As List(Of Double)) As Double
        ' Checks a list of values and calculates the average
        ' of these values.

        ' Average value
        Dim AvgVal As Double = 0

        ' If the list is one value average is that same value
        If ChkLst.Count = 1 Then
            ' A single item is returned as it is, even NaN. An empty list returns 0.
            AvgVal = ChkLst.Item(0)
        ElseIf ChkLst.Count > 1 Then
            Dim Tot As Double = 0.0
            Dim Cnt As Integer = 0
            For Each Val As Double In ChkLst
                ' NaN is left out of both the sum and the count, so {2, NaN, 4} averages 3.
                If Val.Equals(Double.NaN) = False Then
                    Tot += Val
                    Cnt += 1
                End If
            Next Val
            AvgVal = Tot / GenInteger.ToDouble(Cnt)
        End If

        ' Return the Average value.
        Return AvgVal

    End Function

    ' Weighted Average of a list of values
    Public Function Average(ByVal ChkLst As List(Of Double), ByVal ChkWgt As List(Of Double)) As Double
        ' Weighted Average takes into account the weight, frequency, prevalence etc.

        ' Average value. Preset to Zero
        Dim AvgVal As Double = 0
        Dim WgtTot As Double
        Dim ValTot As Double

        ' ChkWgt needs at least as many items as ChkLst, or Item throws. Only NaN values are
        ' skipped, not NaN weights. Example: values {10, 20} with weights {1, 3} give (10 + 60) /
        ' 4 = 17.5.
        For Indx As Integer = 0 To ChkLst.Count - 1
            If ChkLst.Item(Indx).Equals(Double.NaN) = False Then
                ValTot += ChkLst.Item(Indx) * ChkWgt.Item(Indx)
                WgtTot += ChkWgt.Item(Indx)
            End If
        Next Indx
        ' A weight total of zero or below returns 0 instead of dividing.
        If WgtTot > 0 Then AvgVal = ValTot / WgtTot

        ' Returns the weighted average
        Return AvgVal

    End Function

    ' Adds a value if its not already in the list
    Public Sub CheckAdd(ByRef WrkLst As List(Of Double), ByVal ChkVal As Double)

        ' IndexOf compares with Double.Equals, so only exact matches count as present. 0.1 + 0.2
        ' is added even when 0.3 is already in the list.
        If WrkLst.IndexOf(ChkVal) = -1 Then WrkLst.Add(ChkVal)

    End Sub

    ' Finds the value in the list closest to the value
    Public Function Closest(ByVal ChkLst As List(Of Double), ByVal NeaVal As Double, _
                            Optional ByVal AziCmp As Boolean = False) As Double
        ' Checks wether the list of values contains a value just below or above the given value.

        ' To avoid changes in the Nearest Value itself, we place the inbound value in 
        ' a local variable.
        Dim LocVal As Double = NeaVal

        ' The current difference and the closest value found so far
        Dim SmallDif As Double = 0
        ' With an empty list, or no usable value, 0 is returned. Ties keep the earliest item.
        Dim ClsVal As Double = 0

        ' Preset the smallest difference to something large enough to trigger off
        Dim LstDif As Double = Double.MaxValue

        ' Determine if we are looking at a pure Zero to 360 degree radii or not.
        If AziCmp = False Then
            ' Running through all values in the list
            For Each NumVal As Double In ChkLst

                ' Find the difference between LocVal and NumVal
                SmallDif = System.Math.Abs(LocVal - NumVal)

                ' If SmallDif is less than LastDif we have a new closest value.
                If SmallDif < LstDif Then
                    ' LastDif will take the value of SmallDif and ClosestVal will
                    ' take the value of NumVal
                    LstDif = SmallDif
                    ' A NaN item gives a NaN difference, which never compares smaller, so it is
                    ' never picked.
                    ClsVal = NumVal
                End If

            Next NumVal
        Else
            ' This time we are working walking on a sphere with the Pythagoras Theorem 
            ' replacing the linear calculations. To avoid the jump at Zero Degrees when
            ' walking around the unit circle, we calculate the inbound nearest value just once.

            ' NearestX and NearestY is distance coordinates from Zero to nearest value.
            Dim NerXVl As Double = 1 * Math.Cos(LocVal * (Math.PI / 180))
            ' In azimuth mode the distance is the chord between points on the unit circle. So 355
            ' against {5, 340} picks 5, which is 10 degrees away across zero, while the linear
            ' mode picks 340. The list value is returned as stored, without normalizing.
            Dim NerYVl As Double = 1 * Math.Sin(LocVal * (Math.PI / 180))

            ' CurrentX and CurrentY is distance coordinates from Zero to current value.
            Dim CurXVl As Double
            Dim CurYVl As Double

            Dim DifXVl As Double
            Dim DifYVl As Double

            ' Now we walk around the unit circle
            For Each NumVal As Double In ChkLst

                ' We ignore any NaN values
                If NumVal.Equals(Double.NaN) = False Then
                    CurXVl = 1 * Math.Cos(NumVal * (Math.PI / 180))
                    CurYVl = 1 * Math.Sin(NumVal * (Math.PI / 180))

                    ' Differences
                    DifXVl = NerXVl - CurXVl
                    DifYVl = NerYVl - CurYVl

                    ' Distance probably not needed, but by the Pythaoghoras Theorem
                    SmallDif = Math.Sqrt((DifXVl * DifXVl) + (DifYVl * DifYVl))

                    ' Comparing if smaller than last rounds best
                    If SmallDif < LstDif Then
                        ' We have a new champ
                        LstDif = SmallDif
                        ClsVal = NumVal
                    End If
                End If
            Next NumVal
        End If


        Return ClsVal

    End Function

    ' Are the values in the list all of the exact same value
    Public Function IsFlat(ByVal ChkLst As List(Of Double)) As Boolean
        ' Checks a list of values and makes sure that they are all the same.

        Dim FlaBol As Boolean = True

        ' Only if there are more than one element can the lists be uneven
        If ChkLst.Count > 1 Then
            ' Both sides are rounded to 8 decimals, so {1.000000001, 1.0} is flat. 1.000000004 and
            ' 1.000000006 round to different values and are not. If the first item is NaN, any
            ' other non-NaN item makes the result False.
            Dim ChkEly As Double = RoundTo(ChkLst.Item(0), 8)
            For Each Val As Double In ChkLst
                If Val.Equals(Double.NaN) = False Then
                    If RoundTo(Val, 8).Equals(ChkEly) = False Then
                        FlaBol = False
                        Exit For
                    End If
                End If
            Next Val
        End If

        Return FlaBol

    End Function

    ' Are the values in the list all of the exact same value
    Public Function IsEqual(ByVal ChkLst As List(Of Double)) As Boolean
        ' Checks a list of values and makes sure that they are all the same.

        Dim EquBol As Boolean = True

        ' Only if there are more than one element can the lists be uneven
        If ChkLst.Count > 1 Then
            ' The comparison is exact. If the first item is NaN, every difference is NaN, which is
            ' never above 0, so the result is True.
            Dim ChkFrs As Double = ChkLst.Item(0)
            For Each Val As Double In ChkLst
                If Val.Equals(Double.NaN) = False Then
                    If Math.Abs(Val - ChkFrs) > 0 Then
                        EquBol = False
                        Exit For
                    End If
                End If
            Next Val
        End If

        Return EquBol

    End Function

    ' Gets the maximum value in a list
    Public Function Maximum(ByVal ChkLst As List(Of Double)) As Double
        ' Checks all values in a list of values and
        ' returns the largest one.

        ' Preset the max value to be the smallest value. We then move
        ' it up if larger
        Dim MaxVal As Double = Double.MinValue

        ' Running through all values in the list
        For Each NumVal As Double In ChkLst

            ' Ignoring any NaN values
            If NumVal.Equals(Double.NaN) = False Then
                ' Checking the number agains the max value
                MaxVal = Math.Max(MaxVal, NumVal)
            End If

        Next NumVal

        ' NaN is skipped because Math.Max returns NaN once it sees one. An empty or all-NaN list
        ' returns Double.MinValue.
        Return MaxVal

    End Function

    ' Gets the Median Value of a list of Double values
    Public Function Median(ByVal ChkLst As List(Of Double)) As Double
        ' Checks all values in a list of values and
        ' returns the median (the one in the middle of the list).

        ' Preset the med value to be zero.
        Dim MedVal As Double = 0
        ' The caller's list is sorted in place and comes back reordered. NaN is not skipped, and
        ' Sort places it before all numbers.
        Dim ChkInt As Integer

        ' Two scenarios, either 1 or more
        If ChkLst.Count = 1 Then
            ' Only one, we return that one
            MedVal = ChkLst.Item(0)
        ElseIf ChkLst.Count > 1 Then
            ' Sort the list 
            ChkLst.Sort()
            ' Is Count Even or Uneven
            If ChkLst.Count Mod 2 = 1 Then
                ' With an odd count the middle index is Count \ 2, so five items use index 2.
                MedVal = ChkLst.Item(CInt(Fix(ChkLst.Count * 0.5)))
            Else
                ' We calculate the median as average between the two med values
                ChkInt = CType(Fix(ChkLst.Count * 0.5) - 1, Integer)
                ' With an even count, {4, 1, 3, 2} sorts to 1, 2, 3, 4. The middle indexes are 1
                ' and 2, and the median is (2 + 3) / 2 = 2.5.
                MedVal = (ChkLst.Item(ChkInt) + ChkLst.Item(ChkInt + 1)) * 0.5
            End If
        End If

        Return MedVal

    End Function

    ' Gets the minimum value in a list
    Public Function Minimum(ByVal ChkLst As List(Of Double)) As Double
        ' Checks all values in a list of values and
        ' returns the smallest one.

        ' Preset the min value to be the largest value. We then move
        ' it down if smaller
        Dim MinVal As Double = Double.MaxValue

        ' Running through all values in the list
        For Each NumVal As Double In ChkLst

            ' Ignoring any NaN and zero values
            If NumVal.Equals(Double.NaN) = False AndAlso NumVal.Equals(0.0) = False Then
                ' Checking the number values against the min value
                MinVal = Math.Min(MinVal, NumVal)
            End If

        Next NumVal

        ' Zeros are skipped as well as NaN, unlike in Maximum. An empty, all-zero or all-NaN list
        ' returns Double.MaxValue.
        Return MinVal

    End Function

    ' Removes all duplicate values from a list
    Public Function RemoveDups(ByRef PrcLst As List(Of Double)) As List(Of Double)
        ' Removes duplicate values in a list.

        ' Making the double checked list
        Dim DupChkLst As New List(Of Double)

        ' Checking and adding the values
        For Each NumVal As Double In PrcLst

            ' If the list do not contain this number
            If DupChkLst.Contains(NumVal) = False Then

                ' Add it to the checklist
                CheckAdd(DupChkLst, NumVal)

            End If

        Next NumVal

        ' Returning the double checked list
        Return DupChkLst

    End Function

    ' Reverses the order of a List of Double values
    Public Function Reversed(ByVal DblLst As List(Of Double)) As List(Of Double)
        ' Reverses the values of the List of Double to create a reversed list.

        Dim RetLst As New List(Of Double)(DblLst.ToArray)
        ' Works on a copy, so the list passed in keeps its order.
        RetLst.Reverse()
        Return RetLst

    End Function

    ' Sets a certain number of values in a list initially cleared
    Public Sub SetValues(ByRef PrcLst As List(Of Double), ByVal AddCnt As Integer, Optional ByVal AddVal As Double = 0)
        ' Adds a number of values to the list.

        PrcLst = New List(Of Double)(AddCnt)
        ' PrcLst now refers to a new list, so other references to the caller's old list keep their
        ' contents. A negative AddCnt makes the capacity argument throw before this loop.
        For CntNow As Integer = 0 To AddCnt - 1

            ' Adding the value to the array
            PrcLst.Add(AddVal)

        Next CntNow

    End Sub

    ' Calculates the Total of values in a list
    Public Function Total(ByVal ChkLst As List(Of Double)) As Double
        ' Checks all values in a list of values and
        ' calculates the sum of the values.

        ' Preset the val new to be zero. We then move
        ' it up by adding the next values
        Dim TotVal As Double = 0.0

        ' Running through all values in the list
        For Each NumVal As Double In ChkLst

            ' Ignoring any NaN values
            If NumVal.Equals(Double.NaN) = False Then
                ' Checking the number adding it
                TotVal += NumVal
            End If

        Next NumVal

        ' Returning the total value
        Return TotVal

    End Function

#End Region

End Module
