' Judges wall results for keisan_kekka and shows them in ListView3. For each index from 0 to
' Kaidate it compares provided wall amounts with required amounts in X and Y, computes an
' eccentricity ratio Inyu against KyoyoHensinRitu, and checks the balance ratio of the two
' JusokuRitu values. Verdicts and worst values are gathered in the local array k, whose slots are
' fixed: 16 to 19 for amounts, 0, 1, 6 and 7 for eccentricity, and 2, 3, 8 and 9 for balance. The
' method reads class fields that must be filled before it runs, writes JusokuKabeRitu as a side
' effect, and copies verdicts k(0) to k(3) into strKento.
Imports Microsoft.VisualBasic.CompilerServices
Imports KabeChk6.ma.mh
Imports KabeChk6.ma.ml
Partial Public Class keisan_kekka
    Inherits Form

    Public Sub HokoZenkaiHantei()
        ' Slots 0 to 5, 16 and 18 start with ml.ΘЬ(), and their paired slots 6 to 11, 17 and 19
        ' start empty, so a skipped section still shows its starting text.
        Dim k() As String = New String(19) {}
        For Cnt1 = 0 To 5
            k(Cnt1) = ml.ΘЬ()
            k(Cnt1 + 6) = ""
        Next
        k(16) = ml.ΘЬ()
        k(17) = ""
        k(18) = ml.ΘЬ()
        k(19) = ""

        For i = 0 To Kaidate
            ' A zero required amount in X or Y for any index jumps straight to display, skipping
            ' every division by those amounts; the verdicts then keep their ml.ΘЬ() values and are
            ' still copied into strKento.
            If HituyoKabeRyoX(i + 1) = 0 Or HituyoKabeRyoY(i + 1) = 0 Then GoTo Hyoji
        Next

        ' isAtype chooses which required amount the provided amount is compared with.
        If isAtype = False Then
            k(16) = ml.lqj()
            ' Starts at 10, so only ratios below 10 are recorded; if none is lower, the cell shows
            ' 10 with no label.
            Dim Minimum As Object = 10
            Dim Minstr As Object = ""
            For j = 0 To Kaidate
                If HituyoKabeRyoX(j + 1) > Seino_SumKabeRyoX(j + 1) Then k(16) = ml.lqk()
                ' The ratio is truncated to two decimals, not rounded: provided 12.345 over
                ' required 10 gives 123.45, Fix gives 123, hence 1.23.
                Dim Kakuritu As Object = Fix(Seino_SumKabeRyoX(j + 1) * 100 / HituyoKabeRyoX(j + 1)) / 100
                If Minimum > Kakuritu Then
                    Minimum = Kakuritu
                    ' Only indexes 0, 1 and 2 get a label; a new minimum at a higher index keeps
                    ' the previous label.
                    If j = 0 Then Minstr = ml.ΘЭ()
                    If j = 1 Then Minstr = ml.ΘЮ()
                    If j = 2 Then Minstr = ml.ΘЯ()
                End If
            Next
            k(17) = Format(Minimum, ml.kfa()) & Minstr
        Else
            k(16) = ml.lqj()
            Dim Minimum As Object = 10
            Dim Minstr As Object = ""
            For j = 0 To Kaidate
                ' Uses the same test and ratio as the other branch, with Seino_HituyoKabeRyoX as
                ' the required amount.
                If Seino_HituyoKabeRyoX(j + 1) > Seino_SumKabeRyoX(j + 1) Then k(16) = ml.lqk()
                Dim Kakuritu As Object = Fix(Seino_SumKabeRyoX(j + 1) * 100 / Seino_HituyoKabeRyoX(j + 1)) / 100
                If Minimum > Kakuritu Then
                    Minimum = Kakuritu
                    If j = 0 Then Minstr = ml.ΘЭ()
                    If j = 1 Then Minstr = ml.ΘЮ()
                    If j = 2 Then Minstr = ml.ΘЯ()
                End If
            Next
            k(17) = Format(Minimum, ml.kfa()) & Minstr
        End If

        k(0) = ml.lqj()
        ' Starts at -1 and is raised, not lowered, so it keeps the largest Inyu and the label of
        ' the index where it occurred.
        Dim Minimum0002 As Object = -1
        Dim Minstr0002 As Object = ""
        For i = 0 To Kaidate
            ' Both directions' SumKabeNejiri values are summed and scaled down by one million; Hpi
            ' is the square root of that over Seino_SumKabeRyo50upX, truncated to three decimals.
            Dim Enou As Single = (SumKabeNejiriX(i + 1) + SumKabeNejiriY(i + 1)) / 1000000
            Dim Hpi As Single = Fix(Math.Sqrt(Enou / Seino_SumKabeRyo50upX(i + 1)) * 1000) / 1000
            Dim Fcrd As Single = Fix(SumKabeKryoriX(i + 1) / Seino_SumKabeRyo50upX(i + 1)) / 1000
            ' The Math method named by ml.Ґ() is called late-bound on JusinY/1000 minus Fcrd, and
            ' the result is truncated to three decimals; note that the X pass uses JusinY.
            Fcrd = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {JusinY(i + 1) / 1000 - Fcrd}, Nothing, Nothing, Nothing) * 1000) / 1000
            ' Adding 0.9 before Fix pushes a hundredths remainder above 0.1 upward: a ratio of
            ' 0.1234 gives 12.34+0.9=13.24, hence 0.13, while 0.1205 gives 12.95, hence 0.12.
            Dim Inyu As Single = Fix(Fcrd / Hpi * 100 + 0.9) / 100
            ' Any index above KyoyoHensinRitu turns the verdict to ml.lqk(), and nothing resets
            ' it.
            If Inyu > KyoyoHensinRitu Then k(0) = ml.lqk()
            If Minimum0002 < Inyu Then
                Minimum0002 = Inyu
                If i = 0 Then Minstr0002 = ml.ΘЭ()
                If i = 1 Then Minstr0002 = ml.ΘЮ()
                If i = 2 Then Minstr0002 = ml.ΘЯ()
            End If
        Next
        k(6) = Format(Minimum0002, ml.kfa()) & Minstr0002

        k(2) = ml.lqj()
        For i = 0 To Kaidate
            ' The ratio is the smaller over the larger of the two JusokuRituX values, truncated to
            ' two decimals, and 0 when the larger is not positive; the X result goes into column 1
            ' of JusokuKabeRitu.
            If JusokuRituX(i + 1, 0) <= JusokuRituX(i + 1, 1) Then
                If JusokuRituX(i + 1, 1) <= 0 Then
                    JusokuKabeRitu(i + 1, 1) = 0
                Else
                    JusokuKabeRitu(i + 1, 1) = Fix(JusokuRituX(i + 1, 0) / JusokuRituX(i + 1, 1) * 100) / 100
                End If
            ElseIf JusokuRituX(i + 1, 0) > JusokuRituX(i + 1, 1) Then
                If JusokuRituX(i + 1, 0) <= 0 Then
                    JusokuKabeRitu(i + 1, 1) = 0
                Else
                    JusokuKabeRitu(i + 1, 1) = Fix(JusokuRituX(i + 1, 1) / JusokuRituX(i + 1, 0) * 100) / 100
                End If
            End If
            ' An index is flagged only when the ratio is under 0.5 and at least one value is under
            ' 1: 0.6 and 1.5 give 0.4 and are flagged, while 2 and 5 also give 0.4 but are not.
            If JusokuKabeRitu(i + 1, 1) < 0.5 And (JusokuRituX(i + 1, 0) < 1 Or JusokuRituX(i + 1, 1) < 1) Then
                k(2) = ml.lqk()
                ' Index 0 assigns and indexes 1 and 2 append, building a label list in k(8), which
                ' started empty.
                If i = 0 Then k(8) = ml.Θд()
                If i = 1 Then k(8) += ml.Θе()
                If i = 2 Then k(8) += ml.Θж()
            End If
        Next
        If isAtype = False Then
            k(18) = ml.lqj()
            Dim Minimum As Object = 10
            Dim Minstr As Object = ""
            For j = 0 To Kaidate
                If HituyoKabeRyoY(j + 1) > Seino_SumKabeRyoY(j + 1) Then k(18) = ml.lqk()
                Dim Kakuritu As Object = Fix(Seino_SumKabeRyoY(j + 1) * 100 / HituyoKabeRyoY(j + 1)) / 100
                If Minimum > Kakuritu Then
                    Minimum = Kakuritu
                    If j = 0 Then Minstr = ml.ΘЭ()
                    If j = 1 Then Minstr = ml.ΘЮ()
                    If j = 2 Then Minstr = ml.ΘЯ()
                End If
            Next
            k(19) = Format(Minimum, ml.kfa()) & Minstr
        Else
            k(18) = ml.lqj()
            Dim Minimum As Object = 10
            Dim Minstr As Object = ""
            For j = 0 To Kaidate
                If Seino_HituyoKabeRyoY(j + 1) > Seino_SumKabeRyoY(j + 1) Then k(18) = ml.lqk()
                Dim Kakuritu As Object = Fix(Seino_SumKabeRyoY(j + 1) * 100 / Seino_HituyoKabeRyoY(j + 1)) / 100
                If Minimum > Kakuritu Then
                    Minimum = Kakuritu
                    If j = 0 Then Minstr = ml.ΘЭ()
                    If j = 1 Then Minstr = ml.ΘЮ()
                    If j = 2 Then Minstr = ml.ΘЯ()
                End If
            Next
            k(19) = Format(Minimum, ml.kfa()) & Minstr
        End If

        k(1) = ml.lqj()
        Dim Minimum0102 As Object = -1
        Dim Minstr0102 As Object = ""
        For i = 0 To Kaidate
            Dim Enou As Single = (SumKabeNejiriX(i + 1) + SumKabeNejiriY(i + 1)) / 1000000
            ' Mirrors the X pass with Seino_SumKabeRyo50upY, SumKabeKryoriY and JusinX, filling
            ' k(1) and k(7).
            Dim Hpi As Single = Fix(Math.Sqrt(Enou / Seino_SumKabeRyo50upY(i + 1)) * 1000) / 1000
            Dim Fcrd As Single = Fix(SumKabeKryoriY(i + 1) / Seino_SumKabeRyo50upY(i + 1)) / 1000
            Fcrd = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {JusinX(i + 1) / 1000 - Fcrd}, Nothing, Nothing, Nothing) * 1000) / 1000
            Dim Inyu As Single = Fix(Fcrd / Hpi * 100 + 0.9) / 100
            If Inyu > KyoyoHensinRitu Then k(1) = ml.lqk()
            If Minimum0102 < Inyu Then
                Minimum0102 = Inyu
                If i = 0 Then Minstr0102 = ml.ΘЭ()
                If i = 1 Then Minstr0102 = ml.ΘЮ()
                If i = 2 Then Minstr0102 = ml.ΘЯ()
            End If
        Next
        k(7) = Format(Minimum0102, ml.kfa()) & Minstr0102

        k(3) = ml.lqj()
        For i = 0 To Kaidate
            ' The Y balance ratio is stored in column 0 of JusokuKabeRitu, the reverse of the X
            ' pass.
            If JusokuRituY(i + 1, 0) <= JusokuRituY(i + 1, 1) Then
                If JusokuRituY(i + 1, 1) <= 0 Then
                    JusokuKabeRitu(i + 1, 0) = 0
                Else
                    JusokuKabeRitu(i + 1, 0) = Fix(JusokuRituY(i + 1, 0) / JusokuRituY(i + 1, 1) * 100) / 100
                End If
            ElseIf JusokuRituY(i + 1, 0) > JusokuRituY(i + 1, 1) Then
                If JusokuRituY(i + 1, 0) <= 0 Then
                    JusokuKabeRitu(i + 1, 0) = 0
                Else
                    JusokuKabeRitu(i + 1, 0) = Fix(JusokuRituY(i + 1, 1) / JusokuRituY(i + 1, 0) * 100) / 100
                End If
            End If
            If JusokuKabeRitu(i + 1, 0) < 0.5 And (JusokuRituY(i + 1, 0) < 1 Or JusokuRituY(i + 1, 1) < 1) Then
                k(3) = ml.lqk()
                If i = 0 Then k(9) = ml.Θд()
                If i = 1 Then k(9) += ml.Θе()
                If i = 2 Then k(9) += ml.Θж()
            End If
        Next

