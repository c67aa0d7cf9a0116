' Fills the mh Seino_ arrays from values already held in mh, and warns when an axis row in SinData
' has no matching line for the current Kaisu. CalcSeinoHituyoKabeRyo copies the floor areas, then
' derives wall amounts and coefficients for index 1, plus index 2 when Kaidate is 1, truncating or
' rounding each to fixed decimals. CheckToorisinCovered scans SinData rows against CadData and
' NanameSinData lines and shows one message for the first uncovered row it finds. Both methods
' read and write shared mh state, so that state must be filled before either runs.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Any runtime error jumps to ErrP and ends the method silently, which can leave the Seino_
    ''' arrays partly updated. With LineCount 0 nothing changes. A Kaidate other than 0 or 1 leaves
    ''' the TanJisinKaberyo, JisinjiKabeRyo, CE and CW entries untouched.
    ''' </summary>
    Private Sub CalcSeinoHituyoKabeRyo()

        Dim jc As Integer = 0
        Dim jr As Integer = 0
        Dim js As Integer = 0

        On Error GoTo ErrP

        If mh.LineCount = 0 Then Exit Sub

        mh.Seino_SumYukaMenseki(1) = mh.SumYukaMenseki(1)
        mh.Seino_SumYukaMenseki(2) = mh.SumYukaMenseki(2)

        If mh.Kaidate = 0 Then
            ' Order matters here. JisinjiKabeRyo is computed from the unrounded value taken on
            ' this line. Only after that is the value rounded to four decimals, and CE is
            ' truncated from the rounded value. Example: 0.12345678 with Af用床面積 100 gives
            ' Fix(1111.111)/100 = 11.11. It then rounds to Fix(1234.5678+0.5)/10000 = 0.1235, and
            ' CE = Fix(0.1235/2/0.9*100)/100 = Fix(6.86)/100 = 0.06.
            mh.Seino_TanJisinKaberyo(1) = mh.TaiSinKabeRyo(0)
            'Δコードの整理201202
            mh.Seino_JisinjiKabeRyo(1) = Fix(mh.Af用床面積(1) * mh.Seino_TanJisinKaberyo(1) * 100 * 0.9 + 0.0000000001) / 100
            mh.Seino_TanJisinKaberyo(1) = Fix(mh.Seino_TanJisinKaberyo(1) * 10000 + 0.5) / 10000
            mh.Seino_CE(1) = Fix(mh.Seino_TanJisinKaberyo(1) / 2 / 0.9 * 100) / 100

        ElseIf mh.Kaidate = 1 Then
            '2011/04/13   vvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvv
            mh.Seino_TanJisinKaberyo(1) = mh.TaiSinKabeRyo(0)
            ' Index 2 reads element 2 of TaiSinKabeRyo, while index 1 reads element 0 in both
            ' branches.
            mh.Seino_TanJisinKaberyo(2) = mh.TaiSinKabeRyo(2)

            'Δコードの整理201202
            mh.Seino_JisinjiKabeRyo(1) = Fix(mh.Af用床面積(1) * mh.Seino_TanJisinKaberyo(1) * 100 * 0.9 + 0.0000000001) / 100
            ' The 0.0000000001 added before Fix stops a product that should land exactly on a
            ' hundredth from being truncated one step low by floating-point error.
            mh.Seino_JisinjiKabeRyo(2) = Fix(mh.Af用床面積(2) * mh.Seino_TanJisinKaberyo(2) * 100 * 0.9 + 0.0000000001) / 100

            mh.Seino_TanJisinKaberyo(1) = Fix(mh.Seino_TanJisinKaberyo(1) * 10000 + 0.5) / 10000
            mh.Seino_TanJisinKaberyo(2) = Fix(mh.Seino_TanJisinKaberyo(2) * 10000 + 0.5) / 10000

            mh.Seino_CE(1) = Fix(mh.Seino_TanJisinKaberyo(1) / 2 / 0.9 * 100) / 100
            mh.Seino_CE(2) = Fix(mh.Seino_TanJisinKaberyo(2) / 2 / 0.9 * 100) / 100

            '2011/04/13   ∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧
        End If

        'ME:通りごと壁量の出力
        If Me.Radio簡易計算.Checked Then
            ' Each of the three X and Y entries is the area times TaiHuKabeRyo, truncated rather
            ' than rounded to two decimals. For example, 12.345 × 0.5 = 6.1725 becomes
            ' Fix(617.25)/100 = 6.17. The radio button only chooses which area arrays are used.
            For jc = 1 To 3
                mh.Seino_HuatujiKabeRyoX(jc) = Fix(mh.KaniMitukeMensekiX(jc) * mh.TaiHuKabeRyo * 100) / 100
                mh.Seino_HuatujiKabeRyoY(jc) = Fix(mh.KaniMitukeMensekiY(jc) * mh.TaiHuKabeRyo * 100) / 100
            Next
        Else
            For jc = 1 To 3
                mh.Seino_HuatujiKabeRyoX(jc) = Fix(mh.MitukeMensekiX(jc) * mh.TaiHuKabeRyo * 100) / 100
                mh.Seino_HuatujiKabeRyoY(jc) = Fix(mh.MitukeMensekiY(jc) * mh.TaiHuKabeRyo * 100) / 100
            Next
        End If

        '2011/04/13   vvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvv

        If mh.TaiHuTokyu = 1 Then
            ' With TaiHuTokyu 1, CW is a fixed multiple of TaiHuKabeRyo. Kaidate 0 uses 0.014 for
            ' the single index. Kaidate 1 uses 0.028 for index 1 and 0.014 for index 2, so index 1
            ' is double index 2.
            If mh.Kaidate = 0 Then
                mh.Seino_CW(1) = 0.014 * mh.TaiHuKabeRyo

            ElseIf mh.Kaidate = 1 Then
                mh.Seino_CW(1) = 0.028 * mh.TaiHuKabeRyo
                mh.Seino_CW(2) = 0.014 * mh.TaiHuKabeRyo

            End If


        Else

            If mh.Kaidate = 0 Then
                ' For Kaidate 0, index 1 takes TaiHuatuKeisu2, the same coefficient that index 2
                ' takes when Kaidate is 1.
                mh.Seino_CW(1) = mh.TaiHuatuKeisu2

            ElseIf mh.Kaidate = 1 Then
                mh.Seino_CW(1) = mh.TaiHuatuKeisu1
                mh.Seino_CW(2) = mh.TaiHuatuKeisu2

            End If

        End If

        '2011/04/13   ∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧∧

ErrP:

    End Sub

    ''' <summary>
    ''' Exit For ends the scan at the first uncovered row, so at most one of JikuX and JikuY becomes
    ''' 1 and at most one message is shown per call. A row is checked only when its column 8 equals
    ''' Kaisu or 5.
    ''' </summary>
    Private Sub CheckToorisinCovered()

        Dim ja As Integer = 0
        Dim jb As Integer = 0

        Dim JikuX As Integer = 0
        Dim JikuY As Integer = 0


        Dim strMs As String = ""
        Dim strSs As String = ""

        For ja = 1 To mh.SinCount
            If mh.SinData(ja, 0) = 1 And (mh.SinData(ja, 8) = mh.Kaisu Or mh.SinData(ja, 8) = 5) Then
                For jb = 1 To mh.LineCount
                    ' Val turns the stored values into numbers before comparing. A type 4 line, or
                    ' a type 41 line with column 9 equal to 1, covers the row when its columns 1
                    ' and 3 are equal and match the row's column 1. GoTo NexK1 then moves on to
                    ' the next row.
                    If mh.CadData(jb, 0) = 4 And mh.CadData(jb, 8) = mh.Kaisu _
                        And Val(mh.CadData(jb, 1)) = Val(mh.CadData(jb, 3)) _
                        And Val(mh.CadData(jb, 1)) = Val(mh.SinData(ja, 1)) Then

                        GoTo NexK1
                    End If

                    If mh.CadData(jb, 0) = 41 And mh.CadData(jb, 9) = 1 And mh.CadData(jb, 8) = mh.Kaisu _
                    And Val(mh.CadData(jb, 1)) = Val(mh.CadData(jb, 3)) _
                    And Val(mh.CadData(jb, 1)) = Val(mh.SinData(ja, 1)) Then

                        GoTo NexK1
                    End If
                Next

                ' A NanameSinData line whose column 1 or column 3 equals the row's column 1 also
                ' covers it. This comparison does not go through Val.
                If mh.NanameSinCount > 0 Then
                    For jb = 1 To mh.NanameSinCount
                        If mh.NanameSinData(jb, 1) = mh.SinData(ja, 1) _
                            Or mh.NanameSinData(jb, 3) = mh.SinData(ja, 1) Then
                            GoTo NexK1
                        End If
                    Next
                End If

                JikuX = 1
                ' With 任意軸名 checked, the label is column 18. Otherwise it is column 9 with the
                ' ml.kjh() prefix for the default choice or for YJikumei 0, column 9 alone for
                ' YJikumei 3, and the JikumeiHenko result for any other value.
                If Me.任意軸名ToolStripMenuItem.Checked Then
                    strMs = mh.SinData(ja, 18)
                Else

                    If Me.デフォルトToolStripMenuItem.Checked Then
                        strMs = ml.kjh() & mh.SinData(ja, 9)

                    Else
                        If mh.YJikumei = 0 Then '基本設定の通りに表示
                            strMs = ml.kjh() & mh.SinData(ja, 9)

                        ElseIf mh.YJikumei = 3 Then
                            strMs = mh.SinData(ja, 9)
                        Else

                            ' JikumeiHoko and JikumeiSuji must be set before JikumeiHenko is
                            ' called, and the result is read back from JikuNameHen. Hoko is 1 here
                            ' and 2 in the kind 2 branch.
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = mh.SinData(ja, 9)
                            mh.JikumeiHenko()
                            strMs = mh.JikuNameHen
                        End If
                    End If

                End If
                strSs = mh.SinData(ja, 1)

                Exit For

            ElseIf mh.SinData(ja, 0) = 2 And (mh.SinData(ja, 8) = mh.Kaisu Or mh.SinData(ja, 8) = 5) Then
                ' Kind 2 rows repeat the kind 1 check using columns 2 and 4 against the row's
                ' column 2, and use the ml.kji() prefix for the label.
                For jb = 1 To mh.LineCount
                    If mh.CadData(jb, 0) = 4 And mh.CadData(jb, 8) = mh.Kaisu _
                        And Val(mh.CadData(jb, 2)) = Val(mh.CadData(jb, 4)) _
                        And Val(mh.CadData(jb, 2)) = Val(mh.SinData(ja, 2)) Then

                        GoTo NexK1
                    End If

                    If mh.CadData(jb, 0) = 41 And mh.CadData(jb, 9) = 1 And mh.CadData(jb, 8) = mh.Kaisu _
                       And Val(mh.CadData(jb, 2)) = Val(mh.CadData(jb, 4)) _
                       And Val(mh.CadData(jb, 2)) = Val(mh.SinData(ja, 2)) Then

                        GoTo NexK1
                    End If
                Next

                If mh.NanameSinCount > 0 Then
                    For jb = 1 To mh.NanameSinCount
                        If mh.NanameSinData(jb, 2) = mh.SinData(ja, 2) _
                            Or mh.NanameSinData(jb, 4) = mh.SinData(ja, 2) Then
                            GoTo NexK1
                        End If
                    Next
                End If

                JikuY = 1
                If Me.任意軸名ToolStripMenuItem.Checked Then
                    strMs = mh.SinData(ja, 18)
                Else

                    If Me.デフォルトToolStripMenuItem.Checked Then
                        strMs = ml.kji() & mh.SinData(ja, 9)
                    Else
                        If mh.YJikumei = 0 Then '基本設定の通りに表示
                            strMs = ml.kji() & mh.SinData(ja, 9)

                        ElseIf mh.YJikumei = 3 Then
                            strMs = mh.SinData(ja, 9)
                        Else

                            mh.JikumeiHoko = 2
                            mh.JikumeiSuji = mh.SinData(ja, 9)
                            mh.JikumeiHenko()
                            strMs = mh.JikuNameHen
                        End If
                    End If
                End If
                strSs = mh.SinData(ja, 2)

                Exit For
            End If
NexK1:
        Next


        ' strMs and strSs hold the label and column value of the row that stopped the scan. The
        ' two messages differ only in ml.owg() versus ml.owj().
        If JikuX = 1 Then
            MessageBox.Show(mh.Kaisu & ml.owg() & strMs & ml.owh() & strSs & ml.owi(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

        If JikuY = 1 Then
            MessageBox.Show(mh.Kaisu & ml.owj() & strMs & ml.owh() & strSs & ml.owi(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

End Class
