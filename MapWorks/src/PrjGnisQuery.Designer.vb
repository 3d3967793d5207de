<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjGnisQuery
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
        Me.NamLab = New System.Windows.Forms.Label()
        Me.NamTxt = New System.Windows.Forms.TextBox()
        Me.ClsLab = New System.Windows.Forms.Label()
        Me.ClsSel = New System.Windows.Forms.ComboBox()
        Me.InView = New System.Windows.Forms.CheckBox()
        Me.QryBtn = New System.Windows.Forms.Button()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.PlcNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlcCls = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlcCty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlcSta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlcLat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlcLon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CntLab = New System.Windows.Forms.Label()
        Me.AddMrk = New System.Windows.Forms.Button()
        Me.CloFrm = New System.Windows.Forms.Button()
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NamLab
        '
        Me.NamLab.AutoSize = True
        Me.NamLab.Location = New System.Drawing.Point(12, 15)
        Me.NamLab.Name = "NamLab"
        Me.NamLab.Text = "Name:"
        '
        'NamTxt
        '
        Me.NamTxt.Location = New System.Drawing.Point(60, 12)
        Me.NamTxt.Name = "NamTxt"
        Me.NamTxt.Size = New System.Drawing.Size(180, 20)
        Me.NamTxt.TabIndex = 0
        '
        'ClsLab
        '
        Me.ClsLab.AutoSize = True
        Me.ClsLab.Location = New System.Drawing.Point(250, 15)
        Me.ClsLab.Name = "ClsLab"
        Me.ClsLab.Text = "Class:"
        '
        'ClsSel
        '
        Me.ClsSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClsSel.Location = New System.Drawing.Point(292, 12)
        Me.ClsSel.Name = "ClsSel"
        Me.ClsSel.Size = New System.Drawing.Size(140, 21)
        Me.ClsSel.TabIndex = 1
        '
        'InView
        '
        Me.InView.AutoSize = True
        Me.InView.Location = New System.Drawing.Point(442, 14)
        Me.InView.Name = "InView"
        Me.InView.TabIndex = 2
        Me.InView.Text = "Within View"
        '
        'QryBtn
        '
        Me.QryBtn.Location = New System.Drawing.Point(552, 10)
        Me.QryBtn.Name = "QryBtn"
        Me.QryBtn.Size = New System.Drawing.Size(75, 23)
        Me.QryBtn.TabIndex = 3
        Me.QryBtn.Text = "Query"
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PlcNam, Me.PlcCls, Me.PlcCty, Me.PlcSta, Me.PlcLat, Me.PlcLon})
        Me.ResGrd.Location = New System.Drawing.Point(12, 40)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.ReadOnly = True
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New System.Drawing.Size(615, 300)
        Me.ResGrd.TabIndex = 4
        '
        'Columns
        '
        Me.PlcNam.HeaderText = "Name"
        Me.PlcNam.Name = "PlcNam"
        Me.PlcCls.HeaderText = "Class"
        Me.PlcCls.Name = "PlcCls"
        Me.PlcCty.HeaderText = "County"
        Me.PlcCty.Name = "PlcCty"
        Me.PlcSta.HeaderText = "State"
        Me.PlcSta.Name = "PlcSta"
        Me.PlcLat.HeaderText = "Latitude"
        Me.PlcLat.Name = "PlcLat"
        Me.PlcLon.HeaderText = "Longitude"
        Me.PlcLon.Name = "PlcLon"
        '
        'CntLab
        '
        Me.CntLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CntLab.AutoSize = True
        Me.CntLab.Location = New System.Drawing.Point(12, 353)
        Me.CntLab.Name = "CntLab"
        '
        'AddMrk
        '
        Me.AddMrk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddMrk.Location = New System.Drawing.Point(471, 348)
        Me.AddMrk.Name = "AddMrk"
        Me.AddMrk.Size = New System.Drawing.Size(75, 23)
        Me.AddMrk.TabIndex = 5
        Me.AddMrk.Text = "Add Markers"
        '
        'CloFrm
        '
        Me.CloFrm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloFrm.Location = New System.Drawing.Point(552, 348)
        Me.CloFrm.Name = "CloFrm"
        Me.CloFrm.Size = New System.Drawing.Size(75, 23)
        Me.CloFrm.TabIndex = 6
        Me.CloFrm.Text = "Close"
        '
        'PrjGnisQuery
        '
        Me.AcceptButton = Me.QryBtn
        Me.CancelButton = Me.CloFrm
        Me.ClientSize = New System.Drawing.Size(639, 381)
        Me.Controls.Add(Me.NamLab)
        Me.Controls.Add(Me.NamTxt)
        Me.Controls.Add(Me.ClsLab)
        Me.Controls.Add(Me.ClsSel)
        Me.Controls.Add(Me.InView)
        Me.Controls.Add(Me.QryBtn)
        Me.Controls.Add(Me.ResGrd)
        Me.Controls.Add(Me.CntLab)
        Me.Controls.Add(Me.AddMrk)
        Me.Controls.Add(Me.CloFrm)
        Me.MinimizeBox = False
        Me.Name = "PrjGnisQuery"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Place Name Query"
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NamLab As System.Windows.Forms.Label
    Friend WithEvents NamTxt As System.Windows.Forms.TextBox
    Friend WithEvents ClsLab As System.Windows.Forms.Label
    Friend WithEvents ClsSel As System.Windows.Forms.ComboBox
    Friend WithEvents InView As System.Windows.Forms.CheckBox
    Friend WithEvents QryBtn As System.Windows.Forms.Button
    Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
    Friend WithEvents PlcNam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlcCls As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlcCty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlcSta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlcLat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PlcLon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CntLab As System.Windows.Forms.Label
    Friend WithEvents AddMrk As System.Windows.Forms.Button
    Friend WithEvents CloFrm As System.Windows.Forms.Button
End Class
