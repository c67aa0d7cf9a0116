' Holds only private fields of a Windows Forms form, reachable solely from the class's own code:
' integer counters, Boolean flags, Single offsets, a Graphics reference and late-bound Object or
' array values.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form


    Private 当方形記憶数 As Integer
    Private 井桁段違い記憶 As String
    Private 切片梁間通し記憶 As String

    ''' <summary>
    ''' Declared without bounds, these arrays stay Nothing until ReDim or assignment, so reading an
    ''' element or Length before that throws.
    ''' </summary>
    Private 火打配置平行区画記憶() As Object
    Private 筋かい移動対象杭記憶() As Object
    Private 近接筋かい仮記憶 As Object
    Private 壁特殊詳細設定記憶() As String

    Private 読込設定1 As Object
    Private 読込設定2 As Object

    '１文字記録
    Private 室内部屋名記憶() As Object
    Private 軸名記憶() As Object
    Private 床倍率通り芯記憶() As Object

    '複数文字記録
    Private 部屋名称記憶() As Object

    Private 部屋名称重複 As Boolean

    '設定文字記録
    Private 基準線名称左上 As Object
    Private 基準線名称左下 As Object
    Private 基準線名称右上 As Object
    Private 基準線名称右下 As Object
    Private 設定軸名記憶 As Object

    Private 壁移動作動フラグ As Boolean
    ''' <summary>
    ''' Two-dimensional, so every element access needs two indexes.
    ''' </summary>
    Private 現状軸名記憶(,) As Object
    Private 図面描画Graphics As System.Drawing.Graphics
    Private X軸方向計数 As Integer
    Private Y軸方向計数 As Integer
    Private 距離非表示 As Boolean
    Private 床倍率選択記憶() As Object
    Private サンプル種選択記憶 As Object
    Private 読込壁床倍率 As Object
    Private 呼出し記憶() As Object

    Private 補助番号1 As Integer
    Private 補助番号2 As Integer

    ''' <summary>
    ''' Single keeps fractional offsets; both read 0 until assigned.
    ''' </summary>
    Private Y座標オフセット値 As Single
    Private X座標オフセット値 As Single

End Class
