Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.CompilerServices
Imports System.Text
Imports ClosedXML.Excel

''' <summary>
''' DataTable helpers: field analysis for dBase/shapefile output, and saving and loading tables in
''' CSV, dBase, Excel (xlsx), XML, HTML and zipped data set (.dsz) form.
''' </summary>
Public Module GenDataTable

    ''' <summary>A dBase field: name, type code (C, D, F, L, M or N), length and decimals.</summary>
    Public Class DataField
        Public FldNam As String = ""
        Public FldTyp As String = "C"
        Public FldLen As Integer = 1
        Public FldDec As Integer = 0
    End Class

#Region "Fields"

    ''' <summary>The name of a dBase field type code.</summary>
    Public Function FieldName(FldTyp As String) As String
        Select Case FldTyp.ToUpper
            Case "C" : Return "Character"
            Case "D" : Return "Date"
            Case "F" : Return "Floating"
            Case "L" : Return "Logical"
            Case "M" : Return "Memo"
            Case "N" : Return "Numeric"
        End Select
        Return FldTyp
    End Function

    ''' <summary>The column names of a list of columns.</summary>
    <Extension()> Public Function Names(ColLst As List(Of DataColumn)) As List(Of String)
        Return ColLst.Select(Function(C) C.ColumnName).ToList
    End Function

    ''' <summary>
    ''' One dBase field per key, typed from all its values: numbers give N (with the most
    ''' decimals seen), otherwise C as long as the longest value (at most 254).
    ''' </summary>
    Public Function FieldAnalyze(ValDic As Dictionary(Of String, List(Of String))) As List(Of DataField)
        Return ValDic.Select(Function(K) AnalyzeValues(K.Key, K.Value)).ToList
    End Function

    ''' <summary>
    ''' A copy of the table where each column whose filled values are all numbers becomes a Double
    ''' column; other columns stay as they are.
    ''' </summary>
    Public Function FieldAnalyze(DatTbl As DataTable) As DataTable
        Dim NewTbl As New DataTable(DatTbl.TableName)
        For Each DatCol As DataColumn In DatTbl.Columns
            Dim ColFld As DataField = AnalyzeValues(DatCol.ColumnName, ColumnStrings(DatTbl, DatCol))
            Dim IsNum As Boolean = ColFld.FldTyp = "N" AndAlso DatTbl.Rows.Count > 0
            NewTbl.Columns.Add(DatCol.ColumnName, If(IsNum, GetType(Double), DatCol.DataType))
        Next
        For Each DatRow As DataRow In DatTbl.Rows
            Dim NewRow As DataRow = NewTbl.NewRow
            For ColIdx As Integer = 0 To DatTbl.Columns.Count - 1
                Dim CelVal As Object = DatRow(ColIdx)
                If NewTbl.Columns(ColIdx).DataType Is GetType(Double) AndAlso Not DatTbl.Columns(ColIdx).DataType Is GetType(Double) Then
                    Dim NumVal As Double
                    If Not IsDBNull(CelVal) AndAlso ReadNumber(CelVal.ToString, NumVal) Then CelVal = NumVal Else CelVal = DBNull.Value
                End If
                NewRow(ColIdx) = CelVal
            Next
            NewTbl.Rows.Add(NewRow)
        Next
        Return NewTbl
    End Function

    ''' <summary>
    ''' One dBase field per column of the table, typed from its values. With UseTrn, a column
    ''' named as a key of TrnDic takes the translated name.
    ''' </summary>
    Public Function FieldAnalyzeTable(DatTbl As DataTable, TrnDic As Dictionary(Of String, String), UseTrn As Boolean) As List(Of DataField)
        Dim RetLst As New List(Of DataField)
        For Each DatCol As DataColumn In DatTbl.Columns
            Dim FldNam As String = DatCol.ColumnName
            If UseTrn AndAlso TrnDic IsNot Nothing AndAlso TrnDic.ContainsKey(FldNam) Then FldNam = TrnDic(FldNam)
            RetLst.Add(AnalyzeValues(FldNam, ColumnStrings(DatTbl, DatCol)))
        Next
        Return RetLst
    End Function

    Private Function ColumnStrings(DatTbl As DataTable, DatCol As DataColumn) As List(Of String)
        Return DatTbl.Rows.Cast(Of DataRow).Select(Function(R) ValueString(R(DatCol))).ToList
    End Function

    Private Function AnalyzeValues(FldNam As String, ValLst As List(Of String)) As DataField
        Dim RetFld As New DataField With {.FldNam = FldNam, .FldTyp = "N", .FldLen = 1, .FldDec = 0}
        Dim HasVal As Boolean = False
        Dim IntLen As Integer = 1
        For Each CurVal As String In ValLst
            Dim TrmVal As String = If(CurVal, "").Trim
            If TrmVal.Length = 0 Then Continue For
            HasVal = True
            Dim NumVal As Double
            If RetFld.FldTyp = "N" AndAlso Double.TryParse(TrmVal, NumberStyles.Float, CultureInfo.InvariantCulture, NumVal) AndAlso Not TrmVal.ToUpper.Contains("E") Then
                Dim DotPos As Integer = TrmVal.IndexOf("."c)
                If DotPos >= 0 Then RetFld.FldDec = Math.Max(RetFld.FldDec, TrmVal.Length - DotPos - 1)
                IntLen = Math.Max(IntLen, If(DotPos >= 0, DotPos, TrmVal.Length))
            Else
                RetFld.FldTyp = "C"
            End If
            RetFld.FldLen = Math.Max(RetFld.FldLen, TrmVal.Length)
        Next
        If Not HasVal Then RetFld.FldTyp = "C"
        If RetFld.FldTyp = "N" Then
            ' Every value is written with the most decimals seen, so the width is the widest
            ' whole part, the point and those decimals.
            RetFld.FldDec = Math.Min(RetFld.FldDec, 15)
            RetFld.FldLen = Math.Min(IntLen + If(RetFld.FldDec > 0, RetFld.FldDec + 1, 0), 20)
        Else
            RetFld.FldDec = 0
            RetFld.FldLen = Math.Min(RetFld.FldLen, 254)
        End If
        Return RetFld
    End Function

#End Region

#Region "Text Formats"

    ''' <summary>
    ''' Writes the table as CSV: a header line of column names, then the rows; values holding a
    ''' comma, quote or line break are quoted. Numbers are written with a point.
    ''' </summary>
    Public Sub SaveCSV(DatTbl As DataTable, FilNam As String)
        Dim OutTxt As New StringBuilder
        OutTxt.Append(String.Join(",", DatTbl.Columns.Cast(Of DataColumn).Select(Function(C) CsvQuote(C.ColumnName)))).Append(vbCrLf)
        For Each DatRow As DataRow In DatTbl.Rows
            If DatRow.RowState = DataRowState.Deleted Then Continue For
            OutTxt.Append(String.Join(",", DatRow.ItemArray.Select(Function(V) CsvQuote(ValueString(V))))).Append(vbCrLf)
        Next
        File.WriteAllText(FilNam, OutTxt.ToString, New UTF8Encoding(False))
    End Sub

    ''' <summary>
    ''' Reads a CSV file into the table as text columns. Without FilFormat the first line names the
    ''' columns (a repeated name throws DuplicateNameException); with it (e.g. "P,N,E,Z,D") the
    ''' file has no header and the format names the columns. False when the file could not be read
    ''' or a line holds more values than there are columns.
    ''' </summary>
    Public Function LoadCSV(DatTbl As DataTable, FilNam As String, Optional FilFormat As String = "") As Boolean
        If Not File.Exists(FilNam) Then Return False
        Dim FilLin As List(Of String) = File.ReadAllLines(FilNam, Encoding.Default).Where(Function(L) L.Trim.Length > 0).ToList
        DatTbl.Clear()
        DatTbl.Columns.Clear()
        Dim ColNam As List(Of String)
        Dim BegLin As Integer = 0
        If FilFormat.Trim.Length > 0 Then
            ColNam = FilFormat.Split(","c).Select(Function(S) S.Trim).ToList
        ElseIf FilLin.Count > 0 Then
            ColNam = CsvSplit(FilLin(0))
            BegLin = 1
        Else
            Return True
        End If
        For Each CurNam As String In ColNam
            DatTbl.Columns.Add(CurNam.Trim, GetType(String))
        Next
        For LinIdx As Integer = BegLin To FilLin.Count - 1
            Dim ValLst As List(Of String) = CsvSplit(FilLin(LinIdx))
            If ValLst.Count > DatTbl.Columns.Count Then Return False
            DatTbl.Rows.Add(ValLst.Select(Function(V) CObj(V.Trim)).ToArray)
        Next
        Return True
    End Function

    ''' <summary>Writes the table as a web page holding one HTML table.</summary>
    Public Sub SaveHTML(DatTbl As DataTable, FilNam As String)
        Dim OutTxt As New StringBuilder
        OutTxt.AppendLine(WebHeader(DatTbl.TableName))
        OutTxt.AppendLine("<table border='1' cellspacing='0' cellpadding='3'>")
        OutTxt.Append("<tr>")
        For Each DatCol As DataColumn In DatTbl.Columns
            OutTxt.Append("<th>" & Net.WebUtility.HtmlEncode(DatCol.ColumnName) & "</th>")
        Next
        OutTxt.AppendLine("</tr>")
        For Each DatRow As DataRow In DatTbl.Rows
            OutTxt.Append("<tr>")
            For Each CelVal As Object In DatRow.ItemArray
                OutTxt.Append("<td>" & Net.WebUtility.HtmlEncode(ValueString(CelVal)) & "</td>")
            Next
            OutTxt.AppendLine("</tr>")
        Next
        OutTxt.AppendLine("</table>")
        OutTxt.AppendLine(WebFooter())
        File.WriteAllText(FilNam, OutTxt.ToString, Encoding.UTF8)
    End Sub

    ''' <summary>Writes the table, with its schema, as XML.</summary>
    Public Sub SaveXML(DatTbl As DataTable, FilNam As String)
        If DatTbl.TableName.Length = 0 Then DatTbl.TableName = "Table1"
        DatTbl.WriteXml(FilNam, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>Writes the data set, with its schema, as XML.</summary>
    Public Sub SaveXML(DatSet As DataSet, FilNam As String)
        DatSet.WriteXml(FilNam, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>Puts the table on the clipboard as tab-delimited text with a header line.</summary>
    Public Sub SaveClip(DatTbl As DataTable)
        Dim OutTxt As New StringBuilder
        OutTxt.Append(String.Join(vbTab, DatTbl.Columns.Cast(Of DataColumn).Select(Function(C) C.ColumnName))).Append(vbCrLf)
        For Each DatRow As DataRow In DatTbl.Rows
            OutTxt.Append(String.Join(vbTab, DatRow.ItemArray.Select(Function(V) ValueString(V)))).Append(vbCrLf)
        Next
        Clipboard.SetText(OutTxt.ToString)
    End Sub

#End Region

#Region "Data Set Zip"

    ''' <summary>Writes the table with its schema as gzip-compressed XML (a .dsz file).</summary>
    Public Sub SaveData(DatTbl As DataTable, FilNam As String)
        If DatTbl.TableName.Length = 0 Then DatTbl.TableName = "Table1"
        Using FilStr As New FileStream(FilNam, FileMode.Create), ZipStr As New GZipStream(FilStr, CompressionMode.Compress)
            DatTbl.WriteXml(ZipStr, XmlWriteMode.WriteSchema)
        End Using
    End Sub

    ''' <summary>Writes the data set with its schema as gzip-compressed XML (a .dsz file).</summary>
    Public Sub SaveData(DatSet As DataSet, FilNam As String)
        Using FilStr As New FileStream(FilNam, FileMode.Create), ZipStr As New GZipStream(FilStr, CompressionMode.Compress)
            DatSet.WriteXml(ZipStr, XmlWriteMode.WriteSchema)
        End Using
    End Sub

    ''' <summary>Reads a table written by SaveData; its columns and rows replace the table's.</summary>
    Public Sub LoadData(DatTbl As DataTable, FilNam As String)
        Using DatSet As New DataSet
            LoadData(DatSet, FilNam)
            DatTbl.Clear()
            DatTbl.Columns.Clear()
            If DatSet.Tables.Count > 0 Then
                Dim SrcTbl As DataTable = If(DatSet.Tables.Contains(DatTbl.TableName), DatSet.Tables(DatTbl.TableName), DatSet.Tables(0))
                DatTbl.Merge(SrcTbl, False, MissingSchemaAction.Add)
            End If
        End Using
    End Sub

    ''' <summary>Reads a data set written by SaveData into DatSet.</summary>
    Public Sub LoadData(DatSet As DataSet, FilNam As String)
        Using FilStr As New FileStream(FilNam, FileMode.Open, FileAccess.Read), ZipStr As New GZipStream(FilStr, CompressionMode.Decompress)
            DatSet.ReadXml(ZipStr, XmlReadMode.ReadSchema)
        End Using
    End Sub

#End Region

#Region "Excel"

    ''' <summary>
    ''' Writes each table of the data set to its own sheet, named for the table. With HdrRow the
    ''' first row holds the column names. Numbers, dates and booleans keep their type.
    ''' </summary>
    Public Sub SaveXLSx(DatSet As DataSet, FilNam As String, HdrRow As Boolean)
        Using XlsBok As New XLWorkbook
            For Each DatTbl As DataTable In DatSet.Tables
                Dim ShtNam As String = If(DatTbl.TableName.Length > 0, DatTbl.TableName, "Sheet" & (XlsBok.Worksheets.Count + 1))
                For Each BadChr As Char In ":\/?*[]"
                    ShtNam = ShtNam.Replace(BadChr, "_"c)
                Next
                If ShtNam.Length > 31 Then ShtNam = ShtNam.Substring(0, 31)
                Dim XlsSht As IXLWorksheet = XlsBok.Worksheets.Add(ShtNam)
                Dim RowNum As Integer = 1
                If HdrRow Then
                    For ColIdx As Integer = 0 To DatTbl.Columns.Count - 1
                        XlsSht.Cell(1, ColIdx + 1).Value = DatTbl.Columns(ColIdx).ColumnName
                    Next
                    XlsSht.Row(1).Style.Font.Bold = True
                    RowNum = 2
                End If
                For Each DatRow As DataRow In DatTbl.Rows
                    If DatRow.RowState = DataRowState.Deleted Then Continue For
                    For ColIdx As Integer = 0 To DatTbl.Columns.Count - 1
                        XlsSht.Cell(RowNum, ColIdx + 1).Value = CellOf(DatRow(ColIdx))
                    Next
                    RowNum += 1
                Next
            Next
            If XlsBok.Worksheets.Count = 0 Then XlsBok.Worksheets.Add("Sheet1")
            XlsBok.SaveAs(FilNam)
        End Using
    End Sub

    ''' <summary>
    ''' Reads each sheet of a workbook into a table of DatSet named for the sheet; the first row
    ''' names the columns. A column whose cells are all numbers is a Double column, any other a
    ''' text column.
    ''' </summary>
    Public Sub LoadXLSx(DatSet As DataSet, FilNam As String)
        Using FilStr As New FileStream(FilNam, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), XlsBok As New XLWorkbook(FilStr)
            For Each XlsSht As IXLWorksheet In XlsBok.Worksheets
                Dim DatTbl As New DataTable(XlsSht.Name)
                Dim UseRng As IXLRange = XlsSht.RangeUsed
                If UseRng IsNot Nothing Then
                    Dim RowCnt As Integer = UseRng.RowCount, ColCnt As Integer = UseRng.ColumnCount
                    For ColNum As Integer = 1 To ColCnt
                        Dim ColNam As String = UseRng.Cell(1, ColNum).GetFormattedString.Trim
                        If ColNam.Length = 0 OrElse DatTbl.Columns.Contains(ColNam) Then ColNam = "Column" & ColNum
                        Dim AllNum As Boolean = RowCnt > 1
                        For RowNum As Integer = 2 To RowCnt
                            Dim CelVal As XLCellValue = UseRng.Cell(RowNum, ColNum).Value
                            If Not (CelVal.IsNumber OrElse CelVal.IsBlank) Then AllNum = False : Exit For
                        Next
                        DatTbl.Columns.Add(ColNam, If(AllNum, GetType(Double), GetType(String)))
                    Next
                    For RowNum As Integer = 2 To RowCnt
                        Dim NewRow As DataRow = DatTbl.NewRow
                        For ColNum As Integer = 1 To ColCnt
                            Dim CelVal As XLCellValue = UseRng.Cell(RowNum, ColNum).Value
                            If CelVal.IsBlank Then Continue For
                            If DatTbl.Columns(ColNum - 1).DataType Is GetType(Double) Then
                                NewRow(ColNum - 1) = CelVal.GetNumber
                            ElseIf CelVal.IsNumber Then
                                NewRow(ColNum - 1) = CelVal.GetNumber.ToString(CultureInfo.InvariantCulture)
                            Else
                                NewRow(ColNum - 1) = UseRng.Cell(RowNum, ColNum).GetFormattedString
                            End If
                        Next
                        DatTbl.Rows.Add(NewRow)
                    Next
                End If
                If DatSet.Tables.Contains(DatTbl.TableName) Then DatSet.Tables.Remove(DatTbl.TableName)
                DatSet.Tables.Add(DatTbl)
            Next
        End Using
    End Sub

    Private Function CellOf(CelVal As Object) As XLCellValue
        If CelVal Is Nothing OrElse IsDBNull(CelVal) Then Return Blank.Value
        If TypeOf CelVal Is Boolean Then Return CBool(CelVal)
        If TypeOf CelVal Is DateTime Then Return CDate(CelVal)
        If IsNumberType(CelVal.GetType) Then Return CDbl(CelVal)
        Return CelVal.ToString
    End Function

