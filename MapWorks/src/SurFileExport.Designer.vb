<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SurFileExport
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
        Accept = New Button()
        Cancel = New Button()
        TinFrm = New GroupBox()
        TinLyo = New TableLayoutPanel()
        TinBar = New ToolStrip()
        TinSel = New ToolStripButton()
        TinAll = New ToolStripButton()
        TinNon = New ToolStripButton()
        TinLb1 = New Label()
        TinLb2 = New Label()
        TinFmt = New ComboBox()
        TinPan = New Panel()
        TinLst = New ListBox()
        ShoHlp = New Button()
        OptFrm = New GroupBox()
        OptLyo = New TableLayoutPanel()
        FolSel = New Button()
        FolLbl = New Label()
        FolNam = New TextBox()
        FrmLyo = New TableLayoutPanel()
        GrdFrm = New GroupBox()
        GrdLyo = New TableLayoutPanel()
        GrdLb1 = New Label()
        GrdLb2 = New Label()
        GrdFmt = New ComboBox()
        Panel1 = New Panel()
        GrdLst = New ListBox()
        GrdBar = New ToolStrip()
        GrdSel = New ToolStripButton()
        GrdAll = New ToolStripButton()
        GrdNon = New ToolStripButton()
        BtnLyo = New TableLayoutPanel()
        TinFrm.SuspendLayout()
        TinLyo.SuspendLayout()
        TinBar.SuspendLayout()
        TinPan.SuspendLayout()
        OptFrm.SuspendLayout()
        OptLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        GrdFrm.SuspendLayout()
        GrdLyo.SuspendLayout()
        Panel1.SuspendLayout()
        GrdBar.SuspendLayout()
        BtnLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Accept
        ' 
        Accept.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Accept.AutoSize = True
        Accept.Location = New Point(3, 1)
        Accept.Margin = New Padding(3, 0, 3, 0)
        Accept.Name = "Accept"
        Accept.Size = New Size(62, 27)
        Accept.Text = "OK"
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Cancel.AutoSize = True
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Location = New Point(71, 1)
        Cancel.Margin = New Padding(3, 0, 3, 0)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(62, 27)
        Cancel.Text = "Cancel"
        ' 
        ' TinFrm
        ' 
        TinFrm.AutoSize = True
        TinFrm.Controls.Add(TinLyo)
        TinFrm.Dock = DockStyle.Fill
        TinFrm.Location = New Point(3, 3)
        TinFrm.Name = "TinFrm"
        TinFrm.Padding = New Padding(3, 3, 3, 6)
        TinFrm.Size = New Size(285, 227)
        TinFrm.Text = "Tin Surfaces"
        ' 
        ' TinLyo
        ' 
        TinLyo.AutoSize = True
        TinLyo.ColumnCount = 3
        TinLyo.ColumnStyles.Add(New ColumnStyle())
        TinLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TinLyo.ColumnStyles.Add(New ColumnStyle())
        TinLyo.Controls.Add(TinBar, 2, 0)
        TinLyo.Controls.Add(TinLb1, 0, 0)
        TinLyo.Controls.Add(TinLb2, 0, 1)
        TinLyo.Controls.Add(TinFmt, 1, 1)
        TinLyo.Controls.Add(TinPan, 1, 0)
        TinLyo.Dock = DockStyle.Fill
        TinLyo.Location = New Point(3, 16)
        TinLyo.Name = "TinLyo"
        TinLyo.RowCount = 2
        TinLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TinLyo.RowStyles.Add(New RowStyle())
        TinLyo.Size = New Size(279, 205)
        ' 
        ' TinBar
        ' 
        TinBar.GripStyle = ToolStripGripStyle.Hidden
        TinBar.Items.AddRange(New ToolStripItem() {TinSel, TinAll, TinNon})
        TinBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        TinBar.Location = New Point(255, 0)
        TinBar.Name = "TinBar"
        TinBar.RenderMode = ToolStripRenderMode.System
        TinBar.Size = New Size(24, 71)
        ' 
        ' TinSel
        ' 
        TinSel.DisplayStyle = ToolStripItemDisplayStyle.Image
        TinSel.Image = My.Resources.Resources.RECTDASH_DK
        TinSel.ImageTransparentColor = Color.Transparent
        TinSel.Name = "TinSel"
        TinSel.Size = New Size(22, 20)
        TinSel.Tag = "RECTDASH"
        TinSel.Text = "Select in Drawing"
        ' 
        ' TinAll
        ' 
        TinAll.DisplayStyle = ToolStripItemDisplayStyle.Image
        TinAll.Image = My.Resources.Resources.CHECK1_DK
        TinAll.ImageTransparentColor = Color.Transparent
        TinAll.Name = "TinAll"
        TinAll.Size = New Size(22, 20)
        TinAll.Tag = "CHECK1"
        TinAll.Text = "Select All"
        ' 
        ' TinNon
        ' 
        TinNon.DisplayStyle = ToolStripItemDisplayStyle.Image
        TinNon.Image = My.Resources.Resources.CHECK0_DK
        TinNon.ImageTransparentColor = Color.Transparent
        TinNon.Name = "TinNon"
        TinNon.Size = New Size(22, 20)
        TinNon.Tag = "CHECK0"
        TinNon.Text = "Clear All"
        ' 
        ' TinLb1
        ' 
        TinLb1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        TinLb1.AutoSize = True
        TinLb1.Location = New Point(3, 3)
        TinLb1.Margin = New Padding(3, 3, 0, 0)
        TinLb1.Name = "TinLb1"
        TinLb1.Size = New Size(52, 13)
        TinLb1.Text = "Surfaces:"
        TinLb1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' TinLb2
        ' 
        TinLb2.Anchor = AnchorStyles.Right
        TinLb2.AutoSize = True
        TinLb2.Location = New Point(13, 185)
        TinLb2.Margin = New Padding(3, 0, 0, 0)
        TinLb2.Name = "TinLb2"
        TinLb2.Size = New Size(42, 13)
        TinLb2.Text = "Format:"
        TinLb2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' TinFmt
        ' 
        TinFmt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TinFmt.BackColor = SystemColors.Window
        TinFmt.DropDownStyle = ComboBoxStyle.DropDownList
        TinFmt.Location = New Point(58, 181)
        TinFmt.Name = "TinFmt"
        TinFmt.Size = New Size(194, 21)
        ' 
        ' TinPan
        ' 
        TinPan.BackColor = Color.White
        TinPan.BorderStyle = BorderStyle.Fixed3D
        TinPan.Controls.Add(TinLst)
        TinPan.Dock = DockStyle.Fill
        TinPan.Location = New Point(58, 3)
        TinPan.Name = "TinPan"
        TinPan.Size = New Size(194, 172)
        ' 
        ' TinLst
        ' 
        TinLst.BorderStyle = BorderStyle.None
        TinLst.Dock = DockStyle.Fill
        TinLst.FormattingEnabled = True
        TinLst.Location = New Point(0, 0)
        TinLst.Name = "TinLst"
        TinLst.SelectionMode = SelectionMode.MultiExtended
        TinLst.Size = New Size(190, 168)
        TinLst.Sorted = True
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ShoHlp.AutoSize = True
        ShoHlp.Location = New Point(139, 1)
        ShoHlp.Margin = New Padding(3, 0, 3, 0)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(62, 27)
        ShoHlp.Text = "Help ..."
        ' 
        ' OptFrm
        ' 
        OptFrm.AutoSize = True
        FrmLyo.SetColumnSpan(OptFrm, 2)
        OptFrm.Controls.Add(OptLyo)
        OptFrm.Dock = DockStyle.Fill
        OptFrm.Location = New Point(3, 236)
        OptFrm.Name = "OptFrm"
        OptFrm.Size = New Size(576, 45)
        OptFrm.Text = "Options"
        ' 
        ' OptLyo
        ' 
        OptLyo.AutoSize = True
        OptLyo.ColumnCount = 3
        OptLyo.ColumnStyles.Add(New ColumnStyle())
        OptLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        OptLyo.ColumnStyles.Add(New ColumnStyle())
        OptLyo.Controls.Add(FolSel, 2, 0)
        OptLyo.Controls.Add(FolLbl, 0, 0)
        OptLyo.Controls.Add(FolNam, 1, 0)
        OptLyo.Dock = DockStyle.Fill
        OptLyo.Location = New Point(3, 16)
        OptLyo.Name = "OptLyo"
        OptLyo.RowCount = 1
        OptLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        OptLyo.Size = New Size(570, 26)
        ' 
        ' FolSel
        ' 
        FolSel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        FolSel.AutoSize = True
        FolSel.Location = New Point(537, 1)
        FolSel.Margin = New Padding(3, 0, 3, 0)
        FolSel.Name = "FolSel"
        FolSel.Size = New Size(30, 24)
        FolSel.Text = "..."
        ' 
        ' FolLbl
        ' 
        FolLbl.Anchor = AnchorStyles.Right
        FolLbl.AutoSize = True
        FolLbl.Location = New Point(3, 8)
        FolLbl.Margin = New Padding(3, 3, 0, 0)
        FolLbl.Name = "FolLbl"
        FolLbl.Size = New Size(39, 13)
        FolLbl.Text = "Folder:"
        FolLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' FolNam
        ' 
        FolNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        FolNam.Location = New Point(45, 3)
        FolNam.Name = "FolNam"
        FolNam.Size = New Size(486, 20)
        ' 
        ' FrmLyo
        ' 
        FrmLyo.AutoSize = True
        FrmLyo.ColumnCount = 2
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        FrmLyo.Controls.Add(GrdFrm, 1, 0)
        FrmLyo.Controls.Add(TinFrm, 0, 0)
        FrmLyo.Controls.Add(OptFrm, 0, 1)
        FrmLyo.Controls.Add(BtnLyo, 0, 2)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 3
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.Size = New Size(582, 320)
        ' 
        ' GrdFrm
        ' 
        GrdFrm.AutoSize = True
        GrdFrm.Controls.Add(GrdLyo)
        GrdFrm.Dock = DockStyle.Fill
        GrdFrm.Location = New Point(294, 3)
        GrdFrm.Name = "GrdFrm"
        GrdFrm.Padding = New Padding(3, 3, 3, 6)
        GrdFrm.Size = New Size(285, 227)
        GrdFrm.Text = "Grid Surfaces"
        ' 
        ' GrdLyo
        ' 
        GrdLyo.AutoSize = True
        GrdLyo.ColumnCount = 3
        GrdLyo.ColumnStyles.Add(New ColumnStyle())
        GrdLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        GrdLyo.ColumnStyles.Add(New ColumnStyle())
        GrdLyo.Controls.Add(GrdLb1, 0, 0)
        GrdLyo.Controls.Add(GrdLb2, 0, 1)
        GrdLyo.Controls.Add(GrdFmt, 1, 1)
        GrdLyo.Controls.Add(Panel1, 1, 0)
        GrdLyo.Controls.Add(GrdBar, 2, 0)
        GrdLyo.Dock = DockStyle.Fill
        GrdLyo.Location = New Point(3, 16)
        GrdLyo.Name = "GrdLyo"
        GrdLyo.RowCount = 2
        GrdLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        GrdLyo.RowStyles.Add(New RowStyle())
        GrdLyo.Size = New Size(279, 205)
        ' 
        ' GrdLb1
        ' 
        GrdLb1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        GrdLb1.AutoSize = True
        GrdLb1.Location = New Point(3, 3)
        GrdLb1.Margin = New Padding(3, 3, 0, 0)
        GrdLb1.Name = "GrdLb1"
        GrdLb1.Size = New Size(52, 13)
        GrdLb1.Text = "Surfaces:"
        GrdLb1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GrdLb2
        ' 
        GrdLb2.Anchor = AnchorStyles.Right
        GrdLb2.AutoSize = True
        GrdLb2.Location = New Point(13, 185)
        GrdLb2.Margin = New Padding(3, 0, 0, 0)
        GrdLb2.Name = "GrdLb2"
        GrdLb2.Size = New Size(42, 13)
        GrdLb2.Text = "Format:"
        GrdLb2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GrdFmt
        ' 
        GrdFmt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        GrdFmt.BackColor = SystemColors.Window
        GrdFmt.DropDownStyle = ComboBoxStyle.DropDownList
        GrdFmt.Location = New Point(58, 181)
        GrdFmt.Name = "GrdFmt"
        GrdFmt.Size = New Size(186, 21)
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = Color.White
        Panel1.BorderStyle = BorderStyle.Fixed3D
        Panel1.Controls.Add(GrdLst)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(58, 3)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(186, 172)
        ' 
        ' GrdLst
        ' 
        GrdLst.BorderStyle = BorderStyle.None
        GrdLst.Dock = DockStyle.Fill
        GrdLst.FormattingEnabled = True
        GrdLst.Location = New Point(0, 0)
        GrdLst.Name = "GrdLst"
        GrdLst.SelectionMode = SelectionMode.MultiExtended
        GrdLst.Size = New Size(182, 168)
        GrdLst.Sorted = True
        ' 
        ' GrdBar
        ' 
        GrdBar.GripStyle = ToolStripGripStyle.Hidden
        GrdBar.Items.AddRange(New ToolStripItem() {GrdSel, GrdAll, GrdNon})
        GrdBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
        GrdBar.Location = New Point(247, 0)
        GrdBar.Name = "GrdBar"
        GrdBar.RenderMode = ToolStripRenderMode.System
        GrdBar.Size = New Size(32, 90)
        ' 
        ' GrdSel
        ' 
        GrdSel.DisplayStyle = ToolStripItemDisplayStyle.Image
        GrdSel.Image = My.Resources.Resources.RECTDASH_DK
        GrdSel.ImageTransparentColor = Color.Transparent
        GrdSel.Name = "GrdSel"
        GrdSel.Size = New Size(30, 20)
        GrdSel.Tag = "RECTDASH"
        GrdSel.Text = "Select in Drawing"
        ' 
        ' GrdAll
        ' 
        GrdAll.DisplayStyle = ToolStripItemDisplayStyle.Image
        GrdAll.Image = My.Resources.Resources.CHECK1_DK
        GrdAll.ImageTransparentColor = Color.Transparent
        GrdAll.Name = "GrdAll"
        GrdAll.Size = New Size(30, 20)
        GrdAll.Tag = "CHECK1"
        GrdAll.Text = "Select All"
        ' 
        ' GrdNon
        ' 
        GrdNon.DisplayStyle = ToolStripItemDisplayStyle.Image
        GrdNon.Image = My.Resources.Resources.CHECK0_DK
        GrdNon.ImageTransparentColor = Color.Transparent
        GrdNon.Name = "GrdNon"
        GrdNon.Size = New Size(30, 20)
        GrdNon.Tag = "CHECK0"
        GrdNon.Text = "Clear All"
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.None
        BtnLyo.ColumnCount = 3
        FrmLyo.SetColumnSpan(BtnLyo, 2)
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Location = New Point(189, 287)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(204, 30)
        ' 
        ' SurFileExport
        ' 
        AcceptButton = Accept
        AutoSize = True
        CancelButton = Cancel
        ClientSize = New Size(588, 326)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(400, 260)
        Name = "SurFileExport"
        Padding = New Padding(3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Surface File Export"
        TinFrm.ResumeLayout(False)
        TinFrm.PerformLayout()
        TinLyo.ResumeLayout(False)
        TinLyo.PerformLayout()
        TinBar.ResumeLayout(False)
        TinBar.PerformLayout()
        TinPan.ResumeLayout(False)
        OptFrm.ResumeLayout(False)
        OptFrm.PerformLayout()
        OptLyo.ResumeLayout(False)
        OptLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        GrdFrm.ResumeLayout(False)
        GrdFrm.PerformLayout()
        GrdLyo.ResumeLayout(False)
        GrdLyo.PerformLayout()
        Panel1.ResumeLayout(False)
        GrdBar.ResumeLayout(False)
        GrdBar.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents TinFrm As GroupBox
    Public WithEvents TinFmt As ComboBox
    Public WithEvents TinLb1 As Label
    Public WithEvents ShoHlp As Button
    Public WithEvents OptFrm As GroupBox
    Friend WithEvents TinLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents TinLb2 As Label
    Friend WithEvents TinPan As Panel
    Friend WithEvents TinLst As ListBox
    Public WithEvents GrdFrm As GroupBox
    Friend WithEvents GrdLyo As TableLayoutPanel
    Public WithEvents GrdLb1 As Label
    Public WithEvents GrdLb2 As Label
    Public WithEvents GrdFmt As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GrdLst As ListBox
    Friend WithEvents OptLyo As TableLayoutPanel
    Public WithEvents FolLbl As Label
    Friend WithEvents FolNam As TextBox
    Public WithEvents FolSel As Button
    Friend WithEvents GrdBar As ToolStrip
    Friend WithEvents GrdSel As ToolStripButton
    Friend WithEvents GrdAll As ToolStripButton
    Friend WithEvents GrdNon As ToolStripButton
    Friend WithEvents TinBar As ToolStrip
    Friend WithEvents TinSel As ToolStripButton
    Friend WithEvents TinAll As ToolStripButton
    Friend WithEvents TinNon As ToolStripButton
End Class
