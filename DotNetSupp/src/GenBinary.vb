' Reads and writes fixed-size numbers and fixed-length character strings through a BinaryReader or
' BinaryWriter, with byte-order reversal for data stored opposite to the machine's order. The read
' helpers take a Boolean to choose reversal. Most write helpers take a repeat count instead, and
' only WriteInt16 and WriteInt32 treat a count of -1 as one byte-reversed write. No state is kept
' between calls: each call works at the stream's current position and advances it.
Imports System.IO

Public Module GenBinary

#Region " Binary Extensions "

    ''' <summary>
    ''' When RevByt is False, BinaryReader decodes in its fixed little-endian order.
    ''' </summary>
    Public Function ReadDouble(ByVal BinRed As BinaryReader, RevByt As Boolean) As Double
        If RevByt = False Then
            Return BinRed.ReadDouble
        Else
            Dim MyByt As Byte() = BinRed.ReadBytes(8)
            Array.Reverse(MyByt)
            Return BitConverter.ToDouble(MyByt, 0)
        End If
    End Function

    Public Function ReadInt16(ByVal BinRed As BinaryReader, RevByt As Boolean) As Int16
        If RevByt = False Then
            Return BinRed.ReadInt16
        Else
            Dim MyByt As Byte() = BinRed.ReadBytes(2)
            Array.Reverse(MyByt)
            Return BitConverter.ToInt16(MyByt, 0)
        End If
    End Function

    Public Function ReadInt32(ByVal BinRed As BinaryReader, RevByt As Boolean) As Int32
        If RevByt = False Then
            Return BinRed.ReadInt32
        Else
            Dim MyByt As Byte() = BinRed.ReadBytes(4)
            Array.Reverse(MyByt)
            Return BitConverter.ToInt32(MyByt, 0)
        End If
    End Function

    Public Function ReadSingle(ByVal BinRed As BinaryReader, RevByt As Boolean) As Single
        If RevByt = False Then
            Return BinRed.ReadSingle
        Else
            Dim MyByt As Byte() = BinRed.ReadBytes(4)
            Array.Reverse(MyByt)
            Return BitConverter.ToSingle(MyByt, 0)
        End If
    End Function

    Public Function ReadString(ByVal BinRed As BinaryReader, StrLen As Integer, Optional TrmEnd As Boolean = True) As String
        ' ReadChars counts characters, not bytes, so how many bytes are consumed depends on the
        ' reader's encoding.
        Dim RetStr As String = New String(BinRed.ReadChars(StrLen))
        If TrmEnd = True Then
            ' Cuts at the first NUL, so "AB", NUL, "C" read with StrLen 4 becomes "AB". Text with
            ' no NUL is kept whole.
            Dim loc As Integer = RetStr.IndexOf(Chr(0))
            If loc > -1 Then
                RetStr = RetStr.Substring(0, loc)
            End If
        End If
        Return RetStr
    End Function

    <Extension()> Public Sub WriteByte(ByVal BinWrt As BinaryWriter, ByVal WrtVal As Byte, Optional RepCnt As Integer = 1)
        ' A RepCnt of 0 or less writes nothing. That includes -1, which only WriteInt16 and
        ' WriteInt32 treat specially.
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    <Extension()> Public Sub WriteDouble(ByVal BinWrt As BinaryWriter, ByVal WrtVal As Double, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    <Extension()> Public Sub WriteInt16(ByVal BinWrt As BinaryWriter, ByVal WrtVal As Int16, Optional RepCnt As Integer = 1)
        ' -1 is special flag to reverse the bits of the number and write it correctly
        If RepCnt = -1 Then
            ' Example on a little-endian machine: 1 gives bytes 01 00, which reverse to 00 01 and
            ' rebuild as 256. BinaryWriter writes 256 as 00 01, so the stream holds big-endian
            ' order.
            Dim MyByt As Byte() = BitConverter.GetBytes(WrtVal)
            Array.Reverse(MyByt)
            WrtVal = BitConverter.ToInt16(MyByt, 0)
            BinWrt.Write(WrtVal)
        Else
            For i = 1 To RepCnt
                BinWrt.Write(WrtVal)
            Next
        End If
    End Sub

    <Extension()> Public Sub WriteInt32(ByVal BinWrt As BinaryWriter, ByVal WrtVal As Int32, Optional RepCnt As Integer = 1)
        ' Same -1 reversal as WriteInt16 over four bytes. Any other count below 1 writes nothing.
        If RepCnt = -1 Then
            Dim MyByt As Byte() = BitConverter.GetBytes(WrtVal)
            Array.Reverse(MyByt)
            WrtVal = BitConverter.ToInt32(MyByt, 0)
            BinWrt.Write(WrtVal)
        Else
            For i = 1 To RepCnt
                BinWrt.Write(WrtVal)
            Next
        End If
    End Sub

    Public Sub WriteInt64(ByVal BinWrt As BinaryWriter, ByVal WrtVal As Int64, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    ''' <summary>
    ''' Same output as WriteInt16 for positive counts, but a count of -1 writes nothing.
    ''' </summary>
    Public Sub WriteShort(ByVal BinWrt As BinaryWriter, ByVal WrtVal As Int16, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    <Extension()> Public Sub WriteSingle(ByVal BinWrt As BinaryWriter, ByVal WrtVal As Single, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    <Extension()> Public Sub WriteString(ByVal BinWrt As BinaryWriter, ByVal WrtStr As String, Optional TotLen As Integer = 0, Optional StrTrm As Boolean = False)
        ' Padding happens only when TotLen exceeds the string. Longer strings are written whole,
        ' not cut. With StrTrm, "AB" and TotLen 5 becomes "AB", two spaces and a NUL, which is
        ' five characters.
        If TotLen > WrtStr.Length Then
            If StrTrm = False Then
                WrtStr = WrtStr.PadRight(TotLen)
            Else
                WrtStr = WrtStr.PadRight(TotLen - 1) + Chr(0)
            End If
        End If
        ' A char array is written with no length prefix, unlike Write(String), so the reader must
        ' know the length, as ReadString does.
        BinWrt.Write(WrtStr.ToCharArray)
    End Sub

    Public Sub WriteUInt16(ByVal BinWrt As BinaryWriter, ByVal WrtVal As UInt16, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    Public Sub WriteUInt32(ByVal BinWrt As BinaryWriter, ByVal WrtVal As UInt32, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    Public Sub WriteUInt64(ByVal BinWrt As BinaryWriter, ByVal WrtVal As UInt64, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    ' These are synonyms

    Public Sub WriteULong(ByVal BinWrt As BinaryWriter, ByVal WrtVal As UInt64, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

    Public Sub WriteUShort(ByVal BinWrt As BinaryWriter, ByVal WrtVal As UInt16, Optional RepCnt As Integer = 1)
        For i = 1 To RepCnt
            BinWrt.Write(WrtVal)
        Next
    End Sub

#End Region

End Module
