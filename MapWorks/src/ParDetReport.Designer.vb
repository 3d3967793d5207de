<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParDetReport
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParDetReport))
        Me.VerSpl = New System.Windows.Forms.SplitContainer()
        Me.HorSpl = New System.Windows.Forms.SplitContainer()
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TolVal = New System.Windows.Forms.NumericUpDown()
        Me.TolLbl = New System.Windows.Forms.Label()
        Me.AliLbl = New System.Windows.Forms.Label()
        Me.ParLst = New System.Windows.Forms.ListBox()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.FldLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FldGrd = New System.Windows.Forms.DataGridView()
        Me.FldKey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FldHdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldBar = New System.Windows.Forms.ToolStrip()
        Me.FldTop = New System.Windows.Forms.ToolStripButton()
        Me.FldUpp = New System.Windows.Forms.ToolStripButton()
        Me.FldDnn = New System.Windows.Forms.ToolStripButton()
        Me.FldBot = New System.Windows.Forms.ToolStripButton()
        Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TopOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrMtx = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.HtmBdr = New System.Windows.Forms.ToolStripButton()
        Me.HtmFnt = New System.Windows.Forms.ToolStripComboBox()
        Me.HtmSiz = New System.Windows.Forms.ToolStripComboBox()
        Me.HtmPad = New System.Windows.Forms.ToolStripComboBox()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.NumDec = New System.Windows.Forms.ToolStripComboBox()
        Me.UseCom = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.WebPan = New System.Windows.Forms.Panel()
        Me.WebWin = New System.Windows.Forms.WebBrowser()
        Me.VerSpl.Panel1.SuspendLayout()
        Me.VerSpl.Panel2.SuspendLayout()
        Me.VerSpl.SuspendLayout()
        Me.HorSpl.Panel1.SuspendLayout()
        Me.HorSpl.Panel2.SuspendLayout()
        Me.HorSpl.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.FldLyo.SuspendLayout()
        Me.FldBar.SuspendLayout()
        Me.RgtLyo.SuspendLayout()
        Me.TopBar.SuspendLayout()
        Me.WebPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'VerSpl
        '
        Me.VerSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VerSpl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.VerSpl.Location = New System.Drawing.Point(3, 0)
        Me.VerSpl.Name = "VerSpl"
        '
        'VerSpl.Panel1
        '
        Me.VerSpl.Panel1.Controls.Add(Me.HorSpl)
        '
        'VerSpl.Panel2
        '
        Me.VerSpl.Panel2.Controls.Add(Me.RgtLyo)
        Me.VerSpl.Panel2.Padding = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.VerSpl.Size = New System.Drawing.Size(832, 616)
        Me.VerSpl.SplitterDistance = 188
        '
        'HorSpl
        '
        Me.HorSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HorSpl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.HorSpl.Location = New System.Drawing.Point(0, 0)
        Me.HorSpl.Name = "HorSpl"
        Me.HorSpl.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'HorSpl.Panel1
        '
        Me.HorSpl.Panel1.Controls.Add(Me.LftLyo)
        '
        'HorSpl.Panel2
        '
        Me.HorSpl.Panel2.Controls.Add(Me.FldLyo)
        Me.HorSpl.Size = New System.Drawing.Size(188, 616)
        Me.HorSpl.SplitterDistance = 330
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 2
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Controls.Add(Me.TolVal, 1, 2)
        Me.LftLyo.Controls.Add(Me.TolLbl, 0, 2)
        Me.LftLyo.Controls.Add(Me.AliLbl, 0, 1)
        Me.LftLyo.Controls.Add(Me.ParLst, 0, 3)
        Me.LftLyo.Controls.Add(Me.AliLst, 1, 1)
        Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftLyo.Location = New System.Drawing.Point(0, 0)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 4
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LftLyo.Size = New System.Drawing.Size(188, 330)
        '
        'TolVal
        '
        Me.TolVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TolVal.Increment = New Decimal(New Integer() {50, 0, 0, 65536})
        Me.TolVal.Location = New System.Drawing.Point(64, 57)
        Me.TolVal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TolVal.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.TolVal.Name = "TolVal"
        Me.TolVal.Size = New System.Drawing.Size(121, 20)
        Me.TolVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TolLbl
        '
        Me.TolLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TolLbl.AutoSize = True
        Me.TolLbl.Location = New System.Drawing.Point(3, 60)
        Me.TolLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TolLbl.Name = "TolLbl"
        Me.TolLbl.Size = New System.Drawing.Size(58, 13)
        Me.TolLbl.Text = "Tolerance:"
        Me.TolLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLbl
        '
        Me.AliLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLbl.AutoSize = True
        Me.AliLbl.Location = New System.Drawing.Point(5, 36)
        Me.AliLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.AliLbl.Name = "AliLbl"
        Me.AliLbl.Size = New System.Drawing.Size(56, 13)
        Me.AliLbl.Text = "Alignment:"
        Me.AliLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ParLst
        '
        Me.LftLyo.SetColumnSpan(Me.ParLst, 2)
        Me.ParLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLst.FormattingEnabled = True
        Me.ParLst.Location = New System.Drawing.Point(3, 82)
        Me.ParLst.Name = "ParLst"
        Me.ParLst.Size = New System.Drawing.Size(182, 245)
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(64, 32)
        Me.AliLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(121, 21)
        '
        'FldLyo
        '
        Me.FldLyo.ColumnCount = 1
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.Controls.Add(Me.FldGrd, 0, 1)
        Me.FldLyo.Controls.Add(Me.FldBar, 0, 0)
        Me.FldLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLyo.Location = New System.Drawing.Point(0, 0)
        Me.FldLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.FldLyo.Name = "FldLyo"
        Me.FldLyo.RowCount = 2
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.Size = New System.Drawing.Size(188, 282)
        '
        'FldGrd
        '
        Me.FldGrd.AllowUserToAddRows = False
        Me.FldGrd.AllowUserToDeleteRows = False
        Me.FldGrd.AllowUserToResizeRows = False
        Me.FldGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FldGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.FldGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FldGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldKey, Me.FldTog, Me.FldHdr})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FldGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldGrd.Location = New System.Drawing.Point(3, 28)
        Me.FldGrd.Name = "FldGrd"
        Me.FldGrd.RowHeadersVisible = False
        Me.FldGrd.RowTemplate.Height = 21
        Me.FldGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FldGrd.Size = New System.Drawing.Size(182, 251)
        '
        'FldKey
        '
        Me.FldKey.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldKey.DefaultCellStyle = DataGridViewCellStyle3
        Me.FldKey.HeaderText = "Field"
        Me.FldKey.Name = "FldKey"
        Me.FldKey.ReadOnly = True
        Me.FldKey.Width = 54
        '
        'FldTog
        '
        Me.FldTog.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FldTog.HeaderText = "*"
        Me.FldTog.Name = "FldTog"
        Me.FldTog.Width = 19
        '
        'FldHdr
        '
        Me.FldHdr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FldHdr.HeaderText = "Header"
        Me.FldHdr.Name = "FldHdr"
        '
        'FldBar
        '
        Me.FldBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FldBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FldTop, Me.FldUpp, Me.FldDnn, Me.FldBot})
        Me.FldBar.Location = New System.Drawing.Point(0, 0)
        Me.FldBar.Name = "FldBar"
        Me.FldBar.Padding = New System.Windows.Forms.Padding(0)
        Me.FldBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.FldBar.Size = New System.Drawing.Size(188, 25)
        '
        'FldTop
        '
        Me.FldTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldTop.Image = Global.MapWorks.My.Resources.Resources.ROWMOVTOP_DK
        Me.FldTop.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldTop.Name = "FldTop"
        Me.FldTop.Size = New System.Drawing.Size(23, 22)
        Me.FldTop.Tag = "ROWMOVTOP"
        Me.FldTop.Text = "Move to Top"
        '
        'FldUpp
        '
        Me.FldUpp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldUpp.Image = Global.MapWorks.My.Resources.Resources.ROWMOVUPP_DK
        Me.FldUpp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldUpp.Name = "FldUpp"
        Me.FldUpp.Size = New System.Drawing.Size(23, 22)
        Me.FldUpp.Tag = "ROWMOVUPP"
        Me.FldUpp.Text = "Move Up"
        '
        'FldDnn
        '
        Me.FldDnn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldDnn.Image = Global.MapWorks.My.Resources.Resources.ROWMOVDNN_DK
        Me.FldDnn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldDnn.Name = "FldDnn"
        Me.FldDnn.Size = New System.Drawing.Size(23, 22)
        Me.FldDnn.Tag = "ROWMOVDNN"
        Me.FldDnn.Text = "Move Down"
        '
        'FldBot
        '
        Me.FldBot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldBot.Image = Global.MapWorks.My.Resources.Resources.ROWMOVBOT_DK
        Me.FldBot.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldBot.Name = "FldBot"
        Me.FldBot.Size = New System.Drawing.Size(23, 22)
        Me.FldBot.Tag = "ROWMOVBOT"
        Me.FldBot.Text = "Move to Bottom"
        '
        'RgtLyo
        '
        Me.RgtLyo.ColumnCount = 1
        Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Controls.Add(Me.TopBar, 0, 0)
        Me.RgtLyo.Controls.Add(Me.WebPan, 0, 1)
        Me.RgtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RgtLyo.Location = New System.Drawing.Point(0, 3)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 2
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Size = New System.Drawing.Size(637, 610)
        '
        'TopBar
        '
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrSav, Me.TbrBro, Me.TopOne, Me.TbrCpy, Me.TbrMtx, Me.TbrExl, Me.TbrWrd, Me.SepTwo, Me.HtmBdr, Me.HtmFnt, Me.HtmSiz, Me.HtmPad, Me.SepThr, Me.NumDec, Me.UseCom, Me.ShoHlp})
        Me.TopBar.Location = New System.Drawing.Point(0, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Padding = New System.Windows.Forms.Padding(0, 1, 1, 3)
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(637, 27)
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save to File"
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(23, 20)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
        '
        'TopOne
        '
        Me.TopOne.Name = "TopOne"
        Me.TopOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrMtx
        '
        Me.TbrMtx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrMtx.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrMtx.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrMtx.Name = "TbrMtx"
        Me.TbrMtx.Size = New System.Drawing.Size(23, 20)
        Me.TbrMtx.Tag = "CAD"
        Me.TbrMtx.Text = "Send to AutoCAD"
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
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        '
        'HtmBdr
        '
        Me.HtmBdr.CheckOnClick = True
        Me.HtmBdr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HtmBdr.Image = Global.MapWorks.My.Resources.Resources.GRID_DK
        Me.HtmBdr.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HtmBdr.Name = "HtmBdr"
        Me.HtmBdr.Size = New System.Drawing.Size(23, 20)
        Me.HtmBdr.Tag = "GRID"
        Me.HtmBdr.Text = "Include Grid Lines"
        '
        'HtmFnt
        '
        Me.HtmFnt.AutoSize = False
        Me.HtmFnt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmFnt.Name = "HtmFnt"
        Me.HtmFnt.Size = New System.Drawing.Size(165, 23)
        Me.HtmFnt.ToolTipText = "Font Name"
        '
        'HtmSiz
        '
        Me.HtmSiz.AutoSize = False
        Me.HtmSiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmSiz.Items.AddRange(New Object() {"1 (8 pt)", "2 (10 pt)", "3 (12 pt)", "4 (14 pt)", "5 (18 pt)", "6 (24 pt)", "7 (36 pt)"})
        Me.HtmSiz.Name = "HtmSiz"
        Me.HtmSiz.Size = New System.Drawing.Size(75, 23)
        Me.HtmSiz.ToolTipText = "Font Size"
        '
        'HtmPad
        '
        Me.HtmPad.AutoSize = False
        Me.HtmPad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmPad.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.HtmPad.Name = "HtmPad"
        Me.HtmPad.Size = New System.Drawing.Size(39, 23)
        Me.HtmPad.ToolTipText = "Cell Padding"
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(6, 23)
        '
        'NumDec
        '
        Me.NumDec.AutoSize = False
        Me.NumDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.NumDec.Name = "NumDec"
        Me.NumDec.Size = New System.Drawing.Size(45, 23)
        Me.NumDec.ToolTipText = "Decimal Places"
        '
        'UseCom
        '
        Me.UseCom.Checked = True
        Me.UseCom.CheckOnClick = True
        Me.UseCom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseCom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UseCom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.UseCom.Name = "UseCom"
        Me.UseCom.Size = New System.Drawing.Size(23, 20)
        Me.UseCom.Text = ","
        Me.UseCom.ToolTipText = "Use Commas"
        '
        'ShoHlp
        '
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Help"
        '
        'WebPan
        '
        Me.WebPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WebPan.Controls.Add(Me.WebWin)
        Me.WebPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebPan.Location = New System.Drawing.Point(3, 30)
        Me.WebPan.Name = "WebPan"
        Me.WebPan.Size = New System.Drawing.Size(631, 577)
        '
        'WebWin
        '
        Me.WebWin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebWin.IsWebBrowserContextMenuEnabled = False
        Me.WebWin.Location = New System.Drawing.Point(0, 0)
        Me.WebWin.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebWin.Name = "WebWin"
        Me.WebWin.Size = New System.Drawing.Size(627, 573)
        '
        'ParDetReport
        '
        Me.ClientSize = New System.Drawing.Size(838, 616)
        Me.Controls.Add(Me.VerSpl)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(700, 420)
        Me.Name = "ParDetReport"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Details"
        Me.VerSpl.Panel1.ResumeLayout(False)
        Me.VerSpl.Panel2.ResumeLayout(False)
        Me.VerSpl.ResumeLayout(False)
        Me.HorSpl.Panel1.ResumeLayout(False)
        Me.HorSpl.Panel2.ResumeLayout(False)
        Me.HorSpl.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.LftLyo.PerformLayout()
        Me.FldLyo.ResumeLayout(False)
        Me.FldLyo.PerformLayout()
        Me.FldBar.ResumeLayout(False)
        Me.FldBar.PerformLayout()
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.WebPan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VerSpl As SplitContainer
    Friend WithEvents LftLyo As TableLayoutPanel
    Friend WithEvents FldGrd As DataGridView
    Friend WithEvents FldBar As ToolStrip
    Friend WithEvents FldTop As ToolStripButton
    Friend WithEvents FldLyo As TableLayoutPanel
    Friend WithEvents ParLst As ListBox
    Friend WithEvents FldUpp As ToolStripButton
    Friend WithEvents FldDnn As ToolStripButton
    Friend WithEvents FldBot As ToolStripButton
    Friend WithEvents HorSpl As SplitContainer
    Friend WithEvents RgtLyo As TableLayoutPanel
    Friend WithEvents WebPan As Panel
    Friend WithEvents WebWin As WebBrowser
    Friend WithEvents TopBar As ToolStrip
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents TbrBro As ToolStripButton
    Friend WithEvents TopOne As ToolStripSeparator
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrMtx As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents HtmBdr As ToolStripButton
    Friend WithEvents HtmFnt As ToolStripComboBox
    Friend WithEvents HtmSiz As ToolStripComboBox
    Friend WithEvents HtmPad As ToolStripComboBox
    Friend WithEvents SepThr As ToolStripSeparator
    Friend WithEvents NumDec As ToolStripComboBox
    Friend WithEvents UseCom As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents AliLbl As Label
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents TolVal As NumericUpDown
    Friend WithEvents TolLbl As Label
    Friend WithEvents FldKey As DataGridViewTextBoxColumn
    Friend WithEvents FldTog As DataGridViewCheckBoxColumn
    Friend WithEvents FldHdr As DataGridViewTextBoxColumn
End Class
