' A print-settings form's code-behind that keeps related check boxes, radio buttons and setting
' strings in step as the user toggles print options, and exits the application when a shared
' shutdown flag is set. The routine txtwidthcheck splits WrapSourceText into at most 30 lines in
' WrappedTextLines, each fitting WrapByteWidth bytes, and sets WrappedLineCount. Wrapping has
' three stages: split into source lines, cut each line by byte width, then move leading closing
' marks back onto the previous line.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only entries 414 and 415 are read here; one of them is copied into KankyoSettei(416) by the
    ''' column-diameter formula check box.
    ''' </summary>
    Private KankyoSettei_ALLName(415) As Object

    Dim tmpbun() As Object
    Dim tmpcnt As Object
    Dim strwidth As Object
    Dim yusen1 As String
    Dim tmppath As String

    ''' <summary>
    ''' When ma.mh.stuvwxy is set, this form is closed, AP終了Chk is raised and the whole application
    ''' exits; otherwise nothing happens.
    ''' </summary>
    Private Sub 書式設定7()
        If ma.mh.stuvwxy Then
            Me.Close()
            ma.mh.AP終了Chk = True
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

    Private Sub Check柱負担面積図_CheckedChanged_0_(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check柱負担面積図.CheckedChanged
        ' All three conditions must hold, so outside calculation method 11, with no counted items,
        ' or with the main screen's option off, toggling leaves GroupBox8 as it is.
        If ma.mh.KeisanHoho = 11 And ma.mh.HasiraHutanCount > 0 And maincad.Check柱負担5印刷.Checked Then
            If Check柱負担面積図.Checked Then
                GroupBox8.Enabled = True
                Radio柱負担全部.Checked = True
            Else
                ' Unchecking clears both radios and restores their default back colour, so no
                ' partial or full choice stays highlighted in the disabled group.
                GroupBox8.Enabled = False
                Radio柱負担全部.Checked = False
                Radio柱負担一部.Checked = False
                Radio柱負担全部.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Radio柱負担一部.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            End If
        End If
    End Sub

    Private Sub Check柱小径数式有_CheckedChanged_0_(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check柱小径数式有.CheckedChanged
        If Check柱小径数式有.Checked Then
            ' Slot 416 always holds the text of one of two fixed entries, chosen by the check
            ' state.
            KankyoSettei(416) = KankyoSettei_ALLName(414)
        Else
            KankyoSettei(416) = KankyoSettei_ALLName(415)
        End If
    End Sub

    Private Sub Check性能表示印刷_CheckedChanged_0_(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check性能表示印刷.CheckedChanged
        If Check性能表示印刷.Checked Then
            Check性能表示印刷.Text = ml.Check0345
            Check性能表示印刷.BackColor = Color.FromArgb(192, 255, 255)
            ' Checking selects only the enabled sub-options, but unchecking clears every
            ' sub-option whether or not it is enabled.
            If Check性能水平構面.Enabled Then Check性能水平構面.Checked = True
            If Check性能床区画.Enabled Then Check性能床区画.Checked = True
            If Check性能水平構面仕様.Enabled Then Check性能水平構面仕様.Checked = True
            If Check性能耐力壁線.Enabled Then Check性能耐力壁線.Checked = True
            If Check性能火打構面.Enabled Then Check性能火打構面.Checked = True
            If Check性能胴差通し柱.Enabled Then Check性能胴差通し柱.Checked = True
            If Check性能床倍率.Enabled Then Check性能床倍率.Checked = True
        Else
            Check性能表示印刷.Text = ml.Check0344
            Check性能表示印刷.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Check性能水平構面.Checked = False
            Check性能床区画.Checked = False
            Check性能水平構面仕様.Checked = False
            Check性能耐力壁線.Checked = False
            Check性能火打構面.Checked = False
            Check性能胴差通し柱.Checked = False
            Check性能床倍率.Checked = False
        End If
    End Sub

    Private Sub txtwidthcheck()

        Dim tmpString(50) As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim bytewidth As Object
        Dim tmpstrwidth As Object
        Dim l As Integer
        Dim m As Object
        Dim txtpath As String

        txtpath = ""

        ' Output is cleared before the empty check, so an empty note leaves 31 blank lines and
        ' WrappedLineCount 0.
        For i = 0 To 30
            WrappedTextLines(i) = ""
        Next

        WrappedLineCount = 0
        If WrapSourceText = "" Then Exit Sub

        ' Writing the note to a temporary file and reading it back with LineInput splits it at its
        ' line breaks; the file is deleted once it has been read.
        txtpath = TempPath & ml.Check0715

        FileOpen(1, txtpath, OpenMode.Output)
        Print(1, WrapSourceText)
        FileClose(1)

        k = 0

        FileOpen(1, txtpath, OpenMode.Input)

        Do While Not EOF(1)

            tmpString(k) = LineInput(1)

            k = k + 1
            ' At most 51 source lines are read, which fills tmpString indices 0 to 50.
            If k = 51 Then
                Exit Do
            End If

        Loop

        FileClose(1)
        IO.File.Delete(TempPath & ml.Check0715)

        i = 0
        j = 0
        ' i is the next output slot. Lines within the width are copied whole; longer ones are cut
        ' character by character.
        For l = 0 To k - 1


            ' Width is counted in bytes of the system default code page, so a double-byte
            ' character counts 2. With WrapByteWidth 10, six such characters (12 bytes) must be split.
            bytewidth = System.Text.Encoding.Default.GetByteCount(tmpString(l))

            If bytewidth > WrapByteWidth Then
                tmpstrwidth = 0

                For m = 1 To Len(tmpString(l))
                    tmpstrwidth = tmpstrwidth + System.Text.Encoding.Default.GetByteCount(Mid(tmpString(l), m, 1))

                    ' Reaching WrapByteWidth exactly keeps the character. Overshooting drops it, so
                    ' with WrapByteWidth 9 and double-byte text, only 4 characters (8 bytes) are kept.
                    If tmpstrwidth = WrapByteWidth Then
                        WrappedTextLines(i) = Strings.Left(tmpString(l), m)
                        Exit For
                    ElseIf tmpstrwidth > WrapByteWidth Then
                        WrappedTextLines(i) = Strings.Left(tmpString(l), m - 1)
                        Exit For
                    End If
                Next

                ' The leftover after the cut has its leading spaces trimmed and, because l is
                ' stepped back, is processed again as the same source line. With WrapByteWidth 10,
                ' a 25-character ASCII line without spaces becomes lines of 10, 10 and 5.
                tmpString(l) = LTrim(Mid(tmpString(l), Len(WrappedTextLines(i)) + 1))

                i = i + 1
                WrappedLineCount = i

                ' Output stops at 30 lines even if source text remains, and the rest is dropped.
                If i = 30 Then
                    Exit For
                End If

                '次に文字列の残りがstrwidthを超えるなら
                l = l - 1

            ElseIf i = 30 Then
                Exit For
            Else
                WrappedTextLines(i) = tmpString(l)
                i = i + 1
                WrappedLineCount = i
            End If

        Next
        Dim x As Integer
        ' Each pass looks for output lines from the second on that start with one of the closing
        ' marks checked below. The mark is appended to the previous line, then each later line
        ' gives up its first character and takes the first character of the line after it, so
        ' following lines keep their lengths. Two passes also handle a mark that moves to a line
        ' start during the first pass.
        For x = 0 To 1
            '二行目以降で改行がない文字列を改行が無い文字列の後ろに移す
            For i = 1 To WrappedLineCount - 1
                If Strings.Left(WrappedTextLines(i), 1) = "～" Then
                    WrappedTextLines(i - 1) = WrappedTextLines(i - 1) & Strings.Left(WrappedTextLines(i), 1)
                    For j = 0 To WrappedLineCount - 1
                        If j = WrappedLineCount - 1 Then
                            WrappedTextLines(i + j) = Mid(WrappedTextLines(i + j), 2)
                        Else
                            WrappedTextLines(i + j) = (Mid(WrappedTextLines(i + j), 2)) & (Strings.Left(WrappedTextLines(i + j + 1), 1))
                        End If
                    Next
                End If
                If Strings.Left(WrappedTextLines(i), 1) = "）" Then
                    WrappedTextLines(i - 1) = WrappedTextLines(i - 1) & Strings.Left(WrappedTextLines(i), 1)
                    For j = 0 To WrappedLineCount - 1
                        If j = WrappedLineCount - 1 Then
                            WrappedTextLines(i + j) = Mid(WrappedTextLines(i + j), 2)
                        Else
                            WrappedTextLines(i + j) = (Mid(WrappedTextLines(i + j), 2)) & (Strings.Left(WrappedTextLines(i + j + 1), 1))
                        End If
                    Next
                End If
                If Strings.Left(WrappedTextLines(i), 1) = "〕" Then
                    WrappedTextLines(i - 1) = WrappedTextLines(i - 1) & Strings.Left(WrappedTextLines(i), 1)
                    For j = 0 To WrappedLineCount - 1
                        If j = WrappedLineCount - 1 Then
                            WrappedTextLines(i + j) = Mid(WrappedTextLines(i + j), 2)
                        Else
                            WrappedTextLines(i + j) = (Mid(WrappedTextLines(i + j), 2)) & (Strings.Left(WrappedTextLines(i + j + 1), 1))
                        End If
                    Next
                End If
                If Strings.Left(WrappedTextLines(i), 1) = "］" Then
                    WrappedTextLines(i - 1) = WrappedTextLines(i - 1) & Strings.Left(WrappedTextLines(i), 1)
                    For j = 0 To WrappedLineCount - 1
                        If j = WrappedLineCount - 1 Then
                            WrappedTextLines(i + j) = Mid(WrappedTextLines(i + j), 2)
                        Else
                            WrappedTextLines(i + j) = (Mid(WrappedTextLines(i + j), 2)) & (Strings.Left(WrappedTextLines(i + j + 1), 1))
                        End If
                    Next
                End If
                If Strings.Left(WrappedTextLines(i), 1) = "］" Then
                    WrappedTextLines(i - 1) = WrappedTextLines(i - 1) & Strings.Left(WrappedTextLines(i), 1)
                    For j = 0 To WrappedLineCount - 1
                        If j = WrappedLineCount - 1 Then
                            WrappedTextLines(i + j) = Mid(WrappedTextLines(i + j), 2)
                        Else
                            WrappedTextLines(i + j) = (Mid(WrappedTextLines(i + j), 2)) & (Strings.Left(WrappedTextLines(i + j + 1), 1))
                        End If
                    Next
                End If
            Next
        Next

        ' A final limit keeps WrappedLineCount at 30 or below for the code that prints these
        ' lines.
        If WrappedLineCount > 30 Then
            WrappedLineCount = 30
        End If

    End Sub

End Class
