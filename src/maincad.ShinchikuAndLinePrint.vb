' Draws two overlays on the shared Graphics myG from the rows of ma.mh.CadData on the current
' Kaisu. shinchikuPrint builds a bounding box from groups of four type-10 segments, then outlines
' it, optionally fills it or crosses it, and centres a label in it. linePrint draws every type 2,
' 5 and 500 segment with a pen chosen by WorkSentakuSyile. Both methods read coordinates from
' columns 1 to 4 through Val, and both need myG assigned and transformed by the caller first.
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Target surface for both methods; it must already be set up, because shinchikuPrint flips its
    ''' Y axis around the label and restores it afterwards.
    ''' </summary>
    Dim myG As Drawing.Graphics
    ''' <summary>
    ''' Label text drawn at the centre of each box, reassigned from ma.ml.ouw before each draw.
    ''' </summary>
    Dim myCmt As String

    Private Sub shinchikuPrint()

        Dim strFont As System.Drawing.Font

        Dim pPen As New Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
        Dim pBrush As _
        New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))

        ' Font size shrinks as ma.mh.scaleFactor grows past 0.04, with Fix truncating and a floor
        ' of 1: at 0.08 it gives 250*0.04/0.08 = 125, at 1 it gives 10, and at 0.04 or less it
        ' stays 250.
        Dim sngFontsize As Integer = 250
        If ma.mh.scaleFactor > 4 / 100 Then sngFontsize = Math.Max(1, Fix(sngFontsize * (4 / 100) / ma.mh.scaleFactor))
        strFont = New System.Drawing.Font(ma.ml.Ό(), sngFontsize, _
                                 System.Drawing.FontStyle.Regular)

        Dim DrawRec As Rectangle
        Dim Xpoint As Single
        Dim Ypoint As Single
        Dim format As New StringFormat

        ' Only indexes 1 to 4 are used, holding x1, y1, x2, y2 of the box corners.
        Dim intPosition(4) As Integer


        If Radio小屋裏.Checked Then Exit Sub

        ' Each group number intKai from 1 to Kaku4Count is scanned separately over all rows.
        If ma.mh.LineCount > 0 And ma.mh.Kaku4Count > 0 Then
            Dim intKai As Integer
            For intKai = 1 To ma.mh.Kaku4Count
                Dim jicount As Integer
                jicount = 0
                Dim intN As Integer
                For intN = 1 To ma.mh.LineCount
                    ' A row joins group intKai only if column 9 equals the group, column 8 is the
                    ' current Kaisu, the type in column 0 is 10 and column 11 is 0; column 15 must
                    ' also be 1 below.
                    If ma.mh.CadData(intN, 9) = intKai And ma.mh.CadData(intN, 8) = ma.mh.Kaisu And ma.mh.CadData(intN, 0) = 10 _
                        And ma.mh.CadData(intN, 11) = 0 Then
                        If ma.mh.CadData(intN, 15) = 1 Then
                            jicount += 1
                            ' The first qualifying segment seeds the box in ma.mh.wxx1..wyy2, with
                            ' each pair ordered so that the 1 value is the smaller.
                            If jicount = 1 Then
                                If Val(ma.mh.CadData(intN, 1)) <= Val(ma.mh.CadData(intN, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(intN, 1))
                                    ma.mh.wxx2 = Val(ma.mh.CadData(intN, 3))
                                Else
                                    ma.mh.wxx2 = Val(ma.mh.CadData(intN, 1))
                                    ma.mh.wxx1 = Val(ma.mh.CadData(intN, 3))
                                End If
                                If Val(ma.mh.CadData(intN, 2)) <= Val(ma.mh.CadData(intN, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(intN, 2))
                                    ma.mh.wyy2 = Val(ma.mh.CadData(intN, 4))
                                Else
                                    ma.mh.wyy2 = Val(ma.mh.CadData(intN, 2))
                                    ma.mh.wyy1 = Val(ma.mh.CadData(intN, 4))
                                End If
                            ElseIf jicount = 2 Or jicount = 3 Or jicount = 4 Then
                                If Val(ma.mh.CadData(intN, 1)) <= Val(ma.mh.CadData(intN, 3)) Then
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(intN, 1)) Then ma.mh.wxx1 = Val(ma.mh.CadData(intN, 1))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(intN, 3)) Then ma.mh.wxx2 = Val(ma.mh.CadData(intN, 3))
                                Else
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(intN, 3)) Then ma.mh.wxx1 = Val(ma.mh.CadData(intN, 3))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(intN, 1)) Then ma.mh.wxx2 = Val(ma.mh.CadData(intN, 1))
                                End If

                                If Val(ma.mh.CadData(intN, 2)) <= Val(ma.mh.CadData(intN, 4)) Then
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(intN, 2)) Then ma.mh.wyy1 = Val(ma.mh.CadData(intN, 2))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(intN, 4)) Then ma.mh.wyy2 = Val(ma.mh.CadData(intN, 4))
                                Else
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(intN, 4)) Then ma.mh.wyy1 = Val(ma.mh.CadData(intN, 4))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(intN, 2)) Then ma.mh.wyy2 = Val(ma.mh.CadData(intN, 2))
                                End If
                                ' Drawing happens only on the fourth qualifying segment, so a
                                ' group with fewer than four segments draws nothing.
                                If jicount = 4 Then
                                    DrawRec.X = Int(Val(ma.mh.wxx1))
                                    DrawRec.Y = Int(Val(ma.mh.wyy1))
                                    DrawRec.Width = Int(Math.Abs(Val(ma.mh.wxx1) - Val(ma.mh.wxx2)))
                                    DrawRec.Height = Int(Math.Abs(Val(ma.mh.wyy1) - Val(ma.mh.wyy2)))

                                    intPosition(1) = Int(Val(ma.mh.wxx1))
                                    intPosition(2) = Int(Val(ma.mh.wyy1))
                                    intPosition(3) = Int(Val(ma.mh.wxx2))
                                    intPosition(4) = Int(Val(ma.mh.wyy2))

                                    ' With the menu item checked the box is filled; otherwise both
                                    ' diagonals are drawn as a dashed cross, from (x1,y1) to
                                    ' (x2,y2) and from (x1,y2) to (x2,y1).
                                    If 床入力時塗床表示ToolStripMenuItem.Checked = True Then
                                        pBrush.Dispose()
                                        pBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(235, 255, 220)))
                                        myG.FillRectangle(pBrush, DrawRec)
                                    Else
                                        pPen.Dispose()
                                        pPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                        pPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
                                        pPen.Width = 30
                                        myG.DrawLine(pPen, intPosition(1), intPosition(2), intPosition(3), intPosition(4))
                                        myG.DrawLine(pPen, intPosition(1), intPosition(4), intPosition(3), intPosition(2))
                                    End If
                                    ' The solid outline is drawn in both cases, after any fill so
                                    ' that the fill does not cover it.
                                    pPen.Dispose()
                                    pPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                    pPen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                                    pPen.Width = 30
                                    myG.DrawRectangle(pPen, DrawRec)

                                    myG.ScaleTransform(1, -1)

                                    pBrush.Dispose()
                                    pBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                    myCmt = ma.ml.ouw


                                    ' The measured size centres the text, using a layout width of
                                    ' 3000.
                                    Dim MyF As System.Drawing.SizeF = myG.MeasureString(myCmt, strFont, 3000, format)
                                    Xpoint = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2) - Round(MyF.Width / 2, 0)
                                    ' For example, wyy1 = 1000, wyy2 = 3000 and a text height of
                                    ' 60 give Ypoint = -2000 - 30 = -2030, which centres the text
                                    ' on y = 2000 once it is flipped.
                                    Ypoint = -Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2) - Round(MyF.Height / 2, 0)
                                    myG.DrawString(myCmt, strFont, pBrush, Xpoint, Ypoint)

                                    myG.ScaleTransform(1, -1)
                                    ' Leaves the row scan for this group, so any further
                                    ' qualifying rows of the same group are ignored.
                                    Exit For
                                End If

                            End If

                        End If

                    End If
                Next

            Next

        End If

        ' The last pen, brush, font and format created are released here, since each reassignment
        ' above disposes of the one it replaces.
        pPen.Dispose()
        pBrush.Dispose()
        strFont.Dispose()
        format.Dispose()

    End Sub

    Private Sub linePrint()

        ' Index 0 stays 0; indexes 1 to 4 take columns 1 to 4 of the current row.
        Dim intPosition() As Integer
        Dim I As Integer
        Dim strMemo As String = ""

        Dim pPen As New Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        intPosition = New Integer() {0, 0, 0, 0, 0}
        If ma.mh.LineCount = 0 Then Exit Sub

        For I = 1 To ma.mh.LineCount
            ' Only rows on the current Kaisu are drawn, and only those of type 2, 5 or 500.
            If ma.mh.CadData(I, 8) = ma.mh.Kaisu Then

                ' In mode 5, a type 2, 5 or 500 row whose column 5 matches ma.ml.ҹ gets a gray
                ' dotted line, and any other row of those types gets a solid line.
                If ma.mh.WorkSentakuSyile = 5 Then
                    strMemo = ""
                    ' Column 5 is copied only when Val reads it as 0, so a numeric nonzero memo
                    ' leaves strMemo empty and can never match ma.ml.ҹ.
                    If (ma.mh.CadData(I, 0) = 2 Or ma.mh.CadData(I, 0) = 5 Or ma.mh.CadData(I, 0) = 500) And Val(ma.mh.CadData(I, 5)) = 0 Then strMemo = ma.mh.CadData(I, 5)
                    If (ma.mh.CadData(I, 0) = 2 Or ma.mh.CadData(I, 0) = 5 Or ma.mh.CadData(I, 0) = 500) And strMemo <> ma.ml.ҹ Then

                        ' A new pen is built for each row, because the other branches may have
                        ' left a different colour, width or dash style.
                        pPen.Dispose()
                        pPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                        pPen.DashStyle = Drawing.Drawing2D.DashStyle.Solid

                        Dim K As Integer
                        For K = 1 To 4
                            intPosition(K) = Int(Val(ma.mh.CadData(I, K)))
                        Next
                        myG.DrawLine(pPen, intPosition(1), intPosition(2), intPosition(3), intPosition(4))
                    ElseIf (ma.mh.CadData(I, 0) = 2 Or ma.mh.CadData(I, 0) = 5 Or ma.mh.CadData(I, 0) = 500) And strMemo = ma.ml.ҹ Then
                        pPen.Dispose()
                        pPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))
                        pPen.DashStyle = Drawing.Drawing2D.DashStyle.Dot

                        Dim K As Integer
                        For K = 1 To 4
                            intPosition(K) = Int(Val(ma.mh.CadData(I, K)))
                        Next
                        myG.DrawLine(pPen, intPosition(1), intPosition(2), intPosition(3), intPosition(4))
                    End If

                ElseIf ma.mh.WorkSentakuSyile = 4 Then

                    If ma.mh.CadData(I, 0) = 2 Or ma.mh.CadData(I, 0) = 5 Or ma.mh.CadData(I, 0) = 500 Then
                        pPen.Dispose()
                        pPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))
                        pPen.Width = 50
                        pPen.DashStyle = Drawing.Drawing2D.DashStyle.Solid

                        Dim K As Integer
                        For K = 1 To 4
                            intPosition(K) = Int(Val(ma.mh.CadData(I, K)))
                        Next
                        myG.DrawLine(pPen, intPosition(1), intPosition(2), intPosition(3), intPosition(4))
                    End If

                Else
                    If ma.mh.CadData(I, 0) = 2 Or ma.mh.CadData(I, 0) = 5 Or ma.mh.CadData(I, 0) = 500 Then
                        pPen.Dispose()
                        pPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                        pPen.DashStyle = Drawing.Drawing2D.DashStyle.Solid

                        Dim K As Integer
                        For K = 1 To 4
                            intPosition(K) = Int(Val(ma.mh.CadData(I, K)))
                        Next
                        myG.DrawLine(pPen, intPosition(1), intPosition(2), intPosition(3), intPosition(4))
                    End If

                End If


            End If
        Next
        ' Releases the pen left by the last branch taken, or the initial pen if no row matched.
        pPen.Dispose()
    End Sub


End Class
