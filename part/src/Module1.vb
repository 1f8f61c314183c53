' Holds the program's shared state as public module fields that any form or routine can read and
' change, together with Win32 declarations for INI profile access, window flashing, MCI sound, and
' wininet connection and cookie calls. PlayMIDI is the one routine here; it plays a MIDI file
' through MCI only when Sound_ON is set. With Option Strict Off, late-bound use of fields such as
' the Object-typed FLG_MAJI compiles without casts.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module Module1
    '新メインフォーム
    Public M_Form As New Form2
    Public ACFM As New Form

    '終了フラグ
    Public End_Flg As Boolean
    'ブラウザコントロールの初期表示位置
    Public LOC As System.Drawing.Point

    Public STA_NO As Short
    Public SAVE_POINT As Integer


    'A1ゲームのタイマー
    Public GBK_RATE As Short

    '設定ファイルの名前（バックアップファイルは"ini.bak")
    Public INI_FILE As String

    '行数ファイル
    Public TAK(4) As String
    Public LTY As Short

    Public KUBUN As Short
    Public ALL_Q As Short
    Public ATARI As Short
    ' Strings the API only reads go as LPStr: Mono copies a ByVal String of a Declare back as UTF-8
    ' cut at its old length in characters, which breaks on a Japanese name.
    ''' <summary>
    ''' lpReturnedString must be a buffer of at least nSize characters; the result is the count
    ''' copied, without the null.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpApplicationName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpApplicationName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    Public MONDAI As String

    'あかり・ぽぷらの強さ
    Public SEIGEN As Short

    Public QST As String
    Public ALL_KUBUN As Boolean
    Public Sound_ON As Boolean

    ' ゲット関連
    Public Getter As Boolean
    Public FLG_GBK As Short
    Public Miss_Get As Short
    Public FLG_TRUE As Short
    Public BTSTR As String
    Public BTSEI As Byte
    Public lngSCORE As Long
    ''' <summary>
    ''' Byte holds only 0 to 255, so with VB.NET's default overflow checking, taking this below zero
    ''' throws an OverflowException instead of wrapping.
    ''' </summary>
    Public lngLIFE As Byte
    Public intTrue_R As Short '全体の正解数
    ''' <summary>
    ''' This is a Byte too, so it overflows past 255 the same way.
    ''' </summary>
    Public intTrue_L As Byte  '正解したライン数
    Public intFalse_R As Short '全体の不正解数
    Public strSeikai As String

    Public F5_Back As Byte
    Public FLG_FORM As Boolean
    Public WK_NO As Long
    Public KOTEHAN As String
    Public STRRES As String
    Public FLG_MAJI As Object
    Public QNO As Short
    Public Res_No As Short
    Public Res_No_M As Short
    Public OutPut_No As Short
    Public strKUBUN As String
    Public MY_RES As Boolean
    Public GST As Boolean

    ''' <summary>
    ''' All three names get the Short type, because one As clause applies to every name in the list.
    ''' </summary>
    Public RTX, RTY, RTW As Short
    Public MajiNo As Short
    Public newsCOUNT As Integer
    Public NEWS_ARI As Boolean
    Public NEWSok As Boolean
    Public NEWS_STR As String
    Public NL As Integer
    Public NT As Integer

    '更新検出用タイム
    Public UpTimer As Short
    '賢者選択用
    Public TPART As Integer

    '思い込み対策
    Public FLG_Q As Boolean
    '賢者の表情変え
    Public AI_STR(2) As String
    ''' <summary>
    ''' An array declared with (2) has indices 0 to 2, so it holds three elements, the same count as
    ''' AI_STR.
    ''' </summary>
    Public AI_FLG(2) As Short

    Public AI_FILENO(2) As Short
    Public AI_CNT As Short

    '時間切れ表示
    Public boTIMEUP As Boolean

    '会話が動作中になっていないかを示す
    Public flgV As Byte


    Public LOG_FILE As String

    Public FILE_NO As Byte
    ''' <summary>
    ''' FLASHWINFO goes by reference, and Windows expects cbSize to hold the structure's marshalled
    ''' size before the call.
    ''' </summary>
    Public Declare Function FlashWindowEx Lib "user32.dll" (ByRef pfwi As FLASHWINFO) As Integer
    Public Structure FLASHWINFO
        Public cbSize As Integer
        Public hWnd As IntPtr
        Public dwFlags As Integer
        Public uCount As Integer
        Public dwTimeout As Integer
    End Structure
    Public Const FLASHW_STOP As Integer = 0
    Public Const FLASHW_CAPTION As Integer = &H1
    Public Const FLASHW_TRAY As Integer = &H2
    ''' <summary>
    ''' This is the caption bit plus the tray bit: 1 Or 2 gives 3.
    ''' </summary>
    Public Const FLASHW_ALL As Integer = (FLASHW_CAPTION Or FLASHW_TRAY)
    Public Const FLASHW_TIMER As Integer = &H4
    ''' <summary>
    ''' &amp;HC is the FLASHW_TIMER bit (&amp;H4) plus &amp;H8, so the window flashes until it comes
    ''' to the foreground.
    ''' </summary>
    Public Const FLASHW_TIMERNOFG As Integer = &HC

    '履歴過去を読むよううに
    Public File_Name(19) As String
    ''' <summary>
    ''' This array has indices 0 to 19, so it holds 20 entries, the same count as File_Name.
    ''' </summary>
    Public Line_count(19) As Integer

    ''' <summary>
    ''' Each call first closes the MIDIFILE alias, so a tune that is still playing is stopped and
    ''' the alias can be opened again. Every mciSendString result goes into rc and is never checked,
    ''' so a missing file fails without any sign.
    ''' </summary>
    Public Sub PlayMIDI(ByVal midFILE As String)
        Dim rc As Integer
        Dim cmd1, cmd2 As String
        If Sound_ON Then
            cmd1 = "close MIDIFILE"
            cmd2 = Nothing
            rc = mciSendString(cmd1, cmd2, 0, 0)
            ' The .\files\ path is resolved from the process's current directory, not the
            ' executable's folder.
            cmd1 = "open .\files\" & midFILE & " alias MIDIFILE"
            cmd2 = Nothing
            rc = mciSendString(cmd1, cmd2, 0, 0)
            cmd1 = "play MIDIFILE notify"
            cmd2 = Nothing
            rc = mciSendString(cmd1, cmd2, 0, 0)
        End If
    End Sub

    ' The return string, Nothing here, goes as LPStr: Mono's marshalling of a Declare's ByVal
    ' String throws on Nothing instead of passing a null pointer.
    Public Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Long) As Integer

    ''' <summary>
    ''' The call returns nonzero when a connection is available and writes the connection flags into
    ''' dwflags. dwReserved must be 0.
    ''' </summary>
    Public Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef dwflags As Integer, ByVal dwReserved As Integer) As Integer

    Public Declare Function InternetGetCookie Lib "wininet.dll" Alias "InternetGetCookieA" (ByVal lpszUrlName As String, ByVal lpszCookieName As String, ByVal lpszCookieData As String, ByVal lpdwSize As Long) As Integer
    Public Declare Function InternetSetCookie Lib "wininet.dll" Alias "InternetSetCookieA" (ByVal lpszUrlName As String, ByVal lpszCookieName As String, ByVal lpszCookieData As String) As Integer
End Module
