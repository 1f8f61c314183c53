' Runs a quiz game styled as a forum thread: a timer keeps adding generated posts to RichTextBox1,
' some of them exam questions shown in a separate question form, and the player's answer is posted
' back, scored and shown with sliding result banners. Timer1_Tick changes LabDM's text, and
' LabDM_TextChanged then calls Main_RTN, which chooses a post pool, reads one entry from a random
' point of its file and writes it through Res_Write and ADD_TEXT; one particular LabDM value
' starts KITA_LOOP instead, which animates the banners. While a question is open, Main_RTN stays
' inside Q_Loop and re-enters its post logic each time the timer sets CM, until BTSEI reports an
' answer. Wrong answers are also posted to RichTextBox2, a second thread laid over the first.
' Score, lives, countdown and flags live in shared variables that SET_UP_GAME resets before each
' thread part.
Option Strict Off
Option Explicit On
Imports System.Threading
Public Class Form2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' True only while a post body is appended; ADD_TEXT then searches the text for &gt;&gt;
    ''' anchors, and otherwise leaves the appended range selected for the caller's font.
    ''' </summary>
    Dim flgHONBUN As Boolean
    ''' <summary>
    ''' Cleared whenever a title is written; RichTextBox1_VScroll sets it and ignores later calls
    ''' until the next title.
    ''' </summary>
    Dim ROLL_MOVE As Boolean
    ''' <summary>
    ''' Post number used as the poster name for pool 5 and pool 13 posts.
    ''' </summary>
    Dim WkNo As Integer
    ''' <summary>
    ''' Base points for the open question: set to 10 when a question is posted and lowered by 1, not
    ''' below 1, for each chatter post made while it stays open.
    ''' </summary>
    Dim TimePoint As Integer
    ''' <summary>
    ''' Set to 1 while Main_RTN builds a post and back to 0 when it finishes.
    ''' </summary>
    Dim flgW As Byte
    Dim QCNT As Short
    ''' <summary>
    ''' Window size fixed by Full_Screen; Form2_Resize restores DefW and DefH after every size
    ''' change.
    ''' </summary>
    Dim DefX As Integer
    Dim DefY As Integer
    Dim DefW As Integer
    Dim DefH As Integer
    ''' <summary>
    ''' 1 while KITA_LOOP animates the result banners; MOVE_KITA or CLEAR_KITA set it to 0 to end
    ''' the loop.
    ''' </summary>
    Dim KITA As Short
    ''' <summary>
    ''' Shown modally when the thread passes 1000 posts; Stopper creates its own Form4 instead.
    ''' </summary>
    Dim Form4 As New Form4
    ''' <summary>
    ''' Set to 1 by Timer1_Tick to release Q_Loop, so Main_RTN writes one more post while a question
    ''' is open.
    ''' </summary>
    Dim CM As Byte
    ''' <summary>
    ''' Set to 1 when Q_Loop hands over an answer.
    ''' </summary>
    Dim CMQ As Byte
    ''' <summary>
    ''' Bonus for the player's reply landing on a round post number: ten times that number, or 0.
    ''' </summary>
    Dim KIRI_GET As Short
    ''' <summary>
    ''' Post number of the player's latest reply, which TatakiBan_RTN puts into pool 5 and 6
    ''' reaction posts; starts at 1.
    ''' </summary>
    Dim K_NO As Short

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SET_UP_GAME()
    End Sub
    ''' <summary>
    ''' Prepares one thread part: fixes the window size, lays the mistakes box over the main box,
    ''' picks the question file for KUBUN, counts the lines of every post file, empties the
    ''' asked-question log, writes the opening posts of both threads, resets score, lives and
    ''' counters, and only then starts Timer1. It runs at load and again from MenuItem10 with TPART
    ''' raised, so everything it resets is shared between parts.
    ''' </summary>
    Private Sub SET_UP_GAME()
        Dim strREADLINE As String
        Dim FILE_NO As Integer
        Dim ak As Integer
        ' Full_Screen sets the size first, so the next two lines pin that size as both minimum and
        ' maximum.
        Full_Screen()
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
        Me.Enabled = True
        Me.MenuItem1.Enabled = False
        Me.MenuItem5.Enabled = False
        Me.MenuItem7.Enabled = False
        LTY = Me.Location.Y

        ' RichTextBox2 holds the mistakes thread; it takes RichTextBox1's exact bounds and stays
        ' hidden until MenuItem6 swaps the two.
        RichTextBox2.Width = RichTextBox1.Width
        RichTextBox2.Height = RichTextBox1.Height
        RichTextBox2.Left = RichTextBox1.Left
        RichTextBox2.Top = RichTextBox1.Top
        RichTextBox2.Visible = False
        RichTextBox1.Visible = True
        Me.MenuItem6.Text = "不正解の確認(&M)"

        newsCOUNT = 0
        lngSCORE = 0
        lngLIFE = 6
        FLG_Q = False
        AI_SET()
        LOG_FILE = ".\files\GS.CPP"
        File_Name(1) = ".\files\000000.mp3"
        File_Name(2) = ".\files\000001.mp3"
        ' KUBUN picks the exam category: its question file goes into slot 3 and its display name
        ' into strKUBUN. For 99 slot 3 is left empty; with ALL_KUBUN set the count below skips
        ' slot 3 and ALL_KUBUN_SELECT fills it before each question.
        Select Case KUBUN
            Case 0
                File_Name(3) = ".\files\000018.mp3"
                strKUBUN = "情報セキュリティアドミニストレータ試験"
            Case 1
                File_Name(3) = ".\files\000015.mp3"
                strKUBUN = "初級システムアドミニストレータ試験"
            Case 2
                File_Name(3) = ".\files\000002.mp3"
                strKUBUN = "基本情報技術者試験"
            Case 3
                File_Name(3) = ".\files\000013.mp3"
                strKUBUN = "ソフトウェア開発技術者試験"
            Case 4
                File_Name(3) = ".\files\000014.mp3"
                strKUBUN = "上級システムアドミニストレータ試験"
            Case 5
                File_Name(3) = ".\files\000017.mp3"
                strKUBUN = "テクニカルエンジニア（データベース）試験"
            Case 6
                File_Name(3) = ".\files\000016.mp3"
                strKUBUN = "テクニカルエンジニア（ネットワーク）試験"
            Case 7
                File_Name(3) = ".\files\000019.mp3"
                strKUBUN = "テクニカルエンジニア（エンベデッド）試験"
            Case 8
                File_Name(3) = ".\files\000020.mp3"
                strKUBUN = "テクニカルエンジニア（システム管理）試験"
            Case 9
                File_Name(3) = ".\files\000021.mp3"
                strKUBUN = "システム監査技術者試験"
            Case 10
                File_Name(3) = ".\files\000022.mp3"
                strKUBUN = "高度共通（ｼｽﾃﾑｱﾅﾘｽﾄ・ｱﾌﾟﾘｹｰｼｮﾝｴﾝｼﾞﾆｱ・ﾌﾟﾛｼﾞｪｸﾄﾏﾈｰｼﾞｬ）"
            Case 99
                File_Name(3) = ""
                strKUBUN = "情報処理技術者試験（全試験区分）"
        End Select
        ' Slots 4 to 19 are the other post pools Main_RTN chooses by number, for example 4 for
        ' chatter while a question is open, 5 and 6 after an answer, 8 and 9 around round post
        ' numbers, and 17 to 19 for the keywords registered in AI_SET.
        File_Name(4) = ".\files\000003.mp3"
        File_Name(5) = ".\files\000004.mp3"
        File_Name(6) = ".\files\000005.mp3"
        File_Name(7) = ".\files\000006.mp3"
        File_Name(8) = ".\files\000007.mp3"
        File_Name(9) = ".\files\000008.mp3"
        File_Name(10) = ".\files\000009.mp3"
        File_Name(11) = ".\files\000010.mp3"
        File_Name(12) = ".\files\000011.mp3"
        File_Name(13) = ".\files\000012.mp3"
        File_Name(14) = ".\files\000025.mp3"
        File_Name(15) = ".\files\000026.mp3"
        File_Name(16) = ".\files\000027.mp3"
        File_Name(17) = ".\files\000029.mp3"
        File_Name(18) = ".\files\000030.mp3"
        File_Name(19) = ".\files\000031.mp3"

        ' Main_RTN needs Line_count(n) to draw a random start line in file n, so each file is read
        ' through once here.
        For ak = 1 To 19
            Dim END_FLG As Integer
            END_FLG = 0
            If ALL_KUBUN = True And ak = 3 Then
                END_FLG = 1
            End If
            If END_FLG = 0 Then
                FILE_NO = FreeFile()
                FileOpen(FILE_NO, File_Name(ak), OpenMode.Input)
                Line_count(ak) = 0
                While EOF(FILE_NO) = False
                    strREADLINE = LineInput(FILE_NO)
                    Line_count(ak) += 1
                End While
                FileClose(FILE_NO)
            End If
        Next

        ' Emptying the log here means Gaisyutu only finds questions logged during the current
        ' part.
        LOG_SET()

        Timer1.Enabled = False

        ' Image.FromFile keeps each file open while its image lives, which is why Main_RTN and the
        ' life routines dispose the old image before loading again.
        PicHfast.Image = System.Drawing.Image.FromFile("./files/00000A.DLL")
        PictureBox1.Image = System.Drawing.Image.FromFile("./files/00000B.DLL")
        PictureBox2.Image = System.Drawing.Image.FromFile("./files/00000C.DLL")
        Label1.Visible = False
        Label2.Visible = False

        Dim SSEC As Integer
        Dim SIC, RND_SD As Integer
        ' Advances the random sequence by a count taken from the last two characters of the
        ' current time text, so each run starts at a different point of the Rnd sequence.
        SSEC = Val(Microsoft.VisualBasic.Right(Now(), 2))
        For SIC = 0 To SSEC
            RND_SD = Int(Rnd())
        Next

        ' Places hearts, score and countdown panel before they are shown.
        Life_Position()

        ' Both threads count from STA_NO; Res_Write and Res_Write_M increment before writing, so
        ' the first post is STA_NO + 1.
        Res_No = STA_NO
        Res_No_M = Res_No
        KOTEHAN = Trim(KOTEHAN)
        ' M_T is kept as the mistakes-thread caption that MenuItem6 shows.
        M_T = KOTEHAN & "の間違いを晒すスレ"
        Title_Write_M(M_T)
        ' The first mistakes post names the part number only from part 2 on; Str leaves a leading
        ' space before the number.
        If TPART = 1 Then
            Res_Write_M("名無しさん", KOTEHAN & "が「" & strKUBUN & "は俺に聞け」とかいう変なスレを立てたようです" + Chr(13) + Chr(10) & "このスレでは同時進行で間違いを晒して逝こうと思いますｗ" + Chr(13) + Chr(10), False)
        Else
            Res_Write_M("名無しさん", KOTEHAN & "がまた「" & strKUBUN & "は俺に聞け Part." & Str(TPART) & "」とかいう変なスレを立てたようです" + Chr(13) + Chr(10) & "このスレでは同時進行で間違いを晒して逝こうと思いますｗ" + Chr(13) + Chr(10), False)

        End If
        Title_Write(strKUBUN & "は俺に聞け ")
        Dim addMes As String
        ' From part 2 on, KOTEHAN's opening post starts with one of four phrases; Int(Rnd() * 4) +
        ' 1 yields 1 to 4.
        If TPART = 1 Then
            addMes = ""
        Else
            Select Case Int(Rnd() * 4) + 1
                Case 1
                    addMes = "前スレが好評だったので、また立てました。" + Chr(13) + Chr(10)
                Case 2
                    addMes = "叩かれるかもしれませんが、思い切って立ててみました。" + Chr(13) + Chr(10)
                Case 3
                    addMes = "前スレが好評だったので、また立てた。" + Chr(13) + Chr(10)
                Case 4
                    addMes = "叩かれるかもしれねえが、思い切って立ててみた。" + Chr(13) + Chr(10)
            End Select
        End If
        Res_Write(KOTEHAN, addMes & "俺は" & strKUBUN & "レベルの知識は完璧にマスターした。" + Chr(13) + Chr(10) & "よって、答えられない質問はない。" + Chr(13) + Chr(10) & "なんでも聞けやｺﾞﾙｱ～！" + Chr(13) + Chr(10), False)
        ' Form2_LocationChanged adds the form position NL, NT to these panel offsets to place the
        ' question form over the panel; RTY also includes the caption height.
        NL = Me.Left
        NT = Me.Top
        RTW = Panel1.Width
        RTX = Panel1.Left
        RTY = Panel1.Top + SystemInformation.CaptionHeight
        PicTrue.Visible = False
        PicFalse.Visible = False
        PicGIKO.Visible = False
        LabGIKO.Visible = False
        End_Flg = False
        MY_RES = False
        FLG_MAJI = False
        Me.Panel2.Visible = False
        Me.picLIFE.Visible = True
        Me.picHRT1.Visible = True
        Me.picHRT2.Visible = True
        Me.picHRT3.Visible = True
        Me.picHRT4.Visible = True
        Me.picHRT5.Visible = True
        Me.picHRT6.Visible = True
        Me.PicHfast.Visible = False
        Me.MenuItem1.Enabled = False
        Me.MenuItem5.Enabled = False
        Me.MenuItem7.Enabled = False
        Me.picSCORE.Visible = True
        Me.SCOREBOX.Visible = True
        Me.SCOREBOX2.Visible = True
        RichTextBox1.ScrollBars = RichTextBoxScrollBars.None

        '-----------------Add 2004/12/14 Start-------------
        Me.Panel1.Controls.Add(RichTextBox1)
        RichTextBox1.Controls.Add(PicGIKO)
        RichTextBox1.Controls.Add(LabGIKO)
        LabGIKO.Controls.Add(LabGIKO2)
        Label1.Controls.Add(Label2)
        SCOREBOX.Controls.Add(SCOREBOX2)
        SCOREBOX.Text = "0"
        SCOREBOX2.Text = SCOREBOX.Text
        SCOREBOX2.ForeColor = Color.Black
        '-----------------Add 2004/12/14 End---------------

        MajiNo = 0
        FILE_NO = 0
        flgW = 0
        ALL_Q = 0
        ATARI = 0
        intTrue_L = 0
        intTrue_R = 0
        intFalse_R = 0
        TICK_JO = 0
        TICK_JOQ = 0
        CM = 0
        CMQ = 0
        K_NO = 1
        ' Posts begin only now, after every field above has been reset.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the window caption, clears RichTextBox1 and writes the title in red between blank
    ''' lines. ADD_TEXT leaves the appended title selected, so the SelectionFont set afterwards
    ''' styles it at 14 points. From part 2 both caption and title carry " Part." and the number.
    ''' </summary>
    Private Sub Title_Write(ByVal tex As String)
        'When KOTEHAN gets through it, a title of the thread is displayed.
        Dim IROX As System.Drawing.Color
        If TPART > 1 Then
            tex = tex & " Part." & Str(TPART)
        End If
        Me.Text = tex
        ROLL_MOVE = False
        RichTextBox1.Text = ""
        tex = Chr(13) & Chr(10) & tex & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        IROX = Color.Red
        ADD_TEXT(tex, IROX)
        RichTextBox1.SelectionFont = New Font("ＭＳ Ｐゴシック", 14, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Same as Title_Write but for RichTextBox2, and the window caption is left alone; MenuItem6
    ''' shows M_T there instead.
    ''' </summary>
    Private Sub Title_Write_M(ByVal tex As String)
        'When KOTEHAN gets through it, a title of the thread is displayed.
        Dim IROX As System.Drawing.Color
        If TPART > 1 Then
            tex = tex & " Part." & Str(TPART)
        End If
        ROLL_MOVE = False
        RichTextBox2.Text = ""
        tex = Chr(13) & Chr(10) & tex & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        IROX = Color.Red
        ADD_TEXT_M(tex, IROX)
        RichTextBox2.SelectionFont = New Font("ＭＳ Ｐゴシック", 14, FontStyle.Regular)
    End Sub


    ''' <summary>
    ''' Writes one post each time LabDM changes to a value other than the banner value. If the
    ''' player has just answered, it posts the reply, scores it and starts the result banner.
    ''' Otherwise it picks a pool number through a chain of random rules in which later matches
    ''' override earlier ones, reads one entry from a random point of that file, adapts it to the
    ''' pool's role and writes it. A question entry opens the question form, after which the routine
    ''' loops through Q_Loop and FIRST_RES while FLG_Q is set or Q_Loop is waiting.
    ''' </summary>
    Private Sub Main_RTN()
        If End_Flg = True Then
            Exit Sub
        End If
        ' No post while a result picture or score label is still on screen; MOVE_KITA hides them
        ' when the slide ends.
        If PictureBox1.Visible = True Or PictureBox2.Visible = True _
            Or PictureBox3.Visible = True Or PicTrue.Visible = True Or _
            PicFalse.Visible = True Or Label1.Visible = True Then
            Exit Sub
        End If
        flgW = 1
FIRST_RES:
        Dim RES_STR As String
        If MY_RES = True And Res_No < 1000 Then
            Panel2.Visible = False
            ' A real answer is quoted back under >> and the question's post number; Str(QNO) has a
            ' leading space, which the Right call drops.
            If STRRES <> "知らねえよ" Then
                'せっかくだから、相手の質問文に対する自信のある答えにしてやろう。
                RES_STR = ">>" + Microsoft.VisualBasic.Right(Str(QNO), Len(Str(QNO)) - 1) + Chr(13) + Chr(10) _
                 + "「" & Trim(STRRES) & "」だな"
            Else
                'おいしい手を使わせていただきます・・・
                Dim rndW As Single
                ' Int(Rnd() * 3) gives 0, 1 or 2, so one of three replies is used.
                rndW = Int(Rnd() * 3)
                If rndW = 0 Then
                    STRRES = "知らねえよ"
                ElseIf rndW = 1 Then
                    STRRES = "自分で考えろ"
                ElseIf rndW = 2 Then
                    STRRES = "ごめんなさい、わかりません"
                Else
                    STRRES = "知らねえよ"
                End If
                RES_STR = ">>" + Microsoft.VisualBasic.Right(Str(QNO), Len(Str(QNO)) - 1) + Chr(13) + Chr(10) _
                & Trim(STRRES)
            End If
            KIRI_GET = 0
            ' Round-number bonus: if the last written post ends in 99, the reply takes the next,
            ' round number. Example: Res_No 199 makes the reply post 200 and KIRI_GET 2000.
            If Microsoft.VisualBasic.Right(Str(Res_No), 2) = "99" Then
                RES_STR += Chr(13) + Chr(10) + Chr(13) + Chr(10)
                RES_STR += "ついでに" & Str(Res_No + 1) & "ゲット"
                KIRI_GET = (Res_No + 1) * 10
            End If
            ' K_NO is the number the reply is about to get, because Res_Write increments Res_No
            ' before writing.
            K_NO = Res_No + 1
            Res_Write(KOTEHAN, RES_STR, False)
            RichTextBox1.AppendText(Chr(13) + Chr(10))

            ' Clearing FLG_Q ends the question, while FLG_TRUE stays set so the next post is a
            ' reaction from pool 5 or 6.
            MY_RES = False
            FLG_Q = False
            OutPut_No = 0
            GST = False

            If FLG_TRUE = 1 Then
                PictureBox1.Left = RichTextBox1.Width / 2 - PictureBox1.Width / 2 + RichTextBox1.Left
                PictureBox1.Top = RichTextBox1.Height / 2 - PictureBox1.Height / 2 - _
                SystemInformation.CaptionHeight
                PictureBox1.Image.Dispose()
                PictureBox1.Image = System.Drawing.Image.FromFile("./files/00000B.DLL")
                PictureBox1.Visible = True
                ' The banner starts at the right edge of RichTextBox1 below the centred picture,
                ' and MOVE_KITA slides it left; the bonus picture and label follow right behind
                ' it.
                PicTrue.Top = PictureBox1.Top + PictureBox1.Height
                PicTrue.Left = RichTextBox1.Width
                PicGIKO.Left = PicTrue.Left + PicTrue.Width
                PicGIKO.Top = PicTrue.Top
                LabGIKO.Text = "キリ番ＧＥＴボーナス＋" & Str(KIRI_GET) & "点　ｽﾞｻﾞｰ"
                LabGIKO2.Text = LabGIKO.Text
                LabGIKO.Left = PicGIKO.Left + PicGIKO.Width
                LabGIKO.Top = PicGIKO.Top + PicGIKO.Height - LabGIKO.Height
                LabGIKO2.Left = -3
                LabGIKO2.Top = -3
                FLG_MAJI = False
                Dim tmpTIME As Short
                tmpTIME = TimePoint
                Label1.Text = ""
                intTrue_R += 1
                intTrue_L += 1
                intFalse_R = 0
                PictureBox1.Enabled = True
                PictureBox2.Enabled = True
                PictureBox3.Enabled = True
                PicTrue.Visible = True
                If KIRI_GET <> 0 Then
                    PicGIKO.Visible = True
                    LabGIKO.Visible = True
                    LabGIKO2.Visible = True
                End If
                ' Lets the pictures paint before the score text is built.
                Application.DoEvents()
                Label2.ForeColor = Color.Red
                ' Points are TimePoint times 10 to the power of the streak minus one, replaced by
                ' a flat 10000 from the fourth correct answer in a row. Example: TimePoint 7 gives
                ' 7, then 70, then 700, then 10000 for each further one.
                If intTrue_R > 1 Then
                    Label1.Text = Str(intTrue_R) & "問連続！" & Chr(13) & Chr(10)
                End If
                If intTrue_R < 4 Then
                    tmpTIME *= 10 ^ (intTrue_R - 1)
                Else
                    tmpTIME = 10000
                End If
                Label1.Text += "＋" & tmpTIME & "点"

                lngSCORE += tmpTIME
                ' The round-number bonus is added to the score but not to Label1; the bonus label
                ' shows it.
                lngSCORE += KIRI_GET
                ' intTrue_L resets after each fifth correct answer in a row, so lives are gained
                ' at streaks 5, 10 and so on.
                If intTrue_L > 4 Then
                    intTrue_L = 0
                    Life_UP()
                End If
                Life_View()
                Label2.Text = Label1.Text
                Label2.Top = -3
                Label2.Left = -4
                Label1.Visible = True
                Label2.Visible = True
            Else
                ' boTIMEUP picks the time-up picture instead of the wrong-answer picture; both are
                ' followed by the same PicFalse banner.
                If boTIMEUP = False Then
                    PictureBox2.Left = RichTextBox1.Width / 2 - PictureBox2.Width / 2 + RichTextBox1.Left
                    PictureBox2.Top = RichTextBox1.Height / 2 - PictureBox2.Height / 2 - _
                    SystemInformation.CaptionHeight
                    PictureBox2.Image.Dispose()
                    PictureBox2.Image = System.Drawing.Image.FromFile("./files/00000C.DLL")
                    PictureBox2.Visible = True
                    PicFalse.Top = PictureBox2.Top + PictureBox2.Height
                Else
                    PictureBox3.Left = RichTextBox1.Width / 2 - PictureBox3.Width / 2 + RichTextBox1.Left
                    PictureBox3.Top = RichTextBox1.Height / 2 - PictureBox3.Height / 2 - _
                    SystemInformation.CaptionHeight
                    PictureBox3.Visible = True
                    PicFalse.Top = PictureBox3.Top + PictureBox3.Height

                End If
                PicFalse.Left = RichTextBox1.Width
                FLG_MAJI = True
                Dim tmpTime As Short
                tmpTime = 10
                Label1.Text = ""
                intFalse_R += 1
                intTrue_R = 0
                intTrue_L = 0
                PictureBox1.Enabled = True
                PictureBox2.Enabled = True
                PictureBox3.Enabled = True
                PicFalse.Visible = True
                Application.DoEvents()
                Label2.ForeColor = Color.Blue
                If intFalse_R > 1 Then
                    Label1.Text = Str(intFalse_R) & "問連続！" & Chr(13) & Chr(10)
                End If
                ' The penalty is 10 to the power of the wrong streak: 10, 100, 1000, then 10000
                ' for every further wrong answer.
                If intFalse_R < 4 Then
                    tmpTime = tmpTime ^ intFalse_R
                Else
                    tmpTime = tmpTime ^ 4
                End If
                Label1.Text += "－" & tmpTime & "点"

                lngSCORE -= tmpTime
                Label2.Text = Label1.Text
                Label2.Top = -3
                Label2.Left = -4
                Label1.Visible = True
                Label2.Visible = True
                ' Life_DOWN calls Life_View, but Label1 is already visible, so a life of 0 is left
                ' to MOVE_KITA once the banner has slid away.
                Life_DOWN()
            End If

            FILE_NO = 0
            flgW = 0
            ' Setting LabDM to this value raises TextChanged at once, so the banner slide in
            ' KITA_LOOP runs before this Exit Sub.
            LabDM.Text = "夕紀"
            Application.DoEvents()
            Exit Sub
        End If
        ' Past 1000 posts nothing more is written and the timer stops.
        If Res_No > 1000 Then
            Timer1.Enabled = False
            FILE_NO = 0
            Exit Sub
        End If

        Dim FLG_TRUE_A As Boolean
        FLG_TRUE_A = False
        Dim tmpRate As Double
        Dim FILE_NAME_NO As Short
        ' Pool 1 serves only the first post; afterwards pool 7 is drawn with a chance near the
        ' correct-answer rate and pool 2 otherwise. Example: 3 correct out of 4 gives tmpRate 75,
        ' and draws 76 to 99 pick pool 2, about 24 percent.
        If Res_No = 1 Then
            FILE_NAME_NO = 1
        Else
            If ALL_Q = 0 Then
                tmpRate = 0
            Else
                tmpRate = (ATARI / ALL_Q) * 100
            End If
            If Int(Rnd() * 100) > tmpRate Then
                FILE_NAME_NO = 2
            Else
                FILE_NAME_NO = 7
            End If
        End If
        'ここでに条件を
        If FLG_Q = True Then
            ' While a question is open every post comes from pool 4 and costs a point of
            ' TimePoint. After a correct answer pool 5 follows once; after a wrong one pool 6
            ' follows until a 40 percent draw clears FLG_TRUE.
            FILE_NAME_NO = 4
            TimePoint -= 1
            If TimePoint < 1 Then TimePoint = 1
        Else
            If FLG_TRUE = 1 Then
                FILE_NAME_NO = 5
                FLG_TRUE_A = True
                FLG_TRUE = 0
            ElseIf FLG_TRUE = 2 Then
                FILE_NAME_NO = 6
                If Rnd() > 0.6 Then
                    FLG_TRUE = 0
                End If
                FLG_TRUE_A = True
            End If
        End If
        ' GST means the open question's entry number was already in the log when it was posted;
        ' posts then come from pool 16, which quotes the question, with 80 percent chance.
        If GST = True Then
            If OutPut_No <> 0 Then
                If Rnd() < 0.8 Then FILE_NAME_NO = 16
            End If
        End If

        ' MajiNo holds the number of a pool 14 post, and pool 15 follows up on it with 70 percent
        ' chance.
        If MajiNo <> 0 Then
            If Rnd() < 0.7 Then FILE_NAME_NO = 15
        End If
        ' FLG_MAJI is set by a wrong or timed-out answer; each post then has a 30 percent chance
        ' of coming from pool 14, which clears it.
        If FLG_MAJI = True Then
            If Rnd() < 0.3 Then
                FILE_NAME_NO = 14
                FLG_MAJI = False
            End If
        End If

        ' When the last post number ends in 99 (80 percent) or 00 (30 percent), pool 8 claims the
        ' round number.
        If Microsoft.VisualBasic.Right(Str(Res_No), 2) = "99" Then
            If Rnd() < 0.8 Then FILE_NAME_NO = 8
        End If
        If Microsoft.VisualBasic.Right(Str(Res_No), 2) = "00" Then
            If Rnd() < 0.3 Then FILE_NAME_NO = 8
        End If

        ' Miss_Get holds the number of a pool 8 post written after the round number was already
        ' taken, and forces the next post to quote it from pool 9.
        If Miss_Get <> 0 Then
            FILE_NAME_NO = 9
        End If

        ' From post 901 on, pools 10 and 11 grow likelier: a draw of 0 to 99 must exceed 1000 -
        ' Res_No, so at 950 it happens 49 percent of the time and at 990 89 percent; the
        ' correct-answer rate splits them as it splits pools 2 and 7.
        If Res_No > 900 Then
            If Int(Rnd() * 100) > 1000 - Res_No Then
                If Int(Rnd() * 100) > tmpRate Then
                    FILE_NAME_NO = 10
                Else
                    FILE_NAME_NO = 11
                End If
            End If
        End If
        ' About one post in GBK_RATE comes from pool 12, which makes the following post come from
        ' pool 13.
        If Int(Rnd() * GBK_RATE) + 1 = 1 Then
            FILE_NAME_NO = 12
        End If
        NEWSok = False
        ' A 1 in 50 draw allows a news post, but only when the news file is larger than 10000
        ' bytes.
        If Int(Rnd() * 50) + 1 = 1 Then
            If NEWS_LEN() > 10000 Then
                NEWSok = True
            End If
        End If
        ' FLG_GBK holds the pool 12 post's number, so the very next post answers from pool 13.
        If FLG_GBK <> 0 Then FILE_NAME_NO = 13

        ' A keyword found by AI_LOOP makes its pool likely: while its flag is set, 90 percent of
        ' posts use that pool, and otherwise a 10 percent draw drops the flag.
        Dim aai As Short
        For aai = 0 To AI_CNT
            If AI_FLG(aai) > 0 Then
                If Rnd() < 0.9 Then
                    FILE_NAME_NO = AI_FILENO(aai)
                Else
                    If Rnd() < 0.1 Then AI_FLG(aai) = 0
                End If
            End If
        Next aai

        ' A new question comes at 50 percent, but never straight after an answer, while one is
        ' open, as the first post, or from post 998 on; it overrides every choice above and
        ' cancels the news post and pending pool 14 and 15 follow-ups.
        If FLG_TRUE_A = False And Res_No > 1 And Res_No < 998 Then
            If Rnd() > 0.5 And FLG_Q = False Then
                FLG_MAJI = False
                NEWSok = False
                MajiNo = 0
                FILE_NAME_NO = 3
                TimePoint = 10
                If ALL_KUBUN = True Then
                    ALL_KUBUN_SELECT()
                End If
            End If
        End If
        ' The entry is read from a random point: ROOP_CONT + 1 lines are skipped, then the scan
        ' runs to the next line starting with the ■●▲ marker. Entries whose marker lies before
        ' that point cannot be chosen this time, and if no marker follows, nothing is posted.
        Dim LINE_NO As Long
        LINE_NO = Line_count(FILE_NAME_NO)
        FILE_NO = FreeFile()
        FileOpen(FILE_NO, File_Name(FILE_NAME_NO), OpenMode.Input)
        Dim LINE_DATA As String
        Dim ROOP_CONT As Long
        Dim ak As Long
        ROOP_CONT = Int(Rnd() * LINE_NO)
        For ak = 0 To ROOP_CONT
            If EOF(FILE_NO) = True Then Exit For
            LINE_DATA = LineInput(FILE_NO)
        Next ak
NEXT_LOOP:
        If EOF(FILE_NO) = True Then
            GoTo FILE_END
        End If
        LINE_DATA = LineInput(FILE_NO)
        If EOF(FILE_NO) = True Then GoTo FILE_END
        If Microsoft.VisualBasic.Left(LINE_DATA, 3) <> "■●▲" Then
            GoTo NEXT_LOOP
        End If
        If EOF(FILE_NO) = True Then GoTo FILE_END
        ' The last five characters of the marker line are the entry number; 99999 marks an entry
        ' that yields no post, and any other value becomes WK_NO, which identifies the question in
        ' the log.
        If Microsoft.VisualBasic.Right(LINE_DATA, 5) <> "99999" Then
            '▼▼このルートを通過すると答えが決定する▼▼
            '変えるなよ、絶対変えるなよ。。。
            WK_NO = Val(Microsoft.VisualBasic.Right(LINE_DATA, 5))
            '▲▲このルートを通過すると答えが決定する▲▲
            Dim WK_STR As String
            WK_STR = Microsoft.VisualBasic.Right(LINE_DATA, 5)
            RES_STR = ""
NEXT_STR:
            ' Body lines are gathered until the next marker, the end of the file or a 【解答】 line;
            ' the four lines after 【解答】 go into TAK(1) to TAK(4) and are not posted.
            LINE_DATA = LineInput(FILE_NO)
            If EOF(FILE_NO) = True Then GoTo RES_WRITE
            If Microsoft.VisualBasic.Left(LINE_DATA, 3) = "■●▲" Then
                GoTo RES_WRITE
            End If
            If Trim(LINE_DATA) = "【解答】" Then
                Dim TAK_C As Long
                For TAK_C = 1 To 4
                    TAK(TAK_C) = LineInput(FILE_NO)
                Next TAK_C
                GoTo RES_WRITE
            End If
            RES_STR = RES_STR & LINE_DATA & Chr(13) & Chr(10)
            GoTo NEXT_STR
            '▲▲レス生成▲▲
RES_WRITE:
            ' Once post 1000 exists, the question form closes, a closing notice is written as post
            ' 1001 and Form4 is shown modally; afterwards the menus return and the score and life
            ' display is hidden. Res_No is then 1001, so later calls stop the timer without
            ' posting.
            If Res_No >= 1000 Then
                ACFM.Close()
                RichTextBox1.ScrollBars = RichTextBoxScrollBars.Both
                Res_Write("１００１", Chr(13) & Chr(10) & "このスレッドは１０００を超えました。" + _
                          Chr(13) & Chr(10) & "もう書けないので、新しいスレッドを立ててくださいです。。。", False)
                Form4.PictureBox1.Visible = False
                Form4.PictureBox2.Visible = True
                Form4.ShowDialog()
                'Start New Thread
                Me.MenuItem1.Enabled = True
                Me.MenuItem5.Enabled = True
                Me.MenuItem7.Enabled = True
                Me.picLIFE.Visible = False
                Me.picHRT1.Visible = False
                Me.picHRT2.Visible = False
                Me.picHRT3.Visible = False
                Me.picHRT4.Visible = False
                Me.picHRT5.Visible = False
                Me.picHRT6.Visible = False
                Me.PicHfast.Visible = False
                Me.picSCORE.Visible = False
                Me.SCOREBOX.Visible = False
                Me.SCOREBOX2.Visible = False
                Me.Panel2.Visible = False
                GoTo NO_RES
            End If
            If NEWSok = False Then
                ' Miss_Get is used up by every post here; for pool 9 it becomes the >> anchor.
                If FILE_NAME_NO = 9 Then RES_STR = ">>" & Trim(Str(Miss_Get)) + Chr(13) + Chr(10) + RES_STR
                Miss_Get = 0
                ' Kiriban_RTN fills in the round number. When the last post ends in 00 the round
                ' number is already taken, so Miss_Get records this post's own number and the next
                ' post quotes it. Example: after post 200, a pool 8 post becomes 201 claiming 200,
                ' and the next post quotes >>201.
                If FILE_NAME_NO = 8 Then
                    RES_STR = Kiriban_RTN(RES_STR)
                    Getter = True
                    If Microsoft.VisualBasic.Right(Str(Res_No), 2) <> "99" Then
                        Miss_Get = (Res_No + 1)
                    Else
                        Miss_Get = 0
                    End If
                Else
                    Getter = False
                End If
                ' Pool 16 quotes the question post; clearing GST makes this happen once per
                ' question.
                If FILE_NAME_NO = 16 Then
                    RES_STR = ">>" + Microsoft.VisualBasic.Right(Str(QNO), Len(Str(QNO)) - 1) + Chr(13) + Chr(10) + RES_STR
                    GST = False
                End If
                ' Pool 14 fills in the correct answer, quotes the question and logs its entry
                ' number, so Gaisyutu later treats it as already asked.
                If FILE_NAME_NO = 14 Then
                    RES_STR = MajiRes_RTN(RES_STR)
                    RES_STR = ">>" + Microsoft.VisualBasic.Right(Str(QNO), Len(Str(QNO)) - 1) + Chr(13) + Chr(10) + RES_STR
                    Log_write(OutPut_No)
                End If
                If FILE_NAME_NO = 15 Then
                    RES_STR = ">>" + Trim(Str(MajiNo)) + Chr(13) + Chr(10) + RES_STR
                    MajiNo = 0
                End If

                If FILE_NAME_NO = 12 Then
                    ' The number this post is about to take; pool 13 later uses it as its poster
                    ' name.
                    FLG_GBK = Res_No + 1
                End If

                ' Reaction posts name the player's reply number taken from K_NO.
                If FILE_NAME_NO = 5 Or FILE_NAME_NO = 6 Then
                    RES_STR = TatakiBan_RTN(RES_STR)
                End If

                ' A keyword reply fills in the number of the post that held the keyword, then sets
                ' the flag to -1 so AI_LOOP, run by Res_Write on this very reply, does not set it
                ' again; AI_LOOP then resets -1 to 0.
                For aai = 0 To AI_CNT
                    If FILE_NAME_NO = AI_FILENO(aai) Then
                        RES_STR = AINO_RTN(RES_STR, AI_FLG(aai))
                        AI_FLG(aai) = -1
                    End If
                Next aai

                ' Entry numbers of the form 1nnnn look up a poster name in file 000028, matching a
                ' line whose first four characters give nnnn and taking the rest as the name; for
                ' 10042 the line must start with a value of 42. Otherwise the default name is
                ' used.
                If FILE_NAME_NO <> 5 And FILE_NAME_NO <> 13 Then
                    Dim HTYP As String
                    Dim HANDAN As Short
                    HTYP = "名無しさん"
                    If Microsoft.VisualBasic.Left(Trim(WK_STR), 1) = "1" Then
                        HANDAN = FreeFile()
                        FileOpen(HANDAN, ".\files\000028.mp3", OpenMode.Input)
                        Do
                            Dim buf As String
                            buf = LineInput(HANDAN)
                            If EOF(HANDAN) = True Then Exit Do
                            If Val(Microsoft.VisualBasic.Left(buf, 4)) = Val(WK_STR) - 10000 Then
                                HTYP = Trim(Mid(buf, 5, 256))
                                Exit Do
                            End If
                        Loop
                        'ファイルクローズ！
                        FileClose(HANDAN)
                    End If
                    ' Half of these posts are written with sage set, which changes how Res_Write
                    ' shows the name.
                    If Rnd() > 0.5 Then
                        Res_Write(HTYP, RES_STR, True)
                    Else
                        Res_Write(HTYP, RES_STR, False)
                    End If
                Else
                    ' Pools 5 and 13 post under a number as name, the question's post number for 5
                    ' and the pool 12 post's number for 13, shown in either full-width or
                    ' half-width digits.
                    If FILE_NAME_NO = 5 Then WkNo = QNO
                    If FILE_NAME_NO = 13 Then
                        WkNo = FLG_GBK
                        FLG_GBK = 0
                    End If
                    If Rnd() > 0.5 Then
                        Res_Write(Trim(StrConv(Str(WkNo), VbStrConv.Wide)), RES_STR, False)
                    Else
                        Res_Write(Str(WkNo), RES_STR, False)
                    End If
                End If
                ' MajiNo gets the number only after Res_Write has raised Res_No, so pool 15 can
                ' quote this post.
                If FILE_NAME_NO = 14 Then
                    MajiNo = Res_No
                End If
            Else
                ' An empty news text posts nothing.
                Read_News()
                RES_STR = NEWS_STR
                If Trim(RES_STR) <> "" Then
                    If Rnd() > 0.5 Then
                        Res_Write("番組の途中ですが名無しです", RES_STR, True)
                    Else
                        Res_Write("番組の途中ですが名無しです", RES_STR, False)
                    End If
                End If
            End If
            ' Moves the caret to the end and scrolls so the newest post is in view.
            RichTextBox1.Enabled = False
            RichTextBox1.SelectionStart = RichTextBox1.TextLength
            RichTextBox1.SelectionLength = 0
            RichTextBox1.Enabled = True
            RichTextBox1.Focus()
            RichTextBox1.ScrollToCaret()
            ' Opening a question: the new Form3 replaces ACFM, QNO records the question's post
            ' number, OutPut_No its entry number and GST whether that number was already logged.
            If FILE_NAME_NO = 3 Then
                '問題表示だぜーい
                Dim F As New Form3
                ACFM.Dispose()
                ACFM = F
                PictureBox1.Visible = False
                PictureBox2.Visible = False
                PictureBox3.Visible = False
                QNO = Res_No
                QST = RES_STR
                ALL_Q += 1
                OutPut_No = WK_NO
                GST = Gaisyutu(OutPut_No)
                ' When minimized, the taskbar button flashes 5 times to signal the question.
                If Me.WindowState <> FormWindowState.Minimized Then
                    flgV = 1
                Else
                    flgV = 0
                    LOC = Me.Location
                    Dim FI As FLASHWINFO
                    FI.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(FI)
                    FI.hWnd = Me.Handle()
                    FI.dwFlags = FLASHW_TRAY
                    FI.uCount = 5
                    FI.dwTimeout = 0
                    FlashWindowEx(FI)
                End If
                NL = Me.Left
                NT = Me.Top
                ' A maximized window's question form is kept normal.
                If Me.WindowState <> FormWindowState.Maximized Then
                    ACFM.WindowState = Me.WindowState
                Else
                    ACFM.WindowState = FormWindowState.Normal
                End If
                FLG_Q = True
                QCNT = 0
                ' SEIGEN is cut so the countdown cannot run past post 1000. Example: Res_No 995
                ' and SEIGEN 10 give SEIGEN 5.
                If Res_No + SEIGEN > 1000 Then
                    '1000オーバー時の挙動
                    SEIGEN = 1000 - Res_No
                End If
                ' Shows the full countdown before any chatter post lowers it.
                PICTURE_NUMBER(SEIGEN)
                Panel2.Visible = True
                ACFM.Show()
            End If
        End If
NO_RES:
FILE_END:
        FileClose(FILE_NO)
        FILE_NO = 0
        ' While a question is open, or Q_Loop is still waiting, control goes back to FIRST_RES
        ' after each wait, so each release of Q_Loop yields either one more post or the player's
        ' reply.
        If FLG_Q = True Or TICK_JOQ = 1 Then
            Q_Loop()
            GoTo FIRST_RES
        End If
        flgW = 0
    End Sub

    ''' <summary>
    ''' Spins with DoEvents until BTSEI reports an answer, 1 handled by Seikai_RES and 2 by
    ''' Machigai_RES, or until Timer1_Tick sets CM to ask for another post. TICK_JOQ is 1 while
    ''' waiting, which makes Timer1_Tick set CM instead of changing LabDM, and 2 once an answer was
    ''' taken.
    ''' </summary>
    Private Sub Q_Loop()
        TICK_JOQ = 1
Q_START:
        If BTSEI = 1 Then
            Seikai_RES(QNO, BTSTR)
            CMQ = 1
            TICK_JOQ = 2
            Exit Sub
        ElseIf BTSEI = 2 Then
            Machigai_RES(QNO, BTSTR)
            CMQ = 1
            TICK_JOQ = 2
            Exit Sub
        End If
        If CM = 1 Then
            CM = 0
            Exit Sub
        End If
        Application.DoEvents()
        GoTo Q_START
    End Sub


    ''' <summary>
    ''' TICK_JO is 1 during a Timer1_Tick and 2 after it; TICK_JOQ is explained at Q_Loop.
    ''' </summary>
    Dim TICK_JO As Byte
    Dim TICK_JOQ As Byte
    ''' <summary>
    ''' Sets the thread's pace. Nothing happens while the player's reply is pending; while Q_Loop
    ''' waits, about half the ticks set CM to release it; otherwise the tick changes LabDM so that
    ''' LabDM_TextChanged runs Main_RTN.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TICK_JO = 1
        ' The next tick comes after 1500 to 3499 ms.
        Timer1.Interval = Int(Rnd() * 2000) + 1500
        If MY_RES = True Then GoTo NO_TICK
        If TICK_JOQ = 1 Then
            ' Int(Rnd() * 3000) is 0 to 2999, so 1501 of 3000 draws skip, just over half.
            If Int(Rnd() * 3000) <= 1500 Then GoTo NO_TICK
            CM = 1
            GoTo NO_TICK
        End If
        ' Each tick must change the text, or TextChanged will not fire. Neither alternate equals
        ' the value that starts KITA_LOOP. The change runs after this tick returns: the post may
        ' wait in Q_Loop for later ticks, and Mono raises no Tick while a Tick handler runs.
        BeginInvoke(New MethodInvoker(Sub()
                                          If LabDM.Text = "ツヨシ" Then
                                              LabDM.Text = "羽柴健"
                                          Else
                                              LabDM.Text = "ツヨシ"
                                          End If
                                      End Sub))
