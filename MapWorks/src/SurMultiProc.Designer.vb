<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SurMultiProc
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
		Accept = New Button()
		Cancel = New Button()
		SurFrm = New GroupBox()
		TinLyo = New TableLayoutPanel()
		SurBar = New ToolStrip()
		SurSel = New ToolStripButton()
		SelAll = New ToolStripButton()
		SelNon = New ToolStripButton()
		TinPan = New Panel()
		SurLst = New ListBox()
		SurTyp = New Label()
		ShoHlp = New Button()
		FrmLyo = New TableLayoutPanel()
		BtnLyo = New TableLayoutPanel()
		OutFrm = New GroupBox()
		OutLyo = New TableLayoutPanel()
		OutGrd = New RadioButton()
		GrdLab = New Label()
		GrdSiz = New TextBox()
		Label3 = New Label()
		NewNam = New TextBox()
		Label4 = New Label()
		FacOpt = New ComboBox()
		OutTin = New RadioButton()
		FacVal = New TextBox()
		SurFrm.SuspendLayout()
		TinLyo.SuspendLayout()
		SurBar.SuspendLayout()
		TinPan.SuspendLayout()
		FrmLyo.SuspendLayout()
		BtnLyo.SuspendLayout()
		OutFrm.SuspendLayout()
		OutLyo.SuspendLayout()
		SuspendLayout()
		' 
		' Accept
		' 
		Accept.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		Accept.AutoSize = True
		Accept.Location = New Point(3, 1)
		Accept.Margin = New Padding(3, 0, 3, 0)
		Accept.Name = "Accept"
		Accept.Size = New Size(62, 27)
		Accept.Text = "OK"
		' 
		' Cancel
		' 
		Cancel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		Cancel.AutoSize = True
		Cancel.DialogResult = DialogResult.Cancel
		Cancel.Location = New Point(71, 1)
		Cancel.Margin = New Padding(3, 0, 3, 0)
		Cancel.Name = "Cancel"
		Cancel.Size = New Size(62, 27)
		Cancel.Text = "Cancel"
		' 
		' SurFrm
		' 
		SurFrm.AutoSize = True
		SurFrm.Controls.Add(TinLyo)
		SurFrm.Dock = DockStyle.Fill
		SurFrm.Location = New Point(3, 3)
		SurFrm.Name = "SurFrm"
		SurFrm.Padding = New Padding(3, 3, 3, 6)
		SurFrm.Size = New Size(297, 234)
		SurFrm.Text = "Surfaces"
		' 
		' TinLyo
		' 
		TinLyo.AutoSize = True
		TinLyo.ColumnCount = 2
		TinLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
		TinLyo.ColumnStyles.Add(New ColumnStyle())
		TinLyo.Controls.Add(SurBar, 1, 0)
		TinLyo.Controls.Add(TinPan, 0, 0)
		TinLyo.Controls.Add(SurTyp, 0, 1)
		TinLyo.Dock = DockStyle.Fill
		TinLyo.Location = New Point(3, 16)
		TinLyo.Name = "TinLyo"
		TinLyo.RowCount = 2
		TinLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
		TinLyo.RowStyles.Add(New RowStyle())
		TinLyo.Size = New Size(291, 212)
		' 
		' SurBar
		' 
		SurBar.GripStyle = ToolStripGripStyle.Hidden
		SurBar.Items.AddRange(New ToolStripItem() {SurSel, SelAll, SelNon})
		SurBar.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
		SurBar.Location = New Point(267, 0)
		SurBar.Name = "SurBar"
		SurBar.RenderMode = ToolStripRenderMode.System
		SurBar.Size = New Size(24, 71)
		' 
		' SurSel
		' 
		SurSel.DisplayStyle = ToolStripItemDisplayStyle.Image
		SurSel.Image = My.Resources.Resources.PICKOBJ_DK
		SurSel.ImageTransparentColor = Color.Transparent
		SurSel.Name = "SurSel"
		SurSel.Size = New Size(22, 20)
		SurSel.Tag = "PICKOBJ"
		SurSel.Text = "Select in Drawing"
		' 
		' SelAll
		' 
		SelAll.DisplayStyle = ToolStripItemDisplayStyle.Image
		SelAll.Image = My.Resources.Resources.CHECK1_DK
		SelAll.ImageTransparentColor = Color.Transparent
		SelAll.Name = "SelAll"
		SelAll.Size = New Size(22, 20)
		SelAll.Tag = "CHECK1"
		SelAll.Text = "Select All"
		' 
		' SelNon
		' 
		SelNon.DisplayStyle = ToolStripItemDisplayStyle.Image
		SelNon.Image = My.Resources.Resources.CHECK0_DK
		SelNon.ImageTransparentColor = Color.Transparent
		SelNon.Name = "SelNon"
		SelNon.Size = New Size(22, 20)
		SelNon.Tag = "CHECK0"
		SelNon.Text = "Clear All"
		' 
		' TinPan
		' 
		TinPan.BackColor = Color.White
		TinPan.BorderStyle = BorderStyle.Fixed3D
		TinPan.Controls.Add(SurLst)
		TinPan.Dock = DockStyle.Fill
		TinPan.Location = New Point(3, 3)
		TinPan.Name = "TinPan"
		TinPan.Size = New Size(261, 191)
		' 
		' SurLst
		' 
		SurLst.BorderStyle = BorderStyle.None
		SurLst.Dock = DockStyle.Fill
		SurLst.FormattingEnabled = True
		SurLst.Location = New Point(0, 0)
		SurLst.Name = "SurLst"
		SurLst.SelectionMode = SelectionMode.MultiExtended
		SurLst.Size = New Size(257, 187)
		SurLst.Sorted = True
		' 
		' SurTyp
		' 
		SurTyp.BorderStyle = BorderStyle.Fixed3D
		SurTyp.Location = New Point(3, 197)
		SurTyp.Name = "SurTyp"
		SurTyp.Size = New Size(18, 15)
		SurTyp.Text = "..."
		SurTyp.TextAlign = ContentAlignment.MiddleLeft
		' 
		' ShoHlp
		' 
		ShoHlp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		ShoHlp.AutoSize = True
		ShoHlp.Location = New Point(139, 1)
		ShoHlp.Margin = New Padding(3, 0, 3, 0)
		ShoHlp.Name = "ShoHlp"
		ShoHlp.Size = New Size(62, 27)
		ShoHlp.Text = "Help ..."
		' 
		' FrmLyo
		' 
		FrmLyo.AutoSize = True
		FrmLyo.ColumnCount = 1
		FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
		FrmLyo.Controls.Add(SurFrm, 0, 0)
		FrmLyo.Controls.Add(BtnLyo, 0, 2)
		FrmLyo.Controls.Add(OutFrm, 0, 1)
		FrmLyo.Dock = DockStyle.Fill
		FrmLyo.Location = New Point(3, 3)
		FrmLyo.Name = "FrmLyo"
		FrmLyo.RowCount = 3
		FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
		FrmLyo.RowStyles.Add(New RowStyle())
		FrmLyo.RowStyles.Add(New RowStyle())
		FrmLyo.Size = New Size(303, 415)
		' 
		' BtnLyo
		' 
		BtnLyo.Anchor = AnchorStyles.None
		BtnLyo.ColumnCount = 3
		FrmLyo.SetColumnSpan(BtnLyo, 2)
		BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
		BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
		BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333359F))
		BtnLyo.Controls.Add(Accept, 0, 0)
		BtnLyo.Controls.Add(ShoHlp, 2, 0)
		BtnLyo.Controls.Add(Cancel, 1, 0)
		BtnLyo.Location = New Point(49, 382)
		BtnLyo.Name = "BtnLyo"
		BtnLyo.RowCount = 1
		BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
		BtnLyo.Size = New Size(204, 30)
		' 
		' OutFrm
		' 
		OutFrm.AutoSize = True
		OutFrm.Controls.Add(OutLyo)
		OutFrm.Dock = DockStyle.Fill
		OutFrm.Location = New Point(3, 243)
		OutFrm.Name = "OutFrm"
		OutFrm.Size = New Size(297, 133)
		OutFrm.Text = "Output"
		' 
		' OutLyo
		' 
		OutLyo.AutoSize = True
		OutLyo.ColumnCount = 4
		OutLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 18F))
		OutLyo.ColumnStyles.Add(New ColumnStyle())
		OutLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
		OutLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 66F))
		OutLyo.Controls.Add(OutGrd, 0, 2)
		OutLyo.Controls.Add(GrdLab, 1, 3)
		OutLyo.Controls.Add(GrdSiz, 2, 3)
		OutLyo.Controls.Add(Label3, 1, 1)
		OutLyo.Controls.Add(NewNam, 2, 1)
		OutLyo.Controls.Add(Label4, 1, 0)
		OutLyo.Controls.Add(FacOpt, 2, 0)
		OutLyo.Controls.Add(OutTin, 0, 4)
		OutLyo.Controls.Add(FacVal, 3, 0)
		OutLyo.Dock = DockStyle.Fill
		OutLyo.Location = New Point(3, 16)
		OutLyo.Name = "OutLyo"
		OutLyo.RowCount = 6
		OutLyo.RowStyles.Add(New RowStyle())
		OutLyo.RowStyles.Add(New RowStyle())
		OutLyo.RowStyles.Add(New RowStyle())
		OutLyo.RowStyles.Add(New RowStyle())
		OutLyo.RowStyles.Add(New RowStyle())
		OutLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
		OutLyo.Size = New Size(291, 114)
		' 
		' OutGrd
		' 
		OutGrd.AutoSize = True
		OutLyo.SetColumnSpan(OutGrd, 2)
		OutGrd.Location = New Point(2, 50)
		OutGrd.Margin = New Padding(2)
		OutGrd.Name = "OutGrd"
		OutGrd.Size = New Size(84, 17)
		OutGrd.Text = "Grid Surface"
		' 
		' GrdLab
		' 
		GrdLab.Anchor = AnchorStyles.Right
		GrdLab.AutoSize = True
		GrdLab.Location = New Point(38, 74)
		GrdLab.Margin = New Padding(0, 2, 0, 2)
		GrdLab.Name = "GrdLab"
		GrdLab.Size = New Size(50, 13)
		GrdLab.Text = "Cell Size:"
		' 
		' GrdSiz
		' 
		GrdSiz.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		GrdSiz.Location = New Point(88, 71)
		GrdSiz.Margin = New Padding(0, 2, 0, 2)
		GrdSiz.Name = "GrdSiz"
		GrdSiz.Size = New Size(137, 20)
		' 
		' Label3
		' 
		Label3.Anchor = AnchorStyles.Right
		Label3.AutoSize = True
		Label3.Location = New Point(25, 29)
		Label3.Margin = New Padding(0, 2, 0, 2)
		Label3.Name = "Label3"
		Label3.Size = New Size(63, 13)
		Label3.Text = "New Name:"
		' 
		' NewNam
		' 
		NewNam.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		NewNam.Location = New Point(88, 26)
		NewNam.Margin = New Padding(0, 2, 0, 2)
		NewNam.Name = "NewNam"
		NewNam.Size = New Size(137, 20)
		' 
		' Label4
		' 
		Label4.Anchor = AnchorStyles.Right
		Label4.AutoSize = True
		Label4.Location = New Point(30, 5)
		Label4.Margin = New Padding(0, 2, 0, 2)
		Label4.Name = "Label4"
		Label4.Size = New Size(58, 13)
		Label4.Text = "Parameter:"
		' 
		' FacOpt
		' 
		FacOpt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		FacOpt.DropDownStyle = ComboBoxStyle.DropDownList
		FacOpt.FormattingEnabled = True
		FacOpt.Items.AddRange(New Object() {"Average", "Minimum", "Maximum", "Median", "Total"})
		FacOpt.Location = New Point(88, 2)
		FacOpt.Margin = New Padding(0, 2, 0, 2)
		FacOpt.Name = "FacOpt"
		FacOpt.Size = New Size(137, 21)
		' 
		' OutTin
		' 
		OutTin.AutoSize = True
		OutLyo.SetColumnSpan(OutTin, 2)
		OutTin.Location = New Point(2, 95)
		OutTin.Margin = New Padding(2)
		OutTin.Name = "OutTin"
		OutTin.Size = New Size(83, 17)
		OutTin.Text = "TIN Surface"
		' 
		' FacVal
		' 
		FacVal.Anchor = AnchorStyles.Left Or AnchorStyles.Right
		FacVal.Location = New Point(227, 2)
		FacVal.Margin = New Padding(2)
		FacVal.Name = "FacVal"
		FacVal.Size = New Size(62, 20)
		' 
		' SurMultiProc
		' 
		AcceptButton = Accept
		AutoSize = True
		CancelButton = Cancel
		ClientSize = New Size(309, 421)
		Controls.Add(FrmLyo)
		MaximizeBox = False
		MinimizeBox = False
		MinimumSize = New Size(325, 460)
		Name = "SurMultiProc"
		Padding = New Padding(3)
		ShowIcon = False
		ShowInTaskbar = False
		StartPosition = FormStartPosition.CenterParent
		Text = "Surface Multi Processor"
		SurFrm.ResumeLayout(False)
		SurFrm.PerformLayout()
		TinLyo.ResumeLayout(False)
		TinLyo.PerformLayout()
		SurBar.ResumeLayout(False)
		SurBar.PerformLayout()
		TinPan.ResumeLayout(False)
		FrmLyo.ResumeLayout(False)
		FrmLyo.PerformLayout()
		BtnLyo.ResumeLayout(False)
		BtnLyo.PerformLayout()
		OutFrm.ResumeLayout(False)
		OutFrm.PerformLayout()
		OutLyo.ResumeLayout(False)
		OutLyo.PerformLayout()
		ResumeLayout(False)
		PerformLayout()
	End Sub
	Public WithEvents Accept As Windows.Forms.Button
	Public WithEvents Cancel As Windows.Forms.Button
	Public WithEvents SurFrm As Windows.Forms.GroupBox
	Public WithEvents ShoHlp As Windows.Forms.Button
	Friend WithEvents TinLyo As Windows.Forms.TableLayoutPanel
	Friend WithEvents FrmLyo As Windows.Forms.TableLayoutPanel
	Friend WithEvents BtnLyo As Windows.Forms.TableLayoutPanel
	Friend WithEvents TinPan As Windows.Forms.Panel
	Friend WithEvents SurLst As Windows.Forms.ListBox
	Friend WithEvents SurBar As Windows.Forms.ToolStrip
	Friend WithEvents SurSel As Windows.Forms.ToolStripButton
	Friend WithEvents SelAll As Windows.Forms.ToolStripButton
	Friend WithEvents SelNon As Windows.Forms.ToolStripButton
	Friend WithEvents SurTyp As Windows.Forms.Label
	Friend WithEvents OutFrm As Windows.Forms.GroupBox
	Friend WithEvents OutLyo As Windows.Forms.TableLayoutPanel
	Friend WithEvents OutGrd As Windows.Forms.RadioButton
	Friend WithEvents GrdLab As Windows.Forms.Label
	Friend WithEvents GrdSiz As Windows.Forms.TextBox
	Friend WithEvents Label3 As Windows.Forms.Label
	Friend WithEvents NewNam As Windows.Forms.TextBox
	Friend WithEvents Label4 As Windows.Forms.Label
	Friend WithEvents FacOpt As Windows.Forms.ComboBox
	Friend WithEvents OutTin As Windows.Forms.RadioButton
	Friend WithEvents FacVal As Windows.Forms.TextBox
End Class
