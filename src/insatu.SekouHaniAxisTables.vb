' Builds the axis-grid tables for printing from the shared mh data. ListBox1 and ListBox2 act as
' sets of distinct X and Y positions, where two positions within mh.SakuzuGosa count as one and
' each item holds coordinate*10+500000. X positions come from kind-2 axis rows in ascending number
' order, then kind-1 points; Y positions come the same way with the kinds swapped; diagonal axes
' then add both X and Y. The collected positions and their axis labels are copied into
' SetugoKekka1/2 and Hyo3Kekka1/2. The last three passes place column, corner-column and wall
' entities by looking them up in that grid, so the grid must be filled first.
Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Reads mh.SinData (axis and point rows), mh.CadData (drawn entities) and mh.NanameSinData
    ''' (diagonal axes). Writes the grid tables, the counts, and the cells of ToshiHasira,
    ''' SumiHashira1/2, KanaNyuroku1/2 and NchiNyuroku1/2. Every coordinate comparison uses the same
    ''' window of plus or minus mh.SakuzuGosa.
    ''' </summary>
    Private Sub 施工範囲読込()

        Dim XC, YC, ZC, NC, tc As Integer
        Dim FLG1, FLG2 As Integer
        Dim KeisuK1 As Object

        tbe()               '接触部分検索処理

        ' The lists are cleared after tbe returns, so every entry read later in this method is one
        ' added here.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        '*******************************************************************************
        '設置点→接触点→通り芯の順に設置点と一致する通り芯を見出し、その座標を格納する。其の１
        '荷姿図の座標Ｙに整理ナンバーを振る
        '*******************************************************************************

        'まず設置点と接触している円または通り芯を求め、そのナンバをYToriに返す。
        '一番若いナンバを求める

        mh.JikuHyoji = 1        '通り芯ナンバでリストへ登録(with SinData(xxx,9)

        ' YTori starts at 0, meaning nothing found yet. The loop keeps the lowest SinData(,9)
        ' among rows whose columns 0 and 7 are both 2; numbers 3, 1, 4 leave YTori at 1. If no row
        ' qualifies, it stays 0.
        mh.YTori = 0

        '***** YTORIを求めるユニット、１回目
        'SinData(xxx,0)=2のとき,短期荷重=2ならNo9大きい方をYToriに、短期荷重=1ならば通り芯の番号をYToriにセット
        For XC = 1 To mh.SinCount
            If mh.SinData(XC, 0) = 2 And mh.SinData(XC, 7) = 2 Then    '短期荷重=2の時に番号チェック「その他5月のはチェック 1999.07.14」
                If mh.YTori = 0 Then                            '初回
                    mh.YTori = mh.SinData(XC, 9)
                Else
                    If mh.YTori > mh.SinData(XC, 9) Then
                        mh.YTori = mh.SinData(XC, 9)
                    End If
                End If
            End If
        Next XC         'SinCountをカウントアップ

