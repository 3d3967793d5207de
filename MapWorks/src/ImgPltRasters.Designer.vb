Imports MapWorks
Namespace Global.MapWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImgPltRasters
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
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImgPltRasters))
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.PrcFrm = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrcGrd = New System.Windows.Forms.DataGridView()
        Me.ChkCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LyoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HgtCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WidCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HgtPix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WidPix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CrdCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SizCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SidBar = New System.Windows.Forms.ToolStrip()
        Me.TbrAll = New System.Windows.Forms.ToolStripButton()
        Me.TbrNon = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrPre = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.FolLbl = New System.Windows.Forms.ToolStripLabel()
        Me.OutFol = New System.Windows.Forms.ToolStripTextBox()
        Me.OutSel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FmtLab = New System.Windows.Forms.ToolStripLabel()
        Me.OutFmt = New System.Windows.Forms.ToolStripComboBox()
        Me.SepFou = New System.Windows.Forms.ToolStripSeparator()
        Me.PPiLab = New System.Windows.Forms.ToolStripLabel()
        Me.PpiLst = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PltRes = New System.Windows.Forms.ToolStripButton()
        Me.OutRep = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.PltTrn = New System.Windows.Forms.ToolStripButton()
        Me.PrgBar = New System.Windows.Forms.ProgressBar()
        Me.PltRec = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrcFrm.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.SidBar.SuspendLayout()
        Me.TopBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrcFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(828, 555)
        Me.FrmLyo.TabIndex = 0
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnLyo.ColumnCount = 2
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(312, 518)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(203, 34)
        Me.BtnLyo.TabIndex = 0
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(95, 28)
        Me.Accept.TabIndex = 0
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(104, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(96, 28)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Cancel"
        '
        'PrcFrm
        '
        Me.PrcFrm.Controls.Add(Me.PrcLyo)
        Me.PrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrcFrm.Name = "PrcFrm"
        Me.PrcFrm.Padding = New System.Windows.Forms.Padding(9, 3, 9, 9)
        Me.PrcFrm.Size = New System.Drawing.Size(822, 509)
        Me.PrcFrm.TabIndex = 1
        Me.PrcFrm.TabStop = False
        Me.PrcFrm.Text = "Process Images"
        '
        'PrcLyo
        '
        Me.PrcLyo.ColumnCount = 2
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.Controls.Add(Me.PrcGrd, 0, 1)
        Me.PrcLyo.Controls.Add(Me.SidBar, 1, 1)
        Me.PrcLyo.Controls.Add(Me.TopBar, 0, 0)
        Me.PrcLyo.Controls.Add(Me.PrgBar, 0, 2)
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcLyo.Location = New System.Drawing.Point(9, 16)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 3
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.Size = New System.Drawing.Size(804, 484)
        Me.PrcLyo.TabIndex = 3
        '
        'PrcGrd
        '
        Me.PrcGrd.AllowUserToAddRows = False
        Me.PrcGrd.AllowUserToDeleteRows = False
        Me.PrcGrd.AllowUserToResizeRows = False
        Me.PrcGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.PrcGrd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.PrcGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrcGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.PrcGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PrcGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChkCol, Me.LyoCol, Me.HgtCol, Me.WidCol, Me.HgtPix, Me.WidPix, Me.CrdCol, Me.SizCol, Me.ResCol})
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle47.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle47.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle47.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle47.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle47.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PrcGrd.DefaultCellStyle = DataGridViewCellStyle47
        Me.PrcGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcGrd.Location = New System.Drawing.Point(3, 29)
        Me.PrcGrd.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.PrcGrd.MultiSelect = False
        Me.PrcGrd.Name = "PrcGrd"
        Me.PrcGrd.RowHeadersVisible = False
        Me.PrcGrd.RowTemplate.Height = 20
        Me.PrcGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PrcGrd.Size = New System.Drawing.Size(772, 440)
        Me.PrcGrd.TabIndex = 0
        '
        'ChkCol
        '
        Me.ChkCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle27.NullValue = False
        Me.ChkCol.DefaultCellStyle = DataGridViewCellStyle27
        Me.ChkCol.HeaderText = "*"
        Me.ChkCol.Name = "ChkCol"
        Me.ChkCol.Width = 17
        '
        'LyoCol
        '
        Me.LyoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.LyoCol.DefaultCellStyle = DataGridViewCellStyle49
        Me.LyoCol.HeaderText = "Layout"
        Me.LyoCol.Name = "LyoCol"
        Me.LyoCol.ReadOnly = True
        Me.LyoCol.Width = 64
        '
        'HgtCol
        '
        Me.HgtCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle50.Format = "F1"
        Me.HgtCol.DefaultCellStyle = DataGridViewCellStyle50
        Me.HgtCol.HeaderText = "H(??)"
        Me.HgtCol.Name = "HgtCol"
        Me.HgtCol.ReadOnly = True
        Me.HgtCol.Width = 58
        '
        'WidCol
        '
        Me.WidCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle28.Format = "F1"
        Me.WidCol.DefaultCellStyle = DataGridViewCellStyle28
        Me.WidCol.HeaderText = "W(??)"
        Me.WidCol.Name = "WidCol"
        Me.WidCol.ReadOnly = True
        Me.WidCol.Width = 61
        '
        'HgtPix
        '
        Me.HgtPix.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle29.Format = "F0"
        Me.HgtPix.DefaultCellStyle = DataGridViewCellStyle29
        Me.HgtPix.HeaderText = "H(PX)"
        Me.HgtPix.Name = "HgtPix"
        Me.HgtPix.ReadOnly = True
        Me.HgtPix.Width = 60
        '
        'WidPix
        '
        Me.WidPix.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle30.Format = "F0"
        Me.WidPix.DefaultCellStyle = DataGridViewCellStyle30
        Me.WidPix.HeaderText = "W(PX)"
        Me.WidPix.Name = "WidPix"
        Me.WidPix.ReadOnly = True
        Me.WidPix.Width = 63
        '
        'CrdCol
        '
        Me.CrdCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CrdCol.DefaultCellStyle = DataGridViewCellStyle31
        Me.CrdCol.HeaderText = "Coordinates"
        Me.CrdCol.Name = "CrdCol"
        Me.CrdCol.ReadOnly = True
        Me.CrdCol.Width = 88
        '
        'SizCol
        '
        Me.SizCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.SizCol.DefaultCellStyle = DataGridViewCellStyle32
        Me.SizCol.HeaderText = "SizeId"
        Me.SizCol.Name = "SizCol"
        Me.SizCol.ReadOnly = True
        Me.SizCol.Width = 61
        '
        'ResCol
        '
        Me.ResCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.ResCol.DefaultCellStyle = DataGridViewCellStyle33
        Me.ResCol.HeaderText = "Results"
        Me.ResCol.Name = "ResCol"
        Me.ResCol.ReadOnly = True
        '
        'SidBar
        '
        Me.SidBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SidBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SidBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrAll, Me.TbrNon, Me.ToolStripSeparator2, Me.TbrPre, Me.ToolStripSeparator1, Me.TbrCpy, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.SidBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.SidBar.Location = New System.Drawing.Point(781, 26)
        Me.SidBar.Name = "SidBar"
        Me.SidBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.SidBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.SidBar.Size = New System.Drawing.Size(23, 446)
        Me.SidBar.TabIndex = 2
        '
        'TbrAll
        '
        Me.TbrAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.TbrAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrAll.Name = "TbrAll"
        Me.TbrAll.Size = New System.Drawing.Size(22, 20)
        Me.TbrAll.Tag = "CHECK1"
        Me.TbrAll.Text = "Select All"
        '
        'TbrNon
        '
        Me.TbrNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.TbrNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNon.Name = "TbrNon"
        Me.TbrNon.Size = New System.Drawing.Size(22, 20)
        Me.TbrNon.Tag = "CHECK0"
        Me.TbrNon.Text = "Clear All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(22, 6)
        '
        'TbrPre
        '
        Me.TbrPre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPre.Image = Global.MapWorks.My.Resources.Resources.PREVIEW_DK
        Me.TbrPre.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPre.Name = "TbrPre"
        Me.TbrPre.Size = New System.Drawing.Size(22, 20)
        Me.TbrPre.Tag = "PREVIEW"
        Me.TbrPre.Text = "Preview"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(22, 6)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(22, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        '
        'TbrPrt
        '
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(22, 20)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Display in Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(22, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(22, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(22, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'TopBar
        '
        Me.PrcLyo.SetColumnSpan(Me.TopBar, 2)
        Me.TopBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FolLbl, Me.OutFol, Me.OutSel, Me.ToolStripSeparator3, Me.FmtLab, Me.OutFmt, Me.SepFou, Me.PPiLab, Me.PpiLst, Me.ToolStripSeparator4, Me.PltRes, Me.PltRec, Me.PltTrn, Me.ToolStripSeparator5, Me.OutRep, Me.ShoHlp})
        Me.TopBar.Location = New System.Drawing.Point(0, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(804, 26)
        Me.TopBar.TabIndex = 1
        '
        'FolLbl
        '
        Me.FolLbl.Name = "FolLbl"
        Me.FolLbl.Size = New System.Drawing.Size(43, 20)
        Me.FolLbl.Text = "Folder:"
        '
        'OutFol
        '
        Me.OutFol.AutoSize = False
        Me.OutFol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OutFol.Name = "OutFol"
        Me.OutFol.ReadOnly = True
        Me.OutFol.Size = New System.Drawing.Size(100, 23)
        '
        'OutSel
        '
        Me.OutSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OutSel.Image = Global.MapWorks.My.Resources.Resources.FOLOPEN_DK
        Me.OutSel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.OutSel.Name = "OutSel"
        Me.OutSel.Size = New System.Drawing.Size(23, 20)
        Me.OutSel.Tag = "FOLOPEN"
        Me.OutSel.Text = "Select Folder"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'FmtLab
        '
        Me.FmtLab.Name = "FmtLab"
        Me.FmtLab.Size = New System.Drawing.Size(33, 20)
        Me.FmtLab.Text = "FMT:"
        '
        'OutFmt
        '
        Me.OutFmt.AutoSize = False
        Me.OutFmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OutFmt.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.OutFmt.Items.AddRange(New Object() {"PNG"})
        Me.OutFmt.Name = "OutFmt"
        Me.OutFmt.Size = New System.Drawing.Size(60, 23)
        '
        'SepFou
        '
        Me.SepFou.Name = "SepFou"
        Me.SepFou.Size = New System.Drawing.Size(6, 23)
        '
        'PPiLab
        '
        Me.PPiLab.Name = "PPiLab"
        Me.PPiLab.Size = New System.Drawing.Size(28, 20)
        Me.PPiLab.Text = "DPI:"
        '
        'PpiLst
        '
        Me.PpiLst.AutoSize = False
        Me.PpiLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PpiLst.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.PpiLst.Items.AddRange(New Object() {"100", "200", "300", "400"})
        Me.PpiLst.Name = "PpiLst"
        Me.PpiLst.Size = New System.Drawing.Size(60, 23)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'PltRes
        '
        Me.PltRes.CheckOnClick = True
        Me.PltRes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PltRes.Image = Global.MapWorks.My.Resources.Resources.IMAGE_DK
        Me.PltRes.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PltRes.Name = "PltRes"
        Me.PltRes.Size = New System.Drawing.Size(23, 20)
        Me.PltRes.Tag = "IMAGE"
        Me.PltRes.Text = "Add Created Images"
        '
        'OutRep
        '
        Me.OutRep.CheckOnClick = True
        Me.OutRep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OutRep.Image = Global.MapWorks.My.Resources.Resources.PAGEONE_DK
        Me.OutRep.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.OutRep.Name = "OutRep"
        Me.OutRep.Size = New System.Drawing.Size(23, 20)
        Me.OutRep.Tag = "PAGEONE"
        Me.OutRep.Text = "Display Report on Completion"
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.CheckOnClick = True
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Show Help"
        '
        'PltTrn
        '
        Me.PltTrn.CheckOnClick = True
        Me.PltTrn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PltTrn.Image = Global.MapWorks.My.Resources.Resources.IMAGETRN_DK
        Me.PltTrn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PltTrn.Name = "PltTrn"
        Me.PltTrn.Size = New System.Drawing.Size(23, 20)
        Me.PltTrn.Tag = "IMAGETRN"
        Me.PltTrn.Text = "Image Background Transparent"
        '
        'PrgBar
        '
        Me.PrgBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrgBar.Location = New System.Drawing.Point(3, 475)
        Me.PrgBar.Name = "PrgBar"
        Me.PrgBar.Size = New System.Drawing.Size(775, 6)
        Me.PrgBar.TabIndex = 3
        '
        'PltRec
        '
        Me.PltRec.CheckOnClick = True
        Me.PltRec.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PltRec.Image = Global.MapWorks.My.Resources.Resources.RECTDASH_DK
        Me.PltRec.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PltRec.Name = "PltRec"
        Me.PltRec.Size = New System.Drawing.Size(23, 20)
        Me.PltRec.Tag = "RECTDASH"
        Me.PltRec.Text = "Add Image Rectangle"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ImgPltRasters
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(834, 561)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 300)
        Me.Name = "ImgPltRasters"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Image Plot World Raster"
        Me.FrmLyo.ResumeLayout(False)
        Me.BtnLyo.ResumeLayout(False)
        Me.PrcFrm.ResumeLayout(False)
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.SidBar.ResumeLayout(False)
        Me.SidBar.PerformLayout()
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents PrcFrm As GroupBox
    Friend WithEvents PrcGrd As DataGridView
    Friend WithEvents TopBar As ToolStrip
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Friend WithEvents PPiLab As ToolStripLabel
    Friend WithEvents PpiLst As ToolStripComboBox
    Friend WithEvents FmtLab As ToolStripLabel
    Friend WithEvents OutFmt As ToolStripComboBox
    Friend WithEvents SepFou As ToolStripSeparator
    Friend WithEvents SidBar As ToolStrip
    Friend WithEvents TbrAll As ToolStripButton
    Friend WithEvents TbrNon As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TbrPre As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrPrt As ToolStripButton
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents PrcLyo As TableLayoutPanel
    Friend WithEvents FolLbl As ToolStripLabel
    Friend WithEvents OutFol As ToolStripTextBox
    Friend WithEvents OutSel As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents OutRep As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents PrgBar As ProgressBar
    Friend WithEvents ChkCol As DataGridViewCheckBoxColumn
    Friend WithEvents LyoCol As DataGridViewTextBoxColumn
    Friend WithEvents HgtCol As DataGridViewTextBoxColumn
    Friend WithEvents WidCol As DataGridViewTextBoxColumn
    Friend WithEvents HgtPix As DataGridViewTextBoxColumn
    Friend WithEvents WidPix As DataGridViewTextBoxColumn
    Friend WithEvents CrdCol As DataGridViewTextBoxColumn
    Friend WithEvents SizCol As DataGridViewTextBoxColumn
    Friend WithEvents ResCol As DataGridViewTextBoxColumn
    Friend WithEvents PltRes As ToolStripButton
    Friend WithEvents PltTrn As ToolStripButton
    Friend WithEvents PltRec As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
End Class
End Namespace
