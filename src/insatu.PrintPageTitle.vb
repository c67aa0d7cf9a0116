' Draws the fixed header and footer of one printed page onto the supplied Graphics in millimetre
' units. It first works out the left and top margins from the page counts in two fields and stores
' them in mh.PLeft and mh.PTop; every later position is an offset from those two values. It then
' draws the title lines, a large grey string repeated down the page, and optionally a page number.
' The page number comes from the running counter mPrintPage0, which each numbered call advances,
' so calls must come in page order.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private mWork_Y As Integer
    Private mPrintPage_Y As Integer
    Private mPrintPage_X As Integer
    Private mCondo As Object
    Private mPrintPage0 As Integer
    Private mHeizuPage() As Object
    Private mPrintPageDegr As Object
    ''' <summary>
    ''' Compared as an Object, so 1.4 and 1 select different layouts through late-bound equality;
    ''' any other value takes the Else paths.
    ''' </summary>
    Private mPrintPage_Aes As Object
    Private myTitleName As String
    Private strDraw As String
    ''' <summary>
    ''' Receives the last repeated grey string drawn by PrintPageTitle.
    ''' </summary>
    Private strDrawCorner As String

    '透視図用 [透視図タブ印刷]
    '-----------------------------------------------------------------------------
    '
    'Form　A4Horiz
    '
    'タイトル：１行目　建物名称　／　施主名
    'ページ　：　ｘｘ／ｘｘ
    '
    '-----------------------------------------------------------------------------
    Private Sub PrintPageTitle(ByVal g As Graphics)


        Dim pFont As System.Drawing.Font
        Dim size As Single

        Dim p As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        size = 9

        pFont = New Font(mh.InsatuFont, size, FontStyle.Regular)


        Dim posX As Single             '印刷する文字列の左上のX座標
        Dim posY As Single             '印刷する文字列の左上のY座標
        Dim sf As New StringFormat()

        '単位をミリメートルに変更
        g.PageUnit = GraphicsUnit.Millimeter

        ' Margins shrink by one unit per page up to 5 and then stay fixed. For example,
        ' mPrintPage_Y = 2 gives PLeft 18, and a value of 5 gives 15, the same as the Else branch.
        If mPrintPage_Y <= 5 Then       'ｙ方向頁数 mOut.PrintPage(mPrintPage_Y)を渡す
            mh.PLeft = 20 - mPrintPage_Y  '印刷設定.vb
        Else
            mh.PLeft = 15
        End If
        If mPrintPage_X <= 5 Then
            mh.PTop = 16 - mPrintPage_X   'ｘ方向頁数 mOut.PrintPage(mPrintPage_X)を渡す
        Else
            mh.PTop = 11
        End If

        ' The four-unit shift is applied after the page-count margin, so it also reduces the fixed
        ' 15.
        If Check頁印刷中央下.Checked = True Then
            mh.PLeft = mh.PLeft - 4
        End If
        Dim st As String

        st = ""
        ' Mid starts at the fifth character, so the first four characters of mh.VERSION are
        ' dropped.
        st = ml.Λҹ() + Mid(mh.VERSION, 5)

        ' Val returns 0 for a non-numeric or empty mCondo, so that case also takes the first
        ' prefix.
        If Val(mCondo) = 0 Then
            myTitleName = ml.nsp() + st + mh.VERSIONSUB + ml.mfo()
        Else
            myTitleName = mCondo & ml.ΛҺ() & st & mh.VERSIONSUB & ml.mfo()
        End If

        '計算方法名風に変更  2023/08/31(木)
        If mh.KeisanHoho = 11 Then
            If mh.建物重量選択Chk Then
                myTitleName = myTitleName & ml.Λһ()
            Else
                myTitleName = myTitleName & ml.ΛӘ()
            End If
        ElseIf mh.KeisanHoho = 12 Then
            ' Values outside 1 to 3 append nothing to the title.
            If mh.建物重量選択3Chk = 1 Then
                myTitleName = myTitleName & ml.Λә()
            ElseIf mh.建物重量選択3Chk = 2 Then
                myTitleName = myTitleName & ml.ΛӨ()
            ElseIf mh.建物重量選択3Chk = 3 Then
                myTitleName = myTitleName & ml.Λө()
            End If
        End If



        size = 8
        pFont.Dispose()
        pFont = New Font(mh.InsatuFont, size, FontStyle.Regular)
        posX = mh.PLeft
        If (mPrintPageDegr = 1.4) Then     'Rotateで青い枠が印刷される
            posY = mh.PTop - 5
        Else
            posY = mh.PTop - 10
        End If

        g.DrawString(myTitleName, pFont, Brushes.Black, posX, posY)              'タイトル行１

        ' myTitleName is reused as a scratch buffer for each line, so its value after this method
        ' is whatever was drawn last.
        myTitleName = mh.Komoku(0)
        posX = mh.PLeft
        If (mPrintPageDegr = 1.4) Then
            posY = mh.PTop - 2
        Else
            posY = mh.PTop - 7
        End If

        g.DrawString(myTitleName, pFont, Brushes.Black, posX, posY)              'タイトル行２

        If mPrintPage_Aes = 1 Then
            If mh.Komoku(7) <> "" Then
                myTitleName = ml.sne() & mh.Komoku(7)                           '施主名
                posX = mh.PLeft

                If (mPrintPageDegr = 1.4) Then
                    posY = mh.PTop + 1
                Else
                    posY = mh.PTop - 4
                End If

                g.DrawString(myTitleName, pFont, Brushes.Black, posX, posY)              '施主名
            End If

            ' When the owner line was skipped, the address moves up into the owner's slot instead
            ' of leaving a gap.
            If mh.Komoku(4) <> "" Then                                       '所在地
                myTitleName = ml.snf() & mh.Komoku(4)
                If mh.Komoku(7) <> "" Then
                    If (mPrintPageDegr = 1.4) Then
                        posY = mh.PTop + 4
                    Else
                        posY = mh.PTop - 1
                    End If
                Else
                    If (mPrintPageDegr = 1.4) Then
                        posY = mh.PTop + 1
                    Else
                        posY = mh.PTop - 4
                    End If
                End If
                posX = mh.PLeft
                g.DrawString(myTitleName, pFont, Brushes.Black, posX, posY)              '所在地

            End If
        End If

        ' The same 72 pt string is drawn five times, at 40, 90, 140, 190 and 240 mm below PTop. It
        ' is centred by subtracting half its measured size from the anchor point.
        If (mPrintPageDegr = 1.4) Then
            size = 72
            pFont.Dispose()
            pFont = New Font(ml.Ό, size, FontStyle.Bold)
            strDraw = ml.sng()
            Dim stringSize1 As SizeF = g.MeasureString(strDraw, pFont, 5000, sf)
            ' The horizontal centre is at 205 mm in this layout and 105 mm in the other.
            posX = 200 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 40 - stringSize1.Height / 2       '印刷設定.vb
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            posX = 200 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 90 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            posX = 200 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 140 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            posX = 200 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 190 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            strDrawCorner = strDraw

            posX = 200 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 240 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

        Else
            ' This is the same five-row pattern with a different string and a narrower centre.
            size = 72
            pFont.Dispose()
            pFont = New Font(ml.Ό, size, FontStyle.Bold)
            strDraw = ml.nsq()
            Dim stringSize1 As SizeF = g.MeasureString(strDraw, pFont, 5000, sf)
            posX = 100 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 40 - stringSize1.Height / 2       '印刷設定.vb
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            posX = 100 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 90 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            posX = 100 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 140 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            strDrawCorner = strDraw

            posX = 100 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 190 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

            posX = 100 + 5 - stringSize1.Width / 2
            posY = mh.PTop + 240 - stringSize1.Height / 2
            g.DrawString(strDraw, pFont, Brushes.Gray, posX, posY)

        End If

        '印刷ページ
        size = 10.5
        pFont.Dispose()
        pFont = New Font(mh.InsatuFont, size, FontStyle.Regular)

        If Checkページ印刷.Checked = True Then    '印刷ページチェック
            ' Jumps the counter ahead to a stored page number, but only when that number is larger
            ' than the current counter. This keeps page numbers from ever going backwards.
            If mWork_Y = 31 And Check平面図.Checked = True And mHeizuPage(1) > 0 And mHeizuPage(1) > mPrintPage0 Then
                myTitleName = ml.nsy() & mHeizuPage(1)
                mPrintPage0 = mHeizuPage(1)
            ElseIf mWork_Y = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And mHeizuPage(30) + 1 > 0 And mHeizuPage(30) + 1 > mPrintPage0 Then
                myTitleName = ml.nsy() & (mHeizuPage(30) + 1)
                mPrintPage0 = mHeizuPage(30) + 1
            ElseIf mWork_Y = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And mHeizuPage(30) + 1 > 0 And mHeizuPage(30) + 1 > mPrintPage0 Then
                myTitleName = ml.nsy() & (mHeizuPage(30) + 1)
                mPrintPage0 = mHeizuPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                myTitleName = ml.nsy() & (mPrintPage0)
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then                    '印刷開始番号
                myTitleName = ml.nsy() & (mPrintPage0)
            Else
                myTitleName = ml.nsy() & ((mPrintPage0 + Fix(Val(Text印刷開始番号.Text)) - 1))
            End If
            ' The increment runs after every branch, so the next call numbers the following page.
            mPrintPage0 = mPrintPage0 + 1

            'z方向頁数_for中央下
            If Check頁印刷中央下.Checked = True Then
                myTitleName = myTitleName & ml.nsz()
                ' The text is measured after the suffix is appended so that the centring covers
                ' the full label.
                Dim stringSize2 As SizeF = g.MeasureString(myTitleName, pFont, 1000, sf)
                ' This test uses 1, not 1.4, so the 1.4 layout takes the wider 180 mm centre.
                If (mPrintPageDegr = 1) Then
                    posX = mh.PLeft + 90 - stringSize2.Width / 2
                Else
                    posX = mh.PLeft + 180 - stringSize2.Width / 2
                End If
                ' Subtracting the full measured height puts the text's bottom edge at PTop + 275.
                posY = mh.PTop + 275 - stringSize2.Height
                g.DrawString(myTitleName, pFont, Brushes.Black, posX, posY)
            Else
                'z方向頁数オリジナル位置1,2
                Dim stringSize2 As SizeF = g.MeasureString(myTitleName, pFont, 1000, sf)
                If (mPrintPageDegr = 1) Then
                    ' Subtracting the full width right-aligns the number so that it ends at PLeft
                    ' + 175 or PLeft + 385.
                    posX = mh.PLeft + 175 - stringSize2.Width
                Else
                    posX = mh.PLeft + 385 - stringSize2.Width
                End If
                posY = mh.PTop - 10
                g.DrawString(myTitleName, pFont, Brushes.Black, posX, posY)
            End If
        End If
        ' Each Font is disposed before pFont is reassigned and again here, so only one font
        ' instance is alive at a time.
        pFont.Dispose()
        p.Dispose()
        myBrush.Dispose()
    End Sub

End Class
