Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' A new Graphics for sub_bord is assigned here on each mouse-up, and the translate and scale
    ''' transforms are applied to it at the start of the handler. Mouse coordinates do not pass
    ''' through this object. The handler turns them into plan units with its own arithmetic, which
    ''' must mirror these transforms.
    ''' </summary>
    Private SubBordGraphics As Graphics

    '壁の変更（ｲ,ﾛ,ﾖ）
    Private Sub sub_bord_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sub_bord.MouseUp

        ' Handles a click on the plan. It finds the wall under the cursor and steps that wall's
        ' specification in imz column 10 and CadData column 10, or for a gable wall it swaps
        ' column 11. It then clears any joint-hardware results and calls DrawJikugumiView. This line and the
        ' two transform lines below set up the view: the origin sits at mid-width and four fifths
        ' down the panel, shifted by GentenX and GentenY as fractions of the panel size. Y is
        ' flipped so plan Y grows upward.
        SubBordGraphics = sub_bord.CreateGraphics
        ' Both fields hold pixel sizes only until the transforms are set. A few lines below they
        ' are overwritten with the size in plan units, and that plan-unit size is what they still
        ' hold after the handler returns. If the division is moved, the transform must still be
        ' given pixels.
        RitumenViewWidth = sub_bord.Width()
        RitumenViewHeight = sub_bord.Height()

        ' The translation is in pixels and is applied before the scale, so the origin does not
        ' move when scaleFactor changes. With an 800 by 600 panel, GentenX 0.1 and GentenY 0, the
        ' origin lands at pixel (480, 480): 400 plus 80 across, and 480 down.
        SubBordGraphics.TranslateTransform(RitumenViewWidth / 2 + RitumenViewWidth * mh.GentenX, RitumenViewHeight * 4 / 5 + RitumenViewHeight * mh.GentenY)
        ' With the default prepend order, a plan point (x, y) reaches the screen at pixel (originX
        ' + x * scaleFactor, originY - y * scaleFactor). The click conversion below is the inverse
        ' of this formula, so a change to either transform needs the matching change to minx and
        ' maxy.
        SubBordGraphics.ScaleTransform(mh.scaleFactor, -mh.scaleFactor)

        ' Panel size in plan units, used to turn pixels into plan coordinates. With a panel 800 by
        ' 600, scaleFactor 2 and both Genten values 0: RitumenViewWidth is 400, RitumenViewHeight is 300, minx is -200, maxx
        ' is 200, and maxy is 240.
        RitumenViewWidth = Int(RitumenViewWidth / mh.scaleFactor)
        ' Int rounds down, so a panel 800 wide at scaleFactor 3 becomes 266 plan units, not
        ' 266.67. The converted click can therefore differ slightly from the true plan point when
        ' scaleFactor does not divide the panel size evenly.
        RitumenViewHeight = Int(RitumenViewHeight / mh.scaleFactor)
        ' minx is the plan X of the panel's left pixel column, which is the horizontal translation
        ' undone in plan units. Int floors toward negative infinity, so with RitumenViewWidth 266
        ' and GentenX 0.1 the value -133 - 26.6 = -159.6 becomes -160, not -159.
        Dim minx As Integer = CInt(Int((-RitumenViewWidth) / 2 - RitumenViewWidth * mh.GentenX))
        Dim maxx As Integer = CInt(Int(RitumenViewWidth / 2 - RitumenViewWidth * mh.GentenX))
        ' maxy is the plan Y of the top pixel row. The origin sits four fifths of the way down, so
        ' that distance in plan units is the Y value at the top. With RitumenViewHeight 300 and
        ' GentenY 0.05 it is 240 + 15 = 255.
        Dim maxy As Integer = CInt(Int(RitumenViewHeight * 4 / 5 + RitumenViewHeight * mh.GentenY))
        Dim miny As Integer = CInt(Int(RitumenViewHeight / 5 + RitumenViewHeight * mh.GentenY))

        ' This is set before the first exit, so it is already True when the click turns out to
        ' change nothing.
        mh.HozonCHK = True
        
        ' In DXF display mode walls cannot be edited by clicking.
        If mh.DXF_HyojiChk Then Exit Sub

        ' e.X and e.Y are client pixels of sub_bord, measured from its top-left corner. The
        ' transforms on SubBordGraphics do not touch them, which is why the steps below convert
        ' them by hand. ClickX and ClickY are fields, so they keep the last converted point after
        ' the handler ends.
        ClickX = e.X
        ClickY = e.Y

        ' Dividing first puts the pixel offset into plan units, the unit that minx and maxy use.
        ' Adding minx before dividing would scale the offset as well.
        ClickX /= mh.scaleFactor
        ClickY /= mh.scaleFactor

        ' minx shifts X to the plan origin. Y is measured down from the top, so it is flipped
        ' against maxy. Continuing the example above, a click at pixel (500, 100) maps to plan
        ' point (50, 190).
        ClickX += minx
        ' A click on the origin's pixel row gives a Y near 0. With height 600, scaleFactor 2 and
        ' GentenY 0, the origin row is 480, 480 / 2 = 240, and 240 - 240 = 0.
        ClickY = maxy - ClickY


        ' ii is declared outside the loop so that its final value can be tested after Next to tell
        ' a hit from a miss.
        Dim ii As Integer
        ' Only rows 1 to ina are scanned, so row 0 of imz is never a click target. Each row holds
        ' a hit box in plan units in columns 1 to 4 and, in column 0, the index of its CadData
        ' row.
        For ii = 1 To ina

            ' The box corners are copied into mh fields before the test. After the loop these
            ' fields hold the box of the last row tested, which is the matched row on a hit.
            mh.wxx1 = imz(ii, 1)
            mh.wyy1 = imz(ii, 2)
            mh.wxx2 = imz(ii, 3)
            mh.wyy2 = imz(ii, 4)

            ' The test is strict, so a click exactly on a box edge misses. A box stored with x1 >
            ' x2 or y1 > y2 can never be hit. The first matching row wins when boxes overlap.
            If mh.wxx1 < ClickX And ClickX < mh.wxx2 And mh.wyy1 < ClickY And ClickY < mh.wyy2 Then


                ' JikugumiCellIndex changes only on a hit. On a miss it keeps whatever row it held
                ' before, but the miss exit below ends the handler before that value is used.
                JikugumiCellIndex = ii
                ' Leaving here keeps ii equal to the hit row, at most ina. The miss test after the
                ' loop depends on this.
                Exit For


            End If
        Next
        ' When no box matched, the loop leaves ii at ina + 1. This also covers ina = 0, where the
        ' loop never runs.
        If ii > ina Then
            ' The beep is the only feedback for a miss. The handler returns before any wall data,
            ' hardware flag or drawing changes.
            Console.Beep()
            Exit Sub
        End If

        ' Wall length comes from the CadData row that imz column 0 points at, using columns 1 to 4
        ' as end points. Fix truncates it, so ends 540 apart in X and 720 apart in Y give 900, and
        ' a true length of 898.9 gives 898.
        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(imz(JikugumiCellIndex, 0), 3) - mh.CadData(imz(JikugumiCellIndex, 0), 1)) ^ 2 + _
                                     (mh.CadData(imz(JikugumiCellIndex, 0), 4) - mh.CadData(imz(JikugumiCellIndex, 0), 2)) ^ 2))


        ' A wall of 899 or more (or 599 or more when Miman900Chk is on) skips the linked-wall
        ' check. Shorter walls can only change when DFRenkabe is on and RenkabeChk sets Renkabe.
        ' Otherwise the click leaves the wall and the hardware results untouched.
        If mh.Miman900Chk AndAlso mh.SumSyahen >= 599 Then
        ElseIf mh.SumSyahen < 899 Then
            ' With DFRenkabe off, a short wall is left as it is. The handler returns before the
            ' hardware results are cleared or the view is redrawn.
            If mh.DFRenkabe = False Then Exit Sub
            ' The slot order is what RenkabeChk receives: columns 0 to 4 go to slots 0 to 4,
            ' column 8 to slot 5, and column 12 to slot 6.
            mh.RenkabeDATAChk(0) = mh.CadData(imz(JikugumiCellIndex, 0), 0)
            ' All seven values come from the wall's CadData row, not from imz, so the linked-wall
            ' test sees the stored wall end points rather than the hit box.
            mh.RenkabeDATAChk(1) = mh.CadData(imz(JikugumiCellIndex, 0), 1)
            mh.RenkabeDATAChk(2) = mh.CadData(imz(JikugumiCellIndex, 0), 2)
            mh.RenkabeDATAChk(3) = mh.CadData(imz(JikugumiCellIndex, 0), 3)
            mh.RenkabeDATAChk(4) = mh.CadData(imz(JikugumiCellIndex, 0), 4)
            mh.RenkabeDATAChk(5) = mh.CadData(imz(JikugumiCellIndex, 0), 8)
            mh.RenkabeDATAChk(6) = mh.CadData(imz(JikugumiCellIndex, 0), 12)
            ' RenkabeChk is called only after every slot is filled. The handler then reads
            ' mh.Renkabe to decide whether the short wall may be edited.
            mh.RenkabeChk()
            If mh.Renkabe = False Then Exit Sub
        End If


        ' Column 10 equal to 30 marks a gable-face wall. Both buttons swap column 11 in the pairs
        ' 1/2, 4/5 and 7/8, and any other value is left unchanged. The specification itself is not
        ' stepped.
        If imz(JikugumiCellIndex, 10) = 30 Then
            '妻面が表示されていない場合（2003.1.14）

            If imz(JikugumiCellIndex, 11) = 1 Then
                ' Each change writes the imz row and the CadData row it points at together, so the
                ' two agree when DrawJikugumiView runs.
                imz(JikugumiCellIndex, 11) = 2
                mh.CadData(imz(JikugumiCellIndex, 0), 11) = 2

            ElseIf imz(JikugumiCellIndex, 11) = 2 Then
                ' The gable branch never checks e.Button, so every button, the middle one
                ' included, toggles here. Any two clicks on a gable wall restore its column 11
                ' value.
                imz(JikugumiCellIndex, 11) = 1
                mh.CadData(imz(JikugumiCellIndex, 0), 11) = 1

            ElseIf imz(JikugumiCellIndex, 11) = 4 Then
                ' 4 and 5 toggle the same way as 1 and 2. A value outside the three pairs, such as
                ' 3 or 6, matches no branch and stays as it is, yet the hardware results are still
                ' cleared below.
                imz(JikugumiCellIndex, 11) = 5
                mh.CadData(imz(JikugumiCellIndex, 0), 11) = 5

            ElseIf imz(JikugumiCellIndex, 11) = 5 Then
                imz(JikugumiCellIndex, 11) = 4
                mh.CadData(imz(JikugumiCellIndex, 0), 11) = 4

            ElseIf imz(JikugumiCellIndex, 11) = 7 Then
                imz(JikugumiCellIndex, 11) = 8
                mh.CadData(imz(JikugumiCellIndex, 0), 11) = 8

            ElseIf imz(JikugumiCellIndex, 11) = 8 Then
                imz(JikugumiCellIndex, 11) = 7
                mh.CadData(imz(JikugumiCellIndex, 0), 11) = 7
            End If

        ElseIf mh.TutiKABEBairituChk Then
            '土塗壁アスペクト比率小さい場合
            '2003.1.28追加****
            If imz(JikugumiCellIndex, 9) = 0.5 Then  'KBX
                ' When TutiKABEBairituChk is on, the lists below are used, which run into the 40s
                ' and 50s. Otherwise the shorter lists after this block apply. For ratio 0.5
                ' either button sets 20.
                imz(JikugumiCellIndex, 10) = 20

            ElseIf imz(JikugumiCellIndex, 9) = 1 Then  'KB1
                ' Buttons other than Left and Right match no Case. The specification stays as it
                ' is, but the clearing and the DrawJikugumiView call below still run.
                Select Case e.Button
                    ' With a value of 4, one Left click gives 20 in this list, while the shorter
                    ' KB1 list further down would give 1. The same wall therefore steps
                    ' differently depending on TutiKABEBairituChk.
                    Case Windows.Forms.MouseButtons.Left
                        ' The cycle is 1, 2, 4, 20 and back to 1. Right walks it backwards. Any
                        ' other value is left as it is.
                        If imz(JikugumiCellIndex, 10) = 1 Then
                            imz(JikugumiCellIndex, 10) = 2
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 2
                        ElseIf imz(JikugumiCellIndex, 10) = 2 Then
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        ElseIf imz(JikugumiCellIndex, 10) = 4 Then
                            imz(JikugumiCellIndex, 10) = 20
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 20
                        ElseIf imz(JikugumiCellIndex, 10) = 20 Then
                            imz(JikugumiCellIndex, 10) = 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                        End If
                    ' Right mirrors Left: 20 goes back to 4 and 1 wraps to 20. For any value on
                    ' the list, one Left click followed by one Right click returns to the starting
                    ' value.
                    Case Windows.Forms.MouseButtons.Right
                        If imz(JikugumiCellIndex, 10) = 1 Then
                            imz(JikugumiCellIndex, 10) = 20
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 20
                        ElseIf imz(JikugumiCellIndex, 10) = 2 Then
                            imz(JikugumiCellIndex, 10) = 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                        ElseIf imz(JikugumiCellIndex, 10) = 4 Then
                            imz(JikugumiCellIndex, 10) = 2
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 2
                        ElseIf imz(JikugumiCellIndex, 10) = 20 Then
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 1.5 Then  'KBW1
                ' The value a wall reaches here can lie outside the shorter 1.5 list below. For
                ' example, 46 is not below 8, so once TutiKABEBairituChk is off the next Left
                ' click there restarts it at 1.
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 1, 2, 4, 5, 6, 8, 20, 46, then back to 1. The step adds one,
                        ' and the checks after it jump over the gaps. A value not in the list is
                        ' only stepped by one, not snapped onto the list. Anything at 21 or above
                        ' restarts at 1.
                        If imz(JikugumiCellIndex, 10) < 21 Then
                            ' The stepped value is written to both arrays first, and a jump below
                            ' then overwrites both again. imz and CadData therefore end equal
                            ' whichever path runs.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' The jump tests look at the stepped value, so 3 here means the old
                            ' value was 2, and one Left click from 2 gives 4. From 8 the step
                            ' gives 9, which becomes 20. From 20 it gives 21, which becomes 46.
                            If imz(JikugumiCellIndex, 10) = 3 Then
                                imz(JikugumiCellIndex, 10) = 4
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                            ElseIf imz(JikugumiCellIndex, 10) = 7 Then
                                imz(JikugumiCellIndex, 10) = 8
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                            ElseIf imz(JikugumiCellIndex, 10) = 9 Then
                                imz(JikugumiCellIndex, 10) = 20
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 20
                            ElseIf imz(JikugumiCellIndex, 10) = 21 Then
                                imz(JikugumiCellIndex, 10) = 46
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 46
                            End If
                        Else
                            ' Values of 21 and above, 46 included, restart at 1. A stray 30
                            ' therefore also lands on 1 rather than on the next list entry.
                            imz(JikugumiCellIndex, 10) = 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right walks the same list backwards, and 1 wraps to 46. Each jump here
                        ' undoes one forward jump, so a change to one list needs the matching
                        ' change in the other.
                        If imz(JikugumiCellIndex, 10) > 1 Then
                            ' Trace for Right: 46 steps to 45 and becomes 20, 20 steps to 19 and
                            ' becomes 8, 8 steps to 7 and becomes 6, and 4 steps to 3 and becomes
                            ' 2. A value off the list, such as 10, just steps down to 9.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            If imz(JikugumiCellIndex, 10) = 45 Then
                                imz(JikugumiCellIndex, 10) = 20
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 20
                            ElseIf imz(JikugumiCellIndex, 10) = 19 Then
                                imz(JikugumiCellIndex, 10) = 8
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                            ElseIf imz(JikugumiCellIndex, 10) = 7 Then
                                imz(JikugumiCellIndex, 10) = 6
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 6
                            ElseIf imz(JikugumiCellIndex, 10) = 3 Then
                                imz(JikugumiCellIndex, 10) = 2
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 2
                            End If
                        Else
                            ' Any value of 1 or less lands here, so a 0 stored in column 10 also
                            ' jumps to the top of the list.
                            imz(JikugumiCellIndex, 10) = 46
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 46
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 2 Then  'KBW2
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 1 to 6, 8, 40, 41, 46, 47, then 1.
                        If imz(JikugumiCellIndex, 10) < 47 Then
                            ' From 6 the step gives 7, which jumps to 8. From 8 it gives 9, which
                            ' jumps to 40. From 41 it gives 42, which jumps to 46. From 46 it
                            ' simply gives 47.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            If imz(JikugumiCellIndex, 10) = 7 Then
                                imz(JikugumiCellIndex, 10) = 8
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                            ElseIf imz(JikugumiCellIndex, 10) = 9 Then
                                imz(JikugumiCellIndex, 10) = 40
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 40
                            ElseIf imz(JikugumiCellIndex, 10) = 42 Then
                                imz(JikugumiCellIndex, 10) = 46
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 46
                            End If
                        Else
                            ' 47 and anything above it restart at 1.
                            imz(JikugumiCellIndex, 10) = 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right: 45 lands on 41, 39 on 8, 7 on 6, and 1 wraps to 47.
                        If imz(JikugumiCellIndex, 10) > 1 Then
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' These checks test the value after the step, so the list entries that
                            ' trigger them on a Right click are 46, 40 and 8. Any other list entry
                            ' just steps down by one, for example 6 to 5.
                            If imz(JikugumiCellIndex, 10) = 45 Then
                                imz(JikugumiCellIndex, 10) = 41
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 41
                            ElseIf imz(JikugumiCellIndex, 10) = 39 Then
                                imz(JikugumiCellIndex, 10) = 8
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                            ElseIf imz(JikugumiCellIndex, 10) = 7 Then
                                imz(JikugumiCellIndex, 10) = 6
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 6
                            End If
                        Else
                            ' A value of 0 or below also wraps to 47, because only values above 1
                            ' take the stepping branch.
                            imz(JikugumiCellIndex, 10) = 47
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 47
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 2.5 Then  'KBW2.5
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 4 to 10, 40 to 43, 46, 47, then 4. This ratio never offers 1
                        ' to 3.
                        If imz(JikugumiCellIndex, 10) < 47 Then
                            ' Values 1 to 3 are not on this list, but they are below 47, so Left
                            ' steps them by one: 1 becomes 2, and 3 becomes 4, which joins the
                            ' list.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' From 10 the step gives 11, which jumps to 40. From 43 it gives 44,
                            ' which jumps to 46.
                            If imz(JikugumiCellIndex, 10) = 11 Then
                                imz(JikugumiCellIndex, 10) = 40
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 40
                            ElseIf imz(JikugumiCellIndex, 10) = 44 Then
                                imz(JikugumiCellIndex, 10) = 46
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 46
                            End If
                        Else
                            ' Reaching 47 or anything higher returns to 4, the first entry of this
                            ' list.
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right: 45 lands on 43, 39 on 10, and 4 wraps to 47.
                        If imz(JikugumiCellIndex, 10) > 4 Then
                            ' Values above 4 step down here. A value off the list but inside the
                            ' range, such as 20, simply becomes 19.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            If imz(JikugumiCellIndex, 10) = 45 Then
                                imz(JikugumiCellIndex, 10) = 43
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 43
                            ElseIf imz(JikugumiCellIndex, 10) = 39 Then
                                imz(JikugumiCellIndex, 10) = 10
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 10
                            End If
                        Else
                            ' Values 1 to 4 all land here, so any value at or below the list's
                            ' first entry wraps to 47 on a Right click.
                            imz(JikugumiCellIndex, 10) = 47
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 47
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 3 Then  'KBW3
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 1 to 4, 8 to 10, 12 to 15, 40 to 44, 46, 47, then 1.
                        If imz(JikugumiCellIndex, 10) < 47 Then
                            ' Trace: 4 steps to 5 and becomes 8, 10 steps to 11 and becomes 12, 15
                            ' steps to 16 and becomes 40, and 44 steps to 45 and becomes 46.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            If imz(JikugumiCellIndex, 10) = 5 Then
                                imz(JikugumiCellIndex, 10) = 8
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                            ElseIf imz(JikugumiCellIndex, 10) = 11 Then
                                imz(JikugumiCellIndex, 10) = 12
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 12
                            ElseIf imz(JikugumiCellIndex, 10) = 16 Then
                                imz(JikugumiCellIndex, 10) = 40
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 40
                            ElseIf imz(JikugumiCellIndex, 10) = 45 Then
                                imz(JikugumiCellIndex, 10) = 46
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 46
                            End If
                        Else
                            ' 47 and anything above it restart at 1.
                            imz(JikugumiCellIndex, 10) = 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right: 45 lands on 44, 39 on 15, 11 on 10, 7 on 4, and 1 wraps to 47.
                        If imz(JikugumiCellIndex, 10) > 1 Then
                            ' Each jump check tests a different value, so the order 45, 39, 7, 11
                            ' does not change the result. One Right click from 46 gives 44, from
                            ' 40 gives 15, from 12 gives 10, and from 8 gives 4.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            If imz(JikugumiCellIndex, 10) = 45 Then
                                imz(JikugumiCellIndex, 10) = 44
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 44
                            ElseIf imz(JikugumiCellIndex, 10) = 39 Then
                                imz(JikugumiCellIndex, 10) = 15
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 15
                            ElseIf imz(JikugumiCellIndex, 10) = 7 Then
                                imz(JikugumiCellIndex, 10) = 4
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                            ElseIf imz(JikugumiCellIndex, 10) = 11 Then
                                imz(JikugumiCellIndex, 10) = 10
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 10
                            End If
                        Else
                            ' A value of 0 or below also wraps to 47.
                            imz(JikugumiCellIndex, 10) = 47
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 47
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 3.5 Then  'KBW3.5
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 4 to 10, 12 to 17, 42, 43, 45 to 49, then 4.
                        If imz(JikugumiCellIndex, 10) < 49 Then
                            ' This ratio's list tops out at 49 and contains 45. The Left bound is
                            ' therefore 49, and the jump from 44 goes only one step, to 45.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' Trace: 10 steps to 11 and becomes 12, 17 steps to 18 and becomes 42,
                            ' and 43 steps to 44 and becomes 45. Values 45 to 48 step by one, up
                            ' to 49.
                            If imz(JikugumiCellIndex, 10) = 11 Then
                                imz(JikugumiCellIndex, 10) = 12
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 12
                            ElseIf imz(JikugumiCellIndex, 10) = 18 Then
                                imz(JikugumiCellIndex, 10) = 42
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 42
                            ElseIf imz(JikugumiCellIndex, 10) = 44 Then
                                imz(JikugumiCellIndex, 10) = 45
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 45
                            End If
                        Else
                            ' 49 and anything above it restart at 4. Values 1 to 3 were stepped by
                            ' one above until they reached 4.
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right: 44 lands on 43, 41 on 17, 11 on 10, and 4 wraps to 49.
                        If imz(JikugumiCellIndex, 10) > 4 Then
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' Put as list entries, one Right click from 45 gives 43, from 42 gives
                            ' 17, and from 12 gives 10.
                            If imz(JikugumiCellIndex, 10) = 44 Then
                                imz(JikugumiCellIndex, 10) = 43
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 43
                            ElseIf imz(JikugumiCellIndex, 10) = 41 Then
                                imz(JikugumiCellIndex, 10) = 17
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 17
                            ElseIf imz(JikugumiCellIndex, 10) = 11 Then
                                imz(JikugumiCellIndex, 10) = 10
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 10
                            End If
                        Else
                            ' Values 1 to 4 all wrap to 49, the top of this list.
                            imz(JikugumiCellIndex, 10) = 49
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 49
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 4 Then 'KB4
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 3, 4, 8 to 17, 40, 41, 44, 46 to 51, then 3. From 44 the
                        ' step gives 45, which the last check turns into 46.
                        If imz(JikugumiCellIndex, 10) < 51 Then
                            ' 51 is the top of the list, so the step runs for every value below
                            ' it, 50 included.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' Trace: 4 gives 8, 17 gives 40, 41 gives 44, and 44 gives 46, each by
                            ' a step of one followed by a jump.
                            If imz(JikugumiCellIndex, 10) = 5 Then
                                imz(JikugumiCellIndex, 10) = 8
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                            ElseIf imz(JikugumiCellIndex, 10) = 18 Then
                                imz(JikugumiCellIndex, 10) = 40
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 40
                            ElseIf imz(JikugumiCellIndex, 10) = 42 Then
                                imz(JikugumiCellIndex, 10) = 44
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 44
                            ElseIf imz(JikugumiCellIndex, 10) = 45 Then
                                imz(JikugumiCellIndex, 10) = 46
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 46
                            End If
                        Else
                            ' 51 and anything above it restart at 3, the first entry of this list.
                            ' Values 1 and 2 are stepped up by one above.
                            imz(JikugumiCellIndex, 10) = 3
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 3
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right: 45 lands on 44, 43 on 41, 39 on 17, 7 on 4, and 3 wraps to 51.
                        If imz(JikugumiCellIndex, 10) > 3 Then
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' So one Right click from 46 gives 44, from 44 gives 41, from 40 gives
                            ' 17, and from 8 gives 4.
                            If imz(JikugumiCellIndex, 10) = 45 Then
                                imz(JikugumiCellIndex, 10) = 44
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 44
                            ElseIf imz(JikugumiCellIndex, 10) = 43 Then
                                imz(JikugumiCellIndex, 10) = 41
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 41
                            ElseIf imz(JikugumiCellIndex, 10) = 39 Then
                                imz(JikugumiCellIndex, 10) = 17
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 17
                            ElseIf imz(JikugumiCellIndex, 10) = 7 Then
                                imz(JikugumiCellIndex, 10) = 4
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                            End If
                        Else
                            ' Values 1 and 2, like 3, land here and wrap to 51.
                            imz(JikugumiCellIndex, 10) = 51
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 51
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 4.5 Then 'KBX4
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 7 to 15, 42, 43, 45 to 51, then 7.
                        If imz(JikugumiCellIndex, 10) < 51 Then
                            ' This list starts at 7. Values 1 to 6 are below 51, so they are
                            ' stepped by one until they reach 7.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' From 15 the step gives 16, which jumps to 42. From 43 it gives 44,
                            ' which jumps to 45.
                            If imz(JikugumiCellIndex, 10) = 16 Then
                                imz(JikugumiCellIndex, 10) = 42
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 42
                            ElseIf imz(JikugumiCellIndex, 10) = 44 Then
                                imz(JikugumiCellIndex, 10) = 45
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 45
                            End If
                        Else
                            ' 51 and anything above it restart at 7.
                            imz(JikugumiCellIndex, 10) = 7
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 7
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right: 44 lands on 43, 41 on 15, and 7 wraps to 51.
                        If imz(JikugumiCellIndex, 10) > 7 Then
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' So one Right click from 45 gives 43, and from 42 gives 15.
                            If imz(JikugumiCellIndex, 10) = 44 Then
                                imz(JikugumiCellIndex, 10) = 43
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 43
                            ElseIf imz(JikugumiCellIndex, 10) = 41 Then
                                imz(JikugumiCellIndex, 10) = 15
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 15
                            End If
                        Else
                            ' Values of 7 or less, including any below the list, wrap to 51.
                            imz(JikugumiCellIndex, 10) = 51
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 51
                        End If
                End Select

            ElseIf imz(JikugumiCellIndex, 9) = 5 Then 'KBX5
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left
                        ' Left cycle: 3, 4, 8 to 15, 18, 44 to 51, then 3.
                        If imz(JikugumiCellIndex, 10) < 51 Then
                            ' 18 sits alone between 15 and 44. From 15 the step gives 16, which
                            ' jumps to 18, and from 18 it gives 19, which jumps to 44.
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            If imz(JikugumiCellIndex, 10) = 5 Then
                                imz(JikugumiCellIndex, 10) = 8
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                            ElseIf imz(JikugumiCellIndex, 10) = 16 Then
                                imz(JikugumiCellIndex, 10) = 18
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 18
                            ElseIf imz(JikugumiCellIndex, 10) = 19 Then
                                imz(JikugumiCellIndex, 10) = 44
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 44
                            End If
                        Else
                            ' 51 and anything above it restart at 3.
                            imz(JikugumiCellIndex, 10) = 3
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 3
                        End If
                    Case Windows.Forms.MouseButtons.Right
                        ' Right: 43 lands on 18, 17 on 15, 7 on 4, and 3 wraps to 51.
                        If imz(JikugumiCellIndex, 10) > 3 Then
                            imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                            ' So one Right click from 44 gives 18, from 18 gives 15, and from 8
                            ' gives 4.
                            If imz(JikugumiCellIndex, 10) = 43 Then
                                imz(JikugumiCellIndex, 10) = 18
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 18
                            ElseIf imz(JikugumiCellIndex, 10) = 17 Then
                                imz(JikugumiCellIndex, 10) = 15
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 15
                            ElseIf imz(JikugumiCellIndex, 10) = 7 Then
                                imz(JikugumiCellIndex, 10) = 4
                                mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                            End If
                        Else
                            ' Values 1 and 2, like 3, wrap to 51.
                            imz(JikugumiCellIndex, 10) = 51
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 51
                        End If
                End Select
            End If

        ElseIf imz(JikugumiCellIndex, 9) = 0.5 Then  'KBX
            ' For ratio 0.5 either button sets 20. A ratio that matches none of these branches
            ' leaves the specification unchanged.
            imz(JikugumiCellIndex, 10) = 20

        ElseIf imz(JikugumiCellIndex, 9) = 1 Then  'KB1
            ' A value of 20 set through the longer KB1 list is not on this one and matches no
            ' branch here. Such a wall stays at 20 until TutiKABEBairituChk is turned back on.
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' The cycle is 1, 2, 4 and back to 1. Any other value is left as it is.
                    If imz(JikugumiCellIndex, 10) = 1 Then
                        imz(JikugumiCellIndex, 10) = 2
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 2
                    ElseIf imz(JikugumiCellIndex, 10) = 2 Then
                        imz(JikugumiCellIndex, 10) = 4
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                    ElseIf imz(JikugumiCellIndex, 10) = 4 Then
                        imz(JikugumiCellIndex, 10) = 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                    End If
                Case Windows.Forms.MouseButtons.Right
                    ' Right mirrors Left: 1 wraps to 4, 4 goes to 2, and 2 goes to 1.
                    If imz(JikugumiCellIndex, 10) = 1 Then
                        imz(JikugumiCellIndex, 10) = 4
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                    ElseIf imz(JikugumiCellIndex, 10) = 2 Then
                        imz(JikugumiCellIndex, 10) = 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                    ElseIf imz(JikugumiCellIndex, 10) = 4 Then
                        imz(JikugumiCellIndex, 10) = 2
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 2
                    End If
            End Select


        ElseIf imz(JikugumiCellIndex, 9) = 1.5 Then  'KBW1
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 1, 2, 4, 5, 6, 8, then 1. Right walks it backwards, and 1 wraps
                    ' to 8.
                    If imz(JikugumiCellIndex, 10) < 8 Then
                        ' Trace: 2 steps to 3 and becomes 4, 6 steps to 7 and becomes 8, and 4 and
                        ' 5 step by one.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 3 Then
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        ElseIf imz(JikugumiCellIndex, 10) = 7 Then
                            imz(JikugumiCellIndex, 10) = 8
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                        End If
                    Else
                        ' 8 and anything above it restart at 1. This includes values such as 46
                        ' left from the longer list.
                        imz(JikugumiCellIndex, 10) = 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 1 Then
                        ' Right: 4 steps to 3 and becomes 2, and 8 steps to 7 and becomes 6. A
                        ' value above 8 is only stepped down by one, so 46 becomes 45.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 7 Then
                            imz(JikugumiCellIndex, 10) = 6
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 6
                        ElseIf imz(JikugumiCellIndex, 10) = 3 Then
                            imz(JikugumiCellIndex, 10) = 2
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 2
                        End If
                    Else
                        ' Values of 1 or less, 0 included, wrap to 8.
                        imz(JikugumiCellIndex, 10) = 8
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                    End If
            End Select

        ElseIf imz(JikugumiCellIndex, 9) = 2 Then  'KBW2
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 1 to 6, 8, then 1. Right wraps 1 to 8.
                    If imz(JikugumiCellIndex, 10) < 8 Then
                        ' From 6 the step gives 7, which jumps to 8.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 7 Then
                            imz(JikugumiCellIndex, 10) = 8
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                        End If
                    Else
                        ' Values of 8 or more, such as 40 from the longer list, restart at 1.
                        imz(JikugumiCellIndex, 10) = 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 1 Then
                        ' A value above 8 is just stepped down by one, so 41 becomes 40, not a
                        ' list entry.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 7 Then
                            imz(JikugumiCellIndex, 10) = 6
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 6
                        End If
                    Else
                        ' Values of 1 or less wrap to 8.
                        imz(JikugumiCellIndex, 10) = 8
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                    End If
            End Select

        ElseIf imz(JikugumiCellIndex, 9) = 2.5 Then  'KBW2.5
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 4 to 10 with no gaps, then 4. A value below 4 is stepped by one,
                    ' so 1 becomes 2.
                    If imz(JikugumiCellIndex, 10) < 10 Then
                        ' There is no jump here, so every value below 10 is stepped up by one,
                        ' whether or not it is on the list.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                    Else
                        ' 10 and anything above it, such as 46 from the longer list, restart at 4.
                        imz(JikugumiCellIndex, 10) = 4
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 4 Then
                        ' A value above 10 is only stepped down by one, so 43 becomes 42.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                    Else
                        ' Values of 4 or less, including 1 to 3, wrap to 10.
                        imz(JikugumiCellIndex, 10) = 10
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 10
                    End If
            End Select

        ElseIf imz(JikugumiCellIndex, 9) = 3 Then  'KBW3
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 1 to 4, 8 to 10, 12 to 15, then 1. Right wraps 1 to 15.
                    If imz(JikugumiCellIndex, 10) < 15 Then
                        ' Trace: 4 steps to 5 and becomes 8, and 10 steps to 11 and becomes 12.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 5 Then
                            imz(JikugumiCellIndex, 10) = 8
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                        ElseIf imz(JikugumiCellIndex, 10) = 11 Then
                            imz(JikugumiCellIndex, 10) = 12
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 12
                        End If
                    Else
                        ' 15 and anything above it restart at 1.
                        imz(JikugumiCellIndex, 10) = 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 1
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 1 Then
                        ' Right: 8 steps to 7 and becomes 4, and 12 steps to 11 and becomes 10. A
                        ' value above 15, such as 40, is only stepped down, to 39.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 7 Then
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        ElseIf imz(JikugumiCellIndex, 10) = 11 Then
                            imz(JikugumiCellIndex, 10) = 10
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 10
                        End If
                    Else
                        ' Values of 1 or less wrap to 15.
                        imz(JikugumiCellIndex, 10) = 15
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 15
                    End If
            End Select

        ElseIf imz(JikugumiCellIndex, 9) = 3.5 Then  'KBW3.5
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 4 to 10, 12 to 17, then 4. Right wraps 4 to 17.
                    If imz(JikugumiCellIndex, 10) < 17 Then
                        ' From 10 the step gives 11, which jumps to 12. Values 1 to 3 are below 17
                        ' and just step by one toward 4.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 11 Then
                            imz(JikugumiCellIndex, 10) = 12
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 12
                        End If
                    Else
                        ' 17 and anything above it restart at 4.
                        imz(JikugumiCellIndex, 10) = 4
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 4 Then
                        ' Right: 12 steps to 11 and becomes 10. A value above 17 only steps down
                        ' by one.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 11 Then
                            imz(JikugumiCellIndex, 10) = 10
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 10
                        End If
                    Else
                        ' Values of 4 or less wrap to 17.
                        imz(JikugumiCellIndex, 10) = 17
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 17
                    End If
            End Select

        ElseIf imz(JikugumiCellIndex, 9) = 4 Then 'KB4
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 3, 4, 8 to 17, then 3. Right wraps 3 to 17.
                    If imz(JikugumiCellIndex, 10) < 17 Then
                        ' From 4 the step gives 5, which jumps to 8.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 5 Then
                            imz(JikugumiCellIndex, 10) = 8
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                        End If
                    Else
                        ' 17 and anything above it restart at 3.
                        imz(JikugumiCellIndex, 10) = 3
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 3
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 3 Then
                        ' Right: 8 steps to 7 and becomes 4. A value above 17 only steps down by
                        ' one.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 7 Then
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        End If
                    Else
                        ' Values of 3 or less wrap to 17.
                        imz(JikugumiCellIndex, 10) = 17
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 17
                    End If
            End Select


        ElseIf imz(JikugumiCellIndex, 9) = 4.5 Then 'KBX4
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 7 to 15 with no gaps, then 7.
                    If imz(JikugumiCellIndex, 10) < 15 Then
                        ' Values 1 to 6 are below 15, so they are stepped by one until they reach
                        ' the list at 7.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                    Else
                        ' 15 and anything above it restart at 7.
                        imz(JikugumiCellIndex, 10) = 7
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 7
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 7 Then
                        ' A value above 15 is only stepped down by one, so 45 becomes 44.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                    Else
                        ' Values of 7 or less wrap to 15.
                        imz(JikugumiCellIndex, 10) = 15
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 15
                    End If
            End Select

        ElseIf imz(JikugumiCellIndex, 9) = 5 Then 'KBX5
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Left cycle: 3, 4, 8 to 15, 18, then 3. Right wraps 3 to 18.
                    If imz(JikugumiCellIndex, 10) < 18 Then
                        ' Trace: 4 steps to 5 and becomes 8, and 15 steps to 16 and becomes 18.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) + 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 5 Then
                            imz(JikugumiCellIndex, 10) = 8
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 8
                        ElseIf imz(JikugumiCellIndex, 10) = 16 Then
                            imz(JikugumiCellIndex, 10) = 18
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 18
                        End If
                    Else
                        ' 18 and anything above it restart at 3.
                        imz(JikugumiCellIndex, 10) = 3
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 3
                    End If
                Case Windows.Forms.MouseButtons.Right
                    If imz(JikugumiCellIndex, 10) > 3 Then
                        ' Right: 8 steps to 7 and becomes 4, and 18 steps to 17 and becomes 15. A
                        ' value above 18 only steps down by one.
                        imz(JikugumiCellIndex, 10) = imz(JikugumiCellIndex, 10) - 1
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = imz(JikugumiCellIndex, 10)
                        If imz(JikugumiCellIndex, 10) = 7 Then
                            imz(JikugumiCellIndex, 10) = 4
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 4
                        ElseIf imz(JikugumiCellIndex, 10) = 17 Then
                            imz(JikugumiCellIndex, 10) = 15
                            mh.CadData(imz(JikugumiCellIndex, 0), 10) = 15
                        End If
                    Else
                        imz(JikugumiCellIndex, 10) = 18
                        ' Values of 3 or less wrap to 18.
                        mh.CadData(imz(JikugumiCellIndex, 0), 10) = 18
                    End If
            End Select
        End If


        ' Once a wall may have changed, earlier joint-hardware results no longer match the plan.
        ' The flag is reset and the hardware menu items are unchecked and disabled until something
        ' enables them again.
        If mh.SetugoKekkaKeisanCHK = True Then
            ' This block is reached even when no value changed, for example after a middle-button
            ' click or a KB1 value outside its list, so such a click still discards the results.
            ' The reset runs only while results are present, so later clicks leave the menu items
            ' as they are.
            mh.SetugoKekkaKeisanCHK = False
            mh.KanaHyojiCHK = 3
            金物平面表示ToolStripMenuItem.Checked = False
            金物Ｎ値平面表示ToolStripMenuItem.Checked = False
            金物い平面表示無ToolStripMenuItem.Checked = False
            金物平面表示ToolStripMenuItem.Enabled = False
            金物Ｎ値平面表示ToolStripMenuItem.Enabled = False
            金物い平面表示無ToolStripMenuItem.Enabled = False
            金物数量一覧ToolStripMenuItem.Enabled = False
        End If

        ' This runs last, so it sees both imz and CadData already updated.
        DrawJikugumiView()

    End Sub

End Class
