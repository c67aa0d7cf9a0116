' Draws the pages of two print documents for this form. PrintDocument2 gives one or two 火打構面
' pages, and PrintDocument3 gives drawing sets that repeat floor by floor. Both handlers keep
' their place between PrintPage calls in form-level counters: bpl picks the next drawing set, bpn
' counts pages up to Kaidate + 1, and bpj steers PrintDocument3's dispatch loop. A page either
' moves these counters and sets e.HasMorePages = True so the next call draws the following page,
' or it ends the run by resetting the counters to 100 and pointing PrintPreviewDialog1 at
' PrintDocument4. Each handler first disables one item of the preview dialog's ToolStrip.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private bph As Integer
    Private bpk As Integer
    ''' <summary>
    ''' Selects the next drawing set. PrintDocument2 tests it for 1, and PrintDocument3's case 31
    ''' tests it for 2, 3 or 4. 100 is its resting value after a run ends.
    ''' </summary>
    Private bpl As Integer
    ''' <summary>
    ''' Set back to 0 each time a run ends.
    ''' </summary>
    Private bqg As Integer
    ''' <summary>
    ''' Set True each time PrintDocument3 reaches case 31.
    ''' </summary>
    Private bre As Boolean
    ''' <summary>
    ''' Read together with KeisanHoho at the end of the NOZU set. It is not assigned in these
    ''' handlers.
    ''' </summary>
    Private 準耐力壁有Flg As Boolean

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Dim printPrevCtl As ToolStrip
        ' The control and item indexes come from ml.obb() and ml.obc(). TryCast yields Nothing
        ' when the control is not a ToolStrip, and the If then skips the disabling.
        printPrevCtl = TryCast(PrintPreviewDialog1.Controls(ml.obb()), ToolStrip)
        If Not (printPrevCtl Is Nothing) Then
            printPrevCtl.Items(ml.obc()).Enabled = False
        End If
        書式設定7()
        ' The lookup above and the first 書式設定7 call run before this handler is set, so errors
        ' there are not routed to ERR0.
        On Error GoTo ERR0
        ' When Kaidate is 0, one page is drawn and the run ends at once.
        If Kaidate = 0 Then
            Call pICON(e.Graphics)
            Call 書式設定6()
            Call 火打構面描画(e.Graphics)
            Call pKAKU3(e.Graphics)
            bph = 100 '新ページに対応するため擬似ページphの数値変更をする。(前処理)
            bpj = 100 '新ページに対応するため擬似ページpjの数値変更をする。(前処理)
            bpk = 100 '新ページに対応するため擬似ページpkの数値変更をする。(前処理)
            bpl = 100 '新ページに対応するため擬似ページplの数値変更をする。(前処理)
            bpn = 100 '新ページに対応するため擬似ページpnの数値変更をする。(前処理)
            brj = 100 '新ページに対応するため擬似ページprjの数値変更をする。(前処理)
            YukaKukakuHoko = 100
            RunningPageNo = 1
            ' Ending a run resets the counters to 100 and switches the preview dialog's document
            ' to PrintDocument4.
            PrintPreviewDialog1.Document = PrintDocument4
            e.HasMorePages = False
            bqg = 0
        Else
            書式設定7()
            ' bpl = 1 draws the 火打構面2階描画 page and moves bpl to 2, so the next page takes the Else
            ' branch and ends the set.
            If bpl = 1 Then
                Call pICON(e.Graphics)
                Call 書式設定2()
                Call 火打構面2階描画(e.Graphics)
                Call pKAKU3(e.Graphics)
                bpl = bpl + 1
                e.HasMorePages = True
            Else
                ' Also reached on the call after the bpl = 1 page. So with a non-zero Kaidate and
                ' bpl = 1 the run has two pages (2階 first), and with any other bpl it has one.
                Call pICON(e.Graphics)
                Call 書式設定4()
                Call 火打構面描画(e.Graphics)
                Call pKAKU3(e.Graphics)
                bph = 100 '新ページに対応するため擬似ページphの数値変更をする。(前処理)
                bpj = 100 '新ページに対応するため擬似ページpjの数値変更をする。(前処理)
                bpk = 100 '新ページに対応するため擬似ページpkの数値変更をする。(前処理)
                bpl = 100 '新ページに対応するため擬似ページplの数値変更をする。(前処理)
                bpn = 100 '新ページに対応するため擬似ページpnの数値変更をする。(前処理)
                brj = 100 '新ページに対応するため擬似ページprjの数値変更をする。(前処理)
                YukaKukakuHoko = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4
                e.HasMorePages = False
                bqg = 0
            End If
        End If

        ' Checked after every page. When mh.stuvwxy is True, the form closes and the application
        ' exits partway through the run.
        If mh.stuvwxy Then
            Me.Close()
            AP終了Chk = True
            Application.Exit()
        End If
        Return