' The GoTo further down jumps back here each time the next axis number is found, so this block
' runs once per number in ascending order.
JDOU:
        'ここまででYToriに見つけた円のナンバーが入っている
        '見つけた円または通り芯とぶつかる線があるかどうか調べる

        For XC = 1 To mh.SinCount               'mh.SinCountNo分だけ繰り返す
            ' Only rows carrying the current number YTori are processed. A kind-2 row is matched
            ' to entities by its Y coordinate (column 2), and the X of each touching entity is
            ' what goes into ListBox1.
            If mh.SinData(XC, 0) = 2 And mh.SinData(XC, 9) = mh.YTori Then      '通り芯ナンバーなら（通り芯のループを割り出せ）
                For YC = 1 To mh.LineCount    '線のループ
                    '接触点の場所検出
                    If mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41 Or mh.CadData(YC, 0) = 6 Then
                        '中心点Ｘ方向
                        If mh.CadData(YC, 2) >= mh.SinData(XC, 2) - mh.SakuzuGosa And mh.CadData(YC, 2) <= mh.SinData(XC, 2) + mh.SakuzuGosa Then
                            '整理番号の存在を予備検索、若しなければ加える、コントロール作る
                            FLG1 = 0
                            ' Duplicate check: an X within SakuzuGosa of any stored X counts as
                            ' present. Decoding example: 501234 gives (501234-500000)/10 = 123.4.
                            ' The scan does not stop at the first hit; it only sets the flag.
                            For ZC = 0 To ListBox1.Items.Count - 1  '最大０から（項目数ー１）まで比べている
                                If ((Val(ListBox1.Items(ZC).ToString) - 500000) / 10) >= (mh.CadData(YC, 1) - mh.SakuzuGosa) And
                                    ((Val(ListBox1.Items(ZC).ToString) - 500000) / 10) <= (mh.CadData(YC, 1) + mh.SakuzuGosa) Then
                                    FLG1 = 1                                    '接触していれば１
                                End If
                            Next ZC
                            ' Encoding is coordinate*10+500000, so X=123.4 is stored as 501234;
                            ' every reader of the list undoes it with (Val(text)-500000)/10.
                            If FLG1 = 0 Then        'リストに存在しなければ０
                                'ｘポイントが通り芯に接触する時のみ追加する
                                ListBox1.Items.Add(((mh.CadData(YC, 1) * 10) + 500000))        'x=((x*10)+500000)を追加
                            End If
                        End If

                        ' For entity kinds 4 and 41, the second point (columns 3 and 4) is tested
                        ' the same way, so one entity can add two X positions; kind 6 contributes
                        ' only its first point.
                        If (mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41) And mh.CadData(YC, 4) >= mh.SinData(XC, 2) - mh.SakuzuGosa And mh.CadData(YC, 4) <= mh.SinData(XC, 2) + mh.SakuzuGosa Then
                            FLG1 = 0            '中心点と終点がアークの時の作業予定
                            For ZC = 0 To ListBox1.Items.Count - 1
                                If ((Val(ListBox1.Items(ZC).ToString) - 500000) / 10) >= (mh.CadData(YC, 3) - mh.SakuzuGosa) And
                                    ((Val(ListBox1.Items(ZC).ToString) - 500000) / 10) <= (mh.CadData(YC, 3) + mh.SakuzuGosa) Then
                                    FLG1 = 1
                                End If
                            Next ZC
                            If FLG1 = 0 Then
                                ListBox1.Items.Add(((mh.CadData(YC, 3) * 10) + 500000))
                            End If
                        End If
                    End If
                Next YC
            End If
        Next XC

        '***** 次からは通り芯のナンバーとぶつからないか調べる
        While (mh.YTori < mh.YSinCount)
            ' Searches upward for the next used number: tc=1 tries YTori+1, tc=2 tries YTori+2,
            ' and so on up to YSinCount, so gaps in numbering are skipped. With rows numbered 2
            ' and 5, YTori=2 and YSinCount=6, tc=3 finds 5; YTori becomes 5 and control returns to
            ' JDOU.
            For tc = 1 To mh.YSinCount - mh.YTori
                For ZC = 1 To mh.SinCount
                    If mh.SinData(ZC, 0) = 2 And mh.SinData(ZC, 7) = 2 And mh.YTori + tc = mh.SinData(ZC, 9) Then  '短期荷重=2の時に番号チェック、SinData(xxx,9)の値がYTORIであればYToriに入れる
                        mh.YTori = mh.SinData(ZC, 9)
                        GoTo JDOU
                    End If
                Next ZC
            Next tc
            ' Reached only when no higher number exists, because a hit always leaves through GoTo
            ' JDOU. If YTori is already at or above YSinCount, the While body is skipped and
            ' control falls into JHANP.
            GoTo JHANP
        End While

JHANP:
        '設置点のみの場合
        For XC = 1 To mh.SinCount
            ' Adds the X of every kind-1 row with column 7 = 2 directly, covering points that no
            ' entity touches, unless a stored X already lies within SakuzuGosa.
            If mh.SinData(XC, 0) = 1 And mh.SinData(XC, 7) = 2 Then                 '設置点ならば
                FLG1 = 0
                For YC = 0 To ListBox1.Items.Count - 1                              'アイテムのカウント
                    If ((Val(ListBox1.Items(YC).ToString) - 500000) / 10) >= (mh.SinData(XC, 1) - mh.SakuzuGosa) And
                        ((Val(ListBox1.Items(YC).ToString) - 500000) / 10) <= (mh.SinData(XC, 1) + mh.SakuzuGosa) Then
                        FLG1 = 1        '一致する通り芯が既に登録されれば１
                    End If
                Next YC
                If FLG1 = 0 Then
                    ListBox1.Items.Add(((mh.SinData(XC, 1) * 10) + 500000))
                End If
            End If
        Next XC
        '***************************座標Ｙ整理終了
        'xxxxxxx********座標Ｘに整理ナンバーを振る　其の１***************************************
        '設置点→接触点→通り芯の順に設置点と一致する通り芯を見出し、その座標を格納する。
        'まず設置点と接触している円または通り芯を求め、その整理番号をXToriに返す
        'まず設置点と接触している円を見出し、その整理番号をXTORIに格納

        mh.JikuHyoji = 2'通り芯ナンバでリストへ登録(with SinData(xxx,9)

        ' Mirror of the first pass with the kinds swapped. XTori starts at the lowest number among
        ' kind-1 rows with column 7 = 2; those rows are matched by X (column 1), and the Y of each
        ' touching entity goes into ListBox2.
        mh.XTori = 0
        '***** XTORIを求めるユニット、１回目
        For XC = 1 To mh.SinCount               'mh.SinCountNo分だけ繰り返す
            If mh.SinData(XC, 0) = 1 And mh.SinData(XC, 7) = 2 Then
                If mh.XTori = 0 Then
                    mh.XTori = mh.SinData(XC, 9)
                Else
                    If mh.XTori > mh.SinData(XC, 9) Then mh.XTori = mh.SinData(XC, 9)
                End If
            End If
        Next XC

