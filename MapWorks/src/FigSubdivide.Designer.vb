Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FigSubdivide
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
        Label2 = New Label()
        Accept = New Button()
        BndFrm = New GroupBox()
        BndPln = New RadioButton()
        BndPik = New RadioButton()
        SelObj = New Button()
        SelInf = New Label()
        PrmFrm = New GroupBox()
        NumRow = New TextBox()
        NumCol = New TextBox()
        GenLin = New RadioButton()
        GenPln = New RadioButton()
        NorOri = New CheckBox()
        Label1 = New Label()
        ShoHlp = New Button()
        BtnLyo = New TableLayoutPanel()
        BndLyo = New TableLayoutPanel()
        PrmLyo = New TableLayoutPanel()
        FrmLyo = New TableLayoutPanel()
        BndFrm.SuspendLayout()
        PrmFrm.SuspendLayout()
        BtnLyo.SuspendLayout()
        BndLyo.SuspendLayout()
        PrmLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Cancel.AutoSize = True
        Cancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Location = New Point(63, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(54, 22)
        Cancel.Text = "Cancel"
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(102, 6)
        Label2.Name = "Label2"
        Label2.Size = New Size(30, 13)
        Label2.Text = "Cols:"
        Label2.TextAlign = ContentAlignment.TopRight
        ' 
        ' Accept
        ' 
        Accept.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Accept.AutoSize = True
        Accept.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New Size(54, 22)
        Accept.Text = "OK"
        ' 
        ' BndFrm
        ' 
        BndFrm.AutoSize = True
        BndFrm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        BndFrm.Controls.Add(BndLyo)
        BndFrm.Dock = DockStyle.Fill
        BndFrm.Location = New Point(3, 3)
        BndFrm.Name = "BndFrm"
        BndFrm.Size = New Size(198, 94)
        BndFrm.Text = "Boundaries"
        ' 
        ' BndPln
        ' 
        BndPln.AutoSize = True
        BndPln.Checked = True
        BndLyo.SetColumnSpan(BndPln, 3)
        BndPln.Location = New Point(3, 3)
        BndPln.Name = "BndPln"
        BndPln.Size = New Size(111, 18)
        BndPln.Text = "Existing Polylines"
        ' 
        ' BndPik
        ' 
        BndPik.AutoSize = True
        BndLyo.SetColumnSpan(BndPik, 3)
        BndPik.Location = New Point(3, 54)
        BndPik.Name = "BndPik"
        BndPik.Size = New Size(84, 18)
        BndPik.Text = "Pick Points"
        ' 
        ' SelObj
        ' 
        SelObj.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        SelObj.Location = New Point(19, 27)
        SelObj.Name = "SelObj"
        SelObj.Size = New Size(61, 21)
        SelObj.Text = "< Select"
        ' 
        ' SelInf
        ' 
        SelInf.Anchor = AnchorStyles.Left
        SelInf.AutoSize = True
        SelInf.Location = New Point(86, 31)
        SelInf.Name = "SelInf"
        SelInf.Size = New Size(103, 13)
        SelInf.Text = "(0) Objects Selected"
        ' 
        ' PrmFrm
        ' 
        PrmFrm.AutoSize = True
        PrmFrm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = DockStyle.Fill
        PrmFrm.Location = New Point(3, 103)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Size = New Size(198, 117)
        PrmFrm.Text = "Parameters"
        ' 
        ' NumRow
        ' 
        NumRow.AcceptsReturn = True
        NumRow.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        NumRow.BackColor = SystemColors.Window
        NumRow.Cursor = Cursors.IBeam
        NumRow.Location = New Point(46, 3)
        NumRow.MaxLength = 0
        NumRow.Name = "NumRow"
        NumRow.Size = New Size(50, 20)
        NumRow.Text = "4"
        ' 
        ' NumCol
        ' 
        NumCol.AcceptsReturn = True
        NumCol.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        NumCol.BackColor = SystemColors.Window
        NumCol.Cursor = Cursors.IBeam
        NumCol.Location = New Point(138, 3)
        NumCol.MaxLength = 0
        NumCol.Name = "NumCol"
        NumCol.Size = New Size(51, 20)
        NumCol.Text = "4"
        ' 
        ' GenLin
        ' 
        GenLin.AutoSize = True
        GenLin.Checked = True
        PrmLyo.SetColumnSpan(GenLin, 4)
        GenLin.Location = New Point(3, 29)
        GenLin.Name = "GenLin"
        GenLin.Size = New Size(144, 18)
        GenLin.Text = "Generate Dividing Lines"
        ' 
        ' GenPln
        ' 
        GenPln.AutoSize = True
        PrmLyo.SetColumnSpan(GenPln, 4)
        GenPln.Location = New Point(3, 53)
        GenPln.Name = "GenPln"
        GenPln.Size = New Size(140, 18)
        GenPln.Text = "Generate SubPolygons"
        ' 
        ' NorOri
        ' 
        NorOri.AutoSize = True
        NorOri.Checked = True
        NorOri.CheckState = CheckState.Checked
        PrmLyo.SetColumnSpan(NorOri, 4)
        NorOri.Location = New Point(3, 77)
        NorOri.Name = "NorOri"
        NorOri.Size = New Size(127, 18)
        NorOri.Text = "North Orient Results"
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(3, 6)
        Label1.Name = "Label1"
        Label1.Size = New Size(37, 13)
        Label1.Text = "Rows:"
        Label1.TextAlign = ContentAlignment.TopRight
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ShoHlp.AutoSize = True
        ShoHlp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ShoHlp.Location = New Point(123, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(57, 22)
        ShoHlp.Text = "Help ..."
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.None
        BtnLyo.AutoSize = True
        BtnLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New Point(10, 228)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(183, 28)
        ' 
        ' BndLyo
        ' 
        BndLyo.AutoSize = True
        BndLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        BndLyo.ColumnCount = 3
        BndLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 16F))
        BndLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        BndLyo.ColumnStyles.Add(New ColumnStyle())
        BndLyo.Controls.Add(BndPik, 0, 2)
        BndLyo.Controls.Add(BndPln, 0, 0)
        BndLyo.Controls.Add(SelInf, 2, 1)
        BndLyo.Controls.Add(SelObj, 1, 1)
        BndLyo.Dock = DockStyle.Fill
        BndLyo.Location = New Point(3, 16)
        BndLyo.Name = "BndLyo"
        BndLyo.RowCount = 3
        BndLyo.RowStyles.Add(New RowStyle())
        BndLyo.RowStyles.Add(New RowStyle())
        BndLyo.RowStyles.Add(New RowStyle())
        BndLyo.Size = New Size(192, 75)
        ' 
        ' PrmLyo
        ' 
        PrmLyo.AutoSize = True
        PrmLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        PrmLyo.ColumnCount = 4
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        PrmLyo.ColumnStyles.Add(New ColumnStyle())
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        PrmLyo.Controls.Add(NorOri, 0, 3)
        PrmLyo.Controls.Add(GenPln, 0, 2)
        PrmLyo.Controls.Add(GenLin, 0, 1)
        PrmLyo.Controls.Add(NumCol, 3, 0)
        PrmLyo.Controls.Add(NumRow, 1, 0)
        PrmLyo.Controls.Add(Label1, 0, 0)
        PrmLyo.Controls.Add(Label2, 2, 0)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New Point(3, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 4
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.Size = New Size(192, 98)
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(BtnLyo, 0, 2)
        FrmLyo.Controls.Add(BndFrm, 0, 0)
        FrmLyo.Controls.Add(PrmFrm, 0, 1)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(0, 0)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 3
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.Size = New Size(204, 262)
        ' 
        ' FigSubdivide
        ' 
        AcceptButton = Accept
        CancelButton = Cancel
        ClientSize = New Size(204, 262)
        Controls.Add(FrmLyo)
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        MinimizeBox = False
        Name = "FigSubdivide"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "4-Point Figure Divide"
        BndFrm.ResumeLayout(False)
        BndFrm.PerformLayout()
        PrmFrm.ResumeLayout(False)
        PrmFrm.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        BndLyo.ResumeLayout(False)
        BndLyo.PerformLayout()
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        ResumeLayout(False)
    End Sub

    Public WithEvents Cancel As Button
    Public WithEvents Label2 As Label
    Public WithEvents Accept As Button
    Public WithEvents BndFrm As GroupBox
    Public WithEvents SelObj As Button
    Public WithEvents SelInf As Label
    Public WithEvents PrmFrm As GroupBox
    Public WithEvents NumRow As TextBox
    Public WithEvents NumCol As TextBox
    Public WithEvents GenLin As RadioButton
    Public WithEvents GenPln As RadioButton
    Public WithEvents NorOri As CheckBox
    Public WithEvents Label1 As Label
    Public WithEvents ShoHlp As Button
    Public WithEvents BndPln As RadioButton
    Public WithEvents BndPik As RadioButton
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents BndLyo As TableLayoutPanel
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
End Class
