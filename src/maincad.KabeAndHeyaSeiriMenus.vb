' Tidies the drawing table mh.CadData through two menu commands: one runs the two wall-duplicate
' passes, the other removes broken rooms and then rooms found to be duplicates. A room is the set
' of rows whose column 9 holds the same room index. Quads use line types 2, 21 and 10, and
' triangles use types 5 and 51. A room is removed by zeroing all 16 columns of its rows and then
' calling CompactDrawingTables(), after which Kaku4Count and Kaku3Count are read again. For the
' duplicate test, each room's centre goes into YukaJuhukuTestX/Y, and mh.Kaisu, ijy and ijx are
' set before CheckYukaJuhuku is called; mh.YukaJuhukuUMU is then read as the verdict.
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Drawing2D

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Test point for the duplicate check, set to a room's centre (truncated to one decimal) just
    ''' before each CheckYukaJuhuku call; the Y field below is filled the same way.
    ''' </summary>
    Dim YukaJuhukuTestX As Object
    Dim YukaJuhukuTestY As Object


    ''' <summary>
    ''' KabeSeiri12 compares only rows whose column 12 matches, and KabeSeiri11 fills that column.
    ''' </summary>
    Private Sub 壁重複整理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 壁重複整理ToolStripMenuItem.Click
        mh.KabeSeiri11()
        mh.KabeSeiri12()
    End Sub

    ''' <summary>
    ''' Runs two passes. The first deletes quads that do not have exactly 4 lines and triangles that
    ''' do not have exactly 3, each step confirmed by a prompt. The second walks rooms from the
    ''' highest index down, tests each room's centre with CheckYukaJuhuku and deletes the room when
    ''' the test flags it. It ends by restoring shared state, redrawing and reporting how many
    ''' duplicates were removed.
    ''' </summary>
    Private Sub 部屋整理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 部屋整理ToolStripMenuItem.Click
        Dim i As Object
        Dim j, k, m, ksu As Integer
        Dim kkaisu As Integer
        Dim counter, num As Integer
        Dim dcount4, dcount3 As Integer
        Dim dim12 As Object
        kkaisu = 0
        ksu = 0
        num = 0

        ' The duplicate scan overwrites mh.Kaisu with each room's column 8, so the caller's value
        ' is kept here and written back at lab2.
        kkaisu = mh.Kaisu

        ' With no rooms of either kind there is nothing to check, so the handler leaves before any
        ' prompt.
        If mh.Kaku4Count = 0 And mh.Kaku3Count = 0 Then
            MessageBox.Show(ml.orf, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Answering No skips the deletion but still runs CompactDrawingTables() and the duplicate prompt; dcount4
        ' and dcount3 then stay 0.
        If MessageBox.Show(ml.org, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            GoTo lab1
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Counts are captured before deletion so the messages after CompactDrawingTables() can report the
        ' difference.
        dcount4 = mh.Kaku4Count
        dcount3 = mh.Kaku3Count
        If mh.Kaku4Count <> 0 Then
            ' For each quad index, rows of types 2, 21 or 10 carrying that index are counted; the
            ' whole group is zeroed when the count is anything but 4.
            For i = 1 To mh.Kaku4Count
                counter = 0
                For j = 1 To mh.LineCount
                    If (mh.CadData(j, 0) = 2 Or mh.CadData(j, 0) = 21 Or mh.CadData(j, 0) = 10) And mh.CadData(j, 9) = i Then counter = counter + 1
                Next
                ' E.g. a quad with 3 matching rows, or one with 5, loses all of them; a quad with
                ' no rows has nothing to zero.
                If counter <> 4 Then
                    For j = 1 To mh.LineCount
                        If (mh.CadData(j, 0) = 2 Or mh.CadData(j, 0) = 21 Or mh.CadData(j, 0) = 10) And mh.CadData(j, 9) = i Then
                            For k = 0 To 15
                                mh.CadData(j, k) = 0
                            Next
                        End If
                    Next
                End If
            Next
        End If
        If mh.Kaku3Count <> 0 Then
            For i = 1 To mh.Kaku3Count
                counter = 0
                For j = 1 To mh.LineCount
                    If (mh.CadData(j, 0) = 5 Or mh.CadData(j, 0) = 51) And mh.CadData(j, 9) = i Then counter = counter + 1
                Next
                ' Same rule for triangles: any count other than 3 zeroes every row of types 5 or
                ' 51 with that index.
                If counter <> 3 Then
                    For j = 1 To mh.LineCount
                        If (mh.CadData(j, 0) = 5 Or mh.CadData(j, 0) = 51) And mh.CadData(j, 9) = i Then
                            For k = 0 To 15
                                mh.CadData(j, k) = 0
                            Next
                        End If
                    Next
                End If
            Next
        End If

lab1:
        CompactDrawingTables()
        Windows.Forms.Cursor.Current = Cursors.Default

        ' After a No at the first prompt both saved counts are 0, so if any room is left the Else
        ' branch runs but neither message fires.
        If dcount4 = mh.Kaku4Count And dcount3 = mh.Kaku3Count Then
            MessageBox.Show(ml.orh, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            If dcount4 > mh.Kaku4Count Then
                MessageBox.Show(ml.ori & dcount4 - mh.Kaku4Count & ml.orj, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
            If dcount3 > mh.Kaku3Count Then
                MessageBox.Show(ml.ork & dcount3 - mh.Kaku3Count & ml.orj, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

        ' Declining sets num to 50000, which jumps straight to the shared cleanup and later skips
        ' the duplicate summary.
        If MessageBox.Show(ml.orl, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            num = 50000
            GoTo lab2
        End If
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If mh.Kaku4Count <> 0 Then
lab3:
            ' Only type 2 and 21 rows are counted here, not type 10. The centre is computed when
            ' the 4th matching row is reached.
            For i = mh.Kaku4Count To 1 Step -1
                counter = 0
                For j = 1 To mh.LineCount
                    If (mh.CadData(j, 0) = 2 Or mh.CadData(j, 0) = 21) And mh.CadData(j, 9) = i Then
                        counter = counter + 1
                        If mh.CadData(j, 11) = 0 Then
                            If counter = 1 Then
                                If mh.CadData(j, 1) <= mh.CadData(j, 3) Then
                                    ijn = mh.CadData(j, 1)
                                    ijp = mh.CadData(j, 3)
                                Else
                                    ijp = mh.CadData(j, 1)
                                    ijn = mh.CadData(j, 3)
                                End If
                                If mh.CadData(j, 2) <= mh.CadData(j, 4) Then
                                    ijr = mh.CadData(j, 2)
                                    ijt = mh.CadData(j, 4)
                                Else
                                    ijt = mh.CadData(j, 2)
                                    ijr = mh.CadData(j, 4)
                                End If
                            ElseIf counter = 2 Or counter = 3 Or counter = 4 Then
                                If mh.CadData(j, 1) <= mh.CadData(j, 3) Then
                                    If ijn > mh.CadData(j, 1) Then ijn = mh.CadData(j, 1)
                                    If ijp < mh.CadData(j, 3) Then ijp = mh.CadData(j, 3)
                                Else
                                    If ijn > mh.CadData(j, 3) Then ijn = mh.CadData(j, 3)
                                    If ijp < mh.CadData(j, 1) Then ijp = mh.CadData(j, 1)
                                End If
                                If mh.CadData(j, 2) <= mh.CadData(j, 4) Then
                                    If ijr > mh.CadData(j, 2) Then ijr = mh.CadData(j, 2)
                                    If ijt < mh.CadData(j, 4) Then ijt = mh.CadData(j, 4)
                                Else
                                    If ijr > mh.CadData(j, 4) Then ijr = mh.CadData(j, 4)
                                    If ijt < mh.CadData(j, 2) Then ijt = mh.CadData(j, 2)
                                End If
                            End If
                            ' E.g. extents x 0..4 and y 0..3 give a centre of (2.0, 1.5); Fix
                            ' truncates toward zero, so a midpoint of -1.25 becomes -1.2.
                            If counter = 4 Then
                                YukaJuhukuTestX = Fix(((ijn + ijp) * 10 / 2)) / 10
                                YukaJuhukuTestY = Fix(((ijr + ijt) * 10 / 2)) / 10
                                ' The room's own Kaisu and index go into shared state before the
                                ' check, and ijx takes a different value for each kind of room
                                ' (41, 42 or 30).
                                mh.Kaisu = mh.CadData(j, 8)
                                ijy = i
                                ijx = 41
                                CheckYukaJuhuku()
                                ' A removed room's lines are zeroed and CompactDrawingTables() is called before the
                                ' scan continues.
                                If mh.YukaJuhukuUMU Then
                                    ksu = ksu + 1
                                    For k = 1 To mh.LineCount
                                        If (mh.CadData(k, 0) = 2 Or mh.CadData(k, 0) = 21) And mh.CadData(k, 9) = i Then
                                            For m = 0 To 15
                                                mh.CadData(k, m) = 0
                                            Next
                                        End If
                                    Next
                                    CompactDrawingTables()
                                    mh.YukaJuhukuUMU = False
                                    ' The test uses the count after compaction. E.g. with 5 quads,
                                    ' removing room 3 leaves 4, and 3 < 4 restarts the loop from
                                    ' 4, rescanning rooms already checked. Removing room 5 leaves
                                    ' 4, so Exit For leaves only the row loop and the scan goes on
                                    ' with i = 4.
                                    If i < mh.Kaku4Count Then
                                        GoTo lab3
                                    Else
                                        Exit For
                                    End If
                                End If
                            End If
                        ElseIf mh.CadData(j, 11) <> 0 Then
                            ' With column 11 nonzero, the start points of the 4 lines are taken in
                            ' row order. The centre is the midpoint of the 1st and 3rd start
                            ' points, which is the room centre only when those two points are
                            ' opposite corners.
                            If counter = 1 Then
                                ijn = mh.CadData(j, 1)
                                ijr = mh.CadData(j, 2)
                            ElseIf counter = 2 Then
                                ijo = mh.CadData(j, 1)
                                ijs = mh.CadData(j, 2)
                            ElseIf counter = 3 Then
                                ijp = mh.CadData(j, 1)
                                ijt = mh.CadData(j, 2)
                            ElseIf counter = 4 Then
                                ijq = mh.CadData(j, 1)
                                iju = mh.CadData(j, 2)
                                ' E.g. corners (0,0) and (3.64,2.73) give YukaJuhukuTestX = Fix(18.2)/10 = 1.8
                                ' and YukaJuhukuTestY = Fix(13.65)/10 = 1.3.
                                YukaJuhukuTestX = Fix(((ijn + ijp) * 10 / 2)) / 10
                                YukaJuhukuTestY = Fix(((ijr + ijt) * 10 / 2)) / 10

                                mh.Kaisu = mh.CadData(j, 8)
                                ijy = i
                                ijx = 42
                                CheckYukaJuhuku()
                                If mh.YukaJuhukuUMU Then
                                    ksu = ksu + 1
                                    For k = 1 To mh.LineCount
                                        If (mh.CadData(k, 0) = 2 Or mh.CadData(k, 0) = 21) And mh.CadData(k, 9) = i Then
                                            For m = 0 To 15
                                                mh.CadData(k, m) = 0
                                            Next
                                        End If
                                    Next
                                    CompactDrawingTables()
                                    mh.YukaJuhukuUMU = False
                                    If i < mh.Kaku4Count Then
                                        GoTo lab3
                                    Else
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If

        If mh.Kaku3Count <> 0 Then
lab4:
            ' Triangles use the same downward scan and the same restart-after-removal rule as
            ' quads.
            For i = mh.Kaku3Count To 1 Step -1
                counter = 0
                For j = 1 To mh.LineCount
                    If (mh.CadData(j, 0) = 5 Or mh.CadData(j, 0) = 51) And mh.CadData(j, 9) = i Then
                        counter = counter + 1
                        ' The three vertices are the start points (columns 1, 2) of the triangle's
                        ' rows in table order.
                        If counter = 1 Then
                            ino(0) = mh.CadData(j, 1)
                            inp(0) = mh.CadData(j, 2)
                        ElseIf counter = 2 Then
                            ino(1) = mh.CadData(j, 1)
                            inp(1) = mh.CadData(j, 2)
                        ElseIf counter = 3 Then
                            ino(2) = mh.CadData(j, 1)
                            inp(2) = mh.CadData(j, 2)
                            ' Moving one third from the midpoint of vertices 2 and 3 toward vertex
                            ' 1 gives the centroid (x0+x1+x2)/3; both branches are the same
                            ' formula. E.g. x 0, 3, 6 gives dim12 4.5 and YukaJuhukuTestX 4.5 - 1.5 = 3.0,
                            ' truncated to one decimal.
                            dim12 = (ino(1) + ino(2)) / 2
                            If ino(0) < dim12 Then
                                YukaJuhukuTestX = Fix(((dim12 - ((dim12 - ino(0)) / 3)) * 10)) / 10
                            Else
                                YukaJuhukuTestX = Fix(((dim12 + ((ino(0) - dim12) / 3)) * 10)) / 10
                            End If
                            dim12 = (inp(1) + inp(2)) / 2
                            If inp(0) < dim12 Then
                                YukaJuhukuTestY = Fix(((dim12 - ((dim12 - inp(0)) / 3)) * 10)) / 10
                            Else
                                YukaJuhukuTestY = Fix(((dim12 + ((inp(0) - dim12) / 3)) * 10)) / 10
                            End If

                            mh.Kaisu = mh.CadData(j, 8)
                            ijy = i
                            ijx = 30
                            ' The triangle centroid from above is the point being tested.
                            CheckYukaJuhuku()
                            If mh.YukaJuhukuUMU Then
                                ksu = ksu + 1
                                For k = 1 To mh.LineCount
                                    If (mh.CadData(k, 0) = 5 Or mh.CadData(k, 0) = 51) And mh.CadData(k, 9) = i Then
                                        For m = 0 To 15
                                            mh.CadData(k, m) = 0
                                        Next
                                    End If
                                Next
                                CompactDrawingTables()
                                mh.YukaJuhukuUMU = False
                                ' Same test as for quads: restart from the new top index unless
                                ' the removed room was at or above it.
                                If i < mh.Kaku3Count Then
                                    GoTo lab4
                                Else
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        End If
lab2:
        ' Reached both after the scans and when the duplicate prompt was declined: ijx is cleared,
        ' the saved Kaisu is restored and the screen is redrawn.
        Windows.Forms.Cursor.Current = Cursors.Default
        ijx = 0
        mh.Kaisu = kkaisu
        GamenSaihyoji()
        ' The 50000 sentinel stops here, so declining the duplicate check shows no count.
        If num = 50000 Then
            Exit Sub
        End If
        ' ksu counts the rooms removed as duplicates across both scans; rooms deleted in the first
        ' pass are not included.
        If ksu = 0 Then
            MessageBox.Show(ml.orm, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            MessageBox.Show(ml.orn & ksu, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If

    End Sub

End Class
