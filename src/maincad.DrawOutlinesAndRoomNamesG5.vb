' Draws the gray outline segments of the CAD rows whose column 8 matches Kaisu onto the Graphics
' in g5, then places label text from column 5 for each numbered group of rows. Rows join a group
' through column 9. Four-sided groups of type 2 are labelled at their bounding-box centre when
' column 11 is zero, or at the midpoint of a diagonal when it is nonzero. Three-sided groups of
' type 5 are labelled at the centroid of their three start points, and type 500 rows at the
' coordinates in columns 12 and 13. The shared fields kx, ky, rx and situmei carry points and text
' between steps, and placing labels also writes the bounding box into ma.mh and marks columns 7
' and 10 of the rows it uses.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "部屋名描画"
    ''' <summary>
    ''' Start points of the first four rows of the current four-sided group, stored as rx(k,0)=x and
    ''' rx(k,1)=y for k 0 to 3, so it must be allocated to at least 4 by 2 before the call.
    ''' </summary>
    Dim rx(,) As Object
    ''' <summary>
    ''' Target surface for every line and label; it must be assigned before
    ''' DrawOutlinesAndRoomNamesG5 runs, and its transform is restored after each label because
    ''' every y flip is applied twice.
    ''' </summary>
    Dim g5 As System.Drawing.Graphics
    ''' <summary>
    ''' x coordinates of a group's start points; index 4 (four-sided) or index 3 (three-sided)
    ''' repeats the first point so the outline closes, so the array needs at least five elements.
    ''' </summary>
    Dim kx() As Single
    Dim ky() As Single
    ''' <summary>
    ''' Label text of the group being processed, read from column 5; it keeps the last value read
    ''' after the method returns.
    ''' </summary>
    Dim situmei As String

    ''' <summary>
    ''' Reads CadData rows 1 to LineCount and the group counters in ma.mh; drawing labels depends on
    ''' 部屋名表示ToolStripMenuItem being checked, while outline drawing and the marking of columns 7 and
    ''' 10 do not.
    ''' </summary>
    Private Sub DrawOutlinesAndRoomNamesG5()
        '文字を描画する
        Dim x(4) As Integer
        Dim xx(3) As Integer
        Dim yy(3) As Integer
        Dim i, j As Integer
        Dim yuka As Single
        Dim takasa As Single
        Dim num As Integer = 0
        Dim t As Integer = 0

        '文字サイズの設定
        Dim HyojiSize As Integer = 250
        ' The font size is 250 units up to a scale factor of 0.04 and shrinks in proportion above
        ' it, never below 1: for scaleFactor 0.08 it becomes Fix(250*0.04/0.08)=125, and for 5 it
        ' becomes Fix(2)=2.
        If ma.mh.scaleFactor > 0.04 Then
            HyojiSize = Math.Max(1, Fix(HyojiSize * 0.04 / ma.mh.scaleFactor))
        End If
        Dim hfont As New Font(ma.ml.Ό(), HyojiSize, FontStyle.Regular)
        Dim sf As New StringFormat
        Dim sb As System.Drawing.SolidBrush
        Dim px As Single, py As Single
        Dim US As SizeF
        Dim myPen As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
        sb = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))
        myPen.Width = 10

        ' From here any failing statement, such as a non-numeric cell or an index past the end of
        ' kx, ky or rx, is skipped and execution continues with the next statement instead of
        ' leaving the method.
        On Error Resume Next
        If ma.mh.LineCount <> 0 Then
            For i = 1 To ma.mh.LineCount

                ' Type 2, 5 and 500 rows on the current Kaisu value are drawn as one segment from
                ' (column 1, column 2) to (column 3, column 4); Int truncates toward negative
                ' infinity, so -12.5 becomes -13.
                If (ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500) And ma.mh.CadData(i, 8) = ma.mh.Kaisu Then     '実線及び通り芯の場合
                    For num = 1 To 4
                        x(num) = Int(Val(ma.mh.CadData(i, num)))
                    Next num
                    g5.DrawLine(myPen, x(1), x(2), x(3), x(4))
                End If
            Next i
            ' Each four-sided group gets two passes: the first handles rows whose column 11 is 0,
            ' the second rows whose column 11 is nonzero. A label is only considered once the
            ' fourth matching row is reached, and rows after it are not examined.
            If ma.mh.Kaku4Count <> 0 Then

                For j = 1 To ma.mh.Kaku4Count                              '4壁の選択のみ             
                    t = 0                                               '軸芯、開口壁は無視
                    For i = 1 To ma.mh.LineCount
                        ' The first matching row seeds the box from its two endpoints sorted low
                        ' to high, and the second to fourth rows can only widen it; the box lives
                        ' in ma.mh.wxx1 to wyy2 and is overwritten for every group.
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 11) = 0 Then
                            t = t + 1
                            If t = 1 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                End If
                            ElseIf t = 2 Or t = 3 Or t = 4 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                End If
                                ' On the fourth row the text and column 14 are read from that row;
                                ' a column 14 value of 1 suppresses the label, and either way Exit
                                ' For leaves the row loop so the next group starts with t reset to
                                ' 0.
                                If t = 4 Then
                                    situmei = ma.mh.CadData(i, 5)
                                    ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                                    If 部屋名表示ToolStripMenuItem.Checked = True Then
                                        If ma.mh.SitumeiHyoji = 1 Then Exit For
                                        ' Flipping y and drawing at -y puts the text at the
                                        ' original y while the glyphs are laid out in the flipped
                                        ' axis, and the second ScaleTransform(1,-1) undoes the
                                        ' flip. Centring subtracts half the measured size: box x
                                        ' 0..4000, y 0..3000 and a 600 by 250 string give
                                        ' px=2000-300=1700 and py=-1500-125=-1625.
                                        g5.ScaleTransform(1, -1)
                                        x(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)                                'View座標への変換
                                        x(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)
                                        US = g5.MeasureString(situmei, hfont, 3000, sf)
                                        px = x(1) - Math.Round(US.Width / 2, 0)
                                        py = -x(2) - Math.Round(US.Height / 2, 0)
                                        g5.DrawString(situmei, hfont, sb, px, py)
                                        g5.ScaleTransform(1, -1)
                                    End If
                                    Exit For
                                End If
                            End If
                        End If
                    Next i
                Next j


                ' The second pass records each matching row's start point (columns 1 and 2) in kx,
                ' ky and rx, and sets columns 7 and 10 of that row to 7 and 8 whether or not a
                ' label is drawn later.
                For j = 1 To ma.mh.Kaku4Count
                    t = 0
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 11) <> 0 Then
                            t = t + 1

                            If t = 1 Then
                                kx(0) = ma.mh.CadData(i, 1)
                                ky(0) = ma.mh.CadData(i, 2)
                                kx(4) = ma.mh.CadData(i, 1)
                                ky(4) = ma.mh.CadData(i, 2)
                                rx(0, 0) = ma.mh.CadData(i, 1)
                                rx(0, 1) = ma.mh.CadData(i, 2)
                                ma.mh.CadData(i, 7) = 7
                                ma.mh.CadData(i, 10) = 8
                            ElseIf t = 2 Then
                                kx(1) = ma.mh.CadData(i, 1)
                                ky(1) = ma.mh.CadData(i, 2)
                                rx(1, 0) = ma.mh.CadData(i, 1)
                                rx(1, 1) = ma.mh.CadData(i, 2)
                                ma.mh.CadData(i, 7) = 7
                                ma.mh.CadData(i, 10) = 8
                            ElseIf t = 3 Then
                                kx(2) = ma.mh.CadData(i, 1)
                                ky(2) = ma.mh.CadData(i, 2)
                                rx(2, 0) = ma.mh.CadData(i, 1)
                                rx(2, 1) = ma.mh.CadData(i, 2)
                                ma.mh.CadData(i, 7) = 7
                                ma.mh.CadData(i, 10) = 8
                            ElseIf t = 4 Then
                                kx(3) = ma.mh.CadData(i, 1)
                                ky(3) = ma.mh.CadData(i, 2)
                                rx(3, 0) = ma.mh.CadData(i, 1)
                                rx(3, 1) = ma.mh.CadData(i, 2)
                                ma.mh.CadData(i, 7) = 7
                                ma.mh.CadData(i, 10) = 8
                            End If
                            If t = 4 Then
                                For num = 0 To 3
                                    xx(num) = Int(Val(kx(num)))                    'View座標への変換
                                    yy(num) = Int(Val(ky(num)))
                                Next num

                                situmei = ma.mh.CadData(i, 5)
                                ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                                If 部屋名表示ToolStripMenuItem.Checked = True Then
                                    If ma.mh.SitumeiHyoji = 1 Then Exit For
                                    ' Labels equal to ma.ml.kfb() are skipped, along with those
                                    ' whose column 14 is 1.
                                    If situmei = ma.ml.kfb() Then Exit For
                                    g5.ScaleTransform(1, -1)
                                    ' The label sits at the midpoint of the first and third start
                                    ' points, which are opposite corners when the rows run round
                                    ' the outline: starts (0,0),(4000,0),(4000,3000),(0,3000) give
                                    ' (2000,1500).
                                    xx(0) = Int((Val(rx(0, 0)) + Val(rx(2, 0))) / 2)                   '対角を基に座標設定
                                    yy(0) = Int((Val(rx(0, 1)) + Val(rx(2, 1))) / 2)

                                    US = g5.MeasureString(situmei, hfont, 3000, sf)
                                    px = xx(0) - Math.Round(US.Width / 2, 0)
                                    py = -yy(0) - Math.Round(US.Height / 2, 0)
                                    g5.DrawString(situmei, hfont, sb, px, py)
                                    g5.ScaleTransform(1, -1)
                                End If
                                Exit For
                            End If
                        End If
                    Next i
                Next j
            End If

            ' Three-sided groups are handled whenever Kaku3Count is nonzero, whatever Kaku4Count
            ' is; they use the type 5 rows of group j regardless of column 11, and three matching
            ' rows complete a group.
            If ma.mh.Kaku3Count <> 0 Then
                For j = 1 To ma.mh.Kaku3Count '                   '3壁のみの選択
                    t = 0                                                '軸芯は無視
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 5 Then
                            t = t + 1

                            If t = 1 Then
                                kx(0) = ma.mh.CadData(i, 1)
                                ky(0) = ma.mh.CadData(i, 2)
                                ' kx(3) and ky(3) repeat the first start point to close the
                                ' triangle.
                                kx(3) = ma.mh.CadData(i, 1)
                                ky(3) = ma.mh.CadData(i, 2)
                                If ma.mh.WorkStyle = 6 And ma.mh.SankakuChk <> 0 Then '3壁編集中は線を消さない
                                Else
                                    ma.mh.CadData(i, 7) = 7
                                    ma.mh.CadData(i, 10) = 8
                                End If
                            ElseIf t = 2 Then
                                kx(1) = ma.mh.CadData(i, 1)
                                ky(1) = ma.mh.CadData(i, 2)
                                If ma.mh.WorkStyle = 6 And ma.mh.SankakuChk <> 0 Then
                                Else
                                    ma.mh.CadData(i, 7) = 7
                                    ma.mh.CadData(i, 10) = 8
                                End If
                            ElseIf t = 3 Then
                                kx(2) = ma.mh.CadData(i, 1)
                                ky(2) = ma.mh.CadData(i, 2)
                                If ma.mh.WorkStyle = 6 And ma.mh.SankakuChk <> 0 Then
                                Else
                                    ma.mh.CadData(i, 7) = 7
                                    ma.mh.CadData(i, 10) = 8
                                End If
                            End If
                            If t = 3 Then
                                For num = 0 To 3
                                    xx(num) = Int(Val(kx(num)))                    'View座標への変換
                                    yy(num) = Int(Val(ky(num)))
                                Next num

                                situmei = ma.mh.CadData(i, 5)
                                ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                                If 部屋名表示ToolStripMenuItem.Checked = True Then
                                    If ma.mh.SitumeiHyoji = 1 Then Exit For
                                    If situmei = ma.ml.kfb() Then Exit For
                                    g5.ScaleTransform(1, -1)
                                    ' The label goes at the mean of the three start points,
                                    ' truncated by Int: (0,0),(3000,0),(0,3000) give (1000,1000).
                                    xx(0) = Int((Val(kx(0)) + Val(kx(1)) + Val(kx(2))) / 3)
                                    yy(0) = Int((Val(ky(0)) + Val(ky(1)) + Val(ky(2))) / 3)
                                    US = g5.MeasureString(situmei, hfont, 3000, sf)
                                    px = xx(0) - Math.Round(US.Width / 2, 0)
                                    py = -yy(0) - Math.Round(US.Height / 2, 0)
                                    g5.DrawString(situmei, hfont, sb, px, py)
                                    g5.ScaleTransform(1, -1)
                                End If
                                Exit For
                            End If
                        End If
                    Next i
                Next j
            End If

            ' Type 500 rows are labelled at the fixed position held in columns 12 (x) and 13 (y)
            ' instead of a computed centre; only the first matching row of each group j is used,
            ' because every path after a match leaves the row loop.
            If ma.mh.TakakuYukaCount > 0 Then
                For j = 1 To ma.mh.TakakuYukaCount
                    For i = 1 To ma.mh.LineCount

                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 500 Then
                            situmei = ma.mh.CadData(i, 5)
                            ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                            yuka = ma.mh.CadData(i, 12)
                            takasa = ma.mh.CadData(i, 13)
                            ' With the menu item unchecked this row loop ends at once, but the
                            ' outer loop still scans the remaining groups.
                            If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                            If ma.mh.SitumeiHyoji = 1 Then Exit For

                            g5.ScaleTransform(1, -1)
                            US = g5.MeasureString(situmei, hfont, 3000, sf)
                            px = yuka - Math.Round(US.Width / 2, 0)
                            py = -takasa - Math.Round(US.Height / 2, 0)
                            g5.DrawString(situmei, hfont, sb, px, py)
                            g5.ScaleTransform(1, -1)
                            Exit For
                        End If
                    Next i
                Next j

            End If

        End If
        ' Disposal runs whether or not anything was drawn, including when LineCount is 0.
        hfont.Dispose()
        sf.Dispose()
        sb.Dispose()
        myPen.Dispose()
    End Sub
#End Region
End Class
