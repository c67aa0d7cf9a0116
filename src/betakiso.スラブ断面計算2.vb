' Computes slab bending moments and required reinforcement areas when Buttonスラブ断面計算2 is clicked,
' and writes every result into labels on the form. Input comes from text boxes and labels, and the
' run stops early unless Labelスラブ厚判定1 already holds text. Lever arms come from the four depths,
' and the load is split by the fourth powers of the spans. The form fields スラブ計算条件 and
' スラブ公式図表Switched choose which moment formulas or coefficient boxes apply. Each positive moment is
' divided by allowable stress times lever arm, first for long-term load and, when Checkスラブ断面短期計算
' is ticked, again for short-term load.
Option Strict Off
Option Explicit On
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every value is a local, recomputed from the current control text on each click. Val returns
    ''' 0 for empty or non-numeric text, so blank inputs flow through as zeros instead of raising
    ''' errors.
    ''' </summary>
    Private Sub n(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonスラブ断面計算2.Click
        Dim work1 As Single
        Dim work2 As Single
        Dim work3 As Single
        Dim work4 As Single
        Dim shortSpan As Single
        Dim longSpan As Single
        Dim loadLong As Single
        Dim loadShort As Single

        Dim status As Integer
        Dim area1 As Single
        Dim area2 As Single
        Dim area3 As Single
        Dim area4 As Single
        Dim allowStress As Single
        Dim lever1 As Single
        Dim lever2 As Single
        Dim lever3 As Single
        Dim lever4 As Single
        Dim shortM1 As Single
        Dim shortM2 As Single
        Dim shortM3 As Single
        Dim shortM4 As Single
        Dim shortWy As Single
        Dim shortWx As Single
        Dim longM1 As Single
        Dim longM2 As Single
        Dim longM3 As Single
        Dim longM4 As Single
        Dim longWy As Single
        Dim longWx As Single

        status = 0
        '反映
        loadLong = CSng(Val(Me.Textスラブ断面WL.Text))
        ' The short-term load is taken from a label, not a text box, so it is whatever that label
        ' shows at the moment of the click.
        loadShort = CSng(Val(Me.Labelスラブ断面WWS.Text))
        shortSpan = CSng(Val(Me.Textスラブ断面短辺長.Text))
        longSpan = CSng(Val(Me.Textスラブ断面長辺長.Text))
        work1 = 0
        work2 = 0
        work3 = 0
        work4 = 0
        longWy = 0
        longWx = 0
        longM1 = 0
        longM2 = 0
        longM3 = 0
        longM4 = 0
        shortWy = 0
        shortWx = 0
        shortM1 = 0
        shortM2 = 0
        shortM3 = 0
        shortM4 = 0
        lever1 = 0
        lever2 = 0
        lever3 = 0
        lever4 = 0
        area1 = 0
        area2 = 0
        area3 = 0
        area4 = 0
        allowStress = 0
        '計算
        If Me.Labelスラブ厚判定1.Text = "" Then
            ' Warns and leaves before any label is written, so the previous run's results stay on
            ' screen and ClearスラブDesignResults is not reached.
            System.Windows.Forms.MessageBox.Show(ma.ml.ΥΌ, ma.ml.ª, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' j is 0.875 times the depth, truncated rather than rounded to two decimals: a depth of
        ' 12.37 gives 10.82375, times 100 is 1082.375, Fix gives 1082, so 10.82.
        Me.Labelスラブ断面j1.Text = Format(Fix(Val(Textスラブ断面d1.Text) * 0.875 * 100) / 100, ma.ml.kfa())
        Me.Labelスラブ断面j2.Text = Format(Fix(Val(Textスラブ断面d2.Text) * 0.875 * 100) / 100, ma.ml.kfa())
        Me.Labelスラブ断面j3.Text = Format(Fix(Val(Textスラブ断面d3.Text) * 0.875 * 100) / 100, ma.ml.kfa())
        Me.Labelスラブ断面j4.Text = Format(Fix(Val(Textスラブ断面d4.Text) * 0.875 * 100) / 100, ma.ml.kfa())
        ' The lever arm is read back from the label just written and divided by 100, so the areas
        ' below use the displayed, truncated j; a j of 10.5 gives 0.105.
        lever1 = CSng(Val(Me.Labelスラブ断面j1.Text) / 100)
        lever2 = CSng(Val(Me.Labelスラブ断面j2.Text) / 100)
        lever3 = CSng(Val(Me.Labelスラブ断面j3.Text) / 100)
        lever4 = CSng(Val(Me.Labelスラブ断面j4.Text) / 100)
        Me.Labelスラブ断面WL.Text = Format(Val(Me.Textスラブ断面WL.Text), ma.ml.kfa())
        Me.Labelスラブ断面Wh.Text = Format(Val(Me.Textスラブ断面Wh.Text), ma.ml.kfa())
        Me.Labelスラブ断面WS.Text = Format(Val(Me.Labelスラブ断面WWS.Text), ma.ml.kfa())
        ' Decides which case governs the displayed areas: with long load 6 and short load 9.5, 6 ×
        ' 1.5 = 9 < 9.5, so Label計算判定2 is shown, while a short load of exactly 9 keeps Label計算判定1.
        ' The short-term pass below checks the visibility of 判定2.
        If loadLong * 1.5 < loadShort Then
            Me.Label計算判定1.Visible = False
            Me.Label計算判定2.Visible = True
        Else
            Me.Label計算判定1.Visible = True
            Me.Label計算判定2.Visible = False
        End If

        ' Share of the load taken in the short direction, longSpan^4 / (shortSpan^4 + longSpan^4),
        ' pushed up to two decimals by adding 0.9 before Fix: load 10, spans 3 and 6 give 10 ×
        ' 1296 / 1377 = 9.4118, then 941.18 + 0.9 = 942.08, so 9.42. A value whose hundredths
        ' fraction is under 0.1 rounds down instead.
        longWx = CSng(Fix(loadLong * longSpan ^ 4 / (shortSpan ^ 4 + longSpan ^ 4) * 100 + 0.9) / 100)
        ' The other direction uses the full load, not the remainder after Wx.
        longWy = loadLong
        ' Long-term allowable stress is 19.5 for the first combo entry and 21.5 for the second
        ' entry or any other text.
        If Trim(Me.Comboスラブ断面鉄筋強度.Text) = ma.ml.ΣҸ Then
            allowStress = 19.5
        ElseIf Trim(Me.Comboスラブ断面鉄筋強度.Text) = ma.ml.Σҹ Then
            allowStress = 21.5
        Else
            allowStress = 21.5
        End If

        ' Each condition sets up to four moments: M1 and M2 from the short-direction share Wx, M3
        ' and M4 from the full load Wy, each multiplied by shortSpan squared and divided by a
        ' fixed divisor. A condition outside 0 to 9 leaves all four at 0 and the Wx labels
        ' unchanged.
        If Me.スラブ計算条件 = 0 Then
            Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
            Me.Labelスラブ断面長Wx1.Text = ""
            Me.Labelスラブ断面長Wx3.Text = ""
            Me.Labelスラブ断面長Wx4.Text = ""
            longM1 = CSng(longWx * shortSpan ^ 2 / 12)
            longM2 = CSng(longWx * shortSpan ^ 2 / 18)
            longM3 = CSng(longWy * shortSpan ^ 2 / 24)
            longM4 = CSng(longWy * shortSpan ^ 2 / 36)
        ElseIf Me.スラブ計算条件 = 1 Or Me.スラブ計算条件 = 2 Then
            If Me.スラブ公式図表Switched = True Then
                Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
                Me.Labelスラブ断面長Wx1.Text = ""
                Me.Labelスラブ断面長Wx3.Text = ""
                Me.Labelスラブ断面長Wx4.Text = ""
                longM1 = CSng(longWx * shortSpan ^ 2 / 9)
                longM2 = CSng(longWx * shortSpan ^ 2 / 18)
                longM3 = CSng(longWy * shortSpan ^ 2 / 14)
                longM4 = CSng(longWy * shortSpan ^ 2 / 36)
            Else
                ' In coefficient mode the labels show the four coefficient texts instead of Wx,
                ' and each coefficient multiplies the full load Wy rather than Wx.
                Me.Labelスラブ断面長Wx1.Text = Me.Text係数Mx1.Text
                Me.Labelスラブ断面長Wx2.Text = Me.Text係数Mx2.Text
                Me.Labelスラブ断面長Wx3.Text = Me.Text係数My1.Text
                Me.Labelスラブ断面長Wx4.Text = Me.Text係数My2.Text
                longM1 = CSng(Val(Me.Text係数Mx1.Text) * longWy * shortSpan ^ 2)
                longM2 = CSng(Val(Me.Text係数Mx2.Text) * longWy * shortSpan ^ 2)
                longM3 = CSng(Val(Me.Text係数My1.Text) * longWy * shortSpan ^ 2)
                longM4 = CSng(Val(Me.Text係数My2.Text) * longWy * shortSpan ^ 2)
            End If
        ElseIf Me.スラブ計算条件 = 3 Then
            Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
            Me.Labelスラブ断面長Wx1.Text = ""
            Me.Labelスラブ断面長Wx3.Text = ""
            Me.Labelスラブ断面長Wx4.Text = ""
            longM1 = CSng(longWx * shortSpan ^ 2 / 8)
            longM2 = CSng(longWx * shortSpan ^ 2 / 18)
            longM3 = CSng(longWy * shortSpan ^ 2 / 12)
            longM4 = CSng(longWy * shortSpan ^ 2 / 36)
        ElseIf Me.スラブ計算条件 = 4 Then
            If Me.スラブ公式図表Switched = True Then
                Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
                Me.Labelスラブ断面長Wx1.Text = ""
                Me.Labelスラブ断面長Wx3.Text = ""
                Me.Labelスラブ断面長Wx4.Text = ""
                ' Neither branch of condition 4 assigns longM1, so it stays 0 and its moment and
                ' area labels are blanked below.
                longM2 = CSng(longWx * shortSpan ^ 2 / 8)
                longM3 = CSng(longWy * shortSpan ^ 2 / 24)
                longM4 = CSng(longWy * shortSpan ^ 2 / 36)
            Else
                Me.Labelスラブ断面長Wx1.Text = ""
                Me.Labelスラブ断面長Wx2.Text = Me.Text係数Mx2.Text
                Me.Labelスラブ断面長Wx3.Text = Me.Text係数My1.Text
                Me.Labelスラブ断面長Wx4.Text = Me.Text係数My2.Text
                longM2 = CSng(Val(Me.Text係数Mx2.Text) * longWy * shortSpan ^ 2)
                longM3 = CSng(Val(Me.Text係数My1.Text) * longWy * shortSpan ^ 2)
                longM4 = CSng(Val(Me.Text係数My2.Text) * longWy * shortSpan ^ 2)
            End If
        ElseIf Me.スラブ計算条件 = 5 Then
            If Me.スラブ公式図表Switched = True Then
                Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
                Me.Labelスラブ断面長Wx1.Text = ""
                Me.Labelスラブ断面長Wx3.Text = ""
                Me.Labelスラブ断面長Wx4.Text = ""
                ' Condition 5 leaves longM3 at 0 in both branches, so that row is blanked below.
                longM1 = CSng(longWx * shortSpan ^ 2 / 12)
                longM2 = CSng(longWx * shortSpan ^ 2 / 18)
                longM4 = CSng(longWy * shortSpan ^ 2 / 27)
            Else
                ' Wx2 receives Wy here and is then replaced by the Mx2 coefficient two lines down,
                ' so only the coefficient remains.
                Me.Labelスラブ断面長Wx2.Text = Format(longWy, ma.ml.kfa())
                Me.Labelスラブ断面長Wx1.Text = Me.Text係数Mx1.Text
                Me.Labelスラブ断面長Wx2.Text = Me.Text係数Mx2.Text
                Me.Labelスラブ断面長Wx3.Text = ""
                Me.Labelスラブ断面長Wx4.Text = Me.Text係数My2.Text
                longM1 = CSng(Val(Me.Text係数Mx1.Text) * longWy * shortSpan ^ 2)
                longM2 = CSng(Val(Me.Text係数Mx2.Text) * longWy * shortSpan ^ 2)
                longM4 = CSng(Val(Me.Text係数My2.Text) * longWy * shortSpan ^ 2)
            End If
        ElseIf Me.スラブ計算条件 = 6 Then
            Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
            Me.Labelスラブ断面長Wx1.Text = ""
            Me.Labelスラブ断面長Wx3.Text = ""
            Me.Labelスラブ断面長Wx4.Text = ""
            ' Conditions 6 to 8 set some moments to 0 explicitly, which suppresses those rows in
            ' the output.
            longM1 = CSng(0)
            longM2 = CSng(longWx * shortSpan ^ 2 / 8)
            longM3 = CSng(longWy * shortSpan ^ 2 / 12)
            longM4 = CSng(longWy * shortSpan ^ 2 / 27)
        ElseIf Me.スラブ計算条件 = 7 Then
            Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
            Me.Labelスラブ断面長Wx1.Text = ""
            Me.Labelスラブ断面長Wx3.Text = ""
            Me.Labelスラブ断面長Wx4.Text = ""
            longM1 = CSng(longWx * shortSpan ^ 2 / 8)
            longM2 = CSng(longWx * shortSpan ^ 2 / 8)
            longM3 = CSng(0)
            longM4 = CSng(longWy * shortSpan ^ 2 / 27)
        ElseIf Me.スラブ計算条件 = 8 Then
            Me.Labelスラブ断面長Wx2.Text = Format(longWx, ma.ml.kfa())
            Me.Labelスラブ断面長Wx1.Text = ""
            Me.Labelスラブ断面長Wx3.Text = ""
            Me.Labelスラブ断面長Wx4.Text = ""
            longM1 = CSng(0)
            longM2 = CSng(longWx * shortSpan ^ 2 / 8)
            longM3 = CSng(0)
            longM4 = CSng(longWy * shortSpan ^ 2 / 27)
        ElseIf Me.スラブ計算条件 = 9 Then
            Me.Labelスラブ断面長Wx2.Text = Format(longWy, ma.ml.kfa())
            Me.Labelスラブ断面長Wx1.Text = ""
            Me.Labelスラブ断面長Wx3.Text = ""
            Me.Labelスラブ断面長Wx4.Text = ""
            ' Condition 9 has a single moment, Wy × shortSpan^2 / 2, and its label shows Wy rather
            ' than Wx.
            longM1 = CSng(longWy * shortSpan ^ 2 / 2)
            longM2 = CSng(0)
            longM3 = CSng(0)
            longM4 = CSng(0)
        End If
        ' Only positive moments are shown; a zero or negative moment blanks both its moment and
        ' area labels. The display divides by 10000 and rounds up as for Wx: 123456 becomes
        ' 1234.56 + 0.9, Fix gives 1235, so 12.35.
        If longM1 > 0 Then
            Me.Labelスラブ断面長M1.Text = Format(CDbl(Fix(longM1 / 100 + 0.9) / 100), ma.ml.kfa())
            ' Required area is moment / (allowable stress × lever arm × 10000): 123456 / (19.5 ×
            ' 0.105 × 10000) = 6.0296, which shows as 6.03 after the same round-up.
            area1 = CSng(longM1 / (allowStress * lever1 * 10000))
            Me.Labelスラブ断面at1.Text = Format(CDbl(Fix(area1 * 100 + 0.9) / 100), ma.ml.kfa())
        Else
            Me.Labelスラブ断面長M1.Text = ""
            Me.Labelスラブ断面at1.Text = ""
        End If
        If longM2 > 0 Then
            Me.Labelスラブ断面長M2.Text = Format(CDbl(Fix(longM2 / 100 + 0.9) / 100), ma.ml.kfa())
            area2 = CSng(longM2 / (allowStress * lever2 * 10000))
            Me.Labelスラブ断面at2.Text = Format(CDbl(Fix(area2 * 100 + 0.9) / 100), ma.ml.kfa())
        Else
            Me.Labelスラブ断面長M2.Text = ""
            Me.Labelスラブ断面at2.Text = ""
        End If
        If longM3 > 0 Then
            Me.Labelスラブ断面長M3.Text = Format(CDbl(Fix(longM3 / 100 + 0.9) / 100), ma.ml.kfa())
            area3 = CSng(longM3 / (allowStress * lever3 * 10000))
            Me.Labelスラブ断面at3.Text = Format(CDbl(Fix(area3 * 100 + 0.9) / 100), ma.ml.kfa())
        Else
            Me.Labelスラブ断面長M3.Text = ""
            Me.Labelスラブ断面at3.Text = ""
        End If
        If longM4 > 0 Then
            Me.Labelスラブ断面長M4.Text = Format(CDbl(Fix(longM4 / 100 + 0.9) / 100), ma.ml.kfa())
            area4 = CSng(longM4 / (allowStress * lever4 * 10000))
            Me.Labelスラブ断面at4.Text = Format(CDbl(Fix(area4 * 100 + 0.9) / 100), ma.ml.kfa())
        Else
            Me.Labelスラブ断面長M4.Text = ""
            Me.Labelスラブ断面at4.Text = ""
        End If


        ' The short-term pass repeats the long-term formulas with the short load. It overwrites
        ' the area variables, while the long-term moment labels keep the values set above.
        If Me.Checkスラブ断面短期計算.Checked = True Then
            ' Same fourth-power split and round-up as longWx, applied to the short load.
            shortWx = CSng(Fix(loadShort * longSpan ^ 4 / (shortSpan ^ 4 + longSpan ^ 4) * 100 + 0.9) / 100)
            shortWy = loadShort

            ' Short-term allowable stresses are 29.5 and 34.5 for the two named entries and 39 for
            ' any other text. Unlike the long-term choice, the fallback here differs from the
            ' second entry's value.
            If Trim(Me.Comboスラブ断面鉄筋強度.Text) = ma.ml.ΣҸ Then
                allowStress = 29.5
            ElseIf Trim(Me.Comboスラブ断面鉄筋強度.Text) = ma.ml.Σҹ Then
                allowStress = 34.5
            Else
                allowStress = 39
            End If

            ' Divisors match the long-term branches case by case. There is a single short Wx
            ' label, which shows Wy in coefficient mode and for condition 9.
            If Me.スラブ計算条件 = 0 Then
                Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                shortM1 = CSng(shortWx * shortSpan ^ 2 / 12)
                shortM2 = CSng(shortWx * shortSpan ^ 2 / 18)
                shortM3 = CSng(shortWy * shortSpan ^ 2 / 24)
                shortM4 = CSng(shortWy * shortSpan ^ 2 / 36)
            ElseIf Me.スラブ計算条件 = 1 Or Me.スラブ計算条件 = 2 Then
                If Me.スラブ公式図表Switched = True Then
                    Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                    shortM1 = CSng(shortWx * shortSpan ^ 2 / 9)
                    shortM2 = CSng(shortWx * shortSpan ^ 2 / 18)
                    shortM3 = CSng(shortWy * shortSpan ^ 2 / 14)
                    shortM4 = CSng(shortWy * shortSpan ^ 2 / 36)
                Else
                    Me.Labelスラブ断面短Wx.Text = Format(shortWy, ma.ml.kfa())
                    shortM1 = CSng(Val(Me.Text係数Mx1.Text) * shortWy * shortSpan ^ 2)
                    shortM2 = CSng(Val(Me.Text係数Mx2.Text) * shortWy * shortSpan ^ 2)
                    shortM3 = CSng(Val(Me.Text係数My1.Text) * shortWy * shortSpan ^ 2)
                    shortM4 = CSng(Val(Me.Text係数My2.Text) * shortWy * shortSpan ^ 2)
                End If
            ElseIf Me.スラブ計算条件 = 3 Then
                Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                shortM1 = CSng(shortWx * shortSpan ^ 2 / 8)
                shortM2 = CSng(shortWx * shortSpan ^ 2 / 18)
                shortM3 = CSng(shortWy * shortSpan ^ 2 / 12)
                shortM4 = CSng(shortWy * shortSpan ^ 2 / 36)
            ElseIf Me.スラブ計算条件 = 4 Then
                If Me.スラブ公式図表Switched = True Then
                    Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                    shortM2 = CSng(shortWx * shortSpan ^ 2 / 8)
                    shortM3 = CSng(shortWy * shortSpan ^ 2 / 24)
                    shortM4 = CSng(shortWy * shortSpan ^ 2 / 36)
                Else
                    Me.Labelスラブ断面短Wx.Text = Format(shortWy, ma.ml.kfa())
                    shortM2 = CSng(Val(Me.Text係数Mx2.Text) * shortWy * shortSpan ^ 2)
                    shortM3 = CSng(Val(Me.Text係数My1.Text) * shortWy * shortSpan ^ 2)
                    shortM4 = CSng(Val(Me.Text係数My2.Text) * shortWy * shortSpan ^ 2)
                End If
            ElseIf Me.スラブ計算条件 = 5 Then
                If Me.スラブ公式図表Switched = True Then
                    Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                    shortM1 = CSng(shortWx * shortSpan ^ 2 / 12)
                    shortM2 = CSng(shortWx * shortSpan ^ 2 / 18)
                    shortM4 = CSng(shortWy * shortSpan ^ 2 / 27)
                Else
                    Me.Labelスラブ断面短Wx.Text = Format(shortWy, ma.ml.kfa())
                    shortM1 = CSng(Val(Me.Text係数Mx1.Text) * shortWy * shortSpan ^ 2)
                    shortM2 = CSng(Val(Me.Text係数Mx2.Text) * shortWy * shortSpan ^ 2)
                    shortM4 = CSng(Val(Me.Text係数My2.Text) * shortWy * shortSpan ^ 2)
                End If
            ElseIf Me.スラブ計算条件 = 6 Then
                Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                shortM1 = CSng(0)
                shortM2 = CSng(shortWx * shortSpan ^ 2 / 8)
                shortM3 = CSng(shortWy * shortSpan ^ 2 / 12)
                shortM4 = CSng(shortWy * shortSpan ^ 2 / 27)
            ElseIf Me.スラブ計算条件 = 7 Then
                Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                shortM1 = CSng(shortWx * shortSpan ^ 2 / 8)
                shortM2 = CSng(shortWx * shortSpan ^ 2 / 8)
                shortM3 = CSng(0)
                shortM4 = CSng(shortWy * shortSpan ^ 2 / 27)
            ElseIf Me.スラブ計算条件 = 8 Then
                Me.Labelスラブ断面短Wx.Text = Format(shortWx, ma.ml.kfa())
                shortM1 = CSng(0)
                shortM2 = CSng(shortWx * shortSpan ^ 2 / 8)
                shortM3 = CSng(0)
                shortM4 = CSng(shortWy * shortSpan ^ 2 / 27)
            ElseIf Me.スラブ計算条件 = 9 Then
                Me.Labelスラブ断面短Wx.Text = Format(shortWy, ma.ml.kfa())
                shortM1 = CSng(shortWy * shortSpan ^ 2 / 2)
                shortM2 = CSng(0)
                shortM3 = CSng(0)
                shortM4 = CSng(0)
            End If
            ' Short moments are always displayed. Their areas replace the long-term area labels
            ' only when Label計算判定2 is visible, meaning the short load exceeds 1.5 times the long
            ' load. A zero short moment blanks the shared area label whichever case governs.
            If shortM1 > 0 Then
                Me.Labelスラブ断面短M1.Text = Format(CDbl(Fix(shortM1 / 100 + 0.9) / 100), ma.ml.kfa())
                area1 = CSng(shortM1 / (allowStress * lever1 * 10000))
                If Me.Label計算判定2.Visible = True Then
                    Me.Labelスラブ断面at1.Text = Format(CDbl(Fix(area1 * 100 + 0.9) / 100), ma.ml.kfa())
                End If
            Else
                Me.Labelスラブ断面短M1.Text = ""
                Me.Labelスラブ断面at1.Text = ""
            End If
            If shortM2 > 0 Then
                Me.Labelスラブ断面短M2.Text = Format(CDbl(Fix(shortM2 / 100 + 0.9) / 100), ma.ml.kfa())
                area2 = CSng(shortM2 / (allowStress * lever2 * 10000))
                If Me.Label計算判定2.Visible = True Then
                    Me.Labelスラブ断面at2.Text = Format(CDbl(Fix(area2 * 100 + 0.9) / 100), ma.ml.kfa())
                End If
            Else
                Me.Labelスラブ断面短M2.Text = ""
                Me.Labelスラブ断面at2.Text = ""
            End If
            If shortM3 > 0 Then
                Me.Labelスラブ断面短M3.Text = Format(CDbl(Fix(shortM3 / 100 + 0.9) / 100), ma.ml.kfa())
                area3 = CSng(shortM3 / (allowStress * lever3 * 10000))
                If Me.Label計算判定2.Visible = True Then
                    Me.Labelスラブ断面at3.Text = Format(CDbl(Fix(area3 * 100 + 0.9) / 100), ma.ml.kfa())
                End If
            Else
                Me.Labelスラブ断面短M3.Text = ""
                Me.Labelスラブ断面at3.Text = ""
            End If
            If shortM4 > 0 Then
                Me.Labelスラブ断面短M4.Text = Format(CDbl(Fix(shortM4 / 100 + 0.9) / 100), ma.ml.kfa())
                area4 = CSng(shortM4 / (allowStress * lever4 * 10000))
                If Me.Label計算判定2.Visible = True Then
                    Me.Labelスラブ断面at4.Text = Format(CDbl(Fix(area4 * 100 + 0.9) / 100), ma.ml.kfa())
                End If
            Else
                Me.Labelスラブ断面短M4.Text = ""
                Me.Labelスラブ断面at4.Text = ""
            End If
        End If
        ' Runs last, and only on the path that passed the thickness check.
        Call Me.ClearスラブDesignResults()

    End Sub
End Class
