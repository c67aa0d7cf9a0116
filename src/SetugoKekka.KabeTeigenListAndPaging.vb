' Builds the text rows of ListBox4 from one of two row tables and pages through them 20 at a time.
' FillKabeTeigenList reads KabeTeigen2 when ma.mh.KaiHyoji is 1 and KabeTeigen1 otherwise, turning
' each table row into one joined string, so list order matches table row order. The Previous and
' Next handlers move KabeTeigenPageNo, reset Panel1's scroll and call DrawKabeTeigenPage. Next
' reads ListBox4.Items.Count, so FillKabeTeigenList has to run before paging for the page bound to
' match the current table.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Current page number. Previous stops at 1, and Next moves on only while rows remain past KabeTeigenPageNo
    ''' * 20.
    ''' </summary>
    Dim KabeTeigenPageNo As Integer
    '******************************************************************************
#Region "XNV˱ư"


    ''' <summary>
    ''' Rows are read from 1 through the table's count, columns 1 to 20. An empty count clears the
    ''' list so no stale rows remain.
    ''' </summary>
    Private Sub FillKabeTeigenList()
        Dim i As Integer
        Dim kobetu As String = ""
        Dim pos As Single = 0

        ' An unsorted list keeps item index n−1 lined up with table row n.
        ListBox4.Sorted = False

        ' For KaiHyoji = 1 this branch only checks for an empty table. Its rows are built in the
        ' second If further down, after the KabeTeigen1 branch has been skipped.
        If ma.mh.KaiHyoji = 1 Then
            If ma.mh.KabeTeigen2Count = 0 Then
                ListBox4.Items.Clear()
                Exit Sub
            End If
        Else
            If ma.mh.KabeTeigen1Count = 0 Then
                ListBox4.Items.Clear()
                Exit Sub
            End If
            ListBox4.Items.Clear()

            ' Columns 1 to 9 are always written, each followed by ma.ml.lmc(), whatever their
            ' content.
            For i = 1 To ma.mh.KabeTeigen1Count
                kobetu = ma.mh.KabeTeigen1(i, 1) & ma.ml.lmc() & ma.mh.KabeTeigen1(i, 2) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen1(i, 3) & ma.ml.lmc() & ma.mh.KabeTeigen1(i, 4) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen1(i, 5) & ma.ml.lmc() & ma.mh.KabeTeigen1(i, 6) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen1(i, 7) & ma.ml.lmc() & ma.mh.KabeTeigen1(i, 8) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen1(i, 9) & ma.ml.lmc()

                ' For each even column from 10 to 18, an empty value is replaced by ma.ml.lmd()
                ' alone, with no lmc() after it. A filled value gets lmc() appended. The odd
                ' column that follows is always written with lmc().
                If ma.mh.KabeTeigen1(i, 10) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen1(i, 10) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen1(i, 11) & ma.ml.lmc()


                If ma.mh.KabeTeigen1(i, 12) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen1(i, 12) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen1(i, 13) & ma.ml.lmc()

                If ma.mh.KabeTeigen1(i, 14) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen1(i, 14) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen1(i, 15) & ma.ml.lmc()

                If ma.mh.KabeTeigen1(i, 16) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen1(i, 16) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen1(i, 17) & ma.ml.lmc()

                If ma.mh.KabeTeigen1(i, 18) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen1(i, 18) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen1(i, 19) & ma.ml.lmc()

                ' The last column ends the row with no trailing lmc(). An empty value gives
                ' ma.ml.lme(), and a value such as "5" is added as is, so the row ends in "5".
                If ma.mh.KabeTeigen1(i, 20) = "" Then
                    kobetu = kobetu & ma.ml.lme()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen1(i, 20)
                End If
                ListBox4.Items.Add(kobetu)

            Next i
        End If

        If ma.mh.KaiHyoji = 1 Then
            ListBox4.Items.Clear()

            ' This loop follows the KabeTeigen1 layout column for column, so a change to one loop
            ' must also be made in the other to keep both views alike.
            For i = 1 To ma.mh.KabeTeigen2Count
                kobetu = ma.mh.KabeTeigen2(i, 1) & ma.ml.lmc() & ma.mh.KabeTeigen2(i, 2) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen2(i, 3) & ma.ml.lmc() & ma.mh.KabeTeigen2(i, 4) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen2(i, 5) & ma.ml.lmc() & ma.mh.KabeTeigen2(i, 6) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen2(i, 7) & ma.ml.lmc() & ma.mh.KabeTeigen2(i, 8) & ma.ml.lmc() _
                    & ma.mh.KabeTeigen2(i, 9) & ma.ml.lmc()

                If ma.mh.KabeTeigen2(i, 10) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen2(i, 10) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen2(i, 11) & ma.ml.lmc()


                If ma.mh.KabeTeigen2(i, 12) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen2(i, 12) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen2(i, 13) & ma.ml.lmc()

                If ma.mh.KabeTeigen2(i, 14) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen2(i, 14) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen2(i, 15) & ma.ml.lmc()

                If ma.mh.KabeTeigen2(i, 16) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen2(i, 16) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen2(i, 17) & ma.ml.lmc()

                If ma.mh.KabeTeigen2(i, 18) = "" Then
                    kobetu = kobetu & ma.ml.lmd()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen2(i, 18) & ma.ml.lmc()
                End If
                kobetu = kobetu & ma.mh.KabeTeigen2(i, 19) & ma.ml.lmc()

                If ma.mh.KabeTeigen2(i, 20) = "" Then
                    kobetu = kobetu & ma.ml.lme()
                Else
                    kobetu = kobetu & ma.mh.KabeTeigen2(i, 20)
                End If
                ListBox4.Items.Add(kobetu)

            Next i
        End If

    End Sub


    Private Sub Button前頁_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button前頁.Click
        ' The scroll reset puts the new page at the top of Panel1 before DrawKabeTeigenPage runs.
        If KabeTeigenPageNo > 1 Then
            KabeTeigenPageNo -= 1
            Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
            DrawKabeTeigenPage()
        End If
    End Sub
    Private Sub Button次頁_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button次頁.Click
        ' With 45 items, page 2 advances because 45 > 40. On page 3 the test 45 > 60 fails, so the
        ' last page holds items 41 to 45. An exact multiple, such as 40 items on page 2, also
        ' stops, so no empty page is reached.
        If ListBox4.Items.Count > KabeTeigenPageNo * 20 Then
            KabeTeigenPageNo += 1
            Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
            DrawKabeTeigenPage()
        End If
    End Sub

#End Region


End Class
