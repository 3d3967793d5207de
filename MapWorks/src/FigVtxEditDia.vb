''' <summary>
''' A modal dialog for editing three vertex fields, VtxNor, VtxEas and VtxElv. Accept and Cancel set
''' its result before closing, and loading applies the theme and title.
''' </summary>
Public Class FigVtxEditDia
    Dim ObjKey As String = "FigVtxEdt"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' The caller can read DialogResult after the dialog closes to tell whether the edits were
        ' accepted.
        Me.DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Dark styling is applied only when the active editor's DarkTheme check returns true.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The title keeps no prefix while a debugger is attached.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
    End Sub

    Private Sub VtxNor_GotFocus(sender As System.Object, e As System.EventArgs) Handles VtxNor.GotFocus
        ' Selecting all the text on focus lets typing replace the whole value, and the other two
        ' fields do the same.
        VtxNor.SelectionStart = 0
        VtxNor.SelectionLength = Len(VtxNor.Text)
    End Sub

    Private Sub VtxEas_GotFocus(sender As System.Object, e As System.EventArgs) Handles VtxEas.GotFocus
        VtxEas.SelectionStart = 0
        VtxEas.SelectionLength = Len(VtxEas.Text)
    End Sub

    Private Sub VtxElv_GotFocus(sender As System.Object, e As System.EventArgs) Handles VtxElv.GotFocus
        VtxElv.SelectionStart = 0
        VtxElv.SelectionLength = Len(VtxElv.Text)
    End Sub
End Class
