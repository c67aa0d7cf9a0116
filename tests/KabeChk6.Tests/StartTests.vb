''' <summary>
''' Resets shared state on the UI thread, then opens the main window and checks that it shows seven
''' menus, over twenty toolbar items, some tab pages and a board placed in a parent.
''' </summary>
Public Class StartTests
    Public Sub New()
        Ui(AddressOf Harness.Reset)
    End Sub

    <Fact>
    Public Sub MainWindowStartsWithMenusToolbarTabsAndBoard()
        Ui(Sub()
               Dim f = MainWindow()
               Assert.True(f.Visible)
               Assert.Equal(7, f.MenuStrip1.Items.Count)
               Assert.True(f.ToolStrip1.Items.Count > 20)
               Assert.True(f.TabControl1.TabPages.Count > 0)
               Assert.NotNull(f.main_bord.Parent)
           End Sub)
    End Sub
End Class
