<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EntDataFloat
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntDataFloat))
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.FldNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.SepFou = New System.Windows.Forms.ToolStripSeparator()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ObjSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.RowAdd = New System.Windows.Forms.ToolStripButton()
        Me.RowIns = New System.Windows.Forms.ToolStripButton()
        Me.RowDel = New System.Windows.Forms.ToolStripButton()
        Me.RowUpp = New System.Windows.Forms.ToolStripButton()
        Me.RowDwn = New System.Windows.Forms.ToolStripButton()
        Me.SrtAsc = New System.Windows.Forms.ToolStripButton()
        Me.SynAtt = New System.Windows.Forms.ToolStripButton()
        Me.ClpCut = New System.Windows.Forms.ToolStripButton()
        Me.ClpCpy = New System.Windows.Forms.ToolStripButton()
        Me.ClpPst = New System.Windows.Forms.ToolStripButton()
        Me.PrtDat = New System.Windows.Forms.ToolStripButton()
        Me.ExpTbl = New System.Windows.Forms.ToolStripButton()
        Me.ExpExl = New System.Windows.Forms.ToolStripButton()
        Me.ExpWrd = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.StaLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.TblLbl = New System.Windows.Forms.ToolStripLabel()
        Me.TblNam = New System.Windows.Forms.ToolStripComboBox()
        Me.TooBar.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.TopBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldNam, Me.FldVal})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle5
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(0, 25)
        Me.WrkGrd.MultiSelect = False
        Me.WrkGrd.Name = "WrkGrd"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.WrkGrd.RowHeadersWidth = 24
        Me.WrkGrd.Size = New System.Drawing.Size(233, 426)
        '
        'FldNam
        '
        Me.FldNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FldNam.HeaderText = "Field"
        Me.FldNam.Name = "FldNam"
        Me.FldNam.ReadOnly = True
        Me.FldNam.Width = 54
        '
        'FldVal
        '
        Me.FldVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FldVal.HeaderText = "Value"
        Me.FldVal.Name = "FldVal"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(20, 6)
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(20, 6)
        '
        'SepFou
        '
        Me.SepFou.Name = "SepFou"
        Me.SepFou.Size = New System.Drawing.Size(20, 6)
        '
        'TooBar
        '
        Me.TooBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.TooBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ObjSav, Me.SepOne, Me.RowAdd, Me.RowIns, Me.RowDel, Me.RowUpp, Me.RowDwn, Me.SrtAsc, Me.SynAtt, Me.SepTwo, Me.ClpCut, Me.ClpCpy, Me.ClpPst, Me.SepThr, Me.PrtDat, Me.ExpTbl, Me.ExpExl, Me.ExpWrd, Me.SepFou, Me.ShoHlp, Me.ToolStripLabel1})
        Me.TooBar.Location = New System.Drawing.Point(233, 0)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(25, 473)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(20, 19)
        Me.ToolStripButton1.Text = " "
        '
        'ObjSav
        '
        Me.ObjSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ObjSav.Enabled = False
        Me.ObjSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.ObjSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ObjSav.Name = "ObjSav"
        Me.ObjSav.Size = New System.Drawing.Size(20, 20)
        Me.ObjSav.Tag = "SAVE"
        Me.ObjSav.Text = "Save"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(20, 6)
        '
        'RowAdd
        '
        Me.RowAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowAdd.Image = Global.MapWorks.My.Resources.Resources.ROWADDBOT_DK
        Me.RowAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowAdd.Name = "RowAdd"
        Me.RowAdd.Size = New System.Drawing.Size(20, 20)
        Me.RowAdd.Tag = "ROWADDBOT"
        Me.RowAdd.Text = "Add Row"
        '
        'RowIns
        '
        Me.RowIns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowIns.Enabled = False
        Me.RowIns.Image = Global.MapWorks.My.Resources.Resources.ROWINSMID_DK
        Me.RowIns.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowIns.Name = "RowIns"
        Me.RowIns.Size = New System.Drawing.Size(20, 20)
        Me.RowIns.Tag = "ROWINSMID"
        Me.RowIns.Text = "Insert Row"
        '
        'RowDel
        '
        Me.RowDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowDel.Enabled = False
        Me.RowDel.Image = Global.MapWorks.My.Resources.Resources.ROWDELBOT_DK
        Me.RowDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowDel.Name = "RowDel"
        Me.RowDel.Size = New System.Drawing.Size(20, 20)
        Me.RowDel.Tag = "ROWDELBOT"
        Me.RowDel.Text = "Delete Row"
        '
        'RowUpp
        '
        Me.RowUpp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowUpp.Enabled = False
        Me.RowUpp.Image = Global.MapWorks.My.Resources.Resources.ROWMOVUPP_DK
        Me.RowUpp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowUpp.Name = "RowUpp"
        Me.RowUpp.Size = New System.Drawing.Size(20, 20)
        Me.RowUpp.Tag = "ROWMOVUPP"
        Me.RowUpp.Text = "Move Up"
        '
        'RowDwn
        '
        Me.RowDwn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowDwn.Enabled = False
        Me.RowDwn.Image = Global.MapWorks.My.Resources.Resources.ROWMOVDNN_DK
        Me.RowDwn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowDwn.Name = "RowDwn"
        Me.RowDwn.Size = New System.Drawing.Size(20, 20)
        Me.RowDwn.Tag = "ROWMOVDNN"
        Me.RowDwn.Text = "Move Down"
        '
        'SrtAsc
        '
        Me.SrtAsc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SrtAsc.Enabled = False
        Me.SrtAsc.Image = Global.MapWorks.My.Resources.Resources.SORTASC_DK
        Me.SrtAsc.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SrtAsc.Name = "SrtAsc"
        Me.SrtAsc.Size = New System.Drawing.Size(20, 20)
        Me.SrtAsc.Tag = "SORTASC"
        Me.SrtAsc.Text = "Sort"
        '
        'SynAtt
        '
        Me.SynAtt.CheckOnClick = True
        Me.SynAtt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SynAtt.Enabled = False
        Me.SynAtt.Image = Global.MapWorks.My.Resources.Resources.SYNCH_DK
        Me.SynAtt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SynAtt.Name = "SynAtt"
        Me.SynAtt.Size = New System.Drawing.Size(20, 20)
        Me.SynAtt.Tag = "SYNCH"
        Me.SynAtt.Text = "Synchronize Attributes"
        '
        'ClpCut
        '
        Me.ClpCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpCut.Image = Global.MapWorks.My.Resources.Resources.CUT_DK
        Me.ClpCut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpCut.Name = "ClpCut"
        Me.ClpCut.Size = New System.Drawing.Size(20, 20)
        Me.ClpCut.Tag = "CUT"
        Me.ClpCut.Text = "Cut"
        '
        'ClpCpy
        '
        Me.ClpCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.ClpCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpCpy.Name = "ClpCpy"
        Me.ClpCpy.Size = New System.Drawing.Size(20, 20)
        Me.ClpCpy.Tag = "COPY"
        Me.ClpCpy.Text = "Copy"
        '
        'ClpPst
        '
        Me.ClpPst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpPst.Image = Global.MapWorks.My.Resources.Resources.PASTE_DK
        Me.ClpPst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpPst.Name = "ClpPst"
        Me.ClpPst.Size = New System.Drawing.Size(20, 20)
        Me.ClpPst.Tag = "PASTE"
        Me.ClpPst.Text = "Paste"
        '
        'PrtDat
        '
        Me.PrtDat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrtDat.Enabled = False
        Me.PrtDat.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.PrtDat.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrtDat.Name = "PrtDat"
        Me.PrtDat.Size = New System.Drawing.Size(20, 20)
        Me.PrtDat.Tag = "PRINT"
        Me.PrtDat.Text = "Display in Browser"
        '
        'ExpTbl
        '
        Me.ExpTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpTbl.Enabled = False
        Me.ExpTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.ExpTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpTbl.Name = "ExpTbl"
        Me.ExpTbl.Size = New System.Drawing.Size(20, 20)
        Me.ExpTbl.Tag = "CAD"
        Me.ExpTbl.Text = "Send to CAD"
        '
        'ExpExl
        '
        Me.ExpExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpExl.Enabled = False
        Me.ExpExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.ExpExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpExl.Name = "ExpExl"
        Me.ExpExl.Size = New System.Drawing.Size(20, 20)
        Me.ExpExl.Tag = "EXCEL"
        Me.ExpExl.Text = "Send to Excel"
        '
        'ExpWrd
        '
        Me.ExpWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpWrd.Enabled = False
        Me.ExpWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.ExpWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpWrd.Name = "ExpWrd"
        Me.ExpWrd.Size = New System.Drawing.Size(20, 20)
        Me.ExpWrd.Tag = "WORD"
        Me.ExpWrd.Text = "Send to Word"
        '
        'ShoHlp
        '
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(20, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Help"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(20, 0)
        '
        'StaStr
        '
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaLab})
        Me.StaStr.Location = New System.Drawing.Point(0, 451)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(233, 22)
        Me.StaStr.SizingGrip = False
        '
        'StaLab
        '
        Me.StaLab.Name = "StaLab"
        Me.StaLab.Size = New System.Drawing.Size(111, 17)
        Me.StaLab.Text = "(0) Objects Selected"
        '
        'TopBar
        '
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TblLbl, Me.TblNam})
        Me.TopBar.Location = New System.Drawing.Point(0, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Size = New System.Drawing.Size(233, 25)
        '
        'TblLbl
        '
        Me.TblLbl.Name = "TblLbl"
        Me.TblLbl.Size = New System.Drawing.Size(37, 22)
        Me.TblLbl.Text = "Table:"
        '
        'TblNam
        '
        Me.TblNam.AutoSize = False
        Me.TblNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TblNam.Name = "TblNam"
        Me.TblNam.Size = New System.Drawing.Size(121, 23)
        '
        'EntDataFloat
        '
        Me.Controls.Add(Me.WrkGrd)
        Me.Controls.Add(Me.TopBar)
        Me.Controls.Add(Me.StaStr)
        Me.Controls.Add(Me.TooBar)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "EntDataFloat"
        Me.Size = New System.Drawing.Size(258, 473)
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ClpCpy As ToolStripButton
    Friend WithEvents WrkGrd As DataGridView
    Friend WithEvents ClpCut As ToolStripButton
    Friend WithEvents ClpPst As ToolStripButton
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents SepThr As ToolStripSeparator
    Friend WithEvents SepFou As ToolStripSeparator
    Friend WithEvents ExpTbl As ToolStripButton
    Friend WithEvents ExpExl As ToolStripButton
    Friend WithEvents SrtAsc As ToolStripButton
    Friend WithEvents ExpWrd As ToolStripButton
    Friend WithEvents RowDwn As ToolStripButton
    Friend WithEvents RowUpp As ToolStripButton
    Friend WithEvents TooBar As ToolStrip
    Friend WithEvents ObjSav As ToolStripButton
    Friend WithEvents PrtDat As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents RowAdd As ToolStripButton
    Friend WithEvents RowIns As ToolStripButton
    Friend WithEvents RowDel As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StaLab As ToolStripStatusLabel
    Friend WithEvents FldNam As DataGridViewTextBoxColumn
    Friend WithEvents FldVal As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents TopBar As ToolStrip
    Friend WithEvents TblLbl As ToolStripLabel
    Friend WithEvents TblNam As ToolStripComboBox
    Friend WithEvents SynAtt As ToolStripButton
End Class
