' Fills the result panel for the result set chosen by KekkaKaiNo. hyoujikanuri rebuilds four
' four-row ListViews from mh arrays. It then works out a judgement string and a ratio for each
' direction, stores them back into mh, and colours two label pairs from those stored values. The
' labels read JusokuKabeRitu and JusokuKabeHantei only after this method has written them, so the
' computing steps must stay ahead of the label steps. The two MouseEnter handlers give a list
' focus when the pointer enters it.
Partial Public Class keisan_kekka

    ''' <summary>
    ''' Index of the result set shown; it is the first index of every mh array that hyoujikanuri
    ''' reads or writes, and being Object it is resolved at run time.
    ''' </summary>
    Dim KekkaKaiNo As Object

    Private Sub hyoujikanuri()
        '十字アラーム設定
        ListView10.Items.Clear()
        ' Each list is cleared and rebuilt with four rows in fixed order: an empty first cell, a
        ' caption from ml in the second and a value formatted with ml.kfa in the third, so each
        ' row can be addressed by its position right after it is added.
        ListView10.Items.Add("")
        ListView10.Items(0).SubItems.Add(ma.ml.ΘЧ)
        ' ListView10 and ListView11 take the X arrays at index 1 and 0 respectively, while
        ' MaxTakakuMenseki uses its own index 3 and 2.
        ListView10.Items(0).SubItems.Add(Format(ma.mh.MaxTakakuMenseki(KekkaKaiNo, 3), ma.ml.kfa))

        ListView10.Items.Add("")
        ListView10.Items(1).SubItems.Add(ma.ml.ΘЦ)
        ListView10.Items(1).SubItems.Add(Format(ma.mh.HituyoKabe1P4X(KekkaKaiNo, 1), ma.ml.kfa))
        ListView10.Items.Add("")
        ListView10.Items(2).SubItems.Add(ma.ml.ttd)
        ListView10.Items(2).SubItems.Add(Format(ma.mh.SumKabe1P4X(KekkaKaiNo, 1), ma.ml.kfa))
        ListView10.Items.Add("")
        ListView10.Items(3).SubItems.Add(ma.ml.ΘШ)
        ListView10.Items(3).SubItems.Add(Format(ma.mh.JusokuRituX(KekkaKaiNo, 1), ma.ml.kfa))

        ListView11.Items.Clear()
        ListView11.Items.Add("")
        ListView11.Items(0).SubItems.Add(ma.ml.ΘЧ)
        ListView11.Items(0).SubItems.Add(Format(ma.mh.MaxTakakuMenseki(KekkaKaiNo, 2), ma.ml.kfa))

        ListView11.Items.Add("")
        ListView11.Items(1).SubItems.Add(ma.ml.ΘЦ)
        ListView11.Items(1).SubItems.Add(Format(ma.mh.HituyoKabe1P4X(KekkaKaiNo, 0), ma.ml.kfa))
        ListView11.Items.Add("")
        ListView11.Items(2).SubItems.Add(ma.ml.ttd)
        ListView11.Items(2).SubItems.Add(Format(ma.mh.SumKabe1P4X(KekkaKaiNo, 0), ma.ml.kfa))
        ListView11.Items.Add("")
        ListView11.Items(3).SubItems.Add(ma.ml.ΘШ)
        ListView11.Items(3).SubItems.Add(Format(ma.mh.JusokuRituX(KekkaKaiNo, 0), ma.ml.kfa))


        '側端部アラーム設定
        ListView12.Items.Clear()
        ListView12.Items.Add("")
        ListView12.Items(0).SubItems.Add(ma.ml.ΘЧ)
        ' ListView12 and ListView13 repeat the same layout with the Y arrays at index 0 and 1, and
        ' MaxTakakuMenseki also at index 0 and 1.
        ListView12.Items(0).SubItems.Add(Format(ma.mh.MaxTakakuMenseki(KekkaKaiNo, 0), ma.ml.kfa))
        ListView12.Items.Add("")
        ListView12.Items(1).SubItems.Add(ma.ml.ΘЦ)
        ListView12.Items(1).SubItems.Add(Format(ma.mh.HituyoKabe1P4Y(KekkaKaiNo, 0), ma.ml.kfa))
        ListView12.Items.Add("")
        ListView12.Items(2).SubItems.Add(ma.ml.ttd)
        ListView12.Items(2).SubItems.Add(Format(ma.mh.SumKabe1P4Y(KekkaKaiNo, 0), ma.ml.kfa))
        ListView12.Items.Add("")
        ListView12.Items(3).SubItems.Add(ma.ml.ΘШ)
        ListView12.Items(3).SubItems.Add(Format(ma.mh.JusokuRituY(KekkaKaiNo, 0), ma.ml.kfa))

        ListView13.Items.Clear()
        ListView13.Items.Add("")
        ListView13.Items(0).SubItems.Add(ma.ml.ΘЧ)
        ListView13.Items(0).SubItems.Add(Format(ma.mh.MaxTakakuMenseki(KekkaKaiNo, 1), ma.ml.kfa))
        ListView13.Items.Add("")
        ListView13.Items(1).SubItems.Add(ma.ml.ΘЦ)
        ListView13.Items(1).SubItems.Add(Format(ma.mh.HituyoKabe1P4Y(KekkaKaiNo, 1), ma.ml.kfa))
        ListView13.Items.Add("")
        ListView13.Items(2).SubItems.Add(ma.ml.ttd)
        ListView13.Items(2).SubItems.Add(Format(ma.mh.SumKabe1P4Y(KekkaKaiNo, 1), ma.ml.kfa))
        ListView13.Items.Add("")
        ListView13.Items(3).SubItems.Add(ma.ml.ΘШ)
        ListView13.Items(3).SubItems.Add(Format(ma.mh.JusokuRituY(KekkaKaiNo, 1), ma.ml.kfa))

        '柱頭・柱脚仕口アラーム判定
        If ma.mh.JusokuRituY(KekkaKaiNo, 0) >= 1 And ma.mh.JusokuRituY(KekkaKaiNo, 1) >= 1 Then
            ' okp() is stored only when both Y entries are at least 1, and any entry below 1
            ' stores okq(); index 0 of JusokuKabeHantei holds the Y judgement.
            ma.mh.JusokuKabeHantei(KekkaKaiNo, 0) = ma.ml.okp()
        Else
            ma.mh.JusokuKabeHantei(KekkaKaiNo, 0) = ma.ml.okq()
        End If

        ' Stores the smaller Y entry divided by the larger, truncated by Fix to two decimals; for
        ' example 1.5 and 2.0 give 0.75, and a quotient of 0.678 would become 0.67. Equal entries
        ' take this first branch and give 1.
        If ma.mh.JusokuRituY(KekkaKaiNo, 0) <= ma.mh.JusokuRituY(KekkaKaiNo, 1) Then
            ' A larger value of zero or below gives 0, which also keeps the division from running
            ' with a zero or negative divisor.
            If ma.mh.JusokuRituY(KekkaKaiNo, 1) <= 0 Then
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 0) = 0
            Else
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 0) = (Fix(ma.mh.JusokuRituY(KekkaKaiNo, 0) / ma.mh.JusokuRituY(KekkaKaiNo, 1) * 100)) / 100
            End If
        ElseIf ma.mh.JusokuRituY(KekkaKaiNo, 0) > ma.mh.JusokuRituY(KekkaKaiNo, 1) Then '柱脚方が柱頭より仕口が広い場合
            If ma.mh.JusokuRituY(KekkaKaiNo, 0) <= 0 Then
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 0) = 0
            Else
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 0) = (Fix(ma.mh.JusokuRituY(KekkaKaiNo, 1) / ma.mh.JusokuRituY(KekkaKaiNo, 0) * 100)) / 100
            End If
        End If

        '柱頭・柱脚仕口アラーム判定
        If ma.mh.JusokuRituX(KekkaKaiNo, 0) >= 1 And ma.mh.JusokuRituX(KekkaKaiNo, 1) >= 1 Then
            ' Same rule for the X entries, stored at index 1 of JusokuKabeHantei and, below, of
            ' JusokuKabeRitu.
            ma.mh.JusokuKabeHantei(KekkaKaiNo, 1) = ma.ml.okp()
        Else
            ma.mh.JusokuKabeHantei(KekkaKaiNo, 1) = ma.ml.okq()
        End If

        If ma.mh.JusokuRituX(KekkaKaiNo, 0) <= ma.mh.JusokuRituX(KekkaKaiNo, 1) Then
            If ma.mh.JusokuRituX(KekkaKaiNo, 1) <= 0 Then
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 1) = 0
            Else
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 1) = (Fix(ma.mh.JusokuRituX(KekkaKaiNo, 0) / ma.mh.JusokuRituX(KekkaKaiNo, 1) * 100)) / 100
            End If
        ElseIf ma.mh.JusokuRituX(KekkaKaiNo, 0) > ma.mh.JusokuRituX(KekkaKaiNo, 1) Then '柱脚方が柱頭より仕口が広い場合
            If ma.mh.JusokuRituX(KekkaKaiNo, 0) <= 0 Then
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 1) = 0
            Else
                ma.mh.JusokuKabeRitu(KekkaKaiNo, 1) = (Fix(ma.mh.JusokuRituX(KekkaKaiNo, 1) / ma.mh.JusokuRituX(KekkaKaiNo, 0) * 100)) / 100
            End If
        End If

        'Y側
        '側端部、帯主方向と軸方向それぞれの表示処理
        If ma.mh.JusokuKabeRitu(KekkaKaiNo, 1) >= 0.5 Then
            ' Label30 and Label31 read index 1, which holds the values computed from the X arrays.
            ' A ratio of 0.5 or more shows blue with okn() and blanks Label31; anything lower
            ' shows red.
            Label30.ForeColor = Color.Blue
            Label30.Text = Format(ma.mh.JusokuKabeRitu(KekkaKaiNo, 1), ma.ml.kfa) & ma.ml.okn()
            Label31.Text = ""
        Else
            Label30.ForeColor = Color.Red
            Label30.Text = Format(ma.mh.JusokuKabeRitu(KekkaKaiNo, 1), ma.ml.kfa) & ma.ml.ΘЩ
            ' Label31 turns blue only when the stored judgement ends with the two characters of
            ' lva() and starts with the character of plm(), so this test depends on the strings
            ' that okp() and okq() return.
            If Strings.Right(ma.mh.JusokuKabeHantei(KekkaKaiNo, 1), 2) = ma.ml.lva() And Strings.Left(ma.mh.JusokuKabeHantei(KekkaKaiNo, 1), 1) = ma.ml.plm() Then
                Label31.ForeColor = Color.Blue
                Label31.Text = ma.ml.ΘЪ
            Else
                Label31.ForeColor = Color.Red
                Label31.Text = ma.ml.ΘЫ
            End If
        End If

        'X側
        If ma.mh.JusokuKabeRitu(KekkaKaiNo, 0) >= 0.5 Then
            ' Label33 and Label34 follow the same rules using index 0, which holds the values
            ' computed from the Y arrays.
            Label33.ForeColor = Color.Blue
            Label33.Text = Format(ma.mh.JusokuKabeRitu(KekkaKaiNo, 0), ma.ml.kfa) & ma.ml.okn()
            Label34.Text = ""
        Else
            Label33.ForeColor = Color.Red
            Label33.Text = Format(ma.mh.JusokuKabeRitu(KekkaKaiNo, 0), ma.ml.kfa) & ma.ml.ΘЩ
            If Strings.Right(ma.mh.JusokuKabeHantei(KekkaKaiNo, 0), 2) = ma.ml.lva() And Strings.Left(ma.mh.JusokuKabeHantei(KekkaKaiNo, 0), 1) = ma.ml.plm() Then
                Label34.ForeColor = Color.Blue
                Label34.Text = ma.ml.ΘЪ
            Else

                Label34.ForeColor = Color.Red
                Label34.Text = ma.ml.ΘЫ
            End If
        End If

    End Sub

    'リストビュー行選択　ListView1
    Private Sub ListView1_MouseEnter(ByVal x As System.Object, ByVal y As System.EventArgs) Handles _
        ListView1.MouseEnter

        ' Select gives ListView1 input focus as soon as the pointer enters it, so keyboard and
        ' wheel input reach it without a click.
        Me.ListView1.Select()

    End Sub

    'リストビュー行選択　ListView2
    Private Sub ListView2_MouseEnter(ByVal x As System.Object, ByVal y As System.EventArgs) Handles _
        ListView2.MouseEnter

        ' Same as for ListView1: focus follows the pointer into ListView2.
        Me.ListView2.Select()

    End Sub

End Class
