Option Explicit On
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in this partial class attach to these fields through
    ''' Handles clauses. Renaming or removing a field breaks every Handles clause that names it.
    ''' Friend makes the controls reachable from anywhere in this assembly, not just this form.
    ''' </summary>
    Friend WithEvents Text302 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This field has no initializer, so it holds Nothing until a TextBox is assigned to it.
    ''' Reading Text301.Text before that assignment throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents Text301 As System.Windows.Forms.TextBox
    Friend WithEvents Text201 As System.Windows.Forms.TextBox
    Friend WithEvents Text202 As System.Windows.Forms.TextBox
    Friend WithEvents Text102 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declaring the field does not put anything on screen. Label101 shows only once its Label
    ''' object is also added to the Controls collection of the form or of a container such as a
    ''' GroupBox or Panel.
    ''' </summary>
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Text101 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declaration order has no effect on layout. Tab order comes from TabIndex, and overlap comes
    ''' from the order of each parent's Controls collection, so these fields can be reordered
    ''' freely.
    ''' </summary>
    Friend WithEvents Label303 As System.Windows.Forms.Label
    Friend WithEvents Label203 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    ''' <summary>
    ''' A LineShape is not a Control and cannot go straight into a Controls collection. It is drawn
    ''' only after being added to a ShapeContainer, so a new line needs a container as well as this
    ''' field.
    ''' </summary>
    Friend WithEvents Line306 As Microsoft.VisualBasic.PowerPacks.LineShape
    ''' <summary>
    ''' Assigning a new LineShape to Line205 moves any Handles-bound handlers from the old shape to
    ''' the new one. The old shape stays in its ShapeContainer, and stays drawn, unless it is
    ''' removed separately.
    ''' </summary>
    Friend WithEvents Line205 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line304 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line305 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line204 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line105 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line106 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line206 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line302 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line303 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line202 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line102 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line203 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line103 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line104 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line301 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line201 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line101 As Microsoft.VisualBasic.PowerPacks.LineShape
    ''' <summary>
    ''' A LineShape's X1, Y1, X2 and Y2 are pixel positions relative to the ShapeContainer that
    ''' holds it. Moving a line to another container changes where the same coordinates land on the
    ''' form.
    ''' </summary>
    Friend WithEvents Line307 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line308 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line309 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line310 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line207 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line208 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line209 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line210 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line110 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line108 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line107 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line109 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line312 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line311 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line212 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line211 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line111 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Line313 As Microsoft.VisualBasic.PowerPacks.LineShape
    ''' <summary>
    ''' Labels cannot take focus by default, so tabbing through the form skips Label32 to Label29
    ''' whatever their TabIndex values are.
    ''' </summary>
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Enabled or Visible to False on a GroupBox carries over to every control placed
    ''' inside it. Controls in GroupBox20 follow its state without being changed one by one.
    ''' </summary>
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label簡易３階Ｙ As System.Windows.Forms.Label
    Friend WithEvents Label簡易２階Ｙ As System.Windows.Forms.Label
    Friend WithEvents Label簡易１階Ｙ As System.Windows.Forms.Label
    Friend WithEvents Label簡易１階Ｙ面積 As System.Windows.Forms.Label
    Friend WithEvents Label簡易２階Ｙ面積 As System.Windows.Forms.Label
    Friend WithEvents Label簡易３階Ｙ面積 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label簡易３階Ｘ As System.Windows.Forms.Label
    Friend WithEvents Label簡易２階Ｘ As System.Windows.Forms.Label
    Friend WithEvents Label簡易１階Ｘ As System.Windows.Forms.Label
    Friend WithEvents Label簡易１階Ｘ面積 As System.Windows.Forms.Label
    Friend WithEvents Label簡易２階Ｘ面積 As System.Windows.Forms.Label
    Friend WithEvents Label簡易３階Ｘ面積 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Panel clips its children to its bounds and scrolls them only when AutoScroll is set.
    ''' Controls placed in Panel精算見付面積 beyond its client area are cut off rather than shown.
    ''' </summary>
    Friend WithEvents Panel精算見付面積 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A control inside GroupBox22 has its Location measured from the group's client area, not from
    ''' the form's.
    ''' </summary>
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Label筋かい面Ｙ３ As System.Windows.Forms.Label
    Friend WithEvents Label筋かい面Ｙ２ As System.Windows.Forms.Label
    Friend WithEvents Label筋かい面Ｙ１ As System.Windows.Forms.Label
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label筋かい面Ｘ３ As System.Windows.Forms.Label
    Friend WithEvents Label筋かい面Ｘ２ As System.Windows.Forms.Label
    Friend WithEvents Label筋かい面Ｘ１ As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' ButtonＤＸＦ図面 raises Click when it is clicked, or when Space or Enter is pressed while it has
    ''' focus. Through WithEvents, a method declared Handles ButtonＤＸＦ図面.Click runs on each of
    ''' these.
    ''' </summary>
    Friend WithEvents ButtonＤＸＦ図面 As System.Windows.Forms.Button
    ''' <summary>
    ''' TextBox.Text is a String, so a number typed into Text筋かい面Ｙ１ has to be parsed before it can
    ''' take part in a calculation.
    ''' </summary>
    Friend WithEvents Text筋かい面Ｙ１ As System.Windows.Forms.TextBox
    Friend WithEvents Text筋かい面Ｙ２ As System.Windows.Forms.TextBox
    Friend WithEvents Text筋かい面Ｙ３ As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Because maincad is a partial class, a field with this name may be declared only once across
    ''' all its parts, or the class fails to compile.
    ''' </summary>
    Friend WithEvents Text筋かい面Ｘ１ As System.Windows.Forms.TextBox

End Class