#End Region

#Region "dBase"

    ''' <summary>The fields of a dBase (.dbf) file, read from its header.</summary>
    Public Function DbfFields(DbfFil As String) As List(Of DataField)
        Dim RetLst As New List(Of DataField)
        Using FilRdr As New BinaryReader(File.OpenRead(DbfFil))
            FilRdr.BaseStream.Position = 8
            Dim HdrLen As Integer = FilRdr.ReadUInt16
            Dim FldPos As Integer = 32
            While FldPos + 32 <= HdrLen
                FilRdr.BaseStream.Position = FldPos
                Dim FldDsc() As Byte = FilRdr.ReadBytes(32)
                If FldDsc(0) = &HD Then Exit While
                Dim FldNam As String = Encoding.ASCII.GetString(FldDsc, 0, 11).Split(ChrW(0))(0).Trim
                RetLst.Add(New DataField With {.FldNam = FldNam, .FldTyp = ChrW(FldDsc(11)), .FldLen = FldDsc(16), .FldDec = FldDsc(17)})
                FldPos += 32
            End While
        End Using
        Return RetLst
    End Function

    ''' <summary>
    ''' Writes the table as a dBase III file. Number columns become N fields, dates D, booleans L
    ''' and the rest C; the field sizes come from the values. Names are cut to 10 characters.
    ''' </summary>
    Public Sub SaveDBF(DatTbl As DataTable, FilNam As String)
        Dim FldLst As New List(Of DataField)
        For Each DatCol As DataColumn In DatTbl.Columns
            Dim ColFld As DataField = AnalyzeValues(DatCol.ColumnName, ColumnStrings(DatTbl, DatCol))
            If DatCol.DataType Is GetType(DateTime) Then
                ColFld.FldTyp = "D" : ColFld.FldLen = 8 : ColFld.FldDec = 0
            ElseIf DatCol.DataType Is GetType(Boolean) Then
                ColFld.FldTyp = "L" : ColFld.FldLen = 1 : ColFld.FldDec = 0
            ElseIf IsNumberType(DatCol.DataType) AndAlso ColFld.FldTyp = "C" Then
                ColFld.FldTyp = "N" : ColFld.FldLen = 10 : ColFld.FldDec = 0
            End If
            ColFld.FldNam = If(ColFld.FldNam.Length > 10, ColFld.FldNam.Substring(0, 10), ColFld.FldNam)
            FldLst.Add(ColFld)
        Next
        Dim RcdLen As Integer = 1 + FldLst.Sum(Function(F) F.FldLen)
        Dim HdrLen As Integer = 32 + 32 * FldLst.Count + 1
        Dim DatRow As List(Of DataRow) = DatTbl.Rows.Cast(Of DataRow).Where(Function(R) R.RowState <> DataRowState.Deleted).ToList
        Using FilWrt As New BinaryWriter(File.Create(FilNam))
            FilWrt.Write(CByte(3))
            FilWrt.Write(CByte(Now.Year - 1900)) : FilWrt.Write(CByte(Now.Month)) : FilWrt.Write(CByte(Now.Day))
            FilWrt.Write(DatRow.Count)
            FilWrt.Write(CUShort(HdrLen)) : FilWrt.Write(CUShort(RcdLen))
            FilWrt.Write(New Byte(19) {})
            For Each CurFld As DataField In FldLst
                Dim NamByt(10) As Byte
                Dim SrcByt() As Byte = Encoding.ASCII.GetBytes(CurFld.FldNam)
                Array.Copy(SrcByt, NamByt, Math.Min(10, SrcByt.Length))
                FilWrt.Write(NamByt)
                FilWrt.Write(CByte(AscW(CurFld.FldTyp)))
                FilWrt.Write(New Byte(3) {})
                FilWrt.Write(CByte(CurFld.FldLen)) : FilWrt.Write(CByte(CurFld.FldDec))
                FilWrt.Write(New Byte(13) {})
            Next
            FilWrt.Write(CByte(&HD))
            For Each CurRow As DataRow In DatRow
                FilWrt.Write(CByte(&H20))
                For FldIdx As Integer = 0 To FldLst.Count - 1
                    FilWrt.Write(DbfValue(FldLst(FldIdx), CurRow(FldIdx)))
                Next
            Next
            FilWrt.Write(CByte(&H1A))
        End Using
    End Sub

    Private Function DbfValue(CurFld As DataField, CelVal As Object) As Byte()
        Dim ValTxt As String = ""
        If Not (CelVal Is Nothing OrElse IsDBNull(CelVal)) Then
            Select Case CurFld.FldTyp
                Case "D" : ValTxt = CDate(CelVal).ToString("yyyyMMdd", CultureInfo.InvariantCulture)
                Case "L" : ValTxt = If(CBool(CelVal), "T", "F")
                Case "N"
                    Dim NumVal As Double
                    If ReadNumber(ValueString(CelVal), NumVal) Then ValTxt = NumVal.ToString("F" & CurFld.FldDec, CultureInfo.InvariantCulture)
                Case Else : ValTxt = ValueString(CelVal)
            End Select
        End If
        If CurFld.FldTyp = "N" Then ValTxt = ValTxt.PadLeft(CurFld.FldLen) Else ValTxt = ValTxt.PadRight(CurFld.FldLen)
        Dim ValByt() As Byte = Encoding.Default.GetBytes(ValTxt)
        ReDim Preserve ValByt(CurFld.FldLen - 1)
        Return ValByt
    End Function

#End Region

#Region "Grids and Rows"

    ''' <summary>
    ''' Fills the table from the grid: one column per grid column (its name, and its value type
    ''' or text), one row per data row.
    ''' </summary>
    Public Sub LoadGrid(DatTbl As DataTable, DatGrd As DataGridView)
        DatTbl.Clear()
        DatTbl.Columns.Clear()
        For Each GrdCol As DataGridViewColumn In DatGrd.Columns
            Dim ColTyp As Type = If(GrdCol.ValueType, GetType(String))
            If ColTyp Is GetType(Object) Then ColTyp = GetType(String)
            DatTbl.Columns.Add(GrdCol.Name, ColTyp).Caption = GrdCol.HeaderText
        Next
        For Each GrdRow As DataGridViewRow In DataRows(DatGrd)
            Dim NewRow As DataRow = DatTbl.NewRow
            For ColIdx As Integer = 0 To DatGrd.ColumnCount - 1
                Dim CelVal As Object = GrdRow.Cells(ColIdx).Value
                If CelVal Is Nothing Then Continue For
                Try
                    NewRow(ColIdx) = CelVal
                Catch ex As ArgumentException
                    NewRow(ColIdx) = DBNull.Value
                End Try
            Next
            DatTbl.Rows.Add(NewRow)
        Next
    End Sub

    ''' <summary>Deletes the rows whose every value is empty or blank.</summary>
    Public Sub PurgeEmptyRows(DatTbl As DataTable)
        For RowIdx As Integer = DatTbl.Rows.Count - 1 To 0 Step -1
            If DatTbl.Rows(RowIdx).ItemArray.All(Function(V) ValueString(V).Trim.Length = 0) Then DatTbl.Rows.RemoveAt(RowIdx)
        Next
    End Sub

    Private Function ValueString(CelVal As Object) As String
        If CelVal Is Nothing OrElse IsDBNull(CelVal) Then Return ""
        If TypeOf CelVal Is DateTime Then Return CDate(CelVal).ToString("s", CultureInfo.InvariantCulture)
        If TypeOf CelVal Is IFormattable Then Return CType(CelVal, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
        Return CelVal.ToString
    End Function

    Private Function CsvQuote(ValTxt As String) As String
        If ValTxt.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return """" & ValTxt.Replace("""", """""") & """"
        Return ValTxt
    End Function

    ''' <summary>Splits a CSV line; quoted values may hold commas and doubled quotes.</summary>
    Private Function CsvSplit(CsvLin As String) As List(Of String)
        Dim RetLst As New List(Of String)
        Dim CurVal As New StringBuilder
        Dim InQuo As Boolean = False
        Dim ChrIdx As Integer = 0
        While ChrIdx < CsvLin.Length
            Dim CurChr As Char = CsvLin(ChrIdx)
            If InQuo Then
                If CurChr = """"c Then
                    If ChrIdx + 1 < CsvLin.Length AndAlso CsvLin(ChrIdx + 1) = """"c Then
                        CurVal.Append(""""c) : ChrIdx += 1
                    Else
                        InQuo = False
                    End If
                Else
                    CurVal.Append(CurChr)
                End If
            ElseIf CurChr = """"c Then
                InQuo = True
            ElseIf CurChr = ","c Then
                RetLst.Add(CurVal.ToString) : CurVal.Clear()
            Else
                CurVal.Append(CurChr)
            End If
            ChrIdx += 1
        End While
        RetLst.Add(CurVal.ToString)
        Return RetLst
    End Function

#End Region

End Module
