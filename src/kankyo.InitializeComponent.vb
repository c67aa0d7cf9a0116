Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは kankyo の画面を作ります (Windows フォーム デザイナーの形式)。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Button設定 = New System.Windows.Forms.Button()
        Me.Buttonキャンセル = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Radio通り芯Ｘ7 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｘ6 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｘ5 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｘ4 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｘ3 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｘ2 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｘ1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Radio通り芯Ｙ7 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｙ6 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｙ5 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｙ4 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｙ3 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｙ2 = New System.Windows.Forms.RadioButton()
        Me.Radio通り芯Ｙ1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Radio拡大倍率６ = New System.Windows.Forms.RadioButton()
        Me.Radio拡大倍率５ = New System.Windows.Forms.RadioButton()
        Me.Radio拡大倍率４ = New System.Windows.Forms.RadioButton()
        Me.Radio拡大倍率３ = New System.Windows.Forms.RadioButton()
        Me.Radio拡大倍率２ = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Radio画面標準５ = New System.Windows.Forms.RadioButton()
        Me.Radio画面標準４ = New System.Windows.Forms.RadioButton()
        Me.Radio画面標準３ = New System.Windows.Forms.RadioButton()
        Me.Radio画面標準２ = New System.Windows.Forms.RadioButton()
        Me.Radio画面標準１ = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Text制震分割 = New System.Windows.Forms.TextBox()
        Me.Text制震幅 = New System.Windows.Forms.TextBox()
        Me.Text制震高 = New System.Windows.Forms.TextBox()
        Me.Text制震基点 = New System.Windows.Forms.TextBox()
        Me.Radio原点右下 = New System.Windows.Forms.RadioButton()
        Me.Radio原点左下 = New System.Windows.Forms.RadioButton()
        Me.Radio原点右上 = New System.Windows.Forms.RadioButton()
        Me.Radio原点左上 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text作図誤差 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text吸着距離 = New System.Windows.Forms.TextBox()
        Me.GroupBox50 = New System.Windows.Forms.GroupBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Text準２倍率 = New System.Windows.Forms.TextBox()
        Me.Text準１倍率 = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Text準１材質 = New System.Windows.Forms.TextBox()
        Me.GroupBox51 = New System.Windows.Forms.GroupBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.GroupBox52 = New System.Windows.Forms.GroupBox()
        Me.Radio準６５ = New System.Windows.Forms.RadioButton()
        Me.Radio準６４ = New System.Windows.Forms.RadioButton()
        Me.Radio準６３ = New System.Windows.Forms.RadioButton()
        Me.GroupBox53 = New System.Windows.Forms.GroupBox()
        Me.Radio準６２ = New System.Windows.Forms.RadioButton()
        Me.Radio準６１ = New System.Windows.Forms.RadioButton()
        Me.GroupBox54 = New System.Windows.Forms.GroupBox()
        Me.GroupBox55 = New System.Windows.Forms.GroupBox()
        Me.Text階高平家 = New System.Windows.Forms.TextBox()
        Me.GroupBox56 = New System.Windows.Forms.GroupBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Text階高２階 = New System.Windows.Forms.TextBox()
        Me.Text階高１階 = New System.Windows.Forms.TextBox()
        Me.GroupBox57 = New System.Windows.Forms.GroupBox()
        Me.GroupBox58 = New System.Windows.Forms.GroupBox()
        Me.Text横架平家 = New System.Windows.Forms.TextBox()
        Me.GroupBox59 = New System.Windows.Forms.GroupBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Text横架２階 = New System.Windows.Forms.TextBox()
        Me.Text横架１階 = New System.Windows.Forms.TextBox()
        Me.GroupBox60 = New System.Windows.Forms.GroupBox()
        Me.GroupBox61 = New System.Windows.Forms.GroupBox()
        Me.Text天井平家 = New System.Windows.Forms.TextBox()
        Me.GroupBox62 = New System.Windows.Forms.GroupBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Text天井２階 = New System.Windows.Forms.TextBox()
        Me.Text天井１階 = New System.Windows.Forms.TextBox()
        Me.GroupBox63 = New System.Windows.Forms.GroupBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Text小窓高 = New System.Windows.Forms.TextBox()
        Me.Text腰窓中 = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Text腰窓大 = New System.Windows.Forms.TextBox()
        Me.Text掃出高 = New System.Windows.Forms.TextBox()
        Me.GroupBox65 = New System.Windows.Forms.GroupBox()
        Me.GroupBox70 = New System.Windows.Forms.GroupBox()
        Me.CheckＤＸＦい出力無 = New System.Windows.Forms.CheckBox()
        Me.GroupBox69 = New System.Windows.Forms.GroupBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Check金物符号前2 = New System.Windows.Forms.CheckBox()
        Me.Check金物符号前1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox68 = New System.Windows.Forms.GroupBox()
        Me.RadioDXFＤＲＡＣＡＤ = New System.Windows.Forms.RadioButton()
        Me.RadioDXFＣＡＤ一般 = New System.Windows.Forms.RadioButton()
        Me.GroupBox67 = New System.Windows.Forms.GroupBox()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.TextＤＸＦ筋かい高 = New System.Windows.Forms.TextBox()
        Me.TextＤＸＦ筋かい底辺 = New System.Windows.Forms.TextBox()
        Me.GroupBox66 = New System.Windows.Forms.GroupBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.サブパネル表示Check = New System.Windows.Forms.CheckBox()
        Me.GroupBox80 = New System.Windows.Forms.GroupBox()
        Me.Check室名リスト行間 = New System.Windows.Forms.CheckBox()
        Me.Radio文字6 = New System.Windows.Forms.RadioButton()
        Me.Radio文字4 = New System.Windows.Forms.RadioButton()
        Me.Radio文字5 = New System.Windows.Forms.RadioButton()
        Me.Radio文字3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox81 = New System.Windows.Forms.GroupBox()
        Me.Radio表示3 = New System.Windows.Forms.RadioButton()
        Me.Radio表示2 = New System.Windows.Forms.RadioButton()
        Me.Radio表示1 = New System.Windows.Forms.RadioButton()
        Me.Radio表示5 = New System.Windows.Forms.RadioButton()
        Me.Radio表示4 = New System.Windows.Forms.RadioButton()
        Me.Check視認性向上 = New System.Windows.Forms.CheckBox()
        Me.Radio第３種地盤 = New System.Windows.Forms.RadioButton()
        Me.Radio第２種地盤 = New System.Windows.Forms.RadioButton()
        Me.Radio第１種地盤 = New System.Windows.Forms.RadioButton()
        Me.GroupBox82 = New System.Windows.Forms.GroupBox()
        Me.Check壁仕様表示 = New System.Windows.Forms.CheckBox()
        Me.GroupBox83 = New System.Windows.Forms.GroupBox()
        Me.Check鉄筋9φ切替 = New System.Windows.Forms.CheckBox()
        Me.GroupBox84 = New System.Windows.Forms.GroupBox()
        Me.Check壁100誤差通知 = New System.Windows.Forms.CheckBox()
        Me.Text新基準非常重い階床 = New System.Windows.Forms.TextBox()
        Me.Text新基準非常重い屋根 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Button横架材間寸法説明 = New System.Windows.Forms.Button()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Text準２材質 = New System.Windows.Forms.TextBox()
        Me.GroupBox85 = New System.Windows.Forms.GroupBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.GroupBox86 = New System.Windows.Forms.GroupBox()
        Me.Radio準７５ = New System.Windows.Forms.RadioButton()
        Me.Radio準７４ = New System.Windows.Forms.RadioButton()
        Me.Radio準７３ = New System.Windows.Forms.RadioButton()
        Me.GroupBox87 = New System.Windows.Forms.GroupBox()
        Me.Radio準７２ = New System.Windows.Forms.RadioButton()
        Me.Radio準７１ = New System.Windows.Forms.RadioButton()
        Me.GroupBox72 = New System.Windows.Forms.GroupBox()
        Me.Text枠組仕様50 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様45 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様40 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様35 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様30 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様25 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様20 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様15 = New System.Windows.Forms.TextBox()
        Me.Text枠組仕様10 = New System.Windows.Forms.TextBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Text枠組仕様05 = New System.Windows.Forms.TextBox()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Button横架材間計算 = New System.Windows.Forms.Button()
        Me.GroupBox40 = New System.Windows.Forms.GroupBox()
        Me.Check床倍率吹抜等 = New System.Windows.Forms.CheckBox()
        Me.Button金物等Def = New System.Windows.Forms.Button()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Radioスケール４ = New System.Windows.Forms.RadioButton()
        Me.Radioスケール３ = New System.Windows.Forms.RadioButton()
        Me.Radioスケール２ = New System.Windows.Forms.RadioButton()
        Me.Radioスケール１ = New System.Windows.Forms.RadioButton()
        Me.Radioスケール０ = New System.Windows.Forms.RadioButton()
        Me.Check許容偏心距離表示 = New System.Windows.Forms.CheckBox()
        Me.Check矢印操作 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Check部屋中グリッド印刷 = New System.Windows.Forms.CheckBox()
        Me.Checkグリッド表示 = New System.Windows.Forms.CheckBox()
        Me.Textグリッド寸法 = New System.Windows.Forms.TextBox()
        Me.Radioグリッド濃 = New System.Windows.Forms.RadioButton()
        Me.Radioグリッドやや濃 = New System.Windows.Forms.RadioButton()
        Me.Radioグリッドやや淡 = New System.Windows.Forms.RadioButton()
        Me.Radioグリッド淡 = New System.Windows.Forms.RadioButton()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Check壁色黒 = New System.Windows.Forms.CheckBox()
        Me.Check壁厚太く = New System.Windows.Forms.CheckBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Text表示座標 = New System.Windows.Forms.TextBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.RadioＭＳ明朝 = New System.Windows.Forms.RadioButton()
        Me.RadioＭＳゴシック = New System.Windows.Forms.RadioButton()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.Button関連付設定 = New System.Windows.Forms.Button()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.CheckＢａｌ印刷方法 = New System.Windows.Forms.CheckBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Check日時印刷 = New System.Windows.Forms.CheckBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Radio日付印刷 = New System.Windows.Forms.RadioButton()
        Me.Radio日時印刷 = New System.Windows.Forms.RadioButton()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Checkプリンター設定 = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Comboプリンター = New System.Windows.Forms.ComboBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Check床重複 = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Text自動保存時間 = New System.Windows.Forms.TextBox()
        Me.Check自動保存 = New System.Windows.Forms.CheckBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Checkフォームタイトル = New System.Windows.Forms.CheckBox()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.Text静岡性能ばらつき = New System.Windows.Forms.TextBox()
        Me.Text地震係数 = New System.Windows.Forms.TextBox()
        Me.Check静岡性能ばらつき計算 = New System.Windows.Forms.CheckBox()
        Me.Check静岡性能ばらつき = New System.Windows.Forms.CheckBox()
        Me.Check静岡地震係数 = New System.Windows.Forms.CheckBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Check新潟県壁量採用 = New System.Windows.Forms.CheckBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Text多雪最深積雪 = New System.Windows.Forms.TextBox()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.Text第３種地盤係数 = New System.Windows.Forms.TextBox()
        Me.Text第２種地盤係数 = New System.Windows.Forms.TextBox()
        Me.Text第１種地盤係数 = New System.Windows.Forms.TextBox()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.Radio重み新基準 = New System.Windows.Forms.RadioButton()
        Me.Radio重み旧基準 = New System.Windows.Forms.RadioButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Text新基準重い階床 = New System.Windows.Forms.TextBox()
        Me.Text新基準軽い階床 = New System.Windows.Forms.TextBox()
        Me.Text新基準重い屋根 = New System.Windows.Forms.TextBox()
        Me.Text新基準軽い屋根 = New System.Windows.Forms.TextBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Text旧基準一般床 = New System.Windows.Forms.TextBox()
        Me.Text旧基準重い屋根 = New System.Windows.Forms.TextBox()
        Me.Text旧基準軽い屋根 = New System.Windows.Forms.TextBox()
        Me.Check重付け採用 = New System.Windows.Forms.CheckBox()
        Me.GroupBox38 = New System.Windows.Forms.GroupBox()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.RadioＮ値計算２ = New System.Windows.Forms.RadioButton()
        Me.RadioＮ値計算１ = New System.Windows.Forms.RadioButton()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.CheckＮ値計算条件 = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Check土木摺切替 = New System.Windows.Forms.CheckBox()
        Me.Radio壁50 = New System.Windows.Forms.RadioButton()
        Me.Radio壁45 = New System.Windows.Forms.RadioButton()
        Me.Radio壁40 = New System.Windows.Forms.RadioButton()
        Me.Radio壁35 = New System.Windows.Forms.RadioButton()
        Me.Radio壁30 = New System.Windows.Forms.RadioButton()
        Me.Radio壁25 = New System.Windows.Forms.RadioButton()
        Me.Radio壁20 = New System.Windows.Forms.RadioButton()
        Me.Radio壁15 = New System.Windows.Forms.RadioButton()
        Me.Radio壁10 = New System.Windows.Forms.RadioButton()
        Me.Radio壁05 = New System.Windows.Forms.RadioButton()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Text斜め壁誤差 = New System.Windows.Forms.TextBox()
        Me.Check９００未満連続壁 = New System.Windows.Forms.CheckBox()
        Me.Check土塗壁倍率 = New System.Windows.Forms.CheckBox()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Check仕様１有56超 = New System.Windows.Forms.CheckBox()
        Me.Check仕様１有56 = New System.Windows.Forms.CheckBox()
        Me.Check仕様１有47 = New System.Windows.Forms.CheckBox()
        Me.Check仕様１有37 = New System.Windows.Forms.CheckBox()
        Me.Check仕様１有28 = New System.Windows.Forms.CheckBox()
        Me.Check仕様１有18 = New System.Windows.Forms.CheckBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Radio仕様１Ｎ56 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ47 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ37 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ28 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ18 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ16 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ14 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ10 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１Ｎ065 = New System.Windows.Forms.RadioButton()
        Me.Text仕様１金物１１ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物１０ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物９ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物８ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物７ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物６ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物５ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物４ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物３ = New System.Windows.Forms.TextBox()
        Me.Text仕様１金物２ = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Radio仕様２ = New System.Windows.Forms.RadioButton()
        Me.Radio仕様１ = New System.Windows.Forms.RadioButton()
        Me.Text仕様１金物１ = New System.Windows.Forms.TextBox()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.Text仕様２金符11 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符10 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符9 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符8 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符7 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符6 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符5 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符4 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符3 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符2 = New System.Windows.Forms.TextBox()
        Me.Text仕様２金符1 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Check仕様２有56超 = New System.Windows.Forms.CheckBox()
        Me.Check仕様２有56 = New System.Windows.Forms.CheckBox()
        Me.Check仕様２有47 = New System.Windows.Forms.CheckBox()
        Me.Check仕様２有37 = New System.Windows.Forms.CheckBox()
        Me.Check仕様２有28 = New System.Windows.Forms.CheckBox()
        Me.Check仕様２有18 = New System.Windows.Forms.CheckBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Radio仕様２Ｎ56 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ47 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ37 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ28 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ18 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ16 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ14 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ10 = New System.Windows.Forms.RadioButton()
        Me.Radio仕様２Ｎ065 = New System.Windows.Forms.RadioButton()
        Me.Text仕様２金物１１ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物１０ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物９ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物８ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物７ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物６ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物５ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物４ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物３ = New System.Windows.Forms.TextBox()
        Me.Text仕様２金物２ = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Text仕様２金物１ = New System.Windows.Forms.TextBox()
        Me.GroupBox46 = New System.Windows.Forms.GroupBox()
        Me.Radio性能床倍率2 = New System.Windows.Forms.RadioButton()
        Me.Radio性能床倍率1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox45 = New System.Windows.Forms.GroupBox()
        Me.Radio性能風速46 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速44 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速42 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速40 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速38 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速36 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速34 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速32 = New System.Windows.Forms.RadioButton()
        Me.Radio性能風速30 = New System.Windows.Forms.RadioButton()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.Radio性能積雪多雪 = New System.Windows.Forms.RadioButton()
        Me.Radio性能積雪一般 = New System.Windows.Forms.RadioButton()
        Me.GroupBox47 = New System.Windows.Forms.GroupBox()
        Me.Radio性能積雪20 = New System.Windows.Forms.RadioButton()
        Me.Radio性能積雪15 = New System.Windows.Forms.RadioButton()
        Me.Radio性能積雪10 = New System.Windows.Forms.RadioButton()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.Radio性能地域係数07 = New System.Windows.Forms.RadioButton()
        Me.Radio性能地域係数08 = New System.Windows.Forms.RadioButton()
        Me.Radio性能地域係数09 = New System.Windows.Forms.RadioButton()
        Me.Radio性能地域係数10 = New System.Windows.Forms.RadioButton()
        Me.Radio性能地域係数12 = New System.Windows.Forms.RadioButton()
        Me.GroupBox48 = New System.Windows.Forms.GroupBox()
        Me.GroupBox49 = New System.Windows.Forms.GroupBox()
        Me.Text準５倍率 = New System.Windows.Forms.TextBox()
        Me.Text準５材質 = New System.Windows.Forms.TextBox()
        Me.Text準４材質 = New System.Windows.Forms.TextBox()
        Me.Text準３材質 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Text準４倍率 = New System.Windows.Forms.TextBox()
        Me.Text準３倍率 = New System.Windows.Forms.TextBox()
        Me.TextＤＸＦ柱幅 = New System.Windows.Forms.TextBox()
        Me.GroupBox64 = New System.Windows.Forms.GroupBox()
        Me.Check線幅黄 = New System.Windows.Forms.CheckBox()
        Me.Check線幅紫 = New System.Windows.Forms.CheckBox()
        Me.Check線幅赤 = New System.Windows.Forms.CheckBox()
        Me.Check線幅水 = New System.Windows.Forms.CheckBox()
        Me.Check線幅緑 = New System.Windows.Forms.CheckBox()
        Me.Check線幅青 = New System.Windows.Forms.CheckBox()
        Me.GroupBox71 = New System.Windows.Forms.GroupBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.TextＤＸＦ文字制限 = New System.Windows.Forms.TextBox()
        Me.GroupBox74 = New System.Windows.Forms.GroupBox()
        Me.Combo風圧 = New System.Windows.Forms.ComboBox()
        Me.GroupBox75 = New System.Windows.Forms.GroupBox()
        Me.Label２階11 = New System.Windows.Forms.Label()
        Me.Label２階10 = New System.Windows.Forms.Label()
        Me.Label２階9 = New System.Windows.Forms.Label()
        Me.Label２階8 = New System.Windows.Forms.Label()
        Me.Label２階7 = New System.Windows.Forms.Label()
        Me.Label２階6 = New System.Windows.Forms.Label()
        Me.Label２階5 = New System.Windows.Forms.Label()
        Me.Label２階4 = New System.Windows.Forms.Label()
        Me.Label２階3 = New System.Windows.Forms.Label()
        Me.Label２階2 = New System.Windows.Forms.Label()
        Me.Label１階11 = New System.Windows.Forms.Label()
        Me.Label１階10 = New System.Windows.Forms.Label()
        Me.Label１階9 = New System.Windows.Forms.Label()
        Me.Label１階8 = New System.Windows.Forms.Label()
        Me.Label１階7 = New System.Windows.Forms.Label()
        Me.Label１階6 = New System.Windows.Forms.Label()
        Me.Label１階5 = New System.Windows.Forms.Label()
        Me.Label１階4 = New System.Windows.Forms.Label()
        Me.Label１階3 = New System.Windows.Forms.Label()
        Me.Label１階2 = New System.Windows.Forms.Label()
        Me.Label金物11 = New System.Windows.Forms.Label()
        Me.Label金物10 = New System.Windows.Forms.Label()
        Me.Label金物9 = New System.Windows.Forms.Label()
        Me.Label金物8 = New System.Windows.Forms.Label()
        Me.Label金物7 = New System.Windows.Forms.Label()
        Me.Label金物6 = New System.Windows.Forms.Label()
        Me.Label金物5 = New System.Windows.Forms.Label()
        Me.Label金物4 = New System.Windows.Forms.Label()
        Me.Label金物3 = New System.Windows.Forms.Label()
        Me.Label金物2 = New System.Windows.Forms.Label()
        Me.Label符号11 = New System.Windows.Forms.Label()
        Me.Label符号10 = New System.Windows.Forms.Label()
        Me.Label符号9 = New System.Windows.Forms.Label()
        Me.Label符号8 = New System.Windows.Forms.Label()
        Me.Label符号7 = New System.Windows.Forms.Label()
        Me.Label符号6 = New System.Windows.Forms.Label()
        Me.Label符号5 = New System.Windows.Forms.Label()
        Me.Label符号4 = New System.Windows.Forms.Label()
        Me.Label符号3 = New System.Windows.Forms.Label()
        Me.Label符号2 = New System.Windows.Forms.Label()
        Me.Label２階1 = New System.Windows.Forms.Label()
        Me.Label１階1 = New System.Windows.Forms.Label()
        Me.Label金物1 = New System.Windows.Forms.Label()
        Me.Label符号1 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.GroupBox76 = New System.Windows.Forms.GroupBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Radio火打面積3 = New System.Windows.Forms.RadioButton()
        Me.Radio火打面積2 = New System.Windows.Forms.RadioButton()
        Me.Radio火打面積1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox77 = New System.Windows.Forms.GroupBox()
        Me.Check斜め表示 = New System.Windows.Forms.CheckBox()
        Me.Button関連付解除 = New System.Windows.Forms.Button()
        Me.CheckＹ方向表示 = New System.Windows.Forms.CheckBox()
        Me.GroupBox78 = New System.Windows.Forms.GroupBox()
        Me.Check特殊壁偏心率計算 = New System.Windows.Forms.CheckBox()
        Me.Check特殊壁充足率計算 = New System.Windows.Forms.CheckBox()
        Me.Check特殊壁Ｎ値計算 = New System.Windows.Forms.CheckBox()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Check保存方法変更 = New System.Windows.Forms.CheckBox()
        Me.Check保存方式変更 = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox79 = New System.Windows.Forms.GroupBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox50.SuspendLayout()
        Me.GroupBox51.SuspendLayout()
        Me.GroupBox52.SuspendLayout()
        Me.GroupBox53.SuspendLayout()
        Me.GroupBox54.SuspendLayout()
        Me.GroupBox55.SuspendLayout()
        Me.GroupBox56.SuspendLayout()
        Me.GroupBox57.SuspendLayout()
        Me.GroupBox58.SuspendLayout()
        Me.GroupBox59.SuspendLayout()
        Me.GroupBox60.SuspendLayout()
        Me.GroupBox61.SuspendLayout()
        Me.GroupBox62.SuspendLayout()
        Me.GroupBox63.SuspendLayout()
        Me.GroupBox65.SuspendLayout()
        Me.GroupBox70.SuspendLayout()
        Me.GroupBox69.SuspendLayout()
        Me.GroupBox68.SuspendLayout()
        Me.GroupBox67.SuspendLayout()
        Me.GroupBox66.SuspendLayout()
        Me.GroupBox80.SuspendLayout()
        Me.GroupBox81.SuspendLayout()
        Me.GroupBox82.SuspendLayout()
        Me.GroupBox83.SuspendLayout()
        Me.GroupBox84.SuspendLayout()
        Me.GroupBox85.SuspendLayout()
        Me.GroupBox86.SuspendLayout()
        Me.GroupBox87.SuspendLayout()
        Me.GroupBox72.SuspendLayout()
        Me.GroupBox40.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox46.SuspendLayout()
        Me.GroupBox45.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        Me.GroupBox47.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox48.SuspendLayout()
        Me.GroupBox49.SuspendLayout()
        Me.GroupBox64.SuspendLayout()
        Me.GroupBox71.SuspendLayout()
        Me.GroupBox74.SuspendLayout()
        Me.GroupBox75.SuspendLayout()
        Me.GroupBox76.SuspendLayout()
        Me.GroupBox77.SuspendLayout()
        Me.GroupBox78.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox79.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(572, 372)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox11)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox12)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(564, 346)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox50)
        Me.TabPage2.Controls.Add(Me.GroupBox51)
        Me.TabPage2.Controls.Add(Me.GroupBox52)
        Me.TabPage2.Controls.Add(Me.GroupBox53)
        Me.TabPage2.Controls.Add(Me.GroupBox54)
        Me.TabPage2.Controls.Add(Me.GroupBox55)
        Me.TabPage2.Controls.Add(Me.GroupBox56)
        Me.TabPage2.Controls.Add(Me.GroupBox57)
        Me.TabPage2.Controls.Add(Me.GroupBox58)
        Me.TabPage2.Controls.Add(Me.GroupBox59)
        Me.TabPage2.Controls.Add(Me.GroupBox60)
        Me.TabPage2.Controls.Add(Me.GroupBox61)
        Me.TabPage2.Controls.Add(Me.GroupBox62)
        Me.TabPage2.Controls.Add(Me.GroupBox63)
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(564, 346)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox65)
        Me.TabPage3.Controls.Add(Me.GroupBox70)
        Me.TabPage3.Controls.Add(Me.GroupBox69)
        Me.TabPage3.Controls.Add(Me.GroupBox68)
        Me.TabPage3.Controls.Add(Me.GroupBox67)
        Me.TabPage3.Controls.Add(Me.GroupBox66)
        Me.TabPage3.Controls.Add(Me.GroupBox80)
        Me.TabPage3.Controls.Add(Me.GroupBox81)
        Me.TabPage3.Controls.Add(Me.GroupBox82)
        Me.TabPage3.Controls.Add(Me.GroupBox83)
        Me.TabPage3.Controls.Add(Me.GroupBox84)
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(564, 346)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox85)
        Me.TabPage4.Controls.Add(Me.GroupBox86)
        Me.TabPage4.Controls.Add(Me.GroupBox87)
        Me.TabPage4.Controls.Add(Me.GroupBox72)
        Me.TabPage4.Controls.Add(Me.GroupBox40)
        Me.TabPage4.AutoScroll = True
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(564, 346)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox21)
        Me.TabPage5.Controls.Add(Me.GroupBox24)
        Me.TabPage5.Controls.Add(Me.GroupBox23)
        Me.TabPage5.Controls.Add(Me.GroupBox22)
        Me.TabPage5.Controls.Add(Me.GroupBox20)
        Me.TabPage5.Controls.Add(Me.GroupBox19)
        Me.TabPage5.Controls.Add(Me.GroupBox25)
        Me.TabPage5.Controls.Add(Me.GroupBox18)
        Me.TabPage5.Controls.Add(Me.GroupBox17)
        Me.TabPage5.Controls.Add(Me.GroupBox16)
        Me.TabPage5.Controls.Add(Me.GroupBox15)
        Me.TabPage5.Controls.Add(Me.GroupBox14)
        Me.TabPage5.Controls.Add(Me.GroupBox31)
        Me.TabPage5.AutoScroll = True
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(564, 346)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox30)
        Me.TabPage6.Controls.Add(Me.GroupBox29)
        Me.TabPage6.Controls.Add(Me.GroupBox26)
        Me.TabPage6.Controls.Add(Me.GroupBox28)
        Me.TabPage6.Controls.Add(Me.GroupBox27)
        Me.TabPage6.Controls.Add(Me.GroupBox38)
        Me.TabPage6.Controls.Add(Me.GroupBox39)
        Me.TabPage6.Controls.Add(Me.GroupBox37)
        Me.TabPage6.Controls.Add(Me.GroupBox36)
        Me.TabPage6.Controls.Add(Me.GroupBox35)
        Me.TabPage6.Controls.Add(Me.GroupBox33)
        Me.TabPage6.Controls.Add(Me.GroupBox32)
        Me.TabPage6.AutoScroll = True
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(564, 346)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox41)
        Me.TabPage7.Controls.Add(Me.Panel1)
        Me.TabPage7.AutoScroll = True
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(564, 346)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GroupBox42)
        Me.TabPage8.Controls.Add(Me.Panel2)
        Me.TabPage8.AutoScroll = True
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(564, 346)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox46)
        Me.TabPage9.Controls.Add(Me.GroupBox45)
        Me.TabPage9.Controls.Add(Me.GroupBox44)
        Me.TabPage9.Controls.Add(Me.GroupBox47)
        Me.TabPage9.Controls.Add(Me.GroupBox43)
        Me.TabPage9.AutoScroll = True
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(564, 346)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.GroupBox48)
        Me.TabPage10.Controls.Add(Me.GroupBox49)
        Me.TabPage10.Controls.Add(Me.GroupBox64)
        Me.TabPage10.Controls.Add(Me.GroupBox71)
        Me.TabPage10.Controls.Add(Me.GroupBox74)
        Me.TabPage10.Controls.Add(Me.GroupBox76)
        Me.TabPage10.Controls.Add(Me.GroupBox77)
        Me.TabPage10.Controls.Add(Me.GroupBox78)
        Me.TabPage10.Controls.Add(Me.GroupBox34)
        Me.TabPage10.Controls.Add(Me.GroupBox79)
        Me.TabPage10.AutoScroll = True
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(564, 346)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "TabPage10"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Button設定
        '
        Me.Button設定.Location = New System.Drawing.Point(380, 380)
        Me.Button設定.Name = "Button設定"
        Me.Button設定.Size = New System.Drawing.Size(85, 25)
        Me.Button設定.Text = "設定"
        Me.Button設定.UseVisualStyleBackColor = True
        '
        'Buttonキャンセル
        '
        Me.Buttonキャンセル.Location = New System.Drawing.Point(470, 380)
        Me.Buttonキャンセル.Name = "Buttonキャンセル"
        Me.Buttonキャンセル.Size = New System.Drawing.Size(85, 25)
        Me.Buttonキャンセル.Text = "キャンセル"
        Me.Buttonキャンセル.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ56)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ47)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ37)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ28)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ18)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ16)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ14)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ10)
        Me.GroupBox9.Controls.Add(Me.Radio仕様２Ｎ065)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 73)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(486, 64)
        Me.GroupBox9.Text = "GroupBox9"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Radioグリッドやや濃)
        Me.GroupBox10.Controls.Add(Me.Radioグリッドやや淡)
        Me.GroupBox10.Controls.Add(Me.Radioグリッド濃)
        Me.GroupBox10.Controls.Add(Me.Radioグリッド淡)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 88)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(438, 42)
        Me.GroupBox10.Text = "GroupBox10"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Radio画面標準５)
        Me.GroupBox13.Controls.Add(Me.Radio画面標準４)
        Me.GroupBox13.Controls.Add(Me.Radio画面標準３)
        Me.GroupBox13.Controls.Add(Me.Radio画面標準２)
        Me.GroupBox13.Controls.Add(Me.Radio画面標準１)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 80)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(481, 42)
        Me.GroupBox13.Text = "GroupBox13"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Radio通り芯Ｘ7)
        Me.GroupBox11.Controls.Add(Me.Radio通り芯Ｘ6)
        Me.GroupBox11.Controls.Add(Me.Radio通り芯Ｘ5)
        Me.GroupBox11.Controls.Add(Me.Radio通り芯Ｘ4)
        Me.GroupBox11.Controls.Add(Me.Radio通り芯Ｘ3)
        Me.GroupBox11.Controls.Add(Me.Radio通り芯Ｘ2)
        Me.GroupBox11.Controls.Add(Me.Radio通り芯Ｘ1)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(540, 64)
        Me.GroupBox11.Text = "GroupBox11"
        '
        'Radio通り芯Ｘ7
        '
        Me.Radio通り芯Ｘ7.AutoSize = False
        Me.Radio通り芯Ｘ7.Location = New System.Drawing.Point(6, 16)
        Me.Radio通り芯Ｘ7.Name = "Radio通り芯Ｘ7"
        Me.Radio通り芯Ｘ7.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｘ7.Tag = "7"
        Me.Radio通り芯Ｘ7.Text = "通り芯Ｘ7"
        Me.Radio通り芯Ｘ7.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｘ6
        '
        Me.Radio通り芯Ｘ6.AutoSize = False
        Me.Radio通り芯Ｘ6.Location = New System.Drawing.Point(95, 16)
        Me.Radio通り芯Ｘ6.Name = "Radio通り芯Ｘ6"
        Me.Radio通り芯Ｘ6.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｘ6.Tag = "6"
        Me.Radio通り芯Ｘ6.Text = "通り芯Ｘ6"
        Me.Radio通り芯Ｘ6.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｘ5
        '
        Me.Radio通り芯Ｘ5.AutoSize = False
        Me.Radio通り芯Ｘ5.Location = New System.Drawing.Point(184, 16)
        Me.Radio通り芯Ｘ5.Name = "Radio通り芯Ｘ5"
        Me.Radio通り芯Ｘ5.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｘ5.Tag = "5"
        Me.Radio通り芯Ｘ5.Text = "通り芯Ｘ5"
        Me.Radio通り芯Ｘ5.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｘ4
        '
        Me.Radio通り芯Ｘ4.AutoSize = False
        Me.Radio通り芯Ｘ4.Location = New System.Drawing.Point(273, 16)
        Me.Radio通り芯Ｘ4.Name = "Radio通り芯Ｘ4"
        Me.Radio通り芯Ｘ4.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｘ4.Tag = "4"
        Me.Radio通り芯Ｘ4.Text = "通り芯Ｘ4"
        Me.Radio通り芯Ｘ4.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｘ3
        '
        Me.Radio通り芯Ｘ3.AutoSize = False
        Me.Radio通り芯Ｘ3.Location = New System.Drawing.Point(362, 16)
        Me.Radio通り芯Ｘ3.Name = "Radio通り芯Ｘ3"
        Me.Radio通り芯Ｘ3.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｘ3.Tag = "3"
        Me.Radio通り芯Ｘ3.Text = "通り芯Ｘ3"
        Me.Radio通り芯Ｘ3.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｘ2
        '
        Me.Radio通り芯Ｘ2.AutoSize = False
        Me.Radio通り芯Ｘ2.Location = New System.Drawing.Point(451, 16)
        Me.Radio通り芯Ｘ2.Name = "Radio通り芯Ｘ2"
        Me.Radio通り芯Ｘ2.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｘ2.Tag = "2"
        Me.Radio通り芯Ｘ2.Text = "通り芯Ｘ2"
        Me.Radio通り芯Ｘ2.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｘ1
        '
        Me.Radio通り芯Ｘ1.AutoSize = False
        Me.Radio通り芯Ｘ1.Location = New System.Drawing.Point(6, 38)
        Me.Radio通り芯Ｘ1.Name = "Radio通り芯Ｘ1"
        Me.Radio通り芯Ｘ1.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｘ1.Tag = "1"
        Me.Radio通り芯Ｘ1.Text = "通り芯Ｘ1"
        Me.Radio通り芯Ｘ1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Radio壁50)
        Me.GroupBox6.Controls.Add(Me.Radio壁45)
        Me.GroupBox6.Controls.Add(Me.Radio壁40)
        Me.GroupBox6.Controls.Add(Me.Radio壁35)
        Me.GroupBox6.Controls.Add(Me.Radio壁30)
        Me.GroupBox6.Controls.Add(Me.Radio壁25)
        Me.GroupBox6.Controls.Add(Me.Radio壁20)
        Me.GroupBox6.Controls.Add(Me.Radio壁15)
        Me.GroupBox6.Controls.Add(Me.Radio壁10)
        Me.GroupBox6.Controls.Add(Me.Radio壁05)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 83)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(519, 64)
        Me.GroupBox6.Text = "GroupBox6"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Radio仕様２)
        Me.GroupBox5.Controls.Add(Me.Radio仕様１)
        Me.GroupBox5.Location = New System.Drawing.Point(153, 50)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(144, 42)
        Me.GroupBox5.Text = "GroupBox5"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ065)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ10)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ14)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ16)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ18)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ28)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ37)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ47)
        Me.GroupBox4.Controls.Add(Me.Radio仕様１Ｎ56)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 96)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(493, 64)
        Me.GroupBox4.Text = "GroupBox4"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Radio第１種地盤)
        Me.GroupBox3.Controls.Add(Me.Radio第２種地盤)
        Me.GroupBox3.Controls.Add(Me.Radio第３種地盤)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 38)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(291, 42)
        Me.GroupBox3.Text = "GroupBox3"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(6, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox2.Text = "GroupBox2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(132, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox1.Text = "GroupBox1"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Radio通り芯Ｙ7)
        Me.GroupBox12.Controls.Add(Me.Radio通り芯Ｙ6)
        Me.GroupBox12.Controls.Add(Me.Radio通り芯Ｙ5)
        Me.GroupBox12.Controls.Add(Me.Radio通り芯Ｙ4)
        Me.GroupBox12.Controls.Add(Me.Radio通り芯Ｙ3)
        Me.GroupBox12.Controls.Add(Me.Radio通り芯Ｙ2)
        Me.GroupBox12.Controls.Add(Me.Radio通り芯Ｙ1)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 112)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(540, 64)
        Me.GroupBox12.Text = "GroupBox12"
        '
        'Radio通り芯Ｙ7
        '
        Me.Radio通り芯Ｙ7.AutoSize = False
        Me.Radio通り芯Ｙ7.Location = New System.Drawing.Point(6, 16)
        Me.Radio通り芯Ｙ7.Name = "Radio通り芯Ｙ7"
        Me.Radio通り芯Ｙ7.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｙ7.Tag = "7"
        Me.Radio通り芯Ｙ7.Text = "通り芯Ｙ7"
        Me.Radio通り芯Ｙ7.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｙ6
        '
        Me.Radio通り芯Ｙ6.AutoSize = False
        Me.Radio通り芯Ｙ6.Location = New System.Drawing.Point(95, 16)
        Me.Radio通り芯Ｙ6.Name = "Radio通り芯Ｙ6"
        Me.Radio通り芯Ｙ6.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｙ6.Tag = "6"
        Me.Radio通り芯Ｙ6.Text = "通り芯Ｙ6"
        Me.Radio通り芯Ｙ6.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｙ5
        '
        Me.Radio通り芯Ｙ5.AutoSize = False
        Me.Radio通り芯Ｙ5.Location = New System.Drawing.Point(184, 16)
        Me.Radio通り芯Ｙ5.Name = "Radio通り芯Ｙ5"
        Me.Radio通り芯Ｙ5.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｙ5.Tag = "5"
        Me.Radio通り芯Ｙ5.Text = "通り芯Ｙ5"
        Me.Radio通り芯Ｙ5.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｙ4
        '
        Me.Radio通り芯Ｙ4.AutoSize = False
        Me.Radio通り芯Ｙ4.Location = New System.Drawing.Point(273, 16)
        Me.Radio通り芯Ｙ4.Name = "Radio通り芯Ｙ4"
        Me.Radio通り芯Ｙ4.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｙ4.Tag = "4"
        Me.Radio通り芯Ｙ4.Text = "通り芯Ｙ4"
        Me.Radio通り芯Ｙ4.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｙ3
        '
        Me.Radio通り芯Ｙ3.AutoSize = False
        Me.Radio通り芯Ｙ3.Location = New System.Drawing.Point(362, 16)
        Me.Radio通り芯Ｙ3.Name = "Radio通り芯Ｙ3"
        Me.Radio通り芯Ｙ3.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｙ3.Tag = "3"
        Me.Radio通り芯Ｙ3.Text = "通り芯Ｙ3"
        Me.Radio通り芯Ｙ3.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｙ2
        '
        Me.Radio通り芯Ｙ2.AutoSize = False
        Me.Radio通り芯Ｙ2.Location = New System.Drawing.Point(451, 16)
        Me.Radio通り芯Ｙ2.Name = "Radio通り芯Ｙ2"
        Me.Radio通り芯Ｙ2.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｙ2.Tag = "2"
        Me.Radio通り芯Ｙ2.Text = "通り芯Ｙ2"
        Me.Radio通り芯Ｙ2.UseVisualStyleBackColor = True
        '
        'Radio通り芯Ｙ1
        '
        Me.Radio通り芯Ｙ1.AutoSize = False
        Me.Radio通り芯Ｙ1.Location = New System.Drawing.Point(6, 38)
        Me.Radio通り芯Ｙ1.Name = "Radio通り芯Ｙ1"
        Me.Radio通り芯Ｙ1.Size = New System.Drawing.Size(83, 18)
        Me.Radio通り芯Ｙ1.Tag = "1"
        Me.Radio通り芯Ｙ1.Text = "通り芯Ｙ1"
        Me.Radio通り芯Ｙ1.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Radio拡大倍率６)
        Me.GroupBox8.Controls.Add(Me.Radio拡大倍率５)
        Me.GroupBox8.Controls.Add(Me.Radio拡大倍率４)
        Me.GroupBox8.Controls.Add(Me.Radio拡大倍率３)
        Me.GroupBox8.Controls.Add(Me.Radio拡大倍率２)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 180)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(481, 42)
        Me.GroupBox8.Text = "GroupBox8"
        '
        'Radio拡大倍率６
        '
        Me.Radio拡大倍率６.AutoSize = False
        Me.Radio拡大倍率６.Location = New System.Drawing.Point(6, 16)
        Me.Radio拡大倍率６.Name = "Radio拡大倍率６"
        Me.Radio拡大倍率６.Size = New System.Drawing.Size(89, 18)
        Me.Radio拡大倍率６.Tag = "6"
        Me.Radio拡大倍率６.Text = "拡大倍率６"
        Me.Radio拡大倍率６.UseVisualStyleBackColor = True
        '
        'Radio拡大倍率５
        '
        Me.Radio拡大倍率５.AutoSize = False
        Me.Radio拡大倍率５.Location = New System.Drawing.Point(101, 16)
        Me.Radio拡大倍率５.Name = "Radio拡大倍率５"
        Me.Radio拡大倍率５.Size = New System.Drawing.Size(89, 18)
        Me.Radio拡大倍率５.Tag = "5"
        Me.Radio拡大倍率５.Text = "拡大倍率５"
        Me.Radio拡大倍率５.UseVisualStyleBackColor = True
        '
        'Radio拡大倍率４
        '
        Me.Radio拡大倍率４.AutoSize = False
        Me.Radio拡大倍率４.Location = New System.Drawing.Point(196, 16)
        Me.Radio拡大倍率４.Name = "Radio拡大倍率４"
        Me.Radio拡大倍率４.Size = New System.Drawing.Size(89, 18)
        Me.Radio拡大倍率４.Tag = "4"
        Me.Radio拡大倍率４.Text = "拡大倍率４"
        Me.Radio拡大倍率４.UseVisualStyleBackColor = True
        '
        'Radio拡大倍率３
        '
        Me.Radio拡大倍率３.AutoSize = False
        Me.Radio拡大倍率３.Location = New System.Drawing.Point(291, 16)
        Me.Radio拡大倍率３.Name = "Radio拡大倍率３"
        Me.Radio拡大倍率３.Size = New System.Drawing.Size(89, 18)
        Me.Radio拡大倍率３.Tag = "3"
        Me.Radio拡大倍率３.Text = "拡大倍率３"
        Me.Radio拡大倍率３.UseVisualStyleBackColor = True
        '
        'Radio拡大倍率２
        '
        Me.Radio拡大倍率２.AutoSize = False
        Me.Radio拡大倍率２.Location = New System.Drawing.Point(386, 16)
        Me.Radio拡大倍率２.Name = "Radio拡大倍率２"
        Me.Radio拡大倍率２.Size = New System.Drawing.Size(89, 18)
        Me.Radio拡大倍率２.Tag = "2"
        Me.Radio拡大倍率２.Text = "拡大倍率２"
        Me.Radio拡大倍率２.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.Text制震分割)
        Me.GroupBox7.Controls.Add(Me.Text制震幅)
        Me.GroupBox7.Controls.Add(Me.Text制震高)
        Me.GroupBox7.Controls.Add(Me.Text制震基点)
        Me.GroupBox7.Controls.Add(Me.Radio原点右下)
        Me.GroupBox7.Controls.Add(Me.Radio原点左下)
        Me.GroupBox7.Controls.Add(Me.Radio原点右上)
        Me.GroupBox7.Controls.Add(Me.Radio原点左上)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.Text作図誤差)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.Text吸着距離)
        Me.GroupBox7.Controls.Add(Me.GroupBox13)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 226)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(540, 130)
        Me.GroupBox7.Text = "GroupBox7"
        '
        'Radio画面標準５
        '
        Me.Radio画面標準５.AutoSize = False
        Me.Radio画面標準５.Location = New System.Drawing.Point(6, 16)
        Me.Radio画面標準５.Name = "Radio画面標準５"
        Me.Radio画面標準５.Size = New System.Drawing.Size(89, 18)
        Me.Radio画面標準５.Tag = "5"
        Me.Radio画面標準５.Text = "画面標準５"
        Me.Radio画面標準５.UseVisualStyleBackColor = True
        '
        'Radio画面標準４
        '
        Me.Radio画面標準４.AutoSize = False
        Me.Radio画面標準４.Location = New System.Drawing.Point(101, 16)
        Me.Radio画面標準４.Name = "Radio画面標準４"
        Me.Radio画面標準４.Size = New System.Drawing.Size(89, 18)
        Me.Radio画面標準４.Tag = "4"
        Me.Radio画面標準４.Text = "画面標準４"
        Me.Radio画面標準４.UseVisualStyleBackColor = True
        '
        'Radio画面標準３
        '
        Me.Radio画面標準３.AutoSize = False
        Me.Radio画面標準３.Location = New System.Drawing.Point(196, 16)
        Me.Radio画面標準３.Name = "Radio画面標準３"
        Me.Radio画面標準３.Size = New System.Drawing.Size(89, 18)
        Me.Radio画面標準３.Tag = "3"
        Me.Radio画面標準３.Text = "画面標準３"
        Me.Radio画面標準３.UseVisualStyleBackColor = True
        '
        'Radio画面標準２
        '
        Me.Radio画面標準２.AutoSize = False
        Me.Radio画面標準２.Location = New System.Drawing.Point(291, 16)
        Me.Radio画面標準２.Name = "Radio画面標準２"
        Me.Radio画面標準２.Size = New System.Drawing.Size(89, 18)
        Me.Radio画面標準２.Tag = "2"
        Me.Radio画面標準２.Text = "画面標準２"
        Me.Radio画面標準２.UseVisualStyleBackColor = True
        '
        'Radio画面標準１
        '
        Me.Radio画面標準１.AutoSize = False
        Me.Radio画面標準１.Location = New System.Drawing.Point(386, 16)
        Me.Radio画面標準１.Name = "Radio画面標準１"
        Me.Radio画面標準１.Size = New System.Drawing.Size(89, 18)
        Me.Radio画面標準１.Tag = "1"
        Me.Radio画面標準１.Text = "画面標準１"
        Me.Radio画面標準１.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 14)
        Me.Label15.Text = "Label15"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(67, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 14)
        Me.Label14.Text = "Label14"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(128, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 14)
        Me.Label13.Text = "Label13"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(189, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 14)
        Me.Label12.Text = "Label12"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(250, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 14)
        Me.Label11.Text = "Label11"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(311, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 14)
        Me.Label10.Text = "Label10"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(372, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 14)
        Me.Label9.Text = "Label9"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(426, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 14)
        Me.Label8.Text = "Label8"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(480, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 14)
        Me.Label7.Text = "Label7"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 14)
        Me.Label6.Text = "Label6"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(60, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 14)
        Me.Label5.Text = "Label5"
        '
        'Text制震分割
        '
        Me.Text制震分割.Location = New System.Drawing.Point(114, 34)
        Me.Text制震分割.Name = "Text制震分割"
        Me.Text制震分割.Size = New System.Drawing.Size(80, 19)
        '
        'Text制震幅
        '
        Me.Text制震幅.Location = New System.Drawing.Point(200, 34)
        Me.Text制震幅.Name = "Text制震幅"
        Me.Text制震幅.Size = New System.Drawing.Size(80, 19)
        '
        'Text制震高
        '
        Me.Text制震高.Location = New System.Drawing.Point(286, 34)
        Me.Text制震高.Name = "Text制震高"
        Me.Text制震高.Size = New System.Drawing.Size(80, 19)
        '
        'Text制震基点
        '
        Me.Text制震基点.Location = New System.Drawing.Point(372, 34)
        Me.Text制震基点.Name = "Text制震基点"
        Me.Text制震基点.Size = New System.Drawing.Size(80, 19)
        '
        'Radio原点右下
        '
        Me.Radio原点右下.AutoSize = False
        Me.Radio原点右下.Location = New System.Drawing.Point(458, 34)
        Me.Radio原点右下.Name = "Radio原点右下"
        Me.Radio原点右下.Size = New System.Drawing.Size(76, 18)
        Me.Radio原点右下.Tag = "4"
        Me.Radio原点右下.Text = "原点右下"
        Me.Radio原点右下.UseVisualStyleBackColor = True
        '
        'Radio原点左下
        '
        Me.Radio原点左下.AutoSize = False
        Me.Radio原点左下.Location = New System.Drawing.Point(6, 57)
        Me.Radio原点左下.Name = "Radio原点左下"
        Me.Radio原点左下.Size = New System.Drawing.Size(76, 18)
        Me.Radio原点左下.Tag = "1"
        Me.Radio原点左下.Text = "原点左下"
        Me.Radio原点左下.UseVisualStyleBackColor = True
        '
        'Radio原点右上
        '
        Me.Radio原点右上.AutoSize = False
        Me.Radio原点右上.Location = New System.Drawing.Point(88, 57)
        Me.Radio原点右上.Name = "Radio原点右上"
        Me.Radio原点右上.Size = New System.Drawing.Size(76, 18)
        Me.Radio原点右上.Tag = "3"
        Me.Radio原点右上.Text = "原点右上"
        Me.Radio原点右上.UseVisualStyleBackColor = True
        '
        'Radio原点左上
        '
        Me.Radio原点左上.AutoSize = False
        Me.Radio原点左上.Location = New System.Drawing.Point(170, 57)
        Me.Radio原点左上.Name = "Radio原点左上"
        Me.Radio原点左上.Size = New System.Drawing.Size(76, 18)
        Me.Radio原点左上.Tag = "2"
        Me.Radio原点左上.Text = "原点左上"
        Me.Radio原点左上.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(252, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 14)
        Me.Label2.Text = "Label2"
        '
        'Text作図誤差
        '
        Me.Text作図誤差.Location = New System.Drawing.Point(306, 57)
        Me.Text作図誤差.Name = "Text作図誤差"
        Me.Text作図誤差.Size = New System.Drawing.Size(80, 19)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(392, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 14)
        Me.Label1.Text = "Label1"
        '
        'Text吸着距離
        '
        Me.Text吸着距離.Location = New System.Drawing.Point(446, 57)
        Me.Text吸着距離.Name = "Text吸着距離"
        Me.Text吸着距離.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox50
        '
        Me.GroupBox50.Controls.Add(Me.Label98)
        Me.GroupBox50.Controls.Add(Me.Label99)
        Me.GroupBox50.Controls.Add(Me.Text準２倍率)
        Me.GroupBox50.Controls.Add(Me.Text準１倍率)
        Me.GroupBox50.Controls.Add(Me.Label100)
        Me.GroupBox50.Controls.Add(Me.Label101)
        Me.GroupBox50.Controls.Add(Me.Text準１材質)
        Me.GroupBox50.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox50.Name = "GroupBox50"
        Me.GroupBox50.Size = New System.Drawing.Size(522, 43)
        Me.GroupBox50.Text = "GroupBox50"
        '
        'Label98
        '
        Me.Label98.Location = New System.Drawing.Point(6, 16)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(55, 14)
        Me.Label98.Text = "Label98"
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(67, 16)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(55, 14)
        Me.Label99.Text = "Label99"
        '
        'Text準２倍率
        '
        Me.Text準２倍率.Location = New System.Drawing.Point(128, 16)
        Me.Text準２倍率.Name = "Text準２倍率"
        Me.Text準２倍率.Size = New System.Drawing.Size(80, 19)
        '
        'Text準１倍率
        '
        Me.Text準１倍率.Location = New System.Drawing.Point(214, 16)
        Me.Text準１倍率.Name = "Text準１倍率"
        Me.Text準１倍率.Size = New System.Drawing.Size(80, 19)
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(300, 16)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(62, 14)
        Me.Label100.Text = "Label100"
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(368, 16)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(62, 14)
        Me.Label101.Text = "Label101"
        '
        'Text準１材質
        '
        Me.Text準１材質.Location = New System.Drawing.Point(436, 16)
        Me.Text準１材質.Name = "Text準１材質"
        Me.Text準１材質.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox51
        '
        Me.GroupBox51.Controls.Add(Me.Label103)
        Me.GroupBox51.Location = New System.Drawing.Point(6, 51)
        Me.GroupBox51.Name = "GroupBox51"
        Me.GroupBox51.Size = New System.Drawing.Size(74, 38)
        Me.GroupBox51.Text = "GroupBox51"
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(6, 16)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(62, 14)
        Me.Label103.Text = "Label103"
        '
        'GroupBox52
        '
        Me.GroupBox52.Controls.Add(Me.Radio準６５)
        Me.GroupBox52.Controls.Add(Me.Radio準６４)
        Me.GroupBox52.Controls.Add(Me.Radio準６３)
        Me.GroupBox52.Location = New System.Drawing.Point(86, 51)
        Me.GroupBox52.Name = "GroupBox52"
        Me.GroupBox52.Size = New System.Drawing.Size(213, 42)
        Me.GroupBox52.Text = "GroupBox52"
        '
        'Radio準６５
        '
        Me.Radio準６５.AutoSize = False
        Me.Radio準６５.Location = New System.Drawing.Point(6, 16)
        Me.Radio準６５.Name = "Radio準６５"
        Me.Radio準６５.Size = New System.Drawing.Size(63, 18)
        Me.Radio準６５.Tag = "5"
        Me.Radio準６５.Text = "準６５"
        Me.Radio準６５.UseVisualStyleBackColor = True
        '
        'Radio準６４
        '
        Me.Radio準６４.AutoSize = False
        Me.Radio準６４.Location = New System.Drawing.Point(75, 16)
        Me.Radio準６４.Name = "Radio準６４"
        Me.Radio準６４.Size = New System.Drawing.Size(63, 18)
        Me.Radio準６４.Tag = "4"
        Me.Radio準６４.Text = "準６４"
        Me.Radio準６４.UseVisualStyleBackColor = True
        '
        'Radio準６３
        '
        Me.Radio準６３.AutoSize = False
        Me.Radio準６３.Location = New System.Drawing.Point(144, 16)
        Me.Radio準６３.Name = "Radio準６３"
        Me.Radio準６３.Size = New System.Drawing.Size(63, 18)
        Me.Radio準６３.Tag = "3"
        Me.Radio準６３.Text = "準６３"
        Me.Radio準６３.UseVisualStyleBackColor = True
        '
        'GroupBox53
        '
        Me.GroupBox53.Controls.Add(Me.Radio準６２)
        Me.GroupBox53.Controls.Add(Me.Radio準６１)
        Me.GroupBox53.Location = New System.Drawing.Point(305, 51)
        Me.GroupBox53.Name = "GroupBox53"
        Me.GroupBox53.Size = New System.Drawing.Size(144, 42)
        Me.GroupBox53.Text = "GroupBox53"
        '
        'Radio準６２
        '
        Me.Radio準６２.AutoSize = False
        Me.Radio準６２.Location = New System.Drawing.Point(6, 16)
        Me.Radio準６２.Name = "Radio準６２"
        Me.Radio準６２.Size = New System.Drawing.Size(63, 18)
        Me.Radio準６２.Tag = "2"
        Me.Radio準６２.Text = "準６２"
        Me.Radio準６２.UseVisualStyleBackColor = True
        '
        'Radio準６１
        '
        Me.Radio準６１.AutoSize = False
        Me.Radio準６１.Location = New System.Drawing.Point(75, 16)
        Me.Radio準６１.Name = "Radio準６１"
        Me.Radio準６１.Size = New System.Drawing.Size(63, 18)
        Me.Radio準６１.Tag = "1"
        Me.Radio準６１.Text = "準６１"
        Me.Radio準６１.UseVisualStyleBackColor = True
        '
        'GroupBox54
        '
        Me.GroupBox54.Location = New System.Drawing.Point(6, 97)
        Me.GroupBox54.Name = "GroupBox54"
        Me.GroupBox54.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox54.Text = "GroupBox54"
        '
        'GroupBox55
        '
        Me.GroupBox55.Controls.Add(Me.Text階高平家)
        Me.GroupBox55.Location = New System.Drawing.Point(132, 97)
        Me.GroupBox55.Name = "GroupBox55"
        Me.GroupBox55.Size = New System.Drawing.Size(92, 43)
        Me.GroupBox55.Text = "GroupBox55"
        '
        'Text階高平家
        '
        Me.Text階高平家.Location = New System.Drawing.Point(6, 16)
        Me.Text階高平家.Name = "Text階高平家"
        Me.Text階高平家.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox56
        '
        Me.GroupBox56.Controls.Add(Me.Label102)
        Me.GroupBox56.Controls.Add(Me.Label109)
        Me.GroupBox56.Controls.Add(Me.Text階高２階)
        Me.GroupBox56.Controls.Add(Me.Text階高１階)
        Me.GroupBox56.Location = New System.Drawing.Point(230, 97)
        Me.GroupBox56.Name = "GroupBox56"
        Me.GroupBox56.Size = New System.Drawing.Size(314, 43)
        Me.GroupBox56.Text = "GroupBox56"
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(6, 16)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(62, 14)
        Me.Label102.Text = "Label102"
        '
        'Label109
        '
        Me.Label109.Location = New System.Drawing.Point(74, 16)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(62, 14)
        Me.Label109.Text = "Label109"
        '
        'Text階高２階
        '
        Me.Text階高２階.Location = New System.Drawing.Point(142, 16)
        Me.Text階高２階.Name = "Text階高２階"
        Me.Text階高２階.Size = New System.Drawing.Size(80, 19)
        '
        'Text階高１階
        '
        Me.Text階高１階.Location = New System.Drawing.Point(228, 16)
        Me.Text階高１階.Name = "Text階高１階"
        Me.Text階高１階.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox57
        '
        Me.GroupBox57.Location = New System.Drawing.Point(6, 144)
        Me.GroupBox57.Name = "GroupBox57"
        Me.GroupBox57.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox57.Text = "GroupBox57"
        '
        'GroupBox58
        '
        Me.GroupBox58.Controls.Add(Me.Text横架平家)
        Me.GroupBox58.Location = New System.Drawing.Point(132, 144)
        Me.GroupBox58.Name = "GroupBox58"
        Me.GroupBox58.Size = New System.Drawing.Size(92, 43)
        Me.GroupBox58.Text = "GroupBox58"
        '
        'Text横架平家
        '
        Me.Text横架平家.Location = New System.Drawing.Point(6, 16)
        Me.Text横架平家.Name = "Text横架平家"
        Me.Text横架平家.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox59
        '
        Me.GroupBox59.Controls.Add(Me.Label110)
        Me.GroupBox59.Controls.Add(Me.Label111)
        Me.GroupBox59.Controls.Add(Me.Text横架２階)
        Me.GroupBox59.Controls.Add(Me.Text横架１階)
        Me.GroupBox59.Location = New System.Drawing.Point(230, 144)
        Me.GroupBox59.Name = "GroupBox59"
        Me.GroupBox59.Size = New System.Drawing.Size(314, 43)
        Me.GroupBox59.Text = "GroupBox59"
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(6, 16)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(62, 14)
        Me.Label110.Text = "Label110"
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(74, 16)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(62, 14)
        Me.Label111.Text = "Label111"
        '
        'Text横架２階
        '
        Me.Text横架２階.Location = New System.Drawing.Point(142, 16)
        Me.Text横架２階.Name = "Text横架２階"
        Me.Text横架２階.Size = New System.Drawing.Size(80, 19)
        '
        'Text横架１階
        '
        Me.Text横架１階.Location = New System.Drawing.Point(228, 16)
        Me.Text横架１階.Name = "Text横架１階"
        Me.Text横架１階.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox60
        '
        Me.GroupBox60.Location = New System.Drawing.Point(6, 191)
        Me.GroupBox60.Name = "GroupBox60"
        Me.GroupBox60.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox60.Text = "GroupBox60"
        '
        'GroupBox61
        '
        Me.GroupBox61.Controls.Add(Me.Text天井平家)
        Me.GroupBox61.Location = New System.Drawing.Point(132, 191)
        Me.GroupBox61.Name = "GroupBox61"
        Me.GroupBox61.Size = New System.Drawing.Size(92, 43)
        Me.GroupBox61.Text = "GroupBox61"
        '
        'Text天井平家
        '
        Me.Text天井平家.Location = New System.Drawing.Point(6, 16)
        Me.Text天井平家.Name = "Text天井平家"
        Me.Text天井平家.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox62
        '
        Me.GroupBox62.Controls.Add(Me.Label112)
        Me.GroupBox62.Controls.Add(Me.Label113)
        Me.GroupBox62.Controls.Add(Me.Text天井２階)
        Me.GroupBox62.Controls.Add(Me.Text天井１階)
        Me.GroupBox62.Location = New System.Drawing.Point(230, 191)
        Me.GroupBox62.Name = "GroupBox62"
        Me.GroupBox62.Size = New System.Drawing.Size(314, 43)
        Me.GroupBox62.Text = "GroupBox62"
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(6, 16)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(62, 14)
        Me.Label112.Text = "Label112"
        '
        'Label113
        '
        Me.Label113.Location = New System.Drawing.Point(74, 16)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(62, 14)
        Me.Label113.Text = "Label113"
        '
        'Text天井２階
        '
        Me.Text天井２階.Location = New System.Drawing.Point(142, 16)
        Me.Text天井２階.Name = "Text天井２階"
        Me.Text天井２階.Size = New System.Drawing.Size(80, 19)
        '
        'Text天井１階
        '
        Me.Text天井１階.Location = New System.Drawing.Point(228, 16)
        Me.Text天井１階.Name = "Text天井１階"
        Me.Text天井１階.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox63
        '
        Me.GroupBox63.Controls.Add(Me.Label114)
        Me.GroupBox63.Controls.Add(Me.Label115)
        Me.GroupBox63.Controls.Add(Me.Text小窓高)
        Me.GroupBox63.Controls.Add(Me.Text腰窓中)
        Me.GroupBox63.Controls.Add(Me.Label116)
        Me.GroupBox63.Controls.Add(Me.Label117)
        Me.GroupBox63.Controls.Add(Me.Text腰窓大)
        Me.GroupBox63.Controls.Add(Me.Text掃出高)
        Me.GroupBox63.Location = New System.Drawing.Point(6, 238)
        Me.GroupBox63.Name = "GroupBox63"
        Me.GroupBox63.Size = New System.Drawing.Size(536, 66)
        Me.GroupBox63.Text = "GroupBox63"
        '
        'Label114
        '
        Me.Label114.Location = New System.Drawing.Point(6, 16)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(62, 14)
        Me.Label114.Text = "Label114"
        '
        'Label115
        '
        Me.Label115.Location = New System.Drawing.Point(74, 16)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(62, 14)
        Me.Label115.Text = "Label115"
        '
        'Text小窓高
        '
        Me.Text小窓高.Location = New System.Drawing.Point(142, 16)
        Me.Text小窓高.Name = "Text小窓高"
        Me.Text小窓高.Size = New System.Drawing.Size(80, 19)
        '
        'Text腰窓中
        '
        Me.Text腰窓中.Location = New System.Drawing.Point(228, 16)
        Me.Text腰窓中.Name = "Text腰窓中"
        Me.Text腰窓中.Size = New System.Drawing.Size(80, 19)
        '
        'Label116
        '
        Me.Label116.Location = New System.Drawing.Point(314, 16)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(62, 14)
        Me.Label116.Text = "Label116"
        '
        'Label117
        '
        Me.Label117.Location = New System.Drawing.Point(382, 16)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(62, 14)
        Me.Label117.Text = "Label117"
        '
        'Text腰窓大
        '
        Me.Text腰窓大.Location = New System.Drawing.Point(450, 16)
        Me.Text腰窓大.Name = "Text腰窓大"
        Me.Text腰窓大.Size = New System.Drawing.Size(80, 19)
        '
        'Text掃出高
        '
        Me.Text掃出高.Location = New System.Drawing.Point(6, 39)
        Me.Text掃出高.Name = "Text掃出高"
        Me.Text掃出高.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox65
        '
        Me.GroupBox65.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox65.Name = "GroupBox65"
        Me.GroupBox65.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox65.Text = "GroupBox65"
        '
        'GroupBox70
        '
        Me.GroupBox70.Controls.Add(Me.CheckＤＸＦい出力無)
        Me.GroupBox70.Location = New System.Drawing.Point(132, 4)
        Me.GroupBox70.Name = "GroupBox70"
        Me.GroupBox70.Size = New System.Drawing.Size(127, 42)
        Me.GroupBox70.Text = "GroupBox70"
        '
        'CheckＤＸＦい出力無
        '
        Me.CheckＤＸＦい出力無.AutoSize = False
        Me.CheckＤＸＦい出力無.Location = New System.Drawing.Point(6, 16)
        Me.CheckＤＸＦい出力無.Name = "CheckＤＸＦい出力無"
        Me.CheckＤＸＦい出力無.Size = New System.Drawing.Size(115, 18)
        Me.CheckＤＸＦい出力無.Text = "ＤＸＦい出力無"
        Me.CheckＤＸＦい出力無.UseVisualStyleBackColor = True
        '
        'GroupBox69
        '
        Me.GroupBox69.Controls.Add(Me.Label119)
        Me.GroupBox69.Controls.Add(Me.Check金物符号前2)
        Me.GroupBox69.Controls.Add(Me.Check金物符号前1)
        Me.GroupBox69.Location = New System.Drawing.Point(265, 4)
        Me.GroupBox69.Name = "GroupBox69"
        Me.GroupBox69.Size = New System.Drawing.Size(278, 42)
        Me.GroupBox69.Text = "GroupBox69"
        '
        'Label119
        '
        Me.Label119.Location = New System.Drawing.Point(6, 16)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(62, 14)
        Me.Label119.Text = "Label119"
        '
        'Check金物符号前2
        '
        Me.Check金物符号前2.AutoSize = False
        Me.Check金物符号前2.Location = New System.Drawing.Point(74, 16)
        Me.Check金物符号前2.Name = "Check金物符号前2"
        Me.Check金物符号前2.Size = New System.Drawing.Size(96, 18)
        Me.Check金物符号前2.Text = "金物符号前2"
        Me.Check金物符号前2.UseVisualStyleBackColor = True
        '
        'Check金物符号前1
        '
        Me.Check金物符号前1.AutoSize = False
        Me.Check金物符号前1.Location = New System.Drawing.Point(176, 16)
        Me.Check金物符号前1.Name = "Check金物符号前1"
        Me.Check金物符号前1.Size = New System.Drawing.Size(96, 18)
        Me.Check金物符号前1.Text = "金物符号前1"
        Me.Check金物符号前1.UseVisualStyleBackColor = True
        '
        'GroupBox68
        '
        Me.GroupBox68.Controls.Add(Me.RadioDXFＤＲＡＣＡＤ)
        Me.GroupBox68.Controls.Add(Me.RadioDXFＣＡＤ一般)
        Me.GroupBox68.Location = New System.Drawing.Point(6, 50)
        Me.GroupBox68.Name = "GroupBox68"
        Me.GroupBox68.Size = New System.Drawing.Size(251, 42)
        Me.GroupBox68.Text = "GroupBox68"
        '
        'RadioDXFＤＲＡＣＡＤ
        '
        Me.RadioDXFＤＲＡＣＡＤ.AutoSize = False
        Me.RadioDXFＤＲＡＣＡＤ.Location = New System.Drawing.Point(6, 16)
        Me.RadioDXFＤＲＡＣＡＤ.Name = "RadioDXFＤＲＡＣＡＤ"
        Me.RadioDXFＤＲＡＣＡＤ.Size = New System.Drawing.Size(123, 18)
        Me.RadioDXFＤＲＡＣＡＤ.Tag = "2"
        Me.RadioDXFＤＲＡＣＡＤ.Text = "DXFＤＲＡＣＡＤ"
        Me.RadioDXFＤＲＡＣＡＤ.UseVisualStyleBackColor = True
        '
        'RadioDXFＣＡＤ一般
        '
        Me.RadioDXFＣＡＤ一般.AutoSize = False
        Me.RadioDXFＣＡＤ一般.Location = New System.Drawing.Point(135, 16)
        Me.RadioDXFＣＡＤ一般.Name = "RadioDXFＣＡＤ一般"
        Me.RadioDXFＣＡＤ一般.Size = New System.Drawing.Size(110, 18)
        Me.RadioDXFＣＡＤ一般.Tag = "1"
        Me.RadioDXFＣＡＤ一般.Text = "DXFＣＡＤ一般"
        Me.RadioDXFＣＡＤ一般.UseVisualStyleBackColor = True
        '
        'GroupBox67
        '
        Me.GroupBox67.Controls.Add(Me.Label124)
        Me.GroupBox67.Controls.Add(Me.Label123)
        Me.GroupBox67.Controls.Add(Me.Label122)
        Me.GroupBox67.Controls.Add(Me.Label121)
        Me.GroupBox67.Controls.Add(Me.TextＤＸＦ筋かい高)
        Me.GroupBox67.Controls.Add(Me.TextＤＸＦ筋かい底辺)
        Me.GroupBox67.Location = New System.Drawing.Point(6, 96)
        Me.GroupBox67.Name = "GroupBox67"
        Me.GroupBox67.Size = New System.Drawing.Size(450, 43)
        Me.GroupBox67.Text = "GroupBox67"
        '
        'Label124
        '
        Me.Label124.Location = New System.Drawing.Point(6, 16)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(62, 14)
        Me.Label124.Text = "Label124"
        '
        'Label123
        '
        Me.Label123.Location = New System.Drawing.Point(74, 16)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(62, 14)
        Me.Label123.Text = "Label123"
        '
        'Label122
        '
        Me.Label122.Location = New System.Drawing.Point(142, 16)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(62, 14)
        Me.Label122.Text = "Label122"
        '
        'Label121
        '
        Me.Label121.Location = New System.Drawing.Point(210, 16)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(62, 14)
        Me.Label121.Text = "Label121"
        '
        'TextＤＸＦ筋かい高
        '
        Me.TextＤＸＦ筋かい高.Location = New System.Drawing.Point(278, 16)
        Me.TextＤＸＦ筋かい高.Name = "TextＤＸＦ筋かい高"
        Me.TextＤＸＦ筋かい高.Size = New System.Drawing.Size(80, 19)
        '
        'TextＤＸＦ筋かい底辺
        '
        Me.TextＤＸＦ筋かい底辺.Location = New System.Drawing.Point(364, 16)
        Me.TextＤＸＦ筋かい底辺.Name = "TextＤＸＦ筋かい底辺"
        Me.TextＤＸＦ筋かい底辺.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox66
        '
        Me.GroupBox66.Controls.Add(Me.Label120)
        Me.GroupBox66.Controls.Add(Me.サブパネル表示Check)
        Me.GroupBox66.Location = New System.Drawing.Point(6, 143)
        Me.GroupBox66.Name = "GroupBox66"
        Me.GroupBox66.Size = New System.Drawing.Size(230, 42)
        Me.GroupBox66.Text = "GroupBox66"
        '
        'Label120
        '
        Me.Label120.Location = New System.Drawing.Point(6, 16)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(62, 14)
        Me.Label120.Text = "Label120"
        '
        'サブパネル表示Check
        '
        Me.サブパネル表示Check.AutoSize = False
        Me.サブパネル表示Check.Location = New System.Drawing.Point(74, 16)
        Me.サブパネル表示Check.Name = "サブパネル表示Check"
        Me.サブパネル表示Check.Size = New System.Drawing.Size(150, 18)
        Me.サブパネル表示Check.Text = "サブパネル表示Check"
        Me.サブパネル表示Check.UseVisualStyleBackColor = True
        '
        'GroupBox80
        '
        Me.GroupBox80.Controls.Add(Me.Check室名リスト行間)
        Me.GroupBox80.Controls.Add(Me.Radio文字6)
        Me.GroupBox80.Controls.Add(Me.Radio文字4)
        Me.GroupBox80.Controls.Add(Me.Radio文字5)
        Me.GroupBox80.Controls.Add(Me.Radio文字3)
        Me.GroupBox80.Location = New System.Drawing.Point(6, 189)
        Me.GroupBox80.Name = "GroupBox80"
        Me.GroupBox80.Size = New System.Drawing.Size(379, 42)
        Me.GroupBox80.Text = "GroupBox80"
        '
        'Check室名リスト行間
        '
        Me.Check室名リスト行間.AutoSize = False
        Me.Check室名リスト行間.Location = New System.Drawing.Point(6, 16)
        Me.Check室名リスト行間.Name = "Check室名リスト行間"
        Me.Check室名リスト行間.Size = New System.Drawing.Size(115, 18)
        Me.Check室名リスト行間.Text = "室名リスト行間"
        Me.Check室名リスト行間.UseVisualStyleBackColor = True
        '
        'Radio文字6
        '
        Me.Radio文字6.AutoSize = False
        Me.Radio文字6.Location = New System.Drawing.Point(127, 16)
        Me.Radio文字6.Name = "Radio文字6"
        Me.Radio文字6.Size = New System.Drawing.Size(57, 18)
        Me.Radio文字6.Tag = "6"
        Me.Radio文字6.Text = "文字6"
        Me.Radio文字6.UseVisualStyleBackColor = True
        '
        'Radio文字4
        '
        Me.Radio文字4.AutoSize = False
        Me.Radio文字4.Location = New System.Drawing.Point(190, 16)
        Me.Radio文字4.Name = "Radio文字4"
        Me.Radio文字4.Size = New System.Drawing.Size(57, 18)
        Me.Radio文字4.Tag = "4"
        Me.Radio文字4.Text = "文字4"
        Me.Radio文字4.UseVisualStyleBackColor = True
        '
        'Radio文字5
        '
        Me.Radio文字5.AutoSize = False
        Me.Radio文字5.Location = New System.Drawing.Point(253, 16)
        Me.Radio文字5.Name = "Radio文字5"
        Me.Radio文字5.Size = New System.Drawing.Size(57, 18)
        Me.Radio文字5.Tag = "5"
        Me.Radio文字5.Text = "文字5"
        Me.Radio文字5.UseVisualStyleBackColor = True
        '
        'Radio文字3
        '
        Me.Radio文字3.AutoSize = False
        Me.Radio文字3.Location = New System.Drawing.Point(316, 16)
        Me.Radio文字3.Name = "Radio文字3"
        Me.Radio文字3.Size = New System.Drawing.Size(57, 18)
        Me.Radio文字3.Tag = "3"
        Me.Radio文字3.Text = "文字3"
        Me.Radio文字3.UseVisualStyleBackColor = True
        '
        'GroupBox81
        '
        Me.GroupBox81.Controls.Add(Me.Radio表示3)
        Me.GroupBox81.Controls.Add(Me.Radio表示2)
        Me.GroupBox81.Controls.Add(Me.Radio表示1)
        Me.GroupBox81.Controls.Add(Me.Radio表示5)
        Me.GroupBox81.Controls.Add(Me.Radio表示4)
        Me.GroupBox81.Controls.Add(Me.Check視認性向上)
        Me.GroupBox81.Controls.Add(Me.GroupBox3)
        Me.GroupBox81.Location = New System.Drawing.Point(6, 235)
        Me.GroupBox81.Name = "GroupBox81"
        Me.GroupBox81.Size = New System.Drawing.Size(416, 88)
        Me.GroupBox81.Text = "GroupBox81"
        '
        'Radio表示3
        '
        Me.Radio表示3.AutoSize = False
        Me.Radio表示3.Location = New System.Drawing.Point(6, 16)
        Me.Radio表示3.Name = "Radio表示3"
        Me.Radio表示3.Size = New System.Drawing.Size(57, 18)
        Me.Radio表示3.Tag = "3"
        Me.Radio表示3.Text = "表示3"
        Me.Radio表示3.UseVisualStyleBackColor = True
        '
        'Radio表示2
        '
        Me.Radio表示2.AutoSize = False
        Me.Radio表示2.Location = New System.Drawing.Point(69, 16)
        Me.Radio表示2.Name = "Radio表示2"
        Me.Radio表示2.Size = New System.Drawing.Size(57, 18)
        Me.Radio表示2.Tag = "2"
        Me.Radio表示2.Text = "表示2"
        Me.Radio表示2.UseVisualStyleBackColor = True
        '
        'Radio表示1
        '
        Me.Radio表示1.AutoSize = False
        Me.Radio表示1.Location = New System.Drawing.Point(132, 16)
        Me.Radio表示1.Name = "Radio表示1"
        Me.Radio表示1.Size = New System.Drawing.Size(57, 18)
        Me.Radio表示1.Tag = "1"
        Me.Radio表示1.Text = "表示1"
        Me.Radio表示1.UseVisualStyleBackColor = True
        '
        'Radio表示5
        '
        Me.Radio表示5.AutoSize = False
        Me.Radio表示5.Location = New System.Drawing.Point(195, 16)
        Me.Radio表示5.Name = "Radio表示5"
        Me.Radio表示5.Size = New System.Drawing.Size(57, 18)
        Me.Radio表示5.Tag = "5"
        Me.Radio表示5.Text = "表示5"
        Me.Radio表示5.UseVisualStyleBackColor = True
        '
        'Radio表示4
        '
        Me.Radio表示4.AutoSize = False
        Me.Radio表示4.Location = New System.Drawing.Point(258, 16)
        Me.Radio表示4.Name = "Radio表示4"
        Me.Radio表示4.Size = New System.Drawing.Size(57, 18)
        Me.Radio表示4.Tag = "4"
        Me.Radio表示4.Text = "表示4"
        Me.Radio表示4.UseVisualStyleBackColor = True
        '
        'Check視認性向上
        '
        Me.Check視認性向上.AutoSize = False
        Me.Check視認性向上.Location = New System.Drawing.Point(321, 16)
        Me.Check視認性向上.Name = "Check視認性向上"
        Me.Check視認性向上.Size = New System.Drawing.Size(89, 18)
        Me.Check視認性向上.Text = "視認性向上"
        Me.Check視認性向上.UseVisualStyleBackColor = True
        '
        'Radio第３種地盤
        '
        Me.Radio第３種地盤.AutoSize = False
        Me.Radio第３種地盤.Location = New System.Drawing.Point(196, 16)
        Me.Radio第３種地盤.Name = "Radio第３種地盤"
        Me.Radio第３種地盤.Size = New System.Drawing.Size(89, 18)
        Me.Radio第３種地盤.Tag = "3"
        Me.Radio第３種地盤.Text = "第３種地盤"
        Me.Radio第３種地盤.UseVisualStyleBackColor = True
        '
        'Radio第２種地盤
        '
        Me.Radio第２種地盤.AutoSize = False
        Me.Radio第２種地盤.Location = New System.Drawing.Point(101, 16)
        Me.Radio第２種地盤.Name = "Radio第２種地盤"
        Me.Radio第２種地盤.Size = New System.Drawing.Size(89, 18)
        Me.Radio第２種地盤.Tag = "2"
        Me.Radio第２種地盤.Text = "第２種地盤"
        Me.Radio第２種地盤.UseVisualStyleBackColor = True
        '
        'Radio第１種地盤
        '
        Me.Radio第１種地盤.AutoSize = False
        Me.Radio第１種地盤.Location = New System.Drawing.Point(6, 16)
        Me.Radio第１種地盤.Name = "Radio第１種地盤"
        Me.Radio第１種地盤.Size = New System.Drawing.Size(89, 18)
        Me.Radio第１種地盤.Tag = "1"
        Me.Radio第１種地盤.Text = "第１種地盤"
        Me.Radio第１種地盤.UseVisualStyleBackColor = True
        '
        'GroupBox82
        '
        Me.GroupBox82.Controls.Add(Me.Check壁仕様表示)
        Me.GroupBox82.Location = New System.Drawing.Point(428, 235)
        Me.GroupBox82.Name = "GroupBox82"
        Me.GroupBox82.Size = New System.Drawing.Size(101, 42)
        Me.GroupBox82.Text = "GroupBox82"
        '
        'Check壁仕様表示
        '
        Me.Check壁仕様表示.AutoSize = False
        Me.Check壁仕様表示.Location = New System.Drawing.Point(6, 16)
        Me.Check壁仕様表示.Name = "Check壁仕様表示"
        Me.Check壁仕様表示.Size = New System.Drawing.Size(89, 18)
        Me.Check壁仕様表示.Text = "壁仕様表示"
        Me.Check壁仕様表示.UseVisualStyleBackColor = True
        '
        'GroupBox83
        '
        Me.GroupBox83.Controls.Add(Me.Check鉄筋9φ切替)
        Me.GroupBox83.Location = New System.Drawing.Point(6, 327)
        Me.GroupBox83.Name = "GroupBox83"
        Me.GroupBox83.Size = New System.Drawing.Size(102, 42)
        Me.GroupBox83.Text = "GroupBox83"
        '
        'Check鉄筋9φ切替
        '
        Me.Check鉄筋9φ切替.AutoSize = False
        Me.Check鉄筋9φ切替.Location = New System.Drawing.Point(6, 16)
        Me.Check鉄筋9φ切替.Name = "Check鉄筋9φ切替"
        Me.Check鉄筋9φ切替.Size = New System.Drawing.Size(90, 18)
        Me.Check鉄筋9φ切替.Text = "鉄筋9φ切替"
        Me.Check鉄筋9φ切替.UseVisualStyleBackColor = True
        '
        'GroupBox84
        '
        Me.GroupBox84.Controls.Add(Me.Check壁100誤差通知)
        Me.GroupBox84.Controls.Add(Me.Text新基準非常重い階床)
        Me.GroupBox84.Controls.Add(Me.Text新基準非常重い屋根)
        Me.GroupBox84.Controls.Add(Me.Label38)
        Me.GroupBox84.Controls.Add(Me.Label37)
        Me.GroupBox84.Controls.Add(Me.Label36)
        Me.GroupBox84.Controls.Add(Me.Button横架材間寸法説明)
        Me.GroupBox84.Controls.Add(Me.Label154)
        Me.GroupBox84.Controls.Add(Me.Text準２材質)
        Me.GroupBox84.Location = New System.Drawing.Point(6, 373)
        Me.GroupBox84.Name = "GroupBox84"
        Me.GroupBox84.Size = New System.Drawing.Size(477, 70)
        Me.GroupBox84.Text = "GroupBox84"
        '
        'Check壁100誤差通知
        '
        Me.Check壁100誤差通知.AutoSize = False
        Me.Check壁100誤差通知.Location = New System.Drawing.Point(6, 16)
        Me.Check壁100誤差通知.Name = "Check壁100誤差通知"
        Me.Check壁100誤差通知.Size = New System.Drawing.Size(110, 18)
        Me.Check壁100誤差通知.Text = "壁100誤差通知"
        Me.Check壁100誤差通知.UseVisualStyleBackColor = True
        '
        'Text新基準非常重い階床
        '
        Me.Text新基準非常重い階床.Location = New System.Drawing.Point(122, 16)
        Me.Text新基準非常重い階床.Name = "Text新基準非常重い階床"
        Me.Text新基準非常重い階床.Size = New System.Drawing.Size(80, 19)
        '
        'Text新基準非常重い屋根
        '
        Me.Text新基準非常重い屋根.Location = New System.Drawing.Point(208, 16)
        Me.Text新基準非常重い屋根.Name = "Text新基準非常重い屋根"
        Me.Text新基準非常重い屋根.Size = New System.Drawing.Size(80, 19)
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(294, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(55, 14)
        Me.Label38.Text = "Label38"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(355, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(55, 14)
        Me.Label37.Text = "Label37"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(416, 16)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(55, 14)
        Me.Label36.Text = "Label36"
        '
        'Button横架材間寸法説明
        '
        Me.Button横架材間寸法説明.Location = New System.Drawing.Point(6, 39)
        Me.Button横架材間寸法説明.Name = "Button横架材間寸法説明"
        Me.Button横架材間寸法説明.Size = New System.Drawing.Size(120, 23)
        Me.Button横架材間寸法説明.Text = "横架材間寸法説明"
        Me.Button横架材間寸法説明.UseVisualStyleBackColor = True
        '
        'Label154
        '
        Me.Label154.Location = New System.Drawing.Point(132, 39)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(62, 14)
        Me.Label154.Text = "Label154"
        '
        'Text準２材質
        '
        Me.Text準２材質.Location = New System.Drawing.Point(200, 39)
        Me.Text準２材質.Name = "Text準２材質"
        Me.Text準２材質.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox85
        '
        Me.GroupBox85.Controls.Add(Me.Label155)
        Me.GroupBox85.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox85.Name = "GroupBox85"
        Me.GroupBox85.Size = New System.Drawing.Size(74, 38)
        Me.GroupBox85.Text = "GroupBox85"
        '
        'Label155
        '
        Me.Label155.Location = New System.Drawing.Point(6, 16)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(62, 14)
        Me.Label155.Text = "Label155"
        '
        'GroupBox86
        '
        Me.GroupBox86.Controls.Add(Me.Radio準７５)
        Me.GroupBox86.Controls.Add(Me.Radio準７４)
        Me.GroupBox86.Controls.Add(Me.Radio準７３)
        Me.GroupBox86.Location = New System.Drawing.Point(86, 4)
        Me.GroupBox86.Name = "GroupBox86"
        Me.GroupBox86.Size = New System.Drawing.Size(213, 42)
        Me.GroupBox86.Text = "GroupBox86"
        '
        'Radio準７５
        '
        Me.Radio準７５.AutoSize = False
        Me.Radio準７５.Location = New System.Drawing.Point(6, 16)
        Me.Radio準７５.Name = "Radio準７５"
        Me.Radio準７５.Size = New System.Drawing.Size(63, 18)
        Me.Radio準７５.Tag = "5"
        Me.Radio準７５.Text = "準７５"
        Me.Radio準７５.UseVisualStyleBackColor = True
        '
        'Radio準７４
        '
        Me.Radio準７４.AutoSize = False
        Me.Radio準７４.Location = New System.Drawing.Point(75, 16)
        Me.Radio準７４.Name = "Radio準７４"
        Me.Radio準７４.Size = New System.Drawing.Size(63, 18)
        Me.Radio準７４.Tag = "4"
        Me.Radio準７４.Text = "準７４"
        Me.Radio準７４.UseVisualStyleBackColor = True
        '
        'Radio準７３
        '
        Me.Radio準７３.AutoSize = False
        Me.Radio準７３.Location = New System.Drawing.Point(144, 16)
        Me.Radio準７３.Name = "Radio準７３"
        Me.Radio準７３.Size = New System.Drawing.Size(63, 18)
        Me.Radio準７３.Tag = "3"
        Me.Radio準７３.Text = "準７３"
        Me.Radio準７３.UseVisualStyleBackColor = True
        '
        'GroupBox87
        '
        Me.GroupBox87.Controls.Add(Me.Radio準７２)
        Me.GroupBox87.Controls.Add(Me.Radio準７１)
        Me.GroupBox87.Location = New System.Drawing.Point(305, 4)
        Me.GroupBox87.Name = "GroupBox87"
        Me.GroupBox87.Size = New System.Drawing.Size(144, 42)
        Me.GroupBox87.Text = "GroupBox87"
        '
        'Radio準７２
        '
        Me.Radio準７２.AutoSize = False
        Me.Radio準７２.Location = New System.Drawing.Point(6, 16)
        Me.Radio準７２.Name = "Radio準７２"
        Me.Radio準７２.Size = New System.Drawing.Size(63, 18)
        Me.Radio準７２.Tag = "2"
        Me.Radio準７２.Text = "準７２"
        Me.Radio準７２.UseVisualStyleBackColor = True
        '
        'Radio準７１
        '
        Me.Radio準７１.AutoSize = False
        Me.Radio準７１.Location = New System.Drawing.Point(75, 16)
        Me.Radio準７１.Name = "Radio準７１"
        Me.Radio準７１.Size = New System.Drawing.Size(63, 18)
        Me.Radio準７１.Tag = "1"
        Me.Radio準７１.Text = "準７１"
        Me.Radio準７１.UseVisualStyleBackColor = True
        '
        'GroupBox72
        '
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様50)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様45)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様40)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様35)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様30)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様25)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様20)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様15)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様10)
        Me.GroupBox72.Controls.Add(Me.Label166)
        Me.GroupBox72.Controls.Add(Me.Label165)
        Me.GroupBox72.Controls.Add(Me.Label164)
        Me.GroupBox72.Controls.Add(Me.Label163)
        Me.GroupBox72.Controls.Add(Me.Label162)
        Me.GroupBox72.Controls.Add(Me.Label161)
        Me.GroupBox72.Controls.Add(Me.Label160)
        Me.GroupBox72.Controls.Add(Me.Label159)
        Me.GroupBox72.Controls.Add(Me.Label158)
        Me.GroupBox72.Controls.Add(Me.Text枠組仕様05)
        Me.GroupBox72.Controls.Add(Me.Label157)
        Me.GroupBox72.Controls.Add(Me.Label156)
        Me.GroupBox72.Controls.Add(Me.Label48)
        Me.GroupBox72.Controls.Add(Me.Button横架材間計算)
        Me.GroupBox72.Location = New System.Drawing.Point(6, 50)
        Me.GroupBox72.Name = "GroupBox72"
        Me.GroupBox72.Size = New System.Drawing.Size(536, 116)
        Me.GroupBox72.Text = "GroupBox72"
        '
        'Text枠組仕様50
        '
        Me.Text枠組仕様50.Location = New System.Drawing.Point(6, 16)
        Me.Text枠組仕様50.Name = "Text枠組仕様50"
        Me.Text枠組仕様50.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様45
        '
        Me.Text枠組仕様45.Location = New System.Drawing.Point(92, 16)
        Me.Text枠組仕様45.Name = "Text枠組仕様45"
        Me.Text枠組仕様45.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様40
        '
        Me.Text枠組仕様40.Location = New System.Drawing.Point(178, 16)
        Me.Text枠組仕様40.Name = "Text枠組仕様40"
        Me.Text枠組仕様40.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様35
        '
        Me.Text枠組仕様35.Location = New System.Drawing.Point(264, 16)
        Me.Text枠組仕様35.Name = "Text枠組仕様35"
        Me.Text枠組仕様35.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様30
        '
        Me.Text枠組仕様30.Location = New System.Drawing.Point(350, 16)
        Me.Text枠組仕様30.Name = "Text枠組仕様30"
        Me.Text枠組仕様30.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様25
        '
        Me.Text枠組仕様25.Location = New System.Drawing.Point(436, 16)
        Me.Text枠組仕様25.Name = "Text枠組仕様25"
        Me.Text枠組仕様25.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様20
        '
        Me.Text枠組仕様20.Location = New System.Drawing.Point(6, 39)
        Me.Text枠組仕様20.Name = "Text枠組仕様20"
        Me.Text枠組仕様20.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様15
        '
        Me.Text枠組仕様15.Location = New System.Drawing.Point(92, 39)
        Me.Text枠組仕様15.Name = "Text枠組仕様15"
        Me.Text枠組仕様15.Size = New System.Drawing.Size(80, 19)
        '
        'Text枠組仕様10
        '
        Me.Text枠組仕様10.Location = New System.Drawing.Point(178, 39)
        Me.Text枠組仕様10.Name = "Text枠組仕様10"
        Me.Text枠組仕様10.Size = New System.Drawing.Size(80, 19)
        '
        'Label166
        '
        Me.Label166.Location = New System.Drawing.Point(264, 39)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(62, 14)
        Me.Label166.Text = "Label166"
        '
        'Label165
        '
        Me.Label165.Location = New System.Drawing.Point(332, 39)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(62, 14)
        Me.Label165.Text = "Label165"
        '
        'Label164
        '
        Me.Label164.Location = New System.Drawing.Point(400, 39)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(62, 14)
        Me.Label164.Text = "Label164"
        '
        'Label163
        '
        Me.Label163.Location = New System.Drawing.Point(468, 39)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(62, 14)
        Me.Label163.Text = "Label163"
        '
        'Label162
        '
        Me.Label162.Location = New System.Drawing.Point(6, 62)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(62, 14)
        Me.Label162.Text = "Label162"
        '
        'Label161
        '
        Me.Label161.Location = New System.Drawing.Point(74, 62)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(62, 14)
        Me.Label161.Text = "Label161"
        '
        'Label160
        '
        Me.Label160.Location = New System.Drawing.Point(142, 62)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(62, 14)
        Me.Label160.Text = "Label160"
        '
        'Label159
        '
        Me.Label159.Location = New System.Drawing.Point(210, 62)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(62, 14)
        Me.Label159.Text = "Label159"
        '
        'Label158
        '
        Me.Label158.Location = New System.Drawing.Point(278, 62)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(62, 14)
        Me.Label158.Text = "Label158"
        '
        'Text枠組仕様05
        '
        Me.Text枠組仕様05.Location = New System.Drawing.Point(346, 62)
        Me.Text枠組仕様05.Name = "Text枠組仕様05"
        Me.Text枠組仕様05.Size = New System.Drawing.Size(80, 19)
        '
        'Label157
        '
        Me.Label157.Location = New System.Drawing.Point(432, 62)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(62, 14)
        Me.Label157.Text = "Label157"
        '
        'Label156
        '
        Me.Label156.Location = New System.Drawing.Point(6, 85)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(62, 14)
        Me.Label156.Text = "Label156"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(74, 85)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(55, 14)
        Me.Label48.Text = "Label48"
        '
        'Button横架材間計算
        '
        Me.Button横架材間計算.Location = New System.Drawing.Point(135, 85)
        Me.Button横架材間計算.Name = "Button横架材間計算"
        Me.Button横架材間計算.Size = New System.Drawing.Size(94, 23)
        Me.Button横架材間計算.Text = "横架材間計算"
        Me.Button横架材間計算.UseVisualStyleBackColor = True
        '
        'GroupBox40
        '
        Me.GroupBox40.Controls.Add(Me.Check床倍率吹抜等)
        Me.GroupBox40.Controls.Add(Me.Button金物等Def)
        Me.GroupBox40.Controls.Add(Me.Label167)
        Me.GroupBox40.Controls.Add(Me.Radioスケール４)
        Me.GroupBox40.Controls.Add(Me.Radioスケール３)
        Me.GroupBox40.Controls.Add(Me.Radioスケール２)
        Me.GroupBox40.Controls.Add(Me.Radioスケール１)
        Me.GroupBox40.Controls.Add(Me.Radioスケール０)
        Me.GroupBox40.Controls.Add(Me.Check許容偏心距離表示)
        Me.GroupBox40.Controls.Add(Me.Check矢印操作)
        Me.GroupBox40.Controls.Add(Me.Label4)
        Me.GroupBox40.Controls.Add(Me.Label3)
        Me.GroupBox40.Controls.Add(Me.Check部屋中グリッド印刷)
        Me.GroupBox40.Controls.Add(Me.Checkグリッド表示)
        Me.GroupBox40.Controls.Add(Me.Textグリッド寸法)
        Me.GroupBox40.Controls.Add(Me.GroupBox10)
        Me.GroupBox40.Location = New System.Drawing.Point(6, 170)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Size = New System.Drawing.Size(507, 138)
        Me.GroupBox40.Text = "GroupBox40"
        '
        'Check床倍率吹抜等
        '
        Me.Check床倍率吹抜等.AutoSize = False
        Me.Check床倍率吹抜等.Location = New System.Drawing.Point(6, 16)
        Me.Check床倍率吹抜等.Name = "Check床倍率吹抜等"
        Me.Check床倍率吹抜等.Size = New System.Drawing.Size(102, 18)
        Me.Check床倍率吹抜等.Text = "床倍率吹抜等"
        Me.Check床倍率吹抜等.UseVisualStyleBackColor = True
        '
        'Button金物等Def
        '
        Me.Button金物等Def.Location = New System.Drawing.Point(114, 16)
        Me.Button金物等Def.Name = "Button金物等Def"
        Me.Button金物等Def.Size = New System.Drawing.Size(76, 23)
        Me.Button金物等Def.Text = "金物等Def"
        Me.Button金物等Def.UseVisualStyleBackColor = True
        '
        'Label167
        '
        Me.Label167.Location = New System.Drawing.Point(196, 16)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(62, 14)
        Me.Label167.Text = "Label167"
        '
        'Radioスケール４
        '
        Me.Radioスケール４.AutoSize = False
        Me.Radioスケール４.Location = New System.Drawing.Point(264, 16)
        Me.Radioスケール４.Name = "Radioスケール４"
        Me.Radioスケール４.Size = New System.Drawing.Size(89, 18)
        Me.Radioスケール４.Tag = "4"
        Me.Radioスケール４.Text = "スケール４"
        Me.Radioスケール４.UseVisualStyleBackColor = True
        '
        'Radioスケール３
        '
        Me.Radioスケール３.AutoSize = False
        Me.Radioスケール３.Location = New System.Drawing.Point(359, 16)
        Me.Radioスケール３.Name = "Radioスケール３"
        Me.Radioスケール３.Size = New System.Drawing.Size(89, 18)
        Me.Radioスケール３.Tag = "3"
        Me.Radioスケール３.Text = "スケール３"
        Me.Radioスケール３.UseVisualStyleBackColor = True
        '
        'Radioスケール２
        '
        Me.Radioスケール２.AutoSize = False
        Me.Radioスケール２.Location = New System.Drawing.Point(6, 43)
        Me.Radioスケール２.Name = "Radioスケール２"
        Me.Radioスケール２.Size = New System.Drawing.Size(89, 18)
        Me.Radioスケール２.Tag = "2"
        Me.Radioスケール２.Text = "スケール２"
        Me.Radioスケール２.UseVisualStyleBackColor = True
        '
        'Radioスケール１
        '
        Me.Radioスケール１.AutoSize = False
        Me.Radioスケール１.Location = New System.Drawing.Point(101, 43)
        Me.Radioスケール１.Name = "Radioスケール１"
        Me.Radioスケール１.Size = New System.Drawing.Size(89, 18)
        Me.Radioスケール１.Tag = "1"
        Me.Radioスケール１.Text = "スケール１"
        Me.Radioスケール１.UseVisualStyleBackColor = True
        '
        'Radioスケール０
        '
        Me.Radioスケール０.AutoSize = False
        Me.Radioスケール０.Location = New System.Drawing.Point(196, 43)
        Me.Radioスケール０.Name = "Radioスケール０"
        Me.Radioスケール０.Size = New System.Drawing.Size(89, 18)
        Me.Radioスケール０.Tag = "0"
        Me.Radioスケール０.Text = "スケール０"
        Me.Radioスケール０.UseVisualStyleBackColor = True
        '
        'Check許容偏心距離表示
        '
        Me.Check許容偏心距離表示.AutoSize = False
        Me.Check許容偏心距離表示.Location = New System.Drawing.Point(291, 43)
        Me.Check許容偏心距離表示.Name = "Check許容偏心距離表示"
        Me.Check許容偏心距離表示.Size = New System.Drawing.Size(128, 18)
        Me.Check許容偏心距離表示.Text = "許容偏心距離表示"
        Me.Check許容偏心距離表示.UseVisualStyleBackColor = True
        '
        'Check矢印操作
        '
        Me.Check矢印操作.AutoSize = False
        Me.Check矢印操作.Location = New System.Drawing.Point(425, 43)
        Me.Check矢印操作.Name = "Check矢印操作"
        Me.Check矢印操作.Size = New System.Drawing.Size(76, 18)
        Me.Check矢印操作.Text = "矢印操作"
        Me.Check矢印操作.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 14)
        Me.Label4.Text = "Label4"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(60, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 14)
        Me.Label3.Text = "Label3"
        '
        'Check部屋中グリッド印刷
        '
        Me.Check部屋中グリッド印刷.AutoSize = False
        Me.Check部屋中グリッド印刷.Location = New System.Drawing.Point(114, 65)
        Me.Check部屋中グリッド印刷.Name = "Check部屋中グリッド印刷"
        Me.Check部屋中グリッド印刷.Size = New System.Drawing.Size(141, 18)
        Me.Check部屋中グリッド印刷.Text = "部屋中グリッド印刷"
        Me.Check部屋中グリッド印刷.UseVisualStyleBackColor = True
        '
        'Checkグリッド表示
        '
        Me.Checkグリッド表示.AutoSize = False
        Me.Checkグリッド表示.Location = New System.Drawing.Point(261, 65)
        Me.Checkグリッド表示.Name = "Checkグリッド表示"
        Me.Checkグリッド表示.Size = New System.Drawing.Size(102, 18)
        Me.Checkグリッド表示.Text = "グリッド表示"
        Me.Checkグリッド表示.UseVisualStyleBackColor = True
        '
        'Textグリッド寸法
        '
        Me.Textグリッド寸法.Location = New System.Drawing.Point(369, 65)
        Me.Textグリッド寸法.Name = "Textグリッド寸法"
        Me.Textグリッド寸法.Size = New System.Drawing.Size(80, 19)
        '
        'Radioグリッド濃
        '
        Me.Radioグリッド濃.AutoSize = False
        Me.Radioグリッド濃.Location = New System.Drawing.Point(248, 16)
        Me.Radioグリッド濃.Name = "Radioグリッド濃"
        Me.Radioグリッド濃.Size = New System.Drawing.Size(89, 18)
        Me.Radioグリッド濃.Tag = "4"
        Me.Radioグリッド濃.Text = "グリッド濃"
        Me.Radioグリッド濃.UseVisualStyleBackColor = True
        '
        'Radioグリッドやや濃
        '
        Me.Radioグリッドやや濃.AutoSize = False
        Me.Radioグリッドやや濃.Location = New System.Drawing.Point(6, 16)
        Me.Radioグリッドやや濃.Name = "Radioグリッドやや濃"
        Me.Radioグリッドやや濃.Size = New System.Drawing.Size(115, 18)
        Me.Radioグリッドやや濃.Tag = "3"
        Me.Radioグリッドやや濃.Text = "グリッドやや濃"
        Me.Radioグリッドやや濃.UseVisualStyleBackColor = True
        '
        'Radioグリッドやや淡
        '
        Me.Radioグリッドやや淡.AutoSize = False
        Me.Radioグリッドやや淡.Location = New System.Drawing.Point(127, 16)
        Me.Radioグリッドやや淡.Name = "Radioグリッドやや淡"
        Me.Radioグリッドやや淡.Size = New System.Drawing.Size(115, 18)
        Me.Radioグリッドやや淡.Tag = "2"
        Me.Radioグリッドやや淡.Text = "グリッドやや淡"
        Me.Radioグリッドやや淡.UseVisualStyleBackColor = True
        '
        'Radioグリッド淡
        '
        Me.Radioグリッド淡.AutoSize = False
        Me.Radioグリッド淡.Location = New System.Drawing.Point(343, 16)
        Me.Radioグリッド淡.Name = "Radioグリッド淡"
        Me.Radioグリッド淡.Size = New System.Drawing.Size(89, 18)
        Me.Radioグリッド淡.Tag = "1"
        Me.Radioグリッド淡.Text = "グリッド淡"
        Me.Radioグリッド淡.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Label19)
        Me.GroupBox21.Controls.Add(Me.Check壁色黒)
        Me.GroupBox21.Controls.Add(Me.Check壁厚太く)
        Me.GroupBox21.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(218, 42)
        Me.GroupBox21.Text = "GroupBox21"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(6, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 14)
        Me.Label19.Text = "Label19"
        '
        'Check壁色黒
        '
        Me.Check壁色黒.AutoSize = False
        Me.Check壁色黒.Location = New System.Drawing.Point(67, 16)
        Me.Check壁色黒.Name = "Check壁色黒"
        Me.Check壁色黒.Size = New System.Drawing.Size(63, 18)
        Me.Check壁色黒.Text = "壁色黒"
        Me.Check壁色黒.UseVisualStyleBackColor = True
        '
        'Check壁厚太く
        '
        Me.Check壁厚太く.AutoSize = False
        Me.Check壁厚太く.Location = New System.Drawing.Point(136, 16)
        Me.Check壁厚太く.Name = "Check壁厚太く"
        Me.Check壁厚太く.Size = New System.Drawing.Size(76, 18)
        Me.Check壁厚太く.Text = "壁厚太く"
        Me.Check壁厚太く.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Label22)
        Me.GroupBox24.Controls.Add(Me.Label21)
        Me.GroupBox24.Controls.Add(Me.Label20)
        Me.GroupBox24.Controls.Add(Me.Text表示座標)
        Me.GroupBox24.Location = New System.Drawing.Point(230, 4)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(275, 43)
        Me.GroupBox24.Text = "GroupBox24"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 14)
        Me.Label22.Text = "Label22"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(67, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 14)
        Me.Label21.Text = "Label21"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(128, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 14)
        Me.Label20.Text = "Label20"
        '
        'Text表示座標
        '
        Me.Text表示座標.Location = New System.Drawing.Point(189, 16)
        Me.Text表示座標.Name = "Text表示座標"
        Me.Text表示座標.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.RadioＭＳ明朝)
        Me.GroupBox23.Controls.Add(Me.RadioＭＳゴシック)
        Me.GroupBox23.Location = New System.Drawing.Point(6, 51)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(196, 42)
        Me.GroupBox23.Text = "GroupBox23"
        '
        'RadioＭＳ明朝
        '
        Me.RadioＭＳ明朝.AutoSize = False
        Me.RadioＭＳ明朝.Location = New System.Drawing.Point(6, 16)
        Me.RadioＭＳ明朝.Name = "RadioＭＳ明朝"
        Me.RadioＭＳ明朝.Size = New System.Drawing.Size(76, 18)
        Me.RadioＭＳ明朝.Tag = "2"
        Me.RadioＭＳ明朝.Text = "ＭＳ明朝"
        Me.RadioＭＳ明朝.UseVisualStyleBackColor = True
        '
        'RadioＭＳゴシック
        '
        Me.RadioＭＳゴシック.AutoSize = False
        Me.RadioＭＳゴシック.Location = New System.Drawing.Point(88, 16)
        Me.RadioＭＳゴシック.Name = "RadioＭＳゴシック"
        Me.RadioＭＳゴシック.Size = New System.Drawing.Size(102, 18)
        Me.RadioＭＳゴシック.Tag = "1"
        Me.RadioＭＳゴシック.Text = "ＭＳゴシック"
        Me.RadioＭＳゴシック.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Button関連付設定)
        Me.GroupBox22.Location = New System.Drawing.Point(208, 51)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(93, 47)
        Me.GroupBox22.Text = "GroupBox22"
        '
        'Button関連付設定
        '
        Me.Button関連付設定.Location = New System.Drawing.Point(6, 16)
        Me.Button関連付設定.Name = "Button関連付設定"
        Me.Button関連付設定.Size = New System.Drawing.Size(81, 23)
        Me.Button関連付設定.Text = "関連付設定"
        Me.Button関連付設定.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.CheckＢａｌ印刷方法)
        Me.GroupBox20.Location = New System.Drawing.Point(307, 51)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(127, 42)
        Me.GroupBox20.Text = "GroupBox20"
        '
        'CheckＢａｌ印刷方法
        '
        Me.CheckＢａｌ印刷方法.AutoSize = False
        Me.CheckＢａｌ印刷方法.Location = New System.Drawing.Point(6, 16)
        Me.CheckＢａｌ印刷方法.Name = "CheckＢａｌ印刷方法"
        Me.CheckＢａｌ印刷方法.Size = New System.Drawing.Size(115, 18)
        Me.CheckＢａｌ印刷方法.Text = "Ｂａｌ印刷方法"
        Me.CheckＢａｌ印刷方法.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Check日時印刷)
        Me.GroupBox19.Location = New System.Drawing.Point(440, 51)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(88, 42)
        Me.GroupBox19.Text = "GroupBox19"
        '
        'Check日時印刷
        '
        Me.Check日時印刷.AutoSize = False
        Me.Check日時印刷.Location = New System.Drawing.Point(6, 16)
        Me.Check日時印刷.Name = "Check日時印刷"
        Me.Check日時印刷.Size = New System.Drawing.Size(76, 18)
        Me.Check日時印刷.Text = "日時印刷"
        Me.Check日時印刷.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Radio日付印刷)
        Me.GroupBox25.Controls.Add(Me.Radio日時印刷)
        Me.GroupBox25.Location = New System.Drawing.Point(6, 102)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(170, 42)
        Me.GroupBox25.Text = "GroupBox25"
        '
        'Radio日付印刷
        '
        Me.Radio日付印刷.AutoSize = False
        Me.Radio日付印刷.Location = New System.Drawing.Point(6, 16)
        Me.Radio日付印刷.Name = "Radio日付印刷"
        Me.Radio日付印刷.Size = New System.Drawing.Size(76, 18)
        Me.Radio日付印刷.Tag = "2"
        Me.Radio日付印刷.Text = "日付印刷"
        Me.Radio日付印刷.UseVisualStyleBackColor = True
        '
        'Radio日時印刷
        '
        Me.Radio日時印刷.AutoSize = False
        Me.Radio日時印刷.Location = New System.Drawing.Point(88, 16)
        Me.Radio日時印刷.Name = "Radio日時印刷"
        Me.Radio日時印刷.Size = New System.Drawing.Size(76, 18)
        Me.Radio日時印刷.Tag = "1"
        Me.Radio日時印刷.Text = "日時印刷"
        Me.Radio日時印刷.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Checkプリンター設定)
        Me.GroupBox18.Controls.Add(Me.Label18)
        Me.GroupBox18.Location = New System.Drawing.Point(182, 102)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(188, 42)
        Me.GroupBox18.Text = "GroupBox18"
        '
        'Checkプリンター設定
        '
        Me.Checkプリンター設定.AutoSize = False
        Me.Checkプリンター設定.Location = New System.Drawing.Point(6, 16)
        Me.Checkプリンター設定.Name = "Checkプリンター設定"
        Me.Checkプリンター設定.Size = New System.Drawing.Size(115, 18)
        Me.Checkプリンター設定.Text = "プリンター設定"
        Me.Checkプリンター設定.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(127, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 14)
        Me.Label18.Text = "Label18"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Comboプリンター)
        Me.GroupBox17.Location = New System.Drawing.Point(376, 102)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(112, 44)
        Me.GroupBox17.Text = "GroupBox17"
        '
        'Comboプリンター
        '
        Me.Comboプリンター.Location = New System.Drawing.Point(6, 16)
        Me.Comboプリンター.Name = "Comboプリンター"
        Me.Comboプリンター.Size = New System.Drawing.Size(100, 20)
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Check床重複)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 150)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(75, 42)
        Me.GroupBox16.Text = "GroupBox16"
        '
        'Check床重複
        '
        Me.Check床重複.AutoSize = False
        Me.Check床重複.Location = New System.Drawing.Point(6, 16)
        Me.Check床重複.Name = "Check床重複"
        Me.Check床重複.Size = New System.Drawing.Size(63, 18)
        Me.Check床重複.Text = "床重複"
        Me.Check床重複.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label17)
        Me.GroupBox15.Controls.Add(Me.Label16)
        Me.GroupBox15.Controls.Add(Me.Text自動保存時間)
        Me.GroupBox15.Controls.Add(Me.Check自動保存)
        Me.GroupBox15.Location = New System.Drawing.Point(87, 150)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(296, 43)
        Me.GroupBox15.Text = "GroupBox15"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 14)
        Me.Label17.Text = "Label17"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(67, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 14)
        Me.Label16.Text = "Label16"
        '
        'Text自動保存時間
        '
        Me.Text自動保存時間.Location = New System.Drawing.Point(128, 16)
        Me.Text自動保存時間.Name = "Text自動保存時間"
        Me.Text自動保存時間.Size = New System.Drawing.Size(80, 19)
        '
        'Check自動保存
        '
        Me.Check自動保存.AutoSize = False
        Me.Check自動保存.Location = New System.Drawing.Point(214, 16)
        Me.Check自動保存.Name = "Check自動保存"
        Me.Check自動保存.Size = New System.Drawing.Size(76, 18)
        Me.Check自動保存.Text = "自動保存"
        Me.Check自動保存.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Checkフォームタイトル)
        Me.GroupBox14.Location = New System.Drawing.Point(389, 150)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(140, 42)
        Me.GroupBox14.Text = "GroupBox14"
        '
        'Checkフォームタイトル
        '
        Me.Checkフォームタイトル.AutoSize = False
        Me.Checkフォームタイトル.Location = New System.Drawing.Point(6, 16)
        Me.Checkフォームタイトル.Name = "Checkフォームタイトル"
        Me.Checkフォームタイトル.Size = New System.Drawing.Size(128, 18)
        Me.Checkフォームタイトル.Text = "フォームタイトル"
        Me.Checkフォームタイトル.UseVisualStyleBackColor = True
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.Text静岡性能ばらつき)
        Me.GroupBox31.Controls.Add(Me.Text地震係数)
        Me.GroupBox31.Controls.Add(Me.Check静岡性能ばらつき計算)
        Me.GroupBox31.Controls.Add(Me.Check静岡性能ばらつき)
        Me.GroupBox31.Controls.Add(Me.Check静岡地震係数)
        Me.GroupBox31.Location = New System.Drawing.Point(6, 197)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(472, 65)
        Me.GroupBox31.Text = "GroupBox31"
        '
        'Text静岡性能ばらつき
        '
        Me.Text静岡性能ばらつき.Location = New System.Drawing.Point(6, 16)
        Me.Text静岡性能ばらつき.Name = "Text静岡性能ばらつき"
        Me.Text静岡性能ばらつき.Size = New System.Drawing.Size(80, 19)
        '
        'Text地震係数
        '
        Me.Text地震係数.Location = New System.Drawing.Point(92, 16)
        Me.Text地震係数.Name = "Text地震係数"
        Me.Text地震係数.Size = New System.Drawing.Size(80, 19)
        '
        'Check静岡性能ばらつき計算
        '
        Me.Check静岡性能ばらつき計算.AutoSize = False
        Me.Check静岡性能ばらつき計算.Location = New System.Drawing.Point(178, 16)
        Me.Check静岡性能ばらつき計算.Name = "Check静岡性能ばらつき計算"
        Me.Check静岡性能ばらつき計算.Size = New System.Drawing.Size(154, 18)
        Me.Check静岡性能ばらつき計算.Text = "静岡性能ばらつき計算"
        Me.Check静岡性能ばらつき計算.UseVisualStyleBackColor = True
        '
        'Check静岡性能ばらつき
        '
        Me.Check静岡性能ばらつき.AutoSize = False
        Me.Check静岡性能ばらつき.Location = New System.Drawing.Point(338, 16)
        Me.Check静岡性能ばらつき.Name = "Check静岡性能ばらつき"
        Me.Check静岡性能ばらつき.Size = New System.Drawing.Size(128, 18)
        Me.Check静岡性能ばらつき.Text = "静岡性能ばらつき"
        Me.Check静岡性能ばらつき.UseVisualStyleBackColor = True
        '
        'Check静岡地震係数
        '
        Me.Check静岡地震係数.AutoSize = False
        Me.Check静岡地震係数.Location = New System.Drawing.Point(6, 39)
        Me.Check静岡地震係数.Name = "Check静岡地震係数"
        Me.Check静岡地震係数.Size = New System.Drawing.Size(102, 18)
        Me.Check静岡地震係数.Text = "静岡地震係数"
        Me.Check静岡地震係数.UseVisualStyleBackColor = True
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.Label40)
        Me.GroupBox30.Controls.Add(Me.Check新潟県壁量採用)
        Me.GroupBox30.Controls.Add(Me.Label39)
        Me.GroupBox30.Controls.Add(Me.Text多雪最深積雪)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(335, 43)
        Me.GroupBox30.Text = "GroupBox30"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(6, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(55, 14)
        Me.Label40.Text = "Label40"
        '
        'Check新潟県壁量採用
        '
        Me.Check新潟県壁量採用.AutoSize = False
        Me.Check新潟県壁量採用.Location = New System.Drawing.Point(67, 16)
        Me.Check新潟県壁量採用.Name = "Check新潟県壁量採用"
        Me.Check新潟県壁量採用.Size = New System.Drawing.Size(115, 18)
        Me.Check新潟県壁量採用.Text = "新潟県壁量採用"
        Me.Check新潟県壁量採用.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(188, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 14)
        Me.Label39.Text = "Label39"
        '
        'Text多雪最深積雪
        '
        Me.Text多雪最深積雪.Location = New System.Drawing.Point(249, 16)
        Me.Text多雪最深積雪.Name = "Text多雪最深積雪"
        Me.Text多雪最深積雪.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.Text第３種地盤係数)
        Me.GroupBox29.Controls.Add(Me.Text第２種地盤係数)
        Me.GroupBox29.Controls.Add(Me.Text第１種地盤係数)
        Me.GroupBox29.Location = New System.Drawing.Point(6, 51)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(264, 43)
        Me.GroupBox29.Text = "GroupBox29"
        '
        'Text第３種地盤係数
        '
        Me.Text第３種地盤係数.Location = New System.Drawing.Point(6, 16)
        Me.Text第３種地盤係数.Name = "Text第３種地盤係数"
        Me.Text第３種地盤係数.Size = New System.Drawing.Size(80, 19)
        '
        'Text第２種地盤係数
        '
        Me.Text第２種地盤係数.Location = New System.Drawing.Point(92, 16)
        Me.Text第２種地盤係数.Name = "Text第２種地盤係数"
        Me.Text第２種地盤係数.Size = New System.Drawing.Size(80, 19)
        '
        'Text第１種地盤係数
        '
        Me.Text第１種地盤係数.Location = New System.Drawing.Point(178, 16)
        Me.Text第１種地盤係数.Name = "Text第１種地盤係数"
        Me.Text第１種地盤係数.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Radio重み新基準)
        Me.GroupBox26.Controls.Add(Me.Radio重み旧基準)
        Me.GroupBox26.Controls.Add(Me.Label28)
        Me.GroupBox26.Controls.Add(Me.Label27)
        Me.GroupBox26.Controls.Add(Me.Label26)
        Me.GroupBox26.Controls.Add(Me.Label25)
        Me.GroupBox26.Location = New System.Drawing.Point(6, 98)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(440, 42)
        Me.GroupBox26.Text = "GroupBox26"
        '
        'Radio重み新基準
        '
        Me.Radio重み新基準.AutoSize = False
        Me.Radio重み新基準.Location = New System.Drawing.Point(6, 16)
        Me.Radio重み新基準.Name = "Radio重み新基準"
        Me.Radio重み新基準.Size = New System.Drawing.Size(89, 18)
        Me.Radio重み新基準.Tag = "2"
        Me.Radio重み新基準.Text = "重み新基準"
        Me.Radio重み新基準.UseVisualStyleBackColor = True
        '
        'Radio重み旧基準
        '
        Me.Radio重み旧基準.AutoSize = False
        Me.Radio重み旧基準.Location = New System.Drawing.Point(101, 16)
        Me.Radio重み旧基準.Name = "Radio重み旧基準"
        Me.Radio重み旧基準.Size = New System.Drawing.Size(89, 18)
        Me.Radio重み旧基準.Tag = "1"
        Me.Radio重み旧基準.Text = "重み旧基準"
        Me.Radio重み旧基準.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(196, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 14)
        Me.Label28.Text = "Label28"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(257, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(55, 14)
        Me.Label27.Text = "Label27"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(318, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 14)
        Me.Label26.Text = "Label26"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(379, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(55, 14)
        Me.Label25.Text = "Label25"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Label35)
        Me.GroupBox28.Controls.Add(Me.Label34)
        Me.GroupBox28.Controls.Add(Me.Label33)
        Me.GroupBox28.Controls.Add(Me.Label32)
        Me.GroupBox28.Controls.Add(Me.Text新基準重い階床)
        Me.GroupBox28.Controls.Add(Me.Text新基準軽い階床)
        Me.GroupBox28.Controls.Add(Me.Text新基準重い屋根)
        Me.GroupBox28.Controls.Add(Me.Text新基準軽い屋根)
        Me.GroupBox28.Location = New System.Drawing.Point(6, 144)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(508, 66)
        Me.GroupBox28.Text = "GroupBox28"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(6, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 14)
        Me.Label35.Text = "Label35"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(67, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(55, 14)
        Me.Label34.Text = "Label34"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(128, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(55, 14)
        Me.Label33.Text = "Label33"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(189, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(55, 14)
        Me.Label32.Text = "Label32"
        '
        'Text新基準重い階床
        '
        Me.Text新基準重い階床.Location = New System.Drawing.Point(250, 16)
        Me.Text新基準重い階床.Name = "Text新基準重い階床"
        Me.Text新基準重い階床.Size = New System.Drawing.Size(80, 19)
        '
        'Text新基準軽い階床
        '
        Me.Text新基準軽い階床.Location = New System.Drawing.Point(336, 16)
        Me.Text新基準軽い階床.Name = "Text新基準軽い階床"
        Me.Text新基準軽い階床.Size = New System.Drawing.Size(80, 19)
        '
        'Text新基準重い屋根
        '
        Me.Text新基準重い屋根.Location = New System.Drawing.Point(422, 16)
        Me.Text新基準重い屋根.Name = "Text新基準重い屋根"
        Me.Text新基準重い屋根.Size = New System.Drawing.Size(80, 19)
        '
        'Text新基準軽い屋根
        '
        Me.Text新基準軽い屋根.Location = New System.Drawing.Point(6, 39)
        Me.Text新基準軽い屋根.Name = "Text新基準軽い屋根"
        Me.Text新基準軽い屋根.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Label31)
        Me.GroupBox27.Controls.Add(Me.Label30)
        Me.GroupBox27.Controls.Add(Me.Label29)
        Me.GroupBox27.Controls.Add(Me.Text旧基準一般床)
        Me.GroupBox27.Controls.Add(Me.Text旧基準重い屋根)
        Me.GroupBox27.Controls.Add(Me.Text旧基準軽い屋根)
        Me.GroupBox27.Controls.Add(Me.Check重付け採用)
        Me.GroupBox27.Location = New System.Drawing.Point(6, 214)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(542, 43)
        Me.GroupBox27.Text = "GroupBox27"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(6, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 14)
        Me.Label31.Text = "Label31"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(67, 16)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(55, 14)
        Me.Label30.Text = "Label30"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(128, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 14)
        Me.Label29.Text = "Label29"
        '
        'Text旧基準一般床
        '
        Me.Text旧基準一般床.Location = New System.Drawing.Point(189, 16)
        Me.Text旧基準一般床.Name = "Text旧基準一般床"
        Me.Text旧基準一般床.Size = New System.Drawing.Size(80, 19)
        '
        'Text旧基準重い屋根
        '
        Me.Text旧基準重い屋根.Location = New System.Drawing.Point(275, 16)
        Me.Text旧基準重い屋根.Name = "Text旧基準重い屋根"
        Me.Text旧基準重い屋根.Size = New System.Drawing.Size(80, 19)
        '
        'Text旧基準軽い屋根
        '
        Me.Text旧基準軽い屋根.Location = New System.Drawing.Point(361, 16)
        Me.Text旧基準軽い屋根.Name = "Text旧基準軽い屋根"
        Me.Text旧基準軽い屋根.Size = New System.Drawing.Size(80, 19)
        '
        'Check重付け採用
        '
        Me.Check重付け採用.AutoSize = False
        Me.Check重付け採用.Location = New System.Drawing.Point(447, 16)
        Me.Check重付け採用.Name = "Check重付け採用"
        Me.Check重付け採用.Size = New System.Drawing.Size(89, 18)
        Me.Check重付け採用.Text = "重付け採用"
        Me.Check重付け採用.UseVisualStyleBackColor = True
        '
        'GroupBox38
        '
        Me.GroupBox38.Location = New System.Drawing.Point(6, 261)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox38.Text = "GroupBox38"
        '
        'GroupBox39
        '
        Me.GroupBox39.Location = New System.Drawing.Point(132, 261)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox39.Text = "GroupBox39"
        '
        'GroupBox37
        '
        Me.GroupBox37.Location = New System.Drawing.Point(258, 261)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox37.Text = "GroupBox37"
        '
        'GroupBox36
        '
        Me.GroupBox36.Location = New System.Drawing.Point(384, 261)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox36.Text = "GroupBox36"
        '
        'GroupBox35
        '
        Me.GroupBox35.Location = New System.Drawing.Point(6, 301)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox35.Text = "GroupBox35"
        '
        'GroupBox33
        '
        Me.GroupBox33.Location = New System.Drawing.Point(132, 301)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox33.Text = "GroupBox33"
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.RadioＮ値計算２)
        Me.GroupBox32.Controls.Add(Me.RadioＮ値計算１)
        Me.GroupBox32.Controls.Add(Me.Label47)
        Me.GroupBox32.Controls.Add(Me.Label46)
        Me.GroupBox32.Controls.Add(Me.Label45)
        Me.GroupBox32.Controls.Add(Me.CheckＮ値計算条件)
        Me.GroupBox32.Controls.Add(Me.Label44)
        Me.GroupBox32.Controls.Add(Me.Check土木摺切替)
        Me.GroupBox32.Controls.Add(Me.Label43)
        Me.GroupBox32.Controls.Add(Me.Label42)
        Me.GroupBox32.Controls.Add(Me.Label41)
        Me.GroupBox32.Controls.Add(Me.Text斜め壁誤差)
        Me.GroupBox32.Controls.Add(Me.Check９００未満連続壁)
        Me.GroupBox32.Controls.Add(Me.Check土塗壁倍率)
        Me.GroupBox32.Controls.Add(Me.GroupBox6)
        Me.GroupBox32.Location = New System.Drawing.Point(6, 341)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(531, 155)
        Me.GroupBox32.Text = "GroupBox32"
        '
        'RadioＮ値計算２
        '
        Me.RadioＮ値計算２.AutoSize = False
        Me.RadioＮ値計算２.Location = New System.Drawing.Point(6, 16)
        Me.RadioＮ値計算２.Name = "RadioＮ値計算２"
        Me.RadioＮ値計算２.Size = New System.Drawing.Size(89, 18)
        Me.RadioＮ値計算２.Tag = "2"
        Me.RadioＮ値計算２.Text = "Ｎ値計算２"
        Me.RadioＮ値計算２.UseVisualStyleBackColor = True
        '
        'RadioＮ値計算１
        '
        Me.RadioＮ値計算１.AutoSize = False
        Me.RadioＮ値計算１.Location = New System.Drawing.Point(101, 16)
        Me.RadioＮ値計算１.Name = "RadioＮ値計算１"
        Me.RadioＮ値計算１.Size = New System.Drawing.Size(89, 18)
        Me.RadioＮ値計算１.Tag = "1"
        Me.RadioＮ値計算１.Text = "Ｎ値計算１"
        Me.RadioＮ値計算１.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(196, 16)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(55, 14)
        Me.Label47.Text = "Label47"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(257, 16)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(55, 14)
        Me.Label46.Text = "Label46"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(318, 16)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(55, 14)
        Me.Label45.Text = "Label45"
        '
        'CheckＮ値計算条件
        '
        Me.CheckＮ値計算条件.AutoSize = False
        Me.CheckＮ値計算条件.Location = New System.Drawing.Point(379, 16)
        Me.CheckＮ値計算条件.Name = "CheckＮ値計算条件"
        Me.CheckＮ値計算条件.Size = New System.Drawing.Size(102, 18)
        Me.CheckＮ値計算条件.Text = "Ｎ値計算条件"
        Me.CheckＮ値計算条件.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(6, 38)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(55, 14)
        Me.Label44.Text = "Label44"
        '
        'Check土木摺切替
        '
        Me.Check土木摺切替.AutoSize = False
        Me.Check土木摺切替.Location = New System.Drawing.Point(67, 38)
        Me.Check土木摺切替.Name = "Check土木摺切替"
        Me.Check土木摺切替.Size = New System.Drawing.Size(89, 18)
        Me.Check土木摺切替.Text = "土木摺切替"
        Me.Check土木摺切替.UseVisualStyleBackColor = True
        '
        'Radio壁50
        '
        Me.Radio壁50.AutoSize = False
        Me.Radio壁50.Location = New System.Drawing.Point(6, 16)
        Me.Radio壁50.Name = "Radio壁50"
        Me.Radio壁50.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁50.Tag = "10"
        Me.Radio壁50.Text = "壁50"
        Me.Radio壁50.UseVisualStyleBackColor = True
        '
        'Radio壁45
        '
        Me.Radio壁45.AutoSize = False
        Me.Radio壁45.Location = New System.Drawing.Point(63, 16)
        Me.Radio壁45.Name = "Radio壁45"
        Me.Radio壁45.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁45.Tag = "9"
        Me.Radio壁45.Text = "壁45"
        Me.Radio壁45.UseVisualStyleBackColor = True
        '
        'Radio壁40
        '
        Me.Radio壁40.AutoSize = False
        Me.Radio壁40.Location = New System.Drawing.Point(120, 16)
        Me.Radio壁40.Name = "Radio壁40"
        Me.Radio壁40.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁40.Tag = "8"
        Me.Radio壁40.Text = "壁40"
        Me.Radio壁40.UseVisualStyleBackColor = True
        '
        'Radio壁35
        '
        Me.Radio壁35.AutoSize = False
        Me.Radio壁35.Location = New System.Drawing.Point(177, 16)
        Me.Radio壁35.Name = "Radio壁35"
        Me.Radio壁35.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁35.Tag = "7"
        Me.Radio壁35.Text = "壁35"
        Me.Radio壁35.UseVisualStyleBackColor = True
        '
        'Radio壁30
        '
        Me.Radio壁30.AutoSize = False
        Me.Radio壁30.Location = New System.Drawing.Point(234, 16)
        Me.Radio壁30.Name = "Radio壁30"
        Me.Radio壁30.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁30.Tag = "6"
        Me.Radio壁30.Text = "壁30"
        Me.Radio壁30.UseVisualStyleBackColor = True
        '
        'Radio壁25
        '
        Me.Radio壁25.AutoSize = False
        Me.Radio壁25.Location = New System.Drawing.Point(291, 16)
        Me.Radio壁25.Name = "Radio壁25"
        Me.Radio壁25.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁25.Tag = "5"
        Me.Radio壁25.Text = "壁25"
        Me.Radio壁25.UseVisualStyleBackColor = True
        '
        'Radio壁20
        '
        Me.Radio壁20.AutoSize = False
        Me.Radio壁20.Location = New System.Drawing.Point(348, 16)
        Me.Radio壁20.Name = "Radio壁20"
        Me.Radio壁20.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁20.Tag = "4"
        Me.Radio壁20.Text = "壁20"
        Me.Radio壁20.UseVisualStyleBackColor = True
        '
        'Radio壁15
        '
        Me.Radio壁15.AutoSize = False
        Me.Radio壁15.Location = New System.Drawing.Point(405, 16)
        Me.Radio壁15.Name = "Radio壁15"
        Me.Radio壁15.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁15.Tag = "3"
        Me.Radio壁15.Text = "壁15"
        Me.Radio壁15.UseVisualStyleBackColor = True
        '
        'Radio壁10
        '
        Me.Radio壁10.AutoSize = False
        Me.Radio壁10.Location = New System.Drawing.Point(462, 16)
        Me.Radio壁10.Name = "Radio壁10"
        Me.Radio壁10.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁10.Tag = "2"
        Me.Radio壁10.Text = "壁10"
        Me.Radio壁10.UseVisualStyleBackColor = True
        '
        'Radio壁05
        '
        Me.Radio壁05.AutoSize = False
        Me.Radio壁05.Location = New System.Drawing.Point(6, 38)
        Me.Radio壁05.Name = "Radio壁05"
        Me.Radio壁05.Size = New System.Drawing.Size(51, 18)
        Me.Radio壁05.Tag = "1"
        Me.Radio壁05.Text = "壁05"
        Me.Radio壁05.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(162, 38)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(55, 14)
        Me.Label43.Text = "Label43"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(223, 38)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(55, 14)
        Me.Label42.Text = "Label42"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(284, 38)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(55, 14)
        Me.Label41.Text = "Label41"
        '
        'Text斜め壁誤差
        '
        Me.Text斜め壁誤差.Location = New System.Drawing.Point(345, 38)
        Me.Text斜め壁誤差.Name = "Text斜め壁誤差"
        Me.Text斜め壁誤差.Size = New System.Drawing.Size(80, 19)
        '
        'Check９００未満連続壁
        '
        Me.Check９００未満連続壁.AutoSize = False
        Me.Check９００未満連続壁.Location = New System.Drawing.Point(6, 61)
        Me.Check９００未満連続壁.Name = "Check９００未満連続壁"
        Me.Check９００未満連続壁.Size = New System.Drawing.Size(128, 18)
        Me.Check９００未満連続壁.Text = "９００未満連続壁"
        Me.Check９００未満連続壁.UseVisualStyleBackColor = True
        '
        'Check土塗壁倍率
        '
        Me.Check土塗壁倍率.AutoSize = False
        Me.Check土塗壁倍率.Location = New System.Drawing.Point(140, 61)
        Me.Check土塗壁倍率.Name = "Check土塗壁倍率"
        Me.Check土塗壁倍率.Size = New System.Drawing.Size(89, 18)
        Me.Check土塗壁倍率.Text = "土塗壁倍率"
        Me.Check土塗壁倍率.UseVisualStyleBackColor = True
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.Label78)
        Me.GroupBox41.Controls.Add(Me.Label77)
        Me.GroupBox41.Controls.Add(Me.Check仕様１有56超)
        Me.GroupBox41.Controls.Add(Me.Check仕様１有56)
        Me.GroupBox41.Controls.Add(Me.Check仕様１有47)
        Me.GroupBox41.Controls.Add(Me.Check仕様１有37)
        Me.GroupBox41.Controls.Add(Me.Check仕様１有28)
        Me.GroupBox41.Controls.Add(Me.Check仕様１有18)
        Me.GroupBox41.Controls.Add(Me.Label76)
        Me.GroupBox41.Controls.Add(Me.Label75)
        Me.GroupBox41.Controls.Add(Me.Label74)
        Me.GroupBox41.Controls.Add(Me.Label73)
        Me.GroupBox41.Controls.Add(Me.Label72)
        Me.GroupBox41.Controls.Add(Me.Label71)
        Me.GroupBox41.Controls.Add(Me.Label70)
        Me.GroupBox41.Controls.Add(Me.Label69)
        Me.GroupBox41.Controls.Add(Me.Label68)
        Me.GroupBox41.Controls.Add(Me.Label67)
        Me.GroupBox41.Controls.Add(Me.Label66)
        Me.GroupBox41.Controls.Add(Me.Label65)
        Me.GroupBox41.Controls.Add(Me.Label64)
        Me.GroupBox41.Controls.Add(Me.Label63)
        Me.GroupBox41.Controls.Add(Me.Label62)
        Me.GroupBox41.Controls.Add(Me.Label61)
        Me.GroupBox41.Controls.Add(Me.Label60)
        Me.GroupBox41.Controls.Add(Me.Label59)
        Me.GroupBox41.Controls.Add(Me.Label58)
        Me.GroupBox41.Controls.Add(Me.Label57)
        Me.GroupBox41.Controls.Add(Me.Label56)
        Me.GroupBox41.Controls.Add(Me.Label55)
        Me.GroupBox41.Controls.Add(Me.Label54)
        Me.GroupBox41.Controls.Add(Me.Label53)
        Me.GroupBox41.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(525, 118)
        Me.GroupBox41.Text = "GroupBox41"
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(6, 16)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(55, 14)
        Me.Label78.Text = "Label78"
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(67, 16)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(55, 14)
        Me.Label77.Text = "Label77"
        '
        'Check仕様１有56超
        '
        Me.Check仕様１有56超.AutoSize = False
        Me.Check仕様１有56超.Location = New System.Drawing.Point(128, 16)
        Me.Check仕様１有56超.Name = "Check仕様１有56超"
        Me.Check仕様１有56超.Size = New System.Drawing.Size(103, 18)
        Me.Check仕様１有56超.Text = "仕様１有56超"
        Me.Check仕様１有56超.UseVisualStyleBackColor = True
        '
        'Check仕様１有56
        '
        Me.Check仕様１有56.AutoSize = False
        Me.Check仕様１有56.Location = New System.Drawing.Point(237, 16)
        Me.Check仕様１有56.Name = "Check仕様１有56"
        Me.Check仕様１有56.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様１有56.Text = "仕様１有56"
        Me.Check仕様１有56.UseVisualStyleBackColor = True
        '
        'Check仕様１有47
        '
        Me.Check仕様１有47.AutoSize = False
        Me.Check仕様１有47.Location = New System.Drawing.Point(333, 16)
        Me.Check仕様１有47.Name = "Check仕様１有47"
        Me.Check仕様１有47.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様１有47.Text = "仕様１有47"
        Me.Check仕様１有47.UseVisualStyleBackColor = True
        '
        'Check仕様１有37
        '
        Me.Check仕様１有37.AutoSize = False
        Me.Check仕様１有37.Location = New System.Drawing.Point(429, 16)
        Me.Check仕様１有37.Name = "Check仕様１有37"
        Me.Check仕様１有37.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様１有37.Text = "仕様１有37"
        Me.Check仕様１有37.UseVisualStyleBackColor = True
        '
        'Check仕様１有28
        '
        Me.Check仕様１有28.AutoSize = False
        Me.Check仕様１有28.Location = New System.Drawing.Point(6, 38)
        Me.Check仕様１有28.Name = "Check仕様１有28"
        Me.Check仕様１有28.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様１有28.Text = "仕様１有28"
        Me.Check仕様１有28.UseVisualStyleBackColor = True
        '
        'Check仕様１有18
        '
        Me.Check仕様１有18.AutoSize = False
        Me.Check仕様１有18.Location = New System.Drawing.Point(102, 38)
        Me.Check仕様１有18.Name = "Check仕様１有18"
        Me.Check仕様１有18.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様１有18.Text = "仕様１有18"
        Me.Check仕様１有18.UseVisualStyleBackColor = True
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(198, 38)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(55, 14)
        Me.Label76.Text = "Label76"
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(259, 38)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(55, 14)
        Me.Label75.Text = "Label75"
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(320, 38)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(55, 14)
        Me.Label74.Text = "Label74"
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(381, 38)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(55, 14)
        Me.Label73.Text = "Label73"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(442, 38)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(55, 14)
        Me.Label72.Text = "Label72"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(6, 60)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(55, 14)
        Me.Label71.Text = "Label71"
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(67, 60)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(55, 14)
        Me.Label70.Text = "Label70"
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(128, 60)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(55, 14)
        Me.Label69.Text = "Label69"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(189, 60)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(55, 14)
        Me.Label68.Text = "Label68"
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(250, 60)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(55, 14)
        Me.Label67.Text = "Label67"
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(311, 60)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(55, 14)
        Me.Label66.Text = "Label66"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(372, 60)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(55, 14)
        Me.Label65.Text = "Label65"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(433, 60)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(55, 14)
        Me.Label64.Text = "Label64"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(6, 78)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(55, 14)
        Me.Label63.Text = "Label63"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(67, 78)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(55, 14)
        Me.Label62.Text = "Label62"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(128, 78)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(55, 14)
        Me.Label61.Text = "Label61"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(189, 78)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(55, 14)
        Me.Label60.Text = "Label60"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(250, 78)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(55, 14)
        Me.Label59.Text = "Label59"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(311, 78)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(55, 14)
        Me.Label58.Text = "Label58"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(372, 78)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(55, 14)
        Me.Label57.Text = "Label57"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(433, 78)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(55, 14)
        Me.Label56.Text = "Label56"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(6, 96)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(55, 14)
        Me.Label55.Text = "Label55"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(67, 96)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(55, 14)
        Me.Label54.Text = "Label54"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(128, 96)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(55, 14)
        Me.Label53.Text = "Label53"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Text仕様１金物１１)
        Me.Panel1.Controls.Add(Me.Text仕様１金物１０)
        Me.Panel1.Controls.Add(Me.Text仕様１金物９)
        Me.Panel1.Controls.Add(Me.Text仕様１金物８)
        Me.Panel1.Controls.Add(Me.Text仕様１金物７)
        Me.Panel1.Controls.Add(Me.Text仕様１金物６)
        Me.Panel1.Controls.Add(Me.Text仕様１金物５)
        Me.Panel1.Controls.Add(Me.Text仕様１金物４)
        Me.Panel1.Controls.Add(Me.Text仕様１金物３)
        Me.Panel1.Controls.Add(Me.Text仕様１金物２)
        Me.Panel1.Controls.Add(Me.Label52)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.Label50)
        Me.Panel1.Controls.Add(Me.Label49)
        Me.Panel1.Controls.Add(Me.Text仕様１金物１)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Location = New System.Drawing.Point(6, 126)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(533, 168)
        '
        'Radio仕様１Ｎ56
        '
        Me.Radio仕様１Ｎ56.AutoSize = False
        Me.Radio仕様１Ｎ56.Location = New System.Drawing.Point(294, 38)
        Me.Radio仕様１Ｎ56.Name = "Radio仕様１Ｎ56"
        Me.Radio仕様１Ｎ56.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ56.Tag = "9"
        Me.Radio仕様１Ｎ56.Text = "仕様１Ｎ56"
        Me.Radio仕様１Ｎ56.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ47
        '
        Me.Radio仕様１Ｎ47.AutoSize = False
        Me.Radio仕様１Ｎ47.Location = New System.Drawing.Point(198, 38)
        Me.Radio仕様１Ｎ47.Name = "Radio仕様１Ｎ47"
        Me.Radio仕様１Ｎ47.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ47.Tag = "8"
        Me.Radio仕様１Ｎ47.Text = "仕様１Ｎ47"
        Me.Radio仕様１Ｎ47.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ37
        '
        Me.Radio仕様１Ｎ37.AutoSize = False
        Me.Radio仕様１Ｎ37.Location = New System.Drawing.Point(102, 38)
        Me.Radio仕様１Ｎ37.Name = "Radio仕様１Ｎ37"
        Me.Radio仕様１Ｎ37.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ37.Tag = "7"
        Me.Radio仕様１Ｎ37.Text = "仕様１Ｎ37"
        Me.Radio仕様１Ｎ37.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ28
        '
        Me.Radio仕様１Ｎ28.AutoSize = False
        Me.Radio仕様１Ｎ28.Location = New System.Drawing.Point(6, 38)
        Me.Radio仕様１Ｎ28.Name = "Radio仕様１Ｎ28"
        Me.Radio仕様１Ｎ28.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ28.Tag = "6"
        Me.Radio仕様１Ｎ28.Text = "仕様１Ｎ28"
        Me.Radio仕様１Ｎ28.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ18
        '
        Me.Radio仕様１Ｎ18.AutoSize = False
        Me.Radio仕様１Ｎ18.Location = New System.Drawing.Point(397, 16)
        Me.Radio仕様１Ｎ18.Name = "Radio仕様１Ｎ18"
        Me.Radio仕様１Ｎ18.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ18.Tag = "5"
        Me.Radio仕様１Ｎ18.Text = "仕様１Ｎ18"
        Me.Radio仕様１Ｎ18.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ16
        '
        Me.Radio仕様１Ｎ16.AutoSize = False
        Me.Radio仕様１Ｎ16.Location = New System.Drawing.Point(301, 16)
        Me.Radio仕様１Ｎ16.Name = "Radio仕様１Ｎ16"
        Me.Radio仕様１Ｎ16.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ16.Tag = "4"
        Me.Radio仕様１Ｎ16.Text = "仕様１Ｎ16"
        Me.Radio仕様１Ｎ16.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ14
        '
        Me.Radio仕様１Ｎ14.AutoSize = False
        Me.Radio仕様１Ｎ14.Location = New System.Drawing.Point(205, 16)
        Me.Radio仕様１Ｎ14.Name = "Radio仕様１Ｎ14"
        Me.Radio仕様１Ｎ14.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ14.Tag = "3"
        Me.Radio仕様１Ｎ14.Text = "仕様１Ｎ14"
        Me.Radio仕様１Ｎ14.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ10
        '
        Me.Radio仕様１Ｎ10.AutoSize = False
        Me.Radio仕様１Ｎ10.Location = New System.Drawing.Point(109, 16)
        Me.Radio仕様１Ｎ10.Name = "Radio仕様１Ｎ10"
        Me.Radio仕様１Ｎ10.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様１Ｎ10.Tag = "2"
        Me.Radio仕様１Ｎ10.Text = "仕様１Ｎ10"
        Me.Radio仕様１Ｎ10.UseVisualStyleBackColor = True
        '
        'Radio仕様１Ｎ065
        '
        Me.Radio仕様１Ｎ065.AutoSize = False
        Me.Radio仕様１Ｎ065.Location = New System.Drawing.Point(6, 16)
        Me.Radio仕様１Ｎ065.Name = "Radio仕様１Ｎ065"
        Me.Radio仕様１Ｎ065.Size = New System.Drawing.Size(97, 18)
        Me.Radio仕様１Ｎ065.Tag = "1"
        Me.Radio仕様１Ｎ065.Text = "仕様１Ｎ065"
        Me.Radio仕様１Ｎ065.UseVisualStyleBackColor = True
        '
        'Text仕様１金物１１
        '
        Me.Text仕様１金物１１.Location = New System.Drawing.Point(6, 4)
        Me.Text仕様１金物１１.Name = "Text仕様１金物１１"
        Me.Text仕様１金物１１.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物１０
        '
        Me.Text仕様１金物１０.Location = New System.Drawing.Point(92, 4)
        Me.Text仕様１金物１０.Name = "Text仕様１金物１０"
        Me.Text仕様１金物１０.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物９
        '
        Me.Text仕様１金物９.Location = New System.Drawing.Point(178, 4)
        Me.Text仕様１金物９.Name = "Text仕様１金物９"
        Me.Text仕様１金物９.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物８
        '
        Me.Text仕様１金物８.Location = New System.Drawing.Point(264, 4)
        Me.Text仕様１金物８.Name = "Text仕様１金物８"
        Me.Text仕様１金物８.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物７
        '
        Me.Text仕様１金物７.Location = New System.Drawing.Point(350, 4)
        Me.Text仕様１金物７.Name = "Text仕様１金物７"
        Me.Text仕様１金物７.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物６
        '
        Me.Text仕様１金物６.Location = New System.Drawing.Point(436, 4)
        Me.Text仕様１金物６.Name = "Text仕様１金物６"
        Me.Text仕様１金物６.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物５
        '
        Me.Text仕様１金物５.Location = New System.Drawing.Point(6, 27)
        Me.Text仕様１金物５.Name = "Text仕様１金物５"
        Me.Text仕様１金物５.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物４
        '
        Me.Text仕様１金物４.Location = New System.Drawing.Point(92, 27)
        Me.Text仕様１金物４.Name = "Text仕様１金物４"
        Me.Text仕様１金物４.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物３
        '
        Me.Text仕様１金物３.Location = New System.Drawing.Point(178, 27)
        Me.Text仕様１金物３.Name = "Text仕様１金物３"
        Me.Text仕様１金物３.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様１金物２
        '
        Me.Text仕様１金物２.Location = New System.Drawing.Point(264, 27)
        Me.Text仕様１金物２.Name = "Text仕様１金物２"
        Me.Text仕様１金物２.Size = New System.Drawing.Size(80, 19)
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(350, 27)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 14)
        Me.Label52.Text = "Label52"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(411, 27)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(55, 14)
        Me.Label51.Text = "Label51"
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(472, 27)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(55, 14)
        Me.Label50.Text = "Label50"
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(6, 50)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(55, 14)
        Me.Label49.Text = "Label49"
        '
        'Radio仕様２
        '
        Me.Radio仕様２.AutoSize = False
        Me.Radio仕様２.Location = New System.Drawing.Point(6, 16)
        Me.Radio仕様２.Name = "Radio仕様２"
        Me.Radio仕様２.Size = New System.Drawing.Size(63, 18)
        Me.Radio仕様２.Tag = "2"
        Me.Radio仕様２.Text = "仕様２"
        Me.Radio仕様２.UseVisualStyleBackColor = True
        '
        'Radio仕様１
        '
        Me.Radio仕様１.AutoSize = False
        Me.Radio仕様１.Location = New System.Drawing.Point(75, 16)
        Me.Radio仕様１.Name = "Radio仕様１"
        Me.Radio仕様１.Size = New System.Drawing.Size(63, 18)
        Me.Radio仕様１.Tag = "1"
        Me.Radio仕様１.Text = "仕様１"
        Me.Radio仕様１.UseVisualStyleBackColor = True
        '
        'Text仕様１金物１
        '
        Me.Text仕様１金物１.Location = New System.Drawing.Point(67, 50)
        Me.Text仕様１金物１.Name = "Text仕様１金物１"
        Me.Text仕様１金物１.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox42
        '
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符11)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符10)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符9)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符8)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符7)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符6)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符5)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符4)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符3)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符2)
        Me.GroupBox42.Controls.Add(Me.Text仕様２金符1)
        Me.GroupBox42.Controls.Add(Me.Label79)
        Me.GroupBox42.Controls.Add(Me.Label80)
        Me.GroupBox42.Controls.Add(Me.Check仕様２有56超)
        Me.GroupBox42.Controls.Add(Me.Check仕様２有56)
        Me.GroupBox42.Controls.Add(Me.Check仕様２有47)
        Me.GroupBox42.Controls.Add(Me.Check仕様２有37)
        Me.GroupBox42.Controls.Add(Me.Check仕様２有28)
        Me.GroupBox42.Controls.Add(Me.Check仕様２有18)
        Me.GroupBox42.Controls.Add(Me.Label81)
        Me.GroupBox42.Controls.Add(Me.Label82)
        Me.GroupBox42.Controls.Add(Me.Label83)
        Me.GroupBox42.Controls.Add(Me.Label84)
        Me.GroupBox42.Controls.Add(Me.Label85)
        Me.GroupBox42.Controls.Add(Me.Label86)
        Me.GroupBox42.Controls.Add(Me.Label87)
        Me.GroupBox42.Controls.Add(Me.Label88)
        Me.GroupBox42.Controls.Add(Me.Label89)
        Me.GroupBox42.Controls.Add(Me.Label90)
        Me.GroupBox42.Controls.Add(Me.Label91)
        Me.GroupBox42.Controls.Add(Me.Label92)
        Me.GroupBox42.Controls.Add(Me.Label104)
        Me.GroupBox42.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(522, 128)
        Me.GroupBox42.Text = "GroupBox42"
        '
        'Text仕様２金符11
        '
        Me.Text仕様２金符11.Location = New System.Drawing.Point(6, 16)
        Me.Text仕様２金符11.Name = "Text仕様２金符11"
        Me.Text仕様２金符11.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符10
        '
        Me.Text仕様２金符10.Location = New System.Drawing.Point(92, 16)
        Me.Text仕様２金符10.Name = "Text仕様２金符10"
        Me.Text仕様２金符10.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符9
        '
        Me.Text仕様２金符9.Location = New System.Drawing.Point(178, 16)
        Me.Text仕様２金符9.Name = "Text仕様２金符9"
        Me.Text仕様２金符9.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符8
        '
        Me.Text仕様２金符8.Location = New System.Drawing.Point(264, 16)
        Me.Text仕様２金符8.Name = "Text仕様２金符8"
        Me.Text仕様２金符8.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符7
        '
        Me.Text仕様２金符7.Location = New System.Drawing.Point(350, 16)
        Me.Text仕様２金符7.Name = "Text仕様２金符7"
        Me.Text仕様２金符7.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符6
        '
        Me.Text仕様２金符6.Location = New System.Drawing.Point(436, 16)
        Me.Text仕様２金符6.Name = "Text仕様２金符6"
        Me.Text仕様２金符6.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符5
        '
        Me.Text仕様２金符5.Location = New System.Drawing.Point(6, 39)
        Me.Text仕様２金符5.Name = "Text仕様２金符5"
        Me.Text仕様２金符5.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符4
        '
        Me.Text仕様２金符4.Location = New System.Drawing.Point(92, 39)
        Me.Text仕様２金符4.Name = "Text仕様２金符4"
        Me.Text仕様２金符4.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符3
        '
        Me.Text仕様２金符3.Location = New System.Drawing.Point(178, 39)
        Me.Text仕様２金符3.Name = "Text仕様２金符3"
        Me.Text仕様２金符3.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符2
        '
        Me.Text仕様２金符2.Location = New System.Drawing.Point(264, 39)
        Me.Text仕様２金符2.Name = "Text仕様２金符2"
        Me.Text仕様２金符2.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金符1
        '
        Me.Text仕様２金符1.Location = New System.Drawing.Point(350, 39)
        Me.Text仕様２金符1.Name = "Text仕様２金符1"
        Me.Text仕様２金符1.Size = New System.Drawing.Size(80, 19)
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(436, 39)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(55, 14)
        Me.Label79.Text = "Label79"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(6, 62)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(55, 14)
        Me.Label80.Text = "Label80"
        '
        'Check仕様２有56超
        '
        Me.Check仕様２有56超.AutoSize = False
        Me.Check仕様２有56超.Location = New System.Drawing.Point(67, 62)
        Me.Check仕様２有56超.Name = "Check仕様２有56超"
        Me.Check仕様２有56超.Size = New System.Drawing.Size(103, 18)
        Me.Check仕様２有56超.Text = "仕様２有56超"
        Me.Check仕様２有56超.UseVisualStyleBackColor = True
        '
        'Check仕様２有56
        '
        Me.Check仕様２有56.AutoSize = False
        Me.Check仕様２有56.Location = New System.Drawing.Point(176, 62)
        Me.Check仕様２有56.Name = "Check仕様２有56"
        Me.Check仕様２有56.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様２有56.Text = "仕様２有56"
        Me.Check仕様２有56.UseVisualStyleBackColor = True
        '
        'Check仕様２有47
        '
        Me.Check仕様２有47.AutoSize = False
        Me.Check仕様２有47.Location = New System.Drawing.Point(272, 62)
        Me.Check仕様２有47.Name = "Check仕様２有47"
        Me.Check仕様２有47.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様２有47.Text = "仕様２有47"
        Me.Check仕様２有47.UseVisualStyleBackColor = True
        '
        'Check仕様２有37
        '
        Me.Check仕様２有37.AutoSize = False
        Me.Check仕様２有37.Location = New System.Drawing.Point(368, 62)
        Me.Check仕様２有37.Name = "Check仕様２有37"
        Me.Check仕様２有37.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様２有37.Text = "仕様２有37"
        Me.Check仕様２有37.UseVisualStyleBackColor = True
        '
        'Check仕様２有28
        '
        Me.Check仕様２有28.AutoSize = False
        Me.Check仕様２有28.Location = New System.Drawing.Point(6, 84)
        Me.Check仕様２有28.Name = "Check仕様２有28"
        Me.Check仕様２有28.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様２有28.Text = "仕様２有28"
        Me.Check仕様２有28.UseVisualStyleBackColor = True
        '
        'Check仕様２有18
        '
        Me.Check仕様２有18.AutoSize = False
        Me.Check仕様２有18.Location = New System.Drawing.Point(102, 84)
        Me.Check仕様２有18.Name = "Check仕様２有18"
        Me.Check仕様２有18.Size = New System.Drawing.Size(90, 18)
        Me.Check仕様２有18.Text = "仕様２有18"
        Me.Check仕様２有18.UseVisualStyleBackColor = True
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(198, 84)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(55, 14)
        Me.Label81.Text = "Label81"
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(259, 84)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(55, 14)
        Me.Label82.Text = "Label82"
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(320, 84)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(55, 14)
        Me.Label83.Text = "Label83"
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(381, 84)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(55, 14)
        Me.Label84.Text = "Label84"
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(442, 84)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(55, 14)
        Me.Label85.Text = "Label85"
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(6, 106)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(55, 14)
        Me.Label86.Text = "Label86"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(67, 106)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(55, 14)
        Me.Label87.Text = "Label87"
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(128, 106)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(55, 14)
        Me.Label88.Text = "Label88"
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(189, 106)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(55, 14)
        Me.Label89.Text = "Label89"
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(250, 106)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(55, 14)
        Me.Label90.Text = "Label90"
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(311, 106)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(55, 14)
        Me.Label91.Text = "Label91"
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(372, 106)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(55, 14)
        Me.Label92.Text = "Label92"
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(433, 106)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(62, 14)
        Me.Label104.Text = "Label104"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Text仕様２金物１１)
        Me.Panel2.Controls.Add(Me.Text仕様２金物１０)
        Me.Panel2.Controls.Add(Me.Text仕様２金物９)
        Me.Panel2.Controls.Add(Me.Text仕様２金物８)
        Me.Panel2.Controls.Add(Me.Text仕様２金物７)
        Me.Panel2.Controls.Add(Me.Text仕様２金物６)
        Me.Panel2.Controls.Add(Me.Text仕様２金物５)
        Me.Panel2.Controls.Add(Me.Text仕様２金物４)
        Me.Panel2.Controls.Add(Me.Text仕様２金物３)
        Me.Panel2.Controls.Add(Me.Text仕様２金物２)
        Me.Panel2.Controls.Add(Me.Label105)
        Me.Panel2.Controls.Add(Me.Label106)
        Me.Panel2.Controls.Add(Me.Label107)
        Me.Panel2.Controls.Add(Me.Label108)
        Me.Panel2.Controls.Add(Me.Text仕様２金物１)
        Me.Panel2.Controls.Add(Me.GroupBox9)
        Me.Panel2.Location = New System.Drawing.Point(6, 136)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(522, 145)
        '
        'Radio仕様２Ｎ56
        '
        Me.Radio仕様２Ｎ56.AutoSize = False
        Me.Radio仕様２Ｎ56.Location = New System.Drawing.Point(6, 16)
        Me.Radio仕様２Ｎ56.Name = "Radio仕様２Ｎ56"
        Me.Radio仕様２Ｎ56.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ56.Tag = "9"
        Me.Radio仕様２Ｎ56.Text = "仕様２Ｎ56"
        Me.Radio仕様２Ｎ56.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ47
        '
        Me.Radio仕様２Ｎ47.AutoSize = False
        Me.Radio仕様２Ｎ47.Location = New System.Drawing.Point(102, 16)
        Me.Radio仕様２Ｎ47.Name = "Radio仕様２Ｎ47"
        Me.Radio仕様２Ｎ47.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ47.Tag = "8"
        Me.Radio仕様２Ｎ47.Text = "仕様２Ｎ47"
        Me.Radio仕様２Ｎ47.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ37
        '
        Me.Radio仕様２Ｎ37.AutoSize = False
        Me.Radio仕様２Ｎ37.Location = New System.Drawing.Point(198, 16)
        Me.Radio仕様２Ｎ37.Name = "Radio仕様２Ｎ37"
        Me.Radio仕様２Ｎ37.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ37.Tag = "7"
        Me.Radio仕様２Ｎ37.Text = "仕様２Ｎ37"
        Me.Radio仕様２Ｎ37.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ28
        '
        Me.Radio仕様２Ｎ28.AutoSize = False
        Me.Radio仕様２Ｎ28.Location = New System.Drawing.Point(294, 16)
        Me.Radio仕様２Ｎ28.Name = "Radio仕様２Ｎ28"
        Me.Radio仕様２Ｎ28.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ28.Tag = "6"
        Me.Radio仕様２Ｎ28.Text = "仕様２Ｎ28"
        Me.Radio仕様２Ｎ28.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ18
        '
        Me.Radio仕様２Ｎ18.AutoSize = False
        Me.Radio仕様２Ｎ18.Location = New System.Drawing.Point(390, 16)
        Me.Radio仕様２Ｎ18.Name = "Radio仕様２Ｎ18"
        Me.Radio仕様２Ｎ18.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ18.Tag = "5"
        Me.Radio仕様２Ｎ18.Text = "仕様２Ｎ18"
        Me.Radio仕様２Ｎ18.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ16
        '
        Me.Radio仕様２Ｎ16.AutoSize = False
        Me.Radio仕様２Ｎ16.Location = New System.Drawing.Point(6, 38)
        Me.Radio仕様２Ｎ16.Name = "Radio仕様２Ｎ16"
        Me.Radio仕様２Ｎ16.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ16.Tag = "4"
        Me.Radio仕様２Ｎ16.Text = "仕様２Ｎ16"
        Me.Radio仕様２Ｎ16.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ14
        '
        Me.Radio仕様２Ｎ14.AutoSize = False
        Me.Radio仕様２Ｎ14.Location = New System.Drawing.Point(102, 38)
        Me.Radio仕様２Ｎ14.Name = "Radio仕様２Ｎ14"
        Me.Radio仕様２Ｎ14.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ14.Tag = "3"
        Me.Radio仕様２Ｎ14.Text = "仕様２Ｎ14"
        Me.Radio仕様２Ｎ14.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ10
        '
        Me.Radio仕様２Ｎ10.AutoSize = False
        Me.Radio仕様２Ｎ10.Location = New System.Drawing.Point(198, 38)
        Me.Radio仕様２Ｎ10.Name = "Radio仕様２Ｎ10"
        Me.Radio仕様２Ｎ10.Size = New System.Drawing.Size(90, 18)
        Me.Radio仕様２Ｎ10.Tag = "2"
        Me.Radio仕様２Ｎ10.Text = "仕様２Ｎ10"
        Me.Radio仕様２Ｎ10.UseVisualStyleBackColor = True
        '
        'Radio仕様２Ｎ065
        '
        Me.Radio仕様２Ｎ065.AutoSize = False
        Me.Radio仕様２Ｎ065.Location = New System.Drawing.Point(294, 38)
        Me.Radio仕様２Ｎ065.Name = "Radio仕様２Ｎ065"
        Me.Radio仕様２Ｎ065.Size = New System.Drawing.Size(97, 18)
        Me.Radio仕様２Ｎ065.Tag = "1"
        Me.Radio仕様２Ｎ065.Text = "仕様２Ｎ065"
        Me.Radio仕様２Ｎ065.UseVisualStyleBackColor = True
        '
        'Text仕様２金物１１
        '
        Me.Text仕様２金物１１.Location = New System.Drawing.Point(6, 4)
        Me.Text仕様２金物１１.Name = "Text仕様２金物１１"
        Me.Text仕様２金物１１.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物１０
        '
        Me.Text仕様２金物１０.Location = New System.Drawing.Point(92, 4)
        Me.Text仕様２金物１０.Name = "Text仕様２金物１０"
        Me.Text仕様２金物１０.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物９
        '
        Me.Text仕様２金物９.Location = New System.Drawing.Point(178, 4)
        Me.Text仕様２金物９.Name = "Text仕様２金物９"
        Me.Text仕様２金物９.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物８
        '
        Me.Text仕様２金物８.Location = New System.Drawing.Point(264, 4)
        Me.Text仕様２金物８.Name = "Text仕様２金物８"
        Me.Text仕様２金物８.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物７
        '
        Me.Text仕様２金物７.Location = New System.Drawing.Point(350, 4)
        Me.Text仕様２金物７.Name = "Text仕様２金物７"
        Me.Text仕様２金物７.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物６
        '
        Me.Text仕様２金物６.Location = New System.Drawing.Point(436, 4)
        Me.Text仕様２金物６.Name = "Text仕様２金物６"
        Me.Text仕様２金物６.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物５
        '
        Me.Text仕様２金物５.Location = New System.Drawing.Point(6, 27)
        Me.Text仕様２金物５.Name = "Text仕様２金物５"
        Me.Text仕様２金物５.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物４
        '
        Me.Text仕様２金物４.Location = New System.Drawing.Point(92, 27)
        Me.Text仕様２金物４.Name = "Text仕様２金物４"
        Me.Text仕様２金物４.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物３
        '
        Me.Text仕様２金物３.Location = New System.Drawing.Point(178, 27)
        Me.Text仕様２金物３.Name = "Text仕様２金物３"
        Me.Text仕様２金物３.Size = New System.Drawing.Size(80, 19)
        '
        'Text仕様２金物２
        '
        Me.Text仕様２金物２.Location = New System.Drawing.Point(264, 27)
        Me.Text仕様２金物２.Name = "Text仕様２金物２"
        Me.Text仕様２金物２.Size = New System.Drawing.Size(80, 19)
        '
        'Label105
        '
        Me.Label105.Location = New System.Drawing.Point(350, 27)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(62, 14)
        Me.Label105.Text = "Label105"
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(418, 27)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(62, 14)
        Me.Label106.Text = "Label106"
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(6, 50)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(62, 14)
        Me.Label107.Text = "Label107"
        '
        'Label108
        '
        Me.Label108.Location = New System.Drawing.Point(74, 50)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(62, 14)
        Me.Label108.Text = "Label108"
        '
        'Text仕様２金物１
        '
        Me.Text仕様２金物１.Location = New System.Drawing.Point(142, 50)
        Me.Text仕様２金物１.Name = "Text仕様２金物１"
        Me.Text仕様２金物１.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox46
        '
        Me.GroupBox46.Controls.Add(Me.Radio性能床倍率2)
        Me.GroupBox46.Controls.Add(Me.Radio性能床倍率1)
        Me.GroupBox46.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox46.Name = "GroupBox46"
        Me.GroupBox46.Size = New System.Drawing.Size(210, 42)
        Me.GroupBox46.Text = "GroupBox46"
        '
        'Radio性能床倍率2
        '
        Me.Radio性能床倍率2.AutoSize = False
        Me.Radio性能床倍率2.Location = New System.Drawing.Point(6, 16)
        Me.Radio性能床倍率2.Name = "Radio性能床倍率2"
        Me.Radio性能床倍率2.Size = New System.Drawing.Size(96, 18)
        Me.Radio性能床倍率2.Text = "性能床倍率2"
        Me.Radio性能床倍率2.UseVisualStyleBackColor = True
        '
        'Radio性能床倍率1
        '
        Me.Radio性能床倍率1.AutoSize = False
        Me.Radio性能床倍率1.Location = New System.Drawing.Point(108, 16)
        Me.Radio性能床倍率1.Name = "Radio性能床倍率1"
        Me.Radio性能床倍率1.Size = New System.Drawing.Size(96, 18)
        Me.Radio性能床倍率1.Text = "性能床倍率1"
        Me.Radio性能床倍率1.UseVisualStyleBackColor = True
        '
        'GroupBox45
        '
        Me.GroupBox45.Controls.Add(Me.Radio性能風速46)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速44)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速42)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速40)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速38)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速36)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速34)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速32)
        Me.GroupBox45.Controls.Add(Me.Radio性能風速30)
        Me.GroupBox45.Location = New System.Drawing.Point(6, 50)
        Me.GroupBox45.Name = "GroupBox45"
        Me.GroupBox45.Size = New System.Drawing.Size(486, 64)
        Me.GroupBox45.Text = "GroupBox45"
        '
        'Radio性能風速46
        '
        Me.Radio性能風速46.AutoSize = False
        Me.Radio性能風速46.Location = New System.Drawing.Point(6, 16)
        Me.Radio性能風速46.Name = "Radio性能風速46"
        Me.Radio性能風速46.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速46.Tag = "9"
        Me.Radio性能風速46.Text = "性能風速46"
        Me.Radio性能風速46.UseVisualStyleBackColor = True
        '
        'Radio性能風速44
        '
        Me.Radio性能風速44.AutoSize = False
        Me.Radio性能風速44.Location = New System.Drawing.Point(102, 16)
        Me.Radio性能風速44.Name = "Radio性能風速44"
        Me.Radio性能風速44.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速44.Tag = "8"
        Me.Radio性能風速44.Text = "性能風速44"
        Me.Radio性能風速44.UseVisualStyleBackColor = True
        '
        'Radio性能風速42
        '
        Me.Radio性能風速42.AutoSize = False
        Me.Radio性能風速42.Location = New System.Drawing.Point(198, 16)
        Me.Radio性能風速42.Name = "Radio性能風速42"
        Me.Radio性能風速42.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速42.Tag = "7"
        Me.Radio性能風速42.Text = "性能風速42"
        Me.Radio性能風速42.UseVisualStyleBackColor = True
        '
        'Radio性能風速40
        '
        Me.Radio性能風速40.AutoSize = False
        Me.Radio性能風速40.Location = New System.Drawing.Point(294, 16)
        Me.Radio性能風速40.Name = "Radio性能風速40"
        Me.Radio性能風速40.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速40.Tag = "6"
        Me.Radio性能風速40.Text = "性能風速40"
        Me.Radio性能風速40.UseVisualStyleBackColor = True
        '
        'Radio性能風速38
        '
        Me.Radio性能風速38.AutoSize = False
        Me.Radio性能風速38.Location = New System.Drawing.Point(390, 16)
        Me.Radio性能風速38.Name = "Radio性能風速38"
        Me.Radio性能風速38.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速38.Tag = "5"
        Me.Radio性能風速38.Text = "性能風速38"
        Me.Radio性能風速38.UseVisualStyleBackColor = True
        '
        'Radio性能風速36
        '
        Me.Radio性能風速36.AutoSize = False
        Me.Radio性能風速36.Location = New System.Drawing.Point(6, 38)
        Me.Radio性能風速36.Name = "Radio性能風速36"
        Me.Radio性能風速36.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速36.Tag = "4"
        Me.Radio性能風速36.Text = "性能風速36"
        Me.Radio性能風速36.UseVisualStyleBackColor = True
        '
        'Radio性能風速34
        '
        Me.Radio性能風速34.AutoSize = False
        Me.Radio性能風速34.Location = New System.Drawing.Point(102, 38)
        Me.Radio性能風速34.Name = "Radio性能風速34"
        Me.Radio性能風速34.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速34.Tag = "3"
        Me.Radio性能風速34.Text = "性能風速34"
        Me.Radio性能風速34.UseVisualStyleBackColor = True
        '
        'Radio性能風速32
        '
        Me.Radio性能風速32.AutoSize = False
        Me.Radio性能風速32.Location = New System.Drawing.Point(198, 38)
        Me.Radio性能風速32.Name = "Radio性能風速32"
        Me.Radio性能風速32.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速32.Tag = "2"
        Me.Radio性能風速32.Text = "性能風速32"
        Me.Radio性能風速32.UseVisualStyleBackColor = True
        '
        'Radio性能風速30
        '
        Me.Radio性能風速30.AutoSize = False
        Me.Radio性能風速30.Location = New System.Drawing.Point(294, 38)
        Me.Radio性能風速30.Name = "Radio性能風速30"
        Me.Radio性能風速30.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能風速30.Tag = "1"
        Me.Radio性能風速30.Text = "性能風速30"
        Me.Radio性能風速30.UseVisualStyleBackColor = True
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.Radio性能積雪多雪)
        Me.GroupBox44.Controls.Add(Me.Radio性能積雪一般)
        Me.GroupBox44.Location = New System.Drawing.Point(6, 118)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(222, 42)
        Me.GroupBox44.Text = "GroupBox44"
        '
        'Radio性能積雪多雪
        '
        Me.Radio性能積雪多雪.AutoSize = False
        Me.Radio性能積雪多雪.Location = New System.Drawing.Point(6, 16)
        Me.Radio性能積雪多雪.Name = "Radio性能積雪多雪"
        Me.Radio性能積雪多雪.Size = New System.Drawing.Size(102, 18)
        Me.Radio性能積雪多雪.Tag = "2"
        Me.Radio性能積雪多雪.Text = "性能積雪多雪"
        Me.Radio性能積雪多雪.UseVisualStyleBackColor = True
        '
        'Radio性能積雪一般
        '
        Me.Radio性能積雪一般.AutoSize = False
        Me.Radio性能積雪一般.Location = New System.Drawing.Point(114, 16)
        Me.Radio性能積雪一般.Name = "Radio性能積雪一般"
        Me.Radio性能積雪一般.Size = New System.Drawing.Size(102, 18)
        Me.Radio性能積雪一般.Tag = "1"
        Me.Radio性能積雪一般.Text = "性能積雪一般"
        Me.Radio性能積雪一般.UseVisualStyleBackColor = True
        '
        'GroupBox47
        '
        Me.GroupBox47.Controls.Add(Me.Radio性能積雪20)
        Me.GroupBox47.Controls.Add(Me.Radio性能積雪15)
        Me.GroupBox47.Controls.Add(Me.Radio性能積雪10)
        Me.GroupBox47.Location = New System.Drawing.Point(234, 118)
        Me.GroupBox47.Name = "GroupBox47"
        Me.GroupBox47.Size = New System.Drawing.Size(294, 42)
        Me.GroupBox47.Text = "GroupBox47"
        '
        'Radio性能積雪20
        '
        Me.Radio性能積雪20.AutoSize = False
        Me.Radio性能積雪20.Location = New System.Drawing.Point(6, 16)
        Me.Radio性能積雪20.Name = "Radio性能積雪20"
        Me.Radio性能積雪20.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能積雪20.Tag = "3"
        Me.Radio性能積雪20.Text = "性能積雪20"
        Me.Radio性能積雪20.UseVisualStyleBackColor = True
        '
        'Radio性能積雪15
        '
        Me.Radio性能積雪15.AutoSize = False
        Me.Radio性能積雪15.Location = New System.Drawing.Point(102, 16)
        Me.Radio性能積雪15.Name = "Radio性能積雪15"
        Me.Radio性能積雪15.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能積雪15.Tag = "2"
        Me.Radio性能積雪15.Text = "性能積雪15"
        Me.Radio性能積雪15.UseVisualStyleBackColor = True
        '
        'Radio性能積雪10
        '
        Me.Radio性能積雪10.AutoSize = False
        Me.Radio性能積雪10.Location = New System.Drawing.Point(198, 16)
        Me.Radio性能積雪10.Name = "Radio性能積雪10"
        Me.Radio性能積雪10.Size = New System.Drawing.Size(90, 18)
        Me.Radio性能積雪10.Tag = "1"
        Me.Radio性能積雪10.Text = "性能積雪10"
        Me.Radio性能積雪10.UseVisualStyleBackColor = True
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.Radio性能地域係数07)
        Me.GroupBox43.Controls.Add(Me.Radio性能地域係数08)
        Me.GroupBox43.Controls.Add(Me.Radio性能地域係数09)
        Me.GroupBox43.Controls.Add(Me.Radio性能地域係数10)
        Me.GroupBox43.Controls.Add(Me.Radio性能地域係数12)
        Me.GroupBox43.Location = New System.Drawing.Point(6, 164)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(494, 64)
        Me.GroupBox43.Text = "GroupBox43"
        '
        'Radio性能地域係数07
        '
        Me.Radio性能地域係数07.AutoSize = False
        Me.Radio性能地域係数07.Location = New System.Drawing.Point(6, 16)
        Me.Radio性能地域係数07.Name = "Radio性能地域係数07"
        Me.Radio性能地域係数07.Size = New System.Drawing.Size(116, 18)
        Me.Radio性能地域係数07.Tag = "5"
        Me.Radio性能地域係数07.Text = "性能地域係数07"
        Me.Radio性能地域係数07.UseVisualStyleBackColor = True
        '
        'Radio性能地域係数08
        '
        Me.Radio性能地域係数08.AutoSize = False
        Me.Radio性能地域係数08.Location = New System.Drawing.Point(128, 16)
        Me.Radio性能地域係数08.Name = "Radio性能地域係数08"
        Me.Radio性能地域係数08.Size = New System.Drawing.Size(116, 18)
        Me.Radio性能地域係数08.Tag = "4"
        Me.Radio性能地域係数08.Text = "性能地域係数08"
        Me.Radio性能地域係数08.UseVisualStyleBackColor = True
        '
        'Radio性能地域係数09
        '
        Me.Radio性能地域係数09.AutoSize = False
        Me.Radio性能地域係数09.Location = New System.Drawing.Point(250, 16)
        Me.Radio性能地域係数09.Name = "Radio性能地域係数09"
        Me.Radio性能地域係数09.Size = New System.Drawing.Size(116, 18)
        Me.Radio性能地域係数09.Tag = "3"
        Me.Radio性能地域係数09.Text = "性能地域係数09"
        Me.Radio性能地域係数09.UseVisualStyleBackColor = True
        '
        'Radio性能地域係数10
        '
        Me.Radio性能地域係数10.AutoSize = False
        Me.Radio性能地域係数10.Location = New System.Drawing.Point(372, 16)
        Me.Radio性能地域係数10.Name = "Radio性能地域係数10"
        Me.Radio性能地域係数10.Size = New System.Drawing.Size(116, 18)
        Me.Radio性能地域係数10.Tag = "2"
        Me.Radio性能地域係数10.Text = "性能地域係数10"
        Me.Radio性能地域係数10.UseVisualStyleBackColor = True
        '
        'Radio性能地域係数12
        '
        Me.Radio性能地域係数12.AutoSize = False
        Me.Radio性能地域係数12.Location = New System.Drawing.Point(6, 38)
        Me.Radio性能地域係数12.Name = "Radio性能地域係数12"
        Me.Radio性能地域係数12.Size = New System.Drawing.Size(116, 18)
        Me.Radio性能地域係数12.Tag = "1"
        Me.Radio性能地域係数12.Text = "性能地域係数12"
        Me.Radio性能地域係数12.UseVisualStyleBackColor = True
        '
        'GroupBox48
        '
        Me.GroupBox48.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox48.Name = "GroupBox48"
        Me.GroupBox48.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox48.Text = "GroupBox48"
        '
        'GroupBox49
        '
        Me.GroupBox49.Controls.Add(Me.Text準５倍率)
        Me.GroupBox49.Controls.Add(Me.Text準５材質)
        Me.GroupBox49.Controls.Add(Me.Text準４材質)
        Me.GroupBox49.Controls.Add(Me.Text準３材質)
        Me.GroupBox49.Controls.Add(Me.Label93)
        Me.GroupBox49.Controls.Add(Me.Label94)
        Me.GroupBox49.Controls.Add(Me.Label95)
        Me.GroupBox49.Controls.Add(Me.Label96)
        Me.GroupBox49.Controls.Add(Me.Label97)
        Me.GroupBox49.Controls.Add(Me.Text準４倍率)
        Me.GroupBox49.Controls.Add(Me.Text準３倍率)
        Me.GroupBox49.Controls.Add(Me.TextＤＸＦ柱幅)
        Me.GroupBox49.Location = New System.Drawing.Point(6, 44)
        Me.GroupBox49.Name = "GroupBox49"
        Me.GroupBox49.Size = New System.Drawing.Size(533, 66)
        Me.GroupBox49.Text = "GroupBox49"
        '
        'Text準５倍率
        '
        Me.Text準５倍率.Location = New System.Drawing.Point(6, 16)
        Me.Text準５倍率.Name = "Text準５倍率"
        Me.Text準５倍率.Size = New System.Drawing.Size(80, 19)
        '
        'Text準５材質
        '
        Me.Text準５材質.Location = New System.Drawing.Point(92, 16)
        Me.Text準５材質.Name = "Text準５材質"
        Me.Text準５材質.Size = New System.Drawing.Size(80, 19)
        '
        'Text準４材質
        '
        Me.Text準４材質.Location = New System.Drawing.Point(178, 16)
        Me.Text準４材質.Name = "Text準４材質"
        Me.Text準４材質.Size = New System.Drawing.Size(80, 19)
        '
        'Text準３材質
        '
        Me.Text準３材質.Location = New System.Drawing.Point(264, 16)
        Me.Text準３材質.Name = "Text準３材質"
        Me.Text準３材質.Size = New System.Drawing.Size(80, 19)
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(350, 16)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(55, 14)
        Me.Label93.Text = "Label93"
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(411, 16)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(55, 14)
        Me.Label94.Text = "Label94"
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(472, 16)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(55, 14)
        Me.Label95.Text = "Label95"
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(6, 39)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(55, 14)
        Me.Label96.Text = "Label96"
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(67, 39)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(55, 14)
        Me.Label97.Text = "Label97"
        '
        'Text準４倍率
        '
        Me.Text準４倍率.Location = New System.Drawing.Point(128, 39)
        Me.Text準４倍率.Name = "Text準４倍率"
        Me.Text準４倍率.Size = New System.Drawing.Size(80, 19)
        '
        'Text準３倍率
        '
        Me.Text準３倍率.Location = New System.Drawing.Point(214, 39)
        Me.Text準３倍率.Name = "Text準３倍率"
        Me.Text準３倍率.Size = New System.Drawing.Size(80, 19)
        '
        'TextＤＸＦ柱幅
        '
        Me.TextＤＸＦ柱幅.Location = New System.Drawing.Point(300, 39)
        Me.TextＤＸＦ柱幅.Name = "TextＤＸＦ柱幅"
        Me.TextＤＸＦ柱幅.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox64
        '
        Me.GroupBox64.Controls.Add(Me.Check線幅黄)
        Me.GroupBox64.Controls.Add(Me.Check線幅紫)
        Me.GroupBox64.Controls.Add(Me.Check線幅赤)
        Me.GroupBox64.Controls.Add(Me.Check線幅水)
        Me.GroupBox64.Controls.Add(Me.Check線幅緑)
        Me.GroupBox64.Controls.Add(Me.Check線幅青)
        Me.GroupBox64.Location = New System.Drawing.Point(6, 114)
        Me.GroupBox64.Name = "GroupBox64"
        Me.GroupBox64.Size = New System.Drawing.Size(420, 42)
        Me.GroupBox64.Text = "GroupBox64"
        '
        'Check線幅黄
        '
        Me.Check線幅黄.AutoSize = False
        Me.Check線幅黄.Location = New System.Drawing.Point(6, 16)
        Me.Check線幅黄.Name = "Check線幅黄"
        Me.Check線幅黄.Size = New System.Drawing.Size(63, 18)
        Me.Check線幅黄.Text = "線幅黄"
        Me.Check線幅黄.UseVisualStyleBackColor = True
        '
        'Check線幅紫
        '
        Me.Check線幅紫.AutoSize = False
        Me.Check線幅紫.Location = New System.Drawing.Point(75, 16)
        Me.Check線幅紫.Name = "Check線幅紫"
        Me.Check線幅紫.Size = New System.Drawing.Size(63, 18)
        Me.Check線幅紫.Text = "線幅紫"
        Me.Check線幅紫.UseVisualStyleBackColor = True
        '
        'Check線幅赤
        '
        Me.Check線幅赤.AutoSize = False
        Me.Check線幅赤.Location = New System.Drawing.Point(144, 16)
        Me.Check線幅赤.Name = "Check線幅赤"
        Me.Check線幅赤.Size = New System.Drawing.Size(63, 18)
        Me.Check線幅赤.Text = "線幅赤"
        Me.Check線幅赤.UseVisualStyleBackColor = True
        '
        'Check線幅水
        '
        Me.Check線幅水.AutoSize = False
        Me.Check線幅水.Location = New System.Drawing.Point(213, 16)
        Me.Check線幅水.Name = "Check線幅水"
        Me.Check線幅水.Size = New System.Drawing.Size(63, 18)
        Me.Check線幅水.Text = "線幅水"
        Me.Check線幅水.UseVisualStyleBackColor = True
        '
        'Check線幅緑
        '
        Me.Check線幅緑.AutoSize = False
        Me.Check線幅緑.Location = New System.Drawing.Point(282, 16)
        Me.Check線幅緑.Name = "Check線幅緑"
        Me.Check線幅緑.Size = New System.Drawing.Size(63, 18)
        Me.Check線幅緑.Text = "線幅緑"
        Me.Check線幅緑.UseVisualStyleBackColor = True
        '
        'Check線幅青
        '
        Me.Check線幅青.AutoSize = False
        Me.Check線幅青.Location = New System.Drawing.Point(351, 16)
        Me.Check線幅青.Name = "Check線幅青"
        Me.Check線幅青.Size = New System.Drawing.Size(63, 18)
        Me.Check線幅青.Text = "線幅青"
        Me.Check線幅青.UseVisualStyleBackColor = True
        '
        'GroupBox71
        '
        Me.GroupBox71.Controls.Add(Me.Label118)
        Me.GroupBox71.Controls.Add(Me.TextＤＸＦ文字制限)
        Me.GroupBox71.Location = New System.Drawing.Point(6, 160)
        Me.GroupBox71.Name = "GroupBox71"
        Me.GroupBox71.Size = New System.Drawing.Size(160, 43)
        Me.GroupBox71.Text = "GroupBox71"
        '
        'Label118
        '
        Me.Label118.Location = New System.Drawing.Point(6, 16)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(62, 14)
        Me.Label118.Text = "Label118"
        '
        'TextＤＸＦ文字制限
        '
        Me.TextＤＸＦ文字制限.Location = New System.Drawing.Point(74, 16)
        Me.TextＤＸＦ文字制限.Name = "TextＤＸＦ文字制限"
        Me.TextＤＸＦ文字制限.Size = New System.Drawing.Size(80, 19)
        '
        'GroupBox74
        '
        Me.GroupBox74.Controls.Add(Me.Combo風圧)
        Me.GroupBox74.Location = New System.Drawing.Point(172, 160)
        Me.GroupBox74.Name = "GroupBox74"
        Me.GroupBox74.Size = New System.Drawing.Size(112, 44)
        Me.GroupBox74.Text = "GroupBox74"
        '
        'Combo風圧
        '
        Me.Combo風圧.Location = New System.Drawing.Point(6, 16)
        Me.Combo風圧.Name = "Combo風圧"
        Me.Combo風圧.Size = New System.Drawing.Size(100, 20)
        '
        'GroupBox75
        '
        Me.GroupBox75.Controls.Add(Me.Label２階11)
        Me.GroupBox75.Controls.Add(Me.Label２階10)
        Me.GroupBox75.Controls.Add(Me.Label２階9)
        Me.GroupBox75.Controls.Add(Me.Label２階8)
        Me.GroupBox75.Controls.Add(Me.Label２階7)
        Me.GroupBox75.Controls.Add(Me.Label２階6)
        Me.GroupBox75.Controls.Add(Me.Label２階5)
        Me.GroupBox75.Controls.Add(Me.Label２階4)
        Me.GroupBox75.Controls.Add(Me.Label２階3)
        Me.GroupBox75.Controls.Add(Me.Label２階2)
        Me.GroupBox75.Controls.Add(Me.Label１階11)
        Me.GroupBox75.Controls.Add(Me.Label１階10)
        Me.GroupBox75.Controls.Add(Me.Label１階9)
        Me.GroupBox75.Controls.Add(Me.Label１階8)
        Me.GroupBox75.Controls.Add(Me.Label１階7)
        Me.GroupBox75.Controls.Add(Me.Label１階6)
        Me.GroupBox75.Controls.Add(Me.Label１階5)
        Me.GroupBox75.Controls.Add(Me.Label１階4)
        Me.GroupBox75.Controls.Add(Me.Label１階3)
        Me.GroupBox75.Controls.Add(Me.Label１階2)
        Me.GroupBox75.Controls.Add(Me.Label金物11)
        Me.GroupBox75.Controls.Add(Me.Label金物10)
        Me.GroupBox75.Controls.Add(Me.Label金物9)
        Me.GroupBox75.Controls.Add(Me.Label金物8)
        Me.GroupBox75.Controls.Add(Me.Label金物7)
        Me.GroupBox75.Controls.Add(Me.Label金物6)
        Me.GroupBox75.Controls.Add(Me.Label金物5)
        Me.GroupBox75.Controls.Add(Me.Label金物4)
        Me.GroupBox75.Controls.Add(Me.Label金物3)
        Me.GroupBox75.Controls.Add(Me.Label金物2)
        Me.GroupBox75.Controls.Add(Me.Label符号11)
        Me.GroupBox75.Controls.Add(Me.Label符号10)
        Me.GroupBox75.Controls.Add(Me.Label符号9)
        Me.GroupBox75.Controls.Add(Me.Label符号8)
        Me.GroupBox75.Controls.Add(Me.Label符号7)
        Me.GroupBox75.Controls.Add(Me.Label符号6)
        Me.GroupBox75.Controls.Add(Me.Label符号5)
        Me.GroupBox75.Controls.Add(Me.Label符号4)
        Me.GroupBox75.Controls.Add(Me.Label符号3)
        Me.GroupBox75.Controls.Add(Me.Label符号2)
        Me.GroupBox75.Controls.Add(Me.Label２階1)
        Me.GroupBox75.Controls.Add(Me.Label１階1)
        Me.GroupBox75.Controls.Add(Me.Label金物1)
        Me.GroupBox75.Controls.Add(Me.Label符号1)
        Me.GroupBox75.Controls.Add(Me.Label152)
        Me.GroupBox75.Controls.Add(Me.Label151)
        Me.GroupBox75.Controls.Add(Me.Label150)
        Me.GroupBox75.Controls.Add(Me.Label149)
        Me.GroupBox75.Controls.Add(Me.Label148)
        Me.GroupBox75.Controls.Add(Me.Label147)
        Me.GroupBox75.Controls.Add(Me.Label146)
        Me.GroupBox75.Controls.Add(Me.Label145)
        Me.GroupBox75.Controls.Add(Me.Label144)
        Me.GroupBox75.Controls.Add(Me.Label143)
        Me.GroupBox75.Controls.Add(Me.Label142)
        Me.GroupBox75.Controls.Add(Me.Label141)
        Me.GroupBox75.Controls.Add(Me.Label140)
        Me.GroupBox75.Controls.Add(Me.Label139)
        Me.GroupBox75.Controls.Add(Me.Label138)
        Me.GroupBox75.Controls.Add(Me.Label137)
        Me.GroupBox75.Controls.Add(Me.Label136)
        Me.GroupBox75.Controls.Add(Me.Label135)
        Me.GroupBox75.Controls.Add(Me.Label134)
        Me.GroupBox75.Controls.Add(Me.Label133)
        Me.GroupBox75.Controls.Add(Me.Label132)
        Me.GroupBox75.Controls.Add(Me.Label131)
        Me.GroupBox75.Controls.Add(Me.Label130)
        Me.GroupBox75.Controls.Add(Me.Label129)
        Me.GroupBox75.Controls.Add(Me.Label128)
        Me.GroupBox75.Controls.Add(Me.Label127)
        Me.GroupBox75.Controls.Add(Me.Label126)
        Me.GroupBox75.Controls.Add(Me.Label125)
        Me.GroupBox75.Location = New System.Drawing.Point(7, 0)
        Me.GroupBox75.Name = "GroupBox75"
        Me.GroupBox75.Size = New System.Drawing.Size(550, 250)
        Me.GroupBox75.Text = "GroupBox75"
        Me.GroupBox75.Visible = False
        '
        'Label２階11
        '
        Me.Label２階11.Location = New System.Drawing.Point(412, 176)
        Me.Label２階11.Name = "Label２階11"
        Me.Label２階11.Size = New System.Drawing.Size(120, 14)
        Me.Label２階11.Text = "２階11"
        '
        'Label２階10
        '
        Me.Label２階10.Location = New System.Drawing.Point(412, 160)
        Me.Label２階10.Name = "Label２階10"
        Me.Label２階10.Size = New System.Drawing.Size(120, 14)
        Me.Label２階10.Text = "２階10"
        '
        'Label２階9
        '
        Me.Label２階9.Location = New System.Drawing.Point(412, 144)
        Me.Label２階9.Name = "Label２階9"
        Me.Label２階9.Size = New System.Drawing.Size(120, 14)
        Me.Label２階9.Text = "２階9"
        '
        'Label２階8
        '
        Me.Label２階8.Location = New System.Drawing.Point(412, 128)
        Me.Label２階8.Name = "Label２階8"
        Me.Label２階8.Size = New System.Drawing.Size(120, 14)
        Me.Label２階8.Text = "２階8"
        '
        'Label２階7
        '
        Me.Label２階7.Location = New System.Drawing.Point(412, 112)
        Me.Label２階7.Name = "Label２階7"
        Me.Label２階7.Size = New System.Drawing.Size(120, 14)
        Me.Label２階7.Text = "２階7"
        '
        'Label２階6
        '
        Me.Label２階6.Location = New System.Drawing.Point(412, 96)
        Me.Label２階6.Name = "Label２階6"
        Me.Label２階6.Size = New System.Drawing.Size(120, 14)
        Me.Label２階6.Text = "２階6"
        '
        'Label２階5
        '
        Me.Label２階5.Location = New System.Drawing.Point(412, 80)
        Me.Label２階5.Name = "Label２階5"
        Me.Label２階5.Size = New System.Drawing.Size(120, 14)
        Me.Label２階5.Text = "２階5"
        '
        'Label２階4
        '
        Me.Label２階4.Location = New System.Drawing.Point(412, 64)
        Me.Label２階4.Name = "Label２階4"
        Me.Label２階4.Size = New System.Drawing.Size(120, 14)
        Me.Label２階4.Text = "２階4"
        '
        'Label２階3
        '
        Me.Label２階3.Location = New System.Drawing.Point(412, 48)
        Me.Label２階3.Name = "Label２階3"
        Me.Label２階3.Size = New System.Drawing.Size(120, 14)
        Me.Label２階3.Text = "２階3"
        '
        'Label２階2
        '
        Me.Label２階2.Location = New System.Drawing.Point(412, 32)
        Me.Label２階2.Name = "Label２階2"
        Me.Label２階2.Size = New System.Drawing.Size(120, 14)
        Me.Label２階2.Text = "２階2"
        '
        'Label１階11
        '
        Me.Label１階11.Location = New System.Drawing.Point(288, 176)
        Me.Label１階11.Name = "Label１階11"
        Me.Label１階11.Size = New System.Drawing.Size(120, 14)
        Me.Label１階11.Text = "１階11"
        '
        'Label１階10
        '
        Me.Label１階10.Location = New System.Drawing.Point(288, 160)
        Me.Label１階10.Name = "Label１階10"
        Me.Label１階10.Size = New System.Drawing.Size(120, 14)
        Me.Label１階10.Text = "１階10"
        '
        'Label１階9
        '
        Me.Label１階9.Location = New System.Drawing.Point(288, 144)
        Me.Label１階9.Name = "Label１階9"
        Me.Label１階9.Size = New System.Drawing.Size(120, 14)
        Me.Label１階9.Text = "１階9"
        '
        'Label１階8
        '
        Me.Label１階8.Location = New System.Drawing.Point(288, 128)
        Me.Label１階8.Name = "Label１階8"
        Me.Label１階8.Size = New System.Drawing.Size(120, 14)
        Me.Label１階8.Text = "１階8"
        '
        'Label１階7
        '
        Me.Label１階7.Location = New System.Drawing.Point(288, 112)
        Me.Label１階7.Name = "Label１階7"
        Me.Label１階7.Size = New System.Drawing.Size(120, 14)
        Me.Label１階7.Text = "１階7"
        '
        'Label１階6
        '
        Me.Label１階6.Location = New System.Drawing.Point(288, 96)
        Me.Label１階6.Name = "Label１階6"
        Me.Label１階6.Size = New System.Drawing.Size(120, 14)
        Me.Label１階6.Text = "１階6"
        '
        'Label１階5
        '
        Me.Label１階5.Location = New System.Drawing.Point(288, 80)
        Me.Label１階5.Name = "Label１階5"
        Me.Label１階5.Size = New System.Drawing.Size(120, 14)
        Me.Label１階5.Text = "１階5"
        '
        'Label１階4
        '
        Me.Label１階4.Location = New System.Drawing.Point(288, 64)
        Me.Label１階4.Name = "Label１階4"
        Me.Label１階4.Size = New System.Drawing.Size(120, 14)
        Me.Label１階4.Text = "１階4"
        '
        'Label１階3
        '
        Me.Label１階3.Location = New System.Drawing.Point(288, 48)
        Me.Label１階3.Name = "Label１階3"
        Me.Label１階3.Size = New System.Drawing.Size(120, 14)
        Me.Label１階3.Text = "１階3"
        '
        'Label１階2
        '
        Me.Label１階2.Location = New System.Drawing.Point(288, 32)
        Me.Label１階2.Name = "Label１階2"
        Me.Label１階2.Size = New System.Drawing.Size(120, 14)
        Me.Label１階2.Text = "１階2"
        '
        'Label金物11
        '
        Me.Label金物11.Location = New System.Drawing.Point(64, 176)
        Me.Label金物11.Name = "Label金物11"
        Me.Label金物11.Size = New System.Drawing.Size(220, 14)
        Me.Label金物11.Text = "金物11"
        '
        'Label金物10
        '
        Me.Label金物10.Location = New System.Drawing.Point(64, 160)
        Me.Label金物10.Name = "Label金物10"
        Me.Label金物10.Size = New System.Drawing.Size(220, 14)
        Me.Label金物10.Text = "金物10"
        '
        'Label金物9
        '
        Me.Label金物9.Location = New System.Drawing.Point(64, 144)
        Me.Label金物9.Name = "Label金物9"
        Me.Label金物9.Size = New System.Drawing.Size(220, 14)
        Me.Label金物9.Text = "金物9"
        '
        'Label金物8
        '
        Me.Label金物8.Location = New System.Drawing.Point(64, 128)
        Me.Label金物8.Name = "Label金物8"
        Me.Label金物8.Size = New System.Drawing.Size(220, 14)
        Me.Label金物8.Text = "金物8"
        '
        'Label金物7
        '
        Me.Label金物7.Location = New System.Drawing.Point(64, 112)
        Me.Label金物7.Name = "Label金物7"
        Me.Label金物7.Size = New System.Drawing.Size(220, 14)
        Me.Label金物7.Text = "金物7"
        '
        'Label金物6
        '
        Me.Label金物6.Location = New System.Drawing.Point(64, 96)
        Me.Label金物6.Name = "Label金物6"
        Me.Label金物6.Size = New System.Drawing.Size(220, 14)
        Me.Label金物6.Text = "金物6"
        '
        'Label金物5
        '
        Me.Label金物5.Location = New System.Drawing.Point(64, 80)
        Me.Label金物5.Name = "Label金物5"
        Me.Label金物5.Size = New System.Drawing.Size(220, 14)
        Me.Label金物5.Text = "金物5"
        '
        'Label金物4
        '
        Me.Label金物4.Location = New System.Drawing.Point(64, 64)
        Me.Label金物4.Name = "Label金物4"
        Me.Label金物4.Size = New System.Drawing.Size(220, 14)
        Me.Label金物4.Text = "金物4"
        '
        'Label金物3
        '
        Me.Label金物3.Location = New System.Drawing.Point(64, 48)
        Me.Label金物3.Name = "Label金物3"
        Me.Label金物3.Size = New System.Drawing.Size(220, 14)
        Me.Label金物3.Text = "金物3"
        '
        'Label金物2
        '
        Me.Label金物2.Location = New System.Drawing.Point(64, 32)
        Me.Label金物2.Name = "Label金物2"
        Me.Label金物2.Size = New System.Drawing.Size(220, 14)
        Me.Label金物2.Text = "金物2"
        '
        'Label符号11
        '
        Me.Label符号11.Location = New System.Drawing.Point(10, 176)
        Me.Label符号11.Name = "Label符号11"
        Me.Label符号11.Size = New System.Drawing.Size(50, 14)
        Me.Label符号11.Text = "符号11"
        '
        'Label符号10
        '
        Me.Label符号10.Location = New System.Drawing.Point(10, 160)
        Me.Label符号10.Name = "Label符号10"
        Me.Label符号10.Size = New System.Drawing.Size(50, 14)
        Me.Label符号10.Text = "符号10"
        '
        'Label符号9
        '
        Me.Label符号9.Location = New System.Drawing.Point(10, 144)
        Me.Label符号9.Name = "Label符号9"
        Me.Label符号9.Size = New System.Drawing.Size(50, 14)
        Me.Label符号9.Text = "符号9"
        '
        'Label符号8
        '
        Me.Label符号8.Location = New System.Drawing.Point(10, 128)
        Me.Label符号8.Name = "Label符号8"
        Me.Label符号8.Size = New System.Drawing.Size(50, 14)
        Me.Label符号8.Text = "符号8"
        '
        'Label符号7
        '
        Me.Label符号7.Location = New System.Drawing.Point(10, 112)
        Me.Label符号7.Name = "Label符号7"
        Me.Label符号7.Size = New System.Drawing.Size(50, 14)
        Me.Label符号7.Text = "符号7"
        '
        'Label符号6
        '
        Me.Label符号6.Location = New System.Drawing.Point(10, 96)
        Me.Label符号6.Name = "Label符号6"
        Me.Label符号6.Size = New System.Drawing.Size(50, 14)
        Me.Label符号6.Text = "符号6"
        '
        'Label符号5
        '
        Me.Label符号5.Location = New System.Drawing.Point(10, 80)
        Me.Label符号5.Name = "Label符号5"
        Me.Label符号5.Size = New System.Drawing.Size(50, 14)
        Me.Label符号5.Text = "符号5"
        '
        'Label符号4
        '
        Me.Label符号4.Location = New System.Drawing.Point(10, 64)
        Me.Label符号4.Name = "Label符号4"
        Me.Label符号4.Size = New System.Drawing.Size(50, 14)
        Me.Label符号4.Text = "符号4"
        '
        'Label符号3
        '
        Me.Label符号3.Location = New System.Drawing.Point(10, 48)
        Me.Label符号3.Name = "Label符号3"
        Me.Label符号3.Size = New System.Drawing.Size(50, 14)
        Me.Label符号3.Text = "符号3"
        '
        'Label符号2
        '
        Me.Label符号2.Location = New System.Drawing.Point(10, 32)
        Me.Label符号2.Name = "Label符号2"
        Me.Label符号2.Size = New System.Drawing.Size(50, 14)
        Me.Label符号2.Text = "符号2"
        '
        'Label２階1
        '
        Me.Label２階1.Location = New System.Drawing.Point(412, 16)
        Me.Label２階1.Name = "Label２階1"
        Me.Label２階1.Size = New System.Drawing.Size(120, 14)
        Me.Label２階1.Text = "２階1"
        '
        'Label１階1
        '
        Me.Label１階1.Location = New System.Drawing.Point(288, 16)
        Me.Label１階1.Name = "Label１階1"
        Me.Label１階1.Size = New System.Drawing.Size(120, 14)
        Me.Label１階1.Text = "１階1"
        '
        'Label金物1
        '
        Me.Label金物1.Location = New System.Drawing.Point(64, 16)
        Me.Label金物1.Name = "Label金物1"
        Me.Label金物1.Size = New System.Drawing.Size(220, 14)
        Me.Label金物1.Text = "金物1"
        '
        'Label符号1
        '
        Me.Label符号1.Location = New System.Drawing.Point(10, 16)
        Me.Label符号1.Name = "Label符号1"
        Me.Label符号1.Size = New System.Drawing.Size(50, 14)
        Me.Label符号1.Text = "符号1"
        '
        'Label152
        '
        Me.Label152.Location = New System.Drawing.Point(10, 196)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(44, 14)
        Me.Label152.Text = "Label152"
        '
        'Label151
        '
        Me.Label151.Location = New System.Drawing.Point(58, 196)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(44, 14)
        Me.Label151.Text = "Label151"
        '
        'Label150
        '
        Me.Label150.Location = New System.Drawing.Point(106, 196)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(44, 14)
        Me.Label150.Text = "Label150"
        '
        'Label149
        '
        Me.Label149.Location = New System.Drawing.Point(154, 196)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(44, 14)
        Me.Label149.Text = "Label149"
        '
        'Label148
        '
        Me.Label148.Location = New System.Drawing.Point(202, 196)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(44, 14)
        Me.Label148.Text = "Label148"
        '
        'Label147
        '
        Me.Label147.Location = New System.Drawing.Point(250, 196)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(44, 14)
        Me.Label147.Text = "Label147"
        '
        'Label146
        '
        Me.Label146.Location = New System.Drawing.Point(298, 196)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(44, 14)
        Me.Label146.Text = "Label146"
        '
        'Label145
        '
        Me.Label145.Location = New System.Drawing.Point(346, 196)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(44, 14)
        Me.Label145.Text = "Label145"
        '
        'Label144
        '
        Me.Label144.Location = New System.Drawing.Point(394, 196)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(44, 14)
        Me.Label144.Text = "Label144"
        '
        'Label143
        '
        Me.Label143.Location = New System.Drawing.Point(442, 196)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(44, 14)
        Me.Label143.Text = "Label143"
        '
        'Label142
        '
        Me.Label142.Location = New System.Drawing.Point(490, 196)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(44, 14)
        Me.Label142.Text = "Label142"
        '
        'Label141
        '
        Me.Label141.Location = New System.Drawing.Point(10, 212)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(44, 14)
        Me.Label141.Text = "Label141"
        '
        'Label140
        '
        Me.Label140.Location = New System.Drawing.Point(58, 212)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(44, 14)
        Me.Label140.Text = "Label140"
        '
        'Label139
        '
        Me.Label139.Location = New System.Drawing.Point(106, 212)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(44, 14)
        Me.Label139.Text = "Label139"
        '
        'Label138
        '
        Me.Label138.Location = New System.Drawing.Point(154, 212)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(44, 14)
        Me.Label138.Text = "Label138"
        '
        'Label137
        '
        Me.Label137.Location = New System.Drawing.Point(202, 212)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(44, 14)
        Me.Label137.Text = "Label137"
        '
        'Label136
        '
        Me.Label136.Location = New System.Drawing.Point(250, 212)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(44, 14)
        Me.Label136.Text = "Label136"
        '
        'Label135
        '
        Me.Label135.Location = New System.Drawing.Point(298, 212)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(44, 14)
        Me.Label135.Text = "Label135"
        '
        'Label134
        '
        Me.Label134.Location = New System.Drawing.Point(346, 212)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(44, 14)
        Me.Label134.Text = "Label134"
        '
        'Label133
        '
        Me.Label133.Location = New System.Drawing.Point(394, 212)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(44, 14)
        Me.Label133.Text = "Label133"
        '
        'Label132
        '
        Me.Label132.Location = New System.Drawing.Point(442, 212)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(44, 14)
        Me.Label132.Text = "Label132"
        '
        'Label131
        '
        Me.Label131.Location = New System.Drawing.Point(490, 212)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(44, 14)
        Me.Label131.Text = "Label131"
        '
        'Label130
        '
        Me.Label130.Location = New System.Drawing.Point(10, 228)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(44, 14)
        Me.Label130.Text = "Label130"
        '
        'Label129
        '
        Me.Label129.Location = New System.Drawing.Point(58, 228)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(44, 14)
        Me.Label129.Text = "Label129"
        '
        'Label128
        '
        Me.Label128.Location = New System.Drawing.Point(106, 228)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(44, 14)
        Me.Label128.Text = "Label128"
        '
        'Label127
        '
        Me.Label127.Location = New System.Drawing.Point(154, 228)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(44, 14)
        Me.Label127.Text = "Label127"
        '
        'Label126
        '
        Me.Label126.Location = New System.Drawing.Point(202, 228)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(44, 14)
        Me.Label126.Text = "Label126"
        '
        'Label125
        '
        Me.Label125.Location = New System.Drawing.Point(250, 228)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(44, 14)
        Me.Label125.Text = "Label125"
        '
        'GroupBox76
        '
        Me.GroupBox76.Controls.Add(Me.Label153)
        Me.GroupBox76.Controls.Add(Me.Radio火打面積3)
        Me.GroupBox76.Controls.Add(Me.Radio火打面積2)
        Me.GroupBox76.Controls.Add(Me.Radio火打面積1)
        Me.GroupBox76.Location = New System.Drawing.Point(6, 208)
        Me.GroupBox76.Name = "GroupBox76"
        Me.GroupBox76.Size = New System.Drawing.Size(341, 42)
        Me.GroupBox76.Text = "GroupBox76"
        '
        'Label153
        '
        Me.Label153.Location = New System.Drawing.Point(6, 16)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(62, 14)
        Me.Label153.Text = "Label153"
        '
        'Radio火打面積3
        '
        Me.Radio火打面積3.AutoSize = False
        Me.Radio火打面積3.Location = New System.Drawing.Point(74, 16)
        Me.Radio火打面積3.Name = "Radio火打面積3"
        Me.Radio火打面積3.Size = New System.Drawing.Size(83, 18)
        Me.Radio火打面積3.Tag = "3"
        Me.Radio火打面積3.Text = "火打面積3"
        Me.Radio火打面積3.UseVisualStyleBackColor = True
        '
        'Radio火打面積2
        '
        Me.Radio火打面積2.AutoSize = False
        Me.Radio火打面積2.Location = New System.Drawing.Point(163, 16)
        Me.Radio火打面積2.Name = "Radio火打面積2"
        Me.Radio火打面積2.Size = New System.Drawing.Size(83, 18)
        Me.Radio火打面積2.Tag = "2"
        Me.Radio火打面積2.Text = "火打面積2"
        Me.Radio火打面積2.UseVisualStyleBackColor = True
        '
        'Radio火打面積1
        '
        Me.Radio火打面積1.AutoSize = False
        Me.Radio火打面積1.Location = New System.Drawing.Point(252, 16)
        Me.Radio火打面積1.Name = "Radio火打面積1"
        Me.Radio火打面積1.Size = New System.Drawing.Size(83, 18)
        Me.Radio火打面積1.Tag = "1"
        Me.Radio火打面積1.Text = "火打面積1"
        Me.Radio火打面積1.UseVisualStyleBackColor = True
        '
        'GroupBox77
        '
        Me.GroupBox77.Controls.Add(Me.Check斜め表示)
        Me.GroupBox77.Controls.Add(Me.Button関連付解除)
        Me.GroupBox77.Controls.Add(Me.CheckＹ方向表示)
        Me.GroupBox77.Location = New System.Drawing.Point(6, 254)
        Me.GroupBox77.Name = "GroupBox77"
        Me.GroupBox77.Size = New System.Drawing.Size(270, 47)
        Me.GroupBox77.Text = "GroupBox77"
        '
        'Check斜め表示
        '
        Me.Check斜め表示.AutoSize = False
        Me.Check斜め表示.Location = New System.Drawing.Point(6, 16)
        Me.Check斜め表示.Name = "Check斜め表示"
        Me.Check斜め表示.Size = New System.Drawing.Size(76, 18)
        Me.Check斜め表示.Text = "斜め表示"
        Me.Check斜め表示.UseVisualStyleBackColor = True
        '
        'Button関連付解除
        '
        Me.Button関連付解除.Location = New System.Drawing.Point(88, 16)
        Me.Button関連付解除.Name = "Button関連付解除"
        Me.Button関連付解除.Size = New System.Drawing.Size(81, 23)
        Me.Button関連付解除.Text = "関連付解除"
        Me.Button関連付解除.UseVisualStyleBackColor = True
        '
        'CheckＹ方向表示
        '
        Me.CheckＹ方向表示.AutoSize = False
        Me.CheckＹ方向表示.Location = New System.Drawing.Point(175, 16)
        Me.CheckＹ方向表示.Name = "CheckＹ方向表示"
        Me.CheckＹ方向表示.Size = New System.Drawing.Size(89, 18)
        Me.CheckＹ方向表示.Text = "Ｙ方向表示"
        Me.CheckＹ方向表示.UseVisualStyleBackColor = True
        '
        'GroupBox78
        '
        Me.GroupBox78.Controls.Add(Me.Check特殊壁偏心率計算)
        Me.GroupBox78.Controls.Add(Me.Check特殊壁充足率計算)
        Me.GroupBox78.Controls.Add(Me.Check特殊壁Ｎ値計算)
        Me.GroupBox78.Location = New System.Drawing.Point(6, 305)
        Me.GroupBox78.Name = "GroupBox78"
        Me.GroupBox78.Size = New System.Drawing.Size(395, 42)
        Me.GroupBox78.Text = "GroupBox78"
        '
        'Check特殊壁偏心率計算
        '
        Me.Check特殊壁偏心率計算.AutoSize = False
        Me.Check特殊壁偏心率計算.Location = New System.Drawing.Point(6, 16)
        Me.Check特殊壁偏心率計算.Name = "Check特殊壁偏心率計算"
        Me.Check特殊壁偏心率計算.Size = New System.Drawing.Size(128, 18)
        Me.Check特殊壁偏心率計算.Text = "特殊壁偏心率計算"
        Me.Check特殊壁偏心率計算.UseVisualStyleBackColor = True
        '
        'Check特殊壁充足率計算
        '
        Me.Check特殊壁充足率計算.AutoSize = False
        Me.Check特殊壁充足率計算.Location = New System.Drawing.Point(140, 16)
        Me.Check特殊壁充足率計算.Name = "Check特殊壁充足率計算"
        Me.Check特殊壁充足率計算.Size = New System.Drawing.Size(128, 18)
        Me.Check特殊壁充足率計算.Text = "特殊壁充足率計算"
        Me.Check特殊壁充足率計算.UseVisualStyleBackColor = True
        '
        'Check特殊壁Ｎ値計算
        '
        Me.Check特殊壁Ｎ値計算.AutoSize = False
        Me.Check特殊壁Ｎ値計算.Location = New System.Drawing.Point(274, 16)
        Me.Check特殊壁Ｎ値計算.Name = "Check特殊壁Ｎ値計算"
        Me.Check特殊壁Ｎ値計算.Size = New System.Drawing.Size(115, 18)
        Me.Check特殊壁Ｎ値計算.Text = "特殊壁Ｎ値計算"
        Me.Check特殊壁Ｎ値計算.UseVisualStyleBackColor = True
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.Label23)
        Me.GroupBox34.Controls.Add(Me.Check保存方法変更)
        Me.GroupBox34.Controls.Add(Me.Check保存方式変更)
        Me.GroupBox34.Controls.Add(Me.Label24)
        Me.GroupBox34.Location = New System.Drawing.Point(6, 351)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(344, 42)
        Me.GroupBox34.Text = "GroupBox34"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(6, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 14)
        Me.Label23.Text = "Label23"
        '
        'Check保存方法変更
        '
        Me.Check保存方法変更.AutoSize = False
        Me.Check保存方法変更.Location = New System.Drawing.Point(67, 16)
        Me.Check保存方法変更.Name = "Check保存方法変更"
        Me.Check保存方法変更.Size = New System.Drawing.Size(102, 18)
        Me.Check保存方法変更.Text = "保存方法変更"
        Me.Check保存方法変更.UseVisualStyleBackColor = True
        '
        'Check保存方式変更
        '
        Me.Check保存方式変更.AutoSize = False
        Me.Check保存方式変更.Location = New System.Drawing.Point(175, 16)
        Me.Check保存方式変更.Name = "Check保存方式変更"
        Me.Check保存方式変更.Size = New System.Drawing.Size(102, 18)
        Me.Check保存方式変更.Text = "保存方式変更"
        Me.Check保存方式変更.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(283, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 14)
        Me.Label24.Text = "Label24"
        '
        'GroupBox79
        '
        Me.GroupBox79.Location = New System.Drawing.Point(356, 351)
        Me.GroupBox79.Name = "GroupBox79"
        Me.GroupBox79.Size = New System.Drawing.Size(120, 36)
        Me.GroupBox79.Text = "GroupBox79"
        '
        'kankyo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(572, 411)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox75)
        Me.Controls.Add(Me.Button設定)
        Me.Controls.Add(Me.Buttonキャンセル)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "kankyo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "kankyo"
        Me.GroupBox79.ResumeLayout(False)
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox78.ResumeLayout(False)
        Me.GroupBox77.ResumeLayout(False)
        Me.GroupBox76.ResumeLayout(False)
        Me.GroupBox75.ResumeLayout(False)
        Me.GroupBox74.ResumeLayout(False)
        Me.GroupBox71.ResumeLayout(False)
        Me.GroupBox64.ResumeLayout(False)
        Me.GroupBox49.ResumeLayout(False)
        Me.GroupBox48.ResumeLayout(False)
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox47.ResumeLayout(False)
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox45.ResumeLayout(False)
        Me.GroupBox46.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox42.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox38.ResumeLayout(False)
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox40.ResumeLayout(False)
        Me.GroupBox72.ResumeLayout(False)
        Me.GroupBox87.ResumeLayout(False)
        Me.GroupBox86.ResumeLayout(False)
        Me.GroupBox85.ResumeLayout(False)
        Me.GroupBox84.ResumeLayout(False)
        Me.GroupBox83.ResumeLayout(False)
        Me.GroupBox82.ResumeLayout(False)
        Me.GroupBox81.ResumeLayout(False)
        Me.GroupBox80.ResumeLayout(False)
        Me.GroupBox66.ResumeLayout(False)
        Me.GroupBox67.ResumeLayout(False)
        Me.GroupBox68.ResumeLayout(False)
        Me.GroupBox69.ResumeLayout(False)
        Me.GroupBox70.ResumeLayout(False)
        Me.GroupBox65.ResumeLayout(False)
        Me.GroupBox63.ResumeLayout(False)
        Me.GroupBox62.ResumeLayout(False)
        Me.GroupBox61.ResumeLayout(False)
        Me.GroupBox60.ResumeLayout(False)
        Me.GroupBox59.ResumeLayout(False)
        Me.GroupBox58.ResumeLayout(False)
        Me.GroupBox57.ResumeLayout(False)
        Me.GroupBox56.ResumeLayout(False)
        Me.GroupBox55.ResumeLayout(False)
        Me.GroupBox54.ResumeLayout(False)
        Me.GroupBox53.ResumeLayout(False)
        Me.GroupBox52.ResumeLayout(False)
        Me.GroupBox51.ResumeLayout(False)
        Me.GroupBox50.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
