' Marks points on the plan canvas by scanning the CadData records of ma.mh and drawing a shape at
' each record's stored coordinates. Records of kind 4, 6 and 41 whose column 8 equals the current
' floor get red crosses. When Kaidate is 1, kind 8 records also get gray circles, and on floor 1
' the kind 4, 6 and 41 records of floor 2 are overlaid as filled gray squares. One pen and one
' brush are created per call, recolored between records, and disposed on both exit paths.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws column marks for the current floor (ma.mh.Kaisu) onto CanvasGraphics, which must be set before
    ''' the call. Nothing is drawn for timber-frame plans, or when Kaidate is neither 0 nor 1.
    ''' </summary>
    Private Sub DrawHasiraTukaMarks()


        '柱に束を描く
        Dim p6 As New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
        ' This brush is used only for the filled squares of the upper-floor pass.
        Dim p7 As New SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))

        ' Only slots 1 to 4 are filled: 1-2 hold the first point and 3-4 the second. Kind 6
        ' records set only 1-2, so 3-4 keep an earlier record's values, but kind 6 branches never
        ' read them.
        Dim kc(6) As Integer

        ' The pen and brush are disposed here because Exit Sub skips the Dispose calls at the end
        ' of the method.
        If Radio枠組壁工法.Checked = True Then p6.Dispose() : p7.Dispose() : Exit Sub


        '階数=2 捨て梁は描画しない
        If ma.mh.Kaidate = 0 Then

            ' Records are numbered from 1 to LineCount; column 0 holds the record kind and column
            ' 8 the floor it belongs to.
            If ma.mh.LineCount <> 0 Then
                For k = 1 To ma.mh.LineCount
                    ' Kind 4 records carry two points, and a cross is drawn at each one.
                    If ma.mh.CadData(k, 0) = 4 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                        For ic = 1 To 4
                            ' Val reads the leading number of the field and Int rounds it down, so
                            ' "1234.7" becomes 1234 and "-3.5" becomes -4.
                            kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                        Next

                        ' The pen is created gray, so red and width 40 are set before every cross.
                        p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                        p6.Width = 40

                        ' Each cross is two 300-unit diagonals centred on the point; for (1000,
                        ' 2000) they run from (850, 1850) to (1150, 2150) and from (850, 2150) to
                        ' (1150, 1850).
                        CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                        CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)
                        ' Second cross, at the record's second point (columns 3 and 4).
                        CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) - 150, kc(3) + 150, kc(4) + 150)
                        CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) + 150, kc(3) + 150, kc(4) - 150)

                    ElseIf ma.mh.CadData(k, 0) = 6 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                        ' Kind 6 records are marked at one point only.
                        For ic = 1 To 2
                            kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                        Next

                        p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                        p6.Width = 40

                        CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                        CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)

                    ElseIf ma.mh.CadData(k, 0) = 41 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                        ' Kind 41 records are drawn exactly like kind 4: a cross at each of two
                        ' points.
                        For ic = 1 To 4
                            kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                        Next

                        p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                        p6.Width = 40

                        CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                        CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)
                        CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) - 150, kc(3) + 150, kc(4) + 150)
                        CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) + 150, kc(3) + 150, kc(4) - 150)

                    End If

                Next

            End If

            '階数=1

        ElseIf ma.mh.Kaidate = 1 Then

            '階数=1階

            If ma.mh.Kaisu = 1 Then

                ' The floor 1 pass draws the same crosses as the Kaidate = 0 case and adds kind 8
                ' circles.
                If ma.mh.LineCount <> 0 Then
                    For k = 1 To ma.mh.LineCount
                        ' Branch order matters only for records that match several tests; because
                        ' kind 8 is tested last, kind 4, 6 and 41 records never reach it.
                        If ma.mh.CadData(k, 0) = 4 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                            For ic = 1 To 4
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next

                            ' Resetting color and width here is required because an earlier kind 8
                            ' record leaves the pen gray and 1 wide.
                            p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                            p6.Width = 40

                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) - 150, kc(3) + 150, kc(4) + 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) + 150, kc(3) + 150, kc(4) - 150)

                        ElseIf ma.mh.CadData(k, 0) = 6 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                            For ic = 1 To 2
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next

                            p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                            p6.Width = 40

                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)

                        ElseIf ma.mh.CadData(k, 0) = 41 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                            For ic = 1 To 4
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next

                            p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                            p6.Width = 40

                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) - 150, kc(3) + 150, kc(4) + 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) + 150, kc(3) + 150, kc(4) - 150)

                        ElseIf ma.mh.CadData(k, 0) = 8 Then

                            ' Kind 8 records are matched without checking column 8, so they are
                            ' drawn whatever floor they belong to.
                            p6.Width = 1
                            For ic = 1 To 2    '捨て梁は幅を小さくする（柱に捨て梁が取り付かない場合、柱をオフセット領域とみなさない）
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next
                            p6.Color = ColorTranslator.FromOle(RGB(100, 100, 100))

                            ' The bounding box is offset by 250 and is 500 square, giving a circle
                            ' of radius 250 centred on the point; for (1000, 2000) the box starts
                            ' at (750, 1750).
                            CanvasGraphics.DrawEllipse(p6, kc(1) - 250, kc(2) - 250, 500, 500)

                        End If

                    Next

                    '2階柱の描画
                    If iiu <= 2 Then
                        ' A second full pass over the records runs only when iiu is at most 2. It
                        ' draws the upper floor under no crosses, because those are already on the
                        ' canvas.
                        For k = 1 To ma.mh.LineCount
                            ' Kaisu is 1 in this branch, so this selects records whose column 8 is
                            ' 2.
                            If ma.mh.CadData(k, 0) = 4 And ma.mh.CadData(k, 8) = ma.mh.Kaisu + 1 Then

                                For ic = 1 To 4
                                    kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                                Next

                                ' Each square is 200 wide and centred on the point; for (1000,
                                ' 2000) it covers (900, 1900) to (1100, 2100).
                                CanvasGraphics.FillRectangle(p7, kc(1) - 100, kc(2) - 100, 200, 200)
                                CanvasGraphics.FillRectangle(p7, kc(3) - 100, kc(4) - 100, 200, 200)

                            ElseIf ma.mh.CadData(k, 0) = 6 And ma.mh.CadData(k, 8) = ma.mh.Kaisu + 1 Then

                                For ic = 1 To 2
                                    kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                                Next


                                ' Kind 6 records of the upper floor get a single square.
                                CanvasGraphics.FillRectangle(p7, kc(1) - 100, kc(2) - 100, 200, 200)

                            ElseIf ma.mh.CadData(k, 0) = 41 And ma.mh.CadData(k, 8) = ma.mh.Kaisu + 1 Then

                                For ic = 1 To 4
                                    kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                                Next


                                ' Kind 41 records of the upper floor get a square at each of their
                                ' two points, as kind 4 does.
                                CanvasGraphics.FillRectangle(p7, kc(1) - 100, kc(2) - 100, 200, 200)
                                CanvasGraphics.FillRectangle(p7, kc(3) - 100, kc(4) - 100, 200, 200)

                            End If

                        Next
                    End If
                End If

            ElseIf ma.mh.Kaisu = 2 Then

                '階数=2

                If ma.mh.LineCount <> 0 Then
                    ' Floor 2 repeats the floor 1 pass without the upper-floor squares; any other
                    ' Kaisu value draws nothing when Kaidate is 1.
                    For k = 1 To ma.mh.LineCount
                        If ma.mh.CadData(k, 0) = 4 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                            For ic = 1 To 4
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next

                            ' As on floor 1, red and width 40 must be restored because a kind 8
                            ' record may have changed the pen.
                            p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                            p6.Width = 40

                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) - 150, kc(3) + 150, kc(4) + 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) + 150, kc(3) + 150, kc(4) - 150)


                        ElseIf ma.mh.CadData(k, 0) = 6 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                            For ic = 1 To 2
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next

                            p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                            p6.Width = 40

                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)

                        ElseIf ma.mh.CadData(k, 0) = 41 And ma.mh.CadData(k, 8) = ma.mh.Kaisu Then

                            For ic = 1 To 4
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next

                            p6.Color = ColorTranslator.FromOle(RGB(255, 0, 0))
                            p6.Width = 40

                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) - 150, kc(1) + 150, kc(2) + 150)
                            CanvasGraphics.DrawLine(p6, kc(1) - 150, kc(2) + 150, kc(1) + 150, kc(2) - 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) - 150, kc(3) + 150, kc(4) + 150)
                            CanvasGraphics.DrawLine(p6, kc(3) - 150, kc(4) + 150, kc(3) + 150, kc(4) - 150)

                        ElseIf ma.mh.CadData(k, 0) = 8 Then

                            ' Kind 8 circles use a 1-wide gray pen here as well, and are drawn for
                            ' records of any floor.
                            p6.Width = 1
                            For ic = 1 To 2    '捨て梁は幅を小さくする（柱に捨て梁が取り付かない場合、柱をオフセット領域とみなさない）
                                kc(ic) = Int(Val(ma.mh.CadData(k, ic)))
                            Next
                            p6.Color = ColorTranslator.FromOle(RGB(100, 100, 100))
                            CanvasGraphics.DrawEllipse(p6, kc(1) - 250, kc(2) - 250, 500, 500)

                        End If

                    Next

                End If


            End If

        End If

        ' This is the normal exit path; the timber-frame check near the top disposes the pen and
        ' brush itself.
        p6.Dispose()
        p7.Dispose()

    End Sub

End Class
