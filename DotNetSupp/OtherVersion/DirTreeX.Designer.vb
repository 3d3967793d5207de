<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DirTreeX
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DirTreeX))
        Me.TreVue = New System.Windows.Forms.TreeView
        Me.ImgDrk = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgLgt = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'TreVue
        '
        Me.TreVue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreVue.HideSelection = False
        Me.TreVue.ImageIndex = 0
        Me.TreVue.ImageList = Me.ImgDrk
        Me.TreVue.Location = New System.Drawing.Point(0, 0)
        Me.TreVue.Name = "TreVue"
        Me.TreVue.SelectedImageIndex = 0
        Me.TreVue.ShowRootLines = False
        Me.TreVue.Size = New System.Drawing.Size(207, 409)
        '
        'ImgDrk
        '
        Me.ImgDrk.ImageStream = CType(resources.GetObject("ImgDrk.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgDrk.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgDrk.Images.SetKeyName(0, "COMP-DK.png")
        Me.ImgDrk.Images.SetKeyName(1, "DRIVE-DK.png")
        Me.ImgDrk.Images.SetKeyName(2, "CDROM-DK.png")
        Me.ImgDrk.Images.SetKeyName(3, "NETWORK-DK.png")
        Me.ImgDrk.Images.SetKeyName(4, "FLOPPY-DK.png")
        Me.ImgDrk.Images.SetKeyName(5, "FOLD-DK.png")
        Me.ImgDrk.Images.SetKeyName(6, "INTERNET-DK.png")
        '
        'ImgLgt
        '
        Me.ImgLgt.ImageStream = CType(resources.GetObject("ImgLgt.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgLgt.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgLgt.Images.SetKeyName(0, "COMP-LT.png")
        Me.ImgLgt.Images.SetKeyName(1, "DRIVE-LT.png")
        Me.ImgLgt.Images.SetKeyName(2, "CDROM-LT.png")
        Me.ImgLgt.Images.SetKeyName(3, "NETWORK-LT.png")
        Me.ImgLgt.Images.SetKeyName(4, "FLOPPY-LT.png")
        Me.ImgLgt.Images.SetKeyName(5, "FOLD-LT.png")
        Me.ImgLgt.Images.SetKeyName(6, "INTERNET-LT.png")
        '
        'DirTreeX
        '
        Me.Controls.Add(Me.TreVue)
        Me.Name = "DirTreeX"
        Me.Size = New System.Drawing.Size(207, 409)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents TreVue As System.Windows.Forms.TreeView
    Public WithEvents ImgDrk As System.Windows.Forms.ImageList
    Public WithEvents ImgLgt As System.Windows.Forms.ImageList

End Class
