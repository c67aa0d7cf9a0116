' Event handlers on the main form for the column-load panels. The button handler works as a
' toggle: if any of the four area labels holds text, it clears them, hides the four companion
' labels and resets every three-size label's highlight. Otherwise it fills the area labels from
' the rows of ma.mh.HasiraHutanData, keeping the largest rounded-up area per floor and side. The
' double-click handlers toggle an orange highlight on a size label and show a warning when the
' choice conflicts with an entered column size or the current area. The three-size double-clicks
' do nothing until the button has filled the matching area label, so the button must run first.
Imports System.Math


Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Uses the four area labels as the toggle state: a filled label means the next press clears,
    ''' and all empty means the next press computes. If ma.mh.KobetuHasiraHutanCount is zero or
    ''' less, it shows message ncb and leaves everything empty.
    ''' </summary>
    Private Sub 柱負担３径ボタン_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱負担３径柱負担面積.Click

        ' A label counts as filled if its text is non-empty, even if it holds "0". This differs
        ' from the Val(...) = 0 test used further down.
        If Label柱負担３径１階外面積.Text <> "" Or Label柱負担３径１階内面積.Text <> "" Or Label柱負担３径２階外面積.Text <> "" Or Label柱負担３径２階内面積.Text <> "" Then
            Label柱負担３径１階外面積.Text = ""
            Label柱負担３径１階内面積.Text = ""
            Label柱負担３径２階外面積.Text = ""
            Label柱負担３径２階内面積.Text = ""

            ' Label713, Label712, Label714 and Label715 are shown and hidden together with the
            ' area values, so they are visible only while areas are displayed.
            Label713.Visible = False
            Label712.Visible = False
            Label714.Visible = False
            Label715.Visible = False

            ' Resets the highlight on all 48 three-size labels (two floors, 外 and 内, 12 each). A
            ' choice made against the old areas therefore does not carry over to the next
            ' calculation.
            Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

            Label柱負担３径１階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
            Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

            ' Tells the user the display was cleared. No calculation happens on this press; the
            ' next press recomputes.
            MessageBox.Show(ma.ml.nca, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        ElseIf ma.mh.KobetuHasiraHutanCount > 0 Then

            ' Reached only when all four area labels are empty and at least one per-column group
            ' exists.
            Label713.Visible = True
            Label712.Visible = True
            Label714.Visible = True
            Label715.Visible = True

            Dim i As Integer
            ' Group numbers run from 1 to KobetuHasiraHutanCount and are matched against column 8
            ' of each row. Column 7 picks the 外 (1) or 内 (2) label, column 0 picks 1階 (1) or 2階
            ' (2), and column 5 supplies the area.
            For i = 1 To ma.mh.KobetuHasiraHutanCount
                Dim ia As Integer
                For ia = 0 To ma.mh.HasiraHutanCount - 1
                    ' Only the first row found for group i is used. Every branch ends with Exit
                    ' For, so later rows with the same group number are never read. Rows whose
                    ' column 7 or column 0 holds another value are skipped and the scan continues.
                    If ma.mh.HasiraHutanData(ia, 8) = i And ma.mh.HasiraHutanData(ia, 7) = 1 And ma.mh.HasiraHutanData(ia, 0) = 1 Then
                        ' An empty label gives Val = 0, so the first group simply writes its
                        ' value. Later groups overwrite the label only when their value is larger,
                        ' which leaves the maximum over all groups.
                        If Val(Label柱負担３径１階外面積.Text) = 0 Then
                            ' Fix(x*10+0.9)/10 rounds up to one decimal unless the part beyond the
                            ' tenths is under 0.01. For example, 12.34 gives 124.3 and then 12.4,
                            ' while 12.305 gives 123.95 and then 12.3. The result is formatted
                            ' with ma.ml.җ.
                            Label柱負担３径１階外面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                        ElseIf Val(Label柱負担３径１階外面積.Text) < Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10 Then
                            Label柱負担３径１階外面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                        End If

                        ' Ends the row scan for this group, and the outer loop moves on to the
                        ' next group number.
                        Exit For

                    ElseIf ma.mh.HasiraHutanData(ia, 8) = i And ma.mh.HasiraHutanData(ia, 7) = 2 And ma.mh.HasiraHutanData(ia, 0) = 1 Then
                        ' Same keep-the-largest rule as the 外 branch, applied to the 1階 内 label.
                        If Val(Label柱負担３径１階内面積.Text) = 0 Then
                            Label柱負担３径１階内面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                        ElseIf Val(Label柱負担３径１階内面積.Text) < Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10 Then
                            Label柱負担３径１階内面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                        End If

                        ' Leaves the row scan once group i has fed the 1階 内 label.
                        Exit For

                    ElseIf ma.mh.HasiraHutanData(ia, 8) = i And ma.mh.HasiraHutanData(ia, 7) = 1 And ma.mh.HasiraHutanData(ia, 0) = 2 Then
                        ' 2階 areas are written only when Kaidate = 1. Otherwise the matching row
                        ' still ends the scan for this group, and the 2階 labels stay empty.
                        If ma.mh.Kaidate = 1 Then

                            If Val(Label柱負担３径２階外面積.Text) = 0 Then
                                Label柱負担３径２階外面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                            ElseIf Val(Label柱負担３径２階外面積.Text) < Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10 Then
                                Label柱負担３径２階外面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                            End If

                        End If

                        ' Runs whether or not the 2階 label was updated, so a 2階 row still consumes
                        ' group i when Kaidate is not 1.
                        Exit For

                    ElseIf ma.mh.HasiraHutanData(ia, 8) = i And ma.mh.HasiraHutanData(ia, 7) = 2 And ma.mh.HasiraHutanData(ia, 0) = 2 Then
                        ' Same Kaidate = 1 gate as the 2階 外 branch.
                        If ma.mh.Kaidate = 1 Then

                            If Val(Label柱負担３径２階内面積.Text) = 0 Then
                                Label柱負担３径２階内面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                            ElseIf Val(Label柱負担３径２階内面積.Text) < Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10 Then
                                Label柱負担３径２階内面積.Text = Format(Fix(Val(ma.mh.HasiraHutanData(ia, 5)) * 10 + 0.9) / 10, ma.ml.җ)  '取込
                            End If

                        End If

                        ' Leaves the row scan after the 2階 内 match, with or without an update.
                        Exit For

                    End If
                Next ia
            Next i

        Else
            ' No per-column groups exist, so areas cannot be filled. Unlike the clearing branch,
            ' this path leaves the three-size highlights as they are.
            MessageBox.Show(ma.ml.ncb, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            Label柱負担３径１階外面積.Text = ""
            Label柱負担３径１階内面積.Text = ""
            Label柱負担３径２階外面積.Text = ""
            Label柱負担３径２階内面積.Text = ""

            Label713.Visible = False
            Label712.Visible = False
            Label714.Visible = False
            Label715.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Empty labels cannot be highlighted. A Window-coloured label turns orange (255,192,128), and
    ''' any other colour is reset to Window. When KeisanHoho is 11, the entered size comes from
    ''' Text詳細柱負担２階柱小径. When KeisanHoho is 12 and 建物重量選択3Chk is 1, it comes from Text柱負担２階柱小径. If
    ''' that size is below the label value (say 105 against 120), warning nbz appears, but the
    ''' highlight stays on.
    ''' </summary>
    Private Sub Label柱負担２階小径1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担２径２階小径1.DoubleClick
        If Label柱負担２径２階小径1.Text = "" Then Exit Sub

        If Label柱負担２径２階小径1.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            Label柱負担２径２階小径1.BackColor = Color.FromArgb(255, 192, 128)
            ' For any other KeisanHoho, or 12 without 建物重量選択3Chk = 1, the label is highlighted
            ' without any check.
            If ma.mh.KeisanHoho = 11 Then
                If Val(Text詳細柱負担２階柱小径.Text) < Val(Label柱負担２径２階小径1.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                If Val(Text柱負担２階柱小径.Text) < Val(Label柱負担２径２階小径1.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If

        Else
            Label柱負担２径２階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
    End Sub

    ''' <summary>
    ''' Same highlight toggle and size check as the first 2階 label, applied to Label柱負担２径２階小径2.
    ''' </summary>
    Private Sub Label柱負担２径２階小径2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担２径２階小径2.DoubleClick
        If Label柱負担２径２階小径2.Text = "" Then Exit Sub

        If Label柱負担２径２階小径2.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            Label柱負担２径２階小径2.BackColor = Color.FromArgb(255, 192, 128)
            If ma.mh.KeisanHoho = 11 Then
                If Val(Text詳細柱負担２階柱小径.Text) < Val(Label柱負担２径２階小径2.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                If Val(Text柱負担２階柱小径.Text) < Val(Label柱負担２径２階小径2.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If

        Else
            Label柱負担２径２階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
    End Sub

    ''' <summary>
    ''' Same highlight toggle and size check, applied to Label柱負担２径２階小径3.
    ''' </summary>
    Private Sub Label柱負担２階小径3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担２径２階小径3.DoubleClick
        If Label柱負担２径２階小径3.Text = "" Then Exit Sub

        If Label柱負担２径２階小径3.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            Label柱負担２径２階小径3.BackColor = Color.FromArgb(255, 192, 128)
            If ma.mh.KeisanHoho = 11 Then
                If Val(Text詳細柱負担２階柱小径.Text) < Val(Label柱負担２径２階小径3.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                If Val(Text柱負担２階柱小径.Text) < Val(Label柱負担２径２階小径3.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If

        Else
            Label柱負担２径２階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If

    End Sub

    ''' <summary>
    ''' Same toggle as the 2階 labels, but the check reads the 1階 text boxes: Text詳細柱負担１階柱小径 for
    ''' KeisanHoho 11, and Text柱負担１階柱小径 for KeisanHoho 12 with 建物重量選択3Chk = 1.
    ''' </summary>
    Private Sub Label柱負担２径１階小径1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担２径１階小径1.DoubleClick
        If Label柱負担２径１階小径1.Text = "" Then Exit Sub

        If Label柱負担２径１階小径1.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            Label柱負担２径１階小径1.BackColor = Color.FromArgb(255, 192, 128)
            If ma.mh.KeisanHoho = 11 Then
                If Val(Text詳細柱負担１階柱小径.Text) < Val(Label柱負担２径１階小径1.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                If Val(Text柱負担１階柱小径.Text) < Val(Label柱負担２径１階小径1.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If

        Else
            Label柱負担２径１階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
    End Sub

    ''' <summary>
    ''' Same 1階 toggle and size check, applied to Label柱負担２径１階小径2.
    ''' </summary>
    Private Sub Label柱負担２径１階小径2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担２径１階小径2.DoubleClick
        If Label柱負担２径１階小径2.Text = "" Then Exit Sub

        If Label柱負担２径１階小径2.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            Label柱負担２径１階小径2.BackColor = Color.FromArgb(255, 192, 128)
            If ma.mh.KeisanHoho = 11 Then
                If Val(Text詳細柱負担１階柱小径.Text) < Val(Label柱負担２径１階小径2.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                If Val(Text柱負担１階柱小径.Text) < Val(Label柱負担２径１階小径2.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If

        Else
            Label柱負担２径１階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
    End Sub

    ''' <summary>
    ''' Same 1階 toggle and size check, applied to Label柱負担２径１階小径3.
    ''' </summary>
    Private Sub Label柱負担２径１階小径3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担２径１階小径3.DoubleClick
        If Label柱負担２径１階小径3.Text = "" Then Exit Sub

        If Label柱負担２径１階小径3.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            Label柱負担２径１階小径3.BackColor = Color.FromArgb(255, 192, 128)
            If ma.mh.KeisanHoho = 11 Then
                If Val(Text詳細柱負担１階柱小径.Text) < Val(Label柱負担２径１階小径3.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                If Val(Text柱負担１階柱小径.Text) < Val(Label柱負担２径１階小径3.Text) Then
                    MessageBox.Show(ma.ml.nbz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If

        Else
            Label柱負担２径１階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
    End Sub

    ''' <summary>
    ''' Labels that are empty or read zero are ignored. Nothing happens while Label柱負担３径２階外面積 is
    ''' empty or zero, so the area button must run first.
    ''' </summary>
    Private Sub Label柱負担３径２階外1051_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担３径２階外1051.DoubleClick
        If Val(Label柱負担３径２階外1051.Text) = 0 Then Exit Sub

        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            ' A label value below the 2階 外 area cannot be chosen. For example, with area 5.3 and
            ' label 4.8, warning nby appears and the label is forced back to Window. A value equal
            ' to or above the area toggles between Window and orange.
            If Val(Label柱負担３径２階外1051.Text) < Val(Label柱負担３径２階外面積.Text) Then

                MessageBox.Show(ma.ml.nby, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)

            Else
                If Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                    Label柱負担３径２階外1051.BackColor = Color.FromArgb(255, 192, 128)
                Else
                    Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as Label柱負担３径２階外1051, checked against the same 2階 外 area: zero is ignored, values
    ''' below the area are refused with nby, and other values toggle.
    ''' </summary>
    Private Sub Label柱負担３径２階外1201_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label柱負担３径２階外1201.DoubleClick
        If Val(Label柱負担３径２階外1201.Text) = 0 Then Exit Sub

        If Val(Label柱負担３径２階外面積.Text) > 0 Then
            If Val(Label柱負担３径２階外1201.Text) < Val(Label柱負担３径２階外面積.Text) Then

                MessageBox.Show(ma.ml.nby, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)

            Else
                ' Any colour other than Window counts as highlighted, so a second double-click on
                ' an allowed value removes the orange.
                If Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                    Label柱負担３径２階外1201.BackColor = Color.FromArgb(255, 192, 128)
                Else
                    Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
                End If


            End If
        End If
    End Sub


End Class
