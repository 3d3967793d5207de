<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppAbout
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppAbout))
      Me.Label3 = New System.Windows.Forms.Label()
      Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
      Me.PicBox = New System.Windows.Forms.PictureBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.AppSta = New System.Windows.Forms.Label()
      Me.ComNam = New System.Windows.Forms.Label()
      Me.CpyNot = New System.Windows.Forms.Label()
      Me.FilDat = New System.Windows.Forms.Label()
      Me.PrdVer = New System.Windows.Forms.Label()
      Me.AsmNam = New System.Windows.Forms.Label()
      Me.PrdNam = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.LabSer = New System.Windows.Forms.Label()
      Me.CadSer = New System.Windows.Forms.Label()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.AppSerial = New System.Windows.Forms.TextBox()
      Me.AppSerialLab = New System.Windows.Forms.Label()
      Me.ActivateButton = New System.Windows.Forms.Button()
      Me.ContinueButton = New System.Windows.Forms.Button()
      Me.UserNameLab = New System.Windows.Forms.Label()
      Me.EmailLab = New System.Windows.Forms.Label()
      Me.UserName = New System.Windows.Forms.TextBox()
      Me.Email = New System.Windows.Forms.TextBox()
      Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
      Me.FrmLyo.SuspendLayout()
      CType(Me.PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'Label3
      '
      Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label3.AutoSize = True
      Me.Label3.Location = New System.Drawing.Point(177, 3)
      Me.Label3.Margin = New System.Windows.Forms.Padding(2)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(47, 13)
      Me.Label3.TabIndex = 0
      Me.Label3.Text = "Product:"
      Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'FrmLyo
      '
      Me.FrmLyo.AutoSize = True
      Me.FrmLyo.ColumnCount = 3
      Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
      Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
      Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
      Me.FrmLyo.Controls.Add(Me.Label3, 1, 0)
      Me.FrmLyo.Controls.Add(Me.PicBox, 0, 0)
      Me.FrmLyo.Controls.Add(Me.Label1, 1, 12)
      Me.FrmLyo.Controls.Add(Me.AppSta, 2, 12)
      Me.FrmLyo.Controls.Add(Me.ComNam, 2, 5)
      Me.FrmLyo.Controls.Add(Me.CpyNot, 2, 4)
      Me.FrmLyo.Controls.Add(Me.FilDat, 2, 3)
      Me.FrmLyo.Controls.Add(Me.PrdVer, 2, 2)
      Me.FrmLyo.Controls.Add(Me.AsmNam, 2, 1)
      Me.FrmLyo.Controls.Add(Me.PrdNam, 2, 0)
      Me.FrmLyo.Controls.Add(Me.Label4, 1, 1)
      Me.FrmLyo.Controls.Add(Me.Label5, 1, 2)
      Me.FrmLyo.Controls.Add(Me.Label6, 1, 3)
      Me.FrmLyo.Controls.Add(Me.Label7, 1, 4)
      Me.FrmLyo.Controls.Add(Me.Label8, 1, 5)
      Me.FrmLyo.Controls.Add(Me.LabSer, 1, 6)
      Me.FrmLyo.Controls.Add(Me.CadSer, 2, 6)
      Me.FrmLyo.Controls.Add(Me.Label2, 2, 14)
      Me.FrmLyo.Controls.Add(Me.AppSerial, 2, 10)
      Me.FrmLyo.Controls.Add(Me.AppSerialLab, 1, 10)
      Me.FrmLyo.Controls.Add(Me.ActivateButton, 1, 11)
      Me.FrmLyo.Controls.Add(Me.ContinueButton, 2, 11)
      Me.FrmLyo.Controls.Add(Me.UserNameLab, 1, 7)
      Me.FrmLyo.Controls.Add(Me.EmailLab, 1, 8)
      Me.FrmLyo.Controls.Add(Me.UserName, 2, 7)
      Me.FrmLyo.Controls.Add(Me.Email, 2, 8)
      Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
      Me.FrmLyo.Location = New System.Drawing.Point(9, 9)
      Me.FrmLyo.Name = "FrmLyo"
      Me.FrmLyo.RowCount = 16
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.FrmLyo.Size = New System.Drawing.Size(651, 320)
      Me.FrmLyo.TabIndex = 0
      '
      'PicBox
      '
      Me.PicBox.BackColor = System.Drawing.Color.White
      Me.PicBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.PicBox.Dock = System.Windows.Forms.DockStyle.Top
      Me.PicBox.Image = CType(resources.GetObject("PicBox.Image"), System.Drawing.Image)
      Me.PicBox.Location = New System.Drawing.Point(3, 3)
      Me.PicBox.Name = "PicBox"
      Me.FrmLyo.SetRowSpan(Me.PicBox, 13)
      Me.PicBox.Size = New System.Drawing.Size(128, 128)
      Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
      Me.PicBox.TabIndex = 1
      Me.PicBox.TabStop = False
      '
      'Label1
      '
      Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(162, 257)
      Me.Label1.Margin = New System.Windows.Forms.Padding(2)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(62, 13)
      Me.Label1.TabIndex = 2
      Me.Label1.Text = "App Status:"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'AppSta
      '
      Me.AppSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.AppSta.AutoSize = True
      Me.AppSta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.AppSta.Location = New System.Drawing.Point(228, 256)
      Me.AppSta.Margin = New System.Windows.Forms.Padding(2)
      Me.AppSta.Name = "AppSta"
      Me.AppSta.Size = New System.Drawing.Size(421, 15)
      Me.AppSta.TabIndex = 3
      Me.AppSta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'ComNam
      '
      Me.ComNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ComNam.AutoSize = True
      Me.ComNam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.ComNam.Location = New System.Drawing.Point(228, 97)
      Me.ComNam.Margin = New System.Windows.Forms.Padding(2)
      Me.ComNam.Name = "ComNam"
      Me.ComNam.Size = New System.Drawing.Size(421, 15)
      Me.ComNam.TabIndex = 4
      Me.ComNam.Text = "Company Name"
      Me.ComNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'CpyNot
      '
      Me.CpyNot.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.CpyNot.AutoSize = True
      Me.CpyNot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.CpyNot.Location = New System.Drawing.Point(228, 78)
      Me.CpyNot.Margin = New System.Windows.Forms.Padding(2)
      Me.CpyNot.Name = "CpyNot"
      Me.CpyNot.Size = New System.Drawing.Size(421, 15)
      Me.CpyNot.TabIndex = 5
      Me.CpyNot.Text = "Copyright"
      Me.CpyNot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'FilDat
      '
      Me.FilDat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.FilDat.AutoSize = True
      Me.FilDat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.FilDat.Location = New System.Drawing.Point(228, 59)
      Me.FilDat.Margin = New System.Windows.Forms.Padding(2)
      Me.FilDat.Name = "FilDat"
      Me.FilDat.Size = New System.Drawing.Size(421, 15)
      Me.FilDat.TabIndex = 6
      Me.FilDat.Text = "FileDate"
      Me.FilDat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'PrdVer
      '
      Me.PrdVer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PrdVer.AutoSize = True
      Me.PrdVer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.PrdVer.Location = New System.Drawing.Point(228, 40)
      Me.PrdVer.Margin = New System.Windows.Forms.Padding(2)
      Me.PrdVer.Name = "PrdVer"
      Me.PrdVer.Size = New System.Drawing.Size(421, 15)
      Me.PrdVer.TabIndex = 7
      Me.PrdVer.Text = "Version"
      Me.PrdVer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'AsmNam
      '
      Me.AsmNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.AsmNam.AutoSize = True
      Me.AsmNam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.AsmNam.Location = New System.Drawing.Point(228, 21)
      Me.AsmNam.Margin = New System.Windows.Forms.Padding(2)
      Me.AsmNam.Name = "AsmNam"
      Me.AsmNam.Size = New System.Drawing.Size(421, 15)
      Me.AsmNam.TabIndex = 8
      Me.AsmNam.Text = "Assembly Name"
      Me.AsmNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'PrdNam
      '
      Me.PrdNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PrdNam.AutoSize = True
      Me.PrdNam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.PrdNam.Location = New System.Drawing.Point(228, 2)
      Me.PrdNam.Margin = New System.Windows.Forms.Padding(2)
      Me.PrdNam.Name = "PrdNam"
      Me.PrdNam.Size = New System.Drawing.Size(421, 15)
      Me.PrdNam.TabIndex = 9
      Me.PrdNam.Text = "Product Name"
      Me.PrdNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'Label4
      '
      Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label4.AutoSize = True
      Me.Label4.Location = New System.Drawing.Point(170, 22)
      Me.Label4.Margin = New System.Windows.Forms.Padding(2)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(54, 13)
      Me.Label4.TabIndex = 10
      Me.Label4.Text = "Assembly:"
      Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label5
      '
      Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label5.AutoSize = True
      Me.Label5.Location = New System.Drawing.Point(179, 41)
      Me.Label5.Margin = New System.Windows.Forms.Padding(2)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(45, 13)
      Me.Label5.TabIndex = 11
      Me.Label5.Text = "Version:"
      Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label6
      '
      Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label6.AutoSize = True
      Me.Label6.Location = New System.Drawing.Point(163, 60)
      Me.Label6.Margin = New System.Windows.Forms.Padding(2)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(61, 13)
      Me.Label6.TabIndex = 12
      Me.Label6.Text = "Date/Time:"
      Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label7
      '
      Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label7.AutoSize = True
      Me.Label7.Location = New System.Drawing.Point(170, 79)
      Me.Label7.Margin = New System.Windows.Forms.Padding(2)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(54, 13)
      Me.Label7.TabIndex = 13
      Me.Label7.Text = "Copyright:"
      Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label8
      '
      Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label8.AutoSize = True
      Me.Label8.Location = New System.Drawing.Point(170, 98)
      Me.Label8.Margin = New System.Windows.Forms.Padding(2)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(54, 13)
      Me.Label8.TabIndex = 14
      Me.Label8.Text = "Company:"
      Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'LabSer
      '
      Me.LabSer.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.LabSer.AutoSize = True
      Me.LabSer.Location = New System.Drawing.Point(163, 117)
      Me.LabSer.Margin = New System.Windows.Forms.Padding(2)
      Me.LabSer.Name = "LabSer"
      Me.LabSer.Size = New System.Drawing.Size(61, 13)
      Me.LabSer.TabIndex = 15
      Me.LabSer.Text = "CAD Serial:"
      Me.LabSer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'CadSer
      '
      Me.CadSer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.CadSer.AutoSize = True
      Me.CadSer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.CadSer.Location = New System.Drawing.Point(228, 116)
      Me.CadSer.Margin = New System.Windows.Forms.Padding(2)
      Me.CadSer.Name = "CadSer"
      Me.CadSer.Size = New System.Drawing.Size(421, 15)
      Me.CadSer.TabIndex = 16
      Me.CadSer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'Label2
      '
      Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Label2.AutoSize = True
      Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.Label2.Location = New System.Drawing.Point(228, 275)
      Me.Label2.Margin = New System.Windows.Forms.Padding(2)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(421, 15)
      Me.Label2.TabIndex = 17
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'AppSerial
      '
      Me.AppSerial.Anchor = System.Windows.Forms.AnchorStyles.Left
      Me.AppSerial.Location = New System.Drawing.Point(228, 183)
      Me.AppSerial.Margin = New System.Windows.Forms.Padding(2)
      Me.AppSerial.Name = "AppSerial"
      Me.AppSerial.Size = New System.Drawing.Size(400, 20)
      Me.AppSerial.TabIndex = 18
      '
      'AppSerialLab
      '
      Me.AppSerialLab.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.AppSerialLab.AutoSize = True
      Me.AppSerialLab.Location = New System.Drawing.Point(136, 186)
      Me.AppSerialLab.Margin = New System.Windows.Forms.Padding(2)
      Me.AppSerialLab.Name = "AppSerialLab"
      Me.AppSerialLab.Size = New System.Drawing.Size(88, 13)
      Me.AppSerialLab.TabIndex = 19
      Me.AppSerialLab.Text = "Application Serial"
      '
      'ActivateButton
      '
      Me.ActivateButton.Anchor = System.Windows.Forms.AnchorStyles.Left
      Me.ActivateButton.Location = New System.Drawing.Point(229, 208)
      Me.ActivateButton.Name = "ActivateButton"
      Me.ActivateButton.Size = New System.Drawing.Size(210, 43)
      Me.ActivateButton.TabIndex = 21
      Me.ActivateButton.Text = "Activate"
      Me.ActivateButton.UseVisualStyleBackColor = True
      '
      'ContinueButton
      '
      Me.ContinueButton.Anchor = System.Windows.Forms.AnchorStyles.Left
      Me.ContinueButton.Location = New System.Drawing.Point(450, 208)
      Me.ContinueButton.Name = "ContinueButton"
      Me.ContinueButton.Size = New System.Drawing.Size(210, 43)
      Me.ContinueButton.TabIndex = 22
      Me.ContinueButton.Text = "Continue"
      Me.ContinueButton.UseVisualStyleBackColor = True
      '
      'UserNameLab
      '
      Me.UserNameLab.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.UserNameLab.AutoSize = True
      Me.UserNameLab.Location = New System.Drawing.Point(161, 138)
      Me.UserNameLab.Margin = New System.Windows.Forms.Padding(2)
      Me.UserNameLab.Name = "UserNameLab"
      Me.UserNameLab.Size = New System.Drawing.Size(63, 13)
      Me.UserNameLab.TabIndex = 23
      Me.UserNameLab.Text = "User Name:"
      '
      'EmailLab
      '
      Me.EmailLab.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.EmailLab.AutoSize = True
      Me.EmailLab.Location = New System.Drawing.Point(189, 162)
      Me.EmailLab.Margin = New System.Windows.Forms.Padding(2)
      Me.EmailLab.Name = "EmailLab"
      Me.EmailLab.Size = New System.Drawing.Size(35, 13)
      Me.EmailLab.TabIndex = 24
      Me.EmailLab.Text = "Email:"
      '
      'UserName
      '
      Me.UserName.Anchor = System.Windows.Forms.AnchorStyles.Left
      Me.UserName.Location = New System.Drawing.Point(228, 135)
      Me.UserName.Margin = New System.Windows.Forms.Padding(2)
      Me.UserName.Name = "UserName"
      Me.UserName.Size = New System.Drawing.Size(400, 20)
      Me.UserName.TabIndex = 25
      '
      'Email
      '
      Me.Email.Anchor = System.Windows.Forms.AnchorStyles.Left
      Me.Email.Location = New System.Drawing.Point(228, 159)
      Me.Email.Margin = New System.Windows.Forms.Padding(2)
      Me.Email.Name = "Email"
      Me.Email.Size = New System.Drawing.Size(400, 20)
      Me.Email.TabIndex = 26
      '
      'AppAbout
      '
      Me.AutoSize = True
      Me.ClientSize = New System.Drawing.Size(669, 338)
      Me.Controls.Add(Me.FrmLyo)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "AppAbout"
      Me.Padding = New System.Windows.Forms.Padding(9)
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "..."
      Me.FrmLyo.ResumeLayout(False)
      Me.FrmLyo.PerformLayout()
      CType(Me.PicBox, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

   Friend WithEvents Label3 As Label
   Friend WithEvents FrmLyo As TableLayoutPanel
   Friend WithEvents PicBox As PictureBox
   Friend WithEvents Label1 As Label
   Friend WithEvents AppSta As Label
   Friend WithEvents TooTip As ToolTip
   Friend WithEvents ComNam As Label
   Friend WithEvents CpyNot As Label
   Friend WithEvents FilDat As Label
   Friend WithEvents PrdVer As Label
   Friend WithEvents AsmNam As Label
   Friend WithEvents PrdNam As Label
   Friend WithEvents LabSer As Label
   Friend WithEvents CadSer As Label
   Friend WithEvents Label2 As Label
   Friend WithEvents AppSerial As TextBox
   Friend WithEvents AppSerialLab As Label
   Friend WithEvents ActivateButton As Button
   Friend WithEvents ContinueButton As Button
   Friend WithEvents UserNameLab As Label
   Friend WithEvents EmailLab As Label
   Friend WithEvents UserName As TextBox
   Friend WithEvents Email As TextBox
   Friend WithEvents Label4 As Label
   Friend WithEvents Label5 As Label
   Friend WithEvents Label6 As Label
   Friend WithEvents Label7 As Label
   Friend WithEvents Label8 As Label
End Class
