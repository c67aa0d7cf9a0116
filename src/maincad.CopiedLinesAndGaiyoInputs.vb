' Copied CAD lines sit in imz rows 1 to ina, 16 columns each. CommitCopiedLines appends them to
' CadData and ClearCopiedLines discards them. Both reset the move/copy and area-search flags,
' restore the status text for work styles 4 and 5, and redraw. The remaining handlers switch area
' values between direct entry and calculation, and refresh the ground multiplier.
Imports System.Drawing.Printing

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub CommitCopiedLines()
        Dim i, j As Integer
        For i = 1 To ina
            For j = 0 To 15
                ' Row i lands at LineCount + i, so with LineCount = 10 and ina = 3 the copies fill
                ' rows 11 to 13; LineCount is raised only after the loop, which keeps these
                ' targets right.
                ma.mh.CadData(ma.mh.LineCount + i, j) = imz(i, j)
                imz(i, j) = 0
            Next
        Next
        ma.mh.drawFlag = False
        ma.mh.IdoHukusyaChk = False
        ' Selection modes 0 and 6 show the same message in both styles, other modes a
        ' style-specific one; any other work style leaves the label as it is.
        If ma.mh.WorkStyle = 4 Then
            If ma.mh.WorkSentakuSyile = 0 Then
                ToolStripStatusLabel1.Text = ma.ml.ngp
            ElseIf ma.mh.WorkSentakuSyile = 6 Then
                ToolStripStatusLabel1.Text = ma.ml.opw
            Else
                ToolStripStatusLabel1.Text = ma.ml.opx
            End If
        ElseIf ma.mh.WorkStyle = 5 Then
            If ma.mh.WorkSentakuSyile = 0 Then
                ToolStripStatusLabel1.Text = ma.ml.ngp
            ElseIf ma.mh.WorkSentakuSyile = 6 Then
                ToolStripStatusLabel1.Text = ma.ml.opw
            Else
                ToolStripStatusLabel1.Text = ma.ml.opy
            End If
        End If
        ma.mh.EriaSerchChk = False
        ma.mh.LineCount = ma.mh.LineCount + ina
        ' Zeroed only after LineCount is advanced, since that addition uses it.
        ina = 0
        GamenSaihyoji()
    End Sub

    Private Sub 選択解除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 選択解除ToolStripMenuItem.Click
        ClearCopiedLines()
    End Sub

    ''' <summary>
    ''' Same reset as CommitCopiedLines, but the buffered rows are dropped and LineCount stays
    ''' unchanged.
    ''' </summary>
    Private Sub ClearCopiedLines()
        Dim i, j As Integer
        For i = 1 To ina
            For j = 0 To 15
                imz(i, j) = 0
            Next
        Next
        ma.mh.drawFlag = False
        ma.mh.IdoHukusyaChk = False
        If ma.mh.WorkStyle = 4 Then
            If ma.mh.WorkSentakuSyile = 0 Then
                ToolStripStatusLabel1.Text = ma.ml.ngp
            ElseIf ma.mh.WorkSentakuSyile = 6 Then
                ToolStripStatusLabel1.Text = ma.ml.opw
            Else
                ToolStripStatusLabel1.Text = ma.ml.opx
            End If
        ElseIf ma.mh.WorkStyle = 5 Then
            If ma.mh.WorkSentakuSyile = 0 Then
                ToolStripStatusLabel1.Text = ma.ml.ngp
            ElseIf ma.mh.WorkSentakuSyile = 6 Then
                ToolStripStatusLabel1.Text = ma.ml.opw
            Else
                ToolStripStatusLabel1.Text = ma.ml.opy
            End If
        End If
        ma.mh.EriaSerchChk = False
        ina = 0
        GamenSaihyoji()
    End Sub
    Private Sub CheckＤＦ床面積_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckＤＦ床面積.CheckedChanged
        If CheckＤＦ床面積.Checked = False Then
            ma.mh.TyokuYukaMensekiChk = False
            CheckＤＦ床面積.BackColor = Color.FromKnownColor(KnownColor.Control)
            CheckＤＦ床面積.Text = ma.ml.ooo
            ' With no first-storey total there is nothing to recalculate, so only the checkbox is
            ' reset.
            If ma.mh.SumYukaMenseki(1) = 0 Then Exit Sub
            CalcYukaMensekiPerStorey()
            RecalcSinseiMenseki()
        Else
            ma.mh.TyokuYukaMensekiChk = True
            CheckＤＦ床面積.BackColor = Color.FromArgb(192, 255, 255)
            CheckＤＦ床面積.Text = ma.ml.oon
        End If

    End Sub


    Private Sub CheckＤＦ壁率比面積_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckＤＦ壁率比面積.CheckedChanged

        ' Unchecking recalculates at once; checking only marks direct entry and keeps the current
        ' value.
        If CheckＤＦ壁率比面積.Checked = False Then
            ma.mh.TyokuKaberituMensekiChk = False
            CheckＤＦ壁率比面積.BackColor = Color.FromKnownColor(KnownColor.Control)
            CheckＤＦ壁率比面積.Text = ma.ml.oom
            Ｔ壁率比面積()
        Else
            ma.mh.TyokuKaberituMensekiChk = True
            CheckＤＦ壁率比面積.BackColor = Color.FromArgb(192, 255, 255)
            CheckＤＦ壁率比面積.Text = ma.ml.ool

        End If
    End Sub


    Private Sub Text１種地盤_TextChanged(sender As Object, e As EventArgs) Handles Textばらつき.TextChanged, Text地震地域係数.TextChanged, Text３種地盤.TextChanged, Text２種地盤.TextChanged, Text１種地盤.TextChanged
        ma.mh.GaiyoSetteiCHK = True
        ' All five boxes raise this handler, but only the box matching WJibanSyurui 0, 1 or 2
        ' feeds WJibanBairitu, so type 1 takes Val of the second box, and Val gives 0 for
        ' non-numeric text. Any other type keeps the old multiplier, yet the labels are still
        ' refreshed.
        Select Case ma.mh.WJibanSyurui
            Case 0
                ma.mh.WJibanBairitu = Val(Text１種地盤.Text)
            Case 1
                ma.mh.WJibanBairitu = Val(Text２種地盤.Text)
            Case 2
                ma.mh.WJibanBairitu = Val(Text３種地盤.Text)
        End Select
        UpdateJisinLabelsFromHayamiHyo()
    End Sub
End Class
