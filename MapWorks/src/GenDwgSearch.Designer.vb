Imports MapWorks
Imports DotNetSupp

Namespace Global.MapWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenDwgSearch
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(GenDwgSearch))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SrcTab = New DotNetSupp.TabControlX()
        Me.TabPth = New System.Windows.Forms.TabPage()
        Me.ExtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TopLbl = New System.Windows.Forms.Label()
        Me.TopFol = New System.Windows.Forms.TextBox()
        Me.ExtBar = New System.Windows.Forms.ToolStrip()
        Me.ExtAll = New System.Windows.Forms.ToolStripButton()
        Me.ExtNon = New System.Windows.Forms.ToolStripButton()
        Me.ExtLbl = New System.Windows.Forms.Label()
        Me.ExtLst = New System.Windows.Forms.CheckedListBox()
        Me.TopSel = New System.Windows.Forms.Button()
        Me.TabExt = New System.Windows.Forms.TabPage()
        Me.FilLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.FilLbl = New System.Windows.Forms.Label()
        Me.FilLst = New System.Windows.Forms.ListBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.FilCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FndCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.DwgOpn = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.DwgAll = New System.Windows.Forms.ToolStripButton()
        Me.DwgNon = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SurTxt = New System.Windows.Forms.TextBox()
        Me.PntTxt = New System.Windows.Forms.TextBox()
        Me.PipTxt = New System.Windows.Forms.TextBox()
        Me.ParTxt = New System.Windows.Forms.TextBox()
        Me.FeaTxt = New System.Windows.Forms.TextBox()
        Me.CatTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AliDes = New System.Windows.Forms.CheckBox()
        Me.CatDes = New System.Windows.Forms.CheckBox()
        Me.FeaDes = New System.Windows.Forms.CheckBox()
        Me.ParDes = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PipDes = New System.Windows.Forms.CheckBox()
        Me.PntDes = New System.Windows.Forms.CheckBox()
        Me.SurDes = New System.Windows.Forms.CheckBox()
        Me.AliNam = New System.Windows.Forms.CheckBox()
        Me.CatNam = New System.Windows.Forms.CheckBox()
        Me.FeaNam = New System.Windows.Forms.CheckBox()
        Me.ParNam = New System.Windows.Forms.CheckBox()
        Me.PipNam = New System.Windows.Forms.CheckBox()
        Me.PntNam = New System.Windows.Forms.CheckBox()
        Me.SurNam = New System.Windows.Forms.CheckBox()
        Me.AliLab = New System.Windows.Forms.Label()
        Me.CatLab = New System.Windows.Forms.Label()
        Me.FeaLab = New System.Windows.Forms.Label()
        Me.ParLab = New System.Windows.Forms.Label()
        Me.PipLab = New System.Windows.Forms.Label()
        Me.PntLab = New System.Windows.Forms.Label()
        Me.SurLab = New System.Windows.Forms.Label()
        Me.AliTxt = New System.Windows.Forms.TextBox()
        Me.SamLab = New System.Windows.Forms.Label()
        Me.SamNam = New System.Windows.Forms.CheckBox()
        Me.SamDes = New System.Windows.Forms.CheckBox()
        Me.SamTxt = New System.Windows.Forms.TextBox()
        Me.SrcTab.SuspendLayout()
        Me.TabPth.SuspendLayout()
        Me.ExtLyo.SuspendLayout()
        Me.ExtBar.SuspendLayout()
        Me.TabExt.SuspendLayout()
        Me.FilLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.TooBar.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(147, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(66, 24)
        Me.ShoHlp.TabIndex = 1
        Me.ShoHlp.Text = "Help ..."
        '
        'Accept
        '
        Me.Accept.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(66, 24)
        Me.Accept.TabIndex = 2
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(75, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(66, 24)
        Me.Cancel.TabIndex = 0
        Me.Cancel.Text = "Cancel"
        '
        'SrcTab
        '
        Me.SrcTab.Controls.Add(Me.TabPth)
        Me.SrcTab.Controls.Add(Me.TabExt)
        Me.SrcTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcTab.Location = New System.Drawing.Point(3, 3)
        Me.SrcTab.Name = "SrcTab"
        Me.SrcTab.SelectedIndex = 0
        Me.SrcTab.Size = New System.Drawing.Size(316, 290)
        Me.SrcTab.TabIndex = 0
        '
        'TabPth
        '
        Me.TabPth.BackColor = System.Drawing.SystemColors.Control
        Me.TabPth.Controls.Add(Me.ExtLyo)
        Me.TabPth.Location = New System.Drawing.Point(4, 25)
        Me.TabPth.Name = "TabPth"
        Me.TabPth.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPth.Size = New System.Drawing.Size(308, 261)
        Me.TabPth.TabIndex = 0
        Me.TabPth.Text = "Starting Path"
        '
        'ExtLyo
        '
        Me.ExtLyo.ColumnCount = 3
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExtLyo.Controls.Add(Me.TopLbl, 0, 0)
        Me.ExtLyo.Controls.Add(Me.TopFol, 1, 0)
        Me.ExtLyo.Controls.Add(Me.ExtBar, 2, 1)
        Me.ExtLyo.Controls.Add(Me.ExtLbl, 0, 1)
        Me.ExtLyo.Controls.Add(Me.ExtLst, 1, 1)
        Me.ExtLyo.Controls.Add(Me.TopSel, 2, 0)
        Me.ExtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtLyo.Location = New System.Drawing.Point(3, 3)
        Me.ExtLyo.Name = "ExtLyo"
        Me.ExtLyo.RowCount = 2
        Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExtLyo.Size = New System.Drawing.Size(302, 255)
        Me.ExtLyo.TabIndex = 0
        '
        'TopLbl
        '
        Me.TopLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TopLbl.AutoSize = True
        Me.TopLbl.Location = New System.Drawing.Point(3, 7)
        Me.TopLbl.Name = "TopLbl"
        Me.TopLbl.Size = New System.Drawing.Size(61, 13)
        Me.TopLbl.TabIndex = 0
        Me.TopLbl.Text = "Top Folder:"
        Me.TopLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TopFol
        '
        Me.TopFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopFol.Location = New System.Drawing.Point(70, 3)
        Me.TopFol.Name = "TopFol"
        Me.TopFol.ReadOnly = True
        Me.TopFol.Size = New System.Drawing.Size(202, 20)
        Me.TopFol.TabIndex = 1
        '
        'ExtBar
        '
        Me.ExtBar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ExtBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ExtBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ExtBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExtAll, Me.ExtNon})
        Me.ExtBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ExtBar.Location = New System.Drawing.Point(276, 27)
        Me.ExtBar.Name = "ExtBar"
        Me.ExtBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ExtBar.Size = New System.Drawing.Size(24, 48)
        Me.ExtBar.TabIndex = 2
        '
        'ExtAll
        '
        Me.ExtAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExtAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.ExtAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExtAll.Name = "ExtAll"
        Me.ExtAll.Size = New System.Drawing.Size(22, 20)
        Me.ExtAll.Tag = "CHECK1"
        Me.ExtAll.Text = "Select All"
        '
        'ExtNon
        '
        Me.ExtNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExtNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.ExtNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExtNon.Name = "ExtNon"
        Me.ExtNon.Size = New System.Drawing.Size(22, 20)
        Me.ExtNon.Tag = "CHECK0"
        Me.ExtNon.Text = "Clear All"
        '
        'ExtLbl
        '
        Me.ExtLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtLbl.AutoSize = True
        Me.ExtLbl.Location = New System.Drawing.Point(3, 30)
        Me.ExtLbl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ExtLbl.Name = "ExtLbl"
        Me.ExtLbl.Size = New System.Drawing.Size(61, 13)
        Me.ExtLbl.TabIndex = 3
        Me.ExtLbl.Text = "Extensions:"
        Me.ExtLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExtLst
        '
        Me.ExtLst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ExtLst.FormattingEnabled = True
        Me.ExtLst.Location = New System.Drawing.Point(70, 30)
        Me.ExtLst.Name = "ExtLst"
        Me.ExtLst.Size = New System.Drawing.Size(202, 214)
        Me.ExtLst.TabIndex = 4
        '
        'TopSel
        '
        Me.TopSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopSel.Location = New System.Drawing.Point(278, 3)
        Me.TopSel.Name = "TopSel"
        Me.TopSel.Size = New System.Drawing.Size(21, 21)
        Me.TopSel.TabIndex = 5
        Me.TopSel.Text = "..."
        '
        'TabExt
        '
        Me.TabExt.BackColor = System.Drawing.SystemColors.Control
        Me.TabExt.Controls.Add(Me.FilLyo)
        Me.TabExt.Location = New System.Drawing.Point(4, 25)
        Me.TabExt.Name = "TabExt"
        Me.TabExt.Padding = New System.Windows.Forms.Padding(3)
        Me.TabExt.Size = New System.Drawing.Size(308, 261)
        Me.TabExt.TabIndex = 1
        Me.TabExt.Text = "Selected Files"
        '
        'FilLyo
        '
        Me.FilLyo.ColumnCount = 3
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilLyo.Controls.Add(Me.FilSel, 2, 0)
        Me.FilLyo.Controls.Add(Me.FilLbl, 0, 0)
        Me.FilLyo.Controls.Add(Me.FilLst, 1, 0)
        Me.FilLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilLyo.Location = New System.Drawing.Point(3, 3)
        Me.FilLyo.Name = "FilLyo"
        Me.FilLyo.RowCount = 1
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.Size = New System.Drawing.Size(302, 255)
        Me.FilLyo.TabIndex = 0
        '
        'FilSel
        '
        Me.FilSel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilSel.Location = New System.Drawing.Point(276, 3)
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Size = New System.Drawing.Size(23, 21)
        Me.FilSel.TabIndex = 0
        Me.FilSel.Text = "..."
        '
        'FilLbl
        '
        Me.FilLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilLbl.AutoSize = True
        Me.FilLbl.Location = New System.Drawing.Point(3, 5)
        Me.FilLbl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.FilLbl.Name = "FilLbl"
        Me.FilLbl.Size = New System.Drawing.Size(45, 13)
        Me.FilLbl.TabIndex = 1
        Me.FilLbl.Text = "File List:"
        Me.FilLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilLst
        '
        Me.FilLst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FilLst.FormattingEnabled = True
        Me.FilLst.Location = New System.Drawing.Point(54, 3)
        Me.FilLst.Name = "FilLst"
        Me.FilLst.Size = New System.Drawing.Size(216, 238)
        Me.FilLst.TabIndex = 2
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(203, 524)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(216, 30)
        Me.BtnLyo.TabIndex = 3
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.Controls.Add(Me.SrcTab, 0, 0)
        Me.FrmLyo.Controls.Add(Me.ResFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(622, 557)
        Me.FrmLyo.TabIndex = 0
        '
        'ResFrm
        '
        Me.ResFrm.Controls.Add(Me.ResGrd)
        Me.ResFrm.Controls.Add(Me.TooBar)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Location = New System.Drawing.Point(325, 3)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
        Me.FrmLyo.SetRowSpan(Me.ResFrm, 2)
        Me.ResFrm.Size = New System.Drawing.Size(294, 515)
        Me.ResFrm.TabIndex = 1
        Me.ResFrm.TabStop = False
        Me.ResFrm.Text = "Search Results"
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AllowUserToResizeRows = False
        Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FilCol, Me.FndCol})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ResGrd.Location = New System.Drawing.Point(9, 45)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.RowTemplate.Height = 18
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New System.Drawing.Size(276, 461)
        Me.ResGrd.TabIndex = 0
        '
        'FilCol
        '
        Me.FilCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FilCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.FilCol.HeaderText = "File Name"
        Me.FilCol.Name = "FilCol"
        Me.FilCol.ReadOnly = True
        Me.FilCol.Width = 79
        '
        'FndCol
        '
        Me.FndCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FndCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.FndCol.HeaderText = "Found Items"
        Me.FndCol.Name = "FndCol"
        Me.FndCol.ReadOnly = True
        '
        'TooBar
        '
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DwgOpn, Me.SepOne, Me.DwgAll, Me.DwgNon, Me.SepTwo, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.TooBar.Location = New System.Drawing.Point(9, 19)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(276, 26)
        Me.TooBar.TabIndex = 1
        '
        'DwgOpn
        '
        Me.DwgOpn.CheckOnClick = True
        Me.DwgOpn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DwgOpn.Image = Global.MapWorks.My.Resources.Resources.OPEN_DK
        Me.DwgOpn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DwgOpn.Name = "DwgOpn"
        Me.DwgOpn.Size = New System.Drawing.Size(23, 20)
        Me.DwgOpn.Tag = "OPEN"
        Me.DwgOpn.Text = "Open Files on Dialog Close"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'DwgAll
        '
        Me.DwgAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DwgAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.DwgAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DwgAll.Name = "DwgAll"
        Me.DwgAll.Size = New System.Drawing.Size(23, 20)
        Me.DwgAll.Tag = "CHECK1"
        Me.DwgAll.Text = "Select All"
        '
        'DwgNon
        '
        Me.DwgNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DwgNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.DwgNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DwgNon.Name = "DwgNon"
        Me.DwgNon.Size = New System.Drawing.Size(23, 20)
        Me.DwgNon.Tag = "CHECK0"
        Me.DwgNon.Text = "Clear All"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        '
        'TbrPrt
        '
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(23, 20)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Display in Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(23, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(23, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 299)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(316, 219)
        Me.PrmFrm.TabIndex = 2
        Me.PrmFrm.TabStop = False
        Me.PrmFrm.Text = "Search Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 4
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.SurTxt, 3, 8)
        Me.PrmLyo.Controls.Add(Me.PntTxt, 3, 6)
        Me.PrmLyo.Controls.Add(Me.PipTxt, 3, 5)
        Me.PrmLyo.Controls.Add(Me.ParTxt, 3, 4)
        Me.PrmLyo.Controls.Add(Me.FeaTxt, 3, 3)
        Me.PrmLyo.Controls.Add(Me.CatTxt, 3, 2)
        Me.PrmLyo.Controls.Add(Me.Label4, 3, 0)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.AliDes, 2, 1)
        Me.PrmLyo.Controls.Add(Me.CatDes, 2, 2)
        Me.PrmLyo.Controls.Add(Me.FeaDes, 2, 3)
        Me.PrmLyo.Controls.Add(Me.ParDes, 2, 4)
        Me.PrmLyo.Controls.Add(Me.Label2, 1, 0)
        Me.PrmLyo.Controls.Add(Me.Label3, 2, 0)
        Me.PrmLyo.Controls.Add(Me.PipDes, 2, 5)
        Me.PrmLyo.Controls.Add(Me.PntDes, 2, 6)
        Me.PrmLyo.Controls.Add(Me.SurDes, 2, 8)
        Me.PrmLyo.Controls.Add(Me.AliNam, 1, 1)
        Me.PrmLyo.Controls.Add(Me.CatNam, 1, 2)
        Me.PrmLyo.Controls.Add(Me.FeaNam, 1, 3)
        Me.PrmLyo.Controls.Add(Me.ParNam, 1, 4)
        Me.PrmLyo.Controls.Add(Me.PipNam, 1, 5)
        Me.PrmLyo.Controls.Add(Me.PntNam, 1, 6)
        Me.PrmLyo.Controls.Add(Me.SurNam, 1, 8)
        Me.PrmLyo.Controls.Add(Me.AliLab, 0, 1)
        Me.PrmLyo.Controls.Add(Me.CatLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.FeaLab, 0, 3)
        Me.PrmLyo.Controls.Add(Me.ParLab, 0, 4)
        Me.PrmLyo.Controls.Add(Me.PipLab, 0, 5)
        Me.PrmLyo.Controls.Add(Me.PntLab, 0, 6)
        Me.PrmLyo.Controls.Add(Me.SurLab, 0, 8)
        Me.PrmLyo.Controls.Add(Me.AliTxt, 3, 1)
        Me.PrmLyo.Controls.Add(Me.SamLab, 0, 7)
        Me.PrmLyo.Controls.Add(Me.SamNam, 1, 7)
        Me.PrmLyo.Controls.Add(Me.SamDes, 2, 7)
        Me.PrmLyo.Controls.Add(Me.SamTxt, 3, 7)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 9
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(310, 200)
        Me.PrmLyo.TabIndex = 0
        '
        'SurTxt
        '
        Me.SurTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurTxt.Location = New System.Drawing.Point(155, 179)
        Me.SurTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SurTxt.Name = "SurTxt"
        Me.SurTxt.Size = New System.Drawing.Size(152, 20)
        Me.SurTxt.TabIndex = 0
        '
        'PntTxt
        '
        Me.PntTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntTxt.Location = New System.Drawing.Point(155, 135)
        Me.PntTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntTxt.Name = "PntTxt"
        Me.PntTxt.Size = New System.Drawing.Size(152, 20)
        Me.PntTxt.TabIndex = 1
        '
        'PipTxt
        '
        Me.PipTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PipTxt.Location = New System.Drawing.Point(155, 113)
        Me.PipTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PipTxt.Name = "PipTxt"
        Me.PipTxt.Size = New System.Drawing.Size(152, 20)
        Me.PipTxt.TabIndex = 2
        '
        'ParTxt
        '
        Me.ParTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParTxt.Location = New System.Drawing.Point(155, 91)
        Me.ParTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ParTxt.Name = "ParTxt"
        Me.ParTxt.Size = New System.Drawing.Size(152, 20)
        Me.ParTxt.TabIndex = 3
        '
        'FeaTxt
        '
        Me.FeaTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FeaTxt.Location = New System.Drawing.Point(155, 69)
        Me.FeaTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FeaTxt.Name = "FeaTxt"
        Me.FeaTxt.Size = New System.Drawing.Size(152, 20)
        Me.FeaTxt.TabIndex = 4
        '
        'CatTxt
        '
        Me.CatTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CatTxt.Location = New System.Drawing.Point(155, 47)
        Me.CatTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CatTxt.Name = "CatTxt"
        Me.CatTxt.Size = New System.Drawing.Size(152, 20)
        Me.CatTxt.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(155, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 24)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Search"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 24)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Object"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AliDes
        '
        Me.AliDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AliDes.AutoSize = True
        Me.AliDes.Location = New System.Drawing.Point(124, 28)
        Me.AliDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AliDes.Name = "AliDes"
        Me.AliDes.Size = New System.Drawing.Size(15, 14)
        Me.AliDes.TabIndex = 8
        '
        'CatDes
        '
        Me.CatDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CatDes.AutoSize = True
        Me.CatDes.Location = New System.Drawing.Point(124, 50)
        Me.CatDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CatDes.Name = "CatDes"
        Me.CatDes.Size = New System.Drawing.Size(15, 14)
        Me.CatDes.TabIndex = 9
        '
        'FeaDes
        '
        Me.FeaDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FeaDes.AutoSize = True
        Me.FeaDes.Location = New System.Drawing.Point(124, 72)
        Me.FeaDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FeaDes.Name = "FeaDes"
        Me.FeaDes.Size = New System.Drawing.Size(15, 14)
        Me.FeaDes.TabIndex = 10
        '
        'ParDes
        '
        Me.ParDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ParDes.AutoSize = True
        Me.ParDes.Location = New System.Drawing.Point(124, 94)
        Me.ParDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ParDes.Name = "ParDes"
        Me.ParDes.Size = New System.Drawing.Size(15, 14)
        Me.ParDes.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(72, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 24)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(115, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 24)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Desc"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PipDes
        '
        Me.PipDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PipDes.AutoSize = True
        Me.PipDes.Location = New System.Drawing.Point(124, 116)
        Me.PipDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PipDes.Name = "PipDes"
        Me.PipDes.Size = New System.Drawing.Size(15, 14)
        Me.PipDes.TabIndex = 14
        '
        'PntDes
        '
        Me.PntDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PntDes.AutoSize = True
        Me.PntDes.Location = New System.Drawing.Point(124, 138)
        Me.PntDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntDes.Name = "PntDes"
        Me.PntDes.Size = New System.Drawing.Size(15, 14)
        Me.PntDes.TabIndex = 15
        '
        'SurDes
        '
        Me.SurDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SurDes.AutoSize = True
        Me.SurDes.Location = New System.Drawing.Point(124, 182)
        Me.SurDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SurDes.Name = "SurDes"
        Me.SurDes.Size = New System.Drawing.Size(15, 14)
        Me.SurDes.TabIndex = 16
        '
        'AliNam
        '
        Me.AliNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AliNam.AutoSize = True
        Me.AliNam.Location = New System.Drawing.Point(83, 28)
        Me.AliNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AliNam.Name = "AliNam"
        Me.AliNam.Size = New System.Drawing.Size(15, 14)
        Me.AliNam.TabIndex = 17
        '
        'CatNam
        '
        Me.CatNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CatNam.AutoSize = True
        Me.CatNam.Location = New System.Drawing.Point(83, 50)
        Me.CatNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CatNam.Name = "CatNam"
        Me.CatNam.Size = New System.Drawing.Size(15, 14)
        Me.CatNam.TabIndex = 18
        '
        'FeaNam
        '
        Me.FeaNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FeaNam.AutoSize = True
        Me.FeaNam.Location = New System.Drawing.Point(83, 72)
        Me.FeaNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FeaNam.Name = "FeaNam"
        Me.FeaNam.Size = New System.Drawing.Size(15, 14)
        Me.FeaNam.TabIndex = 19
        '
        'ParNam
        '
        Me.ParNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ParNam.AutoSize = True
        Me.ParNam.Location = New System.Drawing.Point(83, 94)
        Me.ParNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ParNam.Name = "ParNam"
        Me.ParNam.Size = New System.Drawing.Size(15, 14)
        Me.ParNam.TabIndex = 20
        '
        'PipNam
        '
        Me.PipNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PipNam.AutoSize = True
        Me.PipNam.Location = New System.Drawing.Point(83, 116)
        Me.PipNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PipNam.Name = "PipNam"
        Me.PipNam.Size = New System.Drawing.Size(15, 14)
        Me.PipNam.TabIndex = 21
        '
        'PntNam
        '
        Me.PntNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PntNam.AutoSize = True
        Me.PntNam.Location = New System.Drawing.Point(83, 138)
        Me.PntNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntNam.Name = "PntNam"
        Me.PntNam.Size = New System.Drawing.Size(15, 14)
        Me.PntNam.TabIndex = 22
        '
        'SurNam
        '
        Me.SurNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SurNam.AutoSize = True
        Me.SurNam.Location = New System.Drawing.Point(83, 182)
        Me.SurNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(15, 14)
        Me.SurNam.TabIndex = 23
        '
        'AliLab
        '
        Me.AliLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLab.AutoSize = True
        Me.AliLab.Location = New System.Drawing.Point(13, 28)
        Me.AliLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.AliLab.Name = "AliLab"
        Me.AliLab.Size = New System.Drawing.Size(56, 13)
        Me.AliLab.TabIndex = 24
        Me.AliLab.Text = "Alignment:"
        Me.AliLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CatLab
        '
        Me.CatLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CatLab.AutoSize = True
        Me.CatLab.Location = New System.Drawing.Point(8, 50)
        Me.CatLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.CatLab.Name = "CatLab"
        Me.CatLab.Size = New System.Drawing.Size(61, 13)
        Me.CatLab.TabIndex = 25
        Me.CatLab.Text = "Catchment:"
        Me.CatLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FeaLab
        '
        Me.FeaLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FeaLab.AutoSize = True
        Me.FeaLab.Location = New System.Drawing.Point(3, 72)
        Me.FeaLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FeaLab.Name = "FeaLab"
        Me.FeaLab.Size = New System.Drawing.Size(66, 13)
        Me.FeaLab.TabIndex = 26
        Me.FeaLab.Text = "FeatureLine:"
        Me.FeaLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ParLab
        '
        Me.ParLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ParLab.AutoSize = True
        Me.ParLab.Location = New System.Drawing.Point(29, 94)
        Me.ParLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ParLab.Name = "ParLab"
        Me.ParLab.Size = New System.Drawing.Size(40, 13)
        Me.ParLab.TabIndex = 27
        Me.ParLab.Text = "Parcel:"
        Me.ParLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PipLab
        '
        Me.PipLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PipLab.AutoSize = True
        Me.PipLab.Location = New System.Drawing.Point(38, 116)
        Me.PipLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PipLab.Name = "PipLab"
        Me.PipLab.Size = New System.Drawing.Size(31, 13)
        Me.PipLab.TabIndex = 28
        Me.PipLab.Text = "Pipe:"
        Me.PipLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PntLab
        '
        Me.PntLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PntLab.AutoSize = True
        Me.PntLab.Location = New System.Drawing.Point(35, 138)
        Me.PntLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PntLab.Name = "PntLab"
        Me.PntLab.Size = New System.Drawing.Size(34, 13)
        Me.PntLab.TabIndex = 29
        Me.PntLab.Text = "Point:"
        Me.PntLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SurLab
        '
        Me.SurLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SurLab.AutoSize = True
        Me.SurLab.Location = New System.Drawing.Point(22, 182)
        Me.SurLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SurLab.Name = "SurLab"
        Me.SurLab.Size = New System.Drawing.Size(47, 13)
        Me.SurLab.TabIndex = 30
        Me.SurLab.Text = "Surface:"
        Me.SurLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliTxt
        '
        Me.AliTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliTxt.Location = New System.Drawing.Point(155, 25)
        Me.AliTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.AliTxt.Name = "AliTxt"
        Me.AliTxt.Size = New System.Drawing.Size(152, 20)
        Me.AliTxt.TabIndex = 31
        '
        'SamLab
        '
        Me.SamLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SamLab.AutoSize = True
        Me.SamLab.Location = New System.Drawing.Point(4, 160)
        Me.SamLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SamLab.Name = "SamLab"
        Me.SamLab.Size = New System.Drawing.Size(65, 13)
        Me.SamLab.TabIndex = 32
        Me.SamLab.Text = "SampleLine:"
        Me.SamLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SamNam
        '
        Me.SamNam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SamNam.AutoSize = True
        Me.SamNam.Location = New System.Drawing.Point(83, 160)
        Me.SamNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SamNam.Name = "SamNam"
        Me.SamNam.Size = New System.Drawing.Size(15, 14)
        Me.SamNam.TabIndex = 33
        '
        'SamDes
        '
        Me.SamDes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SamDes.AutoSize = True
        Me.SamDes.Location = New System.Drawing.Point(124, 160)
        Me.SamDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SamDes.Name = "SamDes"
        Me.SamDes.Size = New System.Drawing.Size(15, 14)
        Me.SamDes.TabIndex = 34
        '
        'SamTxt
        '
        Me.SamTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SamTxt.Location = New System.Drawing.Point(155, 157)
        Me.SamTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SamTxt.Name = "SamTxt"
        Me.SamTxt.Size = New System.Drawing.Size(152, 20)
        Me.SamTxt.TabIndex = 35
        '
        'GenDwgSearch
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(628, 560)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "GenDwgSearch"
        Me.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Drawing Object Search"
        Me.SrcTab.ResumeLayout(False)
        Me.TabPth.ResumeLayout(False)
        Me.ExtLyo.ResumeLayout(False)
        Me.ExtLyo.PerformLayout()
        Me.ExtBar.ResumeLayout(False)
        Me.ExtBar.PerformLayout()
        Me.TabExt.ResumeLayout(False)
        Me.FilLyo.ResumeLayout(False)
        Me.FilLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.ResFrm.PerformLayout()
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents ShoHlp As Button
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents FilSel As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents TopFol As TextBox
    Public WithEvents FilLbl As Label
    Public WithEvents TopSel As Button
    Public WithEvents ExtLbl As Label
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ExtLst As CheckedListBox
    Public WithEvents TopLbl As Label
    Friend WithEvents ExtBar As ToolStrip
    Friend WithEvents ExtAll As ToolStripButton
    Friend WithEvents ExtNon As ToolStripButton
    Public WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents FilLst As ListBox
    Friend WithEvents AliNam As CheckBox
    Friend WithEvents TabPth As TabPage
    Friend WithEvents TabExt As TabPage
    Friend WithEvents ExtLyo As TableLayoutPanel
    Friend WithEvents FilLyo As TableLayoutPanel
    Friend WithEvents SrcTab As TabControlX
    Public WithEvents ResFrm As GroupBox
    Friend WithEvents ResGrd As DataGridView
    Friend WithEvents TooBar As ToolStrip
    Friend WithEvents TbrPrt As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents AliDes As CheckBox
    Friend WithEvents ParNam As CheckBox
    Friend WithEvents ParDes As CheckBox
    Friend WithEvents SurNam As CheckBox
    Friend WithEvents SurDes As CheckBox
    Friend WithEvents CatNam As CheckBox
    Friend WithEvents CatDes As CheckBox
    Friend WithEvents DwgOpn As ToolStripButton
    Friend WithEvents DwgAll As ToolStripButton
    Friend WithEvents DwgNon As ToolStripButton
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents FeaNam As CheckBox
    Friend WithEvents FeaDes As CheckBox
    Friend WithEvents PipNam As CheckBox
    Friend WithEvents PntNam As CheckBox
    Friend WithEvents PntDes As CheckBox
    Friend WithEvents PipDes As CheckBox
    Friend WithEvents SurTxt As TextBox
    Friend WithEvents PntTxt As TextBox
    Friend WithEvents PipTxt As TextBox
    Friend WithEvents ParTxt As TextBox
    Friend WithEvents FeaTxt As TextBox
    Friend WithEvents CatTxt As TextBox
    Public WithEvents Label4 As Label
    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label3 As Label
    Public WithEvents AliLab As Label
    Public WithEvents CatLab As Label
    Public WithEvents FeaLab As Label
    Public WithEvents ParLab As Label
    Public WithEvents PipLab As Label
    Public WithEvents PntLab As Label
    Public WithEvents SurLab As Label
    Friend WithEvents AliTxt As TextBox
    Friend WithEvents FilCol As DataGridViewTextBoxColumn
    Friend WithEvents FndCol As DataGridViewTextBoxColumn
    Public WithEvents SamLab As Label
    Friend WithEvents SamNam As CheckBox
    Friend WithEvents SamDes As CheckBox
    Friend WithEvents SamTxt As TextBox
End Class
End Namespace
