Imports MapWorks
Namespace Global.MapWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntFileCompare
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PriFil = New System.Windows.Forms.TextBox()
        Me.PriSel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Process = New System.Windows.Forms.Button()
        Me.SecFil = New System.Windows.Forms.TextBox()
        Me.SecSel = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmpDec = New System.Windows.Forms.ComboBox()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.PntNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelHor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelVer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DirVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DirDis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.RepDec = New System.Windows.Forms.ToolStripComboBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ConFrm = New System.Windows.Forms.GroupBox()
        Me.ConLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.TooBar.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.ConFrm.SuspendLayout()
        Me.ConLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.Text = "Primary File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PriFil
        '
        Me.PriFil.AcceptsReturn = True
        Me.PriFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PriFil.BackColor = System.Drawing.SystemColors.Window
        Me.PriFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PriFil.Location = New System.Drawing.Point(86, 2)
        Me.PriFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PriFil.MaxLength = 0
        Me.PriFil.Name = "PriFil"
        Me.PriFil.Size = New System.Drawing.Size(221, 20)
        '
        'PriSel
        '
        Me.PriSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PriSel.Location = New System.Drawing.Point(313, 2)
        Me.PriSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PriSel.Name = "PriSel"
        Me.PriSel.Size = New System.Drawing.Size(66, 21)
        Me.PriSel.Text = "Select ..."
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 31)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.Text = "Secondary File:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Process
        '
        Me.Process.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Process.Location = New System.Drawing.Point(3, 3)
        Me.Process.Name = "Process"
        Me.Process.Size = New System.Drawing.Size(66, 33)
        Me.Process.Text = "Process"
        '
        'SecFil
        '
        Me.SecFil.AcceptsReturn = True
        Me.SecFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecFil.BackColor = System.Drawing.SystemColors.Window
        Me.SecFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SecFil.Location = New System.Drawing.Point(86, 28)
        Me.SecFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SecFil.MaxLength = 0
        Me.SecFil.Name = "SecFil"
        Me.SecFil.Size = New System.Drawing.Size(221, 20)
        '
        'SecSel
        '
        Me.SecSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecSel.Location = New System.Drawing.Point(313, 27)
        Me.SecSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SecSel.Name = "SecSel"
        Me.SecSel.Size = New System.Drawing.Size(66, 22)
        Me.SecSel.Text = "Select ..."
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(388, 97)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 2)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 1)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.PriSel, 2, 0)
        Me.PrmLyo.Controls.Add(Me.PriFil, 1, 0)
        Me.PrmLyo.Controls.Add(Me.SecFil, 1, 1)
        Me.PrmLyo.Controls.Add(Me.SecSel, 2, 1)
        Me.PrmLyo.Controls.Add(Me.CmpDec, 1, 2)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 3
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(382, 78)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 58)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.Text = "Decimals:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmpDec
        '
        Me.CmpDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpDec.FormattingEnabled = True
        Me.CmpDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.CmpDec.Location = New System.Drawing.Point(86, 54)
        Me.CmpDec.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CmpDec.Name = "CmpDec"
        Me.CmpDec.Size = New System.Drawing.Size(221, 21)
        '
        'ResFrm
        '
        Me.FrmLyo.SetColumnSpan(Me.ResFrm, 2)
        Me.ResFrm.Controls.Add(Me.ResGrd)
        Me.ResFrm.Controls.Add(Me.TooBar)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Location = New System.Drawing.Point(3, 106)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(9, 3, 9, 9)
        Me.ResFrm.Size = New System.Drawing.Size(472, 457)
        Me.ResFrm.Text = "Results"
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AllowUserToResizeRows = False
        Me.ResGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntNam, Me.PriNor, Me.PriEas, Me.PriElv, Me.SecNor, Me.SecEas, Me.SecElv, Me.DelHor, Me.DelVer, Me.DelElv, Me.DirVal, Me.DirDis})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResGrd.Location = New System.Drawing.Point(9, 42)
        Me.ResGrd.MultiSelect = False
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.Size = New System.Drawing.Size(454, 406)
        '
        'PntNam
        '
        Me.PntNam.HeaderText = "Point"
        Me.PntNam.Name = "PntNam"
        Me.PntNam.ReadOnly = True
        '
        'PriNor
        '
        Me.PriNor.HeaderText = "PriNorth"
        Me.PriNor.Name = "PriNor"
        Me.PriNor.ReadOnly = True
        '
        'PriEas
        '
        Me.PriEas.HeaderText = "PriEast"
        Me.PriEas.Name = "PriEas"
        Me.PriEas.ReadOnly = True
        '
        'PriElv
        '
        Me.PriElv.HeaderText = "PriElev"
        Me.PriElv.Name = "PriElv"
        Me.PriElv.ReadOnly = True
        '
        'SecNor
        '
        Me.SecNor.HeaderText = "SecNorth"
        Me.SecNor.Name = "SecNor"
        Me.SecNor.ReadOnly = True
        '
        'SecEas
        '
        Me.SecEas.HeaderText = "SecEast"
        Me.SecEas.Name = "SecEas"
        Me.SecEas.ReadOnly = True
        '
        'SecElv
        '
        Me.SecElv.HeaderText = "SecElev"
        Me.SecElv.Name = "SecElv"
        Me.SecElv.ReadOnly = True
        '
        'DelHor
        '
        Me.DelHor.HeaderText = "DeltaX"
        Me.DelHor.Name = "DelHor"
        Me.DelHor.ReadOnly = True
        '
        'DelVer
        '
        Me.DelVer.HeaderText = "DeltaY"
        Me.DelVer.Name = "DelVer"
        Me.DelVer.ReadOnly = True
        '
        'DelElv
        '
        Me.DelElv.HeaderText = "DeltaZ"
        Me.DelElv.Name = "DelElv"
        Me.DelElv.ReadOnly = True
        '
        'DirVal
        '
        Me.DirVal.HeaderText = "Direction"
        Me.DirVal.Name = "DirVal"
        Me.DirVal.ReadOnly = True
        '
        'DirDis
        '
        Me.DirDis.HeaderText = "Distance"
        Me.DirDis.Name = "DirDis"
        Me.DirDis.ReadOnly = True
        '
        'TooBar
        '
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.SepOne, Me.TbrBro, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.SepTwo, Me.RepDec})
        Me.TooBar.Location = New System.Drawing.Point(9, 16)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(454, 26)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(23, 20)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(23, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(23, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        '
        'RepDec
        '
        Me.RepDec.AutoSize = False
        Me.RepDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RepDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.RepDec.Name = "RepDec"
        Me.RepDec.Size = New System.Drawing.Size(48, 23)
        Me.RepDec.ToolTipText = "Report Decimals"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(3, 42)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(66, 33)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ConFrm, 1, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(478, 566)
        '
        'ConFrm
        '
        Me.ConFrm.AutoSize = True
        Me.ConFrm.Controls.Add(Me.ConLyo)
        Me.ConFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConFrm.Location = New System.Drawing.Point(397, 3)
        Me.ConFrm.Name = "ConFrm"
        Me.ConFrm.Size = New System.Drawing.Size(78, 97)
        Me.ConFrm.Text = "Controls"
        '
        'ConLyo
        '
        Me.ConLyo.AutoSize = True
        Me.ConLyo.ColumnCount = 1
        Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ConLyo.Controls.Add(Me.Process, 0, 0)
        Me.ConLyo.Controls.Add(Me.ShoHlp, 0, 1)
        Me.ConLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConLyo.Location = New System.Drawing.Point(3, 16)
        Me.ConLyo.Name = "ConLyo"
        Me.ConLyo.RowCount = 2
        Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ConLyo.Size = New System.Drawing.Size(72, 78)
        '
        'PntFileCompare
        '
        Me.ClientSize = New System.Drawing.Size(478, 566)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(475, 275)
        Me.Name = "PntFileCompare"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point File Compare"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.ResFrm.PerformLayout()
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ConFrm.ResumeLayout(False)
        Me.ConFrm.PerformLayout()
        Me.ConLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents Label1 As Label
    Public WithEvents PriFil As TextBox
    Public WithEvents PriSel As Button
    Public WithEvents Label2 As Label
    Public WithEvents Process As Button
    Public WithEvents SecFil As TextBox
    Public WithEvents SecSel As Button
    Public WithEvents PrmFrm As GroupBox
    Public WithEvents ResFrm As GroupBox
    Public WithEvents ShoHlp As Button
    Friend WithEvents ResGrd As DataGridView
    Friend WithEvents TooBar As ToolStrip
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents TbrBro As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ConLyo As TableLayoutPanel
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents ConFrm As GroupBox
    Public WithEvents Label3 As Label
    Friend WithEvents CmpDec As ComboBox
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents RepDec As ToolStripComboBox
    Friend WithEvents PntNam As DataGridViewTextBoxColumn
    Friend WithEvents PriNor As DataGridViewTextBoxColumn
    Friend WithEvents PriEas As DataGridViewTextBoxColumn
    Friend WithEvents PriElv As DataGridViewTextBoxColumn
    Friend WithEvents SecNor As DataGridViewTextBoxColumn
    Friend WithEvents SecEas As DataGridViewTextBoxColumn
    Friend WithEvents SecElv As DataGridViewTextBoxColumn
    Friend WithEvents DelHor As DataGridViewTextBoxColumn
    Friend WithEvents DelVer As DataGridViewTextBoxColumn
    Friend WithEvents DelElv As DataGridViewTextBoxColumn
    Friend WithEvents DirVal As DataGridViewTextBoxColumn
    Friend WithEvents DirDis As DataGridViewTextBoxColumn
End Class
End Namespace
