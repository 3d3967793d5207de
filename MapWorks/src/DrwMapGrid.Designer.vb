<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DrwMapGrid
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DrwMapGrid))
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.CrdFrm = New System.Windows.Forms.GroupBox()
        Me.CrdLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CrdExt = New System.Windows.Forms.Button()
        Me.CrdPik = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LowEas = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LowNor = New System.Windows.Forms.TextBox()
        Me.HghNor = New System.Windows.Forms.TextBox()
        Me.HghEas = New System.Windows.Forms.TextBox()
        Me.BtnImg = New System.Windows.Forms.ImageList(Me.components)
        Me.LabFrm = New System.Windows.Forms.GroupBox()
        Me.LabLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.LabRgt = New System.Windows.Forms.CheckBox()
        Me.LabLft = New System.Windows.Forms.CheckBox()
        Me.LabBot = New System.Windows.Forms.CheckBox()
        Me.LabTop = New System.Windows.Forms.CheckBox()
        Me.TicFrm = New System.Windows.Forms.GroupBox()
        Me.TicLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TicRgt = New System.Windows.Forms.CheckBox()
        Me.TicTop = New System.Windows.Forms.CheckBox()
        Me.TicBot = New System.Windows.Forms.CheckBox()
        Me.TicLft = New System.Windows.Forms.CheckBox()
        Me.HorFrm = New System.Windows.Forms.GroupBox()
        Me.HorLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.HorInt = New System.Windows.Forms.TextBox()
        Me.HorDrw = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.HorPre = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HorSuf = New System.Windows.Forms.TextBox()
        Me.VerFrm = New System.Windows.Forms.GroupBox()
        Me.VerLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.VerInt = New System.Windows.Forms.TextBox()
        Me.VerDrw = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.VerPre = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.VerSuf = New System.Windows.Forms.TextBox()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NumDec = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.IntLin = New System.Windows.Forms.RadioButton()
        Me.IntTic = New System.Windows.Forms.RadioButton()
        Me.TicSiz = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.VerDec = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CrdFrm.SuspendLayout()
        Me.CrdLyo.SuspendLayout()
        Me.LabFrm.SuspendLayout()
        Me.LabLyo.SuspendLayout()
        Me.TicFrm.SuspendLayout()
        Me.TicLyo.SuspendLayout()
        Me.HorFrm.SuspendLayout()
        Me.HorLyo.SuspendLayout()
        Me.VerFrm.SuspendLayout()
        Me.VerLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.RgtLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(74, 26)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(83, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(74, 26)
        Me.Cancel.Text = "Cancel"
        '
        'CrdFrm
        '
        Me.CrdFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.CrdFrm, 2)
        Me.CrdFrm.Controls.Add(Me.CrdLyo)
        Me.CrdFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrdFrm.Location = New System.Drawing.Point(3, 3)
        Me.CrdFrm.Name = "CrdFrm"
        Me.CrdFrm.Size = New System.Drawing.Size(338, 77)
        Me.CrdFrm.Text = "Coordinates"
        '
        'CrdLyo
        '
        Me.CrdLyo.AutoSize = True
        Me.CrdLyo.ColumnCount = 6
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CrdLyo.Controls.Add(Me.CrdExt, 0, 1)
        Me.CrdLyo.Controls.Add(Me.CrdPik, 0, 0)
        Me.CrdLyo.Controls.Add(Me.Label6, 4, 1)
        Me.CrdLyo.Controls.Add(Me.LowEas, 5, 0)
        Me.CrdLyo.Controls.Add(Me.Label5, 4, 0)
        Me.CrdLyo.Controls.Add(Me.Label3, 2, 0)
        Me.CrdLyo.Controls.Add(Me.Label1, 1, 0)
        Me.CrdLyo.Controls.Add(Me.Label2, 1, 1)
        Me.CrdLyo.Controls.Add(Me.Label4, 2, 1)
        Me.CrdLyo.Controls.Add(Me.LowNor, 3, 0)
        Me.CrdLyo.Controls.Add(Me.HghNor, 3, 1)
        Me.CrdLyo.Controls.Add(Me.HghEas, 5, 1)
        Me.CrdLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrdLyo.Location = New System.Drawing.Point(3, 16)
        Me.CrdLyo.Name = "CrdLyo"
        Me.CrdLyo.RowCount = 2
        Me.CrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.CrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.CrdLyo.Size = New System.Drawing.Size(332, 58)
        '
        'CrdExt
        '
        Me.CrdExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrdExt.AutoSize = True
        Me.CrdExt.Image = Global.MapWorks.My.Resources.Resources.EXTENTS_DK
        Me.CrdExt.Location = New System.Drawing.Point(3, 32)
        Me.CrdExt.Name = "CrdExt"
        Me.CrdExt.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.CrdExt.Size = New System.Drawing.Size(73, 23)
        Me.CrdExt.Tag = "EXTENTS"
        Me.CrdExt.Text = " Extents"
        Me.CrdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'CrdPik
        '
        Me.CrdPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrdPik.AutoSize = True
        Me.CrdPik.Image = Global.MapWorks.My.Resources.Resources.PICKPNT_DK
        Me.CrdPik.Location = New System.Drawing.Point(3, 3)
        Me.CrdPik.Name = "CrdPik"
        Me.CrdPik.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.CrdPik.Size = New System.Drawing.Size(73, 23)
        Me.CrdPik.Tag = "PICKPNT"
        Me.CrdPik.Text = " Pick"
        Me.CrdPik.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(222, 37)
        Me.Label6.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 13)
        Me.Label6.Text = "E:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LowEas
        '
        Me.LowEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowEas.Location = New System.Drawing.Point(243, 4)
        Me.LowEas.Name = "LowEas"
        Me.LowEas.Size = New System.Drawing.Size(86, 20)
        Me.LowEas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(222, 8)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 13)
        Me.Label5.Text = "E:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(111, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.Text = "N:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(82, 8)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.Text = "(LL)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(80, 37)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.Text = "(UR)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(111, 37)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 13)
        Me.Label4.Text = "N:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LowNor
        '
        Me.LowNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowNor.Location = New System.Drawing.Point(133, 4)
        Me.LowNor.Name = "LowNor"
        Me.LowNor.Size = New System.Drawing.Size(85, 20)
        Me.LowNor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HghNor
        '
        Me.HghNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HghNor.Location = New System.Drawing.Point(133, 33)
        Me.HghNor.Name = "HghNor"
        Me.HghNor.Size = New System.Drawing.Size(85, 20)
        Me.HghNor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HghEas
        '
        Me.HghEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HghEas.Location = New System.Drawing.Point(243, 33)
        Me.HghEas.Name = "HghEas"
        Me.HghEas.Size = New System.Drawing.Size(86, 20)
        Me.HghEas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnImg
        '
        Me.BtnImg.ImageStream = CType(resources.GetObject("BtnImg.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.BtnImg.TransparentColor = System.Drawing.Color.White
        Me.BtnImg.Images.SetKeyName(0, "pointersm4.bmp")
        Me.BtnImg.Images.SetKeyName(1, "pointersm3.bmp")
        Me.BtnImg.Images.SetKeyName(2, "select.bmp")
        '
        'LabFrm
        '
        Me.LabFrm.AutoSize = True
        Me.LabFrm.Controls.Add(Me.LabLyo)
        Me.LabFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabFrm.Location = New System.Drawing.Point(3, 3)
        Me.LabFrm.Name = "LabFrm"
        Me.LabFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.LabFrm.Size = New System.Drawing.Size(77, 117)
        Me.LabFrm.Text = "Labels"
        '
        'LabLyo
        '
        Me.LabLyo.AutoSize = True
        Me.LabLyo.ColumnCount = 1
        Me.LabLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LabLyo.Controls.Add(Me.LabRgt, 0, 3)
        Me.LabLyo.Controls.Add(Me.LabLft, 0, 2)
        Me.LabLyo.Controls.Add(Me.LabBot, 0, 1)
        Me.LabLyo.Controls.Add(Me.LabTop, 0, 0)
        Me.LabLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabLyo.Location = New System.Drawing.Point(6, 19)
        Me.LabLyo.Name = "LabLyo"
        Me.LabLyo.RowCount = 4
        Me.LabLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LabLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LabLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LabLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LabLyo.Size = New System.Drawing.Size(65, 92)
        '
        'LabRgt
        '
        Me.LabRgt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabRgt.AutoSize = True
        Me.LabRgt.Checked = True
        Me.LabRgt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LabRgt.Location = New System.Drawing.Point(3, 72)
        Me.LabRgt.Name = "LabRgt"
        Me.LabRgt.Size = New System.Drawing.Size(51, 17)
        Me.LabRgt.Text = "Right"
        '
        'LabLft
        '
        Me.LabLft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabLft.AutoSize = True
        Me.LabLft.Checked = True
        Me.LabLft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LabLft.Location = New System.Drawing.Point(3, 49)
        Me.LabLft.Name = "LabLft"
        Me.LabLft.Size = New System.Drawing.Size(44, 17)
        Me.LabLft.Text = "Left"
        '
        'LabBot
        '
        Me.LabBot.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabBot.AutoSize = True
        Me.LabBot.Checked = True
        Me.LabBot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LabBot.Location = New System.Drawing.Point(3, 26)
        Me.LabBot.Name = "LabBot"
        Me.LabBot.Size = New System.Drawing.Size(59, 17)
        Me.LabBot.Text = "Bottom"
        '
        'LabTop
        '
        Me.LabTop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabTop.AutoSize = True
        Me.LabTop.Checked = True
        Me.LabTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LabTop.Location = New System.Drawing.Point(3, 3)
        Me.LabTop.Name = "LabTop"
        Me.LabTop.Size = New System.Drawing.Size(45, 17)
        Me.LabTop.Text = "Top"
        '
        'TicFrm
        '
        Me.TicFrm.AutoSize = True
        Me.TicFrm.Controls.Add(Me.TicLyo)
        Me.TicFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TicFrm.Location = New System.Drawing.Point(3, 126)
        Me.TicFrm.Name = "TicFrm"
        Me.TicFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.TicFrm.Size = New System.Drawing.Size(77, 117)
        Me.TicFrm.Text = "Tic Marks"
        '
        'TicLyo
        '
        Me.TicLyo.AutoSize = True
        Me.TicLyo.ColumnCount = 1
        Me.TicLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TicLyo.Controls.Add(Me.TicRgt, 0, 3)
        Me.TicLyo.Controls.Add(Me.TicTop, 0, 0)
        Me.TicLyo.Controls.Add(Me.TicBot, 0, 1)
        Me.TicLyo.Controls.Add(Me.TicLft, 0, 2)
        Me.TicLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TicLyo.Location = New System.Drawing.Point(6, 19)
        Me.TicLyo.Name = "TicLyo"
        Me.TicLyo.RowCount = 4
        Me.TicLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TicLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TicLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TicLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TicLyo.Size = New System.Drawing.Size(65, 92)
        '
        'TicRgt
        '
        Me.TicRgt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TicRgt.AutoSize = True
        Me.TicRgt.Checked = True
        Me.TicRgt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TicRgt.Location = New System.Drawing.Point(3, 72)
        Me.TicRgt.Name = "TicRgt"
        Me.TicRgt.Size = New System.Drawing.Size(51, 17)
        Me.TicRgt.Text = "Right"
        '
        'TicTop
        '
        Me.TicTop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TicTop.AutoSize = True
        Me.TicTop.Checked = True
        Me.TicTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TicTop.Location = New System.Drawing.Point(3, 3)
        Me.TicTop.Name = "TicTop"
        Me.TicTop.Size = New System.Drawing.Size(45, 17)
        Me.TicTop.Text = "Top"
        '
        'TicBot
        '
        Me.TicBot.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TicBot.AutoSize = True
        Me.TicBot.Checked = True
        Me.TicBot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TicBot.Location = New System.Drawing.Point(3, 26)
        Me.TicBot.Name = "TicBot"
        Me.TicBot.Size = New System.Drawing.Size(59, 17)
        Me.TicBot.Text = "Bottom"
        '
        'TicLft
        '
        Me.TicLft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TicLft.AutoSize = True
        Me.TicLft.Checked = True
        Me.TicLft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TicLft.Location = New System.Drawing.Point(3, 49)
        Me.TicLft.Name = "TicLft"
        Me.TicLft.Size = New System.Drawing.Size(44, 17)
        Me.TicLft.Text = "Left"
        '
        'HorFrm
        '
        Me.HorFrm.AutoSize = True
        Me.HorFrm.Controls.Add(Me.HorLyo)
        Me.HorFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HorFrm.Location = New System.Drawing.Point(3, 86)
        Me.HorFrm.Name = "HorFrm"
        Me.HorFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.HorFrm.Size = New System.Drawing.Size(166, 120)
        Me.HorFrm.Text = "Horizontal Axis"
        '
        'HorLyo
        '
        Me.HorLyo.AutoSize = True
        Me.HorLyo.ColumnCount = 2
        Me.HorLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HorLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HorLyo.Controls.Add(Me.Label7, 0, 1)
        Me.HorLyo.Controls.Add(Me.HorInt, 1, 1)
        Me.HorLyo.Controls.Add(Me.HorDrw, 1, 0)
        Me.HorLyo.Controls.Add(Me.Label8, 0, 2)
        Me.HorLyo.Controls.Add(Me.HorPre, 1, 2)
        Me.HorLyo.Controls.Add(Me.Label9, 0, 3)
        Me.HorLyo.Controls.Add(Me.HorSuf, 1, 3)
        Me.HorLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HorLyo.Location = New System.Drawing.Point(3, 16)
        Me.HorLyo.Name = "HorLyo"
        Me.HorLyo.RowCount = 4
        Me.HorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HorLyo.Size = New System.Drawing.Size(157, 98)
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.Text = "Interval:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HorInt
        '
        Me.HorInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorInt.Location = New System.Drawing.Point(54, 23)
        Me.HorInt.Name = "HorInt"
        Me.HorInt.Size = New System.Drawing.Size(100, 20)
        Me.HorInt.Text = "100"
        '
        'HorDrw
        '
        Me.HorDrw.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HorDrw.AutoSize = True
        Me.HorDrw.Checked = True
        Me.HorDrw.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HorDrw.Location = New System.Drawing.Point(54, 2)
        Me.HorDrw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 1)
        Me.HorDrw.Name = "HorDrw"
        Me.HorDrw.Size = New System.Drawing.Size(51, 17)
        Me.HorDrw.Text = "Draw"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 13)
        Me.Label8.Text = "Prefix:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HorPre
        '
        Me.HorPre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorPre.Location = New System.Drawing.Point(54, 49)
        Me.HorPre.Name = "HorPre"
        Me.HorPre.Size = New System.Drawing.Size(100, 20)
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.Text = "Suffix:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HorSuf
        '
        Me.HorSuf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorSuf.Location = New System.Drawing.Point(54, 75)
        Me.HorSuf.Name = "HorSuf"
        Me.HorSuf.Size = New System.Drawing.Size(100, 20)
        Me.HorSuf.Text = " E"
        '
        'VerFrm
        '
        Me.VerFrm.AutoSize = True
        Me.VerFrm.Controls.Add(Me.VerLyo)
        Me.VerFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VerFrm.Location = New System.Drawing.Point(175, 86)
        Me.VerFrm.Name = "VerFrm"
        Me.VerFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.VerFrm.Size = New System.Drawing.Size(166, 120)
        Me.VerFrm.Text = "Vertical Axis"
        '
        'VerLyo
        '
        Me.VerLyo.AutoSize = True
        Me.VerLyo.ColumnCount = 2
        Me.VerLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.VerLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.VerLyo.Controls.Add(Me.Label11, 0, 1)
        Me.VerLyo.Controls.Add(Me.VerInt, 1, 1)
        Me.VerLyo.Controls.Add(Me.VerDrw, 1, 0)
        Me.VerLyo.Controls.Add(Me.Label12, 0, 2)
        Me.VerLyo.Controls.Add(Me.VerPre, 1, 2)
        Me.VerLyo.Controls.Add(Me.Label13, 0, 3)
        Me.VerLyo.Controls.Add(Me.VerSuf, 1, 3)
        Me.VerLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VerLyo.Location = New System.Drawing.Point(3, 16)
        Me.VerLyo.Name = "VerLyo"
        Me.VerLyo.RowCount = 4
        Me.VerLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.VerLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.VerLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.VerLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.VerLyo.Size = New System.Drawing.Size(157, 98)
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.Text = "Interval:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VerInt
        '
        Me.VerInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerInt.Location = New System.Drawing.Point(54, 23)
        Me.VerInt.Name = "VerInt"
        Me.VerInt.Size = New System.Drawing.Size(100, 20)
        Me.VerInt.Text = "100"
        '
        'VerDrw
        '
        Me.VerDrw.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.VerDrw.AutoSize = True
        Me.VerDrw.Checked = True
        Me.VerDrw.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VerDrw.Location = New System.Drawing.Point(54, 2)
        Me.VerDrw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 1)
        Me.VerDrw.Name = "VerDrw"
        Me.VerDrw.Size = New System.Drawing.Size(51, 17)
        Me.VerDrw.Text = "Draw"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.Text = "Prefix:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VerPre
        '
        Me.VerPre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerPre.Location = New System.Drawing.Point(54, 49)
        Me.VerPre.Name = "VerPre"
        Me.VerPre.Size = New System.Drawing.Size(100, 20)
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.Text = "Suffix:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VerSuf
        '
        Me.VerSuf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerSuf.Location = New System.Drawing.Point(54, 75)
        Me.VerSuf.Name = "VerSuf"
        Me.VerSuf.Size = New System.Drawing.Size(100, 20)
        Me.VerSuf.Text = " N"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.PrmFrm, 2)
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 212)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.PrmFrm.Size = New System.Drawing.Size(338, 49)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 6
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.Controls.Add(Me.NumDec, 5, 0)
        Me.PrmLyo.Controls.Add(Me.Label21, 0, 0)
        Me.PrmLyo.Controls.Add(Me.IntLin, 1, 0)
        Me.PrmLyo.Controls.Add(Me.IntTic, 2, 0)
        Me.PrmLyo.Controls.Add(Me.TicSiz, 3, 0)
        Me.PrmLyo.Controls.Add(Me.Label10, 4, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 1
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.Size = New System.Drawing.Size(329, 27)
        '
        'NumDec
        '
        Me.NumDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumDec.FormattingEnabled = True
        Me.NumDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.NumDec.Location = New System.Drawing.Point(274, 3)
        Me.NumDec.Name = "NumDec"
        Me.NumDec.Size = New System.Drawing.Size(52, 21)
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(3, 7)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(42, 13)
        Me.Label21.Text = "Interior:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IntLin
        '
        Me.IntLin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IntLin.AutoSize = True
        Me.IntLin.Location = New System.Drawing.Point(51, 5)
        Me.IntLin.Name = "IntLin"
        Me.IntLin.Size = New System.Drawing.Size(50, 17)
        Me.IntLin.Text = "Lines"
        '
        'IntTic
        '
        Me.IntTic.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IntTic.AutoSize = True
        Me.IntTic.Checked = True
        Me.IntTic.Location = New System.Drawing.Point(107, 5)
        Me.IntTic.Name = "IntTic"
        Me.IntTic.Size = New System.Drawing.Size(45, 17)
        Me.IntTic.Text = "Tics"
        '
        'TicSiz
        '
        Me.TicSiz.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TicSiz.Location = New System.Drawing.Point(158, 3)
        Me.TicSiz.Name = "TicSiz"
        Me.TicSiz.Size = New System.Drawing.Size(51, 20)
        Me.TicSiz.Text = "10"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(215, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 13)
        Me.Label10.Text = "Decimals:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(200, 100)
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 6
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.VerDec, 5, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label14, 4, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBox4, 3, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label17, 2, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox2, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label16, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(194, 142)
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel9.SetColumnSpan(Me.ComboBox1, 5)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(63, 3)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(128, 21)
        '
        'VerDec
        '
        Me.VerDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerDec.FormattingEnabled = True
        Me.VerDec.Location = New System.Drawing.Point(190, 61)
        Me.VerDec.Name = "VerDec"
        Me.VerDec.Size = New System.Drawing.Size(1, 21)
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(130, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label14.Size = New System.Drawing.Size(54, 84)
        Me.Label14.Text = "Precision:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Location = New System.Drawing.Point(125, 61)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(1, 20)
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(85, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label17.Size = New System.Drawing.Size(34, 84)
        Me.Label17.Text = "Size:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboBox2
        '
        Me.ComboBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(63, 61)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(16, 21)
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 58)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label16.Size = New System.Drawing.Size(54, 84)
        Me.Label16.Text = "Style:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label15.Size = New System.Drawing.Size(54, 58)
        Me.Label15.Text = "Layer:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(163, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(74, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 3)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(94, 268)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(240, 32)
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 3
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.99999!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00001!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.Controls.Add(Me.RgtLyo, 2, 0)
        Me.FrmLyo.Controls.Add(Me.VerFrm, 1, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.HorFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.CrdFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(428, 305)
        '
        'RgtLyo
        '
        Me.RgtLyo.AutoSize = True
        Me.RgtLyo.ColumnCount = 1
        Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.RgtLyo.Controls.Add(Me.LabFrm, 0, 0)
        Me.RgtLyo.Controls.Add(Me.TicFrm, 0, 1)
        Me.RgtLyo.Location = New System.Drawing.Point(344, 0)
        Me.RgtLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 2
        Me.FrmLyo.SetRowSpan(Me.RgtLyo, 3)
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.RgtLyo.Size = New System.Drawing.Size(83, 246)
        '
        'DrwMapGrid
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(434, 311)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 350)
        Me.Name = "DrwMapGrid"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Draw Map Grid"
        Me.CrdFrm.ResumeLayout(False)
        Me.CrdFrm.PerformLayout()
        Me.CrdLyo.ResumeLayout(False)
        Me.CrdLyo.PerformLayout()
        Me.LabFrm.ResumeLayout(False)
        Me.LabFrm.PerformLayout()
        Me.LabLyo.ResumeLayout(False)
        Me.LabLyo.PerformLayout()
        Me.TicFrm.ResumeLayout(False)
        Me.TicFrm.PerformLayout()
        Me.TicLyo.ResumeLayout(False)
        Me.TicLyo.PerformLayout()
        Me.HorFrm.ResumeLayout(False)
        Me.HorFrm.PerformLayout()
        Me.HorLyo.ResumeLayout(False)
        Me.HorLyo.PerformLayout()
        Me.VerFrm.ResumeLayout(False)
        Me.VerFrm.PerformLayout()
        Me.VerLyo.ResumeLayout(False)
        Me.VerLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Accept As Windows.Forms.Button
    Friend WithEvents Cancel As Windows.Forms.Button
    Friend WithEvents CrdFrm As Windows.Forms.GroupBox
    Friend WithEvents CrdPik As Windows.Forms.Button
    Friend WithEvents CrdLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents LowEas As Windows.Forms.TextBox
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents LowNor As Windows.Forms.TextBox
    Friend WithEvents HghNor As Windows.Forms.TextBox
    Friend WithEvents HghEas As Windows.Forms.TextBox
    Friend WithEvents LabFrm As Windows.Forms.GroupBox
    Friend WithEvents LabLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents LabLft As Windows.Forms.CheckBox
    Friend WithEvents LabBot As Windows.Forms.CheckBox
    Friend WithEvents LabRgt As Windows.Forms.CheckBox
    Friend WithEvents LabTop As Windows.Forms.CheckBox
    Friend WithEvents TicFrm As Windows.Forms.GroupBox
    Friend WithEvents TicLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents TicRgt As Windows.Forms.CheckBox
    Friend WithEvents TicTop As Windows.Forms.CheckBox
    Friend WithEvents TicLft As Windows.Forms.CheckBox
    Friend WithEvents TicBot As Windows.Forms.CheckBox
    Friend WithEvents HorFrm As Windows.Forms.GroupBox
    Friend WithEvents HorLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents HorInt As Windows.Forms.TextBox
    Friend WithEvents HorDrw As Windows.Forms.CheckBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents HorPre As Windows.Forms.TextBox
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents HorSuf As Windows.Forms.TextBox
    Friend WithEvents VerFrm As Windows.Forms.GroupBox
    Friend WithEvents VerLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents VerInt As Windows.Forms.TextBox
    Friend WithEvents VerDrw As Windows.Forms.CheckBox
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents VerPre As Windows.Forms.TextBox
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents VerSuf As Windows.Forms.TextBox
    Friend WithEvents PrmFrm As Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As Windows.Forms.TableLayoutPanel
    Friend WithEvents ComboBox1 As Windows.Forms.ComboBox
    Friend WithEvents VerDec As Windows.Forms.ComboBox
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents TextBox4 As Windows.Forms.TextBox
    Friend WithEvents Label17 As Windows.Forms.Label
    Friend WithEvents ComboBox2 As Windows.Forms.ComboBox
    Friend WithEvents Label16 As Windows.Forms.Label
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents ShoHlp As Windows.Forms.Button
    Friend WithEvents Label21 As Windows.Forms.Label
    Friend WithEvents IntTic As Windows.Forms.RadioButton
    Friend WithEvents IntLin As Windows.Forms.RadioButton
    Friend WithEvents TicSiz As Windows.Forms.TextBox
    Friend WithEvents BtnImg As Windows.Forms.ImageList
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents NumDec As Windows.Forms.ComboBox
    Friend WithEvents FrmLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents RgtLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents CrdExt As Windows.Forms.Button
End Class
