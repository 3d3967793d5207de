<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenSymMan
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GenSymMan))
        Me.FilGrd = New System.Windows.Forms.DataGridView()
        Me.PrvCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NamCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SymBar = New System.Windows.Forms.ToolStrip()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.FolLst = New System.Windows.Forms.ToolStripComboBox()
        Me.SclFac = New System.Windows.Forms.ToolStripComboBox()
        Me.SymInf = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.FolSel = New System.Windows.Forms.ToolStripButton()
        Me.WebLod = New System.Windows.Forms.ToolStripButton()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.StaLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SymBar.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'FilGrd
        '
        Me.FilGrd.AllowUserToAddRows = False
        Me.FilGrd.AllowUserToDeleteRows = False
        Me.FilGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.FilGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FilGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PrvCol, Me.NamCol})
        Me.FilGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilGrd.Location = New System.Drawing.Point(0, 25)
        Me.FilGrd.Name = "FilGrd"
        Me.FilGrd.RowHeadersVisible = False
        Me.FilGrd.RowTemplate.Height = 18
        Me.FilGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FilGrd.Size = New System.Drawing.Size(243, 506)
        '
        'PrvCol
        '
        Me.PrvCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PrvCol.HeaderText = "Preview"
        Me.PrvCol.Name = "PrvCol"
        Me.PrvCol.ReadOnly = True
        Me.PrvCol.Width = 51
        '
        'NamCol
        '
        Me.NamCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NamCol.HeaderText = "Name"
        Me.NamCol.Name = "NamCol"
        Me.NamCol.ReadOnly = True
        '
        'SymBar
        '
        Me.SymBar.BackColor = System.Drawing.Color.Transparent
        Me.SymBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SymBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShoHlp, Me.FolLst, Me.SclFac, Me.SymInf, Me.SepOne, Me.FolSel, Me.WebLod})
        Me.SymBar.Location = New System.Drawing.Point(0, 0)
        Me.SymBar.Name = "SymBar"
        Me.SymBar.Padding = New System.Windows.Forms.Padding(0)
        Me.SymBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.SymBar.Size = New System.Drawing.Size(243, 25)
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 22)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Show Help"
        '
        'FolLst
        '
        Me.FolLst.AutoSize = False
        Me.FolLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FolLst.Name = "FolLst"
        Me.FolLst.Size = New System.Drawing.Size(81, 23)
        Me.FolLst.ToolTipText = "Symbol subfolder"
        '
        'SclFac
        '
        Me.SclFac.AutoSize = False
        Me.SclFac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SclFac.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9", "1.0", "1.1", "1.2", "1.3", "1.4", "1.5", "1.6", "1.7", "1.8", "1.9", "2.0"})
        Me.SclFac.Name = "SclFac"
        Me.SclFac.Size = New System.Drawing.Size(42, 23)
        Me.SclFac.ToolTipText = "Symbol thumbnail scale factor."
        '
        'SymInf
        '
        Me.SymInf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SymInf.Enabled = False
        Me.SymInf.Image = Global.MapWorks.My.Resources.Resources.INFO_DK
        Me.SymInf.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SymInf.Name = "SymInf"
        Me.SymInf.Size = New System.Drawing.Size(23, 22)
        Me.SymInf.Tag = "INFO"
        Me.SymInf.Text = "System Information"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 25)
        '
        'FolSel
        '
        Me.FolSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FolSel.Image = Global.MapWorks.My.Resources.Resources.FOLOPEN_DK
        Me.FolSel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FolSel.Name = "FolSel"
        Me.FolSel.Size = New System.Drawing.Size(23, 22)
        Me.FolSel.Tag = "FOLOPEN"
        Me.FolSel.Text = "Set Symbol Folder"
        '
        'WebLod
        '
        Me.WebLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WebLod.Image = Global.MapWorks.My.Resources.Resources.DOWNLOAD_DK
        Me.WebLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.WebLod.Name = "WebLod"
        Me.WebLod.Size = New System.Drawing.Size(23, 22)
        Me.WebLod.Tag = "DOWNLOAD"
        Me.WebLod.Text = "Download Symbols"
        '
        'StaStr
        '
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaLab})
        Me.StaStr.Location = New System.Drawing.Point(0, 531)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(243, 22)
        Me.StaStr.SizingGrip = False
        Me.StaStr.Text = "StatusStrip1"
        '
        'StaLab
        '
        Me.StaLab.Name = "StaLab"
        Me.StaLab.Size = New System.Drawing.Size(228, 17)
        Me.StaLab.Spring = True
        Me.StaLab.Text = "..."
        Me.StaLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StaLab.ToolTipText = "Symbol folder set in the OPTIONS dialog."
        '
        'GenSymMan
        '
        Me.Controls.Add(Me.FilGrd)
        Me.Controls.Add(Me.StaStr)
        Me.Controls.Add(Me.SymBar)
        Me.Name = "GenSymMan"
        Me.Size = New System.Drawing.Size(243, 553)
        Me.SymBar.ResumeLayout(False)
        Me.SymBar.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SymBar As ToolStrip
    Friend WithEvents FilGrd As DataGridView
    Friend WithEvents SymInf As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents FolLst As ToolStripComboBox
    Friend WithEvents SclFac As ToolStripComboBox
    Friend WithEvents PrvCol As DataGridViewImageColumn
    Friend WithEvents NamCol As DataGridViewTextBoxColumn
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StaLab As ToolStripStatusLabel
    Friend WithEvents WebLod As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents FolSel As ToolStripButton
End Class
