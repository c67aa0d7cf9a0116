Option Explicit On
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

#Region "プレビュー印刷処理"


    ''' <summary>
    ''' Draws one report page per PrintPage call. BetaPrintSectionNo is the section index and picks the Case. BetaPrintSheetNo
    ''' counts sheets within a section that spans several calls. After drawing a page the handler
    ''' returns at once with HasMorePages set. When no later tick box is on, the counters are reset
    ''' and HasMorePages is False.
    ''' </summary>
    Private Sub BetaKisoPrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage


        Dim i As Integer = 0
        ' n keeps the value BetaPrintSectionNo had when this pass through NextSection began, and
        ' it is reloaded on every pass. The test just before Exit Sub compares the two. If they
        ' differ, the case only moved on without drawing and returning, so another pass is made
        ' for the same page. If they are equal, the case either drew and kept its position or
        ' matched nothing, and the call ends.
        Dim n As Integer = 0

        ' This is the preview dialog's ToolStrip, found at index ma.ml.obb. TryCast leaves it
        ' Nothing when that control is not a ToolStrip, and every use below checks for Nothing
        ' first.
        Dim tDefaultFonttS As System.Windows.Forms.ToolStrip
        ' The lookup runs on every PrintPage call, not once per run. So the button is disabled
        ' again for each page the preview asks for, and this handler never sets Enabled back to
        ' True. ma.ml.obb and ma.ml.obc are used as given. Their values decide which control and
        ' which item are touched.
        tDefaultFonttS = TryCast(PrintPreviewDialog1.Controls(ma.ml.obb), ToolStrip)
        If tDefaultFonttS IsNot Nothing Then
            '印刷ボタンを無効にする
            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
        End If


' From here on, any runtime error jumps to Label1. The ToolStrip lookup above is not covered by
' that handler.
On Error GoTo Label1

        ' A case whose tick box is off only moves BetaPrintSectionNo on; the call comes back here and
        ' the next section is drawn on the same page.
