' Stand-in for the web server behind Isubmit.php. A POST to Isubmit.php stores the multipart part
' "uploaded_file" under its file name in the folder named on the command line; a GET of a name
' beside it returns that stored file, or 404. It binds port 80 of the address that the code's host
' names resolve to (127.0.0.1 through /etc/hosts), so it runs as root.
Module WebServer
    ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    Sub Main(args As String())
        Dim folder = Directory.CreateDirectory(args(0)).FullName
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://mappacks.example:80/releases/Mappack_Tester/Data/")
        listener.Prefixes.Add("http://mappack-host.example:80/releases/Mappack_Tester/Data/")
        listener.Start()
        Do
            Dim context = listener.GetContext()
            Try
                Answer(context.Request, context.Response, folder)
                context.Response.Close()
            Catch ex As Exception
                ' Also where the client has gone: the connection is dropped with no answer.
                Console.Error.WriteLine(ex)
                context.Response.Abort()
            End Try
        Loop
    End Sub

    Sub Answer(request As HttpListenerRequest, response As HttpListenerResponse, folder As String)
        Dim name = Path.GetFileName(Uri.UnescapeDataString(request.Url.AbsolutePath))
        If request.HttpMethod = "POST" AndAlso name = "Isubmit.php" Then
            ' Bytes map one to one onto Latin-1 characters, so the file's bytes survive the search.
            Dim body As New MemoryStream
            request.InputStream.CopyTo(body)
            Dim text = Latin1.GetString(body.ToArray())
            Dim boundary = request.ContentType.Substring(request.ContentType.IndexOf("boundary=") + 9)
            Dim part = Regex.Match(text, "name=""uploaded_file"";\s*filename=""([^""]*)""\r?\n(?:[^\r\n]+\r?\n)*\r?\n")
            If Not part.Success Then
                response.StatusCode = 400
                Return
            End If
            Dim start = part.Index + part.Length
            Dim length = text.IndexOf(vbCrLf & "--" & boundary, start) - start
            File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(part.Groups(1).Value)), Latin1.GetBytes(text.Substring(start, length)))
            Console.WriteLine("stored " & part.Groups(1).Value)
        ElseIf request.HttpMethod = "GET" AndAlso File.Exists(Path.Combine(folder, name)) Then
            Dim data = File.ReadAllBytes(Path.Combine(folder, name))
            response.OutputStream.Write(data, 0, data.Length)
        Else
            response.StatusCode = 404
        End If
    End Sub
End Module
