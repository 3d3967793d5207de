<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurTinRecon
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
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.ObjSel = New System.Windows.Forms.Button()
        Me.ObjRes = New System.Windows.Forms.Label()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ObjFrm = New System.Windows.Forms.GroupBox()
        Me.ObjLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OutFrm = New System.Windows.Forms.GroupBox()
        Me.OutLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OutFil = New System.Windows.Forms.RadioButton()
        Me.ExtFil = New System.Windows.Forms.TextBox()
        Me.ExtSel = New System.Windows.Forms.Button()
        Me.OutSur = New System.Windows.Forms.RadioButton()
        Me.SurNam = New System.Windows.Forms.TextBox()
        Me.ObjFrm.SuspendLayout()
        Me.ObjLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.OutFrm.SuspendLayout()
        Me.OutLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShoHlp
        '
        Me.ShoHlp.Location = New System.Drawing.Point(191, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(88, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(87, 27)
        Me.Accept.Text = "OK"
        '
        'ObjSel
        '
        Me.ObjSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjSel.Location = New System.Drawing.Point(3, 3)
        Me.ObjSel.Name = "ObjSel"
        Me.ObjSel.Size = New System.Drawing.Size(68, 28)
        Me.ObjSel.Text = "< Select"
        '
        'ObjRes
        '
        Me.ObjRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ObjRes.AutoSize = True
        Me.ObjRes.Location = New System.Drawing.Point(77, 10)
        Me.ObjRes.Name = "ObjRes"
        Me.ObjRes.Size = New System.Drawing.Size(103, 13)
        Me.ObjRes.Text = "(0) Objects Selected"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(97, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(87, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ObjFrm
        '
        Me.ObjFrm.AutoSize = True
        Me.ObjFrm.Controls.Add(Me.ObjLyo)
        Me.ObjFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjFrm.Location = New System.Drawing.Point(3, 3)
        Me.ObjFrm.Name = "ObjFrm"
        Me.ObjFrm.Size = New System.Drawing.Size(326, 53)
        Me.ObjFrm.Text = "Source Objects"
        '
        'ObjLyo
        '
        Me.ObjLyo.AutoSize = True
        Me.ObjLyo.ColumnCount = 2
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Controls.Add(Me.ObjRes, 1, 0)
        Me.ObjLyo.Controls.Add(Me.ObjSel, 0, 0)
        Me.ObjLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjLyo.Location = New System.Drawing.Point(3, 16)
        Me.ObjLyo.Name = "ObjLyo"
        Me.ObjLyo.RowCount = 1
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Size = New System.Drawing.Size(320, 34)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(25, 199)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(282, 33)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ObjFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(332, 235)
        '
        'OutFrm
        '
        Me.OutFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutFrm.Controls.Add(Me.OutLyo)
        Me.OutFrm.Location = New System.Drawing.Point(3, 62)
        Me.OutFrm.Name = "OutFrm"
        Me.OutFrm.Size = New System.Drawing.Size(326, 131)
        Me.OutFrm.Text = "Output"
        '
        'OutLyo
        '
        Me.OutLyo.AutoSize = True
        Me.OutLyo.ColumnCount = 3
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.Controls.Add(Me.OutFil, 0, 1)
        Me.OutLyo.Controls.Add(Me.ExtSel, 2, 1)
        Me.OutLyo.Controls.Add(Me.OutSur, 0, 0)
        Me.OutLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.OutLyo.Controls.Add(Me.ExtFil, 1, 1)
        Me.OutLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutLyo.Location = New System.Drawing.Point(3, 16)
        Me.OutLyo.Name = "OutLyo"
        Me.OutLyo.RowCount = 2
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OutLyo.Size = New System.Drawing.Size(320, 112)
        '
        'OutFil
        '
        Me.OutFil.AutoSize = True
        Me.OutFil.Location = New System.Drawing.Point(3, 23)
        Me.OutFil.Margin = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.OutFil.Name = "OutFil"
        Me.OutFil.Size = New System.Drawing.Size(82, 18)
        Me.OutFil.Text = "Output File"
        '
        'ExtFil
        '
        Me.ExtFil.AcceptsReturn = True
        Me.ExtFil.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtFil.BackColor = System.Drawing.SystemColors.Control
        Me.ExtFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ExtFil.Location = New System.Drawing.Point(107, 23)
        Me.ExtFil.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.ExtFil.MaxLength = 0
        Me.ExtFil.Multiline = True
        Me.ExtFil.Name = "ExtFil"
        Me.ExtFil.ReadOnly = True
        Me.ExtFil.Size = New System.Drawing.Size(181, 88)
        '
        'ExtSel
        '
        Me.ExtSel.Location = New System.Drawing.Point(293, 24)
        Me.ExtSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExtSel.Name = "ExtSel"
        Me.ExtSel.Size = New System.Drawing.Size(24, 21)
        Me.ExtSel.Text = "..."
        '
        'OutSur
        '
        Me.OutSur.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OutSur.AutoSize = True
        Me.OutSur.Location = New System.Drawing.Point(3, 2)
        Me.OutSur.Margin = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.OutSur.Name = "OutSur"
        Me.OutSur.Size = New System.Drawing.Size(102, 18)
        Me.OutSur.Text = "Create Surface"
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.Location = New System.Drawing.Point(107, 1)
        Me.SurNam.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(181, 20)
        '
        'SurTinRecon
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(338, 241)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 275)
        Me.Name = "SurTinRecon"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surfaces TIN Reconstruct"
        Me.ObjFrm.ResumeLayout(False)
        Me.ObjFrm.PerformLayout()
        Me.ObjLyo.ResumeLayout(False)
        Me.ObjLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.OutFrm.ResumeLayout(False)
        Me.OutFrm.PerformLayout()
        Me.OutLyo.ResumeLayout(False)
        Me.OutLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents ObjSel As System.Windows.Forms.Button
    Friend WithEvents ObjRes As System.Windows.Forms.Label
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ObjFrm As System.Windows.Forms.GroupBox
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ObjLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OutFrm As System.Windows.Forms.GroupBox
    Friend WithEvents OutLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents OutFil As System.Windows.Forms.RadioButton
    Public WithEvents ExtSel As System.Windows.Forms.Button
    Public WithEvents OutSur As System.Windows.Forms.RadioButton
    Friend WithEvents SurNam As System.Windows.Forms.TextBox
    Public WithEvents ExtFil As System.Windows.Forms.TextBox
End Class
