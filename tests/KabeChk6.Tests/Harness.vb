Imports System.Reflection
Imports System.Threading

' Runs every test's window work on one thread with a message loop, as the program runs it
' (My.Forms keeps one default instance per thread). Message boxes that the program shows are
' answered with Answer (No, where the box has none of that kind: it is closed).
Public Module Harness
    Public Answer As DialogResult = DialogResult.OK
    Private uiThread As Thread
    Private host As Form
    Private windowFailure As Exception

    Public Sub Ui(action As Action)
        If uiThread Is Nothing Then StartThread()
        Dim failure As Exception = Nothing
        host.Invoke(New Action(Sub()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                               End Sub))
        If failure Is Nothing Then failure = windowFailure
        windowFailure = Nothing
        If failure IsNot Nothing Then Throw New TargetInvocationException(failure)
    End Sub

    Private Sub StartThread()
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                  ' An exception in a window message fails the test that raised it
                                  ' (unhandled, Mono would close every window).
                                  Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                                  AddHandler Application.ThreadException, Sub(s, e) windowFailure = e.Exception
                                  host = New Form()
                                  Dim handle = host.Handle
                                  Dim closer As New System.Windows.Forms.Timer() With {.Interval = 100}
                                  AddHandler closer.Tick, AddressOf AnswerDialogs
                                  closer.Start()
                                  ready.Set()
                                  ' A message that fails outside a handler (Mono) ends Run: it fails the test and the loop goes on.
                                  Do
                                      Try
                                          Application.Run()
                                          Exit Do
                                      Catch ex As Exception
                                          windowFailure = ex
                                      End Try
                                  Loop
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name <> "MessageBoxForm" Then Continue For
            Dim pick = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = Answer OrElse b.Text = Answer.ToString())
            If pick IsNot Nothing Then pick.PerformClick() Else f.Close()
        Next
    End Sub

    ' The main window as the program starts it, behind the one-hour connection check: the test
    ' sets the connection's start time itself, as a licensed connection would.
    Public Function MainWindow() As KabeChk6.maincad
        Dim f = KabeChk6.My.MyProject.Forms.maincad
        SetField(f, "irw", Date.Now)
        SetField(f, "chkdt1", Date.Now)
        If Not f.Visible Then f.Show()
        Return f
    End Function

    Public Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, value)
    End Sub

    ' Takes the exception a window message raised during this Ui call, for a test that expects one.
    Public Function TakeWindowFailure() As Exception
        Dim failure = windowFailure
        windowFailure = Nothing
        Return failure
    End Function

    ' Each test starts from the main window as the program leaves it after start: no other window
    ' open, the main window enabled, every tab page shown, unsaved (HozonCHK and its mirrors set,
    ' as the start's file notice sets them), the trial flag off, boxes answered OK.
    Public Sub Reset()
        Dim f = MainWindow()
        For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If w IsNot f AndAlso w IsNot host Then w.Dispose()
        Next
        f.Enabled = True
        f.MenuStrip1.Enabled = True : f.ToolStrip1.Enabled = True : f.TabControl1.Enabled = True
        ' Under Mono, TabPages.Clear (mh.TabPageVisibility.ChangeTabPageVisible) throws while the focus is inside a page.
        f.ActiveControl = f.TabControl1
        Dim iiy = GetField(f, "MainTabPageSwitcher")
        For i = 0 To CType(GetField(iiy, "pageStates"), Array).Length - 1
            Invoke(iiy, "ChangeTabPageVisible", i, True)
        Next
        ma.mh.HozonCHK = True
        ma.mh.stuvwxy = True : ma.mh.stuuwxy = True : ma.mh.stuvvxy = True
        ma.mh.stuvxxy = True : ma.mh.sttvwxy = True : ma.mh.stuwwxy = True
        ma.mh.ベタ基礎登録Chk = False : ma.mh.体験版Chk = False
        Answer = DialogResult.OK
    End Sub

    Public Function GetField(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    Public Function Invoke(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function
End Module
