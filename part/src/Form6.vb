' Shows the application's product version in Label3 on load, after parsing it into a Version and
' turning it back into text.
Option Strict Off
Option Explicit On
Public Class Form6
	Inherits System.Windows.Forms.Form

Private Sub Form6_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	Dim NowVer As String 'バージョン情報用
    Dim ProductVer As System.Version = New System.Version(System.Windows.Forms.Application.ProductVersion)
	
	'バージョン情報の表示
    NowVer = ProductVer.ToString
    Label3.Text = "Version." & NowVer
End Sub
End Class
