<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntDataBlock
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntDataBlock))
        Me.FwdGrd = New System.Windows.Forms.DataGridView()
        Me.DatOne = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatTwo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TabCon = New DotNetSupp.TabControlX()
        Me.DatAtt = New System.Windows.Forms.TabPage()
        Me.FwdLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FwdHor = New System.Windows.Forms.ToolStrip()
        Me.FwdLb1 = New System.Windows.Forms.ToolStripLabel()
        Me.FwdLst = New System.Windows.Forms.ToolStripComboBox()
        Me.FwdSel = New System.Windows.Forms.ToolStripButton()
        Me.FwdOne = New System.Windows.Forms.ToolStripSeparator()
        Me.FwdLb2 = New System.Windows.Forms.ToolStripLabel()
        Me.FwdHgt = New System.Windows.Forms.ToolStripTextBox()
        Me.FwdTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.FwdVis = New System.Windows.Forms.ToolStripButton()
        Me.FwdVer = New System.Windows.Forms.ToolStrip()
        Me.FwdDel = New System.Windows.Forms.ToolStripButton()
        Me.FwdThr = New System.Windows.Forms.ToolStripSeparator()
        Me.FwdPrt = New System.Windows.Forms.ToolStripButton()
        Me.AttDat = New System.Windows.Forms.TabPage()
        Me.HatLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.FwdTag = New System.Windows.Forms.ToolStripButton()
        Me.FrmLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.DatAtt.SuspendLayout()
        Me.FwdLyo.SuspendLayout()
        Me.FwdHor.SuspendLayout()
        Me.FwdVer.SuspendLayout()
        Me.AttDat.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FwdGrd
        '
        Me.FwdGrd.AllowUserToAddRows = False
        Me.FwdGrd.AllowUserToDeleteRows = False
        Me.FwdGrd.AllowUserToResizeColumns = False
        Me.FwdGrd.AllowUserToResizeRows = False
        Me.FwdGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FwdGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.FwdGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FwdGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DatOne, Me.DatTwo})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FwdGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.FwdGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FwdGrd.Location = New System.Drawing.Point(3, 29)
        Me.FwdGrd.Name = "FwdGrd"
        Me.FwdGrd.RowHeadersVisible = False
        Me.FwdGrd.RowTemplate.Height = 21
        Me.FwdGrd.Size = New System.Drawing.Size(461, 447)
        Me.FwdGrd.TabIndex = 0
        '
        'DatOne
        '
        Me.DatOne.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DatOne.HeaderText = "Source"
        Me.DatOne.Name = "DatOne"
        Me.DatOne.ReadOnly = True
        Me.DatOne.Width = 65
        '
        'DatTwo
        '
        Me.DatTwo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DatTwo.HeaderText = "Target"
        Me.DatTwo.Name = "DatTwo"
        Me.DatTwo.ReadOnly = True
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.TabCon, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(504, 547)
        Me.FrmLyo.TabIndex = 0
        '
        'TabCon
        '
        Me.TabCon.Controls.Add(Me.DatAtt)
        Me.TabCon.Controls.Add(Me.AttDat)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(3, 3)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(498, 508)
        Me.TabCon.TabIndex = 3
        '
        'DatAtt
        '
        Me.DatAtt.BackColor = System.Drawing.SystemColors.Control
        Me.DatAtt.Controls.Add(Me.FwdLyo)
        Me.DatAtt.Location = New System.Drawing.Point(4, 25)
        Me.DatAtt.Name = "DatAtt"
        Me.DatAtt.Size = New System.Drawing.Size(490, 479)
        Me.DatAtt.TabIndex = 3
        Me.DatAtt.Text = "Data > Attr"
        '
        'FwdLyo
        '
        Me.FwdLyo.AutoSize = True
        Me.FwdLyo.ColumnCount = 2
        Me.FwdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FwdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FwdLyo.Controls.Add(Me.FwdHor, 0, 0)
        Me.FwdLyo.Controls.Add(Me.FwdGrd, 0, 1)
        Me.FwdLyo.Controls.Add(Me.FwdVer, 1, 1)
        Me.FwdLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FwdLyo.Location = New System.Drawing.Point(0, 0)
        Me.FwdLyo.Name = "FwdLyo"
        Me.FwdLyo.RowCount = 2
        Me.FwdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FwdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FwdLyo.Size = New System.Drawing.Size(490, 479)
        Me.FwdLyo.TabIndex = 0
        '
        'FwdHor
        '
        Me.FwdHor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FwdHor.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FwdHor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FwdLb1, Me.FwdLst, Me.FwdSel, Me.FwdOne, Me.FwdLb2, Me.FwdHgt, Me.FwdTwo, Me.FwdTag, Me.FwdVis})
        Me.FwdHor.Location = New System.Drawing.Point(0, 0)
        Me.FwdHor.Name = "FwdHor"
        Me.FwdHor.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.FwdHor.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.FwdHor.Size = New System.Drawing.Size(467, 26)
        Me.FwdHor.TabIndex = 1
        '
        'FwdLb1
        '
        Me.FwdLb1.Name = "FwdLb1"
        Me.FwdLb1.Size = New System.Drawing.Size(52, 20)
        Me.FwdLb1.Text = "Block(s):"
        '
        'FwdLst
        '
        Me.FwdLst.AutoSize = False
        Me.FwdLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FwdLst.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.FwdLst.Name = "FwdLst"
        Me.FwdLst.Size = New System.Drawing.Size(198, 23)
        Me.FwdLst.Sorted = True
        '
        'FwdSel
        '
        Me.FwdSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FwdSel.Image = Global.MapWorks.My.Resources.Resources.PICKOBJ_DK
        Me.FwdSel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FwdSel.Name = "FwdSel"
        Me.FwdSel.Size = New System.Drawing.Size(23, 20)
        Me.FwdSel.Tag = "PICKOBJ"
        Me.FwdSel.Text = "Select Objects"
        '
        'FwdOne
        '
        Me.FwdOne.Name = "FwdOne"
        Me.FwdOne.Size = New System.Drawing.Size(6, 23)
        '
        'FwdLb2
        '
        Me.FwdLb2.Name = "FwdLb2"
        Me.FwdLb2.Size = New System.Drawing.Size(46, 20)
        Me.FwdLb2.Text = "Height:"
        '
        'FwdHgt
        '
        Me.FwdHgt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FwdHgt.Name = "FwdHgt"
        Me.FwdHgt.Size = New System.Drawing.Size(36, 23)
        '
        'FwdTwo
        '
        Me.FwdTwo.Name = "FwdTwo"
        Me.FwdTwo.Size = New System.Drawing.Size(6, 23)
        '
        'FwdVis
        '
        Me.FwdVis.CheckOnClick = True
        Me.FwdVis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FwdVis.Image = Global.MapWorks.My.Resources.Resources.EYE_DK
        Me.FwdVis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FwdVis.Name = "FwdVis"
        Me.FwdVis.Size = New System.Drawing.Size(23, 20)
        Me.FwdVis.Tag = "EYE"
        Me.FwdVis.Text = "Create Attributes Visible"
        Me.FwdVis.ToolTipText = "Create Attributes Visible"
        '
        'FwdVer
        '
        Me.FwdVer.Dock = System.Windows.Forms.DockStyle.None
        Me.FwdVer.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FwdVer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FwdDel, Me.FwdThr, Me.FwdPrt})
        Me.FwdVer.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.FwdVer.Location = New System.Drawing.Point(467, 26)
        Me.FwdVer.Name = "FwdVer"
        Me.FwdVer.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.FwdVer.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.FwdVer.Size = New System.Drawing.Size(23, 57)
        Me.FwdVer.TabIndex = 2
        '
        'FwdDel
        '
        Me.FwdDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FwdDel.Image = Global.MapWorks.My.Resources.Resources.DELETE_DK
        Me.FwdDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FwdDel.Name = "FwdDel"
        Me.FwdDel.Size = New System.Drawing.Size(22, 20)
        Me.FwdDel.Tag = "DELETE"
        Me.FwdDel.Text = "Delete Row(s)"
        '
        'FwdThr
        '
        Me.FwdThr.Name = "FwdThr"
        Me.FwdThr.Size = New System.Drawing.Size(22, 6)
        '
        'FwdPrt
        '
        Me.FwdPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FwdPrt.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.FwdPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FwdPrt.Name = "FwdPrt"
        Me.FwdPrt.Size = New System.Drawing.Size(22, 20)
        Me.FwdPrt.Tag = "PRINT"
        Me.FwdPrt.Text = "Print"
        '
        'AttDat
        '
        Me.AttDat.BackColor = System.Drawing.SystemColors.Control
        Me.AttDat.Controls.Add(Me.HatLyo)
        Me.AttDat.Location = New System.Drawing.Point(4, 25)
        Me.AttDat.Name = "AttDat"
        Me.AttDat.Size = New System.Drawing.Size(490, 479)
        Me.AttDat.TabIndex = 4
        Me.AttDat.Text = "Attr > Data"
        '
        'HatLyo
        '
        Me.HatLyo.AutoSize = True
        Me.HatLyo.ColumnCount = 2
        Me.HatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HatLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HatLyo.Location = New System.Drawing.Point(0, 0)
        Me.HatLyo.Name = "HatLyo"
        Me.HatLyo.RowCount = 5
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.HatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HatLyo.Size = New System.Drawing.Size(490, 479)
        Me.HatLyo.TabIndex = 1
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(95, 517)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(314, 27)
        Me.BtnLyo.TabIndex = 0
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(211, 0)
        Me.ShoHlp.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(100, 27)
        Me.ShoHlp.TabIndex = 0
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(107, 0)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(98, 27)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 0)
        Me.Accept.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(98, 27)
        Me.Accept.TabIndex = 2
        Me.Accept.Text = "OK"
        '
        'FwdTag
        '
        Me.FwdTag.CheckOnClick = True
        Me.FwdTag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FwdTag.Image = Global.MapWorks.My.Resources.Resources.TAG_DK
        Me.FwdTag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FwdTag.Name = "FwdTag"
        Me.FwdTag.Size = New System.Drawing.Size(23, 20)
        Me.FwdTag.Tag = "TAG"
        Me.FwdTag.Text = "Set Attribute Heights"
        '
        'EntDataBlock
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(510, 553)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(395, 250)
        Me.Name = "EntDataBlock"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Entity Data Blocks"
        Me.FrmLyo.ResumeLayout(False)
        Me.TabCon.ResumeLayout(False)
        Me.DatAtt.ResumeLayout(False)
        Me.DatAtt.PerformLayout()
        Me.FwdLyo.ResumeLayout(False)
        Me.FwdLyo.PerformLayout()
        Me.FwdHor.ResumeLayout(False)
        Me.FwdHor.PerformLayout()
        Me.FwdVer.ResumeLayout(False)
        Me.FwdVer.PerformLayout()
        Me.AttDat.ResumeLayout(False)
        Me.AttDat.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FwdGrd As DataGridView
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents Cancel As Button
    Friend WithEvents Accept As Button
    Friend WithEvents FwdHor As ToolStrip
    Friend WithEvents FwdSel As ToolStripButton
    Friend WithEvents FwdLst As ToolStripComboBox
    Friend WithEvents ShoHlp As Button
    Friend WithEvents TabCon As DotNetSupp.TabControlX
    Friend WithEvents DatAtt As TabPage
    Friend WithEvents FwdLyo As TableLayoutPanel
    Friend WithEvents AttDat As TabPage
    Friend WithEvents HatLyo As TableLayoutPanel
    Friend WithEvents FwdLb1 As ToolStripLabel
    Friend WithEvents FwdVer As ToolStrip
    Friend WithEvents FwdDel As ToolStripButton
    Friend WithEvents FwdThr As ToolStripSeparator
    Friend WithEvents FwdPrt As ToolStripButton
    Friend WithEvents DatOne As DataGridViewTextBoxColumn
    Friend WithEvents DatTwo As DataGridViewTextBoxColumn
    Friend WithEvents FwdOne As ToolStripSeparator
    Friend WithEvents FwdLb2 As ToolStripLabel
    Friend WithEvents FwdHgt As ToolStripTextBox
    Friend WithEvents FwdTwo As ToolStripSeparator
    Friend WithEvents FwdVis As ToolStripButton
    Friend WithEvents FwdTag As ToolStripButton
End Class
