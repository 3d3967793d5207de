<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParShapeRead
    Inherits Form

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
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
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.SitLst = New System.Windows.Forms.ComboBox()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.SitLbl = New System.Windows.Forms.Label()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.ShpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShpLab = New System.Windows.Forms.Label()
        Me.ShpSel = New System.Windows.Forms.Button()
        Me.ShpFil = New System.Windows.Forms.Label()
        Me.FldFrm = New System.Windows.Forms.GroupBox()
        Me.FldLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DesLst = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ParLab = New System.Windows.Forms.Label()
        Me.NamLst = New System.Windows.Forms.ComboBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExtFrm = New System.Windows.Forms.GroupBox()
        Me.FldGrd = New System.Windows.Forms.DataGridView()
        Me.FldTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FldNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldLen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldDec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClaBar = New System.Windows.Forms.ToolStrip()
        Me.FldAll = New System.Windows.Forms.ToolStripButton()
        Me.FldNon = New System.Windows.Forms.ToolStripButton()
        Me.FldInv = New System.Windows.Forms.ToolStripButton()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.WinFrm = New System.Windows.Forms.GroupBox()
        Me.WinLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NorMin = New System.Windows.Forms.TextBox()
        Me.LblNmi = New System.Windows.Forms.Label()
        Me.WinPik = New System.Windows.Forms.Button()
        Me.NorMax = New System.Windows.Forms.TextBox()
        Me.LblNma = New System.Windows.Forms.Label()
        Me.LblEmi = New System.Windows.Forms.Label()
        Me.EasMin = New System.Windows.Forms.TextBox()
        Me.LblEma = New System.Windows.Forms.Label()
        Me.EasMax = New System.Windows.Forms.TextBox()
        Me.PrmFrm.SuspendLayout()
        Me.ShpLyo.SuspendLayout()
        Me.FldFrm.SuspendLayout()
        Me.FldLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.ExtFrm.SuspendLayout()
        Me.ClaBar.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.WinFrm.SuspendLayout()
        Me.WinLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'SitLst
        '
        Me.SitLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SitLst.BackColor = System.Drawing.SystemColors.Window
        Me.SitLst.Location = New System.Drawing.Point(80, 53)
        Me.SitLst.Name = "SitLst"
        Me.SitLst.Size = New System.Drawing.Size(210, 21)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(77, 30)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(86, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(77, 30)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(169, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(79, 30)
        Me.ShoHlp.Text = "Help ..."
        '
        'SitLbl
        '
        Me.SitLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SitLbl.AutoSize = True
        Me.SitLbl.Location = New System.Drawing.Point(15, 57)
        Me.SitLbl.Name = "SitLbl"
        Me.SitLbl.Size = New System.Drawing.Size(59, 13)
        Me.SitLbl.Text = "Site Name:"
        Me.SitLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.ShpLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrmFrm.Size = New System.Drawing.Size(305, 71)
        Me.PrmFrm.Text = "Process"
        '
        'ShpLyo
        '
        Me.ShpLyo.AutoSize = True
        Me.ShpLyo.ColumnCount = 3
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.ShpLyo.Controls.Add(Me.ShpLab, 0, 0)
        Me.ShpLyo.Controls.Add(Me.ShpSel, 2, 0)
        Me.ShpLyo.Controls.Add(Me.ShpFil, 1, 0)
        Me.ShpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShpLyo.Location = New System.Drawing.Point(6, 19)
        Me.ShpLyo.Name = "ShpLyo"
        Me.ShpLyo.RowCount = 1
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.ShpLyo.Size = New System.Drawing.Size(293, 46)
        '
        'ShpLab
        '
        Me.ShpLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpLab.AutoSize = True
        Me.ShpLab.Location = New System.Drawing.Point(3, 3)
        Me.ShpLab.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ShpLab.Name = "ShpLab"
        Me.ShpLab.Size = New System.Drawing.Size(26, 13)
        Me.ShpLab.Text = "File:"
        Me.ShpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShpSel
        '
        Me.ShpSel.Location = New System.Drawing.Point(268, 3)
        Me.ShpSel.Name = "ShpSel"
        Me.ShpSel.Size = New System.Drawing.Size(22, 22)
        Me.ShpSel.Text = "..."
        '
        'ShpFil
        '
        Me.ShpFil.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ShpFil.Location = New System.Drawing.Point(35, 2)
        Me.ShpFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShpFil.Name = "ShpFil"
        Me.ShpFil.Size = New System.Drawing.Size(227, 42)
        Me.ShpFil.Text = " "
        '
        'FldFrm
        '
        Me.FldFrm.AutoSize = True
        Me.FldFrm.Controls.Add(Me.FldLyo)
        Me.FldFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldFrm.Location = New System.Drawing.Point(3, 156)
        Me.FldFrm.Name = "FldFrm"
        Me.FldFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.FldFrm.Size = New System.Drawing.Size(305, 102)
        Me.FldFrm.Text = "Fields"
        '
        'FldLyo
        '
        Me.FldLyo.AutoSize = True
        Me.FldLyo.ColumnCount = 2
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.Controls.Add(Me.DesLst, 1, 1)
        Me.FldLyo.Controls.Add(Me.Label1, 0, 1)
        Me.FldLyo.Controls.Add(Me.ParLab, 0, 0)
        Me.FldLyo.Controls.Add(Me.NamLst, 1, 0)
        Me.FldLyo.Controls.Add(Me.SitLbl, 0, 2)
        Me.FldLyo.Controls.Add(Me.SitLst, 1, 2)
        Me.FldLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLyo.Location = New System.Drawing.Point(6, 19)
        Me.FldLyo.Name = "FldLyo"
        Me.FldLyo.RowCount = 3
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FldLyo.Size = New System.Drawing.Size(293, 77)
        '
        'DesLst
        '
        Me.DesLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DesLst.FormattingEnabled = True
        Me.DesLst.Items.AddRange(New Object() {"<Auto>"})
        Me.DesLst.Location = New System.Drawing.Point(80, 27)
        Me.DesLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesLst.Name = "DesLst"
        Me.DesLst.Size = New System.Drawing.Size(210, 21)
        Me.DesLst.Sorted = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.Text = "Parcel Desc:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ParLab
        '
        Me.ParLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ParLab.AutoSize = True
        Me.ParLab.Location = New System.Drawing.Point(3, 6)
        Me.ParLab.Name = "ParLab"
        Me.ParLab.Size = New System.Drawing.Size(71, 13)
        Me.ParLab.Text = "Parcel Name:"
        Me.ParLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NamLst
        '
        Me.NamLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NamLst.FormattingEnabled = True
        Me.NamLst.Items.AddRange(New Object() {"<Auto>"})
        Me.NamLst.Location = New System.Drawing.Point(80, 2)
        Me.NamLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NamLst.Name = "NamLst"
        Me.NamLst.Size = New System.Drawing.Size(210, 21)
        Me.NamLst.Sorted = True
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.WinFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ExtFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.FldFrm, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(311, 513)
        '
        'ExtFrm
        '
        Me.ExtFrm.AutoSize = True
        Me.ExtFrm.Controls.Add(Me.FldGrd)
        Me.ExtFrm.Controls.Add(Me.ClaBar)
        Me.ExtFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtFrm.Location = New System.Drawing.Point(3, 264)
        Me.ExtFrm.Name = "ExtFrm"
        Me.ExtFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ExtFrm.Size = New System.Drawing.Size(305, 204)
        Me.ExtFrm.Text = "Extended"
        '
        'FldGrd
        '
        Me.FldGrd.AllowUserToAddRows = False
        Me.FldGrd.AllowUserToDeleteRows = False
        Me.FldGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.FldGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldTog, Me.FldNam, Me.FldTyp, Me.FldLen, Me.FldDec})
        Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldGrd.Location = New System.Drawing.Point(6, 41)
        Me.FldGrd.Name = "FldGrd"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FldGrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.FldGrd.RowHeadersVisible = False
        Me.FldGrd.RowHeadersWidth = 24
        Me.FldGrd.Size = New System.Drawing.Size(293, 157)
        '
        'FldTog
        '
        Me.FldTog.HeaderText = "*"
        Me.FldTog.Name = "FldTog"
        Me.FldTog.Width = 17
        '
        'FldNam
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.FldNam.DefaultCellStyle = DataGridViewCellStyle2
        Me.FldNam.HeaderText = "Name"
        Me.FldNam.Name = "FldNam"
        Me.FldNam.ReadOnly = True
        Me.FldNam.Width = 60
        '
        'FldTyp
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.FldTyp.DefaultCellStyle = DataGridViewCellStyle3
        Me.FldTyp.HeaderText = "Type"
        Me.FldTyp.Name = "FldTyp"
        Me.FldTyp.ReadOnly = True
        Me.FldTyp.Width = 56
        '
        'FldLen
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldLen.DefaultCellStyle = DataGridViewCellStyle4
        Me.FldLen.HeaderText = "Len"
        Me.FldLen.Name = "FldLen"
        Me.FldLen.ReadOnly = True
        Me.FldLen.Width = 50
        '
        'FldDec
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldDec.DefaultCellStyle = DataGridViewCellStyle5
        Me.FldDec.HeaderText = "Dec"
        Me.FldDec.Name = "FldDec"
        Me.FldDec.ReadOnly = True
        Me.FldDec.Width = 52
        '
        'ClaBar
        '
        Me.ClaBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ClaBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FldAll, Me.FldNon, Me.FldInv})
        Me.ClaBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ClaBar.Location = New System.Drawing.Point(6, 16)
        Me.ClaBar.Name = "ClaBar"
        Me.ClaBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ClaBar.Size = New System.Drawing.Size(293, 25)
        '
        'FldAll
        '
        Me.FldAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldAll.Image = My.Resources.Resources.CHECK1_DK
        Me.FldAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldAll.Name = "FldAll"
        Me.FldAll.Size = New System.Drawing.Size(23, 22)
        Me.FldAll.Tag = "CHECK1"
        Me.FldAll.Text = "Check All"
        '
        'FldNon
        '
        Me.FldNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldNon.Image = My.Resources.Resources.CHECK0_DK
        Me.FldNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldNon.Name = "FldNon"
        Me.FldNon.Size = New System.Drawing.Size(23, 22)
        Me.FldNon.Tag = "CHECK0"
        Me.FldNon.Text = "Clear All"
        '
        'FldInv
        '
        Me.FldInv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldInv.Image = My.Resources.Resources.CHECK2_DK
        Me.FldInv.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldInv.Name = "FldInv"
        Me.FldInv.Size = New System.Drawing.Size(23, 22)
        Me.FldInv.Tag = "CHECK2"
        Me.FldInv.Text = "Invert"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(30, 474)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(251, 36)
        '
        'WinFrm
        '
        Me.WinFrm.AutoSize = True
        Me.WinFrm.Controls.Add(Me.WinLyo)
        Me.WinFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WinFrm.Location = New System.Drawing.Point(3, 80)
        Me.WinFrm.Name = "WinFrm"
        Me.WinFrm.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.WinFrm.Size = New System.Drawing.Size(305, 70)
        Me.WinFrm.Text = "Limit Window"
        '
        'WinLyo
        '
        Me.WinLyo.AutoSize = True
        Me.WinLyo.ColumnCount = 5
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.WinLyo.Controls.Add(Me.NorMin, 1, 0)
        Me.WinLyo.Controls.Add(Me.LblNmi, 0, 0)
        Me.WinLyo.Controls.Add(Me.WinPik, 4, 0)
        Me.WinLyo.Controls.Add(Me.NorMax, 3, 0)
        Me.WinLyo.Controls.Add(Me.LblNma, 2, 0)
        Me.WinLyo.Controls.Add(Me.LblEmi, 0, 1)
        Me.WinLyo.Controls.Add(Me.EasMin, 1, 1)
        Me.WinLyo.Controls.Add(Me.LblEma, 2, 1)
        Me.WinLyo.Controls.Add(Me.EasMax, 3, 1)
        Me.WinLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WinLyo.Location = New System.Drawing.Point(3, 16)
        Me.WinLyo.Name = "WinLyo"
        Me.WinLyo.RowCount = 2
        Me.WinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.WinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.WinLyo.Size = New System.Drawing.Size(299, 48)
        '
        'NorMin
        '
        Me.NorMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMin.BackColor = System.Drawing.SystemColors.Window
        Me.NorMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorMin.Location = New System.Drawing.Point(59, 2)
        Me.NorMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NorMin.MaxLength = 0
        Me.NorMin.Name = "NorMin"
        Me.NorMin.Size = New System.Drawing.Size(71, 20)
        Me.NorMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblNmi
        '
        Me.LblNmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNmi.AutoSize = True
        Me.LblNmi.Location = New System.Drawing.Point(0, 5)
        Me.LblNmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNmi.Name = "LblNmi"
        Me.LblNmi.Size = New System.Drawing.Size(56, 13)
        Me.LblNmi.Text = "North Min:"
        Me.LblNmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WinPik
        '
        Me.WinPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.WinPik.Location = New System.Drawing.Point(275, 2)
        Me.WinPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WinPik.Name = "WinPik"
        Me.WinLyo.SetRowSpan(Me.WinPik, 2)
        Me.WinPik.Size = New System.Drawing.Size(20, 44)
        Me.WinPik.Text = "<"
        '
        'NorMax
        '
        Me.NorMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMax.BackColor = System.Drawing.SystemColors.Window
        Me.NorMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorMax.Location = New System.Drawing.Point(198, 2)
        Me.NorMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NorMax.MaxLength = 0
        Me.NorMax.Name = "NorMax"
        Me.NorMax.Size = New System.Drawing.Size(71, 20)
        Me.NorMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblNma
        '
        Me.LblNma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNma.AutoSize = True
        Me.LblNma.Location = New System.Drawing.Point(136, 5)
        Me.LblNma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblNma.Name = "LblNma"
        Me.LblNma.Size = New System.Drawing.Size(59, 13)
        Me.LblNma.Text = "North Max:"
        Me.LblNma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEmi
        '
        Me.LblEmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblEmi.AutoSize = True
        Me.LblEmi.Location = New System.Drawing.Point(5, 29)
        Me.LblEmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblEmi.Name = "LblEmi"
        Me.LblEmi.Size = New System.Drawing.Size(51, 13)
        Me.LblEmi.Text = "East Min:"
        Me.LblEmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMin
        '
        Me.EasMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMin.BackColor = System.Drawing.SystemColors.Window
        Me.EasMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasMin.Location = New System.Drawing.Point(59, 26)
        Me.EasMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.EasMin.MaxLength = 0
        Me.EasMin.Name = "EasMin"
        Me.EasMin.Size = New System.Drawing.Size(71, 20)
        Me.EasMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblEma
        '
        Me.LblEma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblEma.AutoSize = True
        Me.LblEma.Location = New System.Drawing.Point(141, 29)
        Me.LblEma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblEma.Name = "LblEma"
        Me.LblEma.Size = New System.Drawing.Size(54, 13)
        Me.LblEma.Text = "East Max:"
        Me.LblEma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMax
        '
        Me.EasMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMax.BackColor = System.Drawing.SystemColors.Window
        Me.EasMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasMax.Location = New System.Drawing.Point(198, 26)
        Me.EasMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.EasMax.MaxLength = 0
        Me.EasMax.Name = "EasMax"
        Me.EasMax.Size = New System.Drawing.Size(71, 20)
        Me.EasMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ParShapeRead
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(317, 519)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(325, 550)
        Me.Name = "ParShapeRead"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Shapefile Read"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.ShpLyo.ResumeLayout(False)
        Me.ShpLyo.PerformLayout()
        Me.FldFrm.ResumeLayout(False)
        Me.FldFrm.PerformLayout()
        Me.FldLyo.ResumeLayout(False)
        Me.FldLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ExtFrm.ResumeLayout(False)
        Me.ExtFrm.PerformLayout()
        Me.ClaBar.ResumeLayout(False)
        Me.ClaBar.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.WinFrm.ResumeLayout(False)
        Me.WinFrm.PerformLayout()
        Me.WinLyo.ResumeLayout(False)
        Me.WinLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents SitLst As ComboBox
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents PrmFrm As GroupBox
    Public WithEvents ShpSel As Button
    Friend WithEvents ShpLyo As TableLayoutPanel
    Public WithEvents FldFrm As GroupBox
    Friend WithEvents FldLyo As TableLayoutPanel
    Public WithEvents ParLab As Label
    Friend WithEvents NamLst As ComboBox
    Friend WithEvents ShpFil As Label
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents SitLbl As Label
    Public WithEvents ExtFrm As GroupBox
    Friend WithEvents FldGrd As DataGridView
    Public WithEvents ShpLab As Label
    Friend WithEvents FldTog As DataGridViewCheckBoxColumn
    Friend WithEvents FldNam As DataGridViewTextBoxColumn
    Friend WithEvents FldTyp As DataGridViewTextBoxColumn
    Friend WithEvents FldLen As DataGridViewTextBoxColumn
    Friend WithEvents FldDec As DataGridViewTextBoxColumn
    Friend WithEvents ClaBar As ToolStrip
    Friend WithEvents FldAll As ToolStripButton
    Friend WithEvents FldNon As ToolStripButton
    Friend WithEvents FldInv As ToolStripButton
    Friend WithEvents DesLst As ComboBox
    Public WithEvents Label1 As Label
    Public WithEvents WinFrm As GroupBox
    Friend WithEvents WinLyo As TableLayoutPanel
    Public WithEvents NorMin As TextBox
    Public WithEvents LblNmi As Label
    Public WithEvents WinPik As Button
    Public WithEvents NorMax As TextBox
    Public WithEvents LblNma As Label
    Public WithEvents LblEmi As Label
    Public WithEvents EasMin As TextBox
    Public WithEvents LblEma As Label
    Public WithEvents EasMax As TextBox
End Class
