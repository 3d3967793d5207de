<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PntFileExport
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
        Me.GrpLab = New System.Windows.Forms.Label()
        Me.GrpLst = New System.Windows.Forms.ComboBox()
        Me.FmtLab = New System.Windows.Forms.Label()
        Me.ExpFmt = New System.Windows.Forms.ComboBox()
        Me.FilLab = New System.Windows.Forms.Label()
        Me.FilNam = New System.Windows.Forms.TextBox()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'GrpLab
        '
        Me.GrpLab.Location = New System.Drawing.Point(12, 15)
        Me.GrpLab.Name = "GrpLab"
        Me.GrpLab.Size = New System.Drawing.Size(90, 20)
        Me.GrpLab.TabIndex = 0
        Me.GrpLab.Text = "Point Group:"
        '
        'GrpLst
        '
        Me.GrpLst.Location = New System.Drawing.Point(110, 12)
        Me.GrpLst.Name = "GrpLst"
        Me.GrpLst.Size = New System.Drawing.Size(262, 24)
        Me.GrpLst.TabIndex = 1
        Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'FmtLab
        '
        Me.FmtLab.Location = New System.Drawing.Point(12, 47)
        Me.FmtLab.Name = "FmtLab"
        Me.FmtLab.Size = New System.Drawing.Size(90, 20)
        Me.FmtLab.TabIndex = 2
        Me.FmtLab.Text = "Format:"
        '
        'ExpFmt
        '
        Me.ExpFmt.Location = New System.Drawing.Point(110, 44)
        Me.ExpFmt.Name = "ExpFmt"
        Me.ExpFmt.Size = New System.Drawing.Size(262, 24)
        Me.ExpFmt.TabIndex = 3
        Me.ExpFmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'FilLab
        '
        Me.FilLab.Location = New System.Drawing.Point(12, 79)
        Me.FilLab.Name = "FilLab"
        Me.FilLab.Size = New System.Drawing.Size(90, 20)
        Me.FilLab.TabIndex = 4
        Me.FilLab.Text = "File:"
        '
        'FilNam
        '
        Me.FilNam.Location = New System.Drawing.Point(110, 76)
        Me.FilNam.Name = "FilNam"
        Me.FilNam.Size = New System.Drawing.Size(226, 24)
        Me.FilNam.TabIndex = 5
        Me.FilNam.Text = ""
        '
        'FilSel
        '
        Me.FilSel.Location = New System.Drawing.Point(340, 75)
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Size = New System.Drawing.Size(32, 26)
        Me.FilSel.TabIndex = 6
        Me.FilSel.Text = "..."
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(216, 116)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(75, 28)
        Me.Accept.TabIndex = 7
        Me.Accept.Text = "Accept"
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(297, 116)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 28)
        Me.Cancel.TabIndex = 8
        Me.Cancel.Text = "Cancel"
        '
        'PntFileExport
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(384, 156)
        Me.Controls.Add(Me.GrpLab)
        Me.Controls.Add(Me.GrpLst)
        Me.Controls.Add(Me.FmtLab)
        Me.Controls.Add(Me.ExpFmt)
        Me.Controls.Add(Me.FilLab)
        Me.Controls.Add(Me.FilNam)
        Me.Controls.Add(Me.FilSel)
        Me.Controls.Add(Me.Accept)
        Me.Controls.Add(Me.Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PntFileExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Point File Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents GrpLab As System.Windows.Forms.Label
    Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
    Friend WithEvents FmtLab As System.Windows.Forms.Label
    Friend WithEvents ExpFmt As System.Windows.Forms.ComboBox
    Friend WithEvents FilLab As System.Windows.Forms.Label
    Friend WithEvents FilNam As System.Windows.Forms.TextBox
    Friend WithEvents FilSel As System.Windows.Forms.Button
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
