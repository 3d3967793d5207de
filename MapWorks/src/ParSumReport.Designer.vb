<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ParSumReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrMtx = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.WebWin = New System.Windows.Forms.WebBrowser()
        Me.TopBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'TopBar
        '
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrSav, Me.TbrBro, Me.TbrCpy, Me.TbrMtx, Me.TbrExl, Me.TbrWrd, Me.ShoHlp})
        Me.TopBar.Name = "TopBar"
        '
        'TbrSav
        '
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Text = "Save"
        Me.TbrSav.ToolTipText = "Save the report"
        '
        'TbrBro
        '
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Text = "Browser"
        Me.TbrBro.ToolTipText = "Open the report in the web browser"
        '
        'TbrCpy
        '
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Text = "Copy"
        Me.TbrCpy.ToolTipText = "Copy the report to the clipboard"
        '
        'TbrMtx
        '
        Me.TbrMtx.Name = "TbrMtx"
        Me.TbrMtx.Text = "Mtext"
        Me.TbrMtx.ToolTipText = "Place the report in the drawing as Mtext"
        '
        'TbrExl
        '
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Text = "Excel"
        Me.TbrExl.ToolTipText = "Send the report to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Text = "Word"
        Me.TbrWrd.ToolTipText = "Send the report to Word"
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Text = "Help"
        '
        'WebWin
        '
        Me.WebWin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebWin.Name = "WebWin"
        '
        'ParSumReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.WebWin)
        Me.Controls.Add(Me.TopBar)
        Me.Name = "ParSumReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parcel Summary Report"
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TopBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrMtx As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents WebWin As System.Windows.Forms.WebBrowser
End Class
