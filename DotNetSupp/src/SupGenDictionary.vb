Option Explicit On
Option Infer Off

Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports System.Text

Public Module SupGenDictionary

	'ADD: 06/02/2015

	Public Function KeyArray(ByVal PrcDic As IDictionary) As String() 
	' Description: Push key names into array
	'    Arguments: (S) Sorted dictionary
	'      Outputs: (F) (Strings) Key names array
	'        Calls: List.ToArray
	'      Created: 09/12/2012
		Return (New List(Of String)(PrcDic.Keys)).ToArray 
	End Function ' SupGenDictionary.KeyArray

	''' <summary>
	''' PrcDic.Keys must also be a collection of String, as with Dictionary(Of String, ...).
	''' Otherwise the conversion for the List constructor throws.
	''' </summary>
	Public Function KeyList(ByVal PrcDic As IDictionary) As List(Of String)
	' Description: Push key names into LIst
	'    Arguments: (S) Dictionary
	'      Outputs: (F) (Strings) List
	'        Calls: List
	'      Created: 10/14/2014
		Return New List(Of String)(PrcDic.Keys)
	
	End Function ' SupGenDictionary.KeyList

	''' <summary>
	''' Walks from the first entry on every call. IndVal 0 is the first entry, and Current is a
	''' DictionaryEntry. A negative or too large index makes Current throw.
	''' </summary>
	Public Function Record(ByVal PrcDic As IDictionary, 
									ByVal IndVal As Integer) As Object
	' Description: Recall entry by index
	'    Arguments: (S) Dictionary
	'				:	(S) Index
	'      Outputs: 
	'        Calls: 
	'      Created: 10/06/2009
		Dim DicEnu As IEnumerator
			DicEnu = PrcDic.GetEnumerator
			For CurPos As Integer = 0 To IndVal
				DicEnu.MoveNext()
			Next ' CurPos
			Return DicEnu.Current

	End Function ' SupGenDictionary.Record

    Public Function Rename(ByVal PrcDic As IDictionary, 
									ByVal OldKey As String, 
                                    ByVal NewKey As String) As Boolean
    ' Description: Rename dictionary key
    '    Arguments: (S) PrcDic
    '				:	(S) Old key
    '				:	(S) New key
    '      Outputs: (F) (Boolean)
    '        Calls: 
    '      Created: 08/23/2007
	Dim RenSuc As Boolean
		RenSuc = False
		' Returns False and leaves the dictionary unchanged when OldKey is missing or NewKey is
		' taken. Adding before removing keeps the value if Add throws.
		If PrcDic.Contains(OldKey) AndAlso
			Not PrcDic.Contains(NewKey) Then
				PrcDic.Add(NewKey, PrcDic(OldKey))
				PrcDic.Remove(OldKey)
				RenSuc = True
		End If
		Return RenSuc 
	End Function ' SupGenDictionary.Rename

    ''' <summary>
    ''' The first value for a key wins. Later duplicates are dropped silently.
    ''' </summary>
    Sub CheckAdd(ByVal PrcDic As Generic.Dictionary(Of String, String), ByVal KeyStr As String, ByVal ValStr As String)
        'Purpose: check key to be add to dictionary in case
        'if the key is already existed.
        'Arguments: (S) String Dictionary, Ex: Dictionary(Of String,String)
        '       :   (s) Key String variable
        '       :   (s) Value String variable
        'Outputs: (S)
        'Created: 05/28/2006
        If Not PrcDic.ContainsKey(KeyStr) Then
            PrcDic.Add(KeyStr, ValStr)
        End If
    End Sub


    Sub ClearValues(ByVal PrcDic As Generic.Dictionary(Of String, String))
        'Purpose: Sets the value of every item in the Dictionary to an empty String.
        'Arguments: (s) String Dictionary Ex: Generic.Dictionary(Of String, String)
        'Calls: (s)KeyList which convert the key/values pair to list.
        'Outputs: (s)
        'Created: 08/16/2006
        Dim KeyStr As String
        ' Iterates a copy of the keys, because assigning values while enumerating the dictionary
        ' itself would throw.
        For Each KeyStr In KeyList(PrcDic) 'Provides the list of keys from the dictionar
            PrcDic(KeyStr) = ""
        Next
    End Sub

    ''' <summary>
    ''' An existing key keeps its value unless IsInvalid rejects it, in which case the MrgDic value
    ''' replaces it. With UppKey, keys differing only in case collapse into one.
    ''' </summary>
    Sub Merge _
    (ByRef PrcDic As Generic.Dictionary(Of String, String),
    ByRef MrgDic As Generic.Dictionary(Of String, String),
    Optional ByVal UppKey As Boolean = False)
        'Purpose: Merge the pairs of one dictionary into another
        'Arguments: (S)
        'Outputs: (S)
        'Created: 06/23/2010.  VB6 Ver 1.0.1004.0
        'Comments:
        'Create a new string dictionary key and value variables
        'Move each pair in the structure
        Dim StrDicKey As String
        Dim StrDicVal As String

        For Each KevVal As KeyValuePair(Of String, String) In MrgDic
            StrDicKey = CStr(IIf(Not UppKey, KevVal.Key, KevVal.Key.ToUpper))
            StrDicVal = KevVal.Value

            If Not PrcDic.ContainsKey(StrDicKey) Then
                PrcDic.Add(StrDicKey, StrDicVal)
            ElseIf PrcDic.ContainsKey(StrDicKey) AndAlso
            IsInvalid(PrcDic.Item(StrDicKey)) Then
                PrcDic.Item(StrDicKey) = StrDicVal
            End If

        Next KevVal
    End Sub

    ''' <summary>
    ''' Each line is split on every comma. Only the first two fields are used, there is no quoting,
    ''' and a line without a comma throws. ConUpp uppercases values as well as keys. A missing file
    ''' adds nothing.
    ''' </summary>
    Sub ReadCsvFile(ByVal PrcDic As Generic.Dictionary(Of String, String), ByVal FilNam As String, Optional ByVal ConUpp As Boolean = False)
        'Purpose: Reads from the specified file,
        'going until reaching the end of the file.
        'Arguments:
        'Outputs: (S)
        Dim StrLst As New Generic.List(Of String)
        If File.Exists(FilNam) Then
            ' Encoding.Default is the system ANSI code page, the same one WriteCsvFile writes
            ' with.
            Using Redcsv As New StreamReader(FilNam, System.Text.Encoding.Default)
                While Redcsv.Peek >= 0
                    'Begin Read from File to Dic ...
                    StrLst = New Generic.List(Of String)
                    If ConUpp Then
                        StrLst.AddRange(Redcsv.ReadLine.ToUpper.Split(","c))
                    Else
                        StrLst.AddRange(Redcsv.ReadLine.Split(","c))
                    End If
                    'End Read from File to Dic ...
                    If Not PrcDic.ContainsKey(StrLst(0)) Then
                        PrcDic.Add(StrLst(0), StrLst(1))
                    End If
                End While
                Redcsv.Close()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Layout is a header line, then alternating key and value lines. The header match ignores
    ''' case. A wrong header adds nothing.
    ''' </summary>
    Sub ReadIniFile(ByVal PrcDic As Generic.Dictionary(Of String, String), 
		ByVal FilNam As String, 
		ByVal ReqHdr As String)
    'Purpose: Reads from the specified file,
    'going until reaching the end of the file.
    'The first line is a header.  This method checks
    'for the proper header (we don't want to read the wrong type of file into
    'the dictionary).
    'Arguments: (S) String Dictionary
    '		:	(S) File name
    '		:	(S) Header key to check for, example: "[WordLiteralCorrection]"
    'Outputs: (S)
	'        Calls: Dictionary.ContainsKey
	'      Created: 06/24/2010, Ver 3.1.1004.0
    If File.Exists(FilNam) Then
        Using ResIni As New StreamReader(FilNam, System.Text.Encoding.Default)
            Dim HdrLin As String = ResIni.ReadLine()
            If HdrLin IsNot Nothing AndAlso HdrLin.ToUpper().Equals(ReqHdr.ToUpper) Then
                ' EndOfStream is tested before each key line, so a file with only the header adds
                ' nothing.
                Do While Not ResIni.EndOfStream
                    Dim FilKey As String = ResIni.ReadLine()
                    Dim FilVal As String = ResIni.ReadLine()
                    If Not PrcDic.ContainsKey(FilKey) Then
                        PrcDic.Add(FilKey, FilVal)
                    End If
                Loop
            End If
            ResIni.Close()
        End Using
    End If
    End Sub

    ''' <summary>
    ''' Refills the caller's own instance, so other references to it see the new order when they
    ''' enumerate it.
    ''' </summary>
    Sub Sort(ByRef PrcDic As Generic.Dictionary(Of String, String))
    Dim TmpDic As Generic.Dictionary(Of String, String)
    Dim LstOut As Generic.List(Of String)
    Dim KyvKey As KeyValuePair(Of String, String)
    Dim DicKey As String
    Dim KyvVal As KeyValuePair(Of String, String)

		LstOut = New Generic.List(Of String)

		'Fill the sorted list

		For Each KyvKey In PrcDic
			LstOut.Add(KyvKey.Key)
		Next KyvKey

        'Sort the list
        SortNumericAlpha(LstOut)

		TmpDic = New Generic.Dictionary(Of String, String)

        For Each DicKey In LstOut
            TmpDic.Add(DicKey, PrcDic(DicKey))
        Next DicKey

		' Values were copied into TmpDic first because PrcDic is emptied here.
		PrcDic.Clear()
		For Each KyvVal In TmpDic
			PrcDic.Add (KyvVal.Key, KyvVal.Value) 
		Next KyvVal
		
		TmpDic.Clear()

    End Sub

    ''' <summary>
    ''' When values repeat, the first key seen is kept. A Nothing value makes ContainsKey throw.
    ''' </summary>
    Function Swapped(ByVal SrcDic As Generic.Dictionary(Of String, String)) As Generic.Dictionary(Of String, String)
    'Purpose: Swap key/value pairs
    'Arguments: (S) SrcDic
    'Outputs: (S) DstDic
    'Created: 07/06/2009.  VB6 Ver 1.0.9907.0

        Swapped = New Generic.Dictionary(Of String, String)
        For Each kyvKey As KeyValuePair(Of String, String) In SrcDic
            If Not Swapped.ContainsKey(kyvKey.Value) Then
                Swapped.Add(kyvKey.Value, kyvKey.Key)
            End If
        Next kyvKey

    End Function ' Swapped

    ''' <summary>
    ''' Never overwrites an existing value. Use TrySetValue to replace one.
    ''' </summary>
    Sub TryAddValue(ByVal PrcDic As Generic.Dictionary(Of String, String), ByVal AddKey As String, ByVal AddVal As String)
        'Purpose: Try if the value is already existed before adding
        'a new dictionary
        'Arguments: (S) Dictionary of String
        '                (S) String variable
        'Created: 02/04/2006
        'Last Modified: 02/14/2010
        'Comments: According to VS 2008 Help
        'If the dictionary already contains the specified key, an exception is thrown.

        If Not PrcDic.ContainsKey(AddKey) Then
            PrcDic.Add(AddKey, AddVal)
        End If

    End Sub

    Function TryGetValue(ByVal PrcDic As Generic.Dictionary(Of String, String), ByVal FndKey As String, Optional ByVal DefRet As String = "") As String
        'Purpose: try to get the values in the dictionary
        'Arguments: (S) Dictionary
        'Inputs:    (S) Key to retrieve
        '           (S) The default return value is empty string
        'Outputs: (S) Value from dictionary
        'Created: 01/24/2006, 10/23/2013
        'Last modified: 12/25/2013

        TryGetValue = DefRet
        ' A key stored with an empty value cannot be told apart from a missing key when DefRet is
        ' left as "".
        If PrcDic.ContainsKey(FndKey) Then
            TryGetValue = PrcDic(FndKey)
        End If

    End Function

    ''' <summary>
    ''' Adds the key when missing, otherwise overwrites its value.
    ''' </summary>
    Sub TrySetValue(ByVal PrcDic As Generic.Dictionary(Of String, String), ByVal KeyNam As String, SetVal As String)
    'Purpose: sets the value for a given key. >> Try to Set a value in a Dictionary
    'Arguments: (S)
    'Outputs: (S)
    'Method: VB2008
    'Created: 03/04/2005, 12/19/2013 Rev
        If Not PrcDic.ContainsKey(KeyNam) Then
            PrcDic.Add(KeyNam, SetVal)
        Else
            PrcDic.Item(KeyNam) = SetVal
        End If
    End Sub

	Sub WriteCsvFile(ByVal PrcDic As Generic.Dictionary(Of String, String), ByVal FilNam As String)  
	' Description: Writes the file as a CSV from the specified output.
	'    Arguments: (S) PrcDic
	'				:	(S) FilNam
	'      Outputs: (S)
	'        Calls: File.Delete, StreamWriter.Close, shared
		If PrcDic.Count > 0 Then
			File.Delete(FilNam)
			Using Wrtcsv As New StreamWriter(FilNam, False, Encoding.Default)
				For Each kyvKey As KeyValuePair(Of String, String) In PrcDic
					Wrtcsv.WriteLine(String.Format("{0},{1}", kyvKey.Key,kyvKey.Value))
				Next kyvKey
				Wrtcsv.Close()
			End Using
		End If

    End Sub

    Sub WriteIniFile(ByVal PrcDic As Generic.Dictionary(Of String, String),
    ByVal FilNam As String, ByVal ReqHdr As String)
    'Purpose: Writes the dictionary to the specified file, header first.
    'Arguments: (S) String Dictionary
    '		:	(S) File name
    '		:	(S) Header key to write, example: "[WordLiteralCorrection]"
    'Outputs: (S)
    'Created: 06/18/1997, VB3
    'Modified: 04/24/2006

    If PrcDic.Count > 0 Then
        File.Delete(FilNam)
        Using WriIni As New StreamWriter(FilNam, False, System.Text.Encoding.Default)
            ' Without a valid header, ReadIniFile would take the first key as the header.
            If GenStrings.IsValid(ReqHdr) Then
                WriIni.WriteLine(ReqHdr)
            End If
            For Each kyvKey As KeyValuePair(Of String, String) In PrcDic

                ' Each pair takes two lines, so a line break inside a key or value shifts every
                ' later pairing.
                WriIni.WriteLine(kyvKey.Key)
                WriIni.WriteLine(kyvKey.Value)

            Next kyvKey
            WriIni.close()
        End Using
    End If
    End Sub

    Function ToDictionary(ByVal PrcDic As SortedDictionary(Of String, String)) As Generic.Dictionary(Of String, String)
    'Purpose: Convert SortedDictionary to Dictionary 
    'Arguments: (S) PrcDic
    'Outputs: (S)
    'Created: 06/02/2015

        ToDictionary = New Generic.Dictionary(Of String, String) 

        ' Filled in the sorted order of the source.
        For Each kyvKey As KeyValuePair(Of String, String) In PrcDic
            ToDictionary.Add(kyvKey.Key,kyvKey.Value) 
        Next kyvKey

    End Function ' ToDictionary

End Module
