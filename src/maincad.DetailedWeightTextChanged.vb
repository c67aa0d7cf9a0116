' Discards every result that depends on an edited weight or area input on the maincad form, so old
' totals never stay on screen beside changed inputs. Each handler returns at once while
' AutoCalcRunning is True, so text written while that flag is set leaves existing results alone.
' Otherwise it blanks the outputs of its own section and suffix, then blanks the same eleven 地耐力
' fields. When Check未計算 is ticked, it also tints that section's group box and one 概算 group box
' pale green (230, 255, 230). Check布基礎概算 decides which 概算 box is tested and tinted, and the
' handlers share no state besides the form's controls and that flag.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any of the six suffix-1 床 inputs in the Handles list runs this one handler. Adding another
    ''' control to that list makes its edits clear the same three 床 results and the 地耐力 block.
    ''' </summary>
    Private Sub Text床仕上重量11_Changed(sender As Object, e As EventArgs) Handles Text床仕上重量11.TextChanged, Text床仕上重量12.TextChanged, Text床仕上重量13.TextChanged, Text床面積1.TextChanged, Text床積載荷重1.TextChanged, Text床地震時積載荷重1.TextChanged
        ' The guard must come first. Every later line writes to controls, and without it a value
        ' written while AutoCalcRunning is True would wipe the results being shown.
        If AutoCalcRunning = True Then Exit Sub

        ' These three suffix-1 床 outputs are derived from the inputs that raise this event, so
        ' they are blanked rather than left showing a value computed from the old inputs.
        Text床重量1.Text = ""
        Text床地震時重量1.Text = ""
        Text床採用重量1.Text = ""
        ' The 地耐力 fields sit downstream of every section's weights, so each handler in this class
        ' blanks all eleven of them. Leaving any one out would keep a stale total beside fresh
        ' inputs.
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        ' With Check未計算 cleared, the results are still blanked but no colour changes. Nothing in
        ' this class ever resets BackColor, so a tint set earlier stays until other code changes
        ' it.
        If Check未計算.Checked = True Then
            Group床重量1.BackColor = Color.FromArgb(230, 255, 230)
            ' Exactly one of the two 概算 boxes is examined per edit: 布基礎概算 when Check布基礎概算 is
            ' ticked, ベタ基礎概算 otherwise.
            If Check布基礎概算.Checked = True Then
                ' Val reads only the leading numeric part of a string, so "0", "0.0" or "abc" all
                ' give 0 and cause the tint, while "2.5kN" gives 2.5 and does not. Or evaluates
                ' both sides, so both boxes are always parsed.
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                ' Both boxes tested here are among those blanked a few lines above in this same
                ' handler. Their values are therefore read after the clearing, not the results
                ' shown before the edit.
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This works the same way as the suffix-1 床 handler, but is driven by six suffix-1 バル inputs
    ''' and clears the matching バル outputs.
    ''' </summary>
    Private Sub Textバル仕上重量11_Changed(sender As Object, e As EventArgs) Handles Textバル面積1.TextChanged, Textバル積載1.TextChanged, Textバル荷重1.TextChanged, Textバル地震時積載1.TextChanged, Textバル断熱荷重1.TextChanged, Textバル積雪荷重1.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        ' The weight, seismic weight and adopted weight for the suffix-1 バル section are all
        ' derived from the handled inputs, so all three go together.
        Textバル重量1.Text = ""
        Textバル地震時重量1.Text = ""
        Textバル採用重量1.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            ' Only the suffix-1 バルコニー group is tinted. The 床 group keeps its colour, because its
            ' own inputs did not change.
            Groupバルコニー重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' With no Handles clause, this method responds to events only if attached through AddHandler.
    ''' Once attached, it clears the suffix-2 roof unit weights and every roof total built from
    ''' them.
    ''' </summary>
    Private Sub Text屋根単位重量12_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        ' Both the ordinary and the seismic unit weight for suffix 2 are blanked, followed by the
        ' four roof totals Label屋根重量2, Text屋根地震時重量2, Text屋根重量2 and Text屋根採用重量2.
        Text屋根単位重量2.Text = ""
        Text屋根地震時単位重量2.Text = ""
        ' Label屋根重量2 is a label rather than a text box, but it holds a derived roof value and is
        ' cleared the same way.
        Label屋根重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        ' The four roof handlers for suffix 2 all end by tinting Group屋根重量2. Whichever roof input
        ' changed, the same box signals that the roof result needs recomputing.
        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This method also has no Handles clause. It blanks Text屋根面積2 itself along with the four
    ''' suffix-2 roof totals, but keeps the unit weights, since those do not depend on area.
    ''' </summary>
    Private Sub Text屋根面積12_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text屋根面積2.Text = ""
        Label屋根重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only Text太陽Ｐ重量2 is cleared from this input's own chain before the shared suffix-2 roof
    ''' totals. A change here therefore invalidates the roof result but not the roof unit weights or
    ''' area.
    ''' </summary>
    Private Sub Text太陽Ｐ重量12_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text太陽Ｐ重量2.Text = ""
        Label屋根重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both the 小屋裏 weight and its seismic weight for suffix 2 are blanked here, then the roof
    ''' totals. The 小屋裏 values feed the same four roof outputs as the other roof handlers.
    ''' </summary>
    Private Sub Text小屋裏重量12_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text小屋裏重量2.Text = ""
        Text小屋裏地震時重量2.Text = ""
        Label屋根重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The eight suffix-2 外壁 inputs cover area, length, opening area, opening ratio and four finish
    ''' weights, and all route here. Unlike the 床 and バル handlers, this one clears only two section
    ''' outputs, since no seismic 外壁 field is blanked.
    ''' </summary>
    Private Sub Text外壁仕上重量12_Changed(sender As Object, e As EventArgs) Handles Text外壁開口面積2.TextChanged, Text外壁面積2.TextChanged, Text外壁長2.TextChanged, Text外壁開口率2.TextChanged, Text外壁仕上重量21.TextChanged, Text外壁仕上重量22.TextChanged, Text外壁仕上重量23.TextChanged, Text外壁仕上重量24.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        ' Only the weight and the adopted weight exist to clear for this 外壁 section, so the list
        ' is shorter than the 床 one.
        Text外壁重量2.Text = ""
        Text外壁採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            ' Group外壁重量2 is tinted on its own, so the other sections' group colours stay as they
            ' were.
            Group外壁重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The six suffix-2 内壁 inputs route here. As with 外壁, only the weight and the adopted weight
    ''' are blanked before the 地耐力 block.
    ''' </summary>
    Private Sub Text内壁仕上重量12_Changed(sender As Object, e As EventArgs) Handles Text内壁面積2.TextChanged, Text内壁長2.TextChanged, Text内壁開口率2.TextChanged, Text内壁仕上重量21.TextChanged, Text内壁仕上重量22.TextChanged, Text内壁仕上重量23.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        Text内壁重量2.Text = ""
        Text内壁採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group内壁重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This mirrors the suffix-1 床 handler but listens to the suffix-2 inputs. The suffix sets are
    ''' independent, so an edit here leaves the suffix-1 and suffix-3 床 results intact.
    ''' </summary>
    Private Sub Text床仕上重量12_Changed(sender As Object, e As EventArgs) Handles Text床面積2.TextChanged, Text床地震時積載荷重2.TextChanged, Text床積載荷重2.TextChanged, Text床仕上重量21.TextChanged, Text床仕上重量22.TextChanged, Text床仕上重量23.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        Text床重量2.Text = ""
        Text床地震時重量2.Text = ""
        Text床採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            ' The group tinted here is Group床重量2, which matches the outputs cleared above. The
            ' suffix on the group must stay in step with the suffix on the fields.
            Group床重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The six suffix-2 バル inputs route here, and the three suffix-2 バル outputs are cleared.
    ''' Suffix-1 バル results are not touched.
    ''' </summary>
    Private Sub Textバル仕上重量12_Changed(sender As Object, e As EventArgs) Handles Textバル面積2.TextChanged, Textバル積載2.TextChanged, Textバル荷重2.TextChanged, Textバル地震時積載2.TextChanged, Textバル断熱荷重2.TextChanged, Textバル積雪荷重2.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        Textバル重量2.Text = ""
        Textバル地震時重量2.Text = ""
        Textバル採用重量2.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Groupバルコニー重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This is the suffix-3 counterpart of the suffix-2 roof unit-weight handler and has no Handles
    ''' clause. It blanks the suffix-3 unit weights, the four suffix-3 roof totals and the 地耐力
    ''' block.
    ''' </summary>
    Private Sub Text屋根単位重量13_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text屋根単位重量3.Text = ""
        Text屋根地震時単位重量3.Text = ""
        Label屋根重量3.Text = ""
        Text屋根地震時重量3.Text = ""
        Text屋根重量3.Text = ""
        Text屋根採用重量3.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            ' Group屋根重量3 is the tint target for every suffix-3 roof handler, whichever roof input
            ' changed.
            Group屋根重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The suffix-3 area box is blanked together with the suffix-3 roof totals. The unit weights
    ''' survive, as in the suffix-2 version.
    ''' </summary>
    Private Sub Text屋根面積13_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text屋根面積3.Text = ""
        Label屋根重量3.Text = ""
        Text屋根地震時重量3.Text = ""
        Text屋根重量3.Text = ""
        Text屋根採用重量3.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group屋根重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This clears Text太陽Ｐ重量3 and the suffix-3 roof totals. Like the other roof handlers, it has no
    ''' Handles clause and depends on being attached through AddHandler.
    ''' </summary>
    Private Sub Text太陽Ｐ重量13_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text太陽Ｐ重量3.Text = ""
        Label屋根重量3.Text = ""
        Text屋根地震時重量3.Text = ""
        Text屋根重量3.Text = ""
        Text屋根採用重量3.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group屋根重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The suffix-3 小屋裏 weight and seismic weight are blanked before the suffix-3 roof totals they
    ''' contribute to.
    ''' </summary>
    Private Sub Text小屋裏重量13_Changed(sender As Object, e As EventArgs)
        If AutoCalcRunning = True Then Exit Sub

        Text小屋裏重量3.Text = ""
        Text小屋裏地震時重量3.Text = ""
        Label屋根重量3.Text = ""
        Text屋根地震時重量3.Text = ""
        Text屋根重量3.Text = ""
        Text屋根採用重量3.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group屋根重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The eight suffix-3 外壁 inputs, including opening area and four finish weights, all lead here.
    ''' Only the weight and the adopted weight for suffix 3 are cleared before the 地耐力 block.
    ''' </summary>
    Private Sub Text外壁仕上重量13_Changed(sender As Object, e As EventArgs) Handles Text外壁開口面積3.TextChanged, Text外壁面積3.TextChanged, Text外壁長3.TextChanged, Text外壁開口率3.TextChanged, Text外壁仕上重量31.TextChanged, Text外壁仕上重量32.TextChanged, Text外壁仕上重量33.TextChanged, Text外壁仕上重量34.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        Text外壁重量3.Text = ""
        Text外壁採用重量3.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group外壁重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The Handles list gives finish weights 33, 31 and 32 out of order. Order in a Handles clause
    ''' has no effect, and any of the six inputs produces the same clearing.
    ''' </summary>
    Private Sub Text内壁仕上重量13_Changed(sender As Object, e As EventArgs) Handles Text内壁面積3.TextChanged, Text内壁長3.TextChanged, Text内壁開口率3.TextChanged, Text内壁仕上重量33.TextChanged, Text内壁仕上重量31.TextChanged, Text内壁仕上重量32.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        ' These are the two suffix-3 内壁 outputs derived from the handled inputs. Group内壁重量3 below
        ' is the matching tint target.
        Text内壁重量3.Text = ""
        Text内壁採用重量3.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group内壁重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This is the last suffix-3 section handler. It clears the three suffix-3 床 outputs and the
    ''' shared 地耐力 block, then applies the same Check未計算 and 概算 tint rule used by every handler in
    ''' this class.
    ''' </summary>
    Private Sub Text床仕上重量13_Changed(sender As Object, e As EventArgs) Handles Text床面積3.TextChanged, Text床地震時積載荷重3.TextChanged, Text床積載荷重3.TextChanged, Text床仕上重量31.TextChanged, Text床仕上重量32.TextChanged, Text床仕上重量33.TextChanged
        If AutoCalcRunning = True Then Exit Sub

        Text床重量3.Text = ""
        Text床地震時重量3.Text = ""
        Text床採用重量3.Text = ""
        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量4.Text = ""
        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""
        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""
        If Check未計算.Checked = True Then
            Group床重量3.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                If (Val(Text布地耐力平家均.Text) = 0) Or (Val(Text布地耐力その他均.Text) = 0) Then
                    Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            Else
                ' Under the ベタ branch this test reads the same two boxes as every other handler,
                ' both blanked just above. The 布 branch instead reads the averaged 布 fields, which
                ' no handler in this class clears.
                If (Val(Text地耐力上屋平家無.Text) = 0) Or (Val(Text地耐力上屋その他無.Text) = 0) Then
                    Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
                End If
            End If
        End If
    End Sub
End Class
