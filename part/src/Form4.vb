Option Strict Off
Option Explicit On
Public Class Form4
	Inherits System.Windows.Forms.Form

Private Sub Form4_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    F5_Back = 0
End Sub

' Form5 sets F5_Back to 1 when it sends the result, which is sent once.
Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
    Dim FM5 As New Form5
    FM5.ShowDialog()
    If F5_Back = 1 Then
        Button1.Enabled = False
    End If
End Sub

Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
    Me.Close()
End Sub
End Class
