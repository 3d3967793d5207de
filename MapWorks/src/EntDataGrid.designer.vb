<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntDataGrid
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
        components = New ComponentModel.Container()
        TblLyoX = New TableLayoutPanel()
        AddLyo = New TableLayoutPanel()
        Label1 = New Label()
        Label2 = New Label()
        ColTyp = New ComboBox()
        SngNam = New TextBox()
        SngStr = New ToolStrip()
        ColAdd = New ToolStripButton()
        ColObj = New ToolStripButton()
        FldRen = New ToolStripButton()
        FldDel = New ToolStripButton()
        Label5 = New Label()
        PrpLyo = New TableLayoutPanel()
        Label8 = New Label()
        PrpLst = New ListBox()
        PrpStr = New ToolStrip()
        PrpAdd = New ToolStripButton()
        PrpObj = New ToolStripButton()
        Label4 = New Label()
        FldLbl = New Label()
        FldBar = New ToolStrip()
        FldAll = New ToolStripButton()
        FldNon = New ToolStripButton()
        Label3 = New Label()
        TblBar = New ToolStrip()
        DatOnl = New ToolStripButton()
        TblLst = New ListBox()
        DatFrm = New GroupBox()
        DatLyo = New TableLayoutPanel()
        DatBar = New ToolStrip()
        TbrAsc = New ToolStripButton()
        TbrDes = New ToolStripButton()
        HorTwo = New ToolStripSeparator()
        TbrCpy = New ToolStripButton()
        TbrExp = New ToolStripButton()
        TbrPrt = New ToolStripButton()
        TbrTbl = New ToolStripButton()
        TbrExl = New ToolStripButton()
        TbrWrd = New ToolStripButton()
        HorThr = New ToolStripSeparator()
        ShoHlp = New ToolStripButton()
        TopBar = New ToolStrip()
        DatSav = New ToolStripButton()
        SepOne = New ToolStripSeparator()
        TypLbl = New ToolStripLabel()
        ObjTyp = New ToolStripComboBox()
        VerTwo = New ToolStripSeparator()
        DatImp = New ToolStripButton()
        DatExp = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        TbrGrp = New ToolStripButton()
        TbrSel = New ToolStripButton()
        TbrZom = New ToolStripButton()
        WrkGrd = New DataGridView()
        TableLayoutPanel1 = New TableLayoutPanel()
        TooTip = New ToolTip(components)
        TopCon = New DotNetSupp.TabControlX()
        TabAct = New TabPage()
        TrnLyo = New TableLayoutPanel()
        PrcLbl = New Label()
        CmdLb0 = New Label()
        LabTwo = New Label()
        CmdLst = New ComboBox()
        LabOne = New Label()
        CmdOne = New TextBox()
        CmdTwo = New TextBox()
        CmdPrc = New Button()
        PrcAll = New RadioButton()
        PrcSel = New RadioButton()
        TabCol = New TabPage()
        TapPrp = New TabPage()
        TableLayoutPanel2 = New TableLayoutPanel()
        FrmLyo = New TableLayoutPanel()
        TblLyo = New TableLayoutPanel()
        FldLst = New CheckedListBox()
        TblLyoX.SuspendLayout()
        AddLyo.SuspendLayout()
        SngStr.SuspendLayout()
        PrpLyo.SuspendLayout()
        PrpStr.SuspendLayout()
        FldBar.SuspendLayout()
        TblBar.SuspendLayout()
        DatFrm.SuspendLayout()
        DatLyo.SuspendLayout()
        DatBar.SuspendLayout()
        TopBar.SuspendLayout()
        CType(WrkGrd, ComponentModel.ISupportInitialize).BeginInit()
        TopCon.SuspendLayout()
        TabAct.SuspendLayout()
        TrnLyo.SuspendLayout()
        TabCol.SuspendLayout()
        TapPrp.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        FrmLyo.SuspendLayout()
        TblLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' TblLyoX
        ' 
        TblLyoX.AutoSize = True
        TblLyoX.ColumnCount = 2
        TblLyoX.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TblLyoX.ColumnStyles.Add(New ColumnStyle())
        TblLyoX.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        TblLyoX.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        TblLyoX.Controls.Add(AddLyo, 0, 2)
        TblLyoX.Controls.Add(SngStr, 1, 2)
        TblLyoX.Controls.Add(Label5, 0, 1)
        TblLyoX.Dock = DockStyle.Fill
        TblLyoX.Location = New Point(0, 0)
        TblLyoX.Name = "TblLyoX"
        TblLyoX.RowCount = 6
        TblLyoX.RowStyles.Add(New RowStyle())
        TblLyoX.RowStyles.Add(New RowStyle())
        TblLyoX.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TblLyoX.RowStyles.Add(New RowStyle())
        TblLyoX.RowStyles.Add(New RowStyle())
        TblLyoX.RowStyles.Add(New RowStyle())
        TblLyoX.Size = New Size(248, 111)
        TblLyoX.TabIndex = 0
        ' 
        ' AddLyo
        ' 
        AddLyo.AutoSize = True
        AddLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        AddLyo.ColumnCount = 2
        AddLyo.ColumnStyles.Add(New ColumnStyle())
        AddLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        AddLyo.Controls.Add(Label1, 0, 0)
        AddLyo.Controls.Add(Label2, 0, 1)
        AddLyo.Controls.Add(ColTyp, 1, 1)
        AddLyo.Controls.Add(SngNam, 1, 0)
        AddLyo.Dock = DockStyle.Fill
        AddLyo.Location = New Point(3, 24)
        AddLyo.Margin = New Padding(3, 1, 3, 3)
        AddLyo.Name = "AddLyo"
        AddLyo.RowCount = 2
        AddLyo.RowStyles.Add(New RowStyle())
        AddLyo.RowStyles.Add(New RowStyle())
        AddLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        AddLyo.Size = New Size(213, 84)
        AddLyo.TabIndex = 2
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(3, 4)
        Label1.Margin = New Padding(3, 1, 3, 1)
        Label1.Name = "Label1"
        Label1.Size = New Size(52, 20)
        Label1.TabIndex = 0
        Label1.Text = "Name:"
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(12, 35)
        Label2.Margin = New Padding(3, 6, 3, 1)
        Label2.Name = "Label2"
        Label2.Size = New Size(43, 20)
        Label2.TabIndex = 1
        Label2.Text = "Type:"
        ' 
        ' ColTyp
        ' 
        ColTyp.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ColTyp.DropDownStyle = ComboBoxStyle.DropDownList
        ColTyp.FormattingEnabled = True
        ColTyp.Items.AddRange(New Object() {"Double", "Integer", "String"})
        ColTyp.Location = New Point(60, 29)
        ColTyp.Margin = New Padding(2, 0, 2, 0)
        ColTyp.Name = "ColTyp"
        ColTyp.Size = New Size(151, 28)
        ColTyp.TabIndex = 2
        ' 
        ' SngNam
        ' 
        SngNam.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        SngNam.Location = New Point(60, 1)
        SngNam.Margin = New Padding(2, 1, 2, 1)
        SngNam.Name = "SngNam"
        SngNam.Size = New Size(151, 27)
        SngNam.TabIndex = 3
        ' 
        ' SngStr
        ' 
        SngStr.Dock = DockStyle.Fill
        SngStr.GripStyle = ToolStripGripStyle.Hidden
        SngStr.ImageScalingSize = New Size(20, 20)
        SngStr.Items.AddRange(New ToolStripItem() {ColAdd, ColObj, FldRen, FldDel})
        SngStr.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        SngStr.Location = New Point(219, 23)
        SngStr.Name = "SngStr"
        SngStr.Padding = New Padding(0, 0, 0, 3)
        SngStr.RenderMode = ToolStripRenderMode.System
        SngStr.Size = New Size(29, 88)
        SngStr.TabIndex = 4
        ' 
        ' ColAdd
        ' 
        ColAdd.DisplayStyle = ToolStripItemDisplayStyle.Image
        ColAdd.ImageTransparentColor = Color.Transparent
        ColAdd.Name = "ColAdd"
        ColAdd.Size = New Size(28, 4)
        ColAdd.Tag = "ACCEPT"
        ColAdd.Text = "Add Column"
        ' 
        ' ColObj
        ' 
        ColObj.CheckOnClick = True
        ColObj.DisplayStyle = ToolStripItemDisplayStyle.Image
        ColObj.ImageTransparentColor = Color.Transparent
        ColObj.Name = "ColObj"
        ColObj.Size = New Size(28, 4)
        ColObj.Tag = "ADD"
        ColObj.Text = "Add Data To Objects"
        ' 
        ' FldRen
        ' 
        FldRen.DisplayStyle = ToolStripItemDisplayStyle.Image
        FldRen.ImageTransparentColor = Color.Transparent
        FldRen.Name = "FldRen"
        FldRen.Size = New Size(28, 4)
        FldRen.Tag = "RENAME"
        FldRen.Text = "Rename Column"
        ' 
        ' FldDel
        ' 
        FldDel.DisplayStyle = ToolStripItemDisplayStyle.Image
        FldDel.ImageTransparentColor = Color.Transparent
        FldDel.Name = "FldDel"
        FldDel.Size = New Size(28, 4)
        FldDel.Tag = "DELETE"
        FldDel.Text = "Delete Column"
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label5.AutoSize = True
        Label5.BorderStyle = BorderStyle.FixedSingle
        Label5.Location = New Point(3, 1)
        Label5.Margin = New Padding(3, 1, 3, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(213, 22)
        Label5.TabIndex = 9
        Label5.Text = "Column Add:"
        ' 
        ' PrpLyo
        ' 
        PrpLyo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PrpLyo.AutoSize = True
        PrpLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        PrpLyo.ColumnCount = 2
        PrpLyo.ColumnStyles.Add(New ColumnStyle())
        PrpLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PrpLyo.Controls.Add(Label8, 0, 0)
        PrpLyo.Controls.Add(PrpLst, 1, 0)
        PrpLyo.Location = New Point(3, 24)
        PrpLyo.Margin = New Padding(3, 1, 3, 3)
        PrpLyo.Name = "PrpLyo"
        PrpLyo.RowCount = 1
        PrpLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 25F))
        PrpLyo.Size = New Size(213, 84)
        PrpLyo.TabIndex = 6
        ' 
        ' Label8
        ' 
        Label8.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label8.AutoSize = True
        Label8.Location = New Point(3, 6)
        Label8.Margin = New Padding(3, 6, 3, 1)
        Label8.Name = "Label8"
        Label8.Size = New Size(52, 20)
        Label8.TabIndex = 0
        Label8.Text = "Name:"
        ' 
        ' PrpLst
        ' 
        PrpLst.Dock = DockStyle.Fill
        PrpLst.FormattingEnabled = True
        PrpLst.Location = New Point(61, 3)
        PrpLst.Name = "PrpLst"
        PrpLst.SelectionMode = SelectionMode.MultiExtended
        PrpLst.Size = New Size(149, 78)
        PrpLst.Sorted = True
        PrpLst.TabIndex = 1
        ' 
        ' PrpStr
        ' 
        PrpStr.Dock = DockStyle.None
        PrpStr.GripStyle = ToolStripGripStyle.Hidden
        PrpStr.ImageScalingSize = New Size(20, 20)
        PrpStr.Items.AddRange(New ToolStripItem() {PrpAdd, PrpObj})
        PrpStr.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        PrpStr.Location = New Point(219, 23)
        PrpStr.Name = "PrpStr"
        PrpStr.Padding = New Padding(0, 0, 0, 3)
        PrpStr.RenderMode = ToolStripRenderMode.System
        PrpStr.Size = New Size(29, 19)
        PrpStr.TabIndex = 7
        ' 
        ' PrpAdd
        ' 
        PrpAdd.DisplayStyle = ToolStripItemDisplayStyle.Image
        PrpAdd.ImageTransparentColor = Color.Transparent
        PrpAdd.Name = "PrpAdd"
        PrpAdd.Size = New Size(28, 4)
        PrpAdd.Tag = "ACCEPT"
        PrpAdd.Text = "Add Properties"
        ' 
        ' PrpObj
        ' 
        PrpObj.CheckOnClick = True
        PrpObj.DisplayStyle = ToolStripItemDisplayStyle.Image
        PrpObj.ImageTransparentColor = Color.Transparent
        PrpObj.Name = "PrpObj"
        PrpObj.Size = New Size(28, 4)
        PrpObj.Tag = "ADD"
        PrpObj.Text = "Add Data To Objects"
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label4.AutoSize = True
        Label4.BorderStyle = BorderStyle.FixedSingle
        Label4.Location = New Point(3, 1)
        Label4.Margin = New Padding(3, 1, 3, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(213, 22)
        Label4.TabIndex = 8
        Label4.Text = "Property Add:"
        ' 
        ' FldLbl
        ' 
        FldLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        FldLbl.AutoSize = True
        FldLbl.BorderStyle = BorderStyle.Fixed3D
        FldLbl.Location = New Point(158, 1)
        FldLbl.Margin = New Padding(3, 1, 3, 1)
        FldLbl.Name = "FldLbl"
        FldLbl.Size = New Size(120, 22)
        FldLbl.TabIndex = 0
        FldLbl.Text = "Fields:"
        ' 
        ' FldBar
        ' 
        FldBar.Dock = DockStyle.None
        FldBar.GripStyle = ToolStripGripStyle.Hidden
        FldBar.ImageScalingSize = New Size(20, 20)
        FldBar.Items.AddRange(New ToolStripItem() {FldAll, FldNon})
        FldBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        FldBar.Location = New Point(281, 24)
        FldBar.Name = "FldBar"
        FldBar.Padding = New Padding(0, 0, 0, 3)
        FldBar.RenderMode = ToolStripRenderMode.System
        FldBar.Size = New Size(29, 19)
        FldBar.TabIndex = 5
        ' 
        ' FldAll
        ' 
        FldAll.DisplayStyle = ToolStripItemDisplayStyle.Image
        FldAll.ImageTransparentColor = Color.Transparent
        FldAll.Name = "FldAll"
        FldAll.Size = New Size(28, 4)
        FldAll.Tag = "CHECK1"
        FldAll.Text = "Select All"
        ' 
        ' FldNon
        ' 
        FldNon.DisplayStyle = ToolStripItemDisplayStyle.Image
        FldNon.ImageTransparentColor = Color.Transparent
        FldNon.Name = "FldNon"
        FldNon.Size = New Size(28, 4)
        FldNon.Tag = "CHECK0"
        FldNon.Text = "Clear All"
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label3.AutoSize = True
        Label3.BorderStyle = BorderStyle.Fixed3D
        Label3.Location = New Point(3, 1)
        Label3.Margin = New Padding(3, 1, 3, 1)
        Label3.Name = "Label3"
        Label3.Size = New Size(120, 22)
        Label3.TabIndex = 11
        Label3.Text = "Tables:"
        ' 
        ' TblBar
        ' 
        TblBar.Dock = DockStyle.None
        TblBar.GripStyle = ToolStripGripStyle.Hidden
        TblBar.ImageScalingSize = New Size(20, 20)
        TblBar.Items.AddRange(New ToolStripItem() {DatOnl})
        TblBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        TblBar.Location = New Point(126, 24)
        TblBar.Name = "TblBar"
        TblBar.Padding = New Padding(0, 0, 0, 3)
        TblBar.RenderMode = ToolStripRenderMode.System
        TblBar.Size = New Size(29, 12)
        TblBar.TabIndex = 10
        ' 
        ' DatOnl
        ' 
        DatOnl.CheckOnClick = True
        DatOnl.DisplayStyle = ToolStripItemDisplayStyle.Image
        DatOnl.ImageTransparentColor = Color.Transparent
        DatOnl.Name = "DatOnl"
        DatOnl.Size = New Size(28, 4)
        DatOnl.Tag = "ETCETERA"
        DatOnl.Text = "Must Contain Existing Data"
        ' 
        ' TblLst
        ' 
        TblLst.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        TblLst.FormattingEnabled = True
        TblLst.Location = New Point(3, 27)
        TblLst.Name = "TblLst"
        TblLst.Size = New Size(120, 104)
        TblLst.TabIndex = 12
        ' 
        ' DatFrm
        ' 
        FrmLyo.SetColumnSpan(DatFrm, 2)
        DatFrm.Controls.Add(DatLyo)
        DatFrm.Dock = DockStyle.Fill
        DatFrm.Location = New Point(3, 153)
        DatFrm.Name = "DatFrm"
        DatFrm.Size = New Size(572, 299)
        DatFrm.TabIndex = 0
        DatFrm.TabStop = False
        DatFrm.Text = "Data Grid"
        ' 
        ' DatLyo
        ' 
        DatLyo.ColumnCount = 2
        DatLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        DatLyo.ColumnStyles.Add(New ColumnStyle())
        DatLyo.Controls.Add(DatBar, 1, 2)
        DatLyo.Controls.Add(TopBar, 0, 1)
        DatLyo.Controls.Add(WrkGrd, 0, 2)
        DatLyo.Dock = DockStyle.Fill
        DatLyo.Location = New Point(3, 23)
        DatLyo.Name = "DatLyo"
        DatLyo.RowCount = 3
        DatLyo.RowStyles.Add(New RowStyle())
        DatLyo.RowStyles.Add(New RowStyle())
        DatLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        DatLyo.Size = New Size(566, 273)
        DatLyo.TabIndex = 0
        ' 
        ' DatBar
        ' 
        DatBar.Dock = DockStyle.None
        DatBar.GripStyle = ToolStripGripStyle.Hidden
        DatBar.ImageScalingSize = New Size(20, 20)
        DatBar.Items.AddRange(New ToolStripItem() {TbrAsc, TbrDes, HorTwo, TbrCpy, TbrExp, TbrPrt, TbrTbl, TbrExl, TbrWrd, HorThr, ShoHlp})
        DatBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        DatBar.Location = New Point(537, 31)
        DatBar.Name = "DatBar"
        DatBar.Padding = New Padding(0, 0, 0, 3)
        DatBar.RenderMode = ToolStripRenderMode.System
        DatBar.Size = New Size(29, 80)
        DatBar.TabIndex = 0
        ' 
        ' TbrAsc
        ' 
        TbrAsc.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrAsc.ImageTransparentColor = Color.Transparent
        TbrAsc.Name = "TbrAsc"
        TbrAsc.Size = New Size(28, 4)
        TbrAsc.Tag = "SORTASC"
        TbrAsc.Text = "Sort Ascending"
        ' 
        ' TbrDes
        ' 
        TbrDes.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrDes.ImageTransparentColor = Color.Transparent
        TbrDes.Name = "TbrDes"
        TbrDes.Size = New Size(28, 4)
        TbrDes.Tag = "SORTDES"
        TbrDes.Text = "Sort Descending"
        ' 
        ' HorTwo
        ' 
        HorTwo.Name = "HorTwo"
        HorTwo.Size = New Size(28, 6)
        ' 
        ' TbrCpy
        ' 
        TbrCpy.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrCpy.ImageTransparentColor = Color.Transparent
        TbrCpy.Name = "TbrCpy"
        TbrCpy.Size = New Size(28, 4)
        TbrCpy.Tag = "COPY"
        TbrCpy.Text = "Copy to Clipboard"
        ' 
        ' TbrExp
        ' 
        TbrExp.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrExp.ImageTransparentColor = Color.Transparent
        TbrExp.Name = "TbrExp"
        TbrExp.Size = New Size(28, 4)
        TbrExp.Tag = "FILEEXP"
        TbrExp.Text = "Export"
        ' 
        ' TbrPrt
        ' 
        TbrPrt.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrPrt.ImageTransparentColor = Color.Transparent
        TbrPrt.Name = "TbrPrt"
        TbrPrt.Size = New Size(28, 4)
        TbrPrt.Tag = "PRINT"
        TbrPrt.Text = "Print"
        ' 
        ' TbrTbl
        ' 
        TbrTbl.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrTbl.ImageTransparentColor = Color.Transparent
        TbrTbl.Name = "TbrTbl"
        TbrTbl.Size = New Size(28, 4)
        TbrTbl.Tag = "CAD"
        TbrTbl.Text = "Place as Table"
        ' 
        ' TbrExl
        ' 
        TbrExl.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrExl.ImageTransparentColor = Color.Transparent
        TbrExl.Name = "TbrExl"
        TbrExl.Size = New Size(28, 4)
        TbrExl.Tag = "EXCEL"
        TbrExl.Text = "Export To Excel"
        ' 
        ' TbrWrd
        ' 
        TbrWrd.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrWrd.ImageTransparentColor = Color.Transparent
        TbrWrd.Name = "TbrWrd"
        TbrWrd.Size = New Size(28, 4)
        TbrWrd.Tag = "WORD"
        TbrWrd.Text = "Export to Word"
        ' 
        ' HorThr
        ' 
        HorThr.Name = "HorThr"
        HorThr.Size = New Size(28, 6)
        ' 
        ' ShoHlp
        ' 
        ShoHlp.DisplayStyle = ToolStripItemDisplayStyle.Image
        ShoHlp.ImageTransparentColor = Color.Transparent
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(28, 4)
        ShoHlp.Tag = "HELP"
        ShoHlp.Text = "Show Help"
        ' 
        ' TopBar
        ' 
        TopBar.Dock = DockStyle.Fill
        TopBar.GripStyle = ToolStripGripStyle.Hidden
        TopBar.ImageScalingSize = New Size(20, 20)
        TopBar.Items.AddRange(New ToolStripItem() {DatSav, SepOne, TypLbl, ObjTyp, VerTwo, DatImp, DatExp, ToolStripSeparator1, TbrGrp, TbrSel, TbrZom})
        TopBar.Location = New Point(0, 0)
        TopBar.Name = "TopBar"
        TopBar.Padding = New Padding(0, 0, 0, 3)
        TopBar.RenderMode = ToolStripRenderMode.System
        TopBar.Size = New Size(537, 31)
        TopBar.TabIndex = 1
        ' 
        ' DatSav
        ' 
        DatSav.DisplayStyle = ToolStripItemDisplayStyle.Image
        DatSav.ImageTransparentColor = Color.Transparent
        DatSav.Name = "DatSav"
        DatSav.Size = New Size(29, 25)
        DatSav.Tag = "SAVE"
        DatSav.Text = "Save Changes"
        ' 
        ' SepOne
        ' 
        SepOne.Name = "SepOne"
        SepOne.Size = New Size(6, 28)
        ' 
        ' TypLbl
        ' 
        TypLbl.Name = "TypLbl"
        TypLbl.Size = New Size(43, 25)
        TypLbl.Text = "Type:"
        ' 
        ' ObjTyp
        ' 
        ObjTyp.DropDownStyle = ComboBoxStyle.DropDownList
        ObjTyp.FlatStyle = FlatStyle.System
        ObjTyp.Name = "ObjTyp"
        ObjTyp.Size = New Size(120, 28)
        ObjTyp.Sorted = True
        ' 
        ' VerTwo
        ' 
        VerTwo.Name = "VerTwo"
        VerTwo.Size = New Size(6, 28)
        ' 
        ' DatImp
        ' 
        DatImp.DisplayStyle = ToolStripItemDisplayStyle.Image
        DatImp.ImageTransparentColor = Color.Transparent
        DatImp.Name = "DatImp"
        DatImp.Size = New Size(29, 25)
        DatImp.Tag = "IMPORT"
        DatImp.Text = "Import Data"
        ' 
        ' DatExp
        ' 
        DatExp.DisplayStyle = ToolStripItemDisplayStyle.Image
        DatExp.ImageTransparentColor = Color.Transparent
        DatExp.Name = "DatExp"
        DatExp.Size = New Size(29, 25)
        DatExp.Tag = "EXPORT"
        DatExp.Text = "Export Data"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 28)
        ' 
        ' TbrGrp
        ' 
        TbrGrp.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrGrp.ImageTransparentColor = Color.Transparent
        TbrGrp.Name = "TbrGrp"
        TbrGrp.Size = New Size(29, 25)
        TbrGrp.Tag = "GROUP"
        TbrGrp.Text = "Group Objects"
        ' 
        ' TbrSel
        ' 
        TbrSel.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrSel.ImageTransparentColor = Color.Transparent
        TbrSel.Name = "TbrSel"
        TbrSel.Size = New Size(29, 25)
        TbrSel.Tag = "SELECT"
        TbrSel.Text = "Select Object(s)"
        ' 
        ' TbrZom
        ' 
        TbrZom.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrZom.ImageTransparentColor = Color.Transparent
        TbrZom.Name = "TbrZom"
        TbrZom.Size = New Size(29, 25)
        TbrZom.Tag = "ZOOMOBJ"
        TbrZom.Text = "Zoom Object(s)"
        ' 
        ' WrkGrd
        ' 
        WrkGrd.AllowUserToAddRows = False
        WrkGrd.AllowUserToDeleteRows = False
        WrkGrd.AllowUserToOrderColumns = True
        WrkGrd.AllowUserToResizeRows = False
        WrkGrd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        WrkGrd.Dock = DockStyle.Fill
        WrkGrd.Location = New Point(3, 34)
        WrkGrd.Name = "WrkGrd"
        WrkGrd.RowHeadersWidth = 26
        WrkGrd.Size = New Size(531, 236)
        WrkGrd.TabIndex = 2
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.Size = New Size(200, 100)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' TopCon
        ' 
        TopCon.Controls.Add(TabAct)
        TopCon.Controls.Add(TabCol)
        TopCon.Controls.Add(TapPrp)
        TopCon.Dock = DockStyle.Fill
        TopCon.Location = New Point(319, 3)
        TopCon.Name = "TopCon"
        TopCon.SelectedIndex = 0
        TopCon.Size = New Size(256, 144)
        TopCon.TabIndex = 2
        ' 
        ' TabAct
        ' 
        TabAct.Controls.Add(TrnLyo)
        TabAct.Location = New Point(4, 29)
        TabAct.Name = "TabAct"
        TabAct.Padding = New Padding(3)
        TabAct.Size = New Size(248, 111)
        TabAct.TabIndex = 3
        TabAct.Text = "Actions"
        ' 
        ' TrnLyo
        ' 
        TrnLyo.AutoSize = True
        TrnLyo.ColumnCount = 4
        TrnLyo.ColumnStyles.Add(New ColumnStyle())
        TrnLyo.ColumnStyles.Add(New ColumnStyle())
        TrnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TrnLyo.ColumnStyles.Add(New ColumnStyle())
        TrnLyo.Controls.Add(PrcLbl, 0, 3)
        TrnLyo.Controls.Add(CmdLb0, 0, 0)
        TrnLyo.Controls.Add(LabTwo, 0, 2)
        TrnLyo.Controls.Add(CmdLst, 1, 0)
        TrnLyo.Controls.Add(LabOne, 0, 1)
        TrnLyo.Controls.Add(CmdOne, 1, 1)
        TrnLyo.Controls.Add(CmdTwo, 1, 2)
        TrnLyo.Controls.Add(CmdPrc, 3, 0)
        TrnLyo.Controls.Add(PrcAll, 1, 3)
        TrnLyo.Controls.Add(PrcSel, 2, 3)
        TrnLyo.Dock = DockStyle.Fill
        TrnLyo.Location = New Point(3, 3)
        TrnLyo.Name = "TrnLyo"
        TrnLyo.RowCount = 4
        TrnLyo.RowStyles.Add(New RowStyle())
        TrnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TrnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TrnLyo.RowStyles.Add(New RowStyle())
        TrnLyo.Size = New Size(242, 105)
        TrnLyo.TabIndex = 1
        ' 
        ' PrcLbl
        ' 
        PrcLbl.Anchor = AnchorStyles.Right
        PrcLbl.AutoSize = True
        PrcLbl.Location = New Point(11, 79)
        PrcLbl.Margin = New Padding(3)
        PrcLbl.Name = "PrcLbl"
        PrcLbl.Size = New Size(47, 20)
        PrcLbl.TabIndex = 10
        PrcLbl.Text = "Rows:"
        ' 
        ' CmdLb0
        ' 
        CmdLb0.Anchor = AnchorStyles.Right
        CmdLb0.AutoSize = True
        CmdLb0.Location = New Point(3, 6)
        CmdLb0.Margin = New Padding(3, 1, 3, 1)
        CmdLb0.Name = "CmdLb0"
        CmdLb0.Size = New Size(55, 20)
        CmdLb0.TabIndex = 3
        CmdLb0.Text = "Action:"
        ' 
        ' LabTwo
        ' 
        LabTwo.Dock = DockStyle.Fill
        LabTwo.Location = New Point(3, 56)
        LabTwo.Margin = New Padding(3)
        LabTwo.Name = "LabTwo"
        LabTwo.Size = New Size(55, 15)
        LabTwo.TabIndex = 5
        LabTwo.Text = "Value:"
        LabTwo.TextAlign = ContentAlignment.TopCenter
        ' 
        ' CmdLst
        ' 
        CmdLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TrnLyo.SetColumnSpan(CmdLst, 2)
        CmdLst.DropDownStyle = ComboBoxStyle.DropDownList
        CmdLst.FormattingEnabled = True
        CmdLst.Items.AddRange(New Object() {"Find Fragment", "---------------", "Add Value", "Subtract Value", "Multiply Value", "Divide Value", "Invert Values", "Round Values", "---------------", "Upper Case", "Lower Case", "Sentence Case", "Title Case", "Find/Replace", "Prefix/Suffix", "Set String", "---------------", "Select Content", "Select Range"})
        CmdLst.Location = New Point(64, 2)
        CmdLst.Margin = New Padding(3, 2, 3, 2)
        CmdLst.Name = "CmdLst"
        CmdLst.Size = New Size(148, 28)
        CmdLst.TabIndex = 4
        ' 
        ' LabOne
        ' 
        LabOne.Dock = DockStyle.Fill
        LabOne.Location = New Point(3, 35)
        LabOne.Margin = New Padding(3)
        LabOne.Name = "LabOne"
        LabOne.Size = New Size(55, 15)
        LabOne.TabIndex = 5
        LabOne.Text = "Value:"
        LabOne.TextAlign = ContentAlignment.TopCenter
        ' 
        ' CmdOne
        ' 
        CmdOne.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        CmdOne.BorderStyle = BorderStyle.FixedSingle
        TrnLyo.SetColumnSpan(CmdOne, 2)
        CmdOne.Location = New Point(64, 34)
        CmdOne.Margin = New Padding(3, 2, 3, 2)
        CmdOne.Multiline = True
        CmdOne.Name = "CmdOne"
        CmdOne.Size = New Size(148, 17)
        CmdOne.TabIndex = 7
        ' 
        ' CmdTwo
        ' 
        CmdTwo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        CmdTwo.BorderStyle = BorderStyle.FixedSingle
        TrnLyo.SetColumnSpan(CmdTwo, 2)
        CmdTwo.Location = New Point(64, 55)
        CmdTwo.Margin = New Padding(3, 2, 3, 2)
        CmdTwo.Multiline = True
        CmdTwo.Name = "CmdTwo"
        CmdTwo.Size = New Size(148, 17)
        CmdTwo.TabIndex = 8
        ' 
        ' CmdPrc
        ' 
        CmdPrc.AutoSize = True
        CmdPrc.Dock = DockStyle.Fill
        CmdPrc.Location = New Point(215, 0)
        CmdPrc.Margin = New Padding(0)
        CmdPrc.Name = "CmdPrc"
        CmdPrc.Size = New Size(27, 32)
        CmdPrc.TabIndex = 9
        CmdPrc.Tag = "COG"
        ' 
        ' PrcAll
        ' 
        PrcAll.Anchor = AnchorStyles.Left
        PrcAll.AutoSize = True
        PrcAll.Location = New Point(64, 77)
        PrcAll.Name = "PrcAll"
        PrcAll.Size = New Size(48, 24)
        PrcAll.TabIndex = 11
        PrcAll.TabStop = True
        PrcAll.Text = "All"
        ' 
        ' PrcSel
        ' 
        PrcSel.Anchor = AnchorStyles.Left
        PrcSel.AutoSize = True
        PrcSel.Location = New Point(118, 77)
        PrcSel.Name = "PrcSel"
        PrcSel.Size = New Size(87, 24)
        PrcSel.TabIndex = 12
        PrcSel.TabStop = True
        PrcSel.Text = "Selected"
        ' 
        ' TabCol
        ' 
        TabCol.BackColor = SystemColors.Control
        TabCol.Controls.Add(TblLyoX)
        TabCol.Location = New Point(4, 29)
        TabCol.Name = "TabCol"
        TabCol.Size = New Size(248, 111)
        TabCol.TabIndex = 4
        TabCol.Text = "Columns"
        ' 
        ' TapPrp
        ' 
        TapPrp.BackColor = SystemColors.Control
        TapPrp.Controls.Add(TableLayoutPanel2)
        TapPrp.Location = New Point(4, 29)
        TapPrp.Name = "TapPrp"
        TapPrp.Size = New Size(248, 111)
        TapPrp.TabIndex = 5
        TapPrp.Text = "Properties"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.AutoSize = True
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.Controls.Add(PrpLyo, 0, 2)
        TableLayoutPanel2.Controls.Add(PrpStr, 1, 2)
        TableLayoutPanel2.Controls.Add(Label4, 0, 1)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(0, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 6
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.RowStyles.Add(New RowStyle())
        TableLayoutPanel2.Size = New Size(248, 111)
        TableLayoutPanel2.TabIndex = 1
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 2
        FrmLyo.ColumnStyles.Add(New ColumnStyle())
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(TopCon, 1, 0)
        FrmLyo.Controls.Add(DatFrm, 0, 1)
        FrmLyo.Controls.Add(TblLyo, 0, 0)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 150F))
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.Size = New Size(578, 455)
        FrmLyo.TabIndex = 3
        ' 
        ' TblLyo
        ' 
        TblLyo.AutoSize = True
        TblLyo.ColumnCount = 4
        TblLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TblLyo.ColumnStyles.Add(New ColumnStyle())
        TblLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TblLyo.ColumnStyles.Add(New ColumnStyle())
        TblLyo.Controls.Add(FldBar, 3, 1)
        TblLyo.Controls.Add(FldLbl, 2, 0)
        TblLyo.Controls.Add(Label3, 0, 0)
        TblLyo.Controls.Add(TblLst, 0, 1)
        TblLyo.Controls.Add(TblBar, 1, 1)
        TblLyo.Controls.Add(FldLst, 2, 1)
        TblLyo.Dock = DockStyle.Fill
        TblLyo.Location = New Point(3, 3)
        TblLyo.Name = "TblLyo"
        TblLyo.RowCount = 2
        TblLyo.RowStyles.Add(New RowStyle())
        TblLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TblLyo.Size = New Size(310, 144)
        TblLyo.TabIndex = 0
        ' 
        ' FldLst
        ' 
        FldLst.Dock = DockStyle.Fill
        FldLst.FormattingEnabled = True
        FldLst.Location = New Point(158, 27)
        FldLst.Name = "FldLst"
        FldLst.Size = New Size(120, 114)
        FldLst.TabIndex = 13
        ' 
        ' EntDataGrid
        ' 
        ClientSize = New Size(584, 461)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(600, 500)
        Name = "EntDataGrid"
        Padding = New Padding(3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Entity Data Manager"
        TblLyoX.ResumeLayout(False)
        TblLyoX.PerformLayout()
        AddLyo.ResumeLayout(False)
        AddLyo.PerformLayout()
        SngStr.ResumeLayout(False)
        SngStr.PerformLayout()
        PrpLyo.ResumeLayout(False)
        PrpLyo.PerformLayout()
        PrpStr.ResumeLayout(False)
        PrpStr.PerformLayout()
        FldBar.ResumeLayout(False)
        FldBar.PerformLayout()
        TblBar.ResumeLayout(False)
        TblBar.PerformLayout()
        DatFrm.ResumeLayout(False)
        DatLyo.ResumeLayout(False)
        DatLyo.PerformLayout()
        DatBar.ResumeLayout(False)
        DatBar.PerformLayout()
        TopBar.ResumeLayout(False)
        TopBar.PerformLayout()
        CType(WrkGrd, ComponentModel.ISupportInitialize).EndInit()
        TopCon.ResumeLayout(False)
        TabAct.ResumeLayout(False)
        TabAct.PerformLayout()
        TrnLyo.ResumeLayout(False)
        TrnLyo.PerformLayout()
        TabCol.ResumeLayout(False)
        TabCol.PerformLayout()
        TapPrp.ResumeLayout(False)
        TapPrp.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        TblLyo.ResumeLayout(False)
        TblLyo.PerformLayout()
        ResumeLayout(False)
    End Sub

  Friend WithEvents WrkGrd As DataGridView
  Friend WithEvents TopBar As ToolStrip
  Friend WithEvents DatBar As ToolStrip
  Friend WithEvents TbrCpy As ToolStripButton
  Friend WithEvents TbrExp As ToolStripButton
  Friend WithEvents TbrPrt As ToolStripButton
  Friend WithEvents TbrTbl As ToolStripButton
  Friend WithEvents TbrExl As ToolStripButton
  Friend WithEvents TbrWrd As ToolStripButton
  Friend WithEvents ShoHlp As ToolStripButton
  Friend WithEvents TblLyoX As TableLayoutPanel
  Friend WithEvents DatFrm As GroupBox
  Friend WithEvents DatLyo As TableLayoutPanel
  Friend WithEvents FldLbl As Label
  Friend WithEvents AddLyo As TableLayoutPanel
  Friend WithEvents TbrAsc As ToolStripButton
  Friend WithEvents TbrDes As ToolStripButton
  Friend WithEvents HorTwo As ToolStripSeparator
  Friend WithEvents VerTwo As ToolStripSeparator
  Friend WithEvents ColTyp As ComboBox
  Friend WithEvents HorThr As ToolStripSeparator
  Friend WithEvents Label1 As Label
  Friend WithEvents Label2 As Label
  Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
  Friend WithEvents TooTip As ToolTip
  Friend WithEvents FldBar As ToolStrip
  Friend WithEvents SngStr As ToolStrip
  Friend WithEvents ColObj As ToolStripButton
  Friend WithEvents ColAdd As ToolStripButton
  Friend WithEvents PrpLyo As TableLayoutPanel
  Friend WithEvents Label8 As Label
  Friend WithEvents PrpLst As ListBox
  Friend WithEvents PrpStr As ToolStrip
  Friend WithEvents PrpAdd As ToolStripButton
  Friend WithEvents PrpObj As ToolStripButton
  Friend WithEvents Label4 As Label
  Friend WithEvents Label5 As Label
  Friend WithEvents SngNam As TextBox
  Friend WithEvents DatImp As ToolStripButton
  Friend WithEvents DatExp As ToolStripButton
  Friend WithEvents ObjTyp As ToolStripComboBox
  Friend WithEvents TblBar As ToolStrip
  Friend WithEvents DatOnl As ToolStripButton
  Friend WithEvents TopCon As DotNetSupp.TabControlX
  Friend WithEvents TabAct As TabPage
  Friend WithEvents TrnLyo As TableLayoutPanel
  Friend WithEvents TabCol As TabPage
  Friend WithEvents FrmLyo As TableLayoutPanel
  Friend WithEvents TypLbl As ToolStripLabel
  Friend WithEvents CmdLb0 As Label
  Friend WithEvents CmdLst As ComboBox
  Friend WithEvents LabTwo As Label
  Friend WithEvents LabOne As Label
  Friend WithEvents CmdOne As TextBox
  Friend WithEvents CmdTwo As TextBox
  Friend WithEvents CmdPrc As Button
  Friend WithEvents Label3 As Label
  Friend WithEvents TblLst As ListBox
  Friend WithEvents TblLyo As TableLayoutPanel
  Friend WithEvents FldAll As ToolStripButton
  Friend WithEvents FldNon As ToolStripButton
  Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
  Friend WithEvents TbrZom As ToolStripButton
  Friend WithEvents TbrGrp As ToolStripButton
  Friend WithEvents TbrSel As ToolStripButton
  Friend WithEvents DatSav As ToolStripButton
  Friend WithEvents SepOne As ToolStripSeparator
  Friend WithEvents TapPrp As TabPage
  Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
  Friend WithEvents FldLst As CheckedListBox
  Friend WithEvents FldRen As ToolStripButton
  Friend WithEvents FldDel As ToolStripButton
  Friend WithEvents PrcLbl As Label
  Friend WithEvents PrcAll As RadioButton
  Friend WithEvents PrcSel As RadioButton
End Class
