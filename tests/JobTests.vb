''' <summary>
''' Drives Form1 through its buttons in a copied game folder. Each test checks what an action leaves
''' behind: the files, the state in SkinInstall.txt, the registry path and the texts of the message
''' boxes. Answer is set before any click whose box needs a reply other than OK. File moves are
''' compared with SkinFiles, the contents of data as shipped.
''' </summary>
Public Class JobTests
    Inherits GameFolder

    ''' <summary>
    ''' VB runs field initializers after the base constructor. By then the folder has been copied
    ''' and made current, so this lists the shipped data folder.
    ''' </summary>
    Private ReadOnly SkinFiles As String() = FilesIn("data")

    <Fact>
    Sub Start_ShowsThePathAndEnablesTheButtonsByState()
        ' With no stored path Label1 shows the error text. The shipped state is Y, so Install
        ' (Button1) is the only one of the three buttons that is disabled.
        DeletePath()
        Dim form = Open()
        Assert.Equal("ERROR SKIN NOT INSTALLED", form.Label1.Text)
        Assert.Equal("Y", File.ReadAllText("SkinInstall.txt"))
        Assert.Equal({False, True, True}, {form.Button1.Enabled, form.Button2.Enabled, form.Button7.Enabled})
        form.Close()
        ' With state N the buttons flip: Install is enabled and Uninstall is not.
        File.WriteAllText("SkinInstall.txt", "N")
        form = Open()
        Assert.Equal({True, False, True}, {form.Button1.Enabled, form.Button2.Enabled, form.Button7.Enabled})
        form.Close()
        ' With state SD every button checked here is disabled except Button3.
        File.WriteAllText("SkinInstall.txt", "SD")
        form = Open()
        Assert.Equal({False, False, False, True}, {form.Button1.Enabled, form.Button2.Enabled, form.Button7.Enabled, form.Button3.Enabled})
    End Sub

    <Fact>
    Sub ChangePath_OkStoresThePath_CancelChangesNothing()
        Dim form = Open()
        Answer = "Yes"
        ' Labels have no PerformClick, so ClickOn raises Click through the protected OnClick, with
        ' any box it opens answered Yes.
        ClickOn(form.Label1)
        Assert.Equal(form.Label1.Text, Forms.Dialog1.TextBox1.Text)
        Forms.Dialog1.TextBox1.Text = "/games/Renegade"
        Forms.Dialog1.OK_Button.PerformClick()
        Assert.Equal("/games/Renegade", form.Label1.Text)
        Assert.Equal("/games/Renegade", Microsoft.Win32.Registry.GetValue(PathKey, "RenegadeSkin", Nothing))
        ' Reopening and then cancelling must leave the stored path as OK left it.
        ClickOn(form.Label1)
        Forms.Dialog1.TextBox1.Text = "/elsewhere"
        Forms.Dialog1.Cancel_Button.PerformClick()
        Assert.Equal("/games/Renegade", Microsoft.Win32.Registry.GetValue(PathKey, "RenegadeSkin", Nothing))
        form.Close()
        ' A freshly opened Form1 shows the path that is stored in the registry.
        Assert.Equal("/games/Renegade", Open().Label1.Text)
    End Sub

    <Fact>
    Sub Uninstall_MovesTheSkinOutAndTheGamesShadersBack()
        ' Uninstall moves every file in data into SData\data. It puts the game's shaders.dll back
        ' and keeps the skin's copy as SData\shaders.dll2.
        Open().Button2.PerformClick()
        Assert.Equal({"Uninstall Is Complete!"}, Messages)
        Assert.Empty(FilesIn("data"))
        Assert.Equal(SkinFiles, FilesIn(Path.Combine("SData", "data")))
        Assert.StartsWith("The game's", File.ReadAllText("shaders.dll"))
        Assert.StartsWith("The skin's", File.ReadAllText(Path.Combine("SData", "shaders.dll2")))
        Assert.Equal("N", File.ReadAllText("SkinInstall.txt"))
    End Sub

    <Fact>
    Sub Install_AfterUninstall_MovesTheSkinBackIn()
        Dim form = Open()
        ' Uninstall runs first, so Install finds the skin where Uninstall put it.
        form.Button2.PerformClick()
        form.Button1.PerformClick()
        Assert.Equal({"Uninstall Is Complete!", "Install Is Complete!"}, Messages)
        Assert.Equal(SkinFiles, FilesIn("data"))
        Assert.Empty(FilesIn(Path.Combine("SData", "data")))
        Assert.StartsWith("The skin's", File.ReadAllText("shaders.dll"))
        ' After Install, SData holds only the game's shaders.dll, and shaders.dll2 is gone.
        Assert.Equal({"shaders.dll"}, FilesIn("SData"))
        Assert.StartsWith("The game's", File.ReadAllText(Path.Combine("SData", "shaders.dll")))
        Assert.Equal("Y", File.ReadAllText("SkinInstall.txt"))
    End Sub

    <Fact>
    Sub Update_SameVersionNeedsNone_NewerOneAnsweredNoChangesNothing_OfflineShowsTheError()
        Dim served = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SkinMan.txt"))
        Dim form = Open()
        ' The full file list before the update lets the test prove that answering No downloads and
        ' writes nothing.
        Dim before = Directory.GetFiles(".", "*", SearchOption.AllDirectories)
        Answer = "No"
        form.Button3.PerformClick()
        Assert.Contains("The Servers Version Is: " & served, Messages.Single())
        Assert.Equal(before, Directory.GetFiles(".", "*", SearchOption.AllDirectories))
        ' The shipped Version.txt says 0.6, which differs from served, so an update is offered.
        Assert.Equal("0.6", File.ReadAllText("Version.txt"))
        ' With matching versions no update is offered, and the downloaded SkinMan.txt is not left
        ' behind.
        File.WriteAllText("Version.txt", served)
        form.Button3.PerformClick()
        Assert.Equal("No Update Required", Messages.Last())
        Assert.False(File.Exists("SkinMan.txt"))
        ' Offline: a proxy that nothing answers stands for a network that cannot be reached.
        Dim proxy = Net.WebRequest.DefaultWebProxy
        ' Nothing normally listens on loopback port 9, so the version download fails and ends in
        ' the error box.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        Try
            form.Button3.PerformClick()
        Finally
            ' The proxy is restored in Finally, so later downloads are not left pointing at the
            ' dead proxy.
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
        Assert.StartsWith("A probem was detected", Messages.Last())
    End Sub

    <Fact>
    Sub ReportBug_MailsTheReport_AnEmptyAddressGoesToTheErrorBox()
        ' The listener starts before any send, so the client's connection waits in the queue until
        ' AcceptTcpClient takes it.
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 2526)
        server.Start()
        Dim received = ReceiveOneMail(server)
        Open().Button5.PerformClick()
        Forms.mailform.TextBox2.Text = "The HUD flickers"
        Forms.mailform.Button1.PerformClick()
        ' The empty sender fails inside MailMessage before any connection is made, so nothing has
        ' been received yet.
        Assert.StartsWith("A probem was detected", Messages.Single())
        Assert.False(received.IsCompleted)
        Forms.mailform.TextBox1.Text = "player@example.com"
        Forms.mailform.Button1.PerformClick()
        ' By now Send has returned after QUIT, so received.Result already holds the whole message.
        server.Stop()
        Assert.Contains("From: player@example.com", received.Result)
        Assert.Contains("Subject: Skin Manager Bug Report", received.Result)
        Assert.Contains("The HUD flickers", received.Result)
        Assert.Equal("Bug Report Sent!", Messages.Last())
    End Sub

    ' The mail server of the tests' App.config: it takes one message and keeps its text.
    Private Shared Function ReceiveOneMail(ByVal server As Net.Sockets.TcpListener) As Task(Of String)
        Return Task.Run(Function()
                            Dim text As New Text.StringBuilder
                            Using client = server.AcceptTcpClient(), reader As New StreamReader(client.GetStream()), writer As New StreamWriter(client.GetStream())
                                writer.AutoFlush = True
                                ' SmtpClient waits for a 220 greeting before it sends its first
                                ' command.
                                writer.Write("220 localhost" & vbCrLf)
                                Dim line = reader.ReadLine(), inData = False
                                ' Each command gets 250 except DATA, which gets 354 and switches
                                ' on capture until the lone dot. For example EHLO, MAIL FROM, RCPT
                                ' TO, DATA, body, "." and QUIT yield only the body.
                                Do Until line Is Nothing OrElse line = "QUIT"
                                    If inData AndAlso line <> "." Then
                                        text.AppendLine(line)
                                    Else
                                        writer.Write(If(line = "DATA", "354 go on", "250 ok") & vbCrLf)
                                        inData = (line = "DATA")
                                    End If
                                    line = reader.ReadLine()
                                Loop
                                ' The 221 reply to QUIT lets the client's Send finish.
                                writer.Write("221 bye" & vbCrLf)
                            End Using
                            Return text.ToString()
                        End Function)
    End Function

    <Fact>
    Sub Credits_ShowsTheVersionAndDescription()
        Open().Button6.PerformClick()
        ' The description comes straight from the AssemblyDescription attribute, which
        ' My.Application.Info also reads.
        Dim description = GetType(Skin_Manager.Form1).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyDescriptionAttribute), False)(0).Description
        Assert.Equal("Version 0.6.0.0", Forms.AboutBox1.LabelVersion.Text)
        Assert.Equal(description, Forms.AboutBox1.TextBoxDescription.Text)
    End Sub

    <Fact>
    Sub SelfDestruct_AnsweredNoKeepsAll_YesLeavesOnlyUpdate()
        Dim form = Open()
        ' Answering No to the confirmation must leave data and SData untouched.
        Answer = "No"
        form.Button7.PerformClick()
        Assert.Equal(SkinFiles, FilesIn("data"))
        Assert.True(Directory.Exists("SData"))
        Answer = "Yes"
        ' Answering Yes removes SData and the skin's data files and restores the game's
        ' shaders.dll. It also writes "Self Destructed" and state SD.
        form.Button7.PerformClick()
        Assert.False(Directory.Exists("SData"))
        Assert.Empty(FilesIn("data"))
        Assert.StartsWith("The game's", File.ReadAllText("shaders.dll"))
        Assert.Equal("Self Destructed", File.ReadAllText("Version.txt"))
        Assert.Equal("SD", File.ReadAllText("SkinInstall.txt"))
        Assert.Equal({False, False, False, True}, {form.Button1.Enabled, form.Button2.Enabled, form.Button7.Enabled, form.Button3.Enabled})
    End Sub

    <Fact>
    Sub SelfDestruct_AfterUninstall_KeepsTheGamesShaders()
        Dim form = Open()
        ' After Uninstall the game's shaders.dll is already in place. Self destruct must keep it
        ' and must not leave a shaders.dll2 in the game folder.
        form.Button2.PerformClick()
        Answer = "Yes"
        form.Button7.PerformClick()
        Assert.False(File.Exists("shaders.dll2"))
        Assert.StartsWith("The game's", File.ReadAllText("shaders.dll"))
    End Sub
End Class
