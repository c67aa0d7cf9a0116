' Declares a Windows Forms form as Friend WithEvents fields for its group boxes, labels, text
' boxes, radio buttons, check boxes and buttons, followed by a few private fields that hold
' working state. The class inherits Form, so a control appears only after it has been created and
' added to the Controls collection of the form or of a container on it. Because the control fields
' are WithEvents, any method of the class can handle their events through a Handles clause. The
' private Object, Boolean, Integer and array fields can carry values from one such handler to the
' next. Each of these fields keeps its language default (Nothing, False or 0) until code assigns
' it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend lets any code in the same assembly read or replace these controls. Because the fields
    ''' are WithEvents, assigning a new control to one moves every Handles-clause handler from the
    ''' old instance to the new one. A field that still holds Nothing raises no events.
    ''' </summary>
    Friend WithEvents GroupBox50 As System.Windows.Forms.GroupBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text is always a String, so code that reads these boxes as numbers must parse the
    ''' text itself and handle input that is not a number.
    ''' </summary>
    Friend WithEvents Text準２倍率 As System.Windows.Forms.TextBox
    Friend WithEvents Text準１倍率 As System.Windows.Forms.TextBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Text準１材質 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox51 As System.Windows.Forms.GroupBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents GroupBox52 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons with AutoCheck on exclude each other only among siblings of the same parent
    ''' control. Which of these buttons exclude each other therefore depends on the container each
    ''' one is added to, not on its name or on the order of declaration.
    ''' </summary>
    Friend WithEvents Radio準６５ As System.Windows.Forms.RadioButton
    Friend WithEvents Radio準６４ As System.Windows.Forms.RadioButton
    Friend WithEvents Radio準６３ As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox53 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio準６２ As System.Windows.Forms.RadioButton
    Friend WithEvents Radio準６１ As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox54 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox55 As System.Windows.Forms.GroupBox
    Friend WithEvents Text階高平家 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox56 As System.Windows.Forms.GroupBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Text階高２階 As System.Windows.Forms.TextBox
    Friend WithEvents Text階高１階 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox57 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox58 As System.Windows.Forms.GroupBox
    Friend WithEvents Text横架平家 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox59 As System.Windows.Forms.GroupBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Text横架２階 As System.Windows.Forms.TextBox
    Friend WithEvents Text横架１階 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox60 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox61 As System.Windows.Forms.GroupBox
    Friend WithEvents Text天井平家 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox62 As System.Windows.Forms.GroupBox
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Text天井２階 As System.Windows.Forms.TextBox
    Friend WithEvents Text天井１階 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox63 As System.Windows.Forms.GroupBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Text小窓高 As System.Windows.Forms.TextBox
    Friend WithEvents Text腰窓中 As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Text腰窓大 As System.Windows.Forms.TextBox
    Friend WithEvents Text掃出高 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox65 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox70 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Checked is a Boolean. With ThreeState left at its default of False, a user click only
    ''' toggles between True and False, so code never sees the Indeterminate state from these boxes.
    ''' </summary>
    Friend WithEvents CheckＤＸＦい出力無 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox69 As System.Windows.Forms.GroupBox
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Check金物符号前2 As System.Windows.Forms.CheckBox
    Friend WithEvents Check金物符号前1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox68 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioDXFＤＲＡＣＡＤ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDXFＣＡＤ一般 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox67 As System.Windows.Forms.GroupBox
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents TextＤＸＦ筋かい高 As System.Windows.Forms.TextBox
    Friend WithEvents TextＤＸＦ筋かい底辺 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox66 As System.Windows.Forms.GroupBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents サブパネル表示Check As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox80 As System.Windows.Forms.GroupBox
    Friend WithEvents Check室名リスト行間 As System.Windows.Forms.CheckBox
    Friend WithEvents Radio文字6 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio文字4 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio文字5 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio文字3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox81 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio表示3 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio表示2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio表示1 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio表示5 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio表示4 As System.Windows.Forms.RadioButton
    Friend WithEvents Check視認性向上 As System.Windows.Forms.CheckBox
    Friend WithEvents Radio第３種地盤 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio第２種地盤 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio第１種地盤 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox82 As System.Windows.Forms.GroupBox
    Friend WithEvents Check壁仕様表示 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox83 As System.Windows.Forms.GroupBox
    Friend WithEvents Check鉄筋9φ切替 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox84 As System.Windows.Forms.GroupBox
    Friend WithEvents Check壁100誤差通知 As System.Windows.Forms.CheckBox
    Friend WithEvents Text新基準非常重い階床 As System.Windows.Forms.TextBox
    Friend WithEvents Text新基準非常重い屋根 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    ''' <summary>
    ''' A click reaches code only through a Handles clause on this WithEvents field or through an
    ''' AddHandler call. Calling PerformClick from code raises the same Click event.
    ''' </summary>
    Friend WithEvents Button横架材間寸法説明 As System.Windows.Forms.Button
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Text準２材質 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox85 As System.Windows.Forms.GroupBox
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents GroupBox86 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio準７５ As System.Windows.Forms.RadioButton
    Friend WithEvents Radio準７４ As System.Windows.Forms.RadioButton
    Friend WithEvents Radio準７３ As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox87 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio準７２ As System.Windows.Forms.RadioButton
    Friend WithEvents Radio準７１ As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox72 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These ten boxes differ only by their numeric suffix, which runs from 05 to 50 in steps of 5.
    ''' They are separate fields rather than an array, so code that treats them as a series has to
    ''' name each one.
    ''' </summary>
    Friend WithEvents Text枠組仕様50 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様45 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様40 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様35 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様30 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様25 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様20 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様15 As System.Windows.Forms.TextBox
    Friend WithEvents Text枠組仕様10 As System.Windows.Forms.TextBox
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Text枠組仕様05 As System.Windows.Forms.TextBox
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Button横架材間計算 As System.Windows.Forms.Button
    Friend WithEvents GroupBox40 As System.Windows.Forms.GroupBox
    Friend WithEvents Check床倍率吹抜等 As System.Windows.Forms.CheckBox
    Friend WithEvents Button金物等Def As System.Windows.Forms.Button
    Friend WithEvents Label167 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds a value of the named type, which is visible only inside this class.
    ''' </summary>
    Private settingsData As ma.mh.TabPageVisibility
    ''' <summary>
    ''' VB gives every name in this list the trailing As Object type, so all four are Object. They
    ''' start as Nothing and box any value type stored in them. Using one as a specific type needs a
    ''' conversion or late binding, and either one fails only at run time if the stored value does
    ''' not fit.
    ''' </summary>
    Private savedValue1, ToriSinXIndex, ToriSinYIndex, GentenCornerIndex As Object
    ''' <summary>
    ''' Boolean fields start as False, so this flag reads as not set until some code assigns True.
    ''' </summary>
    Private NchiKeisan1Chk As Boolean
    Private TutiKabeBairituSetting As Boolean
    ''' <summary>
    ''' Arrays declared without bounds start as Nothing. Reading Length or indexing them before an
    ''' assignment or ReDim throws NullReferenceException.
    ''' </summary>
    Private valueList1() As Object
    Private valueList2() As Object
    Private valueList3() As Object
    ''' <summary>
    ''' Two-dimensional array that is Nothing until created. Its row and column extents come from
    ''' GetLength(0) and GetLength(1), and indexes run from zero to each extent minus one.
    ''' </summary>
    Private valueTable(,) As Object
    ''' <summary>
    ''' Like the other Boolean fields, this starts as False. Any saved initial state it is meant to
    ''' mirror exists only after code copies it in.
    ''' </summary>
    Private InitialJidoHozonChecked As Boolean
    Private flagD As Boolean
    Private flagE As Boolean
    ''' <summary>
    ''' Starts at 0. Under VB's default integer overflow checking, incrementing it past
    ''' Integer.MaxValue throws OverflowException rather than wrapping around to a negative value.
    ''' </summary>
    Private counter As Integer
End Class
