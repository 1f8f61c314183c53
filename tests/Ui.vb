' Drives the game's windows as a person would. Each test runs on a thread of its own, the game's
' UI thread; what it does while a modal window is open comes from timers on that thread.
Module Ui
    Private Fault As ExceptionDispatchInfo

    ' Runs Body on a new STA thread and rethrows what it, or a window's event, threw.
    Sub OnOwnThread(ByVal Body As Action)
        Fault = Nothing
        Dim T As New Threading.Thread(Sub()
                                          AddHandler Application.ThreadException, Sub(s, e) If Fault Is Nothing Then Fault = ExceptionDispatchInfo.Capture(e.Exception)
                                          Try
                                              Body()
                                          Catch ex As Exception
                                              If Fault Is Nothing Then Fault = ExceptionDispatchInfo.Capture(ex)
                                          End Try
                                      End Sub)
        T.SetApartmentState(Threading.ApartmentState.STA)
        T.Start()
        T.Join()
        If Fault IsNot Nothing Then Fault.Throw()
    End Sub

    ' Calls Act every 50 ms from this thread's message loop until it returns True.
    Sub Whenever(ByVal Act As Func(Of Boolean))
        Dim T As New Timer With {.Interval = 50}
        Dim Busy As Boolean
        AddHandler T.Tick, Sub()
                               If Busy Then Return
                               Busy = True
                               If Act() Then T.Stop()
                               Busy = False
                           End Sub
        T.Start()
    End Sub

    ' Pumps this thread's messages until Done, failing after a minute.
    Sub WaitFor(ByVal Done As Func(Of Boolean))
        Dim Limit As Date = Now.AddSeconds(60)
        Do Until Done()
            If Fault IsNot Nothing Then Fault.Throw()
            If Now > Limit Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ' The open window titled Title, or the open message box when Title is Nothing.
    Function Dialog(ByVal Title As String) As Form
        For Each F As Form In Application.OpenForms
            If F.Visible AndAlso If(Title Is Nothing, F.GetType().Name = "MessageBoxForm", F.Text = Title) Then Return F
        Next
        Return Nothing
    End Function

    ' The value the game saved under Section and Key in files/INF.CAB, read through its own API.
    Function Setting(ByVal Section As String, ByVal Key As String) As String
        Dim Buffer As String = Space(256)
        GetPrivateProfileString(Section, Key, "", Buffer, 256, ".\files\INF.CAB")
        Return Buffer.TrimEnd(" "c, Chr(0))
    End Function

    ' The control of Owner captioned Caption.
    Function Captioned(ByVal Owner As Control, ByVal Caption As String) As Control
        For Each C As Control In Owner.Controls
            If C.Text = Caption Then Return C
        Next
        Return Nothing
    End Function

    ' Each time a window titled Title opens, types the next of Inputs into its text box and clicks
    ' its OK button; the last input is given to every later window.
    Sub Answer(ByVal Title As String, ByVal ParamArray Inputs() As String)
        Dim I As Integer = 0
        Whenever(Function()
                     Dim F As Form = Dialog(Title)
                     If F IsNot Nothing Then
                         For Each C As Control In F.Controls
                             If TypeOf C Is TextBox Then C.Text = Inputs(Math.Min(I, Inputs.Length - 1))
                         Next
                         I += 1
                         CType(Captioned(F, "OK"), Button).PerformClick()
                     End If
                     Return False
                 End Function)
    End Sub

    ' Hands the window titled Title to Act once it opens.
    Sub WhenOpen(Of T As Form)(ByVal Title As String, ByVal Act As Action(Of T))
        Whenever(Function()
                     Dim F As Form = Dialog(Title)
                     If F IsNot Nothing Then Act(CType(F, T))
                     Return F IsNot Nothing
                 End Function)
    End Sub

    ' Clicks the button captioned Caption on each window titled Title that opens.
    Sub Click(ByVal Title As String, ByVal Caption As String)
        Whenever(Function()
                     Dim F As Form = Dialog(Title)
                     If F IsNot Nothing Then CType(Captioned(F, Caption), Button).PerformClick()
                     Return False
                 End Function)
    End Sub

    ' Opens the launcher, clicks the category button Category and runs Body in the thread window
    ' it opens; the end of Body closes that window and so ends the game, as the launcher does.
    Sub Play(ByVal Category As String, ByVal Body As Action(Of Form2), Optional ByVal Launcher As Form1 = Nothing)
        If Launcher Is Nothing Then
            Launcher = New Form1
            Launcher.Show()
        End If
        M_Form = New Form2
        Whenever(Function()
                     If Not M_Form.Visible Then Return False
                     Try
                         Body(M_Form)
                     Catch ex As Exception
                         If Fault Is Nothing Then Fault = ExceptionDispatchInfo.Capture(ex)
                     End Try
                     M_Form.Close()
                     Return True
                 End Function)
        CType(Launcher.Controls(Category), Button).PerformClick()
        If Fault IsNot Nothing Then Fault.Throw()
    End Sub

    ' Presses Key on Target, as the window's KeyDown event sees it.
    Sub Press(ByVal Target As Control, ByVal Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {New KeyEventArgs(Key)})
    End Sub

    ' Makes the thread window post once, as a tick of its Timer1 does.
    Sub Post(ByVal F As Form2)
        F.LabDM.Text = If(F.LabDM.Text = "ツヨシ", "羽柴健", "ツヨシ")
    End Sub

    ' Makes the thread window post until Done.
    Sub PostUntil(ByVal F As Form2, ByVal Done As Func(Of Boolean))
        WaitFor(Function()
                    If Done() Then Return True
                    Post(F)
                    Return False
                End Function)
    End Sub

    ' Answers each question as Choose picks, from Form3's buttons.
    Sub AnswerQuestions(ByVal Choose As Func(Of Form3, Button))
        Whenever(Function()
                     Dim Q As Form3 = TryCast(ACFM, Form3)
                     If Q IsNot Nothing AndAlso Q.Visible AndAlso BTSEI = 0 Then
                         Dim B As Button = Choose(Q)
                         If B IsNot Nothing Then B.PerformClick()
                     End If
                     Return False
                 End Function)
    End Sub

    ' The button of Q that shows the right answer.
    Function RightButton(ByVal Q As Form3) As Button
        Return CType(Captioned(Q, TAK(1)), Button)
    End Function
End Module

' Runs a shared Sub of the tests in an application domain of its own. No entry assembly is set
' there, so the game's Application.ProductVersion reads the game's version, as when the game runs,
' and not the test host's.
Public Class GameDomain
    Inherits MarshalByRefObject

    Public Function Failure(ByVal TestClass As String, ByVal Test As String) As String
        Try
            Type.GetType(TestClass).GetMethod(Test).Invoke(Nothing, Nothing)
            Return Nothing
        Catch ex As Reflection.TargetInvocationException
            Return ex.InnerException.ToString()
        End Try
    End Function

    Public Shared Sub Run(ByVal Test As Action)
        Dim Domain As AppDomain = AppDomain.CreateDomain("game", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Dim Runner As GameDomain = CType(Domain.CreateInstanceAndUnwrap(GetType(GameDomain).Assembly.FullName, GetType(GameDomain).FullName), GameDomain)
            Dim Failure As String = Runner.Failure(Test.Method.DeclaringType.AssemblyQualifiedName, Test.Method.Name)
            If Failure IsNot Nothing Then Throw New Xunit.Sdk.XunitException(Failure)
        Finally
            AppDomain.Unload(Domain)
        End Try
    End Sub
End Class
