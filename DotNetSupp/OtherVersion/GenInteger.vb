Imports System.Collections.Generic

''' <summary>
''' Integer helpers, plus IntegerPair list helpers in which Integer.MinValue and Integer.MaxValue
''' act as "nothing found" results.
''' </summary>
Public Module GenInteger

  ''' <summary>
  ''' Simple numeric addition
  ''' </summary>
  Public Function Add(ChkVal As Integer, AddVal As Integer) As Integer

    Return ChkVal + AddVal

  End Function

  ''' <summary>
  ''' Determine if a parameter is within a range
  ''' </summary>
  Public Function Between(ChkVal As Integer, ValOne As Integer, ValTwo As Integer) As Boolean

    ' The order of the bounds does not matter and both bounds are inclusive, so Between(5, 10, 1)
    ' is True. When the bounds are equal, only that one value matches.
    If ValTwo > ValOne Then
      If ChkVal >= ValOne AndAlso ChkVal <= ValTwo Then
        Return True
      End If
    ElseIf ValTwo < ValOne Then
      If ChkVal >= ValTwo AndAlso ChkVal <= ValOne Then
        Return True
      End If
    ElseIf ValTwo = ValOne Then
      Return ChkVal = ValOne
    End If
    Return False

  End Function

  ''' <summary>
  ''' Determine if a value is Even
  ''' </summary>
  Public Function IsEven(ChkVal As Integer) As Boolean

    ' Mod keeps the sign of the dividend, so -3 Mod 2 is -1. IsOdd therefore tests for <> 0 rather
    ' than = 1.
    Return (ChkVal Mod 2) = 0

  End Function

  ''' <summary>
  ''' Determine if a value is Odd
  ''' </summary>
  Public Function IsOdd(ChkVal As Integer) As Boolean

    Return (ChkVal Mod 2) <> 0

  End Function

  ''' <summary>
  ''' Determine if parameter value is Zero
  ''' </summary>
  Public Function IsZero(ChkVal As Integer) As Boolean

    Return ChkVal = 0

  End Function

  ''' <summary>
  ''' Simple numeric subtraction
  ''' </summary>
  Public Function Subtract(ChkVal As Integer, SubVal As Integer) As Integer

    Return ChkVal - SubVal

  End Function

  ''' <summary>
  ''' Convert an integer to a double
  ''' </summary>
  Public Function ToDouble(ChkVal As Integer) As Double

    Return Convert.ToDouble(ChkVal)

  End Function

  ''' <summary>
  ''' Convert an integer to a single
  ''' </summary>
  Public Function ToSingle(ChkVal As Integer) As Single

    Return Convert.ToSingle(ChkVal)

  End Function

  ''' <summary>
  ''' Add a numeric range of integer values to an existing list of integers.
  ''' By default, does not check for values existing in source already, just adds
  ''' the range of integers begining at one point to the other, check the fourth parameter
  ''' to true to test for existing values before adding.
  ''' </summary>
  ''' <param name="PrcLst">Reference: Process list</param>
  ''' <param name="BegVal">Integer: Begin range</param>
  ''' <param name="EndVal">Integer: End range</param>
  ''' <param name="ChkExi">Optional Boolean: True to check for existing value</param>
  Public Sub AddRange(ByRef PrcLst As List(Of Integer), BegVal As Integer, EndVal As Integer, Optional ChkExi As Boolean = False)

    ' If BegVal is greater than EndVal the loop runs zero times and nothing is added.
    ' AddRange(lst, 3, 5) adds 3, 4 and 5. Contains scans the whole list for each value, so a long
    ' list with a wide range gets slow.
    If ChkExi Then
      For Itm As Integer = BegVal To EndVal
        If PrcLst.Contains(Itm) = False Then
          PrcLst.Add(Itm)
        End If
      Next
    Else
      ' No existence check here, so values already in PrcLst can appear twice.
      For Itm As Integer = BegVal To EndVal
        PrcLst.Add(Itm)
      Next
    End If

  End Sub

  ''' <summary>
  ''' Add a specific value to an existing list, the amount defined by the add count parameter.
  ''' The fourth parameter adds a default value which is specified by the AddVal parameter, which
  ''' has a default value of zero, which can be overridden by adding a different value in the place
  ''' of the optional parameter. Note that when adding a default value, the list parameter must contain
  ''' the same datatype value.
  ''' </summary>
  ''' <param name="PrcLst">Reference: Process list</param>
  ''' <param name="AddCnt">Integer: Add count</param>
  ''' <param name="AddVal">Optional Integer: Add default value</param>
  Public Sub AddValues(ByRef PrcLst As List(Of Integer), AddCnt As Integer, Optional AddVal As Integer = 0)

    ' When AddCnt is zero or negative, nothing is added.
    For Itm As Integer = 0 To AddCnt - 1
      PrcLst.Add(AddVal)
    Next

  End Sub

  ''' <summary>
  ''' Test if all values are equal to the specified value. Sets b boolean true if all values
  ''' equal the specified value, else false.
  ''' </summary>
  ''' <param name="ChkLst">Integer List: Check list</param>
  ''' <param name="ChkVal">Integer: Equality value</param>
  Public Function AllEquals(ChkLst As List(Of Integer), ChkVal As Integer) As Boolean

    ' An empty list returns True.
    AllEquals = True
    For Each Itm As Integer In ChkLst
      If Not Itm.Equals(ChkVal) Then
        AllEquals = False
        Exit For
      End If
    Next Itm

  End Function

  ''' <summary>
  ''' Find the average value of an integer list
  ''' </summary>
  ''' <param name="ChkLst">Integer List: Check list</param>
  Public Function Average(ChkLst As List(Of Integer)) As Integer

    ' An empty list returns 0 instead of dividing by zero, so 0 is also what a list of zeros
    ' returns.
    If ChkLst.Count = 0 Then Return 0
    If ChkLst.Count = 1 Then Return ChkLst.Item(0)
    Dim TtlVal As Integer = 0
    Dim ValCnt As Integer = 0
    For Each Itm As Integer In ChkLst
      TtlVal += Itm
      ValCnt += 1
    Next Itm
    ' / produces a Double, and CType rounds half to even: {1, 2} averages 1.5 and gives 2, while
    ' {1, 2, 3, 4} averages 2.5 and gives 2.
    Return CType((TtlVal / ValCnt), Integer)

  End Function

  ''' <summary>
  ''' Check a list of integer values for existance of the specified value. Adds the value
  ''' if the item does not exist within the list. Requires the list item be sent by reference.
  ''' </summary>
  ''' <param name="ChkLst">Reference: Integer list</param>
  ''' <param name="ChkInt">Integer: Value to check for existing</param>
  Public Sub CheckAdd(ByRef ChkLst As List(Of Integer), ChkInt As Integer)

    ' IndexOf returns -1 only when the value is absent.
    If ChkLst.IndexOf(ChkInt) = -1 Then
      ChkLst.Add(ChkInt)
    End If

  End Sub

  ''' <summary>
  ''' Get the last value of an integer list
  ''' </summary>
  ''' <param name="ChkLst">Reference: Integer list</param>
  Public Function Last(ByRef ChkLst As List(Of Integer)) As Integer

    If ChkLst.Count > 0 Then
      Return ChkLst.Item(ChkLst.Count - 1)
    Else
      ' An empty list returns 0, the same result as a list whose last item is 0.
      Return 0
    End If

  End Function

  ''' <summary>
  ''' Purge duplicate values from a list of numbers. Returns the original list
  ''' modified to remove all duplicate values. By default the list is sorted, but a
  ''' parameter can be passed that enables maintainence of the list original sorted order.
  ''' </summary>
  ''' <param name="ChkLst">Reference: Integer list</param>
  ''' <param name="KepOrd">Optional Boolean: True to maintain existing sort order</param>
  Public Sub PurgeDups(ByRef ChkLst As List(Of Integer), Optional KepOrd As Boolean = False)

    ' Lists with 0 or 1 items are left untouched.
    If ChkLst.Count > 1 Then
      ' Sorting a copy keeps the caller's order available for the KepOrd branch.
      Dim TmpLst As List(Of Integer) = New List(Of Integer)(ChkLst)
      TmpLst.Sort()
      ' Seeded with the smallest value. The first loop pass then equals ChkItm and is skipped.
      Dim OutLst As List(Of Integer) = New List(Of Integer)({TmpLst.Item(0)})
      Dim ChkItm As Integer = OutLst(0)
      For Each Itm As Integer In TmpLst
        ' Comparing only against the last kept value removes all repeats because TmpLst is sorted.
        If Not Itm.Equals(ChkItm) Then
          OutLst.Add(Itm)
          ChkItm = Itm
        End If
      Next Itm
      ' If nothing was removed, ChkLst is left as it was, even unsorted. For example, {3, 1, 2}
      ' stays {3, 1, 2}.
      If OutLst.Count < TmpLst.Count Then
        If KepOrd = True Then
          Dim OutPrp As List(Of Integer) = New List(Of Integer)(OutLst.Count)
          For Each Itm As Integer In ChkLst
            If Not OutPrp.Contains(Itm) Then
              OutPrp.Add(Itm)
            End If
          Next Itm
          ChkLst = OutPrp
        Else
          ' Because the parameter is ByRef, the caller's variable now points at a new list. Other
          ' references to the old list do not see the change.
          ChkLst = OutLst
        End If
      End If
    End If

  End Sub

  ''' <summary>
  ''' Example of a different datatype intended for two Integers, example of an Integer pair
  ''' expandable to support Trios or larger structured values.
  ''' </summary>
  Public Structure IntegerPair

    Public Item1 As Integer
    Public Item2 As Integer

    Public Sub New(ValOne As Integer, ValTwo As Integer)
      Item1 = ValOne
      Item2 = ValTwo
    End Sub

  End Structure

  Public Structure IntegerTrio

    Public Item1 As Integer
    Public Item2 As Integer
    Public Item3 As Integer

    Public Sub New(V1 As Integer, V2 As Integer, V3 As Integer)
      Item1 = V1
      Item2 = V2
      Item3 = V3
    End Sub

  End Structure

  ''' <summary>
  ''' There is no constructor, so the fields start at 0 unless set.
  ''' </summary>
  Public Structure Int16Pair

    Public Item1 As Int16
    Public Item2 As Int16

  End Structure

  Public Structure Int32Pair

    Public Item1 As Int32
    Public Item2 As Int32

  End Structure

  ''' <summary>
  ''' Add a specific value (by default zero) to both items of an existing IntegerPair
  ''' </summary>
  ''' <param name="PrcLst">Reference: StructuredPair list</param>
  ''' <param name="AddCnt">Integer: Add count</param>
  ''' <param name="AddPri">Optional Integer: Add primary value</param>
  ''' <param name="AddSec">Optional Integer: Add secondary value</param>
  Public Sub AddValues(ByRef PrcLst As List(Of IntegerPair), AddCnt As Integer, Optional AddPri As Integer = 0, Optional AddSec As Integer = 0)

    ' Every added pair holds the same AddPri and AddSec values.
    For Itm As Integer = 0 To AddCnt - 1
      PrcLst.Add(New IntegerPair(AddPri, AddSec))
    Next

  End Sub

  ''' <summary>
  ''' Test if both values of all pairs are equal to the specified value.
  ''' Sets b boolean true if all values equal the specified value, else false.
  ''' </summary>
  ''' <param name="ChkLst">IntegerPair list: Check list</param>
  ''' <param name="ChkVal">Integer: Equality value</param>
  Public Function AllEquals(ChkLst As List(Of IntegerPair), ChkVal As Integer) As Boolean

    AllEquals = True
    For Each Itm As IntegerPair In ChkLst
      ' Or evaluates both sides. A pair fails if either item differs. An empty list returns True.
      If Not Itm.Item1.Equals(ChkVal) Or Not Itm.Item2.Equals(ChkVal) Then
        AllEquals = False
        Exit For
      End If
    Next Itm

  End Function

  ''' <summary>
  ''' Find the minimum value or the specified (first or second item) from a list of IntegerPairs
  ''' </summary>
  ''' <param name="ChkLst">IntegerPair list: Check list</param>
  ''' <param name="FndInd">Integer: Minimum index to check, can be 1 or 2</param>
  Public Function Minimum(ChkLst As List(Of IntegerPair), FndInd As Integer) As Integer

    ' An empty list, or FndInd other than 1 or 2, returns Integer.MaxValue.
    Minimum = Integer.MaxValue
    For Each Itm As IntegerPair In ChkLst
      If FndInd.Equals(1) Then
        Minimum = Math.Min(Itm.Item1, Minimum)
      ElseIf FndInd.Equals(2) Then
        Minimum = Math.Min(Itm.Item2, Minimum)
      End If
    Next Itm

  End Function

  ''' <summary>
  ''' Find the maximum value or the specified (first or second item) from a list of IntegerPairs,
  ''' can be used as a quick function when checking for a list max count.
  ''' </summary>
  ''' <param name="ChkLst">IntegerPair list: Check list</param>
  ''' <param name="FndInd">Integer: Maximum index to check, 1 = first item, 2 = second item</param>
  Public Function Maximum(ChkLst As List(Of IntegerPair), FndInd As Integer) As Integer

    ' An empty list, or FndInd other than 1 or 2, returns Integer.MinValue.
    Maximum = Integer.MinValue
    For Each Itm As IntegerPair In ChkLst
      If FndInd.Equals(1) Then
        Maximum = Math.Max(Itm.Item1, Maximum)
      ElseIf FndInd.Equals(2) Then
        Maximum = Math.Max(Itm.Item2, Maximum)
      End If
    Next Itm

  End Function

  ''' <summary>
  ''' Find the index of a list of IntegerPairs that the selected value exists within,
  ''' does not exist if negative index value returned
  ''' </summary>
  ''' <param name="ChkLst">IntegerPair list: Check list</param>
  ''' <param name="FndVal">Integer: Selected integer to put within one pair value</param>
  Public Function RangeOf(ChkLst As List(Of IntegerPair), FndVal As Integer) As Integer

    ' Returns the first matching index. Because Between ignores bound order, the pair (10, 1)
    ' matches 5, and with overlapping pairs the earliest one wins.
    RangeOf = -1
    For Itr As Integer = 0 To ChkLst.Count - 1
      Dim Itm As IntegerPair = ChkLst.Item(Itr)
      If Between(FndVal, Itm.Item1, Itm.Item2) Then
        RangeOf = Itr : Exit For
      End If
    Next Itr

  End Function

  ''' <summary>
  ''' A pair counts as valid only when neither item is Integer.MinValue, the value Maximum returns
  ''' for an empty list. ChkPar is not modified.
  ''' </summary>
  Public Function IsValid(ByRef ChkPar As IntegerPair) As Boolean

    IsValid = False
    If ChkPar.Item1 > Integer.MinValue AndAlso ChkPar.Item2 > Integer.MinValue Then
      IsValid = True
    End If

  End Function

End Module
