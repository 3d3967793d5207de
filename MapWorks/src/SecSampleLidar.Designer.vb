<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecSampleLidar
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
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OrdCha = New System.Windows.Forms.RadioButton()
        Me.DrwLst = New System.Windows.Forms.ComboBox()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.SerLab = New System.Windows.Forms.Label()
        Me.AliLbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.FilNam = New System.Windows.Forms.TextBox()
        Me.SerLst = New System.Windows.Forms.ComboBox()
        Me.OfsLbl = New System.Windows.Forms.Label()
        Me.OfsTol = New System.Windows.Forms.TextBox()
        Me.LayLbl = New System.Windows.Forms.Label()
        Me.DrwLay = New System.Windows.Forms.ComboBox()
        Me.ClsLbl = New System.Windows.Forms.Label()
        Me.ClsStr = New System.Windows.Forms.TextBox()
        Me.DrwLbl = New System.Windows.Forms.Label()
        Me.SerPik = New System.Windows.Forms.Button()
        Me.OrdLbl = New System.Windows.Forms.Label()
        Me.OrdOfs = New System.Windows.Forms.RadioButton()
        Me.BrkGap = New System.Windows.Forms.CheckBox()
        Me.SnpLin = New System.Windows.Forms.CheckBox()
        Me.DrpEnd = New System.Windows.Forms.CheckBox()
        Me.GapLbl = New System.Windows.Forms.Label()
        Me.GapDis = New System.Windows.Forms.TextBox()
        Me.CenTol = New System.Windows.Forms.TextBox()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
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
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(353, 361)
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
        Me.BtnLyo.Location = New System.Drawing.Point(44, 325)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(264, 33)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(82, 27)
        Me.Accept.Text = "OK"
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(347, 316)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 5
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.OrdCha, 3, 6)
        Me.PrmLyo.Controls.Add(Me.DrwLst, 1, 3)
        Me.PrmLyo.Controls.Add(Me.AliLst, 1, 1)
        Me.PrmLyo.Controls.Add(Me.SerLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.AliLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.FilSel, 4, 0)
        Me.PrmLyo.Controls.Add(Me.AliPik, 4, 1)
        Me.PrmLyo.Controls.Add(Me.FilNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.SerLst, 1, 2)
        Me.PrmLyo.Controls.Add(Me.OfsLbl, 0, 5)
        Me.PrmLyo.Controls.Add(Me.OfsTol, 1, 5)
        Me.PrmLyo.Controls.Add(Me.LayLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.DrwLay, 1, 4)
        Me.PrmLyo.Controls.Add(Me.ClsLbl, 2, 5)
        Me.PrmLyo.Controls.Add(Me.ClsStr, 3, 5)
        Me.PrmLyo.Controls.Add(Me.DrwLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.SerPik, 4, 2)
        Me.PrmLyo.Controls.Add(Me.OrdLbl, 0, 6)
        Me.PrmLyo.Controls.Add(Me.OrdOfs, 1, 6)
        Me.PrmLyo.Controls.Add(Me.BrkGap, 1, 7)
        Me.PrmLyo.Controls.Add(Me.DrpEnd, 1, 9)
        Me.PrmLyo.Controls.Add(Me.GapLbl, 2, 8)
        Me.PrmLyo.Controls.Add(Me.GapDis, 3, 8)
        Me.PrmLyo.Controls.Add(Me.SnpLin, 1, 10)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 11
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(341, 297)
        '
        'OrdCha
        '
        Me.OrdCha.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.OrdCha, 2)
        Me.OrdCha.Location = New System.Drawing.Point(226, 190)
        Me.OrdCha.Name = "OrdCha"
        Me.OrdCha.Size = New System.Drawing.Size(75, 17)
        Me.OrdCha.Text = "Chain Link"
        '
        'DrwLst
        '
        Me.DrwLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.DrwLst, 3)
        Me.DrwLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DrwLst.FormattingEnabled = True
        Me.DrwLst.Location = New System.Drawing.Point(83, 112)
        Me.DrwLst.Name = "DrwLst"
        Me.DrwLst.Size = New System.Drawing.Size(225, 21)
        Me.DrwLst.Sorted = True
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.AliLst, 3)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(83, 58)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(225, 21)
        Me.AliLst.Sorted = True
        '
        'SerLab
        '
        Me.SerLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SerLab.AutoSize = True
        Me.SerLab.Location = New System.Drawing.Point(3, 89)
        Me.SerLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SerLab.Name = "SerLab"
        Me.SerLab.Size = New System.Drawing.Size(77, 13)
        Me.SerLab.Text = "Sample Series:"
        Me.SerLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLbl
        '
        Me.AliLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLbl.AutoSize = True
        Me.AliLbl.Location = New System.Drawing.Point(24, 62)
        Me.AliLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.AliLbl.Name = "AliLbl"
        Me.AliLbl.Size = New System.Drawing.Size(56, 13)
        Me.AliLbl.Text = "Alignment:"
        Me.AliLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.Text = "Lidar File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FilSel
        '
        Me.FilSel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilSel.Location = New System.Drawing.Point(314, 2)
        Me.FilSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Size = New System.Drawing.Size(24, 21)
        Me.FilSel.Text = "..."
        '
        'AliPik
        '
        Me.AliPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AliPik.Location = New System.Drawing.Point(315, 58)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(21, 21)
        Me.AliPik.Text = "<"
        '
        'FilNam
        '
        Me.FilNam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.FilNam, 3)
        Me.FilNam.Location = New System.Drawing.Point(83, 3)
        Me.FilNam.Multiline = True
        Me.FilNam.Name = "FilNam"
        Me.FilNam.Size = New System.Drawing.Size(225, 49)
        '
        'SerLst
        '
        Me.SerLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.SerLst, 3)
        Me.SerLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SerLst.FormattingEnabled = True
        Me.SerLst.Location = New System.Drawing.Point(83, 85)
        Me.SerLst.Name = "SerLst"
        Me.SerLst.Size = New System.Drawing.Size(225, 21)
        Me.SerLst.Sorted = True
        '
        'OfsLbl
        '
        Me.OfsLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.OfsLbl.AutoSize = True
        Me.OfsLbl.Location = New System.Drawing.Point(22, 167)
        Me.OfsLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.OfsLbl.Name = "OfsLbl"
        Me.OfsLbl.Size = New System.Drawing.Size(58, 13)
        Me.OfsLbl.Text = "Tolerance:"
        Me.OfsLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OfsTol
        '
        Me.OfsTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OfsTol.Location = New System.Drawing.Point(83, 164)
        Me.OfsTol.Name = "OfsTol"
        Me.OfsTol.Size = New System.Drawing.Size(82, 20)
        Me.OfsTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LayLbl
        '
        Me.LayLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLbl.AutoSize = True
        Me.LayLbl.Location = New System.Drawing.Point(16, 142)
        Me.LayLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LayLbl.Name = "LayLbl"
        Me.LayLbl.Size = New System.Drawing.Size(64, 13)
        Me.LayLbl.Text = "Draw Layer:"
        Me.LayLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwLay
        '
        Me.DrwLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.DrwLay, 3)
        Me.DrwLay.FormattingEnabled = True
        Me.DrwLay.Location = New System.Drawing.Point(83, 138)
        Me.DrwLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrwLay.Name = "DrwLay"
        Me.DrwLay.Size = New System.Drawing.Size(225, 21)
        Me.DrwLay.Sorted = True
        '
        'ClsLbl
        '
        Me.ClsLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ClsLbl.AutoSize = True
        Me.ClsLbl.Location = New System.Drawing.Point(177, 167)
        Me.ClsLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ClsLbl.Name = "ClsLbl"
        Me.ClsLbl.Size = New System.Drawing.Size(46, 13)
        Me.ClsLbl.Text = "Classes:"
        Me.ClsLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ClsStr
        '
        Me.ClsStr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsStr.Location = New System.Drawing.Point(226, 164)
        Me.ClsStr.Name = "ClsStr"
        Me.ClsStr.Size = New System.Drawing.Size(82, 20)
        '
        'DrwLbl
        '
        Me.DrwLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DrwLbl.AutoSize = True
        Me.DrwLbl.Location = New System.Drawing.Point(10, 116)
        Me.DrwLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.DrwLbl.Name = "DrwLbl"
        Me.DrwLbl.Size = New System.Drawing.Size(70, 13)
        Me.DrwLbl.Text = "Draw Output:"
        Me.DrwLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SerPik
        '
        Me.SerPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SerPik.Location = New System.Drawing.Point(315, 85)
        Me.SerPik.Name = "SerPik"
        Me.SerPik.Size = New System.Drawing.Size(21, 21)
        Me.SerPik.Text = "<"
        '
        'OrdLbl
        '
        Me.OrdLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.OrdLbl.AutoSize = True
        Me.OrdLbl.Location = New System.Drawing.Point(44, 192)
        Me.OrdLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.OrdLbl.Name = "OrdLbl"
        Me.OrdLbl.Size = New System.Drawing.Size(36, 13)
        Me.OrdLbl.Text = "Order:"
        Me.OrdLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OrdOfs
        '
        Me.OrdOfs.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.OrdOfs, 2)
        Me.OrdOfs.Location = New System.Drawing.Point(83, 190)
        Me.OrdOfs.Name = "OrdOfs"
        Me.OrdOfs.Size = New System.Drawing.Size(98, 17)
        Me.OrdOfs.Text = "Offset Distance"
        '
        'BrkGap
        '
        Me.BrkGap.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BrkGap.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.BrkGap, 3)
        Me.BrkGap.Location = New System.Drawing.Point(83, 212)
        Me.BrkGap.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BrkGap.Name = "BrkGap"
        Me.BrkGap.Size = New System.Drawing.Size(152, 17)
        Me.BrkGap.Text = "Break Gaps (Non Ground):"
        '
        'SnpLin
        '
        Me.SnpLin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SnpLin.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.SnpLin, 3)
        Me.SnpLin.Location = New System.Drawing.Point(83, 278)
        Me.SnpLin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SnpLin.Name = "SnpLin"
        Me.SnpLin.Size = New System.Drawing.Size(167, 17)
        Me.SnpLin.Text = "Snap To Section Sample Line"
        '
        'DrpEnd
        '
        Me.DrpEnd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DrpEnd.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DrpEnd, 3)
        Me.DrpEnd.Location = New System.Drawing.Point(83, 257)
        Me.DrpEnd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrpEnd.Name = "DrpEnd"
        Me.DrpEnd.Size = New System.Drawing.Size(128, 17)
        Me.DrpEnd.Text = "Drop Ends to Surface"
        '
        'GapLbl
        '
        Me.GapLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GapLbl.AutoSize = True
        Me.GapLbl.Location = New System.Drawing.Point(171, 236)
        Me.GapLbl.Margin = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.GapLbl.Name = "GapLbl"
        Me.GapLbl.Size = New System.Drawing.Size(52, 13)
        Me.GapLbl.Text = "Distance:"
        Me.GapLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GapDis
        '
        Me.GapDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GapDis.Location = New System.Drawing.Point(226, 233)
        Me.GapDis.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GapDis.Name = "GapDis"
        Me.GapDis.Size = New System.Drawing.Size(82, 20)
        '
        'CenTol
        '
        Me.CenTol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CenTol.Location = New System.Drawing.Point(95, 138)
        Me.CenTol.Name = "CenTol"
        Me.CenTol.Size = New System.Drawing.Size(53, 20)
        Me.CenTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SecSampleLidar
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(359, 361)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(375, 400)
        Me.Name = "SecSampleLidar"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Lidar Sample"
        Me.FrmLyo.ResumeLayout(False)
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Accept As Button
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents AliLbl As Label
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents OfsLbl As Label
    Friend WithEvents OfsTol As TextBox
    Friend WithEvents LayLbl As Label
    Friend WithEvents DrwLay As ComboBox
    Friend WithEvents SerLab As Label
    Friend WithEvents FilNam As TextBox
    Friend WithEvents AliPik As Button
    Friend WithEvents Label1 As Label
    Public WithEvents FilSel As Button
    Friend WithEvents SerLst As ComboBox
    Friend WithEvents CenTol As TextBox
    Friend WithEvents ClsLbl As Label
    Friend WithEvents ClsStr As TextBox
    Friend WithEvents DrwLst As ComboBox
    Friend WithEvents DrwLbl As Label
    Public WithEvents SnpLin As CheckBox
    Friend WithEvents SerPik As Button
    Friend WithEvents OrdCha As RadioButton
    Friend WithEvents OrdLbl As Label
    Friend WithEvents OrdOfs As RadioButton
    Public WithEvents DrpEnd As CheckBox
    Public WithEvents BrkGap As CheckBox
    Friend WithEvents GapDis As TextBox
    Friend WithEvents GapLbl As Label
End Class
