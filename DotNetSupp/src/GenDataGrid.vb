Imports System.Globalization
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text

''' <summary>
''' DataGridView helpers: row and column editing, sorting, clipboard, files, and output of a grid
''' to the browser, Excel and Word. Rows counted as data leave out the grid's new-row line.
''' </summary>
Public Module GenDataGrid

    ''' <summary>The page SendToBrowser writes before handing it to the system's browser.</summary>
    Private ReadOnly HtmFil As String = Path.GetTempPath & "gridfile.htm"

#Region "Rows and Columns"

    ''' <summary>Number of data rows, leaving out the new-row line.</summary>
    <Extension()> Public Function ActualRows(Grd As DataGridView) As Integer
        Return DataRows(Grd).Count
    End Function

    ''' <summary>
    ''' Adds a column at the end. With only the grid given, a copy of the current cell's column
    ''' (or a text column) is inserted after it.
    ''' </summary>
    <Extension()> Public Sub ColumnAdd(Grd As DataGridView, Optional ColNam As String = "", Optional ColTyp As Type = Nothing,
                                      Optional SizMod As DataGridViewAutoSizeColumnMode = DataGridViewAutoSizeColumnMode.NotSet,
                                      Optional ColFmt As String = "")
        If ColNam.Length = 0 Then
            Dim CurIdx As Integer = If(Grd.CurrentCell Is Nothing, Grd.ColumnCount - 1, Grd.CurrentCell.ColumnIndex)
            Dim NewCol As DataGridViewColumn
            If CurIdx >= 0 Then
                NewCol = CType(Grd.Columns(CurIdx).Clone, DataGridViewColumn)
            Else
                NewCol = New DataGridViewTextBoxColumn
            End If
            Dim ColNum As Integer = Grd.ColumnCount + 1
            While Grd.Columns.Contains("Column" & ColNum)
                ColNum += 1
            End While
            NewCol.Name = "Column" & ColNum
            NewCol.HeaderText = NewCol.Name
            Grd.Columns.Insert(CurIdx + 1, NewCol)
        Else
            Dim NewCol As New DataGridViewTextBoxColumn With {.Name = ColNam, .HeaderText = ColNam, .AutoSizeMode = SizMod}
            If ColTyp IsNot Nothing Then NewCol.ValueType = ColTyp
            If ColFmt.Length > 0 Then
                NewCol.DefaultCellStyle.Format = ColFmt
                If ColTyp IsNot Nothing AndAlso ColTyp IsNot GetType(String) Then NewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            Grd.Columns.Add(NewCol)
        End If
    End Sub

    ''' <summary>Removes the columns of the selected cells, or the current cell's column.</summary>
    <Extension()> Public Sub ColumnDelete(Grd As DataGridView)
        Dim ColIdx As New SortedSet(Of Integer)
        For Each SelCel As DataGridViewCell In Grd.SelectedCells
            ColIdx.Add(SelCel.ColumnIndex)
        Next
        For Each SelCol As DataGridViewColumn In Grd.SelectedColumns
            ColIdx.Add(SelCol.Index)
        Next
        If ColIdx.Count = 0 AndAlso Grd.CurrentCell IsNot Nothing Then ColIdx.Add(Grd.CurrentCell.ColumnIndex)
        For Each CurIdx As Integer In ColIdx.Reverse
            Grd.Columns.RemoveAt(CurIdx)
        Next
    End Sub

    ''' <summary>Adds an empty row at the end and makes it current.</summary>
    <Extension()> Public Sub RowAdd(Grd As DataGridView)
        Dim RowIdx As Integer = Grd.Rows.Add()
        SelectRow(Grd, RowIdx)
    End Sub

    ''' <summary>Inserts an empty row above the current row (at the end when there is none).</summary>
    <Extension()> Public Sub RowInsert(Grd As DataGridView)
        If Grd.CurrentRow Is Nothing OrElse Grd.CurrentRow.IsNewRow Then
            RowAdd(Grd)
        Else
            Dim RowIdx As Integer = Grd.CurrentRow.Index
            Grd.Rows.Insert(RowIdx, 1)
            SelectRow(Grd, RowIdx)
        End If
    End Sub

    ''' <summary>Deletes the selected rows, or the rows of the selected cells.</summary>
    <Extension()> Public Sub RowDelete(Grd As DataGridView)
        For Each DelRow As DataGridViewRow In SelectedDataRows(Grd).OrderByDescending(Function(R) R.Index).ToList
            Grd.Rows.Remove(DelRow)
        Next
    End Sub

    ''' <summary>Index of the first row whose cell in column ColNam shows FndVal (ignoring case), or -1.</summary>
    <Extension()> Public Function RowFind(Grd As DataGridView, ColNam As String, FndVal As String) As Integer
        For Each CurRow As DataGridViewRow In DataRows(Grd)
            If String.Equals(CellString(CurRow.Cells(ColNam)), FndVal, StringComparison.OrdinalIgnoreCase) Then Return CurRow.Index
        Next
        Return -1
    End Function

    <Extension()> Public Sub MoveRowsUp(Grd As DataGridView)
        MoveRows(Grd, -1)
    End Sub

    <Extension()> Public Sub MoveRowsDown(Grd As DataGridView)
        MoveRows(Grd, 1)
    End Sub

    <Extension()> Public Sub MoveRowsToTop(Grd As DataGridView)
        MoveRows(Grd, Integer.MinValue)
    End Sub

    <Extension()> Public Sub MoveRowsToBottom(Grd As DataGridView)
        MoveRows(Grd, Integer.MaxValue)
    End Sub

    ''' <summary>
    ''' Moves the selected rows as one block by Offset rows, or to the top (MinValue) or bottom
    ''' (MaxValue); the rows stay selected. A block already at the edge stays where it is.
    ''' </summary>
    Private Sub MoveRows(Grd As DataGridView, Offset As Integer)
        Dim MovRow As List(Of DataGridViewRow) = SelectedDataRows(Grd).OrderBy(Function(R) R.Index).ToList
        If MovRow.Count = 0 Then Exit Sub
        Dim DatCnt As Integer = ActualRows(Grd)
        Dim CurCol As Integer = If(Grd.CurrentCell Is Nothing, 0, Grd.CurrentCell.ColumnIndex)
        Dim NewIdx As New List(Of Integer)
        Select Case Offset
            Case Integer.MinValue
                NewIdx.AddRange(Enumerable.Range(0, MovRow.Count))
            Case Integer.MaxValue
                NewIdx.AddRange(Enumerable.Range(DatCnt - MovRow.Count, MovRow.Count))
            Case Else
                If MovRow.First.Index + Offset < 0 OrElse MovRow.Last.Index + Offset >= DatCnt Then Exit Sub
                NewIdx.AddRange(MovRow.Select(Function(R) R.Index + Offset))
        End Select
        For Each CurRow As DataGridViewRow In MovRow
            Grd.Rows.Remove(CurRow)
        Next
        For RowNum As Integer = 0 To MovRow.Count - 1
            Grd.Rows.Insert(NewIdx(RowNum), MovRow(RowNum))
        Next
        Grd.ClearSelection()
        If CurCol < Grd.ColumnCount AndAlso Grd.Columns(CurCol).Visible Then Grd.CurrentCell = Grd(CurCol, NewIdx(0))
        For Each CurRow As DataGridViewRow In MovRow
            CurRow.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Sorts the rows on column ColIdx, "A" ascending or "D" descending. Values that both read as
    ''' numbers compare as numbers, others as text ignoring case.
    ''' </summary>
    <Extension()> Public Sub Sort(Grd As DataGridView, ColIdx As Integer, Optional SrtDir As String = "A")
        Dim Descend As Boolean = SrtDir.ToUpper.StartsWith("D")
        If Grd.DataSource IsNot Nothing Then
            Grd.Sort(Grd.Columns(ColIdx), If(Descend, ComponentModel.ListSortDirection.Descending, ComponentModel.ListSortDirection.Ascending))
        Else
            Grd.Sort(New RowComparer(ColIdx, Descend))
        End If
    End Sub

    Private Class RowComparer
        Implements IComparer
        Private ReadOnly ColIdx As Integer
        Private ReadOnly Descend As Boolean
        Sub New(Col As Integer, Dsc As Boolean)
            ColIdx = Col : Descend = Dsc
        End Sub
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim ValOne As String = CellString(CType(x, DataGridViewRow).Cells(ColIdx))
            Dim ValTwo As String = CellString(CType(y, DataGridViewRow).Cells(ColIdx))
            Dim NumOne, NumTwo As Double
            Dim Result As Integer
            If ReadNumber(ValOne, NumOne) AndAlso ReadNumber(ValTwo, NumTwo) Then
                Result = NumOne.CompareTo(NumTwo)
            Else
                Result = String.Compare(ValOne, ValTwo, StringComparison.CurrentCultureIgnoreCase)
            End If
            Return If(Descend, -Result, Result)
        End Function
    End Class

#End Region

#Region "Clipboard"

    ''' <summary>Copies the block of selected cells to the clipboard as tab-delimited text.</summary>
    <Extension()> Public Sub Copy(Grd As DataGridView)
        Dim BlkTxt As String = SelectionText(Grd)
        If BlkTxt.Length > 0 Then Clipboard.SetText(BlkTxt)
    End Sub

    ''' <summary>Copies the selected cells, then empties those that can be edited.</summary>
    <Extension()> Public Sub Cut(Grd As DataGridView)
        Copy(Grd)
        For Each SelCel As DataGridViewCell In Grd.SelectedCells
            If Not SelCel.ReadOnly AndAlso Not SelCel.OwningRow.IsNewRow Then SelCel.Value = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Pastes tab-delimited clipboard text with its top left at the current cell, adding rows
    ''' as needed. Read-only and hidden cells are skipped; a single value fills every selected cell.
    ''' </summary>
    <Extension()> Public Sub Paste(Grd As DataGridView)
        If Not Clipboard.ContainsText Then Exit Sub
        Dim TxtLin As List(Of String) = Clipboard.GetText.Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf).ToList
        Dim VisCol As List(Of DataGridViewColumn) = VisibleColumns(Grd)
        If VisCol.Count = 0 OrElse TxtLin.Count = 0 Then Exit Sub
        If TxtLin.Count = 1 AndAlso Not TxtLin(0).Contains(vbTab) AndAlso Grd.SelectedCells.Count > 1 Then
            For Each SelCel As DataGridViewCell In Grd.SelectedCells
                SetCell(SelCel, TxtLin(0))
            Next
            Exit Sub
        End If
        Dim BegRow As Integer = 0, BegCol As Integer = 0
        If Grd.CurrentCell IsNot Nothing Then
            BegRow = Grd.CurrentCell.RowIndex
            BegCol = VisCol.IndexOf(Grd.Columns(Grd.CurrentCell.ColumnIndex))
        End If
        For LinIdx As Integer = 0 To TxtLin.Count - 1
            Dim RowIdx As Integer = BegRow + LinIdx
            If RowIdx >= ActualRows(Grd) Then
                If Grd.DataSource IsNot Nothing Then Exit For
                RowIdx = Grd.Rows.Add()
            End If
            Dim CelTxt() As String = TxtLin(LinIdx).Split(ControlChars.Tab)
            For TxtIdx As Integer = 0 To CelTxt.Length - 1
                If BegCol + TxtIdx >= VisCol.Count Then Exit For
                SetCell(Grd(VisCol(BegCol + TxtIdx).Index, RowIdx), CelTxt(TxtIdx))
            Next
        Next
    End Sub

    ''' <summary>Puts the whole grid on the clipboard as tab-delimited text: a header line, then the data rows.</summary>
    <Extension()> Public Sub SendToClipboard(Grd As DataGridView)
        Clipboard.SetText(GridText(Grd, ControlChars.Tab))
    End Sub

