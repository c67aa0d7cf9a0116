' Points the form's PrintDocument at the printer picked in プリンター選択Combo and rebuilds two
' paper-source lists from that printer. The six menu handlers all follow the same steps. Each asks
' for a Yes/No confirmation that defaults to No. It then zeroes every row of MensekiData or
' KabetyoData whose column 0 equals Kaisu and whose column 7 equals that handler's fixed code. If
' any row was cleared it calls PackMensekiLineTables and then GamenSaihyoji; otherwise it shows a
' message and returns. MensekiData is handled with codes 1 to 4 and KabetyoData with codes 1 and
' 2.
Imports System.Math
Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub プリンター選択Combo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles プリンター選択Combo.TextChanged
        Dim i As Integer
        Dim Pins As System.Drawing.Printing.PaperSource
        Dim A As String
        ' PrinterName is set before PaperSources is read below, so the paper-source lists come
        ' from the newly chosen printer; surrounding spaces in the combo text are trimmed off
        ' first.
        Me.PrintDocument1.PrinterSettings.PrinterName = Trim(Me.プリンター選択Combo.Text)
        ' Clearing both lists and blanking the combo text makes a printer change replace the
        ' entries instead of appending to them, so no source from the previous printer stays
        ' selected.
        Me.給紙SUBList.Items.Clear()
        Me.給紙選択Combo.Items.Clear()
        Me.給紙選択Combo.Text = ""

        ' 給紙SUBList holds the PaperSource objects and 給紙選択Combo receives the trimmed text of each
        ' one in the same order, so index i in both lists refers to the same paper source.
        For Each Pins In PrintDocument1.PrinterSettings.PaperSources
            Me.給紙SUBList.Items.Add(Pins)
        Next

        For i = 0 To Me.給紙SUBList.Items.Count - 1
            A = Me.給紙SUBList.Items.Item(i).ToString
            ' If the first marker is absent, InStr returns 0 and Mid keeps the whole string. If the
            ' second marker is absent, Left is skipped and the whole string is kept as well.
            A = Mid(A, InStr(A, "吸気") + 1)
            ' When the second marker is found at position p, only the first p-1 characters are
            ' kept; for example, a marker starting at position 6 leaves the first 5 characters.
            If InStr(A, "エクジット") > 0 Then A = Strings.Left(A, InStr(A, "エクジット") - 1)
            A = Trim(A)
            Me.給紙選択Combo.Items.Add(A)
        Next i
    End Sub

    Private Sub MensekiContextMenuStrip6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 床面積ライン削除ToolStripMenuItem.Click
        Dim result, i, j As Integer

        ' Button2 makes No the default button, so pressing Enter alone does not delete anything;
        ' any answer other than Yes returns with the data untouched.
        result = MessageBox.Show("故意床面積行を削除", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        '「はい」が選択された時
        If result <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim Sthini As Integer = 0

        ' A row matches only when column 0 equals the current Kaisu and column 7 equals 1. Val
        ' reads either text or numbers, so a stored "1" still matches. Rows for other values of
        ' Kaisu are left alone.
        For i = 0 To MensekiCount - 1
            If Val(MensekiData(i, 0)) = Kaisu And Val(MensekiData(i, 7)) = 1 Then
                Sthini = Sthini + 1
                ' All ten columns 0 to 9 are zeroed in place. The row is not removed, and
                ' MensekiCount is not changed by this loop.
                For j = 0 To 9
                    MensekiData(i, j) = 0
                Next
            End If
        Next

        ' PackMensekiLineTables and the redraw run only when at least one row was cleared. Otherwise the user is
        ' told nothing matched and the data is left unchanged.
        If Sthini > 0 Then
            PackMensekiLineTables()
            GamenSaihyoji()
        Else
            MessageBox.Show("床面積行がありませんでした_終了します", "終了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same confirm, clear and redraw sequence as the floor-area handler, but it clears MensekiData
    ''' rows whose column 7 is 2.
    ''' </summary>
    Private Sub MensekiContextMenuStrip6_Click2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バルコニー面積ライン削除ToolStripMenuItem.Click
        Dim result, i, j As Integer
        result = MessageBox.Show("故意バルコニー面積行を削除", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        '「はい」が選択された時
        If result <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim Sthini As Integer = 0

        For i = 0 To MensekiCount - 1
            If Val(MensekiData(i, 0)) = Kaisu And Val(MensekiData(i, 7)) = 2 Then
                Sthini = Sthini + 1
                For j = 0 To 9
                    MensekiData(i, j) = 0
                Next
            End If
        Next

        If Sthini > 0 Then
            PackMensekiLineTables()
            GamenSaihyoji()
        Else
            MessageBox.Show("バルコニー屋根面積行がありませんでした_終了します", "終了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same sequence, clearing MensekiData rows whose column 7 is 3.
    ''' </summary>
    Private Sub MensekiContextMenuStrip6_Click3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 小屋裏物置面積ライン削除ToolStripMenuItem.Click
        Dim result, i, j As Integer
        result = MessageBox.Show("故意小屋裏物置面積行を削除", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        '「はい」が選択された時
        If result <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim Sthini As Integer = 0

        For i = 0 To MensekiCount - 1
            If Val(MensekiData(i, 0)) = Kaisu And Val(MensekiData(i, 7)) = 3 Then
                Sthini = Sthini + 1
                For j = 0 To 9
                    MensekiData(i, j) = 0
                Next
            End If
        Next

        If Sthini > 0 Then
            PackMensekiLineTables()
            GamenSaihyoji()
        Else
            MessageBox.Show("小屋裏物置面積行がありませんでした_終了します", "終了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same sequence, clearing MensekiData rows whose column 7 is 4.
    ''' </summary>
    Private Sub MensekiContextMenuStrip6_Click4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 屋根面積ライン削除ToolStripMenuItem.Click
        Dim result, i, j As Integer
        result = MessageBox.Show("故意屋根面積行を削除", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        '「はい」が選択された時
        If result <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim Sthini As Integer = 0

        For i = 0 To MensekiCount - 1
            If Val(MensekiData(i, 0)) = Kaisu And Val(MensekiData(i, 7)) = 4 Then
                Sthini = Sthini + 1
                For j = 0 To 9
                    MensekiData(i, j) = 0
                Next
            End If
        Next

        If Sthini > 0 Then
            PackMensekiLineTables()
            GamenSaihyoji()
        Else
            MessageBox.Show("屋根面積行がありませんでした_終了します", "終了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same sequence applied to KabetyoData, bounded by KabetyoCount, clearing rows whose column 7
    ''' is 1; it then calls the same PackMensekiLineTables and GamenSaihyoji as the area handlers.
    ''' </summary>
    Private Sub 外壁長さContextMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 外壁長ライン削除ToolStripMenuItem.Click
        Dim result, i, j As Integer

        result = MessageBox.Show("故意外壁長行を削除", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        '「はい」が選択された時
        If result <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim Sthini As Integer = 0

        For i = 0 To KabetyoCount - 1
            If Val(KabetyoData(i, 0)) = Kaisu And Val(KabetyoData(i, 7)) = 1 Then
                Sthini = Sthini + 1
                For j = 0 To 9
                    KabetyoData(i, j) = 0
                Next
            End If
        Next

        If Sthini > 0 Then
            PackMensekiLineTables()
            GamenSaihyoji()
        Else
            MessageBox.Show("外壁長行がありませんでした_終了します", "終了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same as the handler above, but it clears KabetyoData rows whose column 7 is 2.
    ''' </summary>
    Private Sub 内壁長さContextMenuStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 内壁長ライン削除ToolStripMenuItem.Click
        Dim result, i, j As Integer

        result = MessageBox.Show("故意内壁長行を削除", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        '「はい」が選択された時
        If result <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim Sthini As Integer = 0

        For i = 0 To KabetyoCount - 1
            If Val(KabetyoData(i, 0)) = Kaisu And Val(KabetyoData(i, 7)) = 2 Then
                Sthini = Sthini + 1
                For j = 0 To 9
                    KabetyoData(i, j) = 0
                Next
            End If
        Next

        If Sthini > 0 Then
            PackMensekiLineTables()
            GamenSaihyoji()
        Else
            MessageBox.Show("内壁長行がありませんでした_終了します", "終了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub
End Class
