' Handles buttons and inputs on the maincad form that work out seismic wall quantities and manage
' the solar panel options. One button sums storey weights and derives a seismic force and a
' required wall coefficient. Another copies required coefficients and grade-corrected values into
' result labels and mh.Hoho1Kaberyo, and a third recalculates stored rows of mh.CadData. The solar
' panel radios write the chosen option and area coefficient into mh, and may ask the user to
' change the roof radios to match mh.WYaneSyurui. The save button writes the coefficients to a
' binary file, with state shared through mh and the fields radioEventCount, modeFlag and fileNo.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports VB = Microsoft.VisualBasic
Imports KabeChk6.ma
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts solar radio handler calls while modeFlag is False; the handler goes on to its checks
    ''' when this reaches 1 and resets it to 0 on the next call.
    ''' </summary>
    Dim radioEventCount As Integer
    ''' <summary>
    ''' When True, the solar radio handler skips the counter and always runs its checks, and edits
    ''' to the Af breakdown boxes leave CheckＤＦ床面積 unchanged.
    ''' </summary>
    Dim modeFlag As Boolean
    ''' <summary>
    ''' File number from FreeFile for the save in Button太陽光Ｐ面積係数_Click, opened and closed within
    ''' that handler.
    ''' </summary>
    Dim fileNo As Integer

    ''' <summary>
    ''' Computes, for the 2層2 set of boxes, a weight subtotal, seismic force Q, required wall amount
    ''' and required wall coefficient. Each later step reads the formatted label text back with Val,
    ''' so rounding by the ml.kfa format carries into the next step.
    ''' </summary>
    Private Sub Button壁比率用壁量係数_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button壁比率用壁量係数.Click
        Dim 重量小計 As Single = 0
        Dim 地盤係数 As Single = 0
        Dim 地域係数 As Single = 0
        Dim 標準せん断力係数 As Single
        Dim 地震力 As Single = 0
        標準せん断力係数 = 0

        ' Only this roof weight box is tested: zero, blank or non-numeric text clears every input
        ' and result of this group and stops. Blanks in the other boxes just count as 0.
        If Val(Text屋根重量2層2.Text) = 0 Then
            MessageBox.Show(ml.nhe, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Text屋根重量R層2.Text = ""
            Text屋根重量2層2.Text = ""
            Text太陽Ｐ重量2層2.Text = ""
            Text小屋裏重量2層2.Text = ""
            Text下外壁重量2層2.Text = ""
            Text下内壁重量2層2.Text = ""
            Text2層軒上重量.Text = ""
            Label小計重量2層2.Text = ""
            LabelＱ2層2.Text = ""
            Label必要壁量2層2.Text = ""
            Label必要壁量係数2層2.Text = ""
            Exit Sub
        End If
        ' Each input is rewritten in the ml.kfa format before summing, so the subtotal uses the
        ' displayed values.
        Text屋根重量R層2.Text = Format(Val(Text屋根重量R層2.Text), ml.kfa)
        Text屋根重量2層2.Text = Format(Val(Text屋根重量2層2.Text), ml.kfa)
        Text太陽Ｐ重量2層2.Text = Format(Val(Text太陽Ｐ重量2層2.Text), ml.kfa)
        Text小屋裏重量2層2.Text = Format(Val(Text小屋裏重量2層2.Text), ml.kfa)
        Text下外壁重量2層2.Text = Format(Val(Text下外壁重量2層2.Text), ml.kfa)
        Text下内壁重量2層2.Text = Format(Val(Text下内壁重量2層2.Text), ml.kfa)
        Text2層軒上重量.Text = Format(Val(Text2層軒上重量.Text), ml.kfa)
        重量小計 = Val(Text屋根重量R層2.Text) + Val(Text屋根重量2層2.Text) + Val(Text太陽Ｐ重量2層2.Text) + Val(Text小屋裏重量2層2.Text) + Val(Text下外壁重量2層2.Text) + Val(Text下内壁重量2層2.Text) + Val(Text2層軒上重量.Text)
        Label小計重量2層2.Text = Format(重量小計, ml.kfa)
        地域係数 = Val(Text建物地震地域係数.Text)
        ' A ground coefficient above 1 is used as entered, and 1 or less becomes 1. If no ground
        ' radio is checked it stays 0, which makes the shear coefficient 0 and Q 0.
        If Radio１種地盤.Checked = True Then
            If Val(Text１種地盤.Text) > 1 Then
                地盤係数 = Val(Text１種地盤.Text)
            Else
                地盤係数 = 1
            End If
        ElseIf Radio２種地盤.Checked = True Then
            If Val(Text２種地盤.Text) > 1 Then
                地盤係数 = Val(Text２種地盤.Text)
            Else
                地盤係数 = 1
            End If
        ElseIf Radio３種地盤.Checked = True Then
            If Val(Text３種地盤.Text) > 1 Then
                地盤係数 = Val(Text３種地盤.Text)
            Else
                地盤係数 = 1
            End If
        End If
        ' Scales 0.2 by the ground coefficient; adding 0.9 before Fix rounds up any remainder of
        ' at least 0.1 in the third decimal. For 1.234, 0.2468 becomes Fix(246.8 + 0.9) / 1000 =
        ' 0.247.
        If 地盤係数 = 1 Then
            標準せん断力係数 = 0.2
        Else
            標準せん断力係数 = 0.2 * 地盤係数
            標準せん断力係数 = Fix(標準せん断力係数 * 1000 + 0.9) / 1000
        End If
        地震力 = Fix(地域係数 * Val(Label小計重量2層2.Text) * 標準せん断力係数 * 100 + 0.9) / 100
        ' Q is region factor × subtotal × shear coefficient, rounded up to two decimals the same
        ' way. A factor of 1, subtotal 50 and coefficient 0.2 give Fix(1000 + 0.9) / 100 = 10.
        LabelＱ2層2.Text = Format(地震力, ml.kfa)
        ' The required wall amount is Q / 0.0196 rounded up to two decimals: Q 10 gives
        ' Fix(51020.41 + 0.99) / 100 = 510.21.
        Label必要壁量2層2.Text = Format(Fix(地震力 * 100 / 0.0196 + 0.99) / 100, ml.kfa)
        ' The coefficient is that amount divided by LabelＡf2層, rounded up to a whole number unless
        ' the remainder is under 0.001. For example, 510.21 over an Af of 100 gives Fix(5.1021 +
        ' 0.999) = 6.
        Label必要壁量係数2層2.Text = CStr(Fix(Val(Label必要壁量2層2.Text) / Val(LabelＡf2層.Text) + 0.999))
    End Sub

    ''' <summary>
    ''' After a Yes, copies the required wall coefficients into the seismic labels. Unless
    ''' mh.TaiSinTokyu is 1, it also fills the performance labels with coefficients multiplied by
    ''' the grade correction factor.
    ''' </summary>
    Private Sub Button耐震壁量修正_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button耐震壁量修正.Click
        Dim 壁量係数, 補正係数, 補正後壁量 As Single
        Dim 表示文字 As String = ""
        壁量係数 = 0
        補正係数 = 0
        補正後壁量 = 0

        If MessageBox.Show(ml.neu, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ' Only method 11 copies the required coefficients into Hoho1Kaberyo. Val reads a blank
            ' or non-numeric box as 0, and a 0 clears the labels below.
            If mh.KeisanHoho = 11 Then
                ' With mh.Kaidate 0, the R層 value goes to the first-floor label. With 1, the R層
                ' value goes to the second floor and the 2層 value to the first, and both show only
                ' when both are positive. Other Kaidate values change nothing here.
                If mh.Kaidate = 0 Then
                    mh.Hoho1Kaberyo(0) = Val(Text必要壁量係数R層.Text)
                    If mh.Hoho1Kaberyo(0) > 0 Then
                        Label地震１階.Text = CStr(mh.Hoho1Kaberyo(0))
                    Else
                        Label地震１階.Text = ""
                    End If
                ElseIf mh.Kaidate = 1 Then
                    mh.Hoho1Kaberyo(1) = Val(Text必要壁量係数R層.Text)
                    mh.Hoho1Kaberyo(0) = Val(Text必要壁量係数2層.Text)
                    If mh.Hoho1Kaberyo(0) > 0 And mh.Hoho1Kaberyo(1) > 0 Then
                        Label地震２階.Text = CStr(mh.Hoho1Kaberyo(1))
                        Label地震１階.Text = CStr(mh.Hoho1Kaberyo(0))
                    Else
                        Label地震２階.Text = ""
                        Label地震１階.Text = ""
                    End If
                End If
            End If
            ' Grade 1 clears the performance labels, including the correction factor label that
            ' the other branch reads.
            If mh.TaiSinTokyu = 1 Then
                Label性能屋根壁量２階.Text = ""
                Label性能屋根壁量１階.Text = ""
                Label耐震等級補正係数.Text = ""
                Label性能表示元重量２階.Text = ""
                Label性能表示元重量１階.Text = ""
            Else
                表示文字 = Trim(Text必要壁量係数性能R層.Text)
                表示文字 = ml.lpv & 表示文字 & ml.lpw
                ' The corrected value rounds up unless the fraction is under 0.1: coefficient 23
                ' with factor 1.25 gives Fix(28.75 + 0.9) = 29. The display text wraps the raw
                ' coefficient in ml.lpv and ml.lpw.
                If mh.Kaidate = 0 Then
                    壁量係数 = Val(Text必要壁量係数性能R層.Text)
                    補正係数 = Val(Label耐震等級補正係数.Text)
                    補正後壁量 = Fix(壁量係数 * 補正係数 + 0.9)
                    Label性能屋根壁量２階.Text = ""
                    Label性能屋根壁量１階.Text = CStr(補正後壁量)
                    Label性能表示元重量２階.Text = ""
                    Label性能表示元重量１階.Text = 表示文字
                ElseIf mh.Kaidate = 1 Then
                    壁量係数 = Val(Text必要壁量係数性能R層.Text)
                    補正係数 = Val(Label耐震等級補正係数.Text)
                    補正後壁量 = Fix(壁量係数 * 補正係数 + 0.9)
                    ' The same factor, read once, is applied to the R層 coefficient for the second
                    ' floor and then to the 2層 coefficient for the first floor.
                    Label性能屋根壁量２階.Text = CStr(補正後壁量)
                    Label性能表示元重量２階.Text = 表示文字
                    壁量係数 = Val(Text必要壁量係数性能2層.Text)
                    補正後壁量 = Fix(壁量係数 * 補正係数 + 0.9)
                    Label性能屋根壁量１階.Text = CStr(補正後壁量)
                    表示文字 = Trim(Text必要壁量係数性能2層.Text)
                    表示文字 = ml.lpv & 表示文字 & ml.lpw
                    Label性能表示元重量１階.Text = 表示文字
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a Yes, recalculates column 5 of each mh.CadData row whose code in column 0 is 41.
    ''' </summary>
    Private Sub Button準耐力壁変更_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button準耐力壁耐力変更.Click
        Dim i As Integer

        If MessageBox.Show(ml.ngz(), ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ' The loop includes mh.LineCount itself, so rows 0 to LineCount are all visited.
        For i = 0 To mh.LineCount
            If mh.CadData(i, 0) = 41 Then
                ' Values pass through mh fields rather than arguments: columns 9, 10 and 8 are
                ' loaded before JUNKabeBairituKeisan2 runs, and its result is read from
                ' mh.KabeBairitu afterwards. This order keeps each row's values in those fields
                ' when the call runs. CInt rounds a fractional column 8 to the nearest integer,
                ' with halves going to even.
                mh.Kaiko = mh.CadData(i, 9)
                mh.MenZai = mh.CadData(i, 10)
                mh.MMM = CInt(mh.CadData(i, 8))
                mh.JUNKabeBairituKeisan2()
                mh.CadData(i, 5) = mh.KabeBairitu
            End If
        Next
    End Sub

    Private Sub 外壁開口面積率1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check外壁開口面積率1.CheckedChanged


        ' Checking enables the rate box. Unchecking disables it and enables Label363 and the area
        ' box, which checking leaves as they are.
        If Check外壁開口面積率1.Checked = True Then
            Text外壁開口率1.Enabled = True
        Else
            Text外壁開口率1.Enabled = False
            Label363.Enabled = True
            Text外壁開口面積1.Enabled = True
        End If
    End Sub


    Private Sub 外壁開口面積率2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check外壁開口面積率2.CheckedChanged


        ' Same pattern as the first check box, applied to the second rate box, Label367 and the
        ' second area box.
        If Check外壁開口面積率2.Checked = True Then
            Text外壁開口率2.Enabled = True
        Else
            Text外壁開口率2.Enabled = False
            Label367.Enabled = True
            Text外壁開口面積2.Enabled = True
        End If
    End Sub

    Private Sub 外壁開口面積率3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check外壁開口面積率3.CheckedChanged


        ' Same pattern again, applied to the third rate box, Label371 and the third area box.
        If Check外壁開口面積率3.Checked = True Then
            Text外壁開口率3.Enabled = True
        Else
            Text外壁開口率3.Enabled = False
            Label371.Enabled = True
            Text外壁開口面積3.Enabled = True
        End If
    End Sub

     ''' <summary>
     ''' Shared by the four solar panel radios. It records the choice as mh.TaiyoPsentakuNo 1 to 4
     ''' with its area coefficient and highlights the chosen radio. It may then ask whether to
     ''' change the roof radios when the choice does not fit mh.WYaneSyurui.
     ''' </summary>
     Private Sub Radio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio太陽光Ｐ軽い建物.CheckedChanged, Radio太陽光Ｐ重い建物.CheckedChanged, Radio太陽光Ｐ非常に重い建物.CheckedChanged, Radio太陽光Ｐ無視.CheckedChanged


        ' The area boxes and the save button are re-enabled on every call; only the 無視 branch
        ' disables them again and sets the coefficient to 0.
        Text太陽Ｐ面積係数1.Enabled = True
        Text太陽Ｐ面積係数2.Enabled = True
        Text太陽Ｐ面積係数3.Enabled = True
        Button太陽光Ｐ面積係数.Enabled = True
        Button太陽光Ｐ面積係数.ForeColor = Color.Black
        Button太陽光Ｐ面積係数.BackColor = Color.FromArgb(224, 224, 224)

        ' The checked radio gets the (192, 255, 255) background, and the rest revert to the
        ' Control colour. If none of the four is checked, the option number and coefficient keep
        ' their previous values.
        If Radio太陽光Ｐ軽い建物.Checked = True Then
            mh.TaiyoPsentakuNo = 1
            mh.TaiyoPmenseki = Val(Text太陽Ｐ面積係数1.Text)
            Radio太陽光Ｐ軽い建物.BackColor = Color.FromArgb(192, 255, 255)
            Radio太陽光Ｐ重い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ非常に重い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ無視.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio太陽光Ｐ重い建物.Checked = True Then
            mh.TaiyoPsentakuNo = 2
            mh.TaiyoPmenseki = Val(Text太陽Ｐ面積係数2.Text)
            Radio太陽光Ｐ軽い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ重い建物.BackColor = Color.FromArgb(192, 255, 255)
            Radio太陽光Ｐ非常に重い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ無視.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio太陽光Ｐ非常に重い建物.Checked = True Then
            mh.TaiyoPsentakuNo = 3
            mh.TaiyoPmenseki = Val(Text太陽Ｐ面積係数3.Text)
            Radio太陽光Ｐ軽い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ重い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ非常に重い建物.BackColor = Color.FromArgb(192, 255, 255)
            Radio太陽光Ｐ無視.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio太陽光Ｐ無視.Checked = True Then
            mh.TaiyoPsentakuNo = 4
            mh.TaiyoPmenseki = 0
            Radio太陽光Ｐ軽い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ重い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ非常に重い建物.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio太陽光Ｐ無視.BackColor = Color.FromArgb(192, 255, 255)
            Text太陽Ｐ面積係数1.Enabled = False
            Text太陽Ｐ面積係数2.Enabled = False
            Text太陽Ｐ面積係数3.Enabled = False
            Button太陽光Ｐ面積係数.Enabled = False
            Button太陽光Ｐ面積係数.ForeColor = Color.LightGray
            Button太陽光Ｐ面積係数.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

        ' While modeFlag is False, calls alternate. The first raises the count to 1 and continues;
        ' the next raises it to 2, resets it to 0 and exits before any dialog.
        If modeFlag = False Then
            radioEventCount = radioEventCount + 1
            If radioEventCount <> 1 Then
                radioEventCount = 0
                Exit Sub
            End If
        End If

        ' No dialog appears for option 1 with WYaneSyurui 0, option 2 with 1, or option 3 with 2;
        ' every other pairing asks. Yes checks the roof radio for this panel option, and No
        ' switches to the panel radio that needs no dialog for the current WYaneSyurui. Cancel
        ' changes nothing.
        If mh.TaiyoPsentakuNo = 4 Then
            Exit Sub
        ElseIf mh.TaiyoPsentakuNo = 1 Then
            If mh.WYaneSyurui = 1 Then
                ' Changing Checked on a panel radio raises CheckedChanged again, re-entering this
                ' handler while this call is still on the stack.
                Dim Result As DialogResult = MessageBox.Show(ml.nhc, ml.kfm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    Radio軽い屋根建物.Checked = True
                ElseIf Result = System.Windows.Forms.DialogResult.No Then
                    Radio太陽光Ｐ重い建物.Checked = True
                End If
            End If
            If mh.WYaneSyurui = 2 Then
                Dim Result As DialogResult = MessageBox.Show(ml.tqs, ml.kfm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    Radio軽い屋根建物.Checked = True
                    Exit Sub
                ElseIf Result = System.Windows.Forms.DialogResult.No Then
                    Radio太陽光Ｐ非常に重い建物.Checked = True
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        ElseIf mh.TaiyoPsentakuNo = 2 Then
            If mh.WYaneSyurui = 0 Then
                Dim Result As DialogResult = MessageBox.Show(ml.nhd, ml.kfm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    Radio重い屋根建物.Checked = True
                ElseIf Result = System.Windows.Forms.DialogResult.No Then
                    Radio太陽光Ｐ軽い建物.Checked = True
                End If
            End If
            If mh.WYaneSyurui = 2 Then
                Dim Result As DialogResult = MessageBox.Show(ml.tqs, ml.kfm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    Radio重い屋根建物.Checked = True
                    Exit Sub
                ElseIf Result = System.Windows.Forms.DialogResult.No Then
                    Radio太陽光Ｐ非常に重い建物.Checked = True
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        ElseIf mh.TaiyoPsentakuNo = 3 Then
            If mh.WYaneSyurui = 0 Then
                Dim Result As DialogResult = MessageBox.Show(ml.nhd, ml.kfm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    Radio非常重い屋根建物.Checked = True
                ElseIf Result = System.Windows.Forms.DialogResult.No Then
                    Radio太陽光Ｐ軽い建物.Checked = True
                End If
            End If
            If mh.WYaneSyurui = 1 Then
                Dim Result As DialogResult = MessageBox.Show(ml.nhc, ml.kfm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If Result = System.Windows.Forms.DialogResult.Yes Then
                    Radio非常重い屋根建物.Checked = True
                    Exit Sub
                ElseIf Result = System.Windows.Forms.DialogResult.No Then
                    Radio太陽光Ｐ重い建物.Checked = True
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If

    End Sub

    Private Sub Text太陽Ｐ面積係数1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text太陽Ｐ面積係数1.KeyPress
        ' Lets Enter through and rejects any character outside the ml.kfb to ml.kfc range other
        ' than ml.kfd and ml.kfe. Setting Handled stops the box from inserting that character.
        If eventArgs.KeyChar = ControlChars.Cr Then
            Exit Sub
        ElseIf (eventArgs.KeyChar < ml.kfb) Or (eventArgs.KeyChar > ml.kfc) Then
            If (eventArgs.KeyChar = ml.kfd) Or (eventArgs.KeyChar = ml.kfe) Then
            Else
                eventArgs.Handled = True
            End If
        End If
    End Sub

    Private Sub Text太陽Ｐ面積係数2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text太陽Ｐ面積係数2.KeyPress
        ' Same character filter as for coefficient box 1.
        If eventArgs.KeyChar = ControlChars.Cr Then
            Exit Sub
        ElseIf (eventArgs.KeyChar < ml.kfb) Or (eventArgs.KeyChar > ml.kfc) Then
            If (eventArgs.KeyChar = ml.kfd) Or (eventArgs.KeyChar = ml.kfe) Then
            Else
                eventArgs.Handled = True
            End If
        End If
    End Sub

    Private Sub Text太陽Ｐ面積係数3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text太陽Ｐ面積係数3.KeyPress
        ' Same character filter as for coefficient box 1.
        If eventArgs.KeyChar = ControlChars.Cr Then
            Exit Sub
        ElseIf (eventArgs.KeyChar < ml.kfb) Or (eventArgs.KeyChar > ml.kfc) Then
            If (eventArgs.KeyChar = ml.kfd) Or (eventArgs.KeyChar = ml.kfe) Then
            Else
                eventArgs.Handled = True
            End If
        End If
    End Sub

    Private Sub Text建物高h_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text建物高h.KeyPress
        ' Same character filter, applied to the building height box.
        If eventArgs.KeyChar = ControlChars.Cr Then
            Exit Sub
        ElseIf (eventArgs.KeyChar < ml.kfb) Or (eventArgs.KeyChar > ml.kfc) Then
            If (eventArgs.KeyChar = ml.kfd) Or (eventArgs.KeyChar = ml.kfe) Then
            Else
                eventArgs.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a Yes, with No as the default button, stores the three area coefficients at indexes 97
    ''' to 99 of mh.ChitairyokuKankyo. It then rewrites the file named by mh.KihonFolder and ml.nhb.
    ''' </summary>
    Private Sub Button太陽光Ｐ面積係数_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button太陽光Ｐ面積係数.Click
        Dim RedName As String = ""
        Dim NewlName As String = ""

        If MessageBox.Show(ml.nha, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub

        mh.ChitairyokuKankyo(97) = Val(Text太陽Ｐ面積係数1.Text)
        mh.ChitairyokuKankyo(98) = Val(Text太陽Ｐ面積係数2.Text)
        mh.ChitairyokuKankyo(99) = Val(Text太陽Ｐ面積係数3.Text)

        NewlName = mh.KihonFolder & ml.nhb
        ' Dir returns the name when the file exists and an empty string otherwise. The old file is
        ' deleted first so the new one holds only the bytes written here, and mh.FozonHenkoChk2
        ' only picks File.Delete or Kill.
        RedName = Dir(NewlName, FileAttribute.Normal)
        If RedName <> "" Then
            If mh.FozonHenkoChk2 = True Then
                System.IO.File.Delete(NewlName)
            Else
                Kill(NewlName)
            End If
        End If
        fileNo = FreeFile()
        FileOpen(fileNo, NewlName, OpenMode.Binary, OpenAccess.Write)
        ' The file holds ChitairyokuKankyo followed directly by ChitairyokuSiyo, so anything
        ' reading it must take them in the same order.
        FilePut(fileNo, mh.ChitairyokuKankyo)
        FilePut(fileNo, mh.ChitairyokuSiyo)
        FileClose(fileNo)

    End Sub

    Private Sub Text内訳Af_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text内訳Af1.TextChanged, Text内訳Af2.TextChanged, Text内訳Af3.TextChanged


        ' Any edit to the three Af breakdown boxes ticks CheckＤＦ床面積 unless modeFlag is True.
        If modeFlag = True Then Exit Sub
        CheckＤＦ床面積.Checked = True
    End Sub

End Class
