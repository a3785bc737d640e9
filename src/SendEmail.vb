Imports System.Net.Mail

''' <summary>
''' Sends the alarm mails of FormMain through an SMTP server.
''' </summary>
Public Class SendEmail

    ''' <summary>
    ''' Sends one mail with an HTML body. True when the server took it, False on any failure.
    ''' </summary>
    Public Shared Function sendEmial(ByVal smtp As String, ByVal email As String, ByVal username As String, ByVal password As String, ByVal subject As String, ByVal body As String, ByVal reciveEmail As String) As Boolean
        Try
            Using mail As New MailMessage(email, reciveEmail, subject, body), client As New SmtpClient(smtp)
                mail.IsBodyHtml = True
                client.Credentials = New System.Net.NetworkCredential(username, password)
                client.Send(mail)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
