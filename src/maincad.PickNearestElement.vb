' Hit-tests a mouse click against the drawing's line records and records which one was picked, for
' a form that keeps its model in ma.mh. PickNearestElement reads the click from ClickX and ClickY.
' It appends the rows held in imz after the CadData lines and grows a search radius in steps of 10
' up to Gosa. At each radius it scans CadData, then MensekiData, then KabetyoData, and the first
' row the circle meets wins. The selection mode, work style and floor settings in ma.mh decide
' which CadData rows may be hit. A hit sets one Picked* index, may move the click onto the line,
' and in selection mode 9 also sets Jun2TairyokuChk.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the element nearest the click at (ClickX, ClickY). Its index goes to PickedCadRow (CadData row,
    ''' 1-based, 0 for none), PickedMensekiRow (MensekiData row, 0-based, -1 for none) or PickedKabetyoRow (KabetyoData row,
    ''' 0-based, -1 for none). At most one of them is set. When the hit is snapped, ClickX and ClickY are
    ''' replaced by the snapped point.
    ''' </summary>
    Private Sub PickNearestElement()
        Dim eps As Double
        Dim cross As Double
        Dim radius As Double
        Dim dot As Double
        Dim dx As Double
        Dim lenSq As Double
        Dim idx As Integer
        Dim j As Integer
        Dim disc As Double
        Dim relX As Double
        Dim root As Double
        Dim pass As Object
        Dim lastIndex As Object
        Dim param As Double
        ' Two slots, one per line-circle intersection: index 0 for the positive root and index 1
        ' for the negative one. Only their average is ever used.
        Dim hitXs(1) As Object
        Dim hitYs(1) As Object
        Dim x1 As Double = 0
        Dim x2 As Double
        Dim hitX As Double
        Dim dy As Double
        Dim pickX As Double
        Dim y1 As Double = 0
        x2 = 0
        Dim y2 As Double = 0
        ' Work styles 1, 2, 4, 5 and 18 always search here. Any other style hands off to PickNearestDxfLine while
        ' the back-data view is checked.
        If ma.mh.WorkStyle = 1 Or ma.mh.WorkStyle = 2 Or ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 18 Then
        ElseIf バックデータ表示ToolStripMenuItem.Checked = True Then
            Call PickNearestDxfLine()
            Exit Sub
        End If

        ' These resets come after the DXF hand-off, so on that path this method leaves the three
        ' Picked fields as they were.
        PickedMensekiRow = -1
        PickedKabetyoRow = -1
        PickedCadRow = 0
        ' A row counts only when the discriminant exceeds this tolerance. A circle that only
        ' touches the line, or a zero-length row (lenSq = 0 gives disc = 0), never counts as a
        ' hit.
        eps = 0.000001
        ' Keep the raw click. ClickX and ClickY get overwritten by the snapped point, and every test
        ' below must use the original position.
        pickX = ClickX
        Dim pickY As Double = ClickY
        Dim relY As Double
        Dim hitY As Double
        ' The ina rows of imz go into the CadData slots just past the LineCount lines, so one scan
        ' covers both. Only columns 1 to 8 are copied. Column 0 of those slots is not written
        ' here, so the type filters below read whatever code each slot already holds.
        If ina <> 0 Then
            For idx = 1 To ina
                For j = 1 To 8
                    ma.mh.CadData(ma.mh.LineCount + idx, j) = imz(idx, j)
                Next j
            Next idx
        End If
        ' Last CadData row to scan. It counts the copied imz rows, while the check at the end of
        ' the method looks only at the first LineCount rows.
        lastIndex = ma.mh.LineCount + ina

        ' With no rows at all, the method returns with the Picked fields cleared and ClickX and
        ' ClickY untouched.
        If lastIndex = 0 Then Exit Sub


        ' A second pass runs only when the first pass found nothing and the mode is 1 or 9. In
        ' mode 1 the two passes use different type filters, which gives one group of types
        ' priority over the other.
        For pass = 1 To 2
            ' The rings grow 10, 20, 30 and so on up to Gosa; for example, Gosa 35 tests 10, 20
            ' and 30. If Gosa is below 10 nothing is tested. Because all three tables are scanned
            ' at each radius before the next one, a nearer ring beats table order, and within a
            ' ring the lowest index wins.
            For radius = 10 To ma.mh.Gosa Step 10

                ' CadData rows are 1-based. Column 0 holds the type code, columns 1 to 4 the
                ' endpoints, and column 8 the floor compared with Kaisu.
                For idx = 1 To lastIndex
                    ' This test comes first, so hidden type-1 rows are skipped in every mode,
                    ' including the ijb mode below.
                    If 補助線表示ToolStripMenuItem.Checked = False And ma.mh.CadData(idx, 0) = 1 Then
                        Continue For
                    ElseIf ijb > 0 Then
                        If ma.mh.CadData(idx, 0) <> 1 Then
                            Continue For
                        End If
                    ElseIf ma.mh.WorkSentakuSyile = 1 Then
                        ' In pass 1 of mode 1 these types are left out, so only the remaining
                        ' types, such as 4, can be hit first. Pass 2 leaves out only 4 and 41,
                        ' which lets the pass-1 exclusions through once nothing else was found.
                        If pass = 1 And ((ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 21 Or ma.mh.CadData(idx, 0) = 41 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500 Or ma.mh.CadData(idx, 0) = 7 Or ma.mh.CadData(idx, 0) = 10 Or ma.mh.CadData(idx, 0) = 12 Or ma.mh.CadData(idx, 0) = 13 Or ma.mh.CadData(idx, 0) = 14)) Then Continue For
                        If pass = 2 And ((ma.mh.CadData(idx, 0) = 4 Or ma.mh.CadData(idx, 0) = 41)) Then Continue For

                        ' Jumping to the label skips the rest of this mode's type checks, but the
                        ' row still goes through the floor filter.
                        If (ma.mh.WorkStyle = 1 Or ma.mh.WorkStyle = 6 Or ma.mh.WorkStyle = 35 Or ma.mh.WorkStyle = 112) And (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 4) Then GoTo tainashenntakusaki
                        If (ma.mh.WorkStyle = 0 Or (ma.mh.WorkStyle >= 8 And ma.mh.WorkStyle <= 17) Or (ma.mh.WorkStyle >= 40 And ma.mh.WorkStyle <= 59) Or ma.mh.WorkStyle = 111) And _
                            (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 4 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500) Then GoTo tainashenntakusaki
                        ' In mode 1 only work style 18 gets a type whitelist here. It depends on
                        ' CopyMoveChk, and any CopyMoveChk other than 0 or 1 lets the row through
                        ' unfiltered.
                        If ma.mh.WorkStyle = 18 Then
                            If ma.mh.CopyMoveChk = 0 Then
                                If ma.mh.CadData(idx, 0) <> 1 And _
                                    ma.mh.CadData(idx, 0) <> 2 And _
                                    ma.mh.CadData(idx, 0) <> 4 And _
                                    ma.mh.CadData(idx, 0) <> 5 And _
                                    ma.mh.CadData(idx, 0) <> 500 Then
                                    Continue For
                                End If
                            ElseIf ma.mh.CopyMoveChk = 1 Then
                                If ma.mh.CadData(idx, 0) <> 1 And _
                                ma.mh.CadData(idx, 0) <> 4 Then
                                    Continue For
                                End If
                            End If
                        Else
                            ' Any other work style that the two lines above did not accept is
                            ' dropped in mode 1.
                            Continue For
                        End If
                    ElseIf ma.mh.WorkSentakuSyile = 12 Then
                        ' Modes 12 and 13 share this whitelist. For mode 12, the floor filter
                        ' after the label also has its own per-type rules.
                        If ma.mh.CadData(idx, 0) <> 1 And _
                            ma.mh.CadData(idx, 0) <> 2 And _
                            ma.mh.CadData(idx, 0) <> 5 And _
                            ma.mh.CadData(idx, 0) <> 21 And _
                            ma.mh.CadData(idx, 0) <> 51 And _
                            ma.mh.CadData(idx, 0) <> 500 Then
                            Continue For
                        End If
                    ElseIf ma.mh.WorkSentakuSyile = 13 Then
                        If ma.mh.CadData(idx, 0) <> 1 And _
                            ma.mh.CadData(idx, 0) <> 2 And _
                            ma.mh.CadData(idx, 0) <> 5 And _
                            ma.mh.CadData(idx, 0) <> 21 And _
                            ma.mh.CadData(idx, 0) <> 51 And _
                            ma.mh.CadData(idx, 0) <> 500 Then
                            Continue For
                        End If
                    ElseIf ma.mh.WorkSentakuSyile = 20 Then
                        ' Same as the mode 12 list but without type 1.
                        If ma.mh.CadData(idx, 0) <> 2 And _
                           ma.mh.CadData(idx, 0) <> 5 And _
                           ma.mh.CadData(idx, 0) <> 21 And _
                           ma.mh.CadData(idx, 0) <> 51 And _
                           ma.mh.CadData(idx, 0) <> 500 Then
                            Continue For
                        End If
                    Else
                        ' Mode 0 is accept-only: a row passes only if one of the work-style and
                        ' type pairs below matches, and otherwise it is skipped.
                        If ma.mh.WorkSentakuSyile = 0 Then
                            If ma.mh.WorkStyle = 18 And ma.mh.CopyMoveChk = 0 And (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500) Then GoTo tainashenntakusaki
                            If ma.mh.WorkStyle = 18 And ma.mh.CopyMoveChk = 1 And ma.mh.CadData(idx, 0) = 1 Then GoTo tainashenntakusaki
                            If ma.mh.WorkStyle = 1 And (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 500) Then GoTo tainashenntakusaki
                            If (ma.mh.WorkStyle = 110 Or ma.mh.WorkStyle = 111) And _
                               (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500) Then GoTo tainashenntakusaki
                            If (ma.mh.WorkStyle = 0 Or ma.mh.WorkStyle = 3 Or ma.mh.WorkStyle = 7 Or ma.mh.WorkStyle = 35) And _
                               (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500) Then GoTo tainashenntakusaki
                            Continue For
                        ElseIf ma.mh.WorkSentakuSyile = 2 Then
                            ' Mode 2 jumps past both the type and floor filters, so every row that
                            ' survived the auxiliary-line test is tried geometrically, on any
                            ' floor.
                            GoTo coordCheck
                        ElseIf ma.mh.WorkSentakuSyile = 4 Then
                            ' Mode 4 adds type 20 to the common set of 1, 2, 5 and 500.
                            If ma.mh.CadData(idx, 0) <> 1 And _
                                ma.mh.CadData(idx, 0) <> 2 And _
                                ma.mh.CadData(idx, 0) <> 5 And _
                                ma.mh.CadData(idx, 0) <> 500 And _
                                ma.mh.CadData(idx, 0) <> 20 Then
                                Continue For
                            End If
                        ElseIf ma.mh.WorkSentakuSyile = 6 Then
                            ' Mode 6 is accept-only like mode 0, with type 10 added for several
                            ' work styles.
                            If (ma.mh.WorkStyle = 0 Or ma.mh.WorkStyle = 1 Or ma.mh.WorkStyle = 3 Or ma.mh.WorkStyle = 6) And (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 4 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500 Or ma.mh.CadData(idx, 0) = 10) Then GoTo tainashenntakusaki
                            If ma.mh.WorkStyle = 18 And ma.mh.CopyMoveChk = 0 And (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 10 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500) Then GoTo tainashenntakusaki
                            If ma.mh.WorkStyle = 18 And ma.mh.CopyMoveChk = 1 And ma.mh.CadData(idx, 0) = 1 Then GoTo tainashenntakusaki
                            If (ma.mh.WorkStyle = 110 Or ma.mh.WorkStyle = 111) And _
                               (ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500) Then GoTo tainashenntakusaki
                            Continue For
                        ElseIf ma.mh.WorkSentakuSyile = 8 Then
                            ' Mode 8 splits by work style. In both branches, type 14 passes only
                            ' when its column 6 matches the YukaKukakuHoko direction (1 with 1, 2
                            ' with 2).
                            If ma.mh.WorkStyle = 1 Or ma.mh.WorkStyle = 6 Or ma.mh.WorkStyle = 110 Then
                                If ma.mh.CadData(idx, 0) = 2 Or _
                                   ma.mh.CadData(idx, 0) = 21 Or _
                                   ma.mh.CadData(idx, 0) = 4 Or _
                                   ma.mh.CadData(idx, 0) = 41 Or _
                                   ma.mh.CadData(idx, 0) = 5 Or _
                                   ma.mh.CadData(idx, 0) = 500 Or _
                                   ma.mh.CadData(idx, 0) = 7 Or _
                                   ma.mh.CadData(idx, 0) = 10 Or _
                                   ma.mh.CadData(idx, 0) = 12 Or _
                                   ma.mh.CadData(idx, 0) = 13 Then Continue For
                                If ma.mh.YukaKukakuHoko = 1 And ma.mh.CadData(idx, 0) = 14 And ma.mh.CadData(idx, 6) = 1 Then GoTo tainashenntakusaki
                                If ma.mh.YukaKukakuHoko = 2 And ma.mh.CadData(idx, 0) = 14 And ma.mh.CadData(idx, 6) = 2 Then GoTo tainashenntakusaki
                                Continue For
                            Else
                                ' Other work styles drop this group outright, then accept the
                                ' common types and matching type-14 rows.
                                If ma.mh.CadData(idx, 0) = 21 Or _
                                   ma.mh.CadData(idx, 0) = 41 Or _
                                   ma.mh.CadData(idx, 0) = 7 Or _
                                   ma.mh.CadData(idx, 0) = 10 Or _
                                   ma.mh.CadData(idx, 0) = 12 Or _
                                   ma.mh.CadData(idx, 0) = 13 Then Continue For
                                If ma.mh.CadData(idx, 0) = 1 Or _
                                   ma.mh.CadData(idx, 0) = 2 Or _
                                   ma.mh.CadData(idx, 0) = 4 Or _
                                   ma.mh.CadData(idx, 0) = 5 Or _
                                   ma.mh.CadData(idx, 0) = 500 Then GoTo tainashenntakusaki
                                If ma.mh.YukaKukakuHoko = 1 And ma.mh.CadData(idx, 0) = 14 And ma.mh.CadData(idx, 6) = 1 Then GoTo tainashenntakusaki
                                If ma.mh.YukaKukakuHoko = 2 And ma.mh.CadData(idx, 0) = 14 And ma.mh.CadData(idx, 6) = 2 Then GoTo tainashenntakusaki
                                Continue For
                            End If
                        ElseIf ma.mh.WorkSentakuSyile = 9 Then
                            ' Mode 9 accepts these work-style and type pairs first. After that,
                            ' any type not in the exclusion list below also passes, whatever the
                            ' work style.
                            If ma.mh.WorkStyle = 1 And (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 41) Then GoTo tainashenntakusaki
                            If ma.mh.WorkStyle = 6 And ma.mh.CadData(idx, 0) = 41 Then GoTo tainashenntakusaki
                            ' Because And binds tighter than Or, this reads as work style 0 or
                            ' work style 25 to 30.
                            If (ma.mh.WorkStyle = 0 Or ma.mh.WorkStyle >= 25 And ma.mh.WorkStyle <= 30) And _
                               (ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500 Or ma.mh.CadData(idx, 0) = 21 Or ma.mh.CadData(idx, 0) = 41 Or ma.mh.CadData(idx, 0) = 51) Then GoTo tainashenntakusaki
                            If ma.mh.CadData(idx, 0) = 1 Or _
                               ma.mh.CadData(idx, 0) = 2 Or _
                               ma.mh.CadData(idx, 0) = 21 Or _
                               ma.mh.CadData(idx, 0) = 4 Or _
                               ma.mh.CadData(idx, 0) = 5 Or _
                               ma.mh.CadData(idx, 0) = 500 Or _
                               ma.mh.CadData(idx, 0) = 7 Or _
                               ma.mh.CadData(idx, 0) = 10 Or _
                               ma.mh.CadData(idx, 0) = 12 Or _
                               ma.mh.CadData(idx, 0) = 13 Or _
                               ma.mh.CadData(idx, 0) = 14 Then Continue For

                        ElseIf ma.mh.WorkSentakuSyile = 11 Then
                            ' Mode 11 has two variants. The first applies when the menu item is
                            ' unchecked on floor 1; the second covers every other case.
                            If 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = False And ma.mh.Kaisu = 1 Then
                                If ma.mh.WorkStyle = 1 Then
                                    If ma.mh.CadData(idx, 0) = 1 Or ma.mh.CadData(idx, 0) = 12 Or ma.mh.CadData(idx, 0) = 13 Then GoTo tainashenntakusaki
                                    Continue For
                                ElseIf ma.mh.WorkStyle = 6 Then
                                    If ma.mh.CadData(idx, 0) = 12 Or ma.mh.CadData(idx, 0) = 13 Then GoTo tainashenntakusaki
                                    Continue For
                                ElseIf ma.mh.WorkStyle = 18 Then
                                    If ma.mh.CopyMoveChk = 0 And _
                                        (ma.mh.CadData(idx, 0) = 1 Or _
                                         ma.mh.CadData(idx, 0) = 2 Or _
                                         ma.mh.CadData(idx, 0) = 5 Or _
                                        ma.mh.CadData(idx, 0) = 500 Or _
                                        ma.mh.CadData(idx, 0) = 21 Or _
                                        ma.mh.CadData(idx, 0) = 51) Then
                                        GoTo tainashenntakusaki
                                    ElseIf ma.mh.CopyMoveChk = 1 And _
                                        ma.mh.CadData(idx, 0) = 1 Then
                                        GoTo tainashenntakusaki
                                    Else
                                        Continue For
                                    End If
                                Else
                                    ' This jumps past the floor filter. Type 1 must be on floor 1,
                                    ' and types 2, 5 and 500 on floor 1 or 2, checked directly
                                    ' against column 8.
                                    If (ma.mh.CadData(idx, 0) = 1 And ma.mh.CadData(idx, 8) = 1) Or ((ma.mh.CadData(idx, 0) = 2 Or ma.mh.CadData(idx, 0) = 5 Or ma.mh.CadData(idx, 0) = 500) And (ma.mh.CadData(idx, 8) = 1 Or ma.mh.CadData(idx, 8) = 2)) Then GoTo coordCheck
                                    Continue For
                                End If
                            Else
                                ' Same type rules as the first variant for styles 1, 6 and 18.
                                ' Here work styles 31 and 0 add a set that includes 4, 12 and 13.
                                If ma.mh.WorkStyle = 1 Then
                                    If ma.mh.CadData(idx, 0) <> 1 And ma.mh.CadData(idx, 0) <> 12 And ma.mh.CadData(idx, 0) <> 13 Then Continue For
                                ElseIf ma.mh.WorkStyle = 6 Then
                                    If ma.mh.CadData(idx, 0) <> 12 And ma.mh.CadData(idx, 0) <> 13 Then Continue For
                                ElseIf ma.mh.WorkStyle = 18 Then
                                    If ma.mh.CopyMoveChk = 0 And _
                                        (ma.mh.CadData(idx, 0) = 1 Or _
                                         ma.mh.CadData(idx, 0) = 2 Or _
                                         ma.mh.CadData(idx, 0) = 5 Or _
                                        ma.mh.CadData(idx, 0) = 500 Or _
                                        ma.mh.CadData(idx, 0) = 21 Or _
                                        ma.mh.CadData(idx, 0) = 51) Then
                                        GoTo tainashenntakusaki
                                    ElseIf ma.mh.CopyMoveChk = 1 And _
                                        ma.mh.CadData(idx, 0) = 1 Then
                                        GoTo tainashenntakusaki
                                    Else
                                        Continue For
                                    End If
                                ElseIf (ma.mh.WorkStyle = 31 Or ma.mh.WorkStyle = 0) AndAlso _
                                    (ma.mh.CadData(idx, 0) = 1 Or _
                                     ma.mh.CadData(idx, 0) = 2 Or _
                                     ma.mh.CadData(idx, 0) = 4 Or _
                                     ma.mh.CadData(idx, 0) = 5 Or _
                                     ma.mh.CadData(idx, 0) = 500 Or _
                                     ma.mh.CadData(idx, 0) = 12 Or _
                                     ma.mh.CadData(idx, 0) = 13) Then
                                    GoTo tainashenntakusaki
                                Else
                                    Continue For
                                End If
                            End If
                        End If
                    End If
