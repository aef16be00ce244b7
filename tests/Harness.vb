Imports System.Reflection

''' <summary>
''' Starts the program in this process on its own thread, as My.Application starts it, and works
''' its windows the way a user does. As a program of its own, "MappackTester.Tests.exe scenario",
''' it runs the scenarios that end the process.
''' </summary>
Module Harness
    Public ReadOnly Run As String = "/tmp/mappack-tester/"
    Private core As Mappack_Tester.CoreMM
    ' A child prints each dialog's message before it is answered, as the answer may end it.
    Private echo As Boolean
    Private program As Threading.Thread

    Function Start() As Mappack_Tester.CoreMM
        If core Is Nothing Then
            program = New Threading.Thread(Sub() GetType(Mappack_Tester.CoreMM).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
            program.SetApartmentState(Threading.ApartmentState.STA)
            program.IsBackground = True
            program.Start()
            core = Until(Function() Application.OpenForms.OfType(Of Mappack_Tester.CoreMM).FirstOrDefault())
        End If
        Return core
    End Function

    ''' <summary>Runs f on the program's thread and waits for it.</summary>
    Function OnUi(Of T)(f As Func(Of T)) As T
        Return CType(core.Invoke(f), T)
    End Function

    Sub OnUi(a As Action)
        core.Invoke(a)
    End Sub

    ''' <summary>Clicks c on the program's thread without waiting, as a click may open a dialog.</summary>
    Sub Click(c As Control)
        core.BeginInvoke(New Action(Sub()
                                        Try
                                            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
                                        Catch ex As TargetInvocationException
                                            clickFailure = ex.InnerException
                                        End Try
                                    End Sub))
    End Sub

    ' What a click's handler let out, where a user's click would end the program; Until throws it.
    Private clickFailure As Exception

    ''' <summary>Waits up to 30 s for f to give something other than Nothing or False.</summary>
    Function Until(Of T)(f As Func(Of T)) As T
        Dim deadline = Date.Now.AddSeconds(30)
        Do
            Dim failure = Threading.Interlocked.Exchange(clickFailure, Nothing)
            If failure IsNot Nothing Then Throw New Exception("A click let out an exception.", failure)
            Try
                Dim value = f()
                If value IsNot Nothing AndAlso Not value.Equals(False) Then Return value
            Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is IOException
                ' the form list changed while it was read, or a file is being written
            End Try
            If Date.Now > deadline Then Throw New TimeoutException()
            Threading.Thread.Sleep(100)
        Loop
    End Function

    Function Find(Of T As Form)() As T
        Return Until(Function() OnUi(Function() Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)))
    End Function

    ''' <summary>
    ''' Waits for a message box or a file or colour dialog, lets fill work on it, presses its
    ''' button named press and returns its message (a dialog's title).
    ''' </summary>
    Function Dialog(press As String, Optional fill As Action(Of Form) = Nothing) As String
        Return Until(Function() OnUi(Function()
                                         Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso {GetType(MessageBox), GetType(CommonDialog)}.Contains(f.GetType().DeclaringType))
                                         If box Is Nothing Then Return Nothing
                                         fill?.Invoke(box)
                                         Dim text = If(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(box), box.Text)
                                         If echo Then Console.WriteLine(text)
                                         box.Controls.OfType(Of Button).First(Function(b) b.Text = press).PerformClick()
                                         Return text
                                     End Function))
    End Function

    ''' <summary>Chooses a file in an open file dialog.</summary>
    Function Browse(file As String) As String
        Return Dialog("Open", Sub(box) box.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file)
    End Function

    ''' <summary>Runs this program as a child, in folder with the environment given, and returns what it printed, once it ended well.</summary>
    Function Child(folder As String, scenario As String, Optional variable As String = "", Optional value As String = "") As String
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MappackTester.Tests.exe") & """ " & scenario)
        start.WorkingDirectory = folder
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        If variable <> "" Then start.EnvironmentVariables(variable) = value
        Using p = Process.Start(start)
            Dim errors = p.StandardError.ReadToEndAsync()
            Dim output = p.StandardOutput.ReadToEnd() & errors.Result
            Assert.True(p.WaitForExit(60000))
            Assert.DoesNotContain("did not end", output)
            Assert.DoesNotContain("FATAL", output)
            Assert.Equal(0, p.ExitCode)
            Return output
        End Using
    End Function

    ' The scenarios that end the program: by its End statement, or by closing CoreMM.
    Sub Main(args As String())
        echo = True
        Start()
        Select Case args(0)
            Case "ptc"
                ' PTC's checks at load: the error box, then the program ends.
                Click(core.Button2)
                Dialog("OK")
            Case "crash"
                ' Upload OK with no file chosen: the crash report, then Send.
                Click(core.Button1)
                Click(Find(Of Mappack_Tester.UploadMAP).OK_Button)
                Dim report = Find(Of Mappack_Tester.Crash)()
                Console.WriteLine(OnUi(Function() report.TextBox2.Text))
                OnUi(Sub() report.TextBox1.Text = "Upload broke")
                Click(report.Button1)
                Dialog("OK")
            Case "close"
                ' Close sends the WM_CLOSE that the close button's WM_DELETE_WINDOW becomes.
                OnUi(Sub() core.Close())
                program.Join()
                Return
        End Select
        Threading.Thread.Sleep(30000)
        Console.WriteLine("did not end")
    End Sub
End Module
