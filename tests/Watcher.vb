''' <summary>A tester of its own on #main, reading the IRC server's lines.</summary>
Class Watcher
    Implements IDisposable
    ''' <summary>
    ''' A 30 s receive timeout makes a stalled ReadLine throw rather than hang the test.
    ''' </summary>
    ReadOnly client As New Net.Sockets.TcpClient("mappacks.example", 6667) With {.ReceiveTimeout = 30000}
    ReadOnly reader As New StreamReader(client.GetStream())

    Sub New()
        ' e.g. TickCount 1234567 gives nickname w34567.
        Send("NICK w" & Environment.TickCount Mod 100000)
        Send("USER watcher 0 * :watcher")
        ' 001 is the welcome; 366 ends the name list sent after joining.
        WaitFor(" 001 ")
        Send("JOIN #main")
        WaitFor(" 366 ")
    End Sub

    Sub Send(line As String)
        Dim bytes = Text.Encoding.ASCII.GetBytes(line & vbCrLf)
        client.GetStream().Write(bytes, 0, bytes.Length)
    End Sub

    Function WaitFor(part As String) As String
        Do
            Dim line = reader.ReadLine()
            ' PINGs are answered while waiting, so the server keeps the watcher connected.
            If line.StartsWith("PING ") Then Send("PONG " & line.Substring(5))
            If line.Contains(part) Then Return line
        Loop
    End Function

    ''' <summary>The nicknames in #main.</summary>
    Function Names() As String()
        Send("NAMES #main")
        Dim line = WaitFor(" 353 ")
        ' Takes the 353 reply's names after its last colon and strips @ and +, e.g. "@w1 +w2 w3"
        ' gives w1, w2, w3.
        Return line.Substring(line.LastIndexOf(":") + 1).Split(" "c).Select(Function(n) n.TrimStart("@"c, "+"c)).ToArray()
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        client.Close()
    End Sub
End Class
