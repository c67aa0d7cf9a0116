' Stand-in for the Visual Basic Power Packs shapes (Microsoft.VisualBasic.PowerPacks), which
' no package source here serves: only the members the program calls. A ShapeContainer is a
' Control that paints its lines and rectangles.
Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Private mVisible As Boolean = True
        Private mBorderColor As Color = SystemColors.WindowText
        Private mBorderWidth As Integer = 1

        Public Property Name As String
        Public Property Parent As ShapeContainer

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return mBorderColor
            End Get
            Set(value As Color)
                mBorderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return mBorderWidth
            End Get
            Set(value As Integer)
                mBorderWidth = value
                Invalidate()
            End Set
        End Property

        Public Sub Invalidate()
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub

        Friend MustOverride Sub Paint(g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape
        Private mX1, mY1, mX2, mY2 As Integer

        Public Property X1 As Integer
            Get
                Return mX1
            End Get
            Set(value As Integer)
                mX1 = value
                Invalidate()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return mY1
            End Get
            Set(value As Integer)
                mY1 = value
                Invalidate()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return mX2
            End Get
            Set(value As Integer)
                mX2 = value
                Invalidate()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return mY2
            End Get
            Set(value As Integer)
                mY2 = value
                Invalidate()
            End Set
        End Property

        Public Property StartPoint As Point
            Get
                Return New Point(mX1, mY1)
            End Get
            Set(value As Point)
                mX1 = value.X
                mY1 = value.Y
                Invalidate()
            End Set
        End Property

        Public Property EndPoint As Point
            Get
                Return New Point(mX2, mY2)
            End Get
            Set(value As Point)
                mX2 = value.X
                mY2 = value.Y
                Invalidate()
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics)
            Using pen As New Pen(BorderColor, BorderWidth)
                g.DrawLine(pen, mX1, mY1, mX2, mY2)
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape

        Public Property Location As Point
        Public Property Size As Size
        Public Property FillColor As Color = Color.Transparent

        Friend Overrides Sub Paint(g As Graphics)
            Dim r As New Rectangle(Location, Size)
            ' The stub fills with FillColor whenever that colour has any alpha, with no fill style
            ' consulted; in Power Packs, a RectangleShape paints FillColor only when its FillStyle
            ' is something other than Transparent.
            If FillColor.A > 0 Then
                Using brush As New SolidBrush(FillColor)
                    g.FillRectangle(brush, r)
                End Using
            End If
            Using pen As New Pen(BorderColor, BorderWidth)
                g.DrawRectangle(pen, r)
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)
        Private ReadOnly mOwner As ShapeContainer

        Friend Sub New(owner As ShapeContainer)
            mOwner = owner
        End Sub

        Public Sub AddRange(shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = mOwner
            mOwner.Invalidate()
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits UserControl
        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i As Integer = Shapes.Count - 1 To 0 Step -1
                If Shapes(i).Visible Then Shapes(i).Paint(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
