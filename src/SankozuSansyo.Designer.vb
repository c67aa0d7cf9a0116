Partial Class SankozuSansyo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'メモ：以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SankozuSansyo))
        Me.Group計算 = New System.Windows.Forms.GroupBox
        Me.Radio性能表示計算 = New System.Windows.Forms.RadioButton
        Me.Radio一般計算 = New System.Windows.Forms.RadioButton
        Me.Group階数 = New System.Windows.Forms.GroupBox
        Me.Radio３階 = New System.Windows.Forms.RadioButton
        Me.Radio２階 = New System.Windows.Forms.RadioButton
        Me.Radio１階 = New System.Windows.Forms.RadioButton
        Me.Group直下率 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Group隅部両方向 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Group隅部片方向 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel隅部判定表 = New System.Windows.Forms.Panel
        Me.Label柱直下率判定 = New System.Windows.Forms.Label
        Me.Label柱直下率 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label隅片率判定 = New System.Windows.Forms.Label
        Me.Label隅両率判定 = New System.Windows.Forms.Label
        Me.Label隅片率 = New System.Windows.Forms.Label
        Me.Label隅両率 = New System.Windows.Forms.Label
        Me.LabelＹ直下率判定 = New System.Windows.Forms.Label
        Me.LabelＹ直下率 = New System.Windows.Forms.Label
        Me.LabelＸ直下率判定 = New System.Windows.Forms.Label
        Me.LabelＸ直下率 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape25 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape14 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape13 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape12 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape11 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape10 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape9 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape8 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Label隅部注意書 = New System.Windows.Forms.Label
        Me.Panel制震金具表 = New System.Windows.Forms.Panel
        Me.Label制震Ｙ２箇所 = New System.Windows.Forms.Label
        Me.Label制震Ｘ２箇所 = New System.Windows.Forms.Label
        Me.Label制震Ｙ１箇所 = New System.Windows.Forms.Label
        Me.Label制震Ｘ１箇所 = New System.Windows.Forms.Label
        Me.Label制震２倍率 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label制震１倍率 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape24 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape23 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape22 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape21 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape20 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape19 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape18 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape17 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape16 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape15 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Group重心剛心 = New System.Windows.Forms.GroupBox
        Me.Label重剛心差Ｙ方向 = New System.Windows.Forms.Label
        Me.Label重剛心差Ｘ方向 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Group任意文字Ｘ = New System.Windows.Forms.GroupBox
        Me.DataGridView任意Ｘ = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button設定 = New System.Windows.Forms.Button
        Me.Button戻る = New System.Windows.Forms.Button
        Me.Group任意文字Ｙ = New System.Windows.Forms.GroupBox
        Me.DataGridView任意Ｙ = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Group水平構面仕様 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Check最前面 = New System.Windows.Forms.CheckBox
        Me.Label仕様番号 = New System.Windows.Forms.Label
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.Label11 = New System.Windows.Forms.Label
        Me.Group早見表ZEH = New System.Windows.Forms.GroupBox
        Me.Text地域係数 = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label多雪区域 = New System.Windows.Forms.Label
        Me.Label床面積比 = New System.Windows.Forms.Label
        Me.Label２階床 = New System.Windows.Forms.Label
        Me.Label１階床 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Radio階高3 = New System.Windows.Forms.RadioButton
        Me.Label48 = New System.Windows.Forms.Label
        Me.Radio階高2 = New System.Windows.Forms.RadioButton
        Me.Radio階高1 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Radio太陽Ｐ2 = New System.Windows.Forms.RadioButton
        Me.Radio太陽Ｐ1 = New System.Windows.Forms.RadioButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.Button早見表戻る = New System.Windows.Forms.Button
        Me.Button早見表設定 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Radio床面積比09 = New System.Windows.Forms.RadioButton
        Me.Radio床面積比02 = New System.Windows.Forms.RadioButton
        Me.Radio床面積比12 = New System.Windows.Forms.RadioButton
        Me.Radio床面積比04 = New System.Windows.Forms.RadioButton
        Me.Radio床面積比06 = New System.Windows.Forms.RadioButton
        Me.Radio床面積比08 = New System.Windows.Forms.RadioButton
        Me.Radio床面積比10 = New System.Windows.Forms.RadioButton
        Me.Group柱負担面積 = New System.Windows.Forms.GroupBox
        Me.Label柱の寸法2 = New System.Windows.Forms.Label
        Me.Label柱の材種2 = New System.Windows.Forms.Label
        Me.Label土台等寸法2 = New System.Windows.Forms.Label
        Me.Label土台等材種2 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label２階内部判定A = New System.Windows.Forms.Label
        Me.Label２階外周判定A = New System.Windows.Forms.Label
        Me.Label１階内部判定A = New System.Windows.Forms.Label
        Me.Label１階外周判定A = New System.Windows.Forms.Label
        Me.Label２階内部判定 = New System.Windows.Forms.Label
        Me.Label１階内部判定 = New System.Windows.Forms.Label
        Me.Label２階外周判定 = New System.Windows.Forms.Label
        Me.Label１階外周判定 = New System.Windows.Forms.Label
        Me.Label柱の寸法1 = New System.Windows.Forms.Label
        Me.Label土台等寸法1 = New System.Windows.Forms.Label
        Me.Label柱の材種1 = New System.Windows.Forms.Label
        Me.Label土台等材種1 = New System.Windows.Forms.Label
        Me.Label負担２階内部柱 = New System.Windows.Forms.Label
        Me.Label負担１階内部柱 = New System.Windows.Forms.Label
        Me.Label負担２階外周柱 = New System.Windows.Forms.Label
        Me.Label負担１階外周柱 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label柱２階内部柱 = New System.Windows.Forms.Label
        Me.Label柱１階内部柱 = New System.Windows.Forms.Label
        Me.Label柱２階外周柱 = New System.Windows.Forms.Label
        Me.Label柱１階外周柱 = New System.Windows.Forms.Label
        Me.Label土台２階内部柱 = New System.Windows.Forms.Label
        Me.Label土台１階内部柱 = New System.Windows.Forms.Label
        Me.Label土台２階外周柱 = New System.Windows.Forms.Label
        Me.Label土台１階外周柱 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label積雪 = New System.Windows.Forms.Label
        Me.Label建物重量 = New System.Windows.Forms.Label
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape27 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Button通芯変更 = New System.Windows.Forms.Button
        Me.Group表計算ツール入力 = New System.Windows.Forms.GroupBox
        Me.Label注意3 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Group柱負担入力１階 = New System.Windows.Forms.GroupBox
        Me.Label313 = New System.Windows.Forms.Label
        Me.Text柱負担１階床面積 = New System.Windows.Forms.TextBox
        Me.Text柱負担１階階高 = New System.Windows.Forms.TextBox
        Me.Label315 = New System.Windows.Forms.Label
        Me.Group柱負担入力２階 = New System.Windows.Forms.GroupBox
        Me.Label318 = New System.Windows.Forms.Label
        Me.Text柱負担２階床面積 = New System.Windows.Forms.TextBox
        Me.Text柱負担２階階高 = New System.Windows.Forms.TextBox
        Me.Label314 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label930 = New System.Windows.Forms.Label
        Me.Label461 = New System.Windows.Forms.Label
        Me.Text柱負担性能Z = New System.Windows.Forms.TextBox
        Me.Label462 = New System.Windows.Forms.Label
        Me.Text柱負担Rt = New System.Windows.Forms.TextBox
        Me.Text柱負担Z = New System.Windows.Forms.TextBox
        Me.GroupBox114 = New System.Windows.Forms.GroupBox
        Me.Radio建物用途2 = New System.Windows.Forms.RadioButton
        Me.Radio建物用途1 = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Radio３種地盤 = New System.Windows.Forms.RadioButton
        Me.Radio２種地盤 = New System.Windows.Forms.RadioButton
        Me.Radio１種地盤 = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label321 = New System.Windows.Forms.Label
        Me.Label319 = New System.Windows.Forms.Label
        Me.Label320 = New System.Windows.Forms.Label
        Me.Combo柱負担太陽光 = New System.Windows.Forms.ComboBox
        Me.Combo柱負担外壁仕様 = New System.Windows.Forms.ComboBox
        Me.Combo柱負担屋根仕様 = New System.Windows.Forms.ComboBox
        Me.Label注意2 = New System.Windows.Forms.Label
        Me.Label注意1 = New System.Windows.Forms.Label
        Me.GroupBox74 = New System.Windows.Forms.GroupBox
        Me.Text柱負担１階壁量12 = New System.Windows.Forms.TextBox
        Me.Text柱負担１階壁量11 = New System.Windows.Forms.TextBox
        Me.Text柱負担２階壁量21 = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Text柱負担１階壁量2 = New System.Windows.Forms.TextBox
        Me.Label909 = New System.Windows.Forms.Label
        Me.Label456 = New System.Windows.Forms.Label
        Me.Label455 = New System.Windows.Forms.Label
        Me.Label451 = New System.Windows.Forms.Label
        Me.Text柱負担２階壁量 = New System.Windows.Forms.TextBox
        Me.Text柱負担１階壁量 = New System.Windows.Forms.TextBox
        Me.Check方法2性能 = New System.Windows.Forms.CheckBox
        Me.Group耐震等級 = New System.Windows.Forms.GroupBox
        Me.Radio耐震等級３ = New System.Windows.Forms.RadioButton
        Me.Radio耐震等級２ = New System.Windows.Forms.RadioButton
        Me.Radio耐震等級１ = New System.Windows.Forms.RadioButton
        Me.Group耐震壁量係数 = New System.Windows.Forms.GroupBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Text性能屋根壁量１階 = New System.Windows.Forms.TextBox
        Me.Text性能屋根壁量２階 = New System.Windows.Forms.TextBox
        Me.Label性能耐震２階 = New System.Windows.Forms.Label
        Me.Label性能耐震１階 = New System.Windows.Forms.Label
        Me.Group耐震積雪 = New System.Windows.Forms.GroupBox
        Me.Group性能屋根 = New System.Windows.Forms.GroupBox
        Me.Radio性能重い屋根 = New System.Windows.Forms.RadioButton
        Me.Radio性能軽い屋根 = New System.Windows.Forms.RadioButton
        Me.Radio積雪多雪 = New System.Windows.Forms.RadioButton
        Me.Radio積雪一般 = New System.Windows.Forms.RadioButton
        Me.Group耐震最深積雪 = New System.Windows.Forms.GroupBox
        Me.Radio積雪20 = New System.Windows.Forms.RadioButton
        Me.Radio積雪15 = New System.Windows.Forms.RadioButton
        Me.Radio積雪10 = New System.Windows.Forms.RadioButton
        Me.Group耐震地域係数 = New System.Windows.Forms.GroupBox
        Me.Radio地域係数07 = New System.Windows.Forms.RadioButton
        Me.Radio地域係数08 = New System.Windows.Forms.RadioButton
        Me.Radio地域係数09 = New System.Windows.Forms.RadioButton
        Me.Radio地域係数10 = New System.Windows.Forms.RadioButton
        Me.Radio地域係数12 = New System.Windows.Forms.RadioButton
        Me.Button表計算ツール戻る = New System.Windows.Forms.Button
        Me.Button表計算ツール設定 = New System.Windows.Forms.Button
        Me.Group軒上外壁説明 = New System.Windows.Forms.GroupBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Button軒上外壁説明戻る = New System.Windows.Forms.Button
        Me.Button軒上外壁説明設定 = New System.Windows.Forms.Button
        Me.Group軒上外壁説明２ = New System.Windows.Forms.GroupBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.Text軒上外壁説明2 = New System.Windows.Forms.TextBox
        Me.Group軒上外壁説明R = New System.Windows.Forms.GroupBox
        Me.Label845 = New System.Windows.Forms.Label
        Me.Text軒上外壁説明R = New System.Windows.Forms.TextBox
        Me.Group計算.SuspendLayout()
        Me.Group階数.SuspendLayout()
        Me.Group直下率.SuspendLayout()
        Me.Group隅部両方向.SuspendLayout()
        Me.Group隅部片方向.SuspendLayout()
        Me.Panel隅部判定表.SuspendLayout()
        Me.Panel制震金具表.SuspendLayout()
        Me.Group重心剛心.SuspendLayout()
        Me.Group任意文字Ｘ.SuspendLayout()
        CType(Me.DataGridView任意Ｘ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Group任意文字Ｙ.SuspendLayout()
        CType(Me.DataGridView任意Ｙ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Group水平構面仕様.SuspendLayout()
        Me.Group早見表ZEH.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Group柱負担面積.SuspendLayout()
        Me.Group表計算ツール入力.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Group柱負担入力１階.SuspendLayout()
        Me.Group柱負担入力２階.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox114.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox74.SuspendLayout()
        Me.Group耐震等級.SuspendLayout()
        Me.Group耐震壁量係数.SuspendLayout()
        Me.Group耐震積雪.SuspendLayout()
        Me.Group性能屋根.SuspendLayout()
        Me.Group耐震最深積雪.SuspendLayout()
        Me.Group耐震地域係数.SuspendLayout()
        Me.Group軒上外壁説明.SuspendLayout()
        Me.Group軒上外壁説明２.SuspendLayout()
        Me.Group軒上外壁説明R.SuspendLayout()
        Me.SuspendLayout()
        '
        'Group計算
        '
        Me.Group計算.BackColor = System.Drawing.SystemColors.Control
        Me.Group計算.Controls.Add(Me.Radio性能表示計算)
        Me.Group計算.Controls.Add(Me.Radio一般計算)
        Me.Group計算.ForeColor = System.Drawing.Color.Black
        Me.Group計算.Location = New System.Drawing.Point(148, 371)
        Me.Group計算.Name = ma.ml.ύ()
        Me.Group計算.Size = New System.Drawing.Size(51, 34)
        Me.Group計算.TabIndex = 9
        Me.Group計算.TabStop = False
        Me.Group計算.Visible = False
        '
        'Radio性能表示計算
        '
        Me.Radio性能表示計算.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio性能表示計算.BackColor = System.Drawing.Color.Lime
        Me.Radio性能表示計算.Image = CType(resources.GetObject(ma.ml.mmp()), System.Drawing.Image)
        Me.Radio性能表示計算.Location = New System.Drawing.Point(25, 9)
        Me.Radio性能表示計算.Name = ma.ml.mmq()
        Me.Radio性能表示計算.Size = New System.Drawing.Size(24, 24)
        Me.Radio性能表示計算.TabIndex = 68
        Me.Radio性能表示計算.TabStop = True
        Me.Radio性能表示計算.Tag = ma.ml.Γ()
        Me.Radio性能表示計算.UseVisualStyleBackColor = False
        '
        'Radio一般計算
        '
        Me.Radio一般計算.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio一般計算.BackColor = System.Drawing.Color.Lime
        Me.Radio一般計算.Image = CType(resources.GetObject(ma.ml.mmr()), System.Drawing.Image)
        Me.Radio一般計算.Location = New System.Drawing.Point(2, 9)
        Me.Radio一般計算.Name = ma.ml.mms()
        Me.Radio一般計算.Size = New System.Drawing.Size(24, 24)
        Me.Radio一般計算.TabIndex = 67
        Me.Radio一般計算.TabStop = True
        Me.Radio一般計算.Tag = ma.ml.kfb()
        Me.Radio一般計算.UseVisualStyleBackColor = False
        '
        'Group階数
        '
        Me.Group階数.BackColor = System.Drawing.SystemColors.Control
        Me.Group階数.Controls.Add(Me.Radio３階)
        Me.Group階数.Controls.Add(Me.Radio２階)
        Me.Group階数.Controls.Add(Me.Radio１階)
        Me.Group階数.ForeColor = System.Drawing.Color.Black
        Me.Group階数.Location = New System.Drawing.Point(312, 3)
        Me.Group階数.Name = ma.ml.mmt()
        Me.Group階数.Size = New System.Drawing.Size(50, 34)
        Me.Group階数.TabIndex = 10
        Me.Group階数.TabStop = False
        Me.Group階数.Visible = False
        '
        'Radio３階
        '
        Me.Radio３階.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio３階.BackColor = System.Drawing.Color.Lime
        Me.Radio３階.Image = CType(resources.GetObject(ma.ml.mmu()), System.Drawing.Image)
        Me.Radio３階.Location = New System.Drawing.Point(48, 9)
        Me.Radio３階.Name = ma.ml.mmv()
        Me.Radio３階.Size = New System.Drawing.Size(24, 24)
        Me.Radio３階.TabIndex = 70
        Me.Radio３階.TabStop = True
        Me.Radio３階.Tag = ma.ml.Α()
        Me.Radio３階.UseVisualStyleBackColor = False
        Me.Radio３階.Visible = False
        '
        'Radio２階
        '
        Me.Radio２階.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio２階.BackColor = System.Drawing.Color.Lime
        Me.Radio２階.Image = CType(resources.GetObject(ma.ml.mbx()), System.Drawing.Image)
        Me.Radio２階.Location = New System.Drawing.Point(25, 9)
        Me.Radio２階.Name = ma.ml.mby()
        Me.Radio２階.Size = New System.Drawing.Size(24, 24)
        Me.Radio２階.TabIndex = 69
        Me.Radio２階.TabStop = True
        Me.Radio２階.Tag = ma.ml.Γ()
        Me.Radio２階.UseVisualStyleBackColor = False
        '
        'Radio１階
        '
        Me.Radio１階.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio１階.BackColor = System.Drawing.Color.Lime
        Me.Radio１階.Image = CType(resources.GetObject(ma.ml.mbz()), System.Drawing.Image)
        Me.Radio１階.Location = New System.Drawing.Point(2, 9)
        Me.Radio１階.Name = ma.ml.mca()
        Me.Radio１階.Size = New System.Drawing.Size(24, 24)
        Me.Radio１階.TabIndex = 68
        Me.Radio１階.TabStop = True
        Me.Radio１階.Tag = ma.ml.kfb()
        Me.Radio１階.UseVisualStyleBackColor = False
        '
        'Group直下率
        '
        Me.Group直下率.BackColor = System.Drawing.SystemColors.Control
        Me.Group直下率.Controls.Add(Me.Label1)
        Me.Group直下率.ForeColor = System.Drawing.Color.Black
        Me.Group直下率.Location = New System.Drawing.Point(8, 342)
        Me.Group直下率.Name = ma.ml.mmw()
        Me.Group直下率.Size = New System.Drawing.Size(95, 71)
        Me.Group直下率.TabIndex = 11
        Me.Group直下率.TabStop = False
        Me.Group直下率.Text = ma.ml.mmx()
        Me.Group直下率.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = ma.ml.Ζ()
        Me.Label1.Size = New System.Drawing.Size(77, 48)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ma.ml.mmy()
        '
        'Group隅部両方向
        '
        Me.Group隅部両方向.BackColor = System.Drawing.SystemColors.Control
        Me.Group隅部両方向.Controls.Add(Me.Label2)
        Me.Group隅部両方向.ForeColor = System.Drawing.Color.Black
        Me.Group隅部両方向.Location = New System.Drawing.Point(100, 3)
        Me.Group隅部両方向.Name = ma.ml.mmz()
        Me.Group隅部両方向.Size = New System.Drawing.Size(103, 71)
        Me.Group隅部両方向.TabIndex = 12
        Me.Group隅部両方向.TabStop = False
        Me.Group隅部両方向.Text = ma.ml.mna()
        Me.Group隅部両方向.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 15)
        Me.Label2.Name = ma.ml.Η()
        Me.Label2.Size = New System.Drawing.Size(59, 48)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = ma.ml.mnb()
        '
        'Group隅部片方向
        '
        Me.Group隅部片方向.BackColor = System.Drawing.SystemColors.Control
        Me.Group隅部片方向.Controls.Add(Me.Label3)
        Me.Group隅部片方向.ForeColor = System.Drawing.Color.Black
        Me.Group隅部片方向.Location = New System.Drawing.Point(209, 3)
        Me.Group隅部片方向.Name = ma.ml.mnc()
        Me.Group隅部片方向.Size = New System.Drawing.Size(103, 71)
        Me.Group隅部片方向.TabIndex = 13
        Me.Group隅部片方向.TabStop = False
        Me.Group隅部片方向.Text = ma.ml.mnd()
        Me.Group隅部片方向.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 15)
        Me.Label3.Name = ma.ml.υ()
        Me.Label3.Size = New System.Drawing.Size(59, 48)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = ma.ml.mne()
        '
        'Panel隅部判定表
        '
        Me.Panel隅部判定表.BackColor = System.Drawing.SystemColors.Control
        Me.Panel隅部判定表.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel隅部判定表.Controls.Add(Me.Label柱直下率判定)
        Me.Panel隅部判定表.Controls.Add(Me.Label柱直下率)
        Me.Panel隅部判定表.Controls.Add(Me.Label10)
        Me.Panel隅部判定表.Controls.Add(Me.Label隅片率判定)
        Me.Panel隅部判定表.Controls.Add(Me.Label隅両率判定)
        Me.Panel隅部判定表.Controls.Add(Me.Label隅片率)
        Me.Panel隅部判定表.Controls.Add(Me.Label隅両率)
        Me.Panel隅部判定表.Controls.Add(Me.LabelＹ直下率判定)
        Me.Panel隅部判定表.Controls.Add(Me.LabelＹ直下率)
        Me.Panel隅部判定表.Controls.Add(Me.LabelＸ直下率判定)
        Me.Panel隅部判定表.Controls.Add(Me.LabelＸ直下率)
        Me.Panel隅部判定表.Controls.Add(Me.Label9)
        Me.Panel隅部判定表.Controls.Add(Me.Label8)
        Me.Panel隅部判定表.Controls.Add(Me.Label7)
        Me.Panel隅部判定表.Controls.Add(Me.Label6)
        Me.Panel隅部判定表.Controls.Add(Me.Label5)
        Me.Panel隅部判定表.Controls.Add(Me.Label4)
        Me.Panel隅部判定表.Controls.Add(Me.ShapeContainer1)
        Me.Panel隅部判定表.Location = New System.Drawing.Point(0, 85)
        Me.Panel隅部判定表.Name = ma.ml.mnf()
        Me.Panel隅部判定表.Size = New System.Drawing.Size(384, 142)
        Me.Panel隅部判定表.TabIndex = 14
        Me.Panel隅部判定表.Visible = False
        '
        'Label柱直下率判定
        '
        Me.Label柱直下率判定.AutoSize = True
        Me.Label柱直下率判定.BackColor = System.Drawing.SystemColors.Control
        Me.Label柱直下率判定.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱直下率判定.Location = New System.Drawing.Point(265, 48)
        Me.Label柱直下率判定.Name = ma.ml.mng()
        Me.Label柱直下率判定.Size = New System.Drawing.Size(29, 12)
        Me.Label柱直下率判定.TabIndex = 18
        Me.Label柱直下率判定.Text = ma.ml.mnh()
        '
        'Label柱直下率
        '
        Me.Label柱直下率.AutoSize = True
        Me.Label柱直下率.BackColor = System.Drawing.SystemColors.Control
        Me.Label柱直下率.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱直下率.Location = New System.Drawing.Point(230, 48)
        Me.Label柱直下率.Name = ma.ml.mni()
        Me.Label柱直下率.Size = New System.Drawing.Size(17, 12)
        Me.Label柱直下率.TabIndex = 16
        Me.Label柱直下率.Text = ma.ml.mnj()
        Me.Label柱直下率.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 48)
        Me.Label10.Name = ma.ml.γ()
        Me.Label10.Size = New System.Drawing.Size(71, 12)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = ma.ml.mnk()
        '
        'Label隅片率判定
        '
        Me.Label隅片率判定.AutoSize = True
        Me.Label隅片率判定.BackColor = System.Drawing.SystemColors.Control
        Me.Label隅片率判定.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label隅片率判定.Location = New System.Drawing.Point(258, 116)
        Me.Label隅片率判定.Name = ma.ml.mnl()
        Me.Label隅片率判定.Size = New System.Drawing.Size(29, 12)
        Me.Label隅片率判定.TabIndex = 14
        Me.Label隅片率判定.Text = ma.ml.mnh()
        '
        'Label隅両率判定
        '
        Me.Label隅両率判定.AutoSize = True
        Me.Label隅両率判定.BackColor = System.Drawing.SystemColors.Control
        Me.Label隅両率判定.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label隅両率判定.Location = New System.Drawing.Point(258, 96)
        Me.Label隅両率判定.Name = ma.ml.mnm()
        Me.Label隅両率判定.Size = New System.Drawing.Size(29, 12)
        Me.Label隅両率判定.TabIndex = 13
        Me.Label隅両率判定.Text = ma.ml.mnh()
        '
        'Label隅片率
        '
        Me.Label隅片率.AutoSize = True
        Me.Label隅片率.BackColor = System.Drawing.SystemColors.Control
        Me.Label隅片率.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label隅片率.Location = New System.Drawing.Point(226, 116)
        Me.Label隅片率.Name = ma.ml.mnn()
        Me.Label隅片率.Size = New System.Drawing.Size(17, 12)
        Me.Label隅片率.TabIndex = 12
        Me.Label隅片率.Text = ma.ml.mnj()
        Me.Label隅片率.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label隅両率
        '
        Me.Label隅両率.AutoSize = True
        Me.Label隅両率.BackColor = System.Drawing.SystemColors.Control
        Me.Label隅両率.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label隅両率.Location = New System.Drawing.Point(226, 96)
        Me.Label隅両率.Name = ma.ml.mno()
        Me.Label隅両率.Size = New System.Drawing.Size(17, 12)
        Me.Label隅両率.TabIndex = 11
        Me.Label隅両率.Text = ma.ml.mnj()
        Me.Label隅両率.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelＹ直下率判定
        '
        Me.LabelＹ直下率判定.AutoSize = True
        Me.LabelＹ直下率判定.BackColor = System.Drawing.SystemColors.Control
        Me.LabelＹ直下率判定.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelＹ直下率判定.Location = New System.Drawing.Point(325, 28)
        Me.LabelＹ直下率判定.Name = ma.ml.mnp()
        Me.LabelＹ直下率判定.Size = New System.Drawing.Size(29, 12)
        Me.LabelＹ直下率判定.TabIndex = 10
        Me.LabelＹ直下率判定.Text = ma.ml.mnh()
        '
        'LabelＹ直下率
        '
        Me.LabelＹ直下率.AutoSize = True
        Me.LabelＹ直下率.BackColor = System.Drawing.SystemColors.Control
        Me.LabelＹ直下率.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelＹ直下率.Location = New System.Drawing.Point(300, 28)
        Me.LabelＹ直下率.Name = ma.ml.mnq()
        Me.LabelＹ直下率.Size = New System.Drawing.Size(17, 12)
        Me.LabelＹ直下率.TabIndex = 9
        Me.LabelＹ直下率.Text = ma.ml.mnj()
        Me.LabelＹ直下率.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelＸ直下率判定
        '
        Me.LabelＸ直下率判定.AutoSize = True
        Me.LabelＸ直下率判定.BackColor = System.Drawing.SystemColors.Control
        Me.LabelＸ直下率判定.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelＸ直下率判定.Location = New System.Drawing.Point(205, 28)
        Me.LabelＸ直下率判定.Name = ma.ml.mnr()
        Me.LabelＸ直下率判定.Size = New System.Drawing.Size(29, 12)
        Me.LabelＸ直下率判定.TabIndex = 8
        Me.LabelＸ直下率判定.Text = ma.ml.mnh()
        '
        'LabelＸ直下率
        '
        Me.LabelＸ直下率.AutoSize = True
        Me.LabelＸ直下率.BackColor = System.Drawing.SystemColors.Control
        Me.LabelＸ直下率.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelＸ直下率.Location = New System.Drawing.Point(180, 28)
        Me.LabelＸ直下率.Name = ma.ml.mns()
        Me.LabelＸ直下率.Size = New System.Drawing.Size(17, 12)
        Me.LabelＸ直下率.TabIndex = 7
        Me.LabelＸ直下率.Text = ma.ml.mnj()
        Me.LabelＸ直下率.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 116)
        Me.Label9.Name = ma.ml.δ()
        Me.Label9.Size = New System.Drawing.Size(89, 12)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = ma.ml.mnd()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 96)
        Me.Label8.Name = ma.ml.ε()
        Me.Label8.Size = New System.Drawing.Size(89, 12)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = ma.ml.mna()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(239, 76)
        Me.Label7.Name = ma.ml.η()
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = ma.ml.mnt()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 28)
        Me.Label6.Name = ma.ml.Ύ()
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = ma.ml.mnu()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(300, 8)
        Me.Label5.Name = ma.ml.Ώ()
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = ma.ml.ksa()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(180, 8)
        Me.Label4.Name = ma.ml.ρ()
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = ma.ml.ksb()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = ma.ml.mnv()
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape25, Me.LineShape14, Me.LineShape13, Me.LineShape12, Me.LineShape11, Me.LineShape10, Me.LineShape9, Me.LineShape8, Me.LineShape7, Me.LineShape6, Me.LineShape5, Me.LineShape4, Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(380, 138)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape25
        '
        Me.LineShape25.Name = ma.ml.mnw()
        Me.LineShape25.X1 = 4
        Me.LineShape25.X2 = 375
        Me.LineShape25.Y1 = 64
        Me.LineShape25.Y2 = 64
        '
        'LineShape14
        '
        Me.LineShape14.Name = ma.ml.mnx()
        Me.LineShape14.X1 = 376
        Me.LineShape14.X2 = 376
        Me.LineShape14.Y1 = 72
        Me.LineShape14.Y2 = 132
        '
        'LineShape13
        '
        Me.LineShape13.Name = ma.ml.mny()
        Me.LineShape13.X1 = 140
        Me.LineShape13.X2 = 140
        Me.LineShape13.Y1 = 72
        Me.LineShape13.Y2 = 132
        '
        'LineShape12
        '
        Me.LineShape12.Name = ma.ml.mnz()
        Me.LineShape12.X1 = 4
        Me.LineShape12.X2 = 4
        Me.LineShape12.Y1 = 72
        Me.LineShape12.Y2 = 132
        '
        'LineShape11
        '
        Me.LineShape11.Name = ma.ml.moa()
        Me.LineShape11.X1 = 260
        Me.LineShape11.X2 = 260
        Me.LineShape11.Y1 = 4
        Me.LineShape11.Y2 = 44
        '
        'LineShape10
        '
        Me.LineShape10.Name = ma.ml.mob()
        Me.LineShape10.X1 = 140
        Me.LineShape10.X2 = 140
        Me.LineShape10.Y1 = 4
        Me.LineShape10.Y2 = 64
        '
        'LineShape9
        '
        Me.LineShape9.Name = ma.ml.moc()
        Me.LineShape9.X1 = 4
        Me.LineShape9.X2 = 376
        Me.LineShape9.Y1 = 132
        Me.LineShape9.Y2 = 132
        '
        'LineShape8
        '
        Me.LineShape8.Name = ma.ml.mod()
        Me.LineShape8.X1 = 4
        Me.LineShape8.X2 = 376
        Me.LineShape8.Y1 = 44
        Me.LineShape8.Y2 = 44
        '
        'LineShape7
        '
        Me.LineShape7.Name = ma.ml.moe()
        Me.LineShape7.X1 = 4
        Me.LineShape7.X2 = 376
        Me.LineShape7.Y1 = 112
        Me.LineShape7.Y2 = 112
        '
        'LineShape6
        '
        Me.LineShape6.Name = ma.ml.mof()
        Me.LineShape6.X1 = 4
        Me.LineShape6.X2 = 376
        Me.LineShape6.Y1 = 92
        Me.LineShape6.Y2 = 92
        '
        'LineShape5
        '
        Me.LineShape5.Name = ma.ml.mog()
        Me.LineShape5.X1 = 4
        Me.LineShape5.X2 = 376
        Me.LineShape5.Y1 = 72
        Me.LineShape5.Y2 = 72
        '
        'LineShape4
        '
        Me.LineShape4.Name = ma.ml.moh()
        Me.LineShape4.X1 = 376
        Me.LineShape4.X2 = 376
        Me.LineShape4.Y1 = 4
        Me.LineShape4.Y2 = 64
        '
        'LineShape3
        '
        Me.LineShape3.Name = ma.ml.moi()
        Me.LineShape3.X1 = 4
        Me.LineShape3.X2 = 4
        Me.LineShape3.Y1 = 4
        Me.LineShape3.Y2 = 64
        '
        'LineShape2
        '
        Me.LineShape2.Name = ma.ml.moj()
        Me.LineShape2.X1 = 4
        Me.LineShape2.X2 = 376
        Me.LineShape2.Y1 = 24
        Me.LineShape2.Y2 = 24
        '
        'LineShape1
        '
        Me.LineShape1.Name = ma.ml.mok()
        Me.LineShape1.X1 = 4
        Me.LineShape1.X2 = 376
        Me.LineShape1.Y1 = 4
        Me.LineShape1.Y2 = 4
        '
        'Label隅部注意書
        '
        Me.Label隅部注意書.AutoSize = True
        Me.Label隅部注意書.BackColor = System.Drawing.Color.White
        Me.Label隅部注意書.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label隅部注意書.ForeColor = System.Drawing.Color.Red
        Me.Label隅部注意書.Location = New System.Drawing.Point(189, 230)
        Me.Label隅部注意書.Name = ma.ml.mol()
        Me.Label隅部注意書.Size = New System.Drawing.Size(197, 12)
        Me.Label隅部注意書.TabIndex = 15
        Me.Label隅部注意書.Text = ma.ml.mom()
        Me.Label隅部注意書.Visible = False
        '
        'Panel制震金具表
        '
        Me.Panel制震金具表.BackColor = System.Drawing.SystemColors.Control
        Me.Panel制震金具表.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel制震金具表.Controls.Add(Me.Label制震Ｙ２箇所)
        Me.Panel制震金具表.Controls.Add(Me.Label制震Ｘ２箇所)
        Me.Panel制震金具表.Controls.Add(Me.Label制震Ｙ１箇所)
        Me.Panel制震金具表.Controls.Add(Me.Label制震Ｘ１箇所)
        Me.Panel制震金具表.Controls.Add(Me.Label制震２倍率)
        Me.Panel制震金具表.Controls.Add(Me.Label28)
        Me.Panel制震金具表.Controls.Add(Me.Label27)
        Me.Panel制震金具表.Controls.Add(Me.Label26)
        Me.Panel制震金具表.Controls.Add(Me.Label制震１倍率)
        Me.Panel制震金具表.Controls.Add(Me.Label24)
        Me.Panel制震金具表.Controls.Add(Me.Label23)
        Me.Panel制震金具表.Controls.Add(Me.Label22)
        Me.Panel制震金具表.Controls.Add(Me.Label21)
        Me.Panel制震金具表.Controls.Add(Me.Label20)
        Me.Panel制震金具表.Controls.Add(Me.Label19)
        Me.Panel制震金具表.Controls.Add(Me.ShapeContainer2)
        Me.Panel制震金具表.Location = New System.Drawing.Point(12, 261)
        Me.Panel制震金具表.Name = ma.ml.mon()
        Me.Panel制震金具表.Size = New System.Drawing.Size(384, 75)
        Me.Panel制震金具表.TabIndex = 16
        Me.Panel制震金具表.Visible = False
        '
        'Label制震Ｙ２箇所
        '
        Me.Label制震Ｙ２箇所.BackColor = System.Drawing.Color.White
        Me.Label制震Ｙ２箇所.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label制震Ｙ２箇所.Location = New System.Drawing.Point(279, 48)
        Me.Label制震Ｙ２箇所.Name = ma.ml.moo()
        Me.Label制震Ｙ２箇所.Size = New System.Drawing.Size(89, 12)
        Me.Label制震Ｙ２箇所.TabIndex = 17
        Me.Label制震Ｙ２箇所.Text = ma.ml.mop()
        Me.Label制震Ｙ２箇所.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label制震Ｘ２箇所
        '
        Me.Label制震Ｘ２箇所.BackColor = System.Drawing.Color.White
        Me.Label制震Ｘ２箇所.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label制震Ｘ２箇所.Location = New System.Drawing.Point(176, 48)
        Me.Label制震Ｘ２箇所.Name = ma.ml.moq()
        Me.Label制震Ｘ２箇所.Size = New System.Drawing.Size(89, 12)
        Me.Label制震Ｘ２箇所.TabIndex = 16
        Me.Label制震Ｘ２箇所.Text = ma.ml.mop()
        Me.Label制震Ｘ２箇所.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label制震Ｙ１箇所
        '
        Me.Label制震Ｙ１箇所.BackColor = System.Drawing.Color.White
        Me.Label制震Ｙ１箇所.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label制震Ｙ１箇所.Location = New System.Drawing.Point(279, 28)
        Me.Label制震Ｙ１箇所.Name = ma.ml.mor()
        Me.Label制震Ｙ１箇所.Size = New System.Drawing.Size(89, 12)
        Me.Label制震Ｙ１箇所.TabIndex = 15
        Me.Label制震Ｙ１箇所.Text = ma.ml.mop()
        Me.Label制震Ｙ１箇所.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label制震Ｘ１箇所
        '
        Me.Label制震Ｘ１箇所.BackColor = System.Drawing.Color.White
        Me.Label制震Ｘ１箇所.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label制震Ｘ１箇所.Location = New System.Drawing.Point(176, 28)
        Me.Label制震Ｘ１箇所.Name = ma.ml.mos()
        Me.Label制震Ｘ１箇所.Size = New System.Drawing.Size(89, 12)
        Me.Label制震Ｘ１箇所.TabIndex = 14
        Me.Label制震Ｘ１箇所.Text = ma.ml.mop()
        Me.Label制震Ｘ１箇所.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label制震２倍率
        '
        Me.Label制震２倍率.AutoSize = True
        Me.Label制震２倍率.BackColor = System.Drawing.SystemColors.Control
        Me.Label制震２倍率.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label制震２倍率.Location = New System.Drawing.Point(134, 48)
        Me.Label制震２倍率.Name = ma.ml.mot()
        Me.Label制震２倍率.Size = New System.Drawing.Size(29, 12)
        Me.Label制震２倍率.TabIndex = 13
        Me.Label制震２倍率.Text = ma.ml.Ъ()
        Me.Label制震２倍率.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.SystemColors.Control
        Me.Label28.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(67, 48)
        Me.Label28.Name = ma.ml.kwv()
        Me.Label28.Size = New System.Drawing.Size(41, 12)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = ma.ml.mou()
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Yellow
        Me.Label27.Location = New System.Drawing.Point(20, 48)
        Me.Label27.Name = ma.ml.kwx()
        Me.Label27.Size = New System.Drawing.Size(17, 12)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = ma.ml.mov()
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Lime
        Me.Label26.Location = New System.Drawing.Point(20, 28)
        Me.Label26.Name = ma.ml.kwz()
        Me.Label26.Size = New System.Drawing.Size(17, 12)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = ma.ml.mov()
        '
        'Label制震１倍率
        '
        Me.Label制震１倍率.AutoSize = True
        Me.Label制震１倍率.BackColor = System.Drawing.SystemColors.Control
        Me.Label制震１倍率.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label制震１倍率.Location = New System.Drawing.Point(134, 28)
        Me.Label制震１倍率.Name = ma.ml.mow()
        Me.Label制震１倍率.Size = New System.Drawing.Size(29, 12)
        Me.Label制震１倍率.TabIndex = 9
        Me.Label制震１倍率.Text = ma.ml.mox()
        Me.Label制震１倍率.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(91, 28)
        Me.Label24.Name = ma.ml.kxd()
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = ma.ml.moy()
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(122, 8)
        Me.Label23.Name = ma.ml.kxf()
        Me.Label23.Size = New System.Drawing.Size(41, 12)
        Me.Label23.TabIndex = 7
        Me.Label23.Text = ma.ml.kmz()
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(71, 8)
        Me.Label22.Name = ma.ml.kxh()
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = ma.ml.moz()
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(176, 8)
        Me.Label21.Name = ma.ml.kxj()
        Me.Label21.Size = New System.Drawing.Size(89, 12)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = ma.ml.mop()
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 8)
        Me.Label20.Name = ma.ml.Г()
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = ma.ml.mpa()
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(279, 8)
        Me.Label19.Name = ma.ml.Е()
        Me.Label19.Size = New System.Drawing.Size(89, 12)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = ma.ml.mpb()
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = ma.ml.mpc()
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape24, Me.LineShape23, Me.LineShape22, Me.LineShape21, Me.LineShape20, Me.LineShape19, Me.LineShape18, Me.LineShape17, Me.LineShape16, Me.LineShape15})
        Me.ShapeContainer2.Size = New System.Drawing.Size(380, 71)
        Me.ShapeContainer2.TabIndex = 0
        Me.ShapeContainer2.TabStop = False
        '
        'LineShape24
        '
        Me.LineShape24.Name = ma.ml.mpd()
        Me.LineShape24.X1 = 376
        Me.LineShape24.X2 = 376
        Me.LineShape24.Y1 = 4
        Me.LineShape24.Y2 = 64
        '
        'LineShape23
        '
        Me.LineShape23.Name = ma.ml.mpe()
        Me.LineShape23.X1 = 272
        Me.LineShape23.X2 = 272
        Me.LineShape23.Y1 = 4
        Me.LineShape23.Y2 = 64
        '
        'LineShape22
        '
        Me.LineShape22.Name = ma.ml.mpf()
        Me.LineShape22.X1 = 169
        Me.LineShape22.X2 = 169
        Me.LineShape22.Y1 = 4
        Me.LineShape22.Y2 = 64
        '
        'LineShape21
        '
        Me.LineShape21.Name = ma.ml.mpg()
        Me.LineShape21.X1 = 114
        Me.LineShape21.X2 = 114
        Me.LineShape21.Y1 = 4
        Me.LineShape21.Y2 = 64
        '
        'LineShape20
        '
        Me.LineShape20.Name = ma.ml.mph()
        Me.LineShape20.X1 = 59
        Me.LineShape20.X2 = 59
        Me.LineShape20.Y1 = 4
        Me.LineShape20.Y2 = 64
        '
        'LineShape19
        '
        Me.LineShape19.Name = ma.ml.mpi()
        Me.LineShape19.X1 = 4
        Me.LineShape19.X2 = 4
        Me.LineShape19.Y1 = 4
        Me.LineShape19.Y2 = 64
        '
        'LineShape18
        '
        Me.LineShape18.Name = ma.ml.mpj()
        Me.LineShape18.X1 = 4
        Me.LineShape18.X2 = 376
        Me.LineShape18.Y1 = 64
        Me.LineShape18.Y2 = 64
        '
        'LineShape17
        '
        Me.LineShape17.Name = ma.ml.mpk()
        Me.LineShape17.X1 = 4
        Me.LineShape17.X2 = 376
        Me.LineShape17.Y1 = 44
        Me.LineShape17.Y2 = 44
        '
        'LineShape16
        '
        Me.LineShape16.Name = ma.ml.mpl()
        Me.LineShape16.X1 = 4
        Me.LineShape16.X2 = 376
        Me.LineShape16.Y1 = 24
        Me.LineShape16.Y2 = 24
        '
        'LineShape15
        '
        Me.LineShape15.Name = ma.ml.mpm()
        Me.LineShape15.X1 = 4
        Me.LineShape15.X2 = 376
        Me.LineShape15.Y1 = 4
        Me.LineShape15.Y2 = 4
        '
        'Group重心剛心
        '
        Me.Group重心剛心.BackColor = System.Drawing.SystemColors.Control
        Me.Group重心剛心.Controls.Add(Me.Label重剛心差Ｙ方向)
        Me.Group重心剛心.Controls.Add(Me.Label重剛心差Ｘ方向)
        Me.Group重心剛心.Controls.Add(Me.Label39)
        Me.Group重心剛心.Controls.Add(Me.Label38)
        Me.Group重心剛心.Controls.Add(Me.Label37)
        Me.Group重心剛心.Controls.Add(Me.Label36)
        Me.Group重心剛心.Controls.Add(Me.Label35)
        Me.Group重心剛心.Controls.Add(Me.Label34)
        Me.Group重心剛心.Controls.Add(Me.ListView1)
        Me.Group重心剛心.ForeColor = System.Drawing.Color.Black
        Me.Group重心剛心.Location = New System.Drawing.Point(404, 8)
        Me.Group重心剛心.Name = ma.ml.mpn()
        Me.Group重心剛心.Size = New System.Drawing.Size(384, 187)
        Me.Group重心剛心.TabIndex = 17
        Me.Group重心剛心.TabStop = False
        Me.Group重心剛心.Text = ma.ml.mpo()
        Me.Group重心剛心.Visible = False
        '
        'Label重剛心差Ｙ方向
        '
        Me.Label重剛心差Ｙ方向.BackColor = System.Drawing.Color.White
        Me.Label重剛心差Ｙ方向.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label重剛心差Ｙ方向.Location = New System.Drawing.Point(183, 165)
        Me.Label重剛心差Ｙ方向.Name = ma.ml.mpp()
        Me.Label重剛心差Ｙ方向.Size = New System.Drawing.Size(71, 12)
        Me.Label重剛心差Ｙ方向.TabIndex = 20
        Me.Label重剛心差Ｙ方向.Text = ma.ml.mpq()
        Me.Label重剛心差Ｙ方向.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label重剛心差Ｘ方向
        '
        Me.Label重剛心差Ｘ方向.BackColor = System.Drawing.Color.White
        Me.Label重剛心差Ｘ方向.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label重剛心差Ｘ方向.Location = New System.Drawing.Point(182, 147)
        Me.Label重剛心差Ｘ方向.Name = ma.ml.mpr()
        Me.Label重剛心差Ｘ方向.Size = New System.Drawing.Size(72, 12)
        Me.Label重剛心差Ｘ方向.TabIndex = 19
        Me.Label重剛心差Ｘ方向.Text = ma.ml.mps()
        Me.Label重剛心差Ｘ方向.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.Location = New System.Drawing.Point(136, 165)
        Me.Label39.Name = ma.ml.leo()
        Me.Label39.Size = New System.Drawing.Size(41, 12)
        Me.Label39.TabIndex = 18
        Me.Label39.Text = ma.ml.ksa()
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.SystemColors.Control
        Me.Label38.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(136, 147)
        Me.Label38.Name = ma.ml.len()
        Me.Label38.Size = New System.Drawing.Size(41, 12)
        Me.Label38.TabIndex = 17
        Me.Label38.Text = ma.ml.ksb()
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(28, 147)
        Me.Label37.Name = ma.ml.ley()
        Me.Label37.Size = New System.Drawing.Size(89, 12)
        Me.Label37.TabIndex = 16
        Me.Label37.Text = ma.ml.mpt()
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.SystemColors.Control
        Me.Label36.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.Location = New System.Drawing.Point(21, 21)
        Me.Label36.Name = ma.ml.lez()
        Me.Label36.Size = New System.Drawing.Size(53, 12)
        Me.Label36.TabIndex = 15
        Me.Label36.Text = ma.ml.mpu()
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(283, 37)
        Me.Label35.Name = ma.ml.lfa()
        Me.Label35.Size = New System.Drawing.Size(29, 12)
        Me.Label35.TabIndex = 14
        Me.Label35.Text = ma.ml.mpv()
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(123, 37)
        Me.Label34.Name = ma.ml.lfb()
        Me.Label34.Size = New System.Drawing.Size(29, 12)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = ma.ml.mpw()
        '
        'ListView1
        '
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.Location = New System.Drawing.Point(5, 52)
        Me.ListView1.Name = ma.ml.tqm()
        Me.ListView1.Scrollable = False
        Me.ListView1.Size = New System.Drawing.Size(373, 92)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Group任意文字Ｘ
        '
        Me.Group任意文字Ｘ.BackColor = System.Drawing.SystemColors.Control
        Me.Group任意文字Ｘ.Controls.Add(Me.DataGridView任意Ｘ)
        Me.Group任意文字Ｘ.ForeColor = System.Drawing.Color.Black
        Me.Group任意文字Ｘ.Location = New System.Drawing.Point(494, 357)
        Me.Group任意文字Ｘ.Name = ma.ml.mpx()
        Me.Group任意文字Ｘ.Size = New System.Drawing.Size(294, 275)
        Me.Group任意文字Ｘ.TabIndex = 18
        Me.Group任意文字Ｘ.TabStop = False
        Me.Group任意文字Ｘ.Text = ma.ml.mpy()
        Me.Group任意文字Ｘ.Visible = False
        '
        'DataGridView任意Ｘ
        '
        Me.DataGridView任意Ｘ.AllowUserToAddRows = False
        Me.DataGridView任意Ｘ.AllowUserToDeleteRows = False
        Me.DataGridView任意Ｘ.AllowUserToResizeColumns = False
        Me.DataGridView任意Ｘ.AllowUserToResizeRows = False
        Me.DataGridView任意Ｘ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView任意Ｘ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.DataGridView任意Ｘ.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView任意Ｘ.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DataGridView任意Ｘ.Location = New System.Drawing.Point(10, 18)
        Me.DataGridView任意Ｘ.MultiSelect = False
        Me.DataGridView任意Ｘ.Name = ma.ml.mpz()
        Me.DataGridView任意Ｘ.RowTemplate.Height = 21
        Me.DataGridView任意Ｘ.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView任意Ｘ.Size = New System.Drawing.Size(275, 250)
        Me.DataGridView任意Ｘ.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = ma.ml.mqa()
        Me.Column1.Name = ma.ml.mqb()
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.ToolTipText = ma.ml.mqc()
        Me.Column1.Width = 107
        '
        'Column2
        '
        Me.Column2.HeaderText = ma.ml.mqd()
        Me.Column2.Name = ma.ml.mqe()
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 107
        '
        'Button設定
        '
        Me.Button設定.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button設定.Location = New System.Drawing.Point(295, 413)
        Me.Button設定.Name = ma.ml.lfy()
        Me.Button設定.Size = New System.Drawing.Size(79, 21)
        Me.Button設定.TabIndex = 19
        Me.Button設定.Tag = ma.ml.Γ()
        Me.Button設定.Text = ma.ml.lfz()
        Me.Button設定.UseVisualStyleBackColor = False
        Me.Button設定.Visible = False
        '
        'Button戻る
        '
        Me.Button戻る.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button戻る.Location = New System.Drawing.Point(390, 413)
        Me.Button戻る.Name = ma.ml.llg()
        Me.Button戻る.Size = New System.Drawing.Size(79, 21)
        Me.Button戻る.TabIndex = 20
        Me.Button戻る.Tag = ma.ml.Α()
        Me.Button戻る.Text = ma.ml.llh()
        Me.Button戻る.UseVisualStyleBackColor = False
        Me.Button戻る.Visible = False
        '
        'Group任意文字Ｙ
        '
        Me.Group任意文字Ｙ.BackColor = System.Drawing.SystemColors.Control
        Me.Group任意文字Ｙ.Controls.Add(Me.DataGridView任意Ｙ)
        Me.Group任意文字Ｙ.ForeColor = System.Drawing.Color.Black
        Me.Group任意文字Ｙ.Location = New System.Drawing.Point(614, 201)
        Me.Group任意文字Ｙ.Name = ma.ml.mqf()
        Me.Group任意文字Ｙ.Size = New System.Drawing.Size(294, 275)
        Me.Group任意文字Ｙ.TabIndex = 21
        Me.Group任意文字Ｙ.TabStop = False
        Me.Group任意文字Ｙ.Text = ma.ml.mqg()
        Me.Group任意文字Ｙ.Visible = False
        '
        'DataGridView任意Ｙ
        '
        Me.DataGridView任意Ｙ.AllowUserToAddRows = False
        Me.DataGridView任意Ｙ.AllowUserToDeleteRows = False
        Me.DataGridView任意Ｙ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView任意Ｙ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.DataGridView任意Ｙ.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView任意Ｙ.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DataGridView任意Ｙ.Location = New System.Drawing.Point(10, 18)
        Me.DataGridView任意Ｙ.MultiSelect = False
        Me.DataGridView任意Ｙ.Name = ma.ml.mqh()
        Me.DataGridView任意Ｙ.RowTemplate.Height = 21
        Me.DataGridView任意Ｙ.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView任意Ｙ.Size = New System.Drawing.Size(275, 250)
        Me.DataGridView任意Ｙ.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = ma.ml.mqa()
        Me.DataGridViewTextBoxColumn1.Name = ma.ml.mqi()
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = ma.ml.mqc()
        Me.DataGridViewTextBoxColumn1.Width = 107
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = ma.ml.mqd()
        Me.DataGridViewTextBoxColumn2.Name = ma.ml.mqj()
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 107
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(442, 312)
        Me.ListBox1.Name = ma.ml.llf()
        Me.ListBox1.Size = New System.Drawing.Size(78, 16)
        Me.ListBox1.TabIndex = 22
        Me.ListBox1.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(442, 334)
        Me.ListBox2.Name = ma.ml.mcn()
        Me.ListBox2.Size = New System.Drawing.Size(121, 16)
        Me.ListBox2.TabIndex = 23
        Me.ListBox2.Visible = False
        '
        'Group水平構面仕様
        '
        Me.Group水平構面仕様.BackColor = System.Drawing.SystemColors.Control
        Me.Group水平構面仕様.Controls.Add(Me.Label13)
        Me.Group水平構面仕様.Controls.Add(Me.Label12)
        Me.Group水平構面仕様.Controls.Add(Me.Check最前面)
        Me.Group水平構面仕様.Controls.Add(Me.Label仕様番号)
        Me.Group水平構面仕様.Controls.Add(Me.ListView3)
        Me.Group水平構面仕様.Controls.Add(Me.Label11)
        Me.Group水平構面仕様.ForeColor = System.Drawing.Color.Black
        Me.Group水平構面仕様.Location = New System.Drawing.Point(806, 364)
        Me.Group水平構面仕様.Name = ma.ml.mqk()
        Me.Group水平構面仕様.Size = New System.Drawing.Size(768, 250)
        Me.Group水平構面仕様.TabIndex = 24
        Me.Group水平構面仕様.TabStop = False
        Me.Group水平構面仕様.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.Font = New System.Drawing.Font(ma.ml.Ό(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(230, 221)
        Me.Label13.Name = ma.ml.Ψ()
        Me.Label13.Size = New System.Drawing.Size(50, 20)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = ma.ml.ldc()
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Blue
        Me.Label12.Font = New System.Drawing.Font(ma.ml.Ό(), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(280, 221)
        Me.Label12.Name = ma.ml.έ()
        Me.Label12.Size = New System.Drawing.Size(60, 20)
        Me.Label12.TabIndex = 6
        Me.Label12.Tag = ""
        Me.Label12.Text = ma.ml.lvh()
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Check最前面
        '
        Me.Check最前面.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Check最前面.AutoSize = True
        Me.Check最前面.Font = New System.Drawing.Font(ma.ml.lkp(), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check最前面.Location = New System.Drawing.Point(600, 221)
        Me.Check最前面.Name = ma.ml.mql()
        Me.Check最前面.Size = New System.Drawing.Size(142, 19)
        Me.Check最前面.TabIndex = 5
        Me.Check最前面.Text = ma.ml.mqm()
        Me.Check最前面.UseVisualStyleBackColor = True
        '
        'Label仕様番号
        '
        Me.Label仕様番号.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label仕様番号.BackColor = System.Drawing.Color.Blue
        Me.Label仕様番号.Font = New System.Drawing.Font(ma.ml.Ό(), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label仕様番号.ForeColor = System.Drawing.Color.White
        Me.Label仕様番号.Location = New System.Drawing.Point(155, 221)
        Me.Label仕様番号.Name = ma.ml.ljj()
        Me.Label仕様番号.Size = New System.Drawing.Size(60, 20)
        Me.Label仕様番号.TabIndex = 2
        Me.Label仕様番号.Tag = ""
        Me.Label仕様番号.Text = ma.ml.lvh()
        Me.Label仕様番号.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView3.AutoArrange = False
        Me.ListView3.BackColor = System.Drawing.Color.White
        Me.ListView3.Font = New System.Drawing.Font(ma.ml.Ό(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView3.FullRowSelect = True
        Me.ListView3.GridLines = True
        Me.ListView3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView3.Location = New System.Drawing.Point(4, 12)
        Me.ListView3.MultiSelect = False
        Me.ListView3.Name = ma.ml.mqn()
        Me.ListView3.Size = New System.Drawing.Size(760, 200)
        Me.ListView3.TabIndex = 1
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.Font = New System.Drawing.Font(ma.ml.Ό(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(35, 221)
        Me.Label11.Name = ma.ml.α()
        Me.Label11.Size = New System.Drawing.Size(120, 20)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = ma.ml.mqo()
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Group早見表ZEH
        '
        Me.Group早見表ZEH.Controls.Add(Me.Text地域係数)
        Me.Group早見表ZEH.Controls.Add(Me.Label49)
        Me.Group早見表ZEH.Controls.Add(Me.Label多雪区域)
        Me.Group早見表ZEH.Controls.Add(Me.Label床面積比)
        Me.Group早見表ZEH.Controls.Add(Me.Label２階床)
        Me.Group早見表ZEH.Controls.Add(Me.Label１階床)
        Me.Group早見表ZEH.Controls.Add(Me.Label18)
        Me.Group早見表ZEH.Controls.Add(Me.Label17)
        Me.Group早見表ZEH.Controls.Add(Me.Label16)
        Me.Group早見表ZEH.Controls.Add(Me.GroupBox3)
        Me.Group早見表ZEH.Controls.Add(Me.GroupBox2)
        Me.Group早見表ZEH.Controls.Add(Me.Label15)
        Me.Group早見表ZEH.Controls.Add(Me.Label14)
        Me.Group早見表ZEH.Controls.Add(Me.ListBox3)
        Me.Group早見表ZEH.Controls.Add(Me.Button早見表戻る)
        Me.Group早見表ZEH.Controls.Add(Me.Button早見表設定)
        Me.Group早見表ZEH.Controls.Add(Me.GroupBox1)
        Me.Group早見表ZEH.Location = New System.Drawing.Point(554, 638)
        Me.Group早見表ZEH.Name = ma.ml.mqp()
        Me.Group早見表ZEH.Size = New System.Drawing.Size(487, 310)
        Me.Group早見表ZEH.TabIndex = 25
        Me.Group早見表ZEH.TabStop = False
        Me.Group早見表ZEH.Visible = False
        '
        'Text地域係数
        '
        Me.Text地域係数.Location = New System.Drawing.Point(400, 249)
        Me.Text地域係数.Name = ma.ml.mqq()
        Me.Text地域係数.Size = New System.Drawing.Size(50, 19)
        Me.Text地域係数.TabIndex = 37
        Me.Text地域係数.Tag = ma.ml.Γ()
        Me.Text地域係数.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.SystemColors.Control
        Me.Label49.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label49.Location = New System.Drawing.Point(313, 252)
        Me.Label49.Name = ma.ml.ldw()
        Me.Label49.Size = New System.Drawing.Size(77, 12)
        Me.Label49.TabIndex = 36
        Me.Label49.Text = ma.ml.mqr()
        '
        'Label多雪区域
        '
        Me.Label多雪区域.BackColor = System.Drawing.SystemColors.Window
        Me.Label多雪区域.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label多雪区域.Location = New System.Drawing.Point(73, 293)
        Me.Label多雪区域.Name = ma.ml.mqs()
        Me.Label多雪区域.Size = New System.Drawing.Size(195, 14)
        Me.Label多雪区域.TabIndex = 34
        Me.Label多雪区域.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label多雪区域.Visible = False
        '
        'Label床面積比
        '
        Me.Label床面積比.BackColor = System.Drawing.SystemColors.Window
        Me.Label床面積比.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label床面積比.Location = New System.Drawing.Point(180, 275)
        Me.Label床面積比.Name = ma.ml.mqt()
        Me.Label床面積比.Size = New System.Drawing.Size(55, 14)
        Me.Label床面積比.TabIndex = 33
        Me.Label床面積比.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label２階床
        '
        Me.Label２階床.BackColor = System.Drawing.SystemColors.Window
        Me.Label２階床.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label２階床.Location = New System.Drawing.Point(110, 275)
        Me.Label２階床.Name = ma.ml.mqu()
        Me.Label２階床.Size = New System.Drawing.Size(55, 14)
        Me.Label２階床.TabIndex = 32
        Me.Label２階床.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label１階床
        '
        Me.Label１階床.BackColor = System.Drawing.SystemColors.Window
        Me.Label１階床.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label１階床.Location = New System.Drawing.Point(40, 275)
        Me.Label１階床.Name = ma.ml.mqv()
        Me.Label１階床.Size = New System.Drawing.Size(55, 14)
        Me.Label１階床.TabIndex = 31
        Me.Label１階床.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(180, 260)
        Me.Label18.Name = ma.ml.З()
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = ma.ml.mqw()
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(105, 260)
        Me.Label17.Name = ma.ml.К()
        Me.Label17.Size = New System.Drawing.Size(65, 12)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = ma.ml.mqx()
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(35, 260)
        Me.Label16.Name = ma.ml.Ѓ()
        Me.Label16.Size = New System.Drawing.Size(65, 12)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = ma.ml.mqy()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Radio階高3)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.Radio階高2)
        Me.GroupBox3.Controls.Add(Me.Radio階高1)
        Me.GroupBox3.Location = New System.Drawing.Point(384, 16)
        Me.GroupBox3.Name = ma.ml.ο()
        Me.GroupBox3.Size = New System.Drawing.Size(97, 106)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = ma.ml.mqz()
        '
        'Radio階高3
        '
        Me.Radio階高3.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio階高3.Location = New System.Drawing.Point(8, 77)
        Me.Radio階高3.Name = ma.ml.mra()
        Me.Radio階高3.Size = New System.Drawing.Size(80, 22)
        Me.Radio階高3.TabIndex = 27
        Me.Radio階高3.TabStop = True
        Me.Radio階高3.Text = ma.ml.mld()
        Me.Radio階高3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio階高3.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.SystemColors.Control
        Me.Label48.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label48.Location = New System.Drawing.Point(15, 15)
        Me.Label48.Name = ma.ml.ldv()
        Me.Label48.Size = New System.Drawing.Size(65, 12)
        Me.Label48.TabIndex = 26
        Me.Label48.Text = ma.ml.mla()
        '
        'Radio階高2
        '
        Me.Radio階高2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio階高2.Location = New System.Drawing.Point(8, 54)
        Me.Radio階高2.Name = ma.ml.mrb()
        Me.Radio階高2.Size = New System.Drawing.Size(80, 22)
        Me.Radio階高2.TabIndex = 2
        Me.Radio階高2.TabStop = True
        Me.Radio階高2.Text = ma.ml.mlc()
        Me.Radio階高2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio階高2.UseVisualStyleBackColor = True
        '
        'Radio階高1
        '
        Me.Radio階高1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio階高1.Location = New System.Drawing.Point(8, 31)
        Me.Radio階高1.Name = ma.ml.tqn()
        Me.Radio階高1.Size = New System.Drawing.Size(80, 22)
        Me.Radio階高1.TabIndex = 1
        Me.Radio階高1.TabStop = True
        Me.Radio階高1.Text = ma.ml.mlb()
        Me.Radio階高1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio階高1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Radio太陽Ｐ2)
        Me.GroupBox2.Controls.Add(Me.Radio太陽Ｐ1)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 16)
        Me.GroupBox2.Name = ma.ml.mcz()
        Me.GroupBox2.Size = New System.Drawing.Size(74, 106)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ma.ml.mrc()
        '
        'Radio太陽Ｐ2
        '
        Me.Radio太陽Ｐ2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio太陽Ｐ2.Location = New System.Drawing.Point(8, 31)
        Me.Radio太陽Ｐ2.Name = ma.ml.mrd()
        Me.Radio太陽Ｐ2.Size = New System.Drawing.Size(60, 22)
        Me.Radio太陽Ｐ2.TabIndex = 2
        Me.Radio太陽Ｐ2.TabStop = True
        Me.Radio太陽Ｐ2.Text = ma.ml.lnv()
        Me.Radio太陽Ｐ2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio太陽Ｐ2.UseVisualStyleBackColor = True
        '
        'Radio太陽Ｐ1
        '
        Me.Radio太陽Ｐ1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio太陽Ｐ1.Location = New System.Drawing.Point(8, 54)
        Me.Radio太陽Ｐ1.Name = ma.ml.mre()
        Me.Radio太陽Ｐ1.Size = New System.Drawing.Size(60, 22)
        Me.Radio太陽Ｐ1.TabIndex = 1
        Me.Radio太陽Ｐ1.TabStop = True
        Me.Radio太陽Ｐ1.Text = ma.ml.mrf()
        Me.Radio太陽Ｐ1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio太陽Ｐ1.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(160, 17)
        Me.Label15.Name = ma.ml.Υ()
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = ma.ml.mrg()
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(40, 17)
        Me.Label14.Name = ma.ml.Π()
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = ma.ml.mrh()
        '
        'ListBox3
        '
        Me.ListBox3.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(4, 33)
        Me.ListBox3.Name = ma.ml.mco()
        Me.ListBox3.Size = New System.Drawing.Size(290, 208)
        Me.ListBox3.TabIndex = 23
        '
        'Button早見表戻る
        '
        Me.Button早見表戻る.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button早見表戻る.Location = New System.Drawing.Point(395, 278)
        Me.Button早見表戻る.Name = ma.ml.mri()
        Me.Button早見表戻る.Size = New System.Drawing.Size(80, 21)
        Me.Button早見表戻る.TabIndex = 21
        Me.Button早見表戻る.Tag = ma.ml.Α()
        Me.Button早見表戻る.Text = ma.ml.llh()
        Me.Button早見表戻る.UseVisualStyleBackColor = False
        '
        'Button早見表設定
        '
        Me.Button早見表設定.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button早見表設定.Location = New System.Drawing.Point(313, 278)
        Me.Button早見表設定.Name = ma.ml.mrj()
        Me.Button早見表設定.Size = New System.Drawing.Size(80, 21)
        Me.Button早見表設定.TabIndex = 20
        Me.Button早見表設定.Tag = ma.ml.Γ()
        Me.Button早見表設定.Text = ma.ml.lfz()
        Me.Button早見表設定.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Radio床面積比09)
        Me.GroupBox1.Controls.Add(Me.Radio床面積比02)
        Me.GroupBox1.Controls.Add(Me.Radio床面積比12)
        Me.GroupBox1.Controls.Add(Me.Radio床面積比04)
        Me.GroupBox1.Controls.Add(Me.Radio床面積比06)
        Me.GroupBox1.Controls.Add(Me.Radio床面積比08)
        Me.GroupBox1.Controls.Add(Me.Radio床面積比10)
        Me.GroupBox1.Location = New System.Drawing.Point(304, 128)
        Me.GroupBox1.Name = ma.ml.Ξ()
        Me.GroupBox1.Size = New System.Drawing.Size(177, 117)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ma.ml.mrk()
        '
        'Radio床面積比09
        '
        Me.Radio床面積比09.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床面積比09.Location = New System.Drawing.Point(8, 63)
        Me.Radio床面積比09.Name = ma.ml.mrl()
        Me.Radio床面積比09.Size = New System.Drawing.Size(80, 22)
        Me.Radio床面積比09.TabIndex = 6
        Me.Radio床面積比09.TabStop = True
        Me.Radio床面積比09.Text = ma.ml.mrm()
        Me.Radio床面積比09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio床面積比09.UseVisualStyleBackColor = True
        '
        'Radio床面積比02
        '
        Me.Radio床面積比02.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床面積比02.Location = New System.Drawing.Point(8, 17)
        Me.Radio床面積比02.Name = ma.ml.mrn()
        Me.Radio床面積比02.Size = New System.Drawing.Size(80, 22)
        Me.Radio床面積比02.TabIndex = 5
        Me.Radio床面積比02.TabStop = True
        Me.Radio床面積比02.Text = ma.ml.mro()
        Me.Radio床面積比02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio床面積比02.UseVisualStyleBackColor = True
        '
        'Radio床面積比12
        '
        Me.Radio床面積比12.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床面積比12.Location = New System.Drawing.Point(8, 86)
        Me.Radio床面積比12.Name = ma.ml.mrp()
        Me.Radio床面積比12.Size = New System.Drawing.Size(80, 22)
        Me.Radio床面積比12.TabIndex = 4
        Me.Radio床面積比12.TabStop = True
        Me.Radio床面積比12.Text = ma.ml.mrq()
        Me.Radio床面積比12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio床面積比12.UseVisualStyleBackColor = True
        '
        'Radio床面積比04
        '
        Me.Radio床面積比04.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床面積比04.Location = New System.Drawing.Point(90, 17)
        Me.Radio床面積比04.Name = ma.ml.mrr()
        Me.Radio床面積比04.Size = New System.Drawing.Size(80, 22)
        Me.Radio床面積比04.TabIndex = 3
        Me.Radio床面積比04.TabStop = True
        Me.Radio床面積比04.Text = ma.ml.mrs()
        Me.Radio床面積比04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio床面積比04.UseVisualStyleBackColor = True
        '
        'Radio床面積比06
        '
        Me.Radio床面積比06.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床面積比06.Location = New System.Drawing.Point(8, 40)
        Me.Radio床面積比06.Name = ma.ml.mrt()
        Me.Radio床面積比06.Size = New System.Drawing.Size(80, 22)
        Me.Radio床面積比06.TabIndex = 2
        Me.Radio床面積比06.TabStop = True
        Me.Radio床面積比06.Text = ma.ml.mru()
        Me.Radio床面積比06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio床面積比06.UseVisualStyleBackColor = True
        '
        'Radio床面積比08
        '
        Me.Radio床面積比08.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床面積比08.Location = New System.Drawing.Point(90, 40)
        Me.Radio床面積比08.Name = ma.ml.mrv()
        Me.Radio床面積比08.Size = New System.Drawing.Size(80, 22)
        Me.Radio床面積比08.TabIndex = 1
        Me.Radio床面積比08.TabStop = True
        Me.Radio床面積比08.Text = ma.ml.mrw()
        Me.Radio床面積比08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio床面積比08.UseVisualStyleBackColor = True
        '
        'Radio床面積比10
        '
        Me.Radio床面積比10.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床面積比10.Location = New System.Drawing.Point(90, 63)
        Me.Radio床面積比10.Name = ma.ml.mrx()
        Me.Radio床面積比10.Size = New System.Drawing.Size(80, 22)
        Me.Radio床面積比10.TabIndex = 0
        Me.Radio床面積比10.TabStop = True
        Me.Radio床面積比10.Text = ma.ml.mry()
        Me.Radio床面積比10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio床面積比10.UseVisualStyleBackColor = True
        '
        'Group柱負担面積
        '
        Me.Group柱負担面積.Controls.Add(Me.Label柱の寸法2)
        Me.Group柱負担面積.Controls.Add(Me.Label柱の材種2)
        Me.Group柱負担面積.Controls.Add(Me.Label土台等寸法2)
        Me.Group柱負担面積.Controls.Add(Me.Label土台等材種2)
        Me.Group柱負担面積.Controls.Add(Me.Label47)
        Me.Group柱負担面積.Controls.Add(Me.Label46)
        Me.Group柱負担面積.Controls.Add(Me.Label45)
        Me.Group柱負担面積.Controls.Add(Me.Label44)
        Me.Group柱負担面積.Controls.Add(Me.Label31)
        Me.Group柱負担面積.Controls.Add(Me.Label30)
        Me.Group柱負担面積.Controls.Add(Me.Label29)
        Me.Group柱負担面積.Controls.Add(Me.Label25)
        Me.Group柱負担面積.Controls.Add(Me.Label２階内部判定A)
        Me.Group柱負担面積.Controls.Add(Me.Label２階外周判定A)
        Me.Group柱負担面積.Controls.Add(Me.Label１階内部判定A)
        Me.Group柱負担面積.Controls.Add(Me.Label１階外周判定A)
        Me.Group柱負担面積.Controls.Add(Me.Label２階内部判定)
        Me.Group柱負担面積.Controls.Add(Me.Label１階内部判定)
        Me.Group柱負担面積.Controls.Add(Me.Label２階外周判定)
        Me.Group柱負担面積.Controls.Add(Me.Label１階外周判定)
        Me.Group柱負担面積.Controls.Add(Me.Label柱の寸法1)
        Me.Group柱負担面積.Controls.Add(Me.Label土台等寸法1)
        Me.Group柱負担面積.Controls.Add(Me.Label柱の材種1)
        Me.Group柱負担面積.Controls.Add(Me.Label土台等材種1)
        Me.Group柱負担面積.Controls.Add(Me.Label負担２階内部柱)
        Me.Group柱負担面積.Controls.Add(Me.Label負担１階内部柱)
        Me.Group柱負担面積.Controls.Add(Me.Label負担２階外周柱)
        Me.Group柱負担面積.Controls.Add(Me.Label負担１階外周柱)
        Me.Group柱負担面積.Controls.Add(Me.Label53)
        Me.Group柱負担面積.Controls.Add(Me.Label52)
        Me.Group柱負担面積.Controls.Add(Me.Label柱２階内部柱)
        Me.Group柱負担面積.Controls.Add(Me.Label柱１階内部柱)
        Me.Group柱負担面積.Controls.Add(Me.Label柱２階外周柱)
        Me.Group柱負担面積.Controls.Add(Me.Label柱１階外周柱)
        Me.Group柱負担面積.Controls.Add(Me.Label土台２階内部柱)
        Me.Group柱負担面積.Controls.Add(Me.Label土台１階内部柱)
        Me.Group柱負担面積.Controls.Add(Me.Label土台２階外周柱)
        Me.Group柱負担面積.Controls.Add(Me.Label土台１階外周柱)
        Me.Group柱負担面積.Controls.Add(Me.Label43)
        Me.Group柱負担面積.Controls.Add(Me.Label42)
        Me.Group柱負担面積.Controls.Add(Me.Label41)
        Me.Group柱負担面積.Controls.Add(Me.Label40)
        Me.Group柱負担面積.Controls.Add(Me.Label33)
        Me.Group柱負担面積.Controls.Add(Me.Label32)
        Me.Group柱負担面積.Controls.Add(Me.Label積雪)
        Me.Group柱負担面積.Controls.Add(Me.Label建物重量)
        Me.Group柱負担面積.Controls.Add(Me.ShapeContainer3)
        Me.Group柱負担面積.Location = New System.Drawing.Point(803, 29)
        Me.Group柱負担面積.Name = ma.ml.mrz()
        Me.Group柱負担面積.Size = New System.Drawing.Size(700, 230)
        Me.Group柱負担面積.TabIndex = 26
        Me.Group柱負担面積.TabStop = False
        Me.Group柱負担面積.Text = ma.ml.msa()
        Me.Group柱負担面積.Visible = False
        '
        'Label柱の寸法2
        '
        Me.Label柱の寸法2.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱の寸法2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱の寸法2.Location = New System.Drawing.Point(570, 75)
        Me.Label柱の寸法2.Name = ma.ml.msb()
        Me.Label柱の寸法2.Size = New System.Drawing.Size(120, 14)
        Me.Label柱の寸法2.TabIndex = 83
        Me.Label柱の寸法2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label柱の材種2
        '
        Me.Label柱の材種2.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱の材種2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱の材種2.Location = New System.Drawing.Point(570, 54)
        Me.Label柱の材種2.Name = ma.ml.msc()
        Me.Label柱の材種2.Size = New System.Drawing.Size(120, 14)
        Me.Label柱の材種2.TabIndex = 82
        Me.Label柱の材種2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台等寸法2
        '
        Me.Label土台等寸法2.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台等寸法2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台等寸法2.Location = New System.Drawing.Point(310, 75)
        Me.Label土台等寸法2.Name = ma.ml.msd()
        Me.Label土台等寸法2.Size = New System.Drawing.Size(120, 14)
        Me.Label土台等寸法2.TabIndex = 81
        Me.Label土台等寸法2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台等材種2
        '
        Me.Label土台等材種2.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台等材種2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台等材種2.Location = New System.Drawing.Point(310, 54)
        Me.Label土台等材種2.Name = ma.ml.mse()
        Me.Label土台等材種2.Size = New System.Drawing.Size(120, 14)
        Me.Label土台等材種2.TabIndex = 80
        Me.Label土台等材種2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.SystemColors.Control
        Me.Label47.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.Location = New System.Drawing.Point(615, 35)
        Me.Label47.Name = ma.ml.ldu()
        Me.Label47.Size = New System.Drawing.Size(29, 12)
        Me.Label47.TabIndex = 79
        Me.Label47.Text = ma.ml.lhr()
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.SystemColors.Control
        Me.Label46.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label46.Location = New System.Drawing.Point(485, 35)
        Me.Label46.Name = ma.ml.lds()
        Me.Label46.Size = New System.Drawing.Size(29, 12)
        Me.Label46.TabIndex = 78
        Me.Label46.Text = ma.ml.lhq()
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.SystemColors.Control
        Me.Label45.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label45.Location = New System.Drawing.Point(147, 76)
        Me.Label45.Name = ma.ml.leg()
        Me.Label45.Size = New System.Drawing.Size(29, 12)
        Me.Label45.TabIndex = 77
        Me.Label45.Text = ma.ml.msf()
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.SystemColors.Control
        Me.Label44.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label44.Location = New System.Drawing.Point(147, 55)
        Me.Label44.Name = ma.ml.lef()
        Me.Label44.Size = New System.Drawing.Size(29, 12)
        Me.Label44.TabIndex = 76
        Me.Label44.Text = ma.ml.msg()
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(355, 35)
        Me.Label31.Name = ma.ml.lag()
        Me.Label31.Size = New System.Drawing.Size(29, 12)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = ma.ml.lhr()
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.Control
        Me.Label30.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(225, 35)
        Me.Label30.Name = ma.ml.lai()
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 74
        Me.Label30.Text = ma.ml.lhq()
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(540, 15)
        Me.Label29.Name = ma.ml.kwt()
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 73
        Me.Label29.Text = ma.ml.msh()
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(240, 15)
        Me.Label25.Name = ma.ml.kxb()
        Me.Label25.Size = New System.Drawing.Size(137, 12)
        Me.Label25.TabIndex = 72
        Me.Label25.Text = ma.ml.msi()
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label２階内部判定A
        '
        Me.Label２階内部判定A.AutoSize = True
        Me.Label２階内部判定A.BackColor = System.Drawing.SystemColors.Control
        Me.Label２階内部判定A.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label２階内部判定A.Location = New System.Drawing.Point(625, 180)
        Me.Label２階内部判定A.Name = ma.ml.msj()
        Me.Label２階内部判定A.Size = New System.Drawing.Size(17, 12)
        Me.Label２階内部判定A.TabIndex = 71
        Me.Label２階内部判定A.Text = ma.ml.lva()
        '
        'Label２階外周判定A
        '
        Me.Label２階外周判定A.AutoSize = True
        Me.Label２階外周判定A.BackColor = System.Drawing.SystemColors.Control
        Me.Label２階外周判定A.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label２階外周判定A.Location = New System.Drawing.Point(526, 180)
        Me.Label２階外周判定A.Name = ma.ml.msk()
        Me.Label２階外周判定A.Size = New System.Drawing.Size(17, 12)
        Me.Label２階外周判定A.TabIndex = 70
        Me.Label２階外周判定A.Text = ma.ml.lva()
        '
        'Label１階内部判定A
        '
        Me.Label１階内部判定A.AutoSize = True
        Me.Label１階内部判定A.BackColor = System.Drawing.SystemColors.Control
        Me.Label１階内部判定A.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label１階内部判定A.Location = New System.Drawing.Point(365, 180)
        Me.Label１階内部判定A.Name = ma.ml.msl()
        Me.Label１階内部判定A.Size = New System.Drawing.Size(17, 12)
        Me.Label１階内部判定A.TabIndex = 69
        Me.Label１階内部判定A.Text = ma.ml.lva()
        '
        'Label１階外周判定A
        '
        Me.Label１階外周判定A.AutoSize = True
        Me.Label１階外周判定A.BackColor = System.Drawing.SystemColors.Control
        Me.Label１階外周判定A.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label１階外周判定A.Location = New System.Drawing.Point(266, 180)
        Me.Label１階外周判定A.Name = ma.ml.msm()
        Me.Label１階外周判定A.Size = New System.Drawing.Size(17, 12)
        Me.Label１階外周判定A.TabIndex = 68
        Me.Label１階外周判定A.Text = ma.ml.lva()
        '
        'Label２階内部判定
        '
        Me.Label２階内部判定.AutoSize = True
        Me.Label２階内部判定.BackColor = System.Drawing.SystemColors.Control
        Me.Label２階内部判定.Font = New System.Drawing.Font(ma.ml.Ό(), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label２階内部判定.ForeColor = System.Drawing.Color.Blue
        Me.Label２階内部判定.Location = New System.Drawing.Point(595, 174)
        Me.Label２階内部判定.Name = ma.ml.msn()
        Me.Label２階内部判定.Size = New System.Drawing.Size(32, 21)
        Me.Label２階内部判定.TabIndex = 67
        Me.Label２階内部判定.Text = ma.ml.mso()
        '
        'Label１階内部判定
        '
        Me.Label１階内部判定.AutoSize = True
        Me.Label１階内部判定.BackColor = System.Drawing.SystemColors.Control
        Me.Label１階内部判定.Font = New System.Drawing.Font(ma.ml.Ό(), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label１階内部判定.ForeColor = System.Drawing.Color.Blue
        Me.Label１階内部判定.Location = New System.Drawing.Point(335, 174)
        Me.Label１階内部判定.Name = ma.ml.msp()
        Me.Label１階内部判定.Size = New System.Drawing.Size(32, 21)
        Me.Label１階内部判定.TabIndex = 66
        Me.Label１階内部判定.Text = ma.ml.mso()
        '
        'Label２階外周判定
        '
        Me.Label２階外周判定.AutoSize = True
        Me.Label２階外周判定.BackColor = System.Drawing.SystemColors.Control
        Me.Label２階外周判定.Font = New System.Drawing.Font(ma.ml.Ό(), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label２階外周判定.ForeColor = System.Drawing.Color.Blue
        Me.Label２階外周判定.Location = New System.Drawing.Point(496, 174)
        Me.Label２階外周判定.Name = ma.ml.msq()
        Me.Label２階外周判定.Size = New System.Drawing.Size(32, 21)
        Me.Label２階外周判定.TabIndex = 65
        Me.Label２階外周判定.Text = ma.ml.mso()
        '
        'Label１階外周判定
        '
        Me.Label１階外周判定.AutoSize = True
        Me.Label１階外周判定.BackColor = System.Drawing.SystemColors.Control
        Me.Label１階外周判定.Font = New System.Drawing.Font(ma.ml.Ό(), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label１階外周判定.ForeColor = System.Drawing.Color.Blue
        Me.Label１階外周判定.Location = New System.Drawing.Point(236, 174)
        Me.Label１階外周判定.Name = ma.ml.msr()
        Me.Label１階外周判定.Size = New System.Drawing.Size(32, 21)
        Me.Label１階外周判定.TabIndex = 64
        Me.Label１階外周判定.Text = ma.ml.mso()
        '
        'Label柱の寸法1
        '
        Me.Label柱の寸法1.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱の寸法1.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱の寸法1.Location = New System.Drawing.Point(440, 75)
        Me.Label柱の寸法1.Name = ma.ml.mss()
        Me.Label柱の寸法1.Size = New System.Drawing.Size(120, 14)
        Me.Label柱の寸法1.TabIndex = 63
        Me.Label柱の寸法1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台等寸法1
        '
        Me.Label土台等寸法1.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台等寸法1.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台等寸法1.Location = New System.Drawing.Point(180, 75)
        Me.Label土台等寸法1.Name = ma.ml.mst()
        Me.Label土台等寸法1.Size = New System.Drawing.Size(120, 14)
        Me.Label土台等寸法1.TabIndex = 62
        Me.Label土台等寸法1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label柱の材種1
        '
        Me.Label柱の材種1.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱の材種1.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱の材種1.Location = New System.Drawing.Point(440, 54)
        Me.Label柱の材種1.Name = ma.ml.msu()
        Me.Label柱の材種1.Size = New System.Drawing.Size(120, 14)
        Me.Label柱の材種1.TabIndex = 61
        Me.Label柱の材種1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台等材種1
        '
        Me.Label土台等材種1.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台等材種1.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台等材種1.Location = New System.Drawing.Point(180, 54)
        Me.Label土台等材種1.Name = ma.ml.msv()
        Me.Label土台等材種1.Size = New System.Drawing.Size(120, 14)
        Me.Label土台等材種1.TabIndex = 60
        Me.Label土台等材種1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label負担２階内部柱
        '
        Me.Label負担２階内部柱.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label負担２階内部柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label負担２階内部柱.Location = New System.Drawing.Point(570, 200)
        Me.Label負担２階内部柱.Name = ma.ml.msw()
        Me.Label負担２階内部柱.Size = New System.Drawing.Size(89, 14)
        Me.Label負担２階内部柱.TabIndex = 56
        Me.Label負担２階内部柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label負担１階内部柱
        '
        Me.Label負担１階内部柱.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label負担１階内部柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label負担１階内部柱.Location = New System.Drawing.Point(310, 200)
        Me.Label負担１階内部柱.Name = ma.ml.msx()
        Me.Label負担１階内部柱.Size = New System.Drawing.Size(89, 14)
        Me.Label負担１階内部柱.TabIndex = 55
        Me.Label負担１階内部柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label負担２階外周柱
        '
        Me.Label負担２階外周柱.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label負担２階外周柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label負担２階外周柱.Location = New System.Drawing.Point(471, 200)
        Me.Label負担２階外周柱.Name = ma.ml.msy()
        Me.Label負担２階外周柱.Size = New System.Drawing.Size(89, 14)
        Me.Label負担２階外周柱.TabIndex = 54
        Me.Label負担２階外周柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label負担１階外周柱
        '
        Me.Label負担１階外周柱.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label負担１階外周柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label負担１階外周柱.Location = New System.Drawing.Point(211, 200)
        Me.Label負担１階外周柱.Name = ma.ml.msz()
        Me.Label負担１階外周柱.Size = New System.Drawing.Size(89, 14)
        Me.Label負担１階外周柱.TabIndex = 53
        Me.Label負担１階外周柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.SystemColors.Control
        Me.Label53.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.Location = New System.Drawing.Point(20, 135)
        Me.Label53.Name = ma.ml.ldm()
        Me.Label53.Size = New System.Drawing.Size(77, 24)
        Me.Label53.TabIndex = 52
        Me.Label53.Text = ma.ml.mta()
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.SystemColors.Control
        Me.Label52.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.Location = New System.Drawing.Point(20, 193)
        Me.Label52.Name = ma.ml.ldl()
        Me.Label52.Size = New System.Drawing.Size(77, 24)
        Me.Label52.TabIndex = 51
        Me.Label52.Text = ma.ml.mtb()
        '
        'Label柱２階内部柱
        '
        Me.Label柱２階内部柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱２階内部柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱２階内部柱.Location = New System.Drawing.Point(570, 155)
        Me.Label柱２階内部柱.Name = ma.ml.mtc()
        Me.Label柱２階内部柱.Size = New System.Drawing.Size(89, 14)
        Me.Label柱２階内部柱.TabIndex = 50
        Me.Label柱２階内部柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label柱１階内部柱
        '
        Me.Label柱１階内部柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱１階内部柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱１階内部柱.Location = New System.Drawing.Point(310, 155)
        Me.Label柱１階内部柱.Name = ma.ml.mtd()
        Me.Label柱１階内部柱.Size = New System.Drawing.Size(89, 14)
        Me.Label柱１階内部柱.TabIndex = 49
        Me.Label柱１階内部柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label柱２階外周柱
        '
        Me.Label柱２階外周柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱２階外周柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱２階外周柱.Location = New System.Drawing.Point(471, 155)
        Me.Label柱２階外周柱.Name = ma.ml.mte()
        Me.Label柱２階外周柱.Size = New System.Drawing.Size(89, 14)
        Me.Label柱２階外周柱.TabIndex = 48
        Me.Label柱２階外周柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label柱１階外周柱
        '
        Me.Label柱１階外周柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label柱１階外周柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label柱１階外周柱.Location = New System.Drawing.Point(211, 155)
        Me.Label柱１階外周柱.Name = ma.ml.mtf()
        Me.Label柱１階外周柱.Size = New System.Drawing.Size(89, 14)
        Me.Label柱１階外周柱.TabIndex = 47
        Me.Label柱１階外周柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台２階内部柱
        '
        Me.Label土台２階内部柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台２階内部柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台２階内部柱.Location = New System.Drawing.Point(570, 130)
        Me.Label土台２階内部柱.Name = ma.ml.mtg()
        Me.Label土台２階内部柱.Size = New System.Drawing.Size(89, 14)
        Me.Label土台２階内部柱.TabIndex = 46
        Me.Label土台２階内部柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台１階内部柱
        '
        Me.Label土台１階内部柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台１階内部柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台１階内部柱.Location = New System.Drawing.Point(310, 130)
        Me.Label土台１階内部柱.Name = ma.ml.ªª()
        Me.Label土台１階内部柱.Size = New System.Drawing.Size(89, 14)
        Me.Label土台１階内部柱.TabIndex = 45
        Me.Label土台１階内部柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台２階外周柱
        '
        Me.Label土台２階外周柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台２階外周柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台２階外周柱.Location = New System.Drawing.Point(471, 130)
        Me.Label土台２階外周柱.Name = ma.ml.mth()
        Me.Label土台２階外周柱.Size = New System.Drawing.Size(89, 14)
        Me.Label土台２階外周柱.TabIndex = 44
        Me.Label土台２階外周柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label土台１階外周柱
        '
        Me.Label土台１階外周柱.BackColor = System.Drawing.SystemColors.Window
        Me.Label土台１階外周柱.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label土台１階外周柱.Location = New System.Drawing.Point(211, 130)
        Me.Label土台１階外周柱.Name = ma.ml.mti()
        Me.Label土台１階外周柱.Size = New System.Drawing.Size(89, 14)
        Me.Label土台１階外周柱.TabIndex = 43
        Me.Label土台１階外周柱.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.SystemColors.Control
        Me.Label43.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label43.Location = New System.Drawing.Point(570, 113)
        Me.Label43.Name = ma.ml.lee()
        Me.Label43.Size = New System.Drawing.Size(89, 12)
        Me.Label43.TabIndex = 42
        Me.Label43.Text = ma.ml.mtj()
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.Location = New System.Drawing.Point(310, 113)
        Me.Label42.Name = ma.ml.led()
        Me.Label42.Size = New System.Drawing.Size(89, 12)
        Me.Label42.TabIndex = 41
        Me.Label42.Text = ma.ml.mtk()
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.SystemColors.Control
        Me.Label41.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.Location = New System.Drawing.Point(471, 113)
        Me.Label41.Name = ma.ml.leq()
        Me.Label41.Size = New System.Drawing.Size(89, 12)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = ma.ml.mtl()
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.Location = New System.Drawing.Point(211, 113)
        Me.Label40.Name = ma.ml.lep()
        Me.Label40.Size = New System.Drawing.Size(89, 12)
        Me.Label40.TabIndex = 39
        Me.Label40.Text = ma.ml.mtm()
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(122, 158)
        Me.Label33.Name = ma.ml.lay()
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 38
        Me.Label33.Text = ma.ml.msh()
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(105, 126)
        Me.Label32.Name = ma.ml.law()
        Me.Label32.Size = New System.Drawing.Size(89, 24)
        Me.Label32.TabIndex = 37
        Me.Label32.Text = ma.ml.mtn()
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label積雪
        '
        Me.Label積雪.BackColor = System.Drawing.SystemColors.Window
        Me.Label積雪.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label積雪.Location = New System.Drawing.Point(12, 54)
        Me.Label積雪.Name = ma.ml.ªµ()
        Me.Label積雪.Size = New System.Drawing.Size(120, 14)
        Me.Label積雪.TabIndex = 36
        Me.Label積雪.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label建物重量
        '
        Me.Label建物重量.BackColor = System.Drawing.SystemColors.Window
        Me.Label建物重量.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label建物重量.Location = New System.Drawing.Point(12, 32)
        Me.Label建物重量.Name = ma.ml.mto()
        Me.Label建物重量.Size = New System.Drawing.Size(120, 14)
        Me.Label建物重量.TabIndex = 34
        Me.Label建物重量.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(3, 15)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = ma.ml.mtp()
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape27})
        Me.ShapeContainer3.Size = New System.Drawing.Size(694, 212)
        Me.ShapeContainer3.TabIndex = 57
        Me.ShapeContainer3.TabStop = False
        '
        'LineShape27
        '
        Me.LineShape27.Name = ma.ml.mtq()
        Me.LineShape27.X1 = 8
        Me.LineShape27.X2 = 680
        Me.LineShape27.Y1 = 89
        Me.LineShape27.Y2 = 89
        '
        'Button通芯変更
        '
        Me.Button通芯変更.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button通芯変更.Location = New System.Drawing.Point(295, 380)
        Me.Button通芯変更.Name = ma.ml.mtr()
        Me.Button通芯変更.Size = New System.Drawing.Size(79, 21)
        Me.Button通芯変更.TabIndex = 27
        Me.Button通芯変更.Tag = ma.ml.Γ()
        Me.Button通芯変更.Text = ma.ml.lfz()
        Me.Button通芯変更.UseVisualStyleBackColor = False
        Me.Button通芯変更.Visible = False
        '
        'Group表計算ツール入力
        '
        Me.Group表計算ツール入力.Controls.Add(Me.Label注意3)
        Me.Group表計算ツール入力.Controls.Add(Me.Label51)
        Me.Group表計算ツール入力.Controls.Add(Me.GroupBox6)
        Me.Group表計算ツール入力.Controls.Add(Me.GroupBox5)
        Me.Group表計算ツール入力.Controls.Add(Me.GroupBox114)
        Me.Group表計算ツール入力.Controls.Add(Me.GroupBox8)
        Me.Group表計算ツール入力.Controls.Add(Me.GroupBox4)
        Me.Group表計算ツール入力.Controls.Add(Me.Label注意2)
        Me.Group表計算ツール入力.Controls.Add(Me.Label注意1)
        Me.Group表計算ツール入力.Controls.Add(Me.GroupBox74)
        Me.Group表計算ツール入力.Controls.Add(Me.Check方法2性能)
        Me.Group表計算ツール入力.Controls.Add(Me.Group耐震等級)
        Me.Group表計算ツール入力.Controls.Add(Me.Button表計算ツール戻る)
        Me.Group表計算ツール入力.Controls.Add(Me.Button表計算ツール設定)
        Me.Group表計算ツール入力.Location = New System.Drawing.Point(27, 45)
        Me.Group表計算ツール入力.Name = ma.ml.ªº()
        Me.Group表計算ツール入力.Size = New System.Drawing.Size(600, 400)
        Me.Group表計算ツール入力.TabIndex = 30
        Me.Group表計算ツール入力.TabStop = False
        Me.Group表計算ツール入力.Visible = False
        '
        'Label注意3
        '
        Me.Label注意3.AutoSize = True
        Me.Label注意3.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label注意3.Location = New System.Drawing.Point(370, 315)
        Me.Label注意3.Name = ma.ml.mts()
        Me.Label注意3.Size = New System.Drawing.Size(221, 24)
        Me.Label注意3.TabIndex = 232
        Me.Label注意3.Text = ma.ml.mtt()
        Me.Label注意3.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label51.Location = New System.Drawing.Point(260, 130)
        Me.Label51.Name = ma.ml.ldk()
        Me.Label51.Size = New System.Drawing.Size(161, 48)
        Me.Label51.TabIndex = 230
        Me.Label51.Text = ma.ml.mtu()
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Group柱負担入力１階)
        Me.GroupBox6.Controls.Add(Me.Label315)
        Me.GroupBox6.Controls.Add(Me.Group柱負担入力２階)
        Me.GroupBox6.Controls.Add(Me.Label314)
        Me.GroupBox6.Location = New System.Drawing.Point(10, 102)
        Me.GroupBox6.Name = ma.ml.Φ()
        Me.GroupBox6.Size = New System.Drawing.Size(245, 90)
        Me.GroupBox6.TabIndex = 229
        Me.GroupBox6.TabStop = False
        '
        'Group柱負担入力１階
        '
        Me.Group柱負担入力１階.BackColor = System.Drawing.SystemColors.Control
        Me.Group柱負担入力１階.Controls.Add(Me.Label313)
        Me.Group柱負担入力１階.Controls.Add(Me.Text柱負担１階床面積)
        Me.Group柱負担入力１階.Controls.Add(Me.Text柱負担１階階高)
        Me.Group柱負担入力１階.Location = New System.Drawing.Point(80, 15)
        Me.Group柱負担入力１階.Name = ma.ml.mtv()
        Me.Group柱負担入力１階.Size = New System.Drawing.Size(75, 65)
        Me.Group柱負担入力１階.TabIndex = 225
        Me.Group柱負担入力１階.TabStop = False
        Me.Group柱負担入力１階.Text = ma.ml.lhq()
        '
        'Label313
        '
        Me.Label313.AutoSize = True
        Me.Label313.Location = New System.Drawing.Point(498, 177)
        Me.Label313.Name = ma.ml.mtw()
        Me.Label313.Size = New System.Drawing.Size(53, 12)
        Me.Label313.TabIndex = 57
        Me.Label313.Text = ma.ml.ªΈ()
        '
        'Text柱負担１階床面積
        '
        Me.Text柱負担１階床面積.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担１階床面積.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担１階床面積.Location = New System.Drawing.Point(10, 40)
        Me.Text柱負担１階床面積.Name = ma.ml.ªΉ()
        Me.Text柱負担１階床面積.ReadOnly = True
        Me.Text柱負担１階床面積.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担１階床面積.TabIndex = 48
        Me.Text柱負担１階床面積.Tag = ma.ml.ªΊ()
        Me.Text柱負担１階床面積.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text柱負担１階階高
        '
        Me.Text柱負担１階階高.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担１階階高.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担１階階高.Location = New System.Drawing.Point(10, 15)
        Me.Text柱負担１階階高.Name = ma.ml.ªΌ()
        Me.Text柱負担１階階高.ReadOnly = True
        Me.Text柱負担１階階高.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担１階階高.TabIndex = 47
        Me.Text柱負担１階階高.Tag = ma.ml.ªΊ()
        Me.Text柱負担１階階高.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label315
        '
        Me.Label315.AutoSize = True
        Me.Label315.Location = New System.Drawing.Point(10, 58)
        Me.Label315.Name = ma.ml.ªΎ()
        Me.Label315.Size = New System.Drawing.Size(69, 12)
        Me.Label315.TabIndex = 227
        Me.Label315.Text = ma.ml.ªΏ()
        '
        'Group柱負担入力２階
        '
        Me.Group柱負担入力２階.BackColor = System.Drawing.SystemColors.Control
        Me.Group柱負担入力２階.Controls.Add(Me.Label318)
        Me.Group柱負担入力２階.Controls.Add(Me.Text柱負担２階床面積)
        Me.Group柱負担入力２階.Controls.Add(Me.Text柱負担２階階高)
        Me.Group柱負担入力２階.Location = New System.Drawing.Point(160, 15)
        Me.Group柱負担入力２階.Name = ma.ml.ªΐ()
        Me.Group柱負担入力２階.Size = New System.Drawing.Size(75, 65)
        Me.Group柱負担入力２階.TabIndex = 228
        Me.Group柱負担入力２階.TabStop = False
        Me.Group柱負担入力２階.Text = ma.ml.lhr()
        '
        'Label318
        '
        Me.Label318.AutoSize = True
        Me.Label318.Location = New System.Drawing.Point(498, 177)
        Me.Label318.Name = ma.ml.ªΑ()
        Me.Label318.Size = New System.Drawing.Size(53, 12)
        Me.Label318.TabIndex = 57
        Me.Label318.Text = ma.ml.ªΈ()
        '
        'Text柱負担２階床面積
        '
        Me.Text柱負担２階床面積.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担２階床面積.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担２階床面積.Location = New System.Drawing.Point(10, 40)
        Me.Text柱負担２階床面積.Name = ma.ml.ªΒ()
        Me.Text柱負担２階床面積.ReadOnly = True
        Me.Text柱負担２階床面積.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担２階床面積.TabIndex = 48
        Me.Text柱負担２階床面積.Tag = ma.ml.ªΊ()
        Me.Text柱負担２階床面積.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text柱負担２階階高
        '
        Me.Text柱負担２階階高.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担２階階高.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担２階階高.Location = New System.Drawing.Point(10, 15)
        Me.Text柱負担２階階高.Name = ma.ml.ªΓ()
        Me.Text柱負担２階階高.ReadOnly = True
        Me.Text柱負担２階階高.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担２階階高.TabIndex = 47
        Me.Text柱負担２階階高.Tag = ma.ml.ªΊ()
        Me.Text柱負担２階階高.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label314
        '
        Me.Label314.AutoSize = True
        Me.Label314.Location = New System.Drawing.Point(10, 33)
        Me.Label314.Name = ma.ml.ªΔ()
        Me.Label314.Size = New System.Drawing.Size(62, 12)
        Me.Label314.TabIndex = 226
        Me.Label314.Text = ma.ml.ªΕ()
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label930)
        Me.GroupBox5.Controls.Add(Me.Label461)
        Me.GroupBox5.Controls.Add(Me.Text柱負担性能Z)
        Me.GroupBox5.Controls.Add(Me.Label462)
        Me.GroupBox5.Controls.Add(Me.Text柱負担Rt)
        Me.GroupBox5.Controls.Add(Me.Text柱負担Z)
        Me.GroupBox5.Location = New System.Drawing.Point(430, 102)
        Me.GroupBox5.Name = ma.ml.ί()
        Me.GroupBox5.Size = New System.Drawing.Size(160, 90)
        Me.GroupBox5.TabIndex = 224
        Me.GroupBox5.TabStop = False
        '
        'Label930
        '
        Me.Label930.AutoSize = True
        Me.Label930.Location = New System.Drawing.Point(22, 43)
        Me.Label930.Name = ma.ml.ªΖ()
        Me.Label930.Size = New System.Drawing.Size(76, 12)
        Me.Label930.TabIndex = 223
        Me.Label930.Text = ma.ml.ªΗ()
        Me.Label930.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label461
        '
        Me.Label461.AutoSize = True
        Me.Label461.Location = New System.Drawing.Point(10, 21)
        Me.Label461.Name = ma.ml.ªΘ()
        Me.Label461.Size = New System.Drawing.Size(88, 12)
        Me.Label461.TabIndex = 218
        Me.Label461.Text = ma.ml.ªΙ()
        Me.Label461.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text柱負担性能Z
        '
        Me.Text柱負担性能Z.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text柱負担性能Z.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担性能Z.Location = New System.Drawing.Point(105, 40)
        Me.Text柱負担性能Z.Name = ma.ml.ªΚ()
        Me.Text柱負担性能Z.Size = New System.Drawing.Size(46, 19)
        Me.Text柱負担性能Z.TabIndex = 222
        Me.Text柱負担性能Z.Tag = ma.ml.ªΊ()
        Me.Text柱負担性能Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label462
        '
        Me.Label462.AutoSize = True
        Me.Label462.Location = New System.Drawing.Point(10, 65)
        Me.Label462.Name = ma.ml.ªΛ()
        Me.Label462.Size = New System.Drawing.Size(93, 12)
        Me.Label462.TabIndex = 219
        Me.Label462.Text = ma.ml.ªΜ()
        Me.Label462.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text柱負担Rt
        '
        Me.Text柱負担Rt.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担Rt.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担Rt.Location = New System.Drawing.Point(105, 62)
        Me.Text柱負担Rt.Name = ma.ml.ªΞ()
        Me.Text柱負担Rt.ReadOnly = True
        Me.Text柱負担Rt.Size = New System.Drawing.Size(46, 19)
        Me.Text柱負担Rt.TabIndex = 221
        Me.Text柱負担Rt.Tag = ma.ml.ªΊ()
        Me.Text柱負担Rt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text柱負担Z
        '
        Me.Text柱負担Z.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text柱負担Z.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担Z.Location = New System.Drawing.Point(105, 18)
        Me.Text柱負担Z.Name = ma.ml.ªΟ()
        Me.Text柱負担Z.Size = New System.Drawing.Size(46, 19)
        Me.Text柱負担Z.TabIndex = 220
        Me.Text柱負担Z.Tag = ma.ml.ªΊ()
        Me.Text柱負担Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox114
        '
        Me.GroupBox114.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox114.Controls.Add(Me.Radio建物用途2)
        Me.GroupBox114.Controls.Add(Me.Radio建物用途1)
        Me.GroupBox114.Location = New System.Drawing.Point(10, 12)
        Me.GroupBox114.Name = ma.ml.ªΠ()
        Me.GroupBox114.Size = New System.Drawing.Size(85, 85)
        Me.GroupBox114.TabIndex = 84
        Me.GroupBox114.TabStop = False
        Me.GroupBox114.Text = ma.ml.ªΡ()
        '
        'Radio建物用途2
        '
        Me.Radio建物用途2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio建物用途2.Location = New System.Drawing.Point(7, 46)
        Me.Radio建物用途2.Name = ma.ml.ªΣ()
        Me.Radio建物用途2.Size = New System.Drawing.Size(68, 28)
        Me.Radio建物用途2.TabIndex = 3
        Me.Radio建物用途2.TabStop = True
        Me.Radio建物用途2.Text = ma.ml.ªΤ()
        Me.Radio建物用途2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio建物用途2.UseVisualStyleBackColor = True
        '
        'Radio建物用途1
        '
        Me.Radio建物用途1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio建物用途1.Location = New System.Drawing.Point(7, 18)
        Me.Radio建物用途1.Name = ma.ml.ªΥ()
        Me.Radio建物用途1.Size = New System.Drawing.Size(68, 28)
        Me.Radio建物用途1.TabIndex = 2
        Me.Radio建物用途1.TabStop = True
        Me.Radio建物用途1.Text = ma.ml.ªΦ()
        Me.Radio建物用途1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio建物用途1.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.Radio３種地盤)
        Me.GroupBox8.Controls.Add(Me.Radio２種地盤)
        Me.GroupBox8.Controls.Add(Me.Radio１種地盤)
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(105, 12)
        Me.GroupBox8.Name = ma.ml.ªΧ()
        Me.GroupBox8.Size = New System.Drawing.Size(95, 85)
        Me.GroupBox8.TabIndex = 83
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = ma.ml.ªΨ()
        '
        'Radio３種地盤
        '
        Me.Radio３種地盤.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio３種地盤.Location = New System.Drawing.Point(10, 57)
        Me.Radio３種地盤.Name = ma.ml.ªΩ()
        Me.Radio３種地盤.Size = New System.Drawing.Size(77, 20)
        Me.Radio３種地盤.TabIndex = 3
        Me.Radio３種地盤.TabStop = True
        Me.Radio３種地盤.Text = ma.ml.ªΪ()
        Me.Radio３種地盤.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio３種地盤.UseVisualStyleBackColor = True
        '
        'Radio２種地盤
        '
        Me.Radio２種地盤.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio２種地盤.Location = New System.Drawing.Point(10, 36)
        Me.Radio２種地盤.Name = ma.ml.ªΫ()
        Me.Radio２種地盤.Size = New System.Drawing.Size(77, 20)
        Me.Radio２種地盤.TabIndex = 2
        Me.Radio２種地盤.TabStop = True
        Me.Radio２種地盤.Text = ma.ml.ªά()
        Me.Radio２種地盤.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio２種地盤.UseVisualStyleBackColor = True
        '
        'Radio１種地盤
        '
        Me.Radio１種地盤.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio１種地盤.Location = New System.Drawing.Point(10, 15)
        Me.Radio１種地盤.Name = ma.ml.ªέ()
        Me.Radio１種地盤.Size = New System.Drawing.Size(77, 20)
        Me.Radio１種地盤.TabIndex = 1
        Me.Radio１種地盤.TabStop = True
        Me.Radio１種地盤.Text = ma.ml.ªή()
        Me.Radio１種地盤.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio１種地盤.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label321)
        Me.GroupBox4.Controls.Add(Me.Label319)
        Me.GroupBox4.Controls.Add(Me.Label320)
        Me.GroupBox4.Controls.Add(Me.Combo柱負担太陽光)
        Me.GroupBox4.Controls.Add(Me.Combo柱負担外壁仕様)
        Me.GroupBox4.Controls.Add(Me.Combo柱負担屋根仕様)
        Me.GroupBox4.Location = New System.Drawing.Point(210, 12)
        Me.GroupBox4.Name = ma.ml.ªί()
        Me.GroupBox4.Size = New System.Drawing.Size(290, 85)
        Me.GroupBox4.TabIndex = 82
        Me.GroupBox4.TabStop = False
        '
        'Label321
        '
        Me.Label321.AutoSize = True
        Me.Label321.Location = New System.Drawing.Point(9, 59)
        Me.Label321.Name = ma.ml.ªΰ()
        Me.Label321.Size = New System.Drawing.Size(101, 12)
        Me.Label321.TabIndex = 74
        Me.Label321.Text = ma.ml.ªα()
        '
        'Label319
        '
        Me.Label319.AutoSize = True
        Me.Label319.Location = New System.Drawing.Point(18, 17)
        Me.Label319.Name = ma.ml.ªβ()
        Me.Label319.Size = New System.Drawing.Size(63, 12)
        Me.Label319.TabIndex = 72
        Me.Label319.Text = ma.ml.ªγ()
        '
        'Label320
        '
        Me.Label320.AutoSize = True
        Me.Label320.Location = New System.Drawing.Point(18, 38)
        Me.Label320.Name = ma.ml.ªδ()
        Me.Label320.Size = New System.Drawing.Size(63, 12)
        Me.Label320.TabIndex = 73
        Me.Label320.Text = ma.ml.ªε()
        '
        'Combo柱負担太陽光
        '
        Me.Combo柱負担太陽光.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo柱負担太陽光.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo柱負担太陽光.FormattingEnabled = True
        Me.Combo柱負担太陽光.Location = New System.Drawing.Point(120, 57)
        Me.Combo柱負担太陽光.Name = ma.ml.ªζ()
        Me.Combo柱負担太陽光.Size = New System.Drawing.Size(160, 20)
        Me.Combo柱負担太陽光.TabIndex = 79
        '
        'Combo柱負担外壁仕様
        '
        Me.Combo柱負担外壁仕様.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo柱負担外壁仕様.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo柱負担外壁仕様.FormattingEnabled = True
        Me.Combo柱負担外壁仕様.Location = New System.Drawing.Point(120, 36)
        Me.Combo柱負担外壁仕様.Name = ma.ml.ªη()
        Me.Combo柱負担外壁仕様.Size = New System.Drawing.Size(160, 20)
        Me.Combo柱負担外壁仕様.TabIndex = 78
        '
        'Combo柱負担屋根仕様
        '
        Me.Combo柱負担屋根仕様.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo柱負担屋根仕様.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Combo柱負担屋根仕様.FormattingEnabled = True
        Me.Combo柱負担屋根仕様.Location = New System.Drawing.Point(120, 15)
        Me.Combo柱負担屋根仕様.Name = ma.ml.ªθ()
        Me.Combo柱負担屋根仕様.Size = New System.Drawing.Size(160, 20)
        Me.Combo柱負担屋根仕様.TabIndex = 77
        '
        'Label注意2
        '
        Me.Label注意2.AutoSize = True
        Me.Label注意2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label注意2.Location = New System.Drawing.Point(20, 350)
        Me.Label注意2.Name = ma.ml.ªι()
        Me.Label注意2.Size = New System.Drawing.Size(281, 36)
        Me.Label注意2.TabIndex = 69
        Me.Label注意2.Text = ma.ml.ªκ()
        Me.Label注意2.Visible = False
        '
        'Label注意1
        '
        Me.Label注意1.AutoSize = True
        Me.Label注意1.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label注意1.Location = New System.Drawing.Point(20, 315)
        Me.Label注意1.Name = ma.ml.ªλ()
        Me.Label注意1.Size = New System.Drawing.Size(299, 24)
        Me.Label注意1.TabIndex = 68
        Me.Label注意1.Text = ma.ml.ªμ()
        '
        'GroupBox74
        '
        Me.GroupBox74.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox74.Controls.Add(Me.Text柱負担１階壁量12)
        Me.GroupBox74.Controls.Add(Me.Text柱負担１階壁量11)
        Me.GroupBox74.Controls.Add(Me.Text柱負担２階壁量21)
        Me.GroupBox74.Controls.Add(Me.Label54)
        Me.GroupBox74.Controls.Add(Me.Text柱負担１階壁量2)
        Me.GroupBox74.Controls.Add(Me.Label909)
        Me.GroupBox74.Controls.Add(Me.Label456)
        Me.GroupBox74.Controls.Add(Me.Label455)
        Me.GroupBox74.Controls.Add(Me.Label451)
        Me.GroupBox74.Controls.Add(Me.Text柱負担２階壁量)
        Me.GroupBox74.Controls.Add(Me.Text柱負担１階壁量)
        Me.GroupBox74.Location = New System.Drawing.Point(10, 199)
        Me.GroupBox74.Name = ma.ml.ªν()
        Me.GroupBox74.Size = New System.Drawing.Size(245, 105)
        Me.GroupBox74.TabIndex = 60
        Me.GroupBox74.TabStop = False
        Me.GroupBox74.Text = ma.ml.ªξ()
        '
        'Text柱負担１階壁量12
        '
        Me.Text柱負担１階壁量12.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担１階壁量12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担１階壁量12.Location = New System.Drawing.Point(90, 75)
        Me.Text柱負担１階壁量12.Name = ma.ml.ªο()
        Me.Text柱負担１階壁量12.ReadOnly = True
        Me.Text柱負担１階壁量12.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担１階壁量12.TabIndex = 224
        Me.Text柱負担１階壁量12.Tag = ma.ml.ªΊ()
        Me.Text柱負担１階壁量12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text柱負担１階壁量11
        '
        Me.Text柱負担１階壁量11.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担１階壁量11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担１階壁量11.Location = New System.Drawing.Point(90, 45)
        Me.Text柱負担１階壁量11.Name = ma.ml.ªπ()
        Me.Text柱負担１階壁量11.ReadOnly = True
        Me.Text柱負担１階壁量11.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担１階壁量11.TabIndex = 223
        Me.Text柱負担１階壁量11.Tag = ma.ml.ªΊ()
        Me.Text柱負担１階壁量11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text柱負担２階壁量21
        '
        Me.Text柱負担２階壁量21.BackColor = System.Drawing.SystemColors.Window
        Me.Text柱負担２階壁量21.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担２階壁量21.Location = New System.Drawing.Point(90, 20)
        Me.Text柱負担２階壁量21.Name = ma.ml.ªρ()
        Me.Text柱負担２階壁量21.ReadOnly = True
        Me.Text柱負担２階壁量21.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担２階壁量21.TabIndex = 222
        Me.Text柱負担２階壁量21.Tag = ma.ml.ªΊ()
        Me.Text柱負担２階壁量21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(160, 0)
        Me.Label54.Name = ma.ml.ªς()
        Me.Label54.Size = New System.Drawing.Size(76, 12)
        Me.Label54.TabIndex = 221
        Me.Label54.Text = ma.ml.ªσ()
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text柱負担１階壁量2
        '
        Me.Text柱負担１階壁量2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text柱負担１階壁量2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担１階壁量2.Location = New System.Drawing.Point(170, 75)
        Me.Text柱負担１階壁量2.Name = ma.ml.ªτ()
        Me.Text柱負担１階壁量2.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担１階壁量2.TabIndex = 215
        Me.Text柱負担１階壁量2.Tag = ma.ml.ªΊ()
        Me.Text柱負担１階壁量2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label909
        '
        Me.Label909.AutoSize = True
        Me.Label909.Location = New System.Drawing.Point(16, 74)
        Me.Label909.Name = ma.ml.ªυ()
        Me.Label909.Size = New System.Drawing.Size(53, 24)
        Me.Label909.TabIndex = 214
        Me.Label909.Text = ma.ml.ªφ()
        '
        'Label456
        '
        Me.Label456.AutoSize = True
        Me.Label456.Location = New System.Drawing.Point(17, 23)
        Me.Label456.Name = ma.ml.ªχ()
        Me.Label456.Size = New System.Drawing.Size(25, 12)
        Me.Label456.TabIndex = 68
        Me.Label456.Text = ma.ml.lhr()
        '
        'Label455
        '
        Me.Label455.AutoSize = True
        Me.Label455.Location = New System.Drawing.Point(16, 48)
        Me.Label455.Name = ma.ml.ªψ()
        Me.Label455.Size = New System.Drawing.Size(25, 12)
        Me.Label455.TabIndex = 67
        Me.Label455.Text = ma.ml.lhq()
        '
        'Label451
        '
        Me.Label451.AutoSize = True
        Me.Label451.Location = New System.Drawing.Point(498, 177)
        Me.Label451.Name = ma.ml.ªω()
        Me.Label451.Size = New System.Drawing.Size(53, 12)
        Me.Label451.TabIndex = 57
        Me.Label451.Text = ma.ml.ªΈ()
        '
        'Text柱負担２階壁量
        '
        Me.Text柱負担２階壁量.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text柱負担２階壁量.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担２階壁量.Location = New System.Drawing.Point(170, 20)
        Me.Text柱負担２階壁量.Name = ma.ml.ªϊ()
        Me.Text柱負担２階壁量.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担２階壁量.TabIndex = 48
        Me.Text柱負担２階壁量.Tag = ma.ml.ªΊ()
        Me.Text柱負担２階壁量.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text柱負担１階壁量
        '
        Me.Text柱負担１階壁量.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text柱負担１階壁量.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Text柱負担１階壁量.Location = New System.Drawing.Point(170, 45)
        Me.Text柱負担１階壁量.Name = ma.ml.ªϋ()
        Me.Text柱負担１階壁量.Size = New System.Drawing.Size(55, 19)
        Me.Text柱負担１階壁量.TabIndex = 47
        Me.Text柱負担１階壁量.Tag = ma.ml.ªΊ()
        Me.Text柱負担１階壁量.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Check方法2性能
        '
        Me.Check方法2性能.AutoSize = True
        Me.Check方法2性能.Location = New System.Drawing.Point(270, 230)
        Me.Check方法2性能.Name = ma.ml.ªό()
        Me.Check方法2性能.Size = New System.Drawing.Size(96, 16)
        Me.Check方法2性能.TabIndex = 25
        Me.Check方法2性能.Text = ma.ml.ªύ()
        Me.Check方法2性能.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Check方法2性能.UseVisualStyleBackColor = True
        '
        'Group耐震等級
        '
        Me.Group耐震等級.BackColor = System.Drawing.SystemColors.Control
        Me.Group耐震等級.Controls.Add(Me.Radio耐震等級３)
        Me.Group耐震等級.Controls.Add(Me.Radio耐震等級２)
        Me.Group耐震等級.Controls.Add(Me.Radio耐震等級１)
        Me.Group耐震等級.Controls.Add(Me.Group耐震壁量係数)
        Me.Group耐震等級.Controls.Add(Me.Group耐震積雪)
        Me.Group耐震等級.Controls.Add(Me.Group耐震地域係数)
        Me.Group耐震等級.Enabled = False
        Me.Group耐震等級.ForeColor = System.Drawing.Color.Black
        Me.Group耐震等級.Location = New System.Drawing.Point(370, 199)
        Me.Group耐震等級.Name = ma.ml.ªώ()
        Me.Group耐震等級.Size = New System.Drawing.Size(220, 105)
        Me.Group耐震等級.TabIndex = 24
        Me.Group耐震等級.TabStop = False
        Me.Group耐震等級.Text = ma.ml.ªЁ()
        '
        'Radio耐震等級３
        '
        Me.Radio耐震等級３.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio耐震等級３.Location = New System.Drawing.Point(10, 75)
        Me.Radio耐震等級３.Name = ma.ml.ªЂ()
        Me.Radio耐震等級３.Size = New System.Drawing.Size(77, 20)
        Me.Radio耐震等級３.TabIndex = 8
        Me.Radio耐震等級３.TabStop = True
        Me.Radio耐震等級３.Text = ma.ml.ªЃ()
        Me.Radio耐震等級３.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio耐震等級３.UseVisualStyleBackColor = True
        '
        'Radio耐震等級２
        '
        Me.Radio耐震等級２.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio耐震等級２.Location = New System.Drawing.Point(10, 48)
        Me.Radio耐震等級２.Name = ma.ml.ªЄ()
        Me.Radio耐震等級２.Size = New System.Drawing.Size(77, 20)
        Me.Radio耐震等級２.TabIndex = 7
        Me.Radio耐震等級２.TabStop = True
        Me.Radio耐震等級２.Text = ma.ml.ªЅ()
        Me.Radio耐震等級２.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio耐震等級２.UseVisualStyleBackColor = True
        '
        'Radio耐震等級１
        '
        Me.Radio耐震等級１.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio耐震等級１.Location = New System.Drawing.Point(10, 22)
        Me.Radio耐震等級１.Name = ma.ml.ªІ()
        Me.Radio耐震等級１.Size = New System.Drawing.Size(77, 20)
        Me.Radio耐震等級１.TabIndex = 6
        Me.Radio耐震等級１.TabStop = True
        Me.Radio耐震等級１.Text = ma.ml.ªЇ()
        Me.Radio耐震等級１.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio耐震等級１.UseVisualStyleBackColor = True
        '
        'Group耐震壁量係数
        '
        Me.Group耐震壁量係数.BackColor = System.Drawing.SystemColors.Control
        Me.Group耐震壁量係数.Controls.Add(Me.Label50)
        Me.Group耐震壁量係数.Controls.Add(Me.Text性能屋根壁量１階)
        Me.Group耐震壁量係数.Controls.Add(Me.Text性能屋根壁量２階)
        Me.Group耐震壁量係数.Controls.Add(Me.Label性能耐震２階)
        Me.Group耐震壁量係数.Controls.Add(Me.Label性能耐震１階)
        Me.Group耐震壁量係数.ForeColor = System.Drawing.Color.Black
        Me.Group耐震壁量係数.Location = New System.Drawing.Point(100, 17)
        Me.Group耐震壁量係数.Name = ma.ml.ªЈ()
        Me.Group耐震壁量係数.Size = New System.Drawing.Size(110, 83)
        Me.Group耐震壁量係数.TabIndex = 4
        Me.Group耐震壁量係数.TabStop = False
        Me.Group耐震壁量係数.Text = ma.ml.ªЉ()
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.SystemColors.Control
        Me.Label50.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label50.Location = New System.Drawing.Point(50, 15)
        Me.Label50.Name = ma.ml.ªЊ()
        Me.Label50.Size = New System.Drawing.Size(35, 12)
        Me.Label50.TabIndex = 39
        Me.Label50.Text = ma.ml.ªЋ()
        '
        'Text性能屋根壁量１階
        '
        Me.Text性能屋根壁量１階.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text性能屋根壁量１階.Location = New System.Drawing.Point(40, 52)
        Me.Text性能屋根壁量１階.Name = ma.ml.ªЌ()
        Me.Text性能屋根壁量１階.Size = New System.Drawing.Size(55, 19)
        Me.Text性能屋根壁量１階.TabIndex = 38
        Me.Text性能屋根壁量１階.Tag = ma.ml.Γ()
        Me.Text性能屋根壁量１階.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text性能屋根壁量２階
        '
        Me.Text性能屋根壁量２階.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text性能屋根壁量２階.Location = New System.Drawing.Point(40, 30)
        Me.Text性能屋根壁量２階.Name = ma.ml.ªЎ()
        Me.Text性能屋根壁量２階.Size = New System.Drawing.Size(55, 19)
        Me.Text性能屋根壁量２階.TabIndex = 37
        Me.Text性能屋根壁量２階.Tag = ma.ml.Γ()
        Me.Text性能屋根壁量２階.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label性能耐震２階
        '
        Me.Label性能耐震２階.AutoSize = True
        Me.Label性能耐震２階.BackColor = System.Drawing.SystemColors.Control
        Me.Label性能耐震２階.Location = New System.Drawing.Point(10, 33)
        Me.Label性能耐震２階.Name = ma.ml.ªЏ()
        Me.Label性能耐震２階.Size = New System.Drawing.Size(25, 12)
        Me.Label性能耐震２階.TabIndex = 8
        Me.Label性能耐震２階.Text = ma.ml.lhr()
        '
        'Label性能耐震１階
        '
        Me.Label性能耐震１階.AutoSize = True
        Me.Label性能耐震１階.BackColor = System.Drawing.SystemColors.Control
        Me.Label性能耐震１階.Location = New System.Drawing.Point(10, 55)
        Me.Label性能耐震１階.Name = ma.ml.ªА()
        Me.Label性能耐震１階.Size = New System.Drawing.Size(25, 12)
        Me.Label性能耐震１階.TabIndex = 7
        Me.Label性能耐震１階.Text = ma.ml.lhq()
        '
        'Group耐震積雪
        '
        Me.Group耐震積雪.BackColor = System.Drawing.SystemColors.Control
        Me.Group耐震積雪.Controls.Add(Me.Group性能屋根)
        Me.Group耐震積雪.Controls.Add(Me.Radio積雪多雪)
        Me.Group耐震積雪.Controls.Add(Me.Radio積雪一般)
        Me.Group耐震積雪.Controls.Add(Me.Group耐震最深積雪)
        Me.Group耐震積雪.ForeColor = System.Drawing.Color.Black
        Me.Group耐震積雪.Location = New System.Drawing.Point(638, 38)
        Me.Group耐震積雪.Name = ma.ml.ªБ()
        Me.Group耐震積雪.Size = New System.Drawing.Size(311, 74)
        Me.Group耐震積雪.TabIndex = 5
        Me.Group耐震積雪.TabStop = False
        Me.Group耐震積雪.Text = ma.ml.ªВ()
        Me.Group耐震積雪.Visible = False
        '
        'Group性能屋根
        '
        Me.Group性能屋根.BackColor = System.Drawing.SystemColors.Control
        Me.Group性能屋根.Controls.Add(Me.Radio性能重い屋根)
        Me.Group性能屋根.Controls.Add(Me.Radio性能軽い屋根)
        Me.Group性能屋根.ForeColor = System.Drawing.Color.Black
        Me.Group性能屋根.Location = New System.Drawing.Point(218, 14)
        Me.Group性能屋根.Name = ma.ml.ªГ()
        Me.Group性能屋根.Size = New System.Drawing.Size(84, 54)
        Me.Group性能屋根.TabIndex = 9
        Me.Group性能屋根.TabStop = False
        Me.Group性能屋根.Text = ma.ml.ksq()
        '
        'Radio性能重い屋根
        '
        Me.Radio性能重い屋根.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio性能重い屋根.Location = New System.Drawing.Point(10, 32)
        Me.Radio性能重い屋根.Name = ma.ml.ªД()
        Me.Radio性能重い屋根.Size = New System.Drawing.Size(63, 20)
        Me.Radio性能重い屋根.TabIndex = 4
        Me.Radio性能重い屋根.TabStop = True
        Me.Radio性能重い屋根.Text = ma.ml.ªЕ()
        Me.Radio性能重い屋根.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio性能重い屋根.UseVisualStyleBackColor = True
        '
        'Radio性能軽い屋根
        '
        Me.Radio性能軽い屋根.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio性能軽い屋根.Location = New System.Drawing.Point(10, 12)
        Me.Radio性能軽い屋根.Name = ma.ml.ªЖ()
        Me.Radio性能軽い屋根.Size = New System.Drawing.Size(63, 20)
        Me.Radio性能軽い屋根.TabIndex = 3
        Me.Radio性能軽い屋根.TabStop = True
        Me.Radio性能軽い屋根.Text = ma.ml.ªЗ()
        Me.Radio性能軽い屋根.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio性能軽い屋根.UseVisualStyleBackColor = True
        '
        'Radio積雪多雪
        '
        Me.Radio積雪多雪.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio積雪多雪.Location = New System.Drawing.Point(6, 43)
        Me.Radio積雪多雪.Name = ma.ml.ªИ()
        Me.Radio積雪多雪.Size = New System.Drawing.Size(77, 20)
        Me.Radio積雪多雪.TabIndex = 8
        Me.Radio積雪多雪.TabStop = True
        Me.Radio積雪多雪.Text = ma.ml.ªЙ()
        Me.Radio積雪多雪.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio積雪多雪.UseVisualStyleBackColor = True
        '
        'Radio積雪一般
        '
        Me.Radio積雪一般.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio積雪一般.Location = New System.Drawing.Point(6, 18)
        Me.Radio積雪一般.Name = ma.ml.ªК()
        Me.Radio積雪一般.Size = New System.Drawing.Size(77, 20)
        Me.Radio積雪一般.TabIndex = 7
        Me.Radio積雪一般.TabStop = True
        Me.Radio積雪一般.Text = ma.ml.ªЛ()
        Me.Radio積雪一般.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio積雪一般.UseVisualStyleBackColor = True
        '
        'Group耐震最深積雪
        '
        Me.Group耐震最深積雪.BackColor = System.Drawing.SystemColors.Control
        Me.Group耐震最深積雪.Controls.Add(Me.Radio積雪20)
        Me.Group耐震最深積雪.Controls.Add(Me.Radio積雪15)
        Me.Group耐震最深積雪.Controls.Add(Me.Radio積雪10)
        Me.Group耐震最深積雪.ForeColor = System.Drawing.Color.Black
        Me.Group耐震最深積雪.Location = New System.Drawing.Point(89, 14)
        Me.Group耐震最深積雪.Name = ma.ml.ªМ()
        Me.Group耐震最深積雪.Size = New System.Drawing.Size(123, 54)
        Me.Group耐震最深積雪.TabIndex = 3
        Me.Group耐震最深積雪.TabStop = False
        Me.Group耐震最深積雪.Text = ma.ml.ªН()
        '
        'Radio積雪20
        '
        Me.Radio積雪20.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio積雪20.Location = New System.Drawing.Point(80, 18)
        Me.Radio積雪20.Name = ma.ml.ªО()
        Me.Radio積雪20.Size = New System.Drawing.Size(35, 20)
        Me.Radio積雪20.TabIndex = 11
        Me.Radio積雪20.TabStop = True
        Me.Radio積雪20.Text = ma.ml.ªП()
        Me.Radio積雪20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio積雪20.UseVisualStyleBackColor = True
        '
        'Radio積雪15
        '
        Me.Radio積雪15.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio積雪15.Location = New System.Drawing.Point(43, 18)
        Me.Radio積雪15.Name = ma.ml.ªР()
        Me.Radio積雪15.Size = New System.Drawing.Size(35, 20)
        Me.Radio積雪15.TabIndex = 10
        Me.Radio積雪15.TabStop = True
        Me.Radio積雪15.Tag = ""
        Me.Radio積雪15.Text = ma.ml.ªС()
        Me.Radio積雪15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio積雪15.UseVisualStyleBackColor = True
        '
        'Radio積雪10
        '
        Me.Radio積雪10.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio積雪10.Location = New System.Drawing.Point(6, 18)
        Me.Radio積雪10.Name = ma.ml.ªТ()
        Me.Radio積雪10.Size = New System.Drawing.Size(35, 20)
        Me.Radio積雪10.TabIndex = 9
        Me.Radio積雪10.TabStop = True
        Me.Radio積雪10.Text = ma.ml.ªУ()
        Me.Radio積雪10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio積雪10.UseVisualStyleBackColor = True
        '
        'Group耐震地域係数
        '
        Me.Group耐震地域係数.BackColor = System.Drawing.SystemColors.Control
        Me.Group耐震地域係数.Controls.Add(Me.Radio地域係数07)
        Me.Group耐震地域係数.Controls.Add(Me.Radio地域係数08)
        Me.Group耐震地域係数.Controls.Add(Me.Radio地域係数09)
        Me.Group耐震地域係数.Controls.Add(Me.Radio地域係数10)
        Me.Group耐震地域係数.Controls.Add(Me.Radio地域係数12)
        Me.Group耐震地域係数.ForeColor = System.Drawing.Color.Black
        Me.Group耐震地域係数.Location = New System.Drawing.Point(692, 13)
        Me.Group耐震地域係数.Name = ma.ml.ªФ()
        Me.Group耐震地域係数.Size = New System.Drawing.Size(129, 74)
        Me.Group耐震地域係数.TabIndex = 2
        Me.Group耐震地域係数.TabStop = False
        Me.Group耐震地域係数.Text = ma.ml.ªЧ()
        Me.Group耐震地域係数.Visible = False
        '
        'Radio地域係数07
        '
        Me.Radio地域係数07.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio地域係数07.Location = New System.Drawing.Point(84, 45)
        Me.Radio地域係数07.Name = ma.ml.ªЦ()
        Me.Radio地域係数07.Size = New System.Drawing.Size(35, 20)
        Me.Radio地域係数07.TabIndex = 11
        Me.Radio地域係数07.TabStop = True
        Me.Radio地域係数07.Text = ma.ml.tqo()
        Me.Radio地域係数07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio地域係数07.UseVisualStyleBackColor = True
        '
        'Radio地域係数08
        '
        Me.Radio地域係数08.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio地域係数08.Location = New System.Drawing.Point(47, 45)
        Me.Radio地域係数08.Name = ma.ml.ªШ()
        Me.Radio地域係数08.Size = New System.Drawing.Size(35, 20)
        Me.Radio地域係数08.TabIndex = 10
        Me.Radio地域係数08.TabStop = True
        Me.Radio地域係数08.Text = ma.ml.ªЩ()
        Me.Radio地域係数08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio地域係数08.UseVisualStyleBackColor = True
        '
        'Radio地域係数09
        '
        Me.Radio地域係数09.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio地域係数09.Location = New System.Drawing.Point(10, 45)
        Me.Radio地域係数09.Name = ma.ml.ªЪ()
        Me.Radio地域係数09.Size = New System.Drawing.Size(35, 20)
        Me.Radio地域係数09.TabIndex = 9
        Me.Radio地域係数09.TabStop = True
        Me.Radio地域係数09.Text = ma.ml.ªЫ()
        Me.Radio地域係数09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio地域係数09.UseVisualStyleBackColor = True
        '
        'Radio地域係数10
        '
        Me.Radio地域係数10.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio地域係数10.Location = New System.Drawing.Point(47, 21)
        Me.Radio地域係数10.Name = ma.ml.ªЬ()
        Me.Radio地域係数10.Size = New System.Drawing.Size(35, 20)
        Me.Radio地域係数10.TabIndex = 8
        Me.Radio地域係数10.TabStop = True
        Me.Radio地域係数10.Text = ma.ml.ªУ()
        Me.Radio地域係数10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio地域係数10.UseVisualStyleBackColor = True
        '
        'Radio地域係数12
        '
        Me.Radio地域係数12.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio地域係数12.Location = New System.Drawing.Point(10, 21)
        Me.Radio地域係数12.Name = ma.ml.ªЭ()
        Me.Radio地域係数12.Size = New System.Drawing.Size(35, 20)
        Me.Radio地域係数12.TabIndex = 7
        Me.Radio地域係数12.TabStop = True
        Me.Radio地域係数12.Text = ma.ml.ªЮ()
        Me.Radio地域係数12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Radio地域係数12.UseVisualStyleBackColor = True
        '
        'Button表計算ツール戻る
        '
        Me.Button表計算ツール戻る.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button表計算ツール戻る.Location = New System.Drawing.Point(510, 370)
        Me.Button表計算ツール戻る.Name = ma.ml.ªЯ()
        Me.Button表計算ツール戻る.Size = New System.Drawing.Size(80, 21)
        Me.Button表計算ツール戻る.TabIndex = 23
        Me.Button表計算ツール戻る.Tag = ma.ml.Α()
        Me.Button表計算ツール戻る.Text = ma.ml.llh()
        Me.Button表計算ツール戻る.UseVisualStyleBackColor = False
        '
        'Button表計算ツール設定
        '
        Me.Button表計算ツール設定.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button表計算ツール設定.Location = New System.Drawing.Point(425, 370)
        Me.Button表計算ツール設定.Name = ma.ml.ªа()
        Me.Button表計算ツール設定.Size = New System.Drawing.Size(80, 21)
        Me.Button表計算ツール設定.TabIndex = 22
        Me.Button表計算ツール設定.Tag = ma.ml.Γ()
        Me.Button表計算ツール設定.Text = ma.ml.lfz()
        Me.Button表計算ツール設定.UseVisualStyleBackColor = False
        '
        'Group軒上外壁説明
        '
        Me.Group軒上外壁説明.Controls.Add(Me.Label56)
        Me.Group軒上外壁説明.Controls.Add(Me.Button軒上外壁説明戻る)
        Me.Group軒上外壁説明.Controls.Add(Me.Button軒上外壁説明設定)
        Me.Group軒上外壁説明.Controls.Add(Me.Group軒上外壁説明２)
        Me.Group軒上外壁説明.Controls.Add(Me.Group軒上外壁説明R)
        Me.Group軒上外壁説明.Location = New System.Drawing.Point(15, 580)
        Me.Group軒上外壁説明.Name = ma.ml.ªб()
        Me.Group軒上外壁説明.Size = New System.Drawing.Size(590, 390)
        Me.Group軒上外壁説明.TabIndex = 31
        Me.Group軒上外壁説明.TabStop = False
        Me.Group軒上外壁説明.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.Location = New System.Drawing.Point(10, 345)
        Me.Label56.Name = ma.ml.ldb()
        Me.Label56.Size = New System.Drawing.Size(353, 36)
        Me.Label56.TabIndex = 205
        Me.Label56.Text = ma.ml.ªв()
        '
        'Button軒上外壁説明戻る
        '
        Me.Button軒上外壁説明戻る.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button軒上外壁説明戻る.Location = New System.Drawing.Point(495, 355)
        Me.Button軒上外壁説明戻る.Name = ma.ml.ªг()
        Me.Button軒上外壁説明戻る.Size = New System.Drawing.Size(79, 21)
        Me.Button軒上外壁説明戻る.TabIndex = 204
        Me.Button軒上外壁説明戻る.Tag = ma.ml.Α()
        Me.Button軒上外壁説明戻る.Text = ma.ml.llh()
        Me.Button軒上外壁説明戻る.UseVisualStyleBackColor = False
        '
        'Button軒上外壁説明設定
        '
        Me.Button軒上外壁説明設定.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button軒上外壁説明設定.Location = New System.Drawing.Point(400, 355)
        Me.Button軒上外壁説明設定.Name = ma.ml.ªд()
        Me.Button軒上外壁説明設定.Size = New System.Drawing.Size(79, 21)
        Me.Button軒上外壁説明設定.TabIndex = 203
        Me.Button軒上外壁説明設定.Tag = ma.ml.Γ()
        Me.Button軒上外壁説明設定.Text = ma.ml.lfz()
        Me.Button軒上外壁説明設定.UseVisualStyleBackColor = False
        '
        'Group軒上外壁説明２
        '
        Me.Group軒上外壁説明２.Controls.Add(Me.Label55)
        Me.Group軒上外壁説明２.Controls.Add(Me.Text軒上外壁説明2)
        Me.Group軒上外壁説明２.Location = New System.Drawing.Point(10, 180)
        Me.Group軒上外壁説明２.Name = ma.ml.ªе()
        Me.Group軒上外壁説明２.Size = New System.Drawing.Size(570, 156)
        Me.Group軒上外壁説明２.TabIndex = 202
        Me.Group軒上外壁説明２.TabStop = False
        Me.Group軒上外壁説明２.Text = ma.ml.ªж()
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(450, 0)
        Me.Label55.Name = ma.ml.lcz()
        Me.Label55.Size = New System.Drawing.Size(93, 12)
        Me.Label55.TabIndex = 201
        Me.Label55.Text = ma.ml.ªз()
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text軒上外壁説明2
        '
        Me.Text軒上外壁説明2.BackColor = System.Drawing.SystemColors.Window
        Me.Text軒上外壁説明2.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text軒上外壁説明2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Text軒上外壁説明2.Location = New System.Drawing.Point(10, 19)
        Me.Text軒上外壁説明2.Multiline = True
        Me.Text軒上外壁説明2.Name = ma.ml.ªи()
        Me.Text軒上外壁説明2.Size = New System.Drawing.Size(548, 130)
        Me.Text軒上外壁説明2.TabIndex = 200
        Me.Text軒上外壁説明2.Tag = ma.ml.ªй()
        Me.Text軒上外壁説明2.Text = resources.GetString(ma.ml.ªк())
        '
        'Group軒上外壁説明R
        '
        Me.Group軒上外壁説明R.Controls.Add(Me.Label845)
        Me.Group軒上外壁説明R.Controls.Add(Me.Text軒上外壁説明R)
        Me.Group軒上外壁説明R.Location = New System.Drawing.Point(10, 16)
        Me.Group軒上外壁説明R.Name = ma.ml.ªл()
        Me.Group軒上外壁説明R.Size = New System.Drawing.Size(570, 156)
        Me.Group軒上外壁説明R.TabIndex = 201
        Me.Group軒上外壁説明R.TabStop = False
        Me.Group軒上外壁説明R.Text = ma.ml.ªм()
        '
        'Label845
        '
        Me.Label845.AutoSize = True
        Me.Label845.Location = New System.Drawing.Point(450, 0)
        Me.Label845.Name = ma.ml.ªн()
        Me.Label845.Size = New System.Drawing.Size(93, 12)
        Me.Label845.TabIndex = 201
        Me.Label845.Text = ma.ml.ªз()
        Me.Label845.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text軒上外壁説明R
        '
        Me.Text軒上外壁説明R.BackColor = System.Drawing.SystemColors.Window
        Me.Text軒上外壁説明R.Font = New System.Drawing.Font(ma.ml.Ό(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text軒上外壁説明R.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Text軒上外壁説明R.Location = New System.Drawing.Point(10, 19)
        Me.Text軒上外壁説明R.Multiline = True
        Me.Text軒上外壁説明R.Name = ma.ml.ªо()
        Me.Text軒上外壁説明R.Size = New System.Drawing.Size(548, 130)
        Me.Text軒上外壁説明R.TabIndex = 200
        Me.Text軒上外壁説明R.Tag = ma.ml.ªй()
        Me.Text軒上外壁説明R.Text = resources.GetString(ma.ml.ªп())
        '
        'SankozuSansyo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(902, 770)
        Me.Controls.Add(Me.Group軒上外壁説明)
        Me.Controls.Add(Me.Group表計算ツール入力)
        Me.Controls.Add(Me.Button通芯変更)
        Me.Controls.Add(Me.Group柱負担面積)
        Me.Controls.Add(Me.Group早見表ZEH)
        Me.Controls.Add(Me.Group水平構面仕様)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Group任意文字Ｙ)
        Me.Controls.Add(Me.Button戻る)
        Me.Controls.Add(Me.Button設定)
        Me.Controls.Add(Me.Group任意文字Ｘ)
        Me.Controls.Add(Me.Group計算)
        Me.Controls.Add(Me.Group階数)
        Me.Controls.Add(Me.Group重心剛心)
        Me.Controls.Add(Me.Panel制震金具表)
        Me.Controls.Add(Me.Label隅部注意書)
        Me.Controls.Add(Me.Panel隅部判定表)
        Me.Controls.Add(Me.Group隅部片方向)
        Me.Controls.Add(Me.Group隅部両方向)
        Me.Controls.Add(Me.Group直下率)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(ma.ml.П()), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ma.ml.ªр()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = ma.ml.ªс()
        Me.Group計算.ResumeLayout(False)
        Me.Group階数.ResumeLayout(False)
        Me.Group直下率.ResumeLayout(False)
        Me.Group直下率.PerformLayout()
        Me.Group隅部両方向.ResumeLayout(False)
        Me.Group隅部両方向.PerformLayout()
        Me.Group隅部片方向.ResumeLayout(False)
        Me.Group隅部片方向.PerformLayout()
        Me.Panel隅部判定表.ResumeLayout(False)
        Me.Panel隅部判定表.PerformLayout()
        Me.Panel制震金具表.ResumeLayout(False)
        Me.Panel制震金具表.PerformLayout()
        Me.Group重心剛心.ResumeLayout(False)
        Me.Group重心剛心.PerformLayout()
        Me.Group任意文字Ｘ.ResumeLayout(False)
        CType(Me.DataGridView任意Ｘ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Group任意文字Ｙ.ResumeLayout(False)
        CType(Me.DataGridView任意Ｙ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Group水平構面仕様.ResumeLayout(False)
        Me.Group水平構面仕様.PerformLayout()
        Me.Group早見表ZEH.ResumeLayout(False)
        Me.Group早見表ZEH.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Group柱負担面積.ResumeLayout(False)
        Me.Group柱負担面積.PerformLayout()
        Me.Group表計算ツール入力.ResumeLayout(False)
        Me.Group表計算ツール入力.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Group柱負担入力１階.ResumeLayout(False)
        Me.Group柱負担入力１階.PerformLayout()
        Me.Group柱負担入力２階.ResumeLayout(False)
        Me.Group柱負担入力２階.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox114.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox74.ResumeLayout(False)
        Me.GroupBox74.PerformLayout()
        Me.Group耐震等級.ResumeLayout(False)
        Me.Group耐震壁量係数.ResumeLayout(False)
        Me.Group耐震壁量係数.PerformLayout()
        Me.Group耐震積雪.ResumeLayout(False)
        Me.Group性能屋根.ResumeLayout(False)
        Me.Group耐震最深積雪.ResumeLayout(False)
        Me.Group耐震地域係数.ResumeLayout(False)
        Me.Group軒上外壁説明.ResumeLayout(False)
        Me.Group軒上外壁説明.PerformLayout()
        Me.Group軒上外壁説明２.ResumeLayout(False)
        Me.Group軒上外壁説明２.PerformLayout()
        Me.Group軒上外壁説明R.ResumeLayout(False)
        Me.Group軒上外壁説明R.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Group計算 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio性能表示計算 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio一般計算 As System.Windows.Forms.RadioButton
    Friend WithEvents Group階数 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio３階 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio２階 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio１階 As System.Windows.Forms.RadioButton
    Friend WithEvents Group直下率 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Group隅部両方向 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Group隅部片方向 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel隅部判定表 As System.Windows.Forms.Panel
    Friend WithEvents Label柱直下率判定 As System.Windows.Forms.Label
    Friend WithEvents Label柱直下率 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label隅片率判定 As System.Windows.Forms.Label
    Friend WithEvents Label隅両率判定 As System.Windows.Forms.Label
    Friend WithEvents Label隅片率 As System.Windows.Forms.Label
    Friend WithEvents Label隅両率 As System.Windows.Forms.Label
    Friend WithEvents LabelＹ直下率判定 As System.Windows.Forms.Label
    Friend WithEvents LabelＹ直下率 As System.Windows.Forms.Label
    Friend WithEvents LabelＸ直下率判定 As System.Windows.Forms.Label
    Friend WithEvents LabelＸ直下率 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape25 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape14 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape13 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape12 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape11 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape10 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape9 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape8 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label隅部注意書 As System.Windows.Forms.Label
    Friend WithEvents Panel制震金具表 As System.Windows.Forms.Panel
    Friend WithEvents Label制震Ｙ２箇所 As System.Windows.Forms.Label
    Friend WithEvents Label制震Ｘ２箇所 As System.Windows.Forms.Label
    Friend WithEvents Label制震Ｙ１箇所 As System.Windows.Forms.Label
    Friend WithEvents Label制震Ｘ１箇所 As System.Windows.Forms.Label
    Friend WithEvents Label制震２倍率 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label制震１倍率 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape24 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape23 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape22 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape21 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape20 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape19 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape18 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape17 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape16 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape15 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Group重心剛心 As System.Windows.Forms.GroupBox
    Friend WithEvents Label重剛心差Ｙ方向 As System.Windows.Forms.Label
    Friend WithEvents Label重剛心差Ｘ方向 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Group任意文字Ｘ As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView任意Ｘ As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button設定 As System.Windows.Forms.Button
    Friend WithEvents Button戻る As System.Windows.Forms.Button
    Friend WithEvents Group任意文字Ｙ As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView任意Ｙ As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Group水平構面仕様 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Check最前面 As System.Windows.Forms.CheckBox
    Friend WithEvents Label仕様番号 As System.Windows.Forms.Label
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
