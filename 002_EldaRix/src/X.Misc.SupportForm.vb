''' <summary>
''' Sends a support note by email. If the typed address contains "@", the address is saved to
''' settings and a message is built with a fixed address as both recipient and sender, with the
''' user's address and note in the body. The message is sent synchronously and then both message and
''' client are disposed. `SmtpClient.Send` does not raise `SendCompleted`, so on success the handler
''' is called directly to confirm and close the form.
''' </summary>
Public Class frmSendNote
    WithEvents out As Net.Mail.SmtpClient

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        'SmtpClient, MailMessage
        If InStr(txtEmailAddress.Text, "@") > 0 Then
            Dim oXML As New clsXML.Settings("VNCScan", SettingsPath)
            oXML.SaveSettingStr("VNCScan_Options", "Email", txtEmailAddress.Text)
            aKey.Flush()

            Dim objMail As Net.Mail.MailMessage
            Dim oReceiver As Net.Mail.MailAddress

            objMail = New Net.Mail.MailMessage
            oReceiver = New Net.Mail.MailAddress("Support@helpdesk.example")

            objMail.To.Add(oReceiver)
            objMail.From = oReceiver
            objMail.Subject = "This is a message from VNCScan"
            ' The user's address goes only in the body, because `From` is fixed.
            objMail.Body = "Message is from " & txtEmailAddress.Text & vbCrLf & vbCrLf & txtNote.Text


            Dim sent As Boolean = False
            Try
                out = New Net.Mail.SmtpClient("smtp.helpdesk.example")
                out.Send(objMail)
                sent = True
            Catch ex As Exception
                MsgBox("Could not send email.  Error: " & ex.ToString)
            Finally
                objMail.Dispose()
                If out IsNot Nothing Then out.Dispose()
            End Try
            ' `sent` becomes True only if `Send` returned without throwing. The disposed client is
            ' passed as `sender`, but the handler never reads it.
            If sent Then out_SendCompleted(out, New System.ComponentModel.AsyncCompletedEventArgs(Nothing, False, Nothing))

        End If
    End Sub

    Private Sub out_SendCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles out.SendCompleted
        MsgBox("Message sent!")
        MyBase.Dispose()
    End Sub
End Class
