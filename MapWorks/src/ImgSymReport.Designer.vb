Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImgSymReport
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImgSymReport))
        Me.PrcBar = New System.Windows.Forms.ToolStrip
        Me.WidLab = New System.Windows.Forms.ToolStripLabel
        Me.PrvWid = New System.Windows.Forms.ToolStripTextBox
        Me.LftTwo = New System.Windows.Forms.ToolStripSeparator
        Me.PrcGen = New System.Windows.Forms.ToolStripButton
        Me.WebPan = New System.Windows.Forms.Panel
        Me.WebWin = New System.Windows.Forms.WebBrowser
        Me.RepBar = New System.Windows.Forms.ToolStrip
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton
        Me.TbrSav = New System.Windows.Forms.ToolStripButton
        Me.RepOne = New System.Windows.Forms.ToolStripSeparator
        Me.TbrBro = New System.Windows.Forms.ToolStripButton
        Me.TbrExl = New System.Windows.Forms.ToolStripButton
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton
        Me.RepTwo = New System.Windows.Forms.ToolStripSeparator
        Me.HtmBdr = New System.Windows.Forms.ToolStripButton
        Me.HtmFnt = New System.Windows.Forms.ToolStripComboBox
        Me.HtmSiz = New System.Windows.Forms.ToolStripComboBox
        Me.HtmPad = New System.Windows.Forms.ToolStripComboBox
        Me.RepThr = New System.Windows.Forms.ToolStripSeparator
        Me.NumDec = New System.Windows.Forms.ToolStripComboBox
        Me.UseCom = New System.Windows.Forms.ToolStripButton
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton
        Me.LftPan = New System.Windows.Forms.Panel
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel
        Me.BarLbl = New System.Windows.Forms.Label
        Me.PrvBas = New System.Windows.Forms.RadioButton
        Me.DwgSho = New System.Windows.Forms.Button
        Me.FndLbl = New System.Windows.Forms.Label
        Me.OptLbl = New System.Windows.Forms.Label
        Me.SymLst = New System.Windows.Forms.CheckedListBox
        Me.DatTog = New System.Windows.Forms.CheckBox
        Me.TimTog = New System.Windows.Forms.CheckBox
        Me.PixTog = New System.Windows.Forms.CheckBox
        Me.BitTog = New System.Windows.Forms.CheckBox
        Me.PrvTog = New System.Windows.Forms.CheckBox
        Me.NamTog = New System.Windows.Forms.CheckBox
        Me.ElvTog = New System.Windows.Forms.CheckBox
        Me.SizTog = New System.Windows.Forms.CheckBox
        Me.CrdTog = New System.Windows.Forms.CheckBox
        Me.DirTog = New System.Windows.Forms.CheckBox
        Me.GeoTog = New System.Windows.Forms.CheckBox
        Me.PrvLnk = New System.Windows.Forms.RadioButton
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.VerSpl = New System.Windows.Forms.SplitContainer
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel
        Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel
        Me.PrcBar.SuspendLayout()
        Me.WebPan.SuspendLayout()
        Me.RepBar.SuspendLayout()
        Me.LftPan.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.VerSpl.Panel1.SuspendLayout()
        Me.VerSpl.Panel2.SuspendLayout()
        Me.VerSpl.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.RgtLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrcBar
        '
        Me.PrcBar.Dock = System.Windows.Forms.DockStyle.None
        Me.PrcBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrcBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WidLab, Me.PrvWid, Me.LftTwo, Me.PrcGen})
        Me.PrcBar.Location = New System.Drawing.Point(0, 0)
        Me.PrcBar.Name = "PrcBar"
        Me.PrcBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrcBar.Size = New System.Drawing.Size(156, 25)
        '
        'WidLab
        '
        Me.WidLab.Name = "WidLab"
        Me.WidLab.Size = New System.Drawing.Size(86, 22)
        Me.WidLab.Text = "Preview Width:"
        '
        'PrvWid
        '
        Me.PrvWid.AutoSize = False
        Me.PrvWid.Name = "PrvWid"
        Me.PrvWid.Size = New System.Drawing.Size(36, 25)
        '
        'LftTwo
        '
        Me.LftTwo.Name = "LftTwo"
        Me.LftTwo.Size = New System.Drawing.Size(6, 25)
        '
        'PrcGen
        '
        Me.PrcGen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrcGen.Image = Global.MapWorks.My.Resources.Resources.COG_DK
        Me.PrcGen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrcGen.Name = "PrcGen"
        Me.PrcGen.Size = New System.Drawing.Size(23, 22)
        Me.PrcGen.Tag = "COG"
        Me.PrcGen.Text = "Process List"
        '
        'WebPan
        '
        Me.WebPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WebPan.Controls.Add(Me.WebWin)
        Me.WebPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebPan.Location = New System.Drawing.Point(3, 28)
        Me.WebPan.Name = "WebPan"
        Me.WebPan.Size = New System.Drawing.Size(585, 454)
        '
        'WebWin
        '
        Me.WebWin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebWin.Location = New System.Drawing.Point(0, 0)
        Me.WebWin.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebWin.Name = "WebWin"
        Me.WebWin.Size = New System.Drawing.Size(581, 450)
        '
        'RepBar
        '
        Me.RepBar.Dock = System.Windows.Forms.DockStyle.None
        Me.RepBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RepBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.RepOne, Me.TbrBro, Me.TbrExl, Me.TbrWrd, Me.RepTwo, Me.HtmBdr, Me.HtmFnt, Me.HtmSiz, Me.HtmPad, Me.RepThr, Me.NumDec, Me.UseCom, Me.ShoHlp})
        Me.RepBar.Location = New System.Drawing.Point(0, 0)
        Me.RepBar.Name = "RepBar"
        Me.RepBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.RepBar.Size = New System.Drawing.Size(537, 25)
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
        Me.TbrSav.Text = "Save to File"
        '
        'RepOne
        '
        Me.RepOne.Name = "RepOne"
        Me.RepOne.Size = New System.Drawing.Size(6, 25)
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.MapWorks.My.Resources.Resources.BROWSER_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(23, 22)
        Me.TbrBro.Tag = "BROWSER"
        Me.TbrBro.Text = "Display in Browser"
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
        'RepTwo
        '
        Me.RepTwo.Name = "RepTwo"
        Me.RepTwo.Size = New System.Drawing.Size(6, 25)
        '
        'HtmBdr
        '
        Me.HtmBdr.CheckOnClick = True
        Me.HtmBdr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HtmBdr.Image = Global.MapWorks.My.Resources.Resources.GRID_DK
        Me.HtmBdr.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HtmBdr.Name = "HtmBdr"
        Me.HtmBdr.Size = New System.Drawing.Size(23, 22)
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
        'RepThr
        '
        Me.RepThr.Name = "RepThr"
        Me.RepThr.Size = New System.Drawing.Size(6, 25)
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
        Me.UseCom.Size = New System.Drawing.Size(23, 22)
        Me.UseCom.Text = ","
        Me.UseCom.ToolTipText = "Use Commas"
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
        Me.ShoHlp.Text = "Help"
        '
        'LftPan
        '
        Me.LftPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LftPan.Controls.Add(Me.OptLyo)
        Me.LftPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftPan.Location = New System.Drawing.Point(3, 28)
        Me.LftPan.Name = "LftPan"
        Me.LftPan.Size = New System.Drawing.Size(213, 454)
        '
        'OptLyo
        '
        Me.OptLyo.ColumnCount = 4
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.OptLyo.Controls.Add(Me.BarLbl, 1, 5)
        Me.OptLyo.Controls.Add(Me.PrvBas, 1, 4)
        Me.OptLyo.Controls.Add(Me.DwgSho, 3, 1)
        Me.OptLyo.Controls.Add(Me.FndLbl, 0, 0)
        Me.OptLyo.Controls.Add(Me.OptLbl, 0, 2)
        Me.OptLyo.Controls.Add(Me.SymLst, 1, 1)
        Me.OptLyo.Controls.Add(Me.DatTog, 2, 7)
        Me.OptLyo.Controls.Add(Me.TimTog, 2, 8)
        Me.OptLyo.Controls.Add(Me.PixTog, 2, 9)
        Me.OptLyo.Controls.Add(Me.BitTog, 2, 10)
        Me.OptLyo.Controls.Add(Me.PrvTog, 1, 3)
        Me.OptLyo.Controls.Add(Me.NamTog, 1, 6)
        Me.OptLyo.Controls.Add(Me.ElvTog, 1, 8)
        Me.OptLyo.Controls.Add(Me.SizTog, 2, 6)
        Me.OptLyo.Controls.Add(Me.CrdTog, 1, 7)
        Me.OptLyo.Controls.Add(Me.DirTog, 1, 10)
        Me.OptLyo.Controls.Add(Me.GeoTog, 1, 9)
        Me.OptLyo.Controls.Add(Me.PrvLnk, 2, 4)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(0, 0)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 11
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptLyo.Size = New System.Drawing.Size(209, 450)
        '
        'BarLbl
        '
        Me.BarLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BarLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OptLyo.SetColumnSpan(Me.BarLbl, 2)
        Me.BarLbl.Location = New System.Drawing.Point(24, 351)
        Me.BarLbl.Name = "BarLbl"
        Me.BarLbl.Size = New System.Drawing.Size(152, 4)
        '
        'PrvBas
        '
        Me.PrvBas.AutoSize = True
        Me.PrvBas.Location = New System.Drawing.Point(24, 333)
        Me.PrvBas.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PrvBas.Name = "PrvBas"
        Me.PrvBas.Size = New System.Drawing.Size(61, 17)
        Me.PrvBas.Text = "Base64"
        '
        'DwgSho
        '
        Me.DwgSho.Location = New System.Drawing.Point(182, 20)
        Me.DwgSho.Name = "DwgSho"
        Me.DwgSho.Size = New System.Drawing.Size(23, 23)
        Me.DwgSho.Text = "S"
        Me.TooTip.SetToolTip(Me.DwgSho, "Show Location")
        '
        'FndLbl
        '
        Me.FndLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FndLbl.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.FndLbl, 3)
        Me.FndLbl.Location = New System.Drawing.Point(3, 2)
        Me.FndLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FndLbl.Name = "FndLbl"
        Me.FndLbl.Size = New System.Drawing.Size(82, 13)
        Me.FndLbl.Text = "Symbols Found:"
        '
        'OptLbl
        '
        Me.OptLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OptLbl.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.OptLbl, 3)
        Me.OptLbl.Location = New System.Drawing.Point(3, 297)
        Me.OptLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OptLbl.Name = "OptLbl"
        Me.OptLbl.Size = New System.Drawing.Size(81, 13)
        Me.OptLbl.Text = "Report Options:"
        '
        'SymLst
        '
        Me.OptLyo.SetColumnSpan(Me.SymLst, 2)
        Me.SymLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SymLst.FormattingEnabled = True
        Me.SymLst.Location = New System.Drawing.Point(24, 20)
        Me.SymLst.Name = "SymLst"
        Me.SymLst.Size = New System.Drawing.Size(152, 272)
        Me.SymLst.Sorted = True
        '
        'DatTog
        '
        Me.DatTog.AutoSize = True
        Me.DatTog.Location = New System.Drawing.Point(103, 375)
        Me.DatTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DatTog.Name = "DatTog"
        Me.DatTog.Size = New System.Drawing.Size(49, 17)
        Me.DatTog.Text = "Date"
        '
        'TimTog
        '
        Me.TimTog.AutoSize = True
        Me.TimTog.Location = New System.Drawing.Point(103, 394)
        Me.TimTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TimTog.Name = "TimTog"
        Me.TimTog.Size = New System.Drawing.Size(49, 17)
        Me.TimTog.Text = "Time"
        '
        'PixTog
        '
        Me.PixTog.AutoSize = True
        Me.PixTog.Location = New System.Drawing.Point(103, 413)
        Me.PixTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PixTog.Name = "PixTog"
        Me.PixTog.Size = New System.Drawing.Size(53, 17)
        Me.PixTog.Text = "Pixels"
        '
        'BitTog
        '
        Me.BitTog.AutoSize = True
        Me.BitTog.Location = New System.Drawing.Point(103, 432)
        Me.BitTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BitTog.Name = "BitTog"
        Me.BitTog.Size = New System.Drawing.Size(43, 17)
        Me.BitTog.Text = "Bits"
        '
        'PrvTog
        '
        Me.PrvTog.AutoSize = True
        Me.PrvTog.Location = New System.Drawing.Point(24, 314)
        Me.PrvTog.Margin = New System.Windows.Forms.Padding(3, 2, 3, 1)
        Me.PrvTog.Name = "PrvTog"
        Me.PrvTog.Size = New System.Drawing.Size(64, 17)
        Me.PrvTog.Text = "Preview"
        '
        'NamTog
        '
        Me.NamTog.AutoSize = True
        Me.NamTog.Location = New System.Drawing.Point(24, 356)
        Me.NamTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.NamTog.Name = "NamTog"
        Me.NamTog.Size = New System.Drawing.Size(54, 17)
        Me.NamTog.Text = "Name"
        '
        'ElvTog
        '
        Me.ElvTog.AutoSize = True
        Me.ElvTog.Location = New System.Drawing.Point(24, 394)
        Me.ElvTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvTog.Name = "ElvTog"
        Me.ElvTog.Size = New System.Drawing.Size(70, 17)
        Me.ElvTog.Text = "Elevation"
        '
        'SizTog
        '
        Me.SizTog.AutoSize = True
        Me.SizTog.Location = New System.Drawing.Point(103, 356)
        Me.SizTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SizTog.Name = "SizTog"
        Me.SizTog.Size = New System.Drawing.Size(46, 17)
        Me.SizTog.Text = "Size"
        '
        'CrdTog
        '
        Me.CrdTog.AutoSize = True
        Me.CrdTog.Location = New System.Drawing.Point(24, 375)
        Me.CrdTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CrdTog.Name = "CrdTog"
        Me.CrdTog.Size = New System.Drawing.Size(59, 17)
        Me.CrdTog.Text = "Coords"
        '
        'DirTog
        '
        Me.DirTog.AutoSize = True
        Me.DirTog.Location = New System.Drawing.Point(24, 432)
        Me.DirTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DirTog.Name = "DirTog"
        Me.DirTog.Size = New System.Drawing.Size(68, 17)
        Me.DirTog.Text = "Direction"
        '
        'GeoTog
        '
        Me.GeoTog.AutoSize = True
        Me.GeoTog.Location = New System.Drawing.Point(24, 413)
        Me.GeoTog.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.GeoTog.Name = "GeoTog"
        Me.GeoTog.Size = New System.Drawing.Size(70, 17)
        Me.GeoTog.Text = "Lat/Long"
        '
        'PrvLnk
        '
        Me.PrvLnk.AutoSize = True
        Me.PrvLnk.Location = New System.Drawing.Point(103, 333)
        Me.PrvLnk.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PrvLnk.Name = "PrvLnk"
        Me.PrvLnk.Size = New System.Drawing.Size(57, 17)
        Me.PrvLnk.Text = "Linked"
        '
        'VerSpl
        '
        Me.VerSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VerSpl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.VerSpl.Location = New System.Drawing.Point(3, 3)
        Me.VerSpl.Name = "VerSpl"
        '
        'VerSpl.Panel1
        '
        Me.VerSpl.Panel1.Controls.Add(Me.LftLyo)
        Me.VerSpl.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'VerSpl.Panel2
        '
        Me.VerSpl.Panel2.Controls.Add(Me.RgtLyo)
        Me.VerSpl.Panel2.Padding = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.VerSpl.Size = New System.Drawing.Size(823, 491)
        Me.VerSpl.SplitterDistance = 225
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 1
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Controls.Add(Me.LftPan, 0, 1)
        Me.LftLyo.Controls.Add(Me.PrcBar, 0, 0)
        Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftLyo.Location = New System.Drawing.Point(3, 3)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 2
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Size = New System.Drawing.Size(219, 485)
        '
        'RgtLyo
        '
        Me.RgtLyo.ColumnCount = 1
        Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Controls.Add(Me.WebPan, 0, 1)
        Me.RgtLyo.Controls.Add(Me.RepBar, 0, 0)
        Me.RgtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RgtLyo.Location = New System.Drawing.Point(0, 3)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 2
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Size = New System.Drawing.Size(591, 485)
        '
        'ImgSymReport
        '
        Me.ClientSize = New System.Drawing.Size(829, 497)
        Me.Controls.Add(Me.VerSpl)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(625, 375)
        Me.Name = "ImgSymReport"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Image Symbol Report"
        Me.PrcBar.ResumeLayout(False)
        Me.PrcBar.PerformLayout()
        Me.WebPan.ResumeLayout(False)
        Me.RepBar.ResumeLayout(False)
        Me.RepBar.PerformLayout()
        Me.LftPan.ResumeLayout(False)
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.VerSpl.Panel1.ResumeLayout(False)
        Me.VerSpl.Panel2.ResumeLayout(False)
        Me.VerSpl.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.LftLyo.PerformLayout()
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebPan As System.Windows.Forms.Panel
    Friend WithEvents WebWin As System.Windows.Forms.WebBrowser
    Friend WithEvents PrcBar As System.Windows.Forms.ToolStrip
    Friend WithEvents PrcGen As System.Windows.Forms.ToolStripButton
    Friend WithEvents WidLab As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PrvWid As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents LftTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LftPan As System.Windows.Forms.Panel
    Friend WithEvents OptLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrvTog As System.Windows.Forms.CheckBox
    Friend WithEvents OptLbl As System.Windows.Forms.Label
    Friend WithEvents SizTog As System.Windows.Forms.CheckBox
    Friend WithEvents FndLbl As System.Windows.Forms.Label
    Friend WithEvents SymLst As System.Windows.Forms.CheckedListBox
    Friend WithEvents DatTog As System.Windows.Forms.CheckBox
    Friend WithEvents TimTog As System.Windows.Forms.CheckBox
    Friend WithEvents PixTog As System.Windows.Forms.CheckBox
    Friend WithEvents DwgSho As System.Windows.Forms.Button
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Friend WithEvents BitTog As System.Windows.Forms.CheckBox
    Friend WithEvents RepBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents RepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HtmBdr As System.Windows.Forms.ToolStripButton
    Friend WithEvents HtmFnt As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HtmSiz As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HtmPad As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents RepThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NumDec As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents UseCom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents NamTog As System.Windows.Forms.CheckBox
    Friend WithEvents GeoTog As System.Windows.Forms.CheckBox
    Friend WithEvents DirTog As System.Windows.Forms.CheckBox
    Friend WithEvents ElvTog As System.Windows.Forms.CheckBox
    Friend WithEvents CrdTog As System.Windows.Forms.CheckBox
    Friend WithEvents VerSpl As System.Windows.Forms.SplitContainer
    Friend WithEvents LftLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RgtLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RepTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BarLbl As System.Windows.Forms.Label
    Friend WithEvents PrvBas As System.Windows.Forms.RadioButton
    Friend WithEvents PrvLnk As System.Windows.Forms.RadioButton

End Class
