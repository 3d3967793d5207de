<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GeoBoreCylinders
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
        Me.Accept = New Button()
        Me.ShoHlp = New Button()
        Me.PrmFrm = New GroupBox()
        Me.PrmLyo = New TableLayoutPanel()
        Me.Label3 = New Label()
        Me.DrwLay = New ComboBox()
        Me.Label1 = New Label()
        Me.Label2 = New Label()
        Me.DrwRad = New TextBox()
        Me.DrwCir = New RadioButton()
        Me.DrwSol = New RadioButton()
        Me.BtnLyo = New TableLayoutPanel()
        Me.Cancel = New Button()
        Me.CorFrm = New GroupBox()
        Me.CorLst = New ListBox()
        Me.CorTbr = New ToolStrip()
        Me.SelDwg = New ToolStripButton()
        Me.SelAll = New ToolStripButton()
        Me.SelNon = New ToolStripButton()
        Me.FrmLyo = New TableLayoutPanel()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.CorFrm.SuspendLayout()
        Me.CorTbr.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Dock = DockStyle.Fill
        Me.Accept.Location = New Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New Size(54, 27)
        Me.Accept.Text = "OK"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = DockStyle.Fill
        Me.ShoHlp.Location = New Point(123, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New Size(56, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = DockStyle.Fill
        Me.PrmFrm.Location = New Point(3, 231)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New Padding(6, 3, 6, 6)
        Me.PrmFrm.Size = New Size(200, 113)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 2
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 0)
        Me.PrmLyo.Controls.Add(Me.DrwLay, 1, 2)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 2)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 3)
        Me.PrmLyo.Controls.Add(Me.DrwRad, 1, 3)
        Me.PrmLyo.Controls.Add(Me.DrwCir, 1, 0)
        Me.PrmLyo.Controls.Add(Me.DrwSol, 1, 1)
        Me.PrmLyo.Dock = DockStyle.Fill
        Me.PrmLyo.Location = New Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 4
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle())
        Me.PrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 20.0!))
        Me.PrmLyo.Size = New Size(188, 91)
        '
        'Label3
        '
        Me.Label3.Anchor = AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(11, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(35, 13)
        Me.Label3.Text = "Draw:"
        Me.Label3.TextAlign = ContentAlignment.MiddleRight
        '
        'DrwLay
        '
        Me.DrwLay.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Me.DrwLay.FormattingEnabled = True
        Me.DrwLay.Location = New Point(52, 44)
        Me.DrwLay.Margin = New Padding(3, 2, 3, 2)
        Me.DrwLay.Name = "DrwLay"
        Me.DrwLay.Size = New Size(133, 21)
        '
        'Label1
        '
        Me.Label1.Anchor = AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(10, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(36, 13)
        Me.Label1.Text = "Layer:"
        Me.Label1.TextAlign = ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(3, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(43, 13)
        Me.Label2.Text = "Radius:"
        Me.Label2.TextAlign = ContentAlignment.MiddleRight
        '
        'DrwRad
        '
        Me.DrwRad.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Me.DrwRad.Location = New Point(52, 69)
        Me.DrwRad.Margin = New Padding(3, 2, 3, 2)
        Me.DrwRad.Name = "DrwRad"
        Me.DrwRad.Size = New Size(133, 20)
        '
        'DrwCir
        '
        Me.DrwCir.AutoSize = True
        Me.DrwCir.Location = New Point(52, 2)
        Me.DrwCir.Margin = New Padding(3, 2, 3, 2)
        Me.DrwCir.Name = "DrwCir"
        Me.DrwCir.Size = New Size(116, 17)
        Me.DrwCir.Text = "Circle w/Thickness"
        '
        'DrwSol
        '
        Me.DrwSol.AutoSize = True
        Me.DrwSol.Location = New Point(52, 23)
        Me.DrwSol.Margin = New Padding(3, 2, 3, 2)
        Me.DrwSol.Name = "DrwSol"
        Me.DrwSol.Size = New Size(100, 17)
        Me.DrwSol.Text = "3dSolid Cylinder"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New Point(12, 350)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New Size(182, 33)
        '
        'Cancel
        '
        Me.Cancel.DialogResult = DialogResult.Cancel
        Me.Cancel.Dock = DockStyle.Fill
        Me.Cancel.Location = New Point(63, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New Size(54, 27)
        Me.Cancel.Text = "Cancel"
        '
        'CorFrm
        '
        Me.CorFrm.Controls.Add(Me.CorLst)
        Me.CorFrm.Controls.Add(Me.CorTbr)
        Me.CorFrm.Dock = DockStyle.Fill
        Me.CorFrm.Location = New Point(3, 3)
        Me.CorFrm.Name = "CorFrm"
        Me.CorFrm.Padding = New Padding(6, 3, 6, 6)
        Me.CorFrm.Size = New Size(200, 222)
        Me.CorFrm.Text = "Holes Found"
        '
        'CorLst
        '
        Me.CorLst.Dock = DockStyle.Fill
        Me.CorLst.FormattingEnabled = True
        Me.CorLst.Location = New Point(6, 41)
        Me.CorLst.Name = "CorLst"
        Me.CorLst.SelectionMode = SelectionMode.MultiExtended
        Me.CorLst.Size = New Size(188, 175)
        '
        'CorTbr
        '
        Me.CorTbr.GripMargin = New Padding(0)
        Me.CorTbr.GripStyle = ToolStripGripStyle.Hidden
        Me.CorTbr.Items.AddRange(New ToolStripItem() {Me.SelDwg, Me.SelAll, Me.SelNon})
        Me.CorTbr.Location = New Point(6, 16)
        Me.CorTbr.Name = "CorTbr"
        Me.CorTbr.Padding = New Padding(0)
        Me.CorTbr.RenderMode = ToolStripRenderMode.System
        Me.CorTbr.Size = New Size(188, 25)
        '
        'SelDwg
        '
        Me.SelDwg.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.SelDwg.Image = My.Resources.Resources.PICKHOL_DK
        Me.SelDwg.ImageTransparentColor = Color.Transparent
        Me.SelDwg.Name = "SelDwg"
        Me.SelDwg.Size = New Size(23, 22)
        Me.SelDwg.Tag = "PICKHOL"
        Me.SelDwg.Text = "Select in Drawing"
        '
        'SelAll
        '
        Me.SelAll.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.SelAll.Image = My.Resources.Resources.CHECK1_DK
        Me.SelAll.ImageTransparentColor = Color.Transparent
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New Size(23, 22)
        Me.SelAll.Tag = "CHECK1"
        Me.SelAll.Text = "Select All"
        '
        'SelNon
        '
        Me.SelNon.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.SelNon.Image = My.Resources.Resources.CHECK0_DK
        Me.SelNon.ImageTransparentColor = Color.Transparent
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New Size(23, 22)
        Me.SelNon.Tag = "CHECK0"
        Me.SelNon.Text = "Clear All"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.CorFrm, 0, 0)
        Me.FrmLyo.Dock = DockStyle.Fill
        Me.FrmLyo.Location = New Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 39.0!))
        Me.FrmLyo.Size = New Size(206, 386)
        '
        'GeoBoreCylinders
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New Size(212, 386)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Size(220, 300)
        Me.Name = "GeoBoreCylinders"
        Me.Padding = New Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Borehole 3D Cylinders"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.CorFrm.ResumeLayout(False)
        Me.CorFrm.PerformLayout()
        Me.CorTbr.ResumeLayout(False)
        Me.CorTbr.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents Accept As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents PrmFrm As GroupBox
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Cancel As Button
    Public WithEvents CorFrm As GroupBox
    Friend WithEvents CorLst As ListBox
    Friend WithEvents CorTbr As ToolStrip
    Friend WithEvents SelDwg As ToolStripButton
    Friend WithEvents SelAll As ToolStripButton
    Friend WithEvents SelNon As ToolStripButton
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents DrwLay As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents DrwRad As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents DrwCir As RadioButton
    Friend WithEvents DrwSol As RadioButton
End Class
