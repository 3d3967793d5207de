<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EpaSwmmImport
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EpaSwmmImport))
        Cancel = New System.Windows.Forms.Button()
        Accept = New System.Windows.Forms.Button()
        BlkFrm = New System.Windows.Forms.GroupBox()
        PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Label5 = New System.Windows.Forms.Label()
        LblFil = New System.Windows.Forms.Label()
        FilSel = New System.Windows.Forms.Button()
        FilNam = New System.Windows.Forms.TextBox()
        CatGrd = New System.Windows.Forms.DataGridView()
        TblLst = New System.Windows.Forms.ComboBox()
        WrkBar = New System.Windows.Forms.ToolStrip()
        TbrCpy = New System.Windows.Forms.ToolStripButton()
        TbrSav = New System.Windows.Forms.ToolStripButton()
        SepOne = New System.Windows.Forms.ToolStripSeparator()
        TbrBro = New System.Windows.Forms.ToolStripButton()
        TbrTbl = New System.Windows.Forms.ToolStripButton()
        TbrExl = New System.Windows.Forms.ToolStripButton()
        TbrWrd = New System.Windows.Forms.ToolStripButton()
        TabCon = New DotNetSupp.TabControlX()
        TabPln = New System.Windows.Forms.TabPage()
        PlnLyo = New System.Windows.Forms.TableLayoutPanel()
        LblCat = New System.Windows.Forms.Label()
        FldLst = New System.Windows.Forms.ComboBox()
        FldIns = New System.Windows.Forms.Button()
        LblLab = New System.Windows.Forms.Label()
        LabTpl = New System.Windows.Forms.TextBox()
        AliLst = New System.Windows.Forms.ComboBox()
        LabAli = New System.Windows.Forms.Label()
        LabHgt = New System.Windows.Forms.Label()
        ConSiz = New System.Windows.Forms.TextBox()
        LabCon = New System.Windows.Forms.Label()
        CatSiz = New System.Windows.Forms.TextBox()
        TabCat = New System.Windows.Forms.TabPage()
        CatLyo = New System.Windows.Forms.TableLayoutPanel()
        SecLst = New System.Windows.Forms.ListBox()
        Label1 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        PriLst = New System.Windows.Forms.ListBox()
        TblLbl = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        ShoHlp = New System.Windows.Forms.Button()
        FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        TooTip = New System.Windows.Forms.ToolTip(components)
        BlkFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        WrkBar.SuspendLayout()
        TabCon.SuspendLayout()
        TabPln.SuspendLayout()
        PlnLyo.SuspendLayout()
        TabCat.SuspendLayout()
        CatLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Cancel.BackColor = SystemColors.Control
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Location = New System.Drawing.Point(69, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New System.Drawing.Size(60, 26)
        Cancel.Text = "Cancel"
        ' 
        ' Accept
        ' 
        Accept.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Accept.BackColor = SystemColors.Control
        Accept.Enabled = False
        Accept.Location = New System.Drawing.Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New System.Drawing.Size(60, 26)
        Accept.Text = "OK"
        ' 
        ' BlkFrm
        ' 
        BlkFrm.AutoSize = True
        BlkFrm.BackColor = SystemColors.Control
        BlkFrm.Controls.Add(PrmLyo)
        BlkFrm.Dock = DockStyle.Fill
        BlkFrm.Location = New System.Drawing.Point(3, 3)
        BlkFrm.Name = "BlkFrm"
        BlkFrm.Size = New System.Drawing.Size(532, 434)
        BlkFrm.Text = "Parameters"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.AutoSize = True
        PrmLyo.ColumnCount = 3
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.Controls.Add(Label5, 0, 3)
        PrmLyo.Controls.Add(LblFil, 0, 0)
        PrmLyo.Controls.Add(FilSel, 2, 0)
        PrmLyo.Controls.Add(FilNam, 1, 0)
        PrmLyo.Controls.Add(CatGrd, 1, 4)
        PrmLyo.Controls.Add(TblLst, 1, 3)
        PrmLyo.Controls.Add(WrkBar, 2, 4)
        PrmLyo.Controls.Add(TabCon, 1, 1)
        PrmLyo.Controls.Add(TblLbl, 0, 4)
        PrmLyo.Controls.Add(Label2, 0, 1)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New System.Drawing.Point(3, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 5
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 200F))
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PrmLyo.Size = New System.Drawing.Size(526, 415)
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Right
        Label5.AutoSize = True
        Label5.BackColor = SystemColors.Control
        Label5.Location = New System.Drawing.Point(37, 233)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(42, 13)
        Label5.Text = "Tables:"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblFil
        ' 
        LblFil.Anchor = AnchorStyles.Right
        LblFil.AutoSize = True
        LblFil.BackColor = SystemColors.Control
        LblFil.Location = New System.Drawing.Point(22, 6)
        LblFil.Name = "LblFil"
        LblFil.Size = New System.Drawing.Size(57, 13)
        LblFil.Text = "File Name:"
        LblFil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' FilSel
        ' 
        FilSel.Anchor = AnchorStyles.None
        FilSel.BackColor = SystemColors.Control
        FilSel.Location = New System.Drawing.Point(502, 2)
        FilSel.Margin = New Padding(3, 1, 3, 1)
        FilSel.Name = "FilSel"
        FilSel.Size = New System.Drawing.Size(21, 21)
        FilSel.Text = "..."
        TooTip.SetToolTip(FilSel, "Select Source File")
        ' 
        ' FilNam
        ' 
        FilNam.AcceptsReturn = True
        FilNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        FilNam.BackColor = SystemColors.Control
        FilNam.Cursor = Cursors.IBeam
        FilNam.Location = New System.Drawing.Point(85, 3)
        FilNam.MaxLength = 0
        FilNam.Name = "FilNam"
        FilNam.ReadOnly = True
        FilNam.Size = New System.Drawing.Size(411, 20)
        ' 
        ' CatGrd
        ' 
        CatGrd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        CatGrd.Dock = DockStyle.Fill
        CatGrd.Location = New System.Drawing.Point(85, 256)
        CatGrd.Name = "CatGrd"
        CatGrd.Size = New System.Drawing.Size(411, 156)
        ' 
        ' TblLst
        ' 
        TblLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TblLst.BackColor = SystemColors.Window
        TblLst.DropDownStyle = ComboBoxStyle.DropDownList
        TblLst.Location = New System.Drawing.Point(85, 229)
        TblLst.Name = "TblLst"
        TblLst.Size = New System.Drawing.Size(411, 21)
        TblLst.Sorted = True
        ' 
        ' WrkBar
        ' 
        WrkBar.Dock = DockStyle.None
        WrkBar.GripStyle = ToolStripGripStyle.Hidden
        WrkBar.Items.AddRange(New ToolStripItem() {TbrCpy, TbrSav, SepOne, TbrBro, TbrTbl, TbrExl, TbrWrd})
        WrkBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        WrkBar.Location = New System.Drawing.Point(499, 253)
        WrkBar.Name = "WrkBar"
        WrkBar.Padding = New Padding(0, 0, 0, 3)
        WrkBar.RenderMode = ToolStripRenderMode.System
        WrkBar.Size = New System.Drawing.Size(23, 149)
        ' 
        ' TbrCpy
        ' 
        TbrCpy.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrCpy.Image = My.Resources.Resources.COPY_DK
        TbrCpy.ImageTransparentColor = Color.Transparent
        TbrCpy.Name = "TbrCpy"
        TbrCpy.Size = New System.Drawing.Size(22, 20)
        TbrCpy.Tag = "COPY"
        TbrCpy.Text = "Copy"
        ' 
        ' TbrSav
        ' 
        TbrSav.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrSav.Image = My.Resources.Resources.SAVE_DK
        TbrSav.ImageTransparentColor = Color.Transparent
        TbrSav.Name = "TbrSav"
        TbrSav.Size = New System.Drawing.Size(22, 20)
        TbrSav.Tag = "SAVE"
        TbrSav.Text = "Save"
        ' 
        ' SepOne
        ' 
        SepOne.Name = "SepOne"
        SepOne.Size = New System.Drawing.Size(22, 6)
        ' 
        ' TbrBro
        ' 
        TbrBro.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrBro.Image = My.Resources.Resources.PRINT_DK
        TbrBro.ImageTransparentColor = Color.Transparent
        TbrBro.Name = "TbrBro"
        TbrBro.Size = New System.Drawing.Size(22, 20)
        TbrBro.Tag = "PRINT"
        TbrBro.Text = "Display in Browser"
        ' 
        ' TbrTbl
        ' 
        TbrTbl.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrTbl.Image = My.Resources.Resources.CAD_DK
        TbrTbl.ImageTransparentColor = Color.Transparent
        TbrTbl.Name = "TbrTbl"
        TbrTbl.Size = New System.Drawing.Size(22, 20)
        TbrTbl.Tag = "CAD"
        TbrTbl.Text = "Send to CAD"
        ' 
        ' TbrExl
        ' 
        TbrExl.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrExl.Image = My.Resources.Resources.EXCEL_DK
        TbrExl.ImageTransparentColor = Color.Transparent
        TbrExl.Name = "TbrExl"
        TbrExl.Size = New System.Drawing.Size(22, 20)
        TbrExl.Tag = "EXCEL"
        TbrExl.Text = "Send to Excel"
        ' 
        ' TbrWrd
        ' 
        TbrWrd.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrWrd.Image = My.Resources.Resources.WORD_DK
        TbrWrd.ImageTransparentColor = Color.Transparent
        TbrWrd.Name = "TbrWrd"
        TbrWrd.Size = New System.Drawing.Size(22, 20)
        TbrWrd.Tag = "WORD"
        TbrWrd.Text = "Send to Word"
        ' 
        ' TabCon
        ' 
        TabCon.Controls.Add(TabPln)
        TabCon.Controls.Add(TabCat)
        TabCon.Dock = DockStyle.Fill
        TabCon.Location = New System.Drawing.Point(82, 26)
        TabCon.Margin = New Padding(0)
        TabCon.Name = "TabCon"
        TabCon.SelectedIndex = 0
        TabCon.Size = New System.Drawing.Size(417, 200)
        ' 
        ' TabPln
        ' 
        TabPln.BackColor = SystemColors.Control
        TabPln.Controls.Add(PlnLyo)
        TabPln.Location = New System.Drawing.Point(4, 25)
        TabPln.Name = "TabPln"
        TabPln.Padding = New Padding(3)
        TabPln.Size = New System.Drawing.Size(409, 171)
        TabPln.Text = "Polylines w/MText"
        ' 
        ' PlnLyo
        ' 
        PlnLyo.ColumnCount = 7
        PlnLyo.ColumnStyles.Add(New ColumnStyle())
        PlnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PlnLyo.ColumnStyles.Add(New ColumnStyle())
        PlnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 54F))
        PlnLyo.ColumnStyles.Add(New ColumnStyle())
        PlnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 54F))
        PlnLyo.ColumnStyles.Add(New ColumnStyle())
        PlnLyo.Controls.Add(LblCat, 0, 0)
        PlnLyo.Controls.Add(FldLst, 1, 0)
        PlnLyo.Controls.Add(FldIns, 6, 1)
        PlnLyo.Controls.Add(LblLab, 0, 1)
        PlnLyo.Controls.Add(LabTpl, 1, 1)
        PlnLyo.Controls.Add(AliLst, 1, 2)
        PlnLyo.Controls.Add(LabAli, 0, 2)
        PlnLyo.Controls.Add(LabHgt, 2, 2)
        PlnLyo.Controls.Add(ConSiz, 5, 2)
        PlnLyo.Controls.Add(LabCon, 4, 2)
        PlnLyo.Controls.Add(CatSiz, 3, 2)
        PlnLyo.Dock = DockStyle.Fill
        PlnLyo.Location = New System.Drawing.Point(3, 3)
        PlnLyo.Name = "PlnLyo"
        PlnLyo.RowCount = 3
        PlnLyo.RowStyles.Add(New RowStyle())
        PlnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PlnLyo.RowStyles.Add(New RowStyle())
        PlnLyo.Size = New System.Drawing.Size(403, 165)
        ' 
        ' LblCat
        ' 
        LblCat.Anchor = AnchorStyles.Right
        LblCat.AutoSize = True
        LblCat.BackColor = SystemColors.Control
        LblCat.Location = New System.Drawing.Point(20, 7)
        LblCat.Name = "LblCat"
        LblCat.Size = New System.Drawing.Size(37, 13)
        LblCat.Text = "Fields:"
        LblCat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' FldLst
        ' 
        FldLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        FldLst.BackColor = SystemColors.Window
        PlnLyo.SetColumnSpan(FldLst, 5)
        FldLst.DropDownStyle = ComboBoxStyle.DropDownList
        FldLst.Location = New System.Drawing.Point(63, 3)
        FldLst.Name = "FldLst"
        FldLst.Size = New System.Drawing.Size(310, 21)
        FldLst.Sorted = True
        ' 
        ' FldIns
        ' 
        FldIns.Anchor = AnchorStyles.Top
        FldIns.BackColor = SystemColors.Control
        FldIns.Location = New System.Drawing.Point(379, 28)
        FldIns.Margin = New Padding(3, 1, 3, 1)
        FldIns.Name = "FldIns"
        FldIns.Size = New System.Drawing.Size(21, 21)
        FldIns.Text = "<"
        TooTip.SetToolTip(FldIns, "Insert Field")
        ' 
        ' LblLab
        ' 
        LblLab.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LblLab.AutoSize = True
        LblLab.BackColor = SystemColors.Control
        LblLab.Location = New System.Drawing.Point(3, 33)
        LblLab.Margin = New Padding(3, 6, 3, 0)
        LblLab.Name = "LblLab"
        LblLab.Size = New System.Drawing.Size(54, 13)
        LblLab.Text = "Template:"
        LblLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LabTpl
        ' 
        LabTpl.AcceptsReturn = True
        LabTpl.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        PlnLyo.SetColumnSpan(LabTpl, 5)
        LabTpl.Location = New System.Drawing.Point(63, 30)
        LabTpl.Multiline = True
        LabTpl.Name = "LabTpl"
        LabTpl.Size = New System.Drawing.Size(310, 105)
        ' 
        ' AliLst
        ' 
        AliLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        AliLst.BackColor = SystemColors.Window
        AliLst.DropDownStyle = ComboBoxStyle.DropDownList
        AliLst.Items.AddRange(New Object() {"TopLeft", "TopCenter", "TopRight", "MiddleLeft", "MiddleCenter", "MiddleRight", "BottomLeft", "BottomCenter", "BottomRight"})
        AliLst.Location = New System.Drawing.Point(63, 141)
        AliLst.Name = "AliLst"
        AliLst.Size = New System.Drawing.Size(98, 21)
        ' 
        ' LabAli
        ' 
        LabAli.Anchor = AnchorStyles.Right
        LabAli.AutoSize = True
        LabAli.BackColor = SystemColors.Control
        LabAli.Location = New System.Drawing.Point(21, 145)
        LabAli.Margin = New Padding(3)
        LabAli.Name = "LabAli"
        LabAli.Size = New System.Drawing.Size(36, 13)
        LabAli.Text = "Label:"
        LabAli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LabHgt
        ' 
        LabHgt.Anchor = AnchorStyles.Right
        LabHgt.AutoSize = True
        LabHgt.BackColor = SystemColors.Control
        LabHgt.Location = New System.Drawing.Point(167, 145)
        LabHgt.Margin = New Padding(3)
        LabHgt.Name = "LabHgt"
        LabHgt.Size = New System.Drawing.Size(41, 13)
        LabHgt.Text = "Height:"
        LabHgt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' ConSiz
        ' 
        ConSiz.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ConSiz.Location = New System.Drawing.Point(325, 141)
        ConSiz.Name = "ConSiz"
        ConSiz.Size = New System.Drawing.Size(48, 20)
        ConSiz.TextAlign = HorizontalAlignment.Right
        ' 
        ' LabCon
        ' 
        LabCon.Anchor = AnchorStyles.Right
        LabCon.AutoSize = True
        LabCon.BackColor = SystemColors.Control
        LabCon.Location = New System.Drawing.Point(268, 145)
        LabCon.Margin = New Padding(3)
        LabCon.Name = "LabCon"
        LabCon.Size = New System.Drawing.Size(51, 13)
        LabCon.Text = "Conduits:"
        LabCon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' CatSiz
        ' 
        CatSiz.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        CatSiz.Location = New System.Drawing.Point(214, 141)
        CatSiz.Name = "CatSiz"
        CatSiz.Size = New System.Drawing.Size(48, 20)
        CatSiz.TextAlign = HorizontalAlignment.Right
        ' 
        ' TabCat
        ' 
        TabCat.BackColor = SystemColors.Control
        TabCat.Controls.Add(CatLyo)
        TabCat.Location = New System.Drawing.Point(4, 25)
        TabCat.Name = "TabCat"
        TabCat.Padding = New Padding(3)
        TabCat.Size = New System.Drawing.Size(406, 171)
        TabCat.Text = "Civil3D Catchment Objectd (2023+)"
        ' 
        ' CatLyo
        ' 
        CatLyo.ColumnCount = 2
        CatLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        CatLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        CatLyo.Controls.Add(SecLst, 1, 1)
        CatLyo.Controls.Add(Label1, 0, 0)
        CatLyo.Controls.Add(Label3, 1, 0)
        CatLyo.Controls.Add(PriLst, 0, 1)
        CatLyo.Dock = DockStyle.Fill
        CatLyo.Location = New System.Drawing.Point(3, 3)
        CatLyo.Name = "CatLyo"
        CatLyo.RowCount = 2
        CatLyo.RowStyles.Add(New RowStyle())
        CatLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        CatLyo.Size = New System.Drawing.Size(400, 165)
        ' 
        ' SecLst
        ' 
        SecLst.Dock = DockStyle.Fill
        SecLst.FormattingEnabled = True
        SecLst.Location = New System.Drawing.Point(203, 24)
        SecLst.Name = "SecLst"
        SecLst.Size = New System.Drawing.Size(194, 138)
        SecLst.Sorted = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.BackColor = SystemColors.Control
        Label1.BorderStyle = BorderStyle.FixedSingle
        Label1.Dock = DockStyle.Fill
        Label1.Location = New System.Drawing.Point(3, 0)
        Label1.Name = "Label1"
        Label1.Padding = New Padding(0, 3, 3, 3)
        Label1.Size = New System.Drawing.Size(194, 21)
        Label1.Text = "Catchment Style:"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.BackColor = SystemColors.Control
        Label3.BorderStyle = BorderStyle.FixedSingle
        Label3.Dock = DockStyle.Fill
        Label3.Location = New System.Drawing.Point(203, 0)
        Label3.Name = "Label3"
        Label3.Padding = New Padding(0, 3, 3, 3)
        Label3.Size = New System.Drawing.Size(194, 21)
        Label3.Text = "Catchment Label Style:"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' PriLst
        ' 
        PriLst.Dock = DockStyle.Fill
        PriLst.FormattingEnabled = True
        PriLst.Location = New System.Drawing.Point(3, 24)
        PriLst.Name = "PriLst"
        PriLst.Size = New System.Drawing.Size(194, 138)
        PriLst.Sorted = True
        ' 
        ' TblLbl
        ' 
        TblLbl.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        TblLbl.AutoSize = True
        TblLbl.BackColor = SystemColors.Control
        TblLbl.Location = New System.Drawing.Point(34, 259)
        TblLbl.Margin = New Padding(3, 6, 3, 0)
        TblLbl.Name = "TblLbl"
        TblLbl.Size = New System.Drawing.Size(45, 13)
        TblLbl.Text = "Results:"
        TblLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label2.AutoSize = True
        Label2.BackColor = SystemColors.Control
        Label2.Location = New System.Drawing.Point(3, 32)
        Label2.Margin = New Padding(3, 6, 3, 0)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(76, 13)
        Label2.Text = "Output Option:"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ShoHlp.BackColor = SystemColors.Control
        ShoHlp.Location = New System.Drawing.Point(135, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New System.Drawing.Size(61, 26)
        ShoHlp.Text = "Help"
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(BlkFrm, 0, 0)
        FrmLyo.Controls.Add(BtnLyo, 0, 1)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New System.Drawing.Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.Size = New System.Drawing.Size(538, 475)
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.None
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New System.Drawing.Point(169, 443)
        BtnLyo.Margin = New Padding(3, 3, 3, 0)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New System.Drawing.Size(199, 32)
        ' 
        ' EpaSwmmImport
        ' 
        AcceptButton = Accept
        CancelButton = Cancel
        ClientSize = New System.Drawing.Size(544, 481)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New System.Drawing.Size(560, 520)
        Name = "EpaSwmmImport"
        Padding = New Padding(3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "EPA SWMM Import"
        BlkFrm.ResumeLayout(False)
        BlkFrm.PerformLayout()
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        WrkBar.ResumeLayout(False)
        WrkBar.PerformLayout()
        TabCon.ResumeLayout(False)
        TabPln.ResumeLayout(False)
        PlnLyo.ResumeLayout(False)
        PlnLyo.PerformLayout()
        TabCat.ResumeLayout(False)
        CatLyo.ResumeLayout(False)
        CatLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        BtnLyo.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Public WithEvents Cancel As Windows.Forms.Button
    Public WithEvents Accept As Windows.Forms.Button
    Public WithEvents BlkFrm As Windows.Forms.GroupBox
    Public WithEvents LblFil As Windows.Forms.Label
    Public WithEvents FilNam As Windows.Forms.TextBox
    Public WithEvents FilSel As Windows.Forms.Button
    Public WithEvents ShoHlp As Windows.Forms.Button
    Friend WithEvents PrmLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents TooTip As Windows.Forms.ToolTip
    Public WithEvents LblLab As Windows.Forms.Label
    Friend WithEvents LabTpl As Windows.Forms.TextBox
    Public WithEvents FldLst As Windows.Forms.ComboBox
    Public WithEvents LblCat As Windows.Forms.Label
    Public WithEvents FldIns As Windows.Forms.Button
    Friend WithEvents WrkBar As Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrBro As Windows.Forms.ToolStripButton
    Friend WithEvents TbrTbl As Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As Windows.Forms.ToolStripButton
    Friend WithEvents CatGrd As Windows.Forms.DataGridView
    Public WithEvents AliLst As Windows.Forms.ComboBox
    Public WithEvents LabAli As Windows.Forms.Label
    Public WithEvents LabCon As Windows.Forms.Label
    Public WithEvents LabHgt As Windows.Forms.Label
    Friend WithEvents CatSiz As Windows.Forms.TextBox
    Friend WithEvents ConSiz As Windows.Forms.TextBox
    Friend WithEvents TabCon As DotNetSupp.TabControlX
    Friend WithEvents TabPln As Windows.Forms.TabPage
    Friend WithEvents TabCat As Windows.Forms.TabPage
    Public WithEvents TblLbl As Windows.Forms.Label
    Public WithEvents Label5 As Windows.Forms.Label
    Public WithEvents TblLst As Windows.Forms.ComboBox
    Friend WithEvents PlnLyo As Windows.Forms.TableLayoutPanel
    Public WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents CatLyo As Windows.Forms.TableLayoutPanel
    Public WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents SecLst As Windows.Forms.ListBox
    Public WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents PriLst As Windows.Forms.ListBox
End Class
