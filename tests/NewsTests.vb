' news.exe, the helper that fetches the news board's thread list into files/, and the news posts
' the thread window makes from it.
Public Class NewsTests
    ' The news board stand-in on a port of this machine, serving the page it ships.
    Private Shared ReadOnly Board As Integer = StartBoard()

    Private Shared Function StartBoard() As Integer
        ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint after
        ' Start.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Page() As Byte = IO.File.ReadAllBytes("subback.html")
        ' Serve never returns, so it runs on a background thread, which does not keep the test
        ' process alive.
        Dim Serving As New Threading.Thread(Sub() NewsBoard.NewsBoard.Serve(Listener, Page)) With {.IsBackground = True}
        Serving.Start()
        Return CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    ' Waits until no news.exe that an earlier test's launcher started is left to write the file.
    Private Shared Sub WaitForOtherNews()
        OnOwnThread(Sub() WaitFor(Function()
                                      ' Any process whose command line names news.exe could still
                                      ' be writing files/20031219.jpg, so the wait lasts until
                                      ' none is listed.
                                      For Each Running As String In IO.Directory.GetDirectories("/proc")
                                          Try
                                              ' A process can exit between the listing and this
                                              ' read, so a failed read is skipped.
                                              If IO.File.ReadAllText(Running & "/cmdline").Contains("news.exe") Then Return False
                                          Catch ex As IO.IOException
                                          End Try
                                      Next
                                      Return True
                                  End Function))
    End Sub

    ' Runs news.exe through the proxy on Port and returns what it wrote to standard error.
    Private Shared Function RunNews(ByVal Port As Integer) As String
        ' Running mono directly, with no shell, lets standard error be read and lets http_proxy be
        ' set for this child alone.
        Dim Start As New ProcessStartInfo("mono", "files/news.exe") With {.UseShellExecute = False, .RedirectStandardError = True}
        Start.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & Port
        Using News As System.Diagnostics.Process = System.Diagnostics.Process.Start(Start)
            ' Standard error is read to the end before WaitForExit, so a child that fills the pipe
            ' cannot block with no reader.
            Dim Errors As String = News.StandardError.ReadToEnd()
            News.WaitForExit()
            Assert.Equal(0, News.ExitCode)
            Return Errors
        End Using
    End Function

    <Fact> Public Sub NewsExeWritesTheBoardsPageOrAnEmptyFileAndExits()
        WaitForOtherNews()
        Assert.DoesNotContain("Exception", RunNews(Board))
        Assert.Equal(IO.File.ReadAllBytes("subback.html"), IO.File.ReadAllBytes("files/20031219.jpg"))

        ' Starting and stopping a listener gives a port where nothing listens. The download fails,
        ' Read_News still creates the deleted file empty, and the exit code stays 0.
        Dim Closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Closed.Start()
        Closed.Stop()
        IO.File.Delete("files/20031219.jpg")
        Assert.DoesNotContain("Exception", RunNews(CType(Closed.LocalEndpoint, Net.IPEndPoint).Port))
        Assert.Equal(0, New IO.FileInfo("files/20031219.jpg").Length)
    End Sub

    <Fact> Public Sub ReadNewsPostsTheCountedItemsTitleAndLink()
        WaitForOtherNews()
        Dim Thread As New Form2
        ' Read_News is private on Form2, so it is reached through reflection.
        Dim ReadNews As Reflection.MethodInfo = GetType(Form2).GetMethod("Read_News", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim Lines As New List(Of String) From {"<html>"}
        For I As Integer = 1 To 21
            Lines.Add("<a href=""10000000" & (10 + I) & "/l50"">" & I & ": 話題" & I & ": 続報 (1) (" & I & ")</a><br>")
        Next
        IO.File.WriteAllLines("files/20031219.jpg", Lines)
        ' With newsCOUNT at 1, the post is taken from item 2 and the count moves on to 2.
        newsCOUNT = 1
        ReadNews.Invoke(Thread, Nothing)
        Assert.EndsWith(vbCrLf & vbCrLf & " 話題2: 続報 (1) " & vbCrLf & "http://news4.2ch.net/test/read.cgi/news/1000000012" & vbCrLf, NEWS_STR)
        Assert.Equal(2, newsCOUNT)

        ' The 21st item starts news.exe again, which fetches a new list, and counting restarts.
        newsCOUNT = 20
        ReadNews.Invoke(Thread, Nothing)
        Assert.Contains("話題21", NEWS_STR)
        Assert.Equal(0, newsCOUNT)
        ' The restarted news.exe runs on its own, so the test waits for it before reading the file
        ' again.
        WaitForOtherNews()

        newsCOUNT = 5
        ReadNews.Invoke(Thread, Nothing)
        Assert.Equal("", NEWS_STR)
    End Sub

    <Fact> Public Sub NewsPostsAppearInTheThreadAndTheirLinkOpens()
        Dim Text As String = Nothing
        Const Link As String = "http://news4.2ch.net/test/read.cgi/news/1071801013"
        IO.File.Delete("browser.log")
        WaitForOtherNews()
        ' Setting http_proxy on this process lets the news.exe that the launcher starts inherit
        ' it. The Finally block clears it, so later tests do not reach the board.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Board)
        Try
            OnOwnThread(Sub()
                            AnswerQuestions(AddressOf RightButton)
                            Play("Button2", Sub(F)
                                                ' The wait lasts until the file holds more than
                                                ' 10000 bytes, which an empty file left by earlier
                                                ' tests never does.
                                                WaitFor(Function() New IO.FileInfo("files/20031219.jpg").Length > 10000)
                                                ' A pending wrong-answer reply keeps new questions away.
                                                PostUntil(F, Function()
                                                                 FLG_TRUE = 2
                                                                 Return F.RichTextBox1.Text.Contains("番組の途中ですが名無しです")
                                                             End Function)
                                                Text = F.RichTextBox1.Text
                                                GetType(RichTextBox).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.RichTextBox1, {New LinkClickedEventArgs(Link)})
                                            End Sub)
                            WaitFor(Function() IO.File.Exists("browser.log"))
                        End Sub)
        Finally
            Environment.SetEnvironmentVariable("http_proxy", Nothing)
        End Try
        ' In the news post, the title and the link are each indented by three full-width spaces.
        Assert.Contains("　　　 【速報】都内の商店街が新サービスを開始 " & vbCrLf & "　　　" & Link & vbCrLf, Text)
        Assert.Equal(Link, IO.File.ReadAllText("browser.log").Trim())
    End Sub
End Class
