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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PicTrue = New System.Windows.Forms.PictureBox()
        Me.PicFalse = New System.Windows.Forms.PictureBox()
        Me.PicGIKO = New System.Windows.Forms.PictureBox()
        Me.picHRT1 = New System.Windows.Forms.PictureBox()
        Me.picHRT2 = New System.Windows.Forms.PictureBox()
        Me.picHRT3 = New System.Windows.Forms.PictureBox()
        Me.picHRT4 = New System.Windows.Forms.PictureBox()
        Me.picHRT5 = New System.Windows.Forms.PictureBox()
        Me.picHRT6 = New System.Windows.Forms.PictureBox()
        Me.PicHfast = New System.Windows.Forms.PictureBox()
        Me.picLIFE = New System.Windows.Forms.PictureBox()
        Me.picSCORE = New System.Windows.Forms.PictureBox()
        Me.PicATO = New System.Windows.Forms.PictureBox()
        Me.picNUM1 = New System.Windows.Forms.PictureBox()
        Me.picNUM2 = New System.Windows.Forms.PictureBox()
        Me.LabGIKO = New System.Windows.Forms.Label()
        Me.LabGIKO2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SCOREBOX = New System.Windows.Forms.Label()
        Me.SCOREBOX2 = New System.Windows.Forms.Label()
        Me.LabDM = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem5, Me.MenuItem7})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem10, Me.MenuItem3, Me.MenuItem4})
        Me.MenuItem1.Text = "ファイル(&F)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "スレッドを保存(&S)..."
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "次スレを立てる(&N)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "終了(&X)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem6})
        Me.MenuItem5.Text = "表示(&V)"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 0
        Me.MenuItem6.Text = "不正解の確認(&M)"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem8, Me.MenuItem9})
        Me.MenuItem7.Text = "ヘルプ(&H)"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 0
        Me.MenuItem8.Text = "バージョン情報(&A)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "作者のページ(&W)"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(239, Byte), CType(239, Byte))
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.PictureBox1, Me.PictureBox2, Me.PictureBox3, Me.PicTrue, Me.PicFalse, Me.PicGIKO, Me.LabGIKO, Me.Label1, Me.PicHfast, Me.picHRT1, Me.picHRT2, Me.picHRT3, Me.picHRT4, Me.picHRT5, Me.picHRT6, Me.picLIFE, Me.SCOREBOX, Me.picSCORE, Me.Panel2, Me.LabDM, Me.RichTextBox1, Me.RichTextBox2})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 680)
        Me.Panel1.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(239, Byte), CType(239, Byte))
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(1000, 680)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = ""
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(239, Byte), CType(239, Byte))
        Me.RichTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(1000, 680)
        Me.RichTextBox2.TabIndex = 2
        Me.RichTextBox2.Text = ""
        Me.RichTextBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(300, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(400, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(300, 200)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(400, 100)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.DarkOrange
        Me.PictureBox3.Location = New System.Drawing.Point(300, 200)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(400, 100)
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PicTrue
        '
        Me.PicTrue.BackColor = System.Drawing.Color.LimeGreen
        Me.PicTrue.Location = New System.Drawing.Point(1000, 300)
        Me.PicTrue.Name = "PicTrue"
        Me.PicTrue.Size = New System.Drawing.Size(200, 60)
        Me.PicTrue.TabStop = False
        Me.PicTrue.Visible = False
        '
        'PicFalse
        '
        Me.PicFalse.BackColor = System.Drawing.Color.RoyalBlue
        Me.PicFalse.Location = New System.Drawing.Point(1000, 300)
        Me.PicFalse.Name = "PicFalse"
        Me.PicFalse.Size = New System.Drawing.Size(200, 60)
        Me.PicFalse.TabStop = False
        Me.PicFalse.Visible = False
        '
        'PicGIKO
        '
        Me.PicGIKO.BackColor = System.Drawing.Color.Khaki
        Me.PicGIKO.Location = New System.Drawing.Point(1200, 300)
        Me.PicGIKO.Name = "PicGIKO"
        Me.PicGIKO.Size = New System.Drawing.Size(60, 60)
        Me.PicGIKO.TabStop = False
        Me.PicGIKO.Visible = False
        '
        'picHRT1
        '
        Me.picHRT1.BackColor = System.Drawing.Color.Red
        Me.picHRT1.Location = New System.Drawing.Point(0, 0)
        Me.picHRT1.Name = "picHRT1"
        Me.picHRT1.Size = New System.Drawing.Size(32, 32)
        Me.picHRT1.TabStop = False
        '
        'picHRT2
        '
        Me.picHRT2.BackColor = System.Drawing.Color.Red
        Me.picHRT2.Location = New System.Drawing.Point(0, 0)
        Me.picHRT2.Name = "picHRT2"
        Me.picHRT2.Size = New System.Drawing.Size(32, 32)
        Me.picHRT2.TabStop = False
        '
        'picHRT3
        '
        Me.picHRT3.BackColor = System.Drawing.Color.Red
        Me.picHRT3.Location = New System.Drawing.Point(0, 0)
        Me.picHRT3.Name = "picHRT3"
        Me.picHRT3.Size = New System.Drawing.Size(32, 32)
        Me.picHRT3.TabStop = False
        '
        'picHRT4
        '
        Me.picHRT4.BackColor = System.Drawing.Color.Red
        Me.picHRT4.Location = New System.Drawing.Point(0, 0)
        Me.picHRT4.Name = "picHRT4"
        Me.picHRT4.Size = New System.Drawing.Size(32, 32)
        Me.picHRT4.TabStop = False
        '
        'picHRT5
        '
        Me.picHRT5.BackColor = System.Drawing.Color.Red
        Me.picHRT5.Location = New System.Drawing.Point(0, 0)
        Me.picHRT5.Name = "picHRT5"
        Me.picHRT5.Size = New System.Drawing.Size(32, 32)
        Me.picHRT5.TabStop = False
        '
        'picHRT6
        '
        Me.picHRT6.BackColor = System.Drawing.Color.Red
        Me.picHRT6.Location = New System.Drawing.Point(0, 0)
        Me.picHRT6.Name = "picHRT6"
        Me.picHRT6.Size = New System.Drawing.Size(32, 32)
        Me.picHRT6.TabStop = False
        '
        'PicHfast
        '
        Me.PicHfast.Location = New System.Drawing.Point(0, 0)
        Me.PicHfast.Name = "PicHfast"
        Me.PicHfast.Size = New System.Drawing.Size(32, 32)
        Me.PicHfast.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicHfast.TabStop = False
        Me.PicHfast.Visible = False
        '
        'picLIFE
        '
        Me.picLIFE.BackColor = System.Drawing.Color.Pink
        Me.picLIFE.Location = New System.Drawing.Point(0, 0)
        Me.picLIFE.Name = "picLIFE"
        Me.picLIFE.Size = New System.Drawing.Size(96, 24)
        Me.picLIFE.TabStop = False
        '
        'picSCORE
        '
        Me.picSCORE.BackColor = System.Drawing.Color.LightBlue
        Me.picSCORE.Location = New System.Drawing.Point(0, 0)
        Me.picSCORE.Name = "picSCORE"
        Me.picSCORE.Size = New System.Drawing.Size(96, 24)
        Me.picSCORE.TabStop = False
        '
        'LabGIKO
        '
        Me.LabGIKO.AutoSize = True
        Me.LabGIKO.BackColor = System.Drawing.Color.Transparent
        Me.LabGIKO.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabGIKO.ForeColor = System.Drawing.Color.Silver
        Me.LabGIKO.Location = New System.Drawing.Point(1260, 336)
        Me.LabGIKO.Name = "LabGIKO"
        Me.LabGIKO.Visible = False
        '
        'LabGIKO2
        '
        Me.LabGIKO2.AutoSize = True
        Me.LabGIKO2.BackColor = System.Drawing.Color.Transparent
        Me.LabGIKO2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabGIKO2.ForeColor = System.Drawing.Color.DarkGreen
        Me.LabGIKO2.Location = New System.Drawing.Point(0, 0)
        Me.LabGIKO2.Name = "LabGIKO2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(300, 380)
        Me.Label1.Name = "Label1"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        '
        'SCOREBOX
        '
        Me.SCOREBOX.AutoSize = True
        Me.SCOREBOX.BackColor = System.Drawing.Color.Transparent
        Me.SCOREBOX.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SCOREBOX.ForeColor = System.Drawing.Color.Silver
        Me.SCOREBOX.Location = New System.Drawing.Point(120, 48)
        Me.SCOREBOX.Name = "SCOREBOX"
        Me.SCOREBOX.Size = New System.Drawing.Size(42, 48)
        Me.SCOREBOX.TabIndex = 25
        Me.SCOREBOX.Text = "0"
        Me.SCOREBOX.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SCOREBOX2
        '
        Me.SCOREBOX2.AutoSize = True
        Me.SCOREBOX2.BackColor = System.Drawing.Color.Transparent
        Me.SCOREBOX2.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SCOREBOX2.ForeColor = System.Drawing.Color.Black
        Me.SCOREBOX2.Location = New System.Drawing.Point(24, 16)
        Me.SCOREBOX2.Name = "SCOREBOX2"
        Me.SCOREBOX2.Size = New System.Drawing.Size(42, 48)
        Me.SCOREBOX2.TabIndex = 27
        Me.SCOREBOX2.Text = "0"
        Me.SCOREBOX2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel2
        '
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.PicATO, Me.picNUM1, Me.picNUM2})
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(160, 64)
        Me.Panel2.TabIndex = 3
        Me.Panel2.Visible = False
        '
        'PicATO
        '
        Me.PicATO.BackColor = System.Drawing.Color.Gold
        Me.PicATO.Location = New System.Drawing.Point(0, 8)
        Me.PicATO.Name = "PicATO"
        Me.PicATO.Size = New System.Drawing.Size(64, 48)
        Me.PicATO.TabStop = False
        '
        'picNUM1
        '
        Me.picNUM1.Location = New System.Drawing.Point(64, 0)
        Me.picNUM1.Name = "picNUM1"
        Me.picNUM1.Size = New System.Drawing.Size(48, 64)
        Me.picNUM1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNUM1.TabStop = False
        '
        'picNUM2
        '
        Me.picNUM2.Location = New System.Drawing.Point(112, 0)
        Me.picNUM2.Name = "picNUM2"
        Me.picNUM2.Size = New System.Drawing.Size(48, 64)
        Me.picNUM2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNUM2.TabStop = False
        '
        'LabDM
        '
        Me.LabDM.Location = New System.Drawing.Point(0, 0)
        Me.LabDM.Name = "LabDM"
        Me.LabDM.Size = New System.Drawing.Size(48, 16)
        Me.LabDM.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1500
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1000, 680)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.MaximizedBounds = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        Me.Menu = Me.MainMenu1
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
