' Lays out the eccentricity check of one floor as text records and ruled lines in the DXF file
' open as iqa, working from the top of the block downward. WriteDxfHensinSection does all the
' layout. Between rows it moves the shared DxfSheetY by DxfBandDrop and DxfRuleGap around
' DxfSheetDivider, and it routes every text record through DxfSheetMojiStart and DxfSheetMojiEnd,
' which set DxfFileNo to iqa before calling the DXF writers. Numbers computed in early rows feed
' later ones: the shifted offsets and the root values give the ratios kept in KyoyoHensinRituX and
' KyoyoHensinRituY, and the judgement table compares those with ma.mh.KyoyoHensinRitu.
' DxfDividerTop carries a row position forward so a vertical divider can be drawn once the rows it
' spans are finished.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Distance moved down from a divider to the baseline of the next row's text; every row
    ''' subtracts it straight after DxfSheetDivider.
    ''' </summary>
    Private DxfRuleGap As Single
    ''' <summary>
    ''' Distance moved down from a row's text baseline to the divider that closes the row. Dividers
    ''' follow this step except the one under the title (600) and the one after the 300 gap.
    ''' </summary>
    Private DxfBandDrop As Single
    ''' <summary>
    ''' Top y of the vertical divider at DxfSheetLeft + 9100. It is set at the first row of a block
    ''' and read when that divider is written after the block's last row.
    ''' </summary>
    Private DxfDividerTop As Single
    ''' <summary>
    ''' Receives DxfSheetY as it stands at the divider that closes the shifted-offset row.
    ''' </summary>
    Private ikz As Single

    ''' <summary>
    ''' Writes the eccentricity section of the check sheet for floor CheckSheetKai into file iqa. DxfSheetY is the
    ''' running vertical position and only decreases here, so rows are written top to bottom. Each
    ''' text item is bracketed by DxfSheetMojiStart and DxfSheetMojiEnd and must keep its lines in the same order.
    ''' </summary>
    Private Sub WriteDxfHensinSection()

        ' wStr holds the text of the record being written and is overwritten for each one. wStr2
        ' carries the second string picked by a judgement comparison to the record written three
        ' records later.
        Dim wStr As String = ""                 '文字列ワーク
        Dim wStr2 As String = ""                 '文字列ワーク
        Dim i As Integer = 0
        ' zkey keeps the number shown in the combined row, read back from its text, and feeds both
        ' the X and the Y root rows.
        Dim zkey As Single = 0
        Dim zuke As Single = 0
        ' wkabex is reused. First it holds the ratio row value, then the shifted-offset value
        ' derived from it. The second value is the one used by the ratio at the end, so reordering
        ' these rows changes the result. wkabey follows the same pattern.
        Dim wkabex As Single = 0
        Dim wkabey As Single = 0
        ' Root values parsed back from their displayed text. They are the divisors of the final X
        ' and Y ratios.
        Dim Seino_wkabex As Single = 0
        Dim Seino_wkabey As Single = 0
        ' Indexed by CheckSheetKai, so floors 1 to 3 fit. Both arrays are local and are recomputed on every
        ' call.
        Dim KyoyoHensinRituX(3) As Single
        Dim KyoyoHensinRituY(3) As Single

        ' Any runtime error jumps to ErrorPart at the end. Rows already written stay in the file,
        ' the remaining rows are skipped, and DxfSheetY keeps the value it had when the error
        ' occurred.
        On Error GoTo ErrorPart

        '重心ラベル
        If CheckSheetKai = 1 Then wStr = ma.ml.okv()
        ' Only CheckSheetKai values 1 to 3 set a title. Any other value leaves wStr empty, and an empty
        ' title is still written.
        If CheckSheetKai = 2 Then wStr = ma.ml.okw()
        If CheckSheetKai = 3 Then wStr = ma.ml.okx()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 7600.0)              '文字定義の基準位置指示
        Else
            ' Centres a block 2800*DxfSheetScale wide on an 18000 wide sheet. With DxfSheetScale = 1 this gives DxfSheetLeft +
            ' 7600, the same as the other CAD type.
            PrintLine(iqa, DxfSheetLeft + (18000 - (2800 * DxfSheetScale)) / 2)              '文字定義の基準位置指示
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左上。
        PrintLine(iqa, DxfSheetY - 400)
        PrintLine(iqa, ma.ml.oih())                      '文字高さ
        PrintLine(iqa, ma.ml.nfg())                               '文字傾き角度
        PrintLine(iqa, ma.ml.oii())                                 '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()                                                      ' End Define
        ' The title is anchored at DxfSheetY - 400, so stepping 600 here puts the next row 200 below
        ' that anchor.
        DxfSheetY = DxfSheetY - 600  'ikwに定数を減算し、次の行の開始位置をセットする
        ' DxfTableTop records the y of the first divider, just below the title.
        DxfTableTop = DxfSheetY
        'ラベル
        Call DxfSheetDivider()

        ' From here on, every row follows the same cycle: write its text at DxfSheetY, subtract
        ' DxfBandDrop, draw a divider, then subtract DxfRuleGap.
        DxfSheetY = DxfSheetY - DxfRuleGap

        Call DxfSheetMojiStart()                                                  ' Define

        wStr = ma.ml.oky()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            ' Centres the string on the 18000 width, taking Len(wStr)*DxfMojiHeight as its width. For
            ' example, 10 characters at DxfMojiHeight = 200 start at DxfSheetLeft + 8000. The other CAD type also
            ' scales by DxfSheetScale.
            PrintLine(iqa, DxfSheetLeft + (18000 - (Len(wStr) * DxfMojiHeight)) / 2)              '文字定義の基準位置指示
        Else
            PrintLine(iqa, DxfSheetLeft + (18000 - (Len(wStr) * DxfMojiHeight * DxfSheetScale)) / 2)
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()                                                      ' End Define

        ' Every row steps the same way: subtract DxfBandDrop to leave it, call DxfSheetDivider, then subtract DxfRuleGap to
        ' reach the next baseline. DxfDividerTop keeps this row so the divider drawn later starts here.
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfDividerTop = DxfSheetY

        Call DxfSheetDivider()

        DxfSheetY = DxfSheetY - DxfRuleGap

        Call DxfSheetMojiStart()                                                  ' Define

        wStr = ma.ml.ksb()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 4500 - ((Len(wStr) * DxfMojiHeight) / 2))   '文字定義の基準位置指示
        Else
            PrintLine(iqa, DxfSheetLeft + 4500 - ((Len(wStr) * DxfMojiHeight * DxfSheetScale) / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()                                                      ' End Define

        Call DxfSheetMojiStart()

        wStr = ma.ml.ksa()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 13500 - ((Len(wStr) * DxfMojiHeight) / 2))              '文字定義の基準位置指示
        Else
            PrintLine(iqa, DxfSheetLeft + 13500 - ((Len(wStr) * DxfMojiHeight * DxfSheetScale) / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        ' This closes the two-column header row. All rows below use the same columns: labels at
        ' +500 and +9600, values at +7000 and +16000.
        DxfSheetY = DxfSheetY - DxfBandDrop
        '次の行の開始位置をセット
        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap

        ' Picks the label from ma.mh.Kaidate and the floor. Kaidate 0 takes okz on every floor,
        ' Kaidate 1 takes it only on floor 2, and Kaidate 2 only on floor 3; every other
        ' combination takes ola. For example, Kaidate = 1 with CheckSheetKai = 1 gives ola.
        If ma.mh.Kaidate = 0 Or (ma.mh.Kaidate = 1 And CheckSheetKai = 2) Or (ma.mh.Kaidate = 2 And CheckSheetKai = 3) Then
            wStr = ma.ml.okz()   'X方向に対し垂直な方向で
        Else
            wStr = ma.ml.ola()  'Y方向に対し垂直な方向で
        End If
        Call DxfSheetMojiStart()                                                  ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()                                                      ' End Define

        'Y軸位置
        wStr = Format(ma.mh.JusinY(CheckSheetKai) / 1000, ma.ml.olb()) & ma.ml.olc()
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If
        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        ' Uses the same condition as the left label above, so the two labels of this row switch
        ' together.
        If ma.mh.Kaidate = 0 Or (ma.mh.Kaidate = 1 And CheckSheetKai = 2) Or (ma.mh.Kaidate = 2 And CheckSheetKai = 3) Then
            wStr = ma.ml.old()
        Else
            wStr = ma.ml.ole()  'Y方向に対し垂直な方向で
        End If
        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()
        'X軸位置
        wStr = Format(ma.mh.JusinX(CheckSheetKai) / 1000, ma.ml.olb()) & ma.ml.olc()
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop
        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap


        'X軸偏心率
        wStr = ma.ml.olf()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'X軸偏心率
        wkabex = Fix(ma.mh.SumKabeKryoriX(CheckSheetKai) / ma.mh.Seino_SumKabeRyoX(CheckSheetKai)) / 1000
        wStr = Format(wkabex, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()


        'Y軸偏心率
        wStr = ma.ml.olg()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'Y軸偏心率
        wkabey = Fix(ma.mh.SumKabeKryoriY(CheckSheetKai) / ma.mh.Seino_SumKabeRyoY(CheckSheetKai)) / 1000
        wStr = Format(wkabey, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop
        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap

        'X軸偏心率重心
        wStr = ma.ml.olh()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'X軸偏心率からずれた重心
        wkabex = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.JusinY(CheckSheetKai) / 1000 - wkabex}, Nothing, Nothing, Nothing) * 1000) / 1000
        wStr = Format(wkabex, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'Y軸偏心率重心
        wStr = ma.ml.oli()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'Y軸偏心率からずれた重心
        wkabey = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.JusinX(CheckSheetKai) / 1000 - wkabey}, Nothing, Nothing, Nothing) * 1000) / 1000
        wStr = Format(wkabey, ma.ml.lmt())
        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        ' This band closes the upper block. Its y goes to ikz, and the vertical divider below runs
        ' down to it.
        DxfSheetY = DxfSheetY - DxfBandDrop
        ikz = DxfSheetY
        Call DxfSheetDivider()

        ' Written directly rather than through DxfSheetMojiStart and DxfSheetMojiEnd. It is a divider at x = DxfSheetLeft + 9100,
        ' near the middle of the 18000 width, running from the row saved in DxfDividerTop down to the
        ' current DxfSheetY.
        PrintLine(iqa, ma.ml.oin())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kux())
        PrintLine(iqa, ma.ml.oip())
        PrintLine(iqa, ma.ml.oiq())
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.ois())
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 9100)
        PrintLine(iqa, ma.ml.oig())
        PrintLine(iqa, DxfDividerTop)
        PrintLine(iqa, ma.ml.oit())
        PrintLine(iqa, DxfSheetLeft + 9100)
        PrintLine(iqa, ma.ml.oiu())
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oiv())

        ' This row has two label lines at x +500: olj on the baseline and olk 300 above it.
        DxfSheetY = DxfSheetY - DxfRuleGap

        wStr = ma.ml.olj()
        Call DxfSheetMojiStart()
        'X軸特殊効果
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        wStr = ma.ml.olk()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())
        ' Placing this at 300 above DxfSheetY puts the second label line above the first one in the same
        ' row.
        PrintLine(iqa, DxfSheetY + 300)
        PrintLine(iqa, ma.ml.oih()) '同上
        PrintLine(iqa, DxfMojiHeight) '同上
        PrintLine(iqa, ma.ml.oii()) '基準文字間隔
        PrintLine(iqa, wStr)                                  '同上
        Call DxfSheetMojiEnd()

        ' These header strings use a fixed height of 150, not DxfMojiHeight, and sit 150 above the row
        ' baseline. Their x positions differ by CAD type.
        wStr = ma.ml.Α()
        PrintLine(iqa, ma.ml.oiz())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kut())                               '文字間隔
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.oll())
        PrintLine(iqa, ma.ml.oif()) '文字定義の基準位置指示
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 3900)                              '文字列の開始座標指示
        Else
            PrintLine(iqa, DxfSheetLeft + 3200)                              '文字列の開始座標指示
        End If
        PrintLine(iqa, ma.ml.oig())                                      '文字列の基準指示　左下
        PrintLine(iqa, DxfSheetY + 150)
        PrintLine(iqa, ma.ml.oih())                                      '文字定数の文字高さ
        PrintLine(iqa, 150)
        PrintLine(iqa, ma.ml.oii())                                      '基準文字間隔
        PrintLine(iqa, wStr)                  '文字列
        Call DxfSheetMojiEnd()
        wStr = ma.ml.Α()
        PrintLine(iqa, ma.ml.oiz())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kut())                               '文字間隔
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.oll())
        PrintLine(iqa, ma.ml.oif()) '文字定義の基準位置指示
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 5700)                              '文字列の開始座標指示
        Else
            PrintLine(iqa, DxfSheetLeft + 4600)                              '文字列の開始座標指示
        End If
        PrintLine(iqa, ma.ml.oig())                                      '文字列の基準指示　左下
        PrintLine(iqa, DxfSheetY + 150)
        PrintLine(iqa, ma.ml.oih())                                      '文字定数の文字高さ
        PrintLine(iqa, 150)
        PrintLine(iqa, ma.ml.oii())                                      '基準文字間隔
        PrintLine(iqa, wStr)                                  '文字列
        Call DxfSheetMojiEnd()

        'X軸補正軸力による存在壁量
        wStr = Format((ma.mh.SumKabeNejiriX(CheckSheetKai) + ma.mh.SumKabeNejiriY(CheckSheetKai)) / 1000000, ma.ml.lmt())
        ' Reading the number back from the formatted text makes the root rows below work with the
        ' rounded value the sheet shows, not the unrounded sum.
        zkey = Val(wStr)
        Call DxfSheetMojiStart() ' Define
        PrintLine(iqa, ma.ml.oif()) '文字定義の基準位置指示
        PrintLine(iqa, DxfSheetLeft + 9000)
        PrintLine(iqa, ma.ml.oig())                              '文字列の基準指示　左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                       '文字定数の文字高さ
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii())                      '基準文字間隔
        PrintLine(iqa, wStr) '文字列
        Call DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        ' Resets DxfDividerTop so the second divider spans only the rows from here down.
        DxfDividerTop = DxfSheetY

        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap

        wStr = ma.ml.olm()
        Call DxfSheetMojiStart()
        'Y軸特殊効果
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'X軸方向壁量充足率ルート
        wStr = CStr(Fix(Math.Sqrt(zkey / ma.mh.Seino_SumKabeRyoX(CheckSheetKai)) * 1000 + 0.5) / 1000)
        Seino_wkabex = Val(wStr)

        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        wStr = ma.ml.oln()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'Y軸方向壁量充足率ルート
        wStr = CStr(Fix(Math.Sqrt(zkey / ma.mh.Seino_SumKabeRyoY(CheckSheetKai)) * 1000 + 0.5) / 1000)
        Seino_wkabey = Val(wStr)

        If Len(wStr) < 10 Then
            wStr = Space(10 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop
        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap

        wStr = ma.ml.olo()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        ' Rounds up to two decimals only when the part beyond the hundredths is at least 0.1 of a
        ' hundredth. For example, a ratio of 0.1234 gives 12.34 + 0.9 = 13.24, which becomes 13,
        ' so 0.13. A ratio of 0.1205 gives 12.95, which becomes 12, so 0.12. The stored value is
        ' reused by the judgement table.
        KyoyoHensinRituX(CheckSheetKai) = Fix(wkabex / Seino_wkabex * 100 + 0.9) / 100

        ' Recomputes the same expression for display, formats it with kfa and pads to 8 characters
        ' rather than the 10 used above.
        wStr = Format(Fix(wkabex / Seino_wkabex * 100 + 0.9) / 100, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 7000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        wStr = ma.ml.olp()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 9600)                              '文字定義の基準位置指示
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        ' Same rounding as the X ratio, using the shifted Y value and the Y root.
        KyoyoHensinRituY(CheckSheetKai) = Fix(wkabey / Seino_wkabey * 100 + 0.9) / 100

        wStr = Format(Fix(wkabey / Seino_wkabey * 100 + 0.9) / 100, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If
        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 16000)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()


        DxfSheetY = DxfSheetY - DxfBandDrop
        Call DxfSheetDivider()

        ' This is the same divider as above, but DxfDividerTop now holds the row saved after the zkey row,
        ' so this one covers only the lower rows.
        PrintLine(iqa, ma.ml.oin())
        PrintLine(iqa, ma.ml.oio())
        PrintLine(iqa, ma.ml.kux())
        PrintLine(iqa, ma.ml.oip())
        PrintLine(iqa, ma.ml.oiq())
        PrintLine(iqa, ma.ml.oir())
        PrintLine(iqa, ma.ml.ois())
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 9100)
        PrintLine(iqa, ma.ml.oig())
        PrintLine(iqa, DxfDividerTop)
        PrintLine(iqa, ma.ml.oit())
        PrintLine(iqa, DxfSheetLeft + 9100)
        PrintLine(iqa, ma.ml.oiu())
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oiv())

        ' A 300 gap separates the judgement table, and DxfTableTop is reset to its top.
        DxfSheetY = DxfSheetY - 300
        ' DxfTableTop now marks the top of the judgement table, replacing the value set under the
        ' title.
        DxfTableTop = DxfSheetY
        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap

        wStr = ma.ml.ltq()
        Call DxfSheetMojiStart()                                                  ' Define
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + (18000 - (Len(wStr) * DxfMojiHeight)) / 2)              '文字定義の基準位置指示
        Else
            PrintLine(iqa, DxfSheetLeft + (18000 - (Len(wStr) * DxfMojiHeight * DxfSheetScale)) / 2)
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()                                                      ' End Define

        DxfSheetY = DxfSheetY - DxfBandDrop
        ' Reassigned to the first row under the judgement table's title.
        DxfDividerTop = DxfSheetY
        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap

        Call DxfSheetMojiStart()

        wStr = ma.ml.ksb()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            ' Same centring about 4500 and 13500 as the upper header, with the halving written
            ' without the inner parentheses; the result is the same.
            PrintLine(iqa, DxfSheetLeft + 4500 - (Len(wStr) * DxfMojiHeight / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 4500 - (Len(wStr) * DxfMojiHeight * DxfSheetScale / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()
        wStr = ma.ml.ksa()
        PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 13500 - (Len(wStr) * DxfMojiHeight / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 13500 - (Len(wStr) * DxfMojiHeight * DxfSheetScale / 2))
        End If
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop
        Call DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap

        wStr = ma.ml.olq()
        Call DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif())                                   ' Define
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        'X軸方向の判定
        wStr = Format(Fix(KyoyoHensinRituX(CheckSheetKai) * 100 + 0.9) / 100, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 3800)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        ' When the rounded ratio exceeds ma.mh.KyoyoHensinRitu, the olr and mac strings are used;
        ' otherwise, including when it is equal, ols and lva are used. wStr is placed at +5700 and
        ' wStr2 at +8300.
        If Fix(KyoyoHensinRituX(CheckSheetKai) * 100 + 0.9) / 100 > ma.mh.KyoyoHensinRitu Then
            wStr = ma.ml.olr()
            wStr2 = ma.ml.mac()
        Else
            wStr = ma.ml.ols()
            wStr2 = ma.ml.lva()
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 5700)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        ' The limit ma.mh.KyoyoHensinRitu is formatted with the same kfa pattern and width as the
        ' ratio, so the two line up for comparison on the sheet.
        wStr = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 6100)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 8300)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr2)
        Call DxfSheetMojiEnd()

        'Y軸方向の判定
        wStr = Format(Fix(KyoyoHensinRituY(CheckSheetKai) * 100 + 0.9) / 100, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 12800)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        If Fix(KyoyoHensinRituY(CheckSheetKai) * 100 + 0.9) / 100 > ma.mh.KyoyoHensinRitu Then
            wStr = ma.ml.olr()
            wStr2 = ma.ml.mac()
        Else
            wStr = ma.ml.ols()
            wStr2 = ma.ml.lva()
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 14700)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        wStr = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa())
        If Len(wStr) < 8 Then
            wStr = Space(8 - Len(wStr)) & wStr
        End If

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 15100)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()                                                   ' Define
        PrintLine(iqa, ma.ml.oif())
        PrintLine(iqa, DxfSheetLeft + 17300)
        PrintLine(iqa, ma.ml.oig())                                   '基準。左下
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih())                             '文字高さ
        PrintLine(iqa, DxfMojiHeight)                                 '定数
        PrintLine(iqa, ma.ml.oii())                                        '基準文字間隔
        PrintLine(iqa, wStr2)
        Call DxfSheetMojiEnd()

        ' The section ends on its last divider with no DxfRuleGap step, so DxfSheetY is left at
        ' that divider's y for whatever the caller writes next.
        DxfSheetY = DxfSheetY - DxfBandDrop
        Call DxfSheetDivider()

