' Draws the page furniture for two printed layouts, A3 landscape and A4 portrait, onto a Graphics
' set to millimetre units: a small header block at the top left, a large grey string repeated down
' the page, and an optional page number. Both routines follow the same sequence. They derive the
' margins from MYT and MPT and store them in ma.mh.PLeft and ma.mh.PTop, build the first header
' line from version text and calculation-method options, and draw the Komoku fields. They then
' stamp the repeated string and the page number. KanriNo is a running page counter kept in a
' field, so it persists between calls; each printed page advances it by one, and PageTbl supplies
' page numbers the counter can jump forward to.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Besides counting, the A3 routine reads its value: 31 or 32 decides which PageTbl entry may
    ''' override the printed page number.
    ''' </summary>
    Dim i As Integer 'カウンタ
    Dim MYT As Integer
    Dim MPT As Integer
    ''' <summary>
    ''' Set by the A4 routine to 0.7 when ShukushoFlag is 1 and to 1 otherwise; it scales the
    ''' horizontal offset of the page number.
    ''' </summary>
    Dim Bairitsu As Object
    Dim ShukushoFlag As Object
    Dim MokujiKanri As Object
    ''' <summary>
    ''' Page counter shared across calls: each routine prints it, or a PageTbl value it jumps to,
    ''' then increments it.
    ''' </summary>
    Dim KanriNo As Integer
    ''' <summary>
    ''' Indexes 1, 17 and 30 are read here as page numbers; the A4 routine may also write index 17.
    ''' </summary>
    Dim PageTbl() As Object
    ''' <summary>
    ''' When positive, seeds PageTbl(17) in the A4 routine if that entry is still 0.
    ''' </summary>
    Dim SentouNo As Integer
    Dim NyuryokuKbn As Object
    Dim HyoujiKbn As Object
    Dim myText1 As String
    Dim myText2 As String
    Dim myText2Ue As String

