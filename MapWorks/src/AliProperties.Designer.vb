<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliProperties
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        BtnLyo = New TableLayoutPanel()
        ShoHlp = New Button()
        Cancel = New Button()
        Accept = New Button()
        PrmLyo = New TableLayoutPanel()
        AliDes = New TextBox()
        LblNam = New Label()
        AliNam = New TextBox()
        LblSta = New Label()
        Label1 = New Label()
        AliBeg = New TextBox()
        PrmFrm = New GroupBox()
        FrmLyo = New TableLayoutPanel()
        BtnLyo.SuspendLayout()
        PrmLyo.SuspendLayout()
        PrmFrm.SuspendLayout()
        FrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.Bottom
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Location = New Point(80, 131)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(219, 32)
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Dock = DockStyle.Fill
        ShoHlp.Location = New Point(149, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(67, 26)
        ShoHlp.Text = "Help ..."
        ' 
        ' Cancel
        ' 
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Dock = DockStyle.Fill
        Cancel.Location = New Point(76, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(67, 26)
        Cancel.Text = "Cancel"
        ' 
        ' Accept
        ' 
        Accept.Dock = DockStyle.Fill
        Accept.Enabled = False
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New Size(67, 26)
        Accept.Text = "OK"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.AutoSize = True
        PrmLyo.ColumnCount = 2
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PrmLyo.Controls.Add(AliDes, 1, 1)
        PrmLyo.Controls.Add(LblNam, 0, 0)
        PrmLyo.Controls.Add(AliNam, 1, 0)
        PrmLyo.Controls.Add(LblSta, 0, 2)
        PrmLyo.Controls.Add(Label1, 0, 1)
        PrmLyo.Controls.Add(AliBeg, 1, 2)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New Point(6, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 3
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.Size = New Size(362, 103)
        ' 
        ' AliDes
        ' 
        AliDes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        AliDes.Location = New Point(82, 29)
        AliDes.Multiline = True
        AliDes.Name = "AliDes"
        AliDes.Size = New Size(277, 45)
        ' 
        ' LblNam
        ' 
        LblNam.Anchor = AnchorStyles.Right
        LblNam.AutoSize = True
        LblNam.Location = New Point(38, 6)
        LblNam.Name = "LblNam"
        LblNam.Size = New Size(38, 13)
        LblNam.Text = "Name:"
        LblNam.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AliNam
        ' 
        AliNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        AliNam.Location = New Point(82, 3)
        AliNam.Name = "AliNam"
        AliNam.Size = New Size(277, 20)
        ' 
        ' LblSta
        ' 
        LblSta.Anchor = AnchorStyles.Right
        LblSta.AutoSize = True
        LblSta.Location = New Point(3, 83)
        LblSta.Name = "LblSta"
        LblSta.Size = New Size(73, 13)
        LblSta.Text = "Begin Station:"
        LblSta.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(13, 32)
        Label1.Margin = New Padding(3, 6, 3, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(63, 13)
        Label1.Text = "Description:"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AliBeg
        ' 
        AliBeg.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        AliBeg.Location = New Point(82, 80)
        AliBeg.Name = "AliBeg"
        AliBeg.Size = New Size(277, 20)
        AliBeg.Text = "0.00"
        ' 
        ' PrmFrm
        ' 
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = DockStyle.Fill
        PrmFrm.Location = New Point(3, 3)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Padding = New Padding(6, 3, 6, 3)
        PrmFrm.Size = New Size(374, 122)
        PrmFrm.Text = "Parameters"
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(PrmFrm, 0, 0)
        FrmLyo.Controls.Add(BtnLyo, 0, 1)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(6, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.Size = New Size(380, 166)
        ' 
        ' AliTagInfo
        ' 
        AcceptButton = Accept
        AutoSize = True
        CancelButton = Cancel
        ClientSize = New Size(392, 169)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(300, 200)
        Name = "AliTagInfo"
        Padding = New Padding(6, 3, 6, 0)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Alignment Tag Info"
        BtnLyo.ResumeLayout(False)
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        PrmFrm.ResumeLayout(False)
        PrmFrm.PerformLayout()
        FrmLyo.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ShoHlp As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents Accept As Button
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents LblSta As Label
    Friend WithEvents LblNam As Label
    Friend WithEvents AliNam As TextBox
    Friend WithEvents AliBeg As TextBox
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents AliDes As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents FrmLyo As TableLayoutPanel
End Class
