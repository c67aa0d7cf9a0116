' Snaps a clicked point in this form to a nearby line intersection. CollectCrossPoints fills the
' shared imt table and CrossPointCount with pairwise intersections of line records, and
' SnapToNearestCrossPoint later reads them to overwrite ClickX and ClickY with the closest entry
' inside an mh.Gosa window, so collection must run first. In mode 4 both routines switch to grid
' values kept in ListBox5 and ListBox6 instead of imt. tic separately ends the application once an
' hour has passed since irw.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' ClickX and ClickY hold the clicked coordinates; both snap routines overwrite them in place
    ''' with the chosen point, so callers read the snapped result back from these fields.
    ''' </summary>
    Private ClickX As Object
    Private ClickY As Object
    ''' <summary>
    ''' Number of filled rows in imt, used 1-based; CollectCrossPoints sets it and
    ''' SnapToNearestCrossPoint reads it.
    ''' </summary>
    Private CrossPointCount As Integer
    ''' <summary>
    ''' Count of extra line rows read from imz and appended after the mh.CadData rows when
    ''' intersections are gathered.
    ''' </summary>
    Private ina As Integer
    ''' <summary>
    ''' Reference time for tic; the check fails once more than one hour has passed since it.
    ''' </summary>
    Private irw As Date

    '接続時間チェック
    Private Sub tic()
        Dim EndDate As Date
        ' For example irw = 10:00 gives EndDate 11:00, so a call at 11:00:01 shows the message and
        ' exits.
        EndDate = irw.AddHours(1)
        Dim NowDate As Date
        NowDate = Date.Now
        If NowDate > EndDate Then
            MessageBox.Show(ml.nrm, ml.ªу, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            mh.接続稼働Chk = True
            Application.Exit()
        End If
    End Sub
    '選択点に最も近い交点の選択
    Private Sub SnapToNearestCrossPoint()
        Dim X, MinDistans As Object
        Dim nd(200, 2) As Object
        Dim n As Integer
            ' Mode 4 snaps to the grid values in ListBox5 and ListBox6 instead of the imt
            ' intersection table.
            If mh.WorkSentakuSyile = 4 Then
                SnapToSinDataCrossing()
                Exit Sub
            End If
            On Error GoTo err_
            X = 0
            MinDistans = 0
            ' With no intersections gathered, the click is left unchanged and no beep sounds.
            If CrossPointCount = 0 Then Exit Sub
            If CrossPointCount > 4000 Then
                CrossPointCount = 4000
            End If
            For n = 1 To CrossPointCount
                ' The candidate test is a square window, not a circle: a point qualifies when both
                ' |dx| and |dy| are at most mh.Gosa, so a corner point can be up to Gosa·√2 away.
                If ClickX - mh.Gosa <= imt(n, 0) And imt(n, 0) <= ClickX + mh.Gosa And ClickY - mh.Gosa <= imt(n, 1) And imt(n, 1) <= ClickY + mh.Gosa Then
                    X = X + 1
                    nd(X, 0) = imt(n, 0)
                    nd(X, 1) = imt(n, 1)
                    nd(X, 2) = Math.Sqrt((ClickX - imt(n, 0)) ^ 2 + (ClickY - imt(n, 1)) ^ 2)
                    ' Only the first 20 candidates in imt order are kept; a closer point later in
                    ' the table is never considered once 20 are found.
                    If X = 20 Then GoTo go9
                End If
            Next n
            If X = 0 Then GoTo go1
go9:
            ' Picks the smallest distance; because the comparison is strict, the earliest of
            ' equal-distance candidates wins, including repeated points. Example: click (0,0),
            ' Gosa 5, candidates (3,4) at distance 5 then (1,1) at about 1.41, so the click snaps
            ' to (1,1).
            For n = 1 To X
                If n = 1 Then
                    ClickX = nd(n, 0)
                    ClickY = nd(n, 1)
                    MinDistans = nd(n, 2)
                ElseIf MinDistans > nd(n, 2) Then
                    ClickX = nd(n, 0)
                    ClickY = nd(n, 1)
                    MinDistans = nd(n, 2)
                End If
            Next n
            Exit Sub
' No candidate within the window: beep and keep the original click.
go1:
            Console.Beep()
            Exit Sub
err_:
        ' Any runtime error in the scan lands here and shows a warning instead of propagating.
        MessageBox.Show(ml.oze, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End Sub
    '交点計算
    Private Sub CollectCrossPoints()
        Dim adx, ady, bdx, bdy, ap, aq, bp, bq, dp, dq, bd, Gosa As Double
        Dim n, i As Integer
        Dim X1, Y1, X2, Y2, bx1, by1, bx2, by2, Xp, Yp As Double
        ' nline rows are 1-based line records: columns 1 to 4 hold X1, Y1, X2, Y2, column 8 is
        ' compared with mh.Kaisu, and column 0 is compared with 1 for the auxiliary-line filter.
        Dim nline(2000, 8) As Object
        Dim maXn As Integer
        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
        bx1 = 0
        by1 = 0
        bx2 = 0
        by2 = 0
        maXn = 0
            ' Mode 4 returns before imt is cleared and CrossPointCount reset, so it only refreshes
            ' the grid list boxes.
            If mh.WorkSentakuSyile = 4 Then
                FillSinDataListBoxes()
                Exit Sub
            End If
            ' Clears every imt row from 0 to 4000 so no stale points survive from a previous call.
            For n = 0 To 4000
                For i = 0 To 1
                    imt(n, i) = 0
                Next i
            Next n
            ' CrossPointCount is reset before the branches below, so they also start from an empty list.
            CrossPointCount = 0
            ' The three branches below hand off to other routines and return without the pairwise
            ' computation.
            If mh.WorkSentakuSyile = 11 And 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = False And mh.Kaisu = 1 Then
                AddCadDataCrossPoints()
                Exit Sub
            End If
            If バックデータ表示ToolStripMenuItem.Checked = True Then
                AddDxfCrossPoints()
                Exit Sub
            End If
            If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                AddDxfCrossPoints()
                Exit Sub
            End If
            ' Local threshold for treating two lines as parallel when the determinant is near
            ' zero; separate from mh.Gosa, which sizes the click window.
            Gosa = 0.000001
            ' Mode 20 combines mh.BunkatuData rows, shifted to 1-based, with mh.CadData lines
            ' whose column 0 is 2, 21, 5, 51 or 500 and whose column 8 matches mh.Kaisu.
            If mh.WorkSentakuSyile = 20 Then
                Dim Nn As Integer
                Nn = 0
                If mh.BunkatuCount > 0 Then
                    For n = 1 To mh.BunkatuCount
                        For i = 1 To 8
                            nline(n, i) = mh.BunkatuData(n - 1, i)
                        Next i
                        ' Overwrites the column 8 copied in the loop above, so the mh.Kaisu filter
                        ' uses BunkatuData's column 0.
                        nline(n, 8) = mh.BunkatuData(n - 1, 0)
                    Next n
                    maXn = mh.BunkatuCount
                End If
                If mh.LineCount > 0 Then
                    For n = 1 To mh.LineCount
                        If (mh.CadData(n, 0) = 2 Or mh.CadData(n, 0) = 21 Or mh.CadData(n, 0) = 5 Or mh.CadData(n, 0) = 51 Or mh.CadData(n, 0) = 500) And mh.CadData(n, 8) = mh.Kaisu Then
                            Nn = Nn + 1
                            For i = 1 To 8
                                nline(maXn + Nn, i) = mh.CadData(n, i)
                            Next i
                        End If
                    Next n
                    maXn = maXn + Nn
                End If
            Else
                ' Other modes take all mh.CadData rows followed by ina rows from imz; filtering by
                ' mh.Kaisu happens later in the pair loop.
                If mh.LineCount > 0 Then
                    For n = 1 To mh.LineCount
                        For i = 1 To 8
                            nline(n, i) = mh.CadData(n, i)
                        Next i
                    Next n
                End If
                If ina <> 0 Then
                    For n = 1 To ina
                        For i = 1 To 8
                            nline(mh.LineCount + n, i) = imz(n, i)
                        Next i
                    Next n
                End If
                maXn = mh.LineCount + ina
            End If
            If maXn = 0 Or maXn = 1 Then Exit Sub
            ' Each unordered pair (n, n+i) is tested once; n stops at maXn-1 because the inner
            ' index always starts after it.
            For n = 1 To maXn - 1
                If nline(n, 8) = mh.Kaisu Then
                    If 補助線表示ToolStripMenuItem.Checked = False And nline(n, 0) = 1 Then
                    Else
                        X1 = nline(n, 1)
                        Y1 = nline(n, 2)
                        X2 = nline(n, 3)
                        Y2 = nline(n, 4)
                        ' Each line is written as a·x + b·y + d = 0, with a = -(Y2-Y1), b = X2-X1
                        ' and d = X1·Y2 - X2·Y1.
                        adx = X2 - X1
                        ady = Y2 - Y1
                        ap = -ady
                        bp = adx
                        dp = X1 * Y2 - X2 * Y1
                        For i = 1 To maXn - n
                            If nline(n + i, 8) = mh.Kaisu Then
                                If 補助線表示ToolStripMenuItem.Checked = False And nline(n + i, 0) = 1 Then
                                Else
                                    bx1 = nline(n + i, 1)
                                    by1 = nline(n + i, 2)
                                    bx2 = nline(n + i, 3)
                                    by2 = nline(n + i, 4)
                                    bdx = bx2 - bx1
                                    bdy = by2 - by1
                                    aq = -bdy
                                    bq = bdx
                                    dq = bx1 * by2 - bx2 * by1
                                    ' bd is the 2×2 determinant of the two line equations;
                                    ' Cramer's rule gives the intersection below.
                                    bd = ap * bq - aq * bp
                                    If Math.Abs(bd) < Gosa Then
                                        GoTo go11
                                    Else
                                        ' Truncates toward zero to one decimal: 123.47 gives 123.4
                                        ' and -2.35 gives -2.3.
                                        Xp = Fix((bp * dq - bq * dp) / bd * 10) / 10
                                        Yp = Fix((aq * dp - ap * dq) / bd * 10) / 10
                                        ' The point must lie strictly between each segment's
                                        ' endpoints on X and on Y. An axis whose two endpoints are
                                        ' equal is not checked, so vertical and horizontal
                                        ' segments pass on that axis. Points exactly at an
                                        ' endpoint fail, so lines that only touch at an end are
                                        ' not recorded.
                                        If nline(n, 1) < nline(n, 3) Then
                                            If Not (Xp <= nline(n, 1) Or nline(n, 3) <= Xp) Then
                                                GoTo go18
                                            Else
                                                GoTo go11
                                            End If
                                        ElseIf nline(n, 1) > nline(n, 3) Then
                                            If Xp <= nline(n, 3) Or nline(n, 1) <= Xp Then
                                                GoTo go11
                                            End If
                                        End If
go18:
                                        If nline(n, 2) < nline(n, 4) Then
                                            If Not (Yp <= nline(n, 2) Or nline(n, 4) <= Yp) Then
                                                GoTo go13
                                            Else
                                                GoTo go11
                                            End If
                                        ElseIf nline(n, 2) > nline(n, 4) Then
                                            If Yp <= nline(n, 4) Or nline(n, 2) <= Yp Then
                                                GoTo go11
                                            End If
                                        End If
go13:
                                        If nline(n + i, 1) < nline(n + i, 3) Then
                                            If Not (Xp <= nline(n + i, 1) Or nline(n + i, 3) <= Xp) Then
                                                GoTo go15
                                            Else
                                                GoTo go11
                                            End If
                                        ElseIf nline(n + i, 1) > nline(n + i, 3) Then
                                            If Xp <= nline(n + i, 3) Or nline(n + i, 1) <= Xp Then
                                                GoTo go11
                                            End If
                                        End If
go15:
                                        If nline(n + i, 2) < nline(n + i, 4) Then
                                            If Not (Yp <= nline(n + i, 2) Or nline(n + i, 4) <= Yp) Then
                                                GoTo go16
                                            Else
                                                GoTo go11
                                            End If
                                        ElseIf nline(n + i, 2) > nline(n + i, 4) Then
                                            If Yp <= nline(n + i, 4) Or nline(n + i, 2) <= Yp Then
                                                GoTo go11
                                            End If
                                        End If
go16:
                                        ' Example: A (0,0)-(10,0) and B (5,-5)-(5,5) give a=0,
                                        ' b=10, d=0 and a=-10, b=0, d=50, so bd=100, Xp=5 and
                                        ' Yp=0. A passes on X and skips Y, B skips X and passes on
                                        ' Y, so (5,0) is stored; points repeated by several pairs
                                        ' are not merged.
                                        CrossPointCount = CrossPointCount + 1
                                        ' Stops before writing row 4001 and leaves CrossPointCount at 4001;
                                        ' SnapToNearestCrossPoint clamps it back to 4000.
                                        If CrossPointCount > 4000 Then Exit Sub
                                        imt(CrossPointCount, 0) = Xp
                                        imt(CrossPointCount, 1) = Yp
                                    End If
                                End If
                            End If
go11:
                        Next i
                    End If
                End If
            Next n
    End Sub

    Private Sub SnapToSinDataCrossing()
        Dim nn, nn1 As Integer
        On Error GoTo err_
            ' Takes the first X value in ListBox5 within mh.Gosa, then the first Y in ListBox6
            ' within mh.Gosa, so list order decides, not distance.
            For nn = 0 To ListBox5.Items.Count - 1
                If ClickX - mh.Gosa <= Val(ListBox5.Items(nn).ToString) And Val(ListBox5.Items(nn).ToString) <= ClickX + mh.Gosa Then
                    For nn1 = 0 To ListBox6.Items.Count - 1
                        If ClickY - mh.Gosa <= Val(ListBox6.Items(nn1).ToString) And Val(ListBox6.Items(nn1).ToString) <= ClickY + mh.Gosa Then
                            ' Both coordinates are replaced only when an X and a Y both match; a
                            ' matching X with no matching Y moves the search on to the next X.
                            ClickX = Val(ListBox5.Items(nn).ToString)
                            ClickY = Val(ListBox6.Items(nn1).ToString)
                            Exit Sub
                        End If
                    Next nn1
                End If
            Next nn
            ' No match: beep and leave the click unchanged; errors jump past the beep and end
            ' silently.
            Console.Beep()
err_:
    End Sub

    Private Sub FillSinDataListBoxes()
        Dim ban As Integer
        ' Rebuilds both lists from scratch: mh.SinData rows of type 1 supply column 1 to ListBox5
        ' and rows of type 2 supply column 2 to ListBox6, while rows of other types are ignored.
        ListBox5.Items.Clear()
        ListBox6.Items.Clear()
            For ban = 1 To mh.SinCount
                If mh.SinData(ban, 0) = 1 Then
                    ListBox5.Items.Add(mh.SinData(ban, 1))
                ElseIf mh.SinData(ban, 0) = 2 Then
                    ListBox6.Items.Add(mh.SinData(ban, 2))
                End If
            Next ban
    End Sub
End Class
