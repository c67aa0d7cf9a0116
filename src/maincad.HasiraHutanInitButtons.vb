' Handles the confirmed reset buttons and one menu item for the building-weight and column-load
' panels of the main form. Each reset asks for confirmation with texts from ma.ml, then calls
' ma.mh routines in a fixed order before filling form fields that depend on their results. The two
' weight resets skip the ma.mh calls while AutoCalcRunning is True, but still clear or fill their
' fields and run the optional missing-input highlighting. That highlighting turns the check box
' green and tints each group whose value parses to zero pale green; it only sets colours and never
' restores them.
Partial Public Class maincad
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Runs only the second default loader, with no confirmation prompt and no AutoCalcRunning
    ''' check, unlike the reset buttons below.
    ''' </summary>
    Private Sub 詳細建物重量デフォルト値読込ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 詳細建物重量デフォルト値読込ToolStripMenuItem.Click
        ma.mh.建物重量デフォルト値２()
    End Sub

    Private Sub 柱負担検討７初期化_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button初期化.Click
        ' With YesNo the dialog can only return Yes or No, and Yes is the default button, so
        ' pressing Enter continues with the reset.
        If System.Windows.Forms.MessageBox.Show(ma.ml.nod, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        '初期値セット（デフォルトOFF)
        If AutoCalcRunning = False Then
            ' Runs in this order: weight defaults, then clearing of the seismic results and area
            ' coefficient, then 柱負担検討7, and finally the storey heights are copied.
            ma.mh.建物重量デフォルト値()

            ResetJisinResultsAndChiikiKeisu()

            ma.mh.柱負担検討7()

            ' Only Kaidate values 0 and 1 are handled; any other value leaves both bearing-height
            ' fields as they were.
            If ma.mh.Kaidate = 0 Then '平屋建てのとき
                ' Val reads the leading number and gives 0 for blank text, so "2850" becomes 2.85
                ' and an empty height becomes 0.
                Text地耐力階高１階.Text = Val(Text階高平家.Text) / 1000
            ElseIf ma.mh.Kaidate = 1 Then ' ２階建てのとき
                Text地耐力階高１階.Text = Val(Text階高１階.Text) / 1000
                ' For two storeys both bearing heights are filled, and each is divided by 1000 in
                ' the same way.
                Text地耐力階高２階.Text = Val(Text階高２階.Text) / 1000
            End If
        End If

        '未入力チェック
        If Check未計算.Checked Then '未入力を検索

            ' Green (0,192,0) on the check box marks that the search ran; each group below gets
            ' (230,255,230) only when its adopted weight is zero.
            Check未計算.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))

            If Val(Text屋根採用重量1.Text) = 0 Then
                Group屋根重量1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text屋根採用重量1.Text) = 0 Then
                GroupBox64.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text外壁採用重量1.Text) = 0 Then
                Group外壁重量1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text内壁採用重量1.Text) = 0 Then
                Group内壁重量1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text床採用重量1.Text) = 0 Then
                Group床重量1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Textバル採用重量1.Text) = 0 Then
                Groupバルコニー重量1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If

            ' The second row repeats the same five checks for roof, outer wall, inner wall, floor
            ' and balcony.
            If Val(Text屋根採用重量2.Text) = 0 Then
                Group屋根重量2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text外壁採用重量2.Text) = 0 Then
                Group外壁重量2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text内壁採用重量2.Text) = 0 Then
                Group内壁重量2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text床採用重量2.Text) = 0 Then
                Group床重量2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Textバル採用重量2.Text) = 0 Then
                Groupバルコニー重量2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If

            ' The third row checks only roof, walls and floor; it has no balcony field.
            If Val(Text屋根採用重量3.Text) = 0 Then
                Group屋根重量3.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text外壁採用重量3.Text) = 0 Then
                Group外壁重量3.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text内壁採用重量3.Text) = 0 Then
                Group内壁重量3.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text床採用重量3.Text) = 0 Then
                Group床重量3.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If

        End If

    End Sub

    Private Sub 柱負担検討７簡易計算初期化_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button簡易初期化.Click
        If System.Windows.Forms.MessageBox.Show(ma.ml.nod, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Unlike the detailed reset, this path loads its form values through mh.建物重量デフォルト値２ and does not
        ' copy storey heights into the bearing fields.
        If AutoCalcRunning = False Then
            ' Both default loaders run before 柱負担検討7, and no storey heights are copied afterwards.
            ma.mh.建物重量デフォルト値()

            ma.mh.建物重量デフォルト値２()

            ma.mh.柱負担検討7()
        End If

        ' All four load fields are blanked first, so the two long- and short-term fields stay
        ' empty and only the two fields below are refilled.
        Text簡易重量床積載1.Text = ""
        Text簡易重量床積載2.Text = ""
        Text簡１床長積載.Text = ""
        Text簡１床地積載.Text = ""

        ' 建物用途Chk decides which pair of ma.ml texts goes into the two floor-load fields; the
        ' column-load reset further down makes the same choice.
        If ma.mh.建物用途Chk Then
            Text簡易重量床積載1.Text = ma.ml.ncy
            Text簡易重量床積載2.Text = ma.ml.nar
        Else
            Text簡易重量床積載1.Text = ma.ml.ncz
            Text簡易重量床積載2.Text = ma.ml.nda
        End If

        '未入力チェック
        If Check簡未計算.Checked Then '未入力を検索

            Check簡未計算.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))

            ' The simplified check reads computed labels rather than input boxes, so a group is
            ' tinted whenever its result label shows zero or blank.
            If Val(Label簡Ｒ屋根重量.Text) = 0 Then
                Group簡Ｒ階屋根.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Label簡２壁重量.Text) = 0 Then
                Group簡２壁.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Label簡２床長重量.Text) = 0 Then
                Group簡２床.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Label簡２バ長重量.Text) = 0 Then
                Group簡２バ.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Label簡１屋根重量.Text) = 0 Then
                Group簡１屋根.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Label簡１壁重量.Text) = 0 Then
                Group簡１壁.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Label簡１床長重量.Text) = 0 Then
                Group簡１床.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If
            If Val(Text簡ベタ基礎合計重量.Text) = 0 Then
                Group簡ベタ基礎.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If

            ' Or means either field being zero tints the group: for example "0" and "12" gives 0
            ' for the first, so it is tinted.
            If Val(Text簡地耐力上屋平家無.Text) = 0 Or Val(Text簡地耐力上屋その他無.Text) = 0 Then
                GroupBox95.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
            End If


        End If

    End Sub

    Private Sub 柱負担検討6初期化_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱小径負担初期化.Click
        ' Here only Yes proceeds, and AutoCalcRunning is not checked, so the reset runs whatever that flag
        ' holds.
        If System.Windows.Forms.MessageBox.Show(ma.ml.noc, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ' 柱負担検討6 runs before 柱負担検討2, and the floor loads are written after both calls.
            ma.mh.柱負担検討6()
            ma.mh.柱負担検討2()

            '初期値セット（デフォルトON)
            If ma.mh.建物用途Chk Then
                ' The same usage-based choice as the simplified reset fills the column-load floor
                ' fields.
                Text柱負担床積載1.Text = ma.ml.ncy
                Text柱負担床積載2.Text = ma.ml.nar
            Else
                Text柱負担床積載1.Text = ma.ml.ncz
                Text柱負担床積載2.Text = ma.ml.nda
            End If

            ' Clearing the species text leaves the combo box without a selected species after the
            ' reset.
            Combo柱負担樹種.Text = ""

        End If

    End Sub
End Class
