' Computes, for each selected wood strength, the value shown in the 小径 result labels: first for
' the first floor or single storey, and in the two-storey case for the second floor as well. The
' click handler first blanks every result label and checks that at least one strength is set. It
' then branches on the shared KeisanHoho (12 or 11) and Kaidate (0 or 1) values. Each branch reads
' a supported load, a burden area and a beam length, derives the L thresholds, and for every
' strength above zero writes a section value, a slenderness value, a buckling value and the larger
' of the last two. Results live only in label text, and later comparisons read that text back with
' Val.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class maincad
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Handles the button click and returns nothing; it reports only through the form's labels, a
	''' message box or an early Exit Sub. A Kaidate other than 0 or 1, or a KeisanHoho other than 12
	''' or 11, leaves every result label blank after the clearing step.
	''' </summary>
	Private Sub Button柱負担計算4_Click5(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button柱負担計算4.Click
        ' P322, P323 and P327 hold the rounded section value for strength slots 1, 2 and 3; the
        ' two-storey branches reuse them for the second floor once the first floor's labels are
        ' written.
        Dim P327 As Single
		Dim P322 As Single
		Dim P323 As Single
		Dim Sigwq3 As Single
		Dim Sigwq2 As Single
		Dim Sigwq1 As Single
		Dim H2 As Single
		Dim Ha As Single
		Dim P85 As Single
		Dim P86 As Single
		Dim P20 As Single
		Dim W As Single
		Dim W1, W2 As Single
		' L1 and L3 are thresholds for the first floor or single storey, and L2 and L4 for the
		' second floor; L2 and L4 stay 0 outside the Kaidate = 1 branches.
		Dim L1, L2, L3, L4 As Single
        L1 = 0
        L2 = 0
        L3 = 0
        L4 = 0

        ' The shared HozonCHK flag is set before any validation, so it is True even when the
        ' handler exits early below.
        HozonCHK = True

        ' Every result label is blanked first, so an early exit, or a strength slot that is not
        ' above zero, leaves its row empty instead of showing figures from an earlier click.
        Label柱負担２径１階l52701.Text = ""
        Label柱負担２径１階l8661.Text = ""
        Label柱負担２径１階WdAe1.Text = ""
        Label柱負担２径１階座屈1.Text = ""
        Label柱負担２径１階細長比1.Text = ""
        Label柱負担２径１階l52702.Text = ""
        Label柱負担２径１階l8662.Text = ""
        Label柱負担２径１階WdAe2.Text = ""
        Label柱負担２径１階座屈2.Text = ""
        Label柱負担２径１階細長比2.Text = ""
        Label柱負担２径１階l52703.Text = ""
        Label柱負担２径１階l8663.Text = ""
        Label柱負担２径１階WdAe3.Text = ""
        Label柱負担２径１階座屈3.Text = ""
        Label柱負担２径１階細長比3.Text = ""
        Label柱負担２径２階l52701.Text = ""
        Label柱負担２径２階l8661.Text = ""
        Label柱負担２径２階WdAe1.Text = ""
        Label柱負担２径２階座屈1.Text = ""
        Label柱負担２径２階細長比1.Text = ""
        Label柱負担２径２階l52702.Text = ""
        Label柱負担２径２階l8662.Text = ""
        Label柱負担２径２階WdAe2.Text = ""
        Label柱負担２径２階座屈2.Text = ""
        Label柱負担２径２階細長比2.Text = ""
        Label柱負担２径２階l52703.Text = ""
        Label柱負担２径２階l8663.Text = ""
        Label柱負担２径２階WdAe3.Text = ""
        Label柱負担２径２階座屈3.Text = ""
        Label柱負担２径２階細長比3.Text = ""
        Label柱負担２径１階小径1.Text = ""
        Label柱負担２径１階小径2.Text = ""
        Label柱負担２径１階小径3.Text = ""
        Label柱負担２径２階小径1.Text = ""
        Label柱負担２径２階小径2.Text = ""
        Label柱負担２径２階小径3.Text = ""

        ' At least one first-floor strength must parse above zero; Val turns empty or non-numeric
        ' label text into 0, so blank slots count as unselected.
        If Kaidate = 0 Then
            If (Val(Label柱負担２径１階強度1.Text) > 0 Or Val(Label柱負担２径１階強度2.Text) > 0 Or Val(Label柱負担２径１階強度3.Text) > 0) = False Then
                MessageBox.Show(ml.flSelectSoudan, ml.msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf Kaidate = 1 Then
            ' In the two-storey case the warning appears only when neither floor has a strength
            ' above zero; one floor with a strength is enough to continue.
            If (Val(Label柱負担２径１階強度1.Text) > 0 Or Val(Label柱負担２径１階強度2.Text) > 0 Or Val(Label柱負担２径１階強度3.Text) > 0) = False Then
                If (Val(Label柱負担２径２階強度1.Text) > 0 Or Val(Label柱負担２径２階強度2.Text) > 0 Or Val(Label柱負担２径２階強度3.Text) > 0) = False Then
                    MessageBox.Show(ml.flSelectSoudan, ml.msgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
        End If
        ' KeisanHoho 12 reads its loads from the 柱負担 labels and takes the beam length as entered,
        ' while branch 11 reads the 詳細 controls and multiplies the length by 1000.
        If KeisanHoho = 12 Then
            ' Only the first-floor supported load is checked here, for both Kaidate values; a zero
            ' or negative value shows a message and stops before anything is computed.
            If Val(Label柱負担１階支荷重.Text) <= 0 Then
                MessageBox.Show(ml.flInputShi, ml.msgTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
            End If

            If Kaidate = 0 Then
                ' Both values must be zero for this silent exit; if either is non-zero the
                ' calculation goes on, even with a zero area, which then gives a section value of
                ' 0.
                If Val(Label柱負担柱２階屋根.Text) = 0 And _
                  Val(Text詳細柱負担負担面積.Text) = 0 Then
                    Exit Sub
                End If

                ' The area text is rewritten in the ml.kfa format before it is read back, so P20
                ' below uses the formatted figure that the user now sees.
                Text詳細柱負担負担面積.Text = Format(Val(Text詳細柱負担負担面積.Text), ml.kfa)

                ' The six result labels are reset to the standard window colour only once the
                ' early exits are passed; on an early exit their colour is left as it was.
                Label柱負担２径２階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                Label柱負担２径１階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                ' P85 is the supported load, P20 the burden area and W the single-storey beam
                ' length; all are parsed with Val, so unreadable text yields 0.
                P85 = Val(Label柱負担１階支荷重.Text)
                P20 = Val(Text詳細柱負担負担面積.Text)
                W = Val(Text横架平家.Text)
                ' L1 and L3 are W divided by 52.7 and 8.66, rounded half up by Fix(x + 0.5); for W
                ' = 3000 they give Fix(57.43) = 57 and Fix(346.92) = 346.
                L1 = Fix(W / 52.7 + 0.5) ' 横架材の長さm 座屈長 
                L3 = Fix(W / 8.66 + 0.5) ' 横架材の長さm 座屈長 

                ' The three strength slots are read once; each slot is computed independently, and
                ' only when its value is above zero.
                Sigwq1 = Val(Label柱負担２径１階強度1.Text)
                Sigwq2 = Val(Label柱負担２径１階強度2.Text)
                Sigwq3 = Val(Label柱負担２径１階強度3.Text)

                ' The > 0 guard also keeps the division by Sigwq1 below from dividing by zero or
                ' by a negative strength.
                If Sigwq1 > 0 Then
                    Label柱負担２径１階l52701.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8661.Text = L3 'WdAeの計算
                    ' The section value is Sqrt(P85 * P20 / (0.36667 * Sigwq1) * 1000) rounded
                    ' half up; for P85 = 10, P20 = 5 and Sigwq1 = 20 it is Sqrt(50 / 7.333 * 1000)
                    ' = Sqrt(6818.2) = 82.57, so P322 = 83.
                    P322 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq1) * 1000) + 0.5)
                    Label柱負担２径１階WdAe1.Text = P322
                    ' Slenderness is Sqrt(12) * W / 150 pushed up by Fix(x + 0.999), which rounds
                    ' up unless the fraction is under 0.001; W = 3000 gives 69.28, so 70.
                    Label柱負担２径１階細長比1.Text = Fix(Math.Sqrt(12) * W / 150 + 0.999) '細長比の計算

                    ' The buckling formula depends on where P322 falls: below L1 uses the
                    ' fourth-root case, above L3 uses P322 itself, and L1 <= P322 <= L3 uses the
                    ' middle formula. For W of zero or more, L1 never exceeds L3, so the three
                    ' ranges do not overlap.
                    If L1 > P322 Then
                        ' Below L1 the value is the fourth root of 12 * W^2 / 3000 * P322^2,
                        ' rounded up; W = 3000 and P322 = 40 give the fourth root of 57,600,000,
                        ' which is 87.12, so 88.
                        Label柱負担２径１階座屈1.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W ^ 2 / 3000 * P322 ^ 2)) + 0.999)
                    ElseIf L3 < P322 Then
                        ' Above L3 the section value is used unchanged as the buckling value; with
                        ' W = 3000 this happens once P322 exceeds 346.
                        Label柱負担２径１階座屈1.Text = P322
                    Else
                        ' Between the thresholds the value is W/75.05 + Sqrt((W/75.05)^2 +
                        ' P322^2/1.3), rounded up; W = 3000 and P322 = 83 give 39.97 + Sqrt(1597.9
                        ' + 5299.2) = 123.02, so 124.
                        Label柱負担２径１階座屈1.Text = Fix((W / 75.05) + Math.Sqrt((W / 75.05) ^ 2 + P322 ^ 2 / 1.3) + 0.999)
                    End If
                    ' The result is the larger of the buckling and slenderness values, read back
                    ' from the label text with Val; on a tie the slenderness label supplies the
                    ' same number. With the figures above, 124 beats 70.
                    If Val(Label柱負担２径１階座屈1.Text) > Val(Label柱負担２径１階細長比1.Text) Then
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階座屈1.Text)
                    Else
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階細長比1.Text)
                    End If
                End If

                ' Slot 2 repeats slot 1 with Sigwq2 and P323 and shares L1, L3 and W, so the slots
                ' differ only through their strengths.
                If Sigwq2 > 0 Then
                    Label柱負担２径１階l52702.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8662.Text = L3 'WdAeの計算
                    P323 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq2) * 1000) + 0.5)
                    Label柱負担２径１階WdAe2.Text = P323
                    Label柱負担２径１階細長比2.Text = Fix(Math.Sqrt(12) * W / 150 + 0.999) '細長比の計算

                    If L1 > P323 Then
                        Label柱負担２径１階座屈2.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W ^ 2 / 3000 * P323 ^ 2)) + 0.999)
                    ElseIf L3 < P323 Then
                        Label柱負担２径１階座屈2.Text = P323
                    Else
                        Label柱負担２径１階座屈2.Text = Fix((W / 75.05) + Math.Sqrt((W / 75.05) ^ 2 + P323 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈2.Text) > Val(Label柱負担２径１階細長比2.Text) Then
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階座屈2.Text)
                    Else
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階細長比2.Text)
                    End If
                End If

                ' Slot 3 follows the same steps with Sigwq3 and P327; a stronger wood gives a
                ' smaller section value, e.g. Sigwq3 = 40 with the loads above gives Sqrt(3409.1)
                ' = 58.39, so 58.
                If Sigwq3 > 0 Then
                    Label柱負担２径１階l52703.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8663.Text = L3 'WdAeの計算
                    P327 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq3) * 1000) + 0.5)
                    Label柱負担２径１階WdAe3.Text = P327
                    Label柱負担２径１階細長比3.Text = Fix(Math.Sqrt(12) * W / 150 + 0.999) '細長比の計算

                    If L1 > P327 Then
                        Label柱負担２径１階座屈3.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W ^ 2 / 3000 * P327 ^ 2)) + 0.999)
                    ElseIf L3 < P327 Then
                        Label柱負担２径１階座屈3.Text = P327
                    Else
                        Label柱負担２径１階座屈3.Text = Fix((W / 75.05) + Math.Sqrt((W / 75.05) ^ 2 + P327 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈3.Text) > Val(Label柱負担２径１階細長比3.Text) Then
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階座屈3.Text)
                    Else
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階細長比3.Text)
                    End If
                End If

            ElseIf Kaidate = 1 Then
                ' The two-storey branch uses the same silent exit and area formatting as the
                ' single storey, and the one area P20 serves both floors.
                If Val(Label柱負担柱２階屋根.Text) = 0 And _
                   Val(Text詳細柱負担負担面積.Text) = 0 Then
                    Exit Sub
                End If

                Text詳細柱負担負担面積.Text = Format(Val(Text詳細柱負担負担面積.Text), ml.kfa)

                Label柱負担２径２階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                Label柱負担２径１階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                ' P85 drives the first floor and P86 the second; P86 is not checked for being
                ' above zero, so an empty second-floor load gives a section value of 0 there.
                P85 = Val(Label柱負担１階支荷重.Text)
                P86 = Val(Label柱負担２階支荷重.Text)
                P20 = Val(Text詳細柱負担負担面積.Text)
                ' Each floor has its own beam length, W1 for the first floor and W2 for the
                ' second, both taken as entered without scaling.
                W1 = Val(Text横架１階.Text)
                W2 = Val(Text横架２階.Text)
                ' L1 and L3 come from W1, and L2 and L4 from W2, using the same 52.7 and 8.66
                ' divisors and half-up rounding as the single storey.
                L1 = Fix(W1 / 52.7 + 0.5) ' 横架材の長さm 座屈長 
                L2 = Fix(W2 / 52.7 + 0.5) ' 横架材の長さm 座屈長 
                L3 = Fix(W1 / 8.66 + 0.5) ' 横架材の長さm 座屈長 
                L4 = Fix(W2 / 8.66 + 0.5) ' 横架材の長さm 座屈長 

                ' The first floor is finished first because Sigwq1 to Sigwq3 and P322 to P327 are
                ' overwritten with second-floor values further down.
                Sigwq1 = Val(Label柱負担２径１階強度1.Text)
                Sigwq2 = Val(Label柱負担２径１階強度2.Text)
                Sigwq3 = Val(Label柱負担２径１階強度3.Text)

                If Sigwq1 > 0 Then
                    Label柱負担２径１階l52701.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8661.Text = L3 'WdAeの計算
                    ' This is the same section formula as the single storey, with P85 as the
                    ' first-floor load.
                    P322 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq1) * 1000) + 0.5)
                    Label柱負担２径１階WdAe1.Text = P322
                    ' Slenderness here uses W1, the first-floor beam length, and the thresholds
                    ' below are L1 and L3.
                    Label柱負担２径１階細長比1.Text = Fix(Math.Sqrt(12) * W1 / 150 + 0.999) '細長比の計算

                    If L1 > P322 Then
                        Label柱負担２径１階座屈1.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W1 ^ 2 / 3000 * P322 ^ 2)) + 0.999)
                    ElseIf L3 < P322 Then
                        Label柱負担２径１階座屈1.Text = P322
                    Else
                        Label柱負担２径１階座屈1.Text = Fix((W1 / 75.05) + Math.Sqrt((W1 / 75.05) ^ 2 + P322 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈1.Text) > Val(Label柱負担２径１階細長比1.Text) Then
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階座屈1.Text)
                    Else
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階細長比1.Text)
                    End If
                End If

                If Sigwq2 > 0 Then
                    Label柱負担２径１階l52702.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8662.Text = L3 'WdAeの計算
                    P323 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq2) * 1000) + 0.5)
                    Label柱負担２径１階WdAe2.Text = P323
                    Label柱負担２径１階細長比2.Text = Fix(Math.Sqrt(12) * W1 / 150 + 0.999) '細長比の計算

                    If L1 > P323 Then
                        Label柱負担２径１階座屈2.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W1 ^ 2 / 3000 * P323 ^ 2)) + 0.999)
                    ElseIf L3 < P323 Then
                        Label柱負担２径１階座屈2.Text = P323
                    Else
                        Label柱負担２径１階座屈2.Text = Fix((W1 / 75.05) + Math.Sqrt((W1 / 75.05) ^ 2 + P323 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈2.Text) > Val(Label柱負担２径１階細長比2.Text) Then
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階座屈2.Text)
                    Else
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階細長比2.Text)
                    End If
                End If

                If Sigwq3 > 0 Then
                    Label柱負担２径１階l52703.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8663.Text = L3 'WdAeの計算
                    P327 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq3) * 1000) + 0.5)
                    Label柱負担２径１階WdAe3.Text = P327
                    Label柱負担２径１階細長比3.Text = Fix(Math.Sqrt(12) * W1 / 150 + 0.999) '細長比の計算

                    If L1 > P327 Then
                        Label柱負担２径１階座屈3.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W1 ^ 2 / 3000 * P327 ^ 2)) + 0.999)
                    ElseIf L3 < P327 Then
                        Label柱負担２径１階座屈3.Text = P327
                    Else
                        Label柱負担２径１階座屈3.Text = Fix((W1 / 75.05) + Math.Sqrt((W1 / 75.05) ^ 2 + P327 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈3.Text) > Val(Label柱負担２径１階細長比3.Text) Then
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階座屈3.Text)
                    Else
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階細長比3.Text)
                    End If
                End If

                ' Reloading the strength variables from the second-floor labels discards the
                ' first-floor strengths; the first-floor results are already in their labels, so
                ' nothing computed is lost.
                Sigwq1 = Val(Label柱負担２径２階強度1.Text)
                Sigwq2 = Val(Label柱負担２径２階強度2.Text)
                Sigwq3 = Val(Label柱負担２径２階強度3.Text)

                ' The second-floor slots mirror the first floor but use L2, L4, W2 and P86, and
                ' they write to the ２階 labels.
                If Sigwq1 > 0 Then
                    Label柱負担２径２階l52701.Text = L2 'WdAeの計算
                    Label柱負担２径２階l8661.Text = L4 'WdAeの計算
                    ' For P86 = 6, P20 = 5 and Sigwq1 = 20 the section value is Sqrt(30 / 7.333 *
                    ' 1000) = Sqrt(4090.9) = 63.96, so 64.
                    P322 = Fix(Math.Sqrt(P86 * P20 / (0.3666666666666667 * Sigwq1) * 1000) + 0.5)
                    Label柱負担２径２階WdAe1.Text = P322
                    Label柱負担２径２階細長比1.Text = Fix(Math.Sqrt(12) * W2 / 150 + 0.999) '細長比の計算

                    ' With W2 = 2000, L2 = Fix(37.95 + 0.5) = 38 and L4 = Fix(230.94 + 0.5) = 231,
                    ' so P322 = 64 takes the middle formula: 26.65 + Sqrt(710.2 + 3150.8) = 88.79,
                    ' rounded up to 89.
                    If L2 > P322 Then
                        Label柱負担２径２階座屈1.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W2 ^ 2 / 3000 * P322 ^ 2)) + 0.999)
                    ElseIf L4 < P322 Then
                        Label柱負担２径２階座屈1.Text = P322
                    Else
                        Label柱負担２径２階座屈1.Text = Fix((W2 / 75.05) + Math.Sqrt((W2 / 75.05) ^ 2 + P322 ^ 2 / 1.3) + 0.999)
                    End If
                    ' With W2 = 2000 the slenderness is 46.19, rounded up to 47, so the buckling
                    ' value 89 is written as the second-floor result.
                    If Val(Label柱負担２径２階座屈1.Text) > Val(Label柱負担２径２階細長比1.Text) Then
                        Label柱負担２径２階小径1.Text = Val(Label柱負担２径２階座屈1.Text)
                    Else
                        Label柱負担２径２階小径1.Text = Val(Label柱負担２径２階細長比1.Text)
                    End If
                End If

                ' Second-floor slot 2 follows the same steps with Sigwq2 and P323.
                If Sigwq2 > 0 Then
                    Label柱負担２径２階l52702.Text = L2 'WdAeの計算
                    Label柱負担２径２階l8662.Text = L4 'WdAeの計算
                    P323 = Fix(Math.Sqrt(P86 * P20 / (0.3666666666666667 * Sigwq2) * 1000) + 0.5)
                    Label柱負担２径２階WdAe2.Text = P323
                    Label柱負担２径２階細長比2.Text = Fix(Math.Sqrt(12) * W2 / 150 + 0.999) '細長比の計算

                    If L2 > P323 Then
                        Label柱負担２径２階座屈2.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W2 ^ 2 / 3000 * P323 ^ 2)) + 0.999)
                    ElseIf L4 < P323 Then
                        Label柱負担２径２階座屈2.Text = P323
                    Else
                        Label柱負担２径２階座屈2.Text = Fix((W2 / 75.05) + Math.Sqrt((W2 / 75.05) ^ 2 + P323 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径２階座屈2.Text) > Val(Label柱負担２径２階細長比2.Text) Then
                        Label柱負担２径２階小径2.Text = Val(Label柱負担２径２階座屈2.Text)
                    Else
                        Label柱負担２径２階小径2.Text = Val(Label柱負担２径２階細長比2.Text)
                    End If
                End If

                ' Second-floor slot 3 follows the same steps with Sigwq3 and P327, which completes
                ' branch 12.
                If Sigwq3 > 0 Then
                    Label柱負担２径２階l52703.Text = L2 'WdAeの計算
                    Label柱負担２径２階l8663.Text = L4 'WdAeの計算
                    P327 = Fix(Math.Sqrt(P86 * P20 / (0.3666666666666667 * Sigwq3) * 1000) + 0.5)
                    Label柱負担２径２階WdAe3.Text = P327
                    Label柱負担２径２階細長比3.Text = Fix(Math.Sqrt(12) * W2 / 150 + 0.999) '細長比の計算

                    If L2 > P327 Then
                        Label柱負担２径２階座屈3.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W2 ^ 2 / 3000 * P327 ^ 2)) + 0.999)
                    ElseIf L4 < P327 Then
                        Label柱負担２径２階座屈3.Text = P327
                    Else
                        Label柱負担２径２階座屈3.Text = Fix((W2 / 75.05) + Math.Sqrt((W2 / 75.05) ^ 2 + P327 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径２階座屈3.Text) > Val(Label柱負担２径２階細長比3.Text) Then
                        Label柱負担２径２階小径3.Text = Val(Label柱負担２径２階座屈3.Text)
                    Else
                        Label柱負担２径２階小径3.Text = Val(Label柱負担２径２階細長比3.Text)
                    End If
                End If
            End If

        ElseIf KeisanHoho = 11 Then 'マニュアル時

            ' The manual branch's silent exit uses Or, unlike branch 12's And: either
            ' Label詳細柱負担Ｒ階屋根荷重 or the area parsing as zero is enough to stop, and no message is
            ' shown.
            If Kaidate = 0 Then
                If Val(Label詳細柱負担Ｒ階屋根荷重.Text) = 0 Or _
                   Val(Text詳細柱負担負担面積.Text) = 0 Then
                    Exit Sub
                End If

                Text詳細柱負担負担面積.Text = Format(Val(Text詳細柱負担負担面積.Text), ml.kfa)

                Label柱負担２径２階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                Label柱負担２径１階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                Ha = Val(Text詳細柱負担１階階高.Text)
                ' This branch does not check P85 beforehand; a zero load gives a section value of
                ' 0, which falls in the L1 case when L1 > 0 and yields buckling 0, so the
                ' slenderness value becomes the result.
                P85 = Val(Label詳細柱負担１階支持荷重.Text)
                P20 = Val(Text詳細柱負担負担面積.Text)
                ' The manual beam length is multiplied by 1000 before use, so an entry of 3
                ' becomes W = 3000 and gives the same L1 = 57, L3 = 346 and slenderness 70 as
                ' branch 12 with 3000 entered.
                W = Val(Text詳細柱負担１階横架.Text) * 1000
                L1 = Fix(W / 52.7 + 0.5)
                L3 = Fix(W / 8.66 + 0.5)
                Sigwq1 = Val(Label柱負担２径１階強度1.Text)
                Sigwq2 = Val(Label柱負担２径１階強度2.Text)
                Sigwq3 = Val(Label柱負担２径１階強度3.Text)

                ' From here the three slots repeat branch 12's single-storey steps exactly, only
                ' with inputs taken from the 詳細 controls.
                If Sigwq1 > 0 Then
                    Label柱負担２径１階l52701.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8661.Text = L3 'WdAeの計算
                    P322 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq1) * 1000) + 0.5)
                    Label柱負担２径１階WdAe1.Text = P322
                    Label柱負担２径１階細長比1.Text = Fix(Math.Sqrt(12) * W / 150 + 0.999) '細長比の計算

                    If L1 > P322 Then
                        Label柱負担２径１階座屈1.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W ^ 2 / 3000 * P322 ^ 2)) + 0.999)
                    ElseIf L3 < P322 Then
                        Label柱負担２径１階座屈1.Text = P322
                    Else
                        Label柱負担２径１階座屈1.Text = Fix((W / 75.05) + Math.Sqrt((W / 75.05) ^ 2 + P322 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈1.Text) > Val(Label柱負担２径１階細長比1.Text) Then
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階座屈1.Text)
                    Else
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階細長比1.Text)
                    End If
                End If

                If Sigwq2 > 0 Then
                    Label柱負担２径１階l52702.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8662.Text = L3 'WdAeの計算
                    P323 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq2) * 1000) + 0.5)
                    Label柱負担２径１階WdAe2.Text = P323
                    Label柱負担２径１階細長比2.Text = Fix(Math.Sqrt(12) * W / 150 + 0.999) '細長比の計算

                    If L1 > P323 Then
                        Label柱負担２径１階座屈2.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W ^ 2 / 3000 * P323 ^ 2)) + 0.999)
                    ElseIf L3 < P323 Then
                        Label柱負担２径１階座屈2.Text = P323
                    Else
                        Label柱負担２径１階座屈2.Text = Fix((W / 75.05) + Math.Sqrt((W / 75.05) ^ 2 + P323 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈2.Text) > Val(Label柱負担２径１階細長比2.Text) Then
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階座屈2.Text)
                    Else
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階細長比2.Text)
                    End If
                End If

                If Sigwq3 > 0 Then
                    Label柱負担２径１階l52703.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8663.Text = L3 'WdAeの計算
                    P327 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq3) * 1000) + 0.5)
                    Label柱負担２径１階WdAe3.Text = P327
                    Label柱負担２径１階細長比3.Text = Fix(Math.Sqrt(12) * W / 150 + 0.999) '細長比の計算

                    If L1 > P327 Then
                        Label柱負担２径１階座屈3.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W ^ 2 / 3000 * P327 ^ 2)) + 0.999)
                    ElseIf L3 < P327 Then
                        Label柱負担２径１階座屈3.Text = P327
                    Else
                        Label柱負担２径１階座屈3.Text = Fix((W / 75.05) + Math.Sqrt((W / 75.05) ^ 2 + P327 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈3.Text) > Val(Label柱負担２径１階細長比3.Text) Then
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階座屈3.Text)
                    Else
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階細長比3.Text)
                    End If
                End If
            ElseIf Kaidate = 1 Then
                ' The two-storey manual branch exits silently on the same Or condition, then
                ' follows branch 12's two-storey order: first floor, then second.
                If Val(Label詳細柱負担Ｒ階屋根荷重.Text) = 0 Or _
                   Val(Text詳細柱負担負担面積.Text) = 0 Then
                    Exit Sub
                End If

                Text詳細柱負担負担面積.Text = Format(Val(Text詳細柱負担負担面積.Text), ml.kfa)

                Label柱負担２径２階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径２階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                Label柱負担２径１階小径1.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)

                H2 = Val(Text詳細柱負担２階階高.Text)
                Ha = Val(Text詳細柱負担１階階高.Text)
                P85 = Val(Label詳細柱負担１階支持荷重.Text)
                ' Both floor loads come from the 詳細 labels, and neither is checked for being above
                ' zero before use.
                P86 = Val(Label詳細柱負担２階支持荷重.Text)
                P20 = Val(Text詳細柱負担負担面積.Text)
                ' Both beam lengths are scaled by 1000 as in the manual single storey; an entry of
                ' 2 for the second floor gives W2 = 2000, L2 = 38 and L4 = 231.
                W1 = Val(Text詳細柱負担１階横架.Text) * 1000
                W2 = Val(Text詳細柱負担２階横架.Text) * 1000
                L1 = Fix(W1 / 52.7 + 0.5)
                L2 = Fix(W2 / 52.7 + 0.5)
                L3 = Fix(W1 / 8.66 + 0.5)
                L4 = Fix(W2 / 8.66 + 0.5)
                ' The first-floor strengths are read first; the same variables are reused for the
                ' second floor at the reload below.
                Sigwq1 = Val(Label柱負担２径１階強度1.Text)
                Sigwq2 = Val(Label柱負担２径１階強度2.Text)
                Sigwq3 = Val(Label柱負担２径１階強度3.Text)

                If Sigwq1 > 0 Then
                    Label柱負担２径１階l52701.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8661.Text = L3 'WdAeの計算
                    P322 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq1) * 1000) + 0.5)
                    Label柱負担２径１階WdAe1.Text = P322
                    Label柱負担２径１階細長比1.Text = Fix(Math.Sqrt(12) * W1 / 150 + 0.999) '細長比の計算

                    If L1 > P322 Then
                        Label柱負担２径１階座屈1.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W1 ^ 2 / 3000 * P322 ^ 2)) + 0.999)
                    ElseIf L3 < P322 Then
                        Label柱負担２径１階座屈1.Text = P322
                    Else
                        Label柱負担２径１階座屈1.Text = Fix((W1 / 75.05) + Math.Sqrt((W1 / 75.05) ^ 2 + P322 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈1.Text) > Val(Label柱負担２径１階細長比1.Text) Then
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階座屈1.Text)
                    Else
                        Label柱負担２径１階小径1.Text = Val(Label柱負担２径１階細長比1.Text)
                    End If
                End If

                If Sigwq2 > 0 Then
                    Label柱負担２径１階l52702.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8662.Text = L3 'WdAeの計算
                    P323 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq2) * 1000) + 0.5)
                    Label柱負担２径１階WdAe2.Text = P323
                    Label柱負担２径１階細長比2.Text = Fix(Math.Sqrt(12) * W1 / 150 + 0.999) '細長比の計算

                    If L1 > P323 Then
                        Label柱負担２径１階座屈2.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W1 ^ 2 / 3000 * P323 ^ 2)) + 0.999)
                    ElseIf L3 < P323 Then
                        Label柱負担２径１階座屈2.Text = P323
                    Else
                        Label柱負担２径１階座屈2.Text = Fix((W1 / 75.05) + Math.Sqrt((W1 / 75.05) ^ 2 + P323 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈2.Text) > Val(Label柱負担２径１階細長比2.Text) Then
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階座屈2.Text)
                    Else
                        Label柱負担２径１階小径2.Text = Val(Label柱負担２径１階細長比2.Text)
                    End If
                End If

                If Sigwq3 > 0 Then
                    Label柱負担２径１階l52703.Text = L1 'WdAeの計算
                    Label柱負担２径１階l8663.Text = L3 'WdAeの計算
                    P327 = Fix(Math.Sqrt(P85 * P20 / (0.3666666666666667 * Sigwq3) * 1000) + 0.5)
                    Label柱負担２径１階WdAe3.Text = P327
                    Label柱負担２径１階細長比3.Text = Fix(Math.Sqrt(12) * W1 / 150 + 0.999) '細長比の計算

                    If L1 > P327 Then
                        Label柱負担２径１階座屈3.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W1 ^ 2 / 3000 * P327 ^ 2)) + 0.999)
                    ElseIf L3 < P327 Then
                        Label柱負担２径１階座屈3.Text = P327
                    Else
                        Label柱負担２径１階座屈3.Text = Fix((W1 / 75.05) + Math.Sqrt((W1 / 75.05) ^ 2 + P327 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径１階座屈3.Text) > Val(Label柱負担２径１階細長比3.Text) Then
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階座屈3.Text)
                    Else
                        Label柱負担２径１階小径3.Text = Val(Label柱負担２径１階細長比3.Text)
                    End If
                End If

                ' The reload must come after all three first-floor slots, since the same Sigwq and
                ' P variables carry the second-floor values from here on.
                Sigwq1 = Val(Label柱負担２径２階強度1.Text)
                Sigwq2 = Val(Label柱負担２径２階強度2.Text)
                Sigwq3 = Val(Label柱負担２径２階強度3.Text)

                ' The second-floor slots use P86, W2, L2 and L4; a floor whose strengths are all
                ' zero keeps its cleared labels.
                If Sigwq1 > 0 Then
                    Label柱負担２径２階l52701.Text = L2 'WdAeの計算
                    Label柱負担２径２階l8661.Text = L4 'WdAeの計算
                    P322 = Fix(Math.Sqrt(P86 * P20 / (0.3666666666666667 * Sigwq1) * 1000) + 0.5)
                    Label柱負担２径２階WdAe1.Text = P322
                    Label柱負担２径２階細長比1.Text = Fix(Math.Sqrt(12) * W2 / 150 + 0.999) '細長比の計算

                    If L2 > P322 Then
                        Label柱負担２径２階座屈1.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W2 ^ 2 / 3000 * P322 ^ 2)) + 0.999)
                    ElseIf L4 < P322 Then
                        Label柱負担２径２階座屈1.Text = P322
                    Else
                        Label柱負担２径２階座屈1.Text = Fix((W2 / 75.05) + Math.Sqrt((W2 / 75.05) ^ 2 + P322 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径２階座屈1.Text) > Val(Label柱負担２径２階細長比1.Text) Then
                        Label柱負担２径２階小径1.Text = Val(Label柱負担２径２階座屈1.Text)
                    Else
                        Label柱負担２径２階小径1.Text = Val(Label柱負担２径２階細長比1.Text)
                    End If
                End If

                If Sigwq2 > 0 Then
                    Label柱負担２径２階l52702.Text = L2 'WdAeの計算
                    Label柱負担２径２階l8662.Text = L4 'WdAeの計算
                    P323 = Fix(Math.Sqrt(P86 * P20 / (0.3666666666666667 * Sigwq2) * 1000) + 0.5)
                    Label柱負担２径２階WdAe2.Text = P323
                    Label柱負担２径２階細長比2.Text = Fix(Math.Sqrt(12) * W2 / 150 + 0.999) '細長比の計算

                    If L2 > P323 Then
                        Label柱負担２径２階座屈2.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W2 ^ 2 / 3000 * P323 ^ 2)) + 0.999)
                    ElseIf L4 < P323 Then
                        Label柱負担２径２階座屈2.Text = P323
                    Else
                        Label柱負担２径２階座屈2.Text = Fix((W2 / 75.05) + Math.Sqrt((W2 / 75.05) ^ 2 + P323 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径２階座屈2.Text) > Val(Label柱負担２径２階細長比2.Text) Then
                        Label柱負担２径２階小径2.Text = Val(Label柱負担２径２階座屈2.Text)
                    Else
                        Label柱負担２径２階小径2.Text = Val(Label柱負担２径２階細長比2.Text)
                    End If
                End If

                ' This is the last slot. Afterwards each selected slot on each computed floor
                ' holds its L, section, slenderness, buckling and result values.
                If Sigwq3 > 0 Then
                    Label柱負担２径２階l52703.Text = L2 'WdAeの計算
                    Label柱負担２径２階l8663.Text = L4 'WdAeの計算
                    P327 = Fix(Math.Sqrt(P86 * P20 / (0.3666666666666667 * Sigwq3) * 1000) + 0.5)
                    Label柱負担２径２階WdAe3.Text = P327
                    Label柱負担２径２階細長比3.Text = Fix(Math.Sqrt(12) * W2 / 150 + 0.999) '細長比の計算

                    If L2 > P327 Then
                        Label柱負担２径２階座屈3.Text = Fix(Math.Sqrt(Math.Sqrt(12 * W2 ^ 2 / 3000 * P327 ^ 2)) + 0.999)
                    ElseIf L4 < P327 Then
                        Label柱負担２径２階座屈3.Text = P327
                    Else
                        Label柱負担２径２階座屈3.Text = Fix((W2 / 75.05) + Math.Sqrt((W2 / 75.05) ^ 2 + P327 ^ 2 / 1.3) + 0.999)
                    End If
                    If Val(Label柱負担２径２階座屈3.Text) > Val(Label柱負担２径２階細長比3.Text) Then
                        Label柱負担２径２階小径3.Text = Val(Label柱負担２径２階座屈3.Text)
                    Else
                        Label柱負担２径２階小径3.Text = Val(Label柱負担２径２階細長比3.Text)
                    End If
                End If
            End If
        End If
    End Sub
End Class
