<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProSample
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
        components = New System.ComponentModel.Container()
        FrmLyo = New TableLayoutPanel()
        ButtonLayout = New TableLayoutPanel()
        Accept = New Button()
        Cancel = New Button()
        HelpShow = New Button()
        PrmFrm = New GroupBox()
        PrmLyo = New TableLayoutPanel()
        SmpDis = New TextBox()
        Label16 = New Label()
        Label15 = New Label()
        PikPts = New Button()
        Label14 = New Label()
        SurLst = New CheckedListBox()
        Label10 = New Label()
        Label13 = New Label()
        Label6 = New Label()
        TxtHgt = New TextBox()
        Label4 = New Label()
        VerInt = New TextBox()
        HorInt = New TextBox()
        Label2 = New Label()
        Label3 = New Label()
        GrdLft = New TextBox()
        Label5 = New Label()
        GrdRgt = New TextBox()
        ElvMax = New Label()
        Label9 = New Label()
        ElvMin = New Label()
        Label11 = New Label()
        Label7 = New Label()
        VerScl = New TextBox()
        Label8 = New Label()
        GrdBot = New TextBox()
        Label12 = New Label()
        GrdTop = New TextBox()
        PikObj = New Button()
        Label1 = New Label()
        ProNam = New TextBox()
        SmpPik = New Button()
        DrwPts = New CheckBox()
        GrdLay = New ComboBox()
        TxtLay = New ComboBox()
        SelMnu = New ContextMenuStrip(components)
        SelAll = New ToolStripMenuItem()
        SelNon = New ToolStripMenuItem()
        FrmLyo.SuspendLayout()
        ButtonLayout.SuspendLayout()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        SelMnu.SuspendLayout()
        SuspendLayout()
        ' FrmLyo
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(ButtonLayout, 0, 1)
        FrmLyo.Controls.Add(PrmFrm, 0, 0)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(6, 0)
        FrmLyo.Margin = New Padding(6, 6, 6, 6)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 72F))
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 37F))
        FrmLyo.Size = New Size(803, 762)
        FrmLyo.TabIndex = 1
        ' ButtonLayout
        ButtonLayout.Anchor = AnchorStyles.Bottom
        ButtonLayout.ColumnCount = 3
        ButtonLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        ButtonLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        ButtonLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        ButtonLayout.Controls.Add(Accept, 0, 0)
        ButtonLayout.Controls.Add(Cancel, 1, 0)
        ButtonLayout.Controls.Add(HelpShow, 2, 0)
        ButtonLayout.Location = New Point(159, 696)
        ButtonLayout.Margin = New Padding(6, 6, 6, 6)
        ButtonLayout.Name = "ButtonLayout"
        ButtonLayout.RowCount = 1
        ButtonLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        ButtonLayout.Size = New Size(484, 60)
        ButtonLayout.TabIndex = 0
        ' Accept
        Accept.Dock = DockStyle.Fill
        Accept.Enabled = False
        Accept.Location = New Point(6, 6)
        Accept.Margin = New Padding(6, 6, 6, 6)
        Accept.Name = "Accept"
        Accept.Size = New Size(149, 48)
        Accept.TabIndex = 0
        Accept.Text = "OK"
        ' Cancel
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Dock = DockStyle.Fill
        Cancel.Location = New Point(167, 6)
        Cancel.Margin = New Padding(6, 6, 6, 6)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(149, 48)
        Cancel.TabIndex = 1
        Cancel.Text = "Cancel"
        ' HelpShow
        HelpShow.Dock = DockStyle.Fill
        HelpShow.Location = New Point(328, 6)
        HelpShow.Margin = New Padding(6, 6, 6, 6)
        HelpShow.Name = "HelpShow"
        HelpShow.Size = New Size(150, 48)
        HelpShow.TabIndex = 2
        HelpShow.Text = "Help ..."
        ' PrmFrm
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = DockStyle.Fill
        PrmFrm.Location = New Point(6, 6)
        PrmFrm.Margin = New Padding(6, 6, 6, 6)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Padding = New Padding(6, 6, 11, 6)
        PrmFrm.Size = New Size(791, 678)
        PrmFrm.TabIndex = 1
        PrmFrm.TabStop = False
        PrmFrm.Text = "Parameters"
        ' PrmLyo
        PrmLyo.ColumnCount = 4
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        PrmLyo.Controls.Add(SmpDis, 1, 2)
        PrmLyo.Controls.Add(Label16, 0, 2)
        PrmLyo.Controls.Add(Label15, 0, 0)
        PrmLyo.Controls.Add(PikPts, 2, 3)
        PrmLyo.Controls.Add(Label14, 0, 1)
        PrmLyo.Controls.Add(SurLst, 1, 1)
        PrmLyo.Controls.Add(Label10, 0, 9)
        PrmLyo.Controls.Add(Label13, 0, 8)
        PrmLyo.Controls.Add(Label6, 2, 9)
        PrmLyo.Controls.Add(TxtHgt, 3, 9)
        PrmLyo.Controls.Add(Label4, 0, 5)
        PrmLyo.Controls.Add(VerInt, 1, 5)
        PrmLyo.Controls.Add(HorInt, 3, 5)
        PrmLyo.Controls.Add(Label2, 2, 5)
        PrmLyo.Controls.Add(Label3, 0, 7)
        PrmLyo.Controls.Add(GrdLft, 1, 7)
        PrmLyo.Controls.Add(Label5, 2, 7)
        PrmLyo.Controls.Add(GrdRgt, 3, 7)
        PrmLyo.Controls.Add(ElvMax, 3, 4)
        PrmLyo.Controls.Add(Label9, 2, 4)
        PrmLyo.Controls.Add(ElvMin, 1, 4)
        PrmLyo.Controls.Add(Label11, 0, 4)
        PrmLyo.Controls.Add(Label7, 2, 8)
        PrmLyo.Controls.Add(VerScl, 3, 8)
        PrmLyo.Controls.Add(Label8, 0, 6)
        PrmLyo.Controls.Add(GrdBot, 1, 6)
        PrmLyo.Controls.Add(Label12, 2, 6)
        PrmLyo.Controls.Add(GrdTop, 3, 6)
        PrmLyo.Controls.Add(Label1, 0, 3)
        PrmLyo.Controls.Add(ProNam, 1, 0)
        PrmLyo.Controls.Add(SmpPik, 2, 2)
        PrmLyo.Controls.Add(DrwPts, 1, 10)
        PrmLyo.Controls.Add(GrdLay, 1, 8)
        PrmLyo.Controls.Add(TxtLay, 1, 9)
        PrmLyo.Controls.Add(PikObj, 1, 3)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New Point(6, 28)
        PrmLyo.Margin = New Padding(6, 6, 6, 6)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 11
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.Size = New Size(774, 644)
        PrmLyo.TabIndex = 0
        ' SmpDis
        SmpDis.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        SmpDis.Location = New Point(141, 242)
        SmpDis.Margin = New Padding(6, 6, 6, 6)
        SmpDis.Name = "SmpDis"
        SmpDis.Size = New Size(227, 29)
        SmpDis.TabIndex = 0
        SmpDis.TextAlign = HorizontalAlignment.Right
        ' Label16
        Label16.Anchor = AnchorStyles.Right
        Label16.AutoSize = True
        Label16.Location = New Point(12, 248)
        Label16.Margin = New Padding(6, 0, 0, 0)
        Label16.Name = "Label16"
        Label16.Size = New Size(123, 25)
        Label16.TabIndex = 1
        Label16.Text = "Sample Dist:"
        Label16.TextAlign = ContentAlignment.MiddleRight
        ' Label15
        Label15.Anchor = AnchorStyles.Right
        Label15.AutoSize = True
        Label15.Location = New Point(6, 8)
        Label15.Margin = New Padding(6, 0, 0, 0)
        Label15.Name = "Label15"
        Label15.Size = New Size(129, 25)
        Label15.TabIndex = 2
        Label15.Text = "Profile Name:"
        Label15.TextAlign = ContentAlignment.MiddleRight
        ' PikPts
        PikPts.Location = New Point(380, 291)
        PikPts.Margin = New Padding(6, 6, 6, 6)
        PikPts.Name = "PikPts"
        PikPts.Size = New Size(149, 44)
        PikPts.TabIndex = 3
        PikPts.Text = "Points"
        ' Label14
        Label14.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label14.AutoSize = True
        Label14.Location = New Point(39, 47)
        Label14.Margin = New Padding(6, 6, 0, 0)
        Label14.Name = "Label14"
        Label14.Size = New Size(96, 25)
        Label14.TabIndex = 4
        Label14.Text = "Surfaces:"
        Label14.TextAlign = ContentAlignment.TopRight
        ' SurLst
        SurLst.BackColor = SystemColors.Window
        SurLst.CheckOnClick = True
        PrmLyo.SetColumnSpan(SurLst, 3)
        SurLst.Dock = DockStyle.Fill
        SurLst.Location = New Point(141, 47)
        SurLst.Margin = New Padding(6, 6, 6, 6)
        SurLst.Name = "SurLst"
        SurLst.Size = New Size(627, 183)
        SurLst.Sorted = True
        SurLst.TabIndex = 5
        ' Label10
        Label10.Anchor = AnchorStyles.Right
        Label10.AutoSize = True
        Label10.Location = New Point(24, 568)
        Label10.Margin = New Padding(6, 0, 0, 0)
        Label10.Name = "Label10"
        Label10.Size = New Size(111, 25)
        Label10.TabIndex = 6
        Label10.Text = "Text Layer:"
        Label10.TextAlign = ContentAlignment.MiddleRight
        ' Label13
        Label13.Anchor = AnchorStyles.Right
        Label13.AutoSize = True
        Label13.Location = New Point(27, 524)
        Label13.Margin = New Padding(6, 0, 0, 0)
        Label13.Name = "Label13"
        Label13.Size = New Size(108, 25)
        Label13.TabIndex = 7
        Label13.Text = "Grid Layer:"
        Label13.TextAlign = ContentAlignment.MiddleRight
        ' Label6
        Label6.Anchor = AnchorStyles.Right
        Label6.AutoSize = True
        Label6.Location = New Point(417, 568)
        Label6.Margin = New Padding(6, 0, 0, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(118, 25)
        Label6.TabIndex = 8
        Label6.Text = "Text Height:"
        Label6.TextAlign = ContentAlignment.MiddleRight
        ' TxtHgt
        TxtHgt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TxtHgt.Location = New Point(541, 565)
        TxtHgt.Margin = New Padding(6, 6, 6, 6)
        TxtHgt.Name = "TxtHgt"
        TxtHgt.Size = New Size(227, 29)
        TxtHgt.TabIndex = 9
        TxtHgt.TextAlign = HorizontalAlignment.Right
        ' Label4
        Label4.Anchor = AnchorStyles.Right
        Label4.AutoSize = True
        Label4.Location = New Point(13, 400)
        Label4.Margin = New Padding(6, 0, 0, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(122, 25)
        Label4.TabIndex = 10
        Label4.Text = "Vert Interval:"
        Label4.TextAlign = ContentAlignment.MiddleRight
        ' VerInt
        VerInt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        VerInt.Location = New Point(141, 398)
        VerInt.Margin = New Padding(6, 6, 6, 6)
        VerInt.Name = "VerInt"
        VerInt.Size = New Size(227, 29)
        VerInt.TabIndex = 11
        VerInt.TextAlign = HorizontalAlignment.Right
        ' HorInt
        HorInt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        HorInt.Location = New Point(541, 398)
        HorInt.Margin = New Padding(6, 6, 6, 6)
        HorInt.Name = "HorInt"
        HorInt.Size = New Size(227, 29)
        HorInt.TabIndex = 12
        HorInt.TextAlign = HorizontalAlignment.Right
        ' Label2
        Label2.Anchor = AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(408, 400)
        Label2.Margin = New Padding(6, 0, 0, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(127, 25)
        Label2.TabIndex = 13
        Label2.Text = "Horz Interval:"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' Label3
        Label3.Anchor = AnchorStyles.Right
        Label3.AutoSize = True
        Label3.Location = New Point(44, 482)
        Label3.Margin = New Padding(6, 0, 0, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(91, 25)
        Label3.TabIndex = 14
        Label3.Text = "Grid Left:"
        Label3.TextAlign = ContentAlignment.MiddleRight
        ' GrdLft
        GrdLft.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GrdLft.Location = New Point(141, 480)
        GrdLft.Margin = New Padding(6, 6, 6, 6)
        GrdLft.Name = "GrdLft"
        GrdLft.Size = New Size(227, 29)
        GrdLft.TabIndex = 15
        GrdLft.Text = "0.00"
        GrdLft.TextAlign = HorizontalAlignment.Right
        ' Label5
        Label5.Anchor = AnchorStyles.Right
        Label5.AutoSize = True
        Label5.Location = New Point(432, 482)
        Label5.Margin = New Padding(6, 0, 0, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(103, 25)
        Label5.TabIndex = 16
        Label5.Text = "Grid Right:"
        Label5.TextAlign = ContentAlignment.MiddleRight
        ' GrdRgt
        GrdRgt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GrdRgt.Location = New Point(541, 480)
        GrdRgt.Margin = New Padding(6, 6, 6, 6)
        GrdRgt.Name = "GrdRgt"
        GrdRgt.Size = New Size(227, 29)
        GrdRgt.TabIndex = 17
        GrdRgt.TextAlign = HorizontalAlignment.Right
        ' ElvMax
        ElvMax.BorderStyle = BorderStyle.Fixed3D
        ElvMax.Dock = DockStyle.Fill
        ElvMax.Location = New Point(542, 348)
        ElvMax.Margin = New Padding(7, 7, 7, 7)
        ElvMax.Name = "ElvMax"
        ElvMax.Size = New Size(225, 37)
        ElvMax.TabIndex = 18
        ElvMax.Text = "0.00"
        ElvMax.TextAlign = ContentAlignment.MiddleRight
        ' Label9
        Label9.Anchor = AnchorStyles.Right
        Label9.AutoSize = True
        Label9.Location = New Point(436, 354)
        Label9.Margin = New Padding(6, 0, 0, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(99, 25)
        Label9.TabIndex = 19
        Label9.Text = "Elev Max:"
        Label9.TextAlign = ContentAlignment.MiddleRight
        ' ElvMin
        ElvMin.BorderStyle = BorderStyle.Fixed3D
        ElvMin.Dock = DockStyle.Fill
        ElvMin.Location = New Point(142, 348)
        ElvMin.Margin = New Padding(7, 7, 7, 7)
        ElvMin.Name = "ElvMin"
        ElvMin.Size = New Size(225, 37)
        ElvMin.TabIndex = 20
        ElvMin.Text = "0.00"
        ElvMin.TextAlign = ContentAlignment.MiddleRight
        ' Label11
        Label11.Anchor = AnchorStyles.Right
        Label11.AutoSize = True
        Label11.Location = New Point(42, 354)
        Label11.Margin = New Padding(6, 0, 0, 0)
        Label11.Name = "Label11"
        Label11.Size = New Size(93, 25)
        Label11.TabIndex = 21
        Label11.Text = "Elev Min:"
        Label11.TextAlign = ContentAlignment.MiddleRight
        ' Label7
        Label7.Anchor = AnchorStyles.Right
        Label7.AutoSize = True
        Label7.Location = New Point(402, 524)
        Label7.Margin = New Padding(6, 0, 0, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(133, 25)
        Label7.TabIndex = 22
        Label7.Text = "Exaggeration:"
        Label7.TextAlign = ContentAlignment.MiddleRight
        ' VerScl
        VerScl.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        VerScl.Location = New Point(541, 521)
        VerScl.Margin = New Padding(6, 6, 6, 6)
        VerScl.Name = "VerScl"
        VerScl.Size = New Size(227, 29)
        VerScl.TabIndex = 23
        VerScl.TextAlign = HorizontalAlignment.Right
        ' Label8
        Label8.Anchor = AnchorStyles.Right
        Label8.AutoSize = True
        Label8.Location = New Point(15, 441)
        Label8.Margin = New Padding(6, 0, 0, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(120, 25)
        Label8.TabIndex = 24
        Label8.Text = "Grid Bottom:"
        Label8.TextAlign = ContentAlignment.MiddleRight
        ' GrdBot
        GrdBot.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GrdBot.Location = New Point(141, 439)
        GrdBot.Margin = New Padding(6, 6, 6, 6)
        GrdBot.Name = "GrdBot"
        GrdBot.Size = New Size(227, 29)
        GrdBot.TabIndex = 25
        GrdBot.TextAlign = HorizontalAlignment.Right
        ' Label12
        Label12.Anchor = AnchorStyles.Right
        Label12.AutoSize = True
        Label12.Location = New Point(441, 441)
        Label12.Margin = New Padding(6, 0, 0, 0)
        Label12.Name = "Label12"
        Label12.Size = New Size(94, 25)
        Label12.TabIndex = 26
        Label12.Text = "Grid Top:"
        Label12.TextAlign = ContentAlignment.MiddleRight
        ' GrdTop
        GrdTop.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GrdTop.Location = New Point(541, 439)
        GrdTop.Margin = New Padding(6, 6, 6, 6)
        GrdTop.Name = "GrdTop"
        GrdTop.Size = New Size(227, 29)
        GrdTop.TabIndex = 27
        GrdTop.TextAlign = HorizontalAlignment.Right
        ' PikObj
        PikObj.Location = New Point(141, 291)
        PikObj.Margin = New Padding(6, 6, 6, 6)
        PikObj.Name = "PikObj"
        PikObj.Size = New Size(161, 44)
        PikObj.TabIndex = 28
        PikObj.Text = "Object"
        ' Label1
        Label1.Anchor = AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(43, 300)
        Label1.Margin = New Padding(6, 0, 6, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(86, 25)
        Label1.TabIndex = 29
        Label1.Text = "Path By:"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' ProNam
        ProNam.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        PrmLyo.SetColumnSpan(ProNam, 3)
        ProNam.Location = New Point(141, 6)
        ProNam.Margin = New Padding(6, 6, 6, 6)
        ProNam.Name = "ProNam"
        ProNam.Size = New Size(627, 29)
        ProNam.TabIndex = 30
        ' SmpPik
        SmpPik.Location = New Point(380, 242)
        SmpPik.Margin = New Padding(6, 6, 6, 6)
        SmpPik.Name = "SmpPik"
        SmpPik.Size = New Size(37, 37)
        SmpPik.TabIndex = 31
        SmpPik.Text = "<"
        ' DrwPts
        DrwPts.AutoSize = True
        PrmLyo.SetColumnSpan(DrwPts, 3)
        DrwPts.Location = New Point(141, 609)
        DrwPts.Margin = New Padding(6, 6, 6, 6)
        DrwPts.Name = "DrwPts"
        DrwPts.Size = New Size(234, 29)
        DrwPts.TabIndex = 32
        DrwPts.Text = "Draw Plan View Points"
        ' GrdLay
        GrdLay.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GrdLay.FormattingEnabled = True
        GrdLay.Location = New Point(141, 521)
        GrdLay.Margin = New Padding(6, 6, 6, 6)
        GrdLay.Name = "GrdLay"
        GrdLay.Size = New Size(227, 32)
        GrdLay.TabIndex = 33
        ' TxtLay
        TxtLay.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TxtLay.FormattingEnabled = True
        TxtLay.Location = New Point(141, 565)
        TxtLay.Margin = New Padding(6, 6, 6, 6)
        TxtLay.Name = "TxtLay"
        TxtLay.Size = New Size(227, 32)
        TxtLay.TabIndex = 34
        ' SelMnu
        SelMnu.ImageScalingSize = New Size(28, 28)
        SelMnu.Items.AddRange(New ToolStripItem() {SelAll, SelNon})
        SelMnu.Name = "LayMnu"
        SelMnu.RenderMode = ToolStripRenderMode.System
        SelMnu.Size = New Size(172, 76)
        ' SelAll
        SelAll.Name = "SelAll"
        SelAll.Size = New Size(171, 36)
        SelAll.Text = "Select All"
        ' SelNon
        SelNon.Name = "SelNon"
        SelNon.Size = New Size(171, 36)
        SelNon.Text = "Clear All"
        ' ProSample
        AcceptButton = Accept
        AutoScaleDimensions = New SizeF(11F, 24F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = Cancel
        ClientSize = New Size(815, 768)
        Controls.Add(FrmLyo)
        Margin = New Padding(6, 6, 6, 6)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(548, 730)
        Name = "ProSample"
        Padding = New Padding(6, 0, 6, 6)
        ShowIcon = False
        ShowInTaskbar = False
        SizeGripStyle = SizeGripStyle.Hide
        StartPosition = FormStartPosition.CenterParent
        Text = "Profile Sample"
        FrmLyo.ResumeLayout(False)
        ButtonLayout.ResumeLayout(False)
        PrmFrm.ResumeLayout(False)
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        SelMnu.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ButtonLayout As TableLayoutPanel
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents HelpShow As Button
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents Label15 As Label
    Friend WithEvents PikPts As Button
    Friend WithEvents Label14 As Label
    Public WithEvents SurLst As CheckedListBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TxtHgt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents VerInt As TextBox
    Friend WithEvents HorInt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents GrdLft As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents GrdRgt As TextBox
    Friend WithEvents ElvMax As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents ElvMin As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents VerScl As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents GrdBot As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents GrdTop As TextBox
    Friend WithEvents PikObj As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ProNam As TextBox
    Friend WithEvents SelMnu As ContextMenuStrip
    Friend WithEvents SelAll As ToolStripMenuItem
    Friend WithEvents SelNon As ToolStripMenuItem
    Friend WithEvents SmpDis As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents SmpPik As Button
    Friend WithEvents DrwPts As CheckBox
    Friend WithEvents GrdLay As ComboBox
    Friend WithEvents TxtLay As ComboBox
End Class
