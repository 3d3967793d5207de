' Reads dBase files directly with VB file I/O, and reaches other database formats by running a
' helper executable unpacked from the DsDbsJetExe resource into the temp folder. The dBase path
' keeps state in the module: DbfOpenRead opens a handle and loads the header and field
' descriptors, and it must run before DbfGetRec or DbfGetDic; DbfClose releases the handle. Each
' helper-based function writes the executable, passes a switch and quoted paths on its command
' line, and waits for it to exit. Data comes back through stdout or fixed-name temp files, and the
' executable is deleted afterwards. DbPurgeEmptyRows and DbExtFilter stand alone.
Imports System.Diagnostics.Process
Imports System.IO.Path
Imports System.Text
Imports System.Windows.Forms.Application


Public Module GenDatabase

    ''' <summary>
    ''' The 32-byte file header, read in declared order: 1 + 3 + 4 + 2 + 2 + 20 bytes. The fixed
    ''' strings make each field occupy exactly its byte width.
    ''' </summary>
    Private Structure dBHeader
        <VBFixedString(1)> Dim FilVer As String
        <VBFixedString(3)> Dim LstUpd As String
        ''' <summary>
        ''' Record count; a 4-byte Integer.
        ''' </summary>
        Dim NumRec As Integer
        ''' <summary>
        ''' Total header size in bytes; the first record starts right after it.
        ''' </summary>
        Dim HdrByt As Short
        Dim RecByt As Short
        <VBFixedString(20)> Public FldTrs As String
    End Structure

    ''' <summary>
    ''' One 32-byte field descriptor (11 + 1 + 4 + 1 + 1 + 14). FldLen and DecCnt are single-byte
    ''' values held as characters and turned into numbers with Asc.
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
    Private FilHnd As Integer
    Private NumFds As Integer

    Private FilHdr As dBHeader
    Private FldRec() As dBFields

    ''' <summary>
    ''' Returns True only when the file exists and its first byte is Chr(3) or Chr(131). On success
    ''' the handle stays open for later reads; if the version byte does not match, the handle is
    ''' closed.
    ''' </summary>
    Public Function DbfOpenRead(ByVal FilNam As String, ByRef FldArr() As String, ByRef NumRec As Long) As Boolean

        'open dBase file and load field array

        DbfOpenRead = False
        If IO.File.Exists(FilNam) = True Then
            FilHnd = FreeFile()
            FileOpen(FilHnd, FilNam, OpenMode.Binary, OpenAccess.Read)
            ' A record number of -1 reads at the current position, which is the file start right
            ' after opening.
            FileGet(FilHnd, FilHdr, -1)
            If FilHdr.FilVer = Chr(3) Or FilHdr.FilVer = Chr(131) Then
                ' The header holds 32 bytes per field plus the main 32-byte block. For example,
                ' HdrByt = 97 gives 97/32 - 1 = 2.03, which rounds to 2 fields on conversion to
                ' Integer.
                NumFds = (FilHdr.HdrByt / 32) - 1
                NumRec = FilHdr.NumRec
                ReDim FldArr(NumFds - 1)
                ReDim FldRec(NumFds - 1)
                For J = 1 To NumFds
                    ' Descriptor J starts at 1-based byte 32*J+1, so the first one follows the
                    ' 32-byte header.
                    FileGet(FilHnd, FldRec(J - 1), (32 * J) + 1)
                    FldArr(J - 1) = StripTerminator(FldRec(J - 1).FldNam)
                Next
                DbfOpenRead = True
            Else
                FileClose(FilHnd)
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns field name to trimmed text for one 1-based record, using the handle and descriptors
    ''' loaded by DbfOpenRead. A record flagged as deleted yields an empty dictionary. If two fields
    ''' share a name, the first value is kept.
    ''' </summary>
    Public Function DbfGetDic(ByVal RecNum As Long) As Dictionary(Of String, String)

        'get record or file

        Dim MstRow As Long
        Dim OneRow As String
        Dim RowVal As Dictionary(Of String, String)
        Dim RowOff As Short, OneFld As Short

        RowVal = New Dictionary(Of String, String)

        ' Computes the 1-based byte offset of the record. For example, HdrByt 97, RecByt 21 and
        ' record 3 give 97 + 42 + 1 = 140.
        MstRow = FilHdr.HdrByt + (FilHdr.RecByt * (RecNum - 1)) + 1
        Seek(FilHnd, MstRow)
        ' In binary mode, FileGet reads as many characters as the string already holds.
        ' Pre-filling it with RecByt spaces therefore reads exactly one record.
        OneRow = StrDup(FilHdr.RecByt, " ")
        FileGet(FilHnd, OneRow, , False)
        ' Byte 1 of each record is the deletion flag ("*" means deleted), so field data starts at
        ' position 2.
        RowOff = 2
        For OneFld = 0 To NumFds - 1
            Dim RowKey As String = ""
            Dim RowTmp As String = ""
            If OneRow.StartsWith("*") = False Then
                RowKey = StripTerminator(FldRec(OneFld).FldNam)
                RowTmp = OneRow.Substring(RowOff - 1, Asc(FldRec(OneFld).FldLen)).Trim
                RowOff = RowOff + Asc(FldRec(OneFld).FldLen)
                If RowVal.ContainsKey(RowKey) = False Then
                    RowVal.Add(RowKey, RowTmp)
                End If
            End If
        Next

        Return RowVal

    End Function

    ''' <summary>
    ''' Fills ValArr with one converted string per field, in descriptor order. It always returns
    ''' True. Deleted records leave every entry empty, and memo ("M") fields stay empty.
    ''' </summary>
    Public Function DbfGetRec(ByVal RecNum As Long, ByRef ValArr() As String) As Boolean

        'get record or file

        Dim MstRow As Long
        Dim OneRow As String, OneTem As String
        Dim RowOff As Short, OneFld As Short

        ReDim ValArr(NumFds - 1)

        MstRow = FilHdr.HdrByt + (FilHdr.RecByt * (RecNum - 1)) + 1
        DbfGetRec = True
        Seek(FilHnd, MstRow)
        OneRow = StrDup(FilHdr.RecByt, " ")
        FileGet(FilHnd, OneRow, , False)
        RowOff = 2
        For OneFld = 0 To NumFds - 1
            ValArr(OneFld) = ""
            If OneRow.StartsWith("*") = False Then
                OneTem = OneRow.Substring(RowOff - 1, Asc(FldRec(OneFld).FldLen))
                Select Case FldRec(OneFld).FldTyp
                    Case "D" : ValArr(OneFld) = OneTem.Trim
                    Case "C" : ValArr(OneFld) = StripTerminator(OneTem)
                    ' Assigning numbers and Booleans to a String element stores their string form,
                    ' for example "True" or "12.34".
                    Case "F" : ValArr(OneFld) = Val(OneTem)
                    Case "N" : OneTem = OneTem.Trim
                        ' When the decimal byte is not a space, the value is divided by 10 raised
                        ' to Val of that character. For example, "1234" with DecCnt "2" becomes
                        ' 12.34.
                        If FldRec(OneFld).DecCnt <> " " Then
                            ValArr(OneFld) = Val(OneTem) / (10 ^ Val(FldRec(OneFld).DecCnt))
                        Else
                            ValArr(OneFld) = Val(OneTem)
                        End If
                    ' Only "T" or "Y" give True; every other content, including blank, gives
                    ' False.
                    Case "L" : ValArr(OneFld) = False
                        If OneTem = "T" Or OneTem = "Y" Then ValArr(OneFld) = True
                    Case "M"
                End Select
                ' The offset advances even for types with no case, so later fields stay aligned.
                RowOff = RowOff + Asc(FldRec(OneFld).FldLen)
            End If
        Next

    End Function

    Public Function DbfClose() As Boolean

        'Close the file

        FileClose(FilHnd)
        Return True

    End Function

    ''' <summary>
    ''' Builds a pipe-separated list of description and pattern pairs in the form a file dialog
    ''' filter expects.
    ''' </summary>
    Public Function DbExtFilter() As String

        'get extension filter

        Dim TmpFil As String = ""
        TmpFil = TmpFil & "All Supported Formats|*.mdb;*.xls|"
        TmpFil = TmpFil & "Access Databases (*.mdb)|*.mdb|"
        TmpFil = TmpFil & "Comma Delimited Ascii (*.csv)|*.csv|"
        TmpFil = TmpFil & "dBase Flat Files (*.dbf)|*.dbf|"
        TmpFil = TmpFil & "Excel Spreadsheets (*.xls)|*.xls"
        Return TmpFil

    End Function

    ''' <summary>
    ''' Has the helper export a table as an XSD and XML pair, then loads them. If no schema file
    ''' appears, an empty DataTable is returned.
    ''' </summary>
    Public Function DbGetDataTable(ByVal FilNam As String, ByVal TblNam As String) As DataTable

        'get table

        Dim ExeNam As String
        Dim XsdFil As String
        Dim XmlFil As String
        Dim OutTbl As DataTable

        OutTbl = New DataTable
        XsdFil = GetTempPath() & "tempfile.xsd"
        XmlFil = GetTempPath() & "tempfile.xml"
        ExeNam = GetTempPath() & "dsdbsjet.exe"
        IO.File.WriteAllBytes(ExeNam, My.Resources.DsDbsJetExe)
        ' Old temp files are removed first, so a failed run cannot load data left over from an
        ' earlier call.
        IO.File.Delete(XsdFil)
        IO.File.Delete(XmlFil)
        Using MyPrs As New System.Diagnostics.Process
            With MyPrs
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.CreateNoWindow = True
                .StartInfo.Arguments = "/GetDataTable " & InQuotes(FilNam, """") & " " & InQuotes(TblNam, """") & " " & InQuotes(XsdFil, """") & " " & InQuotes(XmlFil, """")
                .StartInfo.FileName = ExeNam
                .Start()
                .WaitForExit()
            End With
        End Using
        If IO.File.Exists(XsdFil) Then
            ' The schema is loaded before the data so that the columns exist with their types when
            ' the rows are read.
            OutTbl.ReadXmlSchema(XsdFil)
            OutTbl.ReadXml(XmlFil)
            IO.File.Delete(XsdFil)
            IO.File.Delete(XmlFil)
        End If
        IO.File.Delete(ExeNam)
        Return OutTbl

    End Function

    ''' <summary>
    ''' Returns the helper's stdout as one field name per line. It returns an empty list when
    ''' IsValid rejects the output.
    ''' </summary>
    Public Function DbGetFieldList(ByVal FilNam As String, ByVal TblNam As String) As List(Of String)

        'get list of fields

        Dim ExeNam As String
        Dim RetByt As String
        Dim RetArr() As String
        Dim OutLst As New List(Of String)

        ExeNam = GetTempPath() & "dsdbsjet.exe"
        IO.File.WriteAllBytes(ExeNam, My.Resources.DsDbsJetExe)
        Using MyPrs As New System.Diagnostics.Process
            With MyPrs
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.CreateNoWindow = True
                .StartInfo.Arguments = "/GetFields " & InQuotes(FilNam, """") & " " & InQuotes(TblNam, """")
                .StartInfo.FileName = ExeNam
                .Start()
                ' Stdout is read to the end before WaitForExit. Waiting first could block if the
                ' helper fills the redirected pipe.
                RetByt = .StandardOutput.ReadToEnd()
                .WaitForExit()
            End With
        End Using
        If IsValid(RetByt) Then
            ' Drops the trailing two-character line break so the split does not yield a final
            ' empty entry.
            RetByt = RetByt.Substring(0, RetByt.Length - 2)
            RetArr = RetByt.Split(Chr(13) & Chr(10))
            For Each OneLin As String In RetArr
                ' Removes any line feed left on a piece after the split.
                OutLst.Add(OneLin.Replace(Chr(10), ""))
            Next
        End If
        IO.File.Delete(ExeNam)
        Return OutLst

    End Function

    ''' <summary>
    ''' Same stdout protocol as DbGetFieldList, but uses the /GetTables switch and needs only the
    ''' file path.
    ''' </summary>
    Public Function DbGetTableList(ByVal FilNam As String) As List(Of String)

        'get list of tables

        Dim ExeNam As String
        Dim RetByt As String
        Dim RetArr() As String
        Dim OutLst As New List(Of String)

        ExeNam = GetTempPath() & "dsdbsjet.exe"
        IO.File.WriteAllBytes(ExeNam, My.Resources.DsDbsJetExe)
        Using MyPrs As New System.Diagnostics.Process
            With MyPrs
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.CreateNoWindow = True
                .StartInfo.Arguments = "/GetTables " & InQuotes(FilNam, """")
                .StartInfo.FileName = ExeNam
                .Start()
                RetByt = .StandardOutput.ReadToEnd()
                .WaitForExit()
            End With
        End Using
        If IsValid(RetByt) Then
            RetByt = RetByt.Substring(0, RetByt.Length - 2)
            RetArr = RetByt.Split(Chr(13) & Chr(10))
            For Each OneLin As String In RetArr
                OutLst.Add(OneLin.Replace(Chr(10), ""))
            Next
        End If
        IO.File.Delete(ExeNam)
        Return OutLst

    End Function

    ''' <summary>
    ''' Deletes rows whose every column's ToString is empty; DBNull counts as empty. With zero
    ''' columns, every row counts as empty.
    ''' </summary>
    Public Sub DbPurgeEmptyRows(ByRef DatTbl As DataTable)

        'purge empty rows

        Dim SkpLst As New List(Of Integer)
        For J = 0 To DatTbl.Rows.Count - 1
            Dim SkpRow As Boolean = True
            For K = 0 To DatTbl.Columns.Count - 1
                If String.IsNullOrEmpty(DatTbl.Rows(J)(K).ToString) = False Then
                    SkpRow = False : Exit For
                End If
            Next
            If SkpRow = True Then SkpLst.Add(J)
        Next
        ' Deleting from the highest index down keeps the lower indices valid, because Delete
        ' removes newly added rows from the collection at once.
        SkpLst.Reverse()
        For Each SkpVal As Integer In SkpLst
            DatTbl.Rows(SkpVal).Delete()
        Next

    End Sub

    ''' <summary>
    ''' Writes the table through the helper and returns whether the target file exists afterwards.
    ''' For .DBF targets, it renames the columns of the caller's table in place.
    ''' </summary>
    Public Function DbPutDataTable(ByVal DatTbl As DataTable, ByVal FilNam As String, ByVal TblNam As String) As Boolean

        'write table

        Dim XsdFil As String
        Dim XmlFil As String
        Dim ExeNam As String

        If GetExtension(FilNam).ToUpper = ".DBF" Then
            'fix field names for dBase
            Dim FldArr As List(Of String)
            Dim TmpIdx As Integer
            TmpIdx = 1
            FldArr = New List(Of String)
            Dim TmpArr As List(Of String)
            TmpArr = New List(Of String)({"NAME", "SOURCE", "NATURAL"})
            For Each OneCol As DataColumn In DatTbl.Columns
                ' A name is replaced when it is longer than 10 characters, repeats an earlier
                ' name, is NAME, SOURCE or NATURAL, or would collide with another existing column
                ' after StripSpecial.
                Dim NewNam As String = StripSpecial(OneCol.ColumnName, "")
                Dim BadVal As Boolean = False
                If NewNam.Length > 10 Then
                    BadVal = True
                ElseIf FldArr.Contains(NewNam) Then
                    BadVal = True
                ElseIf TmpArr.Contains(NewNam) Then
                    BadVal = True
                ElseIf NewNam <> OneCol.ColumnName AndAlso DatTbl.Columns.Contains(NewNam) Then
                    BadVal = True
                End If
                ' Replacement names are numbered from 1 and padded to five digits: SUBST00001,
                ' SUBST00002 and so on.
                If BadVal = True Then NewNam = "SUBST" & Format(TmpIdx, "00000") : TmpIdx += 1
                OneCol.ColumnName = NewNam
                FldArr.Add(OneCol.ColumnName)
            Next
            FldArr.Clear()
        End If
        XsdFil = GetTempPath() & "tempfile.xsd"
        XmlFil = GetTempPath() & "tempfile.xml"
        ExeNam = GetTempPath() & "dsdbsjet.exe"
        IO.File.WriteAllBytes(ExeNam, My.Resources.DsDbsJetExe)
        DatTbl.WriteXmlSchema(XsdFil)
        DatTbl.WriteXml(XmlFil)
        ' The target is deleted before the helper runs, so the existence check at the end reflects
        ' only this run.
        IO.File.Delete(FilNam)
        Using MyPrs As New System.Diagnostics.Process
            With MyPrs
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.CreateNoWindow = True
                .StartInfo.Arguments = "/PutDataTable " & InQuotes(XsdFil, """") & " " & InQuotes(XmlFil, """") & " " & InQuotes(FilNam, """") & " " & InQuotes(TblNam, """")
                .StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
                .StartInfo.FileName = ExeNam
                .Start()
                .WaitForExit()
            End With
        End Using
        ' While a debugger is attached, the temp XSD and XML files are left in place.
        If System.Diagnostics.Debugger.IsAttached = False Then
            IO.File.Delete(XsdFil)
            IO.File.Delete(XmlFil)
        End If
        IO.File.Delete(ExeNam)
        Return IO.File.Exists(FilNam)

    End Function

    ''' <summary>
    ''' Returns a rows-by-columns array parsed from the helper's output file. It returns Nothing if
    ''' the file was not produced.
    ''' </summary>
    Public Function DbGetAllData(ByVal FilNam As String, ByVal TblNam As String) As String(,)

        'read table

        Dim ExeNam As String
        Dim UseEnc As Encoding
        Dim FilByt As String
        Dim TmpRows() As String
        Dim TmpWids() As String
        Dim RowCnt As Integer
        Dim ColCnt As Integer
        Dim ReaFil As String
        Dim FinArr As String(,) = Nothing

        ReaFil = GetTempPath() & "tempfile.dat"
        ExeNam = GetTempPath() & "dsdbsjet.exe"
        IO.File.WriteAllBytes(ExeNam, My.Resources.DsDbsJetExe)
        IO.File.Delete(ReaFil)
        Using MyPrs As New System.Diagnostics.Process
            With MyPrs
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.CreateNoWindow = True
                .StartInfo.Arguments = "/GetAllData " & InQuotes(FilNam, """") & " " & InQuotes(TblNam, """") & " " & InQuotes(ReaFil, """")
                .StartInfo.FileName = ExeNam
                .Start()
                .WaitForExit()
            End With
        End Using
        If IO.File.Exists(ReaFil) Then
            ' The output file is decoded as Windows code page 1252.
            UseEnc = System.Text.Encoding.GetEncoding(1252)
            FilByt = IO.File.ReadAllText(ReaFil, UseEnc)
            FilByt = FilByt.Substring(0, FilByt.Length - 2)
            TmpRows = FilByt.Split(vbNewLine)
            RowCnt = TmpRows.Length
            ' The first row's count of "¦"-separated pieces sets the column count. Each later row
            ' must split into at least that many pieces; any extra pieces are ignored.
            TmpWids = TmpRows(0).Split("¦")
            ColCnt = TmpWids.Length
            ReDim FinArr(RowCnt - 1, ColCnt - 1)
            For J = 0 To RowCnt - 1
                TmpWids = TmpRows(J).Split("¦")
                For K = 0 To ColCnt - 1
                    FinArr(J, K) = TmpWids(K).Trim
                Next
            Next
        End If
        IO.File.Delete(ExeNam)
        Return FinArr

    End Function

End Module
