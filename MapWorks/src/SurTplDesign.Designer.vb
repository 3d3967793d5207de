<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SurTplDesign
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
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TarInt = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SurNam = New System.Windows.Forms.ComboBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.BlkPan = New System.Windows.Forms.Panel()
        Me.BlkLst = New System.Windows.Forms.ListBox()
        Me.PrvImg = New System.Windows.Forms.PictureBox()
        Me.GrpRes = New System.Windows.Forms.CheckBox()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.BlkPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.TarInt, 1, 3)
        Me.FrmLyo.Controls.Add(Me.Label4, 0, 3)
        Me.FrmLyo.Controls.Add(Me.Label3, 0, 2)
        Me.FrmLyo.Controls.Add(Me.Label2, 0, 1)
        Me.FrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.FrmLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 5)
        Me.FrmLyo.Controls.Add(Me.BlkPan, 1, 1)
        Me.FrmLyo.Controls.Add(Me.PrvImg, 1, 2)
        Me.FrmLyo.Controls.Add(Me.GrpRes, 1, 4)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 6
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(232, 414)
        '
        'TarInt
        '
        Me.TarInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarInt.DecimalPlaces = 2
        Me.TarInt.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TarInt.Location = New System.Drawing.Point(57, 332)
        Me.TarInt.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.TarInt.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TarInt.Name = "TarInt"
        Me.TarInt.Size = New System.Drawing.Size(172, 20)
        Me.TarInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TarInt.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 335)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.Text = "Interval:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 212)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.Text = "Preview:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 30)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.Text = "Block:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.Text = "Surface:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.BackColor = System.Drawing.SystemColors.Window
        Me.SurNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurNam.Location = New System.Drawing.Point(57, 3)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(172, 21)
        Me.SurNam.Sorted = True
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 3)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(3, 379)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(226, 32)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(69, 26)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(78, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(69, 26)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(153, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(70, 26)
        Me.ShoHlp.Text = "Help"
        '
        'BlkPan
        '
        Me.BlkPan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkPan.BackColor = System.Drawing.SystemColors.Window
        Me.BlkPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BlkPan.Controls.Add(Me.BlkLst)
        Me.BlkPan.Location = New System.Drawing.Point(57, 30)
        Me.BlkPan.Name = "BlkPan"
        Me.BlkPan.Size = New System.Drawing.Size(172, 176)
        '
        'BlkLst
        '
        Me.BlkLst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BlkLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlkLst.FormattingEnabled = True
        Me.BlkLst.Location = New System.Drawing.Point(0, 0)
        Me.BlkLst.Name = "BlkLst"
        Me.BlkLst.Size = New System.Drawing.Size(168, 172)
        Me.BlkLst.Sorted = True
        '
        'PrvImg
        '
        Me.PrvImg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrvImg.BackColor = System.Drawing.Color.White
        Me.PrvImg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrvImg.Location = New System.Drawing.Point(57, 212)
        Me.PrvImg.Name = "PrvImg"
        Me.PrvImg.Size = New System.Drawing.Size(172, 114)
        Me.PrvImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'GrpRes
        '
        Me.GrpRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GrpRes.AutoSize = True
        Me.GrpRes.Location = New System.Drawing.Point(57, 357)
        Me.GrpRes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpRes.Name = "GrpRes"
        Me.GrpRes.Size = New System.Drawing.Size(93, 17)
        Me.GrpRes.Text = "Group Results"
        '
        'SurTplDesign
        '
        Me.AcceptButton = Me.Accept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(238, 414)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(250, 250)
        Me.Name = "SurTplDesign"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Template Design"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BlkPan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents PrvImg As PictureBox
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents Accept As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents ShoHlp As Button
    Public WithEvents Label1 As Label
    Public WithEvents SurNam As ComboBox
    Public WithEvents Label2 As Label
    Friend WithEvents BlkPan As Panel
    Friend WithEvents BlkLst As ListBox
    Public WithEvents Label3 As Label
    Public WithEvents Label4 As Label
    Friend WithEvents TarInt As NumericUpDown
    Friend WithEvents GrpRes As CheckBox
End Class
