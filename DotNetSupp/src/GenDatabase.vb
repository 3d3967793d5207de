Imports System.Data.OleDb
Imports System.IO
Imports System.Text

''' <summary>
''' All DBF reading shares one open file and its header and field table. DbfOpenRead must succeed
''' before DbfGetDic or DbfGetRec, and a second open replaces the first handle.
''' </summary>
Public Module GenDatabase
  Private FilHnd As Integer
  Private NumFds As Integer
  Private FilHdr As dBHeader
  Private FldRec() As dBFields

  ''' <summary>
  ''' This layout is 1 + 3 + 4 + 2 + 2 + 20 = 32 bytes, matching the dBase file header read in one
  ''' FileGet.
  ''' </summary>
  Private Structure dBHeader
    <VBFixedString(1)> Public FilVer As String
    <VBFixedString(3)> Public LstUpd As String
    Public NumRec As Integer
    Public HdrByt As Short
    Public RecByt As Short
    <VBFixedString(20)> Public FldTrs As String
  End Structure

  ''' <summary>
  ''' This layout is 11 + 1 + 4 + 1 + 1 + 14 = 32 bytes, one dBase field descriptor. FldLen and
  ''' DecCnt each hold one byte.
  ''' </summary>
  Private Structure dBFields
    <VBFixedString(11)> Public FldNam As String
    <VBFixedString(1)> Public FldTyp As String
    <VBFixedString(4)> Public DatAdd As String
    <VBFixedString(1)> Public FldLen As String
    <VBFixedString(1)> Public DecCnt As String
    <VBFixedString(14)> Public FldTrs As String
  End Structure

  Private ChrEnc As String
  ''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Opens a DBF file for reading. Returns false if it cant find the file. It also fills out the FldArr
  ''' list and the NumRec, telling how many records there are.
  ''' </summary>
  ''' <param name="FilNam">Name of the DBF file.</param>
  ''' <param name="FldArr">Array of Column names in the DBF file.</param>
  ''' <param name="NumRec">Number of records in the DBF file.</param>
  ''' <returns>Boolean result. Returns False of the file was not opened.</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbfOpenRead(ByVal FilNam As String, ByRef FldArr() As String, ByRef NumRec As Long) As Boolean
    Dim RtnVal As Boolean = False
    ' A missing file returns False without opening a handle.
    If IO.File.Exists(FilNam) Then
      FilHnd = FreeFile()
      FileOpen(FilHnd, FilNam, OpenMode.Binary, OpenAccess.Read)
      FileGet(FilHnd, FilHdr)
      ' Only version bytes 3 and 131 are accepted. Otherwise the handle is closed again and
      ' False is returned.
      If FilHdr.FilVer = Chr(3) Or FilHdr.FilVer = Chr(131) Then
        ' HdrByt covers the 32-byte file header, 32 bytes per field descriptor and one
        ' terminator byte, so integer division drops the terminator. Example: 3 fields give 32 +
        ' 96 + 1 = 129, and 129 \ 32 - 1 = 3.
        NumFds = FilHdr.HdrByt \ 32 - 1
        NumRec = FilHdr.NumRec
        ReDim FldArr(0 To NumFds - 1)
        ReDim FldRec(0 To NumFds - 1)
        For I As Integer = 1 To NumFds
          FileGet(FilHnd, FldRec(I - 1), 32 * I + 1)
          FldArr(I - 1) = GenStrings.StripTerminator(FldRec(I - 1).FldNam)
        Next
        RtnVal = True
      Else
        FileClose(FilHnd)
      End If
    End If
    Return RtnVal
  End Function
  '''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Gets a dictionary for a single record for the DBF file.
  ''' </summary>
  ''' <param name="RecNum">The record number being looked at.</param>
  ''' <returns>Dictionary (of string, string) with Column name and value.</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbfGetDic(ByVal RecNum As Long) As Dictionary(Of String, String)
    Dim RetDic As New Dictionary(Of String, String)
    ' Records are 1-based and FileGet positions are 1-based, hence the -1 and +1. Example:
    ' HdrByt 129, RecByt 50, record 3 gives 129 + 100 + 1 = 230.
    Dim Pos As Long = FilHdr.HdrByt + FilHdr.RecByt * (RecNum - 1) + 1
    Seek(FilHnd, Pos)
    ' The buffer is sized to RecByt so exactly one record is read.
    Dim RecDat As String = StrDup(FilHdr.RecByt, " ")
    FileGet(FilHnd, RecDat, , False)
    ' Byte 1 of every record is the deletion flag, so field data starts at position 2 (index 1
    ' in Substring).
    Dim SrtPos As Short = 2
    For FldNum As Short = 0 To NumFds - 1
      Dim FldVal As String = ""
      Dim FldNam As String
      ' A record flagged "*" is deleted, and an empty dictionary is returned for it.
      If RecDat.StartsWith("*") = False Then
        FldNam = GenStrings.StripTerminator(FldRec(FldNum).FldNam)
        FldVal = RecDat.Substring(SrtPos - 1, Asc(FldRec(FldNum).FldLen)).Trim
        SrtPos = CShort(SrtPos + Asc(FldRec(FldNum).FldLen))
        ' When field names repeat, the first field's value is kept and later ones are dropped.
        If RetDic.ContainsKey(FldNam) = False Then RetDic.Add(FldNam, FldVal)
      End If
    Next
    Return RetDic
  End Function

  ''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' This gets a single record from the DBF and converts it to the data type for that column. So
  ''' all values are returned as a string but the string has the value of the column type. So it could
  ''' be a date, number, boolean, etc.
  ''' </summary>
  ''' <param name="RecNum">Record number to read</param>
  ''' <param name="ValArr">Array or fields filled out by this function.</param>
  ''' <returns>Boolean result and the data returned has to be decoded</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbfGetRec(ByVal RecNum As Long, ByRef ValArr() As String) As Boolean
    Dim StrVal As String, RecDat As String
    Dim DblVal As Double
    Dim RtnVal As Boolean = False
    ' ValArr is resized to the field count on every call.
    ReDim ValArr(0 To NumFds - 1)
    Dim Pos As Long = FilHdr.HdrByt + FilHdr.RecByt * (RecNum - 1) + 1 ''Add 1 because dbase starts at 1
    Seek(FilHnd, Pos)
    RecDat = StrDup(FilHdr.RecByt, " ")
    FileGet(FilHnd, RecDat, , False)
    Dim SrtPos As Short = 2
    For FldNum As Short = 0 To NumFds - 1
      ValArr(FldNum) = ""
      ' Deleted records leave every ValArr entry as an empty string, yet the function still
      ' returns True.
      If RecDat.StartsWith("*") = False Then
        StrVal = RecDat.Substring(SrtPos - 1, Asc(FldRec(FldNum).FldLen))
        Select Case FldRec(FldNum).FldTyp
          Case "D"   ''Date, i.e. 20030411
            ValArr(FldNum) = StrVal.Trim
          Case "C"    ''Character String
            ValArr(FldNum) = GenStrings.StripTerminator(StrVal)
          Case "F"   ''Floating
            ' The Double is stored in a String slot through implicit conversion, so its text
            ' follows the current culture.
            DblVal = Val(StrVal)
            ValArr(FldNum) = DblVal
          Case "N"   ''Number
            StrVal = StrVal.Trim
            ' When DecCnt is not a space, the value is divided by 10 to that count. Example:
            ' "12345" with DecCnt "2" gives 123.45.
            If FldRec(FldNum).DecCnt <> " " Then
              DblVal = Val(StrVal) / 10 ^ Val(FldRec(FldNum).DecCnt)
            Else
              DblVal = Val(StrVal)
            End If
            ValArr(FldNum) = DblVal
          Case "L"   ''Logical
            ValArr(FldNum) = False
            ' StrVal is not trimmed and the test is case-sensitive, so only an exact "T" or "Y"
            ' counts as True. Anything else, including "?", gives False.
            If StrVal = "T" Or StrVal = "Y" Then
              ValArr(FldNum) = True
            End If
          ' Memo values live outside the record and stay empty here, but the position still
          ' advances past their bytes.
          Case "M"   ''Memo, Stored in an external file
        End Select
        SrtPos = CShort(SrtPos + Asc(FldRec(FldNum).FldLen))
      End If
    Next
    RtnVal = True
    Return RtnVal
  End Function

  ''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Closes the DBF file open.
  ''' </summary>
  ''' <returns>Boolean result</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbfClose() As Boolean
    FileClose(FilHnd)
    Return True
  End Function

  ''' <summary>
  ''' This string is for a file dialog Filter, in description|pattern pairs. The first entry
  ''' matches every supported extension.
  ''' </summary>
  Public Function DbExtFilter() As String
    Dim FilStr As String = ""
    FilStr += "All Supported Formats|*.mdb;*.csv;*.dbf;*.xls|"
    FilStr += "Access Databases (*.mdb)|*.mdb|"
    FilStr += "Comma Delimited Ascii (*.csv)|*.csv|"
    FilStr += "dBase Flat Files (*.dbf)|*.dbf|"
    FilStr += "Excel Spreadsheets (*.xls)|*.xls"
    Return FilStr
  End Function

  '''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Gets all the data from specific table and file in DataTable format.
  ''' </summary>
  ''' <param name="FilNam">File name where the table is present.</param>
  ''' <param name="TblNam">Table name to be retrieved.</param>
  ''' <returns>DataTable filled in with data.</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbGetDataTable(ByVal FilNam As String, ByVal TblNam As String) As DataTable
    Dim RetTbl As New DataTable
    ' These temp names are fixed, so two calls running at the same time would share the same
    ' files.
    Dim XsdNam As String = Path.GetTempPath & "tempfile.xsd"
    Dim XmlNam As String = Path.GetTempPath & "tempfile.xml"
    Dim ExeNam As String = WriteHelperExe() ''This is the JET helper utility.
    ' File.Delete does not throw when the file is absent. Clearing old output means the Exists
    ' check below reflects only this run.
    IO.File.Delete(XsdNam)   ''Just in case it exists.
    IO.File.Delete(XmlNam)
    Using Proc As New System.Diagnostics.Process()
      With Proc
        .StartInfo.UseShellExecute = False
        .StartInfo.RedirectStandardOutput = True
        .StartInfo.CreateNoWindow = True
        .StartInfo.Arguments = "/GetDataTable " & GenStrings.InQuotes(FilNam, """") & " " & GenStrings.InQuotes(TblNam, """") & " " & GenStrings.InQuotes(XsdNam, """") & " " & GenStrings.InQuotes(XmlNam, """")
        .StartInfo.FileName = ExeNam
        .Start()
        ' This blocks with no timeout until the helper exits.
        .WaitForExit()
      End With
    End Using
    ' If the helper writes no schema, an empty DataTable is returned.
    If System.IO.File.Exists(XsdNam) Then
      RetTbl.ReadXmlSchema(XsdNam)
      RetTbl.ReadXml(XmlNam)
      IO.File.Delete(XsdNam)
      IO.File.Delete(XmlNam)
    End If
    DeleteHelperExe(ExeNam)
    Return RetTbl     'Return the table object and clean up.
  End Function
  ''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' This gets a list of columns from the table and file specified.
  ''' </summary>
  ''' <param name="FilNam">File name where the table is present.</param>
  ''' <param name="TblNam">Table name present in the file.</param>
  ''' <returns>List of strings with the column names.</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbGetFieldList(ByVal FilNam As String, ByVal TblNam As String) As List(Of String)
    Dim RetLst As New List(Of String)
    Dim StrVal As String
    Dim ExeNam As String = WriteHelperExe() ''This is the JET helper utility.
    Dim Proc As New System.Diagnostics.Process()
    With Proc
      .StartInfo.UseShellExecute = False
      .StartInfo.RedirectStandardOutput = True
      .StartInfo.CreateNoWindow = True
      .StartInfo.Arguments = "/GetFields " & GenStrings.InQuotes(FilNam, """") & " " & GenStrings.InQuotes(TblNam, """")
      .StartInfo.FileName = ExeNam
      .Start()
      StrVal = .StandardOutput.ReadToEnd
      .WaitForExit()
    End With
    Proc.Dispose()
    If GenStrings.IsValid(StrVal) Then
      ' The helper's output must end with CRLF. Only the final two characters are dropped.
      StrVal = StrVal.Substring(0, StrVal.Length - 2)  ''Remove the last CRLF
      Dim StrArr() As String = StrVal.Split(vbCrLf)
      For Each StrPtr As String In StrArr
        ' Split receives only the first character of vbCrLf, so each piece after the first
        ' begins with a stray LF, which is removed here.
        RetLst.Add(StrPtr.Replace(vbLf, ""))
      Next
    End If
    DeleteHelperExe(ExeNam)
    Return RetLst
  End Function
  '''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves a list of the table names present in the given file.
  ''' </summary>
  ''' <param name="FilNam">File name where to find the tables from.</param>
  ''' <returns>List of strings with the table names.</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbGetTableList(ByVal FilNam As String) As List(Of String)
    Dim RetLst As New List(Of String)
    Dim StrVal As String
    Dim ExeNam As String = WriteHelperExe() ''This is the JET helper utility.
    Dim Proc As New System.Diagnostics.Process()
    With Proc
      .StartInfo.UseShellExecute = False
      .StartInfo.RedirectStandardOutput = True
      .StartInfo.CreateNoWindow = True
      .StartInfo.Arguments = "/GetTables " & GenStrings.InQuotes(FilNam, """")
      .StartInfo.FileName = ExeNam
      .Start()
      StrVal = .StandardOutput.ReadToEnd
      .WaitForExit()
    End With
    Proc.Dispose()
    If GenStrings.IsValid(StrVal) Then
      StrVal = StrVal.Substring(0, StrVal.Length - 2)  ''Remove the last CRLF
      Dim StrArr() As String = StrVal.Split(vbCrLf)
      For Each StrPtr As String In StrArr
        RetLst.Add(StrPtr.Replace(vbLf, ""))
      Next
    End If
    DeleteHelperExe(ExeNam)
    Return RetLst
  End Function
  '''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Purges rows from a passed datatable if they are completely empty. Once the data is written back to the 
  ''' database or flat file it will create empty records.
  ''' </summary>
  ''' <param name="DatTbl">DataTable object to find empty rows on. The iteration will modify the rows directly.</param>
  Public Sub DbPurgeEmptyRows(ByRef DatTbl As DataTable)
    Dim LstNums As New List(Of Integer)
    For RcCnt As Integer = 0 To DatTbl.Rows.Count - 1
      Dim RowIsEmpty As Boolean = True
      For CmCnt As Integer = 0 To DatTbl.Columns.Count - 1
        ' DBNull.ToString returns an empty string, so null cells count as empty.
        If String.IsNullOrEmpty(DatTbl.Rows(RcCnt).Item(CmCnt).ToString) = False Then
          RowIsEmpty = False
          Exit For
        End If
      Next
      If RowIsEmpty Then LstNums.Add(RcCnt)
    Next
    ' Deleting from the highest index down keeps the remaining indexes valid. Delete on an added
    ' row removes it at once and shifts the later rows.
    LstNums.Reverse()
    For Each RcNum As Integer In LstNums
      DatTbl.Rows(RcNum).Delete()
    Next
  End Sub

  '''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Writes a datatable object to a file and or table passed as an argument. If there is an existing
  ''' table in the database, it will get deleted and replaced with the new data in the datatable.
  ''' </summary>
  ''' <param name="FilNam">File name to write the table to.</param>
  ''' <param name="TblNam">Name of the table within the data file to write or replace.</param>
  ''' <returns>Boolean result of the write.</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbPutDataTable(ByVal DatTbl As DataTable, ByVal FilNam As String, ByVal TblNam As String) As Boolean
    ' For dBase targets the caller's DataTable columns are renamed in place. Names over 10
    ' characters, names already used, and the reserved words are replaced. Both checks are
    ' case-insensitive.
    If Path.GetExtension(FilNam).ToUpper = ".DBF" Then
      Dim Cnter As Integer = 1
      Dim ColLst As New List(Of String)
      Dim ReserOleDbWords As New List(Of String)(New String() {"NAME", "SOURCE", "NATURAL"})
      For Each Col As DataColumn In DatTbl.Columns
        Dim NewNam As String = GenStrings.StripSpecial(Col.ColumnName, "")
        Dim Replace As Boolean = False
        If NewNam.Length > 10 Then
          Replace = True
        ElseIf ColLst.Contains(NewNam.ToUpper) Then
          Replace = True
        ElseIf ReserOleDbWords.Contains(NewNam.ToUpper) Then
          Replace = True
        ElseIf NewNam <> Col.ColumnName AndAlso DatTbl.Columns.Contains(NewNam) Then
          Replace = True
        End If
        If Replace Then
          ' Replacement names are always 10 characters, such as SUBST00001 for the first
          ' replacement and SUBST00002 for the next.
          NewNam = "SUBST" & Format(Cnter, "00000")
          Cnter += 1
        End If
        Col.ColumnName = NewNam
        ColLst.Add(NewNam.ToUpper)
      Next
      ColLst.Clear()
    End If
    Dim XsdNam As String = Path.GetTempPath & "tempfile.xsd"
    Dim XmlNam As String = Path.GetTempPath & "tempfile.xml"
    Dim ExeNam As String = WriteHelperExe() ''This is the JET helper utility.
    DatTbl.WriteXmlSchema(XsdNam)
    DatTbl.WriteXml(XmlNam)
    ' The return value depends on this delete. It is True only if the helper recreates the file,
    ' and the previous file is gone either way.
    IO.File.Delete(FilNam)   ''Just in case we are overwriting an existing target file.
    Using Proc As New System.Diagnostics.Process()
      With Proc
        .StartInfo.UseShellExecute = False
        .StartInfo.RedirectStandardOutput = True
        .StartInfo.CreateNoWindow = True
        .StartInfo.Arguments = "/PutDataTable " & GenStrings.InQuotes(XsdNam, """") & " " & GenStrings.InQuotes(XmlNam, """") & " " & GenStrings.InQuotes(FilNam, """") & " " & GenStrings.InQuotes(TblNam, """")
        ' Only this call sets the working directory, to the application folder.
        .StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        .StartInfo.FileName = ExeNam
        .Start()
        .WaitForExit()
      End With
    End Using
    ' Under a debugger the temp schema and data files stay in place.
    If System.Diagnostics.Debugger.IsAttached = False Then
      IO.File.Delete(XsdNam)
      IO.File.Delete(XmlNam)
    End If
    DeleteHelperExe(ExeNam)
    Return IO.File.Exists(FilNam)
  End Function

  '''-------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves all the data from specific table and file in a two dimensional array.
  ''' </summary>
  ''' <param name="FilNam">File name where the table is present.</param>
  ''' <param name="TblNam">Table name to be retrieved.</param>
  ''' <returns>Two dimensional array of strings.</returns>
  '''--------------------------------------------------------------------------------------------------
  Public Function DbGetAllData(ByVal FilNam As String, ByVal TblNam As String) As String(,)
    Dim RetTbl(,) As String = Nothing
    Dim TmpNam As String = Path.GetTempPath & "tempfile.dat"
    Dim ExeNam As String = WriteHelperExe() ''This is the JET helper utility.
    IO.File.Delete(TmpNam)   ''Just in case it exists.
    Using Proc As New System.Diagnostics.Process()
      With Proc
        .StartInfo.UseShellExecute = False
        .StartInfo.RedirectStandardOutput = True
        .StartInfo.CreateNoWindow = True
        .StartInfo.Arguments = "/GetAllData " & GenStrings.InQuotes(FilNam, """") & " " & GenStrings.InQuotes(TblNam, """") & " " & GenStrings.InQuotes(TmpNam, """")
        .StartInfo.FileName = ExeNam
        .Start()
        .WaitForExit()
      End With
    End Using
    If System.IO.File.Exists(TmpNam) Then
      Dim ChrEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
      ' The file must hold at least the trailing CRLF, or the Substring below throws. When the
      ' helper writes no file, Nothing is returned.
      Dim StrVal As String = IO.File.ReadAllText(TmpNam, ChrEnc)
      StrVal = StrVal.Substring(0, StrVal.Length - 2)  ''Remove the last CRLF
      Dim StrArr() As String = StrVal.Split(vbCrLf)
      Dim RowCnt As Integer = StrArr.Length
      ' The column count comes from the first row. Every row needs at least that many
      ' "¦"-separated values, and extra ones are ignored.
      Dim ColCnt As Integer = StrArr(0).Split("¦").Length
      ReDim RetTbl(RowCnt - 1, ColCnt - 1)
      For RowNum As Integer = 0 To RowCnt - 1
        Dim ColVal() As String = StrArr(RowNum).Split("¦")
        For ColNum As Integer = 0 To ColCnt - 1
          RetTbl(RowNum, ColNum) = ColVal(ColNum).Trim
        Next
      Next
    End If
    DeleteHelperExe(ExeNam)
    Return RetTbl
  End Function

  Private Function WriteHelperExe() As String
    ' Each call writes the helper into its own random subdirectory, so copies never clash.
    ' CreateNew throws if the file somehow exists.
    Dim DirNam As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)
    Directory.CreateDirectory(DirNam)
    Dim ExeNam As String = Path.Combine(DirNam, "dsdbsjet.exe")
    Dim ExeDat() As Byte = My.Resources.DsDbsJetExe
    Using FilStm As New FileStream(ExeNam, FileMode.CreateNew, FileAccess.Write, FileShare.None)
      FilStm.Write(ExeDat, 0, ExeDat.Length)
    End Using
    Return ExeNam
  End Function

  Private Sub DeleteHelperExe(ByVal ExeNam As String)
    IO.File.Delete(ExeNam)
    ' Directory.Delete without recursion requires the folder to be empty. It throws if the
    ' helper left anything behind.
    Directory.Delete(Path.GetDirectoryName(ExeNam))
  End Sub
End Module
