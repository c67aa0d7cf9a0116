' Draws the header of each printed page and, when the print form closes, hands control back to the
' main form and stores the print settings. DrawPageHeader works in millimetres. It derives the
' margins PLeft and PTop from ZureX and ZureY, writes a block of text at the top left, repeats a
' large gray string five times down the page, and writes a page number. The page number comes from
' StairSS, which persists between calls and grows by one for each header drawn, so numbering
' depends on the order in which pages are printed. insatu_FormClosing re-enables the main form's
' menus and panels, restores JikuHyoji, and copies control states and stored fields into
' KankyoSettei slots 60 and 400–415.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copied back into JikuHyoji when the form closes.
    ''' </summary>
    Dim JikuHyojiBk As Integer
    Dim PrintKoji As Integer
    ''' <summary>
    ''' ZureX and ZureY shift the header margins only when they are 5 or less.
    ''' </summary>
    Dim ZureX As Integer
    Dim ZureY As Integer
    Dim BeCHECK As Object
    Dim Nchk As Object
    Dim dsS As Object
    Dim dsM As Object
    Dim dsL As Object
    Dim StrComboBox6 As Object
    ''' <summary>
    ''' Running page counter: it goes up once per header drawn and can jump forward to a Prints
    ''' value.
    ''' </summary>
    Dim StairSS As Integer
    Dim Prints() As Object
    Dim csBIKI As Object
    ''' <summary>
    ''' Compared with 1.4 and 1 to choose between two sets of layout positions.
    ''' </summary>
    Dim PaperBairitsu As Object
    Dim PrintMicrochk As Object
    Dim StrVersion As String
    Dim SukashiMoji As String
    Dim strKizyName2 As String


    Private Sub DrawPageHeader(ByVal g As System.Drawing.Graphics)

        Dim FontMS0 As Font
        Dim FontSize0 As Single
        Dim myBrush As Drawing.SolidBrush
        Dim myPen As Drawing.Pen = New Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        myBrush = New Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        FontSize0 = 9
        FontMS0 = New System.Drawing.Font(InsatuFont, FontSize0, FontStyle.Regular)

        Dim sF As Single
        Dim sf2 As Single
        Dim sFormat As New StringFormat()

        ' All coordinates below are millimetres, so constants such as 105, 205 and 275 are page
        ' positions in mm.
        g.PageUnit = GraphicsUnit.Millimeter

        ' For example, ZureX = 3 gives PLeft = 17 and ZureX = -2 gives 22. Any value of 5 or more
        ' gives 15, so the left margin never goes below 15 mm.
        If ZureX <= 5 Then
            PLeft = 20 - ZureX
        Else
            PLeft = 15
        End If

        ' Same rule for the top: ZureY = 2 gives PTop = 14, and the top margin never goes below 11
        ' mm.
        If ZureY <= 5 Then
            PTop = 16 - ZureY
        Else
            PTop = 11
        End If

        ' With the page number centred at the bottom, the whole header moves 4 mm left.
        If Check頁印刷中央下.Checked = True Then
            PLeft = PLeft - 4
        End If

        Dim sriz As Drawing.SizeF    'グラフィックの幅と高さを保持する構造体を宣言

        ' 左上に印刷する---------------------------------------------------------------------

        Dim StrArray As String = ""
        ' VERSION is used from its fifth character onward.
        StrArray = ml.Λҹ() & Mid(mh.VERSION, 5)

        ' Val returns 0 for empty or non-numeric text, so in that case the ml.nsp() prefix is used
        ' instead of the combo text.
        If Val(StrComboBox6) = 0 Then
            StrVersion = ml.nsp() & StrArray & VERSIONSUB & ml.mfo()
        Else
            StrVersion = StrComboBox6 & ml.ΛҺ() & StrArray & VERSIONSUB & ml.mfo()
        End If

        ' A suffix is added only for KeisanHoho 11 or 12. A 建物重量選択3Chk value outside 1–3 adds
        ' nothing.
        If KeisanHoho = 11 Then
            If 建物重量選択Chk = True Then
                StrVersion = StrVersion & ml.Λһ()
            Else
                StrVersion = StrVersion & ml.ΛӘ()
            End If
        ElseIf KeisanHoho = 12 Then
            If 建物重量選択3Chk = 1 Then
                StrVersion = StrVersion & ml.Λә()
            ElseIf 建物重量選択3Chk = 2 Then
                StrVersion = StrVersion & ml.ΛӨ()
            ElseIf 建物重量選択3Chk = 3 Then
                StrVersion = StrVersion & ml.Λө()
            End If
        End If

        FontSize0 = 8
        FontMS0 = New System.Drawing.Font(InsatuFont, FontSize0, FontStyle.Regular)
        sF = PLeft
        ' In the 1.4 layout the text lines sit 5 mm lower than in the other layout. Lines are
        ' spaced 3 mm apart in both.
        If PaperBairitsu = 1.4 Then
            sf2 = PTop - 5
        Else
            sf2 = PTop - 10
        End If
        g.DrawString(StrVersion, FontMS0, Drawing.Brushes.Black, sF, sf2)

        '2行目
        StrVersion = Komoku(0)
        sF = PLeft
        If PaperBairitsu = 1.4 Then
            sf2 = PTop - 2
        Else
            sf2 = PTop - 7
        End If
        g.DrawString(StrVersion, FontMS0, Drawing.Brushes.Black, sF, sf2)

        ' Up to two extra lines appear only when PrintMicrochk is 1. When Komoku(7) is empty, the
        ' Komoku(4) line moves up into its slot, so no blank row is left.
        If PrintMicrochk = 1 Then
            If Komoku(7) <> "" Then

                StrVersion = ml.sne() & Komoku(7)
                sF = PLeft
                If PaperBairitsu = 1.4 Then
                    sf2 = PTop + 1
                Else
                    sf2 = PTop - 4
                End If

                g.DrawString(StrVersion, FontMS0, Drawing.Brushes.Black, sF, sf2)
            End If


            If Komoku(4) <> "" Then
                StrVersion = ml.snf() & Komoku(4)

                If Komoku(7) <> "" Then
                    If PaperBairitsu = 1.4 Then
                        sf2 = PTop + 4
                    Else
                        sf2 = PTop - 1
                    End If

                Else
                    If PaperBairitsu = 1.4 Then
                        sf2 = PTop + 1
                    Else
                        sf2 = PTop - 4
                    End If

                End If
                sF = PLeft
                g.DrawString(StrVersion, FontMS0, Drawing.Brushes.Black, sF, sf2)

            End If
        End If


        ' The 72 pt bold gray string is centred on x = 205 mm in the 1.4 layout or x = 105 mm
        ' otherwise. It is drawn at PTop+40, +90, +140, +190 and +240, each minus half its height.
        ' For example, a 25 mm height puts the first copy's top at PTop+27.5.
        If PaperBairitsu = 1.4 Then

            FontSize0 = 72

            FontMS0 = New System.Drawing.Font(ml.Ό(), FontSize0, FontStyle.Bold)

            ''サイズを計算

            SukashiMoji = ml.sng()

            ' The large layout width keeps the measured string on one line, so the centring uses
            ' its full width.
            sriz = g.MeasureString(SukashiMoji, FontMS0, 5000, sFormat)

            '位置を指定し、描画する

            sF = CSng((205 - (sriz.Width / 2)))
            sf2 = PTop + 40 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            sF = CSng((205 - (sriz.Width / 2)))
            sf2 = PTop + 90 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            sF = CSng((205 - (sriz.Width / 2)))
            sf2 = PTop + 40 + 100 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            sF = CSng((205 - (sriz.Width / 2)))
            sf2 = PTop + 40 + 150 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            ' strKizyName2 keeps the gray string after the header is drawn.
            strKizyName2 = SukashiMoji

            sF = CSng((205 - (sriz.Width / 2)))
            sf2 = PTop + 40 + 200 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

        Else

            FontSize0 = 72
            FontMS0 = New System.Drawing.Font(ml.Ό(), FontSize0, FontStyle.Bold)

            ''サイズを計算

            SukashiMoji = ml.nsq()

            sriz = g.MeasureString(SukashiMoji, FontMS0, 5000, sFormat)

            '位置を指定し、描画する

            sF = CSng((105 - (sriz.Width / 2)))
            sf2 = PTop + 40 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            sF = CSng((105 - (sriz.Width / 2)))
            sf2 = PTop + 90 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            sF = CSng((105 - (sriz.Width / 2)))
            sf2 = PTop + 40 + 100 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            strKizyName2 = SukashiMoji

            sF = CSng((105 - (sriz.Width / 2)))
            sf2 = PTop + 40 + 150 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

            sF = CSng((105 - (sriz.Width / 2)))
            sf2 = PTop + 40 + 200 - (sriz.Height / 2)
            g.DrawString(SukashiMoji, FontMS0, Drawing.Brushes.Gray, sF, sf2)

        End If

        'ページ番号を印刷する

        FontSize0 = 10.5
        FontMS0 = New System.Drawing.Font(InsatuFont, FontSize0, FontStyle.Regular)

        ' When page printing is off, StairSS is not advanced.
        If Checkページ印刷.Checked = True Then

            ' When PrintKoji is 31 or 32 and the matching boxes are checked, the counter jumps
            ' forward to Prints(1) or Prints(30)+1, but only if that value is positive and greater
            ' than the current count. For example, Prints(1) = 5 and StairSS = 3 prints page 5 and
            ' leaves StairSS at 6.
            If PrintKoji = 31 And Check平面図.Checked = True And Prints(1) > 0 And Prints(1) > StairSS Then
                StrVersion = ml.nsy() & Prints(1)

                StairSS = Prints(1)

            ElseIf PrintKoji = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And Prints(30) + 1 > 0 And Prints(30) + 1 > StairSS Then

                ' Same jump as the branch above, using Prints(30)+1.
                StrVersion = ml.nsy() & Prints(30) + 1

                StairSS = Prints(30) + 1

            ElseIf PrintKoji = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And Prints(30) + 1 > 0 And Prints(30) + 1 > StairSS Then

                StrVersion = ml.nsy() & Prints(30) + 1

                StairSS = Prints(30) + 1

            ElseIf Check表紙.Checked = True Then
                ' With the cover page checked, or no positive start number entered, the raw
                ' counter is printed.
                StrVersion = ml.nsy() & StairSS
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                StrVersion = ml.nsy() & StairSS
            Else
                ' Otherwise the entered start number offsets the count: a start of 3 with StairSS
                ' = 1 prints 3.
                StrVersion = ml.nsy() & StairSS + Fix(Val(Text印刷開始番号.Text)) - 1
            End If

            ' Advanced after every numbered page, including after a jump.
            StairSS = StairSS + 1

            ' Centred mode centres the text on PLeft+90 (scale 1) or PLeft+180 (any other scale,
            ' 1.4 included), with its bottom at PTop+275.
            If Check頁印刷中央下.Checked = True Then
                StrVersion = StrVersion & ml.nsz()
                sriz = g.MeasureString(StrVersion, FontMS0, 1000, sFormat)

                If PaperBairitsu = 1 Then
                    sF = PLeft + 90 - (sriz.Width / 2)
                Else
                    sF = PLeft + 180 - (sriz.Width / 2)
                End If

                sf2 = PTop + 275 - sriz.Height
                g.DrawString(StrVersion, FontMS0, Drawing.Brushes.Black, sF, sf2)
            Else
                ' Otherwise the number is right-aligned at PLeft+175 or PLeft+385, on the same row
                ' as the first header line of the non-1.4 layout.
                sriz = g.MeasureString(StrVersion, FontMS0, 1000, sFormat)

                If PaperBairitsu = 1 Then
                    sF = PLeft + 175 - sriz.Width
                Else
                    sF = PLeft + 385 - sriz.Width
                End If
                sf2 = PTop - 10
                g.DrawString(StrVersion, FontMS0, Drawing.Brushes.Black, sF, sf2)
            End If
        End If

    End Sub


    Private Sub insatu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim buff As String = ""

        ' Re-enables the main form's menus, panels and board when the print form closes.
        My.Forms.maincad.ファイルToolStripMenuItem.Enabled = True
        ' The history menu comes back only when KOJIFOLDACount is above zero.
        If KOJIFOLDACount > 0 Then
            My.Forms.maincad.読込履歴ToolStripMenuItem.Enabled = True
        End If
        My.Forms.maincad.編集ToolStripMenuItem.Enabled = True
        My.Forms.maincad.通り芯編集ToolStripMenuItem.Enabled = True
        My.Forms.maincad.表示ToolStripMenuItem.Enabled = True
        My.Forms.maincad.印刷ToolStripMenuItem.Enabled = True
        My.Forms.maincad.環境設定ToolStripMenuItem.Enabled = True
        My.Forms.maincad.ヘルプToolStripMenuItem.Enabled = True
        ' DoEvents processes pending window messages before the panels and board are re-enabled.
        Application.DoEvents()
        My.Forms.maincad.Panel入力状態.Enabled = True
        My.Forms.maincad.GroupBox1.Enabled = True
        My.Forms.maincad.GroupBox2.Enabled = True
        My.Forms.maincad.ToolStrip1.Enabled = True
        My.Forms.maincad.main_bord.Enabled = True

        ' Restores the display setting held in JikuHyojiBk.
        JikuHyoji = JikuHyojiBk

        InsatuFormChk = False

        ' The trimmed printer name is saved both to KankyoSettei(60) and to Pinsatu.
        KankyoSettei(60) = Trim(Comboプリンター.Text)

        Pinsatu = KankyoSettei(60)


        ' Check boxes are stored as 1 or 0, while slot 401 keeps the tray combo text as typed.
        If Check給紙方法.Checked = False Then
            KankyoSettei(400) = 0
        Else
            KankyoSettei(400) = 1
        End If

        KankyoSettei(401) = Combo給紙.Text

        ' Slots 402–408 take the stored field values unchanged, not the current control states.
        KankyoSettei(402) = dsS
        KankyoSettei(403) = dsM
        KankyoSettei(404) = dsL

        KankyoSettei(405) = BeCHECK

        KankyoSettei(406) = Nchk

        KankyoSettei(407) = csBIKI

        KankyoSettei(408) = PrintMicrochk


        If Check金物数量.Checked = True Then
            KankyoSettei(409) = 1
        Else
            KankyoSettei(409) = 0
        End If


        If Check壁倍率表示.Checked = True Then
            KankyoSettei(410) = 1
        Else
            KankyoSettei(410) = 0
        End If

        If CheckＮ値表示.Checked = True Then
            KankyoSettei(411) = 1
        Else
            KankyoSettei(411) = 0
        End If

        If Check室名表示.Checked = True Then
            KankyoSettei(412) = 1
        Else
            KankyoSettei(412) = 0
        End If
        If Check頁印刷中央下.Checked = True Then
            KankyoSettei(413) = 1
        Else
            KankyoSettei(413) = 0
        End If

        If Checkズレ修正.Checked = True Then
            KankyoSettei(414) = 1
        Else
            KankyoSettei(414) = 0
        End If

        ' Slot 415 holds one of two ml strings rather than a number.
        If Radio柱負担一部.Checked = True Then
            KankyoSettei(415) = ml.StrHashiraIchibu()
        Else
            KankyoSettei(415) = ml.StrHashiraSubete()
        End If


        ' The main form's Timer2 runs only when JidoHozonChk is True.
        If JidoHozonChk = True Then
            My.Forms.maincad.Timer2.Enabled = True
        Else
            My.Forms.maincad.Timer2.Enabled = False
        End If

        ' Returns focus to the main form after closing.
        My.Forms.maincad.Activate()

    End Sub

End Class