ERR0:
        MessageBox.Show(ml.sErrmsg, ml.TDB, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        Dim printPrevCtl As ToolStrip
        printPrevCtl = TryCast(PrintPreviewDialog1.Controls(ml.obb()), ToolStrip)
        If Not (printPrevCtl Is Nothing) Then
            printPrevCtl.Items(ml.obc()).Enabled = False
        End If
        ' This jump comes before On Error, so the 壁率計算書図面 section runs without the ERR1 handler.
        If Check直下率.Checked Then
            GoTo 壁率計算書図面
        End If

        On Error GoTo ERR1
        ' bpj changes only in case 31 and the loop is left only at 32, so bpj must be 31 or 32 on
        ' entry.
        Do
            Select Case bpj
                Case 31
                    If mh.stuvwxy Then
                        Me.Close()
                        AP終了Chk = True
                        Application.Exit()
                    End If
                    bre = True
                    If Check平面図.Checked Then
                        ' bpl picks the set: 2 gives the plan drawing, 3 and 4 move bpj on to 32,
                        ' and any other value prints the NOZU pages.
                        If bpl = 2 Then
                            GoTo 平面図
                        ElseIf bpl = 3 Or bpl = 4 Then
                            bpj = bpj + 1
                        Else
                            GoTo NOZU
                        End If
                    Else
                        bpj = bpj + 1
                    End If
                Case 32
                    Exit Do '32まで
            End Select


        Loop

        If mh.stuvwxy Then
            Me.Close()
            AP終了Chk = True
            Application.Exit()
        End If
        ' Reached once bpj is 32. If both boxes are checked, this page becomes the 金物図 page.
        ' Otherwise nothing is drawn and the run ends with bpk = 1.
        If CheckＮ値一覧.Checked And Check平面図金物.Checked Then
            GoTo 金物図
        Else
            bph = 100 '新ページに対応するため擬似ページphの数値変更をする。(前処理)
            bpk = 1 : bpl = 100 : bpn = 100 '新ページに対応するため擬似ページplの数値変更をする。(前処理)
            brj = 100 '新ページに対応するため擬似ページprjの数値変更をする。(前処理)
            YukaKukakuHoko = 100
            bpj = 100
            RunningPageNo = 1
            bqg = 0 : PrintPreviewDialog1.Document = PrintDocument4 : e.HasMorePages = False
        End If
        Exit Sub
NOZU:
        If Not (printPrevCtl Is Nothing) Then
            printPrevCtl.Items(ml.obc()).Enabled = False
        End If
        ' Draws one NOZU page for the current bpn value with pICON2 and the 図要素描画 calls.
        Call pICON2(e.Graphics)
        Call 書式設定2()
        Call 図要素描画13(e.Graphics)
        Call 図要素描画03(e.Graphics)
        Call 図要素描画04(e.Graphics)
        Call 図要素描画01(e.Graphics)
        Call 図要素描画02(e.Graphics)
        Call 図要素描画05(e.Graphics)
        Call 図要素描画06(e.Graphics)
        Call 図要素描画07(e.Graphics)
        Call 図要素描画08(e.Graphics)
        Call 図要素描画09(e.Graphics)
        Call 図要素描画10(e.Graphics)
        Call 図要素描画11(e.Graphics)
        Call 図要素描画12(e.Graphics)
        ' Pages run until bpn equals Kaidate + 1. For example, with Kaidate = 2 and bpn starting
        ' at 1, pages with bpn 1 and 2 add one, and the third page (bpn = 3) finishes the set.
        If bpn = Kaidate + 1 Then
            bpn = 1
            ' For KeisanHoho 11 or 12 with 準耐力壁有Flg set, the plan drawing set comes next.
            If (KeisanHoho = 11 Or KeisanHoho = 12) And 準耐力壁有Flg = True Then
                bpk = 1
                bpl = 2
                ' bpj stays 31, so the next call returns to case 31. With Check平面図 checked it
                ' jumps to 平面図 with bpn back at 1; otherwise bpj moves to 32.
                e.HasMorePages = True
                Exit Sub
            ElseIf CheckＮ値一覧.Checked = False Or (CheckＮ値一覧.Checked = True And Check平面図金物.Checked = False) Then
                bph = 1 '新ページに対応するため擬似ページphの数値変更をする。(前処理)
                bph = 100 '新ページに対応するため擬似ページphの数値変更をする。(前処理)
                bpk = 1 : bpl = 100 : bpn = 100 '新ページに対応するため擬似ページplの数値変更をする。(前処理)
                brj = 100 '新ページに対応するため擬似ページprjの数値変更をする。(前処理)
                YukaKukakuHoko = 100
                bpj = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4 : e.HasMorePages = False : bqg = 0
            Else
                ' bpj becomes 32, so the next call leaves the loop at once. Because both boxes are
                ' checked, that call draws 金物図 starting from bpn = 1.
                bpl = 1
                bpj = bpj + 1 : e.HasMorePages = True
            End If
            Exit Sub
        End If
        bpn = bpn + 1
        e.HasMorePages = True : Exit Sub
平面図:
        If Not (printPrevCtl Is Nothing) Then
            printPrevCtl.Items(ml.obc()).Enabled = False
        End If

        ' bta is True only while this page's element calls run.
        bph = 2
        '階ページ
        Call pICON2(e.Graphics)
        Call 書式設定4()
        'pKAKUをセット
        bta = True
        Call 平面図2枠描画(e.Graphics)
        Call 図要素描画03(e.Graphics)
        Call 図要素描画04(e.Graphics)
        Call 図要素描画01(e.Graphics)
        Call 図要素描画02(e.Graphics)
        Call 図要素描画05(e.Graphics)
        Call 図要素描画06(e.Graphics)
        Call 図要素描画09(e.Graphics)
        Call 図要素描画10(e.Graphics)
        Call 図要素描画12(e.Graphics)

        bta = False
        If bpn = Kaidate + 1 Then
            bpn = 1
            If Check面積壁長ライン図.Checked Then
                ' bpl 3 (or 4 below) makes the next call's case 31 move bpj to 32. The following
                ' page is then either 金物図 or a run end with no drawing.
                bpk = 1
                bpl = 3
                e.HasMorePages = True
                Exit Sub
            End If
            If Check柱負担面積図.Checked Then
                bpk = 1
                bpl = 4
                e.HasMorePages = True
                Exit Sub
            End If
            If CheckＮ値一覧.Checked = False _
                Or (CheckＮ値一覧.Checked = True And Check平面図金物.Checked = False) Then
                bph = 100 '新ページに対応するため擬似ページphの数値変更をする。(前処理)
                bpk = 1 : bpl = 100 : bpn = 100 '新ページに対応するため擬似ページplの数値変更をする。(前処理)
                brj = 100
                YukaKukakuHoko = 100
                bpj = 100
                RunningPageNo = 1
                PrintPreviewDialog1.Document = PrintDocument4
                e.HasMorePages = False
                bqg = 0
            Else
                bpl = 1
                bpj = bpj + 1 : e.HasMorePages = True
            End If
            Exit Sub
        End If
        ' bpl is set to 2 again so the next floor's page also routes to 平面図.
        bpl = 2
        bpn = bpn + 1
        e.HasMorePages = True : Exit Sub
金物図:
        If Not (printPrevCtl Is Nothing) Then
            printPrevCtl.Items(ml.obc()).Enabled = False
        End If
        ' Draws one hardware plan page per call, counting bpn up to Kaidate + 1. After the last
        ' page it resets every counter and switches the preview dialog to PrintDocument4.
        Call 書式設定8()
        Call pICON2(e.Graphics)
        Call 書式設定6()
        Call 金物平面図枠描画(e.Graphics)
        Call 図要素描画03(e.Graphics)
        Call 図要素描画04(e.Graphics)
        Call 図要素描画17(e.Graphics)
        Call 図要素描画02(e.Graphics)
        Call 金物記号描画(e.Graphics)
        Call 図要素描画09(e.Graphics)
        Call 図要素描画10(e.Graphics)
        Call 図要素描画11(e.Graphics)
        Call 図要素描画12(e.Graphics)
        If bpn = Kaidate + 1 Then
            bph = 100 : bpk = 1 : bpl = 100 : bpn = 100 : brj = 100 : YukaKukakuHoko = 100 : bpj = 100 : RunningPageNo = 1
            PrintPreviewDialog1.Document = PrintDocument4 : e.HasMorePages = False : bqg = 0 : Exit Sub
        End If
        bpn = bpn + 1
        e.HasMorePages = True : Exit Sub

壁率計算書図面:
        If Not (printPrevCtl Is Nothing) Then
            printPrevCtl.Items(ml.obc()).Enabled = False
        End If
        ' Counts bpn like the other sections. On its last page it only clears HasMorePages, so bpn
        ' stays at Kaidate + 1 and the preview document is left unchanged.
        Call p計算書1(e.Graphics)
        Call 書式設定2()
        Call 図要素描画14(e.Graphics)
        Call 図要素描画03(e.Graphics)
        Call 図要素描画01(e.Graphics)
        Call 図要素描画02(e.Graphics)
        '壁率計算書図面
        Call 図要素描画21(e.Graphics)
        Call 図要素描画12(e.Graphics)
        If bpn = Kaidate + 1 Then
            e.HasMorePages = False
            Exit Sub
        End If
        bpn = bpn + 1
        e.HasMorePages = True : Exit Sub
' Shows the message and leaves the handler. e.HasMorePages keeps whatever value it held when the
' error occurred.
ERR1:
        MessageBox.Show(ml.sErrmsg, ml.TDB, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Sub

End Class
