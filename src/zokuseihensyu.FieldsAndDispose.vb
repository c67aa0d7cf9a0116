Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

#Region "変数"

    Private components As System.ComponentModel.IContainer        ' Required by the Windows Form Designer
    Private LastShownSelection(4) As Object        'データ開始位置（1）
    Private SutiNyurokuEnds(4) As Object        'データ開始位置（2）

    Private RoomNameList(100) As String      '作図データ文字列

    Private KukakuSenX(7) As Object        '壁種類_木材
    Private KukakuSenY(7) As Object        '壁種類_木材
    Private KukakuSpanX(1) As Object        '壁種類_合板
    Private KukakuSpanY(1) As Object        '壁種類_合板
    ''' <summary>
    ''' Two rows of eight.
    ''' </summary>
    Private SutiNyurokuCornerPoints(1, 7) As Object     '筋違寸法格納先配列（0:左上、1:右下）
    Private jzv As Boolean = False

    Private KukakuSenRange(2) As Object        '土台寸法（0:柱3.5寸、1:柱4寸柱3.5寸）
    Private jzy As Object = 0       '片流れ寸法(0:標準、4寸)
    Private jzz(4) As Object        '胴差の寸法（小屋、階）

    Private kaa As Integer = 0      '通し柱の間数カウント用
    Private kab As Integer = 0      '間隔指定間数カウント用

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing components throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone, and components is Nothing if no components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
