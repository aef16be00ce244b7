Imports System.Net
Imports System.Text
Public Class CS


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub
    Private Shared Sub upload(ByVal filePath As String, ByVal url As String)
        ' The random file name serves as the multipart boundary, since a random string is unlikely
        ' to occur inside the uploaded bytes.
        Dim boundary = System.IO.Path.GetRandomFileName()

        Dim header = New StringBuilder()
        header.AppendLine("--" & boundary)
        header.Append("Content-Disposition: form-data; name=""uploaded_file"";")
        header.AppendFormat("filename=""{0}""", System.IO.Path.GetFileName(filePath))
        header.AppendLine()
        header.AppendLine("Content-Type: application/octet-stream")
        header.AppendLine()
        Dim headerbytes = Encoding.UTF8.GetBytes(header.ToString())

        ' The leading CRLF ends the file part, and the trailing "--" after the boundary closes the
        ' whole multipart body.
        Dim footerbytes = Encoding.ASCII.GetBytes(vbCrLf + "--" & boundary + "--" & vbCrLf)

        Dim request = CType(HttpWebRequest.Create(url), HttpWebRequest)
        request.ContentType = "multipart/form-data; boundary=" & boundary
        ' The declared length must equal the header, file and footer bytes written below, so the
        ' file size is read here before the file itself is read.
        request.ContentLength = headerbytes.Length + New System.IO.FileInfo(filePath).Length + footerbytes.Length
        request.Method = "POST"

        Using stream = request.GetRequestStream()
            stream.Write(headerbytes, 0, headerbytes.Length)
            Dim bytes = My.Computer.FileSystem.ReadAllBytes(filePath)
            stream.Write(bytes, 0, bytes.Length)
            stream.Write(footerbytes, 0, footerbytes.Length)
        End Using
        ' Reading the answer frees the connection for the next upload.
        request.GetResponse().Close()

    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub CleanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanToolStripMenuItem.Click
        On Error Resume Next
        ' Deleting first and then appending leaves the file holding exactly "Restore Levels";
        ' under On Error Resume Next a missing file does not stop the write.
        Kill("mappack.txt")
        My.Computer.FileSystem.WriteAllText("mappack.txt", "Restore Levels", True)
        upload("mappack.txt", "http://mappack-host.example/releases/Mappack_Tester/Data/Isubmit.php")

    End Sub

    Private Sub CS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The timer is stopped before the one-time upload that runs on load.
        Timer1.Stop()
        On Error Resume Next
        Kill("mappack.txt")
        My.Computer.FileSystem.WriteAllText("mappack.txt", "Restore Levels", True)
        upload("mappack.txt", "http://mappack-host.example/releases/Mappack_Tester/Data/Isubmit.php")
        On Error Resume Next
        ' The form closes after the upload, and because errors are skipped it closes even if the
        ' upload fails.
        Me.Close()
    End Sub
End Class
