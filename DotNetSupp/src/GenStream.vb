Option Strict On
Option Explicit On

Public Module GenStream
    Public Function Percentage(StrObj As System.IO.StreamReader) As Short
        ' Rounds to nearest, so position 1 of 3 gives 33. An empty stream counts as fully read.
        If StrObj.BaseStream.Length = 0 Then Return 100
        Percentage = CShort(CDbl(StrObj.BaseStream.Position) / CDbl(StrObj.BaseStream.Length) * 100.0)
    End Function
    Public Function Percentage(StrObj As System.IO.BinaryReader) As Short
        If StrObj.BaseStream.Length = 0 Then Return 100
        Percentage = CShort(CDbl(StrObj.BaseStream.Position) / CDbl(StrObj.BaseStream.Length) * 100.0)
    End Function
End Module