#End Region

#Region "Output"

    ''' <summary>
    ''' HTML table of the visible columns (or those named in ColLst) and the data rows, as shown.
    ''' A title, when given, heads the table.
    ''' </summary>
    <Extension()> Public Function GridToHtml(Grd As DataGridView, Optional TitStr As String = "", Optional BrdSiz As Integer = 1,
                                             Optional ColLst As List(Of String) = Nothing) As String
        Dim UseCol As List(Of DataGridViewColumn) = VisibleColumns(Grd)
        If ColLst IsNot Nothing Then UseCol = UseCol.Where(Function(C) ColLst.Contains(C.Name)).ToList
        Dim HtmTxt As New StringBuilder
        HtmTxt.AppendLine("<table border='" & BrdSiz & "' cellspacing='0' cellpadding='3'>")
        If TitStr.Length > 0 Then HtmTxt.AppendLine("<caption><b>" & Net.WebUtility.HtmlEncode(TitStr) & "</b></caption>")
        If Grd.ColumnHeadersVisible Then
            HtmTxt.Append("<tr>")
            For Each CurCol As DataGridViewColumn In UseCol
                HtmTxt.Append("<th>" & Net.WebUtility.HtmlEncode(CurCol.HeaderText) & "</th>")
            Next
            HtmTxt.AppendLine("</tr>")
        End If
        For Each CurRow As DataGridViewRow In DataRows(Grd)
            HtmTxt.Append("<tr>")
            For Each CurCol As DataGridViewColumn In UseCol
                Dim CelTxt As String = CellString(CurRow.Cells(CurCol.Index))
                Dim AlnStr As String = If(IsRightAligned(CurRow.Cells(CurCol.Index)), " align='right'", "")
                HtmTxt.Append("<td" & AlnStr & ">" & If(CelTxt.Length = 0, "&nbsp;", Net.WebUtility.HtmlEncode(CelTxt)) & "</td>")
            Next
            HtmTxt.AppendLine("</tr>")
        Next
        HtmTxt.AppendLine("</table>")
        Return HtmTxt.ToString
    End Function

    ''' <summary>
    ''' Writes the grid as a web page and opens it with the system's browser. The title is TitStr,
    ''' or the grid's Tag when TitStr is empty.
    ''' </summary>
    <Extension()> Public Sub SendToBrowser(Grd As DataGridView, Optional TitStr As String = "")
        If TitStr.Length = 0 AndAlso TypeOf Grd.Tag Is String Then TitStr = CStr(Grd.Tag)
        Dim HtmTxt As String = WebHeader(TitStr) & GridToHtml(Grd, TitStr, 1, Nothing) & WebFooter()
        File.WriteAllText(HtmFil, HtmTxt, Encoding.UTF8)
        FileLaunch(HtmFil)
    End Sub

    ''' <summary>
    ''' Sends the grid to Excel: a running instance, else a new one with a new workbook. With
    ''' CelByCel each value goes into its own cell, numbers as numbers, with the headers bold;
    ''' otherwise the grid goes over the clipboard in one paste.
    ''' </summary>
    <Extension()> Public Sub SendToExcel(Grd As DataGridView, Optional CelByCel As Boolean = False)
        Dim XlsApp As Object
        Try
            XlsApp = GetActiveObject("Excel.Application")
        Catch ex As Exception
            XlsApp = CreateNewObject("Excel.Application")
            XlsApp.Visible = True
            XlsApp.Workbooks.Add()
        End Try
        Dim XlsSht As Object = XlsApp.ActiveSheet
        If CelByCel Then
            Dim UseCol As List(Of DataGridViewColumn) = VisibleColumns(Grd)
            Dim RowNum As Integer = 1
            If Grd.ColumnHeadersVisible Then
                For ColNum As Integer = 1 To UseCol.Count
                    XlsSht.Cells(1, ColNum).Value = UseCol(ColNum - 1).HeaderText
                    XlsSht.Cells(1, ColNum).Font.Bold = True
                Next
                RowNum = 2
            End If
            For Each CurRow As DataGridViewRow In DataRows(Grd)
                For ColNum As Integer = 1 To UseCol.Count
                    XlsSht.Cells(RowNum, ColNum).Value = CellValue(CurRow.Cells(UseCol(ColNum - 1).Index))
                Next
                RowNum += 1
            Next
        Else
            SendToClipboard(Grd)
            XlsSht.Paste()
        End If
        XlsSht.Columns.AutoFit()
        ReleaseObject(XlsApp)
    End Sub

    ''' <summary>
    ''' Sends the grid to Word: a running instance, else a new one with a new document. With
    ''' CelByCel the grid becomes a Word table; otherwise its text is pasted at the cursor.
    ''' </summary>
    <Extension()> Public Sub SendToWord(Grd As DataGridView, Optional CelByCel As Boolean = False)
        Dim WrdApp As Object
        Try
            WrdApp = GetActiveObject("Word.Application")
        Catch ex As Exception
            WrdApp = CreateNewObject("Word.Application")
            WrdApp.Visible = True
            WrdApp.Documents.Add()
        End Try
        If CelByCel Then
            Dim UseCol As List(Of DataGridViewColumn) = VisibleColumns(Grd)
            Dim DatRow As List(Of DataGridViewRow) = DataRows(Grd)
            Dim HdrCnt As Integer = If(Grd.ColumnHeadersVisible, 1, 0)
            Dim WrdTbl As Object = WrdApp.ActiveDocument.Tables.Add(WrdApp.Selection.Range, DatRow.Count + HdrCnt, UseCol.Count)
            For ColNum As Integer = 1 To UseCol.Count
                If HdrCnt = 1 Then WrdTbl.Cell(1, ColNum).Range.Text = UseCol(ColNum - 1).HeaderText
                For RowNum As Integer = 1 To DatRow.Count
                    WrdTbl.Cell(RowNum + HdrCnt, ColNum).Range.Text = CellString(DatRow(RowNum - 1).Cells(UseCol(ColNum - 1).Index))
                Next
            Next
        Else
            SendToClipboard(Grd)
            WrdApp.Selection.Collapse(Direction:=1)
            WrdApp.Selection.Paste()
        End If
        ReleaseObject(WrdApp)
    End Sub

    ''' <summary>Asks for a file and writes the grid to it as CSV, tab-delimited text, a web page, XML or an Excel workbook.</summary>
    <Extension()> Public Sub SendToFile(Grd As DataGridView)
        Using SavDlg As New SaveFileDialog
            SavDlg.Filter = "Comma Separated Values (*.csv)|*.csv|Tab Delimited Text (*.txt)|*.txt|Web Page (*.htm)|*.htm;*.html|Extensible Markup Language (*.xml)|*.xml|Microsoft Excel OpenXML (*.xlsx)|*.xlsx"
            SavDlg.Title = "Specify Output File"
            If SavDlg.ShowDialog <> DialogResult.OK Then Exit Sub
            Dim DatTbl As New DataTable(If(TypeOf Grd.Tag Is String AndAlso CStr(Grd.Tag).Length > 0, CStr(Grd.Tag), "Sheet1"))
            GenDataTable.LoadGrid(DatTbl, Grd)
            Select Case Path.GetExtension(SavDlg.FileName).ToUpper
                Case ".TXT"
                    File.WriteAllText(SavDlg.FileName, GridText(Grd, ControlChars.Tab), Encoding.UTF8)
                Case ".HTM", ".HTML"
                    GenDataTable.SaveHTML(DatTbl, SavDlg.FileName)
                Case ".XML"
                    GenDataTable.SaveXML(DatTbl, SavDlg.FileName)
                Case ".XLSX"
                    Using DatSet As New DataSet
                        DatSet.Tables.Add(DatTbl)
                        GenDataTable.SaveXLSx(DatSet, SavDlg.FileName, True)
                    End Using
                Case Else
                    GenDataTable.SaveCSV(DatTbl, SavDlg.FileName)
            End Select
        End Using
    End Sub

