Imports mh = ma.mh

' The reference form SankozuSansyo as the main window opens it, on CheckTests' one-storey plan:
' the quick reference table (Sankozu 200) and the floor-stiffness specification list (Sankozu 100).
' Under Mono, Load's ShowInTaskbar = True recreates the window inside Load: Load runs a second time
' and the first X window stays behind, whose later paints reach the disposed form. Each test sets
' it before the form opens, so Load's setting changes nothing.
Public Class ReferenceTests
    Public Sub New()
        Ui(AddressOf Reset)
    End Sub

    ' Shown and closed in one window message, the form is disposed while Mono still holds X events
    ' for it; they then reach it outside any handler and end the UI thread (the next Ui call waits
    ' for ever). So opening and closing are separate Ui calls, with the events let through between.
    Private Shared Sub Settle()
        Ui(Sub()
               For i = 1 To 10
                   Application.DoEvents() : Threading.Thread.Sleep(50)
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub ReferenceTablesShowTheQuickTable()
        Dim f As KabeChk6.maincad = Nothing, k As KabeChk6.SankozuSansyo = Nothing
        Ui(Sub()
               f = MainWindow()
               CheckTests.Plan(f)
               mh.HayamiHyoChk = False
               k = KabeChk6.My.MyProject.Forms.SankozuSansyo
               k.ShowInTaskbar = True
               ' The button sits in Group多雪区域, which a grade-1 plan disables (maincad.FloorAreaChecksAndGroundRoofRadios.vb): its handler is called.
               Invoke(f, "Button早見表呼出_Click", f.Button早見表呼出, EventArgs.Empty)
           End Sub)
        Settle()
        Ui(Sub()
               Assert.True(k.Group早見表ZEH.Visible)
               Assert.Equal(15, k.ListBox3.Items.Count)
               Assert.True(k.Radio階高3.Checked)   ' the 2900 storey height's band
               Assert.False(f.main_bord.Enabled)
               k.Close()   ' refused until the table is set: the main window stays locked
               Assert.True(k.Visible)
               Assert.False(f.main_bord.Enabled)
               Assert.True(mh.SankoFormChk)
           End Sub)
        Settle()
        Ui(Sub()
               mh.HayamiHyoChk = True   ' as 設定 sets it once it has read the table file (named by ml.Msg_291: hidden)
               k.Close()
               Assert.True(f.main_bord.Enabled)
               Assert.False(mh.SankoFormChk)
           End Sub)
        Settle()
    End Sub

    <Fact>
    Public Sub FloorStiffnessListShowsTheSpecifications()
        Dim k As KabeChk6.SankozuSansyo = Nothing
        Ui(Sub()
               Dim f = MainWindow()
               CheckTests.Plan(f)
               k = KabeChk6.My.MyProject.Forms.SankozuSansyo
               k.ShowInTaskbar = True
               ' The floor-stiffness mode that enables the item is entered through CallByName(sender, ml.kff) (hidden).
               Invoke(f, "床剛性一覧表ToolStripMenuItem_Click", f.床剛性一覧表ToolStripMenuItem, EventArgs.Empty)
           End Sub)
        Settle()
        Ui(Sub()
               Assert.True(k.Group水平構面仕様.Visible)
               Assert.Equal(39, k.ListView3.Items.Count)
               Assert.Equal(1, mh.SuiheiyukaNo)   ' the first specification, as Load sets it
               k.ListView3.Items(0).Selected = False
               k.ListView3.Items(5).Selected = True
               Assert.Equal(6, mh.SuiheiyukaNo)
               k.Close()
               Assert.False(mh.SankoFormChk)
           End Sub)
        Settle()
    End Sub

    ' With the standard rows off (YukaBairituChk) and no custom specification the list is empty:
    ' it opens with nothing to select.
    <Fact>
    Public Sub FloorStiffnessListOpensEmptyWithoutStandardRows()
        Dim k As KabeChk6.SankozuSansyo = Nothing
        Ui(Sub()
               Dim f = MainWindow()
               CheckTests.Plan(f)
               For i = 0 To 4 : mh.TokuYukaSiyo(i, 0) = "" : mh.TokuYukaSiyo(i, 1) = "" : Next
               mh.YukaBairituChk = True
               k = KabeChk6.My.MyProject.Forms.SankozuSansyo
               k.ShowInTaskbar = True
               Try
                   Invoke(f, "床剛性一覧表ToolStripMenuItem_Click", f.床剛性一覧表ToolStripMenuItem, EventArgs.Empty)
               Finally
                   mh.YukaBairituChk = False
               End Try
           End Sub)
        Settle()
        Ui(Sub()
               Assert.True(k.Group水平構面仕様.Visible)
               Assert.Equal(0, k.ListView3.Items.Count)
               k.Close()
           End Sub)
        Settle()
    End Sub
End Class
