' Stand-in for Microsoft.VisualBasic's Shell, compiled into the program. Mono's Shell starts a file
' only when it has the run bit, and the updater that Update downloads as up.exe has none; a .NET exe
' started through the shell runs without it. Form1's Shell call binds to this module.
Module ShellStandIn

    Function Shell(ByVal PathName As String, ByVal Style As AppWinStyle) As Integer
        Dim start As New ProcessStartInfo(PathName)
        start.UseShellExecute = True
        Select Case Style
            Case AppWinStyle.Hide
                start.WindowStyle = ProcessWindowStyle.Hidden
            Case AppWinStyle.MinimizedFocus, AppWinStyle.MinimizedNoFocus
                start.WindowStyle = ProcessWindowStyle.Minimized
            Case AppWinStyle.MaximizedFocus
                start.WindowStyle = ProcessWindowStyle.Maximized
            Case Else
                start.WindowStyle = ProcessWindowStyle.Normal
        End Select
        Return Process.Start(start).Id
    End Function
End Module
