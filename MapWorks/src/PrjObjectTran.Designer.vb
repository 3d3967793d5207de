<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrjObjectTran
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SysFrm = New System.Windows.Forms.GroupBox()
        Me.SysLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SrcLbl = New System.Windows.Forms.Label()
        Me.TarDes = New System.Windows.Forms.Label()
        Me.SrcDes = New System.Windows.Forms.Label()
        Me.TarSel = New System.Windows.Forms.Button()
        Me.SrcSel = New System.Windows.Forms.Button()
        Me.SrcTxt = New System.Windows.Forms.TextBox()
        Me.TarTxt = New System.Windows.Forms.TextBox()
        Me.TarLbl = New System.Windows.Forms.Label()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ObjFrm = New System.Windows.Forms.GroupBox()
        Me.ObjLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MdlSel = New System.Windows.Forms.Button()
        Me.ObjSel = New System.Windows.Forms.Button()
        Me.ExtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.PrjURZ = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PrjURE = New System.Windows.Forms.Label()
        Me.PrjURN = New System.Windows.Forms.Label()
        Me.PrjLLZ = New System.Windows.Forms.Label()
        Me.PrjLLE = New System.Windows.Forms.Label()
        Me.PrjLLN = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.OrgURZ = New System.Windows.Forms.Label()
        Me.OrgURE = New System.Windows.Forms.Label()
        Me.OrgURN = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.OrgLLZ = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.OrgLLE = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.OrgLLN = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ObjRes = New System.Windows.Forms.Label()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.EndNon = New System.Windows.Forms.RadioButton()
        Me.EndPts = New System.Windows.Forms.RadioButton()
        Me.EndZom = New System.Windows.Forms.RadioButton()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SysFrm.SuspendLayout()
        Me.SysLyo.SuspendLayout()
        Me.ObjFrm.SuspendLayout()
        Me.ObjLyo.SuspendLayout()
        Me.ExtLyo.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'SysFrm
        '
        Me.SysFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysFrm.Controls.Add(Me.SysLyo)
        Me.SysFrm.Location = New System.Drawing.Point(3, 3)
        Me.SysFrm.Name = "SysFrm"
        Me.SysFrm.Size = New System.Drawing.Size(382, 124)
        Me.SysFrm.Text = "System Selection"
        '
        'SysLyo
        '
        Me.SysLyo.AutoSize = True
        Me.SysLyo.ColumnCount = 4
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.SysLyo.Controls.Add(Me.SrcLbl, 0, 0)
        Me.SysLyo.Controls.Add(Me.TarDes, 3, 1)
        Me.SysLyo.Controls.Add(Me.SrcDes, 3, 0)
        Me.SysLyo.Controls.Add(Me.TarSel, 2, 1)
        Me.SysLyo.Controls.Add(Me.SrcSel, 2, 0)
        Me.SysLyo.Controls.Add(Me.SrcTxt, 1, 0)
        Me.SysLyo.Controls.Add(Me.TarTxt, 1, 1)
        Me.SysLyo.Controls.Add(Me.TarLbl, 0, 1)
        Me.SysLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysLyo.Location = New System.Drawing.Point(3, 16)
        Me.SysLyo.Name = "SysLyo"
        Me.SysLyo.RowCount = 2
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SysLyo.Size = New System.Drawing.Size(376, 105)
        '
        'SrcLbl
        '
        Me.SrcLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcLbl.AutoSize = True
        Me.SrcLbl.Location = New System.Drawing.Point(0, 5)
        Me.SrcLbl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.SrcLbl.Name = "SrcLbl"
        Me.SrcLbl.Size = New System.Drawing.Size(44, 13)
        Me.SrcLbl.Text = "Source:"
        Me.SrcLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TarDes
        '
        Me.TarDes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TarDes.Location = New System.Drawing.Point(167, 55)
        Me.TarDes.Margin = New System.Windows.Forms.Padding(3)
        Me.TarDes.Name = "TarDes"
        Me.TarDes.Size = New System.Drawing.Size(206, 47)
        '
        'SrcDes
        '
        Me.SrcDes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SrcDes.Location = New System.Drawing.Point(167, 3)
        Me.SrcDes.Margin = New System.Windows.Forms.Padding(3)
        Me.SrcDes.Name = "SrcDes"
        Me.SrcDes.Size = New System.Drawing.Size(206, 46)
        '
        'TarSel
        '
        Me.TarSel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TarSel.Location = New System.Drawing.Point(137, 55)
        Me.TarSel.Name = "TarSel"
        Me.TarSel.Size = New System.Drawing.Size(24, 20)
        Me.TarSel.Text = "..."
        '
        'SrcSel
        '
        Me.SrcSel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.SrcSel.Location = New System.Drawing.Point(137, 3)
        Me.SrcSel.Name = "SrcSel"
        Me.SrcSel.Size = New System.Drawing.Size(24, 20)
        Me.SrcSel.Text = "..."
        '
        'SrcTxt
        '
        Me.SrcTxt.AcceptsReturn = True
        Me.SrcTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcTxt.BackColor = System.Drawing.SystemColors.Window
        Me.SrcTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SrcTxt.Location = New System.Drawing.Point(47, 3)
        Me.SrcTxt.MaxLength = 0
        Me.SrcTxt.Name = "SrcTxt"
        Me.SrcTxt.Size = New System.Drawing.Size(84, 20)
        '
        'TarTxt
        '
        Me.TarTxt.AcceptsReturn = True
        Me.TarTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarTxt.BackColor = System.Drawing.SystemColors.Window
        Me.TarTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TarTxt.Location = New System.Drawing.Point(47, 55)
        Me.TarTxt.MaxLength = 0
        Me.TarTxt.Name = "TarTxt"
        Me.TarTxt.Size = New System.Drawing.Size(84, 20)
        '
        'TarLbl
        '
        Me.TarLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarLbl.AutoSize = True
        Me.TarLbl.Location = New System.Drawing.Point(3, 57)
        Me.TarLbl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.TarLbl.Name = "TarLbl"
        Me.TarLbl.Size = New System.Drawing.Size(41, 13)
        Me.TarLbl.Text = "Target:"
        Me.TarLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(163, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(75, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(74, 26)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(83, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(74, 26)
        Me.Cancel.Text = "Cancel"
        '
        'ObjFrm
        '
        Me.ObjFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjFrm.Controls.Add(Me.ObjLyo)
        Me.ObjFrm.Location = New System.Drawing.Point(3, 133)
        Me.ObjFrm.Name = "ObjFrm"
        Me.ObjFrm.Size = New System.Drawing.Size(382, 163)
        Me.ObjFrm.Text = "Transform Objects"
        '
        'ObjLyo
        '
        Me.ObjLyo.AutoSize = True
        Me.ObjLyo.ColumnCount = 3
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.Controls.Add(Me.MdlSel, 1, 0)
        Me.ObjLyo.Controls.Add(Me.ObjSel, 0, 0)
        Me.ObjLyo.Controls.Add(Me.ExtLyo, 0, 1)
        Me.ObjLyo.Controls.Add(Me.ObjRes, 2, 0)
        Me.ObjLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjLyo.Location = New System.Drawing.Point(3, 16)
        Me.ObjLyo.Name = "ObjLyo"
        Me.ObjLyo.RowCount = 2
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ObjLyo.Size = New System.Drawing.Size(376, 144)
        '
        'MdlSel
        '
        Me.MdlSel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MdlSel.Location = New System.Drawing.Point(72, 3)
        Me.MdlSel.Name = "MdlSel"
        Me.MdlSel.Size = New System.Drawing.Size(54, 26)
        Me.MdlSel.Text = "Model"
        '
        'ObjSel
        '
        Me.ObjSel.Location = New System.Drawing.Point(3, 3)
        Me.ObjSel.Name = "ObjSel"
        Me.ObjSel.Size = New System.Drawing.Size(63, 26)
        Me.ObjSel.Text = "< Select"
        '
        'ExtLyo
        '
        Me.ExtLyo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtLyo.AutoSize = True
        Me.ExtLyo.ColumnCount = 6
        Me.ObjLyo.SetColumnSpan(Me.ExtLyo, 3)
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.5!))
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.5!))
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ExtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExtLyo.Controls.Add(Me.Label10, 2, 0)
        Me.ExtLyo.Controls.Add(Me.Label31, 5, 4)
        Me.ExtLyo.Controls.Add(Me.PrjURZ, 4, 4)
        Me.ExtLyo.Controls.Add(Me.Label9, 0, 3)
        Me.ExtLyo.Controls.Add(Me.PrjURE, 3, 4)
        Me.ExtLyo.Controls.Add(Me.PrjURN, 2, 4)
        Me.ExtLyo.Controls.Add(Me.PrjLLZ, 4, 3)
        Me.ExtLyo.Controls.Add(Me.PrjLLE, 3, 3)
        Me.ExtLyo.Controls.Add(Me.PrjLLN, 2, 3)
        Me.ExtLyo.Controls.Add(Me.Label34, 5, 3)
        Me.ExtLyo.Controls.Add(Me.Label8, 0, 1)
        Me.ExtLyo.Controls.Add(Me.OrgURZ, 4, 2)
        Me.ExtLyo.Controls.Add(Me.OrgURE, 3, 2)
        Me.ExtLyo.Controls.Add(Me.OrgURN, 2, 2)
        Me.ExtLyo.Controls.Add(Me.Label11, 3, 0)
        Me.ExtLyo.Controls.Add(Me.Label12, 4, 0)
        Me.ExtLyo.Controls.Add(Me.OrgLLZ, 4, 1)
        Me.ExtLyo.Controls.Add(Me.Label29, 1, 4)
        Me.ExtLyo.Controls.Add(Me.OrgLLE, 3, 1)
        Me.ExtLyo.Controls.Add(Me.Label30, 1, 3)
        Me.ExtLyo.Controls.Add(Me.OrgLLN, 2, 1)
        Me.ExtLyo.Controls.Add(Me.Label27, 1, 1)
        Me.ExtLyo.Controls.Add(Me.Label33, 5, 2)
        Me.ExtLyo.Controls.Add(Me.Label32, 5, 1)
        Me.ExtLyo.Controls.Add(Me.Label28, 1, 2)
        Me.ExtLyo.Location = New System.Drawing.Point(3, 35)
        Me.ExtLyo.Name = "ExtLyo"
        Me.ExtLyo.RowCount = 5
        Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.ExtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.ExtLyo.Size = New System.Drawing.Size(370, 106)
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(87, 2)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 17)
        Me.Label10.Text = "Northing"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(333, 84)
        Me.Label31.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 13)
        Me.Label31.Text = "(High)"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrjURZ
        '
        Me.PrjURZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrjURZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrjURZ.Location = New System.Drawing.Point(269, 86)
        Me.PrjURZ.Margin = New System.Windows.Forms.Padding(0)
        Me.PrjURZ.Name = "PrjURZ"
        Me.PrjURZ.Size = New System.Drawing.Size(61, 18)
        Me.PrjURZ.Text = "0.00"
        Me.PrjURZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(0, 63)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.ExtLyo.SetRowSpan(Me.Label9, 2)
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.Text = "Projected:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrjURE
        '
        Me.PrjURE.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrjURE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrjURE.Location = New System.Drawing.Point(178, 86)
        Me.PrjURE.Margin = New System.Windows.Forms.Padding(0)
        Me.PrjURE.Name = "PrjURE"
        Me.PrjURE.Size = New System.Drawing.Size(91, 18)
        Me.PrjURE.Text = "0.00"
        Me.PrjURE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrjURN
        '
        Me.PrjURN.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrjURN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrjURN.Location = New System.Drawing.Point(87, 86)
        Me.PrjURN.Margin = New System.Windows.Forms.Padding(0)
        Me.PrjURN.Name = "PrjURN"
        Me.PrjURN.Size = New System.Drawing.Size(91, 18)
        Me.PrjURN.Text = "0.00"
        Me.PrjURN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrjLLZ
        '
        Me.PrjLLZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrjLLZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrjLLZ.Location = New System.Drawing.Point(269, 65)
        Me.PrjLLZ.Margin = New System.Windows.Forms.Padding(0)
        Me.PrjLLZ.Name = "PrjLLZ"
        Me.PrjLLZ.Size = New System.Drawing.Size(61, 17)
        Me.PrjLLZ.Text = "0.00"
        Me.PrjLLZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrjLLE
        '
        Me.PrjLLE.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrjLLE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrjLLE.Location = New System.Drawing.Point(178, 65)
        Me.PrjLLE.Margin = New System.Windows.Forms.Padding(0)
        Me.PrjLLE.Name = "PrjLLE"
        Me.PrjLLE.Size = New System.Drawing.Size(91, 17)
        Me.PrjLLE.Text = "0.00"
        Me.PrjLLE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrjLLN
        '
        Me.PrjLLN.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrjLLN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrjLLN.Location = New System.Drawing.Point(87, 65)
        Me.PrjLLN.Margin = New System.Windows.Forms.Padding(0)
        Me.PrjLLN.Name = "PrjLLN"
        Me.PrjLLN.Size = New System.Drawing.Size(91, 17)
        Me.PrjLLN.Text = "0.00"
        Me.PrjLLN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(333, 63)
        Me.Label34.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(33, 13)
        Me.Label34.Text = "(Low)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 21)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.ExtLyo.SetRowSpan(Me.Label8, 2)
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.Text = "Original:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OrgURZ
        '
        Me.OrgURZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrgURZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OrgURZ.Location = New System.Drawing.Point(269, 44)
        Me.OrgURZ.Margin = New System.Windows.Forms.Padding(0)
        Me.OrgURZ.Name = "OrgURZ"
        Me.OrgURZ.Size = New System.Drawing.Size(61, 17)
        Me.OrgURZ.Text = "0.00"
        Me.OrgURZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OrgURE
        '
        Me.OrgURE.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrgURE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OrgURE.Location = New System.Drawing.Point(178, 44)
        Me.OrgURE.Margin = New System.Windows.Forms.Padding(0)
        Me.OrgURE.Name = "OrgURE"
        Me.OrgURE.Size = New System.Drawing.Size(91, 17)
        Me.OrgURE.Text = "0.00"
        Me.OrgURE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OrgURN
        '
        Me.OrgURN.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrgURN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OrgURN.Location = New System.Drawing.Point(87, 44)
        Me.OrgURN.Margin = New System.Windows.Forms.Padding(0)
        Me.OrgURN.Name = "OrgURN"
        Me.OrgURN.Size = New System.Drawing.Size(91, 17)
        Me.OrgURN.Text = "0.00"
        Me.OrgURN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(178, 2)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 17)
        Me.Label11.Text = "Easting"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(269, 2)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 17)
        Me.Label12.Text = "Elevation"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OrgLLZ
        '
        Me.OrgLLZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrgLLZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OrgLLZ.Location = New System.Drawing.Point(269, 23)
        Me.OrgLLZ.Margin = New System.Windows.Forms.Padding(0)
        Me.OrgLLZ.Name = "OrgLLZ"
        Me.OrgLLZ.Size = New System.Drawing.Size(61, 17)
        Me.OrgLLZ.Text = "0.00"
        Me.OrgLLZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(55, 86)
        Me.Label29.Margin = New System.Windows.Forms.Padding(0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 18)
        Me.Label29.Text = "UR:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OrgLLE
        '
        Me.OrgLLE.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrgLLE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OrgLLE.Location = New System.Drawing.Point(178, 23)
        Me.OrgLLE.Margin = New System.Windows.Forms.Padding(0)
        Me.OrgLLE.Name = "OrgLLE"
        Me.OrgLLE.Size = New System.Drawing.Size(91, 17)
        Me.OrgLLE.Text = "0.00"
        Me.OrgLLE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(55, 65)
        Me.Label30.Margin = New System.Windows.Forms.Padding(0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(32, 17)
        Me.Label30.Text = "LL:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OrgLLN
        '
        Me.OrgLLN.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrgLLN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OrgLLN.Location = New System.Drawing.Point(87, 23)
        Me.OrgLLN.Margin = New System.Windows.Forms.Padding(0)
        Me.OrgLLN.Name = "OrgLLN"
        Me.OrgLLN.Size = New System.Drawing.Size(91, 17)
        Me.OrgLLN.Text = "0.00"
        Me.OrgLLN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(55, 23)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 17)
        Me.Label27.Text = "LL:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(333, 42)
        Me.Label33.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.Text = "(High)"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(333, 21)
        Me.Label32.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(33, 13)
        Me.Label32.Text = "(Low)"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(55, 44)
        Me.Label28.Margin = New System.Windows.Forms.Padding(0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(32, 17)
        Me.Label28.Text = "UR:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ObjRes
        '
        Me.ObjRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ObjRes.AutoSize = True
        Me.ObjRes.Location = New System.Drawing.Point(132, 9)
        Me.ObjRes.Name = "ObjRes"
        Me.ObjRes.Size = New System.Drawing.Size(103, 13)
        Me.ObjRes.Text = "(0) Objects Selected"
        '
        'OptFrm
        '
        Me.OptFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptFrm.AutoSize = True
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Location = New System.Drawing.Point(3, 302)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.OptFrm.Size = New System.Drawing.Size(382, 48)
        Me.OptFrm.Text = "Upon Completion"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 3
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Controls.Add(Me.EndNon, 2, 0)
        Me.OptLyo.Controls.Add(Me.EndPts, 0, 0)
        Me.OptLyo.Controls.Add(Me.EndZom, 1, 0)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(6, 19)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 1
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Size = New System.Drawing.Size(370, 23)
        '
        'EndNon
        '
        Me.EndNon.AutoSize = True
        Me.EndNon.Location = New System.Drawing.Point(279, 3)
        Me.EndNon.Name = "EndNon"
        Me.EndNon.Size = New System.Drawing.Size(79, 17)
        Me.EndNon.Text = "Do Nothing"
        '
        'EndPts
        '
        Me.EndPts.AutoSize = True
        Me.EndPts.Location = New System.Drawing.Point(3, 3)
        Me.EndPts.Name = "EndPts"
        Me.EndPts.Size = New System.Drawing.Size(127, 17)
        Me.EndPts.Text = "Setup Dual Viewports"
        '
        'EndZom
        '
        Me.EndZom.AutoSize = True
        Me.EndZom.Location = New System.Drawing.Point(136, 3)
        Me.EndZom.Name = "EndZom"
        Me.EndZom.Size = New System.Drawing.Size(137, 17)
        Me.EndZom.Text = "Zoom to Projected Area"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(73, 356)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(241, 32)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.SysFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ObjFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(388, 391)
        '
        'PrjObjectTran
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(388, 391)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(315, 385)
        Me.Name = "PrjObjectTran"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Object Transformation"
        Me.SysFrm.ResumeLayout(False)
        Me.SysFrm.PerformLayout()
        Me.SysLyo.ResumeLayout(False)
        Me.SysLyo.PerformLayout()
        Me.ObjFrm.ResumeLayout(False)
        Me.ObjFrm.PerformLayout()
        Me.ObjLyo.ResumeLayout(False)
        Me.ObjLyo.PerformLayout()
        Me.ExtLyo.ResumeLayout(False)
        Me.ExtLyo.PerformLayout()
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents SysFrm As GroupBox
    Public WithEvents SrcTxt As TextBox
    Public WithEvents SrcSel As Button
    Public WithEvents TarTxt As TextBox
    Public WithEvents TarSel As Button
    Public WithEvents SrcLbl As Label
    Public WithEvents TarLbl As Label
    Public WithEvents SrcDes As Label
    Public WithEvents TarDes As Label
    Public WithEvents ShoHlp As Button
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ObjFrm As GroupBox
    Public WithEvents ObjSel As Button
    Public WithEvents ObjRes As Label
    Public WithEvents Label8 As Label
    Public WithEvents Label9 As Label
    Public WithEvents Label10 As Label
    Public WithEvents Label11 As Label
    Public WithEvents Label12 As Label
    Public WithEvents OrgLLN As Label
    Public WithEvents OrgLLE As Label
    Public WithEvents OrgLLZ As Label
    Public WithEvents OrgURN As Label
    Public WithEvents OrgURE As Label
    Public WithEvents OrgURZ As Label
    Public WithEvents PrjURZ As Label
    Public WithEvents PrjLLN As Label
    Public WithEvents PrjLLE As Label
    Public WithEvents PrjLLZ As Label
    Public WithEvents PrjURN As Label
    Public WithEvents PrjURE As Label
    Public WithEvents Label27 As Label
    Public WithEvents Label28 As Label
    Public WithEvents Label29 As Label
    Public WithEvents Label30 As Label
    Public WithEvents Label31 As Label
    Public WithEvents Label32 As Label
    Public WithEvents Label33 As Label
    Public WithEvents Label34 As Label
    Public WithEvents OptFrm As GroupBox
    Friend WithEvents ExtLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents SysLyo As TableLayoutPanel
    Friend WithEvents ObjLyo As TableLayoutPanel
    Friend WithEvents OptLyo As TableLayoutPanel
    Friend WithEvents EndPts As RadioButton
    Friend WithEvents EndZom As RadioButton
    Public WithEvents MdlSel As Button
    Friend WithEvents EndNon As RadioButton
End Class
