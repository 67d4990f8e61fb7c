''' <summary>
''' Sends the text of TextBox2 by SMTP as a bug report, with TextBox1 as the sender, and shows
''' either success or the error's number and description.
''' </summary>
Public Class mailform

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
' A failure, such as an empty sender or an unreachable server, jumps to error1 and leaves the form
' open for another try.
On Error GoTo error1
        ' The mail server is set in App.config (system.net/mailSettings)
        Dim report As New System.Net.Mail.MailMessage(TextBox1.Text, "bugs@skinupdates.example", "Skin Manager Bug Report", TextBox2.Text)
        Dim smtp As New System.Net.Mail.SmtpClient
        smtp.Send(report)
        MsgBox("Bug Report Sent!")
        Me.Close()
        Exit Sub
error1:
        MsgBox("A probem was detected and Skin Manager has stopped" & vbCrLf & "Error Number" & vbCrLf & Err.Number & vbCrLf & "Error Description:" & vbCrLf & Err.Description)
        Exit Sub
    End Sub

End Class
