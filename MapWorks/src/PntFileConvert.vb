' Batch-converts point files listed in a grid into the export format picked in a drop-down. PrcAdd
' fills the grid with one row per chosen file, holding the name and the folder. Accept reads each
' row's file and writes the points beside it under the new extension. The chosen format index is
' saved to the registry on close and restored on load.
Imports System.IO

Public Class PntFileConvert

    Dim ObjKey As String = "PntFilCnv"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If ExpFmt.Text.Length > 0 Then
            If PrcGrd.RowCount > 0 Then
                ' Takes the three characters before the last one as the extension, so "CSV
                ' (*.csv)" gives "csv"; the text must be at least four characters long.
                Dim exp As String = ExpFmt.Text.Substring(ExpFmt.Text.Length - 4, 3).ToLower
                For i As Integer = 0 To PrcGrd.Rows.Count - 1 Step 1
                    ' Scrolls to and selects the current row so the user can follow progress.
                    PrcGrd.FirstDisplayedScrollingRowIndex = i
                    PrcGrd.Rows(i).Selected = True
                    ' Column 1 holds the folder with a trailing backslash and column 0 the file
                    ' name, as PrcAdd stores them.
                    Dim impFil As String = PrcGrd.Item(1, i).Value & PrcGrd.Item(0, i).Value
                    Dim expFIl As String = Path.GetDirectoryName(impFil) & "\" & Path.GetFileNameWithoutExtension(impFil) & "." & exp
                    Me.StaFrm.Text = "Reading File [" & impFil & "]"
                    Dim NewPnts As List(Of SurveyPoint) = PntFileRead(impFil, "")
                    ' A file that yields no points is skipped but still counts toward the
                    ' progress.
                    If NewPnts.Count > 0 Then
                        Me.StaFrm.Text = "Writing File [" & expFIl & "]"
                        PntFileWrite(expFIl, NewPnts)
                    End If
                    ' Counts this file as done, so 4 files show 25, 50, 75
                    ' and 100.
                    SetValue(OvrPro, CInt(((i + 1) / PrcGrd.Rows.Count) * 100))
                    ' Lets the status text and progress bar repaint while the loop runs.
                    DoEvents()
                Next

                Me.Close()
            Else
                MsgBox("No Files Selected", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("No Output Format Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Restored by MainForm_Load on the next opening.
        RegPutValue("MapWorks", ObjKey, "FmtIdx", ExpFmt.SelectedIndex)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt()) = True Then GenForms.SetDark(Me, AppUseBlu)
        If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        ExpFmt.Items.AddRange(PntExportFilters().ToArray)
        ' Falls back to the first format when no index has been saved.
        ExpFmt.SelectedIndex = CInt(RegGetValue("MapWorks", ObjKey, "FmtIdx", 0))
        Cancel.Focus()
    End Sub

    Private Sub PrcAdd_Click(sender As Object, e As EventArgs) Handles PrcAdd.Click
        Dim Diag As New OpenFileDialog With {
            .Filter = ExtFilters(PntImportFilters),
            .Title = "Select Data Files",
            .Multiselect = True
        }
        If Diag.ShowDialog = DialogResult.OK Then
            For Each file As String In Diag.FileNames
                ' The trailing backslash lets Accept join folder and name directly.
                Dim Pth As String = Path.GetDirectoryName(file) & "\"
                Dim Fil As String = Path.GetFileName(file)
                Me.PrcGrd.Rows.Add(Fil, Pth)
            Next
        End If
        Diag.Dispose()
        Accept.Focus()
    End Sub

    Private Sub PrcClear_Click(sender As Object, e As EventArgs) Handles PrcClear.Click
        Me.PrcGrd.Rows.Clear()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt(), ObjKey)
    End Sub

End Class
