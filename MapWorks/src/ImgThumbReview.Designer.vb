<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImgThumbReview
	Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImgThumbReview))
		Me.FilGrd = New Windows.Forms.DataGridView()
		Me.PrvCol = New Windows.Forms.DataGridViewImageColumn()
		Me.SymBar = New Windows.Forms.ToolStrip()
		Me.ShoHlp = New Windows.Forms.ToolStripButton()
		Me.SepOne = New Windows.Forms.ToolStripSeparator()
		Me.FolSel = New Windows.Forms.ToolStripButton()
		Me.ImgInf = New Windows.Forms.ToolStripButton()
		Me.DwgCod = New Windows.Forms.ToolStripLabel()
		Me.StaStr = New Windows.Forms.StatusStrip()
		Me.StaLab = New Windows.Forms.ToolStripStatusLabel()
		Me.FilLbl = New Windows.Forms.Label()
		Me.FilNam = New Windows.Forms.Label()
		Me.InfLyo = New Windows.Forms.TableLayoutPanel()
		Me.DisVal = New Windows.Forms.Label()
		Me.AziVal = New Windows.Forms.Label()
		Me.DisLbl = New Windows.Forms.Label()
		Me.AltVal = New Windows.Forms.Label()
		Me.AltLbl = New Windows.Forms.Label()
		Me.LonVal = New Windows.Forms.Label()
		Me.LatLbl = New Windows.Forms.Label()
		Me.Label1 = New Windows.Forms.Label()
		Me.LatVal = New Windows.Forms.Label()
		Me.DirLbl = New Windows.Forms.Label()
		Me.ZomOpt = New Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New Windows.Forms.ToolStripSeparator()
		Me.LstRef = New Windows.Forms.ToolStripButton()
		Me.SymBar.SuspendLayout()
		Me.StaStr.SuspendLayout()
		Me.InfLyo.SuspendLayout()
		Me.SuspendLayout()
		'
		'FilGrd
		'
		Me.FilGrd.AllowUserToAddRows = False
		Me.FilGrd.AllowUserToDeleteRows = False
		Me.FilGrd.AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
		Me.FilGrd.ColumnHeadersHeightSizeMode = Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.FilGrd.Columns.AddRange(New Windows.Forms.DataGridViewColumn() {Me.PrvCol})
		Me.FilGrd.Dock = Windows.Forms.DockStyle.Fill
		Me.FilGrd.Location = New System.Drawing.Point(0, 25)
		Me.FilGrd.Name = "FilGrd"
		Me.FilGrd.RowHeadersVisible = False
		Me.FilGrd.RowTemplate.Height = 18
		Me.FilGrd.SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.FilGrd.Size = New System.Drawing.Size(230, 386)
		'
		'PrvCol
		'
		Me.PrvCol.AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me.PrvCol.HeaderText = "Preview"
		Me.PrvCol.Name = "PrvCol"
		Me.PrvCol.ReadOnly = True
		'
		'SymBar
		'
		Me.SymBar.BackColor = System.Drawing.Color.Transparent
		Me.SymBar.GripStyle = Windows.Forms.ToolStripGripStyle.Hidden
		Me.SymBar.Items.AddRange(New Windows.Forms.ToolStripItem() {Me.ShoHlp, Me.SepOne, Me.FolSel, Me.LstRef, Me.ImgInf, Me.ZomOpt, Me.ToolStripSeparator1, Me.DwgCod})
		Me.SymBar.Location = New System.Drawing.Point(0, 0)
		Me.SymBar.Name = "SymBar"
		Me.SymBar.Padding = New System.Windows.Forms.Padding(0)
		Me.SymBar.RenderMode = Windows.Forms.ToolStripRenderMode.System
		Me.SymBar.Size = New System.Drawing.Size(230, 25)
		'
		'ShoHlp
		'
		Me.ShoHlp.Alignment = Windows.Forms.ToolStripItemAlignment.Right
		Me.ShoHlp.DisplayStyle = Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
		Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.ShoHlp.Name = "ShoHlp"
		Me.ShoHlp.Size = New System.Drawing.Size(23, 22)
		Me.ShoHlp.Tag = "HELP"
		Me.ShoHlp.Text = "Show Help"
		'
		'SepOne
		'
		Me.SepOne.Name = "SepOne"
		Me.SepOne.Size = New System.Drawing.Size(6, 25)
		'
		'FolSel
		'
		Me.FolSel.DisplayStyle = Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.FolSel.Image = Global.MapWorks.My.Resources.Resources.REFRESH_DK
		Me.FolSel.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.FolSel.Name = "FolSel"
		Me.FolSel.Size = New System.Drawing.Size(23, 22)
		Me.FolSel.Text = "Set Symbol Folder"
		'
		'ImgInf
		'
		Me.ImgInf.CheckOnClick = True
		Me.ImgInf.DisplayStyle = Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ImgInf.Image = Global.MapWorks.My.Resources.Resources.INFO_DK
		Me.ImgInf.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.ImgInf.Name = "ImgInf"
		Me.ImgInf.Size = New System.Drawing.Size(23, 22)
		Me.ImgInf.Tag = "INFO"
		Me.ImgInf.Text = "System Information"
		'
		'DwgCod
		'
		Me.DwgCod.Name = "DwgCod"
		Me.DwgCod.Size = New System.Drawing.Size(16, 22)
		Me.DwgCod.Text = "..."
		'
		'StaStr
		'
		Me.StaStr.Items.AddRange(New Windows.Forms.ToolStripItem() {Me.StaLab})
		Me.StaStr.Location = New System.Drawing.Point(0, 531)
		Me.StaStr.Name = "StaStr"
		Me.StaStr.Size = New System.Drawing.Size(230, 22)
		Me.StaStr.SizingGrip = False
		Me.StaStr.Text = "StatusStrip1"
		'
		'StaLab
		'
		Me.StaLab.Name = "StaLab"
		Me.StaLab.Size = New System.Drawing.Size(215, 17)
		Me.StaLab.Spring = True
		Me.StaLab.Text = "..."
		Me.StaLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.StaLab.ToolTipText = "Symbol folder set in the OPTIONS dialog."
		'
		'FilLbl
		'
		Me.FilLbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FilLbl.AutoSize = True
		Me.FilLbl.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.FilLbl.Location = New System.Drawing.Point(0, 0)
		Me.FilLbl.Margin = New Windows.Forms.Padding(0)
		Me.FilLbl.Name = "FilLbl"
		Me.FilLbl.Size = New System.Drawing.Size(30, 20)
		Me.FilLbl.Text = "File:"
		Me.FilLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'FilNam
		'
		Me.FilNam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FilNam.AutoSize = True
		Me.FilNam.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.FilNam.Location = New System.Drawing.Point(30, 0)
		Me.FilNam.Margin = New Windows.Forms.Padding(0)
		Me.FilNam.Name = "FilNam"
		Me.FilNam.Size = New System.Drawing.Size(200, 20)
		Me.FilNam.Text = "..."
		Me.FilNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'InfLyo
		'
		Me.InfLyo.AutoSize = True
		Me.InfLyo.ColumnCount = 2
		Me.InfLyo.ColumnStyles.Add(New Windows.Forms.ColumnStyle())
		Me.InfLyo.ColumnStyles.Add(New Windows.Forms.ColumnStyle(Windows.Forms.SizeType.Percent, 100.0!))
		Me.InfLyo.Controls.Add(Me.DisVal, 1, 5)
		Me.InfLyo.Controls.Add(Me.AziVal, 1, 4)
		Me.InfLyo.Controls.Add(Me.DisLbl, 0, 5)
		Me.InfLyo.Controls.Add(Me.AltVal, 1, 3)
		Me.InfLyo.Controls.Add(Me.AltLbl, 0, 3)
		Me.InfLyo.Controls.Add(Me.LonVal, 1, 2)
		Me.InfLyo.Controls.Add(Me.FilNam, 1, 0)
		Me.InfLyo.Controls.Add(Me.FilLbl, 0, 0)
		Me.InfLyo.Controls.Add(Me.LatLbl, 0, 1)
		Me.InfLyo.Controls.Add(Me.Label1, 0, 2)
		Me.InfLyo.Controls.Add(Me.LatVal, 1, 1)
		Me.InfLyo.Controls.Add(Me.DirLbl, 0, 4)
		Me.InfLyo.Dock = Windows.Forms.DockStyle.Bottom
		Me.InfLyo.Location = New System.Drawing.Point(0, 411)
		Me.InfLyo.Name = "InfLyo"
		Me.InfLyo.RowCount = 6
		Me.InfLyo.RowStyles.Add(New Windows.Forms.RowStyle(Windows.Forms.SizeType.Absolute, 20.0!))
		Me.InfLyo.RowStyles.Add(New Windows.Forms.RowStyle(Windows.Forms.SizeType.Absolute, 20.0!))
		Me.InfLyo.RowStyles.Add(New Windows.Forms.RowStyle(Windows.Forms.SizeType.Absolute, 20.0!))
		Me.InfLyo.RowStyles.Add(New Windows.Forms.RowStyle(Windows.Forms.SizeType.Absolute, 20.0!))
		Me.InfLyo.RowStyles.Add(New Windows.Forms.RowStyle(Windows.Forms.SizeType.Absolute, 20.0!))
		Me.InfLyo.RowStyles.Add(New Windows.Forms.RowStyle(Windows.Forms.SizeType.Absolute, 20.0!))
		Me.InfLyo.Size = New System.Drawing.Size(230, 120)
		'
		'DisVal
		'
		Me.DisVal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DisVal.AutoSize = True
		Me.DisVal.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.DisVal.Location = New System.Drawing.Point(30, 100)
		Me.DisVal.Margin = New Windows.Forms.Padding(0)
		Me.DisVal.Name = "DisVal"
		Me.DisVal.Size = New System.Drawing.Size(200, 20)
		Me.DisVal.Text = "..."
		Me.DisVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'AziVal
		'
		Me.AziVal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.AziVal.AutoSize = True
		Me.AziVal.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.AziVal.Location = New System.Drawing.Point(30, 80)
		Me.AziVal.Margin = New Windows.Forms.Padding(0)
		Me.AziVal.Name = "AziVal"
		Me.AziVal.Size = New System.Drawing.Size(200, 20)
		Me.AziVal.Text = "..."
		Me.AziVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'DisLbl
		'
		Me.DisLbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DisLbl.AutoSize = True
		Me.DisLbl.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.DisLbl.Location = New System.Drawing.Point(0, 100)
		Me.DisLbl.Margin = New Windows.Forms.Padding(0)
		Me.DisLbl.Name = "DisLbl"
		Me.DisLbl.Size = New System.Drawing.Size(30, 20)
		Me.DisLbl.Text = "Dist:"
		Me.DisLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'AltVal
		'
		Me.AltVal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.AltVal.AutoSize = True
		Me.AltVal.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.AltVal.Location = New System.Drawing.Point(30, 60)
		Me.AltVal.Margin = New Windows.Forms.Padding(0)
		Me.AltVal.Name = "AltVal"
		Me.AltVal.Size = New System.Drawing.Size(200, 20)
		Me.AltVal.Text = "..."
		Me.AltVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'AltLbl
		'
		Me.AltLbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.AltLbl.AutoSize = True
		Me.AltLbl.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.AltLbl.Location = New System.Drawing.Point(0, 60)
		Me.AltLbl.Margin = New Windows.Forms.Padding(0)
		Me.AltLbl.Name = "AltLbl"
		Me.AltLbl.Size = New System.Drawing.Size(30, 20)
		Me.AltLbl.Text = "Alt:"
		Me.AltLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LonVal
		'
		Me.LonVal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LonVal.AutoSize = True
		Me.LonVal.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.LonVal.Location = New System.Drawing.Point(30, 40)
		Me.LonVal.Margin = New Windows.Forms.Padding(0)
		Me.LonVal.Name = "LonVal"
		Me.LonVal.Size = New System.Drawing.Size(200, 20)
		Me.LonVal.Text = "..."
		Me.LonVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LatLbl
		'
		Me.LatLbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LatLbl.AutoSize = True
		Me.LatLbl.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.LatLbl.Location = New System.Drawing.Point(0, 20)
		Me.LatLbl.Margin = New Windows.Forms.Padding(0)
		Me.LatLbl.Name = "LatLbl"
		Me.LatLbl.Size = New System.Drawing.Size(30, 20)
		Me.LatLbl.Text = "Lat:"
		Me.LatLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label1
		'
		Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label1.AutoSize = True
		Me.Label1.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(0, 40)
		Me.Label1.Margin = New Windows.Forms.Padding(0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(30, 20)
		Me.Label1.Text = "Lon:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LatVal
		'
		Me.LatVal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LatVal.AutoSize = True
		Me.LatVal.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.LatVal.Location = New System.Drawing.Point(30, 20)
		Me.LatVal.Margin = New Windows.Forms.Padding(0)
		Me.LatVal.Name = "LatVal"
		Me.LatVal.Size = New System.Drawing.Size(200, 20)
		Me.LatVal.Text = "..."
		Me.LatVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'DirLbl
		'
		Me.DirLbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DirLbl.AutoSize = True
		Me.DirLbl.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
		Me.DirLbl.Location = New System.Drawing.Point(0, 80)
		Me.DirLbl.Margin = New Windows.Forms.Padding(0)
		Me.DirLbl.Name = "DirLbl"
		Me.DirLbl.Size = New System.Drawing.Size(30, 20)
		Me.DirLbl.Text = "Azi:"
		Me.DirLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ZomOpt
		'
		Me.ZomOpt.CheckOnClick = True
		Me.ZomOpt.DisplayStyle = Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ZomOpt.Image = Global.MapWorks.My.Resources.Resources.ZOOMRES_DK
		Me.ZomOpt.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.ZomOpt.Name = "ZomOpt"
		Me.ZomOpt.Size = New System.Drawing.Size(23, 22)
		Me.ZomOpt.Tag = "ZOOMRES"
		Me.ZomOpt.Text = "Zoom on Image Selection"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
		'
		'LstRef
		'
		Me.LstRef.CheckOnClick = True
		Me.LstRef.DisplayStyle = Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.LstRef.Image = Global.MapWorks.My.Resources.Resources.REFRESH_DK
		Me.LstRef.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.LstRef.Name = "LstRef"
		Me.LstRef.Size = New System.Drawing.Size(23, 22)
		Me.LstRef.Tag = "REFRESH"
		Me.LstRef.Text = "Refresh the image folder list"
		'
		'ImgZoomShow
		'
		Me.Controls.Add(Me.FilGrd)
		Me.Controls.Add(Me.InfLyo)
		Me.Controls.Add(Me.StaStr)
		Me.Controls.Add(Me.SymBar)
		Me.Name = "ImgZoomShow"
		Me.Size = New System.Drawing.Size(230, 553)
		Me.SymBar.ResumeLayout(False)
		Me.SymBar.PerformLayout()
		Me.StaStr.ResumeLayout(False)
		Me.StaStr.PerformLayout()
		Me.InfLyo.ResumeLayout(False)
		Me.InfLyo.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

    End Sub
    Friend WithEvents SymBar As ToolStrip
    Friend WithEvents FilGrd As DataGridView
    Friend WithEvents ImgInf As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StaLab As ToolStripStatusLabel
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents FolSel As ToolStripButton
    Friend WithEvents PrvCol As DataGridViewImageColumn
    Friend WithEvents FilLbl As Label
    Friend WithEvents FilNam As Label
    Friend WithEvents InfLyo As TableLayoutPanel
    Friend WithEvents LatLbl As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LonVal As Label
    Friend WithEvents LatVal As Label
    Friend WithEvents AltVal As Label
    Friend WithEvents AltLbl As Label
    Friend WithEvents DisVal As Label
    Friend WithEvents AziVal As Label
    Friend WithEvents DisLbl As Label
    Friend WithEvents DirLbl As Label
    Friend WithEvents DwgCod As ToolStripLabel
    Friend WithEvents ZomOpt As ToolStripButton
    Friend WithEvents LstRef As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
