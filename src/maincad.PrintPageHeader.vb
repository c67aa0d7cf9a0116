' Draws one header page onto a Graphics in millimetre units. It advances a page counter, derives
' left and top margins from offsets, and writes two small lines above the top margin. It then
' stamps one large gray string five times down the page, draws a centred title picked by two
' selector values, and optionally draws a page number near the bottom. When mh.ベタ基礎印刷Chk is set,
' the counter start, offsets and selectors come from mh; otherwise the class fields keep their
' values from earlier calls.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page counter kept across calls and copied back to mh.ベタ基礎印刷頁 on each call.
    ''' </summary>
    Private ije As Integer
    ''' <summary>
    ''' ikh and iki are horizontal and vertical offsets that shape the margins, and ikf is one of
    ''' the two title selectors.
    ''' </summary>
    Private ikf, ikh, iki As Integer
    Sub ヘッダー01作図(g As Graphics)

        Dim myPen As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush As New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim MojiSize As Single = 9
        Dim myFont As New Font(mh.InsatuFont, MojiSize, FontStyle.Regular)

        Dim mozi As String
        Dim textPosiX, textPosiY As Single

        Dim sf As New StringFormat()
        ' Every coordinate below is in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter

        ' In flag mode, counting resumes from the stored page so numbering continues from the last
        ' value there.
        If mh.ベタ基礎印刷Chk = True Then
            ije = mh.ベタ基礎印刷頁
        End If

        ' For example, a stored page of 3 becomes 4, which is both printed and stored.
        ije = ije + 1

        mh.ベタ基礎印刷頁 = ije

        If mh.ベタ基礎印刷Chk = False Then
            ' Offsets up to 5 shift the margin from 20, so ikh=2 gives PLeft 18, and any offset
            ' above 5 gives 15. Negative offsets widen it, so ikh=-3 gives 23.
            If ikh <= 5 Then
                mh.PLeft = 20 - ikh
            Else
                mh.PLeft = 15
            End If

            If iki <= 5 Then
                mh.PTop = 16 - iki
            Else
                mh.PTop = 11
            End If
        Else
            ' CInt rounds the stored offsets to whole millimetres.
            ikh = CInt(mh.ベタ基礎印刷PrOffsetX)
            iki = CInt(mh.ベタ基礎印刷PrOffsetY)


            If ikh <= 5 Then
                mh.PLeft = 20 - ikh
            Else
                mh.PLeft = 15
            End If

            If iki <= 5 Then
                mh.PTop = 16 - iki
            Else
                mh.PTop = 11
            End If

        End If

        ' Each font is disposed before its replacement so GDI handles are not leaked.
        myFont.Dispose()
        myFont = New Font(ml.Ό, 8, FontStyle.Regular)
        mozi = ml.nsp & mh.VERSION & ml.mfo
        textPosiX = mh.PLeft
        ' The two small lines sit 10 mm and 7 mm above the top margin.
        textPosiY = mh.PTop - 10
        g.DrawString(mozi, myFont, System.Drawing.Brushes.Black, textPosiX, textPosiY)

        mozi = Text工事名称.Text
        textPosiX = mh.PLeft
        textPosiY = mh.PTop - 7
        g.DrawString(mozi, myFont, System.Drawing.Brushes.Black, textPosiX, textPosiY)

        MojiSize = 72
        myFont.Dispose()
        myFont = New Font(ml.Ό, MojiSize, FontStyle.Bold)
        mozi = ml.nsq

        ' Measured once, so all five copies share one width and are centred on x=105.
        Dim mozi_size As SizeF = g.MeasureString(mozi, myFont, 5000, sf)
        textPosiX = 105 - mozi_size.Width / 2
        ' The copies are centred vertically at PTop+40, 90, 140, 190 and 240, 50 mm apart.
        textPosiY = mh.PTop + 40 - (mozi_size.Height) / 2

        g.DrawString(mozi, myFont, System.Drawing.Brushes.Gray, textPosiX, textPosiY)

        textPosiX = 105 - mozi_size.Width / 2
        textPosiY = mh.PTop + 90 - (mozi_size.Height) / 2

        g.DrawString(mozi, myFont, System.Drawing.Brushes.Gray, textPosiX, textPosiY)

        textPosiX = 105 - mozi_size.Width / 2
        textPosiY = mh.PTop + 140 - (mozi_size.Height) / 2

        g.DrawString(mozi, myFont, System.Drawing.Brushes.Gray, textPosiX, textPosiY)

        textPosiX = 105 - mozi_size.Width / 2
        textPosiY = mh.PTop + 190 - (mozi_size.Height) / 2

        g.DrawString(mozi, myFont, System.Drawing.Brushes.Gray, textPosiX, textPosiY)

        textPosiX = 105 - mozi_size.Width / 2
        textPosiY = mh.PTop + 240 - (mozi_size.Height) / 2

        g.DrawString(mozi, myFont, System.Drawing.Brushes.Gray, textPosiX, textPosiY)

        MojiSize = 12
        myFont.Dispose()
        myFont = New Font(mh.InsatuFont, MojiSize, FontStyle.Regular)
        ' If no selector pair matches, mozi still holds ml.nsq, and that string is drawn as the
        ' title.
        If mh.ベタ基礎印刷Chk = False Then
            If ikf = 1 And irr = 1 Then
                mozi = ml.nsr
            ElseIf ikf = 1 And irr = 2 Then
                mozi = ml.nss
            ElseIf ikf = 1 And irr = 3 Then
                mozi = ml.nst
            ElseIf ikf = 1 And irr = 4 Then
                mozi = ml.nsu
            ElseIf ikf = 2 And irr = 1 Then
                mozi = ml.nsv
            ElseIf ikf = 2 And irr = 2 Then
                mozi = ml.nsw
            ElseIf ikf = 2 And irr = 3 Then
                mozi = ml.nsx
            End If

        Else

            ' Flag mode overwrites ikf and irr, so later non-flag calls reuse these values.
            ikf = mh.ベタ基礎印刷NO
            irr = mh.ベタ基礎印刷MMkai

            If ikf = 1 And irr = 1 Then
                mozi = ml.nsr
            ElseIf ikf = 1 And irr = 2 Then
                mozi = ml.nss
            ElseIf ikf = 1 And irr = 3 Then
                mozi = ml.nst
            ElseIf ikf = 1 And irr = 4 Then
                mozi = ml.nsu
            ElseIf ikf = 2 And irr = 1 Then
                mozi = ml.nsv
            ElseIf ikf = 2 And irr = 2 Then
                mozi = ml.nsw
            ElseIf ikf = 2 And irr = 3 Then
                mozi = ml.nsx
            End If

        End If
        mozi_size = g.MeasureString(mozi, myFont, 1000, sf)
        ' Centred within 170 mm from the left margin, so a 50 mm wide title starts at PLeft+60.
        textPosiX = mh.PLeft + (170 - mozi_size.Width) / 2
        textPosiY = mh.PTop + 2
        g.DrawString(mozi, myFont, System.Drawing.Brushes.Black, textPosiX, textPosiY)

        ' The page number is centred at PLeft+90 with its bottom edge at PTop+275.
        If mh.ベタ基礎印刷頁有 Then
            MojiSize = 10.5
            myFont.Dispose()
            myFont = New Font(mh.InsatuFont, MojiSize, FontStyle.Regular)
            mozi = ml.nsy & CStr(ije) & ml.nsz
            mozi_size = g.MeasureString(mozi, myFont, 1000, sf)
            textPosiX = mh.PLeft + 90 - (mozi_size.Width) / 2
            textPosiY = mh.PTop + 275 - mozi_size.Height
            g.DrawString(mozi, myFont, System.Drawing.Brushes.Black, textPosiX, textPosiY)
        End If

        myFont.Dispose()
        sf.Dispose()
        myBrush.Dispose()
        myPen.Dispose()
    End Sub




End Class
