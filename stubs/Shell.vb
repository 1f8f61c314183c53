' Stand-in for Microsoft.VisualBasic's Shell under Mono, which runs only a rooted path or a command
' on PATH: the game's Shell(".\files\news.exe", ...) calls reach this one unchanged, and it hands
' the full path on.
Module ShellStandIn
    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        Return Interaction.Shell(System.IO.Path.GetFullPath(PathName.Replace("\"c, System.IO.Path.DirectorySeparatorChar)), Style, Wait, Timeout)
    End Function
End Module
