' Manages selection marks on the drawing canvas for point elements kept in mh.CadData, where
' column 0 holds the element type and column 7 a display state in which 5 means selected.
' PickHasiraOrKanamonoPoint clears earlier point marks, snaps the click, marks the first row lying
' exactly at ClickX, ClickY and draws its highlight. ClearPointMarks returns only types 6, 400 and
' 8 from state 5 and repaints them in place. ClearSelectionMarks restores more types to their
' normal states and then redraws the whole screen through GamenSaihyoji.
Partial Public Class maincad
    Inherits Form

    Private Sub ClearSelectionMarks()

        Dim ii As Integer
        Dim lcc As Integer = 0

        Dim m1 As String = ""

        ' When mh.WorkSentakuSyile is 12, only the MensekiData rows are reset, with column 9 set
        ' to 1 on each, and CadData is left as it is.
        If mh.WorkSentakuSyile = 12 Then
            For ii = 0 To mh.MensekiCount - 1

                mh.MensekiData(ii, 9) = 1

            Next ii

        Else

            ' CadData rows run from 1 to LineCount, unlike the MensekiData loop above, which
            ' starts at 0.
            For ii = 1 To mh.LineCount

                If mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 4 Then

                    If mh.CadData(ii, 10) = 30 Then
                        mh.CadData(ii, 7) = 20
                    Else
                        ' The normal state comes from column 9, so a column 9 value of 3 gives 3 *
                        ' 2 + 9 = 15.
                        mh.CadData(ii, 7) = mh.CadData(ii, 9) * 2 + 9
                    End If

                ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 1 Then

                    mh.CadData(ii, 7) = 6

                ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 41 Then

                    ' The state comes from column 10, so a value of 2 gives 37.
                    mh.CadData(ii, 7) = mh.CadData(ii, 10) + 35

                ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 12 Then

                    mh.CadData(ii, 7) = 25

                ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 13 Then

                    mh.CadData(ii, 7) = 28

                ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 14 Then

                    ' If neither direction pairing holds, the row keeps state 5 after this method.
                    If mh.YukaKukakuHoko = 1 And mh.CadData(ii, 6) = 1 Then
                        mh.CadData(ii, 7) = 44
                    ElseIf mh.YukaKukakuHoko = 2 And mh.CadData(ii, 6) = 2 Then
                        mh.CadData(ii, 7) = 45
                    End If

                ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 500 Then

                    mh.CadData(ii, 7) = 7


                End If

            Next ii

        End If


        ' The full redraw runs only after every state has changed, so the canvas shows the
        ' restored states.
        Call GamenSaihyoji()

    End Sub

    Private Sub PickHasiraOrKanamonoPoint()

        Dim ii As Integer

        Dim xx1(4) As Integer

        ' With no rows there is nothing to pick, and earlier marks are not cleared.
        If mh.LineCount = 0 Then Exit Sub

        Call GamenSaihyoji()

        ' Clears the previous selection first: ClearPointMarks turns every element still at state 5 back to
        ' its normal state, so calling it after the loops below would also undo the new mark.
        Call ClearPointMarks()

        ' The matches below compare coordinates with exact equality, so ClickX and ClickY must
        ' equal a row's stored point.
        Call SnapToNearestEndPoint()

        Dim b1 As New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        Dim p1 As New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))

        ' Type 8 rows match on any floor, while types 400 and 6 must also have column 8 equal to
        ' mh.Kaisu.
        If mh.MigiSentakuChk = True Then

            For ii = 1 To mh.LineCount

                If mh.CadData(ii, 0) = 8 And mh.CadData(ii, 1) = ClickX And mh.CadData(ii, 2) = ClickY Then

                    mh.CadData(ii, 7) = 5
                    xx1(1) = Int(Val(mh.CadData(ii, 1)))
                    xx1(2) = Int(Val(mh.CadData(ii, 2)))
                    p1 = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
                    ' The 250 offset centres the 500-wide circle on the point.
                    CanvasGraphics.DrawEllipse(p1, xx1(1) - 250, xx1(2) - 250, 500, 500)

                    ' In WorkStyle 6 the picked row and its coordinates are kept in WWorkLine,
                    ' WWxx1 and WWyy1.
                    If mh.WorkStyle = 6 Then
                        mh.WWorkLine = ii
                        mh.WWxx1 = mh.CadData(ii, 1)
                        mh.WWyy1 = mh.CadData(ii, 2)
                    End If
                    ' Only the first matching row is marked.
                    GoTo SentakuKakutei

                End If

            Next ii

            ' With no match, the attribute menu is not enabled and PickedCadRow keeps its value.
            Exit Sub

        Else

            For ii = 1 To mh.LineCount

                ' Type 400 is searched before type 6, so it wins when both lie at the same point.
                If mh.CadData(ii, 0) = 400 And mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 1) = ClickX And mh.CadData(ii, 2) = ClickY Then

                    mh.CadData(ii, 7) = 5
                    xx1(1) = Int(Val(mh.CadData(ii, 1)))
                    xx1(2) = Int(Val(mh.CadData(ii, 2)))
                    b1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    ' A point at (1000, 2000) fills a 200-wide circle whose box starts at (900,
                    ' 1900).
                    CanvasGraphics.FillEllipse(b1, xx1(1) - 100, xx1(2) - 100, 200, 200)

                    If mh.WorkStyle = 6 Then
                        mh.WWorkLine = ii
                        mh.WWxx1 = mh.CadData(ii, 1)
                        mh.WWyy1 = mh.CadData(ii, 2)
                    End If
                    GoTo SentakuKakutei

                End If

            Next ii

            For ii = 1 To mh.LineCount

                If mh.CadData(ii, 0) = 6 And mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 1) = ClickX And mh.CadData(ii, 2) = ClickY Then

                    mh.CadData(ii, 7) = 5
                    xx1(1) = Int(Val(mh.CadData(ii, 1)))
                    xx1(2) = Int(Val(mh.CadData(ii, 2)))
                    b1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    CanvasGraphics.FillRectangle(b1, xx1(1) - 80, xx1(2) - 80, 160, 160)

                    If mh.WorkStyle = 6 Then
                        mh.WWorkLine = ii
                        mh.WWxx1 = mh.CadData(ii, 1)
                        mh.WWyy1 = mh.CadData(ii, 2)
                    End If
                    GoTo SentakuKakutei


                End If

            Next ii

            ' With no match, the attribute menu is not enabled.
            Exit Sub

        End If

