Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Adds partial-height and quasi load-bearing walls to the wall amounts per floor and
    ''' direction. It then rebuilds the per-wall rows and recomputes the centres of rigidity,
    ''' elastic radii and eccentricity ratios into the Seino_ arrays, and finally shows the current
    ''' floor's totals.
    ''' </summary>
    Private Sub CalcJuntaiKabeRyo()
        ' Chk is reused in turn as the floor index, the table row index, the CAD line index and
        ' the listing row index, and each loop below resets it.
        Dim Chk As Integer
        ' Chk2 serves as the column counter when clearing tables, as the floor index in the 1 to 3
        ' loops, and as the field counter when parsing columns 1 to 3.
        Dim Chk2 As Integer
        Dim Chk3 As Integer
        ' Each element of these Object arrays starts as Nothing after ReDim. Late-bound addition
        ' reads Nothing as zero, so the first wall added to a floor starts that floor's running
        ' amount from 0. Index n is the floor taken from CAD column 8.
        Dim KabeRyoX(), KabeRyoY() As Object
        Dim Chk4 As Integer
        Dim SS As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
        ' Og holds the truncated length of the line being examined. Xm and Ym hold an oblique
        ' line's shares on the X and Y axes. Because these are Object, all arithmetic on them is
        ' late-bound.
        Dim Og, Xm, Ym As Object
        ' Rux and Ruy hold the per-floor numerators for the centre of rigidity. Each centre below
        ' is one of them divided by a wall amount that grows as walls are added.
        Dim Rux(), Ruy() As Object
        ' FlName holds one ListBox2 item while its fields are cut off from the front, one
        ' separator at a time.
        Dim FlName As String = ""

        ' A bound of 3 lets the floor number from CAD column 8 index these arrays directly for
        ' floors 1 to 3.
        ReDim KabeRyoX(3)
        ReDim KabeRyoY(3)
        ReDim Rux(3)
        ReDim Ruy(3)

        ' All skip flags start False, so only lines rejected in this run raise them.
        ma.mh.JunTairyokukabe1XChk = False
        ' The X flags belong to horizontal lines, the Y flags to vertical lines and the N flags to
        ' oblique lines. The 1 or 2 in each name is the floor from column 8.
        ma.mh.JunTairyokukabe2XChk = False
        ma.mh.JunTairyokukabe1YChk = False
        ma.mh.JunTairyokukabe2YChk = False
        ma.mh.JunTairyokukabe1NChk = False
        ma.mh.JunTairyokukabe2NChk = False

        ' The KosiTarekabe flags are raised for lines whose column 9 is above 1 and that fail
        ' either the length range or the opening check.
        ma.mh.KosiTarekabe1XChk = False
        ma.mh.KosiTarekabe2XChk = False
        ma.mh.KosiTarekabe1YChk = False
        ma.mh.KosiTarekabe2YChk = False
        ma.mh.KosiTarekabe1NChk = False
        ma.mh.KosiTarekabe2NChk = False

        ' The KoTaRen flags are cleared here, and no path in this routine raises them again.
        ma.mh.KoTaRen1XChk = False
        ma.mh.KoTaRen2XChk = False
        ma.mh.KoTaRen1YChk = False
        ma.mh.KoTaRen2YChk = False
        ma.mh.KoTaRen1NChk = False
        ma.mh.KoTaRen2NChk = False
        ' This is set True before any line is examined, so it stays True even when LineCount is 0
        ' and nothing is added.
        ma.mh.JUNKabeRyoSanteiCHK = True

        ' Floor-indexed arrays here run from 0 to 3.
        For Chk = 0 To 3
            ' The counts of walls whose factor is over 1.5 start at zero, so they describe only
            ' this run.
            ma.mh.Seino_JUNKabeRyoX15(Chk) = 0
            ma.mh.Seino_JUNKabeRyoY15(Chk) = 0

            ' These receive the per-floor added amounts. A floor that no qualifying line names
            ' keeps 0.
            ma.mh.Seino_JUNKabeRyoX(Chk) = 0
            ma.mh.Seino_JUNKabeRyoY(Chk) = 0

            ' Only floors 1 and 2 are filled again below, and only when LineCount is not 0.
            ma.mh.Seino_SumKabeRyoX(Chk) = 0
            ma.mh.Seino_SumKabeRyoY(Chk) = 0

            ' Each counter is both the row count and the index of the last row written, because it
            ' is incremented before a row is stored. Row 0 is therefore never used.
            ma.mh.Seino_KabeMaisuDataX(Chk) = 0
            ma.mh.Seino_KabeMaisuDataY(Chk) = 0

            ' The torsion sums are copied unchanged. This routine does not add the new walls to
            ' them.
            ma.mh.Seino_SumKabeNejiriX(Chk) = ma.mh.SumKabeNejiriX(Chk)
            ma.mh.Seino_SumKabeNejiriY(Chk) = ma.mh.SumKabeNejiriY(Chk)
        Next Chk

        ' Rows 0 to 100 and columns 0 to 10 are cleared. This stops rows left from an earlier run
        ' with more walls from being listed.
        For Chk = 0 To 100
            ' The rows built below write columns 0 to 4 and 7 to 9, and clearing columns 0 to 10
            ' covers all of them.
            For Chk2 = 0 To 10
                ma.mh.Seino_KabeSyuturyokuData1X(Chk, Chk2) = 0
                ma.mh.Seino_KabeSyuturyokuData1Y(Chk, Chk2) = 0
                ma.mh.Seino_KabeSyuturyokuData2X(Chk, Chk2) = 0
                ma.mh.Seino_KabeSyuturyokuData2Y(Chk, Chk2) = 0
            Next Chk2
        Next Chk

        ' Index 0 of Rux and Ruy is never filled or read.
        For Chk2 = 1 To 3
            ' Rux and Ruy stay fixed while the per-floor added amount grows, so each recomputed
            ' centre uses the base numerator over a larger divisor.
            Rux(Chk2) = ma.mh.SumKabeKryoriX(Chk2)
            Ruy(Chk2) = ma.mh.SumKabeKryoriY(Chk2)
        Next Chk2
        ' SaisyoHyoji is set for the current floor only in mode 9.
        If ma.mh.SaisyoHyoji(ma.mh.Kaisu) = False Then
            ' This routine never sets the flag back to False, so once mode 9 has set it for a
            ' floor, it stays set here.
            If ma.mh.WorkSentakuSyile = 9 Then
                ma.mh.SaisyoHyoji(ma.mh.Kaisu) = True
            End If
        End If

        ' The centres start from the existing values, so a floor with no added walls keeps its
        ' original centre.
        For Chk2 = 1 To 3
            ' Index 0 of the centre arrays is not copied.
            ma.mh.Seino_GosinX(Chk2) = ma.mh.GosinX(Chk2)
            ma.mh.Seino_GosinY(Chk2) = ma.mh.GosinY(Chk2)
        Next Chk2

        ' With no lines, the listing and the recalculation are skipped. CalcHituyoKabeRyo() and the labels still
        ' run, showing the zeroed totals.
        If ma.mh.LineCount <> 0 Then
            ' CadData rows run from 1 to LineCount, and row 0 is not read. Every line leaves
            ' through the kosikabeno label, either by a GoTo or by falling through.
            For Chk = 1 To ma.mh.LineCount
                ' Only lines whose column 0 is 41 are used. When x1 = x2 the line is vertical and
                ' adds to Y. When y1 = y2 it is horizontal and adds to X. Any other line is
                ' treated as oblique.
                If ma.mh.CadData(Chk, 0) = 41 Then
                    ' The test is exact equality. For lines stored by CADLineSet, the vertical
                    ' case writes both X values from StartX, so they compare equal. A zero-length
                    ' line also has x1 = x2, so it takes this branch with Og 0.
                    If ma.mh.CadData(Chk, 1) = ma.mh.CadData(Chk, 3) Then
                        ' For a vertical line, this equals the truncated y span.
                        Og = Fix(Math.Sqrt((ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)) ^ 2 + (ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)) ^ 2))
                        ' Column 9 is the height entry used in CalcJuntaiKabeBairitu, where 1
                        ' means the full height. Only higher values take the partial-height path.
                        If ma.mh.CadData(Chk, 9) > 1 Then
                            ' Og is truncated, so 898.9 becomes 898. Lengths from 899 to 2001
                            ' inclusive go on to the opening check. Lines outside that range raise
                            ' the partial-height flag and are skipped.
                            If Not (Og < 899 Or Og > 2001) Then
                                ' An in-range partial-height line jumps past the short-wall and
                                ' Renkabe tests straight to the opening check.
                                GoTo Jyunkabekeisan
                            End If
                            ' Only floors 1 and 2 have flags. A line on another floor is skipped
                            ' without raising any flag.
                            If ma.mh.CadData(Chk, 8) = 1 Then
                                ma.mh.KosiTarekabe1YChk = True
                            End If
                            If ma.mh.CadData(Chk, 8) = 2 Then
                                ma.mh.KosiTarekabe2YChk = True
                            End If
                            GoTo kosikabeno

                        End If
                        ' This is reached only when column 9 is 1 or less, because every
                        ' partial-height line has already jumped away above.
                        If ma.mh.Miman900Chk = True Then
                            ' With Miman900Chk set, lengths from 599 to 898 are counted without
                            ' the Renkabe test. Without it, they fall to the test below.
                            If Og >= 599 Then
                                GoTo Jyunkabekeisan
                            End If
                        End If
                        ' Lines of 899 or more pass straight down to Jyunkabekeisan.
                        If Og < 899 Then
                            ' With DFRenkabe False, every vertical line under 899 that reaches here is skipped with
                            ' the quasi flag raised. With it True, RenkabeChk2 decides through
                            ' Renkabe, using the seven values placed in RenkabeDATAChk.
                            If ma.mh.DFRenkabe = False Then
                                If ma.mh.CadData(Chk, 8) = 1 Then
                                    ma.mh.JunTairyokukabe1YChk = True
                                End If
                                If ma.mh.CadData(Chk, 8) = 2 Then
                                    ma.mh.JunTairyokukabe2YChk = True
                                End If
                                GoTo kosikabeno

                            Else
                                ' Column 0 goes in first, then the four coordinates, then the
                                ' floor from column 8, and column 12 last.
                                ma.mh.RenkabeDATAChk(0) = ma.mh.CadData(Chk, 0)
                                ma.mh.RenkabeDATAChk(1) = ma.mh.CadData(Chk, 1)
                                ma.mh.RenkabeDATAChk(2) = ma.mh.CadData(Chk, 2)
                                ma.mh.RenkabeDATAChk(3) = ma.mh.CadData(Chk, 3)
                                ma.mh.RenkabeDATAChk(4) = ma.mh.CadData(Chk, 4)
                                ma.mh.RenkabeDATAChk(5) = ma.mh.CadData(Chk, 8)
                                ma.mh.RenkabeDATAChk(6) = ma.mh.CadData(Chk, 12)
                                ' RenkabeChk2 reports through ma.mh.Renkabe, which is read on the
                                ' next line, so all seven slots must be filled before the call.
                                ma.mh.RenkabeChk2()

                                ' When Renkabe is True, the line drops through to Jyunkabekeisan
                                ' and is counted like a long wall.
                                If ma.mh.Renkabe = False Then
                                    If ma.mh.CadData(Chk, 8) = 1 Then
                                        ma.mh.JunTairyokukabe1YChk = True
                                    End If
                                    If ma.mh.CadData(Chk, 8) = 2 Then
                                        ma.mh.JunTairyokukabe2YChk = True
                                    End If
                                    GoTo kosikabeno
                                End If
                            End If
                        End If
