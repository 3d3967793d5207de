''' <summary>
''' Small helpers over byte arrays: in-place reversal, an unsigned sum of all bytes, and decoding of
''' consecutive byte pairs as signed 16-bit values.
''' </summary>
Public Module GenByteArray
    Public Function Reversed(ByVal BytArr() As Byte) As Byte()
        Array.Reverse(BytArr) : Return BytArr
    End Function
    Public Function Total(ByVal BytArr() As Byte) As UInt32
        Dim WrkTot As UInt32 = 0
        For C As Integer = 0 To BytArr.Length - 1
            WrkTot = WrkTot + BytArr(C)
        Next
        Return WrkTot
    End Function
    Public Function ToIntList(ByVal BytArr() As Byte) As List(Of Integer)
        Dim WrkInt As Int16 = 0 : Dim WrkLst As New List(Of Integer)
        For I As Integer = 0 To BytArr.Length - 1 Step 2
            WrkInt = System.BitConverter.ToInt16(BytArr, I)
            WrkLst.Add(WrkInt)
        Next
        Return WrkLst
    End Function
End Module
