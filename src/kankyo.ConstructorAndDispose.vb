' Creates the form through the designer's InitializeComponent, disposes its component container
' before the base Form on a managed dispose, and holds several untyped arrays and two flags that
' start False.
Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために Dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added none, so this guard avoids calling
            ' Dispose on Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, base cleanup still runs when components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so ctv holds three elements and cty is six by two.
    ''' </summary>
    Dim ctv(2), ctw(2), ctx(6), cty(5, 1) As Object
    Dim cua As Boolean = False
    Dim FormLoading As Boolean = False

End Class
