''' <summary>
''' Integer helpers and small value structures. List routines take the list as given and do not
''' check for Nothing.
''' </summary>
Public Module GenInteger

    ''' Add two integer values.
    Public Function Add(ChkVal As Integer, AddVal As Integer) As Integer
        Return ChkVal + AddVal
    End Function

    ''' Is the value between the two values, inclusive, in either order.
    Public Function Between(ChkVal As Integer, ValOne As Integer, ValTwo As Integer) As Boolean
        ' Bounds may come in either order and both ends are inclusive: Between(5, 8, 2) is True.
        If ValTwo > ValOne Then
            If ChkVal >= ValOne AndAlso ChkVal <= ValTwo Then Return True
        ElseIf ValTwo < ValOne Then
            If ChkVal >= ValTwo AndAlso ChkVal <= ValOne Then Return True
        ElseIf ValTwo = ValOne Then
            ' Equal bounds accept only that exact value.
            Return ChkVal = ValOne
        End If
        Return False
    End Function

    ''' Is the value even.
    Public Function IsEven(ChkVal As Integer) As Boolean
        Return ChkVal Mod 2 = 0
    End Function

    ''' Is the value odd.
    Public Function IsOdd(ChkVal As Integer) As Boolean
        ' Mod keeps the sign of the dividend (-3 Mod 2 = -1), so odd is tested with <> 0 rather
        ' than = 1.
        Return ChkVal Mod 2 <> 0
    End Function

    ''' Is the value zero.
    Public Function IsZero(ChkVal As Integer) As Boolean
        Return ChkVal = 0
    End Function

    ''' Subtract one integer value from another.
    Public Function Subtract(ChkVal As Integer, SubVal As Integer) As Integer
        Return ChkVal - SubVal
    End Function

    ''' Convert the value to a double.
    Public Function ToDouble(ChkVal As Integer) As Double
        Return Convert.ToDouble(ChkVal)
    End Function

    ''' Convert the value to a single.
    Public Function ToSingle(ChkVal As Integer) As Single
        Return Convert.ToSingle(ChkVal)
    End Function

    ''' Add a range of values to the list.
    ''' <param name="PrcLst">The list to add to.</param>
    ''' <param name="BegVal">The first value to add.</param>
    ''' <param name="EndVal">The last value to add.</param>
    ''' <param name="ChkExi">Only add values not already in the list.</param>
    Public Sub AddRange(ByRef PrcLst As List(Of Integer), BegVal As Integer, EndVal As Integer, Optional ChkExi As Boolean = False)
        ' If BegVal > EndVal, the loop runs zero times and nothing is added. With ChkExi, each
        ' value costs a linear Contains scan.
        If ChkExi Then
            For ChkAdd As Integer = BegVal To EndVal
                If Not PrcLst.Contains(ChkAdd) Then PrcLst.Add(ChkAdd)
            Next
        Else
            For NewAdd As Integer = BegVal To EndVal
                PrcLst.Add(NewAdd)
            Next
        End If
    End Sub

    ''' Add a number of copies of a value to the list.
    Public Sub AddValues(ByRef PrcLst As List(Of Integer), AddCnt As Integer, Optional AddVal As Integer = 0)
        ' An AddCnt of zero or less adds nothing.
        For CurCnt As Integer = 0 To AddCnt - 1
            PrcLst.Add(AddVal)
        Next
    End Sub

    ''' Do all the values in the list equal the value.
    Public Function AllEquals(ChkLst As List(Of Integer), ChkVal As Integer) As Boolean
        ' An empty list returns True.
        Dim AllEql As Boolean = True
        For Each CurVal As Integer In ChkLst
            If Not CurVal.Equals(ChkVal) Then
                AllEql = False
                Exit For
            End If
        Next
        Return AllEql
    End Function

    ''' Get the rounded average of the values in the list.
    Public Function Average(ChkLst As List(Of Integer)) As Integer
        ' An empty list returns 0, which cannot be told apart from a real average of 0.
        If ChkLst.Count = 0 Then Return 0
        If ChkLst.Count = 1 Then Return ChkLst(0)
        Dim ValCnt As Integer
        Dim ValSum As Integer = 0
        ValCnt = 0
        For Each CurVal As Integer In ChkLst
            ' The running sum is an Integer, so totals beyond the Integer range overflow.
            ValSum += CurVal
            ValCnt += 1
        Next
        ' "/" divides as Double, and CInt rounds halves to even: {1, 2} gives 1.5 and becomes 2,
        ' while {2, 3} gives 2.5 and also becomes 2.
        Return CInt(ValSum / ValCnt)
    End Function

    ''' Add the value to the list if it is not there yet.
    Public Sub CheckAdd(ByRef ChkLst As List(Of Integer), ChkInt As Integer)
        If ChkLst.IndexOf(ChkInt) = -1 Then ChkLst.Add(ChkInt)
    End Sub

    ''' Get the last value in the list or zero.
    Public Function Last(ByRef ChkLst As List(Of Integer)) As Integer
        ' An empty list returns 0, the same as a stored trailing 0.
        If ChkLst.Count > 0 Then Return ChkLst(ChkLst.Count - 1)
        Return 0
    End Function

    ''' Remove duplicate values from the list.
    ''' <param name="ChkLst">The list to purge.</param>
    ''' <param name="KepOrd">Keep the original order of the values.</param>
    Public Sub PurgeDups(ByRef ChkLst As List(Of Integer), Optional KepOrd As Boolean = False)
        ' Lists of 0 or 1 items are left alone. When the list is replaced, ByRef rebinds only the
        ' caller's variable; the old list object keeps its duplicates for any other reference to
        ' it.
        If ChkLst.Count > 1 Then
            Dim SrtLst As New List(Of Integer)(ChkLst)
            SrtLst.Sort()
            Dim UnqLst As New List(Of Integer)({SrtLst(0)})
            Dim PrvVal As Integer = UnqLst(0)
            ' SrtLst(0) is visited again, but it equals PrvVal and is not added twice.
            For Each CurVal As Integer In SrtLst
                If Not CurVal.Equals(PrvVal) Then
                    UnqLst.Add(CurVal)
                    PrvVal = CurVal
                End If
            Next
            ' The list is replaced only when duplicates exist. Without KepOrd the result is sorted
            ' ascending, but a list with no duplicates keeps its original order.
            If UnqLst.Count < SrtLst.Count Then
                If KepOrd Then
                    Dim OrdLst As New List(Of Integer)(UnqLst.Count)
                    For Each OrgVal As Integer In ChkLst
                        ' This keeps the first occurrence of each value in the original order.
                        ' OrdLst.Contains is what drops repeats, at O(n²) cost.
                        If UnqLst.Contains(OrgVal) AndAlso Not OrdLst.Contains(OrgVal) Then OrdLst.Add(OrgVal)
                    Next
                    ChkLst = OrdLst
                Else
                    ChkLst = UnqLst
                End If
            End If
        End If
    End Sub

    ''' Add a number of copies of a pair to the list.
    Public Sub AddValues(ByRef PrcLst As List(Of IntegerPair), AddCnt As Integer, Optional AddPri As Integer = 0, Optional AddSec As Integer = 0)
        For CurCnt As Integer = 0 To AddCnt - 1
            PrcLst.Add(New IntegerPair(AddPri, AddSec))
        Next
    End Sub

    ''' Do both items of all the pairs in the list equal the value.
    Public Function AllEquals(ChkLst As List(Of IntegerPair), ChkVal As Integer) As Boolean
        Dim AllEql As Boolean = True
        For Each CurPar As IntegerPair In ChkLst
            If Not CurPar.Item1.Equals(ChkVal) Or Not CurPar.Item2.Equals(ChkVal) Then
                AllEql = False
                Exit For
            End If
        Next
        Return AllEql
    End Function

    ''' Get the minimum of the first or second items of the pairs.
    Public Function Minimum(ChkLst As List(Of IntegerPair), FndInd As Integer) As Integer
        ' An empty list, or any FndInd other than 1 or 2, returns Integer.MaxValue.
        Dim MinVal As Integer = Integer.MaxValue
        For Each CurPar As IntegerPair In ChkLst
            If FndInd.Equals(1) Then
                MinVal = Math.Min(CurPar.Item1, MinVal)
            ElseIf FndInd.Equals(2) Then
                MinVal = Math.Min(CurPar.Item2, MinVal)
            End If
        Next
        Return MinVal
    End Function

    ''' Get the maximum of the first or second items of the pairs.
    Public Function Maximum(ChkLst As List(Of IntegerPair), FndInd As Integer) As Integer
        ' An empty list, or any FndInd other than 1 or 2, returns Integer.MinValue.
        Dim MaxVal As Integer = Integer.MinValue
        For Each CurPar As IntegerPair In ChkLst
            If FndInd.Equals(1) Then
                MaxVal = Math.Max(CurPar.Item1, MaxVal)
            ElseIf FndInd.Equals(2) Then
                MaxVal = Math.Max(CurPar.Item2, MaxVal)
            End If
        Next
        Return MaxVal
    End Function

    ''' Get the index of the first pair whose range holds the value, or -1.
    Public Function RangeOf(ChkLst As List(Of IntegerPair), FndVal As Integer) As Integer
        Dim FndInd As Integer = -1
        For CurInd As Integer = 0 To ChkLst.Count - 1
            Dim CurPar As IntegerPair = ChkLst(CurInd)
            ' Each pair's bounds may be in either order. When ranges overlap, the first matching
            ' pair wins.
            If Between(FndVal, CurPar.Item1, CurPar.Item2) Then
                FndInd = CurInd
                Exit For
            End If
        Next
        Return FndInd
    End Function

    ''' Are both items of the pair set.
    Public Function IsValid(ByRef ChkPar As IntegerPair) As Boolean
        Dim ParVal As Boolean = False
        ' Integer.MinValue marks an unset item. A default IntegerPair (0, 0) counts as valid.
        If ChkPar.Item1 > Integer.MinValue AndAlso ChkPar.Item2 > Integer.MinValue Then ParVal = True
        Return ParVal
    End Function

    ''' Integer pair structure.
    Structure IntegerPair
        ''' Item One in the pair.
        Dim Item1 As Integer
        ''' Item Two in the pair.
        Dim Item2 As Integer
        ''' Integer pair constructor.
        ''' <param name="ValOne">The one value.</param>
        ''' <param name="ValTwo">The two value.</param>
        Public Sub New(ValOne As Integer, ValTwo As Integer)
            Item1 = ValOne
            Item2 = ValTwo
        End Sub
    End Structure

    ''' Integer triplet structure.
    Structure IntegerTrio
        Dim Item1 As Integer
        Dim Item2 As Integer
        Dim Item3 As Integer
        ''' Integer trio constructor.
        ''' <param name="V1">The one value.</param>
        ''' <param name="V2">The two value.</param>
        ''' <param name="V3">The three value.</param>
        Public Sub New(V1 As Integer, V2 As Integer, V3 As Integer)
            Item1 = V1
            Item2 = V2
            Item3 = V3
        End Sub
    End Structure

    ''' 16-bit int pair structure.
    Structure Int16Pair
        Dim Item1 As Short
        Dim Item2 As Short
    End Structure

    ''' 32-bit int pair structure.
    Structure Int32Pair
        Dim Item1 As Integer
        Dim Item2 As Integer
    End Structure

End Module
