' Draws a titled, ruled table onto the supplied Graphics for the row selected by TyokaHasiraY. A
' centered title comes first, then a grid of thin lines, then labels from ml and rate values read
' from TyokaKabeRituX, TyokaKabeRituY and TyokaHasiraRitu. The grid and its text depend on
' maincad.Radio軸組工法: when checked the table has four rows and a TyokaHasiraRitu column, otherwise
' two rows. TyokaHasiraY and TyokaHasiraYG are fields that must be set before the call, and
' YKositu carries the current row's vertical center from one text row to the next.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the title (2 or 3) and, minus one, indexes the rate arrays, so a value below 1 makes
    ''' those lookups throw.
    ''' </summary>
    Dim TyokaHasiraY As Integer
    ''' <summary>
    ''' Shifts the table horizontally: up to 5 it is subtracted from 263, above 5 the anchor is
    ''' fixed at 258, so 3 gives 260 and 8 gives 258.
    ''' </summary>
    Dim TyokaHasiraYG As Integer
    ''' <summary>
    ''' Vertical center of the table row being filled, advanced by 6 per row.
    ''' </summary>
    Dim YKositu As Single
    ''' <summary>
    ''' Shared text buffer; as a field it keeps its value between calls.
    ''' </summary>
    Dim Wkx1 As String

    ''' <summary>
    ''' Creates its own pen, brush and fonts and disposes them before returning.
    ''' </summary>
    Private Sub PRINT_TYOKArofusi(ByVal g As Graphics)
        Dim P1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim P2 As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim VFontH As Single

        VFontH = 9
        Dim MojiPrint As New Font(InsatuFont, VFontH, FontStyle.Regular)
        '図面タイトル
        Dim PTITLE(2) As Point
        PTITLE(0) = New Point(-3000, -3000)
        PTITLE(1) = New Point(-1000, -3000)
        PTITLE(2) = New Point(-2500, -500)

        Dim aC(4) As Single
        Dim format1 As New StringFormat
        Dim MojiSize As SizeF
        Dim MojiX As Single
        Dim MojiY As Single
        Dim W1 As Object
        Dim W2 As Object
        Dim olX(1) As Object
        Dim olY(1) As Object


        VFontH = 12
        ' Each replaced font is disposed first so only one font object is held at a time.
        MojiPrint.Dispose()
        MojiPrint = New Font(InsatuFont, VFontH, FontStyle.Regular)
        'タイトル印刷
        If TyokaHasiraY = 2 Then
            Wkx1 = ml.ΠВ()
        End If
        If TyokaHasiraY = 3 Then
            Wkx1 = ml.ΠГ()
        End If

        MojiSize = g.MeasureString(Wkx1, MojiPrint, 5000, format1)
        ' Centers the title in a 170-unit band starting at PLeft: a 50-unit-wide title gives MojiX
        ' = PLeft + 60.
        MojiX = PLeft + ((170 - MojiSize.Width) / 2)

        MojiY = PTop + 2
        g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

        VFontH = 9
        MojiPrint.Dispose()
        MojiPrint = New Font(InsatuFont, VFontH, FontStyle.Regular)
        P1.Width = 0.2
        'タイトルマージン表示
        If TyokaHasiraYG <= 5 Then
            ' A value of 5 gives 258, matching the fixed value used above 5.
            W1 = 263 - TyokaHasiraYG
        Else
            W1 = 258
        End If
        W2 = PTop + 2
        '基礎倍率仮筋違
        If maincad.Radio軸組工法.Checked Then
            For ii = 0 To 4
                g.DrawLine(P1, W1 - 60, W2 + (ii * 6), W1 + 120, W2 + (ii * 6))
            Next
            g.DrawLine(P1, W1 - 60, W2, W1 - 60, W2 + 24)
            g.DrawLine(P1, W1 - 28, W2, W1 - 28, W2 + 24)
            g.DrawLine(P1, W1 + 30, W2, W1 + 30, W2 + 24)
            g.DrawLine(P1, W1 + 31, W2, W1 + 31, W2 + 24)
            g.DrawLine(P1, W1 + 63, W2, W1 + 63, W2 + 24)
            g.DrawLine(P1, W1 + 120, W2, W1 + 120, W2 + 24)
        Else
            For ii = 0 To 2
                g.DrawLine(P1, W1 - 60, W2 + (ii * 6), W1 + 120, W2 + (ii * 6))
            Next
            g.DrawLine(P1, W1 - 60, W2, W1 - 60, W2 + 12)
            g.DrawLine(P1, W1 - 28, W2, W1 - 28, W2 + 12)
            g.DrawLine(P1, W1 + 30, W2, W1 + 30, W2 + 12)
            g.DrawLine(P1, W1 + 31, W2, W1 + 31, W2 + 12)
            g.DrawLine(P1, W1 + 63, W2, W1 + 63, W2 + 12)
            g.DrawLine(P1, W1 + 120, W2, W1 + 120, W2 + 12)
        End If

        ' Starting 3 below the top rule puts the first text row at the middle of the first 6-unit
        ' row.
        YKositu = W2 + 3
        'Y方向
        Wkx1 = ml.mnu()
        MojiSize = g.MeasureString(Wkx1, MojiPrint, 3000, format1)
        MojiX = W1 - 57
        ' Subtracting half the measured height centers each string vertically on YKositu.
        MojiY = YKositu - (MojiSize.Height / 2)
        g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

        Wkx1 = ml.ΠД() & Format(TyokaKabeRituX(TyokaHasiraY - 1), ml.kfa)
        ' Left-pads to 10 characters; a string longer than 10 makes the Space argument negative,
        ' which Space rejects with an exception.
        Wkx1 = Space(10 - Len(Wkx1)) & Wkx1
        MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
        ' The measured width is subtracted so the padded value ends at W1-7, right-aligning it
        ' against the column rule at W1.
        MojiX = W1 - 7 - MojiSize.Width
        MojiY = YKositu - (MojiSize.Height / 2)
        g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

        Wkx1 = ml.ΠЕ() & Format(TyokaKabeRituY(TyokaHasiraY - 1), ml.kfa)
        Wkx1 = Space(10 - Len(Wkx1)) & Wkx1
        MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
        ' Same right alignment, ending at W1+20.
        MojiX = W1 + 20 - MojiSize.Width
        MojiY = YKositu - (MojiSize.Height / 2)
        g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)
        ' Only this layout has the extra TyokaHasiraRitu value and the third and fourth rows.
        If maincad.Radio軸組工法.Checked Then
            Wkx1 = ml.mnk()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 33
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = Format(TyokaHasiraRitu(TyokaHasiraY - 1), ml.kfa)
            Wkx1 = Space(10 - Len(Wkx1)) & Wkx1
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            ' Right-aligned to end at W1+81.
            MojiX = W1 + 81 - MojiSize.Width
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)


            ' Moves to the second row's center; each later row adds another 6.
            YKositu = YKositu + 6
            Wkx1 = ml.ΠЖ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 57
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠЗ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 25
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)


            YKositu = YKositu + 6
            Wkx1 = ml.ΠИ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 57
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠЙ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 25
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠК()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 33
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠЛ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 65
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            YKositu = YKositu + 6
            Wkx1 = ml.ΠМ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 57
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠН()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 25
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠО()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 33
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠП()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 65
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)
        Else
            ' With only two rows, ΠЖ and ΠЗ sit in the first row's right-hand cells and ΠК to ΠП
            ' share the second row, unlike the four-row layout.
            Wkx1 = ml.ΠЖ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 33
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠЗ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 65
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            ' Second and last row in this layout.
            YKositu = YKositu + 6
            Wkx1 = ml.ΠК()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 57
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠЛ()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 - 25
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠО()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 33
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)

            Wkx1 = ml.ΠП()
            MojiSize = g.MeasureString(Wkx1, MojiPrint, 1000, format1)
            MojiX = W1 + 65
            MojiY = YKositu - (MojiSize.Height / 2)
            g.DrawString(Wkx1, MojiPrint, Brushes.Black, MojiX, MojiY)
        End If
        ' The pen and brush are released here as well, although the text uses Brushes.Black rather
        ' than P2.
        MojiPrint.Dispose()
        P2.Dispose()
        P1.Dispose()
    End Sub

End Class
