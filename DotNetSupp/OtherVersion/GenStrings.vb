Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.FileIO
''' <summary>
''' Module of shared string and string-list helpers. Most matching upper-cases both sides, so it
''' ignores case. TruLst is the only module-level state and is read by ToBoolean. Encrypted and
''' Decrypted must use the same GetHash key text and the same 16-byte vector to pair up. Compressed
''' and Decompressed share a layout: a 4-byte length prefix followed by gzip data, all in Base64.
''' </summary>
Public Module GenStrings

    ''' <summary>
    ''' The values 1 to 4 match what CaseString returns for the names. ToCase also accepts 0 and
    ''' treats it as "leave unchanged".
    ''' </summary>
    Public Enum CaseMethod
        Upper = 1
        Lower = 2
        Sentence = 3
        Title = 4
    End Enum
    ''' <summary>
    ''' Used by the list overload of Contains. Any succeeds on the first match; All needs every
    ''' sought item to be present.
    ''' </summary>
    Public Enum EqualType
        Any = 1
        All = 2
    End Enum
    ''' <summary>
    ''' Ordered by StringPairComp on Item1 and then Item2; RemoveDups relies on that order.
    ''' StripParts fills Item1 with letters and Item2 with digits.
    ''' </summary>
    Public Structure StringPair
        Dim Item1 As String
        Dim Item2 As String
        Public Sub New(ByVal ValOne As String, ValTwo As String)
            Item1 = ValOne
            Item2 = ValTwo
        End Sub

    End Structure
    ''' <summary>
    ''' Tokens are stored upper-case because ToBoolean upper-cases its input before the lookup, so
    ''' "yes" and "Enabled" both count as true.
    ''' </summary>
    Private TruLst As New List(Of String)(New String() {"1", "Y", "YES", "T", "TRUE", "ENABLED"})
    ''' <summary>
    ''' Sorts the list in place, which puts equal pairs next to each other. A pair is then kept
    ''' unless both its items equal those of the last kept pair, so only neighbours need comparing.
    ''' The list must hold at least one pair, because element 0 is read without a check. Example:
    ''' (b,1),(a,2),(a,2) sorts to (a,2),(a,2),(b,1) and leaves (a,2),(b,1).
    ''' </summary>
    Public Sub RemoveDups(ByRef PrcLst As List(Of StringPair))
        Dim TmpArr As New List(Of StringPair)
        PrcLst.Sort(AddressOf StringPairComp)
        TmpArr.Add(PrcLst(0))
        For Y As Integer = 1 To PrcLst.Count - 1
            If PrcLst(Y).Item1.Equals(TmpArr(TmpArr.Count - 1).Item1) = False Then
                TmpArr.Add(PrcLst(Y))
            ElseIf PrcLst(Y).Item2.Equals(TmpArr(TmpArr.Count - 1).Item2) = False Then
                TmpArr.Add(PrcLst(Y))
            End If
        Next
        ' Results are copied back into the same list object, so any other reference to that list
        ' also sees the deduplicated contents.
        PrcLst.Clear()
        PrcLst.AddRange(TmpArr.ToArray)
    End Sub
    ''' <summary>
    ''' Uses the VB &lt; and &gt; string operators, so the ordering follows the project's Option
    ''' Compare setting. Returns -1, 0 or 1 in the form List.Sort expects.
    ''' </summary>
    Public Function StringPairComp(ByVal ParOne As StringPair, ParTwo As StringPair) As Integer
        If ParOne.Item1 < ParTwo.Item1 Then
            Return -1
        ElseIf ParOne.Item1 > ParTwo.Item1 Then
            Return 1
        ElseIf ParOne.Item2 < ParTwo.Item2 Then
            Return -1
        ElseIf ParOne.Item2 > ParTwo.Item2 Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Replaces at most one case-insensitive occurrence of FndStr, at the place named by TypStr:
    ''' Left, Mid (first occurrence), Right, or Whole. Any other TypStr, or no match, returns PrcStr
    ''' unchanged.
    ''' </summary>
    Public Function StrRepPos(ByVal PrcStr As String, ByVal FndStr As String, ByVal RepStr As String, ByVal TypStr As String) As String
        Dim PrcVal As String = PrcStr
        Select Case TypStr
            Case "Left"
                ' Mid$ tolerates a length past the end of the string, so a FndStr longer than
                ' PrcStr simply fails to match.
                If UCase$(Mid$(PrcStr, 1, Len(FndStr))) = UCase$(FndStr) Then
                    PrcVal = RepStr & Right$(PrcStr, Len(PrcStr) - Len(FndStr))
                End If
            Case "Mid"
                Dim Indx As Integer = InStr(UCase$(PrcStr), UCase$(FndStr))
                If Indx > 0 Then
                    ' InStr is 1-based. Example: "abcXYdef" with "xy" gives Indx 4. The result is
                    ' "abc" (Indx-1 chars), then RepStr, then the right 8-4-2+1 = 3 chars "def".
                    PrcVal = Mid$(PrcStr, 1, Indx - 1) & RepStr & Right$(PrcStr, Len(PrcStr) - Indx - Len(FndStr) + 1)
                End If
            Case "Right"
                ' Right$ returns the whole string when it is shorter than FndStr, so the
                ' comparison then simply fails.
                If UCase$(Right$(PrcStr, Len(FndStr))) = UCase$(FndStr) Then
                    PrcVal = Mid$(PrcStr, 1, Len(PrcStr) - Len(FndStr)) & RepStr
                End If
            Case "Whole"
                If UCase$(PrcStr) = UCase$(FndStr) Then
                    PrcVal = RepStr
                End If
        End Select
        Return PrcVal
    End Function
    ''' <summary>
    ''' True only when every character is an ASCII digit, so "-5" and "1.0" return False. An empty
    ''' string returns True because the loop never runs.
    ''' </summary>
    Public Function AllIntegers(ByVal ChkStr As String) As Boolean
        Dim Rtn As Boolean = True
        Dim NumArr As New List(Of String)(New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        For X As Integer = 1 To ChkStr.Length
            If NumArr.Contains(ChkStr.Substring(X - 1, 1)) = False Then
                Rtn = False
                Exit For
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' Null or empty gives 0. Otherwise it returns the first byte ASCIIEncoding produces, and that
    ''' encoder writes 63 ("?") for characters outside ASCII.
    ''' </summary>
    Public Function AsciiCode(ByVal ChrStr As String) As Byte
        Dim Aso As New ASCIIEncoding
        If String.IsNullOrEmpty(ChrStr) Then
            Return 0
        End If
        Return Aso.GetBytes(ChrStr)(0)
    End Function
    ''' <summary>
    ''' Sums the Asc code of each character. Example: "AB" gives 65 + 66 = 131, and an empty string
    ''' gives 0.
    ''' </summary>
    Public Function AsciiTotal(ByVal ChrStr As String) As Integer
        Dim RtnVal As Integer = 0
        For X As Integer = 0 To ChrStr.Length - 1
            RtnVal += Asc(ChrStr.Substring(X, 1))
        Next
        Return RtnVal
    End Function
    ''' <summary>
    ''' Any character outside printable ASCII 32 to 126, such as a tab or a line break, becomes one
    ''' space, so the result keeps the input's length.
    ''' </summary>
    Public Function BlankSpecial(ByVal OrgStr As String) As String
        Dim RetStr As String = ""
        For X As Integer = 1 To OrgStr.Length
            Dim NxtChr As String = OrgStr.Substring(X - 1, 1)
            Dim Acii As Integer = Asc(NxtChr)
            If Acii >= 32 AndAlso Acii <= 126 Then
                RetStr &= NxtChr
            Else
                RetStr &= " "
            End If
        Next
        Return RetStr
    End Function
    ''' <summary>
    ''' Returns the first character in the range A to Z, or "" when there is none. Example: "abC1D"
    ''' gives "C".
    ''' </summary>
    Public Function CapitalChar(ByVal ChkStr As String) As String
        Dim Rtn As String = ""
        For X As Integer = 1 To ChkStr.Length
            Dim Chr As String = ChkStr.Substring(X - 1, 1)
            Dim Acii As Integer = Asc(Chr)
            If Acii >= 65 AndAlso Acii <= 90 Then
                Rtn = Chr
                Exit For
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' One entry per character. With AscCod each entry also carries its code, so "A" becomes
    ''' "A(65)".
    ''' </summary>
    Public Function CharList(ByVal PrcStr As String, Optional ByVal AscCod As Boolean = False) As List(Of String)
        Dim Rtn As New List(Of String)
        For X As Integer = 1 To PrcStr.Length
            Dim ChkChr As String = PrcStr.Substring(X - 1, 1)
            If AscCod = True Then
                ChkChr &= "(" & Asc(ChkChr).ToString & ")"
            End If
            Rtn.Add(ChkChr)
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' Compares one character at a time, ignoring case. A FndStr longer than one character
    ''' therefore never matches and gives 0.
    ''' </summary>
    Public Function CharOccurs(ByVal SrcStr As String, ByVal FndStr As String) As Integer
        Dim WrkCnt As Integer = 0
        For X As Integer = 1 To SrcStr.Length
            If Mid(SrcStr, X, 1).ToUpper = FndStr.ToUpper Then
                WrkCnt += 1
            End If
        Next
        Return WrkCnt
    End Function
    ''' <summary>
    ''' Returns True unless the chosen operator's test fails, so an unrecognised FacSym also gives
    ''' True. When both strings are numeric they are compared as numbers; otherwise they are
    ''' compared as case-insensitive text.
    ''' </summary>
    Public Function CompareAt(ByVal PriStr As String, ByVal SecStr As String, ByVal FacSym As String) As Boolean
        Dim Rtn As Boolean = True
        ' Example: "10" > "9" is True here as numbers, but as text "10" sorts before "9". Both
        ' IsNumeric calls always run because the operator is And, not AndAlso.
        If IsNumeric(PriStr) And IsNumeric(SecStr) Then
            Dim DbOne As Double = CDbl(PriStr)
            Dim DbTwo As Double = CDbl(SecStr)
            Dim Dif As Double = Math.Abs(DbOne - DbTwo)
            Select Case FacSym
                Case "="
                    ' Equality allows a tolerance of 1e-8. Example: "1.000000001" and "1" differ
                    ' by 1e-9 and count as equal.
                    If Dif > 0.00000001 Then
                        Rtn = False
                    End If
                Case "<"
                    If DbOne >= DbTwo Then
                        Rtn = False
                    End If
                Case "<="
                    If DbOne > DbTwo Then
                        Rtn = False
                    End If
                Case ">"
                    If DbOne <= DbTwo Then
                        Rtn = False
                    End If
                Case ">="
                    If DbOne < DbTwo Then
                        Rtn = False
                    End If
                Case "<>"
                    If Dif < 0.00000001 Then
                        Rtn = False
                    End If
                Case "*"
                    ' The wildcard operator tests whether SecStr occurs in the original PriStr
                    ' text, ignoring case, even for numbers. Example: "123" * "23" is True.
                    If InStr(1, PriStr, SecStr, Microsoft.VisualBasic.CompareMethod.Text) = 0 Then
                        Rtn = False
                    End If
            End Select
        Else
            Select Case FacSym
                Case "="
                    If StrComp(PriStr, SecStr, CompareMethod.Text) <> 0 Then
                        Rtn = False
                    End If
                Case "<"
                    ' StrComp returns -1, 0 or 1, so "> -1" means PriStr is not less than SecStr.
                    If StrComp(PriStr, SecStr, CompareMethod.Text) > -1 Then
                        Rtn = False
                    End If
                Case "<="
                    If StrComp(PriStr, SecStr, CompareMethod.Text) > 0 Then
                        Rtn = False
                    End If
                Case ">"
                    If StrComp(PriStr, SecStr, CompareMethod.Text) < 1 Then
                        Rtn = False
                    End If
                Case ">="
                    If StrComp(PriStr, SecStr, CompareMethod.Text) < 0 Then
                        Rtn = False
                    End If
                Case "<>"
                    If StrComp(PriStr, SecStr, CompareMethod.Text) = 0 Then
                        Rtn = False
                    End If
                Case "*"
                    If InStr(1, PriStr, SecStr, CompareMethod.Text) = 0 Then
                        Rtn = False
                    End If
            End Select
        End If
        Return Rtn
    End Function
    ''' <summary>
    ''' Produces Base64 of a 4-byte original length followed by the gzip stream. Decompressed reads
    ''' exactly this layout back.
    ''' </summary>
    Public Function Compressed(ByVal OrgStr As String) As String
        Dim OutArr As Byte()
        Dim ChrArr As Byte()
        ' UTF-16 uses 2 bytes per character, so "abc" becomes 6 bytes and the prefix records 6.
        ChrArr = Encoding.Unicode.GetBytes(OrgStr)
        Dim MemStr As New System.IO.MemoryStream
        ' Write to compressed stream
        Using GzipStr As New System.IO.Compression.GZipStream(MemStr, CompressionMode.Compress, True)
            ' The gzip stream is opened with leaveOpen set to True. Closing it at End Using writes
            ' the final block and trailer but keeps MemStr open for reading. Reading MemStr before
            ' that close would miss the trailer.
            GzipStr.Write(ChrArr, 0, ChrArr.Length)
        End Using
        ' Reset position of memory stream to read it
        MemStr.Position = 0
        ' Declare subsequent variable for byte array
        Dim CompArr As Byte()
        ' Get compressed data size
        ReDim CompArr(MemStr.Length() - 1)
        ' Read to compressed array
        MemStr.Read(CompArr, 0, CompArr.Length)
        ' Resize output array
        ReDim OutArr((CompArr.Length + 3))
        ' Copy compressed array to output array
        Buffer.BlockCopy(CompArr, 0, OutArr, 4, CompArr.Length)
        ' Copy original length to output array
        Buffer.BlockCopy(BitConverter.GetBytes(ChrArr.Length), 0, OutArr, 0, 4)
        ' Bytes 0 to 3 hold the UTF-16 byte count in the machine's byte order, and the compressed
        ' data starts at byte 4.
        Return Convert.ToBase64String(OutArr)

    End Function
    ''' <summary>
    ''' The Contains check upper-cases both sides. Strings.Replace with Text comparison and a count
    ''' of -1 then replaces every occurrence, ignoring case. The caller's string changes only when a
    ''' match exists.
    ''' </summary>
    Public Sub ContainsReplace(ByRef PrcStr As String, ByVal FndStr As String, ByVal RepStr As String)
        If PrcStr.ToUpper.Contains(FndStr.ToUpper) Then
            PrcStr = Strings.Replace(PrcStr, FndStr, RepStr, 1, -1, CompareMethod.Text)
        End If
    End Sub
    ''' <summary>
    ''' Reverses Compressed. It needs the 4-byte length prefix followed by gzip data.
    ''' </summary>
    Public Function Decompressed(ByVal ComStr As String) As String
        Dim ReturnVal As String
        ' Decode value
        Dim DataBytes As Byte()
        ' Input that is not valid Base64 raises FormatException here; nothing in this method
        ' catches it.
        DataBytes = Convert.FromBase64String(ComStr)
        Dim OutData As Byte() = Nothing
        ' Read value
        Using MemStr As New MemoryStream
            ' Get original length
            Dim ExtSize As Integer = BitConverter.ToInt32(DataBytes, 0)
            ' Write bytes to stream
            MemStr.Write(DataBytes, 4, DataBytes.Length() - 4)
            ' The buffer is sized from the stored length, so the read loop knows exactly when the
            ' text is complete.
            ReDim OutData((ExtSize - 1))
            ' Reset memory stream counter
            MemStr.Position = 0
            ' Read compressed byte value
            Using GzipStr As New System.IO.Compression.GZipStream(MemStr, CompressionMode.Decompress)
                Dim ReadPos As Integer = 0
                Dim ReadCnt As Integer
                ' GZipStream.Read may return fewer bytes than requested, so the loop keeps reading
                ' until the buffer is full or the stream ends.
                Do
                    ReadCnt = GzipStr.Read(OutData, ReadPos, OutData.Length - ReadPos)
                    ReadPos += ReadCnt
                Loop While ReadCnt > 0 AndAlso ReadPos < OutData.Length
            End Using
            ' return decompressed string
            ReturnVal = Encoding.Unicode.GetString(OutData, 0, OutData.Length())
        End Using
        Return ReturnVal
    End Function
    ''' <summary>
    ''' Reverses Encrypted, using the same MD5-derived key and the same vector. Any exception, such
    ''' as bad Base64 or a padding failure from a wrong key, makes it return "".
    ''' </summary>
    Public Function Decrypted(ByVal EncStr As String, ByVal KeyStr As String) As String
        Try
            Dim FulArr As Byte() = Convert.FromBase64String(EncStr)
            ' GetHash returns 32 hex characters. Their UTF-8 bytes form a 32-byte key, which
            ' selects 256-bit AES.
            Dim KeyArr As Byte() = System.Text.Encoding.UTF8.GetBytes(GetHash(KeyStr))
            Dim InvArr As Byte() = {50, 199, 10, 159, 132, 55, 236, 189, 51, 243, 244, 91, 17, 136, 39, 230}
            ' The plain text is never longer than the padded cipher text, so a buffer of the
            ' cipher length always suffices. Bytes left unused stay zero.
            Dim DatArr(FulArr.Length - 1) As Byte
            Dim AesObj = Aes.Create()
            Dim EncMem As New IO.MemoryStream(FulArr)
            Dim DcrObj = AesObj.CreateDecryptor(KeyArr, InvArr)
            Dim StrObj As New CryptoStream(EncMem, DcrObj, CryptoStreamMode.Read)
            Dim ReadPos As Integer = 0
            Dim ReadCnt As Integer
            ' CryptoStream.Read can return partial counts, so the loop fills the buffer until the
            ' stream reports no more data.
            Do
                ReadCnt = StrObj.Read(DatArr, ReadPos, DatArr.Length - ReadPos)
                ReadPos += ReadCnt
            Loop While ReadCnt > 0 AndAlso ReadPos < DatArr.Length
            EncMem.Close()
            StrObj.Close()
            Dim DcrTxt As String = System.Text.Encoding.UTF8.GetString(DatArr)
            ' Unused zero bytes in the buffer decode to NUL characters and are removed here.
            ' Encrypted strips NULs from its input, so none belong to the text itself.
            Return DcrTxt.Replace(vbNullChar, "")
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Counts the characters after the first decimal separator, as given by DecimalCharacter.
    ''' Example: "3.140" with "." gives 3. A non-numeric string, or one with no separator, gives 0.
    ''' </summary>
    Public Function DecLength(ByVal ChkStr As String) As Integer
        Dim Vol As Integer = 0
        If IsNumeric(ChkStr) Then
            If ChkStr.Contains(DecimalCharacter) Then
                Dim DecStr As String = ChkStr.Substring(ChkStr.IndexOf(DecimalCharacter) + 1)
                Vol = DecStr.Length
            End If
        End If
        Return Vol
    End Function
    ''' <summary>
    ''' Checks tab, then comma, then space, and returns the first one present. Example: "a,b c"
    ''' gives ",". If none is found it throws instead of returning "".
    ''' </summary>
    Public Function Delimiter(ByVal ChkStr As String) As String
        Dim Rtn As String = ""
        Dim Ctns As New List(Of String)(New String() {vbTab, ",", " "})
        For Each Singl As String In Ctns
            If ChkStr.Contains(Singl) Then
                Rtn = Singl
                Exit For
            End If
        Next
        If Rtn.Length = 0 Then
            Throw New Exception("No delimiter found !")
        End If
        Return Rtn
    End Function
    ''' <summary>
    ''' Needs both a leading and a trailing UseChr. A string consisting of a single UseChr satisfies
    ''' both tests.
    ''' </summary>
    Public Function EncasedIn(ByVal PrcStr As String, ByVal UseChr As String) As Boolean
        Return PrcStr.StartsWith(UseChr) AndAlso PrcStr.EndsWith(UseChr)
    End Function
    ''' <summary>
    ''' Removes NULs first, which lets Decrypted strip its zero padding without losing text. The AES
    ''' object uses the Aes.Create defaults, CBC mode with PKCS7 padding. The result is Base64, or
    ''' "" if anything throws.
    ''' </summary>
    Public Function Encrypted(ByVal TxtStr As String, ByVal KeyStr As String) As String
        Try
            TxtStr = TxtStr.Replace(vbNullChar, "")
            Dim PlnArr = Text.Encoding.UTF8.GetBytes(TxtStr)
            ' The key comes from GetHash exactly as in Decrypted. Any difference in the key text
            ' breaks decryption.
            Dim KeyArr As Byte() = Text.Encoding.UTF8.GetBytes(GetHash(KeyStr))
            Dim InvArr As Byte() = {50, 199, 10, 159, 132, 55, 236, 189, 51, 243, 244, 91, 17, 136, 39, 230}
            Dim AesObj = Aes.Create()
            Dim DtaMem As New IO.MemoryStream
            Dim CrpObj = AesObj.CreateEncryptor(KeyArr, InvArr)
            Dim StrObj As CryptoStream = New CryptoStream(DtaMem, CrpObj, CryptoStreamMode.Write)
            StrObj.Write(PlnArr, 0, PlnArr.Length)
            ' FlushFinalBlock writes the padded last block. Without it, DtaMem would be missing
            ' the tail of the cipher text.
            StrObj.FlushFinalBlock()
            ' The bytes are taken from DtaMem before either stream is closed.
            Dim EncStr As String = Convert.ToBase64String(DtaMem.ToArray)
            DtaMem.Close()
            StrObj.Close()
            Return EncStr
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the text between the first BegStr and the next EndStr after it, or "" if either is
    ''' missing. Example: "a[bc]d" with "[" and "]" gives Fst 1 and Snd 4, so it returns
    ''' Substring(2, 2) = "bc".
    ''' </summary>
    Public Function Extract(ByVal PrcStr As String, ByVal BegStr As String, ByVal EndStr As String) As String
        Dim Str As String = ""
        Dim Fst As Integer = PrcStr.IndexOf(BegStr)
        If Fst > -1 Then
            Dim Off As Integer = BegStr.Length
            Dim Snd As Integer = PrcStr.IndexOf(EndStr, Fst + Off)
            If Snd > 0 Then
                Str = PrcStr.Substring(Fst + Off, Snd - Fst - Off)
            End If
        End If
        Return Str
    End Function
    ''' <summary>
    ''' Collects every piece between a BegStr and the next EndStr. Scanning stops at the first
    ''' BegStr that has no EndStr after it. Example: "[a][b]" gives "a" and "b".
    ''' </summary>
    Public Function ExtractList(ByVal PrcStr As String, ByVal BegStr As String, ByVal EndStr As String) As List(Of String)
        Dim WrkLst As New List(Of String)
        Dim BegInd As Integer = 0
        Dim EndInd As Integer = 0
        Dim LstOff As Integer = BegStr.Length
        While BegInd > -1
            BegInd = PrcStr.IndexOf(BegStr, BegInd)
            If BegInd > -1 Then
                EndInd = PrcStr.IndexOf(EndStr, BegInd + LstOff)
                If EndInd > -1 Then
                    WrkLst.Add(PrcStr.Substring(BegInd + LstOff, EndInd - BegInd - LstOff))
                    ' The search resumes just past BegStr rather than past EndStr, so a BegStr
                    ' inside an earlier piece starts another piece. Example: "[a[b]" gives "a[b"
                    ' and then "b".
                    BegInd = BegInd + LstOff
                Else
                    Exit While
                End If
            End If
        End While
        Return WrkLst
    End Function
    ''' <summary>
    ''' Appends EndChr only when the string does not already end with it, so calling it twice adds
    ''' it once.
    ''' </summary>
    Public Function ForceEnd(ByVal OrgStr As String, ByVal EndChr As String) As String
        If OrgStr.EndsWith(EndChr) = False Then
            Return OrgStr & EndChr
        Else
            Return OrgStr
        End If
    End Function
    ''' <summary>
    ''' Checks for any listed punctuation, space, backslash, degree sign or quote. Letters, digits,
    ''' tabs and unlisted characters return False.
    ''' </summary>
    Public Function HasSpecial(ByVal OrgStr As String) As Boolean
        Dim Rtn As Boolean = False
        Dim Arr As New List(Of String)(New String() {".", ",", "<", ">", ":", "?", Chr(34), "/", "{", "[", "}", "]", "`", "~", "!", "@", "#", "$", "%", "^", "&", "*", "(", ")", "_", "-", "+", "=", "|", " ", "\", "°", "'", Chr(34)})
        For Each Ltr As String In Arr
            If OrgStr.Contains(Ltr) Then
                Rtn = True
                Exit For
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' The same text goes on both sides; by default that is a double quote.
    ''' </summary>
    Public Function InQuotes(ByVal PrcStr As String, Optional ByVal UseStr As String = Chr(34)) As String
        Return UseStr & PrcStr & UseStr
    End Function
    Public Function InSpaces(ByVal PrcStr As String) As String
        Return " " & PrcStr & " "
    End Function
    ''' <summary>
    ''' IsBlank and IsInvalid behave the same, and IsValid is their negation. A string of only
    ''' spaces counts as valid.
    ''' </summary>
    Public Function IsBlank(ByVal PrcStr As String) As Boolean
        Return String.IsNullOrEmpty(PrcStr)
    End Function
    Public Function IsInvalid(ByVal PrcStr As String) As Boolean
        Return String.IsNullOrEmpty(PrcStr)
    End Function
    Public Function IsValid(ByVal PrcStr As String) As Boolean
        Return String.IsNullOrEmpty(PrcStr) = False
    End Function
    ''' <summary>
    ''' True for any text starting with "http", in any case. It is also True for a drive path such
    ''' as "c:\x\page.htm" that ends in .htm, .jpg or .png. ".html" does not end with ".HTM", so
    ''' such a path returns False.
    ''' </summary>
    Public Function IsURL(ByVal PrcStr As String) As Boolean
        Dim Rtn As Boolean = False
        If PrcStr.ToLower.StartsWith("http") Then
            Rtn = True
        Else
            Dim URLEnd As New List(Of String)(New String() {".HTM", ".JPG", ".PNG"})
            For Y As Integer = 65 To 90
                If PrcStr.ToUpper.StartsWith(Chr(Y) & ":\") Then
                    For Each Ending As String In URLEnd
                        If PrcStr.ToUpper.EndsWith(Ending) Then
                            Rtn = True
                        End If
                    Next
                End If
            Next
        End If
        Return Rtn
    End Function
    ''' <summary>
    ''' Pads on the right with the first character of PadChr, then cuts to StrLen, so the result is
    ''' always exactly StrLen characters. Example: "ab" with 4 and "." gives "ab..", and "abcdef"
    ''' with 4 gives "abcd". An empty PadChr only truncates.
    ''' </summary>
    Public Function LeftSet(ByVal PrcStr As String, ByVal StrLen As Integer, Optional ByVal PadChr As String = " ") As String
        If IsValid(PadChr) Then
            PrcStr &= StrDup(StrLen, PadChr)
        End If
        Return Left$(PrcStr, StrLen)
    End Function
    ''' <summary>
    ''' "&amp;" is escaped first. Escaping it later would turn the entities made by the other steps
    ''' into "&amp;amp;lt;" and the like.
    ''' </summary>
    Public Function MarkupScan(ByVal PrcStr As String) As String
        Return PrcStr.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("'", "&apos;").Replace("¢", "&cent;").Replace("£", "&pound;").Replace("€", "&euro;").Replace("©", "&copy;").Replace("®", "&reg;").Replace(Chr(34), "&quot;")
    End Function
    ''' <summary>
    ''' Checks membership ignoring case, walking the array from its lower to its upper bound.
    ''' </summary>
    Public Function Member(ByVal PrcStr As String, ByVal PrcArr() As String) As Boolean
        Dim Rtn As Boolean = False
        For X As Long = LBound(PrcArr) To UBound(PrcArr)
            If UCase$(PrcArr(X)) = UCase$(PrcStr) Then
                Rtn = True
                Exit For
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' Removes at most one trailing slash or backslash. Example: "a//" gives "a/".
    ''' </summary>
    Public Function NoEndSlash(ByVal OrgStr As String) As String
        If OrgStr.EndsWith("\") Then
            Return OrgStr.Substring(0, OrgStr.Length - 1)
        ElseIf OrgStr.EndsWith("/") Then
            Return OrgStr.Substring(0, OrgStr.Length - 1)
        Else
            Return OrgStr
        End If
    End Function
    ''' <summary>
    ''' When the decimal separator is present, returns the numeric run around its first occurrence,
    ''' plus a minus sign placed just before it. Otherwise it joins every digit and minus sign.
    ''' Example: "x-12.5kg" with "." walks left to index 1 and right to index 6, giving "12.5" and
    ''' then "-12.5". Without a separator, "a-1b2" gives "-12".
    ''' </summary>
    Public Function Numbers(ByVal OrgStr As String) As String
        Dim RtnStr As String = ""
        Dim DecStr As String = DecimalCharacter()
        Dim SttInd As Integer, EndInd As Integer
        If OrgStr.Contains(DecStr) Then
            Dim DecInd As Integer = OrgStr.IndexOf(DecStr)
            ' Always true here because Contains was checked above. It keeps the index usable for
            ' the walks left and right.
            If DecInd >= 0 Then
                SttInd = DecInd - 1
                While SttInd >= 0
                    If IsNumeric(OrgStr.Substring(SttInd, 1)) = False Then
                        Exit While
                    End If
                    SttInd -= 1
                End While
                EndInd = DecInd + 1
                While EndInd < OrgStr.Length
                    If IsNumeric(OrgStr.Substring(EndInd, 1)) = False Then
                        Exit While
                    End If
                    EndInd += 1
                End While
            End If
            RtnStr = OrgStr.Substring(SttInd + 1, (EndInd - SttInd - 1))
            If SttInd >= 0 Then
                If OrgStr.Substring(SttInd, 1) = "-" Then
                    RtnStr = "-" & RtnStr
                End If
            End If
        Else
            Dim Arr As New List(Of String)(New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "-"})
            For X As Integer = 1 To OrgStr.Length
                Dim NewChr As String = OrgStr.Substring(X - 1, 1)
                If Arr.Contains(NewChr) Then
                    RtnStr &= NewChr
                End If
            Next
        End If
        Return RtnStr
    End Function
    ''' <summary>
    ''' Space(Length) converted by CChar yields a single space, so this pads with spaces. Example:
    ''' PadLeft(42, 5) gives "   42".
    ''' </summary>
    Public Function PadLeft(ByVal Value As Integer, ByVal Length As Integer) As String
        Return PadLeft(Value, Length, CChar(Space(Length)))
    End Function
    Public Function PadRight(ByVal Value As Integer, ByVal Length As Integer) As String
        Return PadRight(Value, Length, CChar(Space(Length)))
    End Function
    ''' <summary>
    ''' String.PadLeft never shortens, so PadLeft(12345, 3) still gives "12345".
    ''' </summary>
    Public Function PadLeft(ByVal Value As Integer, ByVal Length As Integer, ByVal Character As Char) As String
        Return CStr(Value).PadLeft(Length, Character)
    End Function
    Public Function PadRight(ByVal Value As Integer, ByVal Length As Integer, ByVal Character As Char) As String
        Return CStr(Value).PadRight(Length, Character)
    End Function
    ''' <summary>
    ''' Left-pads with PadChr, then keeps the rightmost StrLen characters. Example: "7" with 3 and
    ''' "0" gives "007". With the default empty PadChr, shorter strings stay short.
    ''' </summary>
    Public Function RightChars(ByVal PrcStr As String, ByVal StrLen As Integer, Optional ByVal PadChr As String = "") As String
        If IsValid(PadChr) Then
            PrcStr = StrDup(StrLen, PadChr) & PrcStr
        End If
        Return Right(PrcStr, StrLen)
    End Function
    ''' <summary>
    ''' With MidStr, each BegStr...MidStr...EndStr group is replaced by the text between MidStr and
    ''' EndStr. The +1 offsets treat MidStr and EndStr as one character wide. Example: "x[a|b]y"
    ''' with "[", "|", "]" has positions 2, 4 and 6 and gives "x" &amp; "b" &amp; "y" = "xby".
    ''' </summary>
    Public Function Remove(ByVal PrcStr As String, ByVal BegStr As String, ByVal MidStr As String, ByVal EndStr As String) As String
        ' plus version
        If IsValid(MidStr) Then
            ' begin, middle, end
            Dim PstMid As Integer, PstEnd As Integer
            While InStr(PrcStr, BegStr) <> 0
                Dim PstBeg As Integer = InStr(PrcStr, BegStr)
                PstEnd = InStr(PstBeg, PrcStr, EndStr)
                PstMid = InStr(PstBeg, PrcStr, MidStr)
                ' If a BegStr has no EndStr after it, the loop stops instead of repeating on the
                ' same text.
                If PstBeg > 0 And PstEnd > 0 Then
                    PrcStr = Mid$(PrcStr, 1, PstBeg - 1) & Mid$(PrcStr, PstMid + 1, PstEnd - PstMid - 1) & Mid$(PrcStr, PstEnd + 1, Len(PrcStr) - PstEnd + 1)
                Else
                    Exit While
                End If
            End While
        Else
            ' begin, end
            While InStr(PrcStr, BegStr) <> 0
                ' Without MidStr, only the markers are removed and the text between them is kept.
                ' Example: "x[ab]y" has positions 2 and 5 and gives "x" & "ab" & "y". Each BegStr
                ' is expected to have an EndStr after it.
                Dim PstBeg As Integer = InStr(PrcStr, BegStr)
                Dim PstEnd As Integer = InStr(PstBeg, PrcStr, EndStr)
                PrcStr = Mid$(PrcStr, 1, PstBeg - 1) & Mid$(PrcStr, PstBeg + Len(BegStr), PstEnd - PstBeg - Len(BegStr)) & Mid$(PrcStr, PstEnd + 1, Len(PrcStr) - PstEnd + 1)
            End While
        End If
        Return PrcStr
    End Function
    ''' <summary>
    ''' Empties the text between BegStr and the following EndStr; with RemPrm the markers are
    ''' removed as well. Example: "a&lt;b&gt;c" gives "a&lt;&gt;c", or "ac" with RemPrm. With an
    ''' empty EndStr, every BegStr is simply deleted.
    ''' </summary>
    Public Function Remove(ByVal PrcStr As String, ByVal BegStr As String, ByVal EndStr As String, Optional ByVal RemPrm As Boolean = False) As String
        Dim ReturnVal As String = CStr(PrcStr.Clone)
        If IsValid(EndStr) Then
            Dim StrLoc As Integer = ReturnVal.IndexOf(BegStr)
            While StrLoc > -1
                Dim EndLoc As Integer = ReturnVal.IndexOf(EndStr, StrLoc)
                If EndLoc > 0 Then
                    ' IIf evaluates both branches and returns Object, which is converted to
                    ' Integer here.
                    Dim StrInd As Integer = IIf(RemPrm, StrLoc, StrLoc + BegStr.Length)
                    Dim EndInd As Integer = IIf(RemPrm, EndLoc + EndStr.Length, EndLoc)
                    ReturnVal = ReturnVal.Substring(0, StrInd) & ReturnVal.Substring(EndInd)
                End If
                If EndLoc > 0 AndAlso ReturnVal.Length > StrLoc Then
                    ' The next search starts after what was kept. With RemPrm nothing is left at
                    ' StrLoc. Without it, the now-adjacent BegStr and EndStr are skipped so the
                    ' same pair is not found again.
                    StrLoc = ReturnVal.IndexOf(BegStr, If(RemPrm, StrLoc, StrLoc + BegStr.Length + EndStr.Length))
                Else
                    StrLoc = -1
                End If
            End While
        Else
            ' begin
            ReturnVal = ReturnVal.Replace(BegStr, "")
        End If
        Return ReturnVal
    End Function
    ''' <summary>
    ''' Repeats Replace until FndStr is gone, which also removes occurrences created by earlier
    ''' passes. Example: "aaa" with "aa" to "a" gives "aa" and then "a". It stops after one pass
    ''' when RepStr itself contains FndStr, since another pass would never finish.
    ''' </summary>
    Public Function ReplaceAll(ByVal OrgStr As String, ByVal FndStr As String, ByVal RepStr As String) As String
        Dim RtnStr As String = CStr(OrgStr.Clone)
        While RtnStr.Contains(FndStr)
            RtnStr = RtnStr.Replace(FndStr, RepStr)
            If RepStr.Contains(FndStr) Then
                Exit While
            End If
        End While
        Return RtnStr
    End Function
    ''' <summary>
    ''' A flag turns on at BegChr and off at EndChr, and FndChr is replaced only while the flag is
    ''' on. The delimiters stay in the output. Example: replacing "," with ";" between quotes turns
    ''' a,"b,c",d into a,"b;c",d. This also works when BegChr and EndChr are the same character.
    ''' </summary>
    Public Function ReplaceBetween(ByVal PrcStr As String, ByVal FndChr As String, ByVal RepChr As String, ByVal BegChr As String, ByVal EndChr As String) As String
        Dim RtnStr As String = ""
        Dim Flag As Boolean = False
        For X As Integer = 1 To PrcStr.Length
            Dim Nxt As String = PrcStr.Substring(X - 1, 1)
            If Flag And Nxt.Equals(FndChr) Then
                Nxt = RepChr
            ElseIf Flag And Nxt = EndChr Then
                Flag = False
            ElseIf Flag = False And Nxt = BegChr Then
                Flag = True
            End If
            RtnStr &= Nxt
        Next
        Return RtnStr
    End Function
    ''' <summary>
    ''' Each character of RemStr is removed everywhere. Example: "a-b_c" with "-_" gives "abc".
    ''' </summary>
    Public Function RemoveChars(ByVal OrgStr As String, ByVal RemStr As String) As String
        Dim RtnStr As String = CStr(OrgStr.Clone)
        For X As Integer = 1 To RemStr.Length
            Dim RemSng As String = RemStr.Substring(X - 1, 1)
            RtnStr = RtnStr.Replace(RemSng, "")
        Next
        Return RtnStr
    End Function
    ''' <summary>
    ''' Changes the caller's string in place, reversing UTF-16 code units. Strings shorter than two
    ''' characters are left as they are.
    ''' </summary>
    Public Sub Reverse(ByRef PrcStr As String)
        If PrcStr.Length > 1 Then
            Dim ChrArr As Char() = PrcStr.ToCharArray
            Array.Reverse(ChrArr)
            PrcStr = New String(ChrArr)
        End If
    End Sub
    Public Function Reversed(ByVal PrcStr As String) As String
        If PrcStr.Length > 1 Then
            Dim ChrArr As Char() = PrcStr.ToCharArray
            Array.Reverse(ChrArr)
            Return New String(ChrArr)
        Else
            Return PrcStr
        End If
    End Function
    ''' <summary>
    ''' Overwrites StrLen characters starting at the 1-based BegPos with the first StrLen characters
    ''' of PutStr. When PrcStr is not at least BegPos+StrLen long, it is left unchanged. Example:
    ''' "abcdef", 2, 3, "XYZ" gives "aXYZef".
    ''' </summary>
    Public Sub SetMiddle(ByRef PrcStr As String, ByVal BegPos As Integer, ByVal StrLen As Integer, ByVal PutStr As String)
        If PrcStr.Length >= (BegPos + StrLen) Then
            Dim PrcArr As Char() = PrcStr.ToCharArray
            For Y As Integer = 0 To StrLen - 1
                ' The Substring from Y converted by CChar gives the single character at position Y
                ' of PutStr.
                PrcArr(BegPos + Y - 1) = CChar(PutStr.Substring(Y))
            Next
            PrcStr = New String(PrcArr)
        End If
    End Sub
    ''' <summary>
    ''' Returns the first of space, comma, period and slash found in the text, or "" when none is
    ''' present.
    ''' </summary>
    Public Function SplitChar(ByVal ChkStr As String) As String
        Dim Rtn As String = ""
        Dim Ctns As New List(Of String)(New String() {" ", ",", ".", "/"})
        For Each Singl As String In Ctns
            If ChkStr.Contains(Singl) Then
                Rtn = Singl
                Exit For
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' When no separator is given, it uses the one SplitChar detects. Empty pieces are kept, so
    ''' ",a" yields "".
    ''' </summary>
    Public Function SplitFirst(ByVal SrcStr As String, Optional ByVal SepChr As String = "") As String
        If SepChr.Length = 0 Then
            SepChr = SplitChar(SrcStr)
        End If
        Dim PrcArr As New List(Of String)(SrcStr.Split(SepChr, StringSplitOptions.None))
        Return PrcArr(0)
    End Function
    ''' <summary>
    ''' The index is zero-based. Example: "a/b/c" with 1 gives "b". An index past the last piece
    ''' makes the List indexer throw.
    ''' </summary>
    Public Function SplitIndex(ByVal SrcStr As String, ByVal StrInd As Integer, Optional ByVal SepChr As String = "") As String
        If SepChr.Length = 0 Then
            SepChr = SplitChar(SrcStr)
        End If
        Dim PrcArr As New List(Of String)(SrcStr.Split(SepChr, StringSplitOptions.None))
        Return PrcArr(StrInd)
    End Function
    ''' <summary>
    ''' Returns SrcStr unchanged when no separator is given and none is detected.
    ''' </summary>
    Public Function SplitLast(ByVal SrcStr As String, Optional ByVal SepChr As String = "") As String
        If SepChr.Length = 0 Then
            SepChr = SplitChar(SrcStr)
        End If
        If IsValid(SepChr) Then
            Dim PrcArr As New List(Of String)(SrcStr.Split(SepChr, StringSplitOptions.None))
            Return PrcArr(PrcArr.Count - 1)
        Else
            Return SrcStr
        End If
    End Function
    ''' <summary>
    ''' Cuts fixed-width pieces, and the last one may be shorter. Example: "abcdefg" with 3 gives
    ''' "abc", "def", "g". With IncBlk False, pieces that are only whitespace are dropped. SplLen
    ''' must be positive.
    ''' </summary>
    Public Function SplitLength(ByVal SrcStr As String, ByVal SplLen As Integer, Optional ByVal IncBlk As Boolean = True) As List(Of String)
        Dim Rtn As New List(Of String)
        Dim SrcLen As Integer = SrcStr.Length
        For Y As Integer = 0 To SrcLen - 1 Step SplLen
            Dim NewStr As String = ""
            If SrcStr.Length >= Y + SplLen Then
                NewStr = SrcStr.Substring(Y, SplLen)
            Else
                NewStr = SrcStr.Substring(Y)
            End If
            If IncBlk Then
                Rtn.Add(NewStr)
            ElseIf IsValid(NewStr.Trim) Then
                Rtn.Add(NewStr)
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' Drops ASCII letters by checking the upper-cased code against 65 to 90. Example: "a1B2" gives
    ''' "12". Digits, punctuation and non-ASCII letters are kept.
    ''' </summary>
    Public Function StripAlpha(ByVal OrgStr As String) As String
        Dim RtnStr As String = ""
        For Each Chr As String In OrgStr
            If Asc(Chr.ToUpper) < 65 OrElse Asc(Chr.ToUpper) > 90 Then
                RtnStr &= Chr
            End If
        Next
        Return RtnStr
    End Function
    ''' <summary>
    ''' Cuts at the first occurrence of StrChr, ignoring case, and removes it along with everything
    ''' after it. Example: "Name=Value" with "=" gives "Name".
    ''' </summary>
    Public Function StripAfter(ByVal OrgStr As String, ByVal StrChr As String) As String
        Dim ReturnVal As String = CStr(OrgStr.Clone)
        Dim StrLoc As Integer = OrgStr.ToUpper.IndexOf(StrChr.ToUpper)
        If StrLoc > -1 Then
            ReturnVal = ReturnVal.Substring(0, StrLoc)
        End If
        Return ReturnVal
    End Function
    ''' <summary>
    ''' Keeps a minus sign only when it is the first character, plus digits and, when KepPer is set,
    ''' periods. It then trims one leading and one trailing period. Example: "-$1,234.50." gives
    ''' "-1234.50".
    ''' </summary>
    Public Function StripNonNumber(ByVal OrgStr As String, Optional ByVal KepPer As Boolean = True) As String
        Dim RtnStr As String = ""
        If OrgStr.Length > 0 Then
            RtnStr &= IIf(OrgStr.Substring(0, 1) = "-", "-", "")
            Dim Nums As New List(Of String)(New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
            If KepPer Then
                Nums.Add(".")
            End If
            For Y As Integer = 1 To OrgStr.Length
                Dim NewChr As String = OrgStr.Substring(Y - 1, 1)
                If Nums.Contains(NewChr) Then
                    RtnStr &= NewChr
                End If
            Next
            If RtnStr.StartsWith(".") Then
                RtnStr = RtnStr.Substring(1)
            End If
            If RtnStr.EndsWith(".") Then
                RtnStr = RtnStr.Substring(0, RtnStr.Length - 1)
            End If
        End If
        Return RtnStr
    End Function
    ''' <summary>
    ''' Repeats the removal because removing one occurrence can form a new one. Example: "aabb"
    ''' without "ab" gives "ab" and then "".
    ''' </summary>
    Public Function StripChar(ByVal OrgStr As String, ByVal StrChr As String) As String
        Dim ReturnVal As String = CStr(OrgStr.Clone)
        While ReturnVal.Contains(StrChr)
            ReturnVal = ReturnVal.Replace(StrChr, "")
        End While
        Return ReturnVal
    End Function
    Public Function StripDouble(ByVal OrgStr As String) As String
        ' cleans word doubles (two spaces to one)
        Dim RtnStr As String = CStr(OrgStr.Clone)
        ' Each pass halves runs of spaces, so any run ends up as one space. Example: five spaces
        ' become three, then two, then one.
        While RtnStr.Contains("  ")
            RtnStr = RtnStr.Replace("  ", " ")
        End While
        Return RtnStr
    End Function
    ''' <summary>
    ''' Removes EndChr repeatedly from the end. Example: "x;;;" with ";" gives "x".
    ''' </summary>
    Public Function StripEndingChars(ByVal OrgStr As String, ByVal EndChr As String) As String
        Dim RtnStr As String = CStr(OrgStr.Clone)
        While RtnStr.EndsWith(EndChr)
            RtnStr = RtnStr.Substring(0, RtnStr.Length - EndChr.Length)
        End While
        Return RtnStr
    End Function
    ''' <summary>
    ''' Acts only on strings containing a period, and always the period, not DecimalCharacter.
    ''' Example: "12.500" gives "12.5". "12.000" becomes "12." and then "12.0", while "1200" is
    ''' unchanged.
    ''' </summary>
    Public Function StripEndingZeros(ByVal OrgStr As String) As String
        Dim RtnStr As String = CStr(OrgStr.Clone)
        While RtnStr.Contains(".") AndAlso RtnStr.EndsWith("0")
            RtnStr = RtnStr.Substring(0, RtnStr.Length - 1)
        End While
        If RtnStr.EndsWith(".") Then
            RtnStr &= "0"
        End If
        Return RtnStr
    End Function
    ''' <summary>
    ''' Example: "007" gives "7". An all-zero string such as "000" gives "".
    ''' </summary>
    Public Function StripLeadingZeros(ByVal OrgStr As String) As String
        ' strip leading zeros
        Dim ReturnVal As String = CStr(OrgStr.Clone)
        While ReturnVal.StartsWith("0")
            ReturnVal = ReturnVal.Substring(1)
        End While
        Return ReturnVal
    End Function
    ''' <summary>
    ''' Upper-cases the input and removes specials, then sends letters to Item1 and digits to Item2.
    ''' Example: "ab-12c" gives ("ABC", "12"). A part that receives no characters stays Nothing.
    ''' </summary>
    Public Function StripParts(ByVal OrgStr As String) As StringPair
        Dim StwVal As New StringPair
        OrgStr = StripSpecial(OrgStr.ToUpper)
        For X As Integer = 1 To OrgStr.Length
            Dim NewChr As String = OrgStr.Substring(X - 1, 1)
            If Asc(NewChr) >= 65 AndAlso Asc(NewChr) <= 90 Then
                StwVal.Item1 &= NewChr
            ElseIf Asc(NewChr) >= 48 AndAlso Asc(NewChr) <= 57 Then
                StwVal.Item2 &= NewChr
            End If
        Next
        Return StwVal
    End Function
    ''' <summary>
    ''' Removes only the space character; tabs and other whitespace are kept.
    ''' </summary>
    Public Function StripSpaces(ByVal OrgStr As String) As String
        Dim RtnStr As String = CStr(OrgStr.Clone)
        While RtnStr.Contains(" ")
            RtnStr = RtnStr.Replace(" ", "")
        End While
        Return RtnStr
    End Function
    ''' <summary>
    ''' Removes every listed character except those that appear in KepChr. Example:
    ''' StripSpecial("a-b.c", "-") gives "a-bc".
    ''' </summary>
    Public Function StripSpecial(ByVal OrgStr As String, Optional ByVal KepChr As String = "") As String
        Dim ChrArr As New List(Of String)(New String() {".", ",", "<", ">", ":", "?", Chr(34), "/", "{", "[", "}", "]", "`", "~", "!", "@", "#", "$", "%", "^", "&", "*", "(", ")", "_", "-", "+", "=", "|", " ", "\", "°", "'"})
        Dim RtnVal As String = CStr(OrgStr.Clone)
        If IsValid(KepChr) Then
            ' strip specials, not KepChr
            For Each Ctn As String In ChrArr
                If KepChr.Contains(Ctn) = False Then
                    While RtnVal.Contains(Ctn)
                        RtnVal = RtnVal.Replace(Ctn, "")
                    End While
                End If
            Next
        Else
            ' strip all specials
            For Each Ctn As String In ChrArr
                While RtnVal.Contains(Ctn)
                    RtnVal = RtnVal.Replace(Ctn, "")
                End While
            Next
        End If
        Return RtnVal
    End Function
    Public Function StripTerminator(ByVal PrcStr As String) As String
        ' Strips common terminators from reader objects
        Dim RtnVal As String = CStr(PrcStr.Clone)
        ' When a NUL is present, the text is cut at the first NUL without trimming. Otherwise it
        ' is trimmed. CR and LF are then removed everywhere.
        Dim TrmLoc As Integer = PrcStr.IndexOf(Chr(0))
        If TrmLoc > -1 Then
            RtnVal = PrcStr.Substring(0, TrmLoc)
        Else
            RtnVal = PrcStr.Trim
        End If
        RtnVal = RtnVal.Replace(vbLf, "")
        RtnVal = RtnVal.Replace(vbCr, "")
        Return RtnVal
    End Function
    ''' <summary>
    ''' Null or empty gives False. Otherwise the upper-cased text must equal a TruLst entry exactly,
    ''' with no trimming, so " yes" gives False.
    ''' </summary>
    Public Function ToBoolean(ByVal PrcStr As String) As Boolean
        If IsValid(PrcStr) Then
            Return TruLst.Contains(PrcStr.ToUpper)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Empty gives 0. Otherwise Convert.ToByte parses the text, so "300" raises OverflowException
    ''' and "x" raises FormatException.
    ''' </summary>
    Public Function ToByte(ByVal PrcStr As String) As Byte
        If IsValid(PrcStr) Then
            Return Convert.ToByte(PrcStr)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Sentence upper-cases the first character and lower-cases the rest, so "hELLO wORLD" gives
    ''' "Hello world". It needs at least one character. A value of 0 returns the text unchanged; any
    ''' value not listed returns "".
    ''' </summary>
    Public Function ToCase(ByRef OrgStr As String, ByVal UseCas As CaseMethod) As String
        Dim NewStr As String = ""
        Select Case UseCas
            Case CaseMethod.Upper
                NewStr = OrgStr.ToUpper
            Case CaseMethod.Lower
                NewStr = OrgStr.ToLower
            Case CaseMethod.Sentence
                ' first character upper, the rest lower
                NewStr = OrgStr.Substring(0, 1).ToUpper & OrgStr.Substring(1).ToLower
            Case CaseMethod.Title
                ' first letter of each word is upper
                NewStr = StrConv(OrgStr, vbProperCase)
            Case 0
                NewStr = OrgStr
        End Select
        Return NewStr
    End Function
    ''' <summary>
    ''' Reads year from characters 0 to 3, month from 4 to 5 and day from 6 to 7. A 14-character
    ''' string adds hours, minutes and seconds from 8 to 13; any other length gives midnight. The
    ''' pieces convert implicitly to Integer, so non-digits or invalid dates throw.
    ''' </summary>
    Public Function ToDate(ByRef DatStr As String) As Date
        Dim YerInt As Integer = DatStr.Substring(0, 4)
        Dim MthInt As Integer = DatStr.Substring(4, 2)
        Dim DayInt As Integer = DatStr.Substring(6, 2)
        Dim HurInt, MinInt, SecInt As Integer
        If DatStr.Length = 14 Then
            HurInt = DatStr.Substring(8, 2)
            MinInt = DatStr.Substring(10, 2)
            SecInt = DatStr.Substring(12, 2)
        End If
        Return New Date(YerInt, MthInt, DayInt, HurInt, MinInt, SecInt)
    End Function
    ''' <summary>
    ''' The regex keeps only digits, minus signs and periods, so "$1,234.50" parses as 1234.50 under
    ''' the current culture. Leftover text that does not parse raises an exception from Convert.
    ''' </summary>
    Public Function ToDecimal(ByVal PrcStr As String) As Decimal
        Dim Rtn As Decimal
        If String.IsNullOrEmpty(PrcStr) = False Then
            PrcStr = Regex.Replace(PrcStr, "[^-0-9.]", "")
            Rtn = Convert.ToDecimal(PrcStr, CultureInfo.CurrentCulture)
        Else
            Rtn = 0D
        End If
        Return Rtn
    End Function
    Public Function ToDouble(ByVal PrcStr As String) As Double
        Dim Rtn As Double = 0
        If String.IsNullOrEmpty(PrcStr) = False Then
            PrcStr = Regex.Replace(PrcStr, "[^-0-9.]", "")
        End If
        Double.TryParse(PrcStr, NumberStyles.Float, CultureInfo.CurrentCulture, Rtn)
        Return Rtn
    End Function
    ''' <summary>
    ''' Keeps only digits and minus signs, so thousands separators disappear: "1,200" gives 1200.
    ''' </summary>
    Public Function ToInteger(ByVal PrcStr As String) As Integer
        Dim Rtn As Integer
        If String.IsNullOrEmpty(PrcStr) = False Then
            PrcStr = Regex.Replace(PrcStr, "[^-0-9]", "")
            Rtn = Convert.ToInt32(PrcStr, CultureInfo.CurrentCulture)
        Else
            Rtn = 0
        End If
        Return Rtn
    End Function
    ''' <summary>
    ''' TextFieldParser reads only the first line as delimited fields and by default respects quoted
    ''' fields. Example: a,"b,c" gives "a" and "b,c".
    ''' </summary>
    Public Function ToList(ByVal PrcStr As String, Optional ByVal SplChr As String = ",") As List(Of String)
        Using TxtPar As New TextFieldParser(New StringReader(PrcStr))
            TxtPar.Delimiters = {SplChr}
            Dim TmpArr As New List(Of String)(TxtPar.ReadFields)
            Return TmpArr
        End Using
    End Function
    ''' <summary>
    ''' Same cleaning as ToInteger, but parsed into a 64-bit value.
    ''' </summary>
    Public Function ToLong(ByVal PrcStr As String) As Long
        Dim Rtn As Long
        If String.IsNullOrEmpty(PrcStr) = False Then
            PrcStr = Regex.Replace(PrcStr, "[^-0-9]", "")
            Rtn = Convert.ToInt64(PrcStr, CultureInfo.CurrentCulture)
        Else
            Rtn = 0
        End If
        Return Rtn
    End Function
    Public Function ToSingle(ByVal PrcStr As String) As Single
        Dim Rtn As Single
        If String.IsNullOrEmpty(PrcStr) = False Then
            PrcStr = Regex.Replace(PrcStr, "[^-0-9.]", "")
            ' Parsed as Double and narrowed to Single on return.
            Rtn = Convert.ToDouble(PrcStr, CultureInfo.CurrentCulture)
        Else
            Rtn = 0
        End If
        Return Rtn
    End Function
    ''' <summary>
    ''' Returns the slope as a percent. With "°", the text is converted by Deg2Rad and Math.Tan is
    ''' taken. With ":", the right number is divided by the left, so "4:1" gives 1/4*100 = 25. With
    ''' "%", or no marker, the number is used as given.
    ''' </summary>
    Public Function ToSlope(PrcStr As String) As Single
        Dim FnlVol As Double = 0
        If PrcStr.Contains("°") Then
            ' degree
            FnlVol = Math.Tan(Deg2Rad(ToDouble(PrcStr.Replace("°", "")))) * 100.0
        ElseIf PrcStr.Contains(":") Then
            ' ratio
            Dim WrkLst As New List(Of String)(PrcStr.Split(":", StringSplitOptions.None))
            FnlVol = (ToDouble(WrkLst(1)) / ToDouble(WrkLst(0))) * 100.0
        ElseIf PrcStr.Contains("%") Then
            ' percent
            FnlVol = ToDouble(PrcStr.Replace("%", ""))
        Else
            ' default rise
            FnlVol = ToDouble(PrcStr)
        End If
        Return CSng(FnlVol)
    End Function
    ''' <summary>
    ''' Uses 0-based indexes and clips at the end instead of throwing. Example: "abc", 1, 5 gives
    ''' "bc", while "abc", 5, 1 gives "".
    ''' </summary>
    Public Function TrySubString(ByVal PrcStr As String, ByVal BegInd As Integer, ByVal GetLen As Integer) As String
        Dim Rtn As String = ""
        If IsValid(PrcStr) Then
            If PrcStr.Length >= BegInd + GetLen Then
                Rtn = PrcStr.Substring(BegInd, GetLen)
            ElseIf PrcStr.Length >= BegInd Then
                Rtn = PrcStr.Substring(BegInd)
            End If
        End If
        Return Rtn
    End Function
    ''' <summary>
    ''' Removes one pair of surrounding double quotes. Example: ""a"" (a quoted inside two pairs)
    ''' gives "a" still wrapped in one pair.
    ''' </summary>
    Public Function UnQuote(ByVal PrcStr As String) As String
        If PrcStr.StartsWith(Chr(34)) AndAlso PrcStr.EndsWith(Chr(34)) Then
            Return PrcStr.Substring(1, PrcStr.Length - 2)
        Else
            Return PrcStr
        End If
    End Function
    ''' <summary>
    ''' Counts non-overlapping matches from how much Replace shortened the text. Example: "abcabc"
    ''' with "bc" gives (6-2)/2 = 2, and "aaa" with "aa" gives (3-1)/2 = 1.
    ''' </summary>
    Public Function WordOccurs(ByVal SrcStr As String, ByVal FndStr As String) As Integer
        'return the number of substrings in a string
        Return (SrcStr.Length - SrcStr.Replace(FndStr, String.Empty).Length) / FndStr.Length
    End Function
    ''' <summary>
    ''' Adds ChkStr only when no entry equals it ignoring case. The first casing seen is the one
    ''' kept.
    ''' </summary>
    Public Sub CheckAdd(ByRef WrkLst As List(Of String), ByVal ChkStr As String)
        Dim IsMem As Boolean = False
        Dim UpeStr As String = ChkStr.ToUpper
        For Each Singl In WrkLst
            If Singl.ToUpper = UpeStr Then
                IsMem = True
                Exit For
            End If
        Next
        If IsMem = False Then
            WrkLst.Add(ChkStr)
        End If
    End Sub
    ''' <summary>
    ''' With ChkUpp the comparison ignores case; without it, List.Contains uses the default
    ''' case-sensitive equality.
    ''' </summary>
    Public Function Contains(ByVal WrkLst As List(Of String), ByVal FndStr As String, ByVal ChkUpp As Boolean) As Boolean
        If ChkUpp Then
            Dim UpeStr As String = FndStr.ToUpper
            For Each Str As String In WrkLst
                If Str.ToUpper = UpeStr Then
                    Return True
                End If
            Next
        Else
            Return WrkLst.Contains(FndStr)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Both lists are upper-cased first. Any returns True at the first item found. All returns
    ''' False at the first item missing. An empty FndLst returns False under either type.
    ''' </summary>
    Public Function Contains(ByVal WrkLst As List(Of String), ByVal FndLst As List(Of String), ByVal MatTyp As EqualType) As Boolean
        Dim Rtn As Boolean = False
        Dim WrkArr As List(Of String) = ToUpper(WrkLst)
        Dim FndArr As List(Of String) = ToUpper(FndLst)
        For Each FndSng As String In FndArr
            If WrkArr.Contains(FndSng) Then
                Rtn = True
                If MatTyp <> EqualType.All Then
                    Exit For
                End If
            ElseIf MatTyp = EqualType.All Then
                Rtn = False
                Exit For
            End If
        Next
        Return Rtn
    End Function
    ''' <summary>
    ''' An empty list gives String.Empty, not an exception; the same holds for Last.
    ''' </summary>
    Public Function First(ByRef WrkLst As List(Of String)) As String
        If WrkLst.Count > 0 Then
            Return WrkLst(0)
        Else
            Return String.Empty
        End If
    End Function
    Public Function Joined(ByVal WrkLst As List(Of String), Optional ByVal SepStr As String = ",") As String
        Return Join(WrkLst.ToArray, SepStr)
    End Function
    Public Function Last(ByRef WrkLst As List(Of String)) As String
        If WrkLst.Count > 0 Then
            Return WrkLst(WrkLst.Count - 1)
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Without AllDup, each new item is checked against the growing WrkLst, ignoring case. So
    ''' duplicates within AddLst are skipped too. With AllDup, everything is appended.
    ''' </summary>
    Public Sub Merge(ByRef WrkLst As List(Of String), ByVal AddLst As List(Of String), Optional ByVal AllDup As Boolean = False)
        If AddLst.Count > 0 Then
            If AllDup = False Then
                For Each Singl As String In AddLst
                    If Contains(WrkLst, Singl, True) = False Then
                        WrkLst.Add(Singl)
                    End If
                Next
            Else
                WrkLst.AddRange(AddLst.ToArray)
            End If
        End If
    End Sub
    Public Sub RemoveAll(ByRef WrkLst As List(Of String), ByVal FndStr As String)
        FndStr = FndStr.ToUpper
        Dim DelLst As New List(Of Integer)
        For Y As Integer = 0 To WrkLst.Count - 1
            If WrkLst(Y).ToUpper = FndStr Then
                DelLst.Add(Y)
            End If
        Next
        ' Removal runs from the highest index down. Example: with matches at 1 and 3, removing 1
        ' first would shift the other match to 2 and the wrong item would be removed.
        DelLst.Reverse()
        For Each Singl As Integer In DelLst
            WrkLst.RemoveAt(Singl)
        Next
    End Sub
    ''' <summary>
    ''' Returns a new list of trimmed items, keeping the first occurrence ignoring case. Example: "
    ''' A", "a" gives "A". The caller's list is left as it was.
    ''' </summary>
    Public Function RemoveDups(ByRef WrkLst As List(Of String)) As List(Of String)
        Dim RtnLst As New List(Of String)
        For Each Singl As String In WrkLst
            CheckAdd(RtnLst, Singl.Trim)
        Next
        Return RtnLst
    End Function
    ''' <summary>
    ''' Keeps only items that do not start with BegStr, matched case-sensitively, and writes them
    ''' back into the same list object.
    ''' </summary>
    Public Sub RemoveStarts(ByRef WrkLst As List(Of String), ByVal BegStr As String)
        Dim RepLst As New List(Of String)
        For Each Str As String In WrkLst
            If Str.StartsWith(BegStr) = False Then
                RepLst.Add(Str)
            End If
        Next
        WrkLst.Clear()
        WrkLst.AddRange(RepLst)
    End Sub
    ''' <summary>
    ''' Replaces whole elements that equal FndStr ignoring case. Text inside longer elements is not
    ''' touched.
    ''' </summary>
    Public Sub ReplaceAll(ByRef WrkLst As List(Of String), ByVal FndStr As String, ByVal RepStr As String)
        FndStr = FndStr.ToUpper
        For Y As Integer = 0 To WrkLst.Count - 1
            If WrkLst(Y).ToUpper = FndStr Then
                WrkLst(Y) = RepStr
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sorts so that embedded numbers compare by value. Each run of digits in the key is padded to
    ''' 8 digits, so "item9" gives "ITEM00000009" and sorts before "ITEM00000010". Items with equal
    ''' keys keep their original order through the index lists.
    ''' </summary>
    Public Sub SortNumericAlpha(ByRef WrkLst As List(Of String))
        If WrkLst.Count > 1 Then
            Dim RtnDic As New SortedDictionary(Of String, List(Of Integer))
            For X As Integer = 0 To WrkLst.Count - 1
                Dim NewKey As String = ""
                Dim NumStr As String = ""
                Dim NumBeg As Boolean = False
                ' The trailing space ensures a number at the end of the text is written into the
                ' key. Trim then removes that space from the key.
                Dim EdtStr As String = WrkLst(X).ToUpper & " "
                For Y As Integer = 0 To EdtStr.Length - 1
                    Dim NewChr As String = EdtStr.Substring(Y, 1)
                    If IsNumeric(NewChr) Then
                        NumStr &= NewChr
                        NumBeg = True
                    Else
                        If NumBeg Then
                            ' Ten zeros are prefixed and the last 8 characters kept, so "12"
                            ' becomes "00000012". A run longer than 8 digits keeps only its last
                            ' 8.
                            Dim WrkStr As String = StrDup(10, "0") & NumStr
                            NewKey &= WrkStr.Substring(WrkStr.Length - 8)
                            NumBeg = False
                            NumStr = ""
                        End If
                        NewKey &= NewChr
                    End If
                Next
                NewKey = NewKey.Trim
                If RtnDic.ContainsKey(NewKey) = False Then
                    RtnDic.Add(NewKey, New List(Of Integer))
                End If
                RtnDic(NewKey).Add(X)
            Next
            Dim RtnLst As New List(Of String)
            For Each KeyVal As KeyValuePair(Of String, List(Of Integer)) In RtnDic
                For Each Ind As Integer In KeyVal.Value
                    RtnLst.Add(WrkLst(Ind))
                Next
            Next
            ' The caller's variable is pointed at a new list. Other references to the old list
            ' object keep the old order.
            WrkLst = RtnLst
        End If
    End Sub
    ''' <summary>
    ''' Overwrites OutFil using Encoding.Default, writing one line per item. Failures throw rather
    ''' than return False.
    ''' </summary>
    Public Function SaveFile(ByVal WrkLst As List(Of String), ByVal OutFil As String) As Boolean
        Using WrtObj As New StreamWriter(OutFil, False, System.Text.Encoding.Default)
            For Each Singl As String In WrkLst
                WrtObj.WriteLine(Singl)
            Next
            WrtObj.Close()
        End Using
        Return True
    End Function
    ''' <summary>
    ''' Sorts a copy with the default comparer, leaving the input list unchanged.
    ''' </summary>
    Public Function Sorted(ByVal WrkLst As List(Of String)) As List(Of String)
        Dim RtnLst As New List(Of String)
        RtnLst.AddRange(WrkLst.ToArray)
        RtnLst.Sort()
        Return RtnLst
    End Function
    Public Function Trimmed(ByRef WrkLst As List(Of String)) As List(Of String)
        Dim RtnLst As New List(Of String)
        For Each Singl As String In WrkLst
            RtnLst.Add(Singl.Trim)
        Next
        Return RtnLst
    End Function
    ''' <summary>
    ''' Each distinct string, compared case-sensitively, becomes a key mapped to DefStr. Later
    ''' duplicates are ignored.
    ''' </summary>
    Public Function ToDictionary(ByVal WrkLst As List(Of String), Optional ByVal DefStr As String = "") As Dictionary(Of String, String)
        Dim RtnDic As New Dictionary(Of String, String)
        For Each Singl As String In WrkLst
            If RtnDic.ContainsKey(Singl) = False Then
                RtnDic.Add(Singl, DefStr)
            End If
        Next
        Return RtnDic
    End Function
    ''' <summary>
    ''' Trims each item before conversion, and items that do not parse become 0.
    ''' </summary>
    Public Function ToDouble(ByRef WrkLst As List(Of String)) As List(Of Double)
        Dim RtnLst As New List(Of Double)
        For Each Singl As String In WrkLst
            RtnLst.Add(ToDouble(Singl.Trim))
        Next
        Return RtnLst
    End Function
    Public Function ToUpper(ByRef WrkLst As List(Of String)) As List(Of String)
        Dim RtnLst As New List(Of String)
        For Each Singl As String In WrkLst
            RtnLst.Add(Singl.ToUpper)
        Next
        Return RtnLst
    End Function
    ''' <summary>
    ''' Maps names to the CaseMethod numbers, ignoring case. Unknown names give 0, which ToCase
    ''' treats as "leave unchanged".
    ''' </summary>
    Public Function CaseString(ByVal CasNam As String) As Integer
        Select Case CasNam.ToUpper
            Case "UPPER"
                Return 1
            Case "LOWER"
                Return 2
            Case "SENTENCE"
                Return 3
            Case "TITLE"
                Return 4
        End Select
        Return 0
    End Function
    ''' <summary>
    ''' Gives the MD5 of the UTF-8 bytes as 32 upper-case hex characters. The dashes from
    ''' BitConverter.ToString are removed. This text becomes the AES key in Encrypted and Decrypted.
    ''' On an error it returns "".
    ''' </summary>
    Private Function GetHash(ByVal PrcStr As String) As String
        Try
            Dim inputBytes As Byte() = Text.Encoding.UTF8.GetBytes(PrcStr)
            Dim hash As Byte() = MD5.Create().ComputeHash(inputBytes)
            Return BitConverter.ToString(hash).Replace("-", "")
        Catch
            Return ""
        End Try
    End Function

End Module
