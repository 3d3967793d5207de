' Loads a survey elevation grid from a file, shows it in an editable DataGridView and writes the
' edited grid back out in a chosen export format. The grid is shown upside down: data row 0 is
' placed in the bottom grid row, and every handler converts between the two with RowCount - row -
' 1. SurDat mirrors the displayed values, and both the factor processing and cell edits update
' SurDat and the cell together. Saving rebuilds the elevations from the grid cells alone. SurDat
' stays Nothing until a file loads, so the editing handlers depend on FilLod having run first.
Imports DotNetSupp

Public Class SurGridEdit
#Region "Class Variables"

    Private SurFil As String        'Source Survey File
    Private SurObj As New GridFile  'Survey Object
    ''' <summary>
    ''' Elevations indexed (data row, column), filled on load and updated by the factor and cell
    ''' edit handlers. Cells with no reading hold SurObj.NullValue rather than an empty value.
    ''' </summary>
    Private SurDat(,) As Double = Nothing 'Survey Data
    ''' <summary>
    ''' Key passed to ShowHelp to select this form's help topic.
    ''' </summary>
    Private ObjKey As String = "SurGrdEdt"

#End Region

#Region "Class Modifiers"

    Private Const FrmTit As String = "MapWorks Grid Editor"

#End Region

#Region "Class Methods"
    ''' <summary>
    ''' The clipboard, row and column commands are all handed to the shared GenDataGrid helpers and
    ''' act on WrkGrd only.
    ''' </summary>
    Private Sub ClpCpy_Click(sender As Object, e As EventArgs) Handles ClpCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub

    Private Sub ClpCut_Click(sender As Object, e As EventArgs) Handles ClpCut.Click
        GenDataGrid.Cut(WrkGrd)
    End Sub

    Private Sub ClpPst_Click(sender As Object, e As EventArgs) Handles ClpPst.Click
        GenDataGrid.Paste(WrkGrd)
    End Sub

    Private Sub ColAdd_Click(sender As Object, e As EventArgs) Handles ColAdd.Click
        GenDataGrid.ColumnAdd(WrkGrd)
    End Sub

    Private Sub ColDel_Click(sender As Object, e As EventArgs) Handles ColDel.Click
        GenDataGrid.ColumnDelete(WrkGrd)
    End Sub

    Private Sub FacOpt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FacOpt.SelectedIndexChanged
        ' "Blank" needs no factor, so the value box is cleared and locked. Every other operation
        ' clears it and reopens it for a fresh number.
        If FacOpt.Text = "Blank" Then
            FacVal.Text = ""
            FacVal.Enabled = False
            FacVal.BackColor = BackColor
        Else
            FacVal.Text = ""
            FacVal.Enabled = True
            FacVal.BackColor = Drawing.SystemColors.Window
        End If
    End Sub

    Private Sub FacPrc_Click(sender As Object, e As EventArgs) Handles FacPrc.Click
        Dim [Continue] As Boolean = True
        Dim Cell As DataGridViewCell

        ' Any operation except Blank needs a factor. Divide also refuses a factor of 0: "Divide"
        ' with "0" leaves Continue False and nothing is processed.
        If FacOpt.Text <> "Blank" Then
            If FacVal.Text = "" Then
                [Continue] = False                                  ' Must Have Factor For All But Blank
            ElseIf FacOpt.Text = "Divide" Then
                If CDbl(FacVal.Text) = 0 Then [Continue] = False   ' Cannot Divide By Zero
            End If
        End If

        If [Continue] = True Then
            Dim Dx As Integer
            Dim Fx As Double = 0

            ' Fx stays 0 when the box is empty, which only happens for Blank. Invert ignores Fx
            ' entirely.
            If FacVal.Text.Length > 0 Then Fx = CDbl(FacVal.Text)
            ProgressInit(ActEdt, "Processing: ", WrkGrd.SelectedCells.Count)

            For Each Cell In WrkGrd.SelectedCells
                ' Maps the grid row back to the data row. With RowCount 10, grid row 0 (the top)
                ' is data row 9.
                Dx = SurObj.RowCount - Cell.RowIndex - 1
                Select Case FacOpt.Text
                    Case Is = "Blank"
                        ' The data gets the null marker and the cell gets empty text, which the
                        ' save routine also reads as null.
                        SurDat(Dx, Cell.ColumnIndex) = SurObj.NullValue
                        Cell.Value = ""
                    Case Is = "Set"
                        SurDat(Dx, Cell.ColumnIndex) = Fx
                        Cell.Value = SurDat(Dx, Cell.ColumnIndex)
                    Case Else
                        ' Null cells are skipped by the arithmetic, so the null marker is never
                        ' turned into a real value. Skipped cells are still coloured and counted.
                        If SurDat(Dx, Cell.ColumnIndex) <> SurObj.NullValue Then
                            Select Case FacOpt.Text
                                Case Is = "Add"
                                    SurDat(Dx, Cell.ColumnIndex) = SurDat(Dx, Cell.ColumnIndex) + Fx
                                Case Is = "Subtract"
                                    SurDat(Dx, Cell.ColumnIndex) = SurDat(Dx, Cell.ColumnIndex) - Fx
                                Case Is = "Multiply"
                                    SurDat(Dx, Cell.ColumnIndex) = SurDat(Dx, Cell.ColumnIndex) * Fx
                                Case Is = "Divide"
                                    SurDat(Dx, Cell.ColumnIndex) = SurDat(Dx, Cell.ColumnIndex) / Fx
                                Case Is = "Invert"
                                    SurDat(Dx, Cell.ColumnIndex) = GenDouble.Inverted(SurDat(Dx, Cell.ColumnIndex))
                            End Select
                            Cell.Value = SurDat(Dx, Cell.ColumnIndex)
                        End If
                End Select
                ' Red marks every processed cell, the same marking a manual edit gets.
                Cell.Style.ForeColor = Color.Red
                ProgressBump(ActEdt)
            Next

            ProgressStop(ActEdt)
        End If
    End Sub

    Private Sub FilLod_Click(sender As Object, e As EventArgs) Handles FilLod.Click
        Dim ObjOpn As New OpenFileDialog

        ObjOpn.Filter = GenSystem.ExtFilters(GridSupport.GrdImportFilters)  ' Set Supported File Filters
        ObjOpn.Title = "Open Source File"                                   ' Set File Dialog Title
        If ObjOpn.ShowDialog() = DialogResult.OK Then                       ' Wait For Selection ...
            SurFil = ObjOpn.FileName                                        ' Get Source File Out Of Dialog Stack
            SurObj.Import(SurFil, False)                                    ' Import Requested File
            If SurObj.IsValid Then                                          ' If Successful ... Load Structures And Display
                ' From here SurDat holds the imported elevations that drive the grid fill below.
                SurDat = SurObj.Elevations
                Text() = "MapWorks Grid Editor [" & SurFil & "]"
                HorCrd.Text() = SurObj.Extents.MinPoint.X.ToString("F2")
                VerCrd.Text() = SurObj.Extents.MinPoint.Y.ToString("F2")
                NumRow.Text() = SurObj.RowCount
                NumCol.Text() = SurObj.ColumnCount
                CelHgt.Text() = SurObj.CellHeight.ToString("F2")
                CelWid.Text() = SurObj.CellWidth.ToString("F2")
                NulVal.Text() = SurObj.NullValue.ToString("F2")
                WrkGrd.Rows.Clear()
                WrkGrd.Columns.Clear()
                ' Scroll bars, layout and column autosizing are held off while the grid is
                ' rebuilt. They are restored after the fill, so the grid is only measured once.
                WrkGrd.ScrollBars = ScrollBars.None
                ProgressInit(ActEdt, "Filling: ", SurObj.RowCount)
                WrkGrd.SuspendLayout()
                WrkGrd.AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.None
                For I = 0 To SurObj.ColumnCount - 1
                    ' Column names are "_0", "_1", and so on, while the visible headers count from
                    ' 1.
                    WrkGrd.Columns.Add("_" & I.ToString, (I + 1).ToString)
                Next
                WrkGrd.Rows.Add(SurObj.RowCount)
                For iRow = 0 To SurObj.RowCount - 1
                    ' Row headers number the grid from the top, so header "1" labels the last data
                    ' row.
                    WrkGrd.Rows(iRow).HeaderCell.Value = (iRow + 1).ToString
                    WrkGrd.Rows(iRow).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    For iCol = 0 To SurObj.ColumnCount - 1
                        ' Null elevations are left as empty cells, which the save reads back as
                        ' Nothing and stores as null.
                        If SurDat(iRow, iCol) <> SurObj.NullValue Then
                            ' With RowCount 5, data row 0 lands in grid row 4, the bottom of the
                            ' grid.
                            WrkGrd.Item(iCol, SurObj.RowCount - iRow - 1).Value = SurDat(iRow, iCol)
                        End If
                    Next
                    ProgressBump(ActEdt)
                Next
                WrkGrd.ScrollBars = ScrollBars.Both
                ' F3 only changes how values are shown; the cells keep their full double values.
                WrkGrd.DefaultCellStyle.Format = "F3"
                WrkGrd.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                WrkGrd.AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
                WrkGrd.ResumeLayout()
                ProgressStop(ActEdt)
                WrkGrd.Focus()
            End If
        End If

    End Sub
    Private Sub FilSav_Click(sender As Object, e As EventArgs) Handles FilSav.Click
        Dim ObjSav As New SaveFileDialog

        ObjSav.Filter = GenSystem.ExtFilters(GridSupport.GrdExportFilters) ' Set Supported File Filters
        ObjSav.Title = "Specify Target File"                            ' Set File Dialog Title
        ObjSav.FileName = SurFil                                        ' Start With Current File
        If ObjSav.ShowDialog() = DialogResult.OK Then                   ' Wait For Selection ...

            ' The extremes are set so that the first real value replaces both. If every cell is
            ' blank, they reach SetElevRange unchanged.
            Dim minElev As Double = Double.MaxValue
            Dim maxElev As Double = Double.MinValue
            Dim Style As Integer
            ProgressInit(ActEdt, "Evaluating: ", WrkGrd.RowCount)

            ' Sizes come from the grid, so rows and columns added or deleted through the grid
            ' commands are what get saved.
            SurObj.RowCount = WrkGrd.RowCount
            SurObj.ColumnCount = WrkGrd.ColumnCount
            Dim ElevArray(WrkGrd.RowCount, WrkGrd.ColumnCount) As Double
            For iRow = 0 To SurObj.RowCount - 1
                ' The grid shows the last data row at the top (as loaded), so data row iRow is read
                ' back from grid row RowCount - iRow - 1.
                Dim GrdRow As Integer = SurObj.RowCount - iRow - 1
                For iCol = 0 To SurObj.ColumnCount - 1
                    ' A cell counts as null either when it never held a value or when Blank
                    ' processing or an edit left it as empty text.
                    If WrkGrd.Item(iCol, GrdRow).Value Is Nothing Then
                        ElevArray(iRow, iCol) = SurObj.NullValue
                    ElseIf WrkGrd.Item(iCol, GrdRow).Value.ToString = "" Then
                        ElevArray(iRow, iCol) = SurObj.NullValue
                    Else
                        ' Only real values widen the elevation range.
                        ElevArray(iRow, iCol) = CDbl(WrkGrd.Item(iCol, GrdRow).Value)
                        minElev = Math.Min(minElev, ElevArray(iRow, iCol))
                        maxElev = Math.Max(maxElev, ElevArray(iRow, iCol))
                    End If
                Next
                ProgressBump(ActEdt)
            Next
            ProgressStop(ActEdt)

            SurObj.SetElevRange(minElev, maxElev)
            SurObj.Elevations = ElevArray
            SurFil = ObjSav.FileName
            ' The output style is worked out from the filter picked in the save dialog.
            Style = GrdOutputOption(GenForms.FilterString(ObjSav))
            ' A failed export only shows a message. The title and SurFil still change to the new
            ' target name.
            If Not SurObj.Export(SurFil, Style) Then
                MsgBox("Error Creating File!", MsgBoxStyle.Critical, Me.Text)
            End If
            Me.Text() = "MapWorks Grid Editor [" & SurFil & "]"
        End If

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Drops the grid object's reference as the form closes.
        SurObj = Nothing
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The dark theme is applied only when DarkTheme reports it for this application.
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' The product prefix is added to the title only when running without a debugger.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
    End Sub

    Private Sub RowAdd_Click(sender As Object, e As EventArgs) Handles RowAdd.Click
        GenDataGrid.RowAdd(WrkGrd)
    End Sub

    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
        GenDataGrid.RowDelete(WrkGrd)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Each Tbl command passes the whole grid to a shared helper for Excel, browser printing, a
    ''' table or Word.
    ''' </summary>
    Private Sub TblExl_Click(sender As Object, e As EventArgs) Handles TblExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TblPrt_Click(sender As Object, e As EventArgs) Handles TblPrt.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TblTbl_Click(sender As Object, e As EventArgs) Handles TblTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TblWrd_Click(sender As Object, e As EventArgs) Handles TblWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

    Private Sub WrkGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit
        WrkGrd.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
        ' The edited value is stored in the mirrored data row, matching the order used when the
        ' grid was filled. A cleared cell, or text that is no number, is left blank and holds the
        ' null value, as a blank cell is saved.
        If IsNumeric(WrkGrd.Item(e.ColumnIndex, e.RowIndex).Value) Then
            SurDat(SurObj.RowCount - e.RowIndex - 1, e.ColumnIndex) = CDbl(WrkGrd.Item(e.ColumnIndex, e.RowIndex).Value)
        Else
            WrkGrd.Item(e.ColumnIndex, e.RowIndex).Value = ""
            SurDat(SurObj.RowCount - e.RowIndex - 1, e.ColumnIndex) = SurObj.NullValue
        End If
    End Sub

    Private Sub WrkGrd_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEnter
        Dim Z, X As String
        ' Northing uses the data row, not the grid row. With MinPoint.Y 1000, CellHeight 5 and
        ' RowCount 10, grid row 0 is data row 9 and shows 1,045.00.
        Z = Format(SurObj.MinPoint.Y + (SurObj.RowCount - e.RowIndex - 1) * SurObj.CellHeight, "#,###,##0.00")
        ' Easting steps by CellWidth per column. Column 2 with MinPoint.X 500 and CellWidth 5
        ' shows 510.00.
        X = Format(SurObj.MinPoint.X + ((e.ColumnIndex - 0) * SurObj.CellWidth), "#,###,##0.00")
        CurPos.Text = "N:" & Z & "  E:" & X
    End Sub

#End Region

End Class
