' Compacts four row tables held in ma.mh by dropping every row whose column 0 is zero, moving the
' kept rows to the top and resetting each table's count. The area table and the HasiraHutan table
' are also grouped by the number in column 8, so their rows are rebuilt in ascending group order
' and the groups are renumbered from 1 so that no numbers are skipped. One scratch array serves
' all four tables in turn.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub PackMensekiLineTables()

        Dim k, i, j, n, m, m1 As Integer

        ' Only columns 0 to 9 are used. Rows left over from an earlier table are never read,
        ' because each copy-back stops at m1.
        Dim tmp_data(,) As Object

        ReDim tmp_data(1001, 19)

        ''面積
        For i = 0 To 1001
            For j = 0 To 19
                tmp_data(i, j) = 0
            Next j
        Next i

        If ma.mh.KobetuMensekiCount > 0 Then

            m1 = -1
            n = 1
            ' This loop visits group numbers in order and scans every row for each one. Kept rows
            ' therefore come out sorted by group and keep their original order within a group. A
            ' row whose column 8 is outside 1 to KobetuMensekiCount is dropped.
            For i = 1 To ma.mh.KobetuMensekiCount
                m = 0
                For k = 0 To ma.mh.MensekiCount - 1
                    If ma.mh.MensekiData(k, 8) = i Then
                        If ma.mh.MensekiData(k, 0) <> 0 Then
                            m1 = m1 + 1
                            For j = 0 To 9
                                tmp_data(m1, j) = ma.mh.MensekiData(k, j)
                            Next j
                            ' Renumbers the groups. For example, if group 1 and group 3 have kept
                            ' rows but group 2 has none, group 1 stays 1 and group 3 becomes 2.
                            tmp_data(m1, 8) = n
                            m = 1
                        End If
                    End If
                Next k
                If m = 1 Then
                    n = n + 1
                End If
            Next i
            ' Clears a fixed 101 rows, whatever the count was, so nothing stale remains below the
            ' packed rows.
            For i = 0 To 100
                For j = 0 To 9
                    ma.mh.MensekiData(i, j) = 0
                Next j
            Next i
            If m1 > -1 Then
                For i = 0 To m1
                    For j = 0 To 9
                        ma.mh.MensekiData(i, j) = tmp_data(i, j)
                    Next j
                    ' Because the rows are in ascending group order, the value left here after the
                    ' last row is the highest new group number.
                    ma.mh.KobetuMensekiCount = CInt(ma.mh.MensekiData(i, 8))
                Next i
                ma.mh.MensekiCount = m1 + 1
            Else
                ' When no row survives, both the row count and the group count are reset to zero.
                ma.mh.MensekiCount = 0
                ma.mh.KobetuMensekiCount = 0
            End If
        End If

        ''壁長
        If ma.mh.KabetyoCount > 0 Then
            ' Wall-length rows are not grouped. Nonzero rows are kept in their original order.
            m1 = -1
            For i = 0 To ma.mh.KabetyoCount - 1
                If ma.mh.KabetyoData(i, 0) <> 0 Then
                    m1 = m1 + 1
                    For j = 0 To 9
                        tmp_data(m1, j) = ma.mh.KabetyoData(i, j)
                    Next j
                End If
            Next i
            For i = 0 To 100
                For j = 0 To 9
                    ma.mh.KabetyoData(i, j) = 0
                Next j
            Next i
            If m1 > -1 Then
                For i = 0 To m1
                    For j = 0 To 9
                        ma.mh.KabetyoData(i, j) = tmp_data(i, j)
                    Next j
                Next i
                ma.mh.KabetyoCount = m1 + 1
            Else
                ma.mh.KabetyoCount = 0
            End If
        End If

        ''分割
        If ma.mh.BunkatuCount > 0 Then
            m1 = -1
            For i = 0 To ma.mh.BunkatuCount - 1
                If ma.mh.BunkatuData(i, 0) <> 0 Then
                    m1 = m1 + 1
                    For j = 0 To 9
                        tmp_data(m1, j) = ma.mh.BunkatuData(i, j)
                    Next j

                End If
            Next i
            ' The split table is cleared over 201 rows, not the 101 used by the other tables.
            For i = 0 To 200
                For j = 0 To 9
                    ma.mh.BunkatuData(i, j) = 0
                Next j
            Next i
            If m1 > -1 Then
                For i = 0 To m1
                    For j = 0 To 9
                        ma.mh.BunkatuData(i, j) = tmp_data(i, j)
                    Next j
                Next i
                ma.mh.BunkatuCount = m1 + 1
            Else
                ma.mh.BunkatuCount = 0
            End If
        End If

        ''柱班
        If ma.mh.KobetuHasiraHutanCount > 0 Then

            ' Uses the same group-ordered packing and renumbering as the area table, reading the
            ' group number from column 8.
            m1 = -1
            n = 1
            For i = 1 To ma.mh.KobetuHasiraHutanCount
                m = 0
                For k = 0 To ma.mh.HasiraHutanCount - 1
                    If ma.mh.HasiraHutanData(k, 8) = i Then
                        If ma.mh.HasiraHutanData(k, 0) <> 0 Then
                            m1 = m1 + 1
                            For j = 0 To 9
                                tmp_data(m1, j) = ma.mh.HasiraHutanData(k, j)
                            Next j
                            tmp_data(m1, 8) = n
                            m = 1
                        End If
                    End If
                Next k
                If m = 1 Then
                    n = n + 1
                End If
            Next i
            For i = 0 To 100
                For j = 0 To 9
                    ma.mh.HasiraHutanData(i, j) = 0
                Next j
            Next i
            If m1 > -1 Then
                For i = 0 To m1
                    For j = 0 To 9
                        ma.mh.HasiraHutanData(i, j) = tmp_data(i, j)
                    Next j
                    ' Leaves the highest renumbered group as the group count.
                    ma.mh.KobetuHasiraHutanCount = CInt(ma.mh.HasiraHutanData(i, 8))
                Next i
                ma.mh.HasiraHutanCount = m1 + 1
            Else
                ma.mh.HasiraHutanCount = 0
                ma.mh.KobetuHasiraHutanCount = 0
            End If
        End If

    End Sub


End Class
