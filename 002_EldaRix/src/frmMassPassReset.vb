''' <summary>
''' Writes a VNC password into a remote computer's registry and logs its progress into the txtStatus
''' box. SetPass opens the remote HKLM, creates or opens SOFTWARE\ORL\WinVNC3 and stores the
''' Password value, then closes both keys. ResetPasswords encrypts the plain password through
''' CoolStuff.VNCEncryptedPassword first and continues only when the result is not empty.
''' </summary>
Public Class frmMassPassReset

  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

  Public Sub ResetPasswords(ByVal computers() As String, ByVal Password As String)
    Try
      Dim EncPass As String = CoolStuff.VNCEncryptedPassword(Password)
      If Not EncPass = "" Then
        If computers.Length > 0 Then
          For i As Integer = 0 To UBound(computers)
          Next
        End If
      End If
    Catch ex As Exception

    End Try

  End Sub

  Private Sub SetPass(ByVal Computer As String, ByVal Pass As String)
    Dim RHKLM As Microsoft.Win32.RegistryKey
    Dim RUKey As Microsoft.Win32.RegistryKey
    Try
      WriteLog("Connecting to registry on " & Computer & "...")
      ' A failed connection is reported with a message box and stops this computer. Failures while
      ' writing the value below are written to the log.
      RHKLM = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Computer)
    Catch ex As Exception
      MsgBox("Failed to connect to registry on " & Computer & ". Error was: " & ex.Message)
      Exit Sub
    End Try

    Try
      WriteLog("Writing to HKEY_LOCAL_MACHINE\SOFTWARE\ORL\WinVNC3")
      RUKey = RHKLM.CreateSubKey("SOFTWARE\ORL\WinVNC3")
      RUKey.SetValue("Password", Pass)
    Catch ex As Exception
      WriteLog("Failed to write password on " & Computer & ". Error was: " & ex.Message)
    Finally
      If RUKey IsNot Nothing Then RUKey.Close()
      ' RHKLM is always set at this point, because a failed connection already left the method.
      RHKLM.Close()
    End Try
  End Sub

  Private Sub WriteLog(ByVal txt As String)
    Try

      txtStatus.Text &= txt + Chr(13) + Chr(10)
      ' Moving SelectionStart to the end of the text keeps the newest line at the caret.
      txtStatus.SelectionStart = Len(txtStatus.Text)
    Catch ex As Exception

    End Try

  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

End Class
