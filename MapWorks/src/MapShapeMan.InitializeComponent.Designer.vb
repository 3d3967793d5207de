Partial Class MapShapeMan
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MapShapeMan))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolFrm = New System.Windows.Forms.GroupBox()
        Me.FolLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ImpLab = New System.Windows.Forms.Label()
        Me.ExpSel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ExpFol = New System.Windows.Forms.TextBox()
        Me.ImpFol = New System.Windows.Forms.TextBox()
        Me.ImpSel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DwgFol = New System.Windows.Forms.TextBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TabCon = New DotNetSupp.TabControlX()
        Me.TabImp = New System.Windows.Forms.TabPage()
        Me.ImpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ImpFrm = New System.Windows.Forms.GroupBox()
        Me.ImpGrd = New System.Windows.Forms.DataGridView()
        Me.ChkCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FilCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CntCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DrwCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PrpCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpBar = New System.Windows.Forms.ToolStrip()
        Me.ImpFil = New System.Windows.Forms.ToolStripButton()
        Me.ImpPrc = New System.Windows.Forms.ToolStripButton()
        Me.ImpOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpUpd = New System.Windows.Forms.ToolStripButton()
        Me.ImpHyp = New System.Windows.Forms.ToolStripButton()
        Me.ImpGrp = New System.Windows.Forms.ToolStripButton()
        Me.ImpTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpImp = New System.Windows.Forms.ToolStripButton()
        Me.ImpExp = New System.Windows.Forms.ToolStripButton()
        Me.ImpThr = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpPrt = New System.Windows.Forms.ToolStripButton()
        Me.ImpTbl = New System.Windows.Forms.ToolStripButton()
        Me.ImpExl = New System.Windows.Forms.ToolStripButton()
        Me.ImpWrd = New System.Windows.Forms.ToolStripButton()
        Me.ImpFou = New System.Windows.Forms.ToolStripSeparator()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.FldFrm = New System.Windows.Forms.GroupBox()
        Me.FldGrd = New System.Windows.Forms.DataGridView()
        Me.FldBar = New System.Windows.Forms.ToolStrip()
        Me.FldAll = New System.Windows.Forms.ToolStripButton()
        Me.FldNon = New System.Windows.Forms.ToolStripButton()
        Me.FldInv = New System.Windows.Forms.ToolStripButton()
        Me.PrpFrm = New System.Windows.Forms.GroupBox()
        Me.PrpGrd = New System.Windows.Forms.DataGridView()
        Me.PrpFld = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrpTpl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrpBar = New System.Windows.Forms.ToolStrip()
        Me.PrpUpd = New System.Windows.Forms.ToolStripButton()
        Me.PrpDel = New System.Windows.Forms.ToolStripButton()
        Me.PrpOne = New System.Windows.Forms.ToolStripSeparator()
        Me.PrpLb1 = New System.Windows.Forms.ToolStripLabel()
        Me.PrpNam = New System.Windows.Forms.ToolStripComboBox()
        Me.PrpLb2 = New System.Windows.Forms.ToolStripLabel()
        Me.PrpVal = New System.Windows.Forms.ToolStripComboBox()
        Me.PrpAdd = New System.Windows.Forms.ToolStripButton()
        Me.TabExp = New System.Windows.Forms.TabPage()
        Me.ExpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpRgt = New System.Windows.Forms.ToolStrip()
        Me.ExpCol = New System.Windows.Forms.ToolStripButton()
        Me.ExpOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ExpChd = New System.Windows.Forms.ToolStripButton()
        Me.ExpChp = New System.Windows.Forms.ToolStripButton()
        Me.ExpChl = New System.Windows.Forms.ToolStripButton()
        Me.ExpTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.ExpSrt = New System.Windows.Forms.ToolStripButton()
        Me.ExpTre = New System.Windows.Forms.TreeView()
        Me.ConMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConNon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpLst = New System.Windows.Forms.CheckedListBox()
        Me.ExpGrd = New System.Windows.Forms.DataGridView()
        Me.ExpGrp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpCnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpLft = New System.Windows.Forms.ToolStrip()
        Me.ExpLbl = New System.Windows.Forms.ToolStripLabel()
        Me.ExpSrc = New System.Windows.Forms.ToolStripComboBox()
        Me.ExpAll = New System.Windows.Forms.ToolStripButton()
        Me.ExpNon = New System.Windows.Forms.ToolStripButton()
        Me.ExpNum = New System.Windows.Forms.ToolStripButton()
        Me.ExpInf = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ExpBlo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpSav = New System.Windows.Forms.ToolStrip()
        Me.ExpNam = New System.Windows.Forms.ToolStripButton()
        Me.ExpPrc = New System.Windows.Forms.ToolStripButton()
        Me.TabRev = New System.Windows.Forms.TabPage()
        Me.RevHor = New System.Windows.Forms.SplitContainer()
        Me.RevVer = New System.Windows.Forms.SplitContainer()
        Me.RevFld = New System.Windows.Forms.DataGridView()
        Me.DwgVue = New System.Windows.Forms.Panel()
        Me.PrvTop = New System.Windows.Forms.ToolStrip()
        Me.RevFol = New System.Windows.Forms.ToolStripButton()
        Me.RevFil = New System.Windows.Forms.ToolStripComboBox()
        Me.RevReg = New System.Windows.Forms.ToolStripButton()
        Me.RevZoo = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.RevLb1 = New System.Windows.Forms.ToolStripLabel()
        Me.RevZom = New System.Windows.Forms.ToolStripTextBox()
        Me.SepNin = New System.Windows.Forms.ToolStripSeparator()
        Me.LabLab = New System.Windows.Forms.ToolStripLabel()
        Me.RevSiz = New System.Windows.Forms.ToolStripComboBox()
        Me.RevGrd = New System.Windows.Forms.DataGridView()
        Me.PrvBot = New System.Windows.Forms.ToolStrip()
        Me.RevCpy = New System.Windows.Forms.ToolStripButton()
        Me.RevSav = New System.Windows.Forms.ToolStripButton()
        Me.HorThr = New System.Windows.Forms.ToolStripSeparator()
        Me.RevPrt = New System.Windows.Forms.ToolStripButton()
        Me.RevTbl = New System.Windows.Forms.ToolStripButton()
        Me.RevExl = New System.Windows.Forms.ToolStripButton()
        Me.RevWrd = New System.Windows.Forms.ToolStripButton()
        Me.TabSet = New System.Windows.Forms.TabPage()
        Me.TrnFrm = New System.Windows.Forms.GroupBox()
        Me.TrnGrd = New System.Windows.Forms.DataGridView()
        Me.TrnShp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TrnDat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TrnStr = New System.Windows.Forms.ToolStrip()
        Me.TrnLod = New System.Windows.Forms.ToolStripButton()
        Me.TrnSav = New System.Windows.Forms.ToolStripButton()
        Me.TrnOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TrnAdd = New System.Windows.Forms.ToolStripButton()
        Me.TrnDel = New System.Windows.Forms.ToolStripButton()
        Me.FolFrm.SuspendLayout()
        Me.FolLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.TabImp.SuspendLayout()
        Me.ImpLyo.SuspendLayout()
        Me.ImpFrm.SuspendLayout()
        Me.ImpBar.SuspendLayout()
        Me.FldFrm.SuspendLayout()
        Me.FldBar.SuspendLayout()
        Me.PrpFrm.SuspendLayout()
        Me.PrpBar.SuspendLayout()
        Me.TabExp.SuspendLayout()
        Me.ExpLyo.SuspendLayout()
        Me.ExpRgt.SuspendLayout()
        Me.ConMnu.SuspendLayout()
        Me.ExpLft.SuspendLayout()
        Me.ExpInf.SuspendLayout()
        Me.ExpSav.SuspendLayout()
        Me.TabRev.SuspendLayout()
        Me.RevHor.Panel1.SuspendLayout()
        Me.RevHor.Panel2.SuspendLayout()
        Me.RevHor.SuspendLayout()
        Me.RevVer.Panel1.SuspendLayout()
        Me.RevVer.Panel2.SuspendLayout()
        Me.RevVer.SuspendLayout()
        Me.PrvTop.SuspendLayout()
        Me.PrvBot.SuspendLayout()
        Me.TabSet.SuspendLayout()
        Me.TrnFrm.SuspendLayout()
        Me.TrnStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'FolFrm
        '
        Me.FolFrm.AutoSize = True
        Me.FolFrm.Controls.Add(Me.FolLyo)
        Me.FolFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FolFrm.Location = New System.Drawing.Point(3, 3)
        Me.FolFrm.Name = "FolFrm"
        Me.FolFrm.Size = New System.Drawing.Size(618, 97)
        Me.FolFrm.TabIndex = 0
        Me.FolFrm.TabStop = False
        Me.FolFrm.Text = "Folders"
        '
        'FolLyo
        '
        Me.FolLyo.AutoSize = True
        Me.FolLyo.ColumnCount = 3
        Me.FolLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FolLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FolLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FolLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FolLyo.Controls.Add(Me.ImpLab, 0, 1)
        Me.FolLyo.Controls.Add(Me.ExpSel, 2, 2)
        Me.FolLyo.Controls.Add(Me.Label1, 0, 2)
        Me.FolLyo.Controls.Add(Me.ExpFol, 1, 2)
        Me.FolLyo.Controls.Add(Me.ImpFol, 1, 1)
        Me.FolLyo.Controls.Add(Me.ImpSel, 2, 1)
        Me.FolLyo.Controls.Add(Me.Label2, 0, 0)
        Me.FolLyo.Controls.Add(Me.DwgFol, 1, 0)
        Me.FolLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FolLyo.Location = New System.Drawing.Point(3, 16)
        Me.FolLyo.Name = "FolLyo"
        Me.FolLyo.RowCount = 3
        Me.FolLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FolLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FolLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FolLyo.Size = New System.Drawing.Size(612, 78)
        Me.FolLyo.TabIndex = 0
        '
        'ImpLab
        '
        Me.ImpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ImpLab.AutoSize = True
        Me.ImpLab.Location = New System.Drawing.Point(15, 32)
        Me.ImpLab.Name = "ImpLab"
        Me.ImpLab.Size = New System.Drawing.Size(39, 13)
        Me.ImpLab.TabIndex = 0
        Me.ImpLab.Text = "Import:"
        '
        'ExpSel
        '
        Me.ExpSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ExpSel.Location = New System.Drawing.Point(583, 54)
        Me.ExpSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ExpSel.Name = "ExpSel"
        Me.ExpSel.Size = New System.Drawing.Size(26, 21)
        Me.ExpSel.TabIndex = 1
        Me.ExpSel.Text = "..."
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Export:"
        '
        'ExpFol
        '
        Me.ExpFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpFol.Location = New System.Drawing.Point(60, 55)
        Me.ExpFol.Name = "ExpFol"
        Me.ExpFol.ReadOnly = True
        Me.ExpFol.Size = New System.Drawing.Size(517, 20)
        Me.ExpFol.TabIndex = 3
        '
        'ImpFol
        '
        Me.ImpFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImpFol.Location = New System.Drawing.Point(60, 29)
        Me.ImpFol.Name = "ImpFol"
        Me.ImpFol.ReadOnly = True
        Me.ImpFol.Size = New System.Drawing.Size(517, 20)
        Me.ImpFol.TabIndex = 4
        '
        'ImpSel
        '
        Me.ImpSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ImpSel.Location = New System.Drawing.Point(583, 28)
        Me.ImpSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ImpSel.Name = "ImpSel"
        Me.ImpSel.Size = New System.Drawing.Size(26, 21)
        Me.ImpSel.TabIndex = 5
        Me.ImpSel.Text = "..."
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Drawimg:"
        '
        'DwgFol
        '
        Me.DwgFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DwgFol.Location = New System.Drawing.Point(60, 3)
        Me.DwgFol.Name = "DwgFol"
        Me.DwgFol.ReadOnly = True
        Me.DwgFol.Size = New System.Drawing.Size(517, 20)
        Me.DwgFol.TabIndex = 7
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.Controls.Add(Me.FolFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.TabCon, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(618, 435)
        Me.FrmLyo.TabIndex = 1
        '
        'TabCon
        '
        Me.TabCon.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabCon.Controls.Add(Me.TabImp)
        Me.TabCon.Controls.Add(Me.TabExp)
        Me.TabCon.Controls.Add(Me.TabRev)
        Me.TabCon.Controls.Add(Me.TabSet)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(0, 103)
        Me.TabCon.Margin = New System.Windows.Forms.Padding(0)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.Padding = New System.Drawing.Point(3, 3)
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(624, 332)
        Me.TabCon.TabIndex = 1
        '
        'TabImp
        '
        Me.TabImp.BackColor = System.Drawing.SystemColors.Control
        Me.TabImp.Controls.Add(Me.ImpLyo)
        Me.TabImp.Location = New System.Drawing.Point(4, 4)
        Me.TabImp.Name = "TabImp"
        Me.TabImp.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImp.Size = New System.Drawing.Size(616, 303)
        Me.TabImp.TabIndex = 0
        Me.TabImp.Text = "Import"
        '
        'ImpLyo
        '
        Me.ImpLyo.ColumnCount = 2
        Me.ImpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ImpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ImpLyo.Controls.Add(Me.ImpFrm, 0, 0)
        Me.ImpLyo.Controls.Add(Me.FldFrm, 1, 1)
        Me.ImpLyo.Controls.Add(Me.PrpFrm, 1, 0)
        Me.ImpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImpLyo.Location = New System.Drawing.Point(3, 3)
        Me.ImpLyo.Name = "ImpLyo"
        Me.ImpLyo.RowCount = 2
        Me.ImpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ImpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ImpLyo.Size = New System.Drawing.Size(610, 297)
        Me.ImpLyo.TabIndex = 0
        '
        'ImpFrm
        '
        Me.ImpFrm.AutoSize = True
        Me.ImpFrm.Controls.Add(Me.ImpGrd)
        Me.ImpFrm.Controls.Add(Me.ImpBar)
        Me.ImpFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImpFrm.Location = New System.Drawing.Point(3, 3)
        Me.ImpFrm.Name = "ImpFrm"
        Me.ImpLyo.SetRowSpan(Me.ImpFrm, 2)
        Me.ImpFrm.Size = New System.Drawing.Size(299, 291)
        Me.ImpFrm.TabIndex = 0
        Me.ImpFrm.TabStop = False
        Me.ImpFrm.Text = "Files"
        '
        'ImpGrd
        '
        Me.ImpGrd.AllowUserToAddRows = False
        Me.ImpGrd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.ImpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChkCol, Me.FilCol, Me.CntCol, Me.TypCol, Me.DrwCol, Me.PrpCol})
        Me.ImpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImpGrd.Location = New System.Drawing.Point(3, 41)
        Me.ImpGrd.Name = "ImpGrd"
        Me.ImpGrd.RowHeadersVisible = False
        Me.ImpGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ImpGrd.Size = New System.Drawing.Size(293, 247)
        Me.ImpGrd.TabIndex = 0
        '
        'ChkCol
        '
        Me.ChkCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.NullValue = False
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ChkCol.DefaultCellStyle = DataGridViewCellStyle1
        Me.ChkCol.HeaderText = "*"
        Me.ChkCol.Name = "ChkCol"
        Me.ChkCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ChkCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ChkCol.Width = 36
        '
        'FilCol
        '
        Me.FilCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.FilCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.FilCol.HeaderText = "File"
        Me.FilCol.Name = "FilCol"
        Me.FilCol.ReadOnly = True
        Me.FilCol.Width = 48
        '
        'CntCol
        '
        Me.CntCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.CntCol.DefaultCellStyle = DataGridViewCellStyle10
        Me.CntCol.HeaderText = "Count"
        Me.CntCol.Name = "CntCol"
        Me.CntCol.ReadOnly = True
        Me.CntCol.Width = 60
        '
        'TypCol
        '
        Me.TypCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.TypCol.DefaultCellStyle = DataGridViewCellStyle11
        Me.TypCol.HeaderText = "Type"
        Me.TypCol.Name = "TypCol"
        Me.TypCol.ReadOnly = True
        Me.TypCol.Width = 56
        '
        'DrwCol
        '
        Me.DrwCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DrwCol.DefaultCellStyle = DataGridViewCellStyle12
        Me.DrwCol.HeaderText = "Draw"
        Me.DrwCol.Name = "DrwCol"
        Me.DrwCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DrwCol.Sorted = True
        Me.DrwCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DrwCol.Width = 57
        '
        'PrpCol
        '
        Me.PrpCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrpCol.DefaultCellStyle = DataGridViewCellStyle13
        Me.PrpCol.HeaderText = "Properties"
        Me.PrpCol.Name = "PrpCol"
        Me.PrpCol.ReadOnly = True
        '
        'ImpBar
        '
        Me.ImpBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ImpBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpFil, Me.ImpPrc, Me.ImpOne, Me.ImpUpd, Me.ImpHyp, Me.ImpGrp, Me.ImpTwo, Me.ImpImp, Me.ImpExp, Me.ImpThr, Me.ImpPrt, Me.ImpTbl, Me.ImpExl, Me.ImpWrd, Me.ImpFou, Me.ShoHlp})
        Me.ImpBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ImpBar.Location = New System.Drawing.Point(3, 16)
        Me.ImpBar.Name = "ImpBar"
        Me.ImpBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ImpBar.Size = New System.Drawing.Size(293, 25)
        Me.ImpBar.TabIndex = 1
        '
        'ImpFil
        '
        Me.ImpFil.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpFil.Image = Global.MapWorks.My.Resources.Resources.OPEN_DK
        Me.ImpFil.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpFil.Name = "ImpFil"
        Me.ImpFil.Size = New System.Drawing.Size(23, 22)
        Me.ImpFil.Tag = "OPEN"
        Me.ImpFil.Text = "Load Shapefiles"
        '
        'ImpPrc
        '
        Me.ImpPrc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpPrc.Image = Global.MapWorks.My.Resources.Resources.COG_DK
        Me.ImpPrc.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpPrc.Name = "ImpPrc"
        Me.ImpPrc.Size = New System.Drawing.Size(23, 22)
        Me.ImpPrc.Tag = "COG"
        Me.ImpPrc.Text = "Process Selected Files"
        '
        'ImpOne
        '
        Me.ImpOne.Name = "ImpOne"
        Me.ImpOne.Size = New System.Drawing.Size(6, 25)
        '
        'ImpUpd
        '
        Me.ImpUpd.CheckOnClick = True
        Me.ImpUpd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpUpd.Image = Global.MapWorks.My.Resources.Resources.UPDATE_DK
        Me.ImpUpd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpUpd.Name = "ImpUpd"
        Me.ImpUpd.Size = New System.Drawing.Size(23, 22)
        Me.ImpUpd.Tag = "UPDATE"
        Me.ImpUpd.Text = "Update Existing"
        '
        'ImpHyp
        '
        Me.ImpHyp.CheckOnClick = True
        Me.ImpHyp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpHyp.Image = Global.MapWorks.My.Resources.Resources.LINK_DK
        Me.ImpHyp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpHyp.Name = "ImpHyp"
        Me.ImpHyp.Size = New System.Drawing.Size(23, 22)
        Me.ImpHyp.Tag = "LINK"
        Me.ImpHyp.Text = "Hyperlink Photos"
        '
        'ImpGrp
        '
        Me.ImpGrp.CheckOnClick = True
        Me.ImpGrp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpGrp.Image = Global.MapWorks.My.Resources.Resources.GROUP_DK
        Me.ImpGrp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpGrp.Name = "ImpGrp"
        Me.ImpGrp.Size = New System.Drawing.Size(23, 22)
        Me.ImpGrp.Tag = "GROUP"
        Me.ImpGrp.Text = "Create Object Groups"
        '
        'ImpTwo
        '
        Me.ImpTwo.Name = "ImpTwo"
        Me.ImpTwo.Size = New System.Drawing.Size(6, 25)
        '
        'ImpImp
        '
        Me.ImpImp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpImp.Image = Global.MapWorks.My.Resources.Resources.IMPORT_DK
        Me.ImpImp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpImp.Name = "ImpImp"
        Me.ImpImp.Size = New System.Drawing.Size(23, 22)
        Me.ImpImp.Tag = "IMPORT"
        Me.ImpImp.Text = "Import Settings"
        '
        'ImpExp
        '
        Me.ImpExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpExp.Image = Global.MapWorks.My.Resources.Resources.EXPORT_DK
        Me.ImpExp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpExp.Name = "ImpExp"
        Me.ImpExp.Size = New System.Drawing.Size(23, 22)
        Me.ImpExp.Tag = "EXPORT"
        Me.ImpExp.Text = "Export Settings"
        '
        'ImpThr
        '
        Me.ImpThr.Name = "ImpThr"
        Me.ImpThr.Size = New System.Drawing.Size(6, 25)
        '
        'ImpPrt
        '
        Me.ImpPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.ImpPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpPrt.Name = "ImpPrt"
        Me.ImpPrt.Size = New System.Drawing.Size(23, 22)
        Me.ImpPrt.Tag = "PRINT"
        Me.ImpPrt.Text = "Print"
        '
        'ImpTbl
        '
        Me.ImpTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.ImpTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpTbl.Name = "ImpTbl"
        Me.ImpTbl.Size = New System.Drawing.Size(23, 22)
        Me.ImpTbl.Tag = "CAD"
        Me.ImpTbl.Text = "Place as Table"
        '
        'ImpExl
        '
        Me.ImpExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.ImpExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpExl.Name = "ImpExl"
        Me.ImpExl.Size = New System.Drawing.Size(23, 22)
        Me.ImpExl.Tag = "EXCEL"
        Me.ImpExl.Text = "Export To Excel"
        '
        'ImpWrd
        '
        Me.ImpWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.ImpWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpWrd.Name = "ImpWrd"
        Me.ImpWrd.Size = New System.Drawing.Size(23, 22)
        Me.ImpWrd.Tag = "WORD"
        Me.ImpWrd.Text = "Export to Word"
        '
        'ImpFou
        '
        Me.ImpFou.Name = "ImpFou"
        Me.ImpFou.Size = New System.Drawing.Size(6, 25)
        '
        'ShoHlp
        '
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Show Help"
        '
        'FldFrm
        '
        Me.FldFrm.AutoSize = True
        Me.FldFrm.Controls.Add(Me.FldGrd)
        Me.FldFrm.Controls.Add(Me.FldBar)
        Me.FldFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldFrm.Location = New System.Drawing.Point(308, 151)
        Me.FldFrm.Name = "FldFrm"
        Me.FldFrm.Size = New System.Drawing.Size(299, 143)
        Me.FldFrm.TabIndex = 1
        Me.FldFrm.TabStop = False
        Me.FldFrm.Text = "Fields"
        '
        'FldGrd
        '
        Me.FldGrd.AllowUserToAddRows = False
        Me.FldGrd.AllowUserToDeleteRows = False
        Me.FldGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldGrd.Location = New System.Drawing.Point(3, 41)
        Me.FldGrd.Name = "FldGrd"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FldGrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.FldGrd.RowHeadersVisible = False
        Me.FldGrd.RowHeadersWidth = 24
        Me.FldGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FldGrd.Size = New System.Drawing.Size(293, 99)
        Me.FldGrd.TabIndex = 0
        '
        'FldBar
        '
        Me.FldBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FldBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FldAll, Me.FldNon, Me.FldInv})
        Me.FldBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.FldBar.Location = New System.Drawing.Point(3, 16)
        Me.FldBar.Name = "FldBar"
        Me.FldBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.FldBar.Size = New System.Drawing.Size(293, 25)
        Me.FldBar.TabIndex = 1
        '
        'FldAll
        '
        Me.FldAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.FldAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldAll.Name = "FldAll"
        Me.FldAll.Size = New System.Drawing.Size(23, 22)
        Me.FldAll.Tag = "CHECK1"
        Me.FldAll.Text = "Check All"
        '
        'FldNon
        '
        Me.FldNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.FldNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldNon.Name = "FldNon"
        Me.FldNon.Size = New System.Drawing.Size(23, 22)
        Me.FldNon.Tag = "CHECK0"
        Me.FldNon.Text = "Clear All"
        '
        'FldInv
        '
        Me.FldInv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldInv.Image = Global.MapWorks.My.Resources.Resources.CHECK2_DK
        Me.FldInv.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldInv.Name = "FldInv"
        Me.FldInv.Size = New System.Drawing.Size(23, 22)
        Me.FldInv.Tag = "CHECK2"
        Me.FldInv.Text = "Invert"
        '
        'PrpFrm
        '
        Me.PrpFrm.AutoSize = True
        Me.PrpFrm.Controls.Add(Me.PrpGrd)
        Me.PrpFrm.Controls.Add(Me.PrpBar)
        Me.PrpFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpFrm.Location = New System.Drawing.Point(308, 3)
        Me.PrpFrm.Name = "PrpFrm"
        Me.PrpFrm.Size = New System.Drawing.Size(299, 142)
        Me.PrpFrm.TabIndex = 2
        Me.PrpFrm.TabStop = False
        Me.PrpFrm.Text = "Properties"
        '
        'PrpGrd
        '
        Me.PrpGrd.AllowUserToAddRows = False
        Me.PrpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PrpFld, Me.PrpTpl})
        Me.PrpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpGrd.Location = New System.Drawing.Point(3, 43)
        Me.PrpGrd.Name = "PrpGrd"
        Me.PrpGrd.RowHeadersVisible = False
        Me.PrpGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PrpGrd.Size = New System.Drawing.Size(293, 96)
        Me.PrpGrd.TabIndex = 0
        '
        'PrpFld
        '
        Me.PrpFld.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PrpFld.DefaultCellStyle = DataGridViewCellStyle3
        Me.PrpFld.HeaderText = "Property"
        Me.PrpFld.Name = "PrpFld"
        Me.PrpFld.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrpFld.Width = 71
        '
        'PrpTpl
        '
        Me.PrpTpl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PrpTpl.HeaderText = "Template"
        Me.PrpTpl.Name = "PrpTpl"
        '
        'PrpBar
        '
        Me.PrpBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrpBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrpUpd, Me.PrpDel, Me.PrpOne, Me.PrpLb1, Me.PrpNam, Me.PrpLb2, Me.PrpVal, Me.PrpAdd})
        Me.PrpBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.PrpBar.Location = New System.Drawing.Point(3, 16)
        Me.PrpBar.Name = "PrpBar"
        Me.PrpBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrpBar.Size = New System.Drawing.Size(293, 27)
        Me.PrpBar.TabIndex = 1
        '
        'PrpUpd
        '
        Me.PrpUpd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpUpd.Image = Global.MapWorks.My.Resources.Resources.ARROWLT_DK
        Me.PrpUpd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpUpd.Name = "PrpUpd"
        Me.PrpUpd.Size = New System.Drawing.Size(23, 24)
        Me.PrpUpd.Tag = "ARROWLT"
        Me.PrpUpd.ToolTipText = "Update Primary List"
        '
        'PrpDel
        '
        Me.PrpDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpDel.Image = Global.MapWorks.My.Resources.Resources.DELETE_DK
        Me.PrpDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpDel.Name = "PrpDel"
        Me.PrpDel.Size = New System.Drawing.Size(23, 24)
        Me.PrpDel.Tag = "DELETE"
        Me.PrpDel.ToolTipText = "Delete Selected Row"
        '
        'PrpOne
        '
        Me.PrpOne.Name = "PrpOne"
        Me.PrpOne.Size = New System.Drawing.Size(6, 27)
        '
        'PrpLb1
        '
        Me.PrpLb1.Name = "PrpLb1"
        Me.PrpLb1.Size = New System.Drawing.Size(55, 24)
        Me.PrpLb1.Text = "Property:"
        '
        'PrpNam
        '
        Me.PrpNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrpNam.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PrpNam.Name = "PrpNam"
        Me.PrpNam.Size = New System.Drawing.Size(75, 27)
        Me.PrpNam.Sorted = True
        '
        'PrpLb2
        '
        Me.PrpLb2.Name = "PrpLb2"
        Me.PrpLb2.Size = New System.Drawing.Size(38, 24)
        Me.PrpLb2.Text = "Value:"
        '
        'PrpVal
        '
        Me.PrpVal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PrpVal.Name = "PrpVal"
        Me.PrpVal.Size = New System.Drawing.Size(75, 23)
        Me.PrpVal.Sorted = True
        '
        'PrpAdd
        '
        Me.PrpAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpAdd.Image = Global.MapWorks.My.Resources.Resources.ADD_DK
        Me.PrpAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpAdd.Name = "PrpAdd"
        Me.PrpAdd.Size = New System.Drawing.Size(23, 20)
        Me.PrpAdd.Tag = "ADD"
        Me.PrpAdd.ToolTipText = "Add Property To List"
        '
        'TabExp
        '
        Me.TabExp.BackColor = System.Drawing.SystemColors.Control
        Me.TabExp.Controls.Add(Me.ExpLyo)
        Me.TabExp.Location = New System.Drawing.Point(4, 4)
        Me.TabExp.Name = "TabExp"
        Me.TabExp.Size = New System.Drawing.Size(616, 309)
        Me.TabExp.TabIndex = 1
        Me.TabExp.Text = "Export"
        '
        'ExpLyo
        '
        Me.ExpLyo.AutoSize = True
        Me.ExpLyo.ColumnCount = 4
        Me.ExpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExpLyo.Controls.Add(Me.ExpRgt, 2, 0)
        Me.ExpLyo.Controls.Add(Me.ExpTre, 2, 1)
        Me.ExpLyo.Controls.Add(Me.ExpLst, 0, 1)
        Me.ExpLyo.Controls.Add(Me.ExpGrd, 1, 1)
        Me.ExpLyo.Controls.Add(Me.ExpLft, 0, 0)
        Me.ExpLyo.Controls.Add(Me.ExpInf, 1, 2)
        Me.ExpLyo.Controls.Add(Me.ExpBlo, 3, 2)
        Me.ExpLyo.Controls.Add(Me.ExpSav, 3, 1)
        Me.ExpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpLyo.Location = New System.Drawing.Point(0, 0)
        Me.ExpLyo.Name = "ExpLyo"
        Me.ExpLyo.RowCount = 3
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.Size = New System.Drawing.Size(616, 309)
        Me.ExpLyo.TabIndex = 0
        '
        'ExpRgt
        '
        Me.ExpRgt.Dock = System.Windows.Forms.DockStyle.None
        Me.ExpRgt.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ExpRgt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpCol, Me.ExpOne, Me.ExpChd, Me.ExpChp, Me.ExpChl, Me.ExpTwo, Me.ExpSrt})
        Me.ExpRgt.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ExpRgt.Location = New System.Drawing.Point(424, 0)
        Me.ExpRgt.Name = "ExpRgt"
        Me.ExpRgt.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ExpRgt.Size = New System.Drawing.Size(130, 25)
        Me.ExpRgt.TabIndex = 0
        '
        'ExpCol
        '
        Me.ExpCol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpCol.Image = Global.MapWorks.My.Resources.Resources.ACCEPT_DK
        Me.ExpCol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpCol.Name = "ExpCol"
        Me.ExpCol.Size = New System.Drawing.Size(23, 22)
        Me.ExpCol.Tag = "ACCEPT"
        Me.ExpCol.Text = "Collect Objects"
        '
        'ExpOne
        '
        Me.ExpOne.Name = "ExpOne"
        Me.ExpOne.Size = New System.Drawing.Size(6, 25)
        '
        'ExpChd
        '
        Me.ExpChd.CheckOnClick = True
        Me.ExpChd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpChd.Image = Global.MapWorks.My.Resources.Resources.DATA_DK
        Me.ExpChd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpChd.Name = "ExpChd"
        Me.ExpChd.Size = New System.Drawing.Size(23, 22)
        Me.ExpChd.Tag = "DATA"
        Me.ExpChd.Text = "Check Data"
        '
        'ExpChp
        '
        Me.ExpChp.CheckOnClick = True
        Me.ExpChp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpChp.Image = Global.MapWorks.My.Resources.Resources.PROP_DK
        Me.ExpChp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpChp.Name = "ExpChp"
        Me.ExpChp.Size = New System.Drawing.Size(23, 22)
        Me.ExpChp.Tag = "PROP"
        Me.ExpChp.Text = "Check Properties"
        '
        'ExpChl
        '
        Me.ExpChl.CheckOnClick = True
        Me.ExpChl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpChl.Image = Global.MapWorks.My.Resources.Resources.LINK_DK
        Me.ExpChl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpChl.Name = "ExpChl"
        Me.ExpChl.Size = New System.Drawing.Size(23, 22)
        Me.ExpChl.Tag = "LINK"
        Me.ExpChl.Text = "Check Linked"
        '
        'ExpTwo
        '
        Me.ExpTwo.Name = "ExpTwo"
        Me.ExpTwo.Size = New System.Drawing.Size(6, 25)
        '
        'ExpSrt
        '
        Me.ExpSrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpSrt.Image = Global.MapWorks.My.Resources.Resources.SORTASC_DK
        Me.ExpSrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpSrt.Name = "ExpSrt"
        Me.ExpSrt.Size = New System.Drawing.Size(23, 22)
        Me.ExpSrt.Tag = "SORTASC"
        Me.ExpSrt.Text = "Sort Tree"
        '
        'ExpTre
        '
        Me.ExpTre.CheckBoxes = True
        Me.ExpTre.ContextMenuStrip = Me.ConMnu
        Me.ExpTre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpTre.Location = New System.Drawing.Point(427, 30)
        Me.ExpTre.Name = "ExpTre"
        Me.ExpLyo.SetRowSpan(Me.ExpTre, 2)
        Me.ExpTre.Size = New System.Drawing.Size(159, 276)
        Me.ExpTre.TabIndex = 1
        '
        'ConMnu
        '
        Me.ConMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConAll, Me.ConNon})
        Me.ConMnu.Name = "ConMnu"
        Me.ConMnu.Size = New System.Drawing.Size(123, 48)
        '
        'ConAll
        '
        Me.ConAll.Name = "ConAll"
        Me.ConAll.Size = New System.Drawing.Size(122, 22)
        Me.ConAll.Text = "Select All"
        '
        'ConNon
        '
        Me.ConNon.Name = "ConNon"
        Me.ConNon.Size = New System.Drawing.Size(122, 22)
        Me.ConNon.Text = "Clear All"
        '
        'ExpLst
        '
        Me.ExpLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpLst.FormattingEnabled = True
        Me.ExpLst.Location = New System.Drawing.Point(3, 30)
        Me.ExpLst.Name = "ExpLst"
        Me.ExpLyo.SetRowSpan(Me.ExpLst, 2)
        Me.ExpLst.Size = New System.Drawing.Size(159, 276)
        Me.ExpLst.Sorted = True
        Me.ExpLst.TabIndex = 2
        '
        'ExpGrd
        '
        Me.ExpGrd.AllowUserToAddRows = False
        Me.ExpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ExpGrp, Me.ExpCnt})
        Me.ExpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpGrd.Location = New System.Drawing.Point(168, 30)
        Me.ExpGrd.Name = "ExpGrd"
        Me.ExpGrd.RowHeadersVisible = False
        Me.ExpGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ExpGrd.Size = New System.Drawing.Size(253, 215)
        Me.ExpGrd.TabIndex = 3
        '
        'ExpGrp
        '
        Me.ExpGrp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ExpGrp.HeaderText = "Group"
        Me.ExpGrp.Name = "ExpGrp"
        Me.ExpGrp.ReadOnly = True
        Me.ExpGrp.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ExpCnt
        '
        Me.ExpCnt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ExpCnt.DefaultCellStyle = DataGridViewCellStyle4
        Me.ExpCnt.HeaderText = "Count"
        Me.ExpCnt.Name = "ExpCnt"
        Me.ExpCnt.ReadOnly = True
        Me.ExpCnt.Width = 60
        '
        'ExpLft
        '
        Me.ExpLft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpLft.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ExpLft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpLbl, Me.ExpSrc, Me.ExpAll, Me.ExpNon, Me.ExpNum})
        Me.ExpLft.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ExpLft.Location = New System.Drawing.Point(0, 0)
        Me.ExpLft.Name = "ExpLft"
        Me.ExpLft.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ExpLft.Size = New System.Drawing.Size(165, 27)
        Me.ExpLft.TabIndex = 4
        '
        'ExpLbl
        '
        Me.ExpLbl.Name = "ExpLbl"
        Me.ExpLbl.Size = New System.Drawing.Size(46, 24)
        Me.ExpLbl.Text = "Source:"
        '
        'ExpSrc
        '
        Me.ExpSrc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ExpSrc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExpSrc.Items.AddRange(New Object() {"Group Name", "Layer Group", "Object Type"})
        Me.ExpSrc.Name = "ExpSrc"
        Me.ExpSrc.Size = New System.Drawing.Size(121, 23)
        '
        'ExpAll
        '
        Me.ExpAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.ExpAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpAll.Name = "ExpAll"
        Me.ExpAll.Size = New System.Drawing.Size(23, 20)
        Me.ExpAll.Tag = "CHECK1"
        Me.ExpAll.Text = "Select All"
        '
        'ExpNon
        '
        Me.ExpNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.ExpNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpNon.Name = "ExpNon"
        Me.ExpNon.Size = New System.Drawing.Size(23, 20)
        Me.ExpNon.Tag = "CHECK0"
        Me.ExpNon.Text = "Clear All"
        '
        'ExpNum
        '
        Me.ExpNum.CheckOnClick = True
        Me.ExpNum.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ExpNum.Image = Global.MapWorks.My.Resources.Resources.DATA_DK
        Me.ExpNum.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpNum.Name = "ExpNum"
        Me.ExpNum.Size = New System.Drawing.Size(33, 19)
        Me.ExpNum.Tag = "DATA"
        Me.ExpNum.Text = "(##)"
        Me.ExpNum.ToolTipText = "Names Must Include Shapetype"
        '
        'ExpInf
        '
        Me.ExpInf.AutoSize = True
        Me.ExpInf.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.ExpInf.ColumnCount = 3
        Me.ExpInf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExpInf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExpInf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExpInf.Controls.Add(Me.Label6, 2, 2)
        Me.ExpInf.Controls.Add(Me.Label5, 0, 2)
        Me.ExpInf.Controls.Add(Me.Label9, 2, 1)
        Me.ExpInf.Controls.Add(Me.Label8, 1, 1)
        Me.ExpInf.Controls.Add(Me.Label11, 2, 0)
        Me.ExpInf.Controls.Add(Me.Label10, 1, 2)
        Me.ExpInf.Controls.Add(Me.Label7, 1, 0)
        Me.ExpInf.Controls.Add(Me.Label4, 0, 1)
        Me.ExpInf.Controls.Add(Me.Label3, 0, 0)
        Me.ExpInf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpInf.Location = New System.Drawing.Point(168, 251)
        Me.ExpInf.Name = "ExpInf"
        Me.ExpInf.RowCount = 3
        Me.ExpInf.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpInf.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpInf.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpInf.Size = New System.Drawing.Size(253, 55)
        Me.ExpInf.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(148, 39)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "25 = PolygonM"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1, 39)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "05 = Polygon"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(148, 21)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "23 = PolylineM"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(71, 21)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "13 = PolylineZ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(148, 3)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "21 = PointM"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(71, 39)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "15 = PolygonZ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(71, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "11 = PointZ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 21)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "03 = Polyline"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "01 = Point"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExpBlo
        '
        Me.ExpBlo.AutoSize = True
        Me.ExpBlo.ColumnCount = 1
        Me.ExpBlo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExpBlo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExpBlo.Location = New System.Drawing.Point(589, 248)
        Me.ExpBlo.Margin = New System.Windows.Forms.Padding(0)
        Me.ExpBlo.Name = "ExpBlo"
        Me.ExpBlo.RowCount = 2
        Me.ExpBlo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExpBlo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExpBlo.Size = New System.Drawing.Size(0, 0)
        Me.ExpBlo.TabIndex = 6
        '
        'ExpSav
        '
        Me.ExpSav.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpSav.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ExpSav.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpNam, Me.ExpPrc})
        Me.ExpSav.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ExpSav.Location = New System.Drawing.Point(589, 27)
        Me.ExpSav.Name = "ExpSav"
        Me.ExpSav.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ExpSav.Size = New System.Drawing.Size(27, 221)
        Me.ExpSav.TabIndex = 7
        '
        'ExpNam
        '
        Me.ExpNam.CheckOnClick = True
        Me.ExpNam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ExpNam.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpNam.Name = "ExpNam"
        Me.ExpNam.Size = New System.Drawing.Size(25, 19)
        Me.ExpNam.Text = "8.3"
        '
        'ExpPrc
        '
        Me.ExpPrc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpPrc.Image = Global.MapWorks.My.Resources.Resources.COG_DK
        Me.ExpPrc.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpPrc.Name = "ExpPrc"
        Me.ExpPrc.Size = New System.Drawing.Size(25, 20)
        Me.ExpPrc.Tag = "COG"
        Me.ExpPrc.Text = "Create Shapefiles"
        '
        'TabRev
        '
        Me.TabRev.BackColor = System.Drawing.SystemColors.Control
        Me.TabRev.Controls.Add(Me.RevHor)
        Me.TabRev.Location = New System.Drawing.Point(4, 4)
        Me.TabRev.Name = "TabRev"
        Me.TabRev.Padding = New System.Windows.Forms.Padding(6)
        Me.TabRev.Size = New System.Drawing.Size(616, 309)
        Me.TabRev.TabIndex = 2
        Me.TabRev.Text = "Review"
        '
        'RevHor
        '
        Me.RevHor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RevHor.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.RevHor.Location = New System.Drawing.Point(6, 6)
        Me.RevHor.Name = "RevHor"
        Me.RevHor.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'RevHor.Panel1
        '
        Me.RevHor.Panel1.Controls.Add(Me.RevVer)
        Me.RevHor.Panel1.Controls.Add(Me.PrvTop)
        '
        'RevHor.Panel2
        '
        Me.RevHor.Panel2.Controls.Add(Me.RevGrd)
        Me.RevHor.Panel2.Controls.Add(Me.PrvBot)
        Me.RevHor.Size = New System.Drawing.Size(604, 297)
        Me.RevHor.SplitterDistance = 252
        Me.RevHor.TabIndex = 0
        '
        'RevVer
        '
        Me.RevVer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RevVer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.RevVer.Location = New System.Drawing.Point(0, 26)
        Me.RevVer.Name = "RevVer"
        '
        'RevVer.Panel1
        '
        Me.RevVer.Panel1.Controls.Add(Me.RevFld)
        '
        'RevVer.Panel2
        '
        Me.RevVer.Panel2.Controls.Add(Me.DwgVue)
        Me.RevVer.Size = New System.Drawing.Size(604, 226)
        Me.RevVer.SplitterDistance = 260
        Me.RevVer.TabIndex = 0
        '
        'RevFld
        '
        Me.RevFld.AllowUserToAddRows = False
        Me.RevFld.AllowUserToDeleteRows = False
        Me.RevFld.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.RevFld.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RevFld.Location = New System.Drawing.Point(0, 0)
        Me.RevFld.Name = "RevFld"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RevFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.RevFld.RowHeadersVisible = False
        Me.RevFld.RowHeadersWidth = 24
        Me.RevFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RevFld.Size = New System.Drawing.Size(260, 226)
        Me.RevFld.TabIndex = 0
        '
        'DwgVue
        '
        Me.DwgVue.BackColor = System.Drawing.SystemColors.Window
        Me.DwgVue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DwgVue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DwgVue.Location = New System.Drawing.Point(0, 0)
        Me.DwgVue.Name = "DwgVue"
        Me.DwgVue.Size = New System.Drawing.Size(340, 226)
        Me.DwgVue.TabIndex = 0
        '
        'PrvTop
        '
        Me.PrvTop.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrvTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RevFol, Me.RevFil, Me.RevReg, Me.RevZoo, Me.SepOne, Me.RevLb1, Me.RevZom, Me.SepNin, Me.LabLab, Me.RevSiz})
        Me.PrvTop.Location = New System.Drawing.Point(0, 0)
        Me.PrvTop.Name = "PrvTop"
        Me.PrvTop.Padding = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.PrvTop.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrvTop.Size = New System.Drawing.Size(604, 26)
        Me.PrvTop.TabIndex = 1
        '
        'RevFol
        '
        Me.RevFol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevFol.Image = Global.MapWorks.My.Resources.Resources.OPEN_DK
        Me.RevFol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevFol.Name = "RevFol"
        Me.RevFol.Size = New System.Drawing.Size(23, 20)
        Me.RevFol.Tag = "OPEN"
        Me.RevFol.Text = "Select Folder"
        '
        'RevFil
        '
        Me.RevFil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RevFil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RevFil.Name = "RevFil"
        Me.RevFil.Size = New System.Drawing.Size(150, 23)
        '
        'RevReg
        '
        Me.RevReg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevReg.Image = Global.MapWorks.My.Resources.Resources.COG_DK
        Me.RevReg.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevReg.Name = "RevReg"
        Me.RevReg.Size = New System.Drawing.Size(23, 20)
        Me.RevReg.Tag = "COG"
        Me.RevReg.Text = "Regen View"
        '
        'RevZoo
        '
        Me.RevZoo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevZoo.Image = Global.MapWorks.My.Resources.Resources.ZOOMEXT_DK
        Me.RevZoo.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevZoo.Name = "RevZoo"
        Me.RevZoo.Size = New System.Drawing.Size(23, 20)
        Me.RevZoo.Tag = "ZOOMEXT"
        Me.RevZoo.Text = "Zoom Extents"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'RevLb1
        '
        Me.RevLb1.Name = "RevLb1"
        Me.RevLb1.Size = New System.Drawing.Size(42, 20)
        Me.RevLb1.Text = "Buffer:"
        '
        'RevZom
        '
        Me.RevZom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RevZom.Name = "RevZom"
        Me.RevZom.Size = New System.Drawing.Size(45, 23)
        Me.RevZom.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SepNin
        '
        Me.SepNin.Name = "SepNin"
        Me.SepNin.Size = New System.Drawing.Size(6, 23)
        '
        'LabLab
        '
        Me.LabLab.Name = "LabLab"
        Me.LabLab.Size = New System.Drawing.Size(38, 20)
        Me.LabLab.Text = "Label:"
        '
        'RevSiz
        '
        Me.RevSiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RevSiz.Items.AddRange(New Object() {"4", "6", "8", "10", "12", "14", "16", "18"})
        Me.RevSiz.Name = "RevSiz"
        Me.RevSiz.Size = New System.Drawing.Size(75, 23)
        '
        'RevGrd
        '
        Me.RevGrd.AllowUserToAddRows = False
        Me.RevGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RevGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RevGrd.Location = New System.Drawing.Point(0, 26)
        Me.RevGrd.Name = "RevGrd"
        Me.RevGrd.Size = New System.Drawing.Size(604, 15)
        Me.RevGrd.TabIndex = 0
        '
        'PrvBot
        '
        Me.PrvBot.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrvBot.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RevCpy, Me.RevSav, Me.HorThr, Me.RevPrt, Me.RevTbl, Me.RevExl, Me.RevWrd})
        Me.PrvBot.Location = New System.Drawing.Point(0, 0)
        Me.PrvBot.Name = "PrvBot"
        Me.PrvBot.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.PrvBot.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrvBot.Size = New System.Drawing.Size(604, 26)
        Me.PrvBot.TabIndex = 1
        '
        'RevCpy
        '
        Me.RevCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.RevCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevCpy.Name = "RevCpy"
        Me.RevCpy.Size = New System.Drawing.Size(23, 20)
        Me.RevCpy.Tag = "COPY"
        Me.RevCpy.Text = "Copy to Clipboard"
        '
        'RevSav
        '
        Me.RevSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.RevSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevSav.Name = "RevSav"
        Me.RevSav.Size = New System.Drawing.Size(23, 20)
        Me.RevSav.Tag = "SAVE"
        Me.RevSav.Text = "Save"
        '
        'HorThr
        '
        Me.HorThr.Name = "HorThr"
        Me.HorThr.Size = New System.Drawing.Size(6, 23)
        '
        'RevPrt
        '
        Me.RevPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.RevPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevPrt.Name = "RevPrt"
        Me.RevPrt.Size = New System.Drawing.Size(23, 20)
        Me.RevPrt.Tag = "PRINT"
        Me.RevPrt.Text = "Print"
        '
        'RevTbl
        '
        Me.RevTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.RevTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevTbl.Name = "RevTbl"
        Me.RevTbl.Size = New System.Drawing.Size(23, 20)
        Me.RevTbl.Tag = "CAD"
        Me.RevTbl.Text = "Place as Table"
        '
        'RevExl
        '
        Me.RevExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.RevExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevExl.Name = "RevExl"
        Me.RevExl.Size = New System.Drawing.Size(23, 20)
        Me.RevExl.Tag = "EXCEL"
        Me.RevExl.Text = "Export To Excel"
        '
        'RevWrd
        '
        Me.RevWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RevWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.RevWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RevWrd.Name = "RevWrd"
        Me.RevWrd.Size = New System.Drawing.Size(23, 20)
        Me.RevWrd.Tag = "WORD"
        Me.RevWrd.Text = "Export to Word"
        '
        'TabSet
        '
        Me.TabSet.BackColor = System.Drawing.SystemColors.Control
        Me.TabSet.Controls.Add(Me.TrnFrm)
        Me.TabSet.Location = New System.Drawing.Point(4, 4)
        Me.TabSet.Name = "TabSet"
        Me.TabSet.Size = New System.Drawing.Size(616, 309)
        Me.TabSet.TabIndex = 3
        Me.TabSet.Text = "Settings"
        '
        'TrnFrm
        '
        Me.TrnFrm.AutoSize = True
        Me.TrnFrm.Controls.Add(Me.TrnGrd)
        Me.TrnFrm.Controls.Add(Me.TrnStr)
        Me.TrnFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrnFrm.Location = New System.Drawing.Point(0, 0)
        Me.TrnFrm.Name = "TrnFrm"
        Me.TrnFrm.Size = New System.Drawing.Size(616, 309)
        Me.TrnFrm.TabIndex = 0
        Me.TrnFrm.TabStop = False
        Me.TrnFrm.Text = "Translate Names"
        '
        'TrnGrd
        '
        Me.TrnGrd.AllowUserToAddRows = False
        Me.TrnGrd.AllowUserToDeleteRows = False
        Me.TrnGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.TrnGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TrnShp, Me.TrnDat})
        Me.TrnGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrnGrd.Location = New System.Drawing.Point(3, 41)
        Me.TrnGrd.Name = "TrnGrd"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TrnGrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.TrnGrd.RowHeadersWidth = 36
        Me.TrnGrd.Size = New System.Drawing.Size(610, 265)
        Me.TrnGrd.TabIndex = 0
        '
        'TrnShp
        '
        Me.TrnShp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TrnShp.HeaderText = "Shape"
        Me.TrnShp.Name = "TrnShp"
        Me.TrnShp.Width = 63
        '
        'TrnDat
        '
        Me.TrnDat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TrnDat.HeaderText = "Data"
        Me.TrnDat.Name = "TrnDat"
        Me.TrnDat.Width = 55
        '
        'TrnStr
        '
        Me.TrnStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TrnStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrnLod, Me.TrnSav, Me.TrnOne, Me.TrnAdd, Me.TrnDel})
        Me.TrnStr.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.TrnStr.Location = New System.Drawing.Point(3, 16)
        Me.TrnStr.Name = "TrnStr"
        Me.TrnStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TrnStr.Size = New System.Drawing.Size(610, 25)
        Me.TrnStr.TabIndex = 1
        '
        'TrnLod
        '
        Me.TrnLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TrnLod.Image = Global.MapWorks.My.Resources.Resources.OPEN_DK
        Me.TrnLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrnLod.Name = "TrnLod"
        Me.TrnLod.Size = New System.Drawing.Size(23, 22)
        Me.TrnLod.Tag = "OPEN"
        Me.TrnLod.Text = "Open File"
        '
        'TrnSav
        '
        Me.TrnSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TrnSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TrnSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrnSav.Name = "TrnSav"
        Me.TrnSav.Size = New System.Drawing.Size(23, 22)
        Me.TrnSav.Tag = "SAVE"
        Me.TrnSav.Text = "Save File"
        '
        'TrnOne
        '
        Me.TrnOne.Name = "TrnOne"
        Me.TrnOne.Size = New System.Drawing.Size(6, 25)
        Me.TrnOne.Tag = "CHECK2"
        '
        'TrnAdd
        '
        Me.TrnAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TrnAdd.Image = Global.MapWorks.My.Resources.Resources.ROWADDBOT_DK
        Me.TrnAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrnAdd.Name = "TrnAdd"
        Me.TrnAdd.Size = New System.Drawing.Size(23, 22)
        Me.TrnAdd.Tag = "ROWADDBOT"
        Me.TrnAdd.Text = "Add Row"
        '
        'TrnDel
        '
        Me.TrnDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TrnDel.Image = Global.MapWorks.My.Resources.Resources.ROWDELBOT_DK
        Me.TrnDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrnDel.Name = "TrnDel"
        Me.TrnDel.Size = New System.Drawing.Size(23, 22)
        Me.TrnDel.Tag = "ROWDELBOT"
        Me.TrnDel.Text = "Delete Row"
        '
        'MapShapeMan
        '
        Me.ClientSize = New System.Drawing.Size(624, 441)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "MapShapeMan"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shapefile Manager"
        Me.FolFrm.ResumeLayout(False)
        Me.FolFrm.PerformLayout()
        Me.FolLyo.ResumeLayout(False)
        Me.FolLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.TabImp.ResumeLayout(False)
        Me.ImpLyo.ResumeLayout(False)
        Me.ImpLyo.PerformLayout()
        Me.ImpFrm.ResumeLayout(False)
        Me.ImpFrm.PerformLayout()
        Me.ImpBar.ResumeLayout(False)
        Me.ImpBar.PerformLayout()
        Me.FldFrm.ResumeLayout(False)
        Me.FldFrm.PerformLayout()
        Me.FldBar.ResumeLayout(False)
        Me.FldBar.PerformLayout()
        Me.PrpFrm.ResumeLayout(False)
        Me.PrpFrm.PerformLayout()
        Me.PrpBar.ResumeLayout(False)
        Me.PrpBar.PerformLayout()
        Me.TabExp.ResumeLayout(False)
        Me.TabExp.PerformLayout()
        Me.ExpLyo.ResumeLayout(False)
        Me.ExpLyo.PerformLayout()
        Me.ExpRgt.ResumeLayout(False)
        Me.ExpRgt.PerformLayout()
        Me.ConMnu.ResumeLayout(False)
        Me.ExpLft.ResumeLayout(False)
        Me.ExpLft.PerformLayout()
        Me.ExpInf.ResumeLayout(False)
        Me.ExpInf.PerformLayout()
        Me.ExpSav.ResumeLayout(False)
        Me.ExpSav.PerformLayout()
        Me.TabRev.ResumeLayout(False)
        Me.RevHor.Panel1.ResumeLayout(False)
        Me.RevHor.Panel1.PerformLayout()
        Me.RevHor.Panel2.ResumeLayout(False)
        Me.RevHor.Panel2.PerformLayout()
        Me.RevHor.ResumeLayout(False)
        Me.RevVer.Panel1.ResumeLayout(False)
        Me.RevVer.Panel2.ResumeLayout(False)
        Me.RevVer.ResumeLayout(False)
        Me.PrvTop.ResumeLayout(False)
        Me.PrvTop.PerformLayout()
        Me.PrvBot.ResumeLayout(False)
        Me.PrvBot.PerformLayout()
        Me.TabSet.ResumeLayout(False)
        Me.TabSet.PerformLayout()
        Me.TrnFrm.ResumeLayout(False)
        Me.TrnFrm.PerformLayout()
        Me.TrnStr.ResumeLayout(False)
        Me.TrnStr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
