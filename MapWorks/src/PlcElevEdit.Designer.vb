<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlcElevEdit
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
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.PlnHnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShtCod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AngTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BakPnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EdtBar = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCmd = New System.Windows.Forms.ToolStripComboBox()
        Me.TbrVal = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StaLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TbrSel = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrSho = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrc = New System.Windows.Forms.ToolStripButton()
        Me.TbrHlp = New System.Windows.Forms.ToolStripButton()
        Me.EdtBar.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PlnHnd, Me.ShtCod, Me.AngTyp, Me.BakPnt})
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.EnableHeadersVisualStyles = False
        Me.WrkGrd.Location = New System.Drawing.Point(3, 29)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.RowHeadersWidth = 25
        Me.WrkGrd.RowTemplate.Height = 18
        Me.WrkGrd.Size = New System.Drawing.Size(266, 326)
        '
        'PlnHnd
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PlnHnd.DefaultCellStyle = DataGridViewCellStyle2
        Me.PlnHnd.FillWeight = 8.0!
        Me.PlnHnd.HeaderText = "Handle"
        Me.PlnHnd.Name = "PlnHnd"
        Me.PlnHnd.ReadOnly = True
        Me.PlnHnd.Width = 66
        '
        'ShtCod
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        Me.ShtCod.DefaultCellStyle = DataGridViewCellStyle3
        Me.ShtCod.FillWeight = 6.0!
        Me.ShtCod.HeaderText = "Area"
        Me.ShtCod.Name = "ShtCod"
        Me.ShtCod.ReadOnly = True
        Me.ShtCod.Width = 54
        '
        'AngTyp
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N3"
        Me.AngTyp.DefaultCellStyle = DataGridViewCellStyle4
        Me.AngTyp.FillWeight = 6.0!
        Me.AngTyp.HeaderText = "Length"
        Me.AngTyp.Name = "AngTyp"
        Me.AngTyp.ReadOnly = True
        Me.AngTyp.Width = 65
        '
        'BakPnt
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.BakPnt.DefaultCellStyle = DataGridViewCellStyle5
        Me.BakPnt.FillWeight = 8.0!
        Me.BakPnt.HeaderText = "Elevation"
        Me.BakPnt.Name = "BakPnt"
        Me.BakPnt.Width = 76
        '
        'EdtBar
        '
        Me.EdtBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.EdtBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrSel, Me.TbrSav, Me.TbrSho, Me.ToolStripSeparator6, Me.TbrCmd, Me.TbrVal, Me.TbrPrc, Me.ToolStripSeparator1, Me.TbrHlp})
        Me.EdtBar.Location = New System.Drawing.Point(3, 3)
        Me.EdtBar.Name = "EdtBar"
        Me.EdtBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.EdtBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.EdtBar.Size = New System.Drawing.Size(266, 26)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'TbrCmd
        '
        Me.TbrCmd.AutoSize = False
        Me.TbrCmd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TbrCmd.Items.AddRange(New Object() {"Add", "Divide", "Multiply", "Set", "Subtract"})
        Me.TbrCmd.Name = "TbrCmd"
        Me.TbrCmd.Size = New System.Drawing.Size(78, 23)
        '
        'TbrVal
        '
        Me.TbrVal.AutoSize = False
        Me.TbrVal.Name = "TbrVal"
        Me.TbrVal.Size = New System.Drawing.Size(51, 23)
        Me.TbrVal.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaLbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(3, 355)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(266, 22)
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StaLbl
        '
        Me.StaLbl.Name = "StaLbl"
        Me.StaLbl.Size = New System.Drawing.Size(111, 17)
        Me.StaLbl.Text = "(0) Objects Selected"
        '
        'TbrSel
        '
        Me.TbrSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSel.Image = Global.MapWorks.My.Resources.Resources.PICKHOL_DK
        Me.TbrSel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSel.Name = "TbrSel"
        Me.TbrSel.Size = New System.Drawing.Size(23, 20)
        Me.TbrSel.Tag = "PICKHOL"
        Me.TbrSel.Text = "Select Polylines"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save Changes"
        '
        'TbrSho
        '
        Me.TbrSho.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSho.Image = Global.MapWorks.My.Resources.Resources.ZOOMOBJ_DK
        Me.TbrSho.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSho.Name = "TbrSho"
        Me.TbrSho.Size = New System.Drawing.Size(23, 20)
        Me.TbrSho.Tag = "ZOOMOBJ"
        Me.TbrSho.Text = "Zoom Object"
        '
        'TbrPrc
        '
        Me.TbrPrc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrc.Image = Global.MapWorks.My.Resources.Resources.APPLY_DK
        Me.TbrPrc.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrc.Name = "TbrPrc"
        Me.TbrPrc.Size = New System.Drawing.Size(23, 20)
        Me.TbrPrc.Tag = "APPLY"
        Me.TbrPrc.Text = "Apply Command"
        '
        'TbrHlp
        '
        Me.TbrHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.TbrHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New System.Drawing.Size(23, 20)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Help"
        '
        'PlcElevEdit
        '
        Me.ClientSize = New System.Drawing.Size(272, 380)
        Me.Controls.Add(Me.WrkGrd)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.EdtBar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(280, 200)
        Me.Name = "PlcElevEdit"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PolyContour Edit Elevations"
        Me.EdtBar.ResumeLayout(False)
        Me.EdtBar.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WrkGrd As DataGridView
    Friend WithEvents EdtBar As ToolStrip
    Friend WithEvents TbrSel As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TbrHlp As ToolStripButton
    Friend WithEvents TbrCmd As ToolStripComboBox
    Friend WithEvents TbrVal As ToolStripTextBox
    Friend WithEvents TbrPrc As ToolStripButton
    Friend WithEvents TbrSho As ToolStripButton
    Friend WithEvents PlnHnd As DataGridViewTextBoxColumn
    Friend WithEvents ShtCod As DataGridViewTextBoxColumn
    Friend WithEvents AngTyp As DataGridViewTextBoxColumn
    Friend WithEvents BakPnt As DataGridViewTextBoxColumn
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents StaLbl As ToolStripStatusLabel
End Class