NO_TICK:
        TICK_JO = 2
    End Sub

    ''' <summary>
    ''' Animates the result banners with a 3 ms sleep per frame until KITA drops to 0, pumping
    ''' messages between frames so each move is painted. Timer1 is stopped meanwhile, so no post
    ''' interrupts the slide.
    ''' </summary>
    Private Sub KITA_LOOP()
        KITA = 1
        Timer1.Stop()
KITA_LOP:
        If KITA = 0 Then GoTo KITA_CLEAR
        Thread.Sleep(3)
        MOVE_KITA()
        Application.DoEvents()
        If KITA = 0 Then GoTo KITA_CLEAR
        GoTo KITA_LOP
KITA_CLEAR:
        Timer1.Start()
    End Sub
    Private Sub WIDE_KITA()
    End Sub

    ''' <summary>
    ''' Ends a banner slide at once: hides and disables every result picture and label, sets KITA to
    ''' 0 so KITA_LOOP exits, and ends the game when no lives remain.
    ''' </summary>
    Private Sub CLEAR_KITA()
        Application.DoEvents()
        PicTrue.Visible = False
        PicFalse.Visible = False
        PicGIKO.Visible = False
        LabGIKO.Visible = False
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False
        Label1.Visible = False
        Label2.Visible = False
        Me.PicHfast.Visible = False
        PictureBox1.Enabled = False
        PictureBox2.Enabled = False
        PictureBox3.Enabled = False
        PictureBox1.Refresh()
        PictureBox2.Refresh()
        PictureBox3.Refresh()
        KITA = 0
        If lngLIFE = 0 Then
            GAME_OVER()
        End If
    End Sub

    ''' <summary>
    ''' One animation frame. The correct banner moves 9 px and its bonus picture and label 8 px, so
    ''' the bonus falls further behind each frame; the wrong banner moves 10 px. When a banner has
    ''' fully left past the left edge all result items are hidden, though the correct banner waits
    ''' for a visible bonus label to leave too. Example: a correct banner starting at 900 px and 200
    ''' px wide leaves after 123 frames.
    ''' </summary>
    Private Sub MOVE_KITA()

        If PicTrue.Visible = True Then
            PicTrue.Left = PicTrue.Left - 9
            PicGIKO.Left = PicGIKO.Left - 8
            LabGIKO.Left = LabGIKO.Left - 8
            If PicTrue.Left < (0 - PicTrue.Width) Then
                Dim FNDE As Boolean
                FNDE = True
                If PicGIKO.Visible = True And LabGIKO.Left > (0 - LabGIKO.Width) Then
                    FNDE = False
                End If
                If FNDE = True Then
                    PicTrue.Visible = False
                    PicGIKO.Visible = False
                    LabGIKO.Visible = False
                    PicFalse.Visible = False
                    PictureBox1.Visible = False
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    Label1.Visible = False
                    Label2.Visible = False
                    Me.PicHfast.Visible = False
                End If
            End If
        End If

        If PicFalse.Visible = True Then
            PicFalse.Left = PicFalse.Left - 10
            If PicFalse.Left < (0 - PicFalse.Width) Then
                PicTrue.Visible = False
                PicFalse.Visible = False
                PictureBox1.Visible = False
                PictureBox2.Visible = False
                PictureBox3.Visible = False
                Label1.Visible = False
                Label2.Visible = False
                Me.PicHfast.Visible = False
            End If
        End If
        ' With neither banner visible the slide is over: KITA_LOOP ends, and a life of 0 ends the
        ' game.
        If PicTrue.Visible = False And PicFalse.Visible = False Then
            KITA = 0
            If lngLIFE = 0 Then
                GAME_OVER()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Appends one post to RichTextBox1: number, name, date line, then the body indented by three
    ''' full-width spaces after every line break. With sage set the name is blue, bold and
    ''' underlined, otherwise green and bold; each font is set right after ADD_TEXT, which leaves
    ''' the appended piece selected. The body is scanned for keywords by AI_LOOP, and while a
    ''' question is open each post other than the player's reply plays a sound and lowers the
    ''' countdown.
    ''' </summary>
    Private Sub Res_Write(ByVal Namae As String, ByVal Honbun As String, ByVal sage As Boolean)
        Dim JXX As Short
        flgHONBUN = False
        Dim IROX As System.Drawing.Color
        ' At most post 1001 is written; Res_No is raised first, so the post carries the new
        ' number.
        If Res_No >= 1001 Then Exit Sub
        Res_No = Res_No + 1
        Dim TEXTX As String
        TEXTX = Str(Res_No) + "："
        IROX = Color.Black
        ADD_TEXT(TEXTX, IROX)
        RichTextBox1.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Regular)
        TEXTX = Namae
        If sage = True Then
            IROX = Color.Blue
            ADD_TEXT(TEXTX, IROX)
            RichTextBox1.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Bold Or FontStyle.Underline)
        Else
            IROX = Color.Green
            ADD_TEXT(TEXTX, IROX)
            RichTextBox1.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Bold)
        End If
        RichTextBox1.SelectionLength = 0

        TEXTX = " 投稿日："
        Dim a As String
        a = Now()

        IROX = Color.Black
        TEXTX += a
        TEXTX += Chr(13) & Chr(10)
        ' Past 1000 the date line becomes an over-limit marker, and a stopper post shows ：停止 in
        ' place of its date.
        If Res_No > 1000 Then
            TEXTX = ":Over 1000 Thread"
        End If
        If Namae = "停止しました。。。" And Microsoft.VisualBasic.Left(Honbun, Len("真・スレッドストッパー")) = "真・スレッドストッパー" Then
            TEXTX = "：停止" + Chr(13) + Chr(10)
        End If
        IROX = Color.Black
        ADD_TEXT(TEXTX, IROX)

        RichTextBox1.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Regular)
        RichTextBox1.SelectionLength = 0
        ' From here on ADD_TEXT highlights >> anchors in the body.
        flgHONBUN = True
        TEXTX = "　　　"
        Dim TMSTR, NXSTR As String
        TMSTR = ""
        ' Copies the body character by character; a CR followed by LF becomes CRLF plus the
        ' indent, and JXX skips the LF. Example: A, CR, LF, B becomes indent, A, CRLF, indent, B.
        For JXX = 1 To Len(Honbun)
            '--------------------------------------
            ''改行条件ですねぇ
            '１．文字が改行コード
            '２．次の文字が　CHR(13) & CHR(10)
            TMSTR = Mid(Honbun, JXX, 1)
            NXSTR = Mid(Honbun, JXX + 1, 1)
            If NXSTR = Chr(10) Then
                If Asc(TMSTR) = 13 Then
                    TMSTR = Chr(13) & Chr(10)
                    TMSTR += "　　　"
                    JXX += 1
                End If
            End If
            '--------------------------------------
            TEXTX = TEXTX & TMSTR
            If JXX > Len(Honbun) Then Exit For
        Next JXX
        TEXTX = TEXTX & Chr(13) & Chr(10)
        IROX = Color.Black
        ADD_TEXT(TEXTX, IROX)
        AI_LOOP(Res_No, TEXTX)
        RichTextBox1.SelectionLength = 0
        ' The player's reply is written while MY_RES is still True, so only chatter posts count
        ' down.
        If FLG_Q = True And Res_No <= 1000 And MY_RES = False Then
            PlayMIDI("dondon.wav")
            UpTimer += 1
            PICTURE_NUMBER(SEIGEN - UpTimer)
        End If
        ' When UpTimer reaches SEIGEN the question form is closed as timed out, boTIMEUP makes the
        ' reply show the time-up picture, and UpTimer restarts for the next question.
        If UpTimer >= SEIGEN Then
            boTIMEUP = True
            ACFM.Close()
            UpTimer = 0
        End If
    End Sub

    '#########################################
    '###ﾋﾟｸﾁｬ-ﾅﾝﾊﾞｰの表示                   ###
    '#########################################
    Private Sub PICTURE_NUMBER(ByVal PN As Short)
        ' Shows a number as two digit images loaded by file name from ./files: negative values
        ' show 00 and values over 99 show their last two digits. Example: 7 pads to 07 and loads
        ' the images for 0 and 7.
        If PN < 0 Then PN = 0
        Dim STR_PN As String
        STR_PN = Microsoft.VisualBasic.Right("0000" & Trim(Str(PN)), 2)
        picNUM1.Image = System.Drawing.Image.FromFile("./files/" & Microsoft.VisualBasic.Left(STR_PN, 1) & ".xls")
        picNUM2.Image = System.Drawing.Image.FromFile("./files/" & Microsoft.VisualBasic.Right(STR_PN, 1) & ".xls")
    End Sub
    '#########################################
    '###テキスト書き込み座標の一括処理       ###
    '#########################################
    Private Sub ADD_TEXT(ByVal TEX As String, ByVal IRO As System.Drawing.Color)
        ' Appends TEX to RichTextBox1, colours it with IRO and leaves it selected, so a caller can
        ' set SelectionFont on just that piece. With flgHONBUN set it also marks each >> followed
        ' by digits in blue underline. RichTextBox keeps each CRLF as one character, so WRO counts
        ' the CRLFs met so far and is subtracted. Example: with 100 characters in the box and >>
        ' at TEX position 20 after one CRLF, the selection starts at 20 + 100 - 1 - 1 = 118.
        Dim RTS As Long
        Dim xx, WK_RIKAN, WRO As Long
        Dim buff As String
        RTS = RichTextBox1.TextLength
        RichTextBox1.AppendText(TEX)
        RichTextBox1.Select(RTS, Len(TEX))
        RichTextBox1.SelectionColor = IRO
        Dim RAI As Long
        Dim XX1 As Long
        RAI = Len(TEX)
        WRO = 0
        If flgHONBUN = True Then
            For xx = 1 To RAI
                If Mid(TEX, xx, 2) = Chr(13) & Chr(10) Then
                    WRO += 1
                End If
                If Mid(TEX, xx, 2) = ">>" Then
                    WK_RIKAN = 0
                    ' WK_RIKAN counts digits among the five characters after >>, and the highlight
                    ' covers >> plus that many characters, so >>123 highlights five characters.
                    For XX1 = 1 To 5
                        buff = Mid(TEX, xx + XX1, 1)
                        If Asc(buff) >= 48 And Asc(buff) <= 57 Then
                            WK_RIKAN += 1
                        End If
                    Next XX1
                    If WK_RIKAN > 0 Then
                        RichTextBox1.Select(xx + RTS - 1 - WRO, WK_RIKAN + 2)
                        RichTextBox1.SelectionColor = Color.Blue
                        RichTextBox1.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Underline)
                    End If
                End If
            Next xx
        End If
    End Sub
    ''' <summary>
    ''' Writes a post to RichTextBox2, the mistakes thread, in the same layout as Res_Write but with
    ''' its own counter Res_No_M, no keyword scan and no countdown. Past post 1000 the date line
    ''' becomes an over-limit marker.
    ''' </summary>
    Private Sub Res_Write_M(ByVal Namae As String, ByVal Honbun As String, ByVal sage As Boolean)
        Dim JXX As Short
        flgHONBUN = False
        Dim IROX As System.Drawing.Color
        If Res_No_M >= 1001 Then Exit Sub
        Res_No_M = Res_No_M + 1
        Dim TEXTX As String
        TEXTX = Str(Res_No_M) + "："
        IROX = Color.Black
        ADD_TEXT_M(TEXTX, IROX)
        RichTextBox2.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Regular)
        TEXTX = Namae
        If sage = True Then
            IROX = Color.Blue
            ADD_TEXT_M(TEXTX, IROX)
            RichTextBox2.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Bold Or FontStyle.Underline)
        Else
            IROX = Color.Green
            ADD_TEXT_M(TEXTX, IROX)
            RichTextBox2.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Bold)
        End If
        RichTextBox2.SelectionLength = 0

        TEXTX = " 投稿日："
        Dim a As String
        a = Now()

        IROX = Color.Black
        TEXTX += a
        TEXTX += Chr(13) & Chr(10)
        If Res_No_M > 1000 Then
            TEXTX = ":Over 1000 Thread"

            Select Case Int(Rnd() * 2) + 1
                Case 1
                    Res_Write_M("停止しました。。。", "真・スレッドストッパー。。。(￣ー￣)ﾆﾔﾘｯ", True)
                Case 2
                    Res_Write_M("停止しました。。。", "真・スレッドストッパー。。。(｀･ω･´) ｼｬｷｰﾝ", True)
            End Select

        End If
        If Namae = "停止しました。。。" And Microsoft.VisualBasic.Left(Honbun, Len("真・スレッドストッパー")) = "真・スレッドストッパー" Then
            TEXTX = "：停止" + Chr(13) + Chr(10)
        End If
        IROX = Color.Black
        ADD_TEXT_M(TEXTX, IROX)

        RichTextBox2.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Regular)
        RichTextBox2.SelectionLength = 0
        flgHONBUN = True
        TEXTX = "　　　"
        Dim TMSTR, NXSTR As String
        TMSTR = ""
        For JXX = 1 To Len(Honbun)
            '--------------------------------------
            ''改行条件ですねぇ
            '１．文字が改行コード
            '２．次の文字が　CHR(13) & CHR(10)
            TMSTR = Mid(Honbun, JXX, 1)
            NXSTR = Mid(Honbun, JXX + 1, 1)
            If NXSTR = Chr(10) Then
                If Asc(TMSTR) = 13 Then
                    TMSTR = Chr(13) & Chr(10)
                    TMSTR += "　　　"
                    JXX += 1
                End If
            End If
            '--------------------------------------
            TEXTX = TEXTX & TMSTR
            If JXX > Len(Honbun) Then Exit For
        Next JXX
        TEXTX = TEXTX & Chr(13) & Chr(10)
        IROX = Color.Black
        ADD_TEXT_M(TEXTX, IROX)
        ' The caret goes back to the top, whereas Res_Write leaves it after the new text.
        RichTextBox2.SelectionStart = 0
        RichTextBox2.SelectionLength = 0
    End Sub
    '#########################################
    '###テキスト書き込み座標の一括処理       ###
    '#########################################
    Private Sub ADD_TEXT_M(ByVal TEX As String, ByVal IRO As System.Drawing.Color)
        ' Same as ADD_TEXT but for RichTextBox2; the selection it leaves and the CRLF offset work
        ' the same way.
        Dim RTS As Long
        Dim xx, WK_RIKAN, WRO As Long
        Dim buff As String
        RTS = RichTextBox2.TextLength
        RichTextBox2.AppendText(TEX)
        RichTextBox2.Select(RTS, Len(TEX))
        RichTextBox2.SelectionColor = IRO
        Dim RAI As Long
        Dim XX1 As Long
        RAI = Len(TEX)
        WRO = 0
        If flgHONBUN = True Then
            For xx = 1 To RAI
                If Mid(TEX, xx, 2) = Chr(13) & Chr(10) Then
                    WRO += 1
                End If
                If Mid(TEX, xx, 2) = ">>" Then
                    WK_RIKAN = 0
                    For XX1 = 1 To 5
                        buff = Mid(TEX, xx + XX1, 1)
                        If Asc(buff) >= 48 And Asc(buff) <= 57 Then
                            WK_RIKAN += 1
                        End If
                    Next XX1
                    If WK_RIKAN > 0 Then
                        RichTextBox2.Select(xx + RTS - 1 - WRO, WK_RIKAN + 2)
                        RichTextBox2.SelectionColor = Color.Blue
                        RichTextBox2.SelectionFont = New Font("ＭＳ Ｐゴシック", 12, FontStyle.Underline)
                    End If
                End If
            Next xx
        End If
    End Sub

    ''' <summary>
    ''' Records a correct answer: plays the sound, logs the entry number so Gaisyutu treats the
    ''' question as asked, keeps the answer text in STRRES for the reply, and sets MY_RES and
    ''' FLG_TRUE 1 so Main_RTN posts the reply and then a pool 5 reaction. ATARI feeds the
    ''' correct-answer rate.
    ''' </summary>
    Private Sub Seikai_RES(ByVal QNO As Integer, ByVal pSTRRES As String)
        PlayMIDI("pinpon.wav")
        Log_write(OutPut_No)
        STRRES = pSTRRES
        MY_RES = True
        FLG_TRUE = 1
        ATARI += 1
    End Sub
    ''' <summary>
    ''' Records a wrong answer like Seikai_RES but with FLG_TRUE 2 and no log entry, so the question
    ''' can count as new if drawn again. It also posts to the mistakes thread a quote of MONDAI with
    ''' the correct answer strSeikai and the given answer, with sage set on a coin flip.
    ''' </summary>
    Private Sub Machigai_RES(ByVal QNO As Integer, ByVal pSTRRES As String)
        Dim ENT_RND As Boolean
        PlayMIDI("garn.wav")
        STRRES = pSTRRES
        MY_RES = True
        FLG_TRUE = 2
        If Int(Rnd() * 2) = 0 Then
            ENT_RND = True
        Else
            ENT_RND = False
        End If
        Dim SARA As String
        SARA = SARASHI(MONDAI, strSeikai, pSTRRES)
        Res_Write_M("名無しさん", SARA, ENT_RND)
    End Sub
    '--- 参照用質問文、合ってるかも！、知らねーよの解答、その解答元

    Private Function SARASHI(ByVal mondai As String, ByVal GK As String, ByVal BK As String) As String
        ' Builds the mistakes post from trimmed inputs: the question with ＞ added at its start and
        ' after the line breaks found while scanning, then a line with the correct answer and a
        ' line with KOTEHAN's answer.
        Dim WX As Short
        Dim RESX As String
        mondai = Trim(mondai)
        GK = Trim(GK)
        BK = Trim(BK)
        RESX = ""
        mondai = "＞" & mondai
        WX = 1
        Do
            If Mid(mondai, WX, 2) = Chr(13) & Chr(10) Then
                mondai = Microsoft.VisualBasic.Left(mondai, WX + 1) & "＞" & Microsoft.VisualBasic.Mid(mondai, WX + 2)
            End If
            WX = WX + 1
        Loop While WX < Len(mondai) - 2
        RESX = RESX & mondai
        RESX = RESX & Chr(13) & Chr(10) & "○ 正解「" & GK & "」"
        RESX = RESX & Chr(13) & Chr(10) & "× " & KOTEHAN & "の答え「" & BK & "」"
        RESX = RESX & Chr(13) & Chr(10)
        Return RESX
    End Function

    ''' <summary>
    ''' Replaces the first "$%&amp;" with the next post number rounded down to a hundred.
    ''' Example: Res_No 199 or 200 gives "200", Res_No 999 gives "1000". Text without "$%&amp;" is
    ''' returned unchanged.
    ''' </summary>
    Private Function Kiriban_RTN(ByVal RES_STR As String) As String
        Dim GN_C As Integer
        Dim RTN_STR, STR_LEFT, STR_RIGHT, STR_TMP As String
        RTN_STR = RES_STR
        For GN_C = 1 To Len(RES_STR)
            If Microsoft.VisualBasic.Mid(RES_STR, GN_C, 3) = "$%&" Then
                STR_LEFT = Microsoft.VisualBasic.Left(RES_STR, GN_C - 1)
                STR_RIGHT = Microsoft.VisualBasic.Right(RES_STR, Len(RES_STR) - (GN_C + 2))
                STR_TMP = Microsoft.VisualBasic.Trim(Str(((Res_No + 1) \ 100) * 100))
                RTN_STR = STR_LEFT & Microsoft.VisualBasic.Trim(STR_TMP) + STR_RIGHT
                Exit For
            End If
        Next GN_C
        Kiriban_RTN = RTN_STR
    End Function

    ''' <summary>
    ''' Replaces the first $%&amp; with K_NO, the player's latest reply number; text without the
    ''' placeholder comes back unchanged.
    ''' </summary>
    Private Function TatakiBan_RTN(ByVal RES_STR As String) As String
        Dim GN_C As Integer
        Dim RTN_STR, STR_LEFT, STR_RIGHT, STR_TMP As String
        RTN_STR = RES_STR
        For GN_C = 1 To Len(RES_STR)
            If Microsoft.VisualBasic.Mid(RES_STR, GN_C, 3) = "$%&" Then
                STR_LEFT = Microsoft.VisualBasic.Left(RES_STR, GN_C - 1)
                STR_RIGHT = Microsoft.VisualBasic.Right(RES_STR, Len(RES_STR) - (GN_C + 2))
                STR_TMP = Microsoft.VisualBasic.Trim(Str(K_NO))
                RTN_STR = STR_LEFT & Microsoft.VisualBasic.Trim(STR_TMP) + STR_RIGHT
                Exit For
            End If
        Next GN_C
        TatakiBan_RTN = RTN_STR
    End Function

    ''' <summary>
    ''' Replaces the first $%&amp; with the given number, which Main_RTN passes as the post number
    ''' where a keyword was found; the parameter K_NO hides the field of the same name.
    ''' </summary>
    Private Function AINO_RTN(ByVal RES_STR As String, ByVal K_NO As Short) As String
        Dim GN_C As Integer
        Dim RTN_STR, STR_LEFT, STR_RIGHT, STR_TMP As String
        RTN_STR = RES_STR
        For GN_C = 1 To Len(RES_STR)
            If Microsoft.VisualBasic.Mid(RES_STR, GN_C, 3) = "$%&" Then
                STR_LEFT = Microsoft.VisualBasic.Left(RES_STR, GN_C - 1)
                STR_RIGHT = Microsoft.VisualBasic.Right(RES_STR, Len(RES_STR) - (GN_C + 2))
                STR_TMP = Microsoft.VisualBasic.Trim(Str(K_NO))
                RTN_STR = STR_LEFT & Microsoft.VisualBasic.Trim(STR_TMP) + STR_RIGHT
                Exit For
            End If
        Next GN_C
        AINO_RTN = RTN_STR
    End Function


    ''' <summary>
    ''' Replaces the first $%&amp; with the trimmed correct answer strSeikai; text without it comes
    ''' back unchanged.
    ''' </summary>
    Private Function MajiRes_RTN(ByVal RES_STR As String) As String
        Dim GN_C As Integer
        Dim RTN_STR, STR_LEFT, STR_RIGHT, STR_TMP As String
        RTN_STR = RES_STR
        For GN_C = 1 To Len(RES_STR)
            If Microsoft.VisualBasic.Mid(RES_STR, GN_C, 3) = "$%&" Then
                STR_LEFT = Microsoft.VisualBasic.Left(RES_STR, GN_C - 1)
                STR_RIGHT = Microsoft.VisualBasic.Right(RES_STR, Len(RES_STR) - (GN_C + 2))
                STR_TMP = strSeikai
                RTN_STR = STR_LEFT & Microsoft.VisualBasic.Trim(STR_TMP) + STR_RIGHT
                Exit For
            End If
        Next GN_C
        MajiRes_RTN = RTN_STR
    End Function


    ''' <summary>
    ''' Records the RTF length the first time it runs after a title is written; later calls return
    ''' at once until a title clears ROLL_MOVE.
    ''' </summary>
    Private Sub RichTextBox1_VScroll(ByVal sender As Object, ByVal e As System.EventArgs)
        If ROLL_MOVE = True Then
            Exit Sub
        End If
        ROLL_MOVE = True
        SAVE_POINT = RichTextBox1.Rtf.Length
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves whichever thread is on screen as RTF, offering the window caption as the file name.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        SaveFileDialog1.FileName = Me.Text
        SaveFileDialog1.DefaultExt = "*.rtf"
        SaveFileDialog1.Filter = "RTF Files|*.rtf"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            If Me.RichTextBox1.Visible = True Then
                RichTextBox1.SaveFile(SaveFileDialog1.FileName, RichTextBoxStreamType.RichText)
            Else
                RichTextBox2.SaveFile(SaveFileDialog1.FileName, RichTextBoxStreamType.RichText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pauses the timer while asking; No resumes it and Yes stops the thread for good through
    ''' Stopper. Does nothing once End_Flg is set.
    ''' </summary>
    Public Sub T_STOP()
        If End_Flg = True Then Exit Sub
        Timer1.Stop()
        If MsgBox("このスレッドを停止しますか？停止した場合、再開することはできません。", MsgBoxStyle.YesNo, "スレッド停止") = MsgBoxResult.No Then
            Timer1.Start()
            Exit Sub
        End If
        Stopper()
    End Sub

    ''' <summary>
    ''' Ends the thread: stops the timer, closes the question form, writes a stopper post to both
    ''' threads with one of two texts, and sets End_Flg so Main_RTN returns at once from then on.
    ''' After the modal Form4 closes, the menus return and the score and life display is hidden.
    ''' </summary>
    Public Sub Stopper()
        Timer1.Stop()
        ACFM.Close()
        RichTextBox1.ScrollBars = RichTextBoxScrollBars.Both
        Select Case Int(Rnd() * 2) + 1
            Case 1
                Res_Write("停止しました。。。", "真・スレッドストッパー。。。(￣ー￣)ﾆﾔﾘｯ", True)
                Res_Write_M("停止しました。。。", "真・スレッドストッパー。。。(￣ー￣)ﾆﾔﾘｯ", True)
            Case 2
                Res_Write("停止しました。。。", "真・スレッドストッパー。。。(｀･ω･´) ｼｬｷｰﾝ", True)
                Res_Write_M("停止しました。。。", "真・スレッドストッパー。。。(｀･ω･´) ｼｬｷｰﾝ", True)
        End Select

        End_Flg = True
        Dim FMK As New Form4
        FMK.PictureBox1.Visible = True
        FMK.PictureBox2.Visible = False
        FMK.ShowDialog()
        Me.MenuItem1.Enabled = True
        Me.MenuItem5.Enabled = True
        Me.MenuItem7.Enabled = True
        Me.picLIFE.Visible = False
        Me.picHRT1.Visible = False
        Me.picHRT2.Visible = False
        Me.picHRT3.Visible = False
        Me.picHRT4.Visible = False
        Me.picHRT5.Visible = False
        Me.picHRT6.Visible = False
        Me.PicHfast.Visible = False
        Me.picSCORE.Visible = False
        Me.SCOREBOX.Visible = False
        Me.SCOREBOX2.Visible = False
        Me.Panel2.Visible = False

    End Sub

    Private Sub Form2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape offers to stop only while no question is open.
        If e.KeyCode = Keys.Escape And FLG_Q = False Then
            T_STOP()
        End If
    End Sub

    '#########################################
    '###ログ追加パブリックルーチン           ###
    '#########################################
    Private Sub LOG_SET()
        ' Empties the asked-question log by deleting and recreating LOG_FILE.
        Dim LOG_FILE_NO As Integer
        If Dir(LOG_FILE) <> "" Then Kill(LOG_FILE)
        LOG_FILE_NO = FreeFile()
        FileOpen(LOG_FILE_NO, LOG_FILE, OpenMode.Output)
        FileClose(LOG_FILE_NO)
    End Sub
    ''' <summary>
    ''' Appends one entry number per line; 0 is not logged. Str adds a leading space, which Val
    ''' ignores when Gaisyutu reads the line back.
    ''' </summary>
    Private Sub Log_write(ByVal lngWriteVal As Long)
        ''定型文でなければ記録
        Dim LOG_FILE_NO As Integer
        If lngWriteVal = 0 Then Exit Sub
        LOG_FILE_NO = FreeFile()
        FileOpen(LOG_FILE_NO, LOG_FILE, OpenMode.Append)
        Print(LOG_FILE_NO, Str(lngWriteVal) + Chr(13) & Chr(10))
        FileClose(LOG_FILE_NO)
    End Sub
    ''' <summary>
    ''' Tells whether LogNo is already in the log by comparing each line's value; an empty log gives
    ''' False, and in ALL_KUBUN mode the result is always False.
    ''' </summary>
    Private Function Gaisyutu(ByVal LogNo As Long) As Boolean
        Dim LOG_FILE_NO As Integer
        Dim FLG_GS As Boolean
        Dim LOG_DATA As String
        FLG_GS = False
        LOG_FILE_NO = FreeFile()
        FileOpen(LOG_FILE_NO, LOG_FILE, OpenMode.Input)
        If EOF(LOG_FILE_NO) = True Then GoTo LOG_END
        Do
            LOG_DATA = LineInput(LOG_FILE_NO)
            If Val(LOG_DATA) = LogNo Then
                FLG_GS = True
                Exit Do
            End If
            If EOF(LOG_FILE_NO) = True Then GoTo LOG_END
        Loop
