<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntFileText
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
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Process = New System.Windows.Forms.Button()
        Me.Open = New System.Windows.Forms.Button()
        Me.Save = New System.Windows.Forms.Button()
        Me.RawTxt = New System.Windows.Forms.TextBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.RulTop = New System.Windows.Forms.Label()
        Me.VueFrm = New System.Windows.Forms.GroupBox()
        Me.VueLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.RulBot = New System.Windows.Forms.Label()
        Me.RulBar = New System.Windows.Forms.Label()
        Me.FldOth = New System.Windows.Forms.TextBox()
        Me.PntWid = New System.Windows.Forms.TextBox()
        Me.OthFrm = New System.Windows.Forms.GroupBox()
        Me.OthLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.HdrIgn = New System.Windows.Forms.ComboBox()
        Me.HdrLbl = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FldFrm = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DesWid = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DesBeg = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ElvBeg = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.EasBeg = New System.Windows.Forms.TextBox()
        Me.NorBeg = New System.Windows.Forms.TextBox()
        Me.PntBeg = New System.Windows.Forms.TextBox()
        Me.DesFld = New System.Windows.Forms.TextBox()
        Me.ElvFld = New System.Windows.Forms.TextBox()
        Me.EasFld = New System.Windows.Forms.TextBox()
        Me.NorFld = New System.Windows.Forms.TextBox()
        Me.PntFld = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ElvWid = New System.Windows.Forms.TextBox()
        Me.EasWid = New System.Windows.Forms.TextBox()
        Me.NorWid = New System.Windows.Forms.TextBox()
        Me.TypOth = New System.Windows.Forms.RadioButton()
        Me.TypTab = New System.Windows.Forms.RadioButton()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.ColPnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypSpc = New System.Windows.Forms.RadioButton()
        Me.TypCom = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PriSel = New System.Windows.Forms.Button()
        Me.PriFil = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TopLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlFrm = New System.Windows.Forms.GroupBox()
        Me.CtlLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.VueFrm.SuspendLayout()
        Me.VueLyo.SuspendLayout()
        Me.OthFrm.SuspendLayout()
        Me.OthLyo.SuspendLayout()
        Me.FldFrm.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.TopLyo.SuspendLayout()
        Me.CtlFrm.SuspendLayout()
        Me.CtlLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Process
        '
        Me.Process.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Process.AutoSize = True
        Me.Process.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Process.Location = New System.Drawing.Point(3, 32)
        Me.Process.Name = "Process"
        Me.Process.Size = New System.Drawing.Size(55, 23)
        Me.Process.Text = "Process"
        '
        'Open
        '
        Me.Open.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Open.AutoSize = True
        Me.Open.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Open.Location = New System.Drawing.Point(3, 3)
        Me.Open.Name = "Open"
        Me.Open.Size = New System.Drawing.Size(55, 23)
        Me.Open.Text = "Load"
        '
        'Save
        '
        Me.Save.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Save.AutoSize = True
        Me.Save.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Save.Location = New System.Drawing.Point(64, 3)
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(55, 23)
        Me.Save.Text = "Save"
        '
        'RawTxt
        '
        Me.RawTxt.AcceptsReturn = True
        Me.RawTxt.BackColor = System.Drawing.SystemColors.Window
        Me.RawTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RawTxt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RawTxt.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RawTxt.Location = New System.Drawing.Point(3, 31)
        Me.RawTxt.MaxLength = 0
        Me.RawTxt.Multiline = True
        Me.RawTxt.Name = "RawTxt"
        Me.RawTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RawTxt.Size = New System.Drawing.Size(779, 141)
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.Location = New System.Drawing.Point(64, 32)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(55, 23)
        Me.ShoHlp.Text = "Help"
        '
        'RulTop
        '
        Me.RulTop.AutoSize = True
        Me.RulTop.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulTop.Location = New System.Drawing.Point(3, 0)
        Me.RulTop.Name = "RulTop"
        Me.RulTop.Size = New System.Drawing.Size(707, 14)
        Me.RulTop.Text = "         1         2         3         4         5         6         7         8         9       " & _
            "  0"
        '
        'VueFrm
        '
        Me.FrmLyo.SetColumnSpan(Me.VueFrm, 2)
        Me.VueFrm.Controls.Add(Me.VueLyo)
        Me.VueFrm.Controls.Add(Me.RulBar)
        Me.VueFrm.Location = New System.Drawing.Point(3, 92)
        Me.VueFrm.Name = "VueFrm"
        Me.VueFrm.Size = New System.Drawing.Size(791, 194)
        Me.VueFrm.Text = "Raw File Contents"
        '
        'VueLyo
        '
        Me.VueLyo.ColumnCount = 1
        Me.VueLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.VueLyo.Controls.Add(Me.RulTop, 0, 0)
        Me.VueLyo.Controls.Add(Me.RawTxt, 0, 2)
        Me.VueLyo.Controls.Add(Me.RulBot, 0, 1)
        Me.VueLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VueLyo.Location = New System.Drawing.Point(3, 16)
        Me.VueLyo.Name = "VueLyo"
        Me.VueLyo.RowCount = 3
        Me.VueLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.VueLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.VueLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.VueLyo.Size = New System.Drawing.Size(785, 175)
        '
        'RulBot
        '
        Me.RulBot.AutoSize = True
        Me.RulBot.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulBot.Location = New System.Drawing.Point(3, 14)
        Me.RulBot.Name = "RulBot"
        Me.RulBot.Size = New System.Drawing.Size(777, 14)
        Me.RulBot.Text = "12345678901234567890123456789012345678901234567890123456789012345678901234567890" & _
            "123456789012345678901234567890"
        '
        'RulBar
        '
        Me.RulBar.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulBar.Location = New System.Drawing.Point(10, 171)
        Me.RulBar.Name = "RulBar"
        Me.RulBar.Size = New System.Drawing.Size(888, 16)
        '
        'FldOth
        '
        Me.FldOth.AcceptsReturn = True
        Me.FldOth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FldOth.BackColor = System.Drawing.SystemColors.Window
        Me.FldOth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FldOth.Location = New System.Drawing.Point(297, 33)
        Me.FldOth.MaxLength = 0
        Me.FldOth.Name = "FldOth"
        Me.FldOth.Size = New System.Drawing.Size(280, 20)
        '
        'PntWid
        '
        Me.PntWid.AcceptsReturn = True
        Me.PntWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntWid.BackColor = System.Drawing.SystemColors.Window
        Me.PntWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntWid.Location = New System.Drawing.Point(158, 16)
        Me.PntWid.MaxLength = 0
        Me.PntWid.Name = "PntWid"
        Me.PntWid.Size = New System.Drawing.Size(37, 20)
        '
        'OthFrm
        '
        Me.OthFrm.Controls.Add(Me.OthLyo)
        Me.OthFrm.Location = New System.Drawing.Point(3, 466)
        Me.OthFrm.Name = "OthFrm"
        Me.OthFrm.Size = New System.Drawing.Size(204, 48)
        Me.OthFrm.Text = "Other Settings"
        '
        'OthLyo
        '
        Me.OthLyo.ColumnCount = 2
        Me.OthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OthLyo.Controls.Add(Me.HdrIgn, 1, 0)
        Me.OthLyo.Controls.Add(Me.HdrLbl, 0, 0)
        Me.OthLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OthLyo.Location = New System.Drawing.Point(3, 16)
        Me.OthLyo.Name = "OthLyo"
        Me.OthLyo.RowCount = 1
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OthLyo.Size = New System.Drawing.Size(198, 29)
        '
        'HdrIgn
        '
        Me.HdrIgn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HdrIgn.BackColor = System.Drawing.SystemColors.Window
        Me.HdrIgn.Location = New System.Drawing.Point(112, 4)
        Me.HdrIgn.Name = "HdrIgn"
        Me.HdrIgn.Size = New System.Drawing.Size(83, 21)
        Me.HdrIgn.Text = "0"
        '
        'HdrLbl
        '
        Me.HdrLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HdrLbl.AutoSize = True
        Me.HdrLbl.Location = New System.Drawing.Point(3, 8)
        Me.HdrLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.HdrLbl.Name = "HdrLbl"
        Me.HdrLbl.Size = New System.Drawing.Size(106, 13)
        Me.HdrLbl.Text = "Ignore Header Lines:"
        Me.HdrLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(159, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.Text = "Width"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FldFrm
        '
        Me.FldFrm.Controls.Add(Me.TableLayoutPanel1)
        Me.FldFrm.Location = New System.Drawing.Point(3, 296)
        Me.FldFrm.Name = "FldFrm"
        Me.FldFrm.Size = New System.Drawing.Size(204, 164)
        Me.FldFrm.Text = "Field Positions"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.DesWid, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DesBeg, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ElvBeg, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.EasBeg, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.NorBeg, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PntBeg, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DesFld, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ElvFld, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.EasFld, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.NorFld, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PntFld, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PntWid, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ElvWid, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.EasWid, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.NorWid, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(198, 145)
        '
        'DesWid
        '
        Me.DesWid.AcceptsReturn = True
        Me.DesWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesWid.BackColor = System.Drawing.SystemColors.Window
        Me.DesWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesWid.Location = New System.Drawing.Point(158, 121)
        Me.DesWid.MaxLength = 0
        Me.DesWid.Name = "DesWid"
        Me.DesWid.Size = New System.Drawing.Size(37, 20)
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(32, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.Text = "Point:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 124)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.Text = "Description:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.Text = "Northing:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DesBeg
        '
        Me.DesBeg.AcceptsReturn = True
        Me.DesBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesBeg.BackColor = System.Drawing.SystemColors.Window
        Me.DesBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesBeg.Location = New System.Drawing.Point(115, 121)
        Me.DesBeg.MaxLength = 0
        Me.DesBeg.Name = "DesBeg"
        Me.DesBeg.Size = New System.Drawing.Size(37, 20)
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.Text = "Easting:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ElvBeg
        '
        Me.ElvBeg.AcceptsReturn = True
        Me.ElvBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvBeg.BackColor = System.Drawing.SystemColors.Window
        Me.ElvBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvBeg.Location = New System.Drawing.Point(115, 94)
        Me.ElvBeg.MaxLength = 0
        Me.ElvBeg.Name = "ElvBeg"
        Me.ElvBeg.Size = New System.Drawing.Size(37, 20)
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 97)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.Text = "Elevation:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EasBeg
        '
        Me.EasBeg.AcceptsReturn = True
        Me.EasBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasBeg.BackColor = System.Drawing.SystemColors.Window
        Me.EasBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasBeg.Location = New System.Drawing.Point(115, 68)
        Me.EasBeg.MaxLength = 0
        Me.EasBeg.Name = "EasBeg"
        Me.EasBeg.Size = New System.Drawing.Size(37, 20)
        '
        'NorBeg
        '
        Me.NorBeg.AcceptsReturn = True
        Me.NorBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorBeg.BackColor = System.Drawing.SystemColors.Window
        Me.NorBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorBeg.Location = New System.Drawing.Point(115, 42)
        Me.NorBeg.MaxLength = 0
        Me.NorBeg.Name = "NorBeg"
        Me.NorBeg.Size = New System.Drawing.Size(37, 20)
        '
        'PntBeg
        '
        Me.PntBeg.AcceptsReturn = True
        Me.PntBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntBeg.BackColor = System.Drawing.SystemColors.Window
        Me.PntBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntBeg.Location = New System.Drawing.Point(115, 16)
        Me.PntBeg.MaxLength = 0
        Me.PntBeg.Name = "PntBeg"
        Me.PntBeg.Size = New System.Drawing.Size(37, 20)
        '
        'DesFld
        '
        Me.DesFld.AcceptsReturn = True
        Me.DesFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesFld.BackColor = System.Drawing.SystemColors.Window
        Me.DesFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesFld.Location = New System.Drawing.Point(72, 121)
        Me.DesFld.MaxLength = 0
        Me.DesFld.Name = "DesFld"
        Me.DesFld.Size = New System.Drawing.Size(37, 20)
        '
        'ElvFld
        '
        Me.ElvFld.AcceptsReturn = True
        Me.ElvFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvFld.BackColor = System.Drawing.SystemColors.Window
        Me.ElvFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvFld.Location = New System.Drawing.Point(72, 94)
        Me.ElvFld.MaxLength = 0
        Me.ElvFld.Name = "ElvFld"
        Me.ElvFld.Size = New System.Drawing.Size(37, 20)
        '
        'EasFld
        '
        Me.EasFld.AcceptsReturn = True
        Me.EasFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasFld.BackColor = System.Drawing.SystemColors.Window
        Me.EasFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasFld.Location = New System.Drawing.Point(72, 68)
        Me.EasFld.MaxLength = 0
        Me.EasFld.Name = "EasFld"
        Me.EasFld.Size = New System.Drawing.Size(37, 20)
        '
        'NorFld
        '
        Me.NorFld.AcceptsReturn = True
        Me.NorFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorFld.BackColor = System.Drawing.SystemColors.Window
        Me.NorFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorFld.Location = New System.Drawing.Point(72, 42)
        Me.NorFld.MaxLength = 0
        Me.NorFld.Name = "NorFld"
        Me.NorFld.Size = New System.Drawing.Size(37, 20)
        '
        'PntFld
        '
        Me.PntFld.AcceptsReturn = True
        Me.PntFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntFld.BackColor = System.Drawing.SystemColors.Window
        Me.PntFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntFld.Location = New System.Drawing.Point(72, 16)
        Me.PntFld.MaxLength = 0
        Me.PntFld.Name = "PntFld"
        Me.PntFld.Size = New System.Drawing.Size(37, 20)
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(76, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 13)
        Me.Label13.Text = "Field"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(116, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.Text = "Begin"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ElvWid
        '
        Me.ElvWid.AcceptsReturn = True
        Me.ElvWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvWid.BackColor = System.Drawing.SystemColors.Window
        Me.ElvWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvWid.Location = New System.Drawing.Point(158, 94)
        Me.ElvWid.MaxLength = 0
        Me.ElvWid.Name = "ElvWid"
        Me.ElvWid.Size = New System.Drawing.Size(37, 20)
        '
        'EasWid
        '
        Me.EasWid.AcceptsReturn = True
        Me.EasWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasWid.BackColor = System.Drawing.SystemColors.Window
        Me.EasWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasWid.Location = New System.Drawing.Point(158, 68)
        Me.EasWid.MaxLength = 0
        Me.EasWid.Name = "EasWid"
        Me.EasWid.Size = New System.Drawing.Size(37, 20)
        '
        'NorWid
        '
        Me.NorWid.AcceptsReturn = True
        Me.NorWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorWid.BackColor = System.Drawing.SystemColors.Window
        Me.NorWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorWid.Location = New System.Drawing.Point(158, 42)
        Me.NorWid.MaxLength = 0
        Me.NorWid.Name = "NorWid"
        Me.NorWid.Size = New System.Drawing.Size(37, 20)
        '
        'TypOth
        '
        Me.TypOth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TypOth.AutoSize = True
        Me.TypOth.Location = New System.Drawing.Point(237, 35)
        Me.TypOth.Name = "TypOth"
        Me.TypOth.Size = New System.Drawing.Size(54, 17)
        Me.TypOth.Text = "Other:"
        '
        'TypTab
        '
        Me.TypTab.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TypTab.AutoSize = True
        Me.TypTab.Location = New System.Drawing.Point(187, 35)
        Me.TypTab.Name = "TypTab"
        Me.TypTab.Size = New System.Drawing.Size(44, 17)
        Me.TypTab.Text = "Tab"
        '
        'ResFrm
        '
        Me.ResFrm.Controls.Add(Me.ResGrd)
        Me.ResFrm.Location = New System.Drawing.Point(213, 296)
        Me.ResFrm.Name = "ResFrm"
        Me.FrmLyo.SetRowSpan(Me.ResFrm, 2)
        Me.ResFrm.Size = New System.Drawing.Size(581, 216)
        Me.ResFrm.Text = "Results"
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AllowUserToResizeRows = False
        Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPnt, Me.ColNor, Me.ColEas, Me.ColElv, Me.ColDes})
        Me.ResGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ResGrd.Location = New System.Drawing.Point(9, 18)
        Me.ResGrd.MultiSelect = False
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.RowHeadersWidth = 28
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New System.Drawing.Size(675, 187)
        '
        'ColPnt
        '
        Me.ColPnt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColPnt.DefaultCellStyle = DataGridViewCellStyle17
        Me.ColPnt.HeaderText = "Point"
        Me.ColPnt.Name = "ColPnt"
        Me.ColPnt.ReadOnly = True
        Me.ColPnt.Width = 56
        '
        'ColNor
        '
        Me.ColNor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColNor.DefaultCellStyle = DataGridViewCellStyle18
        Me.ColNor.HeaderText = "Northing"
        Me.ColNor.Name = "ColNor"
        Me.ColNor.ReadOnly = True
        Me.ColNor.Width = 72
        '
        'ColEas
        '
        Me.ColEas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColEas.DefaultCellStyle = DataGridViewCellStyle19
        Me.ColEas.HeaderText = "Easting"
        Me.ColEas.Name = "ColEas"
        Me.ColEas.ReadOnly = True
        Me.ColEas.Width = 67
        '
        'ColElv
        '
        Me.ColElv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColElv.DefaultCellStyle = DataGridViewCellStyle20
        Me.ColElv.HeaderText = "Elevation"
        Me.ColElv.Name = "ColElv"
        Me.ColElv.ReadOnly = True
        Me.ColElv.Width = 76
        '
        'ColDes
        '
        Me.ColDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColDes.HeaderText = "Description"
        Me.ColDes.Name = "ColDes"
        Me.ColDes.ReadOnly = True
        '
        'TypSpc
        '
        Me.TypSpc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TypSpc.AutoSize = True
        Me.TypSpc.Checked = True
        Me.TypSpc.Location = New System.Drawing.Point(59, 35)
        Me.TypSpc.Name = "TypSpc"
        Me.TypSpc.Size = New System.Drawing.Size(56, 17)
        Me.TypSpc.Text = "Space"
        '
        'TypCom
        '
        Me.TypCom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TypCom.AutoSize = True
        Me.TypCom.Location = New System.Drawing.Point(121, 35)
        Me.TypCom.Name = "TypCom"
        Me.TypCom.Size = New System.Drawing.Size(60, 17)
        Me.TypCom.Text = "Comma"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.Text = "Delimiter:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.TopLyo.SetRowSpan(Me.PrmFrm, 2)
        Me.PrmFrm.Size = New System.Drawing.Size(651, 77)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmLyo.ColumnCount = 7
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.Label12, 0, 1)
        Me.PrmLyo.Controls.Add(Me.PriSel, 6, 0)
        Me.PrmLyo.Controls.Add(Me.PriFil, 1, 0)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.TypSpc, 1, 1)
        Me.PrmLyo.Controls.Add(Me.FldOth, 5, 1)
        Me.PrmLyo.Controls.Add(Me.TypOth, 4, 1)
        Me.PrmLyo.Controls.Add(Me.TypTab, 3, 1)
        Me.PrmLyo.Controls.Add(Me.TypCom, 2, 1)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 2
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(645, 58)
        '
        'PriSel
        '
        Me.PriSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PriSel.AutoSize = True
        Me.PriSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PriSel.Location = New System.Drawing.Point(583, 3)
        Me.PriSel.Name = "PriSel"
        Me.PriSel.Size = New System.Drawing.Size(59, 23)
        Me.PriSel.Text = "Select ..."
        '
        'PriFil
        '
        Me.PriFil.AcceptsReturn = True
        Me.PriFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PriFil.BackColor = System.Drawing.SystemColors.Window
        Me.PrmLyo.SetColumnSpan(Me.PriFil, 5)
        Me.PriFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PriFil.Location = New System.Drawing.Point(59, 4)
        Me.PriFil.MaxLength = 0
        Me.PriFil.Name = "PriFil"
        Me.PriFil.Size = New System.Drawing.Size(518, 20)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.Text = "Text File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.TopLyo, 0, 0)
        Me.FrmLyo.Controls.Add(Me.OthFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.FldFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.VueFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ResFrm, 1, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(797, 517)
        '
        'TopLyo
        '
        Me.TopLyo.AutoSize = True
        Me.TopLyo.ColumnCount = 2
        Me.FrmLyo.SetColumnSpan(Me.TopLyo, 2)
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TopLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.TopLyo.Controls.Add(Me.CtlFrm, 1, 0)
        Me.TopLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLyo.Location = New System.Drawing.Point(3, 3)
        Me.TopLyo.Name = "TopLyo"
        Me.TopLyo.RowCount = 2
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TopLyo.Size = New System.Drawing.Size(791, 83)
        '
        'CtlFrm
        '
        Me.CtlFrm.AutoSize = True
        Me.CtlFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlFrm.Controls.Add(Me.CtlLyo)
        Me.CtlFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlFrm.Location = New System.Drawing.Point(660, 3)
        Me.CtlFrm.Name = "CtlFrm"
        Me.TopLyo.SetRowSpan(Me.CtlFrm, 2)
        Me.CtlFrm.Size = New System.Drawing.Size(128, 77)
        Me.CtlFrm.Text = "Control"
        '
        'CtlLyo
        '
        Me.CtlLyo.AutoSize = True
        Me.CtlLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlLyo.ColumnCount = 2
        Me.CtlLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CtlLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CtlLyo.Controls.Add(Me.Save, 1, 0)
        Me.CtlLyo.Controls.Add(Me.ShoHlp, 1, 1)
        Me.CtlLyo.Controls.Add(Me.Open, 0, 0)
        Me.CtlLyo.Controls.Add(Me.Process, 0, 1)
        Me.CtlLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlLyo.Location = New System.Drawing.Point(3, 16)
        Me.CtlLyo.Name = "CtlLyo"
        Me.CtlLyo.RowCount = 2
        Me.CtlLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CtlLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CtlLyo.Size = New System.Drawing.Size(122, 58)
        '
        'PntFileText
        '
        Me.ClientSize = New System.Drawing.Size(797, 517)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PntFileText"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text File Convert"
        Me.VueFrm.ResumeLayout(False)
        Me.VueLyo.ResumeLayout(False)
        Me.VueLyo.PerformLayout()
        Me.OthFrm.ResumeLayout(False)
        Me.OthLyo.ResumeLayout(False)
        Me.OthLyo.PerformLayout()
        Me.FldFrm.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.TopLyo.ResumeLayout(False)
        Me.TopLyo.PerformLayout()
        Me.CtlFrm.ResumeLayout(False)
        Me.CtlFrm.PerformLayout()
        Me.CtlLyo.ResumeLayout(False)
        Me.CtlLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Process As Button
    Public WithEvents Open As Button
    Public WithEvents Save As Button
    Public WithEvents RawTxt As TextBox
    Public WithEvents ShoHlp As Button
    Public WithEvents RulTop As Label
    Public WithEvents VueFrm As GroupBox
    Public WithEvents RulBot As Label
    Public WithEvents RulBar As Label
    Public WithEvents FldOth As TextBox
    Public WithEvents PntWid As TextBox
    Public WithEvents OthFrm As GroupBox
    Public WithEvents HdrLbl As Label
    Public WithEvents HdrIgn As ComboBox
    Public WithEvents Label5 As Label
    Public WithEvents FldFrm As GroupBox
    Public WithEvents Label4 As Label
    Public WithEvents PntBeg As TextBox
    Public WithEvents NorWid As TextBox
    Public WithEvents NorBeg As TextBox
    Public WithEvents EasWid As TextBox
    Public WithEvents EasBeg As TextBox
    Public WithEvents ElvWid As TextBox
    Public WithEvents ElvBeg As TextBox
    Public WithEvents DesWid As TextBox
    Public WithEvents DesBeg As TextBox
    Public WithEvents Label7 As Label
    Public WithEvents Label8 As Label
    Public WithEvents Label9 As Label
    Public WithEvents Label10 As Label
    Public WithEvents Label11 As Label
    Public WithEvents Label13 As Label
    Public WithEvents PntFld As TextBox
    Public WithEvents NorFld As TextBox
    Public WithEvents EasFld As TextBox
    Public WithEvents ElvFld As TextBox
    Public WithEvents DesFld As TextBox
    Public WithEvents TypOth As RadioButton
    Public WithEvents TypTab As RadioButton
    Public WithEvents ResFrm As GroupBox
    Public WithEvents TypSpc As RadioButton
    Public WithEvents TypCom As RadioButton
    Public WithEvents Label12 As Label
    Public WithEvents PrmFrm As GroupBox
    Public WithEvents Label1 As Label
    Public WithEvents PriFil As TextBox
    Public WithEvents PriSel As Button
    Friend WithEvents ResGrd As DataGridView
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents TopLyo As TableLayoutPanel
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents CtlFrm As GroupBox
    Friend WithEvents CtlLyo As TableLayoutPanel
    Friend WithEvents VueLyo As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OthLyo As TableLayoutPanel
    Friend WithEvents ColPnt As DataGridViewTextBoxColumn
    Friend WithEvents ColNor As DataGridViewTextBoxColumn
    Friend WithEvents ColEas As DataGridViewTextBoxColumn
    Friend WithEvents ColElv As DataGridViewTextBoxColumn
    Friend WithEvents ColDes As DataGridViewTextBoxColumn
End Class
