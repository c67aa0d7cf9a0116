' Draws the header and page decorations of one printed page onto a Graphics measured in
' millimetres. Insatu画面描画 derives the origin Pleft and PTop from the PG and 修正or確定 fields. It then
' writes a version line, the Komoku(0) line and, optionally, the Komoku(7) and Komoku(4) lines,
' and stamps one large gray string five times down the page. When page printing is checked, it
' also writes a page number. That number comes from the KouzaiCNT field, which survives between
' calls and advances once per drawn number, so pages must be drawn in order; 印刷済ページ and Haichiban
' can make it jump forward.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Dim 修正or確定 As Integer
    Dim PG As Integer

    Dim QQversion As Object
    Dim 印刷済ページ As Integer

    Dim Haichiban() As Object
    Dim 用紙サイズ As Object
    Dim 物件名印刷 As Object

    Dim TextString0 As String
    Dim TextString1 As String
    Dim Save購入MOJI As String

    ''' <summary>
    ''' Running page counter shared by successive calls to Insatu画面描画; it is read and then
    ''' incremented each time a page number is drawn.
    ''' </summary>
    Dim KouzaiCNT As Integer
    Private Sub Insatu画面描画(ByVal e As System.Drawing.Graphics)
        Dim PenBW As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim mojisize As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim fo As New System.Drawing.StringFormat

        Dim MojiFont As System.Drawing.Font
        Dim FontSize As Single
        Dim MojiY As Single, MojiX As Single
        FontSize = 9
        MojiFont = New System.Drawing.Font(InsatuFont, FontSize, FontStyle.Regular)

        Dim moji As String
        Dim ms As SizeF


        ' From here on, every coordinate and size is in millimetres, including the 410 and 210
        ' widths used for centring.
        e.PageUnit = System.Drawing.GraphicsUnit.Millimeter

        ' PG values up to 5 shift the left margin: PG=3 gives 20 - 3 = 17 mm, and PG=0 gives 20
        ' mm. Any value above 5 is fixed at 15 mm.
        If PG <= 5 Then
            Pleft = 20 - PG
        Else
            Pleft = 15
        End If
        ' Same rule for the top margin: 修正or確定=2 gives 16 - 2 = 14 mm, and values above 5 give 11
        ' mm.
        If 修正or確定 <= 5 Then
            PTop = 16 - 修正or確定
        Else
            PTop = 11
        End If

        ' Moving the origin 4 mm left here shifts everything drawn afterwards, not only the
        ' centred page number.
        If Check頁印刷中央下.Checked Then
            Pleft -= 4
        End If

        moji = ""
        moji = ml.VERSIONNAMEL() + Mid(mh.VERSION, 5)

        ' Val returns 0 for zero or non-numeric text, so only a numeric, non-zero QQversion
        ' replaces the default leading name.
        If Val(QQversion) = 0 Then
            TextString0 = ml.VERSIONNAME() + moji + VERSIONSUB + ml.VERSIONNAMER()
        Else
            TextString0 = QQversion & ml.VERSIONNAMEL() & moji & VERSIONSUB & ml.VERSIONNAMER()
        End If

        ' Only KeisanHoho 11 or 12 adds a suffix. With 12, a 建物重量選択3Chk outside 1 to 3 adds
        ' nothing.
        If KeisanHoho = 11 Then
            If 建物重量選択Chk = True Then
                TextString0 &= ml.VERSIONNAMEhigasi
            Else
                TextString0 &= ml.VERSIONNAMEhokudo
            End If
        ElseIf KeisanHoho = 12 Then
            If 建物重量選択3Chk = 1 Then
                TextString0 &= ml.VERSIONNAMEnishi
            ElseIf 建物重量選択3Chk = 2 Then
                TextString0 &= ml.VERSIONNAMEhigasi
            ElseIf 建物重量選択3Chk = 3 Then
                TextString0 &= ml.VERSIONNAMEminami
            End If
        End If

        FontSize = 8
        MojiFont = New System.Drawing.Font(InsatuFont, FontSize, FontStyle.Regular)

        MojiX = Pleft
        ' With 用紙サイズ = 1.4, the header block starts 5 mm lower relative to PTop than otherwise.
        ' Lines are 3 mm apart in both cases.
        If 用紙サイズ = 1.4 Then
            MojiY = PTop - 5
        Else
            MojiY = PTop - 10
        End If

        e.DrawString(TextString0, MojiFont, Brushes.Black, MojiX, MojiY)

        TextString0 = Komoku(0)
        MojiX = Pleft
        If 用紙サイズ = 1.4 Then
            MojiY = PTop - 2
        Else
            MojiY = PTop - 7
        End If
        e.DrawString(TextString0, MojiFont, Brushes.Black, MojiX, MojiY)

        If 物件名印刷 = 1 Then
            If Komoku(7) <> "" Then
                TextString0 = ml.VERSIONNAMEsiyou & Komoku(7)
                MojiX = Pleft
                If 用紙サイズ = 1.4 Then
                    MojiY = PTop + 1
                Else
                    MojiY = PTop - 4
                End If
                e.DrawString(TextString0, MojiFont, Brushes.Black, MojiX, MojiY)
            End If

            ' The Komoku(4) line takes the slot below the Komoku(7) line when that one was
            ' printed. Otherwise it moves up into the Komoku(7) slot.
            If Komoku(4) <> "" Then
                TextString0 = ml.VERSIONNAMEkouji & Komoku(4)
                If Komoku(7) <> "" Then
                    If 用紙サイズ = 1.4 Then
                        MojiY = PTop + 4
                    Else
                        MojiY = PTop - 1
                    End If
                Else
                    If 用紙サイズ = 1.4 Then
                        MojiY = PTop + 1
                    Else
                        MojiY = PTop - 4
                    End If
                End If

                MojiX = Pleft
                e.DrawString(TextString0, MojiFont, Brushes.Black, MojiX, MojiY)
            End If
        End If


        If 用紙サイズ = 1.4 Then
            FontSize = 72
            MojiFont = New System.Drawing.Font(ml.SyokaiFont, FontSize, FontStyle.Bold)

            TextString1 = ml.VERSIONNAMEtorikumi()
            ms = e.MeasureString(TextString1, MojiFont, 5000, fo)
            ' 410 \ 2 is the integer 205. Subtracting half the measured width centres the text.
            ' The single measurement is reused for all five rows, which sit 50 mm apart from PTop
            ' + 40 to PTop + 240.
            MojiX = (410 \ 2) - (ms.Width / 2)
            MojiY = PTop + 40 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            MojiX = (410 \ 2) - (ms.Width / 2)
            MojiY = PTop + 90 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            MojiX = (410 \ 2) - (ms.Width / 2)
            MojiY = PTop + 140 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            MojiX = (410 \ 2) - (ms.Width / 2)
            MojiY = PTop + 190 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            Save購入MOJI = TextString1

            MojiX = (410 \ 2) - (ms.Width / 2)
            MojiY = PTop + 240 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

        Else
            FontSize = 72
            MojiFont = New System.Drawing.Font(ml.SyokaiFont, FontSize, FontStyle.Bold)

            TextString1 = ml.VERSIONNAMEhensyuu()
            ms = e.MeasureString(TextString1, MojiFont, 5000, fo)
            MojiX = (210 \ 2) - (ms.Width / 2)
            MojiY = PTop + 40 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            MojiX = (210 \ 2) - (ms.Width / 2)
            MojiY = PTop + 90 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            MojiX = (210 \ 2) - (ms.Width / 2)
            MojiY = PTop + 140 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            Save購入MOJI = TextString1

            MojiX = (210 \ 2) - (ms.Width / 2)
            MojiY = PTop + 190 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

            MojiX = (210 \ 2) - (ms.Width / 2)
            MojiY = PTop + 240 - (ms.Height / 2)
            e.DrawString(TextString1, MojiFont, Brushes.Gray, MojiX, MojiY)

        End If

        FontSize = 10.5
        MojiFont = New System.Drawing.Font(InsatuFont, FontSize, FontStyle.Regular)

        'ページ印刷
        If Checkページ印刷.Checked Then
            ' Three cases can jump the counter forward, and only when the target exceeds
            ' KouzaiCNT: page 31 with Haichiban(1), and page 32 with Haichiban(30) + 1. For
            ' example, with KouzaiCNT=2 and Haichiban(1)=4, the page shows 4 and the counter ends
            ' at 5 after the increment below.
            If 印刷済ページ = 31 And Check平面図.Checked = True And ((Haichiban(1) > 0)) And ((Haichiban(1) > KouzaiCNT)) Then
                TextString0 = ml.VERSIONNAMEheimen & Haichiban(1)
                KouzaiCNT = Haichiban(1)
            ElseIf 印刷済ページ = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And (Haichiban(30) + 1 > 0) And (Haichiban(30) + 1 > KouzaiCNT) Then
                ' Because + binds tighter than &, the number appended is Haichiban(30) + 1, not
                ' the text followed by a literal 1.
                TextString0 = ml.VERSIONNAMEheimen & Haichiban(30) + 1
                KouzaiCNT = Haichiban(30) + 1
            ElseIf 印刷済ページ = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And (Haichiban(30) + 1 > 0) And (Haichiban(30) + 1 > KouzaiCNT) Then
                TextString0 = ml.VERSIONNAMEheimen & Haichiban(30) + 1
                KouzaiCNT = Haichiban(30) + 1
            ElseIf Check表紙.Checked = True Then
                TextString0 = ml.VERSIONNAMEheimen & KouzaiCNT
            Else
                ' Fix(Val(...)) turns blank, non-numeric, zero or negative input into the raw
                ' count. Otherwise the numbering is offset, so a count of 3 with start 5 prints 3
                ' + 5 - 1 = 7. Here + is evaluated before &.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    TextString0 = ml.VERSIONNAMEheimen & KouzaiCNT
                Else
                    TextString0 = ml.VERSIONNAMEheimen & KouzaiCNT + Fix(Val(Text印刷開始番号.Text)) - 1
                End If
            End If
            ' The increment happens after every drawn number, whichever branch chose it.
            KouzaiCNT += 1
            If Check頁印刷中央下.Checked = True Then
                TextString0 = TextString0 + ml.VERSIONNAMEtotal
                ms = e.MeasureString(TextString0, MojiFont, 1000, fo)
                ' The centred number's midpoint sits at Pleft + 90 when 用紙サイズ = 1, otherwise at
                ' Pleft + 180. Its bottom edge rests at PTop + 275.
                If 用紙サイズ = 1 Then
                    MojiX = (Pleft + 90) - (ms.Width / 2)
                Else
                    MojiX = (Pleft + 180) - (ms.Width / 2)
                End If

                MojiY = PTop + 275 - ms.Height
                e.DrawString(TextString0, MojiFont, Brushes.Black, MojiX, MojiY)
            Else
                ms = e.MeasureString(TextString0, MojiFont, 1000, fo)
                If 用紙サイズ = 1 Then
                    ' Without centring, the number is right-aligned so that its right edge lands
                    ' at Pleft + 175 or Pleft + 385, 10 mm above PTop.
                    MojiX = (Pleft + 175) - (ms.Width)
                Else
                    MojiX = (Pleft + 385) - (ms.Width)
                End If
                MojiY = PTop - 10
                e.DrawString(TextString0, MojiFont, Brushes.Black, MojiX, MojiY)
            End If

        End If

    End Sub

End Class
