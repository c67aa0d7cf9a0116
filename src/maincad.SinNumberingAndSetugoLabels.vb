' Numbers the SinData lines, locks the main form's menus and board, and draws the column-13 text
' of the KenkokuSetugo entries in red onto RitumenGraphics, all from arrays held by mh.
' RenumberSinLines uses ListBox2 as scratch storage for encoded coordinates and writes each line's
' number into SinData column 9, counting from one end of the list or the other depending on
' SinGenten. ted compares each KenkokuSetugo entry with the type-8 lines in CadData and sets
' column 19 to 1 where a match carries a usable label. DrawJikugumiSetugoLabels reads that flag to
' leave out some label copies, so flags set by ted only change drawings made after it runs.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Type-1 rows are numbered by their column-1 coordinate and type-2 rows by their column-2
    ''' coordinate. The order of ListBox2's items sets the numbers. SinGenten chooses whether
    ''' counting starts at the first item or the last, and values outside 0 to 3 leave column 9
    ''' untouched.
    ''' </summary>
    Private Sub RenumberSinLines()

        Dim q1, q2 As Integer

        ' With no rows there is nothing to number, and the type-2 pass is skipped as well.
        If mh.SinCount = 0 Then Exit Sub

        ListBox2.Items.Clear()

        For q1 = 1 To mh.SinCount
            If mh.SinData(q1, 0) = 1 Then
                ' Coordinates are stored as value*10+500000 and decoded below by subtracting
                ' 500000 and dividing by 10; 1234.5 becomes 512345 and decodes back to 1234.5.
                ListBox2.Items.Add(mh.SinData(q1, 1) * 10 + 500000)
            End If
        Next q1

        If ListBox2.Items.Count <> 0 Then

            If mh.SinGenten = 0 Or mh.SinGenten = 1 Then

                ' Every row within SakuzuGosa of the q2-th item gets q2+1. A row close to others
                ' matches several items and keeps the last number written: two rows both at 1000
                ' give items 0 and 1, and both end up numbered 2.
                For q2 = 0 To ListBox2.Items.Count - 1
                    For q1 = 1 To mh.SinCount
                        If mh.SinData(q1, 0) = 1 And _
                            mh.SinData(q1, 1) - mh.SakuzuGosa <= (Val(ListBox2.Items(q2).ToString) - 500000) / 10 And _
                            mh.SinData(q1, 1) + mh.SakuzuGosa >= (Val(ListBox2.Items(q2).ToString) - 500000) / 10 Then
                            mh.SinData(q1, 9) = q2 + 1
                        End If
                    Next q1
                Next q2

            ElseIf mh.SinGenten = 2 Or mh.SinGenten = 3 Then

                ' Item q2 is read from the end of the list, so rows matching the last item are
                ' numbered 1.
                For q2 = 0 To ListBox2.Items.Count - 1
                    For q1 = 1 To mh.SinCount
                        If mh.SinData(q1, 0) = 1 And _
                            mh.SinData(q1, 1) - mh.SakuzuGosa <= (Val(ListBox2.Items(ListBox2.Items.Count - 1 - q2).ToString) - 500000) / 10 And _
                            mh.SinData(q1, 1) + mh.SakuzuGosa >= (Val(ListBox2.Items(ListBox2.Items.Count - 1 - q2).ToString) - 500000) / 10 Then
                            mh.SinData(q1, 9) = q2 + 1
                        End If
                    Next q1
                Next q2

            End If

        End If

        '次にX+方向を調べる。
        ListBox2.Items.Clear()
        For q1 = 1 To mh.SinCount
            If mh.SinData(q1, 0) = 2 Then
                ListBox2.Items.Add(mh.SinData(q1, 2) * 10 + 500000)
            End If
        Next q1

        ' Leaves early when there are no type-2 rows; numbers already written for type-1 rows
        ' stay.
        If ListBox2.Items.Count = 0 Then Exit Sub

        ' Type-2 rows count forward for SinGenten 0 and 3 and backward for 1 and 2. Type-1 rows
        ' pair these values differently, so each of the four values gives a distinct combination
        ' of directions.
        If mh.SinGenten = 0 Or mh.SinGenten = 3 Then
            For q2 = 0 To ListBox2.Items.Count - 1
                For q1 = 1 To mh.SinCount
                    If mh.SinData(q1, 0) = 2 And _
                        mh.SinData(q1, 2) - mh.SakuzuGosa <= (Val(ListBox2.Items(q2).ToString) - 500000) / 10 And _
                        mh.SinData(q1, 2) + mh.SakuzuGosa >= (Val(ListBox2.Items(q2).ToString) - 500000) / 10 Then
                        mh.SinData(q1, 9) = q2 + 1
                    End If
                Next q1
            Next q2

        ElseIf mh.SinGenten = 1 Or mh.SinGenten = 2 Then
            For q2 = 0 To ListBox2.Items.Count - 1
                For q1 = 1 To mh.SinCount
                    If mh.SinData(q1, 0) = 2 And _
                        mh.SinData(q1, 2) - mh.SakuzuGosa <= (Val(ListBox2.Items(ListBox2.Items.Count - 1 - q2).ToString) - 500000) / 10 And _
                        mh.SinData(q1, 2) + mh.SakuzuGosa >= (Val(ListBox2.Items(ListBox2.Items.Count - 1 - q2).ToString) - 500000) / 10 Then
                        mh.SinData(q1, 9) = q2 + 1
                    End If
                Next q1
            Next q2

        End If

    End Sub

    ''' <summary>
    ''' The listed menus, both group boxes, ToolStrip1 and main_bord are disabled, and ml.oqs is
    ''' shown in the status bar. Nothing here enables them again, so a caller that later needs the
    ''' form usable must restore each control itself.
    ''' </summary>
    Private Sub DisableMainMenusAndBoard()

        'file menu
        Me.ファイルToolStripMenuItem.Enabled = False
        Me.読込履歴ToolStripMenuItem.Enabled = False
        Me.編集ToolStripMenuItem.Enabled = False
        Me.通り芯編集ToolStripMenuItem.Enabled = False
        Me.表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False

        Me.環境設定ToolStripMenuItem.Enabled = False
        Me.ヘルプToolStripMenuItem.Enabled = False

        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        Me.ToolStripStatusLabel1.Text = ml.oqs

    End Sub

    ''' <summary>
    ''' For each KenkokuSetugo entry, searches CadData for a type-8 line whose point lies within
    ''' SakuzuGosa of the entry's columns 1 and 16 on both axes. On the first matching line where
    ''' neither trimmed column-13 label equals ml.kfb, column 19 is set to 1 in both KenkokuSetugo1
    ''' and KenkokuSetugo2. Flags are only ever set here, never cleared.
    ''' </summary>
    Private Sub ted()

        Dim q1, q2 As Integer
        Dim kmoji As String = ""
        Dim kmoji1 As String = ""

        For q2 = 1 To mh.KenkokuSetugoCount

            For q1 = 1 To mh.LineCount

                If mh.CadData(q1, 0) = 8 Then

                    ' JikuHyoji 1 and 3 compare column 1 with the line's column 1 and column 16
                    ' with its column 2. JikuHyoji 2 swaps the line's columns, and other values
                    ' match nothing.
                    If mh.JikuHyoji = 1 Then
                        If mh.KenkokuSetugo1(q2, 1) >= mh.CadData(q1, 1) - mh.SakuzuGosa And _
                           mh.KenkokuSetugo1(q2, 1) <= mh.CadData(q1, 1) + mh.SakuzuGosa And _
                           mh.KenkokuSetugo1(q2, 16) >= mh.CadData(q1, 2) - mh.SakuzuGosa And _
                           mh.KenkokuSetugo1(q2, 16) <= mh.CadData(q1, 2) + mh.SakuzuGosa Then

                            kmoji = Trim(mh.KenkokuSetugo1(q2, 13))
                            kmoji1 = Trim(mh.KenkokuSetugo2(q2, 13))

                            ' A match whose label equals ml.kfb sets no flag, and the search goes
                            ' on to later lines for the same entry.
                            If kmoji = ml.kfb Or kmoji1 = ml.kfb Then
                            Else
                                mh.KenkokuSetugo1(q2, 19) = 1
                                mh.KenkokuSetugo2(q2, 19) = 1
                                ' Exit For leaves only the q1 loop, so the outer loop continues
                                ' with the next entry.
                                Exit For
                            End If

                        End If


                    ElseIf mh.JikuHyoji = 2 Then
                        'y-x
                        If mh.KenkokuSetugo1(q2, 1) >= mh.CadData(q1, 2) - mh.SakuzuGosa And _
                          mh.KenkokuSetugo1(q2, 1) <= mh.CadData(q1, 2) + mh.SakuzuGosa And _
                          mh.KenkokuSetugo1(q2, 16) >= mh.CadData(q1, 1) - mh.SakuzuGosa And _
                          mh.KenkokuSetugo1(q2, 16) <= mh.CadData(q1, 1) + mh.SakuzuGosa Then


                            kmoji = Trim(mh.KenkokuSetugo1(q2, 13))
                            kmoji1 = Trim(mh.KenkokuSetugo2(q2, 13))

                            If kmoji = ml.kfb Or kmoji1 = ml.kfb Then
                            Else
                                mh.KenkokuSetugo1(q2, 19) = 1
                                mh.KenkokuSetugo2(q2, 19) = 1
                                Exit For
                            End If


                        End If

                    ElseIf mh.JikuHyoji = 3 Then

                        If mh.KenkokuSetugo1(q2, 1) >= mh.CadData(q1, 1) - mh.SakuzuGosa And _
                           mh.KenkokuSetugo1(q2, 1) <= mh.CadData(q1, 1) + mh.SakuzuGosa And _
                           mh.KenkokuSetugo1(q2, 16) >= mh.CadData(q1, 2) - mh.SakuzuGosa And _
                           mh.KenkokuSetugo1(q2, 16) <= mh.CadData(q1, 2) + mh.SakuzuGosa Then

                            kmoji = Trim(mh.KenkokuSetugo1(q2, 13))
                            kmoji1 = Trim(mh.KenkokuSetugo2(q2, 13))

                            If kmoji = ml.kfb Or kmoji1 = ml.kfb Then
                            Else
                                mh.KenkokuSetugo1(q2, 19) = 1
                                mh.KenkokuSetugo2(q2, 19) = 1
                                Exit For
                            End If


                        End If

                    End If

                End If


            Next q1
        Next q2

    End Sub

    ''' <summary>
    ''' RitumenGraphics must be assigned before this runs. Each ScaleTransform(1, -1) is paired with a second
    ''' one, which cancels the flip; an unpaired call leaves later drawing upside down.
    ''' </summary>
    Private Sub DrawJikugumiSetugoLabels()

        Dim f1 As Font
        Dim i As Integer
        Dim kplx, kply As Single
        Dim StrFm As System.Drawing.StringFormat
        Dim sizeF As SizeF
        Dim kmoji As String = ""
        Dim kmoji1 As String = ""
        Dim kamoji As String = ""
        Dim ksize As Integer

        kamoji = ""

        ' Font size starts at 200 and shrinks in inverse proportion to scaleFactor once it exceeds
        ' 0.04, never going below 1. A scaleFactor of 0.08 gives Fix(200*0.04/0.08)=100, 10 gives
        ' Fix(0.8)=0 raised to 1, and at 0.04 or less the size stays 200.
        ksize = 200
        If mh.scaleFactor > 0.04 Then
            ksize = Math.Max(1, Fix(ksize * 0.04 / mh.scaleFactor))
        End If
        f1 = New Font(ml.kty, ksize, FontStyle.Regular)
        StrFm = New StringFormat

        For i = 1 To mh.KenkokuSetugoCount
            kmoji = ""

            kmoji = mh.KenkokuSetugo1(i, 13)
            ' An empty label, or one equal to ml.kfb, draws nothing from KenkokuSetugo1.
            If kmoji = "" Then
            ElseIf kmoji = ml.kfb Then
            Else
                kamoji = mh.KenkokuSetugo1(i, 13)
                RitumenGraphics.ScaleTransform(1, -1)
                sizeF = RitumenGraphics.MeasureString(kamoji, f1, 5000, StrFm)
                ' These y values are in the flipped coordinates; subtracting the measured height
                ' offsets the text by its own height.
                kply = (-550) - Math.Round(sizeF.Height, 0)
                '2016/9/19 右側に接するのは+のエンドから
                If mh.KenkokuSetugo1(i, 18) = 0 Then
                    ' The text's right edge sits 50 units left of the anchor, which is column 1
                    ' when column 18 is 0 and column 16 otherwise, and x is clamped at 0. An
                    ' anchor of 3000 with width 400 gives x 2550; an anchor of 300 with the same
                    ' width gives 0.
                    kplx = Math.Max((mh.KenkokuSetugo1(i, 1) - sizeF.Width) - 50, 0)

                Else
                    kplx = Math.Max((mh.KenkokuSetugo1(i, 16) - sizeF.Width) - 50, 0)

                End If

                RitumenGraphics.DrawString(kamoji, f1, Brushes.Red, kplx, kply)
                ' The first copy is always drawn; the copy at -2950 appears only when column 19
                ' has not been flagged.
                If mh.KenkokuSetugo1(i, 19) = 0 Then
                    kply = (-2950)
                    If mh.KenkokuSetugo1(i, 18) = 0 Then
                        kplx = Math.Max((mh.KenkokuSetugo1(i, 1) - sizeF.Width) - 50, 0)

                    Else
                        kplx = Math.Max((mh.KenkokuSetugo1(i, 16) - sizeF.Width) - 50, 0)
                    End If

                    RitumenGraphics.DrawString(kamoji, f1, Brushes.Red, kplx, kply)


                End If
                RitumenGraphics.ScaleTransform(1, -1)
            End If

            ' KenkokuSetugo2 labels are drawn only when Kaidate is 1.
            If mh.Kaidate = 1 Then
                kmoji1 = ""
                kmoji1 = mh.KenkokuSetugo2(i, 13)
                If kmoji1 = "" Then
                ElseIf kmoji1 = ml.kfb Then
                Else

                    kamoji = mh.KenkokuSetugo2(i, 13)
                    RitumenGraphics.ScaleTransform(1, -1)
                    sizeF = RitumenGraphics.MeasureString(kamoji, f1, 5000, StrFm)
                    kply = (-3350) - Math.Round(sizeF.Height, 0)

                    ' Here the flag works the other way round: flagged entries lose the copy at
                    ' -3350, while the copy at -5950 is always drawn. Both positions reuse the
                    ' width measured for this label.
                    If mh.KenkokuSetugo2(i, 19) = 0 Then
                        If mh.KenkokuSetugo2(i, 18) = 0 Then
                            kplx = Math.Max((mh.KenkokuSetugo2(i, 1) - sizeF.Width) - 50, 0)
                        Else
                            kplx = Math.Max((mh.KenkokuSetugo2(i, 16) - sizeF.Width) - 50, 0)
                        End If

                        RitumenGraphics.DrawString(kamoji, f1, Brushes.Red, kplx, kply)
                    End If


                    kply = (-5950)

                    If mh.KenkokuSetugo2(i, 18) = 0 Then
                        kplx = Math.Max((mh.KenkokuSetugo2(i, 1) - sizeF.Width) - 50, 0)
                    Else
                        kplx = Math.Max((mh.KenkokuSetugo2(i, 16) - sizeF.Width) - 50, 0)

                    End If

                    RitumenGraphics.DrawString(kamoji, f1, Brushes.Red, kplx, kply)


                    RitumenGraphics.ScaleTransform(1, -1)
                End If


            End If


        Next i
        ' The font and format are created once per call and released only after every entry has
        ' been drawn.
        StrFm.Dispose()
        f1.Dispose()


    End Sub

End Class