' Reached both when all rows are done and from any runtime error; nothing is written after it.
ErrorPart:

    End Sub
    ''' <summary>
    ''' Opens a text record on iqa (DXFMojiStart); the caller writes position, height and text next.
    ''' </summary>
    Private Sub DxfSheetMojiStart()
        ' DxfFileNo is set to iqa just before DXFMojiStart is called, so the opened record goes to
        ' iqa whatever DxfFileNo held before.
        DxfFileNo = iqa
        DXFMojiStart()
    End Sub

    ''' <summary>
    ''' Closes the text record opened by DxfSheetMojiStart (DXFMojiEnd).
    ''' </summary>
    Private Sub DxfSheetMojiEnd()
        ' Sets the same target file as DxfSheetMojiStart, so a record opened on iqa is also closed
        ' on iqa.
        DxfFileNo = iqa
        DXFMojiEnd()
    End Sub

    ''' <summary>
    ''' Divider: a horizontal line at DxfSheetY across the sheet from DxfSheetLeft (DXFWakuLine1).
    ''' </summary>
    Private Sub DxfSheetDivider()
        DxfFileNo = iqa
        ' DXFWakuLine1 takes no arguments, so its start point is passed through WakuX and WakuY,
        ' which must be set just before the call.
        WakuX = DxfSheetLeft
        WakuY = DxfSheetY
        DXFWakuLine1()
    End Sub

End Class
