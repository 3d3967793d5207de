<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntConvRelative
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpLbl = New System.Windows.Forms.Label()
        Me.NumPik = New System.Windows.Forms.Button()
        Me.PntGrp = New System.Windows.Forms.ComboBox()
        Me.NumTog = New System.Windows.Forms.CheckBox()
        Me.NumAzi = New System.Windows.Forms.TextBox()
        Me.NumDis = New System.Windows.Forms.TextBox()
        Me.AziLbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ElvTog = New System.Windows.Forms.CheckBox()
        Me.ElvAzi = New System.Windows.Forms.TextBox()
        Me.ElvDis = New System.Windows.Forms.TextBox()
        Me.ElvPik = New System.Windows.Forms.Button()
        Me.DesTog = New System.Windows.Forms.CheckBox()
        Me.DesAzi = New System.Windows.Forms.TextBox()
        Me.DesDis = New System.Windows.Forms.TextBox()
        Me.DesPik = New System.Windows.Forms.Button()
        Me.GapLbl = New System.Windows.Forms.Label()
        Me.GapVal = New System.Windows.Forms.TextBox()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(255, 126)
        Me.FrmLyo.TabIndex = 0
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(30, 181)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(195, 30)
        Me.BtnLyo.TabIndex = 0
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(133, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(59, 24)
        Me.ShoHlp.TabIndex = 0
        Me.ShoHlp.Text = "Help"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(68, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(59, 24)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(59, 24)
        Me.Accept.TabIndex = 2
        Me.Accept.Text = "OK"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(249, 172)
        Me.PrmFrm.TabIndex = 1
        Me.PrmFrm.TabStop = False
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 4
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.GrpLbl, 0, 5)
        Me.PrmLyo.Controls.Add(Me.NumPik, 3, 1)
        Me.PrmLyo.Controls.Add(Me.PntGrp, 1, 5)
        Me.PrmLyo.Controls.Add(Me.NumTog, 0, 1)
        Me.PrmLyo.Controls.Add(Me.NumAzi, 1, 1)
        Me.PrmLyo.Controls.Add(Me.NumDis, 2, 1)
        Me.PrmLyo.Controls.Add(Me.AziLbl, 1, 0)
        Me.PrmLyo.Controls.Add(Me.Label1, 2, 0)
        Me.PrmLyo.Controls.Add(Me.ElvTog, 0, 2)
        Me.PrmLyo.Controls.Add(Me.ElvAzi, 1, 2)
        Me.PrmLyo.Controls.Add(Me.ElvDis, 2, 2)
        Me.PrmLyo.Controls.Add(Me.ElvPik, 3, 2)
        Me.PrmLyo.Controls.Add(Me.DesTog, 0, 3)
        Me.PrmLyo.Controls.Add(Me.DesAzi, 1, 3)
        Me.PrmLyo.Controls.Add(Me.DesDis, 2, 3)
        Me.PrmLyo.Controls.Add(Me.DesPik, 3, 3)
        Me.PrmLyo.Controls.Add(Me.GapLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.GapVal, 1, 4)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 6
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(243, 153)
        Me.PrmLyo.TabIndex = 0
        '
        'GrpLbl
        '
        Me.GrpLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GrpLbl.AutoSize = True
        Me.GrpLbl.Location = New System.Drawing.Point(3, 133)
        Me.GrpLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GrpLbl.Name = "GrpLbl"
        Me.GrpLbl.Size = New System.Drawing.Size(66, 13)
        Me.GrpLbl.TabIndex = 0
        Me.GrpLbl.Text = "Point Group:"
        Me.GrpLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumPik
        '
        Me.NumPik.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumPik.AutoSize = True
        Me.NumPik.Location = New System.Drawing.Point(217, 23)
        Me.NumPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumPik.Name = "NumPik"
        Me.NumPik.Size = New System.Drawing.Size(23, 23)
        Me.NumPik.TabIndex = 8
        Me.NumPik.Text = "<"
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
        Me.PntGrp.Location = New System.Drawing.Point(87, 129)
        Me.PntGrp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(59, 21)
        Me.PntGrp.TabIndex = 14
        '
        'NumTog
        '
        Me.NumTog.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumTog.AutoSize = True
        Me.NumTog.Checked = True
        Me.NumTog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NumTog.Location = New System.Drawing.Point(3, 26)
        Me.NumTog.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumTog.Name = "NumTog"
        Me.NumTog.Size = New System.Drawing.Size(63, 17)
        Me.NumTog.TabIndex = 0
        Me.NumTog.Text = "Number"
        '
        'NumAzi
        '
        Me.NumAzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumAzi.BackColor = System.Drawing.SystemColors.Window
        Me.NumAzi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumAzi.Location = New System.Drawing.Point(87, 24)
        Me.NumAzi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumAzi.MaxLength = 0
        Me.NumAzi.Name = "NumAzi"
        Me.NumAzi.Size = New System.Drawing.Size(59, 20)
        Me.NumAzi.TabIndex = 10
        Me.NumAzi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumDis
        '
        Me.NumDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumDis.BackColor = System.Drawing.SystemColors.Window
        Me.NumDis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumDis.Location = New System.Drawing.Point(152, 24)
        Me.NumDis.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumDis.MaxLength = 0
        Me.NumDis.Name = "NumDis"
        Me.NumDis.Size = New System.Drawing.Size(59, 20)
        Me.NumDis.TabIndex = 18
        Me.NumDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AziLbl
        '
        Me.AziLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AziLbl.AutoSize = True
        Me.AziLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AziLbl.Location = New System.Drawing.Point(87, 3)
        Me.AziLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.AziLbl.Name = "AziLbl"
        Me.AziLbl.Size = New System.Drawing.Size(59, 15)
        Me.AziLbl.TabIndex = 19
        Me.AziLbl.Text = "Azimuth"
        Me.AziLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(152, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Distance"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ElvTog
        '
        Me.ElvTog.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ElvTog.AutoSize = True
        Me.ElvTog.Checked = True
        Me.ElvTog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ElvTog.Location = New System.Drawing.Point(3, 53)
        Me.ElvTog.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvTog.Name = "ElvTog"
        Me.ElvTog.Size = New System.Drawing.Size(70, 17)
        Me.ElvTog.TabIndex = 21
        Me.ElvTog.Text = "Elevation"
        '
        'ElvAzi
        '
        Me.ElvAzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvAzi.BackColor = System.Drawing.SystemColors.Window
        Me.ElvAzi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvAzi.Location = New System.Drawing.Point(87, 51)
        Me.ElvAzi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvAzi.MaxLength = 0
        Me.ElvAzi.Name = "ElvAzi"
        Me.ElvAzi.Size = New System.Drawing.Size(59, 20)
        Me.ElvAzi.TabIndex = 22
        Me.ElvAzi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ElvDis
        '
        Me.ElvDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvDis.BackColor = System.Drawing.SystemColors.Window
        Me.ElvDis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvDis.Location = New System.Drawing.Point(152, 51)
        Me.ElvDis.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvDis.MaxLength = 0
        Me.ElvDis.Name = "ElvDis"
        Me.ElvDis.Size = New System.Drawing.Size(59, 20)
        Me.ElvDis.TabIndex = 23
        Me.ElvDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ElvPik
        '
        Me.ElvPik.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ElvPik.AutoSize = True
        Me.ElvPik.Location = New System.Drawing.Point(217, 50)
        Me.ElvPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvPik.Name = "ElvPik"
        Me.ElvPik.Size = New System.Drawing.Size(23, 23)
        Me.ElvPik.TabIndex = 7
        Me.ElvPik.Text = "<"
        '
        'DesTog
        '
        Me.DesTog.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DesTog.AutoSize = True
        Me.DesTog.Checked = True
        Me.DesTog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DesTog.Location = New System.Drawing.Point(3, 80)
        Me.DesTog.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesTog.Name = "DesTog"
        Me.DesTog.Size = New System.Drawing.Size(76, 17)
        Me.DesTog.TabIndex = 24
        Me.DesTog.Text = "Descripion"
        '
        'DesAzi
        '
        Me.DesAzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesAzi.BackColor = System.Drawing.SystemColors.Window
        Me.DesAzi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesAzi.Location = New System.Drawing.Point(87, 78)
        Me.DesAzi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesAzi.MaxLength = 0
        Me.DesAzi.Name = "DesAzi"
        Me.DesAzi.Size = New System.Drawing.Size(59, 20)
        Me.DesAzi.TabIndex = 25
        Me.DesAzi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DesDis
        '
        Me.DesDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesDis.BackColor = System.Drawing.SystemColors.Window
        Me.DesDis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesDis.Location = New System.Drawing.Point(152, 78)
        Me.DesDis.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesDis.MaxLength = 0
        Me.DesDis.Name = "DesDis"
        Me.DesDis.Size = New System.Drawing.Size(59, 20)
        Me.DesDis.TabIndex = 26
        Me.DesDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DesPik
        '
        Me.DesPik.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DesPik.AutoSize = True
        Me.DesPik.Location = New System.Drawing.Point(217, 77)
        Me.DesPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesPik.Name = "DesPik"
        Me.DesPik.Size = New System.Drawing.Size(23, 23)
        Me.DesPik.TabIndex = 6
        Me.DesPik.Text = "<"
        '
        'GapLbl
        '
        Me.GapLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GapLbl.AutoSize = True
        Me.GapLbl.Location = New System.Drawing.Point(3, 107)
        Me.GapLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GapLbl.Name = "GapLbl"
        Me.GapLbl.Size = New System.Drawing.Size(81, 13)
        Me.GapLbl.TabIndex = 27
        Me.GapLbl.Text = "Gap Tolerance:"
        Me.GapLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GapVal
        '
        Me.GapVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GapVal.BackColor = System.Drawing.SystemColors.Window
        Me.GapVal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GapVal.Location = New System.Drawing.Point(87, 104)
        Me.GapVal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GapVal.MaxLength = 0
        Me.GapVal.Name = "GapVal"
        Me.GapVal.Size = New System.Drawing.Size(59, 20)
        Me.GapVal.TabIndex = 28
        Me.GapVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PntConvRelative
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(261, 132)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "PntConvRelative"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point Convert Relative"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolTip1 As ToolTip
    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Public WithEvents DesPik As Button
    Public WithEvents ElvPik As Button
    Public WithEvents NumPik As Button
    Public WithEvents NumAzi As TextBox
    Public WithEvents NumTog As CheckBox
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ShoHlp As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents Accept As Button
    Public WithEvents GrpLbl As Label
    Public WithEvents PntGrp As ComboBox
    Public WithEvents NumDis As TextBox
    Public WithEvents AziLbl As Label
    Public WithEvents Label1 As Label
    Public WithEvents ElvTog As CheckBox
    Public WithEvents ElvAzi As TextBox
    Public WithEvents ElvDis As TextBox
    Public WithEvents DesTog As CheckBox
    Public WithEvents DesAzi As TextBox
    Public WithEvents DesDis As TextBox
    Public WithEvents GapLbl As Label
    Public WithEvents GapVal As TextBox
End Class
