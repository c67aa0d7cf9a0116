' Switches optional input rows on the form on and off through eight CheckedChanged handlers. Each
' handler pairs one checkbox with two text boxes and eighteen labels that share its name stem, and
' the stems differ only by 2階 or 1階, 外 or 内, and index 1 or 2. Checking a box only enables its two
' text boxes. Unchecking disables them and blanks both boxes and all eighteen labels, so nothing
' entered or shown for that row survives once it is switched off. The handlers share no state
' beyond these controls, and none needs another to run first.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '**********************************************************************
    '                       柱脚・柱頭径３の場合
    '**********************************************************************
    Private Sub Check柱負担３径２階外任1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径２階外任1.CheckedChanged

        ' CheckedChanged fires on both transitions, and WinForms also raises it when Checked is
        ' set from code. The checked branch only re-enables the two boxes and brings back nothing
        ' that an earlier uncheck cleared.
        If Check柱負担３径２階外任1.Checked = True Then
            Text柱負担３径２階外任11.Enabled = True
            Text柱負担３径２階外任12.Enabled = True
        Else
            ' A disabled TextBox still holds its Text, so both boxes are also blanked here.
            ' Without this, an old entry would stay visible in a greyed-out box.
            Text柱負担３径２階外任11.Enabled = False
            Text柱負担３径２階外任12.Enabled = False
            Text柱負担３径２階外任11.Text = ""
            Text柱負担３径２階外任12.Text = ""

            ' These three labels, numbered 1 to 3 after the row stem, are emptied along with the
            ' inputs.
            Label柱負担３径２階外任11.Text = ""
            Label柱負担３径２階外任12.Text = ""
            Label柱負担３径２階外任13.Text = ""

            ' The results are laid out as three rows with suffixes 1 to 3, each holding five
            ' labels: 座背, 細長, 低減, 有効 and 負担. This first row is blanked so that re-checking starts
            ' with no stale figures.
            Label柱負担３径２階外任1座背1.Text = ""
            Label柱負担３径２階外任1細長1.Text = ""
            Label柱負担３径２階外任1低減1.Text = ""
            Label柱負担３径２階外任1有効1.Text = ""
            Label柱負担３径２階外任1負担1.Text = ""

            ' The second result row is cleared in the same five-label order.
            Label柱負担３径２階外任1座背2.Text = ""
            Label柱負担３径２階外任1細長2.Text = ""
            Label柱負担３径２階外任1低減2.Text = ""
            Label柱負担３径２階外任1有効2.Text = ""
            Label柱負担３径２階外任1負担2.Text = ""

            ' The third result row is cleared, which completes the eighteen labels for this stem.
            Label柱負担３径２階外任1座背3.Text = ""
            Label柱負担３径２階外任1細長3.Text = ""
            Label柱負担３径２階外任1低減3.Text = ""
            Label柱負担３径２階外任1有効3.Text = ""
            Label柱負担３径２階外任1負担3.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' This handler repeats the pattern for stem 外任2 on 2階. Checking enables boxes 21 and 22, and
    ''' unchecking disables and blanks them, labels 21 to 23, and the three five-label result rows.
    ''' </summary>
    Private Sub Check柱負担３径２階外任2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径２階外任2.CheckedChanged
        If Check柱負担３径２階外任2.Checked = True Then
            Text柱負担３径２階外任21.Enabled = True
            Text柱負担３径２階外任22.Enabled = True
        Else
            Text柱負担３径２階外任21.Enabled = False
            Text柱負担３径２階外任22.Enabled = False
            Text柱負担３径２階外任21.Text = ""
            Text柱負担３径２階外任22.Text = ""

            ' A row that is switched off shows no figures, so the three input labels go before the
            ' result rows.
            Label柱負担３径２階外任21.Text = ""
            Label柱負担３径２階外任22.Text = ""
            Label柱負担３径２階外任23.Text = ""

            Label柱負担３径２階外任2座背1.Text = ""
            Label柱負担３径２階外任2細長1.Text = ""
            Label柱負担３径２階外任2低減1.Text = ""
            Label柱負担３径２階外任2有効1.Text = ""
            Label柱負担３径２階外任2負担1.Text = ""

            Label柱負担３径２階外任2座背2.Text = ""
            Label柱負担３径２階外任2細長2.Text = ""
            Label柱負担３径２階外任2低減2.Text = ""
            Label柱負担３径２階外任2有効2.Text = ""
            Label柱負担３径２階外任2負担2.Text = ""

            Label柱負担３径２階外任2座背3.Text = ""
            Label柱負担３径２階外任2細長3.Text = ""
            Label柱負担３径２階外任2低減3.Text = ""
            Label柱負担３径２階外任2有効3.Text = ""
            Label柱負担３径２階外任2負担3.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' This handler repeats the pattern for stem 内任1 on 2階, with boxes 11 and 12 and labels 11 to
    ''' 13. The extra blank line in its body has no effect.
    ''' </summary>
    Private Sub Check柱負担３径２階内任1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径２階内任1.CheckedChanged
        If Check柱負担３径２階内任1.Checked = True Then
            Text柱負担３径２階内任11.Enabled = True
            Text柱負担３径２階内任12.Enabled = True
        Else
            Text柱負担３径２階内任11.Enabled = False
            Text柱負担３径２階内任12.Enabled = False
            Text柱負担３径２階内任11.Text = ""
            Text柱負担３径２階内任12.Text = ""

            Label柱負担３径２階内任11.Text = ""
            Label柱負担３径２階内任12.Text = ""
            Label柱負担３径２階内任13.Text = ""

            ' The result rows are cleared in the same 座背, 細長, 低減, 有効, 負担 order used by every
            ' handler in this class.
            Label柱負担３径２階内任1座背1.Text = ""
            Label柱負担３径２階内任1細長1.Text = ""
            Label柱負担３径２階内任1低減1.Text = ""
            Label柱負担３径２階内任1有効1.Text = ""
            Label柱負担３径２階内任1負担1.Text = ""


            Label柱負担３径２階内任1座背2.Text = ""
            Label柱負担３径２階内任1細長2.Text = ""
            Label柱負担３径２階内任1低減2.Text = ""
            Label柱負担３径２階内任1有効2.Text = ""
            Label柱負担３径２階内任1負担2.Text = ""

            Label柱負担３径２階内任1座背3.Text = ""
            Label柱負担３径２階内任1細長3.Text = ""
            Label柱負担３径２階内任1低減3.Text = ""
            Label柱負担３径２階内任1有効3.Text = ""
            Label柱負担３径２階内任1負担3.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' This handler repeats the pattern for stem 内任2 on 2階. Unchecking blanks boxes 21 and 22,
    ''' labels 21 to 23, and all fifteen result labels, and checking only enables the boxes.
    ''' </summary>
    Private Sub Check柱負担３径２階内任2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径２階内任2.CheckedChanged
        If Check柱負担３径２階内任2.Checked = True Then
            Text柱負担３径２階内任21.Enabled = True
            Text柱負担３径２階内任22.Enabled = True
        Else
            Text柱負担３径２階内任21.Enabled = False
            Text柱負担３径２階内任22.Enabled = False
            Text柱負担３径２階内任21.Text = ""
            Text柱負担３径２階内任22.Text = ""

            Label柱負担３径２階内任21.Text = ""
            Label柱負担３径２階内任22.Text = ""
            Label柱負担３径２階内任23.Text = ""

            Label柱負担３径２階内任2座背1.Text = ""
            Label柱負担３径２階内任2細長1.Text = ""
            Label柱負担３径２階内任2低減1.Text = ""
            Label柱負担３径２階内任2有効1.Text = ""
            Label柱負担３径２階内任2負担1.Text = ""

            Label柱負担３径２階内任2座背2.Text = ""
            Label柱負担３径２階内任2細長2.Text = ""
            Label柱負担３径２階内任2低減2.Text = ""
            Label柱負担３径２階内任2有効2.Text = ""
            Label柱負担３径２階内任2負担2.Text = ""

            Label柱負担３径２階内任2座背3.Text = ""
            Label柱負担３径２階内任2細長3.Text = ""
            Label柱負担３径２階内任2低減3.Text = ""
            Label柱負担３径２階内任2有効3.Text = ""
            Label柱負担３径２階内任2負担3.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The 1階 handlers start here and mirror the 2階 ones. Stem 外任1 uses boxes 11 and 12, labels 11
    ''' to 13, and result rows 1 to 3.
    ''' </summary>
    Private Sub Check柱負担３径１階外任1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径１階外任1.CheckedChanged
        If Check柱負担３径１階外任1.Checked = True Then
            Text柱負担３径１階外任11.Enabled = True
            Text柱負担３径１階外任12.Enabled = True
        Else
            Text柱負担３径１階外任11.Enabled = False
            Text柱負担３径１階外任12.Enabled = False
            Text柱負担３径１階外任11.Text = ""
            Text柱負担３径１階外任12.Text = ""

            Label柱負担３径１階外任11.Text = ""
            Label柱負担３径１階外任12.Text = ""
            Label柱負担３径１階外任13.Text = ""

            ' As in the 2階 handlers, all three result rows are emptied so nothing derived from
            ' cleared inputs remains on screen.
            Label柱負担３径１階外任1座背1.Text = ""
            Label柱負担３径１階外任1細長1.Text = ""
            Label柱負担３径１階外任1低減1.Text = ""
            Label柱負担３径１階外任1有効1.Text = ""
            Label柱負担３径１階外任1負担1.Text = ""

            Label柱負担３径１階外任1座背2.Text = ""
            Label柱負担３径１階外任1細長2.Text = ""
            Label柱負担３径１階外任1低減2.Text = ""
            Label柱負担３径１階外任1有効2.Text = ""
            Label柱負担３径１階外任1負担2.Text = ""

            Label柱負担３径１階外任1座背3.Text = ""
            Label柱負担３径１階外任1細長3.Text = ""
            Label柱負担３径１階外任1低減3.Text = ""
            Label柱負担３径１階外任1有効3.Text = ""
            Label柱負担３径１階外任1負担3.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' This handler repeats the pattern for stem 外任2 on 1階. Checking enables boxes 21 and 22, and
    ''' unchecking disables them and clears the same eighteen-label set.
    ''' </summary>
    Private Sub Check柱負担３径１階外任2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径１階外任2.CheckedChanged
        If Check柱負担３径１階外任2.Checked = True Then
            Text柱負担３径１階外任21.Enabled = True
            Text柱負担３径１階外任22.Enabled = True
        Else
            Text柱負担３径１階外任21.Enabled = False
            Text柱負担３径１階外任22.Enabled = False
            Text柱負担３径１階外任21.Text = ""
            Text柱負担３径１階外任22.Text = ""

            Label柱負担３径１階外任21.Text = ""
            Label柱負担３径１階外任22.Text = ""
            Label柱負担３径１階外任23.Text = ""

            Label柱負担３径１階外任2座背1.Text = ""
            Label柱負担３径１階外任2細長1.Text = ""
            Label柱負担３径１階外任2低減1.Text = ""
            Label柱負担３径１階外任2有効1.Text = ""
            Label柱負担３径１階外任2負担1.Text = ""

            Label柱負担３径１階外任2座背2.Text = ""
            Label柱負担３径１階外任2細長2.Text = ""
            Label柱負担３径１階外任2低減2.Text = ""
            Label柱負担３径１階外任2有効2.Text = ""
            Label柱負担３径１階外任2負担2.Text = ""

            Label柱負担３径１階外任2座背3.Text = ""
            Label柱負担３径１階外任2細長3.Text = ""
            Label柱負担３径１階外任2低減3.Text = ""
            Label柱負担３径１階外任2有効3.Text = ""
            Label柱負担３径１階外任2負担3.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' This handler repeats the pattern for stem 内任1 on 1階, with boxes 11 and 12. The checked
    ''' branch leaves every label untouched.
    ''' </summary>
    Private Sub Check柱負担３径１階内任1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径１階内任1.CheckedChanged
        If Check柱負担３径１階内任1.Checked = True Then
            Text柱負担３径１階内任11.Enabled = True
            Text柱負担３径１階内任12.Enabled = True
        Else
            Text柱負担３径１階内任11.Enabled = False
            Text柱負担３径１階内任12.Enabled = False
            Text柱負担３径１階内任11.Text = ""
            Text柱負担３径１階内任12.Text = ""

            Label柱負担３径１階内任11.Text = ""
            Label柱負担３径１階内任12.Text = ""
            Label柱負担３径１階内任13.Text = ""

            Label柱負担３径１階内任1座背1.Text = ""
            Label柱負担３径１階内任1細長1.Text = ""
            Label柱負担３径１階内任1低減1.Text = ""
            Label柱負担３径１階内任1有効1.Text = ""
            Label柱負担３径１階内任1負担1.Text = ""

            Label柱負担３径１階内任1座背2.Text = ""
            Label柱負担３径１階内任1細長2.Text = ""
            Label柱負担３径１階内任1低減2.Text = ""
            Label柱負担３径１階内任1有効2.Text = ""
            Label柱負担３径１階内任1負担2.Text = ""

            Label柱負担３径１階内任1座背3.Text = ""
            Label柱負担３径１階内任1細長3.Text = ""
            Label柱負担３径１階内任1低減3.Text = ""
            Label柱負担３径１階内任1有効3.Text = ""
            Label柱負担３径１階内任1負担3.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' This handler repeats the pattern for stem 内任2 on 1階, the last of the eight. Unchecking
    ''' disables and blanks boxes 21 and 22, labels 21 to 23, and the three five-label result rows.
    ''' </summary>
    Private Sub Check柱負担３径１階内任2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check柱負担３径１階内任2.CheckedChanged
        If Check柱負担３径１階内任2.Checked = True Then
            Text柱負担３径１階内任21.Enabled = True
            Text柱負担３径１階内任22.Enabled = True
        Else
            Text柱負担３径１階内任21.Enabled = False
            Text柱負担３径１階内任22.Enabled = False
            Text柱負担３径１階内任21.Text = ""
            Text柱負担３径１階内任22.Text = ""

            Label柱負担３径１階内任21.Text = ""
            Label柱負担３径１階内任22.Text = ""
            Label柱負担３径１階内任23.Text = ""

            Label柱負担３径１階内任2座背1.Text = ""
            Label柱負担３径１階内任2細長1.Text = ""
            Label柱負担３径１階内任2低減1.Text = ""
            Label柱負担３径１階内任2有効1.Text = ""
            Label柱負担３径１階内任2負担1.Text = ""

            Label柱負担３径１階内任2座背2.Text = ""
            Label柱負担３径１階内任2細長2.Text = ""
            Label柱負担３径１階内任2低減2.Text = ""
            Label柱負担３径１階内任2有効2.Text = ""
            Label柱負担３径１階内任2負担2.Text = ""

            Label柱負担３径１階内任2座背3.Text = ""
            Label柱負担３径１階内任2細長3.Text = ""
            Label柱負担３径１階内任2低減3.Text = ""
            Label柱負担３径１階内任2有効3.Text = ""
            Label柱負担３径１階内任2負担3.Text = ""
        End If
    End Sub
End Class