' This label is reached by the jumps above, for in-range partial-height lines and for lines passed
' by the Miman900Chk test, or by falling through for every other accepted vertical line.
Jyunkabekeisan:
                        ' KaikokabeTairyokuChk receives eight values through JunkabeDATAChk,
                        ' including column 9. When it leaves KaikokabeKeisanChk False, the line
                        ' raises the partial-height flag and is not counted.
                        If ma.mh.CadData(Chk, 9) > 1 Then
                            ma.mh.JunkabeDATAChk(0) = ma.mh.CadData(Chk, 0)
                            ma.mh.JunkabeDATAChk(1) = ma.mh.CadData(Chk, 1)
                            ma.mh.JunkabeDATAChk(2) = ma.mh.CadData(Chk, 2)
                            ma.mh.JunkabeDATAChk(3) = ma.mh.CadData(Chk, 3)
                            ma.mh.JunkabeDATAChk(4) = ma.mh.CadData(Chk, 4)
                            ma.mh.JunkabeDATAChk(5) = ma.mh.CadData(Chk, 8)
                            ma.mh.JunkabeDATAChk(6) = ma.mh.CadData(Chk, 12)
                            ma.mh.JunkabeDATAChk(7) = ma.mh.CadData(Chk, 9)
                            ' The result comes back in KaikokabeKeisanChk. Lines whose column 9 is
                            ' 1 or less never call it.
                            ma.mh.KaikokabeTairyokuChk()
                            If ma.mh.KaikokabeKeisanChk = False Then
                                If ma.mh.CadData(Chk, 8) = 1 Then
                                    ma.mh.KosiTarekabe1YChk = True
                                End If
                                If ma.mh.CadData(Chk, 8) = 2 Then
                                    ma.mh.KosiTarekabe2YChk = True
                                End If
                                GoTo kosikabeno

                            End If

                        End If


                        If ma.mh.CadData(Chk, 5) > 1.5 Then
                            ' This counts walls per floor whose factor is over 1.5. A factor of
                            ' exactly 1.5 is not counted.
                            ma.mh.Seino_JUNKabeRyoY15(ma.mh.CadData(Chk, 8)) = ma.mh.Seino_JUNKabeRyoY15(ma.mh.CadData(Chk, 8)) + 1
                        End If
                        ' The wall amount is truncated to two decimals as Fix(factor * span * 10)
                        ' / 100. For example, factor 2 and span 910 give Fix(18200) / 100 = 182.
                        ' The span is the result of the Math member named by ma.ml.Ґ() applied to
                        ' the y difference.
                        KabeRyoY(ma.mh.CadData(Chk, 8)) = KabeRyoY(ma.mh.CadData(Chk, 8)) + (Fix((ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing)) * 10) / 100)
                        If ma.mh.SumKabeRyo50upY(ma.mh.CadData(Chk, 8)) > ma.mh.SumKabeRyoY(ma.mh.CadData(Chk, 8)) Then
                            ' The centre of rigidity is recomputed after every added wall from the
                            ' running KabeRyoY, so the last qualifying wall on a floor leaves the
                            ' final value. The divisor uses SumKabeRyo50upY when it exceeds
                            ' SumKabeRyoY. For example, Ruy 500000 over 100 + 25 gives Fix(4000) =
                            ' 4000. Ruy is not changed in this routine.
                            ma.mh.Seino_GosinX(ma.mh.CadData(Chk, 8)) = Fix(Ruy(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyo50upY(ma.mh.CadData(Chk, 8)) + KabeRyoY(ma.mh.CadData(Chk, 8))))
                        Else
                            ma.mh.Seino_GosinX(ma.mh.CadData(Chk, 8)) = Fix(Ruy(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyoY(ma.mh.CadData(Chk, 8)) + KabeRyoY(ma.mh.CadData(Chk, 8))))
                        End If
                        ' The floor total is rewritten from the running KabeRyoY after each wall
                        ' and truncated to two decimals, so the last wall on a floor leaves the
                        ' final value. Unlike the oblique branch, no +0.1 is added before
                        ' truncating.
                        ma.mh.Seino_JUNKabeRyoY(ma.mh.CadData(Chk, 8)) = Fix(KabeRyoY(ma.mh.CadData(Chk, 8)) * 100) / 100

                        ' Column 8 is used as an index into arrays sized 0 to 3, so it must stay
                        ' in that range. Only floors 1 and 2 get rows, but any valid value has
                        ' already been added to KabeRyoY above.
                        Select Case ma.mh.CadData(Chk, 8)
                            Case 1
                                ' The counter is incremented first, so the first wall on floor 1
                                ' is stored in row 1.
                                ma.mh.Seino_KabeMaisuDataY(1) = ma.mh.Seino_KabeMaisuDataY(1) + 1
                                ' In Y-direction rows, column 0 holds the wall's x position and
                                ' column 7 holds its first y coordinate.
                                ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 0) = ma.mh.CadData(Chk, 1)
                                ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 7) = ma.mh.CadData(Chk, 2)
                                ' Column 1 holds the factor from CAD column 5, and column 2 holds
                                ' the span given by the late-bound Math member.
                                ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 1) = ma.mh.CadData(Chk, 5)
                                ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 2) = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing)
                                ' Column 3 repeats the amount added to KabeRyoY, so factor 2 with
                                ' span 910 stores 182.
                                ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 3) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) * 10) / 100
                                ' ipj is set to the current line before SetJuntaiKabeLabelText() runs. The value
                                ' SetJuntaiKabeLabelText() leaves in JuntaiKabeLabelText is then stored in column 4.
                                ipj = Chk
                                SetJuntaiKabeLabelText()
                                ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 4) = JuntaiKabeLabelText
                                ' Column 8 holds Fix(factor * span * x1 / 10) / 1000. For example,
                                ' factor 2, span 910 and x1 3640 give 662480, stored as 662.48.
                                ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                            ' Floor 2 fills its own table through its own counter, using the same
                            ' column layout as floor 1.
                            Case 2
                                ma.mh.Seino_KabeMaisuDataY(2) = ma.mh.Seino_KabeMaisuDataY(2) + 1
                                ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 0) = ma.mh.CadData(Chk, 1)
                                ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 7) = ma.mh.CadData(Chk, 2)
                                ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 1) = ma.mh.CadData(Chk, 5)
                                ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 2) = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing)
                                ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 3) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) * 10) / 100
                                ipj = Chk
                                SetJuntaiKabeLabelText()
                                ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 4) = JuntaiKabeLabelText
                                ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                        End Select


                    Else
                        ' Horizontal lines get the same short-wall test as vertical lines and
                        ' raise the X quasi flags when skipped.
                        If ma.mh.CadData(Chk, 2) = ma.mh.CadData(Chk, 4) Then
                            ' For a horizontal line, this equals the truncated x span.
                            Og = Fix(Math.Sqrt((ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)) ^ 2 + (ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)) ^ 2))
                            If ma.mh.CadData(Chk, 9) > 1 Then
                                ' This is the vertical branch's range test written the other way
                                ' round. An in-range line falls through, and because its Og is
                                ' then at least 899, it passes the tests below and reaches
                                ' Jyunkabekeisx.
                                If Og < 899 Or Og > 2001 Then
                                    If ma.mh.CadData(Chk, 8) = 1 Then
                                        ma.mh.KosiTarekabe1XChk = True
                                    End If
                                    If ma.mh.CadData(Chk, 8) = 2 Then
                                        ma.mh.KosiTarekabe2XChk = True
                                    End If
                                    GoTo kosikabeno
                                End If
                            End If
                            ' Only lines whose column 9 is 1 or less can reach this test with Og
                            ' under 899.
                            If ma.mh.Miman900Chk = True Then
                                If Og >= 599 Then
                                    GoTo Jyunkabekeisx
                                End If
                            End If
                            If Og < 899 Then
                                ' Without DFRenkabe, a short horizontal line is skipped and raises
                                ' its floor's X quasi flag.
                                If ma.mh.DFRenkabe = False Then
                                    If ma.mh.CadData(Chk, 8) = 1 Then
                                        ma.mh.JunTairyokukabe1XChk = True
                                    End If
                                    If ma.mh.CadData(Chk, 8) = 2 Then
                                        ma.mh.JunTairyokukabe2XChk = True
                                    End If
                                    GoTo kosikabeno
                                Else
                                    ' RenkabeChk2 receives the same seven values as in the
                                    ' vertical branch.
                                    ma.mh.RenkabeDATAChk(0) = ma.mh.CadData(Chk, 0)
                                    ma.mh.RenkabeDATAChk(1) = ma.mh.CadData(Chk, 1)
                                    ma.mh.RenkabeDATAChk(2) = ma.mh.CadData(Chk, 2)
                                    ma.mh.RenkabeDATAChk(3) = ma.mh.CadData(Chk, 3)
                                    ma.mh.RenkabeDATAChk(4) = ma.mh.CadData(Chk, 4)
                                    ma.mh.RenkabeDATAChk(5) = ma.mh.CadData(Chk, 8)
                                    ma.mh.RenkabeDATAChk(6) = ma.mh.CadData(Chk, 12)
                                    ma.mh.RenkabeChk2()

                                    ' A True Renkabe lets the short horizontal line go on to the
                                    ' opening check and be counted.
                                    If ma.mh.Renkabe = False Then
                                        If ma.mh.CadData(Chk, 8) = 1 Then
                                            ma.mh.JunTairyokukabe1XChk = True
                                        End If
                                        If ma.mh.CadData(Chk, 8) = 2 Then
                                            ma.mh.JunTairyokukabe2XChk = True
                                        End If
                                        GoTo kosikabeno
                                    End If
                                End If
                            End If
