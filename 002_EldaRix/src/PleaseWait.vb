' On load, shows the application version and a registered name read from the current user's
' registry, falling back to trial text; Start clears the close flag and shows the window.
Imports Microsoft.win32

Public Class PleaseWait

    Private Sub PleaseWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "About VNCScan Console " & Application.ProductVersion
        lblVersion.Text = "Build " & Application.ProductVersion
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\vncscan")

      Dim rk As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\vncscan")

      Try


        Dim MyReg As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")

        lblRegName.Text = MyReg.GetValue("Name")


      Catch ex As Exception

      End Try

      ' An absent Name value or a registry error swallowed above leaves the label empty, so the
      ' trial text is shown.
      If lblRegName.Text = "" Then lblRegName.Text = "Fully Functional Trial"
      
    End Sub

    Private MyName As String

    Public ShouldClose As Boolean

    Dim up As Boolean

    Dim op As Double

    Public Sub Start()
        ShouldClose = False
        Me.Visible = True
        Me.Show()
    End Sub
End Class
