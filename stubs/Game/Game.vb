' Stand-in for the game, a host program that is not rebuilt here. stubs/start copies it into the
' game folder as PopTB.exe and D3DPopTB.exe; started under either name, it records that name and
' its arguments in launch.log beside it and on standard output, and exits.
Module Game
    Sub Main(args As String())
        Dim exe = Reflection.Assembly.GetEntryAssembly().Location
        Dim line = Path.GetFileName(exe) & " " & String.Join(" ", args)
        Console.WriteLine(line)
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(exe), "launch.log"), line & vbNewLine)
    End Sub
End Module
