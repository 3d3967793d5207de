<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisOrdByLayer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisOrdByLayer))
        PrcFrm = New GroupBox()
        LayLst = New CheckedListBox()
        PrcBar = New ToolStrip()
        OrdSav = New ToolStripButton()
        PrcOne = New ToolStripSeparator()
        MovTop = New ToolStripButton()
        MovUpp = New ToolStripButton()
        MovDnn = New ToolStripButton()
        MovBot = New ToolStripButton()
        LayRev = New ToolStripButton()
        LaySrt = New ToolStripButton()
        LayScn = New ToolStripButton()
        PrcTwo = New ToolStripSeparator()
        SelAll = New ToolStripButton()
        SelNon = New ToolStripButton()
        LayInv = New ToolStripButton()
        OrdFrm = New GroupBox()
        OrdLst = New ListBox()
        OrdBar = New ToolStrip()
        AddNam = New ToolStripTextBox()
        OrdAdd = New ToolStripButton()
        OrdRen = New ToolStripButton()
        OrdCpy = New ToolStripButton()
        OrdDel = New ToolStripButton()
        OrdOne = New ToolStripSeparator()
        CnvOld = New ToolStripButton()
        FrmLyo = New TableLayoutPanel()
        BtnLyo = New TableLayoutPanel()
        ShoHlp = New Button()
        Cancel = New Button()
        Accept = New Button()
        SplCon = New SplitContainer()
        PrcFrm.SuspendLayout()
        PrcBar.SuspendLayout()
        OrdFrm.SuspendLayout()
        OrdBar.SuspendLayout()
        FrmLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        SplCon.Panel1.SuspendLayout()
        SplCon.Panel2.SuspendLayout()
        SplCon.SuspendLayout()
        SuspendLayout()
        ' 
        ' PrcFrm
        ' 
        PrcFrm.Controls.Add(LayLst)
        PrcFrm.Controls.Add(PrcBar)
        PrcFrm.Dock = DockStyle.Fill
        PrcFrm.Location = New Point(0, 0)
        PrcFrm.Name = "PrcFrm"
        PrcFrm.Padding = New Padding(9, 6, 9, 6)
        PrcFrm.Size = New Size(335, 395)
        PrcFrm.Text = "Process Layers"
        ' 
        ' LayLst
        ' 
        LayLst.Dock = DockStyle.Fill
        LayLst.FormattingEnabled = True
        LayLst.Location = New Point(9, 44)
        LayLst.Name = "LayLst"
        LayLst.Size = New Size(317, 345)
        ' 
        ' PrcBar
        ' 
        PrcBar.GripStyle = ToolStripGripStyle.Hidden
        PrcBar.Items.AddRange(New ToolStripItem() {OrdSav, PrcOne, MovTop, MovUpp, MovDnn, MovBot, LayRev, LaySrt, LayScn, PrcTwo, SelAll, SelNon, LayInv})
        PrcBar.Location = New Point(9, 19)
        PrcBar.Name = "PrcBar"
        PrcBar.Padding = New Padding(0)
        PrcBar.RenderMode = ToolStripRenderMode.System
        PrcBar.Size = New Size(317, 25)
        PrcBar.Tag = ""
        ' 
        ' OrdSav
        ' 
        OrdSav.DisplayStyle = ToolStripItemDisplayStyle.Image
        OrdSav.Image = My.Resources.Resources.SAVE_DK
        OrdSav.ImageTransparentColor = Color.Transparent
        OrdSav.Name = "OrdSav"
        OrdSav.Size = New Size(23, 22)
        OrdSav.Tag = "SAVE"
        OrdSav.Text = "Save Layer Assignments"
        ' 
        ' PrcOne
        ' 
        PrcOne.Name = "PrcOne"
        PrcOne.Size = New Size(6, 25)
        ' 
        ' MovTop
        ' 
        MovTop.DisplayStyle = ToolStripItemDisplayStyle.Image
        MovTop.Enabled = False
        MovTop.Image = My.Resources.Resources.ROWMOVTOP_DK
        MovTop.ImageTransparentColor = Color.Transparent
        MovTop.Name = "MovTop"
        MovTop.Size = New Size(23, 22)
        MovTop.Tag = "ROWMOVTOP"
        MovTop.Text = "Move to Top"
        ' 
        ' MovUpp
        ' 
        MovUpp.DisplayStyle = ToolStripItemDisplayStyle.Image
        MovUpp.Enabled = False
        MovUpp.Image = My.Resources.Resources.ROWMOVUPP_DK
        MovUpp.ImageTransparentColor = Color.Transparent
        MovUpp.Name = "MovUpp"
        MovUpp.Size = New Size(23, 22)
        MovUpp.Tag = "ROWMOVUPP"
        MovUpp.Text = "Move Up"
        ' 
        ' MovDnn
        ' 
        MovDnn.DisplayStyle = ToolStripItemDisplayStyle.Image
        MovDnn.Enabled = False
        MovDnn.Image = My.Resources.Resources.ROWMOVDNN_DK
        MovDnn.ImageTransparentColor = Color.Transparent
        MovDnn.Name = "MovDnn"
        MovDnn.Size = New Size(23, 22)
        MovDnn.Tag = "ROWMOVDNN"
        MovDnn.Text = "Move Down"
        ' 
        ' MovBot
        ' 
        MovBot.DisplayStyle = ToolStripItemDisplayStyle.Image
        MovBot.Enabled = False
        MovBot.Image = My.Resources.Resources.ROWMOVBOT_DK
        MovBot.ImageTransparentColor = Color.Transparent
        MovBot.Name = "MovBot"
        MovBot.Size = New Size(23, 22)
        MovBot.Tag = "ROWMOVBOT"
        MovBot.Text = "Move to Bottom"
        ' 
        ' LayRev
        ' 
        LayRev.DisplayStyle = ToolStripItemDisplayStyle.Image
        LayRev.Image = My.Resources.Resources.REVERSE_DK
        LayRev.ImageTransparentColor = Color.Transparent
        LayRev.Name = "LayRev"
        LayRev.Size = New Size(23, 22)
        LayRev.Tag = "REVERSE"
        LayRev.Text = "Reverse Checked"
        ' 
        ' LaySrt
        ' 
        LaySrt.DisplayStyle = ToolStripItemDisplayStyle.Image
        LaySrt.Image = My.Resources.Resources.SORTASC_DK
        LaySrt.ImageTransparentColor = Color.Transparent
        LaySrt.Name = "LaySrt"
        LaySrt.Size = New Size(23, 22)
        LaySrt.Tag = "SORTASC"
        LaySrt.Text = "Sort Ascending"
        ' 
        ' LayScn
        ' 
        LayScn.DisplayStyle = ToolStripItemDisplayStyle.Image
        LayScn.Image = My.Resources.Resources.REFRESH_DK
        LayScn.ImageTransparentColor = Color.Transparent
        LayScn.Name = "LayScn"
        LayScn.Size = New Size(23, 22)
        LayScn.Tag = "REFRESH"
        LayScn.Text = "Scan Drawing"
        ' 
        ' PrcTwo
        ' 
        PrcTwo.Name = "PrcTwo"
        PrcTwo.Size = New Size(6, 25)
        ' 
        ' SelAll
        ' 
        SelAll.DisplayStyle = ToolStripItemDisplayStyle.Image
        SelAll.Image = My.Resources.Resources.CHECK1_DK
        SelAll.ImageTransparentColor = Color.Transparent
        SelAll.Name = "SelAll"
        SelAll.Size = New Size(23, 22)
        SelAll.Tag = "CHECK1"
        SelAll.Text = "Check All"
        ' 
        ' SelNon
        ' 
        SelNon.DisplayStyle = ToolStripItemDisplayStyle.Image
        SelNon.Image = My.Resources.Resources.CHECK0_DK
        SelNon.ImageTransparentColor = Color.Transparent
        SelNon.Name = "SelNon"
        SelNon.Size = New Size(23, 22)
        SelNon.Tag = "CHECK0"
        SelNon.Text = "Clear All"
        ' 
        ' LayInv
        ' 
        LayInv.DisplayStyle = ToolStripItemDisplayStyle.Image
        LayInv.Image = My.Resources.Resources.CHECK2_DK
        LayInv.ImageTransparentColor = Color.Transparent
        LayInv.Name = "LayInv"
        LayInv.Size = New Size(23, 22)
        LayInv.Tag = "CHECK2"
        LayInv.Text = "Invert All Toggles"
        ' 
        ' OrdFrm
        ' 
        OrdFrm.Controls.Add(OrdLst)
        OrdFrm.Controls.Add(OrdBar)
        OrdFrm.Dock = DockStyle.Fill
        OrdFrm.Location = New Point(0, 0)
        OrdFrm.Name = "OrdFrm"
        OrdFrm.Padding = New Padding(9, 6, 9, 6)
        OrdFrm.Size = New Size(275, 395)
        OrdFrm.Text = "Saved Orders"
        ' 
        ' OrdLst
        ' 
        OrdLst.Dock = DockStyle.Fill
        OrdLst.FormattingEnabled = True
        OrdLst.Location = New Point(9, 44)
        OrdLst.Name = "OrdLst"
        OrdLst.Size = New Size(257, 345)
        OrdLst.Sorted = True
        ' 
        ' OrdBar
        ' 
        OrdBar.GripStyle = ToolStripGripStyle.Hidden
        OrdBar.Items.AddRange(New ToolStripItem() {AddNam, OrdAdd, OrdRen, OrdCpy, OrdDel, OrdOne, CnvOld})
        OrdBar.Location = New Point(9, 19)
        OrdBar.Name = "OrdBar"
        OrdBar.Padding = New Padding(0)
        OrdBar.RenderMode = ToolStripRenderMode.System
        OrdBar.Size = New Size(257, 25)
        ' 
        ' AddNam
        ' 
        AddNam.AutoSize = False
        AddNam.Name = "AddNam"
        AddNam.Size = New Size(120, 25)
        ' 
        ' OrdAdd
        ' 
        OrdAdd.DisplayStyle = ToolStripItemDisplayStyle.Image
        OrdAdd.Image = My.Resources.Resources.NEW_DK
        OrdAdd.ImageTransparentColor = Color.Transparent
        OrdAdd.Name = "OrdAdd"
        OrdAdd.Size = New Size(23, 22)
        OrdAdd.Tag = "NEW"
        OrdAdd.Text = "Add New Order"
        ' 
        ' OrdRen
        ' 
        OrdRen.DisplayStyle = ToolStripItemDisplayStyle.Image
        OrdRen.Image = My.Resources.Resources.RENAME_DK
        OrdRen.ImageTransparentColor = Color.Transparent
        OrdRen.Name = "OrdRen"
        OrdRen.Size = New Size(23, 22)
        OrdRen.Tag = "RENAME"
        OrdRen.Text = "Rename Order"
        ' 
        ' OrdCpy
        ' 
        OrdCpy.DisplayStyle = ToolStripItemDisplayStyle.Image
        OrdCpy.Image = My.Resources.Resources.COPY_DK
        OrdCpy.ImageTransparentColor = Color.Transparent
        OrdCpy.Name = "OrdCpy"
        OrdCpy.Size = New Size(23, 22)
        OrdCpy.Tag = "COPY"
        OrdCpy.Text = "Create Copy"
        ' 
        ' OrdDel
        ' 
        OrdDel.DisplayStyle = ToolStripItemDisplayStyle.Image
        OrdDel.Image = My.Resources.Resources.DELETE_DK
        OrdDel.ImageTransparentColor = Color.Transparent
        OrdDel.Name = "OrdDel"
        OrdDel.Size = New Size(23, 22)
        OrdDel.Tag = "DELETE"
        OrdDel.Text = "Delete Selected Order"
        ' 
        ' OrdOne
        ' 
        OrdOne.Name = "OrdOne"
        OrdOne.Size = New Size(6, 25)
        ' 
        ' CnvOld
        ' 
        CnvOld.DisplayStyle = ToolStripItemDisplayStyle.Image
        CnvOld.Image = CType(resources.GetObject("CnvOld.Image"), Image)
        CnvOld.ImageTransparentColor = Color.Transparent
        CnvOld.Name = "CnvOld"
        CnvOld.Size = New Size(23, 22)
        CnvOld.Text = "Convert Previous Data"
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(BtnLyo, 0, 1)
        FrmLyo.Controls.Add(SplCon, 0, 0)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(6, 6)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 39F))
        FrmLyo.Size = New Size(616, 434)
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Location = New Point(151, 398)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(314, 33)
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Dock = DockStyle.Fill
        ShoHlp.Location = New Point(211, 3)
        ShoHlp.Margin = New Padding(3, 3, 3, 0)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(100, 30)
        ShoHlp.Text = "Help ..."
        ' 
        ' Cancel
        ' 
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Dock = DockStyle.Fill
        Cancel.Location = New Point(107, 3)
        Cancel.Margin = New Padding(3, 3, 3, 0)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(98, 30)
        Cancel.Text = "Cancel"
        ' 
        ' Accept
        ' 
        Accept.Dock = DockStyle.Fill
        Accept.Location = New Point(3, 3)
        Accept.Margin = New Padding(3, 3, 3, 0)
        Accept.Name = "Accept"
        Accept.Size = New Size(98, 30)
        Accept.Text = "OK"
        ' 
        ' SplCon
        ' 
        SplCon.Dock = DockStyle.Fill
        SplCon.FixedPanel = FixedPanel.Panel1
        SplCon.Location = New Point(0, 0)
        SplCon.Margin = New Padding(0)
        SplCon.Name = "SplCon"
        ' 
        ' SplCon.Panel1
        ' 
        SplCon.Panel1.Controls.Add(OrdFrm)
        ' 
        ' SplCon.Panel2
        ' 
        SplCon.Panel2.Controls.Add(PrcFrm)
        SplCon.Size = New Size(616, 395)
        SplCon.SplitterDistance = 275
        SplCon.SplitterWidth = 6
        ' 
        ' DisOrdByLayer
        ' 
        AcceptButton = Accept
        CancelButton = Cancel
        ClientSize = New Size(628, 446)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(590, 225)
        Name = "DisOrdByLayer"
        Padding = New Padding(6)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "DrawOrder by Layer"
        PrcFrm.ResumeLayout(False)
        PrcFrm.PerformLayout()
        PrcBar.ResumeLayout(False)
        PrcBar.PerformLayout()
        OrdFrm.ResumeLayout(False)
        OrdFrm.PerformLayout()
        OrdBar.ResumeLayout(False)
        OrdBar.PerformLayout()
        FrmLyo.ResumeLayout(False)
        BtnLyo.ResumeLayout(False)
        SplCon.Panel1.ResumeLayout(False)
        SplCon.Panel2.ResumeLayout(False)
        SplCon.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents PrcFrm As GroupBox
    Friend WithEvents LayLst As CheckedListBox
    Friend WithEvents PrcBar As ToolStrip
    Friend WithEvents MovUpp As ToolStripButton
    Friend WithEvents MovDnn As ToolStripButton
    Friend WithEvents SelAll As ToolStripButton
    Friend WithEvents SelNon As ToolStripButton
    Friend WithEvents OrdFrm As GroupBox
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ShoHlp As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents Accept As Button
    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents OrdLst As ListBox
    Friend WithEvents OrdSav As ToolStripButton
    Friend WithEvents PrcOne As ToolStripSeparator
    Friend WithEvents LaySrt As ToolStripButton
    Friend WithEvents PrcTwo As ToolStripSeparator
    Friend WithEvents OrdBar As ToolStrip
    Friend WithEvents OrdAdd As ToolStripButton
    Friend WithEvents OrdDel As ToolStripButton
    Friend WithEvents OrdOne As ToolStripSeparator
    Friend WithEvents CnvOld As ToolStripButton
    Friend WithEvents AddNam As ToolStripTextBox
    Friend WithEvents LayRev As ToolStripButton
    Friend WithEvents LayInv As ToolStripButton
    Friend WithEvents OrdCpy As ToolStripButton
    Friend WithEvents LayScn As ToolStripButton
    Friend WithEvents MovTop As ToolStripButton
    Friend WithEvents MovBot As ToolStripButton
    Friend WithEvents OrdRen As ToolStripButton
End Class
