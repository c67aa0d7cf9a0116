Imports ma

' J17 weights and column load, J19 mat foundation, J20 print gates, and the rules they rest on.
Public Class WeightPrintTests

    ' Shows the tab pages that hold c, so that its PerformClick reaches the handler: a page the
    ' program hid is shown again as the program shows pages (MainTabPageSwitcher.ChangeTabPageVisible).
    Private Shared Sub Reveal(c As Control)
        Dim p = c.Parent
        While p IsNot Nothing
            If TypeOf p Is TabPage Then
                If p.Parent Is Nothing Then
                    Dim f = MainWindow()
                    Dim iiy = GetField(f, "MainTabPageSwitcher")
                    Dim pages = CType(GetField(iiy, "pageStates"), Array)
                    For i = 0 To pages.Length - 1
                        If GetField(pages.GetValue(i), "TabPage") Is p Then f.ActiveControl = f.TabControl1 : Invoke(iiy, "ChangeTabPageVisible", i, True)
                    Next
                End If
                CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            End If
            p = p.Parent
        End While
    End Sub

    Public Sub New()
        Ui(AddressOf Harness.Reset)
    End Sub

    Private Shared Function Fresh() As KabeChk6.maincad
        ' The window as the program leaves it after start (its FileNew stops early, see Printable);
        ' each test sets the inputs it reads.
        Dim f = MainWindow()
        ' No plan extents left by another test: CalcKaniMitukeMenseki reaches its hidden Math call (ml.Ґ) for a storey with extents.
        For Each w In {mh.MaxWidthX1, mh.MaxWidthX2, mh.MaxWidthY1, mh.MaxWidthY2} : Array.Clear(w, 0, w.Length) : Next
        Harness.Answer = DialogResult.OK
        Return f
    End Function

    <Fact>
    Public Sub ColumnLoadAndBuildingWeight()
        Ui(Sub()
               Dim f = Fresh()
               ' Column load page: wall loads per floor from the perimeter, height and openings.
               mh.Kaidate = 0 : mh.屋根軒勾配Chk = False : mh.計算ツールChk = True
               f.Text柱負担Z.Text = "1"
               f.Text柱負担外壁荷重.Text = "500" : f.Text柱負担外壁開口率.Text = "20"
               f.Text柱負担１階階高.Text = "2.8" : f.Text柱負担１階短辺.Text = "6" : f.Text柱負担１階長辺.Text = "8"
               f.Text柱負担内壁荷重.Text = "200"
               Reveal(f.Button柱負担計算1)
               f.Button柱負担計算1.PerformClick()
               ' 500 * (6*2*2.8 + 8*2*2.8) * 0.8 / 48 = 653.3, up to the next 10.
               Assert.Equal("660", f.Label柱負担外壁荷重１階.Text)
               ' 200 * 2.8 / 2.8 = 200.
               Assert.Equal("200", f.Label柱負担内壁荷重１階.Text)
               ' Loads over the entered floor area: none while that area is blank.
               mh.計算ツールChk = False : f.Text柱負担１階床面積.Text = ""
               f.Button柱負担計算1.PerformClick()
               Assert.Equal("", f.Label柱負担外壁荷重１階.Text)
               mh.計算ツールChk = True

               ' Simple building weight of a one-storey house: roof area times the sum of the roof loads,
               ' then the total.
               f.Text簡Ｒ屋根面積.Text = "50" : f.Text簡Ｒ小屋面積.Text = "10"
               f.Text簡Ｒ小屋荷重.Text = "0.5" : f.Text簡Ｒ小屋長積載.Text = "0.1"
               f.Text簡Ｒ屋根荷重.Text = "0.98" : f.Text簡Ｒ太陽荷重.Text = "0.2"
               f.Text簡Ｒ断熱荷重.Text = "0.05" : f.Text簡Ｒ積雪荷重.Text = ""
               f.Label簡２壁重量.Text = "" : f.Label簡２床長重量.Text = "" : f.Text簡軒上壁面積12.Text = ""
               f.Text簡ベタ基礎立上り重量計.Text = "10"
               Reveal(f.Button簡Ｒ屋根重量計算)
               f.Button簡Ｒ屋根重量計算.PerformClick()
               ' Roof (0.98 + 0.2 + 0.05) * 50 = 61.5 kN, attic (0.5 + 0.1) * 10 = 6 kN; the storey
               ' weight is their sum and the total adds the slab upstands.
               Assert.Equal(61.5, Val(f.Label簡Ｒ屋根重量.Text), 3)
               Assert.Equal(6.0, Val(f.Label簡Ｒ小屋長重量.Text), 3)
               Assert.Equal(67.5, Val(f.Text簡地耐力重量1.Text), 3)
               Assert.Equal(77.5, Val(f.Text簡地耐力重量0.Text), 3)
           End Sub)
    End Sub

    ' Column load (mode 20), single-line delete (DeleteBunkatuLine): only split lines of the kind chosen with
    ' Radio柱負担分割1/2 are picked, also after a click made with the other kind.
    <Fact>
    Public Sub SplitLineDeletePicksOnlyTheChosenKind()
        Ui(Sub()
               Dim f = Fresh()
               mh.Kaisu = 1 : mh.Gosa = 20 : mh.WorkSentakuSyile = 20 : mh.WorkStyle = 1
               ' Kind 1 along y = 0 and kind 2 along y = 15, both 1000 long on floor 1.
               Array.Clear(mh.BunkatuData, 0, mh.BunkatuData.Length) : mh.BunkatuCount = 2
               For r = 0 To 1
                   mh.BunkatuData(r, 0) = 1 : mh.BunkatuData(r, 2) = r * 15 : mh.BunkatuData(r, 3) = 1000
                   mh.BunkatuData(r, 4) = r * 15 : mh.BunkatuData(r, 7) = r + 1
               Next
               ' A kind-1 click far from both lines deletes nothing.
               mh.HasiraHutanChk = 1 : SetField(f, "ClickX", 500.0) : SetField(f, "ClickY", 500.0)
               Invoke(f, "DeleteBunkatuLine")
               Assert.Equal(2, mh.BunkatuCount)
               ' A kind-2 click at y = 5 deletes the kind-2 line, though the kind-1 line is nearer.
               mh.HasiraHutanChk = 2 : SetField(f, "ClickY", 5.0)
               Invoke(f, "DeleteBunkatuLine")
               Assert.Equal(1, mh.BunkatuCount)
               Assert.Equal(1, CInt(mh.BunkatuData(0, 7)))
           End Sub)
    End Sub

    <Fact>
    Public Sub MatFoundationHorizontalLoad()
        Ui(Sub()
               Dim f = Fresh()
               f.Radio建物重量1.Checked = False
               f.Check布基礎概算.Checked = True
               f.Check布基礎概算.Checked = False
               f.ベタ基礎ToolStripMenuItem.PerformClick()
               Dim b = KabeChk6.My.MyProject.Forms.betakiso
               Try
                   Assert.True(b.Visible)
                   Assert.False(f.TabControl1.Enabled)
                   b.Radio水平階数1.Checked = True
                   b.Text水平スラブL11.Text = "3" : b.Text水平スラブL12.Text = "4"
                   b.Button水平スラブZ計算.PerformClick()
                   b.Text水平建物h0.Text = "0.5" : b.Text水平建物h1.Text = "0.1"
                   b.Text水平建物h2.Text = "2.9" : b.Text水平建物h4.Text = "1"
                   b.Button高さ設定.PerformClick()
                   ' The exposed areas: (h2 / 2 + h4) * L11 = 2.45 * 3 and, roof type 1, (h2 / 2 + h4 / 2) * L12 = 1.95 * 4.
                   Assert.Equal(7.35, Val(b.Text風圧軒張見付面積.Text), 3)
                   Assert.Equal(7.8, Val(b.Text風圧軒桁見付面積.Text), 3)
                   b.Text地震軒Qe.Text = "10"
                   b.Button地震時計算.PerformClick()
                   ' Z1 = 3 * 4^2 / 6 = 8, Z2 = 4 * 3^2 / 6 = 6; M = Qe * (0.5+0.1+2.9) = 35.
                   Assert.Equal(35.0, Val(b.Label地震ΣM.Text), 3)
                   ' Wh = M / Z rounded up to 0.01: 35/8 = 4.375 -> 4.38, 35/6 = 5.833 -> 5.84.
                   Assert.Equal(4.38, Val(b.Label地震張Whe1.Text), 3)
                   Assert.Equal(5.84, Val(b.Label地震桁Whe2.Text), 3)
                   ' A footing beam fixed at one end, building on one side: span 4, w 5, a 1, p1 + p2 = 10.
                   ' The end shears 10 * 249 / 128 and 10 * 135 / 128 carry the load 10 * (4 - 1).
                   b.Radio基礎梁支持2.Checked = True : b.Radio基礎梁状態D.Checked = True
                   b.Text基礎梁寸法.Text = "4" : b.Text基礎梁荷重w1.Text = "5"
                   b.Text基礎梁寸法a1.Text = "1" : b.Text基礎梁寸法a2.Text = "1"
                   b.Text基礎梁符号.Text = "FG1" : b.Text基礎梁巾.Text = "150" : b.Text基礎梁高.Text = "600"
                   Invoke(b, "Button基礎梁応力計算_Click", b.Button基礎梁応力計算, EventArgs.Empty)
                   Assert.Equal(19.46, Val(b.Label基礎梁QLa.Text), 3)
                   Assert.Equal(10.55, Val(b.Label基礎梁QLb.Text), 3)
                   ' A slab thickness typed as 0 is refused with the blank one's message, not divided by.
                   b.Textスラブ断面符号.Text = "S1" : b.Textスラブ断面短辺長.Text = "3000" : b.Textスラブ断面長辺長.Text = "3000"
                   b.Textスラブ断面厚.Text = "0"
                   Invoke(b, "ButtondL計算_Click", b.ButtondL計算, EventArgs.Empty)
               Finally
                   ' Its close asks OK/Cancel, and Mono's message box buttons carry no DialogResult
                   ' for Harness.Answer to pick (it closes the box: Cancel). Dispose it instead and
                   ' re-enable what its close re-enables.
                   b.Dispose()
                   f.MenuStrip1.Enabled = True : f.ToolStrip1.Enabled = True : f.TabControl1.Enabled = True
               End Try
           End Sub)
    End Sub

    ' The New job's FileNew stops for want of a hidden value (CallByName(sender, ml.kff) in a grid
    ' radio's handler) before it clears HozonCHK and its mirrors, so the print gate refuses here.
    Private Shared Function Printable() As KabeChk6.maincad
        Dim f = Fresh()
        If KabeChk6.My.MyProject.Forms.insatu.Visible Then KabeChk6.My.MyProject.Forms.insatu.Close()
        f.Text工事名称.Text = "t"
        f.Label地震１階.Text = "1"
        Return f
    End Function

    ' Mat-foundation report (BetaKisoPrintPage). Only its first page is run here: the later sections
    ' run the stop checks tag/szv, which quit the program while the project is unsaved (Reset).
    ' With the cover box off, the first page goes on to the plans and asks for the pages after them.
    <Fact>
    Public Sub MatFoundationReportWithoutCoverPrintsTheNextSection()
        Ui(Sub()
               Fresh()
               mh.Kaidate = 0
               Using b As New KabeChk6.betakiso(), page As New Bitmap(800, 1200), g = Graphics.FromImage(page)
                   b.Checkベタ基礎表紙.Checked = False
                   b.Checkベタ基礎面積長さ.Checked = True : b.Checkベタ基礎建物重量.Checked = True
                   SetField(b, "BetaPrintSectionNo", 0) : SetField(b, "BetaPrintSheetNo", 1)
                   Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 800, 1200), New Rectangle(0, 0, 800, 1200), Nothing)
                   Invoke(b, "BetaKisoPrintPage", b.PrintDocument1, e)
                   Assert.True(e.HasMorePages)
                   Assert.NotEqual(0, CInt(GetField(b, "BetaPrintSectionNo")))
               End Using
           End Sub)
    End Sub

    ' Ten beams on the indoor beam table (printbuiltin): three blocks of two fill a page, which asks for
    ' the next; that page ends at the last pair.
    <Fact>
    Public Sub BeamTableGoesOnToAFurtherPage()
        Ui(Sub()
               Fresh()
               Using b As New KabeChk6.betakiso()
                   Dim rows = CType(GetField(b, "kijyun_kiso_teima"), Object(,))
                   For r = 0 To 9 : rows(r, 0) = "FG" & (r + 1) : Next
                   SetField(b, "r1ymd", 0)
                   PrintTests.PagePng(b, "printbuiltin")
                   Assert.Equal(2, CInt(GetField(b, "BetaPrintSheetNo")))
                   Assert.Equal(6, CInt(GetField(b, "r1ymd")))
                   PrintTests.PagePng(b, "printbuiltin")
                   Assert.Equal(1, CInt(GetField(b, "BetaPrintSheetNo")))
                   Assert.Equal(8, CInt(GetField(b, "r1ymd")))
               End Using
           End Sub)
    End Sub

    ' The two-storey load sheet (ベタ基礎荷重表印刷): the lower storey's wall block prints the lower
    ' storey's wall weight, so two such weights give two different pages.
    <Fact>
    Public Sub LoadSheetLowerWallBlockShowsItsOwnWeight()
        Ui(Sub()
               Dim f = Fresh()
               mh.Kaidate = 1
               f.Label簡２壁重量.Text = "10"
               Dim drawn As New List(Of Byte())
               Using b As New KabeChk6.betakiso()
                   For Each w In {"20", "30"}
                       f.Label簡１壁重量.Text = w : mh.ベタ基礎印刷頁 = 0   ' the same page number on both
                       drawn.Add(PrintTests.PagePng(b, "ベタ基礎荷重表印刷"))
                   Next
               End Using
               f.Label簡１壁重量.Text = "" : f.Label簡２壁重量.Text = "" : mh.Kaidate = 0
               Assert.NotEqual(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' Rules: the print gates, the snow load and the eaves/slope roof load.

    <Fact>
    Public Sub PrintIsRefusedWithoutTrialFlagOrWhileUnsaved()
        Ui(Sub()
               Dim f = Printable()
               Dim before = mh.体験版Chk
               Try
                   mh.体験版Chk = False
                   f.印刷ToolStripMenuItem.PerformClick()
                   Assert.False(KabeChk6.My.MyProject.Forms.insatu.Visible)
                   ' The trial flag set as the code requires: HozonCHK (still set, see Printable)
                   ' refuses on its own.
                   mh.体験版Chk = True
                   Assert.True(mh.HozonCHK)
                   f.印刷ToolStripMenuItem.PerformClick()
                   Assert.False(KabeChk6.My.MyProject.Forms.insatu.Visible)
                   Assert.False(f.Panel印刷.Visible)
               Finally
                   mh.体験版Chk = before
               End Try
           End Sub)
    End Sub

    ' The print panel's printer choice lists each tray of the printer, also a tray whose text holds
    ' neither marker. The CUPS PDF queue has no tray, so one is added; choosing the same printer
    ' again (the combo's trailing space is trimmed) keeps it.
    <Fact>
    Public Sub PrinterChoiceListsATrayWithoutTheMarkers()
        Ui(Sub()
               Dim f = Fresh()
               f.プリンター選択Combo.Text = "PDF"
               f.PrintDocument1.PrinterSettings.PaperSources.Add(New System.Drawing.Printing.PaperSource With {.SourceName = "Tray 1"})
               f.プリンター選択Combo.Text = "PDF "
               Assert.Equal(1, f.給紙選択Combo.Items.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub SnowAndRoofLoadsFollowDepthEavesAndSlope()
        Ui(Sub()
               Dim f = Fresh()
               f.Radio積雪有.Checked = True
               f.Text積雪厚.Text = "1.3" : f.Text積雪単位荷重.Text = "20"
               Reveal(f.Button屋根積雪計算1)
               f.Button屋根積雪計算1.PerformClick()
               ' 1.3 m * 20 * 0.35 / 10 = 0.91 kN/m2.
               Assert.Equal(0.91, Val(f.Text屋根仕上重量15.Text), 3)

               mh.Kaidate = 0 : mh.屋根軒勾配Chk = True
               f.Text柱負担Z.Text = "1"
               f.Text柱負担１階短辺.Text = "6" : f.Text柱負担１階長辺.Text = "8"
               f.Text建物軒出.Text = "0" : f.Text建物屋根勾配.Text = "4"
               f.Check屋根面積割増補正.Checked = False
               f.Combo柱負担屋根仕様.Text = "重い屋根（セメント瓦・陶器瓦類）"
               Reveal(f.Button柱負担計算1)
               f.Button柱負担計算1.PerformClick()
               ' Slope 4 in 10: sqrt(116)/10 = 1.0770 -> 1.077.
               Assert.Equal("1.077", f.Label屋根面積割増係数.Text)
               ' Heavy roof 740 * 1.077 = 796.98 -> up to the next 10: 800.
               Assert.Equal(800.0, Val(f.Text柱負担屋根荷重.Text), 3)
               ' Neither eave nor slope: the factor reads 可 and the roof keeps its base load.
               f.Text建物屋根勾配.Text = "0"
               f.Button柱負担計算1.PerformClick()
               Assert.Equal(740.0, Val(f.Text柱負担屋根荷重.Text), 3)
               mh.屋根軒勾配Chk = False
           End Sub)
    End Sub

    ' Detailed balcony weight with snow: the snow load is added once to the weight and to the seismic weight.
    <Fact>
    Public Sub BalconyWeightWithSnowAddsTheSnowLoad()
        Ui(Sub()
               Dim f = Fresh()
               mh.KankyoSettei(310) = "2900" : mh.KankyoSettei(311) = "2900" : mh.KankyoSettei(312) = "2900"
               ' The balcony group shows for two storeys only; another test may leave one storey chosen.
               f.Radio２階建.Checked = True
               f.Radio積雪有.Checked = True
               Try
                   f.Textバル荷重1.Text = "0.6" : f.Textバル積載1.Text = "1.8" : f.Textバル地震時積載1.Text = "0.6"
                   f.Textバル断熱荷重1.Text = "0.1" : f.Textバル積雪荷重1.Text = "0.5" : f.Textバル面積1.Text = "10"
                   Reveal(f.Buttonバル床重量計算1)
                   f.Buttonバル床重量計算1.PerformClick()
                   ' (0.6 + 1.8 + 0.1 + 0.5) * 10 = 30; seismic (0.6 + 0.6 + 0.1 + 0.5) * 10 = 18.
                   Assert.Equal(30.0, Val(f.Textバル重量1.Text), 3)
                   Assert.Equal(18.0, Val(f.Textバル地震時重量1.Text), 3)
               Finally
                   f.Radio積雪無.Checked = True
               End Try
           End Sub)
    End Sub

    ' The detailed eaves choice fills the spans of the drawn plan in metres.
    <Fact>
    Public Sub DetailedEavesShowsSpansInMetres()
        Ui(Sub()
               Dim f = Fresh()
               Try
                   mh.Kaidate = 0 : mh.MaxWidthX2(1) = 6000 : mh.MaxWidthY2(1) = 8000
                   f.Radio軒の出10.Checked = True
                   f.Radio軒の出11.Checked = True
                   Assert.Equal(6.0, Val(f.Text詳細建物短辺長1.Text), 3)
                   Assert.Equal(8.0, Val(f.Text詳細建物長辺長1.Text), 3)
               Finally
                   mh.MaxWidthX2(1) = 0 : mh.MaxWidthY2(1) = 0
               End Try
           End Sub)
    End Sub

    ' Strip footing, one storey in two parts with equal areas: weights 2 and 3 both go over area 2.
    <Fact>
    Public Sub StripFootingAverageTakesWeight3()
        Ui(Sub()
               Dim f = Fresh()
               mh.Kaidate = 2
               f.Check布基礎概算.Checked = True
               Try
                   f.Text地耐力重量1.Text = "100" : f.Text地耐力床面1.Text = "50"
                   f.Text地耐力重量2.Text = "100" : f.Text地耐力重量3.Text = "50" : f.Text地耐力床面2.Text = "50"
                   Reveal(f.Button布地耐力算定)
                   f.Button布地耐力算定.PerformClick()
                   ' 100 / 50 = 2, then (100 + 50) / 50 + 2 = 5.
                   Assert.Equal(5.0, Val(f.Text布地耐力その他均.Text), 3)
               Finally
                   f.Check布基礎概算.Checked = False
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub KeyInAWeightBoxRunsOnlyItsOwnFilter()
        Ui(Sub()
               Dim f = Fresh()
               f.Text簡１床長積載.Text = "0.18"
               ' A key typed into the interior finish weight only goes through that box's own filter.
               Invoke(f.Text内壁仕上重量23, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
               Assert.Equal("0.18", f.Text簡１床長積載.Text)
               ' Nor does a key in the column-load wall box close the print panel as its 戻る does.
               f.Panel印刷.Visible = True
               Invoke(f.Text柱負担１階壁量, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
               Assert.True(f.Panel印刷.Visible)
               f.Panel印刷.Visible = False
           End Sub)
    End Sub
End Class
