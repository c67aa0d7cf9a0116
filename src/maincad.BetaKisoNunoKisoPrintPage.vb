' Builds the multi-page foundation printout and restores the main window when the print panel is
' closed. The PrintPage handler is a state machine spread over successive PrintPage events. FlgExe
' names the stage: 0 cover, 1 area, 2 length, 3 weight, 5 second weight page, 100 finished.
' FlgPrintingここから印刷 counts sub-pages inside a stage, and both are form fields that persist between
' events. Each event draws at most one page and sets e.HasMorePages; a stage whose box is
' unchecked is skipped within the same event. The weight stage can call プリンタベタ基礎地耐力出力, which fills
' a table from the form's text boxes through 階別重量, while プリンタ計算量入力 copies a screen group onto the
' page as a bitmap.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

#Region "変数"
    ''' <summary>
    ''' Set to 0 on every branch that ends a print job; nothing in this file reads it.
    ''' </summary>
    Dim PrintPageCount As Integer
    ''' <summary>
    ''' Stage of the current print job. The handler only moves it forward, jumps it to 2, 3 or 5, or
    ''' sets 100 at the end, and never sets it back to 0, so it must be reset before a new job
    ''' starts.
    ''' </summary>
    Dim FlgExe As Integer
    ''' <summary>
    ''' Cleared when the print panel is left; not read in this file.
    ''' </summary>
    Dim FlgPRev As Boolean
    ''' <summary>
    ''' Sub-page counter for stages that span several pages, cycling through 1, 2 and 4. Stages
    ''' leave it at 1, and the area and length stages expect 1 on entry.
    ''' </summary>
    Dim FlgPrintingここから印刷 As Integer '###_20131023

#End Region

#Region "プレビュー"
    ''' <summary>
    ''' Runs when the print panel's back button is clicked. It hides Panel印刷, re-enables the menus,
    ''' the tab control and the tool strip, then clears the preview flag.
    ''' </summary>
    Private Sub プレビュー12(sender As System.Object, e As System.EventArgs) Handles Button戻る.Click
        Dim STR1 As String = ""
        'Mainメニューを復活
        Panel印刷.Visible = False
        ファイルToolStripMenuItem.Enabled = True
        ' 読込履歴 is re-enabled only when KOJIFOLDACount is above 0; at 0 its state is left as it
        ' was, not disabled.
        If ma.mh.KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        'バー類戻す----------------------
        印刷ToolStripMenuItem.Enabled = True
        ' The ベタ基礎 menu comes back only when JikuHyoji is 4 and KeisanHoho is 11 together;
        ' otherwise it keeps whatever state it had.
        If ma.mh.JikuHyoji = 4 And ma.mh.KeisanHoho = 11 Then
            ベタ基礎ToolStripMenuItem.Enabled = True    '###2020
        End If
        環境設定ToolStripMenuItem.Enabled = True '###2020
        ヘルプToolStripMenuItem.Enabled = True
        TabControl1.Enabled = True
        ToolStrip1.Enabled = True
        Panel詳細建物重量.Select()

        FlgPRev = False
        ' The page-range choice is put back to the single-page option.
        Radio単頁印刷.Checked = True

    End Sub
#End Region


    ''' <summary>
    ''' Called once per printed or previewed page. It draws the page for the current FlgExe stage
    ''' and then does one of two things. Either it sets e.HasMorePages to True and returns, so the
    ''' next event resumes at the advanced stage, or it sets it to False, marks the job finished and
    ''' leaves through Exit While. Which page set applies depends on ma.mh.Kaidate and on whether
    ''' KeisanHoho is 11 with 建物重量選択Chk set.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim ita, ita1_0 As Integer
        ' TryCast yields Nothing when the preview dialog's control at that index is not a
        ' ToolStrip, and every toolbar change below is guarded for that case.
        Dim setup As ToolStrip = TryCast(PrintPreviewDialog1.Controls(ma.ml.obb), ToolStrip)

        ' The same toolbar item is disabled again at the start of most stages below.
        If Not setup Is Nothing Then
            'ツールバー    
            setup.Items(ma.ml.obc).Enabled = False
        End If
        ' With none of the four page boxes checked, nothing is drawn and FlgExe is left untouched.
        ' HasMorePages keeps its default of False, so the job ends after this one empty page.
        If Checkベタ基礎表紙.Checked = False And Checkベタ基礎面積.Checked = False And Checkベタ基礎長さ.Checked = False And Checkベタ基礎建物重量.Checked = False Then
            Exit Sub
        End If
        ' The loop lets a stage whose box is unchecked advance FlgExe and fall through to the next
        ' stage in the same event, so no blank page is emitted for it. It is left by Exit Sub
        ' after a drawn page with more to come, or by Exit While at the end of the job.
        While (1)


            tca()
            ' Kaidate 0 selects the single-storey page set and 1 the two-storey set; any other
            ' value leaves the loop at once.
            If ma.mh.Kaidate = 0 Then
                ' The mat set has an area stage; the Else set goes from the cover straight to the
                ' length or weight stage.
                If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
                    'ベタ基礎	

                    Select Case FlgExe
                        Case 0
                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If
                            ' Cover page. When any later page is checked, this event ends with
                            ' more pages to come at stage 1; with nothing else checked, the cover
                            ' is the whole job.
                            If Checkベタ基礎表紙.Checked = True Then

                                表紙作成(e.Graphics)
                                If Checkベタ基礎面積.Checked = True Or Checkベタ基礎長さ.Checked = True Or Checkベタ基礎建物重量.Checked = True Then
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    e.HasMorePages = False
                                    ' 100 marks the job as finished.
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While

                                End If

                            Else
                                ' Cover unchecked: no page is drawn, and the loop reaches Case 1
                                ' in this same event.
                                FlgExe = FlgExe + 1
                            End If

                        Case 1

                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            If Checkベタ基礎面積.Checked = True Then
                                ' In the single-storey set the area stage takes two pages.
                                ' Starting from counter 1, the first event draws a page, sets the
                                ' counter to 4 and returns. The next event, still at stage 1, sees
                                ' 4, draws the second page, sets 1 and falls through to the test
                                ' below. The same four drawing calls are made for both pages.
                                If FlgPrintingここから印刷 = 1 Then  '###_20131023
                                    Call ヘッダー01作図(e.Graphics)
                                    Call 平面図凡例作図(e.Graphics)
                                    Call グリッド作図(e.Graphics)
                                    Call 一般床作図(e.Graphics)
                                    FlgPrintingここから印刷 = 4 '###_20131023
                                    e.HasMorePages = True
                                    Exit Sub   '  引き続き 次のイベントを発生

                                ElseIf FlgPrintingここから印刷 = 4 Then    '###_20131023
                                    Call ヘッダー01作図(e.Graphics)
                                    Call 平面図凡例作図(e.Graphics)
                                    Call グリッド作図(e.Graphics)
                                    Call 一般床作図(e.Graphics)
                                    FlgPrintingここから印刷 = 1 '###
                                End If
                                ' A counter of 1 here means both area pages are out. If the
                                ' counter held anything other than 1 or 4 on entry, no page is
                                ' drawn and this test ends the job.
                                If FlgPrintingここから印刷 = 1 And (Checkベタ基礎長さ.Checked = True Or Checkベタ基礎建物重量.Checked = True) Then '###_20131023
                                    '次に続くものがある場合
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While
                                End If
                            Else
                                FlgExe = FlgExe + 1
                            End If



                        Case 2


                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            ' The length stage draws one page and resets the counter to 1 on both
                            ' exits.
                            If Checkベタ基礎長さ.Checked = True Then
                                Call ヘッダー01作図(e.Graphics)
                                Call 平面図凡例作図(e.Graphics)
                                Call グリッド作図(e.Graphics)
                                Call 一般床作図(e.Graphics)

                                If Checkベタ基礎建物重量.Checked = True Then
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While
                                End If
                            Else
                                FlgExe = FlgExe + 1
                            End If

                        Case 3
                            tet()
                            ' The weight stage is always the last one: both branches end the job,
                            ' and with the box unchecked nothing is drawn on this pass.
                            If Checkベタ基礎建物重量.Checked = True Then
                                Call プリンタベタ基礎地耐力出力(e.Graphics)
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            Else
                                FlgPrintingここから印刷 = 1 '###_20131023
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            End If

                    End Select


                    '布基礎	
                Else

                    ' Strip set: there is no area page.
                    Select Case FlgExe

                        Case 0
                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If
                            If Checkベタ基礎表紙.Checked = True Then

                                Call 表紙作成(e.Graphics)
                                If Checkベタ基礎長さ.Checked = True Or Checkベタ基礎建物重量.Checked = True Then
                                    ' Scans column 0 of KabetyoData for any row equal to 1.
                                    ' Finding one routes the job to the length stage 2; otherwise
                                    ' it goes straight to stage 3. For example, KabetyoCount 3
                                    ' with column-0 values 0, 1, 0 stops at ita 1 and picks stage
                                    ' 2, while KabetyoCount 0 skips the loop and picks stage 3.
                                    ita1_0 = 0
                                    For ita = 0 To ma.mh.KabetyoCount - 1
                                        If ma.mh.KabetyoData(ita, 0) = 1 Then
                                            ita1_0 = 1
                                            Exit For
                                        End If
                                    Next
                                    If ita1_0 = 1 Then

                                        FlgExe = 2
                                    Else
                                        FlgExe = 3
                                    End If


                                    ' The next event starts at the stage chosen above, and it is
                                    ' skipped there if its box is unchecked.
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While

                                End If

                            Else
                                ' Cover unchecked: the same scan picks the stage, and the loop
                                ' enters it in this same event.
                                ita1_0 = 0

                                For ita = 0 To ma.mh.KabetyoCount - 1
                                    If ma.mh.KabetyoData(ita, 0) = 1 Then
                                        ita1_0 = 1
                                        Exit For
                                    End If
                                Next
                                If ita1_0 = 1 Then

                                    FlgExe = 2
                                Else
                                    FlgExe = 3
                                End If

                            End If
                        ' No branch of the strip set sets FlgExe to 1, because Case 0 jumps to 2
                        ' or 3.
                        Case 1


                        Case 2

                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            ' Strip length page: one page, followed by the weight stage or the end
                            ' of the job.
                            If Checkベタ基礎長さ.Checked = True Then
                                Call ヘッダー01作図(e.Graphics)
                                Call 平面図凡例作図(e.Graphics)
                                Call グリッド作図(e.Graphics)
                                Call 一般床作図(e.Graphics)

                                If Checkベタ基礎建物重量.Checked = True Then
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While
                                End If
                            Else
                                FlgExe = FlgExe + 1
                            End If

                        Case 3

                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If
                            If Checkベタ基礎建物重量.Checked = True Then
                                ' The strip set prints its weight page through プリンタ簡易ベタ基礎地耐力出力,
                                ' not through プリンタベタ基礎地耐力出力.
                                Call プリンタ簡易ベタ基礎地耐力出力(e.Graphics)

                                FlgPrintingここから印刷 = 1 '###_20131023
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            Else
                                FlgPrintingここから印刷 = 1 '###_20131023
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            End If

                    End Select
                End If
            ElseIf ma.mh.Kaidate = 1 Then

                ' In the two-storey set, tca() runs a second time on each pass, having already run
                ' before the Kaidate test.
                tca()
                If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
                    'ベタ基礎	

                    Select Case FlgExe
                        Case 0
                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If
                            If Checkベタ基礎表紙.Checked = True Then

                                表紙作成(e.Graphics)
                                If Checkベタ基礎面積.Checked = True Or Checkベタ基礎長さ.Checked = True Or Checkベタ基礎建物重量.Checked = True Then
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While

                                End If

                            Else
                                FlgExe = FlgExe + 1
                            End If

                        Case 1

                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            If Checkベタ基礎面積.Checked = True Then
                                ' In the two-storey set the area stage takes three pages. Counter
                                ' 1 draws and sets 2, counter 2 draws and sets 4, and counter 4
                                ' draws and sets 1. Each of the first two returns for another
                                ' event, and only after the third page does the test below move
                                ' on.
                                If FlgPrintingここから印刷 = 1 Then  '###_20131023
                                    Call ヘッダー01作図(e.Graphics)
                                    Call 平面図凡例作図(e.Graphics)
                                    Call グリッド作図(e.Graphics)
                                    Call 一般床作図(e.Graphics)
                                    FlgPrintingここから印刷 = 2 '###_20131023
                                    e.HasMorePages = True
                                    Exit Sub   '  引き続き 次のイベントを発生

                                ElseIf FlgPrintingここから印刷 = 2 Then   '###_20131023
                                    Call ヘッダー01作図(e.Graphics)
                                    Call 平面図凡例作図(e.Graphics)
                                    Call グリッド作図(e.Graphics)
                                    Call 一般床作図(e.Graphics)
                                    FlgPrintingここから印刷 = 4 '###_20131023
                                    e.HasMorePages = True
                                    Exit Sub   '  引き続き 次のイベントを発生

                                ElseIf FlgPrintingここから印刷 = 4 Then     '###_20131023
                                    Call ヘッダー01作図(e.Graphics)
                                    Call 平面図凡例作図(e.Graphics)
                                    Call グリッド作図(e.Graphics)
                                    Call 一般床作図(e.Graphics)
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                End If
                                If FlgPrintingここから印刷 = 1 And (Checkベタ基礎長さ.Checked = True Or Checkベタ基礎建物重量.Checked = True) Then '###_20131023
                                    '次に続くものがある場合
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While
                                End If
                            Else
                                FlgExe = FlgExe + 1
                            End If



                        Case 2


                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            If Checkベタ基礎長さ.Checked = True Then
                                ' Length takes two pages here: counter 1 draws a page and sets 2,
                                ' then counter 2 draws the second and sets 1 before the test
                                ' below.
                                If FlgPrintingここから印刷 = 1 Then   '###_20131023
                                    Call ヘッダー01作図(e.Graphics)
                                    Call 平面図凡例作図(e.Graphics)
                                    Call グリッド作図(e.Graphics)
                                    Call 一般床作図(e.Graphics)
                                    FlgPrintingここから印刷 = 2 '###_20131023
                                    e.HasMorePages = True
                                    Exit Sub
                                ElseIf FlgPrintingここから印刷 = 2 Then    '###_20131023
                                    Call ヘッダー01作図(e.Graphics)
                                    Call 平面図凡例作図(e.Graphics)
                                    Call グリッド作図(e.Graphics)
                                    Call 一般床作図(e.Graphics)
                                    FlgPrintingここから印刷 = 1
                                End If

                                ' With the weight box off, the job ends after the second length
                                ' page.
                                If FlgPrintingここから印刷 = 1 And Checkベタ基礎建物重量.Checked = True Then   '###_20131023
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While
                                End If
                            Else
                                FlgExe = FlgExe + 1
                            End If

                        Case 3
                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            ' The two-storey ground-bearing page runs AP終了チェック() first, where the
                            ' single-storey one runs tet().
                            AP終了チェック()

                            If Checkベタ基礎建物重量.Checked = True Then
                                Call プリンタベタ基礎地耐力出力(e.Graphics)
                                ' With Check布基礎概算 off, case 5 runs AP終了チェック() again and prints
                                ' プリンタベタ基礎地耐力出力 a second time, on its own page.
                                If Check布基礎概算.Checked = False Then
                                    FlgExe = 5
                                    e.HasMorePages = True
                                    Exit Sub

                                End If

                                ' With Check布基礎概算 on, the weight stage is a single page and the
                                ' job ends here.
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            Else
                                ' Weight unchecked: nothing is drawn on this pass and the job
                                ' ends.
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            End If

                        ' Reached only from Case 3 of this set, one event later.
                        Case 5

                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            AP終了チェック()

                            ' Each call of プリンタベタ基礎地耐力出力 advances the report page counter, so this
                            ' page carries the number after the previous weight page.
                            Call プリンタベタ基礎地耐力出力(e.Graphics)
                            e.HasMorePages = False
                            FlgExe = 100
                            PrintPageCount = 0
                            Exit While


                        ' No branch in this handler sets FlgExe to 4.
                        Case 4
                    End Select


                    '布基礎	
                Else

                    Select Case FlgExe

                        Case 0
                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If
                            If Checkベタ基礎表紙.Checked = True Then

                                Call 表紙作成(e.Graphics)
                                If Checkベタ基礎長さ.Checked = True Or Checkベタ基礎建物重量.Checked = True Then
                                    ita1_0 = 0
                                    ' Same routing scan as in the single-storey strip set: any
                                    ' column-0 value of 1 leads to stage 2, none leads to stage 3.
                                    For ita = 0 To ma.mh.KabetyoCount - 1
                                        If ma.mh.KabetyoData(ita, 0) = 1 Then
                                            ita1_0 = 1
                                            Exit For
                                        End If
                                    Next
                                    If ita1_0 = 1 Then

                                        FlgExe = 2
                                    Else
                                        FlgExe = 3
                                    End If


                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While

                                End If

                            Else
                                ita1_0 = 0

                                For ita = 0 To ma.mh.KabetyoCount - 1
                                    If ma.mh.KabetyoData(ita, 0) = 1 Then
                                        ita1_0 = 1
                                        Exit For
                                    End If
                                Next
                                If ita1_0 = 1 Then

                                    FlgExe = 2
                                Else
                                    FlgExe = 3
                                End If

                            End If
                        Case 1


                        Case 2

                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            If Checkベタ基礎長さ.Checked = True Then
                                Call ヘッダー01作図(e.Graphics)
                                Call 平面図凡例作図(e.Graphics)
                                Call グリッド作図(e.Graphics)
                                Call 一般床作図(e.Graphics)

                                If Checkベタ基礎建物重量.Checked = True Then
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    FlgExe = FlgExe + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    FlgPrintingここから印刷 = 1 '###_20131023
                                    e.HasMorePages = False
                                    FlgExe = 100
                                    PrintPageCount = 0
                                    Exit While
                                End If
                            Else
                                FlgExe = FlgExe + 1
                            End If

                        Case 3

                            If Not setup Is Nothing Then
                                'ツールバー    
                                setup.Items(ma.ml.obc).Enabled = False
                            End If

                            ' The two-storey strip weight stage also runs AP終了チェック() before its
                            ' check, as the two-storey mat set does.
                            AP終了チェック()

                            If Checkベタ基礎建物重量.Checked = True Then
                                FlgExe = 3
                                Call プリンタ簡易ベタ基礎地耐力出力(e.Graphics)

                                FlgPrintingここから印刷 = 1 '###_20131023
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            Else
                                FlgPrintingここから印刷 = 1 '###_20131023
                                e.HasMorePages = False
                                FlgExe = 100
                                PrintPageCount = 0
                                Exit While
                            End If

                    End Select

                End If


            Else

                ' Kaidate neither 0 nor 1: nothing is drawn and FlgExe and HasMorePages are
                ' untouched, so the job ends with an empty page.
                Exit While

            End If


        End While

    End Sub


    ''' <summary>
    ''' Weight page of the detailed mat-foundation print: the adopted weights of each storey, the
    ''' foundation weight, the bearing-check weights and floor areas, and the bearing results, as
    ''' they stand on screen. Row captions are the captions of the screen groups they come from;
    ''' storey columns follow the bearing check, where index 1 is the only or upper storey.
    ''' Coordinates are millimetres from PLeft and PTop, as on the simplified page.
    ''' </summary>
    Sub プリンタベタ基礎地耐力出力(ByVal g As Graphics)
        Dim objPen As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim objFont As Font
        Dim sf As New StringFormat
        Dim sz As SizeF
        Dim hlf, top As Single
        Dim i, lo, up As Integer
        Dim cap(8) As String
        Dim v1(8), v2(8) As String

        ' Any runtime error while drawing jumps to PRTERR; whatever was drawn before the error
        ' stays on the page.
        On Error GoTo PRTERR

        ' All coordinates below are therefore in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter
        Komoku(0) = Text工事名称.Text
        ' Margins. Without the offset flag they are fixed at 15 and 10 mm. With it, an offset of 5
        ' or less is subtracted from 20 for X and from 16 for Y, so X 3 gives PLeft 17 and Y 4
        ' gives PTop 12. Larger offsets fall back to 15 and 11.
        If f印刷オフセット = False Then
            PLeft = 15
            PTop = 10
        Else
            If 印刷オフセットX <= 5 Then PLeft = 20 - 印刷オフセットX Else PLeft = 15
            If 印刷オフセットY <= 5 Then PTop = 16 - 印刷オフセットY Else PTop = 11
        End If

        objFont = New Font(ml.Ό(), 8, FontStyle.Regular)
        ' Both header lines sit above the margin, at PTop−10 and PTop−7.
        g.DrawString(ml.nsp() & mh.VERSION & ml.mfo(), objFont, Brushes.Black, CSng(PLeft), CSng(PTop - 10))
        g.DrawString(Komoku(0), objFont, Brushes.Black, CSng(PLeft), CSng(PTop - 7))

        ' Same page numbering as the simplified page.
        If mh.ベタ基礎印刷Chk Then ベタ基礎印刷頁 = mh.ベタ基礎印刷頁
        ベタ基礎印刷頁 = ベタ基礎印刷頁 + 1
        ' The counter is written back after the increment so the next call continues from it. With
        ' ベタ基礎印刷Chk set and mh holding 3, this page prints 4 and mh becomes 4.
        mh.ベタ基礎印刷頁 = ベタ基礎印刷頁
        ' The number is printed only when ベタ基礎印刷頁有 is set. It is centred at 90 mm across the 180
        ' mm width, with its bottom edge at PTop+275.
        If mh.ベタ基礎印刷頁有 Then
            objFont = New Font(mh.InsatuFont, 10.5, FontStyle.Regular)
            sz = g.MeasureString(ml.nsy() & CStr(ベタ基礎印刷頁) & ml.nsz(), objFont, 1000, sf)
            g.DrawString(ml.nsy() & CStr(ベタ基礎印刷頁) & ml.nsz(), objFont, Brushes.Black, CSng(mh.PLeft + 90 - sz.Width / 2), CSng(mh.PTop + 275 - sz.Height))
        End If

        objFont = New Font(mh.InsatuFont, 12, FontStyle.Regular)
        sz = g.MeasureString(Checkベタ基礎建物重量.Text, objFont, 5000, sf)
        ' The title is centred in the 180 mm width: its left edge is at PLeft + (180 − width)/2.
        g.DrawString(Checkベタ基礎建物重量.Text, objFont, Brushes.Black, CSng(PLeft + (180 - sz.Width) / 2), CSng(PTop + 2))

        ' lo is the index of the ground storey, up that of the upper storey (0 when there is none).
        If mh.Kaidate = 1 Then
            lo = 2 : up = 1
        Else
            lo = 1 : up = 0
        End If
        ' Rows 0 to 5 pick each storey's box through 階別重量. For two storeys, v1 gets the second box
        ' of each pair and v2 the first. For one storey, v1 gets the first box and v2 is empty.
        cap(0) = Group屋根重量1.Text : v1(0) = 階別重量(Text屋根採用重量1, Text屋根採用重量2, lo) : v2(0) = 階別重量(Text屋根採用重量1, Text屋根採用重量2, up)
        cap(1) = Group外壁重量1.Text : v1(1) = 階別重量(Text外壁採用重量1, Text外壁採用重量2, lo) : v2(1) = 階別重量(Text外壁採用重量1, Text外壁採用重量2, up)
        ' Row 2 has no caption; it prints the 軒上壁面積 boxes directly under the exterior-wall row.
        cap(2) = "" : v1(2) = 階別重量(Text軒上壁面積12, Text軒上壁面積22, lo) : v2(2) = 階別重量(Text軒上壁面積12, Text軒上壁面積22, up)
        cap(3) = Group内壁重量1.Text : v1(3) = 階別重量(Text内壁採用重量1, Text内壁採用重量2, lo) : v2(3) = 階別重量(Text内壁採用重量1, Text内壁採用重量2, up)
        cap(4) = Group床重量1.Text : v1(4) = 階別重量(Text床採用重量1, Text床採用重量2, lo) : v2(4) = 階別重量(Text床採用重量1, Text床採用重量2, up)
        cap(5) = Groupバルコニー重量1.Text : v1(5) = 階別重量(Textバル採用重量1, Textバル採用重量2, lo) : v2(5) = 階別重量(Textバル採用重量1, Textバル採用重量2, up)
        ' Row 6 takes the strip or the mat foundation total depending on Check布基礎概算, and has no
        ' upper-storey value.
        If Check布基礎概算.Checked = True Then
            cap(6) = Group布基礎重量.Text : v1(6) = Text布基礎合計重.Text
        Else
            cap(6) = Groupベタ基礎.Text : v1(6) = Textベタ基礎合計重量.Text
        End If
        v2(6) = ""
        ' Rows 7 and 8 put box 1 in the left column and box 2 in the right directly, without the
        ' storey swap used for rows 0 to 5. For one storey the right column is not drawn.
        cap(7) = GroupBox67.Text : v1(7) = Text地耐力重量1.Text : v2(7) = Text地耐力重量2.Text
        cap(8) = GroupBox66.Text : v1(8) = Text地耐力床面1.Text : v2(8) = Text地耐力床面2.Text

        objFont = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        objPen.Width = 0.3
        ' top keeps the table's upper edge for the vertical rules drawn at the end.
        hlf = PTop + 10 : top = hlf
        g.DrawLine(objPen, CSng(PLeft), hlf, CSng(PLeft + 180), hlf)
        objPen.Width = 0.1
        ' Storey headings, as on the simplified page.
        hlf = hlf + 2.5
        sz = g.MeasureString(ml.lhq(), objFont, 5000, sf)
        ' The left heading is centred at 120 mm, midway between the column rules at 105 and 140.
        g.DrawString(ml.lhq(), objFont, Brushes.Black, CSng(PLeft + 120 - sz.Width / 2), hlf - sz.Height / 2)
        ' The upper-storey heading appears only in the two-storey layout, where up is 1.
        If up > 0 Then
            sz = g.MeasureString(ml.lhr(), objFont, 5000, sf)
            g.DrawString(ml.lhr(), objFont, Brushes.Black, CSng(PLeft + 155 - sz.Width / 2), hlf - sz.Height / 2)
        End If
        hlf = hlf + 2.5
        g.DrawLine(objPen, CSng(PLeft), hlf, CSng(PLeft + 180), hlf)
        ' One 5 mm row per item; values right-aligned at 137 and 172 mm.
        For i = 0 To 8
            hlf = hlf + 2.5
            sz = g.MeasureString(cap(i), objFont, 5000, sf)
            g.DrawString(cap(i), objFont, Brushes.Black, CSng(PLeft + 3), hlf - sz.Height / 2)
            ' Val gives 0 for empty or non-numeric text, so such cells and true zeros are left
            ' blank. Text such as "12.5" is printed in the format returned by ml.kfa().
            If Val(v1(i)) <> 0 Then
                sz = g.MeasureString(Format(Val(v1(i)), ml.kfa()), objFont, 5000, sf)
                g.DrawString(Format(Val(v1(i)), ml.kfa()), objFont, Brushes.Black, CSng(PLeft + 137 - sz.Width), hlf - sz.Height / 2)
            End If
            If up > 0 And Val(v2(i)) <> 0 Then
                sz = g.MeasureString(Format(Val(v2(i)), ml.kfa()), objFont, 5000, sf)
                g.DrawString(Format(Val(v2(i)), ml.kfa()), objFont, Brushes.Black, CSng(PLeft + 172 - sz.Width), hlf - sz.Height / 2)
            End If
            hlf = hlf + 2.5
            g.DrawLine(objPen, CSng(PLeft), hlf, CSng(PLeft + 180), hlf)
        Next
        ' The total and the bearing results span the storey columns.
        hlf = hlf + 2.5
        ' The total is printed even when it is 0, unlike the item rows above; its row ends at
        ' PTop+65.
        sz = g.MeasureString(Format(Val(Text地耐力重量計.Text), ml.kfa()), objFont, 5000, sf)
        g.DrawString(Format(Val(Text地耐力重量計.Text), ml.kfa()), objFont, Brushes.Black, CSng(PLeft + 172 - sz.Width), hlf - sz.Height / 2)
        hlf = hlf + 2.5
        g.DrawLine(objPen, CSng(PLeft), hlf, CSng(PLeft + 180), hlf)
        hlf = hlf + 2.5
        sz = g.MeasureString(Label290.Text, objFont, 5000, sf)
        g.DrawString(Label290.Text, objFont, Brushes.Black, CSng(PLeft + 3), hlf - sz.Height / 2)
        sz = g.MeasureString(Text地耐力平家.Text, objFont, 5000, sf)
        ' The bearing results are printed as raw text, not through Val and Format.
        g.DrawString(Text地耐力平家.Text, objFont, Brushes.Black, CSng(PLeft + 172 - sz.Width), hlf - sz.Height / 2)
        hlf = hlf + 2.5
        g.DrawLine(objPen, CSng(PLeft), hlf, CSng(PLeft + 180), hlf)
        hlf = hlf + 2.5
        sz = g.MeasureString(Label289.Text, objFont, 5000, sf)
        g.DrawString(Label289.Text, objFont, Brushes.Black, CSng(PLeft + 3), hlf - sz.Height / 2)
        sz = g.MeasureString(Text地耐力その他.Text, objFont, 5000, sf)
        g.DrawString(Text地耐力その他.Text, objFont, Brushes.Black, CSng(PLeft + 172 - sz.Width), hlf - sz.Height / 2)
        hlf = hlf + 2.5
        objPen.Width = 0.3
        g.DrawLine(objPen, CSng(PLeft), hlf, CSng(PLeft + 180), hlf)
        ' The vertical rules come last because the table's bottom is only known now. With the 5 mm
        ' heading, nine 5 mm rows, the total and two result rows, hlf ends at PTop+75.
        g.DrawLine(objPen, CSng(PLeft), top, CSng(PLeft), hlf)
        g.DrawLine(objPen, CSng(PLeft + 180), top, CSng(PLeft + 180), hlf)
        objPen.Width = 0.1
        ' The inner rules at 105 and 140 mm separate the caption column from the two value
        ' columns.
        g.DrawLine(objPen, CSng(PLeft + 105), top, CSng(PLeft + 105), hlf)
        g.DrawLine(objPen, CSng(PLeft + 140), top, CSng(PLeft + 140), hlf)
        ' Exit Sub keeps a normal run from falling into the error label.
        Exit Sub
