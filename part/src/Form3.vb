Option Strict Off
Option Explicit On
Public Class Form3
	Inherits System.Windows.Forms.Form

Private Sub Form3_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim Sentaku() As System.Windows.Forms.Button = {Button1, Button2, Button3, Button4}
    Dim I, J As Integer
    Dim Tmp As System.Windows.Forms.Button

    ' A new question starts unanswered and with its own countdown.
    BTSEI = 0
    boTIMEUP = False
    UpTimer = 0
    MONDAI = QST
    strSeikai = TAK(1)

    ' Laid over the thread panel as Form2_LocationChanged lays it.
    Me.Width = RTW
    Me.Height = 400
    Me.Left = RTX + NL + 5
    Me.Top = RTY + SystemInformation.MenuHeight + NT + 5
    Me.TopMost = True

    Label1.Text = QST
    ' TAK(1) is the right answer; the four are dealt to the buttons in an order drawn with Rnd.
    For I = 3 To 1 Step -1
        J = Int(Rnd() * (I + 1))
        Tmp = Sentaku(I)
        Sentaku(I) = Sentaku(J)
        Sentaku(J) = Tmp
    Next I
    For I = 0 To 3
        Sentaku(I).Text = TAK(I + 1)
    Next I
End Sub

' Button5 reads 知らねえよ: giving up is a wrong answer.
Private Sub Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click
    BTSTR = eventSender.Text
    If BTSTR = TAK(1) Then
        BTSEI = 1
    Else
        BTSEI = 2
    End If
    Me.Close()
End Sub

' Closed with no answer (Form2 closes it when the countdown runs out): counts as giving up.
Private Sub Form3_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    If BTSEI = 0 Then
        BTSTR = "知らねえよ"
        BTSEI = 2
    End If
End Sub
End Class
