''' <summary>
''' Turns Boolean values into their inverse, a 1/0 number or one of two text choices, checks lists
''' for all-true or all-false, and pairs two flags in a small value type. Each function stands alone
''' and no state is shared.
''' </summary>
Public Module GenBoolean

Public Structure BooleanPair
    Public Item1 As Boolean
    Public Item2 As Boolean

    Public Sub New(ValOne As Boolean, ValTwo As Boolean)
        Item1 = ValOne
        Item2 = ValTwo
    End Sub

End Structure
Public Function Inverted(BooVal As Boolean) As Boolean
    Return Not BooVal
End Function

Public Function ToByte(BooVal As Boolean) As Byte
    Return IIf(BooVal = True, 1, 0)
End Function

Public Function ToInteger(BooVal As Boolean) As Integer
    Return IIf(BooVal = True, 1, 0)
End Function


Public Function ToString(BooVal As Boolean, UseStr As String) As String
    Dim ChrChr As String = GenStrings.SplitChar(UseStr)
    Dim NewMap As New List(Of String)(UseStr.Split(CType(ChrChr, Char)))
    ' IIf evaluates both items, so UseStr must split into at least two parts even when BooVal is
    ' True. The first part is the True text and the second is the False text.
    Return IIf(BooVal = True, NewMap.Item(0), NewMap.Item(1))
End Function

''' <summary>
''' Stops at the first True. An empty list returns True, and so does AllTrue below.
''' </summary>
Public Function AllFalse(ByVal ChkLst As List(Of Boolean)) As Boolean
    Dim ValRet As Boolean = True
    For Each ChkVal As Boolean In ChkLst
        If ChkVal = True Then
            ValRet = False
            Exit For
        End If
    Next
    Return ValRet
End Function

Public Function AllTrue(ByVal ChkLst As List(Of Boolean)) As Boolean
    Dim ValRet As Boolean = True
    For Each ChkVal As Boolean In ChkLst
        If ChkVal = False Then
            ValRet = False
            Exit For
        End If
    Next
    Return ValRet
End Function

End Module
