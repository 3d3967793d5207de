Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Imports DotNetSupp
Imports DotNetSupp.Colors
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenEditor

Public Class DrwTxtAlongForm
  Dim IsInit As Boolean = True

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    'Set dialog return value and close form
    DialogResult = DialogResult.OK
    Close()
  End Sub
  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    'Set dialog return value and close form
    DialogResult = DialogResult.Cancel
    Close()
  End Sub

  ''' <summary>
  ''' The theme is applied on load, so the dialog first paints in dark colors.
  ''' </summary>
  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    'Check global MapWorks editor to see if dark colors are required and assign
    If DarkTheme(ActEdt()) Then GenForms.SetDark(CType(Me, Control), AppUseBlu)
  End Sub
  Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    'Check for events
    DoEvents()
  End Sub

  ''' <summary>
  ''' Every time the height is validated, spacing and offset are reset from it, replacing earlier
  ''' entries. A height of 0.5 gives spacing 0.0125 and offset 0.125.
  ''' </summary>
  Private Sub TxtHgt_Validated(sender As Object, e As EventArgs) Handles TxtHgt.Validated
    SpcFac.Value = CDec(TxtHgt.Value * 0.025)
    VerOfs.Value = CDec(TxtHgt.Value * 0.25)
  End Sub

End Class
