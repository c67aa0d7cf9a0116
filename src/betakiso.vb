' Windows Forms form whose shown code holds form-level state (counters, flags, print tables and
' row indexes) and handles setup and teardown. The constructor builds the controls through
' InitializeComponent, and Dispose releases the components container before the base form.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for designer-created components; Dispose checks it for Nothing before releasing
    ''' it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private 接地圧RadioFirstDone As Integer = 0
    Private スラブ断面RadioFirstDone As Integer = 0
    Private 基礎梁RadioFirstDone As Integer = 0
    Private bhv As Integer = 0

    Private 並替CopyMode As Boolean = False
    Private スラブWLCopyその他Next As Boolean = True
    Private bhy As Boolean = True
    Private bhz As Boolean = True

    ''' <summary>
    ''' Each two-dimensional Object array takes inclusive upper bounds, so (9, 29) gives indices 0
    ''' to 9 by 0 to 29, that is 10 by 30 cells; the next three give 10 by 70, 10 by 90 and 10 by
    ''' 70.
    ''' </summary>
    Private Print接地圧List(9, 29) As Object
    Private PrintスラブList(9, 69) As Object
    Private Print基礎梁List(9, 89) As Object
    Private Print人通口List(9, 69) As Object

    Private 接地圧Filling As Boolean = False
    Private スラブ断面Filling As Boolean = False
    Private 基礎梁Filling As Boolean = False

    Private 水平荷重Filling As Boolean = False
    Private 見付面積Updating As Boolean = False
    Private bij As Boolean = False
    Private bil As Boolean = False
    Private SkipNextSavePrompt As Boolean = False

    Private RadioEventParity As Integer = 0
    Private bio As String = ""

    Private PrintMarginsSet As Boolean = False

    Private BetaPrintSheetNo As Integer = 0

    Private biy As Integer = 0
    Private PrintスラブRow As Integer = 0
    Private bja As Integer = 0
    Private Print人通口Row As Integer = 0

    Private bji As Integer = 0

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist before any other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is Nothing when the form holds no components. When disposing is False, only
            ' the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form release its own resources even when disposing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
