Imports System.Drawing.Printing
Imports System.IO
Imports mh = ma.mh

' J20 printed reports: the preview and the print of a project with walls on two floors.
Public Class PrintTests
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "KabeChk6Print")

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Ui(AddressOf Harness.Reset)
    End Sub

    ' A two-storey project (a floor quad and four walls drawn on each floor), saved and opened again
    ' through the program's loader, then the 印刷 menu, behind the trial flag: the insatu window.
    Private Shared Function Opened() As KabeChk6.insatu
        Dim f = MainWindow()
        CheckTests.Plan(f) : CheckTests.Axes()
        mh.LineCount = 0 : mh.Kaku4Count = 0 : mh.drawFlag = False : mh.bDown = False
        f.Radio２階建.Checked = True
        ' The floor buttons (Cases 16-18 of ToolStrip概要_Click) dispatch on a hidden property name:
        ' each floor's view is set as they set it; the floor tool (Case 29) and the wall tool (Case 31) as in DrawingTests.
        For floor = 1 To 2
            mh.Kaisu = floor
            Invoke(f, "床データ復元取得")
            SetField(f, "ioj", False)
            f.GamenSaihyoji()
            DrawingTests.FloorTool() : DrawingTests.TwoClicks(f, 100, 100, 300, 300)
            For Each xy In {({100, 100, 300, 100}), ({300, 100, 300, 300}), ({300, 300, 100, 300}), ({100, 300, 100, 100})}
                DrawingTests.WallTool() : DrawingTests.TwoClicks(f, xy(0), xy(1), xy(2), xy(3))
            Next
        Next
        mh.WorkSentakuSyile = 0 : mh.WorkStyle = 0
        f.Text工事名称.Text = "試験邸"
        Dim file = Path.Combine(Folder, "two.dat")
        mh.DATADRIVE = Folder : mh.FileName = "two.dat"
        SetField(f, "SaveFolderKind", 1)
        f.上書き保存ToolStripMenuItem.PerformClick()
        ' The print gate takes only the file names ml.npf … (hidden; the stand-in's "" can't be saved under).
        mh.FileName = ma.ml.npf()
        mh.体験版Chk = True
        ' The loader clears HozonCHK and its mirrors for the licensed edition.
        FileJobTests.OpenProject(f, file)
        ' The seismic factors come from the reference-table window (SankozuSansyo), picked by the user.
        f.Label地震１階.Text = "1" : f.Label地震２階.Text = "1"
        ' The floor view (Cases 16-18, hidden dispatch as above) opens the print menu.
        f.印刷ToolStripMenuItem.Enabled = True
        Harness.Answer = FileJobTests.Yes
        f.印刷ToolStripMenuItem.PerformClick()
        Harness.Answer = DialogResult.OK
        Return KabeChk6.My.MyProject.Forms.insatu
    End Function

    ' Ticks the report boxes whose pages need no hidden value. Left out: 平面図, 軸組 X/Y/斜め,
    ' 性能水平構面, 性能床区画 (late-bound Math member ml.Ґ), 壁量計算 (Encoding.GetEncoding of a hidden
    ' name), and 目次, 設計概要, 立面図, N値, 補足説明, 性能水平構面仕様, 性能耐力壁線, 性能火打構面 and
    ' 性能胴差通し柱, whose pages run the watermark test of btw against ml.nsq (書式設定4/6/11/12),
    ' which quits the program under the stand-in.
    Private Shared Sub Choose(p As KabeChk6.insatu)
        ' Each box's handler compares its Tag, a hidden value, and stops once the box is set.
        For Each c In {p.Check表紙, p.Check壁量係数計算, p.Check柱の小径}
            Try
                c.Checked = True
            Catch ex As InvalidCastException
            End Try
        Next
    End Sub

    ' The floor-area page (地震時壁量係数描画1) of the level 2 pass of a three-storey project (Kaidate 2),
    ' weighting off and no boundary rows: the grand total is the plain sum of areas, so the upper
    ' level's weight YukaJuryo(1) leaves the page as it is.
    <Fact>
    Public Sub UnweightedAreaTotalIgnoresTheFloorWeight()
        Ui(Sub()
               mh.OmomiChk = False : mh.YukamensekiKoryoChk = False : mh.Kaidate = 2
               mh.PLeft = 0 : mh.PTop = 0
               mh.SumYukaMenseki(2) = 50 : mh.TyokuYukaMenseki(2) = 50 : mh.TyokuYukaMenseki(3) = 30
               Dim drawn As New List(Of Byte())
               Using p As New KabeChk6.insatu()
                   SetField(p, "bpn", 2)
                   For Each w In {1.0, 1.5}
                       mh.YukaJuryo(1) = w
                       drawn.Add(PagePng(p, "地震時壁量係数描画1"))
                   Next
               End Using
               mh.Kaidate = 0 : mh.SumYukaMenseki(2) = 0 : mh.TyokuYukaMenseki(2) = 0 : mh.TyokuYukaMenseki(3) = 0
               Assert.Equal(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' The floor-area page of the level 3 pass (Kaidate 2), one floor row: its member column shows
    ' the row's own name, so a named row prints otherwise than an unnamed one.
    <Fact>
    Public Sub Level3AreaRowPrintsItsMemberName()
        Ui(Sub()
               mh.OmomiChk = False : mh.YukamensekiKoryoChk = False : mh.Kaidate = 2
               mh.PLeft = 0 : mh.PTop = 0
               mh.SumYukaMenseki(3) = 50 : mh.YukaMaisu(3) = 1
               For c = 0 To 9 : mh.YukaSyuturyokuData3(1, c) = 0 : Next
               mh.YukaSyuturyokuData3(1, 5) = 2
               Dim drawn As New List(Of Byte())
               Using p As New KabeChk6.insatu()
                   For Each name In {"", "AB"}
                       SetField(p, "bpn", 3) : mh.YukaSyuturyokuData3(1, 8) = name
                       drawn.Add(PagePng(p, "地震時壁量係数描画1"))
                   Next
               End Using
               mh.Kaidate = 0 : mh.SumYukaMenseki(3) = 0 : mh.YukaMaisu(3) = 0
               Assert.NotEqual(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' The same page's level 2 subsection (rows flagged 2, Kaidate 1): a row of type 500 is labelled
    ' by its own name, not by the name the main list left behind.
    <Fact>
    Public Sub Level2SubsectionRowOfType500PrintsItsMemberName()
        Ui(Sub()
               mh.OmomiChk = False : mh.YukamensekiKoryoChk = False : mh.Kaidate = 1
               mh.PLeft = 0 : mh.PTop = 0
               mh.SumYukaMenseki(2) = 50 : mh.YukaMaisu(2) = 1
               For c = 0 To 9 : mh.YukaSyuturyokuData2(1, c) = 0 : Next
               mh.YukaSyuturyokuData2(1, 5) = 500 : mh.YukaSyuturyokuData2(1, 9) = 2
               Dim drawn As New List(Of Byte())
               Using p As New KabeChk6.insatu()
                   For Each name In {"", "AB"}
                       SetField(p, "bpn", 2) : mh.YukaSyuturyokuData2(1, 8) = name
                       drawn.Add(PagePng(p, "地震時壁量係数描画1"))
                   Next
               End Using
               mh.Kaidate = 0 : mh.SumYukaMenseki(2) = 0 : mh.YukaMaisu(2) = 0 : mh.YukaSyuturyokuData2(1, 9) = 0
               Assert.NotEqual(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' The same page of a one-storey project whose only slope (CadData kind 10) is of the type with
    ' column 15 = 1: the deduction note has no text for that type, so a deducted area leaves the
    ' page as it is.
    <Fact>
    Public Sub DeductionNoteOfTheOtherSlopeTypeIsBlank()
        Ui(Sub()
               mh.OmomiChk = False : mh.YukamensekiKoryoChk = False : mh.Kaidate = 0
               mh.PLeft = 0 : mh.PTop = 0
               mh.SumYukaMenseki(1) = 50 : mh.YukaMaisu(1) = 0 : mh.SumNY(1) = 120
               mh.LineCount = 1 : mh.CadData(1, 0) = 10 : mh.CadData(1, 15) = 1
               Dim drawn As New List(Of Byte())
               Using p As New KabeChk6.insatu()
                   For Each area In {0, 5}
                       SetField(p, "bpn", 1) : mh.KoyauraSakujoMenseki(1) = area
                       drawn.Add(PagePng(p, "地震時壁量係数描画1"))
                   Next
               End Using
               mh.LineCount = 0 : mh.CadData(1, 0) = 0 : mh.CadData(1, 15) = 0
               mh.SumYukaMenseki(1) = 0 : mh.SumNY(1) = 0 : mh.KoyauraSakujoMenseki(1) = 0
               Assert.Equal(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' The wall-quantity table (壁量計算Y描画) of a floor with 77 performance rows in X, the most a
    ' page takes: the totals and the frame's bottom rule sit below the rows, so no rule crosses the
    ' body at x = 100 mm between the header (18 mm) and the last row (16.5 + 77 × 3 mm). (The wall
    ' rows, which stop at 77 the same way, pad through LenB, a hidden encoding name.)
    <Fact>
    Public Sub WallQuantityTotalsOfAFullPageSitBelowItsRows()
        Ui(Sub()
               mh.PLeft = 0 : mh.PTop = 0
               mh.KabeMaisuDataX(1) = 0 : mh.Seino_KabeMaisuDataX(1) = 77
               Using p As New KabeChk6.insatu(), page As New Bitmap(800, 1200), g = Graphics.FromImage(page)
                   SetField(p, "bpn", 1) : SetField(p, "bpk", 1)
                   g.PageUnit = GraphicsUnit.Millimeter
                   Invoke(p, "壁量計算Y描画", g)
                   mh.Seino_KabeMaisuDataX(1) = 0
                   Dim x = CInt(100 * g.DpiX / 25.4), top = CInt(20 * g.DpiY / 25.4), bottom = CInt(248 * g.DpiY / 25.4)
                   Assert.Empty(Enumerable.Range(top, bottom - top).Where(Function(y) page.GetPixel(x, y).A > 0))
               End Using
           End Sub)
    End Sub

    ' The room-wall mark (室内壁) of corner 4 circles the X2,Y1 corner of the MaxWidth box; corner 3
    ' is X2,Y2.
    <Fact>
    Public Sub RoomWallMark4CirclesTheX2Y1Corner()
        Ui(Sub()
               mh.MaxWidthX1(1) = 1000 : mh.MaxWidthX2(1) = 3000 : mh.MaxWidthY1(1) = 1000 : mh.MaxWidthY2(1) = 3000
               Using p As New KabeChk6.insatu(), page As New Bitmap(200, 200), g = Graphics.FromImage(page)
                   SetField(p, "bpn", 1) : SetField(p, "jisyakubetu2", 4)
                   g.ScaleTransform(0.05F, 0.05F)
                   Invoke(p, "室内壁", g)
                   mh.MaxWidthX1(1) = 0 : mh.MaxWidthX2(1) = 0 : mh.MaxWidthY1(1) = 0 : mh.MaxWidthY2(1) = 0
                   Dim inked = Function(cx As Integer, cy As Integer) Enumerable.Range(cx - 4, 9).Any(Function(px) Enumerable.Range(cy - 4, 9).Any(Function(py) page.GetPixel(px, py).A > 0))
                   Assert.True(inked(150, 50))
                   Assert.False(inked(150, 150))
               End Using
           End Sub)
    End Sub

    ' Runs a print set, recording the section of each page as the dispatcher leaves it.
    Private Shared Function Pages(doc As PrintDocument, p As KabeChk6.insatu, controller As PrintController) As List(Of Integer)
        Dim seen As New List(Of Integer)
        Dim record As PrintPageEventHandler = Sub(s, e) seen.Add(CInt(GetField(p, "表紙印刷順")))
        AddHandler doc.PrintPage, record
        doc.PrintController = controller
        doc.Print()
        RemoveHandler doc.PrintPage, record
        Return seen
    End Function

    ' Renders the chosen set as the preview dialog renders it: Load stops where Radio原点ＤＦ's handler
    ' compares the radio's Tag, a hidden value, and Buttonプレビュー dispatches on sender.Tag (hidden) too.
    Private Shared Function Preview(p As KabeChk6.insatu) As List(Of Integer)
        Choose(p)
        Dim controller As New PreviewPrintController()
        Dim seen = Pages(p.PrintDocument1, p, controller)
        Assert.Equal(seen.Count, controller.GetPreviewPageInfo().Length)
        Assert.False(mh.AP終了Chk)   ' no page quit the program
        Return seen
    End Function

    <Fact>
    Public Sub PreviewShowsTheChosenPages()
        Ui(Sub()
               Dim seen = Preview(Opened())
               ' The section each page leaves for the next: the cover (1), the wall-factor table (6), the
               ' column diameters of floors 1 and 2 (7), then the set's end (100) rather than the error page.
               Assert.Equal({2, 7, 7, 100}, seen)
           End Sub)
    End Sub

    ' The floor-factor box alone (性能床倍率, no page of its own), the contents page unticked: the set
    ' ends after it. A dispatcher that loops is moved on to the set's end after 20 s.
    <Fact>
    Public Sub FloorFactorAloneEndsTheSet()
        Ui(Sub()
               Dim p = Opened()
               p.Check目次印刷.Checked = False
               Try
                   p.Check性能床倍率.Checked = True   ' its handler compares the box's Tag (hidden) after the box is set
               Catch ex As InvalidCastException
               End Try
               Dim stuck = False
               Using watchdog As New Threading.Timer(Sub(state)
                                                         stuck = True
                                                         SetField(p, "表紙印刷順", 20)
                                                     End Sub, Nothing, 20000, Threading.Timeout.Infinite)
                   Assert.Equal({20}, Pages(p.PrintDocument1, p, New PreviewPrintController()))
               End Using
               Assert.False(stuck)
           End Sub)
    End Sub

    ' One page drawn by the named routine on an 800 × 1200 bitmap in millimetres, as PNG bytes.
    Friend Shared Function PagePng(p As Object, routine As String) As Byte()
        Using b As New Bitmap(800, 1200), g = Graphics.FromImage(b), m As New MemoryStream()
            g.PageUnit = GraphicsUnit.Millimeter
            Invoke(p, routine, g)
            b.Save(m, Imaging.ImageFormat.Png)
            Return m.ToArray()
        End Using
    End Function

    ' The first wall-quantity detail page (納まり詳細描画1) of floor 3 with no areas: every cell is the
    ' same whatever the floor's coefficient JisinRyoku(3) but the coefficient column, so two
    ' coefficients give two different pages. (Page 2 pads through LenB, a hidden encoding name.)
    <Fact>
    Public Sub DetailPageShowsTheThirdFloorCoefficient()
        Ui(Sub()
               Dim p As New KabeChk6.insatu()
               SetField(p, "bpn", 3) : SetField(p, "boz", 40)
               Dim drawn As New List(Of Byte())
               For Each k In {0.2, 0.3}
                   mh.JisinRyoku(3) = k : SetField(p, "btv", "")
                   drawn.Add(PagePng(p, "納まり詳細描画1"))
               Next
               p.Dispose()
               Assert.NotEqual(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' The N-value page (N値計算描画) with custom axis names: column X1 has a name, column X2's number
    ' none, so X2's heading is as blank as that of a column with no axis text.
    <Fact>
    Public Sub NValuePageLeavesAnUnnamedAxisBlank()
        Ui(Sub()
               Dim f = MainWindow()
               Dim p As New KabeChk6.insatu()
               f.任意軸名ToolStripMenuItem.Checked = True
               SetField(p, "bpn", 1) : SetField(p, "bqg", 0)
               mh.HyoList1Count = 2 : mh.HyoList2Count = 1 : mh.SinCount = 1
               mh.SinData(1, 0) = 1 : mh.SinData(1, 9) = 1 : mh.SinData(1, 18) = "A"
               mh.SetugoKekka1(2, 1) = "X1"
               For i = 0 To 5 : mh.HDhyojiChk(i) = 0 : Next   ' no grade band marked (a setting, hidden by default)
               Dim drawn As New List(Of Byte())
               For Each x2 In {"X2", ""}
                   mh.SetugoKekka1(3, 1) = x2
                   drawn.Add(PagePng(p, "N値計算描画"))
               Next
               f.任意軸名ToolStripMenuItem.Checked = False : mh.SinCount = 0
               p.Dispose()
               Assert.Equal(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' The column-load area page (柱負担面積作図) filled by case: a group of neither case 1 nor 2 after a
    ' case 1 group gets the pale default, not the case 1 green.
    <Fact>
    Public Sub ColumnLoadGroupOfNoCaseAfterACase1GroupPrintsTheDefaultFill()
        Ui(Sub()
               DrawingTests.ColumnLoadSquares(1, 0)
               mh.柱負担面積作図Chk = False
               Using p As New KabeChk6.insatu(), page As New Bitmap(400, 200), g = Graphics.FromImage(page)
                   SetField(p, "bpn", 1)
                   g.ScaleTransform(0.05F, 0.05F)
                   Invoke(p, "柱負担面積作図", g)
                   mh.HasiraHutanCount = 0 : mh.KobetuHasiraHutanCount = 0
                   Assert.Equal(Color.FromArgb(245, 255, 255).ToArgb(), page.GetPixel(200, 50).ToArgb())
               End Using
           End Sub)
    End Sub

    ' The wall-line labels of the printed axis-frame plan (図要素描画10 with bta): each label is built
    ' from its own row, so two labelled lines print the same in either stored order.
    <Fact>
    Public Sub WallLineLabelsPrintTheSameInEitherRowOrder()
        Ui(Sub()
               Dim rowA = {41, 1000, 1000, 2820, 1000, 0, 1.5, 36, 1, 1, 1}
               Dim rowB = {41, 1000, 3000, 2820, 3000, 0, 2, 36, 1, 1, 0}
               Dim drawn As New List(Of Byte())
               Using p As New KabeChk6.insatu()
                   SetField(p, "bpn", 1) : SetField(p, "bta", True)
                   For Each order In {({rowA, rowB}), ({rowB, rowA})}
                       Array.Clear(mh.CadData, 0, mh.CadData.Length) : mh.LineCount = 2
                       For i = 1 To 2
                           For j = 0 To 10 : mh.CadData(i, j) = order(i - 1)(j) : Next
                       Next
                       Using page As New Bitmap(200, 200), g = Graphics.FromImage(page), m As New MemoryStream()
                           g.ScaleTransform(0.05F, 0.05F)
                           Invoke(p, "図要素描画10", g)
                           page.Save(m, Imaging.ImageFormat.Png) : drawn.Add(m.ToArray())
                       End Using
                   Next
               End Using
               mh.LineCount = 0
               Assert.Equal(drawn(0), drawn(1))
           End Sub)
    End Sub

    ' The preview's print button prints the document the set handed over (PrintDocument4) to the
    ' default printer, a CUPS PDF queue (.ci/run sets it up).
    <Fact>
    Public Sub PrintToThePdfPrinterGivesThePreviewPages()
        Ui(Sub()
               Dim p = Opened()
               Dim previewed = Preview(p)
               Dim doc = p.PrintPreviewDialog1.Document
               Assert.Same(p.PrintDocument4, doc)
               Assert.True(doc.PrinterSettings.IsValid, doc.PrinterSettings.PrinterName)
               Dim printed = Pages(doc, p, New StandardPrintController())
               Assert.Equal(previewed, printed)
           End Sub)
    End Sub

    ' The semi-bearing wall page (準耐力壁等描画) with none of the optional rows 2-6: the table's
    ' bottom rule sits under the fixed rows, PTop+70, with no empty band for a skipped row 6.
    <Fact>
    Public Sub SemiBearingWallTableEndsAtItsLastRow()
        Ui(Sub()
               mh.PLeft = 0 : mh.PTop = 0 : mh.Kaidate = 0
               For row = 2 To 6
                   mh.MenZaiSeino(row, 0) = "" : mh.MenZaiSeino(row, 1) = 0
               Next
               Using p As New KabeChk6.insatu(), page As New Bitmap(800, 1200), g = Graphics.FromImage(page)
                   Invoke(p, "準耐力壁等描画", g)
                   Assert.Equal(70.0F, CSng(GetField(p, "bqx")))
               End Using
           End Sub)
    End Sub

    ' The A3 plan set (PrintDocument3) after its last plan page with the column-load area box
    ' ticked (bpl 4; those pages are PrintDocument1's): the next page ends the set. A project is
    ' open (the loader clears stuvwxy). A dispatcher that loops is moved on after 20 s.
    <Fact>
    Public Sub PlanSetAfterTheColumnLoadAreaBoxEndsTheSet()
        Ui(Sub()
               Using p As New KabeChk6.insatu(), page As New Bitmap(100, 100), g = Graphics.FromImage(page)
                   p.Check平面図.Checked = True
                   mh.stuvwxy = False
                   SetField(p, "bpj", 31) : SetField(p, "bpl", 4)
                   Dim e As New PrintPageEventArgs(g, New Rectangle(0, 0, 100, 100), New Rectangle(0, 0, 100, 100), New PageSettings())
                   Dim stuck = False
                   Using watchdog As New Threading.Timer(Sub(state)
                                                             stuck = True
                                                             SetField(p, "bpl", 3)
                                                         End Sub, Nothing, 20000, Threading.Timeout.Infinite)
                       Invoke(p, "PrintDocument3_PrintPage", p.PrintDocument3, e)
                   End Using
                   Assert.False(stuck)
                   Assert.False(e.HasMorePages)
               End Using
           End Sub)
    End Sub

    ' The preview with the diagonal frame box ticked and axis 2 of two typed: the frame pages start
    ' at axis 2 (NTori). The buttons' Tags are hidden: a button with Tag 3 (A3) stands in, and with
    ' no plan box ticked it stops at its notice after the axes are taken.
    <Fact>
    Public Sub PreviewKeepsTheTypedDiagonalAxis()
        Ui(Sub()
               Using p As New KabeChk6.insatu()
                   Dim printer = New PrinterSettings().PrinterName
                   p.Comboプリンター.Items.Add(printer) : p.Comboプリンター.Text = printer
                   p.Check軸組斜め方向.Checked = True : p.Text軸組斜め軸.Text = "2"
                   mh.NanameSinCount = 2
                   Invoke(p, "Buttonプレビュー_Click", New Button() With {.Tag = 3}, EventArgs.Empty)
                   Dim taken = mh.NTori
                   mh.NanameSinCount = 0 : mh.NTori = 1
                   Assert.Equal(2, CInt(taken))
               End Using
           End Sub)
    End Sub

    ' The contents page (目次描画) counts the column-size section as the sequencer prints it: two
    ' pages, and a third (柱小径描画4) with load option 5, so the frame X row after it starts there.
    <Fact>
    Public Sub ContentsCountsTheColumnSizePages()
        Ui(Sub()
               Dim f = MainWindow()
               Dim was = {f.Check柱負担4印刷.Checked, f.Check柱負担5印刷.Checked}
               Dim starts As New List(Of Integer)
               Using p As New KabeChk6.insatu(), page As New Bitmap(800, 1200), g = Graphics.FromImage(page)
                   For Each c In {p.Check柱の小径, p.Check軸組Ｘ方向}
                       Try
                           c.Checked = True
                       Catch ex As InvalidCastException
                       End Try
                   Next
                   For Each options In {({True, False}), ({False, True}), ({True, True})}
                       f.Check柱負担4印刷.Checked = options(0) : f.Check柱負担5印刷.Checked = options(1)
                       Invoke(p, "目次描画", g)
                       starts.Add(CInt(GetField(p, "bpb")))
                   Next
               End Using
               f.Check柱負担4印刷.Checked = was(0) : f.Check柱負担5印刷.Checked = was(1)
               Assert.Equal({starts(2) - 1, starts(2)}, {starts(0), starts(1)})
           End Sub)
    End Sub

    ' The column-size load sheet (柱小径描画1) of a two-storey project: the wall tables of each
    ' storey's pass print that storey's own height, so each of the two heights changes the page.
    <Fact>
    Public Sub LoadSheetWallTablesPrintEachStoreysHeight()
        Ui(Sub()
               Dim f = MainWindow()
               Dim was = {f.Text階高１階.Text, f.Text階高２階.Text}
               mh.Kaidate = 1
               Dim drawn As New List(Of Byte())
               Using p As New KabeChk6.insatu()
                   For Each h In {({"2900", "2800"}), ({"3000", "2800"}), ({"2900", "2700"})}
                       f.Text階高１階.Text = h(0) : f.Text階高２階.Text = h(1)
                       drawn.Add(PagePng(p, "柱小径描画1"))
                   Next
               End Using
               f.Text階高１階.Text = was(0) : f.Text階高２階.Text = was(1) : mh.Kaidate = 0
               Assert.NotEqual(drawn(0), drawn(1))
               Assert.NotEqual(drawn(0), drawn(2))
           End Sub)
    End Sub

    ' The contents page counts the wall-quantity section's grade page (準耐力壁等計算描画2) where the
    ' sequencer prints it: seismic grade above 1, or wind grade 2 with seismic grade 1.
    <Fact>
    Public Sub ContentsCountsTheGradePageForWindGrade2()
        Ui(Sub()
               Dim starts As New List(Of Integer)
               Using p As New KabeChk6.insatu(), page As New Bitmap(800, 1200), g = Graphics.FromImage(page)
                   p.Check壁量計算.Checked = True : p.Check軸組Ｘ方向.Checked = True
                   For Each grades In {({1, 1}), ({1, 2}), ({2, 1})}
                       mh.TaiSinTokyu = grades(0) : mh.TaiHuTokyu = grades(1)
                       Invoke(p, "目次描画", g)
                       starts.Add(CInt(GetField(p, "bpb")))
                   Next
               End Using
               mh.TaiSinTokyu = 1 : mh.TaiHuTokyu = 1
               Assert.Equal({starts(0) + 1, starts(0) + 1}, {starts(1), starts(2)})
           End Sub)
    End Sub
End Class
