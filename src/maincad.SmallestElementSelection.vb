' Handles click selection on the drawing. SelectSmallestElement runs a cascade of pick helpers
' (zone quads, room quads, triangles, then closed shapes by ray), and each one reports through
' mh's Sentaku counts. Matching CadData rows on the current floor (column 8 equal to Kaisu) are
' marked with column 7 = 5 and column 10 = 4, and the row's text attributes are copied into mh.
' SelectFloorUnderClick runs a shorter cascade that relies only on the helpers' SentakuZumiChk
' flag. PickBeamLine hit-tests type-7 rows against ClickX and ClickY and highlights the first hit,
' after ClearBeamMarks resets every beam row.
Imports System.Math
Imports System.Drawing.Drawing2D

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '2000.09.18

    Private Sub SelectSmallestElement()
        '最小要素選択処理
        If mh.Kaku3Count = 0 And mh.Kaku4Count = 0 And mh.TakakuYukaCount = 0 Then
            ' Returns silently, with no beep, when all three counts are zero, and leaves any
            ' earlier selection state untouched.
            Exit Sub
        End If
        ' The counts and flag are reset so that the tests after each pick helper reflect only this
        ' click.
        mh.KaitenChk = False
        mh.SentakuKaku3Count = 0
        mh.SentakuKaku4Count = 0
        mh.SentakuZumiChk = False
        mh.SentakuTakakuYukaCount = 0

        ' Type-500 rows still marked 5 from an earlier pick are set back to 7 before the redraw.
        For ix = 1 To mh.LineCount
            If mh.CadData(ix, 7) = 5 And mh.CadData(ix, 0) = 500 Then
                mh.CadData(ix, 7) = 7
            End If
        Next ix

        GamenSaihyoji() '画面再描画 a 

        ' WorkStyle 110 skips both quad searches and starts at the triangle search.
        If mh.WorkStyle = 110 Then
            GoTo tjfLBL_02
        End If

        ' The pick counts were zeroed above, so they are nonzero next only if PickKaku4Zone() set them.
        PickKaku4Zone()

        '面積
        If mh.SentakuKaku4Count = 0 And mh.SentakuKaku3Count = 0 Then
            ' When the zone search found nothing, control falls through to the room search.
            GoTo tjfLBL_01
        End If

        For ix = 1 To mh.LineCount

            ' A row matches when column 9 equals the picked number and column 11 is 0. It must
            ' also be type 2 in mode 0 or type 10 in mode 6. For example, if the helper leaves
            ' SentakuKaku4Count at 3, only rows whose column 9 is 3 qualify. The room pass below
            ' is the same except that it requires column 11 to be nonzero.
            If mh.WorkSentakuSyile = 0 And mh.CadData(ix, 9) = mh.SentakuKaku4Count And mh.CadData(ix, 0) = 2 And mh.CadData(ix, 8) = mh.Kaisu And mh.CadData(ix, 11) = 0 Then
                mh.CadData(ix, 7) = 5
                mh.CadData(ix, 10) = 4

                '座標の編集
                mh.WWxx1 = mh.wxx1
                ' The coordinates are the same for every match, but Situmei and the other
                ' attributes come from the last matching row.
                mh.WWyy1 = mh.wyy1
                mh.WWyy2 = mh.wyy2
                mh.WWxx2 = mh.wxx2
                '室名及び番号の表示 
                mh.Situmei = mh.CadData(ix, 5)
                mh.SitumeiHyoji = mh.CadData(ix, 14)
                mh.YukaZokuSei = mh.CadData(ix, 15)

            ElseIf mh.WorkSentakuSyile = 6 And mh.CadData(ix, 9) = mh.SentakuKaku4Count And mh.CadData(ix, 0) = 10 And mh.CadData(ix, 8) = mh.Kaisu And mh.CadData(ix, 11) = 0 Then
                mh.CadData(ix, 7) = 5
                mh.CadData(ix, 10) = 4

                '座標の編集
                mh.WWxx1 = mh.wxx1
                mh.WWyy1 = mh.wyy1
                mh.WWyy2 = mh.wyy2
                mh.WWxx2 = mh.wxx2
                mh.KoyaTakasa = mh.CadData(ix, 5)
                ' Only mode 6 reads TaiyoPanel, converted with Val from column 15.
                mh.TaiyoPanel = Val(mh.CadData(ix, 15))

            End If

        Next ix

        属性編集ToolStripMenuItem.Enabled = True
        ' This is set whenever a count was nonzero, even if the loop marked no row.
        mh.SentakuZumiChk = True

        '-----------------------------------------------
        GoTo tjfLBL_99
        '------------------------------------------------
