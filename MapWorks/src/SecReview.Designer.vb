Imports MapWorks
Namespace Global.MapWorks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecReview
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecReview))
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.SecLst = New System.Windows.Forms.ListBox()
        Me.ConMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConNon = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.TooStr = New System.Windows.Forms.ToolStrip()
        Me.TbrBak = New System.Windows.Forms.ToolStripComboBox()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrExp = New System.Windows.Forms.ToolStripButton()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrHlp = New System.Windows.Forms.ToolStripButton()
        Me.PrtDoc = New System.Drawing.Printing.PrintDocument()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.ConMnu.SuspendLayout()
        Me.TooStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(3, 3)
        Me.SplCon.Margin = New System.Windows.Forms.Padding(0)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.LftLyo)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.PicBox)
        Me.SplCon.Panel2.Controls.Add(Me.TooStr)
        Me.SplCon.Size = New System.Drawing.Size(775, 392)
        Me.SplCon.SplitterDistance = 165
        Me.SplCon.TabIndex = 1
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 1
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Controls.Add(Me.AliLst, 0, 0)
        Me.LftLyo.Controls.Add(Me.SecLst, 0, 1)
        Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftLyo.Location = New System.Drawing.Point(0, 0)
        Me.LftLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 2
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Size = New System.Drawing.Size(165, 392)
        Me.LftLyo.TabIndex = 0
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(3, 3)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(159, 21)
        Me.AliLst.Sorted = True
        Me.AliLst.TabIndex = 0
        '
        'SecLst
        '
        Me.SecLst.ContextMenuStrip = Me.ConMnu
        Me.SecLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecLst.FormattingEnabled = True
        Me.SecLst.Location = New System.Drawing.Point(3, 30)
        Me.SecLst.Name = "SecLst"
        Me.SecLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SecLst.Size = New System.Drawing.Size(159, 359)
        Me.SecLst.TabIndex = 1
        '
        'ConMnu
        '
        Me.ConMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConAll, Me.ConNon})
        Me.ConMnu.Name = "ConMnu"
        Me.ConMnu.Size = New System.Drawing.Size(123, 48)
        '
        'ConAll
        '
        Me.ConAll.Image = My.Resources.Resources.CHECK1_DK
        Me.ConAll.Name = "ConAll"
        Me.ConAll.Size = New System.Drawing.Size(122, 22)
        Me.ConAll.Tag = "CHECK1"
        Me.ConAll.Text = "Select All"
        '
        'ConNon
        '
        Me.ConNon.Image = My.Resources.Resources.CHECK0_DK
        Me.ConNon.Name = "ConNon"
        Me.ConNon.Size = New System.Drawing.Size(122, 22)
        Me.ConNon.Tag = "CHECK0"
        Me.ConNon.Text = "Clear All"
        '
        'PicBox
        '
        Me.PicBox.BackColor = System.Drawing.Color.White
        Me.PicBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBox.Location = New System.Drawing.Point(0, 29)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(606, 363)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicBox.TabIndex = 0
        Me.PicBox.TabStop = False
        '
        'TooStr
        '
        Me.TooStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrBak, Me.SepOne, Me.TbrExp, Me.TbrCpy, Me.TbrSav, Me.TbrHlp})
        Me.TooStr.Location = New System.Drawing.Point(0, 0)
        Me.TooStr.Name = "TooStr"
        Me.TooStr.Padding = New System.Windows.Forms.Padding(0, 2, 0, 4)
        Me.TooStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooStr.Size = New System.Drawing.Size(606, 29)
        Me.TooStr.TabIndex = 1
        '
        'TbrBak
        '
        Me.TbrBak.AutoSize = False
        Me.TbrBak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TbrBak.Name = "TbrBak"
        Me.TbrBak.Size = New System.Drawing.Size(45, 23)
        Me.TbrBak.ToolTipText = "Background Color"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrExp
        '
        Me.TbrExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExp.Image = My.Resources.Resources.EXPORT_DK
        Me.TbrExp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExp.Name = "TbrExp"
        Me.TbrExp.Size = New System.Drawing.Size(23, 20)
        Me.TbrExp.Tag = "EXPORT"
        Me.TbrExp.Text = "Export to DWG"
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save Image File"
        '
        'TbrHlp
        '
        Me.TbrHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TbrHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = My.Resources.Resources.HELP_DK
        Me.TbrHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New System.Drawing.Size(23, 20)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Show Help"
        '
        'SecReview
        '
        Me.ClientSize = New System.Drawing.Size(784, 401)
        Me.Controls.Add(Me.SplCon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SecReview"
        Me.Padding = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Review"
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.Panel2.PerformLayout()
        Me.SplCon.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.ConMnu.ResumeLayout(False)
        Me.TooStr.ResumeLayout(False)
        Me.TooStr.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents TooStr As ToolStrip
    Friend WithEvents PicBox As PictureBox
    Friend WithEvents LftLyo As TableLayoutPanel
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents SecLst As ListBox
    Friend WithEvents TbrHlp As ToolStripButton
    Friend WithEvents TbrExp As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents PrtDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents ConMnu As ContextMenuStrip
    Friend WithEvents ConAll As ToolStripMenuItem
    Friend WithEvents ConNon As ToolStripMenuItem
    Friend WithEvents TbrBak As ToolStripComboBox
    Friend WithEvents SepOne As ToolStripSeparator
End Class
End Namespace
