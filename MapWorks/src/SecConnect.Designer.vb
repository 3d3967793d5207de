<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecConnect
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
        Cancel = New Button()
        ShoHlp = New Button()
        FrmLyo = New TableLayoutPanel()
        BtnLyo = New TableLayoutPanel()
        Accept = New Button()
        PrmFrm = New GroupBox()
        PrmLyo = New TableLayoutPanel()
        LftLbl = New Label()
        AliLst = New ComboBox()
        MaxLft = New TextBox()
        MaxRgt = New TextBox()
        RgtLbl = New Label()
        DefLbl = New Label()
        DefTol = New TextBox()
        CenLbl = New Label()
        CenTol = New TextBox()
        DelOld = New CheckBox()
        SerLab = New Label()
        SerNam = New TextBox()
        DrwLay = New ComboBox()
        LayLbl = New Label()
        MaxRgp = New Button()
        MaxLfp = New Button()
        GrpLst = New ComboBox()
        AliLbl = New Label()
        Label1 = New Label()
        GrpTmp = New Button()
        AliPik = New Button()
        SerPik = New Button()
        FrmLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Cancel
        ' 
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Dock = DockStyle.Fill
        Cancel.Location = New Point(91, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(82, 27)
        Cancel.Text = "Cancel"
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Dock = DockStyle.Fill
        ShoHlp.Location = New Point(179, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(82, 27)
        ShoHlp.Text = "Help ..."
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(BtnLyo, 0, 1)
        FrmLyo.Controls.Add(PrmFrm, 0, 0)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 0)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 39F))
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        FrmLyo.Size = New Size(373, 250)
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.Bottom
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New Point(54, 214)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(264, 33)
        ' 
        ' Accept
        ' 
        Accept.Dock = DockStyle.Fill
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New Size(82, 27)
        Accept.Text = "OK"
        ' 
        ' PrmFrm
        ' 
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = DockStyle.Fill
        PrmFrm.Location = New Point(3, 3)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Size = New Size(367, 205)
        PrmFrm.Text = "Parameters"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.ColumnCount = 6
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.Controls.Add(LftLbl, 0, 4)
        PrmLyo.Controls.Add(AliLst, 1, 1)
        PrmLyo.Controls.Add(MaxLft, 1, 4)
        PrmLyo.Controls.Add(MaxRgt, 4, 4)
        PrmLyo.Controls.Add(RgtLbl, 3, 4)
        PrmLyo.Controls.Add(DefLbl, 3, 3)
        PrmLyo.Controls.Add(DefTol, 4, 3)
        PrmLyo.Controls.Add(CenLbl, 0, 3)
        PrmLyo.Controls.Add(CenTol, 1, 3)
        PrmLyo.Controls.Add(DelOld, 1, 6)
        PrmLyo.Controls.Add(SerLab, 0, 2)
        PrmLyo.Controls.Add(SerNam, 1, 2)
        PrmLyo.Controls.Add(DrwLay, 1, 5)
        PrmLyo.Controls.Add(LayLbl, 0, 5)
        PrmLyo.Controls.Add(MaxRgp, 5, 4)
        PrmLyo.Controls.Add(MaxLfp, 2, 4)
        PrmLyo.Controls.Add(GrpLst, 1, 0)
        PrmLyo.Controls.Add(AliLbl, 0, 1)
        PrmLyo.Controls.Add(Label1, 0, 0)
        PrmLyo.Controls.Add(GrpTmp, 5, 0)
        PrmLyo.Controls.Add(AliPik, 5, 1)
        PrmLyo.Controls.Add(SerPik, 5, 2)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New Point(3, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 8
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PrmLyo.Size = New Size(361, 186)
        ' 
        ' LftLbl
        ' 
        LftLbl.Anchor = AnchorStyles.Left
        LftLbl.AutoSize = True
        LftLbl.Location = New Point(20, 114)
        LftLbl.Margin = New Padding(3, 0, 0, 0)
        LftLbl.Name = "LftLbl"
        LftLbl.Size = New Size(75, 13)
        LftLbl.Text = "Maximum Left:"
        LftLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AliLst
        ' 
        AliLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PrmLyo.SetColumnSpan(AliLst, 4)
        AliLst.DropDownStyle = ComboBoxStyle.DropDownList
        AliLst.FormattingEnabled = True
        AliLst.Location = New Point(98, 30)
        AliLst.Name = "AliLst"
        AliLst.Size = New Size(232, 21)
        AliLst.Sorted = True
        ' 
        ' MaxLft
        ' 
        MaxLft.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        MaxLft.Location = New Point(98, 110)
        MaxLft.Name = "MaxLft"
        MaxLft.Size = New Size(52, 20)
        MaxLft.TextAlign = HorizontalAlignment.Right
        ' 
        ' MaxRgt
        ' 
        MaxRgt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        MaxRgt.Location = New Point(278, 110)
        MaxRgt.Name = "MaxRgt"
        MaxRgt.Size = New Size(52, 20)
        MaxRgt.TextAlign = HorizontalAlignment.Right
        ' 
        ' RgtLbl
        ' 
        RgtLbl.Anchor = AnchorStyles.Left
        RgtLbl.AutoSize = True
        RgtLbl.Location = New Point(193, 114)
        RgtLbl.Margin = New Padding(3, 0, 0, 0)
        RgtLbl.Name = "RgtLbl"
        RgtLbl.Size = New Size(82, 13)
        RgtLbl.Text = "Maximum Right:"
        RgtLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' DefLbl
        ' 
        DefLbl.Anchor = AnchorStyles.Left
        DefLbl.AutoSize = True
        DefLbl.Location = New Point(180, 87)
        DefLbl.Margin = New Padding(3, 0, 0, 0)
        DefLbl.Name = "DefLbl"
        DefLbl.Size = New Size(95, 13)
        DefLbl.Text = "Deflect Tolerance:"
        DefLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' DefTol
        ' 
        DefTol.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        DefTol.Location = New Point(278, 84)
        DefTol.Name = "DefTol"
        DefTol.Size = New Size(52, 20)
        DefTol.TextAlign = HorizontalAlignment.Right
        ' 
        ' CenLbl
        ' 
        CenLbl.Anchor = AnchorStyles.Left
        CenLbl.AutoSize = True
        CenLbl.Location = New Point(3, 87)
        CenLbl.Margin = New Padding(3, 0, 0, 0)
        CenLbl.Name = "CenLbl"
        CenLbl.Size = New Size(92, 13)
        CenLbl.Text = "Center Tolerance:"
        CenLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' CenTol
        ' 
        CenTol.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        CenTol.Location = New Point(98, 84)
        CenTol.Name = "CenTol"
        CenTol.Size = New Size(52, 20)
        CenTol.TextAlign = HorizontalAlignment.Right
        ' 
        ' DelOld
        ' 
        DelOld.AutoSize = True
        PrmLyo.SetColumnSpan(DelOld, 5)
        DelOld.Location = New Point(98, 161)
        DelOld.Margin = New Padding(3, 2, 3, 2)
        DelOld.Name = "DelOld"
        DelOld.Size = New Size(149, 17)
        DelOld.Text = "Delete Previous Geometry"
        ' 
        ' SerLab
        ' 
        SerLab.Anchor = AnchorStyles.Left
        SerLab.AutoSize = True
        SerLab.Location = New Point(17, 61)
        SerLab.Margin = New Padding(3, 0, 0, 0)
        SerLab.Name = "SerLab"
        SerLab.Size = New Size(78, 13)
        SerLab.Text = "Section Series:"
        SerLab.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' SerNam
        ' 
        SerNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PrmLyo.SetColumnSpan(SerNam, 4)
        SerNam.Location = New Point(98, 57)
        SerNam.Name = "SerNam"
        SerNam.Size = New Size(232, 20)
        ' 
        ' DrwLay
        ' 
        DrwLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PrmLyo.SetColumnSpan(DrwLay, 5)
        DrwLay.FormattingEnabled = True
        DrwLay.Location = New Point(98, 136)
        DrwLay.Margin = New Padding(3, 2, 3, 2)
        DrwLay.Name = "DrwLay"
        DrwLay.Size = New Size(260, 21)
        DrwLay.Sorted = True
        ' 
        ' LayLbl
        ' 
        LayLbl.Anchor = AnchorStyles.Left
        LayLbl.AutoSize = True
        LayLbl.Location = New Point(31, 140)
        LayLbl.Margin = New Padding(3, 0, 0, 0)
        LayLbl.Name = "LayLbl"
        LayLbl.Size = New Size(64, 13)
        LayLbl.Text = "Draw Layer:"
        LayLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' MaxRgp
        ' 
        MaxRgp.Location = New Point(333, 110)
        MaxRgp.Margin = New Padding(0, 3, 3, 3)
        MaxRgp.Name = "MaxRgp"
        MaxRgp.Size = New Size(21, 21)
        MaxRgp.Text = "<"
        ' 
        ' MaxLfp
        ' 
        MaxLfp.Location = New Point(153, 110)
        MaxLfp.Margin = New Padding(0, 3, 3, 3)
        MaxLfp.Name = "MaxLfp"
        MaxLfp.Size = New Size(21, 21)
        MaxLfp.Text = "<"
        ' 
        ' GrpLst
        ' 
        GrpLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PrmLyo.SetColumnSpan(GrpLst, 4)
        GrpLst.DropDownStyle = ComboBoxStyle.DropDownList
        GrpLst.FormattingEnabled = True
        GrpLst.Location = New Point(98, 3)
        GrpLst.Name = "GrpLst"
        GrpLst.Size = New Size(232, 21)
        GrpLst.Sorted = True
        ' 
        ' AliLbl
        ' 
        AliLbl.Anchor = AnchorStyles.Left
        AliLbl.AutoSize = True
        AliLbl.Location = New Point(39, 34)
        AliLbl.Margin = New Padding(3, 0, 0, 0)
        AliLbl.Name = "AliLbl"
        AliLbl.Size = New Size(56, 13)
        AliLbl.Text = "Alignment:"
        AliLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left
        Label1.AutoSize = True
        Label1.Location = New Point(29, 7)
        Label1.Margin = New Padding(3, 0, 0, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(66, 13)
        Label1.Text = "Point Group:"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GrpTmp
        ' 
        GrpTmp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        GrpTmp.Location = New Point(336, 3)
        GrpTmp.Margin = New Padding(3, 2, 3, 2)
        GrpTmp.Name = "GrpTmp"
        GrpTmp.Size = New Size(22, 21)
        GrpTmp.Text = "<"
        ' 
        ' AliPik
        ' 
        AliPik.Anchor = AnchorStyles.None
        AliPik.Location = New Point(336, 30)
        AliPik.Name = "AliPik"
        AliPik.Size = New Size(21, 21)
        AliPik.Text = "<"
        ' 
        ' SerPik
        ' 
        SerPik.Anchor = AnchorStyles.None
        SerPik.Location = New Point(336, 57)
        SerPik.Name = "SerPik"
        SerPik.Size = New Size(21, 21)
        SerPik.Text = "<"
        ' 
        ' SecConnect
        ' 
        AcceptButton = Accept
        CancelButton = Cancel
        ClientSize = New Size(379, 250)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        Name = "SecConnect"
        Padding = New Padding(3, 0, 3, 0)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Section Connect"
        FrmLyo.ResumeLayout(False)
        BtnLyo.ResumeLayout(False)
        PrmFrm.ResumeLayout(False)
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        ResumeLayout(False)
    End Sub
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Accept As Button
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents AliLbl As Label
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents LftLbl As Label
    Friend WithEvents MaxLft As TextBox
    Friend WithEvents RgtLbl As Label
    Friend WithEvents MaxRgt As TextBox
    Friend WithEvents DefLbl As Label
    Friend WithEvents DefTol As TextBox
    Friend WithEvents CenLbl As Label
    Friend WithEvents CenTol As TextBox
    Friend WithEvents LayLbl As Label
    Friend WithEvents DrwLay As ComboBox
    Public WithEvents DelOld As CheckBox
    Friend WithEvents SerLab As Label
    Friend WithEvents SerNam As TextBox
    Friend WithEvents MaxRgp As Button
    Friend WithEvents MaxLfp As Button
    Friend WithEvents GrpLst As ComboBox
    Friend WithEvents Label1 As Label
    Public WithEvents GrpTmp As Button
    Friend WithEvents AliPik As Button
    Friend WithEvents SerPik As Button
End Class
