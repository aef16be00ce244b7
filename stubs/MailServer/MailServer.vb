' Stand-in for the mail server that takes the crash reports: SMTP on 127.0.0.1:2525 with STARTTLS,
' under the certificate in the .pfx named first on the command line (stubs/start makes it for
' mail.bugreports.example). It takes every mail and writes each message to a file of its own in
' the folder named second.
Module MailServer
    Sub Main(args As String())
        Dim certificate As New X509Certificate2(args(0), "")
        Dim folder = Directory.CreateDirectory(args(1)).FullName
        Dim listener As New TcpListener(IPAddress.Loopback, 2525)
        listener.Start()
        Do
            Using client = listener.AcceptTcpClient()
                Try
                    Converse(client.GetStream(), certificate, folder)
                Catch ex As Exception
                    Console.Error.WriteLine(ex)
                End Try
            End Using
        Loop
    End Sub

    Sub Converse(network As Stream, certificate As X509Certificate2, folder As String)
        Dim tls As SslStream = Nothing
        Dim reader As New StreamReader(network)
        Dim writer As New StreamWriter(network) With {.NewLine = vbCrLf, .AutoFlush = True}
        writer.WriteLine("220 mail.bugreports.example ESMTP")
        Do
            Dim line = reader.ReadLine()
            If line Is Nothing Then Return
            Select Case line.Split(" "c)(0).ToUpperInvariant()
                Case "EHLO"
                    writer.WriteLine(If(tls Is Nothing, "250-mail.bugreports.example" & vbCrLf & "250 STARTTLS", "250 mail.bugreports.example"))
                Case "STARTTLS"
                    writer.WriteLine("220 Ready to start TLS")
                    tls = New SslStream(network)
                    tls.AuthenticateAsServer(certificate)
                    reader = New StreamReader(tls)
                    writer = New StreamWriter(tls) With {.NewLine = vbCrLf, .AutoFlush = True}
                Case "DATA"
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim message As New StringBuilder
                    Do
                        line = reader.ReadLine()
                        If line = "." Then Exit Do
                        ' A leading dot that the sender doubled stands once in the message.
                        message.Append(If(line.StartsWith(".."), line.Substring(1), line)).Append(vbCrLf)
                    Loop
                    File.WriteAllText(Path.Combine(folder, Date.Now.Ticks & ".eml"), message.ToString())
                    writer.WriteLine("250 OK")
                Case "QUIT"
                    writer.WriteLine("221 Bye")
                    Return
                Case Else
                    writer.WriteLine("250 OK")
            End Select
        Loop
    End Sub
End Module
