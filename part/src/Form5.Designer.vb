Option Strict Off
Option Explicit On
Partial Class Form5
#Region "Windows フォーム デザイナで生成されたコード "

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

	'フォームはコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Windows フォーム デザイナで必要
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents txtCOM As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Button2 As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents cmbSEX As System.Windows.Forms.ComboBox
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents cmbKEN As System.Windows.Forms.ComboBox
	Friend WithEvents txtSCORE As System.Windows.Forms.TextBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtSCORE = New System.Windows.Forms.TextBox()
        Me.cmbKEN = New System.Windows.Forms.ComboBox()
        Me.cmbSEX = New System.Windows.Forms.ComboBox()
        Me.txtCOM = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "名前"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "得点"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "都道府県"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(232, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "性別"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "コメント"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(88, 8)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 19)
        Me.txtName.TabIndex = 5
        Me.txtName.Text = "TextBox1"
        '
        'txtSCORE
        '
        Me.txtSCORE.Location = New System.Drawing.Point(88, 32)
        Me.txtSCORE.Name = "txtSCORE"
        Me.txtSCORE.ReadOnly = True
        Me.txtSCORE.Size = New System.Drawing.Size(136, 19)
        Me.txtSCORE.TabIndex = 6
        Me.txtSCORE.Text = "TextBox2"
        '
        'cmbKEN
        '
        Me.cmbKEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKEN.Items.AddRange(New Object() {"秘密", "北海道", "青森県", "岩手県", "秋田県", "宮城県", "山形県", "福島県", "茨城県", "栃木県", "群馬県", "埼玉県", "千葉県", "東京都", "神奈川県", "山梨県", "長野県", "新潟県", "富山県", "石川県", "福井県", "静岡県", "愛知県", "岐阜県", "三重県", "滋賀県", "和歌山県", "京都府", "大阪府", "兵庫県", "奈良県", "鳥取県", "島根県", "岡山県", "広島県", "山口県", "香川県", "徳島県", "高知県", "愛媛県", "福岡県", "佐賀県", "長崎県", "大分県", "熊本県", "宮崎県", "鹿児島県", "沖縄県", "日本国外"})
        Me.cmbKEN.Location = New System.Drawing.Point(88, 56)
        Me.cmbKEN.MaxDropDownItems = 10
        Me.cmbKEN.Name = "cmbKEN"
        Me.cmbKEN.Size = New System.Drawing.Size(136, 20)
        Me.cmbKEN.TabIndex = 7
        '
        'cmbSEX
        '
        Me.cmbSEX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSEX.Items.AddRange(New Object() {"秘密", "女性", "男性"})
        Me.cmbSEX.Location = New System.Drawing.Point(280, 56)
        Me.cmbSEX.Name = "cmbSEX"
        Me.cmbSEX.Size = New System.Drawing.Size(72, 20)
        Me.cmbSEX.TabIndex = 8
        '
        'txtCOM
        '
        Me.txtCOM.Location = New System.Drawing.Point(88, 80)
        Me.txtCOM.MaxLength = 50
        Me.txtCOM.Name = "txtCOM"
        Me.txtCOM.Size = New System.Drawing.Size(240, 19)
        Me.txtCOM.TabIndex = 9
        Me.txtCOM.Text = "123456789012345678912345678901234567891234567890123456789"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(88, 168)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 32)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "送信(&S)"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(416, 64)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "内容を確認して［送信］をクリックして下さい。"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(232, 168)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(128, 32)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "ｷｬﾝｾﾙ(&X)"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(328, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "(50ﾊﾞｲﾄ以内)"
        '
        'Form5
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(440, 213)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Button2, Me.Button1, Me.Label6, Me.txtCOM, Me.cmbSEX, Me.cmbKEN, Me.txtSCORE, Me.txtName, Me.Label5, Me.Label4, Me.Label3, Me.Label2, Me.Label1})
        Me.Name = "Form5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ネットランキングに挑戦"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