#Region "【用紙A3横出力】-管理表示-"

    ''' <summary>
    ''' Header, five grey stamps and page number for the A3 landscape sheet; it rewrites ma.mh.PLeft
    ''' and PTop, so later drawing that reads them sees these margins.
    ''' </summary>
    Private Sub 平面図A3見出し描画(ByVal g As System.Drawing.Graphics)

        '用紙 A3横出力
        Dim pen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim mySolidBrush As _
              New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myFont As System.Drawing.Font

        Dim myFontSize As Single = 9
        'フォントを作成する
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, myFontSize, System.Drawing.FontStyle.Regular)

        Dim myStringX As Single
        Dim myStringY As Single
        Dim myStringFormat As New System.Drawing.StringFormat()

        g.PageUnit = System.Drawing.GraphicsUnit.Millimeter

        ' MYT up to 5 pulls the left margin in from 20 mm: MYT=3 gives 17, MYT=5 gives 15, the
        ' same as the fallback for larger values.
        If MYT <= 5 Then
            ma.mh.PLeft = 20 - MYT
        Else
            ma.mh.PLeft = 15
        End If

        ' Same rule for the top: MPT=2 gives 14 mm, MPT=5 or more gives 11 mm.
        If MPT <= 5 Then
            ma.mh.PTop = 16 - MPT
        Else
            ma.mh.PTop = 11
        End If

        ' Applied before any text is placed, so the 4 mm shift moves the header block and the page
        ' number together.
        If Check頁印刷中央下.Checked = True And NyuryokuKbn = 1 Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim sz As System.Drawing.SizeF

        '1行目
        Dim ssTon = ""
        ssTon = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        ' Val returns 0 for a zero, blank or non-numeric MokujiKanri, which selects the nsp
        ' prefix; otherwise MokujiKanri itself leads the line.
        If Val(MokujiKanri) = 0 Then
            myText1 = ma.ml.nsp() & ssTon & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            myText1 = MokujiKanri & ma.ml.ΛҺ() & ssTon & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        '建物重量特殊選択
        If (ma.mh.KeisanHoho = 11) Then
            If ma.mh.建物重量選択Chk = True Then
                myText1 = myText1 & ma.ml.Λһ()
            Else
                myText1 = myText1 & ma.ml.ΛӘ()
            End If

        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                myText1 = myText1 & ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                myText1 = myText1 & ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                myText1 = myText1 & ma.ml.Λө()
            End If
        End If

        myFontSize = 8
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, myFontSize, System.Drawing.FontStyle.Regular)
        myStringX = ma.mh.PLeft
        ' With NyuryokuKbn 1.4 the whole header block sits 5 mm lower; header lines are 3 mm
        ' apart, at PTop-5, -2, +1, +4 instead of -10, -7, -4, -1.
        If NyuryokuKbn = 1.4 Then
            myStringY = ma.mh.PTop - 5
        Else
            myStringY = ma.mh.PTop - 10
        End If

        g.DrawString(myText1, myFont, _
                     System.Drawing.Brushes.Black, myStringX, myStringY)

        '2行目
        myText1 = ma.mh.Komoku(0)
        myStringX = ma.mh.PLeft
        If NyuryokuKbn = 1.4 Then
            myStringY = ma.mh.PTop - 2
        Else
            myStringY = ma.mh.PTop - 7
        End If

        g.DrawString(myText1, myFont, _
                     System.Drawing.Brushes.Black, myStringX, myStringY)

        '3行目
        If HyoujiKbn = 1 Then

            If ma.mh.Komoku(7) <> "" Then
                myText1 = ma.ml.sne() & ma.mh.Komoku(7)
                myStringX = ma.mh.PLeft

                If NyuryokuKbn = 1.4 Then
                    myStringY = ma.mh.PTop + 1
                Else
                    myStringY = ma.mh.PTop - 4
                End If

                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)
            End If

            If ma.mh.Komoku(4) <> "" Then

                '4行目
                myText1 = ma.ml.snf() & ma.mh.Komoku(4)

                ' When Komoku(7) is empty its row is skipped and this line moves up into that row.
                If ma.mh.Komoku(7) <> "" Then
                    If NyuryokuKbn = 1.4 Then
                        myStringY = ma.mh.PTop + 4
                    Else
                        myStringY = ma.mh.PTop - 1
                    End If
                Else
                    If NyuryokuKbn = 1.4 Then
                        myStringY = ma.mh.PTop + 1
                    Else
                        myStringY = ma.mh.PTop - 4
                    End If
                End If

                myStringX = ma.mh.PLeft
                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)

            End If

        End If

        myFontSize = 72
        myFont = New System.Drawing.Font(ma.ml.Ό(), myFontSize, System.Drawing.FontStyle.Bold)

        ' 文字列のサイズを測る
        btw = ma.ml.sng()

        ' Measured once: the same string and font are used for all five stamps, so one size serves
        ' every position.
        sz = g.MeasureString(btw, myFont, 5000, myStringFormat)
        ' Each copy is centred on x=205 mm and on a row 50 mm below the previous one, from PTop+40
        ' to PTop+240.
        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 40) - (sz.Height / 2)

        g.DrawString(btw, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 90) - (sz.Height / 2)

        g.DrawString(btw, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 140) - (sz.Height / 2)

        g.DrawString(btw, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 190) - (sz.Height / 2)

        g.DrawString(btw, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myText2Ue = btw
        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 240) - (sz.Height / 2)

        g.DrawString(btw, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myFontSize = 10.5

        myFont = New System.Drawing.Font(ma.mh.InsatuFont, myFontSize, System.Drawing.FontStyle.Regular)

        If Checkページ印刷.Checked = True Then

            ' A PageTbl entry overrides the counter only when it is positive and ahead of KanriNo,
            ' so the numbering can jump forward but never back; e.g. KanriNo 5 and PageTbl(1) 8
            ' print 8 and leave KanriNo at 9 after the increment.
            If i = 31 And Check平面図.Checked = True And PageTbl(1) > 0 And PageTbl(1) > KanriNo Then
                myText1 = ma.ml.nsy() & PageTbl(1)
                KanriNo = PageTbl(1)

            ElseIf i = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And PageTbl(30) + 1 > 0 And PageTbl(30) + 1 > KanriNo Then
                ' Addition binds tighter than &, so the number is summed before it is joined:
                ' PageTbl(30)=12 prints 13.
                myText1 = ma.ml.nsy() & PageTbl(30) + 1
                KanriNo = PageTbl(30) + 1

            ElseIf i = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And PageTbl(30) + 1 > 0 And PageTbl(30) + 1 > KanriNo Then
                myText1 = ma.ml.nsy() & PageTbl(30) + 1
                KanriNo = PageTbl(30) + 1

            ElseIf Check表紙.Checked = True Then
                ' With the cover option on, the start-number box is ignored and the counter is
                ' printed as is.
                myText1 = ma.ml.nsy() & KanriNo
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                myText1 = ma.ml.nsy() & KanriNo
            Else
                ' The start number offsets the counter, so a start of 10 turns KanriNo 3 into page
                ' 12; Fix(Val()) makes a blank or non-numeric entry 0, which the branch above
                ' catches.
                myText1 = ma.ml.nsy() & KanriNo + Fix(Val(Text印刷開始番号.Text)) - 1
            End If

            ' Runs after any jump, so the next page continues from the printed number.
            KanriNo += 1

            ' Bottom-centre mode centres the text on PLeft+90 (NyuryokuKbn 1) or PLeft+180 and
            ' rests its baseline box on PTop+275; otherwise the number is right-aligned at the
            ' top.
            If Check頁印刷中央下.Checked = True Then
                myText1 = myText1 & ma.ml.nsz()
                sz = g.MeasureString(myText1, myFont, 1000, myStringFormat)
                If NyuryokuKbn = 1 Then
                    myStringX = (ma.mh.PLeft + 90) - (sz.Width / 2)
                Else
                    myStringX = (ma.mh.PLeft + 180) - (sz.Width / 2)
                End If
                myStringY = (ma.mh.PTop + 275) - sz.Height
                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)

            Else
                ' The measured width right-aligns the number: with PLeft 15 and NyuryokuKbn not 1,
                ' its right edge lands at 400 mm.
                sz = g.MeasureString(myText1, myFont, 1000, myStringFormat)
                If NyuryokuKbn = 1 Then
                    myStringX = (ma.mh.PLeft + 175) - sz.Width
                Else
                    myStringX = (ma.mh.PLeft + 385) - sz.Width
                End If
                myStringY = ma.mh.PTop - 10
                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)
            End If

        End If

    End Sub

