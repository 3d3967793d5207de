Imports MapWorks
Namespace Global.MapWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrjExcelParse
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
        Me.SysFrm = New System.Windows.Forms.GroupBox()
        Me.SysLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TarSel = New System.Windows.Forms.Button()
        Me.SrcSel = New System.Windows.Forms.Button()
        Me.SrcTxt = New System.Windows.Forms.TextBox()
        Me.TarTxt = New System.Windows.Forms.TextBox()
        Me.SrcLbl = New System.Windows.Forms.Label()
        Me.TarLbl = New System.Windows.Forms.Label()
        Me.SrcDes = New System.Windows.Forms.Label()
        Me.TarDes = New System.Windows.Forms.Label()
        Me.SrcFrm = New System.Windows.Forms.GroupBox()
        Me.SrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SrcNor = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SrcNge = New System.Windows.Forms.Button()
        Me.SrcEas = New System.Windows.Forms.ComboBox()
        Me.SrcEge = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.DatFrm = New System.Windows.Forms.GroupBox()
        Me.DatLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RowBge = New System.Windows.Forms.Button()
        Me.RowBeg = New System.Windows.Forms.TextBox()
        Me.RowEge = New System.Windows.Forms.Button()
        Me.RowEnd = New System.Windows.Forms.TextBox()
        Me.TarFrm = New System.Windows.Forms.GroupBox()
        Me.TarLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TarNor = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TarNge = New System.Windows.Forms.Button()
        Me.TarEas = New System.Windows.Forms.ComboBox()
        Me.TarEge = New System.Windows.Forms.Button()
        Me.SysFrm.SuspendLayout()
        Me.SysLyo.SuspendLayout()
        Me.SrcFrm.SuspendLayout()
        Me.SrcLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.DatFrm.SuspendLayout()
        Me.DatLyo.SuspendLayout()
        Me.TarFrm.SuspendLayout()
        Me.TarLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'SysFrm
        '
        Me.SysFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.SysFrm, 3)
        Me.SysFrm.Controls.Add(Me.SysLyo)
        Me.SysFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysFrm.Location = New System.Drawing.Point(3, 3)
        Me.SysFrm.Name = "SysFrm"
        Me.SysFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.SysFrm.Size = New System.Drawing.Size(576, 74)
        Me.SysFrm.Text = "System Selection"
        '
        'SysLyo
        '
        Me.SysLyo.AutoSize = True
        Me.SysLyo.ColumnCount = 4
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SysLyo.Controls.Add(Me.TarSel, 2, 1)
        Me.SysLyo.Controls.Add(Me.SrcSel, 2, 0)
        Me.SysLyo.Controls.Add(Me.SrcTxt, 1, 0)
        Me.SysLyo.Controls.Add(Me.TarTxt, 1, 1)
        Me.SysLyo.Controls.Add(Me.SrcLbl, 0, 0)
        Me.SysLyo.Controls.Add(Me.TarLbl, 0, 1)
        Me.SysLyo.Controls.Add(Me.SrcDes, 3, 0)
        Me.SysLyo.Controls.Add(Me.TarDes, 3, 1)
        Me.SysLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysLyo.Location = New System.Drawing.Point(6, 16)
        Me.SysLyo.Name = "SysLyo"
        Me.SysLyo.RowCount = 2
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SysLyo.Size = New System.Drawing.Size(564, 52)
        '
        'TarSel
        '
        Me.TarSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TarSel.ImageIndex = 2
        Me.TarSel.Location = New System.Drawing.Point(173, 29)
        Me.TarSel.Name = "TarSel"
        Me.TarSel.Size = New System.Drawing.Size(24, 19)
        Me.TarSel.Text = "..."
        '
        'SrcSel
        '
        Me.SrcSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SrcSel.ImageIndex = 2
        Me.SrcSel.Location = New System.Drawing.Point(173, 3)
        Me.SrcSel.Name = "SrcSel"
        Me.SrcSel.Size = New System.Drawing.Size(24, 19)
        Me.SrcSel.Text = "..."
        '
        'SrcTxt
        '
        Me.SrcTxt.AcceptsReturn = True
        Me.SrcTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcTxt.BackColor = System.Drawing.SystemColors.Window
        Me.SrcTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SrcTxt.Location = New System.Drawing.Point(53, 3)
        Me.SrcTxt.Name = "SrcTxt"
        Me.SrcTxt.Size = New System.Drawing.Size(114, 20)
        Me.SrcTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TarTxt
        '
        Me.TarTxt.AcceptsReturn = True
        Me.TarTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarTxt.BackColor = System.Drawing.SystemColors.Window
        Me.TarTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TarTxt.Location = New System.Drawing.Point(53, 29)
        Me.TarTxt.Name = "TarTxt"
        Me.TarTxt.Size = New System.Drawing.Size(114, 20)
        Me.TarTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SrcLbl
        '
        Me.SrcLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SrcLbl.AutoSize = True
        Me.SrcLbl.Location = New System.Drawing.Point(3, 6)
        Me.SrcLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.SrcLbl.Name = "SrcLbl"
        Me.SrcLbl.Size = New System.Drawing.Size(44, 13)
        Me.SrcLbl.Text = "Source:"
        Me.SrcLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TarLbl
        '
        Me.TarLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TarLbl.AutoSize = True
        Me.TarLbl.Location = New System.Drawing.Point(6, 32)
        Me.TarLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.TarLbl.Name = "TarLbl"
        Me.TarLbl.Size = New System.Drawing.Size(41, 13)
        Me.TarLbl.Text = "Target:"
        Me.TarLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrcDes
        '
        Me.SrcDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SrcDes.Location = New System.Drawing.Point(203, 3)
        Me.SrcDes.Margin = New System.Windows.Forms.Padding(3)
        Me.SrcDes.Name = "SrcDes"
        Me.SrcDes.Size = New System.Drawing.Size(358, 19)
        Me.SrcDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TarDes
        '
        Me.TarDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TarDes.Location = New System.Drawing.Point(203, 29)
        Me.TarDes.Margin = New System.Windows.Forms.Padding(3)
        Me.TarDes.Name = "TarDes"
        Me.TarDes.Size = New System.Drawing.Size(358, 20)
        Me.TarDes.Text = " "
        Me.TarDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SrcFrm
        '
        Me.SrcFrm.Controls.Add(Me.SrcLyo)
        Me.SrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcFrm.Location = New System.Drawing.Point(3, 83)
        Me.SrcFrm.Name = "SrcFrm"
        Me.SrcFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.SrcFrm.Size = New System.Drawing.Size(188, 66)
        Me.SrcFrm.Text = "Source Columns"
        '
        'SrcLyo
        '
        Me.SrcLyo.ColumnCount = 4
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SrcLyo.Controls.Add(Me.SrcNor, 0, 1)
        Me.SrcLyo.Controls.Add(Me.Label1, 2, 0)
        Me.SrcLyo.Controls.Add(Me.Label8, 0, 0)
        Me.SrcLyo.Controls.Add(Me.SrcNge, 1, 1)
        Me.SrcLyo.Controls.Add(Me.SrcEas, 2, 1)
        Me.SrcLyo.Controls.Add(Me.SrcEge, 3, 1)
        Me.SrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcLyo.Location = New System.Drawing.Point(6, 16)
        Me.SrcLyo.Name = "SrcLyo"
        Me.SrcLyo.RowCount = 2
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.SrcLyo.Size = New System.Drawing.Size(176, 44)
        '
        'SrcNor
        '
        Me.SrcNor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcNor.FormattingEnabled = True
        Me.SrcNor.Location = New System.Drawing.Point(3, 18)
        Me.SrcNor.Name = "SrcNor"
        Me.SrcNor.Size = New System.Drawing.Size(56, 21)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(91, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.Text = "Long/East"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(3, 1)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.Text = "Lat/North"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SrcNge
        '
        Me.SrcNge.Location = New System.Drawing.Point(65, 18)
        Me.SrcNge.Name = "SrcNge"
        Me.SrcNge.Size = New System.Drawing.Size(20, 20)
        Me.SrcNge.Text = "E"
        '
        'SrcEas
        '
        Me.SrcEas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcEas.FormattingEnabled = True
        Me.SrcEas.Location = New System.Drawing.Point(91, 18)
        Me.SrcEas.Name = "SrcEas"
        Me.SrcEas.Size = New System.Drawing.Size(56, 21)
        '
        'SrcEge
        '
        Me.SrcEge.Location = New System.Drawing.Point(153, 18)
        Me.SrcEge.Name = "SrcEge"
        Me.SrcEge.Size = New System.Drawing.Size(20, 20)
        Me.SrcEge.Text = "E"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 3
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.DatFrm, 2, 1)
        Me.FrmLyo.Controls.Add(Me.TarFrm, 1, 1)
        Me.FrmLyo.Controls.Add(Me.SysFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.SrcFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(582, 190)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 3)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(181, 155)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(219, 32)
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(149, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(67, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(76, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(67, 26)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(67, 26)
        Me.Accept.Text = "OK"
        '
        'DatFrm
        '
        Me.DatFrm.Controls.Add(Me.DatLyo)
        Me.DatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatFrm.Location = New System.Drawing.Point(391, 83)
        Me.DatFrm.Name = "DatFrm"
        Me.DatFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.DatFrm.Size = New System.Drawing.Size(188, 66)
        Me.DatFrm.Text = "Data Rows"
        '
        'DatLyo
        '
        Me.DatLyo.ColumnCount = 4
        Me.DatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.DatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.DatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.DatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.DatLyo.Controls.Add(Me.Label4, 0, 0)
        Me.DatLyo.Controls.Add(Me.Label5, 2, 0)
        Me.DatLyo.Controls.Add(Me.RowBge, 1, 1)
        Me.DatLyo.Controls.Add(Me.RowBeg, 0, 1)
        Me.DatLyo.Controls.Add(Me.RowEge, 3, 1)
        Me.DatLyo.Controls.Add(Me.RowEnd, 2, 1)
        Me.DatLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatLyo.Location = New System.Drawing.Point(6, 16)
        Me.DatLyo.Name = "DatLyo"
        Me.DatLyo.RowCount = 2
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.DatLyo.Size = New System.Drawing.Size(176, 44)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.Text = "Beginning"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(91, 1)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.Text = "Ending"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RowBge
        '
        Me.RowBge.Location = New System.Drawing.Point(65, 18)
        Me.RowBge.Name = "RowBge"
        Me.RowBge.Size = New System.Drawing.Size(20, 20)
        Me.RowBge.Text = "E"
        '
        'RowBeg
        '
        Me.RowBeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowBeg.Location = New System.Drawing.Point(3, 18)
        Me.RowBeg.Name = "RowBeg"
        Me.RowBeg.Size = New System.Drawing.Size(56, 20)
        '
        'RowEge
        '
        Me.RowEge.Location = New System.Drawing.Point(153, 18)
        Me.RowEge.Name = "RowEge"
        Me.RowEge.Size = New System.Drawing.Size(20, 20)
        Me.RowEge.Text = "E"
        '
        'RowEnd
        '
        Me.RowEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowEnd.Location = New System.Drawing.Point(91, 18)
        Me.RowEnd.Name = "RowEnd"
        Me.RowEnd.Size = New System.Drawing.Size(56, 20)
        '
        'TarFrm
        '
        Me.TarFrm.Controls.Add(Me.TarLyo)
        Me.TarFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarFrm.Location = New System.Drawing.Point(197, 83)
        Me.TarFrm.Name = "TarFrm"
        Me.TarFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.TarFrm.Size = New System.Drawing.Size(188, 66)
        Me.TarFrm.Text = "Target Columns"
        '
        'TarLyo
        '
        Me.TarLyo.ColumnCount = 4
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TarLyo.Controls.Add(Me.TarNor, 0, 1)
        Me.TarLyo.Controls.Add(Me.Label2, 2, 0)
        Me.TarLyo.Controls.Add(Me.Label3, 0, 0)
        Me.TarLyo.Controls.Add(Me.TarNge, 1, 1)
        Me.TarLyo.Controls.Add(Me.TarEas, 2, 1)
        Me.TarLyo.Controls.Add(Me.TarEge, 3, 1)
        Me.TarLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarLyo.Location = New System.Drawing.Point(6, 16)
        Me.TarLyo.Name = "TarLyo"
        Me.TarLyo.RowCount = 2
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TarLyo.Size = New System.Drawing.Size(176, 44)
        '
        'TarNor
        '
        Me.TarNor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarNor.FormattingEnabled = True
        Me.TarNor.Location = New System.Drawing.Point(3, 18)
        Me.TarNor.Name = "TarNor"
        Me.TarNor.Size = New System.Drawing.Size(56, 21)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(91, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.Text = "Long/East"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 1)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.Text = "Lat/North"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TarNge
        '
        Me.TarNge.Location = New System.Drawing.Point(65, 18)
        Me.TarNge.Name = "TarNge"
        Me.TarNge.Size = New System.Drawing.Size(20, 20)
        Me.TarNge.Text = "E"
        '
        'TarEas
        '
        Me.TarEas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarEas.FormattingEnabled = True
        Me.TarEas.Location = New System.Drawing.Point(91, 18)
        Me.TarEas.Name = "TarEas"
        Me.TarEas.Size = New System.Drawing.Size(56, 21)
        '
        'TarEge
        '
        Me.TarEge.Location = New System.Drawing.Point(153, 18)
        Me.TarEge.Name = "TarEge"
        Me.TarEge.Size = New System.Drawing.Size(20, 20)
        Me.TarEge.Text = "E"
        '
        'PrjExcelParse
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(588, 196)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrjExcelParse"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Excel Parse"
        Me.SysFrm.ResumeLayout(False)
        Me.SysFrm.PerformLayout()
        Me.SysLyo.ResumeLayout(False)
        Me.SysLyo.PerformLayout()
        Me.SrcFrm.ResumeLayout(False)
        Me.SrcLyo.ResumeLayout(False)
        Me.SrcLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.DatFrm.ResumeLayout(False)
        Me.DatLyo.ResumeLayout(False)
        Me.DatLyo.PerformLayout()
        Me.TarFrm.ResumeLayout(False)
        Me.TarLyo.ResumeLayout(False)
        Me.TarLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents SysFrm As GroupBox
    Public WithEvents SrcLbl As Label
    Public WithEvents SrcTxt As TextBox
    Public WithEvents SrcSel As Button
    Public WithEvents TarLbl As Label
    Public WithEvents TarTxt As TextBox
    Public WithEvents TarSel As Button
    Public WithEvents SrcDes As Label
    Public WithEvents TarDes As Label
    Friend WithEvents SrcFrm As GroupBox
    Friend WithEvents SrcLyo As TableLayoutPanel
    Public WithEvents Label8 As Label
    Friend WithEvents SrcNge As Button
    Friend WithEvents SrcEas As ComboBox
    Friend WithEvents SrcEge As Button
    Friend WithEvents SrcNor As ComboBox
    Public WithEvents Label1 As Label
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents TarFrm As GroupBox
    Friend WithEvents TarLyo As TableLayoutPanel
    Friend WithEvents TarNor As ComboBox
    Public WithEvents Label2 As Label
    Public WithEvents Label3 As Label
    Friend WithEvents TarNge As Button
    Friend WithEvents TarEas As ComboBox
    Friend WithEvents TarEge As Button
    Friend WithEvents SysLyo As TableLayoutPanel
    Friend WithEvents DatFrm As GroupBox
    Friend WithEvents DatLyo As TableLayoutPanel
    Public WithEvents Label4 As Label
    Public WithEvents Label5 As Label
    Friend WithEvents RowBge As Button
    Friend WithEvents RowBeg As TextBox
    Friend WithEvents RowEge As Button
    Friend WithEvents RowEnd As TextBox
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ShoHlp As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents Accept As Button
End Class
End Namespace
