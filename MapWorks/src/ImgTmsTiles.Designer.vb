<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImgTmsTiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UrlLbl = New System.Windows.Forms.Label()
        Me.TilUrl = New System.Windows.Forms.ComboBox()
        Me.ZomLbl = New System.Windows.Forms.Label()
        Me.ZomLev = New System.Windows.Forms.NumericUpDown()
        Me.FolLbl = New System.Windows.Forms.Label()
        Me.TilFol = New System.Windows.Forms.TextBox()
        Me.FolSel = New System.Windows.Forms.Button()
        Me.TilCnt = New System.Windows.Forms.Label()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        CType(Me.ZomLev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UrlLbl
        '
        Me.UrlLbl.AutoSize = True
        Me.UrlLbl.Location = New System.Drawing.Point(12, 15)
        Me.UrlLbl.Name = "UrlLbl"
        Me.UrlLbl.Text = "Tile Address:"
        '
        'TilUrl
        '
        Me.TilUrl.Location = New System.Drawing.Point(100, 12)
        Me.TilUrl.Name = "TilUrl"
        Me.TilUrl.Size = New System.Drawing.Size(372, 21)
        '
        'ZomLbl
        '
        Me.ZomLbl.AutoSize = True
        Me.ZomLbl.Location = New System.Drawing.Point(12, 44)
        Me.ZomLbl.Name = "ZomLbl"
        Me.ZomLbl.Text = "Zoom Level:"
        '
        'ZomLev
        '
        Me.ZomLev.Location = New System.Drawing.Point(100, 41)
        Me.ZomLev.Maximum = New Decimal(New Integer() {22, 0, 0, 0})
        Me.ZomLev.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ZomLev.Name = "ZomLev"
        Me.ZomLev.Size = New System.Drawing.Size(60, 20)
        Me.ZomLev.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'FolLbl
        '
        Me.FolLbl.AutoSize = True
        Me.FolLbl.Location = New System.Drawing.Point(12, 72)
        Me.FolLbl.Name = "FolLbl"
        Me.FolLbl.Text = "Tile Folder:"
        '
        'TilFol
        '
        Me.TilFol.Location = New System.Drawing.Point(100, 69)
        Me.TilFol.Name = "TilFol"
        Me.TilFol.Size = New System.Drawing.Size(340, 20)
        '
        'FolSel
        '
        Me.FolSel.Location = New System.Drawing.Point(446, 67)
        Me.FolSel.Name = "FolSel"
        Me.FolSel.Size = New System.Drawing.Size(26, 23)
        Me.FolSel.Text = "..."
        Me.FolSel.UseVisualStyleBackColor = True
        '
        'TilCnt
        '
        Me.TilCnt.AutoSize = True
        Me.TilCnt.Location = New System.Drawing.Point(170, 44)
        Me.TilCnt.Name = "TilCnt"
        Me.TilCnt.Text = ""
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(316, 102)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(75, 23)
        Me.Accept.Text = "&OK"
        Me.Accept.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(397, 102)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.Text = "&Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'ImgTmsTiles
        '
        Me.AcceptButton = Me.Accept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(484, 137)
        Me.Controls.Add(Me.UrlLbl)
        Me.Controls.Add(Me.TilUrl)
        Me.Controls.Add(Me.ZomLbl)
        Me.Controls.Add(Me.ZomLev)
        Me.Controls.Add(Me.TilCnt)
        Me.Controls.Add(Me.FolLbl)
        Me.Controls.Add(Me.TilFol)
        Me.Controls.Add(Me.FolSel)
        Me.Controls.Add(Me.Accept)
        Me.Controls.Add(Me.Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImgTmsTiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Map Tiles"
        CType(Me.ZomLev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents UrlLbl As System.Windows.Forms.Label
    Friend WithEvents TilUrl As System.Windows.Forms.ComboBox
    Friend WithEvents ZomLbl As System.Windows.Forms.Label
    Friend WithEvents ZomLev As System.Windows.Forms.NumericUpDown
    Friend WithEvents FolLbl As System.Windows.Forms.Label
    Friend WithEvents TilFol As System.Windows.Forms.TextBox
    Friend WithEvents FolSel As System.Windows.Forms.Button
    Friend WithEvents TilCnt As System.Windows.Forms.Label
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
