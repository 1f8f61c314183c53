''' <summary>
''' Shows the start menu. On load it starts .\files\news.exe minimized, checks the platform and
''' screen size, and reads the last handle name and the sound setting from INI_FILE. Each category
''' button saves the sound checkbox, plays a sound, sets the shared question-category value KUBUN
''' and calls Start_Game. Start_Game saves the handle name, hides this form, shows M_Form modally
''' and exits the application once M_Form closes. Pressing Ctrl+Home ten times in a row opens a
''' hidden mode that can change STA_NO and GBK_RATE before a game starts. Shared variables such as
''' KUBUN, ALL_KUBUN, STA_NO, GBK_RATE, KOTEHAN and Sound_ON carry these choices to the rest of the
''' program.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '隠しモード用
    Dim KKS As Integer
    ''' <summary>
    ''' Load order matters: INI_FILE must be set before the two GetPrivateProfileString reads, and
    ''' Label1 must already hold its text before it is copied to Label3.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RET1 As Long
        ' Fixed 256-character buffer for the profile reads; its size matches the length argument
        ' passed to GetPrivateProfileString.
        Dim BUF As String = Space(256)

        NEWS_ARI = False
        Call Shell(".\files\news.exe", AppWinStyle.MinimizedFocus)

        ' Seeds Rnd from the current time as an OLE Automation date, so each run draws a different
        ' sequence.
        Randomize(Now.ToOADate)

        'OS・FrameWorkバージョンチェック
        If System.Environment.OSVersion.Platform <> System.PlatformID.Win32NT _
            AndAlso Val(System.Environment.Version.ToString) < 1.1 Then
            MsgBox("Microsoft .NET frameworkのバージョンが古いため、このプログラムを実行できません。" & vbCrLf & _
                "Microsoft .NET framework 1.1以上をインストールしてから再度実行して下さい。", MsgBoxStyle.OkOnly, "プログラム実行不可能")
            Application.Exit()
        End If

        '画面解像度チェック
        Dim SCREEN_WIDTH, SCREEN_HEIGHT As Short
        SCREEN_WIDTH = System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width
        SCREEN_HEIGHT = System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Height
        ' Either dimension below XGA fails, so 800×600 and 1280×720 are both rejected, while
        ' 1024×768 passes.
        If SCREEN_WIDTH < 1024 Or SCREEN_HEIGHT < 768 Then
            MsgBox("画面の解像度が低いため、このプログラムを実行できません。" & vbCrLf & _
                "画面の解像度をXGA(1024×768ﾋﾟｸｾﾙ)以上に設定してから再度実行して下さい。", MsgBoxStyle.OkOnly, "プログラム実行不可能")
            Application.Exit()
        End If

        INI_FILE = ".\files\INF.CAB"

        '出題区分を初期化
        KUBUN = 0
        ' Counter of consecutive Ctrl+Home presses for the hidden mode; Form1_KeyDown resets it.
        KKS = 0
        ' Zero here fits the hidden-mode prompt, which asks for the start number minus one.
        STA_NO = 0
        SEIGEN = 20
        ALL_KUBUN = False

        'クリック外れ確率を初期化
        GBK_RATE = 500

        '固有ハンドル名の設定
        KOTEHAN = Space(256)

        ShowInTaskbar = True
        TopMost = True

        '前回最後に使ったハンドル名を取得する
        RET1 = GetPrivateProfileString("KOTEHAN", "NAME", "哀れな上級者", BUF, 256, INI_FILE)
        ' The API writes a null-terminated string into the space-filled buffer, so only the text
        ' before the first Chr(0) is kept and then trimmed.
        TextBox1.Text = Trim(Split(BUF, Chr(0))(0))

        '3D Look化処理ここから
        Label3.Text = Label1.Text
        ' Label3 becomes a child of Label1 with the same text and size, shifted 2 pixels up and
        ' left, so Label1's text shows as an offset shadow behind it.
        Label1.Controls.Add(Label3)
        Label3.Width = Label1.Width
        Label3.Height = Label1.Height
        Label3.Top = -2
        Label3.Left = -2
        '3D Look化処理ここまで

        'サウンドの設定チェック
        RET1 = GetPrivateProfileString("SOUND", "ON", "1", BUF, 256, INI_FILE)
        ' Val reads only the leading digits and stops at the null or padding, so a stored "1"
        ' gives 1. The default "1" turns sound on when the key is missing.
        If Val(BUF) = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Called by every category button after KUBUN is set. ShowDialog blocks here until M_Form
    ''' closes, and only then do the exit calls run.
    ''' </summary>
    Private Sub Start_Game()
        Dim RET As Long
        Dim INT_TIME As Integer
        Dim I As Integer
        Dim AA As Integer

        TPART = 1

        ' Takes the last two characters of the current date-time string, usually the seconds, as a
        ' count. For example, a time ending in "37" gives 38 loop passes.
        INT_TIME = Val(Microsoft.VisualBasic.Right(Now.ToString, 2))
        ' Draws and discards that many Rnd values to advance the generator. Int(Rnd()) is always
        ' 0, so AA is never used for anything.
        For I = 0 To INT_TIME
            AA = Int(Rnd())
        Next

        KOTEHAN = Trim(TextBox1.Text)
        ' An empty or blank name is stored in the INI file as "名無しさん".
        If Trim(KOTEHAN) = "" Then
            KOTEHAN = "名無しさん"
        End If
        RET = WritePrivateProfileString("KOTEHAN", "NAME", KOTEHAN, INI_FILE)
        ' KOTEHAN is reset to the trimmed text box value, so the "名無しさん" fallback reaches only the
        ' INI file, not the shared variable.
        KOTEHAN = Trim(TextBox1.Text)

        Me.Visible = False
        ' M_Form is made an owned form of this hidden form before it is shown modally.
        Me.AddOwnedForm(M_Form)
        ShowInTaskbar = False
        M_Form.ShowDialog()
        FLG_FORM = True
        Application.Exit()
        Me.Close()

    End Sub

    '効果音のチェック
    Private Sub SOUND_CHECK()
        Dim RET1 As Long
        Dim SOUND_VAL As Short

        If CheckBox1.Checked = True Then
            SOUND_VAL = 1
            Sound_ON = True
        Else
            SOUND_VAL = 0
            Sound_ON = False
        End If

        RET1 = WritePrivateProfileString("SOUND", "ON", CStr(SOUND_VAL), INI_FILE)

    End Sub

    '隠しコマンドの判定
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Only Home pressed with Control held counts; any other key-down resets the count to 0, so
        ' ten consecutive Ctrl+Home presses are needed.
        If e.KeyCode = Keys.Home And e.Control Then
            KKS = KKS + 1
        Else
            KKS = 0
        End If

        If KKS = 10 Then
            ' The form stays hidden while the hidden-mode prompts are open and is shown again
            ' afterwards. KKS is then cleared, so another ten presses are needed.
            Me.Visible = False

            Dim BUF As String = InputBox("入力して下さい。", "隠しモード")

            ' Only the last eight characters of the input, trimmed, are compared, and a match
            ' shows a message and nothing else.
            If Trim(Microsoft.VisualBasic.Right(BUF, 8)) = "LP78dVVc" Then
                MsgBox("ほらね！本物だってことが証明されたでしょ(^^)")
            End If

            ' Only an exact match of the whole input opens the two setting prompts.
            If BUF = "thl3141thl3141" Then
                ' The prompt asks for the start number minus one. Non-numeric input gives 0
                ' through Val. A value that does not fit in Short leaves the setting as it was.
                On Error Resume Next
                STA_NO = CShort(Val(InputBox("開始番号から-1した数字を入れてね！", "隠しモード")))
                GBK_RATE = CShort(Val(InputBox("誤爆確率１／ｎのｎの値を入れてね！（通常は500）", "隠しモード")))
                On Error GoTo 0
            End If
            Me.Visible = True
            KKS = 0
        End If
    End Sub

    ''' <summary>
    ''' Plays "pon.wav" and starts with KUBUN 99 and ALL_KUBUN set; this button alone sets
    ''' ALL_KUBUN, and the other buttons leave it at its load-time False.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' SOUND_CHECK runs before PlayMIDI and Start_Game so that Sound_ON and the stored setting
        ' match the checkbox when the game begins.
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 99
        ALL_KUBUN = True
        Call Start_Game()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The button numbers do not follow KUBUN order: Button4 gives 0, Button3 1, Button2 2, Button6
    ''' 3, Button5 4, Button7 5, Button8 6, Button1 7, and Button9 to Button11 give 8 to 10.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 2
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 1
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 0
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 4
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 3
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 5
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 6
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 7
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 8
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 9
        Call Start_Game()
        Application.Exit()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        SOUND_CHECK()
        Call PlayMIDI("pon.wav")
        KUBUN = 10
        Call Start_Game()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Every category button turns yellow while the pointer is over it, and its MouseLeave handler
    ''' sets it back to LightGray.
    ''' </summary>
    Private Sub Button2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseEnter
        Button2.BackColor = Color.Yellow
    End Sub

    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        Button3.BackColor = Color.Yellow
    End Sub

    Private Sub Button4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseEnter
        Button4.BackColor = Color.Yellow
    End Sub

    Private Sub Button5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseEnter
        Button5.BackColor = Color.Yellow
    End Sub

    Private Sub Button6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.MouseEnter
        Button6.BackColor = Color.Yellow
    End Sub

    Private Sub Button7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.MouseEnter
        Button7.BackColor = Color.Yellow
    End Sub

    Private Sub Button8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.MouseEnter
        Button8.BackColor = Color.Yellow
    End Sub

    Private Sub Button1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseEnter
        Button1.BackColor = Color.Yellow
    End Sub

    Private Sub Button9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.MouseEnter
        Button9.BackColor = Color.Yellow
    End Sub

    Private Sub Button10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.MouseEnter
        Button10.BackColor = Color.Yellow
    End Sub

    Private Sub Button11_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.MouseEnter
        Button11.BackColor = Color.Yellow
    End Sub

    Private Sub Button12_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.MouseEnter
        Button12.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Restores the normal LightGray back color set when the pointer leaves; each button has a
    ''' matching pair with its MouseEnter handler.
    ''' </summary>
    Private Sub Button2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave
        Button2.BackColor = Color.LightGray
    End Sub

    Private Sub Button3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.BackColor = Color.LightGray
    End Sub

    Private Sub Button4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseLeave
        Button4.BackColor = Color.LightGray
    End Sub

    Private Sub Button5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseLeave
        Button5.BackColor = Color.LightGray
    End Sub

    Private Sub Button6_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.MouseLeave
        Button6.BackColor = Color.LightGray
    End Sub

    Private Sub Button7_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.MouseLeave
        Button7.BackColor = Color.LightGray
    End Sub

    Private Sub Button8_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.MouseLeave
        Button8.BackColor = Color.LightGray
    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        Button1.BackColor = Color.LightGray
    End Sub

    Private Sub Button9_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.MouseLeave
        Button9.BackColor = Color.LightGray
    End Sub

    Private Sub Button10_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.MouseLeave
        Button10.BackColor = Color.LightGray
    End Sub

    Private Sub Button11_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.MouseLeave
        Button11.BackColor = Color.LightGray
    End Sub

    Private Sub Button12_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.MouseLeave
        Button12.BackColor = Color.LightGray
    End Sub

End Class
