Imports mh = ma.mh

' The check jobs on a one-storey 3640 × 3640 plan: one floor quad and four bearing walls of
' factor 2, stored as the drawing (StoreDrawnFigure) stores them.
Public Class CheckTests
    Public Sub New()
        Ui(AddressOf Reset)
    End Sub

    Friend Shared Sub Plan(f As KabeChk6.maincad)
        ' FileNew's radio resets raise handlers that dispatch through a hidden property name (ml.kff)
        ' and throw after the radio is set; each retry gets past one of them.
        ' No settings file here: the settings FileNew reads as numbers (storey heights 310-312,
        ' wall-board codes 340/342) are empty.
        For Each i In {310, 311, 312} : If mh.KankyoSettei(i) = "" Then mh.KankyoSettei(i) = "2900"
        Next
        For Each i In {340, 342} : If mh.KankyoSettei(i) = "" Then mh.KankyoSettei(i) = "0"
        Next
        f.TabControl1.TabStop = False   ' Mono's TabControl.OnEnter reads a stale page index while the 計算方法 reset rebuilds the pages
        For n = 1 To 20
            Try
                mh.FileNew()
                Exit For
            Catch ex As Exception When n < 20
            End Try
        Next
        f.TabControl1.TabStop = True
        mh.Kaidate = 0 : mh.Kaisu = 1
        Dim xy(,) As Double = {{0, 0, 3640, 0}, {3640, 0, 3640, 3640}, {3640, 3640, 0, 3640}, {0, 3640, 0, 0}}
        mh.LineCount = 0
        For i = 0 To 3   ' floor quad: four edges of type 2, figure 1 (column 9)
            Row(2, xy(i, 0), xy(i, 1), xy(i, 2), xy(i, 3), 1, 1)
            mh.CadData(mh.LineCount, 6) = 1 : mh.CadData(mh.LineCount, 7) = 7 : mh.CadData(mh.LineCount, 10) = 8
        Next
        mh.Kaku4Count = 1
        Wall(0, 0, 3640, 0, 2) : Wall(0, 3640, 3640, 3640, 2) : Wall(0, 0, 0, 3640, 2) : Wall(3640, 0, 3640, 3640, 2)
        mh.HozonCHK = True   ' as StoreDrawnFigure leaves it after a drawing
    End Sub

    Friend Shared Sub Row(kind As Integer, x1 As Double, y1 As Double, x2 As Double, y2 As Double, floor As Integer, c9 As Object)
        mh.LineCount += 1
        For j = 0 To 15 : mh.CadData(mh.LineCount, j) = 0 : Next
        mh.CadData(mh.LineCount, 0) = kind
        mh.CadData(mh.LineCount, 1) = x1 : mh.CadData(mh.LineCount, 2) = y1
        mh.CadData(mh.LineCount, 3) = x2 : mh.CadData(mh.LineCount, 4) = y2
        mh.CadData(mh.LineCount, 8) = floor : mh.CadData(mh.LineCount, 9) = c9
    End Sub

    ' A bearing wall as StoreDrawnFigure stores it: column 9 its factor, column 12 its direction.
    Friend Shared Sub Wall(x1 As Double, y1 As Double, x2 As Double, y2 As Double, factor As Double, Optional floor As Integer = 1)
        Row(4, x1, y1, x2, y2, floor, factor)
        mh.CadData(mh.LineCount, 6) = 2 : mh.CadData(mh.LineCount, 10) = 4
        mh.CadData(mh.LineCount, 12) = If(y1 = y2, 1, 2)
    End Sub

    ' Axes at the plan's edges, as AddToorisinAtClick stores them, marked as bearing-wall lines of storey 1.
    Friend Shared Sub Axes()
        mh.SinCount = 0 : mh.XSinCount = 0 : mh.YSinCount = 0
        For Each v In {0.0, 3640.0}
            For d = 1 To 2
                mh.SinCount += 1
                For j = 0 To 21 : mh.SinData(mh.SinCount, j) = 0 : Next
                mh.SinData(mh.SinCount, 0) = d
                If d = 1 Then
                    mh.XSinCount += 1
                    mh.SinData(mh.SinCount, 1) = v : mh.SinData(mh.SinCount, 3) = v : mh.SinData(mh.SinCount, 2) = -100000 : mh.SinData(mh.SinCount, 4) = 100000
                    mh.SinData(mh.SinCount, 9) = mh.XSinCount
                Else
                    mh.YSinCount += 1
                    mh.SinData(mh.SinCount, 2) = v : mh.SinData(mh.SinCount, 4) = v : mh.SinData(mh.SinCount, 1) = -100000 : mh.SinData(mh.SinCount, 3) = 100000
                    mh.SinData(mh.SinCount, 9) = mh.YSinCount
                End If
                mh.SinData(mh.SinCount, 7) = 2 : mh.SinData(mh.SinCount, 8) = 1
            Next
        Next
    End Sub


    <Fact>
    Public Sub WallQuantityCheckShowsResults()
        Ui(Sub()
               Dim f = MainWindow()
               Plan(f)
               f.Label地震１階.Text = "15"   ' the seismic factor the reference table (SankozuSansyo) writes back
               KabeChk6.My.MyProject.Forms.keisan_kekka = Nothing   ' a fresh window: Load runs once a window
               mh.KekkaFormChk = 0
               ' ToolStrip概要_Click dispatches on CallByName(sender, ml.kff) (hidden): Case 19 is run step by step.
               mh.stuvwxy = mh.HozonCHK : mh.stuuwxy = mh.HozonCHK : mh.stuvvxy = mh.HozonCHK
               mh.stuvxxy = mh.HozonCHK : mh.sttvwxy = mh.HozonCHK : mh.stuwwxy = mh.HozonCHK
               For Each s In {"RecalcJunKabeBairitu", "tld", "CheckAfAndRoofInputs"} : Invoke(f, s) : Next
               mh.Kaisu11 += 1
               ' CalcJuntaiKabeRyo stops at its late-bound Math call, whose member name is hidden (ml.Ґ): it is left out.
               For Each s In {"CheckDrawingExtents", "tcp", "CompactDrawingTables", "CalcYukaMensekiPerStorey", "RecalcSinseiMenseki", "CalcTairyokuKabeRyo", "CalcJusikuBalMenseki", "AddJusikuBalKaku3Menseki", "CalcJusikuKoyaMenseki", "RebuildJusokuMenseki", "CheckSujikai900MimanX", "CheckSujikai900MimanY", "CheckSujikai900MimanN", "CalcTyokaKabeRitu", "CalcTyokaHasiraRitu"}
                   Invoke(f, s)
               Next
               Dim k = KabeChk6.My.MyProject.Forms.keisan_kekka
               k.Show()
               ' Load stops where Radio性能表示_CheckedChanged compares the hidden Tag of Radio一般計算 with 1.
               TakeWindowFailure()
               Assert.True(k.Visible And mh.KeisanKekkaFormChk)
               Assert.Equal(13.2496, CDbl(mh.SumYukaMenseki(1)))
               Assert.Equal(1456, CDbl(mh.SumKabeRyoX(1)))
               Assert.Equal(1456, CDbl(mh.SumKabeRyoY(1)))
               Assert.Equal(0, CDbl(mh.HensinRituX(1)))
               ' Radio３階_CheckedChanged reads the storey through CallByName(sender, ml.kff) (hidden): its four-division panel is filled for storey 1.
               SetField(k, "KekkaKaiNo", 1)
               Invoke(k, "hyoujikanuri")
               Assert.Equal(4, k.ListView10.Items.Count)
               Assert.Equal(4, k.ListView13.Items.Count)
               k.Hide()
           End Sub)
    End Sub

    <Fact>
    Public Sub JointNValuesOfTheList()
        Ui(Sub()
               Dim f = MainWindow()
               Plan(f) : Axes()
               KabeChk6.My.MyProject.Forms.SetugoKekka = Nothing   ' a fresh window: Load runs once a window
               Dim trial = mh.体験版Chk
               mh.体験版Chk = True
               Try
                   ' The button refuses an unsaved plan: it is saved through 上書き保存, which clears HozonCHK.
                   mh.DATADRIVE = IO.Path.GetTempPath() : mh.FileName = "KabeChk6Joint.dat" : SetField(f, "SaveFolderKind", 1)
                   f.上書き保存ToolStripMenuItem.PerformClick()
                   Assert.False(mh.HozonCHK)
                   ' The button takes only the file names ml.npf … (hidden; the stand-in's "" can't be saved under).
                   mh.FileName = ma.ml.npf()
                   ' The button is shown by the floor views, which dispatch through ml.kff (hidden): its handler is raised directly.
                   Invoke(f, "Button接合金物一覧_Click", f.Button接合金物一覧, EventArgs.Empty)
               Finally
                   mh.体験版Chk = trial
               End Try
               Dim k = KabeChk6.My.MyProject.Forms.SetugoKekka
               Assert.True(k.Visible And mh.SetugoKekkaKeisanCHK)
               ' N = A1 × B1 − L = 2 × 0.8 − 0.4 at both corners of the last X axis (x = 3640).
               Assert.Equal(1.2, CDbl(mh.KenkokuSetugo1(1, 11)), 6)
               Assert.Equal(1.2, CDbl(mh.KenkokuSetugo1(2, 11)), 6)
               ' Radio階_Click compares the hidden Tag of Radio１階 with 0: DrawSetugoKekkaSheet, which it runs for storey 1, is run directly.
               Invoke(k, "DrawSetugoKekkaSheet")
               Assert.NotNull(k.PictureBox1.Image)
               ' Closing gives the main window back, but the Application.DoEvents of its radio resets hangs Mono inside a Close: the window is hidden and what the button disabled is enabled again.
               k.Hide()
               For Each m As ToolStripItem In f.MenuStrip1.Items : m.Enabled = True : Next
               For Each c As Control In {f.Panel入力状態, f.GroupBox1, f.GroupBox2, f.Panel上下階枠, f.Button接合金物一覧, f.Panel座標面積, f.main_bord} : c.Enabled = True : Next
           End Sub)
    End Sub

    <Fact>
    Public Sub JointCheckOpensList()
        Ui(Sub()
               Dim f = MainWindow()
               Plan(f) : Axes()
               KabeChk6.My.MyProject.Forms.SetugoKekka = Nothing
               mh.KekkaFormChk = 1
               ' ToolStrip概要_Click dispatches on CallByName(sender, ml.kff) (hidden): Case 19 is run step by step.
               mh.stuvwxy = mh.HozonCHK : mh.stuuwxy = mh.HozonCHK : mh.stuvvxy = mh.HozonCHK
               mh.stuvxxy = mh.HozonCHK : mh.sttvwxy = mh.HozonCHK : mh.stuwwxy = mh.HozonCHK
               Invoke(f, "RecalcJunKabeBairitu")
               mh.Kaisu21 += 1
               mh.TairyokuKabekaisu = mh.Kaisu
               Invoke(f, "CheckToorisinCovered") : Invoke(f, "CalcSeinoHituyoKabeRyo")
               Dim k = KabeChk6.My.MyProject.Forms.SetugoKekka
               k.Show()
               Assert.True(k.Visible)
               ' Reset disposes the window: its FormClosing pumps messages (DoEvents), which hangs Mono inside Ui.
               k.Hide()
           End Sub)
    End Sub

    ' The wall-specification sheet (DrawKabeSiyoSheet) of twenty distinct specifications (type 30,
    ' options 0 and 1 at ten factors) and a special wall: its last rule, below 2000 px, is on the picture.
    <Fact>
    Public Sub WallSpecificationSheetKeepsRowsBelow2000Px()
        Ui(Sub()
               Dim f = MainWindow()
               Dim was = f.Radio軸組工法.Checked
               f.Radio軸組工法.Checked = True
               mh.LineCount = 0
               For i = 1 To 20
                   Row(4, 0, 0, 910, 0, 1, 0.5 * ((i + 1) \ 2))
                   mh.CadData(i, 10) = 30 : mh.CadData(i, 11) = i Mod 2
               Next
               ' The special wall: column 10 holds the code ml.kqp (hidden; the stand-in's "").
               Row(4, 0, 0, 910, 0, 1, 1) : mh.CadData(21, 10) = ma.ml.kqp() : mh.CadData(21, 15) = 1
               Using k As New KabeChk6.SetugoKekka()
                   Invoke(k, "DrawKabeSiyoSheet")
                   Dim bottom = k.PictureBox1.Height - 20
                   mh.LineCount = 0 : f.Radio軸組工法.Checked = was
                   Assert.True(bottom > 2000)
                   Assert.True(bottom < k.PictureBox1.Image.Height AndAlso CType(k.PictureBox1.Image, Bitmap).GetPixel(400, bottom).A > 0)
               End Using
           End Sub)
    End Sub



End Class
