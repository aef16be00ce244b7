<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's jobs, each started from its main window CoreMM as a user starts it, against the
''' stand-ins that stubs/start runs (their files under /tmp/mappack-tester).
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' The 36 characters that end the palette names pal0-&lt;c&gt;.dat; tests walk all of them, so
    ''' every palette file is checked, not just one.
    ''' </summary>
    Const Suffixes = "0123456789abcdefghijklmnopqrstuvwxyz"
    ReadOnly core As Mappack_Tester.CoreMM
    ReadOnly www As String = Run & "www/"
    ReadOnly game As String = Run & "game/"

    Sub New()
        ' Relative names such as MLG.exe, backup.dll and Data/Colors/Red/ then resolve in the
        ' build folder, both for the program and for these tests.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' Start keeps one CoreMM, so the program is started once and shared by every test
        ' instance; tests therefore run one at a time.
        core = Start()
    End Sub

    Function Items() As String
        ' Joined with commas so a whole list compares at once, e.g. "first.zip,second.zip".
        Return OnUi(Function() String.Join(",", core.ListBox1.Items.Cast(Of String)))
    End Function

    Function Palette(suffix As Char, Optional folder As String = Nothing) As Byte()
        ' With folder "Data/Colors/Red/" and suffix "0" this reads
        ' Data/Colors/Red/data/pal0-0.dat; without a folder it reads the game's copy.
        Return File.ReadAllBytes(If(folder, game) & "data/pal0-" & suffix & ".dat")
    End Function

    Function Upload(name As String) As Byte()
        Dim zip = Path.Combine(Path.GetTempPath(), name)
        ' A fresh GUID's 16 bytes make the upload's content unique, so an equal stored file proves
        ' this very upload arrived.
        Dim data = Guid.NewGuid().ToByteArray()
        File.WriteAllBytes(zip, data)
        Click(core.Button1)
        Dim form = Find(Of Mappack_Tester.UploadMAP)()
        Click(form.Button1)
        Browse(zip)
        ' OK is pressed only once the chosen path is in TextBox1; OK with an empty box is the
        ' crash case.
        Until(Function() OnUi(Function() form.TextBox1.Text = zip AndAlso form.Visible))
        Click(form.OK_Button)
        ' The form hiding marks the upload as finished, so callers can read the server's files
        ' right after.
        Until(Function() Not OnUi(Function() form.Visible))
        Return data
    End Function

    Sub Signal(name As String, pid As String)
        ' Sends the named signal through kill, e.g. "kill -STOP 1234".
        Process.Start(New ProcessStartInfo("kill", "-" & name & " " & pid) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    Function OpenPtc() As Mappack_Tester.PTC
        ' Any PTC left open is closed first, so Find returns one that has just run its load.
        OnUi(Sub() Application.OpenForms.OfType(Of Mappack_Tester.PTC).ToList().ForEach(Sub(f) f.Close()))
        Click(core.Button2)
        Dim ptc = Find(Of Mappack_Tester.PTC)()
        ' Tests click only after the load has filled ListView1 with its 32 items.
        Until(Function() OnUi(Function() ptc.ListView1.Items.Count = 32))
        Return ptc
    End Function

    <Fact>
    Sub StartJoinsMainUnderTheVersionTitle()
        Assert.Equal("Multiplayer Mappack Tester V" & GetType(Mappack_Tester.CoreMM).Assembly.GetName().Version.ToString(), OnUi(Function() core.Text))
        Using irc As New Watcher
            ' Polls until the name CoreMM actually got, with any underscores Login added, shows in
            ' #main.
            Until(Function() irc.Names().Contains(OnUi(Function() core.irc.Nickname)))
        End Using
    End Sub

    <Fact>
    Sub RefreshAndTheRefreshMessageShowTheServersList()
        File.WriteAllText(www & "mappack.txt", "first.zip" & vbCrLf & "second.zip")
        Click(core.Button3)
        Until(Function() Items() = "first.zip,second.zip")
        ' The leading blank line is dropped by the split's RemoveEmptyEntries, leaving only
        ' "third.zip".
        File.WriteAllText(www & "mappack.txt", vbCrLf & "third.zip")
        Using irc As New Watcher
            ' This exact text makes CoreMM click Refresh (Button3) on its own thread.
            irc.Send("PRIVMSG #main :ReFresHMPNP20")
            Until(Function() Items() = "third.zip")
        End Using
    End Sub

    <Fact>
    Sub UploadStoresTheZipAndTheListAndTellsMain()
        File.WriteAllText(www & "mappack.txt", vbCrLf & "old.zip")
        ' The watcher joins before the upload so it is in #main when the announcement comes.
        Using irc As New Watcher
            Dim data = Upload("new.zip")
            ' The new name is appended after a CRLF, keeping the old text as it stood.
            Assert.Equal(vbCrLf & "old.zip" & vbCrLf & "new.zip", File.ReadAllText(www & "mappack.txt"))
            Assert.Equal(data, File.ReadAllBytes(www & "new.zip"))
            Assert.Equal("old.zip,new.zip", Items())
            irc.WaitFor("PRIVMSG #main :ReFresHMPNP20")
        End Using
        ' The next upload is not kept waiting for a connection that the last one still holds.
        Dim watch = Stopwatch.StartNew()
        Assert.Equal(Upload("newer.zip"), File.ReadAllBytes(www & "newer.zip"))
        Assert.InRange(watch.Elapsed.TotalSeconds, 0, 30)
    End Sub

    <Fact>
    Sub UploadOfAListedNameLeavesTheListAsItWas()
        File.WriteAllText(www & "mappack.txt", vbCrLf & "listed.zip")
        Dim data = Upload("listed.zip")
        ' The file is still overwritten, but a name already listed is not added twice.
        Assert.Equal(vbCrLf & "listed.zip", File.ReadAllText(www & "mappack.txt"))
        Assert.Equal(data, File.ReadAllBytes(www & "listed.zip"))
    End Sub

    <Fact>
    Sub UploadThatTakesTooLongIsAborted()
        Dim zip = Path.Combine(Path.GetTempPath(), "slow.zip")
        File.WriteAllText(zip, "slow")
        File.Delete(www & "slow.zip")
        Click(core.Button1)
        Dim form = Find(Of Mappack_Tester.UploadMAP)()
        Click(form.Button1)
        Browse(zip)
        Until(Function() OnUi(Function() form.TextBox1.Text = zip))
        ' A 1 s timeout brings the abort quickly instead of after the form's own interval.
        OnUi(Sub() form.Timeout.Interval = 1000)
        ' The web server stops answering, so MLG.exe waits on it.
        Dim server = File.ReadAllText(Run & "www.pid").Trim()
        Signal("STOP", server)
        Try
            Click(form.OK_Button)
            Assert.Equal("Operation Has Taken To Long To Complete. Aborting...", Dialog("OK"))
            Until(Function() OnUi(Function() form.IsDisposed))
        Finally
            ' The server resumes even if the test fails, as later tests need it.
            Signal("CONT", server)
        End Try
        ' Time for a late store to land, so the check below shows the aborted upload never
        ' arrived.
        Threading.Thread.Sleep(2000)
        Assert.False(File.Exists(www & "slow.zip"))
    End Sub

    <Fact>
    Sub CleanServerStoresRestoreLevelsAndCoreMMGoesOn()
        ' More cleans than a host's two connections: each frees its own.
        For attempt = 1 To 3
            File.WriteAllText(www & "mappack.txt", "some.zip")
            Click(core.Button4)
            ' The clean leaves "Restore Levels" as the whole list.
            Until(Function() File.ReadAllText(www & "mappack.txt") = "Restore Levels")
        Next
        Click(core.Button3)
        Until(Function() Items() = "Restore Levels")
    End Sub

    <Fact>
    Sub SaveCopiesThePickedPreset()
        Dim ptc = OpenPtc()
        Click(ptc.Red)
        Click(ptc.Button1)
        Assert.Equal("Settings Saved!", Dialog("OK"))
        For Each s In Suffixes
            ' Each of the 36 palettes must equal the Red preset's file byte for byte.
            Assert.Equal(Palette(s, "Data/Colors/Red/"), Palette(s))
        Next
    End Sub

    <Fact>
    Sub CustomColoursLandInTheirTribesEntriesOnly()
        ' Only pal0-0 is read, yet it is the expected base for every suffix, so this holds only
        ' while all palettes start alike.
        Dim before = Palette("0"c)
        Dim ptc = OpenPtc()
        Dim blue = Color.FromArgb(1, 2, 3), red = Color.FromArgb(200, 100, 50)
        OnUi(Sub() ptc.CheckBox1.Checked = True)
        Click(ptc.Blue)
        ' The fill sets the dialog's colour before OK, so the dialog returns that colour.
        Dialog("OK", Sub(box) ptc.ColorDialog1.Color = blue)
        ' Blue's click ends after its dialog has gone; Red's click before that would share its dialog.
        Until(Function() OnUi(Function() ptc.Blue.BackColor.ToArgb() = blue.ToArgb()))
        Click(ptc.Red)
        Dialog("OK", Sub(box) ptc.ColorDialog1.Color = red)
        Until(Function() OnUi(Function() ptc.Red.BackColor.ToArgb() = red.ToArgb()))
        Click(ptc.Button1)
        Assert.Equal("Settings Saved!", Dialog("OK"))
        For Each s In Suffixes
            Dim expected = CType(before.Clone(), Byte())
            For entry = 0 To 7
                ' Each entry is stored blue, green, red.
                Array.Copy({blue.B, blue.G, blue.R, CByte(0)}, 0, expected, 864 + 4 * entry, 4)
                ' For entry 0, blue (1,2,3) lands at bytes 864-867 as 3,2,1,0 and red (200,100,50)
                ' at 960-963 as 50,100,200,0; the fourth byte is 0.
                Array.Copy({red.B, red.G, red.R, CByte(0)}, 0, expected, 864 + 4 * (24 + entry), 4)
            Next
            Assert.Equal(expected, Palette(s))
        Next
    End Sub

    <Fact>
    Sub DefaultRestoresThePalettesFromBackup()
        Dim ptc = OpenPtc()
        For Each s In Suffixes
            ' Every palette is zeroed so that only a full restore can pass.
            File.WriteAllBytes(game & "data/pal0-" & s & ".dat", New Byte(1023) {})
        Next
        Click(ptc.Button2)
        Click(Find(Of Mappack_Tester.Confim)().Button1)
        ' OnUi's Invoke is queued behind the click, so the click has run and disabled PTC by now.
        Assert.False(OnUi(Function() ptc.Enabled))
        ' PTC is enabled again and its title reset only when the Restore worker has ended.
        Until(Function() OnUi(Function() ptc.Enabled AndAlso ptc.Text = "Populous Tribe Customizer 1.0"))
        ' backup.dll is read as a zip archive; its entries give the expected bytes.
        Using backup = Ionic.Zip.ZipFile.Read("backup.dll")
            For Each s In Suffixes
                Dim original As New MemoryStream
                backup("data/pal0-" & s & ".dat").Extract(original)
                Assert.Equal(original.ToArray(), Palette(s))
            Next
        End Using
    End Sub

    <Fact>
    Sub SaveTellsOfAPaletteThatCannotBeOpened()
        Dim ptc = OpenPtc()
        ' With pal0-z out of data, the save fails on that file: first its own message, then the
        ' crash report.
        File.Move(game & "data/pal0-z.dat", game & "pal0-z.away")
        Try
            OnUi(Sub() ptc.CheckBox1.Checked = True)
            Click(ptc.Button1)
            Assert.Equal("Cannot open palette file", Dialog("OK"))
            Assert.StartsWith("It appears something went wrong.", Dialog("OK"))
        Finally
            File.Move(game & "pal0-z.away", game & "data/pal0-z.dat")
        End Try
    End Sub

    <Fact>
    Sub LaunchStartsTheGameInHardwareOrSoftware()
        Dim log = game & "launch.log"
        File.Delete(log)
        Dim ptc = OpenPtc()
        Click(ptc.Button3)
        Dialog("Yes")
        Until(Function() File.Exists(log) AndAlso File.ReadAllText(log) = "D3DPopTB.exe /allres" & vbCrLf)
        Click(ptc.Button3)
        Dialog("No")
        Until(Function() File.ReadAllText(log).EndsWith(vbCrLf & "PopTB.exe /allres" & vbCrLf))
    End Sub

    <Fact>
    Sub ClosingCoreMMEndsTheProgramQuietly()
        ' A child process, since closing CoreMM ends its program; Child asserts exit code 0 and no
        ' "did not end".
        Child(Environment.CurrentDirectory, "close")
    End Sub

    <Fact>
    Sub PtcEndsWithoutBackupOrTheGamesKey()
        Dim empty = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' The empty folder has no backup.dll; the second run points Mono's registry at it, so the
        ' game's key is missing.
        Assert.Contains("ERROR: Backup.dll is not found!", Child(empty, "ptc"))
        Assert.Contains("Populous Is Not Found", Child(Environment.CurrentDirectory, "ptc", "MONO_REGISTRY_PATH", empty))
    End Sub

    <Fact>
    Sub SendMailsTheCrashReportOfAnUploadWithNoFile()
        File.WriteAllText(www & "mappack.txt", "kept.zip")
        Dim before = Directory.GetFiles(Run & "mail")
        Dim output = Child(Environment.CurrentDirectory, "crash")
        Assert.Contains("ERROR REPORT INFORMATION", output)
        Assert.Contains("Thank You, The Application will now restart.", output)
        ' A failed upload leaves the server's list untouched.
        Assert.Equal("kept.zip", File.ReadAllText(www & "mappack.txt"))
        ' The report is the single file new in the mail folder since the run began.
        Dim mail = File.ReadAllText(Directory.GetFiles(Run & "mail").Except(before).Single())
        Assert.Contains("Subject: MultiPlayer Mappack Test Client Client Crash Report Upload broke | " & Environment.UserName, mail)
        Assert.Contains("Upload broke" & vbCrLf & "-----------------------------------------" & vbCrLf & "ERROR REPORT INFORMATION", mail)
    End Sub

    <Fact>
    Sub IgnoreAfterAFailedRefreshEnablesCoreMM()
        ' Without MLG.exe, Refresh fails and reaches crash_handler, which disables CoreMM.
        File.Move("MLG.exe", "MLG.away")
        Try
            Click(core.Button3)
            Dim report = Find(Of Mappack_Tester.Crash)()
            Assert.Contains("ERROR REPORT INFORMATION", OnUi(Function() report.TextBox2.Text))
            Assert.False(OnUi(Function() core.Enabled))
            ' Button2 is Crash's Ignore, which enables CoreMM again.
            Click(report.Button2)
            Until(Function() OnUi(Function() core.Enabled))
        Finally
            File.Move("MLG.away", "MLG.exe")
        End Try
    End Sub
End Class
