Imports System.Drawing.Printing
Imports KabeChk6.ma

Partial Public Class insatu
    Inherits Form
    ''' <summary>
    ''' Sub-page selector inside the current section. Sections use values up to 5 for their own
    ''' pages: cover 1 and contents 2, summary 1 to 5, plan pages 1 to 5, 壁量計算 1 to 5, N値 1 and 2,
    ''' 壁量係数計算 1 and 2, 柱の小径 1 to 3, 斜め 1 and 2. Most labels set it back to 1 when they hand over to
    ''' the next section, and every finishing branch parks it at 100.
    ''' </summary>
    Private 印刷順4_1 As Integer
    ''' <summary>
    ''' Recomputed from zero before each use. It is the largest positive Val(SectionStartPage(k))
    ''' for k from 1 to 30, plus one when 性能床倍率 is ticked. It is a Double because Val returns
    ''' Double, and the Integer 目次ページ数 is widened to Double when the two are compared.
    ''' </summary>
    Private 目次ページカウント As Double
    ''' <summary>
    ''' Only read in this method, never written here. It is the value that the recomputed contents
    ''' count is matched against at every section end and in Case 19.
    ''' </summary>
    Private 目次ページ数 As Integer
    ''' <summary>
    ''' Section index for the Select Case: 1 cover and contents, 2 design summary, 3 plans, 4 立面図, 5
    ''' 壁量計算, 6 壁量係数計算, 7 柱の小径, 8 to 10 the three 軸組 directions, 11 N値, 12 補足説明, 13 to 19 the 性能表示
    ''' sections, and 20 the final contents page. Here it is only raised by one or parked at 100, so
    ''' sections always print in this order.
    ''' </summary>
    Private 表紙印刷順 As Integer
    ''' <summary>
    ''' Integer copy of KenkokuSetugoCount, taken on each pass of the 軸組 loops. It is taken before
    ''' the split code overwrites KenkokuSetugoCount with 25 or writes the full count back, and all
    ''' three branch tests read this copy rather than the field being changed.
    ''' </summary>
    Private KENKOKU_SETUGO_COUNT As Integer
    ''' <summary>
    ''' True once the last part, or the only part, of the current frame line's entry list has been
    ''' set up for drawing. The split code sets it, and choosing the next frame line clears it.
    ''' While it is False, the 軸組 loops go to the page-break step instead of the next-line search.
    ''' </summary>
    Private KENKOKU_SETUGO_FLG As Boolean
    ''' <summary>
    ''' A Single that the 軸組 sections test against zero once a list is complete. Any nonzero value
    ''' stops the next-line search and ends the section with bpn = 1. Nothing in this method assigns
    ''' it.
    ''' </summary>
    Private SETUGO_NASHI As Single
    ''' <summary>
    ''' Set True just before the hardware plan's drawing calls and back to False right after them.
    ''' Within this method it is True only while that page is being drawn.
    ''' </summary>
    Private 金物描画Chk As Boolean
    ''' <summary>
    ''' Set to False after the hardware plan's drawing calls. This method never sets it True.
    ''' </summary>
    Private 耐風描画Chk As Boolean
    ''' <summary>
    ''' String form of CadData column 10 for the wall line being examined. The wall-spec scan
    ''' compares it with ml.kqp().
    ''' </summary>
    Private KabeSyurui As String

    ''' <summary>
    ''' Called by PrintDocument1 (and PrintDocument4) once per page. All progress lives in form-level fields that
    ''' survive between calls. 表紙印刷順 picks the section (Case 1 to 20), 印刷順4_1 and bpk pick
    ''' the sub-page inside it, bpn picks the floor from 1 to Kaidate + 1, and brj and
    ''' YukaKukakuHoko pick the layout variant. Every page label sets these for the next call,
    ''' sets e.HasMorePages and leaves with Exit Sub. Reordering those assignments changes which
    ''' page comes next.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        '*****************************
        'この手続きは印刷時に呼び出されます
        '*****************************
        Dim k As Integer = 0, ii As Integer = 0
        ' The preview dialog's control and toolbar item are looked up by index through
        ' ml.obb() and ml.obc(). TryCast yields Nothing when that control is not a ToolStrip,
        ' and the item is then left alone.
        Dim ツールバー As ToolStrip = TryCast(PrintPreviewDialog1.Controls.Item(ml.obb()), ToolStrip)

        ' The item is disabled here, before any section is chosen, so it is already off on the 直下率
        ' path and on any call that ends in the error handler.
        If ツールバー IsNot Nothing Then
            ツールバー.Items.Item(ml.obc()).Enabled = False
        End If

        ' When stuvwxy is True the form is closed, AP終了Chk is set and Application.Exit is
        ' called. Application.Exit returns to this method, so the code below still runs in
        ' this call.
        If stuvwxy = True Then
            Me.Close()
            AP終了Chk = True
            Application.Exit()
        End If

        ' When Check直下率 is ticked, only the 直下率 plan is printed, one page per floor, skipping
        ' everything in this block. The On Error handler is not installed on that path.
        If Not Check直下率.Checked Then
            ' From here, any runtime error jumps to ErrorPrintPage, which shows a message and
            ' returns. e.HasMorePages starts each page as False, so printing stops unless it
            ' was already set on this call.
            On Error GoTo ErrorPrintPage   'エラーならErrorPrintPageへジャンプする

            ' This loop only picks a section. A Case whose checkbox is clear bumps 表紙印刷順, and
            ' the loop tries the next Case in the same call. A ticked Case jumps to its label,
            ' and the label returns from the method. Example: with only the cover and 立面図
            ' ticked and 平面図Ａ３ clear, Cases 2 and 3 are passed over in the call that reaches
            ' Case 4.
            While True
                ' 書式設定7 runs at the top of every pass, including passes for sections that are
                ' skipped. Each page label therefore starts from the state 書式設定7 leaves, unless it
                ' calls another 書式設定 routine first.
                Call 書式設定7()

                ' Within this method 表紙印刷順 is only raised by one or set to 100. Sections are
                ' therefore visited strictly in Case order, and a section skipped once is not
                ' revisited in the same job.
                Select Case 表紙印刷順
                    Case 1  '表紙印刷
                        ' The same item is disabled again at every section and page label, so
                        ' it stays disabled whichever path a page takes.
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' 印刷順4_1 = 1 is the cover and 2 the first contents page. With the
                        ' cover clear and the contents ticked, the contents page is printed
                        ' directly.
                        If Check表紙.Checked = True Then
                            If 印刷順4_1 = 1 Then
                                GoTo Print_Page1
                            ElseIf 印刷順4_1 = 2 Then
                                GoTo Print_Page2
                            End If
                        ElseIf Check表紙.Checked = False And Check目次印刷.Checked = True Then
                            ' This branch does not test 印刷順4_1. With the cover clear, the first
                            ' call of the job goes straight to the contents page.
                            GoTo Print_Page2
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 2  '設計概要書印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If
                        ' Design summary sub-pages: 1 main, 2 耐力壁仕様, 3 特殊壁仕様, 4 準耐力壁等, 5
                        ' 地震時壁量係数.
                        If Check設計概要.Checked = True Then
                            ' Case 2 is revisited once per summary sub-page. 表紙印刷順 stays at 2
                            ' until the last ticked sub-page hands over to the plans or finishes
                            ' the job.
                            If 印刷順4_1 = 1 Then
                                GoTo Print_Page1_1
                            ElseIf 印刷順4_1 = 2 Then
                                GoTo Print_Page2_1
                            ElseIf 印刷順4_1 = 3 Then
                                GoTo Print_Page3_1
                            ElseIf 印刷順4_1 = 4 Then
                                GoTo Print_Page4_1
                            ElseIf 印刷順4_1 = 5 Then
                                GoTo Print_Page5_1
                            End If
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    ' Case 3 has two modes. Without 平面図Ａ３ the plans are drawn page by page,
                    ' selected by 印刷順4_1. With it, no plan is drawn; page numbers are reserved,
                    ' and then the follow-on pages (壁率比, 床面積, 柱負担面積) are drawn through their own
                    ' labels.
                    Case 3  '平面図印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Shutdown check on stuuwxy, as at the top. The Case still runs after
                        ' Application.Exit returns.
                        If stuuwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        ' bre is set True on every visit to Case 3, including visits that draw
                        ' nothing. Nothing in this method sets it back.
                        bre = True
                        ' 平面図Ａ３ switches this section to counting plan pages; the plans
                        ' themselves are not drawn here.
                        If Check平面図Ａ３.Checked = False Then
                            ' In non-A3 mode, a clear 平面図 skips the whole plan section, follow-on
                            ' pages included, because the Else branch only raises 表紙印刷順.
                            If Check平面図.Checked = True Then
                                ' The main plan sets value 2 after its last floor when the second
                                ' plan set (B1) applies. Values 3, 4 and 5 are the follow-on pages
                                ' chosen after the main plan, B1 or B2.
                                If 印刷順4_1 = 2 Then
                                    GoTo 平面図B1
                                ElseIf 印刷順4_1 = 3 Then
                                    GoTo 平面図B2
                                ElseIf 印刷順4_1 = 4 Then
                                    ' Only KeisanHoho 11 with 建物重量選択Chk keeps bpk as set by
                                    ' the caller and so can start with the per-floor stage 1.
                                    ' Otherwise bpk is forced to 2, and the page jumps
                                    ' straight to the single stage-2 page.
                                    If KeisanHoho = 11 And 建物重量選択Chk = True Then
                                        GoTo 平面図床面積
                                    Else
                                        bpk = 2
                                        ' In this mode, every label that chooses sub-page 4 sets
                                        ' bpn = 1 first. The single stage-2 page is therefore
                                        ' drawn with bpn = 1, and bpn is forced to Kaidate + 1
                                        ' only afterwards.
                                        GoTo 平面図床面積
                                    End If
                                ElseIf 印刷順4_1 = 5 Then
                                    GoTo 平面図柱負担面積
                                Else
                                    ' Any other value draws the main plan, including the 1 left by
                                    ' the summary pages. The main plan label moves 印刷順4_1 on only
                                    ' after its last floor, so calls for earlier floors also land
                                    ' here.
                                    GoTo 平面図印刷
                                End If
                            Else
                                表紙印刷順 = 表紙印刷順 + 1
                            End If
                        Else
                            ' In A3 plan mode this section draws no plan pages. If nothing
                            ' after the plans is ticked, not even the contents page, the job
                            ' ends in this call.
                            If Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                                ' This all-clear list leaves out 平面図 and 14床面積, and also the
                                ' follow-on boxes 壁率比, 面積壁長ライン図 and 柱負担面積図. It holds every later
                                ' section plus the contents page.
                                bph = 100
                                表紙印刷順 = 100
                                bpk = 100
                                印刷順4_1 = 100
                                bpn = 100
                                brj = 100
                                YukaKukakuHoko = 100
                                RunningPageNo = 1
                                ' Finishing pattern used throughout. Every counter is parked
                                ' at 100, which no Case handles, and RunningPageNo returns to 1. The
                                ' preview dialog is then pointed at PrintDocument4, so printing
                                ' from the preview prints PrintDocument4; its BeginPrint starts
                                ' the counters again and its PrintPage runs this handler.
                                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                                e.HasMorePages = False
                                ' Cleared so that a split list left in progress does not carry
                                ' into the next job.
                                bqg = 0
                                ' Returning here means no page numbers are reserved and no
                                ' follow-on page is chosen.
                                Exit Sub
                            End If

                            ' Re-entry after an A3 follow-on page resumes at 3 (壁率比), 4 (床面積)
                            ' or 5 (柱負担面積). Values 1 and 2 fall through to the page
                            ' reservation below.
                            If 印刷順4_1 = 3 Then
                                ' Resuming at 3, 4 or 5 bypasses the reservation below. The
                                ' Kaidate + 1 pages are therefore reserved once per run of the
                                ' section, not once per follow-on page or floor.
                                GoTo 平面図B2
                            ElseIf 印刷順4_1 = 4 Then
                                GoTo 平面図床面積
                            ElseIf 印刷順4_1 = 5 Then
                                GoTo 平面図柱負担面積
                            End If
                            ' SectionStartPage(1) is taken only on the first pass, and here it is RunningPageNo itself,
                            ' whereas 平面図印刷 stores RunningPageNo - 1. RunningPageNo then skips one page per floor
                            ' for the plans that are not drawn here; Kaidate = 1 adds 2.
                            If 印刷順4_1 <= 2 And SectionStartPage(1) = 0 Then
                                ' Example: RunningPageNo 5 and Kaidate 1 store SectionStartPage(1)
                                ' = 5 and move RunningPageNo to 7. It becomes 9 when the second
                                ' set below is also reserved.
                                SectionStartPage(1) = RunningPageNo
                            End If
                            RunningPageNo = RunningPageNo + Kaidate + 1

                            ' KeisanHoho 11 or 12 with 準耐力壁有Flg reserves a second set, matching
                            ' the extra 平面図B1 pages of the drawn path. Example: Kaidate = 1
                            ' then reserves 4 pages in all.
                            If (KeisanHoho = 11 Or KeisanHoho = 12) And 準耐力壁有Flg = True Then
                                RunningPageNo = RunningPageNo + Kaidate + 1
                            End If

                            ' Only the first ticked follow-on page is picked here. Each one
                            ' chains to the later ones once its last floor is done.
                            If Check壁率比.Checked = True And Check14床面積.Checked = True Then
                                印刷順4_1 = 3 '平面図壁量率ページ
                                ' Setting 印刷順4_1 before the jump lets every later call of this
                                ' section resume at this page through the checks above.
                                GoTo 平面図B2
                            ElseIf Check面積壁長ライン図.Checked = True Then
                                印刷順4_1 = 4 '床面積算定図ページ
                                GoTo 平面図床面積
                            ElseIf Check柱負担面積図.Checked = True Then
                                印刷順4_1 = 5 '柱負担面積図ページ
                                GoTo 平面図柱負担面積
                            Else
                                表紙印刷順 = 表紙印刷順 + 1
                            End If
                        End If

                    Case 4  '立面図印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If
                        ' 立面図 takes a single page per job. Its label then hands over to Case 5 or
                        ' finishes the job.
                        If Check立面図.Checked = True Then
                            GoTo 立面図印刷順
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 5  '壁計算表印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Shutdown check on stuvvxy; the rest of the Case still runs
                        ' afterwards.
                        If stuvvxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        ' 壁量計算 sub-pages: 1 X per floor, 2 Y with two pages per floor, 3
                        ' balance, 4 detail per floor, 5 準耐力壁等.
                        If Check壁量計算.Checked = True Then
                            ' Sub-page 1 is reached with 印刷順4_1 = 1 from the previous section's
                            ' hand-over. Each later value is set by the label that ran before it.
                            If 印刷順4_1 = 1 Then
                                GoTo 壁量計算Ｘ
                            ElseIf 印刷順4_1 = 2 Then
                                GoTo 壁量計算Ｙ
                            ElseIf 印刷順4_1 = 3 Then
                                GoTo 壁量計算バランス
                            ElseIf 印刷順4_1 = 4 Then
                                ' boz is the larger of bqr and bqs, plus the larger of bqt
                                ' and bqu, for this floor. Above 36 the detail goes on two
                                ' pages. Example: bqr 20, bqs 15, bqt 18 and bqu 10 give 20
                                ' + 18 = 38, so 詳細1 and then 詳細２ are printed.
                                If bqr(bpn) > bqs(bpn) Then
                                    boz = bqr(bpn)
                                Else
                                    boz = bqs(bpn)
                                End If
                                If bqt(bpn) > bqu(bpn) Then
                                    boz = boz + bqt(bpn)
                                Else
                                    boz = boz + bqu(bpn)
                                End If
                                ' A total of exactly 36 still fits on one page. Only 37 and above
                                ' split the floor's detail over two pages.
                                If boz > 36 Then
                                    If bpk = 1 Then
                                        GoTo 壁量計算納まり詳細1
                                    Else
                                        GoTo 壁量計算納まり詳細２
                                    End If
                                Else
                                    ' A floor at 36 or below gets both detail drawings on one page
                                    ' through 壁量計算納まり詳細.
                                    GoTo 壁量計算納まり詳細
                                End If
                            ElseIf 印刷順4_1 = 5 Then
                                GoTo 壁量計算準耐力壁等
                            End If
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 6  '壁量係数計算表
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Shutdown check on stuvxxy; the rest of the Case still runs
                        ' afterwards.
                        If stuvxxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check壁量係数計算.Checked = True Then
                            ' This label draws one or two pages and keeps track of them through
                            ' 印刷順4_1, not bpk.
                            GoTo 壁量係数計算
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 7  '柱径算定印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Case 7 tests the same stuvxxy flag as Case 6 and Case 16.
                        If stuvxxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check柱の小径.Checked = True Then
                            ' 柱の小径 takes up to three calls and steps 印刷順4_1 through 1, 2 and 3.
                            ' Case 7 stays selected until the last of them.
                            GoTo 柱の小径
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 8  '軸組断面図x印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Shutdown check on sttvwxy, shared with Cases 9, 10 and 17.
                        If sttvwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check軸組Ｘ方向.Checked = True Then
                            ' The X frame section can take many calls. Each one returns through
                            ' Case 8 with 表紙印刷順 kept, and YTori holds the frame line reached so
                            ' far.
                            GoTo 軸組Ｘ方向
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 9  '軸組断面図y印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        If sttvwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check軸組Ｙ方向.Checked = True Then
                            ' Mirrors Case 8. Here XTori holds the frame line reached so far.
                            GoTo 軸組Ｙ方向
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 10  '軸組断面図鉛直斜め材印刷
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If
                        If sttvwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If
                        If Check軸組斜め方向.Checked = True Then
                            ' Case 10 is revisited for every frame page. 印刷順4_1 stays at 2 after
                            ' the plan page until the section hands over.
                            GoTo 軸組鉛直斜め材
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 11  'N値計算
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Shutdown check on stuwwxy, shared with Cases 12 and 18.
                        If stuwwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        ' N値 sub-pages: 印刷順4_1 = 1 is the table (金物一覧表) and 2 the hardware
                        ' plan (平面図金物). With 金物一覧表 clear, 1 goes straight to the plan.
                        If Check平面図Ａ３.Checked = False Then
                            If CheckＮ値一覧.Checked = True Then
                                ' With both sub-page boxes clear, a ticked N値一覧 still prints
                                ' nothing, and the loop moves on.
                                If Check金物一覧表.Checked = False And Check平面図金物.Checked = False Then
                                    表紙印刷順 = 表紙印刷順 + 1
                                Else
                                    ' When both sub-pages are ticked, value 1 goes to the table
                                    ' first. The table's last floor sets 2, and the second branch
                                    ' then draws the hardware plan.
                                    If 印刷順4_1 = 1 And Check金物一覧表.Checked = True Then
                                        GoTo N値計算印刷
                                    ElseIf (印刷順4_1 = 1 Or 印刷順4_1 = 2) And Check平面図金物.Checked = True Then
                                        GoTo 平面図柱頭柱脚接合金物設置図
                                    End If
                                End If
                            Else
                                表紙印刷順 = 表紙印刷順 + 1
                            End If
                        Else
                            ' In A3 plan mode the hardware plan is not drawn. SectionStartPage(30) takes RunningPageNo
                            ' - 1 and RunningPageNo skips Kaidate + 1 pages. SectionStartPage(30) is overwritten here
                            ' rather than set once.
                            If CheckＮ値一覧.Checked = True Then
                                If Check金物一覧表.Checked = False And Check平面図金物.Checked = False Then
                                    表紙印刷順 = 表紙印刷順 + 1
                                Else
                                    ' In A3 mode the N値 table is still drawn on its own pages.
                                    ' Only the hardware plan is replaced by a page reservation.
                                    If Check金物一覧表.Checked = True And 印刷順4_1 = 1 Then
                                        GoTo N値計算印刷
                                    ElseIf Check金物一覧表.Checked = False And 印刷順4_1 = 1 Then
                                        ' No page is drawn on this branch. The section moves
                                        ' on in the same call after reserving the numbering.
                                        SectionStartPage(30) = RunningPageNo - 1
                                        ' Example: RunningPageNo 12 and Kaidate 1 give
                                        ' SectionStartPage(30) = 11 and RunningPageNo 14.
                                        RunningPageNo = RunningPageNo + Kaidate + 1
                                        表紙印刷順 = 表紙印刷順 + 1
                                    ElseIf Check平面図金物.Checked = True And 印刷順4_1 = 2 Then
                                        SectionStartPage(30) = RunningPageNo - 1
                                        RunningPageNo = RunningPageNo + Kaidate + 1
                                        表紙印刷順 = 表紙印刷順 + 1
                                    End If
                                End If
                            Else
                                表紙印刷順 = 表紙印刷順 + 1
                            End If
                        End If

                    Case 12  '補足説明
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        If stuwwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check補足説明.Checked = True Then
                            ' 補足説明 is a single page. The label then moves on or finishes the job.
                            GoTo 補足説明
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 13  '性能表示の水平構面
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Each shutdown check reads one of six flags. Case 13 shares stuvwxy with
                        ' the top of the method and with Case 19.
                        If stuvwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check性能水平構面.Checked = True Then
                            GoTo 性能水平構面
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 14  '性能表示の床区画
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Case 14 shares the stuuwxy check with Case 3.
                        If stuuwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check性能床区画.Checked = True Then
                            GoTo 性能床区画
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 15  '性能表示の水平構面仕様
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Case 15 shares the stuvvxy check with Case 5.
                        If stuvvxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check性能水平構面仕様.Checked = True Then
                            GoTo 性能水平構面仕様
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 16  '性能表示の性能耐力壁線
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        ' Case 16 shares the stuvxxy check with Cases 6 and 7.
                        If stuvxxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check性能耐力壁線.Checked = True Then
                            GoTo 性能耐力壁線
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 17  '性能表示の火打構面
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        If sttvwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        ' Only Kaidate values 0 and 1 are tested against HiutiUMU. Any other
                        ' Kaidate goes to the label whatever HiutiUMU holds.
                        If Check性能火打構面.Checked = True Then
                            ' The section is skipped when HiutiUMU is 0 for every floor. With
                            ' Kaidate = 1 both HiutiUMU(1) and HiutiUMU(2) must be 0; with
                            ' Kaidate = 0 only HiutiUMU(1) is checked.
                            If Kaidate = 1 And HiutiUMU(2) = 0 And HiutiUMU(1) = 0 Then
                                表紙印刷順 = 表紙印刷順 + 1
                            ElseIf Kaidate = 0 And HiutiUMU(1) = 0 Then
                                表紙印刷順 = 表紙印刷順 + 1
                            Else
                                GoTo 性能火打構面
                            End If
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 18 '性能表示の胴差通し柱
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        If stuwwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check性能胴差通し柱.Checked = True Then
                            ' SectionStartPage(18) is stored as RunningPageNo here, before the label runs. The RunningPageNo - 1
                            ' assignment at 性能胴差通し柱 is therefore skipped on this path.
                            If SectionStartPage(18) = 0 Then
                                ' Example: RunningPageNo 20 stores 20 here, where the label itself
                                ' would have stored 19.
                                SectionStartPage(18) = RunningPageNo
                            End If

                            GoTo 性能胴差通し柱
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 19  '性能表示の床倍率
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If

                        If stuvwxy = True Then
                            Me.Close()
                            AP終了Chk = True
                            Application.Exit()
                        End If

                        If Check性能床倍率.Checked = True Then
                            ' SectionStartPage(17) takes RunningPageNo when 性能床倍率 is ticked. No page is drawn for it
                            ' here; it only adds one to the contents count below.
                            If SectionStartPage(17) = 0 Then
                                SectionStartPage(17) = RunningPageNo
                            End If
                        End If

                        ' Contents check, repeated at the end of most sections. 目次ページカウント is
                        ' the largest positive value in SectionStartPage(1) to SectionStartPage(30), plus one when 性能床倍率
                        ' is ticked. Example: SectionStartPage(3) = 4 and SectionStartPage(6) = 9 with the rest 0 give 9,
                        ' or 10 with 床倍率. If the result differs from 目次ページ数, the run goes on
                        ' towards Case 20 and 目次最終描画. If it is equal, the job ends without
                        ' that page.
                        If Check目次印刷.Checked Then
                            目次ページカウント = 0
                            ' Val turns each slot into a Double. Only slots above 0 can raise the
                            ' running maximum, so slots still at 0 have no effect.
                            For k = 1 To 30
                                If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                                    目次ページカウント = Val(SectionStartPage(k))
                                End If
                            Next

                            If Check性能床倍率.Checked = True Then
                                目次ページカウント = 目次ページカウント + 1
                            End If

                            If 目次ページ数 <> 目次ページカウント Then
                                表紙印刷順 = 表紙印刷順 + 1
                            Else
                                ' The counters are parked as in the other finishing branches, but
                                ' this branch does not clear bqg.
                                bph = 100
                                表紙印刷順 = 100
                                bpk = 100
                                印刷順4_1 = 100
                                bpn = 100
                                brj = 100
                                YukaKukakuHoko = 100
                                RunningPageNo = 1
                                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                                e.HasMorePages = False
                                Exit Sub
                            End If
                        Else
                            表紙印刷順 = 表紙印刷順 + 1
                        End If

                    Case 20  '目次
                        If ツールバー IsNot Nothing Then
                            ツールバー.Items.Item(ml.obc()).Enabled = False
                        End If
                        ' Case 20 prints the final contents page after every section has run
                        ' and recorded its page in SectionStartPage.
                        If Check目次印刷.Checked Then
                            ' The 目次印刷 label parks every counter, clears bqg and shows a message
                            ' box before it returns.
                            GoTo 目次印刷
                        End If
                        ' Reached only when the contents box is clear. Unlike the other finishing
                        ' branches, 表紙印刷順 stays at 20, and bph, bpk, 印刷順4_1, bpn, brj,
                        ' YukaKukakuHoko and bqg are not changed.
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        Exit Sub
                End Select
            End While

            '表紙出力
