<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImgWmsBuild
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImgWmsBuild))
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        VuePan = New Panel()
        VuePic = New PictureBox()
        TopBar = New ToolStrip()
        ImgIns = New ToolStripButton()
        WinPik = New ToolStripButton()
        StaStr = New StatusStrip()
        StaNot = New ToolStripStatusLabel()
        TopLyo = New TableLayoutPanel()
        HlpBar = New ToolStrip()
        ShoHlp = New ToolStripButton()
        WmsBar = New ToolStrip()
        WmsSrv = New ToolStripComboBox()
        WmsDes = New ToolStripTextBox()
        ToolStripSeparator1 = New ToolStripSeparator()
        WmsCap = New ToolStripButton()
        WmsMax = New ToolStripTextBox()
        WmsImg = New ToolStripButton()
        WmsUrl = New ToolStripTextBox()
        SplCon = New SplitContainer()
        WmsPan = New Panel()
        WmsGrd = New DataGridView()
        LayTog = New DataGridViewCheckBoxColumn()
        LayDes = New DataGridViewTextBoxColumn()
        LatBot = New DataGridViewTextBoxColumn()
        LonLft = New DataGridViewTextBoxColumn()
        LatTop = New DataGridViewTextBoxColumn()
        LonRgt = New DataGridViewTextBoxColumn()
        WmsMnu = New ContextMenuStrip(components)
        WmsAll = New ToolStripMenuItem()
        WmsNon = New ToolStripMenuItem()
        WmsOne = New ToolStripSeparator()
        WmsExl = New ToolStripMenuItem()
        WmsWrd = New ToolStripMenuItem()
        VuePan.SuspendLayout()
        TopBar.SuspendLayout()
        StaStr.SuspendLayout()
        TopLyo.SuspendLayout()
        HlpBar.SuspendLayout()
        WmsBar.SuspendLayout()
        SplCon.Panel1.SuspendLayout()
        SplCon.Panel2.SuspendLayout()
        SplCon.SuspendLayout()
        WmsPan.SuspendLayout()
        WmsMnu.SuspendLayout()
        SuspendLayout()
        ' 
        ' VuePan
        ' 
        VuePan.AutoScroll = True
        VuePan.BackColor = SystemColors.Window
        VuePan.BorderStyle = BorderStyle.Fixed3D
        VuePan.Controls.Add(VuePic)
        VuePan.Dock = DockStyle.Fill
        VuePan.Location = New Point(0, 0)
        VuePan.Name = "VuePan"
        VuePan.Size = New Size(788, 363)
        ' 
        ' VuePic
        ' 
        VuePic.Dock = DockStyle.Fill
        VuePic.Location = New Point(0, 0)
        VuePic.Name = "VuePic"
        VuePic.Size = New Size(784, 359)
        VuePic.SizeMode = PictureBoxSizeMode.Zoom
        ' 
        ' TopBar
        ' 
        TopBar.Dock = DockStyle.None
        TopBar.GripStyle = ToolStripGripStyle.Hidden
        TopBar.Items.AddRange(New ToolStripItem() {ImgIns, WinPik})
        TopBar.Location = New Point(0, 0)
        TopBar.Name = "TopBar"
        TopBar.RenderMode = ToolStripRenderMode.System
        TopBar.Size = New Size(49, 25)
        ' 
        ' ImgIns
        ' 
        ImgIns.DisplayStyle = ToolStripItemDisplayStyle.Image
        ImgIns.Image = My.Resources.Resources.ATTACH_DK
        ImgIns.ImageTransparentColor = Color.Transparent
        ImgIns.Name = "ImgIns"
        ImgIns.Size = New Size(23, 22)
        ImgIns.Tag = "ATTACH"
        ImgIns.Text = "Insert Image"
        ' 
        ' WinPik
        ' 
        WinPik.DisplayStyle = ToolStripItemDisplayStyle.Image
        WinPik.Image = My.Resources.Resources.RECTDASH_DK
        WinPik.ImageTransparentColor = Color.Transparent
        WinPik.Name = "WinPik"
        WinPik.Size = New Size(23, 22)
        WinPik.Tag = "RECTDASH"
        WinPik.Text = "Select New Window"
        ' 
        ' StaStr
        ' 
        StaStr.Items.AddRange(New ToolStripItem() {StaNot})
        StaStr.Location = New Point(0, 544)
        StaStr.Name = "StaStr"
        StaStr.ShowItemToolTips = True
        StaStr.Size = New Size(788, 22)
        StaStr.SizingGrip = False
        StaStr.Text = "StatusStrip1"
        ' 
        ' StaNot
        ' 
        StaNot.Image = My.Resources.Resources.COG_DK
        StaNot.ImageAlign = ContentAlignment.MiddleLeft
        StaNot.Margin = New Padding(3, 3, 0, 2)
        StaNot.Name = "StaNot"
        StaNot.Size = New Size(770, 17)
        StaNot.Spring = True
        StaNot.Text = "..."
        StaNot.TextAlign = ContentAlignment.MiddleLeft
        StaNot.ToolTipText = "Click for more information on using images from this source."
        ' 
        ' TopLyo
        ' 
        TopLyo.ColumnCount = 4
        TopLyo.ColumnStyles.Add(New ColumnStyle())
        TopLyo.ColumnStyles.Add(New ColumnStyle())
        TopLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TopLyo.ColumnStyles.Add(New ColumnStyle())
        TopLyo.Controls.Add(HlpBar, 4, 0)
        TopLyo.Controls.Add(TopBar, 0, 0)
        TopLyo.Controls.Add(WmsBar, 2, 0)
        TopLyo.Dock = DockStyle.Top
        TopLyo.Location = New Point(0, 0)
        TopLyo.Name = "TopLyo"
        TopLyo.RowCount = 1
        TopLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TopLyo.Size = New Size(788, 28)
        ' 
        ' HlpBar
        ' 
        HlpBar.Dock = DockStyle.None
        HlpBar.GripStyle = ToolStripGripStyle.Hidden
        HlpBar.Items.AddRange(New ToolStripItem() {ShoHlp})
        HlpBar.Location = New Point(762, 0)
        HlpBar.Name = "HlpBar"
        HlpBar.RenderMode = ToolStripRenderMode.System
        HlpBar.Size = New Size(26, 25)
        ' 
        ' ShoHlp
        ' 
        ShoHlp.DisplayStyle = ToolStripItemDisplayStyle.Image
        ShoHlp.Image = My.Resources.Resources.HELP_DK
        ShoHlp.ImageTransparentColor = Color.Transparent
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(23, 22)
        ShoHlp.Tag = "HELP"
        ShoHlp.Text = "Insert Image"
        ' 
        ' WmsBar
        ' 
        WmsBar.Dock = DockStyle.Fill
        WmsBar.GripStyle = ToolStripGripStyle.Hidden
        WmsBar.Items.AddRange(New ToolStripItem() {WmsSrv, WmsDes, ToolStripSeparator1, WmsCap, WmsMax, WmsImg, WmsUrl})
        WmsBar.Location = New Point(49, 0)
        WmsBar.Name = "WmsBar"
        WmsBar.RenderMode = ToolStripRenderMode.System
        WmsBar.Size = New Size(713, 28)
        WmsBar.Stretch = True
        ' 
        ' WmsSrv
        ' 
        WmsSrv.AutoSize = False
        WmsSrv.DropDownStyle = ComboBoxStyle.DropDownList
        WmsSrv.Name = "WmsSrv"
        WmsSrv.Size = New Size(66, 23)
        WmsSrv.Sorted = True
        WmsSrv.ToolTipText = "Server"
        ' 
        ' WmsDes
        ' 
        WmsDes.Name = "WmsDes"
        WmsDes.ReadOnly = True
        WmsDes.Size = New Size(230, 28)
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 28)
        ' 
        ' WmsCap
        ' 
        WmsCap.DisplayStyle = ToolStripItemDisplayStyle.Image
        WmsCap.Image = My.Resources.Resources.LAYERS_DK
        WmsCap.ImageTransparentColor = Color.Transparent
        WmsCap.Name = "WmsCap"
        WmsCap.Size = New Size(23, 25)
        WmsCap.Tag = "LAYERS"
        WmsCap.Text = "Get Server Capabilities"
        ' 
        ' WmsMax
        ' 
        WmsMax.Enabled = False
        WmsMax.Name = "WmsMax"
        WmsMax.Size = New Size(42, 28)
        WmsMax.Text = "1600"
        WmsMax.TextBoxTextAlign = HorizontalAlignment.Right
        WmsMax.ToolTipText = "Image Max (Pixels)"
        ' 
        ' WmsImg
        ' 
        WmsImg.DisplayStyle = ToolStripItemDisplayStyle.Image
        WmsImg.Enabled = False
        WmsImg.Image = My.Resources.Resources.COG_DK
        WmsImg.ImageTransparentColor = Color.Transparent
        WmsImg.Name = "WmsImg"
        WmsImg.Size = New Size(23, 25)
        WmsImg.Tag = "COG"
        WmsImg.Text = "Get Selected Layers"
        ' 
        ' WmsUrl
        ' 
        WmsUrl.AutoSize = False
        WmsUrl.Name = "WmsUrl"
        WmsUrl.ReadOnly = True
        WmsUrl.Size = New Size(50, 23)
        WmsUrl.ToolTipText = "WMS Get String"
        ' 
        ' SplCon
        ' 
        SplCon.Dock = DockStyle.Fill
        SplCon.FixedPanel = FixedPanel.Panel1
        SplCon.Location = New Point(0, 28)
        SplCon.Name = "SplCon"
        SplCon.Orientation = Orientation.Horizontal
        ' 
        ' SplCon.Panel1
        ' 
        SplCon.Panel1.Controls.Add(WmsPan)
        ' 
        ' SplCon.Panel2
        ' 
        SplCon.Panel2.Controls.Add(VuePan)
        SplCon.Size = New Size(788, 516)
        SplCon.SplitterDistance = 149
        ' 
        ' WmsPan
        ' 
        WmsPan.BackColor = SystemColors.AppWorkspace
        WmsPan.BorderStyle = BorderStyle.Fixed3D
        WmsPan.Controls.Add(WmsGrd)
        WmsPan.Dock = DockStyle.Fill
        WmsPan.Location = New Point(0, 0)
        WmsPan.Name = "WmsPan"
        WmsPan.Size = New Size(788, 149)
        ' 
        ' WmsGrd
        ' 
        WmsGrd.AllowUserToAddRows = False
        WmsGrd.AllowUserToDeleteRows = False
        WmsGrd.AllowUserToResizeColumns = False
        WmsGrd.AllowUserToResizeRows = False
        WmsGrd.BorderStyle = BorderStyle.None
        WmsGrd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        WmsGrd.Columns.AddRange(New DataGridViewColumn() {LayTog, LayDes, LatBot, LonLft, LatTop, LonRgt})
        WmsGrd.ContextMenuStrip = WmsMnu
        WmsGrd.Dock = DockStyle.Fill
        WmsGrd.Location = New Point(0, 0)
        WmsGrd.Name = "WmsGrd"
        WmsGrd.RowHeadersVisible = False
        WmsGrd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        WmsGrd.Size = New Size(784, 145)
        ' 
        ' LayTog
        ' 
        LayTog.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        LayTog.HeaderText = "*"
        LayTog.Name = "LayTog"
        LayTog.Width = 17
        ' 
        ' LayDes
        ' 
        LayDes.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        LayDes.HeaderText = "Description"
        LayDes.Name = "LayDes"
        LayDes.ReadOnly = True
        ' 
        ' LatBot
        ' 
        LatBot.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Format = "N4"
        DataGridViewCellStyle5.NullValue = Nothing
        LatBot.DefaultCellStyle = DataGridViewCellStyle5
        LatBot.HeaderText = "LatMin"
        LatBot.Name = "LatBot"
        LatBot.ReadOnly = True
        LatBot.Width = 64
        ' 
        ' LonLft
        ' 
        LonLft.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Format = "N4"
        LonLft.DefaultCellStyle = DataGridViewCellStyle6
        LonLft.HeaderText = "LonMin"
        LonLft.Name = "LonLft"
        LonLft.ReadOnly = True
        LonLft.Width = 67
        ' 
        ' LatTop
        ' 
        LatTop.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Format = "N4"
        LatTop.DefaultCellStyle = DataGridViewCellStyle7
        LatTop.HeaderText = "LatMax"
        LatTop.Name = "LatTop"
        LatTop.ReadOnly = True
        LatTop.Width = 67
        ' 
        ' LonRgt
        ' 
        LonRgt.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Format = "N4"
        LonRgt.DefaultCellStyle = DataGridViewCellStyle8
        LonRgt.HeaderText = "LonMax"
        LonRgt.Name = "LonRgt"
        LonRgt.ReadOnly = True
        LonRgt.Width = 70
        ' 
        ' WmsMnu
        ' 
        WmsMnu.Items.AddRange(New ToolStripItem() {WmsAll, WmsNon, WmsOne, WmsExl, WmsWrd})
        WmsMnu.Name = "WmsMnu"
        WmsMnu.Size = New Size(155, 98)
        ' 
        ' WmsAll
        ' 
        WmsAll.Image = CType(resources.GetObject("WmsAll.Image"), Image)
        WmsAll.Name = "WmsAll"
        WmsAll.Size = New Size(154, 22)
        WmsAll.Text = "Select All"
        ' 
        ' WmsNon
        ' 
        WmsNon.Image = CType(resources.GetObject("WmsNon.Image"), Image)
        WmsNon.Name = "WmsNon"
        WmsNon.Size = New Size(154, 22)
        WmsNon.Text = "Clear All"
        ' 
        ' WmsOne
        ' 
        WmsOne.Name = "WmsOne"
        WmsOne.Size = New Size(151, 6)
        ' 
        ' WmsExl
        ' 
        WmsExl.Image = CType(resources.GetObject("WmsExl.Image"), Image)
        WmsExl.Name = "WmsExl"
        WmsExl.Size = New Size(154, 22)
        WmsExl.Text = "Export to Excel"
        ' 
        ' WmsWrd
        ' 
        WmsWrd.Image = CType(resources.GetObject("WmsWrd.Image"), Image)
        WmsWrd.Name = "WmsWrd"
        WmsWrd.Size = New Size(154, 22)
        WmsWrd.Text = "Export to Word"
        ' 
        ' ImgWmsBuild
        ' 
        ClientSize = New Size(788, 566)
        Controls.Add(SplCon)
        Controls.Add(TopLyo)
        Controls.Add(StaStr)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ImgWmsBuild"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Web Image"
        VuePan.ResumeLayout(False)
        TopBar.ResumeLayout(False)
        TopBar.PerformLayout()
        StaStr.ResumeLayout(False)
        StaStr.PerformLayout()
        TopLyo.ResumeLayout(False)
        TopLyo.PerformLayout()
        HlpBar.ResumeLayout(False)
        HlpBar.PerformLayout()
        WmsBar.ResumeLayout(False)
        WmsBar.PerformLayout()
        SplCon.Panel1.ResumeLayout(False)
        SplCon.Panel2.ResumeLayout(False)
        SplCon.ResumeLayout(False)
        WmsPan.ResumeLayout(False)
        WmsMnu.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents VuePan As Panel
    Friend WithEvents VuePic As PictureBox
    Friend WithEvents TopBar As ToolStrip
    Friend WithEvents ImgIns As ToolStripButton
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StaNot As ToolStripStatusLabel
    Friend WithEvents TopLyo As TableLayoutPanel
    Friend WithEvents WmsBar As ToolStrip
    Friend WithEvents WmsCap As ToolStripButton
    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents WmsPan As Panel
    Friend WithEvents WmsGrd As DataGridView
    Friend WithEvents LayTog As DataGridViewCheckBoxColumn
    Friend WithEvents LayDes As DataGridViewTextBoxColumn
    Friend WithEvents LatBot As DataGridViewTextBoxColumn
    Friend WithEvents LonLft As DataGridViewTextBoxColumn
    Friend WithEvents LatTop As DataGridViewTextBoxColumn
    Friend WithEvents LonRgt As DataGridViewTextBoxColumn
    Friend WithEvents WmsImg As ToolStripButton
    Friend WithEvents HlpBar As ToolStrip
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents WmsMax As ToolStripTextBox
    Friend WithEvents WinPik As ToolStripButton
    Friend WithEvents WmsMnu As ContextMenuStrip
    Friend WithEvents WmsExl As ToolStripMenuItem
    Friend WithEvents WmsWrd As ToolStripMenuItem
    Friend WithEvents WmsAll As ToolStripMenuItem
    Friend WithEvents WmsNon As ToolStripMenuItem
    Friend WithEvents WmsOne As ToolStripSeparator
    Friend WithEvents WmsUrl As ToolStripTextBox
    Friend WithEvents WmsSrv As ToolStripComboBox
    Friend WithEvents WmsDes As ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