NextSection:
        ' Example with the cover box off: the call enters with BetaPrintSectionNo 0, and Case 0
        ' sets it to 1 without drawing. n is still 0, so the test at the bottom jumps back here, n
        ' becomes 1, and Case 1 draws the plans on this same page. Two passes, one page.
        n = BetaPrintSectionNo

        ' Kaidate 0 and 1 each have two sequences. The full one runs only when KeisanHoho is 11
        ' and 建物重量選択Chk is True; the shorter one runs otherwise. Case numbers differ between the
        ' four Select blocks, so a new page has to be placed in each of them separately.
        If ma.mh.Kaidate = 0 Then
            ' Kaidate, KeisanHoho and 建物重量選択Chk are read again on every pass and on every
            ' PrintPage call. If they change between calls, the same BetaPrintSectionNo is
            ' dispatched to another Select, where the same number can name a different page. For
            ' example, 4 is shear in the Kaidate 0 full sequence but weight in the Kaidate 1 full
            ' sequence.
            If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then

                ' Full sequence for Kaidate 0: 0 cover, 1 and 2 plan sheets, 3 building weight, 4
                ' shear (Call_Cad 1013), 5 horizontal load (1015), 6 ground pressure (1016), 7
                ' slab (1017), 8 beam (1018), 9 access opening. BetaPrintSectionNo 100 matches no Case, so a call
                ' with that value draws nothing.
                Select Case BetaPrintSectionNo

                    Case 0
                        ' Each case repeats the disable done at the top of the handler. When
                        ' NextSection runs several cases for one page, the same item is disabled
                        ' more than once, with no further effect. Case 9 is the only case in this
                        ' block that does not repeat it.
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        '40 ベタ基礎地盤表紙出力
                        If Me.Checkベタ基礎表紙.Checked = True Then
                            ' My.Forms.maincad is the default instance of that form, and VB
                            ' creates it on first use if none exists. The drawing routines
                            ' therefore work from that instance's state, not from this form. They
                            ' get only e.Graphics, which is valid just for the duration of this
                            ' PrintPage call, so they must finish drawing before they return.
                            My.Forms.maincad.表紙作成(e.Graphics)
                            ' The cover is the last page only when every later tick box is off. In
                            ' that case the report ends here; otherwise the next section follows.
                            If Me.Checkベタ基礎面積長さ.Checked = False And _
                                Checkベタ基礎建物重量.Checked = False And _
                                Checkベタ基礎層せん断力.Checked = False And _
                                Checkベタ基礎水平荷重算定.Checked = False And _
                                Checkベタ基礎接地圧算定.Checked = False And _
                                Checkベタ基礎基礎スラブ算定.Checked = False And _
                                Checkベタ基礎基礎梁算定.Checked = False And _
                                Checkベタ基礎人通口算定.Checked = False Then

                                ' End of report. BetaPrintSectionNo 100 matches no Case in any block, BetaPrintSheetNo returns
                                ' to 1, the other counters are cleared, and the two ma.mh values
                                ' are set to 1.
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1

                                BetaPrintPageNo = 1
                                ' biy, PrintスラブRow, bja and Print人通口Row are cleared only in the
                                ' end paths, never when a section is skipped or finished in
                                ' mid-report. Values left by the slab or access-opening pages
                                ' therefore carry on through the rest of the run and go back to 0
                                ' only when the report ends.
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ' ma.mh.ベタ基礎印刷NO and ベタ基礎印刷MMkai are assigned alongside BetaPrintSectionNo and
                                ' BetaPrintSheetNo at each step, so code outside this form sees the current
                                ' position.
                                ma.mh.ベタ基礎印刷NO = 1
                                ' After the counters are reset, PrintPreviewDialog1 is pointed at
                                ' PrintDocument2. Any further printing started from that dialog
                                ' goes through PrintDocument2, not through PrintDocument1, whose
                                ' PrintPage event this handler serves. Only some end paths make
                                ' this switch, so which document the dialog holds afterwards
                                ' depends on which section ended the report.
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                ' HasMorePages False ends the current job. BetaPrintSectionNo is
                                ' left at 100, so it must be set back to 0 before another run
                                ' through this handler. A call that starts with 100 matches no
                                ' Case in any block and returns without drawing.
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' More pages follow the cover, so BetaPrintSectionNo moves to 1 and the next call
                                ' starts at the plan sheets.
                                BetaPrintSheetNo = 1
                                ' Example with the cover and plans boxes on: this call draws the
                                ' cover and leaves BetaPrintSectionNo 1, BetaPrintSheetNo 1 and
                                ' HasMorePages True. The next call enters Case 1 at its first plan
                                ' sheet, on a fresh page.
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            ' With the cover box off, only BetaPrintSectionNo and its mirror advance, and
                            ' the next section is drawn on this page.
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 1
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' For Kaidate 0 the plan sheets take two calls in this case: one with BetaPrintSheetNo
                        ' 1 and one with BetaPrintSheetNo 4.
                        If Me.Checkベタ基礎面積長さ.Checked = True Then
                            ' All four routines draw on the same Graphics in this order. Where
                            ' their output overlaps, later drawing lies over earlier drawing, so
                            ' the floor routine's lines sit on top of the grid, legend and header.
                            ' None of the four gets a sheet argument, so the sheet being drawn can
                            ' reach them only through shared values such as BetaPrintSheetNo or
                            ' ベタ基礎印刷MMkai.
                            My.Forms.maincad.ヘッダー01作図(e.Graphics)
                            My.Forms.maincad.平面図凡例作図(e.Graphics)
                            My.Forms.maincad.グリッド作図(e.Graphics)
                            My.Forms.maincad.一般床作図(e.Graphics)
                            ' BetaPrintSheetNo goes from 1 to 4 while BetaPrintSectionNo stays at 1, so the next call runs
                            ' this case again with BetaPrintSheetNo 4.
                            If BetaPrintSheetNo = 1 Then
                                ' Example with the plans box on. Call one enters with
                                ' BetaPrintSheetNo 1, draws, and leaves BetaPrintSheetNo 4 with
                                ' HasMorePages True. Call two enters with 4, draws, and sets
                                ' BetaPrintSheetNo 1 and BetaPrintSectionNo 2. Call three then
                                ' runs Case 2. BetaPrintSheetNo 2 and 3 are never produced in this
                                ' block.
                                BetaPrintSheetNo = 4
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                e.HasMorePages = True '１つ印刷時
                                Exit Sub
                            ElseIf BetaPrintSheetNo = 4 Then
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True '１つ印刷時
                            End If
                            ' If BetaPrintSheetNo is neither 1 nor 4 on entry, for example 2 or 3
                            ' left by another section, neither branch runs. The plans are drawn,
                            ' BetaPrintSectionNo, BetaPrintSheetNo and HasMorePages are all left
                            ' as they are, and the call ends here without reaching the NextSection
                            ' test.
                            Exit Sub
                        Else
                            ' With the plans off, BetaPrintSectionNo goes up by 2. This skips Case 2 as well,
                            ' since Case 2 tests the same box and calls the same four routines.
                            BetaPrintSheetNo = 1
                            ' Example with the plans box off: BetaPrintSectionNo 1 becomes 3 and
                            ' HasMorePages is not set. The loop sees 3 against n 1 and goes back,
                            ' so Case 3 decides what is drawn on this same page.
                            BetaPrintSectionNo = BetaPrintSectionNo + 2
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 2
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' Case 2 draws the four plan routines once more. It is the point where the
                        ' plan section decides whether the report ends.
                        If Me.Checkベタ基礎面積長さ.Checked = True Then
                            My.Forms.maincad.ヘッダー01作図(e.Graphics)
                            My.Forms.maincad.平面図凡例作図(e.Graphics)
                            My.Forms.maincad.グリッド作図(e.Graphics)
                            My.Forms.maincad.一般床作図(e.Graphics)
                            ' The end test lists only the boxes for sections after the plans,
                            ' because the cover and plans are already behind. A new section added
                            ' later in the sequence needs its box added to this test and to every
                            ' earlier end test in all four Select blocks. Otherwise the report
                            ' could end before that section.
                            If Me.Checkベタ基礎建物重量.Checked = False And _
     Me.Checkベタ基礎層せん断力.Checked = False And Me.Checkベタ基礎水平荷重算定.Checked = False And _
     Me.Checkベタ基礎接地圧算定.Checked = False And Me.Checkベタ基礎基礎スラブ算定.Checked = False And _
     Me.Checkベタ基礎基礎梁算定.Checked = False And _
                        Me.Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            ' With the plans box off, Case 1 already jumps past this case. So this
                            ' branch runs only when BetaPrintSectionNo reaches 2 while the box is
                            ' off, for example when the box was cleared between the two plan
                            ' calls. It then moves on to 3 in the same call, as the other skip
                            ' paths do.
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 3
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' Case 3 runs the stop check szv before the weight page; the later cases run
                        ' the stop check tag instead.
                        Call szv()
                        ' szv is called before the box test, so it runs whether or not the weight
                        ' page is drawn. It also runs when the loop only passes through this case
                        ' on its way to a later section.
                        If Checkベタ基礎建物重量.Checked = True Then
                            ' The weight page takes a single call. Unlike the plans, slab, beam
                            ' and access-opening cases, this case never reads BetaPrintSheetNo, so
                            ' a weight page that does not fit on one sheet is not continued by
                            ' this handler.
                            My.Forms.maincad.プリンタベタ基礎地耐力出力(e.Graphics)
                            If Checkベタ基礎層せん断力.Checked = False And _
         Checkベタ基礎水平荷重算定.Checked = False And _
         Checkベタ基礎接地圧算定.Checked = False And _
         Checkベタ基礎基礎スラブ算定.Checked = False And _
         Checkベタ基礎基礎梁算定.Checked = False And _
         Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1

                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 4
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' tag runs before the tick box is tested, so it also runs when this
                        ' page is skipped. It runs again after Call_Cad.
                        Call tag()
                        If Checkベタ基礎層せん断力.Checked = True Then
                            ' Call_Cad(1013) calls My.Forms.maincad.プリンタ計算量入力, the same routine
                            ' the short sequence calls directly in its Case 4. Both sequences also
                            ' call tag before and after it. The shear page is therefore drawn the
                            ' same way in both, and the sequences differ only in how this case
                            ' ends the report.
                            Call Call_Cad(1013, e.Graphics)
                            Call tag()
                            If _
                                         Checkベタ基礎水平荷重算定.Checked = False And _
                            Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                ' This end differs from the others. BetaPrintSectionNo goes to 0 instead of 100,
                                ' BetaPrintPageNo to 0, and ベタ基礎印刷頁 is cleared. PrintPreviewDialog1.Document
                                ' is not reassigned. With BetaPrintSectionNo at 0, the next call matches Case 0
                                ' again.
                                BetaPrintSectionNo = 0 '印刷番号を設定
                                BetaPrintSheetNo = 1

                                BetaPrintPageNo = 0
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                ma.mh.ベタ基礎印刷頁 = 0

                                ' PrintPreviewDialog1 keeps PrintDocument1, and BetaPrintSectionNo
                                ' is back at 0. So the next job on PrintDocument1 starts again at
                                ' Case 0, and the cover and later pages follow the tick boxes as
                                ' they stand at that time.
                                e.HasMorePages = False '１つ印刷時

                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 5
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        ' tag runs twice for a drawn load page, once before this test and once
                        ' after Call_Cad returns, and once for a skipped one. Whatever tag does
                        ' therefore happens a different number of times depending on whether the
                        ' box is ticked.
                        If Checkベタ基礎水平荷重算定.Checked = True Then
                            ' The Me. prefix makes no difference here: it is the same Call_Cad
                            ' that the other cases call with Call. Code 1015 reaches ベタ基礎荷重表印刷.
                            Me.Call_Cad(1015, e.Graphics)
                            Call tag()
                            ' Ground pressure, slab, beam and access opening are the only sections
                            ' left after this page, so only their boxes decide whether the report
                            ' ends.
                            If Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1

                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 6
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎接地圧算定.Checked = True Then
                            Call Call_Cad(1016, e.Graphics)
                            Call tag()
                            ' Example with the slab box off, beam on and access off: this test is
                            ' False, so BetaPrintSectionNo goes to 7 with HasMorePages True. On
                            ' the next call, Case 7 skips the slab, and the loop reaches Case 8
                            ' and draws the beam page within that same call.
                            If Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 7
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎基礎スラブ算定.Checked = True Then
                            ' Call_Cad(1017) runs DrawBetaKisoPage, and the test below reads
                            ' BetaPrintSheetNo after it returns. Suppose the routine leaves
                            ' BetaPrintSheetNo 2 on the first call and 1 on the second. Then the
                            ' slab takes two pages: the first call returns with BetaPrintSectionNo
                            ' still 7, and only the second call reaches the end test.
                            Call Call_Cad(1017, e.Graphics)
                            Call tag()
                            ' While BetaPrintSheetNo is above 1 after Call_Cad and tag, BetaPrintSectionNo stays unchanged
                            ' and the next call runs this case again. The end test runs only once
                            ' BetaPrintSheetNo is 1.
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                            ElseIf Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            ' Every branch above ends here, so once the slab box is ticked this
                            ' case never falls through to the NextSection test. Only the unticked
                            ' path below lets the loop run the beam case on the same page.
                            Exit Sub
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 8
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎基礎梁算定.Checked = True Then
                            Call Call_Cad(1018, e.Graphics)
                            Call tag()
                            ' Same continuation rule as the slab case: BetaPrintSheetNo above 1 keeps BetaPrintSectionNo at 8.
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                            ElseIf Checkベタ基礎人通口算定.Checked = False Then

                                ' This end does not reassign PrintPreviewDialog1.Document, unlike
                                ' the ends in the earlier cases.
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = False '１つ印刷時
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                ' Example: the beam page finishes with BetaPrintSheetNo 1 and the
                                ' access-opening box on. BetaPrintSectionNo becomes 9 and
                                ' HasMorePages True, and the next call draws the access-opening
                                ' page. With that box off, the branch above ends the report
                                ' instead.
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            Exit Sub
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    ' The access-opening page is the last section and this case does not touch the
                    ' ToolStrip. The report ends as soon as BetaPrintSheetNo is 1.
                    Case 9
                        ' This case calls neither tag nor szv and does not disable the preview
                        ' button. Its only drawing call is 改ページ2, and the page count is read from
                        ' BetaPrintSheetNo after 改ページ2 returns.
                        If Checkベタ基礎人通口算定.Checked = True Then
                            改ページ2(e.Graphics)
                            ' BetaPrintSheetNo must be exactly 1 here for the report to end. Any
                            ' other value, including 0 or a negative number, takes the Else
                            ' branch: HasMorePages True with BetaPrintSectionNo kept at 9.
                            If BetaPrintSheetNo = 1 Then
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' With BetaPrintSheetNo above 1, BetaPrintSectionNo is kept and the next call draws this case
                                ' again.
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            ' If this box is off, reaching the last section still ends the report
                            ' with the full reset.
                            BetaPrintSectionNo = 100 '印刷番号を設定
                            ' BetaPrintSectionNo moves from 9 to 100 without a page being drawn.
                            ' The NextSection test sees 100 against n 9 and makes one more pass,
                            ' which matches no Case, and then returns with the page holding only
                            ' what earlier passes of this call drew. PrintPreviewDialog1.Document
                            ' is not switched on this path.
                            BetaPrintSheetNo = 1
                            BetaPrintPageNo = 1
                            biy = 0
                            PrintスラブRow = 0
                            bja = 0
                            Print人通口Row = 0

                            ma.mh.ベタ基礎印刷NO = 1
                            ma.mh.ベタ基礎印刷MMkai = 1
                            e.HasMorePages = False '１つ印刷時
                            Exit Sub
                        End If
                End Select

            Else

                ' Short sequence for Kaidate 0: 0 cover, 2 plans, 3 simplified weight, 4 shear
                ' through プリンタ計算量入力, then 5 to 9 as in the full sequence. BetaPrintSectionNo is set to fixed
                ' numbers here rather than incremented.
                Select Case BetaPrintSectionNo
                    Case 0
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        '40 ベタ基礎地盤表紙出力
                        If Me.Checkベタ基礎表紙.Checked = True Then
                            ' The cover routine is the same one the full sequence uses. This block
                            ' differs only in where it goes next.
                            My.Forms.maincad.表紙作成(e.Graphics)
                            If Me.Checkベタ基礎面積長さ.Checked = False And _
                                Checkベタ基礎建物重量.Checked = False And _
                                Checkベタ基礎層せん断力.Checked = False And _
                                Checkベタ基礎水平荷重算定.Checked = False And _
                                Checkベタ基礎接地圧算定.Checked = False And _
                                Checkベタ基礎基礎スラブ算定.Checked = False And _
                                Checkベタ基礎基礎梁算定.Checked = False And _
                                Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' BetaPrintSectionNo goes straight to 2, so Case 1 is never entered from the
                                ' cover.
                                BetaPrintSectionNo = 2
                                ma.mh.ベタ基礎印刷NO = 2
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            ' With the cover off, BetaPrintSectionNo is set straight to 2 without
                            ' setting HasMorePages or BetaPrintSheetNo. The loop then draws the
                            ' plans on this same page through Case 2.
                            BetaPrintSectionNo = 2
                            ma.mh.ベタ基礎印刷NO = 2
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If

                    ' This case has no code. A call with BetaPrintSectionNo 1 draws nothing and leaves the
                    ' counters as they are.
                    Case 1
                    Case 2
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' In this sequence the plans are one sheet, and BetaPrintSheetNo is not changed.
                        If Me.Checkベタ基礎面積長さ.Checked = True Then
                            My.Forms.maincad.ヘッダー01作図(e.Graphics)
                            My.Forms.maincad.平面図凡例作図(e.Graphics)
                            My.Forms.maincad.グリッド作図(e.Graphics)
                            My.Forms.maincad.一般床作図(e.Graphics)

                            ' Example with the plans box on, weight off and every later box off:
                            ' the test is True, the report ends after one plan page, and the
                            ' dialog switches to PrintDocument2. If any later box is on,
                            ' BetaPrintSectionNo becomes 3 and the next call starts there.
                            If Me.Checkベタ基礎建物重量.Checked = False And _
     Me.Checkベタ基礎層せん断力.Checked = False And Me.Checkベタ基礎水平荷重算定.Checked = False And _
     Me.Checkベタ基礎接地圧算定.Checked = False And Me.Checkベタ基礎基礎スラブ算定.Checked = False And _
     Me.Checkベタ基礎基礎梁算定.Checked = False And _
                        Me.Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' BetaPrintSectionNo and its mirror are set to 3, but
                                ' BetaPrintSheetNo is left as it is. Within this block, only the
                                ' slab, beam and access-opening cases test BetaPrintSheetNo, and
                                ' only the end paths set it back to 1.
                                BetaPrintSectionNo = 3
                                ma.mh.ベタ基礎印刷NO = 3
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            ' Example with the plans off and weight on: the loop goes from 2 to 3
                            ' in one call, and Case 3 draws the simplified weight page on this
                            ' same page.
                            BetaPrintSectionNo = 3
                            ma.mh.ベタ基礎印刷NO = 3
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 3
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' In the short sequence, the weight case calls tag where the full sequence
                        ' calls szv. Like szv there, it runs before the box test, so it runs on
                        ' skip passes too.
                        Call tag()
                        If Checkベタ基礎建物重量.Checked = True Then
                            ' The simplified weight routine is used here, in place of
                            ' プリンタベタ基礎地耐力出力 from the full sequence.
                            My.Forms.maincad.プリンタ簡易ベタ基礎地耐力出力(e.Graphics)
                            ' Example with weight on, shear off and load on: the test is False,
                            ' BetaPrintSectionNo goes to 4, and the page ends. On the next call,
                            ' Case 4 skips shear and the loop draws the load page in Case 5.
                            If Checkベタ基礎層せん断力.Checked = False And _
         Checkベタ基礎水平荷重算定.Checked = False And _
         Checkベタ基礎接地圧算定.Checked = False And _
         Checkベタ基礎基礎スラブ算定.Checked = False And _
         Checkベタ基礎基礎梁算定.Checked = False And _
         Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSectionNo = 4
                                ma.mh.ベタ基礎印刷NO = 4
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If

                        Else
                            ' Example with weight off: BetaPrintSectionNo goes to 4 and the loop
                            ' enters Case 4 in the same call, after tag has already run once here.
                            BetaPrintSectionNo = 4
                            ma.mh.ベタ基礎印刷NO = 4
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 4
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        ' プリンタ計算量入力 is called directly here, not through Call_Cad. The drawing is
                        ' the same as Call_Cad(1013), so a change to the shear page made in that
                        ' routine affects both sequences.
                        If Checkベタ基礎層せん断力.Checked = True Then
                            ' Shear uses プリンタ計算量入力 here instead of Call_Cad(1013).
                            My.Forms.maincad.プリンタ計算量入力(e.Graphics)
                            Call tag()
                            If _
                                         Checkベタ基礎水平荷重算定.Checked = False And _
                            Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                ' Unlike the full sequence, the shear page ends with BetaPrintSectionNo 100 and
                                ' the document switch.
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' BetaPrintSectionNo and ベタ基礎印刷NO are both set to the literal 5,
                                ' so in this sequence they always leave a case equal, whatever
                                ' their values were on entry.
                                BetaPrintSectionNo = 5
                                ma.mh.ベタ基礎印刷NO = 5
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSectionNo = 5
                            ma.mh.ベタ基礎印刷NO = 5
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If

                    Case 5
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎水平荷重算定.Checked = True Then
                            Me.Call_Cad(1015, e.Graphics)
                            Call tag()
                            If Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' Example with ground pressure on: the next call enters Case 6
                                ' with BetaPrintSectionNo 6 and ベタ基礎印刷NO 6, on a new page.
                                BetaPrintSectionNo = 6
                                ma.mh.ベタ基礎印刷NO = 6
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSectionNo = 6
                            ma.mh.ベタ基礎印刷NO = 6
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If

                    Case 6
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        ' Call_Cad(1016) selects no branch in Call_Cad. With this box on, this
                        ' case therefore draws nothing on e.Graphics itself, while tag still runs
                        ' before and after the call and the end test below still decides whether
                        ' the report goes on.
                        If Checkベタ基礎接地圧算定.Checked = True Then
                            Call Call_Cad(1016, e.Graphics)
                            Call tag()
                            If Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' With slab or beam or access-opening ticked, BetaPrintSectionNo
                                ' moves to 7 and the page ends. BetaPrintSheetNo is left at its
                                ' current value for Case 7 to pass to DrawBetaKisoPage's shared
                                ' state.
                                BetaPrintSectionNo = 7
                                ma.mh.ベタ基礎印刷NO = 7
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else

                            BetaPrintSectionNo = 7
                            ma.mh.ベタ基礎印刷NO = 7
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 7
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        ' The slab case follows the same pattern as in the full sequence, with one
                        ' difference: the end path here switches PrintPreviewDialog1 to
                        ' PrintDocument2, as the full sequence's slab end does, but the literal 8
                        ' is used on the continue path.
                        If Checkベタ基礎基礎スラブ算定.Checked = True Then
                            Call Call_Cad(1017, e.Graphics)
                            Call tag()
                            ' The continuation check returns before the end test. This has the
                            ' same effect as the ElseIf form used in the full sequence.
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If

                            If Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1

                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                            Else
                                ' This point is reached only when BetaPrintSheetNo is not above 1,
                                ' because the check above returned otherwise. So
                                ' BetaPrintSectionNo 8 is entered with the BetaPrintSheetNo value
                                ' the slab page left, which is 1 or less.
                                BetaPrintSectionNo = 8
                                ma.mh.ベタ基礎印刷NO = 8
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            Exit Sub
                        Else
                            BetaPrintSectionNo = 8
                            ma.mh.ベタ基礎印刷NO = 8
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 8
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎基礎梁算定.Checked = True Then
                            Call Call_Cad(1018, e.Graphics)
                            Call tag()
                            ' As with the slab, a BetaPrintSheetNo above 1 after the beam page
                            ' keeps BetaPrintSectionNo at 8, and the next call draws the beam case
                            ' again before anything later is considered.
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If

                            ' This end leaves PrintPreviewDialog1.Document as it is.
                            If Checkベタ基礎人通口算定.Checked = False Then
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1

                                e.HasMorePages = False '１つ印刷時

                            Else
                                ' Case 9 ends the report only when BetaPrintSheetNo equals exactly
                                ' 1. It arrives with whatever value the beam page left, which the
                                ' check above limits to 1 or less.
                                BetaPrintSectionNo = 9
                                ma.mh.ベタ基礎印刷NO = 9
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            Exit Sub
                        Else
                            ' With the beam box off, BetaPrintSectionNo goes to 9 and the loop
                            ' draws the access-opening page on this same page, or ends the report
                            ' through Case 9's unticked path.
                            BetaPrintSectionNo = 9
                            ma.mh.ベタ基礎印刷NO = 9
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 9
                        If Checkベタ基礎人通口算定.Checked = True Then
                            改ページ2(e.Graphics)
                            ' With BetaPrintSheetNo above 1, HasMorePages is True and BetaPrintSectionNo stays at 9. The call
                            ' then leaves through the Exit Sub after the Select.
                            If BetaPrintSheetNo = 1 Then
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                e.HasMorePages = True 'リスト印刷時
                            End If
                        Else
                            ' With this box off, BetaPrintSectionNo changes from 9 to 100, so the
                            ' loop makes one more pass, matches no Case, and then returns with
                            ' HasMorePages False.
                            BetaPrintSectionNo = 100 '印刷番号を設定
                            BetaPrintSheetNo = 1
                            BetaPrintPageNo = 1
                            biy = 0
                            PrintスラブRow = 0
                            bja = 0
                            Print人通口Row = 0

                            ma.mh.ベタ基礎印刷NO = 1
                            ma.mh.ベタ基礎印刷MMkai = 1
                            e.HasMorePages = False '１つ印刷時
                        End If

                End Select
            End If

        ElseIf ma.mh.Kaidate = 1 Then
            ' The full sequence for Kaidate 1 is one step longer: 0 cover, 1 and 2 plans, 3 and 4
            ' building weight, 5 shear, 6 horizontal load, 7 ground pressure, 8 slab, 9 beam, 10
            ' access opening.
            If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then

                ' This Select runs only when Kaidate is 1 and both conditions hold. Any Kaidate
                ' value other than 0 or 1 enters neither block, so the call draws nothing and
                ' returns at once, because BetaPrintSectionNo still equals n.
                Select Case BetaPrintSectionNo

                    Case 0
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        '40 ベタ基礎地盤表紙出力
                        If Me.Checkベタ基礎表紙.Checked = True Then
                            ' Cover handling is the same as in the Kaidate 0 full sequence. From
                            ' here the next call starts at Case 1, which draws three plan sheets
                            ' instead of two.
                            My.Forms.maincad.表紙作成(e.Graphics)
                            If Me.Checkベタ基礎面積長さ.Checked = False And _
                                Checkベタ基礎建物重量.Checked = False And _
                                Checkベタ基礎層せん断力.Checked = False And _
                                Checkベタ基礎水平荷重算定.Checked = False And _
                                Checkベタ基礎接地圧算定.Checked = False And _
                                Checkベタ基礎基礎スラブ算定.Checked = False And _
                                Checkベタ基礎基礎梁算定.Checked = False And _
                                Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If

                    Case 1
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        If Me.Checkベタ基礎面積長さ.Checked = True Then
                            My.Forms.maincad.ヘッダー01作図(e.Graphics)
                            My.Forms.maincad.平面図凡例作図(e.Graphics)
                            My.Forms.maincad.グリッド作図(e.Graphics)
                            My.Forms.maincad.一般床作図(e.Graphics)
                            ' For Kaidate 1 this case draws three sheets, with BetaPrintSheetNo going 1, then
                            ' 2, then 4. After that, BetaPrintSectionNo moves to 2 and BetaPrintSheetNo returns to 1.
                            If BetaPrintSheetNo = 1 Then
                                ' Example with the plans box on: the first call goes from
                                ' BetaPrintSheetNo 1 to 2, the second from 2 to 4, and the third
                                ' from 4 to 1 and moves BetaPrintSectionNo to 2. ベタ基礎印刷MMkai
                                ' follows BetaPrintSheetNo at each step, so it reads 2, 4 and then
                                ' 1.
                                BetaPrintSheetNo = 2
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                e.HasMorePages = True '１つ印刷時
                                Exit Sub
                            ElseIf BetaPrintSheetNo = 2 Then
                                BetaPrintSheetNo = 4
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                e.HasMorePages = True '１つ印刷時
                                Exit Sub
                            ElseIf BetaPrintSheetNo = 4 Then
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True '１つ印刷時
                            End If
                            ' If BetaPrintSheetNo is 3 or any other unlisted value on entry, the
                            ' plans are drawn and the call ends here, with no counter moved and
                            ' HasMorePages left as it was.
                            Exit Sub
                        Else
                            BetaPrintSheetNo = 1
                            ' With the plans off, BetaPrintSectionNo goes up by 2 and skips Case 2, which tests
                            ' the same box.
                            BetaPrintSectionNo = BetaPrintSectionNo + 2
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If

                    Case 2
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        If Me.Checkベタ基礎面積長さ.Checked = True Then
                            My.Forms.maincad.ヘッダー01作図(e.Graphics)
                            My.Forms.maincad.平面図凡例作図(e.Graphics)
                            My.Forms.maincad.グリッド作図(e.Graphics)
                            My.Forms.maincad.一般床作図(e.Graphics)
                            ' Case 2 here draws with BetaPrintSheetNo 1 and then BetaPrintSheetNo 2 before the end test. It
                            ' never sets BetaPrintSheetNo to 4.
                            If BetaPrintSheetNo = 1 Then
                                ' Case 2 is entered with BetaPrintSheetNo 1, set by Case 1's last
                                ' branch. So its first call always takes this branch, and the end
                                ' test is reached only on the second call, when BetaPrintSheetNo
                                ' is 2.
                                BetaPrintSheetNo = 2
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                e.HasMorePages = True '１つ印刷時
                                Exit Sub
                            ElseIf Me.Checkベタ基礎建物重量.Checked = False And _
                                Me.Checkベタ基礎層せん断力.Checked = False And _
                                Me.Checkベタ基礎水平荷重算定.Checked = False And _
                                Me.Checkベタ基礎接地圧算定.Checked = False And _
                                Me.Checkベタ基礎基礎スラブ算定.Checked = False And _
                                Me.Checkベタ基礎基礎梁算定.Checked = False And _
                                Me.Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' Example with every box on: Case 1 draws three sheets over three
                                ' calls, and Case 2 draws two more over two calls. The plan
                                ' section therefore takes five pages before Case 3 is reached with
                                ' BetaPrintSheetNo 1.
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 3
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' In this block the weight case calls tag, while Cases 6 and 8 call szv.
                        ' The Kaidate 0 full sequence uses szv only in its weight case, so the two
                        ' full sequences run their stop checks at different sections.
                        Call tag()
                        If Checkベタ基礎建物重量.Checked = True Then
                            ' The ticked path has no end test: the report never ends on this page,
                            ' even when every later box is off. Case 4 draws the weight page once
                            ' more and makes the end decision there.
                            My.Forms.maincad.プリンタベタ基礎地耐力出力(e.Graphics)
                            ' With the box on, the weight page in Case 3 always continues to BetaPrintSectionNo 4
                            ' with HasMorePages True. ベタ基礎印刷NO is set to 5, one above BetaPrintSectionNo.
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = 5
                            e.HasMorePages = True 'リスト印刷時
                            Exit Sub
                        Else
                            ' With the box off, BetaPrintSectionNo jumps to 5 and skips Case 4, which tests the
                            ' same box.
                            BetaPrintSheetNo = 1
                            ' Example with the weight box off: BetaPrintSectionNo and ベタ基礎印刷NO
                            ' both become 5, and the loop enters the shear case on this same page,
                            ' passing over Case 4.
                            BetaPrintSectionNo = 5
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 4
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎建物重量.Checked = True Then
                            ' The same routine as in Case 3 is called again with the same kind of
                            ' argument. During this call ベタ基礎印刷NO is 5 and BetaPrintSectionNo 4,
                            ' while during Case 3 ベタ基礎印刷NO held whatever it had on entry.
                            My.Forms.maincad.プリンタベタ基礎地耐力出力(e.Graphics)
                            If Checkベタ基礎層せん断力.Checked = False And _
         Checkベタ基礎水平荷重算定.Checked = False And _
         Checkベタ基礎接地圧算定.Checked = False And _
         Checkベタ基礎基礎スラブ算定.Checked = False And _
         Checkベタ基礎基礎梁算定.Checked = False And _
         Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                ' Example: after the second weight page, with shear on,
                                ' BetaPrintSectionNo becomes 5 and ベタ基礎印刷NO is copied as 5, so the
                                ' shear case starts with the two equal.
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            ' From here, BetaPrintSectionNo and ベタ基礎印刷NO are equal again, because this path and
                            ' the continue path both copy BetaPrintSectionNo.
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = BetaPrintSectionNo
                        End If
                    Case 5
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎層せん断力.Checked = True Then
                            ' As in the Kaidate 0 full sequence, 1013 routes to プリンタ計算量入力. Only
                            ' the section number differs: 5 here and 4 there.
                            Call Call_Cad(1013, e.Graphics)
                            Call tag()
                            If _
                                         Checkベタ基礎水平荷重算定.Checked = False And _
                            Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                ' Same end as Case 4 of the Kaidate 0 full sequence: BetaPrintSectionNo 0, BetaPrintPageNo 0,
                                ' ベタ基礎印刷頁 cleared, and no document switch.
                                BetaPrintSectionNo = 0 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 0
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                ma.mh.ベタ基礎印刷頁 = 0

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ' From Case 5 on, ベタ基礎印刷NO is incremented on its own instead of
                                ' copied from BetaPrintSectionNo. It matches BetaPrintSectionNo only if it matched on entry; for
                                ' example, BetaPrintSectionNo 5 with NO 5 becomes BetaPrintSectionNo 6 with NO 6.
                                ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ' On the skip path, too, ベタ基礎印刷NO is incremented rather than copied.
                            ' Example: entering with both at 5 and shear off gives
                            ' BetaPrintSectionNo 6 and ベタ基礎印刷NO 6, and the loop runs Case 6 on
                            ' this page.
                            ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                        End If
                    Case 6
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' Cases 6 and 8 run szv before the tick box test, where the
                        ' neighbouring cases run tag.
                        Call szv()
                        If Checkベタ基礎水平荷重算定.Checked = True Then
                            ' The load page is the same Call_Cad(1015) as in the other sequences.
                            ' Here it is preceded by szv, not tag, and followed by tag.
                            Me.Call_Cad(1015, e.Graphics)
                            Call tag()
                            If Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ' ベタ基礎印刷NO + 1 keeps the mirror in step only if it matched
                                ' BetaPrintSectionNo on entry. A mismatch at Case 5 carries
                                ' through to the end of the run, because every later step adds 1
                                ' to both.
                                ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                        End If
                    Case 7
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎接地圧算定.Checked = True Then
                            ' Call_Cad(1016) selects no branch in Call_Cad, so this case draws
                            ' nothing itself when its box is on. Its end test still runs and
                            ' decides whether the slab case follows.
                            Call Call_Cad(1016, e.Graphics)
                            Call tag()
                            If Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                        End If
                    Case 8
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call szv()
                        If Checkベタ基礎基礎スラブ算定.Checked = True Then
                            ' The slab case starts with szv here, not tag. After Call_Cad(1017),
                            ' BetaPrintSheetNo decides between a repeat of Case 8 and the end
                            ' test.
                            Call Call_Cad(1017, e.Graphics)
                            Call tag()
                            ' While BetaPrintSheetNo is above 1, BetaPrintSectionNo stays at 8 and the next call redraws the
                            ' slab case.
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            ElseIf Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2
                                e.HasMorePages = False '１つ印刷時
                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ' Example with the beam box on: BetaPrintSectionNo goes from 8 to
                                ' 9 and ベタ基礎印刷NO goes up by 1, and the next call draws the beam
                                ' page. BetaPrintSheetNo is reset to 1 before that.
                                ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            Exit Sub
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                        End If
                    Case 9
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎基礎梁算定.Checked = True Then
                            ' The beam page is reached through Call_Cad(1018), which runs
                            ' Draw基礎梁PrintPage. The section number is one higher than in the
                            ' Kaidate 0 sequences, which use 8.
                            Call Call_Cad(1018, e.Graphics)
                            Call tag()
                            ' While BetaPrintSheetNo is above 1, BetaPrintSectionNo stays at 9 and the next call redraws the
                            ' beam case.
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            ElseIf Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = False '１つ印刷時


                            Else
                                BetaPrintSheetNo = 1
                                BetaPrintSectionNo = BetaPrintSectionNo + 1
                                ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                                ' Example with the access-opening box on: BetaPrintSectionNo
                                ' becomes 10 and the next call enters Case 10, the last section of
                                ' this sequence.
                                ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            Exit Sub
                        Else
                            BetaPrintSheetNo = 1
                            BetaPrintSectionNo = BetaPrintSectionNo + 1
                            ma.mh.ベタ基礎印刷MMkai = BetaPrintSheetNo
                            ma.mh.ベタ基礎印刷NO = ma.mh.ベタ基礎印刷NO + 1
                        End If
                    Case 10
                        ' Like the last case of the other full sequence, this case calls neither
                        ' tag nor szv and leaves the preview button alone. 改ページ2 is its only
                        ' drawing call.
                        If Checkベタ基礎人通口算定.Checked = True Then
                            改ページ2(e.Graphics)
                            ' The access-opening page is the last section of this sequence, so the
                            ' report ends as soon as BetaPrintSheetNo is 1.
                            If BetaPrintSheetNo = 1 Then
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            ' With this box off, BetaPrintSectionNo goes from 10 to 100, and the
                            ' loop makes one final pass that matches nothing before the call
                            ' returns. No document switch is made here.
                            BetaPrintSectionNo = 100 '印刷番号を設定
                            BetaPrintSheetNo = 1
                            BetaPrintPageNo = 1
                            biy = 0
                            PrintスラブRow = 0
                            bja = 0
                            Print人通口Row = 0

                            ma.mh.ベタ基礎印刷NO = 1
                            ma.mh.ベタ基礎印刷MMkai = 1
                            e.HasMorePages = False '１つ印刷時
                            Exit Sub
                        End If
                End Select
            Else
                ' The short sequence for Kaidate 1 uses the same case numbers and routines as the
                ' short sequence for Kaidate 0.
                Select Case BetaPrintSectionNo

                    ' This short sequence repeats the Kaidate 0 short sequence case for case, with
                    ' literal section numbers. A change to one of the two usually has to be made
                    ' in the other as well.
                    Case 0
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        '40 ベタ基礎地盤表紙出力
                        If Me.Checkベタ基礎表紙.Checked = True Then
                            My.Forms.maincad.表紙作成(e.Graphics)
                            If Me.Checkベタ基礎面積長さ.Checked = False And _
                                Checkベタ基礎建物重量.Checked = False And _
                                Checkベタ基礎層せん断力.Checked = False And _
                                Checkベタ基礎水平荷重算定.Checked = False And _
                                Checkベタ基礎接地圧算定.Checked = False And _
                                Checkベタ基礎基礎スラブ算定.Checked = False And _
                                Checkベタ基礎基礎梁算定.Checked = False And _
                                Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' BetaPrintSectionNo goes straight to 2, so the empty Case 1 is not reached from
                                ' the cover.
                                BetaPrintSectionNo = 2
                                ma.mh.ベタ基礎印刷NO = 2
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            ' With the cover off, BetaPrintSectionNo is set to 2 and HasMorePages
                            ' is not touched, so the loop draws the plans on this same page.
                            BetaPrintSectionNo = 2
                            ma.mh.ベタ基礎印刷NO = 2
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If

                    ' This case has no code. A call with BetaPrintSectionNo 1 draws nothing and leaves the
                    ' counters as they are.
                    Case 1
                    Case 2
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' One plan page only, as in the Kaidate 0 short sequence. BetaPrintSheetNo
                        ' is neither read nor changed in this case.
                        If Me.Checkベタ基礎面積長さ.Checked = True Then
                            My.Forms.maincad.ヘッダー01作図(e.Graphics)
                            My.Forms.maincad.平面図凡例作図(e.Graphics)
                            My.Forms.maincad.グリッド作図(e.Graphics)
                            My.Forms.maincad.一般床作図(e.Graphics)

                            If Me.Checkベタ基礎建物重量.Checked = False And _
     Me.Checkベタ基礎層せん断力.Checked = False And Me.Checkベタ基礎水平荷重算定.Checked = False And _
     Me.Checkベタ基礎接地圧算定.Checked = False And Me.Checkベタ基礎基礎スラブ算定.Checked = False And _
     Me.Checkベタ基礎基礎梁算定.Checked = False And _
                        Me.Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' With any later box on, BetaPrintSectionNo and ベタ基礎印刷NO both
                                ' become 3, and the next call starts at the weight case on a new
                                ' page.
                                BetaPrintSectionNo = 3
                                ma.mh.ベタ基礎印刷NO = 3
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSectionNo = 3
                            ma.mh.ベタ基礎印刷NO = 3
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 3
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        ' tag runs before the weight test, so it also runs when the loop only
                        ' passes through this case.
                        Call tag()
                        If Checkベタ基礎建物重量.Checked = True Then
                            My.Forms.maincad.プリンタ簡易ベタ基礎地耐力出力(e.Graphics)
                            If Checkベタ基礎層せん断力.Checked = False And _
         Checkベタ基礎水平荷重算定.Checked = False And _
         Checkベタ基礎接地圧算定.Checked = False And _
         Checkベタ基礎基礎スラブ算定.Checked = False And _
         Checkベタ基礎基礎梁算定.Checked = False And _
         Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' Example with weight and shear on: the next call enters Case 4
                                ' with both counters at 4 and draws the shear page.
                                BetaPrintSectionNo = 4
                                ma.mh.ベタ基礎印刷NO = 4
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If

                        Else
                            BetaPrintSectionNo = 4
                            ma.mh.ベタ基礎印刷NO = 4
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 4
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎層せん断力.Checked = True Then
                            ' The shear page is drawn directly through プリンタ計算量入力, with tag calls
                            ' on both sides, the same as in the Kaidate 0 short sequence.
                            My.Forms.maincad.プリンタ計算量入力(e.Graphics)
                            Call tag()
                            If _
                                         Checkベタ基礎水平荷重算定.Checked = False And _
                            Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' The literal 5 is written to both BetaPrintSectionNo and
                                ' ベタ基礎印刷NO, so the load case always starts with them equal.
                                BetaPrintSectionNo = 5
                                ma.mh.ベタ基礎印刷NO = 5
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSectionNo = 5
                            ma.mh.ベタ基礎印刷NO = 5
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If

                    Case 5
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎水平荷重算定.Checked = True Then
                            ' Call_Cad(1015) draws the load table. The end test after it checks
                            ' only the four sections still to come.
                            Me.Call_Cad(1015, e.Graphics)
                            Call tag()
                            If Checkベタ基礎接地圧算定.Checked = False And _
                            Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' Example with ground pressure on: the next call runs Case 6,
                                ' where Call_Cad(1016) selects no branch in Call_Cad.
                                BetaPrintSectionNo = 6
                                ma.mh.ベタ基礎印刷NO = 6
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else
                            BetaPrintSectionNo = 6
                            ma.mh.ベタ基礎印刷NO = 6
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If

                    Case 6
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎接地圧算定.Checked = True Then
                            ' As in the other sequences, Call_Cad with 1016 matches no branch in
                            ' Call_Cad. Only the tag calls and the end test below take effect
                            ' here.
                            Call Call_Cad(1016, e.Graphics)
                            Call tag()
                            If Checkベタ基礎基礎スラブ算定.Checked = False And _
                            Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1


                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' With slab, beam or access opening ticked, the page ends here and
                                ' the next call starts the slab case at BetaPrintSectionNo 7.
                                BetaPrintSectionNo = 7
                                ma.mh.ベタ基礎印刷NO = 7
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If
                        Else

                            BetaPrintSectionNo = 7
                            ma.mh.ベタ基礎印刷NO = 7
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 7
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎基礎スラブ算定.Checked = True Then
                            ' BetaPrintSheetNo after DrawBetaKisoPage decides between repeating
                            ' Case 7 on the next call and running the end test below on this call.
                            Call Call_Cad(1017, e.Graphics)
                            Call tag()
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If

                            If Checkベタ基礎基礎梁算定.Checked = False And _
                            Checkベタ基礎人通口算定.Checked = False Then

                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1

                                '印刷ダイアログのみ表示
                                Me.PrintPreviewDialog1.Document = Me.PrintDocument2

                                e.HasMorePages = False '１つ印刷時
                            Else
                                ' BetaPrintSheetNo is 1 or less here, because the check above
                                ' returned for higher values. BetaPrintSectionNo moves to 8
                                ' without resetting it.
                                BetaPrintSectionNo = 8
                                ma.mh.ベタ基礎印刷NO = 8
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            Exit Sub
                        Else
                            BetaPrintSectionNo = 8
                            ma.mh.ベタ基礎印刷NO = 8
                            ma.mh.ベタ基礎印刷MMkai = 1
                        End If
                    Case 8
                        If tDefaultFonttS IsNot Nothing Then
                            '印刷ボタンを無効にする
                            tDefaultFonttS.Items(ma.ml.obc).Enabled = False
                        End If

                        Call tag()
                        If Checkベタ基礎基礎梁算定.Checked = True Then
                            ' After Draw基礎梁PrintPage, a BetaPrintSheetNo above 1 keeps
                            ' BetaPrintSectionNo at 8 for another beam page on the next call.
                            Call Call_Cad(1018, e.Graphics)
                            Call tag()
                            If BetaPrintSheetNo > 1 Then
                                e.HasMorePages = True 'リスト印刷時
                                Exit Sub
                            End If

                            ' This end neither switches PrintPreviewDialog1.Document nor clears
                            ' ベタ基礎印刷頁. It matches the beam end of the other short sequence.
                            If Checkベタ基礎人通口算定.Checked = False Then
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1

                                e.HasMorePages = False '１つ印刷時

                            Else
                                ' Example with the access-opening box on: BetaPrintSectionNo
                                ' becomes 9 and the next call reaches 改ページ2 with the
                                ' BetaPrintSheetNo the beam page left.
                                BetaPrintSectionNo = 9
                                ma.mh.ベタ基礎印刷NO = 9
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = True 'リスト印刷時
                            End If
                            Exit Sub
                        Else
                            ' With the beam box off, BetaPrintSectionNo becomes 9 and the loop
                            ' runs Case 9 on this same page.
                            BetaPrintSectionNo = 9
                            ma.mh.ベタ基礎印刷NO = 9
                            ma.mh.ベタ基礎印刷MMkai = 1
                            ' Here the skip path sets HasMorePages to True, where the matching skip path
                            ' in the Kaidate 0 short sequence leaves it unset. Case 9 sets it again on this page.
                            e.HasMorePages = True 'リスト印刷時
                        End If
                    Case 9
                        ' As in the other short sequence, this last case does not run tag and does
                        ' not disable the preview button.
                        If Checkベタ基礎人通口算定.Checked = True Then
                            改ページ2(e.Graphics)
                            ' Only a BetaPrintSheetNo of exactly 1 ends the report here. Any other
                            ' value keeps BetaPrintSectionNo at 9 and asks for another page.
                            If BetaPrintSheetNo = 1 Then
                                BetaPrintSectionNo = 100 '印刷番号を設定
                                BetaPrintSheetNo = 1
                                BetaPrintPageNo = 1
                                biy = 0
                                PrintスラブRow = 0
                                bja = 0
                                Print人通口Row = 0

                                ma.mh.ベタ基礎印刷NO = 1
                                ma.mh.ベタ基礎印刷MMkai = 1
                                e.HasMorePages = False '１つ印刷時
                                Exit Sub
                            Else
                                ' With BetaPrintSheetNo above 1, BetaPrintSectionNo stays at 9. This call then leaves through
                                ' the Exit Sub below the Select.
                                e.HasMorePages = True 'リスト印刷時
                            End If
                        Else
                            ' With this box off, the change from 9 to 100 makes the loop pass once
                            ' more, match no Case, and then return with HasMorePages False.
                            BetaPrintSectionNo = 100 '印刷番号を設定
                            BetaPrintSheetNo = 1
                            BetaPrintPageNo = 1
                            biy = 0
                            PrintスラブRow = 0
                            bja = 0
                            Print人通口Row = 0

                            ma.mh.ベタ基礎印刷NO = 1
                            ma.mh.ベタ基礎印刷MMkai = 1
                            e.HasMorePages = False '１つ印刷時
                        End If
                End Select

            End If
        End If

        ' Reached after a case that only moved BetaPrintSectionNo without drawing: that section is drawn
        ' on this page. Reached with BetaPrintSectionNo unchanged (a Select that matched no Case, or the
        ' access-opening page with sheets to come), the call ends, which keeps the error message from showing.
        If BetaPrintSectionNo <> n Then GoTo NextSection
        ' Without this Exit Sub, a normal return would run on into Label1 and show the error
        ' message, because a VB label does not stop execution from falling through.
        Exit Sub

