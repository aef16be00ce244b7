''' <summary>
''' Collects a crash description and details, then either emails them as a report and ends the
''' program, or dismisses itself and shows CoreMM again. The ignore field decides what closing does:
''' while it is 0, closing ends the whole program, so the dismiss button sets it to 1 first.
''' </summary>
Public Class Crash

    Dim ignore = 0
    Dim mail As New System.Net.Mail.MailMessage

    Private Sub Crash_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If ignore = 0 Then
            End
        Else

        End If
    End Sub

    Private Sub Crash_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Any failing step, the send included, is passed over, so the handler still reaches the
        ' message and End.
        On Error Resume Next
        Dim smtp As New System.Net.Mail.SmtpClient
        ' The mail account is read from the settings beside the program, not built into it.
        smtp.Credentials = New System.Net.NetworkCredential(My.Settings.SmtpUser, My.Settings.SmtpPassword)
        smtp.Port = 2525
        smtp.Host = "mail.bugreports.example"
        smtp.EnableSsl = True
        mail = New System.Net.Mail.MailMessage
        mail.From = New System.Net.Mail.MailAddress("bugs@bugreports.example", "Multiplayer Mappack Tester V" & CoreMM.Version, System.Text.Encoding.UTF8)
        mail.To.Add("crashreports@bugreports.example")
        ' The lines of TextBox1 are joined with spaces, so lines "disk" and "full" give "disk
        ' full", followed by " | " and the nickname from CoreMM.irc.
        mail.Subject = "MultiPlayer Mappack Test Client Client Crash Report " + String.Join(" ", TextBox1.Lines) + " | " + CoreMM.irc.Nickname
        mail.Body = TextBox1.Text + vbNewLine + "-----------------------------------------" + vbNewLine + TextBox2.Text
        mail.DeliveryNotificationOptions = System.Net.Mail.DeliveryNotificationOptions.OnFailure
        mail.ReplyTo = New System.Net.Mail.MailAddress("noreply@bugreports.example")
        smtp.Send(mail)
        Me.Hide()
        MsgBox("Thank You, The Application will now restart.", MsgBoxStyle.Information)
        End
        On Error Resume Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' This must come before Close, because Close raises FormClosing, which would otherwise end
        ' the program.
        ignore = 1
        CoreMM.Enabled = True
        CoreMM.Show()
        Me.Close()
    End Sub

End Class
