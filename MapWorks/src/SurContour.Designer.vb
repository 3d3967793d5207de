<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurContour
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
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.SrcFrm = New System.Windows.Forms.GroupBox()
        Me.SrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SrcFil = New System.Windows.Forms.RadioButton()
        Me.SrcObj = New System.Windows.Forms.RadioButton()
        Me.FilNam = New System.Windows.Forms.TextBox()
        Me.IgnZer = New System.Windows.Forms.CheckBox()
        Me.DwgBnd = New System.Windows.Forms.CheckBox()
        Me.DwgSel = New System.Windows.Forms.Button()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.DwgBrk = New System.Windows.Forms.CheckBox()
        Me.SrcDef = New System.Windows.Forms.RadioButton()
        Me.SurLst = New System.Windows.Forms.ComboBox()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OutFrm = New System.Windows.Forms.GroupBox()
        Me.OutLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DrwLbl = New System.Windows.Forms.Label()
        Me.LayMin = New System.Windows.Forms.ComboBox()
        Me.MicLbl = New System.Windows.Forms.Label()
        Me.MacLbl = New System.Windows.Forms.Label()
        Me.LayMaj = New System.Windows.Forms.ComboBox()
        Me.DrwSpl = New System.Windows.Forms.RadioButton()
        Me.LabMaj = New System.Windows.Forms.CheckBox()
        Me.LabMin = New System.Windows.Forms.CheckBox()
        Me.DelOld = New System.Windows.Forms.CheckBox()
        Me.DrwPln = New System.Windows.Forms.RadioButton()
        Me.TarGrd = New System.Windows.Forms.TextBox()
        Me.ConInt = New System.Windows.Forms.TextBox()
        Me.TarLbl = New System.Windows.Forms.Label()
        Me.ConLbl = New System.Windows.Forms.Label()
        Me.PrcFrm = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ConGrd = New System.Windows.Forms.RadioButton()
        Me.SplMax = New System.Windows.Forms.TextBox()
        Me.ConTri = New System.Windows.Forms.RadioButton()
        Me.SplDef = New System.Windows.Forms.TextBox()
        Me.SplMin = New System.Windows.Forms.TextBox()
        Me.DefLbl = New System.Windows.Forms.Label()
        Me.PlnMax = New System.Windows.Forms.TextBox()
        Me.MaxLbl = New System.Windows.Forms.Label()
        Me.SplWed = New System.Windows.Forms.CheckBox()
        Me.PlnMin = New System.Windows.Forms.TextBox()
        Me.MinLbl = New System.Windows.Forms.Label()
        Me.PlnDef = New System.Windows.Forms.TextBox()
        Me.PlnWed = New System.Windows.Forms.CheckBox()
        Me.GrdRng = New System.Windows.Forms.Label()
        Me.GrdRnc = New System.Windows.Forms.Label()
        Me.ElvRng = New System.Windows.Forms.Label()
        Me.ElvNoc = New System.Windows.Forms.Label()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SrcFrm.SuspendLayout()
        Me.SrcLyo.SuspendLayout()
        Me.OutFrm.SuspendLayout()
        Me.OutLyo.SuspendLayout()
        Me.PrcFrm.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShoHlp
        '
        Me.ShoHlp.Location = New System.Drawing.Point(171, 1)
        Me.ShoHlp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(78, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'SrcFrm
        '
        Me.SrcFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcFrm.AutoSize = True
        Me.SrcFrm.Controls.Add(Me.SrcLyo)
        Me.SrcFrm.Location = New System.Drawing.Point(3, 3)
        Me.SrcFrm.Name = "SrcFrm"
        Me.SrcFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.SrcFrm.Size = New System.Drawing.Size(322, 165)
        Me.SrcFrm.Text = "Source Data"
        '
        'SrcLyo
        '
        Me.SrcLyo.AutoSize = True
        Me.SrcLyo.ColumnCount = 4
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SrcLyo.Controls.Add(Me.SrcFil, 0, 2)
        Me.SrcLyo.Controls.Add(Me.SrcObj, 0, 0)
        Me.SrcLyo.Controls.Add(Me.FilNam, 1, 3)
        Me.SrcLyo.Controls.Add(Me.IgnZer, 1, 6)
        Me.SrcLyo.Controls.Add(Me.DwgBnd, 1, 1)
        Me.SrcLyo.Controls.Add(Me.DwgSel, 3, 0)
        Me.SrcLyo.Controls.Add(Me.FilSel, 3, 3)
        Me.SrcLyo.Controls.Add(Me.DwgBrk, 2, 1)
        Me.SrcLyo.Controls.Add(Me.SrcDef, 0, 4)
        Me.SrcLyo.Controls.Add(Me.SurLst, 1, 5)
        Me.SrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcLyo.Location = New System.Drawing.Point(6, 16)
        Me.SrcLyo.Name = "SrcLyo"
        Me.SrcLyo.RowCount = 7
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.Size = New System.Drawing.Size(310, 143)
        '
        'SrcFil
        '
        Me.SrcFil.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SrcFil.AutoSize = True
        Me.SrcLyo.SetColumnSpan(Me.SrcFil, 2)
        Me.SrcFil.Location = New System.Drawing.Point(3, 40)
        Me.SrcFil.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SrcFil.Name = "SrcFil"
        Me.SrcFil.Size = New System.Drawing.Size(82, 17)
        Me.SrcFil.Text = "External File"
        '
        'SrcObj
        '
        Me.SrcObj.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SrcObj.AutoSize = True
        Me.SrcObj.Checked = True
        Me.SrcLyo.SetColumnSpan(Me.SrcObj, 2)
        Me.SrcObj.Location = New System.Drawing.Point(3, 1)
        Me.SrcObj.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SrcObj.Name = "SrcObj"
        Me.SrcObj.Size = New System.Drawing.Size(103, 17)
        Me.SrcObj.Text = "Drawing Objects"
        '
        'FilNam
        '
        Me.FilNam.AcceptsReturn = True
        Me.FilNam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilNam.BackColor = System.Drawing.SystemColors.Control
        Me.SrcLyo.SetColumnSpan(Me.FilNam, 2)
        Me.FilNam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilNam.Location = New System.Drawing.Point(21, 59)
        Me.FilNam.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FilNam.MaxLength = 0
        Me.FilNam.Multiline = True
        Me.FilNam.Name = "FilNam"
        Me.FilNam.ReadOnly = True
        Me.FilNam.Size = New System.Drawing.Size(262, 22)
        '
        'IgnZer
        '
        Me.IgnZer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IgnZer.AutoSize = True
        Me.SrcLyo.SetColumnSpan(Me.IgnZer, 2)
        Me.IgnZer.Location = New System.Drawing.Point(21, 125)
        Me.IgnZer.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IgnZer.Name = "IgnZer"
        Me.IgnZer.Size = New System.Drawing.Size(133, 17)
        Me.IgnZer.Text = "Ignore Zero Elevations"
        '
        'DwgBnd
        '
        Me.DwgBnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DwgBnd.AutoSize = True
        Me.DwgBnd.Location = New System.Drawing.Point(21, 21)
        Me.DwgBnd.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DwgBnd.Name = "DwgBnd"
        Me.DwgBnd.Size = New System.Drawing.Size(108, 17)
        Me.DwgBnd.Text = "Apply Boundaries"
        '
        'DwgSel
        '
        Me.DwgSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DwgSel.Location = New System.Drawing.Point(286, 0)
        Me.DwgSel.Margin = New System.Windows.Forms.Padding(0)
        Me.DwgSel.Name = "DwgSel"
        Me.DwgSel.Size = New System.Drawing.Size(24, 20)
        Me.DwgSel.Text = "<"
        '
        'FilSel
        '
        Me.FilSel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.FilSel.Location = New System.Drawing.Point(286, 58)
        Me.FilSel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Size = New System.Drawing.Size(24, 21)
        Me.FilSel.Text = "..."
        '
        'DwgBrk
        '
        Me.DwgBrk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DwgBrk.AutoSize = True
        Me.DwgBrk.Location = New System.Drawing.Point(155, 21)
        Me.DwgBrk.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DwgBrk.Name = "DwgBrk"
        Me.DwgBrk.Size = New System.Drawing.Size(104, 17)
        Me.DwgBrk.Text = "Apply Breaklines"
        '
        'SrcDef
        '
        Me.SrcDef.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SrcDef.AutoSize = True
        Me.SrcLyo.SetColumnSpan(Me.SrcDef, 2)
        Me.SrcDef.Location = New System.Drawing.Point(3, 83)
        Me.SrcDef.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SrcDef.Name = "SrcDef"
        Me.SrcDef.Size = New System.Drawing.Size(109, 17)
        Me.SrcDef.Text = "Surface Definition"
        '
        'SurLst
        '
        Me.SurLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcLyo.SetColumnSpan(Me.SurLst, 2)
        Me.SurLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurLst.FormattingEnabled = True
        Me.SurLst.Location = New System.Drawing.Point(21, 102)
        Me.SurLst.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SurLst.Name = "SurLst"
        Me.SurLst.Size = New System.Drawing.Size(262, 21)
        Me.SurLst.Sorted = True
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(3, 1)
        Me.Accept.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(77, 27)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(87, 1)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(77, 27)
        Me.Cancel.Text = "Cancel"
        '
        'OutFrm
        '
        Me.OutFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutFrm.AutoSize = True
        Me.OutFrm.Controls.Add(Me.OutLyo)
        Me.OutFrm.Location = New System.Drawing.Point(3, 322)
        Me.OutFrm.Name = "OutFrm"
        Me.OutFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.OutFrm.Size = New System.Drawing.Size(322, 106)
        Me.OutFrm.Text = "Output Parameters"
        '
        'OutLyo
        '
        Me.OutLyo.AutoSize = True
        Me.OutLyo.ColumnCount = 4
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.Controls.Add(Me.DrwLbl, 0, 0)
        Me.OutLyo.Controls.Add(Me.LayMin, 1, 2)
        Me.OutLyo.Controls.Add(Me.MicLbl, 0, 2)
        Me.OutLyo.Controls.Add(Me.MacLbl, 0, 1)
        Me.OutLyo.Controls.Add(Me.LayMaj, 1, 1)
        Me.OutLyo.Controls.Add(Me.DrwSpl, 2, 0)
        Me.OutLyo.Controls.Add(Me.LabMaj, 3, 1)
        Me.OutLyo.Controls.Add(Me.LabMin, 3, 2)
        Me.OutLyo.Controls.Add(Me.DelOld, 1, 3)
        Me.OutLyo.Controls.Add(Me.DrwPln, 1, 0)
        Me.OutLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutLyo.Location = New System.Drawing.Point(6, 16)
        Me.OutLyo.Name = "OutLyo"
        Me.OutLyo.RowCount = 4
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.Size = New System.Drawing.Size(310, 84)
        '
        'DrwLbl
        '
        Me.DrwLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DrwLbl.AutoSize = True
        Me.DrwLbl.Location = New System.Drawing.Point(15, 3)
        Me.DrwLbl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwLbl.Name = "DrwLbl"
        Me.DrwLbl.Size = New System.Drawing.Size(69, 13)
        Me.DrwLbl.Text = "Draw Object:"
        Me.DrwLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LayMin
        '
        Me.LayMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayMin.BackColor = System.Drawing.SystemColors.Window
        Me.OutLyo.SetColumnSpan(Me.LayMin, 2)
        Me.LayMin.Location = New System.Drawing.Point(90, 43)
        Me.LayMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LayMin.Name = "LayMin"
        Me.LayMin.Size = New System.Drawing.Size(158, 21)
        '
        'MicLbl
        '
        Me.MicLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MicLbl.AutoSize = True
        Me.MicLbl.Location = New System.Drawing.Point(3, 47)
        Me.MicLbl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MicLbl.Name = "MicLbl"
        Me.MicLbl.Size = New System.Drawing.Size(81, 13)
        Me.MicLbl.Text = "Minor Contours:"
        Me.MicLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MacLbl
        '
        Me.MacLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MacLbl.AutoSize = True
        Me.MacLbl.Location = New System.Drawing.Point(3, 24)
        Me.MacLbl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MacLbl.Name = "MacLbl"
        Me.MacLbl.Size = New System.Drawing.Size(81, 13)
        Me.MacLbl.Text = "Major Contours:"
        Me.MacLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LayMaj
        '
        Me.LayMaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayMaj.BackColor = System.Drawing.SystemColors.Window
        Me.OutLyo.SetColumnSpan(Me.LayMaj, 2)
        Me.LayMaj.Location = New System.Drawing.Point(90, 20)
        Me.LayMaj.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LayMaj.Name = "LayMaj"
        Me.LayMaj.Size = New System.Drawing.Size(158, 21)
        '
        'DrwSpl
        '
        Me.DrwSpl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DrwSpl.AutoSize = True
        Me.DrwSpl.Location = New System.Drawing.Point(172, 1)
        Me.DrwSpl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwSpl.Name = "DrwSpl"
        Me.DrwSpl.Size = New System.Drawing.Size(54, 17)
        Me.DrwSpl.Text = "Spline"
        '
        'LabMaj
        '
        Me.LabMaj.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabMaj.AutoSize = True
        Me.LabMaj.Location = New System.Drawing.Point(254, 22)
        Me.LabMaj.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabMaj.Name = "LabMaj"
        Me.LabMaj.Size = New System.Drawing.Size(52, 17)
        Me.LabMaj.Text = "Label"
        '
        'LabMin
        '
        Me.LabMin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabMin.AutoSize = True
        Me.LabMin.Location = New System.Drawing.Point(254, 45)
        Me.LabMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabMin.Name = "LabMin"
        Me.LabMin.Size = New System.Drawing.Size(52, 17)
        Me.LabMin.Text = "Label"
        '
        'DelOld
        '
        Me.DelOld.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DelOld.AutoSize = True
        Me.OutLyo.SetColumnSpan(Me.DelOld, 3)
        Me.DelOld.Location = New System.Drawing.Point(90, 66)
        Me.DelOld.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(196, 17)
        Me.DelOld.Text = "Remove Contents of Existing Layers"
        '
        'DrwPln
        '
        Me.DrwPln.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DrwPln.AutoSize = True
        Me.DrwPln.Checked = True
        Me.DrwPln.Location = New System.Drawing.Point(90, 1)
        Me.DrwPln.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwPln.Name = "DrwPln"
        Me.DrwPln.Size = New System.Drawing.Size(61, 17)
        Me.DrwPln.Text = "Polyline"
        '
        'TarGrd
        '
        Me.TarGrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarGrd.BackColor = System.Drawing.SystemColors.Window
        Me.TarGrd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TarGrd.Location = New System.Drawing.Point(110, 42)
        Me.TarGrd.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TarGrd.MaxLength = 0
        Me.TarGrd.Name = "TarGrd"
        Me.TarGrd.Size = New System.Drawing.Size(54, 20)
        Me.TarGrd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ConInt
        '
        Me.ConInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConInt.BackColor = System.Drawing.SystemColors.Window
        Me.ConInt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ConInt.Location = New System.Drawing.Point(110, 20)
        Me.ConInt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ConInt.MaxLength = 0
        Me.ConInt.Name = "ConInt"
        Me.ConInt.Size = New System.Drawing.Size(54, 20)
        Me.ConInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TarLbl
        '
        Me.TarLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TarLbl.AutoSize = True
        Me.TarLbl.Location = New System.Drawing.Point(21, 45)
        Me.TarLbl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TarLbl.Name = "TarLbl"
        Me.TarLbl.Size = New System.Drawing.Size(83, 13)
        Me.TarLbl.Text = "Target Grid Size"
        Me.TarLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ConLbl
        '
        Me.ConLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ConLbl.AutoSize = True
        Me.ConLbl.Location = New System.Drawing.Point(19, 23)
        Me.ConLbl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.ConLbl.Name = "ConLbl"
        Me.ConLbl.Size = New System.Drawing.Size(85, 13)
        Me.ConLbl.Text = "Contour Interval:"
        Me.ConLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrcFrm
        '
        Me.PrcFrm.AutoSize = True
        Me.PrcFrm.Controls.Add(Me.PrcLyo)
        Me.PrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcFrm.Location = New System.Drawing.Point(3, 174)
        Me.PrcFrm.Name = "PrcFrm"
        Me.PrcFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PrcFrm.Size = New System.Drawing.Size(322, 142)
        Me.PrcFrm.Text = "Process Parameters"
        '
        'PrcLyo
        '
        Me.PrcLyo.AutoSize = True
        Me.PrcLyo.ColumnCount = 4
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.PrcLyo.Controls.Add(Me.ConGrd, 1, 0)
        Me.PrcLyo.Controls.Add(Me.SplMax, 3, 5)
        Me.PrcLyo.Controls.Add(Me.ConTri, 0, 0)
        Me.PrcLyo.Controls.Add(Me.SplDef, 1, 5)
        Me.PrcLyo.Controls.Add(Me.SplMin, 2, 5)
        Me.PrcLyo.Controls.Add(Me.DefLbl, 1, 3)
        Me.PrcLyo.Controls.Add(Me.PlnMax, 3, 4)
        Me.PrcLyo.Controls.Add(Me.MaxLbl, 3, 3)
        Me.PrcLyo.Controls.Add(Me.SplWed, 0, 5)
        Me.PrcLyo.Controls.Add(Me.PlnMin, 2, 4)
        Me.PrcLyo.Controls.Add(Me.TarGrd, 1, 2)
        Me.PrcLyo.Controls.Add(Me.MinLbl, 2, 3)
        Me.PrcLyo.Controls.Add(Me.TarLbl, 0, 2)
        Me.PrcLyo.Controls.Add(Me.PlnDef, 1, 4)
        Me.PrcLyo.Controls.Add(Me.PlnWed, 0, 4)
        Me.PrcLyo.Controls.Add(Me.GrdRng, 2, 2)
        Me.PrcLyo.Controls.Add(Me.GrdRnc, 3, 2)
        Me.PrcLyo.Controls.Add(Me.ConLbl, 0, 1)
        Me.PrcLyo.Controls.Add(Me.ConInt, 1, 1)
        Me.PrcLyo.Controls.Add(Me.ElvRng, 2, 1)
        Me.PrcLyo.Controls.Add(Me.ElvNoc, 3, 1)
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 6
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.Size = New System.Drawing.Size(310, 120)
        '
        'ConGrd
        '
        Me.ConGrd.AutoSize = True
        Me.ConGrd.Checked = True
        Me.PrcLyo.SetColumnSpan(Me.ConGrd, 3)
        Me.ConGrd.Location = New System.Drawing.Point(110, 1)
        Me.ConGrd.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ConGrd.Name = "ConGrd"
        Me.ConGrd.Size = New System.Drawing.Size(105, 17)
        Me.ConGrd.Text = "Rectangular Grid"
        '
        'SplMax
        '
        Me.SplMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplMax.BackColor = System.Drawing.SystemColors.Window
        Me.SplMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SplMax.Location = New System.Drawing.Point(248, 99)
        Me.SplMax.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SplMax.MaxLength = 0
        Me.SplMax.Name = "SplMax"
        Me.SplMax.Size = New System.Drawing.Size(59, 20)
        Me.SplMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ConTri
        '
        Me.ConTri.AutoSize = True
        Me.ConTri.Location = New System.Drawing.Point(3, 1)
        Me.ConTri.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ConTri.Name = "ConTri"
        Me.ConTri.Size = New System.Drawing.Size(86, 17)
        Me.ConTri.Text = "Triangulation"
        '
        'SplDef
        '
        Me.SplDef.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplDef.BackColor = System.Drawing.SystemColors.Window
        Me.SplDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SplDef.Location = New System.Drawing.Point(110, 99)
        Me.SplDef.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SplDef.MaxLength = 0
        Me.SplDef.Name = "SplDef"
        Me.SplDef.Size = New System.Drawing.Size(54, 20)
        Me.SplDef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SplMin
        '
        Me.SplMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplMin.BackColor = System.Drawing.SystemColors.Window
        Me.SplMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SplMin.Location = New System.Drawing.Point(170, 99)
        Me.SplMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SplMin.MaxLength = 0
        Me.SplMin.Name = "SplMin"
        Me.SplMin.Size = New System.Drawing.Size(72, 20)
        Me.SplMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DefLbl
        '
        Me.DefLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DefLbl.AutoSize = True
        Me.DefLbl.Location = New System.Drawing.Point(110, 63)
        Me.DefLbl.Name = "DefLbl"
        Me.DefLbl.Size = New System.Drawing.Size(54, 13)
        Me.DefLbl.Text = "Deflects"
        Me.DefLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PlnMax
        '
        Me.PlnMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnMax.BackColor = System.Drawing.SystemColors.Window
        Me.PlnMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PlnMax.Location = New System.Drawing.Point(248, 77)
        Me.PlnMax.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PlnMax.MaxLength = 0
        Me.PlnMax.Name = "PlnMax"
        Me.PlnMax.Size = New System.Drawing.Size(59, 20)
        Me.PlnMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaxLbl
        '
        Me.MaxLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaxLbl.AutoSize = True
        Me.MaxLbl.Location = New System.Drawing.Point(248, 63)
        Me.MaxLbl.Name = "MaxLbl"
        Me.MaxLbl.Size = New System.Drawing.Size(59, 13)
        Me.MaxLbl.Text = "Maximum"
        Me.MaxLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplWed
        '
        Me.SplWed.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SplWed.AutoSize = True
        Me.SplWed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplWed.Location = New System.Drawing.Point(10, 100)
        Me.SplWed.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SplWed.Name = "SplWed"
        Me.SplWed.Size = New System.Drawing.Size(94, 17)
        Me.SplWed.Text = "Simplfy Spline:"
        Me.SplWed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PlnMin
        '
        Me.PlnMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnMin.BackColor = System.Drawing.SystemColors.Window
        Me.PlnMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PlnMin.Location = New System.Drawing.Point(170, 77)
        Me.PlnMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PlnMin.MaxLength = 0
        Me.PlnMin.Name = "PlnMin"
        Me.PlnMin.Size = New System.Drawing.Size(72, 20)
        Me.PlnMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MinLbl
        '
        Me.MinLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MinLbl.AutoSize = True
        Me.MinLbl.Location = New System.Drawing.Point(170, 63)
        Me.MinLbl.Name = "MinLbl"
        Me.MinLbl.Size = New System.Drawing.Size(72, 13)
        Me.MinLbl.Text = "Minimum"
        Me.MinLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PlnDef
        '
        Me.PlnDef.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnDef.BackColor = System.Drawing.SystemColors.Window
        Me.PlnDef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PlnDef.Location = New System.Drawing.Point(110, 77)
        Me.PlnDef.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PlnDef.MaxLength = 0
        Me.PlnDef.Name = "PlnDef"
        Me.PlnDef.Size = New System.Drawing.Size(54, 20)
        Me.PlnDef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PlnWed
        '
        Me.PlnWed.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PlnWed.AutoSize = True
        Me.PlnWed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PlnWed.Location = New System.Drawing.Point(3, 78)
        Me.PlnWed.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PlnWed.Name = "PlnWed"
        Me.PlnWed.Size = New System.Drawing.Size(101, 17)
        Me.PlnWed.Text = "Simplfy Polyline:"
        Me.PlnWed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdRng
        '
        Me.GrdRng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdRng.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GrdRng.Location = New System.Drawing.Point(170, 42)
        Me.GrdRng.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.GrdRng.Name = "GrdRng"
        Me.GrdRng.Size = New System.Drawing.Size(72, 20)
        Me.GrdRng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrdRnc
        '
        Me.GrdRnc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdRnc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GrdRnc.Location = New System.Drawing.Point(248, 42)
        Me.GrdRnc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.GrdRnc.Name = "GrdRnc"
        Me.GrdRnc.Size = New System.Drawing.Size(59, 20)
        Me.GrdRnc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ElvRng
        '
        Me.ElvRng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvRng.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ElvRng.Location = New System.Drawing.Point(170, 20)
        Me.ElvRng.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvRng.Name = "ElvRng"
        Me.ElvRng.Size = New System.Drawing.Size(72, 20)
        Me.ElvRng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ElvNoc
        '
        Me.ElvNoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvNoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ElvNoc.Location = New System.Drawing.Point(248, 20)
        Me.ElvNoc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvNoc.Name = "ElvNoc"
        Me.ElvNoc.Size = New System.Drawing.Size(59, 20)
        Me.ElvNoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.BtnLyo.Location = New System.Drawing.Point(38, 434)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(252, 29)
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.SrcFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrcFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(328, 466)
        '
        'SurContour
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(334, 466)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 505)
        Me.Name = "SurContour"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Contours"
        Me.SrcFrm.ResumeLayout(False)
        Me.SrcFrm.PerformLayout()
        Me.SrcLyo.ResumeLayout(False)
        Me.SrcLyo.PerformLayout()
        Me.OutFrm.ResumeLayout(False)
        Me.OutFrm.PerformLayout()
        Me.OutLyo.ResumeLayout(False)
        Me.OutLyo.PerformLayout()
        Me.PrcFrm.ResumeLayout(False)
        Me.PrcFrm.PerformLayout()
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents ShoHlp As Button
    Public WithEvents SrcFrm As GroupBox
    Public WithEvents DwgSel As Button
    Public WithEvents SrcObj As RadioButton
    Public WithEvents SrcDef As RadioButton
    Public WithEvents SrcFil As RadioButton
    Public WithEvents FilNam As TextBox
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents OutFrm As GroupBox
    Public WithEvents TarGrd As TextBox
    Public WithEvents ConInt As TextBox
    Public WithEvents LayMaj As ComboBox
    Public WithEvents LayMin As ComboBox
    Public WithEvents TarLbl As Label
    Public WithEvents ConLbl As Label
    Public WithEvents MacLbl As Label
    Public WithEvents MicLbl As Label
    Friend WithEvents OutLyo As TableLayoutPanel
    Friend WithEvents SrcLyo As TableLayoutPanel
    Friend WithEvents PrcFrm As GroupBox
    Friend WithEvents PrcLyo As TableLayoutPanel
    Public WithEvents DrwLbl As Label
    Friend WithEvents DrwSpl As RadioButton
    Friend WithEvents DrwPln As RadioButton
    Friend WithEvents LabMaj As CheckBox
    Friend WithEvents LabMin As CheckBox
    Public WithEvents ElvRng As Label
    Friend WithEvents GrdRng As Label
    Public WithEvents GrdRnc As Label
    Public WithEvents ElvNoc As Label
    Friend WithEvents DefLbl As Label
    Public WithEvents PlnDef As TextBox
    Public WithEvents SplDef As TextBox
    Friend WithEvents MaxLbl As Label
    Friend WithEvents MinLbl As Label
    Public WithEvents PlnMax As TextBox
    Public WithEvents PlnMin As TextBox
    Public WithEvents SplMax As TextBox
    Public WithEvents SplMin As TextBox
    Friend WithEvents SplWed As CheckBox
    Friend WithEvents PlnWed As CheckBox
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents ConGrd As RadioButton
    Public WithEvents ConTri As RadioButton
    Public WithEvents DelOld As CheckBox
    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents IgnZer As CheckBox
    Public WithEvents DwgBrk As CheckBox
    Public WithEvents DwgBnd As CheckBox
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents SurLst As ComboBox
    Public WithEvents FilSel As Button
End Class