Print_Page1:
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            表紙描画(e.Graphics)
            ' Remaining-sections test, repeated after most pages. It lists the checkbox of
            ' every later section plus the contents page, and the job ends when all are clear.
            ' 性能床倍率 is in none of these lists. A new section needs its checkbox added to the
            ' list at every earlier page, or the job can end before reaching it.
            If Check設計概要.Checked = False And Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                ' 書式設定8 runs before the counters are parked, as in the summary's non-A3 all-clear
                ' branch.
                Call 書式設定8()
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                Exit Sub
            End If
            ' With the contents ticked, 印刷順4_1 = 2 keeps 表紙印刷順 at 1, so the next call prints
            ' the first contents page.
            If Check目次印刷.Checked = False Then
                表紙印刷順 = 表紙印刷順 + 1
            Else
                印刷順4_1 = 2
            End If
            ' HasMorePages = True asks for another page. The next call enters Case 1 again when
            ' 印刷順4_1 was set to 2, or Case 2 otherwise.
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

' The first contents page, printed before any section. Case 20 prints 目次最終描画 at the end.
Print_Page2:
            '目次印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            目次描画(e.Graphics)
            If Check設計概要.Checked = False And Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                Exit Sub
            End If
            表紙印刷順 = 表紙印刷順 + 1
            印刷順4_1 = 1
            ' 表紙印刷順 + 1 and 印刷順4_1 = 1 start the design summary at its first sub-page on the next
            ' call. If 設計概要 is clear, the loop skips on.
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

