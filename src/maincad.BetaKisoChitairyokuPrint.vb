' Renders one printed page summarising simple weight and load inputs held in this form's controls.
' The page has a version and project header, repeated large gray text, an optional page number, a
' title, a ruled table of labels and values, and conditional notes under the table. The single
' method reads margins and options from the shared mh object and display strings from ml. It walks
' down the page with a running y coordinate, drawing each row and remembering a few row heights so
' the vertical rules can be drawn last. The page counter in mh is advanced on every call, and any
' runtime error switches to a handler that draws one large gray message instead of the rest of the
' table.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing


Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Print offsets in millimetres used to shift the margins. They are read in the simple print
    ''' when f印刷オフセット is set. The detailed-print branch overwrites them from mh, so a later simple
    ''' print with the flag set reuses those copied values.
    ''' </summary>
    Private 印刷オフセットX As Single
    Private 印刷オフセットY As Single
    ''' <summary>
    ''' When False, the simple print ignores both offsets and uses a fixed 15 mm left margin and 10
    ''' mm top margin.
    ''' </summary>
    Private f印刷オフセット As Boolean

    '** 簡易ベタ基礎数値の印刷（２０１６．９．２２）
    Sub プリンタ簡易ベタ基礎地耐力出力(ByVal g As Graphics)
        Dim 印刷モード As Integer
        Dim hlf As Single
        Dim obg1 As String
        Dim f As Integer
        ' Pen widths are in page units, so once PageUnit is millimetres the widths 0.3 and 0.1
        ' used below give 0.3 mm and 0.1 mm rules.
        Dim objPen As New System.Drawing.Pen( _
            ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' fs is a font size in points. Fonts stay in points even after the page unit changes, but
        ' MeasureString results come back in millimetres, so measured sizes can be mixed directly
        ' with the layout offsets.
        Dim fs As Single = 9
        Dim objFont As New Font(mh.InsatuFont, fs, FontStyle.Regular)
        Dim sz As SizeF
        Dim sf As New StringFormat
        Dim h1 As Single
        Dim L1, gx As Single
        ' ZZ, Syo and YY hold y positions captured while walking down the table: the frame top,
        ' the grid top and the top of the per-floor divider. They are Object, so CSng converts
        ' them back when the final rules are drawn.
        Dim ZZ, Syo, YY As Object


        ' h1 starts at 0 but is only read for the roof-block divider, and that divider is drawn
        ' under the same 簡易屋根軒勾配Chk condition that sets h1.
        f = 0 : h1 = 0

        ' From here, any runtime error jumps to PRTERR, which abandons the rest of the table and
        ' draws a single large gray message. Anything already drawn stays on the page.
        On Error GoTo PRTERR

        ' All coordinates below are millimetres, which is why the table uses literal offsets such
        ' as 180 for its width and 105 as the centre line of the gray text.
        g.PageUnit = GraphicsUnit.Millimeter

        ' Komoku(0) receives the project-name text box here and is printed in the header a few
        ' lines below.
        Komoku(0) = Text工事名称.Text
        ' Margin rules, with worked values. The simple print without offsets uses 15 and 10. With
        ' offsets, X up to 5 maps to 20 - X (X = 3 gives 17, X = 5 gives 15, X = -2 gives 22), and
        ' anything above 5 falls back to 15. Y up to 5 maps to 16 - Y (Y = 4 gives 12), and
        ' anything above 5 falls back to 11. Both formulas meet their fallback exactly at 5, so
        ' the margin does not jump there.
        If mh.ベタ基礎印刷Chk = False Then
            If f印刷オフセット = False Then
                PLeft = 15
                PTop = 10
            Else
                If 印刷オフセットX <= 5 Then
                    PLeft = 20 - 印刷オフセットX
                Else
                    PLeft = 15
                End If
                If 印刷オフセットY <= 5 Then
                    PTop = 16 - 印刷オフセットY
                Else
                    PTop = 11
                End If
            End If
        Else
            ' 詳細ベタ基礎印刷用
            印刷オフセットX = mh.ベタ基礎印刷PrOffsetX
            印刷オフセットY = mh.ベタ基礎印刷PrOffsetY
            ' Detailed print always applies the offset rule, using offsets copied from mh into the
            ' fields. It is the only path that sets 印刷モード.
            If 印刷オフセットX <= 5 Then
                PLeft = 20 - 印刷オフセットX
            Else
                PLeft = 15
            End If
            If 印刷オフセットY <= 5 Then
                PTop = 16 - 印刷オフセットY
            Else
                PTop = 11
            End If
            印刷モード = 3
        End If

        '2014/05/27
        objFont.Dispose() : objFont = New Font(ml.Ό(), 8, FontStyle.Regular)
        ' The version header and project name are drawn above the table's top margin, at PTop - 10
        ' and PTop - 7. With PTop = 10 they land at 0 mm and 3 mm.
        Call g.DrawString(ml.nsp() & mh.VERSION & ml.mfo(), objFont, Brushes.Black, CSng(PLeft), CSng(PTop - 10))
        Call g.DrawString(Komoku(0), objFont, Brushes.Black, CSng(PLeft), CSng(PTop - 7))


        '******************************************************************************
        '' 2014/05
        '2014/05/27
        objFont.Dispose() : objFont = New Font(ml.Ό(), 72, FontStyle.Bold)
        ' Large bold gray text is drawn five times, centred on x = 105, with vertical centres 50
        ' mm apart from PTop + 40 to PTop + 240 (50, 100 … 250 mm when PTop is 10). It is drawn
        ' before the table so the black content paints over it. The size is measured once and
        ' reused because neither the string nor the font changes between the five calls.
        obg1 = ml.nsq()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = 105 - sz.Width / 2
        L1 = PTop + 40 - sz.Height / 2
        Call g.DrawString(obg1, objFont, Brushes.Gray, CSng(gx), CSng(L1))
        '
        gx = 105 - sz.Width / 2
        L1 = PTop + 90 - sz.Height / 2
        Call g.DrawString(obg1, objFont, Brushes.Gray, CSng(gx), CSng(L1))
        '
        gx = 105 - sz.Width / 2
        L1 = PTop + 140 - sz.Height / 2
        Call g.DrawString(obg1, objFont, Brushes.Gray, CSng(gx), CSng(L1))
        '
        gx = 105 - sz.Width / 2
        L1 = PTop + 190 - sz.Height / 2
        Call g.DrawString(obg1, objFont, Brushes.Gray, CSng(gx), CSng(L1))
        '
        gx = 105 - sz.Width / 2
        L1 = PTop + 240 - sz.Height / 2
        Call g.DrawString(obg1, objFont, Brushes.Gray, CSng(gx), CSng(L1))

        ' In detailed mode the page counter is first resynchronised from mh. In either mode it is
        ' then incremented and written back, so mh.ベタ基礎印刷頁 = 3 prints page 4 and leaves 4 for the
        ' next page.
        If mh.ベタ基礎印刷Chk Then
            ベタ基礎印刷頁 = mh.ベタ基礎印刷頁
        End If
        ベタ基礎印刷頁 = ベタ基礎印刷頁 + 1
        mh.ベタ基礎印刷頁 = ベタ基礎印刷頁

        ' The page number is centred 90 mm right of mh.PLeft, with its bottom edge 275 mm below
        ' mh.PTop. These positions are read from mh rather than from the PLeft and PTop set in
        ' this method.
        If mh.ベタ基礎印刷頁有 Then
            '頁番号
            objFont.Dispose() : objFont = New Font(mh.InsatuFont, 10.5, FontStyle.Regular)
            obg1 = ml.nsy() & CStr(ベタ基礎印刷頁) & ml.nsz()
            sz = g.MeasureString(obg1, objFont, 1000, sf)
            gx = mh.PLeft + 90 - sz.Width / 2
            L1 = mh.PTop + 275 - sz.Height
            Call g.DrawString(obg1, objFont, Brushes.Black, CSng(gx), CSng(L1))
        End If

        '工事名
        '2014/05/27
        fs = 12
        ' Each font change disposes the previous Font before replacing it, so only one font object
        ' is held at a time. The title is centred across the 180 mm table width: a 40 mm wide
        ' title starts at PLeft + 70.
        objFont.Dispose() : objFont = New Font(mh.InsatuFont, fs, FontStyle.Regular)
        obg1 = ml.nxj()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = PLeft + (180 - sz.Width) / 2
        L1 = PTop + 2
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        fs = 9
        objFont.Dispose() : objFont = New Font(mh.InsatuFont, fs, FontStyle.Regular)
        objPen.Width = 0.1
        ' hlf is the running y coordinate for the whole table. ZZ keeps the table top so the outer
        ' frame's side rules can be drawn from it at the end.
        hlf = PTop + 10 : ZZ = hlf

        objPen.Width = 0.3
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(PLeft + 180), CSng(hlf))
        objPen.Width = 0.1

        ' Rows follow the same step pattern. Advance 2.5 mm to the row centre, draw text centred
        ' vertically with L1 = hlf - height / 2, then advance 2.5 mm to the next rule, giving 5 mm
        ' rows.
        hlf = hlf + 2.5
        '2014/05/27
        obg1 = ml.tqw()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 3)
        L1 = hlf - sz.Height / 2
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ' Syo records the rule under the heading row. The column dividers drawn later start here
        ' so they do not cut through the heading.
        hlf = hlf + 2.5 : Syo = hlf
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(180 + PLeft), CSng(hlf))

        ' The column-header row is 7.5 mm tall, because two 7pt unit lines sit at hlf and hlf +
        ' 2.5. The 9pt captions therefore use hlf + 1.25 to centre between them, which is Syo +
        ' 3.75.
        hlf = hlf + 2.5
        '2014/05/27
        '建物用途
        If mh.建物用途Chk = True Then
            obg1 = ml.ntd()
        Else
            obg1 = ml.ªΤ()
        End If
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 3.0)
        L1 = CSng(hlf + 1.25 - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        '階の名称
        '2014/05/27
        obg1 = ml.lhq()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 50 - sz.Width / 2)
        L1 = CSng(hlf + 1.25 - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            '2014/05/27
            obg1 = ml.lhr()
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 70 - sz.Width / 2)
            L1 = CSng(hlf + 1.25 - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        '' 2014/05
        '2014/05/27
        '階高
        obg1 = ml.nte()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        ' Right-group captions start at x = 83, 3 mm inside the x = 80 divider, matching the PLeft
        ' + 3 inset used in the left group.
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf + 1.25 - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ' 2014/05
        fs = 7

        objFont.Dispose() : objFont = New Font(mh.InsatuFont, fs, FontStyle.Regular)
        '階高（単位
        '2014/05/27
        obg1 = ml.ntf()
        ' The 7pt unit lines are centred at x = 130, between the dividers at 120 and 140.
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 130 - sz.Width / 2)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        hlf = hlf + 2.5
        '2014/05/27
        '重量面積（単位
        obg1 = ml.ntg()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 130 - sz.Width / 2)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ' 2014/05
        fs = 9

        objFont.Dispose() : objFont = New Font(mh.InsatuFont, fs, FontStyle.Regular)

        '2014/05/27
        hlf = hlf + 2.5
        ' Rules in the upper block stop at x = 140, leaving the 140 to 180 area for notes drawn at
        ' x = 141.
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(140 + PLeft), CSng(hlf))

        hlf = hlf + 2.5
        obg1 = ml.nth()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 3)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''階高
        '2014/05/27
        obg1 = Format(Val(Text簡易重量１階階高.Text), ml.lmt())
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 57 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            '
            '2014/05/27
            obg1 = Format(Val(Text簡易重量２階階高.Text), ml.lmt())
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 77 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        ''ｔａｂ罫線移動
        '2014/05/27
        obg1 = ml.nti()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        obg1 = Text簡易重量太陽Ｐ荷重.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        '' 2014/05
        If mh.簡易屋根軒勾配Chk = True Then
            If Combo簡易重量太陽光.Text = ml.mma() Then
                '2014/05/27
                obg1 = ml.nap()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 141)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        End If

        '2014/05/27
        hlf = hlf + 2.5
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(140 + PLeft), CSng(hlf))


        '1階床面積（旧）
        hlf = hlf + 2.5
        obg1 = ml.ntj()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 3)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        obg1 = Format(Val(Text簡易重量１階床面積.Text), ml.kfa())
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 57 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            '
            '2014/05/26
            obg1 = Format(Val(Text簡易重量２階床面積.Text), ml.kfa())
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 77 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        ' 2014/05
        '2014/05/27
        '屋根仕上（旧
        '2014/05/27
        obg1 = ml.ntk()
        ' This changes the form's own label, not just the printout, so the replacement stays on
        ' screen and later prints see the new text.
        If Label簡易重量屋根仕上.Text = ml.mlu() Then
            Label簡易重量屋根仕上.Text = obg1
        End If
        obg1 = ml.ntl() & Label簡易重量屋根仕上.Text

        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        '' 2014/05
        obg1 = Text簡易重量屋根荷重.Text


        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.簡易屋根軒勾配Chk = True Then
            ' An empty combo prints nothing, and the three listed choices map to their own
            ' strings. Text matching none of them leaves obg1 holding the roof-finish string built
            ' above, and that string is then drawn at x = 141.
            If Combo簡易重量屋根仕様.Text = "" Then
                obg1 = ""
            ElseIf Combo簡易重量屋根仕様.Text = ml.mlu() Then
                obg1 = ml.nam()
            ElseIf Combo簡易重量屋根仕様.Text = ml.mlv() Then
                obg1 = ml.nan()
            ElseIf Combo簡易重量屋根仕様.Text = ml.mlw() Then
                obg1 = ml.nao()
            End If
            '
            '2014/05/27
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 141)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        hlf = hlf + 2.5
        '2014/05/27
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(140 + PLeft), CSng(hlf))

        ''１階短辺
        hlf = hlf + 2.5
        '2014/05/27
        obg1 = ml.ntm()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 3)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        obg1 = Format(Val(Text簡易重量１階短辺.Text), ml.lmt())
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 57 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            '
            '2014/05/27
            obg1 = Format(Val(Text簡易重量２階短辺.Text), ml.lmt())
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 77 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        '' 2014/05
        '2014/05/27
        '天井断熱
        obg1 = ml.ntn()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''天井断熱
        obg1 = Text簡易重量天井断熱荷重.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        hlf = hlf + 2.5
        '2014/05/27
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(140 + PLeft), CSng(hlf))

        ''１階長辺
        hlf = hlf + 2.5
        '2014/05/27
        obg1 = ml.nto()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 3)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''長辺
        obg1 = Format(Val(Text簡易重量１階長辺.Text), ml.lmt())
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 57 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            '
            obg1 = Format(Val(Text簡易重量２階長辺.Text), ml.lmt())
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 77 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        ''床荷重
        obg1 = ml.lun()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        obg1 = Text簡易重量床荷重.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        hlf = hlf + 2.5
        ' This rule spans to 140. The x = 60 divider is drawn from Syo down to here, so it bounds
        ' only the upper block rows.
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(PLeft + 140), CSng(hlf))
        Call g.DrawLine(objPen, CSng(PLeft + 60), CSng(Syo), CSng(PLeft + 60), CSng(hlf))

        ''外気開口率
        hlf = hlf + 2.5
        '2014/05/27
        obg1 = ml.ntp()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 3)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        obg1 = Text簡易重量外壁開口率.Text & ml.ntq()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 60 - sz.Width / 2)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''上階積載
        '2014/05/27
        obg1 = ml.ntr()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        obg1 = Text簡易重量床積載1.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        '' 2014/05
        fs = 7
        ' A 7pt font from ml.ntc() is used for a small note placed at hlf - 2.5. That puts it on
        ' the rule above this row, in the 140 to 180 area.
        objFont.Dispose() : objFont = New Font(ml.ntc(), fs, FontStyle.Regular)
        '2014/05/27
        obg1 = ml.nts()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 141)
        L1 = CSng(hlf - 2.5 - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        '2014/05/27
        objFont.Dispose() : objFont = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        '上階積載
        hlf = hlf + 2.5
        ' This rule spans the full width. The x = 40 divider drawn from Syo ends here, closing the
        ' left block above.
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(180 + PLeft), CSng(hlf))
        Call g.DrawLine(objPen, CSng(40 + PLeft), CSng(Syo), CSng(40 + PLeft), CSng(hlf))

        '（単位1
        hlf = hlf + 2.5
        obg1 = ml.ntt()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        obg1 = Text簡易重量床積載2.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        '' 2014/05
        objFont.Dispose() : objFont = New Font(mh.InsatuFont, 7, FontStyle.Regular)
        ' Small 7pt text centred at x = 160 in the rightmost area.
        obg1 = ml.ntu()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 160 - sz.Width / 2)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        objFont.Dispose() : objFont = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        '上階積載
        hlf = hlf + 2.5
        ' 積載3罫線
        YY = hlf
        ' YY stores this rule's height so the x = 160 divider between the per-floor columns starts
        ' here. The left part of the rule, 0 to 80, is drawn only when the roof option is on; with
        ' the option off, the left area below stays open.
        Call g.DrawLine(objPen, CSng(80 + PLeft), CSng(hlf), CSng(180 + PLeft), CSng(hlf))


        '屋根軒出

        ' 2014/05
        If mh.簡易屋根軒勾配Chk = True Then
            Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(80 + PLeft), CSng(hlf))
        End If
        '
        hlf = hlf + 2.5
        ' Left-hand roof rows from here down to the coefficient row are each gated by
        ' mh.簡易屋根軒勾配Chk, while right-hand rows always print. hlf advances either way, so both
        ' halves stay aligned.
        If mh.簡易屋根軒勾配Chk = True Then
            '屋根軒出
            obg1 = ml.ntv()
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 3)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        '2014/05/27
        '屋根軒出（単位
        objFont.Dispose() : objFont = New Font(mh.InsatuFont, 7, FontStyle.Regular)
        ' The 7pt unit caption and the 9pt floor captions at x = 150 and 170 head the per-floor
        ' columns, which are right-aligned at 157 and 177.
        obg1 = ml.ntw()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 130 - sz.Width / 2)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        objFont.Dispose() : objFont = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        ''１階
        obg1 = ml.lhq()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 150 - sz.Width / 2)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            obg1 = ml.lhr()
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 170 - sz.Width / 2)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If


        ' 軒出罫線移動
        hlf = hlf + 2.5
        '2014/05/27
        Call g.DrawLine(objPen, CSng(80 + PLeft), CSng(hlf), CSng(180 + PLeft), CSng(hlf))
        ' 2014/05
        If mh.簡易屋根軒勾配Chk = True Then
            Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(80 + PLeft), CSng(hlf))
            ' h1 records the top of the roof block's x = 40 divider. It is set only under the roof
            ' option, the same condition that later draws that divider.
            h1 = hlf
        End If
        '
        hlf = hlf + 2.5
        If mh.簡易屋根軒勾配Chk = True Then
            '勾配１/
            '2014/05/27
            obg1 = ml.ntx()
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 3)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            ''勾配
            obg1 = Text簡易建物軒出.Text
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 60 - sz.Width / 2)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        '2014/05/27
        obg1 = ml.nty() & Label簡易重量外壁仕上.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''外壁荷重
        obg1 = Text簡易重量外壁荷重.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''１階
        obg1 = Label簡易重量外壁荷重１階.Text
        ' Per-floor values are right-aligned at 157 and 177, inside the 140 to 160 and 160 to 180
        ' cells. The second value is drawn only when mh.Kaidate is 1.
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 157 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            obg1 = Label簡易重量外壁荷重２階.Text
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 177 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        ''勾配罫線
        hlf = hlf + 2.5
        ' *************************************************
        Call g.DrawLine(objPen, CSng(80 + PLeft), CSng(hlf), CSng(180 + PLeft), CSng(hlf))
        ' 2014/05
        If mh.簡易屋根軒勾配Chk = True Then
            Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(80 + PLeft), CSng(hlf))
        End If
        '
        hlf = hlf + 2.5
        If mh.簡易屋根軒勾配Chk = True Then
            '勾配
            '2014/05/27
            obg1 = ml.ntz()
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 3)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            '
            obg1 = Text簡易建物屋根勾配.Text
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 60 - sz.Width / 2)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If
        ''天井断熱開口
        obg1 = ml.nua()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''開口荷重
        obg1 = Text簡易重量壁断熱荷重.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        ' ml.nxk() is drawn at x = 140, just after the value column that ends at 137.
        obg1 = ml.nxk()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 140)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ''１階
        obg1 = Label簡易重量壁断熱荷重１階.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 157 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            obg1 = Label簡易重量壁断熱荷重２階.Text
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 177 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If
        ''面積割増補正
        hlf = hlf + 2.5
        ' *************************************************
        Call g.DrawLine(objPen, CSng(80 + PLeft), CSng(hlf), CSng(180 + PLeft), CSng(hlf))
        ' 2014/05
        If mh.簡易屋根軒勾配Chk = True Then
            Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(80 + PLeft), CSng(hlf))
        End If
        '
        hlf = hlf + 2.5
        If mh.簡易屋根軒勾配Chk = True Then
            '面積割増補正
            If Check簡易屋根面積割増補正.Checked = True Then
                obg1 = ml.nub()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
                '
                obg1 = Label簡易屋根面積割増補正1.Text
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 60 - sz.Width / 2)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            Else
                obg1 = ml.nuc()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
                obg1 = Label簡易屋根面積割増係数.Text
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 60 - sz.Width / 2)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        End If

        ''１階
        obg1 = ml.nud()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        obg1 = Text簡易重量開口部荷重.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        obg1 = Label簡易重量開口部荷重１階.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 157 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            obg1 = Label簡易重量開口部荷重２階.Text
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 177 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        '軒出係数
        hlf = hlf + 2.5
        ' *************************************************
        Call g.DrawLine(objPen, CSng(80 + PLeft), CSng(hlf), CSng(180 + PLeft), CSng(hlf))
        ' 2014/05
        If mh.簡易屋根軒勾配Chk = True Then
            Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(80 + PLeft), CSng(hlf))
        End If
        '
        hlf = hlf + 2.5
        If mh.簡易屋根軒勾配Chk = True Then
            '軒出係数
            If Check簡易屋根面積割増補正.Checked = True Then
                obg1 = ml.nxl()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
                '
                obg1 = Label簡易屋根面積割増補正2.Text
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 60 - sz.Width / 2)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            Else
                obg1 = ml.nxm()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
                '
                obg1 = Label簡易屋根軒出係数2.Text
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 60 - sz.Width / 2)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        End If

        ''１階
        obg1 = ml.nug()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 83)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        ' The ml.nuh() string is prefixed to the wall-load text, and the combined string is
        ' right-aligned at 137, so a longer prefix extends it further left.
        obg1 = ml.nuh() & Text簡易重量内壁荷重.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 137 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)

        obg1 = Label簡易重量内壁荷重１階.Text
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = CSng(PLeft + 157 - sz.Width)
        L1 = CSng(hlf - sz.Height / 2)
        Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        '
        If mh.Kaidate = 1 Then
            obg1 = Label簡易重量内壁荷重２階.Text
            sz = g.MeasureString(obg1, objFont, 5000, sf)
            gx = CSng(PLeft + 177 - sz.Width)
            L1 = CSng(hlf - sz.Height / 2)
            Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
        End If

        ' Closing the table: a 0.3 mm bottom rule and side rules from ZZ form the outer frame.
        ' Then 0.1 mm dividers are drawn at 80, 120 and 140 from Syo, at 160 from YY, and at 40
        ' from h1 when the roof option is on, all ending at this final hlf.
        hlf = hlf + 2.5
        '2014/05/27
        objPen.Width = 0.3
        Call g.DrawLine(objPen, CSng(PLeft), CSng(hlf), CSng(PLeft + 180), CSng(hlf))
        Call g.DrawLine(objPen, CSng(PLeft), CSng(ZZ), CSng(PLeft), CSng(hlf))
        Call g.DrawLine(objPen, CSng(180 + PLeft), CSng(ZZ), CSng(180 + PLeft), CSng(hlf))

        objPen.Width = 0.1
        Call g.DrawLine(objPen, CSng(80 + PLeft), CSng(Syo), CSng(80 + PLeft), CSng(hlf))
        Call g.DrawLine(objPen, CSng(120 + PLeft), CSng(Syo), CSng(120 + PLeft), CSng(hlf))
        Call g.DrawLine(objPen, CSng(140 + PLeft), CSng(Syo), CSng(140 + PLeft), CSng(hlf))
        Call g.DrawLine(objPen, CSng(160 + PLeft), CSng(YY), CSng(160 + PLeft), CSng(hlf))
        ' 軒出罫線
        If mh.簡易屋根軒勾配Chk = True Then
            Call g.DrawLine(objPen, CSng(40 + PLeft), CSng(h1), CSng(40 + PLeft), CSng(hlf))
        End If

        ' 2014/05
        If mh.Kaidate = 0 Then
            ' Each note below the table first moves down 4 mm, so notes stack in order. With
            ' mh.Kaidate = 0, the ml.nxg() note appears only when Text簡Ｒ小屋荷重 equals 0.42. With
            ' mh.Kaidate = 1, it appears only when neither Text簡Ｒ小屋荷重 nor Text簡１小屋荷重 equals 0.42.
            ' The comparison is exact on Val results, so "0.420" matches and "0.4201" does not.
            If Val(Text簡Ｒ小屋荷重.Text) = 0.42 Then
                hlf = hlf + 4
                obg1 = ml.nxg()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        ElseIf mh.Kaidate = 1 Then
            If Not (Val(Text簡Ｒ小屋荷重.Text) = 0.42 Or Val(Text簡１小屋荷重.Text) = 0.42) Then
                hlf = hlf + 4
                obg1 = ml.nxg()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        End If

        ' 2014/05

        If mh.Kaidate = 1 Then
            ' With mh.Kaidate = 1, the ml.nxh() note is added unless Text簡２バ荷重 equals exactly
            ' 0.52; the empty Then branch is the matching case.
            If Val(Text簡２バ荷重.Text) = 0.52 Then
            Else
                hlf = hlf + 4
                obg1 = ml.nxh()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        End If

        ' 2014/05
        If mh.Kaidate = 0 Then
            ' The ml.nxi() note checks Text簡２床荷重 when mh.Kaidate is 0 and Text簡１床荷重 when it is 1,
            ' and appears whenever the value is not exactly 0.51. Kaidate values other than 0 and
            ' 1 skip all three notes.
            If Val(Text簡２床荷重.Text) = 0.51 Then
            Else
                hlf = hlf + 4
                obg1 = ml.nxi()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        ElseIf mh.Kaidate = 1 Then
            If Val(Text簡１床荷重.Text) = 0.51 Then
            Else
                hlf = hlf + 4
                obg1 = ml.nxi()
                sz = g.MeasureString(obg1, objFont, 5000, sf)
                gx = CSng(PLeft + 3)
                L1 = CSng(hlf - sz.Height / 2)
                Call g.DrawString(obg1, objFont, Brushes.Black, gx, L1)
            End If
        End If

        ' Exit Sub keeps normal completion from falling into the error handler; both paths dispose
        ' the pen, brush, string format and font.
        objFont.Dispose() : objPen.Dispose() : myBrush.Dispose() : sf.Dispose()
        Exit Sub
PRTERR:

        '** 0714go
        fs = 72
        ' On the error path the font is rebuilt at 72pt bold, and the ml.nxn() message is centred
        ' at x = 105 and PTop + 140, the middle of the five gray text positions.
        objFont.Dispose() : objFont = New Font(ml.Ό(), fs, FontStyle.Bold)
        obg1 = ml.nxn()
        sz = g.MeasureString(obg1, objFont, 5000, sf)
        gx = 105 - sz.Width / 2
        L1 = PTop + 140 - sz.Height / 2
        Call g.DrawString(obg1, objFont, Brushes.Gray, gx, L1)
        objFont.Dispose() : objPen.Dispose() : myBrush.Dispose() : sf.Dispose()
    End Sub

End Class
