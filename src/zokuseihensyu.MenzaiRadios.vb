' Handles three groups of radio buttons on the form, and each handler works from the sender's Tag
' rather than from which control fired. The panel-material handler turns the Tag into a thermal
' resistance and keeps it in 面材熱抵抗. For Tags 0 to 20 it picks one of two tables, depending on
' YukaBairituChk, and for Tags 21 to 25 it reads a row of TokuYukaSiyo. It then repaints its 26
' buttons so that only the chosen one carries the highlight colour. The other two handlers either
' copy the Tag into YukaZokuSei or use it to choose which of five buttons to highlight.
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the resistance of the last chosen panel material. It is declared As Object, so it
    ''' keeps whatever the branch assigned: a numeric literal or an element of TokuYukaSiyo. A Tag
    ''' outside 0 to 25 leaves the previous value unchanged.
    ''' </summary>
    Private 面材熱抵抗 As Object

    ''' <summary>
    ''' All 26 panel-material radios share this handler. Their Tag alone decides both the stored
    ''' resistance and the highlighted button. A new radio therefore needs a Tag, an entry in the
    ''' Handles list and a line in the colour chains below.
    ''' </summary>
    Private Sub Radio面材０_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio面材０.CheckedChanged, Radio面材２０.CheckedChanged, Radio面材１９.CheckedChanged, Radio面材１８.CheckedChanged, Radio面材１７.CheckedChanged, Radio面材１６.CheckedChanged, Radio面材１５.CheckedChanged, Radio面材１４.CheckedChanged, Radio面材１３.CheckedChanged, Radio面材１２.CheckedChanged, Radio面材１１.CheckedChanged, Radio面材１０.CheckedChanged, Radio面材９.CheckedChanged, Radio面材７.CheckedChanged, Radio面材６.CheckedChanged, Radio面材５.CheckedChanged, Radio面材４.CheckedChanged, Radio面材３.CheckedChanged, Radio面材２.CheckedChanged, Radio面材８.CheckedChanged, Radio面材１.CheckedChanged, Radio面材４５.CheckedChanged, Radio面材４４.CheckedChanged, Radio面材４３.CheckedChanged, Radio面材４２.CheckedChanged, Radio面材４１.CheckedChanged
        '屋外面材を変更した時、面材断熱性能を計算して記憶する

        Dim 材料番号 As Object

        ' The two tables agree for Tags 0 to 5, 8 to 14 and 18 to 20, and differ elsewhere. Tag 6
        ' gives 3 when the flag is False and 4 when True, and Tag 7 gives 1.2 or 1.78. Tags 15, 16
        ' and 17 give 0.7, 0.5 and 0.2, or 0.5, 1 and 0.7. Tags 21 to 25 match neither chain, so
        ' the Select below sets them.
        If YukaBairituChk = False Then '床倍率が以下の場合
            材料番号 = sender.TAG
            'デフォルトは大壁
            If 材料番号 = 0 Then
                面材熱抵抗 = 2 '大壁正面書き想定
            ElseIf 材料番号 = 1 Then
                面材熱抵抗 = 1.6 '大壁正面書き想定
            ElseIf 材料番号 = 2 Then
                面材熱抵抗 = 1 '大壁正面書き想定
            ElseIf 材料番号 = 3 Then
                面材熱抵抗 = 1.4 '大壁正面書き想定
            ElseIf 材料番号 = 4 Then
                面材熱抵抗 = 1.12 '大壁正面書き想定
            ElseIf 材料番号 = 5 Then
                面材熱抵抗 = 0.7 '大壁正面書き想定 'GWボード
            ElseIf 材料番号 = 6 Then
                面材熱抵抗 = 3
            ElseIf 材料番号 = 7 Then
                面材熱抵抗 = 1.2 '大壁正面書き想定
            ElseIf 材料番号 = 8 Then
                面材熱抵抗 = 0.39 'ロックウール A級品 <DEFAULT> 60〜40k	TIM  25  50
            ElseIf 材料番号 = 9 Then
                面材熱抵抗 = 0.36 'ロックウール A級品 <DEFAULT> 24〜20k	    25  50
            ElseIf 材料番号 = 10 Then
                面材熱抵抗 = 0.3 'ロックウール A級品 <DEFAULT> 16〜14k	    25  50
            ElseIf 材料番号 = 11 Then
                面材熱抵抗 = 0.26 'ロックウール B級品 <DEFAULT> 24〜20k	    25  50
            ElseIf 材料番号 = 12 Then
                面材熱抵抗 = 0.24 'ロックウール B級品 <DEFAULT> 16〜14k	    25  50
            ElseIf 材料番号 = 13 Then
                面材熱抵抗 = 0.2
            ElseIf 材料番号 = 14 Then
                面材熱抵抗 = 0.7
            ElseIf 材料番号 = 15 Then
                面材熱抵抗 = 0.7
            ElseIf 材料番号 = 16 Then
                面材熱抵抗 = 0.5
            ElseIf 材料番号 = 17 Then
                面材熱抵抗 = 0.2
            ElseIf 材料番号 = 18 Then
                面材熱抵抗 = 0.2
            ElseIf 材料番号 = 19 Then
                面材熱抵抗 = 0.1
            ElseIf 材料番号 = 20 Then
                面材熱抵抗 = 0 '無断熱
            End If
        Else '床倍率が以上の場合
            材料番号 = sender.TAG
            'デフォルトは大壁
            If 材料番号 = 0 Then
                面材熱抵抗 = 2 'スタイロフォーム１種				 無し （25）	2.42
            ElseIf 材料番号 = 1 Then
                面材熱抵抗 = 1.6 'スタイロフォーム１種				 無し （25）	 1.81
            ElseIf 材料番号 = 2 Then
                面材熱抵抗 = 1 'スタイロウォール0.72	            （25）	 1.10
            ElseIf 材料番号 = 3 Then
                面材熱抵抗 = 1.4 'スタイロフォーム１種				 無し （25）	 1.75
            ElseIf 材料番号 = 4 Then
                面材熱抵抗 = 1.12 'スタイロフォーム２種				 無し （25）	1.34
            ElseIf 材料番号 = 5 Then
                面材熱抵抗 = 0.7 'スタイロエース						 無し （25）	0.85
            ElseIf 材料番号 = 6 Then
                面材熱抵抗 = 4
            ElseIf 材料番号 = 7 Then
                面材熱抵抗 = 1.78 'スタイロフォーム１種				 無し （25）	 1.81
            ElseIf 材料番号 = 8 Then
                面材熱抵抗 = 0.39 'ロックウール A級品 <DEFAULT> 60〜40k	TIM  25  50
            ElseIf 材料番号 = 9 Then
                面材熱抵抗 = 0.36 'ロックウール A級品 <DEFAULT> 24〜20k	    25  50
            ElseIf 材料番号 = 10 Then
                面材熱抵抗 = 0.3 'ロックウール A級品 <DEFAULT> 16〜14k	    25  50
            ElseIf 材料番号 = 11 Then
                面材熱抵抗 = 0.26 'ロックウール B級品 <DEFAULT> 24〜20k	    25  50
            ElseIf 材料番号 = 12 Then
                面材熱抵抗 = 0.24 'ロックウール B級品 <DEFAULT> 16〜14	    25  50
            ElseIf 材料番号 = 13 Then
                面材熱抵抗 = 0.2
            ElseIf 材料番号 = 14 Then
                面材熱抵抗 = 0.7
            ElseIf 材料番号 = 15 Then
                面材熱抵抗 = 0.5
            ElseIf 材料番号 = 16 Then
                面材熱抵抗 = 1
            ElseIf 材料番号 = 17 Then
                面材熱抵抗 = 0.7
            ElseIf 材料番号 = 18 Then
                面材熱抵抗 = 0.2
            ElseIf 材料番号 = 19 Then
                面材熱抵抗 = 0.1 'グラスウール２０Ｋ副資材充填断熱(t=75) <改修物件想定小屋組充填断熱> 	           	45.48 	  3.400
            ElseIf 材料番号 = 20 Then
                面材熱抵抗 = 0 '無断熱
            End If
        End If

        '特殊現場発泡
        Select Case sender.TAG
            ' Tags 21 to 25 read column 1 of TokuYukaSiyo at row Tag minus 21, whatever
            ' YukaBairituChk is; for example, Tag 22 reads TokuYukaSiyo(1, 1). The array therefore
            ' needs at least five rows and two columns for these buttons to work.
            Case 21
                面材熱抵抗 = TokuYukaSiyo(0, 1)
            Case 22
                面材熱抵抗 = TokuYukaSiyo(1, 1)
            Case 23
                面材熱抵抗 = TokuYukaSiyo(2, 1)
            Case 24
                面材熱抵抗 = TokuYukaSiyo(3, 1)
            Case 25
                面材熱抵抗 = TokuYukaSiyo(4, 1)
        End Select

        'その他クリックカラー、チェック以外。
        Radio面材１.BackColor = Color.Silver
        Radio面材２.BackColor = Color.Silver
        Radio面材３.BackColor = Color.Silver
        Radio面材４.BackColor = Color.Silver
        Radio面材５.BackColor = Color.Silver
        Radio面材６.BackColor = Color.Silver
        Radio面材７.BackColor = Color.Silver
        Radio面材８.BackColor = Color.Silver
        Radio面材９.BackColor = Color.Silver
        Radio面材１０.BackColor = Color.Silver
        Radio面材１１.BackColor = Color.Silver
        Radio面材１２.BackColor = Color.Silver
        Radio面材１３.BackColor = Color.Silver
        Radio面材１４.BackColor = Color.Silver
        Radio面材１５.BackColor = Color.Silver
        Radio面材１６.BackColor = Color.Silver
        Radio面材１７.BackColor = Color.Silver
        Radio面材１８.BackColor = Color.Silver
        Radio面材１９.BackColor = Color.Silver
        Radio面材２０.BackColor = Color.Silver
        Radio面材０.BackColor = Color.Silver
        ' Radios 41 to 45 are reset only while enabled, so a disabled one keeps its current
        ' colour. The other 21 buttons are reset unconditionally, and this reset runs before the
        ' highlight below so that at most one highlight is left.
        If Radio面材４１.Enabled = True Then
            Radio面材４１.BackColor = Color.Silver
        End If
        If Radio面材４２.Enabled = True Then
            Radio面材４２.BackColor = Color.Silver
        End If
        If Radio面材４３.Enabled = True Then
            Radio面材４３.BackColor = Color.Silver
        End If
        If Radio面材４４.Enabled = True Then
            Radio面材４４.BackColor = Color.Silver
        End If
        If Radio面材４５.Enabled = True Then
            Radio面材４５.BackColor = Color.Silver
        End If

        'チェック時のクリックカラー
        If sender.TAG = 0 Then
            ' Tag N from 0 to 19 highlights the Radio面材 numbered N+1, so Tag 3 lights Radio面材４.
            ' Only one of these tests can match, and a Tag outside 0 to 25 leaves no button
            ' highlighted by this call.
            Radio面材１.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 1 Then
            Radio面材２.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 2 Then
            Radio面材３.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 3 Then
            Radio面材４.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 4 Then
            Radio面材５.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 5 Then
            Radio面材６.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 6 Then
            Radio面材７.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 7 Then
            Radio面材８.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 8 Then
            Radio面材９.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 9 Then
            Radio面材１０.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 10 Then
            Radio面材１１.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 11 Then
            Radio面材１２.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 12 Then
            Radio面材１３.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 13 Then
            Radio面材１４.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 14 Then
            Radio面材１５.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 15 Then
            Radio面材１６.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 16 Then
            Radio面材１７.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 17 Then
            Radio面材１８.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 18 Then
            Radio面材１９.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 19 Then
            Radio面材２０.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 20 Then
            ' Tag 20 is the uninsulated entry, with resistance 0 in both tables, and its button is
            ' Radio面材０ rather than one numbered 21.
            Radio面材０.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 21 Then
            ' Tags 21 to 25 light Radio面材４１ to ４５ in order, matching the TokuYukaSiyo rows read
            ' above.
            Radio面材４１.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 22 Then
            Radio面材４２.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 23 Then
            Radio面材４３.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 24 Then
            Radio面材４４.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 25 Then
            Radio面材４５.BackColor = Color.FromArgb(192, 255, 255)
        End If

    End Sub
    ''' <summary>
    ''' Stores the sender's Tag unchanged in YukaZokuSei for the three area and centroid options. It
    ''' is wired to CheckedChanged, which fires for the button being cleared as well as the one
    ''' being set. The value that remains is the Tag from whichever call runs last.
    ''' </summary>
    Private Sub Radio面材０_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio面積重心考慮無.CheckedChanged, Radio面積考慮有重心考慮無.CheckedChanged, Radio面積重心考慮有.CheckedChanged
        YukaZokuSei = sender.TAG
    End Sub
    Private Sub RadioButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton13.CheckedChanged, RadioButton12.CheckedChanged, RadioButton11.CheckedChanged, RadioButton10.CheckedChanged, RadioButton9.CheckedChanged

        ' All five buttons return to the system Control colour first, so at most one stays
        ' highlighted after this handler.
        RadioButton9.BackColor = Color.FromKnownColor(KnownColor.Control)
        RadioButton10.BackColor = Color.FromKnownColor(KnownColor.Control)
        RadioButton11.BackColor = Color.FromKnownColor(KnownColor.Control)
        RadioButton12.BackColor = Color.FromKnownColor(KnownColor.Control)
        RadioButton13.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' Tags 3 to 7 map in order to RadioButton9 to RadioButton13, an offset of six. Any other
        ' Tag leaves all five at the Control colour.
        If sender.TAG = 3 Then
            RadioButton9.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 4 Then
            RadioButton10.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 5 Then
            RadioButton11.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 6 Then
            RadioButton12.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If sender.TAG = 7 Then
            RadioButton13.BackColor = Color.FromArgb(192, 255, 255)
        End If

    End Sub
End Class
