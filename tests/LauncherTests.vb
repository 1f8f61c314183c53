' The launcher, Form1: its saved settings, its category buttons and its hidden mode.
Public Class LauncherTests
    <Fact> Public Sub StartShowsTheSavedNameAndSoundAndStartsNews()
        ' Both files are deleted, so the first Form1 reads defaults: the name 哀れな上級者, and a SOUND
        ' value of 1 because the key is missing, which checks the box.
        IO.File.Delete("files/INF.CAB")
        IO.File.Delete("files/20031219.jpg")
        OnOwnThread(Sub()
                        Dim First As New Form1
                        First.Show()
                        Assert.Equal("哀れな上級者", First.TextBox1.Text)
                        Assert.True(First.CheckBox1.Checked)
                        ' Form1_Load starts news.exe through Shell without waiting, so the test
                        ' polls until that file appears.
                        WaitFor(Function() IO.File.Exists("files/20031219.jpg"))

                        ' Writing both keys before a second Form1 shows that the load step reads
                        ' them back. A SOUND value of 0 leaves the box unchecked.
                        WritePrivateProfileString("KOTEHAN", "NAME", "常連", INI_FILE)
                        WritePrivateProfileString("SOUND", "ON", "0", INI_FILE)
                        Dim Again As New Form1
                        Again.Show()
                        Assert.Equal("常連", Again.TextBox1.Text)
                        Assert.False(Again.CheckBox1.Checked)
                    End Sub)
    End Sub

    <Fact> Public Sub CategoryButtonSavesTheSettingsAndOpensItsThread()
        Dim Title As String = Nothing
        OnOwnThread(Sub()
                        Dim Launcher As New Form1
                        Launcher.Show()
                        ' The padded name checks that Start_Game trims before saving. The
                        ' unchecked box makes SOUND_CHECK write 0 and clear Sound_ON.
                        Launcher.TextBox1.Text = "  名人  "
                        Launcher.CheckBox1.Checked = False
                        M_Form = New Form2
                        Whenever(Function()
                                     If Not M_Form.Visible Then Return False
                                     Title = M_Form.Text
                                     M_Form.Close()
                                     Return True
                                 End Function)
                        ' Button4 sets KUBUN to 0 and calls Start_Game. Its ShowDialog of M_Form
                        ' returns only once M_Form is closed, here by the callback above.
                        Launcher.Button4.PerformClick()
                    End Sub)
        Assert.Equal("情報セキュリティアドミニストレータ試験は俺に聞け ", Title)
        Assert.Equal("名人", Setting("KOTEHAN", "NAME"))
        Assert.Equal("0", Setting("SOUND", "ON"))
        Assert.False(Sound_ON)
    End Sub

    <Fact> Public Sub BlankNameIsSavedAsNanashiAndStaysBlankInTheThread()
        ' A single space trims to empty. Start_Game therefore saves 名無しさん, then re-reads the box,
        ' which leaves KOTEHAN blank.
        WritePrivateProfileString("KOTEHAN", "NAME", " ", INI_FILE)
        Dim Opener As String = Nothing
        OnOwnThread(Sub() Play("Button2", Sub(F) Opener = F.RichTextBox1.Text))
        Assert.Equal("名無しさん", Setting("KOTEHAN", "NAME"))
        Assert.Equal("", KOTEHAN)
        ' The opener post therefore shows no name between the post number and the date label.
        Assert.Contains(" 1： 投稿日：", Opener)
    End Sub

    <Fact> Public Sub HiddenModeProvesItselfAndSetsTheStartNumberAndMisclickRate()
        Dim Text As String = Nothing
        Dim Shown As Boolean
        OnOwnThread(Sub()
                        Dim Launcher As New Form1
                        Launcher.Show()
                        WhenOpen(Of Form)(Nothing, Sub(Message)
                                                       Shown = True
                                                       CType(Captioned(Message, "OK"), Button).PerformClick()
                                                   End Sub)
                        ' The answers follow the prompts in order. The first round's input ends in
                        ' LP78dVVc, so only the message box appears. The second round's
                        ' thl3141thl3141 leads to two more prompts: start number 500 and misclick
                        ' rate 1.
                        Answer("隠しモード", "本物？LP78dVVc", "thl3141thl3141", "500", "1")
                        ' Each round is ten Ctrl+Home presses in a row, the count at which
                        ' Form1_KeyDown fires and then clears KKS.
                        For Each Round As Integer In {1, 2}
                            For I As Integer = 1 To 10
                                Press(Launcher, Keys.Control Or Keys.Home)
                            Next
                        Next
                        AnswerQuestions(AddressOf RightButton)
                        Play("Button2", Sub(F)
                                            ' STA_NO 500 makes the first numbered post 501. With
                                            ' GBK_RATE 1 the misclick chance is 1/1, so posting
                                            ' stops at the first misclick text, or at post 530 at
                                            ' the latest.
                                            PostUntil(F, Function() Res_No >= 530 OrElse System.Text.RegularExpressions.Regex.IsMatch(F.RichTextBox1.Text, "晩飯|会議室|誤爆"))
                                            Text = F.RichTextBox1.Text
                                        End Sub, Launcher)
                    End Sub)
        Assert.True(Shown)
        Assert.Equal(1, GBK_RATE)
        Assert.Contains(" 501：", Text)
        ' Every post then starts as a misclick (000011.mp3) or its follow-up (000012.mp3).
        Assert.Matches("晩飯|会議室|誤爆", Text)
    End Sub
End Class
