<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecSampleObjects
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
        Me.components = New System.ComponentModel.Container
        Me.Cancel = New System.Windows.Forms.Button
        Me.ShoHlp = New System.Windows.Forms.Button
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Accept = New System.Windows.Forms.Button
        Me.PrmFrm = New System.Windows.Forms.GroupBox
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.AliLst = New System.Windows.Forms.ComboBox
        Me.DelOld = New System.Windows.Forms.CheckBox
        Me.SmpLbl = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.DrwLay = New System.Windows.Forms.ComboBox
        Me.SecLay = New System.Windows.Forms.CheckedListBox
        Me.SelMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelAll = New System.Windows.Forms.ToolStripMenuItem
        Me.SelNon = New System.Windows.Forms.ToolStripMenuItem
        Me.IgnZer = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.AliPik = New System.Windows.Forms.Button
        Me.SmpPik = New System.Windows.Forms.Button
        Me.SmpLst = New System.Windows.Forms.ComboBox
        Me.SurBar = New System.Windows.Forms.ToolStrip
        Me.SurAll = New System.Windows.Forms.ToolStripButton
        Me.SurNon = New System.Windows.Forms.ToolStripButton
        Me.SecLbl = New System.Windows.Forms.Label
        Me.SerNam = New System.Windows.Forms.TextBox
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SelMnu.SuspendLayout()
        Me.SurBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(91, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(82, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(179, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(82, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(286, 319)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(11, 283)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(264, 33)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(82, 27)
        Me.Accept.Text = "OK"
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(280, 274)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.AliLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.DelOld, 1, 6)
        Me.PrmLyo.Controls.Add(Me.SmpLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.Label6, 0, 4)
        Me.PrmLyo.Controls.Add(Me.DrwLay, 1, 4)
        Me.PrmLyo.Controls.Add(Me.SecLay, 1, 2)
        Me.PrmLyo.Controls.Add(Me.IgnZer, 1, 5)
        Me.PrmLyo.Controls.Add(Me.Label8, 0, 2)
        Me.PrmLyo.Controls.Add(Me.AliPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.SmpPik, 2, 1)
        Me.PrmLyo.Controls.Add(Me.SmpLst, 1, 1)
        Me.PrmLyo.Controls.Add(Me.SurBar, 2, 2)
        Me.PrmLyo.Controls.Add(Me.SecLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.SerNam, 1, 3)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 7
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.Size = New System.Drawing.Size(274, 255)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.Text = "Alignment:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(85, 3)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(159, 21)
        Me.AliLst.Sorted = True
        '
        'DelOld
        '
        Me.DelOld.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DelOld.AutoSize = True
        Me.DelOld.Location = New System.Drawing.Point(85, 236)
        Me.DelOld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(149, 17)
        Me.DelOld.Text = "Delete Previous Geometry"
        '
        'SmpLbl
        '
        Me.SmpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SmpLbl.AutoSize = True
        Me.SmpLbl.Location = New System.Drawing.Point(5, 34)
        Me.SmpLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SmpLbl.Name = "SmpLbl"
        Me.SmpLbl.Size = New System.Drawing.Size(77, 13)
        Me.SmpLbl.Text = "Sample Series:"
        Me.SmpLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 192)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.Text = "Draw Layer:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwLay
        '
        Me.DrwLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrwLay.FormattingEnabled = True
        Me.DrwLay.Location = New System.Drawing.Point(85, 188)
        Me.DrwLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrwLay.Name = "DrwLay"
        Me.DrwLay.Size = New System.Drawing.Size(159, 21)
        Me.DrwLay.Sorted = True
        '
        'SecLay
        '
        Me.SecLay.BackColor = System.Drawing.SystemColors.Window
        Me.SecLay.CheckOnClick = True
        Me.SecLay.ContextMenuStrip = Me.SelMnu
        Me.SecLay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecLay.Location = New System.Drawing.Point(85, 57)
        Me.SecLay.Name = "SecLay"
        Me.SecLay.Size = New System.Drawing.Size(159, 100)
        Me.SecLay.Sorted = True
        '
        'SelMnu
        '
        Me.SelMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelAll, Me.SelNon})
        Me.SelMnu.Name = "LayMnu"
        Me.SelMnu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.SelMnu.Size = New System.Drawing.Size(123, 48)
        '
        'SelAll
        '
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(122, 22)
        Me.SelAll.Text = "Select All"
        '
        'SelNon
        '
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(122, 22)
        Me.SelNon.Text = "Clear All"
        '
        'IgnZer
        '
        Me.IgnZer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IgnZer.AutoSize = True
        Me.IgnZer.Location = New System.Drawing.Point(85, 214)
        Me.IgnZer.Name = "IgnZer"
        Me.IgnZer.Size = New System.Drawing.Size(133, 17)
        Me.IgnZer.Text = "Ignore Zero Elevations"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 57)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.Text = "Sample Layers:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AliPik
        '
        Me.AliPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AliPik.Location = New System.Drawing.Point(250, 3)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(21, 21)
        Me.AliPik.Text = "<"
        '
        'SmpPik
        '
        Me.SmpPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SmpPik.Location = New System.Drawing.Point(250, 30)
        Me.SmpPik.Name = "SmpPik"
        Me.SmpPik.Size = New System.Drawing.Size(21, 21)
        Me.SmpPik.Text = "<"
        '
        'SmpLst
        '
        Me.SmpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SmpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SmpLst.FormattingEnabled = True
        Me.SmpLst.Location = New System.Drawing.Point(85, 30)
        Me.SmpLst.Name = "SmpLst"
        Me.SmpLst.Size = New System.Drawing.Size(159, 21)
        Me.SmpLst.Sorted = True
        '
        'SurBar
        '
        Me.SurBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SurBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SurAll, Me.SurNon})
        Me.SurBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.SurBar.Location = New System.Drawing.Point(247, 54)
        Me.SurBar.Name = "SurBar"
        Me.SurBar.Size = New System.Drawing.Size(27, 106)
        '
        'SurAll
        '
        Me.SurAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.SurAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurAll.Name = "SurAll"
        Me.SurAll.Size = New System.Drawing.Size(25, 20)
        Me.SurAll.Tag = "CHECK1"
        Me.SurAll.Text = "Select All"
        '
        'SurNon
        '
        Me.SurNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.SurNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurNon.Name = "SurNon"
        Me.SurNon.Size = New System.Drawing.Size(25, 20)
        Me.SurNon.Tag = "CHECK0"
        Me.SurNon.Text = "Clear All"
        '
        'SecLbl
        '
        Me.SecLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SecLbl.AutoSize = True
        Me.SecLbl.Location = New System.Drawing.Point(4, 166)
        Me.SecLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SecLbl.Name = "SecLbl"
        Me.SecLbl.Size = New System.Drawing.Size(78, 13)
        Me.SecLbl.Text = "Section Series:"
        Me.SecLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SerNam
        '
        Me.SerNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SerNam.Location = New System.Drawing.Point(85, 163)
        Me.SerNam.Name = "SerNam"
        Me.SerNam.Size = New System.Drawing.Size(159, 20)
        '
        'SecSampleObjects
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(292, 319)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 350)
        Me.Name = "SecSampleObjects"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Sample Objects"
        Me.FrmLyo.ResumeLayout(False)
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.SelMnu.ResumeLayout(False)
        Me.SurBar.ResumeLayout(False)
        Me.SurBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DrwLay As System.Windows.Forms.ComboBox
    Public WithEvents DelOld As System.Windows.Forms.CheckBox
    Friend WithEvents SmpLbl As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents SecLay As System.Windows.Forms.CheckedListBox
    Friend WithEvents IgnZer As System.Windows.Forms.CheckBox
    Friend WithEvents SelMnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SelAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelNon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AliPik As System.Windows.Forms.Button
    Friend WithEvents SmpPik As System.Windows.Forms.Button
    Friend WithEvents SmpLst As System.Windows.Forms.ComboBox
    Friend WithEvents SurBar As System.Windows.Forms.ToolStrip
    Friend WithEvents SurAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents SurNon As System.Windows.Forms.ToolStripButton
    Friend WithEvents SecLbl As System.Windows.Forms.Label
    Friend WithEvents SerNam As System.Windows.Forms.TextBox
End Class
