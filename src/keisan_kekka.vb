''' <summary>
''' 計算結果を表示するフォーム
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class keisan_kekka
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These group boxes are declared WithEvents, so handlers elsewhere in this partial class can
    ''' attach to them with Handles clauses. Friend access lets other code in the same assembly
    ''' reach them directly. The declaration alone creates no control, so each field holds Nothing
    ''' until it is assigned.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These radio buttons are WithEvents fields. If one of them is assigned a new RadioButton,
    ''' Visual Basic unhooks any Handles-bound handlers from the old instance and hooks them to the
    ''' new one. Replacing a control this way keeps its events wired without AddHandler calls.
    ''' </summary>
    Friend WithEvents Radio性能表示 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio一般計算 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio３階 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio２階 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio１階 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The three list views are exposed as Friend fields, so code outside the form can fill them
    ''' with items as well as code inside it.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' ShapeContainer1 and LineShape1 come from the Microsoft.VisualBasic.PowerPacks library, so
    ''' that assembly must be referenced for the form to compile. A PowerPacks line is drawn only
    ''' inside a ShapeContainer, which is why the two fields are declared as a pair.
    ''' </summary>
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' This second container and line pair is separate from the first. Each container hosts its own
    ''' shapes on whatever parent it is placed in.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' These list views are declared out of numeric order. Declaration order has no effect at run
    ''' time, and nothing here depends on the numbers, so they should not be relied on to match
    ''' on-screen order.
    ''' </summary>
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents ListView6 As System.Windows.Forms.ListView
    Friend WithEvents ListView7 As System.Windows.Forms.ListView
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ListView8 As System.Windows.Forms.ListView
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ListView9 As System.Windows.Forms.ListView
    Friend WithEvents ListView13 As System.Windows.Forms.ListView
    Friend WithEvents ListView12 As System.Windows.Forms.ListView
    Friend WithEvents ListView11 As System.Windows.Forms.ListView
    Friend WithEvents ListView10 As System.Windows.Forms.ListView
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two list boxes are plain Friend fields like the list views. Any items they show have to
    ''' be added by code, because the declaration itself gives them no content.
    ''' </summary>
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Label fields with descriptive names such as this one must be referenced exactly as written,
    ''' including the full-width Ｘ and Ｙ characters. Renaming them breaks any Handles clause or
    ''' outside code that uses the current name.
    ''' </summary>
    Friend WithEvents LabelＸ方向準耐力壁判定 As System.Windows.Forms.Label
    Friend WithEvents LabelＸ方向準耐力壁割合 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents LabelＸ方向全耐力壁耐力 As System.Windows.Forms.Label
    Friend WithEvents LabelＸ方向準耐力壁耐力 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelＹ方向準耐力壁判定 As System.Windows.Forms.Label
    Friend WithEvents LabelＹ方向準耐力壁割合 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents LabelＹ方向全耐力壁耐力 As System.Windows.Forms.Label
    Friend WithEvents LabelＹ方向準耐力壁耐力 As System.Windows.Forms.Label
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelＹ方向準耐力15超 As System.Windows.Forms.Label
    Friend WithEvents LabelＸ方向準耐力15超 As System.Windows.Forms.Label
    ''' <summary>
    ''' ToolTip1 is a component rather than a control, so it does not appear in the form's Controls
    ''' collection.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Like the descriptive labels above, this label and the next are ordinary Friend fields. Their
    ''' shown text and visibility are set only by code that assigns to them.
    ''' </summary>
    Friend WithEvents Label性能表示計算無 As System.Windows.Forms.Label
    Friend WithEvents Label斜準耐力15超 As System.Windows.Forms.Label

#Region "メンバー"

    ''' <summary>
    ''' デフォルトのtemp path
    ''' </summary>
    Private strTempPass As String = System.IO.Path.GetTempPath

    ''' <summary>
    ''' 計算結果のデータのポインタ
    ''' </summary>
    Private iDataPointer As Integer

    ''' <summary>
    ''' Xfileのデータへのポインタ
    ''' </summary>
    Private classXfilePointer As Object

    ''' <summary>
    ''' Ａタイプの検討を行うのか
    ''' 行う→True
    ''' 行わない→False
    ''' </summary>
    Private isAtype As Boolean

    ''' <summary>
    ''' データファイルここのパス
    ''' </summary>
    Private strDataFolderPass As String

    ''' <summary>
    ''' 斜め方向の検討
    ''' </summary>
    Private strKento() As String = New String(3) {}

    ''' <summary>
    ''' ３階検討結果数
    ''' </summary>
    Private num3Kai As Integer = 0

    ''' <summary>
    ''' ２階検討結果数
    ''' </summary>
    Private num2Kai As Integer = 0

    ''' <summary>
    ''' １階検討結果数
    ''' </summary>
    Private num1Kai As Integer = 0

    ''' <summary>
    ''' 各面の釣合計算の検討数
    ''' </summary>
    Private numTuriai As Integer = 0


#End Region

    ''' <summary>
    ''' InitializeComponent must run before anything else in the constructor. Code that reads the
    ''' control fields before that call would find them still Nothing, so any extra setup belongs
    ''' after the call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class disposal run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization and other managed objects
            ' must not be touched, so the container is disposed only on an explicit Dispose. The
            ' Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposal is left last so that the form's own window and child controls
            ' are released after the component container.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
