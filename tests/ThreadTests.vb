' The thread window, Form2: its posts, scoring, lives, stopping, menus and size.
Public Class ThreadTests
    ' First line of each entry whose id starts with 1, with the name 000028.mp3 gives that id.
    Private Shared Function NamedEntries() As Dictionary(Of String, String)
        ' Maps the four-digit number at the start of each line of 000028.mp3 to the rest of that
        ' line. A later line with the same number overwrites an earlier one.
        Dim Names As New Dictionary(Of Integer, String)
        For Each Line As String In IO.File.ReadAllLines("files/000028.mp3")
            Names(CInt(Left(Line, 4))) = Mid(Line, 5)
        Next
        Dim Entries As New Dictionary(Of String, String)
        For Each File As String In IO.Directory.GetFiles("files", "*.mp3")
            Dim Lines() As String = IO.File.ReadAllLines(File)
            ' The loop stops one line short of the end so that Lines(I + 1) always exists.
            For I As Integer = 0 To Lines.Length - 2
                ' The last five characters of the marker line, minus 10000, give the key into
                ' Names. For example, a marker ending in 10005 looks up number 5. The next line
                ' becomes the key in Entries, so a repeated first line keeps the last file's name.
                If Lines(I).StartsWith("■●▲1") Then Entries(Lines(I + 1)) = Names(CInt(Right(Lines(I), 5)) - 10000)
            Next
        Next
        Return Entries
    End Function

    <Fact> Public Sub PostsArriveEveryFewSecondsNumberedWithTheirNamesAndLinks()
        Dim FirstPost As Double
        Dim Interval As Integer
        Dim Text As String = Nothing
        Dim Link As Drawing.Font = Nothing
        OnOwnThread(Sub()
                        AnswerQuestions(AddressOf RightButton)
                        Play("Button2", Sub(F)
                                            ' Timing starts when the body first sees the window
                                            ' visible, not when the category button is clicked.
                                            Dim Opened As Date = Now
                                            WaitFor(Function() Res_No >= 2)
                                            FirstPost = (Now - Opened).TotalSeconds
                                            Interval = F.Timer1.Interval
                                            ' Posts are forced until there are at least 40 and one
                                            ' of them quotes another with ">>".
                                            PostUntil(F, Function() Res_No >= 40 AndAlso F.RichTextBox1.Text.Contains(">>"))
                                            Text = F.RichTextBox1.Text
                                            ' Selects ">>" and the character after it, so
                                            ' SelectionFont reports the link's font.
                                            F.RichTextBox1.Select(F.RichTextBox1.Find(">>"), 3)
                                            Link = F.RichTextBox1.SelectionFont
                                        End Sub)
                    End Sub)
        Assert.InRange(FirstPost, 1.4, 15)
        Assert.InRange(Interval, 1500, 3499)
        Assert.True(Link.Underline)
        Dim Named As Integer = 0
        Dim Entries As Dictionary(Of String, String) = NamedEntries()
        For Each Post As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(Text, " (\d+)：(.*) 投稿日：.*\r\n　　　(.*)\r")
            ' Each post number appears only once: the first " N：" in the text must be this post's
            ' own.
            Assert.Equal(Post.Index, Text.IndexOf(" " & Post.Groups(1).Value & "："))
            ' Posts whose body matches no entry's first line are skipped. At least one match is
            ' required below.
            If Entries.ContainsKey(Post.Groups(3).Value) Then
                Assert.Equal(Entries(Post.Groups(3).Value), Post.Groups(2).Value)
                Named += 1
            End If
        Next
        ' The failure message shows CR and LF visibly, so the line ends of the text can be
        ' checked.
        Assert.True(Named > 0, Text.Replace(vbCr, "<CR>").Replace(vbLf, "<LF>"))
    End Sub

    <Fact> Public Sub WrongAnswersCostPointsAndLivesUntilTheThreadStops()
        Dim Main As String = Nothing
        Dim Wrong As String = Nothing
        Dim MenusBack As Boolean
        OnOwnThread(Sub()
                        ' TAK(2) is never the right answer, so every question is answered wrong.
                        AnswerQuestions(Function(Q) CType(Captioned(Q, TAK(2)), Button))
                        ' Closes the stop dialog each time it opens, so the play can go on once
                        ' the thread stops.
                        Click("スレッド終了", "閉じる(&C)")
                        Play("Button2", Sub(F)
                                            ' With two lives, two wrong answers bring lives to 0
                                            ' and set End_Flg.
                                            lngLIFE = 2
                                            PostUntil(F, Function() End_Flg)
                                            Main = F.RichTextBox1.Text
                                            Wrong = F.RichTextBox2.Text
                                            MenusBack = F.MenuItem1.Enabled And F.MenuItem5.Enabled And F.MenuItem7.Enabled
                                        End Sub)
                    End Sub)
        ' A first wrong answer costs 10, the second in a row 100.
        Assert.Equal(-110, lngSCORE)
        Assert.Equal(0, lngLIFE)
        ' One correction line per wrong answer, two in all.
        Assert.Equal(2, System.Text.RegularExpressions.Regex.Matches(Wrong, "○ 正解「").Count)
        Assert.Contains("停止しました。。。", Main)
        Assert.Contains("停止しました。。。", Wrong)
        ' All three menu items must be enabled again once the thread has stopped.
        Assert.True(MenusBack)
    End Sub

    <Fact> Public Sub RightAnswersInARowScoreTenThousandAndGainALifeOrABonus()
        Dim LifeUp As String = Nothing
        Dim Bonus As String = Nothing
        Dim Scores(1) As Long
        OnOwnThread(Sub()
                        AnswerQuestions(AddressOf RightButton)
                        Play("Button2", Sub(F)
                                            Dim Result As Control = F.Controls.Find("Label1", True)(0)
                                            ' These counters make the next right answer the fourth
                                            ' in a row, starting from 5 lives.
                                            intTrue_R = 3
                                            intTrue_L = 4
                                            lngLIFE = 5
                                            PostUntil(F, Function() intTrue_R = 4)
                                            LifeUp = Result.Text
                                            Scores(0) = lngSCORE
                                            ' intTrue_L is put back to 4 before the fifth answer,
                                            ' so that answer hits the bonus case.
                                            intTrue_L = 4
                                            PostUntil(F, Function() intTrue_R = 5)
                                            Bonus = Result.Text
                                            Scores(1) = lngSCORE
                                        End Sub)
                    End Sub)
        ' The fourth answer in a row shows the streak, the 10000 points and the extra life.
        Assert.Equal(" 4問連続！" & vbCrLf & "＋10000点" & vbCrLf & "LIFE UP !!", LifeUp)
        Assert.Equal(10000, Scores(0))
        Assert.EndsWith("BONUS＋1000点", Bonus)
        ' The fifth answer adds 11000 points: 10000 for the streak plus the 1000 bonus, so 10000 +
        ' 11000 = 21000.
        Assert.Equal(21000, Scores(1))
        ' Lives went from 5 to 6 on the fourth answer only. The bonus on the fifth did not add
        ' one.
        Assert.Equal(6, lngLIFE)
    End Sub

    <Fact> Public Sub EscapeAsksAndYesStopsTheThreadWithTheEndDialog()
        Dim Stopped As Boolean
        Dim Text(1) As String
        Dim MenusBack As Boolean
        OnOwnThread(Sub()
                        ' Clicks Yes on any message box for the whole play, including the one
                        ' Escape opens.
                        Click(Nothing, "Yes")
                        ' WhenOpen acts only on the first end dialog, records which picture it
                        ' shows, then closes it with Button2.
                        WhenOpen(Of Form4)("スレッド終了", Sub(Ending)
                                                             Stopped = Ending.PictureBox1.Visible And Not Ending.PictureBox2.Visible
                                                             Ending.Button2.PerformClick()
                                                         End Sub)
                        Play("Button2", Sub(F)
                                            ' Press runs the KeyDown handler directly. The modal
                                            ' windows it opens are answered by the timers set up
                                            ' above, and only after that do the reads below run.
                                            Press(F, Keys.Escape)
                                            Text(0) = F.RichTextBox1.Text
                                            Text(1) = F.RichTextBox2.Text
                                            MenusBack = F.MenuItem1.Enabled And F.MenuItem5.Enabled And F.MenuItem7.Enabled
                                        End Sub)
                    End Sub)
        Assert.True(Stopped)
        Assert.True(End_Flg)
        Assert.Matches("停止しました。。。：停止\r\n　　　真・スレッドストッパー", Text(0))
        Assert.Contains("真・スレッドストッパー", Text(1))
        Assert.True(MenusBack)
    End Sub

    <Fact> Public Sub MenusToggleTheWrongAnswersThreadAndSaveTheShownOne()
        ' A full path is used, and any old file is deleted, so a file left by an earlier run
        ' cannot make the test pass.
        Dim Saved As String = IO.Path.GetFullPath("saved.rtf")
        IO.File.Delete(Saved)
        Dim Toggled As String = Nothing
        Dim Back As String = Nothing
        Dim Shown As String = Nothing
        OnOwnThread(Sub()
                        WhenOpen(Of Form)("Save As", Sub(Dialog)
                                                         ' The file-name box is found by its text, which must
                                                         ' equal the thread window's title.
                                                         Captioned(Dialog, M_Form.Text).Text = Saved
                                                         CType(Captioned(Dialog, "Save"), Button).PerformClick()
                                                     End Sub)
                        Play("Button2", Sub(F)
                                            F.MenuItem6.PerformClick()
                                            ' Title and both visibility flags are joined into one
                                            ' string, so a single assert checks them all.
                                            Toggled = F.Text & F.RichTextBox2.Visible & F.RichTextBox1.Visible
                                            F.MenuItem2.PerformClick()
                                            ' The RTF is read after saving; the saved file must
                                            ' match it exactly.
                                            Shown = F.RichTextBox2.Rtf
                                            F.MenuItem6.PerformClick()
                                            Back = F.Text & F.RichTextBox2.Visible & F.RichTextBox1.Visible
                                        End Sub)
                    End Sub)
        Assert.Equal(KOTEHAN & "の間違いを晒すスレTrueFalse", Toggled)
        Assert.Equal("基本情報技術者試験は俺に聞け FalseTrue", Back)
        Assert.Equal(Shown, IO.File.ReadAllText(Saved))
    End Sub

    <Fact> Public Sub MenusStartTheNextThreadOpenTheAuthorsPageAndExit()
        Dim NextThread As String = Nothing
        Dim Closed As Boolean
        ' The log is deleted first so that the wait below only ends when the menu writes it again.
        IO.File.Delete("browser.log")
        OnOwnThread(Sub()
                        Click(Nothing, "Yes")
                        Click("スレッド終了", "閉じる(&C)")
                        Play("Button2", Sub(F)
                                            ' Escape with Yes stops the thread; the stop dialog is
                                            ' closed by the Click set up above.
                                            Press(F, Keys.Escape)
                                            ' Values unlike a fresh start, so the next thread must
                                            ' visibly reset them.
                                            lngSCORE = 123
                                            lngLIFE = 3
                                            F.MenuItem10.PerformClick()
                                            ' Title, lngSCORE, lngLIFE, End_Flg and
                                            ' MenuItem1.Enabled run together; the expected string
                                            ' has no "1233", so score and lives were reset.
                                            NextThread = F.Text & lngSCORE & lngLIFE & End_Flg & F.MenuItem1.Enabled
                                            F.MenuItem9.PerformClick()
                                            F.MenuItem4.PerformClick()
                                            Closed = Not F.Visible
                                        End Sub)
                        ' Waits for browser.log after Play has returned, and fails after a minute
                        ' if it never appears.
                        WaitFor(Function() IO.File.Exists("browser.log"))
                    End Sub)
        Assert.Equal("基本情報技術者試験は俺に聞け  Part. 206FalseFalse", NextThread)
        Assert.Equal("http://author.example/", IO.File.ReadAllText("browser.log").Trim())
        Assert.True(Closed)
    End Sub

    <Fact> Public Sub WindowKeepsItsSizeAndAnOpenQuestionFollowsItWhenMoved()
        Dim Sizes(1) As Drawing.Size
        Dim Expected, Actual As Drawing.Point
        Dim Moved As Boolean
        OnOwnThread(Sub()
                        AnswerQuestions(Function(Q)
                                            If Not Moved Then
                                                ' The window is moved 20 px on the first question
                                                ' only. The expected spot is computed from the new
                                                ' position.
                                                M_Form.Left += 20
                                                ' Expected position: RTX plus the window's left edge
                                                ' plus 5, and RTY plus the menu height plus the
                                                ' window's top plus 5.
                                                Expected = New Drawing.Point(RTX + M_Form.Left + 5, RTY + SystemInformation.MenuHeight + M_Form.Top + 5)
                                                Actual = Q.Location
                                                Moved = True
                                            End If
                                            Return RightButton(Q)
                                        End Function)
                        Play("Button2", Sub(F)
                                            Sizes(0) = F.Size
                                            ' The resize is attempted; Sizes(1) equal to Sizes(0)
                                            ' shows the window refused it.
                                            F.Width = 300
                                            F.Height = 200
                                            Sizes(1) = F.Size
                                            PostUntil(F, Function() Moved)
                                        End Sub)
                    End Sub)
        Dim Screen As Drawing.Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        ' The default size is the working area's full width and its height less 100.
        Assert.Equal(New Drawing.Size(Screen.Width, Screen.Height - 100), Sizes(0))
        Assert.Equal(Sizes(0), Sizes(1))
        Assert.Equal(Expected, Actual)
    End Sub
End Class
