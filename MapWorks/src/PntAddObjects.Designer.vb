<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntAddObjects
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PrcFrm = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ObjRes = New System.Windows.Forms.Label()
        Me.ObjSel = New System.Windows.Forms.Button()
        Me.ProFrm = New System.Windows.Forms.GroupBox()
        Me.ProLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PtsInt = New System.Windows.Forms.CheckBox()
        Me.PtsAlo = New System.Windows.Forms.CheckBox()
        Me.BalPts = New System.Windows.Forms.CheckBox()
        Me.IntDis = New System.Windows.Forms.TextBox()
        Me.IntLbl = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DisDis = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PntFrm = New System.Windows.Forms.GroupBox()
        Me.PntLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PntGrp = New System.Windows.Forms.ComboBox()
        Me.PntDes = New System.Windows.Forms.TextBox()
        Me.BegNum = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PntElv = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IntNum = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DesExc = New System.Windows.Forms.TextBox()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrcGeo = New System.Windows.Forms.CheckBox()
        Me.PrcVtx = New System.Windows.Forms.CheckBox()
        Me.LblSeg = New System.Windows.Forms.Label()
        Me.PrcEnd = New System.Windows.Forms.CheckBox()
        Me.PrcFrm.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.ProFrm.SuspendLayout()
        Me.ProLyo.SuspendLayout()
        Me.PntFrm.SuspendLayout()
        Me.PntLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrcFrm
        '
        Me.PrcFrm.AutoSize = True
        Me.PrcFrm.Controls.Add(Me.PrcLyo)
        Me.PrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrcFrm.Name = "PrcFrm"
        Me.PrcFrm.Size = New System.Drawing.Size(131, 48)
        Me.PrcFrm.Text = "Process Objects"
        '
        'PrcLyo
        '
        Me.PrcLyo.AutoSize = True
        Me.PrcLyo.ColumnCount = 2
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.Controls.Add(Me.ObjRes, 1, 0)
        Me.PrcLyo.Controls.Add(Me.ObjSel, 0, 0)
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 1
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.Size = New System.Drawing.Size(125, 29)
        '
        'ObjRes
        '
        Me.ObjRes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjRes.AutoSize = True
        Me.ObjRes.Location = New System.Drawing.Point(85, 2)
        Me.ObjRes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ObjRes.Name = "ObjRes"
        Me.ObjRes.Size = New System.Drawing.Size(37, 25)
        Me.ObjRes.Text = "(0) Objects Selected"
        Me.ObjRes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ObjSel
        '
        Me.ObjSel.AutoSize = True
        Me.ObjSel.Location = New System.Drawing.Point(3, 2)
        Me.ObjSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ObjSel.Name = "ObjSel"
        Me.ObjSel.Size = New System.Drawing.Size(76, 25)
        Me.ObjSel.Text = "< Select"
        '
        'ProFrm
        '
        Me.ProFrm.AutoSize = True
        Me.ProFrm.Controls.Add(Me.ProLyo)
        Me.ProFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProFrm.Location = New System.Drawing.Point(3, -148)
        Me.ProFrm.Name = "ProFrm"
        Me.ProFrm.Size = New System.Drawing.Size(131, 155)
        Me.ProFrm.Text = "Process Options"
        '
        'ProLyo
        '
        Me.ProLyo.AutoSize = True
        Me.ProLyo.ColumnCount = 4
        Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ProLyo.Controls.Add(Me.PtsAlo, 0, 0)
        Me.ProLyo.Controls.Add(Me.IntDis, 2, 3)
        Me.ProLyo.Controls.Add(Me.IntLbl, 3, 3)
        Me.ProLyo.Controls.Add(Me.BalPts, 1, 4)
        Me.ProLyo.Controls.Add(Me.PrcGeo, 0, 5)
        Me.ProLyo.Controls.Add(Me.PtsInt, 0, 6)
        Me.ProLyo.Controls.Add(Me.PrcVtx, 1, 1)
        Me.ProLyo.Controls.Add(Me.LblSeg, 1, 3)
        Me.ProLyo.Controls.Add(Me.PrcEnd, 1, 2)
        Me.ProLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProLyo.Location = New System.Drawing.Point(3, 16)
        Me.ProLyo.Name = "ProLyo"
        Me.ProLyo.RowCount = 7
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ProLyo.Size = New System.Drawing.Size(125, 136)
        '
        'PtsInt
        '
        Me.PtsInt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PtsInt.AutoSize = True
        Me.ProLyo.SetColumnSpan(Me.PtsInt, 3)
        Me.PtsInt.Location = New System.Drawing.Point(3, 118)
        Me.PtsInt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PtsInt.Name = "PtsInt"
        Me.PtsInt.Size = New System.Drawing.Size(82, 17)
        Me.PtsInt.Text = "Intersection Points"
        '
        'PtsAlo
        '
        Me.PtsAlo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PtsAlo.AutoSize = True
        Me.ProLyo.SetColumnSpan(Me.PtsAlo, 3)
        Me.PtsAlo.Location = New System.Drawing.Point(3, 1)
        Me.PtsAlo.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PtsAlo.Name = "PtsAlo"
        Me.PtsAlo.Size = New System.Drawing.Size(82, 17)
        Me.PtsAlo.Text = "Object Points"
        '
        'BalPts
        '
        Me.BalPts.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BalPts.AutoSize = True
        Me.ProLyo.SetColumnSpan(Me.BalPts, 2)
        Me.BalPts.Location = New System.Drawing.Point(23, 80)
        Me.BalPts.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BalPts.Name = "BalPts"
        Me.BalPts.Size = New System.Drawing.Size(62, 17)
        Me.BalPts.Text = "Balanced (Divided)"
        '
        'IntDis
        '
        Me.IntDis.AcceptsReturn = True
        Me.IntDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntDis.BackColor = System.Drawing.SystemColors.Window
        Me.IntDis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IntDis.Location = New System.Drawing.Point(116, 58)
        Me.IntDis.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IntDis.MaxLength = 0
        Me.IntDis.Name = "IntDis"
        Me.IntDis.Size = New System.Drawing.Size(1, 20)
        Me.IntDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IntLbl
        '
        Me.IntLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IntLbl.AutoSize = True
        Me.IntLbl.Location = New System.Drawing.Point(91, 61)
        Me.IntLbl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IntLbl.Name = "IntLbl"
        Me.IntLbl.Size = New System.Drawing.Size(31, 13)
        Me.IntLbl.Text = "Units"
        Me.IntLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(91, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.Text = "Units"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DisDis
        '
        Me.DisDis.AcceptsReturn = True
        Me.DisDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DisDis.BackColor = System.Drawing.SystemColors.Window
        Me.DisDis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DisDis.Location = New System.Drawing.Point(128, 2)
        Me.DisDis.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DisDis.MaxLength = 0
        Me.DisDis.Name = "DisDis"
        Me.DisDis.Size = New System.Drawing.Size(1, 20)
        Me.DisDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 13)
        Me.Label7.Text = "Discard Points Within:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PntFrm
        '
        Me.PntFrm.AutoSize = True
        Me.PntFrm.Controls.Add(Me.PntLyo)
        Me.PntFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntFrm.Location = New System.Drawing.Point(3, 57)
        Me.PntFrm.Name = "PntFrm"
        Me.PntFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PntFrm.Size = New System.Drawing.Size(131, 1)
        Me.PntFrm.Text = "Point Information"
        '
        'PntLyo
        '
        Me.PntLyo.AutoSize = True
        Me.PntLyo.ColumnCount = 4
        Me.PntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PntLyo.Controls.Add(Me.PntGrp, 1, 4)
        Me.PntLyo.Controls.Add(Me.PntDes, 1, 2)
        Me.PntLyo.Controls.Add(Me.BegNum, 1, 0)
        Me.PntLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PntLyo.Controls.Add(Me.PntElv, 1, 1)
        Me.PntLyo.Controls.Add(Me.Label4, 0, 1)
        Me.PntLyo.Controls.Add(Me.Label5, 0, 2)
        Me.PntLyo.Controls.Add(Me.Label3, 0, 4)
        Me.PntLyo.Controls.Add(Me.Label2, 2, 0)
        Me.PntLyo.Controls.Add(Me.IntNum, 3, 0)
        Me.PntLyo.Controls.Add(Me.Label8, 0, 3)
        Me.PntLyo.Controls.Add(Me.DesExc, 1, 3)
        Me.PntLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntLyo.Location = New System.Drawing.Point(6, 16)
        Me.PntLyo.Name = "PntLyo"
        Me.PntLyo.RowCount = 5
        Me.PntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PntLyo.Size = New System.Drawing.Size(119, 0)
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
        Me.PntLyo.SetColumnSpan(Me.PntGrp, 3)
        Me.PntGrp.Location = New System.Drawing.Point(75, -22)
        Me.PntGrp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(41, 21)
        '
        'PntDes
        '
        Me.PntDes.AcceptsReturn = True
        Me.PntDes.BackColor = System.Drawing.SystemColors.Window
        Me.PntLyo.SetColumnSpan(Me.PntDes, 3)
        Me.PntDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntDes.Location = New System.Drawing.Point(75, 51)
        Me.PntDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntDes.MaxLength = 0
        Me.PntDes.Multiline = True
        Me.PntDes.Name = "PntDes"
        Me.PntDes.Size = New System.Drawing.Size(41, 1)
        '
        'BegNum
        '
        Me.BegNum.AcceptsReturn = True
        Me.BegNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegNum.BackColor = System.Drawing.SystemColors.Window
        Me.BegNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BegNum.Location = New System.Drawing.Point(75, 2)
        Me.BegNum.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BegNum.MaxLength = 0
        Me.BegNum.Name = "BegNum"
        Me.BegNum.Size = New System.Drawing.Size(1, 20)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.Text = "First Point:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PntElv
        '
        Me.PntElv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntElv.BackColor = System.Drawing.SystemColors.Window
        Me.PntLyo.SetColumnSpan(Me.PntElv, 3)
        Me.PntElv.Location = New System.Drawing.Point(75, 26)
        Me.PntElv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntElv.Name = "PntElv"
        Me.PntElv.Size = New System.Drawing.Size(41, 21)
        Me.PntElv.Sorted = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 30)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.Text = "Elevation:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(1, 55)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 6, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 1)
        Me.Label5.Text = "Description:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, -18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.Text = "Point Group:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(73, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.Text = "Interval:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IntNum
        '
        Me.IntNum.AcceptsReturn = True
        Me.IntNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntNum.BackColor = System.Drawing.SystemColors.Window
        Me.IntNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IntNum.Location = New System.Drawing.Point(124, 2)
        Me.IntNum.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.IntNum.MaxLength = 0
        Me.IntNum.Name = "IntNum"
        Me.IntNum.Size = New System.Drawing.Size(1, 20)
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, -43)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.Text = "Exclude:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DesExc
        '
        Me.DesExc.AcceptsReturn = True
        Me.DesExc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesExc.BackColor = System.Drawing.SystemColors.Window
        Me.PntLyo.SetColumnSpan(Me.DesExc, 3)
        Me.DesExc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesExc.Location = New System.Drawing.Point(75, -46)
        Me.DesExc.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesExc.MaxLength = 0
        Me.DesExc.Name = "DesExc"
        Me.DesExc.Size = New System.Drawing.Size(41, 20)
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(46, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(37, 26)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(37, 26)
        Me.Accept.Text = "OK"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Location = New System.Drawing.Point(89, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(39, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.ProFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrcFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PntFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(137, 97)
        '
        'OptFrm
        '
        Me.OptFrm.AutoSize = True
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptFrm.Location = New System.Drawing.Point(3, 13)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Size = New System.Drawing.Size(131, 43)
        Me.OptFrm.Text = "Additional Options"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 3
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.Controls.Add(Me.Label7, 0, 0)
        Me.OptLyo.Controls.Add(Me.Label6, 2, 0)
        Me.OptLyo.Controls.Add(Me.DisDis, 1, 0)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(3, 16)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 1
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.Size = New System.Drawing.Size(125, 24)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(3, 62)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(131, 32)
        '
        'PrcGeo
        '
        Me.PrcGeo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PrcGeo.AutoSize = True
        Me.ProLyo.SetColumnSpan(Me.PrcGeo, 3)
        Me.PrcGeo.Location = New System.Drawing.Point(3, 99)
        Me.PrcGeo.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PrcGeo.Name = "PrcGeo"
        Me.PrcGeo.Size = New System.Drawing.Size(82, 17)
        Me.PrcGeo.Text = "Geometric Center"
        '
        'PrcVtx
        '
        Me.PrcVtx.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PrcVtx.AutoSize = True
        Me.ProLyo.SetColumnSpan(Me.PrcVtx, 2)
        Me.PrcVtx.Location = New System.Drawing.Point(23, 20)
        Me.PrcVtx.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PrcVtx.Name = "PrcVtx"
        Me.PrcVtx.Size = New System.Drawing.Size(62, 17)
        Me.PrcVtx.Text = "Object Vertices"
        '
        'LblSeg
        '
        Me.LblSeg.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblSeg.AutoSize = True
        Me.LblSeg.Location = New System.Drawing.Point(23, 61)
        Me.LblSeg.Name = "LblSeg"
        Me.LblSeg.Size = New System.Drawing.Size(87, 13)
        Me.LblSeg.Text = "Distance Interval"
        '
        'PrcEnd
        '
        Me.PrcEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PrcEnd.AutoSize = True
        Me.ProLyo.SetColumnSpan(Me.PrcEnd, 2)
        Me.PrcEnd.Location = New System.Drawing.Point(23, 39)
        Me.PrcEnd.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PrcEnd.Name = "PrcEnd"
        Me.PrcEnd.Size = New System.Drawing.Size(62, 17)
        Me.PrcEnd.Text = "Begin/End"
        '
        'PntAddObjects
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(143, 97)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PntAddObjects"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Object Points"
        Me.PrcFrm.ResumeLayout(False)
        Me.PrcFrm.PerformLayout()
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.ProFrm.ResumeLayout(False)
        Me.ProFrm.PerformLayout()
        Me.ProLyo.ResumeLayout(False)
        Me.ProLyo.PerformLayout()
        Me.PntFrm.ResumeLayout(False)
        Me.PntFrm.PerformLayout()
        Me.PntLyo.ResumeLayout(False)
        Me.PntLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents PrcFrm As GroupBox
    Public WithEvents ObjSel As Button
    Public WithEvents ObjRes As Label
    Public WithEvents ProFrm As GroupBox
    Public WithEvents PntFrm As GroupBox
    Public WithEvents PntDes As TextBox
    Public WithEvents PntGrp As ComboBox
    Public WithEvents PntElv As ComboBox
    Public WithEvents Label5 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label4 As Label
    Public WithEvents Cancel As Button
    Public WithEvents Accept As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents BegNum As TextBox
    Public WithEvents Label1 As Label
    Friend WithEvents PntLyo As TableLayoutPanel
    Public WithEvents IntDis As TextBox
    Public WithEvents DisDis As TextBox
    Public WithEvents Label7 As Label
    Friend WithEvents PrcLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ProLyo As TableLayoutPanel
    Public WithEvents IntLbl As Label
    Public WithEvents Label6 As Label
    Friend WithEvents PtsInt As CheckBox
    Friend WithEvents PtsAlo As CheckBox
    Public WithEvents OptFrm As GroupBox
    Friend WithEvents OptLyo As TableLayoutPanel
    Public WithEvents Label2 As Label
    Public WithEvents IntNum As TextBox
    Public WithEvents Label8 As Label
    Public WithEvents DesExc As TextBox
    Friend WithEvents BalPts As CheckBox
    Friend WithEvents PrcGeo As CheckBox
    Friend WithEvents PrcVtx As CheckBox
    Friend WithEvents LblSeg As Label
    Friend WithEvents PrcEnd As CheckBox
End Class
