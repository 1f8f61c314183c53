' Stand-in for the news board's server, which can't be had here: on 127.0.0.1 (port from the first
' argument, 8080 when none) it answers every HTTP request with the board's thread-list page,
' subback.html beside it. news.exe reaches it through http_proxy with its URL unchanged.
Public Module NewsBoard
    Sub Main(ByVal args() As String)
        Dim Port As Integer = 8080
        If args.Length > 0 Then Port = CInt(args(0))
        Dim Listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, Port)
        Listener.Start()
        Serve(Listener, System.IO.File.ReadAllBytes(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "subback.html")))
    End Sub

    ' Answers each connection with Page until the listener is stopped.
    Public Sub Serve(ByVal Listener As System.Net.Sockets.TcpListener, ByVal Page() As Byte)
        Do
            Using Client As System.Net.Sockets.TcpClient = Listener.AcceptTcpClient()
                Dim Stream As System.Net.Sockets.NetworkStream = Client.GetStream()
                Dim Reader As New System.IO.StreamReader(Stream)
                Do While Reader.ReadLine() <> ""
                Loop
                Dim Head() As Byte = System.Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/html" & vbCrLf & "Content-Length: " & Page.Length & vbCrLf & vbCrLf)
                Stream.Write(Head, 0, Head.Length)
                Stream.Write(Page, 0, Page.Length)
            End Using
        Loop
    End Sub
End Module
