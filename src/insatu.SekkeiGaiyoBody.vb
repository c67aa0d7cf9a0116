Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Scratch text shared by every label in the drawing method. Each label is assigned here,
    ''' measured and drawn, so after a call the field still holds the last string drawn.
    ''' </summary>
    Private txt1 As String
    ''' <summary>
    ''' Horizontal offset for the summary table. Values up to 5 are subtracted from the base left
    ''' edge (200 or 265); any larger value falls back to the base minus 5.
    ''' </summary>
    Private KBHaichiX As Single
    ''' <summary>
    ''' Vertical counterpart of KBHaichiX. Values up to 5 shift the table up from its base top (13
    ''' or 8); larger values give the base minus 5.
    ''' </summary>
    Private KBHaichiY As Single
    ''' <summary>
    ''' Selects which sheet variant is drawn. The method branches on 1, 2 and 4, and the value is
    ''' also matched against column 0 of each MensekiData row.
    ''' </summary>
    Private Kosu As Single

    ''' <summary>
    ''' Draws the body of the summary page on g: a centred title, then a ruled table. Kaisu 1 gives
    ''' a two-part table 180 units wide and Kaisu 2 a single table 90 wide; Kosu picks the rows and
    ''' the text-box values shown in them. Rows are laid out by a running LineY that marks each
    ''' row's vertical centre. Labels sit 5 and 37 units in from a table's left edge, numbers are
    ''' right-aligned 1 unit inside its right edge, and a mark is right-aligned just outside its
    ''' left edge.
    ''' </summary>
    Private Sub 設計概要本文描画(ByVal g As System.Drawing.Graphics)

        Dim kp As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim LineY As Single
        Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' Create font and brush.
        Dim sz As Single = 9
        Dim fnt As New Font(mh.InsatuFont, sz)
        Dim jx As Single
        Dim jy As Single
        Dim drawFormat As New StringFormat
        Dim jt(4) As Single
        Dim js As Integer
        Dim aa As Boolean
        Dim bb As Boolean
        Dim cc As Boolean
        Dim dd As Boolean

        ' Left and top of the current table. They are held as Object, so arithmetic on them is
        ' late-bound; ss1 is later moved right by 90 to address the second half of the Kaisu 1
        ' table.
        Dim ss1 As Object
        Dim ss2 As Object

        Dim ON1 As Boolean
        Dim os As SizeF

        Dim osa As String

        Dim p As Boolean
        Dim ja As Integer
        Dim jb As Integer

        Dim osh As Single

        js = 0

        ' Records whether the CAD scan below found a qualifying line; it later decides whether the
        ' ΛҸ/nsb row is drawn.
        p = False

        osa = ""

        '<<2013/01/06>>
        aa = False
        ' The four area-mark flags (MensekiData column 7 values 1 to 4) must start False, because
        ' the scan only ever sets them to True.
        bb = False
        cc = False
        dd = False
        '>>2013/01/06>>

        sz = 12
        ' The size-9 font from the declarations is released and replaced by a size-12 one for the
        ' title. The same dispose-then-recreate step on the return to size 9 keeps one font alive
        ' at a time.
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, sz)

        ' The title is chosen for Kaisu 1 with Kosu 1, 2 or 4, or for Kaisu 2 with Kosu 1 or 2.
        ' For any other combination no branch runs and txt1 keeps whatever it last held.
        If Kaisu = 1 And Kosu = 1 Then

            Me.txt1 = ml.nsr
        ElseIf Kaisu = 1 And Kosu = 2 Then
            Me.txt1 = ml.nss
            ' Scans each Kaku4 index js from 1, and for each one every CAD line from 1. It looks
            ' for a line with column 9 equal to js, column 0 equal to 10, column 8 equal to 1 and
            ' column 15 equal to 1; the first hit sets p. If Kaku4Count or LineCount is below 1,
            ' nothing is scanned and p stays False.
            For js = 1 To mh.Kaku4Count
                For ja = 1 To mh.LineCount
                    If mh.CadData(ja, 9) = js And mh.CadData(ja, 0) = 10 And mh.CadData(ja, 8) = 1 Then
                        If mh.CadData(ja, 15) = 1 Then
                            p = True
                            ' Exit For leaves only the inner ja loop, so the check after that loop
                            ' is needed to stop the outer js loop as well.
                            Exit For

                        End If
                    End If
                Next ja
                If p = True Then Exit For
            Next js
        ElseIf Kaisu = 1 And Kosu = 4 Then
            Me.txt1 = ml.nsu
            ' Same scan as for Kosu 2, except that column 8 must equal 2.
            For js = 1 To mh.Kaku4Count
                For ja = 1 To mh.LineCount
                    If mh.CadData(ja, 9) = js And mh.CadData(ja, 0) = 10 And mh.CadData(ja, 8) = 2 Then
                        If mh.CadData(ja, 15) = 1 Then
                            p = True
                            Exit For

                        End If
                    End If
                Next ja
                If p = True Then Exit For
            Next js
        ElseIf Kaisu = 2 And Kosu = 1 Then
            Me.txt1 = ml.nsv
        ElseIf Kaisu = 2 And Kosu = 2 Then
            Me.txt1 = ml.nsw

        End If

        ' The measurement uses a 1000-unit layout width, so only text wider than that would wrap;
        ' the measured width is used to centre the title.
        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
        ' Centres the title across a 170-unit band starting at PLeft, so a 60-unit title gives
        ' PLeft + 55. Math.Round rounds halves to even, so a 61-unit title gives (170 - 61) / 2 =
        ' 54.5, rounded to 54.
        jx = mh.PLeft + Math.Round((170 - os.Width) / 2, 0)
        jy = mh.PTop + 2
        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

        sz = 9
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, sz)

        ' Hairline width for all grid rules.
        kp.Width = 0.1

        If Kaisu = 1 Then
            ' Offsets of 5 or less are subtracted from the base 200/13; anything larger clamps to
            ' 195/8. For example, KBHaichiX = 3 gives ss1 = 197 and KBHaichiX = 12 gives 195.
            If KBHaichiX <= 5 Then
                ss1 = (200 - KBHaichiX)
            Else
                ss1 = 195
            End If
            If KBHaichiY <= 5 Then
                ss2 = 13 - KBHaichiY
            Else
                ss2 = 8
            End If

            ' Sets a mark flag for each MensekiData row whose column 0, read with Val, equals
            ' Kosu. Column 7 decides the flag: 1 sets aa, 2 bb, 3 cc and 4 dd, and other values
            ' are ignored. Val of non-numeric text yields 0, so such a row matches no Kosu used
            ' here.
            If mh.MensekiCount > 0 Then
                For ja = 0 To mh.MensekiCount - 1
                    If Val(mh.MensekiData(ja, 0)) = Kosu Then
                        '面積記号チェック
                        If Val(mh.MensekiData(ja, 7)) = 1 Then
                            aa = True
                        ElseIf Val(mh.MensekiData(ja, 7)) = 2 Then
                            bb = True
                        ElseIf Val(mh.MensekiData(ja, 7)) = 3 Then
                            cc = True
                        ElseIf Val(mh.MensekiData(ja, 7)) = 4 Then
                            dd = True
                        End If
                    End If
                Next ja
            End If

            ' Six horizontal rules 5 units apart give five rows from ss2 to ss2 + 25, spanning 180
            ' units. The grid has five rows however many of them are filled.
            For ja = 0 To 5

                g.DrawLine(kp, ss1, ss2 + (ja * 5), (ss1 + 180), ss2 + (ja * 5))
            Next ja

            ' Vertical rules at 0, 32, 90, 122 and 180 split the grid into two tables 90 wide,
            ' each with a 32-wide label column and a 58-wide second column.
            g.DrawLine(kp, ss1, ss2, ss1, ss2 + 25)
            g.DrawLine(kp, ss1 + 32, ss2, ss1 + 32, ss2 + 25)
            g.DrawLine(kp, ss1 + 90, ss2, ss1 + 90, ss2 + 25)
            g.DrawLine(kp, ss1 + 122, ss2, ss1 + 122, ss2 + 25)
            g.DrawLine(kp, ss1 + 180, ss2, ss1 + 180, ss2 + 25)

            ' LineY starts half a row above the grid because every row below first adds 5, which
            ' lands LineY on that row's centre; the first row is centred at ss2 + 2.5. Text is
            ' then placed at LineY minus half its measured height so it is centred vertically.
            LineY = ss2 - 2.5
            ' Kaisu 1 with Kosu 4 omits this first row, so the next row drawn takes its place at
            ' the top of the table.
            If Kaisu = 1 And Kosu = 4 Then
            Else
                LineY += 5
                Me.txt1 = ml.nrn
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 5
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                Me.txt1 = ml.nro
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 37
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                If aa = True Then
                    Me.txt1 = ml.nrp
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    ' The mark is right-aligned so that its right edge sits 1 unit left of the
                    ' table's outer rule.
                    jx = ss1 - 1 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                End If
                ' When Kaidate is 0 the floor-area value comes from Text床面積1. When Kaidate is 1 it
                ' comes from Text床面積2 for Kosu 1 and Text床面積1 for Kosu 2. Any other Kaidate or
                ' Kosu value leaves the cell empty. Format applies ml.kfa to the Val of the box
                ' text, so an empty or non-numeric box prints as a formatted 0.
                If mh.Kaidate = 0 Then

                    txt1 = Format(Val(maincad.Text床面積1.Text), ml.kfa) + ml.nuy
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    ' Right-aligns the number 1 unit inside the rule at ss1 + 90.
                    jx = ss1 + 89 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                ElseIf mh.Kaidate = 1 Then
                    If Kosu = 1 Then
                        txt1 = Format(Val(maincad.Text床面積2.Text), ml.kfa) + ml.nuy
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 89 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    ElseIf Kosu = 2 Then
                        txt1 = Format(Val(maincad.Text床面積1.Text), ml.kfa) + ml.nuy
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 89 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    End If
                End If

            End If

            ' These rows are drawn only for Kosu 2 and 4. With Kosu 2 the left table fills four
            ' rows (nrn, nrq, nrs, nru). With Kosu 4 the first and third rows are skipped, so nrq
            ' and nru fill rows one and two.
            If Kaisu = 1 And Kosu > 1 Then

                LineY += 5
                Me.txt1 = ml.nrq
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 5
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                Me.txt1 = ml.nrr
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 37
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)


                ' The dd flag adds the mark and the roof-area value: Text屋根面積01 for Kosu 4,
                ' Text屋根面積02 for Kosu 2.
                If dd = True Then
                    Me.txt1 = ml.nrp
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 - 1 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    If Kosu = 4 Then
                        Me.txt1 = Format(Val(maincad.Text屋根面積01.Text), ml.kfa) + ml.nuy
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 89 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    ElseIf Kosu = 2 Then
                        Me.txt1 = Format(Val(maincad.Text屋根面積02.Text), ml.kfa) + ml.nuy
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 89 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    End If

                End If
                '<<2013/01/06>>
                If Kaisu = 1 And Kosu = 4 Then
                Else
                    '>>2013/01/06>>

                    LineY += 5
                    Me.txt1 = ml.nrs
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.Λҳ
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    ' The bb flag adds the mark and the Textバル面積1 value to the nrs/Λҳ row,
                    ' whatever Kosu reaches here.
                    If bb = True Then
                        Me.txt1 = ml.nrp
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 - 1 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                        Me.txt1 = Format(Val(maincad.Textバル面積1.Text), ml.kfa) + ml.nuy
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 89 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    End If
                End If

                LineY += 5
                Me.txt1 = ml.nru
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 5
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                Me.txt1 = ml.nrv
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 37
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                ' The cc flag adds the mark and Text小屋裏面積1; the same box is read for both Kosu 4
                ' and Kosu 2.
                If cc = True Then
                    Me.txt1 = ml.nrp
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 - 1 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    If Kosu = 4 Then
                        Me.txt1 = Format(Val(maincad.Text小屋裏面積1.Text), ml.kfa) + ml.nuy
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 89 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    ElseIf Kosu = 2 Then
                        Me.txt1 = Format(Val(maincad.Text小屋裏面積1.Text), ml.kfa) + ml.nuy
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 89 - os.Width
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    End If

                End If

            End If

            ' Moves to the right-hand table, 90 wide, whose rules sit at +0, +32 and +90 from the
            ' new ss1. Row placement restarts from its top.
            ss1 += 90
            LineY = ss2 - 2.5
            If Kaisu = 1 And Kosu = 4 Then
            Else
                LineY += 5
                Me.txt1 = ml.nrw
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 5
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                Me.txt1 = ml.nrx
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 37
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
            End If


            If Kosu > 1 Then

                If Kaisu = 1 Then
                    LineY += 5
                    Me.txt1 = ml.nry
                    '<<2013/01/06>>
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.nrz
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    '>>2013/01/06>>
                End If

                ' The ΛҸ/nsb row appears only when the CAD scan set p and TaiyoPmenseki is
                ' positive. When it is absent, the later rows move up one.
                If p = True And mh.TaiyoPmenseki > 0 Then
                    LineY += 5

                    Me.txt1 = ml.ΛҸ
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.nsb
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                End If

                If Kaisu = 1 And Kosu = 4 Then
                Else
                    LineY += 5
                    Me.txt1 = ml.nsc
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.nsd
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                End If
                LineY += 5
                Me.txt1 = ml.nse
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 5
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                Me.txt1 = ml.nsf
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 37
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                ' When no area mark was found, nsg is written in the second column 6 units below
                ' the last row rather than 5. For example, with five rows filled the last centre
                ' is ss2 + 22.5, so nsg is centred at ss2 + 28.5, below the grid's bottom rule at
                ' ss2 + 25.
                If (aa = False And bb = False And cc = False And dd = False) Then
                    LineY += 6
                    Me.txt1 = ml.nsg
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                End If

            End If
        ElseIf Kaisu = 2 Then
            ' Kaisu 2 places a single table, 90 wide, further right and higher: base 265/8,
            ' clamped to 260/3 when an offset exceeds 5.
            If KBHaichiX <= 5 Then
                ss1 = (265 - KBHaichiX)
            Else
                ss1 = 260
            End If
            If KBHaichiY <= 5 Then
                ss2 = 8 - KBHaichiY
            Else
                ss2 = 3
            End If

            ' Eight horizontal rules give seven 5-unit rows from ss2 to ss2 + 35, divided by
            ' vertical rules at 0, 32 and 90.
            For ja = 0 To 7
                g.DrawLine(kp, ss1, ss2 + (ja * 5), ss1 + 90, ss2 + (ja * 5))
            Next ja
            g.DrawLine(kp, ss1, ss2, ss1, ss2 + 35)
            g.DrawLine(kp, ss1 + 32, ss2, ss1 + 32, ss2 + 35)
            g.DrawLine(kp, ss1 + 90, ss2, ss1 + 90, ss2 + 35)

            ' Here LineY starts on the first row's centre, so each row is drawn first and LineY is
            ' advanced afterwards.
            LineY = ss2 + 2.5

            Me.txt1 = ml.nrn
            os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
            jx = ss1 + 5
            jy = LineY - os.Height / 2
            g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

            Me.txt1 = ml.nsh
            os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
            jx = ss1 + 37
            jy = LineY - os.Height / 2
            g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

            ' Outer wall length comes from Text外壁長1 when Kaidate is 0. For Kaidate 1 it comes from
            ' Text外壁長2 with Kosu 1 or Text外壁長1 with Kosu 2, the same choice pattern as the floor
            ' area.
            If mh.Kaidate = 0 Then

                Me.txt1 = Format(Val(maincad.Text外壁長1.Text), ml.kfa) + ml.nuy
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 89 - os.Width
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
            ElseIf mh.Kaidate = 1 Then
                If Kosu = 1 Then
                    Me.txt1 = Format(Val(maincad.Text外壁長2.Text), ml.kfa) + ml.nuy
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 89 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                ElseIf Kosu = 2 Then
                    Me.txt1 = Format(Val(maincad.Text外壁長1.Text), ml.kfa) + ml.nuy
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 89 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                End If
            End If

            LineY += 5

            Me.txt1 = ml.nrs
            os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
            jx = ss1 + 5
            jy = LineY - os.Height / 2
            g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

            Me.txt1 = ml.nsi
            os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
            jx = ss1 + 37
            jy = LineY - os.Height / 2
            g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

            ' Inner wall length follows the same Kaidate/Kosu choice, using the Text内壁長 boxes.
            If mh.Kaidate = 0 Then

                Me.txt1 = Format(Val(maincad.Text内壁長1.Text), ml.kfa) + ml.nuy
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 89 - os.Width
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
            ElseIf mh.Kaidate = 1 Then
                If Kosu = 1 Then
                    Me.txt1 = Format(Val(maincad.Text内壁長2.Text), ml.kfa) + ml.nuy
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 89 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                ElseIf Kosu = 2 Then
                    Me.txt1 = Format(Val(maincad.Text内壁長1.Text), ml.kfa) + ml.nuy
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 89 - os.Width
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                End If
            End If

            LineY += 5

            Me.txt1 = ml.nrw
            os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
            jx = ss1 + 5
            jy = LineY - os.Height / 2
            g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

            Me.txt1 = ml.nrx
            os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
            jx = ss1 + 37
            jy = LineY - os.Height / 2
            g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

            ' For Kosu above 1 the extra rows follow the three fixed ones, starting on row four.
            ' Optional rows advance LineY only after they are drawn, so nsc/nsd always lands on
            ' the next unused row and nse/nsf on the one after.
            If Kosu > 1 Then

                LineY += 5
                If Kaisu = 1 Then
                    Me.txt1 = ml.nry
                    '<<2013/01/06>>
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.nrz
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    LineY += 5
                    '>>2013/01/06>>
                End If

                If p = True And mh.TaiyoPmenseki > 0 Then

                    Me.txt1 = ml.ΛҸ
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.nsb
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    LineY += 5

                End If

                Me.txt1 = ml.nsc
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 5
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                Me.txt1 = ml.nsd
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 37
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                LineY += 5
                Me.txt1 = ml.nse
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 5
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                Me.txt1 = ml.nsf
                os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                jx = ss1 + 37
                jy = LineY - os.Height / 2
                g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

            Else
                ' With Kosu 1, the foundation-estimate rows appear only when Check布基礎概算 is ticked.
                ' LineY jumps 12 from the third row's centre (ss2 + 12.5) to ss2 + 24.5. So
                ' nsj/nsk, nsl/nsm and, when Kaidate is above 0, nsn/nso are centred at ss2 +
                ' 24.5, 29.5 and 34.5, off the 5-unit row centres.
                If maincad.Check布基礎概算.Checked = True Then
                    LineY += 12

                    Me.txt1 = ml.nsj
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.nsk
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    LineY += 5

                    Me.txt1 = ml.nsl
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 5
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                    Me.txt1 = ml.nsm
                    os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                    jx = ss1 + 37
                    jy = LineY - os.Height / 2
                    g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    If mh.Kaidate > 0 Then
                        LineY += 5

                        Me.txt1 = ml.nsn
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 5
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)

                        Me.txt1 = ml.nso
                        os = g.MeasureString(Me.txt1, fnt, 1000, drawFormat)
                        jx = ss1 + 37
                        jy = LineY - os.Height / 2
                        g.DrawString(txt1, fnt, Brushes.Black, jx, jy)
                    End If
                End If
            End If

        End If


        ' Releases the drawing objects created in this method. The font disposed here is the last
        ' one created; the earlier ones were disposed as they were replaced.
        fnt.Dispose()
        myBrush.Dispose()
        kp.Dispose()
    End Sub

End Class
