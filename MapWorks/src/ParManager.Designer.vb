<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ParManager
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParManager))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PreLbl = New System.Windows.Forms.Label()
        Me.PlnPre = New System.Windows.Forms.TextBox()
        Me.StaLbl = New System.Windows.Forms.Label()
        Me.PlnBeg = New System.Windows.Forms.TextBox()
        Me.PlnLbl = New System.Windows.Forms.CheckBox()
        Me.PlnPad = New System.Windows.Forms.CheckBox()
        Me.PlnSel = New System.Windows.Forms.Button()
        Me.PlnRes = New System.Windows.Forms.Label()
        Me.PlnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PlnPrc = New System.Windows.Forms.Button()
        Me.PlnNum = New System.Windows.Forms.RadioButton()
        Me.PlnTxt = New System.Windows.Forms.RadioButton()
        Me.ParFrm = New System.Windows.Forms.GroupBox()
        Me.ParGrd = New System.Windows.Forms.DataGridView()
        Me.ParNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParObj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParSid = New System.Windows.Forms.ToolStrip()
        Me.SelAll = New System.Windows.Forms.ToolStripButton()
        Me.SelNon = New System.Windows.Forms.ToolStripButton()
        Me.SelEmp = New System.Windows.Forms.ToolStripButton()
        Me.ParTop = New System.Windows.Forms.ToolStrip()
        Me.ParCre = New System.Windows.Forms.ToolStripButton()
        Me.TopOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.ParDel = New System.Windows.Forms.ToolStripButton()
        Me.ParRen = New System.Windows.Forms.ToolStripButton()
        Me.TopTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.ParAud = New System.Windows.Forms.ToolStripButton()
        Me.ParSho = New System.Windows.Forms.ToolStripButton()
        Me.TopThr = New System.Windows.Forms.ToolStripSeparator()
        Me.ObjAdd = New System.Windows.Forms.ToolStripButton()
        Me.ObjRem = New System.Windows.Forms.ToolStripButton()
        Me.PtrAdd = New System.Windows.Forms.ToolStripButton()
        Me.PrpFrm = New System.Windows.Forms.GroupBox()
        Me.PrpGrd = New System.Windows.Forms.DataGridView()
        Me.FldCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrpBar = New System.Windows.Forms.ToolStrip()
        Me.PrpSav = New System.Windows.Forms.ToolStripButton()
        Me.PrpOne = New System.Windows.Forms.ToolStripSeparator()
        Me.PrpAdd = New System.Windows.Forms.ToolStripButton()
        Me.PrpDel = New System.Windows.Forms.ToolStripButton()
        Me.PrpSrt = New System.Windows.Forms.ToolStripButton()
        Me.PrpTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.PrpCpy = New System.Windows.Forms.ToolStripButton()
        Me.PrpFil = New System.Windows.Forms.ToolStripButton()
        Me.HorSpl = New System.Windows.Forms.SplitContainer()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TabCon = New DotNetSupp.TabControlX()
        Me.AddPln = New System.Windows.Forms.TabPage()
        Me.AddHat = New System.Windows.Forms.TabPage()
        Me.HatLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.HatPrc = New System.Windows.Forms.Button()
        Me.PatLb1 = New System.Windows.Forms.Label()
        Me.PatNam = New System.Windows.Forms.TextBox()
        Me.PatLb2 = New System.Windows.Forms.Label()
        Me.PatScl = New System.Windows.Forms.TextBox()
        Me.PatLb3 = New System.Windows.Forms.Label()
        Me.PatCol = New System.Windows.Forms.TextBox()
        Me.PlnLyo.SuspendLayout()
        Me.ParFrm.SuspendLayout()
        Me.ParSid.SuspendLayout()
        Me.ParTop.SuspendLayout()
        Me.PrpFrm.SuspendLayout()
        Me.PrpBar.SuspendLayout()
        Me.HorSpl.Panel1.SuspendLayout()
        Me.HorSpl.Panel2.SuspendLayout()
        Me.HorSpl.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.AddPln.SuspendLayout()
        Me.AddHat.SuspendLayout()
        Me.HatLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreLbl
        '
        Me.PreLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PreLbl.AutoSize = True
        Me.PreLbl.Location = New System.Drawing.Point(5, 33)
        Me.PreLbl.Margin = New System.Windows.Forms.Padding(1)
        Me.PreLbl.Name = "PreLbl"
        Me.PreLbl.Size = New System.Drawing.Size(36, 13)
        Me.PreLbl.TabIndex = 5
        Me.PreLbl.Text = "Prefix:"
        Me.PreLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PlnPre
        '
        Me.PlnPre.AcceptsReturn = True
        Me.PlnPre.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnPre.BackColor = System.Drawing.SystemColors.Window
        Me.PlnPre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PlnPre.Location = New System.Drawing.Point(45, 30)
        Me.PlnPre.MaxLength = 0
        Me.PlnPre.Name = "PlnPre"
        Me.PlnPre.Size = New System.Drawing.Size(118, 20)
        Me.PlnPre.TabIndex = 0
        '
        'StaLbl
        '
        Me.StaLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.StaLbl.AutoSize = True
        Me.StaLbl.Location = New System.Drawing.Point(9, 82)
        Me.StaLbl.Margin = New System.Windows.Forms.Padding(1)
        Me.StaLbl.Name = "StaLbl"
        Me.StaLbl.Size = New System.Drawing.Size(32, 13)
        Me.StaLbl.TabIndex = 4
        Me.StaLbl.Text = "Start:"
        Me.StaLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PlnBeg
        '
        Me.PlnBeg.AcceptsReturn = True
        Me.PlnBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnBeg.BackColor = System.Drawing.SystemColors.Window
        Me.PlnBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PlnBeg.Location = New System.Drawing.Point(45, 79)
        Me.PlnBeg.MaxLength = 0
        Me.PlnBeg.Name = "PlnBeg"
        Me.PlnBeg.Size = New System.Drawing.Size(118, 20)
        Me.PlnBeg.TabIndex = 1
        Me.PlnBeg.Text = "1"
        '
        'PlnLbl
        '
        Me.PlnLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PlnLbl.AutoSize = True
        Me.PlnLbl.Checked = True
        Me.PlnLbl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PlnLbl.Location = New System.Drawing.Point(43, 123)
        Me.PlnLbl.Margin = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.PlnLbl.Name = "PlnLbl"
        Me.PlnLbl.Size = New System.Drawing.Size(79, 17)
        Me.PlnLbl.TabIndex = 3
        Me.PlnLbl.Text = "Add Labels"
        '
        'PlnPad
        '
        Me.PlnPad.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PlnPad.AutoSize = True
        Me.PlnPad.Checked = True
        Me.PlnPad.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PlnPad.Location = New System.Drawing.Point(43, 104)
        Me.PlnPad.Margin = New System.Windows.Forms.Padding(1, 2, 0, 0)
        Me.PlnPad.Name = "PlnPad"
        Me.PlnPad.Size = New System.Drawing.Size(75, 17)
        Me.PlnPad.TabIndex = 2
        Me.PlnPad.Text = "Pad Zeros"
        '
        'PlnSel
        '
        Me.PlnSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnSel.Location = New System.Drawing.Point(3, 3)
        Me.PlnSel.Name = "PlnSel"
        Me.PlnSel.Size = New System.Drawing.Size(36, 21)
        Me.PlnSel.TabIndex = 0
        Me.PlnSel.Text = "<"
        '
        'PlnRes
        '
        Me.PlnRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PlnRes.AutoSize = True
        Me.PlnRes.Location = New System.Drawing.Point(43, 7)
        Me.PlnRes.Margin = New System.Windows.Forms.Padding(1, 0, 3, 0)
        Me.PlnRes.Name = "PlnRes"
        Me.PlnRes.Size = New System.Drawing.Size(64, 13)
        Me.PlnRes.TabIndex = 2
        Me.PlnRes.Text = "(0) Selected"
        Me.PlnRes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PlnLyo
        '
        Me.PlnLyo.AutoSize = True
        Me.PlnLyo.ColumnCount = 2
        Me.PlnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PlnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PlnLyo.Controls.Add(Me.PlnSel, 0, 0)
        Me.PlnLyo.Controls.Add(Me.PlnPrc, 0, 7)
        Me.PlnLyo.Controls.Add(Me.PlnRes, 1, 0)
        Me.PlnLyo.Controls.Add(Me.PlnBeg, 1, 3)
        Me.PlnLyo.Controls.Add(Me.StaLbl, 0, 3)
        Me.PlnLyo.Controls.Add(Me.PreLbl, 0, 1)
        Me.PlnLyo.Controls.Add(Me.PlnPre, 1, 1)
        Me.PlnLyo.Controls.Add(Me.PlnNum, 0, 2)
        Me.PlnLyo.Controls.Add(Me.PlnTxt, 0, 6)
        Me.PlnLyo.Controls.Add(Me.PlnPad, 1, 4)
        Me.PlnLyo.Controls.Add(Me.PlnLbl, 1, 5)
        Me.PlnLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlnLyo.Location = New System.Drawing.Point(0, 0)
        Me.PlnLyo.Name = "PlnLyo"
        Me.PlnLyo.RowCount = 9
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PlnLyo.Size = New System.Drawing.Size(166, 474)
        Me.PlnLyo.TabIndex = 0
        '
        'PlnPrc
        '
        Me.PlnPrc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnPrc.AutoSize = True
        Me.PlnLyo.SetColumnSpan(Me.PlnPrc, 2)
        Me.PlnPrc.Location = New System.Drawing.Point(3, 166)
        Me.PlnPrc.Name = "PlnPrc"
        Me.PlnPrc.Size = New System.Drawing.Size(160, 23)
        Me.PlnPrc.TabIndex = 1
        Me.PlnPrc.Text = "Process"
        '
        'PlnNum
        '
        Me.PlnNum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PlnNum.AutoSize = True
        Me.PlnNum.Checked = True
        Me.PlnLyo.SetColumnSpan(Me.PlnNum, 2)
        Me.PlnNum.Location = New System.Drawing.Point(3, 56)
        Me.PlnNum.Name = "PlnNum"
        Me.PlnNum.Size = New System.Drawing.Size(87, 17)
        Me.PlnNum.TabIndex = 7
        Me.PlnNum.TabStop = True
        Me.PlnNum.Text = "Auto Number"
        '
        'PlnTxt
        '
        Me.PlnTxt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PlnTxt.AutoSize = True
        Me.PlnLyo.SetColumnSpan(Me.PlnTxt, 2)
        Me.PlnTxt.Location = New System.Drawing.Point(3, 143)
        Me.PlnTxt.Name = "PlnTxt"
        Me.PlnTxt.Size = New System.Drawing.Size(90, 17)
        Me.PlnTxt.TabIndex = 8
        Me.PlnTxt.Text = "Contains Text"
        '
        'ParFrm
        '
        Me.ParFrm.Controls.Add(Me.ParGrd)
        Me.ParFrm.Controls.Add(Me.ParSid)
        Me.ParFrm.Controls.Add(Me.ParTop)
        Me.ParFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParFrm.Location = New System.Drawing.Point(0, 0)
        Me.ParFrm.Name = "ParFrm"
        Me.ParFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ParFrm.Size = New System.Drawing.Size(571, 250)
        Me.ParFrm.TabIndex = 0
        Me.ParFrm.TabStop = False
        Me.ParFrm.Text = "Defined Parcels"
        '
        'ParGrd
        '
        Me.ParGrd.AllowUserToAddRows = False
        Me.ParGrd.AllowUserToDeleteRows = False
        Me.ParGrd.AllowUserToResizeRows = False
        Me.ParGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.ParGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ParGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ParGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ParNam, Me.ParObj, Me.ParDes})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ParGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.ParGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParGrd.Location = New System.Drawing.Point(6, 41)
        Me.ParGrd.Name = "ParGrd"
        Me.ParGrd.RowHeadersVisible = False
        Me.ParGrd.RowTemplate.Height = 18
        Me.ParGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ParGrd.Size = New System.Drawing.Size(533, 203)
        Me.ParGrd.TabIndex = 0
        '
        'ParNam
        '
        Me.ParNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ParNam.HeaderText = "Name"
        Me.ParNam.Name = "ParNam"
        Me.ParNam.ReadOnly = True
        Me.ParNam.Width = 59
        '
        'ParObj
        '
        Me.ParObj.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ParObj.HeaderText = "Objs"
        Me.ParObj.Name = "ParObj"
        Me.ParObj.ReadOnly = True
        Me.ParObj.Width = 54
        '
        'ParDes
        '
        Me.ParDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ParDes.HeaderText = "Description"
        Me.ParDes.Name = "ParDes"
        '
        'ParSid
        '
        Me.ParSid.Dock = System.Windows.Forms.DockStyle.Right
        Me.ParSid.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ParSid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelAll, Me.SelNon, Me.SelEmp})
        Me.ParSid.Location = New System.Drawing.Point(539, 41)
        Me.ParSid.Name = "ParSid"
        Me.ParSid.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ParSid.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ParSid.Size = New System.Drawing.Size(26, 203)
        Me.ParSid.TabIndex = 1
        '
        'SelAll
        '
        Me.SelAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.SelAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(19, 20)
        Me.SelAll.Tag = "CHECK1"
        Me.SelAll.Text = "Select All"
        '
        'SelNon
        '
        Me.SelNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.SelNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(19, 20)
        Me.SelNon.Tag = "CHECK0"
        Me.SelNon.Text = "Clear All"
        '
        'SelEmp
        '
        Me.SelEmp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelEmp.Image = Global.MapWorks.My.Resources.Resources.CHECK3_DK
        Me.SelEmp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelEmp.Name = "SelEmp"
        Me.SelEmp.Size = New System.Drawing.Size(19, 20)
        Me.SelEmp.Tag = "CHECK3"
        Me.SelEmp.Text = "Select Empty"
        '
        'ParTop
        '
        Me.ParTop.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ParTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParCre, Me.TopOne, Me.ShoHlp, Me.ParDel, Me.ParRen, Me.TopTwo, Me.ParAud, Me.ParSho, Me.TopThr, Me.ObjAdd, Me.ObjRem, Me.PtrAdd})
        Me.ParTop.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ParTop.Location = New System.Drawing.Point(6, 16)
        Me.ParTop.Name = "ParTop"
        Me.ParTop.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ParTop.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ParTop.Size = New System.Drawing.Size(559, 25)
        Me.ParTop.TabIndex = 2
        '
        'ParCre
        '
        Me.ParCre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParCre.Image = Global.MapWorks.My.Resources.Resources.NEW_DK
        Me.ParCre.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParCre.Name = "ParCre"
        Me.ParCre.Size = New System.Drawing.Size(23, 22)
        Me.ParCre.Tag = "NEW"
        Me.ParCre.Text = "Create New"
        '
        'TopOne
        '
        Me.TopOne.Name = "TopOne"
        Me.TopOne.Size = New System.Drawing.Size(6, 25)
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
        'ParDel
        '
        Me.ParDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParDel.Image = Global.MapWorks.My.Resources.Resources.DELETE_DK
        Me.ParDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParDel.Name = "ParDel"
        Me.ParDel.Size = New System.Drawing.Size(23, 22)
        Me.ParDel.Tag = "DELETE"
        Me.ParDel.Text = "Delete Selected"
        '
        'ParRen
        '
        Me.ParRen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParRen.Image = Global.MapWorks.My.Resources.Resources.RENAME_DK
        Me.ParRen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParRen.Name = "ParRen"
        Me.ParRen.Size = New System.Drawing.Size(23, 22)
        Me.ParRen.Tag = "RENAME"
        Me.ParRen.Text = "Rename Selected"
        '
        'TopTwo
        '
        Me.TopTwo.Name = "TopTwo"
        Me.TopTwo.Size = New System.Drawing.Size(6, 25)
        '
        'ParAud
        '
        Me.ParAud.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParAud.Image = Global.MapWorks.My.Resources.Resources.AUDIT_DK
        Me.ParAud.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParAud.Name = "ParAud"
        Me.ParAud.Size = New System.Drawing.Size(23, 22)
        Me.ParAud.Tag = "AUDIT"
        Me.ParAud.Text = "Audit Selected"
        '
        'ParSho
        '
        Me.ParSho.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParSho.Image = Global.MapWorks.My.Resources.Resources.POLYLOOP_DK
        Me.ParSho.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParSho.Name = "ParSho"
        Me.ParSho.Size = New System.Drawing.Size(23, 22)
        Me.ParSho.Tag = "POLYLOOP"
        Me.ParSho.Text = "Show Selected"
        '
        'TopThr
        '
        Me.TopThr.Name = "TopThr"
        Me.TopThr.Size = New System.Drawing.Size(6, 25)
        '
        'ObjAdd
        '
        Me.ObjAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ObjAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ObjAdd.Name = "ObjAdd"
        Me.ObjAdd.Size = New System.Drawing.Size(41, 22)
        Me.ObjAdd.Tag = ""
        Me.ObjAdd.Text = "<Add"
        Me.ObjAdd.ToolTipText = "Add Objects"
        '
        'ObjRem
        '
        Me.ObjRem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ObjRem.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ObjRem.Name = "ObjRem"
        Me.ObjRem.Size = New System.Drawing.Size(43, 22)
        Me.ObjRem.Tag = ""
        Me.ObjRem.Text = "<Rem"
        Me.ObjRem.ToolTipText = "Remove Objects"
        '
        'PtrAdd
        '
        Me.PtrAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PtrAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PtrAdd.Name = "PtrAdd"
        Me.PtrAdd.Size = New System.Drawing.Size(57, 22)
        Me.PtrAdd.Tag = ""
        Me.PtrAdd.Text = "<Pointer"
        '
        'PrpFrm
        '
        Me.PrpFrm.Controls.Add(Me.PrpGrd)
        Me.PrpFrm.Controls.Add(Me.PrpBar)
        Me.PrpFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpFrm.Location = New System.Drawing.Point(0, 0)
        Me.PrpFrm.Name = "PrpFrm"
        Me.PrpFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PrpFrm.Size = New System.Drawing.Size(571, 249)
        Me.PrpFrm.TabIndex = 0
        Me.PrpFrm.TabStop = False
        Me.PrpFrm.Text = "Properties"
        '
        'PrpGrd
        '
        Me.PrpGrd.AllowUserToResizeColumns = False
        Me.PrpGrd.AllowUserToResizeRows = False
        Me.PrpGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.PrpGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.PrpGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PrpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldCol, Me.ValCol})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PrpGrd.DefaultCellStyle = DataGridViewCellStyle4
        Me.PrpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpGrd.Location = New System.Drawing.Point(6, 16)
        Me.PrpGrd.Name = "PrpGrd"
        Me.PrpGrd.RowHeadersWidth = 24
        Me.PrpGrd.RowTemplate.Height = 20
        Me.PrpGrd.Size = New System.Drawing.Size(533, 227)
        Me.PrpGrd.TabIndex = 0
        '
        'FldCol
        '
        Me.FldCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.FldCol.HeaderText = "Field"
        Me.FldCol.Name = "FldCol"
        Me.FldCol.Width = 54
        '
        'ValCol
        '
        Me.ValCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ValCol.HeaderText = "Value"
        Me.ValCol.Name = "ValCol"
        '
        'PrpBar
        '
        Me.PrpBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.PrpBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrpBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrpSav, Me.PrpOne, Me.PrpAdd, Me.PrpDel, Me.PrpSrt, Me.PrpTwo, Me.PrpCpy, Me.PrpFil})
        Me.PrpBar.Location = New System.Drawing.Point(539, 16)
        Me.PrpBar.Name = "PrpBar"
        Me.PrpBar.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrpBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrpBar.Size = New System.Drawing.Size(26, 227)
        Me.PrpBar.TabIndex = 1
        '
        'PrpSav
        '
        Me.PrpSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.PrpSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpSav.Name = "PrpSav"
        Me.PrpSav.Size = New System.Drawing.Size(19, 20)
        Me.PrpSav.Tag = "SAVE"
        Me.PrpSav.Text = "Save Changes"
        '
        'PrpOne
        '
        Me.PrpOne.Name = "PrpOne"
        Me.PrpOne.Size = New System.Drawing.Size(19, 6)
        '
        'PrpAdd
        '
        Me.PrpAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpAdd.Image = Global.MapWorks.My.Resources.Resources.ROWADDBOT_DK
        Me.PrpAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpAdd.Name = "PrpAdd"
        Me.PrpAdd.Size = New System.Drawing.Size(19, 20)
        Me.PrpAdd.Tag = "ROWADDBOT"
        Me.PrpAdd.Text = "Row Add"
        '
        'PrpDel
        '
        Me.PrpDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpDel.Image = Global.MapWorks.My.Resources.Resources.ROWDELMID_DK
        Me.PrpDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpDel.Name = "PrpDel"
        Me.PrpDel.Size = New System.Drawing.Size(19, 20)
        Me.PrpDel.Tag = "ROWDELMID"
        Me.PrpDel.Text = "Row Delete"
        '
        'PrpSrt
        '
        Me.PrpSrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpSrt.Image = Global.MapWorks.My.Resources.Resources.SORTASC_DK
        Me.PrpSrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpSrt.Name = "PrpSrt"
        Me.PrpSrt.Size = New System.Drawing.Size(19, 20)
        Me.PrpSrt.Tag = "SORTASC"
        Me.PrpSrt.Text = "Row Sort"
        '
        'PrpTwo
        '
        Me.PrpTwo.Name = "PrpTwo"
        Me.PrpTwo.Size = New System.Drawing.Size(19, 6)
        '
        'PrpCpy
        '
        Me.PrpCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.PrpCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpCpy.Name = "PrpCpy"
        Me.PrpCpy.Size = New System.Drawing.Size(19, 20)
        Me.PrpCpy.Tag = "COPY"
        Me.PrpCpy.Text = "Copy to Clipboard"
        '
        'PrpFil
        '
        Me.PrpFil.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrpFil.Image = Global.MapWorks.My.Resources.Resources.EXPORT_DK
        Me.PrpFil.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrpFil.Name = "PrpFil"
        Me.PrpFil.Size = New System.Drawing.Size(19, 20)
        Me.PrpFil.Tag = "EXPORT"
        Me.PrpFil.Text = "Send To File"
        '
        'HorSpl
        '
        Me.HorSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HorSpl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.HorSpl.Location = New System.Drawing.Point(3, 3)
        Me.HorSpl.Name = "HorSpl"
        Me.HorSpl.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'HorSpl.Panel1
        '
        Me.HorSpl.Panel1.Controls.Add(Me.ParFrm)
        '
        'HorSpl.Panel2
        '
        Me.HorSpl.Panel2.Controls.Add(Me.PrpFrm)
        Me.HorSpl.Size = New System.Drawing.Size(571, 503)
        Me.HorSpl.SplitterDistance = 250
        Me.HorSpl.TabIndex = 1
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.FrmLyo.Controls.Add(Me.HorSpl, 0, 0)
        Me.FrmLyo.Controls.Add(Me.TabCon, 1, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 1
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(757, 509)
        Me.FrmLyo.TabIndex = 0
        '
        'TabCon
        '
        Me.TabCon.Controls.Add(Me.AddPln)
        Me.TabCon.Controls.Add(Me.AddHat)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(580, 3)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(174, 503)
        Me.TabCon.TabIndex = 2
        '
        'AddPln
        '
        Me.AddPln.BackColor = System.Drawing.SystemColors.Control
        Me.AddPln.Controls.Add(Me.PlnLyo)
        Me.AddPln.Location = New System.Drawing.Point(4, 25)
        Me.AddPln.Name = "AddPln"
        Me.AddPln.Size = New System.Drawing.Size(166, 474)
        Me.AddPln.TabIndex = 3
        Me.AddPln.Text = "Polylines"
        '
        'AddHat
        '
        Me.AddHat.BackColor = System.Drawing.SystemColors.Control
        Me.AddHat.Controls.Add(Me.HatLyo)
        Me.AddHat.Location = New System.Drawing.Point(4, 25)
        Me.AddHat.Name = "AddHat"
        Me.AddHat.Size = New System.Drawing.Size(166, 474)
        Me.AddHat.TabIndex = 4
        Me.AddHat.Text = "Hatches"
        '
        'HatLyo
        '
        Me.HatLyo.AutoSize = True
        Me.HatLyo.ColumnCount = 2
        Me.HatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HatLyo.Controls.Add(Me.HatPrc, 0, 3)
        Me.HatLyo.Controls.Add(Me.PatLb1, 0, 0)
        Me.HatLyo.Controls.Add(Me.PatNam, 1, 0)
        Me.HatLyo.Controls.Add(Me.PatLb2, 0, 1)
        Me.HatLyo.Controls.Add(Me.PatScl, 1, 1)
        Me.HatLyo.Controls.Add(Me.PatLb3, 0, 2)
        Me.HatLyo.Controls.Add(Me.PatCol, 1, 2)
        Me.HatLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HatLyo.Location = New System.Drawing.Point(0, 0)
        Me.HatLyo.Name = "HatLyo"
        Me.HatLyo.RowCount = 5
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.HatLyo.Size = New System.Drawing.Size(166, 474)
        Me.HatLyo.TabIndex = 1
        '
        'HatPrc
        '
        Me.HatPrc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HatPrc.AutoSize = True
        Me.HatLyo.SetColumnSpan(Me.HatPrc, 2)
        Me.HatPrc.Location = New System.Drawing.Point(3, 81)
        Me.HatPrc.Name = "HatPrc"
        Me.HatPrc.Size = New System.Drawing.Size(160, 23)
        Me.HatPrc.TabIndex = 1
        Me.HatPrc.Text = "Process"
        '
        'PatLb1
        '
        Me.PatLb1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PatLb1.AutoSize = True
        Me.PatLb1.Location = New System.Drawing.Point(1, 6)
        Me.PatLb1.Margin = New System.Windows.Forms.Padding(1)
        Me.PatLb1.Name = "PatLb1"
        Me.PatLb1.Size = New System.Drawing.Size(44, 13)
        Me.PatLb1.TabIndex = 5
        Me.PatLb1.Text = "Pattern:"
        Me.PatLb1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PatNam
        '
        Me.PatNam.AcceptsReturn = True
        Me.PatNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PatNam.BackColor = System.Drawing.SystemColors.Window
        Me.PatNam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PatNam.Location = New System.Drawing.Point(49, 3)
        Me.PatNam.MaxLength = 0
        Me.PatNam.Name = "PatNam"
        Me.PatNam.Size = New System.Drawing.Size(114, 20)
        Me.PatNam.TabIndex = 0
        '
        'PatLb2
        '
        Me.PatLb2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PatLb2.AutoSize = True
        Me.PatLb2.Location = New System.Drawing.Point(8, 32)
        Me.PatLb2.Margin = New System.Windows.Forms.Padding(1)
        Me.PatLb2.Name = "PatLb2"
        Me.PatLb2.Size = New System.Drawing.Size(37, 13)
        Me.PatLb2.TabIndex = 7
        Me.PatLb2.Text = "Scale:"
        Me.PatLb2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PatScl
        '
        Me.PatScl.AcceptsReturn = True
        Me.PatScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PatScl.BackColor = System.Drawing.SystemColors.Window
        Me.PatScl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PatScl.Location = New System.Drawing.Point(49, 29)
        Me.PatScl.MaxLength = 0
        Me.PatScl.Name = "PatScl"
        Me.PatScl.Size = New System.Drawing.Size(114, 20)
        Me.PatScl.TabIndex = 1
        '
        'PatLb3
        '
        Me.PatLb3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PatLb3.AutoSize = True
        Me.PatLb3.Location = New System.Drawing.Point(11, 58)
        Me.PatLb3.Margin = New System.Windows.Forms.Padding(1)
        Me.PatLb3.Name = "PatLb3"
        Me.PatLb3.Size = New System.Drawing.Size(34, 13)
        Me.PatLb3.TabIndex = 9
        Me.PatLb3.Text = "Color:"
        Me.PatLb3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PatCol
        '
        Me.PatCol.AcceptsReturn = True
        Me.PatCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PatCol.BackColor = System.Drawing.SystemColors.Window
        Me.PatCol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PatCol.Location = New System.Drawing.Point(49, 55)
        Me.PatCol.MaxLength = 0
        Me.PatCol.Name = "PatCol"
        Me.PatCol.Size = New System.Drawing.Size(114, 20)
        Me.PatCol.TabIndex = 3
        '
        'ParManager
        '
        Me.ClientSize = New System.Drawing.Size(760, 515)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(420, 540)
        Me.Name = "ParManager"
        Me.Padding = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Manager"
        Me.PlnLyo.ResumeLayout(False)
        Me.PlnLyo.PerformLayout()
        Me.ParFrm.ResumeLayout(False)
        Me.ParFrm.PerformLayout()
        Me.ParSid.ResumeLayout(False)
        Me.ParSid.PerformLayout()
        Me.ParTop.ResumeLayout(False)
        Me.ParTop.PerformLayout()
        Me.PrpFrm.ResumeLayout(False)
        Me.PrpFrm.PerformLayout()
        Me.PrpBar.ResumeLayout(False)
        Me.PrpBar.PerformLayout()
        Me.HorSpl.Panel1.ResumeLayout(False)
        Me.HorSpl.Panel2.ResumeLayout(False)
        Me.HorSpl.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.TabCon.ResumeLayout(False)
        Me.AddPln.ResumeLayout(False)
        Me.AddPln.PerformLayout()
        Me.AddHat.ResumeLayout(False)
        Me.AddHat.PerformLayout()
        Me.HatLyo.ResumeLayout(False)
        Me.HatLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents PreLbl As Label
    Public WithEvents PlnPre As TextBox
    Public WithEvents StaLbl As Label
    Public WithEvents PlnBeg As TextBox
    Public WithEvents PlnLbl As CheckBox
    Public WithEvents PlnPad As CheckBox
    Public WithEvents PlnSel As Button
    Public WithEvents PlnRes As Label
    Public WithEvents PlnPrc As Button
    Friend WithEvents ParFrm As GroupBox
    Friend WithEvents ParGrd As DataGridView
    Friend WithEvents PlnLyo As TableLayoutPanel
    Friend WithEvents PlnNum As RadioButton
    Friend WithEvents PlnTxt As RadioButton
    Friend WithEvents ParNam As DataGridViewTextBoxColumn
    Friend WithEvents ParObj As DataGridViewTextBoxColumn
    Friend WithEvents ParDes As DataGridViewTextBoxColumn
    Friend WithEvents PrpFrm As GroupBox
    Friend WithEvents PrpBar As ToolStrip
    Friend WithEvents PrpAdd As ToolStripButton
    Friend WithEvents PrpDel As ToolStripButton
    Friend WithEvents PrpSrt As ToolStripButton
    Friend WithEvents PrpTwo As ToolStripSeparator
    Friend WithEvents PrpFil As ToolStripButton
    Friend WithEvents PrpGrd As DataGridView
    Friend WithEvents FldCol As DataGridViewTextBoxColumn
    Friend WithEvents ValCol As DataGridViewTextBoxColumn
    Friend WithEvents PrpSav As ToolStripButton
    Friend WithEvents PrpOne As ToolStripSeparator
    Friend WithEvents HorSpl As SplitContainer
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents PrpCpy As ToolStripButton
    Friend WithEvents ParSid As ToolStrip
    Friend WithEvents SelAll As ToolStripButton
    Friend WithEvents SelNon As ToolStripButton
    Friend WithEvents SelEmp As ToolStripButton
    Friend WithEvents ParTop As ToolStrip
    Friend WithEvents ParCre As ToolStripButton
    Friend WithEvents TopOne As ToolStripSeparator
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents ParDel As ToolStripButton
    Friend WithEvents ParRen As ToolStripButton
    Friend WithEvents TopTwo As ToolStripSeparator
    Friend WithEvents ParAud As ToolStripButton
    Friend WithEvents ParSho As ToolStripButton
    Friend WithEvents TopThr As ToolStripSeparator
    Friend WithEvents ObjAdd As ToolStripButton
    Friend WithEvents ObjRem As ToolStripButton
    Friend WithEvents PtrAdd As ToolStripButton
    Friend WithEvents TabCon As DotNetSupp.TabControlX
    Friend WithEvents AddPln As TabPage
    Friend WithEvents AddHat As TabPage
    Friend WithEvents HatLyo As TableLayoutPanel
    Public WithEvents HatPrc As Button
    Public WithEvents PatLb1 As Label
    Public WithEvents PatNam As TextBox
    Public WithEvents PatLb2 As Label
    Public WithEvents PatScl As TextBox
    Public WithEvents PatLb3 As Label
    Public WithEvents PatCol As TextBox
End Class
