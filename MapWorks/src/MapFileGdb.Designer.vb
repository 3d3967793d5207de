<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MapFileGdb
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MapFileGdb))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AttFrm = New System.Windows.Forms.GroupBox()
        Me.AttLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AttSel = New System.Windows.Forms.Button()
        Me.AttFol = New System.Windows.Forms.TextBox()
        Me.AttExt = New System.Windows.Forms.TextBox()
        Me.AttOvr = New System.Windows.Forms.CheckBox()
        Me.ImpGrd = New System.Windows.Forms.DataGridView()
        Me.TblPrc = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LayNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LayTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EpsCod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CrdSys = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpBar = New System.Windows.Forms.ToolStrip()
        Me.ImpAll = New System.Windows.Forms.ToolStripButton()
        Me.ImpNon = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpSav = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpExt = New System.Windows.Forms.ToolStripButton()
        Me.ImpZom = New System.Windows.Forms.ToolStripButton()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpSys = New System.Windows.Forms.ToolStripButton()
        Me.SepFou = New System.Windows.Forms.ToolStripSeparator()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.MrgFrm = New System.Windows.Forms.GroupBox()
        Me.MrgLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MrgLb2 = New System.Windows.Forms.Label()
        Me.MrgLb3 = New System.Windows.Forms.Label()
        Me.MrgBtn = New System.Windows.Forms.Button()
        Me.MrgPrt = New System.Windows.Forms.ComboBox()
        Me.MrgSet = New System.Windows.Forms.ComboBox()
        Me.MrgPrf = New System.Windows.Forms.ComboBox()
        Me.MrgSef = New System.Windows.Forms.ComboBox()
        Me.MrgLb4 = New System.Windows.Forms.Label()
        Me.MrgLb5 = New System.Windows.Forms.Label()
        Me.MrgFds = New System.Windows.Forms.CheckedListBox()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilPan = New System.Windows.Forms.TableLayoutPanel()
        Me.FilLbl = New System.Windows.Forms.Label()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.FilFol = New System.Windows.Forms.TextBox()
        Me.TabCon = New DotNetSupp.TabControlX()
        Me.ImpPag = New System.Windows.Forms.TabPage()
        Me.ExpPag = New System.Windows.Forms.TabPage()
        Me.ExpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpGrd = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Count = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpBar = New System.Windows.Forms.ToolStrip()
        Me.ExpAll = New System.Windows.Forms.ToolStripButton()
        Me.ExpNon = New System.Windows.Forms.ToolStripButton()
        Me.ExpPan = New System.Windows.Forms.Panel()
        Me.ObjLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpSel = New System.Windows.Forms.Button()
        Me.ExpRes = New System.Windows.Forms.Label()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImpLyo.SuspendLayout()
        Me.AttFrm.SuspendLayout()
        Me.AttLyo.SuspendLayout()
        Me.ImpBar.SuspendLayout()
        Me.MrgFrm.SuspendLayout()
        Me.MrgLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.FilPan.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.ImpPag.SuspendLayout()
        Me.ExpPag.SuspendLayout()
        Me.ExpLyo.SuspendLayout()
        Me.ExpBar.SuspendLayout()
        Me.ExpPan.SuspendLayout()
        Me.ObjLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImpLyo
        '
        Me.ImpLyo.ColumnCount = 2
        Me.ImpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ImpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ImpLyo.Controls.Add(Me.AttFrm, 0, 1)
        Me.ImpLyo.Controls.Add(Me.ImpGrd, 0, 0)
        Me.ImpLyo.Controls.Add(Me.ImpBar, 1, 0)
        Me.ImpLyo.Controls.Add(Me.MrgFrm, 0, 2)
        Me.ImpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImpLyo.Location = New System.Drawing.Point(3, 3)
        Me.ImpLyo.Name = "ImpLyo"
        Me.ImpLyo.RowCount = 3
        Me.ImpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ImpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ImpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ImpLyo.Size = New System.Drawing.Size(386, 442)
        '
        'AttFrm
        '
        Me.AttFrm.AutoSize = True
        Me.AttFrm.Controls.Add(Me.AttLyo)
        Me.AttFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AttFrm.Location = New System.Drawing.Point(3, 204)
        Me.AttFrm.Name = "AttFrm"
        Me.AttFrm.Size = New System.Drawing.Size(357, 71)
        Me.AttFrm.Text = "Attachments"
        '
        'AttLyo
        '
        Me.AttLyo.AutoSize = True
        Me.AttLyo.ColumnCount = 4
        Me.AttLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AttLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AttLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AttLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AttLyo.Controls.Add(Me.Label3, 0, 0)
        Me.AttLyo.Controls.Add(Me.Label4, 0, 1)
        Me.AttLyo.Controls.Add(Me.AttSel, 4, 0)
        Me.AttLyo.Controls.Add(Me.AttFol, 1, 0)
        Me.AttLyo.Controls.Add(Me.AttExt, 1, 1)
        Me.AttLyo.Controls.Add(Me.AttOvr, 2, 1)
        Me.AttLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AttLyo.Location = New System.Drawing.Point(3, 16)
        Me.AttLyo.Name = "AttLyo"
        Me.AttLyo.RowCount = 2
        Me.AttLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AttLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AttLyo.Size = New System.Drawing.Size(351, 52)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.Text = "Folder:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.Text = "Extension:"
        '
        'AttSel
        '
        Me.AttSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttSel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AttSel.Image = Global.MapWorks.My.Resources.Resources.OPEN_DK
        Me.AttSel.Location = New System.Drawing.Point(324, 2)
        Me.AttSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.AttSel.Name = "AttSel"
        Me.AttSel.Size = New System.Drawing.Size(24, 21)
        Me.AttSel.Tag = "OPEN"
        Me.TooTip.SetToolTip(Me.AttSel, "Begin Merge Operation")
        '
        'AttFol
        '
        Me.AttFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttLyo.SetColumnSpan(Me.AttFol, 2)
        Me.AttFol.Location = New System.Drawing.Point(65, 3)
        Me.AttFol.Name = "AttFol"
        Me.AttFol.Size = New System.Drawing.Size(253, 20)
        '
        'AttExt
        '
        Me.AttExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AttExt.Location = New System.Drawing.Point(65, 29)
        Me.AttExt.Name = "AttExt"
        Me.AttExt.Size = New System.Drawing.Size(137, 20)
        '
        'AttOvr
        '
        Me.AttOvr.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AttOvr.AutoSize = True
        Me.AttOvr.Location = New System.Drawing.Point(208, 30)
        Me.AttOvr.Name = "AttOvr"
        Me.AttOvr.Size = New System.Drawing.Size(110, 17)
        Me.AttOvr.Text = "Overwrite Existing"
        '
        'ImpGrd
        '
        Me.ImpGrd.AllowUserToAddRows = False
        Me.ImpGrd.AllowUserToResizeRows = False
        Me.ImpGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.ImpGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ImpGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ImpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TblPrc, Me.LayNam, Me.LayTyp, Me.EpsCod, Me.CrdSys})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False
        Me.ImpGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.ImpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImpGrd.Location = New System.Drawing.Point(3, 3)
        Me.ImpGrd.Name = "ImpGrd"
        Me.ImpGrd.RowHeadersWidth = 25
        Me.ImpGrd.RowTemplate.Height = 21
        Me.ImpGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ImpGrd.Size = New System.Drawing.Size(357, 195)
        '
        'TblPrc
        '
        Me.TblPrc.HeaderText = "*"
        Me.TblPrc.Name = "TblPrc"
        Me.TblPrc.Width = 24
        '
        'LayNam
        '
        Me.LayNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.LayNam.HeaderText = "Layer"
        Me.LayNam.Name = "LayNam"
        Me.LayNam.Width = 58
        '
        'LayTyp
        '
        Me.LayTyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.LayTyp.HeaderText = "Type"
        Me.LayTyp.Name = "LayTyp"
        Me.LayTyp.ReadOnly = True
        Me.LayTyp.Width = 56
        '
        'EpsCod
        '
        Me.EpsCod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.EpsCod.HeaderText = "EPSG"
        Me.EpsCod.Name = "EpsCod"
        Me.EpsCod.Width = 61
        '
        'CrdSys
        '
        Me.CrdSys.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CrdSys.HeaderText = "CrdSys"
        Me.CrdSys.Name = "CrdSys"
        '
        'ImpBar
        '
        Me.ImpBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ImpBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ImpBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpAll, Me.ImpNon, Me.SepOne, Me.ImpSav, Me.SepTwo, Me.ImpExt, Me.ImpZom, Me.SepThr, Me.ImpSys, Me.SepFou, Me.ShoHlp})
        Me.ImpBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ImpBar.Location = New System.Drawing.Point(363, 0)
        Me.ImpBar.Name = "ImpBar"
        Me.ImpBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ImpBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ImpBar.Size = New System.Drawing.Size(23, 190)
        '
        'ImpAll
        '
        Me.ImpAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.ImpAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpAll.Name = "ImpAll"
        Me.ImpAll.Size = New System.Drawing.Size(22, 20)
        Me.ImpAll.Tag = "CHECK1"
        Me.ImpAll.Text = "Select All"
        '
        'ImpNon
        '
        Me.ImpNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.ImpNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpNon.Name = "ImpNon"
        Me.ImpNon.Size = New System.Drawing.Size(22, 20)
        Me.ImpNon.Tag = "CHECK0"
        Me.ImpNon.Text = "Clear All"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(22, 6)
        '
        'ImpSav
        '
        Me.ImpSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.ImpSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpSav.Name = "ImpSav"
        Me.ImpSav.Size = New System.Drawing.Size(22, 20)
        Me.ImpSav.Tag = "SAVE"
        Me.ImpSav.Text = "Save Layers To File"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(22, 6)
        '
        'ImpExt
        '
        Me.ImpExt.CheckOnClick = True
        Me.ImpExt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpExt.Image = Global.MapWorks.My.Resources.Resources.INFO_DK
        Me.ImpExt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpExt.Name = "ImpExt"
        Me.ImpExt.Size = New System.Drawing.Size(22, 20)
        Me.ImpExt.Tag = "INFO"
        Me.ImpExt.Text = "Add Available Data"
        '
        'ImpZom
        '
        Me.ImpZom.CheckOnClick = True
        Me.ImpZom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpZom.Image = Global.MapWorks.My.Resources.Resources.ZOOMRES_DK
        Me.ImpZom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpZom.Name = "ImpZom"
        Me.ImpZom.Size = New System.Drawing.Size(22, 20)
        Me.ImpZom.Tag = "ZOOMRES"
        Me.ImpZom.Text = "Zoom Results"
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(22, 6)
        '
        'ImpSys
        '
        Me.ImpSys.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImpSys.Image = Global.MapWorks.My.Resources.Resources.FORM_DK
        Me.ImpSys.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImpSys.Name = "ImpSys"
        Me.ImpSys.Size = New System.Drawing.Size(22, 20)
        Me.ImpSys.Tag = "FORM"
        Me.ImpSys.Text = "Set Coordinate System"
        '
        'SepFou
        '
        Me.SepFou.Name = "SepFou"
        Me.SepFou.Size = New System.Drawing.Size(22, 6)
        '
        'ShoHlp
        '
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(22, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Show Help"
        '
        'MrgFrm
        '
        Me.MrgFrm.AutoSize = True
        Me.MrgFrm.Controls.Add(Me.MrgLyo)
        Me.MrgFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MrgFrm.Location = New System.Drawing.Point(3, 281)
        Me.MrgFrm.Name = "MrgFrm"
        Me.MrgFrm.Size = New System.Drawing.Size(357, 158)
        Me.MrgFrm.Text = "Merge Tables"
        '
        'MrgLyo
        '
        Me.MrgLyo.AutoSize = True
        Me.MrgLyo.ColumnCount = 4
        Me.MrgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MrgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MrgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MrgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MrgLyo.Controls.Add(Me.MrgLb2, 1, 0)
        Me.MrgLyo.Controls.Add(Me.MrgLb3, 2, 0)
        Me.MrgLyo.Controls.Add(Me.MrgBtn, 3, 1)
        Me.MrgLyo.Controls.Add(Me.MrgPrt, 1, 1)
        Me.MrgLyo.Controls.Add(Me.MrgSet, 1, 2)
        Me.MrgLyo.Controls.Add(Me.MrgPrf, 2, 1)
        Me.MrgLyo.Controls.Add(Me.MrgSef, 2, 2)
        Me.MrgLyo.Controls.Add(Me.MrgLb4, 0, 1)
        Me.MrgLyo.Controls.Add(Me.MrgLb5, 0, 2)
        Me.MrgLyo.Controls.Add(Me.MrgFds, 2, 3)
        Me.MrgLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MrgLyo.Location = New System.Drawing.Point(3, 16)
        Me.MrgLyo.Name = "MrgLyo"
        Me.MrgLyo.RowCount = 4
        Me.MrgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MrgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MrgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MrgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MrgLyo.Size = New System.Drawing.Size(351, 139)
        '
        'MrgLb2
        '
        Me.MrgLb2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MrgLb2.AutoSize = True
        Me.MrgLb2.Location = New System.Drawing.Point(70, 0)
        Me.MrgLb2.Name = "MrgLb2"
        Me.MrgLb2.Size = New System.Drawing.Size(121, 13)
        Me.MrgLb2.Text = "Table"
        Me.MrgLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MrgLb3
        '
        Me.MrgLb3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MrgLb3.AutoSize = True
        Me.MrgLb3.Location = New System.Drawing.Point(197, 0)
        Me.MrgLb3.Name = "MrgLb3"
        Me.MrgLb3.Size = New System.Drawing.Size(121, 13)
        Me.MrgLb3.Text = "Field"
        Me.MrgLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MrgBtn
        '
        Me.MrgBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MrgBtn.Image = Global.MapWorks.My.Resources.Resources.MERGE_DK
        Me.MrgBtn.Location = New System.Drawing.Point(324, 16)
        Me.MrgBtn.Name = "MrgBtn"
        Me.MrgBtn.Size = New System.Drawing.Size(24, 21)
        Me.MrgBtn.Tag = "MERGE"
        Me.TooTip.SetToolTip(Me.MrgBtn, "Begin Merge Operation")
        '
        'MrgPrt
        '
        Me.MrgPrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MrgPrt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MrgPrt.FormattingEnabled = True
        Me.MrgPrt.Location = New System.Drawing.Point(70, 16)
        Me.MrgPrt.Name = "MrgPrt"
        Me.MrgPrt.Size = New System.Drawing.Size(121, 21)
        Me.MrgPrt.Sorted = True
        '
        'MrgSet
        '
        Me.MrgSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MrgSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MrgSet.FormattingEnabled = True
        Me.MrgSet.Location = New System.Drawing.Point(70, 43)
        Me.MrgSet.Name = "MrgSet"
        Me.MrgSet.Size = New System.Drawing.Size(121, 21)
        Me.MrgSet.Sorted = True
        '
        'MrgPrf
        '
        Me.MrgPrf.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MrgPrf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MrgPrf.FormattingEnabled = True
        Me.MrgPrf.Location = New System.Drawing.Point(197, 16)
        Me.MrgPrf.Name = "MrgPrf"
        Me.MrgPrf.Size = New System.Drawing.Size(121, 21)
        '
        'MrgSef
        '
        Me.MrgSef.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MrgSef.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MrgSef.FormattingEnabled = True
        Me.MrgSef.Location = New System.Drawing.Point(197, 43)
        Me.MrgSef.Name = "MrgSef"
        Me.MrgSef.Size = New System.Drawing.Size(121, 21)
        '
        'MrgLb4
        '
        Me.MrgLb4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MrgLb4.AutoSize = True
        Me.MrgLb4.Location = New System.Drawing.Point(20, 20)
        Me.MrgLb4.Name = "MrgLb4"
        Me.MrgLb4.Size = New System.Drawing.Size(44, 13)
        Me.MrgLb4.Text = "Primary:"
        '
        'MrgLb5
        '
        Me.MrgLb5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MrgLb5.AutoSize = True
        Me.MrgLb5.Location = New System.Drawing.Point(3, 47)
        Me.MrgLb5.Name = "MrgLb5"
        Me.MrgLb5.Size = New System.Drawing.Size(61, 13)
        Me.MrgLb5.Text = "Secondary:"
        '
        'MrgFds
        '
        Me.MrgFds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MrgFds.FormattingEnabled = True
        Me.MrgFds.Location = New System.Drawing.Point(197, 70)
        Me.MrgFds.Name = "MrgFds"
        Me.MrgFds.Size = New System.Drawing.Size(121, 66)
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(75, 28)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(84, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 28)
        Me.Cancel.Text = "Cancel"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.FilPan, 0, 0)
        Me.FrmLyo.Controls.Add(Me.TabCon, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(406, 555)
        '
        'FilPan
        '
        Me.FilPan.AutoSize = True
        Me.FilPan.ColumnCount = 3
        Me.FilPan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilPan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilPan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilPan.Controls.Add(Me.FilLbl, 0, 0)
        Me.FilPan.Controls.Add(Me.FilSel, 2, 0)
        Me.FilPan.Controls.Add(Me.FilFol, 1, 0)
        Me.FilPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilPan.Location = New System.Drawing.Point(3, 3)
        Me.FilPan.Name = "FilPan"
        Me.FilPan.RowCount = 1
        Me.FilPan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilPan.Size = New System.Drawing.Size(400, 26)
        '
        'FilLbl
        '
        Me.FilLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FilLbl.AutoSize = True
        Me.FilLbl.Location = New System.Drawing.Point(3, 6)
        Me.FilLbl.Name = "FilLbl"
        Me.FilLbl.Size = New System.Drawing.Size(32, 13)
        Me.FilLbl.Text = "Path:"
        '
        'FilSel
        '
        Me.FilSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilSel.AutoSize = True
        Me.FilSel.Location = New System.Drawing.Point(331, 1)
        Me.FilSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Size = New System.Drawing.Size(66, 23)
        Me.FilSel.Text = "Select ..."
        '
        'FilFol
        '
        Me.FilFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilFol.Location = New System.Drawing.Point(41, 3)
        Me.FilFol.Name = "FilFol"
        Me.FilFol.ReadOnly = True
        Me.FilFol.Size = New System.Drawing.Size(284, 20)
        '
        'TabCon
        '
        Me.TabCon.Controls.Add(Me.ImpPag)
        Me.TabCon.Controls.Add(Me.ExpPag)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(3, 35)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(400, 477)
        '
        'ImpPag
        '
        Me.ImpPag.Controls.Add(Me.ImpLyo)
        Me.ImpPag.Location = New System.Drawing.Point(4, 25)
        Me.ImpPag.Name = "ImpPag"
        Me.ImpPag.Padding = New System.Windows.Forms.Padding(3)
        Me.ImpPag.Size = New System.Drawing.Size(392, 448)
        Me.ImpPag.Text = "Import"
        '
        'ExpPag
        '
        Me.ExpPag.Controls.Add(Me.ExpLyo)
        Me.ExpPag.Location = New System.Drawing.Point(4, 25)
        Me.ExpPag.Name = "ExpPag"
        Me.ExpPag.Padding = New System.Windows.Forms.Padding(3)
        Me.ExpPag.Size = New System.Drawing.Size(392, 448)
        Me.ExpPag.Text = "Export"
        '
        'ExpLyo
        '
        Me.ExpLyo.ColumnCount = 2
        Me.ExpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExpLyo.Controls.Add(Me.ExpGrd, 0, 1)
        Me.ExpLyo.Controls.Add(Me.ExpBar, 1, 1)
        Me.ExpLyo.Controls.Add(Me.ExpPan, 0, 0)
        Me.ExpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpLyo.Location = New System.Drawing.Point(3, 3)
        Me.ExpLyo.Name = "ExpLyo"
        Me.ExpLyo.RowCount = 2
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ExpLyo.Size = New System.Drawing.Size(386, 442)
        '
        'ExpGrd
        '
        Me.ExpGrd.AllowUserToAddRows = False
        Me.ExpGrd.AllowUserToResizeRows = False
        Me.ExpGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.ExpGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ExpGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.Count, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.False
        Me.ExpGrd.DefaultCellStyle = DataGridViewCellStyle4
        Me.ExpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpGrd.Location = New System.Drawing.Point(3, 36)
        Me.ExpGrd.Name = "ExpGrd"
        Me.ExpGrd.RowHeadersWidth = 25
        Me.ExpGrd.RowTemplate.Height = 21
        Me.ExpGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ExpGrd.Size = New System.Drawing.Size(357, 403)
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "*"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 24
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.HeaderText = "Layer"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 58
        '
        'Count
        '
        Me.Count.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Count.DefaultCellStyle = DataGridViewCellStyle5
        Me.Count.HeaderText = "Count"
        Me.Count.Name = "Count"
        Me.Count.ReadOnly = True
        Me.Count.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.HeaderText = "Type"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 56
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.HeaderText = "EPSG"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 61
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.HeaderText = "CrdSys"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'ExpBar
        '
        Me.ExpBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ExpBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ExpBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpAll, Me.ExpNon})
        Me.ExpBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ExpBar.Location = New System.Drawing.Point(363, 33)
        Me.ExpBar.Name = "ExpBar"
        Me.ExpBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ExpBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ExpBar.Size = New System.Drawing.Size(23, 51)
        '
        'ExpAll
        '
        Me.ExpAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.ExpAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpAll.Name = "ExpAll"
        Me.ExpAll.Size = New System.Drawing.Size(22, 20)
        Me.ExpAll.Tag = "CHECK1"
        Me.ExpAll.Text = "Select All"
        '
        'ExpNon
        '
        Me.ExpNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.ExpNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpNon.Name = "ExpNon"
        Me.ExpNon.Size = New System.Drawing.Size(22, 20)
        Me.ExpNon.Tag = "CHECK0"
        Me.ExpNon.Text = "Clear All"
        '
        'ExpPan
        '
        Me.ExpLyo.SetColumnSpan(Me.ExpPan, 2)
        Me.ExpPan.Controls.Add(Me.ObjLyo)
        Me.ExpPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpPan.Location = New System.Drawing.Point(3, 3)
        Me.ExpPan.Name = "ExpPan"
        Me.ExpPan.Size = New System.Drawing.Size(380, 27)
        '
        'ObjLyo
        '
        Me.ObjLyo.AutoSize = True
        Me.ObjLyo.ColumnCount = 2
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Controls.Add(Me.ExpSel, 0, 0)
        Me.ObjLyo.Controls.Add(Me.ExpRes, 1, 0)
        Me.ObjLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjLyo.Location = New System.Drawing.Point(0, 0)
        Me.ObjLyo.Name = "ObjLyo"
        Me.ObjLyo.RowCount = 1
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Size = New System.Drawing.Size(380, 27)
        '
        'ExpSel
        '
        Me.ExpSel.AutoSize = True
        Me.ExpSel.Location = New System.Drawing.Point(3, 1)
        Me.ExpSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ExpSel.Name = "ExpSel"
        Me.ExpSel.Size = New System.Drawing.Size(60, 23)
        Me.ExpSel.Text = "< Select"
        '
        'ExpRes
        '
        Me.ExpRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExpRes.AutoSize = True
        Me.ExpRes.Location = New System.Drawing.Point(69, 7)
        Me.ExpRes.Name = "ExpRes"
        Me.ExpRes.Size = New System.Drawing.Size(103, 13)
        Me.ExpRes.Text = "(0) Objects Selected"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 2
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(122, 518)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(162, 34)
        '
        'MapFileGdb
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(412, 561)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 600)
        Me.Name = "MapFileGdb"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FileGDB Import/Export"
        Me.ImpLyo.ResumeLayout(False)
        Me.ImpLyo.PerformLayout()
        Me.AttFrm.ResumeLayout(False)
        Me.AttFrm.PerformLayout()
        Me.AttLyo.ResumeLayout(False)
        Me.AttLyo.PerformLayout()
        Me.ImpBar.ResumeLayout(False)
        Me.ImpBar.PerformLayout()
        Me.MrgFrm.ResumeLayout(False)
        Me.MrgFrm.PerformLayout()
        Me.MrgLyo.ResumeLayout(False)
        Me.MrgLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.FilPan.ResumeLayout(False)
        Me.FilPan.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.ImpPag.ResumeLayout(False)
        Me.ExpPag.ResumeLayout(False)
        Me.ExpLyo.ResumeLayout(False)
        Me.ExpLyo.PerformLayout()
        Me.ExpBar.ResumeLayout(False)
        Me.ExpBar.PerformLayout()
        Me.ExpPan.ResumeLayout(False)
        Me.ExpPan.PerformLayout()
        Me.ObjLyo.ResumeLayout(False)
        Me.ObjLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ImpGrd As DataGridView
    Friend WithEvents ImpLyo As TableLayoutPanel
    Friend WithEvents ImpBar As ToolStrip
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents ImpExt As ToolStripButton
    Friend WithEvents ImpZom As ToolStripButton
    Friend WithEvents SepThr As ToolStripSeparator
    Friend WithEvents ImpSys As ToolStripButton
    Friend WithEvents ImpNon As ToolStripButton
    Friend WithEvents TabCon As DotNetSupp.TabControlX
    Friend WithEvents ImpPag As TabPage
    Friend WithEvents ExpPag As TabPage
    Friend WithEvents ImpAll As ToolStripButton
    Friend WithEvents ExpLyo As TableLayoutPanel
    Friend WithEvents ExpGrd As DataGridView
    Friend WithEvents ExpBar As ToolStrip
    Friend WithEvents ExpAll As ToolStripButton
    Friend WithEvents ExpNon As ToolStripButton
    Friend WithEvents FilPan As TableLayoutPanel
    Friend WithEvents FilLbl As Label
    Friend WithEvents FilSel As Button
    Friend WithEvents FilFol As TextBox
    Friend WithEvents ExpPan As Panel
    Friend WithEvents ObjLyo As TableLayoutPanel
    Public WithEvents ExpSel As Button
    Public WithEvents ExpRes As Label
    Friend WithEvents TblPrc As DataGridViewCheckBoxColumn
    Friend WithEvents LayNam As DataGridViewTextBoxColumn
    Friend WithEvents LayTyp As DataGridViewTextBoxColumn
    Friend WithEvents EpsCod As DataGridViewTextBoxColumn
    Friend WithEvents CrdSys As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents Count As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents ImpSav As ToolStripButton
    Friend WithEvents SepFou As ToolStripSeparator
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents MrgFrm As GroupBox
    Friend WithEvents MrgLyo As TableLayoutPanel
    Friend WithEvents MrgLb2 As Label
    Friend WithEvents MrgLb3 As Label
    Friend WithEvents MrgBtn As Button
    Friend WithEvents MrgPrt As ComboBox
    Friend WithEvents MrgSet As ComboBox
    Friend WithEvents MrgPrf As ComboBox
    Friend WithEvents MrgSef As ComboBox
    Friend WithEvents MrgLb4 As Label
    Friend WithEvents MrgLb5 As Label
    Friend WithEvents MrgFds As CheckedListBox
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents AttFrm As GroupBox
    Friend WithEvents AttLyo As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents AttSel As Button
    Friend WithEvents AttFol As TextBox
    Friend WithEvents AttExt As TextBox
    Friend WithEvents AttOvr As CheckBox
End Class
