<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AliDetReport
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.RepTxt = New System.Windows.Forms.TextBox()
        Me.TbrSav = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'AliLst
        '
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.Location = New System.Drawing.Point(12, 12)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(300, 21)
        '
        'RepTxt
        '
        Me.RepTxt.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.RepTxt.Location = New System.Drawing.Point(12, 42)
        Me.RepTxt.Multiline = True
        Me.RepTxt.Name = "RepTxt"
        Me.RepTxt.ReadOnly = True
        Me.RepTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.RepTxt.Size = New System.Drawing.Size(560, 300)
        Me.RepTxt.WordWrap = False
        '
        'TbrSav
        '
        Me.TbrSav.Location = New System.Drawing.Point(12, 352)
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(90, 25)
        Me.TbrSav.Text = "Save..."
        '
        'ShoHlp
        '
        Me.ShoHlp.Location = New System.Drawing.Point(386, 352)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(90, 25)
        Me.ShoHlp.Text = "Help"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(482, 352)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(90, 25)
        Me.Cancel.Text = "Close"
        '
        'AliDetReport
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(584, 389)
        Me.Controls.Add(Me.AliLst)
        Me.Controls.Add(Me.RepTxt)
        Me.Controls.Add(Me.TbrSav)
        Me.Controls.Add(Me.ShoHlp)
        Me.Controls.Add(Me.Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AliDetReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alignment Detail Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents RepTxt As System.Windows.Forms.TextBox
    Friend WithEvents TbrSav As System.Windows.Forms.Button
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button

End Class