XDOU:
        'ここまででXToriに見つけた円のナンバーが入っている
        '見つけた円または通り芯とぶつかる線があるかどうか調べる
        For XC = 1 To mh.SinCount
            ' For rows with the current number XTori, an entity whose first-point X lies within
            ' SakuzuGosa of the row's X adds its first-point Y to ListBox2.
            If mh.JikuHyoji = 2 And mh.SinData(XC, 0) = 1 And mh.SinData(XC, 9) = mh.XTori Then
                For YC = 1 To mh.LineCount
                    If mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41 Or mh.CadData(YC, 0) = 6 Then    'CadData(xxx,0)=4、6の時 UPdata=41 1999.07.14
                        'X座標
                        If mh.CadData(YC, 1) >= mh.SinData(XC, 1) - mh.SakuzuGosa And mh.CadData(YC, 1) <= mh.SinData(XC, 1) + mh.SakuzuGosa Then
                            '整理番号の存在を予備検索、若しなければ加える、コントロール作る
                            FLG1 = 0
                            For ZC = 0 To ListBox2.Items.Count - 1
                                If ((Val(ListBox2.Items(ZC).ToString) - 500000) / 10) >= (mh.CadData(YC, 2) - mh.SakuzuGosa) And
                                    ((Val(ListBox2.Items(ZC).ToString) - 500000) / 10) <= (mh.CadData(YC, 2) + mh.SakuzuGosa) Then
                                    FLG1 = 1
                                End If
                            Next ZC
                            If FLG1 = 0 Then
                                ListBox2.Items.Add((mh.CadData(YC, 2) * 10) + 500000)
                            End If
                        End If
                        ' Y座標 円のときアルゴリズム変更 1999.07.14
                        If (mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41) And mh.CadData(YC, 3) >= mh.SinData(XC, 1) - mh.SakuzuGosa And mh.CadData(YC, 3) <= mh.SinData(XC, 1) + mh.SakuzuGosa Then
                            '整理フラグの初期化と整理番号の存在を予備検索
                            FLG1 = 0
                            ' For kinds 4 and 41 the second point is checked: its X (column 3)
                            ' against the row, and its Y (column 4) goes into the list.
                            For ZC = 0 To ListBox2.Items.Count - 1
                                If ((Val(ListBox2.Items(ZC).ToString) - 500000) / 10) >= (mh.CadData(YC, 4) - mh.SakuzuGosa) And
                                    ((Val(ListBox2.Items(ZC).ToString) - 500000) / 10) <= (mh.CadData(YC, 4) + mh.SakuzuGosa) Then
                                    FLG1 = 1
                                End If
                            Next ZC
                            '存在しなければ"ListBox2"に追加
                            If FLG1 = 0 Then
                                ListBox2.Items.Add((mh.CadData(YC, 4) * 10) + 500000)
                            End If
                        End If
                    End If
                Next YC         '線のカウントをインクリメント
            End If
        Next XC

        '***** 次からは通り芯のナンバーとぶつからないか調べる
        While (mh.XTori < mh.XSinCount)
            ' Same upward search as for YTori, bounded by XSinCount and restricted to kind-1 rows
            ' with column 7 = 2.
            For tc = 1 To mh.XSinCount - mh.XTori
                For ZC = 1 To mh.SinCount
                    If mh.SinData(ZC, 0) = 1 And mh.SinData(ZC, 7) = 2 And mh.XTori + tc = mh.SinData(ZC, 9) Then
                        mh.XTori = mh.SinData(ZC, 9)
                        GoTo XDOU
                    End If
                Next ZC
            Next tc
            GoTo XHANP
        End While
