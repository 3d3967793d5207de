<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ComSysSelect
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.CatFrm = New System.Windows.Forms.GroupBox()
        Me.CatLst = New System.Windows.Forms.ComboBox()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.NamCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PasVal = New System.Windows.Forms.Label()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.XmlSho = New System.Windows.Forms.Button()
        Me.WktSho = New System.Windows.Forms.Button()
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.UniFrm = New System.Windows.Forms.GroupBox()
        Me.UniLst = New System.Windows.Forms.ComboBox()
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.InfFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SysUni = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SysRef = New System.Windows.Forms.Label()
        Me.RefLbl = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NamLbl = New System.Windows.Forms.Label()
        Me.SysNam = New System.Windows.Forms.Label()
        Me.NumLbl = New System.Windows.Forms.Label()
        Me.SysNum = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NorMin = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EasMin = New System.Windows.Forms.Label()
        Me.DesVal = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NorMax = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EasMax = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LatMin = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LonMin = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LatMax = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LonMax = New System.Windows.Forms.Label()
        Me.VueFrm = New System.Windows.Forms.GroupBox()
        Me.DwgVue = New System.Windows.Forms.Panel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CatFrm.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.UniFrm.SuspendLayout()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.RgtLyo.SuspendLayout()
        Me.InfFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.VueFrm.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(68, 28)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(77, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(68, 28)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(299, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(69, 28)
        Me.ShoHlp.Text = "Help ..."
        '
        'CatFrm
        '
        Me.CatFrm.AutoSize = True
        Me.CatFrm.Controls.Add(Me.CatLst)
        Me.CatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CatFrm.Location = New System.Drawing.Point(3, 3)
        Me.CatFrm.Name = "CatFrm"
        Me.CatFrm.Padding = New System.Windows.Forms.Padding(6, 1, 6, 1)
        Me.CatFrm.Size = New System.Drawing.Size(254, 49)
        Me.CatFrm.Text = "Category"
        '
        'CatLst
        '
        Me.CatLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CatLst.BackColor = System.Drawing.SystemColors.Window
        Me.CatLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CatLst.Location = New System.Drawing.Point(6, 21)
        Me.CatLst.Name = "CatLst"
        Me.CatLst.Size = New System.Drawing.Size(242, 21)
        '
        'ResFrm
        '
        Me.ResFrm.AutoSize = True
        Me.LftLyo.SetColumnSpan(Me.ResFrm, 2)
        Me.ResFrm.Controls.Add(Me.WrkGrd)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Location = New System.Drawing.Point(3, 58)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 6, 6, 9)
        Me.ResFrm.Size = New System.Drawing.Size(344, 487)
        Me.ResFrm.Text = "Results"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NamCol, Me.NumCol, Me.DesCol})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle1
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.WrkGrd.Location = New System.Drawing.Point(6, 19)
        Me.WrkGrd.MultiSelect = False
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.WrkGrd.Size = New System.Drawing.Size(332, 459)
        '
        'NamCol
        '
        Me.NamCol.HeaderText = "Name"
        Me.NamCol.Name = "NamCol"
        Me.NamCol.ReadOnly = True
        Me.NamCol.Width = 54
        '
        'NumCol
        '
        Me.NumCol.HeaderText = "EPSG"
        Me.NumCol.Name = "NumCol"
        Me.NumCol.ReadOnly = True
        Me.NumCol.Width = 61
        '
        'DesCol
        '
        Me.DesCol.HeaderText = "Description"
        Me.DesCol.Name = "DesCol"
        Me.DesCol.ReadOnly = True
        Me.DesCol.Width = 214
        '
        'PasVal
        '
        Me.PasVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PasVal.Location = New System.Drawing.Point(12, 542)
        Me.PasVal.Name = "PasVal"
        Me.PasVal.Size = New System.Drawing.Size(44, 40)
        Me.PasVal.Text = "Keep Me Passed Values"
        Me.PasVal.Visible = False
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 5
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.Controls.Add(Me.XmlSho, 3, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 4, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.WktSho, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(271, 557)
        Me.BtnLyo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(371, 34)
        '
        'XmlSho
        '
        Me.XmlSho.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.XmlSho.Location = New System.Drawing.Point(225, 3)
        Me.XmlSho.Name = "XmlSho"
        Me.XmlSho.Size = New System.Drawing.Size(68, 28)
        Me.XmlSho.Text = "XML ..."
        '
        'WktSho
        '
        Me.WktSho.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.WktSho.Location = New System.Drawing.Point(151, 3)
        Me.WktSho.Name = "WktSho"
        Me.WktSho.Size = New System.Drawing.Size(68, 28)
        Me.WktSho.Text = "WKT ..."
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 2
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.LftLyo.Controls.Add(Me.ResFrm, 0, 1)
        Me.LftLyo.Controls.Add(Me.CatFrm, 0, 0)
        Me.LftLyo.Controls.Add(Me.UniFrm, 1, 0)
        Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftLyo.Location = New System.Drawing.Point(0, 0)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 2
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LftLyo.Size = New System.Drawing.Size(350, 548)
        '
        'UniFrm
        '
        Me.UniFrm.AutoSize = True
        Me.UniFrm.Controls.Add(Me.UniLst)
        Me.UniFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UniFrm.Location = New System.Drawing.Point(263, 3)
        Me.UniFrm.Name = "UniFrm"
        Me.UniFrm.Padding = New System.Windows.Forms.Padding(6, 1, 6, 1)
        Me.UniFrm.Size = New System.Drawing.Size(84, 49)
        Me.UniFrm.Text = "Units"
        '
        'UniLst
        '
        Me.UniLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UniLst.FormattingEnabled = True
        Me.UniLst.Location = New System.Drawing.Point(6, 21)
        Me.UniLst.Name = "UniLst"
        Me.UniLst.Size = New System.Drawing.Size(72, 21)
        Me.UniLst.Sorted = True
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(3, 3)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.LftLyo)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.RgtLyo)
        Me.SplCon.Size = New System.Drawing.Size(907, 548)
        Me.SplCon.SplitterDistance = 350
        '
        'RgtLyo
        '
        Me.RgtLyo.ColumnCount = 1
        Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Controls.Add(Me.InfFrm, 0, 0)
        Me.RgtLyo.Controls.Add(Me.VueFrm, 0, 1)
        Me.RgtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RgtLyo.Location = New System.Drawing.Point(0, 0)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 2
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.RgtLyo.Size = New System.Drawing.Size(553, 548)
        '
        'InfFrm
        '
        Me.InfFrm.AutoSize = True
        Me.InfFrm.Controls.Add(Me.PrmLyo)
        Me.InfFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InfFrm.Location = New System.Drawing.Point(3, 3)
        Me.InfFrm.Name = "InfFrm"
        Me.InfFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.InfFrm.Size = New System.Drawing.Size(547, 125)
        Me.InfFrm.Text = "System Information"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 8
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PrmLyo.Controls.Add(Me.SysUni, 7, 0)
        Me.PrmLyo.Controls.Add(Me.Label1, 6, 0)
        Me.PrmLyo.Controls.Add(Me.SysRef, 5, 0)
        Me.PrmLyo.Controls.Add(Me.RefLbl, 4, 0)
        Me.PrmLyo.Controls.Add(Me.Label11, 0, 3)
        Me.PrmLyo.Controls.Add(Me.NamLbl, 0, 0)
        Me.PrmLyo.Controls.Add(Me.SysNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.NumLbl, 2, 0)
        Me.PrmLyo.Controls.Add(Me.SysNum, 3, 0)
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 2)
        Me.PrmLyo.Controls.Add(Me.NorMin, 1, 2)
        Me.PrmLyo.Controls.Add(Me.Label5, 2, 2)
        Me.PrmLyo.Controls.Add(Me.EasMin, 3, 2)
        Me.PrmLyo.Controls.Add(Me.DesVal, 1, 3)
        Me.PrmLyo.Controls.Add(Me.Label4, 4, 2)
        Me.PrmLyo.Controls.Add(Me.NorMax, 5, 2)
        Me.PrmLyo.Controls.Add(Me.Label7, 6, 2)
        Me.PrmLyo.Controls.Add(Me.EasMax, 7, 2)
        Me.PrmLyo.Controls.Add(Me.Label10, 0, 1)
        Me.PrmLyo.Controls.Add(Me.LatMin, 1, 1)
        Me.PrmLyo.Controls.Add(Me.Label8, 2, 1)
        Me.PrmLyo.Controls.Add(Me.LonMin, 3, 1)
        Me.PrmLyo.Controls.Add(Me.Label9, 4, 1)
        Me.PrmLyo.Controls.Add(Me.LatMax, 5, 1)
        Me.PrmLyo.Controls.Add(Me.Label12, 6, 1)
        Me.PrmLyo.Controls.Add(Me.LonMax, 7, 1)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 19)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 4
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(535, 100)
        '
        'SysUni
        '
        Me.SysUni.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysUni.BackColor = System.Drawing.Color.White
        Me.SysUni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SysUni.Location = New System.Drawing.Point(470, 3)
        Me.SysUni.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SysUni.Name = "SysUni"
        Me.SysUni.Size = New System.Drawing.Size(62, 18)
        Me.SysUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(430, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.Text = "Units:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SysRef
        '
        Me.SysRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysRef.BackColor = System.Drawing.Color.White
        Me.SysRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SysRef.Location = New System.Drawing.Point(338, 3)
        Me.SysRef.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SysRef.Name = "SysRef"
        Me.SysRef.Size = New System.Drawing.Size(60, 18)
        Me.SysRef.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RefLbl
        '
        Me.RefLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RefLbl.AutoSize = True
        Me.RefLbl.Location = New System.Drawing.Point(272, 6)
        Me.RefLbl.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.RefLbl.Name = "RefLbl"
        Me.RefLbl.Size = New System.Drawing.Size(60, 13)
        Me.RefLbl.Text = "Reference:"
        Me.RefLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 81)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.Text = "Description:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NamLbl
        '
        Me.NamLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NamLbl.AutoSize = True
        Me.NamLbl.Location = New System.Drawing.Point(22, 6)
        Me.NamLbl.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.NamLbl.Name = "NamLbl"
        Me.NamLbl.Size = New System.Drawing.Size(44, 13)
        Me.NamLbl.Text = "System:"
        Me.NamLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SysNam
        '
        Me.SysNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysNam.BackColor = System.Drawing.Color.White
        Me.SysNam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SysNam.Location = New System.Drawing.Point(72, 3)
        Me.SysNam.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SysNam.Name = "SysNam"
        Me.SysNam.Size = New System.Drawing.Size(60, 18)
        Me.SysNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumLbl
        '
        Me.NumLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NumLbl.AutoSize = True
        Me.NumLbl.Location = New System.Drawing.Point(156, 6)
        Me.NumLbl.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.NumLbl.Name = "NumLbl"
        Me.NumLbl.Size = New System.Drawing.Size(39, 13)
        Me.NumLbl.Text = "EPSG:"
        Me.NumLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SysNum
        '
        Me.SysNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysNum.BackColor = System.Drawing.Color.White
        Me.SysNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SysNum.Location = New System.Drawing.Point(201, 3)
        Me.SysNum.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SysNum.Name = "SysNum"
        Me.SysNum.Size = New System.Drawing.Size(60, 18)
        Me.SysNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 56)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.Text = "North (Min):"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NorMin
        '
        Me.NorMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMin.BackColor = System.Drawing.Color.White
        Me.NorMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NorMin.Location = New System.Drawing.Point(72, 53)
        Me.NorMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.NorMin.Name = "NorMin"
        Me.NorMin.Size = New System.Drawing.Size(60, 18)
        Me.NorMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(138, 56)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.Text = "East (Min):"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMin
        '
        Me.EasMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMin.BackColor = System.Drawing.Color.White
        Me.EasMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.EasMin.Location = New System.Drawing.Point(201, 53)
        Me.EasMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.EasMin.Name = "EasMin"
        Me.EasMin.Size = New System.Drawing.Size(60, 18)
        Me.EasMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesVal
        '
        Me.DesVal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesVal.BackColor = System.Drawing.Color.White
        Me.DesVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrmLyo.SetColumnSpan(Me.DesVal, 7)
        Me.DesVal.Location = New System.Drawing.Point(72, 76)
        Me.DesVal.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DesVal.Name = "DesVal"
        Me.DesVal.Size = New System.Drawing.Size(460, 23)
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(267, 56)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.Text = "North (Max):"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NorMax
        '
        Me.NorMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMax.BackColor = System.Drawing.Color.White
        Me.NorMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NorMax.Location = New System.Drawing.Point(338, 53)
        Me.NorMax.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.NorMax.Name = "NorMax"
        Me.NorMax.Size = New System.Drawing.Size(60, 18)
        Me.NorMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(404, 56)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.Text = "East (Max):"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMax
        '
        Me.EasMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMax.BackColor = System.Drawing.Color.White
        Me.EasMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.EasMax.Location = New System.Drawing.Point(470, 53)
        Me.EasMax.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.EasMax.Name = "EasMax"
        Me.EasMax.Size = New System.Drawing.Size(62, 18)
        Me.EasMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 31)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.Text = "Lat (Min):"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LatMin
        '
        Me.LatMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LatMin.BackColor = System.Drawing.Color.White
        Me.LatMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LatMin.Location = New System.Drawing.Point(72, 28)
        Me.LatMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LatMin.Name = "LatMin"
        Me.LatMin.Size = New System.Drawing.Size(60, 18)
        Me.LatMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(141, 31)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.Text = "Lon (Min):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LonMin
        '
        Me.LonMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LonMin.BackColor = System.Drawing.Color.White
        Me.LonMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LonMin.Location = New System.Drawing.Point(201, 28)
        Me.LonMin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LonMin.Name = "LonMin"
        Me.LonMin.Size = New System.Drawing.Size(60, 18)
        Me.LonMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(278, 31)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.Text = "Lat (Max):"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LatMax
        '
        Me.LatMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LatMax.BackColor = System.Drawing.Color.White
        Me.LatMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LatMax.Location = New System.Drawing.Point(338, 28)
        Me.LatMax.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LatMax.Name = "LatMax"
        Me.LatMax.Size = New System.Drawing.Size(60, 18)
        Me.LatMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(407, 31)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.Text = "Lon (Max):"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LonMax
        '
        Me.LonMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LonMax.BackColor = System.Drawing.Color.White
        Me.LonMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LonMax.Location = New System.Drawing.Point(470, 28)
        Me.LonMax.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LonMax.Name = "LonMax"
        Me.LonMax.Size = New System.Drawing.Size(62, 18)
        Me.LonMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VueFrm
        '
        Me.VueFrm.AutoSize = True
        Me.VueFrm.Controls.Add(Me.DwgVue)
        Me.VueFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VueFrm.Location = New System.Drawing.Point(3, 134)
        Me.VueFrm.Name = "VueFrm"
        Me.VueFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.VueFrm.Size = New System.Drawing.Size(547, 411)
        Me.VueFrm.Text = "System Location"
        '
        'DwgVue
        '
        Me.DwgVue.BackColor = System.Drawing.Color.White
        Me.DwgVue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DwgVue.Cursor = System.Windows.Forms.Cursors.Cross
        Me.DwgVue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DwgVue.Location = New System.Drawing.Point(6, 19)
        Me.DwgVue.Name = "DwgVue"
        Me.DwgVue.Size = New System.Drawing.Size(535, 386)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.SplCon, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(913, 591)
        '
        'ComSysSelect
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(913, 591)
        Me.Controls.Add(Me.FrmLyo)
        Me.Controls.Add(Me.PasVal)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 250)
        Me.Name = "ComSysSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Coordinate System Select"
        Me.CatFrm.ResumeLayout(False)
        Me.ResFrm.ResumeLayout(False)
        Me.BtnLyo.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.LftLyo.PerformLayout()
        Me.UniFrm.ResumeLayout(False)
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.ResumeLayout(False)
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        Me.InfFrm.ResumeLayout(False)
        Me.InfFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.VueFrm.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents CatFrm As GroupBox
    Public WithEvents CatLst As ComboBox
    Public WithEvents ResFrm As GroupBox
    Public WithEvents PasVal As Label
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents LftLyo As TableLayoutPanel
    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents InfFrm As GroupBox
    Friend WithEvents RgtLyo As TableLayoutPanel
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents NamLbl As Label
    Friend WithEvents SysNam As Label
    Friend WithEvents NumLbl As Label
    Friend WithEvents SysNum As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents NorMin As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents EasMin As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents NorMax As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents EasMax As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents LatMin As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents LonMin As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents LatMax As Label
    Friend WithEvents LonMax As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents DesVal As Label
    Friend WithEvents UniFrm As GroupBox
    Friend WithEvents UniLst As ComboBox
    Friend WithEvents SysRef As Label
    Friend WithEvents RefLbl As Label
    Friend WithEvents VueFrm As GroupBox
    Friend WithEvents DwgVue As Panel
    Public WithEvents XmlSho As Button
    Public WithEvents WktSho As Button
    Friend WithEvents WrkGrd As DataGridView
    Friend WithEvents NamCol As DataGridViewTextBoxColumn
    Friend WithEvents NumCol As DataGridViewTextBoxColumn
    Friend WithEvents DesCol As DataGridViewTextBoxColumn
    Friend WithEvents SysUni As Label
    Friend WithEvents Label1 As Label
End Class
