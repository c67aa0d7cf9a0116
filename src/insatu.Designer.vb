Partial Class insatu
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(insatu))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Check柱小径数式有 = New System.Windows.Forms.CheckBox
        Me.Check壁量係数計算 = New System.Windows.Forms.CheckBox
        Me.Check柱の小径 = New System.Windows.Forms.CheckBox
        Me.Check柱負担面積図 = New System.Windows.Forms.CheckBox
        Me.Check面積壁長ライン図 = New System.Windows.Forms.CheckBox
        Me.Check地震時壁量係数 = New System.Windows.Forms.CheckBox
        Me.Check準耐力壁等仕様 = New System.Windows.Forms.CheckBox
        Me.Check平面図金物 = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Check室名表示 = New System.Windows.Forms.CheckBox
        Me.CheckＮ値表示 = New System.Windows.Forms.CheckBox
        Me.Check壁倍率表示 = New System.Windows.Forms.CheckBox
        Me.Check金物数量 = New System.Windows.Forms.CheckBox
        Me.Check金物一覧表 = New System.Windows.Forms.CheckBox
        Me.Text軸組斜め軸 = New System.Windows.Forms.TextBox
        Me.Text軸組Ｙ方向Ｘ名 = New System.Windows.Forms.TextBox
        Me.Text軸組Ｘ方向Ｙ名 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Check14床面積 = New System.Windows.Forms.CheckBox
        Me.Check壁率比 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Check偏心率 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Radio原点右下 = New System.Windows.Forms.RadioButton
        Me.Radio原点左下 = New System.Windows.Forms.RadioButton
        Me.Radio原点右上 = New System.Windows.Forms.RadioButton
        Me.Radio原点左上 = New System.Windows.Forms.RadioButton
        Me.Radio原点ＤＦ = New System.Windows.Forms.RadioButton
        Me.Check壁直下率 = New System.Windows.Forms.CheckBox
        Me.Check隅角部 = New System.Windows.Forms.CheckBox
        Me.Check筋かい表示 = New System.Windows.Forms.CheckBox
        Me.Check特殊壁仕様一覧 = New System.Windows.Forms.CheckBox
        Me.Check耐力壁仕様一覧 = New System.Windows.Forms.CheckBox
        Me.Check床面積内訳 = New System.Windows.Forms.CheckBox
        Me.Check補足説明 = New System.Windows.Forms.CheckBox
        Me.CheckＮ値一覧 = New System.Windows.Forms.CheckBox
        Me.Check軸組斜め方向 = New System.Windows.Forms.CheckBox
        Me.Check軸組Ｙ方向 = New System.Windows.Forms.CheckBox
        Me.Check軸組Ｘ方向 = New System.Windows.Forms.CheckBox
        Me.Check壁量計算 = New System.Windows.Forms.CheckBox
        Me.Check立面図 = New System.Windows.Forms.CheckBox
        Me.Check平面図 = New System.Windows.Forms.CheckBox
        Me.Check設計概要 = New System.Windows.Forms.CheckBox
        Me.Check表紙 = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Radio柱負担一部 = New System.Windows.Forms.RadioButton
        Me.Radio柱負担全部 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Check性能表示印刷 = New System.Windows.Forms.CheckBox
        Me.Check性能平面図 = New System.Windows.Forms.CheckBox
        Me.Check性能概要 = New System.Windows.Forms.CheckBox
        Me.Check性能壁量計算 = New System.Windows.Forms.CheckBox
        Me.Check性能壁仕様 = New System.Windows.Forms.CheckBox
        Me.Check性能胴差通し柱 = New System.Windows.Forms.CheckBox
        Me.Check性能室名表示 = New System.Windows.Forms.CheckBox
        Me.Check性能階高表示 = New System.Windows.Forms.CheckBox
        Me.Check性能床倍率 = New System.Windows.Forms.CheckBox
        Me.Check性能火打構面 = New System.Windows.Forms.CheckBox
        Me.Check性能耐力壁線 = New System.Windows.Forms.CheckBox
        Me.Check性能水平構面仕様 = New System.Windows.Forms.CheckBox
        Me.Check性能床区画 = New System.Windows.Forms.CheckBox
        Me.Check性能水平構面 = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Checkズレ修正 = New System.Windows.Forms.CheckBox
        Me.Combo給紙 = New System.Windows.Forms.ComboBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Radio全頁印刷無 = New System.Windows.Forms.RadioButton
        Me.Radio全頁印刷有 = New System.Windows.Forms.RadioButton
        Me.Text印刷開始番号 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Text印刷部数 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label印刷方法 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Check建築士名印刷 = New System.Windows.Forms.CheckBox
        Me.Checkページ印刷 = New System.Windows.Forms.CheckBox
        Me.Check頁印刷中央下 = New System.Windows.Forms.CheckBox
        Me.Check平面図Ａ３ = New System.Windows.Forms.CheckBox
        Me.Check床倍率印刷 = New System.Windows.Forms.CheckBox
        Me.Check縮小印刷 = New System.Windows.Forms.CheckBox
        Me.Check目次印刷 = New System.Windows.Forms.CheckBox
        Me.Checkグリッド印刷 = New System.Windows.Forms.CheckBox
        Me.Checkカラー印刷 = New System.Windows.Forms.CheckBox
        Me.Check日付印刷 = New System.Windows.Forms.CheckBox
        Me.Check給紙方法 = New System.Windows.Forms.CheckBox
        Me.Comboプリンター = New System.Windows.Forms.ComboBox
        Me.Button印刷 = New System.Windows.Forms.Button
        Me.Buttonキャンセル = New System.Windows.Forms.Button
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.プリンター列挙List = New System.Windows.Forms.ListBox
        Me.給紙SUBList = New System.Windows.Forms.ListBox
        Me.用紙選択List = New System.Windows.Forms.ListBox
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.Buttonプレビュー = New System.Windows.Forms.Button
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument
        Me.Buttonプレビュー床 = New System.Windows.Forms.Button
        Me.ButtonプレビューＡ３ = New System.Windows.Forms.Button
        Me.ListBox4 = New System.Windows.Forms.ListBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Check直下率 = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument
        Me.ListBox5 = New System.Windows.Forms.ListBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Check柱小径数式有)
        Me.GroupBox1.Controls.Add(Me.Check壁量係数計算)
        Me.GroupBox1.Controls.Add(Me.Check柱の小径)
        Me.GroupBox1.Controls.Add(Me.Check柱負担面積図)
        Me.GroupBox1.Controls.Add(Me.Check面積壁長ライン図)
        Me.GroupBox1.Controls.Add(Me.Check地震時壁量係数)
        Me.GroupBox1.Controls.Add(Me.Check準耐力壁等仕様)
        Me.GroupBox1.Controls.Add(Me.Check平面図金物)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.Check金物一覧表)
        Me.GroupBox1.Controls.Add(Me.Text軸組斜め軸)
        Me.GroupBox1.Controls.Add(Me.Text軸組Ｙ方向Ｘ名)
        Me.GroupBox1.Controls.Add(Me.Text軸組Ｘ方向Ｙ名)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Check14床面積)
        Me.GroupBox1.Controls.Add(Me.Check壁率比)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Check偏心率)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.Check壁直下率)
        Me.GroupBox1.Controls.Add(Me.Check隅角部)
        Me.GroupBox1.Controls.Add(Me.Check筋かい表示)
        Me.GroupBox1.Controls.Add(Me.Check特殊壁仕様一覧)
        Me.GroupBox1.Controls.Add(Me.Check耐力壁仕様一覧)
        Me.GroupBox1.Controls.Add(Me.Check床面積内訳)
        Me.GroupBox1.Controls.Add(Me.Check補足説明)
        Me.GroupBox1.Controls.Add(Me.CheckＮ値一覧)
        Me.GroupBox1.Controls.Add(Me.Check軸組斜め方向)
        Me.GroupBox1.Controls.Add(Me.Check軸組Ｙ方向)
        Me.GroupBox1.Controls.Add(Me.Check軸組Ｘ方向)
        Me.GroupBox1.Controls.Add(Me.Check壁量計算)
        Me.GroupBox1.Controls.Add(Me.Check立面図)
        Me.GroupBox1.Controls.Add(Me.Check平面図)
        Me.GroupBox1.Controls.Add(Me.Check設計概要)
        Me.GroupBox1.Controls.Add(Me.Check表紙)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox1.Name = ma.ml.Ξ()
        Me.GroupBox1.Size = New System.Drawing.Size(273, 550)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Check柱小径数式有
        '
        Me.Check柱小径数式有.AutoSize = True
        Me.Check柱小径数式有.BackColor = System.Drawing.SystemColors.Control
        Me.Check柱小径数式有.Location = New System.Drawing.Point(222, 316)
        Me.Check柱小径数式有.Name = ma.ml.Ρχ()
        Me.Check柱小径数式有.Size = New System.Drawing.Size(48, 28)
        Me.Check柱小径数式有.TabIndex = 38
        Me.Check柱小径数式有.Text = ma.ml.Ρψ()
        Me.Check柱小径数式有.UseVisualStyleBackColor = False
        '
        'Check壁量係数計算
        '
        Me.Check壁量係数計算.BackColor = System.Drawing.Color.White
        Me.Check壁量係数計算.Location = New System.Drawing.Point(14, 311)
        Me.Check壁量係数計算.Name = ma.ml.Ρω()
        Me.Check壁量係数計算.Size = New System.Drawing.Size(204, 16)
        Me.Check壁量係数計算.TabIndex = 18
        Me.Check壁量係数計算.Tag = ma.ml.kfc()
        Me.Check壁量係数計算.Text = ma.ml.Ρϊ()
        Me.Check壁量係数計算.UseVisualStyleBackColor = False
        '
        'Check柱の小径
        '
        Me.Check柱の小径.BackColor = System.Drawing.Color.White
        Me.Check柱の小径.Location = New System.Drawing.Point(14, 333)
        Me.Check柱の小径.Name = ma.ml.Ρϋ()
        Me.Check柱の小径.Size = New System.Drawing.Size(204, 16)
        Me.Check柱の小径.TabIndex = 19
        Me.Check柱の小径.Tag = ma.ml.kfc()
        Me.Check柱の小径.Text = ma.ml.Ρό()
        Me.Check柱の小径.UseVisualStyleBackColor = False
        '
        'Check柱負担面積図
        '
        Me.Check柱負担面積図.AutoSize = True
        Me.Check柱負担面積図.BackColor = System.Drawing.SystemColors.Control
        Me.Check柱負担面積図.Font = New System.Drawing.Font(ma.ml.lkp(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check柱負担面積図.Location = New System.Drawing.Point(167, 141)
        Me.Check柱負担面積図.Name = ma.ml.Ρύ()
        Me.Check柱負担面積図.Size = New System.Drawing.Size(96, 16)
        Me.Check柱負担面積図.TabIndex = 35
        Me.Check柱負担面積図.Tag = ma.ml.kfb()
        Me.Check柱負担面積図.Text = ma.ml.ΜЄ()
        Me.Check柱負担面積図.UseVisualStyleBackColor = False
        '
        'Check面積壁長ライン図
        '
        Me.Check面積壁長ライン図.BackColor = System.Drawing.SystemColors.Control
        Me.Check面積壁長ライン図.Font = New System.Drawing.Font(ma.ml.lkp(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check面積壁長ライン図.Location = New System.Drawing.Point(30, 160)
        Me.Check面積壁長ライン図.Name = ma.ml.Ρώ()
        Me.Check面積壁長ライン図.Size = New System.Drawing.Size(136, 16)
        Me.Check面積壁長ライン図.TabIndex = 34
        Me.Check面積壁長ライン図.Text = ma.ml.ΜЃ()
        Me.Check面積壁長ライン図.UseVisualStyleBackColor = False
        '
        'Check地震時壁量係数
        '
        Me.Check地震時壁量係数.BackColor = System.Drawing.SystemColors.Control
        Me.Check地震時壁量係数.Location = New System.Drawing.Point(148, 78)
        Me.Check地震時壁量係数.Name = ma.ml.ΡЁ()
        Me.Check地震時壁量係数.Size = New System.Drawing.Size(120, 16)
        Me.Check地震時壁量係数.TabIndex = 33
        Me.Check地震時壁量係数.Text = ma.ml.Ρο()
        Me.Check地震時壁量係数.UseVisualStyleBackColor = False
        '
        'Check準耐力壁等仕様
        '
        Me.Check準耐力壁等仕様.BackColor = System.Drawing.SystemColors.Control
        Me.Check準耐力壁等仕様.Location = New System.Drawing.Point(30, 78)
        Me.Check準耐力壁等仕様.Name = ma.ml.ΡЂ()
        Me.Check準耐力壁等仕様.Size = New System.Drawing.Size(108, 16)
        Me.Check準耐力壁等仕様.TabIndex = 32
        Me.Check準耐力壁等仕様.Text = ma.ml.ΡЃ()
        Me.Check準耐力壁等仕様.UseVisualStyleBackColor = False
        '
        'Check平面図金物
        '
        Me.Check平面図金物.BackColor = System.Drawing.SystemColors.Control
        Me.Check平面図金物.Location = New System.Drawing.Point(30, 459)
        Me.Check平面図金物.Name = ma.ml.ΡЄ()
        Me.Check平面図金物.Size = New System.Drawing.Size(110, 16)
        Me.Check平面図金物.TabIndex = 30
        Me.Check平面図金物.Tag = ma.ml.kfb()
        Me.Check平面図金物.Text = ma.ml.ΡЅ()
        Me.Check平面図金物.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.Check室名表示)
        Me.GroupBox5.Controls.Add(Me.CheckＮ値表示)
        Me.GroupBox5.Controls.Add(Me.Check壁倍率表示)
        Me.GroupBox5.Controls.Add(Me.Check金物数量)
        Me.GroupBox5.Location = New System.Drawing.Point(56, 472)
        Me.GroupBox5.Name = ma.ml.ί()
        Me.GroupBox5.Size = New System.Drawing.Size(203, 46)
        Me.GroupBox5.TabIndex = 31
        Me.GroupBox5.TabStop = False
        '
        'Check室名表示
        '
        Me.Check室名表示.BackColor = System.Drawing.SystemColors.Control
        Me.Check室名表示.Location = New System.Drawing.Point(122, 10)
        Me.Check室名表示.Name = ma.ml.ΡІ()
        Me.Check室名表示.Size = New System.Drawing.Size(73, 16)
        Me.Check室名表示.TabIndex = 33
        Me.Check室名表示.Tag = ma.ml.Λ()
        Me.Check室名表示.Text = ma.ml.ΡЇ()
        Me.Check室名表示.UseVisualStyleBackColor = False
        '
        'CheckＮ値表示
        '
        Me.CheckＮ値表示.BackColor = System.Drawing.SystemColors.Control
        Me.CheckＮ値表示.Location = New System.Drawing.Point(122, 27)
        Me.CheckＮ値表示.Name = ma.ml.ΡЈ()
        Me.CheckＮ値表示.Size = New System.Drawing.Size(73, 16)
        Me.CheckＮ値表示.TabIndex = 32
        Me.CheckＮ値表示.Tag = ma.ml.Λ()
        Me.CheckＮ値表示.Text = ma.ml.ΡЉ()
        Me.CheckＮ値表示.UseVisualStyleBackColor = False
        '
        'Check壁倍率表示
        '
        Me.Check壁倍率表示.BackColor = System.Drawing.SystemColors.Control
        Me.Check壁倍率表示.Location = New System.Drawing.Point(6, 27)
        Me.Check壁倍率表示.Name = ma.ml.ΡЊ()
        Me.Check壁倍率表示.Size = New System.Drawing.Size(110, 16)
        Me.Check壁倍率表示.TabIndex = 31
        Me.Check壁倍率表示.Tag = ma.ml.Γ()
        Me.Check壁倍率表示.Text = ma.ml.ΡЋ()
        Me.Check壁倍率表示.UseVisualStyleBackColor = False
        '
        'Check金物数量
        '
        Me.Check金物数量.BackColor = System.Drawing.SystemColors.Control
        Me.Check金物数量.Location = New System.Drawing.Point(6, 10)
        Me.Check金物数量.Name = ma.ml.ΡЌ()
        Me.Check金物数量.Size = New System.Drawing.Size(110, 16)
        Me.Check金物数量.TabIndex = 30
        Me.Check金物数量.Tag = ma.ml.Ι()
        Me.Check金物数量.Text = ma.ml.ΡЎ()
        Me.Check金物数量.UseVisualStyleBackColor = False
        '
        'Check金物一覧表
        '
        Me.Check金物一覧表.BackColor = System.Drawing.SystemColors.Control
        Me.Check金物一覧表.Location = New System.Drawing.Point(30, 440)
        Me.Check金物一覧表.Name = ma.ml.ΡЏ()
        Me.Check金物一覧表.Size = New System.Drawing.Size(110, 16)
        Me.Check金物一覧表.TabIndex = 29
        Me.Check金物一覧表.Tag = ma.ml.Α()
        Me.Check金物一覧表.Text = ma.ml.ΡА()
        Me.Check金物一覧表.UseVisualStyleBackColor = False
        '
        'Text軸組斜め軸
        '
        Me.Text軸組斜め軸.Location = New System.Drawing.Point(233, 397)
        Me.Text軸組斜め軸.Name = ma.ml.ΡБ()
        Me.Text軸組斜め軸.Size = New System.Drawing.Size(20, 19)
        Me.Text軸組斜め軸.TabIndex = 26
        '
        'Text軸組Ｙ方向Ｘ名
        '
        Me.Text軸組Ｙ方向Ｘ名.Location = New System.Drawing.Point(233, 375)
        Me.Text軸組Ｙ方向Ｘ名.Name = ma.ml.ΡВ()
        Me.Text軸組Ｙ方向Ｘ名.Size = New System.Drawing.Size(20, 19)
        Me.Text軸組Ｙ方向Ｘ名.TabIndex = 25
        '
        'Text軸組Ｘ方向Ｙ名
        '
        Me.Text軸組Ｘ方向Ｙ名.Location = New System.Drawing.Point(233, 353)
        Me.Text軸組Ｘ方向Ｙ名.Name = ma.ml.ΡГ()
        Me.Text軸組Ｘ方向Ｙ名.Size = New System.Drawing.Size(20, 19)
        Me.Text軸組Ｘ方向Ｙ名.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(218, 400)
        Me.Label6.Name = ma.ml.Ύ()
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = ma.ml.mzo()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(218, 378)
        Me.Label5.Name = ma.ml.Ώ()
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = ma.ml.luw()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(252, 400)
        Me.Label4.Name = ma.ml.ρ()
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = ma.ml.ς()
        '
        'Check14床面積
        '
        Me.Check14床面積.BackColor = System.Drawing.SystemColors.Control
        Me.Check14床面積.Font = New System.Drawing.Font(ma.ml.lkp(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check14床面積.Location = New System.Drawing.Point(30, 122)
        Me.Check14床面積.Name = ma.ml.ΡД()
        Me.Check14床面積.Size = New System.Drawing.Size(136, 16)
        Me.Check14床面積.TabIndex = 13
        Me.Check14床面積.Text = ma.ml.ΡЕ()
        Me.Check14床面積.UseVisualStyleBackColor = False
        '
        'Check壁率比
        '
        Me.Check壁率比.BackColor = System.Drawing.SystemColors.Control
        Me.Check壁率比.Location = New System.Drawing.Point(30, 289)
        Me.Check壁率比.Name = ma.ml.ΡЖ()
        Me.Check壁率比.Size = New System.Drawing.Size(189, 16)
        Me.Check壁率比.TabIndex = 19
        Me.Check壁率比.Tag = ma.ml.kfb()
        Me.Check壁率比.Text = ma.ml.ΡЗ()
        Me.Check壁率比.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(252, 378)
        Me.Label3.Name = ma.ml.υ()
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = ma.ml.ς()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(252, 356)
        Me.Label2.Name = ma.ml.Η()
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = ma.ml.ς()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(218, 356)
        Me.Label1.Name = ma.ml.Ζ()
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = ma.ml.lvb()
        '
        'Check偏心率
        '
        Me.Check偏心率.BackColor = System.Drawing.SystemColors.Control
        Me.Check偏心率.Location = New System.Drawing.Point(30, 270)
        Me.Check偏心率.Name = ma.ml.ΡИ()
        Me.Check偏心率.Size = New System.Drawing.Size(189, 16)
        Me.Check偏心率.TabIndex = 18
        Me.Check偏心率.Tag = ma.ml.Γ()
        Me.Check偏心率.Text = ma.ml.ΡЙ()
        Me.Check偏心率.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Radio原点右下)
        Me.GroupBox4.Controls.Add(Me.Radio原点左下)
        Me.GroupBox4.Controls.Add(Me.Radio原点右上)
        Me.GroupBox4.Controls.Add(Me.Radio原点左上)
        Me.GroupBox4.Controls.Add(Me.Radio原点ＤＦ)
        Me.GroupBox4.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(30, 176)
        Me.GroupBox4.Name = ma.ml.ªί()
        Me.GroupBox4.Size = New System.Drawing.Size(129, 46)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = ma.ml.lgw()
        '
        'Radio原点右下
        '
        Me.Radio原点右下.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio原点右下.BackColor = System.Drawing.SystemColors.Control
        Me.Radio原点右下.Font = New System.Drawing.Font(ma.ml.Ό(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio原点右下.Location = New System.Drawing.Point(88, 26)
        Me.Radio原点右下.Name = ma.ml.qpy()
        Me.Radio原点右下.Size = New System.Drawing.Size(39, 18)
        Me.Radio原点右下.TabIndex = 12
        Me.Radio原点右下.TabStop = True
        Me.Radio原点右下.Tag = ma.ml.Ι()
        Me.Radio原点右下.Text = ma.ml.µΉ()
        Me.Radio原点右下.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio原点右下.UseVisualStyleBackColor = False
        '
        'Radio原点左下
        '
        Me.Radio原点左下.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio原点左下.BackColor = System.Drawing.SystemColors.Control
        Me.Radio原点左下.Font = New System.Drawing.Font(ma.ml.Ό(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio原点左下.Location = New System.Drawing.Point(47, 26)
        Me.Radio原点左下.Name = ma.ml.qqa()
        Me.Radio原点左下.Size = New System.Drawing.Size(39, 18)
        Me.Radio原点左下.TabIndex = 11
        Me.Radio原点左下.TabStop = True
        Me.Radio原点左下.Tag = ma.ml.Γ()
        Me.Radio原点左下.Text = ma.ml.ozs()
        Me.Radio原点左下.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio原点左下.UseVisualStyleBackColor = False
        '
        'Radio原点右上
        '
        Me.Radio原点右上.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio原点右上.BackColor = System.Drawing.SystemColors.Control
        Me.Radio原点右上.Font = New System.Drawing.Font(ma.ml.Ό(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio原点右上.Location = New System.Drawing.Point(88, 8)
        Me.Radio原点右上.Name = ma.ml.qqc()
        Me.Radio原点右上.Size = New System.Drawing.Size(39, 18)
        Me.Radio原点右上.TabIndex = 10
        Me.Radio原点右上.TabStop = True
        Me.Radio原点右上.Tag = ma.ml.Λ()
        Me.Radio原点右上.Text = ma.ml.µΈ()
        Me.Radio原点右上.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio原点右上.UseVisualStyleBackColor = False
        '
        'Radio原点左上
        '
        Me.Radio原点左上.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio原点左上.BackColor = System.Drawing.SystemColors.Control
        Me.Radio原点左上.Font = New System.Drawing.Font(ma.ml.Ό(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio原点左上.Location = New System.Drawing.Point(47, 8)
        Me.Radio原点左上.Name = ma.ml.qqe()
        Me.Radio原点左上.Size = New System.Drawing.Size(39, 18)
        Me.Radio原点左上.TabIndex = 9
        Me.Radio原点左上.TabStop = True
        Me.Radio原点左上.Tag = ma.ml.Α()
        Me.Radio原点左上.Text = ma.ml.ozt()
        Me.Radio原点左上.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio原点左上.UseVisualStyleBackColor = False
        '
        'Radio原点ＤＦ
        '
        Me.Radio原点ＤＦ.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio原点ＤＦ.BackColor = System.Drawing.SystemColors.Control
        Me.Radio原点ＤＦ.Font = New System.Drawing.Font(ma.ml.Ό(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio原点ＤＦ.Location = New System.Drawing.Point(6, 18)
        Me.Radio原点ＤＦ.Name = ma.ml.ΡК()
        Me.Radio原点ＤＦ.Size = New System.Drawing.Size(39, 18)
        Me.Radio原点ＤＦ.TabIndex = 8
        Me.Radio原点ＤＦ.TabStop = True
        Me.Radio原点ＤＦ.Tag = ma.ml.kfb()
        Me.Radio原点ＤＦ.Text = ma.ml.ΡЛ()
        Me.Radio原点ＤＦ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio原点ＤＦ.UseVisualStyleBackColor = False
        '
        'Check壁直下率
        '
        Me.Check壁直下率.BackColor = System.Drawing.SystemColors.Control
        Me.Check壁直下率.Location = New System.Drawing.Point(167, 205)
        Me.Check壁直下率.Name = ma.ml.ΡМ()
        Me.Check壁直下率.Size = New System.Drawing.Size(72, 16)
        Me.Check壁直下率.TabIndex = 16
        Me.Check壁直下率.Tag = ma.ml.Α()
        Me.Check壁直下率.Text = ma.ml.ΡН()
        Me.Check壁直下率.UseVisualStyleBackColor = False
        '
        'Check隅角部
        '
        Me.Check隅角部.BackColor = System.Drawing.SystemColors.Control
        Me.Check隅角部.Location = New System.Drawing.Point(167, 186)
        Me.Check隅角部.Name = ma.ml.ΡО()
        Me.Check隅角部.Size = New System.Drawing.Size(63, 16)
        Me.Check隅角部.TabIndex = 15
        Me.Check隅角部.Tag = ma.ml.Γ()
        Me.Check隅角部.Text = ma.ml.ΡП()
        Me.Check隅角部.UseVisualStyleBackColor = False
        '
        'Check筋かい表示
        '
        Me.Check筋かい表示.BackColor = System.Drawing.SystemColors.Control
        Me.Check筋かい表示.Font = New System.Drawing.Font(ma.ml.lkp(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check筋かい表示.Location = New System.Drawing.Point(30, 141)
        Me.Check筋かい表示.Name = ma.ml.ΡР()
        Me.Check筋かい表示.Size = New System.Drawing.Size(92, 16)
        Me.Check筋かい表示.TabIndex = 14
        Me.Check筋かい表示.Tag = ma.ml.kfb()
        Me.Check筋かい表示.Text = ma.ml.ΡС()
        Me.Check筋かい表示.UseVisualStyleBackColor = False
        '
        'Check特殊壁仕様一覧
        '
        Me.Check特殊壁仕様一覧.BackColor = System.Drawing.SystemColors.Control
        Me.Check特殊壁仕様一覧.Location = New System.Drawing.Point(148, 59)
        Me.Check特殊壁仕様一覧.Name = ma.ml.ΡТ()
        Me.Check特殊壁仕様一覧.Size = New System.Drawing.Size(108, 16)
        Me.Check特殊壁仕様一覧.TabIndex = 12
        Me.Check特殊壁仕様一覧.Text = ma.ml.oij()
        Me.Check特殊壁仕様一覧.UseVisualStyleBackColor = False
        '
        'Check耐力壁仕様一覧
        '
        Me.Check耐力壁仕様一覧.BackColor = System.Drawing.SystemColors.Control
        Me.Check耐力壁仕様一覧.Location = New System.Drawing.Point(30, 59)
        Me.Check耐力壁仕様一覧.Name = ma.ml.ΡУ()
        Me.Check耐力壁仕様一覧.Size = New System.Drawing.Size(108, 16)
        Me.Check耐力壁仕様一覧.TabIndex = 11
        Me.Check耐力壁仕様一覧.Text = ma.ml.mbt()
        Me.Check耐力壁仕様一覧.UseVisualStyleBackColor = False
        '
        'Check床面積内訳
        '
        Me.Check床面積内訳.BackColor = System.Drawing.SystemColors.Control
        Me.Check床面積内訳.Enabled = False
        Me.Check床面積内訳.ForeColor = System.Drawing.Color.Red
        Me.Check床面積内訳.Location = New System.Drawing.Point(174, 18)
        Me.Check床面積内訳.Name = ma.ml.ΡФ()
        Me.Check床面積内訳.Size = New System.Drawing.Size(85, 16)
        Me.Check床面積内訳.TabIndex = 10
        Me.Check床面積内訳.Text = ma.ml.pgk()
        Me.Check床面積内訳.UseVisualStyleBackColor = False
        Me.Check床面積内訳.Visible = False
        '
        'Check補足説明
        '
        Me.Check補足説明.BackColor = System.Drawing.Color.White
        Me.Check補足説明.Location = New System.Drawing.Point(14, 525)
        Me.Check補足説明.Name = ma.ml.ΡЧ()
        Me.Check補足説明.Size = New System.Drawing.Size(245, 16)
        Me.Check補足説明.TabIndex = 9
        Me.Check補足説明.Text = ma.ml.ΡЦ()
        Me.Check補足説明.UseVisualStyleBackColor = False
        '
        'CheckＮ値一覧
        '
        Me.CheckＮ値一覧.BackColor = System.Drawing.Color.White
        Me.CheckＮ値一覧.Location = New System.Drawing.Point(14, 421)
        Me.CheckＮ値一覧.Name = ma.ml.ttt()
        Me.CheckＮ値一覧.Size = New System.Drawing.Size(245, 16)
        Me.CheckＮ値一覧.TabIndex = 8
        Me.CheckＮ値一覧.Text = ma.ml.ΡШ()
        Me.CheckＮ値一覧.UseVisualStyleBackColor = False
        '
        'Check軸組斜め方向
        '
        Me.Check軸組斜め方向.BackColor = System.Drawing.Color.White
        Me.Check軸組斜め方向.Location = New System.Drawing.Point(14, 399)
        Me.Check軸組斜め方向.Name = ma.ml.ΡЩ()
        Me.Check軸組斜め方向.Size = New System.Drawing.Size(204, 16)
        Me.Check軸組斜め方向.TabIndex = 7
        Me.Check軸組斜め方向.Text = ma.ml.ΡЪ()
        Me.Check軸組斜め方向.UseVisualStyleBackColor = False
        '
        'Check軸組Ｙ方向
        '
        Me.Check軸組Ｙ方向.BackColor = System.Drawing.Color.White
        Me.Check軸組Ｙ方向.Location = New System.Drawing.Point(14, 377)
        Me.Check軸組Ｙ方向.Name = ma.ml.ΡЫ()
        Me.Check軸組Ｙ方向.Size = New System.Drawing.Size(204, 16)
        Me.Check軸組Ｙ方向.TabIndex = 6
        Me.Check軸組Ｙ方向.Text = ma.ml.ΡЬ()
        Me.Check軸組Ｙ方向.UseVisualStyleBackColor = False
        '
        'Check軸組Ｘ方向
        '
        Me.Check軸組Ｘ方向.BackColor = System.Drawing.Color.White
        Me.Check軸組Ｘ方向.Location = New System.Drawing.Point(14, 355)
        Me.Check軸組Ｘ方向.Name = ma.ml.ΡЭ()
        Me.Check軸組Ｘ方向.Size = New System.Drawing.Size(204, 16)
        Me.Check軸組Ｘ方向.TabIndex = 5
        Me.Check軸組Ｘ方向.Text = ma.ml.ΡЮ()
        Me.Check軸組Ｘ方向.UseVisualStyleBackColor = False
        '
        'Check壁量計算
        '
        Me.Check壁量計算.BackColor = System.Drawing.Color.White
        Me.Check壁量計算.Location = New System.Drawing.Point(14, 251)
        Me.Check壁量計算.Name = ma.ml.ΡЯ()
        Me.Check壁量計算.Size = New System.Drawing.Size(245, 16)
        Me.Check壁量計算.TabIndex = 4
        Me.Check壁量計算.Text = ma.ml.ΜΊ()
        Me.Check壁量計算.UseVisualStyleBackColor = False
        '
        'Check立面図
        '
        Me.Check立面図.BackColor = System.Drawing.Color.White
        Me.Check立面図.Location = New System.Drawing.Point(14, 229)
        Me.Check立面図.Name = ma.ml.Ρа()
        Me.Check立面図.Size = New System.Drawing.Size(245, 16)
        Me.Check立面図.TabIndex = 3
        Me.Check立面図.Text = ma.ml.Ρб()
        Me.Check立面図.UseVisualStyleBackColor = False
        '
        'Check平面図
        '
        Me.Check平面図.BackColor = System.Drawing.Color.White
        Me.Check平面図.Location = New System.Drawing.Point(14, 100)
        Me.Check平面図.Name = ma.ml.Ρв()
        Me.Check平面図.Size = New System.Drawing.Size(245, 16)
        Me.Check平面図.TabIndex = 2
        Me.Check平面図.Text = ma.ml.Μώ()
        Me.Check平面図.UseVisualStyleBackColor = False
        '
        'Check設計概要
        '
        Me.Check設計概要.BackColor = System.Drawing.Color.White
        Me.Check設計概要.Location = New System.Drawing.Point(14, 37)
        Me.Check設計概要.Name = ma.ml.Ρг()
        Me.Check設計概要.Size = New System.Drawing.Size(245, 16)
        Me.Check設計概要.TabIndex = 1
        Me.Check設計概要.Text = ma.ml.Ρд()
        Me.Check設計概要.UseVisualStyleBackColor = False
        '
        'Check表紙
        '
        Me.Check表紙.BackColor = System.Drawing.Color.White
        Me.Check表紙.Location = New System.Drawing.Point(14, 15)
        Me.Check表紙.Name = ma.ml.Ρе()
        Me.Check表紙.Size = New System.Drawing.Size(245, 16)
        Me.Check表紙.TabIndex = 0
        Me.Check表紙.Text = ma.ml.skc()
        Me.Check表紙.UseVisualStyleBackColor = False
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.Radio柱負担一部)
        Me.GroupBox8.Controls.Add(Me.Radio柱負担全部)
        Me.GroupBox8.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(167, 153)
        Me.GroupBox8.Name = ma.ml.ªΧ()
        Me.GroupBox8.Size = New System.Drawing.Size(89, 28)
        Me.GroupBox8.TabIndex = 36
        Me.GroupBox8.TabStop = False
        '
        'Radio柱負担一部
        '
        Me.Radio柱負担一部.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio柱負担一部.BackColor = System.Drawing.SystemColors.Control
        Me.Radio柱負担一部.Font = New System.Drawing.Font(ma.ml.Ό(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio柱負担一部.Location = New System.Drawing.Point(45, 8)
        Me.Radio柱負担一部.Name = ma.ml.Ρж()
        Me.Radio柱負担一部.Size = New System.Drawing.Size(39, 18)
        Me.Radio柱負担一部.TabIndex = 9
        Me.Radio柱負担一部.TabStop = True
        Me.Radio柱負担一部.Tag = ma.ml.Α()
        Me.Radio柱負担一部.Text = ma.ml.Ρз()
        Me.Radio柱負担一部.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Radio柱負担一部, ma.ml.Ρи())
        Me.Radio柱負担一部.UseVisualStyleBackColor = False
        '
        'Radio柱負担全部
        '
        Me.Radio柱負担全部.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio柱負担全部.BackColor = System.Drawing.SystemColors.Control
        Me.Radio柱負担全部.Font = New System.Drawing.Font(ma.ml.Ό(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Radio柱負担全部.Location = New System.Drawing.Point(5, 8)
        Me.Radio柱負担全部.Name = ma.ml.Ρй()
        Me.Radio柱負担全部.Size = New System.Drawing.Size(39, 18)
        Me.Radio柱負担全部.TabIndex = 8
        Me.Radio柱負担全部.TabStop = True
        Me.Radio柱負担全部.Tag = ma.ml.kfb()
        Me.Radio柱負担全部.Text = ma.ml.Ρк()
        Me.Radio柱負担全部.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Radio柱負担全部, ma.ml.Ρл())
        Me.Radio柱負担全部.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Check性能表示印刷)
        Me.GroupBox2.Controls.Add(Me.Check性能平面図)
        Me.GroupBox2.Controls.Add(Me.Check性能概要)
        Me.GroupBox2.Controls.Add(Me.Check性能壁量計算)
        Me.GroupBox2.Controls.Add(Me.Check性能壁仕様)
        Me.GroupBox2.Controls.Add(Me.Check性能胴差通し柱)
        Me.GroupBox2.Controls.Add(Me.Check性能室名表示)
        Me.GroupBox2.Controls.Add(Me.Check性能階高表示)
        Me.GroupBox2.Controls.Add(Me.Check性能床倍率)
        Me.GroupBox2.Controls.Add(Me.Check性能火打構面)
        Me.GroupBox2.Controls.Add(Me.Check性能耐力壁線)
        Me.GroupBox2.Controls.Add(Me.Check性能水平構面仕様)
        Me.GroupBox2.Controls.Add(Me.Check性能床区画)
        Me.GroupBox2.Controls.Add(Me.Check性能水平構面)
        Me.GroupBox2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(285, 4)
        Me.GroupBox2.Name = ma.ml.mcz()
        Me.GroupBox2.Size = New System.Drawing.Size(273, 195)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Check性能表示印刷
        '
        Me.Check性能表示印刷.Appearance = System.Windows.Forms.Appearance.Button
        Me.Check性能表示印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Check性能表示印刷.Location = New System.Drawing.Point(75, 168)
        Me.Check性能表示印刷.Name = ma.ml.Ρм()
        Me.Check性能表示印刷.Size = New System.Drawing.Size(120, 22)
        Me.Check性能表示印刷.TabIndex = 19
        Me.Check性能表示印刷.Tag = ma.ml.kfc()
        Me.Check性能表示印刷.Text = ma.ml.Λп()
        Me.Check性能表示印刷.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Check性能表示印刷.UseVisualStyleBackColor = False
        '
        'Check性能平面図
        '
        Me.Check性能平面図.AutoSize = True
        Me.Check性能平面図.BackColor = System.Drawing.Color.White
        Me.Check性能平面図.ForeColor = System.Drawing.Color.Red
        Me.Check性能平面図.Location = New System.Drawing.Point(171, 125)
        Me.Check性能平面図.Name = ma.ml.Ρн()
        Me.Check性能平面図.Size = New System.Drawing.Size(144, 16)
        Me.Check性能平面図.TabIndex = 6
        Me.Check性能平面図.Tag = ma.ml.Γ()
        Me.Check性能平面図.Text = ma.ml.ΜЁ()
        Me.Check性能平面図.UseVisualStyleBackColor = False
        Me.Check性能平面図.Visible = False
        '
        'Check性能概要
        '
        Me.Check性能概要.AutoSize = True
        Me.Check性能概要.BackColor = System.Drawing.Color.White
        Me.Check性能概要.ForeColor = System.Drawing.Color.Red
        Me.Check性能概要.Location = New System.Drawing.Point(171, 103)
        Me.Check性能概要.Name = ma.ml.Ρо()
        Me.Check性能概要.Size = New System.Drawing.Size(108, 16)
        Me.Check性能概要.TabIndex = 5
        Me.Check性能概要.Tag = ma.ml.kfb()
        Me.Check性能概要.Text = ma.ml.Ρп()
        Me.Check性能概要.UseVisualStyleBackColor = False
        Me.Check性能概要.Visible = False
        '
        'Check性能壁量計算
        '
        Me.Check性能壁量計算.AutoSize = True
        Me.Check性能壁量計算.BackColor = System.Drawing.Color.White
        Me.Check性能壁量計算.ForeColor = System.Drawing.Color.Red
        Me.Check性能壁量計算.Location = New System.Drawing.Point(157, 81)
        Me.Check性能壁量計算.Name = ma.ml.Ρр()
        Me.Check性能壁量計算.Size = New System.Drawing.Size(120, 16)
        Me.Check性能壁量計算.TabIndex = 10
        Me.Check性能壁量計算.Tag = ma.ml.τ()
        Me.Check性能壁量計算.Text = ma.ml.Ρс()
        Me.Check性能壁量計算.UseVisualStyleBackColor = False
        Me.Check性能壁量計算.Visible = False
        '
        'Check性能壁仕様
        '
        Me.Check性能壁仕様.AutoSize = True
        Me.Check性能壁仕様.BackColor = System.Drawing.Color.White
        Me.Check性能壁仕様.ForeColor = System.Drawing.Color.Red
        Me.Check性能壁仕様.Location = New System.Drawing.Point(159, 59)
        Me.Check性能壁仕様.Name = ma.ml.Ρт()
        Me.Check性能壁仕様.Size = New System.Drawing.Size(120, 16)
        Me.Check性能壁仕様.TabIndex = 9
        Me.Check性能壁仕様.Tag = ma.ml.Ι()
        Me.Check性能壁仕様.Text = ma.ml.ΞΤ()
        Me.Check性能壁仕様.UseVisualStyleBackColor = False
        Me.Check性能壁仕様.Visible = False
        '
        'Check性能胴差通し柱
        '
        Me.Check性能胴差通し柱.BackColor = System.Drawing.Color.White
        Me.Check性能胴差通し柱.Location = New System.Drawing.Point(14, 125)
        Me.Check性能胴差通し柱.Name = ma.ml.Ρу()
        Me.Check性能胴差通し柱.Size = New System.Drawing.Size(245, 16)
        Me.Check性能胴差通し柱.TabIndex = 17
        Me.Check性能胴差通し柱.Tag = ma.ml.Τ()
        Me.Check性能胴差通し柱.Text = ma.ml.lhp()
        Me.Check性能胴差通し柱.UseVisualStyleBackColor = False
        '
        'Check性能室名表示
        '
        Me.Check性能室名表示.BackColor = System.Drawing.SystemColors.Control
        Me.Check性能室名表示.ForeColor = System.Drawing.Color.Red
        Me.Check性能室名表示.Location = New System.Drawing.Point(188, 153)
        Me.Check性能室名表示.Name = ma.ml.Ρф()
        Me.Check性能室名表示.Size = New System.Drawing.Size(78, 16)
        Me.Check性能室名表示.TabIndex = 16
        Me.Check性能室名表示.Tag = ma.ml.μ()
        Me.Check性能室名表示.Text = ma.ml.ΡЇ()
        Me.Check性能室名表示.UseVisualStyleBackColor = False
        Me.Check性能室名表示.Visible = False
        '
        'Check性能階高表示
        '
        Me.Check性能階高表示.BackColor = System.Drawing.SystemColors.Control
        Me.Check性能階高表示.ForeColor = System.Drawing.Color.Red
        Me.Check性能階高表示.Location = New System.Drawing.Point(201, 239)
        Me.Check性能階高表示.Name = ma.ml.Ρч()
        Me.Check性能階高表示.Size = New System.Drawing.Size(72, 16)
        Me.Check性能階高表示.TabIndex = 15
        Me.Check性能階高表示.Tag = ma.ml.τ()
        Me.Check性能階高表示.Text = ma.ml.Ρц()
        Me.Check性能階高表示.UseVisualStyleBackColor = False
        Me.Check性能階高表示.Visible = False
        '
        'Check性能床倍率
        '
        Me.Check性能床倍率.BackColor = System.Drawing.Color.White
        Me.Check性能床倍率.Location = New System.Drawing.Point(14, 147)
        Me.Check性能床倍率.Name = ma.ml.ttu()
        Me.Check性能床倍率.Size = New System.Drawing.Size(245, 16)
        Me.Check性能床倍率.TabIndex = 14
        Me.Check性能床倍率.Tag = ma.ml.kfc()
        Me.Check性能床倍率.Text = ma.ml.ΜК()
        Me.Check性能床倍率.UseVisualStyleBackColor = False
        '
        'Check性能火打構面
        '
        Me.Check性能火打構面.BackColor = System.Drawing.Color.White
        Me.Check性能火打構面.Location = New System.Drawing.Point(14, 103)
        Me.Check性能火打構面.Name = ma.ml.Ρш()
        Me.Check性能火打構面.Size = New System.Drawing.Size(245, 16)
        Me.Check性能火打構面.TabIndex = 13
        Me.Check性能火打構面.Tag = ma.ml.ά()
        Me.Check性能火打構面.Text = ma.ml.Ρщ()
        Me.Check性能火打構面.UseVisualStyleBackColor = False
        '
        'Check性能耐力壁線
        '
        Me.Check性能耐力壁線.BackColor = System.Drawing.Color.White
        Me.Check性能耐力壁線.Location = New System.Drawing.Point(14, 81)
        Me.Check性能耐力壁線.Name = ma.ml.Ρъ()
        Me.Check性能耐力壁線.Size = New System.Drawing.Size(245, 16)
        Me.Check性能耐力壁線.TabIndex = 12
        Me.Check性能耐力壁線.Tag = ma.ml.κ()
        Me.Check性能耐力壁線.Text = ma.ml.Ρы()
        Me.Check性能耐力壁線.UseVisualStyleBackColor = False
        '
        'Check性能水平構面仕様
        '
        Me.Check性能水平構面仕様.BackColor = System.Drawing.Color.White
        Me.Check性能水平構面仕様.Location = New System.Drawing.Point(14, 59)
        Me.Check性能水平構面仕様.Name = ma.ml.Ρь()
        Me.Check性能水平構面仕様.Size = New System.Drawing.Size(245, 16)
        Me.Check性能水平構面仕様.TabIndex = 11
        Me.Check性能水平構面仕様.Tag = ma.ml.μ()
        Me.Check性能水平構面仕様.Text = ma.ml.ruh()
        Me.Check性能水平構面仕様.UseVisualStyleBackColor = False
        '
        'Check性能床区画
        '
        Me.Check性能床区画.BackColor = System.Drawing.Color.White
        Me.Check性能床区画.Location = New System.Drawing.Point(14, 37)
        Me.Check性能床区画.Name = ma.ml.Ρэ()
        Me.Check性能床区画.Size = New System.Drawing.Size(245, 16)
        Me.Check性能床区画.TabIndex = 8
        Me.Check性能床区画.Tag = ma.ml.Λ()
        Me.Check性能床区画.Text = ma.ml.ΜЙ()
        Me.Check性能床区画.UseVisualStyleBackColor = False
        '
        'Check性能水平構面
        '
        Me.Check性能水平構面.BackColor = System.Drawing.Color.White
        Me.Check性能水平構面.Location = New System.Drawing.Point(14, 15)
        Me.Check性能水平構面.Name = ma.ml.Ρю()
        Me.Check性能水平構面.Size = New System.Drawing.Size(245, 16)
        Me.Check性能水平構面.TabIndex = 7
        Me.Check性能水平構面.Tag = ma.ml.Α()
        Me.Check性能水平構面.Text = ma.ml.Ρя()
        Me.Check性能水平構面.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.Checkズレ修正)
        Me.GroupBox3.Controls.Add(Me.Combo給紙)
        Me.GroupBox3.Controls.Add(Me.GroupBox6)
        Me.GroupBox3.Controls.Add(Me.Text印刷開始番号)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Text印刷部数)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label印刷方法)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Check建築士名印刷)
        Me.GroupBox3.Controls.Add(Me.Checkページ印刷)
        Me.GroupBox3.Controls.Add(Me.Check頁印刷中央下)
        Me.GroupBox3.Controls.Add(Me.Check平面図Ａ３)
        Me.GroupBox3.Controls.Add(Me.Check床倍率印刷)
        Me.GroupBox3.Controls.Add(Me.Check縮小印刷)
        Me.GroupBox3.Controls.Add(Me.Check目次印刷)
        Me.GroupBox3.Controls.Add(Me.Checkグリッド印刷)
        Me.GroupBox3.Controls.Add(Me.Checkカラー印刷)
        Me.GroupBox3.Controls.Add(Me.Check日付印刷)
        Me.GroupBox3.Controls.Add(Me.Check給紙方法)
        Me.GroupBox3.Controls.Add(Me.Comboプリンター)
        Me.GroupBox3.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(285, 250)
        Me.GroupBox3.Name = ma.ml.ο()
        Me.GroupBox3.Size = New System.Drawing.Size(273, 215)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = ma.ml.Ρё()
        '
        'Checkズレ修正
        '
        Me.Checkズレ修正.AutoSize = True
        Me.Checkズレ修正.BackColor = System.Drawing.SystemColors.Control
        Me.Checkズレ修正.Location = New System.Drawing.Point(196, 43)
        Me.Checkズレ修正.Name = ma.ml.Ρђ()
        Me.Checkズレ修正.Size = New System.Drawing.Size(72, 16)
        Me.Checkズレ修正.TabIndex = 52
        Me.Checkズレ修正.Text = ma.ml.Ρѓ()
        Me.ToolTip1.SetToolTip(Me.Checkズレ修正, ma.ml.Ρє())
        Me.Checkズレ修正.UseVisualStyleBackColor = False
        '
        'Combo給紙
        '
        Me.Combo給紙.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo給紙.FormattingEnabled = True
        Me.Combo給紙.Location = New System.Drawing.Point(80, 40)
        Me.Combo給紙.Name = ma.ml.Ρѕ()
        Me.Combo給紙.Size = New System.Drawing.Size(110, 20)
        Me.Combo給紙.TabIndex = 1
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.Radio全頁印刷無)
        Me.GroupBox6.Controls.Add(Me.Radio全頁印刷有)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(196, 165)
        Me.GroupBox6.Name = ma.ml.Φ()
        Me.GroupBox6.Size = New System.Drawing.Size(71, 40)
        Me.GroupBox6.TabIndex = 51
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = ma.ml.Ρі()
        '
        'Radio全頁印刷無
        '
        Me.Radio全頁印刷無.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio全頁印刷無.AutoSize = True
        Me.Radio全頁印刷無.BackColor = System.Drawing.SystemColors.Control
        Me.Radio全頁印刷無.Location = New System.Drawing.Point(36, 14)
        Me.Radio全頁印刷無.Name = ma.ml.Ρї()
        Me.Radio全頁印刷無.Size = New System.Drawing.Size(27, 22)
        Me.Radio全頁印刷無.TabIndex = 13
        Me.Radio全頁印刷無.TabStop = True
        Me.Radio全頁印刷無.Tag = ma.ml.Γ()
        Me.Radio全頁印刷無.Text = ma.ml.lqk()
        Me.Radio全頁印刷無.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio全頁印刷無.UseVisualStyleBackColor = False
        '
        'Radio全頁印刷有
        '
        Me.Radio全頁印刷有.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio全頁印刷有.AutoSize = True
        Me.Radio全頁印刷有.BackColor = System.Drawing.SystemColors.Control
        Me.Radio全頁印刷有.Location = New System.Drawing.Point(8, 14)
        Me.Radio全頁印刷有.Name = ma.ml.Ρј()
        Me.Radio全頁印刷有.Size = New System.Drawing.Size(27, 22)
        Me.Radio全頁印刷有.TabIndex = 12
        Me.Radio全頁印刷有.TabStop = True
        Me.Radio全頁印刷有.Tag = ma.ml.kfb()
        Me.Radio全頁印刷有.Text = ma.ml.lqj()
        Me.Radio全頁印刷有.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio全頁印刷有.UseVisualStyleBackColor = False
        '
        'Text印刷開始番号
        '
        Me.Text印刷開始番号.BackColor = System.Drawing.SystemColors.Window
        Me.Text印刷開始番号.Location = New System.Drawing.Point(157, 162)
        Me.Text印刷開始番号.Name = ma.ml.Ρљ()
        Me.Text印刷開始番号.Size = New System.Drawing.Size(33, 19)
        Me.Text印刷開始番号.TabIndex = 50
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Location = New System.Drawing.Point(93, 165)
        Me.Label11.Name = ma.ml.α()
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = ma.ml.Ρњ()
        '
        'Text印刷部数
        '
        Me.Text印刷部数.Location = New System.Drawing.Point(215, 67)
        Me.Text印刷部数.Name = ma.ml.Ρћ()
        Me.Text印刷部数.Size = New System.Drawing.Size(33, 19)
        Me.Text印刷部数.TabIndex = 48
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Location = New System.Drawing.Point(249, 70)
        Me.Label10.Name = ma.ml.γ()
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = ma.ml.ΘΗ()
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Location = New System.Drawing.Point(186, 70)
        Me.Label9.Name = ma.ml.δ()
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = ma.ml.ΘΕ()
        '
        'Label印刷方法
        '
        Me.Label印刷方法.BackColor = System.Drawing.Color.White
        Me.Label印刷方法.Location = New System.Drawing.Point(12, 79)
        Me.Label印刷方法.Name = ma.ml.Ρќ()
        Me.Label印刷方法.Size = New System.Drawing.Size(170, 13)
        Me.Label印刷方法.TabIndex = 45
        Me.Label印刷方法.Text = ma.ml.Ρў()
        Me.Label印刷方法.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(12, 66)
        Me.Label7.Name = ma.ml.η()
        Me.Label7.Size = New System.Drawing.Size(170, 13)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = ma.ml.Ρџ()
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Check建築士名印刷
        '
        Me.Check建築士名印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Check建築士名印刷.Location = New System.Drawing.Point(10, 183)
        Me.Check建築士名印刷.Name = ma.ml.ΡҐ()
        Me.Check建築士名印刷.Size = New System.Drawing.Size(184, 16)
        Me.Check建築士名印刷.TabIndex = 43
        Me.Check建築士名印刷.Text = ma.ml.Ρґ()
        Me.Check建築士名印刷.UseVisualStyleBackColor = False
        '
        'Checkページ印刷
        '
        Me.Checkページ印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Checkページ印刷.Location = New System.Drawing.Point(10, 164)
        Me.Checkページ印刷.Name = ma.ml.ΡҒ()
        Me.Checkページ印刷.Size = New System.Drawing.Size(89, 16)
        Me.Checkページ印刷.TabIndex = 42
        Me.Checkページ印刷.Text = ma.ml.Ρғ()
        Me.Checkページ印刷.UseVisualStyleBackColor = False
        '
        'Check頁印刷中央下
        '
        Me.Check頁印刷中央下.BackColor = System.Drawing.SystemColors.Control
        Me.Check頁印刷中央下.Location = New System.Drawing.Point(168, 145)
        Me.Check頁印刷中央下.Name = ma.ml.ΡҖ()
        Me.Check頁印刷中央下.Size = New System.Drawing.Size(100, 16)
        Me.Check頁印刷中央下.TabIndex = 41
        Me.Check頁印刷中央下.Text = ma.ml.Ρҗ()
        Me.Check頁印刷中央下.UseVisualStyleBackColor = False
        '
        'Check平面図Ａ３
        '
        Me.Check平面図Ａ３.BackColor = System.Drawing.SystemColors.Control
        Me.Check平面図Ａ３.Location = New System.Drawing.Point(10, 145)
        Me.Check平面図Ａ３.Name = ma.ml.ΡҚ()
        Me.Check平面図Ａ３.Size = New System.Drawing.Size(148, 16)
        Me.Check平面図Ａ３.TabIndex = 40
        Me.Check平面図Ａ３.Text = ma.ml.Ρқ()
        Me.Check平面図Ａ３.UseVisualStyleBackColor = False
        '
        'Check床倍率印刷
        '
        Me.Check床倍率印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Check床倍率印刷.Location = New System.Drawing.Point(168, 126)
        Me.Check床倍率印刷.Name = ma.ml.ΡҜ()
        Me.Check床倍率印刷.Size = New System.Drawing.Size(95, 16)
        Me.Check床倍率印刷.TabIndex = 39
        Me.Check床倍率印刷.Text = ma.ml.Ρҝ()
        Me.Check床倍率印刷.UseVisualStyleBackColor = False
        '
        'Check縮小印刷
        '
        Me.Check縮小印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Check縮小印刷.Location = New System.Drawing.Point(83, 126)
        Me.Check縮小印刷.Name = ma.ml.ΡҢ()
        Me.Check縮小印刷.Size = New System.Drawing.Size(73, 16)
        Me.Check縮小印刷.TabIndex = 38
        Me.Check縮小印刷.Text = ma.ml.Ρң()
        Me.Check縮小印刷.UseVisualStyleBackColor = False
        '
        'Check目次印刷
        '
        Me.Check目次印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Check目次印刷.Location = New System.Drawing.Point(10, 126)
        Me.Check目次印刷.Name = ma.ml.ΡҮ()
        Me.Check目次印刷.Size = New System.Drawing.Size(73, 16)
        Me.Check目次印刷.TabIndex = 37
        Me.Check目次印刷.Text = ma.ml.Ρү()
        Me.Check目次印刷.UseVisualStyleBackColor = False
        '
        'Checkグリッド印刷
        '
        Me.Checkグリッド印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Checkグリッド印刷.Location = New System.Drawing.Point(168, 107)
        Me.Checkグリッド印刷.Name = ma.ml.ΡҰ()
        Me.Checkグリッド印刷.Size = New System.Drawing.Size(98, 16)
        Me.Checkグリッド印刷.TabIndex = 36
        Me.Checkグリッド印刷.Text = ma.ml.Ρұ()
        Me.Checkグリッド印刷.UseVisualStyleBackColor = False
        '
        'Checkカラー印刷
        '
        Me.Checkカラー印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Checkカラー印刷.Location = New System.Drawing.Point(83, 107)
        Me.Checkカラー印刷.Name = ma.ml.ΡҲ()
        Me.Checkカラー印刷.Size = New System.Drawing.Size(84, 16)
        Me.Checkカラー印刷.TabIndex = 35
        Me.Checkカラー印刷.Text = ma.ml.Ρҳ()
        Me.Checkカラー印刷.UseVisualStyleBackColor = False
        '
        'Check日付印刷
        '
        Me.Check日付印刷.BackColor = System.Drawing.SystemColors.Control
        Me.Check日付印刷.Location = New System.Drawing.Point(10, 107)
        Me.Check日付印刷.Name = ma.ml.ΡҸ()
        Me.Check日付印刷.Size = New System.Drawing.Size(73, 16)
        Me.Check日付印刷.TabIndex = 34
        Me.Check日付印刷.Text = ma.ml.Ρҹ()
        Me.Check日付印刷.UseVisualStyleBackColor = False
        '
        'Check給紙方法
        '
        Me.Check給紙方法.BackColor = System.Drawing.SystemColors.Control
        Me.Check給紙方法.Location = New System.Drawing.Point(10, 43)
        Me.Check給紙方法.Name = ma.ml.ΡҺ()
        Me.Check給紙方法.Size = New System.Drawing.Size(73, 16)
        Me.Check給紙方法.TabIndex = 33
        Me.Check給紙方法.Text = ma.ml.ΘΙ()
        Me.Check給紙方法.UseVisualStyleBackColor = False
        '
        'Comboプリンター
        '
        Me.Comboプリンター.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Comboプリンター.FormattingEnabled = True
        Me.Comboプリンター.Location = New System.Drawing.Point(10, 15)
        Me.Comboプリンター.Name = ma.ml.Κª()
        Me.Comboプリンター.Size = New System.Drawing.Size(253, 20)
        Me.Comboプリンター.Sorted = True
        Me.Comboプリンター.TabIndex = 0
        '
        'Button印刷
        '
        Me.Button印刷.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button印刷.Enabled = False
        Me.Button印刷.Location = New System.Drawing.Point(425, 477)
        Me.Button印刷.Name = ma.ml.ΘΟ()
        Me.Button印刷.Size = New System.Drawing.Size(120, 34)
        Me.Button印刷.TabIndex = 3
        Me.Button印刷.Tag = ma.ml.kfb()
        Me.Button印刷.Text = ma.ml.ºφ()
        Me.Button印刷.UseVisualStyleBackColor = False
        '
        'Buttonキャンセル
        '
        Me.Buttonキャンセル.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Buttonキャンセル.Location = New System.Drawing.Point(425, 514)
        Me.Buttonキャンセル.Name = ma.ml.χ()
        Me.Buttonキャンセル.Size = New System.Drawing.Size(120, 34)
        Me.Buttonキャンセル.TabIndex = 4
        Me.Buttonキャンセル.Tag = ma.ml.Τ()
        Me.Buttonキャンセル.Text = ma.ml.llh()
        Me.Buttonキャンセル.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(23, 572)
        Me.ListBox1.Name = ma.ml.llf()
        Me.ListBox1.Size = New System.Drawing.Size(105, 16)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 5
        Me.ListBox1.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(23, 594)
        Me.ListBox2.Name = ma.ml.mcn()
        Me.ListBox2.Size = New System.Drawing.Size(105, 16)
        Me.ListBox2.Sorted = True
        Me.ListBox2.TabIndex = 6
        Me.ListBox2.Visible = False
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(136, 572)
        Me.ListBox3.Name = ma.ml.mco()
        Me.ListBox3.Size = New System.Drawing.Size(105, 16)
        Me.ListBox3.Sorted = True
        Me.ListBox3.TabIndex = 7
        Me.ListBox3.Visible = False
        '
        'プリンター列挙List
        '
        Me.プリンター列挙List.FormattingEnabled = True
        Me.プリンター列挙List.ItemHeight = 12
        Me.プリンター列挙List.Location = New System.Drawing.Point(279, 594)
        Me.プリンター列挙List.Name = ma.ml.ΘΚ()
        Me.プリンター列挙List.Size = New System.Drawing.Size(105, 16)
        Me.プリンター列挙List.TabIndex = 8
        Me.プリンター列挙List.Visible = False
        '
        '給紙SUBList
        '
        Me.給紙SUBList.FormattingEnabled = True
        Me.給紙SUBList.ItemHeight = 12
        Me.給紙SUBList.Location = New System.Drawing.Point(279, 572)
        Me.給紙SUBList.Name = ma.ml.ΘΓ()
        Me.給紙SUBList.Size = New System.Drawing.Size(105, 16)
        Me.給紙SUBList.TabIndex = 9
        Me.給紙SUBList.Visible = False
        '
        '用紙選択List
        '
        Me.用紙選択List.FormattingEnabled = True
        Me.用紙選択List.ItemHeight = 12
        Me.用紙選択List.Location = New System.Drawing.Point(390, 594)
        Me.用紙選択List.Name = ma.ml.ΘΞ()
        Me.用紙選択List.Size = New System.Drawing.Size(166, 16)
        Me.用紙選択List.TabIndex = 10
        Me.用紙選択List.Visible = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject(ma.ml.ΘΤ()), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = ma.ml.ΘΥ()
        Me.PrintPreviewDialog1.Visible = False
        '
        'Buttonプレビュー
        '
        Me.Buttonプレビュー.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Buttonプレビュー.Location = New System.Drawing.Point(299, 477)
        Me.Buttonプレビュー.Name = ma.ml.Ρһ()
        Me.Buttonプレビュー.Size = New System.Drawing.Size(114, 22)
        Me.Buttonプレビュー.TabIndex = 11
        Me.Buttonプレビュー.Tag = ma.ml.Γ()
        Me.Buttonプレビュー.Text = ma.ml.ΡӘ()
        Me.Buttonプレビュー.UseVisualStyleBackColor = False
        '
        'Buttonプレビュー床
        '
        Me.Buttonプレビュー床.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Buttonプレビュー床.Location = New System.Drawing.Point(299, 502)
        Me.Buttonプレビュー床.Name = ma.ml.Ρә()
        Me.Buttonプレビュー床.Size = New System.Drawing.Size(114, 22)
        Me.Buttonプレビュー床.TabIndex = 12
        Me.Buttonプレビュー床.Tag = ma.ml.Α()
        Me.Buttonプレビュー床.Text = ma.ml.ΡӨ()
        Me.Buttonプレビュー床.UseVisualStyleBackColor = False
        '
        'ButtonプレビューＡ３
        '
        Me.ButtonプレビューＡ３.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonプレビューＡ３.Location = New System.Drawing.Point(299, 526)
        Me.ButtonプレビューＡ３.Name = ma.ml.Ρө()
        Me.ButtonプレビューＡ３.Size = New System.Drawing.Size(114, 22)
        Me.ButtonプレビューＡ３.TabIndex = 13
        Me.ButtonプレビューＡ３.Tag = ma.ml.Λ()
        Me.ButtonプレビューＡ３.Text = ma.ml.srz()
        Me.ButtonプレビューＡ３.UseVisualStyleBackColor = False
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.ItemHeight = 12
        Me.ListBox4.Location = New System.Drawing.Point(131, 594)
        Me.ListBox4.Name = ma.ml.mcy()
        Me.ListBox4.Size = New System.Drawing.Size(105, 16)
        Me.ListBox4.Sorted = True
        Me.ListBox4.TabIndex = 14
        Me.ListBox4.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Check直下率)
        Me.GroupBox7.Location = New System.Drawing.Point(285, 200)
        Me.GroupBox7.Name = ma.ml.ªђ()
        Me.GroupBox7.Size = New System.Drawing.Size(273, 36)
        Me.GroupBox7.TabIndex = 15
        Me.GroupBox7.TabStop = False
        '
        'Check直下率
        '
        Me.Check直下率.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Check直下率.Location = New System.Drawing.Point(14, 12)
        Me.Check直下率.Name = ma.ml.ssa()
        Me.Check直下率.Size = New System.Drawing.Size(245, 16)
        Me.Check直下率.TabIndex = 10
        Me.Check直下率.Text = ma.ml.ssb()
        Me.Check直下率.UseVisualStyleBackColor = False
        '
        'ListBox5
        '
        Me.ListBox5.FormattingEnabled = True
        Me.ListBox5.ItemHeight = 12
        Me.ListBox5.Location = New System.Drawing.Point(23, 616)
        Me.ListBox5.Name = ma.ml.Ηә()
        Me.ListBox5.Size = New System.Drawing.Size(105, 16)
        Me.ListBox5.TabIndex = 17
        Me.ListBox5.Visible = False
        '
        'insatu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(563, 562)
        Me.Controls.Add(Me.ListBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.ButtonプレビューＡ３)
        Me.Controls.Add(Me.Buttonプレビュー床)
        Me.Controls.Add(Me.Buttonプレビュー)
        Me.Controls.Add(Me.用紙選択List)
        Me.Controls.Add(Me.給紙SUBList)
        Me.Controls.Add(Me.プリンター列挙List)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Buttonキャンセル)
        Me.Controls.Add(Me.Button印刷)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(ma.ml.П()), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ma.ml.ssc()
        Me.Text = ma.ml.ssd()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