Jyunkabekeisx:
                            ' Only lines whose column 9 is above 1 call the opening check here.
                            ' All other lines go straight to the amount.
                            If ma.mh.CadData(Chk, 9) > 1 Then
                                ma.mh.JunkabeDATAChk(0) = ma.mh.CadData(Chk, 0)
                                ma.mh.JunkabeDATAChk(1) = ma.mh.CadData(Chk, 1)
                                ma.mh.JunkabeDATAChk(2) = ma.mh.CadData(Chk, 2)
                                ma.mh.JunkabeDATAChk(3) = ma.mh.CadData(Chk, 3)
                                ma.mh.JunkabeDATAChk(4) = ma.mh.CadData(Chk, 4)
                                ma.mh.JunkabeDATAChk(5) = ma.mh.CadData(Chk, 8)
                                ma.mh.JunkabeDATAChk(6) = ma.mh.CadData(Chk, 12)
                                ma.mh.JunkabeDATAChk(7) = ma.mh.CadData(Chk, 9)
                                ma.mh.KaikokabeTairyokuChk()
                                If ma.mh.KaikokabeKeisanChk = False Then
                                    If ma.mh.CadData(Chk, 8) = 1 Then
                                        ma.mh.KosiTarekabe1XChk = True
                                    End If
                                    If ma.mh.CadData(Chk, 8) = 2 Then
                                        ma.mh.KosiTarekabe2XChk = True
                                    End If
                                    GoTo kosikabeno
                                End If
                            End If

                            ' A factor of exactly 1.5 is not counted, as in the Y branch.
                            If ma.mh.CadData(Chk, 5) > 1.5 Then
                                ma.mh.Seino_JUNKabeRyoX15(ma.mh.CadData(Chk, 8)) = ma.mh.Seino_JUNKabeRyoX15(ma.mh.CadData(Chk, 8)) + 1
                            End If
                            ' The x span feeds the amount here, truncated to two decimals by the
                            ' same Fix(factor * span * 10) / 100 rule.
                            KabeRyoX(ma.mh.CadData(Chk, 8)) = KabeRyoX(ma.mh.CadData(Chk, 8)) + (Fix((ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing)) * 10) / 100)
                            ' The Y coordinate of the centre is Rux over the X amounts, using
                            ' SumKabeRyo50upX when it exceeds SumKabeRyoX. It is refreshed after
                            ' each horizontal wall.
                            If ma.mh.SumKabeRyo50upX(ma.mh.CadData(Chk, 8)) > ma.mh.SumKabeRyoX(ma.mh.CadData(Chk, 8)) Then
                                ma.mh.Seino_GosinY(ma.mh.CadData(Chk, 8)) = Fix(Rux(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyo50upX(ma.mh.CadData(Chk, 8)) + KabeRyoX(ma.mh.CadData(Chk, 8))))
                            Else
                                ma.mh.Seino_GosinY(ma.mh.CadData(Chk, 8)) = Fix(Rux(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyoX(ma.mh.CadData(Chk, 8)) + KabeRyoX(ma.mh.CadData(Chk, 8))))
                            End If
                            ' The floor's added X total is refreshed from the running KabeRyoX
                            ' after each wall.
                            ma.mh.Seino_JUNKabeRyoX(ma.mh.CadData(Chk, 8)) = Fix(KabeRyoX(ma.mh.CadData(Chk, 8)) * 100) / 100

                            Select Case ma.mh.CadData(Chk, 8)
                                Case 1
                                    ma.mh.Seino_KabeMaisuDataX(1) = ma.mh.Seino_KabeMaisuDataX(1) + 1
                                    ' In X-direction rows, column 0 holds the wall's y position
                                    ' and column 7 its first x coordinate, the reverse of the Y
                                    ' rows.
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 0) = ma.mh.CadData(Chk, 2)
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 7) = ma.mh.CadData(Chk, 1)
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 1) = ma.mh.CadData(Chk, 5)
                                    ' Column 2 holds the x span, and column 3 holds its amount,
                                    ' matching what was added to KabeRyoX.
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 2) = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing)
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 3) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) * 10) / 100
                                    ipj = Chk
                                    SetJuntaiKabeLabelText()
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 4) = JuntaiKabeLabelText
                                    ' Column 8 is formed as in the Y rows, from the factor, the x
                                    ' span and x1.
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                                ' Floor 2 fills the Data2X table through its own counter, using
                                ' the floor 1 layout.
                                Case 2
                                    ma.mh.Seino_KabeMaisuDataX(2) = ma.mh.Seino_KabeMaisuDataX(2) + 1
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 0) = ma.mh.CadData(Chk, 2)
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 7) = ma.mh.CadData(Chk, 1)
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 1) = ma.mh.CadData(Chk, 5)
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 2) = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing)
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 3) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) * 10) / 100
                                    ipj = Chk
                                    SetJuntaiKabeLabelText()
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 4) = JuntaiKabeLabelText
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                            End Select
                        Else
                            ' Here Og is the true length, truncated, so a line with dx 600 and dy
                            ' 800 gives 1000.
                            Og = Fix(Math.Sqrt((ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)) ^ 2 + (ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)) ^ 2))
                            If ma.mh.CadData(Chk, 9) > 1 Then
                                If Not (Og < 899 Or Og > 2001) Then
                                    ' An in-range partial-height oblique line jumps straight to
                                    ' the opening check and skips the length tests below.
                                    GoTo Jyunkabekeis
                                End If
                                If ma.mh.CadData(Chk, 8) = 1 Then
                                    ma.mh.KosiTarekabe1NChk = True
                                End If
                                If ma.mh.CadData(Chk, 8) = 2 Then
                                    ma.mh.KosiTarekabe2NChk = True
                                End If
                                GoTo kosikabeno
                            End If
                            If ma.mh.Miman900Chk = True Then
                                ' With Miman900Chk set, an oblique line of 599 or more goes
                                ' straight to the opening check and can be counted.
                                If Og >= 599 Then
                                    GoTo Jyunkabekeis
                                End If
                            End If
                            ' Without Miman900Chk, or with it when Og is below 599, a short
                            ' oblique line is counted only if DFRenkabe is set and Renkabe comes
                            ' back True.
                            If Og < 899 Then
                                If ma.mh.DFRenkabe = False Then
                                    If ma.mh.CadData(Chk, 8) = 1 Then
                                        ma.mh.JunTairyokukabe1NChk = True
                                    End If
                                    If ma.mh.CadData(Chk, 8) = 2 Then
                                        ma.mh.JunTairyokukabe2NChk = True
                                    End If
                                    GoTo kosikabeno

                                Else
                                    ' RenkabeChk2 receives the same seven values as for the other
                                    ' two directions.
                                    ma.mh.RenkabeDATAChk(0) = ma.mh.CadData(Chk, 0)
                                    ma.mh.RenkabeDATAChk(1) = ma.mh.CadData(Chk, 1)
                                    ma.mh.RenkabeDATAChk(2) = ma.mh.CadData(Chk, 2)
                                    ma.mh.RenkabeDATAChk(3) = ma.mh.CadData(Chk, 3)
                                    ma.mh.RenkabeDATAChk(4) = ma.mh.CadData(Chk, 4)
                                    ma.mh.RenkabeDATAChk(5) = ma.mh.CadData(Chk, 8)
                                    ma.mh.RenkabeDATAChk(6) = ma.mh.CadData(Chk, 12)
                                    ma.mh.RenkabeChk2()

                                    ' A False Renkabe raises the N quasi flag for floor 1 or 2 and
                                    ' skips the line.
                                    If ma.mh.Renkabe = False Then
                                        If ma.mh.CadData(Chk, 8) = 1 Then
                                            ma.mh.JunTairyokukabe1NChk = True
                                        End If
                                        If ma.mh.CadData(Chk, 8) = 2 Then
                                            ma.mh.JunTairyokukabe2NChk = True
                                        End If
                                        GoTo kosikabeno
                                    End If
                                End If
                            End If

