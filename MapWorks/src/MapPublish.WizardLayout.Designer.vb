' The plainest layout of the publishing wizard: every control its code uses, on the wizard's pages.
Partial Class MapPublish
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.HdrTxt = New System.Windows.Forms.TextBox()
        Me.FilNam = New System.Windows.Forms.TextBox()
        Me.LeaBak = New System.Windows.Forms.ComboBox()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.ZomIni = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HdrLbl = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.HdrBak = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.HdrFor = New System.Windows.Forms.Panel()
        Me.FtrLbl = New System.Windows.Forms.Label()
        Me.FtrFor = New System.Windows.Forms.Panel()
        Me.FtrBak = New System.Windows.Forms.Panel()
        Me.FtrTxt = New System.Windows.Forms.TextBox()
        Me.IndFor = New System.Windows.Forms.Panel()
        Me.IndBak = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.IndZom = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.HdrHgt = New System.Windows.Forms.NumericUpDown()
        Me.FtrHgt = New System.Windows.Forms.NumericUpDown()
        Me.IndWid = New System.Windows.Forms.NumericUpDown()
        Me.LeaOvl = New System.Windows.Forms.DataGridView()
        Me.FntSiz = New System.Windows.Forms.ComboBox()
        Me.FntNam = New System.Windows.Forms.ComboBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.ShoNow = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.AddTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OvlNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OvlDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.PrgFor = New System.Windows.Forms.Button()
        Me.PrgBak = New System.Windows.Forms.Button()
        Me.HorLin = New System.Windows.Forms.GroupBox()
        Me.TabCon = New System.Windows.Forms.TabControl()
        Me.TabBeg = New System.Windows.Forms.TabPage()
        Me.ImgPan = New System.Windows.Forms.Panel()
        Me.BegLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OutKml = New System.Windows.Forms.RadioButton()
        Me.OutGmp = New System.Windows.Forms.RadioButton()
        Me.OutLea = New System.Windows.Forms.RadioButton()
        Me.TabLea = New System.Windows.Forms.TabPage()
        Me.LeaLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabHtm = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabKml = New System.Windows.Forms.TabPage()
        Me.TabFin = New System.Windows.Forms.TabPage()
        Me.TabGeo = New System.Windows.Forms.TabPage()
        Me.GeoLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GeoLay = New System.Windows.Forms.ListBox()
        Me.LayBar = New System.Windows.Forms.ToolStrip()
        Me.LayAll = New System.Windows.Forms.ToolStripButton()
        Me.LayNon = New System.Windows.Forms.ToolStripButton()
        Me.HtmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.KmlFr1 = New System.Windows.Forms.GroupBox()
        Me.HypLo1 = New System.Windows.Forms.TableLayoutPanel()
        Me.KmlHlb = New System.Windows.Forms.Label()
        Me.KmlHgt = New System.Windows.Forms.TextBox()
        Me.KmlWlb = New System.Windows.Forms.Label()
        Me.KmlWid = New System.Windows.Forms.TextBox()
        Me.KmlEmb = New System.Windows.Forms.RadioButton()
        Me.KmlLnk = New System.Windows.Forms.RadioButton()
        Me.KmlFrm = New System.Windows.Forms.GroupBox()
        Me.KmlGrd = New System.Windows.Forms.DataGridView()
        Me.BlkNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImgFil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImgScl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImgCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.BlkBar = New System.Windows.Forms.ToolStrip()
        Me.KmlOpn = New System.Windows.Forms.ToolStripButton()
        Me.KmlSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.KmlBlk = New System.Windows.Forms.ToolStripButton()
        Me.KmlImg = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.KmlBro = New System.Windows.Forms.ToolStripButton()
        Me.KmlTbl = New System.Windows.Forms.ToolStripButton()
        Me.KmlExl = New System.Windows.Forms.ToolStripButton()
        Me.KmlWrd = New System.Windows.Forms.ToolStripButton()
        Me.KmlLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FinLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BegPan = New System.Windows.Forms.Panel()
        Me.BegLbl = New System.Windows.Forms.Label()
        Me.GeoPan = New System.Windows.Forms.Panel()
        Me.GeoLbl = New System.Windows.Forms.Label()
        Me.GeoUsd = New System.Windows.Forms.RadioButton()
        Me.GeoUsl = New System.Windows.Forms.RadioButton()
        Me.LeaPan = New System.Windows.Forms.Panel()
        Me.LeaLbl = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.KmlPan = New System.Windows.Forms.Panel()
        Me.KmlLbl = New System.Windows.Forms.Label()
        Me.FinPan = New System.Windows.Forms.Panel()
        Me.FinLbl = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GmpLb1 = New System.Windows.Forms.Label()
        Me.GmpKey = New System.Windows.Forms.TextBox()
        Me.GmpBro = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.RngLbl = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GmpLb2 = New System.Windows.Forms.Label()
        Me.GmpOpt = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ColAdj = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.KmlPrp = New System.Windows.Forms.CheckBox()
        Me.KmlAsc = New System.Windows.Forms.RadioButton()
        Me.KmlNod = New System.Windows.Forms.CheckBox()
        Me.KmlZip = New System.Windows.Forms.RadioButton()
        Me.GeoSel = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FilFlo = New System.Windows.Forms.FlowLayoutPanel()
        Me.GeoFno = New System.Windows.Forms.RadioButton()
        Me.GeoFal = New System.Windows.Forms.RadioButton()
        Me.GeoFda = New System.Windows.Forms.RadioButton()
        Me.GeoFpv = New System.Windows.Forms.NumericUpDown()
        Me.GeoFlb = New System.Windows.Forms.Label()
        Me.GeoEdg = New System.Windows.Forms.CheckBox()
        Me.OvrLbl = New System.Windows.Forms.Label()
        Me.GeoOvr = New System.Windows.Forms.ComboBox()
        Me.KmlFr2 = New System.Windows.Forms.GroupBox()
        Me.KmlLo2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.KmlFr3 = New System.Windows.Forms.GroupBox()
        Me.KmlLo3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.KmlFr4 = New System.Windows.Forms.GroupBox()
        Me.KmlLo4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.KmlBwv = New System.Windows.Forms.NumericUpDown()
        Me.KmlBcv = New System.Windows.Forms.TextBox()
        Me.KmlBcp = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HdrTxt.Name = "HdrTxt"
        Me.FilNam.Name = "FilNam"
        Me.LeaBak.Name = "LeaBak"
        Me.LeaBak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Text = "..."
        Me.ZomIni.Name = "ZomIni"
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.HdrLbl.Name = "HdrLbl"
        Me.HdrLbl.Text = "Header"
        Me.HdrLbl.AutoSize = True
        Me.Label7.Name = "Label7"
        Me.Label7.AutoSize = True
        Me.Label8.Name = "Label8"
        Me.Label8.AutoSize = True
        Me.HdrBak.Name = "HdrBak"
        Me.HdrBak.BackColor = System.Drawing.Color.White : Me.HdrBak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle : Me.HdrBak.Size = New System.Drawing.Size(40, 20) : Me.HdrBak.Tag = "SKIP"
        Me.Label10.Name = "Label10"
        Me.Label10.AutoSize = True
        Me.HdrFor.Name = "HdrFor"
        Me.HdrFor.BackColor = System.Drawing.Color.Black : Me.HdrFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle : Me.HdrFor.Size = New System.Drawing.Size(40, 20) : Me.HdrFor.Tag = "SKIP"
        Me.FtrLbl.Name = "FtrLbl"
        Me.FtrLbl.Text = "Footer"
        Me.FtrLbl.AutoSize = True
        Me.FtrFor.Name = "FtrFor"
        Me.FtrFor.BackColor = System.Drawing.Color.Black : Me.FtrFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle : Me.FtrFor.Size = New System.Drawing.Size(40, 20) : Me.FtrFor.Tag = "SKIP"
        Me.FtrBak.Name = "FtrBak"
        Me.FtrBak.BackColor = System.Drawing.Color.White : Me.FtrBak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle : Me.FtrBak.Size = New System.Drawing.Size(40, 20) : Me.FtrBak.Tag = "SKIP"
        Me.FtrTxt.Name = "FtrTxt"
        Me.IndFor.Name = "IndFor"
        Me.IndFor.BackColor = System.Drawing.Color.Black : Me.IndFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle : Me.IndFor.Size = New System.Drawing.Size(40, 20) : Me.IndFor.Tag = "SKIP"
        Me.IndBak.Name = "IndBak"
        Me.IndBak.BackColor = System.Drawing.Color.White : Me.IndBak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle : Me.IndBak.Size = New System.Drawing.Size(40, 20) : Me.IndBak.Tag = "SKIP"
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.Label12.Name = "Label12"
        Me.Label12.AutoSize = True
        Me.IndZom.Name = "IndZom"
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        Me.HdrHgt.Name = "HdrHgt"
        Me.HdrHgt.Minimum = 0 : Me.HdrHgt.Maximum = 400 : Me.HdrHgt.DecimalPlaces = 0 : Me.HdrHgt.Value = 40
        Me.FtrHgt.Name = "FtrHgt"
        Me.FtrHgt.Minimum = 0 : Me.FtrHgt.Maximum = 400 : Me.FtrHgt.DecimalPlaces = 0 : Me.FtrHgt.Value = 20
        Me.IndWid.Name = "IndWid"
        Me.IndWid.Minimum = 0 : Me.IndWid.Maximum = 100 : Me.IndWid.DecimalPlaces = 0 : Me.IndWid.Value = 20
        Me.LeaOvl.Name = "LeaOvl"
        Me.FntSiz.Name = "FntSiz"
        Me.FntNam.Name = "FntNam"
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Text = "Help"
        Me.ShoNow.Name = "ShoNow"
        Me.ShoNow.Text = "Show When Done"
        Me.ShoNow.AutoSize = True
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label15.Name = "Label15"
        Me.Label15.AutoSize = True
        Me.AddTog.Name = "AddTog"
        Me.OvlNam.Name = "OvlNam"
        Me.OvlDes.Name = "OvlDes"
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill : Me.FrmLyo.ColumnCount = 2 : Me.FrmLyo.AutoScroll = True
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Text = "Cancel"
        Me.PrgFor.Name = "PrgFor"
        Me.PrgFor.Text = "Next >"
        Me.PrgBak.Name = "PrgBak"
        Me.PrgBak.Text = "< Back"
        Me.HorLin.Name = "HorLin"
        Me.TabCon.Name = "TabCon"
        Me.TabBeg.Name = "TabBeg"
        Me.TabBeg.Text = "Output"
        Me.ImgPan.Name = "ImgPan"
        Me.ImgPan.AutoSize = True
        Me.BegLyo.Name = "BegLyo"
        Me.BegLyo.Dock = System.Windows.Forms.DockStyle.Fill : Me.BegLyo.ColumnCount = 2 : Me.BegLyo.AutoScroll = True
        Me.OutKml.Name = "OutKml"
        Me.OutKml.Text = "Google Earth KML"
        Me.OutKml.AutoSize = True
        Me.OutGmp.Name = "OutGmp"
        Me.OutGmp.Text = "Google Maps Web Page"
        Me.OutGmp.AutoSize = True
        Me.OutLea.Name = "OutLea"
        Me.OutLea.Text = "Leaflet Web Page"
        Me.OutLea.AutoSize = True
        Me.TabLea.Name = "TabLea"
        Me.TabLea.Text = "Map"
        Me.LeaLyo.Name = "LeaLyo"
        Me.LeaLyo.Dock = System.Windows.Forms.DockStyle.Fill : Me.LeaLyo.ColumnCount = 2 : Me.LeaLyo.AutoScroll = True
        Me.Label16.Name = "Label16"
        Me.Label16.AutoSize = True
        Me.TabHtm.Name = "TabHtm"
        Me.TabHtm.Text = "Page"
        Me.Label17.Name = "Label17"
        Me.Label17.AutoSize = True
        Me.TabKml.Name = "TabKml"
        Me.TabKml.Text = "KML"
        Me.TabFin.Name = "TabFin"
        Me.TabFin.Text = "Finish"
        Me.TabGeo.Name = "TabGeo"
        Me.TabGeo.Text = "Objects"
        Me.GeoLyo.Name = "GeoLyo"
        Me.GeoLyo.Dock = System.Windows.Forms.DockStyle.Fill : Me.GeoLyo.ColumnCount = 2 : Me.GeoLyo.AutoScroll = True
        Me.GeoLay.Name = "GeoLay"
        Me.LayBar.Name = "LayBar"
        Me.LayAll.Name = "LayAll"
        Me.LayAll.Text = "All"
        Me.LayNon.Name = "LayNon"
        Me.LayNon.Text = "None"
        Me.HtmLyo.Name = "HtmLyo"
        Me.HtmLyo.Dock = System.Windows.Forms.DockStyle.Fill : Me.HtmLyo.ColumnCount = 2 : Me.HtmLyo.AutoScroll = True
        Me.KmlFr1.Name = "KmlFr1"
        Me.KmlFr1.Text = "Images"
        Me.HypLo1.Name = "HypLo1"
        Me.HypLo1.Dock = System.Windows.Forms.DockStyle.Fill : Me.HypLo1.ColumnCount = 2 : Me.HypLo1.AutoScroll = True
        Me.KmlHlb.Name = "KmlHlb"
        Me.KmlHlb.Text = "Height"
        Me.KmlHlb.AutoSize = True
        Me.KmlHgt.Name = "KmlHgt"
        Me.KmlWlb.Name = "KmlWlb"
        Me.KmlWlb.Text = "Width"
        Me.KmlWlb.AutoSize = True
        Me.KmlWid.Name = "KmlWid"
        Me.KmlEmb.Name = "KmlEmb"
        Me.KmlEmb.Text = "Embed Images"
        Me.KmlEmb.AutoSize = True
        Me.KmlLnk.Name = "KmlLnk"
        Me.KmlLnk.Text = "Link Images"
        Me.KmlLnk.AutoSize = True
        Me.KmlFrm.Name = "KmlFrm"
        Me.KmlFrm.Text = "Blocks"
        Me.KmlGrd.Name = "KmlGrd"
        Me.BlkNam.Name = "BlkNam"
        Me.ImgFil.Name = "ImgFil"
        Me.ImgScl.Name = "ImgScl"
        Me.ImgCol.Name = "ImgCol"
        Me.BlkBar.Name = "BlkBar"
        Me.KmlOpn.Name = "KmlOpn"
        Me.KmlSav.Name = "KmlSav"
        Me.SepOne.Name = "SepOne"
        Me.KmlBlk.Name = "KmlBlk"
        Me.KmlImg.Name = "KmlImg"
        Me.SepTwo.Name = "SepTwo"
        Me.KmlBro.Name = "KmlBro"
        Me.KmlTbl.Name = "KmlTbl"
        Me.KmlExl.Name = "KmlExl"
        Me.KmlWrd.Name = "KmlWrd"
        Me.KmlLyo.Name = "KmlLyo"
        Me.KmlLyo.Dock = System.Windows.Forms.DockStyle.Fill : Me.KmlLyo.ColumnCount = 2 : Me.KmlLyo.AutoScroll = True
        Me.FinLyo.Name = "FinLyo"
        Me.FinLyo.Dock = System.Windows.Forms.DockStyle.Fill : Me.FinLyo.ColumnCount = 2 : Me.FinLyo.AutoScroll = True
        Me.BegPan.Name = "BegPan"
        Me.BegPan.AutoSize = True
        Me.BegLbl.Name = "BegLbl"
        Me.BegLbl.Text = "Publishes the drawing as a web map page or KML file."
        Me.BegLbl.AutoSize = True
        Me.GeoPan.Name = "GeoPan"
        Me.GeoPan.AutoSize = True
        Me.GeoLbl.Name = "GeoLbl"
        Me.GeoLbl.Text = "Objects and layers to publish."
        Me.GeoLbl.AutoSize = True
        Me.GeoUsd.Name = "GeoUsd"
        Me.GeoUsd.Text = "Drawing Objects"
        Me.GeoUsd.AutoSize = True
        Me.GeoUsl.Name = "GeoUsl"
        Me.GeoUsl.Text = "Selected Objects"
        Me.GeoUsl.AutoSize = True
        Me.LeaPan.Name = "LeaPan"
        Me.LeaPan.AutoSize = True
        Me.LeaLbl.Name = "LeaLbl"
        Me.LeaLbl.Text = "Background and zoom."
        Me.LeaLbl.AutoSize = True
        Me.Panel1.Name = "Panel1"
        Me.Panel1.AutoSize = True
        Me.Label9.Name = "Label9"
        Me.Label9.AutoSize = True
        Me.KmlPan.Name = "KmlPan"
        Me.KmlPan.AutoSize = True
        Me.KmlLbl.Name = "KmlLbl"
        Me.KmlLbl.Text = "KML settings."
        Me.KmlLbl.AutoSize = True
        Me.FinPan.Name = "FinPan"
        Me.FinPan.AutoSize = True
        Me.FinLbl.Name = "FinLbl"
        Me.FinLbl.Text = "Ready to publish."
        Me.FinLbl.AutoSize = True
        Me.Label11.Name = "Label11"
        Me.Label11.AutoSize = True
        Me.Label13.Name = "Label13"
        Me.Label13.AutoSize = True
        Me.GmpLb1.Name = "GmpLb1"
        Me.GmpLb1.Text = "Key"
        Me.GmpLb1.AutoSize = True
        Me.GmpKey.Name = "GmpKey"
        Me.GmpBro.Name = "GmpBro"
        Me.GmpBro.Text = "..."
        Me.Label14.Name = "Label14"
        Me.Label14.AutoSize = True
        Me.Label20.Name = "Label20"
        Me.Label20.AutoSize = True
        Me.Label21.Name = "Label21"
        Me.Label21.AutoSize = True
        Me.Label22.Name = "Label22"
        Me.Label22.AutoSize = True
        Me.Label26.Name = "Label26"
        Me.Label26.AutoSize = True
        Me.Label27.Name = "Label27"
        Me.Label27.AutoSize = True
        Me.RngLbl.Name = "RngLbl"
        Me.RngLbl.AutoSize = True
        Me.Label28.Name = "Label28"
        Me.Label28.AutoSize = True
        Me.GmpLb2.Name = "GmpLb2"
        Me.GmpLb2.Text = "Map Type"
        Me.GmpLb2.AutoSize = True
        Me.GmpOpt.Name = "GmpOpt"
        Me.GmpOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Label29.Name = "Label29"
        Me.Label29.AutoSize = True
        Me.ColAdj.Name = "ColAdj"
        Me.ColAdj.Minimum = 0 : Me.ColAdj.Maximum = 2 : Me.ColAdj.DecimalPlaces = 2 : Me.ColAdj.Value = 1
        Me.ColAdj.Increment = 0.05D
        Me.Label32.Name = "Label32"
        Me.Label32.AutoSize = True
        Me.KmlPrp.Name = "KmlPrp"
        Me.KmlPrp.Text = "Properties"
        Me.KmlPrp.AutoSize = True
        Me.KmlAsc.Name = "KmlAsc"
        Me.KmlAsc.Text = "KML"
        Me.KmlAsc.AutoSize = True
        Me.KmlNod.Name = "KmlNod"
        Me.KmlNod.Text = "No Duplicates"
        Me.KmlNod.AutoSize = True
        Me.KmlZip.Name = "KmlZip"
        Me.KmlZip.Text = "KMZ"
        Me.KmlZip.AutoSize = True
        Me.GeoSel.Name = "GeoSel"
        Me.GeoSel.Text = "Select"
        Me.Label23.Name = "Label23"
        Me.Label23.AutoSize = True
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.FilFlo.Name = "FilFlo"
        Me.GeoFno.Name = "GeoFno"
        Me.GeoFno.Text = "No Fill"
        Me.GeoFno.AutoSize = True
        Me.GeoFal.Name = "GeoFal"
        Me.GeoFal.Text = "Fill Black"
        Me.GeoFal.AutoSize = True
        Me.GeoFda.Name = "GeoFda"
        Me.GeoFda.Text = "Fill Drawing Colour"
        Me.GeoFda.AutoSize = True
        Me.GeoFpv.Name = "GeoFpv"
        Me.GeoFpv.Minimum = 0 : Me.GeoFpv.Maximum = 100 : Me.GeoFpv.DecimalPlaces = 0 : Me.GeoFpv.Value = 50
        Me.GeoFlb.Name = "GeoFlb"
        Me.GeoFlb.Text = "Fill %"
        Me.GeoFlb.AutoSize = True
        Me.GeoEdg.Name = "GeoEdg"
        Me.GeoEdg.Text = "Outline"
        Me.GeoEdg.AutoSize = True
        Me.OvrLbl.Name = "OvrLbl"
        Me.OvrLbl.Text = "Override"
        Me.OvrLbl.AutoSize = True
        Me.GeoOvr.Name = "GeoOvr"
        Me.GeoOvr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KmlFr2.Name = "KmlFr2"
        Me.KmlLo2.Name = "KmlLo2"
        Me.KmlLo2.Dock = System.Windows.Forms.DockStyle.Fill : Me.KmlLo2.ColumnCount = 2 : Me.KmlLo2.AutoScroll = True
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.KmlFr3.Name = "KmlFr3"
        Me.KmlLo3.Name = "KmlLo3"
        Me.KmlLo3.Dock = System.Windows.Forms.DockStyle.Fill : Me.KmlLo3.ColumnCount = 2 : Me.KmlLo3.AutoScroll = True
        Me.Label18.Name = "Label18"
        Me.Label18.AutoSize = True
        Me.KmlFr4.Name = "KmlFr4"
        Me.KmlFr4.Text = "Border"
        Me.KmlLo4.Name = "KmlLo4"
        Me.KmlLo4.Dock = System.Windows.Forms.DockStyle.Fill : Me.KmlLo4.ColumnCount = 2 : Me.KmlLo4.AutoScroll = True
        Me.Label19.Name = "Label19"
        Me.Label19.AutoSize = True
        Me.Label24.Name = "Label24"
        Me.Label24.AutoSize = True
        Me.KmlBwv.Name = "KmlBwv"
        Me.KmlBwv.Minimum = 0 : Me.KmlBwv.Maximum = 100 : Me.KmlBwv.DecimalPlaces = 0 : Me.KmlBwv.Value = 1
        Me.KmlBcv.Name = "KmlBcv"
        Me.KmlBcp.Name = "KmlBcp"
        Me.KmlBcp.Text = "..."
        Me.Label25.Name = "Label25"
        Me.Label25.AutoSize = True
        Me.LayBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LayAll, Me.LayNon})
        Me.BlkBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KmlOpn, Me.KmlSav, Me.SepOne, Me.KmlBlk, Me.KmlImg, Me.SepTwo, Me.KmlBro, Me.KmlTbl, Me.KmlExl, Me.KmlWrd})
        Me.LeaOvl.AllowUserToAddRows = False : Me.LeaOvl.Size = New System.Drawing.Size(360, 120)
        Me.LeaOvl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AddTog, Me.OvlNam, Me.OvlDes})
        Me.AddTog.HeaderText = "*"
        Me.OvlNam.HeaderText = "Overlay"
        Me.OvlDes.HeaderText = "Description"
        Me.KmlGrd.AllowUserToAddRows = True : Me.KmlGrd.Size = New System.Drawing.Size(360, 120)
        Me.KmlGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BlkNam, Me.ImgFil, Me.ImgScl, Me.ImgCol})
        Me.BlkNam.HeaderText = "Block"
        Me.ImgFil.HeaderText = "Image"
        Me.ImgScl.HeaderText = "Scale"
        Me.ImgCol.HeaderText = "Colour"
        Me.BegPan.Controls.Add(Me.BegLbl)
        Me.GeoPan.Controls.Add(Me.GeoLbl)
        Me.LeaPan.Controls.Add(Me.LeaLbl)
        Me.KmlPan.Controls.Add(Me.KmlLbl)
        Me.FinPan.Controls.Add(Me.FinLbl)
        Me.KmlFr1.Controls.Add(Me.HypLo1)
        Me.KmlFr1.AutoSize = True
        Me.HypLo1.Controls.Add(Me.KmlHlb)
        Me.HypLo1.Controls.Add(Me.KmlHgt)
        Me.HypLo1.Controls.Add(Me.KmlWlb)
        Me.HypLo1.Controls.Add(Me.KmlWid)
        Me.HypLo1.Controls.Add(Me.KmlEmb)
        Me.HypLo1.Controls.Add(Me.KmlLnk)
        Me.KmlFrm.Controls.Add(Me.KmlGrd)
        Me.KmlFrm.Controls.Add(Me.BlkBar)
        Me.KmlFrm.AutoSize = True
        Me.KmlFr4.Controls.Add(Me.KmlLo4)
        Me.KmlFr4.AutoSize = True
        Me.KmlLo4.Controls.Add(Me.KmlBwv)
        Me.KmlLo4.Controls.Add(Me.KmlBcv)
        Me.KmlLo4.Controls.Add(Me.KmlBcp)
        Me.BegLyo.Controls.Add(Me.BegPan)
        Me.BegLyo.Controls.Add(Me.OutLea)
        Me.BegLyo.Controls.Add(Me.OutGmp)
        Me.BegLyo.Controls.Add(Me.OutKml)
        Me.BegLyo.Controls.Add(Me.FilNam)
        Me.BegLyo.Controls.Add(Me.FilSel)
        Me.TabBeg.Controls.Add(Me.BegLyo)
        Me.TabCon.TabPages.Add(Me.TabBeg)
        Me.GeoLyo.Controls.Add(Me.GeoPan)
        ' The object source and the fill are two radio groups, each in its own panel.
        Me.FilFlo.AutoSize = True
        Me.FilFlo.Controls.Add(Me.GeoUsd)
        Me.FilFlo.Controls.Add(Me.GeoUsl)
        Me.GeoLyo.Controls.Add(Me.FilFlo)
        Me.GeoLyo.Controls.Add(Me.GeoSel)
        Me.GeoLyo.Controls.Add(Me.GeoLay)
        Me.GeoLyo.Controls.Add(Me.LayBar)
        Me.Panel1.Controls.Add(Me.GeoFno) : Me.GeoFno.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Controls.Add(Me.GeoFal) : Me.GeoFal.Location = New System.Drawing.Point(0, 22)
        Me.Panel1.Controls.Add(Me.GeoFda) : Me.GeoFda.Location = New System.Drawing.Point(0, 44)
        Me.GeoLyo.Controls.Add(Me.Panel1)
        Me.GeoLyo.Controls.Add(Me.GeoFlb)
        Me.GeoLyo.Controls.Add(Me.GeoFpv)
        Me.GeoLyo.Controls.Add(Me.GeoEdg)
        Me.GeoLyo.Controls.Add(Me.OvrLbl)
        Me.GeoLyo.Controls.Add(Me.GeoOvr)
        Me.GeoLyo.Controls.Add(Me.ColAdj)
        Me.TabGeo.Controls.Add(Me.GeoLyo)
        Me.TabCon.TabPages.Add(Me.TabGeo)
        Me.LeaLyo.Controls.Add(Me.LeaPan)
        Me.LeaLyo.Controls.Add(Me.LeaBak)
        Me.LeaLyo.Controls.Add(Me.LeaOvl)
        Me.LeaLyo.Controls.Add(Me.ZomIni)
        Me.LeaLyo.Controls.Add(Me.IndZom)
        Me.LeaLyo.Controls.Add(Me.RngLbl)
        Me.LeaLyo.Controls.Add(Me.GmpLb1)
        Me.LeaLyo.Controls.Add(Me.GmpKey)
        Me.LeaLyo.Controls.Add(Me.GmpBro)
        Me.LeaLyo.Controls.Add(Me.GmpLb2)
        Me.LeaLyo.Controls.Add(Me.GmpOpt)
        Me.TabLea.Controls.Add(Me.LeaLyo)
        Me.TabCon.TabPages.Add(Me.TabLea)
        Me.HtmLyo.Controls.Add(Me.HdrLbl)
        Me.HtmLyo.Controls.Add(Me.HdrTxt)
        Me.HtmLyo.Controls.Add(Me.HdrHgt)
        Me.HtmLyo.Controls.Add(Me.HdrBak)
        Me.HtmLyo.Controls.Add(Me.HdrFor)
        Me.HtmLyo.Controls.Add(Me.FtrLbl)
        Me.HtmLyo.Controls.Add(Me.FtrTxt)
        Me.HtmLyo.Controls.Add(Me.FtrHgt)
        Me.HtmLyo.Controls.Add(Me.FtrBak)
        Me.HtmLyo.Controls.Add(Me.FtrFor)
        Me.HtmLyo.Controls.Add(Me.IndWid)
        Me.HtmLyo.Controls.Add(Me.IndBak)
        Me.HtmLyo.Controls.Add(Me.IndFor)
        Me.HtmLyo.Controls.Add(Me.FntNam)
        Me.HtmLyo.Controls.Add(Me.FntSiz)
        Me.TabHtm.Controls.Add(Me.HtmLyo)
        Me.TabCon.TabPages.Add(Me.TabHtm)
        Me.KmlLyo.Controls.Add(Me.KmlPan)
        Me.KmlLyo.Controls.Add(Me.KmlFr1)
        Me.KmlLyo.Controls.Add(Me.KmlFrm)
        Me.KmlLyo.Controls.Add(Me.KmlFr4)
        Me.KmlLyo.Controls.Add(Me.KmlPrp)
        Me.KmlLyo.Controls.Add(Me.KmlNod)
        Me.KmlLyo.Controls.Add(Me.KmlAsc)
        Me.KmlLyo.Controls.Add(Me.KmlZip)
        Me.TabKml.Controls.Add(Me.KmlLyo)
        Me.TabCon.TabPages.Add(Me.TabKml)
        Me.FinLyo.Controls.Add(Me.FinPan)
        Me.FinLyo.Controls.Add(Me.ShoNow)
        Me.TabFin.Controls.Add(Me.FinLyo)
        Me.TabCon.TabPages.Add(Me.TabFin)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GeoLay.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended : Me.GeoLay.Size = New System.Drawing.Size(240, 120)
        Me.FrmLyo.ColumnCount = 4 : Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Controls.Add(Me.TabCon, 0, 0) : Me.FrmLyo.SetColumnSpan(Me.TabCon, 4)
        Me.FrmLyo.Controls.Add(Me.PrgBak, 0, 1) : Me.FrmLyo.Controls.Add(Me.PrgFor, 1, 1) : Me.FrmLyo.Controls.Add(Me.Cancel, 2, 1) : Me.FrmLyo.Controls.Add(Me.ShoHlp, 3, 1)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(480, 520)
        Me.Controls.Add(Me.FrmLyo)
        Me.Name = "MapPublish"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Map Publish"
    End Sub

End Class
