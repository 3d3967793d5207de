Imports MapWorks
Namespace Global.MapWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurColorRange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SurColorRange))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ObjFrm = New System.Windows.Forms.GroupBox()
        Me.ObjLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SelObj = New System.Windows.Forms.Button()
        Me.ResLbl = New System.Windows.Forms.Label()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DatFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.RngVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGrn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBlu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BldBar = New System.Windows.Forms.ToolStrip()
        Me.MinLbl = New System.Windows.Forms.ToolStripLabel()
        Me.MinVal = New System.Windows.Forms.ToolStripTextBox()
        Me.RngMin = New System.Windows.Forms.ToolStripLabel()
        Me.MaxLbl = New System.Windows.Forms.ToolStripLabel()
        Me.MaxVal = New System.Windows.Forms.ToolStripTextBox()
        Me.RngMax = New System.Windows.Forms.ToolStripLabel()
        Me.IntLbl = New System.Windows.Forms.ToolStripLabel()
        Me.IntVal = New System.Windows.Forms.ToolStripTextBox()
        Me.RngBld = New System.Windows.Forms.ToolStripButton()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.TbrNew = New System.Windows.Forms.ToolStripButton()
        Me.TbrLod = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrSrt = New System.Windows.Forms.ToolStripButton()
        Me.ColSel = New System.Windows.Forms.ToolStripButton()
        Me.GenSmp = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ElvAvg = New System.Windows.Forms.RadioButton()
        Me.NorAzi = New System.Windows.Forms.RadioButton()
        Me.PerSlp = New System.Windows.Forms.RadioButton()
        Me.ObjFrm.SuspendLayout()
        Me.ObjLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.DatFrm.SuspendLayout()
        Me.BldBar.SuspendLayout()
        Me.TooBar.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ObjFrm
        '
        Me.ObjFrm.AutoSize = True
        Me.ObjFrm.Controls.Add(Me.ObjLyo)
        Me.ObjFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjFrm.Location = New System.Drawing.Point(3, 3)
        Me.ObjFrm.Name = "ObjFrm"
        Me.ObjFrm.Size = New System.Drawing.Size(305, 53)
        Me.ObjFrm.Text = "Objects"
        '
        'ObjLyo
        '
        Me.ObjLyo.AutoSize = True
        Me.ObjLyo.ColumnCount = 2
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Controls.Add(Me.SelObj, 0, 0)
        Me.ObjLyo.Controls.Add(Me.ResLbl, 1, 0)
        Me.ObjLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjLyo.Location = New System.Drawing.Point(3, 16)
        Me.ObjLyo.Name = "ObjLyo"
        Me.ObjLyo.RowCount = 1
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ObjLyo.Size = New System.Drawing.Size(299, 34)
        '
        'SelObj
        '
        Me.SelObj.Location = New System.Drawing.Point(3, 3)
        Me.SelObj.Name = "SelObj"
        Me.SelObj.Size = New System.Drawing.Size(69, 28)
        Me.SelObj.Text = "< Select"
        '
        'ResLbl
        '
        Me.ResLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResLbl.AutoSize = True
        Me.ResLbl.Location = New System.Drawing.Point(78, 10)
        Me.ResLbl.Name = "ResLbl"
        Me.ResLbl.Size = New System.Drawing.Size(218, 13)
        Me.ResLbl.Text = "(0) Objects Selected"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(25, 427)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(261, 30)
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 0)
        Me.Accept.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(81, 30)
        Me.Accept.Text = "OK"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(177, 0)
        Me.ShoHlp.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(81, 30)
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(90, 0)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(81, 30)
        Me.Cancel.Text = "Cancel"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.DatFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ObjFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(311, 460)
        '
        'DatFrm
        '
        Me.DatFrm.Controls.Add(Me.WrkGrd)
        Me.DatFrm.Controls.Add(Me.BldBar)
        Me.DatFrm.Controls.Add(Me.TooBar)
        Me.DatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatFrm.Location = New System.Drawing.Point(3, 125)
        Me.DatFrm.Name = "DatFrm"
        Me.DatFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
        Me.DatFrm.Size = New System.Drawing.Size(305, 296)
        Me.DatFrm.Text = "Color Data"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RngVal, Me.ColRed, Me.ColGrn, Me.ColBlu, Me.ColSwa})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(9, 70)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersWidth = 25
        Me.WrkGrd.Size = New System.Drawing.Size(287, 217)
        '
        'RngVal
        '
        Me.RngVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "f2"
        Me.RngVal.DefaultCellStyle = DataGridViewCellStyle3
        Me.RngVal.HeaderText = "Value"
        Me.RngVal.Name = "RngVal"
        Me.RngVal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.RngVal.Width = 59
        '
        'ColRed
        '
        Me.ColRed.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColRed.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColRed.HeaderText = "R"
        Me.ColRed.Name = "ColRed"
        Me.ColRed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColRed.Width = 21
        '
        'ColGrn
        '
        Me.ColGrn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColGrn.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColGrn.HeaderText = "G"
        Me.ColGrn.Name = "ColGrn"
        Me.ColGrn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColGrn.Width = 21
        '
        'ColBlu
        '
        Me.ColBlu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColBlu.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColBlu.HeaderText = "B"
        Me.ColBlu.Name = "ColBlu"
        Me.ColBlu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColBlu.Width = 21
        '
        'ColSwa
        '
        Me.ColSwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColSwa.HeaderText = "Sample"
        Me.ColSwa.Name = "ColSwa"
        Me.ColSwa.ReadOnly = True
        Me.ColSwa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BldBar
        '
        Me.BldBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BldBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MinLbl, Me.MinVal, Me.RngMin, Me.MaxLbl, Me.MaxVal, Me.RngMax, Me.IntLbl, Me.IntVal, Me.RngBld})
        Me.BldBar.Location = New System.Drawing.Point(9, 45)
        Me.BldBar.Name = "BldBar"
        Me.BldBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BldBar.Size = New System.Drawing.Size(287, 25)
        '
        'MinLbl
        '
        Me.MinLbl.Name = "MinLbl"
        Me.MinLbl.Size = New System.Drawing.Size(31, 22)
        Me.MinLbl.Text = "Min:"
        '
        'MinVal
        '
        Me.MinVal.Name = "MinVal"
        Me.MinVal.Size = New System.Drawing.Size(45, 25)
        '
        'RngMin
        '
        Me.RngMin.AutoSize = False
        Me.RngMin.BackColor = System.Drawing.Color.Gray
        Me.RngMin.Name = "RngMin"
        Me.RngMin.Size = New System.Drawing.Size(18, 18)
        Me.RngMin.Tag = "SKIP"
        '
        'MaxLbl
        '
        Me.MaxLbl.Name = "MaxLbl"
        Me.MaxLbl.Size = New System.Drawing.Size(33, 22)
        Me.MaxLbl.Text = "Max:"
        '
        'MaxVal
        '
        Me.MaxVal.Name = "MaxVal"
        Me.MaxVal.Size = New System.Drawing.Size(45, 25)
        '
        'RngMax
        '
        Me.RngMax.AutoSize = False
        Me.RngMax.BackColor = System.Drawing.Color.Silver
        Me.RngMax.Name = "RngMax"
        Me.RngMax.Size = New System.Drawing.Size(18, 18)
        Me.RngMax.Tag = "SKIP"
        '
        'IntLbl
        '
        Me.IntLbl.Name = "IntLbl"
        Me.IntLbl.Size = New System.Drawing.Size(24, 22)
        Me.IntLbl.Text = "Int:"
        '
        'IntVal
        '
        Me.IntVal.Name = "IntVal"
        Me.IntVal.Size = New System.Drawing.Size(36, 25)
        '
        'RngBld
        '
        Me.RngBld.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RngBld.Image = Global.MapWorks.My.Resources.Resources.COG_DK
        Me.RngBld.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RngBld.Name = "RngBld"
        Me.RngBld.Size = New System.Drawing.Size(23, 22)
        Me.RngBld.Tag = "COG"
        Me.RngBld.Text = "Build Range"
        '
        'TooBar
        '
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrNew, Me.TbrLod, Me.TbrSav, Me.SepOne, Me.TbrSrt, Me.ColSel, Me.GenSmp, Me.SepTwo, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.TooBar.Location = New System.Drawing.Point(9, 19)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(287, 26)
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNew.Image = Global.MapWorks.My.Resources.Resources.NEW_DK
        Me.TbrNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New System.Drawing.Size(23, 20)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "Clear"
        '
        'TbrLod
        '
        Me.TbrLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrLod.Image = Global.MapWorks.My.Resources.Resources.OPEN_DK
        Me.TbrLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrLod.Name = "TbrLod"
        Me.TbrLod.Size = New System.Drawing.Size(23, 20)
        Me.TbrLod.Tag = "OPEN"
        Me.TbrLod.Text = "Open"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrSrt
        '
        Me.TbrSrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSrt.Image = Global.MapWorks.My.Resources.Resources.SORTASC_DK
        Me.TbrSrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSrt.Name = "TbrSrt"
        Me.TbrSrt.Size = New System.Drawing.Size(23, 20)
        Me.TbrSrt.Tag = "SORTASC"
        Me.TbrSrt.Text = "Sort by Values"
        '
        'ColSel
        '
        Me.ColSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColSel.Image = Global.MapWorks.My.Resources.Resources.COLORDIA_DK
        Me.ColSel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColSel.Name = "ColSel"
        Me.ColSel.Size = New System.Drawing.Size(23, 20)
        Me.ColSel.Tag = "COLORDIA"
        Me.ColSel.Text = "Select Color"
        '
        'GenSmp
        '
        Me.GenSmp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GenSmp.Image = Global.MapWorks.My.Resources.Resources.GRID_DK
        Me.GenSmp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GenSmp.Name = "GenSmp"
        Me.GenSmp.Size = New System.Drawing.Size(23, 20)
        Me.GenSmp.Tag = "GRID"
        Me.GenSmp.Text = "Generate Samples"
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
        Me.PrmFrm.Location = New System.Drawing.Point(3, 62)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrmFrm.Size = New System.Drawing.Size(305, 57)
        Me.PrmFrm.Text = "Parameter"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.ElvAvg, 0, 0)
        Me.PrmLyo.Controls.Add(Me.NorAzi, 1, 0)
        Me.PrmLyo.Controls.Add(Me.PerSlp, 2, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 19)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 1
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(293, 32)
        '
        'ElvAvg
        '
        Me.ElvAvg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvAvg.AutoSize = True
        Me.ElvAvg.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ElvAvg.Location = New System.Drawing.Point(3, 0)
        Me.ElvAvg.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.ElvAvg.Name = "ElvAvg"
        Me.ElvAvg.Size = New System.Drawing.Size(69, 30)
        Me.ElvAvg.Text = "Elevation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Average"
        '
        'NorAzi
        '
        Me.NorAzi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorAzi.AutoSize = True
        Me.NorAzi.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.NorAzi.Location = New System.Drawing.Point(78, 1)
        Me.NorAzi.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.NorAzi.Name = "NorAzi"
        Me.NorAzi.Size = New System.Drawing.Size(62, 30)
        Me.NorAzi.Text = "Normal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Azimuth"
        '
        'PerSlp
        '
        Me.PerSlp.AutoSize = True
        Me.PerSlp.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.PerSlp.Location = New System.Drawing.Point(146, 1)
        Me.PerSlp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.PerSlp.Name = "PerSlp"
        Me.PerSlp.Size = New System.Drawing.Size(62, 30)
        Me.PerSlp.Text = "Percent" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Slope"
        '
        'SurColorRange
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(317, 466)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(325, 375)
        Me.Name = "SurColorRange"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Color"
        Me.ObjFrm.ResumeLayout(False)
        Me.ObjFrm.PerformLayout()
        Me.ObjLyo.ResumeLayout(False)
        Me.ObjLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.DatFrm.ResumeLayout(False)
        Me.DatFrm.PerformLayout()
        Me.BldBar.ResumeLayout(False)
        Me.BldBar.PerformLayout()
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents ObjFrm As GroupBox
    Friend WithEvents ObjLyo As TableLayoutPanel
    Public WithEvents SelObj As Button
    Public WithEvents ResLbl As Label
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Accept As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents Cancel As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Public WithEvents NorAzi As RadioButton
    Public WithEvents ElvAvg As RadioButton
    Public WithEvents PerSlp As RadioButton
    Public WithEvents DatFrm As GroupBox
    Friend WithEvents WrkGrd As DataGridView
    Friend WithEvents RngVal As DataGridViewTextBoxColumn
    Friend WithEvents ColRed As DataGridViewTextBoxColumn
    Friend WithEvents ColGrn As DataGridViewTextBoxColumn
    Friend WithEvents ColBlu As DataGridViewTextBoxColumn
    Friend WithEvents ColSwa As DataGridViewTextBoxColumn
    Friend WithEvents BldBar As ToolStrip
    Friend WithEvents MinLbl As ToolStripLabel
    Friend WithEvents MinVal As ToolStripTextBox
    Friend WithEvents RngMin As ToolStripLabel
    Friend WithEvents MaxLbl As ToolStripLabel
    Friend WithEvents MaxVal As ToolStripTextBox
    Friend WithEvents RngMax As ToolStripLabel
    Friend WithEvents IntLbl As ToolStripLabel
    Friend WithEvents IntVal As ToolStripTextBox
    Friend WithEvents RngBld As ToolStripButton
    Friend WithEvents TooBar As ToolStrip
    Friend WithEvents TbrNew As ToolStripButton
    Friend WithEvents TbrLod As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents TbrSrt As ToolStripButton
    Friend WithEvents ColSel As ToolStripButton
    Friend WithEvents GenSmp As ToolStripButton
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents TbrPrt As ToolStripButton
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
End Class
End Namespace
