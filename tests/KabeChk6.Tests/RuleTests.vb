Imports System.IO
Imports mh = ma.mh

Partial Public Class RuleTests
    Public Sub New()
        Ui(AddressOf Harness.Reset)
    End Sub

    ' Loaders and locks of the open paths.

    ' A project file whose tag is not ml.ooi: LoadProjectFile refuses it and starts a new project. (tgy checks
    ' the tag too, but with the stand-ins it reads no file at all: its ml.nko-joined fields fail
    ' for want of a hidden value. tha checks no tag.)
    <Fact>
    Public Sub LoaderRefusesAFileWithAWrongTag()
        Ui(Sub()
               Dim f = FileJobTests.Fresh()
               Dim folder = Path.GetTempPath()
               ' A plan saved as the program saves it, then given another tag.
               FileJobTests.DrawPlan(f)
               mh.DATADRIVE = folder
               mh.FileName = "KabeChk6WrongTag.dat"
               Invoke(f, "savefileALL")
               Dim file = Path.Combine(folder, mh.FileName)
               Dim wData(36000), wXY(36000) As Object
               Dim n = FreeFile()
               FileOpen(n, file, OpenMode.Binary, OpenAccess.Read)
               FileGet(n, wData)
               FileGet(n, wXY)
               FileClose(n)
               wData(0) = ma.ml.ooi() & "?"
               IO.File.Delete(file)
               n = FreeFile()
               FileOpen(n, file, OpenMode.Binary, OpenAccess.Write)
               FilePut(n, wData)
               FilePut(n, wXY)
               FileClose(n)
               mh.FileChk = 1
               SetField(f, "LoadFileNameOverride", file)
               Invoke(f, "LoadProjectFile")
               Assert.Equal(0, CInt(mh.LineCount))
               Assert.Equal(0, CInt(mh.CadData(1, 0)))
           End Sub)
    End Sub

    ' The open paths' lock prompts name the PC that the lock file holds (tff reads it); a lock
    ' that can't be read makes the open close the window instead (iqv).
    <Fact>
    Public Sub LockFileReadGivesThePcThatHoldsTheProject()
        Ui(Sub()
               Dim f = MainWindow()
               Dim lock = Path.Combine(Path.GetTempPath(), "KabeChk6Lock.tmp")
               IO.File.WriteAllLines(lock, {"OTHER-PC", "2026/12/14", "10:00:00"})
               mh.YomikomiFileName = lock
               Invoke(f, "tff")
               Assert.Equal("OTHER-PC", CType(GetField(f, "iqu"), String())(0))
               Assert.False(CBool(GetField(f, "iqv")))
               IO.File.Delete(lock)
               Invoke(f, "tff")
               Assert.True(CBool(GetField(f, "iqv")))
           End Sub)
    End Sub

    ' Opening from the history a file of a type the loaders don't read: it is refused and the
    ' window it locked for the load is given back.
    <Fact>
    Public Sub HistoryOpenOfAnUnknownFileGivesTheWindowBack()
        Ui(Sub()
               Dim f = FileJobTests.Fresh()
               Dim file = Path.Combine(Path.GetTempPath(), "KabeChk6History.txt")
               IO.File.WriteAllText(file, "x")
               mh.KOJIFOLDA(0) = file
               Harness.Answer = FileJobTests.Yes
               Invoke(f, "読込履歴項目_MouseUp", f.読込履歴01ToolStripMenuItem, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
               Harness.Answer = DialogResult.OK
               Assert.True(f.ファイルToolStripMenuItem.Enabled)
               Assert.True(f.ToolStrip1.Enabled)
               Assert.True(f.TabControl1.Enabled)
           End Sub)
    End Sub
End Class
