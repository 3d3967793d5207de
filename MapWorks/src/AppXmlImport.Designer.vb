<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AppXmlImport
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
        BtnLyo = New TableLayoutPanel()
        Accept = New Button()
        Cancel = New Button()
        ShoHlp = New Button()
        FilFrm = New GroupBox()
        FilLyo = New TableLayoutPanel()
        FilNam = New TextBox()
        FilSel = New Button()
        FrmLyo = New TableLayoutPanel()
        PrmFrm = New GroupBox()
        PrmLyo = New TableLayoutPanel()
        Label1 = New Label()
        AliTog = New CheckBox()
        OptLbl = New Label()
        AliLay = New ComboBox()
        ParTog = New CheckBox()
        PntTog = New CheckBox()
        PntLay = New ComboBox()
        ParLay = New ComboBox()
        SurTog = New CheckBox()
        BrkTog = New CheckBox()
        BrkLay = New ComboBox()
        BndTog = New CheckBox()
        BndLay = New ComboBox()
        ConTog = New CheckBox()
        ConLay = New ComboBox()
        DatTog = New CheckBox()
        DatLay = New ComboBox()
        PipTog = New CheckBox()
        PipLay = New ComboBox()
        StrLay = New ComboBox()
        PipLbl = New Label()
        StrLbl = New Label()
        FeaTog = New CheckBox()
        FeaLay = New ComboBox()
        BtnLyo.SuspendLayout()
        FilFrm.SuspendLayout()
        FilLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.Bottom
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New Point(54, 393)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(180, 30)
        ' 
        ' Accept
        ' 
        Accept.Dock = DockStyle.Fill
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New Size(54, 24)
        Accept.Text = "OK"
        ' 
        ' Cancel
        ' 
        Cancel.Dock = DockStyle.Fill
        Cancel.Location = New Point(63, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(54, 24)
        Cancel.Text = "Cancel"
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Dock = DockStyle.Fill
        ShoHlp.Location = New Point(123, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(54, 24)
        ShoHlp.Text = "Help ..."
        ' 
        ' FilFrm
        ' 
        FilFrm.AutoSize = True
        FilFrm.Controls.Add(FilLyo)
        FilFrm.Dock = DockStyle.Fill
        FilFrm.Location = New Point(3, 3)
        FilFrm.Name = "FilFrm"
        FilFrm.Padding = New Padding(6, 3, 6, 6)
        FilFrm.Size = New Size(282, 48)
        FilFrm.Text = "Import File"
        ' 
        ' FilLyo
        ' 
        FilLyo.AutoSize = True
        FilLyo.ColumnCount = 2
        FilLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FilLyo.ColumnStyles.Add(New ColumnStyle())
        FilLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        FilLyo.Controls.Add(FilNam, 0, 0)
        FilLyo.Controls.Add(FilSel, 1, 0)
        FilLyo.Dock = DockStyle.Fill
        FilLyo.Location = New Point(6, 16)
        FilLyo.Name = "FilLyo"
        FilLyo.RowCount = 1
        FilLyo.RowStyles.Add(New RowStyle())
        FilLyo.Size = New Size(270, 26)
        ' 
        ' FilNam
        ' 
        FilNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        FilNam.Location = New Point(3, 3)
        FilNam.Name = "FilNam"
        FilNam.Size = New Size(234, 20)
        ' 
        ' FilSel
        ' 
        FilSel.Anchor = AnchorStyles.None
        FilSel.Location = New Point(243, 3)
        FilSel.Name = "FilSel"
        FilSel.Size = New Size(24, 20)
        FilSel.Text = "..."
        ' 
        ' FrmLyo
        ' 
        FrmLyo.AutoSize = True
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(PrmFrm, 0, 1)
        FrmLyo.Controls.Add(BtnLyo, 0, 2)
        FrmLyo.Controls.Add(FilFrm, 0, 0)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 0)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 3
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        FrmLyo.Size = New Size(288, 426)
        ' 
        ' PrmFrm
        ' 
        PrmFrm.AutoSize = True
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = DockStyle.Fill
        PrmFrm.Location = New Point(3, 57)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Padding = New Padding(6, 3, 6, 6)
        PrmFrm.Size = New Size(282, 330)
        PrmFrm.Text = "Parameters"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.AutoSize = True
        PrmLyo.ColumnCount = 3
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PrmLyo.Controls.Add(Label1, 2, 0)
        PrmLyo.Controls.Add(AliTog, 0, 1)
        PrmLyo.Controls.Add(OptLbl, 0, 0)
        PrmLyo.Controls.Add(AliLay, 2, 1)
        PrmLyo.Controls.Add(ParTog, 0, 2)
        PrmLyo.Controls.Add(PntTog, 0, 7)
        PrmLyo.Controls.Add(PntLay, 2, 7)
        PrmLyo.Controls.Add(ParLay, 2, 2)
        PrmLyo.Controls.Add(SurTog, 0, 8)
        PrmLyo.Controls.Add(BrkTog, 1, 10)
        PrmLyo.Controls.Add(BrkLay, 2, 10)
        PrmLyo.Controls.Add(BndTog, 1, 9)
        PrmLyo.Controls.Add(BndLay, 2, 9)
        PrmLyo.Controls.Add(ConTog, 1, 11)
        PrmLyo.Controls.Add(ConLay, 2, 11)
        PrmLyo.Controls.Add(DatTog, 1, 13)
        PrmLyo.Controls.Add(DatLay, 2, 13)
        PrmLyo.Controls.Add(PipTog, 0, 3)
        PrmLyo.Controls.Add(PipLay, 2, 4)
        PrmLyo.Controls.Add(StrLay, 2, 5)
        PrmLyo.Controls.Add(PipLbl, 1, 4)
        PrmLyo.Controls.Add(StrLbl, 1, 5)
        PrmLyo.Controls.Add(FeaTog, 0, 6)
        PrmLyo.Controls.Add(FeaLay, 2, 6)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New Point(6, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 15
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PrmLyo.Size = New Size(270, 308)
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(108, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(159, 13)
        Label1.Text = "Layer"
        Label1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' AliTog
        ' 
        AliTog.Anchor = AnchorStyles.Left
        AliTog.AutoSize = True
        PrmLyo.SetColumnSpan(AliTog, 2)
        AliTog.Location = New Point(3, 17)
        AliTog.Name = "AliTog"
        AliTog.Size = New Size(77, 17)
        AliTog.Text = "Alignments"
        ' 
        ' OptLbl
        ' 
        OptLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        OptLbl.AutoSize = True
        PrmLyo.SetColumnSpan(OptLbl, 2)
        OptLbl.Location = New Point(3, 0)
        OptLbl.Name = "OptLbl"
        OptLbl.Size = New Size(99, 13)
        OptLbl.Text = "Option"
        OptLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' AliLay
        ' 
        AliLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        AliLay.FormattingEnabled = True
        AliLay.Location = New Point(108, 15)
        AliLay.Margin = New Padding(3, 2, 3, 2)
        AliLay.Name = "AliLay"
        AliLay.Size = New Size(159, 21)
        AliLay.Sorted = True
        ' 
        ' ParTog
        ' 
        ParTog.Anchor = AnchorStyles.Left
        ParTog.AutoSize = True
        PrmLyo.SetColumnSpan(ParTog, 2)
        ParTog.Location = New Point(3, 42)
        ParTog.Name = "ParTog"
        ParTog.Size = New Size(61, 17)
        ParTog.Text = "Parcels"
        ' 
        ' PntTog
        ' 
        PntTog.Anchor = AnchorStyles.Left
        PntTog.AutoSize = True
        PrmLyo.SetColumnSpan(PntTog, 2)
        PntTog.Location = New Point(3, 165)
        PntTog.Name = "PntTog"
        PntTog.Size = New Size(55, 17)
        PntTog.Text = "Points"
        ' 
        ' PntLay
        ' 
        PntLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PntLay.FormattingEnabled = True
        PntLay.Location = New Point(108, 163)
        PntLay.Margin = New Padding(3, 2, 3, 2)
        PntLay.Name = "PntLay"
        PntLay.Size = New Size(159, 21)
        PntLay.Sorted = True
        ' 
        ' ParLay
        ' 
        ParLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ParLay.FormattingEnabled = True
        ParLay.Location = New Point(108, 40)
        ParLay.Margin = New Padding(3, 2, 3, 2)
        ParLay.Name = "ParLay"
        ParLay.Size = New Size(159, 21)
        ParLay.Sorted = True
        ' 
        ' SurTog
        ' 
        SurTog.Anchor = AnchorStyles.Left
        SurTog.AutoSize = True
        PrmLyo.SetColumnSpan(SurTog, 2)
        SurTog.Location = New Point(3, 189)
        SurTog.Name = "SurTog"
        SurTog.Size = New Size(68, 17)
        SurTog.Text = "Surfaces"
        ' 
        ' BrkTog
        ' 
        BrkTog.Anchor = AnchorStyles.Left
        BrkTog.AutoSize = True
        BrkTog.Location = New Point(23, 238)
        BrkTog.Name = "BrkTog"
        BrkTog.Size = New Size(75, 17)
        BrkTog.Text = "Breaklines"
        ' 
        ' BrkLay
        ' 
        BrkLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        BrkLay.FormattingEnabled = True
        BrkLay.Location = New Point(108, 236)
        BrkLay.Margin = New Padding(3, 2, 3, 2)
        BrkLay.Name = "BrkLay"
        BrkLay.Size = New Size(159, 21)
        BrkLay.Sorted = True
        ' 
        ' BndTog
        ' 
        BndTog.Anchor = AnchorStyles.Left
        BndTog.AutoSize = True
        BndTog.Location = New Point(23, 213)
        BndTog.Name = "BndTog"
        BndTog.Size = New Size(79, 17)
        BndTog.Text = "Boundaries"
        ' 
        ' BndLay
        ' 
        BndLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        BndLay.FormattingEnabled = True
        BndLay.Location = New Point(108, 211)
        BndLay.Margin = New Padding(3, 2, 3, 2)
        BndLay.Name = "BndLay"
        BndLay.Size = New Size(159, 21)
        BndLay.Sorted = True
        ' 
        ' ConTog
        ' 
        ConTog.Anchor = AnchorStyles.Left
        ConTog.AutoSize = True
        ConTog.Location = New Point(23, 263)
        ConTog.Name = "ConTog"
        ConTog.Size = New Size(68, 17)
        ConTog.Text = "Contours"
        ' 
        ' ConLay
        ' 
        ConLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ConLay.FormattingEnabled = True
        ConLay.Location = New Point(108, 261)
        ConLay.Margin = New Padding(3, 2, 3, 2)
        ConLay.Name = "ConLay"
        ConLay.Size = New Size(159, 21)
        ConLay.Sorted = True
        ' 
        ' DatTog
        ' 
        DatTog.Anchor = AnchorStyles.Left
        DatTog.AutoSize = True
        DatTog.Location = New Point(23, 288)
        DatTog.Name = "DatTog"
        DatTog.Size = New Size(78, 17)
        DatTog.Text = "DataPoints"
        ' 
        ' DatLay
        ' 
        DatLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        DatLay.FormattingEnabled = True
        DatLay.Location = New Point(108, 286)
        DatLay.Margin = New Padding(3, 2, 3, 2)
        DatLay.Name = "DatLay"
        DatLay.Size = New Size(159, 21)
        DatLay.Sorted = True
        ' 
        ' PipTog
        ' 
        PipTog.Anchor = AnchorStyles.Left
        PipTog.AutoSize = True
        PrmLyo.SetColumnSpan(PipTog, 2)
        PipTog.Location = New Point(3, 66)
        PipTog.Name = "PipTog"
        PipTog.Size = New Size(92, 17)
        PipTog.Text = "PipeNetworks"
        ' 
        ' PipLay
        ' 
        PipLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PipLay.FormattingEnabled = True
        PipLay.Location = New Point(108, 88)
        PipLay.Margin = New Padding(3, 2, 3, 2)
        PipLay.Name = "PipLay"
        PipLay.Size = New Size(159, 21)
        PipLay.Sorted = True
        ' 
        ' StrLay
        ' 
        StrLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        StrLay.FormattingEnabled = True
        StrLay.Location = New Point(108, 113)
        StrLay.Margin = New Padding(3, 2, 3, 2)
        StrLay.Name = "StrLay"
        StrLay.Size = New Size(159, 21)
        StrLay.Sorted = True
        ' 
        ' PipLbl
        ' 
        PipLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PipLbl.AutoSize = True
        PipLbl.Location = New Point(23, 92)
        PipLbl.Name = "PipLbl"
        PipLbl.Size = New Size(79, 13)
        PipLbl.Text = "Pipes:"
        PipLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' StrLbl
        ' 
        StrLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        StrLbl.AutoSize = True
        StrLbl.Location = New Point(23, 117)
        StrLbl.Name = "StrLbl"
        StrLbl.Size = New Size(79, 13)
        StrLbl.Text = "Structures:"
        StrLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' FeaTog
        ' 
        FeaTog.Anchor = AnchorStyles.Left
        FeaTog.AutoSize = True
        PrmLyo.SetColumnSpan(FeaTog, 2)
        FeaTog.Location = New Point(3, 140)
        FeaTog.Name = "FeaTog"
        FeaTog.Size = New Size(88, 17)
        FeaTog.Text = "PlanFeatures"
        ' 
        ' FeaLay
        ' 
        FeaLay.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        FeaLay.FormattingEnabled = True
        FeaLay.Location = New Point(108, 138)
        FeaLay.Margin = New Padding(3, 2, 3, 2)
        FeaLay.Name = "FeaLay"
        FeaLay.Size = New Size(159, 21)
        FeaLay.Sorted = True
        ' 
        ' AppXmlImport
        ' 
        AutoSize = True
        ClientSize = New Size(294, 426)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(300, 430)
        Name = "AppXmlImport"
        Padding = New Padding(3, 0, 3, 0)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "MapWorks LandXML Import"
        BtnLyo.ResumeLayout(False)
        FilFrm.ResumeLayout(False)
        FilFrm.PerformLayout()
        FilLyo.ResumeLayout(False)
        FilLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        PrmFrm.ResumeLayout(False)
        PrmFrm.PerformLayout()
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents FilFrm As GroupBox
    Friend WithEvents FilLyo As TableLayoutPanel
    Friend WithEvents FilNam As TextBox
    Friend WithEvents FilSel As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents AliTog As CheckBox
    Friend WithEvents OptLbl As Label
    Friend WithEvents AliLay As ComboBox
    Friend WithEvents PntLay As ComboBox
    Friend WithEvents PntTog As CheckBox
    Friend WithEvents ParTog As CheckBox
    Friend WithEvents ParLay As ComboBox
    Friend WithEvents SurTog As CheckBox
    Friend WithEvents BrkLay As ComboBox
    Friend WithEvents BrkTog As CheckBox
    Friend WithEvents BndTog As CheckBox
    Friend WithEvents BndLay As ComboBox
    Friend WithEvents ConTog As CheckBox
    Friend WithEvents ConLay As ComboBox
    Friend WithEvents DatTog As CheckBox
    Friend WithEvents DatLay As ComboBox
    Friend WithEvents PipTog As CheckBox
    Friend WithEvents PipLay As ComboBox
    Friend WithEvents StrLay As ComboBox
    Friend WithEvents PipLbl As Label
    Friend WithEvents StrLbl As Label
    Friend WithEvents FeaTog As CheckBox
    Friend WithEvents FeaLay As ComboBox
End Class
