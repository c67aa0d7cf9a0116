' Draws a printed frame-elevation view onto a Graphics. It outlines rectangles over kind-7 line
' records that lie on the currently selected grid line, then writes labels for the crossing grid
' lines. Bands are drawn at fixed heights for up to three levels, where level is CadData column 8;
' Kaidate decides whether levels 2 and 3 are drawn. JikuHyoji picks which coordinate columns are
' compared and spanned, and the two branches mirror each other. The shared flag ma.mh.LLL is reset
' before each level and records whether any record matched. When none did, a stored width pair is
' drawn instead.
Option Strict Off
Option Explicit On

Partial Public Class insatu
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws the bands first in the unflipped coordinate space, then the labels under a temporary Y
    ''' flip. The pen, brush and font are each replaced many times, so every replacement disposes
    ''' the old object before creating the new one.
    ''' </summary>
    Private Sub 軸組図X線描画(ByVal g As System.Drawing.Graphics)
        Dim rect As System.Drawing.Rectangle


        Dim vals(4) As Single
        Dim fnt As Drawing.Font
        Dim i As Integer, j As Integer, fsize As Single
        Dim br As New Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim pn As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fsize = 9 * 1
        '初期化
        fnt = New Drawing.Font(ma.mh.InsatuFont, fsize)
        Dim pts() As System.Drawing.Point
        ReDim pts(2)
        pts(0) = New Point(-3000, -3000)
        pts(1) = New Point(-1000, -3000)
        pts(2) = New Point(-2500, -500)
        Dim px As Single, py As Single
        Dim sf As New Drawing.StringFormat
        Dim sz As SizeF
        Dim tmpStr As String = ""

        Call ma.mh.WidthSantei()
        pn.DashStyle = Drawing2D.DashStyle.Solid
        pn.Width = 1 * 20


        '計算開始
        ma.mh.LLL = 0
        ' With JikuHyoji = 1, rows of kind 2 are matched against YTori and spans come from CadData
        ' columns 1 and 3. With JikuHyoji = 2, rows of kind 1 are matched against XTori and spans
        ' come from columns 2 and 4. Any other value draws no level bands and no labels.
        If ma.mh.JikuHyoji = 1 Then
            For j = 1 To ma.mh.SinCount
                If ma.mh.SinData(j, 0) = 2 And ma.mh.SinData(j, 9) = ma.mh.YTori Then
                    For i = 1 To ma.mh.LineCount
                        ' Both endpoints must sit within SakuzuGosa of the grid line's coordinate.
                        ' For example, with SinData(j, 2) = 5000 and SakuzuGosa = 10, endpoints at
                        ' 4995 and 5008 match, but an endpoint at 5020 rejects the record.
                        If ma.mh.CadData(i, 0) = 7 And ma.mh.CadData(i, 8) = 1 And (ma.mh.CadData(i, 2) >= ma.mh.SinData(j, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 2) <= ma.mh.SinData(j, 2) + ma.mh.SakuzuGosa) And (ma.mh.CadData(i, 4) >= ma.mh.SinData(j, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 4) <= ma.mh.SinData(j, 2) + ma.mh.SakuzuGosa) Then
                            ' Each matched record gets a fresh pen: blue for colour printing,
                            ' otherwise black, and 20 units wide.
                            pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                pn = New Pen(Brushes.Blue)
                            Else
                                pn = New Pen(Brushes.Black)
                            End If
                            pn.Width = 1 * 20
                            ' The span is widened by 50 on each side. For ends at 0 and 6000, X =
                            ' -50 and Width = |(-50) - 6050| = 6100, so the box covers -50 to
                            ' 6050.
                            rect.X = Int(Val(ma.mh.CadData(i, 1)) - 50)
                            rect.Y = 400
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 1)) - 50 - (Val(ma.mh.CadData(i, 3)) + 50)))
                            rect.Height = 100
                            g.DrawRectangle(pn, rect)
                            ' The same span is drawn a second time as the taller band at Y = 3000,
                            ' so level 1 yields two rectangles per matched record.
                            rect.X = Int(Val(ma.mh.CadData(i, 1)) - 50)
                            rect.Y = 3000
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 1)) - 50 - (Val(ma.mh.CadData(i, 3)) + 50)))
                            rect.Height = 300
                            g.DrawRectangle(pn, rect)
                            ma.mh.LLL = 1
                        End If
                    Next

                    ' This is tested only after every CadData row has been checked for this grid
                    ' line. Once any grid line has matched, the remaining grid lines and both
                    ' fallback boxes are skipped.
                    If ma.mh.LLL = 1 Then
                        GoTo jmp4891
                    End If
                End If
            Next
            ' This fallback runs only when no record matched. A pair whose two entries are equal
            ' draws nothing. The lower band checked here and the upper band checked next are
            ' tested independently.
            If ma.mh.XWidth0(0) <> ma.mh.XWidth0(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.XWidth0(0) - 50)
                rect.Y = 400
                rect.Width = Int(Math.Abs((ma.mh.XWidth0(0) - 50) - (ma.mh.XWidth0(1) + 50)))
                rect.Height = 100
                g.DrawRectangle(pn, rect)
            End If
            If ma.mh.XWidth1(0) <> ma.mh.XWidth1(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.XWidth1(0) - 50)
                rect.Y = 3000
                rect.Width = Int(Math.Abs((ma.mh.XWidth1(0) - 50) - (ma.mh.XWidth1(1) + 50)))
                rect.Height = 300
                g.DrawRectangle(pn, rect)
            End If
        ElseIf ma.mh.JikuHyoji = 2 Then
            For j = 1 To ma.mh.SinCount
                If ma.mh.SinData(j, 0) = 1 And ma.mh.SinData(j, 9) = ma.mh.XTori Then
                    For i = 1 To ma.mh.LineCount
                        ' Mirror of the JikuHyoji = 1 test, comparing columns 1 and 3 with
                        ' SinData(j, 1) instead.
                        If ma.mh.CadData(i, 0) = 7 And ma.mh.CadData(i, 8) = 1 And (ma.mh.CadData(i, 1) >= ma.mh.SinData(j, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 1) <= ma.mh.SinData(j, 1) + ma.mh.SakuzuGosa) And (ma.mh.CadData(i, 3) >= ma.mh.SinData(j, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 3) <= ma.mh.SinData(j, 1) + ma.mh.SakuzuGosa) Then
                            pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                pn = New Pen(Brushes.Blue)
                            Else
                                pn = New Pen(Brushes.Black)
                            End If
                            pn.Width = 1 * 20
                            ' The span runs along columns 2 and 4, with the same 50-unit padding
                            ' as the other branch.
                            rect.X = Int(Val(ma.mh.CadData(i, 2)) - 50)
                            rect.Y = 400
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 2)) - 50 - (Val(ma.mh.CadData(i, 4)) + 50)))
                            rect.Height = 100
                            g.DrawRectangle(pn, rect)
                            rect.X = Int(Val(ma.mh.CadData(i, 2)) - 50)
                            rect.Y = 3000
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 2)) - 50 - (Val(ma.mh.CadData(i, 4)) + 50)))
                            rect.Height = 300
                            g.DrawRectangle(pn, rect)
                            ma.mh.LLL = 1
                        End If
                    Next

                    If ma.mh.LLL = 1 Then
                        GoTo jmp4891
                    End If
                End If
            Next
            ' Fallback for JikuHyoji = 2, using the YWidth0/YWidth1 pairs in place of
            ' XWidth0/XWidth1.
            If ma.mh.YWidth0(0) <> ma.mh.YWidth0(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.YWidth0(0) - 50)
                rect.Y = 400
                rect.Width = Int(Math.Abs((ma.mh.YWidth0(0) - 50) - (ma.mh.YWidth0(1) + 50)))
                rect.Height = 100
                g.DrawRectangle(pn, rect)
            End If
            If ma.mh.YWidth1(0) <> ma.mh.YWidth1(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.YWidth1(0) - 50)
                rect.Y = 3000
                rect.Width = Int(Math.Abs((ma.mh.YWidth1(0) - 50) - (ma.mh.YWidth1(1) + 50)))
                rect.Height = 300
                g.DrawRectangle(pn, rect)
            End If
        End If
jmp4891:

        ' HariXWidth2 and HariYWidth2 are left at 1 only when a level-2 record is drawn. They are
        ' cleared here so a previous call's value does not carry over. LLL is reset so level-1
        ' matches do not cut the level-2 search short.
        ma.mh.HariXWidth2 = 0
        ma.mh.HariYWidth2 = 0
        ma.mh.LLL = 0
        ' Kaidate = 0 skips both level 2 and level 3 and goes straight to the labels.
        If ma.mh.Kaidate = 0 Then GoTo jmp002
        If ma.mh.JikuHyoji = 1 Then
            For j = 1 To ma.mh.SinCount
                If ma.mh.SinData(j, 0) = 2 And ma.mh.SinData(j, 9) = ma.mh.YTori Then
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 0) = 7 And ma.mh.CadData(i, 8) = 2 And (ma.mh.CadData(i, 2) >= ma.mh.SinData(j, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 2) <= ma.mh.SinData(j, 2) + ma.mh.SakuzuGosa) And (ma.mh.CadData(i, 4) >= ma.mh.SinData(j, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 4) <= ma.mh.SinData(j, 2) + ma.mh.SakuzuGosa) Then
                            pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                pn = New Pen(Brushes.Blue)
                            Else
                                pn = New Pen(Brushes.Black)
                            End If
                            pn.Width = 1 * 20
                            ' Marks that a level-2 record, not the fallback pair, produced the
                            ' band at Y = 6000.
                            ma.mh.HariXWidth2 = 1
                            rect.X = Int(Val(ma.mh.CadData(i, 1)) - 50)
                            rect.Y = 6000
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 1)) - 50 - (Val(ma.mh.CadData(i, 3)) + 50)))
                            rect.Height = 300
                            g.DrawRectangle(pn, rect)
                            ma.mh.LLL = 1
                        End If
                    Next

                    If ma.mh.LLL = 1 Then
                        GoTo jmp4892
                    End If
                End If
            Next
            ' Level-2 fallback, drawn only when no level-2 record matched and the pair's entries
            ' differ.
            If ma.mh.XWidth2(0) <> ma.mh.XWidth2(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.XWidth2(0) - 50)
                rect.Y = 6000
                rect.Width = Int(Math.Abs((ma.mh.XWidth2(0) - 50) - (ma.mh.XWidth2(1) + 50)))
                rect.Height = 300
                g.DrawRectangle(pn, rect)
            End If


        ElseIf ma.mh.JikuHyoji = 2 Then
            For j = 1 To ma.mh.SinCount
                If ma.mh.SinData(j, 0) = 1 And ma.mh.SinData(j, 9) = ma.mh.XTori Then
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 0) = 7 And ma.mh.CadData(i, 8) = 2 And (ma.mh.CadData(i, 1) >= ma.mh.SinData(j, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 1) <= ma.mh.SinData(j, 1) + ma.mh.SakuzuGosa) And (ma.mh.CadData(i, 3) >= ma.mh.SinData(j, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 3) <= ma.mh.SinData(j, 1) + ma.mh.SakuzuGosa) Then
                            pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                pn = New Pen(Brushes.Blue)
                            Else
                                pn = New Pen(Brushes.Black)
                            End If
                            pn.Width = 1 * 20
                            ' The JikuHyoji = 2 counterpart of HariXWidth2; only the flag for the
                            ' active direction can be set.
                            ma.mh.HariYWidth2 = 1
                            rect.X = Int(Val(ma.mh.CadData(i, 2)) - 50)
                            rect.Y = 6000
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 2)) - 50 - (Val(ma.mh.CadData(i, 4)) + 50)))
                            rect.Height = 300
                            g.DrawRectangle(pn, rect)
                            ma.mh.LLL = 1
                        End If
                    Next

                    If ma.mh.LLL = 1 Then
                        GoTo jmp4892
                    End If
                End If
            Next
            If ma.mh.YWidth2(0) <> ma.mh.YWidth2(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.YWidth2(0) - 50)
                rect.Y = 6000
                rect.Width = Int(Math.Abs((ma.mh.YWidth2(0) - 50) - (ma.mh.YWidth2(1) + 50)))
                rect.Height = 300
                g.DrawRectangle(pn, rect)
            End If

        End If

jmp4892:
        ' LLL is cleared again so level-2 results cannot suppress the level-3 search.
        ma.mh.LLL = 0
        ' Kaidate = 1 stops after level 2, so level 3 is drawn only when Kaidate is neither 0 nor
        ' 1.
        If ma.mh.Kaidate = 1 Then
            GoTo jmp002
        End If
        If ma.mh.JikuHyoji = 1 Then
            For j = 1 To ma.mh.SinCount
                If ma.mh.SinData(j, 0) = 2 And ma.mh.SinData(j, 9) = ma.mh.YTori Then
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 0) = 7 And ma.mh.CadData(i, 8) = 3 And (ma.mh.CadData(i, 2) >= ma.mh.SinData(j, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 2) <= ma.mh.SinData(j, 2) + ma.mh.SakuzuGosa) And (ma.mh.CadData(i, 4) >= ma.mh.SinData(j, 2) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 4) <= ma.mh.SinData(j, 2) + ma.mh.SakuzuGosa) Then
                            pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                pn = New Pen(Brushes.Blue)
                            Else
                                pn = New Pen(Brushes.Black)
                            End If
                            pn.Width = 1 * 20
                            rect.X = Int(Val(ma.mh.CadData(i, 1)) - 50)
                            ' Level-3 bands go at Y = 9000 and, unlike level 1, there is only one
                            ' per record.
                            rect.Y = 9000
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 1)) - 50 - (Val(ma.mh.CadData(i, 3)) + 50)))
                            rect.Height = 300
                            g.DrawRectangle(pn, rect)
                            ma.mh.LLL = 1
                        End If
                    Next

                    If ma.mh.LLL = 1 Then
                        GoTo jmp4893
                    End If
                End If
            Next
            ' Level-3 fallback using XWidth3, under the same rules as the lower levels.
            If ma.mh.XWidth3(0) <> ma.mh.XWidth3(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.XWidth3(0) - 50)
                rect.Y = 9000
                rect.Width = Int(Math.Abs((ma.mh.XWidth3(0) - 50) - (ma.mh.XWidth3(1) + 50)))
                rect.Height = 300
                g.DrawRectangle(pn, rect)
            End If
        ElseIf ma.mh.JikuHyoji = 2 Then
            For j = 1 To ma.mh.SinCount
                If ma.mh.SinData(j, 0) = 1 And ma.mh.SinData(j, 9) = ma.mh.XTori Then
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 0) = 7 And ma.mh.CadData(i, 8) = 3 And (ma.mh.CadData(i, 1) >= ma.mh.SinData(j, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 1) <= ma.mh.SinData(j, 1) + ma.mh.SakuzuGosa) And (ma.mh.CadData(i, 3) >= ma.mh.SinData(j, 1) - ma.mh.SakuzuGosa And ma.mh.CadData(i, 3) <= ma.mh.SinData(j, 1) + ma.mh.SakuzuGosa) Then
                            pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                pn = New Pen(Brushes.Blue)
                            Else
                                pn = New Pen(Brushes.Black)
                            End If
                            pn.Width = 1 * 20
                            rect.X = Int(Val(ma.mh.CadData(i, 2)) - 50)
                            rect.Y = 9000
                            rect.Width = Int(Math.Abs(Val(ma.mh.CadData(i, 2)) - 50 - (Val(ma.mh.CadData(i, 4)) + 50)))
                            rect.Height = 300
                            g.DrawRectangle(pn, rect)
                            ma.mh.LLL = 1
                        End If
                    Next

                    If ma.mh.LLL = 1 Then
                        GoTo jmp4893
                    End If
                End If
            Next
            ' Level-3 fallback for JikuHyoji = 2, using YWidth3.
            If ma.mh.YWidth3(0) <> ma.mh.YWidth3(1) Then
                pn.Dispose()
                If Checkカラー印刷.Checked = True Then
                    pn = New Pen(Brushes.Blue)
                Else
                    pn = New Pen(Brushes.Black)
                End If
                pn.Width = 1 * 20
                rect.X = Int(ma.mh.YWidth3(0) - 50)
                rect.Y = 9000
                rect.Width = Int(Math.Abs((ma.mh.YWidth3(0) - 50) - (ma.mh.YWidth3(1) + 50)))
                rect.Height = 300
                g.DrawRectangle(pn, rect)
            End If
        End If
jmp4893:


' All band paths end here. The label phase swaps the 9-point font for a 1000-size one so the text
' matches the drawing's large coordinate units.
jmp002:
        fsize = 1000
        fnt.Dispose()
        ' Chooses between two font families depending on whether the print font equals ma.ml.Ό.
        If ma.mh.InsatuFont = ma.ml.Ό Then
            fnt = New Drawing.Font(ma.ml.kty, fsize)
        Else
            fnt = New Drawing.Font(ma.ml.nri, fsize)
        End If

        ' Flipping Y makes the text render upright in this coordinate space. The matching call
        ' after the labels applies the same flip again, which restores the original transform
        ' because (-1) × (-1) = 1.
        g.ScaleTransform(1.0!, -1.0!)

        If ma.mh.JikuHyoji = 1 Then


            ' Labels go on the grid lines of the other kind from those used for band matching:
            ' kind 1 here, kind 2 in the JikuHyoji = 2 branch.
            For i = 1 To ma.mh.SinCount
                If ma.mh.SinData(i, 0) = 1 Then
                    br.Dispose()
                    If Checkカラー印刷.Checked = True Then
                        ' With colour printing, column 7 = 9 gives dark green, 2 gives red and
                        ' anything else black. Monochrome printing is always black.
                        If ma.mh.SinData(i, 7) = 9 Then
                            br = New Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                        ElseIf ma.mh.SinData(i, 7) = 2 Then
                            br = New Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        Else
                            br = New Drawing.SolidBrush(Drawing.Color.Black)
                        End If
                    Else
                        br = New Drawing.SolidBrush(Drawing.Color.Black)
                    End If

                    ' The label source is chosen in this order: the free-name menu item, then the
                    ' default menu item, then XJikumei. Under the free-name option, a column-18
                    ' value equal to ma.ml.kfb produces an empty label.
                    If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If ma.mh.SinData(i, 18) = ma.ml.kfb Then
                            btv = ""
                        Else
                            btv = ma.mh.SinData(i, 18)
                        End If
                    ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ma.ml.kjh & ma.mh.SinData(i, 9)
                    ElseIf ma.mh.XJikumei = 0 Then
                        btv = ma.ml.kjh & ma.mh.SinData(i, 9)
                    ElseIf ma.mh.XJikumei = 3 Then
                        btv = ma.mh.SinData(i, 9)
                    Else
                        ' JikumeiHoko and JikumeiSuji must both be set before JikumeiHenko runs,
                        ' because the result is read back from JikuNameHen.
                        ma.mh.JikumeiHoko = 1
                        ma.mh.JikumeiSuji = ma.mh.SinData(i, 9)
                        ma.mh.JikumeiHenko()
                        btv = ma.mh.JikuNameHen
                    End If

                    ' The label is measured with a 2000-unit layout width so it can be centred on
                    ' its grid line.
                    sz = g.MeasureString(btv, fnt, 2000, sf)
                    ' This centres the label on the line coordinate plus 30. For a coordinate of
                    ' 3000 and a measured width of 800, px = 3030 - 400 = 2630.
                    px = Int(Val(ma.mh.SinData(i, 1)) + 30 * 1) - sz.Width / 2
                    ' Every label shares one vertical position, which depends only on PlanScale.
                    py = 2 / PlanScale

                    g.DrawString(btv, fnt, br, px, py)
                End If
            Next
        ElseIf ma.mh.JikuHyoji = 2 Then

            For i = 1 To ma.mh.SinCount
                ' Mirror of the JikuHyoji = 1 labels, using kind-2 rows, column 2 for position,
                ' the ma.ml.kji prefix and YJikumei.
                If ma.mh.SinData(i, 0) = 2 Then
                    br.Dispose()
                    If Checkカラー印刷.Checked = True Then
                        If ma.mh.SinData(i, 7) = 9 Then
                            br = New Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                        ElseIf ma.mh.SinData(i, 7) = 2 Then
                            br = New Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        Else
                            br = New Drawing.SolidBrush(Drawing.Color.Black)
                        End If
                    Else
                        br = New Drawing.SolidBrush(Drawing.Color.Black)
                    End If

                    If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If ma.mh.SinData(i, 18) = ma.ml.kfb Then
                            btv = ""
                        Else
                            btv = ma.mh.SinData(i, 18)
                        End If
                    ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ma.ml.kji & ma.mh.SinData(i, 9)
                    ElseIf ma.mh.YJikumei = 0 Then
                        btv = ma.ml.kji & ma.mh.SinData(i, 9)
                    ElseIf ma.mh.YJikumei = 3 Then
                        btv = ma.mh.SinData(i, 9)
                    Else
                        ' Direction 2 is passed so JikumeiHenko builds the name for this
                        ' orientation; the fields are again set before the call.
                        ma.mh.JikumeiHoko = 2
                        ma.mh.JikumeiSuji = ma.mh.SinData(i, 9)
                        ma.mh.JikumeiHenko()
                        btv = ma.mh.JikuNameHen
                    End If


                    sz = g.MeasureString(btv, fnt, 2000, sf)
                    ' Centred exactly as in the other branch, but on column 2 instead of column 1.
                    px = Int(Val(ma.mh.SinData(i, 2)) + 30 * 1) - sz.Width / 2
                    py = 2 / PlanScale

                    g.DrawString(btv, fnt, br, px, py)
                End If
            Next
        End If
        ' Undoes the earlier flip, so the caller's Graphics transform is left as it was on entry.
        g.ScaleTransform(1.0!, -1.0!)
        ' Releases the last font, brush and pen created, since each earlier one was disposed when
        ' it was replaced.
        fnt.Dispose()
        br.Dispose()
        pn.Dispose()
    End Sub
End Class
