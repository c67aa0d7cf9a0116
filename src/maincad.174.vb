Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    Private ile As Single
    Private ilf As Single
    Private iky As Single
    Private ikz As Single

    ''' <summary>
    ''' Writes the eccentricity section of the check sheet for floor ilt into file iqa. ikw is the
    ''' running vertical position and only decreases here, so rows are written top to bottom. Each
    ''' text item is bracketed by tkq and tkr and must keep its lines in the same order.
    ''' </summary>
    Private Sub tki()

        Dim wStr As String = ""                 '文字列ワーク
        Dim wStr2 As String = ""                 '文字列ワーク
        Dim i As Integer = 0
        Dim zkey As Single = 0
        Dim zuke As Single = 0
        Dim wkabex As Single = 0
        Dim wkabey As Single = 0
        Dim Seino_wkabex As Single = 0
        Dim Seino_wkabey As Single = 0
        ' Indexed by ilt, so floors 1 to 3 fit. Both arrays are local and are recomputed on every
        ' call.
        Dim KyoyoHensinRituX(3) As Single
        Dim KyoyoHensinRituY(3) As Single

        ' Any run-time error jumps to the end of the procedure. The section is then left only
        ' partly written to iqa, the remaining rows are absent, and no message is given.
        On Error GoTo ErrorPart

        '重心ラベル
        If ilt = 1 Then wStr = ma.ml.okv()
        ' Only ilt values 1 to 3 set a title. Any other value leaves wStr empty, and an empty
        ' title is still written.
        If ilt = 2 Then wStr = ma.ml.okw()
        If ilt = 3 Then wStr = ma.ml.okx()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, ikv + 7600.0)              '文字定義の基準位置指示
        Else
            ' Centres a block 2800*ild wide on an 18000 wide sheet. With ild = 1 this gives ikv +
            ' 7600, the same as the other CAD type.
            PrintLine(iqa, ikv + (18000 - (2800 * ild)) / 2)              '文字定義の基準位置指示
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左上。
        PrintLine(iqa, ikw - 400)
        PrintLine(iqa, ma.ml.oih())                      '文字高さ
        PrintLine(iqa, ma.ml.nfg())                               '文字傾き角度
        PrintLine(iqa, ma.ml.oii())                                 '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()                                                      ' End Define
        ' The title is anchored at ikw - 400, so stepping 600 here puts the next row 200 below
        ' that anchor.
        ikw = ikw - 600  'ikwに定数を減算し、次の行の開始位置をセットする
        ikx = ikw
        'ラベル
        Call tks()

        ikw = ikw - ile

        Call tkq()                                                  ' Define

        wStr = ma.ml.oky()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            ' Centres the string on the 18000 width, taking Len(wStr)*ilc as its width. For
            ' example, 10 characters at ilc = 200 start at ikv + 8000. The other CAD type also
            ' scales by ild.
            PrintLine(iqa, ikv + (18000 - (Len(wStr) * ilc)) / 2)              '文字定義の基準位置指示
        Else
            PrintLine(iqa, ikv + (18000 - (Len(wStr) * ilc * ild)) / 2)
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()                                                      ' End Define

        ' Every row steps the same way: subtract ilf to leave it, call tks, then subtract ile to
        ' reach the next baseline. iky keeps this row so the divider drawn later starts here.
        ikw = ikw - ilf
        iky = ikw

        Call tks()

        ikw = ikw - ile

        Call tkq()                                                  ' Define

        wStr = ma.ml.ksb()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            ' 4500 and 13500 are the quarter points of the 18000 width, so these two headings are
            ' centred over the left and right halves.
            PrintLine(iqa, ikv + 4500 - ((Len(wStr) * ilc) / 2))   '文字定義の基準位置指示
        Else
            PrintLine(iqa, ikv + 4500 - ((Len(wStr) * ilc * ild) / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()                                                      ' End Define

        Call tkq()

        wStr = ma.ml.ksa()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, ikv + 13500 - ((Len(wStr) * ilc) / 2))              '文字定義の基準位置指示
        Else
            PrintLine(iqa, ikv + 13500 - ((Len(wStr) * ilc * ild) / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ikw = ikw - ilf
        '次の行の開始位置をセット
        Call tks()
        ikw = ikw - ile

        ' For Kaidate 0 every floor uses this wording. For Kaidate 1 only floor 2 does, and for
        ' Kaidate 2 only floor 3. The same test is repeated below, and both must stay in step.
        If ma.mh.Kaidate = 0 Or (ma.mh.Kaidate = 1 And ilt = 2) Or (ma.mh.Kaidate = 2 And ilt = 3) Then
            wStr = ma.ml.okz()   'X方向に対し垂直な方向で
        Else
            wStr = ma.ml.ola()  'Y方向に対し垂直な方向で
        End If
        Call tkq()                                                  ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()                                                      ' End Define

        'Y軸位置
        wStr = Format(ma.mh.JusinY(ilt) / 1000, ma.ml.olb()) & ma.ml.olc()
        ' Pads on the left to 10 characters so the values right-align. A longer string is written
        ' as is, not cut.
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If
        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        If ma.mh.Kaidate = 0 Or (ma.mh.Kaidate = 1 And ilt = 2) Or (ma.mh.Kaidate = 2 And ilt = 3) Then
            wStr = ma.ml.old()
        Else
            wStr = ma.ml.ole()  'Y方向に対し垂直な方向で
        End If
        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()
        'X軸位置
        wStr = Format(ma.mh.JusinX(ilt) / 1000, ma.ml.olb()) & ma.ml.olc()
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ikw = ikw - ilf
        Call tks()
        ikw = ikw - ile


        'X軸偏心率
        wStr = ma.ml.olf()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'X軸偏心率
        wkabex = Fix(ma.mh.SumKabeKryoriX(ilt) / ma.mh.Seino_SumKabeRyoX(ilt)) / 1000
        ' The quotient above is truncated with Fix before dividing by 1000, so wkabex keeps three
        ' decimals without rounding: a quotient of 4567.8 gives 4.567.
        wStr = Format(wkabex, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()


        'Y軸偏心率
        wStr = ma.ml.olg()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'Y軸偏心率
        wkabey = Fix(ma.mh.SumKabeKryoriY(ilt) / ma.mh.Seino_SumKabeRyoY(ilt)) / 1000
        wStr = Format(wkabey, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ikw = ikw - ilf
        Call tks()
        ikw = ikw - ile

        'X軸偏心率重心
        wStr = ma.ml.olh()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'X軸偏心率からずれた重心
        wkabex = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.JusinY(ilt) / 1000 - wkabex}, Nothing, Nothing, Nothing) * 1000) / 1000
        ' This overwrites wkabex with JusinY/1000 minus the ratio above, passed through the Math
        ' member whose name ma.ml.Ґ() returns. That member is resolved at run time, and a name
        ' that does not resolve raises an error that ends at ErrorPart. The * 1000, Fix, / 1000
        ' again truncates to three decimals. Later steps use this overwritten value, so the ratio
        ' above is gone from here on.
        wStr = Format(wkabex, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'Y軸偏心率重心
        wStr = ma.ml.oli()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'Y軸偏心率からずれた重心
        wkabey = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.JusinX(ilt) / 1000 - wkabey}, Nothing, Nothing, Nothing) * 1000) / 1000
        ' As in the X column, wkabey now holds the result built from JusinX/1000, truncated to
        ' three decimals, and later steps rely on that.
        wStr = Format(wkabey, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ikw = ikw - ilf
        ikz = ikw
        Call tks()

        ' Written directly rather than through tkq and tkr. It is a divider at x = ikv + 9100,
        ' near the middle of the 18000 width, running from the row saved in iky down to the
        ' current ikw.
        PrintLine(iqa, ma.ml.oin())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kux())
        PrintLine(iqa, ma.ml.oip())
        PrintLine(iqa, ma.ml.oiq())
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.ois())
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 9100)
        PrintLine(iqa, ma.ml.oig())
        PrintLine(iqa, iky)
        PrintLine(iqa, ma.ml.oit())
        PrintLine(iqa, ikv + 9100)
        PrintLine(iqa, ma.ml.oiu())
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oiv())

        ikw = ikw - ile

        wStr = ma.ml.olj()
        Call tkq()
        'X軸特殊効果
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        wStr = ma.ml.olk()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())
        ' Placing this at 300 above ikw puts the second label line above the first one in the same
        ' row.
        PrintLine(iqa, ikw + 300)
        PrintLine(iqa, ma.ml.oih()) '同上
        PrintLine(iqa, ilc) '同上
        PrintLine(iqa, ma.ml.oii()) '基準文字間隔
        PrintLine(iqa, wStr)                                  '同上
        Call tkr()

        ' These header strings use a fixed height of 150, not ilc, and sit 150 above the row
        ' baseline. Their x positions differ by CAD type.
        wStr = ma.ml.Α()
        PrintLine(iqa, ma.ml.oiz())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kut())                               '文字間隔
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.oll())
        PrintLine(iqa, ma.ml.oif()) '文字定義の基準位置指示
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, ikv + 3900)                              '文字列の開始座標指示
        Else
            PrintLine(iqa, ikv + 3200)                              '文字列の開始座標指示
        End If
        PrintLine(iqa, ma.ml.oig())                                      '文字列の基準指示　左下
        PrintLine(iqa, ikw + 150)
        PrintLine(iqa, ma.ml.oih())                                      '文字定数の文字高さ
        PrintLine(iqa, 150)
        PrintLine(iqa, ma.ml.oii())                                      '基準文字間隔
        PrintLine(iqa, wStr)                  '文字列
        Call tkr()
        wStr = ma.ml.Α()
        PrintLine(iqa, ma.ml.oiz())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kut())                               '文字間隔
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.oll())
        PrintLine(iqa, ma.ml.oif()) '文字定義の基準位置指示
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, ikv + 5700)                              '文字列の開始座標指示
        Else
            PrintLine(iqa, ikv + 4600)                              '文字列の開始座標指示
        End If
        PrintLine(iqa, ma.ml.oig())                                      '文字列の基準指示　左下
        PrintLine(iqa, ikw + 150)
        PrintLine(iqa, ma.ml.oih())                                      '文字定数の文字高さ
        PrintLine(iqa, 150)
        PrintLine(iqa, ma.ml.oii())                                      '基準文字間隔
        PrintLine(iqa, wStr)                                  '文字列
        Call tkr()

        'X軸補正軸力による存在壁量
        wStr = Format((ma.mh.SumKabeNejiriX(ilt) + ma.mh.SumKabeNejiriY(ilt)) / 1000000, ma.ml.lmt())
        ' zkey is read back from the formatted text, so the square roots below use exactly the
        ' value printed, rounded by format lmt. Val only accepts a period as decimal separator, so
        ' this relies on Format producing one. The same zkey serves both directions.
        zkey = Val(wStr)
        Call tkq() ' Define
        PrintLine(iqa, ma.ml.oif()) '文字定義の基準位置指示
        PrintLine(iqa, ikv + 9000)
        PrintLine(iqa, ma.ml.oig())                              '文字列の基準指示　左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                       '文字定数の文字高さ
        PrintLine(iqa, ilc)
        PrintLine(iqa, ma.ml.oii())                      '基準文字間隔
        PrintLine(iqa, wStr) '文字列
        Call tkr()
        ikw = ikw - ilf
        ' Resets iky so the second divider spans only the rows from here down.
        iky = ikw

        Call tks()
        ikw = ikw - ile

        wStr = ma.ml.olm()
        Call tkq()
        'Y軸特殊効果
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'X軸方向壁量充足率ルート
        wStr = CStr(Fix(Math.Sqrt(zkey / ma.mh.Seino_SumKabeRyoX(ilt)) * 1000 + 0.5) / 1000)
        ' The root above is rounded half up to three decimals by adding 0.5 before Fix. For
        ' example, zkey = 2 and a denominator of 3 give sqrt 0.6667 = 0.8165; 816.5 + 0.5 = 817,
        ' so the result is 0.817. CStr is used rather than a format, so trailing zeros are dropped
        ' (0.8, not 0.800). Seino_wkabex reads back the printed value.
        Seino_wkabex = Val(wStr)

        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        wStr = ma.ml.oln()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'Y軸方向壁量充足率ルート
        wStr = CStr(Fix(Math.Sqrt(zkey / ma.mh.Seino_SumKabeRyoY(ilt)) * 1000 + 0.5) / 1000)
        Seino_wkabey = Val(wStr)

        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ikw = ikw - ilf
        Call tks()
        ikw = ikw - ile

        wStr = ma.ml.olo()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ' Rounds the ratio up to two decimals, except when the part beyond the hundredths is under
        ' 0.1 of a hundredth. For example, 0.2345 gives 23.45 + 0.9 = 24.35, Fix 24, so 0.24,
        ' while 0.2305 gives 23.95, so 0.23. The stored value is reused for the judgement below.
        KyoyoHensinRituX(ilt) = Fix(wkabex / Seino_wkabex * 100 + 0.9) / 100

        wStr = Format(Fix(wkabex / Seino_wkabex * 100 + 0.9) / 100, ma.ml.kfa())
        ' Ratios are padded to 8 characters, not the 10 used for the rows above.
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        wStr = ma.ml.olp()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 9600)                              '文字定義の基準位置指示
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        KyoyoHensinRituY(ilt) = Fix(wkabey / Seino_wkabey * 100 + 0.9) / 100

        wStr = Format(Fix(wkabey / Seino_wkabey * 100 + 0.9) / 100, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If
        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()


        ikw = ikw - ilf
        Call tks()

        ' This is the same divider as above, but iky now holds the row saved after the zkey row,
        ' so this one covers only the lower rows.
        PrintLine(iqa, ma.ml.oin())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kux())
        PrintLine(iqa, ma.ml.oip())
        PrintLine(iqa, ma.ml.oiq())
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.ois())
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 9100)
        PrintLine(iqa, ma.ml.oig())
        PrintLine(iqa, iky)
        PrintLine(iqa, ma.ml.oit())
        PrintLine(iqa, ikv + 9100)
        PrintLine(iqa, ma.ml.oiu())
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oiv())

        ' A 300 gap separates the judgement table, and ikx is reset to its top.
        ikw = ikw - 300
        ikx = ikw
        Call tks()
        ikw = ikw - ile

        wStr = ma.ml.ltq()
        Call tkq()                                                  ' Define
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, ikv + (18000 - (Len(wStr) * ilc)) / 2)              '文字定義の基準位置指示
        Else
            PrintLine(iqa, ikv + (18000 - (Len(wStr) * ilc * ild)) / 2)
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()                                                      ' End Define

        ikw = ikw - ilf
        iky = ikw
        Call tks()
        ikw = ikw - ile

        Call tkq()

        wStr = ma.ml.ksb()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, ikv + 4500 - (Len(wStr) * ilc / 2))
        Else
            PrintLine(iqa, ikv + 4500 - (Len(wStr) * ilc * ild / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        Call tkq()
        wStr = ma.ml.ksa()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, ikv + 13500 - (Len(wStr) * ilc / 2))
        Else
            PrintLine(iqa, ikv + 13500 - (Len(wStr) * ilc * ild / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ikw = ikw - ilf
        Call tks()
        ikw = ikw - ile

        wStr = ma.ml.olq()
        Call tkq()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, ikv + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        'X軸方向の判定
        wStr = Format(Fix(KyoyoHensinRituX(ilt) * 100 + 0.9) / 100, ma.ml.kfa())
        ' Applying the +0.9 rounding a second time leaves a two-decimal value unchanged, because
        ' the Single error is far below 0.1 of a hundredth. For example, 0.24 stored as 0.2399999
        ' gives 24.8999, Fix 24, so 0.24.
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 3800)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ' The test is strictly greater than, so a ratio equal to the limit KyoyoHensinRitu takes
        ' the second branch.
        If Fix(KyoyoHensinRituX(ilt) * 100 + 0.9) / 100 > ma.mh.KyoyoHensinRitu Then
            wStr = ma.ml.olr()
            wStr2 = ma.ml.mac()
        Else
            wStr = ma.ml.ols()
            wStr2 = ma.ml.lva()
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 5700)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ' wStr is reused for the limit, so the judgement text must already be in wStr2, which is
        ' printed after the limit.
        wStr = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 6100)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 8300)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr2)
        Call tkr()

        'Y軸方向の判定
        wStr = Format(Fix(KyoyoHensinRituY(ilt) * 100 + 0.9) / 100, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 12800)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        ' This is the same test as for the X direction, so a ratio equal to the limit takes the
        ' second branch.
        If Fix(KyoyoHensinRituY(ilt) * 100 + 0.9) / 100 > ma.mh.KyoyoHensinRitu Then
            wStr = ma.ml.olr()
            wStr2 = ma.ml.mac()
        Else
            wStr = ma.ml.ols()
            wStr2 = ma.ml.lva()
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 14700)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        wStr = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 15100)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call tkr()

        Call tkq()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, ikv + 17300)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, ikw)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, ilc)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr2)
        Call tkr()

        ikw = ikw - ilf
        Call tks()

ErrorPart:

    End Sub
    ''' <summary>
    ''' Opens a text record on iqa (DXFMojiStart); the caller writes position, height and text next.
    ''' </summary>
    Private Sub tkq()
        DxfFileNo = iqa
        DXFMojiStart()
    End Sub

    ''' <summary>
    ''' Closes the text record opened by tkq (DXFMojiEnd).
    ''' </summary>
    Private Sub tkr()
        DxfFileNo = iqa
        DXFMojiEnd()
    End Sub

    ''' <summary>
    ''' Divider: a horizontal line at ikw across the sheet from ikv (DXFWakuLine1).
    ''' </summary>
    Private Sub tks()
        DxfFileNo = iqa
        WakuX = ikv
        WakuY = ikw
        DXFWakuLine1()
    End Sub

End Class
