' Builds per-storey, per-direction floor tables from the drawing records in CadData and the
' wall-line tables. It also unpacks text stored on floor sections into YukaBairituHojo1 and
' YukaBairituHojo2. YukaBairituSantei calls YukaBairituSanteiSen once for each of the four
' storey/direction tables, and each call clears its table first through YukaBairituSanteiClear. As
' a result, rows past the returned count hold zeros and empty strings. YukaBairituSanteiSen
' reaches HiutiSantei and YukaHaniSantei only through module variables. It sets HiutiMenseki,
' HiutiBangoIN, XWidth3, YWidth3 and SanteiKai just before each call, then reads HiutiBangoOUT,
' HiutiYukaBairitu, YukaBango, YukaGoseiBairitu and XWidth1/YWidth1 back right after.
' YukaBairituHojoSantei does not call any of the other methods here.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Fills the floor tables YukaBairituKeisan1X/1Y (storey 1) and 2X/2Y (storey 2, only when
    ''' Kaidate is not 0) from the wall-line tables that TairyokukabeSantei leaves, so it must run
    ''' after it. One row per wall line whose class (TairyokuKabeSen column 9) is 1 or 2, at most 21
    ''' rows; the counts go to YukaBairituCount1X/1Y/2X/2Y. Columns: 0 line id, 1 coordinate, 3
    ''' distance to the next wall line (column 10), 4 area of the floor sections (type 14) between
    ''' the two lines, 5 number of horizontal braces (type 12) between them, 6 area per brace, 7 and
    ''' 8 the specification number and multiplier from HiutiSantei, 16 and 20 the floor
    ''' compositions that YukaHaniSantei finds on the section's edges, and 27 the composition
    ''' multiplier weighted by width plus the brace multiplier.
    ''' </summary>
    Public Sub YukaBairituSantei()
        ' Storey 1 is always computed; each call clears its own table and returns how many rows it
        ' filled, so the stored count and the filled rows agree.
        YukaBairituCount1X = YukaBairituSanteiSen(1, 1, TairyokuKabeSen1X, KabeSenCount1X, YukaBairituKeisan1X)
        YukaBairituCount1Y = YukaBairituSanteiSen(1, 2, TairyokuKabeSen1Y, KabeSenCount1Y, YukaBairituKeisan1Y)
        ' The storey-2 counts and tables are reset before the Kaidate test, so a single-storey run
        ' leaves them empty rather than keeping whatever an earlier call left there.
        YukaBairituCount2X = 0
        YukaBairituCount2Y = 0
        YukaBairituSanteiClear(YukaBairituKeisan2X)
        YukaBairituSanteiClear(YukaBairituKeisan2Y)
        If Kaidate = 0 Then Exit Sub
        YukaBairituCount2X = YukaBairituSanteiSen(2, 1, TairyokuKabeSen2X, KabeSenCount2X, YukaBairituKeisan2X)
        YukaBairituCount2Y = YukaBairituSanteiSen(2, 2, TairyokuKabeSen2Y, KabeSenCount2Y, YukaBairituKeisan2Y)
    End Sub

    ''' <summary>
    ''' Sets every cell of rows 0 to 20, columns 0 to 33, to 0, then makes columns 16 and 20 empty
    ''' strings because those two columns receive composition numbers as text. The table must
    ''' therefore have at least 21 rows and 34 columns.
    ''' </summary>
    Private Sub YukaBairituSanteiClear(ByVal Keisan(,) As Object)
        Dim i, n As Integer
        For i = 0 To 20
            For n = 0 To 33
                Keisan(i, n) = 0
            Next
            Keisan(i, 16) = ""
            Keisan(i, 20) = ""
        Next
    End Sub

    ''' <summary>
    ''' One storey (ClearJunTairyokuKabeHighlight, as in CadData column 8) and one direction: Hoko 1 for the X lines, whose
    ''' coordinate is a Y value, and 2 for the Y lines, whose coordinate is an X value. Floor
    ''' sections of kind Hoko (CadData column 6) are taken. Returns the number of rows filled.
    ''' </summary>
    Private Function YukaBairituSanteiSen(ByVal Kai As Integer, ByVal Hoko As Integer, ByVal Sen(,) As Object, ByVal SenCount As Object, ByVal Keisan(,) As Object) As Integer
        Dim i, k, n, r, Honsu, Saitai, First As Integer
        Dim c1, c2, Lo, Hi, SecLo, SecHi, P1, P2, Q1, Q2, Menseki, W0, W1, Gosei As Double
        Dim Found, SecFound As Boolean
        ' The columns across the lines are 2 and 4 (Y) for X lines and 1 and 3 (X) for Y lines;
        ' the columns along the lines are the other pair.
        Dim cA, cB, aA, aB As Integer
        ' For an X line (Hoko 1), cA/cB read the Y values of an edge's two ends, which are
        ' compared with the line coordinates. aA/aB read its X values, which give the extent along
        ' the line; for Y lines the roles swap.
        If Hoko = 1 Then
            cA = 2 : cB = 4 : aA = 1 : aB = 3
        Else
            cA = 1 : cB = 3 : aA = 2 : aB = 4
        End If

        ' Clearing first means that rows the loop never reaches, and the area, brace and
        ' composition columns of lines without a partner, stay 0 or empty.
        YukaBairituSanteiClear(Keisan)
        ' SanteiKai holds this storey for the whole pass, and it is set before HiutiSantei and
        ' YukaHaniSantei are called further down.
        SanteiKai = Kai
        r = 0
        ' Rows are filled in the wall-line table's own order. r advances once per line of class 1
        ' or 2 whether or not a partner is found, so row r and index i part ways as soon as a line
        ' of another class is skipped.
        For i = 0 To SenCount - 1
            If Sen(i, 9) = 1 Or Sen(i, 9) = 2 Then
                ' Row indexes run from 0 to 20; the 22nd qualifying line ends the loop, so at most
                ' 21 rows are returned even when more lines qualify.
                If r > 20 Then Exit For
                Keisan(r, 0) = Sen(i, 0)
                Keisan(r, 1) = Sen(i, 1)
                ' Column 3 copies the stored distance as it is, so it is filled even when no
                ' partner matches below.
                Keisan(r, 3) = Sen(i, 10)

                ' The partner is the wall line of class 1 or 2 at the column-10 distance that
                ' TairyokukabeSantei found, below this one for X lines and above it for Y lines,
                ' the way it searched. A line with no partner (0) keeps only its id, its
                ' coordinate and the distance.
                Found = False
                ' Val turns a missing or non-numeric distance into 0, so such a line does no
                ' search and keeps only columns 0, 1 and 3.
                If Val(Sen(i, 10)) > 0 Then
                    For k = 0 To SenCount - 1
                        If (Sen(k, 9) = 1 Or Sen(k, 9) = 2) And ((Hoko = 1 And Sen(k, 1) < Sen(i, 1)) Or (Hoko = 2 And Sen(k, 1) > Sen(i, 1))) Then
                            ' Coordinates are divided by 1000 before being compared with column
                            ' 10, within 0.0005. Example: lines at 5460 and 1820 differ by 3640,
                            ' giving 3.64, which matches a column-10 value of 3.64. The first line
                            ' in table order that matches is taken, not necessarily the nearest
                            ' one.
                            If Math.Abs(Math.Abs(Sen(i, 1) - Sen(k, 1)) / 1000 - Sen(i, 10)) < 0.0005 Then
                                c2 = Sen(k, 1)
                                Found = True
                                Exit For
                            End If
                        End If
                    Next
                End If

                If Found Then
                    c1 = Sen(i, 1)
                    ' Lo and Hi are the two line coordinates in ascending order, whichever way the
                    ' partner search went.
                    If c1 < c2 Then
                        Lo = c1 : Hi = c2
                    Else
                        Lo = c2 : Hi = c1
                    End If

                    ' Floor sections lying between the two lines: their areas (column 10 of their
                    ' first edge) are added up, and their edges parallel to the lines give the two
                    ' flanges, P at the lower coordinate and Q at the upper, over the full extent.
                    Menseki = 0
                    SecFound = False
                    P1 = 0 : P2 = 0 : Q1 = 0 : Q2 = 0
                    ' Each section number is handled on its own. A first pass over CadData finds
                    ' the section's extent across the lines from all its edges, and only sections
                    ' inside the band go on to the second pass.
                    For n = 1 To YukaKukakuCount
                        First = 0
                        SecLo = 0 : SecHi = 0
                        For k = 1 To LineCount
                            ' An edge belongs to section n when its type is 14 and its storey
                            ' (column 8), kind (column 6) and section number (column 9) all match.
                            ' SecLo and SecHi start from the first such edge, so the 0 defaults
                            ' never widen the extent.
                            If CadData(k, 0) = 14 And CadData(k, 8) = Kai And CadData(k, 6) = Hoko And CadData(k, 9) = n Then
                                If First = 0 Then
                                    First = k
                                    SecLo = Math.Min(CadData(k, cA), CadData(k, cB))
                                    SecHi = Math.Max(CadData(k, cA), CadData(k, cB))
                                Else
                                    SecLo = Math.Min(SecLo, Math.Min(CadData(k, cA), CadData(k, cB)))
                                    SecHi = Math.Max(SecHi, Math.Max(CadData(k, cA), CadData(k, cB)))
                                End If
                            End If
                        Next
                        ' A section counts when its whole extent lies between the lines, widened
                        ' by SakuzuGosa on each side. Example: with Lo 1820, Hi 5460 and a
                        ' tolerance of 1, a section spanning 1819.5 to 5460 is taken but one
                        ' reaching 5461.5 is not. The area is read once per section, from its
                        ' first edge in line order.
                        If First > 0 AndAlso SecLo >= Lo - SakuzuGosa AndAlso SecHi <= Hi + SakuzuGosa Then
                            Menseki = Menseki + Val(CadData(First, 10))
                            For k = 1 To LineCount
                                ' Only edges whose two ends share a cross coordinate feed the
                                ' bounds. P1/Q1 take the lowest and highest such coordinate, and
                                ' P2/Q2 the overall extent along the lines; all four accumulate
                                ' over every section taken for this pair, not per section.
                                If CadData(k, 0) = 14 And CadData(k, 8) = Kai And CadData(k, 6) = Hoko And CadData(k, 9) = n And CadData(k, cA) = CadData(k, cB) Then
                                    If Not SecFound Then
                                        P1 = CadData(k, cA) : Q1 = CadData(k, cA)
                                        P2 = Math.Min(CadData(k, aA), CadData(k, aB))
                                        Q2 = Math.Max(CadData(k, aA), CadData(k, aB))
                                        SecFound = True
                                    Else
                                        If CadData(k, cA) < P1 Then P1 = CadData(k, cA)
                                        If CadData(k, cA) > Q1 Then Q1 = CadData(k, cA)
                                        P2 = Math.Min(P2, Math.Min(CadData(k, aA), CadData(k, aB)))
                                        Q2 = Math.Max(Q2, Math.Max(CadData(k, aA), CadData(k, aB)))
                                    End If
                                End If
                            Next
                        End If
                    Next
                    ' With no section inside the band, Menseki stays 0, and the per-brace area
                    ' computed below is 0 as well.
                    Keisan(r, 4) = Menseki

                    ' Horizontal braces of this storey with both ends between the lines. The kind
                    ' that decides the specification is raised as zokuseihensyu does it: 0 or 3,
                    ' then 1 or 4, then 2, then 5.
                    Honsu = 0
                    Saitai = 0
                    For k = 1 To LineCount
                        If CadData(k, 0) = 12 And CadData(k, 8) = Kai Then
                            ' Brace ends are tested against Lo and Hi inclusively with no
                            ' SakuzuGosa allowance, unlike the sections above. Both ends' cross
                            ' coordinates must fall inside the band.
                            If Lo <= CadData(k, cA) And Lo <= CadData(k, cB) And Hi >= CadData(k, cA) And Hi >= CadData(k, cB) Then
                                Honsu = Honsu + 1
                                ' Example of the kind ranking: braces of kind 3, 1 and 0 in line
                                ' order give 3, then 1 (allowed over 3), while 0 is ignored,
                                ' leaving 1. A first kind outside 0 to 5 matches no branch and is
                                ' kept.
                                If Honsu = 1 Then
                                    Saitai = CadData(k, 9)
                                ElseIf Saitai = 0 Or Saitai = 3 Then
                                    If CadData(k, 9) = 1 Or CadData(k, 9) = 2 Or CadData(k, 9) = 4 Or CadData(k, 9) = 5 Then Saitai = CadData(k, 9)
                                ElseIf Saitai = 1 Or Saitai = 4 Then
                                    If CadData(k, 9) = 2 Or CadData(k, 9) = 5 Then Saitai = CadData(k, 9)
                                ElseIf Saitai = 2 Then
                                    If CadData(k, 9) = 5 Then Saitai = CadData(k, 9)
                                End If
                            End If
                        End If
                    Next
                    Keisan(r, 5) = Honsu
                    ' This is reset per row so that a row without braces adds 0 to column 27
                    ' instead of the previous row's brace multiplier; columns 6 to 8 then stay 0.
                    HiutiYukaBairitu = 0
                    If Honsu > 0 Then
                        ' Area per brace to one decimal, rounded as HiutiMensekiChk says (1 cuts,
                        ' 2 adds 0.51, otherwise 0.91), the same way zokuseihensyu shows it.
                        If HiutiMensekiChk = 1 Then
                            ' Example with Menseki 25 and 3 braces: 25*10/3 = 83.33. Setting 1
                            ' gives Fix(83.33)/10 = 8.3, setting 2 gives Fix(83.84)/10 = 8.3, and
                            ' any other setting gives Fix(84.24)/10 = 8.4.
                            HiutiMenseki = Fix(Menseki * 10 / Honsu) / 10
                        ElseIf HiutiMensekiChk = 2 Then
                            HiutiMenseki = Fix(Menseki * 10 / Honsu + 0.51) / 10
                        Else
                            HiutiMenseki = Fix(Menseki * 10 / Honsu + 0.91) / 10
                        End If
                        HiutiBangoIN = Saitai
                        HiutiSantei()
                        ' Column 6 takes HiutiMenseki as it stands after HiutiSantei returns, and
                        ' columns 7 and 8 take its outputs. They must be copied here, before the
                        ' next row's call overwrites them.
                        Keisan(r, 6) = HiutiMenseki
                        Keisan(r, 7) = HiutiBangoOUT
                        Keisan(r, 8) = HiutiYukaBairitu
                    End If

                    ' Floor compositions on the two flanges; YukaHaniSantei keeps the weaker one.
                    If SecFound AndAlso P1 <> Q1 Then
                        ' This block runs only when at least two distinct edge coordinates across
                        ' the lines were found; otherwise columns 16, 20 and 27 keep their cleared
                        ' values. All four slots are zeroed so that values left by the previous
                        ' row cannot reach this one.
                        For k = 0 To 3
                            YukaBango(k) = 0
                            YukaGoseiBairitu(k) = 0
                        Next
                        ' The four points form two segments along the lines: points 0 and 1 run
                        ' from P2 to Q2 at cross coordinate P1, and points 2 and 3 cover the same
                        ' span at Q1. Example for an X pair with P1 1820, Q1 5460, P2 0 and Q2
                        ' 7280: (0,1820)-(7280,1820) and (0,5460)-(7280,5460).
                        If Hoko = 1 Then
                            XWidth3(0) = P2 : XWidth3(1) = Q2 : YWidth3(0) = P1 : YWidth3(1) = P1
                            XWidth3(2) = P2 : XWidth3(3) = Q2 : YWidth3(2) = Q1 : YWidth3(3) = Q1
                        Else
                            YWidth3(0) = P2 : YWidth3(1) = Q2 : XWidth3(0) = P1 : XWidth3(1) = P1
                            YWidth3(2) = P2 : YWidth3(3) = Q2 : XWidth3(2) = Q1 : XWidth3(3) = Q1
                        End If
                        YukaHaniSantei()
                        ' A composition number of 0 leaves the column as the empty string set by
                        ' the clear.
                        If YukaBango(0) > 0 Then Keisan(r, 16) = CStr(YukaBango(0))
                        If YukaBango(1) > 0 Then Keisan(r, 20) = CStr(YukaBango(1))
                        ' W0 and W1 are the spans between entries 0 and 1, and between entries 2
                        ' and 3, of XWidth1 for X lines or YWidth1 for Y lines, as they stand
                        ' after YukaHaniSantei.
                        If Hoko = 1 Then
                            W0 = Math.Abs(XWidth1(0) - XWidth1(1))
                            W1 = Math.Abs(XWidth1(2) - XWidth1(3))
                        Else
                            W0 = Math.Abs(YWidth1(0) - YWidth1(1))
                            W1 = Math.Abs(YWidth1(2) - YWidth1(3))
                        End If
                        Gosei = 0
                        If W0 + W1 > 0 Then
                            ' This is the width-weighted mean of the two multipliers. Example: 2.0
                            ' over 3640 and 1.0 over 1820 give (7280 + 1820) / 5460 = 1.667. A
                            ' zero total width leaves Gosei at 0.
                            Gosei = (YukaGoseiBairitu(0) * W0 + YukaGoseiBairitu(1) * W1) / (W0 + W1)
                        End If
                        ' The sum is rounded half up to two decimals. Example: 1.667 plus a brace
                        ' multiplier of 0.5 gives Fix(216.67 + 0.5) / 100 = 2.17.
                        Keisan(r, 27) = Fix((Gosei + HiutiYukaBairitu) * 100 + 0.5) / 100
                    End If
                End If
                r = r + 1
            End If
        Next
        ' The returned r is the number of rows written, from 0 to 21.
        Return r
    End Function

    ''' <summary>
    ''' Unpacks the text in columns 12 to 15 of one CadData row per floor section into
    ''' YukaBairituHojo1 (storey 1) and YukaBairituHojo2 (storey 2), at most 20 rows per storey. In
    ''' each storey, sections of kind 1 (column 6) come first from the highest section number down,
    ''' then kind 2 from the lowest up.
    ''' </summary>
    Public Sub YukaBairituHojoSantei()
        Dim i, n, YukaCnt As Integer
        Dim TempStr As String = ""
        Dim TempStr1 As String = ""
        Dim Moji As String = ""
        '上段
        For i = 0 To 20
            ' Rows 0 to 20 and columns 0 to 30 are cleared. Rows are filled from index 1, so row 0
            ' always stays zero and each count equals the last filled row index.
            For n = 0 To 30
                YukaBairituHojo1(i, n) = 0
                YukaBairituHojo2(i, n) = 0
            Next
        Next
        YukaBaiHojoCount1 = 0
        YukaBaiHojoCount2 = 0
        YukaCnt = 0
        ' For each section, only the first matching CadData row in line order is used, because
        ' every path out of a match leaves the inner loop.
        For n = YukaKukakuCount To 1 Step -1
            For i = 1 To LineCount
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 1 And CadData(i, 8) = 1 Then
                    Moji = CadData(i, 14)
                    ' An entry whose field 14 is empty, equals kfb() or lacks khh takes no row.
                    If Moji = kfb() Or Moji = "" Or InStr(Moji, khh) = 0 Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        ' YukaCnt reaches 21 on the 21st qualifying section, and the jump skips
                        ' the rest of this pass. The kind-2 pass then starts above 20 and jumps
                        ' out on its first match, so kind-1 sections take precedence for the 20
                        ' rows.
                        If YukaCnt > 20 Then
                            GoTo EndTag1
                        End If
                        TempStr = CadData(i, 14)
                        ' Column 14 is split at its first khh. The part before it goes through Val
                        ' into column 1, and everything after it, untrimmed and including any
                        ' further khh, goes into column 0.
                        YukaBairituHojo1(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo1(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        ' When column 12 holds khh, it is cut into nine fields, each ending at the
                        ' next khh: the first goes through Val into column 2 and the next eight,
                        ' trimmed, into columns 3 to 10. The text therefore has to carry a khh
                        ' after its ninth field. Without khh, the whole text goes through Val into
                        ' column 2 and columns 3 to 10 stay 0.
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo1(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    ' An empty column 15, or one equal to kfb(), ends the match here after the row
                    ' was already counted, so columns 11 to 21 of that row stay 0.
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    ' Column-15 text without khh writes nothing, and column 13 of CadData is then
                    ' not read at all.
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        ' As with column 14, the first field lands in the higher column (12,
                        ' through Val) and the next, trimmed, in the lower one (11). That second
                        ' field also has to end with khh. CadData column 13 is then cut the same
                        ' way as column 12, into columns 13 to 21.
                        YukaBairituHojo1(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo1(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo1(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    ' Leaving after the first matching row keeps one entry per section, even when
                    ' several edges carry the same section number.
                    Exit For
                End If
            Next
        Next
EndTag1:
        ' Kind-2 sections continue the numbering where the kind-1 pass stopped, in the same
        ' storey-1 table.
        For n = 1 To YukaKukakuCount
            For i = 1 To LineCount
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 2 And CadData(i, 8) = 1 Then
                    Moji = CadData(i, 14)
                    If Moji = kfb() Or Moji = "" Or InStr(Moji, khh) = 0 Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        If YukaCnt > 20 Then
                            GoTo EndTag2
                        End If
                        TempStr = CadData(i, 14)
                        YukaBairituHojo1(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo1(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo1(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        YukaBairituHojo1(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo1(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo1(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo1(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo1(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
EndTag2:
        ' After a jump, YukaCnt can be 21 or 22; clamping makes the stored count match the 20
        ' filled rows.
        If YukaCnt > 20 Then YukaCnt = 20
        YukaBaiHojoCount1 = YukaCnt
        '下段
        If Kaidate = 0 Then Exit Sub
        YukaCnt = 0
        ' Storey 2 repeats the storey-1 passes for CadData column 8 = 2, writing into
        ' YukaBairituHojo2 with its own count starting again at 0.
        For n = YukaKukakuCount To 1 Step -1
            For i = 1 To LineCount
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 1 And CadData(i, 8) = 2 Then
                    Moji = CadData(i, 14)
                    If Moji = kfb() Or Moji = "" Or InStr(Moji, khh) = 0 Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        If YukaCnt > 20 Then
                            GoTo EndTag3
                        End If
                        TempStr = CadData(i, 14)
                        YukaBairituHojo2(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo2(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        YukaBairituHojo2(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo2(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
EndTag3:
        ' Kind-2 sections of storey 2 are visited in ascending order and continue the numbering
        ' left by the kind-1 pass.
        For n = 1 To YukaKukakuCount
            For i = 1 To LineCount
                If CadData(i, 9) = n And CadData(i, 0) = 14 And CadData(i, 6) = 2 And CadData(i, 8) = 2 Then
                    Moji = CadData(i, 14)
                    If Moji = kfb() Or Moji = "" Or InStr(Moji, khh) = 0 Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        YukaCnt = YukaCnt + 1
                        If YukaCnt > 20 Then
                            GoTo EndTag4
                        End If
                        TempStr = CadData(i, 14)
                        YukaBairituHojo2(YukaCnt, 1) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        YukaBairituHojo2(YukaCnt, 0) = Mid(TempStr, InStr(TempStr, khh) + 1)
                        TempStr1 = CadData(i, 12)
                        TempStr = CadData(i, 12)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 2) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 3) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 4) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 5) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 6) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 7) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 8) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 9) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 10) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 2) = Val(CadData(i, 12))
                        End If
                    End If
                    Moji = CadData(i, 15)
                    If Moji = kfb() Or Moji = "" Then
                        Exit For
                    End If
                    If InStr(Moji, khh) > 0 Then
                        TempStr = CadData(i, 15)
                        YukaBairituHojo2(YukaCnt, 12) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                        YukaBairituHojo2(YukaCnt, 11) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        TempStr1 = CadData(i, 13)
                        TempStr = CadData(i, 13)
                        If InStr(TempStr1, khh) > 0 Then
                            YukaBairituHojo2(YukaCnt, 13) = Val(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 14) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 15) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 16) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 17) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 18) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 19) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 20) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                            TempStr = Mid(TempStr, InStr(TempStr, khh) + 1)
                            YukaBairituHojo2(YukaCnt, 21) = Trim(Left(TempStr, InStr(TempStr, khh) - 1))
                        Else
                            YukaBairituHojo2(YukaCnt, 13) = Val(CadData(i, 13))
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
EndTag4:
        ' This is the same clamp as for storey 1, because the jumps can leave YukaCnt at 21 or 22.
        If YukaCnt > 20 Then YukaCnt = 20
        YukaBaiHojoCount2 = YukaCnt
    End Sub
End Module
End Namespace
