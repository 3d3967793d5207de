<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DrwParkCls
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
        FrmLyo = New TableLayoutPanel()
        FloLyo = New FlowLayoutPanel()
        FilLod = New Button()
        FilSav = New Button()
        PrmFrm = New GroupBox()
        PrmLyo = New TableLayoutPanel()
        Label1 = New Label()
        StaLen = New NumericUpDown()
        Label2 = New Label()
        StaWid = New NumericUpDown()
        Label3 = New Label()
        Label4 = New Label()
        StrWid = New NumericUpDown()
        StaAng = New ComboBox()
        Label5 = New Label()
        FrmLyo.SuspendLayout()
        FloLyo.SuspendLayout()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Accept
        ' 
        Accept.Location = New Point(3, 3)
        Accept.Margin = New Padding(3, 3, 3, 1)
        Accept.Name = "Accept"
        Accept.Size = New Size(60, 24)
        Accept.Text = "OK"
        ' 
        ' Cancel
        ' 
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Location = New Point(3, 29)
        Cancel.Margin = New Padding(3, 1, 3, 1)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(60, 24)
        Cancel.Text = "Cancel"
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 2
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        FrmLyo.ColumnStyles.Add(New ColumnStyle())
        FrmLyo.Controls.Add(FloLyo, 1, 0)
        FrmLyo.Controls.Add(PrmFrm, 0, 0)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 1
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.Size = New Size(251, 368)
        ' 
        ' FloLyo
        ' 
        FloLyo.AutoSize = True
        FloLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        FloLyo.Controls.Add(Accept)
        FloLyo.Controls.Add(Cancel)
        FloLyo.Controls.Add(FilLod)
        FloLyo.Controls.Add(FilSav)
        FloLyo.Dock = DockStyle.Fill
        FloLyo.Location = New Point(182, 3)
        FloLyo.Name = "FloLyo"
        FloLyo.Size = New Size(66, 362)
        ' 
        ' FilLod
        ' 
        FilLod.DialogResult = DialogResult.Cancel
        FilLod.Location = New Point(3, 55)
        FilLod.Margin = New Padding(3, 1, 3, 1)
        FilLod.Name = "FilLod"
        FilLod.Size = New Size(60, 24)
        FilLod.Text = "Load ..."
        ' 
        ' FilSav
        ' 
        FilSav.DialogResult = DialogResult.Cancel
        FilSav.Location = New Point(3, 81)
        FilSav.Margin = New Padding(3, 1, 3, 3)
        FilSav.Name = "FilSav"
        FilSav.Size = New Size(60, 24)
        FilSav.Text = "Save ..."
        ' 
        ' PrmFrm
        ' 
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = DockStyle.Fill
        PrmFrm.Location = New Point(3, 3)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Size = New Size(173, 362)
        PrmFrm.Text = "Parameters"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.ColumnCount = 3
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 16F))
        PrmLyo.Controls.Add(Label1, 0, 1)
        PrmLyo.Controls.Add(StaLen, 1, 1)
        PrmLyo.Controls.Add(Label2, 0, 2)
        PrmLyo.Controls.Add(StaWid, 1, 2)
        PrmLyo.Controls.Add(Label3, 0, 0)
        PrmLyo.Controls.Add(Label4, 0, 3)
        PrmLyo.Controls.Add(StrWid, 1, 3)
        PrmLyo.Controls.Add(StaAng, 1, 0)
        PrmLyo.Controls.Add(Label5, 2, 0)
        PrmLyo.Location = New Point(3, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 9
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 20F))
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 20F))
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 20F))
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 20F))
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 20F))
        PrmLyo.Size = New Size(167, 343)
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(5, 33)
        Label1.Name = "Label1"
        Label1.Size = New Size(66, 13)
        Label1.Text = "Stall Length:"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' StaLen
        ' 
        StaLen.Anchor = AnchorStyles.Right Or AnchorStyles.Left
        PrmLyo.SetColumnSpan(StaLen, 2)
        StaLen.DecimalPlaces = 2
        StaLen.Location = New Point(77, 30)
        StaLen.Name = "StaLen"
        StaLen.Size = New Size(87, 20)
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(10, 59)
        Label2.Name = "Label2"
        Label2.Size = New Size(61, 13)
        Label2.Text = "Stall Width:"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' StaWid
        ' 
        StaWid.Anchor = AnchorStyles.Right Or AnchorStyles.Left
        PrmLyo.SetColumnSpan(StaWid, 2)
        StaWid.DecimalPlaces = 2
        StaWid.Location = New Point(77, 56)
        StaWid.Name = "StaWid"
        StaWid.Size = New Size(87, 20)
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Right
        Label3.AutoSize = True
        Label3.Location = New Point(11, 7)
        Label3.Name = "Label3"
        Label3.Size = New Size(60, 13)
        Label3.Text = "Stall Angle:"
        Label3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Right
        Label4.AutoSize = True
        Label4.Location = New Point(3, 85)
        Label4.Name = "Label4"
        Label4.Size = New Size(68, 13)
        Label4.Text = "Stripe Width:"
        Label4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' StrWid
        ' 
        StrWid.Anchor = AnchorStyles.Right Or AnchorStyles.Left
        PrmLyo.SetColumnSpan(StrWid, 2)
        StrWid.DecimalPlaces = 2
        StrWid.Location = New Point(77, 82)
        StrWid.Name = "StrWid"
        StrWid.Size = New Size(87, 20)
        ' 
        ' StaAng
        ' 
        StaAng.Anchor = AnchorStyles.Right Or AnchorStyles.Left
        StaAng.DropDownStyle = ComboBoxStyle.DropDownList
        StaAng.FormattingEnabled = True
        StaAng.Items.AddRange(New Object() {"30", "45", "60", "75", "90"})
        StaAng.Location = New Point(77, 3)
        StaAng.Name = "StaAng"
        StaAng.Size = New Size(71, 21)
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Left
        Label5.AutoSize = True
        Label5.Location = New Point(154, 7)
        Label5.Name = "Label5"
        Label5.Size = New Size(10, 13)
        Label5.Text = "¦"
        Label5.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' DrwParkCls
        ' 
        AcceptButton = Accept
        CancelButton = Cancel
        ClientSize = New Size(257, 374)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(260, 110)
        Name = "DrwParkCls"
        Padding = New Padding(3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Parking Parameters"
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        FloLyo.ResumeLayout(False)
        PrmFrm.ResumeLayout(False)
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents Accept As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents FloLyo As FlowLayoutPanel
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents StaLen As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents StaWid As NumericUpDown
    Friend WithEvents FilLod As Button
    Friend WithEvents FilSav As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents StrWid As NumericUpDown
    Friend WithEvents StaAng As ComboBox
    Friend WithEvents Label5 As Label
End Class
