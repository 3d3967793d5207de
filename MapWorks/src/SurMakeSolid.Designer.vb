<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurMakeSolid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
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
        Me.Accept = New Button()
        Me.ShoHlp = New Button()
        Me.SurFrm = New GroupBox()
        Me.PriLyo = New TableLayoutPanel()
        Me.SurNam = New ListBox()
        Me.SurTyp = New TextBox()
        Me.Label3 = New Label()
        Me.Label17 = New Label()
        Me.ElvMax = New TextBox()
        Me.ElvMin = New TextBox()
        Me.Label18 = New Label()
        Me.Label12 = New Label()
        Me.Label22 = New Label()
        Me.Cancel = New Button()
        Me.FrmLyo = New TableLayoutPanel()
        Me.OutFrm = New GroupBox()
        Me.OutLyo = New TableLayoutPanel()
        Me.OutExt = New RadioButton()
        Me.OutSol = New RadioButton()
        Me.OutFil = New TextBox()
        Me.OutSel = New Button()
        Me.BtnLyo = New TableLayoutPanel()
        Me.SecFrm = New GroupBox()
        Me.SecLyo = New TableLayoutPanel()
        Me.OptSur = New RadioButton()
        Me.OptElv = New RadioButton()
        Me.OptDep = New RadioButton()
        Me.SecSur = New ComboBox()
        Me.SecElv = New NumericUpDown()
        Me.SecDep = New NumericUpDown()
        Me.ExaFrm = New GroupBox()
        Me.ExaLyo = New TableLayoutPanel()
        Me.VerExg = New NumericUpDown()
        Me.VerBas = New NumericUpDown()
        Me.SurFrm.SuspendLayout()
        Me.PriLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.OutFrm.SuspendLayout()
        Me.OutLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SecFrm.SuspendLayout()
        Me.SecLyo.SuspendLayout()
        Me.ExaFrm.SuspendLayout()
        Me.ExaLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(61, 28)
        Me.Accept.Text = "OK"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(137, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(61, 28)
        Me.ShoHlp.Text = "Help ..."
        '
        'SurFrm
        '
        Me.SurFrm.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.SurFrm.AutoSize = True
        Me.SurFrm.Controls.Add(Me.PriLyo)
        Me.SurFrm.Location = New System.Drawing.Point(3, 3)
        Me.SurFrm.Name = "SurFrm"
        Me.SurFrm.Size = New System.Drawing.Size(262, 134)
        Me.SurFrm.Text = "Primary Surface"
        '
        'PriLyo
        '
        Me.PriLyo.AutoSize = True
        Me.PriLyo.ColumnCount = 7
        Me.PriLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PriLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.PriLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PriLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PriLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.PriLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PriLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.PriLyo.Controls.Add(Me.SurNam, 0, 0)
        Me.PriLyo.Controls.Add(Me.SurTyp, 1, 1)
        Me.PriLyo.Controls.Add(Me.Label3, 0, 1)
        Me.PriLyo.Controls.Add(Me.Label17, 5, 1)
        Me.PriLyo.Controls.Add(Me.ElvMax, 6, 1)
        Me.PriLyo.Controls.Add(Me.ElvMin, 4, 1)
        Me.PriLyo.Controls.Add(Me.Label18, 3, 1)
        Me.PriLyo.Dock = DockStyle.Fill
        Me.PriLyo.Location = New System.Drawing.Point(3, 16)
        Me.PriLyo.Name = "PriLyo"
        Me.PriLyo.RowCount = 1
        Me.PriLyo.RowStyles.Add(New RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PriLyo.RowStyles.Add(New RowStyle())
        Me.PriLyo.Size = New System.Drawing.Size(256, 115)
        '
        'SurNam
        '
        Me.PriLyo.SetColumnSpan(Me.SurNam, 7)
        Me.SurNam.Dock = DockStyle.Fill
        Me.SurNam.FormattingEnabled = True
        Me.SurNam.Location = New System.Drawing.Point(3, 3)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(250, 87)
        '
        'SurTyp
        '
        Me.SurTyp.AcceptsReturn = True
        Me.SurTyp.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.SurTyp.BackColor = System.Drawing.SystemColors.Control
        Me.SurTyp.Cursor = Cursors.IBeam
        Me.SurTyp.Location = New System.Drawing.Point(39, 94)
        Me.SurTyp.Margin = New Padding(3, 1, 3, 1)
        Me.SurTyp.MaxLength = 0
        Me.SurTyp.Name = "SurTyp"
        Me.SurTyp.ReadOnly = True
        Me.SurTyp.Size = New System.Drawing.Size(64, 20)
        '
        'Label3
        '
        Me.Label3.Anchor = AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 97)
        Me.Label3.Margin = New Padding(1, 0, 1, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.Text = "Type:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Anchor = AnchorStyles.Right
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(192, 97)
        Me.Label17.Margin = New Padding(1, 0, 1, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(10, 13)
        Me.Label17.Text = "-"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ElvMax
        '
        Me.ElvMax.AcceptsReturn = True
        Me.ElvMax.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.ElvMax.BackColor = System.Drawing.SystemColors.Control
        Me.ElvMax.Cursor = Cursors.IBeam
        Me.ElvMax.Location = New System.Drawing.Point(206, 94)
        Me.ElvMax.Margin = New Padding(3, 1, 3, 1)
        Me.ElvMax.MaxLength = 0
        Me.ElvMax.Name = "ElvMax"
        Me.ElvMax.ReadOnly = True
        Me.ElvMax.Size = New System.Drawing.Size(47, 20)
        Me.ElvMax.TextAlign = HorizontalAlignment.Right
        '
        'ElvMin
        '
        Me.ElvMin.AcceptsReturn = True
        Me.ElvMin.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.ElvMin.BackColor = System.Drawing.SystemColors.Control
        Me.ElvMin.Cursor = Cursors.IBeam
        Me.ElvMin.Location = New System.Drawing.Point(142, 94)
        Me.ElvMin.Margin = New Padding(3, 1, 3, 1)
        Me.ElvMin.MaxLength = 0
        Me.ElvMin.Name = "ElvMin"
        Me.ElvMin.ReadOnly = True
        Me.ElvMin.Size = New System.Drawing.Size(46, 20)
        Me.ElvMin.TextAlign = HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Anchor = AnchorStyles.Right
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(107, 97)
        Me.Label18.Margin = New Padding(1, 0, 1, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 13)
        Me.Label18.Text = "Elev:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1, 4)
        Me.Label12.Margin = New Padding(1, 0, 0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.Text = "Scale:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.Anchor = AnchorStyles.Right
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(130, 4)
        Me.Label22.Margin = New Padding(1, 0, 0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(34, 13)
        Me.Label22.Text = "Base:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(70, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(61, 28)
        Me.Cancel.Text = "Cancel"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.Controls.Add(Me.SurFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.SecFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ExaFrm, 0, 2)
        Me.FrmLyo.Dock = DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.RowStyles.Add(New RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(268, 445)
        '
        'OutFrm
        '
        Me.OutFrm.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.OutFrm.AutoSize = True
        Me.OutFrm.Controls.Add(Me.OutLyo)
        Me.OutFrm.Location = New System.Drawing.Point(3, 339)
        Me.OutFrm.Name = "OutFrm"
        Me.OutFrm.Size = New System.Drawing.Size(262, 63)
        Me.OutFrm.Text = "Output Solid"
        '
        'OutLyo
        '
        Me.OutLyo.AutoSize = True
        Me.OutLyo.ColumnCount = 3
        Me.OutLyo.ColumnStyles.Add(New ColumnStyle())
        Me.OutLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OutLyo.ColumnStyles.Add(New ColumnStyle())
        Me.OutLyo.Controls.Add(Me.OutExt, 0, 1)
        Me.OutLyo.Controls.Add(Me.OutSol, 0, 0)
        Me.OutLyo.Controls.Add(Me.OutFil, 1, 1)
        Me.OutLyo.Controls.Add(Me.OutSel, 2, 1)
        Me.OutLyo.Dock = DockStyle.Fill
        Me.OutLyo.Location = New System.Drawing.Point(3, 16)
        Me.OutLyo.Name = "OutLyo"
        Me.OutLyo.RowCount = 2
        Me.OutLyo.RowStyles.Add(New RowStyle())
        Me.OutLyo.RowStyles.Add(New RowStyle())
        Me.OutLyo.Size = New System.Drawing.Size(256, 44)
        '
        'OutExt
        '
        Me.OutExt.Anchor = AnchorStyles.Left
        Me.OutExt.AutoSize = True
        Me.OutExt.Location = New System.Drawing.Point(3, 23)
        Me.OutExt.Margin = New Padding(3, 0, 3, 0)
        Me.OutExt.Name = "OutExt"
        Me.OutExt.Size = New System.Drawing.Size(41, 17)
        Me.OutExt.Text = "File"
        '
        'OutSol
        '
        Me.OutSol.Anchor = AnchorStyles.Left
        Me.OutSol.AutoSize = True
        Me.OutSol.Location = New System.Drawing.Point(3, 1)
        Me.OutSol.Margin = New Padding(3, 1, 3, 1)
        Me.OutSol.Name = "OutSol"
        Me.OutSol.Size = New System.Drawing.Size(56, 17)
        Me.OutSol.Text = "Object"
        '
        'OutFil
        '
        Me.OutFil.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.OutFil.Location = New System.Drawing.Point(64, 21)
        Me.OutFil.Margin = New Padding(2, 1, 2, 1)
        Me.OutFil.Name = "OutFil"
        Me.OutFil.Size = New System.Drawing.Size(160, 20)
        '
        'OutSel
        '
        Me.OutSel.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.OutSel.AutoSize = True
        Me.OutSel.Location = New System.Drawing.Point(228, 20)
        Me.OutSel.Margin = New Padding(2, 1, 2, 1)
        Me.OutSel.Name = "OutSel"
        Me.OutSel.Size = New System.Drawing.Size(26, 23)
        Me.OutSel.Text = "..."
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(33, 408)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(201, 34)
        '
        'SecFrm
        '
        Me.SecFrm.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.SecFrm.AutoSize = True
        Me.SecFrm.Controls.Add(Me.SecLyo)
        Me.SecFrm.Location = New System.Drawing.Point(3, 143)
        Me.SecFrm.Name = "SecFrm"
        Me.SecFrm.Size = New System.Drawing.Size(262, 143)
        Me.SecFrm.Text = "Secondary Surface"
        '
        'SecLyo
        '
        Me.SecLyo.AutoSize = True
        Me.SecLyo.ColumnCount = 2
        Me.SecLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.SecLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SecLyo.Controls.Add(Me.OptSur, 0, 4)
        Me.SecLyo.Controls.Add(Me.OptElv, 0, 2)
        Me.SecLyo.Controls.Add(Me.OptDep, 0, 0)
        Me.SecLyo.Controls.Add(Me.SecSur, 1, 5)
        Me.SecLyo.Controls.Add(Me.SecElv, 1, 3)
        Me.SecLyo.Controls.Add(Me.SecDep, 1, 1)
        Me.SecLyo.Dock = DockStyle.Fill
        Me.SecLyo.Location = New System.Drawing.Point(3, 16)
        Me.SecLyo.Name = "SecLyo"
        Me.SecLyo.RowCount = 6
        Me.SecLyo.RowStyles.Add(New RowStyle())
        Me.SecLyo.RowStyles.Add(New RowStyle())
        Me.SecLyo.RowStyles.Add(New RowStyle())
        Me.SecLyo.RowStyles.Add(New RowStyle())
        Me.SecLyo.RowStyles.Add(New RowStyle())
        Me.SecLyo.RowStyles.Add(New RowStyle())
        Me.SecLyo.Size = New System.Drawing.Size(256, 124)
        '
        'OptSur
        '
        Me.OptSur.Anchor = AnchorStyles.Left
        Me.OptSur.AutoSize = True
        Me.SecLyo.SetColumnSpan(Me.OptSur, 2)
        Me.OptSur.Location = New System.Drawing.Point(3, 83)
        Me.OptSur.Margin = New Padding(3, 1, 3, 1)
        Me.OptSur.Name = "OptSur"
        Me.OptSur.Size = New System.Drawing.Size(62, 17)
        Me.OptSur.Text = "Surface"
        '
        'OptElv
        '
        Me.OptElv.Anchor = AnchorStyles.Left
        Me.OptElv.AutoSize = True
        Me.SecLyo.SetColumnSpan(Me.OptElv, 2)
        Me.OptElv.Location = New System.Drawing.Point(3, 42)
        Me.OptElv.Margin = New Padding(3, 1, 3, 1)
        Me.OptElv.Name = "OptElv"
        Me.OptElv.Size = New System.Drawing.Size(69, 17)
        Me.OptElv.Text = "Elevation"
        '
        'OptDep
        '
        Me.OptDep.Anchor = AnchorStyles.Left
        Me.OptDep.AutoSize = True
        Me.SecLyo.SetColumnSpan(Me.OptDep, 2)
        Me.OptDep.Location = New System.Drawing.Point(3, 1)
        Me.OptDep.Margin = New Padding(3, 1, 3, 1)
        Me.OptDep.Name = "OptDep"
        Me.OptDep.Size = New System.Drawing.Size(54, 17)
        Me.OptDep.Text = "Depth"
        '
        'SecSur
        '
        Me.SecSur.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.SecSur.DropDownStyle = ComboBoxStyle.DropDownList
        Me.SecSur.FormattingEnabled = True
        Me.SecSur.Location = New System.Drawing.Point(21, 102)
        Me.SecSur.Margin = New Padding(3, 1, 3, 1)
        Me.SecSur.Name = "SecSur"
        Me.SecSur.Size = New System.Drawing.Size(232, 21)
        '
        'SecElv
        '
        Me.SecElv.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.SecElv.DecimalPlaces = 2
        Me.SecElv.Location = New System.Drawing.Point(21, 61)
        Me.SecElv.Margin = New Padding(3, 1, 3, 1)
        Me.SecElv.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.SecElv.Minimum = New Decimal(New Integer() {32000, 0, 0, -2147483648})
        Me.SecElv.Name = "SecElv"
        Me.SecElv.Size = New System.Drawing.Size(232, 20)
        Me.SecElv.TextAlign = HorizontalAlignment.Right
        '
        'SecDep
        '
        Me.SecDep.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.SecDep.DecimalPlaces = 2
        Me.SecDep.Location = New System.Drawing.Point(21, 20)
        Me.SecDep.Margin = New Padding(3, 1, 3, 1)
        Me.SecDep.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.SecDep.Minimum = New Decimal(New Integer() {32000, 0, 0, -2147483648})
        Me.SecDep.Name = "SecDep"
        Me.SecDep.Size = New System.Drawing.Size(232, 20)
        Me.SecDep.TextAlign = HorizontalAlignment.Right
        '
        'ExaFrm
        '
        Me.ExaFrm.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.ExaFrm.AutoSize = True
        Me.ExaFrm.Controls.Add(Me.ExaLyo)
        Me.ExaFrm.Location = New System.Drawing.Point(3, 292)
        Me.ExaFrm.Name = "ExaFrm"
        Me.ExaFrm.Size = New System.Drawing.Size(262, 41)
        Me.ExaFrm.Text = "Exaggeration"
        '
        'ExaLyo
        '
        Me.ExaLyo.AutoSize = True
        Me.ExaLyo.ColumnCount = 4
        Me.ExaLyo.ColumnStyles.Add(New ColumnStyle())
        Me.ExaLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExaLyo.ColumnStyles.Add(New ColumnStyle())
        Me.ExaLyo.ColumnStyles.Add(New ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ExaLyo.Controls.Add(Me.Label12, 0, 0)
        Me.ExaLyo.Controls.Add(Me.Label22, 2, 0)
        Me.ExaLyo.Controls.Add(Me.VerExg, 1, 0)
        Me.ExaLyo.Controls.Add(Me.VerBas, 3, 0)
        Me.ExaLyo.Dock = DockStyle.Fill
        Me.ExaLyo.Location = New System.Drawing.Point(3, 16)
        Me.ExaLyo.Name = "ExaLyo"
        Me.ExaLyo.RowCount = 1
        Me.ExaLyo.RowStyles.Add(New RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExaLyo.RowStyles.Add(New RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ExaLyo.Size = New System.Drawing.Size(256, 22)
        '
        'VerExg
        '
        Me.VerExg.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.VerExg.DecimalPlaces = 2
        Me.VerExg.Location = New System.Drawing.Point(39, 1)
        Me.VerExg.Margin = New Padding(1)
        Me.VerExg.Maximum = New Decimal(New Integer() {9999, 0, 0, 131072})
        Me.VerExg.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.VerExg.Name = "VerExg"
        Me.VerExg.Size = New System.Drawing.Size(89, 20)
        Me.VerExg.TextAlign = HorizontalAlignment.Right
        Me.VerExg.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'VerBas
        '
        Me.VerBas.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.VerBas.DecimalPlaces = 2
        Me.VerBas.Location = New System.Drawing.Point(165, 1)
        Me.VerBas.Margin = New Padding(1)
        Me.VerBas.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.VerBas.Minimum = New Decimal(New Integer() {32000, 0, 0, -2147483648})
        Me.VerBas.Name = "VerBas"
        Me.VerBas.Size = New System.Drawing.Size(90, 20)
        Me.VerBas.TextAlign = HorizontalAlignment.Right
        '
        'SurMakeSolid
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(274, 451)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(290, 490)
        Me.Name = "SurMakeSolid"
        Me.Padding = New Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Create Solid"
        Me.SurFrm.ResumeLayout(False)
        Me.SurFrm.PerformLayout()
        Me.PriLyo.ResumeLayout(False)
        Me.PriLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.OutFrm.ResumeLayout(False)
        Me.OutFrm.PerformLayout()
        Me.OutLyo.ResumeLayout(False)
        Me.OutLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.SecFrm.ResumeLayout(False)
        Me.SecFrm.PerformLayout()
        Me.SecLyo.ResumeLayout(False)
        Me.SecLyo.PerformLayout()
        Me.ExaFrm.ResumeLayout(False)
        Me.ExaFrm.PerformLayout()
        Me.ExaLyo.ResumeLayout(False)
        Me.ExaLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents Accept As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents SurFrm As GroupBox
    Public WithEvents ElvMin As TextBox
    Public WithEvents ElvMax As TextBox
    Public WithEvents Label17 As Label
    Public WithEvents Label18 As Label
    Public WithEvents Cancel As Button
    Public WithEvents Label12 As Label
    Public WithEvents Label22 As Label
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents PriLyo As TableLayoutPanel
    Friend WithEvents SurNam As ListBox
    Public WithEvents SecFrm As GroupBox
    Friend WithEvents SecLyo As TableLayoutPanel
    Public WithEvents ExaFrm As GroupBox
    Friend WithEvents ExaLyo As TableLayoutPanel
    Public WithEvents Label3 As Label
    Public WithEvents SurTyp As TextBox
    Friend WithEvents OptElv As RadioButton
    Friend WithEvents OptDep As RadioButton
    Friend WithEvents OptSur As RadioButton
    Friend WithEvents SecSur As ComboBox
    Friend WithEvents SecElv As NumericUpDown
    Friend WithEvents SecDep As NumericUpDown
    Friend WithEvents VerExg As NumericUpDown
    Friend WithEvents VerBas As NumericUpDown
    Public WithEvents OutFrm As GroupBox
    Friend WithEvents OutLyo As TableLayoutPanel
    Friend WithEvents OutExt As RadioButton
    Friend WithEvents OutSol As RadioButton
    Friend WithEvents OutFil As TextBox
    Friend WithEvents OutSel As Button
End Class
