' Reads the beam loads and sizes from the form, rejects incomplete or out-of-range entries, and
' then evaluates closed-form moment and shear formulas for the case chosen by 基礎梁状態No and 基礎梁支持No.
' Up to two passes run through one shared case table: the first uses the entered loads, and the
' second reuses the same sizes with the single load from Text基礎梁短期計算Wh. Pass 1 writes rounded
' values to the ML/QL labels and pass 2 writes them into the Mh/Qh text boxes. When both exist,
' the totals step reads that rounded text back and adds it, so it depends on both passes having
' run first. The section labels b, D, dd and j are then refreshed from the width and height boxes.
Option Explicit On

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the entries for the current 基礎梁状態No/基礎梁支持No case, then computes end moments A/B, centre
    ''' moment C and end shears A/B. Pass 1 gives long-term values and pass 2 gives short-term
    ''' values. Every rejected entry shows a warning and leaves all outputs unchanged.
    ''' </summary>
    Private Sub Button基礎梁応力計算_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button基礎梁応力計算.Click
        ' 基礎梁応力計算
        Dim a1, a2, a3, span, span3, p1, p2 As Single
        ' Val reads only a leading number and gives 0 for blank text, so the blank checks below
        ' compare the raw text rather than these values.
        Dim w1 As Single = Val(Text基礎梁荷重w1.Text)
        Dim w2 As Single = Val(Text基礎梁荷重w2.Text)
        Dim w3 As Single = Val(Text基礎梁荷重w3.Text)
        a1 = Val(Text基礎梁寸法a1.Text)
        a2 = Val(Text基礎梁寸法a2.Text)
        span = Val(Text基礎梁寸法.Text)
        a3 = Val(Text基礎梁寸法a3.Text)
        span3 = Val(Text基礎梁寸法L3.Text)
        ' When the same-load box is ticked, w2 copies w1 before p2 is formed, which is why that
        ' mode only demands w1.
        If Check基礎梁同荷重.Checked = True Then w2 = w1 ' 基礎梁同荷重
        ' p1 and p2 are the loads scaled by their widths, for example w1 = 2 and a1 = 3 gives p1 =
        ' 6; every 基礎梁状態No 1 to 5 formula uses these products rather than the raw loads.
        p1 = w1 * a1
        p2 = w2 * a2
        Dim posX As Single
        Dim momentC As Single
        Dim momentB As Single
        Dim shearB As Single
        Dim momentA As Single
        Dim shearA As Single
        ' extraMomentA and extraShearA carry the a2-dependent share of p2 that 基礎梁状態No 2 adds on
        ' top of the p1 full-span terms under 基礎梁支持No 1 and 2.
        Dim extraMomentA As Single
        Dim extraShearA As Single
        ' Outputs that the chosen case never assigns stay at zero, for example momentA and momentB
        ' under 基礎梁支持No 0 or momentB under 基礎梁支持No 1.
        momentA = 0 : momentB = 0 : momentC = 0 : shearA = 0 : shearB = 0 : posX = 0 : extraMomentA = 0 : extraShearA = 0
        ' Only 基礎梁状態No 1 to 5 use span, a1 and a2. Every other 基礎梁状態No value is checked against span3, w3
        ' and a3 instead.
        If 基礎梁状態No = 1 Or 基礎梁状態No = 2 Or 基礎梁状態No = 3 Or 基礎梁状態No = 4 Or 基礎梁状態No = 5 Then
            ' The span test reads the text again rather than the span variable, but both come from
            ' the same Val, so a span of 0 and one above 20 are both rejected before any division
            ' by span.
            If Val(Text基礎梁寸法.Text) = 0 Then
                MessageBox.Show(ma.ml.sty, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Val(Text基礎梁寸法.Text) > 20 Then
                MessageBox.Show(ma.ml.stz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' 基礎梁状態No 1 to 3 need both widths a1 and a2, and both loads unless the same-load box
            ' is ticked; 4 and 5 need only w1 and a1.
            If 基礎梁状態No = 1 Or 基礎梁状態No = 2 Or 基礎梁状態No = 3 Then
                If Check基礎梁同荷重.Checked = False Then
                    If Text基礎梁荷重w1.Text = "" Or Text基礎梁荷重w2.Text = "" Then
                        MessageBox.Show(ma.ml.sua, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else
                    If Text基礎梁荷重w1.Text = "" Then
                        MessageBox.Show(ma.ml.sub, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
                If Text基礎梁寸法a1.Text = "" Or Text基礎梁寸法a2.Text = "" Then
                    MessageBox.Show(ma.ml.suc, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            Else
                If Text基礎梁荷重w1.Text = "" Then
                    MessageBox.Show(ma.ml.sub, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Text基礎梁寸法a1.Text = "" Then
                    MessageBox.Show(ma.ml.sud, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
            If 基礎梁状態No = 1 Then
                ' Greater than half the span is rejected. Less than half asks for confirmation,
                ' and exactly half passes silently. 基礎梁状態No 2 to 4 instead reject any value of half
                ' the span or more.
                If Val(Text基礎梁寸法a1.Text) > Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.sue, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text基礎梁寸法a1.Text) < Val(Text基礎梁寸法.Text) / 2 Then
                    If MessageBox.Show(ma.ml.suf, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
                If Val(Text基礎梁寸法a2.Text) > Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.Υª, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text基礎梁寸法a2.Text) < Val(Text基礎梁寸法.Text) / 2 Then
                    If MessageBox.Show(ma.ml.sug, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
            ElseIf 基礎梁状態No = 2 Then
                ' For a1, 基礎梁状態No 2 keeps the 基礎梁状態No 1 rule (above half rejected, below half
                ' confirmed). Only a2 must stay strictly below half the span.
                If Val(Text基礎梁寸法a1.Text) > Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.sue, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text基礎梁寸法a1.Text) < Val(Text基礎梁寸法.Text) / 2 Then
                    If MessageBox.Show(ma.ml.suf, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
                If Val(Text基礎梁寸法a2.Text) >= Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.suh, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            ElseIf 基礎梁状態No = 3 Then
                ' 基礎梁状態No 3 rejects a1 and a2 at exactly half the span as well as above it, and
                ' asks for no confirmation.
                If Val(Text基礎梁寸法a1.Text) >= Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.sui, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Val(Text基礎梁寸法a2.Text) >= Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.suh, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            ElseIf 基礎梁状態No = 4 Then
                If Val(Text基礎梁寸法a1.Text) >= Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.sui, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            ElseIf 基礎梁状態No = 5 Then
                ' 基礎梁状態No 5 applies the 基礎梁状態No 1 a1 rule alone, since its formulas below use p1
                ' only.
                If Val(Text基礎梁寸法a1.Text) > Val(Text基礎梁寸法.Text) / 2 Then
                    MessageBox.Show(ma.ml.sue, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text基礎梁寸法a1.Text) < Val(Text基礎梁寸法.Text) / 2 Then
                    If MessageBox.Show(ma.ml.suf, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' Any 基礎梁状態No outside 1 to 5, including 0, is checked here against L3, w3 and a3, with
            ' the same 0 and above-20 limits as the main span.
            If Val(Text基礎梁寸法L3.Text) = 0 Then
                MessageBox.Show(ma.ml.suj, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Val(Text基礎梁寸法L3.Text) > 20 Then
                MessageBox.Show(ma.ml.suk, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Text基礎梁荷重w3.Text = "" Then
                MessageBox.Show(ma.ml.sul, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Text基礎梁寸法a3.Text = "" Then
                MessageBox.Show(ma.ml.sum, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' Width, height and mark are required for every case, because the section labels at the
        ' end are copied from them.
        If Text基礎梁巾.Text = "" Or Text基礎梁高.Text = "" Then
            MessageBox.Show(ma.ml.Υµ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Text基礎梁符号.Text = "" Then
            MessageBox.Show(ma.ml.sun, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Option 2 computes short-term values itself and so needs Wh. Option 1 instead needs at
        ' least one moment box and at least one shear box filled, because a block is rejected only
        ' when all of its boxes are blank.
        If Check基礎梁短期計算.Checked = True And Radio基礎梁短期計算2.Checked = True Then
            If Text基礎梁短期計算Wh.Text = "" Then
                MessageBox.Show(ma.ml.suo, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        If Check基礎梁短期計算.Checked = True And Radio基礎梁短期計算1.Checked = True Then
            If Text基礎梁Mha.Text = "" And Text基礎梁Mhc.Text = "" And Text基礎梁Mhb.Text = "" Then
                MessageBox.Show(ma.ml.sup, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If Text基礎梁Qha.Text = "" And Text基礎梁Qhb.Text = "" Then
                MessageBox.Show(ma.ml.suq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        Dim pass As Integer
        ' Pass 2 is reached only when the short-term box is ticked with option 2; the exit test at
        ' the bottom of the loop ends every other combination after pass 1.
        For pass = 1 To 2
            If pass = 2 Then
                ' All three loads become Wh, while a1, a2, a3 and both spans keep their entered
                ' values, so with Wh = 2 and a1 = 3 pass 2 gets p1 = 6.
                w1 = Val(Text基礎梁短期計算Wh.Text)
                w2 = Val(Text基礎梁短期計算Wh.Text)
                w3 = Val(Text基礎梁短期計算Wh.Text)
                p1 = w1 * a1
                p2 = w2 * a2
                momentA = 0 : momentB = 0 : momentC = 0 : shearA = 0 : shearB = 0 : posX = 0 : extraMomentA = 0 : extraShearA = 0
            End If
            ' 基礎梁状態No 0 uses only span3, so 基礎梁支持No is ignored. With w3 = 10 and span3 = 6, pass 1
            ' gives momentA = momentB = 30, shearA = shearB = 30 and momentC = 45.
            If 基礎梁状態No = 0 Then
                If pass = 1 Then
                    momentA = w3 * (span3 ^ 2) / 12 ' マイナスの時は、中央部に最大曲げモーメント発生。この場合プラス側に取る。
                    momentB = momentA : shearA = w3 * span3 / 2 : shearB = shearA
                    momentC = w3 * (span3 ^ 2) / 8 '中央部に、最大曲げモーメント発生。プラス側。
                Else
                    ' In pass 2 the load is also multiplied by a3. With Wh = 2, a3 = 1.5 and span3
                    ' = 6 this gives momentA = 9, shearA = 9 and momentC = 13.5.
                    momentA = w3 * a3 * (span3 ^ 2) / 12 ' マイナスの時は、中央部に最大曲げモーメント発生。この場合プラス側に取る。
                    momentB = momentA
                    shearA = w3 * a3 * span3 / 2
                    shearB = shearA
                    momentC = w3 * a3 * (span3 ^ 2) / 8 '中央部に、最大曲げモーメント発生。プラス側。
                End If
            ElseIf 基礎梁支持No = 0 Then
                If 基礎梁状態No = 1 Then
                    momentC = (p1 + p2) * (span ^ 2) / 12 ' マイナスの時は、中央部に最大曲げモーメント発生。この場合プラス側に取る。
                    shearA = (p1 + p2) * span / 4
                    shearB = shearA
                ElseIf 基礎梁状態No = 2 Then
                    ' At a2 = span/2 this term reduces to p2*span^2/12 and p2*span/4. That matches
                    ' the 基礎梁状態No 1 formulas, so the a-dependent cases meet the full-length ones at
                    ' the validation limit.
                    momentC = p1 * (span ^ 2) / 12 + p2 * (3 * span ^ 2 - 4 * a2 ^ 2) / 24
                    shearA = p1 * span / 4 + p2 * (span - a2) / 2
                    shearB = shearA
                ElseIf 基礎梁状態No = 3 Then
                    ' With p1+p2 = 12, span 4 and a1 = 1, (3*16 - 4)/24 = 44/24 gives momentC =
                    ' 22, and shearA = 12*3/2 = 18.
                    momentC = (p1 + p2) * (3 * span ^ 2 - 4 * a1 ^ 2) / 24
                    shearA = (p1 + p2) * (span - a1) / 2
                    shearB = shearA
                ElseIf 基礎梁状態No = 4 Then
                    momentC = p1 * (3 * span ^ 2 - 4 * a1 ^ 2) / 24
                    shearA = p1 * (span - a1) / 2
                    shearB = shearA
                ElseIf 基礎梁状態No = 5 Then
                    momentC = p1 * (span ^ 2) / 12 ' マイナスの時は、中央部に最大曲げモーメント発生。この場合プラス側に取る。
                    shearA = p1 * span / 4
                    shearB = shearA
                End If
            ElseIf 基礎梁支持No = 1 Then
                If 基礎梁状態No = 1 Then
                    ' Cases 基礎梁支持No 1 and 2 mirror each other with ends A and B swapped. The shear
                    ' coefficients 21/64 and 11/64 sum to 1/2. With p1+p2 = 12 and span 4, that
                    ' gives 31.5 + 16.5 = 24 = 12*4/2. 11*Sqrt(11)/768 is about 0.0475.
                    momentA = 5 * (p1 + p2) * (span ^ 2) / 64
                    momentC = 11 * Math.Sqrt(11) * (p1 + p2) * (span ^ 2) / 768 '中央部に、最大曲げモーメント発生。プラス側。
                    shearB = 11 * (p1 + p2) * span / 64
                    shearA = 21 * (p1 + p2) * span / 64
                ElseIf 基礎梁状態No = 2 Then
                    ' At a2 = 0 these p2 terms reduce to p2*span^2/8 for the end moment and 5/8
                    ' and 3/8 of p2*span for the two shears. The p2 parts of shearA and shearB
                    ' always add up to p2*(span - a2).
                    extraMomentA = p2 * (span ^ 3 - 2 * a2 ^ 2 * span + a2 ^ 3) / (8 * span)
                    extraShearA = p2 * (5 * span ^ 3 - 4 * a2 * span ^ 2 - 2 * a2 ^ 2 * span + a2 ^ 3) / (8 * span ^ 2)
                    momentA = 5 * p1 * (span ^ 2) / 64 + extraMomentA
                    shearB = 11 * p1 * span / 64 + p2 * (3 * span ^ 3 - 4 * a2 * span ^ 2 + 2 * a2 ^ 2 * span - a2 ^ 3) / (8 * span ^ 2)
                    shearA = 21 * p1 * span / 64 + extraShearA
                    ' posX is derived from shearA and half of a2. momentC then adds the p1 centre
                    ' term to shearA*posX minus the p2 polynomial at posX, and subtracts momentA,
                    ' so momentA must be set before this line.
                    posX = shearA / p2 + a2 / 2
                    momentC = 11 * Math.Sqrt(11) * p1 * (span ^ 2) / 768 + shearA * posX - p2 * (3 * posX ^ 2 - 3 * a2 * posX + a2 ^ 2) / 6 - momentA
                    '中央部に、最大曲げモーメント発生。プラス側。
                ElseIf 基礎梁状態No = 3 Then
                    ' With p1+p2 = 12, span 4 and a1 = 1: momentA = 12*33/32 = 12.375, shearB =
                    ' 12*159/128 ≈ 14.906 and shearA = 12*225/128 ≈ 21.094. The shears add up to
                    ' 36, which is 12*(4 - 1).
                    momentA = (p1 + p2) * (span ^ 3 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span)
                    shearB = (p1 + p2) * (3 * span ^ 3 - 4 * a1 * span ^ 2 + 2 * a1 ^ 2 * span - a1 ^ 3) / (8 * span ^ 2)
                    shearA = (p1 + p2) * (5 * span ^ 3 - 4 * a1 * span ^ 2 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span ^ 2)
                    posX = shearA / (p1 + p2) + a1 / 2
                    momentC = shearA * posX - (p1 + p2) * (3 * posX ^ 2 - 3 * a1 * posX + a1 ^ 2) / 6 - momentA
                ElseIf 基礎梁状態No = 4 Then
                    momentA = p1 * (span ^ 3 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span)
                    shearB = p1 * (3 * span ^ 3 - 4 * a1 * span ^ 2 + 2 * a1 ^ 2 * span - a1 ^ 3) / (8 * span ^ 2)
                    shearA = p1 * (5 * span ^ 3 - 4 * a1 * span ^ 2 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span ^ 2)
                    ' The 基礎梁状態No 4 branch repeats the 基礎梁状態No 3 expressions with p1 alone, so
                    ' posX divides by p1 instead of the summed load.
                    posX = shearA / p1 + a1 / 2
                    momentC = shearA * posX - p1 * (3 * posX ^ 2 - 3 * a1 * posX + a1 ^ 2) / 6 - momentA
                ElseIf 基礎梁状態No = 5 Then
                    momentA = 5 * p1 * (span ^ 2) / 64
                    momentC = 11 * Math.Sqrt(11) * p1 * (span ^ 2) / 768 '中央部に、最大曲げモーメント発生。プラス側。
                    shearB = 11 * p1 * span / 64
                    shearA = 21 * p1 * span / 64
                End If
            ElseIf 基礎梁支持No = 2 Then
                If 基礎梁状態No = 1 Then
                    momentB = 5 * (p1 + p2) * (span ^ 2) / 64
                    momentC = 11 * Math.Sqrt(11) * (p1 + p2) * (span ^ 2) / 768 '中央部に、最大曲げモーメント発生。プラス側。
                    shearA = 11 * (p1 + p2) * span / 64
                    shearB = 21 * (p1 + p2) * span / 64
                ElseIf 基礎梁状態No = 2 Then
                    extraMomentA = p2 * (span ^ 3 - 2 * a2 ^ 2 * span + a2 ^ 3) / (8 * span)
                    extraShearA = p2 * (5 * span ^ 3 - 4 * a2 * span ^ 2 - 2 * a2 ^ 2 * span + a2 ^ 3) / (8 * span ^ 2)
                    momentB = 5 * p1 * (span ^ 2) / 64 + extraMomentA
                    shearA = 11 * p1 * span / 64 + p2 * (3 * span ^ 3 - 4 * a2 * span ^ 2 + 2 * a2 ^ 2 * span - a2 ^ 3) / (8 * span ^ 2)
                    shearB = 21 * p1 * span / 64 + extraShearA
                    ' Ends swap here: posX is taken from shearB and momentB is subtracted, while
                    ' the p2 polynomial inside momentC is the same one used under 基礎梁支持No 1.
                    posX = shearB / p2 + a2 / 2
                    momentC = 11 * Math.Sqrt(11) * p1 * (span ^ 2) / 768 + shearB * posX - p2 * (3 * posX ^ 2 - 3 * a2 * posX + a2 ^ 2) / 6 - momentB
                    '中央部に、最大曲げモーメント発生。プラス側。
                ElseIf 基礎梁状態No = 3 Then
                    momentB = (p1 + p2) * (span ^ 3 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span)
                    shearA = (p1 + p2) * (3 * span ^ 3 - 4 * a1 * span ^ 2 + 2 * a1 ^ 2 * span - a1 ^ 3) / (8 * span ^ 2)
                    shearB = (p1 + p2) * (5 * span ^ 3 - 4 * a1 * span ^ 2 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span ^ 2)
                    posX = shearB / (p1 + p2) + a1 / 2
                    momentC = shearB * posX - (p1 + p2) * (3 * posX ^ 2 - 3 * a1 * posX + a1 ^ 2) / 6 - momentB
                ElseIf 基礎梁状態No = 4 Then
                    momentB = p1 * (span ^ 3 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span)
                    shearA = p1 * (3 * span ^ 3 - 4 * a1 * span ^ 2 + 2 * a1 ^ 2 * span - a1 ^ 3) / (8 * span ^ 2)
                    shearB = p1 * (5 * span ^ 3 - 4 * a1 * span ^ 2 - 2 * a1 ^ 2 * span + a1 ^ 3) / (8 * span ^ 2)
                    posX = shearB / p1 + a1 / 2
                    momentC = shearB * posX - p1 * (3 * posX ^ 2 - 3 * a1 * posX + a1 ^ 2) / 6 - momentB
                ElseIf 基礎梁状態No = 5 Then
                    momentB = 5 * p1 * (span ^ 2) / 64
                    momentC = 11 * Math.Sqrt(11) * p1 * (span ^ 2) / 768 '中央部に、最大曲げモーメント発生。プラス側。
                    shearA = 11 * p1 * span / 64
                    shearB = 21 * p1 * span / 64
                End If
            ElseIf 基礎梁支持No = 3 Then
                ' Both ends share one moment. With p1+p2 = 12 and span 4, momentA = 10 and momentC
                ' = 6, and their sum of 16 equals the 基礎梁支持No 0 centre value, because 5/96 + 3/96
                ' = 1/12.
                If 基礎梁状態No = 1 Then
                    momentA = 5 * (p1 + p2) * (span ^ 2) / 96
                    momentB = momentA
                    momentC = (p1 + p2) * (span ^ 2) / 32
                    shearA = (p1 + p2) * span / 4
                    shearB = shearA
                ElseIf 基礎梁状態No = 2 Then
                    momentA = 5 * p1 * (span ^ 2) / 96 + p2 * (span ^ 3 - 2 * a2 ^ 2 * span + a2 ^ 3) / (12 * span)
                    momentB = momentA
                    ' The p2 end term plus this centre term simplify to p2*(3*span^2 - 4*a2^2)/24,
                    ' the same p2 term that 基礎梁支持No 0 puts entirely at the centre.
                    momentC = p1 * (span ^ 2) / 32 + p2 * (span ^ 3 / 2 - a2 ^ 3) / (12 * span)
                    shearA = p1 * span / 4 + p2 * (span - a2) / 2
                    shearB = shearA
                ElseIf 基礎梁状態No = 3 Then
                    momentA = (p1 + p2) * (span ^ 3 - 2 * a1 ^ 2 * span + a1 ^ 3) / (12 * span)
                    momentB = momentA
                    momentC = (p1 + p2) * (span ^ 3 / 2 - a1 ^ 3) / (12 * span)
                    shearA = (p1 + p2) * (span - a1) / 2
                    shearB = shearA
                ElseIf 基礎梁状態No = 4 Then
                    momentA = p1 * (span ^ 3 - 2 * a1 ^ 2 * span + a1 ^ 3) / (12 * span)
                    momentB = momentA
                    momentC = p1 * (span ^ 3 / 2 - a1 ^ 3) / (12 * span)
                    shearA = p1 * (span - a1) / 2
                    shearB = shearA
                ElseIf 基礎梁状態No = 5 Then
                    momentA = 5 * p1 * (span ^ 2) / 96
                    momentB = momentA
                    momentC = p1 * (span ^ 2) / 32
                    shearA = p1 * span / 4
                    shearB = shearA
                End If
            End If
            If pass = 1 Then
                ' Fix(x*100 + 0.9)/100 truncates to hundredths after adding 0.009. So 12.345
                ' becomes 12.35 (1235.4 truncated to 1235), 12.301 becomes 12.31, and 12.3 stays
                ' 12.30.
                Label基礎梁MLa.Text = Format((Fix(momentA * 100 + 0.9) / 100), ma.ml.kfa)
                Label基礎梁MLc.Text = Format((Fix(momentC * 100 + 0.9) / 100), ma.ml.kfa)
                Label基礎梁MLb.Text = Format((Fix(momentB * 100 + 0.9) / 100), ma.ml.kfa)
                Label基礎梁QLa.Text = Format((Fix(shearA * 100 + 0.9) / 100), ma.ml.kfa)
                Label基礎梁QLb.Text = Format((Fix(shearB * 100 + 0.9) / 100), ma.ml.kfa)
                ' This text stays only when the short-term box is unticked; option 1 clears it
                ' below and option 2 replaces it after the loop.
                Label長期短期.Text = ma.ml.Σє
            Else
                ' Pass 2 overwrites the Mh and Qh boxes, so short-term values typed there earlier
                ' are lost under option 2.
                Text基礎梁Mha.Text = Format((Fix(momentA * 100 + 0.9) / 100), ma.ml.kfa)
                Text基礎梁Mhc.Text = Format((Fix(momentC * 100 + 0.9) / 100), ma.ml.kfa)
                Text基礎梁Mhb.Text = Format((Fix(momentB * 100 + 0.9) / 100), ma.ml.kfa)
                Text基礎梁Qha.Text = Format((Fix(shearA * 100 + 0.9) / 100), ma.ml.kfa)
                Text基礎梁Qhb.Text = Format((Fix(shearB * 100 + 0.9) / 100), ma.ml.kfa)
            End If
            ' Option 1 leaves the loop after pass 1 and keeps the user's Mh and Qh entries
            ' untouched.
            If Check基礎梁短期計算.Checked = True Then
                If Radio基礎梁短期計算1.Checked = True Then ' 長期応力のみ計算
                    Label長期短期.Text = ""
                    Exit For
                End If
            Else
                Exit For
            End If
        Next
        If Check基礎梁短期計算.Checked = True And Radio基礎梁短期計算2.Checked = True Then
            ' The totals are built from the displayed, already rounded text of both passes, not
            ' from the Single values, so each total is the sum of two rounded numbers.
            Label基礎梁MSa.Text = Format((Val(Label基礎梁MLa.Text) + Val(Text基礎梁Mha.Text)), ma.ml.kfa)
            Label基礎梁MSc.Text = Format((Val(Label基礎梁MLc.Text) + Val(Text基礎梁Mhc.Text)), ma.ml.kfa)
            Label基礎梁MSb.Text = Format((Val(Label基礎梁MLb.Text) + Val(Text基礎梁Mhb.Text)), ma.ml.kfa)
            Label基礎梁QSa.Text = Format((Val(Label基礎梁QLa.Text) + Val(Text基礎梁Qha.Text)), ma.ml.kfa)
            Label基礎梁QSb.Text = Format((Val(Label基礎梁QLb.Text) + Val(Text基礎梁Qhb.Text)), ma.ml.kfa)
            ' The label choice depends on whether any short-to-long moment ratio at A, C or B
            ' exceeds 0.5. For example, Mha = 6 against MLa = 10 is 0.6 and selects the first
            ' text.
            If Val(Text基礎梁Mha.Text) / Val(Label基礎梁MLa.Text) > 0.5 Or Val(Text基礎梁Mhc.Text) / Val(Label基礎梁MLc.Text) > 0.5 Or Val(Text基礎梁Mhb.Text) / Val(Label基礎梁MLb.Text) > 0.5 Then
                Label長期短期.Text = ma.ml.Σј
            Else
                Label長期短期.Text = ma.ml.Σє
            End If
        End If
        Label基礎梁b.Text = Text基礎梁巾.Text
        Label基礎梁D.Text = Text基礎梁高.Text
        ' dd is the height minus 7 and j is 0.875 of dd. For example, a height of 60 gives dd = 53
        ' and j = 46.375 before formatting.
        Text基礎梁dd.Text = Val(Label基礎梁D.Text) - 7
        Label基礎梁j.Text = Format((Val(Text基礎梁dd.Text) * 0.875), ma.ml.җ)
        ' Reached only when every check above has passed, so any rejected entry leaves these
        ' results and the section labels as they were.
        Clear基礎梁主筋Results()
        MessageBox.Show(ma.ml.Υº, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub
End Class
