' A form where the user picks a drawing file path and sends the rows of the PntGrd grid elsewhere
' through toolbar buttons. On load it applies the active editor's dark theme and prefixes the
' title, and it closes on Escape because key preview is on. Each toolbar handler hands the same
' grid to one helper in GenDataGrid or SupExtDataGrid, so exports reflect whatever the grid holds
' at click time.
Imports DotNetSupp
Public Class PntDwgImport

    ''' <summary>
    ''' Key passed to SupExtEditor.ShowHelp to choose this form's help.
    ''' </summary>
    Dim ObjKey As String = "PntDwgImp"

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Ctl As Control

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            Ctl = Me
            GenForms.SetDark(Ctl, AppUseBlu)
        End If

        ' The title prefix is added only when running outside the debugger.
        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        If Debugger.IsAttached Then '==TESTING==
            DwgFil.Text = "E:\MapData\PointFiles\PntFilCmp-Pri.auf"
        End If

        ' Without this, Escape pressed while a child control has focus would not reach
        ' MainForm_KeyDown.
        KeyPreview = True

    End Sub

    Private Sub DwgSel_Click(sender As Object, e As EventArgs) Handles DwgSel.Click
        Using Dlg As New OpenFileDialog
            Dlg.Filter = "Drawing Files (*.dwg)|*.dwg"
            Dlg.Title = "Select Drawing File"
            ' On cancel the previous path in DwgFil is kept.
            If Dlg.ShowDialog = DialogResult.OK Then
                DwgFil.Text = Dlg.FileName
            End If
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TbrCpy_Click(sender As System.Object, e As System.EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(PntGrd)
    End Sub

    Private Sub TbrExl_Click(sender As System.Object, e As System.EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(PntGrd, False)
    End Sub

    Private Sub TbrPrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrBro.Click
        GenDataGrid.SendToBrowser(PntGrd, "")
    End Sub

    Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(PntGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As System.Object, e As System.EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(PntGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As System.Object, e As System.EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(PntGrd, False)
    End Sub

End Class
