Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' A small SMTP server on 127.0.0.1:25 that takes every mail and keeps its login and its text.
''' </summary>
Friend Class SmtpListener
    Implements IDisposable

    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 25)
    ''' <summary>
    ''' Each DATA command adds one entry to Mails, and each AUTH adds one "user:password" entry to
    ''' Logins.
    ''' </summary>
    Public ReadOnly Mails As New List(Of String)
    Public ReadOnly Logins As New List(Of String)

    Public Sub New()
        ' ReuseAddress lets a new listener bind port 25 again right after the previous one
        ' stopped, as tests that open one listener per round need.
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        ' A background thread does not keep the test process alive once the test returns.
        Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        serving.Start()
    End Sub

    Private Sub Serve()
        ' Dispose stops the listener, which makes the blocked accept throw; the filtered Catch
        ' takes that exception and the thread ends.
        Try
            Do
                ' Connections are served one at a time: each one runs until QUIT or end of stream
                ' before the next is accepted.
                Using client As TcpClient = listener.AcceptTcpClient(), reader As New StreamReader(client.GetStream()), writer As New StreamWriter(client.GetStream())
                    writer.AutoFlush = True
                    writer.NewLine = vbCrLf
                    writer.WriteLine("220 localhost")
                    Dim line As String = reader.ReadLine()
                    Do Until line Is Nothing OrElse line.ToUpperInvariant() = "QUIT"
                        Dim words As String() = line.Split(" "c)
                        Select Case words(0).ToUpperInvariant()
                            Case "EHLO", "HELO"
                                ' The reply is two lines, a continuation line and a final line
                                ' offering only AUTH LOGIN, so the client logs in with that
                                ' mechanism.
                                writer.WriteLine("250-localhost" & vbCrLf & "250 AUTH LOGIN")
                            Case "AUTH"
                                ' After each fixed prompt, the next line is read as Base64: first
                                ' the user name, then the password.
                                writer.WriteLine("334 VXNlcm5hbWU6")
                                Dim user As String = Decode(reader.ReadLine())
                                writer.WriteLine("334 UGFzc3dvcmQ6")
                                Logins.Add(user & ":" & Decode(reader.ReadLine()))
                                writer.WriteLine("235 ok")
                            Case "DATA"
                                writer.WriteLine("354 go on")
                                Dim text As New StringBuilder
                                line = reader.ReadLine()
                                ' The text runs up to a line holding a single dot; any other lines
                                ' are kept as they are.
                                Do Until line = "."
                                    text.AppendLine(line)
                                    line = reader.ReadLine()
                                Loop
                                ' Removing "=" before CRLF joins quoted-printable soft line
                                ' breaks, so "Nick=" followed by "Name:" on the next line becomes
                                ' "NickName:" and long body lines can be matched with Contains.
                                Mails.Add(text.ToString().Replace("=" & vbCrLf, ""))
                                writer.WriteLine("250 ok")
                            Case Else
                                ' Every other command, such as MAIL or RCPT, is simply accepted.
                                writer.WriteLine("250 ok")
                        End Select
                        line = reader.ReadLine()
                    Loop
                    writer.WriteLine("221 bye")
                End Using
            Loop
        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
        End Try
    End Sub

    ''' <summary>
    ''' Convert.FromBase64String throws on text that is not Base64; the bytes are read as UTF-8.
    ''' </summary>
    Private Shared Function Decode(ByVal base64 As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(base64))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping closes the listening socket, which ends the serving thread through its Catch.
        listener.Stop()
    End Sub

End Class
