' Hit-tests the clicked point (ClickX, ClickY) against area, wall-length and partition line
' segments on the current floor (mh.Kaisu), then selects or deletes the line that is hit.
' PickNearestMensekiKabetyo and HitTestBunkatuLine use the same test with a radius that grows in
' steps. They report a hit as a 1-based row in PickedCadRow or mh.WWorkLine, where 0 means nothing
' was hit. Selection clears the mark column 9, writes 5 into the hit row's column 9 and loads the
' line's endpoints into WWxx1/WWyy1 and WWxx2/WWyy2. Deletion of wall-length and partition rows
' copies the row into the shared imz array, zeroes it, and then calls PackMensekiLineTables and
' sets TansenSakujoChk. The mode flags WorkSentakuSyile, iiu and HasiraHutanChk decide which table
' and which rows take part.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Finds the area or wall-length line nearest the point (ClickX, ClickY) on the current floor and
    ''' leaves its 1-based row number in PickedCadRow, or 0 when nothing is hit.
    ''' </summary>
    Private Sub PickNearestMensekiKabetyo()

        Dim xx As Double
        Dim yy As Double
        Dim asx As Double
        Dim ix, jj As Integer
        Dim degwork(4)
        Dim cnt As Integer
        Dim kx As Double

        Dim ax1, ax2, ax3 As Double
        Dim ay1, ay2, ay3 As Double
        Dim ax4 As Double

        Dim aa, bb, cc, dd, ee As Double
        Dim hh, sq, nnx, nny As Double
        Dim pp(1), qq(1)

        ' PickedCadRow is cleared first so that every early exit, including an unsupported mode or
        ' an empty table, reports no hit.
        PickedCadRow = 0
        ' ee must exceed this tolerance, so a zero-length line (bb = 0, cc = 0, ee = 0) never
        ' qualifies.
        kx = 1.0E-06
        xx = ClickX
        yy = ClickY

        ' Mode 12 searches areas and mode 13 searches wall lengths. Any other mode leaves cnt at 0
        ' and exits with PickedCadRow = 0.
        If mh.WorkSentakuSyile = 12 Then
            cnt = mh.MensekiCount '面積の数
        ElseIf mh.WorkSentakuSyile = 13 Then
            cnt = mh.KabetyoCount '壁長の数
        End If

        If cnt = 0 Then Exit Sub

        ' The search radius grows in steps of 10 up to Gosa, so the first line inside the smallest
        ' radius wins. If Gosa is below 10, no pass runs and PickedCadRow stays 0.
        For asx = 10 To mh.Gosa Step 10
            For ix = 0 To cnt - 1
                ' Columns 0, 1–2 and 4–5 hold the floor, the start point and the end point; column
                ' 3 is not read here.
                If mh.WorkSentakuSyile = 12 Then
                    degwork(0) = mh.MensekiData(ix, 0)
                    degwork(1) = mh.MensekiData(ix, 1)
                    degwork(2) = mh.MensekiData(ix, 2)
                    degwork(3) = mh.MensekiData(ix, 4)
                    degwork(4) = mh.MensekiData(ix, 5)
                ElseIf mh.WorkSentakuSyile = 13 Then
                    degwork(0) = mh.KabetyoData(ix, 0)
                    degwork(1) = mh.KabetyoData(ix, 1)
                    degwork(2) = mh.KabetyoData(ix, 2)
                    degwork(3) = mh.KabetyoData(ix, 4)
                    degwork(4) = mh.KabetyoData(ix, 5)
                End If
                ' Only rows whose column 0 equals the current floor mh.Kaisu are tested.
                If degwork(0) = mh.Kaisu Then
                    ax1 = degwork(1)
                    ay1 = degwork(2)
                    ax2 = degwork(3)
                    ay2 = degwork(4)
                    ' aa/ay3 is the line direction and bb its squared length; cc is the cross
                    ' product and dd the dot product of that direction with (click − start), so
                    ' cc^2/bb is the squared perpendicular distance from the click to the infinite
                    ' line.
                    aa = ax2 - ax1
                    ay3 = ay2 - ay1
                    bb = aa ^ 2 + ay3 ^ 2
                    ax3 = xx - ax1
                    ax4 = yy - ay1
                    cc = aa * ax4 - ay3 * ax3
                    dd = aa * ax3 + ay3 * ax4
                    ' ee > 0 exactly when that distance is below asx. Example: line (0,0)-(100,0),
                    ' click (50,15): bb = 10000, cc = 1500; at asx = 10, ee = 1,000,000 −
                    ' 2,250,000 < 0; at asx = 20, ee = 1,750,000, so the line is hit in the second
                    ' pass.
                    ee = asx ^ 2 * bb - cc ^ 2
                    If ee > kx Then
                        ' The distance test measures against the infinite line, so these checks
                        ' confine the click to the segment. Horizontal and vertical lines need the
                        ' click strictly between the end coordinates, so a click level with an
                        ' endpoint fails. Sloped lines allow a margin of 100 beyond the bounding
                        ' box on each axis.
                        If ay1 = ay2 Then
                            If ax1 <= ax2 And ax1 < xx And ax2 > xx Then
                                '　　ok
                            ElseIf ax1 >= ax2 And ax1 > xx And ax2 < xx Then
                                '　 ok
                            Else
                                GoTo lbl_ix_continue
                            End If
                        ElseIf ax1 = ax2 Then
                            If ay1 <= ay2 And ay1 < yy And ay2 > yy Then
                                '　　ok
                            ElseIf ay1 >= ay2 And ay1 > yy And ay2 < yy Then
                                '　　ok
                            Else
                                GoTo lbl_ix_continue
                            End If
                        Else
                            If ax1 <= ax2 And ax1 - 100 < xx And ax2 + 100 > xx Then
                                '　　ok
                            ElseIf ax1 >= ax2 And ax1 + 100 > xx And ax2 - 100 < xx Then
                                '　　ok
                            Else
                                GoTo lbl_ix_continue
                            End If
                            If ay1 <= ay2 And ay1 - 100 < yy And ay2 + 100 > yy Then
                                '　　ok
                            ElseIf ay1 >= ay2 And ay1 + 100 > yy And ay2 - 100 < yy Then
                                '　　ok
                            Else
                                GoTo lbl_ix_continue
                            End If
                        End If

                        ' Rows are scanned in order, so within one radius step the lowest-numbered
                        ' qualifying row is taken even if another row is nearer.
                        PickedCadRow = ix + 1
                        ' Leaves both loops at once; the label only exits.
                        GoTo lbl_wfbunkatu_kakari_end
                    End If
                End If
