' Draws temporary four-sided rooms on CanvasGraphics, each as a filled and outlined rectangle with
' an optional centred room label. For each room number, it scans the rows of imz, keeps those tied
' to that room, and grows a bounding box in the shared ma.mh fields wxx1, wxx2, wyy1 and wyy2.
' When the fourth matching row is reached, the box is drawn and the row scan for that room stops.
' Rooms with fewer than four matching rows draw nothing. Brushes, pen, font and format are created
' once and disposed at the end.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub DrawItijiKaku4Rooms()
        Dim j, i As Integer
        Dim Jida As Integer = 0 '自動Width半開判定　1なら開
        Dim izb(4) As Integer
        Dim ife As System.Drawing.Font
        ' Label font size starts at 250 and shrinks in proportion above a scale factor of 0.04,
        ' never below 1; for example, a scale factor of 0.08 gives Fix(250*0.04/0.08) = 125.
        Dim Kadomoji = 250

        If ma.mh.scaleFactor > 0.04 Then
            Kadomoji = Math.Max(1, Fix(Kadomoji * 0.04 / ma.mh.scaleFactor))

        End If


        ife = New System.Drawing.Font(ma.ml.Ό, Kadomoji, System.Drawing.FontStyle.Regular)

        Dim asb As System.Drawing.SolidBrush

        Dim apn As System.Drawing.Pen

        Dim rct As System.Drawing.Rectangle
        Dim strFormat As New System.Drawing.StringFormat '文字列描画に関わる設定
        Dim x_taisyo As Single, y_taisyo As Single
        Dim szi As System.Drawing.SizeF

        asb = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255))) '塗り(FillRegionメソッドのため)

        apn = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) '一時線幕(Windows IDE系に合わせた独自色)


        ' Unless all three counts are positive, nothing is drawn and only the disposals below run.
        If ma.mh.LineCount > 0 And ma.mh.Kaku4Count > 0 And ma.mh.ItijiKaku4Count > 0 Then

            For i = 1 To ma.mh.ItijiKaku4Count
                ' Counts the matching rows found so far for room i; it must be reset per room so
                ' boxes never merge.
                Jida = 0

                For j = 1 To ina
                    ' A row counts only if column 9 is this room, column 8 equals ma.mh.Kaisu,
                    ' column 0 is 2 and column 11 is 0.
                    If imz(j, 9) = i And imz(j, 8) = ma.mh.Kaisu And imz(j, 0) = 2 And imz(j, 11) = 0 Then '分類　書き込み済みでないもの

                        Jida = Jida + 1
                        '幅　の　中身の探し方（始点・終点の大小関係は関知しない。)
                        If Jida = 1 Then '1つめのときは2点の座標の小と大を求める。strAに対応
                            ' The first match seeds the box with its own ordered endpoints, so
                            ' stale values from the previous room are overwritten.
                            If Val(imz(j, 1)) <= Val(imz(j, 3)) Then
                                ma.mh.wxx1 = Val(imz(j, 1))
                                ma.mh.wxx2 = Val(imz(j, 3))
                            Else
                                ma.mh.wxx2 = Val(imz(j, 1))
                                ma.mh.wxx1 = Val(imz(j, 3))
                            End If

                            '高さ（上の繰り返し）
                            If Val(imz(j, 2)) <= Val(imz(j, 4)) Then
                                ma.mh.wyy1 = Val(imz(j, 2))
                                ma.mh.wyy2 = Val(imz(j, 4))
                            Else
                                ma.mh.wyy2 = Val(imz(j, 2))
                                ma.mh.wyy1 = Val(imz(j, 4))
                            End If

                        ElseIf Jida = 2 Or Jida = 3 Or Jida = 4 Then '2つめからは、隣接するmaデータとの座標比較による大小判断をする
                            '幅
                            If Val(imz(j, 1)) <= Val(imz(j, 3)) Then '始点のほうが小さい場合
                                ' Later matches only widen the box: the smaller endpoint can lower
                                ' the minimum and the larger can raise the maximum.
                                If ma.mh.wxx1 > Val(imz(j, 1)) Then
                                    ma.mh.wxx1 = Val(imz(j, 1))
                                End If
                                If ma.mh.wxx2 < Val(imz(j, 3)) Then
                                    ma.mh.wxx2 = Val(imz(j, 3))
                                End If
                            Else '終点のほうが小さい場合
                                If ma.mh.wxx1 > Val(imz(j, 3)) Then
                                    ma.mh.wxx1 = Val(imz(j, 3))
                                End If
                                If ma.mh.wxx2 < Val(imz(j, 1)) Then
                                    ma.mh.wxx2 = Val(imz(j, 1))
                                End If
                            End If
                            '高さ（上の繰り返し）
                            If Val(imz(j, 2)) <= Val(imz(j, 4)) Then
                                If ma.mh.wyy1 > Val(imz(j, 2)) Then
                                    ma.mh.wyy1 = Val(imz(j, 2))
                                End If
                                If ma.mh.wyy2 < Val(imz(j, 4)) Then
                                    ma.mh.wyy2 = Val(imz(j, 4))
                                End If
                            Else
                                If ma.mh.wyy1 > Val(imz(j, 4)) Then
                                    ma.mh.wyy1 = Val(imz(j, 4))
                                End If
                                If ma.mh.wyy2 < Val(imz(j, 2)) Then
                                    ma.mh.wyy2 = Val(imz(j, 2))
                                End If
                            End If

                        End If


                        ' Drawing happens once, on the fourth match, using the box accumulated
                        ' from all four rows.
                        If Jida = 4 Then 'iz4では 仮　は排除されている
                            'POINT座標を計算してので、関数は決してエラーを返すことはない
                            rct.X = Int(Val(ma.mh.wxx1))
                            rct.Y = Int(Val(ma.mh.wyy1))
                            ' Abs and Int truncation make the size non-negative whole units; for
                            ' example, wxx1=10.7 and wxx2=3.2 give a width of 7.
                            rct.Width = Int(Math.Abs(Val(ma.mh.wxx1) - Val(ma.mh.wxx2)))
                            rct.Height = Int(Math.Abs(Val(ma.mh.wyy1) - Val(ma.mh.wyy2)))
                            '塗りつぶし
                            asb.Dispose()
                            asb = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 204, 255))) '塗り(FillRegionメソッドのため)

                            CanvasGraphics.FillRectangle(asb, rct) '空間描画()
                            CanvasGraphics.DrawRectangle(apn, rct) '空間描画()

                            '所在
                            RoomLabelText = imz(j, 5)
                            ma.mh.SitumeiHyoji = imz(j, 14)
                            If 部屋名表示ToolStripMenuItem.Checked = True Then
                                ' A value of 1 in column 14 suppresses the label even when the
                                ' menu item is checked.
                                If ma.mh.SitumeiHyoji <> 1 Then '1は所在欄不明

                                    ' Flipping the y axis keeps the text upright; the label's y
                                    ' position is negated below to match.
                                    CanvasGraphics.ScaleTransform(1, -1) '上下反転


                                    asb.Dispose()
                                    asb = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) '塗り(FillRegionメソッドのため)


                                    ' The label is centred on the box centre, truncated to whole
                                    ' units.
                                    izb(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                    izb(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)
                                    szi = CanvasGraphics.MeasureString(RoomLabelText, ife, 3000, strFormat)
                                    x_taisyo = (izb(1) - Math.Round(szi.Width / 2, 0)) '文字列の横中央に
                                    ' The centre's y value is negated because of the flip, then
                                    ' half the measured text height is subtracted.
                                    y_taisyo = (-izb(2) - Math.Round(szi.Height / 2, 0)) '文字列の縦中央を

                                    CanvasGraphics.DrawString(RoomLabelText, ife, asb, x_taisyo, y_taisyo)

                                    ' A second flip cancels the first, so later drawing uses the
                                    ' original orientation.
                                    CanvasGraphics.ScaleTransform(1, -1) '上下反転復活

                                End If

                            End If

                            ' Leaves the row scan for this room, so no fifth match can change the
                            ' box.
                            Exit For

                        End If


                    End If
                Next j
            Next i
        Else
            'エラー不要
        End If

        ' The last brush assigned to asb is disposed here; earlier replacements were disposed when
        ' swapped.
        asb.Dispose()
        apn.Dispose()
        ife.Dispose()
        strFormat.Dispose()


    End Sub

End Class
