<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurGridEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SurGridEdit))
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.FilLod = New System.Windows.Forms.ToolStripButton()
        Me.FilSav = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClpCut = New System.Windows.Forms.ToolStripButton()
        Me.ClpCpy = New System.Windows.Forms.ToolStripButton()
        Me.ClpPst = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.FacOpt = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.FacVal = New System.Windows.Forms.ToolStripTextBox()
        Me.FacPrc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TblPrt = New System.Windows.Forms.ToolStripButton()
        Me.TblTbl = New System.Windows.Forms.ToolStripButton()
        Me.TblExl = New System.Windows.Forms.ToolStripButton()
        Me.TblWrd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.HorLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.HorCrd = New System.Windows.Forms.ToolStripStatusLabel()
        Me.VerLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.VerCrd = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RowLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NumRow = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ColLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NumCol = New System.Windows.Forms.ToolStripStatusLabel()
        Me.HgtLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CelHgt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.WidLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CelWid = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NulLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NulVal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CurPos = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LftBar = New System.Windows.Forms.ToolStrip()
        Me.RowAdd = New System.Windows.Forms.ToolStripButton()
        Me.RowDel = New System.Windows.Forms.ToolStripButton()
        Me.LftOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ColAdd = New System.Windows.Forms.ToolStripButton()
        Me.ColDel = New System.Windows.Forms.ToolStripButton()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TooBar.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.LftBar.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(27, 25)
        Me.WrkGrd.Margin = New System.Windows.Forms.Padding(0)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersWidth = 66
        Me.WrkGrd.RowTemplate.Height = 18
        Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.WrkGrd.Size = New System.Drawing.Size(644, 415)
        '
        'TooBar
        '
        Me.TooBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilLod, Me.FilSav, Me.ToolStripSeparator1, Me.ClpCut, Me.ClpCpy, Me.ClpPst, Me.ToolStripSeparator2, Me.ToolStripLabel3, Me.FacOpt, Me.ToolStripLabel4, Me.FacVal, Me.FacPrc, Me.ToolStripSeparator6, Me.TblPrt, Me.TblTbl, Me.TblExl, Me.TblWrd, Me.ToolStripSeparator3, Me.ShoHlp})
        Me.TooBar.Location = New System.Drawing.Point(27, 0)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(644, 25)
        '
        'FilLod
        '
        Me.FilLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FilLod.Image = Global.MapWorks.My.Resources.Resources.OPEN_DK
        Me.FilLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FilLod.Name = "FilLod"
        Me.FilLod.Size = New System.Drawing.Size(23, 20)
        Me.FilLod.Tag = "OPEN"
        Me.FilLod.Text = "Load File ..."
        '
        'FilSav
        '
        Me.FilSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FilSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.FilSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FilSav.Name = "FilSav"
        Me.FilSav.Size = New System.Drawing.Size(23, 20)
        Me.FilSav.Tag = "SAVE"
        Me.FilSav.Text = "Save As ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ClpCut
        '
        Me.ClpCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpCut.Image = Global.MapWorks.My.Resources.Resources.CUT_DK
        Me.ClpCut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpCut.Name = "ClpCut"
        Me.ClpCut.Size = New System.Drawing.Size(23, 20)
        Me.ClpCut.Tag = "CUT"
        Me.ClpCut.Text = "Cut"
        '
        'ClpCpy
        '
        Me.ClpCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.ClpCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpCpy.Name = "ClpCpy"
        Me.ClpCpy.Size = New System.Drawing.Size(23, 20)
        Me.ClpCpy.Tag = "COPY"
        Me.ClpCpy.Text = "Copy"
        '
        'ClpPst
        '
        Me.ClpPst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpPst.Image = Global.MapWorks.My.Resources.Resources.PASTE_DK
        Me.ClpPst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpPst.Name = "ClpPst"
        Me.ClpPst.Size = New System.Drawing.Size(23, 20)
        Me.ClpPst.Tag = "PASTE"
        Me.ClpPst.Text = "Paste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(43, 20)
        Me.ToolStripLabel3.Text = "Factor:"
        '
        'FacOpt
        '
        Me.FacOpt.AutoSize = False
        Me.FacOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FacOpt.Items.AddRange(New Object() {"Add", "Subtract", "Multiply", "Divide", "--------", "Invert", "Blank", "Set"})
        Me.FacOpt.Name = "FacOpt"
        Me.FacOpt.Size = New System.Drawing.Size(81, 23)
        Me.FacOpt.ToolTipText = "Table Style"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(38, 20)
        Me.ToolStripLabel4.Text = "Value:"
        '
        'FacVal
        '
        Me.FacVal.Name = "FacVal"
        Me.FacVal.Size = New System.Drawing.Size(100, 23)
        '
        'FacPrc
        '
        Me.FacPrc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FacPrc.Image = Global.MapWorks.My.Resources.Resources.APPLY_DK
        Me.FacPrc.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FacPrc.Name = "FacPrc"
        Me.FacPrc.Size = New System.Drawing.Size(23, 20)
        Me.FacPrc.Tag = "APPLY"
        Me.FacPrc.Text = "Apply Factor"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'TblPrt
        '
        Me.TblPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TblPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TblPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TblPrt.Name = "TblPrt"
        Me.TblPrt.Size = New System.Drawing.Size(23, 20)
        Me.TblPrt.Tag = "PRINT"
        Me.TblPrt.Text = "Display in Browser"
        '
        'TblTbl
        '
        Me.TblTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TblTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TblTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TblTbl.Name = "TblTbl"
        Me.TblTbl.Size = New System.Drawing.Size(23, 20)
        Me.TblTbl.Tag = "CAD"
        Me.TblTbl.Text = "Create Table"
        '
        'TblExl
        '
        Me.TblExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TblExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TblExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TblExl.Name = "TblExl"
        Me.TblExl.Size = New System.Drawing.Size(23, 20)
        Me.TblExl.Tag = "EXCEL"
        Me.TblExl.Text = "Export to Excel"
        '
        'TblWrd
        '
        Me.TblWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TblWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TblWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TblWrd.Name = "TblWrd"
        Me.TblWrd.Size = New System.Drawing.Size(23, 20)
        Me.TblWrd.Tag = "WORD"
        Me.TblWrd.Text = "Export to Word"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Help"
        '
        'StaStr
        '
        Me.StaStr.Dock = System.Windows.Forms.DockStyle.None
        Me.StaStr.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HorLab, Me.HorCrd, Me.VerLab, Me.VerCrd, Me.RowLab, Me.NumRow, Me.ColLab, Me.NumCol, Me.HgtLab, Me.CelHgt, Me.WidLab, Me.CelWid, Me.NulLab, Me.NulVal, Me.CurPos})
        Me.StaStr.Location = New System.Drawing.Point(27, 440)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(566, 22)
        Me.StaStr.SizingGrip = False
        '
        'HorLab
        '
        Me.HorLab.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.HorLab.Name = "HorLab"
        Me.HorLab.Size = New System.Drawing.Size(29, 19)
        Me.HorLab.Text = "LLX:"
        '
        'HorCrd
        '
        Me.HorCrd.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.HorCrd.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.HorCrd.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.HorCrd.Name = "HorCrd"
        Me.HorCrd.Size = New System.Drawing.Size(32, 19)
        Me.HorCrd.Text = "0.00"
        '
        'VerLab
        '
        Me.VerLab.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.VerLab.Name = "VerLab"
        Me.VerLab.Size = New System.Drawing.Size(28, 19)
        Me.VerLab.Text = "LLY:"
        '
        'VerCrd
        '
        Me.VerCrd.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.VerCrd.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.VerCrd.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.VerCrd.Name = "VerCrd"
        Me.VerCrd.Size = New System.Drawing.Size(32, 19)
        Me.VerCrd.Text = "0.00"
        '
        'RowLab
        '
        Me.RowLab.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.RowLab.Name = "RowLab"
        Me.RowLab.Size = New System.Drawing.Size(38, 19)
        Me.RowLab.Text = "Rows:"
        '
        'NumRow
        '
        Me.NumRow.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.NumRow.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.NumRow.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.NumRow.Name = "NumRow"
        Me.NumRow.Size = New System.Drawing.Size(17, 19)
        Me.NumRow.Text = "0"
        '
        'ColLab
        '
        Me.ColLab.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.ColLab.Name = "ColLab"
        Me.ColLab.Size = New System.Drawing.Size(30, 19)
        Me.ColLab.Text = "Cols"
        '
        'NumCol
        '
        Me.NumCol.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.NumCol.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.NumCol.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.NumCol.Name = "NumCol"
        Me.NumCol.Size = New System.Drawing.Size(17, 19)
        Me.NumCol.Text = "0"
        '
        'HgtLab
        '
        Me.HgtLab.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.HgtLab.Name = "HgtLab"
        Me.HgtLab.Size = New System.Drawing.Size(47, 19)
        Me.HgtLab.Text = "CelHgt:"
        '
        'CelHgt
        '
        Me.CelHgt.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.CelHgt.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.CelHgt.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.CelHgt.Name = "CelHgt"
        Me.CelHgt.Size = New System.Drawing.Size(26, 19)
        Me.CelHgt.Text = "0.0"
        '
        'WidLab
        '
        Me.WidLab.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.WidLab.Name = "WidLab"
        Me.WidLab.Size = New System.Drawing.Size(48, 19)
        Me.WidLab.Text = "CelWid:"
        '
        'CelWid
        '
        Me.CelWid.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.CelWid.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.CelWid.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.CelWid.Name = "CelWid"
        Me.CelWid.Size = New System.Drawing.Size(26, 19)
        Me.CelWid.Text = "0.0"
        '
        'NulLab
        '
        Me.NulLab.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.NulLab.Name = "NulLab"
        Me.NulLab.Size = New System.Drawing.Size(32, 19)
        Me.NulLab.Text = "Null:"
        '
        'NulVal
        '
        Me.NulVal.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.NulVal.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.NulVal.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.NulVal.Name = "NulVal"
        Me.NulVal.Size = New System.Drawing.Size(46, 19)
        Me.NulVal.Text = "-9999.0"
        '
        'CurPos
        '
        Me.CurPos.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.CurPos.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.CurPos.Margin = New System.Windows.Forms.Padding(3, 2, 0, 0)
        Me.CurPos.Name = "CurPos"
        Me.CurPos.Size = New System.Drawing.Size(82, 20)
        Me.CurPos.Spring = True
        Me.CurPos.Text = "N:0.00  E:0.00"
        '
        'LftBar
        '
        Me.LftBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LftBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RowAdd, Me.RowDel, Me.LftOne, Me.ColAdd, Me.ColDel})
        Me.LftBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.LftBar.Location = New System.Drawing.Point(3, 25)
        Me.LftBar.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LftBar.Name = "LftBar"
        Me.LftBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.LftBar.Size = New System.Drawing.Size(24, 415)
        '
        'RowAdd
        '
        Me.RowAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowAdd.Image = Global.MapWorks.My.Resources.Resources.ROWADDBOT_DK
        Me.RowAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowAdd.Name = "RowAdd"
        Me.RowAdd.Size = New System.Drawing.Size(22, 20)
        Me.RowAdd.Tag = "ROWADDBOT"
        Me.RowAdd.Text = "Row Add"
        '
        'RowDel
        '
        Me.RowDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowDel.Image = Global.MapWorks.My.Resources.Resources.ROWDELBOT_DK
        Me.RowDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowDel.Name = "RowDel"
        Me.RowDel.Size = New System.Drawing.Size(22, 20)
        Me.RowDel.Tag = "ROWDELBOT"
        Me.RowDel.Text = "Row Delete"
        '
        'LftOne
        '
        Me.LftOne.Name = "LftOne"
        Me.LftOne.Size = New System.Drawing.Size(22, 6)
        '
        'ColAdd
        '
        Me.ColAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColAdd.Image = Global.MapWorks.My.Resources.Resources.COLADDRGT_DK
        Me.ColAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColAdd.Name = "ColAdd"
        Me.ColAdd.Size = New System.Drawing.Size(22, 20)
        Me.ColAdd.Tag = "COLADDRGT"
        Me.ColAdd.Text = "Column Add"
        '
        'ColDel
        '
        Me.ColDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColDel.Image = Global.MapWorks.My.Resources.Resources.COLDELRGT_DK
        Me.ColDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColDel.Name = "ColDel"
        Me.ColDel.Size = New System.Drawing.Size(22, 20)
        Me.ColDel.Tag = "COLDELRGT"
        Me.ColDel.Text = "Column Delete"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.LftBar, 0, 1)
        Me.FrmLyo.Controls.Add(Me.StaStr, 1, 2)
        Me.FrmLyo.Controls.Add(Me.WrkGrd, 1, 1)
        Me.FrmLyo.Controls.Add(Me.TooBar, 1, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(2, 2)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(671, 462)
        '
        'SurGridEdit
        '
        Me.ClientSize = New System.Drawing.Size(675, 466)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurGridEdit"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Grid Editor"
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.LftBar.ResumeLayout(False)
        Me.LftBar.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TooBar As System.Windows.Forms.ToolStrip
    Friend WithEvents FacPrc As System.Windows.Forms.ToolStripButton
    Friend WithEvents FacOpt As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents FilLod As System.Windows.Forms.ToolStripButton
    Friend WithEvents FilSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TblPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClpCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClpCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClpPst As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FacVal As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents StaStr As System.Windows.Forms.StatusStrip
    Friend WithEvents HorLab As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HorCrd As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents VerLab As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents VerCrd As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RowLab As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents NumRow As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColLab As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents NumCol As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HgtLab As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CelHgt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents WidLab As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CelWid As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents NulLab As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents NulVal As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CurPos As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TblExl As ToolStripButton
    Friend WithEvents TblWrd As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents TblTbl As ToolStripButton
    Friend WithEvents LftBar As ToolStrip
    Friend WithEvents RowDel As ToolStripButton
    Friend WithEvents RowAdd As ToolStripButton
    Friend WithEvents LftOne As ToolStripSeparator
    Friend WithEvents ColAdd As ToolStripButton
    Friend WithEvents ColDel As ToolStripButton
    Friend WithEvents FrmLyo As TableLayoutPanel
End Class
