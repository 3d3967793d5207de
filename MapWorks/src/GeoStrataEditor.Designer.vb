<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeoStrataEditor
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
        Me.PrcGrd = New System.Windows.Forms.DataGridView()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TblNew = New System.Windows.Forms.ToolStripButton()
        Me.FilLod = New System.Windows.Forms.ToolStripButton()
        Me.FilSav = New System.Windows.Forms.ToolStripButton()
        Me.TblPrt = New System.Windows.Forms.ToolStripButton()
        Me.HilCol = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.ClpCut = New System.Windows.Forms.ToolStripButton()
        Me.ClpCpy = New System.Windows.Forms.ToolStripButton()
        Me.ClpPst = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.TooBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrcGrd
        '
        Me.PrcGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.PrcGrd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.PrcGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrcGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PrcGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PrcGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.PrcGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcGrd.Location = New System.Drawing.Point(3, 28)
        Me.PrcGrd.Margin = New System.Windows.Forms.Padding(0)
        Me.PrcGrd.Name = "PrcGrd"
        Me.PrcGrd.RowHeadersWidth = 24
        Me.PrcGrd.RowTemplate.Height = 18
        Me.PrcGrd.Size = New System.Drawing.Size(624, 339)
        '
        'TooBar
        '
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TblNew, Me.FilLod, Me.FilSav, Me.TblPrt, Me.ToolStripSeparator6, Me.HilCol, Me.ToolStripSeparator2, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.ToolStripSeparator1, Me.ClpCut, Me.ClpCpy, Me.ClpPst, Me.ShoHlp})
        Me.TooBar.Location = New System.Drawing.Point(3, 3)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(624, 25)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'TblNew
        '
        Me.TblNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TblNew.Image = Global.MapWorks.My.Resources.Resources.NEW_DK
        Me.TblNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TblNew.Name = "TblNew"
        Me.TblNew.Size = New System.Drawing.Size(23, 20)
        Me.TblNew.Tag = "NEW"
        Me.TblNew.Text = "Clear Grid"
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
        'HilCol
        '
        Me.HilCol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HilCol.Image = Global.MapWorks.My.Resources.Resources.HILITE_DK
        Me.HilCol.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HilCol.Name = "HilCol"
        Me.HilCol.Size = New System.Drawing.Size(23, 20)
        Me.HilCol.Tag = "HILITE"
        Me.HilCol.Text = "Select Highlight Color"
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
        'GeoStrataEditor
        '
        Me.ClientSize = New System.Drawing.Size(630, 370)
        Me.Controls.Add(Me.PrcGrd)
        Me.Controls.Add(Me.TooBar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(340, 200)
        Me.Name = "GeoStrataEditor"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Strata Table Editor"
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PrcGrd As DataGridView
    Friend WithEvents TooBar As ToolStrip
    Friend WithEvents TblNew As ToolStripButton
    Friend WithEvents FilLod As ToolStripButton
    Friend WithEvents FilSav As ToolStripButton
    Friend WithEvents TblPrt As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ClpCut As ToolStripButton
    Friend WithEvents ClpCpy As ToolStripButton
    Friend WithEvents ClpPst As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents HilCol As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
End Class
