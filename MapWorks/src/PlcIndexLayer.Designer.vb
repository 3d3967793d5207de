<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlcIndexLayer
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
    Me.Accept = New System.Windows.Forms.Button()
    Me.Cancel = New System.Windows.Forms.Button()
    Me.SelInf = New System.Windows.Forms.Label()
    Me.MajLay = New System.Windows.Forms.ComboBox()
    Me.ShoHlp = New System.Windows.Forms.Button()
    Me.MinLay = New System.Windows.Forms.ComboBox()
    Me.MajInt = New System.Windows.Forms.TextBox()
    Me.SelPol = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.PrmFrm = New System.Windows.Forms.GroupBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.PrmFrm.SuspendLayout()
    Me.BtnLyo.SuspendLayout()
    Me.FrmLyo.SuspendLayout()
    Me.PrmLyo.SuspendLayout()
    Me.SuspendLayout()
    '
    'Accept
    '
    Me.Accept.Location = New System.Drawing.Point(3, 3)
    Me.Accept.Name = "Accept"
    Me.Accept.Size = New System.Drawing.Size(66, 24)
    Me.Accept.Text = "OK"
    '
    'Cancel
    '
    Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel.Location = New System.Drawing.Point(75, 3)
    Me.Cancel.Name = "Cancel"
    Me.Cancel.Size = New System.Drawing.Size(66, 24)
    Me.Cancel.Text = "Cancel"
    '
    'SelInf
    '
    Me.SelInf.Location = New System.Drawing.Point(135, 24)
    Me.SelInf.Name = "SelInf"
    Me.SelInf.Size = New System.Drawing.Size(252, 20)
    '
    'MajLay
    '
    Me.MajLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.MajLay.BackColor = System.Drawing.SystemColors.Window
    Me.PrmLyo.SetColumnSpan(Me.MajLay, 2)
    Me.MajLay.Location = New System.Drawing.Point(123, 33)
    Me.MajLay.Name = "MajLay"
    Me.MajLay.Size = New System.Drawing.Size(230, 21)
    '
    'ShoHlp
    '
    Me.ShoHlp.Location = New System.Drawing.Point(147, 3)
    Me.ShoHlp.Name = "ShoHlp"
    Me.ShoHlp.Size = New System.Drawing.Size(66, 24)
    Me.ShoHlp.Text = "Help ..."
    '
    'MinLay
    '
    Me.MinLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.MinLay.BackColor = System.Drawing.SystemColors.Window
    Me.PrmLyo.SetColumnSpan(Me.MinLay, 2)
    Me.MinLay.Location = New System.Drawing.Point(123, 60)
    Me.MinLay.Name = "MinLay"
    Me.MinLay.Size = New System.Drawing.Size(230, 21)
    '
    'MajInt
    '
    Me.MajInt.AcceptsReturn = True
    Me.MajInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.MajInt.BackColor = System.Drawing.SystemColors.Window
    Me.MajInt.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.MajInt.Location = New System.Drawing.Point(123, 87)
    Me.MajInt.MaxLength = 0
    Me.MajInt.Name = "MajInt"
    Me.MajInt.Size = New System.Drawing.Size(112, 20)
    '
    'SelPol
    '
    Me.SelPol.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SelPol.Location = New System.Drawing.Point(3, 3)
    Me.SelPol.Name = "SelPol"
    Me.SelPol.Size = New System.Drawing.Size(114, 24)
    Me.SelPol.Text = "< Select Polylines"
    '
    'Label1
    '
    Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 37)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(105, 13)
    Me.Label1.Text = "Major Contour Layer:"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label2
    '
    Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(12, 64)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(105, 13)
    Me.Label2.Text = "Minor Contour Layer:"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'PrmFrm
    '
    Me.PrmFrm.Controls.Add(Me.PrmLyo)
    Me.PrmFrm.Controls.Add(Me.SelInf)
    Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
    Me.PrmFrm.Name = "PrmFrm"
    Me.PrmFrm.Size = New System.Drawing.Size(362, 139)
    Me.PrmFrm.Text = "Specifications"
    '
    'Label3
    '
    Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(3, 90)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(114, 13)
    Me.Label3.Text = "Major Contour Interval:"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'BtnLyo
    '
    Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.BtnLyo.AutoSize = True
    Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.BtnLyo.ColumnCount = 3
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
    Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
    Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
    Me.BtnLyo.Location = New System.Drawing.Point(76, 148)
    Me.BtnLyo.Name = "BtnLyo"
    Me.BtnLyo.RowCount = 1
    Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.BtnLyo.Size = New System.Drawing.Size(216, 30)
    '
    'FrmLyo
    '
    Me.FrmLyo.ColumnCount = 1
    Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
    Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
    Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
    Me.FrmLyo.Name = "FrmLyo"
    Me.FrmLyo.RowCount = 2
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.Size = New System.Drawing.Size(368, 181)
    '
    'PrmLyo
    '
    Me.PrmLyo.AutoSize = True
    Me.PrmLyo.ColumnCount = 3
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.PrmLyo.Controls.Add(Me.MajInt, 1, 3)
    Me.PrmLyo.Controls.Add(Me.Label3, 0, 3)
    Me.PrmLyo.Controls.Add(Me.Label2, 0, 2)
    Me.PrmLyo.Controls.Add(Me.Label1, 0, 1)
    Me.PrmLyo.Controls.Add(Me.SelPol, 0, 0)
    Me.PrmLyo.Controls.Add(Me.MinLay, 1, 2)
    Me.PrmLyo.Controls.Add(Me.MajLay, 1, 1)
    Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
    Me.PrmLyo.Name = "PrmLyo"
    Me.PrmLyo.RowCount = 5
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.PrmLyo.Size = New System.Drawing.Size(356, 120)
    '
    'PlcIndexLayer
    '
    Me.AcceptButton = Me.Accept
    Me.CancelButton = Me.Cancel
    Me.ClientSize = New System.Drawing.Size(368, 181)
    Me.Controls.Add(Me.FrmLyo)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "PlcIndexLayer"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "PolyContour Index"
    Me.PrmFrm.ResumeLayout(False)
    Me.PrmFrm.PerformLayout()
    Me.BtnLyo.ResumeLayout(False)
    Me.FrmLyo.ResumeLayout(False)
    Me.FrmLyo.PerformLayout()
    Me.PrmLyo.ResumeLayout(False)
    Me.PrmLyo.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents Accept As System.Windows.Forms.Button
  Public WithEvents Cancel As System.Windows.Forms.Button
  Public WithEvents SelInf As System.Windows.Forms.Label
  Public WithEvents MajLay As System.Windows.Forms.ComboBox
  Public WithEvents ShoHlp As System.Windows.Forms.Button
  Public WithEvents MinLay As System.Windows.Forms.ComboBox
  Public WithEvents MajInt As System.Windows.Forms.TextBox
  Public WithEvents SelPol As System.Windows.Forms.Button
  Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
  Public WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
End Class
