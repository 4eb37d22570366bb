' Fills an about dialog: the title and build label come from the application's product version,
' the registered name and serial come from the current user's registry key, and a label shows the
' upgrade days or the trial days. btnClose_Click serves both close buttons and hides and then
' disposes the form. lnkURL opens a web page and ignores any launch error.
Imports Microsoft.Win32
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About VNCScan Console " & Application.ProductVersion
        Me.lblVersion.Text = "Build " & Application.ProductVersion
        Dim reg As RegistryKey
        ' CreateSubKey opens the key and creates it if it is missing, so the later reads always
        ' have a key to open.
        reg = Registry.CurrentUser.CreateSubKey("Software\vncscan")
        reg.Close()
        Dim Settings As clsXML.Settings
        reg = Registry.CurrentUser.CreateSubKey("Software\vncscan")
        reg.Close()
        Settings = New clsXML.Settings("VNCScan", SettingsPath)

        Try
            ' The inner Try keeps a failed registry read from skipping the upgrade message, and
            ' the labels keep their earlier text.
            Try
                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\VNCScan")
                ' GetValue returns Nothing for a missing value, which leaves the label empty and
                ' triggers the trial branch below.
                Me.lblRegName.Text = regKey.GetValue("Name")
                Me.lblSerialNum.Text = regKey.GetValue("SN")
            Catch ex As Exception

            End Try
            ' Negative counts are clamped, so -3 shows as "Free upgrades for 0 more days".
            If UpgDate < 0 Then UpgDate = 0
            Me.lblupdates.Text = "Free upgrades for " & UpgDate & " more days"
        Catch ex As Exception

        End Try

        ' An empty name means no registration was read, so trial text replaces both labels.
        If Me.lblRegName.Text = "" Then
            Me.lblRegName.Text = "* Trial Version *"
            Me.lblupdates.Text = DaysLeft & " days left in trial"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()

        Me.Dispose()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()

        Me.Dispose()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.vendor.example")
    End Sub

    Private Sub LinkLabel1_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Process.Start("mailto://support@vendor.example")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVersion.Click

    End Sub

    Private Sub lnkURL_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkURL.LinkClicked
        Try
            Process.Start("http://www.vendor.example")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After Dispose this instance cannot be shown again, so a caller needs a new frmAbout.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As System.EventArgs) Handles cmdClose.Click, vmdClose.Click
        Me.Hide()

        Me.Dispose()
    End Sub
End Class
