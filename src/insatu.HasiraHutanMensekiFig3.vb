Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks points from mh.CadData on aa for the floor selected by bpn. Item ends get red crosses,
    ''' code 8 rows get black circles, and floor 1 of a Kaidate 1 plan also gets grey squares for
    ''' the items of floor 2. Table coordinates go straight to DrawLine, DrawEllipse and
    ''' FillRectangle, so they are in whatever units aa already uses.
    ''' </summary>
    Private Sub 柱負担面積図描画3(ByVal aa As System.Drawing.Graphics)
        Dim i, j As Integer
        Dim pp As Single()
        ' The grey l00 never draws a mark. Each cross branch replaces it with a red pen and each
        ' circle branch with a black one. kbrush stays grey and fills every square in the second
        ' pass.
        Dim l00 As New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
        Dim kbrush As New SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))
        ' Slots 1 to 4 hold the x,y pairs read from CadData columns 1 to 4. Slot 0 and slots 5 and
        ' 6 are never read.
        ReDim pp(6)


        ' With the timber-frame option selected, nothing is drawn for any floor.
        If maincad.Radio枠組壁工法.Checked = True Then Exit Sub

        ' Only Kaidate values 0 and 1 draw anything. Under 1, only bpn 1 and 2 draw, and only bpn
        ' 1 also shows the grey squares of bpn + 1.
        If mh.Kaidate = 0 Then
            ' A LineCount of 0 skips the loop entirely. Otherwise rows 1 to LineCount inclusive
            ' are read.
            If mh.LineCount <> 0 Then
                For i = 1 To mh.LineCount
                    ' Rows start at 1, and column 8 must equal bpn for the item to be marked on
                    ' this floor. Codes 4 and 41 are marked at both ends, code 6 at one point.
                    If mh.CadData(i, 0) = 4 And mh.CadData(i, 8) = bpn Then
                        For j = 1 To 4
                            ' Int rounds down, not toward zero: 12.7 gives 12 and -12.5 gives -13.
                            pp(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        ' Every matching row gets a new red pen, always 40 units wide, so all
                        ' crosses have the same weight on every floor.
                        l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        l00.Width = 40
                        ' Each cross is two diagonals of a 300-unit square centred on the point.
                        ' An end at (1000, 2000) spans 850 to 1150 on both axes, stroked 40 units
                        ' wide.
                        aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                        aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)
                        aa.DrawLine(l00, pp(3) - 150, pp(4) - 150, pp(3) + 150, pp(4) + 150)
                        aa.DrawLine(l00, pp(3) - 150, pp(4) + 150, pp(3) + 150, pp(4) - 150)
                    ElseIf mh.CadData(i, 0) = 6 And mh.CadData(i, 8) = bpn Then
                        ' Code 6 rows read only columns 1 and 2. pp(3) and pp(4) may still hold an
                        ' earlier row's values, and this branch never reads them.
                        For j = 1 To 2
                            ' Val turns text with no leading number into 0, so such a cell puts
                            ' its cross centred on the origin instead of raising an error.
                            pp(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        ' Example: a code 6 point at (500, 500) gives one diagonal from (350, 350)
                        ' to (650, 650) and the other from (350, 650) to (650, 350).
                        l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        l00.Width = 40
                        aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                        aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)
                    ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 8) = bpn Then
                        ' Code 41 rows are marked exactly like code 4 rows, with one cross at each
                        ' of the two ends.
                        For j = 1 To 4
                            pp(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        l00.Width = 40
                        aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                        aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)
                        aa.DrawLine(l00, pp(3) - 150, pp(4) - 150, pp(3) + 150, pp(4) + 150)
                        aa.DrawLine(l00, pp(3) - 150, pp(4) + 150, pp(3) + 150, pp(4) - 150)

                    End If
                Next
            End If
        ElseIf mh.Kaidate = 1 Then
            If bpn = 1 Then
                If mh.LineCount <> 0 Then
                    For i = 1 To mh.LineCount


                        ' The first pass for bpn 1 uses the Kaidate 0 marking rules and adds
                        ' circles for code 8 rows.
                        If mh.CadData(i, 0) = 4 And mh.CadData(i, 8) = bpn Then
                            For j = 1 To 4
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            l00.Width = 40
                            aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                            aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) - 150, pp(3) + 150, pp(4) + 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) + 150, pp(3) + 150, pp(4) - 150)
                        ElseIf mh.CadData(i, 0) = 6 And mh.CadData(i, 8) = bpn Then
                            For j = 1 To 2
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            l00.Width = 40
                            aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                            aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)

                        ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 8) = bpn Then
                            For j = 1 To 4
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            l00.Width = 40
                            aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                            aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) - 150, pp(3) + 150, pp(4) + 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) + 150, pp(3) + 150, pp(4) - 150)
                        ElseIf mh.CadData(i, 0) = 8 Then

                            ' Code 8 rows are matched on column 0 only, with no test of column 8,
                            ' so each one is circled on whichever floor is being drawn. Example: a
                            ' point at (1000, 2000) gives a bounding box starting at (750, 1750),
                            ' 500 wide and 500 high, which is a circle of radius 250. The outline
                            ' comes from the black pen created just before DrawEllipse.
                            l00.Width = 1
                            For j = 1 To 2
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(Brushes.Black)
                            aa.DrawEllipse(l00, pp(1) - 250, pp(2) - 250, 500, 500)
                        End If
                    Next

                    ' This second pass runs after all red marks, so a 200-unit grey square for the
                    ' floor above is painted over any red cross at the same point. Items qualify
                    ' by column 8 equalling bpn + 1, which is 2 here.
                    For i = 1 To mh.LineCount


                        ' Only codes 4, 6 and 41 get squares. Code 8 rows are skipped in this
                        ' second loop.
                        If mh.CadData(i, 0) = 4 And mh.CadData(i, 8) = bpn + 1 Then
                            For j = 1 To 4
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            ' Each square is 200 units on a side and centred on the point: (1000,
                            ' 2000) fills from 900 to 1100 on both axes.
                            aa.FillRectangle(kbrush, pp(1) - 100, pp(2) - 100, 200, 200)
                            ' The second end's square uses pp(3) and pp(4), which the code 4 row
                            ' has just read.
                            aa.FillRectangle(kbrush, pp(3) - 100, pp(4) - 100, 200, 200)

                        ElseIf mh.CadData(i, 0) = 6 And mh.CadData(i, 8) = bpn + 1 Then
                            For j = 1 To 2
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            aa.FillRectangle(kbrush, pp(1) - 100, pp(2) - 100, 200, 200)
                        ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 8) = bpn + 1 Then
                            For j = 1 To 4
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            ' Code 41 again follows code 4, with a square at each end.
                            aa.FillRectangle(kbrush, pp(1) - 100, pp(2) - 100, 200, 200)
                            aa.FillRectangle(kbrush, pp(3) - 100, pp(4) - 100, 200, 200)

                        End If
                    Next
                End If
            ElseIf bpn = 2 Then
                ' bpn 2 gets the same red crosses and code 8 circles as bpn 1, but no grey pass
                ' follows, so no other floor's items appear on this drawing.
                If mh.LineCount <> 0 Then
                    For i = 1 To mh.LineCount


                        If mh.CadData(i, 0) = 4 And mh.CadData(i, 8) = bpn Then
                            For j = 1 To 4
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            l00.Width = 40
                            aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                            aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) - 150, pp(3) + 150, pp(4) + 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) + 150, pp(3) + 150, pp(4) - 150)
                        ElseIf mh.CadData(i, 0) = 6 And mh.CadData(i, 8) = bpn Then
                            For j = 1 To 2
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            l00.Width = 40
                            aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                            aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)

                        ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 8) = bpn Then
                            For j = 1 To 4
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            l00.Width = 40
                            aa.DrawLine(l00, pp(1) - 150, pp(2) - 150, pp(1) + 150, pp(2) + 150)
                            aa.DrawLine(l00, pp(1) - 150, pp(2) + 150, pp(1) + 150, pp(2) - 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) - 150, pp(3) + 150, pp(4) + 150)
                            aa.DrawLine(l00, pp(3) - 150, pp(4) + 150, pp(3) + 150, pp(4) - 150)

                        ElseIf mh.CadData(i, 0) = 8 Then
                            ' The same circle rule applies here: code 8 rows are drawn whatever
                            ' column 8 holds.
                            l00.Width = 1
                            For j = 1 To 2
                                pp(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            l00 = New Pen(Brushes.Black)
                            aa.DrawEllipse(l00, pp(1) - 250, pp(2) - 250, 500, 500)
                        End If
                    Next

                End If

            End If

        End If

    End Sub

End Class