' This label is reached by the jumps from the range and Miman900Chk tests, or by falling through
' after the short-wall test.
Jyunkabekeis:
                            If ma.mh.CadData(Chk, 9) > 1 Then
                                ma.mh.JunkabeDATAChk(0) = ma.mh.CadData(Chk, 0)
                                ma.mh.JunkabeDATAChk(1) = ma.mh.CadData(Chk, 1)
                                ma.mh.JunkabeDATAChk(2) = ma.mh.CadData(Chk, 2)
                                ma.mh.JunkabeDATAChk(3) = ma.mh.CadData(Chk, 3)
                                ma.mh.JunkabeDATAChk(4) = ma.mh.CadData(Chk, 4)
                                ma.mh.JunkabeDATAChk(5) = ma.mh.CadData(Chk, 8)
                                ma.mh.JunkabeDATAChk(6) = ma.mh.CadData(Chk, 12)
                                ma.mh.JunkabeDATAChk(7) = ma.mh.CadData(Chk, 9)
                                ' A False KaikokabeKeisanChk raises the N partial-height flag, and
                                ' the oblique line adds nothing in either direction.
                                ma.mh.KaikokabeTairyokuChk()
                                If ma.mh.KaikokabeKeisanChk = False Then
                                    If ma.mh.CadData(Chk, 8) = 1 Then
                                        ma.mh.KosiTarekabe1NChk = True
                                    End If
                                    If ma.mh.CadData(Chk, 8) = 2 Then
                                        ma.mh.KosiTarekabe2NChk = True
                                    End If
                                    GoTo kosikabeno
                                End If
                            End If

                            ' Xm works out to dx² / Og, a share of the length. With dx 600 and dy
                            ' 800, Og is 1000, Xm is 360 and Ym is 640, so Xm + Ym equals Og up to
                            ' truncation.
                            Xm = Fix(Og * ((ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)) / Og) ^ 2)
                            ' With dy 800 and Og 1000, this gives Fix(1000 * 0.64) = 640.
                            Ym = Fix(Og * ((ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)) / Og) ^ 2)

                            ' An oblique line adds to a direction only when its span in that
                            ' direction reaches NanameGosa. A line lying close to one axis
                            ' therefore counts in one direction only.
                            If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) >= ma.mh.NanameGosa Then
                                ' The X share uses Xm rather than the full length. Factor 1.5 with
                                ' Xm 360 adds Fix(5400) / 100 = 54.
                                KabeRyoX(ma.mh.CadData(Chk, 8)) = KabeRyoX(ma.mh.CadData(Chk, 8)) + (Fix((ma.mh.CadData(Chk, 5) * Xm) * 10) / 100)
                            End If
                            If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) >= ma.mh.NanameGosa Then
                                ' Likewise, factor 1.5 with Ym 640 adds 96 to the floor's Y
                                ' amount.
                                KabeRyoY(ma.mh.CadData(Chk, 8)) = KabeRyoY(ma.mh.CadData(Chk, 8)) + (Fix((ma.mh.CadData(Chk, 5) * Ym) * 10) / 100)
                            End If

                            ' A centre is refreshed only for a direction that received an amount
                            ' from this line, so a line whose x span is short leaves Seino_GosinY
                            ' unchanged.
                            If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) >= ma.mh.NanameGosa Then
                                If ma.mh.SumKabeRyo50upX(ma.mh.CadData(Chk, 8)) > ma.mh.SumKabeRyoX(ma.mh.CadData(Chk, 8)) Then
                                    ma.mh.Seino_GosinY(ma.mh.CadData(Chk, 8)) = Fix(Rux(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyo50upX(ma.mh.CadData(Chk, 8)) + KabeRyoX(ma.mh.CadData(Chk, 8))))
                                Else
                                    ma.mh.Seino_GosinY(ma.mh.CadData(Chk, 8)) = Fix(Rux(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyoX(ma.mh.CadData(Chk, 8)) + KabeRyoX(ma.mh.CadData(Chk, 8))))
                                End If
                            End If
                            ' The X coordinate of the centre is refreshed from Ruy and the Y
                            ' amounts under the same span test.
                            If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) >= ma.mh.NanameGosa Then
                                If ma.mh.SumKabeRyo50upY(ma.mh.CadData(Chk, 8)) > ma.mh.SumKabeRyoY(ma.mh.CadData(Chk, 8)) Then
                                    ma.mh.Seino_GosinX(ma.mh.CadData(Chk, 8)) = Fix(Ruy(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyo50upY(ma.mh.CadData(Chk, 8)) + KabeRyoY(ma.mh.CadData(Chk, 8))))
                                Else
                                    ma.mh.Seino_GosinX(ma.mh.CadData(Chk, 8)) = Fix(Ruy(ma.mh.CadData(Chk, 8)) / (ma.mh.SumKabeRyoY(ma.mh.CadData(Chk, 8)) + KabeRyoY(ma.mh.CadData(Chk, 8))))
                                End If
                            End If

                            If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) >= ma.mh.NanameGosa Then
                                ' The +0.1 before Fix lifts a product such as 129.9999, from an
                                ' inexact 1.3, up to 130. Without it the total would drop by 0.01.
                                ma.mh.Seino_JUNKabeRyoY(ma.mh.CadData(Chk, 8)) = Fix((KabeRyoY(ma.mh.CadData(Chk, 8)) * 100) + 0.1) / 100
                            End If
                            ' The X total gets the same +0.1 guard before truncation as the Y
                            ' total.
                            If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) >= ma.mh.NanameGosa Then
                                ma.mh.Seino_JUNKabeRyoX(ma.mh.CadData(Chk, 8)) = Fix((KabeRyoX(ma.mh.CadData(Chk, 8)) * 100) + 0.1) / 100
                            End If

                            ' This overwrites column 14 of the CAD line with the amount of its
                            ' larger component. For example, factor 1.5 with Ym 640 gives
                            ' Fix(9600) / 100 = 96.
                            If Xm >= Ym Then
                                ' Ties go to Xm. Column 14 is written on the CAD line itself, so
                                ' the value remains after this routine returns.
                                ma.mh.CadData(Chk, 14) = Fix(ma.mh.CadData(Chk, 5) * Xm * 10) / 100
                            Else
                                ma.mh.CadData(Chk, 14) = Fix(ma.mh.CadData(Chk, 5) * Ym * 10) / 100
                            End If
                            ' One oblique line can produce both a Y row and an X row. Column 9 = 1
                            ' marks rows that come from oblique lines. The Y row is skipped when
                            ' the x span is below NanameGosa, and the X row when the y span is.
                            Select Case ma.mh.CadData(Chk, 8)
                                Case 1
                                    ' This GoTo skips only the Y row, and the X row test at
                                    ' Jyunkabekeisny still runs.
                                    If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) < ma.mh.NanameGosa Then GoTo Jyunkabekeisny
                                    ma.mh.Seino_KabeMaisuDataY(1) = ma.mh.Seino_KabeMaisuDataY(1) + 1
                                    ' Oblique rows store the line's midpoint. A line from (0, 0)
                                    ' to (600, 800) gives 300 in column 0 and 400 in column 7.
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 0) = (ma.mh.CadData(Chk, 3) + ma.mh.CadData(Chk, 1)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 7) = (ma.mh.CadData(Chk, 4) + ma.mh.CadData(Chk, 2)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 1) = ma.mh.CadData(Chk, 5)
                                    ' Column 2 holds Ym, and column 3 holds the amount for Ym
                                    ' rather than for the full length.
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 2) = Ym
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 3) = Fix(ma.mh.CadData(Chk, 5) * Ym * 10) / 100
                                    ipj = Chk
                                    SetJuntaiKabeLabelText()
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 4) = JuntaiKabeLabelText
                                    ' Column 8 uses the full y span from the late-bound Math
                                    ' member, not Ym, multiplied by x1.
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                                    ma.mh.Seino_KabeSyuturyokuData1Y(ma.mh.Seino_KabeMaisuDataY(1), 9) = 1