' The main summary page. 設計概要描画 draws the frame that all five summary sub-pages share, and the
' body is drawn on top of it.
Print_Page1_1:
            '設計概要書印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            設計概要描画(e.Graphics)
            書式設定2()
            ' SectionStartPage(0) keeps the summary's page number (RunningPageNo - 1) once. SectionStartPage(0) lies outside the
            ' range 1 to 30 scanned for the contents count.
            If SectionStartPage(0) = 0 Then SectionStartPage(0) = RunningPageNo - 1
            設計概要本文描画(e.Graphics)
            ' 書式設定7 runs after the body drawn under 書式設定2. It is the same routine the loop calls
            ' at the start of each pass.
            Call 書式設定7()
            ' Sub-pages follow in a fixed order: 2 耐力壁仕様, 3 特殊壁仕様, 4 準耐力壁等, 5 地震時壁量係数. Each
            ' page goes to the first later one that is ticked, and only the last one moves on
            ' to the plans.
            If Check耐力壁仕様一覧.Checked = True Then
                印刷順4_1 = 2
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If Check特殊壁仕様一覧.Checked = True Then
                印刷順4_1 = 3
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If Check準耐力壁等仕様.Checked = True Then
                印刷順4_1 = 4
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If Check地震時壁量係数.Checked Then
                印刷順4_1 = 5
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' In A3 plan mode, the 平面図 tick is not part of the remaining-sections test. Only
            ' 14床面積 leads into section 3, where plan pages are counted rather than drawn.
            If Check平面図Ａ３.Checked Then
                ' In A3 mode, 14床面積 sends the run to Case 3 with 印刷順4_1 = 2. Case 3 then reserves
                ' the plan pages and chooses the follow-on pages.
                If Check14床面積.Checked = True Then
                    印刷順4_1 = 2
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' The summary's own slot 0 is outside this scan. With no earlier slot set and
                    ' 性能床倍率 clear, the count is 0.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        ' With the counts differing, the next call enters Case 3, whose A3 branch
                        ' reserves the plan page numbers first and so raises the count that Case
                        ' 19 will later compute.
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    ' 印刷順4_1 = 1 reaches Case 3's A3 branch, which treats 1 the same as 2 and
                    ' reserves the plan pages.
                    e.HasMorePages = True  'ページあまりあり
                End If
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                ' The non-A3 all-clear list includes 平面図, because in this mode the plans are
                ' drawn.
                Call 書式設定8()
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                表紙印刷順 = 表紙印刷順 + 1
                印刷順4_1 = 1
                ' Non-A3 hand-over. The next call enters Case 3 with 印刷順4_1 = 1, which draws the
                ' main plan if 平面図 is ticked.
                e.HasMorePages = True  'ページあまりあり
            End If
            Exit Sub

' k and KabeSiyoCount, both built below, choose between a one-page layout and a continuation
' layout for this sub-page.
Print_Page2_1:
            '設計概要書　耐力壁仕様
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' k ends as one past the highest index, 0 to 19, whose KabeYoso(ii, 6) is
            ' positive; it is not a count of them. Example: positive entries at 0, 3 and 7
            ' give k = 8. It stays 0 when 特殊壁仕様一覧 is clear.
            k = 0
            If Check特殊壁仕様一覧.Checked = True Then
                For ii = 0 To 19
                    If Val(KabeYoso(ii, 6)) > 0 Then
                        k = ii + 1
                    End If
                Next
            End If

            ' Collects distinct wall specifications from CAD lines of type 4 into KabeSiyoDB
            ' rows 1 to 30, keyed by columns 9, 10 and 11. KabeSiyoCount is not cleared here.
            ' Specs already held are matched by the duplicate check and are not added again on
            ' later calls.
            For ii = 1 To LineCount
                If CadData(ii, 0) = 4 Then
                    ' While no specs are held, the duplicate search is skipped, so the first
                    ' type-4 line is always a candidate.
                    If KabeSiyoCount > 0 Then
                        '壁仕様確認
                        For m As Object = 1 To KabeSiyoCount
                            ' A line counts as a duplicate only when all three columns match.
                            ' Example: two lines equal in columns 9 and 10 but different in column
                            ' 11 give two rows.
                            If KabeSiyoDB(m, 0) = CadData(ii, 9) And KabeSiyoDB(m, 1) = CadData(ii, 10) And KabeSiyoDB(m, 2) = CadData(ii, 11) Then
                                ' GoTo 次の線 lands just before Next, so the outer loop moves on to
                                ' the next CAD line.
                                GoTo 次の線
                            End If
                        Next
                    End If
                    ' CStr is applied first, so the column is compared as text with ml.kqp().
                    KabeSyurui = CStr(CadData(ii, 10))
                    ' Lines whose column 10 equals ml.kqp() and whose column 15 is positive
                    ' are left out of the list.
                    If KabeSyurui = ml.kqp() And Val(CadData(ii, 15)) > 0 Then
                    Else
                        ' The count is raised before the capacity test, which is why the overflow
                        ' case has to set it back to 30.
                        KabeSiyoCount = KabeSiyoCount + 1
                        ' Capacity is 30 rows. The 31st distinct spec is not stored, the count
                        ' is held at 30, and the scan stops, so later CAD lines are not
                        ' examined.
                        If KabeSiyoCount > 30 Then
                            KabeSiyoCount = 30
                            Exit For
                        Else
                            ' Stored rows run from 1 to KabeSiyoCount; this method never writes
                            ' row 0.
                            KabeSiyoDB(KabeSiyoCount, 0) = CadData(ii, 9)
                            KabeSiyoDB(KabeSiyoCount, 1) = CadData(ii, 10)
                            KabeSiyoDB(KabeSiyoCount, 2) = CadData(ii, 11)
                        End If
                    End If
                End If
次の線:
            Next

            ' Everything fits one page when both lists have at most 10 entries and together at
            ' most 20. Example: 8 specs and k = 6 give 14 and fit, but 12 specs do not. On
            ' this path, sub-page 3 is not chosen next; the following page is 4, 5 or a later
            ' section.
            If KabeSiyoCount <= 10 And k <= 10 And (KabeSiyoCount + k) <= 20 Then
                ' The frame is drawn here, not at the top of the label; the CAD scan above draws
                ' nothing.
                Call 設計概要描画(e.Graphics)
                Call 書式設定13()
                Call 耐力壁仕様表描画(e.Graphics)
                Call 書式設定7()
                If Check準耐力壁等仕様.Checked = True Then
                    印刷順4_1 = 4
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check地震時壁量係数.Checked Then
                    印刷順4_1 = 5
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                ' The rest of this branch is the same hand-over as at the end of the main summary
                ' page.
                If Check平面図Ａ３.Checked Then
                    If Check14床面積.Checked = True Then
                        印刷順4_1 = 2
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                        目次ページカウント = 0
                        ' k's value from the list sizes is no longer read after the fit test, so
                        ' this loop reuses k as its index.
                        For k = 1 To 30
                            If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                                目次ページカウント = Val(SectionStartPage(k))
                            End If
                        Next
                        If Check性能床倍率.Checked = True Then
                            目次ページカウント = 目次ページカウント + 1
                        End If
                        If 目次ページ数 <> 目次ページカウント Then
                            印刷順4_1 = 1
                            表紙印刷順 = 表紙印刷順 + 1
                            e.HasMorePages = True  'ページあまりあり
                        Else
                            bph = 100
                            表紙印刷順 = 100
                            bpk = 100
                            印刷順4_1 = 100
                            bpn = 100
                            brj = 100
                            YukaKukakuHoko = 100
                            RunningPageNo = 1
                            PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                            e.HasMorePages = False
                            bqg = 0
                        End If
                    Else
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    End If
                ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    表紙印刷順 = 表紙印刷順 + 1
                    印刷順4_1 = 1
                    e.HasMorePages = True  'ページあまりあり
                End If
                ' Exit Sub keeps the continuation layout below from running after the one-page
                ' layout.
                Exit Sub
            End If

            ' Layout used when the lists do not fit. 耐力壁仕様続き描画 draws a continuation, after
            ' which sub-page 3 follows if 特殊壁仕様一覧 is ticked.
            Call 設計概要描画(e.Graphics)
            Call 書式設定12()
            Call 耐力壁仕様続き描画(e.Graphics)
            ' This path ends with 書式設定8, while the one-page layout above ends with 書式設定7.
            Call 書式設定8()
            If Check特殊壁仕様一覧.Checked = True Then
                印刷順4_1 = 3
                e.HasMorePages = True  'ページあまりあり
            ElseIf Check準耐力壁等仕様.Checked = True Then
                印刷順4_1 = 4
                e.HasMorePages = True  'ページあまりあり
            ElseIf Check地震時壁量係数.Checked Then
                印刷順4_1 = 5
                e.HasMorePages = True  'ページあまりあり
            ElseIf Check平面図Ａ３.Checked = True Then
                If Check14床面積.Checked = True Then
                    印刷順4_1 = 2
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then '性能表示-床倍率　チェックボックス
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                表紙印刷順 = 表紙印刷順 + 1
                印刷順4_1 = 1
                e.HasMorePages = True  'ページあまりあり
            End If
            ' Every branch above sets HasMorePages before this shared Exit Sub.
            Exit Sub

