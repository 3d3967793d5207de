<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurManager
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
        Me.RepGrd = New System.Windows.Forms.DataGridView()
        Me.ColFld = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RepBar = New System.Windows.Forms.ToolStrip()
        Me.ExtSta = New System.Windows.Forms.ToolStripButton()
        Me.RepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrZom = New System.Windows.Forms.ToolStripButton()
        Me.RepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.RepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.SurGrd = New System.Windows.Forms.DataGridView()
        Me.ColNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SurBar = New System.Windows.Forms.ToolStrip()
        Me.SurAtt = New System.Windows.Forms.ToolStripButton()
        Me.SurImp = New System.Windows.Forms.ToolStripButton()
        Me.SurExp = New System.Windows.Forms.ToolStripButton()
        Me.SurTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.SurRen = New System.Windows.Forms.ToolStripButton()
        Me.SurDel = New System.Windows.Forms.ToolStripButton()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.StaLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SurPik = New System.Windows.Forms.ToolStripButton()
        Me.SurOne = New System.Windows.Forms.ToolStripSeparator()
        Me.RepBar.SuspendLayout()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.SurBar.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'RepGrd
        '
        Me.RepGrd.AllowUserToAddRows = False
        Me.RepGrd.AllowUserToDeleteRows = False
        Me.RepGrd.AllowUserToResizeRows = False
        Me.RepGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RepGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.RepGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RepGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColFld, Me.ColVal})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RepGrd.DefaultCellStyle = DataGridViewCellStyle17
        Me.RepGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RepGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.RepGrd.Location = New System.Drawing.Point(0, 26)
        Me.RepGrd.Name = "RepGrd"
        Me.RepGrd.RowHeadersVisible = False
        Me.RepGrd.RowTemplate.Height = 18
        Me.RepGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RepGrd.Size = New System.Drawing.Size(419, 392)
        '
        'ColFld
        '
        Me.ColFld.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColFld.DefaultCellStyle = DataGridViewCellStyle18
        Me.ColFld.HeaderText = "Field"
        Me.ColFld.Name = "ColFld"
        Me.ColFld.ReadOnly = True
        Me.ColFld.Width = 54
        '
        'ColVal
        '
        Me.ColVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColVal.HeaderText = "Value"
        Me.ColVal.Name = "ColVal"
        Me.ColVal.ReadOnly = True
        '
        'RepBar
        '
        Me.RepBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RepBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExtSta, Me.RepOne, Me.TbrZom, Me.RepTwo, Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.RepThr, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.ShoHlp})
        Me.RepBar.Location = New System.Drawing.Point(0, 0)
        Me.RepBar.Name = "RepBar"
        Me.RepBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.RepBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.RepBar.Size = New System.Drawing.Size(419, 26)
        '
        'ExtSta
        '
        Me.ExtSta.CheckOnClick = True
        Me.ExtSta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExtSta.Image = Global.MapWorks.My.Resources.Resources.INFO_DK
        Me.ExtSta.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExtSta.Name = "ExtSta"
        Me.ExtSta.Size = New System.Drawing.Size(23, 20)
        Me.ExtSta.Tag = "INFO"
        Me.ExtSta.Text = "Extended Statistics"
        '
        'RepOne
        '
        Me.RepOne.Name = "RepOne"
        Me.RepOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrZom
        '
        Me.TbrZom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrZom.Image = Global.MapWorks.My.Resources.Resources.ZOOMRES_DK
        Me.TbrZom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrZom.Name = "TbrZom"
        Me.TbrZom.Size = New System.Drawing.Size(23, 20)
        Me.TbrZom.Tag = "ZOOMRES"
        Me.TbrZom.Text = "Zoom To"
        '
        'RepTwo
        '
        Me.RepTwo.Name = "RepTwo"
        Me.RepTwo.Size = New System.Drawing.Size(6, 23)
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
        'RepThr
        '
        Me.RepThr.Name = "RepThr"
        Me.RepThr.Size = New System.Drawing.Size(6, 23)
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
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(3, 3)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.SurGrd)
        Me.SplCon.Panel1.Controls.Add(Me.SurBar)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.RepGrd)
        Me.SplCon.Panel2.Controls.Add(Me.RepBar)
        Me.SplCon.Size = New System.Drawing.Size(683, 418)
        Me.SplCon.SplitterDistance = 260
        '
        'SurGrd
        '
        Me.SurGrd.AllowUserToAddRows = False
        Me.SurGrd.AllowUserToDeleteRows = False
        Me.SurGrd.AllowUserToResizeRows = False
        Me.SurGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SurGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.SurGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SurGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColNam, Me.ColTyp})
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SurGrd.DefaultCellStyle = DataGridViewCellStyle20
        Me.SurGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.SurGrd.Location = New System.Drawing.Point(0, 26)
        Me.SurGrd.Name = "SurGrd"
        Me.SurGrd.RowHeadersVisible = False
        Me.SurGrd.RowTemplate.Height = 18
        Me.SurGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SurGrd.Size = New System.Drawing.Size(260, 392)
        '
        'ColNam
        '
        Me.ColNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColNam.HeaderText = "Name"
        Me.ColNam.Name = "ColNam"
        Me.ColNam.ReadOnly = True
        '
        'ColTyp
        '
        Me.ColTyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTyp.HeaderText = "Type"
        Me.ColTyp.Name = "ColTyp"
        Me.ColTyp.ReadOnly = True
        Me.ColTyp.Width = 56
        '
        'SurBar
        '
        Me.SurBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SurBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SurPik, Me.SurOne, Me.SurAtt, Me.SurImp, Me.SurExp, Me.SurTwo, Me.SurRen, Me.SurDel})
        Me.SurBar.Location = New System.Drawing.Point(0, 0)
        Me.SurBar.Name = "SurBar"
        Me.SurBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.SurBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.SurBar.Size = New System.Drawing.Size(260, 26)
        '
        'SurAtt
        '
        Me.SurAtt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurAtt.Image = Global.MapWorks.My.Resources.Resources.ATTACH_DK
        Me.SurAtt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurAtt.Name = "SurAtt"
        Me.SurAtt.Size = New System.Drawing.Size(23, 20)
        Me.SurAtt.Tag = "ATTACH"
        Me.SurAtt.Text = "Attach Surface"
        '
        'SurImp
        '
        Me.SurImp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurImp.Image = Global.MapWorks.My.Resources.Resources.IMPORT_DK
        Me.SurImp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurImp.Name = "SurImp"
        Me.SurImp.Size = New System.Drawing.Size(23, 20)
        Me.SurImp.Tag = "IMPORT"
        Me.SurImp.Text = "Import Surface"
        '
        'SurExp
        '
        Me.SurExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurExp.Image = Global.MapWorks.My.Resources.Resources.EXPORT_DK
        Me.SurExp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurExp.Name = "SurExp"
        Me.SurExp.Size = New System.Drawing.Size(23, 20)
        Me.SurExp.Tag = "EXPORT"
        Me.SurExp.Text = "Export Surface"
        '
        'SurTwo
        '
        Me.SurTwo.Name = "SurTwo"
        Me.SurTwo.Size = New System.Drawing.Size(6, 23)
        '
        'SurRen
        '
        Me.SurRen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurRen.Image = Global.MapWorks.My.Resources.Resources.RENAME_DK
        Me.SurRen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurRen.Name = "SurRen"
        Me.SurRen.Size = New System.Drawing.Size(23, 20)
        Me.SurRen.Tag = "RENAME"
        Me.SurRen.Text = "Rename Selected"
        '
        'SurDel
        '
        Me.SurDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurDel.Image = Global.MapWorks.My.Resources.Resources.DELETE_DK
        Me.SurDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurDel.Name = "SurDel"
        Me.SurDel.Size = New System.Drawing.Size(23, 20)
        Me.SurDel.Tag = "DELETE"
        Me.SurDel.Text = "Delete"
        '
        'StaStr
        '
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaLab})
        Me.StaStr.Location = New System.Drawing.Point(3, 421)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(683, 22)
        Me.StaStr.SizingGrip = False
        Me.StaStr.Text = "StatusStrip1"
        '
        'StaLab
        '
        Me.StaLab.Name = "StaLab"
        Me.StaLab.Size = New System.Drawing.Size(16, 17)
        Me.StaLab.Text = "..."
        '
        'SurPik
        '
        Me.SurPik.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurPik.Image = Global.MapWorks.My.Resources.Resources.PICKHOL_DK
        Me.SurPik.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurPik.Name = "SurPik"
        Me.SurPik.Size = New System.Drawing.Size(23, 20)
        Me.SurPik.Tag = "PICKHOL"
        Me.SurPik.Text = "Select in Drawing"
        '
        'SurOne
        '
        Me.SurOne.Name = "SurOne"
        Me.SurOne.Size = New System.Drawing.Size(6, 23)
        '
        'SurManager
        '
        Me.ClientSize = New System.Drawing.Size(689, 446)
        Me.Controls.Add(Me.SplCon)
        Me.Controls.Add(Me.StaStr)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurManager"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Manager"
        Me.RepBar.ResumeLayout(False)
        Me.RepBar.PerformLayout()
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel1.PerformLayout()
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.Panel2.PerformLayout()
        Me.SplCon.ResumeLayout(False)
        Me.SurBar.ResumeLayout(False)
        Me.SurBar.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RepGrd As DataGridView
    Friend WithEvents RepBar As ToolStrip
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents TbrPrt As ToolStripButton
    Friend WithEvents RepTwo As ToolStripSeparator
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents TbrZom As ToolStripButton
    Friend WithEvents RepOne As ToolStripSeparator
    Friend WithEvents SurGrd As DataGridView
    Friend WithEvents SurBar As ToolStrip
    Friend WithEvents SurAtt As ToolStripButton
    Friend WithEvents SurImp As ToolStripButton
    Friend WithEvents SurExp As ToolStripButton
    Friend WithEvents SurDel As ToolStripButton
    Friend WithEvents ColFld As DataGridViewTextBoxColumn
    Friend WithEvents ColVal As DataGridViewTextBoxColumn
    Friend WithEvents ExtSta As ToolStripButton
    Friend WithEvents RepThr As ToolStripSeparator
    Friend WithEvents SurTwo As ToolStripSeparator
    Friend WithEvents SurRen As ToolStripButton
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StaLab As ToolStripStatusLabel
    Friend WithEvents ColNam As DataGridViewTextBoxColumn
    Friend WithEvents ColTyp As DataGridViewTextBoxColumn
    Friend WithEvents SurPik As ToolStripButton
    Friend WithEvents SurOne As ToolStripSeparator
End Class