Jyunkabekeisny:
                                    ' When the y span is short, the line ends here at kosikabeno
                                    ' and no X row is written.
                                    If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) < ma.mh.NanameGosa Then GoTo kosikabeno
                                    ma.mh.Seino_KabeMaisuDataX(1) = ma.mh.Seino_KabeMaisuDataX(1) + 1
                                    ' The X row swaps the midpoint columns, putting the y midpoint
                                    ' in column 0 as the horizontal rows do.
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 0) = (ma.mh.CadData(Chk, 4) + ma.mh.CadData(Chk, 2)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 7) = (ma.mh.CadData(Chk, 3) + ma.mh.CadData(Chk, 1)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 1) = ma.mh.CadData(Chk, 5)
                                    ' Column 2 holds Xm, and column 3 holds its amount.
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 2) = Xm
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 3) = Fix(ma.mh.CadData(Chk, 5) * Xm * 10) / 100
                                    ipj = Chk
                                    SetJuntaiKabeLabelText()
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 4) = JuntaiKabeLabelText
                                    ' Column 8 uses the full x span and x1.
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                                    ma.mh.Seino_KabeSyuturyokuData1X(ma.mh.Seino_KabeMaisuDataX(1), 9) = 1
                                ' Floor 2 repeats the same two-row logic with its own tables and
                                ' counters.
                                Case 2
                                    If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) < ma.mh.NanameGosa Then GoTo Jyunkabekeisn
                                    ma.mh.Seino_KabeMaisuDataY(2) = ma.mh.Seino_KabeMaisuDataY(2) + 1
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 0) = (ma.mh.CadData(Chk, 3) + ma.mh.CadData(Chk, 1)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 7) = (ma.mh.CadData(Chk, 4) + ma.mh.CadData(Chk, 2)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 1) = ma.mh.CadData(Chk, 5)
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 2) = Ym
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 3) = Fix(ma.mh.CadData(Chk, 5) * Ym * 10) / 100
                                    ipj = Chk
                                    SetJuntaiKabeLabelText()
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 4) = JuntaiKabeLabelText
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                                    ma.mh.Seino_KabeSyuturyokuData2Y(ma.mh.Seino_KabeMaisuDataY(2), 9) = 1

