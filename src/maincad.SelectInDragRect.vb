Imports System.Math
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Collects what lies strictly inside the rectangle spanned by DragStart and DragEnd, and the
    ''' result depends on WorkSentakuSyile and WorkStyle. With WorkStyle 110, unique guide-line end
    ''' points go into SankakuData. Otherwise rows of types 6, 8, 9 and 400 whose start point is
    ''' inside are copied into imz and then either marked or cleared. Results reach other code
    ''' through ina, SankakuDataCount, EriaSerchChk and WWorkLine.
    ''' </summary>
    Private Sub SelectInDragRect()
        ' ima walks the CadData rows, imb is an inner index over columns or stored points, imc
        ' counts taken rows and imd counts collected points; as procedure locals they all start at
        ' 0 on every call.
        Dim ima As Integer
        Dim imb As Integer
        Dim imc As Integer
        Dim imd As Integer

        ' Reset on every drag, so it is above zero only when this drag picked elements.
        ina = 0 '選択個数

        ' Example: a drag from (300,50) to (120,200) gives wxx1=120, wxx2=300, wyy1=50, wyy2=200.
        If DragStartX < DragEndX Then
            ma.mh.wxx1 = DragStartX
            ma.mh.wxx2 = DragEndX
        Else
            ma.mh.wxx1 = DragEndX
            ma.mh.wxx2 = DragStartX
        End If

        ' The same ordering for Y leaves wyy1 ≤ wyy2. A drag with no width or height selects
        ' nothing, because every containment test below is strict.
        If DragStartY < DragEndY Then
            ma.mh.wyy1 = DragStartY
            ma.mh.wyy2 = DragEndY
        Else
            ma.mh.wyy1 = DragEndY
            ma.mh.wyy2 = DragStartY
        End If

        imc = 0
        ' WWorkLine is cleared so that a row found by an earlier drag is not reported when this
        ' drag marks nothing.
        ma.mh.WWorkLine = 0

        ' A row whose columns are all 0 has type 0 and matches none of the type tests below.
        For ima = 1 To ma.mh.LineCount Step 1

            ' With any other WorkSentakuSyile value the loop does nothing, so the method ends at
            ' the redraw and beep below.
            If ma.mh.WorkSentakuSyile = 3 Then


                ' Style 110 only gathers points. It neither copies nor changes any CadData row.
                If ma.mh.WorkStyle = 110 Then


                    ' Both ends of a guide line on the current floor are tested, only while guide
                    ' lines are shown. The tests are strict, so a point lying exactly on the
                    ' rectangle edge is not collected.
                    If ma.mh.CadData(ima, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked = True And ma.mh.CadData(ima, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(ima, 1) _
                        And ma.mh.wxx2 > ma.mh.CadData(ima, 1) _
                        And ma.mh.wyy1 < ma.mh.CadData(ima, 2) And ma.mh.wyy2 > ma.mh.CadData(ima, 2) Then


                        ' The first point needs no duplicate search, because nothing is stored
                        ' yet.
                        If imd = 0 Then
                            imd = imd + 1
                            ' imd keeps counting past 100, but only the first 100 points are
                            ' stored.
                            If imd <= 100 Then
                                ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 1)
                                ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 2)
                            End If
                        Else

                            ' Duplicates are found by exact equality of both coordinates, so two
                            ' points that differ by any tiny amount are both kept.
                            For imb = 1 To imd

                                If ma.mh.SankakuData(imb, 1) = ma.mh.CadData(ima, 1) And ma.mh.SankakuData(imb, 2) = ma.mh.CadData(ima, 2) Then
                                    ' A point shared by joined lines is kept once; go on to the
                                    ' end point.
                                    GoTo imeian
                                End If

                            Next imb

                            imd = imd + 1
                            If imd <= 100 Then
                                ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 1)
                                ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 2)
                            End If

                        End If
imeian:

                        ' The end point is tested both after the start point was stored and after
                        ' it was found to be a duplicate.
                        If ma.mh.CadData(ima, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked = True And ma.mh.CadData(ima, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(ima, 3) _
                    And ma.mh.wxx2 > ma.mh.CadData(ima, 3) _
                    And ma.mh.wyy1 < ma.mh.CadData(ima, 4) And ma.mh.wyy2 > ma.mh.CadData(ima, 4) Then

                            If imd = 0 Then
                                imd = imd + 1
                                If imd <= 100 Then
                                    ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 3)
                                    ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 4)
                                End If
                            Else

                                For imb = 1 To imd

                                    If ma.mh.SankakuData(imb, 1) = ma.mh.CadData(ima, 3) And ma.mh.SankakuData(imb, 2) = ma.mh.CadData(ima, 4) Then
                                        ' The end point is already stored; skip the rest of this
                                        ' line.
                                        GoTo imebei
                                    End If

                                Next imb

                                imd = imd + 1
                                If imd <= 100 Then
                                    ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 3)
                                    ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 4)
                                End If

                            End If

                        End If

                    Else

                        ' The start point is outside, so only the end point can be collected.
                        If ma.mh.CadData(ima, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked = True And ma.mh.CadData(ima, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(ima, 3) _
                        And ma.mh.wxx2 > ma.mh.CadData(ima, 3) _
                        And ma.mh.wyy1 < ma.mh.CadData(ima, 4) And ma.mh.wyy2 > ma.mh.CadData(ima, 4) Then


                            If imd = 0 Then
                                imd = imd + 1
                                If imd <= 100 Then
                                    ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 3)
                                    ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 4)
                                End If
                            Else

                                For imb = 1 To imd

                                    If ma.mh.SankakuData(imb, 1) = ma.mh.CadData(ima, 3) And ma.mh.SankakuData(imb, 2) = ma.mh.CadData(ima, 4) Then
                                        GoTo imedan
                                    End If

                                Next imb

                                imd = imd + 1
                                If imd <= 100 Then
                                    ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 3)
                                    ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 4)
                                End If

                            End If
imedan:

                            If ma.mh.CadData(ima, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked = True And ma.mh.CadData(ima, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(ima, 1) _
                        And ma.mh.wxx2 > ma.mh.CadData(ima, 1) _
                        And ma.mh.wyy1 < ma.mh.CadData(ima, 2) And ma.mh.wyy2 > ma.mh.CadData(ima, 2) Then
                                If imd = 0 Then
                                    imd = imd + 1
                                    If imd <= 100 Then
                                        ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 1)
                                        ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 2)
                                    End If
                                Else

                                    For imb = 1 To imd

                                        If ma.mh.SankakuData(imb, 1) = ma.mh.CadData(ima, 1) And ma.mh.SankakuData(imb, 2) = ma.mh.CadData(ima, 2) Then
                                            GoTo imebei
                                        End If

                                    Next imb

                                    imd = imd + 1
                                    If imd <= 100 Then
                                        ma.mh.SankakuData(imd, 1) = ma.mh.CadData(ima, 1)
                                        ma.mh.SankakuData(imd, 2) = ma.mh.CadData(ima, 2)
                                    End If

                                End If
                            End If


                        End If

                    End If
imebei:


                Else


                    ' Only the start point, columns 1 and 2, decides whether an element is taken.
                    ' Each type is taken only while its own flag (iqp, iqq, iqr or iqs) equals
                    ' 100; with any other flag value the row is passed over even when it lies
                    ' inside.
                    If ma.mh.CadData(ima, 8) = ma.mh.Kaisu And ma.mh.CadData(ima, 0) = 6 And ma.mh.wxx1 < ma.mh.CadData(ima, 1) And ma.mh.wxx2 > ma.mh.CadData(ima, 1) _
                        And ma.mh.wyy1 < ma.mh.CadData(ima, 2) And ma.mh.wyy2 > ma.mh.CadData(ima, 2) Then

                        ' Jumps into the block below so that all four types share one copy step.
                        If iqp = 100 Then GoTo imefuk

                    ElseIf ma.mh.CadData(ima, 0) = 8 And ma.mh.wxx1 < ma.mh.CadData(ima, 1) And ma.mh.wxx2 > ma.mh.CadData(ima, 1) _
                        And ma.mh.wyy1 < ma.mh.CadData(ima, 2) And ma.mh.wyy2 > ma.mh.CadData(ima, 2) Then
                        ' The type 8 test has no Kaisu check, so rows of that type on other floors
                        ' are taken too.
                        If iqq = 100 Then GoTo imefuk
                    ElseIf ma.mh.CadData(ima, 8) = ma.mh.Kaisu And ma.mh.CadData(ima, 0) = 9 And ma.mh.wxx1 < ma.mh.CadData(ima, 1) And ma.mh.wxx2 > ma.mh.CadData(ima, 1) _
                        And ma.mh.wyy1 < ma.mh.CadData(ima, 2) And ma.mh.wyy2 > ma.mh.CadData(ima, 2) Then
                        If iqr = 100 Then GoTo imefuk
                    ElseIf ma.mh.CadData(ima, 8) = ma.mh.Kaisu And ma.mh.CadData(ima, 0) = 400 And ma.mh.wxx1 < ma.mh.CadData(ima, 1) And ma.mh.wxx2 > ma.mh.CadData(ima, 1) _
                        And ma.mh.wyy1 < ma.mh.CadData(ima, 2) And ma.mh.wyy2 > ma.mh.CadData(ima, 2) Then

                        ' For type 400 the flag check is inline. The copy step runs when iqs is
                        ' 100, or when one of the jumps above lands at imefuk.
                        If iqs = 100 Then
imefuk:

                            ' imc numbers the rows in imz from 1 in CadData order, so imz(1, …)
                            ' holds the first row taken.
                            imc = imc + 1
                            ' Style 112 marks the row and keeps it. Any other style takes it out:
                            ' the row is copied into imz and then cleared to 0, and LineCount is
                            ' not changed here.
                            If ma.mh.WorkStyle = 112 Then
                                ' The row keeps its position and every other column. Only column 7
                                ' changes to 5.
                                ma.mh.CadData(ima, 7) = 5
                                ' WWorkLine keeps the first marked row; 0 means none yet.
                                If ma.mh.WWorkLine = 0 Then
                                    ma.mh.WWorkLine = ima
                                End If


                                ' All 16 columns, 0 to 15, are copied. The first dimension of imz
                                ' must accept imc, which grows by one for each taken row and has
                                ' no cap here.
                                For imb = 0 To 15 Step 1
                                    imz(imc, imb) = ma.mh.CadData(ima, imb)
                                Next


                            Else



                                ' Each column is copied before it is cleared; in the other order
                                ' imz would receive zeros.
                                For imb = 0 To 15 Step 1
                                    imz(imc, imb) = ma.mh.CadData(ima, imb)
                                    ma.mh.CadData(ima, imb) = 0
                                Next

                            End If

                        End If

                    Else

                    End If


                End If


            Else

            End If
        Next

        ' Within one drag only one of imd and imc can grow, because WorkStyle does not change
        ' during the loop.
        If imd = 0 And imc > 0 Then

            ' ina is set only here, so it stays 0 when points were gathered or nothing was found.
            ina = imc
            ' This runs for both the marking and the clearing styles, after every taken row is
            ' already in imz.
            Call CompactDrawingTables()

        ElseIf imd > 0 And imc = 0 Then

            ' Brings the count back to the number of points actually stored.
            If imd > 100 Then imd = 100

            ' Only the first SankakuDataCount rows of SankakuData come from this drag. Rows above
            ' it may still hold points from earlier drags.
            ma.mh.SankakuDataCount = imd
            ma.mh.EriaSerchChk = True
            ' Leaving here skips the redraw and beep, which run only when nothing was collected.
            Exit Sub

        End If


        ' If the drag hit nothing, the screen is redrawn and a beep is given.
        If ina > 0 Then
            ' EriaSerchChk becomes True on both paths that found something, and is left unchanged
            ' when nothing was found.
            ma.mh.EriaSerchChk = True
            If ma.mh.WorkSentakuSyile = 1 And ma.mh.SetugoKekkaKeisanCHK = True Then

                ' The joint result flag is dropped and KanaHyojiCHK is set to 3. The three 金物 plan
                ' display items are then unchecked and disabled, together with the 金物 quantity
                ' list item.
                ma.mh.SetugoKekkaKeisanCHK = False
                ma.mh.KanaHyojiCHK = 3

                金物平面表示ToolStripMenuItem.Checked = False
                金物Ｎ値平面表示ToolStripMenuItem.Checked = False
                金物い平面表示無ToolStripMenuItem.Checked = False

                金物平面表示ToolStripMenuItem.Enabled = False
                金物Ｎ値平面表示ToolStripMenuItem.Enabled = False
                金物い平面表示無ToolStripMenuItem.Enabled = False

                金物数量一覧ToolStripMenuItem.Enabled = False

            End If

        Else
            ' This branch is also reached when WorkSentakuSyile is not 3, when WorkStyle 110 found
            ' no point inside, and when no flag allowed a row to be taken.
            GamenSaihyoji()

            System.Console.Beep()

        End If

    End Sub

End Class
