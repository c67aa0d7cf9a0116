' Draws outlined boxes crossed by both diagonals onto a supplied Graphics, taking the geometry
' from type-10 rows of the shared mh.CadData table that belong to the current bpn. Rows are
' grouped by column 9, from 1 to mh.Kaku4Count. The first pass handles groups whose column 11 is
' zero, as axis-aligned rectangles. The second pass handles those with a nonzero column 11, as
' free quadrilaterals. Pen colour and dash style depend on column 15 and several mh settings. The
' bst and bsu flags record which style was drawn.
Option Strict Off
Option Explicit On
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Corner store for the quadrilateral pass, row 0..3 by column 0 = x and 1 = y. It must already
    ''' be sized to at least 4 by 2 before drawing, because it is written but never allocated here.
    ''' </summary>
    Dim bqa(,) As Object
    ''' <summary>
    ''' X (bsl) and Y (bsm) corner buffers for the quadrilateral pass. Index 4 is written, so both
    ''' must already hold at least five elements when this method runs.
    ''' </summary>
    Dim bsl() As Double, bsm() As Double
    ''' <summary>
    ''' Set True whenever a shape is drawn with the red or black dashed pen. It is never cleared
    ''' here, so it stays True until reset elsewhere.
    ''' </summary>
    Dim bst As Boolean
    ''' <summary>
    ''' Set True whenever a shape is drawn with the green or black dash-dot pen. It is never cleared
    ''' here.
    ''' </summary>
    Dim bsu As Boolean
    ''' <summary>
    ''' Needs mh populated and bsl, bsm and bqa allocated beforehand. Nothing is drawn when either
    ''' mh.LineCount or mh.Kaku4Count is zero.
    ''' </summary>
    Private Sub 図要素描画07(ByVal aa As System.Drawing.Graphics)
        Dim y(), cx(), cy() As Single
        Dim a As Integer
        Dim Pen21 As System.Drawing.Pen
        Dim br21 As System.Drawing.SolidBrush
        Dim rec11 As System.Drawing.Rectangle
        Dim BPoint(2) As Point
        Dim i, j As Integer
        Dim Pt() As Point

        ' A default black pen, so the Dispose calls before each style change and at the end always
        ' have an object to release.
        Pen21 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        br21 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        BPoint(0) = New Point(-3000, -3000)
        BPoint(1) = New Point(-1000, -3000)
        BPoint(2) = New Point(-2500, -500)
        Pt = BPoint


        ReDim y(4)
        ReDim cx(3)
        ReDim cy(3)

        ' Each group is located by a full scan of all rows. The cost is therefore Kaku4Count times
        ' LineCount per pass.
        If mh.LineCount <> 0 And mh.Kaku4Count <> 0 Then
            For b1 = 1 To mh.Kaku4Count
                j = 0
                For i = 1 To mh.LineCount

                    ' A row counts toward group b1 only if it is type 10 on the current bpn and
                    ' column 11 is zero. j numbers the matches within this group.
                    If mh.CadData(i, 9) = b1 And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 10 And mh.CadData(i, 11) = 0 Then
                        j = j + 1

                        ' The first edge seeds the bounding box on mh.wxx1/wxx2/wyy1/wyy2. Its
                        ' endpoints (columns 1,2 and 3,4) are ordered so that the 1 values are the
                        ' minimum and the 2 values the maximum.
                        If j = 1 Then
                            If mh.CadData(i, 1) <= mh.CadData(i, 3) Then
                                mh.wxx1 = mh.CadData(i, 1)
                                mh.wxx2 = mh.CadData(i, 3)
                            Else
                                mh.wxx2 = mh.CadData(i, 1)
                                mh.wxx1 = mh.CadData(i, 3)
                            End If

                            If mh.CadData(i, 2) <= mh.CadData(i, 4) Then
                                mh.wyy1 = mh.CadData(i, 2)
                                mh.wyy2 = mh.CadData(i, 4)
                            Else
                                mh.wyy2 = mh.CadData(i, 2)
                                mh.wyy1 = mh.CadData(i, 4)
                            End If
                        ElseIf j = 2 Or j = 3 Or j = 4 Then

                            ' Edges 2 to 4 only widen the box. Any fifth or later matching row in
                            ' the group is ignored. Example: edges (100,200)-(400,200),
                            ' (400,200)-(400,50), (400,50)-(100,50) and (100,50)-(100,200) end
                            ' with x 100..400 and y 50..200.
                            If mh.CadData(i, 1) <= mh.CadData(i, 3) Then
                                If mh.wxx1 > mh.CadData(i, 1) Then
                                    mh.wxx1 = mh.CadData(i, 1)
                                End If
                                If mh.wxx2 < mh.CadData(i, 3) Then
                                    mh.wxx2 = mh.CadData(i, 3)
                                End If
                            Else
                                If mh.wxx1 > mh.CadData(i, 3) Then
                                    mh.wxx1 = mh.CadData(i, 3)
                                End If
                                If mh.wxx2 < mh.CadData(i, 1) Then
                                    mh.wxx2 = mh.CadData(i, 1)
                                End If
                            End If


                            If mh.CadData(i, 2) <= mh.CadData(i, 4) Then
                                If mh.wyy1 > mh.CadData(i, 2) Then
                                    mh.wyy1 = mh.CadData(i, 2)
                                End If
                                If mh.wyy2 < mh.CadData(i, 4) Then
                                    mh.wyy2 = mh.CadData(i, 4)
                                End If
                            Else
                                If mh.wyy1 > mh.CadData(i, 4) Then
                                    mh.wyy1 = mh.CadData(i, 4)
                                End If
                                If mh.wyy2 < mh.CadData(i, 2) Then
                                    mh.wyy2 = mh.CadData(i, 2)
                                End If
                            End If


                            ' After the fourth edge the box is complete. For the example above
                            ' this gives X=100, Y=50, Width=300, Height=150. The diagonals run
                            ' (100,50)-(400,200) and (100,200)-(400,50).
                            If j = 4 Then
                                ' Val turns the stored values into Double, and Int floors them, so
                                ' 12.7 becomes 12 and -3.2 becomes -4 before the implicit
                                ' conversion to Integer.
                                rec11.X = Int(Val(mh.wxx1))
                                rec11.Y = Int(Val(mh.wyy1))
                                rec11.Width = Int(Math.Abs(Val(mh.wxx1) - Val(mh.wxx2)))
                                rec11.Height = Int(Math.Abs(Val(mh.wyy1) - Val(mh.wyy2)))
                                y(1) = Int(Val(mh.wxx1))
                                y(2) = Int(Val(mh.wyy1))
                                y(3) = Int(Val(mh.wxx2))
                                y(4) = Int(Val(mh.wyy2))

                                ' The style is decided by the row that completes the group. With
                                ' column 15 set and mh.TaiyoPsentakuNo not 4, the shape is drawn
                                ' only when TaiyoPmenseki is nonzero and KeisanHoho is 11 with
                                ' 建物重量選択Chk on. Otherwise Exit For leaves the row scan and moves
                                ' to the next group.
                                If mh.CadData(i, 15) = 1 And mh.TaiyoPsentakuNo <> 4 Then
                                    If mh.TaiyoPmenseki = 0 Then Exit For
                                    If Not (mh.KeisanHoho = 11 And mh.建物重量選択Chk) Then Exit For
                                    Pen21.Dispose()
                                    br21.Dispose()
                                    If Me.Checkカラー印刷.Checked Then
                                        br21 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                        Pen21 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                        Pen21.Width = 30
                                    Else
                                        br21 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                                        Pen21 = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                                        Pen21.Width = 30
                                    End If
                                    bsu = True
                                    Pen21.DashStyle = Drawing2D.DashStyle.DashDot
                                Else
                                    ' Here a column-15 row can only mean TaiyoPsentakuNo is 4, and
                                    ' such groups are skipped.
                                    If mh.CadData(i, 15) = 1 Then Exit For
                                    Pen21.Dispose()
                                    br21.Dispose()
                                    If Me.Checkカラー印刷.Checked Then
                                        br21 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                                        Pen21 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                                        Pen21.Width = 30
                                    Else
                                        br21 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                                        Pen21 = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                                        Pen21.Width = 30
                                    End If
                                    bst = True
                                    Pen21.DashStyle = Drawing2D.DashStyle.Dash
                                End If
                                ' The rectangle plus both diagonals gives the crossed-box outline.
                                aa.DrawRectangle(Pen21, rec11)
                                aa.DrawLine(Pen21, y(1), y(2), y(3), y(4))
                                aa.DrawLine(Pen21, y(1), y(4), y(3), y(2))

                            End If
                        End If
                    End If
                Next i
            Next b1

            For b1 = 1 To mh.Kaku4Count
                j = 0
                For i = 1 To mh.LineCount

                    ' Same grouping as the first pass but for nonzero column 11. Each row's start
                    ' point (columns 1 and 2) becomes one corner, in row order.
                    If mh.CadData(i, 9) = b1 And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 10 And mh.CadData(i, 11) <> 0 Then
                        j = j + 1

                        If j = 1 Then
                            bsl(0) = mh.CadData(i, 1)
                            bsm(0) = mh.CadData(i, 2)
                            ' Repeats the first corner at index 4, closing the ring. This method
                            ' itself only reads indices 0 to 3.
                            bsl(4) = mh.CadData(i, 1)
                            bsm(4) = mh.CadData(i, 2)
                            bqa(0, 0) = mh.CadData(i, 1)
                            bqa(0, 1) = mh.CadData(i, 2)

                        ElseIf j = 2 Then
                            bsl(1) = mh.CadData(i, 1)
                            bsm(1) = mh.CadData(i, 2)
                            bqa(1, 0) = mh.CadData(i, 1)
                            bqa(1, 1) = mh.CadData(i, 2)

                        ElseIf j = 3 Then
                            bsl(2) = mh.CadData(i, 1)
                            bsm(2) = mh.CadData(i, 2)
                            bqa(2, 0) = mh.CadData(i, 1)
                            bqa(2, 1) = mh.CadData(i, 2)

                        Else
                            ' Every match from the fourth on reaches the drawing code below. Only
                            ' the fourth supplies a new corner.
                            If j = 4 Then
                                bsl(3) = mh.CadData(i, 1)
                                bsm(3) = mh.CadData(i, 2)
                                bqa(3, 0) = mh.CadData(i, 1)
                                bqa(3, 1) = mh.CadData(i, 2)
                            End If


                            ' Corners are floored to whole units with Int, as in the rectangle
                            ' pass.
                            For a = 0 To 3
                                cx(a) = Int(Val(bsl(a)))
                                cy(a) = Int(Val(bsm(a)))
                            Next a

                            ' Same style rules as the rectangle pass, decided by column 15 of the
                            ' current row. Exit For again abandons only this group.
                            If mh.CadData(i, 15) = 1 And mh.TaiyoPsentakuNo <> 4 Then
                                If mh.TaiyoPmenseki = 0 Then Exit For
                                If Not (mh.KeisanHoho = 11 And mh.建物重量選択Chk) Then Exit For
                                Pen21.Dispose()
                                br21.Dispose()
                                If Me.Checkカラー印刷.Checked Then
                                    br21 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                    Pen21 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                    Pen21.Width = 30
                                Else
                                    br21 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                                    Pen21 = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                                    Pen21.Width = 30
                                End If
                                bsu = True
                                Pen21.DashStyle = Drawing2D.DashStyle.DashDot
                            Else
                                If mh.CadData(i, 15) = 1 Then Exit For
                                Pen21.Dispose()
                                br21.Dispose()
                                If Checkカラー印刷.Checked Then
                                    br21 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                                    Pen21 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                                    Pen21.Width = 30
                                Else
                                    br21 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                                    Pen21 = New System.Drawing.Pen(System.Drawing.Brushes.Black)
                                    Pen21.Width = 30
                                End If
                                bst = True
                                Pen21.DashStyle = Drawing2D.DashStyle.Dash
                            End If

                            ' The corners are joined in the order the rows were found. The outline
                            ' is only a proper quadrilateral when the rows are stored in boundary
                            ' order.
                            ReDim Pt(3)
                            Pt(0) = New Point(cx(0), cy(0))
                            Pt(1) = New Point(cx(1), cy(1))
                            Pt(2) = New Point(cx(2), cy(2))
                            Pt(3) = New Point(cx(3), cy(3))
                            aa.DrawPolygon(Pen21, Pt)


                            ' Diagonals join opposite corners 0-2 and 1-3.
                            aa.DrawLine(Pen21, cx(0), cy(0), cx(2), cy(2))
                            aa.DrawLine(Pen21, cx(1), cy(1), cx(3), cy(3))
                        End If
                    End If
                Next i
            Next b1
        End If
        ' Releases whichever pen and brush were last created, including the defaults when nothing
        ' was drawn.
        Pen21.Dispose()
        br21.Dispose()
    End Sub
End Class
