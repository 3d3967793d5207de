<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PntEditTransform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PntEditTransform))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Accept = New System.Windows.Forms.Button()
        Cancel = New System.Windows.Forms.Button()
        PrmFrm = New System.Windows.Forms.GroupBox()
        PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        TrnPrc = New System.Windows.Forms.Button()
        ImgLst = New System.Windows.Forms.ImageList(components)
        TrnOpt = New System.Windows.Forms.RadioButton()
        GrpLst = New System.Windows.Forms.ComboBox()
        GrpLab = New System.Windows.Forms.Label()
        Label32 = New System.Windows.Forms.Label()
        Label33 = New System.Windows.Forms.Label()
        TrnLyo = New System.Windows.Forms.TableLayoutPanel()
        Label20 = New System.Windows.Forms.Label()
        TrnRef = New System.Windows.Forms.TextBox()
        TrnRpk = New System.Windows.Forms.Button()
        Label21 = New System.Windows.Forms.Label()
        TrnTar = New System.Windows.Forms.TextBox()
        TrnTap = New System.Windows.Forms.Button()
        Label31 = New System.Windows.Forms.Label()
        SclOpt = New System.Windows.Forms.RadioButton()
        SclLyo = New System.Windows.Forms.TableLayoutPanel()
        Label12 = New System.Windows.Forms.Label()
        SclPnt = New System.Windows.Forms.TextBox()
        SclPik = New System.Windows.Forms.Button()
        Label13 = New System.Windows.Forms.Label()
        SclFac = New System.Windows.Forms.TextBox()
        SclPrc = New System.Windows.Forms.Button()
        GrpTmp = New System.Windows.Forms.Button()
        Label9 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        FacLyo = New System.Windows.Forms.TableLayoutPanel()
        Label48 = New System.Windows.Forms.Label()
        FacOlz = New System.Windows.Forms.Label()
        Label42 = New System.Windows.Forms.Label()
        FacVer = New System.Windows.Forms.Label()
        Label36 = New System.Windows.Forms.Label()
        Label37 = New System.Windows.Forms.Label()
        FacHor = New System.Windows.Forms.Label()
        Label40 = New System.Windows.Forms.Label()
        FacElv = New System.Windows.Forms.Label()
        Label41 = New System.Windows.Forms.Label()
        Label38 = New System.Windows.Forms.Label()
        FacScl = New System.Windows.Forms.Label()
        FacRot = New System.Windows.Forms.Label()
        AdjElv = New System.Windows.Forms.CheckBox()
        Label35 = New System.Windows.Forms.Label()
        Label39 = New System.Windows.Forms.Label()
        FacOln = New System.Windows.Forms.Label()
        FacOle = New System.Windows.Forms.Label()
        FacNen = New System.Windows.Forms.Label()
        FacNee = New System.Windows.Forms.Label()
        FacNez = New System.Windows.Forms.Label()
        Label46 = New System.Windows.Forms.Label()
        Label47 = New System.Windows.Forms.Label()
        RotOpt = New System.Windows.Forms.RadioButton()
        RotLyo = New System.Windows.Forms.TableLayoutPanel()
        Label2 = New System.Windows.Forms.Label()
        RotNum = New System.Windows.Forms.TextBox()
        RotPik = New System.Windows.Forms.Button()
        RotAng = New System.Windows.Forms.TextBox()
        Label3 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        RefNum = New System.Windows.Forms.TextBox()
        TarNum = New System.Windows.Forms.TextBox()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        RefPik = New System.Windows.Forms.Button()
        TarPik = New System.Windows.Forms.Button()
        RefAng = New System.Windows.Forms.TextBox()
        TarAng = New System.Windows.Forms.TextBox()
        RotPrc = New System.Windows.Forms.Button()
        MatOpt = New System.Windows.Forms.RadioButton()
        MatLyo = New System.Windows.Forms.TableLayoutPanel()
        Label1 = New System.Windows.Forms.Label()
        SrcPri = New System.Windows.Forms.TextBox()
        SprPik = New System.Windows.Forms.Button()
        Label4 = New System.Windows.Forms.Label()
        TarPri = New System.Windows.Forms.TextBox()
        Label6 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        TprPik = New System.Windows.Forms.Button()
        SrcSec = New System.Windows.Forms.TextBox()
        SsePik = New System.Windows.Forms.Button()
        TsePik = New System.Windows.Forms.Button()
        TarSec = New System.Windows.Forms.TextBox()
        MatPrc = New System.Windows.Forms.Button()
        ResFrm = New System.Windows.Forms.GroupBox()
        ResLyo = New System.Windows.Forms.TableLayoutPanel()
        ResTbr = New System.Windows.Forms.ToolStrip()
        TbrCpy = New System.Windows.Forms.ToolStripButton()
        TbrSav = New System.Windows.Forms.ToolStripButton()
        TbrBro = New System.Windows.Forms.ToolStripButton()
        SepThr = New System.Windows.Forms.ToolStripSeparator()
        TbrMtx = New System.Windows.Forms.ToolStripButton()
        TbrTbl = New System.Windows.Forms.ToolStripButton()
        SepTwo = New System.Windows.Forms.ToolStripSeparator()
        TbrExl = New System.Windows.Forms.ToolStripButton()
        TbrWrd = New System.Windows.Forms.ToolStripButton()
        ResGrd = New System.Windows.Forms.DataGridView()
        PntNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        OldNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        OldEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        OldElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NewNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NewEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        NewElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        MovDir = New System.Windows.Forms.DataGridViewTextBoxColumn()
        MovHor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        MovVer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ShoHlp = New System.Windows.Forms.Button()
        BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        TrnLyo.SuspendLayout()
        SclLyo.SuspendLayout()
        FacLyo.SuspendLayout()
        RotLyo.SuspendLayout()
        MatLyo.SuspendLayout()
        ResFrm.SuspendLayout()
        ResLyo.SuspendLayout()
        ResTbr.SuspendLayout()
        BtnLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        SuspendLayout()
        '
        'Accept
        '
        Accept.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Accept.AutoSize = True
        Accept.Location = New System.Drawing.Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New System.Drawing.Size(67, 24)
        Accept.Text = "OK"
        '
        'Cancel
        '
        Cancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Cancel.AutoSize = True
        Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel.Location = New System.Drawing.Point(76, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New System.Drawing.Size(67, 24)
        Cancel.Text = "Cancel"
        '
        'PrmFrm
        '
        PrmFrm.AutoSize = True
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        PrmFrm.Location = New System.Drawing.Point(3, 3)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Size = New System.Drawing.Size(640, 269)
        PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        PrmLyo.AutoSize = True
        PrmLyo.ColumnCount = 6
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        PrmLyo.Controls.Add(TrnPrc, 2, 4)
        PrmLyo.Controls.Add(TrnOpt, 0, 4)
        PrmLyo.Controls.Add(GrpLst, 1, 0)
        PrmLyo.Controls.Add(GrpLab, 0, 0)
        PrmLyo.Controls.Add(Label32, 1, 1)
        PrmLyo.Controls.Add(Label33, 1, 3)
        PrmLyo.Controls.Add(TrnLyo, 1, 4)
        PrmLyo.Controls.Add(Label31, 1, 5)
        PrmLyo.Controls.Add(SclOpt, 3, 4)
        PrmLyo.Controls.Add(SclLyo, 4, 4)
        PrmLyo.Controls.Add(SclPrc, 5, 4)
        PrmLyo.Controls.Add(GrpTmp, 5, 0)
        PrmLyo.Controls.Add(Label9, 4, 1)
        PrmLyo.Controls.Add(Label11, 4, 3)
        PrmLyo.Controls.Add(Label15, 0, 6)
        PrmLyo.Controls.Add(FacLyo, 1, 6)
        PrmLyo.Controls.Add(RotOpt, 3, 2)
        PrmLyo.Controls.Add(RotLyo, 4, 2)
        PrmLyo.Controls.Add(RotPrc, 5, 2)
        PrmLyo.Controls.Add(MatOpt, 0, 2)
        PrmLyo.Controls.Add(MatLyo, 1, 2)
        PrmLyo.Controls.Add(MatPrc, 2, 2)
        PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        PrmLyo.Location = New System.Drawing.Point(3, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 7
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        PrmLyo.Size = New System.Drawing.Size(634, 250)
        '
        'TrnPrc
        '
        TrnPrc.Anchor = System.Windows.Forms.AnchorStyles.Top
        TrnPrc.AutoSize = True
        TrnPrc.ImageKey = "PrcCog"
        TrnPrc.ImageList = ImgLst
        TrnPrc.Location = New System.Drawing.Point(299, 126)
        TrnPrc.Name = "TrnPrc"
        TrnPrc.Size = New System.Drawing.Size(22, 22)
        '
        'ImgLst
        '
        ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ImgLst.TransparentColor = System.Drawing.Color.White
        ImgLst.Images.SetKeyName(0, "PrcCog")
        '
        'TrnOpt
        '
        TrnOpt.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        TrnOpt.AutoSize = True
        TrnOpt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        TrnOpt.Location = New System.Drawing.Point(4, 126)
        TrnOpt.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        TrnOpt.Name = "TrnOpt"
        TrnOpt.Size = New System.Drawing.Size(69, 17)
        TrnOpt.Text = "Translate"
        TrnOpt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpLst
        '
        GrpLst.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        PrmLyo.SetColumnSpan(GrpLst, 4)
        GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        GrpLst.FormattingEnabled = True
        GrpLst.Location = New System.Drawing.Point(77, 3)
        GrpLst.Name = "GrpLst"
        GrpLst.Size = New System.Drawing.Size(525, 21)
        GrpLst.Sorted = True
        '
        'GrpLab
        '
        GrpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        GrpLab.AutoSize = True
        GrpLab.Location = New System.Drawing.Point(5, 7)
        GrpLab.Name = "GrpLab"
        GrpLab.Size = New System.Drawing.Size(66, 13)
        GrpLab.Text = "Point Group:"
        GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Label32.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label32.Location = New System.Drawing.Point(77, 28)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(216, 4)
        '
        'Label33
        '
        Label33.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label33.Location = New System.Drawing.Point(77, 119)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(216, 4)
        '
        'TrnLyo
        '
        TrnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TrnLyo.AutoSize = True
        TrnLyo.ColumnCount = 3
        TrnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TrnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TrnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TrnLyo.Controls.Add(Label20, 0, 0)
        TrnLyo.Controls.Add(TrnRef, 1, 0)
        TrnLyo.Controls.Add(TrnRpk, 2, 0)
        TrnLyo.Controls.Add(Label21, 0, 1)
        TrnLyo.Controls.Add(TrnTar, 1, 1)
        TrnLyo.Controls.Add(TrnTap, 2, 1)
        TrnLyo.Location = New System.Drawing.Point(77, 126)
        TrnLyo.Name = "TrnLyo"
        TrnLyo.RowCount = 2
        TrnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TrnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TrnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TrnLyo.Size = New System.Drawing.Size(216, 46)
        '
        'Label20
        '
        Label20.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label20.AutoSize = True
        Label20.Location = New System.Drawing.Point(1, 5)
        Label20.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(60, 13)
        Label20.Text = "Reference:"
        Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrnRef
        '
        TrnRef.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TrnRef.Location = New System.Drawing.Point(64, 1)
        TrnRef.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TrnRef.Name = "TrnRef"
        TrnRef.Size = New System.Drawing.Size(122, 20)
        TrnRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TrnRpk
        '
        TrnRpk.Dock = System.Windows.Forms.DockStyle.Fill
        TrnRpk.Location = New System.Drawing.Point(192, 1)
        TrnRpk.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TrnRpk.Name = "TrnRpk"
        TrnRpk.Size = New System.Drawing.Size(21, 21)
        TrnRpk.Text = "<"
        '
        'Label21
        '
        Label21.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label21.AutoSize = True
        Label21.Location = New System.Drawing.Point(20, 28)
        Label21.Margin = New System.Windows.Forms.Padding(0)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(41, 13)
        Label21.Text = "Target:"
        Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrnTar
        '
        TrnTar.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TrnTar.Location = New System.Drawing.Point(64, 24)
        TrnTar.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TrnTar.Name = "TrnTar"
        TrnTar.Size = New System.Drawing.Size(122, 20)
        TrnTar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TrnTap
        '
        TrnTap.Dock = System.Windows.Forms.DockStyle.Fill
        TrnTap.Location = New System.Drawing.Point(192, 24)
        TrnTap.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TrnTap.Name = "TrnTap"
        TrnTap.Size = New System.Drawing.Size(21, 21)
        TrnTap.Text = "<"
        '
        'Label31
        '
        Label31.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PrmLyo.SetColumnSpan(Label31, 4)
        Label31.Location = New System.Drawing.Point(77, 175)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(525, 4)
        '
        'SclOpt
        '
        SclOpt.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        SclOpt.AutoSize = True
        SclOpt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        SclOpt.Location = New System.Drawing.Point(330, 126)
        SclOpt.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        SclOpt.Name = "SclOpt"
        SclOpt.Size = New System.Drawing.Size(52, 17)
        SclOpt.Text = "Scale"
        SclOpt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SclLyo
        '
        SclLyo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SclLyo.AutoSize = True
        SclLyo.ColumnCount = 3
        SclLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SclLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        SclLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SclLyo.Controls.Add(Label12, 0, 0)
        SclLyo.Controls.Add(SclPnt, 1, 0)
        SclLyo.Controls.Add(SclPik, 2, 0)
        SclLyo.Controls.Add(Label13, 0, 1)
        SclLyo.Controls.Add(SclFac, 1, 1)
        SclLyo.Location = New System.Drawing.Point(386, 126)
        SclLyo.Name = "SclLyo"
        SclLyo.RowCount = 2
        SclLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        SclLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        SclLyo.Size = New System.Drawing.Size(216, 46)
        '
        'Label12
        '
        Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label12.AutoSize = True
        Label12.Location = New System.Drawing.Point(6, 5)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(34, 13)
        Label12.Text = "Base:"
        Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SclPnt
        '
        SclPnt.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SclPnt.Location = New System.Drawing.Point(46, 1)
        SclPnt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        SclPnt.Name = "SclPnt"
        SclPnt.Size = New System.Drawing.Size(140, 20)
        SclPnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SclPik
        '
        SclPik.Anchor = System.Windows.Forms.AnchorStyles.None
        SclPik.Location = New System.Drawing.Point(192, 1)
        SclPik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        SclPik.Name = "SclPik"
        SclPik.Size = New System.Drawing.Size(21, 21)
        SclPik.Text = "<"
        '
        'Label13
        '
        Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(3, 28)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(37, 13)
        Label13.Text = "Scale:"
        Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SclFac
        '
        SclFac.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SclFac.Location = New System.Drawing.Point(46, 24)
        SclFac.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        SclFac.Name = "SclFac"
        SclFac.Size = New System.Drawing.Size(140, 20)
        SclFac.Text = "1.00"
        SclFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SclPrc
        '
        SclPrc.Anchor = System.Windows.Forms.AnchorStyles.Top
        SclPrc.AutoSize = True
        SclPrc.ImageKey = "PrcCog"
        SclPrc.ImageList = ImgLst
        SclPrc.Location = New System.Drawing.Point(608, 126)
        SclPrc.Name = "SclPrc"
        SclPrc.Size = New System.Drawing.Size(22, 22)
        '
        'GrpTmp
        '
        GrpTmp.Anchor = System.Windows.Forms.AnchorStyles.None
        GrpTmp.Location = New System.Drawing.Point(608, 3)
        GrpTmp.Name = "GrpTmp"
        GrpTmp.Size = New System.Drawing.Size(22, 22)
        GrpTmp.Text = "<"
        '
        'Label9
        '
        Label9.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label9.Location = New System.Drawing.Point(386, 28)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(216, 4)
        '
        'Label11
        '
        Label11.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label11.Location = New System.Drawing.Point(386, 119)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(216, 4)
        '
        'Label15
        '
        Label15.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Label15.AutoSize = True
        Label15.Location = New System.Drawing.Point(29, 184)
        Label15.Margin = New System.Windows.Forms.Padding(1, 5, 0, 0)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(45, 13)
        Label15.Text = "Factors:"
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacLyo
        '
        FacLyo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacLyo.AutoSize = True
        FacLyo.ColumnCount = 8
        PrmLyo.SetColumnSpan(FacLyo, 4)
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        FacLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        FacLyo.Controls.Add(Label48, 0, 2)
        FacLyo.Controls.Add(FacOlz, 0, 2)
        FacLyo.Controls.Add(Label42, 0, 2)
        FacLyo.Controls.Add(FacVer, 5, 0)
        FacLyo.Controls.Add(Label36, 4, 0)
        FacLyo.Controls.Add(Label37, 4, 1)
        FacLyo.Controls.Add(FacHor, 5, 1)
        FacLyo.Controls.Add(Label40, 4, 2)
        FacLyo.Controls.Add(FacElv, 5, 2)
        FacLyo.Controls.Add(Label41, 6, 0)
        FacLyo.Controls.Add(Label38, 6, 1)
        FacLyo.Controls.Add(FacScl, 7, 0)
        FacLyo.Controls.Add(FacRot, 7, 1)
        FacLyo.Controls.Add(AdjElv, 7, 2)
        FacLyo.Controls.Add(Label35, 0, 0)
        FacLyo.Controls.Add(Label39, 0, 1)
        FacLyo.Controls.Add(FacOln, 1, 0)
        FacLyo.Controls.Add(FacOle, 1, 1)
        FacLyo.Controls.Add(FacNen, 3, 0)
        FacLyo.Controls.Add(FacNee, 3, 1)
        FacLyo.Controls.Add(FacNez, 3, 2)
        FacLyo.Controls.Add(Label46, 2, 0)
        FacLyo.Controls.Add(Label47, 2, 1)
        FacLyo.Location = New System.Drawing.Point(77, 182)
        FacLyo.Name = "FacLyo"
        FacLyo.RowCount = 3
        FacLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FacLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FacLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FacLyo.Size = New System.Drawing.Size(525, 65)
        '
        'Label48
        '
        Label48.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label48.AutoSize = True
        Label48.Location = New System.Drawing.Point(4, 47)
        Label48.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(36, 13)
        Label48.Text = "Old Z:"
        Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacOlz
        '
        FacOlz.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacOlz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacOlz.Location = New System.Drawing.Point(43, 44)
        FacOlz.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacOlz.Name = "FacOlz"
        FacOlz.Size = New System.Drawing.Size(80, 19)
        FacOlz.Text = " "
        FacOlz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Label42.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label42.AutoSize = True
        Label42.Location = New System.Drawing.Point(130, 47)
        Label42.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(42, 13)
        Label42.Text = "New Z:"
        Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacVer
        '
        FacVer.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacVer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacVer.Location = New System.Drawing.Point(310, 1)
        FacVer.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacVer.Name = "FacVer"
        FacVer.Size = New System.Drawing.Size(80, 19)
        FacVer.Text = " "
        FacVer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Label36.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label36.AutoSize = True
        Label36.Location = New System.Drawing.Point(261, 4)
        Label36.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(46, 13)
        Label36.Text = "Delta N:"
        Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Label37.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label37.AutoSize = True
        Label37.Location = New System.Drawing.Point(262, 25)
        Label37.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(45, 13)
        Label37.Text = "Delta E:"
        Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacHor
        '
        FacHor.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacHor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacHor.Location = New System.Drawing.Point(310, 22)
        FacHor.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacHor.Name = "FacHor"
        FacHor.Size = New System.Drawing.Size(80, 19)
        FacHor.Text = " "
        FacHor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Label40.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label40.AutoSize = True
        Label40.Location = New System.Drawing.Point(262, 47)
        Label40.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(45, 13)
        Label40.Text = "Delta Z:"
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacElv
        '
        FacElv.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacElv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacElv.Location = New System.Drawing.Point(310, 44)
        FacElv.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacElv.Name = "FacElv"
        FacElv.Size = New System.Drawing.Size(80, 19)
        FacElv.Text = " "
        FacElv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Label41.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label41.AutoSize = True
        Label41.Location = New System.Drawing.Point(401, 4)
        Label41.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(37, 13)
        Label41.Text = "Scale:"
        Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Label38.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label38.AutoSize = True
        Label38.Location = New System.Drawing.Point(396, 25)
        Label38.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(42, 13)
        Label38.Text = "Rotate:"
        Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacScl
        '
        FacScl.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacScl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacScl.Location = New System.Drawing.Point(441, 1)
        FacScl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacScl.Name = "FacScl"
        FacScl.Size = New System.Drawing.Size(81, 19)
        FacScl.Text = " "
        FacScl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacRot
        '
        FacRot.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacRot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacRot.Location = New System.Drawing.Point(441, 22)
        FacRot.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacRot.Name = "FacRot"
        FacRot.Size = New System.Drawing.Size(81, 19)
        FacRot.Text = " "
        FacRot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AdjElv
        '
        AdjElv.AutoSize = True
        AdjElv.Location = New System.Drawing.Point(441, 45)
        AdjElv.Name = "AdjElv"
        AdjElv.Size = New System.Drawing.Size(75, 17)
        AdjElv.Text = "Elevations"
        '
        'Label35
        '
        Label35.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label35.AutoSize = True
        Label35.Location = New System.Drawing.Point(3, 4)
        Label35.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(37, 13)
        Label35.Text = "Old N:"
        Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Label39.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label39.AutoSize = True
        Label39.Location = New System.Drawing.Point(4, 25)
        Label39.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(36, 13)
        Label39.Text = "Old E:"
        Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacOln
        '
        FacOln.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacOln.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacOln.Location = New System.Drawing.Point(43, 1)
        FacOln.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacOln.Name = "FacOln"
        FacOln.Size = New System.Drawing.Size(80, 19)
        FacOln.Text = " "
        FacOln.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacOle
        '
        FacOle.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacOle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacOle.Location = New System.Drawing.Point(43, 22)
        FacOle.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacOle.Name = "FacOle"
        FacOle.Size = New System.Drawing.Size(80, 19)
        FacOle.Text = " "
        FacOle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacNen
        '
        FacNen.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacNen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacNen.Location = New System.Drawing.Point(175, 1)
        FacNen.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacNen.Name = "FacNen"
        FacNen.Size = New System.Drawing.Size(80, 19)
        FacNen.Text = " "
        FacNen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacNee
        '
        FacNee.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacNee.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacNee.Location = New System.Drawing.Point(175, 22)
        FacNee.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacNee.Name = "FacNee"
        FacNee.Size = New System.Drawing.Size(80, 19)
        FacNee.Text = " "
        FacNee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FacNez
        '
        FacNez.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        FacNez.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        FacNez.Location = New System.Drawing.Point(175, 44)
        FacNez.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        FacNez.Name = "FacNez"
        FacNez.Size = New System.Drawing.Size(80, 19)
        FacNez.Text = " "
        FacNez.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Label46.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label46.AutoSize = True
        Label46.Location = New System.Drawing.Point(129, 4)
        Label46.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(43, 13)
        Label46.Text = "New N:"
        Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Label47.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label47.AutoSize = True
        Label47.Location = New System.Drawing.Point(130, 25)
        Label47.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(42, 13)
        Label47.Text = "New E:"
        Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RotOpt
        '
        RotOpt.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        RotOpt.AutoSize = True
        RotOpt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        RotOpt.Location = New System.Drawing.Point(325, 35)
        RotOpt.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        RotOpt.Name = "RotOpt"
        RotOpt.Size = New System.Drawing.Size(57, 17)
        RotOpt.Text = "Rotate"
        RotOpt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RotLyo
        '
        RotLyo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        RotLyo.AutoSize = True
        RotLyo.ColumnCount = 4
        RotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        RotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        RotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        RotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        RotLyo.Controls.Add(Label2, 0, 1)
        RotLyo.Controls.Add(RotNum, 1, 1)
        RotLyo.Controls.Add(RotPik, 2, 1)
        RotLyo.Controls.Add(RotAng, 3, 1)
        RotLyo.Controls.Add(Label3, 0, 2)
        RotLyo.Controls.Add(Label5, 0, 3)
        RotLyo.Controls.Add(RefNum, 1, 2)
        RotLyo.Controls.Add(TarNum, 1, 3)
        RotLyo.Controls.Add(Label7, 1, 0)
        RotLyo.Controls.Add(Label8, 3, 0)
        RotLyo.Controls.Add(RefPik, 2, 2)
        RotLyo.Controls.Add(TarPik, 2, 3)
        RotLyo.Controls.Add(RefAng, 3, 2)
        RotLyo.Controls.Add(TarAng, 3, 3)
        RotLyo.Location = New System.Drawing.Point(386, 35)
        RotLyo.Name = "RotLyo"
        RotLyo.RowCount = 4
        RotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        RotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        RotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        RotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        RotLyo.Size = New System.Drawing.Size(216, 81)
        '
        'Label2
        '
        Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(11, 18)
        Label2.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(50, 13)
        Label2.Text = "Rotation:"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RotNum
        '
        RotNum.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        RotNum.Location = New System.Drawing.Point(64, 14)
        RotNum.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        RotNum.Name = "RotNum"
        RotNum.Size = New System.Drawing.Size(45, 20)
        RotNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RotPik
        '
        RotPik.Dock = System.Windows.Forms.DockStyle.Fill
        RotPik.Location = New System.Drawing.Point(115, 14)
        RotPik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        RotPik.Name = "RotPik"
        RotPik.Size = New System.Drawing.Size(21, 21)
        RotPik.Text = "<"
        '
        'RotAng
        '
        RotAng.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        RotAng.Location = New System.Drawing.Point(142, 14)
        RotAng.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        RotAng.Name = "RotAng"
        RotAng.Size = New System.Drawing.Size(71, 20)
        RotAng.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(1, 40)
        Label3.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(60, 13)
        Label3.Text = "Reference:"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(20, 63)
        Label5.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(41, 13)
        Label5.Text = "Target:"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RefNum
        '
        RefNum.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        RefNum.Location = New System.Drawing.Point(64, 37)
        RefNum.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        RefNum.Name = "RefNum"
        RefNum.Size = New System.Drawing.Size(45, 20)
        RefNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TarNum
        '
        TarNum.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TarNum.Location = New System.Drawing.Point(64, 59)
        TarNum.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TarNum.Name = "TarNum"
        TarNum.Size = New System.Drawing.Size(45, 20)
        TarNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Label7.Location = New System.Drawing.Point(61, 0)
        Label7.Margin = New System.Windows.Forms.Padding(0)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(51, 13)
        Label7.Text = "Point"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Label8.Location = New System.Drawing.Point(139, 0)
        Label8.Margin = New System.Windows.Forms.Padding(0)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(77, 13)
        Label8.Text = "Angle"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RefPik
        '
        RefPik.Dock = System.Windows.Forms.DockStyle.Fill
        RefPik.Location = New System.Drawing.Point(115, 37)
        RefPik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        RefPik.Name = "RefPik"
        RefPik.Size = New System.Drawing.Size(21, 20)
        RefPik.Text = "<"
        '
        'TarPik
        '
        TarPik.Dock = System.Windows.Forms.DockStyle.Fill
        TarPik.Location = New System.Drawing.Point(115, 59)
        TarPik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TarPik.Name = "TarPik"
        TarPik.Size = New System.Drawing.Size(21, 21)
        TarPik.Text = "<"
        '
        'RefAng
        '
        RefAng.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        RefAng.Location = New System.Drawing.Point(142, 37)
        RefAng.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        RefAng.Name = "RefAng"
        RefAng.Size = New System.Drawing.Size(71, 20)
        RefAng.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TarAng
        '
        TarAng.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TarAng.Location = New System.Drawing.Point(142, 59)
        TarAng.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TarAng.Name = "TarAng"
        TarAng.Size = New System.Drawing.Size(71, 20)
        TarAng.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RotPrc
        '
        RotPrc.Anchor = System.Windows.Forms.AnchorStyles.Top
        RotPrc.AutoSize = True
        RotPrc.ImageKey = "PrcCog"
        RotPrc.ImageList = ImgLst
        RotPrc.Location = New System.Drawing.Point(608, 35)
        RotPrc.Name = "RotPrc"
        RotPrc.Size = New System.Drawing.Size(22, 22)
        '
        'MatOpt
        '
        MatOpt.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        MatOpt.AutoSize = True
        MatOpt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        MatOpt.Location = New System.Drawing.Point(1, 35)
        MatOpt.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        MatOpt.Name = "MatOpt"
        MatOpt.Size = New System.Drawing.Size(72, 17)
        MatOpt.Text = "Transform"
        MatOpt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MatLyo
        '
        MatLyo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        MatLyo.AutoSize = True
        MatLyo.ColumnCount = 5
        MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        MatLyo.Controls.Add(Label1, 0, 1)
        MatLyo.Controls.Add(SrcPri, 1, 1)
        MatLyo.Controls.Add(SprPik, 2, 1)
        MatLyo.Controls.Add(Label4, 0, 2)
        MatLyo.Controls.Add(TarPri, 1, 2)
        MatLyo.Controls.Add(Label6, 1, 0)
        MatLyo.Controls.Add(Label10, 3, 0)
        MatLyo.Controls.Add(TprPik, 2, 2)
        MatLyo.Controls.Add(SrcSec, 3, 1)
        MatLyo.Controls.Add(SsePik, 4, 1)
        MatLyo.Controls.Add(TsePik, 4, 2)
        MatLyo.Controls.Add(TarSec, 3, 2)
        MatLyo.Location = New System.Drawing.Point(77, 35)
        MatLyo.Name = "MatLyo"
        MatLyo.RowCount = 4
        MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        MatLyo.Size = New System.Drawing.Size(216, 81)
        '
        'Label1
        '
        Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(1, 18)
        Label1.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(44, 13)
        Label1.Text = "Source:"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrcPri
        '
        SrcPri.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SrcPri.Location = New System.Drawing.Point(48, 14)
        SrcPri.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        SrcPri.Name = "SrcPri"
        SrcPri.Size = New System.Drawing.Size(52, 20)
        SrcPri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SprPik
        '
        SprPik.Anchor = System.Windows.Forms.AnchorStyles.None
        SprPik.Location = New System.Drawing.Point(106, 14)
        SprPik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        SprPik.Name = "SprPik"
        SprPik.Size = New System.Drawing.Size(21, 21)
        SprPik.Text = "<"
        '
        'Label4
        '
        Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(4, 41)
        Label4.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(41, 13)
        Label4.Text = "Target:"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TarPri
        '
        TarPri.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TarPri.Location = New System.Drawing.Point(48, 37)
        TarPri.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TarPri.Name = "TarPri"
        TarPri.Size = New System.Drawing.Size(52, 20)
        TarPri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Label6.Location = New System.Drawing.Point(45, 0)
        Label6.Margin = New System.Windows.Forms.Padding(0)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(58, 13)
        Label6.Text = "Primary"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Label10.Location = New System.Drawing.Point(130, 0)
        Label10.Margin = New System.Windows.Forms.Padding(0)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(58, 13)
        Label10.Text = "Secondary"
        Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TprPik
        '
        TprPik.Anchor = System.Windows.Forms.AnchorStyles.None
        TprPik.Location = New System.Drawing.Point(106, 37)
        TprPik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TprPik.Name = "TprPik"
        TprPik.Size = New System.Drawing.Size(21, 21)
        TprPik.Text = "<"
        '
        'SrcSec
        '
        SrcSec.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        SrcSec.Location = New System.Drawing.Point(133, 14)
        SrcSec.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        SrcSec.Name = "SrcSec"
        SrcSec.Size = New System.Drawing.Size(52, 20)
        SrcSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SsePik
        '
        SsePik.Anchor = System.Windows.Forms.AnchorStyles.None
        SsePik.Location = New System.Drawing.Point(191, 14)
        SsePik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        SsePik.Name = "SsePik"
        SsePik.Size = New System.Drawing.Size(21, 21)
        SsePik.Text = "<"
        '
        'TsePik
        '
        TsePik.Anchor = System.Windows.Forms.AnchorStyles.None
        TsePik.Location = New System.Drawing.Point(191, 37)
        TsePik.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TsePik.Name = "TsePik"
        TsePik.Size = New System.Drawing.Size(21, 21)
        TsePik.Text = "<"
        '
        'TarSec
        '
        TarSec.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TarSec.Location = New System.Drawing.Point(133, 37)
        TarSec.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TarSec.Name = "TarSec"
        TarSec.Size = New System.Drawing.Size(52, 20)
        TarSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MatPrc
        '
        MatPrc.Anchor = System.Windows.Forms.AnchorStyles.Top
        MatPrc.AutoSize = True
        MatPrc.ImageKey = "PrcCog"
        MatPrc.ImageList = ImgLst
        MatPrc.Location = New System.Drawing.Point(299, 35)
        MatPrc.Name = "MatPrc"
        MatPrc.Size = New System.Drawing.Size(22, 22)
        '
        'ResFrm
        '
        ResFrm.Controls.Add(ResLyo)
        ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        ResFrm.Location = New System.Drawing.Point(3, 278)
        ResFrm.Name = "ResFrm"
        ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        ResFrm.Size = New System.Drawing.Size(640, 209)
        ResFrm.Text = "Results"
        '
        'ResLyo
        '
        ResLyo.ColumnCount = 3
        ResLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ResLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        ResLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        ResLyo.Controls.Add(ResTbr, 2, 0)
        ResLyo.Controls.Add(ResGrd, 0, 0)
        ResLyo.Dock = System.Windows.Forms.DockStyle.Fill
        ResLyo.Location = New System.Drawing.Point(6, 16)
        ResLyo.Name = "ResLyo"
        ResLyo.RowCount = 1
        ResLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ResLyo.Size = New System.Drawing.Size(628, 187)
        '
        'ResTbr
        '
        ResTbr.Dock = System.Windows.Forms.DockStyle.None
        ResTbr.GripMargin = New System.Windows.Forms.Padding(0)
        ResTbr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ResTbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {TbrCpy, TbrSav, TbrBro, SepThr, TbrMtx, TbrTbl, SepTwo, TbrExl, TbrWrd})
        ResTbr.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        ResTbr.Location = New System.Drawing.Point(605, 0)
        ResTbr.Name = "ResTbr"
        ResTbr.Padding = New System.Windows.Forms.Padding(0)
        ResTbr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        ResTbr.Size = New System.Drawing.Size(23, 175)
        '
        'TbrCpy
        '
        TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        TbrCpy.Image = My.Resources.Resources.COPY_DK
        TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        TbrCpy.Name = "TbrCpy"
        TbrCpy.Size = New System.Drawing.Size(22, 20)
        TbrCpy.Tag = "COPY"
        TbrCpy.Text = "Copy"
        '
        'TbrSav
        '
        TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        TbrSav.Image = My.Resources.Resources.SAVE_DK
        TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        TbrSav.Name = "TbrSav"
        TbrSav.Size = New System.Drawing.Size(22, 20)
        TbrSav.Tag = "SAVE"
        TbrSav.Text = "Save List"
        '
        'TbrBro
        '
        TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        TbrBro.Image = My.Resources.Resources.PRINT_DK
        TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        TbrBro.Name = "TbrBro"
        TbrBro.Size = New System.Drawing.Size(22, 20)
        TbrBro.Tag = "PRINT"
        TbrBro.Text = "Display in Browser"
        '
        'SepThr
        '
        SepThr.Name = "SepThr"
        SepThr.Size = New System.Drawing.Size(22, 6)
        '
        'TbrMtx
        '
        TbrMtx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        TbrMtx.Image = My.Resources.Resources.INSTEXT_DK
        TbrMtx.ImageTransparentColor = System.Drawing.Color.Transparent
        TbrMtx.Name = "TbrMtx"
        TbrMtx.Size = New System.Drawing.Size(22, 20)
        TbrMtx.Tag = "INSTEXT"
        TbrMtx.Text = "Send To Mtext"
        '
        'TbrTbl
        '
        TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        TbrTbl.Image = My.Resources.Resources.CAD_DK
        TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        TbrTbl.Name = "TbrTbl"
        TbrTbl.Size = New System.Drawing.Size(22, 20)
        TbrTbl.Tag = "CAD"
        TbrTbl.Text = "Send to CAD"
        '
        'SepTwo
        '
        SepTwo.Name = "SepTwo"
        SepTwo.Size = New System.Drawing.Size(22, 6)
        '
        'TbrExl
        '
        TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        TbrExl.Image = My.Resources.Resources.EXCEL_DK
        TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        TbrExl.Name = "TbrExl"
        TbrExl.Size = New System.Drawing.Size(22, 20)
        TbrExl.Tag = "EXCEL"
        TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        TbrWrd.Image = My.Resources.Resources.WORD_DK
        TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        TbrWrd.Name = "TbrWrd"
        TbrWrd.Size = New System.Drawing.Size(22, 20)
        TbrWrd.Tag = "WORD"
        TbrWrd.Text = "Send to Word"
        '
        'ResGrd
        '
        ResGrd.AllowUserToAddRows = False
        ResGrd.AllowUserToDeleteRows = False
        ResGrd.AllowUserToResizeRows = False
        ResGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {PntNum, OldNor, OldEas, OldElv, NewNor, NewEas, NewElv, MovDir, MovHor, MovVer})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        ResGrd.DefaultCellStyle = DataGridViewCellStyle2
        ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        ResGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        ResGrd.Enabled = False
        ResGrd.Location = New System.Drawing.Point(3, 3)
        ResGrd.MultiSelect = False
        ResGrd.Name = "ResGrd"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        ResGrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        ResGrd.RowHeadersVisible = False
        ResGrd.RowHeadersWidth = 22
        ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        ResGrd.Size = New System.Drawing.Size(594, 181)
        '
        'PntNum
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntNum.DefaultCellStyle = DataGridViewCellStyle4
        PntNum.HeaderText = "Point"
        PntNum.Name = "PntNum"
        '
        'OldNor
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        OldNor.DefaultCellStyle = DataGridViewCellStyle5
        OldNor.HeaderText = "Old North"
        OldNor.Name = "OldNor"
        '
        'OldEas
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        OldEas.DefaultCellStyle = DataGridViewCellStyle6
        OldEas.HeaderText = "Old East"
        OldEas.Name = "OldEas"
        '
        'OldElv
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        OldElv.DefaultCellStyle = DataGridViewCellStyle7
        OldElv.HeaderText = "Old Elev"
        OldElv.Name = "OldElv"
        '
        'NewNor
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        NewNor.DefaultCellStyle = DataGridViewCellStyle8
        NewNor.HeaderText = "New North"
        NewNor.Name = "NewNor"
        '
        'NewEas
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        NewEas.DefaultCellStyle = DataGridViewCellStyle9
        NewEas.HeaderText = "New East"
        NewEas.Name = "NewEas"
        '
        'NewElv
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        NewElv.DefaultCellStyle = DataGridViewCellStyle10
        NewElv.HeaderText = "New Elev"
        NewElv.Name = "NewElv"
        '
        'MovDir
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        MovDir.DefaultCellStyle = DataGridViewCellStyle11
        MovDir.HeaderText = "Move Azi"
        MovDir.Name = "MovDir"
        '
        'MovHor
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        MovHor.DefaultCellStyle = DataGridViewCellStyle12
        MovHor.HeaderText = "Move Horz"
        MovHor.Name = "MovHor"
        '
        'MovVer
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        MovVer.DefaultCellStyle = DataGridViewCellStyle13
        MovVer.HeaderText = "Move Vert"
        MovVer.Name = "MovVer"
        MovVer.ReadOnly = True
        '
        'ShoHlp
        '
        ShoHlp.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        ShoHlp.AutoSize = True
        ShoHlp.Location = New System.Drawing.Point(149, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New System.Drawing.Size(67, 24)
        ShoHlp.Text = "Help ..."
        '
        'BtnLyo
        '
        BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        BtnLyo.AutoSize = True
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New System.Drawing.Point(213, 493)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        BtnLyo.Size = New System.Drawing.Size(219, 30)
        '
        'FrmLyo
        '
        FrmLyo.AutoSize = True
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        FrmLyo.Controls.Add(BtnLyo, 0, 2)
        FrmLyo.Controls.Add(PrmFrm, 0, 0)
        FrmLyo.Controls.Add(ResFrm, 0, 1)
        FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        FrmLyo.Location = New System.Drawing.Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 3
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.Size = New System.Drawing.Size(646, 526)
        '
        'PntEditTransform
        '
        AcceptButton = Accept
        AutoSize = True
        CancelButton = Cancel
        ClientSize = New System.Drawing.Size(652, 529)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New System.Drawing.Size(660, 560)
        Name = "PntEditTransform"
        Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "Point Transform"
        PrmFrm.ResumeLayout(False)
        PrmFrm.PerformLayout()
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        TrnLyo.ResumeLayout(False)
        TrnLyo.PerformLayout()
        SclLyo.ResumeLayout(False)
        SclLyo.PerformLayout()
        FacLyo.ResumeLayout(False)
        FacLyo.PerformLayout()
        RotLyo.ResumeLayout(False)
        RotLyo.PerformLayout()
        MatLyo.ResumeLayout(False)
        MatLyo.PerformLayout()
        ResFrm.ResumeLayout(False)
        ResLyo.ResumeLayout(False)
        ResLyo.PerformLayout()
        ResTbr.ResumeLayout(False)
        ResTbr.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub


    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents PrmFrm As GroupBox
    Public WithEvents ShoHlp As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ImgLst As ImageList
    Public WithEvents ResFrm As GroupBox
    Friend WithEvents ResGrd As DataGridView
    Friend WithEvents ResTbr As ToolStrip
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrBro As ToolStripButton
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents TbrMtx As ToolStripButton
    Friend WithEvents SepThr As ToolStripSeparator
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents ResLyo As TableLayoutPanel
    Friend WithEvents PntNum As DataGridViewTextBoxColumn
    Friend WithEvents OldNor As DataGridViewTextBoxColumn
    Friend WithEvents OldEas As DataGridViewTextBoxColumn
    Friend WithEvents OldElv As DataGridViewTextBoxColumn
    Friend WithEvents NewNor As DataGridViewTextBoxColumn
    Friend WithEvents NewEas As DataGridViewTextBoxColumn
    Friend WithEvents NewElv As DataGridViewTextBoxColumn
    Friend WithEvents MovDir As DataGridViewTextBoxColumn
    Friend WithEvents MovHor As DataGridViewTextBoxColumn
    Friend WithEvents MovVer As DataGridViewTextBoxColumn
    Friend WithEvents PrmLyo As TableLayoutPanel
    Public WithEvents TrnPrc As Button
    Friend WithEvents TrnOpt As RadioButton
    Friend WithEvents GrpLst As ComboBox
    Public WithEvents GrpLab As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents TrnLyo As TableLayoutPanel
    Friend WithEvents Label20 As Label
    Friend WithEvents TrnRef As TextBox
    Friend WithEvents TrnRpk As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents TrnTar As TextBox
    Friend WithEvents TrnTap As Button
    Friend WithEvents Label31 As Label
    Friend WithEvents SclOpt As RadioButton
    Friend WithEvents SclLyo As TableLayoutPanel
    Friend WithEvents Label12 As Label
    Friend WithEvents SclPnt As TextBox
    Friend WithEvents SclPik As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents SclFac As TextBox
    Public WithEvents SclPrc As Button
    Public WithEvents GrpTmp As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents FacLyo As TableLayoutPanel
    Friend WithEvents Label48 As Label
    Friend WithEvents FacOlz As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents FacVer As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents FacHor As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents FacElv As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents FacScl As Label
    Friend WithEvents FacRot As Label
    Friend WithEvents AdjElv As CheckBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents FacOln As Label
    Friend WithEvents FacOle As Label
    Friend WithEvents FacNen As Label
    Friend WithEvents FacNee As Label
    Friend WithEvents FacNez As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents RotOpt As RadioButton
    Friend WithEvents RotLyo As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents RotNum As TextBox
    Friend WithEvents RotPik As Button
    Friend WithEvents RotAng As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents RefNum As TextBox
    Friend WithEvents TarNum As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents RefPik As Button
    Friend WithEvents TarPik As Button
    Friend WithEvents RefAng As TextBox
    Friend WithEvents TarAng As TextBox
    Public WithEvents RotPrc As Button
    Friend WithEvents MatOpt As RadioButton
    Friend WithEvents MatLyo As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents SrcPri As TextBox
    Friend WithEvents SprPik As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents TarPri As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TprPik As Button
    Friend WithEvents SrcSec As TextBox
    Friend WithEvents SsePik As Button
    Friend WithEvents TsePik As Button
    Friend WithEvents TarSec As TextBox
    Public WithEvents MatPrc As Button
End Class
