' Turns a drawn segment into row ma.mh.LineCount of ma.mh.CadData, and lets the user clear a row
' whose ends differ by less than 100 in X or Y. CADLineSet reads the StartX/StartY/EndX/EndY
' fields, rounds them to one decimal and writes columns 1–4 as two endpoints ordered along the
' segment's main axis. CADDraw2 reads columns 1–4 of that same row and, if a prompt is answered
' No, zeroes the row, compacts the tables and redraws.
Partial Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Endpoints read by CADLineSet; because they are typed Object, every multiplication and
    ''' comparison on them is late-bound.
    ''' </summary>
    Private StartX, EndX, StartY, EndY As Object

    Private Sub CADDraw2()

        ' i first holds the case (0 none, 1 X differs, 2 Y differs) and is then reused as the
        ' column counter.
        Dim i As Integer = 0

        'MIRROR描画
        If (ma.mh.CadData(ma.mh.LineCount, 1) <> ma.mh.CadData(ma.mh.LineCount, 3)) And
           (Math.Abs(ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(ma.mh.LineCount, 3)) < 100) Then
            ' Example: x1=10 and x2=50 differ by 40, which is under 100, so this is case 1.
            i = 1

            'SAME描画
        ElseIf (ma.mh.CadData(ma.mh.LineCount, 2) <> ma.mh.CadData(ma.mh.LineCount, 4)) And
            (Math.Abs(ma.mh.CadData(ma.mh.LineCount, 2) - ma.mh.CadData(ma.mh.LineCount, 4)) < 100) Then
            i = 2
        End If

        If i = 1 Then
            ' The method returns unless the answer is No, so answering Yes leaves the row as it
            ' is; only No clears it.
            If MessageBox.Show(ma.ml.cd(), ma.ml.britcv(),
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question,
                               MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.No Then Exit Sub 'キャンセルされたとき
            ' Zeroing columns 0–15 blanks the whole row before the tables are compacted and the
            ' screen is redrawn.
            For i = 0 To 15
                ma.mh.CadData(ma.mh.LineCount, i) = 0
            Next
            CompactDrawingTables()
            GamenSaihyoji()

        ElseIf i = 2 Then
            ' Same rule as the X case: only a No answer clears the row. The message differs.
            If MessageBox.Show(ma.ml.ce(), ma.ml.britcv(),
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question,
                               MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.No Then Exit Sub 'キャンセルされたとき
            For i = 0 To 15
                ma.mh.CadData(ma.mh.LineCount, i) = 0
            Next
            CompactDrawingTables()
            GamenSaihyoji()
        End If
    End Sub

    ''' <summary>
    ''' Each coordinate is stored as Int(v*10+0.1)/10. Int floors, and the extra 0.1 absorbs float
    ''' error: 12.29999 gives Int(123.0999)=123, so 12.3.
    ''' </summary>
    Private Sub CADLineSet()

        ' The horizontal test compares truncated tenths without the 0.1 nudge. StartY 2.03 and
        ' EndY 2.07 both give 2.0, so both Y columns get StartY's rounded value.
        If Int(StartY * 10) / 10 = Int(EndY * 10) / 10 Then
            ' Swapping when needed puts the smaller X in column 1.
            If StartX < EndX Then
                ma.mh.CadData(ma.mh.LineCount, 1) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 2) = Int(StartY * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 3) = Int(EndX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 4) = Int(StartY * 10 + 0.1) / 10
            Else
                ma.mh.CadData(ma.mh.LineCount, 1) = Int(EndX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 2) = Int(StartY * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 3) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 4) = Int(StartY * 10 + 0.1) / 10
            End If
        ElseIf Int(StartX * 10) / 10 = Int(EndX * 10) / 10 Then
            If StartY < EndY Then
                ma.mh.CadData(ma.mh.LineCount, 1) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 2) = Int(StartY * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 3) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 4) = Int(EndY * 10 + 0.1) / 10
            Else
                ma.mh.CadData(ma.mh.LineCount, 1) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 2) = Int(EndY * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 3) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 4) = Int(StartY * 10 + 0.1) / 10
            End If
        Else
            ' For a slanted line, order by X when the X span is at least the Y span, otherwise
            ' order by Y. Each swap moves whole endpoints, so each (x,y) pair stays together.
            If Math.Abs(StartX - EndX) >= Math.Abs(StartY - EndY) Then
                If StartX < EndX Then
                    ma.mh.CadData(ma.mh.LineCount, 1) = Int(StartX * 10 + 0.1) / 10
                    ma.mh.CadData(ma.mh.LineCount, 2) = Int(StartY * 10 + 0.1) / 10
                    ma.mh.CadData(ma.mh.LineCount, 3) = Int(EndX * 10 + 0.1) / 10
                    ma.mh.CadData(ma.mh.LineCount, 4) = Int(EndY * 10 + 0.1) / 10
                Else
                    ma.mh.CadData(ma.mh.LineCount, 1) = Int(EndX * 10 + 0.1) / 10
                    ma.mh.CadData(ma.mh.LineCount, 2) = Int(EndY * 10 + 0.1) / 10
                    ma.mh.CadData(ma.mh.LineCount, 3) = Int(StartX * 10 + 0.1) / 10
                    ma.mh.CadData(ma.mh.LineCount, 4) = Int(StartY * 10 + 0.1) / 10
                End If
            ElseIf StartY < EndY Then
                ma.mh.CadData(ma.mh.LineCount, 1) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 2) = Int(StartY * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 3) = Int(EndX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 4) = Int(EndY * 10 + 0.1) / 10
            Else
                ma.mh.CadData(ma.mh.LineCount, 1) = Int(EndX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 2) = Int(EndY * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 3) = Int(StartX * 10 + 0.1) / 10
                ma.mh.CadData(ma.mh.LineCount, 4) = Int(StartY * 10 + 0.1) / 10
            End If
        End If
    End Sub
End Class
