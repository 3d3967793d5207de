' Helpers for string dictionaries: copying keys, picking an entry by position, renaming,
' conditional adds and sets, merging, sorting, swapping keys with values, and saving to or loading
' from two text formats. The CSV format holds one key,value line per entry. The INI-style format
' holds an optional header line followed by alternating key and value lines. The readers add only
' missing keys, so entries already present win over the file. The writers replace the whole file
' but leave it untouched when the dictionary is empty.
Imports System.IO
Imports System.Text

Public Module SupGenDictionary

    Public Function KeyArray(ByVal PrcDic As IDictionary) As String()

        ' Returns a copy of the keys in enumeration order, so the caller can change the dictionary
        ' while walking the array.
        Return New List(Of String)(PrcDic.Keys).ToArray

    End Function

    Public Function KeyList(ByVal PrcDic As IDictionary) As List(Of String)

        Return New List(Of String)(PrcDic.Keys)

    End Function

    ''' <summary>
    ''' The loop calls MoveNext IndVal+1 times, so index 0 gives the first entry. The result is the
    ''' enumerator's current entry, which holds both key and value, not the value alone.
    ''' </summary>
    Public Function Record(ByVal PrcDic As IDictionary, ByVal IndVal As Integer) As Object

        Dim RetVal As Object
        Dim WrkEnu As IEnumerator

        'Pick a single record from a dictionary by the sort order (index) of that record.
        'The combination of KeyList and Record can be used to cycle through
        'a dictionary so the ordering can be changed without using KeyArray.

        WrkEnu = PrcDic.GetEnumerator

        For ItrCnt As Integer = 0 To IndVal
            WrkEnu.MoveNext()
        Next

        RetVal = WrkEnu.Current

        Return RetVal

    End Function

    Public Function Rename(ByVal PrcDic As IDictionary, ByVal OldKey As String, ByVal NewKey As String) As Boolean

        Dim RetVal As Boolean

        RetVal = False

        ' Returns False and changes nothing when OldKey is missing or NewKey is already taken.
        ' Otherwise the value is added under the new key before the old one is removed.
        If PrcDic.Contains(OldKey) AndAlso Not PrcDic.Contains(NewKey) Then

            PrcDic.Add(NewKey, PrcDic.Item(OldKey))
            PrcDic.Remove(OldKey)
            RetVal = True

        End If

        Return RetVal

    End Function

    Public Sub CheckAdd(ByVal PrcDic As Dictionary(Of String, String), ByVal KeyStr As String, ByVal ValStr As String)

        'Adds a key and value pair if the unique key does not already exist in the dictionary.

        If Not PrcDic.ContainsKey(KeyStr) Then
            PrcDic.Add(KeyStr, ValStr)
        End If

    End Sub

    Public Sub ClearValues(ByVal PrcDic As Dictionary(Of String, String))

        'Clear all values in a Dictionary to a zero length string without
        'changing the Keys.

        For Each SetKey As String In KeyList(PrcDic)
            ' Loops over a copied key list, so the loop never enumerates the dictionary it is
            ' writing to.
            PrcDic(SetKey) = ""
        Next

    End Sub

    Public Sub Merge(ByRef PrcDic As Dictionary(Of String, String), ByRef MrgDic As Dictionary(Of String, String), Optional ByVal UppKey As Boolean = False)

        Dim TmpKey As String
        Dim TmpVal As String

        For Each SeaScr As KeyValuePair(Of String, String) In MrgDic

            ' With UppKey, keys are uppercased before lookup, so "name" and "NAME" in MrgDic land
            ' on the same key. The later one replaces the earlier only when IsInvalid rejects the
            ' earlier value.
            TmpKey = CStr(IIf(Not UppKey, SeaScr.Key, SeaScr.Key.ToUpper))
            TmpVal = SeaScr.Value

            If Not PrcDic.ContainsKey(TmpKey) Then
                'Key does not exist, add key and value.
                PrcDic.Add(TmpKey, TmpVal)
            ElseIf PrcDic.ContainsKey(TmpKey) AndAlso IsInvalid(PrcDic(TmpKey)) Then 'GenStrings.IsInvalid
                'Key does exists, value is invalid, set value to try value.
                PrcDic(TmpKey) = TmpVal
            End If

        Next

    End Sub

    Public Sub ReadCsvFile(ByVal PrcDic As Dictionary(Of String, String), ByVal FilNam As String, Optional ByVal ConUpp As Boolean = False)

        'Only add keys that do not exist...

        Dim WrkLst As List(Of String)
        Dim WrkLin As String

        If File.Exists(FilNam) Then

            Using SrcTxt As New StreamReader(FilNam, System.Text.Encoding.Default)

                While SrcTxt.Peek >= 0

                    WrkLst = New List(Of String)

                    ' ConUpp uppercases the whole line, values as well as keys.
                    If ConUpp Then
                        WrkLin = SrcTxt.ReadLine.ToUpper
                    Else
                        WrkLin = SrcTxt.ReadLine
                    End If

                    ' Each line must contain a comma. Otherwise Item(1) throws
                    ' ArgumentOutOfRangeException. Fields after the second are ignored, so a
                    ' written line "k,a,b" reads back as key k with value a.
                    WrkLst.AddRange(WrkLin.Split(","))

                    If Not PrcDic.ContainsKey(WrkLst.Item(0)) Then
                        PrcDic.Add(WrkLst.Item(0), WrkLst.Item(1))
                    End If

                End While

                SrcTxt.Close()

            End Using

        End If

    End Sub

    Public Sub ReadIniFile(ByVal PrcDic As Dictionary(Of String, String), ByVal FilNam As String, ByVal ReqHdr As String)

        'Only add keys that do not exist...

        Dim NamStr As String
        Dim TypStr As String

        If File.Exists(FilNam) Then

            Using SrcTxt As New StreamReader(FilNam, System.Text.Encoding.Default)

                ' The first line must equal ReqHdr, ignoring case, or nothing is read. A file
                ' written without a header reads back only if its first key happens to match
                ' ReqHdr.
                If Not SrcTxt.EndOfStream AndAlso SrcTxt.ReadLine.ToUpper.Equals(ReqHdr.ToUpper) Then

                    Do Until SrcTxt.EndOfStream

                        NamStr = SrcTxt.ReadLine
                        ' Lines are taken in pairs. With a trailing unpaired name, ReadLine
                        ' returns Nothing at the end, and the name is added with a Nothing value.
                        TypStr = SrcTxt.ReadLine

                        If Not PrcDic.ContainsKey(NamStr) Then
                            PrcDic.Add(NamStr, TypStr)
                        End If

                    Loop

                End If

                SrcTxt.Close()

            End Using

        End If

    End Sub

    Public Sub Sort(ByRef PrcDic As Dictionary(Of String, String))

        Dim SrtLst As List(Of String)
        Dim TmpDic As Dictionary(Of String, String)

        SrtLst = New List(Of String)
        For Each SeaScr As KeyValuePair(Of String, String) In PrcDic
            SrtLst.Add(SeaScr.Key)
        Next
        ' The order comes from SortNumericAlpha. Clearing and re-adding keeps the caller's
        ' instance while its entries are added back in that order.
        SortNumericAlpha(SrtLst)
        TmpDic = New Dictionary(Of String, String)
        For Each SetKey As String In SrtLst
            TmpDic.Add(SetKey, PrcDic(SetKey))
        Next
        PrcDic.Clear()
        For Each SeaScr As KeyValuePair(Of String, String) In TmpDic
            PrcDic.Add(SeaScr.Key, SeaScr.Value)
        Next
        TmpDic.Clear()

    End Sub

    Public Function Swapped(ByVal SrcDic As Dictionary(Of String, String)) As Dictionary(Of String, String)

        Dim SwpDic As Dictionary(Of String, String)

        SwpDic = New Dictionary(Of String, String)

        For Each SeaScr As KeyValuePair(Of String, String) In SrcDic

            ' When several keys share a value, the first one enumerated wins. For example, {a:1,
            ' b:1} becomes {1:a}. A Nothing value makes ContainsKey throw.
            If Not SwpDic.ContainsKey(SeaScr.Value) Then
                SwpDic.Add(SeaScr.Value, SeaScr.Key)
            End If

        Next

        Return SwpDic

    End Function

    ''' <summary>
    ''' Behaves like CheckAdd: an existing key keeps its value.
    ''' </summary>
    Public Sub TryAddValue(ByVal PrcDic As Dictionary(Of String, String), ByVal AddKey As String, ByVal AddVal As String)

        If Not PrcDic.ContainsKey(AddKey) Then
            PrcDic.Add(AddKey, AddVal)
        End If

    End Sub

    Public Function TryGetValue(ByVal PrcDic As Dictionary(Of String, String), ByVal FndKey As String, Optional ByVal DefRet As String = "") As String

        Dim RetVal As String

        RetVal = DefRet

        If PrcDic.ContainsKey(FndKey) Then
            RetVal = PrcDic.Item(FndKey)
        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Adds the key or overwrites its value. Both arguments are converted to String with CType
    ''' first.
    ''' </summary>
    Public Sub TrySetValue(ByVal PrcDic As Dictionary(Of String, String), ByVal KeyNam As Object, ByVal SetVal As Object)

        If Not PrcDic.ContainsKey(CType(KeyNam, String)) Then
            PrcDic.Add(CType(KeyNam, String), CType(SetVal, String))
        Else
            PrcDic.Item(CType(KeyNam, String)) = CType(SetVal, String)
        End If

    End Sub

    Public Sub WriteCsvFile(ByVal PrcDic As Dictionary(Of String, String), ByVal FilNam As String)

        ' An empty dictionary leaves any existing file as it is, rather than deleting it. Values
        ' containing commas don't survive a round trip through ReadCsvFile.
        If PrcDic.Count > 0 Then

            'Overwrite target file every time.
            File.Delete(FilNam)
            Using TarTxt As New StreamWriter(FilNam, False, Encoding.Default)
                For Each SeaScr As KeyValuePair(Of String, String) In PrcDic
                    TarTxt.WriteLine(String.Format("{0},{1}", SeaScr.Key, SeaScr.Value))
                Next
                TarTxt.Close()
            End Using

        End If

    End Sub

    Public Sub WriteIniFile(ByVal PrcDic As Dictionary(Of String, String), ByVal FilNam As String, ByVal ReqHdr As String)

        If PrcDic.Count > 0 Then

            'Overwrite target file every time.
            File.Delete(FilNam)
            Using TarTxt As New StreamWriter(FilNam, False, Encoding.Default)
                ' The header is written only when IsValid accepts it. ReadIniFile needs that
                ' header to read anything back.
                If IsValid(ReqHdr) Then TarTxt.WriteLine(ReqHdr)
                For Each SeaScr As KeyValuePair(Of String, String) In PrcDic
                    TarTxt.WriteLine(SeaScr.Key)
                    TarTxt.WriteLine(SeaScr.Value)
                Next
                TarTxt.Close()
            End Using

        End If

    End Sub

    Public Function ToDictionary(ByVal PrcDic As SortedDictionary(Of String, String)) As Dictionary(Of String, String)

        Dim RetDic As Dictionary(Of String, String)

        RetDic = New Dictionary(Of String, String)
        ' SortedDictionary enumerates in key order, so the new dictionary receives its entries in
        ' that order.
        For Each SeaScr As KeyValuePair(Of String, String) In PrcDic
            RetDic.Add(SeaScr.Key, SeaScr.Value)
        Next

        Return RetDic

    End Function

End Module
