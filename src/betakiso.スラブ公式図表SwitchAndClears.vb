' Implements the slab formula/chart switch button on this form and a set of methods that clear
' result fields. After a Yes confirmation, the click handler first applies a base layout. It
' disables GroupBox26, empties the coefficient boxes and draws four lines at full width. Then, for
' conditions 2, 3, 5 and 6, it toggles スラブ公式図表Switched and swaps the width labels and line
' geometry between the two layouts. Finally it clears dependent results unless スラブ断面Filling is
' True. The clear methods nest by scope: ClearスラブDesignResults ⊂ ClearスラブMomentOnward ⊂
' ClearスラブDjAndMomentOnward ⊂ ClearスラブAllResults.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the checked condition minus one. In this file it is written only by the click
    ''' handler, and only with 1, 2, 4 or 5.
    ''' </summary>
    Private スラブ計算条件 As Integer
    ''' <summary>
    ''' Starts False, as a Boolean field does by default. So the first click shows the Υϋ prompt and
    ''' takes the branch that sets this flag to True.
    ''' </summary>
    Private スラブ公式図表Switched As Boolean

    Private Sub Buttonスラブ公式図表切替_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonスラブ公式図表切替.Click
        ' The confirmation text depends on the current スラブ公式図表Switched state. Answering No exits before any
        ' control is touched, so the form is left exactly as it was.
        If Not スラブ公式図表Switched Then
            If MessageBox.Show(ma.ml.Υϋ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        Else
            If MessageBox.Show(ma.ml.Υό(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' The base layout runs on every confirmed click, whatever the condition. It re-shows
        ' Text係数Mx1 and Text係数My1, which conditions 5 and 6 hide, so a later click under another
        ' condition starts with both visible again.
        GroupBox26.Enabled = False
        Text係数Mx1.Text = ""
        Text係数Mx2.Text = ""
        Text係数My1.Text = ""
        Text係数My2.Text = ""
        Label係数Mx1.Text = ma.ml.Υύ()
        Label係数Mx2.Text = ma.ml.Υώ()
        Label係数My1.Text = ma.ml.ΥЁ()
        Label係数My2.Text = ma.ml.ΥЂ()
        Text係数Mx1.Visible = True
        Text係数My1.Visible = True
        Label168.Text = ma.ml.ΥЃ()
        LineShape44.StartPoint = New System.Drawing.Point(90, 220)
        LineShape44.EndPoint = New System.Drawing.Point(740, 220)
        LineShape88.StartPoint = New System.Drawing.Point(460, 250)
        LineShape88.EndPoint = New System.Drawing.Point(460, 280)
        LineShape84.StartPoint = New System.Drawing.Point(90, 310)
        LineShape84.EndPoint = New System.Drawing.Point(740, 310)
        LineShape56.StartPoint = New System.Drawing.Point(460, 340)
        LineShape56.EndPoint = New System.Drawing.Point(460, 490)
        ' Only conditions 2, 3, 5 and 6 flip スラブ公式図表Switched and set スラブ計算条件; with condition 1 or 4 checked, only
        ' the shared reset above applies and スラブ公式図表Switched keeps its value.
        If Radioスラブ条件1.Checked = True Then
        ElseIf Radioスラブ条件2.Checked = True Then
            ' Paints the checked condition's radio button light cyan. This handler never sets a
            ' radio button's colour back.
            Radioスラブ条件2.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            ' スラブ計算条件 is one less than the condition number: 2→1, 3→2, 5→4, 6→5.
            スラブ計算条件 = 1
            Labelスラブ断面支持.Text = ma.ml.ΥΒ()
            ' The first confirmed switch sets スラブ公式図表Switched, hides Wx1, Wx3 and Wx4, and shows the single
            ' short-side label. The next switch takes the Else path and restores them.
            If Not スラブ公式図表Switched Then
                スラブ公式図表Switched = True
                Labelスラブ断面長Wx1.Visible = False
                Labelスラブ断面長Wx3.Visible = False
                Labelスラブ断面長Wx4.Visible = False
                Labelスラブ断面短Wx.Visible = True
                LineShape44.StartPoint = New System.Drawing.Point(90, 220)
                LineShape44.EndPoint = New System.Drawing.Point(460, 220)
                LineShape88.StartPoint = New System.Drawing.Point(460, 220)
                LineShape88.EndPoint = New System.Drawing.Point(460, 280)
                LineShape84.StartPoint = New System.Drawing.Point(90, 310)
                LineShape84.EndPoint = New System.Drawing.Point(460, 310)
                LineShape56.StartPoint = New System.Drawing.Point(460, 310)
                LineShape56.EndPoint = New System.Drawing.Point(460, 490)
            Else
                スラブ公式図表Switched = False
                ' Re-enables GroupBox26, which the base layout disabled. The group is therefore
                ' enabled only after a click that switches back. Label係数My1 ends with ΥЄ here,
                ' overwriting the ΥЁ set by the base layout.
                GroupBox26.Enabled = True
                Label係数My1.Text = ma.ml.ΥЄ()
                Label168.Text = ma.ml.ΥЅ()
                Labelスラブ断面長Wx1.Visible = True
                Labelスラブ断面長Wx2.Visible = True
                Labelスラブ断面長Wx3.Visible = True
                Labelスラブ断面長Wx4.Visible = True
                Labelスラブ断面短Wx.Visible = False
            End If
        ElseIf Radioスラブ条件3.Checked = True Then
            ' Same as condition 2 apart from the support text ΥΓ. On the way back it overwrites
            ' Label係数My2 rather than Label係数My1.
            Radioスラブ条件3.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            スラブ計算条件 = 2
            Labelスラブ断面支持.Text = ma.ml.ΥΓ()
            If Not スラブ公式図表Switched Then
                スラブ公式図表Switched = True
                Labelスラブ断面長Wx1.Visible = False
                Labelスラブ断面長Wx3.Visible = False
                Labelスラブ断面長Wx4.Visible = False
                Labelスラブ断面短Wx.Visible = True
                LineShape44.StartPoint = New System.Drawing.Point(90, 220)
                LineShape44.EndPoint = New System.Drawing.Point(460, 220)
                LineShape88.StartPoint = New System.Drawing.Point(460, 220)
                LineShape88.EndPoint = New System.Drawing.Point(460, 280)
                LineShape84.StartPoint = New System.Drawing.Point(90, 310)
                LineShape84.EndPoint = New System.Drawing.Point(460, 310)
                LineShape56.StartPoint = New System.Drawing.Point(460, 310)
                LineShape56.EndPoint = New System.Drawing.Point(460, 490)
            Else
                スラブ公式図表Switched = False
                GroupBox26.Enabled = True
                Label係数My2.Text = ma.ml.ΥЄ()
                Label168.Text = ma.ml.ΥЅ()
                Labelスラブ断面長Wx1.Visible = True
                Labelスラブ断面長Wx2.Visible = True
                Labelスラブ断面長Wx3.Visible = True
                Labelスラブ断面長Wx4.Visible = True
                Labelスラブ断面短Wx.Visible = False
            End If
        ElseIf Radioスラブ条件4.Checked = True Then
        ElseIf Radioスラブ条件5.Checked = True Then
            Radioスラブ条件5.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            スラブ計算条件 = 4
            Labelスラブ断面支持.Text = ma.ml.ΥΕ()
            ' On both paths, condition 5 blanks the Mx1 coefficient label and hides its text box,
            ' undoing that part of the base layout.
            Label係数Mx1.Text = ""
            Text係数Mx1.Visible = False
            If Not スラブ公式図表Switched Then
                スラブ公式図表Switched = True
                Labelスラブ断面長Wx1.Visible = False
                Labelスラブ断面長Wx3.Visible = False
                Labelスラブ断面長Wx4.Visible = False
                Labelスラブ断面短Wx.Visible = True
                LineShape44.StartPoint = New System.Drawing.Point(90, 220)
                LineShape44.EndPoint = New System.Drawing.Point(460, 220)
                LineShape88.StartPoint = New System.Drawing.Point(460, 220)
                LineShape88.EndPoint = New System.Drawing.Point(460, 280)
                LineShape84.StartPoint = New System.Drawing.Point(90, 310)
                LineShape84.EndPoint = New System.Drawing.Point(460, 310)
                LineShape56.StartPoint = New System.Drawing.Point(460, 310)
                LineShape56.EndPoint = New System.Drawing.Point(460, 490)
            Else
                スラブ公式図表Switched = False
                GroupBox26.Enabled = True
                Label168.Text = ma.ml.ΥЅ()
                ' On the way back, condition 5 leaves Wx1 hidden while showing Wx2 to Wx4, so only
                ' three long-side widths are visible.
                Labelスラブ断面長Wx1.Visible = False
                Labelスラブ断面長Wx2.Visible = True
                Labelスラブ断面長Wx3.Visible = True
                Labelスラブ断面長Wx4.Visible = True
                Labelスラブ断面短Wx.Visible = False
            End If
        ElseIf Radioスラブ条件6.Checked = True Then
            Radioスラブ条件6.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            スラブ計算条件 = 5
            Labelスラブ断面支持.Text = ma.ml.ΥΖ()
            ' Mirrors condition 5 for the My1 coefficient: its label is blanked and its text box
            ' hidden on both paths.
            Label係数My1.Text = ""
            Text係数My1.Visible = False
            If Not スラブ公式図表Switched Then
                スラブ公式図表Switched = True
                Labelスラブ断面長Wx1.Visible = False
                Labelスラブ断面長Wx3.Visible = False
                Labelスラブ断面長Wx4.Visible = False
                Labelスラブ断面短Wx.Visible = True
                LineShape44.StartPoint = New System.Drawing.Point(90, 220)
                LineShape44.EndPoint = New System.Drawing.Point(460, 220)
                LineShape88.StartPoint = New System.Drawing.Point(460, 220)
                LineShape88.EndPoint = New System.Drawing.Point(460, 280)
                LineShape84.StartPoint = New System.Drawing.Point(90, 310)
                LineShape84.EndPoint = New System.Drawing.Point(460, 310)
                LineShape56.StartPoint = New System.Drawing.Point(460, 310)
                LineShape56.EndPoint = New System.Drawing.Point(460, 490)
            Else
                スラブ公式図表Switched = False
                GroupBox26.Enabled = True
                ' On the way back, condition 6 sets Label係数My2 to ΥІ and keeps Wx3 hidden rather
                ' than Wx1.
                Label係数My2.Text = ma.ml.ΥІ()
                Label168.Text = ma.ml.ΥЅ()
                Labelスラブ断面長Wx1.Visible = True
                Labelスラブ断面長Wx2.Visible = True
                Labelスラブ断面長Wx3.Visible = False
                Labelスラブ断面長Wx4.Visible = True
                Labelスラブ断面短Wx.Visible = False
            End If
        End If
        ' Earlier section results are cleared after every confirmed switch unless スラブ断面Filling is True.
        If Not スラブ断面Filling Then
            ClearスラブDjAndMomentOnward()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when ma.mh.stuvwxy is True, and does nothing otherwise.
    ''' </summary>
    Private Sub szv()
        If ma.mh.stuvwxy = True Then
            ' Close comes first, so any closing handlers it raises run while ma.mh.AP終了Chk still
            ' holds its earlier value. Application.Exit then ends the message loops.
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' This is the widest reset. Unlike ClearスラブDjAndMomentOnward, it also clears the thickness judgement, the short and
    ''' long side lengths, and the thickness.
    ''' </summary>
    Private Sub ClearスラブAllResults()
        ' Clears the thickness judgement and the side-length and thickness labels, then everything
        ' ClearスラブDjAndMomentOnward clears, in the same order.
        Labelスラブ厚判定1.Text = ""
        Labelスラブ断面短辺長.Text = ""
        Labelスラブ断面長辺長.Text = ""
        Labelスラブ断面厚.Text = ""
        Textスラブ断面d1.Text = ""
        Textスラブ断面d2.Text = ""
        Textスラブ断面d3.Text = ""
        Textスラブ断面d4.Text = ""
        Labelスラブ断面j1.Text = ""
        Labelスラブ断面j2.Text = ""
        Labelスラブ断面j3.Text = ""
        Labelスラブ断面j4.Text = ""
        Labelスラブ断面長M1.Text = ""
        Labelスラブ断面長M2.Text = ""
        Labelスラブ断面長M3.Text = ""
        Labelスラブ断面長M4.Text = ""
        Labelスラブ断面at1.Text = ""
        Labelスラブ断面at2.Text = ""
        Labelスラブ断面at3.Text = ""
        Labelスラブ断面at4.Text = ""
        Labelスラブ断面計算1.Text = ""
        Labelスラブ断面計算2.Text = ""
        Labelスラブ断面計算3.Text = ""
        Labelスラブ断面計算4.Text = ""
        Textスラブ断面設計1.Text = ""
        Textスラブ断面設計2.Text = ""
        Textスラブ断面設計3.Text = ""
        Textスラブ断面設計4.Text = ""
        Labelスラブ断面WL.Text = ""
        ' Only the text of the width labels is cleared. Their visibility, which the switch handler
        ' controls, is left unchanged, so the current layout of Wx1 to Wx4 and 短Wx is kept.
        Labelスラブ断面長Wx1.Text = ""
        Labelスラブ断面長Wx2.Text = ""
        Labelスラブ断面長Wx3.Text = ""
        Labelスラブ断面長Wx4.Text = ""
        ' The two judgement labels are hidden rather than emptied, so their text is still there
        ' when code shows them again.
        Label計算判定1.Visible = False
        Label計算判定2.Visible = False
        Labelスラブ断面WS.Text = ""
        Labelスラブ断面Wh.Text = ""
        Labelスラブ断面短Wx.Text = ""
        Labelスラブ断面短M1.Text = ""
        Labelスラブ断面短M2.Text = ""
        Labelスラブ断面短M3.Text = ""
        Labelスラブ断面短M4.Text = ""
    End Sub

    ''' <summary>
    ''' The narrowest reset: only the four calculated and four design fields. Every field it clears
    ''' is also cleared by the other three methods.
    ''' </summary>
    Private Sub ClearスラブDesignResults()
        Labelスラブ断面計算1.Text = ""
        Labelスラブ断面計算2.Text = ""
        Labelスラブ断面計算3.Text = ""
        Labelスラブ断面計算4.Text = ""
        Textスラブ断面設計1.Text = ""
        Textスラブ断面設計2.Text = ""
        Textスラブ断面設計3.Text = ""
        Textスラブ断面設計4.Text = ""
    End Sub

    ''' <summary>
    ''' Clears from the long- and short-side moments onward: at values, calculated and design
    ''' fields, the WL, WS, Wh and Wx widths, and the judgement labels. The d inputs and j labels
    ''' are left unchanged.
    ''' </summary>
    Private Sub ClearスラブMomentOnward()
        Labelスラブ断面長M1.Text = ""
        Labelスラブ断面長M2.Text = ""
        Labelスラブ断面長M3.Text = ""
        Labelスラブ断面長M4.Text = ""
        Labelスラブ断面at1.Text = ""
        Labelスラブ断面at2.Text = ""
        Labelスラブ断面at3.Text = ""
        Labelスラブ断面at4.Text = ""
        Labelスラブ断面計算1.Text = ""
        Labelスラブ断面計算2.Text = ""
        Labelスラブ断面計算3.Text = ""
        Labelスラブ断面計算4.Text = ""
        Textスラブ断面設計1.Text = ""
        Textスラブ断面設計2.Text = ""
        Textスラブ断面設計3.Text = ""
        Textスラブ断面設計4.Text = ""
        Labelスラブ断面WL.Text = ""
        Labelスラブ断面長Wx1.Text = ""
        Labelスラブ断面長Wx2.Text = ""
        Labelスラブ断面長Wx3.Text = ""
        Labelスラブ断面長Wx4.Text = ""
        Label計算判定1.Visible = False
        Label計算判定2.Visible = False
        Labelスラブ断面WS.Text = ""
        Labelスラブ断面Wh.Text = ""
        Labelスラブ断面短Wx.Text = ""
        Labelスラブ断面短M1.Text = ""
        Labelスラブ断面短M2.Text = ""
        Labelスラブ断面短M3.Text = ""
        Labelスラブ断面短M4.Text = ""
    End Sub

    ''' <summary>
    ''' Same as ClearスラブMomentOnward, but it also clears the d1–d4 inputs and j1–j4 labels. Slab dimensions and
    ''' thickness are kept.
    ''' </summary>
    Private Sub ClearスラブDjAndMomentOnward()
        ' Within this file it is called only by the switch click handler, when スラブ断面Filling is
        ' False. It then wipes the d and j values as well as all moments and results.
        Textスラブ断面d1.Text = ""
        Textスラブ断面d2.Text = ""
        Textスラブ断面d3.Text = ""
        Textスラブ断面d4.Text = ""
        Labelスラブ断面j1.Text = ""
        Labelスラブ断面j2.Text = ""
        Labelスラブ断面j3.Text = ""
        Labelスラブ断面j4.Text = ""
        Labelスラブ断面長M1.Text = ""
        Labelスラブ断面長M2.Text = ""
        Labelスラブ断面長M3.Text = ""
        Labelスラブ断面長M4.Text = ""
        Labelスラブ断面at1.Text = ""
        Labelスラブ断面at2.Text = ""
        Labelスラブ断面at3.Text = ""
        Labelスラブ断面at4.Text = ""
        Labelスラブ断面計算1.Text = ""
        Labelスラブ断面計算2.Text = ""
        Labelスラブ断面計算3.Text = ""
        Labelスラブ断面計算4.Text = ""
        Textスラブ断面設計1.Text = ""
        Textスラブ断面設計2.Text = ""
        Textスラブ断面設計3.Text = ""
        Textスラブ断面設計4.Text = ""
        Labelスラブ断面WL.Text = ""
        Labelスラブ断面長Wx1.Text = ""
        Labelスラブ断面長Wx2.Text = ""
        Labelスラブ断面長Wx3.Text = ""
        Labelスラブ断面長Wx4.Text = ""
        Label計算判定1.Visible = False
        Label計算判定2.Visible = False
        Labelスラブ断面WS.Text = ""
        Labelスラブ断面Wh.Text = ""
        Labelスラブ断面短Wx.Text = ""
        Labelスラブ断面短M1.Text = ""
        Labelスラブ断面短M2.Text = ""
        Labelスラブ断面短M3.Text = ""
        Labelスラブ断面短M4.Text = ""
    End Sub
End Class
