' Clears the current floor's wall-length lines and saves values from the form's registration
' panels into one shared settings file. Each save handler asks for confirmation, then copies
' text-box values into fixed slots of the in-memory ChitairyokuKankyo array, and sometimes into
' ChitairyokuSiyo. It then deletes the file at KihonFolder + ml.nhb and writes both arrays back in
' binary. Every handler writes both arrays whole, so saving one panel also saves whatever the
' other slots hold in memory at that moment. Radio buttons choose which group of three slots
' receives the three weight boxes.
Imports CadDataTypeModule

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' File number shared by all save handlers. Each one gets it from FreeFile just before opening
    ''' and closes it right after writing, so no handle stays open between clicks.
    ''' </summary>
    Dim filenum2 As Integer

    ''' <summary>
    ''' Deletes every wall-length row whose floor column matches Kaisu. It blanks each row in place
    ''' and only compacts the tables and redraws when at least one row was cleared.
    ''' </summary>
    Private Sub 簡易線除去ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全壁長ライン削除ToolStripMenuItem.Click
        Dim num As Integer
        Dim i As Integer
        ' The default button is No, so pressing Enter on the prompt deletes nothing.
        If MessageBox.Show(ml.ConfirmDeleteWallLines, ml.kfm, _
            MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question, _
                   MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            num = 0
            For i = 0 To KabetyoCount - 1
                ' Column 0 holds the floor number. Val turns it into a number before the
                ' comparison, so a stored value of 2 matches Kaisu = 2.
                If Val(KabetyoData(i, 0)) = Kaisu Then
                    num = num + 1
                    ' All ten columns of the row, 0 through 9, are set to zero, including the
                    ' floor column itself.
                    For j As Integer = 0 To 9
                        KabetyoData(i, j) = 0
                    Next
                End If
            Next i
            ' num counts the cleared rows. When it is zero, only the information message is shown
            ' and the tables are left untouched.
            If num > 0 Then
                PackMensekiLineTables()
                GamenSaihyoji()
            Else
                MessageBox.Show(ml.NoWallLinesMessage, ml.InfoCaption, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Asterisk)
            End If
        End If
    End Sub

    Private Sub Button地耐力登録1_Click(sender As Object, e As EventArgs) Handles Button地耐力登録1.Click
        '地耐力登録ボタンクリック

    End Sub


    ''' <summary>
    ''' Saves the roof values. The checked radio button picks which triple of slots gets the three
    ''' weight boxes: 10–12, 13–15, 16–18 or 19–21.
    ''' </summary>
    Private Sub 地耐力登録2_Click(sender As Object, e As EventArgs) Handles Button地耐力登録2.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If Radio屋根仕上11.Checked = True Then
            ' Each branch asks its own confirmation with No as the default. Answering No leaves
            ' the array and the file unchanged.
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmRoofFinish1, ml.kfm, _
             MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' Val reads the leading number of the text and ignores the rest. For example, "12.5kg"
            ' gives 12.5, and an empty box gives 0.
            ChitairyokuKankyo(10) = Val(Text屋根仕上重量11.Text)
            ChitairyokuKankyo(11) = Val(Text屋根仕上重量12.Text)
            ChitairyokuKankyo(12) = Val(Text屋根仕上重量13.Text)
        ElseIf Radio屋根仕上12.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmRoofFinish2, ml.kfm, _
             MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(13) = Val(Text屋根仕上重量11.Text)
            ChitairyokuKankyo(14) = Val(Text屋根仕上重量12.Text)
            ChitairyokuKankyo(15) = Val(Text屋根仕上重量13.Text)
        ElseIf Radio屋根仕上13.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmRoofFinish3, ml.kfm, _
             MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(16) = Val(Text屋根仕上重量11.Text)
            ChitairyokuKankyo(17) = Val(Text屋根仕上重量12.Text)
            ChitairyokuKankyo(18) = Val(Text屋根仕上重量13.Text)
        ElseIf Radio屋根仕上14.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmRoofFinish4, ml.kfm, _
             MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(19) = Val(Text屋根仕上重量11.Text)
            ChitairyokuKankyo(20) = Val(Text屋根仕上重量12.Text)
            ChitairyokuKankyo(21) = Val(Text屋根仕上重量13.Text)
        ElseIf Radio屋根仕上10.Checked = True Then
            Exit Sub
        End If


        ' Slots 22 and 23 are written whenever execution gets past the radio chain, whichever
        ' triple was filled.
        ChitairyokuKankyo(22) = Val(Text屋根積載1.Text)
        ChitairyokuKankyo(23) = Val(Text屋根地震時積載1.Text)
        bufoutput = KihonFolder + ml.nhb
        ' Dir returns the file name if the file exists and an empty string otherwise. That result
        ' alone decides whether the old file is removed first.
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            ' FozonHenkoChk2 only chooses the delete call, File.Delete or the VB Kill statement.
            ' Both remove the same path before it is rewritten.
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        ' Opening in Binary mode does not truncate an existing file, which is why the file is
        ' deleted first. Without that, a shorter write would leave old bytes at the end.
        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        ' The two arrays are written back to back in this order with no separator. Anything
        ' reading the file has to read them in the same order and at the same sizes.
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)

    End Sub

    '小屋裏環境改良登録
    Private Sub 地耐力登録3_Click(sender As Object, e As EventArgs) Handles Button地耐力登録3.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If System.Windows.Forms.MessageBox.Show(ml.ConfirmAttic, ml.kfm, _
        MessageBoxButtons.YesNo, _
           MessageBoxIcon.Question, _
           System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ChitairyokuKankyo(30) = Val(Text小屋裏荷重1.Text)
        ChitairyokuKankyo(31) = Val(Text小屋裏積載1.Text)
        ChitairyokuKankyo(32) = Val(Text小屋裏地震時積載1.Text)
        ChitairyokuSiyo(1) = Text小屋裏仕上Ｒ層.Text
        bufoutput = KihonFolder + ml.nhb
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)

    End Sub

    '外壁仕上環境改良登録
    Private Sub 地耐力登録4_Click(sender As Object, e As EventArgs) Handles Button地耐力登録4.Click
        Dim bufoutput As String = ""
        Dim buff As String = ""
        Dim check As Integer = 0
        If Radio外壁仕上11.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmOuterWallFinish1, ml.kfm, _
             MessageBoxButtons.YesNo, _
             MessageBoxIcon.Question, _
             System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(40) = Val(Text外壁仕上重量11.Text)
            ChitairyokuKankyo(41) = Val(Text外壁仕上重量12.Text)
            ChitairyokuKankyo(42) = Val(Text外壁仕上重量13.Text)
        ElseIf Radio外壁仕上12.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmOuterWallFinish2, ml.kfm, _
             MessageBoxButtons.YesNo, _
             MessageBoxIcon.Question, _
             System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(43) = Val(Text外壁仕上重量11.Text)
            ChitairyokuKankyo(44) = Val(Text外壁仕上重量12.Text)
            ChitairyokuKankyo(45) = Val(Text外壁仕上重量13.Text)
        ElseIf Radio外壁仕上13.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmOuterWallFinish3, ml.kfm, _
             MessageBoxButtons.YesNo, _
             MessageBoxIcon.Question, _
             System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(46) = Val(Text外壁仕上重量11.Text)
            ChitairyokuKankyo(47) = Val(Text外壁仕上重量12.Text)
            ChitairyokuKankyo(48) = Val(Text外壁仕上重量13.Text)
        ElseIf Radio外壁仕上10.Checked = True Then
            ' The 10 radio button skips the weight triple but does not exit. It sets check so that
            ' the second question decides whether anything is saved.
            check = 1
        End If
        ' This prompt defaults to Yes. Yes stores the Text外壁仕上重量15 box in slot 27.
        If System.Windows.Forms.MessageBox.Show(ml.ConfirmOuterWallExtra, ml.kfm, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question, _
         MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ChitairyokuKankyo(27) = Val(Text外壁仕上重量15.Text)
        ElseIf check = 1 Then
            Exit Sub
        End If


        ' In this handler the roles of the two locals are swapped: buff holds the full path and
        ' bufoutput holds the Dir result.
        buff = KihonFolder + ml.nhb
        bufoutput = Dir(buff, FileAttribute.Normal)

        If bufoutput <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(buff)
            Else
                Kill(buff)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, buff, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)

    End Sub

    ''' <summary>
    ''' Saves the outer wall opening value into slot 49 after a confirmation that defaults to No.
    ''' </summary>
    Private Sub 外壁開口面積率登録_Click(sender As Object, e As EventArgs) Handles Button外壁開口面積率登録.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If System.Windows.Forms.MessageBox.Show(ml.ConfirmOuterWallOpening, ml.kfm, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question, _
         System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ChitairyokuKankyo(49) = Val(Text外壁開口率1.Text)


        bufoutput = KihonFolder + ml.nhb
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)
    End Sub

    ''' <summary>
    ''' Saves the inner wall opening value into slot 56. Its save steps are the same as the outer
    ''' wall opening handler's.
    ''' </summary>
    Private Sub Button内壁開口面積率登録_Click(sender As Object, e As EventArgs) Handles Button内壁開口面積率登録.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If System.Windows.Forms.MessageBox.Show(ml.ConfirmInnerWallOpening, ml.kfm, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question, _
         System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ChitairyokuKankyo(56) = Val(Text内壁開口率1.Text)
        bufoutput = KihonFolder + ml.nhb
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)
    End Sub

    ''' <summary>
    ''' Saves the inner wall values. The radio buttons pick slots 50–52 or 53–55, and the 10 radio
    ''' button exits without saving.
    ''' </summary>
    Private Sub Button地耐力登録5_Click(sender As Object, e As EventArgs) Handles Button地耐力登録5.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If Radio内壁仕上11.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmInnerWallFinish1, ml.kfm, _
                   MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question, _
                   System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(50) = Val(Text内壁仕上重量11.Text)
            ChitairyokuKankyo(51) = Val(Text内壁仕上重量12.Text)
            ChitairyokuKankyo(52) = Val(Text内壁仕上重量13.Text)
        ElseIf Radio内壁仕上12.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmInnerWallFinish2, ml.kfm, _
             MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(53) = Val(Text内壁仕上重量11.Text)
            ChitairyokuKankyo(54) = Val(Text内壁仕上重量12.Text)
            ChitairyokuKankyo(55) = Val(Text内壁仕上重量13.Text)
        ElseIf Radio内壁仕上10.Checked = True Then
            Exit Sub
        End If

        ' If neither of the two finish radios nor the 10 radio is checked, execution reaches here
        ' without a prompt and rewrites the file unchanged.
        bufoutput = KihonFolder + ml.nhb
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)
    End Sub

    ''' <summary>
    ''' Saves the floor values. The radio buttons pick slots 60–62 or 63–65, and slots 66 and 67 are
    ''' then written on every path that reaches the save.
    ''' </summary>
    Private Sub Button地耐力登録6_Click(sender As Object, e As EventArgs) Handles Button地耐力登録6.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If Radio床仕上11.Checked = True Then

            If System.Windows.Forms.MessageBox.Show(ml.ConfirmFloorFinish1, ml.kfm, _
             MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(60) = Val(Text床仕上重量11.Text)
            ChitairyokuKankyo(61) = Val(Text床仕上重量12.Text)
            ChitairyokuKankyo(62) = Val(Text床仕上重量13.Text)
        ElseIf Radio床仕上12.Checked = True Then
            If System.Windows.Forms.MessageBox.Show(ml.ConfirmFloorFinish2, ml.kfm, _
              MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ChitairyokuKankyo(63) = Val(Text床仕上重量11.Text)
            ChitairyokuKankyo(64) = Val(Text床仕上重量12.Text)
            ChitairyokuKankyo(65) = Val(Text床仕上重量13.Text)

        ElseIf Radio床仕上10.Checked = True Then
            Exit Sub
        End If

        ' Slots 66 and 67 are filled from their own boxes, separate from the triple chosen above.
        ChitairyokuKankyo(66) = Val(Text床積載荷重1.Text)
        ChitairyokuKankyo(67) = Val(Text床地震時積載荷重1.Text)
        bufoutput = KihonFolder + ml.nhb
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)
    End Sub

    ''' <summary>
    ''' Saves the balcony values into slots 70–72 and the text in ChitairyokuSiyo(2).
    ''' </summary>
    Private Sub Buttonバルコニー登録7_Click(sender As Object, e As EventArgs) Handles Button地耐力登録7.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If System.Windows.Forms.MessageBox.Show(ml.ConfirmBalcony, ml.kfm, _
        MessageBoxButtons.YesNo, _
           MessageBoxIcon.Question, _
           System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ChitairyokuKankyo(70) = Val(Textバル荷重1.Text)
        ChitairyokuKankyo(71) = Val(Textバル積載1.Text)
        ChitairyokuKankyo(72) = Val(Textバル地震時積載1.Text)
        ' The text goes into ChitairyokuSiyo unchanged, without Val, so it is saved as typed.
        ChitairyokuSiyo(2) = Textバル仕上２層.Text

        bufoutput = KihonFolder + ml.nhb
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)
    End Sub

    ''' <summary>
    ''' Saves the simple foundation values into slots 80–85. Unlike the other handlers, its prompt
    ''' defaults to Yes.
    ''' </summary>
    Private Sub Button簡易地耐力登録8_Click(sender As Object, e As EventArgs) Handles Button簡易地耐力登録8.Click
        Dim buff As String = ""
        Dim bufoutput As String = ""
        If System.Windows.Forms.MessageBox.Show(ml.ConfirmSimpleFoundation, ml.kfm, _
         MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' These lines assign the Text property directly instead of calling Val. The value
        ' therefore goes through Visual Basic's implicit conversion to the array's element type
        ' rather than Val's leading-number parsing.
        ChitairyokuKankyo(80) = Text簡ベタ基礎外立厚.Text
        ChitairyokuKankyo(81) = Text簡ベタ基礎外立高.Text
        ChitairyokuKankyo(82) = Text簡ベタ基礎内立厚.Text
        ChitairyokuKankyo(83) = Text簡ベタ基礎内立高.Text
        ChitairyokuKankyo(84) = Text簡ベタ基礎厚.Text
        ChitairyokuKankyo(85) = Text簡ベタ基礎コン重.Text

        ' From here on, the delete-then-write sequence is the same as in every other save handler.
        ' Slots 80–85 are saved together with all other slots currently in memory.
        bufoutput = KihonFolder + ml.nhb
        buff = Dir(bufoutput, FileAttribute.Normal)

        If buff <> "" Then
            If FozonHenkoChk2 = True Then
                System.IO.File.Delete(bufoutput)
            Else
                Kill(bufoutput)
            End If
        End If

        filenum2 = FreeFile()
        FileOpen(filenum2, bufoutput, OpenMode.Binary, OpenAccess.Write)
        FilePut(filenum2, ChitairyokuKankyo)
        FilePut(filenum2, ChitairyokuSiyo)
        FileClose(filenum2)
    End Sub

End Class
