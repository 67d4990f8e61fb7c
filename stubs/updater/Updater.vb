' Stand-in for the maker's updater, which the update server hands out as Update.exe and which cannot be had.
' It takes the server's version as the update: it downloads SkinMan.txt from the same server and writes it
' to Version.txt in its current directory (the game's folder), so that the next Update finds no update.
Module Updater

    Sub Main()
        Dim version As String = New System.Net.WebClient().DownloadString("http://www.skinupdates.example/SkinMan.txt")
        System.IO.File.WriteAllText("Version.txt", version)
        Console.WriteLine("Updated to version " & version)
    End Sub
End Module
