Imports MapWorks
Namespace Global.MapWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntFileView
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PntFileView))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.DatFrm = New System.Windows.Forms.GroupBox()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.PntNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.NumDec = New System.Windows.Forms.ToolStripComboBox()
        Me.UseCom = New System.Windows.Forms.ToolStripButton()
        Me.ProBar = New System.Windows.Forms.ProgressBar()
        Me.FilFrm = New System.Windows.Forms.GroupBox()
        Me.FilLst = New System.Windows.Forms.DataGridView()
        Me.FilNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilSiz = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FolFrm = New System.Windows.Forms.GroupBox()
        Me.DirTre = New System.Windows.Forms.TreeView()
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.HorSpl = New System.Windows.Forms.SplitContainer()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DatFrm.SuspendLayout()
        Me.TooBar.SuspendLayout()
        Me.FilFrm.SuspendLayout()
        Me.FolFrm.SuspendLayout()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.HorSpl.Panel1.SuspendLayout()
        Me.HorSpl.Panel2.SuspendLayout()
        Me.HorSpl.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        'Cancel
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(3, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(109, 28)
        Me.Cancel.Text = "Exit"
        'ShoHlp
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(118, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(110, 28)
        Me.ShoHlp.Text = "Help ..."
        'DatFrm
        Me.DatFrm.Controls.Add(Me.ResGrd)
        Me.DatFrm.Controls.Add(Me.TooBar)
        Me.DatFrm.Controls.Add(Me.ProBar)
        Me.DatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatFrm.Location = New System.Drawing.Point(0, 0)
        Me.DatFrm.Name = "DatFrm"
        Me.DatFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
        Me.DatFrm.Size = New System.Drawing.Size(582, 372)
        Me.DatFrm.Text = "File Data"
        'ResGrd
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AllowUserToResizeRows = False
        Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntNam, Me.PntNor, Me.PntEas, Me.PntElv, Me.PntDes})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle6
        Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ResGrd.Location = New System.Drawing.Point(9, 45)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.RowTemplate.Height = 18
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New System.Drawing.Size(564, 305)
        'PntNam
        Me.PntNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PntNam.DefaultCellStyle = DataGridViewCellStyle2
        Me.PntNam.HeaderText = "Point"
        Me.PntNam.Name = "PntNam"
        Me.PntNam.ReadOnly = True
        Me.PntNam.Width = 56
        'PntNor
        Me.PntNor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PntNor.DefaultCellStyle = DataGridViewCellStyle3
        Me.PntNor.HeaderText = "Northing"
        Me.PntNor.Name = "PntNor"
        Me.PntNor.ReadOnly = True
        Me.PntNor.Width = 72
        'PntEas
        Me.PntEas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PntEas.DefaultCellStyle = DataGridViewCellStyle4
        Me.PntEas.HeaderText = "Easting"
        Me.PntEas.Name = "PntEas"
        Me.PntEas.ReadOnly = True
        Me.PntEas.Width = 67
        'PntElv
        Me.PntElv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PntElv.DefaultCellStyle = DataGridViewCellStyle5
        Me.PntElv.HeaderText = "Elevation"
        Me.PntElv.Name = "PntElv"
        Me.PntElv.ReadOnly = True
        Me.PntElv.Width = 76
        'PntDes
        Me.PntDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PntDes.HeaderText = "Description"
        Me.PntDes.Name = "PntDes"
        Me.PntDes.ReadOnly = True
        'TooBar
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.SepOne, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.SepTwo, Me.NumDec, Me.UseCom})
        Me.TooBar.Location = New System.Drawing.Point(9, 19)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(564, 26)
        'TbrCpy
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        'TbrSav
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        'TbrPrt
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(23, 20)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Display in Browser"
        'SepOne
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        'TbrTbl
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(23, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        'TbrExl
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(23, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        'TbrWrd
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        'SepTwo
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        'NumDec
        Me.NumDec.AutoSize = False
        Me.NumDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.NumDec.Name = "NumDec"
        Me.NumDec.Size = New System.Drawing.Size(45, 23)
        Me.NumDec.Text = "3"
        'UseCom
        Me.UseCom.Checked = True
        Me.UseCom.CheckOnClick = True
        Me.UseCom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseCom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UseCom.Image = CType(resources.GetObject("UseCom.Image"), System.Drawing.Image)
        Me.UseCom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UseCom.Name = "UseCom"
        Me.UseCom.Size = New System.Drawing.Size(23, 20)
        Me.UseCom.Text = ","
        'ProBar
        Me.ProBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProBar.Location = New System.Drawing.Point(9, 350)
        Me.ProBar.Margin = New System.Windows.Forms.Padding(6)
        Me.ProBar.Name = "ProBar"
        Me.ProBar.Size = New System.Drawing.Size(564, 13)
        'FilFrm
        Me.FilFrm.Controls.Add(Me.FilLst)
        Me.FilFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilFrm.Location = New System.Drawing.Point(0, 0)
        Me.FilFrm.Name = "FilFrm"
        Me.FilFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
        Me.FilFrm.Size = New System.Drawing.Size(582, 142)
        Me.FilFrm.Text = "Files"
        'FilLst
        Me.FilLst.AllowUserToAddRows = False
        Me.FilLst.AllowUserToDeleteRows = False
        Me.FilLst.AllowUserToResizeRows = False
        Me.FilLst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.FilLst.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.FilLst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FilLst.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FilNam, Me.FilSiz, Me.FilMod, Me.FilTyp})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FilLst.DefaultCellStyle = DataGridViewCellStyle10
        Me.FilLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilLst.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.FilLst.Location = New System.Drawing.Point(9, 19)
        Me.FilLst.MultiSelect = False
        Me.FilLst.Name = "FilLst"
        Me.FilLst.RowHeadersVisible = False
        Me.FilLst.RowTemplate.Height = 18
        Me.FilLst.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FilLst.Size = New System.Drawing.Size(564, 114)
        'FilNam
        Me.FilNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FilNam.HeaderText = "Name"
        Me.FilNam.Name = "FilNam"
        Me.FilNam.ReadOnly = True
        Me.FilNam.Width = 60
        'FilSiz
        Me.FilSiz.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FilSiz.DefaultCellStyle = DataGridViewCellStyle8
        Me.FilSiz.HeaderText = "Size"
        Me.FilSiz.Name = "FilSiz"
        Me.FilSiz.ReadOnly = True
        Me.FilSiz.Width = 52
        'FilMod
        Me.FilMod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.FilMod.DefaultCellStyle = DataGridViewCellStyle9
        Me.FilMod.HeaderText = "Modified"
        Me.FilMod.Name = "FilMod"
        Me.FilMod.ReadOnly = True
        Me.FilMod.Width = 72
        'FilTyp
        Me.FilTyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FilTyp.HeaderText = "Type"
        Me.FilTyp.Name = "FilTyp"
        Me.FilTyp.ReadOnly = True
        'FolFrm
        Me.FolFrm.Controls.Add(Me.DirTre)
        Me.FolFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FolFrm.Location = New System.Drawing.Point(0, 0)
        Me.FolFrm.Name = "FolFrm"
        Me.FolFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
        Me.FolFrm.Size = New System.Drawing.Size(194, 520)
        Me.FolFrm.Text = "Select Folder"
        'DirTre
        Me.DirTre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DirTre.HideSelection = False
        Me.DirTre.ImageIndex = 0
        Me.DirTre.ImageList = Me.ImgLst
        Me.DirTre.Location = New System.Drawing.Point(9, 19)
        Me.DirTre.Name = "DirTre"
        Me.DirTre.SelectedImageIndex = 0
        Me.DirTre.Size = New System.Drawing.Size(176, 492)
        'ImgLst
        Me.ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgLst.TransparentColor = System.Drawing.Color.White
        Me.ImgLst.Images.SetKeyName(0, "mycomputer.bmp")
        Me.ImgLst.Images.SetKeyName(1, "drivestandard.bmp")
        Me.ImgLst.Images.SetKeyName(2, "drivecdrom.bmp")
        Me.ImgLst.Images.SetKeyName(3, "drivenetwork.bmp")
        Me.ImgLst.Images.SetKeyName(4, "driveremove.bmp")
        Me.ImgLst.Images.SetKeyName(5, "folderc.bmp")
        Me.ImgLst.Images.SetKeyName(6, "entirenet.bmp")
        'SplCon
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.Location = New System.Drawing.Point(3, 3)
        Me.SplCon.Name = "SplCon"
        'SplCon.Panel1
        Me.SplCon.Panel1.Controls.Add(Me.FolFrm)
        'SplCon.Panel2
        Me.SplCon.Panel2.Controls.Add(Me.HorSpl)
        Me.SplCon.Size = New System.Drawing.Size(782, 520)
        Me.SplCon.SplitterDistance = 194
        Me.SplCon.SplitterWidth = 6
        'HorSpl
        Me.HorSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HorSpl.Location = New System.Drawing.Point(0, 0)
        Me.HorSpl.Name = "HorSpl"
        Me.HorSpl.Orientation = System.Windows.Forms.Orientation.Horizontal
        'HorSpl.Panel1
        Me.HorSpl.Panel1.Controls.Add(Me.FilFrm)
        'HorSpl.Panel2
        Me.HorSpl.Panel2.Controls.Add(Me.DatFrm)
        Me.HorSpl.Size = New System.Drawing.Size(582, 520)
        Me.HorSpl.SplitterDistance = 142
        Me.HorSpl.SplitterWidth = 6
        'FrmLyo
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.SplCon, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(788, 566)
        'BtnLyo
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 2
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(278, 529)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(231, 34)
        'PntFileView
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(788, 566)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "PntFileView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point File View"
        Me.DatFrm.ResumeLayout(False)
        Me.DatFrm.PerformLayout()
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.FilFrm.ResumeLayout(False)
        Me.FolFrm.ResumeLayout(False)
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.ResumeLayout(False)
        Me.HorSpl.Panel1.ResumeLayout(False)
        Me.HorSpl.Panel2.ResumeLayout(False)
        Me.HorSpl.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents DatFrm As GroupBox
    Public WithEvents FilFrm As GroupBox
    Public WithEvents FolFrm As GroupBox
    Friend WithEvents DirTre As TreeView
    Friend WithEvents ImgLst As ImageList
    Friend WithEvents FilLst As DataGridView
    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents HorSpl As SplitContainer
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ProBar As ProgressBar
    Friend WithEvents ResGrd As DataGridView
    Friend WithEvents TooBar As ToolStrip
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents TbrPrt As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents NumDec As ToolStripComboBox
    Friend WithEvents UseCom As ToolStripButton
    Friend WithEvents PntNam As DataGridViewTextBoxColumn
    Friend WithEvents PntNor As DataGridViewTextBoxColumn
    Friend WithEvents PntEas As DataGridViewTextBoxColumn
    Friend WithEvents PntElv As DataGridViewTextBoxColumn
    Friend WithEvents PntDes As DataGridViewTextBoxColumn
    Friend WithEvents FilNam As DataGridViewTextBoxColumn
    Friend WithEvents FilSiz As DataGridViewTextBoxColumn
    Friend WithEvents FilMod As DataGridViewTextBoxColumn
    Friend WithEvents FilTyp As DataGridViewTextBoxColumn
End Class
End Namespace
