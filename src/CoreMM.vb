Public Class CoreMM
    Public Version As String = My.Application.Info.Version.ToString
    Public WithEvents irc As New IrcClient

    Private Sub CoreMM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Multiplayer Mappack Tester V" & Version
        Dim listener As New System.Threading.Thread(AddressOf Listen)
        listener.IsBackground = True
        listener.Start()
    End Sub

    ''' <summary>
    ''' Runs on a background thread: joins #main and listens there until the connection ends.
    ''' </summary>
    Private Sub Listen()
        On Error GoTo ender
        irc.Connect("mappacks.example", 6667)
        irc.Login(Environment.UserName, Environment.UserName)
        irc.RfcJoin("#main")
        irc.Listen()
        Exit Sub
ender:
        ' Once CoreMM is closed its handle is gone, and the listener ends quietly.
        If IsHandleCreated Then Invoke(New Action(Of Exception)(AddressOf ReportError), Err.GetException())
    End Sub

    Private Sub ReportError(ByVal failure As Exception)
        ' Err belongs to each thread, so the listener's error is set again on the form's thread.
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(failure)
        crash_handler()
    End Sub

    Private Sub irc_OnChannelMessage(ByVal sender As Object, ByVal e As IrcEventArgs) Handles irc.OnChannelMessage
        If e.Data.Message = "ReFresHMPNP20" Then BeginInvoke(New MethodInvoker(AddressOf Button3.PerformClick))
    End Sub

    ''' <summary>
    ''' Reads the list that MLG.exe stores. The key is opened and closed here, because Mono's
    ''' Registry.GetValue leaves it open and then keeps answering the value it read first.
    ''' </summary>
    Public Function ReadList() As String
        Using data = My.Computer.Registry.CurrentUser.OpenSubKey("Software\CytaFen\Mappack Tester\data")
            Return data.GetValue("list", "")
        End Using
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error GoTo ender
        ' MLG.exe stores the server's list in the registry before it exits.
        Process.Start("MLG.exe").WaitForExit()
        ListBox1.Items.Clear()
        ListBox1.Items.AddRange(ReadList().Split(New String() {vbNewLine}, StringSplitOptions.RemoveEmptyEntries))
        Exit Sub
ender:
        crash_handler()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        UploadMAP.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        PTC.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' CS closes itself at load, after which Mono's Show throws on the disposed form.
        On Error Resume Next
        CS.Show()
    End Sub

    ''' <summary>
    ''' Shows the same error report as UploadMAP does and keeps this window disabled until Crash's
    ''' Ignore enables it again.
    ''' </summary>
    Public Sub crash_handler()
        UploadMAP.crash_handler()
        Me.Enabled = False
    End Sub
End Class