Jyunkabekeisn:
                                    ' As on floor 1, a short y span ends the line without an X
                                    ' row.
                                    If NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 4) - ma.mh.CadData(Chk, 2)}, Nothing, Nothing, Nothing) < ma.mh.NanameGosa Then GoTo kosikabeno
                                    ma.mh.Seino_KabeMaisuDataX(2) = ma.mh.Seino_KabeMaisuDataX(2) + 1
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 0) = (ma.mh.CadData(Chk, 4) + ma.mh.CadData(Chk, 2)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 7) = (ma.mh.CadData(Chk, 3) + ma.mh.CadData(Chk, 1)) / 2
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 1) = ma.mh.CadData(Chk, 5)
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 2) = Xm
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 3) = Fix(ma.mh.CadData(Chk, 5) * Xm * 10) / 100
                                    ipj = Chk
                                    SetJuntaiKabeLabelText()
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 4) = JuntaiKabeLabelText
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 8) = Fix(ma.mh.CadData(Chk, 5) * NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(Chk, 3) - ma.mh.CadData(Chk, 1)}, Nothing, Nothing, Nothing) * ma.mh.CadData(Chk, 1) / 10) / 1000
                                    ma.mh.Seino_KabeSyuturyokuData2X(ma.mh.Seino_KabeMaisuDataX(2), 9) = 1
                            End Select
                        End If
                    End If
                End If
