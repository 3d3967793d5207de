Partial Class SurMassPoints
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SurMassPoints))
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.FrmLyo = New TableLayoutPanel()
        Me.SrcFrm = New GroupBox()
        Me.PrcGrd = New DataGridView()
        Me.FilNam = New DataGridViewTextBoxColumn()
        Me.PthNam = New DataGridViewTextBoxColumn()
        Me.CrdSys = New DataGridViewTextBoxColumn()
        Me.TotPts = New DataGridViewTextBoxColumn()
        Me.TopBar = New ToolStrip()
        Me.TbrNew = New ToolStripButton()
        Me.TbrOpn = New ToolStripButton()
        Me.TbrHlp = New ToolStripButton()
        Me.TopOne = New ToolStripSeparator()
        Me.TbrSys = New ToolStripButton()
        Me.TopTwo = New ToolStripSeparator()
        Me.TbrCpy = New ToolStripButton()
        Me.TbrBro = New ToolStripButton()
        Me.TbrExl = New ToolStripButton()
        Me.TbrWrd = New ToolStripButton()
        Me.PrmFrm = New GroupBox()
        Me.PrmLyo = New TableLayoutPanel()
        Me.IntApp = New CheckBox()
        Me.IntLb2 = New Label()
        Me.IntVal = New NumericUpDown()
        Me.TolLbl = New Label()
        Me.IntTol = New NumericUpDown()
        Me.FacApp = New CheckBox()
        Me.AppLbl = New Label()
        Me.FacOpt = New ComboBox()
        Me.ValLbl = New Label()
        Me.FacVal = New NumericUpDown()
        Me.ElvApp = New CheckBox()
        Me.MinLbl = New Label()
        Me.ElvMin = New NumericUpDown()
        Me.MaxLbl = New Label()
        Me.ElvMax = New NumericUpDown()
        Me.BndApp = New CheckBox()
        Me.BndLbl = New Label()
        Me.BndSel = New Button()
        Me.IntLb1 = New Label()
        Me.BndSeg = New NumericUpDown()
        Me.DisApp = New CheckBox()
        Me.DisLb1 = New Label()
        Me.DisTol = New NumericUpDown()
        Me.DisLb2 = New Label()
        Me.DisRel = New ComboBox()
        Me.DisMod = New ComboBox()
        Me.DisBds = New Button()
        Me.StaFrm = New GroupBox()
        Me.StaLyo = New TableLayoutPanel()
        Me.PrcTog = New Button()
        Me.CurLbl = New Label()
        Me.OvrPro = New ProgressBar()
        Me.OvrLbl = New Label()
        Me.CurPro = New ProgressBar()
        Me.OutPro = New ProgressBar()
        Me.Label1 = New Label()
        Me.OutFrm = New GroupBox()
        Me.OutLyo = New TableLayoutPanel()
        Me.PntLay = New TextBox()
        Me.OutPts = New RadioButton()
        Me.OutFil = New RadioButton()
        Me.ExtFil = New TextBox()
        Me.ExtSel = New Button()
        Me.OutTin = New RadioButton()
        Me.TinNam = New TextBox()
        Me.OutGrd = New RadioButton()
        Me.GrdNam = New TextBox()
        Me.TinBrk = New Button()
        Me.GrdSiz = New NumericUpDown()
        Me.RgtLyo = New TableLayoutPanel()
        Me.ClaGrd = New DataGridView()
        Me.ColUse = New DataGridViewCheckBoxColumn()
        Me.ColCla = New DataGridViewTextBoxColumn()
        Me.ColLay = New DataGridViewTextBoxColumn()
        Me.ColCol = New DataGridViewTextBoxColumn()
        Me.ClaBar = New ToolStrip()
        Me.ClaAll = New ToolStripButton()
        Me.ClaNon = New ToolStripButton()
        Me.ClaInv = New ToolStripButton()
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.ClaRes = New ToolStripButton()
        Me.TooTip = New ToolTip(Me.components)
        Me.StaStr = New StatusStrip()
        Me.StaLab = New ToolStripStatusLabel()
        Me.FrmLyo.SuspendLayout()
        Me.SrcFrm.SuspendLayout()
        CType(Me.PrcGrd, ComponentModel.ISupportInitialize).BeginInit()
        Me.TopBar.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        CType(Me.IntVal, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntTol, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FacVal, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ElvMin, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ElvMax, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BndSeg, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DisTol, ComponentModel.ISupportInitialize).BeginInit()
        Me.StaFrm.SuspendLayout()
        Me.StaLyo.SuspendLayout()
        Me.OutFrm.SuspendLayout()
        Me.OutLyo.SuspendLayout()
        CType(Me.GrdSiz, ComponentModel.ISupportInitialize).BeginInit()
        Me.RgtLyo.SuspendLayout()
        CType(Me.ClaGrd, ComponentModel.ISupportInitialize).BeginInit()
        Me.ClaBar.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.SrcFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.StaFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.RgtLyo, 1, 1)
        Me.FrmLyo.Dock = DockStyle.Fill
        Me.FrmLyo.Location = New Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.Size = New Size(801, 581)
        Me.FrmLyo.TabIndex = 0
        '
        'SrcFrm
        '
        Me.SrcFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.SrcFrm, 2)
        Me.SrcFrm.Controls.Add(Me.PrcGrd)
        Me.SrcFrm.Controls.Add(Me.TopBar)
        Me.SrcFrm.Dock = DockStyle.Fill
        Me.SrcFrm.Location = New Point(3, 3)
        Me.SrcFrm.Name = "SrcFrm"
        Me.SrcFrm.Padding = New Padding(6, 3, 6, 6)
        Me.SrcFrm.Size = New Size(795, 142)
        Me.SrcFrm.TabIndex = 0
        Me.SrcFrm.TabStop = False
        Me.SrcFrm.Text = "Source Files"
        '
        'PrcGrd
        '
        Me.PrcGrd.AllowUserToAddRows = False
        Me.PrcGrd.AllowUserToDeleteRows = False
        Me.PrcGrd.AllowUserToResizeRows = False
        Me.PrcGrd.BorderStyle = BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        Me.PrcGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PrcGrd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PrcGrd.Columns.AddRange(New DataGridViewColumn() {Me.FilNam, Me.PthNam, Me.CrdSys, Me.TotPts})
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle2.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.False
        Me.PrcGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.PrcGrd.Dock = DockStyle.Fill
        Me.PrcGrd.EditMode = DataGridViewEditMode.EditProgrammatically
        Me.PrcGrd.Location = New Point(6, 50)
        Me.PrcGrd.Name = "PrcGrd"
        Me.PrcGrd.RowHeadersWidth = 25
        Me.PrcGrd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.PrcGrd.Size = New Size(783, 86)
        Me.PrcGrd.TabIndex = 0
        '
        'FilNam
        '
        Me.FilNam.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.FilNam.HeaderText = "File"
        Me.FilNam.MinimumWidth = 6
        Me.FilNam.Name = "FilNam"
        Me.FilNam.Width = 59
        '
        'PthNam
        '
        Me.PthNam.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.PthNam.HeaderText = "Path"
        Me.PthNam.MinimumWidth = 6
        Me.PthNam.Name = "PthNam"
        '
        'CrdSys
        '
        Me.CrdSys.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.CrdSys.DefaultCellStyle = DataGridViewCellStyle3
        Me.CrdSys.HeaderText = "CrdSys"
        Me.CrdSys.MinimumWidth = 6
        Me.CrdSys.Name = "CrdSys"
        Me.CrdSys.Width = 82
        '
        'TotPts
        '
        Me.TotPts.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.TotPts.DefaultCellStyle = DataGridViewCellStyle4
        Me.TotPts.HeaderText = "Points"
        Me.TotPts.MinimumWidth = 6
        Me.TotPts.Name = "TotPts"
        Me.TotPts.ReadOnly = True
        Me.TotPts.Width = 76
        '
        'TopBar
        '
        Me.TopBar.GripStyle = ToolStripGripStyle.Hidden
        Me.TopBar.ImageScalingSize = New Size(20, 20)
        Me.TopBar.Items.AddRange(New ToolStripItem() {Me.TbrNew, Me.TbrOpn, Me.TbrHlp, Me.TopOne, Me.TbrSys, Me.TopTwo, Me.TbrCpy, Me.TbrBro, Me.TbrExl, Me.TbrWrd})
        Me.TopBar.Location = New Point(6, 23)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.RenderMode = ToolStripRenderMode.System
        Me.TopBar.Size = New Size(783, 27)
        Me.TopBar.TabIndex = 1
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrNew.Image = (CType(resources.GetObject("TbrNew.Image"), Image))
        Me.TbrNew.ImageTransparentColor = Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New Size(29, 24)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "Clear List"
        '
        'TbrOpn
        '
        Me.TbrOpn.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrOpn.Image = (CType(resources.GetObject("TbrOpn.Image"), Image))
        Me.TbrOpn.ImageTransparentColor = Color.Transparent
        Me.TbrOpn.Name = "TbrOpn"
        Me.TbrOpn.Size = New Size(29, 24)
        Me.TbrOpn.Tag = "ADD"
        Me.TbrOpn.Text = "Add Files"
        '
        'TbrHlp
        '
        Me.TbrHlp.Alignment = ToolStripItemAlignment.Right
        Me.TbrHlp.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = (CType(resources.GetObject("TbrHlp.Image"), Image))
        Me.TbrHlp.ImageTransparentColor = Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New Size(29, 24)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Help"
        '
        'TopOne
        '
        Me.TopOne.Name = "TopOne"
        Me.TopOne.Size = New Size(6, 27)
        '
        'TbrSys
        '
        Me.TbrSys.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrSys.Image = (CType(resources.GetObject("TbrSys.Image"), Image))
        Me.TbrSys.ImageTransparentColor = Color.Transparent
        Me.TbrSys.Name = "TbrSys"
        Me.TbrSys.Size = New Size(29, 24)
        Me.TbrSys.Tag = "FORM"
        Me.TbrSys.Text = "Set Coordinate System"
        '
        'TopTwo
        '
        Me.TopTwo.Name = "TopTwo"
        Me.TopTwo.Size = New Size(6, 27)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = (CType(resources.GetObject("TbrCpy.Image"), Image))
        Me.TbrCpy.ImageTransparentColor = Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New Size(29, 24)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = (CType(resources.GetObject("TbrBro.Image"), Image))
        Me.TbrBro.ImageTransparentColor = Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New Size(29, 24)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = (CType(resources.GetObject("TbrExl.Image"), Image))
        Me.TbrExl.ImageTransparentColor = Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New Size(29, 24)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Export to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = (CType(resources.GetObject("TbrWrd.Image"), Image))
        Me.TbrWrd.ImageTransparentColor = Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New Size(29, 24)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = DockStyle.Fill
        Me.PrmFrm.Location = New Point(3, 150)
        Me.PrmFrm.Margin = New Padding(3, 2, 3, 2)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New Size(465, 183)
        Me.PrmFrm.TabIndex = 1
        Me.PrmFrm.TabStop = False
        Me.PrmFrm.Text = "Filters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 7
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20.0!))
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.IntApp, 0, 4)
        Me.PrmLyo.Controls.Add(Me.IntLb2, 1, 4)
        Me.PrmLyo.Controls.Add(Me.IntVal, 2, 4)
        Me.PrmLyo.Controls.Add(Me.TolLbl, 4, 4)
        Me.PrmLyo.Controls.Add(Me.IntTol, 5, 4)
        Me.PrmLyo.Controls.Add(Me.FacApp, 0, 3)
        Me.PrmLyo.Controls.Add(Me.AppLbl, 1, 3)
        Me.PrmLyo.Controls.Add(Me.FacOpt, 2, 3)
        Me.PrmLyo.Controls.Add(Me.ValLbl, 4, 3)
        Me.PrmLyo.Controls.Add(Me.FacVal, 5, 3)
        Me.PrmLyo.Controls.Add(Me.ElvApp, 0, 2)
        Me.PrmLyo.Controls.Add(Me.MinLbl, 1, 2)
        Me.PrmLyo.Controls.Add(Me.ElvMin, 2, 2)
        Me.PrmLyo.Controls.Add(Me.MaxLbl, 4, 2)
        Me.PrmLyo.Controls.Add(Me.ElvMax, 5, 2)
        Me.PrmLyo.Controls.Add(Me.BndApp, 0, 0)
        Me.PrmLyo.Controls.Add(Me.BndLbl, 1, 0)
        Me.PrmLyo.Controls.Add(Me.BndSel, 2, 0)
        Me.PrmLyo.Controls.Add(Me.IntLb1, 4, 0)
        Me.PrmLyo.Controls.Add(Me.BndSeg, 5, 0)
        Me.PrmLyo.Controls.Add(Me.DisApp, 0, 1)
        Me.PrmLyo.Controls.Add(Me.DisLb1, 1, 1)
        Me.PrmLyo.Controls.Add(Me.DisTol, 2, 1)
        Me.PrmLyo.Controls.Add(Me.DisLb2, 4, 1)
        Me.PrmLyo.Controls.Add(Me.DisRel, 5, 1)
        Me.PrmLyo.Controls.Add(Me.DisMod, 6, 1)
        Me.PrmLyo.Controls.Add(Me.DisBds, 3, 1)
        Me.PrmLyo.Dock = DockStyle.Fill
        Me.PrmLyo.Location = New Point(3, 23)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 5
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.Size = New Size(459, 157)
        Me.PrmLyo.TabIndex = 0
        '
        'IntApp
        '
        Me.IntApp.Anchor = AnchorStyles.Left
        Me.IntApp.AutoSize = True
        Me.IntApp.Location = New Point(3, 130)
        Me.IntApp.Margin = New Padding(3, 1, 0, 1)
        Me.IntApp.Name = "IntApp"
        Me.IntApp.Size = New Size(100, 24)
        Me.IntApp.TabIndex = 15
        Me.IntApp.Text = "Throw Out"
        '
        'IntLb2
        '
        Me.IntLb2.Anchor = AnchorStyles.Right
        Me.IntLb2.AutoSize = True
        Me.IntLb2.Location = New Point(121, 132)
        Me.IntLb2.Margin = New Padding(3, 1, 0, 1)
        Me.IntLb2.Name = "IntLb2"
        Me.IntLb2.Size = New Size(61, 20)
        Me.IntLb2.TabIndex = 1
        Me.IntLb2.Text = "Interval:"
        Me.IntLb2.TextAlign = ContentAlignment.MiddleRight
        '
        'IntVal
        '
        Me.IntVal.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.IntVal.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.IntVal, 2)
        Me.IntVal.DecimalPlaces = 3
        Me.IntVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.IntVal.Location = New Point(182, 129)
        Me.IntVal.Margin = New Padding(0, 2, 0, 1)
        Me.IntVal.Name = "IntVal"
        Me.IntVal.Size = New Size(100, 27)
        Me.IntVal.TabIndex = 16
        Me.IntVal.TextAlign = HorizontalAlignment.Right
        '
        'TolLbl
        '
        Me.TolLbl.Anchor = AnchorStyles.Right
        Me.TolLbl.AutoSize = True
        Me.TolLbl.Location = New Point(287, 132)
        Me.TolLbl.Margin = New Padding(3, 1, 0, 1)
        Me.TolLbl.Name = "TolLbl"
        Me.TolLbl.Size = New Size(76, 20)
        Me.TolLbl.TabIndex = 3
        Me.TolLbl.Text = "Tolerance:"
        Me.TolLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'IntTol
        '
        Me.IntTol.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.IntTol.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.IntTol, 2)
        Me.IntTol.DecimalPlaces = 3
        Me.IntTol.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.IntTol.Location = New Point(363, 129)
        Me.IntTol.Margin = New Padding(0, 2, 0, 1)
        Me.IntTol.Name = "IntTol"
        Me.IntTol.Size = New Size(96, 27)
        Me.IntTol.TabIndex = 17
        Me.IntTol.TextAlign = HorizontalAlignment.Right
        '
        'FacApp
        '
        Me.FacApp.Anchor = AnchorStyles.Left
        Me.FacApp.AutoSize = True
        Me.FacApp.Location = New Point(3, 99)
        Me.FacApp.Margin = New Padding(3, 1, 0, 1)
        Me.FacApp.Name = "FacApp"
        Me.FacApp.Size = New Size(71, 24)
        Me.FacApp.TabIndex = 12
        Me.FacApp.Text = "Factor"
        '
        'AppLbl
        '
        Me.AppLbl.Anchor = AnchorStyles.Right
        Me.AppLbl.AutoSize = True
        Me.AppLbl.Location = New Point(131, 101)
        Me.AppLbl.Margin = New Padding(3, 1, 0, 1)
        Me.AppLbl.Name = "AppLbl"
        Me.AppLbl.Size = New Size(51, 20)
        Me.AppLbl.TabIndex = 6
        Me.AppLbl.Text = "Apply:"
        Me.AppLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'FacOpt
        '
        Me.FacOpt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.FacOpt.BackColor = SystemColors.Window
        Me.PrmLyo.SetColumnSpan(Me.FacOpt, 2)
        Me.FacOpt.DropDownStyle = ComboBoxStyle.DropDownList
        Me.FacOpt.Items.AddRange(New Object() {"None", "Add", "Subtract", "Multiply", "Divide", "Invert"})
        Me.FacOpt.Location = New Point(182, 97)
        Me.FacOpt.Margin = New Padding(0, 2, 0, 2)
        Me.FacOpt.Name = "FacOpt"
        Me.FacOpt.Size = New Size(100, 28)
        Me.FacOpt.TabIndex = 13
        '
        'ValLbl
        '
        Me.ValLbl.Anchor = AnchorStyles.Right
        Me.ValLbl.AutoSize = True
        Me.ValLbl.Location = New Point(315, 101)
        Me.ValLbl.Margin = New Padding(3, 1, 0, 1)
        Me.ValLbl.Name = "ValLbl"
        Me.ValLbl.Size = New Size(48, 20)
        Me.ValLbl.TabIndex = 8
        Me.ValLbl.Text = "Value:"
        Me.ValLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'FacVal
        '
        Me.FacVal.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.FacVal.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.FacVal, 2)
        Me.FacVal.DecimalPlaces = 4
        Me.FacVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.FacVal.Location = New Point(363, 97)
        Me.FacVal.Margin = New Padding(0, 2, 0, 2)
        Me.FacVal.Name = "FacVal"
        Me.FacVal.Size = New Size(96, 27)
        Me.FacVal.TabIndex = 14
        Me.FacVal.TextAlign = HorizontalAlignment.Right
        '
        'ElvApp
        '
        Me.ElvApp.Anchor = AnchorStyles.Left
        Me.ElvApp.AutoSize = True
        Me.ElvApp.Location = New Point(3, 67)
        Me.ElvApp.Margin = New Padding(3, 1, 0, 1)
        Me.ElvApp.Name = "ElvApp"
        Me.ElvApp.Size = New Size(92, 24)
        Me.ElvApp.TabIndex = 9
        Me.ElvApp.Text = "Elevation"
        '
        'MinLbl
        '
        Me.MinLbl.Anchor = AnchorStyles.Right
        Me.MinLbl.AutoSize = True
        Me.MinLbl.Location = New Point(107, 69)
        Me.MinLbl.Margin = New Padding(3, 1, 0, 1)
        Me.MinLbl.Name = "MinLbl"
        Me.MinLbl.Size = New Size(75, 20)
        Me.MinLbl.TabIndex = 11
        Me.MinLbl.Text = "Minimum:"
        Me.MinLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'ElvMin
        '
        Me.ElvMin.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.ElvMin.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.ElvMin, 2)
        Me.ElvMin.DecimalPlaces = 3
        Me.ElvMin.Increment = New Decimal(New Integer() {50, 0, 0, 65536})
        Me.ElvMin.Location = New Point(182, 66)
        Me.ElvMin.Margin = New Padding(0, 2, 0, 2)
        Me.ElvMin.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.ElvMin.Minimum = New Decimal(New Integer() {32767, 0, 0, Integer.MinValue})
        Me.ElvMin.Name = "ElvMin"
        Me.ElvMin.Size = New Size(100, 27)
        Me.ElvMin.TabIndex = 10
        Me.ElvMin.TextAlign = HorizontalAlignment.Right
        Me.ElvMin.Value = New Decimal(New Integer() {32767, 0, 0, Integer.MinValue})
        '
        'MaxLbl
        '
        Me.MaxLbl.Anchor = AnchorStyles.Right
        Me.MaxLbl.AutoSize = True
        Me.MaxLbl.Location = New Point(285, 69)
        Me.MaxLbl.Margin = New Padding(3, 1, 0, 1)
        Me.MaxLbl.Name = "MaxLbl"
        Me.MaxLbl.Size = New Size(78, 20)
        Me.MaxLbl.TabIndex = 13
        Me.MaxLbl.Text = "Maximum:"
        Me.MaxLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'ElvMax
        '
        Me.ElvMax.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.ElvMax.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.ElvMax, 2)
        Me.ElvMax.DecimalPlaces = 3
        Me.ElvMax.Increment = New Decimal(New Integer() {50, 0, 0, 65536})
        Me.ElvMax.Location = New Point(363, 66)
        Me.ElvMax.Margin = New Padding(0, 2, 0, 2)
        Me.ElvMax.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.ElvMax.Minimum = New Decimal(New Integer() {32767, 0, 0, Integer.MinValue})
        Me.ElvMax.Name = "ElvMax"
        Me.ElvMax.Size = New Size(96, 27)
        Me.ElvMax.TabIndex = 11
        Me.ElvMax.TextAlign = HorizontalAlignment.Right
        Me.ElvMax.Value = New Decimal(New Integer() {32767, 0, 0, 0})
        '
        'BndApp
        '
        Me.BndApp.Anchor = AnchorStyles.Left
        Me.BndApp.AutoSize = True
        Me.BndApp.Location = New Point(3, 4)
        Me.BndApp.Margin = New Padding(3, 1, 0, 1)
        Me.BndApp.Name = "BndApp"
        Me.BndApp.Size = New Size(94, 24)
        Me.BndApp.TabIndex = 1
        Me.BndApp.Text = "Boundary"
        '
        'BndLbl
        '
        Me.BndLbl.Anchor = AnchorStyles.Right
        Me.BndLbl.AutoSize = True
        Me.BndLbl.Location = New Point(126, 6)
        Me.BndLbl.Margin = New Padding(3, 1, 0, 1)
        Me.BndLbl.Name = "BndLbl"
        Me.BndLbl.Size = New Size(56, 20)
        Me.BndLbl.TabIndex = 16
        Me.BndLbl.Text = "Object:"
        Me.BndLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'BndSel
        '
        Me.BndSel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.BndSel.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.BndSel, 2)
        Me.BndSel.Location = New Point(182, 0)
        Me.BndSel.Margin = New Padding(0, 0, 0, 2)
        Me.BndSel.Name = "BndSel"
        Me.BndSel.Size = New Size(100, 30)
        Me.BndSel.TabIndex = 2
        Me.BndSel.Text = "< Select"
        '
        'IntLb1
        '
        Me.IntLb1.Anchor = AnchorStyles.Right
        Me.IntLb1.AutoSize = True
        Me.IntLb1.Location = New Point(302, 6)
        Me.IntLb1.Margin = New Padding(3, 1, 0, 1)
        Me.IntLb1.Name = "IntLb1"
        Me.IntLb1.Size = New Size(61, 20)
        Me.IntLb1.TabIndex = 18
        Me.IntLb1.Text = "Interval:"
        Me.IntLb1.TextAlign = ContentAlignment.MiddleRight
        '
        'BndSeg
        '
        Me.BndSeg.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.BndSeg.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.BndSeg, 2)
        Me.BndSeg.DecimalPlaces = 1
        Me.BndSeg.Location = New Point(363, 1)
        Me.BndSeg.Margin = New Padding(0, 0, 0, 2)
        Me.BndSeg.Minimum = New Decimal(New Integer() {10, 0, 0, -2147418112})
        Me.BndSeg.Name = "BndSeg"
        Me.BndSeg.Size = New Size(96, 27)
        Me.BndSeg.TabIndex = 3
        Me.BndSeg.TextAlign = HorizontalAlignment.Right
        '
        'DisApp
        '
        Me.DisApp.Anchor = AnchorStyles.Left
        Me.DisApp.AutoSize = True
        Me.DisApp.Location = New Point(3, 36)
        Me.DisApp.Margin = New Padding(3, 1, 0, 1)
        Me.DisApp.Name = "DisApp"
        Me.DisApp.Size = New Size(88, 24)
        Me.DisApp.TabIndex = 4
        Me.DisApp.Text = "Distance"
        '
        'DisLb1
        '
        Me.DisLb1.Anchor = AnchorStyles.Right
        Me.DisLb1.AutoSize = True
        Me.DisLb1.Location = New Point(106, 38)
        Me.DisLb1.Margin = New Padding(3, 1, 0, 1)
        Me.DisLb1.Name = "DisLb1"
        Me.DisLb1.Size = New Size(76, 20)
        Me.DisLb1.TabIndex = 21
        Me.DisLb1.Text = "Tolerance:"
        Me.DisLb1.TextAlign = ContentAlignment.MiddleRight
        '
        'DisTol
        '
        Me.DisTol.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.DisTol.AutoSize = True
        Me.DisTol.DecimalPlaces = 3
        Me.DisTol.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.DisTol.Location = New Point(182, 34)
        Me.DisTol.Margin = New Padding(0, 2, 0, 2)
        Me.DisTol.Name = "DisTol"
        Me.DisTol.Size = New Size(80, 27)
        Me.DisTol.TabIndex = 5
        Me.DisTol.TextAlign = HorizontalAlignment.Right
        '
        'DisLb2
        '
        Me.DisLb2.Anchor = AnchorStyles.Right
        Me.DisLb2.AutoSize = True
        Me.DisLb2.Location = New Point(298, 38)
        Me.DisLb2.Margin = New Padding(3, 1, 0, 1)
        Me.DisLb2.Name = "DisLb2"
        Me.DisLb2.Size = New Size(65, 20)
        Me.DisLb2.TabIndex = 23
        Me.DisLb2.Text = "Relative:"
        Me.DisLb2.TextAlign = ContentAlignment.MiddleRight
        '
        'DisRel
        '
        Me.DisRel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.DisRel.BackColor = SystemColors.Window
        Me.DisRel.DropDownStyle = ComboBoxStyle.DropDownList
        Me.DisRel.Items.AddRange(New Object() {"Any", "Last"})
        Me.DisRel.Location = New Point(363, 34)
        Me.DisRel.Margin = New Padding(0, 2, 0, 2)
        Me.DisRel.Name = "DisRel"
        Me.DisRel.Size = New Size(48, 28)
        Me.DisRel.TabIndex = 7
        '
        'DisMod
        '
        Me.DisMod.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.DisMod.BackColor = SystemColors.Window
        Me.DisMod.DropDownStyle = ComboBoxStyle.DropDownList
        Me.DisMod.Items.AddRange(New Object() {"2D", "3D"})
        Me.DisMod.Location = New Point(411, 34)
        Me.DisMod.Margin = New Padding(0, 2, 0, 2)
        Me.DisMod.Name = "DisMod"
        Me.DisMod.Size = New Size(48, 28)
        Me.DisMod.TabIndex = 8
        '
        'DisBds
        '
        Me.DisBds.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.DisBds.Location = New Point(262, 37)
        Me.DisBds.Margin = New Padding(0, 2, 0, 2)
        Me.DisBds.Name = "DisBds"
        Me.DisBds.Size = New Size(20, 21)
        Me.DisBds.TabIndex = 6
        Me.DisBds.Text = "<"
        Me.TooTip.SetToolTip(Me.DisBds, "Select Tolerance Boundaries")
        '
        'StaFrm
        '
        Me.StaFrm.AutoSize = True
        Me.StaFrm.Controls.Add(Me.StaLyo)
        Me.StaFrm.Dock = DockStyle.Fill
        Me.StaFrm.Location = New Point(3, 487)
        Me.StaFrm.Margin = New Padding(3, 2, 3, 2)
        Me.StaFrm.Name = "StaFrm"
        Me.StaFrm.Size = New Size(465, 92)
        Me.StaFrm.TabIndex = 2
        Me.StaFrm.TabStop = False
        Me.StaFrm.Text = "Process Status"
        '
        'StaLyo
        '
        Me.StaLyo.AutoSize = True
        Me.StaLyo.ColumnCount = 3
        Me.StaLyo.ColumnStyles.Add(New ColumnStyle())
        Me.StaLyo.ColumnStyles.Add(New ColumnStyle())
        Me.StaLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.StaLyo.Controls.Add(Me.PrcTog, 0, 0)
        Me.StaLyo.Controls.Add(Me.CurLbl, 1, 0)
        Me.StaLyo.Controls.Add(Me.OvrPro, 2, 1)
        Me.StaLyo.Controls.Add(Me.OvrLbl, 1, 1)
        Me.StaLyo.Controls.Add(Me.CurPro, 2, 0)
        Me.StaLyo.Controls.Add(Me.OutPro, 2, 2)
        Me.StaLyo.Controls.Add(Me.Label1, 1, 2)
        Me.StaLyo.Dock = DockStyle.Fill
        Me.StaLyo.Location = New Point(3, 23)
        Me.StaLyo.Name = "StaLyo"
        Me.StaLyo.RowCount = 3
        Me.StaLyo.RowStyles.Add(New RowStyle())
        Me.StaLyo.RowStyles.Add(New RowStyle())
        Me.StaLyo.RowStyles.Add(New RowStyle())
        Me.StaLyo.Size = New Size(459, 66)
        Me.StaLyo.TabIndex = 0
        '
        'PrcTog
        '
        Me.PrcTog.AutoSize = True
        Me.PrcTog.Dock = DockStyle.Fill
        Me.PrcTog.Location = New Point(1, 1)
        Me.PrcTog.Margin = New Padding(1)
        Me.PrcTog.Name = "PrcTog"
        Me.StaLyo.SetRowSpan(Me.PrcTog, 3)
        Me.PrcTog.Size = New Size(50, 64)
        Me.PrcTog.TabIndex = 0
        Me.PrcTog.Text = "Start"
        '
        'CurLbl
        '
        Me.CurLbl.Anchor = AnchorStyles.Right
        Me.CurLbl.AutoSize = True
        Me.CurLbl.Location = New Point(53, 1)
        Me.CurLbl.Margin = New Padding(1)
        Me.CurLbl.Name = "CurLbl"
        Me.CurLbl.Size = New Size(60, 20)
        Me.CurLbl.TabIndex = 1
        Me.CurLbl.Text = "Current:"
        Me.CurLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'OvrPro
        '
        Me.OvrPro.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.OvrPro.Location = New Point(116, 27)
        Me.OvrPro.Margin = New Padding(2)
        Me.OvrPro.Name = "OvrPro"
        Me.OvrPro.Size = New Size(341, 12)
        Me.OvrPro.TabIndex = 2
        '
        'OvrLbl
        '
        Me.OvrLbl.Anchor = AnchorStyles.Right
        Me.OvrLbl.AutoSize = True
        Me.OvrLbl.Location = New Point(54, 23)
        Me.OvrLbl.Margin = New Padding(1)
        Me.OvrLbl.Name = "OvrLbl"
        Me.OvrLbl.Size = New Size(59, 20)
        Me.OvrLbl.TabIndex = 3
        Me.OvrLbl.Text = "Overall:"
        Me.OvrLbl.TextAlign = ContentAlignment.MiddleRight
        '
        'CurPro
        '
        Me.CurPro.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.CurPro.Location = New Point(116, 5)
        Me.CurPro.Margin = New Padding(2)
        Me.CurPro.Name = "CurPro"
        Me.CurPro.Size = New Size(341, 12)
        Me.CurPro.TabIndex = 4
        '
        'OutPro
        '
        Me.OutPro.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.OutPro.Location = New Point(116, 49)
        Me.OutPro.Margin = New Padding(2)
        Me.OutPro.Name = "OutPro"
        Me.OutPro.Size = New Size(341, 12)
        Me.OutPro.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Anchor = AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(55, 45)
        Me.Label1.Margin = New Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(58, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Output:"
        Me.Label1.TextAlign = ContentAlignment.MiddleRight
        '
        'OutFrm
        '
        Me.OutFrm.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        Me.OutFrm.AutoSize = True
        Me.OutFrm.Controls.Add(Me.OutLyo)
        Me.OutFrm.Location = New Point(3, 337)
        Me.OutFrm.Margin = New Padding(3, 2, 3, 2)
        Me.OutFrm.Name = "OutFrm"
        Me.OutFrm.Size = New Size(465, 146)
        Me.OutFrm.TabIndex = 3
        Me.OutFrm.TabStop = False
        Me.OutFrm.Text = "Output"
        '
        'OutLyo
        '
        Me.OutLyo.AutoSize = True
        Me.OutLyo.ColumnCount = 3
        Me.OutLyo.ColumnStyles.Add(New ColumnStyle())
        Me.OutLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.OutLyo.ColumnStyles.Add(New ColumnStyle())
        Me.OutLyo.Controls.Add(Me.PntLay, 1, 2)
        Me.OutLyo.Controls.Add(Me.OutPts, 0, 2)
        Me.OutLyo.Controls.Add(Me.OutFil, 0, 3)
        Me.OutLyo.Controls.Add(Me.ExtFil, 1, 3)
        Me.OutLyo.Controls.Add(Me.ExtSel, 2, 3)
        Me.OutLyo.Controls.Add(Me.OutTin, 0, 0)
        Me.OutLyo.Controls.Add(Me.TinNam, 1, 0)
        Me.OutLyo.Controls.Add(Me.OutGrd, 0, 1)
        Me.OutLyo.Controls.Add(Me.GrdNam, 1, 1)
        Me.OutLyo.Controls.Add(Me.TinBrk, 2, 0)
        Me.OutLyo.Controls.Add(Me.GrdSiz, 2, 1)
        Me.OutLyo.Dock = DockStyle.Fill
        Me.OutLyo.Location = New Point(3, 23)
        Me.OutLyo.Name = "OutLyo"
        Me.OutLyo.RowCount = 4
        Me.OutLyo.RowStyles.Add(New RowStyle())
        Me.OutLyo.RowStyles.Add(New RowStyle())
        Me.OutLyo.RowStyles.Add(New RowStyle())
        Me.OutLyo.RowStyles.Add(New RowStyle())
        Me.OutLyo.RowStyles.Add(New RowStyle())
        Me.OutLyo.Size = New Size(459, 120)
        Me.OutLyo.TabIndex = 0
        '
        'PntLay
        '
        Me.PntLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.PntLay.Location = New Point(111, 62)
        Me.PntLay.Margin = New Padding(0, 2, 0, 2)
        Me.PntLay.Name = "PntLay"
        Me.PntLay.Size = New Size(306, 27)
        Me.PntLay.TabIndex = 25
        '
        'OutPts
        '
        Me.OutPts.Anchor = AnchorStyles.Left
        Me.OutPts.AutoSize = True
        Me.OutPts.Location = New Point(3, 63)
        Me.OutPts.Margin = New Padding(3, 1, 0, 1)
        Me.OutPts.Name = "OutPts"
        Me.OutPts.Size = New Size(108, 24)
        Me.OutPts.TabIndex = 24
        Me.OutPts.TabStop = True
        Me.OutPts.Text = "Draw Points"
        '
        'OutFil
        '
        Me.OutFil.Anchor = AnchorStyles.Left
        Me.OutFil.AutoSize = True
        Me.OutFil.Location = New Point(3, 93)
        Me.OutFil.Margin = New Padding(3, 1, 0, 1)
        Me.OutFil.Name = "OutFil"
        Me.OutFil.Size = New Size(103, 24)
        Me.OutFil.TabIndex = 26
        Me.OutFil.TabStop = True
        Me.OutFil.Text = "Output File"
        '
        'ExtFil
        '
        Me.ExtFil.AcceptsReturn = True
        Me.ExtFil.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.ExtFil.BackColor = SystemColors.Control
        Me.ExtFil.Cursor = Cursors.IBeam
        Me.ExtFil.Location = New Point(111, 93)
        Me.ExtFil.Margin = New Padding(0, 2, 0, 0)
        Me.ExtFil.MaxLength = 0
        Me.ExtFil.Name = "ExtFil"
        Me.ExtFil.ReadOnly = True
        Me.ExtFil.ScrollBars = ScrollBars.Vertical
        Me.ExtFil.Size = New Size(306, 27)
        Me.ExtFil.TabIndex = 27
        '
        'ExtSel
        '
        Me.ExtSel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.ExtSel.Location = New Point(417, 96)
        Me.ExtSel.Margin = New Padding(0, 2, 0, 0)
        Me.ExtSel.Name = "ExtSel"
        Me.ExtSel.Size = New Size(42, 21)
        Me.ExtSel.TabIndex = 28
        Me.ExtSel.Text = "..."
        Me.TooTip.SetToolTip(Me.ExtSel, "Select Output File")
        '
        'OutTin
        '
        Me.OutTin.Anchor = AnchorStyles.Left
        Me.OutTin.AutoSize = True
        Me.OutTin.Location = New Point(3, 2)
        Me.OutTin.Margin = New Padding(3, 1, 0, 1)
        Me.OutTin.Name = "OutTin"
        Me.OutTin.Size = New Size(99, 24)
        Me.OutTin.TabIndex = 18
        Me.OutTin.TabStop = True
        Me.OutTin.Text = "TinSurface"
        '
        'TinNam
        '
        Me.TinNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.TinNam.Location = New Point(111, 0)
        Me.TinNam.Margin = New Padding(0, 0, 0, 2)
        Me.TinNam.Name = "TinNam"
        Me.TinNam.Size = New Size(306, 27)
        Me.TinNam.TabIndex = 19
        '
        'OutGrd
        '
        Me.OutGrd.Anchor = AnchorStyles.Left
        Me.OutGrd.AutoSize = True
        Me.OutGrd.Location = New Point(3, 32)
        Me.OutGrd.Margin = New Padding(3, 1, 0, 1)
        Me.OutGrd.Name = "OutGrd"
        Me.OutGrd.Size = New Size(107, 24)
        Me.OutGrd.TabIndex = 21
        Me.OutGrd.TabStop = True
        Me.OutGrd.Text = "GridSurface"
        '
        'GrdNam
        '
        Me.GrdNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.GrdNam.Location = New Point(111, 31)
        Me.GrdNam.Margin = New Padding(0, 2, 0, 2)
        Me.GrdNam.Name = "GrdNam"
        Me.GrdNam.Size = New Size(306, 27)
        Me.GrdNam.TabIndex = 22
        '
        'TinBrk
        '
        Me.TinBrk.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.TinBrk.Location = New Point(417, 3)
        Me.TinBrk.Margin = New Padding(0, 0, 0, 2)
        Me.TinBrk.Name = "TinBrk"
        Me.TinBrk.Size = New Size(42, 21)
        Me.TinBrk.TabIndex = 20
        Me.TinBrk.Text = "<"
        Me.TooTip.SetToolTip(Me.TinBrk, "Select Breaklines")
        '
        'GrdSiz
        '
        Me.GrdSiz.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Me.GrdSiz.DecimalPlaces = 1
        Me.GrdSiz.Location = New Point(417, 31)
        Me.GrdSiz.Margin = New Padding(0, 2, 0, 2)
        Me.GrdSiz.Minimum = New Decimal(New Integer() {10, 0, 0, -2147418112})
        Me.GrdSiz.Name = "GrdSiz"
        Me.GrdSiz.Size = New Size(42, 27)
        Me.GrdSiz.TabIndex = 23
        Me.GrdSiz.TextAlign = HorizontalAlignment.Right
        Me.TooTip.SetToolTip(Me.GrdSiz, "Grid Cell Size")
        '
        'RgtLyo
        '
        Me.RgtLyo.AutoSize = True
        Me.RgtLyo.ColumnCount = 2
        Me.RgtLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.RgtLyo.ColumnStyles.Add(New ColumnStyle())
        Me.RgtLyo.Controls.Add(Me.ClaGrd, 0, 0)
        Me.RgtLyo.Controls.Add(Me.ClaBar, 1, 0)
        Me.RgtLyo.Dock = DockStyle.Fill
        Me.RgtLyo.Location = New Point(471, 148)
        Me.RgtLyo.Margin = New Padding(0)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 1
        Me.FrmLyo.SetRowSpan(Me.RgtLyo, 3)
        Me.RgtLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.RgtLyo.Size = New Size(330, 433)
        Me.RgtLyo.TabIndex = 4
        '
        'ClaGrd
        '
        Me.ClaGrd.AllowUserToAddRows = False
        Me.ClaGrd.AllowUserToDeleteRows = False
        Me.ClaGrd.AllowUserToResizeRows = False
        Me.ClaGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Me.ClaGrd.BorderStyle = BorderStyle.Fixed3D
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = SystemColors.Control
        DataGridViewCellStyle5.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = DataGridViewTriState.True
        Me.ClaGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.ClaGrd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClaGrd.Columns.AddRange(New DataGridViewColumn() {Me.ColUse, Me.ColCla, Me.ColLay, Me.ColCol})
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = SystemColors.Window
        DataGridViewCellStyle6.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle6.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = DataGridViewTriState.False
        Me.ClaGrd.DefaultCellStyle = DataGridViewCellStyle6
        Me.ClaGrd.Dock = DockStyle.Fill
        Me.ClaGrd.Location = New Point(3, 3)
        Me.ClaGrd.MultiSelect = False
        Me.ClaGrd.Name = "ClaGrd"
        Me.ClaGrd.RowHeadersVisible = False
        Me.ClaGrd.RowHeadersWidth = 51
        Me.ClaGrd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.ClaGrd.Size = New Size(294, 427)
        Me.ClaGrd.TabIndex = 29
        '
        'ColUse
        '
        Me.ColUse.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.ColUse.FillWeight = 2.0!
        Me.ColUse.HeaderText = "*"
        Me.ColUse.MinimumWidth = 6
        Me.ColUse.Name = "ColUse"
        Me.ColUse.Resizable = DataGridViewTriState.True
        Me.ColUse.SortMode = DataGridViewColumnSortMode.Automatic
        Me.ColUse.Width = 45
        '
        'ColCla
        '
        Me.ColCla.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCla.FillWeight = 10.0!
        Me.ColCla.HeaderText = "Classification"
        Me.ColCla.MinimumWidth = 6
        Me.ColCla.Name = "ColCla"
        Me.ColCla.ReadOnly = True
        Me.ColCla.Width = 112
        '
        'ColLay
        '
        Me.ColLay.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.ColLay.FillWeight = 10.0!
        Me.ColLay.HeaderText = "Layer"
        Me.ColLay.MinimumWidth = 6
        Me.ColLay.Name = "ColLay"
        '
        'ColCol
        '
        Me.ColCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N3"
        Me.ColCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColCol.FillWeight = 10.0!
        Me.ColCol.HeaderText = "Color"
        Me.ColCol.MinimumWidth = 6
        Me.ColCol.Name = "ColCol"
        Me.ColCol.Width = 69
        '
        'ClaBar
        '
        Me.ClaBar.Dock = DockStyle.None
        Me.ClaBar.GripStyle = ToolStripGripStyle.Hidden
        Me.ClaBar.ImageScalingSize = New Size(20, 20)
        Me.ClaBar.Items.AddRange(New ToolStripItem() {Me.ClaAll, Me.ClaNon, Me.ClaInv, Me.ToolStripSeparator1, Me.ClaRes})
        Me.ClaBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ClaBar.Location = New Point(300, 0)
        Me.ClaBar.Name = "ClaBar"
        Me.ClaBar.RenderMode = ToolStripRenderMode.System
        Me.ClaBar.Size = New Size(30, 116)
        Me.ClaBar.TabIndex = 1
        '
        'ClaAll
        '
        Me.ClaAll.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ClaAll.Image = (CType(resources.GetObject("ClaAll.Image"), Image))
        Me.ClaAll.ImageTransparentColor = Color.Transparent
        Me.ClaAll.Name = "ClaAll"
        Me.ClaAll.Size = New Size(28, 24)
        Me.ClaAll.Tag = "CHECK1"
        Me.ClaAll.Text = "Check All"
        '
        'ClaNon
        '
        Me.ClaNon.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ClaNon.Image = (CType(resources.GetObject("ClaNon.Image"), Image))
        Me.ClaNon.ImageTransparentColor = Color.Transparent
        Me.ClaNon.Name = "ClaNon"
        Me.ClaNon.Size = New Size(28, 24)
        Me.ClaNon.Tag = "CHECK0"
        Me.ClaNon.Text = "Clear All"
        '
        'ClaInv
        '
        Me.ClaInv.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ClaInv.Image = (CType(resources.GetObject("ClaInv.Image"), Image))
        Me.ClaInv.ImageTransparentColor = Color.Transparent
        Me.ClaInv.Name = "ClaInv"
        Me.ClaInv.Size = New Size(28, 24)
        Me.ClaInv.Tag = "CHECK2"
        Me.ClaInv.Text = "Invert"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New Size(28, 6)
        '
        'ClaRes
        '
        Me.ClaRes.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ClaRes.Image = (CType(resources.GetObject("ClaRes.Image"), Image))
        Me.ClaRes.ImageTransparentColor = Color.Transparent
        Me.ClaRes.Name = "ClaRes"
        Me.ClaRes.Size = New Size(28, 24)
        Me.ClaRes.Tag = "POWER"
        Me.ClaRes.Text = "Reset Defaults"
        '
        'StaStr
        '
        Me.StaStr.ImageScalingSize = New Size(20, 20)
        Me.StaStr.Items.AddRange(New ToolStripItem() {Me.StaLab})
        Me.StaStr.Location = New Point(3, 581)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New Size(801, 26)
        Me.StaStr.TabIndex = 1
        '
        'StaLab
        '
        Me.StaLab.Name = "StaLab"
        Me.StaLab.Size = New Size(50, 20)
        Me.StaLab.Text = "Ready"
        '
        'SurMassPoints
        '
        Me.ClientSize = New Size(807, 610)
        Me.Controls.Add(Me.FrmLyo)
        Me.Controls.Add(Me.StaStr)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Size(700, 560)
        Me.Name = "SurMassPoints"
        Me.Padding = New Padding(3, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Mass Points Processor"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.SrcFrm.ResumeLayout(False)
        Me.SrcFrm.PerformLayout()
        CType(Me.PrcGrd, ComponentModel.ISupportInitialize).EndInit()
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        CType(Me.IntVal, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntTol, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FacVal, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ElvMin, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ElvMax, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BndSeg, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DisTol, ComponentModel.ISupportInitialize).EndInit()
        Me.StaFrm.ResumeLayout(False)
        Me.StaFrm.PerformLayout()
        Me.StaLyo.ResumeLayout(False)
        Me.StaLyo.PerformLayout()
        Me.OutFrm.ResumeLayout(False)
        Me.OutFrm.PerformLayout()
        Me.OutLyo.ResumeLayout(False)
        Me.OutLyo.PerformLayout()
        CType(Me.GrdSiz, ComponentModel.ISupportInitialize).EndInit()
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        CType(Me.ClaGrd, ComponentModel.ISupportInitialize).EndInit()
        Me.ClaBar.ResumeLayout(False)
        Me.ClaBar.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