tjfLBL_01:
        ' The room search runs only after the zone search returned no count.
        PickKaku4Room()

        '面積
        If mh.SentakuKaku4Count = 0 And mh.SentakuKaku3Count = 0 Then
            GoTo tjfLBL_02
        End If

        For ix = 1 To mh.LineCount

            If mh.WorkSentakuSyile = 0 And mh.CadData(ix, 9) = mh.SentakuKaku4Count And mh.CadData(ix, 0) = 2 And mh.CadData(ix, 8) = mh.Kaisu And mh.CadData(ix, 11) <> 0 Then
                ' KaitenChk records that the match came from a row whose column 11 is nonzero.
                mh.KaitenChk = True
                mh.CadData(ix, 7) = 5
                mh.CadData(ix, 10) = 4

                '座標の編集
                mh.WWxx1 = mh.wxx1
                mh.WWyy1 = mh.wyy1
                mh.WWyy2 = mh.wyy2
                mh.WWxx2 = mh.wxx2
                '室名及び番号の表示 
                mh.Situmei = mh.CadData(ix, 5)
                mh.SitumeiHyoji = mh.CadData(ix, 14)
                mh.YukaZokuSei = mh.CadData(ix, 15)
            ElseIf mh.WorkSentakuSyile = 6 And mh.CadData(ix, 9) = mh.SentakuKaku4Count And mh.CadData(ix, 0) = 10 And mh.CadData(ix, 8) = mh.Kaisu And mh.CadData(ix, 11) <> 0 Then
                mh.KaitenChk = True
                mh.CadData(ix, 7) = 5
                mh.CadData(ix, 10) = 4

                '座標の編集
                mh.WWxx1 = mh.wxx1
                mh.WWyy1 = mh.wyy1
                mh.WWyy2 = mh.wyy2
                mh.WWxx2 = mh.wxx2
                mh.KoyaTakasa = mh.CadData(ix, 5)

            End If

        Next ix

        属性編集ToolStripMenuItem.Enabled = True
        mh.SentakuZumiChk = True
        GoTo tjfLBL_99
        '------------------------------------------------
tjfLBL_02:
        ' Situmei2 is cleared before the triangle search.
        mh.Situmei2 = ""
        PickKaku3Triangle()       '室名及び番号 
        If mh.SentakuKaku4Count = 0 And mh.SentakuKaku3Count = 0 Then
            ' When the triangle search also found nothing, control moves on to the ray search.
            GoTo tjfLBL_03
        End If

        ' Labels are marked only when SentakuZumiChk is already true here; nothing on this path
        ' sets it, so only PickKaku4Zone(), PickKaku4Room() or PickKaku3Triangle() can have done so.
        If mh.WorkSentakuSyile = 0 And mh.SentakuZumiChk Then
            For ix = 1 To mh.LineCount
                ' Triangle label rows are type 5 rows whose column 9 equals SentakuKaku3Count.
                If mh.CadData(ix, 9) = mh.SentakuKaku3Count And mh.CadData(ix, 0) = 5 And mh.CadData(ix, 8) = mh.Kaisu Then
                    mh.CadData(ix, 7) = 5
                    mh.CadData(ix, 10) = 4

                    '座標の編集
                    mh.WWxx1 = mh.wxx1
                    mh.WWyy1 = mh.wyy1
                    mh.WWyy2 = mh.wyy2
                    mh.WWxx2 = mh.wxx2
                    mh.Situmei = mh.CadData(ix, 5)
                    mh.SitumeiHyoji = mh.CadData(ix, 14)
                    mh.YukaZokuSei = mh.CadData(ix, 15)
                End If
            Next ix
        End If

        属性編集ToolStripMenuItem.Enabled = True
        ' Reached whenever the triangle search returned a count, whether or not the label loop
        ' ran.
        mh.SentakuZumiChk = True
        GoTo tjfLBL_99
        '------------------------------------------------
