' An About dialog that fills its labels from assembly metadata and the assembly file on disk, and
' shows and changes the registration state held in one SupExtRegister object. On load, that object
' is initialized and its status, serial, user name and email are copied into the form. The button
' either checks the typed details and activates, or deactivates, and then refreshes the caption
' and status from the same object.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

Public NotInheritable Class AppAbout
	''' <summary>
	''' Created with the form and shared by both handlers, so the click handler works on the object
	''' the load handler initialized.
	''' </summary>
	Dim regObject As New SupExtRegister
	Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      regObject.InitBELSAROProductInfo()
      regObject.Init()

      ' Dialog Theme
      If Not SupExtEditor.ActEdt() Is Nothing Then
         ' The dark theme is applied only when an active editor exists and reports a dark theme;
         ' otherwise the default look stays.
         If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
         End If
      End If

      ' Set the title of the form.
      Dim applicationTitle As String
      If My.Application.Info.Title <> "" Then
         applicationTitle = My.Application.Info.Title
      Else
         applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
      End If
      Me.Text = String.Format("About {0}", applicationTitle)
      ' Initialize all of the text displayed on the About Box.
      Me.PrdNam.Text = My.Application.Info.ProductName
      Dim location As String = Assembly.GetExecutingAssembly.Location
      ' Version and date come from the loaded assembly file; the date is its last write time.
      Dim version As FileVersionInfo = FileVersionInfo.GetVersionInfo(location)
      Me.FilVer.Text = String.Format("Version {0}", version.FileVersion.ToString)
      Me.DllDat.Text = New FileInfo(location).LastWriteTime.ToString
      Me.CpyWrt.Text = My.Application.Info.Copyright
      Me.ComNam.Text = My.Application.Info.CompanyName
      Me.PrdDes.Text = My.Application.Info.Description

      AppSta.Text = regObject.Status()
      AppSerial.Text = regObject.SerialNumber
      UserName.Text = regObject.UserName
      Email.Text = regObject.Email

      If regObject.IsValid Then
         ActivateButton.Text = "Deactivate"
      Else
         ActivateButton.Text = "Activate"
      End If
   End Sub

   Private Sub ActivateButton_Click_1(sender As Object, e As EventArgs) Handles ActivateButton.Click
      If Not regObject.IsValid Then
         ' The typed values are stored on the register object before any check, so a rejected
         ' entry still leaves them set there.
         regObject.SerialNumber = AppSerial.Text
         regObject.UserName = UserName.Text
         regObject.Email = Email.Text

         If Len(regObject.UserName) = 0 Then
            MessageBox.Show("Empty User Name")
            Exit Sub
         End If

         ' Passes any non-empty text containing both "." and "@" anywhere, e.g. "a.b@c".
         If Len(regObject.Email) = 0 Or InStr(regObject.Email, ".") = 0 Or InStr(regObject.Email, "@") = 0 Then
            MessageBox.Show("Incorrect Email Address")
            Exit Sub
         End If

         If Not regObject.IsBELSARO() Then
            MessageBox.Show(("Invalid Serial Number"))
            Exit Sub
         End If

         If regObject.Activate() Then
            MessageBox.Show("Activation completed")
         Else
            MessageBox.Show("Activation failed!")
         End If

      Else
         If regObject.Deactivate() Then
            MessageBox.Show("Deactivation completed")
         Else
            MessageBox.Show("Deactivation failed!")
         End If
      End If

      ' Validation failures above exit early, so only activation or deactivation attempts reach
      ' this refresh.
      If regObject.IsValid Then
         ActivateButton.Text = "Deactivate"
      Else
         ActivateButton.Text = "Activate"
      End If

      AppSta.Text = regObject.Status()
   End Sub

End Class
