' Declares a Windows Forms form class along with a large set of instance fields that hold per-form
' state: flags, counters, Double and Single values, Object-typed items and fixed-size arrays and
' tables. Every field is created with the form instance, and most start at their type's default.
' The constructor builds the form's controls through InitializeComponent, and Dispose releases the
' designer component container before handing off to the base form.
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-created component container. Dispose releases it only when it is not Nothing and
    ''' disposing is True.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Dim flag1 As Boolean = False
    Dim flag2 As Boolean = False
    Dim text1 As String
    Dim boo As Boolean = False
    Dim bop As Boolean = False
    Dim boq As Boolean = False
    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 41 Object slots, 0 through 40, all
    ''' starting as Nothing.
    ''' </summary>
    Dim WrappedTextLines(40) As Object
    ''' <summary>
    ''' Because these are typed Object, they start as Nothing, and any arithmetic or comparison on
    ''' them is resolved at run time.
    ''' </summary>
    Dim WrappedLineCount As Object
    Dim WrapByteWidth As Object
    Dim WrapSourceText As String
    ''' <summary>
    ''' Each of these arrays has three Single slots, indexed 0 to 2, which start at 0.
    ''' </summary>
    Dim BalanceJusokuRituX(2) As Single
    Dim BalanceJusokuRituY(2) As Single
    Dim flag6 As Boolean = False
    Dim text3 As String
    Dim boz As Integer = 0
    Dim bpa As Integer = 0
    Dim bpb As Integer = 0
    Dim number4 As Integer = 0
    ''' <summary>
    ''' Read once per form instance as a field initializer, which runs in New before
    ''' InitializeComponent. Path.GetTempPath returns the current user's temporary folder, ending in
    ''' a directory separator.
    ''' </summary>
    Dim TempPath As String = Path.GetTempPath()
    Dim number5 As Integer
    Dim bpf As Integer
    Dim flag7 As Boolean = False
    Dim number7 As Integer
    Dim item3 As Object
    Dim number8 As Integer
    Dim number9 As Integer
    Dim number10 As Integer
    ''' <summary>
    ''' This is the only Integer field that starts at 1. The others start at 0.
    ''' </summary>
    Dim number11 As Integer = 1
    Dim number12 As Integer
    Dim bpo As Boolean
    Dim bpp As Boolean
    Dim bpq As Boolean
    Dim bpr As Boolean
    Dim number13 As Integer
    Dim number14 As Integer
    Dim number15 As Integer
    Dim number16 As Integer
    Dim item4 As Object
    Dim bpx As Object
    Dim item6 As Object
    Dim item7 As Object
    ''' <summary>
    ''' Holds 4 rows by 2 columns, giving 8 Object cells. itemTable2 below holds 21 by 4, giving 84
    ''' cells.
    ''' </summary>
    Dim itemTable1(3, 1) As Object
    Dim bqb As Object
    Dim number17 As Integer
    Dim bqd As Boolean
    Dim flag13 As Boolean
    Dim bqf As Boolean
    Dim number18 As Integer
    Dim SplitTableLastColumn As Integer
    Dim SplitTableColumnOffset As Integer
    Dim bqj As Boolean
    Dim item9 As Object
    Dim item10 As Object
    Dim number21 As Integer
    Dim item11 As Object
    Dim item12 As Object
    Dim item13 As Object
    Dim item14 As Object
    Dim bqr(3) As Integer
    Dim bqs(3) As Integer
    Dim bqt(3) As Integer
    Dim bqu(3) As Integer
    Dim text4 As String
    Dim size1 As Single
    Dim size2 As Single
    Dim size3 As Single
    Dim size4 As Single
    Dim bra As Single
    Dim brb As Single
    Dim brc As Single
    Dim number22 As Integer
    Dim flag16 As Boolean
    Dim brf As Boolean
    Dim item15 As Object
    Dim item16 As Object
    Dim flag18 As Boolean
    Dim item17 As Object
    Dim item18 As Object
    Dim item19 As Object
    Dim item20 As Object
    Dim value1 As Double
    Dim value2 As Double
    Dim value3 As Double
    Dim value4 As Double
    Dim value5 As Double
    Dim value6 As Double
    Dim value7 As Double
    Dim value8 As Double
    Dim value9 As Double
    Dim value10 As Double
    Dim value11 As Double
    Dim value12 As Double
    Dim values1(1) As Double
    Dim values2(1) As Double
    Dim value13 As Double
    Dim value14 As Double
    Dim value15 As Double
    Dim value16 As Double
    Dim value17 As Double
    Dim value18 As Double
    Dim value19 As Double
    Dim value20 As Double
    Dim value21 As Double
    Dim value22 As Double
    Dim values3(5) As Double
    Dim values4(5) As Double
    Dim item21 As Object
    Dim item22 As Object
    Dim number23 As Integer
    Dim bsq As Integer
    Dim item23 As Object
    Dim item24 As Object
    Dim flag19 As Boolean
    Dim flag20 As Boolean
    Dim item25 As Object
    Dim bsw As Object
    Dim item27 As Object
    Dim item28 As Object
    Dim bsz As Object
    Dim flag21 As Boolean
    Dim itemTable2(20, 3) As Object
    Dim item30 As Object
    ''' <summary>
    ''' btd and bte each hold 3 by 5 cells, giving 15 each. btf holds 36 slots.
    ''' </summary>
    Dim btd(2, 4) As Object
    Dim bte(2, 4) As Object
    Dim btf(35) As Object
    Dim number25 As Integer
    Dim items3(30) As Object
    Dim bti As Integer = 0
    Dim item31 As Object
    Dim items4(9) As Object
    Dim items5(9) As Object
    Dim items6(9) As Object
    Dim items7(9) As Object
    Dim item32 As Object
    Dim item33 As Object
    Dim item34 As Object
    Dim btr As Boolean
    Dim item35 As Object
    Dim item36 As Object
    Dim flag23 As Boolean
    ''' <summary>
    ''' text5 and text6 start as empty strings rather than Nothing. text1, WrapSourceText, text3, text4 and text7 start
    ''' as Nothing.
    ''' </summary>
    Dim text5 As String = ""
    Dim text6 As String = ""
    Dim number27 As Integer
    Dim number28 As Integer
    Dim number29 As Integer
    Dim number30 As Integer
    Dim number31 As Integer
    Dim number32 As Integer
    Dim number33 As Integer
    Dim number34 As Integer
    Dim number35 As Integer
    Dim number36 As Integer
    Dim text7 As String
    ''' <summary>
    ''' Holds 51 rows by 5 columns, giving 255 String cells, each starting as Nothing.
    ''' </summary>
    Dim textTable(50, 4) As String
    Dim number37 As Integer
    ''' <summary>
    ''' flag24 and flag25 are the only Boolean fields that start True.
    ''' </summary>
    Dim flag24 As Boolean = True
    Dim flag25 As Boolean = True

    ''' <summary>
    ''' Field initializers such as TempPath and the arrays run before this body, so they are ready
    ''' before the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' On the finalizer path, where disposing is False, managed components are left alone,
            ' and the Nothing check skips the case where the container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
