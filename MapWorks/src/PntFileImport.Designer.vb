<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntFileImport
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
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ProFrm = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilFormatComBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PrcBar = New System.Windows.Forms.ToolStrip()
        Me.TbrNew = New System.Windows.Forms.ToolStripButton()
        Me.TbrOpn = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrMup = New System.Windows.Forms.ToolStripButton()
        Me.TbrMdn = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTop = New System.Windows.Forms.ToolStripButton()
        Me.TbrBot = New System.Windows.Forms.ToolStripButton()
        Me.PrcGrd = New System.Windows.Forms.DataGridView()
        Me.ImpFil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpPth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MatFrm = New System.Windows.Forms.GroupBox()
        Me.MatLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NumRng = New System.Windows.Forms.TextBox()
        Me.NorMin = New System.Windows.Forms.TextBox()
        Me.LblNmi = New System.Windows.Forms.Label()
        Me.LblNum = New System.Windows.Forms.Label()
        Me.MatApp = New System.Windows.Forms.CheckBox()
        Me.WinPik = New System.Windows.Forms.Button()
        Me.NorMax = New System.Windows.Forms.TextBox()
        Me.LblNma = New System.Windows.Forms.Label()
        Me.LblEmi = New System.Windows.Forms.Label()
        Me.EasMin = New System.Windows.Forms.TextBox()
        Me.LblEma = New System.Windows.Forms.Label()
        Me.EasMax = New System.Windows.Forms.TextBox()
        Me.LblZmi = New System.Windows.Forms.Label()
        Me.ElvMin = New System.Windows.Forms.TextBox()
        Me.ElvMax = New System.Windows.Forms.TextBox()
        Me.LblZma = New System.Windows.Forms.Label()
        Me.LblDes = New System.Windows.Forms.Label()
        Me.DesLik = New System.Windows.Forms.TextBox()
        Me.ModFrm = New System.Windows.Forms.GroupBox()
        Me.ModLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AddNum = New System.Windows.Forms.TextBox()
        Me.LblAdd = New System.Windows.Forms.Label()
        Me.GrpLbl = New System.Windows.Forms.Label()
        Me.GrpLst = New System.Windows.Forms.ComboBox()
        Me.LblFlt = New System.Windows.Forms.Label()
        Me.FltElv = New System.Windows.Forms.TextBox()
        Me.ZomRes = New System.Windows.Forms.CheckBox()
        Me.GrpFil = New System.Windows.Forms.CheckBox()
        Me.LayLbl = New System.Windows.Forms.Label()
        Me.LayLst = New System.Windows.Forms.ComboBox()
        Me.LayFil = New System.Windows.Forms.CheckBox()
        Me.ExiFrm = New System.Windows.Forms.GroupBox()
        Me.ExiLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExiUpd = New System.Windows.Forms.RadioButton()
        Me.ExiIgn = New System.Windows.Forms.RadioButton()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.ProFrm.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.PrcBar.SuspendLayout()
        CType(Me.PrcGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MatFrm.SuspendLayout()
        Me.MatLyo.SuspendLayout()
        Me.ModFrm.SuspendLayout()
        Me.ModLyo.SuspendLayout()
        Me.ExiFrm.SuspendLayout()
        Me.ExiLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(141, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(64, 24)
        Me.ShoHlp.TabIndex = 2
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(72, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(63, 24)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(63, 24)
        Me.Accept.TabIndex = 0
        Me.Accept.Text = "OK"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(67, 639)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(208, 30)
        Me.BtnLyo.TabIndex = 0
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.Controls.Add(Me.ProFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.MatFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ModFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ExiFrm, 0, 3)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(343, 672)
        Me.FrmLyo.TabIndex = 0
        '
        'ProFrm
        '
        Me.ProFrm.Controls.Add(Me.PrcLyo)
        Me.ProFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProFrm.Location = New System.Drawing.Point(3, 3)
        Me.ProFrm.Name = "ProFrm"
        Me.ProFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.ProFrm.Size = New System.Drawing.Size(337, 160)
        Me.ProFrm.TabIndex = 1
        Me.ProFrm.TabStop = False
        Me.ProFrm.Text = "Process Files"
        '
        'PrcLyo
        '
        Me.PrcLyo.ColumnCount = 2
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.Controls.Add(Me.FilFormatComBox, 1, 1)
        Me.PrcLyo.Controls.Add(Me.Label1, 0, 1)
        Me.PrcLyo.Controls.Add(Me.PrcBar, 0, 0)
        Me.PrcLyo.Controls.Add(Me.PrcGrd, 0, 2)
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcLyo.Location = New System.Drawing.Point(6, 23)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 3
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.Size = New System.Drawing.Size(325, 134)
        Me.PrcLyo.TabIndex = 0
        '
        'FilFormatComBox
        '
        Me.FilFormatComBox.FormattingEnabled = True
        Me.FilFormatComBox.Location = New System.Drawing.Point(133, 28)
        Me.FilFormatComBox.Name = "FilFormatComBox"
        Me.FilFormatComBox.Size = New System.Drawing.Size(151, 28)
        Me.FilFormatComBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Input File Format:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrcBar
        '
        Me.PrcLyo.SetColumnSpan(Me.PrcBar, 2)
        Me.PrcBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrcBar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrcBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrNew, Me.TbrOpn, Me.SepOne, Me.TbrMup, Me.TbrMdn, Me.SepTwo, Me.TbrTop, Me.TbrBot})
        Me.PrcBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.PrcBar.Location = New System.Drawing.Point(0, 0)
        Me.PrcBar.Name = "PrcBar"
        Me.PrcBar.Padding = New System.Windows.Forms.Padding(0)
        Me.PrcBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrcBar.Size = New System.Drawing.Size(325, 25)
        Me.PrcBar.TabIndex = 0
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New System.Drawing.Size(29, 22)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "Clear List"
        '
        'TbrOpn
        '
        Me.TbrOpn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrOpn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrOpn.Name = "TbrOpn"
        Me.TbrOpn.Size = New System.Drawing.Size(29, 22)
        Me.TbrOpn.Tag = "OPEN"
        Me.TbrOpn.Text = "Add Files"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 25)
        '
        'TbrMup
        '
        Me.TbrMup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrMup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrMup.Name = "TbrMup"
        Me.TbrMup.Size = New System.Drawing.Size(29, 22)
        Me.TbrMup.Tag = "ROWMOVUPP"
        Me.TbrMup.Text = "Move Row Up"
        '
        'TbrMdn
        '
        Me.TbrMdn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrMdn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrMdn.Name = "TbrMdn"
        Me.TbrMdn.Size = New System.Drawing.Size(29, 22)
        Me.TbrMdn.Tag = "ROWMOVDNN"
        Me.TbrMdn.Text = "Move Row Down"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 25)
        '
        'TbrTop
        '
        Me.TbrTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTop.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTop.Name = "TbrTop"
        Me.TbrTop.Size = New System.Drawing.Size(29, 22)
        Me.TbrTop.Tag = "ROWMOVTOP"
        Me.TbrTop.Text = "Move To Top"
        '
        'TbrBot
        '
        Me.TbrBot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBot.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBot.Name = "TbrBot"
        Me.TbrBot.Size = New System.Drawing.Size(29, 22)
        Me.TbrBot.Tag = "ROWMOVBOT"
        Me.TbrBot.Text = "Move To Bottom"
        '
        'PrcGrd
        '
        Me.PrcGrd.AllowUserToAddRows = False
        Me.PrcGrd.AllowUserToDeleteRows = False
        Me.PrcGrd.AllowUserToResizeRows = False
        Me.PrcGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.PrcGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PrcGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PrcGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImpFil, Me.ImpPth})
        Me.PrcLyo.SetColumnSpan(Me.PrcGrd, 2)
        Me.PrcGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.PrcGrd.Location = New System.Drawing.Point(3, 62)
        Me.PrcGrd.MultiSelect = False
        Me.PrcGrd.Name = "PrcGrd"
        Me.PrcGrd.RowHeadersVisible = False
        Me.PrcGrd.RowHeadersWidth = 51
        Me.PrcGrd.RowTemplate.Height = 18
        Me.PrcGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PrcGrd.Size = New System.Drawing.Size(319, 69)
        Me.PrcGrd.TabIndex = 1
        '
        'ImpFil
        '
        Me.ImpFil.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImpFil.HeaderText = "File"
        Me.ImpFil.MinimumWidth = 6
        Me.ImpFil.Name = "ImpFil"
        Me.ImpFil.Width = 59
        '
        'ImpPth
        '
        Me.ImpPth.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ImpPth.HeaderText = "Path"
        Me.ImpPth.MinimumWidth = 6
        Me.ImpPth.Name = "ImpPth"
        '
        'MatFrm
        '
        Me.MatFrm.AutoSize = True
        Me.MatFrm.Controls.Add(Me.MatLyo)
        Me.MatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatFrm.Location = New System.Drawing.Point(3, 169)
        Me.MatFrm.Name = "MatFrm"
        Me.MatFrm.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.MatFrm.Size = New System.Drawing.Size(337, 214)
        Me.MatFrm.TabIndex = 2
        Me.MatFrm.TabStop = False
        Me.MatFrm.Text = "Matching Criteria"
        '
        'MatLyo
        '
        Me.MatLyo.AutoSize = True
        Me.MatLyo.ColumnCount = 5
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatLyo.Controls.Add(Me.NumRng, 1, 1)
        Me.MatLyo.Controls.Add(Me.NorMin, 1, 2)
        Me.MatLyo.Controls.Add(Me.LblNmi, 0, 2)
        Me.MatLyo.Controls.Add(Me.LblNum, 0, 1)
        Me.MatLyo.Controls.Add(Me.MatApp, 0, 0)
        Me.MatLyo.Controls.Add(Me.WinPik, 4, 2)
        Me.MatLyo.Controls.Add(Me.NorMax, 3, 2)
        Me.MatLyo.Controls.Add(Me.LblNma, 2, 2)
        Me.MatLyo.Controls.Add(Me.LblEmi, 0, 3)
        Me.MatLyo.Controls.Add(Me.EasMin, 1, 3)
        Me.MatLyo.Controls.Add(Me.LblEma, 2, 3)
        Me.MatLyo.Controls.Add(Me.EasMax, 3, 3)
        Me.MatLyo.Controls.Add(Me.LblZmi, 0, 4)
        Me.MatLyo.Controls.Add(Me.ElvMin, 1, 4)
        Me.MatLyo.Controls.Add(Me.ElvMax, 3, 4)
        Me.MatLyo.Controls.Add(Me.LblZma, 2, 4)
        Me.MatLyo.Controls.Add(Me.LblDes, 0, 5)
        Me.MatLyo.Controls.Add(Me.DesLik, 1, 5)
        Me.MatLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatLyo.Location = New System.Drawing.Point(3, 23)
        Me.MatLyo.Name = "MatLyo"
        Me.MatLyo.RowCount = 6
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.Size = New System.Drawing.Size(331, 185)
        Me.MatLyo.TabIndex = 0
        '
        'NumRng
        '
        Me.NumRng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumRng.BackColor = System.Drawing.SystemColors.Window
        Me.NumRng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumRng.Location = New System.Drawing.Point(94, 32)
        Me.NumRng.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumRng.MaxLength = 0
        Me.NumRng.Name = "NumRng"
        Me.NumRng.Size = New System.Drawing.Size(58, 27)
        Me.NumRng.TabIndex = 0
        '
        'NorMin
        '
        Me.NorMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMin.BackColor = System.Drawing.SystemColors.Window
        Me.NorMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorMin.Location = New System.Drawing.Point(94, 63)
        Me.NorMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NorMin.MaxLength = 0
        Me.NorMin.Name = "NorMin"
        Me.NorMin.Size = New System.Drawing.Size(58, 27)
        Me.NorMin.TabIndex = 1
        Me.NorMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblNmi
        '
        Me.LblNmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNmi.AutoSize = True
        Me.LblNmi.Location = New System.Drawing.Point(12, 66)
        Me.LblNmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNmi.Name = "LblNmi"
        Me.LblNmi.Size = New System.Drawing.Size(79, 20)
        Me.LblNmi.TabIndex = 2
        Me.LblNmi.Text = "North Min:"
        Me.LblNmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNum
        '
        Me.LblNum.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNum.AutoSize = True
        Me.LblNum.Location = New System.Drawing.Point(19, 35)
        Me.LblNum.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblNum.Name = "LblNum"
        Me.LblNum.Size = New System.Drawing.Size(72, 20)
        Me.LblNum.TabIndex = 3
        Me.LblNum.Text = "Numbers:"
        Me.LblNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MatApp
        '
        Me.MatApp.AutoSize = True
        Me.MatLyo.SetColumnSpan(Me.MatApp, 5)
        Me.MatApp.Location = New System.Drawing.Point(6, 3)
        Me.MatApp.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MatApp.Name = "MatApp"
        Me.MatApp.Size = New System.Drawing.Size(199, 24)
        Me.MatApp.TabIndex = 4
        Me.MatApp.Text = "Apply To Imported Points"
        '
        'WinPik
        '
        Me.WinPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.WinPik.Location = New System.Drawing.Point(307, 63)
        Me.WinPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WinPik.Name = "WinPik"
        Me.MatLyo.SetRowSpan(Me.WinPik, 2)
        Me.WinPik.Size = New System.Drawing.Size(20, 58)
        Me.WinPik.TabIndex = 5
        Me.WinPik.Text = "<"
        '
        'NorMax
        '
        Me.NorMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMax.BackColor = System.Drawing.SystemColors.Window
        Me.NorMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorMax.Location = New System.Drawing.Point(243, 63)
        Me.NorMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NorMax.MaxLength = 0
        Me.NorMax.Name = "NorMax"
        Me.NorMax.Size = New System.Drawing.Size(58, 27)
        Me.NorMax.TabIndex = 6
        Me.NorMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblNma
        '
        Me.LblNma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNma.AutoSize = True
        Me.LblNma.Location = New System.Drawing.Point(158, 66)
        Me.LblNma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblNma.Name = "LblNma"
        Me.LblNma.Size = New System.Drawing.Size(82, 20)
        Me.LblNma.TabIndex = 7
        Me.LblNma.Text = "North Max:"
        Me.LblNma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEmi
        '
        Me.LblEmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblEmi.AutoSize = True
        Me.LblEmi.Location = New System.Drawing.Point(23, 97)
        Me.LblEmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblEmi.Name = "LblEmi"
        Me.LblEmi.Size = New System.Drawing.Size(68, 20)
        Me.LblEmi.TabIndex = 8
        Me.LblEmi.Text = "East Min:"
        Me.LblEmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMin
        '
        Me.EasMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMin.BackColor = System.Drawing.SystemColors.Window
        Me.EasMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasMin.Location = New System.Drawing.Point(94, 94)
        Me.EasMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.EasMin.MaxLength = 0
        Me.EasMin.Name = "EasMin"
        Me.EasMin.Size = New System.Drawing.Size(58, 27)
        Me.EasMin.TabIndex = 9
        Me.EasMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblEma
        '
        Me.LblEma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblEma.AutoSize = True
        Me.LblEma.Location = New System.Drawing.Point(169, 97)
        Me.LblEma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblEma.Name = "LblEma"
        Me.LblEma.Size = New System.Drawing.Size(71, 20)
        Me.LblEma.TabIndex = 10
        Me.LblEma.Text = "East Max:"
        Me.LblEma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMax
        '
        Me.EasMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMax.BackColor = System.Drawing.SystemColors.Window
        Me.EasMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasMax.Location = New System.Drawing.Point(243, 94)
        Me.EasMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.EasMax.MaxLength = 0
        Me.EasMax.Name = "EasMax"
        Me.EasMax.Size = New System.Drawing.Size(58, 27)
        Me.EasMax.TabIndex = 11
        Me.EasMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblZmi
        '
        Me.LblZmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblZmi.AutoSize = True
        Me.LblZmi.Location = New System.Drawing.Point(23, 128)
        Me.LblZmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblZmi.Name = "LblZmi"
        Me.LblZmi.Size = New System.Drawing.Size(68, 20)
        Me.LblZmi.TabIndex = 12
        Me.LblZmi.Text = "Elev Min:"
        Me.LblZmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvMin
        '
        Me.ElvMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvMin.BackColor = System.Drawing.SystemColors.Window
        Me.ElvMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvMin.Location = New System.Drawing.Point(94, 125)
        Me.ElvMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvMin.MaxLength = 0
        Me.ElvMin.Name = "ElvMin"
        Me.ElvMin.Size = New System.Drawing.Size(58, 27)
        Me.ElvMin.TabIndex = 13
        Me.ElvMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ElvMax
        '
        Me.ElvMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvMax.BackColor = System.Drawing.SystemColors.Window
        Me.ElvMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvMax.Location = New System.Drawing.Point(243, 125)
        Me.ElvMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvMax.MaxLength = 0
        Me.ElvMax.Name = "ElvMax"
        Me.ElvMax.Size = New System.Drawing.Size(58, 27)
        Me.ElvMax.TabIndex = 14
        Me.ElvMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblZma
        '
        Me.LblZma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblZma.AutoSize = True
        Me.LblZma.Location = New System.Drawing.Point(169, 128)
        Me.LblZma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblZma.Name = "LblZma"
        Me.LblZma.Size = New System.Drawing.Size(71, 20)
        Me.LblZma.TabIndex = 15
        Me.LblZma.Text = "Elev Max:"
        Me.LblZma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDes
        '
        Me.LblDes.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblDes.AutoSize = True
        Me.LblDes.Location = New System.Drawing.Point(3, 159)
        Me.LblDes.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblDes.Name = "LblDes"
        Me.LblDes.Size = New System.Drawing.Size(88, 20)
        Me.LblDes.TabIndex = 16
        Me.LblDes.Text = "Description:"
        Me.LblDes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesLik
        '
        Me.DesLik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesLik.BackColor = System.Drawing.SystemColors.Window
        Me.MatLyo.SetColumnSpan(Me.DesLik, 3)
        Me.DesLik.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesLik.Location = New System.Drawing.Point(94, 156)
        Me.DesLik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesLik.MaxLength = 0
        Me.DesLik.Name = "DesLik"
        Me.DesLik.Size = New System.Drawing.Size(207, 27)
        Me.DesLik.TabIndex = 17
        '
        'ModFrm
        '
        Me.ModFrm.AutoSize = True
        Me.ModFrm.Controls.Add(Me.ModLyo)
        Me.ModFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ModFrm.Location = New System.Drawing.Point(3, 389)
        Me.ModFrm.Name = "ModFrm"
        Me.ModFrm.Size = New System.Drawing.Size(337, 182)
        Me.ModFrm.TabIndex = 3
        Me.ModFrm.TabStop = False
        Me.ModFrm.Text = "Modifiers"
        '
        'ModLyo
        '
        Me.ModLyo.AutoSize = True
        Me.ModLyo.ColumnCount = 3
        Me.ModLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ModLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ModLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ModLyo.Controls.Add(Me.AddNum, 1, 2)
        Me.ModLyo.Controls.Add(Me.LblAdd, 0, 2)
        Me.ModLyo.Controls.Add(Me.GrpLbl, 0, 0)
        Me.ModLyo.Controls.Add(Me.GrpLst, 1, 0)
        Me.ModLyo.Controls.Add(Me.LblFlt, 0, 3)
        Me.ModLyo.Controls.Add(Me.FltElv, 1, 3)
        Me.ModLyo.Controls.Add(Me.ZomRes, 1, 4)
        Me.ModLyo.Controls.Add(Me.GrpFil, 2, 0)
        Me.ModLyo.Controls.Add(Me.LayLbl, 0, 1)
        Me.ModLyo.Controls.Add(Me.LayLst, 1, 1)
        Me.ModLyo.Controls.Add(Me.LayFil, 2, 1)
        Me.ModLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ModLyo.Location = New System.Drawing.Point(3, 23)
        Me.ModLyo.Name = "ModLyo"
        Me.ModLyo.RowCount = 5
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.Size = New System.Drawing.Size(331, 156)
        Me.ModLyo.TabIndex = 0
        '
        'AddNum
        '
        Me.AddNum.AcceptsReturn = True
        Me.AddNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddNum.BackColor = System.Drawing.SystemColors.Window
        Me.AddNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddNum.Location = New System.Drawing.Point(137, 66)
        Me.AddNum.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AddNum.MaxLength = 0
        Me.AddNum.Name = "AddNum"
        Me.AddNum.Size = New System.Drawing.Size(67, 27)
        Me.AddNum.TabIndex = 0
        '
        'LblAdd
        '
        Me.LblAdd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblAdd.AutoSize = True
        Me.LblAdd.Location = New System.Drawing.Point(7, 69)
        Me.LblAdd.Name = "LblAdd"
        Me.LblAdd.Size = New System.Drawing.Size(124, 20)
        Me.LblAdd.TabIndex = 1
        Me.LblAdd.Text = "Add To Numbers:"
        Me.LblAdd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GrpLbl
        '
        Me.GrpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLbl.AutoSize = True
        Me.GrpLbl.Location = New System.Drawing.Point(41, 6)
        Me.GrpLbl.Name = "GrpLbl"
        Me.GrpLbl.Size = New System.Drawing.Size(90, 20)
        Me.GrpLbl.TabIndex = 2
        Me.GrpLbl.Text = "Point Group:"
        Me.GrpLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GrpLst
        '
        Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLst.FormattingEnabled = True
        Me.GrpLst.Location = New System.Drawing.Point(137, 2)
        Me.GrpLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpLst.Name = "GrpLst"
        Me.GrpLst.Size = New System.Drawing.Size(67, 28)
        Me.GrpLst.TabIndex = 3
        '
        'LblFlt
        '
        Me.LblFlt.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblFlt.AutoSize = True
        Me.LblFlt.Location = New System.Drawing.Point(3, 100)
        Me.LblFlt.Name = "LblFlt"
        Me.LblFlt.Size = New System.Drawing.Size(128, 20)
        Me.LblFlt.TabIndex = 4
        Me.LblFlt.Text = "Flatten Elevations:"
        Me.LblFlt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FltElv
        '
        Me.FltElv.AcceptsReturn = True
        Me.FltElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FltElv.BackColor = System.Drawing.SystemColors.Window
        Me.FltElv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FltElv.Location = New System.Drawing.Point(137, 97)
        Me.FltElv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FltElv.MaxLength = 0
        Me.FltElv.Name = "FltElv"
        Me.FltElv.Size = New System.Drawing.Size(67, 27)
        Me.FltElv.TabIndex = 5
        Me.FltElv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZomRes
        '
        Me.ZomRes.AutoSize = True
        Me.ModLyo.SetColumnSpan(Me.ZomRes, 2)
        Me.ZomRes.Location = New System.Drawing.Point(137, 129)
        Me.ZomRes.Name = "ZomRes"
        Me.ZomRes.Size = New System.Drawing.Size(141, 24)
        Me.ZomRes.TabIndex = 6
        Me.ZomRes.Text = "Zoom To Results"
        '
        'GrpFil
        '
        Me.GrpFil.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GrpFil.AutoSize = True
        Me.GrpFil.Location = New System.Drawing.Point(210, 4)
        Me.GrpFil.Name = "GrpFil"
        Me.GrpFil.Size = New System.Drawing.Size(118, 24)
        Me.GrpFil.TabIndex = 7
        Me.GrpFil.Text = "By File Name"
        '
        'LayLbl
        '
        Me.LayLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLbl.AutoSize = True
        Me.LayLbl.Location = New System.Drawing.Point(47, 38)
        Me.LayLbl.Name = "LayLbl"
        Me.LayLbl.Size = New System.Drawing.Size(84, 20)
        Me.LayLbl.TabIndex = 8
        Me.LayLbl.Text = "Point Layer:"
        Me.LayLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LayLst
        '
        Me.LayLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayLst.FormattingEnabled = True
        Me.LayLst.Location = New System.Drawing.Point(137, 34)
        Me.LayLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LayLst.Name = "LayLst"
        Me.LayLst.Size = New System.Drawing.Size(67, 28)
        Me.LayLst.TabIndex = 9
        '
        'LayFil
        '
        Me.LayFil.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LayFil.AutoSize = True
        Me.LayFil.Location = New System.Drawing.Point(210, 36)
        Me.LayFil.Name = "LayFil"
        Me.LayFil.Size = New System.Drawing.Size(118, 24)
        Me.LayFil.TabIndex = 10
        Me.LayFil.Text = "By File Name"
        '
        'ExiFrm
        '
        Me.ExiFrm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExiFrm.AutoSize = True
        Me.ExiFrm.Controls.Add(Me.ExiLyo)
        Me.ExiFrm.Location = New System.Drawing.Point(3, 577)
        Me.ExiFrm.Name = "ExiFrm"
        Me.ExiFrm.Size = New System.Drawing.Size(337, 56)
        Me.ExiFrm.TabIndex = 4
        Me.ExiFrm.TabStop = False
        Me.ExiFrm.Text = "Existing Points"
        '
        'ExiLyo
        '
        Me.ExiLyo.AutoSize = True
        Me.ExiLyo.ColumnCount = 2
        Me.ExiLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExiLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExiLyo.Controls.Add(Me.ExiUpd, 0, 0)
        Me.ExiLyo.Controls.Add(Me.ExiIgn, 1, 0)
        Me.ExiLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExiLyo.Location = New System.Drawing.Point(3, 23)
        Me.ExiLyo.Name = "ExiLyo"
        Me.ExiLyo.RowCount = 1
        Me.ExiLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExiLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ExiLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ExiLyo.Size = New System.Drawing.Size(331, 30)
        Me.ExiLyo.TabIndex = 0
        '
        'ExiUpd
        '
        Me.ExiUpd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExiUpd.AutoSize = True
        Me.ExiUpd.Location = New System.Drawing.Point(3, 3)
        Me.ExiUpd.Name = "ExiUpd"
        Me.ExiUpd.Size = New System.Drawing.Size(115, 24)
        Me.ExiUpd.TabIndex = 0
        Me.ExiUpd.Text = "Update Data"
        '
        'ExiIgn
        '
        Me.ExiIgn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExiIgn.AutoSize = True
        Me.ExiIgn.Location = New System.Drawing.Point(124, 3)
        Me.ExiIgn.Name = "ExiIgn"
        Me.ExiIgn.Size = New System.Drawing.Size(107, 24)
        Me.ExiIgn.TabIndex = 1
        Me.ExiIgn.Text = "Ignore/Skip"
        '
        'PntFileImport
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(349, 678)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(365, 585)
        Me.Name = "PntFileImport"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point File Import"
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ProFrm.ResumeLayout(False)
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.PrcBar.ResumeLayout(False)
        Me.PrcBar.PerformLayout()
        CType(Me.PrcGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MatFrm.ResumeLayout(False)
        Me.MatFrm.PerformLayout()
        Me.MatLyo.ResumeLayout(False)
        Me.MatLyo.PerformLayout()
        Me.ModFrm.ResumeLayout(False)
        Me.ModFrm.PerformLayout()
        Me.ModLyo.ResumeLayout(False)
        Me.ModLyo.PerformLayout()
        Me.ExiFrm.ResumeLayout(False)
        Me.ExiFrm.PerformLayout()
        Me.ExiLyo.ResumeLayout(False)
        Me.ExiLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents ProFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrcLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrcBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrOpn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrMup As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrMdn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrBot As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrcGrd As System.Windows.Forms.DataGridView
    Friend WithEvents ImpFil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpPth As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents MatFrm As System.Windows.Forms.GroupBox
    Friend WithEvents MatLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents NumRng As System.Windows.Forms.TextBox
    Public WithEvents NorMin As System.Windows.Forms.TextBox
    Public WithEvents LblNmi As System.Windows.Forms.Label
    Public WithEvents LblNum As System.Windows.Forms.Label
    Friend WithEvents MatApp As System.Windows.Forms.CheckBox
    Public WithEvents LblEmi As System.Windows.Forms.Label
    Public WithEvents EasMin As System.Windows.Forms.TextBox
    Public WithEvents LblEma As System.Windows.Forms.Label
    Public WithEvents EasMax As System.Windows.Forms.TextBox
    Public WithEvents LblNma As System.Windows.Forms.Label
    Public WithEvents NorMax As System.Windows.Forms.TextBox
    Public WithEvents WinPik As System.Windows.Forms.Button
    Public WithEvents LblZmi As System.Windows.Forms.Label
    Public WithEvents ElvMin As System.Windows.Forms.TextBox
    Public WithEvents LblZma As System.Windows.Forms.Label
    Public WithEvents ElvMax As System.Windows.Forms.TextBox
    Public WithEvents LblDes As System.Windows.Forms.Label
    Public WithEvents DesLik As System.Windows.Forms.TextBox
    Public WithEvents ModFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ModLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents FltElv As System.Windows.Forms.TextBox
    Public WithEvents AddNum As System.Windows.Forms.TextBox
    Public WithEvents LblFlt As System.Windows.Forms.Label
    Public WithEvents LblAdd As System.Windows.Forms.Label
    Public WithEvents GrpLbl As System.Windows.Forms.Label
    Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
    Friend WithEvents ExiFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ExiLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExiIgn As System.Windows.Forms.RadioButton
    Friend WithEvents ExiUpd As System.Windows.Forms.RadioButton
    Friend WithEvents ZomRes As System.Windows.Forms.CheckBox
    Friend WithEvents GrpFil As System.Windows.Forms.CheckBox
    Public WithEvents LayLbl As System.Windows.Forms.Label
    Friend WithEvents LayLst As System.Windows.Forms.ComboBox
    Friend WithEvents LayFil As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents FilFormatComBox As ComboBox
End Class