XHANP:

        '荷重入力がすべて設置点の場合
        For XC = 1 To mh.SinCount
            ' Adds the Y of each kind-2 row with column 7 = 2, so those axis positions reach
            ' ListBox2 even when no entity touches them.
            If mh.JikuHyoji = 2 And mh.SinData(XC, 0) = 2 And mh.SinData(XC, 7) = 2 Then                     '設置点 短期荷重=2のとき番号チェック「その他５月分はチェック必要　1999.07.14」
                FLG1 = 0                                                                '整理ナンバーがリストボックスに記録されていないとき0になる
                For YC = 0 To ListBox2.Items.Count - 1                                  'リストボックス内の項目数-1まで検証
                    If ((Val(ListBox2.Items(YC).ToString) - 500000) / 10) >= (mh.SinData(XC, 2) - mh.SakuzuGosa) And
                        ((Val(ListBox2.Items(YC).ToString) - 500000) / 10) <= (mh.SinData(XC, 2) + mh.SakuzuGosa) Then
                        FLG1 = 1
                    End If
                Next YC
                If FLG1 = 0 Then
                    ListBox2.Items.Add(((mh.SinData(XC, 2) * 10) + 500000))            '整理番号を数値データにする
                End If
            End If
        Next XC
        '*******************************************************************************
        '設置点または接触点で且つ斜線である場合
        '*******************************************************************************

