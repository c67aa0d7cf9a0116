Imports System.Reflection
Imports ma

' J10-J12: drawing on a floor, bulk delete/copy, attribute editing; then the rules they rest on.
Public Class DrawingTests
    Public Sub New()
        Ui(AddressOf Harness.Reset)
    End Sub

    ' A drawing with nothing stored, on floor 1 of a two-storey house. mh.FileNew (the New job)
    ' can't finish here: its radio resets throw for want of hidden values (the radio's case read
    ' through a hidden property name, weights parsed from hidden default texts), so the tables it
    ' clears are cleared here.
    Private Function Floor1() As KabeChk6.maincad
        Dim f = MainWindow()
        mh.LineCount = 0 : Array.Clear(mh.CadData, 0, mh.CadData.Length)
        mh.SinCount = 0 : mh.XSinCount = 0 : mh.YSinCount = 0 : Array.Clear(mh.SinData, 0, mh.SinData.Length)
        mh.Kaidate = 1 : mh.drawFlag = False : mh.bDown = False
        ' Case 16 of ToolStrip概要_Click (１階): the button's case is read through a hidden property name.
        mh.Kaisu = 1
        Invoke(f, "床データ復元取得")
        ' The shared floor-plan layout of Cases 16-18: the edit menu opens, the board is drawn again.
        f.編集ToolStripMenuItem.Enabled = True
        SetField(f, "ioj", False)
        f.GamenSaihyoji()
        Return f
    End Function

    ' A left click on the board, pressed and released at pixel (x, y).
    Friend Shared Sub Click(f As KabeChk6.maincad, x As Integer, y As Integer)
        Dim a As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Dim raise = Function(n As String) GetType(Control).GetMethod(n, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.main_bord, New Object() {a})
        raise("OnMouseDown")
        raise("OnMouseUp")
    End Sub

    ' The wall tool (壁10, Case 31 of RadioButton等分割_CheckedChanged; the radio's case is read
    ' through a hidden property name): mode 1, WorkStyle 9.
    Friend Shared Sub WallTool()
        mh.WorkSentakuSyile = 1 : mh.WorkStyle = 9 : mh.KabeBairitu = 1
        mh.WorkLineCount = mh.LineCount
    End Sub

    ' A figure drawn by two clicks (walls, quasi-walls, rectangles): one point, then the other.
    Friend Shared Sub TwoClicks(f As KabeChk6.maincad, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Click(f, x1, y1)
        Click(f, x2, y2)
    End Sub

    ' The rectangular floor tool (四角床, Case 29, read through the same hidden name): mode 0, WorkStyle 3.
    Friend Shared Sub FloorTool()
        mh.WorkSentakuSyile = 0 : mh.WorkStyle = 3 : mh.SutiNyurokuData(16) = 0 : mh.SutiNyurokuData(17) = 0
        mh.WorkLineCount = mh.LineCount
    End Sub

    ' Column-load areas on storey 1, one 2000 square per group, 3000 apart, of the types given.
    Friend Shared Sub ColumnLoadSquares(ParamArray types() As Integer)
        Array.Clear(mh.HasiraHutanData, 0, mh.HasiraHutanData.Length)
        mh.HasiraHutanCount = 0 : mh.KobetuHasiraHutanCount = types.Length
        For g = 1 To types.Length
            For Each c In {({0, 0}), ({2000, 0}), ({2000, 2000}), ({0, 2000})}
                Dim n = mh.HasiraHutanCount
                mh.HasiraHutanData(n, 0) = 1 : mh.HasiraHutanData(n, 1) = c(0) + 3000 * (g - 1) : mh.HasiraHutanData(n, 2) = c(1)
                mh.HasiraHutanData(n, 7) = types(g - 1) : mh.HasiraHutanData(n, 8) = g
                mh.HasiraHutanCount = n + 1
            Next
        Next
    End Sub

    ' The colour of the board's pixel at the drawing point (x, y).
    Private Shared Function BoardColour(f As KabeChk6.maincad, x As Single, y As Single) As Integer
        Dim p = {New PointF(x, y)}
        CType(GetField(f, "CanvasGraphics"), Graphics).Transform.TransformPoints(p)
        Return CType(f.main_bord.Image, Bitmap).GetPixel(CInt(p(0).X), CInt(p(0).Y)).ToArgb()
    End Function

    Private Function Rows(kind As Integer, floor As Integer) As Integer
        Dim n = 0
        For i = 1 To mh.LineCount
            If CInt(mh.CadData(i, 0)) = kind And CInt(mh.CadData(i, 8)) = floor Then n += 1
        Next
        Return n
    End Function

    ' Runs action with every message box answered Yes. Harness.Answer = Yes reaches no box under
    ' Mono: its Yes button carries no DialogResult (and its No button carries Cancel, so No can't
    ' be answered), the box is closed and answers Cancel. The Yes button is clicked by its text,
    ' and the Harness's own pass takes the first button without a DialogResult, the same one.
    Private Sub AnsweringYes(action As Action)
        Dim tm As New Timer With {.Interval = 5}
        AddHandler tm.Tick, Sub()
                                For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(b) b.GetType().Name = "MessageBoxForm").ToList()
                                    Dim pick = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = DialogResult.Yes.ToString())
                                    If pick IsNot Nothing Then pick.PerformClick()
                                Next
                            End Sub
        Harness.Answer = DialogResult.None
        tm.Start()
        Try
            action()
        Finally
            tm.Dispose()
            Harness.Answer = DialogResult.OK
        End Try
    End Sub

    ' --- J10 drawing on a floor ---

    <Fact>
    Public Sub WallDrawnOnFloor1IsStoredAndUndoTakesItBack()
        Ui(Sub()
               Dim f = Floor1()
               WallTool()
               TwoClicks(f, 100, 100, 300, 100)
               Assert.Equal(1, mh.LineCount)
               Assert.Equal(4, CInt(mh.CadData(1, 0)))
               Assert.Equal(1, CInt(mh.CadData(1, 8)))
               Assert.NotEqual(CDbl(mh.CadData(1, 1)), CDbl(mh.CadData(1, 3)))
               TwoClicks(f, 100, 200, 300, 200)
               Assert.Equal(2, mh.LineCount)
               Assert.True(f.ToolStrip戻る.Enabled)
               f.戻るToolStripMenuItem.PerformClick()
               Assert.Equal(1, mh.LineCount)
               Assert.Equal(4, CInt(mh.CadData(1, 0)))
           End Sub)
    End Sub

    <Fact>
    Public Sub AxisClickAddsAxisRow()
        Ui(Sub()
               Dim f = Floor1()
               ' 通り芯入力 (Case 7) with the Y-direction tool (Case 42): mode 2, WorkStyle 21.
               mh.WorkSentakuSyile = 2 : mh.WorkStyle = 21
               Click(f, 200, 150)
               Assert.Equal(1, mh.SinCount)
               Assert.Equal(2, CInt(mh.SinData(1, 0)))
               Assert.Equal(CDbl(mh.SinData(1, 2)), CDbl(mh.SinData(1, 4)))
           End Sub)
    End Sub

    ' 通り芯一括作成: the vertical axes are numbered 1, 2, ... in their own order, as the horizontal ones.
    <Fact>
    Public Sub BulkAxesNumberVerticalAxesFromOne()
        Ui(Sub()
               Dim f = Floor1()
               CheckTests.Wall(0, 0, 3640, 0, 1) : CheckTests.Wall(0, 0, 0, 3640, 1) : CheckTests.Wall(3640, 0, 3640, 3640, 1)
               AnsweringYes(Sub() Invoke(f, "通り芯一括作成処理"))
               Assert.Equal(2, mh.XSinCount)
               Assert.Equal({1.0, 2.0}, {CDbl(mh.SinData(mh.SinCount - 1, 9)), CDbl(mh.SinData(mh.SinCount, 9))})
           End Sub)
    End Sub

    <Fact>
    Public Sub RectangularFloorIsStoredAsFourEdgesAndUndoneTogether()
        Ui(Sub()
               Dim f = Floor1()
               FloorTool()
               TwoClicks(f, 100, 100, 300, 250)
               Assert.Equal(4, Rows(2, 1))
               Assert.Equal(mh.Kaku4Count, CInt(mh.CadData(mh.LineCount, 9)))
               ' One undo takes back the four edges together.
               f.戻るToolStripMenuItem.PerformClick()
               Assert.Equal(0, mh.LineCount)
           End Sub)
    End Sub

    <Fact>
    Public Sub UndoInAreaToolTakesBackTheNewestAreaGroup()
        Ui(Sub()
               Dim f = Floor1()
               ' One area group of two rows on floor 1, as a file brings it; the area tool (mode 12, WorkStyle 120).
               Array.Clear(mh.MensekiData, 0, mh.MensekiData.Length)
               For i = 0 To 1
                   mh.MensekiData(i, 0) = 1 : mh.MensekiData(i, 7) = 1 : mh.MensekiData(i, 8) = 1
               Next
               mh.MensekiCount = 2 : mh.KobetuMensekiCount = 1
               mh.WorkSentakuSyile = 12 : mh.WorkStyle = 120
               SetField(f, "iqb", False)
               f.戻るToolStripMenuItem.Enabled = True
               f.戻るToolStripMenuItem.PerformClick()
               Assert.Equal(0, mh.KobetuMensekiCount)
               Assert.Equal(0, CInt(mh.MensekiData(1, 8)))
               Assert.False(f.戻るToolStripMenuItem.Enabled)
           End Sub)
    End Sub

    ' DrawKobetuHasiraHutanAreas (column-load areas filled by type): a group of neither type 1 nor 2 after a type 1 group
    ' gets the light cyan default, not the type 1 green.
    <Fact>
    Public Sub ColumnLoadGroupOfNoTypeAfterAType1GroupGetsTheDefaultFill()
        Ui(Sub()
               Dim f = Floor1()
               ColumnLoadSquares(1, 0)
               mh.柱負担面積作図Chk = False
               Invoke(f, "DrawKobetuHasiraHutanAreas")
               Dim fill = BoardColour(f, 4000, 1000)
               mh.HasiraHutanCount = 0 : mh.KobetuHasiraHutanCount = 0
               Assert.Equal(Color.FromArgb(245, 255, 255).ToArgb(), fill)
           End Sub)
    End Sub

    ' Above a scale factor of 10 the label font size of the column-load areas (DrawHasiraHutanAreaOnMainBord, DrawKobetuHasiraHutanAreas) and the
    ' picked floor area (DrawSelectedTakakuYuka) works out at 0: the areas are still drawn.
    <Fact>
    Public Sub AreasAreDrawnAtAScaleAboveTen()
        Ui(Sub()
               Dim f = Floor1()
               Dim scale = mh.scaleFactor
               ColumnLoadSquares(1)
               For Each c In {({0, 0}), ({2000, 0}), ({2000, 2000}), ({0, 2000})}
                   CheckTests.Row(500, c(0), c(1), 0, 0, 1, 1)
               Next
               mh.TakakuYukaCount = 1 : mh.SentakuTakakuYukaCount = 1 : mh.WorkStyle = 6
               mh.scaleFactor = 11
               Try
                   Invoke(f, "DrawHasiraHutanAreaOnMainBord")
                   Assert.Equal(Color.FromArgb(255, 204, 255).ToArgb(), BoardColour(f, 1000, 1000))
                   Invoke(f, "DrawKobetuHasiraHutanAreas")
                   Invoke(f, "DrawSelectedTakakuYuka")
               Finally
                   mh.scaleFactor = scale : mh.HasiraHutanCount = 0 : mh.KobetuHasiraHutanCount = 0
               End Try
           End Sub)
    End Sub

    ' The imported DXF back data, drawn on its own floor (DrawDxfCurrentFloor) and from the floor above with 下階
    ' (DrawDxfChosenFloor): a text row, whose column 6 holds its label, of height 1, zoomed out to 0.08.
    <Fact>
    Public Sub DxfTextRowIsDrawnOnItsFloorAndFromTheFloorAbove()
        Ui(Sub()
               Dim f = Floor1()
               Dim scale = mh.scaleFactor
               mh.DxfData1count = 1
               mh.DxfData1(1, 0) = 3 : mh.DxfData1(1, 1) = 0 : mh.DxfData1(1, 2) = 0 : mh.DxfData1(1, 3) = 1 : mh.DxfData1(1, 6) = "A"
               mh.scaleFactor = 0.08
               Try
                   Invoke(f, "DrawDxfCurrentFloor")
                   mh.Kaisu = 2
                   ' The radios' handler reads their case through a hidden property name.
                   Try : f.RadioButton下階.Checked = True : Catch ex As MissingMemberException : End Try
                   Invoke(f, "DrawDxfChosenFloor")
               Finally
                   mh.DxfData1count = 0 : mh.scaleFactor = scale : mh.Kaisu = 1
                   Try : f.RadioButton当階.Checked = True : Catch ex As MissingMemberException : End Try
               End Try
           End Sub)
    End Sub

    ' too (the wall-and-column-below view of floor 2), frame-wall method: a wall of this floor is
    ' outlined 40 wide, like the floor below.
    <Fact>
    Public Sub FrameWallOutlineOfThisFloorIs40Wide()
        Ui(Sub()
               Dim f = Floor1()
               mh.Kaisu = 2
               CheckTests.Wall(100, 100, 300, 100, 1, 2)
               ' The method radios are set with their handler detached: it compares labels with a hidden value.
               Dim waku = f.Radio枠組壁工法, jiku = f.Radio軸組工法, wasJiku = jiku.Checked
               Dim method = Sub(w As Boolean, j As Boolean)
                                f.Radio枠組壁工法 = Nothing : f.Radio軸組工法 = Nothing
                                waku.Checked = w : jiku.Checked = j
                                f.Radio枠組壁工法 = waku : f.Radio軸組工法 = jiku
                            End Sub
               Dim board = GetField(f, "CanvasGraphics")
               Using bmp As New Bitmap(400, 200), g = Graphics.FromImage(bmp)
                   method(True, False) : SetField(f, "CanvasGraphics", g)
                   Invoke(f, "DrawTyokkaSupportCheck")
                   method(False, wasJiku) : SetField(f, "CanvasGraphics", board)
                   ' The outline's top side runs along y = 25, from y = 5 to 45.
                   Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(200, 40).ToArgb())
               End Using
           End Sub)
    End Sub

    ' --- J11 bulk delete and copy ---

    <Fact>
    Public Sub DeleteAllWallsClearsWallsOfThisFloorOnly()
        Ui(Sub()
               Dim f = Floor1()
               FloorTool()
               TwoClicks(f, 100, 100, 300, 250)
               WallTool()
               TwoClicks(f, 100, 100, 300, 100)
               mh.Kaisu = 2
               TwoClicks(f, 100, 100, 300, 100)
               mh.Kaisu = 1
               AnsweringYes(Sub() f.耐力壁全削除ToolStripMenuItem.PerformClick())
               Assert.Equal(0, Rows(4, 1))
               Assert.Equal(1, Rows(4, 2))
               Assert.Equal(4, Rows(2, 1))
           End Sub)
    End Sub

    <Fact>
    Public Sub CopyToUpperFloorCopiesFloor1Walls()
        Ui(Sub()
               Dim f = Floor1()
               WallTool()
               TwoClicks(f, 100, 100, 300, 100)
               TwoClicks(f, 100, 200, 300, 200)
               AnsweringYes(Sub() f.全床壁柱上階複写ToolStripMenuItem.PerformClick())
               Assert.Equal(2, Rows(4, 1))
               Assert.Equal(2, Rows(4, 2))
           End Sub)
    End Sub

    <Fact>
    Public Sub DeselectDropsThePendingCopy()
        Ui(Sub()
               Dim f = Floor1()
               WallTool()
               TwoClicks(f, 100, 100, 300, 100)
               ' Three copied lines wait in imz to be placed.
               SetField(f, "ina", 3)
               f.選択解除ToolStripMenuItem.PerformClick()
               Assert.Equal(1, mh.LineCount)
           End Sub)
    End Sub

    ' --- J12 attribute editing ---

    <Fact>
    Public Sub AttributeEditorWritesZoneBackAndClosesWithoutWriting()
        Ui(Sub()
               Dim f = Floor1()
               ' A floor zone row picked in 床剛性 (mode 8).
               mh.LineCount = 1 : mh.CadData(1, 0) = 14 : mh.CadData(1, 8) = 1 : mh.CadData(1, 5) = "A"
               mh.WorkSentakuSyile = 8 : mh.WorkStyle = 6 : mh.WWorkLine = 1
               f.属性編集ToolStripMenuItem.Enabled = True
               f.属性編集ToolStripMenuItem.PerformClick()
               Dim z = KabeChk6.My.MyProject.Forms.zokuseihensyu
               Assert.True(z.Visible)
               Assert.Equal("A", z.Text区画名称.Text)
               z.Text区画名称.Text = "B"
               z.Text区画面積.Text = "12.5"
               z.Button設定.PerformClick()
               Assert.False(z.Visible)
               Assert.Equal("B", CStr(mh.CadData(1, 5)))
               Assert.Equal(12.5, CDbl(mh.CadData(1, 10)))
               f.属性編集ToolStripMenuItem.PerformClick()
               z = KabeChk6.My.MyProject.Forms.zokuseihensyu
               z.Text区画名称.Text = "C"
               z.Button終了.PerformClick()
               Assert.False(z.Visible)
               Assert.Equal("B", CStr(mh.CadData(1, 5)))
               Assert.True(f.ToolStrip1.Enabled)
           End Sub)
    End Sub

    ' The attribute editor of a picked mode-6 floor, 0 to 3640 square, the centre its reference
    ' point: the editor opens showing the centre, and marks it on the board.
    <Fact>
    Public Sub AttributeEditorShowsTheReferencePointOfAPickedFloor()
        Ui(Sub()
               Dim f = Floor1()
               mh.WorkSentakuSyile = 6 : mh.WorkStyle = 6 : mh.WWorkLine = 0 : mh.KaitenChk = False
               mh.SentakuKaku3Count = 0 : mh.SentakuTakakuYukaCount = 0 : mh.SentakuKaku4Count = 0
               mh.WWxx1 = 0 : mh.WWxx2 = 3640 : mh.WWyy1 = 0 : mh.WWyy2 = 3640 : mh.Kijunten = 0
               f.属性編集ToolStripMenuItem.Enabled = True
               f.属性編集ToolStripMenuItem.PerformClick()
               Dim z = KabeChk6.My.MyProject.Forms.zokuseihensyu
               Assert.True(z.Visible)
               Assert.Equal(1820.0, Val(z.TextＸ座標基準.Text))
               ' Shown again (as a reference radio shows it), the point is ringed in blue on the board;
               ' the main window is sized to show the board (with the stand-ins it opens at its minimum).
               Dim size = f.Size, b = f.main_bord, blue = 0
               f.Size = New Drawing.Size(1000, 800) : b.Visible = True   ' as the floor plan shows it
               For i = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(50) : Next
               Invoke(z, "基準位置表示")
               Using shot As New Drawing.Bitmap(b.Width, b.Height)
                   Using g = Drawing.Graphics.FromImage(shot)
                       g.CopyFromScreen(b.PointToScreen(Drawing.Point.Empty), Drawing.Point.Empty, shot.Size)
                   End Using
                   For x = 0 To shot.Width - 1 : For y = 0 To shot.Height - 1
                       If shot.GetPixel(x, y).ToArgb() = Drawing.Color.Blue.ToArgb() Then blue += 1
                   Next : Next
               End Using
               f.Size = size
               Assert.True(blue > 0)
               z.Button終了.PerformClick()
           End Sub)
    End Sub

    ' 床区画線変更 of a picked Y-direction zone, x 1000 to 4640 and y 0 to 3640, its lower side put 1820
    ' below the upper one (base 1): the area is 3640 × 1820, edge 4 back to corner 1 counted.
    <Fact>
    Public Sub ZoneLineChangeCountsTheClosingEdgeInTheArea()
        Ui(Sub()
               Dim f = Floor1()
               ' The four edges of zone 1 as the zone job stores them, all picked (column 7 = 5).
               CheckTests.Row(14, 1000, 0, 4640, 0, 1, 1) : CheckTests.Row(14, 4640, 0, 4640, 3640, 1, 1)
               CheckTests.Row(14, 4640, 3640, 1000, 3640, 1, 1) : CheckTests.Row(14, 1000, 3640, 1000, 0, 1, 1)
               For i = 1 To 4
                   mh.CadData(i, 5) = "A" : mh.CadData(i, 6) = 2 : mh.CadData(i, 7) = 5 : mh.CadData(i, 10) = 13.24
               Next
               mh.YukaKukakuCount = 1 : mh.YukaKukakuHoko = 2
               mh.WorkSentakuSyile = 8 : mh.WorkStyle = 6 : mh.WWorkLine = 1
               f.属性編集ToolStripMenuItem.Enabled = True
               f.属性編集ToolStripMenuItem.PerformClick()
               Dim z = KabeChk6.My.MyProject.Forms.zokuseihensyu
               z.Button呼出2.PerformClick()   ' opens the zone line panel (FindKukakuSenRange picks the four edges)
               z.Radio壁線方向基点1.Checked = True
               z.Text壁線方向距離変更.Text = "1820"
               AnsweringYes(Sub() z.Button床区画線変更.PerformClick())
               Assert.Equal(1820.0, CDbl(mh.CadData(1, 2)))
               Assert.Equal(6.62, CDbl(mh.CadData(1, 10)))
           End Sub)
    End Sub

    ' The axis editor (mode 2) of an outer X axis, as the axis label's click opens it: diagonal axis
    ' 21 lies past the diagonal table (0 to 20), so it is refused with the message and 0 is stored.
    <Fact>
    Public Sub AxisEditorRefusesADiagonalAxisPastTheTable()
        Ui(Sub()
               Floor1()
               mh.SinCount = 1 : mh.SinData(1, 0) = 1 : mh.SinData(1, 8) = 1 : mh.SinData(1, 9) = 1 : mh.SinData(1, 20) = 2
               mh.GaisyuSinChk = True : mh.WWorkLine = 1 : mh.FromZokuseiHensyu1 = 2
               Dim z = KabeChk6.My.MyProject.Forms.zokuseihensyu1
               z.Show()
               z.Text斜め軸番号１.Text = "21"
               z.ButtonＯＫ.PerformClick()
               Assert.Equal(0, CInt(mh.SinData(1, 20)))
               Assert.False(z.Visible)
           End Sub)
    End Sub

    ' 選択して移動 (mode 0, WorkStyle 110) of two picked points 1000 apart by 1000: each end moves once.
    <Fact>
    Public Sub MoveOfPickedPointsShiftsEachEndOnce()
        Ui(Sub()
               Dim f = Floor1()
               CheckTests.Row(5, 0, 0, 1000, 0, 1, 1) : CheckTests.Row(5, 1000, 0, 2000, 0, 1, 1)
               mh.WorkSentakuSyile = 0 : mh.WorkStyle = 110 : mh.SentakuZumiChk = False
               mh.SankakuDataCount = 2
               mh.SankakuData(1, 1) = 0 : mh.SankakuData(1, 2) = 0 : mh.SankakuData(2, 1) = 1000 : mh.SankakuData(2, 2) = 0
               f.Text属性移動Ｘ.Text = "1000" : f.Text属性移動Ｙ.Text = "0"
               f.Text属性移動座標Ｘ.Text = "" : f.Text属性移動座標Ｙ.Text = ""
               Invoke(f, "MoveByTypedOffset")
               Assert.Equal({1000.0, 2000.0, 2000.0, 2000.0}, {CDbl(mh.CadData(1, 1)), CDbl(mh.CadData(1, 3)), CDbl(mh.CadData(2, 1)), CDbl(mh.CadData(2, 3))})
           End Sub)
    End Sub

    ' --- special wall spec copy ---

    <Fact>
    Public Sub SpecialWallSpecCopiesIntoTheClickedColumn()
        Ui(Sub()
               Dim f = Floor1()
               Dim kept = CType(mh.KabeYoso.Clone(), Object(,))
               Try
                   For i = 0 To 19 : mh.KabeYoso(0, i) = i + 1 : mh.KabeYoso(2, i) = 0 : Next
                   f.TabControl1.SelectedTab = f.TabPage4
                   f.Button特殊複写Ｃ.PerformClick()
                   f.Radio仕様特壁B.Checked = True
                   f.Radio仕様特壁A.Checked = True
                   AnsweringYes(Sub() f.Button壁番号複写.PerformClick())
                   Assert.Equal(Enumerable.Range(1, 20).Select(Function(v) CDbl(v)), Enumerable.Range(0, 20).Select(Function(i) CDbl(mh.KabeYoso(2, i))))
                   Assert.False(f.Panel壁仕様複写.Visible)
               Finally
                   mh.KabeYoso = kept
               End Try
           End Sub)
    End Sub

    ' --- rules the jobs rest on ---

    <Fact>
    Public Sub OverlappingRectangleIsTakenBack()
        Ui(Sub()
               Dim f = Floor1()
               mh.JuhukuUMUChk = True
               FloorTool()
               TwoClicks(f, 100, 100, 300, 250)
               AnsweringYes(Sub() TwoClicks(f, 150, 150, 350, 300))
               Assert.Equal(4, Rows(2, 1))
               ' A rectangle apart from the first is stored without a question.
               TwoClicks(f, 400, 100, 500, 250)
               Assert.Equal(8, Rows(2, 1))
           End Sub)
    End Sub

    ' PickClosedShapeByRay, a polygonal floor picked by a click level with a corner where the outline keeps rising:
    ' the ray crosses there once, so the click at (1000, 1000) is inside (the next edge going up
    ' right, then up left).
    <Fact>
    Public Sub PolygonFloorPickCountsARisingCornerOnce()
        Ui(Sub()
               Dim f = Floor1()
               mh.TakakuYukaCount = 1 : mh.SentakuTakakuYukaCount = 0
               mh.WorkSentakuSyile = 0 : mh.WorkStyle = 6
               For Each p In {({0, 0}), ({2000, 0}), ({3000, 1000}), ({3500, 2000}), ({0, 2000})}
                   CheckTests.Row(500, p(0), p(1), 0, 0, 1, 1)
               Next
               SetField(f, "ClickX", 1000.0) : SetField(f, "ClickY", 1000.0)
               Invoke(f, "PickClosedShapeByRay")
               Assert.Equal(1, CInt(mh.SentakuTakakuYukaCount))
               mh.CadData(4, 1) = 2500 : mh.SentakuTakakuYukaCount = 0
               Invoke(f, "PickClosedShapeByRay")
               Assert.Equal(1, CInt(mh.SentakuTakakuYukaCount))
           End Sub)
    End Sub

    ' CheckYukaJuhukuInSankaku: a rectangle whose centre lies in a triangle floor, on the height of the triangle's
    ' middle vertex (1000, 500), overlaps it, whichever way the edge after that vertex runs.
    <Fact>
    Public Sub RectangleInATriangleOnItsMiddleVertexHeightOverlaps()
        Ui(Sub()
               Dim f = Floor1()
               mh.WorkStyle = 3 : mh.Kaku3Count = 1
               SetField(f, "ijx", 0) : SetField(f, "YukaJuhukuMargin", 1)
               For Each c In {New Double() {3000, 2000, 900}, New Double() {500, 1000, 600}}
                   mh.LineCount = 0
                   CheckTests.Row(5, 0, 0, 1000, 500, 1, 1)
                   CheckTests.Row(5, 1000, 500, c(0), c(1), 1, 1)
                   CheckTests.Row(5, c(0), c(1), 0, 0, 1, 1)
                   SetField(f, "YukaJuhukuTestX", c(2)) : SetField(f, "YukaJuhukuTestY", 500.0)
                   SetField(f, "ijn", c(2) - 10) : SetField(f, "ijp", c(2) + 10)
                   SetField(f, "ijr", 490.0) : SetField(f, "ijt", 510.0)
                   mh.YukaJuhukuUMU = False
                   Invoke(f, "CheckYukaJuhukuInSankaku")
                   Assert.True(mh.YukaJuhukuUMU)
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub SameSlopedWallTwiceIsTakenBack()
        Ui(Sub()
               Dim f = Floor1()
               WallTool()
               ' A shallow wall (direction 3), then steep walls leaning either way (direction 4).
               TwoClicks(f, 100, 100, 300, 200)
               TwoClicks(f, 100, 100, 300, 200)
               TwoClicks(f, 400, 100, 450, 300)
               TwoClicks(f, 400, 100, 450, 300)
               TwoClicks(f, 600, 100, 550, 300)
               TwoClicks(f, 600, 100, 550, 300)
               Assert.Equal(3, Rows(4, 1))
           End Sub)
    End Sub

    ' PickKaku3Triangle: a click inside a triangle at the height of its middle corner picks the triangle.
    <Fact>
    Public Sub TrianglePickedAtItsMiddleCornerHeight()
        Ui(Sub()
               Dim f = Floor1()
               CheckTests.Row(5, 0, 0, 80, 50, 1, 1) : CheckTests.Row(5, 80, 50, 100, 100, 1, 1) : CheckTests.Row(5, 100, 100, 0, 0, 1, 1)
               ' Stored with the current room name and floor attributes, which a pick reads back.
               For i = 1 To 3 : mh.CadData(i, 5) = mh.Situmei : mh.CadData(i, 14) = mh.SitumeiHyoji : mh.CadData(i, 15) = mh.YukaZokuSei : Next
               mh.Kaku3Count = 1 : mh.WorkSentakuSyile = 0 : mh.WorkStyle = 6
               SetField(f, "ClickX", 65.0) : SetField(f, "ClickY", 50.0)
               Invoke(f, "PickKaku3Triangle")
               Assert.Equal(1, mh.SentakuKaku3Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub ClickBesideAnAxisAddsNoSecondAxis()
        Ui(Sub()
               Dim f = Floor1()
               mh.WorkSentakuSyile = 2 : mh.WorkStyle = 21
               Click(f, 200, 150)
               Click(f, 250, 150)
               Assert.Equal(1, mh.SinCount)
               Click(f, 250, 350)
               Assert.Equal(2, mh.SinCount)
           End Sub)
    End Sub

    ' Panning with the arrow keys while a numeric-input figure (WorkStyle 35) is in progress
    ' leaves its points where they are on the board.
    <Fact>
    Public Sub ArrowKeyPanKeepsTheNumericInputPoints()
        Ui(Sub()
               Dim f = Floor1()
               mh.WorkStyle = 35 : mh.drawFlag = True : mh.SutiNyurokuDataCount = 2
               mh.ptSakuzu(0) = New Point(200, 100) : mh.ptSakuzu(1) = New Point(300, 100)
               For Each k In {Keys.Left, Keys.Right}
                   GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.main_bord, New Object() {New KeyEventArgs(k)})
               Next
               mh.drawFlag = False : mh.WorkStyle = 0
               Assert.Equal(New Point(200, 100), mh.ptSakuzu(0))
               Assert.Equal(New Point(300, 100), mh.ptSakuzu(1))
           End Sub)
    End Sub

    ' SnapToNearestEndPoint with no line drawn: the area points are still searched and the click snaps to one.
    <Fact>
    Public Sub SnapWithoutLinesFindsAnAreaPoint()
        Ui(Sub()
               Dim f = Floor1()
               Dim gosa = mh.Gosa
               mh.WorkSentakuSyile = 12 : mh.Gosa = 10 : SetField(f, "ina", 0)
               mh.MensekiCount = 1 : mh.MensekiData(0, 0) = 1 : mh.MensekiData(0, 1) = 100 : mh.MensekiData(0, 2) = 200
               f.一般表示ToolStripMenuItem.Checked = True
               f.バックデータ表示ToolStripMenuItem.Checked = False : f.一般バックデータ表示ToolStripMenuItem.Checked = False
               SetField(f, "ClickX", 103.0) : SetField(f, "ClickY", 198.0)
               Invoke(f, "SnapToNearestEndPoint")
               mh.MensekiCount = 0 : mh.Gosa = gosa
               Assert.Equal(100.0, CDbl(GetField(f, "ClickX")))
               Assert.Equal(200.0, CDbl(GetField(f, "ClickY")))
           End Sub)
    End Sub

    ' AddCadDataCrossPoints (floor stiffness, floor 1): a storey-2 floor edge and a polygon-floor edge stored after
    ' it cross once.
    <Fact>
    Public Sub PolygonFloorEdgeCrossesAnEarlierFloorEdge()
        Ui(Sub()
               Dim f = Floor1()
               CheckTests.Row(2, 0, 0, 100, 100, 2, 1) : CheckTests.Row(500, 0, 100, 100, 0, 2, 1)
               SetField(f, "ina", 0)
               Invoke(f, "AddCadDataCrossPoints")
               Assert.Equal(1, CInt(GetField(f, "CrossPointCount")))
           End Sub)
    End Sub

    <Fact>
    Public Sub QuasiWallOverAWallIsRefusedOnlyWithOpenings()
        Ui(Sub()
               Dim f = Floor1()
               WallTool()
               TwoClicks(f, 100, 100, 300, 100)
               ' 準耐力壁 (Case 10) with 準壁1 (Case 48): mode 9, WorkStyle 25.
               mh.WorkSentakuSyile = 9 : mh.WorkStyle = 25
               ' The first material of the quasi-wall dialog: its radio gives MenZai = case + 1 through
               ' the hidden dispatch. The opening radios give Kaiko (掃出 2, 準耐 1).
               mh.MenZai = 1
               mh.Kaiko = 2
               ' The drawing tolerance of the settings (KankyoSettei slot 41).
               mh.SakuzuGosa = 5
               TwoClicks(f, 100, 100, 300, 100)
               Assert.Equal(1, mh.LineCount)
               mh.Kaiko = 1
               ' The row is stored, then CalcJuntaiKabeRyo's late-bound Math call, whose member name is hidden, throws.
               Assert.ThrowsAny(Of Exception)(Sub() TwoClicks(f, 100, 100, 300, 100))
               Assert.Equal(2, mh.LineCount)
               Assert.Equal(41, CInt(mh.CadData(2, 0)))
           End Sub)
    End Sub
End Class
