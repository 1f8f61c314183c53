' Stand-in for System.Diagnostics.Process under Mono, whose Start of a URL with UseShellExecute
' always fails: the game's URL openings reach this class unchanged, and it hands the URL to
' xdg-open (stubs/xdg-open, the stand-in browser, where the README's commands put it on PATH).
Public Class Process
    Inherits System.Diagnostics.Process

    Public Shadows Function Start() As Boolean
        If StartInfo.UseShellExecute Then
            Return System.Diagnostics.Process.Start("xdg-open", StartInfo.FileName) IsNot Nothing
        End If
        Return MyBase.Start()
    End Function
End Class
