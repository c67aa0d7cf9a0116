' Computes slab section results from bar selections and copies loads into the slab section inputs
' of this Windows form. The calculate handler reads four at values from labels and four bar
' selections from combo boxes. It derives one result per pair and picks one design text for the X
' pair and one for the Y pair. The two copy handlers fill the WL or Wh box from the maincad form
' or from Beta水平荷重(63) and blank the derived labels and design boxes, so the calculation has to be
' run again afterwards. The TextChanged handlers keep Labelスラブ断面WWS equal to the sum of the WL and
' Wh boxes.
Partial Public Class betakiso
    Inherits Form

    Private Sub Buttonスラブ断面計算3_Click(sender As System.Object, e As System.EventArgs) Handles Buttonスラブ断面計算3.Click

        ' Val reads each label's text, so an empty or non-numeric label gives 0 and the matching
        ' result is later left blank.
        Dim at1, at2, at3, at4 As Single
        Dim M1 As Single = 0
        Dim M2 As Single = 0
        Dim M3 As Single = 0
        Dim M4 As Single = 0
        at1 = Val(Labelスラブ断面at1.Text)
        at2 = Val(Labelスラブ断面at2.Text)
        at3 = Val(Labelスラブ断面at3.Text)
        at4 = Val(Labelスラブ断面at4.Text)
        Dim M5 As Single = 0
        Dim M6 As Single = 0
        Dim M7 As Single = 0
        Dim M8 As Single = 0
        ' Holds the smaller positive result of a direction pair, first for X (results 1 and 2),
        ' then reused for Y (results 3 and 4).
        Dim m As Single = 0

        'X方向
        If Trim(Comboスラブ断面鉄筋1.Text) = ml.ΤҚ Then
            ' Each combo's trimmed text is checked against seven ml entries, and each entry has a
            ' fixed factor; text matching none of them leaves the factor at 0.
            M1 = 0.713
        ElseIf Trim(Comboスラブ断面鉄筋1.Text) = ml.ΥЧ Then
            M1 = 0.991
        ElseIf Trim(Comboスラブ断面鉄筋1.Text) = ml.ΣΞ Then
            M1 = 1.27
        ElseIf Trim(Comboスラブ断面鉄筋1.Text) = ml.ΥЦ Then
            M1 = 1.625
        ElseIf Trim(Comboスラブ断面鉄筋1.Text) = ml.ttz Then
            M1 = 1.98
        ElseIf Trim(Comboスラブ断面鉄筋1.Text) = ml.ΥШ Then
            M1 = 2.415
        ElseIf Trim(Comboスラブ断面鉄筋1.Text) = ml.ΥЩ Then
            M1 = 2.85
        End If
        If Trim(Comboスラブ断面鉄筋2.Text) = ml.ΤҚ Then
            M2 = 0.713
        ElseIf Trim(Comboスラブ断面鉄筋2.Text) = ml.ΥЧ Then
            M2 = 0.991
        ElseIf Trim(Comboスラブ断面鉄筋2.Text) = ml.ΣΞ Then
            M2 = 1.27
        ElseIf Trim(Comboスラブ断面鉄筋2.Text) = ml.ΥЦ Then
            M2 = 1.625
        ElseIf Trim(Comboスラブ断面鉄筋2.Text) = ml.ttz Then
            M2 = 1.98
        ElseIf Trim(Comboスラブ断面鉄筋2.Text) = ml.ΥШ Then
            M2 = 2.415
        ElseIf Trim(Comboスラブ断面鉄筋2.Text) = ml.ΥЩ Then
            M2 = 2.85
        End If
        'Y方向
        If Trim(Comboスラブ断面鉄筋3.Text) = ml.ΤҚ Then
            M3 = 0.713
        ElseIf Trim(Comboスラブ断面鉄筋3.Text) = ml.ΥЧ Then
            M3 = 0.991
        ElseIf Trim(Comboスラブ断面鉄筋3.Text) = ml.ΣΞ Then
            M3 = 1.27
        ElseIf Trim(Comboスラブ断面鉄筋3.Text) = ml.ΥЦ Then
            M3 = 1.625
        ElseIf Trim(Comboスラブ断面鉄筋3.Text) = ml.ttz Then
            M3 = 1.98
        ElseIf Trim(Comboスラブ断面鉄筋3.Text) = ml.ΥШ Then
            M3 = 2.415
        ElseIf Trim(Comboスラブ断面鉄筋3.Text) = ml.ΥЩ Then
            M3 = 2.85
        End If
        If Trim(Comboスラブ断面鉄筋4.Text) = ml.ΤҚ Then
            M4 = 0.713
        ElseIf Trim(Comboスラブ断面鉄筋4.Text) = ml.ΥЧ Then
            M4 = 0.991
        ElseIf Trim(Comboスラブ断面鉄筋4.Text) = ml.ΣΞ Then
            M4 = 1.27
        ElseIf Trim(Comboスラブ断面鉄筋4.Text) = ml.ΥЦ Then
            M4 = 1.625
        ElseIf Trim(Comboスラブ断面鉄筋4.Text) = ml.ttz Then
            M4 = 1.98
        ElseIf Trim(Comboスラブ断面鉄筋4.Text) = ml.ΥШ Then
            M4 = 2.415
        ElseIf Trim(Comboスラブ断面鉄筋4.Text) = ml.ΥЩ Then
            M4 = 2.85
        End If
        ' Result = 1000 × factor / at. For example, factor 1.27 with at 5 gives 254; an at of 0 or
        ' less skips the division and blanks the label.
        If at1 > 0 Then
            M5 = (1000 * M1) / at1
            ' Fix truncates toward zero, so 254.9 shows as 254. An unmatched combo yields "0",
            ' which the selection below treats as no result.
            Labelスラブ断面計算1.Text = Fix(M5)
        Else
            Labelスラブ断面計算1.Text = ""
        End If
        If at2 > 0 Then
            M6 = (1000 * M2) / at2
            Labelスラブ断面計算2.Text = Fix(M6)
        Else
            Labelスラブ断面計算2.Text = ""
        End If
        If at3 > 0 Then
            M7 = (1000 * M3) / at3
            Labelスラブ断面計算3.Text = Fix(M7)
        Else
            Labelスラブ断面計算3.Text = ""
        End If
        If at4 > 0 Then
            M8 = (1000 * M4) / at4
            Labelスラブ断面計算4.Text = Fix(M8)
        Else
            Labelスラブ断面計算4.Text = ""
        End If

        ' Cleared first so that a direction with no positive result ends with empty design boxes.
        Textスラブ断面設計1.Text = ""
        Textスラブ断面設計2.Text = ""
        Textスラブ断面設計3.Text = ""
        Textスラブ断面設計4.Text = ""
        m = 0
        ' m becomes the smaller of the positive results 1 and 2, or the only positive one. For
        ' example, 254 and 140 give 140, and 0 and 140 give 140.
        If Val(Labelスラブ断面計算1.Text) > 0 Then
            m = Val(Labelスラブ断面計算1.Text)
            If Val(Labelスラブ断面計算2.Text) > 0 And m > Val(Labelスラブ断面計算2.Text) Then
                m = Val(Labelスラブ断面計算2.Text)
            End If
        ElseIf Val(Labelスラブ断面計算2.Text) > 0 Then
            m = Val(Labelスラブ断面計算2.Text)
        End If
        ' Bands are <100, <150, <200, <250 and ≥250, mapping to 配筋案1 to 配筋案5. For example, m = 140
        ' gives 配筋案2, and m = 0 writes nothing. Both boxes of the pair get the same text.
        If m = 0 Then
        ElseIf m < 100 Then
            Textスラブ断面設計1.Text = ml.配筋案1
            Textスラブ断面設計2.Text = ml.配筋案1
        ElseIf m < 150 Then
            Textスラブ断面設計1.Text = ml.配筋案2
            Textスラブ断面設計2.Text = ml.配筋案2
        ElseIf m < 200 Then
            Textスラブ断面設計1.Text = ml.配筋案3
            Textスラブ断面設計2.Text = ml.配筋案3
        ElseIf m < 250 Then
            Textスラブ断面設計1.Text = ml.配筋案4
            Textスラブ断面設計2.Text = ml.配筋案4
        Else
            Textスラブ断面設計1.Text = ml.配筋案5
            Textスラブ断面設計2.Text = ml.配筋案5
        End If
        m = 0
        ' Same selection for the Y pair, using results 3 and 4 and filling design boxes 3 and 4.
        If Val(Labelスラブ断面計算3.Text) > 0 Then
            m = Val(Labelスラブ断面計算3.Text)
            If Val(Labelスラブ断面計算4.Text) > 0 And m > Val(Labelスラブ断面計算4.Text) Then
                m = Val(Labelスラブ断面計算4.Text)
            End If
        ElseIf Val(Labelスラブ断面計算4.Text) > 0 Then
            m = Val(Labelスラブ断面計算4.Text)
        End If
        If m = 0 Then
        ElseIf m < 100 Then
            Textスラブ断面設計3.Text = ml.配筋案1
            Textスラブ断面設計4.Text = ml.配筋案1
        ElseIf m < 150 Then
            Textスラブ断面設計3.Text = ml.配筋案2
            Textスラブ断面設計4.Text = ml.配筋案2
        ElseIf m < 200 Then
            Textスラブ断面設計3.Text = ml.配筋案3
            Textスラブ断面設計4.Text = ml.配筋案3
        ElseIf m < 250 Then
            Textスラブ断面設計3.Text = ml.配筋案4
            Textスラブ断面設計4.Text = ml.配筋案4
        Else
            Textスラブ断面設計3.Text = ml.配筋案5
            Textスラブ断面設計4.Text = ml.配筋案5
        End If

    End Sub

    Private Sub Buttonスラブ断面複写_Click(sender As System.Object, e As System.EventArgs) Handles Buttonスラブ断面複写.Click

        ' Shown before any check with only an OK button, so it informs but cannot cancel the copy.
        MessageBox.Show(ml.Msg複写確認, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        ' The combined condition chooses the source pair: the 地耐力 boxes on maincad when true, the
        ' 簡地耐力 boxes otherwise.
        If KeisanHoho = 11 And 建物重量選択Chk Then
            If Kaidate = 0 Then
                ' An empty source box warns and exits before any field on this form changes.
                If My.Forms.maincad.Text地耐力上屋平家.Text = "" Then
                    MessageBox.Show(ml.suu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                Textスラブ断面WL.Text = Format(Val(My.Forms.maincad.Text地耐力上屋平家.Text), ml.kfa)
            ElseIf Kaidate = 1 Then
                If My.Forms.maincad.Text地耐力上屋その他.Text = "" Then
                    MessageBox.Show(ml.suu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' With Kaidate = 1, repeated clicks alternate the source. If the flag is True it
                ' is cleared and その他 is copied; otherwise it is set and 平家 is copied, so the next
                ' click takes the other one.
                If スラブWLCopyその他Next = True Then
                    スラブWLCopyその他Next = False
                    ' Assigning the WL box raises its TextChanged handler, which recomputes
                    ' Labelスラブ断面WWS with the current Wh.
                    Textスラブ断面WL.Text = Format(Val(My.Forms.maincad.Text地耐力上屋その他.Text), ml.kfa)
                    If Val(Textスラブ断面WL.Text) > 0 Then
                        MessageBox.Show(ml.Msgその他複写, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    スラブWLCopyその他Next = True
                    Textスラブ断面WL.Text = Format(Val(My.Forms.maincad.Text地耐力上屋平家.Text), ml.kfa)
                    If Val(Textスラブ断面WL.Text) > 0 Then
                        MessageBox.Show(ml.Msg平家複写, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If
        Else
            ' Same flow as above but reading the 簡 boxes and warning with ml.suv.
            If Kaidate = 0 Then
                If My.Forms.maincad.Text簡地耐力上屋平家.Text = "" Then
                    MessageBox.Show(ml.suv, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                Textスラブ断面WL.Text = Format(Val(My.Forms.maincad.Text簡地耐力上屋平家.Text), ml.kfa)
            ElseIf Kaidate = 1 Then
                If My.Forms.maincad.Text簡地耐力上屋その他.Text = "" Then
                    MessageBox.Show(ml.suv, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If スラブWLCopyその他Next = True Then
                    スラブWLCopyその他Next = False
                    Textスラブ断面WL.Text = Format(Val(My.Forms.maincad.Text簡地耐力上屋その他.Text), ml.kfa)
                    If Val(Textスラブ断面WL.Text) > 0 Then
                        MessageBox.Show(ml.Msgその他複写, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    スラブWLCopyその他Next = True
                    Textスラブ断面WL.Text = Format(Val(My.Forms.maincad.Text簡地耐力上屋平家.Text), ml.kfa)
                    If Val(Textスラブ断面WL.Text) > 0 Then
                        MessageBox.Show(ml.Msg平家複写, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If
        End If

        ' Also reached when Kaidate is neither 0 nor 1, in which case no load was copied. The
        ' derived results are blanked, while the Wh box and Labelスラブ断面WWS are kept.
        Labelスラブ断面長Wx1.Text = ""
        Labelスラブ断面長M1.Text = ""
        Labelスラブ断面長M2.Text = ""
        Labelスラブ断面長M3.Text = ""
        Labelスラブ断面長M4.Text = ""

        Labelスラブ断面at1.Text = ""
        Labelスラブ断面at2.Text = ""
        Labelスラブ断面at3.Text = ""
        Labelスラブ断面at4.Text = ""
        Labelスラブ断面計算1.Text = ""
        Labelスラブ断面計算2.Text = ""
        Labelスラブ断面計算3.Text = ""
        Labelスラブ断面計算4.Text = ""
        Textスラブ断面設計1.Text = ""
        Textスラブ断面設計2.Text = ""
        Textスラブ断面設計3.Text = ""
        Textスラブ断面設計4.Text = ""


        Labelスラブ断面WL.Text = ""

        Labelスラブ断面長Wx1.Text = ""
        Labelスラブ断面長Wx2.Text = ""
        Labelスラブ断面長Wx3.Text = ""
        Labelスラブ断面長Wx4.Text = ""

        Label計算判定1.Visible = False
        Label計算判定2.Visible = False

        Labelスラブ断面WS.Text = ""
        Labelスラブ断面Wh.Text = ""
        Labelスラブ断面短Wx.Text = ""
        Labelスラブ断面短M1.Text = ""
        Labelスラブ断面短M2.Text = ""
        Labelスラブ断面短M3.Text = ""
        Labelスラブ断面短M4.Text = ""

    End Sub

    Private Sub Buttonスラブ断面水平複写_Click(sender As System.Object, e As System.EventArgs) Handles Buttonスラブ断面水平複写.Click

        ' Val of element 63 being 0 stops the handler with a warning and leaves every field
        ' unchanged.
        If Val(Beta水平荷重(63)) = 0 Then
            MessageBox.Show(ml.Msg水平荷重未計算, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            ' An empty or zero Wh box is overwritten without asking. A different value asks first
            ' and Cancel exits. An equal value only informs and exits, so nothing is cleared.
            If Val(Textスラブ断面Wh.Text) = 0 Then
            ElseIf Val(Beta水平荷重(63)) <> Val(Textスラブ断面Wh.Text) Then
                If MessageBox.Show(ml.Msg水平荷重変更確認, ml.ª, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then

                Else
                    Exit Sub
                End If
            Else
                MessageBox.Show(ml.Msg水平荷重同一, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Blanks the same derived fields as the WL copy handler, since they depend on the old
            ' load.
            Labelスラブ断面長Wx1.Text = ""
            Labelスラブ断面長M1.Text = ""
            Labelスラブ断面長M2.Text = ""
            Labelスラブ断面長M3.Text = ""
            Labelスラブ断面長M4.Text = ""
            Labelスラブ断面at1.Text = ""
            Labelスラブ断面at2.Text = ""
            Labelスラブ断面at3.Text = ""
            Labelスラブ断面at4.Text = ""
            Labelスラブ断面計算1.Text = ""
            Labelスラブ断面計算2.Text = ""
            Labelスラブ断面計算3.Text = ""
            Labelスラブ断面計算4.Text = ""
            Textスラブ断面設計1.Text = ""
            Textスラブ断面設計2.Text = ""
            Textスラブ断面設計3.Text = ""
            Textスラブ断面設計4.Text = ""


            Labelスラブ断面WL.Text = ""

            Labelスラブ断面長Wx1.Text = ""
            Labelスラブ断面長Wx2.Text = ""
            Labelスラブ断面長Wx3.Text = ""
            Labelスラブ断面長Wx4.Text = ""

            Label計算判定1.Visible = False
            Label計算判定2.Visible = False

            Labelスラブ断面WS.Text = ""
            Labelスラブ断面Wh.Text = ""
            Labelスラブ断面短Wx.Text = ""
            Labelスラブ断面短M1.Text = ""
            Labelスラブ断面短M2.Text = ""
            Labelスラブ断面短M3.Text = ""
            Labelスラブ断面短M4.Text = ""

            ' Setting Wh raises Wh_TextChanged, which writes an unformatted sum. The next line
            ' then replaces it with the sum formatted by ml.kfa.
            Textスラブ断面Wh.Text = Format(Val(Beta水平荷重(63)), ml.kfa)
            Labelスラブ断面WWS.Text = Format(Val(Textスラブ断面WL.Text) + Val(Beta水平荷重(63)), ml.kfa)
        End If

    End Sub

    Private Sub Textスラブ断面WL_TextChanged(sender As System.Object, e As System.EventArgs) Handles Textスラブ断面WL.TextChanged

        ' Val reads each box up to its first non-numeric character, and an empty box counts as 0.
        ' The sum is written without formatting, so WL "12.5" and Wh "3" show "15.5".
        Labelスラブ断面WWS.Text = Val(Textスラブ断面WL.Text) + Val(Textスラブ断面Wh.Text)

    End Sub

    Private Sub Textスラブ断面Wh_TextChanged(sender As System.Object, e As System.EventArgs) Handles Textスラブ断面Wh.TextChanged

        ' Mirrors the WL handler, so editing either box keeps the displayed total current.
        Labelスラブ断面WWS.Text = Val(Textスラブ断面WL.Text) + Val(Textスラブ断面Wh.Text)

    End Sub

End Class
