' Builds and edits a color table in a grid of value, red, green, blue and sample columns, where
' each row's sample cell is painted from its three color columns by GenerateSample. Rows come from
' interpolating between two picked swatch colors over a numeric range, from a loaded ".clr" file,
' or from direct cell edits and the color picker. Saving writes the same "ColorMap 1 1" text
' format that loading accepts. The range, minimum and maximum texts are restored from the registry
' on load and written back on close. Loops stop one row short of RowCount, so the grid's final row
' is always skipped.
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports Microsoft.Win32
Imports System.IO
Imports System.Text

Public Class FigLabelOpt
    ''' <summary>
    ''' Path of the last table loaded or saved; it prefills the save dialog.
    ''' </summary>
    Private LstFil As String = ""
    ''' <summary>
    ''' Used both as the registry subkey for the range settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "FigLabInf"
    ''' <summary>
    ''' Border color drawn around the two range swatches; switched to white under the dark theme.
    ''' </summary>
    Private BdrCol As Color = Color.Black

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        Me.Close()

    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Does nothing until a cell is selected, and Load clears the current cell. The grid cells hold
    ''' the components as text, which is converted implicitly when passed to Color.FromArgb.
    ''' </summary>
    Private Sub ColSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColSel.Click

        If WrkGrd.RowCount > 0 AndAlso WrkGrd.CurrentCell IsNot Nothing Then

            Dim strClrRed As String
            Dim strClrGrn As String
            Dim strClrBlu As String
            Dim colEdtCol As Color

            strClrRed = WrkGrd.Item(1, WrkGrd.CurrentCell.RowIndex).Value
            strClrGrn = WrkGrd.Item(2, WrkGrd.CurrentCell.RowIndex).Value
            strClrBlu = WrkGrd.Item(3, WrkGrd.CurrentCell.RowIndex).Value
            colEdtCol = Color.FromArgb(255, strClrRed, strClrGrn, strClrBlu)

            Using dlgNewCol As New ColorDialog()
                dlgNewCol.AllowFullOpen = True
                dlgNewCol.AnyColor = True
                dlgNewCol.Color = colEdtCol
                dlgNewCol.FullOpen = True

                If dlgNewCol.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    With dlgNewCol.Color
                        ' Writing back the byte components keeps every cell in 0 to 255, so
                        ' GenerateSample can rebuild the color.
                        WrkGrd.Item(1, WrkGrd.CurrentCell.RowIndex).Value = .R
                        WrkGrd.Item(2, WrkGrd.CurrentCell.RowIndex).Value = .G
                        WrkGrd.Item(3, WrkGrd.CurrentCell.RowIndex).Value = .B
                        GenerateSample(WrkGrd.CurrentCell.RowIndex)
                    End With
                End If
            End Using
        End If

    End Sub
    Private Sub DrwSeg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrwSeg.CheckedChanged
        SegArr.Enabled = DrwSeg.Checked
        SegGrd.Enabled = DrwSeg.Checked
        SegDis.Enabled = DrwSeg.Checked

    End Sub
    Private Sub DrwVtx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrwVtx.CheckedChanged
        VtxTic.Enabled = DrwVtx.Checked
        VtxSta.Enabled = DrwVtx.Checked
        VtxElv.Enabled = DrwVtx.Checked

    End Sub
    ''' <summary>
    ''' Repaints every sample cell except the grid's final row.
    ''' </summary>
    Private Sub GenSmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenSmp.Click

        For I As Integer = 0 To (WrkGrd.RowCount) - 2
            GenerateSample(I)
        Next

    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        ' Values are saved exactly as typed, even if they are blank or not numeric, because RngBld
        ' validates them only when it runs.
        RegPutValue("MapWorks", ObjKey, "IntVal", IntVal.Text)
        RegPutValue("MapWorks", ObjKey, "MinVal", MinVal.Text)
        RegPutValue("MapWorks", ObjKey, "MaxVal", MaxVal.Text)

    End Sub
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
            BdrCol = Color.White
        End If

        If Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Defaults apply only when the registry has no stored value.
        IntVal.Text = RegGetValue("MapWorks", ObjKey, "IntVal", "5.0")
        MinVal.Text = RegGetValue("MapWorks", ObjKey, "MinVal", "10.0")
        MaxVal.Text = RegGetValue("MapWorks", ObjKey, "MaxVal", "50.0")

        ' Swatch colors are not persisted, so each load starts from dark grey to near white.
        RngMin.BackColor = Color.FromArgb(96, 96, 96)
        RngMax.BackColor = Color.FromArgb(240, 240, 240)

        LabFea.Enabled = False : LabFea.Checked = False
        WrkGrd.CurrentCell = Nothing

    End Sub
    ''' <summary>
    ''' Fills the grid with one row per step from MinVal to MaxVal. Each row's color is a linear
    ''' blend between the RngMin and RngMax swatch colors.
    ''' </summary>
    Private Sub RngBld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RngBld.Click

        ' Only blank fields get a message; non-numeric input or a zero interval returns silently.
        If Not MinVal.Text.Length > 0 OrElse Not MaxVal.Text.Length > 0 Then
            MsgBox("Min/Max Values Cannot Be Blank", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
            Return
        End If


        If Not IsNumeric(MinVal.Text) OrElse Not IsNumeric(MaxVal.Text) OrElse Not IsNumeric(IntVal.Text) Then
            Return
        End If

        ' A zero step would never advance the For loop below.
        If ToDouble(IntVal.Text) = 0 Then
            Return
        End If

        ' The grid is cleared before the loop, so if MaxVal is below MinVal with a positive step
        ' the result is an empty grid.
        WrkGrd.Rows.Clear()

        Dim dblMin As Double = ToDouble(MinVal.Text)
        Dim dblMax As Double = ToDouble(MaxVal.Text)
        Dim dblInt As Double = ToDouble(IntVal.Text)

        Dim iniClrMin As Color = RngMin.BackColor
        Dim iniClrMax As Color = RngMax.BackColor
        ' Differences are signed, so the blend also works when the max swatch is darker than the
        ' min swatch.
        Dim intClrRed As Integer = CInt(iniClrMax.R) - CInt(iniClrMin.R)
        Dim intClrGrn As Integer = CInt(iniClrMax.G) - CInt(iniClrMin.G)
        Dim intClrBlu As Integer = CInt(iniClrMax.B) - CInt(iniClrMin.B)

        Dim intRowCnt As Integer = CType((dblMax - dblMin) / dblInt + 1, Integer)

        For dblVal As Double = dblMin To dblMax Step dblInt

            Dim newRow As Integer = WrkGrd.Rows.Add()

            ' Progress runs from 0 at MinVal to 1 at MaxVal. When MinVal equals MaxVal the loop
            ' runs once and the guard avoids dividing by zero. Example with the defaults 10, 50
            ' and 5: nine rows from 10 to 50, and at 30 progress is 0.5. Red is then 96 + 144 *
            ' 0.5 = 168.
            Dim dblProg As Double = If(dblMax = dblMin, 0, (dblVal - dblMin) / (dblMax - dblMin))

            WrkGrd.Item(0, newRow).Value = dblVal.ToString("f2")
            WrkGrd.Item(1, newRow).Value = CType(iniClrMin.R + (intClrRed * dblProg), Integer)
            WrkGrd.Item(2, newRow).Value = CType(iniClrMin.G + (intClrGrn * dblProg), Integer)
            WrkGrd.Item(3, newRow).Value = CType(iniClrMin.B + (intClrBlu * dblProg), Integer)
            GenerateSample(newRow)

        Next

    End Sub
    ''' <summary>
    ''' Shared by both swatches. Sender is used late-bound to read and set whichever swatch was
    ''' clicked.
    ''' </summary>
    Private Sub RngPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RngMin.Click, RngMax.Click

        Using dlgNewCol As New ColorDialog()
            dlgNewCol.AllowFullOpen = True
            dlgNewCol.AnyColor = True
            dlgNewCol.FullOpen = True
            dlgNewCol.Color = sender.BackColor

            If dlgNewCol.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sender.BackColor = dlgNewCol.Color
            End If
        End Using
    End Sub
    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click

        DotNetSupp.GenDataGrid.SendToExcel(WrkGrd, False)

    End Sub
    Private Sub TbrLod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrLod.Click

        Using NewDlg As New OpenFileDialog()

            ' Set file dialog properties
            NewDlg.Filter = "Color Tables (*.clr)|*.clr"
            NewDlg.Title = "Select Text File"

            ' Display and process the file dialog
            If NewDlg.ShowDialog() = DialogResult.OK Then
                LoadColorTable(NewDlg.FileName)
            End If

        End Using

    End Sub
    Private Sub TbrHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub
    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click

        WrkGrd.Rows.Clear()

    End Sub
    Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click

        DotNetSupp.GenDataGrid.SendToBrowser(WrkGrd, "")

    End Sub
    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click

        Dim dblCol0Val As Double
        Dim strCol1Val As String
        Dim strCol2Val As String
        Dim strCol3Val As String

        ' The file is a header line followed by one "value R G B" line per row, space separated;
        ' LoadColorTable parses that same layout.
        Using NewDlg As New SaveFileDialog()

            ' Set file dialog properties
            NewDlg.Filter = "Color Tables (*.clr)|*.clr"
            NewDlg.Title = "Select Text File"
            If LstFil.Length > 0 Then NewDlg.FileName = LstFil

            ' Display and process the file dialog
            If NewDlg.ShowDialog() = DialogResult.OK Then
                LstFil = NewDlg.FileName

                Using FilWrt As New StreamWriter(LstFil, False, Encoding.Default)

                    FilWrt.WriteLine("ColorMap 1 1")

                    For I As Integer = 0 To (WrkGrd.RowCount) - 2

                        ' The value cell is converted to Double, so a non-numeric entry raises a
                        ' conversion error here.
                        dblCol0Val = WrkGrd.Item(0, I).Value
                        strCol1Val = WrkGrd.Item(1, I).Value
                        strCol2Val = WrkGrd.Item(2, I).Value
                        strCol3Val = WrkGrd.Item(3, I).Value

                        RGB(strCol1Val, strCol2Val, strCol3Val)
                        FilWrt.WriteLine(String.Format("{0} {1} {2} {3}", dblCol0Val, strCol1Val, strCol2Val, strCol3Val))

                    Next

                    FilWrt.Close()
                End Using
            End If

        End Using

    End Sub
    Private Sub TbrSrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSrt.Click

        ' Orders rows by the numeric value in the first column rather than by its text.
        WrkGrd.Sort(New RangeCompare)

    End Sub
    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click

        ' A copy is used so the legend can drop the red, green and blue columns without touching
        ' the working grid. Only the value and sample columns remain, and the Tag supplies the
        ' legend title.
        Dim NewGrd As DataGridView = DotNetSupp.GenDataGrid.Clone(WrkGrd)
        NewGrd.Columns.Remove("ColRed")
        NewGrd.Columns.Remove("ColBlu")
        NewGrd.Columns.Remove("ColGrn")
        NewGrd.Tag = "Color Legend"

        SupExtDataGrid.SendToTable(NewGrd)
        NewGrd.Dispose()
    End Sub
    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click

        DotNetSupp.GenDataGrid.SendToWord(WrkGrd, False)

    End Sub
    Private Sub VtxElv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VtxElv.CheckedChanged
        VtxLhl.Enabled = VtxElv.Checked
        VtxOhl.Enabled = VtxElv.Checked

    End Sub
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged

        ' Committing on every change pushes the edited value into the cell right away, so the
        ' sample refresh at end of edit reads the new value.
        If WrkGrd.IsCurrentCellDirty Then
            WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub
    Private Sub WrkGrd_CellEndEdit(ByVal sender As Object, ByVal e As Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit

        GenerateSample(e.RowIndex)

    End Sub
    ''' <summary>
    ''' Rebuilds one row's sample color from columns 1 to 3. Color.FromArgb throws ArgumentException
    ''' if any component falls outside 0 to 255.
    ''' </summary>
    Private Sub GenerateSample(GrdRow As Integer)

        Dim strClrRed As String
        Dim strClrGrn As String
        Dim strClrBlu As String
        Dim colEdtCol As Color

        strClrRed = WrkGrd.Item(1, GrdRow).Value
        strClrGrn = WrkGrd.Item(2, GrdRow).Value
        strClrBlu = WrkGrd.Item(3, GrdRow).Value
        colEdtCol = Color.FromArgb(255, strClrRed, strClrGrn, strClrBlu)

        WrkGrd.Item(4, GrdRow).Style.BackColor = colEdtCol

    End Sub
    ''' <summary>
    ''' Replaces the grid with the rows of a ".clr" file, but only when its first line is exactly
    ''' "ColorMap 1 1". A missing file leaves everything unchanged. A file with a different header
    ''' leaves the grid unchanged but still becomes LstFil.
    ''' </summary>
    Private Sub LoadColorTable(FilNam As String)

        If File.Exists(FilNam) = True Then

            Using TxtRdr As New StreamReader(FilNam, Encoding.Default)

                Dim aryLin() As String
                Dim colLin As List(Of String)

                If TxtRdr.ReadLine = "ColorMap 1 1" Then
                    Me.WrkGrd.SuspendLayout()
                    WrkGrd.Rows.Clear()

                    Do While TxtRdr.Peek() >= 0

                        ' The first token must parse as a Double, and the next three become the
                        ' red, green and blue cells.
                        aryLin = TxtRdr.ReadLine.Split(" ")
                        colLin = New List(Of String)(aryLin)
                        WrkGrd.Rows.Add(CDbl(colLin(0)), colLin(1), colLin(2), colLin(3))
                        ' RowCount minus 2 is the row just added, because the final grid row is
                        ' skipped as elsewhere in the form.
                        GenerateSample(WrkGrd.RowCount - 2)

                    Loop

                    Me.WrkGrd.ResumeLayout()
                End If

                LstFil = FilNam
                TxtRdr.Close()
            End Using

        End If

    End Sub
    ''' <summary>
    ''' Draws a one-pixel border so a swatch stays visible when its color matches the form
    ''' background.
    ''' </summary>
    Private Sub RngMin_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs) Handles RngMin.Paint
        ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 0, RngMin.Width, RngMin.Height), BdrCol, ButtonBorderStyle.Solid)

    End Sub
    Private Sub RngMax_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs) Handles RngMax.Paint
        ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 0, RngMax.Width, RngMax.Height), BdrCol, ButtonBorderStyle.Solid)

    End Sub

    ''' <summary>
    ''' Comparer for DataGridView.Sort that orders rows ascending by the numeric value of the first
    ''' cell. Equal values compare as 0, and every cell must convert with CDbl.
    ''' </summary>
    Private Class RangeCompare
        Implements IComparer

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare

            Dim RowOne As DataGridViewRow = CType(x, DataGridViewRow)
            Dim RowTwo As DataGridViewRow = CType(y, DataGridViewRow)

            If CDbl(RowOne.Cells(0).Value) > CDbl(RowTwo.Cells(0).Value) Then
                Return 1
            ElseIf CDbl(RowOne.Cells(0).Value) < CDbl(RowTwo.Cells(0).Value) Then
                Return -1
            Else
                Return 0
            End If

        End Function

    End Class
End Class
