' The question window, Form3, as the thread window opens it: right, wrong, giving up, time-out.
Public Class QuestionTests
    ' Plays a thread of Button2's category, answering the first question with the button Choose
    ' picks (none: no answer), until that answer is posted; returns both threads' text. With Watch,
    ' the posts come from Timer1 alone, as in the game.
    Private Shared Function AnswerOnce(ByVal Choose As Func(Of Form3, Button), Optional ByVal Watch As Func(Of Form2, Boolean) = Nothing) As String()
        ' Text(0) gets the main thread's text and Text(1) the wrong-answers thread's. Both are
        ' filled inside the window body before Play closes the window, so they are still there
        ' after OnOwnThread returns.
        Dim Text(1) As String
        OnOwnThread(Sub()
                        AnswerQuestions(Choose)
                        Play("Button2", Sub(F)
                                            If Watch Is Nothing Then
                                                ' Without Watch, posts are forced one at a time
                                                ' until ATARI + intFalse_R rises above 0. That
                                                ' happens right after the first answer, whether it
                                                ' was right or wrong.
                                                PostUntil(F, Function() ATARI + intFalse_R > 0)
                                            Else
                                                ' Watch runs every 50 ms for the rest of the play
                                                ' and returns False to keep running. WaitFor only
                                                ' pumps messages, so the window's own Timer1 is the
                                                ' only source of posts.
                                                Whenever(Function() Watch(F))
                                                WaitFor(Function() ATARI + intFalse_R > 0)
                                            End If
                                            Text(0) = F.RichTextBox1.Text
                                            Text(1) = F.RichTextBox2.Text
                                        End Sub)
                    End Sub)
        Return Text
    End Function

    <Fact> Public Sub RightAnswerIsPostedAndScoresTheTimePoints()
        Dim Question As String = Nothing
        Dim Choices() As String = Nothing
        Dim Counting As Boolean
        ' The chooser records the question window as it first appears. It also reads Panel2 on
        ' M_Form at that moment, while the question is open.
        Dim Text() As String = AnswerOnce(Function(Q)
                                              Question = Q.Label1.Text
                                              Choices = {Q.Button1.Text, Q.Button2.Text, Q.Button3.Text, Q.Button4.Text}
                                              Counting = M_Form.Panel2.Visible
                                              Return RightButton(Q)
                                          End Function)
        Assert.Equal(QST, Question)
        ' Both lists are sorted before comparing, so the test passes whatever order the four
        ' answers are placed on the buttons.
        Array.Sort(Choices)
        Dim Expected() As String = {TAK(1), TAK(2), TAK(3), TAK(4)}
        Array.Sort(Expected)
        Assert.Equal(Expected, Choices)
        Assert.True(Counting)
        ' Regex.Escape stops characters in the answer text from being read as pattern syntax.
        Assert.Matches(">>" & QNO & "\r\n　　　「" & System.Text.RegularExpressions.Regex.Escape(TAK(1)) & "」だな", Text(0))
        Assert.InRange(lngSCORE, 1, 10)
        Assert.Equal(6, lngLIFE)
    End Sub

    <Fact> Public Sub WrongAnswerCostsTenPointsAndALifeAndIsShownInTheWrongAnswersThread()
        ' TAK(1) is the answer on RightButton, so picking TAK(3) always gives a wrong answer.
        Dim Text() As String = AnswerOnce(Function(Q) CType(Captioned(Q, TAK(3)), Button))
        Assert.Contains("「" & TAK(3) & "」だな", Text(0))
        ' Only the question's first line is checked, cut at the first vbCr.
        Assert.Contains("＞" & QST.Split(vbCr)(0), Text(1))
        Assert.Contains("○ 正解「" & TAK(1) & "」", Text(1))
        Assert.Contains("× " & KOTEHAN & "の答え「" & TAK(3) & "」", Text(1))
        Assert.Equal(-10, lngSCORE)
        Assert.Equal(5, lngLIFE)
    End Sub

    <Fact> Public Sub GivingUpIsAWrongAnswer()
        Dim Text() As String = AnswerOnce(Function(Q) Q.Button5)
        ' The main thread may show any one of three replies to giving up, so the pattern accepts
        ' all three.
        Assert.Matches(">>" & QNO & "\r\n　　　(知らねえよ|自分で考えろ|ごめんなさい、わかりません)\r", Text(0))
        ' Whichever reply appears, the wrong-answers thread records the same give-up text.
        Assert.Contains("× " & KOTEHAN & "の答え「知らねえよ」", Text(1))
        Assert.Equal(-10, lngSCORE)
        Assert.Equal(5, lngLIFE)
    End Sub

    <Fact> Public Sub RunningOutOfTimeIsAWrongAnswerWithItsOwnBanner()
        Dim TimeUpShown As Boolean
        ' Gives up if the time-out has not come by then, so that the test fails instead of waiting
        ' forever.
        Dim GiveUp As Date = Now.AddSeconds(90)
        ' Until GiveUp passes the chooser returns Nothing, so nothing is clicked and only the
        ' time-out can end the question. After 90 s, Button5 ends it.
        Dim Text() As String = AnswerOnce(Function(Q) If(Now > GiveUp, Q.Button5, Nothing),
                                          Function(F)
                                              ' SEIGEN is set on every 50 ms check, not once, so
                                              ' the value is in place whenever the game reads it.
                                              SEIGEN = 2
                                              ' Or-ing keeps the banner recorded once it has been
                                              ' seen, even if it is hidden later. Find with True
                                              ' also searches nested controls.
                                              TimeUpShown = TimeUpShown Or F.Controls.Find("PictureBox3", True)(0).Visible
                                              Return False
                                          End Function)
        Assert.True(TimeUpShown)
        Assert.True(boTIMEUP)
        Assert.Contains("× " & KOTEHAN & "の答え「知らねえよ」", Text(1))
        Assert.Equal(-10, lngSCORE)
    End Sub
End Class
