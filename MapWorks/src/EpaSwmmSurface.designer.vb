<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EpaSwmmSurface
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.BlkFrm = New System.Windows.Forms.GroupBox()
        Me.BlkLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RepSel = New System.Windows.Forms.Button()
        Me.RepFil = New System.Windows.Forms.TextBox()
        Me.RepLbl = New System.Windows.Forms.Label()
        Me.InpLbl = New System.Windows.Forms.Label()
        Me.InpSel = New System.Windows.Forms.Button()
        Me.InpFil = New System.Windows.Forms.TextBox()
        Me.PntGrd = New System.Windows.Forms.DataGridView()
        Me.PntNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EasCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ElvCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecLst = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.WrkBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.LabBar = New System.Windows.Forms.Label()
        Me.VueLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.RulTop = New System.Windows.Forms.Label()
        Me.RawTxt = New System.Windows.Forms.TextBox()
        Me.RulBot = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BegLbl = New System.Windows.Forms.Label()
        Me.BegTxt = New System.Windows.Forms.TextBox()
        Me.LenLbl = New System.Windows.Forms.Label()
        Me.LenTxt = New System.Windows.Forms.TextBox()
        Me.CalElv = New System.Windows.Forms.Button()
        Me.SurNam = New System.Windows.Forms.TextBox()
        Me.GenPts = New System.Windows.Forms.CheckBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GenSur = New System.Windows.Forms.CheckBox()
        Me.PntGrp = New System.Windows.Forms.TextBox()
        Me.BlkFrm.SuspendLayout()
        Me.BlkLyo.SuspendLayout()
        Me.WrkBar.SuspendLayout()
        Me.VueLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(62, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(53, 26)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.BackColor = System.Drawing.SystemColors.Control
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(53, 26)
        Me.Accept.Text = "OK"
        '
        'BlkFrm
        '
        Me.BlkFrm.AutoSize = True
        Me.BlkFrm.BackColor = System.Drawing.SystemColors.Control
        Me.BlkFrm.Controls.Add(Me.BlkLyo)
        Me.BlkFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlkFrm.Location = New System.Drawing.Point(3, 3)
        Me.BlkFrm.Name = "BlkFrm"
        Me.BlkFrm.Size = New System.Drawing.Size(922, 508)
        Me.BlkFrm.Text = "Parameters"
        '
        'BlkLyo
        '
        Me.BlkLyo.AutoSize = True
        Me.BlkLyo.ColumnCount = 8
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.Controls.Add(Me.PntGrp, 1, 7)
        Me.BlkLyo.Controls.Add(Me.Label1, 0, 3)
        Me.BlkLyo.Controls.Add(Me.RepSel, 7, 1)
        Me.BlkLyo.Controls.Add(Me.RepFil, 1, 1)
        Me.BlkLyo.Controls.Add(Me.RepLbl, 0, 1)
        Me.BlkLyo.Controls.Add(Me.InpLbl, 0, 0)
        Me.BlkLyo.Controls.Add(Me.InpSel, 7, 0)
        Me.BlkLyo.Controls.Add(Me.InpFil, 1, 0)
        Me.BlkLyo.Controls.Add(Me.PntGrd, 1, 5)
        Me.BlkLyo.Controls.Add(Me.SecLst, 1, 2)
        Me.BlkLyo.Controls.Add(Me.Label3, 0, 2)
        Me.BlkLyo.Controls.Add(Me.WrkBar, 7, 5)
        Me.BlkLyo.Controls.Add(Me.LabBar, 1, 4)
        Me.BlkLyo.Controls.Add(Me.VueLyo, 1, 3)
        Me.BlkLyo.Controls.Add(Me.Label5, 0, 5)
        Me.BlkLyo.Controls.Add(Me.BegLbl, 2, 2)
        Me.BlkLyo.Controls.Add(Me.BegTxt, 3, 2)
        Me.BlkLyo.Controls.Add(Me.LenLbl, 4, 2)
        Me.BlkLyo.Controls.Add(Me.LenTxt, 5, 2)
        Me.BlkLyo.Controls.Add(Me.CalElv, 6, 2)
        Me.BlkLyo.Controls.Add(Me.SurNam, 1, 6)
        Me.BlkLyo.Controls.Add(Me.GenSur, 0, 6)
        Me.BlkLyo.Controls.Add(Me.GenPts, 0, 7)
        Me.BlkLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlkLyo.Location = New System.Drawing.Point(3, 16)
        Me.BlkLyo.Name = "BlkLyo"
        Me.BlkLyo.RowCount = 8
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BlkLyo.Size = New System.Drawing.Size(916, 489)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(8, 87)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.Text = "Report Contents:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RepSel
        '
        Me.RepSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RepSel.BackColor = System.Drawing.SystemColors.Control
        Me.RepSel.Location = New System.Drawing.Point(892, 28)
        Me.RepSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.RepSel.Name = "RepSel"
        Me.RepSel.Size = New System.Drawing.Size(21, 21)
        Me.RepSel.Text = "..."
        Me.TooTip.SetToolTip(Me.RepSel, "Select Source File")
        '
        'RepFil
        '
        Me.RepFil.AcceptsReturn = True
        Me.RepFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RepFil.BackColor = System.Drawing.SystemColors.Control
        Me.BlkLyo.SetColumnSpan(Me.RepFil, 6)
        Me.RepFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RepFil.Location = New System.Drawing.Point(101, 29)
        Me.RepFil.MaxLength = 0
        Me.RepFil.Name = "RepFil"
        Me.RepFil.ReadOnly = True
        Me.RepFil.Size = New System.Drawing.Size(785, 20)
        '
        'RepLbl
        '
        Me.RepLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RepLbl.AutoSize = True
        Me.RepLbl.BackColor = System.Drawing.SystemColors.Control
        Me.RepLbl.Location = New System.Drawing.Point(3, 32)
        Me.RepLbl.Name = "RepLbl"
        Me.RepLbl.Size = New System.Drawing.Size(92, 13)
        Me.RepLbl.Text = "Report File Name:"
        Me.RepLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InpLbl
        '
        Me.InpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.InpLbl.AutoSize = True
        Me.InpLbl.BackColor = System.Drawing.SystemColors.Control
        Me.InpLbl.Location = New System.Drawing.Point(11, 6)
        Me.InpLbl.Name = "InpLbl"
        Me.InpLbl.Size = New System.Drawing.Size(84, 13)
        Me.InpLbl.Text = "Input File Name:"
        Me.InpLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InpSel
        '
        Me.InpSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.InpSel.BackColor = System.Drawing.SystemColors.Control
        Me.InpSel.Location = New System.Drawing.Point(892, 2)
        Me.InpSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.InpSel.Name = "InpSel"
        Me.InpSel.Size = New System.Drawing.Size(21, 21)
        Me.InpSel.Text = "..."
        Me.TooTip.SetToolTip(Me.InpSel, "Select Source File")
        '
        'InpFil
        '
        Me.InpFil.AcceptsReturn = True
        Me.InpFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InpFil.BackColor = System.Drawing.SystemColors.Control
        Me.BlkLyo.SetColumnSpan(Me.InpFil, 6)
        Me.InpFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InpFil.Location = New System.Drawing.Point(101, 3)
        Me.InpFil.MaxLength = 0
        Me.InpFil.Name = "InpFil"
        Me.InpFil.ReadOnly = True
        Me.InpFil.Size = New System.Drawing.Size(785, 20)
        '
        'PntGrd
        '
        Me.PntGrd.AllowUserToAddRows = False
        Me.PntGrd.AllowUserToDeleteRows = False
        Me.PntGrd.AllowUserToResizeRows = False
        Me.PntGrd.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PntGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PntGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PntGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntNam, Me.NorCol, Me.EasCol, Me.ElvCol})
        Me.BlkLyo.SetColumnSpan(Me.PntGrd, 6)
        Me.PntGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntGrd.Location = New System.Drawing.Point(101, 285)
        Me.PntGrd.Name = "PntGrd"
        Me.PntGrd.RowHeadersWidth = 66
        Me.PntGrd.Size = New System.Drawing.Size(785, 149)
        '
        'PntNam
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PntNam.DefaultCellStyle = DataGridViewCellStyle2
        Me.PntNam.HeaderText = "Point"
        Me.PntNam.Name = "PntNam"
        Me.PntNam.ReadOnly = True
        '
        'NorCol
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.NorCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.NorCol.HeaderText = "Northing"
        Me.NorCol.Name = "NorCol"
        Me.NorCol.ReadOnly = True
        '
        'EasCol
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.EasCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.EasCol.HeaderText = "Easting"
        Me.EasCol.Name = "EasCol"
        Me.EasCol.ReadOnly = True
        '
        'ElvCol
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ElvCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.ElvCol.HeaderText = "Elevation"
        Me.ElvCol.Name = "ElvCol"
        Me.ElvCol.ReadOnly = True
        '
        'SecLst
        '
        Me.SecLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecLst.BackColor = System.Drawing.SystemColors.Window
        Me.SecLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SecLst.Location = New System.Drawing.Point(101, 56)
        Me.SecLst.Name = "SecLst"
        Me.SecLst.Size = New System.Drawing.Size(250, 21)
        Me.SecLst.Sorted = True
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(14, 60)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.Text = "Report Section:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WrkBar
        '
        Me.WrkBar.Dock = System.Windows.Forms.DockStyle.None
        Me.WrkBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.WrkBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.SepOne, Me.TbrBro, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.WrkBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.WrkBar.Location = New System.Drawing.Point(889, 282)
        Me.WrkBar.Name = "WrkBar"
        Me.WrkBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.WrkBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.WrkBar.Size = New System.Drawing.Size(23, 149)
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
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(22, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(22, 6)
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(22, 20)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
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
        'LabBar
        '
        Me.LabBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BlkLyo.SetColumnSpan(Me.LabBar, 6)
        Me.LabBar.Location = New System.Drawing.Point(101, 276)
        Me.LabBar.Name = "LabBar"
        Me.LabBar.Size = New System.Drawing.Size(785, 6)
        '
        'VueLyo
        '
        Me.VueLyo.ColumnCount = 1
        Me.BlkLyo.SetColumnSpan(Me.VueLyo, 6)
        Me.VueLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.VueLyo.Controls.Add(Me.RulTop, 0, 0)
        Me.VueLyo.Controls.Add(Me.RawTxt, 0, 2)
        Me.VueLyo.Controls.Add(Me.RulBot, 0, 1)
        Me.VueLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VueLyo.Location = New System.Drawing.Point(101, 84)
        Me.VueLyo.Name = "VueLyo"
        Me.VueLyo.RowCount = 3
        Me.VueLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.VueLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.VueLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.VueLyo.Size = New System.Drawing.Size(785, 189)
        '
        'RulTop
        '
        Me.RulTop.AutoSize = True
        Me.RulTop.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulTop.Location = New System.Drawing.Point(3, 0)
        Me.RulTop.Name = "RulTop"
        Me.RulTop.Size = New System.Drawing.Size(707, 14)
        Me.RulTop.Text = "         1         2         3         4         5         6         7         8   " & _
            "      9         0"
        '
        'RawTxt
        '
        Me.RawTxt.AcceptsReturn = True
        Me.RawTxt.BackColor = System.Drawing.SystemColors.Window
        Me.RawTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RawTxt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RawTxt.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RawTxt.Location = New System.Drawing.Point(3, 31)
        Me.RawTxt.MaxLength = 0
        Me.RawTxt.Multiline = True
        Me.RawTxt.Name = "RawTxt"
        Me.RawTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RawTxt.Size = New System.Drawing.Size(779, 155)
        Me.RawTxt.WordWrap = False
        '
        'RulBot
        '
        Me.RulBot.AutoSize = True
        Me.RulBot.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulBot.Location = New System.Drawing.Point(3, 14)
        Me.RulBot.Name = "RulBot"
        Me.RulBot.Size = New System.Drawing.Size(777, 14)
        Me.RulBot.Text = "1234567890123456789012345678901234567890123456789012345678901234567890123456789012" & _
            "3456789012345678901234567890"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(16, 288)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.Text = "Point Contents:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegLbl
        '
        Me.BegLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BegLbl.AutoSize = True
        Me.BegLbl.BackColor = System.Drawing.SystemColors.Control
        Me.BegLbl.Location = New System.Drawing.Point(357, 60)
        Me.BegLbl.Name = "BegLbl"
        Me.BegLbl.Size = New System.Drawing.Size(37, 13)
        Me.BegLbl.Text = "Begin:"
        Me.BegLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegTxt
        '
        Me.BegTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegTxt.Location = New System.Drawing.Point(400, 56)
        Me.BegTxt.Name = "BegTxt"
        Me.BegTxt.Size = New System.Drawing.Size(66, 20)
        Me.BegTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LenLbl
        '
        Me.LenLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LenLbl.AutoSize = True
        Me.LenLbl.BackColor = System.Drawing.SystemColors.Control
        Me.LenLbl.Location = New System.Drawing.Point(472, 60)
        Me.LenLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.LenLbl.Name = "LenLbl"
        Me.LenLbl.Size = New System.Drawing.Size(43, 13)
        Me.LenLbl.Text = "Length:"
        Me.LenLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LenTxt
        '
        Me.LenTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LenTxt.Location = New System.Drawing.Point(521, 56)
        Me.LenTxt.Name = "LenTxt"
        Me.LenTxt.Size = New System.Drawing.Size(66, 20)
        Me.LenTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CalElv
        '
        Me.CalElv.AutoSize = True
        Me.CalElv.Location = New System.Drawing.Point(593, 55)
        Me.CalElv.Name = "CalElv"
        Me.CalElv.Size = New System.Drawing.Size(55, 23)
        Me.CalElv.Text = "Process"
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.Location = New System.Drawing.Point(101, 440)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(250, 20)
        '
        'GenPts
        '
        Me.GenPts.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GenPts.AutoSize = True
        Me.GenPts.Location = New System.Drawing.Point(19, 467)
        Me.GenPts.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.GenPts.Name = "GenPts"
        Me.GenPts.Size = New System.Drawing.Size(79, 17)
        Me.GenPts.Text = "Plot Points:"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Location = New System.Drawing.Point(121, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(53, 26)
        Me.ShoHlp.Text = "Help"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BlkFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(928, 549)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(375, 517)
        Me.BtnLyo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(177, 32)
        '
        'GenSur
        '
        Me.GenSur.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GenSur.AutoSize = True
        Me.GenSur.Location = New System.Drawing.Point(32, 441)
        Me.GenSur.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.GenSur.Name = "GenSur"
        Me.GenSur.Size = New System.Drawing.Size(66, 17)
        Me.GenSur.Text = "Surface:"
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.Location = New System.Drawing.Point(101, 466)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(250, 20)
        '
        'EpaSwmmSurface
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(934, 555)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(360, 400)
        Me.Name = "EpaSwmmSurface"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EPA SWMM Surface"
        Me.BlkFrm.ResumeLayout(False)
        Me.BlkFrm.PerformLayout()
        Me.BlkLyo.ResumeLayout(False)
        Me.BlkLyo.PerformLayout()
        Me.WrkBar.ResumeLayout(False)
        Me.WrkBar.PerformLayout()
        Me.VueLyo.ResumeLayout(False)
        Me.VueLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Cancel As Button
    Public WithEvents Accept As Button
    Public WithEvents BlkFrm As GroupBox
    Public WithEvents InpLbl As Label
    Public WithEvents InpFil As TextBox
    Public WithEvents InpSel As Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents BlkLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Public WithEvents RepLbl As System.Windows.Forms.Label
    Friend WithEvents WrkBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents PntGrd As System.Windows.Forms.DataGridView
    Public WithEvents SecLst As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabBar As System.Windows.Forms.Label
    Public WithEvents LenLbl As System.Windows.Forms.Label
    Public WithEvents BegLbl As System.Windows.Forms.Label
    Friend WithEvents BegTxt As System.Windows.Forms.TextBox
    Friend WithEvents LenTxt As System.Windows.Forms.TextBox
    Public WithEvents RepFil As System.Windows.Forms.TextBox
    Public WithEvents RepSel As System.Windows.Forms.Button
    Friend WithEvents VueLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents RulTop As System.Windows.Forms.Label
    Public WithEvents RawTxt As System.Windows.Forms.TextBox
    Public WithEvents RulBot As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CalElv As System.Windows.Forms.Button
    Friend WithEvents SurNam As System.Windows.Forms.TextBox
    Friend WithEvents PntNam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EasCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElvCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GenPts As System.Windows.Forms.CheckBox
    Friend WithEvents GenSur As System.Windows.Forms.CheckBox
    Friend WithEvents PntGrp As System.Windows.Forms.TextBox

End Class
