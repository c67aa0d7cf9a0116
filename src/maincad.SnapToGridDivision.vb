' Snaps the working point held in Now_X and Now_Y to the nearest point of a lattice whose spacing
' comes from ma.mh.GRID divided by the factor in ma.mh.GridBunkatu. SnapToGridDivision reads both
' fields and splits each coordinate into a base multiple of a period plus a remainder, using Fix,
' which truncates toward zero. It then overwrites the field with the closest allowed position. X
' is handled before Y, and a Beep in an X branch ends the routine before Y is touched. Factors
' other than 2, 3, 4 and 6 leave the point unchanged.
Imports System.Windows.Forms
Imports System
Imports System.Net.Sockets
Imports System.Drawing.Bitmap
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Working point coordinates: SnapToGridDivision reads them and writes the snapped values back
    ''' into the same fields, so callers see the result here.
    ''' </summary>
    Private Now_X As Single
    Private Now_Y As Single

    ''' <summary>
    ''' Each branch compares the remainder az against the midpoints between neighbouring targets to
    ''' pick a lattice point. Because the base is truncated toward zero, a negative coordinate past
    ''' the midpoint steps one period further negative and a positive one steps further positive.
    ''' This keeps the rule symmetric about zero.
    ''' </summary>
    Private Sub SnapToGridDivision()

        ' Factor 2 snaps to the nearest whole multiple of GRID. With GRID 10 and Now_X 17,
        ' Fix(1.7) is 1 and az is 7, which exceeds 5, so the result is 20. With Now_X -17, Fix
        ' gives -1, az is -7 and the result is -20.
        If ma.mh.GridBunkatu = 2 Then
            'GRIDの1/2単位のグリッド設定

            Dim hantei As Single
            Dim az
            hantei = ma.mh.GRID
            az = Now_X - Fix(Now_X / hantei) * hantei
            ' A remainder of exactly half a grid keeps the truncated value, so ties go toward
            ' zero.
            If Math.Abs(az) <= hantei / 2 Then
                Now_X = Fix(Now_X / hantei) * hantei
            Else
                If Math.Abs(az) > hantei / 2 Then
                    If Now_X < 0 Then
                        Now_X = (Fix(Now_X / hantei) - 1) * hantei
                    Else
                        Now_X = (Fix(Now_X / hantei) + 1) * hantei
                    End If
                Else
                    ' Reached only when neither comparison holds, as when the coordinate is NaN;
                    ' leaving here skips the Y snap entirely.
                    Console.Beep()
                    Exit Sub
                End If
            End If
            ' Y repeats the X logic independently; its Beep does not exit, but nothing follows it
            ' in this branch anyway.
            az = Now_Y - Fix(Now_Y / hantei) * hantei
            If Math.Abs(az) <= hantei / 2 Then
                Now_Y = Fix(Now_Y / hantei) * hantei
            Else
                If Math.Abs(az) > hantei / 2 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / hantei) - 1) * hantei
                    Else
                        Now_Y = (Fix(Now_Y / hantei) + 1) * hantei
                    End If
                Else
                    Console.Beep()
                End If
            End If
        ElseIf ma.mh.GridBunkatu = 3 Then
            'GRIDの1/3単位のグリッド設定

            Dim az
            'Now_X軸の移動
            az = Now_X - Fix(Now_X / (ma.mh.GRID * 2)) * ma.mh.GRID * 2
            ' Factor 3 uses a period of 2*GRID split into thirds, so targets sit at multiples of
            ' 2*GRID/3. The thresholds GRID/3, GRID and 5*GRID/3 are the midpoints between those
            ' targets.
            If Math.Abs(az) <= ma.mh.GRID / 3 Then
                Now_X = Fix(Now_X / (ma.mh.GRID * 2)) * ma.mh.GRID * 2
            Else
                If Math.Abs(az) <= ma.mh.GRID Then
                    If Now_X < 0 Then
                        ' Fix(x*10 + 0.5)/10 rounds the fractional step to one decimal place. With
                        ' GRID 10 and Now_X 25, the base is 20 and az is 5, which lies between
                        ' 3.33 and 10. The step 2*GRID/3 = 6.67 becomes 6.7, giving 26.7; the
                        ' farther step 4*GRID/3 = 13.33 likewise becomes 13.3.
                        Now_X = (Fix(Now_X / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) - (Fix((ma.mh.GRID * 2 * 10 / 3) + 0.5) / 10)
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) + (Fix((ma.mh.GRID * 2 * 10 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) <= ma.mh.GRID * 5 / 3 Then
                    If Now_X < 0 Then
                        Now_X = (Fix(Now_X / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) - (Fix((ma.mh.GRID * 4 * 10 / 3) + 0.5) / 10)
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) + (Fix((ma.mh.GRID * 4 * 10 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) > ma.mh.GRID * 5 / 3 Then
                    If Now_X < 0 Then
                        ' Past the last midpoint the step is a whole period of 2*GRID, so period
                        ' boundaries are never subject to the one-decimal rounding.
                        Now_X = (Fix(Now_X / (ma.mh.GRID * 2)) - 1) * ma.mh.GRID * 2
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID * 2)) + 1) * ma.mh.GRID * 2
                    End If
                Else
                    Console.Beep()
                    Exit Sub
                End If
            End If
            az = Now_Y - Fix(Now_Y / (ma.mh.GRID * 2)) * ma.mh.GRID * 2
            If Math.Abs(az) <= ma.mh.GRID / 3 Then
                Now_Y = Fix(Now_Y / (ma.mh.GRID * 2)) * ma.mh.GRID * 2
            Else
                If Math.Abs(az) <= ma.mh.GRID Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) - (Fix((ma.mh.GRID * 2 * 10 / 3) + 0.5) / 10)
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) + (Fix((ma.mh.GRID * 2 * 10 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) <= ma.mh.GRID * 5 / 3 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) - (Fix((ma.mh.GRID * 4 * 10 / 3) + 0.5) / 10)
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID * 2)) * ma.mh.GRID * 2) + (Fix((ma.mh.GRID * 4 * 10 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) > ma.mh.GRID * 5 / 3 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID * 2)) - 1) * ma.mh.GRID * 2
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID * 2)) + 1) * ma.mh.GRID * 2
                    End If
                Else
                    Console.Beep()
                End If
            End If
        ElseIf ma.mh.GridBunkatu = 4 Then
            'GRIDの1/4単位のグリッド設定

            Dim az
            'Now_X軸の移動
            az = Now_X - Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID
            ' Factor 4 works on a period of one GRID with thresholds GRID/4 and 3*GRID/4, so the
            ' targets are multiples of GRID/2. With GRID 10 and Now_X -7, Fix(-0.7) is 0 and az is
            ' -7, which lies between 2.5 and 7.5, so the result is 0 - 5 = -5.
            If Math.Abs(az) <= ma.mh.GRID / 4 Then
                Now_X = Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID
            Else
                If Math.Abs(az) <= ma.mh.GRID * 3 / 4 Then
                    If Now_X < 0 Then
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID) - (Fix((ma.mh.GRID * 10 / 2) + 0.5) / 10)
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID) + (Fix((ma.mh.GRID * 10 / 2) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) > ma.mh.GRID * 3 / 4 Then
                    If Now_X < 0 Then
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) - 1) * ma.mh.GRID
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) + 1) * ma.mh.GRID
                    End If
                Else
                    Console.Beep()
                    Exit Sub
                End If
            End If
            az = Now_Y - Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID
            If Math.Abs(az) <= ma.mh.GRID / 4 Then
                Now_Y = Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID
            Else
                If Math.Abs(az) <= ma.mh.GRID * 3 / 4 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID) - (Fix((ma.mh.GRID * 10 / 2) + 0.5) / 10)
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID) + (Fix((ma.mh.GRID * 10 / 2) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) > ma.mh.GRID * 3 / 4 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) - 1) * ma.mh.GRID
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) + 1) * ma.mh.GRID
                    End If
                Else
                    Console.Beep()
                End If
            End If
        ElseIf ma.mh.GridBunkatu = 6 Then
            'GRIDの1/6単位のグリッド設定

            Dim az
            'Now_X軸の移動
            az = Now_X - Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID
            ' Factor 6 also uses a period of one GRID, with thresholds at GRID/6, GRID/2 and
            ' 5*GRID/6, the midpoints between multiples of GRID/3. With GRID 10 and Now_Y 4, az is
            ' 4, above 1.67 and at most 5, so the rounded step 3.3 is added.
            If Math.Abs(az) <= ma.mh.GRID / 6 Then
                Now_X = Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID
            Else
                If Math.Abs(az) <= ma.mh.GRID / 2 Then
                    If Now_X < 0 Then
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID) - (Fix((ma.mh.GRID * 10 / 3) + 0.5) / 10)
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID) + (Fix((ma.mh.GRID * 10 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) <= ma.mh.GRID * 5 / 6 Then
                    If Now_X < 0 Then
                        ' The second step is 2*GRID/3 rounded to one decimal, 6.7 for GRID 10. The
                        ' targets within one period are therefore 0, 3.3, 6.7 and a whole GRID.
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID) - (Fix((ma.mh.GRID * 10 * 2 / 3) + 0.5) / 10)
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) * ma.mh.GRID) + (Fix((ma.mh.GRID * 10 * 2 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) > ma.mh.GRID * 5 / 6 Then
                    If Now_X < 0 Then
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) - 1) * ma.mh.GRID
                    Else
                        Now_X = (Fix(Now_X / (ma.mh.GRID)) + 1) * ma.mh.GRID
                    End If
                Else
                    Console.Beep()
                    Exit Sub
                End If
            End If
            az = Now_Y - Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID
            If Math.Abs(az) <= ma.mh.GRID / 6 Then
                Now_Y = Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID
            Else
                If Math.Abs(az) <= ma.mh.GRID / 2 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID) - (Fix((ma.mh.GRID * 10 / 3) + 0.5) / 10)
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID) + (Fix((ma.mh.GRID * 10 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) <= ma.mh.GRID * 5 / 6 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID) - (Fix((ma.mh.GRID * 10 * 2 / 3) + 0.5) / 10)
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) * ma.mh.GRID) + (Fix((ma.mh.GRID * 10 * 2 / 3) + 0.5) / 10)
                    End If
                ElseIf Math.Abs(az) > ma.mh.GRID * 5 / 6 Then
                    If Now_Y < 0 Then
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) - 1) * ma.mh.GRID
                    Else
                        Now_Y = (Fix(Now_Y / (ma.mh.GRID)) + 1) * ma.mh.GRID
                    End If
                Else
                    ' As with the other factors, a Beep on Y changes nothing; the point keeps its
                    ' X result and its unsnapped Y.
                    Console.Beep()
                End If
            End If
        End If
    End Sub

End Class