lbl_ix_continue:
            Next ix
        Next asx

lbl_wfbunkatu_kakari_end:
        Exit Sub


    End Sub

    ''' <summary>
    ''' Selects a wall-length line at the click. On a hit it marks the line and loads its ordered
    ''' endpoints. On a miss it sets SentakuZumiChk to False and beeps.
    ''' </summary>
    Private Sub SelectKabetyoLine()
        If mh.KabetyoCount = 0 Then Exit Sub
        GamenSaihyoji()
        ClearKabetyoMarks()
        ' PickNearestMensekiKabetyo chooses its table by mh.WorkSentakuSyile, and the row it
        ' returns is used below as a KabetyoData index.
        PickNearestMensekiKabetyo()
        If PickedCadRow = 0 Then
            mh.SentakuZumiChk = False
            System.Console.Beep()
            Exit Sub
        End If

        mh.SentakuZumiChk = True
        ' ClearKabetyoMarks has already cleared column 9 on every row, so only this line carries the mark 5.
        mh.KabetyoData(PickedCadRow - 1, 9) = 5
        mh.WWorkLine = PickedCadRow - 1

        ' The endpoints are stored with the smaller x first, keeping the start point first when x
        ' ties, and each y stays with its x. For example, stored (300,50)-(100,80) becomes WWxx1 =
        ' 100, WWyy1 = 80, WWxx2 = 300, WWyy2 = 50.
        If mh.KabetyoData(mh.WWorkLine, 1) <= mh.KabetyoData(mh.WWorkLine, 4) Then
            mh.WWxx1 = mh.KabetyoData(mh.WWorkLine, 1)
            mh.WWxx2 = mh.KabetyoData(mh.WWorkLine, 4)
            mh.WWyy1 = mh.KabetyoData(mh.WWorkLine, 2)
            mh.WWyy2 = mh.KabetyoData(mh.WWorkLine, 5)
        Else
            mh.WWxx1 = mh.KabetyoData(mh.WWorkLine, 4)
            mh.WWxx2 = mh.KabetyoData(mh.WWorkLine, 1)
            mh.WWyy1 = mh.KabetyoData(mh.WWorkLine, 5)
            mh.WWyy2 = mh.KabetyoData(mh.WWorkLine, 2)
        End If

        ' WWorkLine is 0-based while it indexes the row, then is left 1-based like PickedCadRow.
        mh.WWorkLine = mh.WWorkLine + 1

        GamenSaihyoji()

    End Sub

    ''' <summary>
    ''' Zeroes the mark column 9 of every wall-length row before GamenSaihyoji is called.
    ''' </summary>
    Private Sub ClearKabetyoMarks()
        Dim ix As Integer
        Dim reccount As Integer
        Dim tmpstr As String
        reccount = 0
        tmpstr = ""
        For ix = 0 To mh.KabetyoCount - 1
            mh.KabetyoData(ix, 9) = 0
        Next ix

        GamenSaihyoji()

    End Sub

    ''' <summary>
    ''' Only in wall-length mode (13) is the picked row touched: its columns 0–9 are copied into imz
    ''' row 1 and then zeroed.
    ''' </summary>
    Private Sub DeleteMensekiKabetyoLine()
        PickNearestMensekiKabetyo()
        If PickedCadRow > 0 Then
            If mh.WorkSentakuSyile = 13 Then
                Dim jj As Integer
                For jj = 0 To 9
                    imz(1, jj) = mh.KabetyoData(PickedCadRow - 1, jj)
                    mh.KabetyoData(PickedCadRow - 1, jj) = 0
                Next jj
            End If
            ' PickedCadRow is reset before PackMensekiLineTables runs and TansenSakujoChk is set;
            ' a miss only beeps.
            PickedCadRow = 0
            PackMensekiLineTables()
            mh.TansenSakujoChk = True
        Else
            System.Console.Beep()
        End If

    End Sub

    ''' <summary>
    ''' Selects a partition line at the click. On a hit it marks column 9 with 5, copies the type
    ''' column 7 into inn(4) and loads the ordered endpoints.
    ''' </summary>
    Private Sub SelectBunkatuLine()
        If mh.BunkatuCount = 0 Then Exit Sub
        GamenSaihyoji()
        ' ClearBunkatuMarks reads HasiraHutanChk before HitTestBunkatuLine resets it, so clearing the marks depends on the
        ' previous pick.
        ClearBunkatuMarks()
        HitTestBunkatuLine()
        If mh.WWorkLine = 0 Then
            mh.SentakuZumiChk = False
            System.Console.Beep()
            Exit Sub
        End If

        mh.SentakuZumiChk = True
        ' HitTestBunkatuLine sets HasiraHutanChk to 1 on every hit.
        If mh.HasiraHutanChk = 1 Then
            ' mh.WWorkLine − 1 is used because HitTestBunkatuLine reports a 1-based row.
            mh.BunkatuData(mh.WWorkLine - 1, 9) = 5
            inn(4) = mh.BunkatuData(mh.WWorkLine - 1, 7)
            ' Vertical lines (equal x) are ordered by ascending y and horizontal lines (equal y)
            ' by ascending x; sloped lines keep their stored order. Columns 1–2 and 3–4 are the
            ' two endpoints.
            If mh.BunkatuData(mh.WWorkLine - 1, 1) = mh.BunkatuData(mh.WWorkLine - 1, 3) Then
                If mh.BunkatuData(mh.WWorkLine - 1, 2) < mh.BunkatuData(mh.WWorkLine - 1, 4) Then
                    mh.WWxx1 = mh.BunkatuData(mh.WWorkLine - 1, 1)
                    mh.WWxx2 = mh.BunkatuData(mh.WWorkLine - 1, 3)
                    mh.WWyy1 = mh.BunkatuData(mh.WWorkLine - 1, 2)
                    mh.WWyy2 = mh.BunkatuData(mh.WWorkLine - 1, 4)
                Else
                    mh.WWxx1 = mh.BunkatuData(mh.WWorkLine - 1, 3)
                    mh.WWxx2 = mh.BunkatuData(mh.WWorkLine - 1, 1)
                    mh.WWyy1 = mh.BunkatuData(mh.WWorkLine - 1, 4)
                    mh.WWyy2 = mh.BunkatuData(mh.WWorkLine - 1, 2)
                End If
            ElseIf mh.BunkatuData(mh.WWorkLine - 1, 2) = mh.BunkatuData(mh.WWorkLine - 1, 4) Then
                If mh.BunkatuData(mh.WWorkLine - 1, 1) < mh.BunkatuData(mh.WWorkLine - 1, 3) Then
                    mh.WWxx1 = mh.BunkatuData(mh.WWorkLine - 1, 1)
                    mh.WWxx2 = mh.BunkatuData(mh.WWorkLine - 1, 3)
                    mh.WWyy1 = mh.BunkatuData(mh.WWorkLine - 1, 2)
                    mh.WWyy2 = mh.BunkatuData(mh.WWorkLine - 1, 4)
                Else
                    mh.WWxx1 = mh.BunkatuData(mh.WWorkLine - 1, 3)
                    mh.WWxx2 = mh.BunkatuData(mh.WWorkLine - 1, 1)
                    mh.WWyy1 = mh.BunkatuData(mh.WWorkLine - 1, 4)
                    mh.WWyy2 = mh.BunkatuData(mh.WWorkLine - 1, 2)
                End If
            Else
                mh.WWxx1 = mh.BunkatuData(mh.WWorkLine - 1, 1)
                mh.WWxx2 = mh.BunkatuData(mh.WWorkLine - 1, 3)
                mh.WWyy1 = mh.BunkatuData(mh.WWorkLine - 1, 2)
                mh.WWyy2 = mh.BunkatuData(mh.WWorkLine - 1, 4)
            End If
        ElseIf mh.HasiraHutanChk = 3 Then
        End If

        GamenSaihyoji()

    End Sub

    Private Sub ClearBunkatuMarks()
        Dim ix As Integer
        Dim reccount As Integer
        Dim tmpstr As String
        reccount = 0
        tmpstr = ""
        ' Marks in column 9 are cleared only when HasiraHutanChk is 1; any other value keeps them.
        If mh.HasiraHutanChk = 1 Then
            For ix = 0 To mh.BunkatuCount - 1
                mh.BunkatuData(ix, 9) = 0
            Next ix
        ElseIf mh.HasiraHutanChk = 3 Then

        End If
        GamenSaihyoji()

    End Sub

    Private Sub DeleteBunkatuLine()
        ' FindBunkatuLineByHutanMode supplies mh.WWorkLine and mh.HasiraHutanChk, which decide
        ' whether anything is deleted and which table is searched.
        FindBunkatuLineByHutanMode()

        If mh.WWorkLine > 0 Then
            Dim ix, jx, kx, jj As Integer
            ' In modes 1 and 2 the row is found by matching columns 0–4 (floor and both endpoints)
            ' of imz row WWorkLine − 1 against partition rows whose type column 7 equals the mode.
            ' The first match is copied into imz row 1 and zeroed.
            If mh.HasiraHutanChk = 1 Then
                If mh.BunkatuCount > 0 Then
                    For ix = 0 To mh.BunkatuCount - 1
                        If mh.BunkatuData(ix, 7) = 1 Then
                            If imz(mh.WWorkLine - 1, 0) = mh.BunkatuData(ix, 0) And imz(mh.WWorkLine - 1, 1) = mh.BunkatuData(ix, 1) And imz(mh.WWorkLine - 1, 2) = mh.BunkatuData(ix, 2) And imz(mh.WWorkLine - 1, 3) = mh.BunkatuData(ix, 3) And imz(mh.WWorkLine - 1, 4) = mh.BunkatuData(ix, 4) Then
                                For jx = 0 To 9
                                    imz(1, jx) = mh.BunkatuData(ix, jx)
                                    mh.BunkatuData(ix, jx) = 0
                                Next jx
                                GoTo lbl_sakujo_end
                            End If
                        End If
                    Next ix
                End If
                ' With no match the method beeps and returns, leaving WWorkLine unchanged and
                ' skipping the pack step.
                System.Console.Beep()
                Exit Sub
            ElseIf mh.HasiraHutanChk = 2 Then
                If mh.BunkatuCount > 0 Then
                    For ix = 0 To mh.BunkatuCount - 1
                        If mh.BunkatuData(ix, 7) = 2 Then
                            If imz(mh.WWorkLine - 1, 0) = mh.BunkatuData(ix, 0) And imz(mh.WWorkLine - 1, 1) = mh.BunkatuData(ix, 1) And imz(mh.WWorkLine - 1, 2) = mh.BunkatuData(ix, 2) And imz(mh.WWorkLine - 1, 3) = mh.BunkatuData(ix, 3) And imz(mh.WWorkLine - 1, 4) = mh.BunkatuData(ix, 4) Then
                                For jx = 0 To 9
                                    imz(1, jx) = mh.BunkatuData(ix, jx)
                                    mh.BunkatuData(ix, jx) = 0
                                Next jx
                                GoTo lbl_sakujo_end
                            End If
                        End If
                    Next ix
                End If
                System.Console.Beep()
                Exit Sub
            ElseIf mh.HasiraHutanChk = 3 Then

                ' Mode 3 removes every HasiraHutanData row whose column 8 equals WWorkLine,
                ' copying each into consecutive imz rows from 0 and leaving the count in ina. For
                ' example, two matching rows fill imz rows 0 and 1 and set ina = 2.
                mh.TansenSakujoChk = True
                jj = mh.WWorkLine
                kx = 0
                For ix = 0 To mh.HasiraHutanCount - 1

                    If mh.HasiraHutanData(ix, 8) = jj Then
                        For jx = 0 To 9
                            imz(kx, jx) = mh.HasiraHutanData(ix, jx)
                            mh.HasiraHutanData(ix, jx) = 0
                        Next jx
                        kx = kx + 1
                    End If
                Next ix
                ina = kx
            End If

' Successful deletions reach this label, and so does any HasiraHutanChk value other than 1, 2 or
' 3. WWorkLine is then reset, PackMensekiLineTables runs and TansenSakujoChk is set.
lbl_sakujo_end:
            mh.WWorkLine = 0
            PackMensekiLineTables()
            mh.TansenSakujoChk = True
        Else
            System.Console.Beep()
        End If

    End Sub

    ''' <summary>
    ''' Hit test for partition lines. On a hit it sets WWorkLine (1-based) and HasiraHutanChk = 1.
    ''' For WorkStyle 20 or 124 it also snaps (ClickX, ClickY) onto the line.
    ''' </summary>
    Private Sub HitTestBunkatuLine()

        Dim xx As Double
        Dim yy As Double
        Dim asx As Double
        Dim ix, jj As Integer
        Dim degwork(4)
        Dim cnt As Integer
        Dim kx As Double

        Dim ax1, ax2, ax3 As Double
        Dim ay1, ay2, ay3 As Double
        Dim ax4 As Double

        Dim aa, bb, cc, dd, ee As Double
        Dim hh, sq, nnx, nny As Double
        Dim pp(1), qq(1)

        ' Both outputs are reset first, so a miss or an empty table reports no hit.
        mh.HasiraHutanChk = 0
        mh.WWorkLine = 0
        kx = 0.000001
        xx = ClickX
        yy = ClickY

        ' imz rows 0–1000, columns 0–15, are zeroed on every call, so rows copied into imz by an
        ' earlier deletion are gone once this runs.
        For jj = 0 To 1000
            For ix = 0 To 15
                imz(jj, ix) = 0
            Next ix
        Next jj

        cnt = mh.BunkatuCount

        If cnt = 0 Then Exit Sub
        ix = 0
        For asx = 10 To mh.Gosa Step 10
            For jj = 0 To cnt - 1
                ' iiu filters rows by type column 7. Values 1, 4 and 7 accept every row, 2 and 3
                ' accept only type 2, and 5 and 6 accept only type 1; any other value skips all
                ' rows, so nothing is hit.
                If iiu = 1 Or iiu = 4 Or iiu = 7 Then
                    '
                ElseIf iiu = 2 Or iiu = 3 Then
                    If mh.BunkatuData(jj, 7) <> 2 Then
                        GoTo lbl_jj_continue
                    End If
                ElseIf iiu = 5 Or iiu = 6 Then
                    If mh.BunkatuData(jj, 7) = 1 Then
                    Else
                        GoTo lbl_jj_continue
                    End If
                Else
                    GoTo lbl_jj_continue
                End If

                degwork(0) = mh.BunkatuData(jj, 0)
                degwork(1) = mh.BunkatuData(jj, 1)
                degwork(2) = mh.BunkatuData(jj, 2)
                degwork(3) = mh.BunkatuData(jj, 3)
                degwork(4) = mh.BunkatuData(jj, 4)

                ' The floor filter, distance test and segment checks below match
                ' PickNearestMensekiKabetyo, with columns 1–2 and 3–4 as the endpoints.
                If degwork(0) = mh.Kaisu Then
                    ax1 = degwork(1)
                    ay1 = degwork(2)
                    ax2 = degwork(3)
                    ay2 = degwork(4)
                    aa = ax2 - ax1
                    ay3 = ay2 - ay1
                    bb = aa ^ 2 + ay3 ^ 2
                    ax3 = xx - ax1
                    ax4 = yy - ay1
                    cc = aa * ax4 - ay3 * ax3
                    dd = aa * ax3 + ay3 * ax4
                    ee = asx ^ 2 * bb - cc ^ 2
                    If ee > kx Then
                        If ay1 = ay2 Then
                            If ax1 <= ax2 And ax1 < xx And ax2 > xx Then
                                '　　ok
                            ElseIf ax1 >= ax2 And ax1 > xx And ax2 < xx Then
                                '　 ok
                            Else
                                GoTo lbl_jj_continue
                            End If
                        ElseIf ax1 = ax2 Then
                            If ay1 <= ay2 And ay1 < yy And ay2 > yy Then
                                '　　ok
                            ElseIf ay1 >= ay2 And ay1 > yy And ay2 < yy Then
                                '　　ok
                            Else
                                GoTo lbl_jj_continue
                            End If
                        Else
                            If ax1 <= ax2 And ax1 - 100 < xx And ax2 + 100 > xx Then
                                '　　ok
                            ElseIf ax1 >= ax2 And ax1 + 100 > xx And ax2 - 100 < xx Then
                                '　　ok
                            Else
                                GoTo lbl_jj_continue
                            End If

                            If ay1 <= ay2 And ay1 - 100 < yy And ay2 + 100 > yy Then
                                '　　ok
                            ElseIf ay1 >= ay2 And ay1 + 100 > yy And ay2 - 100 < yy Then
                                '　　ok
                            Else
                                GoTo lbl_jj_continue
                            End If
                        End If


                        mh.WWorkLine = jj + 1
                        mh.HasiraHutanChk = 1

                        If mh.WorkStyle = 20 Or mh.WorkStyle = 124 Then


                            '最短交点を求める
                            ee = Math.Sqrt(ee)
                            For ix = 0 To 1
                                If ix = 0 Then
                                    sq = ee
                                Else
                                    sq = -ee
                                End If
                                hh = (dd + sq) / bb
                                nnx = ax1 + aa * hh
                                nny = ay1 + ay3 * hh

                                pp(ix) = nnx   ''配列に収めている
                                qq(ix) = nny
                            Next ix

                            ' Fix truncates toward zero at one decimal. Example: line
                            ' (0,0)-(100,0), click (50,15), asx = 20: √ee ≈ 1322.9, so hh ≈ 0.632
                            ' and 0.368, x ≈ 63.2 and 36.8. The midpoint is (50, 0), so ClickX =
                            ' 50 and ClickY = 0.
                            ClickX = Fix((pp(0) + pp(1)) / 2 * 10) / 10
                            ClickY = Fix((qq(0) + qq(1)) / 2 * 10) / 10
                            Exit Sub

                        End If
                        Exit Sub

                    End If
                End If
lbl_jj_continue:
            Next jj
        Next asx

    End Sub

End Class
