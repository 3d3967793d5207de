' Extends Double with arithmetic, tolerance comparison, rounding and unit conversion helpers, and
' adds aggregate routines over List(Of Double). Between and Compare route through FuzzEqual with a
' tolerance of 1e-8, so values that close count as equal. Several list routines skip NaN entries
' by using Double.Equals, which, unlike the = operator, reports NaN equal to NaN. The routines
' share no state. Median, CheckAdd, AddRange, AddValues and SetValues change the caller's list or
' variable, and the others only read their input or return new values.
Imports System.Math

Public Module GenDouble
    <Extension()> Public Function Add(ChkVal As Double, AddVal As Double) As Double
        Return ChkVal + AddVal
    End Function

    ''' <summary>
    ''' Plain value holders. Dim fields in a Structure are Public, so Item1 and Item2 are read and
    ''' written directly.
    ''' </summary>
    Public Structure DoublePair
        Dim Item1 As Double
        Dim Item2 As Double

        Public Sub New(ByVal ValOne As Double, ByVal ValTwo As Double)
            Me.Item1 = ValOne
            Me.Item2 = ValTwo
        End Sub
    End Structure

    Public Structure DoubleTrio
        Dim Item1 As Double
        Dim Item2 As Double
        Dim Item3 As Double

        Public Sub New(ByVal ValOne As Double, ByVal ValTwo As Double, ByVal ValThr As Double)
            Me.Item1 = ValOne
            Me.Item2 = ValTwo
            Me.Item3 = ValThr
        End Sub
    End Structure

    ''' <summary>
    ''' Inclusive range test that accepts the bounds in either order, so Between(5, 10, 1) is True.
    ''' Equal bounds fall through to FuzzEqual, so Between(1.000000005, 1, 1) is True. If a bound is
    ''' NaN, no branch matches and the result is False.
    ''' </summary>
    Public Function Between(ByVal ChkVal As Double,
                            ByVal ValOne As Double,
                            ByVal ValTwo As Double) As Boolean

        Dim InsFlg As Boolean = False

        If ValTwo > ValOne Then
            If ChkVal >= ValOne AndAlso ChkVal <= ValTwo Then
                InsFlg = True
            End If
        ElseIf ValTwo < ValOne Then
            If ChkVal >= ValTwo AndAlso ChkVal <= ValOne Then
                InsFlg = True
            End If
        ElseIf ValTwo = ValOne Then
            InsFlg = FuzzEqual(ChkVal, ValOne, 0.00000001)
        End If

        Return InsFlg

    End Function

    ''' <summary>
    ''' Returns 0 when the values are within 1e-8, so Compare(2, 2.000000001) is 0. Otherwise it
    ''' returns 1 if ValOne is larger and -1 if it is smaller. A NaN argument is never fuzzy-equal
    ''' and never less, so it yields 1.
    ''' </summary>
    Public Function Compare(ByVal ValOne As Double, ByVal ValTwo As Double) As Integer

        If Not FuzzEqual(ValOne, ValTwo, 0.00000001) Then
            If Not (ValOne < ValTwo) Then
                Return 1
            End If
            Return -1
        End If

        Return 0

    End Function

    ''' <summary>
    ''' This is Double division, so a zero divisor gives an infinity or NaN rather than an
    ''' exception.
    ''' </summary>
    <Extension()> Public Function DivideBy(ByVal ChkVal As Double, ByVal DivFac As Double) As Double
        Return ChkVal / DivFac
    End Function

    <Extension()> Public Function FuzzEqual(ByVal PriVal As Double,
                              ByVal SecVal As Double,
                              Optional ByVal FuzAmt As Double = 0.00000001) As Boolean

        ' FltDif stays 0 when the values compare equal or when either is NaN. NaN is then rejected
        ' explicitly in the return expression.
        Dim FltDif As Double = 0.0

        If PriVal < SecVal Then
            FltDif = Abs(SecVal - PriVal)
        ElseIf PriVal > SecVal Then
            FltDif = Abs(PriVal - SecVal)
        End If

        Return Not Double.IsNaN(PriVal) AndAlso Not Double.IsNaN(SecVal) AndAlso FltDif <= FuzAmt

    End Function

    ''' <summary>
    ''' Flips the sign, so 3.5 gives -3.5 and -2 gives 2. Zero and NaN fail both tests and are
    ''' returned unchanged.
    ''' </summary>
    <Extension()> Public Function Inverted(ByVal ChkVal As Double) As Double

        If ChkVal < 0.0 Then
            Return Abs(ChkVal)
        ElseIf ChkVal > 0.0 Then
            Return 0.0 - ChkVal
        End If

        Return ChkVal

    End Function

    <Extension()> Public Function MultiplyBy(ByVal ChkVal As Double, ByVal MulFac As Double) As Double
        Return ChkVal * MulFac
    End Function

    ''' <summary>
    ''' The result is never positive: both 4 and -4 give -4.
    ''' </summary>
    Public Function Negative(ByVal ChkVal As Double) As Double
        Return 0.0 - Abs(ChkVal)
    End Function

    Public Function Positive(ByVal ChkVal As Double) As Double
        Return Abs(ChkVal)
    End Function

    ''' <summary>
    ''' IEEERemainder rounds the quotient to the nearest integer, so the raw remainder can be
    ''' negative. For 11 and 3 it is 11 - 12 = -1, returned as 1, while 10 and 3 give 1.
    ''' </summary>
    Public Function Remainder(ByVal PriVal As Double, ByVal SecVal As Double) As Double
        Return Abs(IEEERemainder(PriVal, SecVal))
    End Function

    ''' <summary>
    ''' Snaps OrgVal to a multiple of RndFac. A positive factor rounds up toward +infinity and a
    ''' negative one rounds down toward -infinity. Zero input, a zero factor, Double.MinValue,
    ''' Double.MaxValue, the infinities and NaN come back unchanged.
    ''' </summary>
    <Extension()> Public Function RoundBy(ByVal OrgVal As Double, ByVal RndFac As Double) As Double

        Dim RndHig As Double
        Dim IntHig As Int32
        Dim RndLow As Double

        If OrgVal > Double.MinValue AndAlso OrgVal < Double.MaxValue Then
            If OrgVal <> 0.0 AndAlso RndFac <> 0.0 Then
                Dim IntLow As Int32

                ' For 7.3 and 0.5, the quotient 14.6 truncates to 14, giving RndLow 7.0 and RndHig
                ' 7.5. A quotient outside the Int32 range makes CInt throw.
                If OrgVal > 0.0 Then
                    IntLow = CInt(Fix(OrgVal / RndFac))
                    IntHig = IntLow + 1
                    RndLow = IntLow * RndFac
                    RndHig = IntHig * RndFac
                ElseIf OrgVal < 0.0 Then
                    ' Works on magnitudes so that IntLow is never positive. For -7.3 and 0.5 this
                    ' gives IntLow -14, IntHig -15, RndLow -7.0 and RndHig -7.5.
                    IntLow = CInt(0.0 - Fix(Abs(OrgVal) / Abs(RndFac)))
                    IntHig = IntLow - 1
                    RndLow = 0.0 - Abs(IntLow * RndFac)
                    RndHig = 0.0 - Abs(IntHig * RndFac)
                End If

                Dim RndDif As Double = OrgVal - RndLow

                ' A value within 1e-8 of RndLow already sits on a multiple and is returned as is.
                ' Otherwise a factor of 0.5 turns 7.3 into 7.5 and -7.3 into -7.0, while a factor
                ' of -0.5 turns them into 7.0 and -7.5.
                If Abs(RndDif) > 0.00000001 Then
                    If RndFac > 0.0 Then
                        Return CDbl(IIf(OrgVal > 0.0, RndHig, RndLow))
                    End If
                    If RndFac < 0.0 Then
                        Return CDbl(IIf(OrgVal > 0.0, RndLow, RndHig))
                    End If
                Else
                    Return OrgVal
                End If
            Else
                Return OrgVal
            End If
        End If

        Return OrgVal

    End Function

    ''' <summary>
    ''' Math.Round sends exact midpoints to the even digit, so RoundTo(2.5, 0) is 2. DecPlc must lie
    ''' between 0 and 15, or Math.Round throws.
    ''' </summary>
    <Extension()> Public Function RoundTo(ByVal RndVal As Double, ByVal DecPlc As Integer) As Double
        Return Round(RndVal, DecPlc)
    End Function

    <Extension()> Public Function Subtract(ByVal ChkVal As Double, ByVal SubVal As Double) As Double
        Return ChkVal - SubVal
    End Function

    ''' <summary>
    ''' Radians to degrees, so Math.PI gives 180. IIf evaluates both branches, so the zero test only
    ''' selects the result.
    ''' </summary>
    <Extension()> Public Function ToDegrees(ByVal OrgVal As Double) As Double
        Return CDbl(IIf(OrgVal = 0.0, 0.0, OrgVal / Math.PI * 180.0))
    End Function

    ''' <summary>
    ''' Convert.ToInt32 rounds halves to even, so 2.5 gives 2 and 3.5 gives 4. It throws
    ''' OverflowException outside the Int32 range.
    ''' </summary>
    <Extension()> Public Function ToInteger(ByVal OrgVal As Double) As Integer
        Return Convert.ToInt32(OrgVal)
    End Function

    ''' <summary>
    ''' Degrees to radians, so 90 gives Math.PI / 2.
    ''' </summary>
    <Extension()> Public Function ToRadians(ByVal OrgVal As Double) As Double
        Return CDbl(IIf(OrgVal = 0.0, 0.0, Math.PI * (OrgVal / 180.0)))
    End Function

    Public Function ToSingle(ByVal OrgVal As Double) As Single
        Return Convert.ToSingle(OrgVal)
    End Function

    ''' <summary>
    ''' Absolute percentage change relative to OrgVal, so 50 and 60 give 20. An OrgVal of 0 gives an
    ''' infinity or NaN.
    ''' </summary>
    Public Function Variance(ByVal OrgVal As Double, ByVal CmpVal As Double) As Double
        Return Abs((CmpVal - OrgVal) / OrgVal * 100.0)
    End Function

    Public Sub AddRange(ByRef ChkLst As List(Of Double),
                        ByVal BegVal As Double,
                        ByVal EndVal As Double,
                        ByVal IncVal As Double)

        ' Appends BegVal, BegVal + IncVal and so on up to EndVal inclusive, so 0 to 1 step 0.25
        ' adds five values. A negative IncVal counts downward. ChkLst must already be a list,
        ' because it is only appended to.
        For FltVar As Double = BegVal To EndVal Step IncVal
            ChkLst.Add(FltVar)
        Next

    End Sub

    Public Sub AddValues(ByRef PrcLst As List(Of Double),
                         ByVal AddCnt As Integer,
                         Optional AddVal As Double = 0.0)

        ' Appends AddCnt copies of AddVal. A count of zero or less adds nothing.
        For FltIdx = 0 To AddCnt - 1
            PrcLst.Add(AddVal)
        Next

    End Sub

    ''' <summary>
    ''' Returns the Boolean boxed as Object. An empty list gives True, and the scan stops at the
    ''' first nonzero entry.
    ''' </summary>
    Public Function AllZero(ByRef DblLst As List(Of Double)) As Object

        Dim FltVal As Double
        Dim AllFlg As Boolean = True

        For Each FltVal In DblLst
            If Not FltVal.Equals(0.0) Then
                AllFlg = False
                Exit For
            End If
        Next

        Return AllFlg

    End Function

    Public Function Average(ByVal ChkLst As List(Of Double)) As Double

        Dim FltVar As Double
        Dim FltTot As Double = 0.0
        Dim IntCnt As Integer = 0

        ' An empty list yields 0, and a single entry is returned as is, even NaN. With more
        ' entries, NaN values are left out of both the sum and the count, so {2, NaN, 4} averages
        ' to 3.
        If ChkLst.Count = 0 Then
            Average = 0.0
        ElseIf ChkLst.Count = 1 Then
            Average = ChkLst(0)
        Else
            For Each FltVar In ChkLst
                If Not FltVar.Equals(Double.NaN) Then
                    FltTot += FltVar
                    IntCnt += 1
                End If
            Next

            Average = FltTot / GenInteger.ToDouble(IntCnt)
        End If

    End Function
    ''' <summary>
    ''' Weighted mean: the sum of value * weight over the sum of weights, paired by index, so ChkWgt
    ''' needs at least as many entries as ChkLst. NaN values drop out together with their weights,
    ''' so {2, 4} with weights {1, 3} gives 14 / 4 = 3.5. A weight total of zero or less returns 0.
    ''' </summary>
    Public Function Average(ByVal ChkLst As List(Of Double),
                            ByVal ChkWgt As List(Of Double)) As Double

        Dim FltTot As Double = 0.0
        Dim WgtTot As Double
        Dim FltVal As Double
        Dim WgtVal As Double

        For FltVar As Int32 = 0 To ChkLst.Count - 1
            If Not ChkLst(FltVar).Equals(Double.NaN) Then
                FltVal = ChkLst(FltVar)
                WgtVal = ChkWgt(FltVar)

                FltTot += (FltVal * WgtVal)
                WgtTot += ChkWgt(FltVar)
            End If
        Next

        If WgtTot > 0 Then Average = FltTot / WgtTot Else Average = 0.0

    End Function

    Public Sub CheckAdd(ByRef WrkLst As List(Of Double), ChkVal As Double)

        ' IndexOf uses exact equality, so two values that differ by any amount are both kept.
        If WrkLst.IndexOf(ChkVal) = -1 Then WrkLst.Add(ChkVal)

    End Sub

    ''' <summary>
    ''' Returns the list entry nearest NeaVal. Ties keep the earlier entry, and an empty list gives
    ''' 0. In plain mode a NaN entry never wins, because its difference fails the less-than test.
    ''' </summary>
    Public Function Closest(ByVal ChkLst As List(Of Double),
                              ByVal NeaVal As Double,
                              Optional ByVal AziCmp As Boolean = False) As Double

        Dim FltVar As Double
        Dim FltRes As Double = 0.0
        Dim FltDif As Double = 0.0
        Dim FltTmp As Double = Double.MaxValue

        If Not AziCmp Then
            For Each FltVar In ChkLst
                FltDif = Abs(NeaVal - FltVar)
                If FltDif < FltTmp Then
                    FltTmp = FltDif
                    FltRes = FltVar
                End If
            Next
        Else ' Calculate from cartesian coord
            Dim CmpXme As Double
            Dim CmpYme As Double
            Dim CmpXac As Double
            Dim CmpYac As Double

            ' Azimuth mode places both angles, in degrees, on the unit circle and compares chord
            ' lengths, so angles wrap around. For NeaVal 0, an entry of 350 (chord about 0.17)
            ' beats 20 (about 0.35).
            CmpXme = 1 * Cos(NeaVal * (Math.PI / 180))
            CmpYme = 1 * Sin(NeaVal * (Math.PI / 180))

            For Each FltVar In ChkLst
                If Not FltVar.Equals(Double.NaN) Then
                    CmpXac = 1 * Cos(FltVar * (Math.PI / 180))
                    CmpYac = 1 * Sin(FltVar * (Math.PI / 180))

                    Dim CmpX As Double = CmpXme - CmpXac
                    Dim CmpY As Double = CmpYme - CmpYac

                    FltDif = Math.Sqrt((CmpX * CmpX) + (CmpY * CmpY))

                    If FltDif < FltTmp Then
                        FltTmp = FltDif
                        FltRes = FltVar
                    End If
                End If
            Next
        End If

        Closest = FltRes

    End Function

    ''' <summary>
    ''' True when every non-NaN entry matches the first non-NaN entry after both are rounded to 8
    ''' decimals. Lists with zero or one entry, and lists holding only NaN, count as flat.
    ''' </summary>
    Public Function IsFlat(ByVal ChkLst As List(Of Double)) As Boolean

        IsFlat = True

        If ChkLst.Count > 1 Then
            Dim FltVar As Double = RoundTo(ChkLst.Find(Function(DblVal) Not Double.IsNaN(DblVal)), 8)
            Dim FltVal As Double

            For Each FltVal In ChkLst
                If Not FltVal.Equals(Double.NaN) Then
                    If Not RoundTo(FltVal, 8).Equals(FltVar) Then
                        IsFlat = False
                        Exit For
                    End If
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Same scan as IsFlat but with exact comparison, so 1.0 and 1.000000001 are unequal here,
    ''' though IsFlat accepts them.
    ''' </summary>
    Public Function IsEqual(ByVal ChkLst As List(Of Double)) As Boolean

        IsEqual = True

        If ChkLst.Count > 1 Then
            Dim FltVar As Double = ChkLst.Find(Function(DblVal) Not Double.IsNaN(DblVal))
            Dim FltVal As Double

            For Each FltVal In ChkLst
                If Not FltVal.Equals(Double.NaN) Then
                    If Abs(FltVal - FltVar) > 0 Then
                        IsEqual = False
                        Exit For
                    End If
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' The seed is Double.MinValue, so an empty or all-NaN list returns Double.MinValue.
    ''' </summary>
    Public Function Maximum(ByVal ChkLst As List(Of Double)) As Double

        Dim FltVal As Double
        Dim FltTmp As Double = Double.MinValue

        For Each FltVal In ChkLst
            If Not FltVal.Equals(Double.NaN) Then
                FltTmp = Max(FltTmp, FltVal)
            End If
        Next

        Maximum = FltTmp

    End Function

    ''' <summary>
    ''' Sorts the caller's list in place, because List is a reference type. An odd count takes the
    ''' middle item, so a count of 5 gives index 2. An even count averages the two middle items: {5,
    ''' 1, 3, 2} sorts to {1, 2, 3, 5} and gives (2 + 3) / 2 = 2.5. An empty list gives 0.
    ''' </summary>
    Public Function Median(ByVal ChkLst As List(Of Double)) As Double

        Dim IntIdx As Int32
        Dim FltVal As Double

        If ChkLst.Count = 1 Then
            Median = ChkLst(0)
        ElseIf ChkLst.Count > 1 Then
            ChkLst.Sort()
            If ChkLst.Count Mod 2 = 1 Then
                Median = ChkLst(Fix(ChkLst.Count * 0.5))
            Else
                IntIdx = Fix(ChkLst.Count * 0.5) - 1
                FltVal = ChkLst(IntIdx) + ChkLst(IntIdx + 1)
                Median = FltVal * 0.5
            End If
        Else
            Median = 0.0
        End If

    End Function

    ''' <summary>
    ''' Skips zero as well as NaN, so {0, 3, 5} gives 3. An empty list, or one holding only zeros
    ''' and NaN, returns Double.MaxValue.
    ''' </summary>
    Public Function Minimum(ByVal ChkLst As List(Of Double)) As Double

        Dim FltVal As Double
        Dim FltTmp As Double = Double.MaxValue

        For Each FltVal In ChkLst
            If Not FltVal.Equals(Double.NaN) Then
                If Not FltVal.Equals(0.0) Then FltTmp = Min(FltTmp, FltVal)
            End If
        Next

        Minimum = FltTmp

    End Function

    ''' <summary>
    ''' Builds a new list of first occurrences in their original order, so {3, 1, 3, 2} gives {3, 1,
    ''' 2}. The input list keeps its contents.
    ''' </summary>
    Public Function RemoveDups(ByRef PrcLst As List(Of Double)) As List(Of Double)

        Dim FltVal As Double
        Dim DblLst As List(Of Double) = New List(Of Double)

        For Each FltVal In PrcLst
            If Not DblLst.Contains(FltVal) Then CheckAdd(DblLst, FltVal)
        Next

        Return DblLst

    End Function

    ''' <summary>
    ''' Copies the list before reversing it, so the caller's list keeps its order.
    ''' </summary>
    Public Function Reversed(ByVal DblLst As List(Of Double)) As List(Of Double)

        Dim WrkLst As List(Of Double) = New List(Of Double)(DblLst.ToArray())
        WrkLst.Reverse()

        Return WrkLst

    End Function

    ''' <summary>
    ''' Unlike AddValues, this replaces the caller's variable with a new list of AddCnt copies of
    ''' AddVal, and the old list object is not touched. A negative AddCnt makes the List constructor
    ''' throw.
    ''' </summary>
    Public Sub SetValues(ByRef PrcLst As List(Of Double),
                         ByVal AddCnt As Integer,
                         Optional AddVal As Double = 0.0)

        PrcLst = New List(Of Double)(AddCnt)

        For FltIdx = 0 To AddCnt - 1
            PrcLst.Add(AddVal)
        Next

    End Sub

    ''' <summary>
    ''' NaN entries are skipped, and an empty list sums to 0.
    ''' </summary>
    Public Function Total(ByVal ChkLst As List(Of Double)) As Double

        Dim FltVal As Double
        Dim FltTot As Double = 0.0

        For Each FltVal In ChkLst
            If Not FltVal.Equals(Double.NaN) Then FltTot += FltVal
        Next

        Return FltTot

    End Function
End Module
