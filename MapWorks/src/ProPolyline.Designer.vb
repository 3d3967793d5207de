<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProPolyline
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
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtHgt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.VerInt = New System.Windows.Forms.TextBox()
        Me.HorInt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GrdLft = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GrdRgt = New System.Windows.Forms.TextBox()
        Me.ElvMax = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ElvMin = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.VerScl = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrdBot = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GrdTop = New System.Windows.Forms.TextBox()
        Me.GrdLay = New System.Windows.Forms.ComboBox()
        Me.TxtLay = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.StaPth = New System.Windows.Forms.RadioButton()
        Me.StaAli = New System.Windows.Forms.RadioButton()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PlnSel = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ProNam = New System.Windows.Forms.TextBox()
        Me.FrmLyo.SuspendLayout()
        Me.ButtonLayout.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ButtonLayout, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(438, 252)
        '
        'ButtonLayout
        '
        Me.ButtonLayout.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButtonLayout.ColumnCount = 3
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.Controls.Add(Me.Accept, 0, 0)
        Me.ButtonLayout.Controls.Add(Me.Cancel, 1, 0)
        Me.ButtonLayout.Controls.Add(Me.ShoHlp, 2, 0)
        Me.ButtonLayout.Location = New System.Drawing.Point(87, 216)
        Me.ButtonLayout.Name = "ButtonLayout"
        Me.ButtonLayout.RowCount = 1
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayout.Size = New System.Drawing.Size(264, 33)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(82, 27)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(91, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(82, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(179, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(82, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.PrmFrm.Size = New System.Drawing.Size(432, 207)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 6
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.PrmLyo.Controls.Add(Me.Label10, 2, 6)
        Me.PrmLyo.Controls.Add(Me.Label13, 0, 6)
        Me.PrmLyo.Controls.Add(Me.Label6, 4, 6)
        Me.PrmLyo.Controls.Add(Me.TxtHgt, 5, 6)
        Me.PrmLyo.Controls.Add(Me.Label4, 0, 4)
        Me.PrmLyo.Controls.Add(Me.VerInt, 1, 4)
        Me.PrmLyo.Controls.Add(Me.HorInt, 1, 5)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 5)
        Me.PrmLyo.Controls.Add(Me.Label3, 2, 5)
        Me.PrmLyo.Controls.Add(Me.GrdLft, 3, 5)
        Me.PrmLyo.Controls.Add(Me.Label5, 4, 5)
        Me.PrmLyo.Controls.Add(Me.GrdRgt, 5, 5)
        Me.PrmLyo.Controls.Add(Me.ElvMax, 5, 3)
        Me.PrmLyo.Controls.Add(Me.Label9, 4, 3)
        Me.PrmLyo.Controls.Add(Me.ElvMin, 3, 3)
        Me.PrmLyo.Controls.Add(Me.Label11, 2, 3)
        Me.PrmLyo.Controls.Add(Me.Label7, 0, 3)
        Me.PrmLyo.Controls.Add(Me.VerScl, 1, 3)
        Me.PrmLyo.Controls.Add(Me.Label8, 2, 4)
        Me.PrmLyo.Controls.Add(Me.GrdBot, 3, 4)
        Me.PrmLyo.Controls.Add(Me.Label12, 4, 4)
        Me.PrmLyo.Controls.Add(Me.GrdTop, 5, 4)
        Me.PrmLyo.Controls.Add(Me.GrdLay, 1, 6)
        Me.PrmLyo.Controls.Add(Me.TxtLay, 3, 6)
        Me.PrmLyo.Controls.Add(Me.Label15, 0, 0)
        Me.PrmLyo.Controls.Add(Me.StaPth, 1, 0)
        Me.PrmLyo.Controls.Add(Me.StaAli, 1, 1)
        Me.PrmLyo.Controls.Add(Me.AliLst, 3, 1)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 2)
        Me.PrmLyo.Controls.Add(Me.PlnSel, 1, 2)
        Me.PrmLyo.Controls.Add(Me.Label14, 2, 2)
        Me.PrmLyo.Controls.Add(Me.ProNam, 3, 2)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 8
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(423, 188)
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(157, 162)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.Text = "Text Layer:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(17, 162)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 13)
        Me.Label13.Text = "Grid Layer:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(289, 162)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.Text = "Text Height:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHgt
        '
        Me.TxtHgt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtHgt.Location = New System.Drawing.Point(357, 158)
        Me.TxtHgt.Name = "TxtHgt"
        Me.TxtHgt.Size = New System.Drawing.Size(63, 20)
        Me.TxtHgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 109)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.Text = "Vert Interval:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VerInt
        '
        Me.VerInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerInt.Location = New System.Drawing.Point(78, 106)
        Me.VerInt.Name = "VerInt"
        Me.VerInt.Size = New System.Drawing.Size(63, 20)
        Me.VerInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HorInt
        '
        Me.HorInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorInt.Location = New System.Drawing.Point(78, 132)
        Me.HorInt.Name = "HorInt"
        Me.HorInt.Size = New System.Drawing.Size(63, 20)
        Me.HorInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 135)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.Text = "Horz Interval:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(167, 135)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.Text = "Grid Left:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdLft
        '
        Me.GrdLft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdLft.Location = New System.Drawing.Point(220, 132)
        Me.GrdLft.Name = "GrdLft"
        Me.GrdLft.Size = New System.Drawing.Size(63, 20)
        Me.GrdLft.Text = "0.00"
        Me.GrdLft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(297, 135)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.Text = "Grid Right:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdRgt
        '
        Me.GrdRgt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdRgt.Location = New System.Drawing.Point(357, 132)
        Me.GrdRgt.Name = "GrdRgt"
        Me.GrdRgt.Size = New System.Drawing.Size(63, 20)
        Me.GrdRgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ElvMax
        '
        Me.ElvMax.AutoSize = True
        Me.ElvMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ElvMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElvMax.Location = New System.Drawing.Point(358, 81)
        Me.ElvMax.Margin = New System.Windows.Forms.Padding(4)
        Me.ElvMax.Name = "ElvMax"
        Me.ElvMax.Size = New System.Drawing.Size(61, 18)
        Me.ElvMax.Text = "0.00"
        Me.ElvMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(300, 83)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.Text = "Elev Max:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvMin
        '
        Me.ElvMin.AutoSize = True
        Me.ElvMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ElvMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElvMin.Location = New System.Drawing.Point(221, 81)
        Me.ElvMin.Margin = New System.Windows.Forms.Padding(4)
        Me.ElvMin.Name = "ElvMin"
        Me.ElvMin.Size = New System.Drawing.Size(61, 18)
        Me.ElvMin.Text = "0.00"
        Me.ElvMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(166, 83)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.Text = "Elev Min:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 83)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.Text = "Exaggeration:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VerScl
        '
        Me.VerScl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerScl.Location = New System.Drawing.Point(78, 80)
        Me.VerScl.Name = "VerScl"
        Me.VerScl.Size = New System.Drawing.Size(63, 20)
        Me.VerScl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(152, 109)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.Text = "Grid Bottom:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdBot
        '
        Me.GrdBot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdBot.Location = New System.Drawing.Point(220, 106)
        Me.GrdBot.Name = "GrdBot"
        Me.GrdBot.Size = New System.Drawing.Size(63, 20)
        Me.GrdBot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(303, 109)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.Text = "Grid Top:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdTop
        '
        Me.GrdTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdTop.Location = New System.Drawing.Point(357, 106)
        Me.GrdTop.Name = "GrdTop"
        Me.GrdTop.Size = New System.Drawing.Size(63, 20)
        Me.GrdTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GrdLay
        '
        Me.GrdLay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdLay.FormattingEnabled = True
        Me.GrdLay.Location = New System.Drawing.Point(78, 158)
        Me.GrdLay.Name = "GrdLay"
        Me.GrdLay.Size = New System.Drawing.Size(63, 21)
        '
        'TxtLay
        '
        Me.TxtLay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLay.FormattingEnabled = True
        Me.TxtLay.Location = New System.Drawing.Point(220, 158)
        Me.TxtLay.Name = "TxtLay"
        Me.TxtLay.Size = New System.Drawing.Size(63, 21)
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(17, 5)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.Text = "Station By:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StaPth
        '
        Me.StaPth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StaPth.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.StaPth, 2)
        Me.StaPth.Location = New System.Drawing.Point(78, 3)
        Me.StaPth.Name = "StaPth"
        Me.StaPth.Size = New System.Drawing.Size(131, 17)
        Me.StaPth.Text = "Distance Along Object"
        '
        'StaAli
        '
        Me.StaAli.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StaAli.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.StaAli, 2)
        Me.StaAli.Location = New System.Drawing.Point(78, 28)
        Me.StaAli.Name = "StaAli"
        Me.StaAli.Size = New System.Drawing.Size(119, 17)
        Me.StaAli.Text = "Project to Alignment"
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.AliLst, 3)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(220, 26)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(200, 21)
        Me.AliLst.Sorted = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 57)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.Text = "Path Object:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PlnSel
        '
        Me.PlnSel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnSel.Location = New System.Drawing.Point(78, 53)
        Me.PlnSel.Name = "PlnSel"
        Me.PlnSel.Size = New System.Drawing.Size(63, 21)
        Me.PlnSel.Text = "< Select"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(147, 57)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.Text = "Profile Name:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ProNam
        '
        Me.ProNam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.ProNam, 3)
        Me.ProNam.Location = New System.Drawing.Point(220, 53)
        Me.ProNam.Name = "ProNam"
        Me.ProNam.Size = New System.Drawing.Size(200, 20)
        '
        'ProPolyline
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(444, 255)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProPolyline"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "3dPolyline Profile"
        Me.FrmLyo.ResumeLayout(False)
        Me.ButtonLayout.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ButtonLayout As TableLayoutPanel
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TxtHgt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents VerInt As TextBox
    Friend WithEvents HorInt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents GrdLft As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents GrdRgt As TextBox
    Friend WithEvents PlnSel As Button
    Friend WithEvents ElvMax As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents ElvMin As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents VerScl As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents GrdBot As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents GrdTop As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents ProNam As TextBox
    Friend WithEvents GrdLay As ComboBox
    Friend WithEvents TxtLay As ComboBox
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents StaPth As RadioButton
    Friend WithEvents StaAli As RadioButton
End Class