Hyoji:
        ' Row 0 always shows the amount verdicts; each cell joins a verdict and its detail with
        ' ml.Θб().
        ListView3.Items.Clear()
        ListView3.Items.Add("")
        ListView3.Items(0).SubItems.Add(ml.Θа())
        ListView3.Items(0).SubItems.Add(k(16) & ml.Θб() & k(17))
        ListView3.Items(0).SubItems.Add(k(18) & ml.Θб() & k(19))
        ' The eccentricity and balance rows are hidden when isAtype is set, although their values are
        ' still computed.
        If isAtype = False Then
            ListView3.Items.Add("")
            ' The row label embeds KyoyoHensinRitu, formatted the same way as the ratios.
            ListView3.Items(1).SubItems.Add(ml.Θв() & Format(KyoyoHensinRitu, ml.kfa()) & ml.Θг())
            ListView3.Items(1).SubItems.Add(k(0) & ml.Θб() & k(6))
            ListView3.Items(1).SubItems.Add(k(1) & ml.Θб() & k(7))
            ListView3.Items.Add("")
            ListView3.Items(2).SubItems.Add(ml.Θз())
            ListView3.Items(2).SubItems.Add(k(2) & ml.Θб() & k(8))
            ListView3.Items(2).SubItems.Add(k(3) & ml.Θб() & k(9))
        End If

        ' Only the eccentricity and balance verdicts are copied to strKento.
        strKento(0) = k(0)
        strKento(1) = k(1)
        strKento(2) = k(2)
        strKento(3) = k(3)

    End Sub
End Class