Label1:

        ' The message text and caption come from ma.ml. No counter is reset here, so BetaPrintSectionNo and BetaPrintSheetNo
        ' keep the values they had when the error happened.
        MessageBox.Show(ma.ml.ΜΑ, ma.ml.prh, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Draws the section that code names on the page being printed: 1013 shear (the same routine
    ''' the short sequence calls), 1015 horizontal load (the load sheet), 1017 slab, 1018 beam.
    ''' 1016 (ground pressure) has no page routine in these files and draws nothing. The slab page
    ''' sets BetaPrintSheetNo above 1 while rows remain.
    ''' </summary>
    Private Sub Call_Cad(ByVal code As Integer, ByVal g As Graphics)
        ' g is passed straight to the chosen routine, so each routine draws on the page the caller
        ' received. A code with no Case, such as 1016, returns at once, draws nothing and leaves
        ' BetaPrintSheetNo unchanged.
        Select Case code
            Case 1013
                ' This is the only code that reaches maincad. The other drawing routines are
                ' called without a form prefix.
                My.Forms.maincad.プリンタ計算量入力(g)
            Case 1015
                ベタ基礎荷重表印刷(g)
            Case 1017
                ' DrawBetaKisoPage and Draw基礎梁PrintPage are called unqualified, so they resolve to
                ' members of this form or an imported module. Their effect on BetaPrintSheetNo is
                ' what lets the slab and beam cases span several PrintPage calls.
                DrawBetaKisoPage(g)
            Case 1018
                Draw基礎梁PrintPage(g)
        End Select
    End Sub

#End Region


End Class
