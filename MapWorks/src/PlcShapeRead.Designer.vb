<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PlcShapeRead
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
        Me.FldFrm = New System.Windows.Forms.GroupBox()
        Me.FldLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MajLab = New System.Windows.Forms.Label()
        Me.ElvLst = New System.Windows.Forms.ComboBox()
        Me.ConLab = New System.Windows.Forms.Label()
        Me.MinLab = New System.Windows.Forms.Label()
        Me.ElvLab = New System.Windows.Forms.Label()
        Me.MinLst = New System.Windows.Forms.ComboBox()
        Me.MajLst = New System.Windows.Forms.ComboBox()
        Me.LayTog = New System.Windows.Forms.CheckBox()
        Me.ConInt = New System.Windows.Forms.NumericUpDown()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.ShpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CrdSel = New System.Windows.Forms.Button()
        Me.SysLbl = New System.Windows.Forms.Label()
        Me.ShpLab = New System.Windows.Forms.Label()
        Me.ShpSel = New System.Windows.Forms.Button()
        Me.ShpFil = New System.Windows.Forms.Label()
        Me.CrdSys = New System.Windows.Forms.TextBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FldFrm.SuspendLayout()
        Me.FldLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.ShpLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FldFrm
        '
        Me.FldFrm.AutoSize = True
        Me.FldFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FldFrm.Controls.Add(Me.FldLyo)
        Me.FldFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldFrm.Location = New System.Drawing.Point(3, 126)
        Me.FldFrm.Name = "FldFrm"
        Me.FldFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.FldFrm.Size = New System.Drawing.Size(255, 149)
        Me.FldFrm.Text = "Fields"
        '
        'FldLyo
        '
        Me.FldLyo.AutoSize = True
        Me.FldLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FldLyo.ColumnCount = 2
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.Controls.Add(Me.MajLab, 0, 2)
        Me.FldLyo.Controls.Add(Me.ElvLst, 1, 0)
        Me.FldLyo.Controls.Add(Me.ConLab, 0, 4)
        Me.FldLyo.Controls.Add(Me.MinLab, 0, 3)
        Me.FldLyo.Controls.Add(Me.ElvLab, 0, 0)
        Me.FldLyo.Controls.Add(Me.MinLst, 1, 3)
        Me.FldLyo.Controls.Add(Me.MajLst, 1, 2)
        Me.FldLyo.Controls.Add(Me.LayTog, 0, 1)
        Me.FldLyo.Controls.Add(Me.ConInt, 1, 4)
        Me.FldLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLyo.Location = New System.Drawing.Point(6, 19)
        Me.FldLyo.Name = "FldLyo"
        Me.FldLyo.RowCount = 5
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.Size = New System.Drawing.Size(243, 124)
        '
        'MajLab
        '
        Me.MajLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MajLab.AutoSize = True
        Me.MajLab.Location = New System.Drawing.Point(12, 54)
        Me.MajLab.Name = "MajLab"
        Me.MajLab.Size = New System.Drawing.Size(65, 13)
        Me.MajLab.Text = "Major Layer:"
        Me.MajLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvLst
        '
        Me.ElvLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ElvLst.FormattingEnabled = True
        Me.ElvLst.Location = New System.Drawing.Point(83, 2)
        Me.ElvLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvLst.Name = "ElvLst"
        Me.ElvLst.Size = New System.Drawing.Size(157, 21)
        Me.ElvLst.Sorted = True
        '
        'ConLab
        '
        Me.ConLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ConLab.AutoSize = True
        Me.ConLab.Location = New System.Drawing.Point(3, 104)
        Me.ConLab.Name = "ConLab"
        Me.ConLab.Size = New System.Drawing.Size(74, 13)
        Me.ConLab.Text = "Major Interval:"
        Me.ConLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinLab
        '
        Me.MinLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MinLab.AutoSize = True
        Me.MinLab.Location = New System.Drawing.Point(12, 79)
        Me.MinLab.Name = "MinLab"
        Me.MinLab.Size = New System.Drawing.Size(65, 13)
        Me.MinLab.Text = "Minor Layer:"
        Me.MinLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvLab
        '
        Me.ElvLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ElvLab.AutoSize = True
        Me.ElvLab.Location = New System.Drawing.Point(23, 6)
        Me.ElvLab.Name = "ElvLab"
        Me.ElvLab.Size = New System.Drawing.Size(54, 13)
        Me.ElvLab.Text = "Elevation:"
        Me.ElvLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinLst
        '
        Me.MinLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MinLst.FormattingEnabled = True
        Me.MinLst.Items.AddRange(New Object() {"<ShapeEast>"})
        Me.MinLst.Location = New System.Drawing.Point(83, 75)
        Me.MinLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinLst.Name = "MinLst"
        Me.MinLst.Size = New System.Drawing.Size(157, 21)
        Me.MinLst.Sorted = True
        Me.MinLst.Text = "CONTMIN"
        '
        'MajLst
        '
        Me.MajLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MajLst.FormattingEnabled = True
        Me.MajLst.Items.AddRange(New Object() {"<ShapeNorth>"})
        Me.MajLst.Location = New System.Drawing.Point(83, 50)
        Me.MajLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MajLst.Name = "MajLst"
        Me.MajLst.Size = New System.Drawing.Size(157, 21)
        Me.MajLst.Sorted = True
        Me.MajLst.Text = "CONTMAJ"
        '
        'LayTog
        '
        Me.LayTog.AutoSize = True
        Me.FldLyo.SetColumnSpan(Me.LayTog, 2)
        Me.LayTog.Location = New System.Drawing.Point(3, 28)
        Me.LayTog.Name = "LayTog"
        Me.LayTog.Size = New System.Drawing.Size(157, 17)
        Me.LayTog.Text = "Assign Layers During Import"
        '
        'ConInt
        '
        Me.ConInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConInt.AutoSize = True
        Me.ConInt.Location = New System.Drawing.Point(83, 101)
        Me.ConInt.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ConInt.Name = "ConInt"
        Me.ConInt.Size = New System.Drawing.Size(157, 20)
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.ShpLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrmFrm.Size = New System.Drawing.Size(255, 117)
        Me.PrmFrm.Text = "Process"
        '
        'ShpLyo
        '
        Me.ShpLyo.AutoSize = True
        Me.ShpLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShpLyo.ColumnCount = 3
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShpLyo.Controls.Add(Me.CrdSel, 3, 1)
        Me.ShpLyo.Controls.Add(Me.SysLbl, 0, 1)
        Me.ShpLyo.Controls.Add(Me.ShpLab, 0, 0)
        Me.ShpLyo.Controls.Add(Me.ShpSel, 2, 0)
        Me.ShpLyo.Controls.Add(Me.ShpFil, 1, 0)
        Me.ShpLyo.Controls.Add(Me.CrdSys, 1, 1)
        Me.ShpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShpLyo.Location = New System.Drawing.Point(6, 19)
        Me.ShpLyo.Name = "ShpLyo"
        Me.ShpLyo.RowCount = 2
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ShpLyo.Size = New System.Drawing.Size(243, 92)
        '
        'CrdSel
        '
        Me.CrdSel.AutoSize = True
        Me.CrdSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CrdSel.Location = New System.Drawing.Point(214, 66)
        Me.CrdSel.Name = "CrdSel"
        Me.CrdSel.Size = New System.Drawing.Size(26, 23)
        Me.CrdSel.Text = "..."
        '
        'SysLbl
        '
        Me.SysLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SysLbl.AutoSize = True
        Me.SysLbl.Location = New System.Drawing.Point(3, 72)
        Me.SysLbl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.SysLbl.Name = "SysLbl"
        Me.SysLbl.Size = New System.Drawing.Size(44, 13)
        Me.SysLbl.Text = "System:"
        Me.SysLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShpLab
        '
        Me.ShpLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpLab.AutoSize = True
        Me.ShpLab.Location = New System.Drawing.Point(21, 3)
        Me.ShpLab.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ShpLab.Name = "ShpLab"
        Me.ShpLab.Size = New System.Drawing.Size(26, 13)
        Me.ShpLab.Text = "File:"
        Me.ShpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShpSel
        '
        Me.ShpSel.AutoSize = True
        Me.ShpSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShpSel.Location = New System.Drawing.Point(214, 3)
        Me.ShpSel.Name = "ShpSel"
        Me.ShpSel.Size = New System.Drawing.Size(26, 23)
        Me.ShpSel.Text = "..."
        '
        'ShpFil
        '
        Me.ShpFil.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpFil.AutoSize = True
        Me.ShpFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ShpFil.Location = New System.Drawing.Point(53, 2)
        Me.ShpFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShpFil.Name = "ShpFil"
        Me.ShpFil.Size = New System.Drawing.Size(155, 59)
        Me.ShpFil.Text = " "
        '
        'CrdSys
        '
        Me.CrdSys.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrdSys.Location = New System.Drawing.Point(53, 67)
        Me.CrdSys.Name = "CrdSys"
        Me.CrdSys.ReadOnly = True
        Me.CrdSys.Size = New System.Drawing.Size(155, 20)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(45, 281)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(171, 29)
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(51, 23)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(60, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(51, 23)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(117, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(51, 23)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.FldFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(261, 313)
        '
        'PlcShapeRead
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(267, 319)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(275, 350)
        Me.Name = "PlcShapeRead"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PolyContour Shapefile Read"
        Me.FldFrm.ResumeLayout(False)
        Me.FldFrm.PerformLayout()
        Me.FldLyo.ResumeLayout(False)
        Me.FldLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.ShpLyo.ResumeLayout(False)
        Me.ShpLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents FldFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FldLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents MajLab As System.Windows.Forms.Label
    Friend WithEvents ElvLst As System.Windows.Forms.ComboBox
    Public WithEvents ConLab As System.Windows.Forms.Label
    Public WithEvents MinLab As System.Windows.Forms.Label
    Public WithEvents ElvLab As System.Windows.Forms.Label
    Friend WithEvents MinLst As System.Windows.Forms.ComboBox
    Friend WithEvents MajLst As System.Windows.Forms.ComboBox
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ShpLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents ShpLab As System.Windows.Forms.Label
    Public WithEvents ShpSel As System.Windows.Forms.Button
    Friend WithEvents ShpFil As System.Windows.Forms.Label
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LayTog As System.Windows.Forms.CheckBox
    Friend WithEvents ConInt As System.Windows.Forms.NumericUpDown
    Public WithEvents SysLbl As System.Windows.Forms.Label
    Friend WithEvents CrdSys As System.Windows.Forms.TextBox
    Public WithEvents CrdSel As System.Windows.Forms.Button
End Class
