<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliLabEdges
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
        FrmLyo = New TableLayoutPanel()
        PrmFrm = New GroupBox()
        PrmLyo = New TableLayoutPanel()
        OthLbl = New Label()
        AliLbl = New Label()
        AliLst = New ComboBox()
        PtsLbl = New Label()
        MaxLbl = New Label()
        LftLbl = New Label()
        LabLbl = New Label()
        TplLbl = New Label()
        TplLft = New TextBox()
        RgtLbl = New Label()
        TplRgt = New TextBox()
        PikLmo = New Button()
        PikLlo = New Button()
        PikRmo = New Button()
        PikRlo = New Button()
        DelOld = New CheckBox()
        StrSta = New CheckBox()
        RevLab = New CheckBox()
        AliPik = New Button()
        GrpLst = New ComboBox()
        GrpTmp = New Button()
        MaxLft = New NumericUpDown()
        MaxRgt = New NumericUpDown()
        OfsLft = New NumericUpDown()
        OfsRgt = New NumericUpDown()
        DrwMtx = New RadioButton()
        DrwLea = New RadioButton()
        BtnLyo = New TableLayoutPanel()
        ShoHlp = New Button()
        Cancel = New Button()
        Accept = New Button()
        DrwScl = New TextBox()
        MinInt = New TextBox()
        FrmLyo.SuspendLayout()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        CType(MaxLft, ComponentModel.ISupportInitialize).BeginInit()
        CType(MaxRgt, ComponentModel.ISupportInitialize).BeginInit()
        CType(OfsLft, ComponentModel.ISupportInitialize).BeginInit()
        CType(OfsRgt, ComponentModel.ISupportInitialize).BeginInit()
        BtnLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(PrmFrm, 0, 0)
        FrmLyo.Controls.Add(BtnLyo, 0, 1)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 41F))
        FrmLyo.Size = New Size(671, 358)
        FrmLyo.TabIndex = 0
        ' 
        ' PrmFrm
        ' 
        PrmFrm.AutoSize = True
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = DockStyle.Fill
        PrmFrm.Location = New Point(3, 3)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Padding = New Padding(6, 3, 6, 6)
        PrmFrm.Size = New Size(665, 311)
        PrmFrm.TabIndex = 0
        PrmFrm.TabStop = False
        PrmFrm.Text = "Parameters"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.AutoSize = True
        PrmLyo.ColumnCount = 7
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.Controls.Add(OthLbl, 0, 5)
        PrmLyo.Controls.Add(AliLbl, 0, 0)
        PrmLyo.Controls.Add(AliLst, 1, 0)
        PrmLyo.Controls.Add(PtsLbl, 0, 1)
        PrmLyo.Controls.Add(MaxLbl, 1, 2)
        PrmLyo.Controls.Add(LftLbl, 0, 3)
        PrmLyo.Controls.Add(LabLbl, 3, 2)
        PrmLyo.Controls.Add(TplLbl, 5, 2)
        PrmLyo.Controls.Add(TplLft, 5, 3)
        PrmLyo.Controls.Add(RgtLbl, 0, 4)
        PrmLyo.Controls.Add(TplRgt, 5, 4)
        PrmLyo.Controls.Add(PikLmo, 2, 3)
        PrmLyo.Controls.Add(PikLlo, 4, 3)
        PrmLyo.Controls.Add(PikRmo, 2, 4)
        PrmLyo.Controls.Add(PikRlo, 4, 4)
        PrmLyo.Controls.Add(DelOld, 1, 5)
        PrmLyo.Controls.Add(StrSta, 1, 7)
        PrmLyo.Controls.Add(RevLab, 1, 6)
        PrmLyo.Controls.Add(AliPik, 6, 0)
        PrmLyo.Controls.Add(GrpLst, 1, 1)
        PrmLyo.Controls.Add(GrpTmp, 6, 1)
        PrmLyo.Controls.Add(MaxLft, 1, 3)
        PrmLyo.Controls.Add(MaxRgt, 1, 4)
        PrmLyo.Controls.Add(OfsLft, 3, 3)
        PrmLyo.Controls.Add(OfsRgt, 3, 4)
        PrmLyo.Controls.Add(DrwMtx, 5, 5)
        PrmLyo.Controls.Add(DrwLea, 5, 6)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New Point(6, 23)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 9
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PrmLyo.Size = New Size(653, 282)
        PrmLyo.TabIndex = 0
        ' 
        ' OthLbl
        ' 
        OthLbl.Anchor = AnchorStyles.Right
        OthLbl.AutoSize = True
        OthLbl.Location = New Point(33, 161)
        OthLbl.Margin = New Padding(1, 3, 3, 3)
        OthLbl.Name = "OthLbl"
        OthLbl.Size = New Size(49, 20)
        OthLbl.TabIndex = 0
        OthLbl.Text = "Other:"
        OthLbl.TextAlign = ContentAlignment.TopRight
        ' 
        ' AliLbl
        ' 
        AliLbl.Anchor = AnchorStyles.Right
        AliLbl.AutoSize = True
        AliLbl.Location = New Point(1, 7)
        AliLbl.Margin = New Padding(1, 3, 3, 3)
        AliLbl.Name = "AliLbl"
        AliLbl.Size = New Size(81, 20)
        AliLbl.TabIndex = 1
        AliLbl.Text = "Alignment:"
        AliLbl.TextAlign = ContentAlignment.TopRight
        ' 
        ' AliLst
        ' 
        AliLst.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        PrmLyo.SetColumnSpan(AliLst, 5)
        AliLst.DropDownStyle = ComboBoxStyle.DropDownList
        AliLst.FormattingEnabled = True
        AliLst.Location = New Point(88, 3)
        AliLst.Name = "AliLst"
        AliLst.Size = New Size(535, 28)
        AliLst.TabIndex = 2
        ' 
        ' PtsLbl
        ' 
        PtsLbl.Anchor = AnchorStyles.Right
        PtsLbl.AutoSize = True
        PtsLbl.Location = New Point(29, 41)
        PtsLbl.Margin = New Padding(1, 3, 3, 3)
        PtsLbl.Name = "PtsLbl"
        PtsLbl.Size = New Size(53, 20)
        PtsLbl.TabIndex = 3
        PtsLbl.Text = "Group:"
        PtsLbl.TextAlign = ContentAlignment.TopRight
        ' 
        ' MaxLbl
        ' 
        MaxLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        MaxLbl.AutoSize = True
        MaxLbl.Location = New Point(85, 69)
        MaxLbl.Margin = New Padding(0, 1, 0, 0)
        MaxLbl.Name = "MaxLbl"
        MaxLbl.Padding = New Padding(0, 3, 0, 0)
        MaxLbl.Size = New Size(90, 23)
        MaxLbl.TabIndex = 4
        MaxLbl.Text = "Maximum"
        MaxLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LftLbl
        ' 
        LftLbl.Anchor = AnchorStyles.Right
        LftLbl.AutoSize = True
        LftLbl.Location = New Point(45, 98)
        LftLbl.Margin = New Padding(1, 3, 3, 3)
        LftLbl.Name = "LftLbl"
        LftLbl.Size = New Size(37, 20)
        LftLbl.TabIndex = 5
        LftLbl.Text = "Left:"
        LftLbl.TextAlign = ContentAlignment.TopRight
        ' 
        ' LabLbl
        ' 
        LabLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        LabLbl.AutoSize = True
        LabLbl.Location = New Point(202, 69)
        LabLbl.Margin = New Padding(0, 1, 0, 0)
        LabLbl.Name = "LabLbl"
        LabLbl.Padding = New Padding(0, 3, 0, 0)
        LabLbl.Size = New Size(90, 23)
        LabLbl.TabIndex = 6
        LabLbl.Text = "Label"
        LabLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' TplLbl
        ' 
        TplLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TplLbl.AutoSize = True
        TplLbl.Location = New Point(319, 69)
        TplLbl.Margin = New Padding(0, 1, 0, 0)
        TplLbl.Name = "TplLbl"
        TplLbl.Padding = New Padding(0, 3, 0, 0)
        TplLbl.Size = New Size(307, 23)
        TplLbl.TabIndex = 7
        TplLbl.Text = "Template"
        TplLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' TplLft
        ' 
        TplLft.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TplLft.Location = New Point(322, 94)
        TplLft.Margin = New Padding(3, 2, 3, 2)
        TplLft.Name = "TplLft"
        TplLft.Size = New Size(301, 27)
        TplLft.TabIndex = 8
        ' 
        ' RgtLbl
        ' 
        RgtLbl.Anchor = AnchorStyles.Right
        RgtLbl.AutoSize = True
        RgtLbl.Location = New Point(35, 131)
        RgtLbl.Margin = New Padding(1, 3, 3, 3)
        RgtLbl.Name = "RgtLbl"
        RgtLbl.Size = New Size(47, 20)
        RgtLbl.TabIndex = 9
        RgtLbl.Text = "Right:"
        RgtLbl.TextAlign = ContentAlignment.TopRight
        ' 
        ' TplRgt
        ' 
        TplRgt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TplRgt.Location = New Point(322, 128)
        TplRgt.Margin = New Padding(3, 2, 3, 2)
        TplRgt.Name = "TplRgt"
        TplRgt.Size = New Size(301, 27)
        TplRgt.TabIndex = 10
        ' 
        ' PikLmo
        ' 
        PikLmo.Location = New Point(178, 95)
        PikLmo.Name = "PikLmo"
        PikLmo.Size = New Size(21, 21)
        PikLmo.TabIndex = 11
        PikLmo.Text = "<"
        ' 
        ' PikLlo
        ' 
        PikLlo.Anchor = AnchorStyles.None
        PikLlo.Location = New Point(295, 98)
        PikLlo.Name = "PikLlo"
        PikLlo.Size = New Size(21, 21)
        PikLlo.TabIndex = 12
        PikLlo.Text = "<"
        ' 
        ' PikRmo
        ' 
        PikRmo.Anchor = AnchorStyles.None
        PikRmo.Location = New Point(178, 131)
        PikRmo.Name = "PikRmo"
        PikRmo.Size = New Size(21, 21)
        PikRmo.TabIndex = 13
        PikRmo.Text = "<"
        ' 
        ' PikRlo
        ' 
        PikRlo.Anchor = AnchorStyles.None
        PikRlo.Location = New Point(295, 131)
        PikRlo.Name = "PikRlo"
        PikRlo.Size = New Size(21, 21)
        PikRlo.TabIndex = 14
        PikRlo.Text = "<"
        ' 
        ' DelOld
        ' 
        DelOld.AutoSize = True
        PrmLyo.SetColumnSpan(DelOld, 4)
        DelOld.Location = New Point(88, 159)
        DelOld.Margin = New Padding(3, 1, 3, 2)
        DelOld.Name = "DelOld"
        DelOld.Size = New Size(203, 24)
        DelOld.TabIndex = 15
        DelOld.Text = "Delete Previous Geometry"
        ' 
        ' StrSta
        ' 
        StrSta.AutoSize = True
        PrmLyo.SetColumnSpan(StrSta, 4)
        StrSta.Location = New Point(88, 215)
        StrSta.Margin = New Padding(3, 2, 3, 1)
        StrSta.Name = "StrSta"
        StrSta.Size = New Size(162, 24)
        StrSta.TabIndex = 16
        StrSta.Text = "Strip Major Stations"
        ' 
        ' RevLab
        ' 
        RevLab.AutoSize = True
        PrmLyo.SetColumnSpan(RevLab, 4)
        RevLab.Location = New Point(88, 187)
        RevLab.Margin = New Padding(3, 2, 3, 2)
        RevLab.Name = "RevLab"
        RevLab.Size = New Size(128, 24)
        RevLab.TabIndex = 17
        RevLab.Text = "Reverse Labels"
        ' 
        ' AliPik
        ' 
        AliPik.Anchor = AnchorStyles.None
        AliPik.Location = New Point(629, 6)
        AliPik.Name = "AliPik"
        AliPik.Size = New Size(21, 21)
        AliPik.TabIndex = 18
        AliPik.Text = "<"
        ' 
        ' GrpLst
        ' 
        GrpLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PrmLyo.SetColumnSpan(GrpLst, 5)
        GrpLst.DropDownStyle = ComboBoxStyle.DropDownList
        GrpLst.FormattingEnabled = True
        GrpLst.Location = New Point(88, 37)
        GrpLst.Name = "GrpLst"
        GrpLst.Size = New Size(535, 28)
        GrpLst.Sorted = True
        GrpLst.TabIndex = 19
        ' 
        ' GrpTmp
        ' 
        GrpTmp.Anchor = AnchorStyles.None
        GrpTmp.Location = New Point(629, 40)
        GrpTmp.Margin = New Padding(3, 2, 3, 2)
        GrpTmp.Name = "GrpTmp"
        GrpTmp.Size = New Size(21, 21)
        GrpTmp.TabIndex = 20
        GrpTmp.Text = "<"
        ' 
        ' MaxLft
        ' 
        MaxLft.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        MaxLft.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        MaxLft.Location = New Point(88, 95)
        MaxLft.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        MaxLft.Name = "MaxLft"
        MaxLft.Size = New Size(84, 27)
        MaxLft.TabIndex = 21
        MaxLft.TextAlign = HorizontalAlignment.Right
        ' 
        ' MaxRgt
        ' 
        MaxRgt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        MaxRgt.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        MaxRgt.Location = New Point(88, 128)
        MaxRgt.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        MaxRgt.Name = "MaxRgt"
        MaxRgt.Size = New Size(84, 27)
        MaxRgt.TabIndex = 22
        MaxRgt.TextAlign = HorizontalAlignment.Right
        ' 
        ' OfsLft
        ' 
        OfsLft.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        OfsLft.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        OfsLft.Location = New Point(205, 95)
        OfsLft.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        OfsLft.Name = "OfsLft"
        OfsLft.Size = New Size(84, 27)
        OfsLft.TabIndex = 23
        OfsLft.TextAlign = HorizontalAlignment.Right
        ' 
        ' OfsRgt
        ' 
        OfsRgt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        OfsRgt.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        OfsRgt.Location = New Point(205, 128)
        OfsRgt.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        OfsRgt.Name = "OfsRgt"
        OfsRgt.Size = New Size(84, 27)
        OfsRgt.TabIndex = 24
        OfsRgt.TextAlign = HorizontalAlignment.Right
        ' 
        ' DrwMtx
        ' 
        DrwMtx.Anchor = AnchorStyles.Left
        DrwMtx.AutoSize = True
        DrwMtx.Location = New Point(322, 159)
        DrwMtx.Margin = New Padding(3, 1, 3, 2)
        DrwMtx.Name = "DrwMtx"
        DrwMtx.Size = New Size(107, 24)
        DrwMtx.TabIndex = 25
        DrwMtx.Text = "Draw Mtext"
        ' 
        ' DrwLea
        ' 
        DrwLea.Anchor = AnchorStyles.Left
        DrwLea.AutoSize = True
        DrwLea.Location = New Point(322, 187)
        DrwLea.Margin = New Padding(3, 2, 3, 2)
        DrwLea.Name = "DrwLea"
        DrwLea.Size = New Size(114, 24)
        DrwLea.TabIndex = 26
        DrwLea.Text = "Draw Leader"
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Location = New Point(234, 320)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(203, 35)
        BtnLyo.TabIndex = 1
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Dock = DockStyle.Fill
        ShoHlp.Location = New Point(137, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(63, 29)
        ShoHlp.TabIndex = 0
        ShoHlp.Text = "Help ..."
        ' 
        ' Cancel
        ' 
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Dock = DockStyle.Fill
        Cancel.Location = New Point(70, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(61, 29)
        Cancel.TabIndex = 1
        Cancel.Text = "Cancel"
        ' 
        ' Accept
        ' 
        Accept.Dock = DockStyle.Fill
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New Size(61, 29)
        Accept.TabIndex = 2
        Accept.Text = "OK"
        ' 
        ' DrwScl
        ' 
        DrwScl.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DrwScl.Location = New Point(90, 102)
        DrwScl.Margin = New Padding(3, 2, 3, 2)
        DrwScl.Name = "DrwScl"
        DrwScl.Size = New Size(107, 27)
        DrwScl.TabIndex = 0
        ' 
        ' MinInt
        ' 
        MinInt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MinInt.Location = New Point(90, 75)
        MinInt.Margin = New Padding(3, 2, 3, 2)
        MinInt.Name = "MinInt"
        MinInt.Size = New Size(478, 27)
        MinInt.TabIndex = 0
        MinInt.Text = "50.0"
        ' 
        ' AliLabEdges
        ' 
        AcceptButton = Accept
        AutoSize = True
        CancelButton = Cancel
        ClientSize = New Size(677, 361)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        Name = "AliLabEdges"
        Padding = New Padding(3, 3, 3, 0)
        ShowIcon = False
        ShowInTaskbar = False
        SizeGripStyle = SizeGripStyle.Hide
        StartPosition = FormStartPosition.CenterParent
        Text = "Alignment Label Edges"
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        PrmFrm.ResumeLayout(False)
        PrmFrm.PerformLayout()
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        CType(MaxLft, ComponentModel.ISupportInitialize).EndInit()
        CType(MaxRgt, ComponentModel.ISupportInitialize).EndInit()
        CType(OfsLft, ComponentModel.ISupportInitialize).EndInit()
        CType(OfsRgt, ComponentModel.ISupportInitialize).EndInit()
        BtnLyo.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ShoHlp As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents Accept As Button
    Public WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Public WithEvents PtsLbl As Label
    Public WithEvents AliLbl As Label
    Friend WithEvents DrwScl As TextBox
    Friend WithEvents MinInt As TextBox
    Public WithEvents MaxLbl As Label
    Public WithEvents LabLbl As Label
    Public WithEvents TplLbl As Label
    Public WithEvents OthLbl As Label
    Public WithEvents StrSta As CheckBox
    Public WithEvents DelOld As CheckBox
    Public WithEvents RevLab As CheckBox
    Friend WithEvents AliPik As Button
    Public WithEvents LftLbl As Label
    Friend WithEvents TplLft As TextBox
    Public WithEvents RgtLbl As Label
    Friend WithEvents TplRgt As TextBox
    Friend WithEvents PikLmo As Button
    Friend WithEvents PikLlo As Button
    Friend WithEvents PikRmo As Button
    Friend WithEvents PikRlo As Button
    Friend WithEvents GrpLst As ComboBox
    Public WithEvents GrpTmp As Button
    Friend WithEvents MaxLft As NumericUpDown
    Friend WithEvents MaxRgt As NumericUpDown
    Friend WithEvents OfsLft As NumericUpDown
    Friend WithEvents OfsRgt As NumericUpDown
    Friend WithEvents DrwMtx As RadioButton
    Friend WithEvents DrwLea As RadioButton
End Class
