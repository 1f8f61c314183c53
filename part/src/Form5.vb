' Shows a score-entry dialog. On load it fills the name and score from shared values and restores
' the prefecture and sex choices from the INI file. Button1 builds a query from the fields, stores
' the score in a cookie that expires a year later, opens the query through the shell, saves both
' choices back, and sets F5_Back. Button2 just closes the form.
Option Strict Off
Option Explicit On
Imports System.Threading 'MIDI用
Public Class Form5
	Inherits System.Windows.Forms.Form

Private Sub Form5_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	Dim sReturn As String
    Dim lngReturn As Long
	
	' GetPrivateProfileString writes into this 256-character buffer, and both reads reuse it.
	sReturn = Space(256) '戻り値用
	
	'最前面表示
	Me.TopMost = True
	
	txtName.Text = KOTEHAN '名前を復元
	txtSCORE.Text = Str(lngSCORE) ' スコアを表示
	txtCOM.Text = ""
    Label6.Text = "内容を確認して［送信］をクリックして下さい。" & vbCrLf & "得点以外の項目は自由に変更できます。"
	
	'都道府県をiniから復元
    lngReturn = GetPrivateProfileString("ENTRY", "KEN", "0", sReturn, 256, INI_FILE) '文字列で戻ってくる
	' A missing key yields the default "0", which selects the first item; Button1 writes
	' SelectedIndex back.
	cmbKEN.SelectedIndex = Val(sReturn) '数値に変換してから戻す
	
	'性別をiniから復元
    lngReturn = GetPrivateProfileString("ENTRY", "SEX", "0", sReturn, 256, INI_FILE) '文字列で戻ってくる
	cmbSEX.SelectedIndex = Val(sReturn) '数値に変換してから戻す

End Sub

Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
    PlayMIDI("pon.wav")
	Me.Close()
End Sub

Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click

	Dim LinkRet As Boolean
    Dim REG As Long
    Dim URL As String
    Dim pr1 As Process
    Dim TheTime As Date
    Dim OneYear As Long
    Dim NewDate As Date
	Dim Yobi1 As String
	Dim Tuki As String
    Dim Todoufuken As String
    Dim Seibetu As String
    Dim DATE2 As String
	Dim TukiNo As Byte

    Dim ProductVer As System.Version = New System.Version(System.Windows.Forms.Application.ProductVersion)
	
	PlayMIDI("pon.wav")
    ' 31,536,000 seconds times 10,000,000 gives 315,360,000,000,000 ticks of 100 ns, which are
    ' added to the UTC ticks.
    OneYear = 365 * 24 * 60 * 60 '1年分の秒数
    OneYear = OneYear * 10000000 '100ナノ秒単位を1年分
    TheTime = Now.ToUniversalTime() '現在時刻取得
    NewDate = New Date(TheTime.Ticks + OneYear) '1年後の日付
	
	'"M"だけ取り出して変換し月を求める
    TukiNo = Val(NewDate.ToString("M"))
    Select Case TukiNo
        Case 1
            Tuki = "Jan"
        Case 2
            Tuki = "Feb"
        Case 3
            Tuki = "Mar"
        Case 4
            Tuki = "Apr"
        Case 5
            Tuki = "May"
        Case 6
            Tuki = "Jun"
        Case 7
            Tuki = "Jul"
        Case 8
            Tuki = "Aug"
        Case 9
            Tuki = "Sep"
        Case 10
            Tuki = "Oct"
        Case 11
            Tuki = "Nov"
        Case 12
            Tuki = "Dec"
    End Select
	
    ' Only the single-character Japanese day names are mapped; any other text is left unchanged.
    Yobi1 = NewDate.ToString("ddd")
	Select Case Yobi1 '状態によって処理をきめる
        Case "日"
            Yobi1 = "Sun"
        Case "月"
            Yobi1 = "Mon"
        Case "火"
            Yobi1 = "Tue"
        Case "水"
            Yobi1 = "Wed"
        Case "木"
            Yobi1 = "Thu"
        Case "金"
            Yobi1 = "Fri"
        Case "土"
            Yobi1 = "Sat"
    End Select
	
	'Cookie形式でセット
    DATE2 = Yobi1 & ", " & NewDate.ToString("dd") & "-" & Tuki & "-" & NewDate.ToString("yyyy HH':'mm':'ss 'GMT'")
	
	'スコアブロードを起動しデータを送信
    pr1 = New Process
    ' A "秘密" choice is sent as NO instead of its text.
    If cmbKEN.Text = "秘密" Then
        Todoufuken = "NO"
    Else
        Todoufuken = cmbKEN.Text
    End If
    If cmbSEX.Text = "秘密" Then
        Seibetu = "NO"
    Else
        Seibetu = cmbSEX.Text
    End If

    ' When ALL_KUBUN is set, the shared KUBUN is overwritten with 99 before it goes into the
    ' query.
    If ALL_KUBUN = True Then
        KUBUN = 99
    End If

    Dim version As String = ProductVer.ToString
    URL = "http://www.ranking.example/cgi-bin/jsbbs.cgi"
    ' Fields are joined by position with & and carry no names, so their order matters. Only the
    ' name and the comment are percent-escaped.
    URL = URL & "?" & Uri.EscapeDataString(Trim(txtName.Text)) & "&" & Trim(txtSCORE.Text) & "&" & KUBUN & "&" & Todoufuken & "&" & Seibetu & "&" & Uri.EscapeDataString(txtCOM.Text) & "&" & version
	
	'Cookieセット用
    LinkRet = InternetSetCookie("http://www.ranking.example/cgi-bin/jsbbs.cgi", "", "JBPOINT=" & Trim(txtSCORE.Text) & " ;expires=" & DATE2)
	
    pr1.StartInfo.FileName = URL
    pr1.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
    pr1.StartInfo.UseShellExecute = True
    pr1.Start()
	
	'都道府県をiniへ保存
    REG = WritePrivateProfileString("ENTRY", "KEN", cmbKEN.SelectedIndex, INI_FILE)
	
	'性別をiniへ保存
    REG = WritePrivateProfileString("ENTRY", "SEX", cmbSEX.SelectedIndex, INI_FILE)
	
    ' Setting F5_Back to 1 tells a send apart from a close through Button2.
    F5_Back = 1
	Me.Close()
End Sub
End Class
