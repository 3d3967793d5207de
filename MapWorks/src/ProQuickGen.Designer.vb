<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProQuickGen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        SplCon = New SplitContainer()
        PrmLyo = New TableLayoutPanel()
        SurLst = New ListBox()
        PrmStr = New ToolStrip()
        PrmLab = New ToolStripLabel()
        SrcMth = New ToolStripComboBox()
        SrcPrc = New ToolStripButton()
        PicBox = New PictureBox()
        BlkStr = New ToolStrip()
        TbrExp = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        TbrCpy = New ToolStripButton()
        TbrSav = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        TbrHlp = New ToolStripButton()
        SplCon.Panel1.SuspendLayout()
        SplCon.Panel2.SuspendLayout()
        SplCon.SuspendLayout()
        PrmLyo.SuspendLayout()
        PrmStr.SuspendLayout()
        BlkStr.SuspendLayout()
        SuspendLayout()
        ' 
        ' SplCon
        ' 
        SplCon.Dock = DockStyle.Fill
        SplCon.FixedPanel = FixedPanel.Panel1
        SplCon.Location = New Point(3, 0)
        SplCon.Margin = New Padding(0)
        SplCon.Name = "SplCon"
        ' 
        ' SplCon.Panel1
        ' 
        SplCon.Panel1.Controls.Add(PrmLyo)
        ' 
        ' SplCon.Panel2
        ' 
        SplCon.Panel2.Controls.Add(PicBox)
        SplCon.Panel2.Controls.Add(BlkStr)
        SplCon.Size = New Size(826, 565)
        SplCon.SplitterDistance = 204
        ' 
        ' PrmLyo
        ' 
        PrmLyo.ColumnCount = 1
        PrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        PrmLyo.Controls.Add(SurLst, 0, 1)
        PrmLyo.Controls.Add(PrmStr, 0, 0)
        PrmLyo.Dock = DockStyle.Fill
        PrmLyo.Location = New Point(0, 0)
        PrmLyo.Margin = New Padding(0)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 3
        PrmLyo.RowStyles.Add(New RowStyle())
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        PrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 202F))
        PrmLyo.Size = New Size(204, 565)
        ' 
        ' SurLst
        ' 
        SurLst.Dock = DockStyle.Fill
        SurLst.FormattingEnabled = True
        SurLst.Location = New Point(3, 32)
        SurLst.Name = "SurLst"
        SurLst.Size = New Size(198, 328)
        ' 
        ' PrmStr
        ' 
        PrmStr.GripStyle = ToolStripGripStyle.Hidden
        PrmStr.Items.AddRange(New ToolStripItem() {PrmLab, SrcMth, SrcPrc})
        PrmStr.Location = New Point(0, 0)
        PrmStr.Name = "PrmStr"
        PrmStr.Padding = New Padding(0, 2, 0, 4)
        PrmStr.RenderMode = ToolStripRenderMode.System
        PrmStr.Size = New Size(204, 29)
        ' 
        ' PrmLab
        ' 
        PrmLab.Name = "PrmLab"
        PrmLab.Size = New Size(52, 20)
        PrmLab.Text = "Method:"
        ' 
        ' SrcMth
        ' 
        SrcMth.AutoSize = False
        SrcMth.DropDownStyle = ComboBoxStyle.DropDownList
        SrcMth.Items.AddRange(New Object() {"Two Points", "Multi Point"})
        SrcMth.Name = "SrcMth"
        SrcMth.Size = New Size(99, 23)
        ' 
        ' SrcPrc
        ' 
        SrcPrc.DisplayStyle = ToolStripItemDisplayStyle.Image
        SrcPrc.Image = My.Resources.Resources.APPLY_DK
        SrcPrc.ImageTransparentColor = Color.Transparent
        SrcPrc.Name = "SrcPrc"
        SrcPrc.Size = New Size(23, 20)
        SrcPrc.Tag = "APPLY"
        SrcPrc.Text = "Process"
        ' 
        ' PicBox
        ' 
        PicBox.BackColor = Color.White
        PicBox.BorderStyle = BorderStyle.Fixed3D
        PicBox.Dock = DockStyle.Fill
        PicBox.Location = New Point(0, 29)
        PicBox.Name = "PicBox"
        PicBox.Size = New Size(618, 536)
        PicBox.SizeMode = PictureBoxSizeMode.CenterImage
        ' 
        ' BlkStr
        ' 
        BlkStr.GripStyle = ToolStripGripStyle.Hidden
        BlkStr.Items.AddRange(New ToolStripItem() {TbrExp, ToolStripSeparator2, TbrCpy, TbrSav, ToolStripSeparator1, TbrHlp})
        BlkStr.Location = New Point(0, 0)
        BlkStr.Name = "BlkStr"
        BlkStr.Padding = New Padding(0, 2, 0, 4)
        BlkStr.RenderMode = ToolStripRenderMode.System
        BlkStr.Size = New Size(618, 29)
        ' 
        ' TbrExp
        ' 
        TbrExp.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrExp.Image = My.Resources.Resources.EXPORT_DK
        TbrExp.ImageTransparentColor = Color.Transparent
        TbrExp.Name = "TbrExp"
        TbrExp.Size = New Size(23, 20)
        TbrExp.Tag = "EXPORT"
        TbrExp.Text = "Export to DWG"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 23)
        ' 
        ' TbrCpy
        ' 
        TbrCpy.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrCpy.Image = My.Resources.Resources.COPY_DK
        TbrCpy.ImageTransparentColor = Color.Transparent
        TbrCpy.Name = "TbrCpy"
        TbrCpy.Size = New Size(23, 20)
        TbrCpy.Tag = "COPY"
        TbrCpy.Text = "Copy to Clipboard"
        ' 
        ' TbrSav
        ' 
        TbrSav.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrSav.Image = My.Resources.Resources.SAVE_DK
        TbrSav.ImageTransparentColor = Color.Transparent
        TbrSav.Name = "TbrSav"
        TbrSav.Size = New Size(23, 20)
        TbrSav.Tag = "SAVE"
        TbrSav.Text = "Save Image File"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 23)
        ' 
        ' TbrHlp
        ' 
        TbrHlp.Alignment = ToolStripItemAlignment.Right
        TbrHlp.DisplayStyle = ToolStripItemDisplayStyle.Image
        TbrHlp.Image = My.Resources.Resources.HELP_DK
        TbrHlp.ImageTransparentColor = Color.Transparent
        TbrHlp.Name = "TbrHlp"
        TbrHlp.Size = New Size(23, 20)
        TbrHlp.Tag = "HELP"
        TbrHlp.Text = "Show Help"
        ' 
        ' ProQuickGen
        ' 
        ClientSize = New Size(832, 568)
        Controls.Add(SplCon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ProQuickGen"
        Padding = New Padding(3, 0, 3, 3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Quick Profile"
        SplCon.Panel1.ResumeLayout(False)
        SplCon.Panel2.ResumeLayout(False)
        SplCon.Panel2.PerformLayout()
        SplCon.ResumeLayout(False)
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        PrmStr.ResumeLayout(False)
        PrmStr.PerformLayout()
        BlkStr.ResumeLayout(False)
        BlkStr.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents SurLst As ListBox
    Friend WithEvents PicBox As PictureBox
    Friend WithEvents BlkStr As ToolStrip
    Friend WithEvents TbrExp As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TbrHlp As ToolStripButton
    Friend WithEvents PrmStr As ToolStrip
    Friend WithEvents SrcMth As ToolStripComboBox
    Friend WithEvents SrcPrc As ToolStripButton
    Friend WithEvents PrmLab As ToolStripLabel
End Class
