<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjDwgHarvest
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.ShoHlp = New System.Windows.Forms.Button()
		Me.Accept = New System.Windows.Forms.Button()
		Me.Cancel = New System.Windows.Forms.Button()
		Me.SrcFrm = New System.Windows.Forms.GroupBox()
		Me.ExtLyo = New System.Windows.Forms.TableLayoutPanel()
		Me.FilSel = New System.Windows.Forms.Button()
		Me.FilLst = New System.Windows.Forms.ListBox()
		Me.FolNam = New System.Windows.Forms.TextBox()
		Me.FolSel = New System.Windows.Forms.Button()
		Me.OptFol = New System.Windows.Forms.RadioButton()
		Me.OptFil = New System.Windows.Forms.RadioButton()
		Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
		Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
		Me.TarFrm = New System.Windows.Forms.GroupBox()
		Me.TarLyo = New System.Windows.Forms.TableLayoutPanel()
		Me.TarDwg = New System.Windows.Forms.RadioButton()
		Me.TarLbl = New System.Windows.Forms.Label()
		Me.TarSel = New System.Windows.Forms.Button()
		Me.TarRun = New System.Windows.Forms.CheckBox()
		Me.TarPan = New System.Windows.Forms.Panel()
		Me.TarFil = New System.Windows.Forms.TextBox()
		Me.TarCsv = New System.Windows.Forms.RadioButton()
		Me.TarRep = New System.Windows.Forms.RadioButton()
		Me.TarKml = New System.Windows.Forms.RadioButton()
		Me.SrcFrm.SuspendLayout()
		Me.ExtLyo.SuspendLayout()
		Me.BtnLyo.SuspendLayout()
		Me.FrmLyo.SuspendLayout()
		Me.TarFrm.SuspendLayout()
		Me.TarLyo.SuspendLayout()
		Me.TarPan.SuspendLayout()
		Me.SuspendLayout()
		'
		'ShoHlp
		'
		Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ShoHlp.Location = New System.Drawing.Point(147, 3)
		Me.ShoHlp.Name = "ShoHlp"
		Me.ShoHlp.Size = New System.Drawing.Size(66, 24)
		Me.ShoHlp.TabIndex = 1
		Me.ShoHlp.Text = "Help ..."
		'
		'Accept
		'
		Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Accept.AutoSize = True
		Me.Accept.Location = New System.Drawing.Point(3, 3)
		Me.Accept.Name = "Accept"
		Me.Accept.Size = New System.Drawing.Size(66, 24)
		Me.Accept.TabIndex = 2
		Me.Accept.Text = "OK"
		'
		'Cancel
		'
		Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel.Location = New System.Drawing.Point(75, 3)
		Me.Cancel.Name = "Cancel"
		Me.Cancel.Size = New System.Drawing.Size(66, 24)
		Me.Cancel.TabIndex = 0
		Me.Cancel.Text = "Cancel"
		'
		'SrcFrm
		'
		Me.SrcFrm.AutoSize = True
		Me.SrcFrm.Controls.Add(Me.ExtLyo)
		Me.SrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SrcFrm.Location = New System.Drawing.Point(3, 3)
		Me.SrcFrm.Name = "SrcFrm"
		Me.SrcFrm.Size = New System.Drawing.Size(311, 248)
		Me.SrcFrm.TabIndex = 2
		Me.SrcFrm.TabStop = False
		Me.SrcFrm.Text = "Source Files"
		'
		'ExtLyo
		'
		Me.ExtLyo.ColumnCount = 3
		Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
		Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.ExtLyo.Controls.Add(Me.FilSel, 2, 3)
		Me.ExtLyo.Controls.Add(Me.FilLst, 1, 3)
		Me.ExtLyo.Controls.Add(Me.FolNam, 1, 1)
		Me.ExtLyo.Controls.Add(Me.FolSel, 2, 1)
		Me.ExtLyo.Controls.Add(Me.OptFol, 0, 0)
		Me.ExtLyo.Controls.Add(Me.OptFil, 0, 2)
		Me.ExtLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ExtLyo.Location = New System.Drawing.Point(3, 16)
		Me.ExtLyo.Name = "ExtLyo"
		Me.ExtLyo.RowCount = 4
		Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.ExtLyo.Size = New System.Drawing.Size(305, 229)
		Me.ExtLyo.TabIndex = 0
		'
		'FilSel
		'
		Me.FilSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FilSel.Location = New System.Drawing.Point(279, 70)
		Me.FilSel.Name = "FilSel"
		Me.FilSel.Size = New System.Drawing.Size(23, 21)
		Me.FilSel.TabIndex = 0
		Me.FilSel.Text = "..."
		'
		'FilLst
		'
		Me.FilLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FilLst.FormattingEnabled = True
		Me.FilLst.Location = New System.Drawing.Point(19, 70)
		Me.FilLst.Name = "FilLst"
		Me.FilLst.Size = New System.Drawing.Size(254, 147)
		Me.FilLst.TabIndex = 1
		'
		'FolNam
		'
		Me.FolNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FolNam.Location = New System.Drawing.Point(19, 23)
		Me.FolNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.FolNam.Name = "FolNam"
		Me.FolNam.ReadOnly = True
		Me.FolNam.Size = New System.Drawing.Size(254, 20)
		Me.FolNam.TabIndex = 2
		'
		'FolSel
		'
		Me.FolSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FolSel.Location = New System.Drawing.Point(279, 23)
		Me.FolSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.FolSel.Name = "FolSel"
		Me.FolSel.Size = New System.Drawing.Size(23, 21)
		Me.FolSel.TabIndex = 3
		Me.FolSel.Text = "..."
		'
		'OptFol
		'
		Me.OptFol.AutoSize = True
		Me.ExtLyo.SetColumnSpan(Me.OptFol, 2)
		Me.OptFol.Location = New System.Drawing.Point(3, 2)
		Me.OptFol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.OptFol.Name = "OptFol"
		Me.OptFol.Size = New System.Drawing.Size(93, 17)
		Me.OptFol.TabIndex = 4
		Me.OptFol.Text = "Starting Folder"
		'
		'OptFil
		'
		Me.OptFil.AutoSize = True
		Me.ExtLyo.SetColumnSpan(Me.OptFil, 2)
		Me.OptFil.Location = New System.Drawing.Point(3, 48)
		Me.OptFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.OptFil.Name = "OptFil"
		Me.OptFil.Size = New System.Drawing.Size(91, 17)
		Me.OptFil.TabIndex = 5
		Me.OptFil.Text = "Selected Files"
		'
		'BtnLyo
		'
		Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.BtnLyo.AutoSize = True
		Me.BtnLyo.ColumnCount = 3
		Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
		Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
		Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
		Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
		Me.BtnLyo.Location = New System.Drawing.Point(50, 390)
		Me.BtnLyo.Name = "BtnLyo"
		Me.BtnLyo.RowCount = 1
		Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.BtnLyo.Size = New System.Drawing.Size(216, 30)
		Me.BtnLyo.TabIndex = 1
		'
		'FrmLyo
		'
		Me.FrmLyo.AutoSize = True
		Me.FrmLyo.ColumnCount = 1
		Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.FrmLyo.Controls.Add(Me.TarFrm, 0, 1)
		Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
		Me.FrmLyo.Controls.Add(Me.SrcFrm, 0, 0)
		Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
		Me.FrmLyo.Name = "FrmLyo"
		Me.FrmLyo.RowCount = 3
		Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.FrmLyo.Size = New System.Drawing.Size(317, 423)
		Me.FrmLyo.TabIndex = 0
		'
		'TarFrm
		'
		Me.TarFrm.AutoSize = True
		Me.TarFrm.Controls.Add(Me.TarLyo)
		Me.TarFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TarFrm.Location = New System.Drawing.Point(3, 257)
		Me.TarFrm.Name = "TarFrm"
		Me.TarFrm.Size = New System.Drawing.Size(311, 127)
		Me.TarFrm.TabIndex = 0
		Me.TarFrm.TabStop = False
		Me.TarFrm.Text = "Target File"
		'
		'TarLyo
		'
		Me.TarLyo.AutoSize = True
		Me.TarLyo.ColumnCount = 5
		Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
		Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
		Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TarLyo.Controls.Add(Me.TarDwg, 0, 0)
		Me.TarLyo.Controls.Add(Me.TarLbl, 0, 2)
		Me.TarLyo.Controls.Add(Me.TarSel, 4, 2)
		Me.TarLyo.Controls.Add(Me.TarRun, 0, 3)
		Me.TarLyo.Controls.Add(Me.TarPan, 2, 2)
		Me.TarLyo.Controls.Add(Me.TarCsv, 0, 1)
		Me.TarLyo.Controls.Add(Me.TarRep, 3, 0)
		Me.TarLyo.Controls.Add(Me.TarKml, 3, 1)
		Me.TarLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TarLyo.Location = New System.Drawing.Point(3, 16)
		Me.TarLyo.Name = "TarLyo"
		Me.TarLyo.RowCount = 4
		Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TarLyo.Size = New System.Drawing.Size(305, 108)
		Me.TarLyo.TabIndex = 0
		'
		'TarDwg
		'
		Me.TarDwg.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TarDwg.AutoSize = True
		Me.TarLyo.SetColumnSpan(Me.TarDwg, 3)
		Me.TarDwg.Location = New System.Drawing.Point(3, 2)
		Me.TarDwg.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.TarDwg.Name = "TarDwg"
		Me.TarDwg.Size = New System.Drawing.Size(126, 17)
		Me.TarDwg.TabIndex = 0
		Me.TarDwg.Text = "Current CAD Drawing"
		'
		'TarLbl
		'
		Me.TarLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TarLbl.AutoSize = True
		Me.TarLyo.SetColumnSpan(Me.TarLbl, 2)
		Me.TarLbl.Location = New System.Drawing.Point(9, 45)
		Me.TarLbl.Margin = New System.Windows.Forms.Padding(1, 3, 2, 0)
		Me.TarLbl.Name = "TarLbl"
		Me.TarLbl.Size = New System.Drawing.Size(42, 13)
		Me.TarLbl.TabIndex = 1
		Me.TarLbl.Text = "Output:"
		Me.TarLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TarSel
		'
		Me.TarSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TarSel.Location = New System.Drawing.Point(280, 45)
		Me.TarSel.Name = "TarSel"
		Me.TarSel.Size = New System.Drawing.Size(22, 21)
		Me.TarSel.TabIndex = 2
		Me.TarSel.Text = "..."
		'
		'TarRun
		'
		Me.TarRun.AutoSize = True
		Me.TarLyo.SetColumnSpan(Me.TarRun, 5)
		Me.TarRun.Location = New System.Drawing.Point(3, 89)
		Me.TarRun.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.TarRun.Name = "TarRun"
		Me.TarRun.Size = New System.Drawing.Size(275, 17)
		Me.TarRun.TabIndex = 3
		Me.TarRun.Text = "Open Target File in Default Application After Creation"
		'
		'TarPan
		'
		Me.TarPan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TarLyo.SetColumnSpan(Me.TarPan, 2)
		Me.TarPan.Controls.Add(Me.TarFil)
		Me.TarPan.Location = New System.Drawing.Point(56, 45)
		Me.TarPan.Name = "TarPan"
		Me.TarPan.Size = New System.Drawing.Size(218, 39)
		Me.TarPan.TabIndex = 4
		'
		'TarFil
		'
		Me.TarFil.AcceptsReturn = True
		Me.TarFil.BackColor = System.Drawing.SystemColors.Window
		Me.TarFil.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TarFil.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TarFil.Location = New System.Drawing.Point(0, 0)
		Me.TarFil.MaxLength = 0
		Me.TarFil.MinimumSize = New System.Drawing.Size(21, 21)
		Me.TarFil.Multiline = True
		Me.TarFil.Name = "TarFil"
		Me.TarFil.ReadOnly = True
		Me.TarFil.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TarFil.Size = New System.Drawing.Size(218, 39)
		Me.TarFil.TabIndex = 0
		'
		'TarCsv
		'
		Me.TarCsv.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TarCsv.AutoSize = True
		Me.TarLyo.SetColumnSpan(Me.TarCsv, 3)
		Me.TarCsv.Location = New System.Drawing.Point(3, 23)
		Me.TarCsv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.TarCsv.Name = "TarCsv"
		Me.TarCsv.Size = New System.Drawing.Size(137, 17)
		Me.TarCsv.TabIndex = 5
		Me.TarCsv.Text = "Comma Separated Ascii"
		'
		'TarRep
		'
		Me.TarRep.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TarRep.AutoSize = True
		Me.TarLyo.SetColumnSpan(Me.TarRep, 2)
		Me.TarRep.Location = New System.Drawing.Point(146, 2)
		Me.TarRep.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.TarRep.Name = "TarRep"
		Me.TarRep.Size = New System.Drawing.Size(139, 17)
		Me.TarRep.TabIndex = 6
		Me.TarRep.Text = "Data Detail Web Report"
		'
		'TarKml
		'
		Me.TarKml.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.TarKml.AutoSize = True
		Me.TarLyo.SetColumnSpan(Me.TarKml, 2)
		Me.TarKml.Location = New System.Drawing.Point(146, 23)
		Me.TarKml.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.TarKml.Name = "TarKml"
		Me.TarKml.Size = New System.Drawing.Size(153, 17)
		Me.TarKml.TabIndex = 7
		Me.TarKml.Text = "Keyhole Markup Language"
		'
		'PrjDwgHarvest
		'
		Me.AcceptButton = Me.Accept
		Me.AutoSize = True
		Me.CancelButton = Me.Cancel
		Me.ClientSize = New System.Drawing.Size(323, 426)
		Me.Controls.Add(Me.FrmLyo)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(335, 400)
		Me.Name = "PrjDwgHarvest"
		Me.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Drawing Harvest"
		Me.SrcFrm.ResumeLayout(false)
		Me.ExtLyo.ResumeLayout(false)
		Me.ExtLyo.PerformLayout
		Me.BtnLyo.ResumeLayout(false)
		Me.BtnLyo.PerformLayout
		Me.FrmLyo.ResumeLayout(false)
		Me.FrmLyo.PerformLayout
		Me.TarFrm.ResumeLayout(false)
		Me.TarFrm.PerformLayout
		Me.TarLyo.ResumeLayout(false)
		Me.TarLyo.PerformLayout
		Me.TarPan.ResumeLayout(false)
		Me.TarPan.PerformLayout
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
    Public WithEvents ShoHlp As Button
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents SrcFrm As GroupBox
    Public WithEvents FilSel As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents FolNam As TextBox
    Public WithEvents FolSel As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents TarFrm As GroupBox
    Friend WithEvents TarLyo As TableLayoutPanel
    Public WithEvents TarSel As Button
    Public WithEvents TarFil As TextBox
    Friend WithEvents FilLst As ListBox
    Friend WithEvents TarKml As RadioButton
    Friend WithEvents TarCsv As RadioButton
    Friend WithEvents TarRun As CheckBox
    Friend WithEvents ExtLyo As TableLayoutPanel
    Public WithEvents TarLbl As Label
    Friend WithEvents TarRep As RadioButton
    Friend WithEvents OptFol As RadioButton
    Friend WithEvents OptFil As RadioButton
    Friend WithEvents TarDwg As RadioButton
    Friend WithEvents TarPan As Panel
End Class
