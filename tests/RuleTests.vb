' The rules the thread's posts rest on: round-number claims, the quoted wrong answers and the
' replies to trigger words.
Public Class RuleTests
    Private Shared Function CallForm2(ByVal Name As String, ByVal ParamArray Args() As Object) As String
        Return CStr(GetType(Form2).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New Form2, Args))
    End Function

    <Fact> Public Sub RoundNumberClaimsNameTheHundredTheNextPostFallsIn()
        Res_No = 199
        Assert.Equal("200ゲット！", CallForm2("Kiriban_RTN", "$%&ゲット！"))
        Res_No = 200
        Assert.Equal("200はいただいた", CallForm2("Kiriban_RTN", "$%&はいただいた"))
        Assert.Equal("ゲット", CallForm2("Kiriban_RTN", "ゲット"))
    End Sub

    <Fact> Public Sub WrongAnswersQuoteEveryLineOfTheQuestion()
        KOTEHAN = "名人"
        ' The question's own last line end stays, unquoted.
        Assert.Equal("＞質問です。" & vbCrLf & "＞答えは？" & vbCrLf & vbCrLf & "○ 正解「甲」" & vbCrLf & "× 名人の答え「乙」" & vbCrLf,
                     CallForm2("SARASHI", "質問です。" & vbCrLf & "答えは？" & vbCrLf, " 甲 ", "乙"))
    End Sub

    <Fact> Public Sub ATriggerWordIsAnsweredWithItsPostNumber()
        Dim Text As String = Nothing
        OnOwnThread(Sub()
                        ' Wrong answers keep the hit rate at 0, so the ordinary replies of 000001.mp3 come;
                        ' the lives they cost are given back.
                        AnswerQuestions(Function(Q) Q.Button5)
                        Play("Button2", Sub(F)
                                            PostUntil(F, Function()
                                                             lngLIFE = 6
                                                             Return F.RichTextBox1.Text.Contains("ｶﾞｯ")
                                                         End Function)
                                            Text = F.RichTextBox1.Text
                                        End Sub)
                    End Sub)
        Dim Number As String = System.Text.RegularExpressions.Regex.Match(Text, " (\d+)：[^\r]*\r\n　　　ぬるぽ\r").Groups(1).Value
        Assert.Matches(">>" & Number & "\r\n　　　ｶﾞｯ", Text)
    End Sub
End Class
