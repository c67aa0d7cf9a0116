' Checks each storey from index 0 to ma.mh.Kaidate and shows the results as two rows of ListView3.
' For X and Y it compares each storey's Seino_SumKabeRyo against its Seino_HituyoKabeRyo and keeps
' the smallest ratio, and it compares each Seino_HensinRitu against KyoyoHensinRitu and keeps the
' largest. Each kept value carries the label of its storey index. The texts go into slots of s
' before the list is filled.
Partial Public Class keisan_kekka
    Inherits System.Windows.Forms.Form

    Sub HokoZenkaiHantei1()
        Dim s(19) As String
        Dim n4, k, m2 As Object
        Dim i As Integer
        Dim i2, j2, i3, j3, i4 As Object

        For i = 0 To 5
            s(i) = ma.ml.ΘЬ()
            s(i + 6) = ""
        Next

        s(16) = ma.ml.ΘЬ()
        s(17) = ""
        s(18) = ma.ml.ΘЬ()
        s(19) = ""

        ' This runs before any division. A zero required value on any storey ends the method here,
        ' so ListView3 keeps its earlier contents.
        For i2 = 0 To ma.mh.Kaidate
            If ma.mh.Seino_HituyoKabeRyoX(i2 + 1) = 0 Or ma.mh.Seino_HituyoKabeRyoY(i2 + 1) = 0 Then
                Exit Sub
            End If
        Next

        s(16) = ma.ml.lqj()
        ' Starting at 10 means any ratio below 10 becomes the minimum. If every ratio is 10 or
        ' more, 10 is shown with no storey label.
        k = 10
        m2 = ""
        For j2 = 0 To ma.mh.Kaidate

            If ma.mh.Seino_HituyoKabeRyoX(j2 + 1) > ma.mh.Seino_SumKabeRyoX(j2 + 1) Then
                s(16) = ma.ml.lqk()
            End If
            ' Truncates the ratio to two decimals. For example, sum 23.456 and required 10 give
            ' 234.56, which truncates to 234, so 2.34.
            n4 = Fix((ma.mh.Seino_SumKabeRyoX(j2 + 1) * 100) / ma.mh.Seino_HituyoKabeRyoX(j2 + 1)) / 100

            If k > n4 Then
                k = n4
                ' Labels exist only for indexes 0 to 2. A higher index keeps the earlier label.
                If j2 = 0 Then m2 = ma.ml.ΘЭ()
                If j2 = 1 Then m2 = ma.ml.ΘЮ()
                If j2 = 2 Then m2 = ma.ml.ΘЯ()
            End If

        Next
        s(17) = CStr(Format(k, ma.ml.kfa) & m2)

        s(0) = ma.ml.lqj()
        ' Starting at -1 lets the first storey's value always replace it.
        k = -1
        m2 = ""
        For j3 = 0 To ma.mh.Kaidate
            ' Adding 0.9 before truncating rounds up on hundredths. For example, 0.301 becomes 31
            ' and so 0.31, while 0.30 stays 0.30.
            If Fix((ma.mh.Seino_HensinRituX(j3 + 1) * 100) + 0.9) / 100 > ma.mh.KyoyoHensinRitu Then
                s(0) = ma.ml.lqk()
            End If
            If k < ma.mh.Seino_HensinRituX(j3 + 1) Then

                k = ma.mh.Seino_HensinRituX(j3 + 1)

                If j3 = 0 Then m2 = ma.ml.ΘЭ()
                If j3 = 1 Then m2 = ma.ml.ΘЮ()
                If j3 = 2 Then m2 = ma.ml.ΘЯ()
            End If


        Next
        s(6) = CStr(Format(Fix((k * 100) + 0.9) / 100, ma.ml.kfa) & m2)

        s(18) = ma.ml.lqj()
        k = 10
        m2 = ""

        For i3 = 0 To ma.mh.Kaidate

            If ma.mh.Seino_HituyoKabeRyoY(i3 + 1) > ma.mh.Seino_SumKabeRyoY(i3 + 1) Then
                s(18) = ma.ml.lqk()
            End If
            n4 = Fix((ma.mh.Seino_SumKabeRyoY(i3 + 1) * 100) / ma.mh.Seino_HituyoKabeRyoY(i3 + 1)) / 100

            If k > n4 Then
                k = n4
                If i3 = 0 Then m2 = ma.ml.ΘЭ()
                If i3 = 1 Then m2 = ma.ml.ΘЮ()
                If i3 = 2 Then m2 = ma.ml.ΘЯ()
            End If

        Next
        s(19) = CStr(Format(k, ma.ml.kfa) & m2)

        s(1) = ma.ml.lqj()
        k = -1
        m2 = ""
        For i4 = 0 To ma.mh.Kaidate
            If Fix((ma.mh.Seino_HensinRituY(i4 + 1) * 100) + 0.9) / 100 > ma.mh.KyoyoHensinRitu Then
                s(1) = ma.ml.lqk()
            End If
            If k < ma.mh.Seino_HensinRituY(i4 + 1) Then

                k = ma.mh.Seino_HensinRituY(i4 + 1)

                If i4 = 0 Then m2 = ma.ml.ΘЭ()
                If i4 = 1 Then m2 = ma.ml.ΘЮ()
                If i4 = 2 Then m2 = ma.ml.ΘЯ()
            End If


        Next
        s(7) = CStr(Format(Fix((k * 100) + 0.9) / 100, ma.ml.kfa) & m2)

        ' Row 0 holds the wall checks and row 1 the HensinRitu checks, with the X result before
        ' the Y result.
        ListView3.Items.Clear()
        ListView3.Items.Add("")
        ListView3.Items(0).SubItems.Add(ma.ml.Θа())
        ListView3.Items(0).SubItems.Add(s(16) + ma.ml.Θб() + s(17))
        ListView3.Items(0).SubItems.Add(s(18) + ma.ml.Θб() + s(19))
        ListView3.Items.Add("")
        ListView3.Items(1).SubItems.Add(ma.ml.Θв() + Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa) + ma.ml.Θг())
        ListView3.Items(1).SubItems.Add(s(0) + ma.ml.Θб() + s(6))
        ListView3.Items(1).SubItems.Add(s(1) + ma.ml.Θб() + s(7))


    End Sub

End Class
