' Stand-in for MLG.exe, which the program runs to learn the server's mappack list: it gets
' mappack.txt from the server and stores its text (empty where there is none) as the value "list"
' of HKEY_CURRENT_USER\Software\CytaFen\Mappack Tester\data, where the program reads it.
Module MLG
    Sub Main()
        Dim list = ""
        Try
            list = New WebClient().DownloadString("http://mappacks.example/releases/Mappack_Tester/Data/mappack.txt")
        Catch e As WebException When TypeOf e.Response Is HttpWebResponse AndAlso CType(e.Response, HttpWebResponse).StatusCode = HttpStatusCode.NotFound
        End Try
        ' Closing the key saves it at once; Mono would otherwise save it some seconds later, or never
        ' once this program has ended.
        Using data = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\CytaFen\Mappack Tester\data")
            data.SetValue("list", list)
        End Using
    End Sub
End Module
