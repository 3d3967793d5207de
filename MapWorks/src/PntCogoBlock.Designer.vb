<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntCogoBlock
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
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpLab = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FldGrd = New System.Windows.Forms.DataGridView()
        Me.FldNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AttNam = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GrpLst = New System.Windows.Forms.ComboBox()
        Me.DatStr = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.GrpTmp = New System.Windows.Forms.Button()
        Me.LayLab = New System.Windows.Forms.Label()
        Me.LayNam = New System.Windows.Forms.ComboBox()
        Me.BlkLbl = New System.Windows.Forms.Label()
        Me.BlkNam = New System.Windows.Forms.ComboBox()
        Me.SclLbl = New System.Windows.Forms.Label()
        Me.InsScl = New System.Windows.Forms.NumericUpDown()
        Me.RotLbl = New System.Windows.Forms.Label()
        Me.InsRot = New System.Windows.Forms.NumericUpDown()
        Me.GeoLbl = New System.Windows.Forms.Label()
        Me.GeoScl = New System.Windows.Forms.ComboBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.DatStr.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(351, 443)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 5
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.GrpLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.Label6, 0, 2)
        Me.PrmLyo.Controls.Add(Me.FldGrd, 1, 2)
        Me.PrmLyo.Controls.Add(Me.GrpLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.DatStr, 4, 2)
        Me.PrmLyo.Controls.Add(Me.GrpTmp, 4, 0)
        Me.PrmLyo.Controls.Add(Me.LayLab, 0, 3)
        Me.PrmLyo.Controls.Add(Me.LayNam, 1, 3)
        Me.PrmLyo.Controls.Add(Me.BlkLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.BlkNam, 1, 1)
        Me.PrmLyo.Controls.Add(Me.SclLbl, 0, 5)
        Me.PrmLyo.Controls.Add(Me.InsScl, 1, 5)
        Me.PrmLyo.Controls.Add(Me.RotLbl, 2, 5)
        Me.PrmLyo.Controls.Add(Me.InsRot, 3, 5)
        Me.PrmLyo.Controls.Add(Me.GeoLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.GeoScl, 1, 4)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 6
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(345, 424)
        '
        'GrpLab
        '
        Me.GrpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLab.AutoSize = True
        Me.GrpLab.Location = New System.Drawing.Point(5, 6)
        Me.GrpLab.Name = "GrpLab"
        Me.GrpLab.Size = New System.Drawing.Size(66, 13)
        Me.GrpLab.Text = "Point Group:"
        Me.GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 56)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.Text = "Attributes:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FldGrd
        '
        Me.FldGrd.AllowUserToAddRows = False
        Me.FldGrd.AllowUserToDeleteRows = False
        Me.FldGrd.AllowUserToResizeRows = False
        Me.FldGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FldGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.FldGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FldGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldNam, Me.AttNam})
        Me.PrmLyo.SetColumnSpan(Me.FldGrd, 3)
        Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldGrd.Location = New System.Drawing.Point(77, 53)
        Me.FldGrd.MultiSelect = False
        Me.FldGrd.Name = "FldGrd"
        Me.FldGrd.RowHeadersVisible = False
        Me.FldGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FldGrd.Size = New System.Drawing.Size(234, 294)
        '
        'FldNam
        '
        Me.FldNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        Me.FldNam.DefaultCellStyle = DataGridViewCellStyle26
        Me.FldNam.HeaderText = "Name"
        Me.FldNam.Name = "FldNam"
        Me.FldNam.Width = 60
        '
        'AttNam
        '
        Me.AttNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        Me.AttNam.DefaultCellStyle = DataGridViewCellStyle27
        Me.AttNam.HeaderText = "Attribute"
        Me.AttNam.Name = "AttNam"
        Me.AttNam.ReadOnly = True
        Me.AttNam.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AttNam.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'GrpLst
        '
        Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.GrpLst, 3)
        Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpLst.FormattingEnabled = True
        Me.GrpLst.Location = New System.Drawing.Point(77, 2)
        Me.GrpLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpLst.Name = "GrpLst"
        Me.GrpLst.Size = New System.Drawing.Size(234, 21)
        Me.GrpLst.Sorted = True
        '
        'DatStr
        '
        Me.DatStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DatStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.SepThr, Me.TbrBro, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.DatStr.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.DatStr.Location = New System.Drawing.Point(314, 50)
        Me.DatStr.Name = "DatStr"
        Me.DatStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.DatStr.Size = New System.Drawing.Size(31, 146)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(29, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(29, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(29, 6)
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(29, 20)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display In Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(29, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to AutoCAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(29, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(29, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'GrpTmp
        '
        Me.GrpTmp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpTmp.Location = New System.Drawing.Point(317, 1)
        Me.GrpTmp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.GrpTmp.Name = "GrpTmp"
        Me.GrpTmp.Size = New System.Drawing.Size(25, 23)
        Me.GrpTmp.Text = "<"
        '
        'LayLab
        '
        Me.LayLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLab.AutoSize = True
        Me.LayLab.Location = New System.Drawing.Point(6, 356)
        Me.LayLab.Name = "LayLab"
        Me.LayLab.Size = New System.Drawing.Size(65, 13)
        Me.LayLab.Text = "Insert Layer:"
        Me.LayLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LayNam
        '
        Me.LayNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.LayNam, 3)
        Me.LayNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LayNam.FormattingEnabled = True
        Me.LayNam.Location = New System.Drawing.Point(77, 352)
        Me.LayNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LayNam.Name = "LayNam"
        Me.LayNam.Size = New System.Drawing.Size(234, 21)
        Me.LayNam.Sorted = True
        '
        'BlkLbl
        '
        Me.BlkLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BlkLbl.AutoSize = True
        Me.BlkLbl.Location = New System.Drawing.Point(3, 31)
        Me.BlkLbl.Name = "BlkLbl"
        Me.BlkLbl.Size = New System.Drawing.Size(68, 13)
        Me.BlkLbl.Text = "Block Name:"
        Me.BlkLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkNam
        '
        Me.BlkNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.BlkNam, 3)
        Me.BlkNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BlkNam.FormattingEnabled = True
        Me.BlkNam.Location = New System.Drawing.Point(77, 27)
        Me.BlkNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkNam.Name = "BlkNam"
        Me.BlkNam.Size = New System.Drawing.Size(234, 21)
        Me.BlkNam.Sorted = True
        '
        'SclLbl
        '
        Me.SclLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SclLbl.AutoSize = True
        Me.SclLbl.Location = New System.Drawing.Point(7, 405)
        Me.SclLbl.Name = "SclLbl"
        Me.SclLbl.Size = New System.Drawing.Size(64, 13)
        Me.SclLbl.Text = "Base Scale:"
        Me.SclLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InsScl
        '
        Me.InsScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InsScl.DecimalPlaces = 1
        Me.InsScl.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.InsScl.Location = New System.Drawing.Point(77, 402)
        Me.InsScl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.InsScl.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.InsScl.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.InsScl.Name = "InsScl"
        Me.InsScl.Size = New System.Drawing.Size(90, 20)
        Me.InsScl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.InsScl.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'RotLbl
        '
        Me.RotLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RotLbl.AutoSize = True
        Me.RotLbl.Location = New System.Drawing.Point(173, 405)
        Me.RotLbl.Name = "RotLbl"
        Me.RotLbl.Size = New System.Drawing.Size(42, 13)
        Me.RotLbl.Text = "Rotate:"
        Me.RotLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InsRot
        '
        Me.InsRot.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InsRot.DecimalPlaces = 1
        Me.InsRot.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.InsRot.Location = New System.Drawing.Point(221, 402)
        Me.InsRot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.InsRot.Maximum = New Decimal(New Integer() {3600, 0, 0, 65536})
        Me.InsRot.Name = "InsRot"
        Me.InsRot.Size = New System.Drawing.Size(90, 20)
        Me.InsRot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GeoLbl
        '
        Me.GeoLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GeoLbl.AutoSize = True
        Me.GeoLbl.Location = New System.Drawing.Point(3, 381)
        Me.GeoLbl.Name = "GeoLbl"
        Me.GeoLbl.Size = New System.Drawing.Size(68, 13)
        Me.GeoLbl.Text = "Geom Scale:"
        Me.GeoLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GeoScl
        '
        Me.GeoScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.GeoScl, 3)
        Me.GeoScl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GeoScl.FormattingEnabled = True
        Me.GeoScl.Location = New System.Drawing.Point(77, 377)
        Me.GeoScl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GeoScl.Name = "GeoScl"
        Me.GeoScl.Size = New System.Drawing.Size(234, 21)
        Me.GeoScl.Sorted = True
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(357, 485)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(47, 452)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(263, 30)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(81, 24)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(90, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(81, 24)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(177, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(83, 24)
        Me.ShoHlp.Text = "Help ..."
        '
        'PntCogoBlock
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(363, 491)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(325, 400)
        Me.Name = "PntCogoBlock"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point Convert To Block"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.DatStr.ResumeLayout(False)
        Me.DatStr.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FldGrd As System.Windows.Forms.DataGridView
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents GrpLab As System.Windows.Forms.Label
    Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DatStr As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Public WithEvents GrpTmp As System.Windows.Forms.Button
    Public WithEvents LayLab As System.Windows.Forms.Label
    Friend WithEvents LayNam As System.Windows.Forms.ComboBox
    Public WithEvents BlkLbl As System.Windows.Forms.Label
    Friend WithEvents BlkNam As System.Windows.Forms.ComboBox
    Public WithEvents SclLbl As System.Windows.Forms.Label
    Friend WithEvents InsScl As System.Windows.Forms.NumericUpDown
    Public WithEvents RotLbl As System.Windows.Forms.Label
    Friend WithEvents InsRot As System.Windows.Forms.NumericUpDown
    Friend WithEvents FldNam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AttNam As System.Windows.Forms.DataGridViewComboBoxColumn
    Public WithEvents GeoLbl As System.Windows.Forms.Label
    Friend WithEvents GeoScl As System.Windows.Forms.ComboBox
End Class
