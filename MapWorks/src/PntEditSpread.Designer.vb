<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntEditSpread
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.ConMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelFly = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelDup = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelRng = New System.Windows.Forms.ToolStripMenuItem()
        Me.EdtBar = New System.Windows.Forms.ToolStrip()
        Me.ActLbl = New System.Windows.Forms.ToolStripLabel()
        Me.ActLst = New System.Windows.Forms.ToolStripComboBox()
        Me.LabOne = New System.Windows.Forms.ToolStripLabel()
        Me.ValOne = New System.Windows.Forms.ToolStripTextBox()
        Me.LabTwo = New System.Windows.Forms.ToolStripLabel()
        Me.ValTwo = New System.Windows.Forms.ToolStripTextBox()
        Me.CmdBeg = New System.Windows.Forms.ToolStripButton()
        Me.HorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.HorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.HorThr = New System.Windows.Forms.ToolStripSeparator()
        Me.Accept = New System.Windows.Forms.ToolStripButton()
        Me.ComBar = New System.Windows.Forms.ToolStrip()
        Me.Cancel = New System.Windows.Forms.ToolStripButton()
        Me.SelAll = New System.Windows.Forms.ToolStripButton()
        Me.SelNon = New System.Windows.Forms.ToolStripButton()
        Me.TbrDel = New System.Windows.Forms.ToolStripButton()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HorFou = New System.Windows.Forms.ToolStripSeparator()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.WrkPan = New System.Windows.Forms.Panel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ConMnu.SuspendLayout()
        Me.EdtBar.SuspendLayout()
        Me.ComBar.SuspendLayout()
        Me.WrkPan.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.ContextMenuStrip = Me.ConMnu
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(0, 0)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersWidth = 26
        Me.WrkGrd.RowTemplate.Height = 18
        Me.WrkGrd.Size = New System.Drawing.Size(589, 383)
        '
        'ConMnu
        '
        Me.ConMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelFly})
        Me.ConMnu.Name = "ConMnu"
        Me.ConMnu.Size = New System.Drawing.Size(106, 26)
        '
        'SelFly
        '
        Me.SelFly.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelDup, Me.SelRng})
        Me.SelFly.Name = "SelFly"
        Me.SelFly.Size = New System.Drawing.Size(105, 22)
        Me.SelFly.Text = "Select"
        '
        'SelDup
        '
        Me.SelDup.Name = "SelDup"
        Me.SelDup.Size = New System.Drawing.Size(173, 22)
        Me.SelDup.Text = "Duplicate Location"
        '
        'SelRng
        '
        Me.SelRng.Name = "SelRng"
        Me.SelRng.Size = New System.Drawing.Size(173, 22)
        Me.SelRng.Text = "Number Range"
        '
        'EdtBar
        '
        Me.EdtBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EdtBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.EdtBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActLbl, Me.ActLst, Me.LabOne, Me.ValOne, Me.LabTwo, Me.ValTwo, Me.CmdBeg})
        Me.EdtBar.Location = New System.Drawing.Point(23, 0)
        Me.EdtBar.Name = "EdtBar"
        Me.EdtBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.EdtBar.Size = New System.Drawing.Size(599, 25)
        '
        'ActLbl
        '
        Me.ActLbl.Name = "ActLbl"
        Me.ActLbl.Size = New System.Drawing.Size(45, 22)
        Me.ActLbl.Text = "Action:"
        '
        'ActLst
        '
        Me.ActLst.AutoSize = False
        Me.ActLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ActLst.Items.AddRange(New Object() {"Add to Point", "Add to Northing", "Add to Easting", "Add to Elevation", "Scale Northing", "Scale Easting", "Scale Elevation", "-----------------", "Delete Selected", "-----------------", "Desc Upper Case", "Desc Lower Case", "Desc Sentence Case", "Desc Title Case", "Desc Replace", "Desc Remove", "Desc Set String", "Desc Prefix/Suffix", "-----------------", "Invert Elevations", "Swap North/East", "-----------------", "Point Prefix/Suffix", "-----------------", "Select Number Range", "Clear Number Range"})
        Me.ActLst.Name = "ActLst"
        Me.ActLst.Size = New System.Drawing.Size(150, 23)
        '
        'LabOne
        '
        Me.LabOne.Name = "LabOne"
        Me.LabOne.Size = New System.Drawing.Size(38, 22)
        Me.LabOne.Text = "Value:"
        '
        'ValOne
        '
        Me.ValOne.Name = "ValOne"
        Me.ValOne.Size = New System.Drawing.Size(72, 25)
        '
        'LabTwo
        '
        Me.LabTwo.Name = "LabTwo"
        Me.LabTwo.Size = New System.Drawing.Size(38, 22)
        Me.LabTwo.Text = "Value:"
        '
        'ValTwo
        '
        Me.ValTwo.Name = "ValTwo"
        Me.ValTwo.Size = New System.Drawing.Size(72, 25)
        '
        'CmdBeg
        '
        Me.CmdBeg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CmdBeg.Image = Global.MapWorks.My.Resources.Resources.APPLY_DK
        Me.CmdBeg.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CmdBeg.Name = "CmdBeg"
        Me.CmdBeg.Size = New System.Drawing.Size(23, 22)
        Me.CmdBeg.Tag = "APPLY"
        Me.CmdBeg.Text = "Process Command"
        '
        'HorOne
        '
        Me.HorOne.Name = "HorOne"
        Me.HorOne.Size = New System.Drawing.Size(22, 6)
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.MapWorks.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(22, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save to Point File"
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.MapWorks.My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(22, 20)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
        '
        'HorTwo
        '
        Me.HorTwo.Name = "HorTwo"
        Me.HorTwo.Size = New System.Drawing.Size(22, 6)
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.MapWorks.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(22, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.MapWorks.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(22, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.MapWorks.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(22, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'HorThr
        '
        Me.HorThr.Name = "HorThr"
        Me.HorThr.Size = New System.Drawing.Size(22, 6)
        '
        'Accept
        '
        Me.Accept.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Accept.Image = Global.MapWorks.My.Resources.Resources.ACCEPT_DK
        Me.Accept.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(22, 20)
        Me.Accept.Tag = "ACCEPT"
        Me.Accept.Text = "OK"
        '
        'ComBar
        '
        Me.ComBar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ComBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ComBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ComBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Accept, Me.Cancel, Me.HorOne, Me.SelAll, Me.SelNon, Me.HorTwo, Me.TbrSav, Me.HorThr, Me.TbrDel, Me.TbrCpy, Me.ToolStripSeparator1, Me.TbrBro, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.HorFou, Me.ShoHlp})
        Me.ComBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ComBar.Location = New System.Drawing.Point(0, 25)
        Me.ComBar.Name = "ComBar"
        Me.ComBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ComBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ComBar.Size = New System.Drawing.Size(23, 308)
        '
        'Cancel
        '
        Me.Cancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Cancel.Image = Global.MapWorks.My.Resources.Resources.CANCEL_DK
        Me.Cancel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(22, 20)
        Me.Cancel.Tag = "CANCEL"
        Me.Cancel.Text = "Cancel"
        '
        'SelAll
        '
        Me.SelAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelAll.Image = Global.MapWorks.My.Resources.Resources.CHECK1_DK
        Me.SelAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(22, 20)
        Me.SelAll.Tag = "CHECK1"
        Me.SelAll.Text = "Select All"
        '
        'SelNon
        '
        Me.SelNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelNon.Image = Global.MapWorks.My.Resources.Resources.CHECK0_DK
        Me.SelNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(22, 20)
        Me.SelNon.Tag = "CHECK0"
        Me.SelNon.Text = "Clear All"
        '
        'TbrDel
        '
        Me.TbrDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrDel.Image = Global.MapWorks.My.Resources.Resources.DELETE_DK
        Me.TbrDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrDel.Name = "TbrDel"
        Me.TbrDel.Size = New System.Drawing.Size(22, 20)
        Me.TbrDel.Tag = "DELETE"
        Me.TbrDel.Text = "Delete"
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.MapWorks.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(22, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(22, 6)
        '
        'HorFou
        '
        Me.HorFou.Name = "HorFou"
        Me.HorFou.Size = New System.Drawing.Size(22, 6)
        '
        'ShoHlp
        '
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.MapWorks.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(22, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Help"
        '
        'StaStr
        '
        Me.StaStr.Location = New System.Drawing.Point(3, 424)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(622, 22)
        Me.StaStr.SizingGrip = False
        '
        'WrkPan
        '
        Me.WrkPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WrkPan.Controls.Add(Me.WrkGrd)
        Me.WrkPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkPan.Location = New System.Drawing.Point(26, 28)
        Me.WrkPan.Name = "WrkPan"
        Me.WrkPan.Size = New System.Drawing.Size(593, 387)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.WrkPan, 1, 1)
        Me.FrmLyo.Controls.Add(Me.EdtBar, 1, 0)
        Me.FrmLyo.Controls.Add(Me.ComBar, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 6)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(622, 418)
        '
        'PntEditSpread
        '
        Me.ClientSize = New System.Drawing.Size(628, 446)
        Me.Controls.Add(Me.FrmLyo)
        Me.Controls.Add(Me.StaStr)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "PntEditSpread"
        Me.Padding = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point Spreadsheet"
        Me.ConMnu.ResumeLayout(False)
        Me.EdtBar.ResumeLayout(False)
        Me.EdtBar.PerformLayout()
        Me.ComBar.ResumeLayout(False)
        Me.ComBar.PerformLayout()
        Me.WrkPan.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EdtBar As System.Windows.Forms.ToolStrip
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents ActLst As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CmdBeg As System.Windows.Forms.ToolStripButton
    Friend WithEvents ActLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LabOne As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ValOne As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ComBar As System.Windows.Forms.ToolStrip
    Friend WithEvents HorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents HorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents HorThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Accept As System.Windows.Forms.ToolStripButton
    Friend WithEvents StaStr As System.Windows.Forms.StatusStrip
    Friend WithEvents Cancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents WrkPan As System.Windows.Forms.Panel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Friend WithEvents ConMnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SelFly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelDup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelRng As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabTwo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ValTwo As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents SelAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelNon As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents HorFou As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrDel As System.Windows.Forms.ToolStripButton
End Class