tjfLBL_03:
        If mh.WorkSentakuSyile = 0 Then
            ' The ray search runs only in mode 0; in other modes a miss ends up at the beep.
            PickClosedShapeByRay()
            If mh.SentakuTakakuYukaCount <> 0 Then
                For ix = 1 To mh.LineCount
                    ' The picked polygon's rows on this floor become 5 and 4. Every other type-500
                    ' row becomes 7 and 8, and this else branch does not check the floor.
                    If mh.CadData(ix, 9) = mh.SentakuTakakuYukaCount And mh.CadData(ix, 0) = 500 And mh.CadData(ix, 8) = mh.Kaisu Then
                        mh.CadData(ix, 7) = 5
                        mh.CadData(ix, 10) = 4

                        '座標の編集
                        mh.WWxx1 = mh.wxx1
                        mh.WWyy1 = mh.wyy1
                        mh.WWyy2 = mh.wyy2
                        mh.WWxx2 = mh.wxx2
                        mh.Situmei = mh.CadData(ix, 5)
                        mh.SitumeiHyoji = mh.CadData(ix, 14)
                        mh.YukaZokuSei = mh.CadData(ix, 15)
                    ElseIf mh.CadData(ix, 0) = 500 Then
                        mh.CadData(ix, 7) = 7
                        mh.CadData(ix, 10) = 8
                    End If
                Next ix
                ' Drawing happens after the marks are updated, so the picked polygon is already
                ' flagged.
                DrawSelectedTakakuYuka()
                属性編集ToolStripMenuItem.Enabled = True
                mh.SentakuZumiChk = True
            End If
        End If
        '------------------------------------------------