' 特殊壁仕様 is a single page. 書式設定11 is applied between the frame and the table.
Print_Page3_1:
            '設計概要　特殊壁仕様　印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            設計概要描画(e.Graphics)
            書式設定11()
            特殊壁仕様描画(e.Graphics)
            書式設定7()
            ' From here the chain looks only at sub-pages 4 and 5, and then at the hand-over to
            ' the plans.
            If Check準耐力壁等仕様.Checked = True Then
                印刷順4_1 = 4
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If Check地震時壁量係数.Checked Then
                印刷順4_1 = 5
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If Check平面図Ａ３.Checked = True Then
                If Check14床面積.Checked = True Then
                    印刷順4_1 = 2
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                表紙印刷順 = 表紙印刷順 + 1
                印刷順4_1 = 1
                e.HasMorePages = True  'ページあまりあり
            End If
            Exit Sub

' Sub-page 4 draws 準耐力壁等 under 書式設定4. It can hand over only to sub-page 5 or to the next section.
Print_Page4_1:
            '設計概要書　準耐力壁等　印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            設計概要描画(e.Graphics)
            書式設定4()
            準耐力壁等描画(e.Graphics)
            書式設定7()
            If Check地震時壁量係数.Checked Then
                印刷順4_1 = 5
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If Check平面図Ａ３.Checked = True Then
                If Check14床面積.Checked = True Then
                    印刷順4_1 = 2
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then '性能表示-床倍率　チェックボックス
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                表紙印刷順 = 表紙印刷順 + 1
                印刷順4_1 = 1
                e.HasMorePages = True  'ページあまりあり
            End If
            Exit Sub

' Sub-page 5 is the last summary page. Its table may take several calls, and no other sub-page
' follows it.
Print_Page5_1:
            '設計概要書　地震時壁量係数印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If
            設計概要描画(e.Graphics)
            書式設定6()
            ' KeisanHoho 11 with 建物重量選択Chk draws the first variant. Every other combination draws
            ' the second.
            If KeisanHoho = 11 And 建物重量選択Chk = True Then
                地震時壁量係数描画1(e.Graphics)
                ' When bpn equals 5 after the draw call, 印刷順4_1 stays at 5. The next call
                ' prints another page of this table before moving on.
                If bpn = 5 Then
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
            Else
                地震時壁量係数描画2(e.Graphics)
                ' Both variants use the same bpn = 5 signal to ask for another page of the table.
                If bpn = 5 Then
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
            End If
            書式設定7()
            ' In A3 mode the summary always ends here. It goes to section 3 when 14床面積 is
            ' ticked, and otherwise either finishes or moves to the next section.
            If Check平面図Ａ３.Checked = True Then
                If Check14床面積.Checked = True Then
                    印刷順4_1 = 2
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                    ' Returning here keeps the A3 all-clear tests below from running once the
                    ' hand-over to section 3 is set.
                    Exit Sub
                End If
                If Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
                Exit Sub
            End If
            If Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf Check平面図.Checked = False And Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                表紙印刷順 = 表紙印刷順 + 1
                印刷順4_1 = 1
                e.HasMorePages = True  'ページあまりあり
            End If
            Exit Sub

平面図印刷:
            '平面図印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            平面図見出し描画(e.Graphics)
            ' Only the first plan page records the slot. Later floors find it already nonzero.
            If SectionStartPage(1) = 0 Then
                SectionStartPage(1) = RunningPageNo - 1
            End If
            図要素描画13(e.Graphics)
            図要素描画03(e.Graphics)
            図要素描画04(e.Graphics)
            図要素描画01(e.Graphics)
            図要素描画02(e.Graphics)
            図要素描画05(e.Graphics)
            図要素描画06(e.Graphics)
            図要素描画07(e.Graphics)
            図要素描画08(e.Graphics)
            図要素描画09(e.Graphics)
            図要素描画10(e.Graphics)
            図要素描画11(e.Graphics)
            図要素描画12(e.Graphics)
            書式設定1()
            ' After the last floor, the follow-on plan pages are tried in order: B1
            ' (KeisanHoho 11 or 12 with 準耐力壁有Flg), then 3 壁率比, 4 床面積 and 5 柱負担面積. Each later
            ' label checks only the ones after it, so a new page type must be added to every
            ' earlier chain.
            If bpn = Kaidate + 1 Then
                ' bpn goes back to 1 before any follow-on is chosen, so each follow-on page type
                ' starts at floor 1.
                bpn = 1
                ' Example: KeisanHoho 12 with 準耐力壁有Flg and Kaidate 1 gives main floor 1, main
                ' floor 2, then B1 floor 1 and B1 floor 2. These are the same four pages the A3
                ' reservation sets aside.
                If (KeisanHoho = 11 Or KeisanHoho = 12) And 準耐力壁有Flg = True Then
                    ' bpk = 1 is set with each choice. The B2 page's extra drawing and 床面積 stage 1
                    ' both test it.
                    bpk = 1
                    印刷順4_1 = 2
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check壁率比.Checked = True And Check14床面積.Checked = True Then
                    bpk = 1
                    印刷順4_1 = 3
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check面積壁長ライン図.Checked = True Then
                    bpk = 1
                    印刷順4_1 = 4
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check柱負担面積図.Checked = True Then
                    bpk = 1
                    印刷順4_1 = 5
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                ' Plan-section all-clear list. 平面図 and the follow-on boxes are not in it, since
                ' the follow-on boxes were tested just above.
                If Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 1, recorded on the first main plan page, is already part of this scan.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
                Exit Sub
            End If
            ' Floors below the last advance by one and keep 印刷順4_1, so the next call returns here
            ' through Case 3.
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

平面図B1:
            '平面図　２頁目　印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' bph = 2 is set before the heading is drawn and stays at 2 when the page ends. The
            ' hardware plan sets it to 1 and the finishing branches to 100.
            bph = 2
            平面図見出し描画(e.Graphics)
            書式設定1()
            ' bta is True only around this page's calls, from 書式設定13 through 図要素描画12.
            bta = True
            書式設定13()
            平面図2枠描画(e.Graphics)
            図要素描画03(e.Graphics)
            図要素描画04(e.Graphics)
            図要素描画01(e.Graphics)
            図要素描画02(e.Graphics)
            図要素描画06(e.Graphics)
            図要素描画09(e.Graphics)
            図要素描画10(e.Graphics)
            図要素描画12(e.Graphics)
            bta = False
            ' The same floor loop as the main plan. B1 does not offer itself again and goes on
            ' to 3, 4 or 5.
            If bpn = Kaidate + 1 Then
                bpn = 1
                ' Example: with 壁率比 and 14床面積 both ticked, B2 comes next. With 14床面積 clear, a
                ' ticked 壁率比 alone is passed over.
                If Check壁率比.Checked = True And Check14床面積.Checked = True Then
                    bpk = 1
                    印刷順4_1 = 3
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check面積壁長ライン図.Checked = True Then
                    bpk = 1
                    印刷順4_1 = 4
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check柱負担面積図.Checked = True Then
                    bpk = 1
                    印刷順4_1 = 5
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' B1 records no slot of its own; the scan sees slot 1 from the main plan.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
                Exit Sub
            End If
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

平面図B2:
            '壁量率一覧表　印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' This page draws only when both 壁率比 and 14床面積 are ticked; every route into it
            ' checks both first.
            If Check壁率比.Checked = True And Check14床面積.Checked = True Then
                ' brj is set to 1 on every B2 page before drawing, so a value left by an earlier
                ' page does not reach these calls.
                brj = 1
                平面図A3見出し描画(e.Graphics)
                図要素描画13(e.Graphics)
                ' bri is True only while B2's element calls run, from 図要素描画03 through 図要素描画12.
                bri = True
                図要素描画03(e.Graphics)
                図要素描画01(e.Graphics)
                図要素描画02(e.Graphics)
                図要素描画05(e.Graphics)
                図要素描画16(e.Graphics)
                図要素描画10(e.Graphics)
                ' From the second floor on, bpk is 1 because the floor step below sets it. Only
                ' the first floor depends on the value bpk had on arrival.
                If bpk = 1 Then
                    図要素描画15(e.Graphics)
                End If
                図要素描画12(e.Graphics)
                bri = False
                If bpn = Kaidate + 1 Then
                    bpn = 1
                    印刷順4_1 = 1
                    bpk = 1
                    ' After B2, only sub-pages 4 and 5 remain in the plan chain.
                    If Check面積壁長ライン図.Checked = True Then
                        bpk = 1
                        印刷順4_1 = 4
                        e.HasMorePages = True  'ページあまりあり
                    ElseIf Check柱負担面積図.Checked = True Then
                        bpk = 1
                        印刷順4_1 = 5
                        e.HasMorePages = True  'ページあまりあり
                    ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                        目次ページカウント = 0
                        ' B2 records no slot. In A3 mode slot 1 comes from the reservation in Case
                        ' 3, and otherwise from the main plan.
                        For k = 1 To 30
                            If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                                目次ページカウント = Val(SectionStartPage(k))
                            End If
                        Next
                        If Check性能床倍率.Checked = True Then
                            目次ページカウント = 目次ページカウント + 1
                        End If
                        If 目次ページ数 <> 目次ページカウント Then
                            印刷順4_1 = 1
                            表紙印刷順 = 表紙印刷順 + 1
                            e.HasMorePages = True  'ページあまりあり
                        Else
                            bph = 100
                            表紙印刷順 = 100
                            bpk = 100
                            印刷順4_1 = 100
                            bpn = 100
                            brj = 100
                            YukaKukakuHoko = 100
                            RunningPageNo = 1
                            PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                            e.HasMorePages = False
                            bqg = 0
                        End If
                    Else
                        表紙印刷順 = 表紙印刷順 + 1
                        ' brj = 1 here, as in the other plan hand-overs, so the next section does
                        ' not inherit brj from this page.
                        brj = 1
                        印刷順4_1 = 1
                        e.HasMorePages = True  'ページあまりあり
                    End If
                Else
                    bpk = 1
                    bpn = bpn + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            End If
            Exit Sub

