''' <summary>
''' Edits the game path that Form1 shows in Label1. The box starts with that label's text, and OK
''' writes the edited text to the RenegadeSkin registry value and then back to the label.
''' </summary>
Public Class Dialog1

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Form1.Label1.Text
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The registry is written before the label. After OK the stored path and the shown path
        ' agree, while Cancel writes neither.
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\CytaFen", "RenegadeSkin", TextBox1.Text)
        Form1.Label1.Text = TextBox1.Text
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