tjfLBL_99:
        ' If a helper set SentakuZumiChk while all three counts are zero, the flag is cleared here
        ' and the click counts as a miss.
        If mh.SentakuKaku4Count = 0 And mh.SentakuKaku3Count = 0 And mh.SentakuTakakuYukaCount = 0 Then
            mh.SentakuZumiChk = False
        End If
        If mh.SentakuZumiChk Then
            Exit Sub
        End If
        ' On a miss, the WW window is zeroed and a beep signals that nothing was hit.
        mh.WWxx1 = 0
        mh.WWyy1 = 0
        mh.WWyy2 = 0
        mh.WWxx2 = 0
        Console.Beep()
    End Sub
    ''' <summary>
    ''' Uses the same reset as SelectSmallestElement but marks no rows itself. It relies on the
    ''' helpers, and each later helper runs only while SentakuZumiChk is still false.
    ''' </summary>
    Private Sub SelectFloorUnderClick()
        '最小要素選択処理
        If mh.Kaku3Count = 0 And mh.Kaku4Count = 0 And mh.TakakuYukaCount = 0 Then
            Exit Sub
        End If
        mh.KaitenChk = False
        mh.SentakuKaku3Count = 0
        mh.SentakuKaku4Count = 0
        mh.SentakuTakakuYukaCount = 0
        mh.SentakuZumiChk = False
        For ix = 1 To mh.LineCount
            If mh.CadData(ix, 7) = 5 And mh.CadData(ix, 0) = 500 Then
                mh.CadData(ix, 7) = 7
            End If
        Next ix
        GamenSaihyoji() '画面再描画 a 
        PickKaku4Room()   '面積
        ' Each later search runs only if the previous one selected nothing, so PickKaku4Room() takes
        ' precedence over PickKaku3Triangle(), and PickKaku3Triangle() over PickClosedShapeByRay().
        If mh.SentakuZumiChk = False Then
            mh.Situmei2 = ""
            PickKaku3Triangle()       '室名及び番号 
            If mh.SentakuZumiChk = False Then
                PickClosedShapeByRay() '天井高さ
            End If
        End If
        If mh.SentakuZumiChk Then
            Exit Sub
        End If
        ' Reached only when no helper reported a selection.
        Console.Beep()
        '-----------------------------------------------
        Exit Sub
        '------------------------------------------------
    End Sub
    ''' <summary>
    ''' Hit-tests beam rows (type 7) on the current floor, highlights the first one found, and
    ''' stores its endpoints and row index in mh.
    ''' </summary>
    Private Sub PickBeamLine()
        '2000.09.18

        If mh.LineCount = 0 Then
            Exit Sub
        End If
        ' Beam marks are cleared on every floor before the redraw, so at most one beam is left
        ' marked.
        ClearBeamMarks()
        GamenSaihyoji() '画面再描画 a 
        Dim myPen As New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        Dim myrect As Rectangle
        For ix = 1 To mh.LineCount
            If mh.CadData(ix, 8) = mh.Kaisu And mh.CadData(ix, 0) = 7 Then
                ' The segment's box is padded by 60 on each side. The Min/Max pairs make the test
                ' work with endpoints in either order. For example, x1=500 and x2=200 give
                ' wxx1=440 and wxx2=260, so Min(440,140)=140 and Max(260,560)=560, which is the
                ' same range as 200-60 to 500+60.
                mh.wxx1 = Val(mh.CadData(ix, 1)) - 60
                mh.wyy1 = Val(mh.CadData(ix, 2)) - 60
                mh.wxx2 = Val(mh.CadData(ix, 3)) + 60
                mh.wyy2 = Val(mh.CadData(ix, 4)) + 60
                If Math.Min(mh.wxx1, mh.wxx2 - 120) < ClickX And ClickX < Math.Max(mh.wxx2, mh.wxx1 + 120) _
                    And Math.Min(mh.wyy1, mh.wyy2 - 120) < ClickY And ClickY < Math.Max(mh.wyy2, mh.wyy1 + 120) Then
                    ' The first hit wins, and the GoTo ends the loop.
                    mh.CadData(ix, 7) = 5
                    mh.CadData(ix, 10) = 4
                    '---------------------------
                    If Val(mh.CadData(ix, 1)) < Val(mh.CadData(ix, 3)) Then
                        ' The drawn rectangle is the lower corner minus 60, with width and height
                        ' equal to the absolute difference plus 120, matching the hit box.
                        myrect.X = Int(Val(mh.CadData(ix, 1))) - 60
                    Else
                        myrect.X = Int(Val(mh.CadData(ix, 3))) - 60
                    End If
                    If Val(mh.CadData(ix, 2)) < Val(mh.CadData(ix, 4)) Then
                        myrect.Y = Int(Val(mh.CadData(ix, 2))) - 60
                    Else
                        myrect.Y = Int(Val(mh.CadData(ix, 4))) - 60
                    End If
                    myrect.Width = Int(Math.Abs(Val(mh.CadData(ix, 1)) - Val(mh.CadData(ix, 3)))) + 120
                    myrect.Height = Int(Math.Abs(Val(mh.CadData(ix, 2)) - Val(mh.CadData(ix, 4)))) + 120
                    ' Each tool is disposed before it is replaced with the highlight colour, so
                    ' only one pen and one brush are alive at a time.
                    myBrush.Dispose()
                    myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
                    CanvasGraphics.FillRectangle(myBrush, myrect)
                    myPen.Dispose()
                    myPen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    CanvasGraphics.DrawRectangle(myPen, myrect)
                    ' WW gets the raw unpadded endpoints, and WWorkLine records which row was
                    ' picked.
                    mh.WWxx1 = mh.CadData(ix, 1)
                    mh.WWyy1 = mh.CadData(ix, 2)
                    mh.WWxx2 = mh.CadData(ix, 3)
                    mh.WWyy2 = mh.CadData(ix, 4)
                    mh.WWorkLine = ix
                    GoTo tjhLBL_01
                End If
            End If
        Next
        ' On a miss, both tools are disposed and SentakuZumiChk is left as it was.
        myPen.Dispose()
        myBrush.Dispose()
        Console.Beep()
        Exit Sub
tjhLBL_01:
        myPen.Dispose()
        myBrush.Dispose()
        属性編集ToolStripMenuItem.Enabled = True
        mh.SentakuZumiChk = True
    End Sub
    ''' <summary>
    ''' Resets every type-7 row on all floors to column 7 = 31 and column 10 = 0.
    ''' </summary>
    Private Sub ClearBeamMarks()
        For ix = 1 To mh.LineCount
            If mh.CadData(ix, 0) = 7 Then
                mh.CadData(ix, 7) = 31
                mh.CadData(ix, 10) = 0
            End If
        Next
    End Sub

End Class
