' Declares the controls for one set of screens on the maincad form as Friend WithEvents fields:
' radio buttons, buttons, labels, text boxes, group boxes, menu items, a check box and PowerPacks
' line shapes. These lines hold no logic. Each field is Nothing until a control instance is
' assigned to it. WithEvents lets any method of the class bind to a control's events with a
' Handles clause. Friend lets other code in the same assembly read and set each control directly.
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because the field is declared WithEvents, assigning a new control to it moves every
    ''' Handles-bound handler from the old object to the new one. Assigning Nothing detaches those
    ''' handlers.
    ''' </summary>
    Friend WithEvents Radio積雪状態1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button積雪状態戻る As System.Windows.Forms.Button
    Friend WithEvents Button積雪状態計算 As System.Windows.Forms.Button
    Friend WithEvents Label積雪状態1 As System.Windows.Forms.Label
    Friend WithEvents Label簡易屋根軒出係数2 As System.Windows.Forms.Label
    Friend WithEvents Label899 As System.Windows.Forms.Label
    Friend WithEvents Label簡易屋根軒出係数1 As System.Windows.Forms.Label
    Friend WithEvents Label900 As System.Windows.Forms.Label
    ''' <summary>
    ''' A PowerPacks LineShape draws only when it sits inside a ShapeContainer. It is not added to a
    ''' form's Controls collection the way the labels and buttons are.
    ''' </summary>
    Friend WithEvents LineShape44 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape43 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape42 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape41 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label901 As System.Windows.Forms.Label
    Friend WithEvents Label積雪状態屋根形状係数 As System.Windows.Forms.Label
    Friend WithEvents Label屋根積雪荷重2 As System.Windows.Forms.Label
    Friend WithEvents Label屋根積雪荷重1 As System.Windows.Forms.Label
    Friend WithEvents Label屋根軒出係数2 As System.Windows.Forms.Label
    Friend WithEvents Label屋根軒出係数1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms clears the other radio button automatically only when both share the same
    ''' parent container and AutoCheck is on. Otherwise the code must keep Radio枠組壁工法 and Radio軸組工法
    ''' exclusive itself.
    ''' </summary>
    Friend WithEvents Radio枠組壁工法 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio軸組工法 As System.Windows.Forms.RadioButton
    Friend WithEvents Label898 As System.Windows.Forms.Label
    Friend WithEvents GroupBox124 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonＮ値補正 As System.Windows.Forms.Button
    Friend WithEvents GroupBox127 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A TextBox exposes its value only as a String through Text. Any calculation that reads
    ''' TextＮ補平家, TextＮ補１階 or TextＮ補２階 must convert that text to a number first.
    ''' </summary>
    Friend WithEvents TextＮ補平家 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox128 As System.Windows.Forms.GroupBox
    Friend WithEvents Label902 As System.Windows.Forms.Label
    Friend WithEvents Label903 As System.Windows.Forms.Label
    Friend WithEvents TextＮ補２階 As System.Windows.Forms.TextBox
    Friend WithEvents TextＮ補１階 As System.Windows.Forms.TextBox
    Friend WithEvents Button横架材間計算 As System.Windows.Forms.Button
    Friend WithEvents Text必要壁量係数2層 As System.Windows.Forms.TextBox
    Friend WithEvents Text必要壁量係数性能2層 As System.Windows.Forms.TextBox
    Friend WithEvents Label性能901 As System.Windows.Forms.Label
    Friend WithEvents Label905 As System.Windows.Forms.Label
    Friend WithEvents Text必要壁量係数性能R層 As System.Windows.Forms.TextBox
    Friend WithEvents Text必要壁量係数R層 As System.Windows.Forms.TextBox
    Friend WithEvents Label性能900 As System.Windows.Forms.Label
    Friend WithEvents Label904 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declaring buttons WithEvents lets their Click handlers be attached with Handles instead of
    ''' AddHandler calls. This depends on the field holding the button before the form is shown.
    ''' </summary>
    Friend WithEvents Button耐震壁量修正 As System.Windows.Forms.Button
    Friend WithEvents Button柱負担計算2修正 As System.Windows.Forms.Button
    Friend WithEvents Label一般元重量１階 As System.Windows.Forms.Label
    Friend WithEvents Label一般元重量２階 As System.Windows.Forms.Label
    Friend WithEvents Label906 As System.Windows.Forms.Label
    Friend WithEvents Text建物地震地域係数性能 As System.Windows.Forms.TextBox
    Friend WithEvents Label地震地域係数性能 As System.Windows.Forms.Label
    Friend WithEvents Label必要壁量係数性能2層元 As System.Windows.Forms.Label
    Friend WithEvents Label必要壁量係数2層元 As System.Windows.Forms.Label
    Friend WithEvents Label必要壁量係数性能R層元 As System.Windows.Forms.Label
    Friend WithEvents Label必要壁量係数R層元 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolStripMenuItem raises Click just as a button does. WithEvents lets these two menu
    ''' entries be handled the same way as the buttons declared here.
    ''' </summary>
    Friend WithEvents 階高変更低減一覧ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 階高低減内容クリアToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Controls placed inside a GroupBox are children of that box, not of the form. Moving or
    ''' hiding the group therefore moves or hides the labels and text boxes inside it.
    ''' </summary>
    Friend WithEvents Group壁率比用壁量係数 As System.Windows.Forms.GroupBox
    Friend WithEvents Label必要壁量係数2層2 As System.Windows.Forms.Label
    Friend WithEvents Label必要壁量2層2 As System.Windows.Forms.Label
    Friend WithEvents LabelＱ2層2 As System.Windows.Forms.Label
    Friend WithEvents Label927 As System.Windows.Forms.Label
    Friend WithEvents Label926 As System.Windows.Forms.Label
    Friend WithEvents Label917 As System.Windows.Forms.Label
    Friend WithEvents Label907 As System.Windows.Forms.Label
    Friend WithEvents Label小計重量2層2 As System.Windows.Forms.Label
    Friend WithEvents Label908 As System.Windows.Forms.Label
    Friend WithEvents Label909 As System.Windows.Forms.Label
    Friend WithEvents Label910 As System.Windows.Forms.Label
    Friend WithEvents Label911 As System.Windows.Forms.Label
    Friend WithEvents Label913 As System.Windows.Forms.Label
    Friend WithEvents Label914 As System.Windows.Forms.Label
    Friend WithEvents Label915 As System.Windows.Forms.Label
    Friend WithEvents Label柱負担１階壁量2 As System.Windows.Forms.Label
    Friend WithEvents Label早見表要素12 As System.Windows.Forms.Label
    Friend WithEvents Text下内壁重量2層2 As System.Windows.Forms.TextBox
    Friend WithEvents Text下外壁重量2層2 As System.Windows.Forms.TextBox
    Friend WithEvents Text小屋裏重量2層2 As System.Windows.Forms.TextBox
    Friend WithEvents Text太陽Ｐ重量2層2 As System.Windows.Forms.TextBox
    Friend WithEvents Text屋根重量2層2 As System.Windows.Forms.TextBox
    Friend WithEvents Text屋根重量R層2 As System.Windows.Forms.TextBox
    Friend WithEvents Button壁比率用壁量係数 As System.Windows.Forms.Button
    Friend WithEvents Label916 As System.Windows.Forms.Label
    Friend WithEvents Button積雪荷重計算 As System.Windows.Forms.Button
    Friend WithEvents Label積雪荷重 As System.Windows.Forms.Label
    Friend WithEvents Label928 As System.Windows.Forms.Label
    ''' <summary>
    ''' A CheckBox raises CheckedChanged both when the user toggles it and when code sets Checked. A
    ''' handler bound through WithEvents therefore also runs during programmatic updates.
    ''' </summary>
    Friend WithEvents Check屋根面積割増補正 As System.Windows.Forms.CheckBox
    Friend WithEvents Label屋根面積割増補正2 As System.Windows.Forms.Label
    Friend WithEvents Text屋根面積割増補正 As System.Windows.Forms.TextBox
    Friend WithEvents Label929 As System.Windows.Forms.Label
    Friend WithEvents Label屋根面積割増補正1 As System.Windows.Forms.Label
    Friend WithEvents Label簡易屋根面積割増補正2 As System.Windows.Forms.Label
    Friend WithEvents Text簡易屋根面積割増補正 As System.Windows.Forms.TextBox
    Friend WithEvents Label930 As System.Windows.Forms.Label

End Class
