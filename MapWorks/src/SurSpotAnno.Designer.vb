<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurSpotAnno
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
        Me.MthFrm = New System.Windows.Forms.GroupBox()
        Me.MethLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.GrdXin = New System.Windows.Forms.TextBox()
        Me.PikRnd = New System.Windows.Forms.Button()
        Me.MthObj = New System.Windows.Forms.RadioButton()
        Me.MthGrd = New System.Windows.Forms.RadioButton()
        Me.MthRnd = New System.Windows.Forms.RadioButton()
        Me.PikObj = New System.Windows.Forms.Button()
        Me.PikGrd = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GrdYin = New System.Windows.Forms.TextBox()
        Me.SurNam = New System.Windows.Forms.ComboBox()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DrwScl = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DrwLay = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DelOld = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ColNeg = New System.Windows.Forms.TextBox()
        Me.DrwRot = New System.Windows.Forms.TextBox()
        Me.ColPos = New System.Windows.Forms.TextBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.GenFrm = New System.Windows.Forms.GroupBox()
        Me.GenSlp = New System.Windows.Forms.RadioButton()
        Me.GenSpt = New System.Windows.Forms.RadioButton()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GenLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MthFrm.SuspendLayout()
        Me.MethLayout.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.GenFrm.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.GenLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'MthFrm
        '
        Me.MthFrm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MthFrm.Controls.Add(Me.MethLayout)
        Me.MthFrm.Location = New System.Drawing.Point(3, 55)
        Me.MthFrm.Name = "MthFrm"
        Me.MthFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.MthFrm.Size = New System.Drawing.Size(252, 133)
        Me.MthFrm.Text = "Method"
        '
        'MethLayout
        '
        Me.MethLayout.ColumnCount = 4
        Me.MethLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MethLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MethLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MethLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MethLayout.Controls.Add(Me.GrdXin, 1, 3)
        Me.MethLayout.Controls.Add(Me.PikRnd, 1, 1)
        Me.MethLayout.Controls.Add(Me.MthObj, 0, 0)
        Me.MethLayout.Controls.Add(Me.MthGrd, 0, 2)
        Me.MethLayout.Controls.Add(Me.MthRnd, 0, 1)
        Me.MethLayout.Controls.Add(Me.PikObj, 1, 0)
        Me.MethLayout.Controls.Add(Me.PikGrd, 1, 2)
        Me.MethLayout.Controls.Add(Me.Label9, 0, 3)
        Me.MethLayout.Controls.Add(Me.Label10, 2, 3)
        Me.MethLayout.Controls.Add(Me.GrdYin, 3, 3)
        Me.MethLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MethLayout.Location = New System.Drawing.Point(6, 16)
        Me.MethLayout.Name = "MethLayout"
        Me.MethLayout.RowCount = 5
        Me.MethLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MethLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MethLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MethLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MethLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MethLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MethLayout.Size = New System.Drawing.Size(240, 114)
        '
        'GrdXin
        '
        Me.GrdXin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdXin.Location = New System.Drawing.Point(120, 86)
        Me.GrdXin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrdXin.Name = "GrdXin"
        Me.GrdXin.Size = New System.Drawing.Size(44, 20)
        Me.GrdXin.Text = "50.0"
        Me.GrdXin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PikRnd
        '
        Me.PikRnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MethLayout.SetColumnSpan(Me.PikRnd, 3)
        Me.PikRnd.Location = New System.Drawing.Point(120, 30)
        Me.PikRnd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PikRnd.Name = "PikRnd"
        Me.PikRnd.Size = New System.Drawing.Size(117, 24)
        Me.PikRnd.Text = "< Pick"
        '
        'MthObj
        '
        Me.MthObj.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MthObj.AutoSize = True
        Me.MthObj.Location = New System.Drawing.Point(3, 5)
        Me.MthObj.Name = "MthObj"
        Me.MthObj.Size = New System.Drawing.Size(94, 18)
        Me.MthObj.Text = "Object Points"
        '
        'MthGrd
        '
        Me.MthGrd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MthGrd.AutoSize = True
        Me.MthGrd.Location = New System.Drawing.Point(3, 61)
        Me.MthGrd.Name = "MthGrd"
        Me.MthGrd.Size = New System.Drawing.Size(111, 18)
        Me.MthGrd.Text = "Rectangular Grid"
        '
        'MthRnd
        '
        Me.MthRnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MthRnd.AutoSize = True
        Me.MthRnd.Checked = True
        Me.MthRnd.Location = New System.Drawing.Point(3, 33)
        Me.MthRnd.Name = "MthRnd"
        Me.MthRnd.Size = New System.Drawing.Size(103, 18)
        Me.MthRnd.Text = "Random Points"
        '
        'PikObj
        '
        Me.PikObj.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MethLayout.SetColumnSpan(Me.PikObj, 3)
        Me.PikObj.Location = New System.Drawing.Point(120, 2)
        Me.PikObj.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PikObj.Name = "PikObj"
        Me.PikObj.Size = New System.Drawing.Size(117, 24)
        Me.PikObj.Text = "< Select"
        '
        'PikGrd
        '
        Me.PikGrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MethLayout.SetColumnSpan(Me.PikGrd, 3)
        Me.PikGrd.Location = New System.Drawing.Point(120, 58)
        Me.PikGrd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PikGrd.Name = "PikGrd"
        Me.PikGrd.Size = New System.Drawing.Size(117, 24)
        Me.PikGrd.Text = "< Pick"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(59, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.Text = "Interval X:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(170, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 24)
        Me.Label10.Text = "Y:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdYin
        '
        Me.GrdYin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdYin.Location = New System.Drawing.Point(193, 86)
        Me.GrdYin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrdYin.Name = "GrdYin"
        Me.GrdYin.Size = New System.Drawing.Size(44, 20)
        Me.GrdYin.Text = "50.0"
        Me.GrdYin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.BackColor = System.Drawing.SystemColors.Window
        Me.PrmLyo.SetColumnSpan(Me.SurNam, 3)
        Me.SurNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurNam.Location = New System.Drawing.Point(53, 3)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(187, 21)
        '
        'PrmFrm
        '
        Me.PrmFrm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Location = New System.Drawing.Point(3, 194)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.PrmFrm.Size = New System.Drawing.Size(252, 141)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 4
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.PrmLyo.Controls.Add(Me.DrwScl, 1, 2)
        Me.PrmLyo.Controls.Add(Me.Label4, 0, 1)
        Me.PrmLyo.Controls.Add(Me.Label5, 0, 0)
        Me.PrmLyo.Controls.Add(Me.Label6, 0, 2)
        Me.PrmLyo.Controls.Add(Me.DrwLay, 1, 1)
        Me.PrmLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.Label1, 2, 2)
        Me.PrmLyo.Controls.Add(Me.DelOld, 1, 4)
        Me.PrmLyo.Controls.Add(Me.Label7, 0, 3)
        Me.PrmLyo.Controls.Add(Me.Label8, 2, 3)
        Me.PrmLyo.Controls.Add(Me.ColNeg, 3, 3)
        Me.PrmLyo.Controls.Add(Me.DrwRot, 1, 3)
        Me.PrmLyo.Controls.Add(Me.ColPos, 3, 2)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 5
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(243, 122)
        '
        'DrwScl
        '
        Me.DrwScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrwScl.Location = New System.Drawing.Point(53, 54)
        Me.DrwScl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrwScl.Name = "DrwScl"
        Me.DrwScl.Size = New System.Drawing.Size(89, 20)
        Me.DrwScl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 33)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.Text = "Layer:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 7)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.Text = "Surface:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 57)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.Text = "Scale:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwLay
        '
        Me.DrwLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.DrwLay, 3)
        Me.DrwLay.FormattingEnabled = True
        Me.DrwLay.Location = New System.Drawing.Point(53, 29)
        Me.DrwLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrwLay.Name = "DrwLay"
        Me.DrwLay.Size = New System.Drawing.Size(187, 21)
        Me.DrwLay.Sorted = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(154, 57)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.Text = "Positive:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DelOld
        '
        Me.DelOld.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DelOld.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DelOld, 3)
        Me.DelOld.Location = New System.Drawing.Point(53, 102)
        Me.DelOld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(155, 18)
        Me.DelOld.Text = "Delete Previous Geometry"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 81)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.Text = "Rotate:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(148, 81)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.Text = "Negative:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ColNeg
        '
        Me.ColNeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColNeg.Location = New System.Drawing.Point(204, 78)
        Me.ColNeg.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ColNeg.Name = "ColNeg"
        Me.ColNeg.Size = New System.Drawing.Size(36, 20)
        Me.ColNeg.Text = "1"
        Me.ColNeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DrwRot
        '
        Me.DrwRot.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrwRot.Location = New System.Drawing.Point(53, 78)
        Me.DrwRot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrwRot.Name = "DrwRot"
        Me.DrwRot.Size = New System.Drawing.Size(89, 20)
        Me.DrwRot.Text = "0.00"
        Me.DrwRot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColPos
        '
        Me.ColPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColPos.Location = New System.Drawing.Point(204, 54)
        Me.ColPos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ColPos.Name = "ColPos"
        Me.ColPos.Size = New System.Drawing.Size(36, 20)
        Me.ColPos.Text = "5"
        Me.ColPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(16, 341)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(225, 32)
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(153, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(69, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(78, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(69, 26)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(69, 26)
        Me.Accept.Text = "OK"
        '
        'GenFrm
        '
        Me.GenFrm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GenFrm.Controls.Add(Me.GenLyo)
        Me.GenFrm.Location = New System.Drawing.Point(3, 3)
        Me.GenFrm.Name = "GenFrm"
        Me.GenFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.GenFrm.Size = New System.Drawing.Size(252, 46)
        Me.GenFrm.Text = "Generate"
        '
        'GenSlp
        '
        Me.GenSlp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GenSlp.AutoSize = True
        Me.GenSlp.Location = New System.Drawing.Point(123, 4)
        Me.GenSlp.Name = "GenSlp"
        Me.GenSlp.Size = New System.Drawing.Size(93, 18)
        Me.GenSlp.Text = "Slope Arrows"
        '
        'GenSpt
        '
        Me.GenSpt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GenSpt.AutoSize = True
        Me.GenSpt.Checked = True
        Me.GenSpt.Location = New System.Drawing.Point(3, 4)
        Me.GenSpt.Name = "GenSpt"
        Me.GenSpt.Size = New System.Drawing.Size(105, 18)
        Me.GenSpt.Text = "Spot Elevations"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.MthFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.GenFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(258, 379)
        '
        'GenLyo
        '
        Me.GenLyo.ColumnCount = 2
        Me.GenLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.GenLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.GenLyo.Controls.Add(Me.GenSpt, 0, 0)
        Me.GenLyo.Controls.Add(Me.GenSlp, 1, 0)
        Me.GenLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GenLyo.Location = New System.Drawing.Point(6, 16)
        Me.GenLyo.Name = "GenLyo"
        Me.GenLyo.RowCount = 1
        Me.GenLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.GenLyo.Size = New System.Drawing.Size(240, 27)
        '
        'SurSpotAnno
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(264, 379)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurSpotAnno"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Spot Annotation"
        Me.MthFrm.ResumeLayout(False)
        Me.MethLayout.ResumeLayout(False)
        Me.MethLayout.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.GenFrm.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.GenLyo.ResumeLayout(False)
        Me.GenLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MthFrm As GroupBox
    Friend WithEvents MthRnd As RadioButton
    Friend WithEvents MthGrd As RadioButton
    Public WithEvents SurNam As ComboBox
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents DrwScl As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DrwLay As ComboBox
    Public WithEvents DelOld As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DrwRot As TextBox
    Friend WithEvents MthObj As RadioButton
    Friend WithEvents MethLayout As TableLayoutPanel
    Public WithEvents PikObj As Button
    Public WithEvents PikRnd As Button
    Public WithEvents PikGrd As Button
    Friend WithEvents GrdXin As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents GrdYin As TextBox
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents ShoHlp As Button
    Friend WithEvents Cancel As Button
    Friend WithEvents Accept As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents ColPos As TextBox
    Friend WithEvents ColNeg As TextBox
    Friend WithEvents GenFrm As GroupBox
    Friend WithEvents GenSlp As RadioButton
    Friend WithEvents GenSpt As RadioButton
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents GenLyo As TableLayoutPanel
End Class
