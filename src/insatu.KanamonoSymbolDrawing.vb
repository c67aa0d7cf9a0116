' Draws, onto a print Graphics, a text symbol and optionally an N-value beside every joint of a
' SetugoTenX by SetugoTenY grid, then rings chosen joints with a filled circle. The class field
' bpn selects which result set (1 or 2) supplies the symbols, values and circle tests. Joint
' coordinates, however, always come from row 0 and column 0 of Hyo3Kekka1. Text is drawn between a
' pair of ScaleTransform(1, -1) calls with y negated, while circles use the transform as it was on
' entry.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports System.Drawing
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

#Region "■■■■■■■■■■■ 宣言 ■■■■■■■■■■■"

#End Region

#Region "印刷処理(節点結果)"
    '節点結果とＮ値の描画
    Private Sub 金物記号描画(ByVal g As Graphics)
        Dim fnt As Font
        Dim i, j As Integer
        Dim fontSize As Single
        Dim brush As SolidBrush
        Dim pen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim pos(6) As Single

        '-------------------------------------------------------------------------
        '　文字サイズセット
        '-------------------------------------------------------------------------
        fontSize = 9
        ' The first 9-point font only holds a place; it is disposed and replaced once the scaled
        ' size is known.
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim x, y As Single
        Dim sf As New StringFormat

        ' Worked example: PlanScale 2 gives 600 / 3 = 200, and when YousiBairitu is 1.4 this becomes Fix(200 /
        ' 1.4) = 142.
        fontSize = 600 / (1 + PlanScale)
        If YousiBairitu = 1.4 Then
            fontSize = Fix(fontSize / 1.4)
        End If

        'フォント
        fnt.Dispose()
        ' The font family depends on whether the print font equals ma.ml.Ό(); either way the
        ' scaled size computed above is used.
        If ma.mh.InsatuFont = ma.ml.Ό() Then
            fnt = New Font(ma.ml.kty(), fontSize, FontStyle.Regular)
        Else
            fnt = New Font(ma.ml.nri(), fontSize, FontStyle.Regular)
        End If

        '-------------------------------------------------------------------------
        '　節点毎に出力
        '-------------------------------------------------------------------------
        Dim sz As SizeF
        ' Table cells are read at i + 2, j + 2 because row 0 and column 0 of Hyo3Kekka1 hold the
        ' joint coordinates; the NchiNyuroku arrays use i + 1, j + 1 instead.
        For i = 0 To ma.mh.SetugoTenX - 1
            For j = 0 To ma.mh.SetugoTenY - 1
                ' Flips y for the text step and must stay paired with the flip after it.
                ' ScaleTransform multiplies the current transform, so two flips cancel and the
                ' circles see the original transform.
                g.ScaleTransform(1, -1)

                'カラー印刷
                If Checkカラー印刷.Checked Then
                    ' Set on every joint because the circle step below leaves the brush gray;
                    ' without this, text after the first circle would print gray.
                    brush.Color = Color.Red
                Else
                    brush.Color = Color.Black
                End If

                '節点記号
                If bpn = 1 Then
                    ' bpn 1 reads the first result set, bpn 2 the second; btv is a class-level
                    ' field reused for each string drawn.
                    btv = ma.mh.Hyo3Kekka1(i + 2, j + 2)
                ElseIf bpn = 2 Then
                    btv = ma.mh.Hyo3Kekka2(i + 2, j + 2)
                End If
                ' When the matching print flag is 0, a leading marker (ma.ml.luy() or ma.ml.mao())
                ' is dropped. Both checks run in turn, so a string can lose one character at each.
                If ma.mh.FugoPrn1Chk = 0 And VB.Left(btv, 1) = ma.ml.luy() Then
                    btv = Mid(btv, 2)
                End If
                If ma.mh.FugoPrn2Chk = 0 And VB.Left(btv, 1) = ma.ml.mao() Then
                    btv = Mid(btv, 2)
                End If
                ' A cell equal to ma.ml.kfs() is printed as ma.ml.man() instead.
                If btv = ma.ml.kfs() Then
                    btv = ma.ml.man()
                End If
                sz = g.MeasureString(btv, fnt, 2000, sf)
                ' Positions always come from Hyo3Kekka1, even for bpn 2. The label sits 70 to the
                ' right and 100 off the joint along y (80 when YousiBairitu is 1.4), and the N-value 300
                ' (220). y is negated to match the flipped axis.
                x = Int(Val(ma.mh.Hyo3Kekka1(i + 2, 0)) + 70)
                y = -Int(Val(ma.mh.Hyo3Kekka1(0, j + 2)) - 100)
                If YousiBairitu = 1.4 Then
                    y = -Int(Val(ma.mh.Hyo3Kekka1(0, j + 2)) - 80)
                End If
                g.DrawString(btv, fnt, brush, x, y)

                'Ｎ値
                If CheckＮ値表示.Checked Then
                    If bpn = 1 Then
                        ' The test reads the raw table cell, not the stripped btv. A cell starting
                        ' with ma.ml.luy() therefore gets no N-value even when its marker was
                        ' removed from the printed symbol.
                        If ma.mh.Hyo3Kekka1(i + 2, j + 2) = "" Then
                            btv = ""
                        ElseIf VB.Left(ma.mh.Hyo3Kekka1(i + 2, j + 2), 1) = ma.ml.luy() Then
                            btv = ""
                        Else
                            ' Otherwise the numeric result is formatted with the pattern returned
                            ' by ma.ml.kfa().
                            btv = Format(ma.mh.SetugoKekka1(i + 2, j + 2), ma.ml.kfa())
                        End If
                    ElseIf bpn = 2 Then
                        If ma.mh.Hyo3Kekka2(i + 2, j + 2) = "" Then
                            btv = ""
                        ElseIf VB.Left(ma.mh.Hyo3Kekka2(i + 2, j + 2), 1) = ma.ml.luy() Then
                            btv = ""
                        Else
                            btv = Format(ma.mh.SetugoKekka2(i + 2, j + 2), ma.ml.kfa())
                        End If
                    End If
                    sz = g.MeasureString(btv, fnt, 2000, sf)
                    x = Int(Val(ma.mh.Hyo3Kekka1(i + 2, 0)) + 70)
                    ' Same x as the symbol but 300 (220 at the 1.4 scale) off the joint, so it
                    ' sits 200 (140) past the symbol along y.
                    y = -Int(Val(ma.mh.Hyo3Kekka1(0, j + 2)) - 300)
                    If YousiBairitu = 1.4 Then
                        y = -Int(Val(ma.mh.Hyo3Kekka1(0, j + 2)) - 220)
                    End If
                    g.DrawString(btv, fnt, brush, x, y)
                End If

                ' Restores the transform, so the circle coordinates below are used without
                ' negating y.
                g.ScaleTransform(1, -1)

                '表示対象の節点を丸で囲む
                If bpn = 1 Then
                    ' There are six bands, each switched on by HDhyojiChk(k): 0 is (1.6, 1.8], 1
                    ' is (1.8, 2.8], 2 is (2.8, 3.7], 3 is (3.7, 4.7], 4 is (4.7, 5.6] and 5 is
                    ' above 5.6. A joint is ringed if SetugoKekka1 is in an enabled band, or if
                    ' its symbol cell is non-empty and SetugoKekka2 is in one. Either NchiNyuroku
                    ' value also counts, except in band 5. Example: HDhyojiChk(2) = 1 and
                    ' SetugoKekka1 = 3.0 gives a ring. Val turns non-numeric text into 0, which no
                    ' band accepts.
                    If (ma.mh.HDhyojiChk(5) = 1 And (Val(ma.mh.SetugoKekka1(i + 2, j + 2)) > 5.6 Or (ma.mh.Hyo3Kekka1(i + 2, j + 2) <> "" And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 5.6))) OrElse
                       (ma.mh.HDhyojiChk(4) = 1 And ((Val(ma.mh.SetugoKekka1(i + 2, j + 2)) > 4.7 And Val(ma.mh.SetugoKekka1(i + 2, j + 2)) <= 5.6) Or (ma.mh.Hyo3Kekka1(i + 2, j + 2) <> "" And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 4.7 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 5.6) Or (Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) > 4.7 And Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) <= 5.6) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 4.7 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 5.6))) OrElse
                       (ma.mh.HDhyojiChk(3) = 1 And ((Val(ma.mh.SetugoKekka1(i + 2, j + 2)) > 3.7 And Val(ma.mh.SetugoKekka1(i + 2, j + 2)) <= 4.7) Or (ma.mh.Hyo3Kekka1(i + 2, j + 2) <> "" And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 3.7 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 4.7) Or (Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) > 3.7 And Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) <= 4.7) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 3.7 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 4.7))) OrElse
                       (ma.mh.HDhyojiChk(2) = 1 And ((Val(ma.mh.SetugoKekka1(i + 2, j + 2)) > 2.8 And Val(ma.mh.SetugoKekka1(i + 2, j + 2)) <= 3.7) Or (ma.mh.Hyo3Kekka1(i + 2, j + 2) <> "" And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 2.8 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 3.7) Or (Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) > 2.8 And Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) <= 3.7) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 2.8 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 3.7))) OrElse
                       (ma.mh.HDhyojiChk(1) = 1 And ((Val(ma.mh.SetugoKekka1(i + 2, j + 2)) > 1.8 And Val(ma.mh.SetugoKekka1(i + 2, j + 2)) <= 2.8) Or (ma.mh.Hyo3Kekka1(i + 2, j + 2) <> "" And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 1.8 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 2.8) Or (Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) > 1.8 And Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) <= 2.8) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 1.8 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 2.8))) OrElse
                       (ma.mh.HDhyojiChk(0) = 1 And ((Val(ma.mh.SetugoKekka1(i + 2, j + 2)) > 1.6 And Val(ma.mh.SetugoKekka1(i + 2, j + 2)) <= 1.8) Or (ma.mh.Hyo3Kekka1(i + 2, j + 2) <> "" And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 1.6 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 1.8) Or (Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) > 1.6 And Val(ma.mh.NchiNyuroku1(i + 1, j + 1)) <= 1.8) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 1.6 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 1.8))) Then
                        pen.Color = Color.Black
                        brush.Color = ColorTranslator.FromOle(RGB(208, 208, 208))
                        ' The 340-unit box is offset by 170 each way so the circle is centred on
                        ' the joint. The fill comes first so the 30-wide outline lies on top.
                        pos(1) = Int(Val(ma.mh.Hyo3Kekka1(i + 2, 0))) - 170
                        pos(2) = Int(Val(ma.mh.Hyo3Kekka1(0, j + 2))) - 170
                        g.FillEllipse(brush, pos(1), pos(2), 340, 340)
                        pen.Width = 30
                        g.DrawEllipse(pen, pos(1), pos(2), 340, 340)
                    End If
                ElseIf bpn = 2 Then
                    ' Set 2 uses the same bands but tests only SetugoKekka2 and NchiNyuroku2, with
                    ' no symbol-cell condition.
                    If (ma.mh.HDhyojiChk(5) = 1 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 5.6) OrElse
                       (ma.mh.HDhyojiChk(4) = 1 And ((Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 4.7 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 5.6) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 4.7 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 5.6))) OrElse
                       (ma.mh.HDhyojiChk(3) = 1 And ((Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 3.7 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 4.7) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 3.7 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 4.7))) OrElse
                       (ma.mh.HDhyojiChk(2) = 1 And ((Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 2.8 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 3.7) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 2.8 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 3.7))) OrElse
                       (ma.mh.HDhyojiChk(1) = 1 And ((Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 1.8 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 2.8) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 1.8 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 2.8))) OrElse
                       (ma.mh.HDhyojiChk(0) = 1 And ((Val(ma.mh.SetugoKekka2(i + 2, j + 2)) > 1.6 And Val(ma.mh.SetugoKekka2(i + 2, j + 2)) <= 1.8) Or (Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) > 1.6 And Val(ma.mh.NchiNyuroku2(i + 1, j + 1)) <= 1.8))) Then
                        pen.Color = Color.Black
                        brush.Color = ColorTranslator.FromOle(RGB(208, 208, 208))
                        pos(1) = Int(Val(ma.mh.Hyo3Kekka1(i + 2, 0))) - 170
                        pos(2) = Int(Val(ma.mh.Hyo3Kekka1(0, j + 2))) - 170
                        g.FillEllipse(brush, pos(1), pos(2), 340, 340)
                        pen.Width = 30
                        g.DrawEllipse(pen, pos(1), pos(2), 340, 340)
                    End If
                End If
            Next j
        Next i
        ' Releases the shared pen and brush and the scaled font; the first 9-point font was
        ' already disposed before the loop.
        pen.Dispose()
        brush.Dispose()
        fnt.Dispose()
    End Sub
#End Region

End Class
