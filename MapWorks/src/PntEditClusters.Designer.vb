<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntEditClusters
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Accept = New System.Windows.Forms.Button()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.ResTbr = New System.Windows.Forms.ToolStrip()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ElvFrm = New System.Windows.Forms.GroupBox()
        Me.ElvHiv = New System.Windows.Forms.RadioButton()
        Me.ElvLov = New System.Windows.Forms.RadioButton()
        Me.ElvHin = New System.Windows.Forms.RadioButton()
        Me.ElvLon = New System.Windows.Forms.RadioButton()
        Me.ElvAvg = New System.Windows.Forms.RadioButton()
        Me.CrdFrm = New System.Windows.Forms.GroupBox()
        Me.CrdHiv = New System.Windows.Forms.RadioButton()
        Me.CrdLov = New System.Windows.Forms.RadioButton()
        Me.CrdHin = New System.Windows.Forms.RadioButton()
        Me.CrdLon = New System.Windows.Forms.RadioButton()
        Me.CrdAvg = New System.Windows.Forms.RadioButton()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.PtsFrm = New System.Windows.Forms.GroupBox()
        Me.PtrLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpLab = New System.Windows.Forms.Label()
        Me.GrpLst = New System.Windows.Forms.ComboBox()
        Me.GrpTmp = New System.Windows.Forms.Button()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.PntMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AddPnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OldNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OldEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NewNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NewEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NewElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VerDis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesFrm = New System.Windows.Forms.GroupBox()
        Me.DesCmb = New System.Windows.Forms.RadioButton()
        Me.DesHin = New System.Windows.Forms.RadioButton()
        Me.DesLon = New System.Windows.Forms.RadioButton()
        Me.PntFrm = New System.Windows.Forms.GroupBox()
        Me.PntNew = New System.Windows.Forms.RadioButton()
        Me.PntHgh = New System.Windows.Forms.RadioButton()
        Me.PntLow = New System.Windows.Forms.RadioButton()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DesMat = New System.Windows.Forms.CheckBox()
        Me.PntGrp = New System.Windows.Forms.ComboBox()
        Me.FndRad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ResTbr.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.ElvFrm.SuspendLayout()
        Me.CrdFrm.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PtsFrm.SuspendLayout()
        Me.PtrLyo.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.DesFrm.SuspendLayout()
        Me.PntFrm.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(95, 28)
        Me.Accept.Text = "OK"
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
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
        'ResTbr
        '
        Me.ResTbr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ResTbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.ToolStripSeparator4, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.ResTbr.Location = New System.Drawing.Point(6, 16)
        Me.ResTbr.Name = "ResTbr"
        Me.ResTbr.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ResTbr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ResTbr.Size = New System.Drawing.Size(473, 26)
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
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 4
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.Controls.Add(Me.ElvFrm, 2, 1)
        Me.FrmLyo.Controls.Add(Me.CrdFrm, 1, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.Controls.Add(Me.PtsFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.DesFrm, 3, 1)
        Me.FrmLyo.Controls.Add(Me.PntFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(497, 573)
        '
        'ElvFrm
        '
        Me.ElvFrm.AutoSize = True
        Me.ElvFrm.Controls.Add(Me.ElvHiv)
        Me.ElvFrm.Controls.Add(Me.ElvLov)
        Me.ElvFrm.Controls.Add(Me.ElvHin)
        Me.ElvFrm.Controls.Add(Me.ElvLon)
        Me.ElvFrm.Controls.Add(Me.ElvAvg)
        Me.ElvFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElvFrm.Location = New System.Drawing.Point(250, 65)
        Me.ElvFrm.Name = "ElvFrm"
        Me.ElvFrm.Size = New System.Drawing.Size(116, 129)
        Me.ElvFrm.Text = "Elevation"
        '
        'ElvHiv
        '
        Me.ElvHiv.AutoSize = True
        Me.ElvHiv.Location = New System.Drawing.Point(9, 94)
        Me.ElvHiv.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvHiv.Name = "ElvHiv"
        Me.ElvHiv.Size = New System.Drawing.Size(91, 17)
        Me.ElvHiv.Text = "Highest Value"
        '
        'ElvLov
        '
        Me.ElvLov.AutoSize = True
        Me.ElvLov.Location = New System.Drawing.Point(9, 75)
        Me.ElvLov.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvLov.Name = "ElvLov"
        Me.ElvLov.Size = New System.Drawing.Size(89, 17)
        Me.ElvLov.Text = "Lowest Value"
        '
        'ElvHin
        '
        Me.ElvHin.AutoSize = True
        Me.ElvHin.Location = New System.Drawing.Point(9, 56)
        Me.ElvHin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvHin.Name = "ElvHin"
        Me.ElvHin.Size = New System.Drawing.Size(101, 17)
        Me.ElvHin.Text = "Highest Number"
        '
        'ElvLon
        '
        Me.ElvLon.AutoSize = True
        Me.ElvLon.Location = New System.Drawing.Point(9, 37)
        Me.ElvLon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvLon.Name = "ElvLon"
        Me.ElvLon.Size = New System.Drawing.Size(99, 17)
        Me.ElvLon.Text = "Lowest Number"
        '
        'ElvAvg
        '
        Me.ElvAvg.AutoSize = True
        Me.ElvAvg.Checked = True
        Me.ElvAvg.Location = New System.Drawing.Point(9, 18)
        Me.ElvAvg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvAvg.Name = "ElvAvg"
        Me.ElvAvg.Size = New System.Drawing.Size(65, 17)
        Me.ElvAvg.Text = "Average"
        '
        'CrdFrm
        '
        Me.CrdFrm.AutoSize = True
        Me.CrdFrm.Controls.Add(Me.CrdHiv)
        Me.CrdFrm.Controls.Add(Me.CrdLov)
        Me.CrdFrm.Controls.Add(Me.CrdHin)
        Me.CrdFrm.Controls.Add(Me.CrdLon)
        Me.CrdFrm.Controls.Add(Me.CrdAvg)
        Me.CrdFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrdFrm.Location = New System.Drawing.Point(128, 65)
        Me.CrdFrm.Name = "CrdFrm"
        Me.CrdFrm.Size = New System.Drawing.Size(116, 129)
        Me.CrdFrm.Text = "Coordinates"
        '
        'CrdHiv
        '
        Me.CrdHiv.AutoSize = True
        Me.CrdHiv.Location = New System.Drawing.Point(9, 94)
        Me.CrdHiv.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CrdHiv.Name = "CrdHiv"
        Me.CrdHiv.Size = New System.Drawing.Size(91, 17)
        Me.CrdHiv.Text = "Highest Value"
        '
        'CrdLov
        '
        Me.CrdLov.AutoSize = True
        Me.CrdLov.Location = New System.Drawing.Point(9, 75)
        Me.CrdLov.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CrdLov.Name = "CrdLov"
        Me.CrdLov.Size = New System.Drawing.Size(89, 17)
        Me.CrdLov.Text = "Lowest Value"
        '
        'CrdHin
        '
        Me.CrdHin.AutoSize = True
        Me.CrdHin.Location = New System.Drawing.Point(9, 56)
        Me.CrdHin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CrdHin.Name = "CrdHin"
        Me.CrdHin.Size = New System.Drawing.Size(101, 17)
        Me.CrdHin.Text = "Highest Number"
        '
        'CrdLon
        '
        Me.CrdLon.AutoSize = True
        Me.CrdLon.Location = New System.Drawing.Point(9, 37)
        Me.CrdLon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CrdLon.Name = "CrdLon"
        Me.CrdLon.Size = New System.Drawing.Size(99, 17)
        Me.CrdLon.Text = "Lowest Number"
        '
        'CrdAvg
        '
        Me.CrdAvg.AutoSize = True
        Me.CrdAvg.Checked = True
        Me.CrdAvg.Location = New System.Drawing.Point(9, 18)
        Me.CrdAvg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CrdAvg.Name = "CrdAvg"
        Me.CrdAvg.Size = New System.Drawing.Size(65, 17)
        Me.CrdAvg.Text = "Average"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 4)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(97, 533)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.Size = New System.Drawing.Size(303, 34)
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(104, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(95, 28)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(205, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(95, 28)
        Me.ShoHlp.Text = "Help ..."
        '
        'PtsFrm
        '
        Me.PtsFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.PtsFrm, 4)
        Me.PtsFrm.Controls.Add(Me.PtrLyo)
        Me.PtsFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PtsFrm.Location = New System.Drawing.Point(6, 3)
        Me.PtsFrm.Name = "PtsFrm"
        Me.PtsFrm.Padding = New System.Windows.Forms.Padding(9, 6, 6, 9)
        Me.PtsFrm.Size = New System.Drawing.Size(485, 56)
        Me.PtsFrm.Text = "Process Points"
        '
        'PtrLyo
        '
        Me.PtrLyo.AutoSize = True
        Me.PtrLyo.ColumnCount = 3
        Me.PtrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PtrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PtrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PtrLyo.Controls.Add(Me.GrpLab, 0, 0)
        Me.PtrLyo.Controls.Add(Me.GrpLst, 1, 0)
        Me.PtrLyo.Controls.Add(Me.GrpTmp, 2, 0)
        Me.PtrLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PtrLyo.Location = New System.Drawing.Point(9, 19)
        Me.PtrLyo.Name = "PtrLyo"
        Me.PtrLyo.RowCount = 1
        Me.PtrLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PtrLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.PtrLyo.Size = New System.Drawing.Size(470, 28)
        '
        'GrpLab
        '
        Me.GrpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLab.AutoSize = True
        Me.GrpLab.Location = New System.Drawing.Point(3, 7)
        Me.GrpLab.Name = "GrpLab"
        Me.GrpLab.Size = New System.Drawing.Size(66, 13)
        Me.GrpLab.Text = "Point Group:"
        Me.GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpLst
        '
        Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpLst.FormattingEnabled = True
        Me.GrpLst.Location = New System.Drawing.Point(75, 3)
        Me.GrpLst.Name = "GrpLst"
        Me.GrpLst.Size = New System.Drawing.Size(362, 21)
        Me.GrpLst.Sorted = True
        '
        'GrpTmp
        '
        Me.GrpTmp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpTmp.Location = New System.Drawing.Point(443, 2)
        Me.GrpTmp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpTmp.Name = "GrpTmp"
        Me.GrpTmp.Size = New System.Drawing.Size(24, 24)
        Me.GrpTmp.Text = "<"
        '
        'ResFrm
        '
        Me.FrmLyo.SetColumnSpan(Me.ResFrm, 4)
        Me.ResFrm.Controls.Add(Me.WrkGrd)
        Me.ResFrm.Controls.Add(Me.ResTbr)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Location = New System.Drawing.Point(6, 254)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ResFrm.Size = New System.Drawing.Size(485, 273)
        Me.ResFrm.Text = "Results"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntMod, Me.AddPnt, Me.OldNor, Me.OldEas, Me.Column6, Me.NewNor, Me.NewEas, Me.NewElv, Me.Column7, Me.Column8, Me.VerDis, Me.PntDes})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(6, 42)
        Me.WrkGrd.MultiSelect = False
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.RowTemplate.Height = 20
        Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.WrkGrd.Size = New System.Drawing.Size(473, 225)
        '
        'PntMod
        '
        Me.PntMod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PntMod.DefaultCellStyle = DataGridViewCellStyle8
        Me.PntMod.FillWeight = 2.0!
        Me.PntMod.HeaderText = "*"
        Me.PntMod.Name = "PntMod"
        Me.PntMod.Width = 20
        '
        'AddPnt
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.AddPnt.DefaultCellStyle = DataGridViewCellStyle3
        Me.AddPnt.FillWeight = 42.5905!
        Me.AddPnt.HeaderText = "Point"
        Me.AddPnt.Name = "AddPnt"
        Me.AddPnt.Width = 56
        '
        'OldNor
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N3"
        Me.OldNor.DefaultCellStyle = DataGridViewCellStyle4
        Me.OldNor.FillWeight = 65.89539!
        Me.OldNor.HeaderText = "Old North"
        Me.OldNor.Name = "OldNor"
        Me.OldNor.ReadOnly = True
        Me.OldNor.Width = 78
        '
        'OldEas
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N3"
        Me.OldEas.DefaultCellStyle = DataGridViewCellStyle9
        Me.OldEas.FillWeight = 68.38605!
        Me.OldEas.HeaderText = "Old East"
        Me.OldEas.Name = "OldEas"
        Me.OldEas.ReadOnly = True
        Me.OldEas.Width = 72
        '
        'Column6
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column6.FillWeight = 46.87829!
        Me.Column6.HeaderText = "Old Elev"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 71
        '
        'NewNor
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N3"
        Me.NewNor.DefaultCellStyle = DataGridViewCellStyle10
        Me.NewNor.FillWeight = 59.34454!
        Me.NewNor.HeaderText = "New North"
        Me.NewNor.Name = "NewNor"
        Me.NewNor.Width = 83
        '
        'NewEas
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N3"
        Me.NewEas.DefaultCellStyle = DataGridViewCellStyle6
        Me.NewEas.FillWeight = 47.65988!
        Me.NewEas.HeaderText = "New East"
        Me.NewEas.Name = "NewEas"
        Me.NewEas.Width = 77
        '
        'NewElv
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        Me.NewElv.DefaultCellStyle = DataGridViewCellStyle11
        Me.NewElv.FillWeight = 22.9813!
        Me.NewElv.HeaderText = "New Elev"
        Me.NewElv.Name = "NewElv"
        Me.NewElv.Width = 76
        '
        'Column7
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column7.FillWeight = 25.28961!
        Me.Column7.HeaderText = "Azimuth"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 70
        '
        'Column8
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column8.FillWeight = 21.66879!
        Me.Column8.HeaderText = "Distance"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 73
        '
        'VerDis
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        Me.VerDis.DefaultCellStyle = DataGridViewCellStyle13
        Me.VerDis.HeaderText = "Vertical"
        Me.VerDis.Name = "VerDis"
        Me.VerDis.ReadOnly = True
        Me.VerDis.Width = 67
        '
        'PntDes
        '
        Me.PntDes.HeaderText = "Description"
        Me.PntDes.Name = "PntDes"
        Me.PntDes.Width = 85
        '
        'DesFrm
        '
        Me.DesFrm.Controls.Add(Me.DesCmb)
        Me.DesFrm.Controls.Add(Me.DesHin)
        Me.DesFrm.Controls.Add(Me.DesLon)
        Me.DesFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DesFrm.Location = New System.Drawing.Point(372, 65)
        Me.DesFrm.Name = "DesFrm"
        Me.DesFrm.Size = New System.Drawing.Size(119, 129)
        Me.DesFrm.Text = "Description"
        '
        'DesCmb
        '
        Me.DesCmb.AutoSize = True
        Me.DesCmb.Checked = True
        Me.DesCmb.Location = New System.Drawing.Point(9, 18)
        Me.DesCmb.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DesCmb.Name = "DesCmb"
        Me.DesCmb.Size = New System.Drawing.Size(72, 17)
        Me.DesCmb.Text = "Combined"
        '
        'DesHin
        '
        Me.DesHin.AutoSize = True
        Me.DesHin.Location = New System.Drawing.Point(9, 56)
        Me.DesHin.Margin = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.DesHin.Name = "DesHin"
        Me.DesHin.Size = New System.Drawing.Size(101, 17)
        Me.DesHin.Text = "Highest Number"
        '
        'DesLon
        '
        Me.DesLon.AutoSize = True
        Me.DesLon.Location = New System.Drawing.Point(9, 37)
        Me.DesLon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DesLon.Name = "DesLon"
        Me.DesLon.Size = New System.Drawing.Size(99, 17)
        Me.DesLon.Text = "Lowest Number"
        '
        'PntFrm
        '
        Me.PntFrm.AutoSize = True
        Me.PntFrm.Controls.Add(Me.PntNew)
        Me.PntFrm.Controls.Add(Me.PntHgh)
        Me.PntFrm.Controls.Add(Me.PntLow)
        Me.PntFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntFrm.Location = New System.Drawing.Point(6, 65)
        Me.PntFrm.Name = "PntFrm"
        Me.PntFrm.Size = New System.Drawing.Size(116, 129)
        Me.PntFrm.Text = "Point"
        '
        'PntNew
        '
        Me.PntNew.AutoSize = True
        Me.PntNew.Checked = True
        Me.PntNew.Location = New System.Drawing.Point(9, 18)
        Me.PntNew.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntNew.Name = "PntNew"
        Me.PntNew.Size = New System.Drawing.Size(87, 17)
        Me.PntNew.Text = "New Number"
        '
        'PntHgh
        '
        Me.PntHgh.AutoSize = True
        Me.PntHgh.Location = New System.Drawing.Point(9, 56)
        Me.PntHgh.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntHgh.Name = "PntHgh"
        Me.PntHgh.Size = New System.Drawing.Size(101, 17)
        Me.PntHgh.Text = "Highest Number"
        '
        'PntLow
        '
        Me.PntLow.AutoSize = True
        Me.PntLow.Location = New System.Drawing.Point(9, 37)
        Me.PntLow.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntLow.Name = "PntLow"
        Me.PntLow.Size = New System.Drawing.Size(99, 17)
        Me.PntLow.Text = "Lowest Number"
        '
        'PrmFrm
        '
        Me.FrmLyo.SetColumnSpan(Me.PrmFrm, 4)
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(6, 200)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.PrmFrm.Size = New System.Drawing.Size(485, 48)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 5
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.Label4, 0, 0)
        Me.PrmLyo.Controls.Add(Me.DesMat, 4, 0)
        Me.PrmLyo.Controls.Add(Me.PntGrp, 3, 0)
        Me.PrmLyo.Controls.Add(Me.FndRad, 1, 0)
        Me.PrmLyo.Controls.Add(Me.Label1, 2, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 1
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(473, 29)
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.Text = "Radius:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesMat
        '
        Me.DesMat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DesMat.AutoSize = True
        Me.DesMat.Location = New System.Drawing.Point(332, 6)
        Me.DesMat.Name = "DesMat"
        Me.DesMat.Size = New System.Drawing.Size(138, 17)
        Me.DesMat.Text = "Description Must Match"
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
        Me.PntGrp.Location = New System.Drawing.Point(163, 4)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(163, 21)
        '
        'FndRad
        '
        Me.FndRad.AcceptsReturn = True
        Me.FndRad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FndRad.BackColor = System.Drawing.SystemColors.Window
        Me.FndRad.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FndRad.Location = New System.Drawing.Point(52, 4)
        Me.FndRad.MaxLength = 0
        Me.FndRad.Name = "FndRad"
        Me.FndRad.Size = New System.Drawing.Size(60, 20)
        Me.FndRad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(118, 8)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.Text = "Group:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PntEditClusters
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(497, 573)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(505, 475)
        Me.Name = "PntEditClusters"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point Clusters"
        Me.ResTbr.ResumeLayout(False)
        Me.ResTbr.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ElvFrm.ResumeLayout(False)
        Me.ElvFrm.PerformLayout()
        Me.CrdFrm.ResumeLayout(False)
        Me.CrdFrm.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.PtsFrm.ResumeLayout(False)
        Me.PtsFrm.PerformLayout()
        Me.PtrLyo.ResumeLayout(False)
        Me.PtrLyo.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.ResFrm.PerformLayout()
        Me.DesFrm.ResumeLayout(False)
        Me.DesFrm.PerformLayout()
        Me.PntFrm.ResumeLayout(False)
        Me.PntFrm.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResTbr As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents PtsFrm As System.Windows.Forms.GroupBox
    Public WithEvents ResFrm As System.Windows.Forms.GroupBox
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents DesFrm As System.Windows.Forms.GroupBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents FndRad As System.Windows.Forms.TextBox
    Friend WithEvents PntFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PntHgh As System.Windows.Forms.RadioButton
    Friend WithEvents PntLow As System.Windows.Forms.RadioButton
    Friend WithEvents ElvFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ElvHin As System.Windows.Forms.RadioButton
    Friend WithEvents ElvLon As System.Windows.Forms.RadioButton
    Friend WithEvents ElvAvg As System.Windows.Forms.RadioButton
    Friend WithEvents CrdFrm As System.Windows.Forms.GroupBox
    Friend WithEvents CrdHin As System.Windows.Forms.RadioButton
    Friend WithEvents CrdLon As System.Windows.Forms.RadioButton
    Friend WithEvents CrdAvg As System.Windows.Forms.RadioButton
    Friend WithEvents ElvHiv As System.Windows.Forms.RadioButton
    Friend WithEvents ElvLov As System.Windows.Forms.RadioButton
    Friend WithEvents CrdHiv As System.Windows.Forms.RadioButton
    Friend WithEvents CrdLov As System.Windows.Forms.RadioButton
    Private WithEvents DesMat As System.Windows.Forms.CheckBox
    Friend WithEvents PntNew As System.Windows.Forms.RadioButton
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents DesHin As System.Windows.Forms.RadioButton
    Friend WithEvents DesLon As System.Windows.Forms.RadioButton
    Friend WithEvents DesCmb As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents PntGrp As System.Windows.Forms.ComboBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PtrLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents GrpLab As System.Windows.Forms.Label
    Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
    Public WithEvents GrpTmp As System.Windows.Forms.Button
    Friend WithEvents PntMod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddPnt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NewNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NewEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NewElv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VerDis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntDes As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
