' Each test runs in a fresh copy of stubs/game as the current directory, as the program runs from the game's
' folder, and opens the program's forms through their default instances, as the program joins them.
' The message boxes that the program opens are answered with Answer (OK where a box has no such button)
' and their texts kept in Messages. The registry value that holds the path is put back afterwards.
Public MustInherit Class GameFolder
    Implements IDisposable

    Protected Const PathKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\CytaFen"
    Protected ReadOnly Messages As New List(Of String)
    Protected Answer As String = "OK"
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly SavedPath As Object = Microsoft.Win32.Registry.GetValue(PathKey, "RenegadeSkin", Nothing)
    Private WithEvents Boxes As New Timer With {.Interval = 50}

    Sub New()
        FileIO.FileSystem.CopyDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "game"), Folder)
        Environment.CurrentDirectory = Folder
        Boxes.Start()
    End Sub

    Friend ReadOnly Property Forms As Skin_Manager.My.MyProject.MyForms
        Get
            Return Skin_Manager.My.MyProject.Forms
        End Get
    End Property

    Protected Function Open() As Skin_Manager.Form1
        Forms.Form1.Show()
        Return Forms.Form1
    End Function

    Protected Shared Sub DeletePath()
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\CytaFen").DeleteValue("RenegadeSkin", False)
    End Sub

    Protected Shared Sub ClickOn(ByVal label As Label)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(label, {EventArgs.Empty})
    End Sub

    Protected Shared Function FilesIn(ByVal folder As String) As String()
        Return Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(name) name).ToArray()
    End Function

    ' Mono's message box keeps its text in the field msgbox_text.
    Private Sub Boxes_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Boxes.Tick
        For Each box In Application.OpenForms.OfType(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
            box.Controls.OfType(Of Button).First(Function(b) b.Text = Answer OrElse b.Text = "OK").PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form In Application.OpenForms.OfType(Of Form).ToList()
            form.Close()
        Next
        Boxes.Dispose()
        If SavedPath Is Nothing Then
            DeletePath()
        Else
            Microsoft.Win32.Registry.SetValue(PathKey, "RenegadeSkin", SavedPath)
        End If
        Directory.Delete(Folder, True)
    End Sub
End Class
