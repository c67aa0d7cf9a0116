' Declares part of the maincad form: WithEvents fields for its controls, Win32 declarations for
' window hooks, window positioning and a timed message box, and the hook procedure irx. When irx
' is called with code 5, it moves the window whose handle arrives in wParam to 100,100 and removes
' the hook stored in hHook, so each installed hook repositions one window. hHook must hold the
' hook handle before irx can run.
Imports VB = Microsoft.VisualBasic

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of maincad attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents Label簡易屋根面積割増補正1 As System.Windows.Forms.Label
    Friend WithEvents Check簡易屋根面積割増補正 As System.Windows.Forms.CheckBox
    Friend WithEvents Label934 As System.Windows.Forms.Label
    Friend WithEvents Label933 As System.Windows.Forms.Label
    Friend WithEvents Label932 As System.Windows.Forms.Label
    Friend WithEvents Label931 As System.Windows.Forms.Label
    Friend WithEvents Button簡易重量数値入替 As System.Windows.Forms.Button
    Friend WithEvents Check方法2性能 As System.Windows.Forms.CheckBox
    Friend WithEvents Button壁量係数入力 As System.Windows.Forms.Button
    Friend WithEvents Radio建物重量5 As System.Windows.Forms.RadioButton
    Friend WithEvents Label一般元重量平屋 As System.Windows.Forms.Label
    Friend WithEvents Button外壁補助説明2 As System.Windows.Forms.Button
    Friend WithEvents Label938 As System.Windows.Forms.Label
    Friend WithEvents Label939 As System.Windows.Forms.Label
    Friend WithEvents Text軒上壁面積22 As System.Windows.Forms.TextBox
    Friend WithEvents Text軒上壁面積21 As System.Windows.Forms.TextBox
    Friend WithEvents Label940 As System.Windows.Forms.Label
    Friend WithEvents Button外壁補助説明1 As System.Windows.Forms.Button
    Friend WithEvents Label935 As System.Windows.Forms.Label
    Friend WithEvents Label936 As System.Windows.Forms.Label
    Friend WithEvents Text軒上壁面積12 As System.Windows.Forms.TextBox
    Friend WithEvents Text軒上壁面積11 As System.Windows.Forms.TextBox
    Friend WithEvents Label937 As System.Windows.Forms.Label
    Friend WithEvents Label下外壁重量2層軒説 As System.Windows.Forms.Label
    Friend WithEvents Label下外壁重量2層軒上 As System.Windows.Forms.Label
    Friend WithEvents Label外壁重量R層軒説 As System.Windows.Forms.Label
    Friend WithEvents Label外壁重量R層軒上 As System.Windows.Forms.Label
    Friend WithEvents Text2層軒上重量 As System.Windows.Forms.TextBox
    Friend WithEvents Label942 As System.Windows.Forms.Label
    Friend WithEvents Text簡軒上壁面積10 As System.Windows.Forms.TextBox
    Friend WithEvents Label943 As System.Windows.Forms.Label
    Friend WithEvents Button簡外壁補助説明1 As System.Windows.Forms.Button
    Friend WithEvents Label944 As System.Windows.Forms.Label
    Friend WithEvents Label945 As System.Windows.Forms.Label
    Friend WithEvents Text簡軒上壁面積12 As System.Windows.Forms.TextBox
    Friend WithEvents Text簡軒上壁面積11 As System.Windows.Forms.TextBox
    Friend WithEvents Label946 As System.Windows.Forms.Label
    Friend WithEvents Text簡軒上壁面積20 As System.Windows.Forms.TextBox
    Friend WithEvents Label955 As System.Windows.Forms.Label
    Friend WithEvents Button簡外壁補助説明2 As System.Windows.Forms.Button
    Friend WithEvents Label956 As System.Windows.Forms.Label
    Friend WithEvents Label957 As System.Windows.Forms.Label
    Friend WithEvents Text簡軒上壁面積22 As System.Windows.Forms.TextBox
    Friend WithEvents Text簡軒上壁面積21 As System.Windows.Forms.TextBox
    Friend WithEvents Label958 As System.Windows.Forms.Label
    Friend WithEvents Label積雪荷重説明 As System.Windows.Forms.Label

    ''' <summary>
    ''' None of these five declarations takes a string, so character-set marshalling does not affect
    ''' them.
    ''' </summary>
    Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Integer
    Declare Function UnhookWindowsHookEx Lib "user32.dll" (ByVal hhk As Integer) As Integer
    Declare Function SetWindowsHookEx Lib "user32.dll" (ByVal idHook As Integer, ByVal lpfn As tagCBTProc, ByVal hmod As IntPtr, ByVal dwThreadId As Integer) As Integer
    Declare Function GetWindowLong Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As IntPtr
    Declare Function GetCurrentThreadId Lib "kernel32.dll" () As Integer
    ''' <summary>
    ''' WH_CBT selects the hook type whose procedure is called before windows are created, activated
    ''' or moved. GetWindowLong with GWL_HINSTANCE reads a window's module handle, the kind of value
    ''' SetWindowsHookEx takes as hmod.
    ''' </summary>
    Private Const WH_CBT As Integer = 5
    Private Const GWL_HINSTANCE As Integer = -6
    ''' <summary>
    ''' Auto marshals the two String arguments in the platform's character set, and the result is
    ''' read directly as MsgBoxResult.
    ''' </summary>
    Private Declare Auto Function MessageBoxTimeout Lib "User32.dll" (ByVal p0 As IntPtr, ByVal p1 As String, ByVal p2 As String, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As Integer) As MsgBoxResult

    ''' <summary>
    ''' irx reads this handle to remove the hook, so it has to be set before the hook can fire.
    ''' </summary>
    Private hHook As Integer

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '	処理名	:	メッセージボックスをフックプロシージャ
    '
    '
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function irx(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As Integer) As Integer
        ' Only code 5 does anything here; every other code falls straight through to the zero
        ' return.
        If nCode = 5 Then
            Dim posX As Integer = 100
            Dim posY As Integer = 100
            ' wParam carries the window handle for the event, and the flag value 21 is passed
            ' unchanged. For example, a window caught here lands with its top-left corner at
            ' 100,100.
            SetWindowPos(wParam, IntPtr.Zero, posX, posY, 0, 0, 21)
            ' Unhooking after the first move means later windows of the thread stay where the
            ' system puts them.
            UnhookWindowsHookEx(hHook)
        End If
        ' Returning zero from a CBT hook lets the system carry on with the operation.
        irx = 0
        On Error GoTo 0
    End Function

End Class
