Public Class Form1

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hide before any work, so the form never shows while the download runs.
        Me.Visible = False
        Call Read_News()
        Call Environment.Exit(0)
    End Sub

    Private Sub Read_News()
        Dim DL_PATH As String

        '保管場所の設定
        Dim objCreateNews As New Net.WebClient
        DL_PATH = GetAppPath() '現在のフォルダまで取得してくれる
        ' A drive root already ends in a backslash, so only add one when it is missing.
        If Microsoft.VisualBasic.Right(DL_PATH, 1) <> "\" Then DL_PATH = DL_PATH & "\"

        'ファイル読み込み開始
        If INTERNET_NOW() = True Then
            ' A failed download is ignored so the file check below still runs.
            On Error Resume Next
            Call objCreateNews.DownloadFile("http://news4.2ch.net/news/subback.html", DL_PATH & "20031219.jpg")
            On Error GoTo 0
        End If

        'まだ存在しなかったらファイル作る
        If System.IO.File.Exists(DL_PATH & "20031219.jpg") = False Then
            Call System.IO.File.Create(DL_PATH & "20031219.jpg").Close()
        End If
    End Sub

    Private Function INTERNET_NOW() As Boolean
        Dim RET_STATE As Integer
        Dim FLAG As Integer
        ' Only the return value is tested; the flags written to FLAG are not used.
        RET_STATE = InternetGetConnectedState(FLAG, 0)
        Select Case RET_STATE
            Case 1, 2, 4
                INTERNET_NOW = True
            Case Else
                INTERNET_NOW = False
        End Select
    End Function

    Public Shared Function GetAppPath() As String
        Dim EXE_PATH As New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        GetAppPath = EXE_PATH.DirectoryName
    End Function
End Class
