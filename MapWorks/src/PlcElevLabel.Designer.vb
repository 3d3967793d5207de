<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PlcElevLabel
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

    'Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        OvrLab = New System.Windows.Forms.Label()
        SclLab = New System.Windows.Forms.Label()
        XofLbl = New System.Windows.Forms.Label()
        YofLbl = New System.Windows.Forms.Label()
        ObjFrm = New System.Windows.Forms.GroupBox()
        ObjLyo = New System.Windows.Forms.TableLayoutPanel()
        SelPol = New System.Windows.Forms.Button()
        SelLay = New System.Windows.Forms.ComboBox()
        LayLbl = New System.Windows.Forms.Label()
        SelLab = New System.Windows.Forms.Label()
        RotLbl = New System.Windows.Forms.Label()
        Accept = New System.Windows.Forms.Button()
        StyLst = New System.Windows.Forms.ComboBox()
        SpcLbl = New System.Windows.Forms.Label()
        StyLbl = New System.Windows.Forms.Label()
        ShoHlp = New System.Windows.Forms.Button()
        WidLbl = New System.Windows.Forms.Label()
        SpcFrm = New System.Windows.Forms.GroupBox()
        SpcLyo = New System.Windows.Forms.TableLayoutPanel()
        LabDec = New System.Windows.Forms.Label()
        YofVal = New System.Windows.Forms.NumericUpDown()
        XofVal = New System.Windows.Forms.NumericUpDown()
        RotVal = New System.Windows.Forms.NumericUpDown()
        SclVal = New System.Windows.Forms.NumericUpDown()
        WidVal = New System.Windows.Forms.NumericUpDown()
        GapVal = New System.Windows.Forms.NumericUpDown()
        RunLen = New System.Windows.Forms.NumericUpDown()
        ObjScl = New System.Windows.Forms.NumericUpDown()
        LenLbl = New System.Windows.Forms.Label()
        NumDec = New System.Windows.Forms.ComboBox()
        FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Cancel = New System.Windows.Forms.Button()
        ObjFrm.SuspendLayout()
        ObjLyo.SuspendLayout()
        SpcFrm.SuspendLayout()
        SpcLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' OvrLab
        ' 
        OvrLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        OvrLab.AutoSize = True
        OvrLab.Location = New System.Drawing.Point(13, 6)
        OvrLab.Name = "OvrLab"
        OvrLab.Size = New System.Drawing.Size(43, 13)
        OvrLab.Text = "Overall:"
        OvrLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' SclLab
        ' 
        SclLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        SclLab.AutoSize = True
        SclLab.Location = New System.Drawing.Point(19, 85)
        SclLab.Name = "SclLab"
        SclLab.Size = New System.Drawing.Size(37, 13)
        SclLab.Text = "Scale:"
        SclLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' XofLbl
        ' 
        XofLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        XofLbl.AutoSize = True
        XofLbl.Location = New System.Drawing.Point(11, 111)
        XofLbl.Name = "XofLbl"
        XofLbl.Size = New System.Drawing.Size(45, 13)
        XofLbl.Text = "XOffset:"
        XofLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' YofLbl
        ' 
        YofLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        YofLbl.AutoSize = True
        YofLbl.Location = New System.Drawing.Point(128, 111)
        YofLbl.Name = "YofLbl"
        YofLbl.Size = New System.Drawing.Size(45, 13)
        YofLbl.Text = "YOffset:"
        YofLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' ObjFrm
        ' 
        ObjFrm.AutoSize = True
        FrmLyo.SetColumnSpan(ObjFrm, 2)
        ObjFrm.Controls.Add(ObjLyo)
        ObjFrm.Dock = System.Windows.Forms.DockStyle.Fill
        ObjFrm.Location = New System.Drawing.Point(3, 3)
        ObjFrm.Name = "ObjFrm"
        ObjFrm.Size = New System.Drawing.Size(254, 75)
        ObjFrm.Text = "Objects"
        ' 
        ' ObjLyo
        ' 
        ObjLyo.AutoSize = True
        ObjLyo.ColumnCount = 3
        ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        ObjLyo.Controls.Add(SelPol, 0, 0)
        ObjLyo.Controls.Add(SelLay, 1, 1)
        ObjLyo.Controls.Add(LayLbl, 0, 1)
        ObjLyo.Controls.Add(SelLab, 2, 0)
        ObjLyo.Dock = System.Windows.Forms.DockStyle.Fill
        ObjLyo.Location = New System.Drawing.Point(3, 16)
        ObjLyo.Name = "ObjLyo"
        ObjLyo.RowCount = 2
        ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        ObjLyo.Size = New System.Drawing.Size(248, 56)
        ' 
        ' SelPol
        ' 
        SelPol.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SelPol.AutoSize = True
        ObjLyo.SetColumnSpan(SelPol, 2)
        SelPol.Location = New System.Drawing.Point(3, 3)
        SelPol.Name = "SelPol"
        SelPol.Size = New System.Drawing.Size(133, 23)
        SelPol.Text = "< Select Polylines"
        ' 
        ' SelLay
        ' 
        SelLay.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SelLay.BackColor = System.Drawing.SystemColors.Window
        ObjLyo.SetColumnSpan(SelLay, 2)
        SelLay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        SelLay.Location = New System.Drawing.Point(45, 32)
        SelLay.Name = "SelLay"
        SelLay.Size = New System.Drawing.Size(200, 21)
        ' 
        ' LayLbl
        ' 
        LayLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        LayLbl.AutoSize = True
        LayLbl.Location = New System.Drawing.Point(3, 36)
        LayLbl.Name = "LayLbl"
        LayLbl.Size = New System.Drawing.Size(36, 13)
        LayLbl.Text = "Layer:"
        LayLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        ' 
        ' SelLab
        ' 
        SelLab.Anchor = System.Windows.Forms.AnchorStyles.Left
        SelLab.AutoSize = True
        SelLab.Location = New System.Drawing.Point(142, 8)
        SelLab.Name = "SelLab"
        SelLab.Size = New System.Drawing.Size(103, 13)
        SelLab.Text = "(0) Objects Selected"
        ' 
        ' RotLbl
        ' 
        RotLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        RotLbl.AutoSize = True
        RotLbl.Location = New System.Drawing.Point(131, 85)
        RotLbl.Name = "RotLbl"
        RotLbl.Size = New System.Drawing.Size(42, 13)
        RotLbl.Text = "Rotate:"
        RotLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Accept
        ' 
        Accept.Anchor = System.Windows.Forms.AnchorStyles.None
        Accept.DialogResult = System.Windows.Forms.DialogResult.OK
        Accept.Location = New System.Drawing.Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New System.Drawing.Size(53, 23)
        Accept.Text = "OK"
        ' 
        ' StyLst
        ' 
        StyLst.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        StyLst.BackColor = System.Drawing.SystemColors.Window
        SpcLyo.SetColumnSpan(StyLst, 3)
        StyLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        StyLst.Location = New System.Drawing.Point(62, 55)
        StyLst.Name = "StyLst"
        StyLst.Size = New System.Drawing.Size(177, 21)
        ' 
        ' SpcLbl
        ' 
        SpcLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        SpcLbl.AutoSize = True
        SpcLbl.Location = New System.Drawing.Point(15, 32)
        SpcLbl.Name = "SpcLbl"
        SpcLbl.Size = New System.Drawing.Size(41, 13)
        SpcLbl.Text = "Space:"
        SpcLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' StyLbl
        ' 
        StyLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        StyLbl.AutoSize = True
        StyLbl.Location = New System.Drawing.Point(23, 59)
        StyLbl.Name = "StyLbl"
        StyLbl.Size = New System.Drawing.Size(33, 13)
        StyLbl.Text = "Style:"
        StyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = System.Windows.Forms.AnchorStyles.Left
        ShoHlp.Location = New System.Drawing.Point(121, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New System.Drawing.Size(55, 23)
        ShoHlp.Text = "Help ..."
        ' 
        ' WidLbl
        ' 
        WidLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        WidLbl.AutoSize = True
        WidLbl.Location = New System.Drawing.Point(135, 32)
        WidLbl.Name = "WidLbl"
        WidLbl.Size = New System.Drawing.Size(38, 13)
        WidLbl.Text = "Width:"
        WidLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' SpcFrm
        ' 
        SpcFrm.AutoSize = True
        FrmLyo.SetColumnSpan(SpcFrm, 2)
        SpcFrm.Controls.Add(SpcLyo)
        SpcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        SpcFrm.Location = New System.Drawing.Point(3, 84)
        SpcFrm.Name = "SpcFrm"
        SpcFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        SpcFrm.Size = New System.Drawing.Size(254, 180)
        SpcFrm.Text = "Specifications"
        ' 
        ' SpcLyo
        ' 
        SpcLyo.AutoSize = True
        SpcLyo.ColumnCount = 4
        SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        SpcLyo.Controls.Add(LabDec, 0, 5)
        SpcLyo.Controls.Add(YofVal, 3, 4)
        SpcLyo.Controls.Add(XofVal, 1, 4)
        SpcLyo.Controls.Add(RotVal, 3, 3)
        SpcLyo.Controls.Add(SclVal, 1, 3)
        SpcLyo.Controls.Add(WidVal, 3, 1)
        SpcLyo.Controls.Add(GapVal, 1, 1)
        SpcLyo.Controls.Add(RunLen, 3, 0)
        SpcLyo.Controls.Add(StyLst, 1, 2)
        SpcLyo.Controls.Add(StyLbl, 0, 2)
        SpcLyo.Controls.Add(XofLbl, 0, 4)
        SpcLyo.Controls.Add(YofLbl, 2, 4)
        SpcLyo.Controls.Add(SclLab, 0, 3)
        SpcLyo.Controls.Add(ObjScl, 1, 0)
        SpcLyo.Controls.Add(OvrLab, 0, 0)
        SpcLyo.Controls.Add(SpcLbl, 0, 1)
        SpcLyo.Controls.Add(WidLbl, 2, 1)
        SpcLyo.Controls.Add(RotLbl, 2, 3)
        SpcLyo.Controls.Add(LenLbl, 2, 0)
        SpcLyo.Controls.Add(NumDec, 1, 5)
        SpcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        SpcLyo.Location = New System.Drawing.Point(6, 16)
        SpcLyo.Name = "SpcLyo"
        SpcLyo.RowCount = 6
        SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        SpcLyo.Size = New System.Drawing.Size(242, 158)
        ' 
        ' LabDec
        ' 
        LabDec.Anchor = System.Windows.Forms.AnchorStyles.Right
        LabDec.AutoSize = True
        LabDec.Location = New System.Drawing.Point(3, 138)
        LabDec.Name = "LabDec"
        LabDec.Size = New System.Drawing.Size(53, 13)
        LabDec.Text = "Decimals:"
        LabDec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' YofVal
        ' 
        YofVal.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        YofVal.DecimalPlaces = 3
        YofVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        YofVal.Location = New System.Drawing.Point(179, 108)
        YofVal.Name = "YofVal"
        YofVal.Size = New System.Drawing.Size(60, 20)
        YofVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        YofVal.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        ' 
        ' XofVal
        ' 
        XofVal.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        XofVal.DecimalPlaces = 3
        XofVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        XofVal.Location = New System.Drawing.Point(62, 108)
        XofVal.Name = "XofVal"
        XofVal.Size = New System.Drawing.Size(60, 20)
        XofVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        XofVal.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        ' 
        ' RotVal
        ' 
        RotVal.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        RotVal.DecimalPlaces = 3
        RotVal.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        RotVal.Location = New System.Drawing.Point(179, 82)
        RotVal.Name = "RotVal"
        RotVal.Size = New System.Drawing.Size(60, 20)
        RotVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        RotVal.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        ' 
        ' SclVal
        ' 
        SclVal.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SclVal.DecimalPlaces = 3
        SclVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        SclVal.Location = New System.Drawing.Point(62, 82)
        SclVal.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        SclVal.Name = "SclVal"
        SclVal.Size = New System.Drawing.Size(60, 20)
        SclVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        SclVal.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        ' 
        ' WidVal
        ' 
        WidVal.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        WidVal.DecimalPlaces = 3
        WidVal.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        WidVal.Location = New System.Drawing.Point(179, 29)
        WidVal.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        WidVal.Name = "WidVal"
        WidVal.Size = New System.Drawing.Size(60, 20)
        WidVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        WidVal.Value = New Decimal(New Integer() {8, 0, 0, 131072})
        ' 
        ' GapVal
        ' 
        GapVal.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        GapVal.DecimalPlaces = 3
        GapVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        GapVal.Location = New System.Drawing.Point(62, 29)
        GapVal.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        GapVal.Name = "GapVal"
        GapVal.Size = New System.Drawing.Size(60, 20)
        GapVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GapVal.Value = New Decimal(New Integer() {135, 0, 0, 196608})
        ' 
        ' RunLen
        ' 
        RunLen.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        RunLen.DecimalPlaces = 3
        RunLen.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        RunLen.Location = New System.Drawing.Point(179, 3)
        RunLen.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        RunLen.Name = "RunLen"
        RunLen.Size = New System.Drawing.Size(60, 20)
        RunLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        RunLen.Value = New Decimal(New Integer() {30, 0, 0, 65536})
        ' 
        ' ObjScl
        ' 
        ObjScl.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        ObjScl.DecimalPlaces = 3
        ObjScl.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        ObjScl.Location = New System.Drawing.Point(62, 3)
        ObjScl.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        ObjScl.Name = "ObjScl"
        ObjScl.Size = New System.Drawing.Size(60, 20)
        ObjScl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ObjScl.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        ' 
        ' LenLbl
        ' 
        LenLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        LenLbl.AutoSize = True
        LenLbl.Location = New System.Drawing.Point(130, 6)
        LenLbl.Name = "LenLbl"
        LenLbl.Size = New System.Drawing.Size(43, 13)
        LenLbl.Text = "Length:"
        LenLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' NumDec
        ' 
        NumDec.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        NumDec.BackColor = System.Drawing.SystemColors.Window
        NumDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        NumDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        NumDec.Location = New System.Drawing.Point(62, 134)
        NumDec.Name = "NumDec"
        NumDec.Size = New System.Drawing.Size(60, 21)
        ' 
        ' FrmLyo
        ' 
        FrmLyo.AutoSize = True
        FrmLyo.ColumnCount = 2
        FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        FrmLyo.Controls.Add(ObjFrm, 0, 0)
        FrmLyo.Controls.Add(SpcFrm, 0, 1)
        FrmLyo.Controls.Add(BtnLyo, 0, 3)
        FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        FrmLyo.Location = New System.Drawing.Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 4
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        FrmLyo.Size = New System.Drawing.Size(260, 302)
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
        BtnLyo.ColumnCount = 3
        FrmLyo.SetColumnSpan(BtnLyo, 2)
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3333321F))
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New System.Drawing.Point(40, 270)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        BtnLyo.Size = New System.Drawing.Size(179, 29)
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel.Location = New System.Drawing.Point(62, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New System.Drawing.Size(53, 23)
        Cancel.Text = "Cancel"
        ' 
        ' PlcElevLabel
        ' 
        AcceptButton = Accept
        ClientSize = New System.Drawing.Size(266, 308)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        Name = "PlcElevLabel"
        Padding = New System.Windows.Forms.Padding(3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "Polyline Contour Label"
        ObjFrm.ResumeLayout(False)
        ObjFrm.PerformLayout()
        ObjLyo.ResumeLayout(False)
        ObjLyo.PerformLayout()
        SpcFrm.ResumeLayout(False)
        SpcFrm.PerformLayout()
        SpcLyo.ResumeLayout(False)
        SpcLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        BtnLyo.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Public WithEvents OvrLab As System.Windows.Forms.Label
    Public WithEvents SclLab As System.Windows.Forms.Label
    Public WithEvents XofLbl As System.Windows.Forms.Label
    Public WithEvents YofLbl As System.Windows.Forms.Label
    Public WithEvents ObjFrm As System.Windows.Forms.GroupBox
    Public WithEvents SelPol As System.Windows.Forms.Button
    Public WithEvents SelLab As System.Windows.Forms.Label
    Public WithEvents SelLay As System.Windows.Forms.ComboBox
    Public WithEvents LayLbl As System.Windows.Forms.Label
    Public WithEvents RotLbl As System.Windows.Forms.Label
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents StyLst As System.Windows.Forms.ComboBox
    Public WithEvents SpcLbl As System.Windows.Forms.Label
    Public WithEvents StyLbl As System.Windows.Forms.Label
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents WidLbl As System.Windows.Forms.Label
    Public WithEvents SpcFrm As System.Windows.Forms.GroupBox
    Public WithEvents LenLbl As System.Windows.Forms.Label
    Friend WithEvents ObjScl As NumericUpDown
    Friend WithEvents SpcLyo As TableLayoutPanel
    Friend WithEvents WidVal As NumericUpDown
    Friend WithEvents GapVal As NumericUpDown
    Friend WithEvents RunLen As NumericUpDown
    Friend WithEvents YofVal As NumericUpDown
    Friend WithEvents XofVal As NumericUpDown
    Friend WithEvents RotVal As NumericUpDown
    Friend WithEvents SclVal As NumericUpDown
    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents LabDec As Label
    Public WithEvents NumDec As ComboBox
    Friend WithEvents ObjLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Cancel As Button
End Class