平面図床面積:
            '面積壁長ライン図
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' Stage 1 draws one page per floor, then one more page with bpn = 4, then
            ' restarts at floor 1 for stage 2 (bpk = 2). Example: Kaidate = 1 gives floor
            ' 1, floor 2, the bpn = 4 page, then stage 2. The value 4 stays distinct from
            ' Kaidate + 1 only while Kaidate is below 3.
            If bpk = 1 Then
                平面図A3見出し描画(e.Graphics)
                書式設定12()
                床面積算定図描画1(e.Graphics)
                床面積算定図描画2(e.Graphics)
                床面積算定図描画3(e.Graphics)
                床面積算定表描画(e.Graphics)
                書式設定8()
                ' Example: Kaidate = 0 gives floor 1, then the bpn = 4 page, then stage 2.
                If bpn = Kaidate + 1 Then
                    ' bpn = 4 marks the extra page. It is tested on the next call, before the
                    ' floor step.
                    bpn = 4
                    bpk = 1
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If bpn = 4 Then
                    bpn = 1
                    bpk = 2
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                bpk = 1
                bpn = bpn + 1
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            ElseIf bpk = 2 Then
                平面図A3見出し描画(e.Graphics)
                床面積算定図描画1(e.Graphics)
                床面積算定図描画2(e.Graphics)
                床面積算定図描画3(e.Graphics)
                床面積算定表描画(e.Graphics)
                ' Outside KeisanHoho 11 with 建物重量選択Chk, bpn is set to Kaidate + 1, so stage 2
                ' is a single page. Otherwise stage 2 runs once per floor. Example: Kaidate =
                ' 1 gives two pages.
                If KeisanHoho = 11 And 建物重量選択Chk = True Then
                Else
                    bpn = Kaidate + 1
                End If
                If bpn = Kaidate + 1 Then
                    ' As after the other plan pages, bpn, 印刷順4_1 and bpk return to 1 before the
                    ' next choice.
                    bpn = 1
                    印刷順4_1 = 1
                    bpk = 1
                    ' 柱負担面積図 is the only follow-on page left after 床面積.
                    If Check柱負担面積図.Checked = True Then
                        bpk = 1
                        印刷順4_1 = 5
                        e.HasMorePages = True  'ページあまりあり
                    ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    ElseIf Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                        目次ページカウント = 0
                        ' No slot is recorded for the 床面積 pages, so they add nothing to this scan
                        ' beyond slot 1.
                        For k = 1 To 30
                            If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                                目次ページカウント = Val(SectionStartPage(k))
                            End If
                        Next
                        If Check性能床倍率.Checked = True Then
                            目次ページカウント = 目次ページカウント + 1
                        End If
                        If 目次ページ数 <> 目次ページカウント Then
                            印刷順4_1 = 1
                            表紙印刷順 = 表紙印刷順 + 1
                            e.HasMorePages = True  'ページあまりあり
                        Else
                            bph = 100
                            表紙印刷順 = 100
                            bpk = 100
                            印刷順4_1 = 100
                            bpn = 100
                            brj = 100
                            YukaKukakuHoko = 100
                            RunningPageNo = 1
                            PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                            e.HasMorePages = False
                            bqg = 0
                        End If
                    Else
                        表紙印刷順 = 表紙印刷順 + 1
                        brj = 1
                        印刷順4_1 = 1
                        e.HasMorePages = True  'ページあまりあり
                    End If
                Else
                    ' Stage 2 keeps bpk at 2 while it steps through the floors.
                    bpk = 2
                    bpn = bpn + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            End If
            Exit Sub

平面図柱負担面積:
            '柱負担面積図
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' 書式設定1 comes before the heading and 書式設定11 after it. The drawing calls follow 書式設定11,
            ' and the page closes with 書式設定8.
            Call 書式設定1()
            Call 平面図A3見出し描画(e.Graphics)
            Call 書式設定11()
            Call 柱負担面積図描画1(e.Graphics)
            Call 柱負担面積図描画2(e.Graphics)
            Call 柱負担面積図描画3(e.Graphics)
            柱負担面積作図Chk = False
            ' 柱負担面積作図 runs twice: with 柱負担面積作図Chk False after 描画3, then True after 描画5. The
            ' flag is cleared afterwards, so later callers see False.
            Call 柱負担面積作図(e.Graphics)
            Call 柱負担面積図描画4(e.Graphics)
            Call 柱負担面積図描画5(e.Graphics)
            柱負担面積作図Chk = True
            Call 柱負担面積作図(e.Graphics)
            柱負担面積作図Chk = False
            ' The 床面積 page's 描画3 and table routines are reused at the end of this page.
            Call 床面積算定図描画3(e.Graphics)
            Call 床面積算定表描画(e.Graphics)
            Call 書式設定8()
            ' After the last floor, 印刷順4_1 and bpk return to 1 and brj to 1 for the next
            ' section.
            If bpn = Kaidate + 1 Then
                bpn = 1
                印刷順4_1 = 1
                bpk = 1
                ' End of the plan section. The list starts at 立面図, because no plan page follows
                ' 柱負担面積.
                If Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                If Check立面図.Checked = False And Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' No slot is recorded for 柱負担面積 either, so the whole plan group is counted
                    ' through slot 1 alone.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                        Exit Sub
                    End If
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                表紙印刷順 = 表紙印刷順 + 1
                brj = 1
                印刷順4_1 = 1
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

立面図印刷順:
            '立面図
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' Radio簡易計算 on maincad picks the heading, format and drawing variant. Both
            ' variants record SectionStartPage(2) the same way.
            If My.Forms.maincad.Radio簡易計算.Checked = True Then '簡易計算ボタンチェック
                立面図見出し描画1(e.Graphics)
                書式設定4()
                If SectionStartPage(2) = 0 Then
                    SectionStartPage(2) = RunningPageNo - 1
                End If
                立面図描画1(e.Graphics)
            Else
                立面図見出し描画1(e.Graphics)
                書式設定6()
                If SectionStartPage(2) = 0 Then
                    SectionStartPage(2) = RunningPageNo - 1
                End If
                立面図描画2(e.Graphics)
            End If
            ' All-clear list from 壁量計算 onward, which are the sections after 立面図.
            If Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            ' Slot 2, recorded on this page, is already part of the scan below.
            If Check壁量計算.Checked = False And Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            表紙印刷順 = 表紙印刷順 + 1
            印刷順4_1 = 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量計算Ｘ:
            '壁量計算Ｘ
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            書式設定1()
            壁量計算見出し描画(e.Graphics)
            書式設定2()
            ' A section's page number goes into SectionStartPage only on its first page, while the slot is
            ' still 0, as RunningPageNo - 1. These values are what the contents count scans.
            If SectionStartPage(3) = 0 Then
                SectionStartPage(3) = RunningPageNo - 1
            End If
            壁量計算X描画(e.Graphics)
            ' After the X pages of all floors, 印刷順4_1 = 2 starts the Y pages from floor 1.
            If bpn = Kaidate + 1 Then
                ' bpk = 1 makes the Y pages start with the first of each floor's two pages.
                bpk = 1
                bpn = 1
                印刷順4_1 = 2
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' Example: Kaidate = 1 gives X pages for floors 1 and 2, then Y from floor 1.
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量計算Ｙ:
            '壁量計算Ｙ
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            Call 書式設定8()
            Call 壁量計算見出し描画(e.Graphics)
            Call 書式設定7()
            Call 書式設定13()
            Call 壁量計算Y描画(e.Graphics)
            Call 書式設定7()
            ' Each floor takes two pages. bpk alternates between 1 and 2, and the floor
            ' advances only after 2. The Y pages end on the second page of floor Kaidate + 1.
            ' Next comes sub-page 3 if 偏心率 is ticked, else 4 if 壁率比 is ticked, else 5.
            If bpn = Kaidate + 1 And bpk = 2 Then
                ' Example: Kaidate = 1 gives four Y pages: floor 1 parts 1 and 2, then floor 2
                ' parts 1 and 2.
                bpk = 1
                bpn = 1
                ' A ticked 偏心率 sends the run to the balance page, and the balance page then tests
                ' 壁率比 again.
                If Check偏心率.Checked = True Then
                    印刷順4_1 = 3
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If Check壁率比.Checked = True Then
                    印刷順4_1 = 4
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                印刷順4_1 = 5
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If bpk = 1 Then
                bpk = 2
            Else
                bpk = 1
                bpn = bpn + 1
            End If
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量計算バランス:
            '壁量計算 バランス
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            書式設定7()
            壁量計算見出し描画(e.Graphics)
            書式設定12()
            バランス描画(e.Graphics)
            ' Sub-page 4 follows the balance page when 壁率比 is ticked, otherwise sub-page 5.
            If Check壁率比.Checked = True Then
                印刷順4_1 = 4
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            印刷順4_1 = 5
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量計算納まり詳細:
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            壁量計算見出し描画(e.Graphics)
            納まり詳細描画1(e.Graphics)
            納まり詳細描画2(e.Graphics)
            ' The last floor of the detail pages moves on to sub-page 5, the last sub-page of
            ' this section.
            If bpn = Kaidate + 1 Then
                bpn = 1
                bpk = 1
                印刷順4_1 = 5
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量計算納まり詳細1:
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            壁量計算見出し描画(e.Graphics)
            納まり詳細描画1(e.Graphics)
            bpk = 2
            ' 詳細1 leaves bpn alone and sets bpk = 2. The next call re-evaluates boz for
            ' the same floor and lands on 詳細２.
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量計算納まり詳細２:
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            壁量計算見出し描画(e.Graphics)
            納まり詳細描画2(e.Graphics)
            ' 詳細２ closes a floor. It advances bpn, or after the last floor it moves on to sub-page
            ' 5.
            If bpn = Kaidate + 1 Then
                bpn = 1
                bpk = 1
                印刷順4_1 = 5
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量計算準耐力壁等:
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            壁量計算見出し描画(e.Graphics)
            書式設定11()
            ' Slot 21 lies inside the 1-to-30 range that the contents count scans.
            If SectionStartPage(21) = 0 Then
                SectionStartPage(21) = RunningPageNo - 1
            End If
            書式設定8()
            ' bpk is 1 on arrival from the Y, balance and detail pages, because each of them
            ' leaves it at 1 before choosing sub-page 5.
            If bpk = 1 Then
                準耐力壁等計算描画1(e.Graphics)
                ' A second page (準耐力壁等計算描画2) is printed only when TaiSinTokyu is above 1 or
                ' TaiHuTokyu is 2. That page resets bpk to 1.
                If TaiSinTokyu > 1 Or TaiHuTokyu = 2 Then
                    ' Example: TaiSinTokyu 2 gives two pages. TaiSinTokyu 1 with TaiHuTokyu 1
                    ' gives one.
                    bpk = 2
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
            ElseIf bpk = 2 Then
                準耐力壁等計算描画2(e.Graphics)
                bpk = 1
            End If
            ' All-clear list after 壁量計算. It includes 壁量係数計算 and 柱の小径 (Cases 6 and 7) as well as
            ' the 軸組 directions.
            If Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            If Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check壁量係数計算.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slots 3 and 21 from this section are already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            表紙印刷順 = 表紙印刷順 + 1
            印刷順4_1 = 1
            ' bpk and bpn are reset for the next section only on this hand-over branch.
            bpk = 1
            bpn = 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

壁量係数計算:
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            計算書見出し描画(e.Graphics)
            If SectionStartPage(25) = 0 Then
                SectionStartPage(25) = RunningPageNo - 1
            End If
            ' Usually page 1 on arrival, because the previous section's hand-over leaves 印刷順4_1 at
            ' 1.
            If 印刷順4_1 = 1 Then
                壁量係数計算描画1(e.Graphics)
                ' The table is a single page with 枠組壁工法, KeisanHoho 12 and 建物重量選択3Chk = 1, or
                ' when neither 柱負担3印刷 nor 柱負担4印刷 is ticked on maincad. Otherwise 壁量係数計算描画2
                ' follows on a second page.
                If My.Forms.maincad.Radio枠組壁工法.Checked = True And KeisanHoho = 12 And 建物重量選択3Chk = 1 Then
                    ' Jumps past the page-2 choice and leaves 印刷順4_1 at 1.
                    GoTo 壁量係数計算判定
                End If
                If My.Forms.maincad.Check柱負担3印刷.Checked = False And My.Forms.maincad.Check柱負担4印刷.Checked = False Then
                    GoTo 壁量係数計算判定
                End If
                印刷順4_1 = 2
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            ElseIf 印刷順4_1 = 2 Then
                壁量係数計算描画2(e.Graphics)
                印刷順4_1 = 1
            End If
壁量係数計算判定:
            ' All-clear list after 壁量係数計算: 柱の小径, the three 軸組 directions, N値, 補足説明, the 性能表示 boxes
            ' and the contents.
            If Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            If Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check柱の小径.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slot 25 from this section is already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            表紙印刷順 = 表紙印刷順 + 1
            印刷順4_1 = 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

柱の小径:
            '柱の小径算定
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            計算書見出し描画(e.Graphics)
            If SectionStartPage(26) = 0 Then
                SectionStartPage(26) = RunningPageNo - 1
            End If
            ' Up to three pages. Page 1 picks 柱小径描画1 or 2 by Radio建物重量1, page 2 draws 柱小径描画3,
            ' and page 3 (柱小径描画4) appears only when 柱負担5印刷 is ticked.
            If 印刷順4_1 = 1 Then
                If My.Forms.maincad.Radio建物重量1.Checked = True Then
                    柱小径描画1(e.Graphics)
                Else
                    柱小径描画2(e.Graphics)
                End If
                印刷順4_1 = 2
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            If 印刷順4_1 = 2 Then
                柱小径描画3(e.Graphics)
                ' Without 柱負担5印刷 the section ends after page 2. 印刷順4_1 stays at 2 until a branch
                ' below resets it.
                If My.Forms.maincad.Check柱負担5印刷.Checked = True Then
                    印刷順4_1 = 3
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
            ElseIf 印刷順4_1 = 3 Then
                柱小径描画4(e.Graphics)
                印刷順4_1 = 1
            End If

            ' All-clear list after 柱の小径, starting with the three 軸組 directions.
            If Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            If Check軸組Ｘ方向.Checked = False And Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slot 26 from this section is already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            表紙印刷順 = 表紙印刷順 + 1
            印刷順4_1 = 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

