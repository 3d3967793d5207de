<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurDataReport
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.RepBar = New System.Windows.Forms.ToolStrip()
        Me.ExtSta = New System.Windows.Forms.CheckBox()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.StaLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Cancel = New System.Windows.Forms.Button()
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RepBar.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResGrd.Location = New System.Drawing.Point(8, 30)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.ReadOnly = True
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.Size = New System.Drawing.Size(624, 290)
        Me.ResGrd.TabIndex = 0
        '
        'RepBar
        '
        Me.RepBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.TbrExl})
        Me.RepBar.Location = New System.Drawing.Point(0, 0)
        Me.RepBar.Name = "RepBar"
        Me.RepBar.Size = New System.Drawing.Size(640, 25)
        Me.RepBar.TabIndex = 1
        '
        'TbrCpy
        '
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Text = "Copy"
        Me.TbrCpy.ToolTipText = "Copy the report to the clipboard"
        '
        'TbrSav
        '
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Text = "Save"
        Me.TbrSav.ToolTipText = "Save the report to a file"
        '
        'TbrExl
        '
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Text = "Excel"
        Me.TbrExl.ToolTipText = "Send the report to Excel"
        '
        'ExtSta
        '
        Me.ExtSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ExtSta.AutoSize = True
        Me.ExtSta.Location = New System.Drawing.Point(8, 330)
        Me.ExtSta.Name = "ExtSta"
        Me.ExtSta.TabIndex = 2
        Me.ExtSta.Text = "Extended Statistics"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(552, 326)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(80, 24)
        Me.Cancel.TabIndex = 3
        Me.Cancel.Text = "Close"
        '
        'StaStr
        '
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaLab})
        Me.StaStr.Location = New System.Drawing.Point(0, 358)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(640, 22)
        Me.StaStr.TabIndex = 4
        '
        'StaLab
        '
        Me.StaLab.Name = "StaLab"
        Me.StaLab.Text = ""
        '
        'SurDataReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(640, 380)
        Me.Controls.Add(Me.ResGrd)
        Me.Controls.Add(Me.RepBar)
        Me.Controls.Add(Me.ExtSta)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.StaStr)
        Me.MinimizeBox = False
        Me.Name = "SurDataReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Surface Data Report"
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RepBar.ResumeLayout(False)
        Me.RepBar.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
    Friend WithEvents RepBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExtSta As System.Windows.Forms.CheckBox
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents StaStr As System.Windows.Forms.StatusStrip
    Friend WithEvents StaLab As System.Windows.Forms.ToolStripStatusLabel
End Class
