''' <summary>
''' Two-step wizard for the program-wide credentials: the VNC password, then the Windows login
''' used for remote management. Both are stored in PS, encrypted the way the options dialog does.
''' </summary>
Public Class frmWizard
    Private Page As Integer = 0

    Private Sub frmWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If PS.Password <> "" Then
                txtVNCPassword.Text = Decrypt(PS.Password, "vncscan")
                txtVNCConfirm.Text = txtVNCPassword.Text
            End If
            Dim WinUserName As String = PS.WindowsUserName
            If WinUserName <> "" Then
                If InStr(WinUserName, "\") <> 0 Then
                    Dim parts() As String = Split(WinUserName, "\", 2)
                    txtDomain.Text = parts(0)
                    txtWinUserName.Text = parts(1)
                Else
                    txtWinUserName.Text = WinUserName
                End If
                If PS.WindowsPassword <> "" Then
                    txtWinPassword.Text = Decrypt(PS.WindowsPassword, WinUserName)
                End If
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        ShowPage()
    End Sub

    Private Sub ShowPage()
        pnlVNC.Visible = (Page = 0)
        pnlWindows.Visible = (Page = 1)
        cmdBack.Enabled = (Page > 0)
        cmdNext.Enabled = (Page = 0)
        cmdFinish.Enabled = (Page = 1)
        If Page = 0 Then
            lblStep.Text = "Step 1 of 2: VNC password"
        Else
            lblStep.Text = "Step 2 of 2: Windows login"
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If txtVNCPassword.Text <> txtVNCConfirm.Text Then
            MsgBox("The VNC passwords do not match.")
            Exit Sub
        End If
        Page = 1
        ShowPage()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Page = 0
        ShowPage()
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Try
            PS.Password = Encrypt(txtVNCPassword.Text, "vncscan")
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Try
            If txtWinUserName.Text <> "" Then
                If txtDomain.Text = "" Then
                    txtDomain.Text = "%HOST%"
                End If
                Dim WinUser As String = txtDomain.Text & "\" & txtWinUserName.Text
                PS.WindowsPassword = Encrypt(txtWinPassword.Text, WinUser)
                PS.WindowsUserName = WinUser
            Else
                PS.WindowsUserName = ""
                PS.WindowsPassword = ""
            End If
        Catch ex As Exception
            DW(ex.ToString)
        End Try
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