軸組Ｘ方向:
            '軸組断面図Ｘ
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            軸組図X見出し描画(e.Graphics)
            書式設定4()
            If SectionStartPage(4) = 0 Then
                SectionStartPage(4) = RunningPageNo - 1
            End If
            ' Each pass draws one frame line. JikuHyoji = 1 is set before the shared 軸組図
            ' routines and tested again below.
            Do
                ' JikuHyoji is rewritten at the start of every pass, so a second drawing on the
                ' same page also runs with the X setting.
                JikuHyoji = 1
                軸組図描画(e.Graphics)
                軸組図基準線描画(e.Graphics)
                軸組図X線描画(e.Graphics)
                施工範囲読込()
                施工範囲決定()

                '施工範囲1-50
                KENKOKU_SETUGO_COUNT = CInt(KenkokuSetugoCount)
                ' The entries counted in KenkokuSetugoCount are drawn at most 25 per page.
                ' With the flag at 0 and fewer than 26, all are drawn from index 0. At 26 or
                ' more, the first pass limits the count to 25 and sets bqg to 1.
                ' The next pass restores the full count with SplitTableColumnOffset = 25 and clears
                ' the flag. Example: 40 entries give count 25 and seq 0, then count 40 and seq
                ' 25. These branches cover counts below 51 only.
                If KENKOKU_SETUGO_COUNT < 26 And bqg = 0 Then
                    KenkokuSetugoCount = KENKOKU_SETUGO_COUNT
                    SplitTableColumnOffset = 0
                    KENKOKU_SETUGO_FLG = True
                ElseIf KENKOKU_SETUGO_COUNT >= 26 And bqg = 0 Then
                    ' This leaves 25 in KenkokuSetugoCount. On the next pass, the third branch
                    ' needs the value read at the top of that pass, after 施工範囲読込 and 施工範囲決定 have
                    ' run, to be 26 or more again.
                    KenkokuSetugoCount = 25
                    SplitTableColumnOffset = 0
                    bqg = 1
                ElseIf KENKOKU_SETUGO_COUNT >= 26 And KENKOKU_SETUGO_COUNT < 51 And bqg = 1 Then
                    KenkokuSetugoCount = KENKOKU_SETUGO_COUNT
                    SplitTableColumnOffset = 25
                    KENKOKU_SETUGO_FLG = True
                    ' bqg returns to 0 once the second part is set up, so the next frame line
                    ' starts its own split from the first branch.
                    bqg = 0
                End If
                軸組図部材描画(e.Graphics)

                ' When XWidth2(0) equals XWidth2(1) and HariXWidth2 is 0, 軸組図寸法描画 is not
                ' called. With KENKOKU_SETUGO_FLG set, the next-line search still runs;
                ' otherwise the page-break step decides.
                If JikuHyoji = 1 And XWidth2(0) = XWidth2(1) And HariXWidth2 = 0 Then
                    If KENKOKU_SETUGO_FLG = True Then
                        GoTo 軸組Ｘ施工範囲
                    End If
                    GoTo 軸組Ｘ改ページ
                End If
                軸組図寸法描画(e.Graphics)
                ' KENKOKU_SETUGO_FLG is cleared whenever the search moves to a new frame line.
                ' It is set only when the last part of that line's list is drawn, so the
                ' next-line search below waits until the whole list is out.
                If KENKOKU_SETUGO_FLG = False Then
                    GoTo 軸組Ｘ改ページ
                End If
軸組Ｘ施工範囲:
                ' A nonzero SETUGO_NASHI ends this section after the current page, with no
                ' search for further frame lines.
                If SETUGO_NASHI <> 0 Then
                    bpn = 1
                    ' brj is left as it stands on this exit. The hand-over branch below sets it to
                    ' 1, and the finishing branches set it to 100.
                    Exit Do
                End If
                ' Looks for the next frame line after YTori. It takes the first SinData row
                ' with column 0 = 2, column 7 = 2 and column 9 = YTori + 1, then YTori + 2,
                ' and so on up to YSinCount. Example: YTori 3 with matching rows at 5 and 7
                ' selects 5. bpn = 2 here only flags that more pages of this section follow.
                If JikuHyoji = 1 And YTori < YSinCount Then
                    ' ly is declared As Object, so the sums and comparisons that use it are late
                    ' bound. Example: YTori 3 and YSinCount 6 test line numbers 4, 5 and 6, in
                    ' that order.
                    For ly As Object = 1 To YSinCount - YTori
                        For ii = 1 To SinCount
                            ' Every SinData row is scanned for each candidate number, so the match
                            ' found first is the smallest line number above YTori, not the
                            ' earliest row.
                            If SinData(ii, 0) = 2 And SinData(ii, 7) = 2 And YTori + ly = SinData(ii, 9) Then
                                YTori = SinData(ii, 9)
                                ' bqg and the flag are cleared so that the newly chosen line
                                ' starts its list from the first part.
                                bqg = 0
                                KENKOKU_SETUGO_FLG = False
                                bpn = 2
                                ' Jumps to the page-break step instead of leaving the loop. With
                                ' 縮小印刷Flg = 1 and brj = 1, the line just found becomes the second
                                ' drawing on this page.
                                GoTo 軸組Ｘ改ページ
                            End If
                        Next
                    Next
                End If
                ' Reached when YTori is already at YSinCount or when no later line matches.
                bpn = 1
                Exit Do
軸組Ｘ改ページ:
                ' With 縮小印刷Flg = 0, a list still split (flag 1) ends the page here. The next
                ' call redraws the same frame line with the second part. With 縮小印刷Flg = 1, the
                ' loop runs a second time on this page, brj 1 then 2, and brj goes back to 1
                ' before leaving. Two drawings then share one page.
                If 縮小印刷Flg = 0 And bqg = 1 Then
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                ' Any brj other than 1 or 2 leaves the loop after a single drawing.
                If 縮小印刷Flg = 1 Then
                    If brj = 2 Then
                        brj = 1
                        Exit Do
                    ElseIf brj = 1 Then
                        brj = 2
                    Else
                        Exit Do
                    End If
                Else
                    ' With 縮小印刷Flg = 0 and the list complete, one frame drawing fills the page.
                    Exit Do
                End If
            Loop

            ' bpn = 2 is left by the frame-line search when another line remains. 表紙印刷順 is
            ' kept, and the next call draws that line.
            If bpn = 2 Then
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' When the X pages are done and a later section follows, bpn, brj and 印刷順4_1
            ' return to 1, so that section starts on floor 1 at scale 1.
            If Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf Check軸組Ｙ方向.Checked = False And Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slot 4 from this section is already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                表紙印刷順 = 表紙印刷順 + 1
                ' bpn and brj return to 1 only on this branch. The finishing branches park them at
                ' 100, and the contents branch leaves them as they are.
                bpn = 1
                brj = 1
                印刷順4_1 = 1
                e.HasMorePages = True  'ページあまりあり
            End If

            ' When the section is done, YTori goes back to the smallest column 9 among SinData
            ' rows with column 0 = 2 and column 7 = 2. It is 0 when none match. A later run of
            ' this section therefore starts at the first such line. The zero test treats 0 as
            ' "not yet set".
            YTori = 0
            ' This reset runs after every branch above, the finishing ones included, because none
            ' of them exits before it.
            For ii = 1 To SinCount '筋違データを検索
                If SinData(ii, 0) = 2 And SinData(ii, 7) = 2 Then
                    If YTori = 0 Then
                        YTori = SinData(ii, 9)
                    ElseIf YTori > SinData(ii, 9) Then
                        YTori = SinData(ii, 9)
                    End If
                End If
            Next
            Exit Sub

軸組Ｙ方向:
            '軸組断面図Ｙ
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            軸組図X見出し描画(e.Graphics)
            書式設定6()
            If SectionStartPage(5) = 0 Then
                SectionStartPage(5) = RunningPageNo - 1
            End If
            ' JikuHyoji = 2 is set before the shared 軸組図 routines and tested again below.
            Do
                JikuHyoji = 2
                軸組図描画(e.Graphics)
                軸組図基準線描画(e.Graphics)
                軸組図X線描画(e.Graphics)
                施工範囲読込()
                施工範囲決定()

                '施工範囲1-50
                KENKOKU_SETUGO_COUNT = CInt(KenkokuSetugoCount)
                ' The same 25-per-page split as in the X section.
                If KENKOKU_SETUGO_COUNT < 26 And bqg = 0 Then
                    KenkokuSetugoCount = KENKOKU_SETUGO_COUNT
                    SplitTableColumnOffset = 0
                    KENKOKU_SETUGO_FLG = True
                ElseIf KENKOKU_SETUGO_COUNT >= 26 And bqg = 0 Then
                    KenkokuSetugoCount = 25
                    SplitTableColumnOffset = 0
                    ' As in the X section, the third branch on the next pass depends on the
                    ' routines at the top of that pass supplying a full count of 26 or more again.
                    bqg = 1
                ElseIf KENKOKU_SETUGO_COUNT >= 26 And KENKOKU_SETUGO_COUNT < 51 And bqg = 1 Then
                    KenkokuSetugoCount = KENKOKU_SETUGO_COUNT
                    SplitTableColumnOffset = 25
                    KENKOKU_SETUGO_FLG = True
                    bqg = 0
                End If
                軸組図部材描画(e.Graphics)

                ' Dimensions are skipped when YWidth2(0) equals YWidth2(1) and HariYWidth2 is
                ' 0.
                If JikuHyoji = 2 And YWidth2(0) = YWidth2(1) And HariYWidth2 = 0 Then
                    If KENKOKU_SETUGO_FLG = True Then
                        GoTo 軸組Ｙ施工範囲
                    End If
                    GoTo 軸組Ｙ改ページ
                End If
                軸組図寸法描画(e.Graphics)
                If KENKOKU_SETUGO_FLG = False Then
                    GoTo 軸組Ｙ改ページ
                End If
軸組Ｙ施工範囲:
                If SETUGO_NASHI <> 0 Then
                    bpn = 1
                    Exit Do
                End If
                ' The same next-line search as in the X section, here over rows with column 0
                ' = 1 and column 7 = 2, stepping XTori up to XSinCount.
                If JikuHyoji = 2 And XTori < XSinCount Then
                    ' lx is late bound, as ly is in the X section. Example: XTori 2 and XSinCount
                    ' 4 test line numbers 3 and 4.
                    For lx As Object = 1 To XSinCount - XTori
                        For ii = 1 To SinCount
                            If SinData(ii, 0) = 1 And SinData(ii, 7) = 2 And XTori + lx = SinData(ii, 9) Then
                                XTori = SinData(ii, 9)
                                bqg = 0
                                KENKOKU_SETUGO_FLG = False
                                bpn = 2
                                ' As in the X section, the jump lets a second frame share the page
                                ' when 縮小印刷Flg = 1 and brj = 1.
                                GoTo 軸組Ｙ改ページ
                            End If
                        Next
                    Next
                End If
                bpn = 1
                Exit Do
軸組Ｙ改ページ:
                ' The same page-break rule as in the X section.
                If 縮小印刷Flg = 0 And bqg = 1 Then
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                If 縮小印刷Flg = 1 Then
                    If brj = 2 Then
                        brj = 1
                        Exit Do
                    ElseIf brj = 1 Then
                        brj = 2
                    Else
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop

            If bpn = 2 Then
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' All-clear list after the Y frames, starting at 軸組斜め方向.
            If Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf Check軸組斜め方向.Checked = False And CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slot 5 from this section is already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                表紙印刷順 = 表紙印刷順 + 1
                bpn = 1
                brj = 1
                印刷順4_1 = 1
                e.HasMorePages = True  'ページあまりあり
            End If

            ' XTori is reset to the smallest matching column 9, or 0 if none match, so a later
            ' run of the Y section starts from the first line.
            XTori = 0
            For ii = 1 To SinCount '筋違データを検索
                If SinData(ii, 0) = 1 And SinData(ii, 7) = 2 Then
                    If XTori = 0 Then
                        XTori = SinData(ii, 9)
                    ElseIf XTori > SinData(ii, 9) Then
                        XTori = SinData(ii, 9)
                    End If
                End If
            Next
            Exit Sub

