<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape26 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape27 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape31 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape34 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Panelスラブ As System.Windows.Forms.Panel
    Friend WithEvents Panel基礎梁 As System.Windows.Forms.Panel
    Friend WithEvents Panel接地圧 As System.Windows.Forms.Panel
    Friend WithEvents Panel水平荷重 As System.Windows.Forms.Panel
    Friend WithEvents Radio接地圧1 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio接地圧2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio接地圧3 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio接地圧4 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio接地圧5 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio接地圧6 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio水平屋根形式1 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio水平屋根形式2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio水平屋根形式3 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Text水平スラブL11 As System.Windows.Forms.TextBox
    Friend WithEvents Text水平スラブL12 As System.Windows.Forms.TextBox
    Friend WithEvents Text水平建物h2 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    'メモ: 以下のプロシージャはフォームの部品を作成して配置します。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Text水平建物h3 = New System.Windows.Forms.TextBox()
        Me.Text水平建物h4 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Text水平建物h1 = New System.Windows.Forms.TextBox()
        Me.Text水平建物h0 = New System.Windows.Forms.TextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Text地震軒Qe = New System.Windows.Forms.TextBox()
        Me.Text地震2FQe = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Radioスラブ断面4 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ断面5 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ断面6 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ断面3 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ断面2 = New System.Windows.Forms.RadioButton()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Radioスラブ断面1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Radio基礎梁符号4 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁符号5 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁符号6 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁符号3 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁符号2 = New System.Windows.Forms.RadioButton()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Radio基礎梁符号1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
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
        Me.Radio基礎梁状態E = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁状態D = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁状態C = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁状態B = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁状態A = New System.Windows.Forms.RadioButton()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Text基礎梁高 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Text基礎梁巾 = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Text基礎梁寸法 = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Radio基礎梁支持4 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁支持3 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁支持2 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁支持1 = New System.Windows.Forms.RadioButton()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label風圧2Fkz = New System.Windows.Forms.Label()
        Me.Label風圧軒kz = New System.Windows.Forms.Label()
        Me.Label風圧2F位置高1 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label風圧速q = New System.Windows.Forms.Label()
        Me.Label風圧速E = New System.Windows.Forms.Label()
        Me.Label風圧速Er = New System.Windows.Forms.Label()
        Me.Label風圧速Gf = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Labelaf4 = New System.Windows.Forms.Label()
        Me.LabelZG4 = New System.Windows.Forms.Label()
        Me.LabelZb4 = New System.Windows.Forms.Label()
        Me.Labelaf3 = New System.Windows.Forms.Label()
        Me.LabelZG3 = New System.Windows.Forms.Label()
        Me.LabelZb3 = New System.Windows.Forms.Label()
        Me.Labelaf2 = New System.Windows.Forms.Label()
        Me.LabelZG2 = New System.Windows.Forms.Label()
        Me.LabelZb2 = New System.Windows.Forms.Label()
        Me.Labelaf1 = New System.Windows.Forms.Label()
        Me.LabelZG1 = New System.Windows.Forms.Label()
        Me.LabelZb1 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Radio風圧粗度4 = New System.Windows.Forms.RadioButton()
        Me.Radio風圧粗度3 = New System.Windows.Forms.RadioButton()
        Me.Radio風圧粗度2 = New System.Windows.Forms.RadioButton()
        Me.Radio風圧粗度1 = New System.Windows.Forms.RadioButton()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label風圧軒Cf = New System.Windows.Forms.Label()
        Me.Label風圧2FCf = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label風圧2FCpeD = New System.Windows.Forms.Label()
        Me.Label風圧2FCpeU = New System.Windows.Forms.Label()
        Me.Label風圧軒CpeD = New System.Windows.Forms.Label()
        Me.Label風圧軒CpeU = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label地震2F位置高 = New System.Windows.Forms.Label()
        Me.Label地震軒位置高 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label水平スラブZ1 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Text基礎梁寸法a1 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁寸法a2 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label水平建物Σh = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.Textスラブ断面厚 = New System.Windows.Forms.TextBox()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Textスラブ断面長辺長 = New System.Windows.Forms.TextBox()
        Me.Textスラブ断面短辺長 = New System.Windows.Forms.TextBox()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Textスラブ断面設計4 = New System.Windows.Forms.TextBox()
        Me.Textスラブ断面設計3 = New System.Windows.Forms.TextBox()
        Me.Textスラブ断面設計2 = New System.Windows.Forms.TextBox()
        Me.Textスラブ断面設計1 = New System.Windows.Forms.TextBox()
        Me.Labelスラブ断面計算4 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面計算3 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面計算2 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面計算1 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.Textスラブ断面d4 = New System.Windows.Forms.TextBox()
        Me.Textスラブ断面d3 = New System.Windows.Forms.TextBox()
        Me.Textスラブ断面d2 = New System.Windows.Forms.TextBox()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.Textスラブ断面d1 = New System.Windows.Forms.TextBox()
        Me.Comboスラブ断面鉄筋4 = New System.Windows.Forms.ComboBox()
        Me.Comboスラブ断面鉄筋3 = New System.Windows.Forms.ComboBox()
        Me.Comboスラブ断面鉄筋2 = New System.Windows.Forms.ComboBox()
        Me.Comboスラブ断面鉄筋1 = New System.Windows.Forms.ComboBox()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面厚 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長辺長 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面短辺長 = New System.Windows.Forms.Label()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape51 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape50 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape49 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape48 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape47 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape46 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape45 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape44 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape43 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape42 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape41 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape40 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape39 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Comboスラブ断面鉄筋強度 = New System.Windows.Forms.ComboBox()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.Textスラブ断面符号 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.Textスラブ断面Wh = New System.Windows.Forms.TextBox()
        Me.Textスラブ断面WL = New System.Windows.Forms.TextBox()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Checkスラブ断面短期計算 = New System.Windows.Forms.CheckBox()
        Me.Label接地圧基礎重量 = New System.Windows.Forms.Label()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Text接地圧スラブ厚 = New System.Windows.Forms.TextBox()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Text許容支持力度 = New System.Windows.Forms.TextBox()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Check短期接地圧検討 = New System.Windows.Forms.CheckBox()
        Me.Text接地圧スラブ符号 = New System.Windows.Forms.TextBox()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label接地圧Wh = New System.Windows.Forms.Label()
        Me.Label219 = New System.Windows.Forms.Label()
        Me.Label接地圧Whw = New System.Windows.Forms.Label()
        Me.Label接地圧Whe = New System.Windows.Forms.Label()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.Text接地圧上屋重量1 = New System.Windows.Forms.TextBox()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.Label230 = New System.Windows.Forms.Label()
        Me.Label229 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.Label短期接地圧検討1 = New System.Windows.Forms.Label()
        Me.Label長期接地圧検討1 = New System.Windows.Forms.Label()
        Me.Label226 = New System.Windows.Forms.Label()
        Me.Label225 = New System.Windows.Forms.Label()
        Me.Label接地圧短期σ1 = New System.Windows.Forms.Label()
        Me.Label接地圧長期σ1 = New System.Windows.Forms.Label()
        Me.Label222 = New System.Windows.Forms.Label()
        Me.Label221 = New System.Windows.Forms.Label()
        Me.Button接地圧上屋重量複写 = New System.Windows.Forms.Button()
        Me.Label接地圧重量合計1 = New System.Windows.Forms.Label()
        Me.Label236 = New System.Windows.Forms.Label()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Button接地圧Wh複写 = New System.Windows.Forms.Button()
        Me.Button接地圧削除 = New System.Windows.Forms.Button()
        Me.Button接地圧保存 = New System.Windows.Forms.Button()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Label243 = New System.Windows.Forms.Label()
        Me.Check基礎梁短期計算 = New System.Windows.Forms.CheckBox()
        Me.Label242 = New System.Windows.Forms.Label()
        Me.Text基礎梁短期計算Wh = New System.Windows.Forms.TextBox()
        Me.Radio基礎梁短期計算2 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁短期計算1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Label241 = New System.Windows.Forms.Label()
        Me.Label240 = New System.Windows.Forms.Label()
        Me.Text基礎梁寸法L3 = New System.Windows.Forms.TextBox()
        Me.Radio基礎梁状態F = New System.Windows.Forms.RadioButton()
        Me.Label238 = New System.Windows.Forms.Label()
        Me.Text基礎梁寸法a3 = New System.Windows.Forms.TextBox()
        Me.Label232 = New System.Windows.Forms.Label()
        Me.Text基礎梁荷重w2 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁荷重w1 = New System.Windows.Forms.TextBox()
        Me.Label247 = New System.Windows.Forms.Label()
        Me.Label246 = New System.Windows.Forms.Label()
        Me.Label基礎梁MLa = New System.Windows.Forms.Label()
        Me.Button基礎梁応力計算 = New System.Windows.Forms.Button()
        Me.Button基礎梁短期合計 = New System.Windows.Forms.Button()
        Me.Text基礎梁Qhb = New System.Windows.Forms.TextBox()
        Me.Text基礎梁Qha = New System.Windows.Forms.TextBox()
        Me.Text基礎梁Mhb = New System.Windows.Forms.TextBox()
        Me.Text基礎梁Mhc = New System.Windows.Forms.TextBox()
        Me.Text基礎梁Mha = New System.Windows.Forms.TextBox()
        Me.Label基礎梁QSb = New System.Windows.Forms.Label()
        Me.Label基礎梁QSa = New System.Windows.Forms.Label()
        Me.Label基礎梁MSb = New System.Windows.Forms.Label()
        Me.Label基礎梁MSc = New System.Windows.Forms.Label()
        Me.Label基礎梁MSa = New System.Windows.Forms.Label()
        Me.Label基礎梁QLb = New System.Windows.Forms.Label()
        Me.Label基礎梁QLa = New System.Windows.Forms.Label()
        Me.Label基礎梁MLb = New System.Windows.Forms.Label()
        Me.Label基礎梁MLc = New System.Windows.Forms.Label()
        Me.Label260 = New System.Windows.Forms.Label()
        Me.Label259 = New System.Windows.Forms.Label()
        Me.Label258 = New System.Windows.Forms.Label()
        Me.Label257 = New System.Windows.Forms.Label()
        Me.Label256 = New System.Windows.Forms.Label()
        Me.Text基礎梁B端 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁A端 = New System.Windows.Forms.TextBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.Label基礎梁周長b = New System.Windows.Forms.Label()
        Me.Label301 = New System.Windows.Forms.Label()
        Me.Label300 = New System.Windows.Forms.Label()
        Me.Label299 = New System.Windows.Forms.Label()
        Me.Combo基礎梁STP = New System.Windows.Forms.ComboBox()
        Me.Combo基礎梁主筋 = New System.Windows.Forms.ComboBox()
        Me.Button基礎梁主筋計算 = New System.Windows.Forms.Button()
        Me.Button基礎梁STP計算 = New System.Windows.Forms.Button()
        Me.Text基礎梁主筋設計b = New System.Windows.Forms.TextBox()
        Me.Text基礎梁主筋設計c = New System.Windows.Forms.TextBox()
        Me.Text基礎梁主筋設計a = New System.Windows.Forms.TextBox()
        Me.Label基礎梁周長設計b = New System.Windows.Forms.Label()
        Me.Label基礎梁周長設計a = New System.Windows.Forms.Label()
        Me.Label基礎梁周長a = New System.Windows.Forms.Label()
        Me.Label基礎梁主筋atb = New System.Windows.Forms.Label()
        Me.Label基礎梁主筋atc = New System.Windows.Forms.Label()
        Me.Label基礎梁主筋ata = New System.Windows.Forms.Label()
        Me.Label基礎梁主筋計算b = New System.Windows.Forms.Label()
        Me.Label基礎梁主筋計算a = New System.Windows.Forms.Label()
        Me.Label基礎梁主筋計算c = New System.Windows.Forms.Label()
        Me.Label基礎梁j = New System.Windows.Forms.Label()
        Me.Label283 = New System.Windows.Forms.Label()
        Me.Label284 = New System.Windows.Forms.Label()
        Me.Label285 = New System.Windows.Forms.Label()
        Me.Label286 = New System.Windows.Forms.Label()
        Me.Label287 = New System.Windows.Forms.Label()
        Me.Label288 = New System.Windows.Forms.Label()
        Me.Text基礎梁あばら筋設計 = New System.Windows.Forms.TextBox()
        Me.Label289 = New System.Windows.Forms.Label()
        Me.Label290 = New System.Windows.Forms.Label()
        Me.Label291 = New System.Windows.Forms.Label()
        Me.Label292 = New System.Windows.Forms.Label()
        Me.Label基礎梁D = New System.Windows.Forms.Label()
        Me.Label基礎梁状態 = New System.Windows.Forms.Label()
        Me.Label295 = New System.Windows.Forms.Label()
        Me.Label296 = New System.Windows.Forms.Label()
        Me.Picture基礎梁支持10 = New System.Windows.Forms.PictureBox()
        Me.ShapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape76 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape75 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape74 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape73 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape72 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape71 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape70 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape61 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape62 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape63 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape64 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape65 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape66 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape67 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape68 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape69 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Label307 = New System.Windows.Forms.Label()
        Me.Label基礎梁あばら筋計算 = New System.Windows.Forms.Label()
        Me.Label303 = New System.Windows.Forms.Label()
        Me.Radio基礎梁あばら筋2 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁あばら筋1 = New System.Windows.Forms.RadioButton()
        Me.Text基礎梁符号 = New System.Windows.Forms.TextBox()
        Me.Label309 = New System.Windows.Forms.Label()
        Me.Combo基礎梁主筋強度 = New System.Windows.Forms.ComboBox()
        Me.Label306 = New System.Windows.Forms.Label()
        Me.Label305 = New System.Windows.Forms.Label()
        Me.Label308 = New System.Windows.Forms.Label()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.Text水平建物H = New System.Windows.Forms.TextBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Label風圧張Whw1 = New System.Windows.Forms.Label()
        Me.Label風圧2F張M = New System.Windows.Forms.Label()
        Me.Label風圧軒張M = New System.Windows.Forms.Label()
        Me.Label風圧2F張Pw = New System.Windows.Forms.Label()
        Me.Label風圧軒張Pw = New System.Windows.Forms.Label()
        Me.Label332 = New System.Windows.Forms.Label()
        Me.Label風圧軒位置高1 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Text風圧軒張見付縦 = New System.Windows.Forms.TextBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.Button水平採用削除 = New System.Windows.Forms.Button()
        Me.Button水平採用保存 = New System.Windows.Forms.Button()
        Me.Button水平採用複写 = New System.Windows.Forms.Button()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.Label水平採用Wh = New System.Windows.Forms.Label()
        Me.Label350 = New System.Windows.Forms.Label()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.Label水平採用Whe2 = New System.Windows.Forms.Label()
        Me.Label水平採用Whe1 = New System.Windows.Forms.Label()
        Me.Label345 = New System.Windows.Forms.Label()
        Me.Label346 = New System.Windows.Forms.Label()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.Label水平採用Whw2 = New System.Windows.Forms.Label()
        Me.Label水平採用Whw1 = New System.Windows.Forms.Label()
        Me.Label328 = New System.Windows.Forms.Label()
        Me.Label327 = New System.Windows.Forms.Label()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.Label237 = New System.Windows.Forms.Label()
        Me.Label326 = New System.Windows.Forms.Label()
        Me.Label地震ΣM = New System.Windows.Forms.Label()
        Me.Label地震軒M = New System.Windows.Forms.Label()
        Me.Label333 = New System.Windows.Forms.Label()
        Me.Label地震張Whe1 = New System.Windows.Forms.Label()
        Me.Label地震2FM = New System.Windows.Forms.Label()
        Me.Label336 = New System.Windows.Forms.Label()
        Me.Button地震時計算 = New System.Windows.Forms.Button()
        Me.Button地震せん断力複写 = New System.Windows.Forms.Button()
        Me.Label風圧張ΣM = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Button風圧時計算 = New System.Windows.Forms.Button()
        Me.Button風圧粗度計算 = New System.Windows.Forms.Button()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label水平スラブZ2 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Button水平スラブZ計算 = New System.Windows.Forms.Button()
        Me.Labelスラブ断面j4 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面j3 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面j2 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面j1 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label339 = New System.Windows.Forms.Label()
        Me.Label地震桁Whe2 = New System.Windows.Forms.Label()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.Text風圧軒桁見付巾 = New System.Windows.Forms.TextBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label風圧桁ΣM = New System.Windows.Forms.Label()
        Me.Text風圧軒桁見付縦 = New System.Windows.Forms.TextBox()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Label217 = New System.Windows.Forms.Label()
        Me.Label風圧桁Whw2 = New System.Windows.Forms.Label()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.Label風圧2F桁M = New System.Windows.Forms.Label()
        Me.Label風圧軒桁M = New System.Windows.Forms.Label()
        Me.Label風圧2F桁Pw = New System.Windows.Forms.Label()
        Me.Label風圧軒桁Pw = New System.Windows.Forms.Label()
        Me.Text風圧軒張見付巾 = New System.Windows.Forms.TextBox()
        Me.Label353 = New System.Windows.Forms.Label()
        Me.Text水平スラブL22 = New System.Windows.Forms.TextBox()
        Me.Text水平スラブL21 = New System.Windows.Forms.TextBox()
        Me.Label360 = New System.Windows.Forms.Label()
        Me.Label359 = New System.Windows.Forms.Label()
        Me.Label358 = New System.Windows.Forms.Label()
        Me.Label357 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.LineShape89 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape88 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape87 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape86 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape85 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape84 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape83 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape82 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape81 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape80 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape77 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Button接地圧単位重量計算 = New System.Windows.Forms.Button()
        Me.Buttonスラブ断面計算3 = New System.Windows.Forms.Button()
        Me.Buttonスラブ断面計算2 = New System.Windows.Forms.Button()
        Me.Buttonスラブ断面計算1 = New System.Windows.Forms.Button()
        Me.Labelスラブ断面支持 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面符号 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面at4 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面at3 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面at2 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面at1 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長M4 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長M3 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長M2 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長M1 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長Wx1 = New System.Windows.Forms.Label()
        Me.Label340 = New System.Windows.Forms.Label()
        Me.Label325 = New System.Windows.Forms.Label()
        Me.Label321 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面WS = New System.Windows.Forms.Label()
        Me.Labelスラブ断面Wh = New System.Windows.Forms.Label()
        Me.Labelスラブ断面WL = New System.Windows.Forms.Label()
        Me.Label233 = New System.Windows.Forms.Label()
        Me.Label231 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Buttonスラブ断面複写 = New System.Windows.Forms.Button()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.Radio水平階数1 = New System.Windows.Forms.RadioButton()
        Me.Radio水平階数2 = New System.Windows.Forms.RadioButton()
        Me.Button風圧見付面積計算 = New System.Windows.Forms.Button()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Radio水平建物形式2 = New System.Windows.Forms.RadioButton()
        Me.Radio水平建物形式1 = New System.Windows.Forms.RadioButton()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Button接地圧計算 = New System.Windows.Forms.Button()
        Me.Buttonスラブ断面削除 = New System.Windows.Forms.Button()
        Me.Buttonスラブ断面保存 = New System.Windows.Forms.Button()
        Me.Button基礎梁削除 = New System.Windows.Forms.Button()
        Me.Button基礎梁保存 = New System.Windows.Forms.Button()
        Me.Button基礎梁主筋付着計算 = New System.Windows.Forms.Button()
        Me.Label基礎梁せん断Pw = New System.Windows.Forms.Label()
        Me.Label基礎梁せん断判b = New System.Windows.Forms.Label()
        Me.Label基礎梁せん断判a = New System.Windows.Forms.Label()
        Me.Label基礎梁せん断b = New System.Windows.Forms.Label()
        Me.Label基礎梁せん断a = New System.Windows.Forms.Label()
        Me.Label基礎梁周長判定b = New System.Windows.Forms.Label()
        Me.Label基礎梁周長判定a = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.LineShape78 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Picture基礎梁支持40 = New System.Windows.Forms.PictureBox()
        Me.Picture基礎梁支持30 = New System.Windows.Forms.PictureBox()
        Me.Picture基礎梁支持20 = New System.Windows.Forms.PictureBox()
        Me.Combo基礎梁STP筋強度 = New System.Windows.Forms.ComboBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Combo風圧粗度風速 = New System.Windows.Forms.ComboBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel各種計算式 = New System.Windows.Forms.Panel()
        Me.Label風圧2F位置高2 = New System.Windows.Forms.Label()
        Me.Label風圧軒位置高2 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.GroupBox38 = New System.Windows.Forms.GroupBox()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label255 = New System.Windows.Forms.Label()
        Me.LineShape95 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape94 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape93 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape92 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape91 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape90 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.LabelGf4 = New System.Windows.Forms.Label()
        Me.LabelGf3 = New System.Windows.Forms.Label()
        Me.LabelGf2 = New System.Windows.Forms.Label()
        Me.LabelGf1 = New System.Windows.Forms.Label()
        Me.Button高さ設定 = New System.Windows.Forms.Button()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Text風圧2F桁見付面積 = New System.Windows.Forms.TextBox()
        Me.Text風圧軒桁見付面積 = New System.Windows.Forms.TextBox()
        Me.Text風圧2F桁見付縦 = New System.Windows.Forms.TextBox()
        Me.Text風圧2F桁見付巾 = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Text風圧2F張見付面積 = New System.Windows.Forms.TextBox()
        Me.Text風圧軒張見付面積 = New System.Windows.Forms.TextBox()
        Me.Text風圧2F張見付縦 = New System.Windows.Forms.TextBox()
        Me.Text風圧2F張見付巾 = New System.Windows.Forms.TextBox()
        Me.Button風圧係数計算 = New System.Windows.Forms.Button()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.Radioスラブ条件10 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件9 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件7 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件6 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件5 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件4 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件3 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件2 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ条件1 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ配筋2 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ配筋1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.Label係数My2 = New System.Windows.Forms.Label()
        Me.Label係数My1 = New System.Windows.Forms.Label()
        Me.Label係数Mx2 = New System.Windows.Forms.Label()
        Me.Label係数Mx1 = New System.Windows.Forms.Label()
        Me.Text係数My2 = New System.Windows.Forms.TextBox()
        Me.Text係数My1 = New System.Windows.Forms.TextBox()
        Me.Text係数Mx2 = New System.Windows.Forms.TextBox()
        Me.Text係数Mx1 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Comboスラブ断面Fc = New System.Windows.Forms.ComboBox()
        Me.Combo基礎梁Fc = New System.Windows.Forms.ComboBox()
        Me.Labelスラブ断面WWS = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label長期短期 = New System.Windows.Forms.Label()
        Me.Label基礎梁b = New System.Windows.Forms.Label()
        Me.Radioスラブ条件8 = New System.Windows.Forms.RadioButton()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label接地圧重量合計2 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Text接地圧上屋重量2 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label短期接地圧検討2 = New System.Windows.Forms.Label()
        Me.Label長期接地圧検討2 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label接地圧短期σ2 = New System.Windows.Forms.Label()
        Me.Label接地圧長期σ2 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.GroupBox40 = New System.Windows.Forms.GroupBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.GroupBox52 = New System.Windows.Forms.GroupBox()
        Me.Label277 = New System.Windows.Forms.Label()
        Me.Label276 = New System.Windows.Forms.Label()
        Me.GroupBox51 = New System.Windows.Forms.GroupBox()
        Me.PictureBox33 = New System.Windows.Forms.PictureBox()
        Me.Label272 = New System.Windows.Forms.Label()
        Me.Label273 = New System.Windows.Forms.Label()
        Me.Label274 = New System.Windows.Forms.Label()
        Me.Label275 = New System.Windows.Forms.Label()
        Me.GroupBox50 = New System.Windows.Forms.GroupBox()
        Me.PictureBox30 = New System.Windows.Forms.PictureBox()
        Me.Label268 = New System.Windows.Forms.Label()
        Me.Label269 = New System.Windows.Forms.Label()
        Me.Label270 = New System.Windows.Forms.Label()
        Me.Label271 = New System.Windows.Forms.Label()
        Me.GroupBox49 = New System.Windows.Forms.GroupBox()
        Me.PictureBox29 = New System.Windows.Forms.PictureBox()
        Me.Label264 = New System.Windows.Forms.Label()
        Me.Label265 = New System.Windows.Forms.Label()
        Me.Label266 = New System.Windows.Forms.Label()
        Me.Label267 = New System.Windows.Forms.Label()
        Me.GroupBox48 = New System.Windows.Forms.GroupBox()
        Me.PictureBox28 = New System.Windows.Forms.PictureBox()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.GroupBox47 = New System.Windows.Forms.GroupBox()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.Label250 = New System.Windows.Forms.Label()
        Me.Label251 = New System.Windows.Forms.Label()
        Me.Label252 = New System.Windows.Forms.Label()
        Me.Label253 = New System.Windows.Forms.Label()
        Me.GroupBox46 = New System.Windows.Forms.GroupBox()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.Label235 = New System.Windows.Forms.Label()
        Me.Label244 = New System.Windows.Forms.Label()
        Me.Label245 = New System.Windows.Forms.Label()
        Me.Label249 = New System.Windows.Forms.Label()
        Me.GroupBox45 = New System.Windows.Forms.GroupBox()
        Me.PictureBox32 = New System.Windows.Forms.PictureBox()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.Label227 = New System.Windows.Forms.Label()
        Me.Label228 = New System.Windows.Forms.Label()
        Me.Label234 = New System.Windows.Forms.Label()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.Label223 = New System.Windows.Forms.Label()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.GroupBox53 = New System.Windows.Forms.GroupBox()
        Me.PictureBox34 = New System.Windows.Forms.PictureBox()
        Me.Label279 = New System.Windows.Forms.Label()
        Me.Label278 = New System.Windows.Forms.Label()
        Me.Label302 = New System.Windows.Forms.Label()
        Me.Label298 = New System.Windows.Forms.Label()
        Me.Label297 = New System.Windows.Forms.Label()
        Me.Label282 = New System.Windows.Forms.Label()
        Me.Label294 = New System.Windows.Forms.Label()
        Me.Label293 = New System.Windows.Forms.Label()
        Me.PictureBox35 = New System.Windows.Forms.PictureBox()
        Me.PictureBox31 = New System.Windows.Forms.PictureBox()
        Me.Label281 = New System.Windows.Forms.Label()
        Me.Label280 = New System.Windows.Forms.Label()
        Me.GroupBox54 = New System.Windows.Forms.GroupBox()
        Me.Label312 = New System.Windows.Forms.Label()
        Me.Label313 = New System.Windows.Forms.Label()
        Me.Label314 = New System.Windows.Forms.Label()
        Me.Label315 = New System.Windows.Forms.Label()
        Me.Label316 = New System.Windows.Forms.Label()
        Me.Label317 = New System.Windows.Forms.Label()
        Me.Label318 = New System.Windows.Forms.Label()
        Me.Label319 = New System.Windows.Forms.Label()
        Me.Label320 = New System.Windows.Forms.Label()
        Me.PictureBox36 = New System.Windows.Forms.PictureBox()
        Me.PictureBox37 = New System.Windows.Forms.PictureBox()
        Me.Label322 = New System.Windows.Forms.Label()
        Me.Label323 = New System.Windows.Forms.Label()
        Me.Label324 = New System.Windows.Forms.Label()
        Me.PictureBox38 = New System.Windows.Forms.PictureBox()
        Me.Label311 = New System.Windows.Forms.Label()
        Me.Label310 = New System.Windows.Forms.Label()
        Me.Label304 = New System.Windows.Forms.Label()
        Me.Label329 = New System.Windows.Forms.Label()
        Me.Check基礎梁同荷重 = New System.Windows.Forms.CheckBox()
        Me.Label330 = New System.Windows.Forms.Label()
        Me.Text基礎梁荷重w3 = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Check並替 = New System.Windows.Forms.CheckBox()
        Me.Button並替戻る = New System.Windows.Forms.Button()
        Me.Button並替登録 = New System.Windows.Forms.Button()
        Me.Button並替下移動 = New System.Windows.Forms.Button()
        Me.Button並替上移動 = New System.Windows.Forms.Button()
        Me.List並替 = New System.Windows.Forms.ListBox()
        Me.Panel印刷 = New System.Windows.Forms.Panel()
        Me.Numeric部数 = New System.Windows.Forms.NumericUpDown()
        Me.Check両面印刷 = New System.Windows.Forms.CheckBox()
        Me.GroupBox103 = New System.Windows.Forms.GroupBox()
        Me.Radio単頁印刷 = New System.Windows.Forms.RadioButton()
        Me.RadioＡ３版印刷 = New System.Windows.Forms.RadioButton()
        Me.Radio連続印刷 = New System.Windows.Forms.RadioButton()
        Me.GroupBox69 = New System.Windows.Forms.GroupBox()
        Me.Radio表示プレビュー = New System.Windows.Forms.RadioButton()
        Me.Radio表示印刷 = New System.Windows.Forms.RadioButton()
        Me.給紙SUBList = New System.Windows.Forms.ListBox()
        Me.Label331 = New System.Windows.Forms.Label()
        Me.Label334 = New System.Windows.Forms.Label()
        Me.Label335 = New System.Windows.Forms.Label()
        Me.プリンター列挙List = New System.Windows.Forms.ListBox()
        Me.Text部数 = New System.Windows.Forms.TextBox()
        Me.給紙選択Combo = New System.Windows.Forms.ComboBox()
        Me.用紙選択List = New System.Windows.Forms.ListBox()
        Me.Button戻る = New System.Windows.Forms.Button()
        Me.Button印刷 = New System.Windows.Forms.Button()
        Me.Label337 = New System.Windows.Forms.Label()
        Me.プリンター選択Combo = New System.Windows.Forms.ComboBox()
        Me.並替ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel並替 = New System.Windows.Forms.Panel()
        Me.Label伝言 = New System.Windows.Forms.Label()
        Me.Label伝言2 = New System.Windows.Forms.Label()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.Button水平スラブ高複写 = New System.Windows.Forms.Button()
        Me.Button基礎梁W1複写 = New System.Windows.Forms.Button()
        Me.Labelスラブ断面短M4 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面短M3 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面短M2 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面短M1 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面短Wx = New System.Windows.Forms.Label()
        Me.Label342 = New System.Windows.Forms.Label()
        Me.Label341 = New System.Windows.Forms.Label()
        Me.Label338 = New System.Windows.Forms.Label()
        Me.LineShape57 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape56 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape55 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape54 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape53 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape52 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Labelスラブ断面長Wx4 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長Wx3 = New System.Windows.Forms.Label()
        Me.Labelスラブ断面長Wx2 = New System.Windows.Forms.Label()
        Me.Label計算判定2 = New System.Windows.Forms.Label()
        Me.Label計算判定1 = New System.Windows.Forms.Label()
        Me.Label基礎梁短せん断b = New System.Windows.Forms.Label()
        Me.Label基礎梁短せん断a = New System.Windows.Forms.Label()
        Me.Label基礎梁長せん断b = New System.Windows.Forms.Label()
        Me.Label基礎梁長せん断a = New System.Windows.Forms.Label()
        Me.Label354 = New System.Windows.Forms.Label()
        Me.Label352 = New System.Windows.Forms.Label()
        Me.Label351 = New System.Windows.Forms.Label()
        Me.Label349 = New System.Windows.Forms.Label()
        Me.Label348 = New System.Windows.Forms.Label()
        Me.Label347 = New System.Windows.Forms.Label()
        Me.Label344 = New System.Windows.Forms.Label()
        Me.Label343 = New System.Windows.Forms.Label()
        Me.PictureBox39 = New System.Windows.Forms.PictureBox()
        Me.Label239 = New System.Windows.Forms.Label()
        Me.Label371 = New System.Windows.Forms.Label()
        Me.Label370 = New System.Windows.Forms.Label()
        Me.Label369 = New System.Windows.Forms.Label()
        Me.Label368 = New System.Windows.Forms.Label()
        Me.Label367 = New System.Windows.Forms.Label()
        Me.Text基礎梁床負担巾2 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁壁高2 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁床負担巾1 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁壁高1 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁屋根負担巾 = New System.Windows.Forms.TextBox()
        Me.Label366 = New System.Windows.Forms.Label()
        Me.Label365 = New System.Windows.Forms.Label()
        Me.Label364 = New System.Windows.Forms.Label()
        Me.Label363 = New System.Windows.Forms.Label()
        Me.Label362 = New System.Windows.Forms.Label()
        Me.Label361 = New System.Windows.Forms.Label()
        Me.Label356 = New System.Windows.Forms.Label()
        Me.Label基礎梁検討荷重2 = New System.Windows.Forms.Label()
        Me.Text基礎梁床荷重2 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁壁荷重2 = New System.Windows.Forms.TextBox()
        Me.Label基礎梁検討荷重1 = New System.Windows.Forms.Label()
        Me.Text基礎梁床荷重1 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁壁荷重1 = New System.Windows.Forms.TextBox()
        Me.Text基礎梁屋根荷重 = New System.Windows.Forms.TextBox()
        Me.Label375 = New System.Windows.Forms.Label()
        Me.Button基礎梁荷重計算 = New System.Windows.Forms.Button()
        Me.Label374 = New System.Windows.Forms.Label()
        Me.Label373 = New System.Windows.Forms.Label()
        Me.Label372 = New System.Windows.Forms.Label()
        Me.Label377 = New System.Windows.Forms.Label()
        Me.Label376 = New System.Windows.Forms.Label()
        Me.Label355 = New System.Windows.Forms.Label()
        Me.Label248 = New System.Windows.Forms.Label()
        Me.Label380 = New System.Windows.Forms.Label()
        Me.Label379 = New System.Windows.Forms.Label()
        Me.Label378 = New System.Windows.Forms.Label()
        Me.Picture基礎梁支持50 = New System.Windows.Forms.PictureBox()
        Me.GroupBox55 = New System.Windows.Forms.GroupBox()
        Me.Checkベタ基礎基礎梁算定 = New System.Windows.Forms.CheckBox()
        Me.Checkベタ基礎基礎スラブ算定 = New System.Windows.Forms.CheckBox()
        Me.Checkベタ基礎水平荷重算定 = New System.Windows.Forms.CheckBox()
        Me.Checkベタ基礎接地圧算定 = New System.Windows.Forms.CheckBox()
        Me.Checkベタ基礎表紙 = New System.Windows.Forms.CheckBox()
        Me.Label384 = New System.Windows.Forms.Label()
        Me.Label383 = New System.Windows.Forms.Label()
        Me.Label382 = New System.Windows.Forms.Label()
        Me.Label381 = New System.Windows.Forms.Label()
        Me.Radio基礎梁符号10 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁符号9 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁符号8 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁符号7 = New System.Windows.Forms.RadioButton()
        Me.Button水平スラブ辺長複写 = New System.Windows.Forms.Button()
        Me.Checkベタ基礎層せん断力 = New System.Windows.Forms.CheckBox()
        Me.Checkベタ基礎建物重量 = New System.Windows.Forms.CheckBox()
        Me.Checkベタ基礎面積長さ = New System.Windows.Forms.CheckBox()
        Me.Checkベタ基礎頁印刷 = New System.Windows.Forms.CheckBox()
        Me.Button風圧粗度内容登録 = New System.Windows.Forms.Button()
        Me.Label387 = New System.Windows.Forms.Label()
        Me.Label風圧2F風圧力 = New System.Windows.Forms.Label()
        Me.Label風圧軒風圧力 = New System.Windows.Forms.Label()
        Me.Button基礎梁水平荷重複写 = New System.Windows.Forms.Button()
        Me.上書き保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label385 = New System.Windows.Forms.Label()
        Me.Label395 = New System.Windows.Forms.Label()
        Me.Label394 = New System.Windows.Forms.Label()
        Me.Label393 = New System.Windows.Forms.Label()
        Me.Label392 = New System.Windows.Forms.Label()
        Me.Label391 = New System.Windows.Forms.Label()
        Me.Label390 = New System.Windows.Forms.Label()
        Me.Label389 = New System.Windows.Forms.Label()
        Me.Label388 = New System.Windows.Forms.Label()
        Me.Label386 = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Label396 = New System.Windows.Forms.Label()
        Me.Button建物高h0h1 = New System.Windows.Forms.Button()
        Me.Buttonベタ基礎印刷全選択 = New System.Windows.Forms.Button()
        Me.戻るToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label397 = New System.Windows.Forms.Label()
        Me.複写ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label398 = New System.Windows.Forms.Label()
        Me.Labelスラブ厚判定2 = New System.Windows.Forms.Label()
        Me.Label400 = New System.Windows.Forms.Label()
        Me.Labelスラブ厚判定1 = New System.Windows.Forms.Label()
        Me.Radioスラブ断面10 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ断面9 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ断面8 = New System.Windows.Forms.RadioButton()
        Me.Radioスラブ断面7 = New System.Windows.Forms.RadioButton()
        Me.Label403 = New System.Windows.Forms.Label()
        Me.Label402 = New System.Windows.Forms.Label()
        Me.Label401 = New System.Windows.Forms.Label()
        Me.Label399 = New System.Windows.Forms.Label()
        Me.Buttonスラブ長辺P4 = New System.Windows.Forms.Button()
        Me.Buttonスラブ長辺P3 = New System.Windows.Forms.Button()
        Me.Buttonスラブ長辺P2 = New System.Windows.Forms.Button()
        Me.Buttonスラブ長辺P1 = New System.Windows.Forms.Button()
        Me.Buttonスラブ短辺P4 = New System.Windows.Forms.Button()
        Me.Buttonスラブ短辺P3 = New System.Windows.Forms.Button()
        Me.Buttonスラブ短辺P2 = New System.Windows.Forms.Button()
        Me.Buttonスラブ短辺P1 = New System.Windows.Forms.Button()
        Me.Button基礎梁STP3 = New System.Windows.Forms.Button()
        Me.Button基礎梁STP2 = New System.Windows.Forms.Button()
        Me.Button基礎梁STP1 = New System.Windows.Forms.Button()
        Me.GroupBox57 = New System.Windows.Forms.GroupBox()
        Me.GroupBox56 = New System.Windows.Forms.GroupBox()
        Me.GroupBox59 = New System.Windows.Forms.GroupBox()
        Me.Button基礎梁主筋4 = New System.Windows.Forms.Button()
        Me.Button基礎梁主筋1 = New System.Windows.Forms.Button()
        Me.Button基礎梁主筋3 = New System.Windows.Forms.Button()
        Me.Button基礎梁主筋2 = New System.Windows.Forms.Button()
        Me.GroupBox58 = New System.Windows.Forms.GroupBox()
        Me.Radio基礎外壁複写 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎内壁複写 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎直接入力 = New System.Windows.Forms.RadioButton()
        Me.Buttonスラブ公式図表切替 = New System.Windows.Forms.Button()
        Me.LineShape60 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape59 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape58 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Buttonスラブ断面水平複写 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Buttonベタ基礎支持力 = New System.Windows.Forms.Button()
        Me.Button基礎梁階高複写 = New System.Windows.Forms.Button()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.Label405 = New System.Windows.Forms.Label()
        Me.Label水平採用Whe21 = New System.Windows.Forms.Label()
        Me.Label水平採用Whe11 = New System.Windows.Forms.Label()
        Me.Check耐震等級3 = New System.Windows.Forms.CheckBox()
        Me.Button耐風耐震時計算 = New System.Windows.Forms.Button()
        Me.Label404 = New System.Windows.Forms.Label()
        Me.Label水平採用Whw21 = New System.Windows.Forms.Label()
        Me.Label水平採用Whw11 = New System.Windows.Forms.Label()
        Me.Check耐風等級2 = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Panel人通口 = New System.Windows.Forms.Panel()
        Me.GroupBox62 = New System.Windows.Forms.GroupBox()
        Me.PictureBox44 = New System.Windows.Forms.PictureBox()
        Me.Label454 = New System.Windows.Forms.Label()
        Me.Text人通口せん断配筋径 = New System.Windows.Forms.TextBox()
        Me.Label453 = New System.Windows.Forms.Label()
        Me.Button人通口斜めせん断登録 = New System.Windows.Forms.Button()
        Me.Label452 = New System.Windows.Forms.Label()
        Me.Text人通口斜め配筋径検討1 = New System.Windows.Forms.TextBox()
        Me.GroupBox65 = New System.Windows.Forms.GroupBox()
        Me.Label426 = New System.Windows.Forms.Label()
        Me.Text人通口基礎梁地上高2 = New System.Windows.Forms.TextBox()
        Me.GroupBox64 = New System.Windows.Forms.GroupBox()
        Me.Text人通口スラブ厚 = New System.Windows.Forms.TextBox()
        Me.Label425 = New System.Windows.Forms.Label()
        Me.Label467 = New System.Windows.Forms.Label()
        Me.Label468 = New System.Windows.Forms.Label()
        Me.Text人通口地中梁深 = New System.Windows.Forms.TextBox()
        Me.Text人通口地中梁底幅 = New System.Windows.Forms.TextBox()
        Me.Label469 = New System.Windows.Forms.Label()
        Me.Text人通口地中梁斜め幅 = New System.Windows.Forms.TextBox()
        Me.Button人通口削除 = New System.Windows.Forms.Button()
        Me.Button人通口保存 = New System.Windows.Forms.Button()
        Me.Label477 = New System.Windows.Forms.Label()
        Me.Label476 = New System.Windows.Forms.Label()
        Me.Label475 = New System.Windows.Forms.Label()
        Me.Label474 = New System.Windows.Forms.Label()
        Me.Label473 = New System.Windows.Forms.Label()
        Me.Label472 = New System.Windows.Forms.Label()
        Me.Label471 = New System.Windows.Forms.Label()
        Me.Label470 = New System.Windows.Forms.Label()
        Me.ButtonLabel人通口配筋計算 = New System.Windows.Forms.Button()
        Me.Label465 = New System.Windows.Forms.Label()
        Me.Label464 = New System.Windows.Forms.Label()
        Me.Label人通口せん断配筋ピッチ検討1 = New System.Windows.Forms.Label()
        Me.Text人通口せん断配筋ピッチ1 = New System.Windows.Forms.TextBox()
        Me.Text人通口斜め配筋径1 = New System.Windows.Forms.TextBox()
        Me.Label人通口配筋定着長検討2 = New System.Windows.Forms.Label()
        Me.Label人通口配筋定着長検討1 = New System.Windows.Forms.Label()
        Me.Text人通口配筋定着長1 = New System.Windows.Forms.TextBox()
        Me.Text人通口配筋定着長2 = New System.Windows.Forms.TextBox()
        Me.Label人通口配筋断面積検討1 = New System.Windows.Forms.Label()
        Me.Label人通口配筋断面積検討2 = New System.Windows.Forms.Label()
        Me.Label人通口配筋必要断面積1 = New System.Windows.Forms.Label()
        Me.Label人通口配筋必要断面積2 = New System.Windows.Forms.Label()
        Me.Label人通口配筋断面積2 = New System.Windows.Forms.Label()
        Me.Label人通口配筋断面積1 = New System.Windows.Forms.Label()
        Me.Text人通口配筋本数2 = New System.Windows.Forms.TextBox()
        Me.Text人通口配筋本数1 = New System.Windows.Forms.TextBox()
        Me.Combo人通口配筋径2 = New System.Windows.Forms.ComboBox()
        Me.Combo人通口配筋径1 = New System.Windows.Forms.ComboBox()
        Me.Text人通口配筋距離2 = New System.Windows.Forms.TextBox()
        Me.Text人通口配筋距離1 = New System.Windows.Forms.TextBox()
        Me.Label451 = New System.Windows.Forms.Label()
        Me.Label450 = New System.Windows.Forms.Label()
        Me.Label449 = New System.Windows.Forms.Label()
        Me.Label448 = New System.Windows.Forms.Label()
        Me.Label447 = New System.Windows.Forms.Label()
        Me.Label446 = New System.Windows.Forms.Label()
        Me.Label445 = New System.Windows.Forms.Label()
        Me.Label444 = New System.Windows.Forms.Label()
        Me.Label443 = New System.Windows.Forms.Label()
        Me.Label442 = New System.Windows.Forms.Label()
        Me.Label441 = New System.Windows.Forms.Label()
        Me.Label440 = New System.Windows.Forms.Label()
        Me.Label439 = New System.Windows.Forms.Label()
        Me.Label438 = New System.Windows.Forms.Label()
        Me.Label437 = New System.Windows.Forms.Label()
        Me.Label436 = New System.Windows.Forms.Label()
        Me.Label435 = New System.Windows.Forms.Label()
        Me.Label434 = New System.Windows.Forms.Label()
        Me.Label433 = New System.Windows.Forms.Label()
        Me.Text人通口開口部高 = New System.Windows.Forms.TextBox()
        Me.Text人通口開口部幅 = New System.Windows.Forms.TextBox()
        Me.Text人通口符号 = New System.Windows.Forms.TextBox()
        Me.Label432 = New System.Windows.Forms.Label()
        Me.PictureBox43 = New System.Windows.Forms.PictureBox()
        Me.PictureBox42 = New System.Windows.Forms.PictureBox()
        Me.GroupBox61 = New System.Windows.Forms.GroupBox()
        Me.Button人通口DD = New System.Windows.Forms.Button()
        Me.Label419 = New System.Windows.Forms.Label()
        Me.GroupBox63 = New System.Windows.Forms.GroupBox()
        Me.Radio基礎梁配置位置2 = New System.Windows.Forms.RadioButton()
        Me.Radio基礎梁配置位置1 = New System.Windows.Forms.RadioButton()
        Me.Label431 = New System.Windows.Forms.Label()
        Me.Label430 = New System.Windows.Forms.Label()
        Me.PictureBox40 = New System.Windows.Forms.PictureBox()
        Me.Text人通口基礎梁上d2 = New System.Windows.Forms.TextBox()
        Me.PictureBox41 = New System.Windows.Forms.PictureBox()
        Me.Text人通口基礎梁上DD2 = New System.Windows.Forms.TextBox()
        Me.Label429 = New System.Windows.Forms.Label()
        Me.Label428 = New System.Windows.Forms.Label()
        Me.Text人通口基礎梁上d1 = New System.Windows.Forms.TextBox()
        Me.Label427 = New System.Windows.Forms.Label()
        Me.Label人通口基礎梁下鉄筋断面 = New System.Windows.Forms.Label()
        Me.Label人通口基礎梁上鉄筋断面 = New System.Windows.Forms.Label()
        Me.Text人通口基礎梁上DD1 = New System.Windows.Forms.TextBox()
        Me.Text人通口基礎梁下本数 = New System.Windows.Forms.TextBox()
        Me.Text人通口基礎梁上本数 = New System.Windows.Forms.TextBox()
        Me.Button人通口基礎梁仕様計算 = New System.Windows.Forms.Button()
        Me.Combo人通口基礎梁下径 = New System.Windows.Forms.ComboBox()
        Me.Combo人通口基礎梁上径 = New System.Windows.Forms.ComboBox()
        Me.Label424 = New System.Windows.Forms.Label()
        Me.Label423 = New System.Windows.Forms.Label()
        Me.Label422 = New System.Windows.Forms.Label()
        Me.Label421 = New System.Windows.Forms.Label()
        Me.Label420 = New System.Windows.Forms.Label()
        Me.Text人通口基礎梁根入深 = New System.Windows.Forms.TextBox()
        Me.Text人通口基礎梁地上高 = New System.Windows.Forms.TextBox()
        Me.Label418 = New System.Windows.Forms.Label()
        Me.Label417 = New System.Windows.Forms.Label()
        Me.Label416 = New System.Windows.Forms.Label()
        Me.Text人通口基礎符号 = New System.Windows.Forms.TextBox()
        Me.GroupBox60 = New System.Windows.Forms.GroupBox()
        Me.Label406 = New System.Windows.Forms.Label()
        Me.Label407 = New System.Windows.Forms.Label()
        Me.Label408 = New System.Windows.Forms.Label()
        Me.Label409 = New System.Windows.Forms.Label()
        Me.Radio人通口符号10 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号9 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号8 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号7 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号4 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号5 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号6 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号3 = New System.Windows.Forms.RadioButton()
        Me.Radio人通口符号2 = New System.Windows.Forms.RadioButton()
        Me.Label410 = New System.Windows.Forms.Label()
        Me.Label411 = New System.Windows.Forms.Label()
        Me.Label412 = New System.Windows.Forms.Label()
        Me.Label413 = New System.Windows.Forms.Label()
        Me.Label414 = New System.Windows.Forms.Label()
        Me.Label415 = New System.Windows.Forms.Label()
        Me.Radio人通口符号1 = New System.Windows.Forms.RadioButton()
        Me.Checkベタ基礎人通口算定 = New System.Windows.Forms.CheckBox()
        Me.Label455 = New System.Windows.Forms.Label()
        Me.Label屋根タイプ = New System.Windows.Forms.Label()
        Me.Check風圧見付面積入替 = New System.Windows.Forms.CheckBox()
        Me.Button水平採用削除2 = New System.Windows.Forms.Button()
        Me.Button水平採用保存2 = New System.Windows.Forms.Button()
        Me.Buttonスラブ断面削除2 = New System.Windows.Forms.Button()
        Me.Buttonスラブ断面保存2 = New System.Windows.Forms.Button()
        Me.Button基礎梁削除2 = New System.Windows.Forms.Button()
        Me.Button基礎梁保存2 = New System.Windows.Forms.Button()
        Me.Label456 = New System.Windows.Forms.Label()
        Me.ButtondL計算 = New System.Windows.Forms.Button()
        Me.Labelフック有無 = New System.Windows.Forms.Label()
        Me.GroupBox66 = New System.Windows.Forms.GroupBox()
        Me.Comboあばら筋フック = New System.Windows.Forms.ComboBox()
        Me.Label457 = New System.Windows.Forms.Label()
        Me.Label458 = New System.Windows.Forms.Label()
        Me.Label459 = New System.Windows.Forms.Label()
        Me.Label460 = New System.Windows.Forms.Label()
        Me.Label461 = New System.Windows.Forms.Label()
        Me.Text基礎梁dd = New System.Windows.Forms.TextBox()
        Me.Button基礎梁ｊ再計算 = New System.Windows.Forms.Button()
        Me.Button基礎梁２段計算 = New System.Windows.Forms.Button()
        Me.Button基礎梁１段計算 = New System.Windows.Forms.Button()
        Me.Button荷重再入力 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape26 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape27 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape31 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape34 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Panelスラブ = New System.Windows.Forms.Panel()
        Me.Panel基礎梁 = New System.Windows.Forms.Panel()
        Me.Panel接地圧 = New System.Windows.Forms.Panel()
        Me.Panel水平荷重 = New System.Windows.Forms.Panel()
        Me.Radio接地圧1 = New System.Windows.Forms.RadioButton()
        Me.Radio接地圧2 = New System.Windows.Forms.RadioButton()
        Me.Radio接地圧3 = New System.Windows.Forms.RadioButton()
        Me.Radio接地圧4 = New System.Windows.Forms.RadioButton()
        Me.Radio接地圧5 = New System.Windows.Forms.RadioButton()
        Me.Radio接地圧6 = New System.Windows.Forms.RadioButton()
        Me.Radio水平屋根形式1 = New System.Windows.Forms.RadioButton()
        Me.Radio水平屋根形式2 = New System.Windows.Forms.RadioButton()
        Me.Radio水平屋根形式3 = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Text水平スラブL11 = New System.Windows.Forms.TextBox()
        Me.Text水平スラブL12 = New System.Windows.Forms.TextBox()
        Me.Text水平建物h2 = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel接地圧.SuspendLayout()
        Me.Panel水平荷重.SuspendLayout()
        Me.Panelスラブ.SuspendLayout()
        Me.Panel基礎梁.SuspendLayout()
        Me.Panel各種計算式.SuspendLayout()
        Me.Panel人通口.SuspendLayout()
        Me.Panel並替.SuspendLayout()
        Me.Panel印刷.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.並替ToolStripMenuItem, Me.複写ToolStripMenuItem, Me.上書き保存ToolStripMenuItem, Me.戻るToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        '並替ToolStripMenuItem
        '
        Me.並替ToolStripMenuItem.Name = "並替ToolStripMenuItem"
        Me.並替ToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.並替ToolStripMenuItem.Text = "並替"
        '
        '複写ToolStripMenuItem
        '
        Me.複写ToolStripMenuItem.Name = "複写ToolStripMenuItem"
        Me.複写ToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.複写ToolStripMenuItem.Text = "複写"
        '
        '上書き保存ToolStripMenuItem
        '
        Me.上書き保存ToolStripMenuItem.Name = "上書き保存ToolStripMenuItem"
        Me.上書き保存ToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.上書き保存ToolStripMenuItem.Text = "上書き保存"
        '
        '戻るToolStripMenuItem
        '
        Me.戻るToolStripMenuItem.Name = "戻るToolStripMenuItem"
        Me.戻るToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.戻るToolStripMenuItem.Text = "戻る"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4, Me.TabPage5, Me.TabPage6})
        Me.TabControl1.Location = New System.Drawing.Point(18, 29)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(850, 600)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel水平荷重)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(842, 574)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ml.Τћ()
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel接地圧)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(842, 574)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ml.Τї()
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panelスラブ)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(842, 574)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = ml.std()
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel基礎梁)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(842, 574)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = ml.Σж()
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel各種計算式)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(842, 574)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = ml.Τғ()
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Panel人通口)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(842, 574)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = ml.ΤҒ()
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel接地圧
        '
        Me.Panel接地圧.AutoScroll = True
        Me.Panel接地圧.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label接地圧基礎重量, Me.Label211, Me.Text接地圧スラブ厚, Me.Label210, Me.Text許容支持力度, Me.Label208, Me.Check短期接地圧検討, Me.Text接地圧スラブ符号, Me.Label207, Me.GroupBox21, Me.Label接地圧Wh, Me.Label219, Me.Label接地圧Whw, Me.Label接地圧Whe, Me.Label216, Me.Label215, Me.Text接地圧上屋重量1, Me.Label214, Me.Label230, Me.Label229, Me.GroupBox22, Me.Label短期接地圧検討1, Me.Label長期接地圧検討1, Me.Label226, Me.Label225, Me.Label接地圧短期σ1, Me.Label接地圧長期σ1, Me.Label222, Me.Label221, Me.Button接地圧上屋重量複写, Me.Label接地圧重量合計1, Me.Label236, Me.Label213, Me.Button接地圧Wh複写, Me.Button接地圧削除, Me.Button接地圧保存, Me.Label243, Me.GroupBox33, Me.Button接地圧単位重量計算, Me.Button接地圧計算, Me.Label接地圧重量合計2, Me.Label59, Me.Text接地圧上屋重量2, Me.Label57, Me.GroupBox30, Me.Label短期接地圧検討2, Me.Label長期接地圧検討2, Me.Label63, Me.Label64, Me.Label接地圧短期σ2, Me.Label接地圧長期σ2, Me.Label104, Me.Label106, Me.GroupBox41, Me.Label109, Me.GroupBox42, Me.PictureBox23, Me.GroupBox39, Me.GroupBox40, Me.Label110, Me.Label60, Me.Label62, Me.Label65, Me.Label66, Me.Label107, Me.Label108, Me.GroupBox52, Me.Label277, Me.Label276, Me.GroupBox51, Me.PictureBox33, Me.Label272, Me.Label273, Me.Label274, Me.Label275, Me.GroupBox50, Me.PictureBox30, Me.Label268, Me.Label269, Me.Label270, Me.Label271, Me.GroupBox49, Me.PictureBox29, Me.Label264, Me.Label265, Me.Label266, Me.Label267, Me.GroupBox48, Me.PictureBox28, Me.Label254, Me.Label261, Me.Label262, Me.Label263, Me.GroupBox47, Me.PictureBox27, Me.Label250, Me.Label251, Me.Label252, Me.Label253, Me.GroupBox46, Me.PictureBox25, Me.Label235, Me.Label244, Me.Label245, Me.Label249, Me.GroupBox45, Me.PictureBox32, Me.Label224, Me.Label227, Me.Label228, Me.Label234, Me.GroupBox44, Me.PictureBox24, Me.Label152, Me.Label154, Me.Label218, Me.Label223, Me.GroupBox43, Me.PictureBox26, Me.Label131, Me.Label132, Me.Label150, Me.Label151, Me.Label127, Me.Label126, Me.Label112, Me.Label111, Me.GroupBox53, Me.PictureBox34, Me.Label279, Me.Label278, Me.Label302, Me.Label298, Me.Label297, Me.Label282, Me.Label294, Me.Label293, Me.PictureBox35, Me.PictureBox31, Me.Label281, Me.Label280, Me.GroupBox54, Me.Label312, Me.Label313, Me.Label314, Me.Label315, Me.Label316, Me.Label317, Me.Label318, Me.Label319, Me.Label320, Me.PictureBox36, Me.PictureBox37, Me.Label322, Me.Label323, Me.Label324, Me.PictureBox38, Me.Label311, Me.Label310, Me.Label304, Me.Label329})
        Me.Panel接地圧.Location = New System.Drawing.Point(0, 0)
        Me.Panel接地圧.Size = New System.Drawing.Size(842, 574)
        Me.Panel接地圧.Name = "Panel接地圧"
        '
        'Label接地圧基礎重量
        '
        Me.Label接地圧基礎重量.Location = New System.Drawing.Point(4, 4)
        Me.Label接地圧基礎重量.Name = "Label接地圧基礎重量"
        Me.Label接地圧基礎重量.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧基礎重量.TabIndex = 0
        '
        'Label211
        '
        Me.Label211.Location = New System.Drawing.Point(142, 4)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(130, 20)
        Me.Label211.TabIndex = 1
        Me.Label211.Text = "Label211"
        '
        'Text接地圧スラブ厚
        '
        Me.Text接地圧スラブ厚.Location = New System.Drawing.Point(280, 4)
        Me.Text接地圧スラブ厚.Name = "Text接地圧スラブ厚"
        Me.Text接地圧スラブ厚.Size = New System.Drawing.Size(100, 20)
        Me.Text接地圧スラブ厚.TabIndex = 2
        '
        'Label210
        '
        Me.Label210.Location = New System.Drawing.Point(388, 4)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(130, 20)
        Me.Label210.TabIndex = 3
        Me.Label210.Text = "Label210"
        '
        'Text許容支持力度
        '
        Me.Text許容支持力度.Location = New System.Drawing.Point(526, 4)
        Me.Text許容支持力度.Name = "Text許容支持力度"
        Me.Text許容支持力度.Size = New System.Drawing.Size(100, 20)
        Me.Text許容支持力度.TabIndex = 4
        '
        'Label208
        '
        Me.Label208.Location = New System.Drawing.Point(634, 4)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(130, 20)
        Me.Label208.TabIndex = 5
        Me.Label208.Text = "Label208"
        '
        'Check短期接地圧検討
        '
        Me.Check短期接地圧検討.Location = New System.Drawing.Point(4, 30)
        Me.Check短期接地圧検討.Name = "Check短期接地圧検討"
        Me.Check短期接地圧検討.Size = New System.Drawing.Size(150, 20)
        Me.Check短期接地圧検討.TabIndex = 6
        Me.Check短期接地圧検討.Text = "短期接地圧検討"
        Me.Check短期接地圧検討.UseVisualStyleBackColor = True
        '
        'Text接地圧スラブ符号
        '
        Me.Text接地圧スラブ符号.Location = New System.Drawing.Point(162, 30)
        Me.Text接地圧スラブ符号.Name = "Text接地圧スラブ符号"
        Me.Text接地圧スラブ符号.Size = New System.Drawing.Size(100, 20)
        Me.Text接地圧スラブ符号.TabIndex = 7
        '
        'Label207
        '
        Me.Label207.Location = New System.Drawing.Point(270, 30)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(130, 20)
        Me.Label207.TabIndex = 8
        Me.Label207.Text = "Label207"
        '
        'GroupBox21
        '
        Me.GroupBox21.Location = New System.Drawing.Point(408, 30)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox21.TabIndex = 9
        Me.GroupBox21.Text = "GroupBox21"
        '
        'Label接地圧Wh
        '
        Me.Label接地圧Wh.Location = New System.Drawing.Point(556, 30)
        Me.Label接地圧Wh.Name = "Label接地圧Wh"
        Me.Label接地圧Wh.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧Wh.TabIndex = 10
        '
        'Label219
        '
        Me.Label219.Location = New System.Drawing.Point(4, 76)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(130, 20)
        Me.Label219.TabIndex = 11
        Me.Label219.Text = "Label219"
        '
        'Label接地圧Whw
        '
        Me.Label接地圧Whw.Location = New System.Drawing.Point(142, 76)
        Me.Label接地圧Whw.Name = "Label接地圧Whw"
        Me.Label接地圧Whw.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧Whw.TabIndex = 12
        '
        'Label接地圧Whe
        '
        Me.Label接地圧Whe.Location = New System.Drawing.Point(280, 76)
        Me.Label接地圧Whe.Name = "Label接地圧Whe"
        Me.Label接地圧Whe.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧Whe.TabIndex = 13
        '
        'Label216
        '
        Me.Label216.Location = New System.Drawing.Point(418, 76)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(130, 20)
        Me.Label216.TabIndex = 14
        Me.Label216.Text = "Label216"
        '
        'Label215
        '
        Me.Label215.Location = New System.Drawing.Point(556, 76)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(130, 20)
        Me.Label215.TabIndex = 15
        Me.Label215.Text = "Label215"
        '
        'Text接地圧上屋重量1
        '
        Me.Text接地圧上屋重量1.Location = New System.Drawing.Point(694, 76)
        Me.Text接地圧上屋重量1.Name = "Text接地圧上屋重量1"
        Me.Text接地圧上屋重量1.Size = New System.Drawing.Size(100, 20)
        Me.Text接地圧上屋重量1.TabIndex = 16
        '
        'Label214
        '
        Me.Label214.Location = New System.Drawing.Point(4, 102)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(130, 20)
        Me.Label214.TabIndex = 17
        Me.Label214.Text = "Label214"
        '
        'Label230
        '
        Me.Label230.Location = New System.Drawing.Point(142, 102)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(130, 20)
        Me.Label230.TabIndex = 18
        Me.Label230.Text = "Label230"
        '
        'Label229
        '
        Me.Label229.Location = New System.Drawing.Point(280, 102)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(130, 20)
        Me.Label229.TabIndex = 19
        '
        'GroupBox22
        '
        Me.GroupBox22.Location = New System.Drawing.Point(418, 102)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox22.TabIndex = 20
        '
        'Label短期接地圧検討1
        '
        Me.Label短期接地圧検討1.Location = New System.Drawing.Point(566, 102)
        Me.Label短期接地圧検討1.Name = "Label短期接地圧検討1"
        Me.Label短期接地圧検討1.Size = New System.Drawing.Size(130, 20)
        Me.Label短期接地圧検討1.TabIndex = 21
        '
        'Label長期接地圧検討1
        '
        Me.Label長期接地圧検討1.Location = New System.Drawing.Point(4, 148)
        Me.Label長期接地圧検討1.Name = "Label長期接地圧検討1"
        Me.Label長期接地圧検討1.Size = New System.Drawing.Size(130, 20)
        Me.Label長期接地圧検討1.TabIndex = 22
        '
        'Label226
        '
        Me.Label226.Location = New System.Drawing.Point(142, 148)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(130, 20)
        Me.Label226.TabIndex = 23
        Me.Label226.Text = "Label226"
        '
        'Label225
        '
        Me.Label225.Location = New System.Drawing.Point(280, 148)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(130, 20)
        Me.Label225.TabIndex = 24
        Me.Label225.Text = "Label225"
        '
        'Label接地圧短期σ1
        '
        Me.Label接地圧短期σ1.Location = New System.Drawing.Point(418, 148)
        Me.Label接地圧短期σ1.Name = "Label接地圧短期σ1"
        Me.Label接地圧短期σ1.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧短期σ1.TabIndex = 25
        '
        'Label接地圧長期σ1
        '
        Me.Label接地圧長期σ1.Location = New System.Drawing.Point(556, 148)
        Me.Label接地圧長期σ1.Name = "Label接地圧長期σ1"
        Me.Label接地圧長期σ1.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧長期σ1.TabIndex = 26
        '
        'Label222
        '
        Me.Label222.Location = New System.Drawing.Point(4, 174)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(130, 20)
        Me.Label222.TabIndex = 27
        Me.Label222.Text = "Label222"
        '
        'Label221
        '
        Me.Label221.Location = New System.Drawing.Point(142, 174)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(130, 20)
        Me.Label221.TabIndex = 28
        Me.Label221.Text = "Label221"
        '
        'Button接地圧上屋重量複写
        '
        Me.Button接地圧上屋重量複写.Location = New System.Drawing.Point(280, 174)
        Me.Button接地圧上屋重量複写.Name = "Button接地圧上屋重量複写"
        Me.Button接地圧上屋重量複写.Size = New System.Drawing.Size(130, 24)
        Me.Button接地圧上屋重量複写.TabIndex = 29
        Me.Button接地圧上屋重量複写.Text = "接地圧上屋重量複写"
        Me.Button接地圧上屋重量複写.UseVisualStyleBackColor = True
        '
        'Label接地圧重量合計1
        '
        Me.Label接地圧重量合計1.Location = New System.Drawing.Point(418, 174)
        Me.Label接地圧重量合計1.Name = "Label接地圧重量合計1"
        Me.Label接地圧重量合計1.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧重量合計1.TabIndex = 30
        '
        'Label236
        '
        Me.Label236.Location = New System.Drawing.Point(556, 174)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(130, 20)
        Me.Label236.TabIndex = 31
        '
        'Label213
        '
        Me.Label213.Location = New System.Drawing.Point(4, 204)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(130, 20)
        Me.Label213.TabIndex = 32
        Me.Label213.Text = "Label213"
        '
        'Button接地圧Wh複写
        '
        Me.Button接地圧Wh複写.Location = New System.Drawing.Point(142, 204)
        Me.Button接地圧Wh複写.Name = "Button接地圧Wh複写"
        Me.Button接地圧Wh複写.Size = New System.Drawing.Size(130, 24)
        Me.Button接地圧Wh複写.TabIndex = 33
        Me.Button接地圧Wh複写.Text = "接地圧Wh複写"
        Me.Button接地圧Wh複写.UseVisualStyleBackColor = True
        '
        'Button接地圧削除
        '
        Me.Button接地圧削除.Location = New System.Drawing.Point(280, 204)
        Me.Button接地圧削除.Name = "Button接地圧削除"
        Me.Button接地圧削除.Size = New System.Drawing.Size(130, 24)
        Me.Button接地圧削除.TabIndex = 34
        Me.Button接地圧削除.Text = "接地圧削除"
        Me.Button接地圧削除.UseVisualStyleBackColor = True
        '
        'Button接地圧保存
        '
        Me.Button接地圧保存.Location = New System.Drawing.Point(418, 204)
        Me.Button接地圧保存.Name = "Button接地圧保存"
        Me.Button接地圧保存.Size = New System.Drawing.Size(130, 24)
        Me.Button接地圧保存.TabIndex = 35
        Me.Button接地圧保存.Text = "接地圧保存"
        Me.Button接地圧保存.UseVisualStyleBackColor = True
        '
        'Label243
        '
        Me.Label243.Location = New System.Drawing.Point(556, 204)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(130, 20)
        Me.Label243.TabIndex = 36
        Me.Label243.Text = "Label243"
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio接地圧1, Me.Radio接地圧2, Me.Radio接地圧3, Me.Radio接地圧4, Me.Radio接地圧5, Me.Radio接地圧6})
        Me.GroupBox33.Location = New System.Drawing.Point(4, 234)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(160, 156)
        Me.GroupBox33.TabIndex = 37
        Me.GroupBox33.Text = "GroupBox33"
        '
        'Radio接地圧1
        '
        Me.Radio接地圧1.Location = New System.Drawing.Point(8, 18)
        Me.Radio接地圧1.Name = "Radio接地圧1"
        Me.Radio接地圧1.Size = New System.Drawing.Size(140, 20)
        Me.Radio接地圧1.TabIndex = 38
        Me.Radio接地圧1.UseVisualStyleBackColor = True
        '
        'Radio接地圧2
        '
        Me.Radio接地圧2.Location = New System.Drawing.Point(8, 40)
        Me.Radio接地圧2.Name = "Radio接地圧2"
        Me.Radio接地圧2.Size = New System.Drawing.Size(140, 20)
        Me.Radio接地圧2.TabIndex = 39
        Me.Radio接地圧2.UseVisualStyleBackColor = True
        '
        'Radio接地圧3
        '
        Me.Radio接地圧3.Location = New System.Drawing.Point(8, 62)
        Me.Radio接地圧3.Name = "Radio接地圧3"
        Me.Radio接地圧3.Size = New System.Drawing.Size(140, 20)
        Me.Radio接地圧3.TabIndex = 40
        Me.Radio接地圧3.UseVisualStyleBackColor = True
        '
        'Radio接地圧4
        '
        Me.Radio接地圧4.Location = New System.Drawing.Point(8, 84)
        Me.Radio接地圧4.Name = "Radio接地圧4"
        Me.Radio接地圧4.Size = New System.Drawing.Size(140, 20)
        Me.Radio接地圧4.TabIndex = 41
        Me.Radio接地圧4.UseVisualStyleBackColor = True
        '
        'Radio接地圧5
        '
        Me.Radio接地圧5.Location = New System.Drawing.Point(8, 106)
        Me.Radio接地圧5.Name = "Radio接地圧5"
        Me.Radio接地圧5.Size = New System.Drawing.Size(140, 20)
        Me.Radio接地圧5.TabIndex = 42
        Me.Radio接地圧5.UseVisualStyleBackColor = True
        '
        'Radio接地圧6
        '
        Me.Radio接地圧6.Location = New System.Drawing.Point(8, 128)
        Me.Radio接地圧6.Name = "Radio接地圧6"
        Me.Radio接地圧6.Size = New System.Drawing.Size(140, 20)
        Me.Radio接地圧6.TabIndex = 43
        Me.Radio接地圧6.UseVisualStyleBackColor = True
        '
        'Button接地圧単位重量計算
        '
        Me.Button接地圧単位重量計算.Location = New System.Drawing.Point(172, 234)
        Me.Button接地圧単位重量計算.Name = "Button接地圧単位重量計算"
        Me.Button接地圧単位重量計算.Size = New System.Drawing.Size(130, 24)
        Me.Button接地圧単位重量計算.TabIndex = 44
        Me.Button接地圧単位重量計算.Text = "接地圧単位重量計算"
        Me.Button接地圧単位重量計算.UseVisualStyleBackColor = True
        '
        'Button接地圧計算
        '
        Me.Button接地圧計算.Location = New System.Drawing.Point(310, 234)
        Me.Button接地圧計算.Name = "Button接地圧計算"
        Me.Button接地圧計算.Size = New System.Drawing.Size(130, 24)
        Me.Button接地圧計算.TabIndex = 45
        Me.Button接地圧計算.Text = "接地圧計算"
        Me.Button接地圧計算.UseVisualStyleBackColor = True
        '
        'Label接地圧重量合計2
        '
        Me.Label接地圧重量合計2.Location = New System.Drawing.Point(448, 234)
        Me.Label接地圧重量合計2.Name = "Label接地圧重量合計2"
        Me.Label接地圧重量合計2.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧重量合計2.TabIndex = 46
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(586, 234)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(130, 20)
        Me.Label59.TabIndex = 47
        Me.Label59.Text = "Label59"
        '
        'Text接地圧上屋重量2
        '
        Me.Text接地圧上屋重量2.Location = New System.Drawing.Point(4, 396)
        Me.Text接地圧上屋重量2.Name = "Text接地圧上屋重量2"
        Me.Text接地圧上屋重量2.Size = New System.Drawing.Size(100, 20)
        Me.Text接地圧上屋重量2.TabIndex = 48
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(112, 396)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(130, 20)
        Me.Label57.TabIndex = 49
        Me.Label57.Text = "Label57"
        '
        'GroupBox30
        '
        Me.GroupBox30.Location = New System.Drawing.Point(250, 396)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox30.TabIndex = 50
        Me.GroupBox30.Text = "GroupBox30"
        '
        'Label短期接地圧検討2
        '
        Me.Label短期接地圧検討2.Location = New System.Drawing.Point(398, 396)
        Me.Label短期接地圧検討2.Name = "Label短期接地圧検討2"
        Me.Label短期接地圧検討2.Size = New System.Drawing.Size(130, 20)
        Me.Label短期接地圧検討2.TabIndex = 51
        '
        'Label長期接地圧検討2
        '
        Me.Label長期接地圧検討2.Location = New System.Drawing.Point(536, 396)
        Me.Label長期接地圧検討2.Name = "Label長期接地圧検討2"
        Me.Label長期接地圧検討2.Size = New System.Drawing.Size(130, 20)
        Me.Label長期接地圧検討2.TabIndex = 52
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(674, 396)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(130, 20)
        Me.Label63.TabIndex = 53
        Me.Label63.Text = "Label63"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(4, 442)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(130, 20)
        Me.Label64.TabIndex = 54
        Me.Label64.Text = "Label64"
        '
        'Label接地圧短期σ2
        '
        Me.Label接地圧短期σ2.Location = New System.Drawing.Point(142, 442)
        Me.Label接地圧短期σ2.Name = "Label接地圧短期σ2"
        Me.Label接地圧短期σ2.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧短期σ2.TabIndex = 55
        '
        'Label接地圧長期σ2
        '
        Me.Label接地圧長期σ2.Location = New System.Drawing.Point(280, 442)
        Me.Label接地圧長期σ2.Name = "Label接地圧長期σ2"
        Me.Label接地圧長期σ2.Size = New System.Drawing.Size(130, 20)
        Me.Label接地圧長期σ2.TabIndex = 56
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(418, 442)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(130, 20)
        Me.Label104.TabIndex = 57
        Me.Label104.Text = "Label104"
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(556, 442)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(130, 20)
        Me.Label106.TabIndex = 58
        Me.Label106.Text = "Label106"
        '
        'GroupBox41
        '
        Me.GroupBox41.Location = New System.Drawing.Point(4, 468)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox41.TabIndex = 59
        Me.GroupBox41.Text = "GroupBox41"
        '
        'Label109
        '
        Me.Label109.Location = New System.Drawing.Point(152, 468)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(130, 20)
        Me.Label109.TabIndex = 60
        Me.Label109.Text = "Label109"
        '
        'GroupBox42
        '
        Me.GroupBox42.Location = New System.Drawing.Point(290, 468)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox42.TabIndex = 61
        Me.GroupBox42.Text = "GroupBox42"
        '
        'PictureBox23
        '
        Me.PictureBox23.Location = New System.Drawing.Point(438, 468)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox23.TabIndex = 62
        '
        'GroupBox39
        '
        Me.GroupBox39.Location = New System.Drawing.Point(506, 468)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox39.TabIndex = 63
        Me.GroupBox39.Text = "GroupBox39"
        '
        'GroupBox40
        '
        Me.GroupBox40.Location = New System.Drawing.Point(654, 468)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox40.TabIndex = 64
        Me.GroupBox40.Text = "GroupBox40"
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(4, 514)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(130, 20)
        Me.Label110.TabIndex = 65
        Me.Label110.Text = "Label110"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(142, 514)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(130, 20)
        Me.Label60.TabIndex = 66
        Me.Label60.Text = "Label60"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(280, 514)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(130, 20)
        Me.Label62.TabIndex = 67
        Me.Label62.Text = "Label62"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(418, 514)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(130, 20)
        Me.Label65.TabIndex = 68
        Me.Label65.Text = "Label65"
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(556, 514)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(130, 20)
        Me.Label66.TabIndex = 69
        Me.Label66.Text = "Label66"
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(4, 540)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(130, 20)
        Me.Label107.TabIndex = 70
        Me.Label107.Text = "Label107"
        '
        'Label108
        '
        Me.Label108.Location = New System.Drawing.Point(142, 540)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(130, 20)
        Me.Label108.TabIndex = 71
        Me.Label108.Text = "Label108"
        '
        'GroupBox52
        '
        Me.GroupBox52.Location = New System.Drawing.Point(280, 540)
        Me.GroupBox52.Name = "GroupBox52"
        Me.GroupBox52.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox52.TabIndex = 72
        Me.GroupBox52.Text = "GroupBox52"
        '
        'Label277
        '
        Me.Label277.Location = New System.Drawing.Point(428, 540)
        Me.Label277.Name = "Label277"
        Me.Label277.Size = New System.Drawing.Size(130, 20)
        Me.Label277.TabIndex = 73
        Me.Label277.Text = "Label277"
        '
        'Label276
        '
        Me.Label276.Location = New System.Drawing.Point(566, 540)
        Me.Label276.Name = "Label276"
        Me.Label276.Size = New System.Drawing.Size(130, 20)
        Me.Label276.TabIndex = 74
        Me.Label276.Text = "Label276"
        '
        'GroupBox51
        '
        Me.GroupBox51.Location = New System.Drawing.Point(4, 586)
        Me.GroupBox51.Name = "GroupBox51"
        Me.GroupBox51.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox51.TabIndex = 75
        Me.GroupBox51.Text = "GroupBox51"
        '
        'PictureBox33
        '
        Me.PictureBox33.Location = New System.Drawing.Point(152, 586)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox33.TabIndex = 76
        '
        'Label272
        '
        Me.Label272.Location = New System.Drawing.Point(220, 586)
        Me.Label272.Name = "Label272"
        Me.Label272.Size = New System.Drawing.Size(130, 20)
        Me.Label272.TabIndex = 77
        Me.Label272.Text = "Label272"
        '
        'Label273
        '
        Me.Label273.Location = New System.Drawing.Point(358, 586)
        Me.Label273.Name = "Label273"
        Me.Label273.Size = New System.Drawing.Size(130, 20)
        Me.Label273.TabIndex = 78
        Me.Label273.Text = "Label273"
        '
        'Label274
        '
        Me.Label274.Location = New System.Drawing.Point(496, 586)
        Me.Label274.Name = "Label274"
        Me.Label274.Size = New System.Drawing.Size(130, 20)
        Me.Label274.TabIndex = 79
        Me.Label274.Text = "Label274"
        '
        'Label275
        '
        Me.Label275.Location = New System.Drawing.Point(634, 586)
        Me.Label275.Name = "Label275"
        Me.Label275.Size = New System.Drawing.Size(130, 20)
        Me.Label275.TabIndex = 80
        Me.Label275.Text = "Label275"
        '
        'GroupBox50
        '
        Me.GroupBox50.Location = New System.Drawing.Point(4, 632)
        Me.GroupBox50.Name = "GroupBox50"
        Me.GroupBox50.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox50.TabIndex = 81
        Me.GroupBox50.Text = "GroupBox50"
        '
        'PictureBox30
        '
        Me.PictureBox30.Location = New System.Drawing.Point(152, 632)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox30.TabIndex = 82
        '
        'Label268
        '
        Me.Label268.Location = New System.Drawing.Point(220, 632)
        Me.Label268.Name = "Label268"
        Me.Label268.Size = New System.Drawing.Size(130, 20)
        Me.Label268.TabIndex = 83
        Me.Label268.Text = "Label268"
        '
        'Label269
        '
        Me.Label269.Location = New System.Drawing.Point(358, 632)
        Me.Label269.Name = "Label269"
        Me.Label269.Size = New System.Drawing.Size(130, 20)
        Me.Label269.TabIndex = 84
        Me.Label269.Text = "Label269"
        '
        'Label270
        '
        Me.Label270.Location = New System.Drawing.Point(496, 632)
        Me.Label270.Name = "Label270"
        Me.Label270.Size = New System.Drawing.Size(130, 20)
        Me.Label270.TabIndex = 85
        Me.Label270.Text = "Label270"
        '
        'Label271
        '
        Me.Label271.Location = New System.Drawing.Point(634, 632)
        Me.Label271.Name = "Label271"
        Me.Label271.Size = New System.Drawing.Size(130, 20)
        Me.Label271.TabIndex = 86
        Me.Label271.Text = "Label271"
        '
        'GroupBox49
        '
        Me.GroupBox49.Location = New System.Drawing.Point(4, 678)
        Me.GroupBox49.Name = "GroupBox49"
        Me.GroupBox49.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox49.TabIndex = 87
        Me.GroupBox49.Text = "GroupBox49"
        '
        'PictureBox29
        '
        Me.PictureBox29.Location = New System.Drawing.Point(152, 678)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox29.TabIndex = 88
        '
        'Label264
        '
        Me.Label264.Location = New System.Drawing.Point(220, 678)
        Me.Label264.Name = "Label264"
        Me.Label264.Size = New System.Drawing.Size(130, 20)
        Me.Label264.TabIndex = 89
        Me.Label264.Text = "Label264"
        '
        'Label265
        '
        Me.Label265.Location = New System.Drawing.Point(358, 678)
        Me.Label265.Name = "Label265"
        Me.Label265.Size = New System.Drawing.Size(130, 20)
        Me.Label265.TabIndex = 90
        Me.Label265.Text = "Label265"
        '
        'Label266
        '
        Me.Label266.Location = New System.Drawing.Point(496, 678)
        Me.Label266.Name = "Label266"
        Me.Label266.Size = New System.Drawing.Size(130, 20)
        Me.Label266.TabIndex = 91
        Me.Label266.Text = "Label266"
        '
        'Label267
        '
        Me.Label267.Location = New System.Drawing.Point(634, 678)
        Me.Label267.Name = "Label267"
        Me.Label267.Size = New System.Drawing.Size(130, 20)
        Me.Label267.TabIndex = 92
        Me.Label267.Text = "Label267"
        '
        'GroupBox48
        '
        Me.GroupBox48.Location = New System.Drawing.Point(4, 724)
        Me.GroupBox48.Name = "GroupBox48"
        Me.GroupBox48.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox48.TabIndex = 93
        Me.GroupBox48.Text = "GroupBox48"
        '
        'PictureBox28
        '
        Me.PictureBox28.Location = New System.Drawing.Point(152, 724)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox28.TabIndex = 94
        '
        'Label254
        '
        Me.Label254.Location = New System.Drawing.Point(220, 724)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(130, 20)
        Me.Label254.TabIndex = 95
        Me.Label254.Text = "Label254"
        '
        'Label261
        '
        Me.Label261.Location = New System.Drawing.Point(358, 724)
        Me.Label261.Name = "Label261"
        Me.Label261.Size = New System.Drawing.Size(130, 20)
        Me.Label261.TabIndex = 96
        Me.Label261.Text = "Label261"
        '
        'Label262
        '
        Me.Label262.Location = New System.Drawing.Point(496, 724)
        Me.Label262.Name = "Label262"
        Me.Label262.Size = New System.Drawing.Size(130, 20)
        Me.Label262.TabIndex = 97
        Me.Label262.Text = "Label262"
        '
        'Label263
        '
        Me.Label263.Location = New System.Drawing.Point(634, 724)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New System.Drawing.Size(130, 20)
        Me.Label263.TabIndex = 98
        Me.Label263.Text = "Label263"
        '
        'GroupBox47
        '
        Me.GroupBox47.Location = New System.Drawing.Point(4, 770)
        Me.GroupBox47.Name = "GroupBox47"
        Me.GroupBox47.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox47.TabIndex = 99
        Me.GroupBox47.Text = "GroupBox47"
        '
        'PictureBox27
        '
        Me.PictureBox27.Location = New System.Drawing.Point(152, 770)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox27.TabIndex = 100
        '
        'Label250
        '
        Me.Label250.Location = New System.Drawing.Point(220, 770)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(130, 20)
        Me.Label250.TabIndex = 101
        Me.Label250.Text = "Label250"
        '
        'Label251
        '
        Me.Label251.Location = New System.Drawing.Point(358, 770)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(130, 20)
        Me.Label251.TabIndex = 102
        Me.Label251.Text = "Label251"
        '
        'Label252
        '
        Me.Label252.Location = New System.Drawing.Point(496, 770)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(130, 20)
        Me.Label252.TabIndex = 103
        Me.Label252.Text = "Label252"
        '
        'Label253
        '
        Me.Label253.Location = New System.Drawing.Point(634, 770)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(130, 20)
        Me.Label253.TabIndex = 104
        Me.Label253.Text = "Label253"
        '
        'GroupBox46
        '
        Me.GroupBox46.Location = New System.Drawing.Point(4, 816)
        Me.GroupBox46.Name = "GroupBox46"
        Me.GroupBox46.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox46.TabIndex = 105
        Me.GroupBox46.Text = "GroupBox46"
        '
        'PictureBox25
        '
        Me.PictureBox25.Location = New System.Drawing.Point(152, 816)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox25.TabIndex = 106
        '
        'Label235
        '
        Me.Label235.Location = New System.Drawing.Point(220, 816)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(130, 20)
        Me.Label235.TabIndex = 107
        Me.Label235.Text = "Label235"
        '
        'Label244
        '
        Me.Label244.Location = New System.Drawing.Point(358, 816)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(130, 20)
        Me.Label244.TabIndex = 108
        Me.Label244.Text = "Label244"
        '
        'Label245
        '
        Me.Label245.Location = New System.Drawing.Point(496, 816)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(130, 20)
        Me.Label245.TabIndex = 109
        Me.Label245.Text = "Label245"
        '
        'Label249
        '
        Me.Label249.Location = New System.Drawing.Point(634, 816)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(130, 20)
        Me.Label249.TabIndex = 110
        Me.Label249.Text = "Label249"
        '
        'GroupBox45
        '
        Me.GroupBox45.Location = New System.Drawing.Point(4, 862)
        Me.GroupBox45.Name = "GroupBox45"
        Me.GroupBox45.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox45.TabIndex = 111
        Me.GroupBox45.Text = "GroupBox45"
        '
        'PictureBox32
        '
        Me.PictureBox32.Location = New System.Drawing.Point(152, 862)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox32.TabIndex = 112
        '
        'Label224
        '
        Me.Label224.Location = New System.Drawing.Point(220, 862)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(130, 20)
        Me.Label224.TabIndex = 113
        Me.Label224.Text = "Label224"
        '
        'Label227
        '
        Me.Label227.Location = New System.Drawing.Point(358, 862)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(130, 20)
        Me.Label227.TabIndex = 114
        Me.Label227.Text = "Label227"
        '
        'Label228
        '
        Me.Label228.Location = New System.Drawing.Point(496, 862)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(130, 20)
        Me.Label228.TabIndex = 115
        Me.Label228.Text = "Label228"
        '
        'Label234
        '
        Me.Label234.Location = New System.Drawing.Point(634, 862)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(130, 20)
        Me.Label234.TabIndex = 116
        Me.Label234.Text = "Label234"
        '
        'GroupBox44
        '
        Me.GroupBox44.Location = New System.Drawing.Point(4, 908)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox44.TabIndex = 117
        Me.GroupBox44.Text = "GroupBox44"
        '
        'PictureBox24
        '
        Me.PictureBox24.Location = New System.Drawing.Point(152, 908)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox24.TabIndex = 118
        '
        'Label152
        '
        Me.Label152.Location = New System.Drawing.Point(220, 908)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(130, 20)
        Me.Label152.TabIndex = 119
        Me.Label152.Text = "Label152"
        '
        'Label154
        '
        Me.Label154.Location = New System.Drawing.Point(358, 908)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(130, 20)
        Me.Label154.TabIndex = 120
        Me.Label154.Text = "Label154"
        '
        'Label218
        '
        Me.Label218.Location = New System.Drawing.Point(496, 908)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(130, 20)
        Me.Label218.TabIndex = 121
        Me.Label218.Text = "Label218"
        '
        'Label223
        '
        Me.Label223.Location = New System.Drawing.Point(634, 908)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(130, 20)
        Me.Label223.TabIndex = 122
        Me.Label223.Text = "Label223"
        '
        'GroupBox43
        '
        Me.GroupBox43.Location = New System.Drawing.Point(4, 954)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox43.TabIndex = 123
        Me.GroupBox43.Text = "GroupBox43"
        '
        'PictureBox26
        '
        Me.PictureBox26.Location = New System.Drawing.Point(152, 954)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox26.TabIndex = 124
        '
        'Label131
        '
        Me.Label131.Location = New System.Drawing.Point(220, 954)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(130, 20)
        Me.Label131.TabIndex = 125
        Me.Label131.Text = "Label131"
        '
        'Label132
        '
        Me.Label132.Location = New System.Drawing.Point(358, 954)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(130, 20)
        Me.Label132.TabIndex = 126
        Me.Label132.Text = "Label132"
        '
        'Label150
        '
        Me.Label150.Location = New System.Drawing.Point(496, 954)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(130, 20)
        Me.Label150.TabIndex = 127
        Me.Label150.Text = "Label150"
        '
        'Label151
        '
        Me.Label151.Location = New System.Drawing.Point(634, 954)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(130, 20)
        Me.Label151.TabIndex = 128
        Me.Label151.Text = "Label151"
        '
        'Label127
        '
        Me.Label127.Location = New System.Drawing.Point(4, 1000)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(130, 20)
        Me.Label127.TabIndex = 129
        Me.Label127.Text = "Label127"
        '
        'Label126
        '
        Me.Label126.Location = New System.Drawing.Point(142, 1000)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(130, 20)
        Me.Label126.TabIndex = 130
        Me.Label126.Text = "Label126"
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(280, 1000)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(130, 20)
        Me.Label112.TabIndex = 131
        Me.Label112.Text = "Label112"
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(418, 1000)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(130, 20)
        Me.Label111.TabIndex = 132
        Me.Label111.Text = "Label111"
        '
        'GroupBox53
        '
        Me.GroupBox53.Location = New System.Drawing.Point(556, 1000)
        Me.GroupBox53.Name = "GroupBox53"
        Me.GroupBox53.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox53.TabIndex = 133
        Me.GroupBox53.Text = "GroupBox53"
        '
        'PictureBox34
        '
        Me.PictureBox34.Location = New System.Drawing.Point(704, 1000)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox34.TabIndex = 134
        '
        'Label279
        '
        Me.Label279.Location = New System.Drawing.Point(4, 1046)
        Me.Label279.Name = "Label279"
        Me.Label279.Size = New System.Drawing.Size(130, 20)
        Me.Label279.TabIndex = 135
        Me.Label279.Text = "Label279"
        '
        'Label278
        '
        Me.Label278.Location = New System.Drawing.Point(142, 1046)
        Me.Label278.Name = "Label278"
        Me.Label278.Size = New System.Drawing.Size(130, 20)
        Me.Label278.TabIndex = 136
        Me.Label278.Text = "Label278"
        '
        'Label302
        '
        Me.Label302.Location = New System.Drawing.Point(280, 1046)
        Me.Label302.Name = "Label302"
        Me.Label302.Size = New System.Drawing.Size(130, 20)
        Me.Label302.TabIndex = 137
        Me.Label302.Text = "Label302"
        '
        'Label298
        '
        Me.Label298.Location = New System.Drawing.Point(418, 1046)
        Me.Label298.Name = "Label298"
        Me.Label298.Size = New System.Drawing.Size(130, 20)
        Me.Label298.TabIndex = 138
        Me.Label298.Text = "Label298"
        '
        'Label297
        '
        Me.Label297.Location = New System.Drawing.Point(556, 1046)
        Me.Label297.Name = "Label297"
        Me.Label297.Size = New System.Drawing.Size(130, 20)
        Me.Label297.TabIndex = 139
        Me.Label297.Text = "Label297"
        '
        'Label282
        '
        Me.Label282.Location = New System.Drawing.Point(4, 1072)
        Me.Label282.Name = "Label282"
        Me.Label282.Size = New System.Drawing.Size(130, 20)
        Me.Label282.TabIndex = 140
        Me.Label282.Text = "Label282"
        '
        'Label294
        '
        Me.Label294.Location = New System.Drawing.Point(142, 1072)
        Me.Label294.Name = "Label294"
        Me.Label294.Size = New System.Drawing.Size(130, 20)
        Me.Label294.TabIndex = 141
        Me.Label294.Text = "Label294"
        '
        'Label293
        '
        Me.Label293.Location = New System.Drawing.Point(280, 1072)
        Me.Label293.Name = "Label293"
        Me.Label293.Size = New System.Drawing.Size(130, 20)
        Me.Label293.TabIndex = 142
        Me.Label293.Text = "Label293"
        '
        'PictureBox35
        '
        Me.PictureBox35.Location = New System.Drawing.Point(418, 1072)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox35.TabIndex = 143
        '
        'PictureBox31
        '
        Me.PictureBox31.Location = New System.Drawing.Point(486, 1072)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox31.TabIndex = 144
        '
        'Label281
        '
        Me.Label281.Location = New System.Drawing.Point(554, 1072)
        Me.Label281.Name = "Label281"
        Me.Label281.Size = New System.Drawing.Size(130, 20)
        Me.Label281.TabIndex = 145
        Me.Label281.Text = "Label281"
        '
        'Label280
        '
        Me.Label280.Location = New System.Drawing.Point(4, 1118)
        Me.Label280.Name = "Label280"
        Me.Label280.Size = New System.Drawing.Size(130, 20)
        Me.Label280.TabIndex = 146
        Me.Label280.Text = "Label280"
        '
        'GroupBox54
        '
        Me.GroupBox54.Location = New System.Drawing.Point(142, 1118)
        Me.GroupBox54.Name = "GroupBox54"
        Me.GroupBox54.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox54.TabIndex = 147
        Me.GroupBox54.Text = "GroupBox54"
        '
        'Label312
        '
        Me.Label312.Location = New System.Drawing.Point(290, 1118)
        Me.Label312.Name = "Label312"
        Me.Label312.Size = New System.Drawing.Size(130, 20)
        Me.Label312.TabIndex = 148
        Me.Label312.Text = "Label312"
        '
        'Label313
        '
        Me.Label313.Location = New System.Drawing.Point(428, 1118)
        Me.Label313.Name = "Label313"
        Me.Label313.Size = New System.Drawing.Size(130, 20)
        Me.Label313.TabIndex = 149
        Me.Label313.Text = "Label313"
        '
        'Label314
        '
        Me.Label314.Location = New System.Drawing.Point(566, 1118)
        Me.Label314.Name = "Label314"
        Me.Label314.Size = New System.Drawing.Size(130, 20)
        Me.Label314.TabIndex = 150
        Me.Label314.Text = "Label314"
        '
        'Label315
        '
        Me.Label315.Location = New System.Drawing.Point(4, 1164)
        Me.Label315.Name = "Label315"
        Me.Label315.Size = New System.Drawing.Size(130, 20)
        Me.Label315.TabIndex = 151
        Me.Label315.Text = "Label315"
        '
        'Label316
        '
        Me.Label316.Location = New System.Drawing.Point(142, 1164)
        Me.Label316.Name = "Label316"
        Me.Label316.Size = New System.Drawing.Size(130, 20)
        Me.Label316.TabIndex = 152
        Me.Label316.Text = "Label316"
        '
        'Label317
        '
        Me.Label317.Location = New System.Drawing.Point(280, 1164)
        Me.Label317.Name = "Label317"
        Me.Label317.Size = New System.Drawing.Size(130, 20)
        Me.Label317.TabIndex = 153
        Me.Label317.Text = "Label317"
        '
        'Label318
        '
        Me.Label318.Location = New System.Drawing.Point(418, 1164)
        Me.Label318.Name = "Label318"
        Me.Label318.Size = New System.Drawing.Size(130, 20)
        Me.Label318.TabIndex = 154
        Me.Label318.Text = "Label318"
        '
        'Label319
        '
        Me.Label319.Location = New System.Drawing.Point(556, 1164)
        Me.Label319.Name = "Label319"
        Me.Label319.Size = New System.Drawing.Size(130, 20)
        Me.Label319.TabIndex = 155
        Me.Label319.Text = "Label319"
        '
        'Label320
        '
        Me.Label320.Location = New System.Drawing.Point(4, 1190)
        Me.Label320.Name = "Label320"
        Me.Label320.Size = New System.Drawing.Size(130, 20)
        Me.Label320.TabIndex = 156
        Me.Label320.Text = "Label320"
        '
        'PictureBox36
        '
        Me.PictureBox36.Location = New System.Drawing.Point(142, 1190)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox36.TabIndex = 157
        '
        'PictureBox37
        '
        Me.PictureBox37.Location = New System.Drawing.Point(210, 1190)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox37.TabIndex = 158
        '
        'Label322
        '
        Me.Label322.Location = New System.Drawing.Point(278, 1190)
        Me.Label322.Name = "Label322"
        Me.Label322.Size = New System.Drawing.Size(130, 20)
        Me.Label322.TabIndex = 159
        Me.Label322.Text = "Label322"
        '
        'Label323
        '
        Me.Label323.Location = New System.Drawing.Point(416, 1190)
        Me.Label323.Name = "Label323"
        Me.Label323.Size = New System.Drawing.Size(130, 20)
        Me.Label323.TabIndex = 160
        Me.Label323.Text = "Label323"
        '
        'Label324
        '
        Me.Label324.Location = New System.Drawing.Point(554, 1190)
        Me.Label324.Name = "Label324"
        Me.Label324.Size = New System.Drawing.Size(130, 20)
        Me.Label324.TabIndex = 161
        Me.Label324.Text = "Label324"
        '
        'PictureBox38
        '
        Me.PictureBox38.Location = New System.Drawing.Point(692, 1190)
        Me.PictureBox38.Name = "PictureBox38"
        Me.PictureBox38.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox38.TabIndex = 162
        '
        'Label311
        '
        Me.Label311.Location = New System.Drawing.Point(4, 1236)
        Me.Label311.Name = "Label311"
        Me.Label311.Size = New System.Drawing.Size(130, 20)
        Me.Label311.TabIndex = 163
        Me.Label311.Text = "Label311"
        '
        'Label310
        '
        Me.Label310.Location = New System.Drawing.Point(142, 1236)
        Me.Label310.Name = "Label310"
        Me.Label310.Size = New System.Drawing.Size(130, 20)
        Me.Label310.TabIndex = 164
        Me.Label310.Text = "Label310"
        '
        'Label304
        '
        Me.Label304.Location = New System.Drawing.Point(280, 1236)
        Me.Label304.Name = "Label304"
        Me.Label304.Size = New System.Drawing.Size(130, 20)
        Me.Label304.TabIndex = 165
        Me.Label304.Text = "Label304"
        '
        'Label329
        '
        Me.Label329.Location = New System.Drawing.Point(418, 1236)
        Me.Label329.Name = "Label329"
        Me.Label329.Size = New System.Drawing.Size(130, 20)
        Me.Label329.TabIndex = 166
        Me.Label329.Text = "Label329"
        '
        'Panel水平荷重
        '
        Me.Panel水平荷重.AutoScroll = True
        Me.Panel水平荷重.Controls.AddRange(New System.Windows.Forms.Control() {Me.Text水平建物h3, Me.Text水平建物h4, Me.Label37, Me.Label36, Me.Label35, Me.Label33, Me.Label34, Me.Text水平建物h1, Me.Text水平建物h0, Me.Label46, Me.Label47, Me.Text地震軒Qe, Me.Text地震2FQe, Me.GroupBox15, Me.GroupBox17, Me.GroupBox20, Me.Label風圧2Fkz, Me.Label風圧軒kz, Me.Label風圧2F位置高1, Me.Label129, Me.Label128, Me.Label風圧速q, Me.Label風圧速E, Me.Label風圧速Er, Me.Label風圧速Gf, Me.Label117, Me.Label116, Me.Label115, Me.Label114, Me.Label113, Me.Labelaf4, Me.LabelZG4, Me.LabelZb4, Me.Labelaf3, Me.LabelZG3, Me.LabelZb3, Me.Labelaf2, Me.LabelZG2, Me.LabelZb2, Me.Labelaf1, Me.LabelZG1, Me.LabelZb1, Me.Label100, Me.Label99, Me.Label98, Me.Label123, Me.Label風圧軒Cf, Me.Label風圧2FCf, Me.Label149, Me.Label風圧2FCpeD, Me.Label風圧2FCpeU, Me.Label風圧軒CpeD, Me.Label風圧軒CpeU, Me.Label144, Me.Label143, Me.Label地震2F位置高, Me.Label地震軒位置高, Me.Label160, Me.Label159, Me.Label166, Me.Label水平スラブZ1, Me.Label41, Me.Label40, Me.Label水平建物Σh, Me.Label173, Me.Label172, Me.Label175, Me.Label174, Me.Text水平建物H, Me.Label風圧張Whw1, Me.Label風圧2F張M, Me.Label風圧軒張M, Me.Label風圧2F張Pw, Me.Label風圧軒張Pw, Me.Label332, Me.Label風圧軒位置高1, Me.Label136, Me.Text風圧軒張見付縦, Me.Button水平採用削除, Me.Button水平採用保存, Me.Button水平採用複写, Me.GroupBox36, Me.Label水平採用Wh, Me.Label350, Me.GroupBox35, Me.Label水平採用Whe2, Me.Label水平採用Whe1, Me.Label345, Me.Label346, Me.GroupBox34, Me.Label水平採用Whw2, Me.Label水平採用Whw1, Me.Label328, Me.Label327, Me.GroupBox31, Me.Label237, Me.Label326, Me.Label地震ΣM, Me.Label地震軒M, Me.Label333, Me.Label地震張Whe1, Me.Label地震2FM, Me.Label336, Me.Button地震時計算, Me.Button地震せん断力複写, Me.Label風圧張ΣM, Me.Label155, Me.Label142, Me.Label141, Me.Label140, Me.Button風圧時計算, Me.Button風圧粗度計算, Me.Label139, Me.Label水平スラブZ2, Me.Label130, Me.Button水平スラブZ計算, Me.Label地震桁Whe2, Me.GroupBox29, Me.Text風圧軒桁見付巾, Me.Label153, Me.Label風圧桁ΣM, Me.Text風圧軒桁見付縦, Me.Label156, Me.Label157, Me.Label158, Me.Label212, Me.Label217, Me.Label風圧桁Whw2, Me.Label220, Me.Label風圧2F桁M, Me.Label風圧軒桁M, Me.Label風圧2F桁Pw, Me.Label風圧軒桁Pw, Me.Text風圧軒張見付巾, Me.Label353, Me.Text水平スラブL22, Me.Text水平スラブL21, Me.Label360, Me.Label359, Me.Label358, Me.Label357, Me.Label164, Me.Button風圧見付面積計算, Me.Label118, Me.Label42, Me.Label119, Me.Combo風圧粗度風速, Me.Label風圧2F位置高2, Me.Label風圧軒位置高2, Me.LabelGf4, Me.LabelGf3, Me.LabelGf2, Me.LabelGf1, Me.Button高さ設定, Me.Label103, Me.Text風圧2F桁見付面積, Me.Text風圧軒桁見付面積, Me.Text風圧2F桁見付縦, Me.Text風圧2F桁見付巾, Me.Label102, Me.Text風圧2F張見付面積, Me.Text風圧軒張見付面積, Me.Text風圧2F張見付縦, Me.Text風圧2F張見付巾, Me.Button風圧係数計算, Me.PictureBox22, Me.PictureBox21, Me.PictureBox20, Me.PictureBox19, Me.PictureBox18, Me.PictureBox17, Me.PictureBox16, Me.PictureBox15, Me.PictureBox14, Me.PictureBox13, Me.Button水平スラブ高複写, Me.Button水平スラブ辺長複写, Me.Button風圧粗度内容登録, Me.Label387, Me.Label風圧2F風圧力, Me.Label風圧軒風圧力, Me.Button基礎梁水平荷重複写, Me.Label385, Me.Label395, Me.Label394, Me.Label393, Me.Label392, Me.Label391, Me.Label390, Me.Label389, Me.Label388, Me.Label386, Me.PictureBox12, Me.Label396, Me.Button建物高h0h1, Me.Buttonスラブ断面水平複写, Me.Label14, Me.Label水平採用Whe21, Me.Label水平採用Whe11, Me.Check耐震等級3, Me.Button耐風耐震時計算, Me.Label404, Me.Label水平採用Whw21, Me.Label水平採用Whw11, Me.Check耐風等級2, Me.Label屋根タイプ, Me.Check風圧見付面積入替, Me.Button水平採用削除2, Me.Button水平採用保存2, Me.Label13, Me.Label20, Me.Label24, Me.Label26, Me.Text水平スラブL11, Me.Text水平スラブL12, Me.Text水平建物h2, Me.ShapeContainer1})
        Me.Panel水平荷重.Location = New System.Drawing.Point(0, 0)
        Me.Panel水平荷重.Size = New System.Drawing.Size(842, 574)
        Me.Panel水平荷重.Name = "Panel水平荷重"
        '
        'Text水平建物h3
        '
        Me.Text水平建物h3.Location = New System.Drawing.Point(4, 4)
        Me.Text水平建物h3.Name = "Text水平建物h3"
        Me.Text水平建物h3.Size = New System.Drawing.Size(100, 20)
        Me.Text水平建物h3.TabIndex = 167
        '
        'Text水平建物h4
        '
        Me.Text水平建物h4.Location = New System.Drawing.Point(112, 4)
        Me.Text水平建物h4.Name = "Text水平建物h4"
        Me.Text水平建物h4.Size = New System.Drawing.Size(100, 20)
        Me.Text水平建物h4.TabIndex = 168
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(220, 4)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(130, 20)
        Me.Label37.TabIndex = 169
        Me.Label37.Text = "Label37"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(358, 4)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(130, 20)
        Me.Label36.TabIndex = 170
        Me.Label36.Text = "Label36"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(496, 4)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(130, 20)
        Me.Label35.TabIndex = 171
        Me.Label35.Text = "Label35"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(634, 4)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(130, 20)
        Me.Label33.TabIndex = 172
        Me.Label33.Text = "Label33"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(4, 30)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(130, 20)
        Me.Label34.TabIndex = 173
        Me.Label34.Text = "Label34"
        '
        'Text水平建物h1
        '
        Me.Text水平建物h1.Location = New System.Drawing.Point(142, 30)
        Me.Text水平建物h1.Name = "Text水平建物h1"
        Me.Text水平建物h1.Size = New System.Drawing.Size(100, 20)
        Me.Text水平建物h1.TabIndex = 174
        '
        'Text水平建物h0
        '
        Me.Text水平建物h0.Location = New System.Drawing.Point(250, 30)
        Me.Text水平建物h0.Name = "Text水平建物h0"
        Me.Text水平建物h0.Size = New System.Drawing.Size(100, 20)
        Me.Text水平建物h0.TabIndex = 175
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(358, 30)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(130, 20)
        Me.Label46.TabIndex = 176
        Me.Label46.Text = "Label46"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(496, 30)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(130, 20)
        Me.Label47.TabIndex = 177
        Me.Label47.Text = "Label47"
        '
        'Text地震軒Qe
        '
        Me.Text地震軒Qe.Location = New System.Drawing.Point(634, 30)
        Me.Text地震軒Qe.Name = "Text地震軒Qe"
        Me.Text地震軒Qe.Size = New System.Drawing.Size(100, 20)
        Me.Text地震軒Qe.TabIndex = 178
        '
        'Text地震2FQe
        '
        Me.Text地震2FQe.Location = New System.Drawing.Point(4, 56)
        Me.Text地震2FQe.Name = "Text地震2FQe"
        Me.Text地震2FQe.Size = New System.Drawing.Size(100, 20)
        Me.Text地震2FQe.TabIndex = 179
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio水平建物形式1, Me.Radio水平建物形式2})
        Me.GroupBox15.Location = New System.Drawing.Point(112, 56)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(160, 68)
        Me.GroupBox15.TabIndex = 180
        Me.GroupBox15.Text = "GroupBox15"
        '
        'Radio水平建物形式1
        '
        Me.Radio水平建物形式1.Location = New System.Drawing.Point(8, 18)
        Me.Radio水平建物形式1.Name = "Radio水平建物形式1"
        Me.Radio水平建物形式1.Size = New System.Drawing.Size(140, 20)
        Me.Radio水平建物形式1.TabIndex = 181
        Me.Radio水平建物形式1.Text = "水平建物形式1"
        Me.Radio水平建物形式1.UseVisualStyleBackColor = True
        '
        'Radio水平建物形式2
        '
        Me.Radio水平建物形式2.Location = New System.Drawing.Point(8, 40)
        Me.Radio水平建物形式2.Name = "Radio水平建物形式2"
        Me.Radio水平建物形式2.Size = New System.Drawing.Size(140, 20)
        Me.Radio水平建物形式2.TabIndex = 182
        Me.Radio水平建物形式2.Text = "水平建物形式2"
        Me.Radio水平建物形式2.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio風圧粗度1, Me.Radio風圧粗度2, Me.Radio風圧粗度3, Me.Radio風圧粗度4})
        Me.GroupBox17.Location = New System.Drawing.Point(280, 56)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(160, 112)
        Me.GroupBox17.TabIndex = 183
        Me.GroupBox17.Text = "GroupBox17"
        '
        'Radio風圧粗度1
        '
        Me.Radio風圧粗度1.Location = New System.Drawing.Point(8, 18)
        Me.Radio風圧粗度1.Name = "Radio風圧粗度1"
        Me.Radio風圧粗度1.Size = New System.Drawing.Size(140, 20)
        Me.Radio風圧粗度1.TabIndex = 184
        Me.Radio風圧粗度1.Text = "風圧粗度1"
        Me.Radio風圧粗度1.UseVisualStyleBackColor = True
        '
        'Radio風圧粗度2
        '
        Me.Radio風圧粗度2.Location = New System.Drawing.Point(8, 40)
        Me.Radio風圧粗度2.Name = "Radio風圧粗度2"
        Me.Radio風圧粗度2.Size = New System.Drawing.Size(140, 20)
        Me.Radio風圧粗度2.TabIndex = 185
        Me.Radio風圧粗度2.Text = "風圧粗度2"
        Me.Radio風圧粗度2.UseVisualStyleBackColor = True
        '
        'Radio風圧粗度3
        '
        Me.Radio風圧粗度3.Location = New System.Drawing.Point(8, 62)
        Me.Radio風圧粗度3.Name = "Radio風圧粗度3"
        Me.Radio風圧粗度3.Size = New System.Drawing.Size(140, 20)
        Me.Radio風圧粗度3.TabIndex = 186
        Me.Radio風圧粗度3.Text = "風圧粗度3"
        Me.Radio風圧粗度3.UseVisualStyleBackColor = True
        '
        'Radio風圧粗度4
        '
        Me.Radio風圧粗度4.Location = New System.Drawing.Point(8, 84)
        Me.Radio風圧粗度4.Name = "Radio風圧粗度4"
        Me.Radio風圧粗度4.Size = New System.Drawing.Size(140, 20)
        Me.Radio風圧粗度4.TabIndex = 187
        Me.Radio風圧粗度4.Text = "風圧粗度4"
        Me.Radio風圧粗度4.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio水平階数1, Me.Radio水平階数2})
        Me.GroupBox20.Location = New System.Drawing.Point(448, 56)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(160, 68)
        Me.GroupBox20.TabIndex = 188
        Me.GroupBox20.Text = "GroupBox20"
        '
        'Radio水平階数1
        '
        Me.Radio水平階数1.Location = New System.Drawing.Point(8, 18)
        Me.Radio水平階数1.Name = "Radio水平階数1"
        Me.Radio水平階数1.Size = New System.Drawing.Size(140, 20)
        Me.Radio水平階数1.TabIndex = 189
        Me.Radio水平階数1.Text = "水平階数1"
        Me.Radio水平階数1.UseVisualStyleBackColor = True
        '
        'Radio水平階数2
        '
        Me.Radio水平階数2.Location = New System.Drawing.Point(8, 40)
        Me.Radio水平階数2.Name = "Radio水平階数2"
        Me.Radio水平階数2.Size = New System.Drawing.Size(140, 20)
        Me.Radio水平階数2.TabIndex = 190
        Me.Radio水平階数2.Text = "水平階数2"
        Me.Radio水平階数2.UseVisualStyleBackColor = True
        '
        'Label風圧2Fkz
        '
        Me.Label風圧2Fkz.Location = New System.Drawing.Point(616, 56)
        Me.Label風圧2Fkz.Name = "Label風圧2Fkz"
        Me.Label風圧2Fkz.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2Fkz.TabIndex = 191
        '
        'Label風圧軒kz
        '
        Me.Label風圧軒kz.Location = New System.Drawing.Point(4, 174)
        Me.Label風圧軒kz.Name = "Label風圧軒kz"
        Me.Label風圧軒kz.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒kz.TabIndex = 192
        '
        'Label風圧2F位置高1
        '
        Me.Label風圧2F位置高1.Location = New System.Drawing.Point(142, 174)
        Me.Label風圧2F位置高1.Name = "Label風圧2F位置高1"
        Me.Label風圧2F位置高1.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2F位置高1.TabIndex = 193
        '
        'Label129
        '
        Me.Label129.Location = New System.Drawing.Point(280, 174)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(130, 20)
        Me.Label129.TabIndex = 194
        Me.Label129.Text = "Label129"
        '
        'Label128
        '
        Me.Label128.Location = New System.Drawing.Point(418, 174)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(130, 20)
        Me.Label128.TabIndex = 195
        Me.Label128.Text = "Label128"
        '
        'Label風圧速q
        '
        Me.Label風圧速q.Location = New System.Drawing.Point(556, 174)
        Me.Label風圧速q.Name = "Label風圧速q"
        Me.Label風圧速q.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧速q.TabIndex = 196
        '
        'Label風圧速E
        '
        Me.Label風圧速E.Location = New System.Drawing.Point(4, 200)
        Me.Label風圧速E.Name = "Label風圧速E"
        Me.Label風圧速E.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧速E.TabIndex = 197
        '
        'Label風圧速Er
        '
        Me.Label風圧速Er.Location = New System.Drawing.Point(142, 200)
        Me.Label風圧速Er.Name = "Label風圧速Er"
        Me.Label風圧速Er.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧速Er.TabIndex = 198
        '
        'Label風圧速Gf
        '
        Me.Label風圧速Gf.Location = New System.Drawing.Point(280, 200)
        Me.Label風圧速Gf.Name = "Label風圧速Gf"
        Me.Label風圧速Gf.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧速Gf.TabIndex = 199
        '
        'Label117
        '
        Me.Label117.Location = New System.Drawing.Point(418, 200)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(130, 20)
        Me.Label117.TabIndex = 200
        Me.Label117.Text = "Label117"
        '
        'Label116
        '
        Me.Label116.Location = New System.Drawing.Point(556, 200)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(130, 20)
        Me.Label116.TabIndex = 201
        Me.Label116.Text = "Label116"
        '
        'Label115
        '
        Me.Label115.Location = New System.Drawing.Point(4, 226)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(130, 20)
        Me.Label115.TabIndex = 202
        Me.Label115.Text = "Label115"
        '
        'Label114
        '
        Me.Label114.Location = New System.Drawing.Point(142, 226)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(130, 20)
        Me.Label114.TabIndex = 203
        Me.Label114.Text = "Label114"
        '
        'Label113
        '
        Me.Label113.Location = New System.Drawing.Point(280, 226)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(130, 20)
        Me.Label113.TabIndex = 204
        Me.Label113.Text = "Label113"
        '
        'Labelaf4
        '
        Me.Labelaf4.Location = New System.Drawing.Point(418, 226)
        Me.Labelaf4.Name = "Labelaf4"
        Me.Labelaf4.Size = New System.Drawing.Size(130, 20)
        Me.Labelaf4.TabIndex = 205
        Me.Labelaf4.Text = "af4"
        '
        'LabelZG4
        '
        Me.LabelZG4.Location = New System.Drawing.Point(556, 226)
        Me.LabelZG4.Name = "LabelZG4"
        Me.LabelZG4.Size = New System.Drawing.Size(130, 20)
        Me.LabelZG4.TabIndex = 206
        Me.LabelZG4.Text = "ZG4"
        '
        'LabelZb4
        '
        Me.LabelZb4.Location = New System.Drawing.Point(4, 252)
        Me.LabelZb4.Name = "LabelZb4"
        Me.LabelZb4.Size = New System.Drawing.Size(130, 20)
        Me.LabelZb4.TabIndex = 207
        Me.LabelZb4.Text = "Zb4"
        '
        'Labelaf3
        '
        Me.Labelaf3.Location = New System.Drawing.Point(142, 252)
        Me.Labelaf3.Name = "Labelaf3"
        Me.Labelaf3.Size = New System.Drawing.Size(130, 20)
        Me.Labelaf3.TabIndex = 208
        Me.Labelaf3.Text = "af3"
        '
        'LabelZG3
        '
        Me.LabelZG3.Location = New System.Drawing.Point(280, 252)
        Me.LabelZG3.Name = "LabelZG3"
        Me.LabelZG3.Size = New System.Drawing.Size(130, 20)
        Me.LabelZG3.TabIndex = 209
        Me.LabelZG3.Text = "ZG3"
        '
        'LabelZb3
        '
        Me.LabelZb3.Location = New System.Drawing.Point(418, 252)
        Me.LabelZb3.Name = "LabelZb3"
        Me.LabelZb3.Size = New System.Drawing.Size(130, 20)
        Me.LabelZb3.TabIndex = 210
        Me.LabelZb3.Text = "Zb3"
        '
        'Labelaf2
        '
        Me.Labelaf2.Location = New System.Drawing.Point(556, 252)
        Me.Labelaf2.Name = "Labelaf2"
        Me.Labelaf2.Size = New System.Drawing.Size(130, 20)
        Me.Labelaf2.TabIndex = 211
        Me.Labelaf2.Text = "af2"
        '
        'LabelZG2
        '
        Me.LabelZG2.Location = New System.Drawing.Point(4, 278)
        Me.LabelZG2.Name = "LabelZG2"
        Me.LabelZG2.Size = New System.Drawing.Size(130, 20)
        Me.LabelZG2.TabIndex = 212
        Me.LabelZG2.Text = "ZG2"
        '
        'LabelZb2
        '
        Me.LabelZb2.Location = New System.Drawing.Point(142, 278)
        Me.LabelZb2.Name = "LabelZb2"
        Me.LabelZb2.Size = New System.Drawing.Size(130, 20)
        Me.LabelZb2.TabIndex = 213
        Me.LabelZb2.Text = "Zb2"
        '
        'Labelaf1
        '
        Me.Labelaf1.Location = New System.Drawing.Point(280, 278)
        Me.Labelaf1.Name = "Labelaf1"
        Me.Labelaf1.Size = New System.Drawing.Size(130, 20)
        Me.Labelaf1.TabIndex = 214
        Me.Labelaf1.Text = "af1"
        '
        'LabelZG1
        '
        Me.LabelZG1.Location = New System.Drawing.Point(418, 278)
        Me.LabelZG1.Name = "LabelZG1"
        Me.LabelZG1.Size = New System.Drawing.Size(130, 20)
        Me.LabelZG1.TabIndex = 215
        Me.LabelZG1.Text = "ZG1"
        '
        'LabelZb1
        '
        Me.LabelZb1.Location = New System.Drawing.Point(556, 278)
        Me.LabelZb1.Name = "LabelZb1"
        Me.LabelZb1.Size = New System.Drawing.Size(130, 20)
        Me.LabelZb1.TabIndex = 216
        Me.LabelZb1.Text = "Zb1"
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(4, 304)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(130, 20)
        Me.Label100.TabIndex = 217
        Me.Label100.Text = "Label100"
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(142, 304)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(130, 20)
        Me.Label99.TabIndex = 218
        Me.Label99.Text = "Label99"
        '
        'Label98
        '
        Me.Label98.Location = New System.Drawing.Point(280, 304)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(130, 20)
        Me.Label98.TabIndex = 219
        Me.Label98.Text = "Label98"
        '
        'Label123
        '
        Me.Label123.Location = New System.Drawing.Point(418, 304)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(130, 20)
        Me.Label123.TabIndex = 220
        Me.Label123.Text = "Label123"
        '
        'Label風圧軒Cf
        '
        Me.Label風圧軒Cf.Location = New System.Drawing.Point(556, 304)
        Me.Label風圧軒Cf.Name = "Label風圧軒Cf"
        Me.Label風圧軒Cf.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒Cf.TabIndex = 221
        '
        'Label風圧2FCf
        '
        Me.Label風圧2FCf.Location = New System.Drawing.Point(4, 330)
        Me.Label風圧2FCf.Name = "Label風圧2FCf"
        Me.Label風圧2FCf.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2FCf.TabIndex = 222
        '
        'Label149
        '
        Me.Label149.Location = New System.Drawing.Point(142, 330)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(130, 20)
        Me.Label149.TabIndex = 223
        Me.Label149.Text = "Label149"
        '
        'Label風圧2FCpeD
        '
        Me.Label風圧2FCpeD.Location = New System.Drawing.Point(280, 330)
        Me.Label風圧2FCpeD.Name = "Label風圧2FCpeD"
        Me.Label風圧2FCpeD.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2FCpeD.TabIndex = 224
        '
        'Label風圧2FCpeU
        '
        Me.Label風圧2FCpeU.Location = New System.Drawing.Point(418, 330)
        Me.Label風圧2FCpeU.Name = "Label風圧2FCpeU"
        Me.Label風圧2FCpeU.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2FCpeU.TabIndex = 225
        '
        'Label風圧軒CpeD
        '
        Me.Label風圧軒CpeD.Location = New System.Drawing.Point(556, 330)
        Me.Label風圧軒CpeD.Name = "Label風圧軒CpeD"
        Me.Label風圧軒CpeD.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒CpeD.TabIndex = 226
        '
        'Label風圧軒CpeU
        '
        Me.Label風圧軒CpeU.Location = New System.Drawing.Point(4, 356)
        Me.Label風圧軒CpeU.Name = "Label風圧軒CpeU"
        Me.Label風圧軒CpeU.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒CpeU.TabIndex = 227
        '
        'Label144
        '
        Me.Label144.Location = New System.Drawing.Point(142, 356)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(130, 20)
        Me.Label144.TabIndex = 228
        Me.Label144.Text = "Label144"
        '
        'Label143
        '
        Me.Label143.Location = New System.Drawing.Point(280, 356)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(130, 20)
        Me.Label143.TabIndex = 229
        Me.Label143.Text = "Label143"
        '
        'Label地震2F位置高
        '
        Me.Label地震2F位置高.Location = New System.Drawing.Point(418, 356)
        Me.Label地震2F位置高.Name = "Label地震2F位置高"
        Me.Label地震2F位置高.Size = New System.Drawing.Size(130, 20)
        Me.Label地震2F位置高.TabIndex = 230
        '
        'Label地震軒位置高
        '
        Me.Label地震軒位置高.Location = New System.Drawing.Point(556, 356)
        Me.Label地震軒位置高.Name = "Label地震軒位置高"
        Me.Label地震軒位置高.Size = New System.Drawing.Size(130, 20)
        Me.Label地震軒位置高.TabIndex = 231
        '
        'Label160
        '
        Me.Label160.Location = New System.Drawing.Point(4, 382)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(130, 20)
        Me.Label160.TabIndex = 232
        Me.Label160.Text = "Label160"
        '
        'Label159
        '
        Me.Label159.Location = New System.Drawing.Point(142, 382)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(130, 20)
        Me.Label159.TabIndex = 233
        Me.Label159.Text = "Label159"
        '
        'Label166
        '
        Me.Label166.Location = New System.Drawing.Point(280, 382)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(130, 20)
        Me.Label166.TabIndex = 234
        Me.Label166.Text = "Label166"
        '
        'Label水平スラブZ1
        '
        Me.Label水平スラブZ1.Location = New System.Drawing.Point(418, 382)
        Me.Label水平スラブZ1.Name = "Label水平スラブZ1"
        Me.Label水平スラブZ1.Size = New System.Drawing.Size(130, 20)
        Me.Label水平スラブZ1.TabIndex = 235
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(556, 382)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(130, 20)
        Me.Label41.TabIndex = 236
        Me.Label41.Text = "Label41"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(4, 408)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(130, 20)
        Me.Label40.TabIndex = 237
        Me.Label40.Text = "Label40"
        '
        'Label水平建物Σh
        '
        Me.Label水平建物Σh.Location = New System.Drawing.Point(142, 408)
        Me.Label水平建物Σh.Name = "Label水平建物Σh"
        Me.Label水平建物Σh.Size = New System.Drawing.Size(130, 20)
        Me.Label水平建物Σh.TabIndex = 238
        '
        'Label173
        '
        Me.Label173.Location = New System.Drawing.Point(280, 408)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(130, 20)
        Me.Label173.TabIndex = 239
        Me.Label173.Text = "Label173"
        '
        'Label172
        '
        Me.Label172.Location = New System.Drawing.Point(418, 408)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(130, 20)
        Me.Label172.TabIndex = 240
        Me.Label172.Text = "Label172"
        '
        'Label175
        '
        Me.Label175.Location = New System.Drawing.Point(556, 408)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(130, 20)
        Me.Label175.TabIndex = 241
        Me.Label175.Text = "Label175"
        '
        'Label174
        '
        Me.Label174.Location = New System.Drawing.Point(4, 434)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(130, 20)
        Me.Label174.TabIndex = 242
        Me.Label174.Text = "Label174"
        '
        'Text水平建物H
        '
        Me.Text水平建物H.Location = New System.Drawing.Point(142, 434)
        Me.Text水平建物H.Name = "Text水平建物H"
        Me.Text水平建物H.Size = New System.Drawing.Size(100, 20)
        Me.Text水平建物H.TabIndex = 243
        '
        'Label風圧張Whw1
        '
        Me.Label風圧張Whw1.Location = New System.Drawing.Point(250, 434)
        Me.Label風圧張Whw1.Name = "Label風圧張Whw1"
        Me.Label風圧張Whw1.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧張Whw1.TabIndex = 244
        '
        'Label風圧2F張M
        '
        Me.Label風圧2F張M.Location = New System.Drawing.Point(388, 434)
        Me.Label風圧2F張M.Name = "Label風圧2F張M"
        Me.Label風圧2F張M.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2F張M.TabIndex = 245
        '
        'Label風圧軒張M
        '
        Me.Label風圧軒張M.Location = New System.Drawing.Point(526, 434)
        Me.Label風圧軒張M.Name = "Label風圧軒張M"
        Me.Label風圧軒張M.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒張M.TabIndex = 246
        '
        'Label風圧2F張Pw
        '
        Me.Label風圧2F張Pw.Location = New System.Drawing.Point(664, 434)
        Me.Label風圧2F張Pw.Name = "Label風圧2F張Pw"
        Me.Label風圧2F張Pw.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2F張Pw.TabIndex = 247
        '
        'Label風圧軒張Pw
        '
        Me.Label風圧軒張Pw.Location = New System.Drawing.Point(4, 460)
        Me.Label風圧軒張Pw.Name = "Label風圧軒張Pw"
        Me.Label風圧軒張Pw.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒張Pw.TabIndex = 248
        '
        'Label332
        '
        Me.Label332.Location = New System.Drawing.Point(142, 460)
        Me.Label332.Name = "Label332"
        Me.Label332.Size = New System.Drawing.Size(130, 20)
        Me.Label332.TabIndex = 249
        Me.Label332.Text = "Label332"
        '
        'Label風圧軒位置高1
        '
        Me.Label風圧軒位置高1.Location = New System.Drawing.Point(280, 460)
        Me.Label風圧軒位置高1.Name = "Label風圧軒位置高1"
        Me.Label風圧軒位置高1.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒位置高1.TabIndex = 250
        '
        'Label136
        '
        Me.Label136.Location = New System.Drawing.Point(418, 460)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(130, 20)
        Me.Label136.TabIndex = 251
        Me.Label136.Text = "Label136"
        '
        'Text風圧軒張見付縦
        '
        Me.Text風圧軒張見付縦.Location = New System.Drawing.Point(556, 460)
        Me.Text風圧軒張見付縦.Name = "Text風圧軒張見付縦"
        Me.Text風圧軒張見付縦.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧軒張見付縦.TabIndex = 252
        '
        'Button水平採用削除
        '
        Me.Button水平採用削除.Location = New System.Drawing.Point(664, 460)
        Me.Button水平採用削除.Name = "Button水平採用削除"
        Me.Button水平採用削除.Size = New System.Drawing.Size(130, 24)
        Me.Button水平採用削除.TabIndex = 253
        Me.Button水平採用削除.Text = "水平採用削除"
        Me.Button水平採用削除.UseVisualStyleBackColor = True
        '
        'Button水平採用保存
        '
        Me.Button水平採用保存.Location = New System.Drawing.Point(4, 490)
        Me.Button水平採用保存.Name = "Button水平採用保存"
        Me.Button水平採用保存.Size = New System.Drawing.Size(130, 24)
        Me.Button水平採用保存.TabIndex = 254
        Me.Button水平採用保存.Text = "水平採用保存"
        Me.Button水平採用保存.UseVisualStyleBackColor = True
        '
        'Button水平採用複写
        '
        Me.Button水平採用複写.Location = New System.Drawing.Point(142, 490)
        Me.Button水平採用複写.Name = "Button水平採用複写"
        Me.Button水平採用複写.Size = New System.Drawing.Size(130, 24)
        Me.Button水平採用複写.TabIndex = 255
        Me.Button水平採用複写.Text = "水平採用複写"
        Me.Button水平採用複写.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio水平屋根形式1, Me.Radio水平屋根形式2, Me.Radio水平屋根形式3})
        Me.GroupBox36.Location = New System.Drawing.Point(280, 490)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(160, 90)
        Me.GroupBox36.TabIndex = 256
        Me.GroupBox36.Text = "GroupBox36"
        '
        'Radio水平屋根形式1
        '
        Me.Radio水平屋根形式1.Location = New System.Drawing.Point(8, 18)
        Me.Radio水平屋根形式1.Name = "Radio水平屋根形式1"
        Me.Radio水平屋根形式1.Size = New System.Drawing.Size(140, 20)
        Me.Radio水平屋根形式1.TabIndex = 257
        Me.Radio水平屋根形式1.Text = "水平屋根形式1"
        Me.Radio水平屋根形式1.UseVisualStyleBackColor = True
        '
        'Radio水平屋根形式2
        '
        Me.Radio水平屋根形式2.Location = New System.Drawing.Point(8, 40)
        Me.Radio水平屋根形式2.Name = "Radio水平屋根形式2"
        Me.Radio水平屋根形式2.Size = New System.Drawing.Size(140, 20)
        Me.Radio水平屋根形式2.TabIndex = 258
        Me.Radio水平屋根形式2.Text = "水平屋根形式2"
        Me.Radio水平屋根形式2.UseVisualStyleBackColor = True
        '
        'Radio水平屋根形式3
        '
        Me.Radio水平屋根形式3.Location = New System.Drawing.Point(8, 62)
        Me.Radio水平屋根形式3.Name = "Radio水平屋根形式3"
        Me.Radio水平屋根形式3.Size = New System.Drawing.Size(140, 20)
        Me.Radio水平屋根形式3.TabIndex = 259
        Me.Radio水平屋根形式3.Text = "水平屋根形式3"
        Me.Radio水平屋根形式3.UseVisualStyleBackColor = True
        '
        'Label水平採用Wh
        '
        Me.Label水平採用Wh.Location = New System.Drawing.Point(448, 490)
        Me.Label水平採用Wh.Name = "Label水平採用Wh"
        Me.Label水平採用Wh.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Wh.TabIndex = 260
        '
        'Label350
        '
        Me.Label350.Location = New System.Drawing.Point(586, 490)
        Me.Label350.Name = "Label350"
        Me.Label350.Size = New System.Drawing.Size(130, 20)
        Me.Label350.TabIndex = 261
        Me.Label350.Text = "Label350"
        '
        'GroupBox35
        '
        Me.GroupBox35.Location = New System.Drawing.Point(4, 586)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox35.TabIndex = 262
        Me.GroupBox35.Text = "GroupBox35"
        '
        'Label水平採用Whe2
        '
        Me.Label水平採用Whe2.Location = New System.Drawing.Point(152, 586)
        Me.Label水平採用Whe2.Name = "Label水平採用Whe2"
        Me.Label水平採用Whe2.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whe2.TabIndex = 263
        '
        'Label水平採用Whe1
        '
        Me.Label水平採用Whe1.Location = New System.Drawing.Point(290, 586)
        Me.Label水平採用Whe1.Name = "Label水平採用Whe1"
        Me.Label水平採用Whe1.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whe1.TabIndex = 264
        '
        'Label345
        '
        Me.Label345.Location = New System.Drawing.Point(428, 586)
        Me.Label345.Name = "Label345"
        Me.Label345.Size = New System.Drawing.Size(130, 20)
        Me.Label345.TabIndex = 265
        Me.Label345.Text = "Label345"
        '
        'Label346
        '
        Me.Label346.Location = New System.Drawing.Point(566, 586)
        Me.Label346.Name = "Label346"
        Me.Label346.Size = New System.Drawing.Size(130, 20)
        Me.Label346.TabIndex = 266
        Me.Label346.Text = "Label346"
        '
        'GroupBox34
        '
        Me.GroupBox34.Location = New System.Drawing.Point(4, 632)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox34.TabIndex = 267
        Me.GroupBox34.Text = "GroupBox34"
        '
        'Label水平採用Whw2
        '
        Me.Label水平採用Whw2.Location = New System.Drawing.Point(152, 632)
        Me.Label水平採用Whw2.Name = "Label水平採用Whw2"
        Me.Label水平採用Whw2.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whw2.TabIndex = 268
        '
        'Label水平採用Whw1
        '
        Me.Label水平採用Whw1.Location = New System.Drawing.Point(290, 632)
        Me.Label水平採用Whw1.Name = "Label水平採用Whw1"
        Me.Label水平採用Whw1.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whw1.TabIndex = 269
        '
        'Label328
        '
        Me.Label328.Location = New System.Drawing.Point(428, 632)
        Me.Label328.Name = "Label328"
        Me.Label328.Size = New System.Drawing.Size(130, 20)
        Me.Label328.TabIndex = 270
        Me.Label328.Text = "Label328"
        '
        'Label327
        '
        Me.Label327.Location = New System.Drawing.Point(566, 632)
        Me.Label327.Name = "Label327"
        Me.Label327.Size = New System.Drawing.Size(130, 20)
        Me.Label327.TabIndex = 271
        Me.Label327.Text = "Label327"
        '
        'GroupBox31
        '
        Me.GroupBox31.Location = New System.Drawing.Point(4, 678)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox31.TabIndex = 272
        Me.GroupBox31.Text = "GroupBox31"
        '
        'Label237
        '
        Me.Label237.Location = New System.Drawing.Point(152, 678)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(130, 20)
        Me.Label237.TabIndex = 273
        Me.Label237.Text = "Label237"
        '
        'Label326
        '
        Me.Label326.Location = New System.Drawing.Point(290, 678)
        Me.Label326.Name = "Label326"
        Me.Label326.Size = New System.Drawing.Size(130, 20)
        Me.Label326.TabIndex = 274
        Me.Label326.Text = "Label326"
        '
        'Label地震ΣM
        '
        Me.Label地震ΣM.Location = New System.Drawing.Point(428, 678)
        Me.Label地震ΣM.Name = "Label地震ΣM"
        Me.Label地震ΣM.Size = New System.Drawing.Size(130, 20)
        Me.Label地震ΣM.TabIndex = 275
        '
        'Label地震軒M
        '
        Me.Label地震軒M.Location = New System.Drawing.Point(566, 678)
        Me.Label地震軒M.Name = "Label地震軒M"
        Me.Label地震軒M.Size = New System.Drawing.Size(130, 20)
        Me.Label地震軒M.TabIndex = 276
        '
        'Label333
        '
        Me.Label333.Location = New System.Drawing.Point(4, 724)
        Me.Label333.Name = "Label333"
        Me.Label333.Size = New System.Drawing.Size(130, 20)
        Me.Label333.TabIndex = 277
        Me.Label333.Text = "Label333"
        '
        'Label地震張Whe1
        '
        Me.Label地震張Whe1.Location = New System.Drawing.Point(142, 724)
        Me.Label地震張Whe1.Name = "Label地震張Whe1"
        Me.Label地震張Whe1.Size = New System.Drawing.Size(130, 20)
        Me.Label地震張Whe1.TabIndex = 278
        '
        'Label地震2FM
        '
        Me.Label地震2FM.Location = New System.Drawing.Point(280, 724)
        Me.Label地震2FM.Name = "Label地震2FM"
        Me.Label地震2FM.Size = New System.Drawing.Size(130, 20)
        Me.Label地震2FM.TabIndex = 279
        '
        'Label336
        '
        Me.Label336.Location = New System.Drawing.Point(418, 724)
        Me.Label336.Name = "Label336"
        Me.Label336.Size = New System.Drawing.Size(130, 20)
        Me.Label336.TabIndex = 280
        Me.Label336.Text = "Label336"
        '
        'Button地震時計算
        '
        Me.Button地震時計算.Location = New System.Drawing.Point(556, 724)
        Me.Button地震時計算.Name = "Button地震時計算"
        Me.Button地震時計算.Size = New System.Drawing.Size(130, 24)
        Me.Button地震時計算.TabIndex = 281
        Me.Button地震時計算.Text = "地震時計算"
        Me.Button地震時計算.UseVisualStyleBackColor = True
        '
        'Button地震せん断力複写
        '
        Me.Button地震せん断力複写.Location = New System.Drawing.Point(4, 754)
        Me.Button地震せん断力複写.Name = "Button地震せん断力複写"
        Me.Button地震せん断力複写.Size = New System.Drawing.Size(130, 24)
        Me.Button地震せん断力複写.TabIndex = 282
        Me.Button地震せん断力複写.Text = "地震せん断力複写"
        Me.Button地震せん断力複写.UseVisualStyleBackColor = True
        '
        'Label風圧張ΣM
        '
        Me.Label風圧張ΣM.Location = New System.Drawing.Point(142, 754)
        Me.Label風圧張ΣM.Name = "Label風圧張ΣM"
        Me.Label風圧張ΣM.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧張ΣM.TabIndex = 283
        '
        'Label155
        '
        Me.Label155.Location = New System.Drawing.Point(280, 754)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(130, 20)
        Me.Label155.TabIndex = 284
        Me.Label155.Text = "Label155"
        '
        'Label142
        '
        Me.Label142.Location = New System.Drawing.Point(418, 754)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(130, 20)
        Me.Label142.TabIndex = 285
        Me.Label142.Text = "Label142"
        '
        'Label141
        '
        Me.Label141.Location = New System.Drawing.Point(556, 754)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(130, 20)
        Me.Label141.TabIndex = 286
        Me.Label141.Text = "Label141"
        '
        'Label140
        '
        Me.Label140.Location = New System.Drawing.Point(4, 784)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(130, 20)
        Me.Label140.TabIndex = 287
        Me.Label140.Text = "Label140"
        '
        'Button風圧時計算
        '
        Me.Button風圧時計算.Location = New System.Drawing.Point(142, 784)
        Me.Button風圧時計算.Name = "Button風圧時計算"
        Me.Button風圧時計算.Size = New System.Drawing.Size(130, 24)
        Me.Button風圧時計算.TabIndex = 288
        Me.Button風圧時計算.Text = "風圧時計算"
        Me.Button風圧時計算.UseVisualStyleBackColor = True
        '
        'Button風圧粗度計算
        '
        Me.Button風圧粗度計算.Location = New System.Drawing.Point(280, 784)
        Me.Button風圧粗度計算.Name = "Button風圧粗度計算"
        Me.Button風圧粗度計算.Size = New System.Drawing.Size(130, 24)
        Me.Button風圧粗度計算.TabIndex = 289
        Me.Button風圧粗度計算.Text = "風圧粗度計算"
        Me.Button風圧粗度計算.UseVisualStyleBackColor = True
        '
        'Label139
        '
        Me.Label139.Location = New System.Drawing.Point(418, 784)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(130, 20)
        Me.Label139.TabIndex = 290
        Me.Label139.Text = "Label139"
        '
        'Label水平スラブZ2
        '
        Me.Label水平スラブZ2.Location = New System.Drawing.Point(556, 784)
        Me.Label水平スラブZ2.Name = "Label水平スラブZ2"
        Me.Label水平スラブZ2.Size = New System.Drawing.Size(130, 20)
        Me.Label水平スラブZ2.TabIndex = 291
        '
        'Label130
        '
        Me.Label130.Location = New System.Drawing.Point(4, 814)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(130, 20)
        Me.Label130.TabIndex = 292
        Me.Label130.Text = "Label130"
        '
        'Button水平スラブZ計算
        '
        Me.Button水平スラブZ計算.Location = New System.Drawing.Point(142, 814)
        Me.Button水平スラブZ計算.Name = "Button水平スラブZ計算"
        Me.Button水平スラブZ計算.Size = New System.Drawing.Size(130, 24)
        Me.Button水平スラブZ計算.TabIndex = 293
        Me.Button水平スラブZ計算.Text = "水平スラブZ計算"
        Me.Button水平スラブZ計算.UseVisualStyleBackColor = True
        '
        'Label地震桁Whe2
        '
        Me.Label地震桁Whe2.Location = New System.Drawing.Point(280, 814)
        Me.Label地震桁Whe2.Name = "Label地震桁Whe2"
        Me.Label地震桁Whe2.Size = New System.Drawing.Size(130, 20)
        Me.Label地震桁Whe2.TabIndex = 294
        '
        'GroupBox29
        '
        Me.GroupBox29.Location = New System.Drawing.Point(418, 814)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox29.TabIndex = 295
        Me.GroupBox29.Text = "GroupBox29"
        '
        'Text風圧軒桁見付巾
        '
        Me.Text風圧軒桁見付巾.Location = New System.Drawing.Point(566, 814)
        Me.Text風圧軒桁見付巾.Name = "Text風圧軒桁見付巾"
        Me.Text風圧軒桁見付巾.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧軒桁見付巾.TabIndex = 296
        '
        'Label153
        '
        Me.Label153.Location = New System.Drawing.Point(674, 814)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(130, 20)
        Me.Label153.TabIndex = 297
        Me.Label153.Text = "Label153"
        '
        'Label風圧桁ΣM
        '
        Me.Label風圧桁ΣM.Location = New System.Drawing.Point(4, 860)
        Me.Label風圧桁ΣM.Name = "Label風圧桁ΣM"
        Me.Label風圧桁ΣM.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧桁ΣM.TabIndex = 298
        '
        'Text風圧軒桁見付縦
        '
        Me.Text風圧軒桁見付縦.Location = New System.Drawing.Point(142, 860)
        Me.Text風圧軒桁見付縦.Name = "Text風圧軒桁見付縦"
        Me.Text風圧軒桁見付縦.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧軒桁見付縦.TabIndex = 299
        '
        'Label156
        '
        Me.Label156.Location = New System.Drawing.Point(250, 860)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(130, 20)
        Me.Label156.TabIndex = 300
        Me.Label156.Text = "Label156"
        '
        'Label157
        '
        Me.Label157.Location = New System.Drawing.Point(388, 860)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(130, 20)
        Me.Label157.TabIndex = 301
        Me.Label157.Text = "Label157"
        '
        'Label158
        '
        Me.Label158.Location = New System.Drawing.Point(526, 860)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(130, 20)
        Me.Label158.TabIndex = 302
        Me.Label158.Text = "Label158"
        '
        'Label212
        '
        Me.Label212.Location = New System.Drawing.Point(664, 860)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(130, 20)
        Me.Label212.TabIndex = 303
        Me.Label212.Text = "Label212"
        '
        'Label217
        '
        Me.Label217.Location = New System.Drawing.Point(4, 886)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(130, 20)
        Me.Label217.TabIndex = 304
        Me.Label217.Text = "Label217"
        '
        'Label風圧桁Whw2
        '
        Me.Label風圧桁Whw2.Location = New System.Drawing.Point(142, 886)
        Me.Label風圧桁Whw2.Name = "Label風圧桁Whw2"
        Me.Label風圧桁Whw2.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧桁Whw2.TabIndex = 305
        '
        'Label220
        '
        Me.Label220.Location = New System.Drawing.Point(280, 886)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(130, 20)
        Me.Label220.TabIndex = 306
        Me.Label220.Text = "Label220"
        '
        'Label風圧2F桁M
        '
        Me.Label風圧2F桁M.Location = New System.Drawing.Point(418, 886)
        Me.Label風圧2F桁M.Name = "Label風圧2F桁M"
        Me.Label風圧2F桁M.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2F桁M.TabIndex = 307
        '
        'Label風圧軒桁M
        '
        Me.Label風圧軒桁M.Location = New System.Drawing.Point(556, 886)
        Me.Label風圧軒桁M.Name = "Label風圧軒桁M"
        Me.Label風圧軒桁M.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒桁M.TabIndex = 308
        '
        'Label風圧2F桁Pw
        '
        Me.Label風圧2F桁Pw.Location = New System.Drawing.Point(4, 912)
        Me.Label風圧2F桁Pw.Name = "Label風圧2F桁Pw"
        Me.Label風圧2F桁Pw.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2F桁Pw.TabIndex = 309
        '
        'Label風圧軒桁Pw
        '
        Me.Label風圧軒桁Pw.Location = New System.Drawing.Point(142, 912)
        Me.Label風圧軒桁Pw.Name = "Label風圧軒桁Pw"
        Me.Label風圧軒桁Pw.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒桁Pw.TabIndex = 310
        '
        'Text風圧軒張見付巾
        '
        Me.Text風圧軒張見付巾.Location = New System.Drawing.Point(280, 912)
        Me.Text風圧軒張見付巾.Name = "Text風圧軒張見付巾"
        Me.Text風圧軒張見付巾.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧軒張見付巾.TabIndex = 311
        '
        'Label353
        '
        Me.Label353.Location = New System.Drawing.Point(388, 912)
        Me.Label353.Name = "Label353"
        Me.Label353.Size = New System.Drawing.Size(130, 20)
        Me.Label353.TabIndex = 312
        Me.Label353.Text = "Label353"
        '
        'Text水平スラブL22
        '
        Me.Text水平スラブL22.Location = New System.Drawing.Point(526, 912)
        Me.Text水平スラブL22.Name = "Text水平スラブL22"
        Me.Text水平スラブL22.Size = New System.Drawing.Size(100, 20)
        Me.Text水平スラブL22.TabIndex = 313
        '
        'Text水平スラブL21
        '
        Me.Text水平スラブL21.Location = New System.Drawing.Point(634, 912)
        Me.Text水平スラブL21.Name = "Text水平スラブL21"
        Me.Text水平スラブL21.Size = New System.Drawing.Size(100, 20)
        Me.Text水平スラブL21.TabIndex = 314
        '
        'Label360
        '
        Me.Label360.Location = New System.Drawing.Point(4, 938)
        Me.Label360.Name = "Label360"
        Me.Label360.Size = New System.Drawing.Size(130, 20)
        Me.Label360.TabIndex = 315
        Me.Label360.Text = "Label360"
        '
        'Label359
        '
        Me.Label359.Location = New System.Drawing.Point(142, 938)
        Me.Label359.Name = "Label359"
        Me.Label359.Size = New System.Drawing.Size(130, 20)
        Me.Label359.TabIndex = 316
        Me.Label359.Text = "Label359"
        '
        'Label358
        '
        Me.Label358.Location = New System.Drawing.Point(280, 938)
        Me.Label358.Name = "Label358"
        Me.Label358.Size = New System.Drawing.Size(130, 20)
        Me.Label358.TabIndex = 317
        Me.Label358.Text = "Label358"
        '
        'Label357
        '
        Me.Label357.Location = New System.Drawing.Point(418, 938)
        Me.Label357.Name = "Label357"
        Me.Label357.Size = New System.Drawing.Size(130, 20)
        Me.Label357.TabIndex = 318
        Me.Label357.Text = "Label357"
        '
        'Label164
        '
        Me.Label164.Location = New System.Drawing.Point(556, 938)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(130, 20)
        Me.Label164.TabIndex = 319
        Me.Label164.Text = "Label164"
        '
        'Button風圧見付面積計算
        '
        Me.Button風圧見付面積計算.Location = New System.Drawing.Point(4, 964)
        Me.Button風圧見付面積計算.Name = "Button風圧見付面積計算"
        Me.Button風圧見付面積計算.Size = New System.Drawing.Size(130, 24)
        Me.Button風圧見付面積計算.TabIndex = 320
        Me.Button風圧見付面積計算.Text = "風圧見付面積計算"
        Me.Button風圧見付面積計算.UseVisualStyleBackColor = True
        '
        'Label118
        '
        Me.Label118.Location = New System.Drawing.Point(142, 964)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(130, 20)
        Me.Label118.TabIndex = 321
        Me.Label118.Text = "Label118"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(280, 964)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(130, 20)
        Me.Label42.TabIndex = 322
        Me.Label42.Text = "Label42"
        '
        'Label119
        '
        Me.Label119.Location = New System.Drawing.Point(418, 964)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(130, 20)
        Me.Label119.TabIndex = 323
        Me.Label119.Text = "Label119"
        '
        'Combo風圧粗度風速
        '
        Me.Combo風圧粗度風速.Location = New System.Drawing.Point(556, 964)
        Me.Combo風圧粗度風速.Name = "Combo風圧粗度風速"
        Me.Combo風圧粗度風速.Size = New System.Drawing.Size(120, 20)
        Me.Combo風圧粗度風速.TabIndex = 324
        '
        'Label風圧2F位置高2
        '
        Me.Label風圧2F位置高2.Location = New System.Drawing.Point(684, 964)
        Me.Label風圧2F位置高2.Name = "Label風圧2F位置高2"
        Me.Label風圧2F位置高2.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2F位置高2.TabIndex = 325
        '
        'Label風圧軒位置高2
        '
        Me.Label風圧軒位置高2.Location = New System.Drawing.Point(4, 994)
        Me.Label風圧軒位置高2.Name = "Label風圧軒位置高2"
        Me.Label風圧軒位置高2.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒位置高2.TabIndex = 326
        '
        'LabelGf4
        '
        Me.LabelGf4.Location = New System.Drawing.Point(142, 994)
        Me.LabelGf4.Name = "LabelGf4"
        Me.LabelGf4.Size = New System.Drawing.Size(130, 20)
        Me.LabelGf4.TabIndex = 327
        Me.LabelGf4.Text = "Gf4"
        '
        'LabelGf3
        '
        Me.LabelGf3.Location = New System.Drawing.Point(280, 994)
        Me.LabelGf3.Name = "LabelGf3"
        Me.LabelGf3.Size = New System.Drawing.Size(130, 20)
        Me.LabelGf3.TabIndex = 328
        Me.LabelGf3.Text = "Gf3"
        '
        'LabelGf2
        '
        Me.LabelGf2.Location = New System.Drawing.Point(418, 994)
        Me.LabelGf2.Name = "LabelGf2"
        Me.LabelGf2.Size = New System.Drawing.Size(130, 20)
        Me.LabelGf2.TabIndex = 329
        Me.LabelGf2.Text = "Gf2"
        '
        'LabelGf1
        '
        Me.LabelGf1.Location = New System.Drawing.Point(556, 994)
        Me.LabelGf1.Name = "LabelGf1"
        Me.LabelGf1.Size = New System.Drawing.Size(130, 20)
        Me.LabelGf1.TabIndex = 330
        Me.LabelGf1.Text = "Gf1"
        '
        'Button高さ設定
        '
        Me.Button高さ設定.Location = New System.Drawing.Point(4, 1020)
        Me.Button高さ設定.Name = "Button高さ設定"
        Me.Button高さ設定.Size = New System.Drawing.Size(130, 24)
        Me.Button高さ設定.TabIndex = 331
        Me.Button高さ設定.Text = "高さ設定"
        Me.Button高さ設定.UseVisualStyleBackColor = True
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(142, 1020)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(130, 20)
        Me.Label103.TabIndex = 332
        Me.Label103.Text = "Label103"
        '
        'Text風圧2F桁見付面積
        '
        Me.Text風圧2F桁見付面積.Location = New System.Drawing.Point(280, 1020)
        Me.Text風圧2F桁見付面積.Name = "Text風圧2F桁見付面積"
        Me.Text風圧2F桁見付面積.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧2F桁見付面積.TabIndex = 333
        '
        'Text風圧軒桁見付面積
        '
        Me.Text風圧軒桁見付面積.Location = New System.Drawing.Point(388, 1020)
        Me.Text風圧軒桁見付面積.Name = "Text風圧軒桁見付面積"
        Me.Text風圧軒桁見付面積.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧軒桁見付面積.TabIndex = 334
        '
        'Text風圧2F桁見付縦
        '
        Me.Text風圧2F桁見付縦.Location = New System.Drawing.Point(496, 1020)
        Me.Text風圧2F桁見付縦.Name = "Text風圧2F桁見付縦"
        Me.Text風圧2F桁見付縦.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧2F桁見付縦.TabIndex = 335
        '
        'Text風圧2F桁見付巾
        '
        Me.Text風圧2F桁見付巾.Location = New System.Drawing.Point(604, 1020)
        Me.Text風圧2F桁見付巾.Name = "Text風圧2F桁見付巾"
        Me.Text風圧2F桁見付巾.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧2F桁見付巾.TabIndex = 336
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(4, 1050)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(130, 20)
        Me.Label102.TabIndex = 337
        Me.Label102.Text = "Label102"
        '
        'Text風圧2F張見付面積
        '
        Me.Text風圧2F張見付面積.Location = New System.Drawing.Point(142, 1050)
        Me.Text風圧2F張見付面積.Name = "Text風圧2F張見付面積"
        Me.Text風圧2F張見付面積.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧2F張見付面積.TabIndex = 338
        '
        'Text風圧軒張見付面積
        '
        Me.Text風圧軒張見付面積.Location = New System.Drawing.Point(250, 1050)
        Me.Text風圧軒張見付面積.Name = "Text風圧軒張見付面積"
        Me.Text風圧軒張見付面積.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧軒張見付面積.TabIndex = 339
        '
        'Text風圧2F張見付縦
        '
        Me.Text風圧2F張見付縦.Location = New System.Drawing.Point(358, 1050)
        Me.Text風圧2F張見付縦.Name = "Text風圧2F張見付縦"
        Me.Text風圧2F張見付縦.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧2F張見付縦.TabIndex = 340
        '
        'Text風圧2F張見付巾
        '
        Me.Text風圧2F張見付巾.Location = New System.Drawing.Point(466, 1050)
        Me.Text風圧2F張見付巾.Name = "Text風圧2F張見付巾"
        Me.Text風圧2F張見付巾.Size = New System.Drawing.Size(100, 20)
        Me.Text風圧2F張見付巾.TabIndex = 341
        '
        'Button風圧係数計算
        '
        Me.Button風圧係数計算.Location = New System.Drawing.Point(574, 1050)
        Me.Button風圧係数計算.Name = "Button風圧係数計算"
        Me.Button風圧係数計算.Size = New System.Drawing.Size(130, 24)
        Me.Button風圧係数計算.TabIndex = 342
        Me.Button風圧係数計算.Text = "風圧係数計算"
        Me.Button風圧係数計算.UseVisualStyleBackColor = True
        '
        'PictureBox22
        '
        Me.PictureBox22.Location = New System.Drawing.Point(712, 1050)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox22.TabIndex = 343
        '
        'PictureBox21
        '
        Me.PictureBox21.Location = New System.Drawing.Point(4, 1096)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox21.TabIndex = 344
        '
        'PictureBox20
        '
        Me.PictureBox20.Location = New System.Drawing.Point(72, 1096)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox20.TabIndex = 345
        '
        'PictureBox19
        '
        Me.PictureBox19.Location = New System.Drawing.Point(140, 1096)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox19.TabIndex = 346
        '
        'PictureBox18
        '
        Me.PictureBox18.Location = New System.Drawing.Point(208, 1096)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox18.TabIndex = 347
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(276, 1096)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox17.TabIndex = 348
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(344, 1096)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox16.TabIndex = 349
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(412, 1096)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox15.TabIndex = 350
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(480, 1096)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox14.TabIndex = 351
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(548, 1096)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox13.TabIndex = 352
        '
        'Button水平スラブ高複写
        '
        Me.Button水平スラブ高複写.Location = New System.Drawing.Point(616, 1096)
        Me.Button水平スラブ高複写.Name = "Button水平スラブ高複写"
        Me.Button水平スラブ高複写.Size = New System.Drawing.Size(130, 24)
        Me.Button水平スラブ高複写.TabIndex = 353
        Me.Button水平スラブ高複写.Text = "水平スラブ高複写"
        Me.Button水平スラブ高複写.UseVisualStyleBackColor = True
        '
        'Button水平スラブ辺長複写
        '
        Me.Button水平スラブ辺長複写.Location = New System.Drawing.Point(4, 1142)
        Me.Button水平スラブ辺長複写.Name = "Button水平スラブ辺長複写"
        Me.Button水平スラブ辺長複写.Size = New System.Drawing.Size(130, 24)
        Me.Button水平スラブ辺長複写.TabIndex = 354
        Me.Button水平スラブ辺長複写.Text = "水平スラブ辺長複写"
        Me.Button水平スラブ辺長複写.UseVisualStyleBackColor = True
        '
        'Button風圧粗度内容登録
        '
        Me.Button風圧粗度内容登録.Location = New System.Drawing.Point(142, 1142)
        Me.Button風圧粗度内容登録.Name = "Button風圧粗度内容登録"
        Me.Button風圧粗度内容登録.Size = New System.Drawing.Size(130, 24)
        Me.Button風圧粗度内容登録.TabIndex = 355
        Me.Button風圧粗度内容登録.Text = "風圧粗度内容登録"
        Me.Button風圧粗度内容登録.UseVisualStyleBackColor = True
        '
        'Label387
        '
        Me.Label387.Location = New System.Drawing.Point(280, 1142)
        Me.Label387.Name = "Label387"
        Me.Label387.Size = New System.Drawing.Size(130, 20)
        Me.Label387.TabIndex = 356
        Me.Label387.Text = "Label387"
        '
        'Label風圧2F風圧力
        '
        Me.Label風圧2F風圧力.Location = New System.Drawing.Point(418, 1142)
        Me.Label風圧2F風圧力.Name = "Label風圧2F風圧力"
        Me.Label風圧2F風圧力.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧2F風圧力.TabIndex = 357
        '
        'Label風圧軒風圧力
        '
        Me.Label風圧軒風圧力.Location = New System.Drawing.Point(556, 1142)
        Me.Label風圧軒風圧力.Name = "Label風圧軒風圧力"
        Me.Label風圧軒風圧力.Size = New System.Drawing.Size(130, 20)
        Me.Label風圧軒風圧力.TabIndex = 358
        '
        'Button基礎梁水平荷重複写
        '
        Me.Button基礎梁水平荷重複写.Location = New System.Drawing.Point(4, 1172)
        Me.Button基礎梁水平荷重複写.Name = "Button基礎梁水平荷重複写"
        Me.Button基礎梁水平荷重複写.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁水平荷重複写.TabIndex = 359
        Me.Button基礎梁水平荷重複写.Text = "基礎梁水平荷重複写"
        Me.Button基礎梁水平荷重複写.UseVisualStyleBackColor = True
        '
        'Label385
        '
        Me.Label385.Location = New System.Drawing.Point(142, 1172)
        Me.Label385.Name = "Label385"
        Me.Label385.Size = New System.Drawing.Size(130, 20)
        Me.Label385.TabIndex = 360
        Me.Label385.Text = "Label385"
        '
        'Label395
        '
        Me.Label395.Location = New System.Drawing.Point(280, 1172)
        Me.Label395.Name = "Label395"
        Me.Label395.Size = New System.Drawing.Size(130, 20)
        Me.Label395.TabIndex = 361
        Me.Label395.Text = "Label395"
        '
        'Label394
        '
        Me.Label394.Location = New System.Drawing.Point(418, 1172)
        Me.Label394.Name = "Label394"
        Me.Label394.Size = New System.Drawing.Size(130, 20)
        Me.Label394.TabIndex = 362
        Me.Label394.Text = "Label394"
        '
        'Label393
        '
        Me.Label393.Location = New System.Drawing.Point(556, 1172)
        Me.Label393.Name = "Label393"
        Me.Label393.Size = New System.Drawing.Size(130, 20)
        Me.Label393.TabIndex = 363
        Me.Label393.Text = "Label393"
        '
        'Label392
        '
        Me.Label392.Location = New System.Drawing.Point(4, 1202)
        Me.Label392.Name = "Label392"
        Me.Label392.Size = New System.Drawing.Size(130, 20)
        Me.Label392.TabIndex = 364
        Me.Label392.Text = "Label392"
        '
        'Label391
        '
        Me.Label391.Location = New System.Drawing.Point(142, 1202)
        Me.Label391.Name = "Label391"
        Me.Label391.Size = New System.Drawing.Size(130, 20)
        Me.Label391.TabIndex = 365
        Me.Label391.Text = "Label391"
        '
        'Label390
        '
        Me.Label390.Location = New System.Drawing.Point(280, 1202)
        Me.Label390.Name = "Label390"
        Me.Label390.Size = New System.Drawing.Size(130, 20)
        Me.Label390.TabIndex = 366
        Me.Label390.Text = "Label390"
        '
        'Label389
        '
        Me.Label389.Location = New System.Drawing.Point(418, 1202)
        Me.Label389.Name = "Label389"
        Me.Label389.Size = New System.Drawing.Size(130, 20)
        Me.Label389.TabIndex = 367
        Me.Label389.Text = "Label389"
        '
        'Label388
        '
        Me.Label388.Location = New System.Drawing.Point(556, 1202)
        Me.Label388.Name = "Label388"
        Me.Label388.Size = New System.Drawing.Size(130, 20)
        Me.Label388.TabIndex = 368
        Me.Label388.Text = "Label388"
        '
        'Label386
        '
        Me.Label386.Location = New System.Drawing.Point(4, 1228)
        Me.Label386.Name = "Label386"
        Me.Label386.Size = New System.Drawing.Size(130, 20)
        Me.Label386.TabIndex = 369
        Me.Label386.Text = "Label386"
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(142, 1228)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox12.TabIndex = 370
        '
        'Label396
        '
        Me.Label396.Location = New System.Drawing.Point(210, 1228)
        Me.Label396.Name = "Label396"
        Me.Label396.Size = New System.Drawing.Size(130, 20)
        Me.Label396.TabIndex = 371
        Me.Label396.Text = "Label396"
        '
        'Button建物高h0h1
        '
        Me.Button建物高h0h1.Location = New System.Drawing.Point(348, 1228)
        Me.Button建物高h0h1.Name = "Button建物高h0h1"
        Me.Button建物高h0h1.Size = New System.Drawing.Size(130, 24)
        Me.Button建物高h0h1.TabIndex = 372
        Me.Button建物高h0h1.Text = "建物高h0h1"
        Me.Button建物高h0h1.UseVisualStyleBackColor = True
        '
        'Buttonスラブ断面水平複写
        '
        Me.Buttonスラブ断面水平複写.Location = New System.Drawing.Point(486, 1228)
        Me.Buttonスラブ断面水平複写.Name = "Buttonスラブ断面水平複写"
        Me.Buttonスラブ断面水平複写.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面水平複写.TabIndex = 373
        Me.Buttonスラブ断面水平複写.Text = "スラブ断面水平複写"
        Me.Buttonスラブ断面水平複写.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(624, 1228)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 20)
        Me.Label14.TabIndex = 374
        Me.Label14.Text = "Label14"
        '
        'Label水平採用Whe21
        '
        Me.Label水平採用Whe21.Location = New System.Drawing.Point(4, 1274)
        Me.Label水平採用Whe21.Name = "Label水平採用Whe21"
        Me.Label水平採用Whe21.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whe21.TabIndex = 375
        '
        'Label水平採用Whe11
        '
        Me.Label水平採用Whe11.Location = New System.Drawing.Point(142, 1274)
        Me.Label水平採用Whe11.Name = "Label水平採用Whe11"
        Me.Label水平採用Whe11.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whe11.TabIndex = 376
        '
        'Check耐震等級3
        '
        Me.Check耐震等級3.Location = New System.Drawing.Point(280, 1274)
        Me.Check耐震等級3.Name = "Check耐震等級3"
        Me.Check耐震等級3.Size = New System.Drawing.Size(150, 20)
        Me.Check耐震等級3.TabIndex = 377
        Me.Check耐震等級3.UseVisualStyleBackColor = True
        '
        'Button耐風耐震時計算
        '
        Me.Button耐風耐震時計算.Location = New System.Drawing.Point(438, 1274)
        Me.Button耐風耐震時計算.Name = "Button耐風耐震時計算"
        Me.Button耐風耐震時計算.Size = New System.Drawing.Size(130, 24)
        Me.Button耐風耐震時計算.TabIndex = 378
        Me.Button耐風耐震時計算.Text = "耐風耐震時計算"
        Me.Button耐風耐震時計算.UseVisualStyleBackColor = True
        '
        'Label404
        '
        Me.Label404.Location = New System.Drawing.Point(576, 1274)
        Me.Label404.Name = "Label404"
        Me.Label404.Size = New System.Drawing.Size(130, 20)
        Me.Label404.TabIndex = 379
        Me.Label404.Text = "Label404"
        '
        'Label水平採用Whw21
        '
        Me.Label水平採用Whw21.Location = New System.Drawing.Point(4, 1304)
        Me.Label水平採用Whw21.Name = "Label水平採用Whw21"
        Me.Label水平採用Whw21.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whw21.TabIndex = 380
        '
        'Label水平採用Whw11
        '
        Me.Label水平採用Whw11.Location = New System.Drawing.Point(142, 1304)
        Me.Label水平採用Whw11.Name = "Label水平採用Whw11"
        Me.Label水平採用Whw11.Size = New System.Drawing.Size(130, 20)
        Me.Label水平採用Whw11.TabIndex = 381
        '
        'Check耐風等級2
        '
        Me.Check耐風等級2.Location = New System.Drawing.Point(280, 1304)
        Me.Check耐風等級2.Name = "Check耐風等級2"
        Me.Check耐風等級2.Size = New System.Drawing.Size(150, 20)
        Me.Check耐風等級2.TabIndex = 382
        Me.Check耐風等級2.Text = "耐風等級2"
        Me.Check耐風等級2.UseVisualStyleBackColor = True
        '
        'Label屋根タイプ
        '
        Me.Label屋根タイプ.Location = New System.Drawing.Point(438, 1304)
        Me.Label屋根タイプ.Name = "Label屋根タイプ"
        Me.Label屋根タイプ.Size = New System.Drawing.Size(130, 20)
        Me.Label屋根タイプ.TabIndex = 383
        '
        'Check風圧見付面積入替
        '
        Me.Check風圧見付面積入替.Location = New System.Drawing.Point(576, 1304)
        Me.Check風圧見付面積入替.Name = "Check風圧見付面積入替"
        Me.Check風圧見付面積入替.Size = New System.Drawing.Size(150, 20)
        Me.Check風圧見付面積入替.TabIndex = 384
        Me.Check風圧見付面積入替.Text = "風圧見付面積入替"
        Me.Check風圧見付面積入替.UseVisualStyleBackColor = True
        '
        'Button水平採用削除2
        '
        Me.Button水平採用削除2.Location = New System.Drawing.Point(4, 1330)
        Me.Button水平採用削除2.Name = "Button水平採用削除2"
        Me.Button水平採用削除2.Size = New System.Drawing.Size(130, 24)
        Me.Button水平採用削除2.TabIndex = 385
        Me.Button水平採用削除2.Text = "水平採用削除2"
        Me.Button水平採用削除2.UseVisualStyleBackColor = True
        '
        'Button水平採用保存2
        '
        Me.Button水平採用保存2.Location = New System.Drawing.Point(142, 1330)
        Me.Button水平採用保存2.Name = "Button水平採用保存2"
        Me.Button水平採用保存2.Size = New System.Drawing.Size(130, 24)
        Me.Button水平採用保存2.TabIndex = 386
        Me.Button水平採用保存2.Text = "水平採用保存2"
        Me.Button水平採用保存2.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(280, 1330)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 20)
        Me.Label13.TabIndex = 387
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(418, 1330)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(130, 20)
        Me.Label20.TabIndex = 388
        Me.Label20.Text = "Label20"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(556, 1330)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(130, 20)
        Me.Label24.TabIndex = 389
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(4, 1360)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(130, 20)
        Me.Label26.TabIndex = 390
        Me.Label26.Text = "Label26"
        '
        'Text水平スラブL11
        '
        Me.Text水平スラブL11.Location = New System.Drawing.Point(142, 1360)
        Me.Text水平スラブL11.Name = "Text水平スラブL11"
        Me.Text水平スラブL11.Size = New System.Drawing.Size(100, 20)
        Me.Text水平スラブL11.TabIndex = 391
        '
        'Text水平スラブL12
        '
        Me.Text水平スラブL12.Location = New System.Drawing.Point(250, 1360)
        Me.Text水平スラブL12.Name = "Text水平スラブL12"
        Me.Text水平スラブL12.Size = New System.Drawing.Size(100, 20)
        Me.Text水平スラブL12.TabIndex = 392
        '
        'Text水平建物h2
        '
        Me.Text水平建物h2.Location = New System.Drawing.Point(358, 1360)
        Me.Text水平建物h2.Name = "Text水平建物h2"
        Me.Text水平建物h2.Size = New System.Drawing.Size(100, 20)
        Me.Text水平建物h2.TabIndex = 393
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape89, Me.LineShape87, Me.LineShape86, Me.LineShape85, Me.LineShape83, Me.LineShape82, Me.LineShape81, Me.LineShape80, Me.LineShape77, Me.LineShape60, Me.LineShape59, Me.LineShape58, Me.LineShape1, Me.LineShape2, Me.LineShape3, Me.LineShape4, Me.LineShape5, Me.LineShape6, Me.LineShape26, Me.LineShape27, Me.LineShape31, Me.LineShape34})
        Me.ShapeContainer1.Location = New System.Drawing.Point(4, 1386)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(360, 100)
        Me.ShapeContainer1.TabIndex = 394
        '
        'Panelスラブ
        '
        Me.Panelスラブ.AutoScroll = True
        Me.Panelスラブ.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label43, Me.Label44, Me.Label45, Me.Label48, Me.Label49, Me.Label50, Me.GroupBox18, Me.GroupBox7, Me.Textスラブ断面厚, Me.Label171, Me.Label169, Me.Textスラブ断面長辺長, Me.Textスラブ断面短辺長, Me.Label170, Me.Textスラブ断面設計4, Me.Textスラブ断面設計3, Me.Textスラブ断面設計2, Me.Textスラブ断面設計1, Me.Labelスラブ断面計算4, Me.Labelスラブ断面計算3, Me.Labelスラブ断面計算2, Me.Labelスラブ断面計算1, Me.Label195, Me.Label194, Me.Label193, Me.Label192, Me.Label191, Me.Label190, Me.Label189, Me.Textスラブ断面d4, Me.Textスラブ断面d3, Me.Textスラブ断面d2, Me.Label188, Me.Textスラブ断面d1, Me.Comboスラブ断面鉄筋4, Me.Comboスラブ断面鉄筋3, Me.Comboスラブ断面鉄筋2, Me.Comboスラブ断面鉄筋1, Me.Label187, Me.Label186, Me.Labelスラブ断面厚, Me.Labelスラブ断面長辺長, Me.Labelスラブ断面短辺長, Me.Label182, Me.Label181, Me.Label180, Me.Label179, Me.Label178, Me.Label177, Me.Label176, Me.ShapeContainer3, Me.Comboスラブ断面鉄筋強度, Me.Label206, Me.Textスラブ断面符号, Me.GroupBox10, Me.Label205, Me.Label204, Me.Textスラブ断面Wh, Me.Textスラブ断面WL, Me.Label203, Me.Label202, Me.Label201, Me.Label200, Me.Checkスラブ断面短期計算, Me.Labelスラブ断面j4, Me.Labelスラブ断面j3, Me.Labelスラブ断面j2, Me.Labelスラブ断面j1, Me.Label163, Me.Label339, Me.Buttonスラブ断面計算3, Me.Buttonスラブ断面計算2, Me.Buttonスラブ断面計算1, Me.Labelスラブ断面支持, Me.Labelスラブ断面符号, Me.Labelスラブ断面at4, Me.Labelスラブ断面at3, Me.Labelスラブ断面at2, Me.Labelスラブ断面at1, Me.Labelスラブ断面長M4, Me.Labelスラブ断面長M3, Me.Labelスラブ断面長M2, Me.Labelスラブ断面長M1, Me.Labelスラブ断面長Wx1, Me.Label340, Me.Label325, Me.Label321, Me.Labelスラブ断面WS, Me.Labelスラブ断面Wh, Me.Labelスラブ断面WL, Me.Label233, Me.Label231, Me.Label168, Me.Buttonスラブ断面複写, Me.GroupBox32, Me.Buttonスラブ断面削除, Me.Buttonスラブ断面保存, Me.GroupBox26, Me.Label係数My2, Me.Label係数My1, Me.Label係数Mx2, Me.Label係数Mx1, Me.Text係数My2, Me.Text係数My1, Me.Text係数Mx2, Me.Text係数Mx1, Me.Comboスラブ断面Fc, Me.Labelスラブ断面WWS, Me.Label58, Me.Label長期短期, Me.Label61, Me.Labelスラブ断面短M4, Me.Labelスラブ断面短M3, Me.Labelスラブ断面短M2, Me.Labelスラブ断面短M1, Me.Labelスラブ断面短Wx, Me.Label342, Me.Label341, Me.Label338, Me.Labelスラブ断面長Wx4, Me.Labelスラブ断面長Wx3, Me.Labelスラブ断面長Wx2, Me.Label計算判定2, Me.Label計算判定1, Me.Labelスラブ厚判定2, Me.Label400, Me.Labelスラブ厚判定1, Me.Label403, Me.Label402, Me.Label401, Me.Label399, Me.Buttonスラブ長辺P4, Me.Buttonスラブ長辺P3, Me.Buttonスラブ長辺P2, Me.Buttonスラブ長辺P1, Me.Buttonスラブ短辺P4, Me.Buttonスラブ短辺P3, Me.Buttonスラブ短辺P2, Me.Buttonスラブ短辺P1, Me.Buttonスラブ公式図表切替, Me.Buttonスラブ断面削除2, Me.Buttonスラブ断面保存2})
        Me.Panelスラブ.Location = New System.Drawing.Point(0, 0)
        Me.Panelスラブ.Size = New System.Drawing.Size(842, 574)
        Me.Panelスラブ.Name = "Panelスラブ"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(4, 4)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(130, 20)
        Me.Label43.TabIndex = 395
        Me.Label43.Text = "Label43"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(142, 4)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(130, 20)
        Me.Label44.TabIndex = 396
        Me.Label44.Text = "Label44"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(280, 4)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(130, 20)
        Me.Label45.TabIndex = 397
        Me.Label45.Text = "Label45"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(418, 4)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(130, 20)
        Me.Label48.TabIndex = 398
        Me.Label48.Text = "Label48"
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(556, 4)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(130, 20)
        Me.Label49.TabIndex = 399
        Me.Label49.Text = "Label49"
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(4, 30)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(130, 20)
        Me.Label50.TabIndex = 400
        Me.Label50.Text = "Label50"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radioスラブ配筋1, Me.Radioスラブ配筋2})
        Me.GroupBox18.Location = New System.Drawing.Point(142, 30)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(160, 68)
        Me.GroupBox18.TabIndex = 401
        Me.GroupBox18.Text = "GroupBox18"
        '
        'Radioスラブ配筋1
        '
        Me.Radioスラブ配筋1.Location = New System.Drawing.Point(8, 18)
        Me.Radioスラブ配筋1.Name = "Radioスラブ配筋1"
        Me.Radioスラブ配筋1.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ配筋1.TabIndex = 402
        Me.Radioスラブ配筋1.Text = "スラブ配筋1"
        Me.Radioスラブ配筋1.UseVisualStyleBackColor = True
        '
        'Radioスラブ配筋2
        '
        Me.Radioスラブ配筋2.Location = New System.Drawing.Point(8, 40)
        Me.Radioスラブ配筋2.Name = "Radioスラブ配筋2"
        Me.Radioスラブ配筋2.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ配筋2.TabIndex = 403
        Me.Radioスラブ配筋2.Text = "スラブ配筋2"
        Me.Radioスラブ配筋2.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radioスラブ条件1, Me.Radioスラブ条件2, Me.Radioスラブ条件3, Me.Radioスラブ条件4, Me.Radioスラブ条件5, Me.Radioスラブ条件6, Me.Radioスラブ条件7, Me.Radioスラブ条件8, Me.Radioスラブ条件9, Me.Radioスラブ条件10})
        Me.GroupBox7.Location = New System.Drawing.Point(310, 30)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(160, 244)
        Me.GroupBox7.TabIndex = 404
        Me.GroupBox7.Text = "GroupBox7"
        '
        'Radioスラブ条件1
        '
        Me.Radioスラブ条件1.Location = New System.Drawing.Point(8, 18)
        Me.Radioスラブ条件1.Name = "Radioスラブ条件1"
        Me.Radioスラブ条件1.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件1.TabIndex = 405
        Me.Radioスラブ条件1.Text = "スラブ条件1"
        Me.Radioスラブ条件1.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件2
        '
        Me.Radioスラブ条件2.Location = New System.Drawing.Point(8, 40)
        Me.Radioスラブ条件2.Name = "Radioスラブ条件2"
        Me.Radioスラブ条件2.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件2.TabIndex = 406
        Me.Radioスラブ条件2.Text = "スラブ条件2"
        Me.Radioスラブ条件2.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件3
        '
        Me.Radioスラブ条件3.Location = New System.Drawing.Point(8, 62)
        Me.Radioスラブ条件3.Name = "Radioスラブ条件3"
        Me.Radioスラブ条件3.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件3.TabIndex = 407
        Me.Radioスラブ条件3.Text = "スラブ条件3"
        Me.Radioスラブ条件3.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件4
        '
        Me.Radioスラブ条件4.Location = New System.Drawing.Point(8, 84)
        Me.Radioスラブ条件4.Name = "Radioスラブ条件4"
        Me.Radioスラブ条件4.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件4.TabIndex = 408
        Me.Radioスラブ条件4.Text = "スラブ条件4"
        Me.Radioスラブ条件4.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件5
        '
        Me.Radioスラブ条件5.Location = New System.Drawing.Point(8, 106)
        Me.Radioスラブ条件5.Name = "Radioスラブ条件5"
        Me.Radioスラブ条件5.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件5.TabIndex = 409
        Me.Radioスラブ条件5.Text = "スラブ条件5"
        Me.Radioスラブ条件5.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件6
        '
        Me.Radioスラブ条件6.Location = New System.Drawing.Point(8, 128)
        Me.Radioスラブ条件6.Name = "Radioスラブ条件6"
        Me.Radioスラブ条件6.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件6.TabIndex = 410
        Me.Radioスラブ条件6.Text = "スラブ条件6"
        Me.Radioスラブ条件6.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件7
        '
        Me.Radioスラブ条件7.Location = New System.Drawing.Point(8, 150)
        Me.Radioスラブ条件7.Name = "Radioスラブ条件7"
        Me.Radioスラブ条件7.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件7.TabIndex = 411
        Me.Radioスラブ条件7.Text = "スラブ条件7"
        Me.Radioスラブ条件7.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件8
        '
        Me.Radioスラブ条件8.Location = New System.Drawing.Point(8, 172)
        Me.Radioスラブ条件8.Name = "Radioスラブ条件8"
        Me.Radioスラブ条件8.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件8.TabIndex = 412
        Me.Radioスラブ条件8.Text = "スラブ条件8"
        Me.Radioスラブ条件8.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件9
        '
        Me.Radioスラブ条件9.Location = New System.Drawing.Point(8, 194)
        Me.Radioスラブ条件9.Name = "Radioスラブ条件9"
        Me.Radioスラブ条件9.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件9.TabIndex = 413
        Me.Radioスラブ条件9.Text = "スラブ条件9"
        Me.Radioスラブ条件9.UseVisualStyleBackColor = True
        '
        'Radioスラブ条件10
        '
        Me.Radioスラブ条件10.Location = New System.Drawing.Point(8, 216)
        Me.Radioスラブ条件10.Name = "Radioスラブ条件10"
        Me.Radioスラブ条件10.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ条件10.TabIndex = 414
        Me.Radioスラブ条件10.Text = "スラブ条件10"
        Me.Radioスラブ条件10.UseVisualStyleBackColor = True
        '
        'Textスラブ断面厚
        '
        Me.Textスラブ断面厚.Location = New System.Drawing.Point(478, 30)
        Me.Textスラブ断面厚.Name = "Textスラブ断面厚"
        Me.Textスラブ断面厚.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面厚.TabIndex = 415
        '
        'Label171
        '
        Me.Label171.Location = New System.Drawing.Point(586, 30)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(130, 20)
        Me.Label171.TabIndex = 416
        Me.Label171.Text = "Label171"
        '
        'Label169
        '
        Me.Label169.Location = New System.Drawing.Point(4, 280)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(130, 20)
        Me.Label169.TabIndex = 417
        Me.Label169.Text = "Label169"
        '
        'Textスラブ断面長辺長
        '
        Me.Textスラブ断面長辺長.Location = New System.Drawing.Point(142, 280)
        Me.Textスラブ断面長辺長.Name = "Textスラブ断面長辺長"
        Me.Textスラブ断面長辺長.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面長辺長.TabIndex = 418
        '
        'Textスラブ断面短辺長
        '
        Me.Textスラブ断面短辺長.Location = New System.Drawing.Point(250, 280)
        Me.Textスラブ断面短辺長.Name = "Textスラブ断面短辺長"
        Me.Textスラブ断面短辺長.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面短辺長.TabIndex = 419
        '
        'Label170
        '
        Me.Label170.Location = New System.Drawing.Point(358, 280)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(130, 20)
        Me.Label170.TabIndex = 420
        Me.Label170.Text = "Label170"
        '
        'Textスラブ断面設計4
        '
        Me.Textスラブ断面設計4.Location = New System.Drawing.Point(496, 280)
        Me.Textスラブ断面設計4.Name = "Textスラブ断面設計4"
        Me.Textスラブ断面設計4.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面設計4.TabIndex = 421
        '
        'Textスラブ断面設計3
        '
        Me.Textスラブ断面設計3.Location = New System.Drawing.Point(604, 280)
        Me.Textスラブ断面設計3.Name = "Textスラブ断面設計3"
        Me.Textスラブ断面設計3.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面設計3.TabIndex = 422
        '
        'Textスラブ断面設計2
        '
        Me.Textスラブ断面設計2.Location = New System.Drawing.Point(712, 280)
        Me.Textスラブ断面設計2.Name = "Textスラブ断面設計2"
        Me.Textスラブ断面設計2.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面設計2.TabIndex = 423
        '
        'Textスラブ断面設計1
        '
        Me.Textスラブ断面設計1.Location = New System.Drawing.Point(4, 306)
        Me.Textスラブ断面設計1.Name = "Textスラブ断面設計1"
        Me.Textスラブ断面設計1.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面設計1.TabIndex = 424
        '
        'Labelスラブ断面計算4
        '
        Me.Labelスラブ断面計算4.Location = New System.Drawing.Point(112, 306)
        Me.Labelスラブ断面計算4.Name = "Labelスラブ断面計算4"
        Me.Labelスラブ断面計算4.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面計算4.TabIndex = 425
        '
        'Labelスラブ断面計算3
        '
        Me.Labelスラブ断面計算3.Location = New System.Drawing.Point(250, 306)
        Me.Labelスラブ断面計算3.Name = "Labelスラブ断面計算3"
        Me.Labelスラブ断面計算3.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面計算3.TabIndex = 426
        '
        'Labelスラブ断面計算2
        '
        Me.Labelスラブ断面計算2.Location = New System.Drawing.Point(388, 306)
        Me.Labelスラブ断面計算2.Name = "Labelスラブ断面計算2"
        Me.Labelスラブ断面計算2.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面計算2.TabIndex = 427
        '
        'Labelスラブ断面計算1
        '
        Me.Labelスラブ断面計算1.Location = New System.Drawing.Point(526, 306)
        Me.Labelスラブ断面計算1.Name = "Labelスラブ断面計算1"
        Me.Labelスラブ断面計算1.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面計算1.TabIndex = 428
        '
        'Label195
        '
        Me.Label195.Location = New System.Drawing.Point(664, 306)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(130, 20)
        Me.Label195.TabIndex = 429
        Me.Label195.Text = "Label195"
        '
        'Label194
        '
        Me.Label194.Location = New System.Drawing.Point(4, 332)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(130, 20)
        Me.Label194.TabIndex = 430
        Me.Label194.Text = "Label194"
        '
        'Label193
        '
        Me.Label193.Location = New System.Drawing.Point(142, 332)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(130, 20)
        Me.Label193.TabIndex = 431
        Me.Label193.Text = "Label193"
        '
        'Label192
        '
        Me.Label192.Location = New System.Drawing.Point(280, 332)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(130, 20)
        Me.Label192.TabIndex = 432
        Me.Label192.Text = "Label192"
        '
        'Label191
        '
        Me.Label191.Location = New System.Drawing.Point(418, 332)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(130, 20)
        Me.Label191.TabIndex = 433
        Me.Label191.Text = "Label191"
        '
        'Label190
        '
        Me.Label190.Location = New System.Drawing.Point(556, 332)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(130, 20)
        Me.Label190.TabIndex = 434
        Me.Label190.Text = "Label190"
        '
        'Label189
        '
        Me.Label189.Location = New System.Drawing.Point(4, 358)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(130, 20)
        Me.Label189.TabIndex = 435
        Me.Label189.Text = "Label189"
        '
        'Textスラブ断面d4
        '
        Me.Textスラブ断面d4.Location = New System.Drawing.Point(142, 358)
        Me.Textスラブ断面d4.Name = "Textスラブ断面d4"
        Me.Textスラブ断面d4.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面d4.TabIndex = 436
        '
        'Textスラブ断面d3
        '
        Me.Textスラブ断面d3.Location = New System.Drawing.Point(250, 358)
        Me.Textスラブ断面d3.Name = "Textスラブ断面d3"
        Me.Textスラブ断面d3.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面d3.TabIndex = 437
        '
        'Textスラブ断面d2
        '
        Me.Textスラブ断面d2.Location = New System.Drawing.Point(358, 358)
        Me.Textスラブ断面d2.Name = "Textスラブ断面d2"
        Me.Textスラブ断面d2.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面d2.TabIndex = 438
        '
        'Label188
        '
        Me.Label188.Location = New System.Drawing.Point(466, 358)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(130, 20)
        Me.Label188.TabIndex = 439
        Me.Label188.Text = "Label188"
        '
        'Textスラブ断面d1
        '
        Me.Textスラブ断面d1.Location = New System.Drawing.Point(604, 358)
        Me.Textスラブ断面d1.Name = "Textスラブ断面d1"
        Me.Textスラブ断面d1.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面d1.TabIndex = 440
        '
        'Comboスラブ断面鉄筋4
        '
        Me.Comboスラブ断面鉄筋4.Location = New System.Drawing.Point(4, 384)
        Me.Comboスラブ断面鉄筋4.Name = "Comboスラブ断面鉄筋4"
        Me.Comboスラブ断面鉄筋4.Size = New System.Drawing.Size(120, 20)
        Me.Comboスラブ断面鉄筋4.TabIndex = 441
        '
        'Comboスラブ断面鉄筋3
        '
        Me.Comboスラブ断面鉄筋3.Location = New System.Drawing.Point(132, 384)
        Me.Comboスラブ断面鉄筋3.Name = "Comboスラブ断面鉄筋3"
        Me.Comboスラブ断面鉄筋3.Size = New System.Drawing.Size(120, 20)
        Me.Comboスラブ断面鉄筋3.TabIndex = 442
        '
        'Comboスラブ断面鉄筋2
        '
        Me.Comboスラブ断面鉄筋2.Location = New System.Drawing.Point(260, 384)
        Me.Comboスラブ断面鉄筋2.Name = "Comboスラブ断面鉄筋2"
        Me.Comboスラブ断面鉄筋2.Size = New System.Drawing.Size(120, 20)
        Me.Comboスラブ断面鉄筋2.TabIndex = 443
        '
        'Comboスラブ断面鉄筋1
        '
        Me.Comboスラブ断面鉄筋1.Location = New System.Drawing.Point(388, 384)
        Me.Comboスラブ断面鉄筋1.Name = "Comboスラブ断面鉄筋1"
        Me.Comboスラブ断面鉄筋1.Size = New System.Drawing.Size(120, 20)
        Me.Comboスラブ断面鉄筋1.TabIndex = 444
        '
        'Label187
        '
        Me.Label187.Location = New System.Drawing.Point(516, 384)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(130, 20)
        Me.Label187.TabIndex = 445
        Me.Label187.Text = "Label187"
        '
        'Label186
        '
        Me.Label186.Location = New System.Drawing.Point(654, 384)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(130, 20)
        Me.Label186.TabIndex = 446
        Me.Label186.Text = "Label186"
        '
        'Labelスラブ断面厚
        '
        Me.Labelスラブ断面厚.Location = New System.Drawing.Point(4, 410)
        Me.Labelスラブ断面厚.Name = "Labelスラブ断面厚"
        Me.Labelスラブ断面厚.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面厚.TabIndex = 447
        '
        'Labelスラブ断面長辺長
        '
        Me.Labelスラブ断面長辺長.Location = New System.Drawing.Point(142, 410)
        Me.Labelスラブ断面長辺長.Name = "Labelスラブ断面長辺長"
        Me.Labelスラブ断面長辺長.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長辺長.TabIndex = 448
        '
        'Labelスラブ断面短辺長
        '
        Me.Labelスラブ断面短辺長.Location = New System.Drawing.Point(280, 410)
        Me.Labelスラブ断面短辺長.Name = "Labelスラブ断面短辺長"
        Me.Labelスラブ断面短辺長.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面短辺長.TabIndex = 449
        '
        'Label182
        '
        Me.Label182.Location = New System.Drawing.Point(418, 410)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(130, 20)
        Me.Label182.TabIndex = 450
        Me.Label182.Text = "Label182"
        '
        'Label181
        '
        Me.Label181.Location = New System.Drawing.Point(556, 410)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(130, 20)
        Me.Label181.TabIndex = 451
        Me.Label181.Text = "Label181"
        '
        'Label180
        '
        Me.Label180.Location = New System.Drawing.Point(4, 436)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(130, 20)
        Me.Label180.TabIndex = 452
        Me.Label180.Text = "Label180"
        '
        'Label179
        '
        Me.Label179.Location = New System.Drawing.Point(142, 436)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(130, 20)
        Me.Label179.TabIndex = 453
        Me.Label179.Text = "Label179"
        '
        'Label178
        '
        Me.Label178.Location = New System.Drawing.Point(280, 436)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(130, 20)
        Me.Label178.TabIndex = 454
        Me.Label178.Text = "Label178"
        '
        'Label177
        '
        Me.Label177.Location = New System.Drawing.Point(418, 436)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(130, 20)
        Me.Label177.TabIndex = 455
        Me.Label177.Text = "Label177"
        '
        'Label176
        '
        Me.Label176.Location = New System.Drawing.Point(556, 436)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(130, 20)
        Me.Label176.TabIndex = 456
        Me.Label176.Text = "Label176"
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape51, Me.LineShape50, Me.LineShape49, Me.LineShape48, Me.LineShape47, Me.RectangleShape3, Me.LineShape46, Me.LineShape45, Me.LineShape44, Me.LineShape43, Me.LineShape42, Me.LineShape41, Me.LineShape40, Me.LineShape39, Me.LineShape88, Me.LineShape84, Me.LineShape57, Me.LineShape56, Me.LineShape55, Me.LineShape54, Me.LineShape53, Me.LineShape52})
        Me.ShapeContainer3.Location = New System.Drawing.Point(4, 462)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Size = New System.Drawing.Size(480, 300)
        Me.ShapeContainer3.TabIndex = 457
        '
        'Comboスラブ断面鉄筋強度
        '
        Me.Comboスラブ断面鉄筋強度.Location = New System.Drawing.Point(492, 462)
        Me.Comboスラブ断面鉄筋強度.Name = "Comboスラブ断面鉄筋強度"
        Me.Comboスラブ断面鉄筋強度.Size = New System.Drawing.Size(120, 20)
        Me.Comboスラブ断面鉄筋強度.TabIndex = 458
        '
        'Label206
        '
        Me.Label206.Location = New System.Drawing.Point(620, 462)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(130, 20)
        Me.Label206.TabIndex = 459
        Me.Label206.Text = "Label206"
        '
        'Textスラブ断面符号
        '
        Me.Textスラブ断面符号.Location = New System.Drawing.Point(4, 768)
        Me.Textスラブ断面符号.Name = "Textスラブ断面符号"
        Me.Textスラブ断面符号.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面符号.TabIndex = 460
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radioスラブ断面1, Me.Radioスラブ断面2, Me.Radioスラブ断面3, Me.Radioスラブ断面4, Me.Radioスラブ断面5, Me.Radioスラブ断面6, Me.Radioスラブ断面7, Me.Radioスラブ断面8, Me.Radioスラブ断面9, Me.Radioスラブ断面10})
        Me.GroupBox10.Location = New System.Drawing.Point(112, 768)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(160, 244)
        Me.GroupBox10.TabIndex = 461
        Me.GroupBox10.Text = "GroupBox10"
        '
        'Radioスラブ断面1
        '
        Me.Radioスラブ断面1.Location = New System.Drawing.Point(8, 18)
        Me.Radioスラブ断面1.Name = "Radioスラブ断面1"
        Me.Radioスラブ断面1.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面1.TabIndex = 462
        Me.Radioスラブ断面1.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面2
        '
        Me.Radioスラブ断面2.Location = New System.Drawing.Point(8, 40)
        Me.Radioスラブ断面2.Name = "Radioスラブ断面2"
        Me.Radioスラブ断面2.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面2.TabIndex = 463
        Me.Radioスラブ断面2.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面3
        '
        Me.Radioスラブ断面3.Location = New System.Drawing.Point(8, 62)
        Me.Radioスラブ断面3.Name = "Radioスラブ断面3"
        Me.Radioスラブ断面3.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面3.TabIndex = 464
        Me.Radioスラブ断面3.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面4
        '
        Me.Radioスラブ断面4.Location = New System.Drawing.Point(8, 84)
        Me.Radioスラブ断面4.Name = "Radioスラブ断面4"
        Me.Radioスラブ断面4.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面4.TabIndex = 465
        Me.Radioスラブ断面4.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面5
        '
        Me.Radioスラブ断面5.Location = New System.Drawing.Point(8, 106)
        Me.Radioスラブ断面5.Name = "Radioスラブ断面5"
        Me.Radioスラブ断面5.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面5.TabIndex = 466
        Me.Radioスラブ断面5.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面6
        '
        Me.Radioスラブ断面6.Location = New System.Drawing.Point(8, 128)
        Me.Radioスラブ断面6.Name = "Radioスラブ断面6"
        Me.Radioスラブ断面6.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面6.TabIndex = 467
        Me.Radioスラブ断面6.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面7
        '
        Me.Radioスラブ断面7.Location = New System.Drawing.Point(8, 150)
        Me.Radioスラブ断面7.Name = "Radioスラブ断面7"
        Me.Radioスラブ断面7.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面7.TabIndex = 468
        Me.Radioスラブ断面7.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面8
        '
        Me.Radioスラブ断面8.Location = New System.Drawing.Point(8, 172)
        Me.Radioスラブ断面8.Name = "Radioスラブ断面8"
        Me.Radioスラブ断面8.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面8.TabIndex = 469
        Me.Radioスラブ断面8.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面9
        '
        Me.Radioスラブ断面9.Location = New System.Drawing.Point(8, 194)
        Me.Radioスラブ断面9.Name = "Radioスラブ断面9"
        Me.Radioスラブ断面9.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面9.TabIndex = 470
        Me.Radioスラブ断面9.UseVisualStyleBackColor = True
        '
        'Radioスラブ断面10
        '
        Me.Radioスラブ断面10.Location = New System.Drawing.Point(8, 216)
        Me.Radioスラブ断面10.Name = "Radioスラブ断面10"
        Me.Radioスラブ断面10.Size = New System.Drawing.Size(140, 20)
        Me.Radioスラブ断面10.TabIndex = 471
        Me.Radioスラブ断面10.UseVisualStyleBackColor = True
        '
        'Label205
        '
        Me.Label205.Location = New System.Drawing.Point(280, 768)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(130, 20)
        Me.Label205.TabIndex = 472
        Me.Label205.Text = "Label205"
        '
        'Label204
        '
        Me.Label204.Location = New System.Drawing.Point(418, 768)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(130, 20)
        Me.Label204.TabIndex = 473
        Me.Label204.Text = "Label204"
        '
        'Textスラブ断面Wh
        '
        Me.Textスラブ断面Wh.Location = New System.Drawing.Point(556, 768)
        Me.Textスラブ断面Wh.Name = "Textスラブ断面Wh"
        Me.Textスラブ断面Wh.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面Wh.TabIndex = 474
        '
        'Textスラブ断面WL
        '
        Me.Textスラブ断面WL.Location = New System.Drawing.Point(664, 768)
        Me.Textスラブ断面WL.Name = "Textスラブ断面WL"
        Me.Textスラブ断面WL.Size = New System.Drawing.Size(100, 20)
        Me.Textスラブ断面WL.TabIndex = 475
        '
        'Label203
        '
        Me.Label203.Location = New System.Drawing.Point(4, 1018)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(130, 20)
        Me.Label203.TabIndex = 476
        Me.Label203.Text = "Label203"
        '
        'Label202
        '
        Me.Label202.Location = New System.Drawing.Point(142, 1018)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(130, 20)
        Me.Label202.TabIndex = 477
        Me.Label202.Text = "Label202"
        '
        'Label201
        '
        Me.Label201.Location = New System.Drawing.Point(280, 1018)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(130, 20)
        Me.Label201.TabIndex = 478
        Me.Label201.Text = "Label201"
        '
        'Label200
        '
        Me.Label200.Location = New System.Drawing.Point(418, 1018)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(130, 20)
        Me.Label200.TabIndex = 479
        Me.Label200.Text = "Label200"
        '
        'Checkスラブ断面短期計算
        '
        Me.Checkスラブ断面短期計算.Location = New System.Drawing.Point(556, 1018)
        Me.Checkスラブ断面短期計算.Name = "Checkスラブ断面短期計算"
        Me.Checkスラブ断面短期計算.Size = New System.Drawing.Size(150, 20)
        Me.Checkスラブ断面短期計算.TabIndex = 480
        Me.Checkスラブ断面短期計算.Text = "スラブ断面短期計算"
        Me.Checkスラブ断面短期計算.UseVisualStyleBackColor = True
        '
        'Labelスラブ断面j4
        '
        Me.Labelスラブ断面j4.Location = New System.Drawing.Point(4, 1044)
        Me.Labelスラブ断面j4.Name = "Labelスラブ断面j4"
        Me.Labelスラブ断面j4.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面j4.TabIndex = 481
        '
        'Labelスラブ断面j3
        '
        Me.Labelスラブ断面j3.Location = New System.Drawing.Point(142, 1044)
        Me.Labelスラブ断面j3.Name = "Labelスラブ断面j3"
        Me.Labelスラブ断面j3.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面j3.TabIndex = 482
        '
        'Labelスラブ断面j2
        '
        Me.Labelスラブ断面j2.Location = New System.Drawing.Point(280, 1044)
        Me.Labelスラブ断面j2.Name = "Labelスラブ断面j2"
        Me.Labelスラブ断面j2.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面j2.TabIndex = 483
        '
        'Labelスラブ断面j1
        '
        Me.Labelスラブ断面j1.Location = New System.Drawing.Point(418, 1044)
        Me.Labelスラブ断面j1.Name = "Labelスラブ断面j1"
        Me.Labelスラブ断面j1.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面j1.TabIndex = 484
        '
        'Label163
        '
        Me.Label163.Location = New System.Drawing.Point(556, 1044)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(130, 20)
        Me.Label163.TabIndex = 485
        Me.Label163.Text = "Label163"
        '
        'Label339
        '
        Me.Label339.Location = New System.Drawing.Point(4, 1070)
        Me.Label339.Name = "Label339"
        Me.Label339.Size = New System.Drawing.Size(130, 20)
        Me.Label339.TabIndex = 486
        Me.Label339.Text = "Label339"
        '
        'Buttonスラブ断面計算3
        '
        Me.Buttonスラブ断面計算3.Location = New System.Drawing.Point(142, 1070)
        Me.Buttonスラブ断面計算3.Name = "Buttonスラブ断面計算3"
        Me.Buttonスラブ断面計算3.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面計算3.TabIndex = 487
        Me.Buttonスラブ断面計算3.Text = "スラブ断面計算3"
        Me.Buttonスラブ断面計算3.UseVisualStyleBackColor = True
        '
        'Buttonスラブ断面計算2
        '
        Me.Buttonスラブ断面計算2.Location = New System.Drawing.Point(280, 1070)
        Me.Buttonスラブ断面計算2.Name = "Buttonスラブ断面計算2"
        Me.Buttonスラブ断面計算2.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面計算2.TabIndex = 488
        Me.Buttonスラブ断面計算2.Text = "スラブ断面計算2"
        Me.Buttonスラブ断面計算2.UseVisualStyleBackColor = True
        '
        'Buttonスラブ断面計算1
        '
        Me.Buttonスラブ断面計算1.Location = New System.Drawing.Point(418, 1070)
        Me.Buttonスラブ断面計算1.Name = "Buttonスラブ断面計算1"
        Me.Buttonスラブ断面計算1.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面計算1.TabIndex = 489
        Me.Buttonスラブ断面計算1.Text = "スラブ断面計算1"
        Me.Buttonスラブ断面計算1.UseVisualStyleBackColor = True
        '
        'Labelスラブ断面支持
        '
        Me.Labelスラブ断面支持.Location = New System.Drawing.Point(556, 1070)
        Me.Labelスラブ断面支持.Name = "Labelスラブ断面支持"
        Me.Labelスラブ断面支持.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面支持.TabIndex = 490
        '
        'Labelスラブ断面符号
        '
        Me.Labelスラブ断面符号.Location = New System.Drawing.Point(4, 1100)
        Me.Labelスラブ断面符号.Name = "Labelスラブ断面符号"
        Me.Labelスラブ断面符号.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面符号.TabIndex = 491
        '
        'Labelスラブ断面at4
        '
        Me.Labelスラブ断面at4.Location = New System.Drawing.Point(142, 1100)
        Me.Labelスラブ断面at4.Name = "Labelスラブ断面at4"
        Me.Labelスラブ断面at4.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面at4.TabIndex = 492
        '
        'Labelスラブ断面at3
        '
        Me.Labelスラブ断面at3.Location = New System.Drawing.Point(280, 1100)
        Me.Labelスラブ断面at3.Name = "Labelスラブ断面at3"
        Me.Labelスラブ断面at3.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面at3.TabIndex = 493
        '
        'Labelスラブ断面at2
        '
        Me.Labelスラブ断面at2.Location = New System.Drawing.Point(418, 1100)
        Me.Labelスラブ断面at2.Name = "Labelスラブ断面at2"
        Me.Labelスラブ断面at2.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面at2.TabIndex = 494
        '
        'Labelスラブ断面at1
        '
        Me.Labelスラブ断面at1.Location = New System.Drawing.Point(556, 1100)
        Me.Labelスラブ断面at1.Name = "Labelスラブ断面at1"
        Me.Labelスラブ断面at1.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面at1.TabIndex = 495
        '
        'Labelスラブ断面長M4
        '
        Me.Labelスラブ断面長M4.Location = New System.Drawing.Point(4, 1126)
        Me.Labelスラブ断面長M4.Name = "Labelスラブ断面長M4"
        Me.Labelスラブ断面長M4.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長M4.TabIndex = 496
        '
        'Labelスラブ断面長M3
        '
        Me.Labelスラブ断面長M3.Location = New System.Drawing.Point(142, 1126)
        Me.Labelスラブ断面長M3.Name = "Labelスラブ断面長M3"
        Me.Labelスラブ断面長M3.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長M3.TabIndex = 497
        '
        'Labelスラブ断面長M2
        '
        Me.Labelスラブ断面長M2.Location = New System.Drawing.Point(280, 1126)
        Me.Labelスラブ断面長M2.Name = "Labelスラブ断面長M2"
        Me.Labelスラブ断面長M2.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長M2.TabIndex = 498
        '
        'Labelスラブ断面長M1
        '
        Me.Labelスラブ断面長M1.Location = New System.Drawing.Point(418, 1126)
        Me.Labelスラブ断面長M1.Name = "Labelスラブ断面長M1"
        Me.Labelスラブ断面長M1.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長M1.TabIndex = 499
        '
        'Labelスラブ断面長Wx1
        '
        Me.Labelスラブ断面長Wx1.Location = New System.Drawing.Point(556, 1126)
        Me.Labelスラブ断面長Wx1.Name = "Labelスラブ断面長Wx1"
        Me.Labelスラブ断面長Wx1.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長Wx1.TabIndex = 500
        '
        'Label340
        '
        Me.Label340.Location = New System.Drawing.Point(4, 1152)
        Me.Label340.Name = "Label340"
        Me.Label340.Size = New System.Drawing.Size(130, 20)
        Me.Label340.TabIndex = 501
        Me.Label340.Text = "Label340"
        '
        'Label325
        '
        Me.Label325.Location = New System.Drawing.Point(142, 1152)
        Me.Label325.Name = "Label325"
        Me.Label325.Size = New System.Drawing.Size(130, 20)
        Me.Label325.TabIndex = 502
        Me.Label325.Text = "Label325"
        '
        'Label321
        '
        Me.Label321.Location = New System.Drawing.Point(280, 1152)
        Me.Label321.Name = "Label321"
        Me.Label321.Size = New System.Drawing.Size(130, 20)
        Me.Label321.TabIndex = 503
        Me.Label321.Text = "Label321"
        '
        'Labelスラブ断面WS
        '
        Me.Labelスラブ断面WS.Location = New System.Drawing.Point(418, 1152)
        Me.Labelスラブ断面WS.Name = "Labelスラブ断面WS"
        Me.Labelスラブ断面WS.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面WS.TabIndex = 504
        '
        'Labelスラブ断面Wh
        '
        Me.Labelスラブ断面Wh.Location = New System.Drawing.Point(556, 1152)
        Me.Labelスラブ断面Wh.Name = "Labelスラブ断面Wh"
        Me.Labelスラブ断面Wh.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面Wh.TabIndex = 505
        '
        'Labelスラブ断面WL
        '
        Me.Labelスラブ断面WL.Location = New System.Drawing.Point(4, 1178)
        Me.Labelスラブ断面WL.Name = "Labelスラブ断面WL"
        Me.Labelスラブ断面WL.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面WL.TabIndex = 506
        '
        'Label233
        '
        Me.Label233.Location = New System.Drawing.Point(142, 1178)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(130, 20)
        Me.Label233.TabIndex = 507
        Me.Label233.Text = "Label233"
        '
        'Label231
        '
        Me.Label231.Location = New System.Drawing.Point(280, 1178)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(130, 20)
        Me.Label231.TabIndex = 508
        Me.Label231.Text = "Label231"
        '
        'Label168
        '
        Me.Label168.Location = New System.Drawing.Point(418, 1178)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(130, 20)
        Me.Label168.TabIndex = 509
        '
        'Buttonスラブ断面複写
        '
        Me.Buttonスラブ断面複写.Location = New System.Drawing.Point(556, 1178)
        Me.Buttonスラブ断面複写.Name = "Buttonスラブ断面複写"
        Me.Buttonスラブ断面複写.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面複写.TabIndex = 510
        Me.Buttonスラブ断面複写.Text = "スラブ断面複写"
        Me.Buttonスラブ断面複写.UseVisualStyleBackColor = True
        '
        'GroupBox32
        '
        Me.GroupBox32.Location = New System.Drawing.Point(4, 1208)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox32.TabIndex = 511
        Me.GroupBox32.Text = "GroupBox32"
        '
        'Buttonスラブ断面削除
        '
        Me.Buttonスラブ断面削除.Location = New System.Drawing.Point(152, 1208)
        Me.Buttonスラブ断面削除.Name = "Buttonスラブ断面削除"
        Me.Buttonスラブ断面削除.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面削除.TabIndex = 512
        Me.Buttonスラブ断面削除.Text = "スラブ断面削除"
        Me.Buttonスラブ断面削除.UseVisualStyleBackColor = True
        '
        'Buttonスラブ断面保存
        '
        Me.Buttonスラブ断面保存.Location = New System.Drawing.Point(290, 1208)
        Me.Buttonスラブ断面保存.Name = "Buttonスラブ断面保存"
        Me.Buttonスラブ断面保存.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面保存.TabIndex = 513
        Me.Buttonスラブ断面保存.Text = "スラブ断面保存"
        Me.Buttonスラブ断面保存.UseVisualStyleBackColor = True
        '
        'GroupBox26
        '
        Me.GroupBox26.Location = New System.Drawing.Point(428, 1208)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox26.TabIndex = 514
        Me.GroupBox26.Text = "GroupBox26"
        '
        'Label係数My2
        '
        Me.Label係数My2.Location = New System.Drawing.Point(576, 1208)
        Me.Label係数My2.Name = "Label係数My2"
        Me.Label係数My2.Size = New System.Drawing.Size(130, 20)
        Me.Label係数My2.TabIndex = 515
        '
        'Label係数My1
        '
        Me.Label係数My1.Location = New System.Drawing.Point(4, 1254)
        Me.Label係数My1.Name = "Label係数My1"
        Me.Label係数My1.Size = New System.Drawing.Size(130, 20)
        Me.Label係数My1.TabIndex = 516
        '
        'Label係数Mx2
        '
        Me.Label係数Mx2.Location = New System.Drawing.Point(142, 1254)
        Me.Label係数Mx2.Name = "Label係数Mx2"
        Me.Label係数Mx2.Size = New System.Drawing.Size(130, 20)
        Me.Label係数Mx2.TabIndex = 517
        '
        'Label係数Mx1
        '
        Me.Label係数Mx1.Location = New System.Drawing.Point(280, 1254)
        Me.Label係数Mx1.Name = "Label係数Mx1"
        Me.Label係数Mx1.Size = New System.Drawing.Size(130, 20)
        Me.Label係数Mx1.TabIndex = 518
        '
        'Text係数My2
        '
        Me.Text係数My2.Location = New System.Drawing.Point(418, 1254)
        Me.Text係数My2.Name = "Text係数My2"
        Me.Text係数My2.Size = New System.Drawing.Size(100, 20)
        Me.Text係数My2.TabIndex = 519
        '
        'Text係数My1
        '
        Me.Text係数My1.Location = New System.Drawing.Point(526, 1254)
        Me.Text係数My1.Name = "Text係数My1"
        Me.Text係数My1.Size = New System.Drawing.Size(100, 20)
        Me.Text係数My1.TabIndex = 520
        '
        'Text係数Mx2
        '
        Me.Text係数Mx2.Location = New System.Drawing.Point(634, 1254)
        Me.Text係数Mx2.Name = "Text係数Mx2"
        Me.Text係数Mx2.Size = New System.Drawing.Size(100, 20)
        Me.Text係数Mx2.TabIndex = 521
        '
        'Text係数Mx1
        '
        Me.Text係数Mx1.Location = New System.Drawing.Point(4, 1280)
        Me.Text係数Mx1.Name = "Text係数Mx1"
        Me.Text係数Mx1.Size = New System.Drawing.Size(100, 20)
        Me.Text係数Mx1.TabIndex = 522
        '
        'Comboスラブ断面Fc
        '
        Me.Comboスラブ断面Fc.Location = New System.Drawing.Point(112, 1280)
        Me.Comboスラブ断面Fc.Name = "Comboスラブ断面Fc"
        Me.Comboスラブ断面Fc.Size = New System.Drawing.Size(120, 20)
        Me.Comboスラブ断面Fc.TabIndex = 523
        '
        'Labelスラブ断面WWS
        '
        Me.Labelスラブ断面WWS.Location = New System.Drawing.Point(240, 1280)
        Me.Labelスラブ断面WWS.Name = "Labelスラブ断面WWS"
        Me.Labelスラブ断面WWS.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面WWS.TabIndex = 524
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(378, 1280)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(130, 20)
        Me.Label58.TabIndex = 525
        Me.Label58.Text = "Label58"
        '
        'Label長期短期
        '
        Me.Label長期短期.Location = New System.Drawing.Point(516, 1280)
        Me.Label長期短期.Name = "Label長期短期"
        Me.Label長期短期.Size = New System.Drawing.Size(130, 20)
        Me.Label長期短期.TabIndex = 526
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(654, 1280)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(130, 20)
        Me.Label61.TabIndex = 527
        Me.Label61.Text = "Label61"
        '
        'Labelスラブ断面短M4
        '
        Me.Labelスラブ断面短M4.Location = New System.Drawing.Point(4, 1306)
        Me.Labelスラブ断面短M4.Name = "Labelスラブ断面短M4"
        Me.Labelスラブ断面短M4.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面短M4.TabIndex = 528
        '
        'Labelスラブ断面短M3
        '
        Me.Labelスラブ断面短M3.Location = New System.Drawing.Point(142, 1306)
        Me.Labelスラブ断面短M3.Name = "Labelスラブ断面短M3"
        Me.Labelスラブ断面短M3.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面短M3.TabIndex = 529
        '
        'Labelスラブ断面短M2
        '
        Me.Labelスラブ断面短M2.Location = New System.Drawing.Point(280, 1306)
        Me.Labelスラブ断面短M2.Name = "Labelスラブ断面短M2"
        Me.Labelスラブ断面短M2.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面短M2.TabIndex = 530
        '
        'Labelスラブ断面短M1
        '
        Me.Labelスラブ断面短M1.Location = New System.Drawing.Point(418, 1306)
        Me.Labelスラブ断面短M1.Name = "Labelスラブ断面短M1"
        Me.Labelスラブ断面短M1.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面短M1.TabIndex = 531
        '
        'Labelスラブ断面短Wx
        '
        Me.Labelスラブ断面短Wx.Location = New System.Drawing.Point(556, 1306)
        Me.Labelスラブ断面短Wx.Name = "Labelスラブ断面短Wx"
        Me.Labelスラブ断面短Wx.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面短Wx.TabIndex = 532
        '
        'Label342
        '
        Me.Label342.Location = New System.Drawing.Point(4, 1332)
        Me.Label342.Name = "Label342"
        Me.Label342.Size = New System.Drawing.Size(130, 20)
        Me.Label342.TabIndex = 533
        Me.Label342.Text = "Label342"
        '
        'Label341
        '
        Me.Label341.Location = New System.Drawing.Point(142, 1332)
        Me.Label341.Name = "Label341"
        Me.Label341.Size = New System.Drawing.Size(130, 20)
        Me.Label341.TabIndex = 534
        Me.Label341.Text = "Label341"
        '
        'Label338
        '
        Me.Label338.Location = New System.Drawing.Point(280, 1332)
        Me.Label338.Name = "Label338"
        Me.Label338.Size = New System.Drawing.Size(130, 20)
        Me.Label338.TabIndex = 535
        Me.Label338.Text = "Label338"
        '
        'Labelスラブ断面長Wx4
        '
        Me.Labelスラブ断面長Wx4.Location = New System.Drawing.Point(418, 1332)
        Me.Labelスラブ断面長Wx4.Name = "Labelスラブ断面長Wx4"
        Me.Labelスラブ断面長Wx4.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長Wx4.TabIndex = 536
        '
        'Labelスラブ断面長Wx3
        '
        Me.Labelスラブ断面長Wx3.Location = New System.Drawing.Point(556, 1332)
        Me.Labelスラブ断面長Wx3.Name = "Labelスラブ断面長Wx3"
        Me.Labelスラブ断面長Wx3.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長Wx3.TabIndex = 537
        '
        'Labelスラブ断面長Wx2
        '
        Me.Labelスラブ断面長Wx2.Location = New System.Drawing.Point(4, 1358)
        Me.Labelスラブ断面長Wx2.Name = "Labelスラブ断面長Wx2"
        Me.Labelスラブ断面長Wx2.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ断面長Wx2.TabIndex = 538
        '
        'Label計算判定2
        '
        Me.Label計算判定2.Location = New System.Drawing.Point(142, 1358)
        Me.Label計算判定2.Name = "Label計算判定2"
        Me.Label計算判定2.Size = New System.Drawing.Size(130, 20)
        Me.Label計算判定2.TabIndex = 539
        Me.Label計算判定2.Text = "計算判定2"
        '
        'Label計算判定1
        '
        Me.Label計算判定1.Location = New System.Drawing.Point(280, 1358)
        Me.Label計算判定1.Name = "Label計算判定1"
        Me.Label計算判定1.Size = New System.Drawing.Size(130, 20)
        Me.Label計算判定1.TabIndex = 540
        Me.Label計算判定1.Text = "計算判定1"
        '
        'Labelスラブ厚判定2
        '
        Me.Labelスラブ厚判定2.Location = New System.Drawing.Point(418, 1358)
        Me.Labelスラブ厚判定2.Name = "Labelスラブ厚判定2"
        Me.Labelスラブ厚判定2.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ厚判定2.TabIndex = 541
        '
        'Label400
        '
        Me.Label400.Location = New System.Drawing.Point(556, 1358)
        Me.Label400.Name = "Label400"
        Me.Label400.Size = New System.Drawing.Size(130, 20)
        Me.Label400.TabIndex = 542
        Me.Label400.Text = "Label400"
        '
        'Labelスラブ厚判定1
        '
        Me.Labelスラブ厚判定1.Location = New System.Drawing.Point(4, 1384)
        Me.Labelスラブ厚判定1.Name = "Labelスラブ厚判定1"
        Me.Labelスラブ厚判定1.Size = New System.Drawing.Size(130, 20)
        Me.Labelスラブ厚判定1.TabIndex = 543
        '
        'Label403
        '
        Me.Label403.Location = New System.Drawing.Point(142, 1384)
        Me.Label403.Name = "Label403"
        Me.Label403.Size = New System.Drawing.Size(130, 20)
        Me.Label403.TabIndex = 544
        Me.Label403.Text = "Label403"
        '
        'Label402
        '
        Me.Label402.Location = New System.Drawing.Point(280, 1384)
        Me.Label402.Name = "Label402"
        Me.Label402.Size = New System.Drawing.Size(130, 20)
        Me.Label402.TabIndex = 545
        Me.Label402.Text = "Label402"
        '
        'Label401
        '
        Me.Label401.Location = New System.Drawing.Point(418, 1384)
        Me.Label401.Name = "Label401"
        Me.Label401.Size = New System.Drawing.Size(130, 20)
        Me.Label401.TabIndex = 546
        Me.Label401.Text = "Label401"
        '
        'Label399
        '
        Me.Label399.Location = New System.Drawing.Point(556, 1384)
        Me.Label399.Name = "Label399"
        Me.Label399.Size = New System.Drawing.Size(130, 20)
        Me.Label399.TabIndex = 547
        Me.Label399.Text = "Label399"
        '
        'Buttonスラブ長辺P4
        '
        Me.Buttonスラブ長辺P4.Location = New System.Drawing.Point(4, 1410)
        Me.Buttonスラブ長辺P4.Name = "Buttonスラブ長辺P4"
        Me.Buttonスラブ長辺P4.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ長辺P4.TabIndex = 548
        Me.Buttonスラブ長辺P4.Text = "スラブ長辺P4"
        Me.Buttonスラブ長辺P4.Tag = "13"
        Me.Buttonスラブ長辺P4.UseVisualStyleBackColor = True
        '
        'Buttonスラブ長辺P3
        '
        Me.Buttonスラブ長辺P3.Location = New System.Drawing.Point(142, 1410)
        Me.Buttonスラブ長辺P3.Name = "Buttonスラブ長辺P3"
        Me.Buttonスラブ長辺P3.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ長辺P3.TabIndex = 549
        Me.Buttonスラブ長辺P3.Text = "スラブ長辺P3"
        Me.Buttonスラブ長辺P3.Tag = "12"
        Me.Buttonスラブ長辺P3.UseVisualStyleBackColor = True
        '
        'Buttonスラブ長辺P2
        '
        Me.Buttonスラブ長辺P2.Location = New System.Drawing.Point(280, 1410)
        Me.Buttonスラブ長辺P2.Name = "Buttonスラブ長辺P2"
        Me.Buttonスラブ長辺P2.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ長辺P2.TabIndex = 550
        Me.Buttonスラブ長辺P2.Text = "スラブ長辺P2"
        Me.Buttonスラブ長辺P2.Tag = "11"
        Me.Buttonスラブ長辺P2.UseVisualStyleBackColor = True
        '
        'Buttonスラブ長辺P1
        '
        Me.Buttonスラブ長辺P1.Location = New System.Drawing.Point(418, 1410)
        Me.Buttonスラブ長辺P1.Name = "Buttonスラブ長辺P1"
        Me.Buttonスラブ長辺P1.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ長辺P1.TabIndex = 551
        Me.Buttonスラブ長辺P1.Text = "スラブ長辺P1"
        Me.Buttonスラブ長辺P1.Tag = "10"
        Me.Buttonスラブ長辺P1.UseVisualStyleBackColor = True
        '
        'Buttonスラブ短辺P4
        '
        Me.Buttonスラブ短辺P4.Location = New System.Drawing.Point(556, 1410)
        Me.Buttonスラブ短辺P4.Name = "Buttonスラブ短辺P4"
        Me.Buttonスラブ短辺P4.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ短辺P4.TabIndex = 552
        Me.Buttonスラブ短辺P4.Text = "スラブ短辺P4"
        Me.Buttonスラブ短辺P4.Tag = "13"
        Me.Buttonスラブ短辺P4.UseVisualStyleBackColor = True
        '
        'Buttonスラブ短辺P3
        '
        Me.Buttonスラブ短辺P3.Location = New System.Drawing.Point(4, 1440)
        Me.Buttonスラブ短辺P3.Name = "Buttonスラブ短辺P3"
        Me.Buttonスラブ短辺P3.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ短辺P3.TabIndex = 553
        Me.Buttonスラブ短辺P3.Text = "スラブ短辺P3"
        Me.Buttonスラブ短辺P3.Tag = "12"
        Me.Buttonスラブ短辺P3.UseVisualStyleBackColor = True
        '
        'Buttonスラブ短辺P2
        '
        Me.Buttonスラブ短辺P2.Location = New System.Drawing.Point(142, 1440)
        Me.Buttonスラブ短辺P2.Name = "Buttonスラブ短辺P2"
        Me.Buttonスラブ短辺P2.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ短辺P2.TabIndex = 554
        Me.Buttonスラブ短辺P2.Text = "スラブ短辺P2"
        Me.Buttonスラブ短辺P2.Tag = "11"
        Me.Buttonスラブ短辺P2.UseVisualStyleBackColor = True
        '
        'Buttonスラブ短辺P1
        '
        Me.Buttonスラブ短辺P1.Location = New System.Drawing.Point(280, 1440)
        Me.Buttonスラブ短辺P1.Name = "Buttonスラブ短辺P1"
        Me.Buttonスラブ短辺P1.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ短辺P1.TabIndex = 555
        Me.Buttonスラブ短辺P1.Text = "スラブ短辺P1"
        Me.Buttonスラブ短辺P1.Tag = "10"
        Me.Buttonスラブ短辺P1.UseVisualStyleBackColor = True
        '
        'Buttonスラブ公式図表切替
        '
        Me.Buttonスラブ公式図表切替.Location = New System.Drawing.Point(418, 1440)
        Me.Buttonスラブ公式図表切替.Name = "Buttonスラブ公式図表切替"
        Me.Buttonスラブ公式図表切替.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ公式図表切替.TabIndex = 556
        Me.Buttonスラブ公式図表切替.Text = "スラブ公式図表切替"
        Me.Buttonスラブ公式図表切替.UseVisualStyleBackColor = True
        '
        'Buttonスラブ断面削除2
        '
        Me.Buttonスラブ断面削除2.Location = New System.Drawing.Point(556, 1440)
        Me.Buttonスラブ断面削除2.Name = "Buttonスラブ断面削除2"
        Me.Buttonスラブ断面削除2.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面削除2.TabIndex = 557
        Me.Buttonスラブ断面削除2.Text = "スラブ断面削除2"
        Me.Buttonスラブ断面削除2.UseVisualStyleBackColor = True
        '
        'Buttonスラブ断面保存2
        '
        Me.Buttonスラブ断面保存2.Location = New System.Drawing.Point(4, 1470)
        Me.Buttonスラブ断面保存2.Name = "Buttonスラブ断面保存2"
        Me.Buttonスラブ断面保存2.Size = New System.Drawing.Size(130, 24)
        Me.Buttonスラブ断面保存2.TabIndex = 558
        Me.Buttonスラブ断面保存2.Text = "スラブ断面保存2"
        Me.Buttonスラブ断面保存2.UseVisualStyleBackColor = True
        '
        'Panel基礎梁
        '
        Me.Panel基礎梁.AutoScroll = True
        Me.Panel基礎梁.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox11, Me.GroupBox13, Me.GroupBox12, Me.GroupBox14, Me.Label51, Me.Label52, Me.Label53, Me.Label54, Me.Label55, Me.Label56, Me.Label85, Me.Label84, Me.Label83, Me.Label82, Me.Label81, Me.Label80, Me.Label79, Me.Label78, Me.Label77, Me.Label76, Me.Label75, Me.Label74, Me.Label73, Me.Label72, Me.Label71, Me.Label70, Me.Label69, Me.Label68, Me.Label67, Me.PictureBox5, Me.PictureBox4, Me.PictureBox3, Me.PictureBox2, Me.PictureBox1, Me.Text基礎梁高, Me.Label92, Me.Label93, Me.Text基礎梁巾, Me.Label97, Me.Label90, Me.Label91, Me.PictureBox11, Me.Label96, Me.PictureBox10, Me.GroupBox16, Me.Text基礎梁寸法, Me.Label94, Me.Label89, Me.Label88, Me.Label87, Me.Label86, Me.PictureBox9, Me.PictureBox8, Me.PictureBox7, Me.PictureBox6, Me.Label135, Me.Label134, Me.Text基礎梁寸法a1, Me.Text基礎梁寸法a2, Me.Label39, Me.Label38, Me.GroupBox23, Me.GroupBox25, Me.Check基礎梁短期計算, Me.Label242, Me.Text基礎梁短期計算Wh, Me.GroupBox24, Me.Label241, Me.Label240, Me.Text基礎梁寸法L3, Me.Label238, Me.Text基礎梁寸法a3, Me.Label232, Me.Text基礎梁荷重w2, Me.Text基礎梁荷重w1, Me.Label247, Me.Label246, Me.Label基礎梁MLa, Me.Button基礎梁応力計算, Me.Button基礎梁短期合計, Me.Text基礎梁Qhb, Me.Text基礎梁Qha, Me.Text基礎梁Mhb, Me.Text基礎梁Mhc, Me.Text基礎梁Mha, Me.Label基礎梁QSb, Me.Label基礎梁QSa, Me.Label基礎梁MSb, Me.Label基礎梁MSc, Me.Label基礎梁MSa, Me.Label基礎梁QLb, Me.Label基礎梁QLa, Me.Label基礎梁MLb, Me.Label基礎梁MLc, Me.Label260, Me.Label259, Me.Label258, Me.Label257, Me.Label256, Me.Text基礎梁B端, Me.Text基礎梁A端, Me.Label基礎梁周長b, Me.Label301, Me.Label300, Me.Label299, Me.Combo基礎梁STP, Me.Combo基礎梁主筋, Me.Button基礎梁主筋計算, Me.Button基礎梁STP計算, Me.Text基礎梁主筋設計b, Me.Text基礎梁主筋設計c, Me.Text基礎梁主筋設計a, Me.Label基礎梁周長設計b, Me.Label基礎梁周長設計a, Me.Label基礎梁周長a, Me.Label基礎梁主筋atb, Me.Label基礎梁主筋atc, Me.Label基礎梁主筋ata, Me.Label基礎梁主筋計算b, Me.Label基礎梁主筋計算a, Me.Label基礎梁主筋計算c, Me.Label基礎梁j, Me.Label283, Me.Label284, Me.Label285, Me.Label286, Me.Label287, Me.Label288, Me.Text基礎梁あばら筋設計, Me.Label289, Me.Label290, Me.Label291, Me.Label292, Me.Label基礎梁D, Me.Label基礎梁状態, Me.Label295, Me.Label296, Me.Picture基礎梁支持10, Me.ShapeContainer5, Me.Label307, Me.Label基礎梁あばら筋計算, Me.Label303, Me.Text基礎梁符号, Me.Label309, Me.Combo基礎梁主筋強度, Me.Label306, Me.Label305, Me.Label308, Me.Label209, Me.Button基礎梁削除, Me.Button基礎梁保存, Me.Button基礎梁主筋付着計算, Me.Label基礎梁せん断Pw, Me.Label基礎梁せん断判b, Me.Label基礎梁せん断判a, Me.Label基礎梁せん断b, Me.Label基礎梁せん断a, Me.Label基礎梁周長判定b, Me.Label基礎梁周長判定a, Me.Label133, Me.Label121, Me.Label120, Me.Picture基礎梁支持40, Me.Picture基礎梁支持30, Me.Picture基礎梁支持20, Me.Combo基礎梁STP筋強度, Me.Label137, Me.Combo基礎梁Fc, Me.Label基礎梁b, Me.Check基礎梁同荷重, Me.Label330, Me.Text基礎梁荷重w3, Me.Label95, Me.Button基礎梁W1複写, Me.Label基礎梁短せん断b, Me.Label基礎梁短せん断a, Me.Label基礎梁長せん断b, Me.Label基礎梁長せん断a, Me.Label354, Me.Label352, Me.Label351, Me.Label349, Me.Label348, Me.Label347, Me.Label344, Me.Label343, Me.PictureBox39, Me.Label239, Me.Label371, Me.Label370, Me.Label369, Me.Label368, Me.Label367, Me.Text基礎梁床負担巾2, Me.Text基礎梁壁高2, Me.Text基礎梁床負担巾1, Me.Text基礎梁壁高1, Me.Text基礎梁屋根負担巾, Me.Label366, Me.Label365, Me.Label364, Me.Label363, Me.Label362, Me.Label361, Me.Label356, Me.Label基礎梁検討荷重2, Me.Text基礎梁床荷重2, Me.Text基礎梁壁荷重2, Me.Label基礎梁検討荷重1, Me.Text基礎梁床荷重1, Me.Text基礎梁壁荷重1, Me.Text基礎梁屋根荷重, Me.Label375, Me.Button基礎梁荷重計算, Me.Label374, Me.Label373, Me.Label372, Me.Label377, Me.Label376, Me.Label355, Me.Label248, Me.Label380, Me.Label379, Me.Label378, Me.Picture基礎梁支持50, Me.GroupBox55, Me.Button基礎梁STP3, Me.Button基礎梁STP2, Me.Button基礎梁STP1, Me.GroupBox57, Me.GroupBox56, Me.GroupBox59, Me.Button基礎梁主筋4, Me.Button基礎梁主筋1, Me.Button基礎梁主筋3, Me.Button基礎梁主筋2, Me.GroupBox58, Me.Button基礎梁階高複写, Me.Label405, Me.Label431, Me.Label430, Me.PictureBox40, Me.Button基礎梁削除2, Me.Button基礎梁保存2, Me.Label456, Me.Text基礎梁dd, Me.Button基礎梁ｊ再計算, Me.Button基礎梁２段計算, Me.Button基礎梁１段計算, Me.Button荷重再入力})
        Me.Panel基礎梁.Location = New System.Drawing.Point(0, 0)
        Me.Panel基礎梁.Size = New System.Drawing.Size(842, 574)
        Me.Panel基礎梁.Name = "Panel基礎梁"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio基礎梁配置位置1, Me.Radio基礎梁配置位置2})
        Me.GroupBox11.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(160, 68)
        Me.GroupBox11.TabIndex = 559
        Me.GroupBox11.Text = "GroupBox11"
        '
        'Radio基礎梁配置位置1
        '
        Me.Radio基礎梁配置位置1.Location = New System.Drawing.Point(8, 18)
        Me.Radio基礎梁配置位置1.Name = "Radio基礎梁配置位置1"
        Me.Radio基礎梁配置位置1.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁配置位置1.TabIndex = 560
        Me.Radio基礎梁配置位置1.Text = "基礎梁配置位置1"
        Me.Radio基礎梁配置位置1.UseVisualStyleBackColor = True
        '
        'Radio基礎梁配置位置2
        '
        Me.Radio基礎梁配置位置2.Location = New System.Drawing.Point(8, 40)
        Me.Radio基礎梁配置位置2.Name = "Radio基礎梁配置位置2"
        Me.Radio基礎梁配置位置2.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁配置位置2.TabIndex = 561
        Me.Radio基礎梁配置位置2.Text = "基礎梁配置位置2"
        Me.Radio基礎梁配置位置2.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio基礎梁符号1, Me.Radio基礎梁符号2, Me.Radio基礎梁符号3, Me.Radio基礎梁符号4, Me.Radio基礎梁符号5, Me.Radio基礎梁符号6, Me.Radio基礎梁符号7, Me.Radio基礎梁符号8, Me.Radio基礎梁符号9, Me.Radio基礎梁符号10})
        Me.GroupBox13.Location = New System.Drawing.Point(172, 4)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(160, 244)
        Me.GroupBox13.TabIndex = 562
        Me.GroupBox13.Text = "GroupBox13"
        '
        'Radio基礎梁符号1
        '
        Me.Radio基礎梁符号1.Location = New System.Drawing.Point(8, 18)
        Me.Radio基礎梁符号1.Name = "Radio基礎梁符号1"
        Me.Radio基礎梁符号1.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号1.TabIndex = 563
        Me.Radio基礎梁符号1.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号2
        '
        Me.Radio基礎梁符号2.Location = New System.Drawing.Point(8, 40)
        Me.Radio基礎梁符号2.Name = "Radio基礎梁符号2"
        Me.Radio基礎梁符号2.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号2.TabIndex = 564
        Me.Radio基礎梁符号2.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号3
        '
        Me.Radio基礎梁符号3.Location = New System.Drawing.Point(8, 62)
        Me.Radio基礎梁符号3.Name = "Radio基礎梁符号3"
        Me.Radio基礎梁符号3.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号3.TabIndex = 565
        Me.Radio基礎梁符号3.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号4
        '
        Me.Radio基礎梁符号4.Location = New System.Drawing.Point(8, 84)
        Me.Radio基礎梁符号4.Name = "Radio基礎梁符号4"
        Me.Radio基礎梁符号4.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号4.TabIndex = 566
        Me.Radio基礎梁符号4.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号5
        '
        Me.Radio基礎梁符号5.Location = New System.Drawing.Point(8, 106)
        Me.Radio基礎梁符号5.Name = "Radio基礎梁符号5"
        Me.Radio基礎梁符号5.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号5.TabIndex = 567
        Me.Radio基礎梁符号5.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号6
        '
        Me.Radio基礎梁符号6.Location = New System.Drawing.Point(8, 128)
        Me.Radio基礎梁符号6.Name = "Radio基礎梁符号6"
        Me.Radio基礎梁符号6.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号6.TabIndex = 568
        Me.Radio基礎梁符号6.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号7
        '
        Me.Radio基礎梁符号7.Location = New System.Drawing.Point(8, 150)
        Me.Radio基礎梁符号7.Name = "Radio基礎梁符号7"
        Me.Radio基礎梁符号7.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号7.TabIndex = 569
        Me.Radio基礎梁符号7.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号8
        '
        Me.Radio基礎梁符号8.Location = New System.Drawing.Point(8, 172)
        Me.Radio基礎梁符号8.Name = "Radio基礎梁符号8"
        Me.Radio基礎梁符号8.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号8.TabIndex = 570
        Me.Radio基礎梁符号8.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号9
        '
        Me.Radio基礎梁符号9.Location = New System.Drawing.Point(8, 194)
        Me.Radio基礎梁符号9.Name = "Radio基礎梁符号9"
        Me.Radio基礎梁符号9.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号9.TabIndex = 571
        Me.Radio基礎梁符号9.UseVisualStyleBackColor = True
        '
        'Radio基礎梁符号10
        '
        Me.Radio基礎梁符号10.Location = New System.Drawing.Point(8, 216)
        Me.Radio基礎梁符号10.Name = "Radio基礎梁符号10"
        Me.Radio基礎梁符号10.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁符号10.TabIndex = 572
        Me.Radio基礎梁符号10.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio基礎梁短期計算1, Me.Radio基礎梁短期計算2})
        Me.GroupBox12.Location = New System.Drawing.Point(340, 4)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(160, 68)
        Me.GroupBox12.TabIndex = 573
        Me.GroupBox12.Text = "GroupBox12"
        '
        'Radio基礎梁短期計算1
        '
        Me.Radio基礎梁短期計算1.Location = New System.Drawing.Point(8, 18)
        Me.Radio基礎梁短期計算1.Name = "Radio基礎梁短期計算1"
        Me.Radio基礎梁短期計算1.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁短期計算1.TabIndex = 574
        Me.Radio基礎梁短期計算1.Text = "基礎梁短期計算1"
        Me.Radio基礎梁短期計算1.UseVisualStyleBackColor = True
        '
        'Radio基礎梁短期計算2
        '
        Me.Radio基礎梁短期計算2.Location = New System.Drawing.Point(8, 40)
        Me.Radio基礎梁短期計算2.Name = "Radio基礎梁短期計算2"
        Me.Radio基礎梁短期計算2.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁短期計算2.TabIndex = 575
        Me.Radio基礎梁短期計算2.Text = "基礎梁短期計算2"
        Me.Radio基礎梁短期計算2.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio基礎梁状態A, Me.Radio基礎梁状態B, Me.Radio基礎梁状態C, Me.Radio基礎梁状態D, Me.Radio基礎梁状態E, Me.Radio基礎梁状態F})
        Me.GroupBox14.Location = New System.Drawing.Point(508, 4)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(160, 156)
        Me.GroupBox14.TabIndex = 576
        Me.GroupBox14.Text = "GroupBox14"
        '
        'Radio基礎梁状態A
        '
        Me.Radio基礎梁状態A.Location = New System.Drawing.Point(8, 18)
        Me.Radio基礎梁状態A.Name = "Radio基礎梁状態A"
        Me.Radio基礎梁状態A.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁状態A.TabIndex = 577
        Me.Radio基礎梁状態A.Text = "基礎梁状態A"
        Me.Radio基礎梁状態A.UseVisualStyleBackColor = True
        '
        'Radio基礎梁状態B
        '
        Me.Radio基礎梁状態B.Location = New System.Drawing.Point(8, 40)
        Me.Radio基礎梁状態B.Name = "Radio基礎梁状態B"
        Me.Radio基礎梁状態B.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁状態B.TabIndex = 578
        Me.Radio基礎梁状態B.Text = "基礎梁状態B"
        Me.Radio基礎梁状態B.UseVisualStyleBackColor = True
        '
        'Radio基礎梁状態C
        '
        Me.Radio基礎梁状態C.Location = New System.Drawing.Point(8, 62)
        Me.Radio基礎梁状態C.Name = "Radio基礎梁状態C"
        Me.Radio基礎梁状態C.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁状態C.TabIndex = 579
        Me.Radio基礎梁状態C.Text = "基礎梁状態C"
        Me.Radio基礎梁状態C.UseVisualStyleBackColor = True
        '
        'Radio基礎梁状態D
        '
        Me.Radio基礎梁状態D.Location = New System.Drawing.Point(8, 84)
        Me.Radio基礎梁状態D.Name = "Radio基礎梁状態D"
        Me.Radio基礎梁状態D.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁状態D.TabIndex = 580
        Me.Radio基礎梁状態D.Text = "基礎梁状態D"
        Me.Radio基礎梁状態D.UseVisualStyleBackColor = True
        '
        'Radio基礎梁状態E
        '
        Me.Radio基礎梁状態E.Location = New System.Drawing.Point(8, 106)
        Me.Radio基礎梁状態E.Name = "Radio基礎梁状態E"
        Me.Radio基礎梁状態E.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁状態E.TabIndex = 581
        Me.Radio基礎梁状態E.Text = "基礎梁状態E"
        Me.Radio基礎梁状態E.UseVisualStyleBackColor = True
        '
        'Radio基礎梁状態F
        '
        Me.Radio基礎梁状態F.Location = New System.Drawing.Point(8, 128)
        Me.Radio基礎梁状態F.Name = "Radio基礎梁状態F"
        Me.Radio基礎梁状態F.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁状態F.TabIndex = 582
        Me.Radio基礎梁状態F.Text = "基礎梁状態F"
        Me.Radio基礎梁状態F.UseVisualStyleBackColor = True
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(676, 4)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(130, 20)
        Me.Label51.TabIndex = 583
        Me.Label51.Text = "Label51"
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(4, 254)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(130, 20)
        Me.Label52.TabIndex = 584
        Me.Label52.Text = "Label52"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(142, 254)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(130, 20)
        Me.Label53.TabIndex = 585
        Me.Label53.Text = "Label53"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(280, 254)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(130, 20)
        Me.Label54.TabIndex = 586
        Me.Label54.Text = "Label54"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(418, 254)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(130, 20)
        Me.Label55.TabIndex = 587
        Me.Label55.Text = "Label55"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(556, 254)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(130, 20)
        Me.Label56.TabIndex = 588
        Me.Label56.Text = "Label56"
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(4, 280)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(130, 20)
        Me.Label85.TabIndex = 589
        Me.Label85.Text = "Label85"
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(142, 280)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(130, 20)
        Me.Label84.TabIndex = 590
        Me.Label84.Text = "Label84"
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(280, 280)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(130, 20)
        Me.Label83.TabIndex = 591
        Me.Label83.Text = "Label83"
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(418, 280)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(130, 20)
        Me.Label82.TabIndex = 592
        Me.Label82.Text = "Label82"
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(556, 280)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(130, 20)
        Me.Label81.TabIndex = 593
        Me.Label81.Text = "Label81"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(4, 306)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(130, 20)
        Me.Label80.TabIndex = 594
        Me.Label80.Text = "Label80"
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(142, 306)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(130, 20)
        Me.Label79.TabIndex = 595
        Me.Label79.Text = "Label79"
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(280, 306)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(130, 20)
        Me.Label78.TabIndex = 596
        Me.Label78.Text = "Label78"
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(418, 306)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(130, 20)
        Me.Label77.TabIndex = 597
        Me.Label77.Text = "Label77"
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(556, 306)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(130, 20)
        Me.Label76.TabIndex = 598
        Me.Label76.Text = "Label76"
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(4, 332)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(130, 20)
        Me.Label75.TabIndex = 599
        Me.Label75.Text = "Label75"
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(142, 332)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(130, 20)
        Me.Label74.TabIndex = 600
        Me.Label74.Text = "Label74"
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(280, 332)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(130, 20)
        Me.Label73.TabIndex = 601
        Me.Label73.Text = "Label73"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(418, 332)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(130, 20)
        Me.Label72.TabIndex = 602
        Me.Label72.Text = "Label72"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(556, 332)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(130, 20)
        Me.Label71.TabIndex = 603
        Me.Label71.Text = "Label71"
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(4, 358)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(130, 20)
        Me.Label70.TabIndex = 604
        Me.Label70.Text = "Label70"
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(142, 358)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(130, 20)
        Me.Label69.TabIndex = 605
        Me.Label69.Text = "Label69"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(280, 358)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(130, 20)
        Me.Label68.TabIndex = 606
        Me.Label68.Text = "Label68"
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(418, 358)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(130, 20)
        Me.Label67.TabIndex = 607
        Me.Label67.Text = "Label67"
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(556, 358)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox5.TabIndex = 608
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(624, 358)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox4.TabIndex = 609
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(692, 358)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox3.TabIndex = 610
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(760, 358)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox2.TabIndex = 611
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(4, 404)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox1.TabIndex = 612
        '
        'Text基礎梁高
        '
        Me.Text基礎梁高.Location = New System.Drawing.Point(72, 404)
        Me.Text基礎梁高.Name = "Text基礎梁高"
        Me.Text基礎梁高.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁高.TabIndex = 613
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(180, 404)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(130, 20)
        Me.Label92.TabIndex = 614
        Me.Label92.Text = "Label92"
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(318, 404)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(130, 20)
        Me.Label93.TabIndex = 615
        Me.Label93.Text = "Label93"
        '
        'Text基礎梁巾
        '
        Me.Text基礎梁巾.Location = New System.Drawing.Point(456, 404)
        Me.Text基礎梁巾.Name = "Text基礎梁巾"
        Me.Text基礎梁巾.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁巾.TabIndex = 616
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(564, 404)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(130, 20)
        Me.Label97.TabIndex = 617
        Me.Label97.Text = "Label97"
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(4, 450)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(130, 20)
        Me.Label90.TabIndex = 618
        Me.Label90.Text = "Label90"
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(142, 450)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(130, 20)
        Me.Label91.TabIndex = 619
        Me.Label91.Text = "Label91"
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(280, 450)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox11.TabIndex = 620
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(348, 450)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(130, 20)
        Me.Label96.TabIndex = 621
        Me.Label96.Text = "Label96"
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(486, 450)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox10.TabIndex = 622
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio基礎梁支持1, Me.Radio基礎梁支持2, Me.Radio基礎梁支持3, Me.Radio基礎梁支持4})
        Me.GroupBox16.Location = New System.Drawing.Point(554, 450)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(160, 112)
        Me.GroupBox16.TabIndex = 623
        Me.GroupBox16.Text = "GroupBox16"
        '
        'Radio基礎梁支持1
        '
        Me.Radio基礎梁支持1.Location = New System.Drawing.Point(8, 18)
        Me.Radio基礎梁支持1.Name = "Radio基礎梁支持1"
        Me.Radio基礎梁支持1.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁支持1.TabIndex = 624
        Me.Radio基礎梁支持1.Text = "基礎梁支持1"
        Me.Radio基礎梁支持1.UseVisualStyleBackColor = True
        '
        'Radio基礎梁支持2
        '
        Me.Radio基礎梁支持2.Location = New System.Drawing.Point(8, 40)
        Me.Radio基礎梁支持2.Name = "Radio基礎梁支持2"
        Me.Radio基礎梁支持2.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁支持2.TabIndex = 625
        Me.Radio基礎梁支持2.Text = "基礎梁支持2"
        Me.Radio基礎梁支持2.UseVisualStyleBackColor = True
        '
        'Radio基礎梁支持3
        '
        Me.Radio基礎梁支持3.Location = New System.Drawing.Point(8, 62)
        Me.Radio基礎梁支持3.Name = "Radio基礎梁支持3"
        Me.Radio基礎梁支持3.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁支持3.TabIndex = 626
        Me.Radio基礎梁支持3.Text = "基礎梁支持3"
        Me.Radio基礎梁支持3.UseVisualStyleBackColor = True
        '
        'Radio基礎梁支持4
        '
        Me.Radio基礎梁支持4.Location = New System.Drawing.Point(8, 84)
        Me.Radio基礎梁支持4.Name = "Radio基礎梁支持4"
        Me.Radio基礎梁支持4.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁支持4.TabIndex = 627
        Me.Radio基礎梁支持4.Text = "基礎梁支持4"
        Me.Radio基礎梁支持4.UseVisualStyleBackColor = True
        '
        'Text基礎梁寸法
        '
        Me.Text基礎梁寸法.Location = New System.Drawing.Point(4, 568)
        Me.Text基礎梁寸法.Name = "Text基礎梁寸法"
        Me.Text基礎梁寸法.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁寸法.TabIndex = 628
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(112, 568)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(130, 20)
        Me.Label94.TabIndex = 629
        Me.Label94.Text = "Label94"
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(250, 568)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(130, 20)
        Me.Label89.TabIndex = 630
        Me.Label89.Text = "Label89"
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(388, 568)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(130, 20)
        Me.Label88.TabIndex = 631
        Me.Label88.Text = "Label88"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(526, 568)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(130, 20)
        Me.Label87.TabIndex = 632
        Me.Label87.Text = "Label87"
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(664, 568)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(130, 20)
        Me.Label86.TabIndex = 633
        Me.Label86.Text = "Label86"
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(4, 594)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox9.TabIndex = 634
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(72, 594)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox8.TabIndex = 635
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(140, 594)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox7.TabIndex = 636
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(208, 594)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox6.TabIndex = 637
        '
        'Label135
        '
        Me.Label135.Location = New System.Drawing.Point(276, 594)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(130, 20)
        Me.Label135.TabIndex = 638
        Me.Label135.Text = "Label135"
        '
        'Label134
        '
        Me.Label134.Location = New System.Drawing.Point(414, 594)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(130, 20)
        Me.Label134.TabIndex = 639
        Me.Label134.Text = "Label134"
        '
        'Text基礎梁寸法a1
        '
        Me.Text基礎梁寸法a1.Location = New System.Drawing.Point(552, 594)
        Me.Text基礎梁寸法a1.Name = "Text基礎梁寸法a1"
        Me.Text基礎梁寸法a1.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁寸法a1.TabIndex = 640
        '
        'Text基礎梁寸法a2
        '
        Me.Text基礎梁寸法a2.Location = New System.Drawing.Point(660, 594)
        Me.Text基礎梁寸法a2.Name = "Text基礎梁寸法a2"
        Me.Text基礎梁寸法a2.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁寸法a2.TabIndex = 641
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(4, 640)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(130, 20)
        Me.Label39.TabIndex = 642
        Me.Label39.Text = "Label39"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(142, 640)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(130, 20)
        Me.Label38.TabIndex = 643
        Me.Label38.Text = "Label38"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio基礎内壁複写, Me.Radio基礎外壁複写, Me.Radio基礎直接入力})
        Me.GroupBox23.Location = New System.Drawing.Point(280, 640)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(160, 90)
        Me.GroupBox23.TabIndex = 644
        Me.GroupBox23.Text = "GroupBox23"
        '
        'Radio基礎内壁複写
        '
        Me.Radio基礎内壁複写.Location = New System.Drawing.Point(8, 18)
        Me.Radio基礎内壁複写.Name = "Radio基礎内壁複写"
        Me.Radio基礎内壁複写.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎内壁複写.TabIndex = 645
        Me.Radio基礎内壁複写.Text = "基礎内壁複写"
        Me.Radio基礎内壁複写.UseVisualStyleBackColor = True
        '
        'Radio基礎外壁複写
        '
        Me.Radio基礎外壁複写.Location = New System.Drawing.Point(8, 40)
        Me.Radio基礎外壁複写.Name = "Radio基礎外壁複写"
        Me.Radio基礎外壁複写.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎外壁複写.TabIndex = 646
        Me.Radio基礎外壁複写.Text = "基礎外壁複写"
        Me.Radio基礎外壁複写.UseVisualStyleBackColor = True
        '
        'Radio基礎直接入力
        '
        Me.Radio基礎直接入力.Location = New System.Drawing.Point(8, 62)
        Me.Radio基礎直接入力.Name = "Radio基礎直接入力"
        Me.Radio基礎直接入力.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎直接入力.TabIndex = 647
        Me.Radio基礎直接入力.Text = "基礎直接入力"
        Me.Radio基礎直接入力.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio基礎梁あばら筋1, Me.Radio基礎梁あばら筋2})
        Me.GroupBox25.Location = New System.Drawing.Point(448, 640)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(160, 68)
        Me.GroupBox25.TabIndex = 648
        Me.GroupBox25.Text = "GroupBox25"
        '
        'Radio基礎梁あばら筋1
        '
        Me.Radio基礎梁あばら筋1.Location = New System.Drawing.Point(8, 18)
        Me.Radio基礎梁あばら筋1.Name = "Radio基礎梁あばら筋1"
        Me.Radio基礎梁あばら筋1.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁あばら筋1.TabIndex = 649
        Me.Radio基礎梁あばら筋1.Text = "基礎梁あばら筋1"
        Me.Radio基礎梁あばら筋1.UseVisualStyleBackColor = True
        '
        'Radio基礎梁あばら筋2
        '
        Me.Radio基礎梁あばら筋2.Location = New System.Drawing.Point(8, 40)
        Me.Radio基礎梁あばら筋2.Name = "Radio基礎梁あばら筋2"
        Me.Radio基礎梁あばら筋2.Size = New System.Drawing.Size(140, 20)
        Me.Radio基礎梁あばら筋2.TabIndex = 650
        Me.Radio基礎梁あばら筋2.Text = "基礎梁あばら筋2"
        Me.Radio基礎梁あばら筋2.UseVisualStyleBackColor = True
        '
        'Check基礎梁短期計算
        '
        Me.Check基礎梁短期計算.Location = New System.Drawing.Point(616, 640)
        Me.Check基礎梁短期計算.Name = "Check基礎梁短期計算"
        Me.Check基礎梁短期計算.Size = New System.Drawing.Size(150, 20)
        Me.Check基礎梁短期計算.TabIndex = 651
        Me.Check基礎梁短期計算.Text = "基礎梁短期計算"
        Me.Check基礎梁短期計算.UseVisualStyleBackColor = True
        '
        'Label242
        '
        Me.Label242.Location = New System.Drawing.Point(4, 736)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(130, 20)
        Me.Label242.TabIndex = 652
        Me.Label242.Text = "Label242"
        '
        'Text基礎梁短期計算Wh
        '
        Me.Text基礎梁短期計算Wh.Location = New System.Drawing.Point(142, 736)
        Me.Text基礎梁短期計算Wh.Name = "Text基礎梁短期計算Wh"
        Me.Text基礎梁短期計算Wh.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁短期計算Wh.TabIndex = 653
        '
        'GroupBox24
        '
        Me.GroupBox24.Location = New System.Drawing.Point(250, 736)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox24.TabIndex = 654
        Me.GroupBox24.Text = "GroupBox24"
        '
        'Label241
        '
        Me.Label241.Location = New System.Drawing.Point(398, 736)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(130, 20)
        Me.Label241.TabIndex = 655
        Me.Label241.Text = "Label241"
        '
        'Label240
        '
        Me.Label240.Location = New System.Drawing.Point(536, 736)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(130, 20)
        Me.Label240.TabIndex = 656
        Me.Label240.Text = "Label240"
        '
        'Text基礎梁寸法L3
        '
        Me.Text基礎梁寸法L3.Location = New System.Drawing.Point(674, 736)
        Me.Text基礎梁寸法L3.Name = "Text基礎梁寸法L3"
        Me.Text基礎梁寸法L3.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁寸法L3.TabIndex = 657
        '
        'Label238
        '
        Me.Label238.Location = New System.Drawing.Point(4, 782)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(130, 20)
        Me.Label238.TabIndex = 658
        Me.Label238.Text = "Label238"
        '
        'Text基礎梁寸法a3
        '
        Me.Text基礎梁寸法a3.Location = New System.Drawing.Point(142, 782)
        Me.Text基礎梁寸法a3.Name = "Text基礎梁寸法a3"
        Me.Text基礎梁寸法a3.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁寸法a3.TabIndex = 659
        '
        'Label232
        '
        Me.Label232.Location = New System.Drawing.Point(250, 782)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(130, 20)
        Me.Label232.TabIndex = 660
        Me.Label232.Text = "Label232"
        '
        'Text基礎梁荷重w2
        '
        Me.Text基礎梁荷重w2.Location = New System.Drawing.Point(388, 782)
        Me.Text基礎梁荷重w2.Name = "Text基礎梁荷重w2"
        Me.Text基礎梁荷重w2.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁荷重w2.TabIndex = 661
        '
        'Text基礎梁荷重w1
        '
        Me.Text基礎梁荷重w1.Location = New System.Drawing.Point(496, 782)
        Me.Text基礎梁荷重w1.Name = "Text基礎梁荷重w1"
        Me.Text基礎梁荷重w1.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁荷重w1.TabIndex = 662
        '
        'Label247
        '
        Me.Label247.Location = New System.Drawing.Point(604, 782)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(130, 20)
        Me.Label247.TabIndex = 663
        Me.Label247.Text = "Label247"
        '
        'Label246
        '
        Me.Label246.Location = New System.Drawing.Point(4, 808)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(130, 20)
        Me.Label246.TabIndex = 664
        Me.Label246.Text = "Label246"
        '
        'Label基礎梁MLa
        '
        Me.Label基礎梁MLa.Location = New System.Drawing.Point(142, 808)
        Me.Label基礎梁MLa.Name = "Label基礎梁MLa"
        Me.Label基礎梁MLa.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁MLa.TabIndex = 665
        '
        'Button基礎梁応力計算
        '
        Me.Button基礎梁応力計算.Location = New System.Drawing.Point(280, 808)
        Me.Button基礎梁応力計算.Name = "Button基礎梁応力計算"
        Me.Button基礎梁応力計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁応力計算.TabIndex = 666
        Me.Button基礎梁応力計算.Text = "基礎梁応力計算"
        Me.Button基礎梁応力計算.UseVisualStyleBackColor = True
        '
        'Button基礎梁短期合計
        '
        Me.Button基礎梁短期合計.Location = New System.Drawing.Point(418, 808)
        Me.Button基礎梁短期合計.Name = "Button基礎梁短期合計"
        Me.Button基礎梁短期合計.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁短期合計.TabIndex = 667
        Me.Button基礎梁短期合計.Text = "基礎梁短期合計"
        Me.Button基礎梁短期合計.UseVisualStyleBackColor = True
        '
        'Text基礎梁Qhb
        '
        Me.Text基礎梁Qhb.Location = New System.Drawing.Point(556, 808)
        Me.Text基礎梁Qhb.Name = "Text基礎梁Qhb"
        Me.Text基礎梁Qhb.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁Qhb.TabIndex = 668
        '
        'Text基礎梁Qha
        '
        Me.Text基礎梁Qha.Location = New System.Drawing.Point(664, 808)
        Me.Text基礎梁Qha.Name = "Text基礎梁Qha"
        Me.Text基礎梁Qha.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁Qha.TabIndex = 669
        '
        'Text基礎梁Mhb
        '
        Me.Text基礎梁Mhb.Location = New System.Drawing.Point(4, 838)
        Me.Text基礎梁Mhb.Name = "Text基礎梁Mhb"
        Me.Text基礎梁Mhb.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁Mhb.TabIndex = 670
        '
        'Text基礎梁Mhc
        '
        Me.Text基礎梁Mhc.Location = New System.Drawing.Point(112, 838)
        Me.Text基礎梁Mhc.Name = "Text基礎梁Mhc"
        Me.Text基礎梁Mhc.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁Mhc.TabIndex = 671
        '
        'Text基礎梁Mha
        '
        Me.Text基礎梁Mha.Location = New System.Drawing.Point(220, 838)
        Me.Text基礎梁Mha.Name = "Text基礎梁Mha"
        Me.Text基礎梁Mha.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁Mha.TabIndex = 672
        '
        'Label基礎梁QSb
        '
        Me.Label基礎梁QSb.Location = New System.Drawing.Point(328, 838)
        Me.Label基礎梁QSb.Name = "Label基礎梁QSb"
        Me.Label基礎梁QSb.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁QSb.TabIndex = 673
        '
        'Label基礎梁QSa
        '
        Me.Label基礎梁QSa.Location = New System.Drawing.Point(466, 838)
        Me.Label基礎梁QSa.Name = "Label基礎梁QSa"
        Me.Label基礎梁QSa.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁QSa.TabIndex = 674
        '
        'Label基礎梁MSb
        '
        Me.Label基礎梁MSb.Location = New System.Drawing.Point(604, 838)
        Me.Label基礎梁MSb.Name = "Label基礎梁MSb"
        Me.Label基礎梁MSb.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁MSb.TabIndex = 675
        '
        'Label基礎梁MSc
        '
        Me.Label基礎梁MSc.Location = New System.Drawing.Point(4, 864)
        Me.Label基礎梁MSc.Name = "Label基礎梁MSc"
        Me.Label基礎梁MSc.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁MSc.TabIndex = 676
        '
        'Label基礎梁MSa
        '
        Me.Label基礎梁MSa.Location = New System.Drawing.Point(142, 864)
        Me.Label基礎梁MSa.Name = "Label基礎梁MSa"
        Me.Label基礎梁MSa.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁MSa.TabIndex = 677
        '
        'Label基礎梁QLb
        '
        Me.Label基礎梁QLb.Location = New System.Drawing.Point(280, 864)
        Me.Label基礎梁QLb.Name = "Label基礎梁QLb"
        Me.Label基礎梁QLb.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁QLb.TabIndex = 678
        '
        'Label基礎梁QLa
        '
        Me.Label基礎梁QLa.Location = New System.Drawing.Point(418, 864)
        Me.Label基礎梁QLa.Name = "Label基礎梁QLa"
        Me.Label基礎梁QLa.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁QLa.TabIndex = 679
        '
        'Label基礎梁MLb
        '
        Me.Label基礎梁MLb.Location = New System.Drawing.Point(556, 864)
        Me.Label基礎梁MLb.Name = "Label基礎梁MLb"
        Me.Label基礎梁MLb.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁MLb.TabIndex = 680
        '
        'Label基礎梁MLc
        '
        Me.Label基礎梁MLc.Location = New System.Drawing.Point(4, 890)
        Me.Label基礎梁MLc.Name = "Label基礎梁MLc"
        Me.Label基礎梁MLc.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁MLc.TabIndex = 681
        '
        'Label260
        '
        Me.Label260.Location = New System.Drawing.Point(142, 890)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(130, 20)
        Me.Label260.TabIndex = 682
        Me.Label260.Text = "Label260"
        '
        'Label259
        '
        Me.Label259.Location = New System.Drawing.Point(280, 890)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(130, 20)
        Me.Label259.TabIndex = 683
        Me.Label259.Text = "Label259"
        '
        'Label258
        '
        Me.Label258.Location = New System.Drawing.Point(418, 890)
        Me.Label258.Name = "Label258"
        Me.Label258.Size = New System.Drawing.Size(130, 20)
        Me.Label258.TabIndex = 684
        Me.Label258.Text = "Label258"
        '
        'Label257
        '
        Me.Label257.Location = New System.Drawing.Point(556, 890)
        Me.Label257.Name = "Label257"
        Me.Label257.Size = New System.Drawing.Size(130, 20)
        Me.Label257.TabIndex = 685
        Me.Label257.Text = "Label257"
        '
        'Label256
        '
        Me.Label256.Location = New System.Drawing.Point(4, 916)
        Me.Label256.Name = "Label256"
        Me.Label256.Size = New System.Drawing.Size(130, 20)
        Me.Label256.TabIndex = 686
        Me.Label256.Text = "Label256"
        '
        'Text基礎梁B端
        '
        Me.Text基礎梁B端.Location = New System.Drawing.Point(142, 916)
        Me.Text基礎梁B端.Name = "Text基礎梁B端"
        Me.Text基礎梁B端.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁B端.TabIndex = 687
        '
        'Text基礎梁A端
        '
        Me.Text基礎梁A端.Location = New System.Drawing.Point(250, 916)
        Me.Text基礎梁A端.Name = "Text基礎梁A端"
        Me.Text基礎梁A端.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁A端.TabIndex = 688
        '
        'Label基礎梁周長b
        '
        Me.Label基礎梁周長b.Location = New System.Drawing.Point(358, 916)
        Me.Label基礎梁周長b.Name = "Label基礎梁周長b"
        Me.Label基礎梁周長b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁周長b.TabIndex = 689
        '
        'Label301
        '
        Me.Label301.Location = New System.Drawing.Point(496, 916)
        Me.Label301.Name = "Label301"
        Me.Label301.Size = New System.Drawing.Size(130, 20)
        Me.Label301.TabIndex = 690
        Me.Label301.Text = "Label301"
        '
        'Label300
        '
        Me.Label300.Location = New System.Drawing.Point(634, 916)
        Me.Label300.Name = "Label300"
        Me.Label300.Size = New System.Drawing.Size(130, 20)
        Me.Label300.TabIndex = 691
        Me.Label300.Text = "Label300"
        '
        'Label299
        '
        Me.Label299.Location = New System.Drawing.Point(4, 942)
        Me.Label299.Name = "Label299"
        Me.Label299.Size = New System.Drawing.Size(130, 20)
        Me.Label299.TabIndex = 692
        Me.Label299.Text = "Label299"
        '
        'Combo基礎梁STP
        '
        Me.Combo基礎梁STP.Location = New System.Drawing.Point(142, 942)
        Me.Combo基礎梁STP.Name = "Combo基礎梁STP"
        Me.Combo基礎梁STP.Size = New System.Drawing.Size(120, 20)
        Me.Combo基礎梁STP.TabIndex = 693
        '
        'Combo基礎梁主筋
        '
        Me.Combo基礎梁主筋.Location = New System.Drawing.Point(270, 942)
        Me.Combo基礎梁主筋.Name = "Combo基礎梁主筋"
        Me.Combo基礎梁主筋.Size = New System.Drawing.Size(120, 20)
        Me.Combo基礎梁主筋.TabIndex = 694
        '
        'Button基礎梁主筋計算
        '
        Me.Button基礎梁主筋計算.Location = New System.Drawing.Point(398, 942)
        Me.Button基礎梁主筋計算.Name = "Button基礎梁主筋計算"
        Me.Button基礎梁主筋計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁主筋計算.TabIndex = 695
        Me.Button基礎梁主筋計算.Text = "基礎梁主筋計算"
        Me.Button基礎梁主筋計算.UseVisualStyleBackColor = True
        '
        'Button基礎梁STP計算
        '
        Me.Button基礎梁STP計算.Location = New System.Drawing.Point(536, 942)
        Me.Button基礎梁STP計算.Name = "Button基礎梁STP計算"
        Me.Button基礎梁STP計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁STP計算.TabIndex = 696
        Me.Button基礎梁STP計算.Text = "基礎梁STP計算"
        Me.Button基礎梁STP計算.UseVisualStyleBackColor = True
        '
        'Text基礎梁主筋設計b
        '
        Me.Text基礎梁主筋設計b.Location = New System.Drawing.Point(674, 942)
        Me.Text基礎梁主筋設計b.Name = "Text基礎梁主筋設計b"
        Me.Text基礎梁主筋設計b.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁主筋設計b.TabIndex = 697
        '
        'Text基礎梁主筋設計c
        '
        Me.Text基礎梁主筋設計c.Location = New System.Drawing.Point(4, 972)
        Me.Text基礎梁主筋設計c.Name = "Text基礎梁主筋設計c"
        Me.Text基礎梁主筋設計c.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁主筋設計c.TabIndex = 698
        '
        'Text基礎梁主筋設計a
        '
        Me.Text基礎梁主筋設計a.Location = New System.Drawing.Point(112, 972)
        Me.Text基礎梁主筋設計a.Name = "Text基礎梁主筋設計a"
        Me.Text基礎梁主筋設計a.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁主筋設計a.TabIndex = 699
        '
        'Label基礎梁周長設計b
        '
        Me.Label基礎梁周長設計b.Location = New System.Drawing.Point(220, 972)
        Me.Label基礎梁周長設計b.Name = "Label基礎梁周長設計b"
        Me.Label基礎梁周長設計b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁周長設計b.TabIndex = 700
        '
        'Label基礎梁周長設計a
        '
        Me.Label基礎梁周長設計a.Location = New System.Drawing.Point(358, 972)
        Me.Label基礎梁周長設計a.Name = "Label基礎梁周長設計a"
        Me.Label基礎梁周長設計a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁周長設計a.TabIndex = 701
        '
        'Label基礎梁周長a
        '
        Me.Label基礎梁周長a.Location = New System.Drawing.Point(496, 972)
        Me.Label基礎梁周長a.Name = "Label基礎梁周長a"
        Me.Label基礎梁周長a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁周長a.TabIndex = 702
        '
        'Label基礎梁主筋atb
        '
        Me.Label基礎梁主筋atb.Location = New System.Drawing.Point(634, 972)
        Me.Label基礎梁主筋atb.Name = "Label基礎梁主筋atb"
        Me.Label基礎梁主筋atb.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁主筋atb.TabIndex = 703
        '
        'Label基礎梁主筋atc
        '
        Me.Label基礎梁主筋atc.Location = New System.Drawing.Point(4, 998)
        Me.Label基礎梁主筋atc.Name = "Label基礎梁主筋atc"
        Me.Label基礎梁主筋atc.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁主筋atc.TabIndex = 704
        '
        'Label基礎梁主筋ata
        '
        Me.Label基礎梁主筋ata.Location = New System.Drawing.Point(142, 998)
        Me.Label基礎梁主筋ata.Name = "Label基礎梁主筋ata"
        Me.Label基礎梁主筋ata.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁主筋ata.TabIndex = 705
        '
        'Label基礎梁主筋計算b
        '
        Me.Label基礎梁主筋計算b.Location = New System.Drawing.Point(280, 998)
        Me.Label基礎梁主筋計算b.Name = "Label基礎梁主筋計算b"
        Me.Label基礎梁主筋計算b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁主筋計算b.TabIndex = 706
        '
        'Label基礎梁主筋計算a
        '
        Me.Label基礎梁主筋計算a.Location = New System.Drawing.Point(418, 998)
        Me.Label基礎梁主筋計算a.Name = "Label基礎梁主筋計算a"
        Me.Label基礎梁主筋計算a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁主筋計算a.TabIndex = 707
        '
        'Label基礎梁主筋計算c
        '
        Me.Label基礎梁主筋計算c.Location = New System.Drawing.Point(556, 998)
        Me.Label基礎梁主筋計算c.Name = "Label基礎梁主筋計算c"
        Me.Label基礎梁主筋計算c.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁主筋計算c.TabIndex = 708
        '
        'Label基礎梁j
        '
        Me.Label基礎梁j.Location = New System.Drawing.Point(4, 1024)
        Me.Label基礎梁j.Name = "Label基礎梁j"
        Me.Label基礎梁j.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁j.TabIndex = 709
        '
        'Label283
        '
        Me.Label283.Location = New System.Drawing.Point(142, 1024)
        Me.Label283.Name = "Label283"
        Me.Label283.Size = New System.Drawing.Size(130, 20)
        Me.Label283.TabIndex = 710
        Me.Label283.Text = "Label283"
        '
        'Label284
        '
        Me.Label284.Location = New System.Drawing.Point(280, 1024)
        Me.Label284.Name = "Label284"
        Me.Label284.Size = New System.Drawing.Size(130, 20)
        Me.Label284.TabIndex = 711
        Me.Label284.Text = "Label284"
        '
        'Label285
        '
        Me.Label285.Location = New System.Drawing.Point(418, 1024)
        Me.Label285.Name = "Label285"
        Me.Label285.Size = New System.Drawing.Size(130, 20)
        Me.Label285.TabIndex = 712
        Me.Label285.Text = "Label285"
        '
        'Label286
        '
        Me.Label286.Location = New System.Drawing.Point(556, 1024)
        Me.Label286.Name = "Label286"
        Me.Label286.Size = New System.Drawing.Size(130, 20)
        Me.Label286.TabIndex = 713
        Me.Label286.Text = "Label286"
        '
        'Label287
        '
        Me.Label287.Location = New System.Drawing.Point(4, 1050)
        Me.Label287.Name = "Label287"
        Me.Label287.Size = New System.Drawing.Size(130, 20)
        Me.Label287.TabIndex = 714
        Me.Label287.Text = "Label287"
        '
        'Label288
        '
        Me.Label288.Location = New System.Drawing.Point(142, 1050)
        Me.Label288.Name = "Label288"
        Me.Label288.Size = New System.Drawing.Size(130, 20)
        Me.Label288.TabIndex = 715
        Me.Label288.Text = "Label288"
        '
        'Text基礎梁あばら筋設計
        '
        Me.Text基礎梁あばら筋設計.Location = New System.Drawing.Point(280, 1050)
        Me.Text基礎梁あばら筋設計.Name = "Text基礎梁あばら筋設計"
        Me.Text基礎梁あばら筋設計.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁あばら筋設計.TabIndex = 716
        '
        'Label289
        '
        Me.Label289.Location = New System.Drawing.Point(388, 1050)
        Me.Label289.Name = "Label289"
        Me.Label289.Size = New System.Drawing.Size(130, 20)
        Me.Label289.TabIndex = 717
        Me.Label289.Text = "Label289"
        '
        'Label290
        '
        Me.Label290.Location = New System.Drawing.Point(526, 1050)
        Me.Label290.Name = "Label290"
        Me.Label290.Size = New System.Drawing.Size(130, 20)
        Me.Label290.TabIndex = 718
        Me.Label290.Text = "Label290"
        '
        'Label291
        '
        Me.Label291.Location = New System.Drawing.Point(664, 1050)
        Me.Label291.Name = "Label291"
        Me.Label291.Size = New System.Drawing.Size(130, 20)
        Me.Label291.TabIndex = 719
        Me.Label291.Text = "Label291"
        '
        'Label292
        '
        Me.Label292.Location = New System.Drawing.Point(4, 1076)
        Me.Label292.Name = "Label292"
        Me.Label292.Size = New System.Drawing.Size(130, 20)
        Me.Label292.TabIndex = 720
        Me.Label292.Text = "Label292"
        '
        'Label基礎梁D
        '
        Me.Label基礎梁D.Location = New System.Drawing.Point(142, 1076)
        Me.Label基礎梁D.Name = "Label基礎梁D"
        Me.Label基礎梁D.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁D.TabIndex = 721
        '
        'Label基礎梁状態
        '
        Me.Label基礎梁状態.Location = New System.Drawing.Point(280, 1076)
        Me.Label基礎梁状態.Name = "Label基礎梁状態"
        Me.Label基礎梁状態.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁状態.TabIndex = 722
        '
        'Label295
        '
        Me.Label295.Location = New System.Drawing.Point(418, 1076)
        Me.Label295.Name = "Label295"
        Me.Label295.Size = New System.Drawing.Size(130, 20)
        Me.Label295.TabIndex = 723
        Me.Label295.Text = "Label295"
        '
        'Label296
        '
        Me.Label296.Location = New System.Drawing.Point(556, 1076)
        Me.Label296.Name = "Label296"
        Me.Label296.Size = New System.Drawing.Size(130, 20)
        Me.Label296.TabIndex = 724
        Me.Label296.Text = "Label296"
        '
        'Picture基礎梁支持10
        '
        Me.Picture基礎梁支持10.Location = New System.Drawing.Point(694, 1076)
        Me.Picture基礎梁支持10.Name = "Picture基礎梁支持10"
        Me.Picture基礎梁支持10.Size = New System.Drawing.Size(60, 40)
        Me.Picture基礎梁支持10.TabIndex = 725
        '
        'ShapeContainer5
        '
        Me.ShapeContainer5.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape76, Me.LineShape75, Me.LineShape74, Me.LineShape73, Me.LineShape72, Me.LineShape71, Me.LineShape70, Me.LineShape61, Me.LineShape62, Me.LineShape63, Me.LineShape64, Me.LineShape65, Me.LineShape66, Me.LineShape67, Me.LineShape68, Me.LineShape69, Me.RectangleShape5, Me.LineShape78, Me.LineShape95, Me.LineShape94, Me.LineShape93, Me.LineShape92, Me.LineShape91, Me.LineShape90})
        Me.ShapeContainer5.Location = New System.Drawing.Point(4, 1122)
        Me.ShapeContainer5.Name = "ShapeContainer5"
        Me.ShapeContainer5.Size = New System.Drawing.Size(480, 300)
        Me.ShapeContainer5.TabIndex = 726
        '
        'Label307
        '
        Me.Label307.Location = New System.Drawing.Point(492, 1122)
        Me.Label307.Name = "Label307"
        Me.Label307.Size = New System.Drawing.Size(130, 20)
        Me.Label307.TabIndex = 727
        Me.Label307.Text = "Label307"
        '
        'Label基礎梁あばら筋計算
        '
        Me.Label基礎梁あばら筋計算.Location = New System.Drawing.Point(630, 1122)
        Me.Label基礎梁あばら筋計算.Name = "Label基礎梁あばら筋計算"
        Me.Label基礎梁あばら筋計算.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁あばら筋計算.TabIndex = 728
        '
        'Label303
        '
        Me.Label303.Location = New System.Drawing.Point(4, 1428)
        Me.Label303.Name = "Label303"
        Me.Label303.Size = New System.Drawing.Size(130, 20)
        Me.Label303.TabIndex = 729
        Me.Label303.Text = "Label303"
        '
        'Text基礎梁符号
        '
        Me.Text基礎梁符号.Location = New System.Drawing.Point(142, 1428)
        Me.Text基礎梁符号.Name = "Text基礎梁符号"
        Me.Text基礎梁符号.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁符号.TabIndex = 730
        '
        'Label309
        '
        Me.Label309.Location = New System.Drawing.Point(250, 1428)
        Me.Label309.Name = "Label309"
        Me.Label309.Size = New System.Drawing.Size(130, 20)
        Me.Label309.TabIndex = 731
        Me.Label309.Text = "Label309"
        '
        'Combo基礎梁主筋強度
        '
        Me.Combo基礎梁主筋強度.Location = New System.Drawing.Point(388, 1428)
        Me.Combo基礎梁主筋強度.Name = "Combo基礎梁主筋強度"
        Me.Combo基礎梁主筋強度.Size = New System.Drawing.Size(120, 20)
        Me.Combo基礎梁主筋強度.TabIndex = 732
        '
        'Label306
        '
        Me.Label306.Location = New System.Drawing.Point(516, 1428)
        Me.Label306.Name = "Label306"
        Me.Label306.Size = New System.Drawing.Size(130, 20)
        Me.Label306.TabIndex = 733
        Me.Label306.Text = "Label306"
        '
        'Label305
        '
        Me.Label305.Location = New System.Drawing.Point(654, 1428)
        Me.Label305.Name = "Label305"
        Me.Label305.Size = New System.Drawing.Size(130, 20)
        Me.Label305.TabIndex = 734
        Me.Label305.Text = "Label305"
        '
        'Label308
        '
        Me.Label308.Location = New System.Drawing.Point(4, 1454)
        Me.Label308.Name = "Label308"
        Me.Label308.Size = New System.Drawing.Size(130, 20)
        Me.Label308.TabIndex = 735
        Me.Label308.Text = "Label308"
        '
        'Label209
        '
        Me.Label209.Location = New System.Drawing.Point(142, 1454)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(130, 20)
        Me.Label209.TabIndex = 736
        Me.Label209.Text = "Label209"
        '
        'Button基礎梁削除
        '
        Me.Button基礎梁削除.Location = New System.Drawing.Point(280, 1454)
        Me.Button基礎梁削除.Name = "Button基礎梁削除"
        Me.Button基礎梁削除.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁削除.TabIndex = 737
        Me.Button基礎梁削除.Text = "基礎梁削除"
        Me.Button基礎梁削除.UseVisualStyleBackColor = True
        '
        'Button基礎梁保存
        '
        Me.Button基礎梁保存.Location = New System.Drawing.Point(418, 1454)
        Me.Button基礎梁保存.Name = "Button基礎梁保存"
        Me.Button基礎梁保存.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁保存.TabIndex = 738
        Me.Button基礎梁保存.Text = "基礎梁保存"
        Me.Button基礎梁保存.UseVisualStyleBackColor = True
        '
        'Button基礎梁主筋付着計算
        '
        Me.Button基礎梁主筋付着計算.Location = New System.Drawing.Point(556, 1454)
        Me.Button基礎梁主筋付着計算.Name = "Button基礎梁主筋付着計算"
        Me.Button基礎梁主筋付着計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁主筋付着計算.TabIndex = 739
        Me.Button基礎梁主筋付着計算.Text = "基礎梁主筋付着計算"
        Me.Button基礎梁主筋付着計算.UseVisualStyleBackColor = True
        '
        'Label基礎梁せん断Pw
        '
        Me.Label基礎梁せん断Pw.Location = New System.Drawing.Point(4, 1484)
        Me.Label基礎梁せん断Pw.Name = "Label基礎梁せん断Pw"
        Me.Label基礎梁せん断Pw.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁せん断Pw.TabIndex = 740
        '
        'Label基礎梁せん断判b
        '
        Me.Label基礎梁せん断判b.Location = New System.Drawing.Point(142, 1484)
        Me.Label基礎梁せん断判b.Name = "Label基礎梁せん断判b"
        Me.Label基礎梁せん断判b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁せん断判b.TabIndex = 741
        '
        'Label基礎梁せん断判a
        '
        Me.Label基礎梁せん断判a.Location = New System.Drawing.Point(280, 1484)
        Me.Label基礎梁せん断判a.Name = "Label基礎梁せん断判a"
        Me.Label基礎梁せん断判a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁せん断判a.TabIndex = 742
        '
        'Label基礎梁せん断b
        '
        Me.Label基礎梁せん断b.Location = New System.Drawing.Point(418, 1484)
        Me.Label基礎梁せん断b.Name = "Label基礎梁せん断b"
        Me.Label基礎梁せん断b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁せん断b.TabIndex = 743
        '
        'Label基礎梁せん断a
        '
        Me.Label基礎梁せん断a.Location = New System.Drawing.Point(556, 1484)
        Me.Label基礎梁せん断a.Name = "Label基礎梁せん断a"
        Me.Label基礎梁せん断a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁せん断a.TabIndex = 744
        '
        'Label基礎梁周長判定b
        '
        Me.Label基礎梁周長判定b.Location = New System.Drawing.Point(4, 1510)
        Me.Label基礎梁周長判定b.Name = "Label基礎梁周長判定b"
        Me.Label基礎梁周長判定b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁周長判定b.TabIndex = 745
        '
        'Label基礎梁周長判定a
        '
        Me.Label基礎梁周長判定a.Location = New System.Drawing.Point(142, 1510)
        Me.Label基礎梁周長判定a.Name = "Label基礎梁周長判定a"
        Me.Label基礎梁周長判定a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁周長判定a.TabIndex = 746
        '
        'Label133
        '
        Me.Label133.Location = New System.Drawing.Point(280, 1510)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(130, 20)
        Me.Label133.TabIndex = 747
        Me.Label133.Text = "Label133"
        '
        'Label121
        '
        Me.Label121.Location = New System.Drawing.Point(418, 1510)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(130, 20)
        Me.Label121.TabIndex = 748
        Me.Label121.Text = "Label121"
        '
        'Label120
        '
        Me.Label120.Location = New System.Drawing.Point(556, 1510)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(130, 20)
        Me.Label120.TabIndex = 749
        Me.Label120.Text = "Label120"
        '
        'Picture基礎梁支持40
        '
        Me.Picture基礎梁支持40.Location = New System.Drawing.Point(694, 1510)
        Me.Picture基礎梁支持40.Name = "Picture基礎梁支持40"
        Me.Picture基礎梁支持40.Size = New System.Drawing.Size(60, 40)
        Me.Picture基礎梁支持40.TabIndex = 750
        '
        'Picture基礎梁支持30
        '
        Me.Picture基礎梁支持30.Location = New System.Drawing.Point(4, 1556)
        Me.Picture基礎梁支持30.Name = "Picture基礎梁支持30"
        Me.Picture基礎梁支持30.Size = New System.Drawing.Size(60, 40)
        Me.Picture基礎梁支持30.TabIndex = 751
        '
        'Picture基礎梁支持20
        '
        Me.Picture基礎梁支持20.Location = New System.Drawing.Point(72, 1556)
        Me.Picture基礎梁支持20.Name = "Picture基礎梁支持20"
        Me.Picture基礎梁支持20.Size = New System.Drawing.Size(60, 40)
        Me.Picture基礎梁支持20.TabIndex = 752
        '
        'Combo基礎梁STP筋強度
        '
        Me.Combo基礎梁STP筋強度.Location = New System.Drawing.Point(140, 1556)
        Me.Combo基礎梁STP筋強度.Name = "Combo基礎梁STP筋強度"
        Me.Combo基礎梁STP筋強度.Size = New System.Drawing.Size(120, 20)
        Me.Combo基礎梁STP筋強度.TabIndex = 753
        '
        'Label137
        '
        Me.Label137.Location = New System.Drawing.Point(268, 1556)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(130, 20)
        Me.Label137.TabIndex = 754
        Me.Label137.Text = "Label137"
        '
        'Combo基礎梁Fc
        '
        Me.Combo基礎梁Fc.Location = New System.Drawing.Point(406, 1556)
        Me.Combo基礎梁Fc.Name = "Combo基礎梁Fc"
        Me.Combo基礎梁Fc.Size = New System.Drawing.Size(120, 20)
        Me.Combo基礎梁Fc.TabIndex = 755
        '
        'Label基礎梁b
        '
        Me.Label基礎梁b.Location = New System.Drawing.Point(534, 1556)
        Me.Label基礎梁b.Name = "Label基礎梁b"
        Me.Label基礎梁b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁b.TabIndex = 756
        '
        'Check基礎梁同荷重
        '
        Me.Check基礎梁同荷重.Location = New System.Drawing.Point(4, 1602)
        Me.Check基礎梁同荷重.Name = "Check基礎梁同荷重"
        Me.Check基礎梁同荷重.Size = New System.Drawing.Size(150, 20)
        Me.Check基礎梁同荷重.TabIndex = 757
        Me.Check基礎梁同荷重.Text = "基礎梁同荷重"
        Me.Check基礎梁同荷重.UseVisualStyleBackColor = True
        '
        'Label330
        '
        Me.Label330.Location = New System.Drawing.Point(162, 1602)
        Me.Label330.Name = "Label330"
        Me.Label330.Size = New System.Drawing.Size(130, 20)
        Me.Label330.TabIndex = 758
        Me.Label330.Text = "Label330"
        '
        'Text基礎梁荷重w3
        '
        Me.Text基礎梁荷重w3.Location = New System.Drawing.Point(300, 1602)
        Me.Text基礎梁荷重w3.Name = "Text基礎梁荷重w3"
        Me.Text基礎梁荷重w3.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁荷重w3.TabIndex = 759
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(408, 1602)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(130, 20)
        Me.Label95.TabIndex = 760
        Me.Label95.Text = "Label95"
        '
        'Button基礎梁W1複写
        '
        Me.Button基礎梁W1複写.Location = New System.Drawing.Point(546, 1602)
        Me.Button基礎梁W1複写.Name = "Button基礎梁W1複写"
        Me.Button基礎梁W1複写.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁W1複写.TabIndex = 761
        Me.Button基礎梁W1複写.Text = "基礎梁W1複写"
        Me.Button基礎梁W1複写.UseVisualStyleBackColor = True
        '
        'Label基礎梁短せん断b
        '
        Me.Label基礎梁短せん断b.Location = New System.Drawing.Point(684, 1602)
        Me.Label基礎梁短せん断b.Name = "Label基礎梁短せん断b"
        Me.Label基礎梁短せん断b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁短せん断b.TabIndex = 762
        '
        'Label基礎梁短せん断a
        '
        Me.Label基礎梁短せん断a.Location = New System.Drawing.Point(4, 1632)
        Me.Label基礎梁短せん断a.Name = "Label基礎梁短せん断a"
        Me.Label基礎梁短せん断a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁短せん断a.TabIndex = 763
        '
        'Label基礎梁長せん断b
        '
        Me.Label基礎梁長せん断b.Location = New System.Drawing.Point(142, 1632)
        Me.Label基礎梁長せん断b.Name = "Label基礎梁長せん断b"
        Me.Label基礎梁長せん断b.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁長せん断b.TabIndex = 764
        '
        'Label基礎梁長せん断a
        '
        Me.Label基礎梁長せん断a.Location = New System.Drawing.Point(280, 1632)
        Me.Label基礎梁長せん断a.Name = "Label基礎梁長せん断a"
        Me.Label基礎梁長せん断a.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁長せん断a.TabIndex = 765
        '
        'Label354
        '
        Me.Label354.Location = New System.Drawing.Point(418, 1632)
        Me.Label354.Name = "Label354"
        Me.Label354.Size = New System.Drawing.Size(130, 20)
        Me.Label354.TabIndex = 766
        Me.Label354.Text = "Label354"
        '
        'Label352
        '
        Me.Label352.Location = New System.Drawing.Point(556, 1632)
        Me.Label352.Name = "Label352"
        Me.Label352.Size = New System.Drawing.Size(130, 20)
        Me.Label352.TabIndex = 767
        Me.Label352.Text = "Label352"
        '
        'Label351
        '
        Me.Label351.Location = New System.Drawing.Point(4, 1658)
        Me.Label351.Name = "Label351"
        Me.Label351.Size = New System.Drawing.Size(130, 20)
        Me.Label351.TabIndex = 768
        Me.Label351.Text = "Label351"
        '
        'Label349
        '
        Me.Label349.Location = New System.Drawing.Point(142, 1658)
        Me.Label349.Name = "Label349"
        Me.Label349.Size = New System.Drawing.Size(130, 20)
        Me.Label349.TabIndex = 769
        Me.Label349.Text = "Label349"
        '
        'Label348
        '
        Me.Label348.Location = New System.Drawing.Point(280, 1658)
        Me.Label348.Name = "Label348"
        Me.Label348.Size = New System.Drawing.Size(130, 20)
        Me.Label348.TabIndex = 770
        Me.Label348.Text = "Label348"
        '
        'Label347
        '
        Me.Label347.Location = New System.Drawing.Point(418, 1658)
        Me.Label347.Name = "Label347"
        Me.Label347.Size = New System.Drawing.Size(130, 20)
        Me.Label347.TabIndex = 771
        Me.Label347.Text = "Label347"
        '
        'Label344
        '
        Me.Label344.Location = New System.Drawing.Point(556, 1658)
        Me.Label344.Name = "Label344"
        Me.Label344.Size = New System.Drawing.Size(130, 20)
        Me.Label344.TabIndex = 772
        Me.Label344.Text = "Label344"
        '
        'Label343
        '
        Me.Label343.Location = New System.Drawing.Point(4, 1684)
        Me.Label343.Name = "Label343"
        Me.Label343.Size = New System.Drawing.Size(130, 20)
        Me.Label343.TabIndex = 773
        Me.Label343.Text = "Label343"
        '
        'PictureBox39
        '
        Me.PictureBox39.Location = New System.Drawing.Point(142, 1684)
        Me.PictureBox39.Name = "PictureBox39"
        Me.PictureBox39.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox39.TabIndex = 774
        '
        'Label239
        '
        Me.Label239.Location = New System.Drawing.Point(210, 1684)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(130, 20)
        Me.Label239.TabIndex = 775
        Me.Label239.Text = "Label239"
        '
        'Label371
        '
        Me.Label371.Location = New System.Drawing.Point(348, 1684)
        Me.Label371.Name = "Label371"
        Me.Label371.Size = New System.Drawing.Size(130, 20)
        Me.Label371.TabIndex = 776
        Me.Label371.Text = "Label371"
        '
        'Label370
        '
        Me.Label370.Location = New System.Drawing.Point(486, 1684)
        Me.Label370.Name = "Label370"
        Me.Label370.Size = New System.Drawing.Size(130, 20)
        Me.Label370.TabIndex = 777
        Me.Label370.Text = "Label370"
        '
        'Label369
        '
        Me.Label369.Location = New System.Drawing.Point(624, 1684)
        Me.Label369.Name = "Label369"
        Me.Label369.Size = New System.Drawing.Size(130, 20)
        Me.Label369.TabIndex = 778
        Me.Label369.Text = "Label369"
        '
        'Label368
        '
        Me.Label368.Location = New System.Drawing.Point(4, 1730)
        Me.Label368.Name = "Label368"
        Me.Label368.Size = New System.Drawing.Size(130, 20)
        Me.Label368.TabIndex = 779
        Me.Label368.Text = "Label368"
        '
        'Label367
        '
        Me.Label367.Location = New System.Drawing.Point(142, 1730)
        Me.Label367.Name = "Label367"
        Me.Label367.Size = New System.Drawing.Size(130, 20)
        Me.Label367.TabIndex = 780
        Me.Label367.Text = "Label367"
        '
        'Text基礎梁床負担巾2
        '
        Me.Text基礎梁床負担巾2.Location = New System.Drawing.Point(280, 1730)
        Me.Text基礎梁床負担巾2.Name = "Text基礎梁床負担巾2"
        Me.Text基礎梁床負担巾2.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁床負担巾2.TabIndex = 781
        '
        'Text基礎梁壁高2
        '
        Me.Text基礎梁壁高2.Location = New System.Drawing.Point(388, 1730)
        Me.Text基礎梁壁高2.Name = "Text基礎梁壁高2"
        Me.Text基礎梁壁高2.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁壁高2.TabIndex = 782
        '
        'Text基礎梁床負担巾1
        '
        Me.Text基礎梁床負担巾1.Location = New System.Drawing.Point(496, 1730)
        Me.Text基礎梁床負担巾1.Name = "Text基礎梁床負担巾1"
        Me.Text基礎梁床負担巾1.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁床負担巾1.TabIndex = 783
        '
        'Text基礎梁壁高1
        '
        Me.Text基礎梁壁高1.Location = New System.Drawing.Point(604, 1730)
        Me.Text基礎梁壁高1.Name = "Text基礎梁壁高1"
        Me.Text基礎梁壁高1.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁壁高1.TabIndex = 784
        '
        'Text基礎梁屋根負担巾
        '
        Me.Text基礎梁屋根負担巾.Location = New System.Drawing.Point(712, 1730)
        Me.Text基礎梁屋根負担巾.Name = "Text基礎梁屋根負担巾"
        Me.Text基礎梁屋根負担巾.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁屋根負担巾.TabIndex = 785
        '
        'Label366
        '
        Me.Label366.Location = New System.Drawing.Point(4, 1756)
        Me.Label366.Name = "Label366"
        Me.Label366.Size = New System.Drawing.Size(130, 20)
        Me.Label366.TabIndex = 786
        Me.Label366.Text = "Label366"
        '
        'Label365
        '
        Me.Label365.Location = New System.Drawing.Point(142, 1756)
        Me.Label365.Name = "Label365"
        Me.Label365.Size = New System.Drawing.Size(130, 20)
        Me.Label365.TabIndex = 787
        Me.Label365.Text = "Label365"
        '
        'Label364
        '
        Me.Label364.Location = New System.Drawing.Point(280, 1756)
        Me.Label364.Name = "Label364"
        Me.Label364.Size = New System.Drawing.Size(130, 20)
        Me.Label364.TabIndex = 788
        Me.Label364.Text = "Label364"
        '
        'Label363
        '
        Me.Label363.Location = New System.Drawing.Point(418, 1756)
        Me.Label363.Name = "Label363"
        Me.Label363.Size = New System.Drawing.Size(130, 20)
        Me.Label363.TabIndex = 789
        Me.Label363.Text = "Label363"
        '
        'Label362
        '
        Me.Label362.Location = New System.Drawing.Point(556, 1756)
        Me.Label362.Name = "Label362"
        Me.Label362.Size = New System.Drawing.Size(130, 20)
        Me.Label362.TabIndex = 790
        Me.Label362.Text = "Label362"
        '
        'Label361
        '
        Me.Label361.Location = New System.Drawing.Point(4, 1782)
        Me.Label361.Name = "Label361"
        Me.Label361.Size = New System.Drawing.Size(130, 20)
        Me.Label361.TabIndex = 791
        Me.Label361.Text = "Label361"
        '
        'Label356
        '
        Me.Label356.Location = New System.Drawing.Point(142, 1782)
        Me.Label356.Name = "Label356"
        Me.Label356.Size = New System.Drawing.Size(130, 20)
        Me.Label356.TabIndex = 792
        Me.Label356.Text = "Label356"
        '
        'Label基礎梁検討荷重2
        '
        Me.Label基礎梁検討荷重2.Location = New System.Drawing.Point(280, 1782)
        Me.Label基礎梁検討荷重2.Name = "Label基礎梁検討荷重2"
        Me.Label基礎梁検討荷重2.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁検討荷重2.TabIndex = 793
        '
        'Text基礎梁床荷重2
        '
        Me.Text基礎梁床荷重2.Location = New System.Drawing.Point(418, 1782)
        Me.Text基礎梁床荷重2.Name = "Text基礎梁床荷重2"
        Me.Text基礎梁床荷重2.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁床荷重2.TabIndex = 794
        '
        'Text基礎梁壁荷重2
        '
        Me.Text基礎梁壁荷重2.Location = New System.Drawing.Point(526, 1782)
        Me.Text基礎梁壁荷重2.Name = "Text基礎梁壁荷重2"
        Me.Text基礎梁壁荷重2.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁壁荷重2.TabIndex = 795
        '
        'Label基礎梁検討荷重1
        '
        Me.Label基礎梁検討荷重1.Location = New System.Drawing.Point(634, 1782)
        Me.Label基礎梁検討荷重1.Name = "Label基礎梁検討荷重1"
        Me.Label基礎梁検討荷重1.Size = New System.Drawing.Size(130, 20)
        Me.Label基礎梁検討荷重1.TabIndex = 796
        '
        'Text基礎梁床荷重1
        '
        Me.Text基礎梁床荷重1.Location = New System.Drawing.Point(4, 1808)
        Me.Text基礎梁床荷重1.Name = "Text基礎梁床荷重1"
        Me.Text基礎梁床荷重1.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁床荷重1.TabIndex = 797
        '
        'Text基礎梁壁荷重1
        '
        Me.Text基礎梁壁荷重1.Location = New System.Drawing.Point(112, 1808)
        Me.Text基礎梁壁荷重1.Name = "Text基礎梁壁荷重1"
        Me.Text基礎梁壁荷重1.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁壁荷重1.TabIndex = 798
        '
        'Text基礎梁屋根荷重
        '
        Me.Text基礎梁屋根荷重.Location = New System.Drawing.Point(220, 1808)
        Me.Text基礎梁屋根荷重.Name = "Text基礎梁屋根荷重"
        Me.Text基礎梁屋根荷重.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁屋根荷重.TabIndex = 799
        '
        'Label375
        '
        Me.Label375.Location = New System.Drawing.Point(328, 1808)
        Me.Label375.Name = "Label375"
        Me.Label375.Size = New System.Drawing.Size(130, 20)
        Me.Label375.TabIndex = 800
        Me.Label375.Text = "Label375"
        '
        'Button基礎梁荷重計算
        '
        Me.Button基礎梁荷重計算.Location = New System.Drawing.Point(466, 1808)
        Me.Button基礎梁荷重計算.Name = "Button基礎梁荷重計算"
        Me.Button基礎梁荷重計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁荷重計算.TabIndex = 801
        Me.Button基礎梁荷重計算.Text = "基礎梁荷重計算"
        Me.Button基礎梁荷重計算.UseVisualStyleBackColor = True
        '
        'Label374
        '
        Me.Label374.Location = New System.Drawing.Point(604, 1808)
        Me.Label374.Name = "Label374"
        Me.Label374.Size = New System.Drawing.Size(130, 20)
        Me.Label374.TabIndex = 802
        Me.Label374.Text = "Label374"
        '
        'Label373
        '
        Me.Label373.Location = New System.Drawing.Point(4, 1838)
        Me.Label373.Name = "Label373"
        Me.Label373.Size = New System.Drawing.Size(130, 20)
        Me.Label373.TabIndex = 803
        Me.Label373.Text = "Label373"
        '
        'Label372
        '
        Me.Label372.Location = New System.Drawing.Point(142, 1838)
        Me.Label372.Name = "Label372"
        Me.Label372.Size = New System.Drawing.Size(130, 20)
        Me.Label372.TabIndex = 804
        Me.Label372.Text = "Label372"
        '
        'Label377
        '
        Me.Label377.Location = New System.Drawing.Point(280, 1838)
        Me.Label377.Name = "Label377"
        Me.Label377.Size = New System.Drawing.Size(130, 20)
        Me.Label377.TabIndex = 805
        Me.Label377.Text = "Label377"
        '
        'Label376
        '
        Me.Label376.Location = New System.Drawing.Point(418, 1838)
        Me.Label376.Name = "Label376"
        Me.Label376.Size = New System.Drawing.Size(130, 20)
        Me.Label376.TabIndex = 806
        Me.Label376.Text = "Label376"
        '
        'Label355
        '
        Me.Label355.Location = New System.Drawing.Point(556, 1838)
        Me.Label355.Name = "Label355"
        Me.Label355.Size = New System.Drawing.Size(130, 20)
        Me.Label355.TabIndex = 807
        Me.Label355.Text = "Label355"
        '
        'Label248
        '
        Me.Label248.Location = New System.Drawing.Point(4, 1864)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(130, 20)
        Me.Label248.TabIndex = 808
        Me.Label248.Text = "Label248"
        '
        'Label380
        '
        Me.Label380.Location = New System.Drawing.Point(142, 1864)
        Me.Label380.Name = "Label380"
        Me.Label380.Size = New System.Drawing.Size(130, 20)
        Me.Label380.TabIndex = 809
        Me.Label380.Text = "Label380"
        '
        'Label379
        '
        Me.Label379.Location = New System.Drawing.Point(280, 1864)
        Me.Label379.Name = "Label379"
        Me.Label379.Size = New System.Drawing.Size(130, 20)
        Me.Label379.TabIndex = 810
        Me.Label379.Text = "Label379"
        '
        'Label378
        '
        Me.Label378.Location = New System.Drawing.Point(418, 1864)
        Me.Label378.Name = "Label378"
        Me.Label378.Size = New System.Drawing.Size(130, 20)
        Me.Label378.TabIndex = 811
        Me.Label378.Text = "Label378"
        '
        'Picture基礎梁支持50
        '
        Me.Picture基礎梁支持50.Location = New System.Drawing.Point(556, 1864)
        Me.Picture基礎梁支持50.Name = "Picture基礎梁支持50"
        Me.Picture基礎梁支持50.Size = New System.Drawing.Size(60, 40)
        Me.Picture基礎梁支持50.TabIndex = 812
        '
        'GroupBox55
        '
        Me.GroupBox55.Location = New System.Drawing.Point(624, 1864)
        Me.GroupBox55.Name = "GroupBox55"
        Me.GroupBox55.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox55.TabIndex = 813
        Me.GroupBox55.Text = "GroupBox55"
        '
        'Button基礎梁STP3
        '
        Me.Button基礎梁STP3.Location = New System.Drawing.Point(4, 1910)
        Me.Button基礎梁STP3.Name = "Button基礎梁STP3"
        Me.Button基礎梁STP3.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁STP3.TabIndex = 814
        Me.Button基礎梁STP3.Text = "基礎梁STP3"
        Me.Button基礎梁STP3.Tag = "12"
        Me.Button基礎梁STP3.UseVisualStyleBackColor = True
        '
        'Button基礎梁STP2
        '
        Me.Button基礎梁STP2.Location = New System.Drawing.Point(142, 1910)
        Me.Button基礎梁STP2.Name = "Button基礎梁STP2"
        Me.Button基礎梁STP2.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁STP2.TabIndex = 815
        Me.Button基礎梁STP2.Text = "基礎梁STP2"
        Me.Button基礎梁STP2.Tag = "11"
        Me.Button基礎梁STP2.UseVisualStyleBackColor = True
        '
        'Button基礎梁STP1
        '
        Me.Button基礎梁STP1.Location = New System.Drawing.Point(280, 1910)
        Me.Button基礎梁STP1.Name = "Button基礎梁STP1"
        Me.Button基礎梁STP1.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁STP1.TabIndex = 816
        Me.Button基礎梁STP1.Text = "基礎梁STP1"
        Me.Button基礎梁STP1.Tag = "10"
        Me.Button基礎梁STP1.UseVisualStyleBackColor = True
        '
        'GroupBox57
        '
        Me.GroupBox57.Location = New System.Drawing.Point(418, 1910)
        Me.GroupBox57.Name = "GroupBox57"
        Me.GroupBox57.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox57.TabIndex = 817
        Me.GroupBox57.Text = "GroupBox57"
        '
        'GroupBox56
        '
        Me.GroupBox56.Location = New System.Drawing.Point(566, 1910)
        Me.GroupBox56.Name = "GroupBox56"
        Me.GroupBox56.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox56.TabIndex = 818
        Me.GroupBox56.Text = "GroupBox56"
        '
        'GroupBox59
        '
        Me.GroupBox59.Location = New System.Drawing.Point(4, 1956)
        Me.GroupBox59.Name = "GroupBox59"
        Me.GroupBox59.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox59.TabIndex = 819
        Me.GroupBox59.Text = "GroupBox59"
        '
        'Button基礎梁主筋4
        '
        Me.Button基礎梁主筋4.Location = New System.Drawing.Point(152, 1956)
        Me.Button基礎梁主筋4.Name = "Button基礎梁主筋4"
        Me.Button基礎梁主筋4.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁主筋4.TabIndex = 820
        Me.Button基礎梁主筋4.Text = "基礎梁主筋4"
        Me.Button基礎梁主筋4.Tag = "13"
        Me.Button基礎梁主筋4.UseVisualStyleBackColor = True
        '
        'Button基礎梁主筋1
        '
        Me.Button基礎梁主筋1.Location = New System.Drawing.Point(290, 1956)
        Me.Button基礎梁主筋1.Name = "Button基礎梁主筋1"
        Me.Button基礎梁主筋1.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁主筋1.TabIndex = 821
        Me.Button基礎梁主筋1.Text = "基礎梁主筋1"
        Me.Button基礎梁主筋1.Tag = "10"
        Me.Button基礎梁主筋1.UseVisualStyleBackColor = True
        '
        'Button基礎梁主筋3
        '
        Me.Button基礎梁主筋3.Location = New System.Drawing.Point(428, 1956)
        Me.Button基礎梁主筋3.Name = "Button基礎梁主筋3"
        Me.Button基礎梁主筋3.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁主筋3.TabIndex = 822
        Me.Button基礎梁主筋3.Text = "基礎梁主筋3"
        Me.Button基礎梁主筋3.Tag = "12"
        Me.Button基礎梁主筋3.UseVisualStyleBackColor = True
        '
        'Button基礎梁主筋2
        '
        Me.Button基礎梁主筋2.Location = New System.Drawing.Point(566, 1956)
        Me.Button基礎梁主筋2.Name = "Button基礎梁主筋2"
        Me.Button基礎梁主筋2.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁主筋2.TabIndex = 823
        Me.Button基礎梁主筋2.Text = "基礎梁主筋2"
        Me.Button基礎梁主筋2.Tag = "11"
        Me.Button基礎梁主筋2.UseVisualStyleBackColor = True
        '
        'GroupBox58
        '
        Me.GroupBox58.Location = New System.Drawing.Point(4, 2002)
        Me.GroupBox58.Name = "GroupBox58"
        Me.GroupBox58.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox58.TabIndex = 824
        Me.GroupBox58.Text = "GroupBox58"
        '
        'Button基礎梁階高複写
        '
        Me.Button基礎梁階高複写.Location = New System.Drawing.Point(152, 2002)
        Me.Button基礎梁階高複写.Name = "Button基礎梁階高複写"
        Me.Button基礎梁階高複写.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁階高複写.TabIndex = 825
        Me.Button基礎梁階高複写.Text = "基礎梁階高複写"
        Me.Button基礎梁階高複写.UseVisualStyleBackColor = True
        '
        'Label405
        '
        Me.Label405.Location = New System.Drawing.Point(290, 2002)
        Me.Label405.Name = "Label405"
        Me.Label405.Size = New System.Drawing.Size(130, 20)
        Me.Label405.TabIndex = 826
        '
        'Label431
        '
        Me.Label431.Location = New System.Drawing.Point(428, 2002)
        Me.Label431.Name = "Label431"
        Me.Label431.Size = New System.Drawing.Size(130, 20)
        Me.Label431.TabIndex = 827
        Me.Label431.Text = "Label431"
        '
        'Label430
        '
        Me.Label430.Location = New System.Drawing.Point(566, 2002)
        Me.Label430.Name = "Label430"
        Me.Label430.Size = New System.Drawing.Size(130, 20)
        Me.Label430.TabIndex = 828
        Me.Label430.Text = "Label430"
        '
        'PictureBox40
        '
        Me.PictureBox40.Location = New System.Drawing.Point(704, 2002)
        Me.PictureBox40.Name = "PictureBox40"
        Me.PictureBox40.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox40.TabIndex = 829
        '
        'Button基礎梁削除2
        '
        Me.Button基礎梁削除2.Location = New System.Drawing.Point(4, 2048)
        Me.Button基礎梁削除2.Name = "Button基礎梁削除2"
        Me.Button基礎梁削除2.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁削除2.TabIndex = 830
        Me.Button基礎梁削除2.Text = "基礎梁削除2"
        Me.Button基礎梁削除2.UseVisualStyleBackColor = True
        '
        'Button基礎梁保存2
        '
        Me.Button基礎梁保存2.Location = New System.Drawing.Point(142, 2048)
        Me.Button基礎梁保存2.Name = "Button基礎梁保存2"
        Me.Button基礎梁保存2.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁保存2.TabIndex = 831
        Me.Button基礎梁保存2.Text = "基礎梁保存2"
        Me.Button基礎梁保存2.UseVisualStyleBackColor = True
        '
        'Label456
        '
        Me.Label456.Location = New System.Drawing.Point(280, 2048)
        Me.Label456.Name = "Label456"
        Me.Label456.Size = New System.Drawing.Size(130, 20)
        Me.Label456.TabIndex = 832
        Me.Label456.Text = "Label456"
        '
        'Text基礎梁dd
        '
        Me.Text基礎梁dd.Location = New System.Drawing.Point(418, 2048)
        Me.Text基礎梁dd.Name = "Text基礎梁dd"
        Me.Text基礎梁dd.Size = New System.Drawing.Size(100, 20)
        Me.Text基礎梁dd.TabIndex = 833
        '
        'Button基礎梁ｊ再計算
        '
        Me.Button基礎梁ｊ再計算.Location = New System.Drawing.Point(526, 2048)
        Me.Button基礎梁ｊ再計算.Name = "Button基礎梁ｊ再計算"
        Me.Button基礎梁ｊ再計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁ｊ再計算.TabIndex = 834
        Me.Button基礎梁ｊ再計算.Text = "基礎梁ｊ再計算"
        Me.Button基礎梁ｊ再計算.UseVisualStyleBackColor = True
        '
        'Button基礎梁２段計算
        '
        Me.Button基礎梁２段計算.Location = New System.Drawing.Point(664, 2048)
        Me.Button基礎梁２段計算.Name = "Button基礎梁２段計算"
        Me.Button基礎梁２段計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁２段計算.TabIndex = 835
        Me.Button基礎梁２段計算.Text = "基礎梁２段計算"
        Me.Button基礎梁２段計算.UseVisualStyleBackColor = True
        '
        'Button基礎梁１段計算
        '
        Me.Button基礎梁１段計算.Location = New System.Drawing.Point(4, 2078)
        Me.Button基礎梁１段計算.Name = "Button基礎梁１段計算"
        Me.Button基礎梁１段計算.Size = New System.Drawing.Size(130, 24)
        Me.Button基礎梁１段計算.TabIndex = 836
        Me.Button基礎梁１段計算.Text = "基礎梁１段計算"
        Me.Button基礎梁１段計算.UseVisualStyleBackColor = True
        '
        'Button荷重再入力
        '
        Me.Button荷重再入力.Location = New System.Drawing.Point(142, 2078)
        Me.Button荷重再入力.Name = "Button荷重再入力"
        Me.Button荷重再入力.Size = New System.Drawing.Size(130, 24)
        Me.Button荷重再入力.TabIndex = 837
        Me.Button荷重再入力.Text = "荷重再入力"
        Me.Button荷重再入力.UseVisualStyleBackColor = True
        '
        'Panel各種計算式
        '
        Me.Panel各種計算式.AutoScroll = True
        Me.Panel各種計算式.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label125, Me.Label124, Me.Label122, Me.GroupBox38, Me.Label183, Me.Label184, Me.Label185, Me.Label196, Me.Label197, Me.Label198, Me.Label199, Me.GroupBox37, Me.Label138, Me.Label145, Me.Label146, Me.Label147, Me.Label148, Me.Label161, Me.Label162, Me.Label165, Me.Label167, Me.Label255, Me.Label101, Me.Label105})
        Me.Panel各種計算式.Location = New System.Drawing.Point(0, 0)
        Me.Panel各種計算式.Size = New System.Drawing.Size(842, 574)
        Me.Panel各種計算式.Name = "Panel各種計算式"
        '
        'Label125
        '
        Me.Label125.Location = New System.Drawing.Point(4, 4)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(130, 20)
        Me.Label125.TabIndex = 838
        Me.Label125.Text = "Label125"
        '
        'Label124
        '
        Me.Label124.Location = New System.Drawing.Point(142, 4)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(130, 20)
        Me.Label124.TabIndex = 839
        Me.Label124.Text = "Label124"
        '
        'Label122
        '
        Me.Label122.Location = New System.Drawing.Point(280, 4)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(130, 20)
        Me.Label122.TabIndex = 840
        Me.Label122.Text = "Label122"
        '
        'GroupBox38
        '
        Me.GroupBox38.Location = New System.Drawing.Point(418, 4)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox38.TabIndex = 841
        Me.GroupBox38.Text = "GroupBox38"
        '
        'Label183
        '
        Me.Label183.Location = New System.Drawing.Point(566, 4)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(130, 20)
        Me.Label183.TabIndex = 842
        Me.Label183.Text = "Label183"
        '
        'Label184
        '
        Me.Label184.Location = New System.Drawing.Point(4, 50)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(130, 20)
        Me.Label184.TabIndex = 843
        Me.Label184.Text = "Label184"
        '
        'Label185
        '
        Me.Label185.Location = New System.Drawing.Point(142, 50)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(130, 20)
        Me.Label185.TabIndex = 844
        Me.Label185.Text = "Label185"
        '
        'Label196
        '
        Me.Label196.Location = New System.Drawing.Point(280, 50)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(130, 20)
        Me.Label196.TabIndex = 845
        Me.Label196.Text = "Label196"
        '
        'Label197
        '
        Me.Label197.Location = New System.Drawing.Point(418, 50)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(130, 20)
        Me.Label197.TabIndex = 846
        Me.Label197.Text = "Label197"
        '
        'Label198
        '
        Me.Label198.Location = New System.Drawing.Point(556, 50)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(130, 20)
        Me.Label198.TabIndex = 847
        Me.Label198.Text = "Label198"
        '
        'Label199
        '
        Me.Label199.Location = New System.Drawing.Point(4, 76)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(130, 20)
        Me.Label199.TabIndex = 848
        Me.Label199.Text = "Label199"
        '
        'GroupBox37
        '
        Me.GroupBox37.Location = New System.Drawing.Point(142, 76)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox37.TabIndex = 849
        Me.GroupBox37.Text = "GroupBox37"
        '
        'Label138
        '
        Me.Label138.Location = New System.Drawing.Point(290, 76)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(130, 20)
        Me.Label138.TabIndex = 850
        Me.Label138.Text = "Label138"
        '
        'Label145
        '
        Me.Label145.Location = New System.Drawing.Point(428, 76)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(130, 20)
        Me.Label145.TabIndex = 851
        Me.Label145.Text = "Label145"
        '
        'Label146
        '
        Me.Label146.Location = New System.Drawing.Point(566, 76)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(130, 20)
        Me.Label146.TabIndex = 852
        Me.Label146.Text = "Label146"
        '
        'Label147
        '
        Me.Label147.Location = New System.Drawing.Point(4, 122)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(130, 20)
        Me.Label147.TabIndex = 853
        Me.Label147.Text = "Label147"
        '
        'Label148
        '
        Me.Label148.Location = New System.Drawing.Point(142, 122)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(130, 20)
        Me.Label148.TabIndex = 854
        Me.Label148.Text = "Label148"
        '
        'Label161
        '
        Me.Label161.Location = New System.Drawing.Point(280, 122)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(130, 20)
        Me.Label161.TabIndex = 855
        Me.Label161.Text = "Label161"
        '
        'Label162
        '
        Me.Label162.Location = New System.Drawing.Point(418, 122)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(130, 20)
        Me.Label162.TabIndex = 856
        Me.Label162.Text = "Label162"
        '
        'Label165
        '
        Me.Label165.Location = New System.Drawing.Point(556, 122)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(130, 20)
        Me.Label165.TabIndex = 857
        Me.Label165.Text = "Label165"
        '
        'Label167
        '
        Me.Label167.Location = New System.Drawing.Point(4, 148)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(130, 20)
        Me.Label167.TabIndex = 858
        Me.Label167.Text = "Label167"
        '
        'Label255
        '
        Me.Label255.Location = New System.Drawing.Point(142, 148)
        Me.Label255.Name = "Label255"
        Me.Label255.Size = New System.Drawing.Size(130, 20)
        Me.Label255.TabIndex = 859
        Me.Label255.Text = "Label255"
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(280, 148)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(130, 20)
        Me.Label101.TabIndex = 860
        Me.Label101.Text = "Label101"
        '
        'Label105
        '
        Me.Label105.Location = New System.Drawing.Point(418, 148)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(130, 20)
        Me.Label105.TabIndex = 861
        Me.Label105.Text = "Label105"
        '
        'Panel人通口
        '
        Me.Panel人通口.AutoScroll = True
        Me.Panel人通口.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox19, Me.GroupBox62, Me.PictureBox44, Me.Label454, Me.Text人通口せん断配筋径, Me.Label453, Me.Button人通口斜めせん断登録, Me.Label452, Me.Text人通口斜め配筋径検討1, Me.GroupBox65, Me.Label426, Me.Text人通口基礎梁地上高2, Me.GroupBox64, Me.Text人通口スラブ厚, Me.Label425, Me.Label467, Me.Label468, Me.Text人通口地中梁深, Me.Text人通口地中梁底幅, Me.Label469, Me.Text人通口地中梁斜め幅, Me.Button人通口削除, Me.Button人通口保存, Me.Label477, Me.Label476, Me.Label475, Me.Label474, Me.Label473, Me.Label472, Me.Label471, Me.Label470, Me.ButtonLabel人通口配筋計算, Me.Label465, Me.Label464, Me.Label人通口せん断配筋ピッチ検討1, Me.Text人通口せん断配筋ピッチ1, Me.Text人通口斜め配筋径1, Me.Label人通口配筋定着長検討2, Me.Label人通口配筋定着長検討1, Me.Text人通口配筋定着長1, Me.Text人通口配筋定着長2, Me.Label人通口配筋断面積検討1, Me.Label人通口配筋断面積検討2, Me.Label人通口配筋必要断面積1, Me.Label人通口配筋必要断面積2, Me.Label人通口配筋断面積2, Me.Label人通口配筋断面積1, Me.Text人通口配筋本数2, Me.Text人通口配筋本数1, Me.Combo人通口配筋径2, Me.Combo人通口配筋径1, Me.Text人通口配筋距離2, Me.Text人通口配筋距離1, Me.Label451, Me.Label450, Me.Label449, Me.Label448, Me.Label447, Me.Label446, Me.Label445, Me.Label444, Me.Label443, Me.Label442, Me.Label441, Me.Label440, Me.Label439, Me.Label438, Me.Label437, Me.Label436, Me.Label435, Me.Label434, Me.Label433, Me.Text人通口開口部高, Me.Text人通口開口部幅, Me.Text人通口符号, Me.Label432, Me.PictureBox43, Me.PictureBox42, Me.GroupBox61, Me.Button人通口DD, Me.Label419, Me.GroupBox63, Me.Text人通口基礎梁上d2, Me.PictureBox41, Me.Text人通口基礎梁上DD2, Me.Label429, Me.Label428, Me.Text人通口基礎梁上d1, Me.Label427, Me.Label人通口基礎梁下鉄筋断面, Me.Label人通口基礎梁上鉄筋断面, Me.Text人通口基礎梁上DD1, Me.Text人通口基礎梁下本数, Me.Text人通口基礎梁上本数, Me.Button人通口基礎梁仕様計算, Me.Combo人通口基礎梁下径, Me.Combo人通口基礎梁上径, Me.Label424, Me.Label423, Me.Label422, Me.Label421, Me.Label420, Me.Text人通口基礎梁根入深, Me.Text人通口基礎梁地上高, Me.Label418, Me.Label417, Me.Label416, Me.Text人通口基礎符号, Me.GroupBox60, Me.Label406, Me.Label407, Me.Label408, Me.Label409, Me.Label410, Me.Label411, Me.Label412, Me.Label413, Me.Label414, Me.Label415, Me.ButtondL計算, Me.Labelフック有無, Me.GroupBox66, Me.Comboあばら筋フック, Me.Label457, Me.Label458, Me.Label459, Me.Label460, Me.Label461})
        Me.Panel人通口.Location = New System.Drawing.Point(0, 0)
        Me.Panel人通口.Size = New System.Drawing.Size(842, 574)
        Me.Panel人通口.Name = "Panel人通口"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio人通口符号1, Me.Radio人通口符号2, Me.Radio人通口符号3, Me.Radio人通口符号4, Me.Radio人通口符号5, Me.Radio人通口符号6, Me.Radio人通口符号7, Me.Radio人通口符号8, Me.Radio人通口符号9, Me.Radio人通口符号10})
        Me.GroupBox19.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(160, 244)
        Me.GroupBox19.TabIndex = 862
        Me.GroupBox19.Text = "GroupBox19"
        '
        'Radio人通口符号1
        '
        Me.Radio人通口符号1.Location = New System.Drawing.Point(8, 18)
        Me.Radio人通口符号1.Name = "Radio人通口符号1"
        Me.Radio人通口符号1.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号1.TabIndex = 863
        Me.Radio人通口符号1.UseVisualStyleBackColor = True
        '
        'Radio人通口符号2
        '
        Me.Radio人通口符号2.Location = New System.Drawing.Point(8, 40)
        Me.Radio人通口符号2.Name = "Radio人通口符号2"
        Me.Radio人通口符号2.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号2.TabIndex = 864
        Me.Radio人通口符号2.UseVisualStyleBackColor = True
        '
        'Radio人通口符号3
        '
        Me.Radio人通口符号3.Location = New System.Drawing.Point(8, 62)
        Me.Radio人通口符号3.Name = "Radio人通口符号3"
        Me.Radio人通口符号3.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号3.TabIndex = 865
        Me.Radio人通口符号3.UseVisualStyleBackColor = True
        '
        'Radio人通口符号4
        '
        Me.Radio人通口符号4.Location = New System.Drawing.Point(8, 84)
        Me.Radio人通口符号4.Name = "Radio人通口符号4"
        Me.Radio人通口符号4.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号4.TabIndex = 866
        Me.Radio人通口符号4.UseVisualStyleBackColor = True
        '
        'Radio人通口符号5
        '
        Me.Radio人通口符号5.Location = New System.Drawing.Point(8, 106)
        Me.Radio人通口符号5.Name = "Radio人通口符号5"
        Me.Radio人通口符号5.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号5.TabIndex = 867
        Me.Radio人通口符号5.UseVisualStyleBackColor = True
        '
        'Radio人通口符号6
        '
        Me.Radio人通口符号6.Location = New System.Drawing.Point(8, 128)
        Me.Radio人通口符号6.Name = "Radio人通口符号6"
        Me.Radio人通口符号6.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号6.TabIndex = 868
        Me.Radio人通口符号6.UseVisualStyleBackColor = True
        '
        'Radio人通口符号7
        '
        Me.Radio人通口符号7.Location = New System.Drawing.Point(8, 150)
        Me.Radio人通口符号7.Name = "Radio人通口符号7"
        Me.Radio人通口符号7.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号7.TabIndex = 869
        Me.Radio人通口符号7.UseVisualStyleBackColor = True
        '
        'Radio人通口符号8
        '
        Me.Radio人通口符号8.Location = New System.Drawing.Point(8, 172)
        Me.Radio人通口符号8.Name = "Radio人通口符号8"
        Me.Radio人通口符号8.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号8.TabIndex = 870
        Me.Radio人通口符号8.UseVisualStyleBackColor = True
        '
        'Radio人通口符号9
        '
        Me.Radio人通口符号9.Location = New System.Drawing.Point(8, 194)
        Me.Radio人通口符号9.Name = "Radio人通口符号9"
        Me.Radio人通口符号9.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号9.TabIndex = 871
        Me.Radio人通口符号9.UseVisualStyleBackColor = True
        '
        'Radio人通口符号10
        '
        Me.Radio人通口符号10.Location = New System.Drawing.Point(8, 216)
        Me.Radio人通口符号10.Name = "Radio人通口符号10"
        Me.Radio人通口符号10.Size = New System.Drawing.Size(140, 20)
        Me.Radio人通口符号10.TabIndex = 872
        Me.Radio人通口符号10.UseVisualStyleBackColor = True
        '
        'GroupBox62
        '
        Me.GroupBox62.Location = New System.Drawing.Point(172, 4)
        Me.GroupBox62.Name = "GroupBox62"
        Me.GroupBox62.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox62.TabIndex = 873
        Me.GroupBox62.Text = "GroupBox62"
        '
        'PictureBox44
        '
        Me.PictureBox44.Location = New System.Drawing.Point(320, 4)
        Me.PictureBox44.Name = "PictureBox44"
        Me.PictureBox44.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox44.TabIndex = 874
        '
        'Label454
        '
        Me.Label454.Location = New System.Drawing.Point(388, 4)
        Me.Label454.Name = "Label454"
        Me.Label454.Size = New System.Drawing.Size(130, 20)
        Me.Label454.TabIndex = 875
        Me.Label454.Text = "Label454"
        '
        'Text人通口せん断配筋径
        '
        Me.Text人通口せん断配筋径.Location = New System.Drawing.Point(526, 4)
        Me.Text人通口せん断配筋径.Name = "Text人通口せん断配筋径"
        Me.Text人通口せん断配筋径.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口せん断配筋径.TabIndex = 876
        '
        'Label453
        '
        Me.Label453.Location = New System.Drawing.Point(634, 4)
        Me.Label453.Name = "Label453"
        Me.Label453.Size = New System.Drawing.Size(130, 20)
        Me.Label453.TabIndex = 877
        Me.Label453.Text = "Label453"
        '
        'Button人通口斜めせん断登録
        '
        Me.Button人通口斜めせん断登録.Location = New System.Drawing.Point(4, 254)
        Me.Button人通口斜めせん断登録.Name = "Button人通口斜めせん断登録"
        Me.Button人通口斜めせん断登録.Size = New System.Drawing.Size(130, 24)
        Me.Button人通口斜めせん断登録.TabIndex = 878
        Me.Button人通口斜めせん断登録.Text = "人通口斜めせん断登録"
        Me.Button人通口斜めせん断登録.UseVisualStyleBackColor = True
        '
        'Label452
        '
        Me.Label452.Location = New System.Drawing.Point(142, 254)
        Me.Label452.Name = "Label452"
        Me.Label452.Size = New System.Drawing.Size(130, 20)
        Me.Label452.TabIndex = 879
        Me.Label452.Text = "Label452"
        '
        'Text人通口斜め配筋径検討1
        '
        Me.Text人通口斜め配筋径検討1.Location = New System.Drawing.Point(280, 254)
        Me.Text人通口斜め配筋径検討1.Name = "Text人通口斜め配筋径検討1"
        Me.Text人通口斜め配筋径検討1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口斜め配筋径検討1.TabIndex = 880
        '
        'GroupBox65
        '
        Me.GroupBox65.Location = New System.Drawing.Point(388, 254)
        Me.GroupBox65.Name = "GroupBox65"
        Me.GroupBox65.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox65.TabIndex = 881
        Me.GroupBox65.Text = "GroupBox65"
        '
        'Label426
        '
        Me.Label426.Location = New System.Drawing.Point(536, 254)
        Me.Label426.Name = "Label426"
        Me.Label426.Size = New System.Drawing.Size(130, 20)
        Me.Label426.TabIndex = 882
        Me.Label426.Text = "Label426"
        '
        'Text人通口基礎梁地上高2
        '
        Me.Text人通口基礎梁地上高2.Location = New System.Drawing.Point(674, 254)
        Me.Text人通口基礎梁地上高2.Name = "Text人通口基礎梁地上高2"
        Me.Text人通口基礎梁地上高2.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁地上高2.TabIndex = 883
        '
        'GroupBox64
        '
        Me.GroupBox64.Location = New System.Drawing.Point(4, 300)
        Me.GroupBox64.Name = "GroupBox64"
        Me.GroupBox64.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox64.TabIndex = 884
        Me.GroupBox64.Text = "GroupBox64"
        '
        'Text人通口スラブ厚
        '
        Me.Text人通口スラブ厚.Location = New System.Drawing.Point(152, 300)
        Me.Text人通口スラブ厚.Name = "Text人通口スラブ厚"
        Me.Text人通口スラブ厚.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口スラブ厚.TabIndex = 885
        '
        'Label425
        '
        Me.Label425.Location = New System.Drawing.Point(260, 300)
        Me.Label425.Name = "Label425"
        Me.Label425.Size = New System.Drawing.Size(130, 20)
        Me.Label425.TabIndex = 886
        Me.Label425.Text = "Label425"
        '
        'Label467
        '
        Me.Label467.Location = New System.Drawing.Point(398, 300)
        Me.Label467.Name = "Label467"
        Me.Label467.Size = New System.Drawing.Size(130, 20)
        Me.Label467.TabIndex = 887
        Me.Label467.Text = "Label467"
        '
        'Label468
        '
        Me.Label468.Location = New System.Drawing.Point(536, 300)
        Me.Label468.Name = "Label468"
        Me.Label468.Size = New System.Drawing.Size(130, 20)
        Me.Label468.TabIndex = 888
        Me.Label468.Text = "Label468"
        '
        'Text人通口地中梁深
        '
        Me.Text人通口地中梁深.Location = New System.Drawing.Point(674, 300)
        Me.Text人通口地中梁深.Name = "Text人通口地中梁深"
        Me.Text人通口地中梁深.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口地中梁深.TabIndex = 889
        '
        'Text人通口地中梁底幅
        '
        Me.Text人通口地中梁底幅.Location = New System.Drawing.Point(4, 346)
        Me.Text人通口地中梁底幅.Name = "Text人通口地中梁底幅"
        Me.Text人通口地中梁底幅.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口地中梁底幅.TabIndex = 890
        '
        'Label469
        '
        Me.Label469.Location = New System.Drawing.Point(112, 346)
        Me.Label469.Name = "Label469"
        Me.Label469.Size = New System.Drawing.Size(130, 20)
        Me.Label469.TabIndex = 891
        Me.Label469.Text = "Label469"
        '
        'Text人通口地中梁斜め幅
        '
        Me.Text人通口地中梁斜め幅.Location = New System.Drawing.Point(250, 346)
        Me.Text人通口地中梁斜め幅.Name = "Text人通口地中梁斜め幅"
        Me.Text人通口地中梁斜め幅.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口地中梁斜め幅.TabIndex = 892
        '
        'Button人通口削除
        '
        Me.Button人通口削除.Location = New System.Drawing.Point(358, 346)
        Me.Button人通口削除.Name = "Button人通口削除"
        Me.Button人通口削除.Size = New System.Drawing.Size(130, 24)
        Me.Button人通口削除.TabIndex = 893
        Me.Button人通口削除.Text = "人通口削除"
        Me.Button人通口削除.UseVisualStyleBackColor = True
        '
        'Button人通口保存
        '
        Me.Button人通口保存.Location = New System.Drawing.Point(496, 346)
        Me.Button人通口保存.Name = "Button人通口保存"
        Me.Button人通口保存.Size = New System.Drawing.Size(130, 24)
        Me.Button人通口保存.TabIndex = 894
        Me.Button人通口保存.Text = "人通口保存"
        Me.Button人通口保存.UseVisualStyleBackColor = True
        '
        'Label477
        '
        Me.Label477.Location = New System.Drawing.Point(634, 346)
        Me.Label477.Name = "Label477"
        Me.Label477.Size = New System.Drawing.Size(130, 20)
        Me.Label477.TabIndex = 895
        Me.Label477.Text = "Label477"
        '
        'Label476
        '
        Me.Label476.Location = New System.Drawing.Point(4, 376)
        Me.Label476.Name = "Label476"
        Me.Label476.Size = New System.Drawing.Size(130, 20)
        Me.Label476.TabIndex = 896
        Me.Label476.Text = "Label476"
        '
        'Label475
        '
        Me.Label475.Location = New System.Drawing.Point(142, 376)
        Me.Label475.Name = "Label475"
        Me.Label475.Size = New System.Drawing.Size(130, 20)
        Me.Label475.TabIndex = 897
        Me.Label475.Text = "Label475"
        '
        'Label474
        '
        Me.Label474.Location = New System.Drawing.Point(280, 376)
        Me.Label474.Name = "Label474"
        Me.Label474.Size = New System.Drawing.Size(130, 20)
        Me.Label474.TabIndex = 898
        Me.Label474.Text = "Label474"
        '
        'Label473
        '
        Me.Label473.Location = New System.Drawing.Point(418, 376)
        Me.Label473.Name = "Label473"
        Me.Label473.Size = New System.Drawing.Size(130, 20)
        Me.Label473.TabIndex = 899
        Me.Label473.Text = "Label473"
        '
        'Label472
        '
        Me.Label472.Location = New System.Drawing.Point(556, 376)
        Me.Label472.Name = "Label472"
        Me.Label472.Size = New System.Drawing.Size(130, 20)
        Me.Label472.TabIndex = 900
        Me.Label472.Text = "Label472"
        '
        'Label471
        '
        Me.Label471.Location = New System.Drawing.Point(4, 402)
        Me.Label471.Name = "Label471"
        Me.Label471.Size = New System.Drawing.Size(130, 20)
        Me.Label471.TabIndex = 901
        Me.Label471.Text = "Label471"
        '
        'Label470
        '
        Me.Label470.Location = New System.Drawing.Point(142, 402)
        Me.Label470.Name = "Label470"
        Me.Label470.Size = New System.Drawing.Size(130, 20)
        Me.Label470.TabIndex = 902
        Me.Label470.Text = "Label470"
        '
        'ButtonLabel人通口配筋計算
        '
        Me.ButtonLabel人通口配筋計算.Location = New System.Drawing.Point(280, 402)
        Me.ButtonLabel人通口配筋計算.Name = "ButtonLabel人通口配筋計算"
        Me.ButtonLabel人通口配筋計算.Size = New System.Drawing.Size(130, 24)
        Me.ButtonLabel人通口配筋計算.TabIndex = 903
        Me.ButtonLabel人通口配筋計算.Text = "Label人通口配筋計算"
        Me.ButtonLabel人通口配筋計算.UseVisualStyleBackColor = True
        '
        'Label465
        '
        Me.Label465.Location = New System.Drawing.Point(418, 402)
        Me.Label465.Name = "Label465"
        Me.Label465.Size = New System.Drawing.Size(130, 20)
        Me.Label465.TabIndex = 904
        Me.Label465.Text = "Label465"
        '
        'Label464
        '
        Me.Label464.Location = New System.Drawing.Point(556, 402)
        Me.Label464.Name = "Label464"
        Me.Label464.Size = New System.Drawing.Size(130, 20)
        Me.Label464.TabIndex = 905
        Me.Label464.Text = "Label464"
        '
        'Label人通口せん断配筋ピッチ検討1
        '
        Me.Label人通口せん断配筋ピッチ検討1.Location = New System.Drawing.Point(4, 432)
        Me.Label人通口せん断配筋ピッチ検討1.Name = "Label人通口せん断配筋ピッチ検討1"
        Me.Label人通口せん断配筋ピッチ検討1.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口せん断配筋ピッチ検討1.TabIndex = 906
        '
        'Text人通口せん断配筋ピッチ1
        '
        Me.Text人通口せん断配筋ピッチ1.Location = New System.Drawing.Point(142, 432)
        Me.Text人通口せん断配筋ピッチ1.Name = "Text人通口せん断配筋ピッチ1"
        Me.Text人通口せん断配筋ピッチ1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口せん断配筋ピッチ1.TabIndex = 907
        '
        'Text人通口斜め配筋径1
        '
        Me.Text人通口斜め配筋径1.Location = New System.Drawing.Point(250, 432)
        Me.Text人通口斜め配筋径1.Name = "Text人通口斜め配筋径1"
        Me.Text人通口斜め配筋径1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口斜め配筋径1.TabIndex = 908
        '
        'Label人通口配筋定着長検討2
        '
        Me.Label人通口配筋定着長検討2.Location = New System.Drawing.Point(358, 432)
        Me.Label人通口配筋定着長検討2.Name = "Label人通口配筋定着長検討2"
        Me.Label人通口配筋定着長検討2.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋定着長検討2.TabIndex = 909
        '
        'Label人通口配筋定着長検討1
        '
        Me.Label人通口配筋定着長検討1.Location = New System.Drawing.Point(496, 432)
        Me.Label人通口配筋定着長検討1.Name = "Label人通口配筋定着長検討1"
        Me.Label人通口配筋定着長検討1.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋定着長検討1.TabIndex = 910
        '
        'Text人通口配筋定着長1
        '
        Me.Text人通口配筋定着長1.Location = New System.Drawing.Point(634, 432)
        Me.Text人通口配筋定着長1.Name = "Text人通口配筋定着長1"
        Me.Text人通口配筋定着長1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口配筋定着長1.TabIndex = 911
        '
        'Text人通口配筋定着長2
        '
        Me.Text人通口配筋定着長2.Location = New System.Drawing.Point(4, 458)
        Me.Text人通口配筋定着長2.Name = "Text人通口配筋定着長2"
        Me.Text人通口配筋定着長2.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口配筋定着長2.TabIndex = 912
        '
        'Label人通口配筋断面積検討1
        '
        Me.Label人通口配筋断面積検討1.Location = New System.Drawing.Point(112, 458)
        Me.Label人通口配筋断面積検討1.Name = "Label人通口配筋断面積検討1"
        Me.Label人通口配筋断面積検討1.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋断面積検討1.TabIndex = 913
        '
        'Label人通口配筋断面積検討2
        '
        Me.Label人通口配筋断面積検討2.Location = New System.Drawing.Point(250, 458)
        Me.Label人通口配筋断面積検討2.Name = "Label人通口配筋断面積検討2"
        Me.Label人通口配筋断面積検討2.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋断面積検討2.TabIndex = 914
        '
        'Label人通口配筋必要断面積1
        '
        Me.Label人通口配筋必要断面積1.Location = New System.Drawing.Point(388, 458)
        Me.Label人通口配筋必要断面積1.Name = "Label人通口配筋必要断面積1"
        Me.Label人通口配筋必要断面積1.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋必要断面積1.TabIndex = 915
        '
        'Label人通口配筋必要断面積2
        '
        Me.Label人通口配筋必要断面積2.Location = New System.Drawing.Point(526, 458)
        Me.Label人通口配筋必要断面積2.Name = "Label人通口配筋必要断面積2"
        Me.Label人通口配筋必要断面積2.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋必要断面積2.TabIndex = 916
        '
        'Label人通口配筋断面積2
        '
        Me.Label人通口配筋断面積2.Location = New System.Drawing.Point(664, 458)
        Me.Label人通口配筋断面積2.Name = "Label人通口配筋断面積2"
        Me.Label人通口配筋断面積2.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋断面積2.TabIndex = 917
        '
        'Label人通口配筋断面積1
        '
        Me.Label人通口配筋断面積1.Location = New System.Drawing.Point(4, 484)
        Me.Label人通口配筋断面積1.Name = "Label人通口配筋断面積1"
        Me.Label人通口配筋断面積1.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口配筋断面積1.TabIndex = 918
        '
        'Text人通口配筋本数2
        '
        Me.Text人通口配筋本数2.Location = New System.Drawing.Point(142, 484)
        Me.Text人通口配筋本数2.Name = "Text人通口配筋本数2"
        Me.Text人通口配筋本数2.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口配筋本数2.TabIndex = 919
        '
        'Text人通口配筋本数1
        '
        Me.Text人通口配筋本数1.Location = New System.Drawing.Point(250, 484)
        Me.Text人通口配筋本数1.Name = "Text人通口配筋本数1"
        Me.Text人通口配筋本数1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口配筋本数1.TabIndex = 920
        '
        'Combo人通口配筋径2
        '
        Me.Combo人通口配筋径2.Location = New System.Drawing.Point(358, 484)
        Me.Combo人通口配筋径2.Name = "Combo人通口配筋径2"
        Me.Combo人通口配筋径2.Size = New System.Drawing.Size(120, 20)
        Me.Combo人通口配筋径2.TabIndex = 921
        '
        'Combo人通口配筋径1
        '
        Me.Combo人通口配筋径1.Location = New System.Drawing.Point(486, 484)
        Me.Combo人通口配筋径1.Name = "Combo人通口配筋径1"
        Me.Combo人通口配筋径1.Size = New System.Drawing.Size(120, 20)
        Me.Combo人通口配筋径1.TabIndex = 922
        '
        'Text人通口配筋距離2
        '
        Me.Text人通口配筋距離2.Location = New System.Drawing.Point(614, 484)
        Me.Text人通口配筋距離2.Name = "Text人通口配筋距離2"
        Me.Text人通口配筋距離2.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口配筋距離2.TabIndex = 923
        '
        'Text人通口配筋距離1
        '
        Me.Text人通口配筋距離1.Location = New System.Drawing.Point(4, 510)
        Me.Text人通口配筋距離1.Name = "Text人通口配筋距離1"
        Me.Text人通口配筋距離1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口配筋距離1.TabIndex = 924
        '
        'Label451
        '
        Me.Label451.Location = New System.Drawing.Point(112, 510)
        Me.Label451.Name = "Label451"
        Me.Label451.Size = New System.Drawing.Size(130, 20)
        Me.Label451.TabIndex = 925
        Me.Label451.Text = "Label451"
        '
        'Label450
        '
        Me.Label450.Location = New System.Drawing.Point(250, 510)
        Me.Label450.Name = "Label450"
        Me.Label450.Size = New System.Drawing.Size(130, 20)
        Me.Label450.TabIndex = 926
        Me.Label450.Text = "Label450"
        '
        'Label449
        '
        Me.Label449.Location = New System.Drawing.Point(388, 510)
        Me.Label449.Name = "Label449"
        Me.Label449.Size = New System.Drawing.Size(130, 20)
        Me.Label449.TabIndex = 927
        Me.Label449.Text = "Label449"
        '
        'Label448
        '
        Me.Label448.Location = New System.Drawing.Point(526, 510)
        Me.Label448.Name = "Label448"
        Me.Label448.Size = New System.Drawing.Size(130, 20)
        Me.Label448.TabIndex = 928
        Me.Label448.Text = "Label448"
        '
        'Label447
        '
        Me.Label447.Location = New System.Drawing.Point(664, 510)
        Me.Label447.Name = "Label447"
        Me.Label447.Size = New System.Drawing.Size(130, 20)
        Me.Label447.TabIndex = 929
        Me.Label447.Text = "Label447"
        '
        'Label446
        '
        Me.Label446.Location = New System.Drawing.Point(4, 536)
        Me.Label446.Name = "Label446"
        Me.Label446.Size = New System.Drawing.Size(130, 20)
        Me.Label446.TabIndex = 930
        Me.Label446.Text = "Label446"
        '
        'Label445
        '
        Me.Label445.Location = New System.Drawing.Point(142, 536)
        Me.Label445.Name = "Label445"
        Me.Label445.Size = New System.Drawing.Size(130, 20)
        Me.Label445.TabIndex = 931
        Me.Label445.Text = "Label445"
        '
        'Label444
        '
        Me.Label444.Location = New System.Drawing.Point(280, 536)
        Me.Label444.Name = "Label444"
        Me.Label444.Size = New System.Drawing.Size(130, 20)
        Me.Label444.TabIndex = 932
        Me.Label444.Text = "Label444"
        '
        'Label443
        '
        Me.Label443.Location = New System.Drawing.Point(418, 536)
        Me.Label443.Name = "Label443"
        Me.Label443.Size = New System.Drawing.Size(130, 20)
        Me.Label443.TabIndex = 933
        Me.Label443.Text = "Label443"
        '
        'Label442
        '
        Me.Label442.Location = New System.Drawing.Point(556, 536)
        Me.Label442.Name = "Label442"
        Me.Label442.Size = New System.Drawing.Size(130, 20)
        Me.Label442.TabIndex = 934
        Me.Label442.Text = "Label442"
        '
        'Label441
        '
        Me.Label441.Location = New System.Drawing.Point(4, 562)
        Me.Label441.Name = "Label441"
        Me.Label441.Size = New System.Drawing.Size(130, 20)
        Me.Label441.TabIndex = 935
        Me.Label441.Text = "Label441"
        '
        'Label440
        '
        Me.Label440.Location = New System.Drawing.Point(142, 562)
        Me.Label440.Name = "Label440"
        Me.Label440.Size = New System.Drawing.Size(130, 20)
        Me.Label440.TabIndex = 936
        Me.Label440.Text = "Label440"
        '
        'Label439
        '
        Me.Label439.Location = New System.Drawing.Point(280, 562)
        Me.Label439.Name = "Label439"
        Me.Label439.Size = New System.Drawing.Size(130, 20)
        Me.Label439.TabIndex = 937
        Me.Label439.Text = "Label439"
        '
        'Label438
        '
        Me.Label438.Location = New System.Drawing.Point(418, 562)
        Me.Label438.Name = "Label438"
        Me.Label438.Size = New System.Drawing.Size(130, 20)
        Me.Label438.TabIndex = 938
        Me.Label438.Text = "Label438"
        '
        'Label437
        '
        Me.Label437.Location = New System.Drawing.Point(556, 562)
        Me.Label437.Name = "Label437"
        Me.Label437.Size = New System.Drawing.Size(130, 20)
        Me.Label437.TabIndex = 939
        Me.Label437.Text = "Label437"
        '
        'Label436
        '
        Me.Label436.Location = New System.Drawing.Point(4, 588)
        Me.Label436.Name = "Label436"
        Me.Label436.Size = New System.Drawing.Size(130, 20)
        Me.Label436.TabIndex = 940
        Me.Label436.Text = "Label436"
        '
        'Label435
        '
        Me.Label435.Location = New System.Drawing.Point(142, 588)
        Me.Label435.Name = "Label435"
        Me.Label435.Size = New System.Drawing.Size(130, 20)
        Me.Label435.TabIndex = 941
        Me.Label435.Text = "Label435"
        '
        'Label434
        '
        Me.Label434.Location = New System.Drawing.Point(280, 588)
        Me.Label434.Name = "Label434"
        Me.Label434.Size = New System.Drawing.Size(130, 20)
        Me.Label434.TabIndex = 942
        Me.Label434.Text = "Label434"
        '
        'Label433
        '
        Me.Label433.Location = New System.Drawing.Point(418, 588)
        Me.Label433.Name = "Label433"
        Me.Label433.Size = New System.Drawing.Size(130, 20)
        Me.Label433.TabIndex = 943
        Me.Label433.Text = "Label433"
        '
        'Text人通口開口部高
        '
        Me.Text人通口開口部高.Location = New System.Drawing.Point(556, 588)
        Me.Text人通口開口部高.Name = "Text人通口開口部高"
        Me.Text人通口開口部高.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口開口部高.TabIndex = 944
        '
        'Text人通口開口部幅
        '
        Me.Text人通口開口部幅.Location = New System.Drawing.Point(664, 588)
        Me.Text人通口開口部幅.Name = "Text人通口開口部幅"
        Me.Text人通口開口部幅.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口開口部幅.TabIndex = 945
        '
        'Text人通口符号
        '
        Me.Text人通口符号.Location = New System.Drawing.Point(4, 614)
        Me.Text人通口符号.Name = "Text人通口符号"
        Me.Text人通口符号.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口符号.TabIndex = 946
        '
        'Label432
        '
        Me.Label432.Location = New System.Drawing.Point(112, 614)
        Me.Label432.Name = "Label432"
        Me.Label432.Size = New System.Drawing.Size(130, 20)
        Me.Label432.TabIndex = 947
        Me.Label432.Text = "Label432"
        '
        'PictureBox43
        '
        Me.PictureBox43.Location = New System.Drawing.Point(250, 614)
        Me.PictureBox43.Name = "PictureBox43"
        Me.PictureBox43.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox43.TabIndex = 948
        '
        'PictureBox42
        '
        Me.PictureBox42.Location = New System.Drawing.Point(318, 614)
        Me.PictureBox42.Name = "PictureBox42"
        Me.PictureBox42.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox42.TabIndex = 949
        '
        'GroupBox61
        '
        Me.GroupBox61.Location = New System.Drawing.Point(386, 614)
        Me.GroupBox61.Name = "GroupBox61"
        Me.GroupBox61.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox61.TabIndex = 950
        Me.GroupBox61.Text = "GroupBox61"
        '
        'Button人通口DD
        '
        Me.Button人通口DD.Location = New System.Drawing.Point(534, 614)
        Me.Button人通口DD.Name = "Button人通口DD"
        Me.Button人通口DD.Size = New System.Drawing.Size(130, 24)
        Me.Button人通口DD.TabIndex = 951
        Me.Button人通口DD.Text = "人通口DD"
        Me.Button人通口DD.UseVisualStyleBackColor = True
        '
        'Label419
        '
        Me.Label419.Location = New System.Drawing.Point(672, 614)
        Me.Label419.Name = "Label419"
        Me.Label419.Size = New System.Drawing.Size(130, 20)
        Me.Label419.TabIndex = 952
        Me.Label419.Text = "Label419"
        '
        'GroupBox63
        '
        Me.GroupBox63.Location = New System.Drawing.Point(4, 660)
        Me.GroupBox63.Name = "GroupBox63"
        Me.GroupBox63.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox63.TabIndex = 953
        Me.GroupBox63.Text = "GroupBox63"
        '
        'Text人通口基礎梁上d2
        '
        Me.Text人通口基礎梁上d2.Location = New System.Drawing.Point(152, 660)
        Me.Text人通口基礎梁上d2.Name = "Text人通口基礎梁上d2"
        Me.Text人通口基礎梁上d2.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁上d2.TabIndex = 954
        '
        'PictureBox41
        '
        Me.PictureBox41.Location = New System.Drawing.Point(260, 660)
        Me.PictureBox41.Name = "PictureBox41"
        Me.PictureBox41.Size = New System.Drawing.Size(60, 40)
        Me.PictureBox41.TabIndex = 955
        '
        'Text人通口基礎梁上DD2
        '
        Me.Text人通口基礎梁上DD2.Location = New System.Drawing.Point(328, 660)
        Me.Text人通口基礎梁上DD2.Name = "Text人通口基礎梁上DD2"
        Me.Text人通口基礎梁上DD2.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁上DD2.TabIndex = 956
        '
        'Label429
        '
        Me.Label429.Location = New System.Drawing.Point(436, 660)
        Me.Label429.Name = "Label429"
        Me.Label429.Size = New System.Drawing.Size(130, 20)
        Me.Label429.TabIndex = 957
        Me.Label429.Text = "Label429"
        '
        'Label428
        '
        Me.Label428.Location = New System.Drawing.Point(574, 660)
        Me.Label428.Name = "Label428"
        Me.Label428.Size = New System.Drawing.Size(130, 20)
        Me.Label428.TabIndex = 958
        Me.Label428.Text = "Label428"
        '
        'Text人通口基礎梁上d1
        '
        Me.Text人通口基礎梁上d1.Location = New System.Drawing.Point(712, 660)
        Me.Text人通口基礎梁上d1.Name = "Text人通口基礎梁上d1"
        Me.Text人通口基礎梁上d1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁上d1.TabIndex = 959
        '
        'Label427
        '
        Me.Label427.Location = New System.Drawing.Point(4, 706)
        Me.Label427.Name = "Label427"
        Me.Label427.Size = New System.Drawing.Size(130, 20)
        Me.Label427.TabIndex = 960
        Me.Label427.Text = "Label427"
        '
        'Label人通口基礎梁下鉄筋断面
        '
        Me.Label人通口基礎梁下鉄筋断面.Location = New System.Drawing.Point(142, 706)
        Me.Label人通口基礎梁下鉄筋断面.Name = "Label人通口基礎梁下鉄筋断面"
        Me.Label人通口基礎梁下鉄筋断面.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口基礎梁下鉄筋断面.TabIndex = 961
        '
        'Label人通口基礎梁上鉄筋断面
        '
        Me.Label人通口基礎梁上鉄筋断面.Location = New System.Drawing.Point(280, 706)
        Me.Label人通口基礎梁上鉄筋断面.Name = "Label人通口基礎梁上鉄筋断面"
        Me.Label人通口基礎梁上鉄筋断面.Size = New System.Drawing.Size(130, 20)
        Me.Label人通口基礎梁上鉄筋断面.TabIndex = 962
        '
        'Text人通口基礎梁上DD1
        '
        Me.Text人通口基礎梁上DD1.Location = New System.Drawing.Point(418, 706)
        Me.Text人通口基礎梁上DD1.Name = "Text人通口基礎梁上DD1"
        Me.Text人通口基礎梁上DD1.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁上DD1.TabIndex = 963
        '
        'Text人通口基礎梁下本数
        '
        Me.Text人通口基礎梁下本数.Location = New System.Drawing.Point(526, 706)
        Me.Text人通口基礎梁下本数.Name = "Text人通口基礎梁下本数"
        Me.Text人通口基礎梁下本数.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁下本数.TabIndex = 964
        '
        'Text人通口基礎梁上本数
        '
        Me.Text人通口基礎梁上本数.Location = New System.Drawing.Point(634, 706)
        Me.Text人通口基礎梁上本数.Name = "Text人通口基礎梁上本数"
        Me.Text人通口基礎梁上本数.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁上本数.TabIndex = 965
        '
        'Button人通口基礎梁仕様計算
        '
        Me.Button人通口基礎梁仕様計算.Location = New System.Drawing.Point(4, 732)
        Me.Button人通口基礎梁仕様計算.Name = "Button人通口基礎梁仕様計算"
        Me.Button人通口基礎梁仕様計算.Size = New System.Drawing.Size(130, 24)
        Me.Button人通口基礎梁仕様計算.TabIndex = 966
        Me.Button人通口基礎梁仕様計算.Text = "人通口基礎梁仕様計算"
        Me.Button人通口基礎梁仕様計算.UseVisualStyleBackColor = True
        '
        'Combo人通口基礎梁下径
        '
        Me.Combo人通口基礎梁下径.Location = New System.Drawing.Point(142, 732)
        Me.Combo人通口基礎梁下径.Name = "Combo人通口基礎梁下径"
        Me.Combo人通口基礎梁下径.Size = New System.Drawing.Size(120, 20)
        Me.Combo人通口基礎梁下径.TabIndex = 967
        '
        'Combo人通口基礎梁上径
        '
        Me.Combo人通口基礎梁上径.Location = New System.Drawing.Point(270, 732)
        Me.Combo人通口基礎梁上径.Name = "Combo人通口基礎梁上径"
        Me.Combo人通口基礎梁上径.Size = New System.Drawing.Size(120, 20)
        Me.Combo人通口基礎梁上径.TabIndex = 968
        '
        'Label424
        '
        Me.Label424.Location = New System.Drawing.Point(398, 732)
        Me.Label424.Name = "Label424"
        Me.Label424.Size = New System.Drawing.Size(130, 20)
        Me.Label424.TabIndex = 969
        Me.Label424.Text = "Label424"
        '
        'Label423
        '
        Me.Label423.Location = New System.Drawing.Point(536, 732)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(130, 20)
        Me.Label423.TabIndex = 970
        Me.Label423.Text = "Label423"
        '
        'Label422
        '
        Me.Label422.Location = New System.Drawing.Point(674, 732)
        Me.Label422.Name = "Label422"
        Me.Label422.Size = New System.Drawing.Size(130, 20)
        Me.Label422.TabIndex = 971
        Me.Label422.Text = "Label422"
        '
        'Label421
        '
        Me.Label421.Location = New System.Drawing.Point(4, 762)
        Me.Label421.Name = "Label421"
        Me.Label421.Size = New System.Drawing.Size(130, 20)
        Me.Label421.TabIndex = 972
        Me.Label421.Text = "Label421"
        '
        'Label420
        '
        Me.Label420.Location = New System.Drawing.Point(142, 762)
        Me.Label420.Name = "Label420"
        Me.Label420.Size = New System.Drawing.Size(130, 20)
        Me.Label420.TabIndex = 973
        Me.Label420.Text = "Label420"
        '
        'Text人通口基礎梁根入深
        '
        Me.Text人通口基礎梁根入深.Location = New System.Drawing.Point(280, 762)
        Me.Text人通口基礎梁根入深.Name = "Text人通口基礎梁根入深"
        Me.Text人通口基礎梁根入深.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁根入深.TabIndex = 974
        '
        'Text人通口基礎梁地上高
        '
        Me.Text人通口基礎梁地上高.Location = New System.Drawing.Point(388, 762)
        Me.Text人通口基礎梁地上高.Name = "Text人通口基礎梁地上高"
        Me.Text人通口基礎梁地上高.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎梁地上高.TabIndex = 975
        '
        'Label418
        '
        Me.Label418.Location = New System.Drawing.Point(496, 762)
        Me.Label418.Name = "Label418"
        Me.Label418.Size = New System.Drawing.Size(130, 20)
        Me.Label418.TabIndex = 976
        Me.Label418.Text = "Label418"
        '
        'Label417
        '
        Me.Label417.Location = New System.Drawing.Point(634, 762)
        Me.Label417.Name = "Label417"
        Me.Label417.Size = New System.Drawing.Size(130, 20)
        Me.Label417.TabIndex = 977
        Me.Label417.Text = "Label417"
        '
        'Label416
        '
        Me.Label416.Location = New System.Drawing.Point(4, 788)
        Me.Label416.Name = "Label416"
        Me.Label416.Size = New System.Drawing.Size(130, 20)
        Me.Label416.TabIndex = 978
        Me.Label416.Text = "Label416"
        '
        'Text人通口基礎符号
        '
        Me.Text人通口基礎符号.Location = New System.Drawing.Point(142, 788)
        Me.Text人通口基礎符号.Name = "Text人通口基礎符号"
        Me.Text人通口基礎符号.Size = New System.Drawing.Size(100, 20)
        Me.Text人通口基礎符号.TabIndex = 979
        '
        'GroupBox60
        '
        Me.GroupBox60.Location = New System.Drawing.Point(250, 788)
        Me.GroupBox60.Name = "GroupBox60"
        Me.GroupBox60.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox60.TabIndex = 980
        Me.GroupBox60.Text = "GroupBox60"
        '
        'Label406
        '
        Me.Label406.Location = New System.Drawing.Point(398, 788)
        Me.Label406.Name = "Label406"
        Me.Label406.Size = New System.Drawing.Size(130, 20)
        Me.Label406.TabIndex = 981
        Me.Label406.Text = "Label406"
        '
        'Label407
        '
        Me.Label407.Location = New System.Drawing.Point(536, 788)
        Me.Label407.Name = "Label407"
        Me.Label407.Size = New System.Drawing.Size(130, 20)
        Me.Label407.TabIndex = 982
        Me.Label407.Text = "Label407"
        '
        'Label408
        '
        Me.Label408.Location = New System.Drawing.Point(674, 788)
        Me.Label408.Name = "Label408"
        Me.Label408.Size = New System.Drawing.Size(130, 20)
        Me.Label408.TabIndex = 983
        Me.Label408.Text = "Label408"
        '
        'Label409
        '
        Me.Label409.Location = New System.Drawing.Point(4, 834)
        Me.Label409.Name = "Label409"
        Me.Label409.Size = New System.Drawing.Size(130, 20)
        Me.Label409.TabIndex = 984
        Me.Label409.Text = "Label409"
        '
        'Label410
        '
        Me.Label410.Location = New System.Drawing.Point(142, 834)
        Me.Label410.Name = "Label410"
        Me.Label410.Size = New System.Drawing.Size(130, 20)
        Me.Label410.TabIndex = 985
        Me.Label410.Text = "Label410"
        '
        'Label411
        '
        Me.Label411.Location = New System.Drawing.Point(280, 834)
        Me.Label411.Name = "Label411"
        Me.Label411.Size = New System.Drawing.Size(130, 20)
        Me.Label411.TabIndex = 986
        Me.Label411.Text = "Label411"
        '
        'Label412
        '
        Me.Label412.Location = New System.Drawing.Point(418, 834)
        Me.Label412.Name = "Label412"
        Me.Label412.Size = New System.Drawing.Size(130, 20)
        Me.Label412.TabIndex = 987
        Me.Label412.Text = "Label412"
        '
        'Label413
        '
        Me.Label413.Location = New System.Drawing.Point(556, 834)
        Me.Label413.Name = "Label413"
        Me.Label413.Size = New System.Drawing.Size(130, 20)
        Me.Label413.TabIndex = 988
        Me.Label413.Text = "Label413"
        '
        'Label414
        '
        Me.Label414.Location = New System.Drawing.Point(4, 860)
        Me.Label414.Name = "Label414"
        Me.Label414.Size = New System.Drawing.Size(130, 20)
        Me.Label414.TabIndex = 989
        Me.Label414.Text = "Label414"
        '
        'Label415
        '
        Me.Label415.Location = New System.Drawing.Point(142, 860)
        Me.Label415.Name = "Label415"
        Me.Label415.Size = New System.Drawing.Size(130, 20)
        Me.Label415.TabIndex = 990
        Me.Label415.Text = "Label415"
        '
        'ButtondL計算
        '
        Me.ButtondL計算.Location = New System.Drawing.Point(280, 860)
        Me.ButtondL計算.Name = "ButtondL計算"
        Me.ButtondL計算.Size = New System.Drawing.Size(130, 24)
        Me.ButtondL計算.TabIndex = 991
        Me.ButtondL計算.Text = "dL計算"
        Me.ButtondL計算.UseVisualStyleBackColor = True
        '
        'Labelフック有無
        '
        Me.Labelフック有無.Location = New System.Drawing.Point(418, 860)
        Me.Labelフック有無.Name = "Labelフック有無"
        Me.Labelフック有無.Size = New System.Drawing.Size(130, 20)
        Me.Labelフック有無.TabIndex = 992
        '
        'GroupBox66
        '
        Me.GroupBox66.Location = New System.Drawing.Point(556, 860)
        Me.GroupBox66.Name = "GroupBox66"
        Me.GroupBox66.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox66.TabIndex = 993
        Me.GroupBox66.Text = "GroupBox66"
        '
        'Comboあばら筋フック
        '
        Me.Comboあばら筋フック.Location = New System.Drawing.Point(4, 906)
        Me.Comboあばら筋フック.Name = "Comboあばら筋フック"
        Me.Comboあばら筋フック.Size = New System.Drawing.Size(120, 20)
        Me.Comboあばら筋フック.TabIndex = 994
        '
        'Label457
        '
        Me.Label457.Location = New System.Drawing.Point(132, 906)
        Me.Label457.Name = "Label457"
        Me.Label457.Size = New System.Drawing.Size(130, 20)
        Me.Label457.TabIndex = 995
        Me.Label457.Text = "Label457"
        '
        'Label458
        '
        Me.Label458.Location = New System.Drawing.Point(270, 906)
        Me.Label458.Name = "Label458"
        Me.Label458.Size = New System.Drawing.Size(130, 20)
        Me.Label458.TabIndex = 996
        Me.Label458.Text = "Label458"
        '
        'Label459
        '
        Me.Label459.Location = New System.Drawing.Point(408, 906)
        Me.Label459.Name = "Label459"
        Me.Label459.Size = New System.Drawing.Size(130, 20)
        Me.Label459.TabIndex = 997
        Me.Label459.Text = "Label459"
        '
        'Label460
        '
        Me.Label460.Location = New System.Drawing.Point(546, 906)
        Me.Label460.Name = "Label460"
        Me.Label460.Size = New System.Drawing.Size(130, 20)
        Me.Label460.TabIndex = 998
        Me.Label460.Text = "Label460"
        '
        'Label461
        '
        Me.Label461.Location = New System.Drawing.Point(684, 906)
        Me.Label461.Name = "Label461"
        Me.Label461.Size = New System.Drawing.Size(130, 20)
        Me.Label461.TabIndex = 999
        Me.Label461.Text = "Label461"
        '
        'Panel並替
        '
        Me.Panel並替.AutoScroll = True
        Me.Panel並替.Controls.AddRange(New System.Windows.Forms.Control() {Me.Check並替, Me.Button並替戻る, Me.Button並替登録, Me.Button並替下移動, Me.Button並替上移動, Me.List並替, Me.Label伝言, Me.Label伝言2})
        Me.Panel並替.Location = New System.Drawing.Point(40, 30)
        Me.Panel並替.Size = New System.Drawing.Size(440, 300)
        Me.Panel並替.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel並替.Visible = False
        Me.Panel並替.Name = "Panel並替"
        '
        'Check並替
        '
        Me.Check並替.Location = New System.Drawing.Point(4, 4)
        Me.Check並替.Name = "Check並替"
        Me.Check並替.Size = New System.Drawing.Size(150, 20)
        Me.Check並替.TabIndex = 1000
        Me.Check並替.Text = "並替"
        Me.Check並替.UseVisualStyleBackColor = True
        '
        'Button並替戻る
        '
        Me.Button並替戻る.Location = New System.Drawing.Point(162, 4)
        Me.Button並替戻る.Name = "Button並替戻る"
        Me.Button並替戻る.Size = New System.Drawing.Size(130, 24)
        Me.Button並替戻る.TabIndex = 1001
        Me.Button並替戻る.Text = "並替戻る"
        Me.Button並替戻る.Tag = "11"
        Me.Button並替戻る.UseVisualStyleBackColor = True
        '
        'Button並替登録
        '
        Me.Button並替登録.Location = New System.Drawing.Point(4, 34)
        Me.Button並替登録.Name = "Button並替登録"
        Me.Button並替登録.Size = New System.Drawing.Size(130, 24)
        Me.Button並替登録.TabIndex = 1002
        Me.Button並替登録.Tag = "10"
        Me.Button並替登録.UseVisualStyleBackColor = True
        '
        'Button並替下移動
        '
        Me.Button並替下移動.Location = New System.Drawing.Point(142, 34)
        Me.Button並替下移動.Name = "Button並替下移動"
        Me.Button並替下移動.Size = New System.Drawing.Size(130, 24)
        Me.Button並替下移動.TabIndex = 1003
        Me.Button並替下移動.Text = "並替下移動"
        Me.Button並替下移動.UseVisualStyleBackColor = True
        '
        'Button並替上移動
        '
        Me.Button並替上移動.Location = New System.Drawing.Point(280, 34)
        Me.Button並替上移動.Name = "Button並替上移動"
        Me.Button並替上移動.Size = New System.Drawing.Size(130, 24)
        Me.Button並替上移動.TabIndex = 1004
        Me.Button並替上移動.Text = "並替上移動"
        Me.Button並替上移動.UseVisualStyleBackColor = True
        '
        'List並替
        '
        Me.List並替.Location = New System.Drawing.Point(4, 64)
        Me.List並替.Name = "List並替"
        Me.List並替.Size = New System.Drawing.Size(160, 80)
        Me.List並替.TabIndex = 1005
        '
        'Label伝言
        '
        Me.Label伝言.Location = New System.Drawing.Point(172, 64)
        Me.Label伝言.Name = "Label伝言"
        Me.Label伝言.Size = New System.Drawing.Size(130, 20)
        Me.Label伝言.TabIndex = 1006
        '
        'Label伝言2
        '
        Me.Label伝言2.Location = New System.Drawing.Point(4, 150)
        Me.Label伝言2.Name = "Label伝言2"
        Me.Label伝言2.Size = New System.Drawing.Size(130, 20)
        Me.Label伝言2.TabIndex = 1007
        '
        'Panel印刷
        '
        Me.Panel印刷.AutoScroll = True
        Me.Panel印刷.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox27, Me.GroupBox28, Me.Numeric部数, Me.Check両面印刷, Me.GroupBox103, Me.GroupBox69, Me.給紙SUBList, Me.Label331, Me.Label334, Me.Label335, Me.プリンター列挙List, Me.Text部数, Me.給紙選択Combo, Me.用紙選択List, Me.Button戻る, Me.Button印刷, Me.Label337, Me.プリンター選択Combo, Me.Checkベタ基礎基礎梁算定, Me.Checkベタ基礎基礎スラブ算定, Me.Checkベタ基礎水平荷重算定, Me.Checkベタ基礎接地圧算定, Me.Checkベタ基礎表紙, Me.Label384, Me.Label383, Me.Label382, Me.Label381, Me.Checkベタ基礎層せん断力, Me.Checkベタ基礎建物重量, Me.Checkベタ基礎面積長さ, Me.Checkベタ基礎頁印刷, Me.Buttonベタ基礎印刷全選択, Me.Label397, Me.Label398, Me.Buttonベタ基礎支持力, Me.Checkベタ基礎人通口算定, Me.Label455})
        Me.Panel印刷.Location = New System.Drawing.Point(252, 200)
        Me.Panel印刷.Size = New System.Drawing.Size(380, 340)
        Me.Panel印刷.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel印刷.Visible = False
        Me.Panel印刷.Name = "Panel印刷"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio単頁印刷, Me.Radio連続印刷, Me.RadioＡ３版印刷})
        Me.GroupBox27.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(160, 90)
        Me.GroupBox27.TabIndex = 1008
        Me.GroupBox27.Text = "GroupBox27"
        '
        'Radio単頁印刷
        '
        Me.Radio単頁印刷.Location = New System.Drawing.Point(8, 18)
        Me.Radio単頁印刷.Name = "Radio単頁印刷"
        Me.Radio単頁印刷.Size = New System.Drawing.Size(140, 20)
        Me.Radio単頁印刷.TabIndex = 1009
        Me.Radio単頁印刷.Text = "単頁印刷"
        Me.Radio単頁印刷.UseVisualStyleBackColor = True
        '
        'Radio連続印刷
        '
        Me.Radio連続印刷.Location = New System.Drawing.Point(8, 40)
        Me.Radio連続印刷.Name = "Radio連続印刷"
        Me.Radio連続印刷.Size = New System.Drawing.Size(140, 20)
        Me.Radio連続印刷.TabIndex = 1010
        Me.Radio連続印刷.Text = "連続印刷"
        Me.Radio連続印刷.UseVisualStyleBackColor = True
        '
        'RadioＡ３版印刷
        '
        Me.RadioＡ３版印刷.Location = New System.Drawing.Point(8, 62)
        Me.RadioＡ３版印刷.Name = "RadioＡ３版印刷"
        Me.RadioＡ３版印刷.Size = New System.Drawing.Size(140, 20)
        Me.RadioＡ３版印刷.TabIndex = 1011
        Me.RadioＡ３版印刷.Text = "Ａ３版印刷"
        Me.RadioＡ３版印刷.UseVisualStyleBackColor = True
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.AddRange(New System.Windows.Forms.Control() {Me.Radio表示プレビュー, Me.Radio表示印刷})
        Me.GroupBox28.Location = New System.Drawing.Point(172, 4)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(160, 68)
        Me.GroupBox28.TabIndex = 1012
        Me.GroupBox28.Text = "GroupBox28"
        '
        'Radio表示プレビュー
        '
        Me.Radio表示プレビュー.Location = New System.Drawing.Point(8, 18)
        Me.Radio表示プレビュー.Name = "Radio表示プレビュー"
        Me.Radio表示プレビュー.Size = New System.Drawing.Size(140, 20)
        Me.Radio表示プレビュー.TabIndex = 1013
        Me.Radio表示プレビュー.Text = "表示プレビュー"
        Me.Radio表示プレビュー.UseVisualStyleBackColor = True
        '
        'Radio表示印刷
        '
        Me.Radio表示印刷.Location = New System.Drawing.Point(8, 40)
        Me.Radio表示印刷.Name = "Radio表示印刷"
        Me.Radio表示印刷.Size = New System.Drawing.Size(140, 20)
        Me.Radio表示印刷.TabIndex = 1014
        Me.Radio表示印刷.Text = "表示印刷"
        Me.Radio表示印刷.UseVisualStyleBackColor = True
        '
        'Numeric部数
        '
        Me.Numeric部数.Location = New System.Drawing.Point(4, 100)
        Me.Numeric部数.Name = "Numeric部数"
        Me.Numeric部数.Size = New System.Drawing.Size(60, 20)
        Me.Numeric部数.TabIndex = 1015
        '
        'Check両面印刷
        '
        Me.Check両面印刷.Location = New System.Drawing.Point(72, 100)
        Me.Check両面印刷.Name = "Check両面印刷"
        Me.Check両面印刷.Size = New System.Drawing.Size(150, 20)
        Me.Check両面印刷.TabIndex = 1016
        Me.Check両面印刷.Text = "両面印刷"
        Me.Check両面印刷.UseVisualStyleBackColor = True
        '
        'GroupBox103
        '
        Me.GroupBox103.Location = New System.Drawing.Point(230, 100)
        Me.GroupBox103.Name = "GroupBox103"
        Me.GroupBox103.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox103.TabIndex = 1017
        Me.GroupBox103.Text = "GroupBox103"
        '
        'GroupBox69
        '
        Me.GroupBox69.Location = New System.Drawing.Point(4, 146)
        Me.GroupBox69.Name = "GroupBox69"
        Me.GroupBox69.Size = New System.Drawing.Size(140, 40)
        Me.GroupBox69.TabIndex = 1018
        Me.GroupBox69.Text = "GroupBox69"
        '
        '給紙SUBList
        '
        Me.給紙SUBList.Location = New System.Drawing.Point(152, 146)
        Me.給紙SUBList.Name = "給紙SUBList"
        Me.給紙SUBList.Size = New System.Drawing.Size(160, 80)
        Me.給紙SUBList.TabIndex = 1019
        '
        'Label331
        '
        Me.Label331.Location = New System.Drawing.Point(4, 232)
        Me.Label331.Name = "Label331"
        Me.Label331.Size = New System.Drawing.Size(130, 20)
        Me.Label331.TabIndex = 1020
        Me.Label331.Text = "Label331"
        '
        'Label334
        '
        Me.Label334.Location = New System.Drawing.Point(142, 232)
        Me.Label334.Name = "Label334"
        Me.Label334.Size = New System.Drawing.Size(130, 20)
        Me.Label334.TabIndex = 1021
        Me.Label334.Text = "Label334"
        '
        'Label335
        '
        Me.Label335.Location = New System.Drawing.Point(4, 258)
        Me.Label335.Name = "Label335"
        Me.Label335.Size = New System.Drawing.Size(130, 20)
        Me.Label335.TabIndex = 1022
        Me.Label335.Text = "Label335"
        '
        'プリンター列挙List
        '
        Me.プリンター列挙List.Location = New System.Drawing.Point(142, 258)
        Me.プリンター列挙List.Name = "プリンター列挙List"
        Me.プリンター列挙List.Size = New System.Drawing.Size(160, 80)
        Me.プリンター列挙List.TabIndex = 1023
        '
        'Text部数
        '
        Me.Text部数.Location = New System.Drawing.Point(4, 344)
        Me.Text部数.Name = "Text部数"
        Me.Text部数.Size = New System.Drawing.Size(100, 20)
        Me.Text部数.TabIndex = 1024
        '
        '給紙選択Combo
        '
        Me.給紙選択Combo.Location = New System.Drawing.Point(112, 344)
        Me.給紙選択Combo.Name = "給紙選択Combo"
        Me.給紙選択Combo.Size = New System.Drawing.Size(120, 20)
        Me.給紙選択Combo.TabIndex = 1025
        '
        '用紙選択List
        '
        Me.用紙選択List.Location = New System.Drawing.Point(4, 370)
        Me.用紙選択List.Name = "用紙選択List"
        Me.用紙選択List.Size = New System.Drawing.Size(160, 80)
        Me.用紙選択List.TabIndex = 1026
        '
        'Button戻る
        '
        Me.Button戻る.Location = New System.Drawing.Point(172, 370)
        Me.Button戻る.Name = "Button戻る"
        Me.Button戻る.Size = New System.Drawing.Size(130, 24)
        Me.Button戻る.TabIndex = 1027
        Me.Button戻る.Text = "戻る"
        Me.Button戻る.UseVisualStyleBackColor = True
        '
        'Button印刷
        '
        Me.Button印刷.Location = New System.Drawing.Point(4, 456)
        Me.Button印刷.Name = "Button印刷"
        Me.Button印刷.Size = New System.Drawing.Size(130, 24)
        Me.Button印刷.TabIndex = 1028
        Me.Button印刷.Text = "印刷"
        Me.Button印刷.UseVisualStyleBackColor = True
        '
        'Label337
        '
        Me.Label337.Location = New System.Drawing.Point(142, 456)
        Me.Label337.Name = "Label337"
        Me.Label337.Size = New System.Drawing.Size(130, 20)
        Me.Label337.TabIndex = 1029
        Me.Label337.Text = "Label337"
        '
        'プリンター選択Combo
        '
        Me.プリンター選択Combo.Location = New System.Drawing.Point(4, 486)
        Me.プリンター選択Combo.Name = "プリンター選択Combo"
        Me.プリンター選択Combo.Size = New System.Drawing.Size(120, 20)
        Me.プリンター選択Combo.TabIndex = 1030
        '
        'Checkベタ基礎基礎梁算定
        '
        Me.Checkベタ基礎基礎梁算定.Location = New System.Drawing.Point(132, 486)
        Me.Checkベタ基礎基礎梁算定.Name = "Checkベタ基礎基礎梁算定"
        Me.Checkベタ基礎基礎梁算定.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎基礎梁算定.TabIndex = 1031
        Me.Checkベタ基礎基礎梁算定.Text = "ベタ基礎基礎梁算定"
        Me.Checkベタ基礎基礎梁算定.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎基礎スラブ算定
        '
        Me.Checkベタ基礎基礎スラブ算定.Location = New System.Drawing.Point(4, 512)
        Me.Checkベタ基礎基礎スラブ算定.Name = "Checkベタ基礎基礎スラブ算定"
        Me.Checkベタ基礎基礎スラブ算定.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎基礎スラブ算定.TabIndex = 1032
        Me.Checkベタ基礎基礎スラブ算定.Text = "ベタ基礎基礎スラブ算定"
        Me.Checkベタ基礎基礎スラブ算定.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎水平荷重算定
        '
        Me.Checkベタ基礎水平荷重算定.Location = New System.Drawing.Point(162, 512)
        Me.Checkベタ基礎水平荷重算定.Name = "Checkベタ基礎水平荷重算定"
        Me.Checkベタ基礎水平荷重算定.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎水平荷重算定.TabIndex = 1033
        Me.Checkベタ基礎水平荷重算定.Text = "ベタ基礎水平荷重算定"
        Me.Checkベタ基礎水平荷重算定.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎接地圧算定
        '
        Me.Checkベタ基礎接地圧算定.Location = New System.Drawing.Point(4, 538)
        Me.Checkベタ基礎接地圧算定.Name = "Checkベタ基礎接地圧算定"
        Me.Checkベタ基礎接地圧算定.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎接地圧算定.TabIndex = 1034
        Me.Checkベタ基礎接地圧算定.Text = "ベタ基礎接地圧算定"
        Me.Checkベタ基礎接地圧算定.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎表紙
        '
        Me.Checkベタ基礎表紙.Location = New System.Drawing.Point(162, 538)
        Me.Checkベタ基礎表紙.Name = "Checkベタ基礎表紙"
        Me.Checkベタ基礎表紙.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎表紙.TabIndex = 1035
        Me.Checkベタ基礎表紙.Text = "ベタ基礎表紙"
        Me.Checkベタ基礎表紙.UseVisualStyleBackColor = True
        '
        'Label384
        '
        Me.Label384.Location = New System.Drawing.Point(4, 564)
        Me.Label384.Name = "Label384"
        Me.Label384.Size = New System.Drawing.Size(130, 20)
        Me.Label384.TabIndex = 1036
        Me.Label384.Text = "Label384"
        '
        'Label383
        '
        Me.Label383.Location = New System.Drawing.Point(142, 564)
        Me.Label383.Name = "Label383"
        Me.Label383.Size = New System.Drawing.Size(130, 20)
        Me.Label383.TabIndex = 1037
        Me.Label383.Text = "Label383"
        '
        'Label382
        '
        Me.Label382.Location = New System.Drawing.Point(4, 590)
        Me.Label382.Name = "Label382"
        Me.Label382.Size = New System.Drawing.Size(130, 20)
        Me.Label382.TabIndex = 1038
        Me.Label382.Text = "Label382"
        '
        'Label381
        '
        Me.Label381.Location = New System.Drawing.Point(142, 590)
        Me.Label381.Name = "Label381"
        Me.Label381.Size = New System.Drawing.Size(130, 20)
        Me.Label381.TabIndex = 1039
        Me.Label381.Text = "Label381"
        '
        'Checkベタ基礎層せん断力
        '
        Me.Checkベタ基礎層せん断力.Location = New System.Drawing.Point(4, 616)
        Me.Checkベタ基礎層せん断力.Name = "Checkベタ基礎層せん断力"
        Me.Checkベタ基礎層せん断力.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎層せん断力.TabIndex = 1040
        Me.Checkベタ基礎層せん断力.Text = "ベタ基礎層せん断力"
        Me.Checkベタ基礎層せん断力.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎建物重量
        '
        Me.Checkベタ基礎建物重量.Location = New System.Drawing.Point(162, 616)
        Me.Checkベタ基礎建物重量.Name = "Checkベタ基礎建物重量"
        Me.Checkベタ基礎建物重量.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎建物重量.TabIndex = 1041
        Me.Checkベタ基礎建物重量.Text = "ベタ基礎建物重量"
        Me.Checkベタ基礎建物重量.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎面積長さ
        '
        Me.Checkベタ基礎面積長さ.Location = New System.Drawing.Point(4, 642)
        Me.Checkベタ基礎面積長さ.Name = "Checkベタ基礎面積長さ"
        Me.Checkベタ基礎面積長さ.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎面積長さ.TabIndex = 1042
        Me.Checkベタ基礎面積長さ.Text = "ベタ基礎面積長さ"
        Me.Checkベタ基礎面積長さ.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎頁印刷
        '
        Me.Checkベタ基礎頁印刷.Location = New System.Drawing.Point(162, 642)
        Me.Checkベタ基礎頁印刷.Name = "Checkベタ基礎頁印刷"
        Me.Checkベタ基礎頁印刷.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎頁印刷.TabIndex = 1043
        Me.Checkベタ基礎頁印刷.Text = "ベタ基礎頁印刷"
        Me.Checkベタ基礎頁印刷.UseVisualStyleBackColor = True
        '
        'Buttonベタ基礎印刷全選択
        '
        Me.Buttonベタ基礎印刷全選択.Location = New System.Drawing.Point(4, 668)
        Me.Buttonベタ基礎印刷全選択.Name = "Buttonベタ基礎印刷全選択"
        Me.Buttonベタ基礎印刷全選択.Size = New System.Drawing.Size(130, 24)
        Me.Buttonベタ基礎印刷全選択.TabIndex = 1044
        Me.Buttonベタ基礎印刷全選択.Text = ml.mzl()
        Me.Buttonベタ基礎印刷全選択.UseVisualStyleBackColor = True
        '
        'Label397
        '
        Me.Label397.Location = New System.Drawing.Point(142, 668)
        Me.Label397.Name = "Label397"
        Me.Label397.Size = New System.Drawing.Size(130, 20)
        Me.Label397.TabIndex = 1045
        Me.Label397.Text = "Label397"
        '
        'Label398
        '
        Me.Label398.Location = New System.Drawing.Point(4, 698)
        Me.Label398.Name = "Label398"
        Me.Label398.Size = New System.Drawing.Size(130, 20)
        Me.Label398.TabIndex = 1046
        Me.Label398.Text = "Label398"
        '
        'Buttonベタ基礎支持力
        '
        Me.Buttonベタ基礎支持力.Location = New System.Drawing.Point(142, 698)
        Me.Buttonベタ基礎支持力.Name = "Buttonベタ基礎支持力"
        Me.Buttonベタ基礎支持力.Size = New System.Drawing.Size(130, 24)
        Me.Buttonベタ基礎支持力.TabIndex = 1047
        Me.Buttonベタ基礎支持力.Text = "ベタ基礎支持力"
        Me.Buttonベタ基礎支持力.UseVisualStyleBackColor = True
        '
        'Checkベタ基礎人通口算定
        '
        Me.Checkベタ基礎人通口算定.Location = New System.Drawing.Point(4, 728)
        Me.Checkベタ基礎人通口算定.Name = "Checkベタ基礎人通口算定"
        Me.Checkベタ基礎人通口算定.Size = New System.Drawing.Size(150, 20)
        Me.Checkベタ基礎人通口算定.TabIndex = 1048
        Me.Checkベタ基礎人通口算定.Text = "ベタ基礎人通口算定"
        Me.Checkベタ基礎人通口算定.UseVisualStyleBackColor = True
        '
        'Label455
        '
        Me.Label455.Location = New System.Drawing.Point(162, 728)
        Me.Label455.Name = "Label455"
        Me.Label455.Size = New System.Drawing.Size(130, 20)
        Me.Label455.TabIndex = 1049
        Me.Label455.Text = "Label455"
        '
        'LineShape89
        '
        Me.LineShape89.Name = "LineShape89"
        '
        'LineShape87
        '
        Me.LineShape87.Name = "LineShape87"
        '
        'LineShape86
        '
        Me.LineShape86.Name = "LineShape86"
        '
        'LineShape85
        '
        Me.LineShape85.Name = "LineShape85"
        '
        'LineShape83
        '
        Me.LineShape83.Name = "LineShape83"
        '
        'LineShape82
        '
        Me.LineShape82.Name = "LineShape82"
        '
        'LineShape81
        '
        Me.LineShape81.Name = "LineShape81"
        '
        'LineShape80
        '
        Me.LineShape80.Name = "LineShape80"
        '
        'LineShape77
        '
        Me.LineShape77.Name = "LineShape77"
        '
        'LineShape60
        '
        Me.LineShape60.Name = "LineShape60"
        '
        'LineShape59
        '
        Me.LineShape59.Name = "LineShape59"
        '
        'LineShape58
        '
        Me.LineShape58.Name = "LineShape58"
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        '
        'LineShape3
        '
        Me.LineShape3.Name = "LineShape3"
        '
        'LineShape4
        '
        Me.LineShape4.Name = "LineShape4"
        '
        'LineShape5
        '
        Me.LineShape5.Name = "LineShape5"
        '
        'LineShape6
        '
        Me.LineShape6.Name = "LineShape6"
        '
        'LineShape26
        '
        Me.LineShape26.Name = "LineShape26"
        '
        'LineShape27
        '
        Me.LineShape27.Name = "LineShape27"
        '
        'LineShape31
        '
        Me.LineShape31.Name = "LineShape31"
        '
        'LineShape34
        '
        Me.LineShape34.Name = "LineShape34"
        '
        'LineShape51
        '
        Me.LineShape51.Name = "LineShape51"
        '
        'LineShape50
        '
        Me.LineShape50.Name = "LineShape50"
        '
        'LineShape49
        '
        Me.LineShape49.Name = "LineShape49"
        '
        'LineShape48
        '
        Me.LineShape48.Name = "LineShape48"
        '
        'LineShape47
        '
        Me.LineShape47.Name = "LineShape47"
        '
        'RectangleShape3
        '
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Location = New System.Drawing.Point(10, 10)
        Me.RectangleShape3.Size = New System.Drawing.Size(100, 60)
        '
        'LineShape46
        '
        Me.LineShape46.Name = "LineShape46"
        '
        'LineShape45
        '
        Me.LineShape45.Name = "LineShape45"
        '
        'LineShape44
        '
        Me.LineShape44.Name = "LineShape44"
        '
        'LineShape43
        '
        Me.LineShape43.Name = "LineShape43"
        '
        'LineShape42
        '
        Me.LineShape42.Name = "LineShape42"
        '
        'LineShape41
        '
        Me.LineShape41.Name = "LineShape41"
        '
        'LineShape40
        '
        Me.LineShape40.Name = "LineShape40"
        '
        'LineShape39
        '
        Me.LineShape39.Name = "LineShape39"
        '
        'LineShape88
        '
        Me.LineShape88.Name = "LineShape88"
        '
        'LineShape84
        '
        Me.LineShape84.Name = "LineShape84"
        '
        'LineShape57
        '
        Me.LineShape57.Name = "LineShape57"
        '
        'LineShape56
        '
        Me.LineShape56.Name = "LineShape56"
        '
        'LineShape55
        '
        Me.LineShape55.Name = "LineShape55"
        '
        'LineShape54
        '
        Me.LineShape54.Name = "LineShape54"
        '
        'LineShape53
        '
        Me.LineShape53.Name = "LineShape53"
        '
        'LineShape52
        '
        Me.LineShape52.Name = "LineShape52"
        '
        'LineShape76
        '
        Me.LineShape76.Name = "LineShape76"
        '
        'LineShape75
        '
        Me.LineShape75.Name = "LineShape75"
        '
        'LineShape74
        '
        Me.LineShape74.Name = "LineShape74"
        '
        'LineShape73
        '
        Me.LineShape73.Name = "LineShape73"
        '
        'LineShape72
        '
        Me.LineShape72.Name = "LineShape72"
        '
        'LineShape71
        '
        Me.LineShape71.Name = "LineShape71"
        '
        'LineShape70
        '
        Me.LineShape70.Name = "LineShape70"
        '
        'LineShape61
        '
        Me.LineShape61.Name = "LineShape61"
        '
        'LineShape62
        '
        Me.LineShape62.Name = "LineShape62"
        '
        'LineShape63
        '
        Me.LineShape63.Name = "LineShape63"
        '
        'LineShape64
        '
        Me.LineShape64.Name = "LineShape64"
        '
        'LineShape65
        '
        Me.LineShape65.Name = "LineShape65"
        '
        'LineShape66
        '
        Me.LineShape66.Name = "LineShape66"
        '
        'LineShape67
        '
        Me.LineShape67.Name = "LineShape67"
        '
        'LineShape68
        '
        Me.LineShape68.Name = "LineShape68"
        '
        'LineShape69
        '
        Me.LineShape69.Name = "LineShape69"
        '
        'RectangleShape5
        '
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Location = New System.Drawing.Point(10, 10)
        Me.RectangleShape5.Size = New System.Drawing.Size(100, 60)
        '
        'LineShape78
        '
        Me.LineShape78.Name = "LineShape78"
        '
        'LineShape95
        '
        Me.LineShape95.Name = "LineShape95"
        '
        'LineShape94
        '
        Me.LineShape94.Name = "LineShape94"
        '
        'LineShape93
        '
        Me.LineShape93.Name = "LineShape93"
        '
        'LineShape92
        '
        Me.LineShape92.Name = "LineShape92"
        '
        'LineShape91
        '
        Me.LineShape91.Name = "LineShape91"
        '
        'LineShape90
        '
        Me.LineShape90.Name = "LineShape90"
        '
        'PrintDocument1
        '
        '
        'PrintDocument2
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        '
        'betakiso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 641)
        Me.Controls.Add(Me.Panel印刷)
        Me.Controls.Add(Me.Panel並替)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "betakiso"
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.Panel印刷.ResumeLayout(False)
        Me.Panel印刷.PerformLayout()
        Me.Panel並替.ResumeLayout(False)
        Me.Panel並替.PerformLayout()
        Me.Panel人通口.ResumeLayout(False)
        Me.Panel人通口.PerformLayout()
        Me.Panel各種計算式.ResumeLayout(False)
        Me.Panel各種計算式.PerformLayout()
        Me.Panel基礎梁.ResumeLayout(False)
        Me.Panel基礎梁.PerformLayout()
        Me.Panelスラブ.ResumeLayout(False)
        Me.Panelスラブ.PerformLayout()
        Me.Panel水平荷重.ResumeLayout(False)
        Me.Panel水平荷重.PerformLayout()
        Me.Panel接地圧.ResumeLayout(False)
        Me.Panel接地圧.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControl1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
