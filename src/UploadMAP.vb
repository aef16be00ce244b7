' Submits a zip file the user picks. The OK handler runs MLG.exe hidden and keeps the form
' responsive until it exits. It then reads CoreMM's list and, if the picked name is not yet a
' whole line of it, appends the name, saves the result as mappack.txt and posts it before posting
' the zip itself. Both posts go through upload, which builds a multipart/form-data body by hand.
' Button1 must pick the file first. The Timeout timer runs from the OK click until success or
' error, and closes the form if that takes too long.
Imports System.IO
Imports System.Net
Imports System.Text
Imports Meebey.SmartIrc4net

Public Class UploadMAP
    ''' <summary>
    ''' Used only to fill the operating system details of the crash report.
    ''' </summary>
    Dim os As OperatingSystem = Environment.OSVersion
    ''' <summary>
    ''' Holds just the picked file's name without its folder, and stays Nothing until Button1 picks
    ''' a file.
    ''' </summary>
    Dim safename As Object
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any error jumps to ender, which stops Timeout and shows the crash report.
        On Error GoTo ender
        Timeout.Start()
        ' Disabling blocks a second OK click while DoEvents pumps messages below.
        Me.Enabled = False
        ' WriteAllText later appends, so deleting first makes mappack.txt hold only the current
        ' list and the new name.
        If My.Computer.FileSystem.FileExists("mappack.txt") Then
            Kill("mappack.txt")
        End If
        Dim process As New Process
        Dim processStartInfo As New ProcessStartInfo
        processStartInfo.FileName = "MLG.exe"
        processStartInfo.CreateNoWindow = True
        processStartInfo.WindowStyle = ProcessWindowStyle.Hidden
        process.StartInfo = processStartInfo
        process.Start()
        ' The form goes on handling its messages while MLG.exe runs, so Timeout can tick and close
        ' it, which aborts the upload. The registry list is read only after MLG.exe exits.
        Do Until process.WaitForExit(100) OrElse IsDisposed
            Application.DoEvents()
        Loop
        process.Close()
        ' If Timeout closed the form during the wait, nothing is posted.
        If IsDisposed Then Exit Sub
        Dim _list As String = CoreMM.ReadList()
        ' The name counts as listed only as a whole line of the list, so "pack.zip" is not taken
        ' for "bigpack.zip". The first Contains throws where no file was picked, before anything
        ' is posted, and the handler shows the crash report.
        If _list.Contains(safename) AndAlso (vbNewLine & _list & vbNewLine).Contains(vbNewLine & safename & vbNewLine) Then
            '' The Same Mappack has already been submitted. 
        Else
            ' With the list "a.zip" and the pick "b.zip", the file holds "a.zip", a line break,
            ' then "b.zip".
            My.Computer.FileSystem.WriteAllText("mappack.txt", _list & vbNewLine & safename, True)
            upload("mappack.txt", "http://mappacks.example/releases/Mappack_Tester/Data/Isubmit.php")

        End If
       
        ' The zip itself is posted whether or not its name was already listed.
        upload(TextBox1.Text, "http://mappacks.example/releases/Mappack_Tester/Data/Isubmit.php")
        CoreMM.Button3.PerformClick()
        CoreMM.irc.SendMessage(SendType.Message, "#main", "ReFresHMPNP20")
        Me.Enabled = True
        Timeout.Stop()
        Me.Close()


        Exit Sub
ender:
        Timeout.Stop()
        crash_handler()
    End Sub
    ''' <summary>
    ''' Err still holds the error here because this runs from the ender handler of the OK click.
    ''' </summary>
    Sub crash_handler()
        Crash.Show()
        Hide()
        Crash.TextBox2.Text = "ERROR REPORT INFORMATION: " & vbNewLine & vbNewLine & Err.Description & vbNewLine & vbNewLine & "Operating System Detaiils" & vbNewLine & "64 Bit Operating System: ERROR" & vbNewLine & "OS Version: " & os.Version.ToString & vbNewLine & "OS Platoform: " & os.Platform.ToString & vbNewLine & "OS SP: " & os.ServicePack.ToString & vbNewLine & "OS Version String: " & os.VersionString.ToString & vbNewLine & vbNewLine & "CRASH REPORT INFORMATION" & vbNewLine & vbNewLine & Err.GetException.ToString
    End Sub
    Private Shared Sub upload(ByVal path As String, ByVal site As String)
        On Error GoTo ender
     
           
        Dim boundary As String
        Dim message As StringBuilder
        Dim bytes As Byte()
        Dim request As HttpWebRequest
        Dim requestStream As Stream
        Dim endBoundaryBytes As Byte()
        Dim fileData As Byte()

        ' The random name serves as the part boundary and must not occur inside the file data.
        boundary = System.IO.Path.GetRandomFileName()

        message = New StringBuilder()
        message.AppendLine(String.Concat("--", boundary))
        message.Append("Content-Disposition: form-data; name=""uploaded_file"";")
        message.AppendFormat("filename=""{0}""", System.IO.Path.GetFileName(path))
        message.AppendLine()
        message.AppendLine("Content-Type: application/octet-stream")
        message.AppendLine()


        bytes = System.Text.Encoding.UTF8.GetBytes(message.ToString)
        ' The leading CrLf ends the file part, and the trailing "--" marks the last part.
        endBoundaryBytes = System.Text.Encoding.ASCII.GetBytes(String.Concat(ControlChars.CrLf, "--", boundary, "--", ControlChars.CrLf))

        request = DirectCast(WebRequest.Create(site), HttpWebRequest)


        request.ContentType = String.Concat("multipart/form-data; boundary=", boundary)
        ' The length must equal exactly what the three writes below send: header bytes, file size
        ' and closing boundary.
        request.ContentLength = bytes.Length + (New System.IO.FileInfo(path)).Length + endBoundaryBytes.Length

        request.Method = "POST"

        requestStream = request.GetRequestStream()
        requestStream.Write(bytes, 0, bytes.Length)
        fileData = My.Computer.FileSystem.ReadAllBytes(path)
        requestStream.Write(fileData, 0, fileData.Length)
        requestStream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length)
        requestStream.Close()
        ' Reading the answer frees the connection for the next upload.
        request.GetResponse().Close()

        

        Exit Sub
