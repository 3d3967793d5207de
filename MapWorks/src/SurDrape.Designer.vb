<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurDrape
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
        Me.ObjFrm = New System.Windows.Forms.GroupBox()
        Me.ObjLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ResStr = New System.Windows.Forms.Label()
        Me.SelObj = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.IntLbl = New System.Windows.Forms.Label()
        Me.VerOfs = New System.Windows.Forms.TextBox()
        Me.SurNam = New System.Windows.Forms.ComboBox()
        Me.SurLab = New System.Windows.Forms.Label()
        Me.FloOne = New System.Windows.Forms.FlowLayoutPanel()
        Me.IntVtx = New System.Windows.Forms.RadioButton()
        Me.IntSpc = New System.Windows.Forms.RadioButton()
        Me.IntVal = New System.Windows.Forms.TextBox()
        Me.VerLbl = New System.Windows.Forms.Label()
        Me.FloTwo = New System.Windows.Forms.FlowLayoutPanel()
        Me.VerNon = New System.Windows.Forms.RadioButton()
        Me.VerExi = New System.Windows.Forms.RadioButton()
        Me.VerCon = New System.Windows.Forms.RadioButton()
        Me.IntPik = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ObjFrm.SuspendLayout()
        Me.ObjLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.FloOne.SuspendLayout()
        Me.FloTwo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ObjFrm
        '
        Me.ObjFrm.AutoSize = True
        Me.ObjFrm.Controls.Add(Me.ObjLyo)
        Me.ObjFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjFrm.Location = New System.Drawing.Point(3, 3)
        Me.ObjFrm.Name = "ObjFrm"
        Me.ObjFrm.Size = New System.Drawing.Size(129, 48)
        Me.ObjFrm.Text = "Objects"
        '
        'ObjLyo
        '
        Me.ObjLyo.AutoSize = True
        Me.ObjLyo.ColumnCount = 2
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Controls.Add(Me.ResStr, 1, 0)
        Me.ObjLyo.Controls.Add(Me.SelObj, 0, 0)
        Me.ObjLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjLyo.Location = New System.Drawing.Point(3, 16)
        Me.ObjLyo.Name = "ObjLyo"
        Me.ObjLyo.RowCount = 1
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Size = New System.Drawing.Size(123, 29)
        '
        'ResStr
        '
        Me.ResStr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResStr.AutoSize = True
        Me.ResStr.Location = New System.Drawing.Point(69, 1)
        Me.ResStr.Name = "ResStr"
        Me.ResStr.Size = New System.Drawing.Size(51, 26)
        Me.ResStr.Text = "(0) Objects"
        Me.ResStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SelObj
        '
        Me.SelObj.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelObj.AutoSize = True
        Me.SelObj.Location = New System.Drawing.Point(3, 3)
        Me.SelObj.Name = "SelObj"
        Me.SelObj.Size = New System.Drawing.Size(60, 23)
        Me.SelObj.Text = "< Select"
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(37, 26)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(46, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(37, 26)
        Me.Cancel.Text = "Cancel"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 57)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(129, 200)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.IntLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.VerOfs, 1, 4)
        Me.PrmLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.SurLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.FloOne, 1, 1)
        Me.PrmLyo.Controls.Add(Me.IntVal, 1, 2)
        Me.PrmLyo.Controls.Add(Me.VerLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.FloTwo, 1, 3)
        Me.PrmLyo.Controls.Add(Me.IntPik, 2, 2)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 5
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(123, 181)
        '
        'IntLbl
        '
        Me.IntLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntLbl.AutoSize = True
        Me.IntLbl.Location = New System.Drawing.Point(18, 33)
        Me.IntLbl.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.IntLbl.Name = "IntLbl"
        Me.IntLbl.Size = New System.Drawing.Size(45, 13)
        Me.IntLbl.Text = "Interval:"
        Me.IntLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VerOfs
        '
        Me.VerOfs.AcceptsReturn = True
        Me.VerOfs.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerOfs.BackColor = System.Drawing.SystemColors.Window
        Me.VerOfs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VerOfs.Location = New System.Drawing.Point(69, 158)
        Me.VerOfs.MaxLength = 0
        Me.VerOfs.Name = "VerOfs"
        Me.VerOfs.Size = New System.Drawing.Size(22, 20)
        Me.VerOfs.Text = "0.00"
        Me.VerOfs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.BackColor = System.Drawing.SystemColors.Window
        Me.SurNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurNam.Location = New System.Drawing.Point(69, 3)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(22, 21)
        '
        'SurLab
        '
        Me.SurLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SurLab.AutoSize = True
        Me.SurLab.Location = New System.Drawing.Point(16, 7)
        Me.SurLab.Name = "SurLab"
        Me.SurLab.Size = New System.Drawing.Size(47, 13)
        Me.SurLab.Text = "Surface:"
        Me.SurLab.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FloOne
        '
        Me.FloOne.AutoSize = True
        Me.FloOne.Controls.Add(Me.IntVtx)
        Me.FloOne.Controls.Add(Me.IntSpc)
        Me.FloOne.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FloOne.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FloOne.Location = New System.Drawing.Point(66, 27)
        Me.FloOne.Margin = New System.Windows.Forms.Padding(0)
        Me.FloOne.Name = "FloOne"
        Me.FloOne.Size = New System.Drawing.Size(28, 40)
        '
        'IntVtx
        '
        Me.IntVtx.AutoSize = True
        Me.IntVtx.Location = New System.Drawing.Point(3, 2)
        Me.IntVtx.Margin = New System.Windows.Forms.Padding(3, 2, 3, 1)
        Me.IntVtx.Name = "IntVtx"
        Me.IntVtx.Size = New System.Drawing.Size(106, 17)
        Me.IntVtx.Text = "Maintain Vertices"
        '
        'IntSpc
        '
        Me.IntSpc.AutoSize = True
        Me.IntSpc.Location = New System.Drawing.Point(3, 21)
        Me.IntSpc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.IntSpc.Name = "IntSpc"
        Me.IntSpc.Size = New System.Drawing.Size(114, 17)
        Me.IntSpc.Text = "Horizontal Spacing"
        '
        'IntVal
        '
        Me.IntVal.AcceptsReturn = True
        Me.IntVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntVal.BackColor = System.Drawing.SystemColors.Window
        Me.IntVal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IntVal.Location = New System.Drawing.Point(69, 71)
        Me.IntVal.MaxLength = 0
        Me.IntVal.Name = "IntVal"
        Me.IntVal.Size = New System.Drawing.Size(22, 20)
        Me.IntVal.Text = "0.00"
        Me.IntVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VerLbl
        '
        Me.VerLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerLbl.AutoSize = True
        Me.VerLbl.Location = New System.Drawing.Point(3, 102)
        Me.VerLbl.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.VerLbl.Name = "VerLbl"
        Me.VerLbl.Size = New System.Drawing.Size(60, 13)
        Me.VerLbl.Text = "Vert Offset:"
        Me.VerLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FloTwo
        '
        Me.FloTwo.AutoSize = True
        Me.FloTwo.Controls.Add(Me.VerNon)
        Me.FloTwo.Controls.Add(Me.VerExi)
        Me.FloTwo.Controls.Add(Me.VerCon)
        Me.FloTwo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FloTwo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FloTwo.Location = New System.Drawing.Point(66, 96)
        Me.FloTwo.Margin = New System.Windows.Forms.Padding(0)
        Me.FloTwo.Name = "FloTwo"
        Me.FloTwo.Size = New System.Drawing.Size(28, 59)
        '
        'VerNon
        '
        Me.VerNon.AutoSize = True
        Me.VerNon.Location = New System.Drawing.Point(3, 2)
        Me.VerNon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 1)
        Me.VerNon.Name = "VerNon"
        Me.VerNon.Size = New System.Drawing.Size(51, 17)
        Me.VerNon.Text = "None"
        '
        'VerExi
        '
        Me.VerExi.AutoSize = True
        Me.VerExi.Location = New System.Drawing.Point(3, 21)
        Me.VerExi.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.VerExi.Name = "VerExi"
        Me.VerExi.Size = New System.Drawing.Size(108, 17)
        Me.VerExi.Text = "Existing Elevation"
        '
        'VerCon
        '
        Me.VerCon.AutoSize = True
        Me.VerCon.Location = New System.Drawing.Point(3, 40)
        Me.VerCon.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.VerCon.Name = "VerCon"
        Me.VerCon.Size = New System.Drawing.Size(91, 17)
        Me.VerCon.Text = "Vertical Offset"
        '
        'IntPik
        '
        Me.IntPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.IntPik.AutoSize = True
        Me.IntPik.Location = New System.Drawing.Point(97, 70)
        Me.IntPik.Name = "IntPik"
        Me.IntPik.Size = New System.Drawing.Size(23, 23)
        Me.IntPik.Text = "<"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Location = New System.Drawing.Point(89, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(37, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ObjFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(135, 65)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(3, 263)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(129, 32)
        '
        'SurDrape
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(141, 71)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurDrape"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Drape"
        Me.ObjFrm.ResumeLayout(False)
        Me.ObjFrm.PerformLayout()
        Me.ObjLyo.ResumeLayout(False)
        Me.ObjLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.FloOne.ResumeLayout(False)
        Me.FloOne.PerformLayout()
        Me.FloTwo.ResumeLayout(False)
        Me.FloTwo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ObjFrm As System.Windows.Forms.GroupBox
    Public WithEvents SelObj As System.Windows.Forms.Button
    Public WithEvents ResStr As System.Windows.Forms.Label
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Public WithEvents SurNam As System.Windows.Forms.ComboBox
    Public WithEvents VerOfs As System.Windows.Forms.TextBox
    Public WithEvents SurLab As System.Windows.Forms.Label
    Public WithEvents VerLbl As System.Windows.Forms.Label
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ObjLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents IntVal As System.Windows.Forms.TextBox
    Public WithEvents IntLbl As System.Windows.Forms.Label
    Friend WithEvents IntPik As System.Windows.Forms.Button
    Friend WithEvents FloOne As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IntVtx As System.Windows.Forms.RadioButton
    Friend WithEvents IntSpc As System.Windows.Forms.RadioButton
    Friend WithEvents FloTwo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents VerExi As System.Windows.Forms.RadioButton
    Friend WithEvents VerCon As System.Windows.Forms.RadioButton
    Friend WithEvents VerNon As System.Windows.Forms.RadioButton

End Class
