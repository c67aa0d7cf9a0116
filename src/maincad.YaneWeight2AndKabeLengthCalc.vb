' Event handlers on the main form that recompute a roof weight and the outer and inner wall
' lengths from the drawing data held in mh, and write the results into the form's text boxes. The
' roof handler first validates the inputs. It then multiplies unit weights by areas, rounds the
' result to hundredths and shows it. It finishes by calling ClearJisinResultsForRecalc and then
' SumJitairyokuWeights while AutoCalcRunning is True. The three wall handlers share one pattern:
' they scan mh.KabetyoData for segments on one floor and of one kind, and sum their lengths. They
' then clear the dependent weight and area fields so these must be recalculated. When Check未計算 is
' ticked, they tint the affected groups light green.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the second roof weight. The weight is the pitched unit weight times the roof
    ''' area, plus the second unit weight times the floor area. Loft weight and solar panel weight
    ''' are added on top. A separate seismic weight is also computed.
    ''' </summary>
    Private Sub Button屋根重量計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button屋根重量計算2.Click
        Dim i As Integer
        Dim Wd1 As Single
        Dim Wd2 As Single
        Dim Wd0 As Single
        ' Set to 1 when a CadData row meets the scan condition below; used only by the third
        ' validation check.
        Dim hanni As Integer
        hanni = 0

        Wd1 = 0
        Wd2 = 0
        Wd0 = 0

        '勾配屋根仕上2層 かわらざん設定
        If Radio屋根仕上20.Checked = True Then
            ' An empty Text屋根仕上20 falls back to the ml.kvu string. This assignment happens before
            ' validation, so it stays even when a check below ends the handler.
            If Text屋根仕上20.Text = "" Then
                Text屋根仕上２層.Text = ml.kvu
            Else
                Text屋根仕上２層.Text = Text屋根仕上20.Text
            End If
        End If
        '屋根小屋裏 勾配重量計算
        For i = 1 To mh.LineCount
            ' Stops at the first row with column 0 equal to 10, column 8 equal to 1 and column 15
            ' equal to 0. Rows are read from 1 to mh.LineCount, so row 0 is never examined.
            If mh.CadData(i, 0) = 10 And mh.CadData(i, 8) = 1 Then
                If mh.CadData(i, 15) = 0 Then
                    hanni = 1
                    Exit For
                End If
            End If
        Next

        ' Each check shows a warning and exits before any weight field is written. An area without
        ' a matching weight is rejected, whether for panels or for the loft.
        If Val(Text太陽Ｐ面積2.Text) > 0 And Val(Text太陽Ｐ重量2.Text) = 0 Then
            MessageBox.Show(ml.och, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Val(Text小屋裏面積2.Text) > 0 And Val(Text小屋裏重量2.Text) = 0 Then
            MessageBox.Show(ml.oci, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' When the scan found a matching row, the first loft area must be non-zero.
        If hanni = 1 And Val(Text小屋裏面積1.Text) = 0 Then
            MessageBox.Show(ml.ocj, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Val returns 0 for empty or non-numeric text, so a blank field adds nothing instead of
        ' raising an error.
        Wd1 = Val(Text屋根単位重量2.Text) * Val(Text屋根面積2.Text)
        Wd2 = Val(Text屋根単位重量21.Text) * Val(Text屋根床面積2.Text)
        Wd0 = Wd1 + Wd2
        ' Rounds up to hundredths unless the part beyond them is under 0.001. Example: 12.341
        ' becomes 1234.1 + 0.9 = 1235.0, Fix gives 1235, and the result is 12.35. An input of
        ' 12.3405 gives 12.34.
        Wd0 = Fix(Wd0 * 100 + 0.9) / 100
        Label屋根重量2.Text = Format(Wd0, ml.kfa)

        ' Label屋根重量2 has already received the roof-only total. The loft and panel weights are
        ' added after it is set and are not rounded again.
        Wd0 = Wd0 + Val(Text小屋裏重量2.Text) + Val(Text太陽Ｐ重量2.Text)
        Text屋根重量2.Text = Format(Wd0, ml.kfa)
        Text屋根採用重量2.Text = Format(Wd0, ml.kfa)
        ' Restores the normal group colour only for a positive total. A zero total leaves any
        ' earlier highlight in place.
        If Wd0 > 0 Then
            Group屋根重量2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        End If
        '屋根小屋裏 地震時勾配重量計算
        Wd1 = Val(Text屋根地震時単位重量2.Text) * Val(Text屋根面積2.Text) + Val(Text屋根単位重量21.Text) * Val(Text屋根床面積2.Text)
        Wd1 = Fix(Wd1 * 100 + 0.9) / 100
        Text屋根地震時重量2.Text = Format(Wd1, ml.kfa)
        ' AutoCalcRunning is True only while ClearJisinResultsForRecalc and SumJitairyokuWeights run.
        AutoCalcRunning = True
        ' Earlier earthquake results are cleared before the weights are summed again.
        ClearJisinResultsForRecalc()
        SumJitairyokuWeights()
        AutoCalcRunning = False

        GroupBox67.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    End Sub

    ''' <summary>
    ''' Sums outer wall lengths for the floor mh.Kaidate + 1, taking rows whose column 7 equals 1.
    ''' If no such row exists, it reports this and clears the outer wall fields.
    ''' </summary>
    Private Sub Button外壁長計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button外壁長計算1.Click
        Dim xi As Integer
        Dim Wd1 As Single
        Dim Wd2 As Single
        Dim WKaidate As Integer
        Wd1 = 0
        Wd2 = 0
        ' A mh.Kaidate of 0 selects rows whose column 0 is 1.
        WKaidate = mh.Kaidate + 1
        AutoCalcRunning = True
        ' This first pass only tests for existence. A match jumps to L00, where a second pass over
        ' the same rows does the summing.
        For xi = 0 To mh.KabetyoCount - 1
            If mh.KabetyoData(xi, 0) = WKaidate And mh.KabetyoData(xi, 7) = 1 Then
                GoTo L00
            End If
        Next xi
        ' Picks a message for floors 1 to 3. Any other WKaidate shows no message, but the fields
        ' are still cleared.
        If WKaidate = 3 Then
            MessageBox.Show(ml.ocg, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf WKaidate = 2 Then
            MessageBox.Show(ml.ocf, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf WKaidate = 1 Then
            MessageBox.Show(ml.nfi, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Text外壁重量1.Text = ""
        Text外壁採用重量1.Text = ""
        Text外壁長1.Text = ""
        Text外壁面積1.Text = ""
        Text外壁開口面積1.Text = ""
        ' When mh.Kaidate is 0, the outer wall length also feeds the mat foundation group, so its
        ' fields are cleared too.
        If mh.Kaidate = 0 Then
            Textベタ基礎外立長.Text = ""
            Textベタ基礎外立重.Text = ""
            Textベタ基礎外立重下.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If

        ' The light-green tint marks the groups as needing recalculation. The mat foundation group
        ' is tinted only on the first floor and only when Check布基礎概算 is off.
        If Check未計算.Checked = True Then  '1-09
            Group外壁重量1.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            If mh.Kaidate = 0 And Check布基礎概算.Checked = False Then  '1-09
                Groupベタ基礎.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            End If  '1-09
        End If  '1-09
        AutoCalcRunning = False
        ' Every exit path must reset AutoCalcRunning to False.
        Exit Sub

L00:
        ' Columns 1, 2 and 4, 5 are used as the x, y pairs of the two segment ends.
        For xi = 0 To mh.KabetyoCount - 1
            If mh.KabetyoData(xi, 0) = WKaidate And mh.KabetyoData(xi, 7) = 1 Then
                ' When the y values match, the result of the Math method named by ml.Ґ on the x
                ' difference is added. When the x values match, it is applied to the y difference
                ' instead.
                If mh.KabetyoData(xi, 2) = mh.KabetyoData(xi, 5) Then
                    Wd1 = Wd1 + NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 1) - mh.KabetyoData(xi, 4)}, Nothing, Nothing, Nothing)
                ElseIf mh.KabetyoData(xi, 1) = mh.KabetyoData(xi, 4) Then
                    Wd1 = Wd1 + NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 2) - mh.KabetyoData(xi, 5)}, Nothing, Nothing, Nothing)
                Else
                    ' For any other segment, the length is the square root of the sum of the
                    ' squared per-axis results.
                    Wd2 = Math.Sqrt(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 1) - mh.KabetyoData(xi, 4)}, Nothing, Nothing, Nothing) ^ 2 + _
                              NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 2) - mh.KabetyoData(xi, 5)}, Nothing, Nothing, Nothing) ^ 2)
                    Wd1 = Wd1 + Wd2
                End If
            End If
        Next xi
        ' Divides the sum by 1000 with the same round-up to hundredths. Example: 12345 / 10 =
        ' 1234.5, plus 0.9 gives 1235.4, Fix gives 1235, and the result is 12.35.
        Wd1 = Fix(Wd1 / 10 + 0.9) / 100
        Text外壁長1.Text = Format(Wd1, ml.kfa)
        If mh.Kaidate = 0 Then
            Textベタ基礎外立長.Text = Format(Wd1, ml.kfa)
            Textベタ基礎外立重.Text = ""
            Textベタ基礎外立重下.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If
        ' The length has changed, so the weight and area values derived from it are emptied and
        ' must be recomputed.
        Text外壁重量1.Text = ""
        Text外壁採用重量1.Text = ""
        Text外壁面積1.Text = ""
        Text外壁開口面積1.Text = ""

        If Check未計算.Checked = True Then  '1-09
            Group外壁重量1.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            If mh.Kaidate = 0 And Check布基礎概算.Checked = False Then  '1-09
                Groupベタ基礎.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            End If  '1-09
        End If  '1-09
        AutoCalcRunning = False
    End Sub

    ''' <summary>
    ''' Handles the second outer wall field set. Unlike the first handler, WKaidate equals
    ''' mh.Kaidate itself rather than mh.Kaidate + 1.
    ''' </summary>
    Private Sub Button外壁長計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button外壁長計算2.Click
        Dim xi As Integer
        Dim Wd1 As Single
        Dim Wd2 As Single
        Dim WKaidate As Integer
        Wd1 = 0
        Wd2 = 0
        AutoCalcRunning = True
        ' Any mh.Kaidate other than 1 or 2 leaves WKaidate at 0. The scan then matches rows whose
        ' column 0 is 0, and no message is shown.
        If mh.Kaidate = 1 Then
            WKaidate = 1
        ElseIf mh.Kaidate = 2 Then
            WKaidate = 2
        End If
        For xi = 0 To mh.KabetyoCount - 1
            If mh.KabetyoData(xi, 0) = WKaidate And mh.KabetyoData(xi, 7) = 1 Then
                GoTo L00
            End If
        Next xi
        If WKaidate = 2 Then
            MessageBox.Show(ml.ocf, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf WKaidate = 1 Then
            MessageBox.Show(ml.nfi, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Text外壁重量2.Text = ""
        Text外壁採用重量2.Text = ""
        Text外壁長2.Text = ""
        Text外壁面積2.Text = ""
        Text外壁開口面積2.Text = ""

        ' Here the mat foundation fields follow this handler when mh.Kaidate is 1.
        If mh.Kaidate = 1 Then
            Textベタ基礎外立長.Text = ""
            Textベタ基礎外立重.Text = ""
            Textベタ基礎外立重下.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If

        If Check未計算.Checked = True Then  '1-09
            Group外壁重量2.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            If mh.Kaidate = 1 And Check布基礎概算.Checked = False Then  '1-09
                Groupベタ基礎.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            End If  '1-09
        End If  '1-09

        AutoCalcRunning = False
        Exit Sub

L00:
        For xi = 0 To mh.KabetyoCount - 1
            If mh.KabetyoData(xi, 0) = WKaidate And mh.KabetyoData(xi, 7) = 1 Then
                If mh.KabetyoData(xi, 2) = mh.KabetyoData(xi, 5) Then
                    Wd1 = Wd1 + NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 1) - mh.KabetyoData(xi, 4)}, Nothing, Nothing, Nothing)
                ElseIf mh.KabetyoData(xi, 1) = mh.KabetyoData(xi, 4) Then
                    Wd1 = Wd1 + NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 2) - mh.KabetyoData(xi, 5)}, Nothing, Nothing, Nothing)
                Else
                    Wd2 = Math.Sqrt(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 1) - mh.KabetyoData(xi, 4)}, Nothing, Nothing, Nothing) ^ 2 + _
                              NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 2) - mh.KabetyoData(xi, 5)}, Nothing, Nothing, Nothing) ^ 2)
                    Wd1 = Wd1 + Wd2
                End If
            End If
        Next xi
        ' The same rounding as the first handler: the sum is divided by 1000 and rounded up to
        ' hundredths.
        Wd1 = Fix(Wd1 / 10 + 0.9) / 100
        Text外壁長2.Text = Format(Wd1, ml.kfa)

        If mh.Kaidate = 1 Then
            Textベタ基礎外立長.Text = Format(Wd1, ml.kfa)
            Textベタ基礎外立重.Text = ""
            Textベタ基礎外立重下.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If

        Text外壁重量2.Text = ""
        Text外壁採用重量2.Text = ""
        Text外壁面積2.Text = ""
        Text外壁開口面積2.Text = ""

        If Check未計算.Checked = True Then  '1-09
            Group外壁重量2.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            If mh.Kaidate = 1 And Check布基礎概算.Checked = False Then  '1-09
                Groupベタ基礎.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            End If  '1-09
        End If  '1-09

        AutoCalcRunning = False
    End Sub

    ''' <summary>
    ''' Sums inner wall lengths, meaning rows whose column 7 equals 2, for the floor mh.Kaidate + 1.
    ''' The existence check, summing and rounding match the first outer wall handler.
    ''' </summary>
    Private Sub Button内壁長計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button内壁長計算1.Click
        Dim xi As Integer
        Dim Wd1 As Single
        Dim Wd2 As Single
        Dim WKaidate As Integer
        Wd1 = 0
        Wd2 = 0
        AutoCalcRunning = True
        WKaidate = mh.Kaidate + 1
        For xi = 0 To mh.KabetyoCount - 1
            ' Segments with column 7 equal to 1 are ignored here; they belong to the outer wall
            ' handlers.
            If mh.KabetyoData(xi, 0) = WKaidate And mh.KabetyoData(xi, 7) = 2 Then
                GoTo L00
            End If
        Next xi
        If WKaidate = 3 Then
            MessageBox.Show(ml.oce, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf WKaidate = 2 Then
            MessageBox.Show(ml.ocd, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf WKaidate = 1 Then
            MessageBox.Show(ml.nfj, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Text内壁重量1.Text = ""
        Text内壁採用重量1.Text = ""
        Text内壁長1.Text = ""
        Text内壁面積1.Text = ""
        ' On floor index 0, the inner wall length feeds the mat foundation's inner fields. The
        ' outer wall fields are left untouched.
        If mh.Kaidate = 0 Then
            Textベタ基礎内立長.Text = ""
            Textベタ基礎内立重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If
        If Check未計算.Checked = True Then  '1-09
            Group内壁重量1.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            If mh.Kaidate = 0 And Check布基礎概算.Checked = False Then  '1-09
                Groupベタ基礎.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            End If  '1-09
        End If  '1-09
        AutoCalcRunning = False
        Exit Sub

L00:
        For xi = 0 To mh.KabetyoCount - 1
            If mh.KabetyoData(xi, 0) = WKaidate And mh.KabetyoData(xi, 7) = 2 Then
                If mh.KabetyoData(xi, 2) = mh.KabetyoData(xi, 5) Then
                    Wd1 = Wd1 + NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 1) - mh.KabetyoData(xi, 4)}, Nothing, Nothing, Nothing)
                ElseIf mh.KabetyoData(xi, 1) = mh.KabetyoData(xi, 4) Then
                    Wd1 = Wd1 + NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 2) - mh.KabetyoData(xi, 5)}, Nothing, Nothing, Nothing)
                Else
                    Wd2 = Math.Sqrt(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 1) - mh.KabetyoData(xi, 4)}, Nothing, Nothing, Nothing) ^ 2 + _
                              NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ, New Object() {mh.KabetyoData(xi, 2) - mh.KabetyoData(xi, 5)}, Nothing, Nothing, Nothing) ^ 2)
                    Wd1 = Wd1 + Wd2
                End If
            End If
        Next xi

        ' Example: a sum of 8000 gives 800 + 0.9 = 800.9, Fix gives 800, and the result is 8.00.
        Wd1 = Fix(Wd1 / 10 + 0.9) / 100
        Text内壁長1.Text = Format(Wd1, ml.kfa)
        If mh.Kaidate = 0 Then
            Textベタ基礎内立長.Text = Format(Wd1, ml.kfa)
            Textベタ基礎内立重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""
        End If
        Text内壁重量1.Text = ""
        Text内壁採用重量1.Text = ""
        Text内壁面積1.Text = ""
        ' The foundation tint follows the same rule as the outer wall handler: first floor only,
        ' and only when Check布基礎概算 is off.
        If Check未計算.Checked = True Then  '1-09
            Group内壁重量1.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            If mh.Kaidate = 0 And Check布基礎概算.Checked = False Then  '1-09
                Groupベタ基礎.BackColor = System.Drawing.Color.FromArgb(230, 255, 230)  '1-09
            End If  '1-09
        End If  '1-09
        AutoCalcRunning = False
    End Sub
End Class
