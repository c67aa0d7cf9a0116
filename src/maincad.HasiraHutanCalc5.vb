Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '
    Private Sub Button柱負担計算5_Click(sender As System.Object, e As System.EventArgs) Handles Button柱負担計算5.Click, Button柱負担計算6.Click
        ' Both buttons run this same full recalculation. For each strength grade i = 1 to 3, it
        ' covers the second floor (skipped when mh.Kaidate is 0) and then the first floor, outer
        ' posts before inner. For each post it gives slenderness, reduction factor and load area
        ' at the 105 and 120 sections, and at up to two sizes the user enters. Each result goes to
        ' a detail label and a summary label, and the label's last digit is the grade i.
        Dim sgh As Single = 0
        ' The calculation uses these locals: kx1 for the strength read for each grade, dx1 for the
        ' length between horizontal members, kx9 for the support reaction, kx3 and ky2 for the two
        ' sides of the section, kx4 for λ, kx5 for the reduction factor and kx6 for the load area.
        ' Each starts at 0 on every click. Between clicks, only the label text carries over, never
        ' a number held in these variables.
        Dim sgi As Single = 0
        Dim kx1 As Single = 0
        Dim kx2 As Single = 0
        Dim kx3 As Single = 0
        Dim kx4 As Single = 0
        Dim kx5 As Single = 0
        Dim kx6 As Single = 0
        Dim kx7 As Single = 0
        Dim kx8 As Single = 0
        Dim kx9 As Single = 0
        '
        Dim dx1 As Single = 0
        Dim dx2 As Single = 0
        Dim dx3 As Single = 0
        Dim dx4 As Single = 0
        Dim dx5 As Single = 0
        Dim dx6 As Single = 0
        Dim dx7 As Single = 0
        Dim aa1 As String = ""
        Dim bb1 As String = ""
        '
        Dim ky1 As Single = 0
        ' ky2 is read only inside the custom-size blocks. Each of those blocks assigns it just
        ' before use, so a second side left over from another floor, position or grade never
        ' reaches an area.
        Dim ky2 As Single = 0
        Dim ky3 As Single = 0
        Dim ky4 As Single = 0
        Dim ky5 As Single = 0
        Dim ky6 As Single = 0
        '
        mh.HozonCHK = True
        '' 隅柱負担１径２階
        Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' On every click all 48 summary labels are reset to the window colour, including the
        ' second-floor ones when the house is single storey. This handler never sets any other
        ' colour on them.
        Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' Only BackColor is reset here, not Text. If a guard later skips a grade, its summary
        ' label shows the earlier number on the freshly reset background, so the colour alone does
        ' not mean the value was recomputed.
        Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
        '
        Label柱負担３径２階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
        '
        Label柱負担３径１階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
        '
        Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' One counter serves all four loops. i chooses the strength label read into kx1 and which
        ' numbered label set (…1, …2, …3) is written.
        Dim i As Integer = 0
        ''０：平屋以上、１：２階、２：３階
        If mh.Kaidate = 0 Then
        Else
            '' ２階隅柱
            For i = 1 To 3
                ''階
                If i = 1 Then kx1 = Val(Label柱負担３径２階外強度1.Text)
                ' With Option Strict Off, Val turns the label text into a Double that is narrowed
                ' to Single here. Text with no leading number reads as 0.
                If i = 2 Then kx1 = Val(Label柱負担３径２階外強度2.Text)
                ' Each grade reads its own strength label, so the three passes do not depend on
                ' one another for kx1. A blank grade 2 between filled grades 1 and 3 still lets
                ' grades 1 and 3 produce results. The passes share only dx1, kx9 and the scratch
                ' values kx3 to kx6.
                If i = 3 Then kx1 = Val(Label柱負担３径２階外強度3.Text)
                ' Only methods 12 and 11 set dx1 and kx9. Since nothing else assigns them, any
                ' other method leaves both at 0, the guard fails, and no post on this floor is
                ' computed. Method 11 multiplies the entered length by 1000, while method 12 uses
                ' its label value as it stands, and both then feed the same formulas with b = 105
                ' or 120. Only kx1 changes with i: the length and the reaction are reread on each
                ' pass but are the same for all three grades.
                If mh.KeisanHoho = 12 Then
                    '２：約４分一以下の場合（柱の負担面積の１．５倍の面積内に筋違があること）
                    ''横架材間の長さ３径
                    dx1 = Val(Label柱負担１径２階横架材簡.Text)
                    ''支点反力
                    kx9 = Val(Label柱負担１径２階外周.Text)
                ElseIf mh.KeisanHoho = 11 Then
                    ''横架材間の長さ３径
                    dx1 = Val(Text詳細柱負担２階横架.Text) * 1000.0#
                    '支点反力
                    kx9 = Val(Label詳細柱負担２階支持荷重.Text)
                End If
                ' Val returns 0 for empty or non-numeric text. A missing strength, length or
                ' reaction therefore skips this grade entirely, and its labels keep what an
                ' earlier run wrote. Requiring kx9 > 0 also keeps the reaction out of the zero
                ' division in the area formula.
                If kx1 > 0 And dx1 > 0 And kx9 > 0 Then
                    ' kx3 is the section width. It is used for λ and, squared or times ky2, for
                    ' the area. It is set four times for each grade: 105, then 120, then each
                    ' custom size. So each block must finish computing and writing its labels
                    ' before the next block assigns kx3. Moving a block, or reading kx3 later,
                    ' would pick up the wrong size.
                    kx3 = 105
                    ' Slenderness is λ = 3.46 · L / b. The factor 3.46 is about √12, because the
                    ' radius of gyration of a solid rectangle about its thin side is b/√12. Fix(x
                    ' · 1000 + 0.5) / 1000 rounds to three decimals with halves going up, which
                    ' holds because every factor is positive here. Example: L = 2900 and b = 105
                    ' give 10034 / 105 = 95.5619…, stored as 95.562.
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    ' The three branches meet at their edges, so kx5 never jumps. At λ = 30 the
                    ' middle formula also gives 1.3 − 0.3 = 1.0, and at λ = 100 it gives 0.3,
                    ' which equals 3000 / 100². Example from the 105 case: λ = 95.562 gives 1.3 −
                    ' 0.95562 = 0.34438, and Fix of 3443.8 leaves 0.3443.
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        ' Fix cuts toward zero, and the value is positive here, so this truncates
                        ' to four decimals rather than rounding. Example: λ = 150 gives 3000 /
                        ' 22500 = 0.13333…, stored as 0.1333. Since λ is above 100 in this branch,
                        ' kx5 stays below 0.3.
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        ' In this branch λ lies above 30 and at most 100, so kx5 stays between 0.3
                        ' and 1.0. For example, λ = 60 gives 1.3 − 0.6 = 0.7, and λ = 83.617 gives
                        ' 0.46383, truncated to 0.4638.
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '細長比 
                    If i = 1 Then
                        ' The fixed-size blocks put the ml.myi or ml.myk value into the 座背 label,
                        ' while the custom blocks put the numeric width there. Each grade writes
                        ' its own numbered label set, so a grade skipped by the guard leaves its
                        ' labels exactly as they were.
                        Label柱負担３径２階外105座背1.Text = ml.myi
                        ' The λ and kx5 labels are written before the slenderness limit is tested.
                        ' They are therefore filled in even when the post is then marked too
                        ' slender and its area labels are emptied.
                        Label柱負担３径２階外105細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階外105低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径２階外105座背2.Text = ml.myi
                        Label柱負担３径２階外105細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階外105低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径２階外105座背3.Text = ml.myi
                        Label柱負担３径２階外105細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階外105低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                        ' kx6 is the area one post can carry: (1.1/3) · kx5 · kx1 · b² / (kx9 ·
                        ' 1000), cut down to one decimal by Fix. Here 0.3666… is 1.1/3 and b² (kx3
                        ' · kx3) is the section area. The guard above keeps kx9 above zero, so
                        ' this division is always defined. The slenderness limit just before this
                        ' uses the raw ratio L/b, not the rounded kx4. Example: kx1 = 20, kx5 =
                        ' 0.3443, b = 105, kx9 = 5 gives 0.36667 · 0.3443 · 20 · 11025 / 5000 =
                        ' 5.567, stored as 5.5.
                        If i = 1 Then
                            ' Clearing the 有効 label removes a too-slender mark left by an earlier
                            ' run with a different length or size.
                            Label柱負担３径２階外105有効1.Text = ""
                            ' Together with the 座背, 細長 and 低減 labels above, the 有効, 負担 and summary
                            ' labels are written on both paths of the limit test. So after a pass
                            ' clears the guard, no label of this size keeps text from an earlier
                            ' click.
                            Label柱負担３径２階外105負担1.Text = Format(kx6, ml.җ)
                            ' The same rounded area goes to the detail label and to the summary
                            ' label that is recoloured at the top of the handler, so the two
                            ' always agree after a successful pass.
                            Label柱負担３径２階外1051.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            ' Grade 2 recomputes the same kx4 and kx5 as grade 1, because dx1 and
                            ' kx3 do not change between grades. Only kx1 makes the area differ,
                            ' and before truncation the area grows linearly with it. Example:
                            ' strength 24 instead of 20 in the 105 example gives 5.567 × 1.2 =
                            ' 6.680, stored as 6.6.
                            Label柱負担３径２階外105有効2.Text = ""
                            Label柱負担３径２階外105負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階外1052.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径２階外105有効3.Text = ""
                            Label柱負担３径２階外105負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階外1053.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        ' This branch runs when L/b is over 43.3, which is λ of about 150 (43.3 ×
                        ' 3.46 ≈ 149.8). The post is too slender: ml.nei marks the 有効 label, and
                        ' both load-area labels are blanked so no earlier area stays on screen
                        ' next to the mark.
                        If i = 1 Then
                            ' For the 105 section, the limit L/b ≤ 43.3 means L ≤ 4546.5. Any
                            ' longer length takes this path whatever the strength or reaction, and
                            ' it does so for all three grades alike.
                            Label柱負担３径２階外105有効1.Text = ml.nei
                            Label柱負担３径２階外105負担1.Text = ""
                            Label柱負担３径２階外1051.Text = ""
                        ElseIf i = 2 Then
                            Label柱負担３径２階外105有効2.Text = ml.nei
                            Label柱負担３径２階外105負担2.Text = ""
                            Label柱負担３径２階外1052.Text = ""
                        ElseIf i = 3 Then
                            Label柱負担３径２階外105有効3.Text = ml.nei
                            Label柱負担３径２階外105負担3.Text = ""
                            Label柱負担３径２階外1053.Text = ""
                        End If
                    End If
                    ' These are the same steps for the 120 section; only kx3 and the ml.myk
                    ' heading change. Example: L = 2900 gives λ = 10034 / 120 = 83.617, so kx5 =
                    ' 1.3 − 0.83617 = 0.4638, and L/b = 24.2 is within the limit.
                    kx3 = 120
                    ' Nothing computed for 105 is reused here. kx4 and kx5 are both overwritten
                    ' from the same dx1, and the 105 labels are already complete.
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '細長比 
                    If i = 1 Then
                        Label柱負担３径２階外120座背1.Text = ml.myk
                        Label柱負担３径２階外120細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階外120低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径２階外120座背2.Text = ml.myk
                        Label柱負担３径２階外120細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階外120低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径２階外120座背3.Text = ml.myk
                        Label柱負担３径２階外120細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階外120低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                        ' Continuing the 120 example with kx1 = 20 and kx9 = 5: 0.36667 · 0.4638 ·
                        ' 20 · 14400 / 5000 = 9.796, and Fix of 97.96 gives 9.7. A larger width
                        ' lowers λ, so kx5 never decreases, and b² grows. The 120 area is
                        ' therefore never below the 105 area for the same inputs.
                        If i = 1 Then
                            Label柱負担３径２階外120有効1.Text = ""
                            Label柱負担３径２階外120負担1.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階外1201.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            Label柱負担３径２階外120有効2.Text = ""
                            Label柱負担３径２階外120負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階外1202.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径２階外120有効3.Text = ""
                            Label柱負担３径２階外120負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階外1203.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        If i = 1 Then
                            ' For the 120 section, the limit works out to L ≤ 43.3 × 120 = 5196. A
                            ' length between 4546.5 and 5196 therefore marks the 105 section too
                            ' slender while the 120 section still gets an area.
                            Label柱負担３径２階外120有効1.Text = ml.nei
                            Label柱負担３径２階外120負担1.Text = ""
                            Label柱負担３径２階外1201.Text = ""
                        ElseIf i = 2 Then
                            Label柱負担３径２階外120有効2.Text = ml.nei
                            Label柱負担３径２階外120負担2.Text = ""
                            Label柱負担３径２階外1202.Text = ""
                        ElseIf i = 3 Then
                            Label柱負担３径２階外120有効3.Text = ml.nei
                            Label柱負担３径２階外120負担3.Text = ""
                            Label柱負担３径２階外1203.Text = ""
                        End If
                    End If
                    '任意の面積
                    '(2)外側筋交い
                    If Check柱負担３径２階外任1.Checked = True And Val(Text柱負担３径２階外任11.Text) > 0 And Val(Text柱負担３径２階外任12.Text) > 0 Then
                        '細い方
                        If Val(Text柱負担３径２階外任11.Text) <= Val(Text柱負担３径２階外任12.Text) Then
                            ' For a custom size, the smaller entry becomes the buckling width kx3.
                            ' The larger entry, ky2, only enters the area kx3 · ky2, so the order
                            ' of the two entries does not matter. Equal entries take this branch
                            ' with the same result. The check box must be ticked and both entries
                            ' must be above 0, so kx3 is never zero in the divisions below.
                            ' Otherwise this size is skipped and its labels keep their previous
                            ' text.
                            kx3 = Val(Text柱負担３径２階外任11.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階外任12.Text)  '負担長さ
                        Else
                            ' With entries 150 and 90, this branch swaps them, giving kx3 = 90 and
                            ' ky2 = 150, the same as entering 90 first. Val reads only the leading
                            ' number and always takes a period as the decimal mark, so "90mm"
                            ' reads as 90 and "90,5" also reads as 90.
                            kx3 = Val(Text柱負担３径２階外任12.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階外任11.Text)  '負担長さ
                        End If
                        ' λ uses the entered width in the same way as the fixed sizes. Example: 90
                        ' × 150 with L = 2900 gives λ = 10034 / 90 = 111.489. That is over 100, so
                        ' kx5 = 3000 / 12429.8 = 0.2413. L/b = 32.2 is within 43.3, so the area is
                        ' computed.
                        kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                        ' Entering 105 and 105 reproduces the fixed 105 result exactly, because λ
                        ' is the same and kx3 · ky2 equals 105². This gives an easy cross-check
                        ' after any change to the custom formulas.
                        If kx4 <= 30 Then
                            kx5 = 1.0
                        ElseIf kx4 > 100 Then
                            kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                        Else
                            kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                        End If
                        '任意の座屈幅 
                        If i = 1 Then
                            ' With Option Strict Off, the Single kx3 can be assigned straight to
                            ' Text. It is shown with default formatting, unlike λ and kx5, which
                            ' go through the ml formats.
                            Label柱負担３径２階外任1座背1.Text = kx3
                            Label柱負担３径２階外任1細長1.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階外任1低減1.Text = Format(kx5, ml.neh)
                        ElseIf i = 2 Then
                            Label柱負担３径２階外任1座背2.Text = kx3
                            Label柱負担３径２階外任1細長2.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階外任1低減2.Text = Format(kx5, ml.neh)
                        ElseIf i = 3 Then
                            Label柱負担３径２階外任1座背3.Text = kx3
                            Label柱負担３径２階外任1細長3.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階外任1低減3.Text = Format(kx5, ml.neh)
                        End If
                        'dx1
                        If dx1 / kx3 <= 43.3 Then
                            '柱の負担長さ3.36m
                            kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                            ' The area here is kx3 · ky2 instead of b², with the same 1.1/3 factor
                            ' and the same one-decimal cut. Example, continuing 90 × 150 with kx1
                            ' = 20 and kx9 = 5: 0.36667 · 0.2413 · 20 · 13500 / 5000 = 4.778,
                            ' stored as 4.7.
                            If i = 1 Then
                                ' A longer second side raises only the area, never kx5. With 105 ×
                                ' 210 and the earlier inputs, kx5 stays 0.3443 and the area
                                ' becomes 0.36667 · 0.3443 · 20 · 22050 / 5000 = 11.13, stored as
                                ' 11.1, about twice the plain 105 result.
                                Label柱負担３径２階外任1有効1.Text = ""
                                Label柱負担３径２階外任1負担1.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階外任11.Text = Format(kx6, ml.җ)
                            ElseIf i = 2 Then
                                Label柱負担３径２階外任1有効2.Text = ""
                                Label柱負担３径２階外任1負担2.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階外任12.Text = Format(kx6, ml.җ)
                            ElseIf i = 3 Then
                                Label柱負担３径２階外任1有効3.Text = ""
                                Label柱負担３径２階外任1負担3.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階外任13.Text = Format(kx6, ml.җ)
                            End If
                        Else
                            If i = 1 Then
                                ' Here the limit depends on the entered width. A width of 60
                                ' allows L up to 43.3 × 60 = 2598, so with L = 2900 a 60 × 150
                                ' post takes this path even though the 105 and 120 sections still
                                ' get areas.
                                Label柱負担３径２階外任1有効1.Text = ml.nei
                                Label柱負担３径２階外任1負担1.Text = ""
                                Label柱負担３径２階外任11.Text = ""    '### 2014.04.01 ""に変更
                            ElseIf i = 2 Then
                                Label柱負担３径２階外任1有効2.Text = ml.nei
                                Label柱負担３径２階外任1負担2.Text = ""
                                Label柱負担３径２階外任12.Text = ""    '### 2014.04.01 ""に変更
                            ElseIf i = 3 Then
                                Label柱負担３径２階外任1有効3.Text = ml.nei
                                Label柱負担３径２階外任1負担3.Text = ""
                                Label柱負担３径２階外任13.Text = ""    '### 2014.04.01 ""に変更
                            End If
                        End If
                    End If
                    ' The second custom size is independent of the first. It rereads both of its
                    ' own entries and sets kx3 and ky2 again, so a blank or unticked first size
                    ' does not change its result.
                    If Check柱負担３径２階外任2.Checked = True And Val(Text柱負担３径２階外任21.Text) > 0 And Val(Text柱負担３径２階外任22.Text) > 0 Then
                        'dx1
                        If Val(Text柱負担３径２階外任21.Text) <= Val(Text柱負担３径２階外任22.Text) Then
                            ' The second custom size uses the same ordering rule as the first: the
                            ' smaller entry is the buckling width and the larger becomes ky2.
                            ' Equal entries take the first branch.
                            kx3 = Val(Text柱負担３径２階外任21.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階外任22.Text)  '負担長さ
                        Else
                            kx3 = Val(Text柱負担３径２階外任22.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階外任21.Text)  '負担長さ
                        End If
                        ' Example of the steep branch: 45 × 90 with L = 2900 gives λ = 10034 / 45
                        ' = 222.978. That is above 100, so kx5 = 3000 / 49719.2 = 0.06034,
                        ' truncated to 0.0603.
                        kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                        If kx4 <= 30 Then
                            kx5 = 1.0
                        ElseIf kx4 > 100 Then
                            kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                        Else
                            kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                        End If
                        '任意の座屈幅 
                        If i = 1 Then
                            ' These labels are written before the limit test below. In the 45 × 90
                            ' example, λ = 222.978 and kx5 = 0.0603 are still displayed even
                            ' though no area follows.
                            Label柱負担３径２階外任2座背1.Text = kx3
                            Label柱負担３径２階外任2細長1.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階外任2低減1.Text = Format(kx5, ml.neh)
                        ElseIf i = 2 Then
                            Label柱負担３径２階外任2座背2.Text = kx3
                            Label柱負担３径２階外任2細長2.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階外任2低減2.Text = Format(kx5, ml.neh)
                        ElseIf i = 3 Then
                            Label柱負担３径２階外任2座背3.Text = kx3
                            Label柱負担３径２階外任2細長3.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階外任2低減3.Text = Format(kx5, ml.neh)
                        End If
                        'dx1
                        If dx1 / kx3 <= 43.3 Then
                            '柱の負担長さ3.36m
                            kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                            If i = 1 Then
                                Label柱負担３径２階外任2有効1.Text = ""
                                Label柱負担３径２階外任2負担1.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階外任21.Text = Format(kx6, ml.җ)
                            ElseIf i = 2 Then
                                Label柱負担３径２階外任2有効2.Text = ""
                                Label柱負担３径２階外任2負担2.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階外任22.Text = Format(kx6, ml.җ)
                            ElseIf i = 3 Then
                                Label柱負担３径２階外任2有効3.Text = ""
                                Label柱負担３径２階外任2負担3.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階外任23.Text = Format(kx6, ml.җ)
                            End If
                        Else
                            ' With L = 2900 and width 45, L/b = 64.4 exceeds 43.3, so this branch
                            ' runs. Both area labels of the second custom size are emptied, and 有効
                            ' gets the ml.nei value.
                            If i = 1 Then
                                Label柱負担３径２階外任2有効1.Text = ml.nei
                                Label柱負担３径２階外任2負担1.Text = ""
                                Label柱負担３径２階外任21.Text = ""     '### 2014.04.01 ""に変更
                            ElseIf i = 2 Then
                                Label柱負担３径２階外任2有効2.Text = ml.nei
                                Label柱負担３径２階外任2負担2.Text = ""
                                Label柱負担３径２階外任22.Text = ""     '### 2014.04.01 ""に変更
                            ElseIf i = 3 Then
                                Label柱負担３径２階外任2有効3.Text = ml.nei
                                Label柱負担３径２階外任2負担3.Text = ""
                                Label柱負担３径２階外任23.Text = ""     '### 2014.04.01 ""に変更
                            End If
                        End If
                    End If
                End If
            Next
            ' ２階隅柱内
            For i = 1 To 3
                ''階
                If i = 1 Then kx1 = Val(Label柱負担３径２階内強度1.Text)
                ' When mh.Kaidate is 0, neither second-floor loop runs. These inner labels, like
                ' the outer ones, keep whatever text an earlier click left, even though their
                ' summary colours were reset at the top.
                If i = 2 Then kx1 = Val(Label柱負担３径２階内強度2.Text)
                If i = 3 Then kx1 = Val(Label柱負担３径２階内強度3.Text)
                ' Inner second-floor posts differ from the outer ones only in the reaction read
                ' into kx9: the 内部 label for method 12, and the 支持荷重2 label for method 11. The
                ' length source is the same.
                If mh.KeisanHoho = 12 Then
                    '２：約４分一以下の場合（柱の負担面積の１．５倍の面積内に筋違があること）
                    ''横架材間の長さ３径
                    dx1 = Val(Label柱負担１径２階横架材簡.Text)
                    ''支点反力
                    kx9 = Val(Label柱負担１径２階内部.Text)
                ElseIf mh.KeisanHoho = 11 Then
                    ''横架材間の長さ３径
                    dx1 = Val(Text詳細柱負担２階横架.Text) * 1000.0#
                    '支点反力
                    kx9 = Val(Label詳細柱負担２階支持荷重2.Text)
                End If
                ' This is the same guard as for the outer posts. Without a positive strength,
                ' length and reaction, the inner labels for this grade are left unchanged.
                If kx1 > 0 And dx1 > 0 And kx9 > 0 Then
                    ' Besides the strength label, the inner loop differs from the outer loop only
                    ' in kx9. Before truncation the area is inversely proportional to the
                    ' reaction, so a larger inner reaction gives a proportionally smaller inner
                    ' area for the same section.
                    kx3 = 105
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '細長比 
                    If i = 1 Then
                        ' Both loops divide the same floor length by 105, so these λ and kx5 texts
                        ' always equal the outer 105 texts on the same floor. A change to the
                        ' length source has to be made in both loops to keep them matching.
                        Label柱負担３径２階内105座背1.Text = ml.myi
                        Label柱負担３径２階内105細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階内105低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径２階内105座背2.Text = ml.myi
                        Label柱負担３径２階内105細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階内105低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径２階内105座背3.Text = ml.myi
                        Label柱負担３径２階内105細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階内105低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                        ' Example of the reaction's effect: the 105 case with kx1 = 20 and kx5 =
                        ' 0.3443 but kx9 = 10 gives 0.36667 · 0.3443 · 20 · 11025 / 10000 = 2.78,
                        ' stored as 2.7. That is about half the 5.5 obtained with kx9 = 5.
                        If i = 1 Then
                            Label柱負担３径２階内105有効1.Text = ""
                            Label柱負担３径２階内105負担1.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階内1051.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            Label柱負担３径２階内105有効2.Text = ""
                            Label柱負担３径２階内105負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階内1052.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径２階内105有効3.Text = ""
                            Label柱負担３径２階内105負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階内1053.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        ' Because the length is shared, when both loops pass their guards, an
                        ' outer 105 post marked too slender means the inner 105 post on this floor
                        ' is marked too. The test uses only dx1 and kx3.
                        If i = 1 Then
                            Label柱負担３径２階内105有効1.Text = ml.nei
                            Label柱負担３径２階内105負担1.Text = ""
                            Label柱負担３径２階内1051.Text = ""
                        ElseIf i = 2 Then
                            Label柱負担３径２階内105有効2.Text = ml.nei
                            Label柱負担３径２階内105負担2.Text = ""
                            Label柱負担３径２階内1052.Text = ""
                        ElseIf i = 3 Then
                            Label柱負担３径２階内105有効3.Text = ml.nei
                            Label柱負担３径２階内105負担3.Text = ""
                            Label柱負担３径２階内1053.Text = ""
                        End If
                    End If
                    ' The inner posts repeat the outer steps with kx3 reset to 120. This reset
                    ' matters because the outer custom blocks of the previous loop may have left
                    ' kx3 at a user value.
                    kx3 = 120
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '細長比 
                    If i = 1 Then
                        Label柱負担３径２階内120座背1.Text = ml.myk
                        Label柱負担３径２階内120細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階内120低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径２階内120座背2.Text = ml.myk
                        Label柱負担３径２階内120細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階内120低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径２階内120座背3.Text = ml.myk
                        Label柱負担３径２階内120細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径２階内120低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                        If i = 1 Then
                            Label柱負担３径２階内120有効1.Text = ""
                            Label柱負担３径２階内120負担1.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階内1201.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            Label柱負担３径２階内120有効2.Text = ""
                            Label柱負担３径２階内120負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階内1202.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径２階内120有効3.Text = ""
                            Label柱負担３径２階内120負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径２階内1203.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        If i = 1 Then
                            Label柱負担３径２階内120有効1.Text = ml.nei
                            Label柱負担３径２階内120負担1.Text = ""
                            Label柱負担３径２階内1201.Text = ""
                        ElseIf i = 2 Then
                            Label柱負担３径２階内120有効2.Text = ml.nei
                            Label柱負担３径２階内120負担2.Text = ""
                            Label柱負担３径２階内1202.Text = ""
                        ElseIf i = 3 Then
                            Label柱負担３径２階内120有効3.Text = ml.nei
                            Label柱負担３径２階内120負担3.Text = ""
                            Label柱負担３径２階内1203.Text = ""
                        End If
                    End If
                    '任意の面積
                    If Check柱負担３径２階内任1.Checked = True And Val(Text柱負担３径２階内任11.Text) > 0 And Val(Text柱負担３径２階内任12.Text) > 0 Then
                        '細い方
                        If Val(Text柱負担３径２階内任11.Text) <= Val(Text柱負担３径２階内任12.Text) Then
                            ' The inner custom entries and check boxes are separate controls from
                            ' the outer ones. The outer and inner posts of one floor can therefore
                            ' carry different custom sizes, or one can be switched off while the
                            ' other runs.
                            kx3 = Val(Text柱負担３径２階内任11.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階内任12.Text)  '負担長さ
                        Else
                            kx3 = Val(Text柱負担３径２階内任12.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階内任11.Text)  '負担長さ
                        End If
                        ' kx3 now holds the custom width, not 120. This λ must therefore be
                        ' computed after the 120 results have been written.
                        kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                        If kx4 <= 30 Then
                            kx5 = 1.0
                        ElseIf kx4 > 100 Then
                            kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                        Else
                            kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                        End If
                        '任意の座屈幅 
                        If i = 1 Then
                            ' The implicit Single-to-text conversion uses the current culture. A
                            ' width such as 90.5 may therefore show a comma as the decimal mark,
                            ' even though Val, when reading the entry, accepts only a period.
                            Label柱負担３径２階内任1座背1.Text = kx3
                            Label柱負担３径２階内任1細長1.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階内任1低減1.Text = Format(kx5, ml.neh)
                        ElseIf i = 2 Then
                            Label柱負担３径２階内任1座背2.Text = kx3
                            Label柱負担３径２階内任1細長2.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階内任1低減2.Text = Format(kx5, ml.neh)
                        ElseIf i = 3 Then
                            Label柱負担３径２階内任1座背3.Text = kx3
                            Label柱負担３径２階内任1細長3.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階内任1低減3.Text = Format(kx5, ml.neh)
                        End If
                        'dx1
                        If dx1 / kx3 <= 43.3 Then
                            '柱の負担長さ3.36m
                            kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                            ' An inner custom area shares kx5 with an outer custom area only when
                            ' their widths are equal. Widths, second sides and reactions are all
                            ' read separately for each position.
                            If i = 1 Then
                                Label柱負担３径２階内任1有効1.Text = ""
                                Label柱負担３径２階内任1負担1.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階内任11.Text = Format(kx6, ml.җ)
                            ElseIf i = 2 Then
                                Label柱負担３径２階内任1有効2.Text = ""
                                Label柱負担３径２階内任1負担2.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階内任12.Text = Format(kx6, ml.җ)
                            ElseIf i = 3 Then
                                Label柱負担３径２階内任1有効3.Text = ""
                                Label柱負担３径２階内任1負担3.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階内任13.Text = Format(kx6, ml.җ)
                            End If
                        Else
                            If i = 1 Then
                                Label柱負担３径２階内任1有効1.Text = ml.nei
                                Label柱負担３径２階内任1負担1.Text = ""
                                Label柱負担３径２階内任11.Text = ""          '### 2014.04.01 ""に変更
                            ElseIf i = 2 Then
                                Label柱負担３径２階内任1有効2.Text = ml.nei
                                Label柱負担３径２階内任1負担2.Text = ""
                                Label柱負担３径２階内任12.Text = ""           '### 2014.04.01 ""に変更
                            ElseIf i = 3 Then
                                Label柱負担３径２階内任1有効3.Text = ml.nei
                                Label柱負担３径２階内任1負担3.Text = ""
                                Label柱負担３径２階内任13.Text = ""           '### 2014.04.01 ""に変更
                            End If
                        End If
                    End If
                    ' The tick and both entries are joined with And, which evaluates every part.
                    ' When the box is unticked, the text boxes are still read, with no other
                    ' effect. A zero or negative entry fails the test just as a blank one does.
                    If Check柱負担３径２階内任2.Checked = True And Val(Text柱負担３径２階内任21.Text) > 0 And Val(Text柱負担３径２階内任22.Text) > 0 Then
                        'dx1
                        If Val(Text柱負担３径２階内任21.Text) <= Val(Text柱負担３径２階内任22.Text) Then
                            kx3 = Val(Text柱負担３径２階内任21.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階内任22.Text)  '負担長さ
                        Else
                            kx3 = Val(Text柱負担３径２階内任22.Text)  '３径筋かい座屈長さ
                            ky2 = Val(Text柱負担３径２階内任21.Text)  '負担長さ
                        End If
                        kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                        If kx4 <= 30 Then
                            kx5 = 1.0
                        ElseIf kx4 > 100 Then
                            kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                        Else
                            kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                        End If
                        '任意の座屈幅 
                        If i = 1 Then
                            Label柱負担３径２階内任2座背1.Text = kx3
                            Label柱負担３径２階内任2細長1.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階内任2低減1.Text = Format(kx5, ml.neh)
                        ElseIf i = 2 Then
                            Label柱負担３径２階内任2座背2.Text = kx3
                            Label柱負担３径２階内任2細長2.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階内任2低減2.Text = Format(kx5, ml.neh)
                        ElseIf i = 3 Then
                            Label柱負担３径２階内任2座背3.Text = kx3
                            Label柱負担３径２階内任2細長3.Text = Format(kx4, ml.lmt)
                            Label柱負担３径２階内任2低減3.Text = Format(kx5, ml.neh)
                        End If
                        'dx1
                        If dx1 / kx3 <= 43.3 Then
                            '柱の負担長さ3.36m
                            kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                            If i = 1 Then
                                Label柱負担３径２階内任2有効1.Text = ""
                                Label柱負担３径２階内任2負担1.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階内任21.Text = Format(kx6, ml.җ)
                            ElseIf i = 2 Then
                                Label柱負担３径２階内任2有効2.Text = ""
                                Label柱負担３径２階内任2負担2.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階内任22.Text = Format(kx6, ml.җ)
                            ElseIf i = 3 Then
                                Label柱負担３径２階内任2有効3.Text = ""
                                Label柱負担３径２階内任2負担3.Text = Format(kx6, ml.җ)
                                Label柱負担３径２階内任23.Text = Format(kx6, ml.җ)
                            End If
                        Else
                            If i = 1 Then
                                Label柱負担３径２階内任2有効1.Text = ml.nei
                                Label柱負担３径２階内任2負担1.Text = ""
                                Label柱負担３径２階内任21.Text = ""    '### 2014.04.01 ""に変更
                            ElseIf i = 2 Then
                                Label柱負担３径２階内任2有効2.Text = ml.nei
                                Label柱負担３径２階内任2負担2.Text = ""
                                Label柱負担３径２階内任22.Text = ""    '### 2014.04.01 ""に変更
                            ElseIf i = 3 Then
                                Label柱負担３径２階内任2有効3.Text = ml.nei
                                Label柱負担３径２階内任2負担3.Text = ""
                                Label柱負担３径２階内任23.Text = ""    '### 2014.04.01 ""に変更
                            End If
                        End If
                    End If
                End If
            Next
        End If
        '隅柱外
        For i = 1 To 3
            ''階
            '１階　強度
            If i = 1 Then kx1 = Val(Label柱負担３径１階外強度1.Text)
            ' Grades 2 and 3 each overwrite kx1. No earlier strength can leak into this pass,
            ' because i always matches exactly one of the three lines.
            If i = 2 Then kx1 = Val(Label柱負担３径１階外強度2.Text)
            If i = 3 Then kx1 = Val(Label柱負担３径１階外強度3.Text)
            ' The first-floor loops run whatever mh.Kaidate is, so a single-storey house still
            ' gets these results. They use the 1階 length and reaction inputs in the same way.
            If mh.KeisanHoho = 12 Then
                '２：約４分一以下の場合（柱の負担面積の１．５倍の面積内に筋違があること）
                ''横架材間の長さ３径
                dx1 = Val(Label柱負担１径１階横架材簡.Text)
                ''支点反力
                kx9 = Val(Label柱負担１径１階外周.Text)
            ElseIf mh.KeisanHoho = 11 Then
                ''横架材間の長さ３径
                dx1 = Val(Text詳細柱負担１階横架.Text) * 1000.0#
                '支点反力
                kx9 = Val(Label詳細柱負担１階支持荷重.Text)
            End If
            ' Apart from the colour reset, this is the first place any label is written when the
            ' house is single storey.
            If kx1 > 0 And dx1 > 0 And kx9 > 0 Then
                ' On the first floor, dx1 and kx9 are reread from the 1階 sources before the guard.
                ' So for method 11 or 12, no value from the second-floor loops reaches these
                ' results.
                kx3 = 105
                ' First-floor example: L = 2800 gives 3.46 · 2800 = 9688, and 9688 / 105 =
                ' 92.2667, so λ is stored as 92.267. Then kx5 = 1.3 − 0.92267 = 0.37733, truncated
                ' to 0.3773.
                kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                ' A short post reaches the flat branch. L = 900 gives 3114 / 105 = 29.657, which
                ' is at most 30, so kx5 = 1.0 and the strength enters the area without reduction.
                If kx4 <= 30 Then
                    kx5 = 1.0
                ElseIf kx4 > 100 Then
                    kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                Else
                    kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                End If
                '細長比 
                If i = 1 Then
                    ' The first-floor labels are distinct controls from the second-floor ones. A
                    ' run with a second floor fills both sets, while a single-storey run writes
                    ' only the first-floor set.
                    Label柱負担３径１階外105座背1.Text = ml.myi
                    Label柱負担３径１階外105細長1.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階外105低減1.Text = Format(kx5, ml.neh)
                ElseIf i = 2 Then
                    Label柱負担３径１階外105座背2.Text = ml.myi
                    Label柱負担３径１階外105細長2.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階外105低減2.Text = Format(kx5, ml.neh)
                ElseIf i = 3 Then
                    Label柱負担３径１階外105座背3.Text = ml.myi
                    Label柱負担３径１階外105細長3.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階外105低減3.Text = Format(kx5, ml.neh)
                End If
                'dx1
                If dx1 / kx3 <= 43.3 Then
                    '柱の負担長さ3.36m
                    kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                    ' Continuing L = 2800 with kx1 = 20 and kx9 = 4: 0.36667 · 0.3773 · 20 · 11025
                    ' / 4000 = 7.626, and Fix of 76.26 leaves 7.6.
                    If i = 1 Then
                        Label柱負担３径１階外105有効1.Text = ""
                        Label柱負担３径１階外105負担1.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階外1051.Text = Format(kx6, ml.җ)
                    ElseIf i = 2 Then
                        Label柱負担３径１階外105有効2.Text = ""
                        Label柱負担３径１階外105負担2.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階外1052.Text = Format(kx6, ml.җ)
                    ElseIf i = 3 Then
                        Label柱負担３径１階外105有効3.Text = ""
                        Label柱負担３径１階外105負担3.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階外1053.Text = Format(kx6, ml.җ)
                    End If
                Else
                    If i = 1 Then
                        Label柱負担３径１階外105有効1.Text = ml.nei
                        Label柱負担３径１階外105負担1.Text = ""
                        Label柱負担３径１階外1051.Text = ""
                    ElseIf i = 2 Then
                        Label柱負担３径１階外105有効2.Text = ml.nei
                        Label柱負担３径１階外105負担2.Text = ""
                        Label柱負担３径１階外1052.Text = ""
                    ElseIf i = 3 Then
                        Label柱負担３径１階外105有効3.Text = ml.nei
                        Label柱負担３径１階外105負担3.Text = ""
                        Label柱負担３径１階外1053.Text = ""
                    End If
                End If
                ' kx3 is set back to 120 here, not carried over from the 105 block. The
                ' first-floor λ and kx5 are recomputed from the first-floor length.
                kx3 = 120
                ' For L = 2800 at 120: 9688 / 120 = 80.733, so kx5 = 1.3 − 0.80733 = 0.49267,
                ' truncated to 0.4926. L/b = 23.3 is well inside the limit.
                kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                If kx4 <= 30 Then
                    kx5 = 1.0
                ElseIf kx4 > 100 Then
                    kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                Else
                    kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                End If
                '細長比 
                If i = 1 Then
                    Label柱負担３径１階外120座背1.Text = ml.myk
                    Label柱負担３径１階外120細長1.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階外120低減1.Text = Format(kx5, ml.neh)
                ElseIf i = 2 Then
                    Label柱負担３径１階外120座背2.Text = ml.myk
                    Label柱負担３径１階外120細長2.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階外120低減2.Text = Format(kx5, ml.neh)
                ElseIf i = 3 Then
                    Label柱負担３径１階外120座背3.Text = ml.myk
                    Label柱負担３径１階外120細長3.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階外120低減3.Text = Format(kx5, ml.neh)
                End If
                'dx1
                If dx1 / kx3 <= 43.3 Then
                    '柱の負担長さ3.36m
                    kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                    ' With the same kx1 = 20 and kx9 = 4, the 120 area is 0.36667 · 0.4926 · 20 ·
                    ' 14400 / 4000 = 13.005, and Fix of 130.05 leaves 13.0.
                    If i = 1 Then
                        Label柱負担３径１階外120有効1.Text = ""
                        Label柱負担３径１階外120負担1.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階外1201.Text = Format(kx6, ml.җ)
                    ElseIf i = 2 Then
                        Label柱負担３径１階外120有効2.Text = ""
                        Label柱負担３径１階外120負担2.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階外1202.Text = Format(kx6, ml.җ)
                    ElseIf i = 3 Then
                        Label柱負担３径１階外120有効3.Text = ""
                        Label柱負担３径１階外120負担3.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階外1203.Text = Format(kx6, ml.җ)
                    End If
                Else
                    If i = 1 Then
                        Label柱負担３径１階外120有効1.Text = ml.nei
                        Label柱負担３径１階外120負担1.Text = ""
                        Label柱負担３径１階外1201.Text = ""
                    ElseIf i = 2 Then
                        Label柱負担３径１階外120有効2.Text = ml.nei
                        Label柱負担３径１階外120負担2.Text = ""
                        Label柱負担３径１階外1202.Text = ""
                    ElseIf i = 3 Then
                        Label柱負担３径１階外120有効3.Text = ml.nei
                        Label柱負担３径１階外120負担3.Text = ""
                        Label柱負担３径１階外1203.Text = ""
                    End If
                End If
                '任意の面積
                '(2)外側筋交い
                If Check柱負担３径１階外任1.Checked = True And Val(Text柱負担３径１階外任11.Text) > 0 And Val(Text柱負担３径１階外任12.Text) > 0 Then
                    '細い方
                    If Val(Text柱負担３径１階外任11.Text) <= Val(Text柱負担３径１階外任12.Text) Then
                        ' The custom λ still uses this floor's dx1. Changing a custom size never
                        ' alters the 105 and 120 labels above it, and changing the floor length
                        ' alters all four sizes at once.
                        kx3 = Val(Text柱負担３径１階外任11.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階外任12.Text)  '負担長さ
                    Else
                        kx3 = Val(Text柱負担３径１階外任12.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階外任11.Text)  '負担長さ
                    End If
                    ' As on the second floor, the custom width replaces kx3 only after the 105 and
                    ' 120 results for this grade are on screen.
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '任意の座屈幅 
                    If i = 1 Then
                        Label柱負担３径１階外任1座背1.Text = kx3
                        Label柱負担３径１階外任1細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階外任1低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径１階外任1座背2.Text = kx3
                        Label柱負担３径１階外任1細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階外任1低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径１階外任1座背3.Text = kx3
                        Label柱負担３径１階外任1細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階外任1低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                        If i = 1 Then
                            Label柱負担３径１階外任1有効1.Text = ""
                            Label柱負担３径１階外任1負担1.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階外任11.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            Label柱負担３径１階外任1有効2.Text = ""
                            Label柱負担３径１階外任1負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階外任12.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径１階外任1有効3.Text = ""
                            Label柱負担３径１階外任1負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階外任13.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        If i = 1 Then
                            Label柱負担３径１階外任1有効1.Text = ml.nei
                            Label柱負担３径１階外任1負担1.Text = ""
                            Label柱負担３径１階外任11.Text = ""      '### 2014.04.01 ""に変更
                        ElseIf i = 2 Then
                            Label柱負担３径１階外任1有効2.Text = ml.nei
                            Label柱負担３径１階外任1負担2.Text = ""
                            Label柱負担３径１階外任12.Text = ""      '### 2014.04.01 ""に変更
                        ElseIf i = 3 Then
                            Label柱負担３径１階外任1有効3.Text = ml.nei
                            Label柱負担３径１階外任1負担3.Text = ""
                            Label柱負担３径１階外任13.Text = ""      '### 2014.04.01 ""に変更
                        End If
                    End If
                End If
                ' This second custom size follows only its own check box and entries. A ticked box
                ' with one blank entry leaves its labels as an earlier click left them, including
                ' any too-slender mark.
                If Check柱負担３径１階外任2.Checked = True And Val(Text柱負担３径１階外任21.Text) > 0 And Val(Text柱負担３径１階外任22.Text) > 0 Then
                    'dx1
                    If Val(Text柱負担３径１階外任21.Text) <= Val(Text柱負担３径１階外任22.Text) Then
                        kx3 = Val(Text柱負担３径１階外任21.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階外任22.Text)  '負担長さ
                    Else
                        kx3 = Val(Text柱負担３径１階外任22.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階外任21.Text)  '負担長さ
                    End If
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '任意の座屈幅 
                    If i = 1 Then
                        Label柱負担３径１階外任2座背1.Text = kx3
                        Label柱負担３径１階外任2細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階外任2低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径１階外任2座背2.Text = kx3
                        Label柱負担３径１階外任2細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階外任2低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径１階外任2座背3.Text = kx3
                        Label柱負担３径１階外任2細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階外任2低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                        ' Entering the same pair in both custom sizes gives identical text in the
                        ' 任1 and 任2 label sets, because both blocks use the same dx1, kx1 and kx9
                        ' for the grade.
                        If i = 1 Then
                            Label柱負担３径１階外任2有効1.Text = ""
                            Label柱負担３径１階外任2負担1.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階外任21.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            Label柱負担３径１階外任2有効2.Text = ""
                            Label柱負担３径１階外任2負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階外任22.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径１階外任2有効3.Text = ""
                            Label柱負担３径１階外任2負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階外任23.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        If i = 1 Then
                            Label柱負担３径１階外任2有効1.Text = ml.nei
                            Label柱負担３径１階外任2負担1.Text = ""
                            Label柱負担３径１階外任21.Text = ""    '### 2014.04.01 ""に変更
                        ElseIf i = 2 Then
                            Label柱負担３径１階外任2有効2.Text = ml.nei
                            Label柱負担３径１階外任2負担2.Text = ""
                            Label柱負担３径１階外任22.Text = ""    '### 2014.04.01 ""に変更
                        ElseIf i = 3 Then
                            Label柱負担３径１階外任2有効3.Text = ml.nei
                            Label柱負担３径１階外任2負担3.Text = ""
                            Label柱負担３径１階外任23.Text = ""    '### 2014.04.01 ""に変更
                        End If
                    End If
                End If
            End If
        Next
        ' 隅柱内
        For i = 1 To 3
            ''階
            '１階　強度
            If i = 1 Then kx1 = Val(Label柱負担３径１階内強度1.Text)
            If i = 2 Then kx1 = Val(Label柱負担３径１階内強度2.Text)
            If i = 3 Then kx1 = Val(Label柱負担３径１階内強度3.Text)
            ' Inner first-floor posts take their reaction from the 内部 label for method 12, or from
            ' the 支持荷重2 label for method 11.
            If mh.KeisanHoho = 12 Then
                '２：約４分一以下の場合（柱の負担面積の１．５倍の面積内に筋違があること）
                ''横架材間の長さ３径
                dx1 = Val(Label柱負担１径１階横架材簡.Text)
                ''支点反力
                kx9 = Val(Label柱負担１径１階内部.Text)
            ElseIf mh.KeisanHoho = 11 Then
                ''横架材間の長さ３径
                dx1 = Val(Text詳細柱負担１階横架.Text) * 1000.0#
                '支点反力
                kx9 = Val(Label詳細柱負担１階支持荷重2.Text)
            End If
            ' With a method other than 11 or 12, dx1 and kx9 still hold their starting 0 here.
            ' This guard, like the other three, then fails on every pass, and the click changes no
            ' label beyond the colour reset.
            If kx1 > 0 And dx1 > 0 And kx9 > 0 Then
                kx3 = 105
                kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                If kx4 <= 30 Then
                    kx5 = 1.0
                ElseIf kx4 > 100 Then
                    kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                Else
                    kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                End If
                '細長比 
                If i = 1 Then
                    Label柱負担３径１階内105座背1.Text = ml.myi
                    Label柱負担３径１階内105細長1.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階内105低減1.Text = Format(kx5, ml.neh)
                ElseIf i = 2 Then
                    Label柱負担３径１階内105座背2.Text = ml.myi
                    Label柱負担３径１階内105細長2.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階内105低減2.Text = Format(kx5, ml.neh)
                ElseIf i = 3 Then
                    Label柱負担３径１階内105座背3.Text = ml.myi
                    Label柱負担３径１階内105細長3.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階内105低減3.Text = Format(kx5, ml.neh)
                End If
                'dx1
                If dx1 / kx3 <= 43.3 Then
                    '柱の負担長さ3.36m
                    kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                    If i = 1 Then
                        Label柱負担３径１階内105有効1.Text = ""
                        Label柱負担３径１階内105負担1.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階内1051.Text = Format(kx6, ml.җ)
                    ElseIf i = 2 Then
                        Label柱負担３径１階内105有効2.Text = ""
                        Label柱負担３径１階内105負担2.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階内1052.Text = Format(kx6, ml.җ)
                    ElseIf i = 3 Then
                        Label柱負担３径１階内105有効3.Text = ""
                        Label柱負担３径１階内105負担3.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階内1053.Text = Format(kx6, ml.җ)
                    End If
                Else
                    ' The first-floor 105 limit is again L ≤ 4546.5, but it is tested against the
                    ' first-floor length. One floor can therefore be marked too slender while the
                    ' other is not.
                    If i = 1 Then
                        Label柱負担３径１階内105有効1.Text = ml.nei
                        Label柱負担３径１階内105負担1.Text = ""
                        Label柱負担３径１階内1051.Text = ""
                    ElseIf i = 2 Then
                        Label柱負担３径１階内105有効2.Text = ml.nei
                        Label柱負担３径１階内105負担2.Text = ""
                        Label柱負担３径１階内1052.Text = ""
                    ElseIf i = 3 Then
                        Label柱負担３径１階内105有効3.Text = ml.nei
                        Label柱負担３径１階内105負担3.Text = ""
                        Label柱負担３径１階内1053.Text = ""
                    End If
                End If
                ' The reset to 120 matters again here, because a custom size from the outer
                ' first-floor loop may still be in kx3.
                kx3 = 120
                kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                If kx4 <= 30 Then
                    kx5 = 1.0
                ElseIf kx4 > 100 Then
                    kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                Else
                    kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                End If
                '細長比 
                If i = 1 Then
                    Label柱負担３径１階内120座背1.Text = ml.myk
                    Label柱負担３径１階内120細長1.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階内120低減1.Text = Format(kx5, ml.neh)
                ElseIf i = 2 Then
                    Label柱負担３径１階内120座背2.Text = ml.myk
                    Label柱負担３径１階内120細長2.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階内120低減2.Text = Format(kx5, ml.neh)
                ElseIf i = 3 Then
                    Label柱負担３径１階内120座背3.Text = ml.myk
                    Label柱負担３径１階内120細長3.Text = Format(kx4, ml.lmt)
                    Label柱負担３径１階内120低減3.Text = Format(kx5, ml.neh)
                End If
                'dx1
                If dx1 / kx3 <= 43.3 Then
                    '柱の負担長さ3.36m
                    kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * kx3 / (kx9 * 1000) * 10) / 10
                    If i = 1 Then
                        Label柱負担３径１階内120有効1.Text = ""
                        Label柱負担３径１階内120負担1.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階内1201.Text = Format(kx6, ml.җ)
                    ElseIf i = 2 Then
                        Label柱負担３径１階内120有効2.Text = ""
                        Label柱負担３径１階内120負担2.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階内1202.Text = Format(kx6, ml.җ)
                    ElseIf i = 3 Then
                        Label柱負担３径１階内120有効3.Text = ""
                        Label柱負担３径１階内120負担3.Text = Format(kx6, ml.җ)
                        Label柱負担３径１階内1203.Text = Format(kx6, ml.җ)
                    End If
                Else
                    If i = 1 Then
                        Label柱負担３径１階内120有効1.Text = ml.nei
                        Label柱負担３径１階内120負担1.Text = ""
                        Label柱負担３径１階内1201.Text = ""
                    ElseIf i = 2 Then
                        Label柱負担３径１階内120有効2.Text = ml.nei
                        Label柱負担３径１階内120負担2.Text = ""
                        Label柱負担３径１階内1202.Text = ""
                    ElseIf i = 3 Then
                        Label柱負担３径１階内120有効3.Text = ml.nei
                        Label柱負担３径１階内120負担3.Text = ""
                        Label柱負担３径１階内1203.Text = ""
                    End If
                End If
                '任意の面積
                If Check柱負担３径１階内任1.Checked = True And Val(Text柱負担３径１階内任11.Text) > 0 And Val(Text柱負担３径１階内任12.Text) > 0 Then
                    '細い方
                    If Val(Text柱負担３径１階内任11.Text) <= Val(Text柱負担３径１階内任12.Text) Then
                        ' The smaller entry becomes the buckling width, as in the other custom
                        ' blocks. Only a ticked box with two positive entries reaches this point.
                        kx3 = Val(Text柱負担３径１階内任11.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階内任12.Text)  '負担長さ
                    Else
                        kx3 = Val(Text柱負担３径１階内任12.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階内任11.Text)  '負担長さ
                    End If
                    ' The inner first-floor custom λ uses the first-floor length. With L = 2800, a
                    ' width of 90 gives 9688 / 90 = 107.644, above 100, so kx5 = 3000 / 11587.2 =
                    ' 0.2589. L/b = 31.1 stays within the limit.
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '任意の座屈幅 
                    If i = 1 Then
                        Label柱負担３径１階内任1座背1.Text = kx3
                        Label柱負担３径１階内任1細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階内任1低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径１階内任1座背2.Text = kx3
                        Label柱負担３径１階内任1細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階内任1低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径１階内任1座背3.Text = kx3
                        Label柱負担３径１階内任1細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階内任1低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                        ' Continuing with 90 × 150, kx1 = 20 and kx9 = 4: 0.36667 · 0.2589 · 20 ·
                        ' 13500 / 4000 = 6.408, and Fix of 64.08 leaves 6.4.
                        If i = 1 Then
                            Label柱負担３径１階内任1有効1.Text = ""
                            Label柱負担３径１階内任1負担1.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階内任11.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            Label柱負担３径１階内任1有効2.Text = ""
                            Label柱負担３径１階内任1負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階内任12.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径１階内任1有効3.Text = ""
                            Label柱負担３径１階内任1負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階内任13.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        If i = 1 Then
                            Label柱負担３径１階内任1有効1.Text = ml.nei
                            Label柱負担３径１階内任1負担1.Text = ""
                            Label柱負担３径１階内任11.Text = ""             '### 2014.04.01 ""に変更
                        ElseIf i = 2 Then
                            Label柱負担３径１階内任1有効2.Text = ml.nei
                            Label柱負担３径１階内任1負担2.Text = ""
                            Label柱負担３径１階内任12.Text = ""             '### 2014.04.01 ""に変更
                        ElseIf i = 3 Then
                            Label柱負担３径１階内任1有効3.Text = ml.nei
                            Label柱負担３径１階内任1負担3.Text = ""
                            Label柱負担３径１階内任13.Text = ""             '### 2014.04.01 ""に変更
                        End If
                    End If
                End If
                ' The last custom size reads only its own two entries, so its result does not
                ' depend on whether the first custom size ran.
                If Check柱負担３径１階内任2.Checked = True And Val(Text柱負担３径１階内任21.Text) > 0 And Val(Text柱負担３径１階内任22.Text) > 0 Then
                    'dx1
                    If Val(Text柱負担３径１階内任21.Text) <= Val(Text柱負担３径１階内任22.Text) Then
                        kx3 = Val(Text柱負担３径１階内任21.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階内任22.Text)  '負担長さ
                    Else
                        kx3 = Val(Text柱負担３径１階内任22.Text)  '３径筋かい座屈長さ
                        ky2 = Val(Text柱負担３径１階内任21.Text)  '負担長さ
                    End If
                    ' This λ overwrites the one from the first custom size. Its labels must be
                    ' written before anything else assigns kx3, which holds here because nothing
                    ' follows but this size's own output.
                    kx4 = Fix(3.46 * dx1 / kx3 * 1000.0# + 0.5) / 1000.0#
                    If kx4 <= 30 Then
                        kx5 = 1.0
                    ElseIf kx4 > 100 Then
                        kx5 = Fix(3000 / kx4 ^ 2 * 10000) / 10000
                    Else
                        kx5 = Fix((1.3 - 0.01 * kx4) * 10000) / 10000
                    End If
                    '任意の座屈幅 
                    If i = 1 Then
                        Label柱負担３径１階内任2座背1.Text = kx3
                        Label柱負担３径１階内任2細長1.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階内任2低減1.Text = Format(kx5, ml.neh)
                    ElseIf i = 2 Then
                        Label柱負担３径１階内任2座背2.Text = kx3
                        Label柱負担３径１階内任2細長2.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階内任2低減2.Text = Format(kx5, ml.neh)
                    ElseIf i = 3 Then
                        Label柱負担３径１階内任2座背3.Text = kx3
                        Label柱負担３径１階内任2細長3.Text = Format(kx4, ml.lmt)
                        Label柱負担３径１階内任2低減3.Text = Format(kx5, ml.neh)
                    End If
                    'dx1
                    If dx1 / kx3 <= 43.3 Then
                        '柱の負担長さ3.36m
                        kx6 = Fix(0.3666666666666667 * kx5 * kx1 * kx3 * ky2 / (kx9 * 1000) * 10) / 10
                        ' These are the last labels the handler writes for a grade. After the
                        ' third grade of this loop the click ends, with no totals or further
                        ' checks over the summary labels.
                        If i = 1 Then
                            Label柱負担３径１階内任2有効1.Text = ""
                            Label柱負担３径１階内任2負担1.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階内任21.Text = Format(kx6, ml.җ)
                        ElseIf i = 2 Then
                            Label柱負担３径１階内任2有効2.Text = ""
                            Label柱負担３径１階内任2負担2.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階内任22.Text = Format(kx6, ml.җ)
                        ElseIf i = 3 Then
                            Label柱負担３径１階内任2有効3.Text = ""
                            Label柱負担３径１階内任2負担3.Text = Format(kx6, ml.җ)
                            Label柱負担３径１階内任23.Text = Format(kx6, ml.җ)
                        End If
                    Else
                        If i = 1 Then
                            Label柱負担３径１階内任2有効1.Text = ml.nei
                            Label柱負担３径１階内任2負担1.Text = ""
                            Label柱負担３径１階内任21.Text = ""            '### 2014.04.01 ""に変更
                        ElseIf i = 2 Then
                            Label柱負担３径１階内任2有効2.Text = ml.nei
                            Label柱負担３径１階内任2負担2.Text = ""
                            Label柱負担３径１階内任22.Text = ""            '### 2014.04.01 ""に変更
                        ElseIf i = 3 Then
                            Label柱負担３径１階内任2有効3.Text = ml.nei
                            Label柱負担３径１階内任2負担3.Text = ""
                            Label柱負担３径１階内任23.Text = ""            '### 2014.04.01 ""に変更
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
