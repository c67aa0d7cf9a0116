Imports System.Drawing
Imports mh = ma.mh

' The calculation rules of the check jobs on small hand-made inputs, one test per rule, each
' value worked out by hand from the rule as the code states it. Not reachable here: the
' eccentricity rule (CalcJuntaiKabeRyo and keisan_kekka.HokoZenkaiHantei take each wall's length through the
' Math member named by ml.Ґ).
Public Class CalcRuleTests
    Public Sub New()
        Ui(AddressOf Harness.Reset)
    End Sub

    ' CalcHituyoKabeRyo: required = the larger of wind and Af × seismic factor rounded up to 0.01; storey 2
    ' only in a two-storey house; a storey passes (blue) when its walls reach the required length.
    <Fact>
    Public Sub WallQuantityRequiredAgainstExisting()
        Ui(Sub()
               Dim f = MainWindow()
               mh.Kaisu = 1 : mh.Kaidate = 0 : mh.KeisanHoho = 11 : mh.WorkSentakuSyile = 1
               f.Label地震１階.Text = "15"
               mh.Af用床面積(1) = 33.12 : mh.JisinRyoku(1) = 0.29
               mh.Af用床面積(2) = 20 : mh.JisinRyoku(2) = 0.5 : mh.JisinjiKabeRyo(2) = 0
               mh.HuatujiKabeRyoX(1) = 5 : mh.HuatujiKabeRyoY(1) = 12
               mh.Seino_SumKabeRyoX(1) = 9.61 : mh.Seino_SumKabeRyoY(1) = 11.99
               Invoke(f, "CalcHituyoKabeRyo")
               ' 33.12 × 0.29 = 9.6048 -> 961.38 -> 9.61; wind 5 is less, wind 12 is more.
               Assert.Equal(9.61, CDbl(mh.JisinjiKabeRyo(1)), 6)
               Assert.Equal(9.61, CDbl(mh.HituyoKabeRyoX(1)), 6)
               Assert.Equal(12.0, CDbl(mh.HituyoKabeRyoY(1)), 6)
               Assert.Equal(0.0, CDbl(mh.JisinjiKabeRyo(2)))
               Assert.Equal(Color.Blue, f.Label壁量Ｘ.ForeColor)
               Assert.Equal(Color.Red, f.Label壁量Ｙ.ForeColor)
               ' Two storeys: 20 × 0.5 = 10.
               mh.Kaidate = 1
               Invoke(f, "CalcHituyoKabeRyo")
               Assert.Equal(10.0, CDbl(mh.JisinjiKabeRyo(2)), 6)
           End Sub)
    End Sub

    ' Button耐震壁量修正 (method 11) copies the required coefficients to the seismic labels; a blank
    ' coefficient box counts as 0 and clears the labels.
    <Fact>
    Public Sub SeismicCorrectionWithABlankCoefficientClearsTheLabels()
        Ui(Sub()
               Dim f = MainWindow()
               mh.KeisanHoho = 11 : mh.Kaidate = 1 : mh.TaiSinTokyu = 1
               f.Label地震１階.Text = "15" : f.Label地震２階.Text = "12"
               f.Text必要壁量係数R層.Text = "12" : f.Text必要壁量係数2層.Text = ""
               Harness.Answer = FileJobTests.Yes
               Invoke(f, "Button耐震壁量修正_Click", f, EventArgs.Empty)
               Harness.Answer = DialogResult.OK
               Assert.Equal("", f.Label地震１階.Text)
               Assert.Equal("", f.Label地震２階.Text)
           End Sub)
    End Sub

    ' The heavy-snow depth the user picked comes back after a switch to the general area and back,
    ' whatever the stored default depth.
    <Fact>
    Public Sub SnowDepthComesBackWithTheHeavySnowArea()
        Ui(Sub()
               Dim f = MainWindow()
               mh.SekisetuHukasa = 1 : mh.WSekisetuHukasa = 1
               f.Group耐震積雪.Enabled = True
               f.Radio積雪多雪.Checked = True
               f.Radio積雪20.Checked = True
               f.Radio積雪一般.Checked = True
               f.Radio積雪多雪.Checked = True
               Assert.True(f.Radio積雪20.Checked)
               Assert.False(f.Radio積雪10.Checked)
           End Sub)
    End Sub

    ' CalcTyokaKabeRitu: the share of storey 2's wall length with a storey 1 wall under it. Each upper wall is
    ' drawn the other way from the shorter lower wall beneath it: 1820 of 3640 = 0.5 both ways.
    <Fact>
    Public Sub WallsUnderUpperWallsCountInEitherDirection()
        Ui(Sub()
               Dim f = MainWindow()
               mh.Kaidate = 1 : mh.SakuzuGosa = 0 : mh.LineCount = 0
               CheckTests.Row(4, 3640, 0, 0, 0, 2, 1) : CheckTests.Row(4, 0, 0, 1820, 0, 1, 1)
               CheckTests.Row(4, 0, 3640, 0, 0, 2, 1) : CheckTests.Row(4, 0, 0, 0, 1820, 1, 1)
               Invoke(f, "CalcTyokaKabeRitu")
               Assert.Equal(0.5, CDbl(mh.TyokaKabeRituX(1)), 6)
               Assert.Equal(0.5, CDbl(mh.TyokaKabeRituY(1)), 6)
           End Sub)
    End Sub

    ' RecalcSinseiMenseki, two storeys with the exclusion option on and no floor-1 correction area: the floor-1
    ' total is the sum of its rounded parts, not the value an earlier refresh left.
    <Fact>
    Public Sub FloorOneTotalWithoutCorrectionArea()
        Ui(Sub()
               Dim f = MainWindow()
               f.Label地震１階.Text = "15" : f.Check考慮無床面有.Checked = True
               mh.Kaidate = 1 : mh.SumKoryoMenseki(2) = 1 : mh.YukamensekiKoryoChk = True : mh.TyokuYukaMensekiChk = False
               mh.SumYukaMenseki(1) = 80 : mh.SumYukaMensekiB(1) = 80 : mh.JisinRyoku(1) = 0
               mh.SumBalMenseki(1) = 0 : mh.SumKoyauraMenseki(1) = 0 : mh.SumKoyauraSakujoMenseki(1) = 0
               mh.SumOHMenseki(1) = 0 : mh.SumPochMenseki(1) = 0 : mh.SumKoryoHoseiMenseki(1) = 0
               mh.SumYukaMenseki(2) = 0 : mh.TyokuYukaMenseki(1) = 999
               Invoke(f, "RecalcSinseiMenseki")
               Assert.Equal(80.0, CDbl(mh.TyokuYukaMenseki(1)), 4)
           End Sub)
    End Sub

    ' The quarter rule's side ratio: smaller over larger side, cut to 0.01; 0.5 or more passes.
    <Fact>
    Public Sub QuarterSideRatioPassesFromHalf()
        Ui(Sub()
               Dim k = KabeChk6.My.MyProject.Forms.keisan_kekka
               SetField(k, "KekkaKaiNo", 1)
               mh.JusokuRituX(1, 0) = 0.9 : mh.JusokuRituX(1, 1) = 1.4
               mh.JusokuRituY(1, 0) = 1.2 : mh.JusokuRituY(1, 1) = 0.5
               Invoke(k, "hyoujikanuri")
               ' X: 0.9 / 1.4 = 0.642 -> 0.64 (pass); Y: 0.5 / 1.2 = 0.416 -> 0.41 (fail).
               Assert.Equal(0.64, CDbl(mh.JusokuKabeRitu(1, 1)), 6)
               Assert.Equal(0.41, CDbl(mh.JusokuKabeRitu(1, 0)), 6)
               Assert.Equal(Color.Blue, k.Label30.ForeColor)
               Assert.Equal(Color.Red, k.Label33.ForeColor)
           End Sub)
    End Sub

    ' The quarter check (RebuildJusokuMenseki: CalcJusokuMenseki, then CalcJusokuKabe) on one storey 8000 × 4000:
    ' quarter lines x 2000/6000, y 1000/3000, so each end strip holds 8 m² of floor; the high-Y
    ' strip also has 1.2345 m² of balcony. Required = area × 15 rounded up to 0.01; existing =
    ' the walls in the strip, factor × length / 10 (a wall on the quarter line counts, one in the
    ' middle does not).
    <Fact>
    Public Sub QuarterStripsRequiredAndExistingWalls()
        Ui(Sub()
               Dim f = MainWindow()
               mh.LineCount = 0 : mh.Kaku4Count = 1 : mh.TakakuYukaCount = 0 : mh.Kaidate = 0
               mh.JusokuChk = False : mh.TyokuKaberituMensekiChk = False
               For Each t As Array In {mh.JusikuKoyaMenseki, mh.JusikuKoyaMensekiTA1, mh.JusikuKoyaMensekiTA2, mh.JusikuBalMenseki, mh.MaxWidthX1, mh.MaxWidthX2, mh.MaxWidthY1, mh.MaxWidthY2}
                   Array.Clear(t, 0, t.Length)
               Next
               mh.MaxWidthX2(1) = 8000 : mh.MaxWidthY2(1) = 4000
               mh.JusikuBalMenseki(1, 3) = 1.2345 : mh.JisinRyoku(1) = 15
               Dim xy(,) As Double = {{0, 4000, 8000, 4000}, {8000, 4000, 8000, 0}, {8000, 0, 0, 0}, {0, 0, 0, 4000}}
               For i = 0 To 3   ' floor quad from its top-left corner as the numeric entry stores it (11 kind, 12/13 width and depth)
                   CheckTests.Row(2, xy(i, 0), xy(i, 1), xy(i, 2), xy(i, 3), 1, 1)
                   mh.CadData(mh.LineCount, 11) = 1 : mh.CadData(mh.LineCount, 12) = 8000 : mh.CadData(mh.LineCount, 13) = 4000
               Next
               CheckTests.Wall(0, 0, 3640, 0, 2)          ' X wall, low-Y strip: 728
               CheckTests.Wall(0, 1000, 910, 1000, 1)     ' X wall on the quarter line: 91
               CheckTests.Wall(4000, 0, 4000, 4000, 3)    ' Y wall in the middle half
               CheckTests.Wall(8000, 0, 8000, 2000, 1.5)  ' Y wall, high-X strip: 300
               Invoke(f, "RebuildJusokuMenseki")
               Assert.Equal({8.0, 8.0, 8.0, 9.2345}, Enumerable.Range(0, 4).Select(Function(s) Math.Round(CDbl(mh.MaxTakakuMenseki(1, s)), 6)).ToArray())
               ' 8 × 15 = 120; 9.2345 × 15 = 138.5175 -> 138.52.
               Assert.Equal({120.0, 138.52, 120.0, 120.0}, {mh.HituyoKabe1P4X(1, 0), mh.HituyoKabe1P4X(1, 1), mh.HituyoKabe1P4Y(1, 0), mh.HituyoKabe1P4Y(1, 1)}.Select(Function(v) Math.Round(CDbl(v), 6)).ToArray())
               Assert.Equal({819.0, 0.0, 0.0, 300.0}, {mh.SumKabe1P4X(1, 0), mh.SumKabe1P4X(1, 1), mh.SumKabe1P4Y(1, 0), mh.SumKabe1P4Y(1, 1)}.Select(Function(v) Math.Round(CDbl(v), 6)).ToArray())
               ' 819 / 120 = 6.825 -> 6.82; 300 / 120 = 2.5.
               Assert.Equal({6.82, 0.0, 0.0, 2.5}, {mh.JusokuRituX(1, 0), mh.JusokuRituX(1, 1), mh.JusokuRituY(1, 0), mh.JusokuRituY(1, 1)}.Select(Function(v) Math.Round(CDbl(v), 6)).ToArray())
               ' The low-Y strip's wall list (DX): position, factor, length, amount; the list ends at a zero factor.
               Assert.Equal({0.0, 2.0, 3640.0, 728.0, 1000.0, 1.0, 910.0, 91.0, 0.0}, {1, 2}.SelectMany(Function(n) Enumerable.Range(0, 4).Select(Function(c) CDbl(mh.KabeJusokuData1DX(n, c)))).Concat({CDbl(mh.KabeJusokuData1DX(3, 1))}).ToArray())
           End Sub)
    End Sub

    ' Clears the quarter-strip parts and the plans' extents; storey 1's plan runs 0..8000 in X.
    Private Sub PlanOf8000InX()
        For Each t As Array In {mh.JusikuBalMenseki, mh.MaxWidthX1, mh.MaxWidthX2, mh.MaxWidthY1, mh.MaxWidthY2}
            Array.Clear(t, 0, t.Length)
        Next
        mh.MaxWidthX2(1) = 8000
    End Sub

    ' AddJusikuBalKaku3Menseki, a triangle's part in the low-X strip (quarter line x 2000 of 0..8000): corners (3000, 0),
    ' (0, 3000), (1900, 2000); its edges cross the line at y 1000 and 1818.2, so the part is
    ' (2000, 1000), (2000, 1818.2), (1900, 2000), (0, 3000): 0.9409 m², × 0.4 = 0.3763 -> 0.38.
    <Fact>
    Public Sub QuarterStripTrianglePart()
        Ui(Sub()
               Dim f = MainWindow()
               mh.LineCount = 0 : mh.Kaku3Count = 1
               PlanOf8000InX()
               For Each p In {({3000, 0}), ({0, 3000}), ({1900, 2000})}
                   CheckTests.Row(5, p(0), p(1), 0, 0, 1, 1)
                   mh.CadData(mh.LineCount, 5) = ma.ml.Text1()
               Next
               Invoke(f, "AddJusikuBalKaku3Menseki")
               Assert.Equal(0.38, CDbl(mh.JusikuBalMenseki(1, 0)), 6)
           End Sub)
    End Sub

    ' CalcJusikuBalMenseki, the same triangle as a polygonal slab with its corner beyond the line in the middle of
    ' the outline: both its edges are cut, 0.9409 m² -> 0.94 (no 0.4 factor for slabs).
    <Fact>
    Public Sub QuarterStripPolygonSlabPart()
        Ui(Sub()
               Dim f = MainWindow()
               mh.LineCount = 0 : mh.Kaku4Count = 0 : mh.TakakuYukaCount = 1
               PlanOf8000InX()
               For Each p In {({0, 3000}), ({3000, 0}), ({1900, 2000})}
                   CheckTests.Row(500, p(0), p(1), 0, 0, 1, 1)
                   mh.CadData(mh.LineCount, 5) = ma.ml.ҹ()
               Next
               Invoke(f, "CalcJusikuBalMenseki")
               Assert.Equal(0.94, CDbl(mh.JusikuBalMenseki(1, 0)), 6)
           End Sub)
    End Sub

    ' CalcSideEndArea (through CalcJusikuBalMenseki), a four-cornered group drawn as corners (1000, 0), (3000, 0),
    ' (3000, 1000), (1000, 1000), crossing the low-X quarter line x 2000 of 0..8000: its part is
    ' 1000 × 1000, 1 m² (doubled sum 2), × 0.4 = 0.4 -> 0.40.
    <Fact>
    Public Sub QuarterStripGroupPart()
        Ui(Sub()
               Dim f = MainWindow()
               mh.LineCount = 0 : mh.Kaku4Count = 1 : mh.TakakuYukaCount = 0
               PlanOf8000InX()
               Dim xy(,) As Double = {{1000, 0, 3000, 0}, {3000, 0, 3000, 1000}, {3000, 1000, 1000, 1000}, {1000, 1000, 1000, 0}}
               For i = 0 To 3
                   CheckTests.Row(2, xy(i, 0), xy(i, 1), xy(i, 2), xy(i, 3), 1, 1)
                   mh.CadData(mh.LineCount, 5) = ma.ml.MarkText() : mh.CadData(mh.LineCount, 11) = 1
               Next
               Invoke(f, "CalcJusikuBalMenseki")
               Assert.Equal(0.4, CDbl(mh.JusikuBalMenseki(1, 0)), 6)
           End Sub)
    End Sub

    ' CalcJusikuKoyaMenseki's free-shape attic blocks (CalcJusikuKoyaMensekiTA), a block 4000 × 1000.55 from the origin against the
    ' low-X quarter line x 2000 of 0..8000, height 2.1: the part is 2000 × 1000.55, about 2.001 m²
    ' (the crossings are cut to one decimal) -> 2.01. The top edge's crossing must be found.
    <Fact>
    Public Sub QuarterStripAtticBlockPart()
        Ui(Sub()
               Dim f = MainWindow()
               mh.LineCount = 0 : mh.Kaku4Count = 1
               For Each t As Array In {mh.MaxWidthX1, mh.MaxWidthX2, mh.MaxWidthY1, mh.MaxWidthY2, mh.MaxKoyaTakasa}
                   Array.Clear(t, 0, t.Length)
               Next
               mh.MaxWidthX2(1) = 8000 : mh.MaxKoyaTakasa(1) = 2.1
               Dim xy(,) As Double = {{0, 0, 4000, 0}, {4000, 0, 4000, 1000.55}, {4000, 1000.55, 0, 1000.55}, {0, 1000.55, 0, 0}}
               For i = 0 To 3
                   CheckTests.Row(10, xy(i, 0), xy(i, 1), xy(i, 2), xy(i, 3), 1, 1)
                   mh.CadData(mh.LineCount, 11) = 1
               Next
               Invoke(f, "CalcJusikuKoyaMenseki")
               Assert.Equal(2.01, CDbl(mh.JusikuKoyaMenseki(1, 0)), 6)
           End Sub)
    End Sub

    ' SetugoKeisanAll on two joints of one line with no beams: N = width × 0.5 less 0.6 (T) and
    ' less 1 (C), summed, then the fitting size from the N value's band. Rows are marked as the
    ' program marks them (column 15 = ml.lnv).
    <Fact>
    Public Sub JointNValueSelectsTheFitting()
        Ui(Sub()
               mh.LineCount = 0 : mh.JikuHyoji = 0 : mh.Kaidate = 0 : mh.NSUJIKAICHK = False
               mh.NchiHosei(0) = 1 : mh.NchiHosei(2) = 1
               mh.KenkokuSetugoCount = 2
               For n = 1 To 2
                   For c = 0 To 30 : mh.KenkokuSetugo1(n, c) = 0 : mh.KenkokuSetugo2(n, c) = 0 : Next
                   mh.KenkokuSetugo1(n, 15) = ma.ml.lnv() : mh.KenkokuSetugo2(n, 15) = ma.ml.lnv()
                   mh.KenkokuSetugo1(n, 1) = n * 2000 : mh.KenkokuSetugo2(n, 1) = n * 2000
                   mh.KenkokuSetugo1(n, 2) = 4 - n : mh.KenkokuSetugo2(n, 2) = 4 - n
               Next
               mh.SetugoKeisanAll()
               ' Width 3: T 1.5 - 0.6 = 0.9, C 1.5 - 1 = 0.5, N 1.4 -> 7.5; T alone 0.9 -> 5.1.
               Assert.Equal(1.4, CDbl(mh.KenkokuSetugo1(1, 11)), 5)
               Assert.Equal(7.5, CDbl(mh.KenkokuSetugo1(1, 12)), 5)
               Assert.Equal(5.1, CDbl(mh.KenkokuSetugo2(1, 12)), 5)
               ' Width 2: C 1 - 1 = 0, so N is T's 0.4 -> 3.4.
               Assert.Equal(0.4, CDbl(mh.KenkokuSetugo1(2, 11)), 5)
               Assert.Equal(3.4, CDbl(mh.KenkokuSetugo1(2, 12)), 5)
               ' N1N2Keisan: each part cut to 0.01 toward zero, 0.5 + (-0.209 -> -0.2) = 0.3;
               ' a zero first part takes the second as it is.
               mh.KeisanNo1 = 1 : mh.KeisanNo2 = 2
               mh.KenkokuSetugo1(1, 10) = 0.5 : mh.KenkokuSetugo2(2, 10) = -0.209
               mh.N1N2Keisan()
               Assert.Equal(0.3, CDbl(mh.KenkokuSetugo1(1, 11)), 5)
               mh.KenkokuSetugo1(1, 10) = 0
               mh.N1N2Keisan()
               Assert.Equal(-0.209, CDbl(mh.KenkokuSetugo1(1, 11)), 5)
               ' Seam adjustment (column 7) by the sum rule: high 2, middle 0.5, low 0 a side;
               ' 40/41 are high at 4 and low at 2, 42/43 at 4.5 and 2.5. 40 (4) with 42 (4.5) is 4,
               ' in both tables.
               mh.KenkokuSetugoCount = 1
               For Each t In {mh.KenkokuSetugo1, mh.KenkokuSetugo2}
                   t(1, 3) = 40 : t(1, 27) = 4 : t(1, 5) = 42 : t(1, 28) = 4.5
               Next
               mh.SetugoKeisanAllahosei2()
               Assert.Equal(4.0, CDbl(mh.KenkokuSetugo1(1, 7)))
               Assert.Equal(4.0, CDbl(mh.KenkokuSetugo2(1, 7)))
           End Sub)
    End Sub

    ' HiutiSantei: area per horizontal brace and brace type give the specification number and the
    ' floor multiplier; the YukaBairituChk setting widens the middle band from 3.3 to 3.75.
    ' HiutiSiyoBangoSantei then marks the specification (number - 20) in the table.
    <Fact>
    Public Sub FloorStiffnessOfHorizontalBraces()
        Ui(Sub()
               Dim Hiuti = Sub(area As Double, kind As Integer, wide As Boolean)
                               mh.HiutiMenseki = area : mh.HiutiBangoIN = kind : mh.YukaBairituChk = wide
                               mh.HiutiSantei()
                           End Sub
               Hiuti(3.5, 1, False)
               Assert.Equal(28, CInt(mh.HiutiBangoOUT)) : Assert.Equal(0.18, CDbl(mh.HiutiYukaBairitu), 6)
               Hiuti(3.5, 1, True)
               Assert.Equal(25, CInt(mh.HiutiBangoOUT)) : Assert.Equal(0.36, CDbl(mh.HiutiYukaBairitu), 6)
               Hiuti(2.0, 3, True)   ' the wide table has no 30-38: no specification, not the last call's
               Assert.Equal("", CStr(mh.HiutiBangoOUT)) : Assert.Equal(0.0, CDbl(mh.HiutiYukaBairitu))
               Hiuti(2.0, 4, False)
               Assert.Equal(31, CInt(mh.HiutiBangoOUT)) : Assert.Equal(0.6, CDbl(mh.HiutiYukaBairitu), 6)
               Hiuti(5.1, 0, False)
               Assert.Equal("", CStr(mh.HiutiBangoOUT)) : Assert.Equal(0.0, CDbl(mh.HiutiYukaBairitu))
               mh.YukaBairituChk = False
               Array.Clear(mh.HiutiSiyoBango, 0, mh.HiutiSiyoBango.Length)
               mh.KaiHyoji = 0 : mh.YukaBairituCount1X = 1 : mh.YukaBairituCount1Y = 0
               mh.YukaBairituKeisan1X(0, 7) = 28
               mh.HiutiSiyoBangoSantei()
               Assert.Equal(1, CInt(mh.HiutiSiyoBango(8)))
               ' YukaBairituHojoSantei: one row per floor section with field 14 set, at most the
               ' table's 20 rows; 21 sections still count 20. (Fields 12 and 15 are left empty: with
               ' the stand-in's empty ml.khh their splitting would run past the text.)
               mh.LineCount = 0 : mh.Kaidate = 0 : mh.YukaKukakuCount = 21
               For n = 1 To 21
                   CheckTests.Row(14, 0, 0, 910, 0, 1, n)
                   mh.CadData(n, 6) = 1 : mh.CadData(n, 14) = "1" : mh.CadData(n, 12) = "" : mh.CadData(n, 15) = ""
               Next
               mh.YukaBairituHojoSantei()
               Assert.Equal(20, CInt(mh.YukaBaiHojoCount1))
           End Sub)
    End Sub

    ' CreateYukaKukakuFromGrid, the floor sections between openings: storey 1's grid lines 0, 910 and 5000; two
    ' openings span 0-910 at 0 and 3640, so that span gets one section of 910 × 3640 = 3.3124 m²,
    ' kept to 0.01; the span 910-5000 holds no opening and gets none.
    <Fact>
    Public Sub FloorSectionsBetweenOpenings()
        Ui(Sub()
               Dim f = MainWindow()
               mh.SakuzuGosa = 5 : mh.Kaidate = 0 : mh.YukaKukakuCount = 0
               mh.SinCount = 0 : mh.LineCount = 0
               For Each x In {0, 910, 5000}
                   mh.SinCount += 1
                   For j = 0 To 29 : mh.SinData(mh.SinCount, j) = 0 : Next
                   mh.SinData(mh.SinCount, 0) = 2 : mh.SinData(mh.SinCount, 2) = x : mh.SinData(mh.SinCount, 10) = 1
               Next
               CheckTests.Row(13, 0, 0, 0, 910, 1, 0)
               CheckTests.Row(13, 3640, 0, 3640, 910, 1, 0)
               Invoke(f, "CreateYukaKukakuFromGrid")
               Dim sections = Enumerable.Range(1, mh.LineCount).Where(Function(i) CInt(mh.CadData(i, 0)) = 14).ToList()
               Assert.Equal(4, sections.Count)
               Assert.Equal(3.31, CDbl(mh.CadData(sections(0), 10)), 6)
           End Sub)
    End Sub

    ' TairyokukabeSantei, the wall lines the floor-stiffness table rests on: walls on a line give
    ' length × factor / 10 (walls under 899 count for nothing); the line is class 1 when that
    ' reaches 60 % of its width / 10 and 400, else 2 at the plan's edge and 3 inside; a class 1 or
    ' 2 line gets the distance (m) to the next such line below it.
    <Fact>
    Public Sub BearingWallLinesClassAndSpacing()
        Ui(Sub()
               MainWindow()
               mh.SakuzuGosa = 5 : mh.Miman900Chk = False : mh.DFRenkabe = False
               mh.SinCount = 0 : mh.LineCount = 0
               For Each y In {4000, 2000, 0}   ' X axes of storey 1, entered out of order, each 4000 wide (column 12)
                   mh.SinCount += 1
                   For j = 0 To 29 : mh.SinData(mh.SinCount, j) = 0 : Next
                   mh.SinData(mh.SinCount, 0) = 2 : mh.SinData(mh.SinCount, 2) = y : mh.SinData(mh.SinCount, 4) = y
                   mh.SinData(mh.SinCount, 1) = -100000 : mh.SinData(mh.SinCount, 3) = 100000
                   mh.SinData(mh.SinCount, 8) = 1 : mh.SinData(mh.SinCount, 9) = mh.SinCount : mh.SinData(mh.SinCount, 12) = 4000
               Next
               CheckTests.Wall(0, 0, 4000, 0, 2)
               CheckTests.Wall(0, 2000, 1000, 2000, 1)
               CheckTests.Wall(2000, 2000, 2800, 2000, 5)
               mh.TairyokukabeSantei()
               Dim row = Function(y As Integer) Enumerable.Range(0, CInt(mh.KabeSenCount1X)).First(Function(i) CDbl(mh.TairyokuKabeSen1X(i, 1)) = y)
               ' y 0: 4000 × 2 → 800 ≥ 240 and 400; y 2000: 1000 × 1 → 100; y 4000: no wall, edge.
               Assert.Equal(800.0, CDbl(mh.TairyokuKabeSen1X(row(0), 4)))
               Assert.Equal(240.0, CDbl(mh.TairyokuKabeSen1X(row(0), 6)))
               Assert.Equal(100.0, CDbl(mh.TairyokuKabeSen1X(row(2000), 4)))
               Assert.Equal({1, 3, 2}, {0, 2000, 4000}.Select(Function(y) CInt(mh.TairyokuKabeSen1X(row(y), 9))).ToArray())
               Assert.Equal(4.0, CDbl(mh.TairyokuKabeSen1X(row(4000), 10)))
           End Sub)
    End Sub
End Class
