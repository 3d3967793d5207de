Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.IO
Imports System.Globalization

''' <summary>
''' The module's only shared state is TruLst. Most helpers return a new string or list, while the
''' Sub members and those taking ByRef lists change the caller's value.
''' </summary>
Public Module GenStrings

#Region "Variables"

  ''' <summary>
  ''' ToBoolean checks the upper-cased input against these entries, so every entry must stay in
  ''' upper case. For example, "yes", "t" and "Enabled" all count as true.
  ''' </summary>
  Private TruLst As List(Of String) = New List(Of String) From {"1", "Y", "YES", "T", "TRUE", "ENABLED"}

#End Region

#Region "Enumerations"

  ''' <summary>
  ''' Each alias reuses the value of one of the four base members, so ToCase needs only four Case
  ''' branches. CaseString turns names into these same numbers, 1 to 4.
  ''' </summary>
  Public Enum CaseMethod
    Upper = 1
    Lower = 2
    Sentence = 3
    Title = 4
    ' The names the callers use for these cases.
    UpperCase = Upper
    LowerCase = Lower
    SentenceCase = Sentence
    FirstWordOnly = Sentence
    TitleCase = Title
    ProperCase = Title
    Proper = Title
    UrpUss = Title
  End Enum

  ''' <summary>
  ''' The list overload of Contains tests only for All. Any other value, including Any and its alias
  ''' IgnoreCase, takes the path where one match is enough. Both paths compare upper-cased copies.
  ''' </summary>
  Public Enum EqualType
    Any = 1
    All = 2
    IgnoreCase = Any
  End Enum

#End Region

#Region "Structures"

  ''' <summary>
  ''' RemoveDups and StringPairComp order pairs by Item1 and then by Item2. StripParts puts letters
  ''' in Item1 and digits in Item2.
  ''' </summary>
  Public Structure StringPair
    Public Item1 As String
    Public Item2 As String
    Public Sub New(ValOne As String, ValTwo As String)
      Item1 = ValOne
      Item2 = ValTwo
    End Sub
  End Structure

#End Region