LOG_END:
        FileClose(LOG_FILE_NO)
        If ALL_KUBUN = True Then Return False

        Return FLG_GS
    End Function

    ''' <summary>
    ''' Keeps the question form over the thread panel, 5 px in, and stops the taskbar flash. When
    ''' the window is minimized, the question form is minimized too.
    ''' </summary>
    Private Sub Form2_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        ' Only acts while the question form is shown.
        If ACFM.Visible = False Then Exit Sub
        NL = Me.Left
        NT = Me.Top
        Dim FI As FLASHWINFO
        If Me.WindowState <> FormWindowState.Minimized Then
            ACFM.Left = RTX
            ACFM.Top = RTY + SystemInformation.MenuHeight
            FI.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(FI)
            FI.hWnd = Me.Handle()
            FI.dwFlags = FLASHW_STOP
            FI.uCount = 0
            FI.dwTimeout = 0
            FlashWindowEx(FI)
            ACFM.WindowState = FormWindowState.Normal
            ACFM.Width = RTW
            ACFM.Height = 400
            ' RTX and RTY are the panel offsets saved in SET_UP_GAME; adding the form position NL,
            ' NT and the menu height gives the screen position.
            ACFM.Left = RTX + NL + 5
            ACFM.Top = RTY + SystemInformation.MenuHeight + NT + 5
            ACFM.Refresh()
            ACFM.TopMost = True
        Else
            ACFM.TopMost = False
            ACFM.WindowState = FormWindowState.Minimized
        End If
    End Sub


    ''' <summary>
    ''' Lays out the status display upward from the bottom-right corner of Panel1: six hearts from
    ''' picHRT1 on the right to picHRT6 on the left with half a heart of margin, the life label
    ''' above the leftmost heart, the score right-aligned above it, its label above the score and
    ''' Panel2 on top. Example: Panel1 800 px wide and hearts 32 px wide put picHRT1 at 752 and
    ''' picHRT6 at 592.
    ''' </summary>
    Private Sub Life_Position()
        Dim K_HEART_WIDTH As Short = picHRT1.Width
        Dim K_HEART_HEIGHT As Short = picHRT1.Height
        Dim K_LIFE_WIDTH As Short = picLIFE.Width
        Dim K_LIFE_HEIGHT As Short = picLIFE.Height

        picHRT1.Left = Panel1.Width - K_HEART_WIDTH - Int((K_HEART_WIDTH / 2))
        picHRT1.Top = Panel1.Height - K_HEART_HEIGHT - Int((K_HEART_HEIGHT / 2))
        picHRT2.Left = picHRT1.Left - K_HEART_WIDTH
        picHRT2.Top = picHRT1.Top
        picHRT3.Left = picHRT2.Left - K_HEART_WIDTH
        picHRT3.Top = picHRT1.Top
        picHRT4.Left = picHRT3.Left - K_HEART_WIDTH
        picHRT4.Top = picHRT1.Top
        picHRT5.Left = picHRT4.Left - K_HEART_WIDTH
        picHRT5.Top = picHRT1.Top
        picHRT6.Left = picHRT5.Left - K_HEART_WIDTH
        picHRT6.Top = picHRT1.Top
        picLIFE.Left = picHRT6.Left
        picLIFE.Top = picHRT6.Top - K_LIFE_HEIGHT
        SCOREBOX.Left = picHRT1.Left + picHRT1.Width - SCOREBOX.Width
        SCOREBOX.Top = picLIFE.Top - SCOREBOX.Height
        picSCORE.Left = picLIFE.Left
        picSCORE.Top = SCOREBOX.Top - picSCORE.Height
        SCOREBOX2.Top = -3
        SCOREBOX2.Left = -4
        Panel2.Left = picSCORE.Left
        Panel2.Top = picSCORE.Top - Panel2.Height
    End Sub

    '#########################################
    '###ライフ表示                           ###
    '#########################################
    Private Sub Life_View()
        ' Shows the first lngLIFE hearts counting from picHRT1, updates the score text in red when
        ' negative and re-aligns it. At 0 lives it ends the game only when no result label is
        ' showing; otherwise MOVE_KITA does so after the slide.
        picHRT1.Enabled = False
        picHRT2.Enabled = False
        picHRT3.Enabled = False
        picHRT4.Enabled = False
        picHRT5.Enabled = False
        picHRT6.Enabled = False
        PicHfast.Enabled = False
        If lngLIFE = 0 Then
            picHRT1.Visible = False
            picHRT2.Visible = False
            picHRT3.Visible = False
            picHRT4.Visible = False
            picHRT5.Visible = False
            picHRT6.Visible = False

        End If
        If lngLIFE = 1 Then

            picHRT1.Visible = True
            picHRT2.Visible = False
            picHRT3.Visible = False
            picHRT4.Visible = False
            picHRT5.Visible = False
            picHRT6.Visible = False
        End If
        If lngLIFE = 2 Then

            picHRT1.Visible = True
            picHRT2.Visible = True
            picHRT3.Visible = False
            picHRT4.Visible = False
            picHRT5.Visible = False
            picHRT6.Visible = False
        End If
        If lngLIFE = 3 Then

            picHRT1.Visible = True
            picHRT2.Visible = True
            picHRT3.Visible = True
            picHRT4.Visible = False
            picHRT5.Visible = False
            picHRT6.Visible = False
        End If
        If lngLIFE = 4 Then

            picHRT1.Visible = True
            picHRT2.Visible = True
            picHRT3.Visible = True
            picHRT4.Visible = True
            picHRT5.Visible = False
            picHRT6.Visible = False
        End If
        If lngLIFE = 5 Then

            picHRT1.Visible = True
            picHRT2.Visible = True
            picHRT3.Visible = True
            picHRT4.Visible = True
            picHRT5.Visible = True
            picHRT6.Visible = False
        End If
        If lngLIFE = 6 Then

            picHRT1.Visible = True
            picHRT2.Visible = True
            picHRT3.Visible = True
            picHRT4.Visible = True
            picHRT5.Visible = True
            picHRT6.Visible = True
        End If
        picHRT1.Enabled = True
        picHRT2.Enabled = True
        picHRT3.Enabled = True
        picHRT4.Enabled = True
        picHRT5.Enabled = True
        picHRT6.Enabled = True
        PicHfast.Enabled = True
        SCOREBOX.Text = Str(lngSCORE)
        SCOREBOX2.Text = SCOREBOX.Text
        If lngSCORE < 0 Then
            SCOREBOX2.ForeColor = Color.Red
        Else
            SCOREBOX2.ForeColor = Color.Black
        End If
        SCOREBOX.Left = picHRT1.Left + picHRT1.Width - SCOREBOX.Width
        If lngLIFE = 0 And Label1.Visible = False Then
            GAME_OVER()
        End If
    End Sub
    ''' <summary>
    ''' Adds a life, up to six, and marks the new heart with PicHfast; at six lives it pays 1000
    ''' points instead. Both Label1 and its copy Label2 get the extra line.
    ''' </summary>
    Private Sub Life_UP()
        lngLIFE += 1
        If lngLIFE > 6 Then
            lngLIFE = 6
            Label1.Text += Chr(13) & Chr(10) & "BONUS＋1000点"
            lngSCORE += 1000
        Else
            Select Case lngLIFE
                Case 1
                    PicHfast.Left = picHRT1.Left
                Case 2
                    PicHfast.Left = picHRT2.Left
                Case 3
                    PicHfast.Left = picHRT3.Left
                Case 4
                    PicHfast.Left = picHRT4.Left
                Case 5
                    PicHfast.Left = picHRT5.Left
                Case 6
                    PicHfast.Left = picHRT6.Left
            End Select
            PicHfast.Top = picHRT1.Top
            PicHfast.Image.Dispose()
            PicHfast.Image = System.Drawing.Image.FromFile("./files/00000A.DLL")
            PicHfast.Visible = True
            Label1.Text += Chr(13) & Chr(10) & "LIFE UP !!"
        End If
        Label2.Text = Label1.Text
    End Sub

    ''' <summary>
    ''' Takes a life, not below 0, and marks the heart just lost: with 3 lives left PicHfast goes to
    ''' picHRT4. Life_View then refreshes the hearts.
    ''' </summary>
    Private Sub Life_DOWN()
        lngLIFE -= 1
        If lngLIFE < 0 Then lngLIFE = 0
        Select Case lngLIFE
            Case 0
                PicHfast.Left = picHRT1.Left
            Case 1
                PicHfast.Left = picHRT2.Left
            Case 2
                PicHfast.Left = picHRT3.Left
            Case 3
                PicHfast.Left = picHRT4.Left
            Case 4
                PicHfast.Left = picHRT5.Left
            Case 5
                PicHfast.Left = picHRT6.Left
        End Select
        PicHfast.Top = picHRT1.Top
        PicHfast.Image.Dispose()
        PicHfast.Image = System.Drawing.Image.FromFile("./files/00000A.DLL")
        PicHfast.Visible = True
        Label1.Text += Chr(13) & Chr(10) & "LIFE DOWN !!"
        Label2.Text = Label1.Text
        Life_View()
    End Sub

    '*******************************************************************************************
    Private Sub GAME_OVER()
        ' A game over ends the thread the same way as a manual stop.
        Stopper()

        ' GAME OVER
    End Sub

    ''' <summary>
    ''' Sizes the window to the full width of the maximized area and 100 px less than its height;
    ''' DefX and DefY keep the position.
    ''' </summary>
    Private Sub Full_Screen()
        DefH = MaximizedBounds.Height - 100
        DefW = MaximizedBounds.Width
        DefX = Me.Left
        DefY = Me.Top
        Me.Height = DefH
        Me.Width = DefW

    End Sub

    ''' <summary>
    ''' Undoes any size change by restoring the saved size.
    ''' </summary>
    Private Sub Form2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Height = DefH
        Me.Width = DefW
    End Sub

    ''' <summary>
    ''' LabDM's text switches between the two loops: the banner value set by Main_RTN starts
    ''' KITA_LOOP, and any other non-empty value from Timer1_Tick runs Main_RTN. Changes while the
    ''' form is hidden are ignored.
    ''' </summary>
    Private Sub LabDM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabDM.TextChanged
        If Me.Visible = False Or LabDM.Text = "" Then Exit Sub
        If LabDM.Text = "夕紀" Then
            KITA_LOOP()
        Else
            Main_RTN()
        End If
    End Sub

    ''' <summary>
    ''' Scans a post for each keyword from AI_SET at every position and, on a match, stores the post
    ''' number in that keyword's flag, so Main_RTN answers from its pool. A flag of -1, set by
    ''' Main_RTN on a keyword reply, is skipped and then reset to 0, so a reply containing its own
    ''' keyword does not trigger itself.
    ''' </summary>
    Private Function AI_LOOP(ByVal AINO As Short, ByVal strAI As String) As Boolean
        Dim WX, RIK As Short
        For WX = 1 To Len(strAI)
            For RIK = 0 To AI_CNT
                If Microsoft.VisualBasic.Mid(strAI, WX, Len(AI_STR(RIK))) = AI_STR(RIK) Then
                    If AI_FLG(RIK) >= 0 Then AI_FLG(RIK) = AINO
                End If
            Next RIK
        Next WX
        For RIK = 0 To AI_CNT
            If AI_FLG(RIK) < 0 Then AI_FLG(RIK) = 0
        Next RIK
    End Function

    ''' <summary>
    ''' Posts the newsCOUNT-th "&lt;a href=" line of the news file, counted from 0, then advances
    ''' the count. The title runs from after the first ":" to before the last "(", and the thread
    ''' id is characters 10–19 of the line. If there are fewer entries, NEWS_STR stays empty.
    ''' </summary>
    Private Sub Read_News()
        NEWS_STR = ""
        Dim FILE_NO As Integer
        Dim ROOP_STR, TITLE, URL As String
        Dim RLIN As Integer
        RLIN = 0
        If System.IO.File.Exists(".\files\20031219.jpg") = False Then Exit Sub

        FILE_NO = FreeFile()
        FileOpen(FILE_NO, ".\files\20031219.jpg", OpenMode.Input)
        Do Until EOF(FILE_NO)
            ROOP_STR = LineInput(FILE_NO)
            If Microsoft.VisualBasic.Left(ROOP_STR, 8) = "<a href=" Then
                If RLIN = newsCOUNT Then
                    Dim WX As Integer
                    Dim RX As String
                    RX = ""
                    For WX = 1 To Len(ROOP_STR)
                        If Microsoft.VisualBasic.Mid(ROOP_STR, WX, 1) = ":" Then
                            RX = Microsoft.VisualBasic.Mid(ROOP_STR, WX + 1, _
                            Len(ROOP_STR) - WX)
                            Exit For
                        End If
                    Next WX
                    For WX = Len(RX) To 1 Step -1
                        If Microsoft.VisualBasic.Mid(RX, WX, 1) = "(" Then
                            TITLE = Microsoft.VisualBasic.Mid(RX, 1, WX - 1)
                            Exit For
                        End If
                    Next WX
                    URL = "http://news4.2ch.net/test/read.cgi/news/" + _
                                Microsoft.VisualBasic.Mid(ROOP_STR, 10, 10)

                    Dim FL As String
                    Dim RNX As Short
                    FL = "おまいら、大変だ！ニュー速見れ！"
                    ' Int(Rnd() * 7) + 1 yields 1 to 7, one opening line each.
                    RNX = Int(Rnd() * 7) + 1
                    Select Case RNX
                        Case 1
                            FL = "おまいら、大変だ！ニュー速見れ！"
                        Case 2
                            FL = "そんなことよりニュー速見れ！"
                        Case 3
                            FL = "ニュー速が祭の予感だぞｗ"
                        Case 4
                            FL = "ニュー速がすごいことになってますｗ"
                        Case 5
                            FL = "おまいら、とにかくニュー速に急げ！"
                        Case 6
                            FL = "それどころじゃないぞ！ニュー速見てみれ！"
                        Case 7
                            FL = "ｷﾀ━━━━（ﾟ∀ﾟ）━━━━!!!"
                    End Select
                    NEWS_STR = FL + Chr(13) + Chr(10) + Chr(13) + Chr(10) + TITLE + Chr(13) + Chr(10) + URL + Chr(13) + Chr(10)
                    newsCOUNT += 1
                    ' After 21 entries have been posted the count restarts from 0, and news.exe is
                    ' started minimized without waiting for it.
                    If newsCOUNT > 20 Then
                        'おいらにも、人権はある。
                        'RSSくらい勝手に取ってくるよ。。。
                        Shell(".\files\news.exe", AppWinStyle.MinimizedFocus, False, -1)
                        newsCOUNT = 0
                    End If
                    Exit Do
                End If
                RLIN += 1
            End If
        Loop
        FileClose(FILE_NO)
    End Sub
    Private Sub ALL_KUBUN_SELECT()
        Dim W_KUBUN As Short
        ' Draws 0 to 10, one of the eleven categories. The lines are recounted because Main_RTN
        ' picks a start line from Line_count(3).
        W_KUBUN = Int(Rnd() * 11)
        ' Same numbering as KUBUN 0 to 10 in SET_UP_GAME.
        Select Case W_KUBUN
            Case 0
                File_Name(3) = ".\files\000018.mp3"
            Case 1
                File_Name(3) = ".\files\000015.mp3"
            Case 2
                File_Name(3) = ".\files\000002.mp3"
            Case 3
                File_Name(3) = ".\files\000013.mp3"
            Case 4
                File_Name(3) = ".\files\000014.mp3"
            Case 5
                File_Name(3) = ".\files\000017.mp3"
            Case 6
                File_Name(3) = ".\files\000016.mp3"
            Case 7
                File_Name(3) = ".\files\000019.mp3"
            Case 8
                File_Name(3) = ".\files\000020.mp3"
            Case 9
                File_Name(3) = ".\files\000021.mp3"
            Case 10
                File_Name(3) = ".\files\000022.mp3"
        End Select
        FILE_NO = FreeFile()
        FileOpen(FILE_NO, File_Name(3), OpenMode.Input)
        Line_count(3) = 0
        Dim strREADLINE As String
        Do While EOF(FILE_NO) = False
            strREADLINE = LineInput(FILE_NO)
            Line_count(3) += 1
        Loop
        FileClose(FILE_NO)
    End Sub

    ''' <summary>
    ''' Registers three keywords with reply pools 17, 18 and 19; AI_CNT is the last index, and all
    ''' flags start cleared.
    ''' </summary>
    Private Sub AI_SET()
        Dim ak As Short
        AI_CNT = 2
        AI_STR(0) = "ぬるぽ"
        AI_FILENO(0) = 17
        AI_STR(1) = "山崎"
        AI_FILENO(1) = 18
        AI_STR(2) = "ここですか"
        AI_FILENO(2) = 19
        For ak = 0 To AI_CNT
            AI_FLG(ak) = 0
        Next ak
    End Sub

    ''' <summary>
    ''' Size in bytes of the news file, or 0 when it is absent; Main_RTN requires more than 10000.
    ''' </summary>
    Private Function NEWS_LEN() As Integer
        If System.IO.File.Exists(".\files\20031219.jpg") = False Then
            Return 0
        End If
        Return FileSystem.FileLen(".\files\20031219.jpg")
    End Function

    ''' <summary>
    ''' Minimizes the game window and opens the clicked link through the shell's default handler.
    ''' </summary>
    Private Sub RichTextBox1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        Dim WH As New Process
        WindowState = FormWindowState.Minimized
        WH.StartInfo.FileName = e.LinkText
        WH.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
        WH.StartInfo.UseShellExecute = True
        WH.Start()
    End Sub
    ''' <summary>
    ''' T_T keeps the main caption while the mistakes thread is shown; M_T is the mistakes-thread
    ''' title.
    ''' </summary>
    Private T_T, M_T As String
    ''' <summary>
    ''' Swaps the visible thread and the caption, using the menu text itself as the state.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        If MenuItem6.Text = "不正解の確認(&M)" Then
            RichTextBox2.Visible = True
            RichTextBox1.Visible = False
            Me.MenuItem6.Text = "本スレに戻る(&M)"
            T_T = Me.Text
            Me.Text = M_T
        Else
            RichTextBox2.Visible = False
            RichTextBox1.Visible = True
            Me.MenuItem6.Text = "不正解の確認(&M)"
            Me.Text = T_T
        End If
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim FMS As New Form6
        FMS.ShowDialog()
    End Sub

    ''' <summary>
    ''' Minimizes the game window and opens a fixed web address through the shell.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Dim WH As New Process
        WindowState = FormWindowState.Minimized
        WH.StartInfo.FileName = "http://author.example/"
        WH.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
        WH.StartInfo.UseShellExecute = True
        WH.Start()
    End Sub

