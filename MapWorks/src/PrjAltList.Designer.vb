<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjAltList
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GrpLab = New System.Windows.Forms.Label()
        Me.GrpSel = New System.Windows.Forms.ComboBox()
        Me.SysLab = New System.Windows.Forms.Label()
        Me.PntGrd = New System.Windows.Forms.DataGridView()
        Me.PntNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DwgNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DwgEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AltNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AltEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CntLab = New System.Windows.Forms.Label()
        Me.SavLst = New System.Windows.Forms.Button()
        Me.CloFrm = New System.Windows.Forms.Button()
        CType(Me.PntGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpLab
        '
        Me.GrpLab.AutoSize = True
        Me.GrpLab.Location = New System.Drawing.Point(12, 15)
        Me.GrpLab.Name = "GrpLab"
        Me.GrpLab.Text = "Points:"
        '
        'GrpSel
        '
        Me.GrpSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpSel.Location = New System.Drawing.Point(60, 12)
        Me.GrpSel.Name = "GrpSel"
        Me.GrpSel.Size = New System.Drawing.Size(200, 21)
        Me.GrpSel.TabIndex = 0
        '
        'SysLab
        '
        Me.SysLab.AutoSize = True
        Me.SysLab.Location = New System.Drawing.Point(275, 15)
        Me.SysLab.Name = "SysLab"
        '
        'PntGrd
        '
        Me.PntGrd.AllowUserToAddRows = False
        Me.PntGrd.AllowUserToDeleteRows = False
        Me.PntGrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntNam, Me.PntDes, Me.DwgNor, Me.DwgEas, Me.AltNor, Me.AltEas})
        Me.PntGrd.Location = New System.Drawing.Point(12, 40)
        Me.PntGrd.Name = "PntGrd"
        Me.PntGrd.ReadOnly = True
        Me.PntGrd.RowHeadersVisible = False
        Me.PntGrd.Size = New System.Drawing.Size(660, 320)
        Me.PntGrd.TabIndex = 1
        '
        'Columns
        '
        Me.PntNam.HeaderText = "Point"
        Me.PntNam.Name = "PntNam"
        Me.PntDes.HeaderText = "Description"
        Me.PntDes.Name = "PntDes"
        Me.DwgNor.HeaderText = "Northing"
        Me.DwgNor.Name = "DwgNor"
        Me.DwgEas.HeaderText = "Easting"
        Me.DwgEas.Name = "DwgEas"
        Me.AltNor.HeaderText = "Alt. Northing"
        Me.AltNor.Name = "AltNor"
        Me.AltEas.HeaderText = "Alt. Easting"
        Me.AltEas.Name = "AltEas"
        '
        'CntLab
        '
        Me.CntLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CntLab.AutoSize = True
        Me.CntLab.Location = New System.Drawing.Point(12, 373)
        Me.CntLab.Name = "CntLab"
        '
        'SavLst
        '
        Me.SavLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SavLst.Location = New System.Drawing.Point(516, 368)
        Me.SavLst.Name = "SavLst"
        Me.SavLst.Size = New System.Drawing.Size(75, 23)
        Me.SavLst.TabIndex = 2
        Me.SavLst.Text = "Save..."
        '
        'CloFrm
        '
        Me.CloFrm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloFrm.Location = New System.Drawing.Point(597, 368)
        Me.CloFrm.Name = "CloFrm"
        Me.CloFrm.Size = New System.Drawing.Size(75, 23)
        Me.CloFrm.TabIndex = 3
        Me.CloFrm.Text = "Close"
        '
        'PrjAltList
        '
        Me.CancelButton = Me.CloFrm
        Me.ClientSize = New System.Drawing.Size(684, 401)
        Me.Controls.Add(Me.GrpLab)
        Me.Controls.Add(Me.GrpSel)
        Me.Controls.Add(Me.SysLab)
        Me.Controls.Add(Me.PntGrd)
        Me.Controls.Add(Me.CntLab)
        Me.Controls.Add(Me.SavLst)
        Me.Controls.Add(Me.CloFrm)
        Me.MinimizeBox = False
        Me.Name = "PrjAltList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alternate Coordinate List"
        CType(Me.PntGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GrpLab As System.Windows.Forms.Label
    Friend WithEvents GrpSel As System.Windows.Forms.ComboBox
    Friend WithEvents SysLab As System.Windows.Forms.Label
    Friend WithEvents PntGrd As System.Windows.Forms.DataGridView
    Friend WithEvents PntNam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DwgNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DwgEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AltNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AltEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CntLab As System.Windows.Forms.Label
    Friend WithEvents SavLst As System.Windows.Forms.Button
    Friend WithEvents CloFrm As System.Windows.Forms.Button
End Class
