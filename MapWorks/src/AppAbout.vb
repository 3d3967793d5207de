' Shows an about and licensing dialog for an AutoCAD add-in. On load it fills labels with assembly
' metadata, the DLL's last write time, the AutoCAD ONLINEUSERID value and registration details
' read from one SupExtRegister instance. The Activate button either checks the typed fields and
' activates, or deactivates when registration is already valid, then refreshes captions from the
' same object. Esc and the Continue button close the form.
Imports System.IO
Imports System.Threading
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports DotNetSupp
Imports SupExtRegister = DotNetSupp.SupExtRegister
Imports SupExtEditor = DotNetSupp.SupExtEditor
Public NotInheritable Class AppAbout
   Sub New()
      ' This call is required by the designer.
      InitializeComponent()
   End Sub

   Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
      'Esc Close
      If e.KeyCode = Keys.Escape Then Close()
   End Sub

   ''' <summary>
   ''' Shared by the load and click handlers, so state changed by Activate or Deactivate is read
   ''' back from this same object.
   ''' </summary>
   Dim regObject As New SupExtRegister

   Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
      regObject.InitMapworksProductInfo()
      regObject.Init()
      If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
      Dim culture = System.Threading.Thread.CurrentThread.CurrentCulture

      Text = " AlreMex MapWorks " & My.Application.Info.Version.ToString & " [" & culture.Name & "]"
      PrdNam.Text = My.Application.Info.ProductName
      PrdVer.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
      AsmNam.Text = My.Application.Info.AssemblyName & ".dll"
      CpyNot.Text = My.Application.Info.Copyright
      ComNam.Text = My.Application.Info.CompanyName
      ' The path is built from the label text, so AsmNam must be filled first.
      FilDat.Text = System.IO.File.GetLastWriteTime(My.Application.Info.DirectoryPath & "\" & AsmNam.Text)
      CadSer.Text = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("ONLINEUSERID")

      AppSta.Text = regObject.Status()
      AppSerial.Text = regObject.SerialNumber
      UserName.Text = regObject.UserName
      Email.Text = regObject.Email
      If regObject.IsValid Then
         ActivateButton.Text = "Deactivate"
      Else
         ActivateButton.Text = "Activate"
      End If
      ' When the trial has expired, the caption is "Close".
      If regObject.IsTrial And Not regObject.IsExpired Then
         ContinueButton.Text = "Continue Trial"
      Else
         ContinueButton.Text = "Close"
      End If
      ' Lets the form see Esc before the focused control does.
      Me.KeyPreview = True
   End Sub

   Private Sub ActivateButton_Click_1(sender As Object, e As EventArgs) Handles ActivateButton.Click
      If Not regObject.IsValid Then
         ' The typed values are copied in first because every check below reads them back from
         ' regObject.
         regObject.SerialNumber = AppSerial.Text
         regObject.UserName = UserName.Text
         regObject.Email = Email.Text
         If Len(regObject.UserName) = 0 Then
            MessageBox.Show("Empty User Name")
            Exit Sub
         End If
         ' The email only has to contain both "." and "@", in any order; "a@b" fails for lacking a
         ' dot.
         If Len(regObject.Email) = 0 Or InStr(regObject.Email, ".") = 0 Or InStr(regObject.Email, "@") = 0 Then
            MessageBox.Show("Incorrect Email Address")
            Exit Sub
         End If
         If Not regObject.IsMapworks() Then
            MessageBox.Show("Invalid Serial Number")
            Exit Sub
         End If
         If regObject.Activate() Then
            MessageBox.Show("Activation completed")
         Else
            MessageBox.Show("Activation failed!")
         End If
      Else
         If regObject.Deactivate Then
            MessageBox.Show("Deactivation completed")
         Else
            MessageBox.Show("Deactivation failed!")
         End If
      End If
      ' Runs whether the call succeeded or failed, so the captions match the current state.
      If regObject.IsValid Then
         ActivateButton.Text = "Deactivate"
      Else
         ActivateButton.Text = "Activate"
      End If
      If regObject.IsTrial And Not regObject.IsExpired Then
         ContinueButton.Text = "Continue Trial"
      Else
         ContinueButton.Text = "Close"
      End If
      AppSta.Text = regObject.Status
   End Sub

   Private Sub ContinueButton_Click_1(sender As Object, e As EventArgs) Handles ContinueButton.Click
      Close()
   End Sub
End Class
