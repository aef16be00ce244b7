' Stand-in for the Meebey.SmartIrc4net library, which no package registry serves: only the members
' that the Mappack Tester calls, speaking plain IRC over TCP (NICK, USER, JOIN, PRIVMSG, PING/PONG).
Public Enum SendType
    Message
End Enum

Public Class IrcMessageData
    Public Property Channel As String
    Public Property Message As String
End Class

Public Class IrcEventArgs
    Inherits EventArgs
    Public Property Data As IrcMessageData
End Class

Public Delegate Sub IrcEventHandler(sender As Object, e As IrcEventArgs)

Public Class IrcClient
    Private reader As StreamReader
    Private writer As StreamWriter

    Public Property Nickname As String

    Public Event OnChannelMessage As IrcEventHandler

    Public Sub Connect(address As String, port As Integer)
        Dim stream = New TcpClient(address, port).GetStream()
        reader = New StreamReader(stream)
        writer = New StreamWriter(stream) With {.NewLine = vbCrLf, .AutoFlush = True}
    End Sub

    ''' <summary>
    ''' Registers and waits for the server's welcome (001); while the nickname is taken (433) it
    ''' tries it again with an underscore added.
    ''' </summary>
    Public Sub Login(nick As String, realname As String)
        Nickname = nick
        WriteLine("NICK " & nick)
        WriteLine("USER " & nick & " 0 * :" & realname)
        Do
            Dim reply = ReadLine().Split(" "c)
            If reply.Length < 2 Then Continue Do
            If reply(1) = "001" Then Exit Do
            If reply(1) = "433" Then
                Nickname &= "_"
                WriteLine("NICK " & Nickname)
            End If
        Loop
    End Sub

    Public Sub RfcJoin(channel As String)
        WriteLine("JOIN " & channel)
    End Sub

    Public Sub SendMessage(type As SendType, destination As String, message As String)
        WriteLine("PRIVMSG " & destination & " :" & message)
    End Sub

    ''' <summary>
    ''' Reads until the connection ends, raising OnChannelMessage for each message to a channel.
    ''' </summary>
    Public Sub Listen()
        Do
            Dim parts = ReadLine().Split(New Char() {" "c}, 4)
            If parts.Length = 4 AndAlso parts(1) = "PRIVMSG" AndAlso parts(2).StartsWith("#") Then
                Dim data As New IrcMessageData With {.Channel = parts(2), .Message = parts(3).Substring(1)}
                RaiseEvent OnChannelMessage(Me, New IrcEventArgs With {.Data = data})
            End If
        Loop
    End Sub

    ' Answers the server's PING on the way.
    Private Function ReadLine() As String
        Dim line = reader.ReadLine()
        If line Is Nothing Then Throw New IOException("The IRC server closed the connection.")
        If line.StartsWith("PING ") Then WriteLine("PONG " & line.Substring(5))
        Return line
    End Function

    Private Sub WriteLine(line As String)
        SyncLock writer
            writer.WriteLine(line)
        End SyncLock
    End Sub
End Class
