' The thread's data files under files/: each category's thread asks that category's questions.
Public Class DataTests
    ''' <summary>
    ''' Each row pairs a launcher button with the data files its category's questions may come from.
    ''' Button12 lists all eleven files because it sets KUBUN to 99 with ALL_KUBUN. The assertion
    ''' passes if any one listed file holds the line.
    ''' </summary>
    <Theory>
    <InlineData("Button4", "000018")>
    <InlineData("Button3", "000015")>
    <InlineData("Button2", "000002")>
    <InlineData("Button6", "000013")>
    <InlineData("Button5", "000014")>
    <InlineData("Button7", "000017")>
    <InlineData("Button8", "000016")>
    <InlineData("Button1", "000019")>
    <InlineData("Button9", "000020")>
    <InlineData("Button10", "000021")>
    <InlineData("Button11", "000022")>
    <InlineData("Button12", "000018 000015 000002 000013 000014 000017 000016 000019 000020 000021 000022")>
    Public Sub EveryCategoryButtonOpensAThreadAskingItsQuestions(ByVal Category As String, ByVal Files As String)
        Dim Asked As String = Nothing
        OnOwnThread(Sub()
                        AnswerQuestions(Function(Q)
                                            Asked = QST
                                            Return RightButton(Q)
                                        End Function)
                        Play(Category, Sub(F) PostUntil(F, Function() Asked IsNot Nothing))
                    End Sub)
        ' Asked holds QST, the text Form3_Load puts on Label1. Only the part before the first
        ' carriage return is compared, because each line from ReadAllLines has no line break.
        Dim FirstLine As String = Asked.Split(vbCr)(0)
        Assert.Contains(Files.Split(" "c), Function(File) IO.File.ReadAllLines("files/" & File & ".mp3").Contains(FirstLine))
    End Sub
End Class
