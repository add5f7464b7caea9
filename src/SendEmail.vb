''' <summary>
''' Sends the alarm e-mails over SMTP.
''' </summary>
Public Class SendEmail

    ''' <summary>
    ''' Sends one HTML mail through the account's server and credentials. Returns True once sent,
    ''' False when sending failed.
    ''' </summary>
    Public Shared Function sendEmail(ByVal smtpServer As String, ByVal fromEmail As String, ByVal userName As String, ByVal password As String, ByVal subject As String, ByVal body As String, ByVal toEmail As String) As Boolean
        Try
            Using mail As New System.Net.Mail.MailMessage(fromEmail, toEmail, subject, body)
                mail.IsBodyHtml = True
                Dim client As New System.Net.Mail.SmtpClient(smtpServer)
                client.Credentials = New System.Net.NetworkCredential(userName, password)
                client.Send(mail)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