#End Region

#Region "【用紙A4縦出力】-管理表示-"

    ''' <summary>
    ''' Same sequence as the A3 routine for an A4 portrait sheet, with three grey stamps and an
    ''' optional reduced layout.
    ''' </summary>
    Private Sub A4縦出力(ByVal g As System.Drawing.Graphics)

        '用紙 A4縦出力
        Dim pen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim mySolidBrush As _
              New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myFont As System.Drawing.Font

        Dim myFontSize As Single = 9
        'フォントを作成する
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, myFontSize, System.Drawing.FontStyle.Regular)

        Dim myStringX As Single
        Dim myStringY As Single
        Dim myStringFormat As New System.Drawing.StringFormat()

        g.PageUnit = System.Drawing.GraphicsUnit.Millimeter

        If MYT <= 5 Then
            ma.mh.PLeft = 20 - MYT
        Else
            ma.mh.PLeft = 15
        End If

        If MPT <= 5 Then
            ma.mh.PTop = 16 - MPT
        Else
            ma.mh.PTop = 11
        End If

        ' The reduced layout also pushes every top-anchored item 10 mm down and shrinks the
        ' page-number offsets below.
        If ShukushoFlag = 1 Then
            Bairitsu = 0.7
            ma.mh.PTop = ma.mh.PTop + 10
        Else
            Bairitsu = 1
        End If

        Dim sz As System.Drawing.SizeF

        '1行目
        Dim ssTon = ""
        ssTon = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        If Val(MokujiKanri) = 0 Then
            myText1 = ma.ml.nsp() & ssTon & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            myText1 = MokujiKanri & ma.ml.ΛҺ() & ssTon & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        '建物重量特殊選択
        If (ma.mh.KeisanHoho = 11) Then
            If ma.mh.建物重量選択Chk = True Then
                myText1 = myText1 & ma.ml.Λһ()
            Else
                myText1 = myText1 & ma.ml.ΛӘ()
            End If

        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                myText1 = myText1 & ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                myText1 = myText1 & ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                myText1 = myText1 & ma.ml.Λө()
            End If
        End If

        myFontSize = 8
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, myFontSize, System.Drawing.FontStyle.Regular)
        myStringX = ma.mh.PLeft
        myStringY = ma.mh.PTop - 10

        g.DrawString(myText1, myFont, _
                     System.Drawing.Brushes.Black, myStringX, myStringY)

        '2行目
        myText1 = ma.mh.Komoku(0)
        myStringX = ma.mh.PLeft
        myStringY = ma.mh.PTop - 7

        g.DrawString(myText1, myFont, _
                     System.Drawing.Brushes.Black, myStringX, myStringY)

        '3行目
        If HyoujiKbn = 1 Then

            If ma.mh.Komoku(7) <> "" Then
                myText1 = ma.ml.sne() & ma.mh.Komoku(7)
                myStringX = ma.mh.PLeft
                myStringY = ma.mh.PTop - 4

                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)
            End If

            If ma.mh.Komoku(4) <> "" Then

                '4行目
                myText1 = ma.ml.snf() & ma.mh.Komoku(4)

                If ma.mh.Komoku(7) <> "" Then
                    myStringY = ma.mh.PTop - 1
                Else
                    myStringY = ma.mh.PTop - 4
                End If

                myStringX = ma.mh.PLeft
                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)

            End If

        End If

        myFontSize = 72
        myFont = New System.Drawing.Font(ma.ml.Ό(), myFontSize, System.Drawing.FontStyle.Bold)

        ' 文字列のサイズを測る
        myText2 = ma.ml.Πз()

        ' One measurement serves all three stamps at PTop+40, +90 and +140, each centred on x=205
        ' mm.
        sz = g.MeasureString(myText2, myFont, 5000, myStringFormat)
        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 40) - (sz.Height / 2)

        g.DrawString(myText2, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 90) - (sz.Height / 2)

        g.DrawString(myText2, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myStringX = 205 - sz.Width / 2
        myStringY = (ma.mh.PTop + 140) - (sz.Height / 2)

        g.DrawString(myText2, myFont, _
                     System.Drawing.Brushes.Gray, myStringX, myStringY)

        myFontSize = 10.5

        myFont = New System.Drawing.Font(ma.mh.InsatuFont, myFontSize, System.Drawing.FontStyle.Regular)

        If Checkページ印刷.Checked = True Then

            ' Writes into the shared table, so the seeded page number stays in PageTbl(17) for
            ' later calls.
            If SentouNo > 0 And PageTbl(17) = 0 Then
                PageTbl(17) = SentouNo
            End If

            ' Same forward-only jump as in the A3 routine, but using PageTbl(17) with no
            ' dependence on i.
            If PageTbl(17) > 0 And PageTbl(17) > KanriNo Then
                myText1 = ma.ml.nsy() & PageTbl(17)
                KanriNo = PageTbl(17)

            ElseIf Check表紙.Checked = True Then
                myText1 = ma.ml.nsy() & KanriNo
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                myText1 = ma.ml.nsy() & KanriNo
            Else
                myText1 = ma.ml.nsy() & KanriNo + Fix(Val(Text印刷開始番号.Text)) - 1
            End If

            KanriNo += 1

            If Check頁印刷中央下.Checked = True Then
                myText1 = myText1 & ma.ml.nsz()
                sz = g.MeasureString(myText1, myFont, 1000, myStringFormat)
                ' Despite the bottom-centre option, this right-aligns the text at
                ' PLeft+180×Bairitsu: 126 mm past PLeft when reduced, rising to PTop+180 instead
                ' of +275.
                myStringX = (ma.mh.PLeft + 180 * Bairitsu) - sz.Width
                If ShukushoFlag = 1 Then
                    myStringY = (ma.mh.PTop + 180) - sz.Height
                Else
                    myStringY = (ma.mh.PTop + 275) - sz.Height
                End If
                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)

            Else
                sz = g.MeasureString(myText1, myFont, 1000, myStringFormat)
                ' Right edge at PLeft+380×Bairitsu: with PLeft 15 that is 395 mm normally and 281
                ' mm when reduced.
                myStringX = (ma.mh.PLeft + 380 * Bairitsu) - sz.Width
                If ShukushoFlag = 1 Then
                    myStringY = ma.mh.PTop
                Else
                    myStringY = ma.mh.PTop - 5
                End If
                g.DrawString(myText1, myFont, _
                             System.Drawing.Brushes.Black, myStringX, myStringY)
            End If

        End If

    End Sub

#End Region

End Class
