' Lets the user recolour the four colours (blue, red, yellow and green) of Populous: The
' Beginning, using the install directory read from the registry. Status.Text holds the current
' mode: one of the four colour names for a preset, or "Custom" while CheckBox1 is checked. A
' preset is applied by copying a folder over the install directory. On first paint the 32 colours
' in pal0-0.dat are loaded into ListView1, whose item back colours then serve as the working
' palette: the swatch handlers fill eight slots each through MakeQCol, and SaveChanges writes all
' 32 back. Other handlers unzip backup.dll through the Restore worker and launch the game.
Imports System.IO
Public Class PTC
    ''' <summary>
    ''' Guards ColoursPaint so the palette file is read and ListView1 filled only once; without it
    ''' every repaint would append another 32 items.
    ''' </summary>
    Private isFirstPaint As Boolean = True
    ''' <summary>
    ''' The 36 file-name suffixes, 0 to 9 then a to z, used by SaveChanges; it is only filled on
    ''' first paint, so it is Nothing before then.
    ''' </summary>
    Private pal As String()

    Private Sub PTC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo 1
        ' backup.dll is looked up relative to the working directory and is the archive
        ' Restore_DoWork extracts. End stops the whole program at once.
        If My.Computer.FileSystem.FileExists("backup.dll") = False Then
            MsgBox("ERROR: Backup.dll is not found! Program will now close", MsgBoxStyle.Critical)
            End
        Else
        End If
        Dim GameDir As String = ""
        ' GetValue returns the "" default when InstallPath is missing, and Nothing when the key
        ' itself is absent; VB's = "" treats Nothing as empty, so both cases stop the program.
        GameDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Bullfrog Productions Ltd\Populous: The Beginning", "InstallPath", "")
        If GameDir = "" Then
            MsgBox("Populous Is Not Found Or The Registry Is Damaged. You need to repair your registry before you can go continue.", MsgBoxStyle.Critical)
            End
        Else
        End If


        ' All four swatches start with their unchecked images, so none is shown as selected until
        ' one is clicked.
        Blue.ImageLocation = "Data/Images/CheckBox/Unchecked/Cblue.png"
        Red.ImageLocation = "Data/Images/CheckBox/Unchecked/Cred.png"
        Yellow.ImageLocation = "Data/Images/CheckBox/Unchecked/Cyellow.png"
        Green.ImageLocation = "Data/Images/CheckBox/Unchecked/CGreen.png"

        Me.BackgroundImage = Image.FromFile("Data/Images/BackGrounds/FormBackGround/FormBg.jpg", Me.ScaleChildren)

        Exit Sub
1:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Extracts every entry of the archive at zipFile into folder, silently overwriting existing
    ''' files. Any failure, including a missing or unreadable archive, goes to CoreMM.crash_handler.
    ''' Using disposes the archive when the loop ends normally.
    ''' </summary>
    Public Sub extract(ByVal zipFile As String, ByVal folder As String)
        On Error GoTo 1
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zipFile)
            Dim entry As Ionic.Zip.ZipEntry
            For Each entry In zip
                entry.Extract(folder, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
            Next
        End Using
        Exit Sub
1:
        CoreMM.crash_handler()


    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        On Error GoTo 1

        ' Checked enters custom mode: the swatches lose their images and show plain colour, so a
        ' colour picked later is visible on them, and the click handlers switch from selecting a
        ' preset to picking colours.
        If CheckBox1.Checked = True Then
            Blue.Image = Nothing
            Yellow.Image = Nothing
            Red.Image = Nothing
            Green.Image = Nothing
            Status.Text = "Custom"
            Blue.BackColor = Color.Gray
            Yellow.BackColor = Color.Gray
            Red.BackColor = Color.Gray
            Green.BackColor = Color.Gray
            Label1.Visible = True
        Else
            ' Unchecking returns to preset mode with blue selected, which matches the checked
            ' image given to Blue.
            Status.Text = "Blue"
            Blue.ImageLocation = "Data/Images/CheckBox/checked/Cblue.png"
            Red.ImageLocation = "Data/Images/CheckBox/Unchecked/Cred.png"
            Yellow.ImageLocation = "Data/Images/CheckBox/Unchecked/Cyellow.png"
            Green.ImageLocation = "Data/Images/CheckBox/Unchecked/CGreen.png"

            Label1.Visible = False
        End If
        Exit Sub
1:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Fills eight consecutive palette slots with one colour. For example, Red passes 24, so items
    ''' 24 to 31 all get the chosen colour. If ListView1 is empty because the palette could not be
    ''' read, Items(n) throws and the error box is shown.
    ''' </summary>
    Private Sub MakeQCol(ByVal StartAt As Byte, ByVal c As Color)
        On Error GoTo 1
        Dim n As Byte, r As Integer, g As Integer, b As Integer
        For n = StartAt To StartAt + 7
            r = c.R
            g = c.G
            b = c.B
            If (r > 255) Then r = 255
            If (g > 255) Then g = 255
            If (b > 255) Then b = 255
            ListView1.Items(n).BackColor = Color.FromArgb(r, g, b)
        Next
        Exit Sub
1:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' The registry is read on every paint, but the palette is loaded only on the first one.
    ''' </summary>
    Private Sub ColoursPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim GameDir As String = ""
        GameDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Bullfrog Productions Ltd\Populous: The Beginning", "InstallPath", "")

        If isFirstPaint = True Then
            isFirstPaint = False
            pal = New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
            ' Starting on Stream.Null means a failed open still leaves a reader. Its first
            ' ReadByte then throws end-of-stream, which is caught below, so the list simply stays
            ' empty.
            Dim reader As BinaryReader = New BinaryReader(Stream.Null)
            Try
                reader = New BinaryReader(File.Open(GameDir & "/data/pal0-0.dat", FileMode.Open))
            Catch
            End Try

            ListView1.BeginUpdate()
            Try
                Dim b, g, r As Byte
                Dim i As Integer

                ' On a freshly opened file the current position is the start, so this skips 864
                ' bytes. The 32 four-byte entries then cover bytes 864 to 991 (864 + 32 × 4 =
                ' 992).
                reader.BaseStream.Seek(864, SeekOrigin.Current)

                For i = 0 To 31
                    b = reader.ReadByte()
                    g = reader.ReadByte()
                    r = reader.ReadByte()
                    ' The fourth byte of each entry is skipped here; SaveChanges writes 0 in its
                    ' place.
                    reader.ReadByte()
                    ' The hidden ListView1 holds the 32 colour slots: items 0-7 blue, 8-15 green,
                    ' 16-23 yellow and 24-31 red, matching the MakeQCol start values. Each entry
                    ' is stored blue, green, red, and SaveChanges writes it back in that order.
                    ListView1.Items.Add("         ").BackColor = Color.FromArgb(r, g, b)
                Next
            Catch

            End Try
            reader.Close()
            ListView1.EndUpdate()
        End If

    End Sub

    ''' <summary>
    ''' Writes the same 32 colours into each of the 36 files pal0-0.dat to pal0-z.dat, at the offset
    ''' ColoursPaint reads from pal0-0.dat. FileMode.Open does not truncate, so every byte outside
    ''' 864 to 991 keeps its value.
    ''' </summary>
    Private Sub SaveChanges()
        Dim GameDir As String = ""
        GameDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Bullfrog Productions Ltd\Populous: The Beginning", "InstallPath", "")
        Dim writer As BinaryWriter = New BinaryWriter(Stream.Null)
        Dim n As Integer
        For n = 0 To pal.Length - 1
            Try
                writer = New BinaryWriter(File.Open(GameDir & "/data/pal0-" & pal(n) & ".dat", FileMode.Open, FileAccess.ReadWrite))
            Catch
                ' If a file partway through the list fails to open, the files before it already
                ' hold the new colours.
                MessageBox.Show("Cannot open palette file")
                Me.Close()
                ' Stops the save here, and Button1_Click shows the error in place of "Settings Saved!".
                Throw
            End Try

            Try
                Dim i As Integer
                writer.Seek(864, SeekOrigin.Current)
                For i = 0 To 31
                    ' Writes blue, green, red and then a zero byte, the same layout ColoursPaint
                    ' reads.
                    writer.Write(ListView1.Items(i).BackColor.B)
                    writer.Write(ListView1.Items(i).BackColor.G)
                    writer.Write(ListView1.Items(i).BackColor.R)
                    writer.Write(CByte(0))
                Next
            Catch
                MessageBox.Show("Cannot write palette data")
                Throw
            Finally
                ' Finally closes the file even when a write throws, so the handle is released
                ' before the exception reaches Button1_Click.
                writer.Close()
            End Try

            ' Lets the form process pending messages between files.
            Application.DoEvents()
        Next
    End Sub

    Private Sub Blue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Blue.Click
        On Error GoTo 1
        ' In custom mode the dialog opens on the swatch's current colour. Cancel leaves both the
        ' swatch and the palette unchanged.
        If Status.Text = "Custom" Then
            ColorDialog1.Color = Blue.BackColor
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim c As Color = ColorDialog1.Color
                Blue.BackColor = c
                MakeQCol(0, c)
            End If
        Else
            ' In preset mode only one swatch shows its checked image at a time. The swatch named
            ' by Status is reset, and then this one is checked. Clicking the swatch that is
            ' already selected just sets its checked image again.
            If Status.Text = "Red" Then Red.ImageLocation = "Data/Images/CheckBox/Unchecked/Cred.png"
            If Status.Text = "Yellow" Then Yellow.ImageLocation = "Data/Images/CheckBox/Unchecked/Cyellow.png"
            If Status.Text = "Green" Then Green.ImageLocation = "Data/Images/CheckBox/Unchecked/CGreen.png"

            Blue.ImageLocation = "Data/Images/CheckBox/checked/Cblue.png"
            Status.Text = "Blue"
        End If
        Exit Sub
1:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub Red_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Red.Click
        On Error GoTo 1
        If Status.Text = "Custom" Then
            ColorDialog1.Color = Red.BackColor
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim c As Color = ColorDialog1.Color
                Red.BackColor = c
                ' Red owns slots 24 to 31.
                MakeQCol(24, c)
            End If
        Else
            If Status.Text = "Blue" Then Blue.ImageLocation = "Data/Images/CheckBox/Unchecked/Cblue.png"
            If Status.Text = "Yellow" Then Yellow.ImageLocation = "Data/Images/CheckBox/Unchecked/Cyellow.png"
            If Status.Text = "Green" Then Green.ImageLocation = "Data/Images/CheckBox/Unchecked/CGreen.png"

            Red.ImageLocation = "Data/Images/CheckBox/checked/Cred.png"
            Status.Text = "Red"
        End If
        Exit Sub
1:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub Yellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yellow.Click
        On Error GoTo 1
        If Status.Text = "Custom" Then
            ColorDialog1.Color = Yellow.BackColor
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim c As Color = ColorDialog1.Color
                Yellow.BackColor = c
                ' Yellow owns slots 16 to 23.
                MakeQCol(16, c)
            End If
        Else
            If Status.Text = "Blue" Then Blue.ImageLocation = "Data/Images/CheckBox/Unchecked/Cblue.png"
            If Status.Text = "Red" Then Red.ImageLocation = "Data/Images/CheckBox/Unchecked/Cred.png"
            If Status.Text = "Green" Then Green.ImageLocation = "Data/Images/CheckBox/Unchecked/CGreen.png"

            Yellow.ImageLocation = "Data/Images/CheckBox/checked/Cyellow.png"
            Status.Text = "Yellow"
        End If
        Exit Sub
1:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub Green_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Green.Click
        On Error GoTo 1
        If Status.Text = "Custom" Then
            ColorDialog1.Color = Green.BackColor
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim c As Color = ColorDialog1.Color
                Green.BackColor = c
                ' Green owns slots 8 to 15.
                MakeQCol(8, c)
            End If
        Else
            If Status.Text = "Blue" Then Blue.ImageLocation = "Data/Images/CheckBox/Unchecked/Cblue.png"
            If Status.Text = "Red" Then Red.ImageLocation = "Data/Images/CheckBox/Unchecked/Cred.png"
            If Status.Text = "Yellow" Then Yellow.ImageLocation = "Data/Images/CheckBox/Unchecked/Cyellow.png"

            Green.ImageLocation = "Data/Images/CheckBox/checked/CGreen.png"
            Status.Text = "Green"
        End If
        Exit Sub
1:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Confim.Show()

    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread. It unzips backup.dll into the install directory,
    ''' overwriting files that already exist. Errors raised inside extract go to
    ''' CoreMM.crash_handler rather than to the message box here.
    ''' </summary>
    Private Sub Restore_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Restore.DoWork
        On Error GoTo errhandler
        Dim GameDir As String = ""

        GameDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Bullfrog Productions Ltd\Populous: The Beginning", "InstallPath", "")
        extract("backup.dll", GameDir)
        Exit Sub
errhandler:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error GoTo errhandler
        Dim GameDir As String = ""

        GameDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Bullfrog Productions Ltd\Populous: The Beginning", "InstallPath", "")
        If MessageBox.Show("Would You Like To Launch In Hardware?", "Launch Options", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' Yes starts D3DPopTB.exe and No starts PopTB.exe, both with /allres. If the
            ' executable cannot be started, Process.Start raises an error that lands in
            ' errhandler. The started process is handed to a new AlexProcess.
            Dim game = New AlexProcess(Process.Start(GameDir & "/D3DPopTB.exe", "/allres"))
        Else
            Dim game = New AlexProcess(Process.Start(GameDir & "/PopTB.exe", "/allres"))
        End If
        Exit Sub
errhandler:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo errhandler
        Dim GameDir As String = ""

        GameDir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Bullfrog Productions Ltd\Populous: The Beginning", "InstallPath", "")
        ' Custom writes the edited palette. A preset instead copies the matching Data/Colors
        ' folder over the install directory, and the True argument overwrites existing files.
        If Status.Text = "Custom" Then
            SaveChanges()
        Else
            If Status.Text = "Blue" Then
                My.Computer.FileSystem.CopyDirectory("Data/Colors/Blue/", GameDir, True)
            Else
                If Status.Text = "Red" Then
                    My.Computer.FileSystem.CopyDirectory("Data/Colors/Red/", GameDir, True)
                Else
                    If Status.Text = "Yellow" Then
                        My.Computer.FileSystem.CopyDirectory("Data/Colors/Yellow/", GameDir, True)
                    Else
                        If Status.Text = "Green" Then
                            My.Computer.FileSystem.CopyDirectory("Data/Colors/Green/", GameDir, True)
                        End If

                    End If
                End If
            End If
        End If
        MsgBox("Settings Saved!")
        Exit Sub

errhandler:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Runs after Restore finishes. It re-enables the form and sets its title.
    ''' </summary>
    Private Sub Restore_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Restore.RunWorkerCompleted
        On Error GoTo errhandler
        Me.Enabled = True
        Me.Text = "Populous Tribe Customizer 1.0"
        Exit Sub
errhandler:
        MsgBox("It appears something went wrong. Give this info to sam. err num: " & Err.Number & " Description: " & Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

    End Sub
End Class
