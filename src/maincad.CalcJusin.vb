' Computes centre-of-gravity coordinates JusinX and JusinY for up to three levels on the shared mh
' object, from moment sums (SumNX/SumNY and their Sub and DSub variants) and area totals that must
' already be stored there. Three flags and a table scan pick the formula: OmomiChk scales terms by
' YukaJuryo factors, YukamensekiKoryoChk adds the Koryo Hosei area terms, and Kaidate selects a
' two- or three-level layout. A scan of column 9 of each level's output table then chooses
' Sum-based or Tyoku-based areas. A lower level's numerator is its own sum plus the Sub sums of
' every higher-indexed level. Coordinates are written only for levels whose denominator ends up
' positive.
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    'CalcJusin()追加 2012/09/12 母屋重心の修正
    Private Sub CalcJusin()
        Dim i As Integer
        ' Buf becomes True when any scanned row has 1 in column 9, and Buf2 when any row has 2.
        ' Both are reset before each scan, so one level's result never carries into the next.
        Dim Buf As Boolean, Buf2 As Boolean
        ' Indices 1 to 3 hold each level's X numerator, Y numerator and denominator, and element 0
        ' is never used. They are declared As Object, so the arithmetic below is late-bound on
        ' whatever types the mh members carry.
        Dim HyoTpg(3) As Object, HyoNX(3) As Object, HyoNY(3) As Object
        ' A level that no branch fills keeps a zero denominator, so the final loop skips it and
        ' its stored coordinates stay untouched.
        For i = 1 To 3
            HyoNX(i) = 0 : HyoNY(i) = 0 : HyoTpg(i) = 0
        Next
        ' With OmomiChk set, each term is scaled: YukaJuryo(1) on the level's own sums and
        ' YukaJuryo(0) on Sub sums taken from higher levels. The unweighted branch below repeats
        ' the same formulas with both factors removed, so factors of 1 give identical totals.
        If mh.OmomiChk Then
            ' This path adds the Hosei correction areas, and no branch under it ever gives the
            ' topmost level totals of its own.
            If mh.YukamensekiKoryoChk Then
                ' Any Kaidate value other than 2 or 1 matches no branch, leaves every total at
                ' zero and updates nothing.
                If mh.Kaidate = 2 Then
                    Buf = False : Buf2 = False
                    ' If YukaMaisu(3) is zero or less, the loop body never runs and both flags
                    ' stay False, which selects the Tyoku-based denominator.
                    For i = 1 To mh.YukaMaisu(3)
                        If mh.YukaSyuturyokuData3(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData3(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' Worked example: SumNX(2)=10, YukaJuryo(1)=2, SumNXSub(3)=4 and
                    ' YukaJuryo(0)=3 give 10*2 + 4*3 = 32.
                    HyoNX(2) = (mh.SumNX(2) * mh.YukaJuryo(1)) + (mh.SumNXSub(3) * mh.YukaJuryo(0))
                    HyoNY(2) = (mh.SumNY(2) * mh.YukaJuryo(1)) + (mh.SumNYSub(3) * mh.YukaJuryo(0))
                    ' The level-3 scan decides the level-2 denominator. Any row marked 1 uses
                    ' level 3's summed Sub area; otherwise level 3's Tyoku areas are used, net of
                    ' TyokuKoryoMenseki.
                    If Buf Then
                        HyoTpg(2) = ((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2)) * mh.YukaJuryo(1)) + (mh.SumYukaMensekiSub(3) * mh.YukaJuryo(0))
                    Else
                        HyoTpg(2) = ((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2)) * mh.YukaJuryo(1)) + ((mh.TyokuYukaMenseki(3) + mh.TyokuKoryoHoseiMenseki(3) - mh.TyokuKoryoMenseki(3)) * mh.YukaJuryo(0))
                    End If
                    ' The level-1 denominator depends on this level-2 scan, not on the level-3
                    ' one.
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' Level 1 adds the weighted Sub sums of both levels 2 and 3 to its own
                    ' weighted sum, so its centre reflects every level above it.
                    HyoNX(1) = (mh.SumNX(1) * mh.YukaJuryo(1)) + (mh.SumNXSub(2) * mh.YukaJuryo(0)) + (mh.SumNXSub(3) * mh.YukaJuryo(0))
                    HyoNY(1) = (mh.SumNY(1) * mh.YukaJuryo(1)) + (mh.SumNYSub(2) * mh.YukaJuryo(0)) + (mh.SumNYSub(3) * mh.YukaJuryo(0))
                    ' The same choice applies one level down: when any level-2 row is marked 1,
                    ' the Sub areas of both levels 2 and 3 are added.
                    If Buf Then
                        HyoTpg(1) = ((mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1)) + (mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0)) + (mh.SumYukaMensekiSub(3) * mh.YukaJuryo(0))
                    Else
                        HyoTpg(1) = ((mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1)) + ((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoryoMenseki(2)) * mh.YukaJuryo(0)) + ((mh.TyokuYukaMenseki(3) - mh.TyokuKoryoMenseki(3)) * mh.YukaJuryo(0))
                    End If
                ElseIf mh.Kaidate = 1 Then
                    ' Two-level case: only the level-2 table is scanned, and it governs level 1
                    ' alone.
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    HyoNX(1) = (mh.SumNX(1) * mh.YukaJuryo(1)) + (mh.SumNXSub(2) * mh.YukaJuryo(0))
                    HyoNY(1) = (mh.SumNY(1) * mh.YukaJuryo(1)) + (mh.SumNYSub(2) * mh.YukaJuryo(0))
                    If Buf Then
                        ' Unlike the three-level case, this Buf path uses SumYukaMenseki plus
                        ' SumKoryoHoseiMenseki minus KoyauraSakujoMenseki for level 1.
                        HyoTpg(1) = (mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0)) + (((mh.SumYukaMenseki(1) + mh.SumKoryoHoseiMenseki(1)) - mh.KoyauraSakujoMenseki(1)) * mh.YukaJuryo(1))
                    Else
                        HyoTpg(1) = ((mh.TyokuYukaMenseki(2) - mh.TyokuKoryoMenseki(2)) * mh.YukaJuryo(0)) + (((mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1)))
                    End If
                End If
            Else
                ' Without the area correction, a row marked 2 also gives the topmost level its own
                ' unscaled totals, built from the plain sums plus the DSub sums.
                If mh.Kaidate = 2 Then
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(3)
                        If mh.YukaSyuturyokuData3(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData3(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' Level 3 gets totals only when some level-3 row has 2 in column 9. Otherwise
                    ' its denominator stays zero and JusinX(3)/JusinY(3) keep their earlier
                    ' values.
                    If Buf2 Then
                        HyoNX(3) = mh.SumNX(3) + mh.SumNXDSub(3)
                        HyoNY(3) = mh.SumNY(3) + mh.SumNYDSub(3)
                        HyoTpg(3) = mh.SumYukaMenseki(3) + mh.SumKoryoMenseki(3)
                    End If
                    ' DSub sums are added to level 2's own sums before weighting, while level 3
                    ' contributes only its Sub sums.
                    HyoNX(2) = ((mh.SumNX(2) + mh.SumNXDSub(2)) * mh.YukaJuryo(1)) + (mh.SumNXSub(3) * mh.YukaJuryo(0))
                    HyoNY(2) = ((mh.SumNY(2) + mh.SumNYDSub(2)) * mh.YukaJuryo(1)) + (mh.SumNYSub(3) * mh.YukaJuryo(0))
                    If Buf Then
                        ' On this path KoyauraSakujoMenseki is subtracted from both the level-2
                        ' and the level-3 area.
                        HyoTpg(2) = (((mh.SumYukaMenseki(2) + mh.SumYukaMensekiDSub(2)) - mh.KoyauraSakujoMenseki(2)) * mh.YukaJuryo(1)) + ((mh.SumYukaMensekiSub(3) - mh.KoyauraSakujoMenseki(3)) * mh.YukaJuryo(0))
                    Else
                        HyoTpg(2) = ((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2) - mh.TyokuKoyaMenseki(2)) * mh.YukaJuryo(1)) + ((mh.TyokuYukaMenseki(3) - mh.TyokuKoyaMenseki(3)) * mh.YukaJuryo(0))
                    End If
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' This numerator matches the weighted level-1 numerator of the corrected
                    ' three-level branch; only the denominator differs.
                    HyoNX(1) = (mh.SumNX(1) * mh.YukaJuryo(1)) + (mh.SumNXSub(2) * mh.YukaJuryo(0)) + (mh.SumNXSub(3) * mh.YukaJuryo(0))
                    HyoNY(1) = (mh.SumNY(1) * mh.YukaJuryo(1)) + (mh.SumNYSub(2) * mh.YukaJuryo(0)) + (mh.SumNYSub(3) * mh.YukaJuryo(0))
                    If Buf Then
                        HyoTpg(1) = ((mh.SumYukaMenseki(1) - mh.KoyauraSakujoMenseki(1)) * mh.YukaJuryo(1)) + (mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0)) + (mh.SumYukaMensekiSub(3) * mh.YukaJuryo(0))
                    Else
                        ' With no row marked 1, the full Tyoku areas of levels 2 and 3 are
                        ' weighted by YukaJuryo(0), and only level 1 loses TyokuKoyaMenseki.
                        HyoTpg(1) = ((mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1)) + (mh.TyokuYukaMenseki(2) * mh.YukaJuryo(0)) + (mh.TyokuYukaMenseki(3) * mh.YukaJuryo(0))
                    End If
                ElseIf mh.Kaidate = 1 Then
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' This mirrors the level-3 rule above: a level-2 row marked 2 gives level 2
                    ' its own unscaled totals.
                    If Buf2 Then
                        HyoNX(2) = mh.SumNX(2) + mh.SumNXDSub(2)
                        HyoNY(2) = mh.SumNY(2) + mh.SumNYDSub(2)
                        HyoTpg(2) = mh.SumYukaMenseki(2) + mh.SumKoryoMenseki(2)
                    End If
                    HyoNX(1) = (mh.SumNX(1) * mh.YukaJuryo(1)) + (mh.SumNXSub(2) * mh.YukaJuryo(0))
                    HyoNY(1) = (mh.SumNY(1) * mh.YukaJuryo(1)) + (mh.SumNYSub(2) * mh.YukaJuryo(0))
                    If Buf Then
                        ' Here KoyauraSakujoMenseki is taken only from level 1's own area; level 2
                        ' contributes its Sub area unchanged.
                        HyoTpg(1) = (mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0)) + (((mh.SumYukaMenseki(1)) - mh.KoyauraSakujoMenseki(1)) * mh.YukaJuryo(1))
                    Else
                        HyoTpg(1) = (mh.TyokuYukaMenseki(2) * mh.YukaJuryo(0)) + ((mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1))
                    End If
                End If
            End If
        Else
            If mh.YukamensekiKoryoChk Then
                If mh.Kaidate = 2 Then
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(3)
                        If mh.YukaSyuturyokuData3(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData3(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' These are the plain sums of the weighted formulas above, so a moment of 10
                    ' on level 2 and a Sub moment of 4 on level 3 give 14.
                    HyoNX(2) = mh.SumNX(2) + mh.SumNXSub(3)
                    HyoNY(2) = mh.SumNY(2) + mh.SumNYSub(3)
                    If Buf Then
                        HyoTpg(2) = ((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2))) + mh.SumYukaMensekiSub(3)
                    Else
                        HyoTpg(2) = (mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2)) + (mh.TyokuYukaMenseki(3) + mh.TyokuKoryoHoseiMenseki(3) - mh.TyokuKoryoMenseki(3))
                    End If

                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' Level 1 again collects the Sub sums of both higher levels, now unscaled.
                    HyoNX(1) = mh.SumNX(1) + mh.SumNXSub(2) + mh.SumNXSub(3)
                    HyoNY(1) = mh.SumNY(1) + mh.SumNYSub(2) + mh.SumNYSub(3)
                    If Buf Then
                        HyoTpg(1) = (mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) + mh.SumYukaMensekiSub(2) + mh.SumYukaMensekiSub(3)
                    Else
                        HyoTpg(1) = (mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) + (mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoryoMenseki(2)) + (mh.TyokuYukaMenseki(3) - mh.TyokuKoryoMenseki(3))
                    End If
                ElseIf mh.Kaidate = 1 Then
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    HyoNX(1) = mh.SumNX(1) + mh.SumNXSub(2)
                    HyoNY(1) = mh.SumNY(1) + mh.SumNYSub(2)
                    If Buf Then
                        ' The area is level 2's Sub area plus level 1's corrected area, net of
                        ' KoyauraSakujoMenseki.
                        HyoTpg(1) = mh.SumYukaMensekiSub(2) + ((mh.SumYukaMenseki(1) + mh.SumKoryoHoseiMenseki(1)) - mh.KoyauraSakujoMenseki(1))
                    Else
                        HyoTpg(1) = ((mh.TyokuYukaMenseki(2) - mh.TyokuKoryoMenseki(2))) + (mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1))
                    End If
                End If
            Else
                If mh.Kaidate = 2 Then
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(3)
                        If mh.YukaSyuturyokuData3(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData3(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' As in the weighted branch, only a level-3 row marked 2 produces level-3
                    ' totals.
                    If Buf2 Then
                        HyoNX(3) = mh.SumNX(3) + mh.SumNXDSub(3)
                        HyoNY(3) = mh.SumNY(3) + mh.SumNYDSub(3)
                        HyoTpg(3) = mh.SumYukaMenseki(3) + mh.SumKoryoMenseki(3)
                    End If
                    ' Level 2 adds its DSub sums to its own sums, plus level 3's Sub sums.
                    HyoNX(2) = mh.SumNX(2) + mh.SumNXDSub(2) + mh.SumNXSub(3)
                    HyoNY(2) = mh.SumNY(2) + mh.SumNYDSub(2) + mh.SumNYSub(3)
                    If Buf Then
                        HyoTpg(2) = (mh.SumYukaMenseki(2) + mh.SumYukaMensekiDSub(2) - mh.KoyauraSakujoMenseki(2)) + (mh.SumYukaMensekiSub(3) - mh.KoyauraSakujoMenseki(3))
                    Else
                        HyoTpg(2) = (mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2) - mh.TyokuKoyaMenseki(2)) + (mh.TyokuYukaMenseki(3) - mh.TyokuKoyaMenseki(3))
                    End If

                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' Level 1's numerator is the same with or without Buf; the scan result affects
                    ' only the denominator.
                    HyoNX(1) = mh.SumNX(1) + mh.SumNXSub(2) + mh.SumNXSub(3)
                    HyoNY(1) = mh.SumNY(1) + mh.SumNYSub(2) + mh.SumNYSub(3)
                    If Buf Then
                        HyoTpg(1) = (mh.SumYukaMenseki(1) - mh.KoyauraSakujoMenseki(1)) + mh.SumYukaMensekiSub(2) + mh.SumYukaMensekiSub(3)
                    Else
                        HyoTpg(1) = (mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1)) + mh.TyokuYukaMenseki(2) + mh.TyokuYukaMenseki(3)
                    End If
                ElseIf mh.Kaidate = 1 Then
                    Buf = False : Buf2 = False
                    For i = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(i, 9) = 1 Then
                            Buf = True
                        ElseIf mh.YukaSyuturyokuData2(i, 9) = 2 Then
                            Buf2 = True
                        End If
                    Next
                    ' In the two-level layout, level 2 gets its own totals only when a level-2 row
                    ' is marked 2.
                    If Buf2 Then
                        HyoNX(2) = mh.SumNX(2) + mh.SumNXDSub(2)
                        HyoNY(2) = mh.SumNY(2) + mh.SumNYDSub(2)
                        HyoTpg(2) = mh.SumYukaMenseki(2) + mh.SumKoryoMenseki(2)
                    End If
                    HyoNX(1) = mh.SumNX(1) + mh.SumNXSub(2)
                    HyoNY(1) = mh.SumNY(1) + mh.SumNYSub(2)
                    If Buf Then
                        HyoTpg(1) = mh.SumYukaMensekiSub(2) + (mh.SumYukaMenseki(1) - mh.KoyauraSakujoMenseki(1))
                    Else
                        ' The Tyoku fallback removes TyokuKoyaMenseki from level 1 only.
                        HyoTpg(1) = mh.TyokuYukaMenseki(2) + (mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1))
                    End If
                End If
            End If
        End If
        ' This loop checks all three levels, including any left at zero by the branches above.
        For i = 1 To 3
            ' A non-positive total covers unfilled levels and a net area that came out zero or
            ' negative. Skipping it avoids dividing by zero and keeps the earlier coordinates.
            If HyoTpg(i) > 0 Then
                ' The numerator is scaled by 1000 before division, and Fix truncates toward zero.
                ' For example, HyoNX=1.2345 with HyoTpg=1 gives 1234.5 and then 1234, and -1234.5
                ' gives -1234.
                mh.JusinX(i) = Fix((HyoNX(i) * 1000) / HyoTpg(i))
                mh.JusinY(i) = Fix((HyoNY(i) * 1000) / HyoTpg(i))
            End If
        Next
    End Sub

End Class
