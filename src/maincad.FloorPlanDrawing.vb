' Draws one layer of a plan onto a Graphics surface in a single long routine, 一般床作図, using drawing
' records from mh.CadData and table rows from mh.MensekiData or mh.KabetyoData. The private fields
' ページ数table and ページ数 choose which layer is drawn (matched against column 8 of each record) and
' which table overlay follows, and LogZoom sets the label font size. Control runs top to bottom in
' up to three stages: an optional pass for layer zeyaflg, a pass for layer ページ数table, and a table
' overlay chosen by ページ数. Each pass draws outline lines first and then the labels placed over
' them, and every label is written inside a temporary y-axis flip that is undone right after.
' Pens, brushes and the font are replaced many times, and the last of each is released in the
' Finally block.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Layer number matched against column 8 of mh.CadData and column 0 of the table rows. A value
    ''' of 1 skips the zeyaflg pass, and 4 makes mh.Kaidate pick zeyaflg. It is overwritten from
    ''' mh.ベタ基礎印刷MMkai when mh.ベタ基礎印刷Chk is True.
    ''' </summary>
    Private ページ数table As Integer
    ''' <summary>
    ''' Chooses the table overlay drawn after the CadData passes: 1 draws mh.MensekiData, 2 draws
    ''' mh.KabetyoData, and any other value draws neither. It is overwritten from mh.ベタ基礎印刷NO when
    ''' mh.ベタ基礎印刷Chk is True.
    ''' </summary>
    Private ページ数 As Integer
    ''' <summary>
    ''' Divides the label font size as 800 / (1 + LogZoom), or 1000 / (1 + LogZoom) for the Kabetyo
    ''' numbers. A value of -1 would divide by zero.
    ''' </summary>
    Private LogZoom As Single

    Public Sub 一般床作図(ByVal g As Graphics)
        ' Holds the four corner points of a quad polygon whose column 11 is non-zero. Index 0 is x
        ' and index 1 is y, and the label sits at the midpoint of corners 0 and 2.
        Dim w1(3, 1) As Single
        ' WW1 and WW2 keep the x and y values of a triangle's corners so the label can be placed
        ' at their average.
        Dim WW1(3) As Object
        Dim WW2(3) As Object

        ' Pen1 and B1 are disposed and rebuilt each time the colour changes, so only the current
        ' instance is live when the Finally block disposes them.
        Dim Pen1 As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim B1 As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim Hb As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
        Dim x As Single
        x = 9
        ' This size-9 font is a placeholder. It is disposed and replaced once the zoom-based size
        ' in x is known.
        Dim fn As New Font(mh.InsatuFont, x, FontStyle.Regular)
        Dim sf As New StringFormat
        Dim s As SizeF
        Dim ptx As Single, pty As Single
        Dim Ten(0 To 2) As System.Drawing.Point
        Ten(0) = New Point(-150 * 20, -150 * 20)
        Ten(1) = New Point(-50 * 20, -150 * 20)
        Ten(2) = New Point(-125 * 20, -25 * 20)

        Dim Tenn() As System.Drawing.Point = Ten
        Dim xx(0 To 3) As Single, yy(0 To 3) As Single
        Dim I As Integer, J As Integer, Kaku As Integer
        Dim Tencount As Integer
        Dim KaitenKakudo As Double, Kaku2 As Double, Check1 As String
        Dim Code(0 To 30, 0 To 4)
        Dim LabelText As String
        Dim SheetName As String
        ' zz(1..4) holds integer line endpoints, or a label centre in zz(1..2). zeyaflg is the
        ' layer drawn in the first pass. If ページ数table is 4 and mh.Kaidate is not 0, 1 or 2,
        ' zeyaflg keeps its default of 0.
        Dim zz(0 To 4) As Integer, zeyaflg As Integer
        Dim PrintX As Single, PrintY As Single
        ' The Try/Finally makes every Exit Sub below, including the early ones, still dispose the
        ' drawing objects.
        Try
        If mh.LineCount = 0 Then Exit Sub
        ' Font size shrinks as LogZoom grows. For example, LogZoom 0 gives 800, LogZoom 1 gives
        ' 400 and LogZoom 3 gives 200, all in the units of g's current transform.
        x = 800 / (1 + LogZoom)

        ' The mh.ベタ基礎印刷Chk mode replaces both page fields before they are used for branching
        ' below.
        If mh.ベタ基礎印刷Chk = True Then
            ページ数 = mh.ベタ基礎印刷NO
            ページ数table = mh.ベタ基礎印刷MMkai
        End If

        fn.Dispose()
        ' Picks between two font family names from ml depending on mh.InsatuFont, using the
        ' zoom-based size.
        If mh.InsatuFont = ml.Ό Then
            fn = New Font(ml.kty, x, FontStyle.Regular)
        Else
            fn = New Font(ml.nri, x, FontStyle.Regular)
        End If

        ' Layer 1 has nothing to draw in the zeyaflg stage, so control jumps straight to the
        ' ページ数table pass.
        If ページ数table = 1 Then
            GoTo aa587400
        ElseIf ページ数table = 4 Then
            ' With ページ数table = 4, the layer drawn first follows mh.Kaidate: 0 maps to 1, 1 to 2
            ' and 2 to 3.
            If mh.Kaidate = 0 Then
                zeyaflg = 1
            End If
            If mh.Kaidate = 1 Then
                zeyaflg = 2
            End If
            If mh.Kaidate = 2 Then
                zeyaflg = 3
            End If
        Else
            ' For other values the first pass uses the layer one lower. For example, ページ数table 3
            ' gives zeyaflg 2.
            zeyaflg = ページ数table - 1
        End If

        ' First pass, outlines on layer zeyaflg. Each record of type 2, 5 or 500 is drawn as a
        ' line from (col1, col2) to (col3, col4).
        For I = 1 To mh.LineCount

            ' An empty Then with the GoTo in Else acts as "skip unless matched". GoTo Aj225
            ' continues with the next record.
            If mh.CadData(I, 8) = zeyaflg AndAlso (mh.CadData(I, 0) = 2 Or mh.CadData(I, 0) = 5 Or mh.CadData(I, 0) = 500) Then
            Else
                GoTo Aj225
            End If

            SheetName = ""
            ' Val returns 0 for text that does not start with a number, so SheetName takes column
            ' 5 only when that column is non-numeric or zero. Otherwise SheetName keeps the value
            ' set on the line above.
            If Val(mh.CadData(I, 5)) = 0 Then

                SheetName = mh.CadData(I, 5)

            End If

            ' Records whose column 5 differs from ml.ҹ are drawn thin (20) in black. Matching
            ' records fall through to the thicker purple line below.
            If SheetName <> ml.ҹ Then
                Pen1.Dispose()
                Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
                Pen1.Width = 20
                Pen1.DashStyle = Drawing2D.DashStyle.Solid
                For J = 1 To 4
                    zz(J) = Int(Val(mh.CadData(I, J)))
                Next J
                g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
                GoTo Aj225
            End If

            ' A record whose SheetName equals ml.ҹ gets a 30-wide purple line. This is the same
            ' test the label passes below use to accept a polygon in this stage.
            Pen1.Dispose()
            Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 0, 204)))
            Pen1.Width = 30
            Pen1.DashStyle = Drawing2D.DashStyle.Solid
            For J = 1 To 4
                zz(J) = Int(Val(mh.CadData(I, J)))
            Next J
            g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
