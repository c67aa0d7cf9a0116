' Snaps a clicked drawing position onto the nearest stored line endpoint or point, searching
' several coordinate tables in phases that share one candidate buffer. Each phase appends every
' point that lies inside a square of half-width mh.Gosa around ClickX and ClickY, along with its
' straight-line distance from the click. A selection loop then overwrites ClickX and ClickY with
' the closest candidate and sets inq. The display menu checks, mh.Kaisu and mh.WorkSentakuSyile
' decide which phases run, and control passes between phases through GoTo labels instead of
' separate calls. The sub's only effects are the possibly moved ClickX and ClickY, inq, and a beep
' or a message box.
Option Explicit On
Partial Public Class maincad
    Inherits Form
    ''' <summary>
    ''' Set to True whenever a selection loop moves the click point. This sub never sets it to
    ''' False, so a True value read after a call may remain from an earlier call.
    ''' </summary>
    Private inq As Boolean

    ''' <summary>
    ''' Snaps the click point (ClickX, ClickY) to the nearest endpoint found within Gosa on each axis,
    ''' then sets inq. If nothing qualifies it beeps and leaves ClickX and ClickY as they were. The search
    ''' order is: background DXF data, then CadData lines, then the area, wall-table or division
    ''' data for the current WorkSentakuSyile, then imz.
    ''' </summary>
    Private Sub SnapToNearestEndPoint()

        ' The handler is installed before any table is read, so an out-of-range index or a failed
        ' late-bound conversion in any phase jumps to ERRORR instead of propagating to the caller.
        On Error GoTo ERRORR


        ' Holds the distance of the best candidate chosen so far. Its initial 0 also acts as a
        ' "nothing chosen yet" marker in the final selection loop at ZKANARAZU3.
        Dim DSTANCE As Object

        Dim I, J As Integer
        ' Used only by the WorkSentakuSyile 12/13, Kaisu 4 branch. Nothing for an Integer is 0, so
        ' it stays 0 when mh.Kaidate is outside 0..2.
        Dim XYBACK As Integer = Nothing
        Dim SENCOUNT As Object
        ' Column 0 holds a candidate's X, column 1 its Y and column 2 its distance from the click.
        ' Row 0 is never written because SENCOUNT is incremented before each store.
        Dim XYZ(200, 2) As Object '2013/02/02



        SENCOUNT = 0
        DSTANCE = 0   '最近点との距離

        ' There are three cases. With general background display checked, the DXF phase runs and
        ' then continues into ippanZ. With both menus unchecked, control goes to PROC2. With only
        ' バックデータ表示 checked, the DXF phase runs alone and the sub returns after it.
        If 一般バックデータ表示ToolStripMenuItem.Checked = True Then

        ElseIf バックデータ表示ToolStripMenuItem.Checked = False Then

            GoTo PROC2
        End If

        ' mh.Kaisu picks which DXF tables are searched. For example, Kaisu 2 always searches
        ' DxfData2, then adds DxfData1 if 下階 is checked, or else DxfData3 if 上階 is checked.
        ' Because of the ElseIf, 下階 wins when both are checked.
        If mh.Kaisu = 1 Then

            '±
            If mh.DxfData1count > 0 Then

                ' Each DXF row stores two endpoints. J = 1 reads columns 1 and 2, and J = 2 reads
                ' columns 3 and 4, so both ends of every row are tested.
                For I = 1 To CInt(mh.DxfData1count)

                    For J = 1 To 2
                        ' The window is a square, not a circle. With a click at (100,100) and Gosa
                        ' 5, the point (104,104) qualifies even though it is about 5.66 away,
                        ' while (106,100) is rejected.
                        If ClickX - mh.Gosa <= mh.DxfData1(I, J * 2 - 1) And mh.DxfData1(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.DxfData1(I, J * 2) And mh.DxfData1(I, J * 2) <= ClickY + mh.Gosa Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.DxfData1(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.DxfData1(I, J * 2)

                            ' The Euclidean distance, not the square window, ranks candidates. In
                            ' the example above, a qualifying point at (103,100) with distance 3
                            ' would beat (104,104).
                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.DxfData1(I, J * 2 - 1)) ^ 2 + (ClickY - mh.DxfData1(I, J * 2)) ^ 2)

                            ' Collecting stops once 20 candidates are stored, and the closest is
                            ' chosen among those 20 only. Endpoints later in the tables are not
                            ' considered even if they are nearer.
                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZUarimasu
                            End If
                        End If

                    Next

                Next
            End If

            ' On the first floor the upper-floor table is searched only when the 上階 radio button
            ' is checked. Its candidates join the same buffer and compete with DxfData1 points.
            If RadioButton上階.Checked = True And mh.DxfData2count > 0 Then

                For I = 1 To CInt(mh.DxfData2count)
                    For J = 1 To 2
                        If ClickX - mh.Gosa <= mh.DxfData2(I, J * 2 - 1) And mh.DxfData2(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.DxfData2(I, J * 2) And mh.DxfData2(I, J * 2) <= ClickY + mh.Gosa Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.DxfData2(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.DxfData2(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.DxfData2(I, J * 2 - 1)) ^ 2 + (ClickY - mh.DxfData2(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZUarimasu
                            End If
                        End If

                    Next

                Next
            End If



            ' If the DXF phase found nothing, it either falls through to the general line search
            ' or beeps, depending only on the general background menu.
            If SENCOUNT = 0 Then
                If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                    GoTo ippanZ
                Else
                    GoTo hanashihana
                End If
            End If

ZKANARAZUarimasu:
            ' With general background display checked, selection is postponed. The DXF candidates
            ' stay in XYZ, and SENCOUNT keeps counting in ippanZ, so they compete with line
            ' endpoints at ZKANARAZU.
            If 一般バックデータ表示ToolStripMenuItem.Checked = True Then GoTo ippanZ


            ' The comparison is strict, so ties keep the earliest collected candidate. For
            ' distances 4, 2.5 and 2.5, the second entry wins.
            For I = 1 To SENCOUNT
                If I = 1 Then
                    ClickX = XYZ(I, 0)
                    ClickY = XYZ(I, 1)
                    DSTANCE = XYZ(I, 2)
                Else
                    If DSTANCE > XYZ(I, 2) Then
                        ClickX = XYZ(I, 0)
                        ClickY = XYZ(I, 1)
                        DSTANCE = XYZ(I, 2)
                    End If
                End If
            Next
            ' The snapped point is final here for the menu state that reaches this line, because
            ' the sub exits just below.
            inq = True


            ' With general background display on, ippanZ was already entered before this snap, so
            ' the background candidates stay in XYZ with their distances from the original click
            ' and compete at ZKANARAZU.
            If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                GoTo ippanZ
            Else
                Exit Sub
            End If

        ElseIf mh.Kaisu = 2 Then

            ' This is the same collection as the Kaisu 1 branch, but it searches the current
            ' floor's table DxfData2 first, so that table's points fill the 20-entry cap before
            ' any neighbour table.
            If mh.DxfData2count > 0 Then

                For I = 1 To CInt(mh.DxfData2count)

                    For J = 1 To 2
                        If ClickX - mh.Gosa <= mh.DxfData2(I, J * 2 - 1) And mh.DxfData2(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.DxfData2(I, J * 2) And mh.DxfData2(I, J * 2) <= ClickY + mh.Gosa Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.DxfData2(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.DxfData2(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.DxfData2(I, J * 2 - 1)) ^ 2 + (ClickY - mh.DxfData2(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZUarimasu2
                            End If
                        End If

                    Next

                Next
            End If

            ' Only one neighbouring floor table is added for Kaisu 2, chosen by the radio buttons.
            If RadioButton下階.Checked = True And mh.DxfData1count > 0 Then

                For I = 1 To CInt(mh.DxfData1count)
                    For J = 1 To 2
                        If ClickX - mh.Gosa <= mh.DxfData1(I, J * 2 - 1) And mh.DxfData1(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.DxfData1(I, J * 2) And mh.DxfData1(I, J * 2) <= ClickY + mh.Gosa Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.DxfData1(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.DxfData1(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.DxfData1(I, J * 2 - 1)) ^ 2 + (ClickY - mh.DxfData1(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZUarimasu2
                            End If
                        End If

                    Next

                Next
            ElseIf RadioButton上階.Checked = True And mh.DxfData3count > 0 Then


                For I = 1 To CInt(mh.DxfData3count)
                    For J = 1 To 2
                        If ClickX - mh.Gosa <= mh.DxfData3(I, J * 2 - 1) And mh.DxfData3(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.DxfData3(I, J * 2) And mh.DxfData3(I, J * 2) <= ClickY + mh.Gosa Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.DxfData3(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.DxfData3(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.DxfData3(I, J * 2 - 1)) ^ 2 + (ClickY - mh.DxfData3(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZUarimasu2
                            End If
                        End If

                    Next

                Next
            End If


            ' This is the same empty-result handling as for Kaisu 1.
            If SENCOUNT = 0 Then
                If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                    GoTo ippanZ
                Else
                    GoTo hanashihana
                End If
            End If


' This is the Kaisu 2 copy of the postponed-or-select step. The rules at ZKANARAZUarimasu apply
' unchanged.
ZKANARAZUarimasu2:
            If 一般バックデータ表示ToolStripMenuItem.Checked = True Then GoTo ippanZ


            ' The strict comparison keeps the first of equally distant candidates, as for Kaisu 1.
            For I = 1 To SENCOUNT
                If I = 1 Then
                    ClickX = XYZ(I, 0)
                    ClickY = XYZ(I, 1)
                    DSTANCE = XYZ(I, 2)
                Else
                    If DSTANCE > XYZ(I, 2) Then
                        ClickX = XYZ(I, 0)
                        ClickY = XYZ(I, 1)
                        DSTANCE = XYZ(I, 2)
                    End If
                End If
            Next
            inq = True


            If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                GoTo ippanZ
            Else
                Exit Sub
            End If

        ElseIf mh.Kaisu = 3 Then

            '------------------------
            If mh.DxfData3count > 0 Then

                ' For Kaisu 3, DxfData3 is searched first, and only the lower table DxfData2 can
                ' be added. There is no upper-floor option.
                For I = 1 To CInt(mh.DxfData3count)

                    For J = 1 To 2
                        If ClickX - mh.Gosa <= mh.DxfData3(I, J * 2 - 1) And mh.DxfData3(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.DxfData3(I, J * 2) And mh.DxfData3(I, J * 2) <= ClickY + mh.Gosa Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.DxfData3(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.DxfData3(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.DxfData3(I, J * 2 - 1)) ^ 2 + (ClickY - mh.DxfData3(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZUarimasu3
                            End If
                        End If

                    Next

                Next

            End If

            ' This branch depends only on 下階. The 上階 radio button has no effect for Kaisu 3.
            If RadioButton下階.Checked = True And mh.DxfData2count > 0 Then

                For I = 1 To CInt(mh.DxfData2count)
                    For J = 1 To 2
                        If ClickX - mh.Gosa <= mh.DxfData2(I, J * 2 - 1) And mh.DxfData2(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.DxfData2(I, J * 2) And mh.DxfData2(I, J * 2) <= ClickY + mh.Gosa Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.DxfData2(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.DxfData2(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.DxfData2(I, J * 2 - 1)) ^ 2 + (ClickY - mh.DxfData2(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZUarimasu3
                            End If
                        End If

                    Next

                Next
            End If


            ' This is the same empty-result handling as for the other floors.
            If SENCOUNT = 0 Then
                If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                    GoTo ippanZ
                Else
                    GoTo hanashihana
                End If
            End If


' This is the Kaisu 3 copy of the postponed-or-select step.
ZKANARAZUarimasu3:
            If 一般バックデータ表示ToolStripMenuItem.Checked = True Then GoTo ippanZ


            ' This is the same nearest-candidate selection as the other floor branches.
            For I = 1 To SENCOUNT
                If I = 1 Then
                    ClickX = XYZ(I, 0)
                    ClickY = XYZ(I, 1)
                    DSTANCE = XYZ(I, 2)
                Else
                    If DSTANCE > XYZ(I, 2) Then
                        ClickX = XYZ(I, 0)
                        ClickY = XYZ(I, 1)
                        DSTANCE = XYZ(I, 2)
                    End If
                End If
            Next
            inq = True


            If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                GoTo ippanZ
            Else
                Exit Sub
            End If


            '------------------------
        End If
        ' Reached only when mh.Kaisu is not 1, 2 or 3 while a background menu is active. The sub
        ' then beeps without searching CadData, area, wall-table, division or imz data.
        GoTo hanashihana

' Reached only when both background menus are unchecked. 一般表示 then decides between the line search
' and a beep.
PROC2:
        If 一般表示ToolStripMenuItem.Checked = False Then
            GoTo hanashihana
        End If

' Entered from three paths: from PROC2 with an empty buffer, from a DXF phase that found nothing,
' or from a DXF phase whose candidates were kept. In the last case SENCOUNT continues from that
' count.
ippanZ:

        ' With no lines, the line search is skipped and the area, wall-table, division and imz
        ' data are still searched.
        If mh.LineCount = 0 Then GoTo LINEEND
        ' CadData rows are numbered from 1. Column 0 holds a code tested against fixed sets,
        ' columns 1 to 4 hold the two endpoints, and column 8 is compared with mh.Kaisu.
        For I = 1 To mh.LineCount
            ' Rows whose code is 1 are skipped in every mode while 補助線表示 is unchecked. This filter
            ' runs before the WorkSentakuSyile tests, so even mode 2 ignores them.
            If 補助線表示ToolStripMenuItem.Checked = False And mh.CadData(I, 0) = 1 Then
                GoTo JJJNEXT
            End If
            ' J selects which endpoint of the row is tested, as in the DXF loops. A row can
            ' therefore add up to two candidates.
            For J = 1 To 2
                'PICTURECADはスーパーバックの下がMemoryの方々へのバックデータ表示
                If mh.WorkSentakuSyile = 0 Then

                    '2013/04/09
                    If mh.Kaisu = 1 Then
                        ' In mode 0 on the first floor, only the listed codes on the current floor
                        ' qualify. Codes 4, 41 and 6 are accepted only through the ElseIf when
                        ' 床小屋裏床剛性入力時柱壁表示 is checked.
                        If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 1 Or mh.CadData(I, 0) = 2 _
                            Or mh.CadData(I, 0) = 21 Or mh.CadData(I, 0) = 5 Or mh.CadData(I, 0) = 51 Or mh.CadData(I, 0) = 500) _
                            And mh.CadData(I, 8) = mh.Kaisu Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If

                        ElseIf 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = True And (ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 4 Or mh.CadData(I, 0) = 41 Or mh.CadData(I, 0) = 6) _
                            And mh.CadData(I, 8) = mh.Kaisu) Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If
                        End If

                    ElseIf mh.Kaisu = 2 Or mh.Kaisu = 3 Then
                        ' On floors 2 and 3, the main code set also accepts rows whose column 8 is
                        ' one below Kaisu. Codes 4, 41 and 6 must be on the current floor. For any
                        ' other Kaisu, mode 0 collects nothing from CadData.
                        If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 1 Or mh.CadData(I, 0) = 2 _
                            Or mh.CadData(I, 0) = 21 Or mh.CadData(I, 0) = 5 Or mh.CadData(I, 0) = 51 Or mh.CadData(I, 0) = 500) _
                            And (mh.CadData(I, 8) = mh.Kaisu Or mh.CadData(I, 8) = mh.Kaisu - 1) Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If
                        ElseIf 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = True And (ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) _
                            And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 4 Or mh.CadData(I, 0) = 41 Or mh.CadData(I, 0) = 6) _
                            And (mh.CadData(I, 8) = mh.Kaisu)) Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If
                        End If

                    End If '   If mh.Kaisu = 1 Then


                ElseIf mh.WorkSentakuSyile = 2 Then

                    ' Mode 2 tests position only. Any code on any floor can be collected, apart
                    ' from code 1 rows removed by the auxiliary-line check above.
                    If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                           And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa Then
                        SENCOUNT = SENCOUNT + 1


                        XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                        XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                        XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                        If SENCOUNT = 20 Then
                            GoTo ZKANARAZU
                        End If
                    End If

                ElseIf mh.WorkSentakuSyile = 11 Then

                    '画面全面の時はバックデータから柱を選択して柱重視になっている

                    If 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = False And mh.Kaisu = 1 Then
                        ' Mode 11 with the menu unchecked on the first floor accepts a narrower
                        ' code set, but from floors 1 and 2 together.
                        If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 1 Or mh.CadData(I, 0) = 2 Or mh.CadData(I, 0) = 5 _
                            Or mh.CadData(I, 0) = 500) _
                            And (mh.CadData(I, 8) = 1 Or mh.CadData(I, 8) = 2) Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If
                        End If


                    Else

                        ' Every other mode 11 case accepts any code, but only on the current
                        ' floor.
                        If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And mh.CadData(I, 8) = mh.Kaisu Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If
                        End If
                    End If


                ElseIf mh.WorkSentakuSyile = 12 Or mh.WorkSentakuSyile = 13 Then

                    'PICTURECADはスーパーバックの下がMemoryの方々へのバックデータ表示
                    If mh.Kaisu = 1 Then
                        ' Modes 12 and 13 on the first floor use the same code set and floor rule
                        ' as mode 0.
                        If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 1 Or mh.CadData(I, 0) = 2 Or mh.CadData(I, 0) = 21 _
                            Or mh.CadData(I, 0) = 5 Or mh.CadData(I, 0) = 51 Or mh.CadData(I, 0) = 500) _
                            And mh.CadData(I, 8) = mh.Kaisu Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If
                        End If

                    ElseIf mh.Kaisu = 2 Or mh.Kaisu = 3 Then
                        ' On floors 2 and 3 the floor rule depends on the code. For Kaisu 3, code
                        ' 2 qualifies on floor 2 or 3, code 1 only on floor 3, and code 10 only on
                        ' floor 2.
                        If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 2 Or mh.CadData(I, 0) = 21 Or mh.CadData(I, 0) = 5 _
                            Or mh.CadData(I, 0) = 51 Or mh.CadData(I, 0) = 500) _
                            And (mh.CadData(I, 8) = mh.Kaisu Or mh.CadData(I, 8) = mh.Kaisu - 1) Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If

                        ElseIf ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 1) _
                            And mh.CadData(I, 8) = mh.Kaisu Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If

                        ElseIf ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 10) _
                            And mh.CadData(I, 8) = mh.Kaisu - 1 Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If

                        End If

                    ElseIf mh.Kaisu = 4 Then

                        ' For Kaisu 4, the floor the main code set is taken from follows
                        ' mh.Kaidate: 0 gives floor 1, 1 gives floor 2 and 2 gives floor 3.
                        If mh.Kaidate = 0 Then
                            XYBACK = 1
                        ElseIf mh.Kaidate = 1 Then
                            XYBACK = 2
                        ElseIf mh.Kaidate = 2 Then
                            XYBACK = 3
                        End If

                        ' Code 10 joins the main set here and is read from floor XYBACK. Code 1 is
                        ' handled separately below and must be on floor 4.
                        If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 2 Or mh.CadData(I, 0) = 21 Or mh.CadData(I, 0) = 5 _
                            Or mh.CadData(I, 0) = 51 Or mh.CadData(I, 0) = 500 Or mh.CadData(I, 0) = 10) _
                            And mh.CadData(I, 8) = XYBACK Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If

                        ElseIf ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And (mh.CadData(I, 0) = 1) _
                            And mh.CadData(I, 8) = 4 Then

                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU
                            End If

                        End If

                    End If

                ElseIf mh.WorkSentakuSyile = 20 Then

                    ' Mode 20 runs two separate If tests instead of an ElseIf chain. Their code
                    ' sets do not overlap, so one endpoint is still collected at most once.
                    If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                        And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                        And (mh.CadData(I, 0) = 4 Or mh.CadData(I, 0) = 41 _
                        Or mh.CadData(I, 0) = 6) _
                        And mh.CadData(I, 8) = mh.Kaisu Then

                        SENCOUNT = SENCOUNT + 1


                        XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                        XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                        XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                        If SENCOUNT = 20 Then
                            GoTo ZKANARAZU
                        End If

                    End If

                    ' This is the second mode 20 test, which collects the main code set on the
                    ' current floor.
                    If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                        And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                        And (mh.CadData(I, 0) = 2 Or mh.CadData(I, 0) = 21 _
                        Or mh.CadData(I, 0) = 5 Or mh.CadData(I, 0) = 51 Or mh.CadData(I, 0) = 500) _
                        And mh.CadData(I, 8) = mh.Kaisu Then
                        SENCOUNT = SENCOUNT + 1


                        XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                        XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                        XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                        If SENCOUNT = 20 Then
                            GoTo ZKANARAZU
                        End If
                    End If

                Else

                    ' Any WorkSentakuSyile value not handled above accepts every code, filtered
                    ' only by floor.
                    If ClickX - mh.Gosa <= mh.CadData(I, J * 2 - 1) And mh.CadData(I, J * 2 - 1) <= ClickX + mh.Gosa _
                            And ClickY - mh.Gosa <= mh.CadData(I, J * 2) And mh.CadData(I, J * 2) <= ClickY + mh.Gosa _
                            And mh.CadData(I, 8) = mh.Kaisu Then
                        SENCOUNT = SENCOUNT + 1


                        XYZ(SENCOUNT, 0) = mh.CadData(I, J * 2 - 1)
                        XYZ(SENCOUNT, 1) = mh.CadData(I, J * 2)


                        XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.CadData(I, J * 2 - 1)) ^ 2 + (ClickY - mh.CadData(I, J * 2)) ^ 2)

                        If SENCOUNT = 20 Then
                            GoTo ZKANARAZU
                        End If
                    End If

                End If
            Next
' Sits after the inner loop, so the auxiliary-line skip moves straight to the next row without
' testing either endpoint.
JJJNEXT:

        Next


LINEEND:
        ' After the line tables, modes 12, 13 and 20 each search one more table. These tables are
        ' indexed from 0, and column 0 holds the floor compared with Kaisu.
        If mh.WorkSentakuSyile = 12 Then
            ' Tests the count for non-zero, so a count of 0 skips the loop. Each area row stores a
            ' single point in columns 1 and 2.
            If mh.MensekiCount Then
                For I = 0 To mh.MensekiCount - 1
                    If ClickX - mh.Gosa <= mh.MensekiData(I, 1) And mh.MensekiData(I, 1) <= ClickX + mh.Gosa _
                             And ClickY - mh.Gosa <= mh.MensekiData(I, 2) And mh.MensekiData(I, 2) <= ClickY + mh.Gosa _
                             And mh.MensekiData(I, 0) = mh.Kaisu Then

                        SENCOUNT = SENCOUNT + 1


                        XYZ(SENCOUNT, 0) = mh.MensekiData(I, 1)
                        XYZ(SENCOUNT, 1) = mh.MensekiData(I, 2)


                        XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.MensekiData(I, 1)) ^ 2 + (ClickY - mh.MensekiData(I, 2)) ^ 2)

                        If SENCOUNT = 20 Then
                            GoTo ZKANARAZU
                        End If
                    End If
                Next
            End If
        ElseIf mh.WorkSentakuSyile = 13 Then


            ' With KabetyoCount 0 the loop runs no times. The ElseIf means a row adds at most one
            ' point: when columns 1 and 2 qualify, columns 4 and 5 are not tested even if they are
            ' closer.
            For I = 0 To mh.KabetyoCount - 1

                If ClickX - mh.Gosa <= mh.KabetyoData(I, 1) And mh.KabetyoData(I, 1) <= ClickX + mh.Gosa _
                     And ClickY - mh.Gosa <= mh.KabetyoData(I, 2) And mh.KabetyoData(I, 2) <= ClickY + mh.Gosa _
                     And mh.KabetyoData(I, 0) = mh.Kaisu Then

                    SENCOUNT = SENCOUNT + 1


                    XYZ(SENCOUNT, 0) = mh.KabetyoData(I, 1)
                    XYZ(SENCOUNT, 1) = mh.KabetyoData(I, 2)


                    XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.KabetyoData(I, 1)) ^ 2 + (ClickY - mh.KabetyoData(I, 2)) ^ 2)

                    If SENCOUNT = 20 Then
                        GoTo ZKANARAZU
                    End If
                ElseIf ClickX - mh.Gosa <= mh.KabetyoData(I, 4) And mh.KabetyoData(I, 4) <= ClickX + mh.Gosa _
                    And ClickY - mh.Gosa <= mh.KabetyoData(I, 5) And mh.KabetyoData(I, 5) <= ClickY + mh.Gosa _
                    And mh.KabetyoData(I, 0) = mh.Kaisu Then
                    SENCOUNT = SENCOUNT + 1


                    XYZ(SENCOUNT, 0) = mh.KabetyoData(I, 4)
                    XYZ(SENCOUNT, 1) = mh.KabetyoData(I, 5)


                    XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.KabetyoData(I, 4)) ^ 2 + (ClickY - mh.KabetyoData(I, 5)) ^ 2)

                    If SENCOUNT = 20 Then
                        GoTo ZKANARAZU
                    End If
                End If

            Next

        ElseIf mh.WorkSentakuSyile = 20 Then


            ' Division rows hold two points, in columns 1–2 and 3–4. As with the wall table, only
            ' the first qualifying point of a row is collected.
            For I = 0 To mh.BunkatuCount - 1

                If ClickX - mh.Gosa <= mh.BunkatuData(I, 1) And mh.BunkatuData(I, 1) <= ClickX + mh.Gosa _
                     And ClickY - mh.Gosa <= mh.BunkatuData(I, 2) And mh.BunkatuData(I, 2) <= ClickY + mh.Gosa _
                     And mh.BunkatuData(I, 0) = mh.Kaisu Then

                    SENCOUNT = SENCOUNT + 1


                    XYZ(SENCOUNT, 0) = mh.BunkatuData(I, 1)
                    XYZ(SENCOUNT, 1) = mh.BunkatuData(I, 2)


                    XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.BunkatuData(I, 1)) ^ 2 + (ClickY - mh.BunkatuData(I, 2)) ^ 2)

                    If SENCOUNT = 20 Then
                        GoTo ZKANARAZU
                    End If
                ElseIf ClickX - mh.Gosa <= mh.BunkatuData(I, 3) And mh.BunkatuData(I, 3) <= ClickX + mh.Gosa _
                    And ClickY - mh.Gosa <= mh.BunkatuData(I, 4) And mh.BunkatuData(I, 4) <= ClickY + mh.Gosa _
                    And mh.BunkatuData(I, 0) = mh.Kaisu Then
                    SENCOUNT = SENCOUNT + 1


                    XYZ(SENCOUNT, 0) = mh.BunkatuData(I, 3)
                    XYZ(SENCOUNT, 1) = mh.BunkatuData(I, 4)


                    XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - mh.BunkatuData(I, 3)) ^ 2 + (ClickY - mh.BunkatuData(I, 4)) ^ 2)

                    If SENCOUNT = 20 Then
                        GoTo ZKANARAZU
                    End If
                End If

            Next

        End If


        ' When nothing was collected in any phase, this selection is skipped and DSTANCE stays 0.
        ' The imz search then uses the original click.
        If SENCOUNT = 0 Then GoTo ZKANARAZU2

' Also reached by the 20-candidate jumps. It ranks every buffered entry together, including DXF
' candidates kept from before ippanZ, which were measured from the same original click.
ZKANARAZU:
        ' Once this loop has moved ClickX and ClickY, DSTANCE holds the winning distance, and the
        ' final loop compares imz candidates against it.
        For I = 1 To SENCOUNT
            If I = 1 Then
                ClickX = XYZ(I, 0)
                ClickY = XYZ(I, 1)
                DSTANCE = XYZ(I, 2)
            Else
                If DSTANCE > XYZ(I, 2) Then
                    ClickX = XYZ(I, 0)
                    ClickY = XYZ(I, 1)
                    DSTANCE = XYZ(I, 2)
                End If
            End If
        Next
        ' inq is set here even though the imz search below may still move the point again.
        inq = True

ZKANARAZU2:
        ' By this point ClickX and ClickY may already hold a snapped point, so imz is searched around
        ' that point. New distances are measured from it and appended after the earlier
        ' candidates.
        If ina <> 0 Then
            ' imz rows are numbered from 1 up to ina. They use the same column layout as CadData:
            ' code in column 0, endpoints in columns 1 to 4, floor in column 8.
            For I = 1 To ina
                For J = 1 To 2

                    'PICTURECADはスーパーバックの下がMemoryの方々へのバックデータ表示
                    If mh.WorkSentakuSyile = 0 Then

                        '2013/04/09
                        If mh.Kaisu = 1 Then
                            ' In mode 0, imz uses the same code and floor rules as the CadData
                            ' mode 0 branch. The 4/41/6 alternative is not included, and a Kaisu
                            ' outside 1..3 collects nothing.
                            If ClickX - mh.Gosa <= imz(I, J * 2 - 1) And imz(I, J * 2 - 1) <= ClickX + mh.Gosa _
                                And ClickY - mh.Gosa <= imz(I, J * 2) And imz(I, J * 2) <= ClickY + mh.Gosa _
                                And (imz(I, 0) = 1 Or imz(I, 0) = 2 Or imz(I, 0) = 21 _
                                Or imz(I, 0) = 5 Or imz(I, 0) = 51 Or imz(I, 0) = 500) _
                                And imz(I, 8) = mh.Kaisu Then
                                SENCOUNT = SENCOUNT + 1


                                XYZ(SENCOUNT, 0) = imz(I, J * 2 - 1)
                                XYZ(SENCOUNT, 1) = imz(I, J * 2)


                                XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - imz(I, J * 2 - 1)) ^ 2 + (ClickY - imz(I, J * 2)) ^ 2)

                                If SENCOUNT = 20 Then
                                    GoTo ZKANARAZU3
                                End If
                            End If

                        ElseIf mh.Kaisu = 2 Or mh.Kaisu = 3 Then
                            If ClickX - mh.Gosa <= imz(I, J * 2 - 1) And imz(I, J * 2 - 1) <= ClickX + mh.Gosa _
                                And ClickY - mh.Gosa <= imz(I, J * 2) And imz(I, J * 2) <= ClickY + mh.Gosa _
                                And (imz(I, 0) = 1 Or imz(I, 0) = 2 Or imz(I, 0) = 21 Or imz(I, 0) = 5 _
                                Or imz(I, 0) = 51 Or imz(I, 0) = 500) _
                                And (imz(I, 8) = mh.Kaisu Or imz(I, 8) = mh.Kaisu - 1) Then

                                SENCOUNT = SENCOUNT + 1


                                XYZ(SENCOUNT, 0) = imz(I, J * 2 - 1)
                                XYZ(SENCOUNT, 1) = imz(I, J * 2)


                                XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - imz(I, J * 2 - 1)) ^ 2 + (ClickY - imz(I, J * 2)) ^ 2)

                                If SENCOUNT = 20 Then
                                    GoTo ZKANARAZU3
                                End If
                            End If
                        End If   '  If mh.Kaisu = 1 Then
                    ElseIf mh.WorkSentakuSyile = 2 Then

                        ' Mode 2 again tests position only.
                        If ClickX - mh.Gosa <= imz(I, J * 2 - 1) And imz(I, J * 2 - 1) <= ClickX + mh.Gosa _
                                And ClickY - mh.Gosa <= imz(I, J * 2) And imz(I, J * 2) <= ClickY + mh.Gosa Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = imz(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = imz(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - imz(I, J * 2 - 1)) ^ 2 + (ClickY - imz(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU3
                            End If
                        End If

                    Else

                        ' Every mode other than 0 and 2, including 11, 12, 13 and 20, uses only
                        ' the current-floor test for imz.
                        If ClickX - mh.Gosa <= imz(I, J * 2 - 1) And imz(I, J * 2 - 1) <= ClickX + mh.Gosa _
                                    And ClickY - mh.Gosa <= imz(I, J * 2) And imz(I, J * 2) <= ClickY + mh.Gosa _
                                    And imz(I, 8) = mh.Kaisu Then
                            SENCOUNT = SENCOUNT + 1


                            XYZ(SENCOUNT, 0) = imz(I, J * 2 - 1)
                            XYZ(SENCOUNT, 1) = imz(I, J * 2)


                            XYZ(SENCOUNT, 2) = Math.Sqrt((ClickX - imz(I, J * 2 - 1)) ^ 2 + (ClickY - imz(I, J * 2)) ^ 2)

                            If SENCOUNT = 20 Then
                                GoTo ZKANARAZU3
                            End If
                        End If
                    End If

                Next

            Next
        End If

        ' SENCOUNT never decreases and DSTANCE is set only when candidates exist, so this beep
        ' fires only when no phase found any point.
        If SENCOUNT = 0 And DSTANCE = 0 Then GoTo hanashihana '2020/03/01


ZKANARAZU3:
        ' Example: a click at (100,100) with Gosa 5 first snaps to a line end at (103,100), giving
        ' DSTANCE 3. An imz end at (105,100) is within Gosa of (103,100) at distance 2, so it
        ' replaces it, although it is 5 from the original click.
        For I = 1 To SENCOUNT
            ' The first entry is taken without comparison only when no earlier selection set
            ' DSTANCE. Otherwise every entry, including ones already ranked at ZKANARAZU, must
            ' beat the current DSTANCE.
            If I = 1 And DSTANCE = 0 Then
                ClickX = XYZ(I, 0)
                ClickY = XYZ(I, 1)
                DSTANCE = XYZ(I, 2)
            Else
                If DSTANCE > XYZ(I, 2) Then
                    ClickX = XYZ(I, 0)
                    ClickY = XYZ(I, 1)
                    DSTANCE = XYZ(I, 2)
                End If
            End If
        Next
        ' This is the normal exit whenever any candidate exists, whether or not the imz search
        ' added to the buffer.
        inq = True
        Exit Sub

hanashihana:
        Console.Beep()
        Exit Sub

' A runtime error in any phase lands here. The sub then ends without a beep, and ClickX, ClickY and inq
' keep whatever was set before the error.
ERRORR:

        ' The message box is the whole error response. The error is not rethrown, and the sub
        ' returns after it is closed.
        MessageBox.Show(ml.ozf(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub
End Class
