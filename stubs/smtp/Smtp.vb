' Stand-in for the mail server (Gmail's SMTP) that alraro sends through, which can't be reached
' here. An SMTP server on 127.0.0.1 with one account: STARTTLS with the certificate it is given,
' then AUTH LOGIN or PLAIN against that account, then MAIL FROM, RCPT TO and DATA. It refuses mail
' before TLS and AUTH, and writes each accepted message, as received, to the folder as one .eml file.
' Usage: mono smtp.exe PORT USER PASSWORD FOLDER CERTIFICATE.pfx [PFX-PASSWORD]
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

''' <summary>
''' Main gives each connection its own background thread, and Serve keeps that connection's state in
''' locals, so STARTTLS, AUTH, MAIL, RCPT and DATA must follow in that order on one connection. The
''' message counter is the only shared state that connections change.
''' </summary>
Module Smtp

    Private user, password, folder As String
    Private certificate As X509Certificate2
    Private count As Integer
    ''' <summary>Keeps every byte as received.</summary>
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    Sub Main(args As String())
        user = args(1)
        password = args(2)
        folder = args(3)
        certificate = New X509Certificate2(args(4), If(args.Length > 5, args(5), ""))
        Directory.CreateDirectory(folder)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("smtp stand-in on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Threading.Thread(Sub()
                                                   Try
                                                       Serve(client)
                                                   Catch ex As Exception
                                                       Console.WriteLine(ex.Message)
                                                   End Try
                                               End Sub)
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Using client
            Dim stream As Stream = client.GetStream()
            Dim reader As New StreamReader(stream, Latin1)
            Dim writer As New StreamWriter(stream, Latin1) With {.NewLine = vbCrLf, .AutoFlush = True}
            Dim tls As Boolean = False, authenticated As Boolean = False
            Dim from As String = Nothing
            Dim recipients As New List(Of String)
            writer.WriteLine("220 localhost ESMTP stand-in")
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
                Dim argument As String = If(line.Length > verb.Length, line.Substring(verb.Length).Trim(), "")
                Select Case verb
                    Case "EHLO", "HELO"
                        writer.WriteLine("250-localhost")
                        writer.WriteLine(If(tls, "250-AUTH LOGIN PLAIN", "250-STARTTLS"))
                        writer.WriteLine("250 8BITMIME")
                    Case "STARTTLS"
                        If tls Then
                            writer.WriteLine("503 5.5.1 TLS already active")
                            Continue Do
                        End If
                        writer.WriteLine("220 2.0.0 Ready to start TLS")
                        Dim secure As New SslStream(stream, False)
                        secure.AuthenticateAsServer(certificate)
                        stream = secure
                        reader = New StreamReader(stream, Latin1)
                        writer = New StreamWriter(stream, Latin1) With {.NewLine = vbCrLf, .AutoFlush = True}
                        tls = True
                        authenticated = False
                    Case "AUTH"
                        If Not tls Then
                            writer.WriteLine("530 5.7.0 Must issue a STARTTLS command first")
                            Continue Do
                        End If
                        Dim parts As String() = argument.Split(" "c)
                        Dim givenUser, givenPassword As String
                        Select Case parts(0).ToUpperInvariant()
                            Case "PLAIN"
                                Dim response As String = If(parts.Length > 1, parts(1), Ask(writer, reader, ""))
                                Dim fields As String() = Decode(response).Split(ChrW(0))
                                givenUser = fields(fields.Length - 2)
                                givenPassword = fields(fields.Length - 1)
                            Case "LOGIN"
                                givenUser = Decode(If(parts.Length > 1, parts(1), Ask(writer, reader, "VXNlcm5hbWU6")))
                                givenPassword = Decode(Ask(writer, reader, "UGFzc3dvcmQ6"))
                            Case Else
                                writer.WriteLine("504 5.5.4 Unrecognized authentication type")
                                Continue Do
                        End Select
                        authenticated = givenUser = user AndAlso givenPassword = password
                        writer.WriteLine(If(authenticated, "235 2.7.0 Authentication successful", "535 5.7.8 Username and Password not accepted"))
                    Case "MAIL"
                        If Not tls OrElse Not authenticated Then
                            writer.WriteLine("530 5.7.0 Authentication required")
                            Continue Do
                        End If
                        from = argument
                        recipients.Clear()
                        writer.WriteLine("250 2.1.0 OK")
                    Case "RCPT"
                        If from Is Nothing Then
                            writer.WriteLine("503 5.5.1 MAIL first")
                            Continue Do
                        End If
                        recipients.Add(argument)
                        writer.WriteLine("250 2.1.5 OK")
                    Case "DATA"
                        If recipients.Count = 0 Then
                            writer.WriteLine("503 5.5.1 RCPT first")
                            Continue Do
                        End If
                        writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                        Dim message As New StringBuilder()
                        Do
                            Dim dataLine As String = reader.ReadLine()
                            If dataLine Is Nothing OrElse dataLine = "." Then Exit Do
                            ' The SMTP standard drops the leading period from any data line that
                            ' starts with one. This server drops it only from lines that start
                            ' with two, so a line such as ".x" keeps its period.
                            message.Append(If(dataLine.StartsWith(".."), dataLine.Substring(1), dataLine)).Append(vbCrLf)
                        Loop
                        Dim name As String = DateTime.Now.ToString("yyyyMMddHHmmssfff") & "-" & Threading.Interlocked.Increment(count) & ".eml"
                        File.WriteAllText(Path.Combine(folder, name), message.ToString(), Latin1)
                        from = Nothing
                        recipients.Clear()
                        writer.WriteLine("250 2.0.0 OK queued as " & name)
                    Case "RSET"
                        from = Nothing
                        recipients.Clear()
                        writer.WriteLine("250 2.0.0 OK")
                    Case "NOOP"
                        writer.WriteLine("250 2.0.0 OK")
                    Case "QUIT"
                        writer.WriteLine("221 2.0.0 Bye")
                        Exit Do
                    Case Else
                        writer.WriteLine("502 5.5.2 Command not recognized")
                End Select
            Loop
        End Using
    End Sub

    Private Function Ask(writer As StreamWriter, reader As StreamReader, challenge As String) As String
        writer.WriteLine("334 " & challenge)
        Return reader.ReadLine()
    End Function

    Private Function Decode(base64 As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(base64))
    End Function

End Module