#End Region

#Region "Files and Filling"

    ''' <summary>
    ''' Asks for a file (FilFlt is a dialog filter) and writes the grid to it: a line of column
    ''' names, then one tab-delimited line of cell values per row.
    ''' </summary>
    <Extension()> Public Sub FileSave(Grd As DataGridView, FilFlt As String)
        Using SavDlg As New SaveFileDialog
            SavDlg.Filter = DialogFilter(FilFlt)
            SavDlg.Title = "Specify Output File"
            If SavDlg.ShowDialog <> DialogResult.OK Then Exit Sub
            Dim OutTxt As New StringBuilder
            OutTxt.Append(String.Join(vbTab, Grd.Columns.Cast(Of DataGridViewColumn).Select(Function(C) C.Name))).Append(vbCrLf)
            For Each CurRow As DataGridViewRow In DataRows(Grd)
                OutTxt.Append(String.Join(vbTab, CurRow.Cells.Cast(Of DataGridViewCell).Select(Function(C) RawString(C.Value)))).Append(vbCrLf)
            Next
            File.WriteAllText(SavDlg.FileName, OutTxt.ToString, Encoding.UTF8)
        End Using
    End Sub

    ''' <summary>
    ''' Asks for a file written by FileSave (FilFlt is a dialog filter, FilNam the name offered)
    ''' and replaces the grid's rows with its lines, matching columns by name. Returns the file
    ''' name, or "" when none was chosen.
    ''' </summary>
    <Extension()> Public Function FileLoad(Grd As DataGridView, FilFlt As String, Optional FilNam As String = "") As String
        Using OpnDlg As New OpenFileDialog
            OpnDlg.Filter = DialogFilter(FilFlt)
            OpnDlg.Title = "Specify Source File"
            OpnDlg.FileName = FilNam
            If OpnDlg.ShowDialog <> DialogResult.OK Then Return ""
            Dim FilLin() As String = File.ReadAllLines(OpnDlg.FileName, Encoding.UTF8)
            If FilLin.Length = 0 Then Return OpnDlg.FileName
            Dim ColNam() As String = FilLin(0).Split(ControlChars.Tab)
            Grd.Rows.Clear()
            For LinIdx As Integer = 1 To FilLin.Length - 1
                If FilLin(LinIdx).Length = 0 Then Continue For
                Dim CelTxt() As String = FilLin(LinIdx).Split(ControlChars.Tab)
                Dim RowIdx As Integer = Grd.Rows.Add()
                For ColIdx As Integer = 0 To Math.Min(ColNam.Length, CelTxt.Length) - 1
                    If Grd.Columns.Contains(ColNam(ColIdx)) Then SetCell(Grd(ColNam(ColIdx), RowIdx), CelTxt(ColIdx))
                Next
            Next
            Return OpnDlg.FileName
        End Using
    End Function

    ''' <summary>
    ''' A dialog filter from FilFlt, which callers give either whole ("Name (*.ext)|*.ext") or as
    ''' its description alone ("Name (*.ext)"), whose parentheses then hold the pattern.
    ''' </summary>
    Private Function DialogFilter(FilFlt As String) As String
        If FilFlt.Contains("|") Then Return FilFlt
        Dim PatMat As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(FilFlt, "\(([^)]*)\)")
        Return FilFlt & "|" & If(PatMat.Success, PatMat.Groups(1).Value, "*.*")
    End Function

    ''' <summary>
    ''' Fills the grid from a table: its columns are the table's (name, caption and type), its rows
    ''' the table's rows. Columns are not sized while they are added (a grid sizing columns that
    ''' have no rows yet fails), and are sized once the rows are in.
    ''' </summary>
    <Extension()> Public Sub FillFromData(Grd As DataGridView, DatTbl As DataTable)
        Grd.DataSource = Nothing
        Dim SizMod As DataGridViewAutoSizeColumnsMode = Grd.AutoSizeColumnsMode
        Grd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        Grd.Rows.Clear()
        Grd.Columns.Clear()
        For Each DatCol As DataColumn In DatTbl.Columns
            Dim NewCol As DataGridViewColumn
            If DatCol.DataType Is GetType(Boolean) Then
                NewCol = New DataGridViewCheckBoxColumn
            Else
                NewCol = New DataGridViewTextBoxColumn
            End If
            NewCol.Name = DatCol.ColumnName
            NewCol.HeaderText = DatCol.Caption
            NewCol.ValueType = DatCol.DataType
            If IsNumberType(DatCol.DataType) Then NewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Grd.Columns.Add(NewCol)
        Next
        For Each DatRow As DataRow In DatTbl.Rows
            If DatRow.RowState = DataRowState.Deleted Then Continue For
            Grd.Rows.Add(DatRow.ItemArray.Select(Function(V) If(IsDBNull(V), Nothing, V)).ToArray)
        Next
        Grd.AutoSizeColumnsMode = SizMod
    End Sub

    ''' <summary>Fills the grid from a table, as FillFromData.</summary>
    <Extension()> Public Sub GridFromTable(Grd As DataGridView, DatTbl As DataTable)
        FillFromData(Grd, DatTbl)
    End Sub

    ''' <summary>Fills the grid with two columns, Item and Value, one row per dictionary entry.</summary>
    <Extension()> Public Sub FillFromDictionary(Grd As DataGridView, DatDic As Dictionary(Of String, String))
        Grd.DataSource = Nothing
        Grd.Rows.Clear()
        Grd.Columns.Clear()
        Grd.Columns.Add("Item", "Item")
        Grd.Columns.Add("Value", "Value")
        For Each DatKvp As KeyValuePair(Of String, String) In DatDic
            Grd.Rows.Add(DatKvp.Key, DatKvp.Value)
        Next
    End Sub

    ''' <summary>A new grid with copies of the columns, the data rows' values and the Tag.</summary>
    <Extension()> Public Function Clone(Grd As DataGridView) As DataGridView
        Dim NewGrd As New DataGridView With {.AllowUserToAddRows = False, .Tag = Grd.Tag,
            .ColumnHeadersVisible = Grd.ColumnHeadersVisible, .RowHeadersVisible = Grd.RowHeadersVisible}
        For Each CurCol As DataGridViewColumn In Grd.Columns
            NewGrd.Columns.Add(CType(CurCol.Clone, DataGridViewColumn))
        Next
        For Each CurRow As DataGridViewRow In DataRows(Grd)
            Dim RowIdx As Integer = NewGrd.Rows.Add(CurRow.Cells.Cast(Of DataGridViewCell).Select(Function(C) C.Value).ToArray)
            NewGrd.Rows(RowIdx).Tag = CurRow.Tag
        Next
        Return NewGrd
    End Function

#End Region

#Region "Helpers"

    ''' <summary>The rows that hold data, in order, leaving out the new-row line.</summary>
    Friend Function DataRows(Grd As DataGridView) As List(Of DataGridViewRow)
        Return Grd.Rows.Cast(Of DataGridViewRow).Where(Function(R) Not R.IsNewRow).ToList
    End Function

    ''' <summary>The visible columns in display order.</summary>
    Friend Function VisibleColumns(Grd As DataGridView) As List(Of DataGridViewColumn)
        Return Grd.Columns.Cast(Of DataGridViewColumn).Where(Function(C) C.Visible).OrderBy(Function(C) C.DisplayIndex).ToList
    End Function

    ''' <summary>The selected rows, or else the rows of the selected cells, or else the current row.</summary>
    Private Function SelectedDataRows(Grd As DataGridView) As List(Of DataGridViewRow)
        Dim SelRow As New List(Of DataGridViewRow)(Grd.SelectedRows.Cast(Of DataGridViewRow))
        If SelRow.Count = 0 Then SelRow.AddRange(Grd.SelectedCells.Cast(Of DataGridViewCell).Select(Function(C) C.OwningRow).Distinct)
        If SelRow.Count = 0 AndAlso Grd.CurrentRow IsNot Nothing Then SelRow.Add(Grd.CurrentRow)
        Return SelRow.Where(Function(R) Not R.IsNewRow).ToList
    End Function

    Private Sub SelectRow(Grd As DataGridView, RowIdx As Integer)
        Dim VisCol As List(Of DataGridViewColumn) = VisibleColumns(Grd)
        If VisCol.Count = 0 Then Exit Sub
        Grd.ClearSelection()
        Grd.CurrentCell = Grd(VisCol(0).Index, RowIdx)
        Grd.Rows(RowIdx).Selected = True
    End Sub

    ''' <summary>Tab-delimited text of the block spanned by the selected cells (visible columns only).</summary>
    Private Function SelectionText(Grd As DataGridView) As String
        Dim SelCel As List(Of DataGridViewCell) = Grd.SelectedCells.Cast(Of DataGridViewCell).Where(Function(C) C.Visible AndAlso Not C.OwningRow.IsNewRow).ToList
        If SelCel.Count = 0 Then Return ""
        Dim UseCol As List(Of DataGridViewColumn) = VisibleColumns(Grd).Where(Function(C) SelCel.Any(Function(S) S.ColumnIndex = C.Index)).ToList
        Dim RowIdx As List(Of Integer) = SelCel.Select(Function(C) C.RowIndex).Distinct.OrderBy(Function(I) I).ToList
        Dim OutTxt As New StringBuilder
        For Each CurIdx As Integer In RowIdx
            OutTxt.Append(String.Join(vbTab, UseCol.Select(Function(C) If(Grd(C.Index, CurIdx).Selected, CellString(Grd(C.Index, CurIdx)), "")))).Append(vbCrLf)
        Next
        Return OutTxt.ToString
    End Function

    ''' <summary>The grid as delimited text: a header line, then the data rows, visible columns only.</summary>
    Private Function GridText(Grd As DataGridView, SepChr As String) As String
        Dim UseCol As List(Of DataGridViewColumn) = VisibleColumns(Grd)
        Dim OutTxt As New StringBuilder
        If Grd.ColumnHeadersVisible Then OutTxt.Append(String.Join(SepChr, UseCol.Select(Function(C) C.HeaderText))).Append(vbCrLf)
        For Each CurRow As DataGridViewRow In DataRows(Grd)
            OutTxt.Append(String.Join(SepChr, UseCol.Select(Function(C) CellString(CurRow.Cells(C.Index))))).Append(vbCrLf)
        Next
        Return OutTxt.ToString
    End Function

    ''' <summary>The text a cell shows (its formatted value).</summary>
    Friend Function CellString(Cel As DataGridViewCell) As String
        Dim FmtVal As Object = Nothing
        Try
            FmtVal = Cel.FormattedValue
        Catch ex As Exception
            FmtVal = Cel.Value
        End Try
        If FmtVal Is Nothing OrElse IsDBNull(FmtVal) Then Return ""
        Return FmtVal.ToString
    End Function

    ''' <summary>A cell's value for a spreadsheet: numbers stay numbers, everything else its shown text.</summary>
    Private Function CellValue(Cel As DataGridViewCell) As Object
        If Cel.Value IsNot Nothing AndAlso Not IsDBNull(Cel.Value) AndAlso IsNumberType(Cel.Value.GetType) Then Return CDbl(Cel.Value)
        Return CellString(Cel)
    End Function

    Private Function RawString(CelVal As Object) As String
        If CelVal Is Nothing OrElse IsDBNull(CelVal) Then Return ""
        If TypeOf CelVal Is IFormattable Then Return CType(CelVal, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
        Return CelVal.ToString
    End Function

    ''' <summary>Sets an editable cell from text, converted to the column's value type where it has one.</summary>
    Private Sub SetCell(Cel As DataGridViewCell, CelTxt As String)
        If Cel.ReadOnly OrElse Not Cel.Visible Then Exit Sub
        Dim ValTyp As Type = Cel.ValueType
        If CelTxt.Length = 0 Then
            Cel.Value = Nothing
        ElseIf ValTyp Is Nothing OrElse ValTyp Is GetType(String) OrElse ValTyp Is GetType(Object) Then
            Cel.Value = CelTxt
        Else
            Try
                Cel.Value = Convert.ChangeType(CelTxt, ValTyp, CultureInfo.CurrentCulture)
            Catch ex As Exception
                Try
                    Cel.Value = Convert.ChangeType(CelTxt, ValTyp, CultureInfo.InvariantCulture)
                Catch ex2 As Exception
                End Try
            End Try
        End If
    End Sub

    Private Function IsRightAligned(Cel As DataGridViewCell) As Boolean
        Dim CelAln As DataGridViewContentAlignment = Cel.InheritedStyle.Alignment
        Return CelAln = DataGridViewContentAlignment.MiddleRight OrElse CelAln = DataGridViewContentAlignment.TopRight OrElse CelAln = DataGridViewContentAlignment.BottomRight
    End Function

    Friend Function IsNumberType(ValTyp As Type) As Boolean
        Select Case Type.GetTypeCode(ValTyp)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return True
        End Select
        Return False
    End Function

    ''' <summary>Reads a number written in the current culture or the invariant one.</summary>
    Friend Function ReadNumber(NumTxt As String, ByRef NumVal As Double) As Boolean
        If NumTxt Is Nothing Then Return False
        Return Double.TryParse(NumTxt.Trim, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, NumVal) OrElse
               Double.TryParse(NumTxt.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, NumVal)
    End Function

#End Region

End Module