' Floor filter. Mode values that matched no branch above (for example 3 or 5) arrive here with no
' type filtering at all.
tainashenntakusaki:

                    ' In mode 12, type 1 must be on the current floor Kaisu. Types 2, 5, 500, 21
                    ' and 51 follow a table keyed by Kaidate and Kaisu, and all other types are
                    ' dropped. Example: with Kaidate 2 and Kaisu 3, floors 2 and 3 are accepted. A
                    ' Kaidate or Kaisu pair not listed (such as Kaidate 1, Kaisu 3) skips the
                    ' floor test for those types.
                    If ma.mh.WorkSentakuSyile = 12 Then
                        If ma.mh.CadData(idx, 0) = 1 Then
                            If ma.mh.CadData(idx, 8) <> ma.mh.Kaisu Then
                                Continue For
                            End If

                        Else
                            If ma.mh.CadData(idx, 0) = 2 Or _
                                ma.mh.CadData(idx, 0) = 5 Or _
                                ma.mh.CadData(idx, 0) = 500 Or _
                                ma.mh.CadData(idx, 0) = 21 Or _
                               ma.mh.CadData(idx, 0) = 51 Then
                                If ma.mh.Kaidate = 0 Then
                                    If ma.mh.CadData(idx, 8) <> 1 Then
                                        Continue For
                                    End If
                                ElseIf ma.mh.Kaidate = 1 Then
                                    If ma.mh.Kaisu = 1 Then
                                        If ma.mh.CadData(idx, 8) <> 1 Then
                                            Continue For
                                        End If
                                    ElseIf ma.mh.Kaisu = 2 Then
                                        If ma.mh.CadData(idx, 8) <> 1 And _
                                            ma.mh.CadData(idx, 8) <> 2 Then
                                            Continue For
                                        End If
                                    ElseIf ma.mh.Kaisu = 4 Then
                                        If ma.mh.CadData(idx, 8) <> 2 Then
                                            Continue For
                                        End If
                                    End If
                                ElseIf ma.mh.Kaidate = 2 Then
                                    If ma.mh.Kaisu = 1 Then
                                        If ma.mh.CadData(idx, 8) <> 1 Then
                                            Continue For
                                        End If
                                    ElseIf ma.mh.Kaisu = 2 Then
                                        If ma.mh.CadData(idx, 8) <> 1 And _
                                            ma.mh.CadData(idx, 8) <> 2 Then
                                            Continue For
                                        End If
                                    ElseIf ma.mh.Kaisu = 3 Then
                                        If ma.mh.CadData(idx, 8) <> 2 And _
                                            ma.mh.CadData(idx, 8) <> 3 Then
                                            Continue For
                                        End If
                                    ElseIf ma.mh.Kaisu = 4 Then
                                        If ma.mh.CadData(idx, 8) <> 3 Then
                                            Continue For
                                        End If
                                    End If
                                End If
                            Else
                                Continue For
                            End If
                        End If
                    Else
                        ' In every other mode the row's floor must equal Kaisu exactly.
                        If ma.mh.CadData(idx, 8) <> ma.mh.Kaisu Then
                            Continue For
                        End If
                    End If