' This label is reached only through GoTo after a match.
SentakuKakutei:
        属性編集ToolStripMenuItem.Enabled = True

        mh.SentakuZumiChk = True
        ' PickedCadRow is set to 0, not to the matched row index.
        PickedCadRow = 0

    End Sub


    Private Sub ClearPointMarks()

        Dim ii As Integer

        Dim xx1(4) As Integer

        Dim b1 As New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        Dim p1 As New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))

        For ii = 1 To mh.LineCount

            If mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 6 Then

                ' Each type gets its own unselected state (26, 18 or 27) and is repainted with the
                ' same shape and size as its pick highlight.
                mh.CadData(ii, 7) = 26

                xx1(1) = Int(Val(mh.CadData(ii, 1)))
                xx1(2) = Int(Val(mh.CadData(ii, 2)))
                b1 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 153, 153)))
                CanvasGraphics.FillRectangle(b1, xx1(1) - 80, xx1(2) - 80, 160, 160)

            ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 400 Then

                mh.CadData(ii, 7) = 18

                xx1(1) = Int(Val(mh.CadData(ii, 1)))
                xx1(2) = Int(Val(mh.CadData(ii, 2)))
                b1 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))
                CanvasGraphics.FillEllipse(b1, xx1(1) - 100, xx1(2) - 100, 200, 200)

            ElseIf mh.CadData(ii, 7) = 5 And mh.CadData(ii, 0) = 8 Then

                mh.CadData(ii, 7) = 27

                xx1(1) = Int(Val(mh.CadData(ii, 1)))
                xx1(2) = Int(Val(mh.CadData(ii, 2)))
                p1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                CanvasGraphics.DrawEllipse(p1, xx1(1) - 250, xx1(2) - 250, 500, 500)

            End If

        Next ii

    End Sub


End Class