軸組鉛直斜め材:
            '軸組断面図斜め
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' The first page of this section is a plan view. Each later page draws the frame
            ' for row NTori of NanameSinData.
            If 印刷順4_1 = 1 Then
                軸組図斜め見出し描画1(e.Graphics)
                書式設定2()
                If SectionStartPage(20) = 0 Then
                    SectionStartPage(20) = RunningPageNo - 1
                End If
                図要素描画18(e.Graphics)
                図要素描画03(e.Graphics)
                図要素描画19(e.Graphics)
                図要素描画20(e.Graphics)
                図要素描画10(e.Graphics)
                図要素描画12(e.Graphics)
                印刷順4_1 = 2
                ' The plan page ends this call. 印刷順4_1 = 2 sends the next call into the frame
                ' loop.
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            軸組図斜め見出し描画1(e.Graphics)
            書式設定13()
            ' JikuHyoji = 3 is set before the shared frame routines and tested again below.
            Do
                JikuHyoji = 3
                軸組図斜め描画(e.Graphics)
                ' Column 0 of the current NanameSinData row picks the axis drawing: 3 and 4 both
                ' call 斜め軸X描画, which draws the X or Y frame by that code. Any other value draws neither.
                If NanameSinData(NTori, 0) = 3 Then
                    斜め軸X描画(e.Graphics)
                End If
                If NanameSinData(NTori, 0) = 4 Then
                    斜め軸X描画(e.Graphics)
                End If
                書式設定8()
                軸組図部材描画(e.Graphics)
                施工範囲決定()

                '施工範囲1-50
                KENKOKU_SETUGO_COUNT = CInt(KenkokuSetugoCount)
                ' The same 25 and 51 thresholds as in the X and Y sections, although only 施工範囲決定
                ' is called in this loop, not 施工範囲読込.
                If KENKOKU_SETUGO_COUNT < 26 And bqg = 0 Then
                    KenkokuSetugoCount = KENKOKU_SETUGO_COUNT
                    SplitTableColumnOffset = 0
                    KENKOKU_SETUGO_FLG = True
                ElseIf KENKOKU_SETUGO_COUNT >= 26 And bqg = 0 Then
                    KenkokuSetugoCount = 25
                    SplitTableColumnOffset = 0
                    bqg = 1
                ElseIf KENKOKU_SETUGO_COUNT >= 26 And KENKOKU_SETUGO_COUNT < 51 And bqg = 1 Then
                    KenkokuSetugoCount = KENKOKU_SETUGO_COUNT
                    SplitTableColumnOffset = 25
                    KENKOKU_SETUGO_FLG = True
                    bqg = 0
                End If
                軸組図部材描画(e.Graphics)

                ' For axis code 3 the XWidth2 pair is tested, and for code 4 the YWidth2 pair;
                ' equal widths skip the dimension drawing. And binds tighter than Or, so each
                ' width test pairs with its own axis code.
                If JikuHyoji = 3 And (NanameSinData(NTori, 0) = 3 And XWidth2(0) = XWidth2(1) Or NanameSinData(NTori, 0) = 4 And YWidth2(0) = YWidth2(1)) Then
                    If KENKOKU_SETUGO_FLG = True Then
                        GoTo 軸組斜め施工範囲
                    End If
                    GoTo 軸組斜め改ページ
                End If
                軸組図寸法描画(e.Graphics)
                If KENKOKU_SETUGO_FLG = False Then
                    GoTo 軸組斜め改ページ
                End If
軸組斜め施工範囲:
                If SETUGO_NASHI <> 0 Then
                    bpn = 1
                    Exit Do
                End If
                ' Moves to the next NanameSinData row, and bpn = 2 marks that another frame
                ' page follows. When NTori reaches NanameSinCount, the section ends.
                If NTori < NanameSinCount Then
                    ' Example: NanameSinCount 3 with NTori 1 gives frame pages for rows 1, 2 and
                    ' 3, and bpn = 1 is set on the third.
                    NTori = NTori + 1
                    bqg = 0
                    KENKOKU_SETUGO_FLG = False
                    bpn = 2
                Else
                    bpn = 1
                    Exit Do
                End If
軸組斜め改ページ:
                ' With 縮小印刷Flg = 1, the loop draws a second frame on the same page at brj 2,
                ' then returns brj to 1.
                If 縮小印刷Flg = 1 And brj = 2 Then
                    ' Unlike the X and Y loops, there is no bqg test before this step. With
                    ' 縮小印刷Flg = 1 and brj = 1, the loop runs again even while a list is still
                    ' split.
                    brj = 1
                    Exit Do
                End If
                If 縮小印刷Flg = 1 And brj = 1 Then
                    brj = 2
                Else
                    Exit Do
                End If
            Loop

            ' bpn = 2 from the row step keeps Case 10 selected for the next call.
            If bpn = 2 Then
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' All-clear list after the diagonal frames, starting at N値一覧.
            If CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            ElseIf CheckＮ値一覧.Checked = False And Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slot 20 from this section's plan page is already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                Else
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                End If
            Else
                印刷順4_1 = 1
                表紙印刷順 = 表紙印刷順 + 1
                bpn = 1
                ' NTori goes back to 1 only on this branch, where later sections remain.
                NTori = 1
                brj = 1
                e.HasMorePages = True  'ページあまりあり
            End If
            Exit Sub

N値計算印刷:
            'Ｎ値計算
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            N値計算見出し描画(e.Graphics)
            書式設定12()
            If SectionStartPage(6) = 0 Then
                SectionStartPage(6) = RunningPageNo - 1
            End If
            書式設定7()
            N値計算描画(e.Graphics)
            ' When bqg is 1 after N値計算描画, the floor continues on the next page
            ' and bpn is not advanced.
            If bqg = 1 Then
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' After the last floor, 平面図金物 leads to sub-page 2 from floor 1. Case 11 then
            ' routes it either to the plan or, in A3 mode, to the page reservation.
            If bpn = Kaidate + 1 Then
                ' Example: Kaidate = 1 with 平面図金物 ticked gives table pages for floors 1 and 2,
                ' then Case 11 with 印刷順4_1 = 2, starting from floor 1.
                If Check平面図金物.Checked = True Then
                    bpn = 1
                    印刷順4_1 = 2
                    e.HasMorePages = True  'ページあまりあり
                ElseIf Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 6, set by this table, is already part of the scan.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    ' This hand-over also returns bpn to 1 for the next section.
                    bpn = 1
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            Else
                bpn = bpn + 1
                e.HasMorePages = True  'ページあまりあり
            End If
            Exit Sub

平面図柱頭柱脚接合金物設置図:
            '平面図　柱頭柱脚接合金物
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            書式設定7()
            金物平面図見出し描画(e.Graphics)
            書式設定11()
            ' SectionStartPage(6) is shared with the N値 table, so when both are printed it keeps the table's
            ' page.
            If SectionStartPage(6) = 0 Then
                SectionStartPage(6) = RunningPageNo - 1
            End If
            ' bph = 1 for the hardware plan, against 2 on the B1 plan page.
            bph = 1
            金物描画Chk = True
            金物平面図枠描画(e.Graphics)
            図要素描画03(e.Graphics)
            図要素描画04(e.Graphics)
            図要素描画17(e.Graphics)
            図要素描画02(e.Graphics)
            金物記号描画(e.Graphics)
            図要素描画09(e.Graphics)
            図要素描画10(e.Graphics)
            図要素描画11(e.Graphics)
            図要素描画12(e.Graphics)
            耐風描画Chk = False
            金物描画Chk = False
            ' After the last floor, the N値 section is over, whichever sub-page came first.
            If bpn = Kaidate + 1 Then
                If Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                If Check補足説明.Checked = False And Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 6 holds the table's page, or this plan's page when the table was not
                    ' printed.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                        Exit Sub
                    End If
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                bpn = 1
                印刷順4_1 = 1
                表紙印刷順 = 表紙印刷順 + 1
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' Floors below the last advance by one. Case 11 sends the next call back here, since
            ' 印刷順4_1 is 1 or 2.
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

補足説明:
            '補足説明書き出し
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If
            補足説明見出し描画(e.Graphics)
            書式設定4()
            If SectionStartPage(7) = 0 Then
                SectionStartPage(7) = RunningPageNo - 1
            End If
            補足説明描画(e.Graphics)

            If Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            If Check性能水平構面.Checked = False And Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slot 7 from this page is already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            表紙印刷順 = 表紙印刷順 + 1
            ' 印刷順4_1 is not reset on this hand-over. The 性能表示 labels that follow do not read it.
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

性能水平構面:
            '性能表示-水平構面
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            Call 水平構面見出し描画(e.Graphics)
            Call 書式設定2()
            If SectionStartPage(10) = 0 Then
                SectionStartPage(10) = RunningPageNo - 1
            End If
            ' Draws one floor per pass. With 縮小印刷Flg = 1, the next floor is drawn on the same
            ' page at brj 2. Example: Kaidate = 1 then puts both floors on one page; without
            ' the flag, each floor takes a page.
            Do
                ' bri and bta are True only while this floor's element calls run, after 水平構面平面描画.
                Call 水平構面平面描画(e.Graphics)
                bri = True
                bta = True
                Call 図要素描画03(e.Graphics)
                Call 水平構面要素描画1(e.Graphics)
                Call 図要素描画04(e.Graphics)
                Call 図要素描画02(e.Graphics)
                Call 図要素描画05(e.Graphics)
                Call 水平構面記号描画(e.Graphics)
                Call 図要素描画10(e.Graphics)
                Call 図要素描画12(e.Graphics)
                bri = False
                bta = False
                ' After the last floor, bpn and brj return to 1 for the next section.
                If bpn = Kaidate + 1 Then
                    bpn = 1
                    brj = 1
                    If Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                        Exit Sub
                    End If
                    If Check性能床区画.Checked = False And Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                        目次ページカウント = 0
                        ' Slot 10 from this section is already part of the scan.
                        For k = 1 To 30
                            If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                                目次ページカウント = Val(SectionStartPage(k))
                            End If
                        Next
                        If Check性能床倍率.Checked = True Then
                            目次ページカウント = 目次ページカウント + 1
                        End If
                        If 目次ページ数 <> 目次ページカウント Then
                            印刷順4_1 = 1
                            表紙印刷順 = 表紙印刷順 + 1
                            e.HasMorePages = True  'ページあまりあり
                            Exit Sub
                        End If
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                        Exit Sub
                    End If
                    表紙印刷順 = 表紙印刷順 + 1
                    ' bpn and brj were reset above. 表紙印刷順 now moves on to Case 14.
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                ' The floor step comes before the brj test, so the second drawing on a page is the
                ' next floor.
                bpn = bpn + 1
                If 縮小印刷Flg = 1 And brj = 1 Then
                    brj = 2
                Else
                    Exit Do
                End If
            Loop
            ' Reached after Exit Do. The next floor prints on the next call, with bpn already
            ' advanced.
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

