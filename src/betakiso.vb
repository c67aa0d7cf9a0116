Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    Private mx As System.ComponentModel.IContainer

    Private bhs As Integer = 0
    Private bht As Integer = 0
    Private bhu As Integer = 0
    Private bhv As Integer = 0

    Private bhw As Boolean = False
    Private bhx As Boolean = True
    Private bhy As Boolean = True
    Private bhz As Boolean = True

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this table holds 10 by 30 Object cells, all
    ''' Nothing until filled.
    ''' </summary>
    Private bia(9, 29) As Object
    Private bib(9, 69) As Object
    Private bic(9, 89) As Object
    Private bid(9, 69) As Object

    Private bie As Boolean = False
    Private bif As Boolean = False
    Private big As Boolean = False

    Private bih As Boolean = False
    Private bii As Boolean = False
    Private bij As Boolean = False
    Private bil As Boolean = False
    Private bim As Boolean = False

    Private bin As Integer = 0
    Private bio As String = ""

    Private biq As Boolean = False

    Private bix As Integer = 0

    Private biy As Integer = 0
    Private biz As Integer = 0
    Private bja As Integer = 0
    Private bjb As Integer = 0

    Private bji As Integer = 0

    Public Sub New()
        szu()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' mx is Nothing when the form holds no components. When disposing is False, only
            ' the base cleanup runs.
            If disposing AndAlso mx IsNot Nothing Then
                mx.Dispose()
            End If
        Finally
            ' Finally makes the base form release its own resources even when disposing mx
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
