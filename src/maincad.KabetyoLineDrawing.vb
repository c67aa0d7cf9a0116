' Draws segments stored in mh.KabetyoData and mh.BunkatuData onto CanvasGraphics, keeping only
' rows whose column 0 equals mh.Kaisu and choosing the kind of line from column 7. Each method
' walks its rows in two passes, and because later draws cover earlier ones, the pass order decides
' which rows stay visible where segments overlap. Endpoints are read with Val and then floored
' with Int, so text that is not numeric becomes 0. Each method keeps one Pen, disposes it and
' makes a new one whenever a row needs its own colour and width, and disposes the last pen before
' returning.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws mh.KabetyoData rows as 120-wide lines, using columns 1,2 as the start point and
    ''' columns 4,5 as the end point; columns 3 and 6 are not read.
    ''' </summary>
    Private Sub DrawKabetyoLines()

        Dim pen1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
        Dim spx(4) As Integer
        Dim i As Integer


        ' With no rows, the starting pen is disposed here because the final Dispose at the end is
        ' never reached.
        If mh.KabetyoCount = 0 Then
            pen1.Dispose()
            Exit Sub
        End If


        For i = 0 To mh.KabetyoCount - 1
            If Val(mh.KabetyoData(i, 0)) = mh.Kaisu Then
                ' The first pass draws only rows whose column 7 is 2, so the column-7 = 1 rows of
                ' the second pass are painted over them.
                If Val(mh.KabetyoData(i, 7)) = 2 Then
                    pen1.Dispose()
                    ' A column 9 value of 5 switches the row to magenta in either pass; all other
                    ' values use that pass's own colour.
                    If Val(mh.KabetyoData(i, 9)) = 5 Then
                        pen1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    Else
                        pen1 = New Pen(ColorTranslator.FromOle(RGB(153, 51, 204)))
                    End If
                    pen1.Width = 120
                    spx(1) = Int(Val(mh.KabetyoData(i, 1)))
                    spx(2) = Int(Val(mh.KabetyoData(i, 2)))
                    spx(3) = Int(Val(mh.KabetyoData(i, 4)))
                    spx(4) = Int(Val(mh.KabetyoData(i, 5)))
                    CanvasGraphics.DrawLine(pen1, spx(1), spx(2), spx(3), spx(4))
                End If
            End If
        Next i

        ' The second pass repeats the first with column 7 = 1 and plain blue, so these lines end
        ' up on top.
        For i = 0 To mh.KabetyoCount - 1
            If Val(mh.KabetyoData(i, 0)) = mh.Kaisu Then
                If Val(mh.KabetyoData(i, 7)) = 1 Then
                    pen1.Dispose()
                    If Val(mh.KabetyoData(i, 9)) = 5 Then
                        pen1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    Else
                        pen1 = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                    End If
                    pen1.Width = 120
                    spx(1) = Int(Val(mh.KabetyoData(i, 1)))
                    spx(2) = Int(Val(mh.KabetyoData(i, 2)))
                    spx(3) = Int(Val(mh.KabetyoData(i, 4)))
                    spx(4) = Int(Val(mh.KabetyoData(i, 5)))
                    CanvasGraphics.DrawLine(pen1, spx(1), spx(2), spx(3), spx(4))
                End If
            End If
        Next i
        ' Disposes whichever pen the last drawn row created, or the starting pen if no row
        ' matched.
        pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Draws mh.BunkatuData rows with column 7 = 1 as single 50-wide lines from (column 1, column
    ''' 2) to (column 3, column 4).
    ''' </summary>
    Private Sub DrawKabetyoSingleLines()
        Dim pen1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
        Dim spx(6) As Integer
        Dim i As Integer



        If mh.BunkatuCount = 0 Then
            pen1.Dispose()
            Exit Sub
        End If


        For i = 0 To mh.BunkatuCount - 1
            ' Both the Kaisu match and column 7 = 1 must hold; the And evaluates both Val calls
            ' even when the first test fails.
            If Val(mh.BunkatuData(i, 0)) = mh.Kaisu And Val(mh.BunkatuData(i, 7)) = 1 Then

                ' Column-9 = 5 rows are skipped here and drawn only by the second loop, which puts
                ' them in magenta above the light blue lines.
                If Val(mh.BunkatuData(i, 9)) = 5 Then
                    GoTo NEXT_i1
                End If
                pen1.Dispose()
                pen1 = New Pen(ColorTranslator.FromOle(RGB(0, 150, 255)))
                pen1.Width = 50
                spx(1) = Int(Val(mh.BunkatuData(i, 1)))
                spx(2) = Int(Val(mh.BunkatuData(i, 2)))
                spx(3) = Int(Val(mh.BunkatuData(i, 3)))
                spx(4) = Int(Val(mh.BunkatuData(i, 4)))
                CanvasGraphics.DrawLine(pen1, spx(1), spx(2), spx(3), spx(4))
            End If
NEXT_i1:
        Next i

        ' The second pass draws only the column-9 = 5 rows the first pass skipped.
        For i = 0 To mh.BunkatuCount - 1
            If Val(mh.BunkatuData(i, 0)) = mh.Kaisu And Val(mh.BunkatuData(i, 7)) = 1 Then
                If Val(mh.BunkatuData(i, 9)) = 5 Then
                    pen1.Dispose()
                    pen1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    pen1.Width = 50
                    spx(1) = Int(Val(mh.BunkatuData(i, 1)))
                    spx(2) = Int(Val(mh.BunkatuData(i, 2)))
                    spx(3) = Int(Val(mh.BunkatuData(i, 3)))
                    spx(4) = Int(Val(mh.BunkatuData(i, 4)))
                    CanvasGraphics.DrawLine(pen1, spx(1), spx(2), spx(3), spx(4))
                End If
            End If
        Next i

        pen1.Dispose()
    End Sub
    ''' <summary>
    ''' Draws mh.BunkatuData rows with column 7 = 2 as two parallel 30-wide lines set 60 units to
    ''' each side of the stored segment, with column-9 = 5 rows left for a magenta second pass.
    ''' </summary>
    Private Sub DrawKabetyoDoubleLines()
        Dim pen1 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
        Dim spx(6) As Integer
        Dim i As Integer
        Dim spA7, spA6, spk As Object

        If mh.BunkatuCount = 0 Then
            pen1.Dispose()
            Exit Sub
        End If

        For i = 0 To mh.BunkatuCount - 1
            ' Both passes select column 7 = 2, and the column-9 test then divides the rows between
            ' them.
            If Val(mh.BunkatuData(i, 0)) = mh.Kaisu And Val(mh.BunkatuData(i, 7)) = 2 Then

                If Val(mh.BunkatuData(i, 9)) = 5 Then
                    GoTo NEXT_i1
                End If

                ' The pen is disposed before the iiu check, so a row skipped there leaves pen1
                ' disposed until the next drawn row replaces it or the final Dispose runs.
                pen1.Dispose()
                ' Column 8 = 2 gives green lines, and those rows are left out entirely while iiu
                ' is 5 or 8; every other row is blue.
                If Val(mh.BunkatuData(i, 8)) = 2 Then
                    If iiu = 5 Or iiu = 8 Then
                        GoTo NEXT_i1
                    End If
                    pen1 = New Pen(ColorTranslator.FromOle(RGB(0, 128, 64)))
                Else
                    pen1 = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                End If
                pen1.Width = 30

                ' Equal x ends mark a vertical segment, and the endpoints are swapped when needed
                ' so spx(2) is the smaller y, which lets the fixed +60 and -60 offsets below pull
                ' both ends inward.
                If mh.BunkatuData(i, 1) = mh.BunkatuData(i, 3) Then
                    If mh.BunkatuData(i, 2) < mh.BunkatuData(i, 4) Then
                        spx(1) = Int(Val(mh.BunkatuData(i, 1)))
                        spx(2) = Int(Val(mh.BunkatuData(i, 2)))
                        spx(3) = Int(Val(mh.BunkatuData(i, 3)))
                        spx(4) = Int(Val(mh.BunkatuData(i, 4)))
                    Else
                        spx(1) = Int(Val(mh.BunkatuData(i, 3)))
                        spx(2) = Int(Val(mh.BunkatuData(i, 4)))
                        spx(3) = Int(Val(mh.BunkatuData(i, 1)))
                        spx(4) = Int(Val(mh.BunkatuData(i, 2)))
                    End If
                    ' The pair sits at x - 60 and x + 60, and each line is shortened by 60 at both
                    ' ends; for example (100,0)-(100,500) gives (40,60)-(40,440) and
                    ' (160,60)-(160,440).
                    CanvasGraphics.DrawLine(pen1, spx(1) - 60, spx(2) + 60, spx(3) - 60, spx(4) - 60)
                    CanvasGraphics.DrawLine(pen1, spx(1) + 60, spx(2) + 60, spx(3) + 60, spx(4) - 60)
                ElseIf mh.BunkatuData(i, 2) = mh.BunkatuData(i, 4) Then

                    ' For a horizontal segment the ends are ordered so spx(1) is the smaller x,
                    ' for the same inward trimming of 60 along x.
                    If mh.BunkatuData(i, 1) < mh.BunkatuData(i, 3) Then
                        spx(1) = Int(Val(mh.BunkatuData(i, 1)))
                        spx(2) = Int(Val(mh.BunkatuData(i, 2)))
                        spx(3) = Int(Val(mh.BunkatuData(i, 3)))
                        spx(4) = Int(Val(mh.BunkatuData(i, 4)))
                    Else
                        spx(1) = Int(Val(mh.BunkatuData(i, 3)))
                        spx(2) = Int(Val(mh.BunkatuData(i, 4)))
                        spx(3) = Int(Val(mh.BunkatuData(i, 1)))
                        spx(4) = Int(Val(mh.BunkatuData(i, 2)))
                    End If
                    ' The pair sits at y + 60 and y - 60, each line running from x + 60 to x - 60
                    ' of the ordered ends.
                    CanvasGraphics.DrawLine(pen1, spx(1) + 60, spx(2) + 60, spx(3) - 60, spx(4) + 60)
                    CanvasGraphics.DrawLine(pen1, spx(1) + 60, spx(2) - 60, spx(3) - 60, spx(4) - 60)
                Else
                    ' A sloped segment takes its difference vector (start minus end), and spk
                    ' scales that vector down to a length of 60.
                    spA7 = Val(mh.BunkatuData(i, 1)) - Val(mh.BunkatuData(i, 3))
                    spA6 = Val(mh.BunkatuData(i, 2)) - Val(mh.BunkatuData(i, 4))
                    spk = 60 / Math.Sqrt(spA7 ^ 2 + spA6 ^ 2)

                    For j As Integer = 1 To 4
                        spx(j) = Int(Val(mh.BunkatuData(i, j)))
                    Next j

                    ' spx(5) and spx(6) form the 60-long vector along the segment, floored by Int;
                    ' for (0,0)-(300,400) the difference is (-300,-400), spk is 0.12, and they
                    ' come out as -36 and -48.
                    spx(5) = Int(spA7 * spk)
                    spx(6) = Int(spA6 * spk)

                    ' Adding (spx(6), -spx(5)) turns that vector a quarter turn into a
                    ' perpendicular offset, so the two lines sit 60 to either side and are not
                    ' shortened at the ends; the example gives (-48,36)-(252,436) and
                    ' (48,-36)-(348,364).
                    CanvasGraphics.DrawLine(pen1, spx(1) + spx(6), spx(2) - spx(5), spx(3) + spx(6), spx(4) - spx(5))
                    CanvasGraphics.DrawLine(pen1, spx(1) - spx(6), spx(2) + spx(5), spx(3) - spx(6), spx(4) + spx(5))
                End If
            End If
NEXT_i1:
        Next i


        ' The second pass redraws only the column-9 = 5 rows in magenta with the same three
        ' geometry cases, so they lie above the blue and green pairs, and the iiu rule does not
        ' apply to them.
        For i = 0 To mh.BunkatuCount - 1
            If Val(mh.BunkatuData(i, 0)) = mh.Kaisu And Val(mh.BunkatuData(i, 7)) = 2 Then
                If Val(mh.BunkatuData(i, 9)) = 5 Then
                    pen1.Dispose()
                    pen1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    pen1.Width = 30
                    If mh.BunkatuData(i, 1) = mh.BunkatuData(i, 3) Then
                        If mh.BunkatuData(i, 2) < mh.BunkatuData(i, 4) Then
                            spx(1) = Int(Val(mh.BunkatuData(i, 1)))
                            spx(2) = Int(Val(mh.BunkatuData(i, 2)))
                            spx(3) = Int(Val(mh.BunkatuData(i, 3)))
                            spx(4) = Int(Val(mh.BunkatuData(i, 4)))
                        Else
                            spx(1) = Int(Val(mh.BunkatuData(i, 3)))
                            spx(2) = Int(Val(mh.BunkatuData(i, 4)))
                            spx(3) = Int(Val(mh.BunkatuData(i, 1)))
                            spx(4) = Int(Val(mh.BunkatuData(i, 2)))
                        End If

                        CanvasGraphics.DrawLine(pen1, spx(1) - 60, spx(2) + 60, spx(3) - 60, spx(4) - 60)
                        CanvasGraphics.DrawLine(pen1, spx(1) + 60, spx(2) + 60, spx(3) + 60, spx(4) - 60)
                    ElseIf mh.BunkatuData(i, 2) = mh.BunkatuData(i, 4) Then
                        If mh.BunkatuData(i, 1) < mh.BunkatuData(i, 3) Then
                            spx(1) = Int(Val(mh.BunkatuData(i, 1)))
                            spx(2) = Int(Val(mh.BunkatuData(i, 2)))
                            spx(3) = Int(Val(mh.BunkatuData(i, 3)))
                            spx(4) = Int(Val(mh.BunkatuData(i, 4)))
                        Else
                            spx(1) = Int(Val(mh.BunkatuData(i, 3)))
                            spx(2) = Int(Val(mh.BunkatuData(i, 4)))
                            spx(3) = Int(Val(mh.BunkatuData(i, 1)))
                            spx(4) = Int(Val(mh.BunkatuData(i, 2)))
                        End If
                        CanvasGraphics.DrawLine(pen1, spx(1) + 60, spx(2) + 60, spx(3) - 60, spx(4) + 60)
                        CanvasGraphics.DrawLine(pen1, spx(1) + 60, spx(2) - 60, spx(3) - 60, spx(4) - 60)
                    Else
                        spA7 = Val(mh.BunkatuData(i, 1)) - Val(mh.BunkatuData(i, 3))
                        spA6 = Val(mh.BunkatuData(i, 2)) - Val(mh.BunkatuData(i, 4))
                        spk = 60 / Math.Sqrt(spA7 ^ 2 + spA6 ^ 2)
                        For j As Integer = 1 To 4
                            spx(j) = Int(Val(mh.BunkatuData(i, j)))
                        Next j
                        spx(5) = Int(spA7 * spk)
                        spx(6) = Int(spA6 * spk)
                        CanvasGraphics.DrawLine(pen1, spx(1) + spx(6), spx(2) - spx(5), spx(3) + spx(6), spx(4) - spx(5))
                        CanvasGraphics.DrawLine(pen1, spx(1) - spx(6), spx(2) + spx(5), spx(3) - spx(6), spx(4) + spx(5))
                    End If
                End If
            End If
        Next i
        pen1.Dispose()
    End Sub
End Class
