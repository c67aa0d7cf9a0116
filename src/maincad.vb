Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB bounds are inclusive, so each vertex array holds 11 entries, indices 0 to 10, and any
    ''' vertex index used with them must stay within that range.
    ''' </summary>
    Dim iid(10) As Single   '[cm]頂点座標x
    Dim iie(10) As Single   '[cm]頂点座標y
    Dim iif(10) As Single   '[cm]頂点座標(調整前)
    Dim iig(10) As Single   '[cm]頂点座標(調整前)
    Dim iij As Integer = 0                  'F_POINT
    Dim iik As Integer = 0                  'L_POINT
    Dim iil As Integer = 0                  '頂点数
    Dim iim As Boolean = False              '編集消去禁止フラグ True:一頂点でも登録がある
    Dim iin As Integer = 0                  '平面図左上隅座標
    Dim iio As Integer = 0                  '平面図左上隅座標
    Dim iip As Integer = 0
    Dim iiq As Boolean = False              'DOUBLE_START_INHIBIT
    Dim iir As Single = 0                   '表示あり設定値
    Dim iis As Single = 0                   '表示あり設定値
    Dim iit As Boolean = False              'SUB_TRACE_MODE
    Dim iiu As Integer = 1
    Dim iiv As Integer = 0
    Dim iiw As Integer = 0
    Dim AutoCalcRunning As Boolean = False
    Dim ijb As Integer = 0
    Dim ijn As Object = 0                     'BLOCK_NAME_4
    Dim ijo As Object = 0                     'BLOCK_NAME_3
    Dim ijp As Object = 0                     'BLOCK_NAME_2
    Dim ijq As Object = 0                     'BLOCK_NAME_1(未使用ブロックを消去する代わりに退避)
    Dim ijr As Object = 0                     'SORTED_SHITEI_KUKAN
    Dim ijs As Object = 0                     'SORTED_TEISEI_KUKAN
    Dim ijt As Object = 0                     'PURGED_BLOCK
    Dim iju As Object = 0                     'PURGED_AREA
    Dim ijx As Integer = 0
    Dim ijy As Integer = 0
    Dim ijz(7) As Object                   'SHITEI_KUKAN_CHECK
    Dim ika(7) As Object                   'SHITEI_KUKAN_RANGE
    Dim ikb(3) As Object                   'TEISEI_KUKAN_CHECK
    Dim ikc(3) As Object                   'TEISEI_KUKAN_RANGM
    Dim ikd(3) As Object                   'TEISEI_BAI_CHECK
    Dim ike(3) As Object                   'DEIVIDED_BY_BAI
    Dim ikg As Boolean = False             'IS_READ_IN
    Dim ikn As String = ""
    Dim iko As String = ""
    Dim ikp As String = ""
    ''' <summary>
    ''' Holds 2001 rows by 30 columns, with indices 0 to 2000 and 0 to 29.
    ''' </summary>
    Dim ikq(2000, 29) As Object
    Dim ilh(3) As Integer
    Dim ili(3) As Integer
    Dim ilj(3) As Integer
    Dim ilk(3) As Integer
    Dim ill(9) As Object
    Dim ilm(9) As Object
    Dim iln(9) As Object
    Dim ilo(9) As Object
    ''' <summary>
    ''' Field initializers such as this one run on every construction, before the constructor body
    ''' calls InitializeComponent().
    ''' </summary>
    Dim imf As String = ma.ml.ΘФ()
    Dim img As Integer = 0
    Dim imh(3, 1) As Object
    Dim imt(4000, 1) As Object     'CAD_INF_BASE
    Dim imz(1000, 16) As Object      'CURRENT_DAN_INF_BASE
    Dim inj(100, 15) As Object     'TEMP_DATA_BASE
    Dim inn(7) As Object
    Dim ino(4) As Object
    Dim inp(4) As Object
    Dim DragInProgress As Boolean = False        'CALLED_BY_MENU
    Dim ioj As Boolean = True 'SELECTED_IS_SHITEI_KUKAN
    Dim ioq(1) As Double              'OFFSET
    Dim ior(1) As Double              'XY_DBUNIT_RATE
    Dim ios(30) As Single             'MAISU_KAKUNIN
    Dim iot(30) As Single             'AKI_KAKUNIN
    Dim ipc(20) As System.Drawing.Point '着色
    Dim iph(100) As System.Drawing.Point '塗りつぶし範囲設定
    Dim ipj As Integer = 0          'COLORED_FLAG
    Dim ipk As Integer = 0
    Dim ipl As Integer = 0
    ''' <summary>
    ''' One Process object is created for each form instance, and WithEvents lets its events be
    ''' handled with Handles clauses.
    ''' </summary>
    Dim WithEvents objProcess As New System.Diagnostics.Process()
    ''' <summary>
    ''' Read once when the form is built. GetTempPath returns the path with a trailing separator.
    ''' </summary>
    Dim ipy As String = IO.Path.GetTempPath
    Dim iqb As Boolean = False 'switch for other pdf
    Dim iqc As Boolean = False 'switch to search in cad
    Dim iqd As Boolean = False
    Dim iqe As Point = Point.Empty 'use point or rect
    Dim iqi As Boolean = True 'key for index to touch inf
    Dim iqj As Integer = 1 'mode of inf 1:define point number, 2:define StV, 3:define PrV
    Dim iqn As Integer = 0 'substantial index of available stored data
    Dim iqo As Boolean = False
    Dim iqt As Boolean = False
    Dim iqu(2) As String 'buffer for custom menu item
    Dim iqv As Boolean = False
    Dim iqw As Integer = 0
    Dim iqx As Integer = 0
    Dim iqy As Integer = 0
    Dim iqz As Integer = 0
    Dim ira As Integer = 0
    Dim irb As Integer = 0
    Dim irc As Integer = 0
    Dim ird As Integer = 0
    Dim ire As Integer = 0
    Dim irf As Integer = 0
    Dim irg As Integer = 0
    Dim irh As Integer = 0
    Dim iri As Integer = 0
    Dim irj As Integer = 0
    Dim irk As Integer = 0
    Dim irl As Integer = 0
    Dim irm As Integer = 0
    Dim irn As Integer = 0
    Dim iro As Boolean = False
    Dim irp(20) As Object
    Dim irq As Boolean = False
    Dim irr As Integer = 0
    Dim irs As Boolean = False
    Dim iru As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer. The
            ' container may be Nothing if none was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes sure base disposal still runs if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

End Class
