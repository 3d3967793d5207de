<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecSampleMulti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecSampleMulti))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.InfFrm = New System.Windows.Forms.GroupBox()
        Me.InfLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SurGrd = New System.Windows.Forms.DataGridView()
        Me._Status = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me._Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AliLb2 = New System.Windows.Forms.Label()
        Me.AliLb1 = New System.Windows.Forms.Label()
        Me.SecGrd = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerLst = New System.Windows.Forms.ComboBox()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.BotBar = New System.Windows.Forms.ToolStrip()
        Me.ResPrc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PagPor = New System.Windows.Forms.ToolStripButton()
        Me.PagLan = New System.Windows.Forms.ToolStripButton()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.DrwPnt = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.LftLbl = New System.Windows.Forms.ToolStripLabel()
        Me.LftMax = New System.Windows.Forms.ToolStripTextBox()
        Me.RgtLbl = New System.Windows.Forms.ToolStripLabel()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.RgtMax = New System.Windows.Forms.ToolStripTextBox()
        Me.IntLbl = New System.Windows.Forms.ToolStripLabel()
        Me.IntVal = New System.Windows.Forms.ToolStripTextBox()
        Me.Sep = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.InfFrm.SuspendLayout()
        Me.InfLyo.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.BotBar.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'InfFrm
        '
        Me.InfFrm.Controls.Add(Me.InfLyo)
        Me.InfFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InfFrm.Location = New System.Drawing.Point(0, 3)
        Me.InfFrm.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.InfFrm.Name = "InfFrm"
        Me.InfFrm.Size = New System.Drawing.Size(170, 549)
        Me.InfFrm.TabIndex = 0
        Me.InfFrm.TabStop = False
        Me.InfFrm.Text = "Alignment && Parameters"
        '
        'InfLyo
        '
        Me.InfLyo.ColumnCount = 2
        Me.InfLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InfLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InfLyo.Controls.Add(Me.AliLst, 1, 0)
        Me.InfLyo.Controls.Add(Me.AliPik, 0, 0)
        Me.InfLyo.Controls.Add(Me.Label1, 0, 5)
        Me.InfLyo.Controls.Add(Me.SurGrd, 1, 6)
        Me.InfLyo.Controls.Add(Me.AliLb2, 0, 3)
        Me.InfLyo.Controls.Add(Me.AliLb1, 0, 1)
        Me.InfLyo.Controls.Add(Me.SecGrd, 1, 4)
        Me.InfLyo.Controls.Add(Me.SerLst, 1, 2)
        Me.InfLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InfLyo.Location = New System.Drawing.Point(3, 16)
        Me.InfLyo.Name = "InfLyo"
        Me.InfLyo.RowCount = 7
        Me.InfLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InfLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InfLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InfLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InfLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.InfLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InfLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.InfLyo.Size = New System.Drawing.Size(164, 530)
        Me.InfLyo.TabIndex = 1
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(29, 3)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(132, 21)
        Me.AliLst.Sorted = True
        Me.AliLst.TabIndex = 5
        '
        'AliPik
        '
        Me.AliPik.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliPik.Image = Global.MapWorks.My.Resources.Resources.PICKOBJ_DK
        Me.AliPik.Location = New System.Drawing.Point(3, 3)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(20, 21)
        Me.AliPik.TabIndex = 2
        Me.AliPik.Tag = "PICKOBJ"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.InfLyo.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(0, 298)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Surface Names:"
        '
        'SurGrd
        '
        Me.SurGrd.AllowUserToAddRows = False
        Me.SurGrd.AllowUserToDeleteRows = False
        Me.SurGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SurGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.SurGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SurGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me._Status, Me._Name})
        Me.SurGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurGrd.Location = New System.Drawing.Point(29, 314)
        Me.SurGrd.MultiSelect = False
        Me.SurGrd.Name = "SurGrd"
        Me.SurGrd.RowHeadersVisible = False
        Me.SurGrd.RowTemplate.Height = 18
        Me.SurGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SurGrd.Size = New System.Drawing.Size(132, 213)
        Me.SurGrd.TabIndex = 0
        '
        '_Status
        '
        Me._Status.HeaderText = "*"
        Me._Status.Name = "_Status"
        Me._Status.Width = 17
        '
        '_Name
        '
        Me._Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me._Name.HeaderText = "Name"
        Me._Name.Name = "_Name"
        Me._Name.ReadOnly = True
        '
        'AliLb2
        '
        Me.AliLb2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AliLb2.AutoSize = True
        Me.InfLyo.SetColumnSpan(Me.AliLb2, 2)
        Me.AliLb2.Location = New System.Drawing.Point(0, 67)
        Me.AliLb2.Margin = New System.Windows.Forms.Padding(0)
        Me.AliLb2.Name = "AliLb2"
        Me.AliLb2.Size = New System.Drawing.Size(82, 13)
        Me.AliLb2.TabIndex = 3
        Me.AliLb2.Text = "Section Names:"
        '
        'AliLb1
        '
        Me.AliLb1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AliLb1.AutoSize = True
        Me.InfLyo.SetColumnSpan(Me.AliLb1, 2)
        Me.AliLb1.Location = New System.Drawing.Point(0, 27)
        Me.AliLb1.Margin = New System.Windows.Forms.Padding(0)
        Me.AliLb1.Name = "AliLb1"
        Me.AliLb1.Size = New System.Drawing.Size(78, 13)
        Me.AliLb1.TabIndex = 3
        Me.AliLb1.Text = "Section Series:"
        '
        'SecGrd
        '
        Me.SecGrd.AllowUserToAddRows = False
        Me.SecGrd.AllowUserToDeleteRows = False
        Me.SecGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SecGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.SecGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SecGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1})
        Me.SecGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecGrd.Location = New System.Drawing.Point(29, 83)
        Me.SecGrd.MultiSelect = False
        Me.SecGrd.Name = "SecGrd"
        Me.SecGrd.RowHeadersVisible = False
        Me.SecGrd.RowTemplate.Height = 18
        Me.SecGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SecGrd.Size = New System.Drawing.Size(132, 212)
        Me.SecGrd.TabIndex = 2
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "*"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 17
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'SerLst
        '
        Me.SerLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SerLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SerLst.FormattingEnabled = True
        Me.SerLst.Location = New System.Drawing.Point(29, 43)
        Me.SerLst.Name = "SerLst"
        Me.SerLst.Size = New System.Drawing.Size(132, 21)
        Me.SerLst.Sorted = True
        Me.SerLst.TabIndex = 3
        '
        'ResFrm
        '
        Me.ResFrm.Controls.Add(Me.ResGrd)
        Me.ResFrm.Controls.Add(Me.BotBar)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Location = New System.Drawing.Point(173, 3)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(4, 3, 6, 6)
        Me.ResFrm.Size = New System.Drawing.Size(596, 546)
        Me.ResFrm.TabIndex = 1
        Me.ResFrm.TabStop = False
        Me.ResFrm.Text = "Results"
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ResGrd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle5
        Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResGrd.Location = New System.Drawing.Point(4, 41)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersWidth = 24
        Me.ResGrd.RowTemplate.Height = 18
        Me.ResGrd.Size = New System.Drawing.Size(586, 499)
        Me.ResGrd.TabIndex = 0
        '
        'BotBar
        '
        Me.BotBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BotBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResPrc, Me.ToolStripSeparator1, Me.PagPor, Me.PagLan, Me.SepThr, Me.DrwPnt, Me.SepOne, Me.LftLbl, Me.LftMax, Me.RgtLbl, Me.ShoHlp, Me.RgtMax, Me.IntLbl, Me.IntVal, Me.Sep, Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.BotBar.Location = New System.Drawing.Point(4, 16)
        Me.BotBar.Name = "BotBar"
        Me.BotBar.Padding = New System.Windows.Forms.Padding(0)
        Me.BotBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BotBar.Size = New System.Drawing.Size(586, 25)
        Me.BotBar.TabIndex = 1
        '
        'ResPrc
        '
        Me.ResPrc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResPrc.Enabled = False
        Me.ResPrc.Image = Global.MapWorks.My.Resources.Resources.COG_DK
        Me.ResPrc.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ResPrc.Name = "ResPrc"
        Me.ResPrc.Size = New System.Drawing.Size(23, 22)
        Me.ResPrc.Tag = "COG"
        Me.ResPrc.Text = "Process Grid"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'PagPor
        '
        Me.PagPor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PagPor.Image = Global.MapWorks.My.Resources.Resources.PAGEPORT_DK
        Me.PagPor.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PagPor.Name = "PagPor"
        Me.PagPor.Size = New System.Drawing.Size(23, 22)
        Me.PagPor.Tag = "PAGEPORT"
        Me.PagPor.Text = "Page Portrait"
        '
        'PagLan
        '
        Me.PagLan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PagLan.Image = Global.MapWorks.My.Resources.Resources.PAGELAND_DK
        Me.PagLan.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PagLan.Name = "PagLan"
        Me.PagLan.Size = New System.Drawing.Size(23, 22)
        Me.PagLan.Tag = "PAGELAND"
        Me.PagLan.Text = "Page Landscape"
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(6, 25)
        '
        'DrwPnt
        '
        Me.DrwPnt.CheckOnClick = True
        Me.DrwPnt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DrwPnt.Image = Global.MapWorks.My.Resources.Resources.POINT_DK
        Me.DrwPnt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DrwPnt.Name = "DrwPnt"
        Me.DrwPnt.Size = New System.Drawing.Size(23, 22)
        Me.DrwPnt.Tag = "POINT"
        Me.DrwPnt.Text = "Draw Points"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 25)
        '
        'LftLbl
        '
        Me.LftLbl.Name = "LftLbl"
        Me.LftLbl.Size = New System.Drawing.Size(30, 22)
        Me.LftLbl.Text = "Left:"
        '
        'LftMax
        '
        Me.LftMax.AutoSize = False
        Me.LftMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LftMax.Name = "LftMax"
        Me.LftMax.Size = New System.Drawing.Size(39, 23)
        Me.LftMax.Text = "50.0"
        Me.LftMax.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RgtLbl
        '
        Me.RgtLbl.Name = "RgtLbl"
        Me.RgtLbl.Size = New System.Drawing.Size(38, 22)
        Me.RgtLbl.Text = "Right:"
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 22)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Show Help"
        '
        'RgtMax
        '
        Me.RgtMax.AutoSize = False
        Me.RgtMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RgtMax.Name = "RgtMax"
        Me.RgtMax.Size = New System.Drawing.Size(39, 23)
        Me.RgtMax.Text = "50.0"
        Me.RgtMax.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IntLbl
        '
        Me.IntLbl.Name = "IntLbl"
        Me.IntLbl.Size = New System.Drawing.Size(49, 22)
        Me.IntLbl.Text = "Interval:"
        '
        'IntVal
        '
        Me.IntVal.AutoSize = False
        Me.IntVal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntVal.Name = "IntVal"
        Me.IntVal.Size = New System.Drawing.Size(39, 23)
        Me.IntVal.Text = "50.0"
        Me.IntVal.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sep
        '
        Me.Sep.Name = "Sep"
        Me.Sep.Size = New System.Drawing.Size(6, 25)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 22)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 22)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save File"
        '
        'TbrPrt
        '
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(23, 22)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Display in Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(23, 22)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Export to Table"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(23, 22)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Export to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 22)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Export to Word"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ResFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.InfFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(6, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 1
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(772, 552)
        Me.FrmLyo.TabIndex = 1
        '
        'SecSampleMulti
        '
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(740, 400)
        Me.Name = "SecSampleMulti"
        Me.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Sample Multiple"
        Me.InfFrm.ResumeLayout(False)
        Me.InfLyo.ResumeLayout(False)
        Me.InfLyo.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.ResFrm.PerformLayout()
        Me.BotBar.ResumeLayout(False)
        Me.BotBar.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents InfFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ResFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
    Friend WithEvents BotBar As System.Windows.Forms.ToolStrip
    Friend WithEvents RgtLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SepThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LftLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LftMax As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents SurGrd As System.Windows.Forms.DataGridView
    Friend WithEvents _Status As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents _Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents DrwPnt As System.Windows.Forms.ToolStripButton
    Friend WithEvents PagPor As System.Windows.Forms.ToolStripButton
    Friend WithEvents PagLan As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SecGrd As System.Windows.Forms.DataGridView
    Friend WithEvents InfLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AliLb2 As System.Windows.Forms.Label
    Friend WithEvents AliLb1 As System.Windows.Forms.Label
    Friend WithEvents SerLst As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IntLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents RgtMax As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents IntVal As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ResPrc As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents AliPik As System.Windows.Forms.Button
End Class
