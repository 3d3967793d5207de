<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntAddDialog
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
        Label1 = New Label()
        Label2 = New Label()
        Label4 = New Label()
        Label3 = New Label()
        Label5 = New Label()
        PntPik = New Button()
        NxtNum = New Button()
        Label6 = New Label()
        Frame1 = New GroupBox()
        MainLayout = New TableLayoutPanel()
        PntDes = New TextBox()
        PntElv = New ComboBox()
        PntNum = New TextBox()
        PntGrp = New ComboBox()
        Label7 = New Label()
        RetGrp = New CheckBox()
        RetNor = New CheckBox()
        RetEas = New CheckBox()
        RetElv = New CheckBox()
        RetDes = New CheckBox()
        PntNor = New NumericUpDown()
        PntEas = New NumericUpDown()
        Process = New Button()
        ShoHlp = New Button()
        Frame1.SuspendLayout()
        MainLayout.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(20, 50)
        Label1.Margin = New Padding(0)
        Label1.Name = "Label1"
        Label1.Size = New Size(47, 13)
        Label1.Text = "Number:"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(17, 76)
        Label2.Margin = New Padding(0)
        Label2.Name = "Label2"
        Label2.Size = New Size(50, 13)
        Label2.Text = "Northing:"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Right
        Label4.AutoSize = True
        Label4.Location = New Point(13, 129)
        Label4.Margin = New Padding(0)
        Label4.Name = "Label4"
        Label4.Size = New Size(54, 13)
        Label4.Text = "Elevation:"
        Label4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Right
        Label3.AutoSize = True
        Label3.Location = New Point(22, 102)
        Label3.Margin = New Padding(0)
        Label3.Name = "Label3"
        Label3.Size = New Size(45, 13)
        Label3.Text = "Easting:"
        Label3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label5.AutoSize = True
        Label5.Location = New Point(4, 152)
        Label5.Margin = New Padding(0, 3, 0, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(63, 13)
        Label5.Text = "Description:"
        Label5.TextAlign = ContentAlignment.TopRight
        ' 
        ' PntPik
        ' 
        PntPik.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PntPik.Location = New Point(233, 73)
        PntPik.Name = "PntPik"
        MainLayout.SetRowSpan(PntPik, 2)
        PntPik.Size = New Size(21, 46)
        PntPik.Text = "<"
        ' 
        ' NxtNum
        ' 
        NxtNum.Location = New Point(233, 46)
        NxtNum.Name = "NxtNum"
        NxtNum.Size = New Size(21, 21)
        NxtNum.Text = "N"
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.Right
        Label6.AutoSize = True
        Label6.Location = New Point(1, 23)
        Label6.Margin = New Padding(1, 0, 0, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(66, 13)
        Label6.Text = "Point Group:"
        Label6.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Frame1
        ' 
        Frame1.Controls.Add(MainLayout)
        Frame1.Location = New Point(6, 6)
        Frame1.Name = "Frame1"
        Frame1.Padding = New Padding(6)
        Frame1.Size = New Size(309, 242)
        Frame1.Text = "Point Information"
        ' 
        ' MainLayout
        ' 
        MainLayout.ColumnCount = 4
        MainLayout.ColumnStyles.Add(New ColumnStyle())
        MainLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        MainLayout.ColumnStyles.Add(New ColumnStyle())
        MainLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 40F))
        MainLayout.Controls.Add(Label6, 0, 1)
        MainLayout.Controls.Add(PntDes, 1, 6)
        MainLayout.Controls.Add(Label5, 0, 6)
        MainLayout.Controls.Add(PntElv, 1, 5)
        MainLayout.Controls.Add(PntPik, 2, 3)
        MainLayout.Controls.Add(Label4, 0, 5)
        MainLayout.Controls.Add(PntNum, 1, 2)
        MainLayout.Controls.Add(Label3, 0, 4)
        MainLayout.Controls.Add(PntGrp, 1, 1)
        MainLayout.Controls.Add(Label1, 0, 2)
        MainLayout.Controls.Add(NxtNum, 2, 2)
        MainLayout.Controls.Add(Label2, 0, 3)
        MainLayout.Controls.Add(Label7, 3, 0)
        MainLayout.Controls.Add(RetGrp, 3, 1)
        MainLayout.Controls.Add(RetNor, 3, 3)
        MainLayout.Controls.Add(RetEas, 3, 4)
        MainLayout.Controls.Add(RetElv, 3, 5)
        MainLayout.Controls.Add(RetDes, 3, 6)
        MainLayout.Controls.Add(PntNor, 1, 3)
        MainLayout.Controls.Add(PntEas, 1, 4)
        MainLayout.Dock = DockStyle.Fill
        MainLayout.Location = New Point(6, 19)
        MainLayout.Name = "MainLayout"
        MainLayout.RowCount = 8
        MainLayout.RowStyles.Add(New RowStyle())
        MainLayout.RowStyles.Add(New RowStyle())
        MainLayout.RowStyles.Add(New RowStyle())
        MainLayout.RowStyles.Add(New RowStyle())
        MainLayout.RowStyles.Add(New RowStyle())
        MainLayout.RowStyles.Add(New RowStyle())
        MainLayout.RowStyles.Add(New RowStyle())
        MainLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        MainLayout.Size = New Size(297, 217)
        ' 
        ' PntDes
        ' 
        PntDes.AcceptsReturn = True
        PntDes.BackColor = SystemColors.Window
        MainLayout.SetColumnSpan(PntDes, 2)
        PntDes.Cursor = Cursors.IBeam
        PntDes.Dock = DockStyle.Fill
        PntDes.Location = New Point(70, 152)
        PntDes.MaxLength = 0
        PntDes.Multiline = True
        PntDes.Name = "PntDes"
        PntDes.Size = New Size(184, 60)
        ' 
        ' PntElv
        ' 
        PntElv.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        PntElv.BackColor = SystemColors.Window
        PntElv.Location = New Point(70, 125)
        PntElv.Name = "PntElv"
        PntElv.Size = New Size(157, 21)
        ' 
        ' PntNum
        ' 
        PntNum.AcceptsReturn = True
        PntNum.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        PntNum.BackColor = SystemColors.Window
        PntNum.Cursor = Cursors.IBeam
        PntNum.Location = New Point(70, 46)
        PntNum.MaxLength = 0
        PntNum.Name = "PntNum"
        PntNum.Size = New Size(157, 20)
        PntNum.TextAlign = HorizontalAlignment.Right
        ' 
        ' PntGrp
        ' 
        PntGrp.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        PntGrp.BackColor = SystemColors.Window
        PntGrp.Location = New Point(70, 19)
        PntGrp.Name = "PntGrp"
        PntGrp.Size = New Size(157, 21)
        ' 
        ' Label7
        ' 
        Label7.Dock = DockStyle.Fill
        Label7.Location = New Point(257, 0)
        Label7.Margin = New Padding(0)
        Label7.Name = "Label7"
        Label7.Size = New Size(40, 16)
        Label7.Text = "Retain"
        Label7.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' RetGrp
        ' 
        RetGrp.AutoSize = True
        RetGrp.CheckAlign = ContentAlignment.TopCenter
        RetGrp.Dock = DockStyle.Fill
        RetGrp.Location = New Point(260, 19)
        RetGrp.Name = "RetGrp"
        RetGrp.Size = New Size(34, 21)
        RetGrp.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' RetNor
        ' 
        RetNor.AutoSize = True
        RetNor.CheckAlign = ContentAlignment.TopCenter
        RetNor.Dock = DockStyle.Fill
        RetNor.Location = New Point(260, 73)
        RetNor.Name = "RetNor"
        RetNor.Size = New Size(34, 20)
        RetNor.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' RetEas
        ' 
        RetEas.AutoSize = True
        RetEas.CheckAlign = ContentAlignment.TopCenter
        RetEas.Dock = DockStyle.Fill
        RetEas.Location = New Point(260, 99)
        RetEas.Name = "RetEas"
        RetEas.Size = New Size(34, 20)
        RetEas.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' RetElv
        ' 
        RetElv.AutoSize = True
        RetElv.CheckAlign = ContentAlignment.TopCenter
        RetElv.Dock = DockStyle.Fill
        RetElv.Location = New Point(260, 125)
        RetElv.Name = "RetElv"
        RetElv.Size = New Size(34, 21)
        RetElv.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' RetDes
        ' 
        RetDes.AutoSize = True
        RetDes.CheckAlign = ContentAlignment.TopCenter
        RetDes.Dock = DockStyle.Fill
        RetDes.Location = New Point(260, 152)
        RetDes.Name = "RetDes"
        RetDes.Size = New Size(34, 60)
        RetDes.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PntNor
        ' 
        PntNor.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PntNor.AutoSize = True
        PntNor.DecimalPlaces = 4
        PntNor.Location = New Point(70, 73)
        PntNor.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        PntNor.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        PntNor.Name = "PntNor"
        PntNor.Size = New Size(157, 20)
        PntNor.TextAlign = HorizontalAlignment.Right
        ' 
        ' PntEas
        ' 
        PntEas.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        PntEas.AutoSize = True
        PntEas.DecimalPlaces = 4
        PntEas.Location = New Point(70, 99)
        PntEas.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        PntEas.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        PntEas.Name = "PntEas"
        PntEas.Size = New Size(157, 20)
        PntEas.TextAlign = HorizontalAlignment.Right
        ' 
        ' Process
        ' 
        Process.Location = New Point(79, 254)
        Process.Name = "Process"
        Process.Size = New Size(79, 28)
        Process.Text = "Create Point"
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Location = New Point(160, 254)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(79, 28)
        ShoHlp.Text = "Help"
        ' 
        ' PntAddDialog
        ' 
        ClientSize = New Size(323, 288)
        Controls.Add(ShoHlp)
        Controls.Add(Frame1)
        Controls.Add(Process)
        MaximizeBox = False
        MinimizeBox = False
        Name = "PntAddDialog"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Point Place"
        Frame1.ResumeLayout(False)
        MainLayout.ResumeLayout(False)
        MainLayout.PerformLayout()
        ResumeLayout(False)
    End Sub

    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label4 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label5 As Label
    Public WithEvents PntPik As Button
    Public WithEvents NxtNum As Button
    Public WithEvents Label6 As Label
    Public WithEvents Frame1 As GroupBox
    Public WithEvents PntNum As TextBox
    Public WithEvents PntDes As TextBox
    Public WithEvents PntGrp As ComboBox
    Public WithEvents PntElv As ComboBox
    Public WithEvents Process As Button
    Friend WithEvents MainLayout As TableLayoutPanel
    Public WithEvents Label7 As Label
    Friend WithEvents RetGrp As CheckBox
    Friend WithEvents RetNor As CheckBox
    Friend WithEvents RetEas As CheckBox
    Friend WithEvents RetElv As CheckBox
    Friend WithEvents RetDes As CheckBox
    Public WithEvents ShoHlp As Button
    Friend WithEvents PntNor As NumericUpDown
    Friend WithEvents PntEas As NumericUpDown
End Class
