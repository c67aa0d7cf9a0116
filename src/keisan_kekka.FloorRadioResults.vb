' Shows one floor's wall-quantity results on the keisan_kekka form whenever one of the three floor
' radio buttons changes. The handler finds the floor from the button that raised the event, then
' works out the ratio verdicts, the counts over the threshold and the summary tables from arrays
' and flags in mh. Display strings and format patterns come from ml, and the calculation options
' come from controls on My.Forms.maincad. The two required-amount sources (plain or Seino_) and
' the 性能表示 flag decide which rows and tables are filled. The form fields kaidan, repdan and
' kakudan2 carry counts from one call to the next, so warning boxes can be shown on some events
' and held back on others.
Imports Microsoft.VisualBasic.PowerPacks
Imports ma

Partial Public Class keisan_kekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counters kept on the form instance across calls; they start at 0. The warning block at the
    ''' end of the handler increments them and compares them with 2, and kaidan and kakudan2 are set
    ''' back to 0 there.
    ''' </summary>
    Private kaidan As Integer, repdan As Integer, kakudan2 As Integer

    ''' <summary>
    ''' This handles all three floor radio buttons. A property named by ml.kff is read from the
    ''' button that raised the event, and its value 1, 2 or 3 sets ClearJunTairyokuKabeHighlight to 0, 1 or 2. The floor data
    ''' is then read at index ClearJunTairyokuKabeHighlight + 1.
    ''' </summary>
    Private Sub Radio３階_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio３階.CheckedChanged, Radio２階.CheckedChanged, Radio１階.CheckedChanged
        ' kai is the 0-based floor index (0, 1 or 2). The mh per-floor arrays are read at kai + 1,
        ' so the first floor uses index 1.
        Dim kai As Integer, nejiri As Single, maegake As String, Getuji1 As Single, getubi2 As Single, getubi3 As Single,
        getubi4 As Single, getubi5 As Single, getubi6 As Single, getubi7 As Single, kouzou As Integer, i As Integer

        ' gex is scratch text for table cells (slots 0 to 20). It is cleared and refilled for each
        ' table, so a slot only holds what the current table wrote into it.
        Dim gex(20) As String, cyusin As Integer, yi As Integer

        Dim fukasa As String = ""
        Dim tmp As String

        i = 0
        cyusin = 0
        yi = 0
        kouzou = 0
        maegake = ""
        Getuji1 = 0
        Dim getubi1 As Single = 0

        ' All three buttons are reset to Standard style first, so after the Select below only the
        ' button for the chosen floor shows the Popup style.
        Radio１階.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Radio２階.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Radio３階.FlatStyle = System.Windows.Forms.FlatStyle.Standard

        Dim kaidanx2 As Object
        ' CallByName reads, at run time, the property whose name is held in ml.kff from whichever
        ' radio button raised the event. The result is an Object and is compared with the numbers
        ' below.
        kaidanx2 = CallByName(sender, ml.kff, CallType.Get)
        ' Values 1, 2 and 3 pick the floor. Any other value matches no case: kai stays 0 (the
        ' first floor), no button gets Popup style, and Label42 to Label44 keep whatever text they
        ' had before.
        Select Case kaidanx2
            Case 1
                Radio１階.FlatStyle = System.Windows.Forms.FlatStyle.Popup
                kai = 0

                ' The first floor fills all three ratio labels with ml.mjh instead of reading
                ' values from mh.
                Label42.Text = ml.mjh
                Label43.Text = ml.mjh
                Label44.Text = ml.mjh

            Case 2
                Radio２階.FlatStyle = System.Windows.Forms.FlatStyle.Popup
                kai = 1

                Label42.Text = Format(mh.TyokaKabeRituX(1), ml.kfa) '直下壁率X
                Label43.Text = Format(mh.TyokaKabeRituY(1), ml.kfa) '直下壁率Y

                ' The third ratio label shows mh.TyokaHasiraRitu only while Radio軸組工法 on maincad
                ' is checked; otherwise it gets the same ml.mjh text as the first floor.
                If My.Forms.maincad.Radio軸組工法.Checked = True Then '2008/02/01
                    Label44.Text = Format(mh.TyokaHasiraRitu(1), ml.kfa) '直下柱率
                Else
                    Label44.Text = ml.mjh
                End If

            Case 3
                Radio３階.FlatStyle = System.Windows.Forms.FlatStyle.Popup
                kai = 2

                Label42.Text = Format(mh.TyokaKabeRituX(2), ml.kfa) '直下壁率X
                Label43.Text = Format(mh.TyokaKabeRituY(2), ml.kfa) '直下壁率Y

                If My.Forms.maincad.Radio軸組工法.Checked = True Then '2008/02/01
                    Label44.Text = Format(mh.TyokaHasiraRitu(2), ml.kfa) '直下柱率
                Else
                    Label44.Text = ml.mjh
                End If
        End Select

        'X方向
        LabelＸ方向準耐力壁耐力.ForeColor = Color.Black
        ' Colours are reset to black before the verdict, so a red highlight from an earlier floor
        ' does not carry over when this floor passes.
        LabelＸ方向全耐力壁耐力.ForeColor = Color.Black
        LabelＸ方向準耐力壁割合.ForeColor = Color.Black

        ' The number is assigned straight to Text with default conversion, not through the ml.kfa
        ' format used by the other labels.
        LabelＸ方向準耐力壁耐力.Text = mh.Seino_JUNKabeRyoX(kai + 1)       '準耐力壁耐力　性能表示計算のデータ

        ' With Check性能準耐力壁割合 unchecked, the denominator is mh.HituyoKabeRyoX; with it checked, the
        ' else branch uses mh.Seino_HituyoKabeRyoX. The numerator is Seino_JUNKabeRyoX in both
        ' cases.
        If Not My.Forms.maincad.Check性能準耐力壁割合.Checked Then
            GroupBox18.Text = ml.Θц
            LabelＸ方向全耐力壁耐力.Text = ml.lmg & Format(mh.HituyoKabeRyoX(kai + 1), ml.kfa) '全耐力壁耐力

            ' Displayed ratio to two decimals. Above 0.5 it is raised by 0.009 before truncation;
            ' below 0.5 it is simply truncated. For example 0.634 gives Fix(63.4 + 0.9) = 64,
            ' shown as 0.64, and 0.421 gives Fix(42.1) = 42, shown as 0.42. A ratio of exactly 0.5
            ' matches neither branch and keeps its raw value.
            Getuji1 = mh.Seino_JUNKabeRyoX(kai + 1) / mh.HituyoKabeRyoX(kai + 1)
            If Getuji1 > 0.5 Then
                Getuji1 = Fix((mh.Seino_JUNKabeRyoX(kai + 1) / mh.HituyoKabeRyoX(kai + 1) * 100) + 0.9) / 100
            ElseIf Getuji1 < 0.5 Then
                Getuji1 = Fix(mh.Seino_JUNKabeRyoX(kai + 1) / mh.HituyoKabeRyoX(kai + 1) * 100) / 100
            End If

            ' The verdict uses the unrounded ratio in getubi1, not the displayed one. For example
            ' 0.5004 is shown as Fix(50.04 + 0.9) / 100 = 0.50 but still takes the over-0.5
            ' branch.
            getubi1 = mh.Seino_JUNKabeRyoX(kai + 1) / mh.HituyoKabeRyoX(kai + 1)

            If getubi1 < 0.5 Then
                LabelＸ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θш

                LabelＸ方向準耐力壁判定.Text = ml.lva
                LabelＸ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 = 0.5 Then
                LabelＸ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θщ

                LabelＸ方向準耐力壁判定.Text = ml.lva
                LabelＸ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 > 0.5 Then
                ' cyusin records that at least one direction went over 0.5. The warning block at
                ' the end of the handler reads it; the Y direction can set it as well.
                cyusin = 1
                LabelＸ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θъ

                LabelＸ方向準耐力壁判定.Text = ml.mac
                LabelＸ方向準耐力壁判定.ForeColor = Color.Red
                LabelＸ方向準耐力壁耐力.ForeColor = Color.Red
                LabelＸ方向全耐力壁耐力.ForeColor = Color.Red
                LabelＸ方向準耐力壁割合.ForeColor = Color.Red
            End If
        Else
            ' When TaiSinTokyu is neither 2 nor 3, GroupBox18's caption is not touched and keeps
            ' its previous text.
            If mh.TaiSinTokyu = 2 Then
                GroupBox18.Text = ml.Θы
            ElseIf mh.TaiSinTokyu = 3 Then
                GroupBox18.Text = ml.Θь
            End If
            LabelＸ方向全耐力壁耐力.Text = ml.lmg & Format(mh.Seino_HituyoKabeRyoX(kai + 1), ml.kfa) '全耐力壁耐力

            ' Same rounding and three-way verdict as the plain branch above, but divided by
            ' Seino_HituyoKabeRyoX.
            Getuji1 = mh.Seino_JUNKabeRyoX(kai + 1) / mh.Seino_HituyoKabeRyoX(kai + 1)
            If Getuji1 > 0.5 Then
                Getuji1 = Fix((mh.Seino_JUNKabeRyoX(kai + 1) / mh.Seino_HituyoKabeRyoX(kai + 1) * 100) + 0.9) / 100
            ElseIf Getuji1 < 0.5 Then
                Getuji1 = Fix(mh.Seino_JUNKabeRyoX(kai + 1) / mh.Seino_HituyoKabeRyoX(kai + 1) * 100) / 100
            End If

            getubi1 = mh.Seino_JUNKabeRyoX(kai + 1) / mh.Seino_HituyoKabeRyoX(kai + 1)

            If getubi1 < 0.5 Then
                LabelＸ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θш

                LabelＸ方向準耐力壁判定.Text = ml.lva
                LabelＸ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 = 0.5 Then
                LabelＸ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θщ

                LabelＸ方向準耐力壁判定.Text = ml.lva
                LabelＸ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 > 0.5 Then
                cyusin = 1
                LabelＸ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θъ

                LabelＸ方向準耐力壁判定.Text = ml.mac
                LabelＸ方向準耐力壁判定.ForeColor = Color.Red
                LabelＸ方向準耐力壁耐力.ForeColor = Color.Red
                LabelＸ方向全耐力壁耐力.ForeColor = Color.Red
                LabelＸ方向準耐力壁割合.ForeColor = Color.Red
            End If
        End If

        'Ｙ方向
        LabelＹ方向準耐力壁耐力.ForeColor = Color.Black
        LabelＹ方向全耐力壁耐力.ForeColor = Color.Black
        LabelＹ方向準耐力壁割合.ForeColor = Color.Black

        ' The Y direction repeats the X logic field for field, with the Y arrays and GroupBox19,
        ' and sets the same cyusin flag.
        LabelＹ方向準耐力壁耐力.Text = mh.Seino_JUNKabeRyoY(kai + 1)       '準耐力壁耐力　性能表示計算のデータ

        If Not My.Forms.maincad.Check性能準耐力壁割合.Checked Then
            GroupBox19.Text = ml.Θэ
            LabelＹ方向全耐力壁耐力.Text = ml.lmg & Format(mh.HituyoKabeRyoY(kai + 1), ml.kfa) '全耐力壁耐力

            Getuji1 = mh.Seino_JUNKabeRyoY(kai + 1) / mh.HituyoKabeRyoY(kai + 1)
            If Getuji1 > 0.5 Then
                Getuji1 = Fix((mh.Seino_JUNKabeRyoY(kai + 1) / mh.HituyoKabeRyoY(kai + 1) * 100) + 0.9) / 100
            ElseIf Getuji1 < 0.5 Then
                Getuji1 = Fix(mh.Seino_JUNKabeRyoY(kai + 1) / mh.HituyoKabeRyoY(kai + 1) * 100) / 100
            End If

            getubi1 = mh.Seino_JUNKabeRyoY(kai + 1) / mh.HituyoKabeRyoY(kai + 1)

            If getubi1 < 0.5 Then
                LabelＹ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θш

                LabelＹ方向準耐力壁判定.Text = ml.lva
                LabelＹ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 = 0.5 Then
                LabelＹ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θщ

                LabelＹ方向準耐力壁判定.Text = ml.lva
                LabelＹ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 > 0.5 Then
                cyusin = 1
                LabelＹ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θъ

                LabelＹ方向準耐力壁判定.Text = ml.mac
                LabelＹ方向準耐力壁判定.ForeColor = Color.Red
                LabelＹ方向準耐力壁耐力.ForeColor = Color.Red
                LabelＹ方向全耐力壁耐力.ForeColor = Color.Red
                LabelＹ方向準耐力壁割合.ForeColor = Color.Red
            End If
        Else
            If mh.TaiSinTokyu = 2 Then
                GroupBox19.Text = ml.Θю
            ElseIf mh.TaiSinTokyu = 3 Then
                GroupBox19.Text = ml.Θя
            End If
            LabelＹ方向全耐力壁耐力.Text = ml.lmg & Format(mh.Seino_HituyoKabeRyoY(kai + 1), ml.kfa) '全耐力壁耐力
            Getuji1 = mh.Seino_JUNKabeRyoY(kai + 1) / mh.Seino_HituyoKabeRyoY(kai + 1)
            If Getuji1 > 0.5 Then
                Getuji1 = Fix((mh.Seino_JUNKabeRyoY(kai + 1) / mh.Seino_HituyoKabeRyoY(kai + 1) * 100) + 0.9) / 100
            ElseIf Getuji1 < 0.5 Then
                Getuji1 = Fix(mh.Seino_JUNKabeRyoY(kai + 1) / mh.Seino_HituyoKabeRyoY(kai + 1) * 100) / 100
            End If

            getubi1 = mh.Seino_JUNKabeRyoY(kai + 1) / mh.Seino_HituyoKabeRyoY(kai + 1)

            If getubi1 < 0.5 Then
                LabelＹ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θш

                LabelＹ方向準耐力壁判定.Text = ml.lva
                LabelＹ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 = 0.5 Then
                LabelＹ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θщ

                LabelＹ方向準耐力壁判定.Text = ml.lva
                LabelＹ方向準耐力壁判定.ForeColor = Color.Blue
            ElseIf getubi1 > 0.5 Then
                cyusin = 1
                LabelＹ方向準耐力壁割合.Text = ml.tte & Format(Getuji1, ml.kfa) & ml.Θъ

                LabelＹ方向準耐力壁判定.Text = ml.mac
                LabelＹ方向準耐力壁判定.ForeColor = Color.Red
                LabelＹ方向準耐力壁耐力.ForeColor = Color.Red
                LabelＹ方向全耐力壁耐力.ForeColor = Color.Red
                LabelＹ方向準耐力壁割合.ForeColor = Color.Red
            End If
        End If

        ' A nonzero per-floor count in Seino_JUNKabeRyoX15 turns the label red with the count
        ' appended and sets yi, which the warning block at the end of the handler reads.
        If mh.Seino_JUNKabeRyoX15(kai + 1) = 0 Then
            LabelＸ方向準耐力15超.Text = ml.Θё
            LabelＸ方向準耐力15超.ForeColor = Color.Blue
        Else
            yi = 1
            LabelＸ方向準耐力15超.Text = ml.Θђ & mh.Seino_JUNKabeRyoX15(kai + 1)
            LabelＸ方向準耐力15超.ForeColor = Color.Red
        End If

        If mh.Seino_JUNKabeRyoY15(kai + 1) = 0 Then
            LabelＹ方向準耐力15超.Text = ml.Θѓ
            LabelＹ方向準耐力15超.ForeColor = Color.Blue
        Else
            yi = 1
            LabelＹ方向準耐力15超.Text = ml.Θє & mh.Seino_JUNKabeRyoY15(kai + 1)
            LabelＹ方向準耐力15超.ForeColor = Color.Red
        End If

        ' kouzou is reused here as a counter of qualifying CadData rows for this floor.
        kouzou = 0

        '斜め方向判断
        For i = 1 To mh.LineCount
            ' A row counts only if all of these hold: column 0 is 41, column 8 equals the 1-based
            ' floor, column 6 exceeds 1.5, column 11 is 1, and columns 1/3 and columns 2/4 each
            ' differ by at least 100. A row whose ends differ by less than 100 on either axis is
            ' therefore not counted.
            If mh.CadData(i, 0) = 41 And _
                   mh.CadData(i, 8) = kai + 1 And _
                   mh.CadData(i, 6) > 1.5 And _
                   mh.CadData(i, 11) = 1 And _
                   (Math.Abs(mh.CadData(i, 1) - mh.CadData(i, 3))) >= 100 And _
                   (Math.Abs(mh.CadData(i, 2) - mh.CadData(i, 4))) >= 100 Then
                kouzou = kouzou + 1
            End If
        Next

        ' Zero qualifying rows shows ml.Θѕ in blue; otherwise the count is appended to ml.Θі in
        ' red, and a nonzero kouzou also triggers the warning at the end of the handler.
        If kouzou = 0 Then
            Label斜準耐力15超.Text = ml.Θѕ
            Label斜準耐力15超.ForeColor = Color.Blue
        Else
            Label斜準耐力15超.Text = ml.Θі & kouzou
            Label斜準耐力15超.ForeColor = Color.Red
        End If

        ' When 性能表示 is False, the plain required amounts are used and the eccentricity rows are
        ' shown. When 性能表示 is True, the Seino amounts are used, ListView4 and ListView5 are left
        ' empty, and the eccentricity labels are blanked.
        If 性能表示 = False Then
            ' KekkaKaiNo is set to the 1-based floor number before hyoujikanuri in both branches.
            KekkaKaiNo = kai + 1
            hyoujikanuri()

            'Xの表示
            If kai < 3 Then

                ' This Exit Sub, like the one after the message box, returns before the lists
                ' further down are cleared and refilled and before the warning counters change.
                ' ListBox1/2 and ListView1/2 then still show the previous floor's rows.
                If mh.SumYukaMenseki(kai + 1) = 0 Then Exit Sub
                ' A zero seismic wall amount for the floor shows ml.Θї and stops. The division by
                ' JisinjiKabeRyo further down is reached only after this check passes.
                If mh.JisinjiKabeRyo(kai + 1) = 0 Then
                    MessageBox.Show(ml.Θї, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    ' When KeisanHoho is 11, the area in the first row comes from Af用床面積; any
                    ' other method uses TyokuYukaMenseki. Both are followed by ml.Θј and
                    ' JisinRyoku.
                    If mh.KeisanHoho = 11 Then
                        gex(0) = Format(mh.Af用床面積(kai + 1), ml.kfa) & ml.Θј & mh.JisinRyoku(kai + 1) '自身の計算で出した彰考面積
                    Else
                        gex(0) = Format(mh.TyokuYukaMenseki(kai + 1), ml.kfa) & ml.Θј & mh.JisinRyoku(kai + 1)
                    End If
                    gex(1) = Format(mh.JisinjiKabeRyo(kai + 1), ml.kfa)

                    If mh.KeisanHoho = 11 Then
                        gex(6) = Format(mh.Af用床面積(kai + 1), ml.kfa) & ml.Θј & mh.JisinRyoku(kai + 1) '自身の計算で出した彰考面積
                    Else
                        gex(6) = Format(mh.TyokuYukaMenseki(kai + 1), ml.kfa) & ml.Θј & mh.JisinRyoku(kai + 1)
                    End If
                    gex(7) = Format(mh.JisinjiKabeRyo(kai + 1), ml.kfa)

                    ' Radio簡易計算 on maincad selects the Kani projected areas. The HuatuRyoku value
                    ' is passed through Val, so only its leading numeric part is appended.
                    If My.Forms.maincad.Radio簡易計算.Checked Then
                        gex(2) = Format(mh.KaniMitukeMensekiX(kai + 1), ml.kfa) & ml.Θј & Val(mh.HuatuRyoku) '見つけ床面積
                        gex(8) = Format(mh.KaniMitukeMensekiY(kai + 1), ml.kfa) & ml.Θј & Val(mh.HuatuRyoku)
                    Else
                        gex(2) = Format(mh.MitukeMensekiX(kai + 1), ml.kfa) & ml.Θј & Val(mh.HuatuRyoku) '見つけ床面積
                        gex(8) = Format(mh.MitukeMensekiY(kai + 1), ml.kfa) & ml.Θј & Val(mh.HuatuRyoku)
                    End If

                    gex(3) = Format(mh.HuatujiKabeRyoX(kai + 1), ml.kfa)
                    gex(9) = Format(mh.HuatujiKabeRyoY(kai + 1), ml.kfa)

                    gex(4) = Format(mh.HituyoKabeRyoX(kai + 1), ml.kfa)
                    gex(10) = Format(mh.HituyoKabeRyoY(kai + 1), ml.kfa)

                    ' The X table shows JusinY and the Y table shows JusinX, each divided by 1000
                    ' and formatted with ml.lmt.
                    gex(5) = Format((mh.JusinY(kai + 1) / 1000), ml.lmt)
                    gex(11) = Format((mh.JusinX(kai + 1) / 1000), ml.lmt)

                    ' ListView6 is rebuilt as four rows, each starting with an empty first column.
                    ' The last two rows carry a single value padded on the left to 13 characters.
                    ListView6.Items.Clear()
                    ListView6.Items.Add("")
                    ListView6.Items.Item(0).SubItems.Add(ml.Θљ)
                    ListView6.Items.Item(0).SubItems.Add(gex(0))
                    ListView6.Items.Item(0).SubItems.Add(gex(1))
                    ListView6.Items.Add("")
                    ListView6.Items.Item(1).SubItems.Add(ml.Θњ)
                    ListView6.Items.Item(1).SubItems.Add(gex(2))
                    ListView6.Items.Item(1).SubItems.Add(gex(3))
                    ListView6.Items.Add("")
                    ListView6.Items.Item(2).SubItems.Add(ml.ΘЦ)
                    ListView6.Items.Item(2).SubItems.Add(gex(4).PadLeft(13))
                    ListView6.Items.Add("")
                    ListView6.Items.Item(3).SubItems.Add(ml.Θћ)
                    ListView6.Items.Item(3).SubItems.Add(gex(5).PadLeft(13))

                    ListView7.Items.Clear()
                    ListView7.Items.Add("")
                    ListView7.Items.Item(0).SubItems.Add(ml.Θљ)
                    ListView7.Items.Item(0).SubItems.Add(gex(6))
                    ListView7.Items.Item(0).SubItems.Add(gex(7))
                    ListView7.Items.Add("")
                    ListView7.Items.Item(1).SubItems.Add(ml.Θњ)
                    ListView7.Items.Item(1).SubItems.Add(gex(8))
                    ListView7.Items.Item(1).SubItems.Add(gex(9))
                    ListView7.Items.Add("")
                    ListView7.Items.Item(2).SubItems.Add(ml.ΘЦ)
                    ListView7.Items.Item(2).SubItems.Add(gex(10).PadLeft(13))
                    ListView7.Items.Add("")
                    ListView7.Items.Item(3).SubItems.Add(ml.Θќ)
                    ListView7.Items.Item(3).SubItems.Add(gex(11).PadLeft(13))

                    ' Slots are blanked so that no value from the X/Y summary tables leaks into
                    ' the eccentricity tables that reuse gex.
                    For i = 0 To 20
                        gex(i) = ""
                    Next i

                    gex(0) = Format(mh.Seino_SumKabeRyoX(kai + 1), ml.kfa)
                    gex(1) = Format(mh.Seino_SumKabeKryoriX(kai + 1) / 1000, ml.kfa)

                    ' nejiri is the sum of the X and Y torsion terms divided by 1,000,000. The
                    ' same value serves both directions.
                    nejiri = ((mh.SumKabeNejiriX(kai + 1) + mh.SumKabeNejiriY(kai + 1)) / 1000000)

                    ' Value truncated to three decimals: Fix(√(nejiri / Seino_SumKabeRyo50upX) ×
                    ' 1000) / 1000. For example nejiri 200 over 50 gives √4 = 2, shown as 2.000.
                    getubi4 = Fix(Math.Sqrt(nejiri / mh.Seino_SumKabeRyo50upX(kai + 1)) * 1000) / 1000
                    gex(2) = Format(getubi4, ml.lmt)

                    ' getubi2 first holds SumKabeKryoriX divided by Seino_SumKabeRyo50upX,
                    ' truncated and then divided by 1000. For example 150000 / 30 = 5000 gives
                    ' 5.000.
                    getubi2 = Fix(mh.SumKabeKryoriX(kai + 1) / mh.Seino_SumKabeRyo50upX(kai + 1)) / 1000
                    gex(3) = Format(getubi2, ml.lmt)

                    ' getubi2 is then overwritten with the distance between JusinY/1000 and that
                    ' value, truncated to three decimals. For example JusinY 5300 gives |5.3 −
                    ' 5.0| = 0.300, and this distance is what the ratio further down uses.
                    getubi2 = Fix(Math.Abs(mh.JusinY(kai + 1) / 1000 - getubi2) * 1000) / 1000
                    gex(4) = Format(getubi2, ml.lmt)

                    gex(5) = Format((mh.Seino_SumKabeNejiriX(kai + 1) / 1000000), ml.lmt)

                    ' Label16 receives the Seino X wall total and Label17 the Seino X torsion sum
                    ' divided by 1,000,000.
                    Label16.Text = gex(0)
                    Label17.Text = gex(5)

                    ListView4.Items.Clear()
                    ListView4.Items.Add("")
                    ListView4.Items.Item(0).SubItems.Add(ml.Θў)
                    ListView4.Items.Item(0).SubItems.Add(gex(1).PadLeft(11))
                    ListView4.Items.Add("")
                    ListView4.Items.Item(1).SubItems.Add(ml.Θџ)
                    ListView4.Items.Item(1).SubItems.Add(gex(2).PadLeft(11))
                    ListView4.Items.Add("")
                    ListView4.Items.Item(2).SubItems.Add(ml.ΘҐ)
                    ListView4.Items.Item(2).SubItems.Add(gex(3).PadLeft(11))
                    ListView4.Items.Add("")
                    ListView4.Items.Item(3).SubItems.Add(ml.Θґ)
                    ListView4.Items.Item(3).SubItems.Add(gex(4).PadLeft(11))

                    'Yの表示
                    For i = 0 To 20
                        gex(i) = ""
                    Next i

                    gex(0) = Format(mh.Seino_SumKabeRyoY(kai + 1), ml.kfa)
                    gex(1) = Format(mh.Seino_SumKabeKryoriY(kai + 1) / 1000, ml.kfa)

                    nejiri = ((mh.SumKabeNejiriX(kai + 1) + mh.SumKabeNejiriY(kai + 1)) / 1000000)
                    getubi5 = Fix(Math.Sqrt(nejiri / mh.Seino_SumKabeRyo50upY(kai + 1)) * 1000) / 1000
                    gex(2) = Format(getubi5, ml.lmt)

                    ' The Y direction mirrors X, pairing SumKabeKryoriY with JusinX, and leaves
                    ' the distance in getubi3.
                    getubi3 = Fix(mh.SumKabeKryoriY(kai + 1) / mh.Seino_SumKabeRyo50upY(kai + 1)) / 1000
                    gex(3) = Format(getubi3, ml.lmt)
                    getubi3 = Fix(Math.Abs(mh.JusinX(kai + 1) / 1000 - getubi3) * 1000) / 1000
                    gex(4) = Format(getubi3, ml.lmt)

                    gex(5) = Format((mh.Seino_SumKabeNejiriY(kai + 1) / 1000000), ml.lmt)

                    Label19.Text = gex(0)
                    Label20.Text = gex(5)

                    ListView5.Items.Clear()
                    ListView5.Items.Add("")
                    ListView5.Items.Item(0).SubItems.Add(ml.ΘҒ)
                    ListView5.Items.Item(0).SubItems.Add(gex(1).PadLeft(11))
                    ListView5.Items.Add("")
                    ListView5.Items.Item(1).SubItems.Add(ml.Θџ)
                    ListView5.Items.Item(1).SubItems.Add(gex(2).PadLeft(11))
                    ListView5.Items.Add("")
                    ListView5.Items.Item(2).SubItems.Add(ml.Θғ)
                    ListView5.Items.Item(2).SubItems.Add(gex(3).PadLeft(11))
                    ListView5.Items.Add("")
                    ListView5.Items.Item(3).SubItems.Add(ml.ΘҖ)
                    ListView5.Items.Item(3).SubItems.Add(gex(4).PadLeft(11))

                    For i = 0 To 20
                        gex(i) = ""
                    Next i

                    gex(0) = Format(mh.Seino_SumKabeRyoX(kai + 1), ml.kfa)
                    gex(1) = Format(mh.HituyoKabeRyoX(kai + 1), ml.kfa)

                    ' Distance over the √ term, raised by 0.009 and truncated to two decimals. For
                    ' example 0.31 / 2 = 0.155 gives Fix(15.5 + 0.9) = 16, shown as 0.16, which is
                    ' then compared with KyoyoHensinRitu.
                    getubi6 = Fix(((getubi2 / getubi4) * 100 + 0.9)) / 100
                    gex(2) = Format(getubi6, ml.kfa)

                    gex(3) = Format(mh.KyoyoHensinRitu, ml.kfa)
                    gex(4) = Format(mh.Seino_SumKabeRyoY(kai + 1), ml.kfa)
                    gex(5) = Format(mh.HituyoKabeRyoY(kai + 1), ml.kfa)

                    getubi7 = Fix(((getubi3 / getubi5) * 100 + 0.9)) / 100
                    gex(6) = Format(getubi7, ml.kfa)

                    gex(7) = Format(mh.KyoyoHensinRitu, ml.kfa)
                    ' The amount check fails only when the required amount is strictly greater
                    ' than the provided one; equal amounts show ml.lva in blue.
                    If mh.HituyoKabeRyoX(kai + 1) > mh.Seino_SumKabeRyoX(kai + 1) Then
                        gex(15) = ml.ols
                        Label23.Text = ml.mac
                        Label23.ForeColor = Color.Red
                    Else
                        gex(15) = ml.olr
                        Label23.Text = ml.lva
                        Label23.ForeColor = Color.Blue
                    End If
                    If mh.HituyoKabeRyoY(kai + 1) > mh.Seino_SumKabeRyoY(kai + 1) Then
                        gex(17) = ml.ols
                        Label26.Text = ml.mac
                        Label26.ForeColor = Color.Red
                    Else
                        gex(17) = ml.olr
                        Label26.Text = ml.lva
                        Label26.ForeColor = Color.Blue
                    End If
                    ' Three-way check against mh.KyoyoHensinRitu. Only an exact equality produces
                    ' the ml.Θҗ marker; above it shows ml.mac in red, below it ml.lva in blue.
                    If getubi6 > mh.KyoyoHensinRitu Then
                        gex(16) = ml.olr
                        Label25.Text = ml.mac
                        Label25.ForeColor = Color.Red
                    ElseIf getubi6 = mh.KyoyoHensinRitu Then
                        gex(16) = ml.Θҗ
                        Label25.Text = ml.lva
                        Label25.ForeColor = Color.Blue
                    Else
                        gex(16) = ml.ols
                        Label25.Text = ml.lva
                        Label25.ForeColor = Color.Blue
                    End If
                    If getubi7 > mh.KyoyoHensinRitu Then
                        gex(18) = ml.olr
                        Label28.Text = ml.mac
                        Label28.ForeColor = Color.Red
                    ElseIf getubi7 = mh.KyoyoHensinRitu Then
                        gex(18) = ml.Θҗ
                        Label28.Text = ml.lva
                        Label28.ForeColor = Color.Blue
                    Else
                        gex(18) = ml.ols
                        Label28.Text = ml.lva
                        Label28.ForeColor = Color.Blue
                    End If

                    ' gex(8) repeats the provided total for the second row. gex(9) is provided
                    ' over seismic amount, truncated to two decimals; for example 24.5 / 20 gives
                    ' Fix(122.5) = 122, shown as 1.22.
                    gex(8) = gex(0)
                    gex(9) = Format(Fix(mh.Seino_SumKabeRyoX(kai + 1) * 100 / mh.JisinjiKabeRyo(kai + 1)) / 100, ml.kfa)
                    gex(12) = Format(mh.JisinjiKabeRyo(kai + 1), ml.kfa)

                    gex(10) = gex(4)
                    gex(11) = Format(Fix(mh.Seino_SumKabeRyoY(kai + 1) * 100 / mh.JisinjiKabeRyo(kai + 1)) / 100, ml.kfa)
                    gex(13) = Format(mh.JisinjiKabeRyo(kai + 1), ml.kfa)

                    ' ListView8 holds three rows: the amount check, the seismic comparison with
                    ' the fixed ml.mfo marker, and the eccentricity ratio row.
                    ListView8.Items.Clear()
                    ListView8.Items.Add("")
                    ListView8.Items.Item(0).SubItems.Add(ml.ΘҚ)
                    ListView8.Items.Item(0).SubItems.Add(gex(0))
                    ListView8.Items.Item(0).SubItems.Add(gex(15))
                    ListView8.Items.Item(0).SubItems.Add(gex(1))
                    ListView8.Items.Add("")
                    ListView8.Items.Item(1).SubItems.Add(ml.Θқ)
                    ListView8.Items.Item(1).SubItems.Add(gex(8))
                    ListView8.Items.Item(1).SubItems.Add(ml.mfo)
                    ListView8.Items.Item(1).SubItems.Add(gex(12))
                    ListView8.Items.Add("")
                    ListView8.Items.Item(2).SubItems.Add(ml.olq)
                    ListView8.Items.Item(2).SubItems.Add(gex(2))
                    ListView8.Items.Item(2).SubItems.Add(gex(16))
                    ListView8.Items.Item(2).SubItems.Add(gex(3))

                    Label24.Text = gex(9)
                    ' Val reads the formatted ratio text back as a number. Anything below 1 turns
                    ' the label red.
                    If Val(gex(9)) < 1 Then
                        Label24.ForeColor = Color.Red
                    Else
                        Label24.ForeColor = Color.Blue
                    End If

                    ListView9.Items.Clear()
                    ListView9.Items.Add("")
                    ListView9.Items.Item(0).SubItems.Add(ml.ΘҚ)
                    ListView9.Items.Item(0).SubItems.Add(gex(4))
                    ListView9.Items.Item(0).SubItems.Add(gex(17))
                    ListView9.Items.Item(0).SubItems.Add(gex(5))
                    ListView9.Items.Add("")
                    ListView9.Items.Item(1).SubItems.Add(ml.Θқ)
                    ListView9.Items.Item(1).SubItems.Add(gex(10))
                    ListView9.Items.Item(1).SubItems.Add(ml.mfo)
                    ListView9.Items.Item(1).SubItems.Add(gex(13))
                    ListView9.Items.Add("")
                    ListView9.Items.Item(2).SubItems.Add(ml.olq)
                    ListView9.Items.Item(2).SubItems.Add(gex(6))
                    ListView9.Items.Item(2).SubItems.Add(gex(18))
                    ListView9.Items.Item(2).SubItems.Add(gex(7))

                    Label27.Text = gex(11)
                    If Val(gex(11)) < 1 Then
                        Label27.ForeColor = Color.Red
                    Else
                        Label27.ForeColor = Color.Blue
                    End If
                End If
            End If
        Else

            KekkaKaiNo = kai + 1
            hyoujikanuri()

            'Xの表示
            If kai < 2 Then
                ' In this branch the tables are filled only for kai 0 and 1, so the third floor
                ' leaves the tables, Label16 to Label28 and the early-exit checks untouched.
                If mh.SumYukaMenseki(kai + 1) = 0 Then Exit Sub
                If mh.JisinjiKabeRyo(kai + 1) = 0 Then
                    MessageBox.Show(ml.Θї, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    ' Both ratio labels are set to black before being coloured red or blue further
                    ' down.
                    Label24.ForeColor = Color.Black
                    Label27.ForeColor = Color.Black

                    For i = 0 To 20
                        gex(i) = ""
                    Next i

                    ' Kaidate 0 always uses the first floor's Af用床面積 with TaiSinKabeRyo(0).
                    ' Kaidate 1 uses floor 1 with index 0, or floor 2 with index 2, depending on
                    ' kai. Any other Kaidate leaves gex(0) and gex(6) blank.
                    If mh.Kaidate = 0 Then
                        gex(0) = Format(mh.Af用床面積(1), ml.kfa) & ml.Θј & mh.TaiSinKabeRyo(0)  '自身の計算で出した彰考面積
                        gex(6) = Format(mh.Af用床面積(1), ml.kfa) & ml.Θј & mh.TaiSinKabeRyo(0)
                    ElseIf mh.Kaidate = 1 Then
                        If kai = 0 Then
                            gex(0) = Format(mh.Af用床面積(1), ml.kfa) & ml.Θј & mh.TaiSinKabeRyo(0)
                            gex(6) = Format(mh.Af用床面積(1), ml.kfa) & ml.Θј & mh.TaiSinKabeRyo(0)
                        ElseIf kai = 1 Then
                            gex(0) = Format(mh.Af用床面積(2), ml.kfa) & ml.Θј & mh.TaiSinKabeRyo(2)
                            gex(6) = Format(mh.Af用床面積(2), ml.kfa) & ml.Θј & mh.TaiSinKabeRyo(2)
                        End If
                    End If

                    ' This branch shows Seino_JisinjiKabeRyo as the seismic amount, while the
                    ' empty-floor check above still tests JisinjiKabeRyo.
                    gex(1) = Format(mh.Seino_JisinjiKabeRyo(kai + 1), ml.kfa)
                    gex(7) = Format(mh.Seino_JisinjiKabeRyo(kai + 1), ml.kfa)

                    gex(5) = Format((mh.JusinY(kai + 1) / 1000), ml.lmt)
                    gex(11) = Format((mh.JusinX(kai + 1) / 1000), ml.lmt)

                    If My.Forms.maincad.Radio簡易計算.Checked Then
                        ' mh.TaiHuKabeRyo is appended as is, without the Val conversion used in
                        ' the other branch.
                        gex(2) = Format(mh.KaniMitukeMensekiX(kai + 1), ml.kfa) & ml.Θј & mh.TaiHuKabeRyo
                        gex(8) = Format(mh.KaniMitukeMensekiY(kai + 1), ml.kfa) & ml.Θј & mh.TaiHuKabeRyo
                    Else
                        gex(2) = Format(mh.MitukeMensekiX(kai + 1), ml.kfa) & ml.Θј & mh.TaiHuKabeRyo
                        gex(8) = Format(mh.MitukeMensekiY(kai + 1), ml.kfa) & ml.Θј & mh.TaiHuKabeRyo
                    End If
                    gex(3) = Format(mh.Seino_HuatujiKabeRyoX(kai + 1), ml.kfa)
                    gex(9) = Format(mh.Seino_HuatujiKabeRyoY(kai + 1), ml.kfa)
                    gex(4) = Format(mh.Seino_HituyoKabeRyoX(kai + 1), ml.kfa)
                    gex(10) = Format(mh.Seino_HituyoKabeRyoY(kai + 1), ml.kfa)

                    ListView6.Items.Clear()

                    ListView6.Items.Add("")
                    ListView6.Items.Item(0).SubItems.Add(ml.Θљ)
                    ListView6.Items.Item(0).SubItems.Add(gex(0))
                    ListView6.Items.Item(0).SubItems.Add(gex(1))
                    ListView6.Items.Add("")
                    ListView6.Items.Item(1).SubItems.Add(ml.Θњ)
                    ListView6.Items.Item(1).SubItems.Add(gex(2))
                    ListView6.Items.Item(1).SubItems.Add(gex(3))
                    ListView6.Items.Add("")
                    ListView6.Items.Item(2).SubItems.Add(ml.ΘЦ)
                    ListView6.Items.Item(2).SubItems.Add(gex(4).PadLeft(13))
                    ListView6.Items.Add("")
                    ListView6.Items.Item(3).SubItems.Add(ml.Θћ)
                    ListView6.Items.Item(3).SubItems.Add(gex(5).PadLeft(13))

                    ListView7.Items.Clear()

                    ListView7.Items.Add("")
                    ListView7.Items.Item(0).SubItems.Add(ml.Θљ)
                    ListView7.Items.Item(0).SubItems.Add(gex(6))
                    ListView7.Items.Item(0).SubItems.Add(gex(7))
                    ListView7.Items.Add("")
                    ListView7.Items.Item(1).SubItems.Add(ml.Θњ)
                    ListView7.Items.Item(1).SubItems.Add(gex(8))
                    ListView7.Items.Item(1).SubItems.Add(gex(9))
                    ListView7.Items.Add("")
                    ListView7.Items.Item(2).SubItems.Add(ml.ΘЦ)
                    ListView7.Items.Item(2).SubItems.Add(gex(10).PadLeft(13))
                    ListView7.Items.Add("")
                    ListView7.Items.Item(3).SubItems.Add(ml.Θќ)
                    ListView7.Items.Item(3).SubItems.Add(gex(11).PadLeft(13))

                    For i = 0 To 20
                        gex(i) = ""
                    Next i

                    gex(0) = Format(mh.Seino_SumKabeRyoX(kai + 1), ml.kfa)
                    gex(1) = Format(mh.Seino_SumKabeKryoriX(kai + 1) / 1000, ml.kfa)

                    nejiri = ((mh.SumKabeNejiriX(kai + 1) + mh.SumKabeNejiriY(kai + 1)) / 1000000)

                    ' The X/Y torsion values are still computed because getubi2 to getubi7 are
                    ' stored as the ratios below, even though ListView4 and ListView5 stay empty
                    ' in this branch.
                    getubi4 = Fix(Math.Sqrt(nejiri / mh.Seino_SumKabeRyo50upX(kai + 1)) * 1000) / 1000
                    gex(2) = Format(getubi4, ml.lmt)

                    getubi2 = Fix(mh.SumKabeKryoriX(kai + 1) / mh.Seino_SumKabeRyo50upX(kai + 1)) / 1000
                    gex(3) = Format(getubi2, ml.lmt)
                    getubi2 = Fix(Math.Abs(mh.JusinY(kai + 1) / 1000 - getubi2) * 1000) / 1000
                    gex(4) = Format(getubi2, ml.lmt)

                    gex(5) = Format((mh.Seino_SumKabeNejiriX(kai + 1) / 1000000), ml.lmt)

                    Label16.Text = gex(0)
                    Label17.Text = gex(5)

                    ' ListView4 is only cleared here and not refilled; Label16 and Label17 still
                    ' receive their values.
                    ListView4.Items.Clear()

                    'Yの表示
                    For i = 0 To 20
                        gex(i) = ""
                    Next i

                    gex(0) = Format(mh.Seino_SumKabeRyoY(kai + 1), ml.kfa)
                    gex(1) = Format(mh.Seino_SumKabeKryoriY(kai + 1) / 1000, ml.kfa)

                    nejiri = ((mh.SumKabeNejiriX(kai + 1) + mh.SumKabeNejiriY(kai + 1)) / 1000000)
                    getubi5 = Fix(Math.Sqrt(nejiri / mh.Seino_SumKabeRyo50upY(kai + 1)) * 1000) / 1000
                    gex(2) = Format(getubi5, ml.lmt)

                    getubi3 = Fix(mh.SumKabeKryoriY(kai + 1) / mh.Seino_SumKabeRyo50upY(kai + 1)) / 1000
                    gex(3) = Format(getubi3, ml.lmt)
                    getubi3 = Fix(Math.Abs(mh.JusinX(kai + 1) / 1000 - getubi3) * 1000) / 1000
                    gex(4) = Format(getubi3, ml.lmt)

                    gex(5) = Format((mh.Seino_SumKabeNejiriY(kai + 1) / 1000000), ml.lmt)

                    Label19.Text = gex(0)
                    Label20.Text = gex(5)

                    ListView5.Items.Clear()

                    For i = 0 To 20
                        gex(i) = ""
                    Next i

                    gex(0) = Format(mh.Seino_SumKabeRyoX(kai + 1), ml.kfa)
                    ' The required amounts in this branch are Seino_HituyoKabeRyoX and
                    ' Seino_HituyoKabeRyoY. getubi6 and getubi7 are formatted into gex but no
                    ' eccentricity row or label uses them.
                    gex(1) = Format(mh.Seino_HituyoKabeRyoX(kai + 1), ml.kfa)

                    getubi6 = Fix(((getubi2 / getubi4) * 100 + 0.9)) / 100
                    gex(2) = Format(getubi6, ml.kfa)

                    gex(3) = Format(mh.KyoyoHensinRitu, ml.kfa)

                    gex(4) = Format(mh.Seino_SumKabeRyoY(kai + 1), ml.kfa)
                    gex(5) = Format(mh.Seino_HituyoKabeRyoY(kai + 1), ml.kfa)

                    getubi7 = Fix(((getubi3 / getubi5) * 100 + 0.9)) / 100
                    gex(6) = Format(getubi7, ml.kfa)

                    gex(7) = Format(mh.KyoyoHensinRitu, ml.kfa)

                    ' Same strict greater-than failure rule as the other branch, compared against
                    ' the Seino_ required amounts.
                    If mh.Seino_HituyoKabeRyoX(kai + 1) > mh.Seino_SumKabeRyoX(kai + 1) Then
                        gex(15) = ml.ols
                        Label23.Text = ml.mac
                        Label23.ForeColor = Color.Red
                    Else
                        gex(15) = ml.olr
                        Label23.Text = ml.lva
                        Label23.ForeColor = Color.Blue
                    End If
                    If mh.Seino_HituyoKabeRyoY(kai + 1) > mh.Seino_SumKabeRyoY(kai + 1) Then
                        gex(17) = ml.ols
                        Label26.Text = ml.mac
                        Label26.ForeColor = Color.Red
                    Else
                        gex(17) = ml.olr
                        Label26.Text = ml.lva
                        Label26.ForeColor = Color.Blue
                    End If

                    Label25.Text = ""
                    Label28.Text = ""

                    gex(8) = gex(0)
                    ' Ratio truncated to two decimals: Seino_SumKabeRyoX × 100 /
                    ' Seino_JisinjiKabeRyo, cut with Fix and divided by 100.
                    gex(9) = Format(Fix(mh.Seino_SumKabeRyoX(kai + 1) * 100 / mh.Seino_JisinjiKabeRyo(kai + 1)) / 100, ml.kfa)
                    gex(12) = Format(mh.Seino_JisinjiKabeRyo(kai + 1), ml.kfa)

                    gex(10) = gex(4)
                    gex(11) = Format(Fix(mh.Seino_SumKabeRyoY(kai + 1) * 100 / mh.Seino_JisinjiKabeRyo(kai + 1)) / 100, ml.kfa)
                    gex(13) = Format(mh.Seino_JisinjiKabeRyo(kai + 1), ml.kfa)

                    ' ListView8 and ListView9 get only the amount row and the seismic row here;
                    ' the eccentricity row is omitted.
                    ListView8.Items.Clear()
                    ListView8.Items.Add("")
                    ListView8.Items.Item(0).SubItems.Add(ml.ΘҚ)
                    ListView8.Items.Item(0).SubItems.Add(gex(0))
                    ListView8.Items.Item(0).SubItems.Add(gex(15))
                    ListView8.Items.Item(0).SubItems.Add(gex(1))
                    ListView8.Items.Add("")
                    ListView8.Items.Item(1).SubItems.Add(ml.Θқ)
                    ListView8.Items.Item(1).SubItems.Add(gex(8))
                    ListView8.Items.Item(1).SubItems.Add(ml.mfo)
                    ListView8.Items.Item(1).SubItems.Add(gex(12))

                    Label24.Text = gex(9)
                    If Val(gex(9)) < 1 Then
                        Label24.ForeColor = Color.Red
                    Else
                        Label24.ForeColor = Color.Blue
                    End If

                    ListView9.Items.Clear()
                    ListView9.Items.Add("")
                    ListView9.Items.Item(0).SubItems.Add(ml.ΘҚ)
                    ListView9.Items.Item(0).SubItems.Add(gex(4))
                    ListView9.Items.Item(0).SubItems.Add(gex(17))
                    ListView9.Items.Item(0).SubItems.Add(gex(5))
                    ListView9.Items.Add("")
                    ListView9.Items.Item(1).SubItems.Add(ml.Θқ)
                    ListView9.Items.Item(1).SubItems.Add(gex(10))
                    ListView9.Items.Item(1).SubItems.Add(ml.mfo)
                    ListView9.Items.Item(1).SubItems.Add(gex(13))

                    Label27.Text = gex(11)
                    If Val(gex(11)) < 1 Then
                        Label27.ForeColor = Color.Red
                    Else
                        Label27.ForeColor = Color.Blue
                    End If
                End If
            End If
        End If

        ' All four lists are emptied on every call that gets this far. Only the first and second
        ' floors refill them, so the third floor ends with empty lists.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListView1.Items.Clear()
        ListView2.Items.Clear()

        'リストボックス
        If kai = 0 Then
            ' Rows are 1-based, and KabeMaisuDataX(1) gives how many rows of KabeSyuturyokuData1X
            ' to read.
            For i = 1 To mh.KabeMaisuDataX(1)
                ' Getuji1 is a Single, so the ml.lmt-formatted text is converted back to a number.
                ' Column 6 is first divided by 1,000,000.
                Getuji1 = Format(mh.KabeSyuturyokuData1X(i, 6) / 1000000, ml.lmt)
                ' Each entry is five fields joined by ml.lnb. The first field is stored plus
                ' 50000; the parser below subtracts 50000 again, so the two offsets must stay
                ' equal.
                ListBox1.Items.Add(mh.KabeSyuturyokuData1X(i, 0) + 50000 & ml.lnb & mh.KabeSyuturyokuData1X(i, 1) & ml.lnb & mh.KabeSyuturyokuData1X(i, 2) & ml.lnb & mh.KabeSyuturyokuData1X(i, 3) & ml.lnb & Getuji1)
            Next i
            ' Seino_ rows are appended after the plain rows and put column 4 into the fifth field
            ' unscaled, where the plain rows use column 6 divided by 1,000,000.
            For i = 1 To mh.Seino_KabeMaisuDataX(1)
                ListBox1.Items.Add(mh.Seino_KabeSyuturyokuData1X(i, 0) + 50000 & ml.lnb & mh.Seino_KabeSyuturyokuData1X(i, 1) & ml.lnb & mh.Seino_KabeSyuturyokuData1X(i, 2) & ml.lnb & mh.Seino_KabeSyuturyokuData1X(i, 3) & ml.lnb & mh.Seino_KabeSyuturyokuData1X(i, 4))
            Next i

            ' Each entry is split back apart by repeatedly taking the text before the first ml.lnb
            ' and cutting it off. Every entry must contain the separator between its fields.
            If ListBox1.Items.Count <> 0 Then
                For i = 0 To ListBox1.Items.Count - 1
                    ListView1.Items.Add("")

                    tmp = ListBox1.Items(i).ToString
                    maegake = Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)
                    ' The stored first field minus 50000, divided by 1000. For example 3640 is
                    ' stored as 53640 and displayed as 3.64 under ml.lmt.
                    ListView1.Items(i).SubItems.Add(Format((Val(maegake) - 50000) / 1000, ml.lmt))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView1.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ' The third field is divided by 10 before formatting; the second and fourth
                    ' fields are shown unscaled.
                    ListView1.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1) / 10), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView1.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ' The fifth field is whatever remains after the fourth separator, added as raw
                    ' text.
                    ListView1.Items(i).SubItems.Add(tmp)
                Next i
            End If

            ' The Y list repeats the X parsing for the first floor, using KabeSyuturyokuData1Y and
            ' then the Seino_ Y rows.
            For i = 1 To mh.KabeMaisuDataY(1)
                Getuji1 = Format(mh.KabeSyuturyokuData1Y(i, 6) / 1000000, ml.lmt)
                ListBox2.Items.Add(mh.KabeSyuturyokuData1Y(i, 0) + 50000 & ml.lnb & mh.KabeSyuturyokuData1Y(i, 1) & ml.lnb & mh.KabeSyuturyokuData1Y(i, 2) & ml.lnb & mh.KabeSyuturyokuData1Y(i, 3) & ml.lnb & Getuji1)
            Next

            For i = 1 To mh.Seino_KabeMaisuDataY(1)
                ListBox2.Items.Add(mh.Seino_KabeSyuturyokuData1Y(i, 0) + 50000 & ml.lnb & mh.Seino_KabeSyuturyokuData1Y(i, 1) & ml.lnb & mh.Seino_KabeSyuturyokuData1Y(i, 2) & ml.lnb & mh.Seino_KabeSyuturyokuData1Y(i, 3) & ml.lnb & mh.Seino_KabeSyuturyokuData1Y(i, 4))
            Next i

            If ListBox2.Items.Count <> 0 Then
                For i = 0 To ListBox2.Items.Count - 1
                    ListView2.Items.Add("")

                    tmp = ListBox2.Items(i).ToString
                    maegake = Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)
                    ListView2.Items(i).SubItems.Add(Format((Val(maegake) - 50000) / 1000, ml.lmt))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1) / 10), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(tmp)
                Next i
            End If

            '2008/02/19
        ElseIf kai = 1 Then
            ' The second floor reads the 2X and 2Y arrays with the same string layout and parsing
            ' as the first floor.
            For i = 1 To mh.KabeMaisuDataX(2)
                Getuji1 = Format(mh.KabeSyuturyokuData2X(i, 6) / 1000000, ml.lmt)
                ListBox1.Items.Add(mh.KabeSyuturyokuData2X(i, 0) + 50000 & ml.lnb & mh.KabeSyuturyokuData2X(i, 1) & ml.lnb & mh.KabeSyuturyokuData2X(i, 2) & ml.lnb & mh.KabeSyuturyokuData2X(i, 3) & ml.lnb & Getuji1)
            Next i

            For i = 1 To mh.Seino_KabeMaisuDataX(2)
                ListBox1.Items.Add(mh.Seino_KabeSyuturyokuData2X(i, 0) + 50000 & ml.lnb & mh.Seino_KabeSyuturyokuData2X(i, 1) & ml.lnb & mh.Seino_KabeSyuturyokuData2X(i, 2) & ml.lnb & mh.Seino_KabeSyuturyokuData2X(i, 3) & ml.lnb & mh.Seino_KabeSyuturyokuData2X(i, 4))
            Next i

            If ListBox1.Items.Count <> 0 Then
                For i = 0 To ListBox1.Items.Count - 1
                    ListView1.Items.Add("")

                    tmp = ListBox1.Items(i).ToString
                    maegake = Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)
                    ListView1.Items(i).SubItems.Add(Format((Val(maegake) - 50000) / 1000, ml.lmt))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView1.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView1.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1) / 10), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView1.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView1.Items(i).SubItems.Add(tmp)
                Next i
            End If

            For i = 1 To mh.KabeMaisuDataY(2)
                Getuji1 = Format(mh.KabeSyuturyokuData2Y(i, 6) / 1000000, ml.lmt)
                ListBox2.Items.Add(mh.KabeSyuturyokuData2Y(i, 0) + 50000 & ml.lnb & mh.KabeSyuturyokuData2Y(i, 1) & ml.lnb & mh.KabeSyuturyokuData2Y(i, 2) & ml.lnb & mh.KabeSyuturyokuData2Y(i, 3) & ml.lnb & Getuji1)
            Next i

            For i = 1 To mh.Seino_KabeMaisuDataY(2)
                ListBox2.Items.Add(mh.Seino_KabeSyuturyokuData2Y(i, 0) + 50000 & ml.lnb & mh.Seino_KabeSyuturyokuData2Y(i, 1) & ml.lnb & mh.Seino_KabeSyuturyokuData2Y(i, 2) & ml.lnb & mh.Seino_KabeSyuturyokuData2Y(i, 3) & ml.lnb & mh.Seino_KabeSyuturyokuData2Y(i, 4))
            Next i

            If ListBox2.Items.Count <> 0 Then
                For i = 0 To ListBox2.Items.Count - 1
                    ListView2.Items.Add("")

                    tmp = ListBox2.Items(i).ToString
                    maegake = Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)
                    ListView2.Items(i).SubItems.Add(Format((Val(maegake) - 50000) / 1000, ml.lmt))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1) / 10), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(Format(Val(Microsoft.VisualBasic.Left(tmp, InStr(tmp, ml.lnb) - 1)), ml.kfa))

                    tmp = Microsoft.VisualBasic.Mid(tmp, (InStr(tmp, ml.lnb) + 1))
                    ListView2.Items(i).SubItems.Add(tmp)
                Next i
            End If
        End If

        ' All pop-up warnings are skipped while 自動チェック判定 is 1.
        If 自動チェック判定 <> 1 Then '2007/08/05追加

            ' kaidan counts calls that found a ratio over 0.5. On the call where it reaches 2 it
            ' resets to 0 and shows nothing, so messages appear on the first, third, fifth and
            ' later such calls.
            If cyusin = 1 Then
                kaidan = kaidan + 1
                repdan = repdan + 1

                If kaidan = 2 Then
                    kaidan = 0
                Else
                    ' Without Check性能準耐力壁割合 an exclamation is always shown, picked by TaiSinTokyu
                    ' 2, 3 or other. With it checked, an information box appears only for grades 2
                    ' and 3.
                    If Not My.Forms.maincad.Check性能準耐力壁割合.Checked Then
                        If mh.TaiSinTokyu = 2 Then '2009/09/26
                            MessageBox.Show(ml.ΘҜ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ElseIf mh.TaiSinTokyu = 3 Then
                            MessageBox.Show(ml.Θҝ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Else
                            MessageBox.Show(ml.ΘҢ, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        If mh.TaiSinTokyu = 2 Then
                            MessageBox.Show(ml.pcd, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf mh.TaiSinTokyu = 3 Then
                            MessageBox.Show(ml.pce, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If

                    cyusin = 0
                End If
            Else
                ' repdan grows on every call that reaches this block and nothing here resets it.
                ' These information messages therefore show only while repdan is still below 2 and
                ' the checkbox is checked.
                repdan = repdan + 1
                If repdan < 2 Then

                    If mh.TaiSinTokyu = 2 Then
                        If My.Forms.maincad.Check性能準耐力壁割合.Checked Then
                            MessageBox.Show(ml.pcd, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    ElseIf mh.TaiSinTokyu = 3 Then
                        If My.Forms.maincad.Check性能準耐力壁割合.Checked Then
                            MessageBox.Show(ml.pce, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If
            End If

            ' A nonzero threshold count in either direction, or any qualifying CadData row,
            ' triggers ml.Θң. kakudan2 alternates like kaidan, so every second such call stays
            ' silent.
            If yi = 1 Or kouzou > 0 Then
                kakudan2 = kakudan2 + 1

                If kakudan2 = 2 Then
                    kakudan2 = 0
                Else
                    MessageBox.Show(ml.Θң, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    yi = 0
                    kouzou = 0
                End If
            End If
        End If

    End Sub

End Class