PRTERR:
        ' Error mark: the text from ml.nxn() in 72-point bold gray. It is centred at 105 mm from
        ' the page origin rather than from PLeft, and at PTop+140 vertically.
        objFont = New Font(ml.Ό(), 72, FontStyle.Bold)
        sz = g.MeasureString(ml.nxn(), objFont, 5000, sf)
        g.DrawString(ml.nxn(), objFont, Brushes.Gray, CSng(105 - sz.Width / 2), CSng(PTop + 140 - sz.Height / 2))
    End Sub

    ''' <summary>
    ''' The text of the index-1 or index-2 box, or "" for index 0.
    ''' </summary>
    Private Function 階別重量(ByVal t1 As TextBox, ByVal t2 As TextBox, ByVal idx As Integer) As String
        ' Any index other than 1 or 2, negative included, gives empty text, which the print loop's
        ' Val turns into 0 and therefore a blank cell.
        If idx = 1 Then Return t1.Text
        If idx = 2 Then Return t2.Text
        Return ""
    End Function

    ''' <summary>
    ''' Storey-shear section of the mat-foundation print: the storey-shear group (weights, ΣW, α,
    ''' Ai, C, Q and the required wall amounts of every storey) is drawn as it stands on screen,
    ''' scaled to the 180 mm table width below the header at PLeft and PTop.
    ''' </summary>
    Sub プリンタ計算量入力(ByVal g As Graphics)
        Dim bmp As Bitmap
        ' A zero-size group would make the Bitmap constructor throw, so nothing is drawn in that
        ' case.
        If Group層せん断力1.Width <= 0 Or Group層せん断力1.Height <= 0 Then Exit Sub
        bmp = New Bitmap(Group層せん断力1.Width, Group層せん断力1.Height)
        ' DrawToBitmap renders the group and its child controls as they appear on screen.
        Group層せん断力1.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
        g.PageUnit = GraphicsUnit.Millimeter
        ' The height is scaled to keep the aspect ratio. A 600×400 pixel group is drawn 180 mm
        ' wide and 120 mm high, starting 10 mm below mh.PTop.
        g.DrawImage(bmp, CSng(mh.PLeft), CSng(mh.PTop + 10), 180.0!, CSng(180 * bmp.Height / bmp.Width))
        ' The bitmap is released once it has been drawn onto the page.
        bmp.Dispose()
    End Sub

End Class