ender:
        ' Aborting frees the connection that an unfinished request holds.
        request?.Abort()
        ' upload is Shared and has no form instance, so errors go to CoreMM's crash report instead
        ' of this dialog's.
        CoreMM.crash_handler()
    End Sub

   
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MsgBox("Inorder to test and upload a mappack you must have the following things included" & vbNewLine & "You Must Have The level files renamed to levl2080.dat just like it would appear in single player, but for multiplayer" & vbNewLine & "YOUR FILE WILL BE NAME YOUR .ZIP FILE")

        

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Label2 flashes between red and yellow, and any other starting color becomes yellow.
        If Label2.ForeColor = Color.Red Then
            Label2.ForeColor = Color.Yellow
        Else
            If Label2.ForeColor = Color.Yellow Then
                Label2.ForeColor = Color.Red
            Else
                Label2.ForeColor = Color.Yellow
            End If
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dialog As New OpenFileDialog()
        dialog.Title = "Mappack ZipFile (Without Mappack.txt)"
        dialog.InitialDirectory = "c:\"
        dialog.Filter = "All files (*.*)|*.*|Zip (*.zip*)|*.zip*"
        ' FilterIndex counts from 1, so the Zip filter is selected first.
        dialog.FilterIndex = 2
        dialog.RestoreDirectory = True

        ' Both the path and safename change only on OK, so cancelling keeps the earlier pick.
        If dialog.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = dialog.FileName
            safename = dialog.SafeFileName
        End If
       

    End Sub

    Private Sub Timeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timeout.Tick
        MsgBox("Operation Has Taken To Long To Complete. Aborting...")
        ' The OK handler disables the form, and a disabled form does not close.
        Me.Enabled = True
        Me.Close()

    End Sub
End Class
