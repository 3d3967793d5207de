<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurVolumes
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.ColFld = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriUni = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecUni = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TooStr = New System.Windows.Forms.ToolStrip()
        Me.CalVol = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.LinUni = New System.Windows.Forms.ComboBox()
        Me.IgnZer = New System.Windows.Forms.CheckBox()
        Me.CutLbl = New System.Windows.Forms.Label()
        Me.CutFac = New System.Windows.Forms.TextBox()
        Me.FilLbl = New System.Windows.Forms.Label()
        Me.FilFac = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WgtFac = New System.Windows.Forms.TextBox()
        Me.AppBrk = New System.Windows.Forms.CheckBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpFrm = New System.Windows.Forms.GroupBox()
        Me.BasFrm = New System.Windows.Forms.GroupBox()
        Me.CmpCon = New DotNetSupp.TabControlX()
        Me.CmpPg1 = New System.Windows.Forms.TabPage()
        Me.CmpLo1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpSel = New System.Windows.Forms.Button()
        Me.CmpFil = New System.Windows.Forms.TextBox()
        Me.CmpPg2 = New System.Windows.Forms.TabPage()
        Me.CmpLo2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpBop = New System.Windows.Forms.Button()
        Me.CmpLay = New System.Windows.Forms.CheckedListBox()
        Me.CmpPg3 = New System.Windows.Forms.TabPage()
        Me.CmpLo3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpLlx = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmpUrx = New System.Windows.Forms.TextBox()
        Me.CmpElv = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmpLly = New System.Windows.Forms.TextBox()
        Me.CmpPhp = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CmpUry = New System.Windows.Forms.TextBox()
        Me.CmpPg4 = New System.Windows.Forms.TabPage()
        Me.CmpLo4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmpGrd = New System.Windows.Forms.DataGridView()
        Me.CmpNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CmpTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BasCon = New DotNetSupp.TabControlX()
        Me.BasPg1 = New System.Windows.Forms.TabPage()
        Me.BasLo1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BasSel = New System.Windows.Forms.Button()
        Me.BasFil = New System.Windows.Forms.TextBox()
        Me.BasPg2 = New System.Windows.Forms.TabPage()
        Me.BasLo2 = New System.Windows.Forms.TableLayoutPanel()
        Me.BasBop = New System.Windows.Forms.Button()
        Me.BasLay = New System.Windows.Forms.CheckedListBox()
        Me.BasPg3 = New System.Windows.Forms.TabPage()
        Me.BasLo3 = New System.Windows.Forms.TableLayoutPanel()
        Me.BasLlx = New System.Windows.Forms.TextBox()
        Me.BslLlx = New System.Windows.Forms.Label()
        Me.BslUrx = New System.Windows.Forms.Label()
        Me.BasUrx = New System.Windows.Forms.TextBox()
        Me.BasElv = New System.Windows.Forms.NumericUpDown()
        Me.BslElv = New System.Windows.Forms.Label()
        Me.BslLly = New System.Windows.Forms.Label()
        Me.BasLly = New System.Windows.Forms.TextBox()
        Me.BasPhp = New System.Windows.Forms.Button()
        Me.BslUry = New System.Windows.Forms.Label()
        Me.BasUry = New System.Windows.Forms.TextBox()
        Me.BasPg4 = New System.Windows.Forms.TabPage()
        Me.BasLo4 = New System.Windows.Forms.TableLayoutPanel()
        Me.BasGrd = New System.Windows.Forms.DataGridView()
        Me.BasNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BasTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResFrm.SuspendLayout()
        Me.TooStr.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.CmpFrm.SuspendLayout()
        Me.BasFrm.SuspendLayout()
        Me.CmpCon.SuspendLayout()
        Me.CmpPg1.SuspendLayout()
        Me.CmpLo1.SuspendLayout()
        Me.CmpPg2.SuspendLayout()
        Me.CmpLo2.SuspendLayout()
        Me.CmpPg3.SuspendLayout()
        Me.CmpLo3.SuspendLayout()
        Me.CmpPg4.SuspendLayout()
        Me.CmpLo4.SuspendLayout()
        Me.BasCon.SuspendLayout()
        Me.BasPg1.SuspendLayout()
        Me.BasLo1.SuspendLayout()
        Me.BasPg2.SuspendLayout()
        Me.BasLo2.SuspendLayout()
        Me.BasPg3.SuspendLayout()
        Me.BasLo3.SuspendLayout()
        Me.BasPg4.SuspendLayout()
        Me.BasLo4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ResFrm
        '
        Me.FrmLyo.SetColumnSpan(Me.ResFrm, 2)
        Me.ResFrm.Controls.Add(Me.ResGrd)
        Me.ResFrm.Controls.Add(Me.TooStr)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Location = New System.Drawing.Point(3, 250)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ResFrm.Size = New System.Drawing.Size(497, 252)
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
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColFld, Me.PriVal, Me.PriUni, Me.SecVal, Me.SecUni})
        Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResGrd.Location = New System.Drawing.Point(6, 42)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.RowTemplate.Height = 18
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResGrd.Size = New System.Drawing.Size(485, 204)
        '
        'ColFld
        '
        Me.ColFld.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColFld.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColFld.HeaderText = "Field"
        Me.ColFld.Name = "ColFld"
        Me.ColFld.ReadOnly = True
        Me.ColFld.Width = 54
        '
        'PriVal
        '
        Me.PriVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "0.00"
        Me.PriVal.DefaultCellStyle = DataGridViewCellStyle3
        Me.PriVal.HeaderText = "Primary"
        Me.PriVal.Name = "PriVal"
        Me.PriVal.ReadOnly = True
        Me.PriVal.Width = 66
        '
        'PriUni
        '
        Me.PriUni.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.PriUni.DefaultCellStyle = DataGridViewCellStyle4
        Me.PriUni.HeaderText = "Units"
        Me.PriUni.Name = "PriUni"
        Me.PriUni.ReadOnly = True
        Me.PriUni.Width = 56
        '
        'SecVal
        '
        Me.SecVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "0.00"
        Me.SecVal.DefaultCellStyle = DataGridViewCellStyle5
        Me.SecVal.HeaderText = "Secondary"
        Me.SecVal.Name = "SecVal"
        Me.SecVal.ReadOnly = True
        Me.SecVal.Width = 83
        '
        'SecUni
        '
        Me.SecUni.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.SecUni.DefaultCellStyle = DataGridViewCellStyle6
        Me.SecUni.HeaderText = "Units"
        Me.SecUni.Name = "SecUni"
        Me.SecUni.ReadOnly = True
        Me.SecUni.Width = 56
        '
        'TooStr
        '
        Me.TooStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalVol, Me.SepOne, Me.TbrCpy, Me.TbrSav, Me.SepTwo, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.ShoHlp})
        Me.TooStr.Location = New System.Drawing.Point(6, 16)
        Me.TooStr.Name = "TooStr"
        Me.TooStr.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TooStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooStr.Size = New System.Drawing.Size(485, 26)
        '
        'CalVol
        '
        Me.CalVol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CalVol.Image = Global.MapWorks.My.Resources.Resources.COG_DK
        Me.CalVol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CalVol.Name = "CalVol"
        Me.CalVol.Size = New System.Drawing.Size(23, 20)
        Me.CalVol.Tag = "COG"
        Me.CalVol.Text = "Calculate Results"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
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
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        '
        'TbrPrt
        '
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(23, 20)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Display in Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(23, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Place as Table"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(23, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Export To Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Export to Word"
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
        Me.ShoHlp.Text = "Show Help"
        '
        'OptFrm
        '
        Me.OptFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.OptFrm, 2)
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptFrm.Location = New System.Drawing.Point(3, 174)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.OptFrm.Size = New System.Drawing.Size(497, 70)
        Me.OptFrm.Text = "Options"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 5
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Controls.Add(Me.LinUni, 1, 0)
        Me.OptLyo.Controls.Add(Me.IgnZer, 4, 0)
        Me.OptLyo.Controls.Add(Me.CutLbl, 2, 0)
        Me.OptLyo.Controls.Add(Me.CutFac, 3, 0)
        Me.OptLyo.Controls.Add(Me.FilLbl, 2, 1)
        Me.OptLyo.Controls.Add(Me.FilFac, 3, 1)
        Me.OptLyo.Controls.Add(Me.Label7, 0, 0)
        Me.OptLyo.Controls.Add(Me.Label1, 0, 1)
        Me.OptLyo.Controls.Add(Me.WgtFac, 1, 1)
        Me.OptLyo.Controls.Add(Me.AppBrk, 4, 1)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(6, 19)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 2
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.Size = New System.Drawing.Size(485, 45)
        '
        'LinUni
        '
        Me.LinUni.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinUni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LinUni.FormattingEnabled = True
        Me.LinUni.Items.AddRange(New Object() {"Feet", "Meters", "Unitless"})
        Me.LinUni.Location = New System.Drawing.Point(72, 1)
        Me.LinUni.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LinUni.Name = "LinUni"
        Me.LinUni.Size = New System.Drawing.Size(94, 21)
        '
        'IgnZer
        '
        Me.IgnZer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IgnZer.AutoSize = True
        Me.IgnZer.Location = New System.Drawing.Point(292, 3)
        Me.IgnZer.Name = "IgnZer"
        Me.IgnZer.Size = New System.Drawing.Size(133, 17)
        Me.IgnZer.Text = "Ignore Zero Elevations"
        '
        'CutLbl
        '
        Me.CutLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CutLbl.AutoSize = True
        Me.CutLbl.Location = New System.Drawing.Point(170, 5)
        Me.CutLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.CutLbl.Name = "CutLbl"
        Me.CutLbl.Size = New System.Drawing.Size(59, 13)
        Me.CutLbl.Text = "Cut Factor:"
        Me.CutLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CutFac
        '
        Me.CutFac.AcceptsReturn = True
        Me.CutFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CutFac.BackColor = System.Drawing.SystemColors.Window
        Me.CutFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CutFac.Location = New System.Drawing.Point(232, 1)
        Me.CutFac.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CutFac.MaxLength = 0
        Me.CutFac.Name = "CutFac"
        Me.CutFac.Size = New System.Drawing.Size(54, 20)
        Me.CutFac.Text = "1.00"
        Me.CutFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FilLbl
        '
        Me.FilLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FilLbl.AutoSize = True
        Me.FilLbl.Location = New System.Drawing.Point(174, 27)
        Me.FilLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.FilLbl.Name = "FilLbl"
        Me.FilLbl.Size = New System.Drawing.Size(55, 13)
        Me.FilLbl.Text = "Fill Factor:"
        Me.FilLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FilFac
        '
        Me.FilFac.AcceptsReturn = True
        Me.FilFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilFac.BackColor = System.Drawing.SystemColors.Window
        Me.FilFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilFac.Location = New System.Drawing.Point(232, 24)
        Me.FilFac.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FilFac.MaxLength = 0
        Me.FilFac.Name = "FilFac"
        Me.FilFac.Size = New System.Drawing.Size(54, 20)
        Me.FilFac.Text = "1.00"
        Me.FilFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.Text = "Linear Units:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 27)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.Text = "Weight/Unit:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WgtFac
        '
        Me.WgtFac.AcceptsReturn = True
        Me.WgtFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WgtFac.BackColor = System.Drawing.SystemColors.Window
        Me.WgtFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WgtFac.Location = New System.Drawing.Point(72, 24)
        Me.WgtFac.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.WgtFac.MaxLength = 0
        Me.WgtFac.Name = "WgtFac"
        Me.WgtFac.Size = New System.Drawing.Size(94, 20)
        Me.WgtFac.Text = "1.00"
        Me.WgtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AppBrk
        '
        Me.AppBrk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AppBrk.AutoSize = True
        Me.AppBrk.Location = New System.Drawing.Point(292, 25)
        Me.AppBrk.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.AppBrk.Name = "AppBrk"
        Me.AppBrk.Size = New System.Drawing.Size(144, 17)
        Me.AppBrk.Text = "Apply Defined Breaklines"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.Controls.Add(Me.CmpFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.BasFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(503, 505)
        '
        'CmpFrm
        '
        Me.CmpFrm.Controls.Add(Me.CmpCon)
        Me.CmpFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpFrm.Location = New System.Drawing.Point(254, 3)
        Me.CmpFrm.Name = "CmpFrm"
        Me.CmpFrm.Size = New System.Drawing.Size(246, 165)
        Me.CmpFrm.Text = "Compare Surface"
        '
        'BasFrm
        '
        Me.BasFrm.Controls.Add(Me.BasCon)
        Me.BasFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasFrm.Location = New System.Drawing.Point(3, 3)
        Me.BasFrm.Name = "BasFrm"
        Me.BasFrm.Size = New System.Drawing.Size(245, 165)
        Me.BasFrm.Text = "Base Surface"
        '
        'CmpCon
        '
        Me.CmpCon.Controls.Add(Me.CmpPg1)
        Me.CmpCon.Controls.Add(Me.CmpPg2)
        Me.CmpCon.Controls.Add(Me.CmpPg3)
        Me.CmpCon.Controls.Add(Me.CmpPg4)
        Me.CmpCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpCon.Location = New System.Drawing.Point(3, 16)
        Me.CmpCon.Margin = New System.Windows.Forms.Padding(1, 1, 2, 1)
        Me.CmpCon.Name = "CmpCon"
        Me.CmpCon.SelectedIndex = 0
        Me.CmpCon.Size = New System.Drawing.Size(240, 146)
        '
        'CmpPg1
        '
        Me.CmpPg1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPg1.Controls.Add(Me.CmpLo1)
        Me.CmpPg1.Location = New System.Drawing.Point(4, 25)
        Me.CmpPg1.Name = "CmpPg1"
        Me.CmpPg1.Padding = New System.Windows.Forms.Padding(3)
        Me.CmpPg1.Size = New System.Drawing.Size(232, 117)
        Me.CmpPg1.Text = "File"
        '
        'CmpLo1
        '
        Me.CmpLo1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLo1.ColumnCount = 2
        Me.CmpLo1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CmpLo1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CmpLo1.Controls.Add(Me.CmpSel, 1, 0)
        Me.CmpLo1.Controls.Add(Me.CmpFil, 0, 0)
        Me.CmpLo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLo1.Location = New System.Drawing.Point(3, 3)
        Me.CmpLo1.Name = "CmpLo1"
        Me.CmpLo1.RowCount = 1
        Me.CmpLo1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CmpLo1.Size = New System.Drawing.Size(226, 111)
        '
        'CmpSel
        '
        Me.CmpSel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CmpSel.Location = New System.Drawing.Point(199, 1)
        Me.CmpSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CmpSel.Name = "CmpSel"
        Me.CmpSel.Size = New System.Drawing.Size(24, 19)
        Me.CmpSel.Text = "..."
        '
        'CmpFil
        '
        Me.CmpFil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpFil.Location = New System.Drawing.Point(3, 2)
        Me.CmpFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CmpFil.Multiline = True
        Me.CmpFil.Name = "CmpFil"
        Me.CmpFil.Size = New System.Drawing.Size(190, 107)
        '
        'CmpPg2
        '
        Me.CmpPg2.Controls.Add(Me.CmpLo2)
        Me.CmpPg2.Location = New System.Drawing.Point(4, 25)
        Me.CmpPg2.Name = "CmpPg2"
        Me.CmpPg2.Size = New System.Drawing.Size(244, 125)
        Me.CmpPg2.Text = "Objects"
        '
        'CmpLo2
        '
        Me.CmpLo2.ColumnCount = 2
        Me.CmpLo2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CmpLo2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CmpLo2.Controls.Add(Me.CmpBop, 1, 0)
        Me.CmpLo2.Controls.Add(Me.CmpLay, 0, 0)
        Me.CmpLo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLo2.Location = New System.Drawing.Point(0, 0)
        Me.CmpLo2.Name = "CmpLo2"
        Me.CmpLo2.RowCount = 1
        Me.CmpLo2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CmpLo2.Size = New System.Drawing.Size(244, 125)
        '
        'CmpBop
        '
        Me.CmpBop.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CmpBop.Location = New System.Drawing.Point(219, 1)
        Me.CmpBop.Margin = New System.Windows.Forms.Padding(1)
        Me.CmpBop.Name = "CmpBop"
        Me.CmpBop.Size = New System.Drawing.Size(24, 19)
        Me.CmpBop.Text = "<"
        '
        'CmpLay
        '
        Me.CmpLay.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLay.CheckOnClick = True
        Me.CmpLay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLay.Location = New System.Drawing.Point(3, 2)
        Me.CmpLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CmpLay.MultiColumn = True
        Me.CmpLay.Name = "CmpLay"
        Me.CmpLay.Size = New System.Drawing.Size(212, 121)
        Me.CmpLay.Sorted = True
        '
        'CmpPg3
        '
        Me.CmpPg3.Controls.Add(Me.CmpLo3)
        Me.CmpPg3.Location = New System.Drawing.Point(4, 25)
        Me.CmpPg3.Name = "CmpPg3"
        Me.CmpPg3.Size = New System.Drawing.Size(244, 125)
        Me.CmpPg3.Text = "Plane"
        '
        'CmpLo3
        '
        Me.CmpLo3.ColumnCount = 3
        Me.CmpLo3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CmpLo3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CmpLo3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CmpLo3.Controls.Add(Me.CmpLlx, 1, 0)
        Me.CmpLo3.Controls.Add(Me.Label2, 0, 0)
        Me.CmpLo3.Controls.Add(Me.Label3, 0, 2)
        Me.CmpLo3.Controls.Add(Me.CmpUrx, 1, 2)
        Me.CmpLo3.Controls.Add(Me.CmpElv, 1, 4)
        Me.CmpLo3.Controls.Add(Me.Label4, 0, 4)
        Me.CmpLo3.Controls.Add(Me.Label5, 0, 1)
        Me.CmpLo3.Controls.Add(Me.CmpLly, 1, 1)
        Me.CmpLo3.Controls.Add(Me.CmpPhp, 2, 0)
        Me.CmpLo3.Controls.Add(Me.Label6, 0, 3)
        Me.CmpLo3.Controls.Add(Me.CmpUry, 1, 3)
        Me.CmpLo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLo3.Location = New System.Drawing.Point(0, 0)
        Me.CmpLo3.Name = "CmpLo3"
        Me.CmpLo3.RowCount = 6
        Me.CmpLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CmpLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CmpLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CmpLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CmpLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CmpLo3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CmpLo3.Size = New System.Drawing.Size(244, 125)
        '
        'CmpLlx
        '
        Me.CmpLlx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLlx.Location = New System.Drawing.Point(38, 1)
        Me.CmpLlx.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CmpLlx.Name = "CmpLlx"
        Me.CmpLlx.Size = New System.Drawing.Size(177, 20)
        Me.CmpLlx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 4)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.Text = "LLX:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.Text = "URX:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmpUrx
        '
        Me.CmpUrx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpUrx.Location = New System.Drawing.Point(38, 45)
        Me.CmpUrx.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CmpUrx.Name = "CmpUrx"
        Me.CmpUrx.Size = New System.Drawing.Size(177, 20)
        Me.CmpUrx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpElv
        '
        Me.CmpElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpElv.DecimalPlaces = 2
        Me.CmpElv.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.CmpElv.Location = New System.Drawing.Point(38, 89)
        Me.CmpElv.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CmpElv.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.CmpElv.Minimum = New Decimal(New Integer() {32767, 0, 0, Integer.MinValue})
        Me.CmpElv.Name = "CmpElv"
        Me.CmpElv.Size = New System.Drawing.Size(177, 20)
        Me.CmpElv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 92)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.Text = "ELV:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 26)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.Text = "LLY:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmpLly
        '
        Me.CmpLly.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpLly.Location = New System.Drawing.Point(38, 23)
        Me.CmpLly.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CmpLly.Name = "CmpLly"
        Me.CmpLly.Size = New System.Drawing.Size(177, 20)
        Me.CmpLly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpPhp
        '
        Me.CmpPhp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CmpPhp.Location = New System.Drawing.Point(219, 1)
        Me.CmpPhp.Margin = New System.Windows.Forms.Padding(1)
        Me.CmpPhp.Name = "CmpPhp"
        Me.CmpPhp.Size = New System.Drawing.Size(24, 19)
        Me.CmpPhp.Text = "<"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1, 70)
        Me.Label6.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.Text = "URY:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmpUry
        '
        Me.CmpUry.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpUry.Location = New System.Drawing.Point(38, 67)
        Me.CmpUry.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CmpUry.Name = "CmpUry"
        Me.CmpUry.Size = New System.Drawing.Size(177, 20)
        Me.CmpUry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpPg4
        '
        Me.CmpPg4.Controls.Add(Me.CmpLo4)
        Me.CmpPg4.Location = New System.Drawing.Point(4, 25)
        Me.CmpPg4.Name = "CmpPg4"
        Me.CmpPg4.Size = New System.Drawing.Size(244, 125)
        Me.CmpPg4.Text = "Surface"
        '
        'CmpLo4
        '
        Me.CmpLo4.ColumnCount = 1
        Me.CmpLo4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CmpLo4.Controls.Add(Me.CmpGrd, 0, 0)
        Me.CmpLo4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLo4.Location = New System.Drawing.Point(0, 0)
        Me.CmpLo4.Name = "CmpLo4"
        Me.CmpLo4.RowCount = 1
        Me.CmpLo4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CmpLo4.Size = New System.Drawing.Size(244, 125)
        '
        'CmpGrd
        '
        Me.CmpGrd.AllowUserToAddRows = False
        Me.CmpGrd.AllowUserToDeleteRows = False
        Me.CmpGrd.AllowUserToResizeRows = False
        Me.CmpGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CmpGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.CmpGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CmpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CmpNam, Me.CmpTyp})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CmpGrd.DefaultCellStyle = DataGridViewCellStyle8
        Me.CmpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.CmpGrd.Location = New System.Drawing.Point(3, 3)
        Me.CmpGrd.Name = "CmpGrd"
        Me.CmpGrd.RowHeadersVisible = False
        Me.CmpGrd.RowTemplate.Height = 18
        Me.CmpGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CmpGrd.Size = New System.Drawing.Size(238, 119)
        '
        'CmpNam
        '
        Me.CmpNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CmpNam.HeaderText = "Name"
        Me.CmpNam.Name = "CmpNam"
        Me.CmpNam.ReadOnly = True
        '
        'CmpTyp
        '
        Me.CmpTyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CmpTyp.HeaderText = "Type"
        Me.CmpTyp.Name = "CmpTyp"
        Me.CmpTyp.ReadOnly = True
        Me.CmpTyp.Width = 56
        '
        'BasCon
        '
        Me.BasCon.Controls.Add(Me.BasPg1)
        Me.BasCon.Controls.Add(Me.BasPg2)
        Me.BasCon.Controls.Add(Me.BasPg3)
        Me.BasCon.Controls.Add(Me.BasPg4)
        Me.BasCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasCon.Location = New System.Drawing.Point(3, 16)
        Me.BasCon.Margin = New System.Windows.Forms.Padding(1, 1, 2, 1)
        Me.BasCon.Name = "BasCon"
        Me.BasCon.SelectedIndex = 0
        Me.BasCon.Size = New System.Drawing.Size(239, 146)
        '
        'BasPg1
        '
        Me.BasPg1.BackColor = System.Drawing.SystemColors.Control
        Me.BasPg1.Controls.Add(Me.BasLo1)
        Me.BasPg1.Location = New System.Drawing.Point(4, 25)
        Me.BasPg1.Name = "BasPg1"
        Me.BasPg1.Padding = New System.Windows.Forms.Padding(3)
        Me.BasPg1.Size = New System.Drawing.Size(231, 117)
        Me.BasPg1.Text = "File"
        '
        'BasLo1
        '
        Me.BasLo1.BackColor = System.Drawing.SystemColors.Control
        Me.BasLo1.ColumnCount = 2
        Me.BasLo1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BasLo1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BasLo1.Controls.Add(Me.BasSel, 1, 0)
        Me.BasLo1.Controls.Add(Me.BasFil, 0, 0)
        Me.BasLo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasLo1.Location = New System.Drawing.Point(3, 3)
        Me.BasLo1.Name = "BasLo1"
        Me.BasLo1.RowCount = 1
        Me.BasLo1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BasLo1.Size = New System.Drawing.Size(225, 111)
        '
        'BasSel
        '
        Me.BasSel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BasSel.Location = New System.Drawing.Point(198, 1)
        Me.BasSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BasSel.Name = "BasSel"
        Me.BasSel.Size = New System.Drawing.Size(24, 19)
        Me.BasSel.Text = "..."
        '
        'BasFil
        '
        Me.BasFil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasFil.Location = New System.Drawing.Point(3, 2)
        Me.BasFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BasFil.Multiline = True
        Me.BasFil.Name = "BasFil"
        Me.BasFil.Size = New System.Drawing.Size(189, 107)
        '
        'BasPg2
        '
        Me.BasPg2.Controls.Add(Me.BasLo2)
        Me.BasPg2.Location = New System.Drawing.Point(4, 25)
        Me.BasPg2.Name = "BasPg2"
        Me.BasPg2.Size = New System.Drawing.Size(244, 125)
        Me.BasPg2.Text = "Objects"
        '
        'BasLo2
        '
        Me.BasLo2.ColumnCount = 2
        Me.BasLo2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BasLo2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BasLo2.Controls.Add(Me.BasBop, 1, 0)
        Me.BasLo2.Controls.Add(Me.BasLay, 0, 0)
        Me.BasLo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasLo2.Location = New System.Drawing.Point(0, 0)
        Me.BasLo2.Name = "BasLo2"
        Me.BasLo2.RowCount = 1
        Me.BasLo2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BasLo2.Size = New System.Drawing.Size(244, 125)
        '
        'BasBop
        '
        Me.BasBop.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BasBop.Location = New System.Drawing.Point(219, 1)
        Me.BasBop.Margin = New System.Windows.Forms.Padding(1)
        Me.BasBop.Name = "BasBop"
        Me.BasBop.Size = New System.Drawing.Size(24, 19)
        Me.BasBop.Text = "<"
        '
        'BasLay
        '
        Me.BasLay.BackColor = System.Drawing.SystemColors.Window
        Me.BasLay.CheckOnClick = True
        Me.BasLay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasLay.Location = New System.Drawing.Point(3, 2)
        Me.BasLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BasLay.MultiColumn = True
        Me.BasLay.Name = "BasLay"
        Me.BasLay.Size = New System.Drawing.Size(212, 121)
        Me.BasLay.Sorted = True
        '
        'BasPg3
        '
        Me.BasPg3.Controls.Add(Me.BasLo3)
        Me.BasPg3.Location = New System.Drawing.Point(4, 25)
        Me.BasPg3.Name = "BasPg3"
        Me.BasPg3.Size = New System.Drawing.Size(244, 125)
        Me.BasPg3.Text = "Plane"
        '
        'BasLo3
        '
        Me.BasLo3.ColumnCount = 3
        Me.BasLo3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BasLo3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BasLo3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BasLo3.Controls.Add(Me.BasLlx, 1, 0)
        Me.BasLo3.Controls.Add(Me.BslLlx, 0, 0)
        Me.BasLo3.Controls.Add(Me.BslUrx, 0, 2)
        Me.BasLo3.Controls.Add(Me.BasUrx, 1, 2)
        Me.BasLo3.Controls.Add(Me.BasElv, 1, 4)
        Me.BasLo3.Controls.Add(Me.BslElv, 0, 4)
        Me.BasLo3.Controls.Add(Me.BslLly, 0, 1)
        Me.BasLo3.Controls.Add(Me.BasLly, 1, 1)
        Me.BasLo3.Controls.Add(Me.BasPhp, 2, 0)
        Me.BasLo3.Controls.Add(Me.BslUry, 0, 3)
        Me.BasLo3.Controls.Add(Me.BasUry, 1, 3)
        Me.BasLo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasLo3.Location = New System.Drawing.Point(0, 0)
        Me.BasLo3.Name = "BasLo3"
        Me.BasLo3.RowCount = 6
        Me.BasLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLo3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLo3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BasLo3.Size = New System.Drawing.Size(244, 125)
        '
        'BasLlx
        '
        Me.BasLlx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BasLlx.Location = New System.Drawing.Point(38, 1)
        Me.BasLlx.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BasLlx.Name = "BasLlx"
        Me.BasLlx.Size = New System.Drawing.Size(177, 20)
        Me.BasLlx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BslLlx
        '
        Me.BslLlx.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BslLlx.AutoSize = True
        Me.BslLlx.Location = New System.Drawing.Point(5, 4)
        Me.BslLlx.Margin = New System.Windows.Forms.Padding(1)
        Me.BslLlx.Name = "BslLlx"
        Me.BslLlx.Size = New System.Drawing.Size(29, 13)
        Me.BslLlx.Text = "LLX:"
        Me.BslLlx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BslUrx
        '
        Me.BslUrx.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BslUrx.AutoSize = True
        Me.BslUrx.Location = New System.Drawing.Point(1, 48)
        Me.BslUrx.Margin = New System.Windows.Forms.Padding(1)
        Me.BslUrx.Name = "BslUrx"
        Me.BslUrx.Size = New System.Drawing.Size(33, 13)
        Me.BslUrx.Text = "URX:"
        Me.BslUrx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BasUrx
        '
        Me.BasUrx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BasUrx.Location = New System.Drawing.Point(38, 45)
        Me.BasUrx.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BasUrx.Name = "BasUrx"
        Me.BasUrx.Size = New System.Drawing.Size(177, 20)
        Me.BasUrx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BasElv
        '
        Me.BasElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BasElv.DecimalPlaces = 2
        Me.BasElv.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.BasElv.Location = New System.Drawing.Point(38, 89)
        Me.BasElv.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BasElv.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.BasElv.Minimum = New Decimal(New Integer() {32767, 0, 0, Integer.MinValue})
        Me.BasElv.Name = "BasElv"
        Me.BasElv.Size = New System.Drawing.Size(177, 20)
        Me.BasElv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BslElv
        '
        Me.BslElv.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BslElv.AutoSize = True
        Me.BslElv.Location = New System.Drawing.Point(4, 92)
        Me.BslElv.Margin = New System.Windows.Forms.Padding(1)
        Me.BslElv.Name = "BslElv"
        Me.BslElv.Size = New System.Drawing.Size(30, 13)
        Me.BslElv.Text = "ELV:"
        Me.BslElv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BslLly
        '
        Me.BslLly.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BslLly.AutoSize = True
        Me.BslLly.Location = New System.Drawing.Point(5, 26)
        Me.BslLly.Margin = New System.Windows.Forms.Padding(1)
        Me.BslLly.Name = "BslLly"
        Me.BslLly.Size = New System.Drawing.Size(29, 13)
        Me.BslLly.Text = "LLY:"
        Me.BslLly.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BasLly
        '
        Me.BasLly.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BasLly.Location = New System.Drawing.Point(38, 23)
        Me.BasLly.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BasLly.Name = "BasLly"
        Me.BasLly.Size = New System.Drawing.Size(177, 20)
        Me.BasLly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BasPhp
        '
        Me.BasPhp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BasPhp.Location = New System.Drawing.Point(219, 1)
        Me.BasPhp.Margin = New System.Windows.Forms.Padding(1)
        Me.BasPhp.Name = "BasPhp"
        Me.BasPhp.Size = New System.Drawing.Size(24, 19)
        Me.BasPhp.Text = "<"
        '
        'BslUry
        '
        Me.BslUry.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BslUry.AutoSize = True
        Me.BslUry.Location = New System.Drawing.Point(1, 70)
        Me.BslUry.Margin = New System.Windows.Forms.Padding(1)
        Me.BslUry.Name = "BslUry"
        Me.BslUry.Size = New System.Drawing.Size(33, 13)
        Me.BslUry.Text = "URY:"
        Me.BslUry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BasUry
        '
        Me.BasUry.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BasUry.Location = New System.Drawing.Point(38, 67)
        Me.BasUry.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BasUry.Name = "BasUry"
        Me.BasUry.Size = New System.Drawing.Size(177, 20)
        Me.BasUry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BasPg4
        '
        Me.BasPg4.Controls.Add(Me.BasLo4)
        Me.BasPg4.Location = New System.Drawing.Point(4, 25)
        Me.BasPg4.Name = "BasPg4"
        Me.BasPg4.Size = New System.Drawing.Size(244, 125)
        Me.BasPg4.Text = "Surface"
        '
        'BasLo4
        '
        Me.BasLo4.ColumnCount = 1
        Me.BasLo4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BasLo4.Controls.Add(Me.BasGrd, 0, 0)
        Me.BasLo4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasLo4.Location = New System.Drawing.Point(0, 0)
        Me.BasLo4.Name = "BasLo4"
        Me.BasLo4.RowCount = 1
        Me.BasLo4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BasLo4.Size = New System.Drawing.Size(244, 125)
        '
        'BasGrd
        '
        Me.BasGrd.AllowUserToAddRows = False
        Me.BasGrd.AllowUserToDeleteRows = False
        Me.BasGrd.AllowUserToResizeRows = False
        Me.BasGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BasGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.BasGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BasGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BasNam, Me.BasTyp})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BasGrd.DefaultCellStyle = DataGridViewCellStyle10
        Me.BasGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.BasGrd.Location = New System.Drawing.Point(3, 3)
        Me.BasGrd.Name = "BasGrd"
        Me.BasGrd.RowHeadersVisible = False
        Me.BasGrd.RowTemplate.Height = 18
        Me.BasGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BasGrd.Size = New System.Drawing.Size(238, 119)
        '
        'BasNam
        '
        Me.BasNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.BasNam.HeaderText = "Name"
        Me.BasNam.Name = "BasNam"
        Me.BasNam.ReadOnly = True
        '
        'BasTyp
        '
        Me.BasTyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BasTyp.HeaderText = "Type"
        Me.BasTyp.Name = "BasTyp"
        Me.BasTyp.ReadOnly = True
        Me.BasTyp.Width = 56
        '
        'SurVolumes
        '
        Me.ClientSize = New System.Drawing.Size(509, 511)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(525, 550)
        Me.Name = "SurVolumes"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Volume Calculations"
        Me.ResFrm.ResumeLayout(False)
        Me.ResFrm.PerformLayout()
        Me.TooStr.ResumeLayout(False)
        Me.TooStr.PerformLayout()
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.CmpFrm.ResumeLayout(False)
        Me.BasFrm.ResumeLayout(False)
        Me.CmpCon.ResumeLayout(False)
        Me.CmpPg1.ResumeLayout(False)
        Me.CmpLo1.ResumeLayout(False)
        Me.CmpLo1.PerformLayout()
        Me.CmpPg2.ResumeLayout(False)
        Me.CmpLo2.ResumeLayout(False)
        Me.CmpPg3.ResumeLayout(False)
        Me.CmpLo3.ResumeLayout(False)
        Me.CmpLo3.PerformLayout()
        Me.CmpPg4.ResumeLayout(False)
        Me.CmpLo4.ResumeLayout(False)
        Me.BasCon.ResumeLayout(False)
        Me.BasPg1.ResumeLayout(False)
        Me.BasLo1.ResumeLayout(False)
        Me.BasLo1.PerformLayout()
        Me.BasPg2.ResumeLayout(False)
        Me.BasLo2.ResumeLayout(False)
        Me.BasPg3.ResumeLayout(False)
        Me.BasLo3.ResumeLayout(False)
        Me.BasLo3.PerformLayout()
        Me.BasPg4.ResumeLayout(False)
        Me.BasLo4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ResFrm As GroupBox
    Public WithEvents OptFrm As GroupBox
    Public WithEvents CutFac As TextBox
    Public WithEvents FilFac As TextBox
    Public WithEvents IgnZer As CheckBox
    Public WithEvents CutLbl As Label
    Public WithEvents FilLbl As Label
    Friend WithEvents ResGrd As DataGridView
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents TooStr As ToolStrip
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents TbrPrt As ToolStripButton
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents OptLyo As TableLayoutPanel
    Public WithEvents BasLay As CheckedListBox
    Friend WithEvents BasElv As NumericUpDown
    Friend WithEvents BasSel As Button
    Friend WithEvents BasFil As TextBox
    Friend WithEvents BasBop As Button
    Friend WithEvents BasPhp As Button
    Public WithEvents BslElv As Label
    Public WithEvents BslUrx As Label
    Public WithEvents BslLlx As Label
    Friend WithEvents BasLlx As TextBox
    Friend WithEvents BasUrx As TextBox
    Public WithEvents BslLly As Label
    Public WithEvents BslUry As Label
    Friend WithEvents BasLly As TextBox
    Friend WithEvents BasUry As TextBox
    Friend WithEvents BasFrm As GroupBox
    Friend WithEvents BasLo2 As TableLayoutPanel
    Friend WithEvents BasLo3 As TableLayoutPanel
    Friend WithEvents BasLo4 As TableLayoutPanel
    Friend WithEvents BasLo1 As TableLayoutPanel
    Public WithEvents WgtFac As TextBox
    Public WithEvents Label1 As Label
    Friend WithEvents BasGrd As DataGridView
    Friend WithEvents BasCon As DotNetSupp.TabControlX
    Friend WithEvents BasPg1 As TabPage
    Friend WithEvents BasPg2 As TabPage
    Friend WithEvents BasPg3 As TabPage
    Friend WithEvents BasPg4 As TabPage
    Friend WithEvents CmpFrm As GroupBox
    Friend WithEvents CmpCon As DotNetSupp.TabControlX
    Friend WithEvents CmpPg1 As TabPage
    Friend WithEvents CmpLo1 As TableLayoutPanel
    Friend WithEvents CmpSel As Button
    Friend WithEvents CmpFil As TextBox
    Friend WithEvents CmpPg2 As TabPage
    Friend WithEvents CmpLo2 As TableLayoutPanel
    Friend WithEvents CmpBop As Button
    Public WithEvents CmpLay As CheckedListBox
    Friend WithEvents CmpPg3 As TabPage
    Friend WithEvents CmpLo3 As TableLayoutPanel
    Friend WithEvents CmpLlx As TextBox
    Public WithEvents Label2 As Label
    Public WithEvents Label3 As Label
    Friend WithEvents CmpUrx As TextBox
    Friend WithEvents CmpElv As NumericUpDown
    Public WithEvents Label4 As Label
    Public WithEvents Label5 As Label
    Friend WithEvents CmpLly As TextBox
    Friend WithEvents CmpPhp As Button
    Public WithEvents Label6 As Label
    Friend WithEvents CmpUry As TextBox
    Friend WithEvents CmpPg4 As TabPage
    Friend WithEvents CmpLo4 As TableLayoutPanel
    Friend WithEvents CmpGrd As DataGridView
    Friend WithEvents CalVol As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents LinUni As ComboBox
    Public WithEvents Label7 As Label
    Friend WithEvents CmpNam As DataGridViewTextBoxColumn
    Friend WithEvents CmpTyp As DataGridViewTextBoxColumn
    Friend WithEvents BasNam As DataGridViewTextBoxColumn
    Friend WithEvents BasTyp As DataGridViewTextBoxColumn
    Friend WithEvents ColFld As DataGridViewTextBoxColumn
    Friend WithEvents PriVal As DataGridViewTextBoxColumn
    Friend WithEvents PriUni As DataGridViewTextBoxColumn
    Friend WithEvents SecVal As DataGridViewTextBoxColumn
    Friend WithEvents SecUni As DataGridViewTextBoxColumn
    Public WithEvents AppBrk As CheckBox
End Class