' Geometry test. It is shared by all rows that survive the filters and is the direct target of the
' mode 2 and mode 11 jumps.
coordCheck:

                    x1 = ma.mh.CadData(idx, 1)
                    y1 = ma.mh.CadData(idx, 2)
                    x2 = ma.mh.CadData(idx, 3)
                    y2 = ma.mh.CadData(idx, 4)
                    dx = x2 - x1
                    dy = y2 - y1

                    ' Squared segment length. It scales both the distance test and the parameter
                    ' along the line.
                    lenSq = dx ^ 2 + dy ^ 2

                    relX = pickX - x1
                    relY = pickY - y1

                    ' cross is the 2D cross product of the segment with the click offset;
                    ' abs(cross)/sqrt(lenSq) is the click's distance to the infinite line. dot is
                    ' the projection numerator used for the snap.
                    cross = dx * relY - dy * relX
                    dot = dx * relX + dy * relY

                    ' Positive exactly when that distance is under radius. Example: for the
                    ' segment (0,0)-(100,0), a click at (30,4) and radius 10: lenSq = 10000, cross
                    ' = 400, disc = 100*10000 - 160000 = 840000.
                    disc = radius ^ 2 * lenSq - cross ^ 2


                    If disc > eps Then

                        ' The distance test uses the infinite line, so these range checks keep the
                        ' click beside the segment itself. Horizontal and vertical rows need the
                        ' click strictly between the endpoints, with no margin.
                        If y1 = y2 Then
                            If x1 <= x2 And x1 < pickX And x2 > pickX Then
                            ElseIf x1 >= x2 And x1 > pickX And x2 < pickX Then
                            Else
                                Continue For
                            End If

                        ElseIf x1 = x2 Then
                            If y1 <= y2 And y1 < pickY And y2 > pickY Then
                            ElseIf y1 >= y2 And y1 > pickY And y2 < pickY Then
                            Else
                                Continue For
                            End If

                        Else
                            ' Diagonal rows only need the click inside the endpoints' bounding box
                            ' widened by 100 on every side, in both axes.
                            If x1 <= x2 And x1 - 100 < pickX And x2 + 100 > pickX Then
                            ElseIf x1 >= x2 And x1 + 100 > pickX And x2 - 100 < pickX Then
                            Else
                                Continue For
                            End If
                            If y1 <= y2 And y1 - 100 < pickY And y2 + 100 > pickY Then
                            ElseIf y1 >= y2 And y1 + 100 > pickY And y2 - 100 < pickY Then
                            Else
                                Continue For
                            End If
                        End If

                        ' Set before the optional snap so the hit is reported whether or not ClickX
                        ' and ClickY change.
                        PickedCadRow = idx

                        ' These work styles snap only with PointStyle 5; all others keep the raw
                        ' click in ClickX and ClickY.
                        If (ma.mh.WorkStyle = 0 Or ma.mh.WorkStyle = 3 Or ma.mh.WorkStyle = 7 Or ma.mh.WorkStyle = 8 Or ma.mh.WorkStyle = 9 Or ma.mh.WorkStyle = 10 Or ma.mh.WorkStyle = 11 Or ma.mh.WorkStyle = 12 Or ma.mh.WorkStyle = 13 Or ma.mh.WorkStyle = 14 Or ma.mh.WorkStyle = 15 Or ma.mh.WorkStyle = 16 Or ma.mh.WorkStyle = 17 Or ma.mh.WorkStyle = 34 Or _
                            ma.mh.WorkStyle = 25 Or ma.mh.WorkStyle = 26 Or ma.mh.WorkStyle = 27 Or ma.mh.WorkStyle = 28 Or ma.mh.WorkStyle = 29 Or ma.mh.WorkStyle = 30 Or ma.mh.WorkStyle = 78 Or ma.mh.WorkStyle = 110 Or ma.mh.WorkStyle = 111) And ma.mh.PointStyle = 5 Then

                            '入力位置は壁位置と垂直に近い　調整 ver10.0.1 2013-07-08
                            disc = Math.Sqrt(disc)
                            ' The two roots give the points where the circle crosses the line.
                            ' Their average is (dot + r + dot - r) / 2 / lenSq = dot/lenSq, which
                            ' is the foot of the perpendicular from the click. For the example
                            ' above, the params are 0.39165 and 0.20835, and their mean 0.3 gives
                            ' (30, 0).
                            For j = 0 To 1
                                If j = 0 Then
                                    root = disc
                                Else
                                    root = -disc
                                End If

                                param = (dot + root) / lenSq
                                hitX = x1 + dx * param
                                hitY = y1 + dy * param

                                hitXs(j) = hitX
                                hitYs(j) = hitY

                            Next
                            ' Fix truncates toward zero to one decimal, so 12.37 becomes 12.3 and
                            ' -12.37 becomes -12.3.
                            ClickX = Fix((hitXs(0) + hitXs(1)) / 2 * 10) / 10
                            ClickY = Fix((hitYs(0) + hitYs(1)) / 2 * 10) / 10

                        End If

                        ' Work style 18 and the ijb mode snap regardless of PointStyle. If both
                        ' snap blocks run, the square root is taken again, but the average cancels
                        ' the root, so the snapped point is the same.
                        If ma.mh.WorkStyle = 18 Or ijb > 0 Then
                            '入力位置は壁位置と垂直に近い　調整 ver10.0.1 2013-07-08
                            disc = Math.Sqrt(disc)
                            For j = 0 To 1
                                If j = 0 Then
                                    root = disc
                                Else
                                    root = -disc
                                End If

                                param = (dot + root) / lenSq
                                hitX = x1 + dx * param
                                hitY = y1 + dy * param

                                hitXs(j) = hitX
                                hitYs(j) = hitY

                            Next
                            ClickX = Fix((hitXs(0) + hitXs(1)) / 2 * 10) / 10
                            ClickY = Fix((hitYs(0) + hitYs(1)) / 2 * 10) / 10
                        End If

                        ' With ijb positive the method returns here and skips the check at
                        ' searchDone; otherwise control jumps past the remaining tables and rings.
                        If ijb > 0 Then
                            Exit Sub
                        Else
                            GoTo searchDone
                        End If

                    End If
                Next idx

                ' MensekiData is scanned at each radius only after no CadData row was hit at that
                ' radius. Its rows are 0-based and are filtered only by floor (column 0), and only
                ' in mode 12.
                If ma.mh.MensekiCount <> 0 Then
                    For idx = 0 To ma.mh.MensekiCount - 1
                        If ma.mh.WorkSentakuSyile = 12 Then
                            If ma.mh.MensekiData(idx, 0) <> ma.mh.Kaisu Then
                                Continue For
                            End If
                        End If

                        ' The endpoints come from columns 1, 2, 4 and 5; column 3 is not read
                        ' here.
                        x1 = ma.mh.MensekiData(idx, 1)
                        y1 = ma.mh.MensekiData(idx, 2)
                        x2 = ma.mh.MensekiData(idx, 4)
                        y2 = ma.mh.MensekiData(idx, 5)

                        dx = x2 - x1
                        dy = y2 - y1

                        lenSq = dx ^ 2 + dy ^ 2

                        relX = pickX - x1
                        relY = pickY - y1

                        cross = dx * relY - dy * relX
                        dot = dx * relX + dy * relY

                        disc = radius ^ 2 * lenSq - cross ^ 2
                        '衝突判定

                        If disc > eps Then
                            If y1 = y2 Then
                                If x1 <= x2 And x1 < pickX And x2 > pickX Then
                                ElseIf x1 >= x2 And x1 > pickX And x2 < pickX Then
                                Else
                                    Continue For
                                End If

                            ElseIf x1 = x2 Then
                                If y1 <= y2 And y1 < pickY And y2 > pickY Then
                                ElseIf y1 >= y2 And y1 > pickY And y2 < pickY Then
                                Else
                                    Continue For
                                End If

                            Else
                                If x1 <= x2 And x1 - 100 < pickX And x2 + 100 > pickX Then
                                ElseIf x1 >= x2 And x1 + 100 > pickX And x2 - 100 < pickX Then
                                Else
                                    Continue For
                                End If
                                If y1 <= y2 And y1 - 100 < pickY And y2 + 100 > pickY Then
                                ElseIf y1 >= y2 And y1 + 100 > pickY And y2 - 100 < pickY Then
                                Else
                                    Continue For
                                End If
                            End If
                            ' Unlike CadData, a MensekiData hit always snaps the click, whatever
                            ' the work style.
                            PickedMensekiRow = idx

                            disc = Math.Sqrt(disc)
                            For j = 0 To 1
                                If j = 0 Then
                                    root = disc
                                Else
                                    root = -disc
                                End If
                                param = (dot + root) / lenSq
                                hitX = x1 + dx * param
                                hitY = y1 + dy * param
                                hitXs(j) = hitX
                                hitYs(j) = hitY
                            Next
                            ClickX = Fix((hitXs(0) + hitXs(1)) / 2 * 10) / 10
                            ClickY = Fix((hitYs(0) + hitYs(1)) / 2 * 10) / 10
                            GoTo searchDone
                        End If
                    Next
                End If

                ' KabetyoData goes last at each radius, with the same test and unconditional snap.
                ' Only mode 13 filters it by floor (column 0).
                If ma.mh.KabetyoCount <> 0 Then
                    For idx = 0 To ma.mh.KabetyoCount - 1
                        If ma.mh.WorkSentakuSyile = 13 Then
                            If ma.mh.KabetyoData(idx, 0) <> ma.mh.Kaisu Then
                                Continue For
                            End If
                        End If
                        x1 = ma.mh.KabetyoData(idx, 1)
                        y1 = ma.mh.KabetyoData(idx, 2)
                        x2 = ma.mh.KabetyoData(idx, 4)
                        y2 = ma.mh.KabetyoData(idx, 5)

                        dx = x2 - x1
                        dy = y2 - y1

                        lenSq = dx ^ 2 + dy ^ 2

                        relX = pickX - x1
                        relY = pickY - y1

                        cross = dx * relY - dy * relX
                        dot = dx * relX + dy * relY

                        disc = radius ^ 2 * lenSq - cross ^ 2
                        '衝突判定

                        If disc > eps Then
                            If y1 = y2 Then
                                If x1 <= x2 And x1 < pickX And x2 > pickX Then
                                ElseIf x1 >= x2 And x1 > pickX And x2 < pickX Then
                                Else
                                    Continue For
                                End If

                            ElseIf x1 = x2 Then
                                If y1 <= y2 And y1 < pickY And y2 > pickY Then
                                ElseIf y1 >= y2 And y1 > pickY And y2 < pickY Then
                                Else
                                    Continue For
                                End If

                            Else
                                If x1 <= x2 And x1 - 100 < pickX And x2 + 100 > pickX Then
                                ElseIf x1 >= x2 And x1 + 100 > pickX And x2 - 100 < pickX Then
                                Else
                                    Continue For
                                End If
                                If y1 <= y2 And y1 - 100 < pickY And y2 + 100 > pickY Then
                                ElseIf y1 >= y2 And y1 + 100 > pickY And y2 - 100 < pickY Then
                                Else
                                    Continue For
                                End If

                            End If
                            PickedKabetyoRow = idx

                            disc = Math.Sqrt(disc)
                            For j = 0 To 1
                                If j = 0 Then
                                    root = disc
                                Else
                                    root = -disc
                                End If
                                param = (dot + root) / lenSq
                                hitX = x1 + dx * param
                                hitY = y1 + dy * param
                                hitXs(j) = hitX
                                hitYs(j) = hitY
                            Next
                            ClickX = Fix((hitXs(0) + hitXs(1)) / 2 * 10) / 10
                            ClickY = Fix((hitYs(0) + hitYs(1)) / 2 * 10) / 10
                            GoTo searchDone
                        End If
                    Next
                End If
            Next

            ' This is reached only when a whole pass found nothing, because every hit jumps to
            ' searchDone or exits. Pass 2 follows only after pass 1 in mode 1 or 9.
            If (ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9) And pass = 1 Then
            Else
                Exit For
            End If
        Next

