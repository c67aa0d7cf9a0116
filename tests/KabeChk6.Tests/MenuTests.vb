Imports System.ComponentModel
Imports System.Reflection

' The main window's menu items and toolbar buttons each reach a routine, as the program's Handles
' lines join them.
Public Class MenuTests
    Public Sub New()
        Ui(AddressOf Harness.Reset)
    End Sub

    ' Every shown item without a submenu has a handler for its Click (the load history items:
    ' MouseUp). 金物平面表示無, which nothing in the first commit handles, sets or reads, is hidden.
    <Fact>
    Public Sub EveryMenuItemAndToolbarButtonHasItsHandler()
        Ui(Sub()
               Dim f = MainWindow()
               Dim items As New List(Of ToolStripItem)
               Dim walk As Action(Of ToolStripItemCollection) = Sub(c)
                                                                    For Each it As ToolStripItem In c
                                                                        items.Add(it)
                                                                        If TypeOf it Is ToolStripMenuItem Then walk(CType(it, ToolStripMenuItem).DropDownItems)
                                                                    Next
                                                                End Sub
               walk(f.MenuStrip1.Items)
               walk(f.ToolStrip1.Items)
               Dim unhandled = items.Where(Function(it) Not TypeOf it Is ToolStripSeparator AndAlso
                                                        Not (TypeOf it Is ToolStripMenuItem AndAlso CType(it, ToolStripMenuItem).HasDropDownItems) AndAlso
                                                        it.Available AndAlso
                                                        Not Handled(it, "ClickEvent") AndAlso Not Handled(it, "MouseUpEvent")).Select(Function(it) it.Text)
               Assert.True(items.Count > 200)
               Assert.Empty(unhandled)
           End Sub)
    End Sub

    Private Shared Function Handled(item As ToolStripItem, key As String) As Boolean
        Dim events = CType(GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(item), EventHandlerList)
        Return events(GetType(ToolStripItem).GetField(key, BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)) IsNot Nothing
    End Function
End Class
