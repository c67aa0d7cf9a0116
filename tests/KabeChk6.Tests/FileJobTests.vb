Imports System.IO
Imports System.Reflection
Imports mh = ma.mh

' The file jobs of the main window: new, save, open, save as, DXF out and in, settings, help.
Public Class FileJobTests
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "KabeChk6FileJobs")

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Ui(AddressOf Harness.Reset)
    End Sub

    ' Mono's message boxes give their Yes button no DialogResult (None): that answer makes
    ' Harness press it.
    Friend Const Yes As DialogResult = DialogResult.None

    ' Starts from a new project, as 新規作成 leaves it.
    Friend Shared Function Fresh() As KabeChk6.maincad
        Dim f = MainWindow()
        mh.DXF_HyojiChk = False
        mh.JikuHyoji = 0
        ' Numbers FileNew reads from the settings (storey heights, combined wall codes), as a settings
        ' file holds them: with the stand-ins, the file's name and SetDefaultKankyoSettei's defaults are hidden values.
        mh.KankyoSettei(310) = "2900" : mh.KankyoSettei(311) = "2900" : mh.KankyoSettei(312) = "2900"
        mh.KankyoSettei(340) = "13" : mh.KankyoSettei(342) = "24"
        ' Under Mono, TabPages.Clear (mh.TabPageVisibility.ChangeTabPageVisible) throws while the focus is inside a page.
        f.ActiveControl = f.TabControl1
        Harness.Answer = Yes
        ' When FileNew changes the grid radio, its handler fails for want of a hidden value
        ' (CallByName(sender, ml.kff)); New is repeated until it goes through.
        For tries = 1 To 3
            Try
                f.新規作成ToolStripMenuItem.PerformClick()
                Exit For
            Catch ex As Exception When tries < 3
            End Try
        Next
        Harness.Answer = DialogResult.OK
        Return f
    End Function

    ' A small plan: one wall, one area, one axis and the building's name.
    Friend Shared Sub DrawPlan(f As KabeChk6.maincad)
        mh.LineCount = 1
        mh.CadData(1, 0) = 4 : mh.CadData(1, 1) = 0 : mh.CadData(1, 2) = 0 : mh.CadData(1, 3) = 1820 : mh.CadData(1, 4) = 0 : mh.CadData(1, 8) = 1
        mh.MensekiCount = 1
        mh.MensekiData(1, 0) = 1 : mh.MensekiData(1, 1) = 1820
        mh.SinCount = 1
        mh.SinData(1, 0) = 1 : mh.SinData(1, 1) = 910
        f.Text工事名称.Text = "試験邸"
    End Sub

    Private Shared Sub AssertPlan(f As KabeChk6.maincad)
        Assert.Equal(1, CInt(mh.LineCount))
        Assert.Equal(1820, CInt(mh.CadData(1, 3)))
        Assert.Equal(1, CInt(mh.MensekiCount))
        Assert.Equal(1820, CInt(mh.MensekiData(1, 1)))
        Assert.Equal(1, CInt(mh.SinCount))
        Assert.Equal(910, CInt(mh.SinData(1, 1)))
        Assert.Equal("試験邸", f.Text工事名称.Text)
        Assert.Equal("試験邸", CStr(mh.Komoku(0)))
    End Sub

    ' Answers the next file dialog (Mono's own dialog window) with the path, as a user typing it
    ' and pressing its open/save button would.
    Private Shared Sub AnswerFileDialog(fullPath As String)
        Dim t As New System.Windows.Forms.Timer() With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   Dim owner = TryCast(d.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d), FileDialog)
                                   If owner Is Nothing Then Continue For
                                   t.Stop()
                                   Dim fd = GetType(FileDialog)
                                   Dim box = CType(fd.GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner), ComboBox)
                                   box.Text = fullPath
                                   CType(fd.GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner), Button).PerformClick()
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Shared Function NewPath(name As String) As String
        Dim p = Path.Combine(Folder, name)
        If File.Exists(p) Then File.Delete(p)
        Return p
    End Function

    ' Opens a project as 開く does after its dialog: the loader reads LoadFileNameOverride (ファイル読込's extension
    ' test compares with a hidden value, so the test hands the file to LoadProjectFile itself).
    Friend Shared Sub OpenProject(f As KabeChk6.maincad, file As String)
        mh.FileChk = 1
        SetField(f, "LoadFileNameOverride", file)
        Invoke(f, "LoadProjectFile")
    End Sub

    <Fact>
    Public Sub NewClearsTheDrawnPlan()
        Ui(Sub()
               Dim f = Fresh()
               DrawPlan(f)
               f.ActiveControl = f.TabControl1
               Harness.Answer = Yes
               f.新規作成ToolStripMenuItem.PerformClick()
               Harness.Answer = DialogResult.OK
               Assert.Equal(0, CInt(mh.LineCount))
               Assert.Equal(0, CInt(mh.CadData(1, 0)))
               Assert.Equal(0, CInt(mh.MensekiCount))
               Assert.Equal("", f.Text工事名称.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub SaveThenOpenBringsThePlanBack()
        Ui(Sub()
               Dim f = Fresh()
               Dim file = NewPath("save1.dat")
               DrawPlan(f)
               mh.DATADRIVE = Folder
               mh.FileName = Path.GetFileName(file)
               SetField(f, "SaveFolderKind", 1)
               f.上書き保存ToolStripMenuItem.PerformClick()
               Assert.True(IO.File.Exists(file))
               Fresh()
               Assert.Equal(0, CInt(mh.LineCount))
               OpenProject(f, file)
               AssertPlan(f)
           End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsWritesUnderTheNewName()
        Ui(Sub()
               Dim f = Fresh()
               Dim file = NewPath("saveas.dat")
               DrawPlan(f)
               ' The dialog opens in a small folder of the test's (the temp folder can keep Mono's dialog listing).
               mh.DATADRIVE = Directory.CreateDirectory(Path.Combine(Folder, "start")).FullName
               AnswerFileDialog(file)
               f.名前を付けて保存ToolStripMenuItem.PerformClick()
               Assert.Equal(Folder, mh.DATADRIVE)
               Assert.Equal("saveas.dat", mh.FileName)
               Assert.True(IO.File.Exists(file))
               Fresh()
               OpenProject(f, file)
               AssertPlan(f)
           End Sub)
    End Sub

    <Fact>
    Public Sub DxfOutWritesTheFrameRecords()
        Ui(Sub()
               Dim f = Fresh()
               Dim file = NewPath("out.dxf")
               DrawPlan(f)
               mh.DXFDRIVE = Folder
               AnswerFileDialog(file)
               f.ＤＸＦ出力当階ToolStripMenuItem.PerformClick()
               Dim lines = IO.File.ReadAllLines(file)
               Assert.Equal({"0", "SECTION", "2", "ENTITIES"}, lines.Take(4).ToArray())
               Assert.Equal({"0", "ENDSEC", "0", "EOF"}, lines.Skip(lines.Length - 4).ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub DxfInFillsTheFloorsBackData()
        Ui(Sub()
               Dim f = Fresh()
               Dim file = NewPath("in.cdx")
               ' Written with the runtime's own file I/O, in the code page the reader decodes.
               Dim n = FreeFile()
               FileOpen(n, file, OpenMode.Output)
               For Each line In {"⑦CDXｺｰﾄﾞ", "②LAYER_NAME", "③BASE_LAYER", "④Line_Type", "1", "⑤X1", "100", "⑤Y1", "200", "⑤X2", "1100", "⑤Y2", "200"}
                   PrintLine(n, line)
               Next
               FileClose(n)
               ' The floor buttons dispatch on CallByName(sender, ml.kff), a hidden value: floor 1's view is set here.
               mh.JikuHyoji = 0 : mh.Kaisu = 1
               ' DXFファイル読込 splits the chosen path on ml.npe, a hidden value ("" refuses every path):
               ' the reader it then calls gets the dialog's file here.
               f.OpenFileDialog1.FileName = file
               Invoke(f, "ReadDxfFile")
               Assert.Equal(1, CInt(mh.DxfData1count))
               Assert.Equal(1, CInt(mh.DxfData1(1, 0)))
               Assert.Equal(1000, CInt(mh.DxfData1(1, 3) - mh.DxfData1(1, 1)))
           End Sub)
    End Sub

    ' The X axis view draws the read-in rows: a line whose record had no line type (column 5 left
    ' 0) and a text whose block name gave no height (column 3 is 0).
    <Fact>
    Public Sub DxfAxisViewDrawsRowsWithoutLineTypeOrHeight()
        Ui(Sub()
               Dim f = MainWindow()
               mh.JikuHyoji = 1 : mh.DxfDataXcount = 0
               ' The line widths by colour, as the settings (slots 70-75) give them.
               For i = 0 To 6 : mh.DxfLineHaba(i) = 0 : Next
               Invoke(f, "RedrawRitumenView")
               Array.Clear(mh.DxfDataX, 0, mh.DxfDataX.Length)
               mh.DxfDataX(1, 0) = 1 : mh.DxfDataX(1, 3) = 1000
               mh.DxfDataX(2, 0) = 3 : mh.DxfDataX(2, 5) = 1 : mh.DxfDataX(2, 6) = "X1"
               mh.DxfDataXcount = 2
               Invoke(f, "DrawRitumenDxfData")
           End Sub)
    End Sub

    ' The settings file is KihonFolder & a hidden name: with the stand-in that is the folder itself,
    ' which no file write can open, so the test points KihonFolder at a file name of its own.
    <Fact>
    Public Sub SettingsWrittenByTheDialogAreReadBackAtStart()
        Ui(Sub()
               Dim f = Fresh()
               Dim keep = mh.KihonFolder
               Try
                   mh.KihonFolder = NewPath("kankyo")
                   ' A settings file holds a number in every slot the dialog reads; SetDefaultKankyoSettei's defaults are hidden values ("").
                   For i = 0 To mh.KankyoSettei.Length - 1
                       If String.IsNullOrEmpty(mh.KankyoSettei(i)) Then mh.KankyoSettei(i) = "0"
                   Next
                   Dim size = f.Size
                   Invoke(f, "ApplyKankyoSettei")
                   f.Size = size
                   f.環境設定ToolStripMenuItem.PerformClick()
                   ' Its Load stops where a method radio's handler dispatches on CallByName(sender, ml.kff), a hidden value.
                   Dim stopped = Harness.TakeWindowFailure()
                   If stopped IsNot Nothing Then Assert.IsType(Of MissingMemberException)(stopped)
                   Dim k = KabeChk6.My.MyProject.Forms.kankyo
                   ' The dialog shows SetDefaultKankyoSettei's hidden defaults (""): the grid size it converts is typed in.
                   k.Textグリッド寸法.Text = "910"
                   k.Text仕様１金物１.Text = "HD-1"
                   Harness.Answer = Yes
                   k.Button設定.PerformClick()
                   Harness.Answer = DialogResult.OK
                   Assert.True(IO.File.Exists(mh.KihonFolder))
                   Dim written = CType(mh.KankyoSettei.Clone(), String())
                   Array.Clear(mh.KankyoSettei, 0, mh.KankyoSettei.Length)
                   Invoke(f, "tenpu_yobiDraw")
                   Assert.Equal("HD-1", mh.KankyoSettei(252))
                   Assert.Equal(written.Select(Function(s) If(s, "")), mh.KankyoSettei.Select(Function(s) If(s, "")))
               Finally
                   mh.KihonFolder = keep
               End Try
           End Sub)
    End Sub

    ' The mat foundation's defaults are saved with one box left blank: it is stored as 0, as the
    ' weight calculation reads it, and the file is written (KihonFolder as in the settings test).
    <Fact>
    Public Sub FoundationDefaultsWithABlankBoxAreSaved()
        Ui(Sub()
               Dim f = Fresh()
               Dim keep = mh.KihonFolder
               Try
                   mh.KihonFolder = NewPath("chitairyoku")
                   For Each t In {f.Textベタ基礎外立厚, f.Textベタ基礎外立高, f.Textベタ基礎内立厚, f.Textベタ基礎内立高,
                                  f.Textベタ基礎厚, f.Textベタ基礎コン重, f.Textベタ基礎外立厚下, f.Textベタ基礎外立高下}
                       t.Text = "150"
                   Next
                   f.Textベタ基礎内立高.Text = "" : mh.ChitairyokuKankyo(83) = 400
                   Harness.Answer = Yes
                   Invoke(f, "Button地耐力登録8_Click", f.Button地耐力登録8, EventArgs.Empty)
                   Harness.Answer = DialogResult.OK
                   Assert.Equal(0, mh.ChitairyokuKankyo(83))
                   Assert.Equal(150, mh.ChitairyokuKankyo(87))
                   Assert.True(IO.File.Exists(mh.KihonFolder))
               Finally
                   mh.KihonFolder = keep
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub HelpAndVersionOpenAndGiveTheWindowBack()
        Ui(Sub()
                      Dim f = MainWindow()
               f.ヘルプToolStripMenuItem1.PerformClick()
               Assert.True(KabeChk6.My.MyProject.Forms.HelpForm.Visible)
               Assert.False(f.Enabled)
               KabeChk6.My.MyProject.Forms.HelpForm.Close()
               Assert.True(f.Enabled)
               f.バージョン情報ToolStripMenuItem.PerformClick()
               Assert.True(KabeChk6.My.MyProject.Forms.Versionaa.Visible)
               Assert.False(f.Enabled)
               KabeChk6.My.MyProject.Forms.Versionaa.Close()
               Assert.True(f.Enabled)
           End Sub)
    End Sub
End Class
