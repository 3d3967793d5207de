Imports System.IO

Public Module GenStream

    'gets from a streamreader percent read
    Public Function Percentage(StrObj As StreamReader) As Int16
        ' An empty stream gives 0/0, which fails on Int16 conversion; buffering runs Position
        ' ahead.
        Percentage = StrObj.BaseStream.Position / StrObj.BaseStream.Length * 100

    End Function
    'gets from a binaryreader percent read
    Public Function Percentage(StrObj As BinaryReader) As Int16
        Percentage = StrObj.BaseStream.Position / StrObj.BaseStream.Length * 100

    End Function

End Module
