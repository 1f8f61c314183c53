' The end dialog, Form4, and the net ranking entry, Form5, as the end of a thread opens them.
Public Class EndTests
    <Fact> Public Sub PostThousandEndsTheThreadWithTheEndDialog()
        Dim Full As Boolean
        Dim Text As String = Nothing
        Dim Ended As String = Nothing
        OnOwnThread(Sub()
                        WhenOpen(Of Form4)("スレッド終了", Sub(Ending)
                                                             ' Full is true only when the end dialog shows
                                                             ' PictureBox2 and hides PictureBox1.
                                                             Full = Ending.PictureBox2.Visible And Not Ending.PictureBox1.Visible
                                                             Ending.Button2.PerformClick()
                                                         End Sub)
                        Play("Button2", Sub(F)
                                            ' Starting at 999 means only a few posts are needed to
                                            ' carry Res_No past 1000. The extra Post after the
                                            ' loop then runs with the thread already over.
                                            Res_No = 999
                                            PostUntil(F, Function() Res_No > 1000)
                                            Post(F)
                                            Text = F.RichTextBox1.Text
                                            ' Three menu states and the timer state are joined as
                                            ' text, so one Equal checks all four: the menus stay
                                            ' enabled and Timer1 is stopped.
                                            Ended = F.MenuItem1.Enabled & F.MenuItem5.Enabled & F.MenuItem7.Enabled & F.Timer1.Enabled
                                        End Sub)
                    End Sub)
        Assert.True(Full)
        Assert.Contains(" 1001：１００１", Text)
        Assert.Contains("このスレッドは１０００を超えました。", Text)
        Assert.Equal("TrueTrueTrueFalse", Ended)
    End Sub

    <Fact> Public Sub NetRankingSendsTheResultOnceAndCancelSendsNothing()
        GameDomain.Run(AddressOf NetRanking)
    End Sub

    Public Shared Sub NetRanking()
        Dim Restored As String = Nothing
        Dim Shown As String = Nothing
        Dim RankingLeft As Boolean
        ' The log is deleted first, so the final wait and read see only what this test's send
        ' leaves there.
        IO.File.Delete("browser.log")
        ' Seeds the saved KEN and SEX values, 13 and 0. For these values Restored must read 東京都秘密,
        ' and the run later saves 0 and 2 over them.
        WritePrivateProfileString("ENTRY", "KEN", "13", ".\files\INF.CAB")
        WritePrivateProfileString("ENTRY", "SEX", "0", ".\files\INF.CAB")
        OnOwnThread(Sub()
                        Click(Nothing, "Yes")
                        Whenever(Function()
                                     Dim Ranking As Form5 = CType(Dialog("ネットランキングに挑戦"), Form5)
                                     If Ranking Is Nothing Then Return False
                                     ' On the first sighting, the ranking dialog's restored and
                                     ' shown values are recorded and Button2 is pressed. On the
                                     ' next sighting, the fields are changed and Button1 sends.
                                     If Restored Is Nothing Then
                                         Restored = Ranking.cmbKEN.Text & Ranking.cmbSEX.Text
                                         Shown = Ranking.txtName.Text & Ranking.txtSCORE.Text
                                         Ranking.Button2.PerformClick()
                                         Return False
                                     End If
                                     Ranking.cmbKEN.SelectedIndex = 0
                                     Ranking.cmbSEX.SelectedIndex = 2
                                     Ranking.txtCOM.Text = "また来る"
                                     Ranking.Button1.PerformClick()
                                     Return True
                                 End Function)
                        ' Tries counts sightings of the end dialog. The first two press Button1,
                        ' which opens Form5 modally: once cancelled, once sent. The third reads
                        ' whether Button1 is still enabled, which Form4 clears only when F5_Back
                        ' is 1.
                        Dim Tries As Integer = 0
                        Whenever(Function()
                                     Dim Ending As Form4 = CType(Dialog("スレッド終了"), Form4)
                                     If Ending Is Nothing Then Return False
                                     Tries += 1
                                     If Tries <= 2 Then
                                         Ending.Button1.PerformClick()
                                         Return False
                                     End If
                                     RankingLeft = Ending.Button1.Enabled
                                     Ending.Button2.PerformClick()
                                     Return True
                                 End Function)
                        Play("Button12", Sub(F)
                                             ' The score is set here, so the ranking dialog shows
                                             ' 250 after the name and the same number goes into
                                             ' the sent URL.
                                             lngSCORE = 250
                                             Press(F, Keys.Escape)
                                         End Sub)
                        WaitFor(Function() IO.File.Exists("browser.log"))
                    End Sub)
        Assert.Equal("東京都秘密", Restored)
        Assert.Equal(KOTEHAN & " 250", Shown)
        Assert.False(RankingLeft)
        ' The expected URL carries the escaped name, the score, 99 (the value Button12_Click gives
        ' KUBUN), the choices made in the dialog, the escaped comment and the version.
        Assert.Equal("http://www.ranking.example/cgi-bin/jsbbs.cgi?" & Uri.EscapeDataString(KOTEHAN) & "&250&99&NO&男性&" & Uri.EscapeDataString("また来る") & "&1.0.0.0", IO.File.ReadAllText("browser.log").Trim())
        ' The choices made before the send, index 0 and index 2, are saved over the seeded 13 and
        ' 0.
        Assert.Equal("0", Setting("ENTRY", "KEN"))
        Assert.Equal("2", Setting("ENTRY", "SEX"))
    End Sub

    <Fact> Public Sub VersionMenuShowsTheBuiltVersion()
        GameDomain.Run(AddressOf VersionMenu)
    End Sub

    Public Shared Sub VersionMenu()
        Dim Version As String = Nothing
        OnOwnThread(Sub()
                        WhenOpen(Of Form6)("バージョン情報", Sub(About)
                                                              Version = About.Label3.Text
                                                              About.Close()
                                                          End Sub)
                        Play("Button2", Sub(F) F.MenuItem8.PerformClick())
                    End Sub)
        Assert.Equal("Version.1.0.0.0", Version)
    End Sub
End Class