#Region "Methods"

  ''' <summary>
  ''' Sorts the caller's list in place with StringPairComp so that equal pairs sit next to each
  ''' other. It keeps a pair only when its Item1 or Item2 differs from the last kept pair. The
  ''' Equals checks are case-sensitive. At the end the same list object is refilled, so the caller
  ''' gets the list back sorted and without duplicates.
  ''' </summary>
  Public Sub RemoveDups(ByRef PrcLst As List(Of GenStrings.StringPair))
    Dim SrtLst As List(Of StringPair) = New List(Of StringPair)()

    ' An empty list returns untouched. The guard is also needed because PrcLst(0) is read just
    ' below.
    If PrcLst.Count = 0 Then Exit Sub

    PrcLst.Sort(AddressOf StringPairComp)

    SrtLst.Add(PrcLst(0))

    ' Example: after sorting, (A,1),(A,1),(A,2),(B,1) keeps (A,1),(A,2),(B,1). The second (A,1)
    ' matches the last kept pair in both items, so it is skipped.
    For Ind As Integer = 1 To PrcLst.Count - 1
      If Not PrcLst(Ind).Item1.Equals(SrtLst(SrtLst.Count - 1).Item1) Then
        SrtLst.Add(PrcLst(Ind))
      ElseIf Not PrcLst(Ind).Item2.Equals(SrtLst(SrtLst.Count - 1).Item2) Then
        SrtLst.Add(PrcLst(Ind))
      End If
    Next

    PrcLst.Clear()
    PrcLst.AddRange(SrtLst.ToArray)

  End Sub

  ''' <summary>
  ''' This is a Comparison delegate for List.Sort. It returns -1, 0 or 1, comparing Item1 first and
  ''' using Item2 only when Item1 is equal.
  ''' </summary>
  Public Function StringPairComp(ParOne As StringPair, ParTwo As StringPair) As Integer
    If ParOne.Item1 < ParTwo.Item1 Then
      Return -1
    ElseIf ParOne.Item1 > ParTwo.Item1 Then
      Return 1
    End If

    If ParOne.Item2 < ParTwo.Item2 Then
      Return -1
    ElseIf ParOne.Item2 > ParTwo.Item2 Then
      Return 1
    End If

    Return 0
  End Function

  ''' <summary>
  ''' Replaces FndStr once, at the place named by TypStr: "Left", "Mid", "Right" or "Whole".
  ''' Matching uses UCase, so letter case is ignored. TypStr itself must match exactly, and any
  ''' other value returns the input unchanged. Example: ("abcXYZ", "xyz", "!", "Right") gives
  ''' "abc!".
  ''' </summary>
  Public Function StrRepPos(PrcStr As String, FndStr As String, RepStr As String, TypStr As String) As String
    Dim PosPnt As Integer
    Dim StrVar As String = PrcStr

    Select Case TypStr
      Case "Left"
        If UCase(Mid(PrcStr, 1, Len(FndStr))) = UCase(FndStr) Then
          StrVar = RepStr + Right(PrcStr, Len(PrcStr) - Len(FndStr))
        End If
      Case "Mid"
        PosPnt = InStr(UCase(PrcStr), UCase(FndStr))
        If PosPnt > 0 Then
          ' Only the first occurrence is replaced. Example: "aXYb" with "xy" gives PosPnt = 2.
          ' Mid(…,1,1) is "a", then RepStr, then Right(…, 4-2-2+1 = 1), which is "b".
          StrVar = Mid(PrcStr, 1, PosPnt - 1) + RepStr + Right(PrcStr, Len(PrcStr) - PosPnt - Len(FndStr) + 1)
        End If
      Case "Right"
        If UCase(Right(PrcStr, Len(FndStr))) = UCase(FndStr) Then
          StrVar = Mid(PrcStr, 1, Len(PrcStr) - Len(FndStr)) + RepStr
        End If
      Case "Whole"
        If UCase(PrcStr) = UCase(FndStr) Then
          StrVar = RepStr
        End If
    End Select

    Return StrVar
  End Function

  ''' <summary>
  ''' Returns True only when every character is an ASCII digit 0–9. A sign or a decimal point gives
  ''' False. An empty string returns True because the loop never runs.
  ''' </summary>
  Public Function AllIntegers(ChkStr As String) As Boolean
    Dim HldBol As Boolean = True
    Dim SymLst As List(Of String) = New List(Of String) From {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}

    For Ind As Integer = 1 To ChkStr.Length
      If Not SymLst.Contains(ChkStr.Substring(Ind - 1, 1)) Then
        HldBol = False
        Exit For
      End If
    Next

    Return HldBol
  End Function

  ''' <summary>
  ''' Returns the first byte of the ASCII encoding. ASCIIEncoding turns non-ASCII characters into
  ''' "?", so they report 63. Null or empty input returns 0.
  ''' </summary>
  Public Function AsciiCode(ChrStr As String) As Byte
    Dim AscObj As ASCIIEncoding = New ASCIIEncoding()
    If String.IsNullOrEmpty(ChrStr) Then Return 0
    Return AscObj.GetBytes(ChrStr)(0)
  End Function

  ''' <summary>
  ''' Adds up Asc of every character. For example, "AB" gives 65 + 66 = 131, and an empty string
  ''' gives 0.
  ''' </summary>
  Public Function AsciiTotal(ChrStr As String) As Integer
    Dim HldTot As Integer = 0
    For Ind As Integer = 0 To ChrStr.Length - 1
      HldTot += Asc(ChrStr.Substring(Ind, 1))
    Next

    Return HldTot
  End Function

  ''' <summary>
  ''' Every character outside printable ASCII 32–126, such as a tab or CR, becomes a space, so the
  ''' result has the same length as the input.
  ''' </summary>
  Public Function BlankSpecial(OrgStr As String) As String
    Dim RetStr As String = ""

    For Ind As Integer = 1 To OrgStr.Length
      Dim ChkStr As String = OrgStr.Substring(Ind - 1, 1)

      Dim AscCod As Integer = Asc(ChkStr)
      If AscCod >= 32 AndAlso AscCod <= 126 Then
        RetStr += ChkStr
      Else
        RetStr += " "
      End If
    Next

    Return RetStr
  End Function

  ''' <summary>
  ''' Returns the first upper-case ASCII letter, or an empty string if there is none. For example,
  ''' "abCd" gives "C".
  ''' </summary>
  Public Function CapitalChar(ChkStr As String) As String
    Dim RetStr As String = ""

    For Ind As Integer = 1 To ChkStr.Length
      Dim ChkCha As String = ChkStr.Substring(Ind - 1, 1)
      Dim AscCod As Integer = Asc(ChkCha)

      If AscCod >= Asc("A") AndAlso AscCod <= Asc("Z") Then
        RetStr = ChkCha
        Exit For
      End If
    Next

    Return RetStr
  End Function

  ''' <summary>
  ''' Returns one entry per character. With AscCod set, each entry gets its code in brackets, so "A"
  ''' becomes "A(65)".
  ''' </summary>
  Public Function CharList(PrcStr As String, Optional AscCod As Boolean = False) As List(Of String)
    Dim ChrLst As List(Of String) = New List(Of String)

    For Ind As Integer = 1 To PrcStr.Length
      Dim ChkStr As String = PrcStr.Substring(Ind - 1, 1)
      If AscCod Then
        ChkStr += "(" + Asc(ChkStr).ToString + ")"
      End If

      ChrLst.Add(ChkStr)
    Next

    Return ChrLst
  End Function

  ''' <summary>
  ''' Counts characters that equal FndStr when both are upper-cased. Each comparison uses one
  ''' character of SrcStr, so a FndStr longer than one character never matches and the result is 0.
  ''' </summary>
  Public Function CharOccurs(SrcStr As String, FndStr As String) As Integer
    Dim HldCnt As Integer = 0

    For Ind As Integer = 1 To SrcStr.Length
      Dim HldChr As String = Mid(SrcStr, Ind, 1)

      If HldChr.ToUpper = FndStr.ToUpper Then HldCnt += 1
    Next

    Return HldCnt
  End Function

  ''' <summary>
  ''' When both strings pass IsNumeric, they are compared as Doubles. Otherwise they are compared as
  ''' text with StrComp, ignoring case. HldBol starts as True and only failed checks clear it, so an
  ''' unknown FacSym returns True.
  ''' </summary>
  Public Function CompareAt(PriStr As String, SecStr As String, FacSym As String) As Boolean
    Dim HldBol As Boolean = True

    If IsNumeric(PriStr) And IsNumeric(SecStr) Then
      Dim FstFlo As Double = CType(PriStr, Double)
      Dim SecFlo As Double = CType(SecStr, Double)
      Dim DifFlo As Double = Math.Abs(FstFlo - SecFlo)

      Select Case FacSym
        Case "="
          ' "=" and "<>" allow a tolerance of 1e-8, so "1.000000001" = "1" is True.
          If DifFlo > 0.00000001 Then HldBol = False
        Case "<"
          If FstFlo >= SecFlo Then HldBol = False
        Case "<="
          If FstFlo > SecFlo Then HldBol = False
        Case ">"
          If FstFlo <= SecFlo Then HldBol = False
        Case ">="
          If FstFlo < SecFlo Then HldBol = False
        Case "<>"
          If DifFlo < 0.00000001 Then HldBol = False
        ' "*" does the same in both branches: a case-insensitive substring test on the original
        ' text. For example, "10" * "1" is True.
        Case "*"
          If InStr(1, PriStr, SecStr, CompareMethod.Text) = 0 Then HldBol = False
      End Select
    Else
      Select Case FacSym
        Case "="
          If StrComp(PriStr, SecStr, CompareMethod.Text) <> 0 Then HldBol = False
        Case "<"
          ' StrComp returns only -1, 0 or 1, so "> -1" means "not less than" and "< 1" means "not
          ' greater than".
          If StrComp(PriStr, SecStr, CompareMethod.Text) > -1 Then HldBol = False
        Case "<="
          If StrComp(PriStr, SecStr, CompareMethod.Text) > 0 Then HldBol = False
        Case ">"
          If StrComp(PriStr, SecStr, CompareMethod.Text) < 1 Then HldBol = False
        Case ">="
          If StrComp(PriStr, SecStr, CompareMethod.Text) < 0 Then HldBol = False
        Case "<>"
          If StrComp(PriStr, SecStr, CompareMethod.Text) = 0 Then HldBol = False
        Case "*"
          If InStr(1, PriStr, SecStr, CompareMethod.Text) = 0 Then HldBol = False
      End Select
    End If

    Return HldBol
  End Function

  ''' <summary>
  ''' Output layout: 4 bytes holding the UTF-16 byte count of OrgStr, in BitConverter's byte order,
  ''' then the GZip data, all encoded as Base64. Decompressed reads the 4-byte prefix to size its
  ''' buffer. For example, "ab" is 4 UTF-16 bytes, so the prefix holds 4.
  ''' </summary>
  Public Function Compressed(OrgStr As String) As String
    Dim BarAry() As Byte = Encoding.Unicode.GetBytes(OrgStr)
    Dim RawMem As New MemoryStream()

    ' leaveOpen is True so RawMem can still be read after the GZipStream is disposed. Disposing is
    ' what writes the final compressed block, so reading inside the Using would miss that data.
    Using ComStm As New IO.Compression.GZipStream(RawMem, IO.Compression.CompressionMode.Compress, True)
      ComStm.Write(BarAry, 0, BarAry.Length)
    End Using

    ' Rewinds to the start, since writing left the position at the end.
    RawMem.Position = 0

    Dim ComMem As New MemoryStream()
    Dim ComAry(CInt(RawMem.Length - 1)) As Byte
    RawMem.Read(ComAry, 0, ComAry.Length)

    ' The array is four bytes longer than the compressed data. The data goes in from offset 4, and
    ' the length prefix fills bytes 0–3 on the next line.
    Dim ZipAry(ComAry.Length + 3) As Byte
    Buffer.BlockCopy(ComAry, 0, ZipAry, 4, ComAry.Length)
    Buffer.BlockCopy(BitConverter.GetBytes(BarAry.Length), 0, ZipAry, 0, 4)

    Return Convert.ToBase64String(ZipAry)
  End Function

  ''' <summary>
  ''' Replaces every occurrence, ignoring case, through Strings.Replace with Text comparison. The
  ''' upper-case Contains check skips the Replace call when there is nothing to replace.
  ''' </summary>
  Public Sub ContainsReplace(ByRef PrcStr As String, FndStr As String, RepStr As String)
    If PrcStr.ToUpper.Contains(FndStr.ToUpper) Then
      PrcStr = Strings.Replace(PrcStr, FndStr, RepStr, 1, -1, CompareMethod.Text)
    End If
  End Sub

  ''' <summary>
  ''' Reverses Compressed. The input must be that function's Base64 output, because the first four
  ''' bytes are read as the length of the decompressed UTF-16 data.
  ''' </summary>
  Public Function Decompressed(ComStr As String) As String
    Dim ZipAry() As Byte = Convert.FromBase64String(ComStr)

    Using BarAry As New MemoryStream()
      Dim BarLen As Integer = BitConverter.ToInt32(ZipAry, 0)
      ' Copies everything after the length prefix, then rewinds so the GZipStream reads from the
      ' first compressed byte.
      BarAry.Write(ZipAry, 4, ZipAry.Length - 4)

      ' The buffer is sized from the stored length. ReadWhole fills it even when the GZipStream
      ' returns the data in several partial reads.
      Dim DcpAry(BarLen - 1) As Byte
      BarAry.Position = 0

      Using ComStm As New IO.Compression.GZipStream(BarAry, IO.Compression.CompressionMode.Decompress)
        ReadWhole(ComStm, DcpAry)
      End Using
      Return Encoding.Unicode.GetString(DcpAry, 0, DcpAry.Length)
    End Using
  End Function

  ' Read hands back what is ready, which can be less than asked for: read until the buffer is full
  ' or the stream ends.
  Private Sub ReadWhole(SrcStm As Stream, BufAry() As Byte)
    Dim RedTot As Integer = 0
    Do While RedTot < BufAry.Length
      Dim RedCnt As Integer = SrcStm.Read(BufAry, RedTot, BufAry.Length - RedTot)
      ' A read of zero means the stream has ended. Any unfilled part of the buffer stays zero, and
      ' Decrypted relies on that when it strips null characters.
      If RedCnt = 0 Then Exit Do
      RedTot += RedCnt
    Loop
  End Sub

  ''' <summary>
  ''' Returns the MD5 of the UTF-8 bytes as 32 upper-case hex digits without dashes. Encrypted and
  ''' Decrypted use the UTF-8 bytes of this text, 32 bytes, as the AES key. Any exception returns an
  ''' empty string.
  ''' </summary>
  Private Function GetHash(PrcStr As String) As String
    Try
      Dim HldBar() As Byte = Encoding.UTF8.GetBytes(PrcStr)
      Dim HshPro As HashAlgorithm = System.Security.Cryptography.MD5.Create()

      Dim RetBar() As Byte = HshPro.ComputeHash(HldBar)
      Return BitConverter.ToString(RetBar).Replace("-", "")
    Catch
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Reverses Encrypted: Base64 decode, then AES decrypt with the key from GetHash(KeyStr) and the
  ''' same IV bytes. Any failure, such as bad Base64 or a wrong key that fails padding checks,
  ''' returns an empty string.
  ''' </summary>
  Public Function Decrypted(EncStr As String, KeyStr As String) As String
    Try
      Dim MemBuf As MemoryStream
      Dim CryStp As CryptoStream
      Dim EncTrn As ICryptoTransform
      Dim KeyBar() As Byte = Encoding.UTF8.GetBytes(GetHash(KeyStr))
      ' These bytes must match the IV array in Encrypted exactly, or the first decrypted block is
      ' wrong.
      Dim IvBar() As Byte = {50, 199, 10, 159, 132, 55, 236, 189, 51, 243, 244, 91, 17, 136, 39, 230}
      Dim DecTxt As String

      Dim TxtBar() As Byte = Convert.FromBase64String(EncStr)
      ' The buffer is as long as the ciphertext. Padding makes the ciphertext at least as long as
      ' the plaintext, so the buffer holds all of it, and the unused tail stays zero.
      Dim RetBar(TxtBar.Length - 1) As Byte

      Dim EncAlg As Aes = Aes.Create()
      MemBuf = New MemoryStream(TxtBar)
      EncTrn = EncAlg.CreateDecryptor(KeyBar, IvBar)
      CryStp = New CryptoStream(MemBuf, EncTrn, CryptoStreamMode.Read)
      ReadWhole(CryStp, RetBar)
      MemBuf.Close()
      CryStp.Close()

      DecTxt = Encoding.UTF8.GetString(RetBar)

      ' Removes the zero bytes left at the end of the buffer. Encrypted strips null characters
      ' before encrypting so this step loses nothing.
      Return DecTxt.Replace(ControlChars.NullChar, "")
    Catch
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Counts the characters after the first decimal separator of the current culture, but only for
  ''' strings that pass IsNumeric. For example, "12.345" gives 3 when the separator is ".". Whole
  ''' numbers give 0.
  ''' </summary>
  Public Function DecLength(ChkStr As String) As Integer
    Dim RetInt As Integer = 0

    If IsNumeric(ChkStr) AndAlso ChkStr.Contains(DecimalCharacter()) Then
      Dim DecPnt As Integer = ChkStr.IndexOf(DecimalCharacter())
      Dim SubStr As String = ChkStr.Substring(DecPnt + 1)
      RetInt = SubStr.Length
    End If

    Return RetInt
  End Function

  ''' <summary>
  ''' Checks for tab, then comma, then space, and returns the first one found. For example, "a,b c"
  ''' gives ",". It throws when none of the three is present.
  ''' </summary>
  Public Function Delimiter(ChkStr As String) As String
    Dim DelLst As List(Of String) = New List(Of String) From {vbTab, ",", " "}

    For Each DelStr As String In DelLst
      If ChkStr.Contains(DelStr) Then Return DelStr
    Next

    Throw New Exception("No delimiter found !")
  End Function

  ''' <summary>
  ''' True when PrcStr both starts and ends with UseChr. For example, "'x'" with "'" is True.
  ''' </summary>
  Public Function EncasedIn(PrcStr As String, UseChr As String) As Boolean
    If Not PrcStr.StartsWith(UseChr) OrElse Not PrcStr.EndsWith(UseChr) Then Return False

    Return True
  End Function

  ''' <summary>
  ''' Null characters are removed first because Decrypted drops them when trimming its buffer. The
  ''' key is the UTF-8 text of GetHash(KeyStr), and the result is the ciphertext in Base64. Any
  ''' exception returns an empty string.
  ''' </summary>
  Public Function Encrypted(TxtStr As String, KeyStr As String) As String
    Try
      Dim MemBuf As MemoryStream
      Dim CrySrt As CryptoStream
      Dim EncTrn As ICryptoTransform
      Dim ClnTxt As String = TxtStr.Replace(ControlChars.NullChar, "")
      Dim HldBar() As Byte = Encoding.UTF8.GetBytes(ClnTxt)
      Dim KeyBar() As Byte = Encoding.UTF8.GetBytes(GetHash(KeyStr))
      Dim IvBar() As Byte = {50, 199, 10, 159, 132, 55, 236, 189, 51, 243, 244, 91, 17, 136, 39, 230}
      Dim EncTxt As String

      Dim EncAlg As Aes = Aes.Create()
      MemBuf = New MemoryStream()
      EncTrn = EncAlg.CreateEncryptor(KeyBar, IvBar)
      CrySrt = New CryptoStream(MemBuf, EncTrn, CryptoStreamMode.Write)
      CrySrt.Write(HldBar, 0, HldBar.Length)
      ' This must run before MemBuf.ToArray. Without it the last partial block and its padding
      ' never reach MemBuf, and Decrypted would fail.
      CrySrt.FlushFinalBlock()
      EncTxt = Convert.ToBase64String(MemBuf.ToArray())
      MemBuf.Close()
      CrySrt.Close()

      Return EncTxt
    Catch
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Returns the text between the first BegStr and the next EndStr after it, with both markers left
  ''' out. For example, ("a[b]c", "[", "]") gives "b". If either marker is missing, the result is an
  ''' empty string.
  ''' </summary>
  <Extension()> Public Function Extract(PrcStr As String, BegStr As String, EndStr As String) As String
    Dim RetStr As String = ""

    Dim BegPnt As Integer = PrcStr.IndexOf(BegStr)
    If BegPnt > -1 Then
      Dim HldLen As Integer = BegStr.Length
      Dim EndPnt As Integer = PrcStr.IndexOf(EndStr, BegPnt + HldLen)

      If EndPnt > 0 Then
        RetStr = PrcStr.Substring(BegPnt + HldLen, EndPnt - BegPnt - HldLen)
      End If
    End If

    Return RetStr
  End Function

  ''' <summary>
  ''' Collects every segment between BegStr and the next EndStr. After each match the search starts
  ''' again just past the start marker, not past the end marker. It stops at the first start marker
  ''' with no end after it. Example: "[a][b]" first finds "a" at 0–2, resumes at 1, finds "[" at 3
  ''' and adds "b".
  ''' </summary>
  Public Function ExtractList(PrcStr As String, BegStr As String, EndStr As String) As List(Of String)
    Dim RetLst As List(Of String) = New List(Of String)
    Dim BegPnt As Integer = 0
    Dim EndPnt As Integer = 0
    Dim SepLen As Integer = BegStr.Length

    Do While BegPnt > -1
      BegPnt = PrcStr.IndexOf(BegStr, BegPnt)

      If BegPnt > -1 Then
        EndPnt = PrcStr.IndexOf(EndStr, BegPnt + SepLen)

        If EndPnt > -1 Then
          RetLst.Add(PrcStr.Substring(BegPnt + SepLen, EndPnt - BegPnt - SepLen))
          BegPnt = BegPnt + SepLen
        Else
          Exit Do
        End If

      End If

    Loop

    Return RetLst
  End Function

  ''' <summary>
  ''' Appends EndChr only when it is missing. For example, "C:\dir" with "\" gives "C:\dir\", and
  ''' "C:\dir\" stays as it is.
  ''' </summary>
  Public Function ForceEnd(OrgStr As String, EndChr As String) As String
    If Not OrgStr.EndsWith(EndChr) Then OrgStr += EndChr
    Return OrgStr
  End Function

  ''' <summary>
  ''' True when any listed symbol appears, the space included. Letters, digits and unlisted
  ''' characters never count.
  ''' </summary>
  Public Function HasSpecial(OrgStr As String) As Boolean
    Dim RetBol As Boolean = False
    Dim SpeLst As List(Of String) = New List(Of String) From {".", ",", "<", ">", ":", "?", Chr(34), "/", "{", "[", "}", "]", "`", "~", "!", "@", "#", "$", "%", "^", _
                                                              "&", "*", "(", ")", "_", "-", "+", "=", "|", " ", "\", "°", "'", Chr(34)}

    For Each CurStr As String In SpeLst
      If OrgStr.Contains(CurStr) Then
        RetBol = True
        Exit For
      End If
    Next

    Return RetBol
  End Function

  ''' <summary>
  ''' Wraps PrcStr in UseStr at both ends, which is a double quote by default.
  ''' </summary>
  Public Function InQuotes(PrcStr As String, Optional UseStr As String = Chr(34)) As String
    Return UseStr + PrcStr + UseStr
  End Function

  Public Function InSpaces(PrcStr As String) As String
    Return " " + PrcStr + " "
  End Function

  Public Function IsBlank(PrcStr As String) As Boolean
    Return String.IsNullOrEmpty(PrcStr)
  End Function

  <Extension()> Public Function IsInvalid(PrcStr As String) As Boolean
    Return String.IsNullOrEmpty(PrcStr)
  End Function

  <Extension()> Public Function IsValid(PrcStr As String) As Boolean
    Return Not (String.IsNullOrEmpty(PrcStr))
  End Function

  ''' <summary>
  ''' True for anything starting with "http", in any case. It is also True for a drive-letter path
  ''' A:\ to Z:\ that ends in .HTM, .JPG or .PNG. For example, "c:\x\page.htm" is True, but
  ''' "c:\x\page.html" is False.
  ''' </summary>
  Public Function IsURL(PrcStr As String) As Boolean
    Dim RetBol As Boolean = False

    If PrcStr.ToLower.StartsWith("http") Then Return True

    Dim DirLst As List(Of String) = New List(Of String) From {".HTM", ".JPG", ".PNG"}
    For ChrNum As Integer = 65 To 90
      If PrcStr.ToUpper.StartsWith(Chr(ChrNum) & ":\") Then
        For Each CurStr As String In DirLst
          If PrcStr.ToUpper.EndsWith(CurStr) Then RetBol = True
        Next
      End If
    Next

    Return RetBol
  End Function

  ''' <summary>
  ''' Pads on the right to StrLen and then cuts to StrLen, so the result is always that width. For
  ''' example, ("ab", 4, "*") gives "ab**" and ("abcdef", 4) gives "abcd". An empty PadChr only
  ''' cuts.
  ''' </summary>
  Public Function LeftSet(PrcStr As String, StrLen As Integer, Optional PadChr As String = " ") As String
    If IsValid(PadChr) Then PrcStr += StrDup(StrLen, PadChr)
    Return Strings.Left(PrcStr, StrLen)
  End Function

  Public Function MarkupScan(PrcStr As String) As String
    Dim RetStr As String = PrcStr

    ' "&" must be replaced first. If it came later, the "&" in entities made by the other
    ' replacements would be escaped again, turning "&lt;" into "&amp;lt;".
    RetStr = RetStr.Replace("&", "&amp;")
    RetStr = RetStr.Replace("<", "&lt;")
    RetStr = RetStr.Replace(">", "&gt;")
    RetStr = RetStr.Replace("'", "&apos;")
    RetStr = RetStr.Replace("¢", "&cent;")
    RetStr = RetStr.Replace("£", "&pound;")
    RetStr = RetStr.Replace("€", "&euro;")
    RetStr = RetStr.Replace("©", "&copy;")
    RetStr = RetStr.Replace("®", "&reg;")
    RetStr = RetStr.Replace(Chr(34), "&quot;")

    Return RetStr
  End Function

  ''' <summary>
  ''' Does a case-insensitive search between LBound and UBound. An empty array has UBound -1, so the
  ''' loop never runs and the result is False.
  ''' </summary>
  Public Function Member(PrcStr As String, PrcArr() As String) As Boolean
    Dim MemBol As Boolean = False

    Dim LowInt As Long = LBound(PrcArr)
    Dim UppInt As Long = UBound(PrcArr)

    For IndInt As Long = LowInt To UppInt
      If UCase(PrcArr(CType(IndInt, Integer))) = UCase(PrcStr) Then
        MemBol = True
        Exit For
      End If
    Next

    Return MemBol
  End Function

  ''' <summary>
  ''' Removes at most one trailing "\" or "/". For example, "a//" gives "a/".
  ''' </summary>
  Public Function NoEndSlash(OrgStr As String) As String
    If OrgStr.EndsWith("\") Then
      Return OrgStr.Substring(0, OrgStr.Length - 1)
    ElseIf OrgStr.EndsWith("/") Then
      Return OrgStr.Substring(0, OrgStr.Length - 1)
    End If

    Return OrgStr
  End Function

  ''' <summary>
  ''' If a decimal separator is present, it returns the run of digits around the first separator,
  ''' plus a "-" directly before it. Otherwise it joins every digit and hyphen in the string.
  ''' Example: "Price -12.50 USD" walks left from the "." to the "-" and right to the space, giving
  ''' "-12.50". Another: "a-1b2" has no separator and gives "-12".
  ''' </summary>
  Public Function Numbers(OrgStr As String) As String
    Dim RetStr As String = ""
    Dim DecSym As String = DecimalCharacter()

    If OrgStr.Contains(DecSym) Then
      Dim DecPnt As Integer = OrgStr.IndexOf(DecSym)
      Dim LtPnt As Integer
      Dim RtPnt As Integer

      If DecPnt >= 0 Then
        For LtPnt = DecPnt - 1 To 0 Step -1
          If Not IsNumeric(OrgStr.Substring(LtPnt, 1)) Then Exit For
        Next

        For RtPnt = DecPnt + 1 To OrgStr.Length - 1
          If Not IsNumeric(OrgStr.Substring(RtPnt, 1)) Then Exit For
        Next
      End If

      ' If a walk reaches the end of the string, LtPnt ends at -1 or RtPnt at Length. The
      ' substring then runs to that end, so "12.5" gives Substring(0, 4).
      RetStr = OrgStr.Substring(LtPnt + 1, RtPnt - LtPnt - 1)

      If LtPnt >= 0 Then
        If OrgStr.Substring(LtPnt, 1) = "-" Then RetStr = "-" + RetStr
      End If
    Else
      Dim NumLst As List(Of String) = New List(Of String) From {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "-"}
      For NumNum As Integer = 1 To OrgStr.Length
        Dim NumStr As String = OrgStr.Substring(NumNum - 1, 1)
        If NumLst.Contains(NumStr) Then RetStr = RetStr + NumStr
      Next
    End If

    Return RetStr
  End Function

  ''' <summary>
  ''' Space(Length) gives only spaces, so CChar passes a space to the three-argument overload. For
  ''' example, PadLeft(42, 5) gives "   42".
  ''' </summary>
  Public Function PadLeft(ByVal Value As Integer, ByVal Length As Integer) As String
    Return PadLeft(Value, Length, CChar(Space(Length)))
  End Function

  Public Function PadRight(ByVal Value As Integer, ByVal Length As Integer) As String
    Return PadRight(Value, Length, CChar(Space(Length)))
  End Function

  ''' <summary>
  ''' Values already longer than Length are not cut. For example, PadLeft(7, 3, "0"c) gives "007",
  ''' and 12345 stays "12345".
  ''' </summary>
  Public Function PadLeft(ByVal Value As Integer, ByVal Length As Integer, ByVal Character As Char) As String
    Return CType(Value, String).PadLeft(Length, Character)
  End Function

  Public Function PadRight(ByVal Value As Integer, ByVal Length As Integer, ByVal Character As Char) As String
    Return CType(Value, String).PadRight(Length, Character)
  End Function

  ''' <summary>
  ''' Keeps the last StrLen characters, after padding on the left when PadChr is given. For example,
  ''' ("7", 3, "0") gives "007".
  ''' </summary>
  Public Function RightChars(PrcStr As String, StrLen As Integer, Optional PadChr As String = "") As String
    If IsValid(PadChr) Then PrcStr = StrDup(StrLen, PadChr) + PrcStr
    Return Strings.Right(PrcStr, StrLen)
  End Function

  ''' <summary>
  ''' Works with 1-based, case-sensitive positions and repeats while BegStr is still present. With
  ''' MidStr, "x&lt;a|b&gt;y" using "&lt;", "|", "&gt;" drops the part from "&lt;" through "|" and
  ''' the "&gt;", giving "xby". Without MidStr, only the markers go, so "x&lt;ab&gt;y" gives "xaby".
  ''' </summary>
  Public Function Remove(PrcStr As String, BegStr As String, MidStr As String, EndStr As String) As String
    Dim PtrOne As Integer
    Dim PtrTwo As Integer

    If IsValid(MidStr) Then
      Do While InStr(PrcStr, BegStr, CompareMethod.Binary)
        PtrOne = InStr(PrcStr, BegStr, CompareMethod.Binary)
        PtrTwo = InStr(PtrOne, PrcStr, EndStr, CompareMethod.Binary)
        Dim PtrMid As Integer = InStr(PtrOne, PrcStr, MidStr, CompareMethod.Binary)

        If PtrOne > 0 And PtrTwo > 0 Then
          PrcStr = Mid(PrcStr, 1, PtrOne - 1) + Mid(PrcStr, PtrMid + 1, PtrTwo - PtrMid - 1) + Mid(PrcStr, PtrTwo + 1, Len(PrcStr) - PtrTwo + 1)
        Else
          Exit Do
        End If
      Loop
    Else
      Do While InStr(PrcStr, BegStr, CompareMethod.Binary)
        PtrOne = InStr(PrcStr, BegStr, CompareMethod.Binary)
        PtrTwo = InStr(PtrOne, PrcStr, EndStr, CompareMethod.Binary)
        PrcStr = Mid(PrcStr, 1, PtrOne - 1) + Mid(PrcStr, PtrOne + Len(BegStr), PtrTwo - PtrOne - Len(BegStr)) + Mid(PrcStr, PtrTwo + 1, Len(PrcStr) - PtrTwo + 1)
      Loop
    End If

    Return PrcStr
  End Function

  ''' <summary>
  ''' When RemPrm is False, it empties the text between each pair and keeps the markers, so "a[b]c"
  ''' gives "a[]c". When it is True, the markers go too, giving "ac". An empty EndStr deletes every
  ''' BegStr instead. It stops at the first start marker with no end marker after it.
  ''' </summary>
  Public Function Remove(PrcStr As String, BegStr As String, EndStr As String, Optional RemPrm As Boolean = False) As String
    Dim RetStr As String = CType(PrcStr.Clone, String)

    If IsValid(EndStr) Then
      Dim BegPnt As Integer = RetStr.IndexOf(BegStr)

      Do While BegPnt > -1
        Dim EndPnt As Integer = RetStr.IndexOf(EndStr, BegPnt)

        If EndPnt > 0 Then
          Dim BegIns As Integer = CType(IIf(RemPrm, BegPnt, BegPnt + BegStr.Length), Integer)
          Dim EndIns As Integer = CType(IIf(RemPrm, EndPnt + EndStr.Length, EndPnt), Integer)
          RetStr = RetStr.Substring(0, BegIns) + RetStr.Substring(EndIns)
          ' The next search starts here. When the markers are kept, that is past the kept end
          ' marker. When they are removed, it is where the two remaining parts were joined.
          EndPnt = CType(IIf(RemPrm, BegIns, BegIns + EndStr.Length), Integer)
        End If

        If EndPnt > -1 AndAlso RetStr.Length > EndPnt Then
          BegPnt = RetStr.IndexOf(BegStr, EndPnt)
        Else
          BegPnt = -1
        End If
      Loop
    Else
      RetStr = RetStr.Replace(BegStr, "")
    End If

    Return RetStr
  End Function

  ''' <summary>
  ''' Repeats the replacement until no match is left, so matches created by a replacement are caught
  ''' too. For example, "aaaa" with "aa"→"a" gives "aa" and then "a". It stops after one pass when
  ''' RepStr contains FndStr, because otherwise the loop would never end.
  ''' </summary>
  Public Function ReplaceAll(OrgStr As String, FndStr As String, RepStr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)
    Do While RetStr.Contains(FndStr)
      RetStr = RetStr.Replace(FndStr, RepStr)
      If RepStr.Contains(FndStr) Then Exit Do
    Loop

    Return RetStr
  End Function

  ''' <summary>
  ''' Replaces FndChr only inside spans opened by BegChr and closed by EndChr. The markers
  ''' themselves are kept. BegChr and EndChr may be the same character. For example, with quotes as
  ''' markers and "," → ";", the input a,"b,c",d gives a,"b;c",d.
  ''' </summary>
  Public Function ReplaceBetween(PrcStr As String, FndChr As String, RepChr As String, BegChr As String, EndChr As String) As String
    Dim HldStr As String = ""
    Dim AtFlg As Boolean = False

    For Ind As Integer = 1 To PrcStr.Length
      Dim ChkStr As String = PrcStr.Substring(Ind - 1, 1)
      If AtFlg And ChkStr.Equals(FndChr) Then
        ChkStr = RepChr
      ElseIf AtFlg And ChkStr = EndChr Then
        AtFlg = False
      ElseIf Not AtFlg And ChkStr = BegChr Then
        AtFlg = True
      End If

      HldStr += ChkStr
    Next

    Return HldStr
  End Function

  ''' <summary>
  ''' Removes every occurrence of each character in RemStr, case-sensitively. For example, ("a-b.c",
  ''' "-.") gives "abc".
  ''' </summary>
  Public Function RemoveChars(OrgStr As String, RemStr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)
    For Ind As Integer = 1 To RemStr.Length
      Dim CurStr As String = RemStr.Substring(Ind - 1, 1)
      RetStr = RetStr.Replace(CurStr, "")
    Next

    Return RetStr
  End Function

  ''' <summary>
  ''' Reverses the char array and writes it back to the caller's variable. Strings shorter than two
  ''' characters are left alone.
  ''' </summary>
  Public Sub Reverse(ByRef PrcStr As String)
    If PrcStr.Length > 1 Then
      Dim HldChr() As Char = PrcStr.ToCharArray
      Array.Reverse(HldChr)
      PrcStr = New String(HldChr)
    End If
  End Sub

  Public Function Reversed(PrcStr As String) As String
    If PrcStr.Length > 1 Then
      Dim HldChr() As Char = PrcStr.ToCharArray
      Array.Reverse(HldChr)
      Return New String(HldChr)
    End If

    Return PrcStr
  End Function

  ''' <summary>
  ''' Overwrites StrLen characters starting at 1-based BegPos with the first StrLen characters of
  ''' PutStr, keeping the length. It only writes when PrcStr.Length &gt;= BegPos + StrLen; otherwise
  ''' the string is unchanged. For example, ("abcdef", 2, 3, "XYZ") gives "aXYZef".
  ''' </summary>
  Public Sub SetMiddle(ByRef PrcStr As String, BegPos As Integer, StrLen As Integer, PutStr As String)
    If PrcStr.Length >= BegPos + StrLen Then
      Dim ChrAry() As Char = PrcStr.ToCharArray()

      For Ind As Integer = 0 To StrLen - 1
        ChrAry(BegPos + Ind - 1) = CChar(PutStr.Substring(Ind))
      Next

      PrcStr = New String(ChrAry)
    End If
  End Sub

  ''' <summary>
  ''' Checks for space, comma, period and slash, in that order, and returns the first one present.
  ''' It returns an empty string when none is found.
  ''' </summary>
  Public Function SplitChar(ChkStr As String) As String
    Dim RetStr As String = ""

    Dim SymLst As List(Of String) = New List(Of String) From {" ", ",", ".", "/"}
    For Each SymStr As String In SymLst
      If ChkStr.Contains(SymStr) Then
        RetStr = SymStr
        Exit For
      End If
    Next

    Return RetStr
  End Function

  ''' <summary>
  ''' The split uses only the first character of SepChr. When SepChr is empty, SplitChar picks the
  ''' separator. For example, "a,b,c" gives "a".
  ''' </summary>
  Public Function SplitFirst(SrcStr As String, Optional SepChr As String = "") As String
    If SepChr.Length = 0 Then SepChr = SplitChar(SrcStr)
    Dim RetLst As List(Of String) = New List(Of String)(SrcStr.Split(CType(SepChr, Char)))
    Return RetLst(0)
  End Function

  ''' <summary>
  ''' StrInd is zero-based. An index past the last part throws from the List indexer.
  ''' </summary>
  Public Function SplitIndex(SrcStr As String, StrInd As Integer, Optional SepChr As String = "") As String
    If SepChr.Length = 0 Then SepChr = SplitChar(SrcStr)
    Dim RetLst As List(Of String) = New List(Of String)(SrcStr.Split(CType(SepChr, Char)))
    Return RetLst(StrInd)
  End Function

  ''' <summary>
  ''' Because SplitChar checks "." before "/", "dir/file.txt" splits on "." and gives "txt". When no
  ''' separator is found, the whole string is returned.
  ''' </summary>
  <Extension()> Public Function SplitLast(SrcStr As String, Optional SepChr As String = "") As String
    If SepChr.Length = 0 Then SepChr = SplitChar(SrcStr)
    If IsValid(SepChr) Then
      Dim RetLst As List(Of String) = New List(Of String)(SrcStr.Split(CType(SepChr, Char)))
      Return RetLst(RetLst.Count - 1)
    End If

    Return SrcStr
  End Function

  ''' <summary>
  ''' Cuts SrcStr into pieces of SplLen characters, and the last piece may be shorter. For example,
  ''' ("abcdefg", 3) gives "abc", "def", "g". When IncBlk is False, pieces that are empty after
  ''' trimming are dropped.
  ''' </summary>
  Public Function SplitLength(SrcStr As String, SplLen As Integer, Optional IncBlk As Boolean = True) As List(Of String)
    Dim PrcLst As List(Of String) = New List(Of String)

    For Ind As Integer = 0 To SrcStr.Length - 1 Step SplLen
      Dim HldStr As String = ""
      If SrcStr.Length >= Ind + SplLen Then
        HldStr = SrcStr.Substring(Ind, SplLen)
      Else
        HldStr = SrcStr.Substring(Ind)
      End If

      If IncBlk Then
        PrcLst.Add(HldStr)
      ElseIf IsValid(HldStr.Trim) Then
        PrcLst.Add(HldStr)
      End If
    Next

    Return PrcLst
  End Function

  ''' <summary>
  ''' Drops the letters A–Z in either case, by testing the upper-case form. Everything else is kept.
  ''' For example, "a1B2" gives "12".
  ''' </summary>
  Public Function StripAlpha(OrgStr As String) As String
    Dim RetStr As String = ""
    Dim SrcStr As String = OrgStr

    Dim ChkStr As String = ""
    For ChrPnt As Integer = 0 To SrcStr.Length - 1
      ChkStr = SrcStr(ChrPnt)
      If Asc(ChkStr.ToUpper) < 65 OrElse Asc(ChkStr.ToUpper) > 90 Then
        RetStr += ChkStr
      End If
    Next

    Return RetStr
  End Function

  ''' <summary>
  ''' Cuts at the first match, ignoring case, and drops the match as well. For example, ("file.TXT",
  ''' ".t") gives "file".
  ''' </summary>
  Public Function StripAfter(OrgStr As String, StrChr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)

    Dim ChrPos As Integer = OrgStr.ToUpper.IndexOf(StrChr.ToUpper)
    If ChrPos > -1 Then RetStr = RetStr.Substring(0, ChrPos)

    Return RetStr
  End Function

  ''' <summary>
  ''' Keeps digits, and also "." when KepPer is set. It puts back a "-" when the input starts with
  ''' one. Then one leading and one trailing "." are removed. Examples: "-$1,234.50" gives
  ''' "-1234.50", and "v.2." gives ".2." and then "2".
  ''' </summary>
  Public Function StripNonNumber(OrgStr As String, Optional KepPer As Boolean = True) As String
    Dim RetStr As String = ""
    If OrgStr.Length > 0 Then
      RetStr += CType(IIf(OrgStr.Substring(0, 1) = "-", "-", ""), String)
      Dim NumLst As List(Of String) = New List(Of String) From {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
      If KepPer Then NumLst.Add(".")

      For Ind As Integer = 1 To OrgStr.Length
        Dim HldStr As String = OrgStr.Substring(Ind - 1, 1)
        If NumLst.Contains(HldStr) Then RetStr += HldStr
      Next

      If RetStr.StartsWith(".") Then RetStr = RetStr.Substring(1)
      If RetStr.EndsWith(".") Then RetStr = RetStr.Substring(0, RetStr.Length - 1)
    End If

    Return RetStr
  End Function

  ''' <summary>
  ''' Repeats because a removal can join the text around it into a new match. For example, "aabb"
  ''' without "ab" gives "ab" and then "".
  ''' </summary>
  Public Function StripChar(OrgStr As String, StrChr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)

    Do While RetStr.Contains(StrChr)
      RetStr = RetStr.Replace(StrChr, "")
    Loop

    Return RetStr
  End Function

  ''' <summary>
  ''' Collapses each run of spaces to one space, halving the run on each pass. For example, four
  ''' spaces become two and then one.
  ''' </summary>
  Public Function StripDouble(OrgStr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)

    Do While RetStr.Contains("  ")
      RetStr = RetStr.Replace("  ", " ")
    Loop

    Return RetStr
  End Function

  ''' <summary>
  ''' Removes EndChr from the end again and again. For example, ("path\\\", "\") gives "path".
  ''' </summary>
  Public Function StripEndingChars(OrgStr As String, EndChr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)

    Do While RetStr.EndsWith(EndChr)
      RetStr = RetStr.Substring(0, RetStr.Length - EndChr.Length)
    Loop

    Return RetStr
  End Function

  ''' <summary>
  ''' Drops trailing zeros only when the string contains a literal ".". If only the "." is left at
  ''' the end, a "0" is put back. Examples: "1.500" gives "1.5", "2.000" gives "2.0", and "100" is
  ''' unchanged.
  ''' </summary>
  Public Function StripEndingZeros(OrgStr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)

    Do While RetStr.Contains(".") AndAlso RetStr.EndsWith("0")
      RetStr = RetStr.Substring(0, RetStr.Length - 1)
    Loop

    If RetStr.EndsWith(".") Then RetStr += "0"

    Return RetStr
  End Function

  ''' <summary>
  ''' Removes every leading zero. For example, "0012" gives "12", and "000" gives an empty string.
  ''' </summary>
  Public Function StripLeadingZeros(OrgStr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)

    Do While RetStr.StartsWith("0")
      RetStr = RetStr.Substring(1)
    Loop

    Return RetStr
  End Function

  ''' <summary>
  ''' Upper-cases the text, removes the StripSpecial symbols, and then sends letters to Item1 and
  ''' digits to Item2, keeping their order. For example, "ab-12c" gives ("ABC", "12"). An item stays
  ''' Nothing when there are no characters of its kind.
  ''' </summary>
  Public Function StripParts(OrgStr As String) As StringPair
    Dim RetStp As StringPair = New StringPair()

    OrgStr = StripSpecial(OrgStr.ToUpper)

    For Ind As Integer = 1 To OrgStr.Length
      Dim CurStr As String = OrgStr.Substring(Ind - 1, 1)

      If Asc(CurStr) >= 65 AndAlso Asc(CurStr) <= 90 Then
        RetStp.Item1 += CurStr
      ElseIf Asc(CurStr) >= 48 AndAlso Asc(CurStr) <= 57 Then
        RetStp.Item2 += CurStr
      End If
    Next

    Return RetStp
  End Function

  ''' <summary>
  ''' Removes only the space character U+0020. Tabs and other whitespace stay.
  ''' </summary>
  Public Function StripSpaces(OrgStr As String) As String
    Dim RetStr As String = CType(OrgStr.Clone, String)

    Do While RetStr.Contains(" ")
      RetStr = RetStr.Replace(" ", "")
    Loop

    Return RetStr
  End Function

  ''' <summary>
  ''' Removes each listed symbol unless it appears in KepChr. For example, ("a-b.c", "-") gives
  ''' "a-bc".
  ''' </summary>
  Public Function StripSpecial(OrgStr As String, Optional KepChr As String = "") As String
    Dim SpeLst As List(Of String) = New List(Of String) From {".", ",", "<", ">", ":", "?", Chr(34), "/", "{", "[", "}", "]", "`", "~", "!", "@", "#", "$", "%", "^", _
                                                              "&", "*", "(", ")", "_", "-", "+", "=", "|", " ", "\", "°", "'"}

    Dim RetStr As String = CType(OrgStr.Clone, String)

    If IsValid(KepChr) Then
      For Each SymStr As String In SpeLst
        If Not KepChr.Contains(SymStr) Then
          Do While RetStr.Contains(SymStr)
            RetStr = RetStr.Replace(SymStr, "")
          Loop
        End If
      Next

    Else
      For Each SymStr As String In SpeLst
        Do While RetStr.Contains(SymStr)
          RetStr = RetStr.Replace(SymStr, "")
        Loop
      Next

    End If

    Return RetStr
  End Function

  ''' <summary>
  ''' If there is a null character, the string is cut there without trimming. Otherwise it is
  ''' trimmed. In both cases every LF and CR is then removed. For example, "abc" followed by a null
  ''' and "junk" gives "abc".
  ''' </summary>
  Public Function StripTerminator(PrcStr As String) As String
    Dim RetStr As String = CType(PrcStr.Clone, String)

    Dim NulPnt As Integer = PrcStr.IndexOf(ControlChars.NullChar)
    If NulPnt > -1 Then
      RetStr = PrcStr.Substring(0, NulPnt)
    Else
      RetStr = PrcStr.Trim()
    End If

    RetStr = RetStr.Replace(ControlChars.Lf, "")
    RetStr = RetStr.Replace(ControlChars.Cr, "")

    Return RetStr
  End Function

  ''' <summary>
  ''' Null, empty and every value not in TruLst give False.
  ''' </summary>
  Public Function ToBoolean(PrcStr As String) As Boolean
    Return IsValid(PrcStr) AndAlso TruLst.Contains(PrcStr.ToUpper)
  End Function

  ''' <summary>
  ''' Null or empty input returns 0. Convert.ToByte throws for text that is not a number or is
  ''' outside 0–255.
  ''' </summary>
  Public Function ToByte(PrcStr As String) As Byte
    If IsValid(PrcStr) Then Return Convert.ToByte(PrcStr)

    Return 0
  End Function

  ''' <summary>
  ''' The value 0 returns the input unchanged, and other unlisted values return an empty string.
  ''' Sentence upper-cases only the first character and lower-cases the rest, so "hELLO wORLD" gives
  ''' "Hello world". It throws on an empty string. Title uses StrConv and gives "Hello World".
  ''' </summary>
  <Extension()> Public Function ToCase(ByRef OrgStr As String, UseCas As GenStrings.CaseMethod) As String
    Dim RetStr As String = ""

    Select Case UseCas
      Case 0
        RetStr = OrgStr
      Case CaseMethod.Upper
        RetStr = OrgStr.ToUpper
      Case CaseMethod.Lower
        RetStr = OrgStr.ToLower
      Case CaseMethod.Sentence
        RetStr = OrgStr.Substring(0, 1).ToUpper() + OrgStr.Substring(1).ToLower()
      Case CaseMethod.Title
        RetStr = StrConv(OrgStr, VbStrConv.ProperCase)
    End Select

    Return RetStr
  End Function

  ''' <summary>
  ''' Expects the digits yyyyMMdd. When the string is exactly 14 characters, HHmmss follows. Any
  ''' other length leaves the time at midnight, and strings shorter than eight characters throw from
  ''' Substring.
  ''' </summary>
  Public Function ToDate(ByRef DatStr As String) As DateTime
    Dim YerNum As Integer = CType(DatStr.Substring(0, 4), Integer)
    Dim MntNum As Integer = CType(DatStr.Substring(4, 2), Integer)
    Dim DayNum As Integer = CType(DatStr.Substring(6, 2), Integer)

    Dim HorNum As Integer
    Dim MinNum As Integer
    Dim SecNum As Integer

    If DatStr.Length = 14 Then
      HorNum = CType(DatStr.Substring(8, 2), Integer)
      MinNum = CType(DatStr.Substring(10, 2), Integer)
      SecNum = CType(DatStr.Substring(12, 2), Integer)
    End If

    Return New DateTime(YerNum, MntNum, DayNum, HorNum, MinNum, SecNum)
  End Function

  Public Function ToDecimal(PrcStr As String) As Decimal
    If Not String.IsNullOrEmpty(PrcStr) Then
      ' Keeps only digits, "-" and ".". For example, "$1,234.50" becomes "1234.50". How "." is
      ' read depends on the current culture. A string left empty, such as from "abc", makes
      ' Convert throw.
      PrcStr = Regex.Replace(PrcStr, "[^-0-9.]", "")
      Return Convert.ToDecimal(PrcStr, CultureInfo.CurrentCulture)
    End If

    Return 0
  End Function

  <Extension()> Public Function ToDouble(PrcStr As String) As Double
    Dim RetFlo As Double = 0.0
    ' Uses the same filter as ToDecimal, but TryParse returns 0 instead of throwing for
    ' unparsable, empty or null input.
    If Not String.IsNullOrEmpty(PrcStr) Then PrcStr = Regex.Replace(PrcStr, "[^-0-9.]", "")

    Double.TryParse(PrcStr, NumberStyles.Float, CultureInfo.CurrentCulture, RetFlo)
    Return RetFlo
  End Function

  <Extension()> Public Function ToInteger(PrcStr As String) As Integer
    If Not String.IsNullOrEmpty(PrcStr) Then
      ' The "." is removed too, so "12.7" becomes "127" and returns 127, with no rounding. Values
      ' beyond Int32 make Convert throw.
      PrcStr = Regex.Replace(PrcStr, "[^-0-9]", "")
      Return Convert.ToInt32(PrcStr, CultureInfo.CurrentCulture)
    End If

    Return 0
  End Function

  ''' <summary>
  ''' Only the first record is read. TextFieldParser keeps a quoted field containing the delimiter
  ''' as one field, so a,"b,c",d gives a, b,c and d.
  ''' </summary>
  Public Function ToList(PrcStr As String, Optional SplChr As String = ",") As List(Of String)
    Using PrcPar As New FileIO.TextFieldParser(New StringReader(PrcStr))
      With PrcPar
        .Delimiters = {SplChr}
        Return New List(Of String)(PrcPar.ReadFields())
      End With
    End Using
  End Function

  Public Function ToLong(PrcStr As String) As Long
    If Not String.IsNullOrEmpty(PrcStr) Then
      ' Works like ToInteger but returns an Int64, so "12.7" also becomes 127.
      PrcStr = Regex.Replace(PrcStr, "[^-0-9]", "")
      Return Convert.ToInt64(PrcStr, CultureInfo.CurrentCulture)
    End If

    Return 0
  End Function

  <Extension()> Public Function ToSingle(PrcStr As String) As Single
    If Not String.IsNullOrEmpty(PrcStr) Then
      PrcStr = Regex.Replace(PrcStr, "[^-0-9.]", "")
      ' Parses as a Double and then narrows to Single, so precision beyond Single is lost.
      Return CSng(Convert.ToDouble(PrcStr, CultureInfo.CurrentCulture))
    End If

    Return 0
  End Function

  ''' <summary>
  ''' Returns a grade in percent. Text with "°" passes the number through Deg2Rad and takes its
  ''' tangent times 100. Text "a:b" gives b/a × 100, so "4:1" gives 25. Text with "%", or a plain
  ''' number, is taken as a percentage already.
  ''' </summary>
  <Extension()> Public Function ToSlope(PrcStr As String) As Single
    Dim RetFlo As Double = 0

    If PrcStr.Contains("°") Then
      RetFlo = Math.Tan(Deg2Rad(ToDouble(PrcStr.Replace("°", "")))) * 100
    ElseIf PrcStr.Contains(":") Then
      Dim PrcLst As List(Of String) = New List(Of String)(PrcStr.Split(CType(":", Char)))
      RetFlo = ToDouble(PrcLst(1)) / ToDouble(PrcLst(0)) * 100
    ElseIf PrcStr.Contains("%") Then
      RetFlo = ToDouble(PrcStr.Replace("%", ""))
    Else
      RetFlo = ToDouble(PrcStr)
    End If

    Return CType(RetFlo, Single)
  End Function

  ''' <summary>
  ''' Clamps instead of throwing. For example, ("abc", 1, 5) gives "bc", and a BegInd past the end
  ''' gives an empty string.
  ''' </summary>
  Public Function TrySubString(PrcStr As String, BegInd As Integer, GetLen As Integer) As String
    Dim RetStr As String = ""

    If IsValid(PrcStr) Then
      If PrcStr.Length >= BegInd + GetLen Then
        RetStr = PrcStr.Substring(BegInd, GetLen)
      ElseIf PrcStr.Length >= BegInd Then
        RetStr = PrcStr.Substring(BegInd)
      End If
    End If

    Return RetStr
  End Function

  ''' <summary>
  ''' Removes one pair of surrounding double quotes. For example, "x" in quotes gives x. Strings
  ''' that are not wrapped in quotes come back unchanged.
  ''' </summary>
  Public Function UnQuote(PrcStr As String) As String
    If PrcStr.StartsWith(Chr(34)) AndAlso PrcStr.EndsWith(Chr(34)) Then
      Return PrcStr.Substring(1, PrcStr.Length - 2)
    End If

    Return PrcStr
  End Function

  ''' <summary>
  ''' Counts non-overlapping, case-sensitive occurrences from how much shorter the string gets when
  ''' they are removed. For example, ("abcabc", "bc") gives (6 - 2) / 2 = 2.
  ''' </summary>
  Public Function WordOccurs(SrcStr As String, FndStr As String) As Integer
    Return CType((SrcStr.Length - SrcStr.Replace(FndStr, String.Empty).Length) / FndStr.Length, Integer)
  End Function

#Region "List"

  ''' <summary>
  ''' Adds ChkStr only when no entry matches it ignoring case, so the first spelling added is the
  ''' one kept.
  ''' </summary>
  Public Sub CheckAdd(ByRef WrkLst As List(Of String), ChkStr As String)
    Dim FndBol As Boolean = False
    Dim UseStr As String = ChkStr.ToUpper

    For Each CurStr As String In WrkLst
      If CurStr.ToUpper = UseStr Then
        FndBol = True
        Exit For
      End If
    Next

    If Not FndBol Then WrkLst.Add(ChkStr)
  End Sub

  ''' <summary>
  ''' When ChkUpp is set, the match ignores case. Otherwise List.Contains needs an exact match.
  ''' </summary>
  Public Function Contains(WrkLst As List(Of String), FndStr As String, ChkUpp As Boolean) As Boolean
    If ChkUpp Then
      Dim UseStr As String = FndStr.ToUpper

      For Each CurStr As String In WrkLst
        If CurStr.ToUpper() = UseStr Then Return True
      Next

      Return False
    End If

    Return WrkLst.Contains(FndStr)
  End Function

  ''' <summary>
  ''' Both lists are compared as upper-case copies. With All, every FndLst item must be present, so
  ''' an empty FndLst gives True. Otherwise one match is enough, and an empty FndLst gives False.
  ''' </summary>
  Public Function Contains(WrkLst As List(Of String), FndLst As List(Of String), MatTyp As EqualType) As Boolean
    Dim FndBol As Boolean = False

    Dim SrcLst As List(Of String) = ToUpper(WrkLst)
    Dim TgtLst As List(Of String) = ToUpper(FndLst)

    If MatTyp = EqualType.All Then
      For Each CurStr As String In TgtLst
        If Not SrcLst.Contains(CurStr) Then Return False
      Next

      Return True
    End If

    For Each CurStr As String In TgtLst
      If SrcLst.Contains(CurStr) Then
        FndBol = True
        Exit For
      End If
    Next

    Return FndBol
  End Function

  ''' <summary>
  ''' Returns an empty string when the list is empty, as Last does.
  ''' </summary>
  Public Function First(ByRef WrkLst As List(Of String)) As String
    If WrkLst.Count > 0 Then Return WrkLst(0)

    Return String.Empty
  End Function

  <Extension()> Public Function Joined(WrkLst As List(Of String), Optional SepStr As String = ",") As String
    Return Strings.Join(WrkLst.ToArray, SepStr)
  End Function

  Public Function Last(ByRef WrkLst As List(Of String)) As String
    If WrkLst.Count > 0 Then Return WrkLst(WrkLst.Count - 1)

    Return String.Empty
  End Function

  ''' <summary>
  ''' Without AllDup, an item is added only when WrkLst does not yet hold it, ignoring case. WrkLst
  ''' grows during the loop, so repeats inside AddLst are also added only once. With AllDup,
  ''' everything is appended.
  ''' </summary>
  Public Sub Merge(ByRef WrkLst As List(Of String), AddLst As List(Of String), Optional AllDup As Boolean = False)
    If AddLst.Count > 0 Then
      If Not AllDup Then
        For Each AddStr As String In AddLst
          If Not Contains(WrkLst, AddStr, True) Then WrkLst.Add(AddStr)
        Next
      Else
        WrkLst.AddRange(AddLst.ToArray)
      End If
    End If
  End Sub

  Public Sub RemoveAll(ByRef WrkLst As List(Of String), FndStr As String)
    FndStr = FndStr.ToUpper
    Dim RemLst As List(Of Integer) = New List(Of Integer)
    For Ind As Integer = 0 To WrkLst.Count - 1
      If WrkLst(Ind).ToUpper = FndStr Then RemLst.Add(Ind)
    Next

    ' The indexes were collected in ascending order. Removing from the highest index down keeps
    ' the lower indexes still to be removed from shifting.
    RemLst.Reverse()
    For Each OprInd As Integer In RemLst
      WrkLst.RemoveAt(OprInd)
    Next
  End Sub

  ''' <summary>
  ''' Returns a new list of trimmed items with case-insensitive duplicates dropped, keeping the
  ''' first spelling. WrkLst itself is not changed.
  ''' </summary>
  Public Function RemoveDups(ByRef WrkLst As List(Of String)) As List(Of String)
    Dim TmpLst As List(Of String) = New List(Of String)

    For Each TgtStr As String In WrkLst
      CheckAdd(TmpLst, TgtStr.Trim())
    Next

    Return TmpLst
  End Function

  ''' <summary>
  ''' Keeps only the items that do not start with BegStr, then refills the same list object.
  ''' </summary>
  Public Sub RemoveStarts(ByRef WrkLst As List(Of String), BegStr As String)
    Dim TmpLst As List(Of String) = New List(Of String)

    For Each CurStr As String In WrkLst
      If Not CurStr.StartsWith(BegStr) Then TmpLst.Add(CurStr)
    Next

    WrkLst.Clear()
    WrkLst.AddRange(TmpLst)
  End Sub

  ''' <summary>
  ''' Replaces only items whose whole text equals FndStr, ignoring case.
  ''' </summary>
  Public Sub ReplaceAll(ByRef WrkLst As List(Of String), FndStr As String, RepStr As String)
    FndStr = FndStr.ToUpper

    For Ind As Integer = 0 To WrkLst.Count - 1
      If WrkLst(Ind).ToUpper = FndStr Then WrkLst(Ind) = RepStr
    Next
  End Sub

  ''' <summary>
  ''' Sorts each item by a key. In the key, every run of digits is padded to eight digits, so
  ''' "Item2" sorts before "Item10" (keys ITEM00000002 and ITEM00000010). The added trailing space
  ''' makes a number at the end get written into the key. Items with equal keys keep their original
  ''' order through the index lists.
  ''' </summary>
  Public Sub SortNumericAlpha(ByRef WrkLst As List(Of String))
    If WrkLst.Count > 1 Then
      Dim TmpSbr As SortedDictionary(Of String, List(Of Integer)) = New SortedDictionary(Of String, List(Of Integer))

      For CurInd As Integer = 0 To WrkLst.Count - 1
        Dim ResStr As String = ""
        Dim NumStr As String = ""
        Dim InnFlg As Boolean = False

        Dim UseStr As String = WrkLst(CurInd).ToUpper + " "

        For Ind As Integer = 0 To UseStr.Length - 1
          Dim EncStr As String = UseStr.Substring(Ind, 1)

          If IsNumeric(EncStr) Then
            NumStr += EncStr
            InnFlg = True
          Else
            If InnFlg Then
              Dim DecStr As String = StrDup(10, "0") + NumStr
              ResStr += DecStr.Substring(DecStr.Length - 8)
              InnFlg = False
              NumStr = ""
            End If

            ResStr += EncStr
          End If
        Next

        ResStr = ResStr.Trim

        If Not TmpSbr.ContainsKey(ResStr) Then
          TmpSbr.Add(ResStr, New List(Of Integer))
        End If
        TmpSbr(ResStr).Add(CurInd)
      Next

      Dim SrtLst As List(Of String) = New List(Of String)
      For Each CurVal As KeyValuePair(Of String, List(Of Integer)) In TmpSbr
        For Each SrtInd As Integer In CurVal.Value
          SrtLst.Add(WrkLst(SrtInd))
        Next
      Next

      ' Assigns a new list to the caller's variable through ByRef. Other references to the old
      ' list still see it unsorted.
      WrkLst = SrtLst
    End If
  End Sub

  ''' <summary>
  ''' Overwrites OutFil using Encoding.Default, one line per item. It always returns True when it
  ''' finishes, and write errors propagate as exceptions.
  ''' </summary>
  Public Function SaveFile(WrkLst As List(Of String), OutFil As String) As Boolean
    Using TxtStm As StreamWriter = New StreamWriter(OutFil, False, System.Text.Encoding.Default)
      For Each OneTxt As String In WrkLst
        TxtStm.WriteLine(OneTxt)
      Next

      TxtStm.Close()
    End Using

    Return True
  End Function

  ''' <summary>
  ''' Sorts a copy with the default string comparer and leaves WrkLst unchanged.
  ''' </summary>
  Public Function Sorted(WrkLst As List(Of String)) As List(Of String)
    Dim HldLst As List(Of String) = New List(Of String)
    HldLst.AddRange(WrkLst.ToArray)
    HldLst.Sort()

    Return HldLst
  End Function

  Public Function Trimmed(ByRef WrkLst As List(Of String)) As List(Of String)
    Dim HldLst As List(Of String) = New List(Of String)

    For Each OneStr As String In WrkLst
      HldLst.Add(OneStr.Trim())
    Next

    Return HldLst
  End Function

  ''' <summary>
  ''' Each distinct item becomes a key with DefStr as its value. Later exact duplicates are skipped.
  ''' </summary>
  Public Function ToDictionary(WrkLst As List(Of String), Optional DefStr As String = "") As Dictionary(Of String, String)
    Dim RetDir As Dictionary(Of String, String) = New Dictionary(Of String, String)

    For Each OneStr As String In WrkLst
      If Not RetDir.ContainsKey(OneStr) Then RetDir.Add(OneStr, DefStr)
    Next

    Return RetDir
  End Function

  Public Function ToDouble(ByRef WrkLst As List(Of String)) As List(Of Double)
    Dim RetDbl As List(Of Double) = New List(Of Double)

    For Each OneStr As String In WrkLst
      RetDbl.Add(ToDouble(OneStr.Trim))
    Next

    Return RetDbl
  End Function

  Public Function ToUpper(ByRef WrkLst As List(Of String)) As List(Of String)
    Dim RetLst As List(Of String) = New List(Of String)

    For Each OneStr As String In WrkLst
      RetLst.Add(OneStr.ToUpper())
    Next

    Return RetLst
  End Function

#End Region

  ''' <summary>
  ''' Maps a name, ignoring case, to the CaseMethod numbers 1–4. Unknown names give 0, and ToCase
  ''' returns the text unchanged for 0.
  ''' </summary>
  Public Function CaseString(CasNam As String) As Integer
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

#End Region

End Module
