' Builds the per-storey, per-side wall-ratio area inputs on the form from the areas held in mh,
' and writes the chosen values back to mh.MaxKaberituMenseki. FillKaberituMenseki first puts every
' storey group, numeric box and label into a greyed, zeroed state. It returns early when there is
' no floor area at all, or when no side of storey 1 has a positive area. Otherwise it sums the
' side areas into kab for each storey in use and narrows each box to kab ± 0.1. Each box is then
' filled with the clamped stored value when mh.TyokuKaberituMensekiChk is set, and with kab itself
' when it is not. mh.KaberituSiyoChk is set True on entry and False again on each normal return,
' so it reads True only while the controls are being filled.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Storeys are indexed 1 to 3 and sides 0 to 3, where 3 is 上, 2 is 下, 0 is 左 and 1 is 右.
    ''' mh.Kaidate selects one, two or three storeys, so it must stay within 0 to 2 for the kab rows
    ''' and the storey controls to line up.
    ''' </summary>
    Private Sub FillKaberituMenseki()
        Dim i As Integer
        Dim j As Integer
        ' kab(i, j) holds the summed area for storey i and side j. Row 0 is never used, and rows
        ' above Kaidate + 1 stay 0.
        Dim kab(3, 3) As Single

        ' Raised here and lowered again at the end and at both early exits, so on every normal
        ' return the flag is False.
        mh.KaberituSiyoChk = True '壁率比面積を採用する

        ' Every storey starts disabled with grey boxes and labels. Only the storeys in use are
        ' re-enabled and recoloured after the early-exit checks, so storeys beyond mh.Kaidate keep
        ' this look.
        Group壁率比面積１階.Enabled = False
        Group壁率比面積２階.Enabled = False
        Group壁率比面積３階.Enabled = False

        Numeric１階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric１階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric１階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric１階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric２階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric２階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric２階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric２階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric３階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric３階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric３階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        Numeric３階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)

        Label１階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label１階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label１階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label１階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label２階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label２階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label２階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label２階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label３階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label３階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label３階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        Label３階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)


        ' The wide 0 to 1000 range is set before Value = 0 because a NumericUpDown rejects a Value
        ' outside Minimum..Maximum with ArgumentOutOfRangeException. This also leaves every box,
        ' including those of unused storeys, in a known range and value before the narrow per-side
        ' ranges replace it.
        Numeric１階壁率面積上.Minimum = 0
        Numeric１階壁率面積下.Minimum = 0
        Numeric１階壁率面積左.Minimum = 0
        Numeric１階壁率面積右.Minimum = 0

        Numeric２階壁率面積上.Minimum = 0
        Numeric２階壁率面積下.Minimum = 0
        Numeric２階壁率面積左.Minimum = 0
        Numeric２階壁率面積右.Minimum = 0

        Numeric３階壁率面積上.Minimum = 0
        Numeric３階壁率面積下.Minimum = 0
        Numeric３階壁率面積左.Minimum = 0
        Numeric３階壁率面積右.Minimum = 0

        Numeric１階壁率面積上.Maximum = 1000
        Numeric１階壁率面積下.Maximum = 1000
        Numeric１階壁率面積左.Maximum = 1000
        Numeric１階壁率面積右.Maximum = 1000

        Numeric２階壁率面積上.Maximum = 1000
        Numeric２階壁率面積下.Maximum = 1000
        Numeric２階壁率面積左.Maximum = 1000
        Numeric２階壁率面積右.Maximum = 1000

        Numeric３階壁率面積上.Maximum = 1000
        Numeric３階壁率面積下.Maximum = 1000
        Numeric３階壁率面積左.Maximum = 1000
        Numeric３階壁率面積右.Maximum = 1000

        Numeric１階壁率面積上.Value = 0
        Numeric１階壁率面積下.Value = 0
        Numeric１階壁率面積左.Value = 0
        Numeric１階壁率面積右.Value = 0

        Numeric２階壁率面積上.Value = 0
        Numeric２階壁率面積下.Value = 0
        Numeric２階壁率面積左.Value = 0
        Numeric２階壁率面積右.Value = 0

        Numeric３階壁率面積上.Value = 0
        Numeric３階壁率面積下.Value = 0
        Numeric３階壁率面積左.Value = 0
        Numeric３階壁率面積右.Value = 0

        ' Labels are cleared so that a storey that is not filled below shows no stale number.
        Label１階壁率面積上.Text = ""
        Label１階壁率面積下.Text = ""
        Label１階壁率面積左.Text = ""
        Label１階壁率面積右.Text = ""

        Label２階壁率面積上.Text = ""
        Label２階壁率面積下.Text = ""
        Label２階壁率面積左.Text = ""
        Label２階壁率面積右.Text = ""

        Label３階壁率面積上.Text = ""
        Label３階壁率面積下.Text = ""
        Label３階壁率面積左.Text = ""
        Label３階壁率面積右.Text = ""

        ' With no floor area on any of storeys 1 to 3 there is nothing to fill. The controls stay
        ' in the reset state and the flag is lowered before leaving.
        If mh.SumYukaMenseki(1) = 0 And mh.SumYukaMenseki(2) = 0 And mh.SumYukaMenseki(3) = 0 Then
            mh.KaberituSiyoChk = False
            Exit Sub
        End If

        ' Only storey 1 is scanned. The loop leaves at the first side with a positive area, and if
        ' side 3 is reached without one, the method returns. Example: side areas 0, 0, 5, 0 leave
        ' the loop at j = 2, while all zeros return at j = 3.
        For j = 0 To 3
            If Val(mh.MaxTakakuMenseki(1, j)) > 0 Then
                Exit For
            End If
            If j = 3 Then
                mh.KaberituSiyoChk = False
                Exit Sub
            End If
        Next j

        ' The check box mirrors mh.TyokuKaberituMensekiChk. That same flag later decides whether
        ' the stored values or the computed areas fill the boxes.
        If mh.TyokuKaberituMensekiChk = True Then
            CheckＤＦ壁率比面積.Checked = True
        Else
            CheckＤＦ壁率比面積.Checked = False
        End If

        ' Storey 1 is always made active once the checks pass. White boxes and pale yellow labels
        ' mark an active storey.
        Group壁率比面積.Enabled = True
        Group壁率比面積１階.Enabled = True
        Numeric１階壁率面積上.BackColor = Color.White
        Numeric１階壁率面積下.BackColor = Color.White
        Numeric１階壁率面積左.BackColor = Color.White
        Numeric１階壁率面積右.BackColor = Color.White
        Label１階壁率面積上.BackColor = Color.FromArgb(255, 255, 192)
        Label１階壁率面積下.BackColor = Color.FromArgb(255, 255, 192)
        Label１階壁率面積左.BackColor = Color.FromArgb(255, 255, 192)
        Label１階壁率面積右.BackColor = Color.FromArgb(255, 255, 192)

        ' Storey 2 is enabled when mh.Kaidate is not 0, and storey 3 only when it is neither 0 nor
        ' 1.
        If mh.Kaidate = 0 Then        '階数が１の場合は終了
        Else
            Group壁率比面積２階.Enabled = True
            Numeric２階壁率面積上.BackColor = Color.White
            Numeric２階壁率面積下.BackColor = Color.White
            Numeric２階壁率面積左.BackColor = Color.White
            Numeric２階壁率面積右.BackColor = Color.White
            Label２階壁率面積上.BackColor = Color.FromArgb(255, 255, 192)
            Label２階壁率面積下.BackColor = Color.FromArgb(255, 255, 192)
            Label２階壁率面積左.BackColor = Color.FromArgb(255, 255, 192)
            Label２階壁率面積右.BackColor = Color.FromArgb(255, 255, 192)

            If mh.Kaidate = 1 Then    '階数が２の場合は終了
            Else
                Group壁率比面積３階.Enabled = True
                Numeric３階壁率面積上.BackColor = Color.White
                Numeric３階壁率面積下.BackColor = Color.White
                Numeric３階壁率面積左.BackColor = Color.White
                Numeric３階壁率面積右.BackColor = Color.White
                Label３階壁率面積上.BackColor = Color.FromArgb(255, 255, 192)
                Label３階壁率面積下.BackColor = Color.FromArgb(255, 255, 192)
                Label３階壁率面積左.BackColor = Color.FromArgb(255, 255, 192)
                Label３階壁率面積右.BackColor = Color.FromArgb(255, 255, 192)
            End If
        End If

        ' Sides with no area on storey CheckSheetKai get a zero required wall and ratio. Sides 3 (top) and 2
        ' (bottom) clear the X arrays at 1 and 0. Sides 0 (left) and 1 (right) clear the Y arrays
        ' at 0 and 1.
        If mh.MaxTakakuMenseki(CheckSheetKai, 3) = 0 Then
            mh.HituyoKabe1P4X(CheckSheetKai, 1) = 0
            mh.JusokuRituX(CheckSheetKai, 1) = 0
        End If
        If mh.MaxTakakuMenseki(CheckSheetKai, 2) = 0 Then
            mh.HituyoKabe1P4X(CheckSheetKai, 0) = 0
            mh.JusokuRituX(CheckSheetKai, 0) = 0
        End If
        If mh.MaxTakakuMenseki(CheckSheetKai, 0) = 0 Then
            mh.HituyoKabe1P4Y(CheckSheetKai, 0) = 0
            mh.JusokuRituY(CheckSheetKai, 0) = 0
        End If
        If mh.MaxTakakuMenseki(CheckSheetKai, 1) = 0 Then
            mh.HituyoKabe1P4Y(CheckSheetKai, 1) = 0
            mh.JusokuRituY(CheckSheetKai, 1) = 0
        End If

        ' Each side's area is a base term plus JusikuKoyaMenseki and JusikuBalMenseki.
        ' mh.JusokuChk picks TakakuMenseki as the base when True and JusokuTakakuMenseki when
        ' False. Only storeys 1 to Kaidate + 1 are summed.
        For i = 1 To mh.Kaidate + 1
            For j = 0 To 3
                If mh.JusokuChk = True Then
                    kab(i, j) = mh.TakakuMenseki(i, j) + mh.JusikuKoyaMenseki(i, j) + mh.JusikuBalMenseki(i, j)
                Else
                    kab(i, j) = mh.JusokuTakakuMenseki(i, j) + mh.JusikuKoyaMenseki(i, j) + mh.JusikuBalMenseki(i, j)
                End If
            Next
        Next

        For j = 0 To 3
            ' Storey 1 also gets JusikuKoyaMensekiTA1 rows 2 and 3, each truncated to two
            ' decimals. For example, Fix(3.4567 * 100) / 100 = Fix(345.67) / 100 = 3.45. Fix cuts
            ' toward zero, so -1.239 gives -1.23. Storey 2 gets its extra term later, and storey 3
            ' gets none.
            kab(1, j) = kab(1, j) + Fix(mh.JusikuKoyaMensekiTA1(2, j) * 100) / 100 + Fix(mh.JusikuKoyaMensekiTA1(3, j) * 100) / 100
        Next

        ' Each box is enabled first and then disabled where its side's kab is zero or negative. A
        ' side without area therefore cannot be edited, though it still shows its value.
        Numeric１階壁率面積上.Enabled = True : Numeric１階壁率面積下.Enabled = True
        Numeric１階壁率面積左.Enabled = True : Numeric１階壁率面積右.Enabled = True

        If kab(1, 3) > 0 Then
        Else
            Numeric１階壁率面積上.Enabled = False
        End If
        If kab(1, 2) > 0 Then
        Else
            Numeric１階壁率面積下.Enabled = False
        End If
        If kab(1, 0) > 0 Then
        Else
            Numeric１階壁率面積左.Enabled = False
        End If
        If kab(1, 1) > 0 Then
        Else
            Numeric１階壁率面積右.Enabled = False
        End If

        ' Each box may move only 0.1 either side of the computed area. For kab = 12.34 the range
        ' is 12.24 to 12.44, and for kab = 0 it is -0.1 to 0.1. The Single sum is converted to
        ' Decimal for the control.
        Numeric１階壁率面積上.Minimum = kab(1, 3) - 0.1
        Numeric１階壁率面積下.Minimum = kab(1, 2) - 0.1
        Numeric１階壁率面積左.Minimum = kab(1, 0) - 0.1
        Numeric１階壁率面積右.Minimum = kab(1, 1) - 0.1
        Numeric１階壁率面積上.Maximum = kab(1, 3) + 0.1
        Numeric１階壁率面積下.Maximum = kab(1, 2) + 0.1
        Numeric１階壁率面積左.Maximum = kab(1, 0) + 0.1
        Numeric１階壁率面積右.Maximum = kab(1, 1) + 0.1

        ' When stored values are used, each mh.MaxKaberituMenseki entry is first clamped into the
        ' same kab ± 0.1 window, so the Value assignment below stays inside the range and cannot
        ' throw. Example: with kab = 10, a stored 10.5 becomes 10.1, 9.95 is kept, and 9.7 becomes
        ' 9.9.
        If mh.TyokuKaberituMensekiChk = True Then
            If mh.MaxKaberituMenseki(1, 3) > kab(1, 3) + 0.1 Then
                mh.MaxKaberituMenseki(1, 3) = kab(1, 3) + 0.1
            End If
            If mh.MaxKaberituMenseki(1, 3) < kab(1, 3) - 0.1 Then
                mh.MaxKaberituMenseki(1, 3) = kab(1, 3) - 0.1
            End If
            If mh.MaxKaberituMenseki(1, 2) > kab(1, 2) + 0.1 Then
                mh.MaxKaberituMenseki(1, 2) = kab(1, 2) + 0.1
            End If
            If mh.MaxKaberituMenseki(1, 2) < kab(1, 2) - 0.1 Then
                mh.MaxKaberituMenseki(1, 2) = kab(1, 2) - 0.1
            End If
            If mh.MaxKaberituMenseki(1, 0) > kab(1, 0) + 0.1 Then
                mh.MaxKaberituMenseki(1, 0) = kab(1, 0) + 0.1
            End If
            If mh.MaxKaberituMenseki(1, 0) < kab(1, 0) - 0.1 Then
                mh.MaxKaberituMenseki(1, 0) = kab(1, 0) - 0.1
            End If
            If mh.MaxKaberituMenseki(1, 1) > kab(1, 1) + 0.1 Then
                mh.MaxKaberituMenseki(1, 1) = kab(1, 1) + 0.1
            End If
            If mh.MaxKaberituMenseki(1, 1) < kab(1, 1) - 0.1 Then
                mh.MaxKaberituMenseki(1, 1) = kab(1, 1) - 0.1
            End If
            Numeric１階壁率面積上.Value = mh.MaxKaberituMenseki(1, 3)
            Numeric１階壁率面積下.Value = mh.MaxKaberituMenseki(1, 2)
            Numeric１階壁率面積左.Value = mh.MaxKaberituMenseki(1, 0)
            Numeric１階壁率面積右.Value = mh.MaxKaberituMenseki(1, 1)

        Else
            ' Without stored values, each box takes the computed area, which is the centre of its
            ' range.
            Numeric１階壁率面積上.Value = kab(1, 3)
            Numeric１階壁率面積下.Value = kab(1, 2)
            Numeric１階壁率面積左.Value = kab(1, 0)
            Numeric１階壁率面積右.Value = kab(1, 1)
        End If

        ' The labels always show the computed area in ml.kfa format, whichever source filled the
        ' box.
        Label１階壁率面積上.Text = Format(Val(kab(1, 3)), ml.kfa)
        Label１階壁率面積下.Text = Format(Val(kab(1, 2)), ml.kfa)
        Label１階壁率面積左.Text = Format(Val(kab(1, 0)), ml.kfa)
        Label１階壁率面積右.Text = Format(Val(kab(1, 1)), ml.kfa)

        ' The box value is written back, so after this method the stored value is either the
        ' clamped one or the computed area, and always within the box's range.
        mh.MaxKaberituMenseki(1, 3) = Numeric１階壁率面積上.Value
        mh.MaxKaberituMenseki(1, 2) = Numeric１階壁率面積下.Value
        mh.MaxKaberituMenseki(1, 0) = Numeric１階壁率面積左.Value
        mh.MaxKaberituMenseki(1, 1) = Numeric１階壁率面積右.Value

        ' A box turns light cyan when its value differs from its label. The comparison is against
        ' the label text as formatted by ml.kfa, not against kab itself, so any rounding by that
        ' format also counts. Boxes that match keep the white set earlier.
        If Val(Numeric１階壁率面積上.Value) <> Val(Label１階壁率面積上.Text) Then
            Numeric１階壁率面積上.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Val(Numeric１階壁率面積下.Value) <> Val(Label１階壁率面積下.Text) Then
            Numeric１階壁率面積下.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Val(Numeric１階壁率面積左.Value) <> Val(Label１階壁率面積左.Text) Then
            Numeric１階壁率面積左.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Val(Numeric１階壁率面積右.Value) <> Val(Label１階壁率面積右.Text) Then
            Numeric１階壁率面積右.BackColor = Color.FromArgb(192, 255, 255)
        End If

        ' Storey 2 repeats the storey 1 steps, but its only extra term is JusikuKoyaMensekiTA2 row
        ' 3, truncated to two decimals in the same way.
        If mh.Kaidate = 0 Then        '階数が１の場合は終了
        Else
            For j = 0 To 3
                kab(2, j) = kab(2, j) + Fix(mh.JusikuKoyaMensekiTA2(3, j) * 100) / 100
            Next

            ' The same enable rule applies here: a storey 2 side whose kab is zero or negative is
            ' locked.
            Numeric２階壁率面積上.Enabled = True : Numeric２階壁率面積下.Enabled = True
            Numeric２階壁率面積左.Enabled = True : Numeric２階壁率面積右.Enabled = True

            If kab(2, 3) > 0 Then
            Else
                Numeric２階壁率面積上.Enabled = False
            End If
            If kab(2, 2) > 0 Then
            Else
                Numeric２階壁率面積下.Enabled = False
            End If
            If kab(2, 0) > 0 Then
            Else
                Numeric２階壁率面積左.Enabled = False
            End If
            If kab(2, 1) > 0 Then
            Else
                Numeric２階壁率面積右.Enabled = False
            End If

            ' The storey 2 window is kab(2, j) ± 0.1. It has to be set before either branch below
            ' assigns a Value.
            Numeric２階壁率面積上.Minimum = kab(2, 3) - 0.1
            Numeric２階壁率面積下.Minimum = kab(2, 2) - 0.1
            Numeric２階壁率面積左.Minimum = kab(2, 0) - 0.1
            Numeric２階壁率面積右.Minimum = kab(2, 1) - 0.1
            Numeric２階壁率面積上.Maximum = kab(2, 3) + 0.1
            Numeric２階壁率面積下.Maximum = kab(2, 2) + 0.1
            Numeric２階壁率面積左.Maximum = kab(2, 0) + 0.1
            Numeric２階壁率面積右.Maximum = kab(2, 1) + 0.1

            ' Clamping keeps the stored storey 2 values inside the window before they reach the
            ' boxes, just as for storey 1.
            If mh.TyokuKaberituMensekiChk = True Then

                If mh.MaxKaberituMenseki(2, 3) > kab(2, 3) + 0.1 Then
                    mh.MaxKaberituMenseki(2, 3) = kab(2, 3) + 0.1
                End If
                If mh.MaxKaberituMenseki(2, 3) < kab(2, 3) - 0.1 Then
                    mh.MaxKaberituMenseki(2, 3) = kab(2, 3) - 0.1
                End If
                If mh.MaxKaberituMenseki(2, 2) > kab(2, 2) + 0.1 Then
                    mh.MaxKaberituMenseki(2, 2) = kab(2, 2) + 0.1
                End If
                If mh.MaxKaberituMenseki(2, 2) < kab(2, 2) - 0.1 Then
                    mh.MaxKaberituMenseki(2, 2) = kab(2, 2) - 0.1
                End If
                If mh.MaxKaberituMenseki(2, 0) > kab(2, 0) + 0.1 Then
                    mh.MaxKaberituMenseki(2, 0) = kab(2, 0) + 0.1
                End If
                If mh.MaxKaberituMenseki(2, 0) < kab(2, 0) - 0.1 Then
                    mh.MaxKaberituMenseki(2, 0) = kab(2, 0) - 0.1
                End If
                If mh.MaxKaberituMenseki(2, 1) > kab(2, 1) + 0.1 Then
                    mh.MaxKaberituMenseki(2, 1) = kab(2, 1) + 0.1
                End If
                If mh.MaxKaberituMenseki(2, 1) < kab(2, 1) - 0.1 Then
                    mh.MaxKaberituMenseki(2, 1) = kab(2, 1) - 0.1
                End If

                Numeric２階壁率面積上.Value = mh.MaxKaberituMenseki(2, 3)
                Numeric２階壁率面積下.Value = mh.MaxKaberituMenseki(2, 2)
                Numeric２階壁率面積左.Value = mh.MaxKaberituMenseki(2, 0)
                Numeric２階壁率面積右.Value = mh.MaxKaberituMenseki(2, 1)

            Else
                Numeric２階壁率面積上.Value = kab(2, 3)
                Numeric２階壁率面積下.Value = kab(2, 2)
                Numeric２階壁率面積左.Value = kab(2, 0)
                Numeric２階壁率面積右.Value = kab(2, 1)
            End If

            ' The labels carry the computed storey 2 areas. They are the reference for the
            ' highlight test below.
            Label２階壁率面積上.Text = Format(Val(kab(2, 3)), ml.kfa)
            Label２階壁率面積下.Text = Format(Val(kab(2, 2)), ml.kfa)
            Label２階壁率面積左.Text = Format(Val(kab(2, 0)), ml.kfa)
            Label２階壁率面積右.Text = Format(Val(kab(2, 1)), ml.kfa)

            ' The stored storey 2 values are replaced by what the boxes now hold.
            mh.MaxKaberituMenseki(2, 3) = Numeric２階壁率面積上.Value
            mh.MaxKaberituMenseki(2, 2) = Numeric２階壁率面積下.Value
            mh.MaxKaberituMenseki(2, 0) = Numeric２階壁率面積左.Value
            mh.MaxKaberituMenseki(2, 1) = Numeric２階壁率面積右.Value

            ' Storey 2 boxes whose value departs from the formatted computed area are highlighted
            ' light cyan.
            If Val(Numeric２階壁率面積上.Value) <> Val(Label２階壁率面積上.Text) Then
                Numeric２階壁率面積上.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Val(Numeric２階壁率面積下.Value) <> Val(Label２階壁率面積下.Text) Then
                Numeric２階壁率面積下.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Val(Numeric２階壁率面積左.Value) <> Val(Label２階壁率面積左.Text) Then
                Numeric２階壁率面積左.BackColor = Color.FromArgb(192, 255, 255)
            End If
            If Val(Numeric２階壁率面積右.Value) <> Val(Label２階壁率面積右.Text) Then
                Numeric２階壁率面積右.BackColor = Color.FromArgb(192, 255, 255)
            End If

            ' Storey 3 runs only when mh.Kaidate is neither 0 nor 1. Its kab is just the per-side
            ' sum computed earlier, with no truncated extra term added.
            If mh.Kaidate = 1 Then    '階数が２の場合は終了
            Else

                ' Storey 3 sides with kab of zero or less are locked, as on the lower storeys.
                Numeric３階壁率面積上.Enabled = True : Numeric３階壁率面積下.Enabled = True
                Numeric３階壁率面積左.Enabled = True : Numeric３階壁率面積右.Enabled = True

                If kab(3, 3) > 0 Then
                Else
                    Numeric３階壁率面積上.Enabled = False
                End If
                If kab(3, 2) > 0 Then
                Else
                    Numeric３階壁率面積下.Enabled = False
                End If
                If kab(3, 0) > 0 Then
                Else
                    Numeric３階壁率面積左.Enabled = False
                End If
                If kab(3, 1) > 0 Then
                Else
                    Numeric３階壁率面積右.Enabled = False
                End If

                ' The storey 3 window is kab(3, j) ± 0.1 and is set before any Value is assigned.
                Numeric３階壁率面積上.Minimum = kab(3, 3) - 0.1
                Numeric３階壁率面積下.Minimum = kab(3, 2) - 0.1
                Numeric３階壁率面積左.Minimum = kab(3, 0) - 0.1
                Numeric３階壁率面積右.Minimum = kab(3, 1) - 0.1
                Numeric３階壁率面積上.Maximum = kab(3, 3) + 0.1
                Numeric３階壁率面積下.Maximum = kab(3, 2) + 0.1
                Numeric３階壁率面積左.Maximum = kab(3, 0) + 0.1
                Numeric３階壁率面積右.Maximum = kab(3, 1) + 0.1

                ' Stored storey 3 values are clamped into their window so the Value assignment
                ' cannot fall outside it.
                If mh.TyokuKaberituMensekiChk = True Then

                    If mh.MaxKaberituMenseki(3, 3) > kab(3, 3) + 0.1 Then
                        mh.MaxKaberituMenseki(3, 3) = kab(3, 3) + 0.1
                    End If
                    If mh.MaxKaberituMenseki(3, 3) < kab(3, 3) - 0.1 Then
                        mh.MaxKaberituMenseki(3, 3) = kab(3, 3) - 0.1
                    End If
                    If mh.MaxKaberituMenseki(3, 2) > kab(3, 2) + 0.1 Then
                        mh.MaxKaberituMenseki(3, 2) = kab(3, 2) + 0.1
                    End If
                    If mh.MaxKaberituMenseki(3, 2) < kab(3, 2) - 0.1 Then
                        mh.MaxKaberituMenseki(3, 2) = kab(3, 2) - 0.1
                    End If
                    If mh.MaxKaberituMenseki(3, 0) > kab(3, 0) + 0.1 Then
                        mh.MaxKaberituMenseki(3, 0) = kab(3, 0) + 0.1
                    End If
                    If mh.MaxKaberituMenseki(3, 0) < kab(3, 0) - 0.1 Then
                        mh.MaxKaberituMenseki(3, 0) = kab(3, 0) - 0.1
                    End If
                    If mh.MaxKaberituMenseki(3, 1) > kab(3, 1) + 0.1 Then
                        mh.MaxKaberituMenseki(3, 1) = kab(3, 1) + 0.1
                    End If
                    If mh.MaxKaberituMenseki(3, 1) < kab(3, 1) - 0.1 Then
                        mh.MaxKaberituMenseki(3, 1) = kab(3, 1) - 0.1
                    End If
                    Numeric３階壁率面積上.Value = mh.MaxKaberituMenseki(3, 3)
                    Numeric３階壁率面積下.Value = mh.MaxKaberituMenseki(3, 2)
                    Numeric３階壁率面積左.Value = mh.MaxKaberituMenseki(3, 0)
                    Numeric３階壁率面積右.Value = mh.MaxKaberituMenseki(3, 1)

                Else
                    Numeric３階壁率面積上.Value = kab(3, 3)
                    Numeric３階壁率面積下.Value = kab(3, 2)
                    Numeric３階壁率面積左.Value = kab(3, 0)
                    Numeric３階壁率面積右.Value = kab(3, 1)
                End If

                ' The labels show the computed storey 3 areas for comparison.
                Label３階壁率面積上.Text = Format(Val(kab(3, 3)), ml.kfa)
                Label３階壁率面積下.Text = Format(Val(kab(3, 2)), ml.kfa)
                Label３階壁率面積左.Text = Format(Val(kab(3, 0)), ml.kfa)
                Label３階壁率面積右.Text = Format(Val(kab(3, 1)), ml.kfa)

                ' Storey 3's stored values are replaced by the box values.
                mh.MaxKaberituMenseki(3, 3) = Numeric３階壁率面積上.Value
                mh.MaxKaberituMenseki(3, 2) = Numeric３階壁率面積下.Value
                mh.MaxKaberituMenseki(3, 0) = Numeric３階壁率面積左.Value
                mh.MaxKaberituMenseki(3, 1) = Numeric３階壁率面積右.Value

                ' Storey 3 boxes that differ from their label text are highlighted, as on the
                ' lower storeys.
                If Val(Numeric３階壁率面積上.Value) <> Val(Label３階壁率面積上.Text) Then
                    Numeric３階壁率面積上.BackColor = Color.FromArgb(192, 255, 255)
                End If
                If Val(Numeric３階壁率面積下.Value) <> Val(Label３階壁率面積下.Text) Then
                    Numeric３階壁率面積下.BackColor = Color.FromArgb(192, 255, 255)
                End If
                If Val(Numeric３階壁率面積左.Value) <> Val(Label３階壁率面積左.Text) Then
                    Numeric３階壁率面積左.BackColor = Color.FromArgb(192, 255, 255)
                End If
                If Val(Numeric３階壁率面積右.Value) <> Val(Label３階壁率面積右.Text) Then
                    Numeric３階壁率面積右.BackColor = Color.FromArgb(192, 255, 255)
                End If

            End If
        End If

        ' Lowered on the normal end too, matching both early exits.
        mh.KaberituSiyoChk = False

    End Sub

End Class