Aj225:
        Next I

        ' Every label from here to the type-10 lines is painted purple with this brush.
        B1.Dispose()
        B1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(153, 0, 204)))

        ' Quad polygons are found by column 9 = Kaku. The first four matching records, in order,
        ' give the polygon's edges, and Tencount counts how many have been seen.
        If mh.Kaku4Count > 0 Then
            For Kaku = 1 To mh.Kaku4Count
                Tencount = 0

                For I = 1 To mh.LineCount
                    ' This loop handles type-2 quads whose column 11 is 0. Their label is centred
                    ' on the bounding box of all four edges rather than on chosen corners.
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = zeyaflg And mh.CadData(I, 0) = 2 And mh.CadData(I, 11) = 0 Then
                    Else
                        GoTo aa1987
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If

                    ' The first matching edge whose SheetName differs from ml.ҹ ends the search
                    ' for this Kaku, so that polygon gets no label in this stage.
                    If SheetName <> ml.ҹ Then Exit For
                    Tencount = Tencount + 1

                    ' The first edge starts the bounding box. Each edge's endpoints are ordered so
                    ' that wxx1 ≤ wxx2 and wyy1 ≤ wyy2.
                    If Tencount = 1 Then

                        If Val(mh.CadData(I, 1)) <= Val(mh.CadData(I, 3)) Then
                            mh.wxx1 = Val(mh.CadData(I, 1))
                            mh.wxx2 = Val(mh.CadData(I, 3))
                        Else
                            mh.wxx2 = Val(mh.CadData(I, 1))
                            mh.wxx1 = Val(mh.CadData(I, 3))
                        End If

                        If Val(mh.CadData(I, 2)) <= Val(mh.CadData(I, 4)) Then
                            mh.wyy1 = Val(mh.CadData(I, 2))
                            mh.wyy2 = Val(mh.CadData(I, 4))
                        Else
                            mh.wyy2 = Val(mh.CadData(I, 2))
                            mh.wyy1 = Val(mh.CadData(I, 4))
                        End If

                    ElseIf Tencount = 2 Or Tencount = 3 Or Tencount = 4 Then

                        ' Edges 2 to 4 only widen the box. The smaller endpoint updates the
                        ' minimum and the larger updates the maximum. The box lives on mh, so its
                        ' last values remain there after this routine returns.
                        If Val(mh.CadData(I, 1)) <= Val(mh.CadData(I, 3)) Then

                            If mh.wxx1 > Val(mh.CadData(I, 1)) Then
                                mh.wxx1 = Val(mh.CadData(I, 1))
                            End If

                            If mh.wxx2 < Val(mh.CadData(I, 3)) Then
                                mh.wxx2 = Val(mh.CadData(I, 3))
                            End If

                        Else

                            If mh.wxx1 > Val(mh.CadData(I, 3)) Then
                                mh.wxx1 = Val(mh.CadData(I, 3))
                            End If

                            If mh.wxx2 < Val(mh.CadData(I, 1)) Then
                                mh.wxx2 = Val(mh.CadData(I, 1))
                            End If

                        End If

                        If Val(mh.CadData(I, 2)) <= Val(mh.CadData(I, 4)) Then

                            If mh.wyy1 > Val(mh.CadData(I, 2)) Then
                                mh.wyy1 = Val(mh.CadData(I, 2))
                            End If

                            If mh.wyy2 < Val(mh.CadData(I, 4)) Then
                                mh.wyy2 = Val(mh.CadData(I, 4))
                            End If

                        Else

                            If mh.wyy1 > Val(mh.CadData(I, 4)) Then
                                mh.wyy1 = Val(mh.CadData(I, 4))
                            End If

                            If mh.wyy2 < Val(mh.CadData(I, 2)) Then
                                mh.wyy2 = Val(mh.CadData(I, 2))
                            End If
                        End If

                        ' After the fourth edge the box is complete. For example, edges spanning x
                        ' 0–1000 and y 0–2000 give a centre of (500, 1000).
                        If Tencount = 4 Then
                            LabelText = ml.ҹ
                            If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                                ' Flipping y lets the label be drawn at -y, which lands at the
                                ' record's y in the unflipped space. The second ScaleTransform(1,
                                ' -1) restores the transform for later line drawing.
                                g.ScaleTransform(1, -1)
                                zz(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)
                                zz(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                                s = g.MeasureString(LabelText, fn, 3000, sf)
                                ' The label is centred on the box centre. For example, with a
                                ' centre of (500, 1000) and text measuring 300×100, ptx = 350 and
                                ' pty = -1000 - 50 = -1050.
                                ptx = zz(1) - Math.Round(s.Width / 2)
                                pty = -zz(2) - Math.Round(s.Height / 2)
                                g.DrawString(LabelText, fn, B1, ptx, pty)
                                g.ScaleTransform(1, -1)
                            End If
                            ' Leaving the record loop after the fourth edge means later records
                            ' with the same Kaku are ignored. The label is drawn at most once per
                            ' polygon.
                            Exit For
                        End If

                    End If
aa1987:
                Next I
            Next Kaku

            ' Quads whose column 11 is non-zero are placed by their corners. Column 1 and column 2
            ' of each of the first four records is taken as a vertex.
            For Kaku = 1 To mh.Kaku4Count
                Tencount = 0

                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = zeyaflg And mh.CadData(I, 0) = 2 And mh.CadData(I, 11) <> 0 Then
                    Else
                        GoTo aa1987_
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If
                    If SheetName <> ml.ҹ Then Exit For
                    Tencount = Tencount + 1

                    ' Each successive matching record fills the next row of w1. The fourth record
                    ' triggers the label.
                    If Tencount = 1 Then
                        w1(0, 0) = mh.CadData(I, 1)
                        w1(0, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 2 Then
                        w1(1, 0) = mh.CadData(I, 1)
                        w1(1, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 3 Then
                        w1(2, 0) = mh.CadData(I, 1)
                        w1(2, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 4 Then
                        w1(3, 0) = mh.CadData(I, 1)
                        w1(3, 1) = mh.CadData(I, 2)
                        LabelText = ml.ҹ
                        If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                            g.ScaleTransform(1, -1)
                            ' The label centre is the midpoint of vertices 0 and 2, the diagonal.
                            ' For example, (0,0) and (1000,500) give (500, 250).
                            zz(1) = Int((Val(w1(0, 0)) + Val(w1(2, 0))) / 2)
                            zz(2) = Int((Val(w1(0, 1)) + Val(w1(2, 1))) / 2)
                            s = g.MeasureString(LabelText, fn, 3000, sf)
                            ptx = zz(1) - Math.Round(s.Width / 2)
                            pty = -zz(2) - Math.Round(s.Height / 2)
                            g.DrawString(LabelText, fn, B1, ptx, pty)
                            g.ScaleTransform(1, -1)
                        End If
                        Exit For
                    End If
aa1987_:
                Next I
            Next Kaku
        End If

        ' Triangles are type-5 records grouped by column 9. Their first three records supply the
        ' vertices.
        If mh.Kaku3Count > 0 Then
            For Kaku = 1 To mh.Kaku3Count
                Tencount = 0
                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = zeyaflg And mh.CadData(I, 0) = 5 Then
                    Else
                        GoTo aa1A988
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If
                    If SheetName <> ml.ҹ Then Exit For
                    Tencount = Tencount + 1

                    ' The first vertex is also copied into slot 3 of WW1 and WW2. Only slots 0–2
                    ' are read for the label position.
                    If Tencount = 1 Then
                        WW1(0) = mh.CadData(I, 1)
                        WW2(0) = mh.CadData(I, 2)
                        WW1(3) = mh.CadData(I, 1)
                        WW2(3) = mh.CadData(I, 2)
                    ElseIf Tencount = 2 Then
                        WW1(1) = mh.CadData(I, 1)
                        WW2(1) = mh.CadData(I, 2)
                    ElseIf Tencount = 3 Then
                        WW1(2) = mh.CadData(I, 1)
                        WW2(2) = mh.CadData(I, 2)
                        LabelText = ml.ҹ
                        If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                            g.ScaleTransform(1, -1)
                            ' The label sits at the integer average of the three vertices. For
                            ' example, (0,0), (900,0) and (0,600) give (300, 200).
                            zz(1) = Int((Val(WW1(0)) + Val(WW1(1)) + Val(WW1(2))) / 3)
                            zz(2) = Int((Val(WW2(0)) + Val(WW2(1)) + Val(WW2(2))) / 3)
                            s = g.MeasureString(LabelText, fn, 3000, sf)
                            ptx = zz(1) - Math.Round(s.Width / 2)
                            pty = -zz(2) - Math.Round(s.Height / 2)
                            g.DrawString(LabelText, fn, B1, ptx, pty)
                            g.ScaleTransform(1, -1)
                        End If
                        Exit For
                    End If
aa1A988:
                Next I
            Next Kaku
        End If

        ' Type-500 records take their label position directly from columns 12 and 13 instead of
        ' computing it from edges.
        If mh.TakakuYukaCount > 0 Then
            For Kaku = 1 To mh.TakakuYukaCount

                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = zeyaflg And mh.CadData(I, 0) = 500 Then
                    Else
                        GoTo aa6880
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If
                    If SheetName <> ml.ҹ Then Exit For
                    ' Columns 12 and 13 are the stored label anchor in the same units as the line
                    ' coordinates.
                    PrintX = mh.CadData(I, 12)
                    PrintY = mh.CadData(I, 13)
                    LabelText = ml.ҹ
                    If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                        g.ScaleTransform(1, -1)
                        s = g.MeasureString(LabelText, fn, 3000, sf)
                        ptx = PrintX - Math.Round(s.Width / 2)
                        pty = -PrintY - Math.Round(s.Height / 2)
                        g.DrawString(LabelText, fn, B1, ptx, pty)
                        g.ScaleTransform(1, -1)
                    End If
                    ' Exit For is reached by the first matching record, whether or not a label was
                    ' drawn, so only one record per Kaku is used.
                    Exit For
aa6880:
                Next I
            Next Kaku
        End If

        ' Type-10 records on layer zeyaflg are drawn as 40-wide lines. Column 15 = 1 selects green
        ' and any other value selects red.
        For I = 1 To mh.LineCount
            If mh.CadData(I, 8) = zeyaflg AndAlso mh.CadData(I, 0) = 10 Then
            Else
                GoTo aa45510
            End If

            Pen1.Dispose()
            If mh.CadData(I, 15) = 1 Then
                ' When mh.TaiyoPmenseki is 0, type-10 lines flagged by column 15 are skipped
                ' entirely.
                If mh.TaiyoPmenseki = 0 Then GoTo aa45510
                Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                Pen1.DashStyle = Drawing2D.DashStyle.Solid
                Pen1.Width = 40
            Else
                Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                Pen1.DashStyle = Drawing2D.DashStyle.Solid
                Pen1.Width = 40
            End If

            For J = 1 To 4
                zz(J) = Int(Val(mh.CadData(I, J)))
            Next J
            g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
aa45510:
        Next I

        ' Labels for type-10 quads follow the same bounding-box scheme as the type-2 quads above.
        ' There is no SheetName test here, so every fourth matching edge completes a polygon.
        If mh.Kaku4Count > 0 Then
            For Kaku = 1 To mh.Kaku4Count
                Tencount = 0
                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = zeyaflg And mh.CadData(I, 0) = 10 And mh.CadData(I, 11) = 0 Then
                    Else
                        GoTo aa1A987
                    End If

                    Tencount = Tencount + 1

                    If Tencount = 1 Then

                        If Val(mh.CadData(I, 1)) <= Val(mh.CadData(I, 3)) Then
                            mh.wxx1 = Val(mh.CadData(I, 1))
                            mh.wxx2 = Val(mh.CadData(I, 3))
                        Else
                            mh.wxx2 = Val(mh.CadData(I, 1))
                            mh.wxx1 = Val(mh.CadData(I, 3))
                        End If

                        If Val(mh.CadData(I, 2)) <= Val(mh.CadData(I, 4)) Then
                            mh.wyy1 = Val(mh.CadData(I, 2))
                            mh.wyy2 = Val(mh.CadData(I, 4))
                        Else
                            mh.wyy2 = Val(mh.CadData(I, 2))
                            mh.wyy1 = Val(mh.CadData(I, 4))
                        End If

                    ElseIf Tencount = 2 Or Tencount = 3 Or Tencount = 4 Then

                        If Val(mh.CadData(I, 1)) <= Val(mh.CadData(I, 3)) Then

                            If mh.wxx1 > Val(mh.CadData(I, 1)) Then
                                mh.wxx1 = Val(mh.CadData(I, 1))
                            End If

                            If mh.wxx2 < Val(mh.CadData(I, 3)) Then
                                mh.wxx2 = Val(mh.CadData(I, 3))
                            End If

                        Else

                            If mh.wxx1 > Val(mh.CadData(I, 3)) Then
                                mh.wxx1 = Val(mh.CadData(I, 3))
                            End If

                            If mh.wxx2 < Val(mh.CadData(I, 1)) Then
                                mh.wxx2 = Val(mh.CadData(I, 1))
                            End If

                        End If

                        If Val(mh.CadData(I, 2)) <= Val(mh.CadData(I, 4)) Then

                            If mh.wyy1 > Val(mh.CadData(I, 2)) Then
                                mh.wyy1 = Val(mh.CadData(I, 2))
                            End If

                            If mh.wyy2 < Val(mh.CadData(I, 4)) Then
                                mh.wyy2 = Val(mh.CadData(I, 4))
                            End If

                        Else

                            If mh.wyy1 > Val(mh.CadData(I, 4)) Then
                                mh.wyy1 = Val(mh.CadData(I, 4))
                            End If

                            If mh.wyy2 < Val(mh.CadData(I, 2)) Then
                                mh.wyy2 = Val(mh.CadData(I, 2))
                            End If
                        End If

                        ' The brush and text are chosen from the fourth edge's column 15. A value
                        ' of 1 gives green with ml.mrc, but is dropped when mh.TaiyoPmenseki is 0.
                        ' Any other value gives red with ml.nrj.
                        If Tencount = 4 Then
                            B1.Dispose()
                            If mh.CadData(I, 15) = 1 Then
                                If mh.TaiyoPmenseki = 0 Then Exit For
                                B1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                LabelText = ml.mrc
                            Else
                                B1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(200, 0, 0)))
                                LabelText = ml.nrj
                            End If
                            If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                                g.ScaleTransform(1, -1)
                                zz(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)
                                zz(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                                s = g.MeasureString(LabelText, fn, 3000, sf)
                                ptx = zz(1) - Math.Round(s.Width / 2)
                                pty = -zz(2) - Math.Round(s.Height / 2)
                                g.DrawString(LabelText, fn, B1, ptx, pty)
                                g.ScaleTransform(1, -1)
                            End If
                            Exit For
                        End If

                    End If
aa1A987:
                Next I
            Next Kaku

            ' Corner-based type-10 quads (column 11 non-zero) are handled like the type-2 corner
            ' case, with the green/red choice made on the fourth record.
            For Kaku = 1 To mh.Kaku4Count
                Tencount = 0
                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = zeyaflg And mh.CadData(I, 0) = 10 And mh.CadData(I, 11) <> 0 Then
                    Else
                        GoTo aa1A987_
                    End If

                    Tencount = Tencount + 1

                    If Tencount = 1 Then
                        w1(0, 0) = mh.CadData(I, 1)
                        w1(0, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 2 Then
                        w1(1, 0) = mh.CadData(I, 1)
                        w1(1, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 3 Then
                        w1(2, 0) = mh.CadData(I, 1)
                        w1(2, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 4 Then
                        w1(3, 0) = mh.CadData(I, 1)
                        w1(3, 1) = mh.CadData(I, 2)
                        B1.Dispose()
                        ' Exit For here leaves B1 disposed without a replacement. The next use
                        ' either creates a new brush or reaches the Finally block.
                        If mh.CadData(I, 15) = 1 Then
                            If mh.TaiyoPmenseki = 0 Then Exit For
                            B1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                            LabelText = ml.mrc
                        Else
                            B1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(200, 0, 0)))
                            LabelText = ml.nrj
                        End If
                        If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                            g.ScaleTransform(1, -1)
                            zz(1) = Int((Val(w1(0, 0)) + Val(w1(2, 0))) / 2)
                            zz(2) = Int((Val(w1(0, 1)) + Val(w1(2, 1))) / 2)
                            s = g.MeasureString(LabelText, fn, 3000, sf)
                            ptx = zz(1) - Math.Round(s.Width / 2)
                            pty = -zz(2) - Math.Round(s.Height / 2)
                            g.DrawString(LabelText, fn, B1, ptx, pty)
                            g.ScaleTransform(1, -1)
                        End If
                        Exit For
                    End If
aa1A987_:
                Next I
            Next Kaku
        End If

' Second stage, layer ページ数table. The SheetName tests are inverted: records equal to ml.ҹ are
' skipped, and the others are drawn and labelled.
aa587400:

        For I = 1 To mh.LineCount
            ' Outlines of type 2, 5 and 500 on this layer are drawn as 50-wide teal lines, thicker
            ' than the first stage's 20 or 30.
            If mh.CadData(I, 8) = ページ数table AndAlso (mh.CadData(I, 0) = 2 Or mh.CadData(I, 0) = 5 Or mh.CadData(I, 0) = 500) Then
            Else
                GoTo aa2226
            End If

            SheetName = ""
            If Val(mh.CadData(I, 5)) = 0 Then

                SheetName = mh.CadData(I, 5)

            End If

            ' Records equal to ml.ҹ were the ones drawn purple in the first stage. On this layer
            ' they get no line.
            If SheetName = ml.ҹ Then
                GoTo aa2225
            End If

            Pen1.Dispose()
            Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 128, 128)))
            Pen1.Width = 50
            Pen1.DashStyle = Drawing2D.DashStyle.Solid
            For J = 1 To 4
                zz(J) = Int(Val(mh.CadData(I, J)))
            Next J
            g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
aa2225:
aa2226:

        Next I

        ' Room labels in this stage are painted teal, matching the outlines just drawn.
        B1.Dispose()
        B1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 128, 128)))

        If mh.Kaku4Count > 0 Then
            For Kaku = 1 To mh.Kaku4Count
                Tencount = 0
                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = ページ数table And mh.CadData(I, 0) = 2 And mh.CadData(I, 11) = 0 Then
                    Else
                        GoTo aa2987
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If

                    ' The first edge equal to ml.ҹ stops the search for this Kaku, the mirror of
                    ' the first-stage rule.
                    If SheetName = ml.ҹ Then Exit For

                    Tencount = Tencount + 1

                    If Tencount = 1 Then

                        If Val(mh.CadData(I, 1)) <= Val(mh.CadData(I, 3)) Then
                            mh.wxx1 = Val(mh.CadData(I, 1))
                            mh.wxx2 = Val(mh.CadData(I, 3))
                        Else
                            mh.wxx2 = Val(mh.CadData(I, 1))
                            mh.wxx1 = Val(mh.CadData(I, 3))
                        End If

                        If Val(mh.CadData(I, 2)) <= Val(mh.CadData(I, 4)) Then
                            mh.wyy1 = Val(mh.CadData(I, 2))
                            mh.wyy2 = Val(mh.CadData(I, 4))
                        Else
                            mh.wyy2 = Val(mh.CadData(I, 2))
                            mh.wyy1 = Val(mh.CadData(I, 4))
                        End If

                    ElseIf Tencount = 2 Or Tencount = 3 Or Tencount = 4 Then

                        If Val(mh.CadData(I, 1)) <= Val(mh.CadData(I, 3)) Then

                            If mh.wxx1 > Val(mh.CadData(I, 1)) Then
                                mh.wxx1 = Val(mh.CadData(I, 1))
                            End If

                            If mh.wxx2 < Val(mh.CadData(I, 3)) Then
                                mh.wxx2 = Val(mh.CadData(I, 3))
                            End If

                        Else

                            If mh.wxx1 > Val(mh.CadData(I, 3)) Then
                                mh.wxx1 = Val(mh.CadData(I, 3))
                            End If

                            If mh.wxx2 < Val(mh.CadData(I, 1)) Then
                                mh.wxx2 = Val(mh.CadData(I, 1))
                            End If

                        End If

                        If Val(mh.CadData(I, 2)) <= Val(mh.CadData(I, 4)) Then

                            If mh.wyy1 > Val(mh.CadData(I, 2)) Then
                                mh.wyy1 = Val(mh.CadData(I, 2))
                            End If

                            If mh.wyy2 < Val(mh.CadData(I, 4)) Then
                                mh.wyy2 = Val(mh.CadData(I, 4))
                            End If

                        Else

                            If mh.wyy1 > Val(mh.CadData(I, 4)) Then
                                mh.wyy1 = Val(mh.CadData(I, 4))
                            End If

                            If mh.wyy2 < Val(mh.CadData(I, 2)) Then
                                mh.wyy2 = Val(mh.CadData(I, 2))
                            End If
                        End If

                        ' The label text is column 5 of the fourth edge. Column 14 is copied to
                        ' mh.SitumeiHyoji and a value of 1 suppresses the label, but Exit For
                        ' still ends the polygon.
                        If Tencount = 4 Then
                            LabelText = mh.CadData(I, 5)
                            mh.SitumeiHyoji = mh.CadData(I, 14)
                            If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                                If mh.SitumeiHyoji = 1 Then Exit For
                                g.ScaleTransform(1, -1)
                                ' The centre is computed from the bounding box gathered over the
                                ' four edges, as in the first stage.
                                zz(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)
                                zz(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                                s = g.MeasureString(LabelText, fn, 3000, sf)
                                ptx = zz(1) - Math.Round(s.Width / 2)
                                pty = -zz(2) - Math.Round(s.Height / 2)
                                g.DrawString(LabelText, fn, B1, ptx, pty)
                                g.ScaleTransform(1, -1)
                            End If
                            Exit For
                        End If

                    End If
aa2987:
                Next I
            Next Kaku

            ' Corner-based type-2 quads on this layer also skip labels whose text equals ml.kfb.
            For Kaku = 1 To mh.Kaku4Count
                Tencount = 0
                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = ページ数table And mh.CadData(I, 0) = 2 And mh.CadData(I, 11) <> 0 Then
                    Else
                        GoTo aa2987_
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If

                    If SheetName = ml.ҹ Then Exit For

                    Tencount = Tencount + 1

                    If Tencount = 1 Then
                        w1(0, 0) = mh.CadData(I, 1)
                        w1(0, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 2 Then
                        w1(1, 0) = mh.CadData(I, 1)
                        w1(1, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 3 Then
                        w1(2, 0) = mh.CadData(I, 1)
                        w1(2, 1) = mh.CadData(I, 2)
                    ElseIf Tencount = 4 Then
                        w1(3, 0) = mh.CadData(I, 1)
                        w1(3, 1) = mh.CadData(I, 2)
                        LabelText = mh.CadData(I, 5)
                        mh.SitumeiHyoji = mh.CadData(I, 14)
                        If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                            If mh.SitumeiHyoji = 1 Then Exit For
                            If LabelText = ml.kfb Then Exit For

                            g.ScaleTransform(1, -1)
                            ' The midpoint of corners 0 and 2 is used, as in the first-stage
                            ' corner case.
                            zz(1) = Int((Val(w1(0, 0)) + Val(w1(2, 0))) / 2)
                            zz(2) = Int((Val(w1(0, 1)) + Val(w1(2, 1))) / 2)
                            s = g.MeasureString(LabelText, fn, 3000, sf)
                            ptx = zz(1) - Math.Round(s.Width / 2)
                            pty = -zz(2) - Math.Round(s.Height / 2)
                            g.DrawString(LabelText, fn, B1, ptx, pty)
                            g.ScaleTransform(1, -1)
                        End If
                        Exit For
                    End If
aa2987_:
                Next I
            Next Kaku
        End If

        ' Triangles on this layer use column 5 of the third vertex as the label, with the same
        ' SitumeiHyoji and ml.kfb suppression rules.
        If mh.Kaku3Count > 0 Then
            For Kaku = 1 To mh.Kaku3Count
                Tencount = 0
                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = ページ数table And mh.CadData(I, 0) = 5 Then
                    Else
                        GoTo aa2988
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If
                    If SheetName = ml.ҹ Then Exit For

                    Tencount = Tencount + 1

                    If Tencount = 1 Then
                        WW1(0) = mh.CadData(I, 1)
                        WW2(0) = mh.CadData(I, 2)
                        WW1(3) = mh.CadData(I, 1)
                        WW2(3) = mh.CadData(I, 2)
                    ElseIf Tencount = 2 Then
                        WW1(1) = mh.CadData(I, 1)
                        WW2(1) = mh.CadData(I, 2)
                    ElseIf Tencount = 3 Then
                        WW1(2) = mh.CadData(I, 1)
                        WW2(2) = mh.CadData(I, 2)
                        LabelText = mh.CadData(I, 5)
                        mh.SitumeiHyoji = mh.CadData(I, 14)
                        If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                            If mh.SitumeiHyoji = 1 Then Exit For
                            If LabelText = ml.kfb Then Exit For

                            g.ScaleTransform(1, -1)
                            ' Integer centroid of the three vertices. Int floors toward negative
                            ' infinity, so for example an average of -0.5 becomes -1.
                            zz(1) = Int((Val(WW1(0)) + Val(WW1(1)) + Val(WW1(2))) / 3)
                            zz(2) = Int((Val(WW2(0)) + Val(WW2(1)) + Val(WW2(2))) / 3)
                            s = g.MeasureString(LabelText, fn, 3000, sf)
                            ptx = zz(1) - Math.Round(s.Width / 2)
                            pty = -zz(2) - Math.Round(s.Height / 2)
                            g.DrawString(LabelText, fn, B1, ptx, pty)
                            g.ScaleTransform(1, -1)
                        End If
                        Exit For
                    End If
aa2988:
                Next I
            Next Kaku
        End If

        ' Type-500 labels on this layer use the column 12/13 anchor and stop at the first matching
        ' record for each Kaku.
        If mh.TakakuYukaCount > 0 Then
            For Kaku = 1 To mh.TakakuYukaCount

                Tencount = 0
                For I = 1 To mh.LineCount
                    If mh.CadData(I, 9) = Kaku And mh.CadData(I, 8) = ページ数table And mh.CadData(I, 0) = 500 Then
                    Else
                        GoTo aa6988
                    End If
                    SheetName = ""
                    If Val(mh.CadData(I, 5)) = 0 Then
                        SheetName = mh.CadData(I, 5)
                    End If
                    If SheetName = ml.ҹ Then Exit For

                    ' The text and suppression flag come from the same record that supplies the
                    ' anchor.
                    LabelText = mh.CadData(I, 5)
                    mh.SitumeiHyoji = mh.CadData(I, 14)
                    PrintX = mh.CadData(I, 12)
                    PrintY = mh.CadData(I, 13)
                    If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                        If mh.SitumeiHyoji = 1 Then Exit For
                        If LabelText = ml.kfb Then Exit For

                        g.ScaleTransform(1, -1)
                        s = g.MeasureString(LabelText, fn, 3000, sf)
                        ptx = PrintX - Math.Round(s.Width / 2)
                        pty = -PrintY - Math.Round(s.Height / 2)
                        g.DrawString(LabelText, fn, B1, ptx, pty)
                        g.ScaleTransform(1, -1)
                    End If
                    Exit For
aa6988:
                Next I
            Next Kaku
        End If

        ' The table overlay depends on ページ数. Only rows whose column 0 equals ページ数table are drawn,
        ' each from (col1, col2) to (col4, col5) with a 120-wide pen.
        If ページ数 = 1 Then

            ' With no Menseki rows the routine ends here. The Finally block still releases the
            ' drawing objects.
            If mh.MensekiCount = 0 Then Exit Sub

            ' Three passes fix the stacking order. Kinds 2 (purple) and 3 (tan) are drawn first,
            ' then kind 4 (green), then kind 1 (blue), so blue ends up on top where lines overlap.
            For I = 0 To mh.MensekiCount - 1
                If Val(mh.MensekiData(I, 0)) = ページ数table Then
                    Pen1.Dispose()
                    If Val(mh.MensekiData(I, 7)) = 2 Then
                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 51, 204)))
                    ElseIf Val(mh.MensekiData(I, 7)) = 3 Then
                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(204, 153, 102)))
                    Else
                        ' Kinds other than 2 or 3 are skipped in this pass. Pen1 was already
                        ' disposed, and the next pass replaces it before drawing.
                        GoTo gya1
                    End If
                    Pen1.Width = 120
                    zz(1) = Int(Val(mh.MensekiData(I, 1)))
                    zz(2) = Int(Val(mh.MensekiData(I, 2)))
                    zz(3) = Int(Val(mh.MensekiData(I, 4)))
                    zz(4) = Int(Val(mh.MensekiData(I, 5)))
                    g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