性能床区画:
            '性能表示-床区画
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            Call 床区画見出し描画(e.Graphics)
            Call 書式設定13()
            If SectionStartPage(11) = 0 Then
                SectionStartPage(11) = RunningPageNo - 1
            End If
            ' Each floor is drawn for YukaKukakuHoko 1 and 2, and brj takes that value for the
            ' shared drawing calls. With 縮小印刷Flg = 1 both go on one page (Continue Do).
            ' Otherwise direction 1 ends the page and the next call draws direction 2.
            ' Example: starting at 1 with Kaidate = 1 and no flag gives four pages.
            Do
                Call 床区画平面描画(e.Graphics)
                bri = True
                bta = True
                ' brj is overwritten with the current direction, so the shared drawing calls see
                ' brj equal to YukaKukakuHoko on this pass.
                brj = YukaKukakuHoko
                Call 図要素描画03(e.Graphics)
                Call 図要素描画04(e.Graphics)
                Call 図要素描画01(e.Graphics)
                Call 図要素描画02(e.Graphics)
                Call 図要素描画05(e.Graphics)
                Call 床区画記号描画(e.Graphics)
                Call 図要素描画12(e.Graphics)
                bri = False
                bta = False
                If YukaKukakuHoko = 1 Then
                    YukaKukakuHoko = 2
                    If 縮小印刷Flg = 1 Then
                        Continue Do
                    End If
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                ' Reached on the pass where YukaKukakuHoko was not 1 at the test, which is the
                ' direction-2 pass.
                Exit Do
            Loop
            ' Reset to 1 so that the next floor starts with direction 1.
            YukaKukakuHoko = 1
            ' Example: Kaidate = 1 with 縮小印刷Flg = 1 gives two pages, one per floor, each with both
            ' directions.
            If bpn = Kaidate + 1 Then
                bpn = 1
                brj = 1
                YukaKukakuHoko = 1
                If Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                If Check性能水平構面仕様.Checked = False And Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 11 from this section is already part of the scan.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                        Exit Sub
                    End If
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                表紙印刷順 = 表紙印刷順 + 1
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            bpn = bpn + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

性能水平構面仕様:
            '性能表示の水平構面仕様
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            水平構面仕様見出し描画(e.Graphics)
            書式設定13()
            If SectionStartPage(14) = 0 Then
                SectionStartPage(14) = RunningPageNo - 1
            End If
            水平構面仕様描画(e.Graphics)
            ' All-clear list after 水平構面仕様, starting at 性能耐力壁線.
            If Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            If Check性能耐力壁線.Checked = False And Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                目次ページカウント = 0
                ' Slot 14 from this page is already part of the scan.
                For k = 1 To 30
                    If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                        目次ページカウント = Val(SectionStartPage(k))
                    End If
                Next
                If Check性能床倍率.Checked = True Then
                    目次ページカウント = 目次ページカウント + 1
                End If
                If 目次ページ数 <> 目次ページカウント Then
                    印刷順4_1 = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                    Exit Sub
                End If
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            表紙印刷順 = 表紙印刷順 + 1
            e.HasMorePages = True  'ページあまりあり
            Exit Sub

性能耐力壁線:
            '性能表示の性能耐力壁線
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            書式設定1()
            ' With Kaidate = 0 only floor 1 exists, and the one-page layout is always used.
            If Kaidate = 0 Then
                耐力壁線見出し描画1(e.Graphics)
                書式設定12()
                If SectionStartPage(15) = 0 Then
                    SectionStartPage(15) = RunningPageNo - 1
                End If
                耐力壁線描画(e.Graphics)
                ' All-clear list covering the last two 性能表示 sections, 火打構面 and 胴差通し柱, and the
                ' contents.
                If Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                If Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 15 from this page is already part of the scan.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                        Exit Sub
                    End If
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                表紙印刷順 = 表紙印刷順 + 1
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' The one-page layout is used when the four KabeSenCount values summed, times 6,
            ' plus 78 is at most 270, which allows up to 32 lines. Example: 30 lines give 258
            ' and fit. 39 lines give 312 and split into a list page (bpk = 1) and a drawing
            ' page.
            If (KabeSenCount2X + KabeSenCount2Y + KabeSenCount1X + KabeSenCount1Y) * 6 + 78 <= 270 Then
                耐力壁線見出し描画1(e.Graphics)
                書式設定12()
                ' The one-page layout draws the list and the drawing together. Example: 32 lines
                ' give 270 and still fit, while 33 lines give 276 and take the two-page path.
                If SectionStartPage(15) = 0 Then
                    SectionStartPage(15) = RunningPageNo - 1
                End If
                耐力壁線一覧描画(e.Graphics)
                耐力壁線描画(e.Graphics)
                If Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 15 from this page is already part of the scan.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            ElseIf bpk = 1 Then
                耐力壁線見出し描画1(e.Graphics)
                書式設定11()
                ' The list page prints only when bpk is 1 on arrival. It sets bpk to 2, and the
                ' drawing page's hand-over branch sets it back to 1.
                If SectionStartPage(15) = 0 Then
                    SectionStartPage(15) = RunningPageNo - 1
                End If
                耐力壁線一覧描画(e.Graphics)
                bpk = 2
                ' This page holds only the list. The drawing follows on the next call, which
                ' sees bpk = 2.
                e.HasMorePages = True  'ページあまりあり
            Else
                耐力壁線見出し描画1(e.Graphics)
                書式設定11()
                耐力壁線描画(e.Graphics)
                If Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check性能火打構面.Checked = False And Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 15 was recorded by the list page on the previous call.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    ' Only this hand-over resets bpk. The other branches leave it at 2 or park it
                    ' at 100.
                    bpk = 1
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            End If
            Exit Sub

性能火打構面:
            '性能表示の火打構面
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            書式設定1()
            ' Kaidate = 0 uses the 書式設定4 layout. Other Kaidate values use 書式設定6 or 書式設定2 below.
            If Kaidate = 0 Then
                火打構面見出し描画1(e.Graphics)
                書式設定4()
                If SectionStartPage(16) = 0 Then
                    SectionStartPage(16) = RunningPageNo - 1
                End If
                火打構面描画(e.Graphics)
                If Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                If Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 16 from this page is already part of the scan.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                        Exit Sub
                    End If
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                    Exit Sub
                End If
                表紙印刷順 = 表紙印刷順 + 1
                e.HasMorePages = True  'ページあまりあり
                Exit Sub
            End If
            ' Two-floor layout. With HiutiUMU(2) = 0 only 火打構面描画 is drawn. Otherwise the
            ' second-floor drawing comes first, and the first floor is added only when
            ' HiutiUMU(1) = 1.
            If HiutiUMU(2) = 0 Then
                火打構面見出し描画1(e.Graphics)
                書式設定6()
                If SectionStartPage(16) = 0 Then
                    SectionStartPage(16) = RunningPageNo - 1
                End If
                火打構面描画(e.Graphics)
                If Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 16 from this page is already part of the scan, and slot 17 is not set
                    ' on this path.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            Else
                火打構面見出し描画1(e.Graphics)
                書式設定2()
                If SectionStartPage(16) = 0 Then
                    SectionStartPage(16) = RunningPageNo - 1
                End If
                火打構面2階描画(e.Graphics)
                ' Here HiutiUMU(1) is compared with 1, while Case 17 compares it with 0.
                If HiutiUMU(1) = 1 Then
                    火打構面描画(e.Graphics)
                End If
                If Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = False Then
                    ' SectionStartPage(17) is set to RunningPageNo only on this finishing branch.
                    SectionStartPage(17) = RunningPageNo
                    bph = 100
                    表紙印刷順 = 100
                    bpk = 100
                    印刷順4_1 = 100
                    bpn = 100
                    brj = 100
                    YukaKukakuHoko = 100
                    RunningPageNo = 1
                    PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                    e.HasMorePages = False
                    bqg = 0
                ElseIf Check性能胴差通し柱.Checked = False And Check目次印刷.Checked = True Then
                    目次ページカウント = 0
                    ' Slot 16 is already part of the scan. Slot 17 is not set on this branch, only
                    ' on the finishing branch above.
                    For k = 1 To 30
                        If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                            目次ページカウント = Val(SectionStartPage(k))
                        End If
                    Next
                    If Check性能床倍率.Checked = True Then
                        目次ページカウント = 目次ページカウント + 1
                    End If
                    If 目次ページ数 <> 目次ページカウント Then
                        印刷順4_1 = 1
                        表紙印刷順 = 表紙印刷順 + 1
                        e.HasMorePages = True  'ページあまりあり
                    Else
                        bph = 100
                        表紙印刷順 = 100
                        bpk = 100
                        印刷順4_1 = 100
                        bpn = 100
                        brj = 100
                        YukaKukakuHoko = 100
                        RunningPageNo = 1
                        PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                        e.HasMorePages = False
                        bqg = 0
                    End If
                Else
                    表紙印刷順 = 表紙印刷順 + 1
                    e.HasMorePages = True  'ページあまりあり
                End If
            End If
            Exit Sub

性能胴差通し柱:
            '性能表示の胴差通し柱
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            書式設定8()
            書式設定1()
            胴差通し柱見出し描画(e.Graphics)
            書式設定13()
            ' Reached with SectionStartPage(18) already set when coming through Case 18.
            If SectionStartPage(18) = 0 Then
                SectionStartPage(18) = RunningPageNo - 1
            End If
            胴差通し柱描画(e.Graphics)
            ' With the contents clear, this label always ends the job, and Case 19 is not reached.
            If Check目次印刷.Checked = False Then
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
                Exit Sub
            End If
            目次ページカウント = 0
            ' Slot 18, from Case 18 or from this label, is already part of the scan.
            For k = 1 To 30
                If (Val(SectionStartPage(k)) > 0) And (目次ページカウント < Val(SectionStartPage(k))) Then
                    目次ページカウント = Val(SectionStartPage(k))
                End If
            Next
            If Check性能床倍率.Checked = True Then
                目次ページカウント = 目次ページカウント + 1
            End If
            ' Apart from 床倍率, this is the last section in the fixed order. With the contents
            ' ticked, the same count decides between the final contents page and ending.
            If 目次ページ数 <> 目次ページカウント Then
                表紙印刷順 = 表紙印刷順 + 1
                ' With the counts differing, the loop reaches Case 19, which recomputes the same
                ' count before Case 20.
                e.HasMorePages = True  'ページあまりあり
            Else
                bph = 100
                表紙印刷順 = 100
                bpk = 100
                印刷順4_1 = 100
                bpn = 100
                brj = 100
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
                e.HasMorePages = False
                bqg = 0
            End If
            Exit Sub

目次印刷:
            '目次　印刷
            If ツールバー IsNot Nothing Then
                ツールバー.Items.Item(ml.obc()).Enabled = False
            End If

            ' The last page of the job. The counters are parked and the preview is switched,
            ' as in every finishing branch.
            Call 目次最終描画(e.Graphics)
            bph = 100
            表紙印刷順 = 100
            bpk = 100
            印刷順4_1 = 100
            bpn = 100
            brj = 100
            YukaKukakuHoko = 100
            RunningPageNo = 1
            PrintPreviewDialog1.Document = PrintDocument4  ' プレビュー表示
            e.HasMorePages = False
            bqg = 0

            ' MessageBox.Show is modal, so this call does not return until the box is
            ' dismissed.
            MessageBox.Show(ml.ΜΒ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' Exit Sub keeps the main path from running into the 直下率 drawing code below.
            Exit Sub
        End If

        '直下率
        If ツールバー IsNot Nothing Then
            ツールバー.Items.Item(ml.obc()).Enabled = False
        End If
        直下率見出し描画(e.Graphics)
        書式設定11()
        図要素描画14(e.Graphics)
        図要素描画03(e.Graphics)
        図要素描画01(e.Graphics)
        図要素描画02(e.Graphics)
        図要素描画21(e.Graphics)
        図要素描画10(e.Graphics)
        図要素描画12(e.Graphics)
        ' The 直下率 pages end after floor Kaidate + 1. bpn is left at that value rather than
        ' reset.
        If bpn = Kaidate + 1 Then
            ' No error handler is active on this path, so an exception from the drawing calls
            ' above leaves this method and reaches the caller of PrintPage. The counters and the
            ' preview document are left unchanged here.
            e.HasMorePages = False
            Exit Sub
        End If
        ' Example: with bpn at 1 on the first call, Kaidate = 1 gives two pages.
        bpn = bpn + 1
        e.HasMorePages = True  'ページあまりあり
        Exit Sub

' Running on to End Sub from here ends the handler and returns normally, so the error is not
' passed on to PrintDocument1 and Err is cleared on the way out.
ErrorPrintPage:
        ' Reached only through On Error, because the 直下率 path ends with Exit Sub before this
        ' label.
        MessageBox.Show(ml.ΜΑ(), ml.prh(), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Sub
End Class
