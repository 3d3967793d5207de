<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurWebElev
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
        Me.ExtFil = New System.Windows.Forms.TextBox()
        Me.OutMes = New System.Windows.Forms.RadioButton()
        Me.Accept = New System.Windows.Forms.Button()
        Me.OutSur = New System.Windows.Forms.RadioButton()
        Me.SurNam = New System.Windows.Forms.TextBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GrdApi = New System.Windows.Forms.TextBox()
        Me.GrdSrv = New System.Windows.Forms.ComboBox()
        Me.GrdLba = New System.Windows.Forms.Label()
        Me.GrdLbs = New System.Windows.Forms.Label()
        Me.GrdLbi = New System.Windows.Forms.Label()
        Me.GrdMth = New System.Windows.Forms.RadioButton()
        Me.GrdInt = New System.Windows.Forms.NumericUpDown()
        Me.TilZom = New System.Windows.Forms.ComboBox()
        Me.TilLbz = New System.Windows.Forms.Label()
        Me.GrdLbr = New System.Windows.Forms.Label()
        Me.GrdPik = New System.Windows.Forms.Button()
        Me.TilLbr = New System.Windows.Forms.Label()
        Me.TilPik = New System.Windows.Forms.Button()
        Me.TilMth = New System.Windows.Forms.RadioButton()
        Me.OutFrm = New System.Windows.Forms.GroupBox()
        Me.OutLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MesLay = New System.Windows.Forms.TextBox()
        Me.OutFil = New System.Windows.Forms.RadioButton()
        Me.OutPts = New System.Windows.Forms.RadioButton()
        Me.PntLay = New System.Windows.Forms.TextBox()
        Me.ExtSel = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.OutFrm.SuspendLayout()
        Me.OutLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExtFil
        '
        Me.ExtFil.AcceptsReturn = True
        Me.ExtFil.BackColor = System.Drawing.SystemColors.Window
        Me.ExtFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ExtFil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtFil.Location = New System.Drawing.Point(71, 74)
        Me.ExtFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExtFil.MaxLength = 0
        Me.ExtFil.Multiline = True
        Me.ExtFil.Name = "ExtFil"
        Me.ExtFil.ReadOnly = True
        Me.ExtFil.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ExtFil.Size = New System.Drawing.Size(181, 100)
        Me.ExtFil.TabIndex = 0
        '
        'OutMes
        '
        Me.OutMes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OutMes.AutoSize = True
        Me.OutMes.Location = New System.Drawing.Point(3, 27)
        Me.OutMes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OutMes.Name = "OutMes"
        Me.OutMes.Size = New System.Drawing.Size(51, 17)
        Me.OutMes.TabIndex = 2
        Me.OutMes.Text = "Mesh"
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(51, 23)
        Me.Accept.TabIndex = 2
        Me.Accept.Text = "OK"
        '
        'OutSur
        '
        Me.OutSur.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OutSur.AutoSize = True
        Me.OutSur.Location = New System.Drawing.Point(3, 3)
        Me.OutSur.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OutSur.Name = "OutSur"
        Me.OutSur.Size = New System.Drawing.Size(62, 17)
        Me.OutSur.TabIndex = 3
        Me.OutSur.Text = "Surface"
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.Location = New System.Drawing.Point(71, 2)
        Me.SurNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(181, 20)
        Me.SurNam.TabIndex = 4
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(303, 405)
        Me.FrmLyo.TabIndex = 0
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.PrmFrm.Size = New System.Drawing.Size(297, 163)
        Me.PrmFrm.TabIndex = 0
        Me.PrmFrm.TabStop = False
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmLyo.ColumnCount = 5
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.Controls.Add(Me.GrdApi, 2, 4)
        Me.PrmLyo.Controls.Add(Me.GrdSrv, 2, 3)
        Me.PrmLyo.Controls.Add(Me.GrdLba, 1, 4)
        Me.PrmLyo.Controls.Add(Me.GrdLbs, 1, 3)
        Me.PrmLyo.Controls.Add(Me.GrdLbi, 1, 5)
        Me.PrmLyo.Controls.Add(Me.GrdMth, 0, 2)
        Me.PrmLyo.Controls.Add(Me.GrdInt, 2, 5)
        Me.PrmLyo.Controls.Add(Me.TilZom, 2, 1)
        Me.PrmLyo.Controls.Add(Me.TilLbz, 1, 1)
        Me.PrmLyo.Controls.Add(Me.GrdLbr, 3, 5)
        Me.PrmLyo.Controls.Add(Me.GrdPik, 4, 5)
        Me.PrmLyo.Controls.Add(Me.TilLbr, 3, 1)
        Me.PrmLyo.Controls.Add(Me.TilPik, 4, 1)
        Me.PrmLyo.Controls.Add(Me.TilMth, 0, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 6
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(285, 144)
        Me.PrmLyo.TabIndex = 0
        '
        'GrdApi
        '
        Me.GrdApi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.GrdApi, 3)
        Me.GrdApi.Location = New System.Drawing.Point(70, 98)
        Me.GrdApi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrdApi.Name = "GrdApi"
        Me.GrdApi.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.GrdApi.Size = New System.Drawing.Size(212, 20)
        Me.GrdApi.TabIndex = 0
        '
        'GrdSrv
        '
        Me.GrdSrv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdSrv.BackColor = System.Drawing.SystemColors.Window
        Me.PrmLyo.SetColumnSpan(Me.GrdSrv, 3)
        Me.GrdSrv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrdSrv.Location = New System.Drawing.Point(70, 74)
        Me.GrdSrv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrdSrv.Name = "GrdSrv"
        Me.GrdSrv.Size = New System.Drawing.Size(212, 21)
        Me.GrdSrv.TabIndex = 1
        '
        'GrdLba
        '
        Me.GrdLba.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrdLba.AutoSize = True
        Me.GrdLba.Location = New System.Drawing.Point(21, 101)
        Me.GrdLba.Name = "GrdLba"
        Me.GrdLba.Size = New System.Drawing.Size(43, 13)
        Me.GrdLba.TabIndex = 2
        Me.GrdLba.Text = "ApiKey:"
        Me.GrdLba.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdLbs
        '
        Me.GrdLbs.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrdLbs.AutoSize = True
        Me.GrdLbs.Location = New System.Drawing.Point(23, 77)
        Me.GrdLbs.Name = "GrdLbs"
        Me.GrdLbs.Size = New System.Drawing.Size(41, 13)
        Me.GrdLbs.TabIndex = 3
        Me.GrdLbs.Text = "Server:"
        Me.GrdLbs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdLbi
        '
        Me.GrdLbi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrdLbi.AutoSize = True
        Me.GrdLbi.Location = New System.Drawing.Point(19, 125)
        Me.GrdLbi.Name = "GrdLbi"
        Me.GrdLbi.Size = New System.Drawing.Size(45, 13)
        Me.GrdLbi.TabIndex = 4
        Me.GrdLbi.Text = "Interval:"
        Me.GrdLbi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdMth
        '
        Me.GrdMth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GrdMth.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.GrdMth, 3)
        Me.GrdMth.Location = New System.Drawing.Point(3, 51)
        Me.GrdMth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrdMth.Name = "GrdMth"
        Me.GrdMth.Size = New System.Drawing.Size(73, 17)
        Me.GrdMth.TabIndex = 5
        Me.GrdMth.Text = "Ortho Grid"
        '
        'GrdInt
        '
        Me.GrdInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdInt.AutoSize = True
        Me.GrdInt.DecimalPlaces = 1
        Me.GrdInt.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.GrdInt.Location = New System.Drawing.Point(70, 122)
        Me.GrdInt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrdInt.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.GrdInt.Minimum = New Decimal(New Integer() {10, 0, 0, 65536})
        Me.GrdInt.Name = "GrdInt"
        Me.GrdInt.Size = New System.Drawing.Size(77, 20)
        Me.GrdInt.TabIndex = 6
        Me.GrdInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrdInt.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'TilZom
        '
        Me.TilZom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TilZom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TilZom.FormattingEnabled = True
        Me.TilZom.Items.AddRange(New Object() {"10", "11", "12", "13", "14", "15"})
        Me.TilZom.Location = New System.Drawing.Point(70, 26)
        Me.TilZom.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TilZom.Name = "TilZom"
        Me.TilZom.Size = New System.Drawing.Size(77, 21)
        Me.TilZom.TabIndex = 7
        '
        'TilLbz
        '
        Me.TilLbz.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TilLbz.AutoSize = True
        Me.TilLbz.Location = New System.Drawing.Point(27, 29)
        Me.TilLbz.Name = "TilLbz"
        Me.TilLbz.Size = New System.Drawing.Size(37, 13)
        Me.TilLbz.TabIndex = 8
        Me.TilLbz.Text = "Zoom:"
        Me.TilLbz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdLbr
        '
        Me.GrdLbr.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrdLbr.AutoSize = True
        Me.GrdLbr.Location = New System.Drawing.Point(153, 125)
        Me.GrdLbr.Name = "GrdLbr"
        Me.GrdLbr.Size = New System.Drawing.Size(46, 13)
        Me.GrdLbr.TabIndex = 9
        Me.GrdLbr.Text = "Bounds:"
        Me.GrdLbr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdPik
        '
        Me.GrdPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdPik.AutoSize = True
        Me.GrdPik.Location = New System.Drawing.Point(205, 122)
        Me.GrdPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrdPik.Name = "GrdPik"
        Me.GrdPik.Size = New System.Drawing.Size(77, 20)
        Me.GrdPik.TabIndex = 10
        Me.GrdPik.Text = "< Pick"
        '
        'TilLbr
        '
        Me.TilLbr.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TilLbr.AutoSize = True
        Me.TilLbr.Location = New System.Drawing.Point(153, 29)
        Me.TilLbr.Name = "TilLbr"
        Me.TilLbr.Size = New System.Drawing.Size(46, 13)
        Me.TilLbr.TabIndex = 11
        Me.TilLbr.Text = "Bounds:"
        Me.TilLbr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TilPik
        '
        Me.TilPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TilPik.AutoSize = True
        Me.TilPik.Location = New System.Drawing.Point(205, 25)
        Me.TilPik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TilPik.Name = "TilPik"
        Me.TilPik.Size = New System.Drawing.Size(77, 22)
        Me.TilPik.TabIndex = 12
        Me.TilPik.Text = "< Pick"
        '
        'TilMth
        '
        Me.TilMth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TilMth.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.TilMth, 3)
        Me.TilMth.Location = New System.Drawing.Point(3, 3)
        Me.TilMth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TilMth.Name = "TilMth"
        Me.TilMth.Size = New System.Drawing.Size(64, 17)
        Me.TilMth.TabIndex = 13
        Me.TilMth.Text = "Tile Grid"
        '
        'OutFrm
        '
        Me.OutFrm.AutoSize = True
        Me.OutFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OutFrm.Controls.Add(Me.OutLyo)
        Me.OutFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutFrm.Location = New System.Drawing.Point(3, 172)
        Me.OutFrm.Name = "OutFrm"
        Me.OutFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.OutFrm.Size = New System.Drawing.Size(297, 195)
        Me.OutFrm.TabIndex = 1
        Me.OutFrm.TabStop = False
        Me.OutFrm.Text = "Output"
        '
        'OutLyo
        '
        Me.OutLyo.AutoSize = True
        Me.OutLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OutLyo.ColumnCount = 3
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.Controls.Add(Me.ExtFil, 1, 3)
        Me.OutLyo.Controls.Add(Me.MesLay, 1, 1)
        Me.OutLyo.Controls.Add(Me.OutMes, 0, 1)
        Me.OutLyo.Controls.Add(Me.OutSur, 0, 0)
        Me.OutLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.OutLyo.Controls.Add(Me.OutFil, 0, 3)
        Me.OutLyo.Controls.Add(Me.OutPts, 0, 2)
        Me.OutLyo.Controls.Add(Me.PntLay, 1, 2)
        Me.OutLyo.Controls.Add(Me.ExtSel, 2, 3)
        Me.OutLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutLyo.Location = New System.Drawing.Point(6, 16)
        Me.OutLyo.Name = "OutLyo"
        Me.OutLyo.RowCount = 4
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.Size = New System.Drawing.Size(285, 176)
        Me.OutLyo.TabIndex = 0
        '
        'MesLay
        '
        Me.MesLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MesLay.Location = New System.Drawing.Point(71, 26)
        Me.MesLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MesLay.Name = "MesLay"
        Me.MesLay.Size = New System.Drawing.Size(181, 20)
        Me.MesLay.TabIndex = 1
        '
        'OutFil
        '
        Me.OutFil.AutoSize = True
        Me.OutFil.Location = New System.Drawing.Point(3, 74)
        Me.OutFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OutFil.Name = "OutFil"
        Me.OutFil.Size = New System.Drawing.Size(41, 17)
        Me.OutFil.TabIndex = 5
        Me.OutFil.Text = "File"
        '
        'OutPts
        '
        Me.OutPts.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OutPts.AutoSize = True
        Me.OutPts.Location = New System.Drawing.Point(3, 51)
        Me.OutPts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OutPts.Name = "OutPts"
        Me.OutPts.Size = New System.Drawing.Size(54, 17)
        Me.OutPts.TabIndex = 6
        Me.OutPts.Text = "Points"
        '
        'PntLay
        '
        Me.PntLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntLay.Location = New System.Drawing.Point(71, 50)
        Me.PntLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntLay.Name = "PntLay"
        Me.PntLay.Size = New System.Drawing.Size(181, 20)
        Me.PntLay.TabIndex = 7
        '
        'ExtSel
        '
        Me.ExtSel.Location = New System.Drawing.Point(258, 75)
        Me.ExtSel.Name = "ExtSel"
        Me.ExtSel.Size = New System.Drawing.Size(24, 21)
        Me.ExtSel.TabIndex = 8
        Me.ExtSel.Text = "..."
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(66, 373)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(171, 29)
        Me.BtnLyo.TabIndex = 2
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(117, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(51, 23)
        Me.ShoHlp.TabIndex = 0
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(60, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(51, 23)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Cancel"
        '
        'SurWebElev
        '
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(309, 411)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurWebElev"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Web Elevations"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.OutFrm.ResumeLayout(False)
        Me.OutFrm.PerformLayout()
        Me.OutLyo.ResumeLayout(False)
        Me.OutLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents ExtFil As TextBox
    Public WithEvents OutMes As RadioButton
    Friend WithEvents Accept As Button
    Public WithEvents OutSur As RadioButton
    Friend WithEvents SurNam As TextBox
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents GrdApi As TextBox
    Public WithEvents GrdSrv As ComboBox
    Friend WithEvents GrdLba As Label
    Friend WithEvents GrdLbs As Label
    Friend WithEvents GrdLbi As Label
    Friend WithEvents GrdMth As RadioButton
    Friend WithEvents GrdInt As NumericUpDown
    Friend WithEvents TilZom As ComboBox
    Friend WithEvents TilLbz As Label
    Friend WithEvents GrdLbr As Label
    Public WithEvents GrdPik As Button
    Friend WithEvents TilLbr As Label
    Public WithEvents TilPik As Button
    Friend WithEvents TilMth As RadioButton
    Friend WithEvents OutFrm As GroupBox
    Friend WithEvents OutLyo As TableLayoutPanel
    Friend WithEvents MesLay As TextBox
    Public WithEvents OutFil As RadioButton
    Public WithEvents OutPts As RadioButton
    Friend WithEvents PntLay As TextBox
    Public WithEvents ExtSel As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ShoHlp As Button
    Friend WithEvents Cancel As Button
End Class
