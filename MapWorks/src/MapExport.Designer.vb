<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapExport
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
        ShoHlp = New Button()
        Accept = New Button()
        Cancel = New Button()
        ObjFrm = New GroupBox()
        ObjLyo = New TableLayoutPanel()
        ObjSel = New Button()
        ObjRes = New Label()
        OutFrm = New GroupBox()
        OutLyo = New TableLayoutPanel()
        OptShp = New RadioButton()
        TarSel = New Button()
        OptOth = New RadioButton()
        ShpPth = New TextBox()
        TarFil = New TextBox()
        ShpLb1 = New Label()
        TarLbl = New Label()
        ShpSel = New Button()
        ShpLb2 = New Label()
        ShpBas = New TextBox()
        ShpLb3 = New Label()
        BtnLyo = New TableLayoutPanel()
        FrmLyo = New TableLayoutPanel()
        ObjFrm.SuspendLayout()
        ObjLyo.SuspendLayout()
        OutFrm.SuspendLayout()
        OutLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        ShoHlp.Location = New Point(147, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(66, 24)
        ShoHlp.Text = "Help ..."
        ' 
        ' Accept
        ' 
        Accept.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Accept.AutoSize = True
        Accept.Enabled = False
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New Size(66, 24)
        Accept.Text = "OK"
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Location = New Point(75, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(66, 24)
        Cancel.Text = "Cancel"
        ' 
        ' ObjFrm
        ' 
        ObjFrm.AutoSize = True
        ObjFrm.Controls.Add(ObjLyo)
        ObjFrm.Dock = DockStyle.Fill
        ObjFrm.Location = New Point(3, 3)
        ObjFrm.Name = "ObjFrm"
        ObjFrm.Size = New Size(332, 48)
        ObjFrm.Text = "Objects"
        ' 
        ' ObjLyo
        ' 
        ObjLyo.AutoSize = True
        ObjLyo.ColumnCount = 2
        ObjLyo.ColumnStyles.Add(New ColumnStyle())
        ObjLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        ObjLyo.Controls.Add(ObjSel, 0, 0)
        ObjLyo.Controls.Add(ObjRes, 1, 0)
        ObjLyo.Dock = DockStyle.Fill
        ObjLyo.Location = New Point(3, 16)
        ObjLyo.Name = "ObjLyo"
        ObjLyo.RowCount = 1
        ObjLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        ObjLyo.Size = New Size(326, 29)
        ' 
        ' ObjSel
        ' 
        ObjSel.AutoSize = True
        ObjSel.Location = New Point(3, 3)
        ObjSel.Name = "ObjSel"
        ObjSel.Size = New Size(60, 23)
        ObjSel.Text = "< Select"
        ' 
        ' ObjRes
        ' 
        ObjRes.Anchor = AnchorStyles.Left
        ObjRes.AutoSize = True
        ObjRes.Location = New Point(69, 8)
        ObjRes.Name = "ObjRes"
        ObjRes.Size = New Size(103, 13)
        ObjRes.Text = "(0) Objects Selected"
        ' 
        ' OutFrm
        ' 
        OutFrm.AutoSize = True
        OutFrm.Controls.Add(OutLyo)
        OutFrm.Dock = DockStyle.Fill
        OutFrm.Location = New Point(3, 57)
        OutFrm.Name = "OutFrm"
        OutFrm.Size = New Size(332, 172)
        OutFrm.Text = "Output Option"
        ' 
        ' OutLyo
        ' 
        OutLyo.AutoSize = True
        OutLyo.ColumnCount = 4
        OutLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        OutLyo.ColumnStyles.Add(New ColumnStyle())
        OutLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        OutLyo.ColumnStyles.Add(New ColumnStyle())
        OutLyo.Controls.Add(OptShp, 0, 0)
        OutLyo.Controls.Add(TarSel, 3, 4)
        OutLyo.Controls.Add(OptOth, 0, 3)
        OutLyo.Controls.Add(ShpPth, 2, 1)
        OutLyo.Controls.Add(TarFil, 2, 4)
        OutLyo.Controls.Add(ShpLb1, 1, 1)
        OutLyo.Controls.Add(TarLbl, 1, 4)
        OutLyo.Controls.Add(ShpSel, 3, 1)
        OutLyo.Controls.Add(ShpLb2, 1, 2)
        OutLyo.Controls.Add(ShpBas, 2, 2)
        OutLyo.Controls.Add(ShpLb3, 3, 2)
        OutLyo.Dock = DockStyle.Fill
        OutLyo.Location = New Point(3, 16)
        OutLyo.Name = "OutLyo"
        OutLyo.RowCount = 5
        OutLyo.RowStyles.Add(New RowStyle())
        OutLyo.RowStyles.Add(New RowStyle())
        OutLyo.RowStyles.Add(New RowStyle())
        OutLyo.RowStyles.Add(New RowStyle())
        OutLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        OutLyo.Size = New Size(326, 153)
        ' 
        ' OptShp
        ' 
        OptShp.AutoSize = True
        OutLyo.SetColumnSpan(OptShp, 3)
        OptShp.Location = New Point(3, 3)
        OptShp.Name = "OptShp"
        OptShp.Size = New Size(103, 17)
        OptShp.Text = "ESRI Shape File"
        ' 
        ' TarSel
        ' 
        TarSel.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        TarSel.Location = New Point(256, 102)
        TarSel.Name = "TarSel"
        TarSel.Size = New Size(67, 21)
        TarSel.Text = "Select ..."
        ' 
        ' OptOth
        ' 
        OptOth.AutoSize = True
        OutLyo.SetColumnSpan(OptOth, 3)
        OptOth.Location = New Point(3, 79)
        OptOth.Name = "OptOth"
        OptOth.Size = New Size(91, 17)
        OptOth.Text = "Other Formats"
        ' 
        ' ShpPth
        ' 
        ShpPth.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        ShpPth.Location = New Point(63, 26)
        ShpPth.Name = "ShpPth"
        ShpPth.ReadOnly = True
        ShpPth.Size = New Size(187, 20)
        ' 
        ' TarFil
        ' 
        TarFil.AcceptsReturn = True
        TarFil.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        TarFil.BackColor = SystemColors.Window
        TarFil.Cursor = Cursors.IBeam
        TarFil.Location = New Point(63, 102)
        TarFil.MaxLength = 0
        TarFil.Multiline = True
        TarFil.Name = "TarFil"
        TarFil.ReadOnly = True
        TarFil.ScrollBars = ScrollBars.Vertical
        TarFil.Size = New Size(187, 48)
        ' 
        ' ShpLb1
        ' 
        ShpLb1.Anchor = AnchorStyles.Right
        ShpLb1.AutoSize = True
        ShpLb1.Location = New Point(25, 30)
        ShpLb1.Name = "ShpLb1"
        ShpLb1.Size = New Size(32, 13)
        ShpLb1.Text = "Path:"
        ShpLb1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' TarLbl
        ' 
        TarLbl.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        TarLbl.AutoSize = True
        TarLbl.Location = New Point(23, 102)
        TarLbl.Margin = New Padding(3, 3, 3, 0)
        TarLbl.Name = "TarLbl"
        TarLbl.Size = New Size(34, 13)
        TarLbl.Text = "File:"
        TarLbl.TextAlign = ContentAlignment.TopRight
        ' 
        ' ShpSel
        ' 
        ShpSel.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        ShpSel.Location = New Point(256, 26)
        ShpSel.Name = "ShpSel"
        ShpSel.Size = New Size(67, 21)
        ShpSel.Text = "Select ..."
        ' 
        ' ShpLb2
        ' 
        ShpLb2.Anchor = AnchorStyles.Right
        ShpLb2.AutoSize = True
        ShpLb2.Location = New Point(23, 56)
        ShpLb2.Name = "ShpLb2"
        ShpLb2.Size = New Size(34, 13)
        ShpLb2.Text = "Base:"
        ShpLb2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' ShpBas
        ' 
        ShpBas.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        ShpBas.Location = New Point(63, 53)
        ShpBas.MaxLength = 5
        ShpBas.Name = "ShpBas"
        ShpBas.Size = New Size(187, 20)
        ' 
        ' ShpLb3
        ' 
        ShpLb3.Anchor = AnchorStyles.None
        ShpLb3.AutoSize = True
        ShpLb3.Location = New Point(256, 56)
        ShpLb3.Name = "ShpLb3"
        ShpLb3.Size = New Size(67, 13)
        ShpLb3.Text = "(5 Char Max)"
        ShpLb3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.Bottom
        BtnLyo.AutoSize = True
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Location = New Point(61, 235)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(216, 30)
        ' 
        ' FrmLyo
        ' 
        FrmLyo.AutoSize = True
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(BtnLyo, 0, 2)
        FrmLyo.Controls.Add(ObjFrm, 0, 0)
        FrmLyo.Controls.Add(OutFrm, 0, 1)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 3
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.Size = New Size(338, 268)
        ' 
        ' MapExport
        ' 
        AcceptButton = Accept
        AutoSize = True
        CancelButton = Cancel
        ClientSize = New Size(344, 271)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(300, 310)
        Name = "MapExport"
        Padding = New Padding(3, 3, 3, 0)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Map Export"
        ObjFrm.ResumeLayout(False)
        ObjFrm.PerformLayout()
        ObjLyo.ResumeLayout(False)
        ObjLyo.PerformLayout()
        OutFrm.ResumeLayout(False)
        OutFrm.PerformLayout()
        OutLyo.ResumeLayout(False)
        OutLyo.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Public WithEvents ShoHlp As Button
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ObjFrm As GroupBox
    Public WithEvents ObjSel As Button
    Public WithEvents ObjRes As Label
    Public WithEvents OutFrm As GroupBox
    Public WithEvents TarFil As TextBox
    Public WithEvents TarSel As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents OptShp As RadioButton
    Friend WithEvents OptOth As RadioButton
    Friend WithEvents OutLyo As TableLayoutPanel
    Friend WithEvents ShpPth As TextBox
    Public WithEvents ShpLb1 As Label
    Public WithEvents TarLbl As Label
    Public WithEvents ShpSel As Button
    Public WithEvents ShpLb2 As Label
    Friend WithEvents ShpBas As TextBox
    Public WithEvents ShpLb3 As Label
    Friend WithEvents ObjLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
End Class
