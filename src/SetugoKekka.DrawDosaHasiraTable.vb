' Renders a table of check results as a bitmap and puts it in PictureBox1, replacing and disposing
' any previous image. DrawDosaHasiraTable sizes the picture box from pctWheelDeltaDivision. It
' then moves a single y cursor down in 14 px steps, drawing a header block, one 28 px band per row
' of BunkiJyouken, the table's vertical rules, and a legend block with its own rules. Captions
' come from ma.ml strings, and the legend switches to the font named by ma.mh.InsatuFont.
' vLastRange is set before any drawing because every horizontal rule reads it.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the check results into a new bitmap on PictureBox1: a five-line header, pctWheelDeltaDivision item rows,
    ''' then a legend for the three judgements. With pctWheelDeltaDivision = 0 the loop is skipped and only the header
    ''' and legend are drawn.
    ''' </summary>
    Private Sub DrawDosaHasiraTable()
        ' A runtime error resumes at the next statement, so a failed measure or draw skips only
        ' that step and the rest of the table is still drawn.
        On Error Resume Next
        Dim myBitmap As Bitmap   'イメージオブジェクトを作成する
        Dim myFont As Font
        Dim myGraph As System.Drawing.Graphics   'グラフィックの作成
        Dim myKi As Integer
        ' myNx is the running y coordinate that each text line is centred on and each rule is
        ' drawn at. myYx holds the top of the current block's vertical rules, and myVy holds the
        ' top of the legend body, where the divider at x = 80 begins.
        Dim myNx, myVy, myYx As Object
        Dim myNx1, myVy1 As Single
        Dim myFmt As StringFormat
        Dim mySize As SizeF

        Dim myStr As String = ""

        myFont = New System.Drawing.Font(ma.ml.Ό, 9.0!, System.Drawing.FontStyle.Regular)
        myFmt = New StringFormat

        ' Each item row takes 28 px. The last legend line lands at y = 320 + 28 * pctWheelDeltaDivision, so this
        ' height leaves 60 px below it. For example, 3 rows end at 404 in a 464 px image.
        PictureBox1.Height = 380 + 14 * pctWheelDeltaDivision * 2
        PictureBox1.Width = 744

        ' Horizontal lines run from x = 10 to 10 + vLastRange = 670. The legend's right border is
        ' hard-coded to 670, so it must move with this value.
        vLastRange = 660
        ' These checks stop a bitmap being created for a box too small to draw into.
        If PictureBox1.Width < 10 Then
            Exit Sub
        End If
        If PictureBox1.Height < 10 Then
            Exit Sub
        End If

        myBitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' The new bitmap is assigned before the old image is disposed, so PictureBox1 never holds
        ' a disposed image.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = myBitmap   'myBitmapをPictureBox1に設定する
        If oldImage IsNot Nothing Then oldImage.Dispose()
        myGraph = Drawing.Graphics.FromImage(PictureBox1.Image) 'イメージオブジェクトからグラフィックを作成する
        myGraph.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        myFont.Dispose()
        myFont = New System.Drawing.Font(ma.ml.Ό, 9.0!, System.Drawing.FontStyle.Regular)
        ' The table's top edge is at y = 40, and the five header text lines follow at 54, 68, 82,
        ' 96 and 110.
        myNx = 40
        myYx = myNx

        myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)
        myNx = myNx + 14
        myStr = ma.ml.kfx
        ' Text is centred on the given x and vertically on myNx. The x values 60, 160, 260 and 360
        ' are the midpoints of the 100 px columns that start at x = 10. Int floors, so a 37 px
        ' wide string centred at 60 starts at x = 42.
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 60 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        myStr = ma.ml.kfw
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 160 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqa
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 260 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        myStr = ma.ml.lqb
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 360 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lhp
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        ' The fifth column is left-aligned at x = 420, 10 px inside its left rule at 410, and its
        ' heading spans two lines.
        myNx1 = 420
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        myNx = myNx + 14
        myStr = ma.ml.lqc
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 420
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        ' The same string Ρ fills both the first and second columns on this line, lqd fills the
        ' third and fourth, and lqf does the same on the next line.
        myStr = ma.ml.Ρ
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 60 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 160 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        myStr = ma.ml.lqd
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 260 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 360 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqe
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 420
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        myNx = myNx + 14
        myStr = ma.ml.lqf
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 260 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 360 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqg
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 420
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)
        myNx = myNx + 14
        myStr = ma.ml.lqh
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 420
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        ' Rows are drawn from the last index to the first, so BunkiJyouken(pctWheelDeltaDivision - 1, ...) sits at the top.
        For myKi = pctWheelDeltaDivision - 1 To 0 Step -1
            ' Each row adds a rule 14 px below the previous text and puts its text 14 px further
            ' down. With 2 rows the rules fall at 124 and 152, and the text lines at 138 and 166.
            myNx = myNx + 14
            myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)
            myNx = myNx + 14

            ' Columns 0 and 1 pass through Val, so non-numeric text becomes 0. They are then
            ' formatted with ma.ml.lqi and right-aligned to x = 90 and 190, 20 px left of their
            ' columns' right rules.
            myStr = Format(Val(BunkiJyouken(myKi, 0)), ma.ml.lqi)
            mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
            myNx1 = 90 - Int(mySize.Width)
            myVy1 = myNx - Int(mySize.Height / 2)
            myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

            myStr = Format(Val(BunkiJyouken(myKi, 1)), ma.ml.lqi)
            mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
            myNx1 = 190 - Int(mySize.Width)
            myVy1 = myNx - Int(mySize.Height / 2)
            myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

            ' Columns 2 and 3 show lqj only for the value 1; any other value, including 0, shows
            ' lqk.
            If Val(BunkiJyouken(myKi, 2)) = 1 Then
                myStr = ma.ml.lqj
            Else
                myStr = ma.ml.lqk
            End If
            mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
            myNx1 = 260 - Int(mySize.Width / 2)
            myVy1 = myNx - Int(mySize.Height / 2)
            myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)


            If Val(BunkiJyouken(myKi, 3)) = 1 Then
                myStr = ma.ml.lqj
            Else
                myStr = ma.ml.lqk
            End If
            mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
            myNx1 = 360 - Int(mySize.Width / 2)
            myVy1 = myNx - Int(mySize.Height / 2)

            myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

            ' Column 4 maps 1 or 31 to lgl, 2 or 32 to lgo, 33 to lgr, and anything else to lql.
            ' lgl, lgo and lgr are the strings the legend explains below. The result is centred at
            ' 540, the midpoint of the 410 to 670 cell.
            If Val(BunkiJyouken(myKi, 4)) = 1 Or Val(BunkiJyouken(myKi, 4)) = 31 Then
                myStr = ma.ml.lgl 'OK2003/07/24
            ElseIf Val(BunkiJyouken(myKi, 4)) = 2 Or Val(BunkiJyouken(myKi, 4)) = 32 Then
                myStr = ma.ml.lgo
            ElseIf (Val(BunkiJyouken(myKi, 4)) = 33) Then
                myStr = ma.ml.lgr 'OK2003/07/24
            Else
                myStr = ma.ml.lql '2004-12-15(3)
            End If

            mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
            myNx1 = 540 - Int(mySize.Width / 2)
            myVy1 = myNx - Int(mySize.Height / 2)
            myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        Next
        ' This is the table's closing rule; with N rows it lies at y = 124 + 28N.
        myNx = myNx + 14
        myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)

        '縦線を引く
        myGraph.DrawLine(Pens.Black, 10, myYx, 10, myNx)
        ' The vertical rules run from the top edge at 40 (myYx) down to the closing rule. They
        ' divide the columns at 110, 210, 310 and 410 and end at 10 + vLastRange.
        myGraph.DrawLine(Pens.Black, 10 + 100, myYx, 10 + 100, myNx)
        myGraph.DrawLine(Pens.Black, 10 + 200, myYx, 10 + 200, myNx)
        myGraph.DrawLine(Pens.Black, 10 + 300, myYx, 10 + 300, myNx)
        myGraph.DrawLine(Pens.Black, 10 + 400, myYx, 10 + 400, myNx)
        myGraph.DrawLine(Pens.Black, 10 + vLastRange, myYx, 10 + vLastRange, myNx)

        ' A 14 px gap is left before the legend box, and myYx is reused as the legend's top so its
        ' outer rules start here.
        myNx = myNx + 14
        myYx = myNx
        myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)

        myFont.Dispose()
        ' The legend text uses the ma.mh.InsatuFont face instead of the ma.ml.Ό face used for the
        ' table.
        myFont = New System.Drawing.Font(ma.mh.InsatuFont, 9.0!, System.Drawing.FontStyle.Regular)
        myNx = myNx + 14
        myStr = ma.ml.lqm
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        ' The centres 192 and 522 place the heading over the two halves split by the rule at x =
        ' 375.
        myNx1 = 192 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqn
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 522 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        ' myVy marks the rule under the legend heading, so the divider at x = 80 starts here and
        ' does not cut through the heading.
        myVy = myNx
        myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)

        myNx = myNx + 14
        ' Each entry centres the judgement string in the 10 to 80 cell at x = 45, with description
        ' text at x = 90 and x = 385. The lgl and lgo entries take two lines each, and the lgr
        ' entry takes four.
        myStr = ma.ml.lgl
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 45 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqo
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 90
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqp
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 385
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myStr = ma.ml.lqq
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 385
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)

        myNx = myNx + 14
        myStr = ma.ml.lgo
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 45 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqr
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 90
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        ' The lqp string is reused as the right-hand text of the lgo entry.
        myStr = ma.ml.lqp
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 385
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myStr = ma.ml.lqs
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 385
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)

        myNx = myNx + 14
        myStr = ma.ml.lgr
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 45 - Int(mySize.Width / 2)
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqt
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 90
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqu
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 385
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myStr = ma.ml.lqv
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 90
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqw
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 385
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myStr = ma.ml.lqx
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 90
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myStr = ma.ml.lqy
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 385
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myStr = ma.ml.lqz
        mySize = myGraph.MeasureString(myStr, myFont, 1000, myFmt)
        myNx1 = 90
        myVy1 = myNx - Int(mySize.Height / 2)
        myGraph.DrawString(myStr, myFont, Brushes.Black, myNx1, myVy1)

        myNx = myNx + 14
        myGraph.DrawLine(Pens.Black, 10, myNx, 10 + vLastRange, myNx)

        '縦線を引く
        myGraph.DrawLine(Pens.Black, 10, myYx, 10, myNx)
        ' The rules at x = 10, 375 and 670 span the whole legend, while the one at 80 starts at
        ' myVy below the heading.
        myGraph.DrawLine(Pens.Black, 80, myVy, 80, myNx)
        myGraph.DrawLine(Pens.Black, 375, myYx, 375, myNx)
        myGraph.DrawLine(Pens.Black, 670, myYx, 670, myNx)
        ' The font and the Graphics are disposed here. The bitmap stays with PictureBox1 and is
        ' disposed when the next call replaces it.
        myFont.Dispose()
        myGraph.Dispose()
    End Sub

End Class
