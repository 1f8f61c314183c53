<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents picNUM2 As System.Windows.Forms.PictureBox
    Friend WithEvents picNUM1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicATO As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents LabGIKO2 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents LabGIKO As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PicGIKO As System.Windows.Forms.PictureBox
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Private WithEvents PicFalse As System.Windows.Forms.PictureBox
    Public WithEvents LabDM As System.Windows.Forms.Label
    Private WithEvents PicTrue As System.Windows.Forms.PictureBox
    Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicHfast As System.Windows.Forms.PictureBox
    Private WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents picHRT1 As System.Windows.Forms.PictureBox
    Friend WithEvents SCOREBOX2 As System.Windows.Forms.Label
    Private WithEvents picHRT2 As System.Windows.Forms.PictureBox
    Private WithEvents picHRT3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents picHRT4 As System.Windows.Forms.PictureBox
    Private WithEvents picHRT5 As System.Windows.Forms.PictureBox
    Private WithEvents picHRT6 As System.Windows.Forms.PictureBox
    Friend WithEvents SCOREBOX As System.Windows.Forms.Label
    Private WithEvents picLIFE As System.Windows.Forms.PictureBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents picSCORE As System.Windows.Forms.PictureBox
End Class
