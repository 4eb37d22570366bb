Imports System.Net.Mail
''' <summary>
''' Composes a message to the contacts of the selected computers and sends it through the mail
''' server set in the options (PS.SMTPServer, PS.SMTPPort, PS.SMTPSSL, PS.SMTPUser/SMTPPassword,
''' PS.FromAddress).
''' </summary>
Public Class frmEmail

    Public Sub New(ByVal Addresses As String)
        InitializeComponent()
        ' Callers join the addresses with a trailing ";", e.g. "a@x;b@y;".
        txtTo.Text = Addresses
        Try
            txtFrom.Text = PS.FromAddress
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim Msg As New MailMessage
        Dim Recipients As Integer = 0
        Try
            If PS.SMTPServer = "" Or PS.FromAddress = "" Then
                lblStatus.Text = "Set the mail server and the from address in the options first."
                Exit Sub
            End If
            Msg.From = New MailAddress(PS.FromAddress)
            Dim Address As String
            For Each Address In Split(Replace(txtTo.Text, ",", ";"), ";")
                If Trim(Address) <> "" Then
                    Msg.To.Add(New MailAddress(Trim(Address)))
                    Recipients = Recipients + 1
                End If
            Next
            If Recipients = 0 Then
                lblStatus.Text = "There is no address to send to."
                Exit Sub
            End If
            Msg.Subject = txtSubject.Text
            Msg.Body = txtBody.Text

            Dim Port As Integer = CInt(Val(PS.SMTPPort))
            If Port = 0 Then Port = 25
            Dim Client As New SmtpClient(PS.SMTPServer, Port)
            Client.EnableSsl = PS.SMTPSSL
            ' The password is stored encrypted with the user name as its key.
            If PS.SMTPUser <> "" And PS.SMTPPassword <> "" Then
                Client.Credentials = New System.Net.NetworkCredential(PS.SMTPUser, Decrypt(PS.SMTPPassword, PS.SMTPUser))
            End If
            Me.Cursor = Cursors.WaitCursor
            lblStatus.Text = "Sending..."
            lblStatus.Refresh()
            Client.Send(Msg)
            DW("E-mail sent to " & txtTo.Text & " through " & PS.SMTPServer & ":" & Port)
            lblStatus.Text = "Sent to " & Recipients & " recipient(s)."
        Catch ex As Exception
            DW("Error sending e-mail to " & txtTo.Text & ": " & ex.ToString)
            lblStatus.Text = "Sending failed: " & ex.Message
        Finally
            Me.Cursor = Cursors.Default
            Msg.Dispose()
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
