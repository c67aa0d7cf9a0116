<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Versionaa
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Versionaa))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Labelアプリ名 = New System.Windows.Forms.Label
        Me.Labelバージョン = New System.Windows.Forms.Label
        Me.Label仕様２ = New System.Windows.Forms.Label
        Me.Label仕様１ = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button登録表示 = New System.Windows.Forms.Button
        Me.Button登録 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Text登録 = New System.Windows.Forms.TextBox
        Me.Buttonメール添付内容作成 = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button戻る = New System.Windows.Forms.Button
        Me.ButtonCopy = New System.Windows.Forms.Button
        Me.Button請求用 = New System.Windows.Forms.Button
        Me.Button購入用 = New System.Windows.Forms.Button
        Me.Button購入用Pro = New System.Windows.Forms.Button
        Me.Button請求用Pro = New System.Windows.Forms.Button
        Me.Button購入用Pro仕様UP = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(53, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(35, 35)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Labelアプリ名
        '
        Me.Labelアプリ名.BackColor = System.Drawing.Color.White
        Me.Labelアプリ名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelアプリ名.Location = New System.Drawing.Point(105, 9)
        Me.Labelアプリ名.Name = "Labelアプリ名"
        Me.Labelアプリ名.Size = New System.Drawing.Size(200, 18)
        Me.Labelアプリ名.TabIndex = 1
        Me.Labelアプリ名.Text = "a"
        Me.Labelアプリ名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labelバージョン
        '
        Me.Labelバージョン.BackColor = System.Drawing.Color.White
        Me.Labelバージョン.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelバージョン.Location = New System.Drawing.Point(105, 33)
        Me.Labelバージョン.Name = "Labelバージョン"
        Me.Labelバージョン.Size = New System.Drawing.Size(200, 18)
        Me.Labelバージョン.TabIndex = 3
        Me.Labelバージョン.Text = "a"
        Me.Labelバージョン.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label仕様２
        '
        Me.Label仕様２.BackColor = System.Drawing.Color.White
        Me.Label仕様２.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label仕様２.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label仕様２.Location = New System.Drawing.Point(105, 79)
        Me.Label仕様２.Name = "Label仕様２"
        Me.Label仕様２.Size = New System.Drawing.Size(200, 18)
        Me.Label仕様２.TabIndex = 9
        Me.Label仕様２.Text = "a"
        Me.Label仕様２.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label仕様１
        '
        Me.Label仕様１.AutoSize = True
        Me.Label仕様１.Location = New System.Drawing.Point(55, 82)
        Me.Label仕様１.Name = "Label仕様１"
        Me.Label仕様１.Size = New System.Drawing.Size(37, 12)
        Me.Label仕様１.TabIndex = 10
        Me.Label仕様１.Text = "仕　様"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(105, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 12)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Wall Layout Web サイト紹介ページ"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(105, 158)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(190, 12)
        Me.LinkLabel1.TabIndex = 21
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://wall-layout.example/"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Blue
        Me.TextBox1.Location = New System.Drawing.Point(107, 179)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(177, 12)
        Me.TextBox1.TabIndex = 22
        Me.TextBox1.Text = "info@wall-layout.example"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "URL："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(60, 179)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "メール："
        '
        'Button登録表示
        '
        Me.Button登録表示.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button登録表示.Location = New System.Drawing.Point(105, 239)
        Me.Button登録表示.Name = "Button登録表示"
        Me.Button登録表示.Size = New System.Drawing.Size(200, 25)
        Me.Button登録表示.TabIndex = 26
        Me.Button登録表示.Text = "登録表示"
        Me.Button登録表示.UseVisualStyleBackColor = False
        Me.Button登録表示.Visible = False
        '
        'Button登録
        '
        Me.Button登録.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button登録.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button登録.Location = New System.Drawing.Point(105, 314)
        Me.Button登録.Name = "Button登録"
        Me.Button登録.Size = New System.Drawing.Size(200, 25)
        Me.Button登録.TabIndex = 42
        Me.Button登録.Text = "新規会社登録"
        Me.Button登録.UseVisualStyleBackColor = False
        Me.Button登録.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 292)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 12)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "登録会社内容："
        Me.Label5.Visible = False
        '
        'Text登録
        '
        Me.Text登録.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text登録.Location = New System.Drawing.Point(105, 289)
        Me.Text登録.Name = "Text登録"
        Me.Text登録.Size = New System.Drawing.Size(198, 19)
        Me.Text登録.TabIndex = 40
        Me.Text登録.Visible = False
        Me.Text登録.WordWrap = False
        '
        'Buttonメール添付内容作成
        '
        Me.Buttonメール添付内容作成.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Buttonメール添付内容作成.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Buttonメール添付内容作成.Location = New System.Drawing.Point(369, 239)
        Me.Buttonメール添付内容作成.Name = "Buttonメール添付内容作成"
        Me.Buttonメール添付内容作成.Size = New System.Drawing.Size(200, 25)
        Me.Buttonメール添付内容作成.TabIndex = 50
        Me.Buttonメール添付内容作成.Text = "メール添付内容作成"
        Me.Buttonメール添付内容作成.UseVisualStyleBackColor = False
        Me.Buttonメール添付内容作成.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(318, 66)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(410, 148)
        Me.ListBox1.TabIndex = 51
        Me.ListBox1.Visible = False
        '
        'Button戻る
        '
        Me.Button戻る.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button戻る.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button戻る.Location = New System.Drawing.Point(565, 36)
        Me.Button戻る.Name = "Button戻る"
        Me.Button戻る.Size = New System.Drawing.Size(109, 25)
        Me.Button戻る.TabIndex = 53
        Me.Button戻る.Text = "戻る"
        Me.Button戻る.UseVisualStyleBackColor = False
        Me.Button戻る.Visible = False
        '
        'ButtonCopy
        '
        Me.ButtonCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonCopy.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCopy.Location = New System.Drawing.Point(359, 36)
        Me.ButtonCopy.Name = "ButtonCopy"
        Me.ButtonCopy.Size = New System.Drawing.Size(200, 25)
        Me.ButtonCopy.TabIndex = 52
        Me.ButtonCopy.Text = "クリップボードへコピー"
        Me.ButtonCopy.UseVisualStyleBackColor = False
        Me.ButtonCopy.Visible = False
        '
        'Button請求用
        '
        Me.Button請求用.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button請求用.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button請求用.Location = New System.Drawing.Point(565, 9)
        Me.Button請求用.Name = "Button請求用"
        Me.Button請求用.Size = New System.Drawing.Size(109, 25)
        Me.Button請求用.TabIndex = 54
        Me.Button請求用.Text = "請求用"
        Me.Button請求用.UseVisualStyleBackColor = False
        Me.Button請求用.Visible = False
        '
        'Button購入用
        '
        Me.Button購入用.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button購入用.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button購入用.Location = New System.Drawing.Point(359, 9)
        Me.Button購入用.Name = "Button購入用"
        Me.Button購入用.Size = New System.Drawing.Size(200, 25)
        Me.Button購入用.TabIndex = 55
        Me.Button購入用.Text = "購入用"
        Me.Button購入用.UseVisualStyleBackColor = False
        Me.Button購入用.Visible = False
        '
        'Button購入用Pro
        '
        Me.Button購入用Pro.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button購入用Pro.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button購入用Pro.Location = New System.Drawing.Point(369, 292)
        Me.Button購入用Pro.Name = "Button購入用Pro"
        Me.Button購入用Pro.Size = New System.Drawing.Size(200, 25)
        Me.Button購入用Pro.TabIndex = 56
        Me.Button購入用Pro.Text = "「Pro化」購入用"
        Me.Button購入用Pro.UseVisualStyleBackColor = False
        Me.Button購入用Pro.Visible = False
        '
        'Button請求用Pro
        '
        Me.Button請求用Pro.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button請求用Pro.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button請求用Pro.Location = New System.Drawing.Point(584, 292)
        Me.Button請求用Pro.Name = "Button請求用Pro"
        Me.Button請求用Pro.Size = New System.Drawing.Size(109, 25)
        Me.Button請求用Pro.TabIndex = 57
        Me.Button請求用Pro.Text = "「Pro化」請求用"
        Me.Button請求用Pro.UseVisualStyleBackColor = False
        Me.Button請求用Pro.Visible = False
        '
        'Button購入用Pro仕様UP
        '
        Me.Button購入用Pro仕様UP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button購入用Pro仕様UP.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button購入用Pro仕様UP.Location = New System.Drawing.Point(369, 323)
        Me.Button購入用Pro仕様UP.Name = "Button購入用Pro仕様UP"
        Me.Button購入用Pro仕様UP.Size = New System.Drawing.Size(315, 25)
        Me.Button購入用Pro仕様UP.TabIndex = 58
        Me.Button購入用Pro仕様UP.Text = "「Pro化」購入用【仕様 UP 済】(メール更新添付用)"
        Me.Button購入用Pro仕様UP.UseVisualStyleBackColor = False
        Me.Button購入用Pro仕様UP.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(415, 220)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(307, 12)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "※ バックアップサービス利用申込のお客様のみ【仕様 UP 済】みです。"
        Me.Label4.Visible = False
        '
        'Versionaa
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(739, 352)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button購入用Pro仕様UP)
        Me.Controls.Add(Me.Button請求用Pro)
        Me.Controls.Add(Me.Button購入用Pro)
        Me.Controls.Add(Me.Button購入用)
        Me.Controls.Add(Me.Button請求用)
        Me.Controls.Add(Me.Button戻る)
        Me.Controls.Add(Me.ButtonCopy)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Buttonメール添付内容作成)
        Me.Controls.Add(Me.Button登録)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Text登録)
        Me.Controls.Add(Me.Button登録表示)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label仕様１)
        Me.Controls.Add(Me.Label仕様２)
        Me.Controls.Add(Me.Labelバージョン)
        Me.Controls.Add(Me.Labelアプリ名)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Versionaa"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ｶﾍﾞ割付けバージョン内容"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Labelアプリ名 As System.Windows.Forms.Label
    Friend WithEvents Labelバージョン As System.Windows.Forms.Label
    Friend WithEvents Label仕様２ As System.Windows.Forms.Label
    Friend WithEvents Label仕様１ As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button登録表示 As System.Windows.Forms.Button
    Friend WithEvents Button登録 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Text登録 As System.Windows.Forms.TextBox
    Friend WithEvents Buttonメール添付内容作成 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button戻る As System.Windows.Forms.Button
    Friend WithEvents ButtonCopy As System.Windows.Forms.Button
    Friend WithEvents Button請求用 As System.Windows.Forms.Button
    Friend WithEvents Button購入用 As System.Windows.Forms.Button
    Friend WithEvents Button購入用Pro As System.Windows.Forms.Button
    Friend WithEvents Button請求用Pro As System.Windows.Forms.Button
    Friend WithEvents Button購入用Pro仕様UP As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