JIKU150:
        ' NanameSinData columns 1 to 4 are read as start X, start Y, end X and end Y. Entity
        ' points lying on the segment within SakuzuGosa add their X to ListBox1 and their Y to
        ' ListBox2.
        If mh.NanameSinCount <> 0 Then

            For XC = 1 To mh.NanameSinCount
                If mh.NanameSinData(XC, 0) = 3 Then                         '始点と終点が設置点の時
                    ' Type 3 is parameterised by X: KeisuK1 is dy/dx, and the expected Y at x is
                    ' (x - startX) * KeisuK1 + startY. For start (0,0) and end (100,50), KeisuK1 =
                    ' 0.5, so a point at x=40 must have a Y within SakuzuGosa of 20.
                    KeisuK1 = (mh.NanameSinData(XC, 4) - mh.NanameSinData(XC, 2)) / (mh.NanameSinData(XC, 3) - mh.NanameSinData(XC, 1))
                    For YC = 1 To mh.LineCount
                        ' The X range runs from startX - SakuzuGosa to endX + SakuzuGosa, so
                        ' points are admitted only when the start X is not greater than the end X.
                        If (mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41 Or mh.CadData(YC, 0) = 6) And
                            mh.CadData(YC, 1) >= mh.NanameSinData(XC, 1) - mh.SakuzuGosa And mh.CadData(YC, 1) <= mh.NanameSinData(XC, 3) + mh.SakuzuGosa Then

                            '"最後に関数ｌの公式に代入"
                            If mh.CadData(YC, 2) >= (mh.CadData(YC, 1) - mh.NanameSinData(XC, 1)) * KeisuK1 + mh.NanameSinData(XC, 2) - mh.SakuzuGosa And mh.CadData(YC, 2) <= _
                                        (mh.CadData(YC, 1) - mh.NanameSinData(XC, 1)) * KeisuK1 + mh.NanameSinData(XC, 2) + mh.SakuzuGosa Then
                                '"ここまではOK"
                                FLG1 = 0
                                For ZC = 0 To ListBox1.Items.Count - 1
                                    If (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 1) - mh.SakuzuGosa And (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 <= mh.CadData(YC, 1) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox1.Items.Add(mh.CadData(YC, 1) * 10 + 500000)
                                End If
                                '*******************************************************************************
                                '設置点または接触点で且つ斜線である場合　中心点と終点がアークの時
                                '――――――――――x座標――――――――
                                FLG1 = 0
                                For ZC = 0 To ListBox2.Items.Count - 1
                                    If (Val(ListBox2.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 2) - mh.SakuzuGosa And (Val(ListBox2.Items(ZC).ToString) - 500000) / 10 <= mh.CadData(YC, 2) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox2.Items.Add(mh.CadData(YC, 2) * 10 + 500000)
                                End If
                            End If
                        End If
                        '*******************************************************************************
                        '設置点,接触点そして終点が設置点
                        '――――――――――y座標――――――――
                        If (mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41) And mh.CadData(YC, 3) >= mh.NanameSinData(XC, 1) - mh.SakuzuGosa And
                            mh.CadData(YC, 3) <= mh.NanameSinData(XC, 3) + mh.SakuzuGosa Then

                            '"最後に関数ｌの公式に代入"
                            If mh.CadData(YC, 4) >= (mh.CadData(YC, 3) - mh.NanameSinData(XC, 1)) * KeisuK1 + mh.NanameSinData(XC, 2) - mh.SakuzuGosa And
                                mh.CadData(YC, 4) <= (mh.CadData(YC, 3) - mh.NanameSinData(XC, 1)) * KeisuK1 + mh.NanameSinData(XC, 2) + mh.SakuzuGosa Then
                                '"ここまではOK"
                                FLG1 = 0
                                ' This is the second point (columns 3 and 4) of a kind 4 or 41
                                ' entity on a type-3 diagonal. Its X and Y each get their own
                                ' duplicate check, so one may be added while the other is already
                                ' present.
                                For ZC = 0 To ListBox1.Items.Count - 1
                                    If (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 3) - mh.SakuzuGosa And (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 <= mh.CadData(YC, 3) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox1.Items.Add(mh.CadData(YC, 3) * 10 + 500000)
                                End If
                                '*******************************************************************************
                                FLG1 = 0
                                For ZC = 0 To ListBox2.Items.Count - 1
                                    If (Val(ListBox2.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 4) - mh.SakuzuGosa And (Val(ListBox2.Items(ZC).ToString) - 500000) / 10 <= mh.CadData(YC, 4) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox2.Items.Add(mh.CadData(YC, 4) * 10 + 500000)
                                End If
                            End If
                        End If
                    Next YC
                ElseIf mh.NanameSinData(XC, 0) = 4 Then                                         '斜線の始点と終点がともに通り芯の場合
                    ' Type 4 is parameterised by Y instead: KeisuK1 is dx/dy, and the expected X
                    ' at y is (y - startY) * KeisuK1 + startX. This form stays finite when start X
                    ' equals end X. For start (10,0) and end (20,100), KeisuK1 = 0.1, so a point
                    ' at y=50 must have an X within SakuzuGosa of 15.
                    KeisuK1 = (mh.NanameSinData(XC, 3) - mh.NanameSinData(XC, 1)) / (mh.NanameSinData(XC, 4) - mh.NanameSinData(XC, 2))
                    '"直線"
                    For YC = 1 To mh.LineCount
                        ' Here the range test is on Y, from startY - SakuzuGosa to endY +
                        ' SakuzuGosa, so points are admitted only when the start Y is not greater
                        ' than the end Y.
                        If (mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41 Or mh.CadData(YC, 0) = 6) And mh.CadData(YC, 2) >= mh.NanameSinData(XC, 2) - mh.SakuzuGosa And
                            mh.CadData(YC, 2) <= mh.NanameSinData(XC, 4) + mh.SakuzuGosa Then

                            '"最後に関数ｌの公式に代入"
                            If mh.CadData(YC, 1) >= (mh.CadData(YC, 2) - mh.NanameSinData(XC, 2)) * KeisuK1 + mh.NanameSinData(XC, 1) - mh.SakuzuGosa And
                                mh.CadData(YC, 1) <= (mh.CadData(YC, 2) - mh.NanameSinData(XC, 2)) * KeisuK1 + mh.NanameSinData(XC, 1) + mh.SakuzuGosa Then
                                '"ここまではOK"
                                FLG1 = 0
                                For ZC = 0 To ListBox1.Items.Count - 1
                                    If (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 1) - mh.SakuzuGosa And (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 <= mh.CadData(YC, 1) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox1.Items.Add(mh.CadData(YC, 1) * 10 + 500000)
                                End If
                                ' The Y of the same point goes into ListBox2 with its own
                                ' duplicate check, independent of whether the X was new.
                                FLG1 = 0
                                For ZC = 0 To ListBox2.Items.Count - 1
                                    If (Val(ListBox2.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 2) - mh.SakuzuGosa And ((Val(ListBox2.Items(ZC).ToString) - 500000) / 10) <= mh.CadData(YC, 2) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox2.Items.Add(mh.CadData(YC, 2) * 10 + 500000)
                                End If
                            End If
                        End If
                        'y座標
                        If (mh.CadData(YC, 0) = 4 Or mh.CadData(YC, 0) = 41) And mh.CadData(YC, 4) >= mh.NanameSinData(XC, 2) - mh.SakuzuGosa And
                            mh.CadData(YC, 4) <= mh.NanameSinData(XC, 4) + mh.SakuzuGosa Then
                            '"最後に関数ｌの公式に代入"
                            If mh.CadData(YC, 3) >= (mh.CadData(YC, 4) - mh.NanameSinData(XC, 2)) * KeisuK1 + mh.NanameSinData(XC, 1) - mh.SakuzuGosa And
                                mh.CadData(YC, 3) <= (mh.CadData(YC, 4) - mh.NanameSinData(XC, 2)) * KeisuK1 + mh.NanameSinData(XC, 1) + mh.SakuzuGosa Then
                                '"ここまではOK"
                                FLG1 = 0
                                ' Second point of a kind 4 or 41 entity on a type-4 diagonal,
                                ' tested by its Y (column 4) and added to both lists.
                                For ZC = 0 To ListBox1.Items.Count - 1
                                    If (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 3) - mh.SakuzuGosa And (Val(ListBox1.Items(ZC).ToString) - 500000) / 10 <= mh.CadData(YC, 3) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox1.Items.Add(mh.CadData(YC, 3) * 10 + 500000)
                                End If
                                FLG1 = 0
                                For ZC = 0 To ListBox2.Items.Count - 1
                                    If (Val(ListBox2.Items(ZC).ToString) - 500000) / 10 >= mh.CadData(YC, 4) - mh.SakuzuGosa And (Val(ListBox2.Items(ZC).ToString) - 500000) / 10 <= mh.CadData(YC, 4) + mh.SakuzuGosa Then
                                        FLG1 = 1
                                    End If
                                Next ZC
                                If FLG1 = 0 Then
                                    ListBox2.Items.Add(mh.CadData(YC, 4) * 10 + 500000)
                                End If
                            End If
                        End If
                    Next YC
                End If
            Next XC
        End If

        ' The grid holds at most 50 X positions; list items beyond index 49 are left out of the
        ' tables.
        mh.SetugoTenX = ListBox1.Items.Count
        'x方向設置点数
        If mh.SetugoTenX > 50 Then mh.SetugoTenX = 50       '設置点数を５０までに
        For YC = 0 To mh.SetugoTenX - 1
            ' The first index YC+2 with second index 0 holds each X, and second index 1 holds its
            ' label. Y positions use the transposed slots (0, n) and (1, n), so indices 0 and 1
            ' are headers and data start at 2. The same value goes into all four tables.
            mh.SetugoKekka1(YC + 2, 0) = (Val(ListBox1.Items(YC).ToString) - 500000) / 10         '　数値化した整理番号を座標に戻す
            mh.SetugoKekka2(YC + 2, 0) = (Val(ListBox1.Items(YC).ToString) - 500000) / 10
            mh.Hyo3Kekka1(YC + 2, 0) = (Val(ListBox1.Items(YC).ToString) - 500000) / 10
            mh.Hyo3Kekka2(YC + 2, 0) = (Val(ListBox1.Items(YC).ToString) - 500000) / 10
            For ZC = 1 To mh.SinCount
                ' Any kind-1 row within SakuzuGosa of this X supplies the label: ml.kjh joined
                ' with the row's number. If several rows match, the last one wins; if none match,
                ' the label cell is not written here.
                If mh.SinData(ZC, 0) = 1 And mh.SinData(ZC, 1) >= (Val(ListBox1.Items(YC).ToString) - 500000) / 10 - mh.SakuzuGosa And
                    mh.SinData(ZC, 1) <= (Val(ListBox1.Items(YC).ToString) - 500000) / 10 + mh.SakuzuGosa Then                         '設置点のとき
                    mh.SetugoKekka1(YC + 2, 1) = ml.kjh & mh.SinData(ZC, 9)                                                      '整理番号のため設置点検出目的である
                    mh.SetugoKekka2(YC + 2, 1) = ml.kjh & mh.SinData(ZC, 9)                                                      'kjh=通り芯符号　即ちkjhと整理番号を＆をもって連結し
                    mh.Hyo3Kekka1(YC + 2, 1) = ml.kjh & mh.SinData(ZC, 9)
                    mh.Hyo3Kekka2(YC + 2, 1) = ml.kjh & mh.SinData(ZC, 9)        '                                         SetugoKekka()に格納
                End If
            Next ZC
        Next YC
        ' Slots SetugoTenX+2 through 52 get 999999 in the coordinate cell, so the fixed 50-step
        ' lookups below read that value rather than whatever was there before. With 3 X positions,
        ' indices 5 to 52 are set.
        For YC = mh.SetugoTenX To 50
            mh.SetugoKekka1(YC + 2, 0) = 999999
            mh.SetugoKekka2(YC + 2, 0) = 999999
            mh.Hyo3Kekka1(YC + 2, 0) = 999999
            mh.Hyo3Kekka2(YC + 2, 0) = 999999
        Next YC
        'y方向設置点
        mh.SetugoTenY = ListBox2.Items.Count
        If mh.SetugoTenY > 50 Then mh.SetugoTenY = 50
        For YC = 0 To mh.SetugoTenY - 1
            ' ListBox2 is read from its last item backward: items a, b, c go to second index 2, 3
            ' and 4 as c, b, a. The index uses the full item count, so with more than 50 items the
            ' last 50 are the ones kept.
            mh.SetugoKekka1(0, YC + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - YC).ToString) - 500000) / 10
            mh.SetugoKekka2(0, YC + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - YC).ToString) - 500000) / 10
            mh.Hyo3Kekka1(0, YC + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - YC).ToString) - 500000) / 10
            mh.Hyo3Kekka2(0, YC + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - YC).ToString) - 500000) / 10
            For ZC = 1 To mh.SinCount
                ' Labels for Y positions come from kind-2 rows matched on column 2, joined to
                ' ml.kji; as for X, the last match wins.
                If mh.SinData(ZC, 0) = 2 And mh.SinData(ZC, 2) >= (Val(ListBox2.Items(ListBox2.Items.Count - 1 - YC).ToString) - 500000) / 10 - mh.SakuzuGosa And
                    mh.SinData(ZC, 2) <= (Val(ListBox2.Items(ListBox2.Items.Count - 1 - YC).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                    mh.SetugoKekka1(1, YC + 2) = ml.kji & mh.SinData(ZC, 9)
                    mh.SetugoKekka2(1, YC + 2) = ml.kji & mh.SinData(ZC, 9)
                    mh.Hyo3Kekka1(1, YC + 2) = ml.kji & mh.SinData(ZC, 9)
                    mh.Hyo3Kekka2(1, YC + 2) = ml.kji & mh.SinData(ZC, 9)
                End If
            Next ZC
        Next YC
        For YC = mh.SetugoTenY To 50
            mh.SetugoKekka1(0, YC + 2) = 999999
            mh.SetugoKekka2(0, YC + 2) = 999999
            mh.Hyo3Kekka1(0, YC + 2) = 999999
            mh.Hyo3Kekka2(0, YC + 2) = 999999
        Next YC


        ' The capped counts are published here, so they equal the number of data slots actually
        ' filled above.
        mh.HyoList1Count = mh.SetugoTenX
        mh.HyoList2Count = mh.SetugoTenY
        '**************************円柱座標を入れる Start
        For XC = 1 To mh.LineCount
            ' Kind 8 entities are placed on the grid. NC walks 0 to 49; FLG1 takes NC+1 when the X
            ' matches SetugoKekka1(NC+2,0), and FLG2 takes NC+1 when the Y matches
            ' SetugoKekka1(0,NC+2). Each FLG value is one less than the table index it came from.
            If mh.CadData(XC, 0) = 8 Then           '円柱
                YC = 0
                ZC = 0
                NC = 0
                Do
                    If mh.CadData(XC, 1) >= Val(mh.SetugoKekka1(NC + 2, 0)) - mh.SakuzuGosa And mh.CadData(XC, 1) <= Val(mh.SetugoKekka1(NC + 2, 0)) + mh.SakuzuGosa Then
                        FLG1 = NC + 1
                        YC = 1
                    End If
                    If mh.CadData(XC, 2) >= Val(mh.SetugoKekka1(0, NC + 2)) - mh.SakuzuGosa And mh.CadData(XC, 2) <= Val(mh.SetugoKekka1(0, NC + 2)) + mh.SakuzuGosa Then
                        FLG2 = NC + 1
                        ZC = 1
                    End If
                    ' The X and Y hits may come at different NC; the flags stay set, so the jump
                    ' is taken once both have been seen. With an X hit at NC=2 and a Y hit at
                    ' NC=5, ToshiHasira(3, 6) is set. A later X hit before the Y hit would
                    ' overwrite FLG1. Without both hits by NC=49, the entity is skipped via JNEXT.
                    If YC = 1 And ZC = 1 Then GoTo JEND
                    NC = NC + 1
                Loop Until NC > 49
                GoTo JNEXT
JEND:
                ' Only ml.lnv is written; nothing else from the entity is stored in the cell.
                mh.ToshiHasira(FLG1, FLG2) = ml.lnv

JNEXT:
            End If
        Next XC
        '**************************隅柱座標を入れる Start
        For XC = 1 To mh.LineCount      '隅柱
            ' Kind 9 entities use the same grid lookup. Column 8 selects SumiHashira1 (value 1) or
            ' SumiHashira2 (value 2); any other value stores nothing.
            If mh.CadData(XC, 0) = 9 Then
                YC = 0
                ZC = 0
                NC = 0
                Do  '設置点を順に繰り返し数値と隅柱数値をmh.SakuzuGosa都度チェック
                    If mh.CadData(XC, 1) >= Val(mh.SetugoKekka1(NC + 2, 0)) - mh.SakuzuGosa And mh.CadData(XC, 1) <= Val(mh.SetugoKekka1(NC + 2, 0)) + mh.SakuzuGosa Then
                        FLG1 = NC + 1   ' 若ければFLG1にその時点の計数nをFLG1に代入(x方向)
                        YC = 1          '真ならば１
                    End If
                    If mh.CadData(XC, 2) >= Val(mh.SetugoKekka1(0, NC + 2)) - mh.SakuzuGosa And mh.CadData(XC, 2) <= Val(mh.SetugoKekka1(0, NC + 2)) + mh.SakuzuGosa Then
                        FLG2 = NC + 1   '若ければFLG2計数nをFLG2に代入
                        ZC = 1          'sakuzugosaの範囲にあれば　１
                    End If
                    If YC = 1 And ZC = 1 Then GoTo JEND9    'YC=1＝xc、ZC=1=yc 真なら
                    NC = NC + 1
                Loop Until NC > 49
                GoTo JNEXT9
JEND9:
                If mh.CadData(XC, 8) = 1 Then
                    mh.SumiHashira1(FLG1, FLG2) = ml.lnv
                ElseIf mh.CadData(XC, 8) = 2 Then
                    mh.SumiHashira2(FLG1, FLG2) = ml.lnv
                End If
JNEXT9:
            End If
        Next XC
        '*******************************************************************************
        '壁方向による入力データから、確認座標を復元する。
        '*******************************************************************************
        For XC = 1 To mh.LineCount
            ' Kind 400 entities use the same lookup. They copy their columns 10 and 11 into
            ' KanaNyuroku and NchiNyuroku, choosing table 1 or 2 by column 8 as above.
            If mh.CadData(XC, 0) = 400 Then
                YC = 0              'yc＝x方向一致フラグ　zc = y方向一致フラグ
                ZC = 0
                NC = 0
                Do
                    If mh.CadData(XC, 1) >= Val(mh.SetugoKekka1(NC + 2, 0)) - mh.SakuzuGosa And mh.CadData(XC, 1) <= Val(mh.SetugoKekka1(NC + 2, 0)) + mh.SakuzuGosa Then
                        FLG1 = NC + 1
                        YC = 1
                    End If
                    If mh.CadData(XC, 2) >= Val(mh.SetugoKekka1(0, NC + 2)) - mh.SakuzuGosa And mh.CadData(XC, 2) <= Val(mh.SetugoKekka1(0, NC + 2)) + mh.SakuzuGosa Then
                        FLG2 = NC + 1
                        ZC = 1
                    End If
                    If YC = 1 And ZC = 1 Then GoTo JENDA
                    NC = NC + 1
                Loop Until NC > 49
                GoTo JNEXTA
JENDA:
                If mh.CadData(XC, 8) = 1 Then
                    mh.KanaNyuroku1(FLG1, FLG2) = mh.CadData(XC, 10)
                    mh.NchiNyuroku1(FLG1, FLG2) = mh.CadData(XC, 11)
                ElseIf mh.CadData(XC, 8) = 2 Then
                    mh.KanaNyuroku2(FLG1, FLG2) = mh.CadData(XC, 10)
                    mh.NchiNyuroku2(FLG1, FLG2) = mh.CadData(XC, 11)
                End If
JNEXTA:
            End If
        Next XC

    End Sub
End Class
