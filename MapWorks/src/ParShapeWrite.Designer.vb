<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParShapeWrite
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.HorSpl = New System.Windows.Forms.SplitContainer()
        Me.TopLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ParBar = New System.Windows.Forms.ToolStrip()
        Me.ParAll = New System.Windows.Forms.ToolStripButton()
        Me.ParNon = New System.Windows.Forms.ToolStripButton()
        Me.ParLst = New System.Windows.Forms.ListBox()
        Me.GrpLab = New System.Windows.Forms.Label()
        Me.BotLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShpSel = New System.Windows.Forms.Button()
        Me.OutFil = New System.Windows.Forms.Label()
        Me.DatBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.FldGrd = New System.Windows.Forms.DataGridView()
        Me.ShpLab = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FldInc = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FldHdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldLen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldDec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrmFrm.SuspendLayout()
        Me.HorSpl.Panel1.SuspendLayout()
        Me.HorSpl.Panel2.SuspendLayout()
        Me.HorSpl.SuspendLayout()
        Me.TopLyo.SuspendLayout()
        Me.ParBar.SuspendLayout()
        Me.BotLyo.SuspendLayout()
        Me.DatBar.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.HorSpl)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(333, 437)
        Me.PrmFrm.Text = "Source"
        '
        'HorSpl
        '
        Me.HorSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HorSpl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.HorSpl.Location = New System.Drawing.Point(3, 16)
        Me.HorSpl.Name = "HorSpl"
        Me.HorSpl.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'HorSpl.Panel1
        '
        Me.HorSpl.Panel1.Controls.Add(Me.TopLyo)
        '
        'HorSpl.Panel2
        '
        Me.HorSpl.Panel2.Controls.Add(Me.BotLyo)
        Me.HorSpl.Size = New System.Drawing.Size(327, 418)
        Me.HorSpl.SplitterDistance = 120
        '
        'TopLyo
        '
        Me.TopLyo.ColumnCount = 3
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TopLyo.Controls.Add(Me.ParBar, 2, 0)
        Me.TopLyo.Controls.Add(Me.ParLst, 1, 0)
        Me.TopLyo.Controls.Add(Me.GrpLab, 0, 0)
        Me.TopLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLyo.Location = New System.Drawing.Point(0, 0)
        Me.TopLyo.Name = "TopLyo"
        Me.TopLyo.RowCount = 1
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLyo.Size = New System.Drawing.Size(327, 120)
        '
        'ParBar
        '
        Me.ParBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ParBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ParBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParAll, Me.ParNon})
        Me.ParBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ParBar.Location = New System.Drawing.Point(303, 2)
        Me.ParBar.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.ParBar.Name = "ParBar"
        Me.ParBar.Padding = New System.Windows.Forms.Padding(0, 1, 1, 3)
        Me.ParBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ParBar.Size = New System.Drawing.Size(24, 52)
        '
        'ParAll
        '
        Me.ParAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.ParAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParAll.Name = "ParAll"
        Me.ParAll.Size = New System.Drawing.Size(22, 20)
        Me.ParAll.Tag = "CHECK1"
        Me.ParAll.Text = "Select All"
        '
        'ParNon
        '
        Me.ParNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.ParNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParNon.Name = "ParNon"
        Me.ParNon.Size = New System.Drawing.Size(22, 20)
        Me.ParNon.Tag = "CHECK0"
        Me.ParNon.Text = "Clear All"
        '
        'ParLst
        '
        Me.ParLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLst.FormattingEnabled = True
        Me.ParLst.Location = New System.Drawing.Point(69, 3)
        Me.ParLst.Name = "ParLst"
        Me.ParLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ParLst.Size = New System.Drawing.Size(229, 114)
        Me.ParLst.Sorted = True
        '
        'GrpLab
        '
        Me.GrpLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLab.AutoSize = True
        Me.GrpLab.Location = New System.Drawing.Point(4, 3)
        Me.GrpLab.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GrpLab.Name = "GrpLab"
        Me.GrpLab.Size = New System.Drawing.Size(59, 13)
        Me.GrpLab.Text = "Parcel List:"
        Me.GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BotLyo
        '
        Me.BotLyo.ColumnCount = 3
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BotLyo.Controls.Add(Me.ShpSel, 2, 1)
        Me.BotLyo.Controls.Add(Me.OutFil, 1, 1)
        Me.BotLyo.Controls.Add(Me.DatBar, 2, 0)
        Me.BotLyo.Controls.Add(Me.FldGrd, 1, 0)
        Me.BotLyo.Controls.Add(Me.ShpLab, 0, 1)
        Me.BotLyo.Controls.Add(Me.Label6, 0, 0)
        Me.BotLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BotLyo.Location = New System.Drawing.Point(0, 0)
        Me.BotLyo.Name = "BotLyo"
        Me.BotLyo.RowCount = 2
        Me.BotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BotLyo.Size = New System.Drawing.Size(327, 294)
        '
        'ShpSel
        '
        Me.ShpSel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpSel.Location = New System.Drawing.Point(303, 271)
        Me.ShpSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShpSel.Name = "ShpSel"
        Me.ShpSel.Size = New System.Drawing.Size(21, 21)
        Me.ShpSel.Text = "..."
        '
        'OutFil
        '
        Me.OutFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OutFil.Location = New System.Drawing.Point(72, 271)
        Me.OutFil.Name = "OutFil"
        Me.OutFil.Size = New System.Drawing.Size(225, 21)
        Me.OutFil.Text = " "
        Me.OutFil.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatBar
        '
        Me.DatBar.Dock = System.Windows.Forms.DockStyle.None
        Me.DatBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DatBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.SepThr, Me.TbrBro, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.DatBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.DatBar.Location = New System.Drawing.Point(302, 2)
        Me.DatBar.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.DatBar.Name = "DatBar"
        Me.DatBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.DatBar.Size = New System.Drawing.Size(24, 146)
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
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(22, 6)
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
        'FldGrd
        '
        Me.FldGrd.AllowUserToAddRows = False
        Me.FldGrd.AllowUserToDeleteRows = False
        Me.FldGrd.AllowUserToResizeRows = False
        Me.FldGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FldGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.FldGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FldGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldInc, Me.FldHdr, Me.FldNam, Me.FldTyp, Me.FldLen, Me.FldDec})
        Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldGrd.Location = New System.Drawing.Point(72, 3)
        Me.FldGrd.MultiSelect = False
        Me.FldGrd.Name = "FldGrd"
        Me.FldGrd.RowHeadersVisible = False
        Me.FldGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FldGrd.Size = New System.Drawing.Size(225, 263)
        '
        'ShpLab
        '
        Me.ShpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ShpLab.AutoSize = True
        Me.ShpLab.Location = New System.Drawing.Point(6, 275)
        Me.ShpLab.Name = "ShpLab"
        Me.ShpLab.Size = New System.Drawing.Size(60, 13)
        Me.ShpLab.Text = "Shape File:"
        Me.ShpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.Text = "Data Fields:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(339, 479)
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
        Me.BtnLyo.Location = New System.Drawing.Point(38, 446)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(263, 30)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(81, 24)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(90, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(81, 24)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(177, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(83, 24)
        Me.ShoHlp.Text = "Help ..."
        '
        'FldInc
        '
        Me.FldInc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FldInc.HeaderText = "*"
        Me.FldInc.Name = "FldInc"
        Me.FldInc.Width = 17
        '
        'FldHdr
        '
        Me.FldHdr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldHdr.DefaultCellStyle = DataGridViewCellStyle8
        Me.FldHdr.HeaderText = "Field"
        Me.FldHdr.Name = "FldHdr"
        Me.FldHdr.ReadOnly = True
        Me.FldHdr.Width = 54
        '
        'FldNam
        '
        Me.FldNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.FldNam.DefaultCellStyle = DataGridViewCellStyle9
        Me.FldNam.HeaderText = "Name"
        Me.FldNam.Name = "FldNam"
        '
        'FldTyp
        '
        Me.FldTyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.FldTyp.DefaultCellStyle = DataGridViewCellStyle10
        Me.FldTyp.HeaderText = "Type"
        Me.FldTyp.Name = "FldTyp"
        Me.FldTyp.ReadOnly = True
        Me.FldTyp.Width = 56
        '
        'FldLen
        '
        Me.FldLen.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldLen.DefaultCellStyle = DataGridViewCellStyle11
        Me.FldLen.HeaderText = "Len"
        Me.FldLen.Name = "FldLen"
        Me.FldLen.ReadOnly = True
        Me.FldLen.Visible = False
        Me.FldLen.Width = 50
        '
        'FldDec
        '
        Me.FldDec.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldDec.DefaultCellStyle = DataGridViewCellStyle12
        Me.FldDec.HeaderText = "Dec"
        Me.FldDec.Name = "FldDec"
        Me.FldDec.ReadOnly = True
        Me.FldDec.Visible = False
        Me.FldDec.Width = 52
        '
        'ParShapeWrite
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(345, 485)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(325, 350)
        Me.Name = "ParShapeWrite"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Shape Write"
        Me.PrmFrm.ResumeLayout(False)
        Me.HorSpl.Panel1.ResumeLayout(False)
        Me.HorSpl.Panel2.ResumeLayout(False)
        Me.HorSpl.ResumeLayout(False)
        Me.TopLyo.ResumeLayout(False)
        Me.TopLyo.PerformLayout()
        Me.ParBar.ResumeLayout(False)
        Me.ParBar.PerformLayout()
        Me.BotLyo.ResumeLayout(False)
        Me.BotLyo.PerformLayout()
        Me.DatBar.ResumeLayout(False)
        Me.DatBar.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FldGrd As System.Windows.Forms.DataGridView
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents ShpLab As System.Windows.Forms.Label
    Public WithEvents ShpSel As System.Windows.Forms.Button
    Friend WithEvents OutFil As System.Windows.Forms.Label
    Public WithEvents GrpLab As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DatBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ParLst As System.Windows.Forms.ListBox
    Friend WithEvents ParBar As System.Windows.Forms.ToolStrip
    Friend WithEvents ParAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ParNon As System.Windows.Forms.ToolStripButton
    Friend WithEvents HorSpl As System.Windows.Forms.SplitContainer
    Friend WithEvents TopLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BotLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FldInc As DataGridViewCheckBoxColumn
    Friend WithEvents FldHdr As DataGridViewTextBoxColumn
    Friend WithEvents FldNam As DataGridViewTextBoxColumn
    Friend WithEvents FldTyp As DataGridViewTextBoxColumn
    Friend WithEvents FldLen As DataGridViewTextBoxColumn
    Friend WithEvents FldDec As DataGridViewTextBoxColumn
End Class