' Every line ends here. A line skipped by a GoTo leaves KabeRyoX, KabeRyoY and the Seino_ totals
' as they were.
kosikabeno:
            Next Chk

            ' Each floor total is the base SumKabeRyoX1 or SumKabeRyoY1 plus the added amount.
            ' Only floors 1 and 2 are summed, so floor 3 keeps the zero set at the start.
            For Chk = 1 To 2
                ' Floors 0 and 3 are left at the zero set at the start.
                ma.mh.Seino_SumKabeRyoX(Chk) = ma.mh.SumKabeRyoX1(Chk) + ma.mh.Seino_JUNKabeRyoX(Chk)
                ma.mh.Seino_SumKabeRyoY(Chk) = ma.mh.SumKabeRyoY1(Chk) + ma.mh.Seino_JUNKabeRyoY(Chk)
                ' The 50up sums are copied unchanged, because the added walls are not included in
                ' them.
                ma.mh.Seino_SumKabeRyo50upX(Chk) = ma.mh.SumKabeRyo50upX(Chk)
                ma.mh.Seino_SumKabeRyo50upY(Chk) = ma.mh.SumKabeRyo50upY(Chk)
            Next Chk

            ListBox2.Items.Clear()

            ' ListBox2 serves as a buffer here. Each row is joined into one text item and parsed
            ' back below, so the stored row order becomes ListBox2's item order. Columns 0 and 7
            ' get +200000 so that any coordinate above -200000 is written without a minus sign.
            For Chk = 1 To ma.mh.Seino_KabeMaisuDataY(1)
                ' Fields are written in the order of columns 0, 7, 1, 2, 3, 4 and 9, joined by
                ' ma.ml.lnb(). The parser below reads them back in the same order.
                ListBox2.Items.Add((ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 0) + 200000) & ma.ml.lnb() & (ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 7) + 200000) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 1) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 2) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 3) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 4) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 9))
            Next Chk

            Chk3 = 0
            Chk4 = 0

            ' ListBox items are numbered from 0 while table rows start at 1, so the item index is
            ' Chk - 1.
            For Chk = 1 To ma.mh.Seino_KabeMaisuDataY(1)
                FlName = ListBox2.Items(Chk - 1).ToString
                ' Each field is cut at the first ma.ml.lnb() separator. If a field lacks its
                ' separator, InStr returns 0 and Strings.Left receives -1, which throws. The last
                ' field, column 9, is taken whole.
                ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 0) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                ' Mid from InStr + 1 drops the field and one character after it, so the next field
                ' starts right after a one-character separator.
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 7) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ' Columns 1 to 3 are the factor, the span and the amount.
                For Chk2 = 1 To 3
                    ma.mh.Seino_KabeSyuturyokuData1Y(Chk, Chk2) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                    FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                Next Chk2
                ' Columns 4 and 9 come back as text. Columns 0, 7 and 1 to 3 go through Val, which
                ' reads only the leading numeric part of the field.
                ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 4) = Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1)
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ' Whatever is left after the sixth separator becomes column 9, so the row stores
                ' its 0 or 1 marker here as text.
                ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 9) = FlName
                ' Only column 0 has the 200000 offset removed here.
                ma.mh.Seino_KabeSyuturyokuData1Y(Chk, 0) -= 200000
            Next Chk


            ListBox2.Items.Clear()
            ' The floor 1 X rows are written in order and read back in reverse below.
            For Chk = 1 To ma.mh.Seino_KabeMaisuDataX(1)
                ListBox2.Items.Add((ma.mh.Seino_KabeSyuturyokuData1X(Chk, 0) + 200000) & ma.ml.lnb() & (ma.mh.Seino_KabeSyuturyokuData1X(Chk, 7) + 200000) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1X(Chk, 1) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1X(Chk, 2) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1X(Chk, 3) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1X(Chk, 4) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData1X(Chk, 9))
            Next Chk

            Chk3 = 0
            Chk4 = 0

            For Chk = 1 To ma.mh.Seino_KabeMaisuDataX(1)
                ' X rows are read from the last ListBox2 item back to the first, so they are
                ' stored in reverse item order, unlike the Y rows.
                FlName = ListBox2.Items(ma.mh.Seino_KabeMaisuDataX(1) - Chk).ToString
                ' Parsing follows the same field order as for the Y rows.
                ma.mh.Seino_KabeSyuturyokuData1X(Chk, 0) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ma.mh.Seino_KabeSyuturyokuData1X(Chk, 7) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                For Chk2 = 1 To 3
                    ma.mh.Seino_KabeSyuturyokuData1X(Chk, Chk2) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                    FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                Next Chk2
                ma.mh.Seino_KabeSyuturyokuData1X(Chk, 4) = Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1)
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ma.mh.Seino_KabeSyuturyokuData1X(Chk, 9) = FlName
                ma.mh.Seino_KabeSyuturyokuData1X(Chk, 0) -= 200000
            Next Chk

            ListBox2.Items.Clear()
            ' The floor 2 Y rows make the same round trip through ListBox2 and keep their order.
            For Chk = 1 To ma.mh.Seino_KabeMaisuDataY(2)
                ListBox2.Items.Add((ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 0) + 200000) & ma.ml.lnb() & (ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 7) + 200000) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 1) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 2) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 3) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 4) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 9))
            Next Chk

            Chk3 = 0
            Chk4 = 0

            ' Items are read in order, as for the floor 1 Y rows.
            For Chk = 1 To ma.mh.Seino_KabeMaisuDataY(2)
                FlName = ListBox2.Items(Chk - 1).ToString
                ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 0) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 7) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                For Chk2 = 1 To 3
                    ma.mh.Seino_KabeSyuturyokuData2Y(Chk, Chk2) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                    FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                Next Chk2
                ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 4) = Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1)
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 9) = FlName
                ma.mh.Seino_KabeSyuturyokuData2Y(Chk, 0) -= 200000
            Next Chk

            ListBox2.Items.Clear()
            ' The floor 2 X rows make the same round trip through ListBox2.
            For Chk = 1 To ma.mh.Seino_KabeMaisuDataX(2)
                ListBox2.Items.Add((ma.mh.Seino_KabeSyuturyokuData2X(Chk, 0) + 200000) & ma.ml.lnb() & (ma.mh.Seino_KabeSyuturyokuData2X(Chk, 7) + 200000) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2X(Chk, 1) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2X(Chk, 2) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2X(Chk, 3) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2X(Chk, 4) & ma.ml.lnb() & ma.mh.Seino_KabeSyuturyokuData2X(Chk, 9))
            Next Chk

            Chk3 = 0
            Chk4 = 0

            ' Items are read from the last one back, as for the floor 1 X rows.
            For Chk = 1 To ma.mh.Seino_KabeMaisuDataX(2)
                FlName = ListBox2.Items(ma.mh.Seino_KabeMaisuDataX(2) - Chk).ToString
                ma.mh.Seino_KabeSyuturyokuData2X(Chk, 0) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ma.mh.Seino_KabeSyuturyokuData2X(Chk, 7) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                For Chk2 = 1 To 3
                    ma.mh.Seino_KabeSyuturyokuData2X(Chk, Chk2) = Val(Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1))
                    FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                Next Chk2
                ma.mh.Seino_KabeSyuturyokuData2X(Chk, 4) = Strings.Left(FlName, InStr(FlName, ma.ml.lnb()) - 1)
                FlName = Mid(FlName, InStr(FlName, ma.ml.lnb()) + 1)
                ma.mh.Seino_KabeSyuturyokuData2X(Chk, 9) = FlName
                ma.mh.Seino_KabeSyuturyokuData2X(Chk, 0) -= 200000
            Next Chk

            ' Floors 1 to 3 are processed here, although only floors 1 and 2 received added
            ' totals. Floor 3 has zero sums and therefore gets radius 0.
            For Chk2 = 1 To 3
                ' Because Rux and Ruy came from SumKabeKryoriX and SumKabeKryoriY, the Seino_
                ' copies equal the base sums.
                ma.mh.Seino_SumKabeKryoriX(Chk2) = Rux(Chk2)
                ma.mh.Seino_SumKabeKryoriY(Chk2) = Ruy(Chk2)
                ' 5000 is the allowed distance kept when a floor's radius is 0.
                ma.mh.Seino_KyoyoHensinKyoriX(Chk2) = 5000
                ma.mh.Seino_KyoyoHensinKyoriY(Chk2) = 5000

                ' The elastic radius is Fix(Sqrt((NejiriX + NejiriY) / amount)), using the 50up
                ' sum when it is larger. For example, 4,000,000,000 / 250 = 16,000,000, giving
                ' 4000. A zero amount gives a radius of 0 and avoids dividing by zero.
                If ma.mh.Seino_SumKabeRyoX(Chk2) = 0 Then
                    ma.mh.Seino_DanryokuHankeiX(Chk2) = 0
                Else
                    ' Whichever of the 50up sum and the total is larger becomes the divisor.
                    If ma.mh.Seino_SumKabeRyo50upX(Chk2) > ma.mh.Seino_SumKabeRyoX(Chk2) Then
                        ma.mh.Seino_DanryokuHankeiX(Chk2) = Fix(Math.Sqrt((ma.mh.Seino_SumKabeNejiriX(Chk2) + ma.mh.Seino_SumKabeNejiriY(Chk2)) / ma.mh.Seino_SumKabeRyo50upX(Chk2)))
                    Else
                        ma.mh.Seino_DanryokuHankeiX(Chk2) = Fix(Math.Sqrt((ma.mh.Seino_SumKabeNejiriX(Chk2) + ma.mh.Seino_SumKabeNejiriY(Chk2)) / ma.mh.Seino_SumKabeRyoX(Chk2)))
                    End If
                End If

                ' The Y radius follows the same rule with the Y totals, and its numerator is the
                ' same sum of the two torsion terms.
                If ma.mh.Seino_SumKabeRyoY(Chk2) = 0 Then
                    ma.mh.Seino_DanryokuHankeiY(Chk2) = 0
                Else
                    If ma.mh.Seino_SumKabeRyo50upY(Chk2) > ma.mh.Seino_SumKabeRyoY(Chk2) Then
                        ma.mh.Seino_DanryokuHankeiY(Chk2) = Fix(Math.Sqrt((ma.mh.Seino_SumKabeNejiriY(Chk2) + ma.mh.Seino_SumKabeNejiriX(Chk2)) / ma.mh.Seino_SumKabeRyo50upY(Chk2)))
                    Else
                        ma.mh.Seino_DanryokuHankeiY(Chk2) = Fix(Math.Sqrt((ma.mh.Seino_SumKabeNejiriY(Chk2) + ma.mh.Seino_SumKabeNejiriX(Chk2)) / ma.mh.Seino_SumKabeRyoY(Chk2)))
                    End If

                End If

                ' The X-direction eccentric distance compares the Y coordinates of the centre of
                ' rigidity and of JusinY. It goes through the same late-bound Math member.
                ma.mh.Seino_HensinKyoriX(Chk2) = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.Seino_GosinY(Chk2) - ma.mh.JusinY(Chk2)}, Nothing, Nothing, Nothing)
                ' The Y-direction distance compares the X coordinates of the centre and of JusinX.
                ma.mh.Seino_HensinKyoriY(Chk2) = NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.Seino_GosinX(Chk2) - ma.mh.JusinX(Chk2)}, Nothing, Nothing, Nothing)

                ' When the radius is 0, the ratio divides by the width MaxWidthY2 - MaxWidthY1
                ' instead, and a zero width gives a ratio of 0. In that case the allowed distance
                ' stays at 5000.
                If ma.mh.Seino_DanryokuHankeiX(Chk2) = 0 Then
                    ' Only the zero-width case avoids the division here, and the allowed distance
                    ' stays at 5000.
                    If ma.mh.MaxWidthY2(Chk2) - ma.mh.MaxWidthY1(Chk2) = 0 Then
                        ma.mh.Seino_HensinRituX(Chk2) = 0
                    Else
                        ' For example, a distance of 600 over a width of 12000 gives Fix(50) /
                        ' 1000 = 0.05.
                        ma.mh.Seino_HensinRituX(Chk2) = Fix((ma.mh.Seino_HensinKyoriX(Chk2) * 1000) / (ma.mh.MaxWidthY2(Chk2) - ma.mh.MaxWidthY1(Chk2))) / 1000
                    End If
                Else
                    ' The ratio is truncated to three decimals. For example, 600 over 4000 gives
                    ' Fix(150) / 1000 = 0.15. The allowed distance becomes KyoyoHensinRitu times
                    ' the radius, truncated.
                    ma.mh.Seino_HensinRituX(Chk2) = Fix((ma.mh.Seino_HensinKyoriX(Chk2) * 1000) / ma.mh.Seino_DanryokuHankeiX(Chk2)) / 1000
                    ' For example, KyoyoHensinRitu 0.3 with radius 4000 gives 1200.
                    ma.mh.Seino_KyoyoHensinKyoriX(Chk2) = Fix(ma.mh.KyoyoHensinRitu * ma.mh.Seino_DanryokuHankeiX(Chk2))
                End If

                ' The Y ratio mirrors the X ratio and divides by the width MaxWidthX2 - MaxWidthX1
                ' when its radius is 0.
                If ma.mh.Seino_DanryokuHankeiY(Chk2) = 0 Then
                    If ma.mh.MaxWidthX2(Chk2) - ma.mh.MaxWidthX1(Chk2) = 0 Then
                        ma.mh.Seino_HensinRituY(Chk2) = 0
                    Else
                        ma.mh.Seino_HensinRituY(Chk2) = Fix((ma.mh.Seino_HensinKyoriY(Chk2) * 1000) / (ma.mh.MaxWidthX2(Chk2) - ma.mh.MaxWidthX1(Chk2))) / 1000
                    End If
                Else
                    ' This is truncated to three decimals, like the X ratio.
                    ma.mh.Seino_HensinRituY(Chk2) = Fix((ma.mh.Seino_HensinKyoriY(Chk2) * 1000) / ma.mh.Seino_DanryokuHankeiY(Chk2)) / 1000
                    ma.mh.Seino_KyoyoHensinKyoriY(Chk2) = Fix(ma.mh.KyoyoHensinRitu * ma.mh.Seino_DanryokuHankeiY(Chk2))
                End If
            Next Chk2
        End If

        ' This runs on every path after the totals have been rebuilt, so it sees the new Seino_
        ' values.
        CalcHituyoKabeRyo()
        SS.Dispose()

        ' Mode 5 returns after CalcHituyoKabeRyo() without touching the labels. Modes 1 and 9 both show the
        ' current floor's totals using the format from ma.ml.kfa().
        If ma.mh.WorkSentakuSyile = 5 Then Exit Sub
        If ma.mh.WorkSentakuSyile = 1 Then
            ' Kaisu picks the floor, so floor 0 or 3 shows the zero left from the start.
            Label壁量Ｘ.Text = Format(ma.mh.Seino_SumKabeRyoX(ma.mh.Kaisu), ma.ml.kfa())
            Label壁量Ｙ.Text = Format(ma.mh.Seino_SumKabeRyoY(ma.mh.Kaisu), ma.ml.kfa())
        ElseIf ma.mh.WorkSentakuSyile = 9 Then
            ' Mode 9 shows the same two totals as mode 1. Any mode other than 1, 5 or 9 leaves the
            ' labels unchanged.
            Label壁量Ｘ.Text = Format(ma.mh.Seino_SumKabeRyoX(ma.mh.Kaisu), ma.ml.kfa())
            Label壁量Ｙ.Text = Format(ma.mh.Seino_SumKabeRyoY(ma.mh.Kaisu), ma.ml.kfa())
        End If
    End Sub


End Class
