Partial Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Group壁倍率 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.RadioButton特殊T = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊S = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊R = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊Q = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊P = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊O = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊N = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊M = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊L = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊K = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊J = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊I = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊H = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊G = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊F = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊E = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊D = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊C = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊B = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊A = New System.Windows.Forms.RadioButton()
        Me.RadioButton特殊壁 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁50 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁45 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁40 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁35 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁30 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁25 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton壁05 = New System.Windows.Forms.RadioButton()
        Me.Group基準点 = New System.Windows.Forms.GroupBox()
        Me.Group大きさ = New System.Windows.Forms.GroupBox()
        Me.Group基準座標 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Radio基準ＲＤ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＣＤ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＬＤ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＲＭ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＣＭ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＬＭ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＲＵ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＣＵ = New System.Windows.Forms.RadioButton()
        Me.Radio基準ＬＵ = New System.Windows.Forms.RadioButton()
        Me.RadioButtonＸ方向 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonＹ方向 = New System.Windows.Forms.RadioButton()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Text斜め軸増減 = New System.Windows.Forms.TextBox()
        Me.TextＹ方向増減 = New System.Windows.Forms.TextBox()
        Me.TextＸ方向増減 = New System.Windows.Forms.TextBox()
        Me.Text斜め軸長 = New System.Windows.Forms.TextBox()
        Me.TextＹ方向長 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextＹ座標オフセット = New System.Windows.Forms.TextBox()
        Me.TextＹ座標基準 = New System.Windows.Forms.TextBox()
        Me.TextＸ座標オフセット = New System.Windows.Forms.TextBox()
        Me.TextＸ座標基準 = New System.Windows.Forms.TextBox()
        Me.Group部屋種類 = New System.Windows.Forms.GroupBox()
        Me.Group物置高 = New System.Windows.Forms.GroupBox()
        Me.Group部屋名 = New System.Windows.Forms.GroupBox()
        Me.Group筋かい方向 = New System.Windows.Forms.GroupBox()
        Me.Group筋かい = New System.Windows.Forms.GroupBox()
        Me.Group帖数 = New System.Windows.Forms.GroupBox()
        Me.Group通芯名 = New System.Windows.Forms.GroupBox()
        Me.Group回転 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Group床属性 = New System.Windows.Forms.GroupBox()
        Me.Group接合金物 = New System.Windows.Forms.GroupBox()
        Me.Group壁種類 = New System.Windows.Forms.GroupBox()
        Me.Group性能壁倍率 = New System.Windows.Forms.GroupBox()
        Me.Group用途 = New System.Windows.Forms.GroupBox()
        Me.Group水平構面 = New System.Windows.Forms.GroupBox()
        Me.Group火打梁 = New System.Windows.Forms.GroupBox()
        Me.Group床区画 = New System.Windows.Forms.GroupBox()
        Me.Group床倍率合成 = New System.Windows.Forms.GroupBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label物置最大高 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Text物置高 = New System.Windows.Forms.TextBox()
        Me.ButtonRadio部屋名Bal = New System.Windows.Forms.Button()
        Me.Button部屋名削除 = New System.Windows.Forms.Button()
        Me.Button部屋名追加 = New System.Windows.Forms.Button()
        Me.Check部屋名非表示 = New System.Windows.Forms.CheckBox()
        Me.Combo部屋名 = New System.Windows.Forms.ComboBox()
        Me.Radio筋かい変更有 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい変更無 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい902 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい452 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい302 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい90 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい45 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい30 = New System.Windows.Forms.RadioButton()
        Me.Radio筋かい無 = New System.Windows.Forms.RadioButton()
        Me.Radio帖数125 = New System.Windows.Forms.RadioButton()
        Me.Radio帖数10h = New System.Windows.Forms.RadioButton()
        Me.Radio帖数10v = New System.Windows.Forms.RadioButton()
        Me.Radio帖数8 = New System.Windows.Forms.RadioButton()
        Me.Radio帖数6h = New System.Windows.Forms.RadioButton()
        Me.Radio帖数6v = New System.Windows.Forms.RadioButton()
        Me.Radio帖数45 = New System.Windows.Forms.RadioButton()
        Me.Radio帖数3h = New System.Windows.Forms.RadioButton()
        Me.Radio帖数3v = New System.Windows.Forms.RadioButton()
        Me.Radio帖数2 = New System.Windows.Forms.RadioButton()
        Me.Radio帖数1h = New System.Windows.Forms.RadioButton()
        Me.Radio帖数1v = New System.Windows.Forms.RadioButton()
        Me.Radio帖数05 = New System.Windows.Forms.RadioButton()
        Me.Radio帖数直 = New System.Windows.Forms.RadioButton()
        Me.Radio面積重心考慮無 = New System.Windows.Forms.RadioButton()
        Me.Radio面積考慮有重心考慮無 = New System.Windows.Forms.RadioButton()
        Me.Radio面積重心考慮有 = New System.Windows.Forms.RadioButton()
        Me.Group面材種類 = New System.Windows.Forms.GroupBox()
        Me.Label面材 = New System.Windows.Forms.Label()
        Me.RadioButton準壁6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton準壁5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton準壁4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton準壁3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton準壁2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton準壁1 = New System.Windows.Forms.RadioButton()
        Me.Label通り芯元 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Text任意軸名 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Text回転角度 = New System.Windows.Forms.TextBox()
        Me.Radio性能壁小窓 = New System.Windows.Forms.RadioButton()
        Me.Radio性能壁腰中 = New System.Windows.Forms.RadioButton()
        Me.Radio性能壁腰大 = New System.Windows.Forms.RadioButton()
        Me.Radio性能壁掃出 = New System.Windows.Forms.RadioButton()
        Me.Radio性能壁準耐 = New System.Windows.Forms.RadioButton()
        Me.Label性能壁倍率 = New System.Windows.Forms.Label()
        Me.Radio用途その他 = New System.Windows.Forms.RadioButton()
        Me.Radio用途バルコニー = New System.Windows.Forms.RadioButton()
        Me.Radio接金56 = New System.Windows.Forms.RadioButton()
        Me.Radio接金065 = New System.Windows.Forms.RadioButton()
        Me.Radio接金47 = New System.Windows.Forms.RadioButton()
        Me.Radio接金10 = New System.Windows.Forms.RadioButton()
        Me.Radio接金37 = New System.Windows.Forms.RadioButton()
        Me.Radio接金14 = New System.Windows.Forms.RadioButton()
        Me.Radio接金28 = New System.Windows.Forms.RadioButton()
        Me.Radio接金16 = New System.Windows.Forms.RadioButton()
        Me.Radio接金18 = New System.Windows.Forms.RadioButton()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label金符56超 = New System.Windows.Forms.Label()
        Me.Label金符56 = New System.Windows.Forms.Label()
        Me.Label金符47 = New System.Windows.Forms.Label()
        Me.Label金符37 = New System.Windows.Forms.Label()
        Me.Label金符28 = New System.Windows.Forms.Label()
        Me.Label金符18 = New System.Windows.Forms.Label()
        Me.Label金符16 = New System.Windows.Forms.Label()
        Me.Label金符14 = New System.Windows.Forms.Label()
        Me.Label金符10 = New System.Windows.Forms.Label()
        Me.Label金符065 = New System.Windows.Forms.Label()
        Me.Label金符00 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Radio火打木３ = New System.Windows.Forms.RadioButton()
        Me.Radio火打木２ = New System.Windows.Forms.RadioButton()
        Me.Radio火打木１ = New System.Windows.Forms.RadioButton()
        Me.Radio火打金３ = New System.Windows.Forms.RadioButton()
        Me.Radio火打金２ = New System.Windows.Forms.RadioButton()
        Me.Radio火打金１ = New System.Windows.Forms.RadioButton()
        Me.Radio面材０ = New System.Windows.Forms.RadioButton()
        Me.Radio面材２０ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１９ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１８ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１７ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１６ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１５ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１４ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１３ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１２ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１１ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１０ = New System.Windows.Forms.RadioButton()
        Me.Radio面材９ = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Radio面材７ = New System.Windows.Forms.RadioButton()
        Me.Radio面材６ = New System.Windows.Forms.RadioButton()
        Me.Radio面材５ = New System.Windows.Forms.RadioButton()
        Me.Radio面材４ = New System.Windows.Forms.RadioButton()
        Me.Radio面材３ = New System.Windows.Forms.RadioButton()
        Me.Radio面材２ = New System.Windows.Forms.RadioButton()
        Me.Radio面材８ = New System.Windows.Forms.RadioButton()
        Me.Radio面材１ = New System.Windows.Forms.RadioButton()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Text火打Ｙオフセット = New System.Windows.Forms.TextBox()
        Me.Text火打Ｘオフセット = New System.Windows.Forms.TextBox()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.Checkゾーン２ = New System.Windows.Forms.CheckBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Textゾーン２補正距離 = New System.Windows.Forms.TextBox()
        Me.Textゾーン２補正床倍 = New System.Windows.Forms.TextBox()
        Me.Textゾーン２補正種類 = New System.Windows.Forms.TextBox()
        Me.Label最短距離 = New System.Windows.Forms.Label()
        Me.Label区画線間距離 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Text最短距離２ = New System.Windows.Forms.TextBox()
        Me.Text最短距離１ = New System.Windows.Forms.TextBox()
        Me.Text区画面積 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Textゾーン１補正距離 = New System.Windows.Forms.TextBox()
        Me.Textゾーン１補正床倍 = New System.Windows.Forms.TextBox()
        Me.Textゾーン１補正種類 = New System.Windows.Forms.TextBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Text合成ゾーン２４距離 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン２４床倍 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン２４種類 = New System.Windows.Forms.TextBox()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Text合成ゾーン１３距離 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン１３床倍 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン１３種類 = New System.Windows.Forms.TextBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Text合成ゾーン４床量 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン４距離 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン４床倍 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン４種類 = New System.Windows.Forms.TextBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Text合成ゾーン３床量 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン３距離 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン３床倍 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン３種類 = New System.Windows.Forms.TextBox()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Text合成ゾーン２床量 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン２距離 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン２床倍 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン２種類 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Text合成ゾーン１床量 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン１距離 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン１床倍 = New System.Windows.Forms.TextBox()
        Me.Text合成ゾーン１種類 = New System.Windows.Forms.TextBox()
        Me.Button設定 = New System.Windows.Forms.Button()
        Me.Button終了 = New System.Windows.Forms.Button()
        Me.Button呼出 = New System.Windows.Forms.Button()
        Me.Button合成 = New System.Windows.Forms.Button()
        Me.Button転写 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Text区画名称 = New System.Windows.Forms.TextBox()
        Me.Radio面材４５ = New System.Windows.Forms.RadioButton()
        Me.Radio面材４４ = New System.Windows.Forms.RadioButton()
        Me.Radio面材４３ = New System.Windows.Forms.RadioButton()
        Me.Radio面材４２ = New System.Windows.Forms.RadioButton()
        Me.Radio面材４１ = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Group胴差し柱接合 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label出隅１ = New System.Windows.Forms.Label()
        Me.Label出隅２ = New System.Windows.Forms.Label()
        Me.RadioT3 = New System.Windows.Forms.RadioButton()
        Me.RadioT2 = New System.Windows.Forms.RadioButton()
        Me.RadioT1 = New System.Windows.Forms.RadioButton()
        Me.Radioなし = New System.Windows.Forms.RadioButton()
        Me.Group布基礎仕様 = New System.Windows.Forms.GroupBox()
        Me.Radio布２階建以上 = New System.Windows.Forms.RadioButton()
        Me.Radio布平家部 = New System.Windows.Forms.RadioButton()
        Me.Radio布算定無し = New System.Windows.Forms.RadioButton()
        Me.TextＸ方向長 = New System.Windows.Forms.TextBox()
        Me.Button計算 = New System.Windows.Forms.Button()
        Me.Group壁線方向距離 = New System.Windows.Forms.GroupBox()
        Me.Button床区画線変更 = New System.Windows.Forms.Button()
        Me.Text壁線方向距離変更 = New System.Windows.Forms.TextBox()
        Me.Radio壁線方向基点2 = New System.Windows.Forms.RadioButton()
        Me.Radio壁線方向基点1 = New System.Windows.Forms.RadioButton()
        Me.Button呼出2 = New System.Windows.Forms.Button()
        Me.Button初期 = New System.Windows.Forms.Button()
        Me.Group壁仕様 = New System.Windows.Forms.GroupBox()
        Me.Radio壁仕様8 = New System.Windows.Forms.RadioButton()
        Me.Radio壁仕様7 = New System.Windows.Forms.RadioButton()
        Me.Radio壁仕様6 = New System.Windows.Forms.RadioButton()
        Me.Radio壁仕様5 = New System.Windows.Forms.RadioButton()
        Me.Radio壁仕様4 = New System.Windows.Forms.RadioButton()
        Me.Radio壁仕様3 = New System.Windows.Forms.RadioButton()
        Me.Radio壁仕様2 = New System.Windows.Forms.RadioButton()
        Me.Radio壁仕様1 = New System.Windows.Forms.RadioButton()
        Me.Check仕様読込 = New System.Windows.Forms.CheckBox()
        Me.ListBox8 = New System.Windows.Forms.ListBox()
        Me.Group火打床倍率 = New System.Windows.Forms.GroupBox()
        Me.Label床倍率 = New System.Windows.Forms.Label()
        Me.Label負担面積 = New System.Windows.Forms.Label()
        Me.Label本数 = New System.Windows.Forms.Label()
        Me.Label仕様番号 = New System.Windows.Forms.Label()
        Me.Label区画面積 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label情報 = New System.Windows.Forms.Label()
        Me.Button数値計算変更 = New System.Windows.Forms.Button()
        Me.Button床剛性表示 = New System.Windows.Forms.Button()
        Me.Group小屋太陽 = New System.Windows.Forms.GroupBox()
        Me.Radio小屋太陽２ = New System.Windows.Forms.RadioButton()
        Me.Radio小屋太陽１ = New System.Windows.Forms.RadioButton()
        Me.Group柱負担部材種類 = New System.Windows.Forms.GroupBox()
        Me.Radio柱負担小梁 = New System.Windows.Forms.RadioButton()
        Me.Radio柱負担大梁 = New System.Windows.Forms.RadioButton()
        Me.Radio柱負担分割 = New System.Windows.Forms.RadioButton()
        Me.Group階高変更 = New System.Windows.Forms.GroupBox()
        Me.Text階高変更 = New System.Windows.Forms.TextBox()
        Me.Label階高Ｎ値用 = New System.Windows.Forms.Label()
        Me.Label階高壁倍率 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.RadioButton準壁7 = New System.Windows.Forms.RadioButton()
        Me.Button区画面積算定 = New System.Windows.Forms.Button()
        Me.Buttonエリア入替 = New System.Windows.Forms.Button()
        Me.Group壁倍率.SuspendLayout()
        Me.Group基準点.SuspendLayout()
        Me.Group大きさ.SuspendLayout()
        Me.Group基準座標.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Group部屋種類.SuspendLayout()
        Me.Group物置高.SuspendLayout()
        Me.Group部屋名.SuspendLayout()
        Me.Group筋かい方向.SuspendLayout()
        Me.Group筋かい.SuspendLayout()
        Me.Group帖数.SuspendLayout()
        Me.Group通芯名.SuspendLayout()
        Me.Group回転.SuspendLayout()
        Me.Group床属性.SuspendLayout()
        Me.Group接合金物.SuspendLayout()
        Me.Group壁種類.SuspendLayout()
        Me.Group性能壁倍率.SuspendLayout()
        Me.Group用途.SuspendLayout()
        Me.Group水平構面.SuspendLayout()
        Me.Group火打梁.SuspendLayout()
        Me.Group床区画.SuspendLayout()
        Me.Group床倍率合成.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.Group面材種類.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.Group胴差し柱接合.SuspendLayout()
        Me.Group布基礎仕様.SuspendLayout()
        Me.Group壁線方向距離.SuspendLayout()
        Me.Group壁仕様.SuspendLayout()
        Me.Group火打床倍率.SuspendLayout()
        Me.Group小屋太陽.SuspendLayout()
        Me.Group柱負担部材種類.SuspendLayout()
        Me.Group階高変更.SuspendLayout()
        Me.SuspendLayout()
        '
        'Group壁倍率
        '
        Me.Group壁倍率.Controls.Add(Me.Label1)
        Me.Group壁倍率.Controls.Add(Me.TextBox1)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊T)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊S)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊R)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊Q)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊P)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊O)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊N)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊M)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊L)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊K)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊J)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊I)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊H)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊G)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊F)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊E)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊D)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊C)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊B)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊A)
        Me.Group壁倍率.Controls.Add(Me.RadioButton特殊壁)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁50)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁45)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁40)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁35)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁30)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁25)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁20)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁15)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁10)
        Me.Group壁倍率.Controls.Add(Me.RadioButton壁05)
        Me.Group壁倍率.Location = New System.Drawing.Point(6, 6)
        Me.Group壁倍率.Name = "Group壁倍率"
        Me.Group壁倍率.Size = New System.Drawing.Size(342, 288)
        Me.Group壁倍率.TabStop = False
        Me.Group壁倍率.Text = "壁倍率"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 20)
        Me.Label1.Text = "Label1"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(116, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(80, 19)
        Me.TextBox1.TabIndex = 0
        '
        'RadioButton特殊T
        '
        Me.RadioButton特殊T.Location = New System.Drawing.Point(226, 18)
        Me.RadioButton特殊T.Name = "RadioButton特殊T"
        Me.RadioButton特殊T.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊T.TabIndex = 1
        Me.RadioButton特殊T.Tag = 60
        Me.RadioButton特殊T.Text = "特殊T"
        Me.RadioButton特殊T.UseVisualStyleBackColor = True
        '
        'RadioButton特殊S
        '
        Me.RadioButton特殊S.Location = New System.Drawing.Point(6, 42)
        Me.RadioButton特殊S.Name = "RadioButton特殊S"
        Me.RadioButton特殊S.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊S.TabIndex = 2
        Me.RadioButton特殊S.Tag = 59
        Me.RadioButton特殊S.Text = "特殊S"
        Me.RadioButton特殊S.UseVisualStyleBackColor = True
        '
        'RadioButton特殊R
        '
        Me.RadioButton特殊R.Location = New System.Drawing.Point(116, 42)
        Me.RadioButton特殊R.Name = "RadioButton特殊R"
        Me.RadioButton特殊R.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊R.TabIndex = 3
        Me.RadioButton特殊R.Tag = 58
        Me.RadioButton特殊R.Text = "特殊R"
        Me.RadioButton特殊R.UseVisualStyleBackColor = True
        '
        'RadioButton特殊Q
        '
        Me.RadioButton特殊Q.Location = New System.Drawing.Point(226, 42)
        Me.RadioButton特殊Q.Name = "RadioButton特殊Q"
        Me.RadioButton特殊Q.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊Q.TabIndex = 4
        Me.RadioButton特殊Q.Tag = 57
        Me.RadioButton特殊Q.Text = "特殊Q"
        Me.RadioButton特殊Q.UseVisualStyleBackColor = True
        '
        'RadioButton特殊P
        '
        Me.RadioButton特殊P.Location = New System.Drawing.Point(6, 66)
        Me.RadioButton特殊P.Name = "RadioButton特殊P"
        Me.RadioButton特殊P.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊P.TabIndex = 5
        Me.RadioButton特殊P.Tag = 56
        Me.RadioButton特殊P.Text = "特殊P"
        Me.RadioButton特殊P.UseVisualStyleBackColor = True
        '
        'RadioButton特殊O
        '
        Me.RadioButton特殊O.Location = New System.Drawing.Point(116, 66)
        Me.RadioButton特殊O.Name = "RadioButton特殊O"
        Me.RadioButton特殊O.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊O.TabIndex = 6
        Me.RadioButton特殊O.Tag = 55
        Me.RadioButton特殊O.Text = "特殊O"
        Me.RadioButton特殊O.UseVisualStyleBackColor = True
        '
        'RadioButton特殊N
        '
        Me.RadioButton特殊N.Location = New System.Drawing.Point(226, 66)
        Me.RadioButton特殊N.Name = "RadioButton特殊N"
        Me.RadioButton特殊N.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊N.TabIndex = 7
        Me.RadioButton特殊N.Tag = 54
        Me.RadioButton特殊N.Text = "特殊N"
        Me.RadioButton特殊N.UseVisualStyleBackColor = True
        '
        'RadioButton特殊M
        '
        Me.RadioButton特殊M.Location = New System.Drawing.Point(6, 90)
        Me.RadioButton特殊M.Name = "RadioButton特殊M"
        Me.RadioButton特殊M.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊M.TabIndex = 8
        Me.RadioButton特殊M.Tag = 53
        Me.RadioButton特殊M.Text = "特殊M"
        Me.RadioButton特殊M.UseVisualStyleBackColor = True
        '
        'RadioButton特殊L
        '
        Me.RadioButton特殊L.Location = New System.Drawing.Point(116, 90)
        Me.RadioButton特殊L.Name = "RadioButton特殊L"
        Me.RadioButton特殊L.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊L.TabIndex = 9
        Me.RadioButton特殊L.Tag = 52
        Me.RadioButton特殊L.Text = "特殊L"
        Me.RadioButton特殊L.UseVisualStyleBackColor = True
        '
        'RadioButton特殊K
        '
        Me.RadioButton特殊K.Location = New System.Drawing.Point(226, 90)
        Me.RadioButton特殊K.Name = "RadioButton特殊K"
        Me.RadioButton特殊K.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊K.TabIndex = 10
        Me.RadioButton特殊K.Tag = 51
        Me.RadioButton特殊K.Text = "特殊K"
        Me.RadioButton特殊K.UseVisualStyleBackColor = True
        '
        'RadioButton特殊J
        '
        Me.RadioButton特殊J.Location = New System.Drawing.Point(6, 114)
        Me.RadioButton特殊J.Name = "RadioButton特殊J"
        Me.RadioButton特殊J.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊J.TabIndex = 11
        Me.RadioButton特殊J.Tag = 50
        Me.RadioButton特殊J.Text = "特殊J"
        Me.RadioButton特殊J.UseVisualStyleBackColor = True
        '
        'RadioButton特殊I
        '
        Me.RadioButton特殊I.Location = New System.Drawing.Point(116, 114)
        Me.RadioButton特殊I.Name = "RadioButton特殊I"
        Me.RadioButton特殊I.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊I.TabIndex = 12
        Me.RadioButton特殊I.Tag = 49
        Me.RadioButton特殊I.Text = "特殊I"
        Me.RadioButton特殊I.UseVisualStyleBackColor = True
        '
        'RadioButton特殊H
        '
        Me.RadioButton特殊H.Location = New System.Drawing.Point(226, 114)
        Me.RadioButton特殊H.Name = "RadioButton特殊H"
        Me.RadioButton特殊H.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊H.TabIndex = 13
        Me.RadioButton特殊H.Tag = 48
        Me.RadioButton特殊H.Text = "特殊H"
        Me.RadioButton特殊H.UseVisualStyleBackColor = True
        '
        'RadioButton特殊G
        '
        Me.RadioButton特殊G.Location = New System.Drawing.Point(6, 138)
        Me.RadioButton特殊G.Name = "RadioButton特殊G"
        Me.RadioButton特殊G.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊G.TabIndex = 14
        Me.RadioButton特殊G.Tag = 47
        Me.RadioButton特殊G.Text = "特殊G"
        Me.RadioButton特殊G.UseVisualStyleBackColor = True
        '
        'RadioButton特殊F
        '
        Me.RadioButton特殊F.Location = New System.Drawing.Point(116, 138)
        Me.RadioButton特殊F.Name = "RadioButton特殊F"
        Me.RadioButton特殊F.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊F.TabIndex = 15
        Me.RadioButton特殊F.Tag = 46
        Me.RadioButton特殊F.Text = "特殊F"
        Me.RadioButton特殊F.UseVisualStyleBackColor = True
        '
        'RadioButton特殊E
        '
        Me.RadioButton特殊E.Location = New System.Drawing.Point(226, 138)
        Me.RadioButton特殊E.Name = "RadioButton特殊E"
        Me.RadioButton特殊E.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊E.TabIndex = 16
        Me.RadioButton特殊E.Tag = 45
        Me.RadioButton特殊E.Text = "特殊E"
        Me.RadioButton特殊E.UseVisualStyleBackColor = True
        '
        'RadioButton特殊D
        '
        Me.RadioButton特殊D.Location = New System.Drawing.Point(6, 162)
        Me.RadioButton特殊D.Name = "RadioButton特殊D"
        Me.RadioButton特殊D.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊D.TabIndex = 17
        Me.RadioButton特殊D.Tag = 44
        Me.RadioButton特殊D.Text = "特殊D"
        Me.RadioButton特殊D.UseVisualStyleBackColor = True
        '
        'RadioButton特殊C
        '
        Me.RadioButton特殊C.Location = New System.Drawing.Point(116, 162)
        Me.RadioButton特殊C.Name = "RadioButton特殊C"
        Me.RadioButton特殊C.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊C.TabIndex = 18
        Me.RadioButton特殊C.Tag = 43
        Me.RadioButton特殊C.Text = "特殊C"
        Me.RadioButton特殊C.UseVisualStyleBackColor = True
        '
        'RadioButton特殊B
        '
        Me.RadioButton特殊B.Location = New System.Drawing.Point(226, 162)
        Me.RadioButton特殊B.Name = "RadioButton特殊B"
        Me.RadioButton特殊B.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊B.TabIndex = 19
        Me.RadioButton特殊B.Tag = 42
        Me.RadioButton特殊B.Text = "特殊B"
        Me.RadioButton特殊B.UseVisualStyleBackColor = True
        '
        'RadioButton特殊A
        '
        Me.RadioButton特殊A.Location = New System.Drawing.Point(6, 186)
        Me.RadioButton特殊A.Name = "RadioButton特殊A"
        Me.RadioButton特殊A.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊A.TabIndex = 20
        Me.RadioButton特殊A.Tag = 41
        Me.RadioButton特殊A.Text = "特殊A"
        Me.RadioButton特殊A.UseVisualStyleBackColor = True
        '
        'RadioButton特殊壁
        '
        Me.RadioButton特殊壁.Location = New System.Drawing.Point(116, 186)
        Me.RadioButton特殊壁.Name = "RadioButton特殊壁"
        Me.RadioButton特殊壁.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton特殊壁.TabIndex = 21
        Me.RadioButton特殊壁.Tag = 40
        Me.RadioButton特殊壁.Text = "特殊壁"
        Me.RadioButton特殊壁.UseVisualStyleBackColor = True
        '
        'RadioButton壁50
        '
        Me.RadioButton壁50.Location = New System.Drawing.Point(226, 186)
        Me.RadioButton壁50.Name = "RadioButton壁50"
        Me.RadioButton壁50.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁50.TabIndex = 22
        Me.RadioButton壁50.Tag = 39
        Me.RadioButton壁50.Text = "壁50"
        Me.RadioButton壁50.UseVisualStyleBackColor = True
        '
        'RadioButton壁45
        '
        Me.RadioButton壁45.Location = New System.Drawing.Point(6, 210)
        Me.RadioButton壁45.Name = "RadioButton壁45"
        Me.RadioButton壁45.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁45.TabIndex = 23
        Me.RadioButton壁45.Tag = 38
        Me.RadioButton壁45.Text = "壁45"
        Me.RadioButton壁45.UseVisualStyleBackColor = True
        '
        'RadioButton壁40
        '
        Me.RadioButton壁40.Location = New System.Drawing.Point(116, 210)
        Me.RadioButton壁40.Name = "RadioButton壁40"
        Me.RadioButton壁40.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁40.TabIndex = 24
        Me.RadioButton壁40.Tag = 37
        Me.RadioButton壁40.Text = "壁40"
        Me.RadioButton壁40.UseVisualStyleBackColor = True
        '
        'RadioButton壁35
        '
        Me.RadioButton壁35.Location = New System.Drawing.Point(226, 210)
        Me.RadioButton壁35.Name = "RadioButton壁35"
        Me.RadioButton壁35.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁35.TabIndex = 25
        Me.RadioButton壁35.Tag = 36
        Me.RadioButton壁35.Text = "壁35"
        Me.RadioButton壁35.UseVisualStyleBackColor = True
        '
        'RadioButton壁30
        '
        Me.RadioButton壁30.Location = New System.Drawing.Point(6, 234)
        Me.RadioButton壁30.Name = "RadioButton壁30"
        Me.RadioButton壁30.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁30.TabIndex = 26
        Me.RadioButton壁30.Tag = 35
        Me.RadioButton壁30.Text = "壁30"
        Me.RadioButton壁30.UseVisualStyleBackColor = True
        '
        'RadioButton壁25
        '
        Me.RadioButton壁25.Location = New System.Drawing.Point(116, 234)
        Me.RadioButton壁25.Name = "RadioButton壁25"
        Me.RadioButton壁25.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁25.TabIndex = 27
        Me.RadioButton壁25.Tag = 34
        Me.RadioButton壁25.Text = "壁25"
        Me.RadioButton壁25.UseVisualStyleBackColor = True
        '
        'RadioButton壁20
        '
        Me.RadioButton壁20.Location = New System.Drawing.Point(226, 234)
        Me.RadioButton壁20.Name = "RadioButton壁20"
        Me.RadioButton壁20.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁20.TabIndex = 28
        Me.RadioButton壁20.Tag = 33
        Me.RadioButton壁20.Text = "壁20"
        Me.RadioButton壁20.UseVisualStyleBackColor = True
        '
        'RadioButton壁15
        '
        Me.RadioButton壁15.Location = New System.Drawing.Point(6, 258)
        Me.RadioButton壁15.Name = "RadioButton壁15"
        Me.RadioButton壁15.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁15.TabIndex = 29
        Me.RadioButton壁15.Tag = 32
        Me.RadioButton壁15.Text = "壁15"
        Me.RadioButton壁15.UseVisualStyleBackColor = True
        '
        'RadioButton壁10
        '
        Me.RadioButton壁10.Location = New System.Drawing.Point(116, 258)
        Me.RadioButton壁10.Name = "RadioButton壁10"
        Me.RadioButton壁10.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁10.TabIndex = 30
        Me.RadioButton壁10.Tag = 31
        Me.RadioButton壁10.Text = "壁10"
        Me.RadioButton壁10.UseVisualStyleBackColor = True
        '
        'RadioButton壁05
        '
        Me.RadioButton壁05.Location = New System.Drawing.Point(226, 258)
        Me.RadioButton壁05.Name = "RadioButton壁05"
        Me.RadioButton壁05.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton壁05.TabIndex = 31
        Me.RadioButton壁05.Tag = 30
        Me.RadioButton壁05.Text = "壁05"
        Me.RadioButton壁05.UseVisualStyleBackColor = True
        '
        'Group基準点
        '
        Me.Group基準点.Controls.Add(Me.Panel1)
        Me.Group基準点.Location = New System.Drawing.Point(354, 6)
        Me.Group基準点.Name = "Group基準点"
        Me.Group基準点.Size = New System.Drawing.Size(357, 109)
        Me.Group基準点.TabStop = False
        Me.Group基準点.Text = "基準点"
        '
        'Group大きさ
        '
        Me.Group大きさ.Controls.Add(Me.RadioButtonＸ方向)
        Me.Group大きさ.Controls.Add(Me.RadioButtonＹ方向)
        Me.Group大きさ.Controls.Add(Me.Button6)
        Me.Group大きさ.Controls.Add(Me.Button3)
        Me.Group大きさ.Controls.Add(Me.Button5)
        Me.Group大きさ.Controls.Add(Me.Button2)
        Me.Group大きさ.Controls.Add(Me.Button4)
        Me.Group大きさ.Controls.Add(Me.Button7)
        Me.Group大きさ.Controls.Add(Me.Label4)
        Me.Group大きさ.Controls.Add(Me.Label3)
        Me.Group大きさ.Controls.Add(Me.Label2)
        Me.Group大きさ.Controls.Add(Me.Button1)
        Me.Group大きさ.Controls.Add(Me.Text斜め軸増減)
        Me.Group大きさ.Controls.Add(Me.TextＹ方向増減)
        Me.Group大きさ.Controls.Add(Me.TextＸ方向増減)
        Me.Group大きさ.Controls.Add(Me.Text斜め軸長)
        Me.Group大きさ.Controls.Add(Me.TextＹ方向長)
        Me.Group大きさ.Controls.Add(Me.TextＸ方向長)
        Me.Group大きさ.Location = New System.Drawing.Point(717, 6)
        Me.Group大きさ.Name = "Group大きさ"
        Me.Group大きさ.Size = New System.Drawing.Size(320, 110)
        Me.Group大きさ.TabStop = False
        Me.Group大きさ.Text = "大きさ"
        '
        'Group基準座標
        '
        Me.Group基準座標.Controls.Add(Me.Label6)
        Me.Group基準座標.Controls.Add(Me.Label5)
        Me.Group基準座標.Controls.Add(Me.TextＹ座標オフセット)
        Me.Group基準座標.Controls.Add(Me.TextＹ座標基準)
        Me.Group基準座標.Controls.Add(Me.TextＸ座標オフセット)
        Me.Group基準座標.Controls.Add(Me.TextＸ座標基準)
        Me.Group基準座標.Location = New System.Drawing.Point(6, 300)
        Me.Group基準座標.Name = "Group基準座標"
        Me.Group基準座標.Size = New System.Drawing.Size(342, 72)
        Me.Group基準座標.TabStop = False
        Me.Group基準座標.Text = "基準座標"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Radio基準ＲＤ)
        Me.Panel1.Controls.Add(Me.Radio基準ＣＤ)
        Me.Panel1.Controls.Add(Me.Radio基準ＬＤ)
        Me.Panel1.Controls.Add(Me.Radio基準ＲＭ)
        Me.Panel1.Controls.Add(Me.Radio基準ＣＭ)
        Me.Panel1.Controls.Add(Me.Radio基準ＬＭ)
        Me.Panel1.Controls.Add(Me.Radio基準ＲＵ)
        Me.Panel1.Controls.Add(Me.Radio基準ＣＵ)
        Me.Panel1.Controls.Add(Me.Radio基準ＬＵ)
        Me.Panel1.Location = New System.Drawing.Point(6, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(339, 81)
        Me.Panel1.TabIndex = 32
        '
        'Radio基準ＲＤ
        '
        Me.Radio基準ＲＤ.Location = New System.Drawing.Point(3, 3)
        Me.Radio基準ＲＤ.Name = "Radio基準ＲＤ"
        Me.Radio基準ＲＤ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＲＤ.TabIndex = 33
        Me.Radio基準ＲＤ.Tag = 6
        Me.Radio基準ＲＤ.Text = "基準ＲＤ"
        Me.Radio基準ＲＤ.UseVisualStyleBackColor = True
        '
        'Radio基準ＣＤ
        '
        Me.Radio基準ＣＤ.Location = New System.Drawing.Point(113, 3)
        Me.Radio基準ＣＤ.Name = "Radio基準ＣＤ"
        Me.Radio基準ＣＤ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＣＤ.TabIndex = 34
        Me.Radio基準ＣＤ.Tag = 2
        Me.Radio基準ＣＤ.Text = "基準ＣＤ"
        Me.Radio基準ＣＤ.UseVisualStyleBackColor = True
        '
        'Radio基準ＬＤ
        '
        Me.Radio基準ＬＤ.Location = New System.Drawing.Point(223, 3)
        Me.Radio基準ＬＤ.Name = "Radio基準ＬＤ"
        Me.Radio基準ＬＤ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＬＤ.TabIndex = 35
        Me.Radio基準ＬＤ.Tag = 7
        Me.Radio基準ＬＤ.Text = "基準ＬＤ"
        Me.Radio基準ＬＤ.UseVisualStyleBackColor = True
        '
        'Radio基準ＲＭ
        '
        Me.Radio基準ＲＭ.Location = New System.Drawing.Point(3, 27)
        Me.Radio基準ＲＭ.Name = "Radio基準ＲＭ"
        Me.Radio基準ＲＭ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＲＭ.TabIndex = 36
        Me.Radio基準ＲＭ.Tag = 4
        Me.Radio基準ＲＭ.Text = "基準ＲＭ"
        Me.Radio基準ＲＭ.UseVisualStyleBackColor = True
        '
        'Radio基準ＣＭ
        '
        Me.Radio基準ＣＭ.Location = New System.Drawing.Point(113, 27)
        Me.Radio基準ＣＭ.Name = "Radio基準ＣＭ"
        Me.Radio基準ＣＭ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＣＭ.TabIndex = 37
        Me.Radio基準ＣＭ.Tag = 0
        Me.Radio基準ＣＭ.Text = "基準ＣＭ"
        Me.Radio基準ＣＭ.UseVisualStyleBackColor = True
        '
        'Radio基準ＬＭ
        '
        Me.Radio基準ＬＭ.Location = New System.Drawing.Point(223, 27)
        Me.Radio基準ＬＭ.Name = "Radio基準ＬＭ"
        Me.Radio基準ＬＭ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＬＭ.TabIndex = 38
        Me.Radio基準ＬＭ.Tag = 3
        Me.Radio基準ＬＭ.Text = "基準ＬＭ"
        Me.Radio基準ＬＭ.UseVisualStyleBackColor = True
        '
        'Radio基準ＲＵ
        '
        Me.Radio基準ＲＵ.Location = New System.Drawing.Point(3, 51)
        Me.Radio基準ＲＵ.Name = "Radio基準ＲＵ"
        Me.Radio基準ＲＵ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＲＵ.TabIndex = 39
        Me.Radio基準ＲＵ.Tag = 5
        Me.Radio基準ＲＵ.Text = "基準ＲＵ"
        Me.Radio基準ＲＵ.UseVisualStyleBackColor = True
        '
        'Radio基準ＣＵ
        '
        Me.Radio基準ＣＵ.Location = New System.Drawing.Point(113, 51)
        Me.Radio基準ＣＵ.Name = "Radio基準ＣＵ"
        Me.Radio基準ＣＵ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＣＵ.TabIndex = 40
        Me.Radio基準ＣＵ.Tag = 1
        Me.Radio基準ＣＵ.Text = "基準ＣＵ"
        Me.Radio基準ＣＵ.UseVisualStyleBackColor = True
        '
        'Radio基準ＬＵ
        '
        Me.Radio基準ＬＵ.Location = New System.Drawing.Point(223, 51)
        Me.Radio基準ＬＵ.Name = "Radio基準ＬＵ"
        Me.Radio基準ＬＵ.Size = New System.Drawing.Size(106, 20)
        Me.Radio基準ＬＵ.TabIndex = 41
        Me.Radio基準ＬＵ.Tag = 8
        Me.Radio基準ＬＵ.Text = "基準ＬＵ"
        Me.Radio基準ＬＵ.UseVisualStyleBackColor = True
        '
        'RadioButtonＸ方向
        '
        Me.RadioButtonＸ方向.Location = New System.Drawing.Point(6, 84)
        Me.RadioButtonＸ方向.Name = "RadioButtonＸ方向"
        Me.RadioButtonＸ方向.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonＸ方向.TabIndex = 42
        Me.RadioButtonＸ方向.Tag = 0
        Me.RadioButtonＸ方向.Text = "Ｘ方向"
        Me.RadioButtonＸ方向.UseVisualStyleBackColor = True
        '
        'RadioButtonＹ方向
        '
        Me.RadioButtonＹ方向.Location = New System.Drawing.Point(115, 84)
        Me.RadioButtonＹ方向.Name = "RadioButtonＹ方向"
        Me.RadioButtonＹ方向.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonＹ方向.TabIndex = 43
        Me.RadioButtonＹ方向.Tag = 1
        Me.RadioButtonＹ方向.Text = "Ｙ方向"
        Me.RadioButtonＹ方向.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(225, 58)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 21)
        Me.Button6.TabIndex = 44
        Me.Button6.Tag = 6
        Me.Button6.Text = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(180, 58)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 21)
        Me.Button3.TabIndex = 45
        Me.Button3.Tag = 3
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(225, 36)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 21)
        Me.Button5.TabIndex = 46
        Me.Button5.Tag = 5
        Me.Button5.Text = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(180, 36)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 21)
        Me.Button2.TabIndex = 47
        Me.Button2.Tag = 2
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(225, 14)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 21)
        Me.Button4.TabIndex = 48
        Me.Button4.Tag = 4
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(270, 58)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(40, 21)
        Me.Button7.TabIndex = 49
        Me.Button7.Tag = 7
        Me.Button7.Text = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 12)
        Me.Label4.Text = "Label4"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 12)
        Me.Label3.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 12)
        Me.Label2.Text = "Label2"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(180, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 21)
        Me.Button1.TabIndex = 50
        Me.Button1.Tag = 1
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Text斜め軸増減
        '
        Me.Text斜め軸増減.Location = New System.Drawing.Point(115, 60)
        Me.Text斜め軸増減.Name = "Text斜め軸増減"
        Me.Text斜め軸増減.Size = New System.Drawing.Size(60, 19)
        Me.Text斜め軸増減.TabIndex = 51
        '
        'TextＹ方向増減
        '
        Me.TextＹ方向増減.Location = New System.Drawing.Point(115, 38)
        Me.TextＹ方向増減.Name = "TextＹ方向増減"
        Me.TextＹ方向増減.Size = New System.Drawing.Size(60, 19)
        Me.TextＹ方向増減.TabIndex = 52
        '
        'TextＸ方向増減
        '
        Me.TextＸ方向増減.Location = New System.Drawing.Point(115, 16)
        Me.TextＸ方向増減.Name = "TextＸ方向増減"
        Me.TextＸ方向増減.Size = New System.Drawing.Size(60, 19)
        Me.TextＸ方向増減.TabIndex = 53
        '
        'Text斜め軸長
        '
        Me.Text斜め軸長.Location = New System.Drawing.Point(50, 60)
        Me.Text斜め軸長.Name = "Text斜め軸長"
        Me.Text斜め軸長.Size = New System.Drawing.Size(60, 19)
        Me.Text斜め軸長.TabIndex = 54
        '
        'TextＹ方向長
        '
        Me.TextＹ方向長.Location = New System.Drawing.Point(50, 38)
        Me.TextＹ方向長.Name = "TextＹ方向長"
        Me.TextＹ方向長.Size = New System.Drawing.Size(60, 19)
        Me.TextＹ方向長.TabIndex = 55
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 20)
        Me.Label6.Text = "Label6"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(116, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 20)
        Me.Label5.Text = "Label5"
        '
        'TextＹ座標オフセット
        '
        Me.TextＹ座標オフセット.Location = New System.Drawing.Point(226, 18)
        Me.TextＹ座標オフセット.Name = "TextＹ座標オフセット"
        Me.TextＹ座標オフセット.Size = New System.Drawing.Size(80, 19)
        Me.TextＹ座標オフセット.TabIndex = 56
        '
        'TextＹ座標基準
        '
        Me.TextＹ座標基準.Location = New System.Drawing.Point(6, 42)
        Me.TextＹ座標基準.Name = "TextＹ座標基準"
        Me.TextＹ座標基準.Size = New System.Drawing.Size(80, 19)
        Me.TextＹ座標基準.TabIndex = 57
        '
        'TextＸ座標オフセット
        '
        Me.TextＸ座標オフセット.Location = New System.Drawing.Point(116, 42)
        Me.TextＸ座標オフセット.Name = "TextＸ座標オフセット"
        Me.TextＸ座標オフセット.Size = New System.Drawing.Size(80, 19)
        Me.TextＸ座標オフセット.TabIndex = 58
        '
        'TextＸ座標基準
        '
        Me.TextＸ座標基準.Location = New System.Drawing.Point(226, 42)
        Me.TextＸ座標基準.Name = "TextＸ座標基準"
        Me.TextＸ座標基準.Size = New System.Drawing.Size(80, 19)
        Me.TextＸ座標基準.TabIndex = 59
        '
        'Group部屋種類
        '
        Me.Group部屋種類.Controls.Add(Me.RadioButton13)
        Me.Group部屋種類.Controls.Add(Me.RadioButton12)
        Me.Group部屋種類.Controls.Add(Me.RadioButton11)
        Me.Group部屋種類.Controls.Add(Me.RadioButton10)
        Me.Group部屋種類.Controls.Add(Me.RadioButton9)
        Me.Group部屋種類.Controls.Add(Me.Label11)
        Me.Group部屋種類.Location = New System.Drawing.Point(354, 300)
        Me.Group部屋種類.Name = "Group部屋種類"
        Me.Group部屋種類.Size = New System.Drawing.Size(342, 72)
        Me.Group部屋種類.TabStop = False
        Me.Group部屋種類.Text = "部屋種類"
        '
        'Group物置高
        '
        Me.Group物置高.Controls.Add(Me.Label物置最大高)
        Me.Group物置高.Controls.Add(Me.Label9)
        Me.Group物置高.Controls.Add(Me.Label8)
        Me.Group物置高.Controls.Add(Me.Text物置高)
        Me.Group物置高.Location = New System.Drawing.Point(702, 300)
        Me.Group物置高.Name = "Group物置高"
        Me.Group物置高.Size = New System.Drawing.Size(342, 72)
        Me.Group物置高.TabStop = False
        Me.Group物置高.Text = "物置高"
        '
        'Group部屋名
        '
        Me.Group部屋名.Controls.Add(Me.ButtonRadio部屋名Bal)
        Me.Group部屋名.Controls.Add(Me.Button部屋名削除)
        Me.Group部屋名.Controls.Add(Me.Button部屋名追加)
        Me.Group部屋名.Controls.Add(Me.Check部屋名非表示)
        Me.Group部屋名.Controls.Add(Me.Combo部屋名)
        Me.Group部屋名.Location = New System.Drawing.Point(6, 378)
        Me.Group部屋名.Name = "Group部屋名"
        Me.Group部屋名.Size = New System.Drawing.Size(342, 72)
        Me.Group部屋名.TabStop = False
        Me.Group部屋名.Text = "部屋名"
        '
        'Group筋かい方向
        '
        Me.Group筋かい方向.Controls.Add(Me.Radio筋かい変更有)
        Me.Group筋かい方向.Controls.Add(Me.Radio筋かい変更無)
        Me.Group筋かい方向.Location = New System.Drawing.Point(354, 378)
        Me.Group筋かい方向.Name = "Group筋かい方向"
        Me.Group筋かい方向.Size = New System.Drawing.Size(342, 48)
        Me.Group筋かい方向.TabStop = False
        Me.Group筋かい方向.Text = "筋かい方向"
        '
        'Group筋かい
        '
        Me.Group筋かい.Controls.Add(Me.Radio筋かい902)
        Me.Group筋かい.Controls.Add(Me.Radio筋かい452)
        Me.Group筋かい.Controls.Add(Me.Radio筋かい302)
        Me.Group筋かい.Controls.Add(Me.Radio筋かい90)
        Me.Group筋かい.Controls.Add(Me.Radio筋かい45)
        Me.Group筋かい.Controls.Add(Me.Radio筋かい30)
        Me.Group筋かい.Controls.Add(Me.Radio筋かい無)
        Me.Group筋かい.Location = New System.Drawing.Point(702, 378)
        Me.Group筋かい.Name = "Group筋かい"
        Me.Group筋かい.Size = New System.Drawing.Size(342, 96)
        Me.Group筋かい.TabStop = False
        Me.Group筋かい.Text = "筋かい"
        '
        'Group帖数
        '
        Me.Group帖数.Controls.Add(Me.Radio帖数125)
        Me.Group帖数.Controls.Add(Me.Radio帖数10h)
        Me.Group帖数.Controls.Add(Me.Radio帖数10v)
        Me.Group帖数.Controls.Add(Me.Radio帖数8)
        Me.Group帖数.Controls.Add(Me.Radio帖数6h)
        Me.Group帖数.Controls.Add(Me.Radio帖数6v)
        Me.Group帖数.Controls.Add(Me.Radio帖数45)
        Me.Group帖数.Controls.Add(Me.Radio帖数3h)
        Me.Group帖数.Controls.Add(Me.Radio帖数3v)
        Me.Group帖数.Controls.Add(Me.Radio帖数2)
        Me.Group帖数.Controls.Add(Me.Radio帖数1h)
        Me.Group帖数.Controls.Add(Me.Radio帖数1v)
        Me.Group帖数.Controls.Add(Me.Radio帖数05)
        Me.Group帖数.Controls.Add(Me.Radio帖数直)
        Me.Group帖数.Location = New System.Drawing.Point(6, 480)
        Me.Group帖数.Name = "Group帖数"
        Me.Group帖数.Size = New System.Drawing.Size(342, 144)
        Me.Group帖数.TabStop = False
        Me.Group帖数.Text = "帖数"
        '
        'Group通芯名
        '
        Me.Group通芯名.Controls.Add(Me.Label通り芯元)
        Me.Group通芯名.Controls.Add(Me.Label16)
        Me.Group通芯名.Controls.Add(Me.Label15)
        Me.Group通芯名.Controls.Add(Me.Label14)
        Me.Group通芯名.Controls.Add(Me.Text任意軸名)
        Me.Group通芯名.Location = New System.Drawing.Point(354, 480)
        Me.Group通芯名.Name = "Group通芯名"
        Me.Group通芯名.Size = New System.Drawing.Size(342, 72)
        Me.Group通芯名.TabStop = False
        Me.Group通芯名.Text = "通芯名"
        '
        'Group回転
        '
        Me.Group回転.Controls.Add(Me.CheckBox1)
        Me.Group回転.Controls.Add(Me.Label13)
        Me.Group回転.Controls.Add(Me.Label12)
        Me.Group回転.Controls.Add(Me.Text回転角度)
        Me.Group回転.Location = New System.Drawing.Point(702, 480)
        Me.Group回転.Name = "Group回転"
        Me.Group回転.Size = New System.Drawing.Size(342, 72)
        Me.Group回転.TabStop = False
        Me.Group回転.Text = "回転"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(6, 18)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(106, 20)
        Me.CheckBox1.TabIndex = 60
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Group床属性
        '
        Me.Group床属性.Controls.Add(Me.Radio面積重心考慮無)
        Me.Group床属性.Controls.Add(Me.Radio面積考慮有重心考慮無)
        Me.Group床属性.Controls.Add(Me.Radio面積重心考慮有)
        Me.Group床属性.Location = New System.Drawing.Point(6, 630)
        Me.Group床属性.Name = "Group床属性"
        Me.Group床属性.Size = New System.Drawing.Size(342, 48)
        Me.Group床属性.TabStop = False
        Me.Group床属性.Text = "床属性"
        '
        'Group接合金物
        '
        Me.Group接合金物.Controls.Add(Me.Radio接金56)
        Me.Group接合金物.Controls.Add(Me.Radio接金065)
        Me.Group接合金物.Controls.Add(Me.Radio接金47)
        Me.Group接合金物.Controls.Add(Me.Radio接金10)
        Me.Group接合金物.Controls.Add(Me.Radio接金37)
        Me.Group接合金物.Controls.Add(Me.Radio接金14)
        Me.Group接合金物.Controls.Add(Me.Radio接金28)
        Me.Group接合金物.Controls.Add(Me.Radio接金16)
        Me.Group接合金物.Controls.Add(Me.Radio接金18)
        Me.Group接合金物.Controls.Add(Me.Label107)
        Me.Group接合金物.Controls.Add(Me.Label104)
        Me.Group接合金物.Controls.Add(Me.Label108)
        Me.Group接合金物.Controls.Add(Me.Label金符56超)
        Me.Group接合金物.Controls.Add(Me.Label金符56)
        Me.Group接合金物.Controls.Add(Me.Label金符47)
        Me.Group接合金物.Controls.Add(Me.Label金符37)
        Me.Group接合金物.Controls.Add(Me.Label金符28)
        Me.Group接合金物.Controls.Add(Me.Label金符18)
        Me.Group接合金物.Controls.Add(Me.Label金符16)
        Me.Group接合金物.Controls.Add(Me.Label金符14)
        Me.Group接合金物.Controls.Add(Me.Label金符10)
        Me.Group接合金物.Controls.Add(Me.Label金符065)
        Me.Group接合金物.Controls.Add(Me.Label金符00)
        Me.Group接合金物.Location = New System.Drawing.Point(354, 630)
        Me.Group接合金物.Name = "Group接合金物"
        Me.Group接合金物.Size = New System.Drawing.Size(342, 216)
        Me.Group接合金物.TabStop = False
        Me.Group接合金物.Text = "接合金物"
        '
        'Group壁種類
        '
        Me.Group壁種類.Controls.Add(Me.Label31)
        Me.Group壁種類.Controls.Add(Me.Label30)
        Me.Group壁種類.Location = New System.Drawing.Point(702, 630)
        Me.Group壁種類.Name = "Group壁種類"
        Me.Group壁種類.Size = New System.Drawing.Size(342, 48)
        Me.Group壁種類.TabStop = False
        Me.Group壁種類.Text = "壁種類"
        '
        'Group性能壁倍率
        '
        Me.Group性能壁倍率.Controls.Add(Me.Radio性能壁小窓)
        Me.Group性能壁倍率.Controls.Add(Me.Radio性能壁腰中)
        Me.Group性能壁倍率.Controls.Add(Me.Radio性能壁腰大)
        Me.Group性能壁倍率.Controls.Add(Me.Radio性能壁掃出)
        Me.Group性能壁倍率.Controls.Add(Me.Radio性能壁準耐)
        Me.Group性能壁倍率.Controls.Add(Me.Label性能壁倍率)
        Me.Group性能壁倍率.Location = New System.Drawing.Point(6, 852)
        Me.Group性能壁倍率.Name = "Group性能壁倍率"
        Me.Group性能壁倍率.Size = New System.Drawing.Size(342, 72)
        Me.Group性能壁倍率.TabStop = False
        Me.Group性能壁倍率.Text = "性能壁倍率"
        '
        'Group用途
        '
        Me.Group用途.Controls.Add(Me.Radio用途その他)
        Me.Group用途.Controls.Add(Me.Radio用途バルコニー)
        Me.Group用途.Location = New System.Drawing.Point(6, 234)
        Me.Group用途.Name = "Group用途"
        Me.Group用途.Size = New System.Drawing.Size(342, 48)
        Me.Group用途.TabStop = False
        Me.Group用途.Text = "用途"
        '
        'Group水平構面
        '
        Me.Group水平構面.Controls.Add(Me.Group用途)
        Me.Group水平構面.Controls.Add(Me.GroupBox22)
        Me.Group水平構面.Controls.Add(Me.Radio面材０)
        Me.Group水平構面.Controls.Add(Me.Radio面材２０)
        Me.Group水平構面.Controls.Add(Me.Radio面材１９)
        Me.Group水平構面.Controls.Add(Me.Radio面材１８)
        Me.Group水平構面.Controls.Add(Me.Radio面材１７)
        Me.Group水平構面.Controls.Add(Me.Radio面材１６)
        Me.Group水平構面.Controls.Add(Me.Radio面材１５)
        Me.Group水平構面.Controls.Add(Me.Radio面材１４)
        Me.Group水平構面.Controls.Add(Me.Radio面材１３)
        Me.Group水平構面.Controls.Add(Me.Radio面材１２)
        Me.Group水平構面.Controls.Add(Me.Radio面材１１)
        Me.Group水平構面.Controls.Add(Me.Radio面材１０)
        Me.Group水平構面.Controls.Add(Me.Radio面材９)
        Me.Group水平構面.Controls.Add(Me.Radio面材７)
        Me.Group水平構面.Controls.Add(Me.Radio面材６)
        Me.Group水平構面.Controls.Add(Me.Radio面材５)
        Me.Group水平構面.Controls.Add(Me.Radio面材４)
        Me.Group水平構面.Controls.Add(Me.Radio面材３)
        Me.Group水平構面.Controls.Add(Me.Radio面材２)
        Me.Group水平構面.Controls.Add(Me.Radio面材８)
        Me.Group水平構面.Controls.Add(Me.Radio面材１)
        Me.Group水平構面.Controls.Add(Me.Radio面材４５)
        Me.Group水平構面.Controls.Add(Me.Radio面材４４)
        Me.Group水平構面.Controls.Add(Me.Radio面材４３)
        Me.Group水平構面.Controls.Add(Me.Radio面材４２)
        Me.Group水平構面.Controls.Add(Me.Radio面材４１)
        Me.Group水平構面.Location = New System.Drawing.Point(354, 852)
        Me.Group水平構面.Name = "Group水平構面"
        Me.Group水平構面.Size = New System.Drawing.Size(378, 348)
        Me.Group水平構面.TabStop = False
        Me.Group水平構面.Text = "水平構面"
        '
        'Group火打梁
        '
        Me.Group火打梁.Controls.Add(Me.Label92)
        Me.Group火打梁.Controls.Add(Me.Radio火打木３)
        Me.Group火打梁.Controls.Add(Me.Radio火打木２)
        Me.Group火打梁.Controls.Add(Me.Radio火打木１)
        Me.Group火打梁.Controls.Add(Me.Radio火打金３)
        Me.Group火打梁.Controls.Add(Me.Radio火打金２)
        Me.Group火打梁.Controls.Add(Me.Radio火打金１)
        Me.Group火打梁.Controls.Add(Me.GroupBox25)
        Me.Group火打梁.Location = New System.Drawing.Point(738, 852)
        Me.Group火打梁.Name = "Group火打梁"
        Me.Group火打梁.Size = New System.Drawing.Size(360, 172)
        Me.Group火打梁.TabStop = False
        Me.Group火打梁.Text = "火打梁"
        '
        'Group床区画
        '
        Me.Group床区画.Controls.Add(Me.GroupBox31)
        Me.Group床区画.Controls.Add(Me.Text区画名称)
        Me.Group床区画.Controls.Add(Me.Label7)
        Me.Group床区画.Controls.Add(Me.Button区画面積算定)
        Me.Group床区画.Location = New System.Drawing.Point(6, 1206)
        Me.Group床区画.Name = "Group床区画"
        Me.Group床区画.Size = New System.Drawing.Size(360, 268)
        Me.Group床区画.TabStop = False
        Me.Group床区画.Text = "床区画"
        '
        'Group床倍率合成
        '
        Me.Group床倍率合成.Controls.Add(Me.GroupBox30)
        Me.Group床倍率合成.Controls.Add(Me.GroupBox29)
        Me.Group床倍率合成.Controls.Add(Me.GroupBox28)
        Me.Group床倍率合成.Controls.Add(Me.GroupBox27)
        Me.Group床倍率合成.Controls.Add(Me.GroupBox26)
        Me.Group床倍率合成.Location = New System.Drawing.Point(372, 1206)
        Me.Group床倍率合成.Name = "Group床倍率合成"
        Me.Group床倍率合成.Size = New System.Drawing.Size(360, 548)
        Me.Group床倍率合成.TabStop = False
        Me.Group床倍率合成.Text = "床倍率合成"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.GroupBox23)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 286)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(360, 52)
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "GroupBox22"
        '
        'GroupBox23
        '
        Me.GroupBox23.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(342, 24)
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "GroupBox23"
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(6, 18)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton13.TabIndex = 61
        Me.RadioButton13.Text = "RadioButton13"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(116, 18)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton12.TabIndex = 62
        Me.RadioButton12.Text = "RadioButton12"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(226, 18)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton11.TabIndex = 63
        Me.RadioButton11.Text = "RadioButton11"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(6, 42)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton10.TabIndex = 64
        Me.RadioButton10.Text = "RadioButton10"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(116, 42)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton9.TabIndex = 65
        Me.RadioButton9.Text = "RadioButton9"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(226, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 20)
        Me.Label11.Text = "Label11"
        '
        'Label物置最大高
        '
        Me.Label物置最大高.Location = New System.Drawing.Point(6, 18)
        Me.Label物置最大高.Name = "Label物置最大高"
        Me.Label物置最大高.Size = New System.Drawing.Size(106, 20)
        Me.Label物置最大高.Text = "物置最大高"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(116, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 20)
        Me.Label9.Text = "Label9"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(226, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 20)
        Me.Label8.Text = "Label8"
        '
        'Text物置高
        '
        Me.Text物置高.Location = New System.Drawing.Point(6, 42)
        Me.Text物置高.Name = "Text物置高"
        Me.Text物置高.Size = New System.Drawing.Size(80, 19)
        Me.Text物置高.TabIndex = 66
        '
        'ButtonRadio部屋名Bal
        '
        Me.ButtonRadio部屋名Bal.Location = New System.Drawing.Point(6, 18)
        Me.ButtonRadio部屋名Bal.Name = "ButtonRadio部屋名Bal"
        Me.ButtonRadio部屋名Bal.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRadio部屋名Bal.TabIndex = 67
        Me.ButtonRadio部屋名Bal.Tag = 0
        Me.ButtonRadio部屋名Bal.Text = "Radio部屋名Bal"
        Me.ButtonRadio部屋名Bal.UseVisualStyleBackColor = True
        '
        'Button部屋名削除
        '
        Me.Button部屋名削除.Location = New System.Drawing.Point(116, 18)
        Me.Button部屋名削除.Name = "Button部屋名削除"
        Me.Button部屋名削除.Size = New System.Drawing.Size(75, 23)
        Me.Button部屋名削除.TabIndex = 68
        Me.Button部屋名削除.Tag = 1
        Me.Button部屋名削除.Text = "部屋名削除"
        Me.Button部屋名削除.UseVisualStyleBackColor = True
        '
        'Button部屋名追加
        '
        Me.Button部屋名追加.Location = New System.Drawing.Point(226, 18)
        Me.Button部屋名追加.Name = "Button部屋名追加"
        Me.Button部屋名追加.Size = New System.Drawing.Size(75, 23)
        Me.Button部屋名追加.TabIndex = 69
        Me.Button部屋名追加.Tag = 2
        Me.Button部屋名追加.Text = "部屋名追加"
        Me.Button部屋名追加.UseVisualStyleBackColor = True
        '
        'Check部屋名非表示
        '
        Me.Check部屋名非表示.Location = New System.Drawing.Point(6, 42)
        Me.Check部屋名非表示.Name = "Check部屋名非表示"
        Me.Check部屋名非表示.Size = New System.Drawing.Size(106, 20)
        Me.Check部屋名非表示.TabIndex = 70
        Me.Check部屋名非表示.Text = "部屋名非表示"
        Me.Check部屋名非表示.UseVisualStyleBackColor = True
        '
        'Combo部屋名
        '
        Me.Combo部屋名.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo部屋名.ItemHeight = 15
        Me.Combo部屋名.Location = New System.Drawing.Point(116, 42)
        Me.Combo部屋名.Name = "Combo部屋名"
        Me.Combo部屋名.Size = New System.Drawing.Size(150, 20)
        Me.Combo部屋名.TabIndex = 71
        '
        'Radio筋かい変更有
        '
        Me.Radio筋かい変更有.Location = New System.Drawing.Point(6, 18)
        Me.Radio筋かい変更有.Name = "Radio筋かい変更有"
        Me.Radio筋かい変更有.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい変更有.TabIndex = 72
        Me.Radio筋かい変更有.Tag = 1
        Me.Radio筋かい変更有.Text = "筋かい変更有"
        Me.Radio筋かい変更有.UseVisualStyleBackColor = True
        '
        'Radio筋かい変更無
        '
        Me.Radio筋かい変更無.Location = New System.Drawing.Point(116, 18)
        Me.Radio筋かい変更無.Name = "Radio筋かい変更無"
        Me.Radio筋かい変更無.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい変更無.TabIndex = 73
        Me.Radio筋かい変更無.Tag = 0
        Me.Radio筋かい変更無.Text = "筋かい変更無"
        Me.Radio筋かい変更無.UseVisualStyleBackColor = True
        '
        'Radio筋かい902
        '
        Me.Radio筋かい902.Location = New System.Drawing.Point(6, 18)
        Me.Radio筋かい902.Name = "Radio筋かい902"
        Me.Radio筋かい902.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい902.TabIndex = 74
        Me.Radio筋かい902.Tag = 6
        Me.Radio筋かい902.Text = "筋かい902"
        Me.Radio筋かい902.UseVisualStyleBackColor = True
        '
        'Radio筋かい452
        '
        Me.Radio筋かい452.Location = New System.Drawing.Point(116, 18)
        Me.Radio筋かい452.Name = "Radio筋かい452"
        Me.Radio筋かい452.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい452.TabIndex = 75
        Me.Radio筋かい452.Tag = 5
        Me.Radio筋かい452.Text = "筋かい452"
        Me.Radio筋かい452.UseVisualStyleBackColor = True
        '
        'Radio筋かい302
        '
        Me.Radio筋かい302.Location = New System.Drawing.Point(226, 18)
        Me.Radio筋かい302.Name = "Radio筋かい302"
        Me.Radio筋かい302.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい302.TabIndex = 76
        Me.Radio筋かい302.Tag = 4
        Me.Radio筋かい302.Text = "筋かい302"
        Me.Radio筋かい302.UseVisualStyleBackColor = True
        '
        'Radio筋かい90
        '
        Me.Radio筋かい90.Location = New System.Drawing.Point(6, 42)
        Me.Radio筋かい90.Name = "Radio筋かい90"
        Me.Radio筋かい90.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい90.TabIndex = 77
        Me.Radio筋かい90.Tag = 3
        Me.Radio筋かい90.Text = "筋かい90"
        Me.Radio筋かい90.UseVisualStyleBackColor = True
        '
        'Radio筋かい45
        '
        Me.Radio筋かい45.Location = New System.Drawing.Point(116, 42)
        Me.Radio筋かい45.Name = "Radio筋かい45"
        Me.Radio筋かい45.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい45.TabIndex = 78
        Me.Radio筋かい45.Tag = 2
        Me.Radio筋かい45.Text = "筋かい45"
        Me.Radio筋かい45.UseVisualStyleBackColor = True
        '
        'Radio筋かい30
        '
        Me.Radio筋かい30.Location = New System.Drawing.Point(226, 42)
        Me.Radio筋かい30.Name = "Radio筋かい30"
        Me.Radio筋かい30.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい30.TabIndex = 79
        Me.Radio筋かい30.Tag = 1
        Me.Radio筋かい30.Text = "筋かい30"
        Me.Radio筋かい30.UseVisualStyleBackColor = True
        '
        'Radio筋かい無
        '
        Me.Radio筋かい無.Location = New System.Drawing.Point(6, 66)
        Me.Radio筋かい無.Name = "Radio筋かい無"
        Me.Radio筋かい無.Size = New System.Drawing.Size(106, 20)
        Me.Radio筋かい無.TabIndex = 80
        Me.Radio筋かい無.Tag = 0
        Me.Radio筋かい無.Text = "筋かい無"
        Me.Radio筋かい無.UseVisualStyleBackColor = True
        '
        'Radio帖数125
        '
        Me.Radio帖数125.Location = New System.Drawing.Point(6, 18)
        Me.Radio帖数125.Name = "Radio帖数125"
        Me.Radio帖数125.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数125.TabIndex = 81
        Me.Radio帖数125.Tag = 13
        Me.Radio帖数125.Text = "帖数125"
        Me.Radio帖数125.UseVisualStyleBackColor = True
        '
        'Radio帖数10h
        '
        Me.Radio帖数10h.Location = New System.Drawing.Point(116, 18)
        Me.Radio帖数10h.Name = "Radio帖数10h"
        Me.Radio帖数10h.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数10h.TabIndex = 82
        Me.Radio帖数10h.Tag = 12
        Me.Radio帖数10h.Text = "帖数10h"
        Me.Radio帖数10h.UseVisualStyleBackColor = True
        '
        'Radio帖数10v
        '
        Me.Radio帖数10v.Location = New System.Drawing.Point(226, 18)
        Me.Radio帖数10v.Name = "Radio帖数10v"
        Me.Radio帖数10v.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数10v.TabIndex = 83
        Me.Radio帖数10v.Tag = 11
        Me.Radio帖数10v.Text = "帖数10v"
        Me.Radio帖数10v.UseVisualStyleBackColor = True
        '
        'Radio帖数8
        '
        Me.Radio帖数8.Location = New System.Drawing.Point(6, 42)
        Me.Radio帖数8.Name = "Radio帖数8"
        Me.Radio帖数8.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数8.TabIndex = 84
        Me.Radio帖数8.Tag = 10
        Me.Radio帖数8.Text = "帖数8"
        Me.Radio帖数8.UseVisualStyleBackColor = True
        '
        'Radio帖数6h
        '
        Me.Radio帖数6h.Location = New System.Drawing.Point(116, 42)
        Me.Radio帖数6h.Name = "Radio帖数6h"
        Me.Radio帖数6h.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数6h.TabIndex = 85
        Me.Radio帖数6h.Tag = 9
        Me.Radio帖数6h.Text = "帖数6h"
        Me.Radio帖数6h.UseVisualStyleBackColor = True
        '
        'Radio帖数6v
        '
        Me.Radio帖数6v.Location = New System.Drawing.Point(226, 42)
        Me.Radio帖数6v.Name = "Radio帖数6v"
        Me.Radio帖数6v.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数6v.TabIndex = 86
        Me.Radio帖数6v.Tag = 8
        Me.Radio帖数6v.Text = "帖数6v"
        Me.Radio帖数6v.UseVisualStyleBackColor = True
        '
        'Radio帖数45
        '
        Me.Radio帖数45.Location = New System.Drawing.Point(6, 66)
        Me.Radio帖数45.Name = "Radio帖数45"
        Me.Radio帖数45.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数45.TabIndex = 87
        Me.Radio帖数45.Tag = 7
        Me.Radio帖数45.Text = "帖数45"
        Me.Radio帖数45.UseVisualStyleBackColor = True
        '
        'Radio帖数3h
        '
        Me.Radio帖数3h.Location = New System.Drawing.Point(116, 66)
        Me.Radio帖数3h.Name = "Radio帖数3h"
        Me.Radio帖数3h.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数3h.TabIndex = 88
        Me.Radio帖数3h.Tag = 6
        Me.Radio帖数3h.Text = "帖数3h"
        Me.Radio帖数3h.UseVisualStyleBackColor = True
        '
        'Radio帖数3v
        '
        Me.Radio帖数3v.Location = New System.Drawing.Point(226, 66)
        Me.Radio帖数3v.Name = "Radio帖数3v"
        Me.Radio帖数3v.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数3v.TabIndex = 89
        Me.Radio帖数3v.Tag = 5
        Me.Radio帖数3v.Text = "帖数3v"
        Me.Radio帖数3v.UseVisualStyleBackColor = True
        '
        'Radio帖数2
        '
        Me.Radio帖数2.Location = New System.Drawing.Point(6, 90)
        Me.Radio帖数2.Name = "Radio帖数2"
        Me.Radio帖数2.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数2.TabIndex = 90
        Me.Radio帖数2.Tag = 4
        Me.Radio帖数2.Text = "帖数2"
        Me.Radio帖数2.UseVisualStyleBackColor = True
        '
        'Radio帖数1h
        '
        Me.Radio帖数1h.Location = New System.Drawing.Point(116, 90)
        Me.Radio帖数1h.Name = "Radio帖数1h"
        Me.Radio帖数1h.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数1h.TabIndex = 91
        Me.Radio帖数1h.Tag = 3
        Me.Radio帖数1h.Text = "帖数1h"
        Me.Radio帖数1h.UseVisualStyleBackColor = True
        '
        'Radio帖数1v
        '
        Me.Radio帖数1v.Location = New System.Drawing.Point(226, 90)
        Me.Radio帖数1v.Name = "Radio帖数1v"
        Me.Radio帖数1v.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数1v.TabIndex = 92
        Me.Radio帖数1v.Tag = 2
        Me.Radio帖数1v.Text = "帖数1v"
        Me.Radio帖数1v.UseVisualStyleBackColor = True
        '
        'Radio帖数05
        '
        Me.Radio帖数05.Location = New System.Drawing.Point(6, 114)
        Me.Radio帖数05.Name = "Radio帖数05"
        Me.Radio帖数05.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数05.TabIndex = 93
        Me.Radio帖数05.Tag = 1
        Me.Radio帖数05.Text = "帖数05"
        Me.Radio帖数05.UseVisualStyleBackColor = True
        '
        'Radio帖数直
        '
        Me.Radio帖数直.Location = New System.Drawing.Point(116, 114)
        Me.Radio帖数直.Name = "Radio帖数直"
        Me.Radio帖数直.Size = New System.Drawing.Size(106, 20)
        Me.Radio帖数直.TabIndex = 94
        Me.Radio帖数直.Tag = 0
        Me.Radio帖数直.Text = "帖数直"
        Me.Radio帖数直.UseVisualStyleBackColor = True
        '
        'Radio面積重心考慮無
        '
        Me.Radio面積重心考慮無.Location = New System.Drawing.Point(6, 18)
        Me.Radio面積重心考慮無.Name = "Radio面積重心考慮無"
        Me.Radio面積重心考慮無.Size = New System.Drawing.Size(106, 20)
        Me.Radio面積重心考慮無.TabIndex = 95
        Me.Radio面積重心考慮無.Text = "面積重心考慮無"
        Me.Radio面積重心考慮無.UseVisualStyleBackColor = True
        '
        'Radio面積考慮有重心考慮無
        '
        Me.Radio面積考慮有重心考慮無.Location = New System.Drawing.Point(116, 18)
        Me.Radio面積考慮有重心考慮無.Name = "Radio面積考慮有重心考慮無"
        Me.Radio面積考慮有重心考慮無.Size = New System.Drawing.Size(106, 20)
        Me.Radio面積考慮有重心考慮無.TabIndex = 96
        Me.Radio面積考慮有重心考慮無.Text = "面積考慮有重心考慮無"
        Me.Radio面積考慮有重心考慮無.UseVisualStyleBackColor = True
        '
        'Radio面積重心考慮有
        '
        Me.Radio面積重心考慮有.Location = New System.Drawing.Point(226, 18)
        Me.Radio面積重心考慮有.Name = "Radio面積重心考慮有"
        Me.Radio面積重心考慮有.Size = New System.Drawing.Size(106, 20)
        Me.Radio面積重心考慮有.TabIndex = 97
        Me.Radio面積重心考慮有.Text = "面積重心考慮有"
        Me.Radio面積重心考慮有.UseVisualStyleBackColor = True
        '
        'Group面材種類
        '
        Me.Group面材種類.Controls.Add(Me.Label面材)
        Me.Group面材種類.Controls.Add(Me.RadioButton準壁6)
        Me.Group面材種類.Controls.Add(Me.RadioButton準壁5)
        Me.Group面材種類.Controls.Add(Me.RadioButton準壁4)
        Me.Group面材種類.Controls.Add(Me.RadioButton準壁3)
        Me.Group面材種類.Controls.Add(Me.RadioButton準壁2)
        Me.Group面材種類.Controls.Add(Me.RadioButton準壁1)
        Me.Group面材種類.Controls.Add(Me.RadioButton準壁7)
        Me.Group面材種類.Location = New System.Drawing.Point(738, 1206)
        Me.Group面材種類.Name = "Group面材種類"
        Me.Group面材種類.Size = New System.Drawing.Size(342, 96)
        Me.Group面材種類.TabStop = False
        Me.Group面材種類.Text = "面材種類"
        '
        'Label面材
        '
        Me.Label面材.Location = New System.Drawing.Point(6, 18)
        Me.Label面材.Name = "Label面材"
        Me.Label面材.Size = New System.Drawing.Size(106, 20)
        Me.Label面材.Text = "面材"
        '
        'RadioButton準壁6
        '
        Me.RadioButton準壁6.Location = New System.Drawing.Point(116, 18)
        Me.RadioButton準壁6.Name = "RadioButton準壁6"
        Me.RadioButton準壁6.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton準壁6.TabIndex = 98
        Me.RadioButton準壁6.Tag = 5
        Me.RadioButton準壁6.Text = "準壁6"
        Me.RadioButton準壁6.UseVisualStyleBackColor = True
        '
        'RadioButton準壁5
        '
        Me.RadioButton準壁5.Location = New System.Drawing.Point(226, 18)
        Me.RadioButton準壁5.Name = "RadioButton準壁5"
        Me.RadioButton準壁5.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton準壁5.TabIndex = 99
        Me.RadioButton準壁5.Tag = 4
        Me.RadioButton準壁5.Text = "準壁5"
        Me.RadioButton準壁5.UseVisualStyleBackColor = True
        '
        'RadioButton準壁4
        '
        Me.RadioButton準壁4.Location = New System.Drawing.Point(6, 42)
        Me.RadioButton準壁4.Name = "RadioButton準壁4"
        Me.RadioButton準壁4.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton準壁4.TabIndex = 100
        Me.RadioButton準壁4.Tag = 3
        Me.RadioButton準壁4.Text = "準壁4"
        Me.RadioButton準壁4.UseVisualStyleBackColor = True
        '
        'RadioButton準壁3
        '
        Me.RadioButton準壁3.Location = New System.Drawing.Point(116, 42)
        Me.RadioButton準壁3.Name = "RadioButton準壁3"
        Me.RadioButton準壁3.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton準壁3.TabIndex = 101
        Me.RadioButton準壁3.Tag = 2
        Me.RadioButton準壁3.Text = "準壁3"
        Me.RadioButton準壁3.UseVisualStyleBackColor = True
        '
        'RadioButton準壁2
        '
        Me.RadioButton準壁2.Location = New System.Drawing.Point(226, 42)
        Me.RadioButton準壁2.Name = "RadioButton準壁2"
        Me.RadioButton準壁2.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton準壁2.TabIndex = 102
        Me.RadioButton準壁2.Tag = 1
        Me.RadioButton準壁2.Text = "準壁2"
        Me.RadioButton準壁2.UseVisualStyleBackColor = True
        '
        'RadioButton準壁1
        '
        Me.RadioButton準壁1.Location = New System.Drawing.Point(6, 66)
        Me.RadioButton準壁1.Name = "RadioButton準壁1"
        Me.RadioButton準壁1.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton準壁1.TabIndex = 103
        Me.RadioButton準壁1.Tag = 0
        Me.RadioButton準壁1.Text = "準壁1"
        Me.RadioButton準壁1.UseVisualStyleBackColor = True
        '
        'Label通り芯元
        '
        Me.Label通り芯元.Location = New System.Drawing.Point(6, 18)
        Me.Label通り芯元.Name = "Label通り芯元"
        Me.Label通り芯元.Size = New System.Drawing.Size(106, 20)
        Me.Label通り芯元.Text = "通り芯元"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(116, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 20)
        Me.Label16.Text = "Label16"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(226, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 20)
        Me.Label15.Text = "Label15"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(106, 20)
        Me.Label14.Text = "Label14"
        '
        'Text任意軸名
        '
        Me.Text任意軸名.Location = New System.Drawing.Point(116, 42)
        Me.Text任意軸名.Name = "Text任意軸名"
        Me.Text任意軸名.Size = New System.Drawing.Size(80, 19)
        Me.Text任意軸名.TabIndex = 104
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(116, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 20)
        Me.Label13.Text = "Label13"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(226, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(106, 20)
        Me.Label12.Text = "Label12"
        '
        'Text回転角度
        '
        Me.Text回転角度.Location = New System.Drawing.Point(6, 42)
        Me.Text回転角度.Name = "Text回転角度"
        Me.Text回転角度.Size = New System.Drawing.Size(80, 19)
        Me.Text回転角度.TabIndex = 105
        '
        'Radio性能壁小窓
        '
        Me.Radio性能壁小窓.Location = New System.Drawing.Point(6, 18)
        Me.Radio性能壁小窓.Name = "Radio性能壁小窓"
        Me.Radio性能壁小窓.Size = New System.Drawing.Size(106, 20)
        Me.Radio性能壁小窓.TabIndex = 106
        Me.Radio性能壁小窓.Text = "性能壁小窓"
        Me.Radio性能壁小窓.UseVisualStyleBackColor = True
        '
        'Radio性能壁腰中
        '
        Me.Radio性能壁腰中.Location = New System.Drawing.Point(116, 18)
        Me.Radio性能壁腰中.Name = "Radio性能壁腰中"
        Me.Radio性能壁腰中.Size = New System.Drawing.Size(106, 20)
        Me.Radio性能壁腰中.TabIndex = 107
        Me.Radio性能壁腰中.Text = "性能壁腰中"
        Me.Radio性能壁腰中.UseVisualStyleBackColor = True
        '
        'Radio性能壁腰大
        '
        Me.Radio性能壁腰大.Location = New System.Drawing.Point(226, 18)
        Me.Radio性能壁腰大.Name = "Radio性能壁腰大"
        Me.Radio性能壁腰大.Size = New System.Drawing.Size(106, 20)
        Me.Radio性能壁腰大.TabIndex = 108
        Me.Radio性能壁腰大.Text = "性能壁腰大"
        Me.Radio性能壁腰大.UseVisualStyleBackColor = True
        '
        'Radio性能壁掃出
        '
        Me.Radio性能壁掃出.Location = New System.Drawing.Point(6, 42)
        Me.Radio性能壁掃出.Name = "Radio性能壁掃出"
        Me.Radio性能壁掃出.Size = New System.Drawing.Size(106, 20)
        Me.Radio性能壁掃出.TabIndex = 109
        Me.Radio性能壁掃出.Text = "性能壁掃出"
        Me.Radio性能壁掃出.UseVisualStyleBackColor = True
        '
        'Radio性能壁準耐
        '
        Me.Radio性能壁準耐.Location = New System.Drawing.Point(116, 42)
        Me.Radio性能壁準耐.Name = "Radio性能壁準耐"
        Me.Radio性能壁準耐.Size = New System.Drawing.Size(106, 20)
        Me.Radio性能壁準耐.TabIndex = 110
        Me.Radio性能壁準耐.Text = "性能壁準耐"
        Me.Radio性能壁準耐.UseVisualStyleBackColor = True
        '
        'Label性能壁倍率
        '
        Me.Label性能壁倍率.Location = New System.Drawing.Point(226, 42)
        Me.Label性能壁倍率.Name = "Label性能壁倍率"
        Me.Label性能壁倍率.Size = New System.Drawing.Size(106, 20)
        Me.Label性能壁倍率.Text = "性能壁倍率"
        '
        'Radio用途その他
        '
        Me.Radio用途その他.Location = New System.Drawing.Point(6, 18)
        Me.Radio用途その他.Name = "Radio用途その他"
        Me.Radio用途その他.Size = New System.Drawing.Size(106, 20)
        Me.Radio用途その他.TabIndex = 111
        Me.Radio用途その他.Text = "用途その他"
        Me.Radio用途その他.UseVisualStyleBackColor = True
        '
        'Radio用途バルコニー
        '
        Me.Radio用途バルコニー.Location = New System.Drawing.Point(116, 18)
        Me.Radio用途バルコニー.Name = "Radio用途バルコニー"
        Me.Radio用途バルコニー.Size = New System.Drawing.Size(106, 20)
        Me.Radio用途バルコニー.TabIndex = 112
        Me.Radio用途バルコニー.Text = "用途バルコニー"
        Me.Radio用途バルコニー.UseVisualStyleBackColor = True
        '
        'Radio接金56
        '
        Me.Radio接金56.Location = New System.Drawing.Point(6, 18)
        Me.Radio接金56.Name = "Radio接金56"
        Me.Radio接金56.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金56.TabIndex = 113
        Me.Radio接金56.Tag = 9
        Me.Radio接金56.Text = "接金56"
        Me.Radio接金56.UseVisualStyleBackColor = True
        '
        'Radio接金065
        '
        Me.Radio接金065.Location = New System.Drawing.Point(116, 18)
        Me.Radio接金065.Name = "Radio接金065"
        Me.Radio接金065.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金065.TabIndex = 114
        Me.Radio接金065.Tag = 1
        Me.Radio接金065.Text = "接金065"
        Me.Radio接金065.UseVisualStyleBackColor = True
        '
        'Radio接金47
        '
        Me.Radio接金47.Location = New System.Drawing.Point(226, 18)
        Me.Radio接金47.Name = "Radio接金47"
        Me.Radio接金47.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金47.TabIndex = 115
        Me.Radio接金47.Tag = 8
        Me.Radio接金47.Text = "接金47"
        Me.Radio接金47.UseVisualStyleBackColor = True
        '
        'Radio接金10
        '
        Me.Radio接金10.Location = New System.Drawing.Point(6, 42)
        Me.Radio接金10.Name = "Radio接金10"
        Me.Radio接金10.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金10.TabIndex = 116
        Me.Radio接金10.Tag = 2
        Me.Radio接金10.Text = "接金10"
        Me.Radio接金10.UseVisualStyleBackColor = True
        '
        'Radio接金37
        '
        Me.Radio接金37.Location = New System.Drawing.Point(116, 42)
        Me.Radio接金37.Name = "Radio接金37"
        Me.Radio接金37.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金37.TabIndex = 117
        Me.Radio接金37.Tag = 7
        Me.Radio接金37.Text = "接金37"
        Me.Radio接金37.UseVisualStyleBackColor = True
        '
        'Radio接金14
        '
        Me.Radio接金14.Location = New System.Drawing.Point(226, 42)
        Me.Radio接金14.Name = "Radio接金14"
        Me.Radio接金14.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金14.TabIndex = 118
        Me.Radio接金14.Tag = 3
        Me.Radio接金14.Text = "接金14"
        Me.Radio接金14.UseVisualStyleBackColor = True
        '
        'Radio接金28
        '
        Me.Radio接金28.Location = New System.Drawing.Point(6, 66)
        Me.Radio接金28.Name = "Radio接金28"
        Me.Radio接金28.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金28.TabIndex = 119
        Me.Radio接金28.Tag = 6
        Me.Radio接金28.Text = "接金28"
        Me.Radio接金28.UseVisualStyleBackColor = True
        '
        'Radio接金16
        '
        Me.Radio接金16.Location = New System.Drawing.Point(116, 66)
        Me.Radio接金16.Name = "Radio接金16"
        Me.Radio接金16.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金16.TabIndex = 120
        Me.Radio接金16.Tag = 4
        Me.Radio接金16.Text = "接金16"
        Me.Radio接金16.UseVisualStyleBackColor = True
        '
        'Radio接金18
        '
        Me.Radio接金18.Location = New System.Drawing.Point(226, 66)
        Me.Radio接金18.Name = "Radio接金18"
        Me.Radio接金18.Size = New System.Drawing.Size(106, 20)
        Me.Radio接金18.TabIndex = 121
        Me.Radio接金18.Tag = 5
        Me.Radio接金18.Text = "接金18"
        Me.Radio接金18.UseVisualStyleBackColor = True
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(6, 90)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(106, 20)
        Me.Label107.Text = "Label107"
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(116, 90)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(106, 20)
        Me.Label104.Text = "Label104"
        '
        'Label108
        '
        Me.Label108.Location = New System.Drawing.Point(226, 90)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(106, 20)
        Me.Label108.Text = "Label108"
        '
        'Label金符56超
        '
        Me.Label金符56超.Location = New System.Drawing.Point(6, 114)
        Me.Label金符56超.Name = "Label金符56超"
        Me.Label金符56超.Size = New System.Drawing.Size(106, 20)
        Me.Label金符56超.Text = "金符56超"
        '
        'Label金符56
        '
        Me.Label金符56.Location = New System.Drawing.Point(116, 114)
        Me.Label金符56.Name = "Label金符56"
        Me.Label金符56.Size = New System.Drawing.Size(106, 20)
        Me.Label金符56.Text = "金符56"
        '
        'Label金符47
        '
        Me.Label金符47.Location = New System.Drawing.Point(226, 114)
        Me.Label金符47.Name = "Label金符47"
        Me.Label金符47.Size = New System.Drawing.Size(106, 20)
        Me.Label金符47.Text = "金符47"
        '
        'Label金符37
        '
        Me.Label金符37.Location = New System.Drawing.Point(6, 138)
        Me.Label金符37.Name = "Label金符37"
        Me.Label金符37.Size = New System.Drawing.Size(106, 20)
        Me.Label金符37.Text = "金符37"
        '
        'Label金符28
        '
        Me.Label金符28.Location = New System.Drawing.Point(116, 138)
        Me.Label金符28.Name = "Label金符28"
        Me.Label金符28.Size = New System.Drawing.Size(106, 20)
        Me.Label金符28.Text = "金符28"
        '
        'Label金符18
        '
        Me.Label金符18.Location = New System.Drawing.Point(226, 138)
        Me.Label金符18.Name = "Label金符18"
        Me.Label金符18.Size = New System.Drawing.Size(106, 20)
        Me.Label金符18.Text = "金符18"
        '
        'Label金符16
        '
        Me.Label金符16.Location = New System.Drawing.Point(6, 162)
        Me.Label金符16.Name = "Label金符16"
        Me.Label金符16.Size = New System.Drawing.Size(106, 20)
        Me.Label金符16.Text = "金符16"
        '
        'Label金符14
        '
        Me.Label金符14.Location = New System.Drawing.Point(116, 162)
        Me.Label金符14.Name = "Label金符14"
        Me.Label金符14.Size = New System.Drawing.Size(106, 20)
        Me.Label金符14.Text = "金符14"
        '
        'Label金符10
        '
        Me.Label金符10.Location = New System.Drawing.Point(226, 162)
        Me.Label金符10.Name = "Label金符10"
        Me.Label金符10.Size = New System.Drawing.Size(106, 20)
        Me.Label金符10.Text = "金符10"
        '
        'Label金符065
        '
        Me.Label金符065.Location = New System.Drawing.Point(6, 186)
        Me.Label金符065.Name = "Label金符065"
        Me.Label金符065.Size = New System.Drawing.Size(106, 20)
        Me.Label金符065.Text = "金符065"
        '
        'Label金符00
        '
        Me.Label金符00.Location = New System.Drawing.Point(116, 186)
        Me.Label金符00.Name = "Label金符00"
        Me.Label金符00.Size = New System.Drawing.Size(106, 20)
        Me.Label金符00.Text = "金符00"
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(6, 18)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(106, 20)
        Me.Label92.Text = "Label92"
        '
        'Radio火打木３
        '
        Me.Radio火打木３.Location = New System.Drawing.Point(116, 18)
        Me.Radio火打木３.Name = "Radio火打木３"
        Me.Radio火打木３.Size = New System.Drawing.Size(106, 20)
        Me.Radio火打木３.TabIndex = 122
        Me.Radio火打木３.Tag = 5
        Me.Radio火打木３.Text = "火打木３"
        Me.Radio火打木３.UseVisualStyleBackColor = True
        '
        'Radio火打木２
        '
        Me.Radio火打木２.Location = New System.Drawing.Point(226, 18)
        Me.Radio火打木２.Name = "Radio火打木２"
        Me.Radio火打木２.Size = New System.Drawing.Size(106, 20)
        Me.Radio火打木２.TabIndex = 123
        Me.Radio火打木２.Tag = 4
        Me.Radio火打木２.Text = "火打木２"
        Me.Radio火打木２.UseVisualStyleBackColor = True
        '
        'Radio火打木１
        '
        Me.Radio火打木１.Location = New System.Drawing.Point(6, 42)
        Me.Radio火打木１.Name = "Radio火打木１"
        Me.Radio火打木１.Size = New System.Drawing.Size(106, 20)
        Me.Radio火打木１.TabIndex = 124
        Me.Radio火打木１.Tag = 3
        Me.Radio火打木１.Text = "火打木１"
        Me.Radio火打木１.UseVisualStyleBackColor = True
        '
        'Radio火打金３
        '
        Me.Radio火打金３.Location = New System.Drawing.Point(116, 42)
        Me.Radio火打金３.Name = "Radio火打金３"
        Me.Radio火打金３.Size = New System.Drawing.Size(106, 20)
        Me.Radio火打金３.TabIndex = 125
        Me.Radio火打金３.Tag = 2
        Me.Radio火打金３.Text = "火打金３"
        Me.Radio火打金３.UseVisualStyleBackColor = True
        '
        'Radio火打金２
        '
        Me.Radio火打金２.Location = New System.Drawing.Point(226, 42)
        Me.Radio火打金２.Name = "Radio火打金２"
        Me.Radio火打金２.Size = New System.Drawing.Size(106, 20)
        Me.Radio火打金２.TabIndex = 126
        Me.Radio火打金２.Tag = 1
        Me.Radio火打金２.Text = "火打金２"
        Me.Radio火打金２.UseVisualStyleBackColor = True
        '
        'Radio火打金１
        '
        Me.Radio火打金１.Location = New System.Drawing.Point(6, 66)
        Me.Radio火打金１.Name = "Radio火打金１"
        Me.Radio火打金１.Size = New System.Drawing.Size(106, 20)
        Me.Radio火打金１.TabIndex = 127
        Me.Radio火打金１.Tag = 0
        Me.Radio火打金１.Text = "火打金１"
        Me.Radio火打金１.UseVisualStyleBackColor = True
        '
        'Radio面材０
        '
        Me.Radio面材０.Location = New System.Drawing.Point(6, 18)
        Me.Radio面材０.Name = "Radio面材０"
        Me.Radio面材０.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材０.TabIndex = 128
        Me.Radio面材０.Text = "面材０"
        Me.Radio面材０.UseVisualStyleBackColor = True
        '
        'Radio面材２０
        '
        Me.Radio面材２０.Location = New System.Drawing.Point(116, 18)
        Me.Radio面材２０.Name = "Radio面材２０"
        Me.Radio面材２０.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材２０.TabIndex = 129
        Me.Radio面材２０.Text = "面材２０"
        Me.Radio面材２０.UseVisualStyleBackColor = True
        '
        'Radio面材１９
        '
        Me.Radio面材１９.Location = New System.Drawing.Point(226, 18)
        Me.Radio面材１９.Name = "Radio面材１９"
        Me.Radio面材１９.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１９.TabIndex = 130
        Me.Radio面材１９.Text = "面材１９"
        Me.Radio面材１９.UseVisualStyleBackColor = True
        '
        'Radio面材１８
        '
        Me.Radio面材１８.Location = New System.Drawing.Point(6, 42)
        Me.Radio面材１８.Name = "Radio面材１８"
        Me.Radio面材１８.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１８.TabIndex = 131
        Me.Radio面材１８.Text = "面材１８"
        Me.Radio面材１８.UseVisualStyleBackColor = True
        '
        'Radio面材１７
        '
        Me.Radio面材１７.Location = New System.Drawing.Point(116, 42)
        Me.Radio面材１７.Name = "Radio面材１７"
        Me.Radio面材１７.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１７.TabIndex = 132
        Me.Radio面材１７.Text = "面材１７"
        Me.Radio面材１７.UseVisualStyleBackColor = True
        '
        'Radio面材１６
        '
        Me.Radio面材１６.Location = New System.Drawing.Point(226, 42)
        Me.Radio面材１６.Name = "Radio面材１６"
        Me.Radio面材１６.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１６.TabIndex = 133
        Me.Radio面材１６.Text = "面材１６"
        Me.Radio面材１６.UseVisualStyleBackColor = True
        '
        'Radio面材１５
        '
        Me.Radio面材１５.Location = New System.Drawing.Point(6, 66)
        Me.Radio面材１５.Name = "Radio面材１５"
        Me.Radio面材１５.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１５.TabIndex = 134
        Me.Radio面材１５.Text = "面材１５"
        Me.Radio面材１５.UseVisualStyleBackColor = True
        '
        'Radio面材１４
        '
        Me.Radio面材１４.Location = New System.Drawing.Point(116, 66)
        Me.Radio面材１４.Name = "Radio面材１４"
        Me.Radio面材１４.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１４.TabIndex = 135
        Me.Radio面材１４.Text = "面材１４"
        Me.Radio面材１４.UseVisualStyleBackColor = True
        '
        'Radio面材１３
        '
        Me.Radio面材１３.Location = New System.Drawing.Point(226, 66)
        Me.Radio面材１３.Name = "Radio面材１３"
        Me.Radio面材１３.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１３.TabIndex = 136
        Me.Radio面材１３.Text = "面材１３"
        Me.Radio面材１３.UseVisualStyleBackColor = True
        '
        'Radio面材１２
        '
        Me.Radio面材１２.Location = New System.Drawing.Point(6, 90)
        Me.Radio面材１２.Name = "Radio面材１２"
        Me.Radio面材１２.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１２.TabIndex = 137
        Me.Radio面材１２.Text = "面材１２"
        Me.Radio面材１２.UseVisualStyleBackColor = True
        '
        'Radio面材１１
        '
        Me.Radio面材１１.Location = New System.Drawing.Point(116, 90)
        Me.Radio面材１１.Name = "Radio面材１１"
        Me.Radio面材１１.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１１.TabIndex = 138
        Me.Radio面材１１.Text = "面材１１"
        Me.Radio面材１１.UseVisualStyleBackColor = True
        '
        'Radio面材１０
        '
        Me.Radio面材１０.Location = New System.Drawing.Point(226, 90)
        Me.Radio面材１０.Name = "Radio面材１０"
        Me.Radio面材１０.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１０.TabIndex = 139
        Me.Radio面材１０.Text = "面材１０"
        Me.Radio面材１０.UseVisualStyleBackColor = True
        '
        'Radio面材９
        '
        Me.Radio面材９.Location = New System.Drawing.Point(6, 114)
        Me.Radio面材９.Name = "Radio面材９"
        Me.Radio面材９.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材９.TabIndex = 140
        Me.Radio面材９.Text = "面材９"
        Me.Radio面材９.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(6, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(106, 20)
        Me.Label31.Text = "Label31"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(116, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(106, 20)
        Me.Label30.Text = "Label30"
        '
        'Radio面材７
        '
        Me.Radio面材７.Location = New System.Drawing.Point(116, 114)
        Me.Radio面材７.Name = "Radio面材７"
        Me.Radio面材７.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材７.TabIndex = 141
        Me.Radio面材７.Text = "面材７"
        Me.Radio面材７.UseVisualStyleBackColor = True
        '
        'Radio面材６
        '
        Me.Radio面材６.Location = New System.Drawing.Point(226, 114)
        Me.Radio面材６.Name = "Radio面材６"
        Me.Radio面材６.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材６.TabIndex = 142
        Me.Radio面材６.Text = "面材６"
        Me.Radio面材６.UseVisualStyleBackColor = True
        '
        'Radio面材５
        '
        Me.Radio面材５.Location = New System.Drawing.Point(6, 138)
        Me.Radio面材５.Name = "Radio面材５"
        Me.Radio面材５.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材５.TabIndex = 143
        Me.Radio面材５.Text = "面材５"
        Me.Radio面材５.UseVisualStyleBackColor = True
        '
        'Radio面材４
        '
        Me.Radio面材４.Location = New System.Drawing.Point(116, 138)
        Me.Radio面材４.Name = "Radio面材４"
        Me.Radio面材４.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材４.TabIndex = 144
        Me.Radio面材４.Text = "面材４"
        Me.Radio面材４.UseVisualStyleBackColor = True
        '
        'Radio面材３
        '
        Me.Radio面材３.Location = New System.Drawing.Point(226, 138)
        Me.Radio面材３.Name = "Radio面材３"
        Me.Radio面材３.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材３.TabIndex = 145
        Me.Radio面材３.Text = "面材３"
        Me.Radio面材３.UseVisualStyleBackColor = True
        '
        'Radio面材２
        '
        Me.Radio面材２.Location = New System.Drawing.Point(6, 162)
        Me.Radio面材２.Name = "Radio面材２"
        Me.Radio面材２.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材２.TabIndex = 146
        Me.Radio面材２.Text = "面材２"
        Me.Radio面材２.UseVisualStyleBackColor = True
        '
        'Radio面材８
        '
        Me.Radio面材８.Location = New System.Drawing.Point(116, 162)
        Me.Radio面材８.Name = "Radio面材８"
        Me.Radio面材８.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材８.TabIndex = 147
        Me.Radio面材８.Text = "面材８"
        Me.Radio面材８.UseVisualStyleBackColor = True
        '
        'Radio面材１
        '
        Me.Radio面材１.Location = New System.Drawing.Point(226, 162)
        Me.Radio面材１.Name = "Radio面材１"
        Me.Radio面材１.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材１.TabIndex = 148
        Me.Radio面材１.Text = "面材１"
        Me.Radio面材１.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Label32)
        Me.GroupBox25.Controls.Add(Me.Label33)
        Me.GroupBox25.Controls.Add(Me.Text火打Ｙオフセット)
        Me.GroupBox25.Controls.Add(Me.Text火打Ｘオフセット)
        Me.GroupBox25.Location = New System.Drawing.Point(6, 90)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(342, 72)
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "GroupBox25"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(6, 18)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(106, 20)
        Me.Label32.Text = "Label32"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(116, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(106, 20)
        Me.Label33.Text = "Label33"
        '
        'Text火打Ｙオフセット
        '
        Me.Text火打Ｙオフセット.Location = New System.Drawing.Point(226, 18)
        Me.Text火打Ｙオフセット.Name = "Text火打Ｙオフセット"
        Me.Text火打Ｙオフセット.Size = New System.Drawing.Size(80, 19)
        Me.Text火打Ｙオフセット.TabIndex = 149
        '
        'Text火打Ｘオフセット
        '
        Me.Text火打Ｘオフセット.Location = New System.Drawing.Point(6, 42)
        Me.Text火打Ｘオフセット.Name = "Text火打Ｘオフセット"
        Me.Text火打Ｘオフセット.Size = New System.Drawing.Size(80, 19)
        Me.Text火打Ｘオフセット.TabIndex = 150
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.Checkゾーン２)
        Me.GroupBox31.Controls.Add(Me.Label67)
        Me.GroupBox31.Controls.Add(Me.Label71)
        Me.GroupBox31.Controls.Add(Me.Label72)
        Me.GroupBox31.Controls.Add(Me.Textゾーン２補正距離)
        Me.GroupBox31.Controls.Add(Me.Textゾーン２補正床倍)
        Me.GroupBox31.Controls.Add(Me.Textゾーン２補正種類)
        Me.GroupBox31.Controls.Add(Me.Label最短距離)
        Me.GroupBox31.Controls.Add(Me.Label区画線間距離)
        Me.GroupBox31.Controls.Add(Me.Label63)
        Me.GroupBox31.Controls.Add(Me.Label62)
        Me.GroupBox31.Controls.Add(Me.Label61)
        Me.GroupBox31.Controls.Add(Me.Label60)
        Me.GroupBox31.Controls.Add(Me.Label59)
        Me.GroupBox31.Controls.Add(Me.Label58)
        Me.GroupBox31.Controls.Add(Me.Text最短距離２)
        Me.GroupBox31.Controls.Add(Me.Text最短距離１)
        Me.GroupBox31.Controls.Add(Me.Text区画面積)
        Me.GroupBox31.Controls.Add(Me.Label68)
        Me.GroupBox31.Controls.Add(Me.Label69)
        Me.GroupBox31.Controls.Add(Me.Label70)
        Me.GroupBox31.Controls.Add(Me.Textゾーン１補正距離)
        Me.GroupBox31.Controls.Add(Me.Textゾーン１補正床倍)
        Me.GroupBox31.Controls.Add(Me.Textゾーン１補正種類)
        Me.GroupBox31.Location = New System.Drawing.Point(6, 42)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(342, 216)
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "GroupBox31"
        '
        'Checkゾーン２
        '
        Me.Checkゾーン２.Location = New System.Drawing.Point(6, 18)
        Me.Checkゾーン２.Name = "Checkゾーン２"
        Me.Checkゾーン２.Size = New System.Drawing.Size(106, 20)
        Me.Checkゾーン２.TabIndex = 151
        Me.Checkゾーン２.Text = "ゾーン２"
        Me.Checkゾーン２.UseVisualStyleBackColor = True
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(116, 18)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(106, 20)
        Me.Label67.Text = "Label67"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(226, 18)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(106, 20)
        Me.Label71.Text = "Label71"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(6, 42)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(106, 20)
        Me.Label72.Text = "Label72"
        '
        'Textゾーン２補正距離
        '
        Me.Textゾーン２補正距離.Location = New System.Drawing.Point(116, 42)
        Me.Textゾーン２補正距離.Name = "Textゾーン２補正距離"
        Me.Textゾーン２補正距離.Size = New System.Drawing.Size(80, 19)
        Me.Textゾーン２補正距離.TabIndex = 152
        '
        'Textゾーン２補正床倍
        '
        Me.Textゾーン２補正床倍.Location = New System.Drawing.Point(226, 42)
        Me.Textゾーン２補正床倍.Name = "Textゾーン２補正床倍"
        Me.Textゾーン２補正床倍.Size = New System.Drawing.Size(80, 19)
        Me.Textゾーン２補正床倍.TabIndex = 153
        '
        'Textゾーン２補正種類
        '
        Me.Textゾーン２補正種類.Location = New System.Drawing.Point(6, 66)
        Me.Textゾーン２補正種類.Name = "Textゾーン２補正種類"
        Me.Textゾーン２補正種類.Size = New System.Drawing.Size(80, 19)
        Me.Textゾーン２補正種類.TabIndex = 154
        '
        'Label最短距離
        '
        Me.Label最短距離.Location = New System.Drawing.Point(116, 66)
        Me.Label最短距離.Name = "Label最短距離"
        Me.Label最短距離.Size = New System.Drawing.Size(106, 20)
        Me.Label最短距離.Text = "最短距離"
        '
        'Label区画線間距離
        '
        Me.Label区画線間距離.Location = New System.Drawing.Point(226, 66)
        Me.Label区画線間距離.Name = "Label区画線間距離"
        Me.Label区画線間距離.Size = New System.Drawing.Size(106, 20)
        Me.Label区画線間距離.Text = "区画線間距離"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(6, 90)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(106, 20)
        Me.Label63.Text = "Label63"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(116, 90)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(106, 20)
        Me.Label62.Text = "Label62"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(226, 90)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(106, 20)
        Me.Label61.Text = "Label61"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(6, 114)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(106, 20)
        Me.Label60.Text = "Label60"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(116, 114)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(106, 20)
        Me.Label59.Text = "Label59"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(226, 114)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(106, 20)
        Me.Label58.Text = "Label58"
        '
        'Text最短距離２
        '
        Me.Text最短距離２.Location = New System.Drawing.Point(6, 138)
        Me.Text最短距離２.Name = "Text最短距離２"
        Me.Text最短距離２.Size = New System.Drawing.Size(80, 19)
        Me.Text最短距離２.TabIndex = 155
        '
        'Text最短距離１
        '
        Me.Text最短距離１.Location = New System.Drawing.Point(116, 138)
        Me.Text最短距離１.Name = "Text最短距離１"
        Me.Text最短距離１.Size = New System.Drawing.Size(80, 19)
        Me.Text最短距離１.TabIndex = 156
        '
        'Text区画面積
        '
        Me.Text区画面積.Location = New System.Drawing.Point(226, 138)
        Me.Text区画面積.Name = "Text区画面積"
        Me.Text区画面積.Size = New System.Drawing.Size(80, 19)
        Me.Text区画面積.TabIndex = 157
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(6, 162)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(106, 20)
        Me.Label68.Text = "Label68"
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(116, 162)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(106, 20)
        Me.Label69.Text = "Label69"
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(226, 162)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(106, 20)
        Me.Label70.Text = "Label70"
        '
        'Textゾーン１補正距離
        '
        Me.Textゾーン１補正距離.Location = New System.Drawing.Point(6, 186)
        Me.Textゾーン１補正距離.Name = "Textゾーン１補正距離"
        Me.Textゾーン１補正距離.Size = New System.Drawing.Size(80, 19)
        Me.Textゾーン１補正距離.TabIndex = 158
        '
        'Textゾーン１補正床倍
        '
        Me.Textゾーン１補正床倍.Location = New System.Drawing.Point(116, 186)
        Me.Textゾーン１補正床倍.Name = "Textゾーン１補正床倍"
        Me.Textゾーン１補正床倍.Size = New System.Drawing.Size(80, 19)
        Me.Textゾーン１補正床倍.TabIndex = 159
        '
        'Textゾーン１補正種類
        '
        Me.Textゾーン１補正種類.Location = New System.Drawing.Point(226, 186)
        Me.Textゾーン１補正種類.Name = "Textゾーン１補正種類"
        Me.Textゾーン１補正種類.Size = New System.Drawing.Size(80, 19)
        Me.Textゾーン１補正種類.TabIndex = 160
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.Label55)
        Me.GroupBox30.Controls.Add(Me.Label56)
        Me.GroupBox30.Controls.Add(Me.Label57)
        Me.GroupBox30.Controls.Add(Me.Text合成ゾーン２４距離)
        Me.GroupBox30.Controls.Add(Me.Text合成ゾーン２４床倍)
        Me.GroupBox30.Controls.Add(Me.Text合成ゾーン２４種類)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(342, 72)
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "GroupBox30"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(6, 18)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(106, 20)
        Me.Label55.Text = "Label55"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(116, 18)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(106, 20)
        Me.Label56.Text = "Label56"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(226, 18)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(106, 20)
        Me.Label57.Text = "Label57"
        '
        'Text合成ゾーン２４距離
        '
        Me.Text合成ゾーン２４距離.Location = New System.Drawing.Point(6, 42)
        Me.Text合成ゾーン２４距離.Name = "Text合成ゾーン２４距離"
        Me.Text合成ゾーン２４距離.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン２４距離.TabIndex = 161
        '
        'Text合成ゾーン２４床倍
        '
        Me.Text合成ゾーン２４床倍.Location = New System.Drawing.Point(116, 42)
        Me.Text合成ゾーン２４床倍.Name = "Text合成ゾーン２４床倍"
        Me.Text合成ゾーン２４床倍.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン２４床倍.TabIndex = 162
        '
        'Text合成ゾーン２４種類
        '
        Me.Text合成ゾーン２４種類.Location = New System.Drawing.Point(226, 42)
        Me.Text合成ゾーン２４種類.Name = "Text合成ゾーン２４種類"
        Me.Text合成ゾーン２４種類.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン２４種類.TabIndex = 163
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.Label51)
        Me.GroupBox29.Controls.Add(Me.Label52)
        Me.GroupBox29.Controls.Add(Me.Label53)
        Me.GroupBox29.Controls.Add(Me.Text合成ゾーン１３距離)
        Me.GroupBox29.Controls.Add(Me.Text合成ゾーン１３床倍)
        Me.GroupBox29.Controls.Add(Me.Text合成ゾーン１３種類)
        Me.GroupBox29.Location = New System.Drawing.Point(6, 94)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(342, 72)
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "GroupBox29"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(6, 18)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(106, 20)
        Me.Label51.Text = "Label51"
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(116, 18)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(106, 20)
        Me.Label52.Text = "Label52"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(226, 18)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(106, 20)
        Me.Label53.Text = "Label53"
        '
        'Text合成ゾーン１３距離
        '
        Me.Text合成ゾーン１３距離.Location = New System.Drawing.Point(6, 42)
        Me.Text合成ゾーン１３距離.Name = "Text合成ゾーン１３距離"
        Me.Text合成ゾーン１３距離.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン１３距離.TabIndex = 164
        '
        'Text合成ゾーン１３床倍
        '
        Me.Text合成ゾーン１３床倍.Location = New System.Drawing.Point(116, 42)
        Me.Text合成ゾーン１３床倍.Name = "Text合成ゾーン１３床倍"
        Me.Text合成ゾーン１３床倍.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン１３床倍.TabIndex = 165
        '
        'Text合成ゾーン１３種類
        '
        Me.Text合成ゾーン１３種類.Location = New System.Drawing.Point(226, 42)
        Me.Text合成ゾーン１３種類.Name = "Text合成ゾーン１３種類"
        Me.Text合成ゾーン１３種類.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン１３種類.TabIndex = 166
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Label46)
        Me.GroupBox28.Controls.Add(Me.Label47)
        Me.GroupBox28.Controls.Add(Me.Label48)
        Me.GroupBox28.Controls.Add(Me.Label49)
        Me.GroupBox28.Controls.Add(Me.Text合成ゾーン４床量)
        Me.GroupBox28.Controls.Add(Me.Text合成ゾーン４距離)
        Me.GroupBox28.Controls.Add(Me.Text合成ゾーン４床倍)
        Me.GroupBox28.Controls.Add(Me.Text合成ゾーン４種類)
        Me.GroupBox28.Location = New System.Drawing.Point(6, 170)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(342, 96)
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "GroupBox28"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(6, 18)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(106, 20)
        Me.Label46.Text = "Label46"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(116, 18)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(106, 20)
        Me.Label47.Text = "Label47"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(226, 18)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(106, 20)
        Me.Label48.Text = "Label48"
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(6, 42)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(106, 20)
        Me.Label49.Text = "Label49"
        '
        'Text合成ゾーン４床量
        '
        Me.Text合成ゾーン４床量.Location = New System.Drawing.Point(116, 42)
        Me.Text合成ゾーン４床量.Name = "Text合成ゾーン４床量"
        Me.Text合成ゾーン４床量.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン４床量.TabIndex = 167
        '
        'Text合成ゾーン４距離
        '
        Me.Text合成ゾーン４距離.Location = New System.Drawing.Point(226, 42)
        Me.Text合成ゾーン４距離.Name = "Text合成ゾーン４距離"
        Me.Text合成ゾーン４距離.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン４距離.TabIndex = 168
        Me.Text合成ゾーン４距離.Tag = 14
        '
        'Text合成ゾーン４床倍
        '
        Me.Text合成ゾーン４床倍.Location = New System.Drawing.Point(6, 66)
        Me.Text合成ゾーン４床倍.Name = "Text合成ゾーン４床倍"
        Me.Text合成ゾーン４床倍.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン４床倍.TabIndex = 169
        Me.Text合成ゾーン４床倍.Tag = 15
        '
        'Text合成ゾーン４種類
        '
        Me.Text合成ゾーン４種類.Location = New System.Drawing.Point(116, 66)
        Me.Text合成ゾーン４種類.Name = "Text合成ゾーン４種類"
        Me.Text合成ゾーン４種類.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン４種類.TabIndex = 170
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Label42)
        Me.GroupBox27.Controls.Add(Me.Label43)
        Me.GroupBox27.Controls.Add(Me.Label44)
        Me.GroupBox27.Controls.Add(Me.Label45)
        Me.GroupBox27.Controls.Add(Me.Text合成ゾーン３床量)
        Me.GroupBox27.Controls.Add(Me.Text合成ゾーン３距離)
        Me.GroupBox27.Controls.Add(Me.Text合成ゾーン３床倍)
        Me.GroupBox27.Controls.Add(Me.Text合成ゾーン３種類)
        Me.GroupBox27.Location = New System.Drawing.Point(6, 270)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(342, 96)
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "GroupBox27"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(6, 18)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(106, 20)
        Me.Label42.Text = "Label42"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(116, 18)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(106, 20)
        Me.Label43.Text = "Label43"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(226, 18)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(106, 20)
        Me.Label44.Text = "Label44"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(6, 42)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(106, 20)
        Me.Label45.Text = "Label45"
        '
        'Text合成ゾーン３床量
        '
        Me.Text合成ゾーン３床量.Location = New System.Drawing.Point(116, 42)
        Me.Text合成ゾーン３床量.Name = "Text合成ゾーン３床量"
        Me.Text合成ゾーン３床量.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン３床量.TabIndex = 171
        '
        'Text合成ゾーン３距離
        '
        Me.Text合成ゾーン３距離.Location = New System.Drawing.Point(226, 42)
        Me.Text合成ゾーン３距離.Name = "Text合成ゾーン３距離"
        Me.Text合成ゾーン３距離.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン３距離.TabIndex = 172
        Me.Text合成ゾーン３距離.Tag = 10
        '
        'Text合成ゾーン３床倍
        '
        Me.Text合成ゾーン３床倍.Location = New System.Drawing.Point(6, 66)
        Me.Text合成ゾーン３床倍.Name = "Text合成ゾーン３床倍"
        Me.Text合成ゾーン３床倍.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン３床倍.TabIndex = 173
        Me.Text合成ゾーン３床倍.Tag = 11
        '
        'Text合成ゾーン３種類
        '
        Me.Text合成ゾーン３種類.Location = New System.Drawing.Point(116, 66)
        Me.Text合成ゾーン３種類.Name = "Text合成ゾーン３種類"
        Me.Text合成ゾーン３種類.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン３種類.TabIndex = 174
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Label38)
        Me.GroupBox26.Controls.Add(Me.Label39)
        Me.GroupBox26.Controls.Add(Me.Label40)
        Me.GroupBox26.Controls.Add(Me.Label41)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン２床量)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン２距離)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン２床倍)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン２種類)
        Me.GroupBox26.Controls.Add(Me.Label37)
        Me.GroupBox26.Controls.Add(Me.Label36)
        Me.GroupBox26.Controls.Add(Me.Label35)
        Me.GroupBox26.Controls.Add(Me.Label34)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン１床量)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン１距離)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン１床倍)
        Me.GroupBox26.Controls.Add(Me.Text合成ゾーン１種類)
        Me.GroupBox26.Location = New System.Drawing.Point(6, 370)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(342, 168)
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "GroupBox26"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(6, 18)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(106, 20)
        Me.Label38.Text = "Label38"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(116, 18)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(106, 20)
        Me.Label39.Text = "Label39"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(226, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(106, 20)
        Me.Label40.Text = "Label40"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(6, 42)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(106, 20)
        Me.Label41.Text = "Label41"
        '
        'Text合成ゾーン２床量
        '
        Me.Text合成ゾーン２床量.Location = New System.Drawing.Point(116, 42)
        Me.Text合成ゾーン２床量.Name = "Text合成ゾーン２床量"
        Me.Text合成ゾーン２床量.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン２床量.TabIndex = 175
        '
        'Text合成ゾーン２距離
        '
        Me.Text合成ゾーン２距離.Location = New System.Drawing.Point(226, 42)
        Me.Text合成ゾーン２距離.Name = "Text合成ゾーン２距離"
        Me.Text合成ゾーン２距離.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン２距離.TabIndex = 176
        Me.Text合成ゾーン２距離.Tag = 6
        '
        'Text合成ゾーン２床倍
        '
        Me.Text合成ゾーン２床倍.Location = New System.Drawing.Point(6, 66)
        Me.Text合成ゾーン２床倍.Name = "Text合成ゾーン２床倍"
        Me.Text合成ゾーン２床倍.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン２床倍.TabIndex = 177
        Me.Text合成ゾーン２床倍.Tag = 7
        '
        'Text合成ゾーン２種類
        '
        Me.Text合成ゾーン２種類.Location = New System.Drawing.Point(116, 66)
        Me.Text合成ゾーン２種類.Name = "Text合成ゾーン２種類"
        Me.Text合成ゾーン２種類.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン２種類.TabIndex = 178
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(226, 66)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(106, 20)
        Me.Label37.Text = "Label37"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(6, 90)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(106, 20)
        Me.Label36.Text = "Label36"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(116, 90)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(106, 20)
        Me.Label35.Text = "Label35"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(226, 90)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(106, 20)
        Me.Label34.Text = "Label34"
        '
        'Text合成ゾーン１床量
        '
        Me.Text合成ゾーン１床量.Location = New System.Drawing.Point(6, 114)
        Me.Text合成ゾーン１床量.Name = "Text合成ゾーン１床量"
        Me.Text合成ゾーン１床量.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン１床量.TabIndex = 179
        '
        'Text合成ゾーン１距離
        '
        Me.Text合成ゾーン１距離.Location = New System.Drawing.Point(116, 114)
        Me.Text合成ゾーン１距離.Name = "Text合成ゾーン１距離"
        Me.Text合成ゾーン１距離.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン１距離.TabIndex = 180
        Me.Text合成ゾーン１距離.Tag = 2
        '
        'Text合成ゾーン１床倍
        '
        Me.Text合成ゾーン１床倍.Location = New System.Drawing.Point(226, 114)
        Me.Text合成ゾーン１床倍.Name = "Text合成ゾーン１床倍"
        Me.Text合成ゾーン１床倍.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン１床倍.TabIndex = 181
        Me.Text合成ゾーン１床倍.Tag = 3
        '
        'Text合成ゾーン１種類
        '
        Me.Text合成ゾーン１種類.Location = New System.Drawing.Point(6, 138)
        Me.Text合成ゾーン１種類.Name = "Text合成ゾーン１種類"
        Me.Text合成ゾーン１種類.Size = New System.Drawing.Size(80, 19)
        Me.Text合成ゾーン１種類.TabIndex = 182
        '
        'Button設定
        '
        Me.Button設定.Location = New System.Drawing.Point(1086, 1206)
        Me.Button設定.Name = "Button設定"
        Me.Button設定.Size = New System.Drawing.Size(75, 23)
        Me.Button設定.TabIndex = 183
        Me.Button設定.Text = "設定"
        Me.Button設定.UseVisualStyleBackColor = True
        '
        'Button終了
        '
        Me.Button終了.Location = New System.Drawing.Point(6, 1760)
        Me.Button終了.Name = "Button終了"
        Me.Button終了.Size = New System.Drawing.Size(75, 23)
        Me.Button終了.TabIndex = 184
        Me.Button終了.Text = "終了"
        Me.Button終了.UseVisualStyleBackColor = True
        '
        'Button呼出
        '
        Me.Button呼出.Location = New System.Drawing.Point(87, 1760)
        Me.Button呼出.Name = "Button呼出"
        Me.Button呼出.Size = New System.Drawing.Size(75, 23)
        Me.Button呼出.TabIndex = 185
        Me.Button呼出.Text = ma.ml.ү()
        Me.Button呼出.UseVisualStyleBackColor = True
        '
        'Button合成
        '
        Me.Button合成.Location = New System.Drawing.Point(168, 1760)
        Me.Button合成.Name = "Button合成"
        Me.Button合成.Size = New System.Drawing.Size(75, 23)
        Me.Button合成.TabIndex = 186
        Me.Button合成.Text = "合成"
        Me.Button合成.UseVisualStyleBackColor = True
        '
        'Button転写
        '
        Me.Button転写.Location = New System.Drawing.Point(249, 1760)
        Me.Button転写.Name = "Button転写"
        Me.Button転写.Size = New System.Drawing.Size(75, 23)
        Me.Button転写.TabIndex = 187
        Me.Button転写.Text = "転写"
        Me.Button転写.UseVisualStyleBackColor = True
        '
        'Text区画名称
        '
        Me.Text区画名称.Location = New System.Drawing.Point(6, 18)
        Me.Text区画名称.Name = "Text区画名称"
        Me.Text区画名称.Size = New System.Drawing.Size(80, 19)
        Me.Text区画名称.TabIndex = 188
        '
        'Radio面材４５
        '
        Me.Radio面材４５.Location = New System.Drawing.Point(6, 186)
        Me.Radio面材４５.Name = "Radio面材４５"
        Me.Radio面材４５.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材４５.TabIndex = 189
        Me.Radio面材４５.Text = "面材４５"
        Me.Radio面材４５.UseVisualStyleBackColor = True
        '
        'Radio面材４４
        '
        Me.Radio面材４４.Location = New System.Drawing.Point(116, 186)
        Me.Radio面材４４.Name = "Radio面材４４"
        Me.Radio面材４４.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材４４.TabIndex = 190
        Me.Radio面材４４.Text = "面材４４"
        Me.Radio面材４４.UseVisualStyleBackColor = True
        '
        'Radio面材４３
        '
        Me.Radio面材４３.Location = New System.Drawing.Point(226, 186)
        Me.Radio面材４３.Name = "Radio面材４３"
        Me.Radio面材４３.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材４３.TabIndex = 191
        Me.Radio面材４３.Text = "面材４３"
        Me.Radio面材４３.UseVisualStyleBackColor = True
        '
        'Radio面材４２
        '
        Me.Radio面材４２.Location = New System.Drawing.Point(6, 210)
        Me.Radio面材４２.Name = "Radio面材４２"
        Me.Radio面材４２.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材４２.TabIndex = 192
        Me.Radio面材４２.Text = "面材４２"
        Me.Radio面材４２.UseVisualStyleBackColor = True
        '
        'Radio面材４１
        '
        Me.Radio面材４１.Location = New System.Drawing.Point(116, 210)
        Me.Radio面材４１.Name = "Radio面材４１"
        Me.Radio面材４１.Size = New System.Drawing.Size(106, 20)
        Me.Radio面材４１.TabIndex = 193
        Me.Radio面材４１.Text = "面材４１"
        Me.Radio面材４１.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(116, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 20)
        Me.Label7.Text = "Label7"
        '
        'Group胴差し柱接合
        '
        Me.Group胴差し柱接合.Controls.Add(Me.Label19)
        Me.Group胴差し柱接合.Controls.Add(Me.Label18)
        Me.Group胴差し柱接合.Controls.Add(Me.Label出隅１)
        Me.Group胴差し柱接合.Controls.Add(Me.Label出隅２)
        Me.Group胴差し柱接合.Controls.Add(Me.RadioT3)
        Me.Group胴差し柱接合.Controls.Add(Me.RadioT2)
        Me.Group胴差し柱接合.Controls.Add(Me.RadioT1)
        Me.Group胴差し柱接合.Controls.Add(Me.Radioなし)
        Me.Group胴差し柱接合.Location = New System.Drawing.Point(330, 1760)
        Me.Group胴差し柱接合.Name = "Group胴差し柱接合"
        Me.Group胴差し柱接合.Size = New System.Drawing.Size(342, 96)
        Me.Group胴差し柱接合.TabStop = False
        Me.Group胴差し柱接合.Text = "胴差し柱接合"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(6, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(106, 20)
        Me.Label19.Text = "Label19"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(116, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 20)
        Me.Label18.Text = "Label18"
        '
        'Label出隅１
        '
        Me.Label出隅１.Location = New System.Drawing.Point(226, 18)
        Me.Label出隅１.Name = "Label出隅１"
        Me.Label出隅１.Size = New System.Drawing.Size(106, 20)
        Me.Label出隅１.Text = "出隅１"
        '
        'Label出隅２
        '
        Me.Label出隅２.Location = New System.Drawing.Point(6, 42)
        Me.Label出隅２.Name = "Label出隅２"
        Me.Label出隅２.Size = New System.Drawing.Size(106, 20)
        Me.Label出隅２.Text = "出隅２"
        '
        'RadioT3
        '
        Me.RadioT3.Location = New System.Drawing.Point(116, 42)
        Me.RadioT3.Name = "RadioT3"
        Me.RadioT3.Size = New System.Drawing.Size(106, 20)
        Me.RadioT3.TabIndex = 194
        Me.RadioT3.Tag = 2
        Me.RadioT3.Text = "T3"
        Me.RadioT3.UseVisualStyleBackColor = True
        '
        'RadioT2
        '
        Me.RadioT2.Location = New System.Drawing.Point(226, 42)
        Me.RadioT2.Name = "RadioT2"
        Me.RadioT2.Size = New System.Drawing.Size(106, 20)
        Me.RadioT2.TabIndex = 195
        Me.RadioT2.Tag = 1
        Me.RadioT2.Text = "T2"
        Me.RadioT2.UseVisualStyleBackColor = True
        '
        'RadioT1
        '
        Me.RadioT1.Location = New System.Drawing.Point(6, 66)
        Me.RadioT1.Name = "RadioT1"
        Me.RadioT1.Size = New System.Drawing.Size(106, 20)
        Me.RadioT1.TabIndex = 196
        Me.RadioT1.Tag = 0
        Me.RadioT1.Text = "T1"
        Me.RadioT1.UseVisualStyleBackColor = True
        '
        'Radioなし
        '
        Me.Radioなし.Location = New System.Drawing.Point(116, 66)
        Me.Radioなし.Name = "Radioなし"
        Me.Radioなし.Size = New System.Drawing.Size(106, 20)
        Me.Radioなし.TabIndex = 197
        Me.Radioなし.Tag = 3
        Me.Radioなし.Text = "なし"
        Me.Radioなし.UseVisualStyleBackColor = True
        '
        'Group布基礎仕様
        '
        Me.Group布基礎仕様.Controls.Add(Me.Radio布２階建以上)
        Me.Group布基礎仕様.Controls.Add(Me.Radio布平家部)
        Me.Group布基礎仕様.Controls.Add(Me.Radio布算定無し)
        Me.Group布基礎仕様.Location = New System.Drawing.Point(678, 1760)
        Me.Group布基礎仕様.Name = "Group布基礎仕様"
        Me.Group布基礎仕様.Size = New System.Drawing.Size(342, 48)
        Me.Group布基礎仕様.TabStop = False
        Me.Group布基礎仕様.Text = "布基礎仕様"
        '
        'Radio布２階建以上
        '
        Me.Radio布２階建以上.Location = New System.Drawing.Point(6, 18)
        Me.Radio布２階建以上.Name = "Radio布２階建以上"
        Me.Radio布２階建以上.Size = New System.Drawing.Size(106, 20)
        Me.Radio布２階建以上.TabIndex = 198
        Me.Radio布２階建以上.Text = "布２階建以上"
        Me.Radio布２階建以上.UseVisualStyleBackColor = True
        '
        'Radio布平家部
        '
        Me.Radio布平家部.Location = New System.Drawing.Point(116, 18)
        Me.Radio布平家部.Name = "Radio布平家部"
        Me.Radio布平家部.Size = New System.Drawing.Size(106, 20)
        Me.Radio布平家部.TabIndex = 199
        Me.Radio布平家部.Text = "布平家部"
        Me.Radio布平家部.UseVisualStyleBackColor = True
        '
        'Radio布算定無し
        '
        Me.Radio布算定無し.Location = New System.Drawing.Point(226, 18)
        Me.Radio布算定無し.Name = "Radio布算定無し"
        Me.Radio布算定無し.Size = New System.Drawing.Size(106, 20)
        Me.Radio布算定無し.TabIndex = 200
        Me.Radio布算定無し.Text = "布算定無し"
        Me.Radio布算定無し.UseVisualStyleBackColor = True
        '
        'TextＸ方向長
        '
        Me.TextＸ方向長.Location = New System.Drawing.Point(50, 16)
        Me.TextＸ方向長.Name = "TextＸ方向長"
        Me.TextＸ方向長.Size = New System.Drawing.Size(60, 19)
        Me.TextＸ方向長.TabIndex = 201
        '
        'Button計算
        '
        Me.Button計算.Location = New System.Drawing.Point(1026, 1760)
        Me.Button計算.Name = "Button計算"
        Me.Button計算.Size = New System.Drawing.Size(75, 23)
        Me.Button計算.TabIndex = 202
        Me.Button計算.Text = "計算"
        Me.Button計算.UseVisualStyleBackColor = True
        '
        'Group壁線方向距離
        '
        Me.Group壁線方向距離.Controls.Add(Me.Button床区画線変更)
        Me.Group壁線方向距離.Controls.Add(Me.Text壁線方向距離変更)
        Me.Group壁線方向距離.Controls.Add(Me.Radio壁線方向基点2)
        Me.Group壁線方向距離.Controls.Add(Me.Radio壁線方向基点1)
        Me.Group壁線方向距離.Location = New System.Drawing.Point(6, 1862)
        Me.Group壁線方向距離.Name = "Group壁線方向距離"
        Me.Group壁線方向距離.Size = New System.Drawing.Size(342, 72)
        Me.Group壁線方向距離.TabStop = False
        Me.Group壁線方向距離.Text = "壁線方向距離"
        '
        'Button床区画線変更
        '
        Me.Button床区画線変更.Location = New System.Drawing.Point(6, 18)
        Me.Button床区画線変更.Name = "Button床区画線変更"
        Me.Button床区画線変更.Size = New System.Drawing.Size(75, 23)
        Me.Button床区画線変更.TabIndex = 203
        Me.Button床区画線変更.Text = "床区画線変更"
        Me.Button床区画線変更.UseVisualStyleBackColor = True
        '
        'Text壁線方向距離変更
        '
        Me.Text壁線方向距離変更.Location = New System.Drawing.Point(116, 18)
        Me.Text壁線方向距離変更.Name = "Text壁線方向距離変更"
        Me.Text壁線方向距離変更.Size = New System.Drawing.Size(80, 19)
        Me.Text壁線方向距離変更.TabIndex = 204
        '
        'Radio壁線方向基点2
        '
        Me.Radio壁線方向基点2.Location = New System.Drawing.Point(226, 18)
        Me.Radio壁線方向基点2.Name = "Radio壁線方向基点2"
        Me.Radio壁線方向基点2.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁線方向基点2.TabIndex = 205
        Me.Radio壁線方向基点2.Tag = 2
        Me.Radio壁線方向基点2.Text = "壁線方向基点2"
        Me.Radio壁線方向基点2.UseVisualStyleBackColor = True
        '
        'Radio壁線方向基点1
        '
        Me.Radio壁線方向基点1.Location = New System.Drawing.Point(6, 42)
        Me.Radio壁線方向基点1.Name = "Radio壁線方向基点1"
        Me.Radio壁線方向基点1.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁線方向基点1.TabIndex = 206
        Me.Radio壁線方向基点1.Tag = 1
        Me.Radio壁線方向基点1.Text = "壁線方向基点1"
        Me.Radio壁線方向基点1.UseVisualStyleBackColor = True
        '
        'Button呼出2
        '
        Me.Button呼出2.Location = New System.Drawing.Point(354, 1862)
        Me.Button呼出2.Name = "Button呼出2"
        Me.Button呼出2.Size = New System.Drawing.Size(75, 23)
        Me.Button呼出2.TabIndex = 207
        Me.Button呼出2.Text = ma.ml.ґ()
        Me.Button呼出2.UseVisualStyleBackColor = True
        '
        'Button初期
        '
        Me.Button初期.Location = New System.Drawing.Point(435, 1862)
        Me.Button初期.Name = "Button初期"
        Me.Button初期.Size = New System.Drawing.Size(75, 23)
        Me.Button初期.TabIndex = 208
        Me.Button初期.Text = "初期"
        Me.Button初期.UseVisualStyleBackColor = True
        '
        'Group壁仕様
        '
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様8)
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様7)
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様6)
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様5)
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様4)
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様3)
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様2)
        Me.Group壁仕様.Controls.Add(Me.Radio壁仕様1)
        Me.Group壁仕様.Location = New System.Drawing.Point(516, 1862)
        Me.Group壁仕様.Name = "Group壁仕様"
        Me.Group壁仕様.Size = New System.Drawing.Size(342, 96)
        Me.Group壁仕様.TabStop = False
        Me.Group壁仕様.Text = "壁仕様"
        '
        'Radio壁仕様8
        '
        Me.Radio壁仕様8.Location = New System.Drawing.Point(6, 18)
        Me.Radio壁仕様8.Name = "Radio壁仕様8"
        Me.Radio壁仕様8.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様8.TabIndex = 209
        Me.Radio壁仕様8.Text = "壁仕様8"
        Me.Radio壁仕様8.UseVisualStyleBackColor = True
        '
        'Radio壁仕様7
        '
        Me.Radio壁仕様7.Location = New System.Drawing.Point(116, 18)
        Me.Radio壁仕様7.Name = "Radio壁仕様7"
        Me.Radio壁仕様7.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様7.TabIndex = 210
        Me.Radio壁仕様7.Text = "壁仕様7"
        Me.Radio壁仕様7.UseVisualStyleBackColor = True
        '
        'Radio壁仕様6
        '
        Me.Radio壁仕様6.Location = New System.Drawing.Point(226, 18)
        Me.Radio壁仕様6.Name = "Radio壁仕様6"
        Me.Radio壁仕様6.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様6.TabIndex = 211
        Me.Radio壁仕様6.Text = "壁仕様6"
        Me.Radio壁仕様6.UseVisualStyleBackColor = True
        '
        'Radio壁仕様5
        '
        Me.Radio壁仕様5.Location = New System.Drawing.Point(6, 42)
        Me.Radio壁仕様5.Name = "Radio壁仕様5"
        Me.Radio壁仕様5.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様5.TabIndex = 212
        Me.Radio壁仕様5.Text = "壁仕様5"
        Me.Radio壁仕様5.UseVisualStyleBackColor = True
        '
        'Radio壁仕様4
        '
        Me.Radio壁仕様4.Location = New System.Drawing.Point(116, 42)
        Me.Radio壁仕様4.Name = "Radio壁仕様4"
        Me.Radio壁仕様4.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様4.TabIndex = 213
        Me.Radio壁仕様4.Text = "壁仕様4"
        Me.Radio壁仕様4.UseVisualStyleBackColor = True
        '
        'Radio壁仕様3
        '
        Me.Radio壁仕様3.Location = New System.Drawing.Point(226, 42)
        Me.Radio壁仕様3.Name = "Radio壁仕様3"
        Me.Radio壁仕様3.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様3.TabIndex = 214
        Me.Radio壁仕様3.Text = "壁仕様3"
        Me.Radio壁仕様3.UseVisualStyleBackColor = True
        '
        'Radio壁仕様2
        '
        Me.Radio壁仕様2.Location = New System.Drawing.Point(6, 66)
        Me.Radio壁仕様2.Name = "Radio壁仕様2"
        Me.Radio壁仕様2.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様2.TabIndex = 215
        Me.Radio壁仕様2.Text = "壁仕様2"
        Me.Radio壁仕様2.UseVisualStyleBackColor = True
        '
        'Radio壁仕様1
        '
        Me.Radio壁仕様1.Location = New System.Drawing.Point(116, 66)
        Me.Radio壁仕様1.Name = "Radio壁仕様1"
        Me.Radio壁仕様1.Size = New System.Drawing.Size(106, 20)
        Me.Radio壁仕様1.TabIndex = 216
        Me.Radio壁仕様1.Text = "壁仕様1"
        Me.Radio壁仕様1.UseVisualStyleBackColor = True
        '
        'Check仕様読込
        '
        Me.Check仕様読込.Location = New System.Drawing.Point(864, 1862)
        Me.Check仕様読込.Name = "Check仕様読込"
        Me.Check仕様読込.Size = New System.Drawing.Size(106, 20)
        Me.Check仕様読込.TabIndex = 217
        Me.Check仕様読込.Text = "仕様読込"
        Me.Check仕様読込.UseVisualStyleBackColor = True
        '
        'ListBox8
        '
        Me.ListBox8.ItemHeight = 12
        Me.ListBox8.Location = New System.Drawing.Point(976, 1862)
        Me.ListBox8.Name = "ListBox8"
        Me.ListBox8.Size = New System.Drawing.Size(200, 95)
        Me.ListBox8.TabIndex = 218
        '
        'Group火打床倍率
        '
        Me.Group火打床倍率.Controls.Add(Me.Label床倍率)
        Me.Group火打床倍率.Controls.Add(Me.Label負担面積)
        Me.Group火打床倍率.Controls.Add(Me.Label本数)
        Me.Group火打床倍率.Controls.Add(Me.Label仕様番号)
        Me.Group火打床倍率.Controls.Add(Me.Label区画面積)
        Me.Group火打床倍率.Controls.Add(Me.Label22)
        Me.Group火打床倍率.Controls.Add(Me.Label21)
        Me.Group火打床倍率.Controls.Add(Me.Label20)
        Me.Group火打床倍率.Controls.Add(Me.Label17)
        Me.Group火打床倍率.Controls.Add(Me.Label10)
        Me.Group火打床倍率.Controls.Add(Me.Label情報)
        Me.Group火打床倍率.Controls.Add(Me.Button数値計算変更)
        Me.Group火打床倍率.Location = New System.Drawing.Point(6, 1964)
        Me.Group火打床倍率.Name = "Group火打床倍率"
        Me.Group火打床倍率.Size = New System.Drawing.Size(342, 120)
        Me.Group火打床倍率.TabStop = False
        Me.Group火打床倍率.Text = "火打床倍率"
        '
        'Label床倍率
        '
        Me.Label床倍率.Location = New System.Drawing.Point(6, 18)
        Me.Label床倍率.Name = "Label床倍率"
        Me.Label床倍率.Size = New System.Drawing.Size(106, 20)
        Me.Label床倍率.Text = "床倍率"
        '
        'Label負担面積
        '
        Me.Label負担面積.Location = New System.Drawing.Point(116, 18)
        Me.Label負担面積.Name = "Label負担面積"
        Me.Label負担面積.Size = New System.Drawing.Size(106, 20)
        Me.Label負担面積.Text = "負担面積"
        '
        'Label本数
        '
        Me.Label本数.Location = New System.Drawing.Point(226, 18)
        Me.Label本数.Name = "Label本数"
        Me.Label本数.Size = New System.Drawing.Size(106, 20)
        Me.Label本数.Text = "本数"
        '
        'Label仕様番号
        '
        Me.Label仕様番号.Location = New System.Drawing.Point(6, 42)
        Me.Label仕様番号.Name = "Label仕様番号"
        Me.Label仕様番号.Size = New System.Drawing.Size(106, 20)
        Me.Label仕様番号.Text = "仕様番号"
        '
        'Label区画面積
        '
        Me.Label区画面積.Location = New System.Drawing.Point(116, 42)
        Me.Label区画面積.Name = "Label区画面積"
        Me.Label区画面積.Size = New System.Drawing.Size(106, 20)
        Me.Label区画面積.Text = "区画面積"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(226, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(106, 20)
        Me.Label22.Text = "Label22"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 66)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(106, 20)
        Me.Label21.Text = "Label21"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(116, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(106, 20)
        Me.Label20.Text = "Label20"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(226, 66)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(106, 20)
        Me.Label17.Text = "Label17"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 20)
        Me.Label10.Text = "Label10"
        '
        'Label情報
        '
        Me.Label情報.Location = New System.Drawing.Point(116, 90)
        Me.Label情報.Name = "Label情報"
        Me.Label情報.Size = New System.Drawing.Size(106, 20)
        Me.Label情報.Text = "情報"
        '
        'Button数値計算変更
        '
        Me.Button数値計算変更.Location = New System.Drawing.Point(226, 90)
        Me.Button数値計算変更.Name = "Button数値計算変更"
        Me.Button数値計算変更.Size = New System.Drawing.Size(75, 23)
        Me.Button数値計算変更.TabIndex = 219
        Me.Button数値計算変更.Text = "数値計算変更"
        Me.Button数値計算変更.UseVisualStyleBackColor = True
        '
        'Button床剛性表示
        '
        Me.Button床剛性表示.Location = New System.Drawing.Point(354, 1964)
        Me.Button床剛性表示.Name = "Button床剛性表示"
        Me.Button床剛性表示.Size = New System.Drawing.Size(75, 23)
        Me.Button床剛性表示.TabIndex = 220
        Me.Button床剛性表示.Text = "床剛性表示"
        Me.Button床剛性表示.UseVisualStyleBackColor = True
        '
        'Group小屋太陽
        '
        Me.Group小屋太陽.Controls.Add(Me.Radio小屋太陽２)
        Me.Group小屋太陽.Controls.Add(Me.Radio小屋太陽１)
        Me.Group小屋太陽.Location = New System.Drawing.Point(435, 1964)
        Me.Group小屋太陽.Name = "Group小屋太陽"
        Me.Group小屋太陽.Size = New System.Drawing.Size(342, 48)
        Me.Group小屋太陽.TabStop = False
        Me.Group小屋太陽.Text = "小屋太陽"
        '
        'Radio小屋太陽２
        '
        Me.Radio小屋太陽２.Location = New System.Drawing.Point(6, 18)
        Me.Radio小屋太陽２.Name = "Radio小屋太陽２"
        Me.Radio小屋太陽２.Size = New System.Drawing.Size(106, 20)
        Me.Radio小屋太陽２.TabIndex = 221
        Me.Radio小屋太陽２.Text = "小屋太陽２"
        Me.Radio小屋太陽２.UseVisualStyleBackColor = True
        '
        'Radio小屋太陽１
        '
        Me.Radio小屋太陽１.Location = New System.Drawing.Point(116, 18)
        Me.Radio小屋太陽１.Name = "Radio小屋太陽１"
        Me.Radio小屋太陽１.Size = New System.Drawing.Size(106, 20)
        Me.Radio小屋太陽１.TabIndex = 222
        Me.Radio小屋太陽１.Text = "小屋太陽１"
        Me.Radio小屋太陽１.UseVisualStyleBackColor = True
        '
        'Group柱負担部材種類
        '
        Me.Group柱負担部材種類.Controls.Add(Me.Radio柱負担小梁)
        Me.Group柱負担部材種類.Controls.Add(Me.Radio柱負担大梁)
        Me.Group柱負担部材種類.Controls.Add(Me.Radio柱負担分割)
        Me.Group柱負担部材種類.Location = New System.Drawing.Point(783, 1964)
        Me.Group柱負担部材種類.Name = "Group柱負担部材種類"
        Me.Group柱負担部材種類.Size = New System.Drawing.Size(342, 48)
        Me.Group柱負担部材種類.TabStop = False
        Me.Group柱負担部材種類.Text = "柱負担部材種類"
        '
        'Radio柱負担小梁
        '
        Me.Radio柱負担小梁.Location = New System.Drawing.Point(6, 18)
        Me.Radio柱負担小梁.Name = "Radio柱負担小梁"
        Me.Radio柱負担小梁.Size = New System.Drawing.Size(106, 20)
        Me.Radio柱負担小梁.TabIndex = 223
        Me.Radio柱負担小梁.Text = "柱負担小梁"
        Me.Radio柱負担小梁.UseVisualStyleBackColor = True
        '
        'Radio柱負担大梁
        '
        Me.Radio柱負担大梁.Location = New System.Drawing.Point(116, 18)
        Me.Radio柱負担大梁.Name = "Radio柱負担大梁"
        Me.Radio柱負担大梁.Size = New System.Drawing.Size(106, 20)
        Me.Radio柱負担大梁.TabIndex = 224
        Me.Radio柱負担大梁.Text = "柱負担大梁"
        Me.Radio柱負担大梁.UseVisualStyleBackColor = True
        '
        'Radio柱負担分割
        '
        Me.Radio柱負担分割.Location = New System.Drawing.Point(226, 18)
        Me.Radio柱負担分割.Name = "Radio柱負担分割"
        Me.Radio柱負担分割.Size = New System.Drawing.Size(106, 20)
        Me.Radio柱負担分割.TabIndex = 225
        Me.Radio柱負担分割.Text = "柱負担分割"
        Me.Radio柱負担分割.UseVisualStyleBackColor = True
        '
        'Group階高変更
        '
        Me.Group階高変更.Controls.Add(Me.Text階高変更)
        Me.Group階高変更.Controls.Add(Me.Label階高Ｎ値用)
        Me.Group階高変更.Controls.Add(Me.Label階高壁倍率)
        Me.Group階高変更.Controls.Add(Me.Label25)
        Me.Group階高変更.Controls.Add(Me.Label24)
        Me.Group階高変更.Controls.Add(Me.Label23)
        Me.Group階高変更.Location = New System.Drawing.Point(6, 2090)
        Me.Group階高変更.Name = "Group階高変更"
        Me.Group階高変更.Size = New System.Drawing.Size(342, 72)
        Me.Group階高変更.TabStop = False
        Me.Group階高変更.Text = "階高変更"
        '
        'Text階高変更
        '
        Me.Text階高変更.Location = New System.Drawing.Point(6, 18)
        Me.Text階高変更.Name = "Text階高変更"
        Me.Text階高変更.Size = New System.Drawing.Size(80, 19)
        Me.Text階高変更.TabIndex = 226
        '
        'Label階高Ｎ値用
        '
        Me.Label階高Ｎ値用.Location = New System.Drawing.Point(116, 18)
        Me.Label階高Ｎ値用.Name = "Label階高Ｎ値用"
        Me.Label階高Ｎ値用.Size = New System.Drawing.Size(106, 20)
        Me.Label階高Ｎ値用.Text = "階高Ｎ値用"
        '
        'Label階高壁倍率
        '
        Me.Label階高壁倍率.Location = New System.Drawing.Point(226, 18)
        Me.Label階高壁倍率.Name = "Label階高壁倍率"
        Me.Label階高壁倍率.Size = New System.Drawing.Size(106, 20)
        Me.Label階高壁倍率.Text = "階高壁倍率"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 42)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(106, 20)
        Me.Label25.Text = "Label25"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(116, 42)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(106, 20)
        Me.Label24.Text = "Label24"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(226, 42)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(106, 20)
        Me.Label23.Text = "Label23"
        '
        'RadioButton準壁7
        '
        Me.RadioButton準壁7.Location = New System.Drawing.Point(116, 66)
        Me.RadioButton準壁7.Name = "RadioButton準壁7"
        Me.RadioButton準壁7.Size = New System.Drawing.Size(106, 20)
        Me.RadioButton準壁7.TabIndex = 227
        Me.RadioButton準壁7.Tag = 53
        Me.RadioButton準壁7.Text = "準壁7"
        Me.RadioButton準壁7.UseVisualStyleBackColor = True
        '
        'Button区画面積算定
        '
        Me.Button区画面積算定.Location = New System.Drawing.Point(226, 18)
        Me.Button区画面積算定.Name = "Button区画面積算定"
        Me.Button区画面積算定.Size = New System.Drawing.Size(75, 23)
        Me.Button区画面積算定.TabIndex = 228
        Me.Button区画面積算定.Text = "区画面積算定"
        Me.Button区画面積算定.UseVisualStyleBackColor = True
        '
        'Buttonエリア入替
        '
        Me.Buttonエリア入替.Location = New System.Drawing.Point(354, 2090)
        Me.Buttonエリア入替.Name = "Buttonエリア入替"
        Me.Buttonエリア入替.Size = New System.Drawing.Size(75, 23)
        Me.Buttonエリア入替.TabIndex = 229
        Me.Buttonエリア入替.Text = "エリア入替"
        Me.Buttonエリア入替.UseVisualStyleBackColor = True
        '
        'zokuseihensyu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1182, 2168)
        Me.Controls.Add(Me.Group壁倍率)
        Me.Controls.Add(Me.Group基準点)
        Me.Controls.Add(Me.Group大きさ)
        Me.Controls.Add(Me.Group基準座標)
        Me.Controls.Add(Me.Group部屋種類)
        Me.Controls.Add(Me.Group物置高)
        Me.Controls.Add(Me.Group部屋名)
        Me.Controls.Add(Me.Group筋かい方向)
        Me.Controls.Add(Me.Group筋かい)
        Me.Controls.Add(Me.Group帖数)
        Me.Controls.Add(Me.Group通芯名)
        Me.Controls.Add(Me.Group回転)
        Me.Controls.Add(Me.Group床属性)
        Me.Controls.Add(Me.Group接合金物)
        Me.Controls.Add(Me.Group壁種類)
        Me.Controls.Add(Me.Group性能壁倍率)
        Me.Controls.Add(Me.Group水平構面)
        Me.Controls.Add(Me.Group火打梁)
        Me.Controls.Add(Me.Group床区画)
        Me.Controls.Add(Me.Group床倍率合成)
        Me.Controls.Add(Me.Group面材種類)
        Me.Controls.Add(Me.Button設定)
        Me.Controls.Add(Me.Button終了)
        Me.Controls.Add(Me.Button呼出)
        Me.Controls.Add(Me.Button合成)
        Me.Controls.Add(Me.Button転写)
        Me.Controls.Add(Me.Group胴差し柱接合)
        Me.Controls.Add(Me.Group布基礎仕様)
        Me.Controls.Add(Me.Button計算)
        Me.Controls.Add(Me.Group壁線方向距離)
        Me.Controls.Add(Me.Button呼出2)
        Me.Controls.Add(Me.Button初期)
        Me.Controls.Add(Me.Group壁仕様)
        Me.Controls.Add(Me.Check仕様読込)
        Me.Controls.Add(Me.ListBox8)
        Me.Controls.Add(Me.Group火打床倍率)
        Me.Controls.Add(Me.Button床剛性表示)
        Me.Controls.Add(Me.Group小屋太陽)
        Me.Controls.Add(Me.Group柱負担部材種類)
        Me.Controls.Add(Me.Group階高変更)
        Me.Controls.Add(Me.Buttonエリア入替)
        Me.Name = "zokuseihensyu"
        Me.Text = "zokuseihensyu"
        Me.Group階高変更.ResumeLayout(False)
        Me.Group階高変更.PerformLayout()
        Me.Group柱負担部材種類.ResumeLayout(False)
        Me.Group柱負担部材種類.PerformLayout()
        Me.Group小屋太陽.ResumeLayout(False)
        Me.Group小屋太陽.PerformLayout()
        Me.Group火打床倍率.ResumeLayout(False)
        Me.Group火打床倍率.PerformLayout()
        Me.Group壁仕様.ResumeLayout(False)
        Me.Group壁仕様.PerformLayout()
        Me.Group壁線方向距離.ResumeLayout(False)
        Me.Group壁線方向距離.PerformLayout()
        Me.Group布基礎仕様.ResumeLayout(False)
        Me.Group布基礎仕様.PerformLayout()
        Me.Group胴差し柱接合.ResumeLayout(False)
        Me.Group胴差し柱接合.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.Group面材種類.ResumeLayout(False)
        Me.Group面材種類.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.Group床倍率合成.ResumeLayout(False)
        Me.Group床倍率合成.PerformLayout()
        Me.Group床区画.ResumeLayout(False)
        Me.Group床区画.PerformLayout()
        Me.Group火打梁.ResumeLayout(False)
        Me.Group火打梁.PerformLayout()
        Me.Group水平構面.ResumeLayout(False)
        Me.Group水平構面.PerformLayout()
        Me.Group用途.ResumeLayout(False)
        Me.Group用途.PerformLayout()
        Me.Group性能壁倍率.ResumeLayout(False)
        Me.Group性能壁倍率.PerformLayout()
        Me.Group壁種類.ResumeLayout(False)
        Me.Group壁種類.PerformLayout()
        Me.Group接合金物.ResumeLayout(False)
        Me.Group接合金物.PerformLayout()
        Me.Group床属性.ResumeLayout(False)
        Me.Group床属性.PerformLayout()
        Me.Group回転.ResumeLayout(False)
        Me.Group回転.PerformLayout()
        Me.Group通芯名.ResumeLayout(False)
        Me.Group通芯名.PerformLayout()
        Me.Group帖数.ResumeLayout(False)
        Me.Group帖数.PerformLayout()
        Me.Group筋かい.ResumeLayout(False)
        Me.Group筋かい.PerformLayout()
        Me.Group筋かい方向.ResumeLayout(False)
        Me.Group筋かい方向.PerformLayout()
        Me.Group部屋名.ResumeLayout(False)
        Me.Group部屋名.PerformLayout()
        Me.Group物置高.ResumeLayout(False)
        Me.Group物置高.PerformLayout()
        Me.Group部屋種類.ResumeLayout(False)
        Me.Group部屋種類.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Group基準座標.ResumeLayout(False)
        Me.Group基準座標.PerformLayout()
        Me.Group大きさ.ResumeLayout(False)
        Me.Group大きさ.PerformLayout()
        Me.Group基準点.ResumeLayout(False)
        Me.Group基準点.PerformLayout()
        Me.Group壁倍率.ResumeLayout(False)
        Me.Group壁倍率.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