#Disable Warning BC42302 ' XML コメントにパラメーター 'sender' のタグ <param> がありません。
#Disable Warning BC42302 ' XML コメントにパラメーター 'e' のタグ <param> がありません。
    ''' <summary>
    ''' スレッドを進める
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        ' Starts the next part of the thread: restores the look and position of both score labels,
        ' clears the follow-up flags, and reruns SET_UP_GAME with TPART raised, which resets
        ' everything else.
        PlayMIDI("pon.wav")
        TPART += 1
        SCOREBOX2.AutoSize = True
        SCOREBOX2.BackColor = System.Drawing.Color.Transparent
        SCOREBOX2.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        SCOREBOX2.ForeColor = System.Drawing.Color.Black
        SCOREBOX2.Location = New System.Drawing.Point(24, 16)
        SCOREBOX2.Name = "SCOREBOX2"
        SCOREBOX2.Size = New System.Drawing.Size(42, 48)
        SCOREBOX2.TabIndex = 27
        SCOREBOX2.Text = "0"
        SCOREBOX2.TextAlign = System.Drawing.ContentAlignment.TopRight
        SCOREBOX.AutoSize = True
        SCOREBOX.BackColor = System.Drawing.Color.Transparent
        SCOREBOX.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        SCOREBOX.ForeColor = System.Drawing.Color.Silver
        SCOREBOX.Location = New System.Drawing.Point(120, 48)
        SCOREBOX.Name = "SCOREBOX"
        SCOREBOX.Size = New System.Drawing.Size(42, 48)
        SCOREBOX.TabIndex = 25
        SCOREBOX.Text = "0"
        SCOREBOX.TextAlign = System.Drawing.ContentAlignment.TopRight
        MajiNo = 0
        FLG_MAJI = False
        GST = False
        NEWSok = False
        FLG_TRUE = 0
        AI_SET()
        'New Start
        SET_UP_GAME()

    End Sub
#Enable Warning BC42302 ' XML コメントにパラメーター 'e' のタグ <param> がありません。
#Enable Warning BC42302 ' XML コメントにパラメーター 'sender' のタグ <param> がありません。

End Class
