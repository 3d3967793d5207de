<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImgLinkInspect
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StaOne As StatusStrip
    Friend WithEvents FilLbl As ToolStripStatusLabel
    Friend WithEvents ImgClr As ToolStripStatusLabel
    Friend WithEvents PicPan As Panel
    Friend WithEvents ShoHlp As ToolStripStatusLabel
    Friend WithEvents PicBox As PictureBox

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.StaOne = New System.Windows.Forms.StatusStrip()
        Me.ImgClr = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FilLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ShoHlp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PicPan = New System.Windows.Forms.Panel()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.StaOne.SuspendLayout()
        Me.PicPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'StaOne
        '
        Me.StaOne.BackColor = System.Drawing.Color.Transparent
        Me.StaOne.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImgClr, Me.FilLbl, Me.ShoHlp})
        Me.StaOne.Location = New System.Drawing.Point(0, 331)
        Me.StaOne.Name = "StaOne"
        Me.StaOne.Size = New System.Drawing.Size(226, 24)
        Me.StaOne.SizingGrip = False
        Me.StaOne.TabIndex = 2
        '
        'ImgClr
        '
        Me.ImgClr.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ImgClr.Name = "ImgClr"
        Me.ImgClr.Size = New System.Drawing.Size(19, 19)
        Me.ImgClr.Text = "C"
        Me.ImgClr.ToolTipText = "Clear current image"
        '
        'FilLbl
        '
        Me.FilLbl.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.FilLbl.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.FilLbl.Name = "FilLbl"
        Me.FilLbl.Size = New System.Drawing.Size(172, 19)
        Me.FilLbl.Spring = True
        Me.FilLbl.Text = "..."
        '
        'ShoHlp
        '
        Me.ShoHlp.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(20, 19)
        Me.ShoHlp.Text = "H"
        Me.ShoHlp.ToolTipText = "Show help"
        '
        'PicPan
        '
        Me.PicPan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicPan.Controls.Add(Me.PicBox)
        Me.PicPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicPan.Location = New System.Drawing.Point(0, 0)
        Me.PicPan.Name = "PicPan"
        Me.PicPan.Size = New System.Drawing.Size(226, 331)
        Me.PicPan.TabIndex = 4
        '
        'PicBox
        '
        Me.PicBox.BackColor = System.Drawing.Color.Black
        Me.PicBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBox.Location = New System.Drawing.Point(0, 0)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(224, 329)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBox.TabIndex = 0
        Me.PicBox.TabStop = False
        '
        'ImgLinkInspect
        '
        Me.Controls.Add(Me.PicPan)
        Me.Controls.Add(Me.StaOne)
        Me.Name = "ImgLinkInspect"
        Me.Size = New System.Drawing.Size(226, 355)
        Me.StaOne.ResumeLayout(False)
        Me.StaOne.PerformLayout()
        Me.PicPan.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
