' The form fills ListBox8 with memo lines chosen from mh.WorkStyle, the wall-specification radio
' buttons and several mh flags, and it also holds a routine that can end the application. Each of
' the three list builders first clears ListBox8, then adds a heading entry for the work style
' followed by detail entries, and finally shows the list. They all share ListBox8, so whichever
' builder runs last decides what it contains. ListJikugumiKabeMemo and ListWakugumiKabeMemo handle
' work styles 8 to 17, using fixed ml entries or an element of mh.WakuKabeSiyoList.
' ListTokusyuKabeYoso handles styles 40 to 59, reading one row of mh.KabeYoso and sizing the
' list's width from the byte length of that row's text.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless mh.stuvvxy is true. When it is true, it marks the shutdown in mh and
    ''' asks WinForms to close every form and stop the message loops.
    ''' </summary>
    Private Sub tet()

        '-------------------------------------------------------------------------------
        '　機能：ソフト停止　　
        '　引数：              
        '　戻値：              
        '-------------------------------------------------------------------------------

        If mh.stuvvxy Then
            ' The flag is set before Application.Exit because that call raises the closing events
            ' of open forms while it runs, so their handlers can already read AP終了Chk as true.
            mh.AP終了Chk = True
            Application.Exit()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Builds the list from fixed ml entries: one heading per work style, then one to three entries
    ''' picked by the first checked Radio壁仕様 button. Where a choice depends on TutinuriKABEChk, the
    ''' set flag gives ml.ш or ml.ю as the last entry and the cleared flag gives ml.щ. Where it
    ''' depends on Tekkin9Chk, the set flag gives ml.pjo or ml.ё and the cleared flag gives ml.ы or
    ''' ml.ђ.
    ''' </summary>
    Private Sub ListJikugumiKabeMemo()

        '-------------------------------------------------------------------------------
        '　機能：ListBox8に表示する壁量計算メモを作成する　　
        '　引数：              
        '　戻値：              
        '-------------------------------------------------------------------------------

        ListBox8.Items.Clear()


        ' Only styles 8 to 17 are matched. Any other value leaves the list empty, though it is
        ' still made visible at the end.
        If mh.WorkStyle = 8 Then


            ListBox8.Items.Add(ml.к)

            ' With no radio buttons involved, style 8 adds just one entry after the heading, and
            ' that entry is decided by the TutinuriKABEChk flag alone.
            If mh.TutinuriKABEChk = True Then
                ListBox8.Items.Add(ml.ш)
            Else
                ListBox8.Items.Add(ml.щ)
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 9 Then

            ListBox8.Items.Add(ml.л)

            ' The buttons are tested in ElseIf order, so only the first checked one counts. If
            ' none is checked, the list holds the heading alone.
            If Radio壁仕様1.Checked Then

                If mh.Tekkin9Chk = True Then
                    ListBox8.Items.Add(ml.pjo)
                Else
                    ListBox8.Items.Add(ml.ы)
                End If
            ElseIf Radio壁仕様2.Checked Then
                ListBox8.Items.Add(ml.ь)
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 10 Then

            ListBox8.Items.Add(ml.м)

            If Radio壁仕様1.Checked Then

                ListBox8.Items.Add(ml.э)

            ElseIf Radio壁仕様2.Checked Then

                ListBox8.Items.Add(ml.ь)

            ElseIf Radio壁仕様3.Checked Then

                ' The Tekkin9Chk entry is added in both arms, and TutinuriKABEChk only picks the
                ' trailing entry. For example, Tutinuri set with Tekkin9 cleared gives ml.м, ml.ы,
                ' ml.ю.
                If mh.TutinuriKABEChk = True Then

                    If mh.Tekkin9Chk = True Then
                        ListBox8.Items.Add(ml.pjo)
                    Else
                        ListBox8.Items.Add(ml.ы)
                    End If

                    ListBox8.Items.Add(ml.ю)
                Else

                    If mh.Tekkin9Chk = True Then
                        ListBox8.Items.Add(ml.pjo)
                    Else
                        ListBox8.Items.Add(ml.ы)
                    End If

                    ListBox8.Items.Add(ml.щ)

                End If

            ElseIf Radio壁仕様4.Checked Then

                ' Both arms start with ml.ь, and the flag only swaps the second entry.
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 11 Then

            ListBox8.Items.Add(ml.н)

            If Radio壁仕様1.Checked Then
                ListBox8.Items.Add(ml.я)

            ElseIf Radio壁仕様2.Checked Then

                ' Here Tekkin9Chk chooses between ml.ё and ml.ђ rather than the ml.pjo and ml.ы
                ' pair used by styles 9 and 10.
                If mh.Tekkin9Chk = True Then
                    ListBox8.Items.Add(ml.ё)
                Else
                    ListBox8.Items.Add(ml.ђ)
                End If

            ElseIf Radio壁仕様3.Checked Then
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様4.Checked Then

                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.щ)

                End If

            ElseIf Radio壁仕様5.Checked Then

                ' Same pattern as radio 4 of style 10: ml.ь followed by the flag-dependent
                ' trailing entry.
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)

                End If


            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 12 Then

            ListBox8.Items.Add(ml.о)

            If Radio壁仕様1.Checked Then
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様2.Checked Then

                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様3.Checked Then
                ' Mirrors radio 3 of style 10 but with the ml.ё and ml.ђ pair. For example, both
                ' flags cleared gives ml.о, ml.ђ, ml.щ.
                If mh.TutinuriKABEChk = True Then

                    If mh.Tekkin9Chk = True Then
                        ListBox8.Items.Add(ml.ё)
                    Else
                        ListBox8.Items.Add(ml.ђ)
                    End If

                    ListBox8.Items.Add(ml.ю)
                Else
                    If mh.Tekkin9Chk = True Then
                        ListBox8.Items.Add(ml.ё)
                    Else
                        ListBox8.Items.Add(ml.ђ)
                    End If

                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様4.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様5.Checked Then
                ' Neither flag is consulted here, so the two entries are fixed.
                ListBox8.Items.Add(ml.э)
                ListBox8.Items.Add(ml.ь)
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 13 Then

            ListBox8.Items.Add(ml.п)

            If Radio壁仕様1.Checked Then
                ListBox8.Items.Add(ml.ѓ)
            ElseIf Radio壁仕様2.Checked Then
                ListBox8.Items.Add(ml.є)
            ElseIf Radio壁仕様3.Checked Then
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様4.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様5.Checked Then
                ListBox8.Items.Add(ml.я)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様6.Checked Then
                ' Three detail entries. Only the last one depends on TutinuriKABEChk.
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様7.Checked Then
                ListBox8.Items.Add(ml.э)
                ListBox8.Items.Add(ml.ь)
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 14 Then

            ListBox8.Items.Add(ml.р)

            ' Style 14 has eight radio choices, and for most of them TutinuriKABEChk only changes
            ' the final entry.
            If Radio壁仕様1.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ѓ)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.ѓ)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様2.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.є)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.є)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様3.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様4.Checked Then
                ' In this one branch the flag also changes the first entry: ml.я when set, ml.ѕ
                ' when cleared.
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.ѕ)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様5.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様6.Checked Then
                ListBox8.Items.Add(ml.э)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様7.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様8.Checked Then
                ListBox8.Items.Add(ml.ь)
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 15 Then

            ListBox8.Items.Add(ml.с)

            ' Style 15 reuses the same entries as the styles above, combined differently across
            ' eight buttons.
            If Radio壁仕様1.Checked Then
                ListBox8.Items.Add(ml.і)
            ElseIf Radio壁仕様2.Checked Then
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様3.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様4.Checked Then
                ListBox8.Items.Add(ml.э)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様5.Checked Then
                ListBox8.Items.Add(ml.є)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様6.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様7.Checked Then
                ListBox8.Items.Add(ml.я)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様8.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 16 Then

            ListBox8.Items.Add(ml.т)

            ' Style 16 checks only five buttons, so a checked Radio壁仕様6 or later leaves just the
            ' heading.
            If Radio壁仕様1.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.і)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.і)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様2.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様3.Checked Then
                ListBox8.Items.Add(ml.я)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様4.Checked Then
                ListBox8.Items.Add(ml.є)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様5.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.э)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            End If
            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 17 Then

            ListBox8.Items.Add(ml.у)

            ' Style 17 is the only style that uses ml.ї and ml.ј.
            If Radio壁仕様1.Checked Then
                ListBox8.Items.Add(ml.ї)
            ElseIf Radio壁仕様2.Checked Then
                ListBox8.Items.Add(ml.ј)
            ElseIf Radio壁仕様3.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ш)
                Else
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様4.Checked Then
                ListBox8.Items.Add(ml.ѓ)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様5.Checked Then
                ListBox8.Items.Add(ml.є)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様6.Checked Then
                If mh.TutinuriKABEChk = True Then
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.ю)
                Else
                    ListBox8.Items.Add(ml.я)
                    ListBox8.Items.Add(ml.ь)
                    ListBox8.Items.Add(ml.щ)
                End If
            ElseIf Radio壁仕様7.Checked Then
                ListBox8.Items.Add(ml.я)
                ListBox8.Items.Add(ml.ь)
            ElseIf Radio壁仕様8.Checked Then
                ListBox8.Items.Add(ml.і)
                ListBox8.Items.Add(ml.ь)
            End If

        End If

        ' Shown unconditionally, even when only the heading or nothing at all was added.
        ListBox8.Visible = True
    End Sub

    ''' <summary>
    ''' Pairs the same per-style heading with one element of mh.WakuKabeSiyoList at index WorkStyle
    ''' minus 8, so style 12 reads index 4. Radio buttons and flags play no part here. Index 9 is
    ''' read for style 17, so the list needs at least ten elements.
    ''' </summary>
    Private Sub ListWakugumiKabeMemo()

        '-------------------------------------------------------------------------------
        '　機能：ListBox8に枠内壁量計算メモを記述する　　
        '　引数：              
        '　戻値：              
        '-------------------------------------------------------------------------------

        ListBox8.Items.Clear()

        ' As in the other builder, an unmatched style leaves the list empty but visible.
        If mh.WorkStyle = 8 Then

            ListBox8.Items.Add(ml.к)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(0))

            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 9 Then

            ListBox8.Items.Add(ml.л)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(1))


            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 10 Then

            ListBox8.Items.Add(ml.м)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(2))

            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 11 Then

            ListBox8.Items.Add(ml.н)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(3))

            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 12 Then

            ListBox8.Items.Add(ml.о)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(4))


            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 13 Then

            ListBox8.Items.Add(ml.п)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(5))


            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 14 Then

            ListBox8.Items.Add(ml.р)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(6))


            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 15 Then

            ListBox8.Items.Add(ml.с)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(7))


            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 16 Then

            ListBox8.Items.Add(ml.т)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(8))


            '--------------------------------------------------------------------------------
        ElseIf mh.WorkStyle = 17 Then

            ListBox8.Items.Add(ml.у)
            ListBox8.Items.Add(mh.WakuKabeSiyoList(9))


        End If


        ListBox8.Visible = True

    End Sub

    ''' <summary>
    ''' Reads row WorkStyle minus 40 of mh.KabeYoso. The first memo line shows column 6 and an
    ''' adjusted value taken from column 6, 8 or 13, depending on columns 9 and 14 and on
    ''' TokusyuKabeNkeisanChk. Columns 0 to 2 each add a text line when non-empty, and the longest
    ''' of them in bytes picks the list's width.
    ''' </summary>
    Private Sub ListTokusyuKabeYoso()

        '-------------------------------------------------------------------------------
        '　機能：ListBox8に外壁伏の計算要素を記述する
        '　引数：              
        '　戻値：              
        '-------------------------------------------------------------------------------

        Dim ja As Integer
        ' ja, jb and jc collect the byte lengths of text columns 0, 1 and 2. je and jf hold the
        ' two numbers on the first memo line.
        Dim jb As Integer
        Dim jc As Integer
        Dim jd As Integer
        Dim je As Single
        Dim jf As Single

        jd = 0
        je = 0
        jf = 0
        ja = 0
        jb = 0
        jc = 0

        ' The list is cleared before the range checks, so an out-of-range style returns with
        ' ListBox8 emptied and its visibility left unchanged.
        ListBox8.Items.Clear()

        ' Maps styles 40 to 59 onto rows 0 to 19. For example, style 43 reads row 3.
        jd = Val(mh.WorkStyle) - 40
        If jd < 0 Then Exit Sub
        If jd > 19 Then Exit Sub


        ' je is always the raw column 6 value, whatever adjusted value jf ends up holding.
        je = Val(mh.KabeYoso(jd, 6))

        ' Nothing is listed unless column 6 is positive. A zero or blank cell gives an empty but
        ' visible list.
        If Val(mh.KabeYoso(jd, 6)) > 0 Then

            ' First rule, applied when column 6 exceeds 5 and column 14 equals 1. If column 9
            ' equals 1, jf takes the larger of columns 6 and 13; otherwise it takes column 6. For
            ' example, 7, 1, 1 and 9 give jf 9, while column 13 of 6 gives jf 7.
            If Val(mh.KabeYoso(jd, 6)) > 5 And Val(mh.KabeYoso(jd, 14)) = 1 Then '14>>LayerB

                If Val(mh.KabeYoso(jd, 9)) = 1 And Val(mh.KabeYoso(jd, 6)) < Val(mh.KabeYoso(jd, 13)) Then
                    jf = Val(mh.KabeYoso(jd, 13))
                Else
                    jf = Val(mh.KabeYoso(jd, 6))
                End If

            ElseIf mh.TokusyuKabeNkeisanChk = True And Val(mh.KabeYoso(jd, 8)) > 5 And Val(mh.KabeYoso(jd, 9)) = 0 Then '９行目の詳細判定追加
                jf = Val(mh.KabeYoso(jd, 8))
            ElseIf Val(mh.KabeYoso(jd, 9)) = 1 And Val(mh.KabeYoso(jd, 6)) < Val(mh.KabeYoso(jd, 13)) Then
                jf = Val(mh.KabeYoso(jd, 13))
            Else
                jf = Val(mh.KabeYoso(jd, 6))
            End If

            ' Both numbers are formatted with the same ml.kfa pattern, so they show the same
            ' precision.
            ListBox8.Items.Add(ml.ф & Format(je, ml.kfa) & ml.pjn & Format(jf, ml.kfa))

            Dim wordtxt As String

            ' Each non-empty text column adds its own prefixed line and records its byte length.
            ' An empty column adds nothing and leaves its length at 0.
            If mh.KabeYoso(jd, 0) <> "" Then
                wordtxt = mh.KabeYoso(jd, 0)
                ListBox8.Items.Add(ml.ц & mh.KabeYoso(jd, 0))
                ja = mh.StringByteLength.LenB(wordtxt)
            End If
            If mh.KabeYoso(jd, 1) <> "" Then
                wordtxt = mh.KabeYoso(jd, 1)
                ListBox8.Items.Add(ml.ц & mh.KabeYoso(jd, 1))
                jb = mh.StringByteLength.LenB(wordtxt)
            End If
            If mh.KabeYoso(jd, 2) <> "" Then
                wordtxt = mh.KabeYoso(jd, 2)
                ListBox8.Items.Add(ml.ц & mh.KabeYoso(jd, 2))
                jc = mh.StringByteLength.LenB(wordtxt)
            End If

            ' These two comparisons leave ja holding the largest of the three byte lengths.
            If ja < jb Then
                ja = jb
            End If
            If ja < jc Then
                ja = jc
            End If
            ' The width switches at 20 bytes. For example, lengths 12, 24 and 0 give a maximum of
            ' 24, so the width becomes 430.
            If ja <= 20 Then
                ListBox8.Width = 200
            Else
                ListBox8.Width = 430
            End If
        End If

        ' Reached for every in-range row, whether or not column 6 produced any lines.
        ListBox8.Visible = True

    End Sub

End Class