gya1:
                End If
            Next I

            ' Kind 4 rows are drawn over kinds 2 and 3.
            For I = 0 To mh.MensekiCount - 1
                If Val(mh.MensekiData(I, 0)) = ページ数table Then
                    If Val(mh.MensekiData(I, 7)) = 4 Then
                        Pen1.Dispose()
                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 128, 0)))
                        Pen1.Width = 120
                        zz(1) = Int(Val(mh.MensekiData(I, 1)))
                        zz(2) = Int(Val(mh.MensekiData(I, 2)))
                        zz(3) = Int(Val(mh.MensekiData(I, 4)))
                        zz(4) = Int(Val(mh.MensekiData(I, 5)))
                        g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
                    End If
                End If
            Next I

            ' Kind 1 rows are drawn last so they stay visible over every other kind.
            For I = 0 To mh.MensekiCount - 1
                If Val(mh.MensekiData(I, 0)) = ページ数table Then
                    If Val(mh.MensekiData(I, 7)) = 1 Then
                        Pen1.Dispose()
                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
                        Pen1.Width = 120
                        zz(1) = Int(Val(mh.MensekiData(I, 1)))
                        zz(2) = Int(Val(mh.MensekiData(I, 2)))
                        zz(3) = Int(Val(mh.MensekiData(I, 4)))
                        zz(4) = Int(Val(mh.MensekiData(I, 5)))
                        g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
                    End If
                End If
            Next I


        ElseIf ページ数 = 2 Then
            ' With no Kabetyo rows the routine ends. This also skips the optional number labels
            ' below.
            If mh.KabetyoCount = 0 Then Exit Sub

            ' Kind 2 rows (purple) are drawn before kind 1 rows (blue), so blue covers purple
            ' where they overlap.
            For I = 0 To mh.KabetyoCount - 1
                If Val(mh.KabetyoData(I, 0)) = ページ数table Then
                    If Val(mh.KabetyoData(I, 7)) = 2 Then
                        Pen1.Dispose()
                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 51, 204)))
                        Pen1.Width = 120
                        zz(1) = Int(Val(mh.KabetyoData(I, 1)))
                        zz(2) = Int(Val(mh.KabetyoData(I, 2)))
                        zz(3) = Int(Val(mh.KabetyoData(I, 4)))
                        zz(4) = Int(Val(mh.KabetyoData(I, 5)))
                        g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
                    End If
                End If
            Next I

            For I = 0 To mh.KabetyoCount - 1
                If Val(mh.KabetyoData(I, 0)) = ページ数table Then
                    If Val(mh.KabetyoData(I, 7)) = 1 Then
                        Pen1.Dispose()
                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
                        Pen1.Width = 120
                        zz(1) = Int(Val(mh.KabetyoData(I, 1)))
                        zz(2) = Int(Val(mh.KabetyoData(I, 2)))
                        zz(3) = Int(Val(mh.KabetyoData(I, 4)))
                        zz(4) = Int(Val(mh.KabetyoData(I, 5)))
                        g.DrawLine(Pen1, zz(1), zz(2), zz(3), zz(4))
                    End If
                End If
            Next I

            ' The numbers in column 6 are labelled only when the Check布基礎概算 box is checked and the
            ' layer is 1. They use a red brush and a larger font.
            If Check布基礎概算.Checked = True And ページ数table = 1 Then

                B1.Dispose()
                B1 = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                ' For example, LogZoom 1 gives size 500 here, against 400 for the room labels.
                x = 1000 / (1 + LogZoom)
                fn.Dispose()
                If mh.InsatuFont = ml.Ό Then
                    fn = New Font(ml.kty, x, FontStyle.Regular)
                Else
                    fn = New Font(ml.nri, x, FontStyle.Regular)
                End If

                ' The whole number-label loop runs inside one y flip. Every y below is negated,
                ' and the flip is undone after the loop.
                g.ScaleTransform(1, -1)

                For I = 0 To mh.KabetyoCount - 1
                    ' Column 0 is compared with 1 directly rather than with ページ数table. Inside this
                    ' branch the two are equal.
                    If mh.KabetyoData(I, 0) = 1 Then
                        ' A horizontal row (equal y values) gets its number centred on the x
                        ' midpoint and raised 50 units plus the text height above the line.
                        If mh.KabetyoData(I, 2) = mh.KabetyoData(I, 5) Then
                            Check1 = Val(mh.KabetyoData(I, 6))
                            s = g.MeasureString(Check1, fn, 1000, sf)
                            ptx = (Val(mh.KabetyoData(I, 1)) + Val(mh.KabetyoData(I, 4))) / 2 - s.Width / 2
                            ' In flipped space, subtracting moves the text upward. For example,
                            ' with y = 2000 and a height of 120, pty = -2000 - 50 - 120 = -2170.
                            pty = -Val(mh.KabetyoData(I, 2)) - 50 - s.Height
                            g.DrawString(Check1, fn, B1, ptx, pty)
                        ElseIf mh.KabetyoData(I, 1) = mh.KabetyoData(I, 4) Then

                            ' A vertical row (equal x values) gets its number turned 90° and
                            ' centred on the line's midpoint.
                            Check1 = Val(mh.KabetyoData(I, 6))
                            s = g.MeasureString(Check1, fn, 1000, sf)

                            ptx = Val(mh.KabetyoData(I, 1))
                            pty = -(Val(mh.KabetyoData(I, 2)) + Val(mh.KabetyoData(I, 5))) / 2

                            ' The origin is moved to the line's midpoint before rotating, so the
                            ' text rotates about that point rather than about the page origin.
                            g.TranslateTransform(ptx, pty)
                            g.RotateTransform(-90)

                            ' Relative to the rotated origin, the text is centred along the line
                            ' and offset 50 units plus its height to one side.
                            g.DrawString(Check1, fn, B1, -s.Width / 2, -s.Height - 50)
                            ' The rotation and translation are undone in the reverse order of
                            ' application, leaving the flip-only transform for the next row.
                            g.RotateTransform(90)
                            g.TranslateTransform(-ptx, -pty)
                        Else

                            ' For sloped rows the angle comes from the slope dy/dx. Equal x values
                            ' were already handled above, so the denominator here is not zero.
                            KaitenKakudo = (Val(mh.KabetyoData(I, 5)) - Val(mh.KabetyoData(I, 2))) / (Val(mh.KabetyoData(I, 4)) - Val(mh.KabetyoData(I, 1)))
                            KaitenKakudo = Math.Atan(KaitenKakudo)

                            ' Radians are converted to degrees and truncated to one decimal place.
                            ' For example, a slope of 2 gives 1.10715 rad, then 634.3, Fix gives
                            ' 634, and the result is 63.4°.
                            Kaku2 = Fix(KaitenKakudo * 1800 / Math.PI) / 10

                            ' Angles strictly between -90 and -45 are turned by 180°. For example,
                            ' a slope of -2 gives -63.4, which becomes 116.6, while -45 stays as
                            ' it is.
                            If Kaku2 < -45 And Kaku2 > -90 Then Kaku2 = 180 + Kaku2
                            Check1 = Val(mh.KabetyoData(I, 6))
                            s = g.MeasureString(Check1, fn, 1000, sf)

                            ' The number is anchored at the line's midpoint in flipped
                            ' coordinates.
                            ptx = (Val(mh.KabetyoData(I, 1)) + Val(mh.KabetyoData(I, 4))) / 2
                            pty = -(Val(mh.KabetyoData(I, 2)) + Val(mh.KabetyoData(I, 5))) / 2

                            g.TranslateTransform(ptx, pty)
                            ' The angle is negated because y is flipped, so the text lines up with
                            ' the line as it appears after the flip is removed.
                            g.RotateTransform(-Kaku2)

                            g.DrawString(Check1, fn, B1, -s.Width / 2, -s.Height - 50)
                            ' The rotation and translation are undone in the reverse order so that
                            ' the next row starts from the same flipped transform.
                            g.RotateTransform(Kaku2)
                            g.TranslateTransform(-ptx, -pty)
                        End If

                    End If
                Next I

                ' This cancels the flip applied before the loop.
                g.ScaleTransform(1, -1)

            End If


        End If

        Finally
            ' These Dispose calls release whichever pen, brush and font were created last,
            ' including on Exit Sub and on any exception in the Try block.
            Pen1.Dispose()
            B1.Dispose()
            Hb.Dispose()
            fn.Dispose()
            sf.Dispose()
        End Try

    End Sub

End Class