searchDone:
        ' Also reached with no hit or a table hit, where PickedCadRow is 0 and nothing happens. In
        ' mode 9 a CadData hit first clears Jun2TairyokuChk, and the flag changes only on this
        ' path.
        If ma.mh.WorkSentakuSyile = 9 And PickedCadRow <> 0 Then
            ma.mh.Jun2TairyokuChk = False
            If ma.mh.LineCount <> 0 Then
                ' Only the first LineCount rows are compared, not the imz rows appended above.
                For idx = 1 To ma.mh.LineCount
                    ' The flag is set when the picked row is type 41 and some type-4 row on the
                    ' same floor has matching endpoints, each coordinate within SakuzuGosa. This
                    ' branch compares start with start and end with end.
                    If ma.mh.CadData(PickedCadRow, 0) = 41 And ma.mh.CadData(idx, 0) = 4 And _
                            ma.mh.CadData(PickedCadRow, 8) = ma.mh.CadData(idx, 8) And _
                            ma.mh.CadData(PickedCadRow, 1) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 1) And _
                            ma.mh.CadData(PickedCadRow, 1) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 1) And _
                            ma.mh.CadData(PickedCadRow, 2) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 2) And _
                            ma.mh.CadData(PickedCadRow, 2) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 2) And _
                            ma.mh.CadData(PickedCadRow, 3) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 3) And _
                            ma.mh.CadData(PickedCadRow, 3) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 3) And _
                            ma.mh.CadData(PickedCadRow, 4) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 4) And _
                            ma.mh.CadData(PickedCadRow, 4) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 4) Then
                        ma.mh.Jun2TairyokuChk = True
                        Exit Sub
                    ElseIf ma.mh.CadData(PickedCadRow, 0) = 41 And ma.mh.CadData(idx, 0) = 4 And _
                            ma.mh.CadData(PickedCadRow, 8) = ma.mh.CadData(idx, 8) And _
                           ma.mh.CadData(PickedCadRow, 1) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 3) And _
                           ma.mh.CadData(PickedCadRow, 1) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 3) And _
                           ma.mh.CadData(PickedCadRow, 2) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 4) And _
                           ma.mh.CadData(PickedCadRow, 2) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 4) And _
                           ma.mh.CadData(PickedCadRow, 3) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 1) And _
                           ma.mh.CadData(PickedCadRow, 3) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 1) And _
                           ma.mh.CadData(PickedCadRow, 4) - ma.mh.SakuzuGosa <= ma.mh.CadData(idx, 2) And _
                           ma.mh.CadData(PickedCadRow, 4) + ma.mh.SakuzuGosa >= ma.mh.CadData(idx, 2) Then
                        ' Reversed match: the picked start is compared with the row's end.
                        ' Example: with SakuzuGosa 1, a picked (0,0)-(100,0) matches a type-4 row
                        ' (100.5,0)-(0,0.3).
                        ma.mh.Jun2TairyokuChk = True
                        Exit Sub
                    End If
                Next idx
            End If
        End If
    End Sub

End Class
