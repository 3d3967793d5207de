Imports System.IO

Public Module GenStream

    'gets from a streamreader percent read
    Public Function Percentage(StrObj As StreamReader) As Int16
        ' An empty stream counts as fully read; buffering runs Position
        ' ahead.
        If StrObj.BaseStream.Length = 0 Then Return 100
        Percentage = StrObj.BaseStream.Position / StrObj.BaseStream.Length * 100

    End Function
    'gets from a binaryreader percent read
    Public Function Percentage(StrObj As BinaryReader) As Int16
        If StrObj.BaseStream.Length = 0 Then Return 100
        Percentage = StrObj.BaseStream.Position / StrObj.BaseStream.Length * 100

    End Function

End Module
