' Keeps a form's panel in step with which of the ten radio buttons Radioスラブ条件1 to Radioスラブ条件10 is
' checked. A single CheckedChanged handler shared by all ten does the work in two passes: it first
' returns every control it touches to a base state (plain backgrounds, empty coefficient boxes,
' GroupBox26 and Buttonスラブ公式図表切替 disabled, full-width lines), then applies the checked radio's own
' settings. Radios 2, 3, 5 and 6 each have two layouts, and when ma6a is False the handler asks
' the user which one to use. ma6m carries that answer, so a run with ma6a True rebuilds the same
' layout without asking. spcd records the chosen radio as an index, and tmp_spcd2 makes the call
' after each full run return at once.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, the handler shows no method prompt and does not call ClearスラブAllResults.
    ''' </summary>
    Dim ma6a As Boolean
    ''' <summary>
    ''' Zero-based number of the checked radio, set by the handler: Radioスラブ条件N stores N − 1, so
    ''' Radioスラブ条件7 gives 6. No branch assigns it when no radio is checked, so it then keeps its
    ''' previous value.
    ''' </summary>
    Dim spcd As Integer
    ''' <summary>
    ''' Skip flag. The handler sets it to 1 at the end of every full run, and the next call clears
    ''' it to 0 and returns. When the check moves from one radio to another in the group, both raise
    ''' CheckedChanged, so only one of the pair rebuilds the panel.
    ''' </summary>
    Dim tmp_spcd2 As Integer
    ''' <summary>
    ''' Layout choice for radios 2, 3, 5 and 6. True selects the layout taken on a Yes answer and
    ''' False the one taken on No. The handler resets it to True only when ma6a is False, so with
    ''' ma6a True the last stored answer is reused without a prompt.
    ''' </summary>
    Dim ma6m As Boolean

    ''' <summary>
    ''' The branch is picked from each radio's Checked state, not from sender, so the result is the
    ''' same whichever radio raised the event. A branch that sets nothing for a control leaves it at
    ''' the reset value from the top of the method. A control that any branch changes must therefore
    ''' also be reset there, or it would keep the previous radio's state.
    ''' </summary>
    Private Sub Radioスラブ条件10_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radioスラブ条件10.CheckedChanged, Radioスラブ条件9.CheckedChanged, Radioスラブ条件7.CheckedChanged, Radioスラブ条件6.CheckedChanged, Radioスラブ条件5.CheckedChanged, Radioスラブ条件4.CheckedChanged, Radioスラブ条件3.CheckedChanged, Radioスラブ条件2.CheckedChanged, Radioスラブ条件1.CheckedChanged, Radioスラブ条件8.CheckedChanged
        ' Consumes the flag from the previous full run. Without this return the body, including
        ' any Yes/No prompt, would run a second time for the other radio of the pair.
        If tmp_spcd2 = 1 Then
            tmp_spcd2 = 0
            Exit Sub
        End If

        ' Clear every highlight first so that only the radio coloured in its own branch below
        ' stays highlighted.
        Radioスラブ条件1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件4.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件5.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件6.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件7.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件8.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件9.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radioスラブ条件10.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        ' Disabled by default. Only the No layouts of radios 2, 3, 5 and 6 turn it back on.
        GroupBox26.Enabled = False

        ' Empty all four coefficient boxes on every change so that values typed for the previous
        ' radio do not carry over to the new one.
        Text係数Mx1.Text = ""
        Text係数Mx2.Text = ""
        Text係数My1.Text = ""
        Text係数My2.Text = ""

        ' Restore the default captions. Radios 2, 3 and 6 may later overwrite Label係数My1 or
        ' Label係数My2. Radios 5 to 9 blank the Mx1 or My1 caption, and radio 9 blanks both.
        Label係数Mx1.Text = ma.ml.Υύ()
        Label係数Mx2.Text = ma.ml.Υώ()
        Label係数My1.Text = ma.ml.ΥЁ()
        Label係数My2.Text = ma.ml.ΥЂ()
        ' Both boxes are visible by default. Radios 5 to 9 hide the box whose caption they blank.
        Text係数Mx1.Visible = True
        Text係数My1.Visible = True
        Label168.Text = ma.ml.ΥЃ()
        ' Reset to the short-span layout when the prompt can be asked; only a No answer below
        ' changes it.
        If Not ma6a Then ma6m = True
        ' Labelスラブ断面短Wx is shown and the toggle button disabled by default. Radios 2, 3, 5 and 6
        ' re-enable the button, and their No layouts hide this label.
        Labelスラブ断面短Wx.Visible = True
        Buttonスラブ公式図表切替.Enabled = False

        ' Base line layout: LineShape44 and LineShape84 run the full width from x = 90 to x = 740.
        ' The vertical lines at x = 460 stop short of them (250–280 and 340–490), leaving 30-pixel
        ' gaps at each end. Radio 10 and every No layout keep this shape.
        LineShape44.StartPoint = New System.Drawing.Point(90, 220)
        LineShape44.EndPoint = New System.Drawing.Point(740, 220)
        LineShape88.StartPoint = New System.Drawing.Point(460, 250)
        LineShape88.EndPoint = New System.Drawing.Point(460, 280)
        LineShape84.StartPoint = New System.Drawing.Point(90, 310)
        LineShape84.EndPoint = New System.Drawing.Point(740, 310)
        LineShape56.StartPoint = New System.Drawing.Point(460, 340)
        LineShape56.EndPoint = New System.Drawing.Point(460, 490)

        ' Each branch highlights its radio in RGB (192, 255, 255), stores its index in spcd and
        ' sets Labelスラブ断面支持. Radios 1, 4, 7, 8 and 9 have one fixed layout: no prompt, the toggle
        ' button stays disabled, and ma6m is left unchanged.
        If Radioスラブ条件1.Checked Then
            Radioスラブ条件1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 0
            Labelスラブ断面支持.Text = ma.ml.ΥΑ()
            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False

            ' Joined layout: the horizontal lines stop at x = 460 and the vertical lines start on
            ' them, so the segments meet at (460, 220) and (460, 310). The same eight points recur
            ' in radios 1, 4, 7, 8 and 9 and in every Yes layout.
            LineShape44.StartPoint = New System.Drawing.Point(90, 220)
            LineShape44.EndPoint = New System.Drawing.Point(460, 220)
            LineShape88.StartPoint = New System.Drawing.Point(460, 220)
            LineShape88.EndPoint = New System.Drawing.Point(460, 280)
            LineShape84.StartPoint = New System.Drawing.Point(90, 310)
            LineShape84.EndPoint = New System.Drawing.Point(460, 310)
            LineShape56.StartPoint = New System.Drawing.Point(460, 310)
            LineShape56.EndPoint = New System.Drawing.Point(460, 490)


        ElseIf Radioスラブ条件2.Checked Then
            Radioスラブ条件2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 1
            Labelスラブ断面支持.Text = ma.ml.ΥΒ()
            ' The button is enabled only here and for radios 3, 5 and 6, which are the radios that
            ' have two layouts.
            Buttonスラブ公式図表切替.Enabled = True

            ' The prompt appears only when ma6a is False; otherwise the else branch rebuilds the
            ' layout from ma6m. A Yes answer keeps the True stored at the top of the method and No
            ' stores False, so both paths reach the same layout for the same answer.
            If Not ma6a Then
                Dim result3 As DialogResult = MessageBox.Show(ma.ml.ΥЇ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If result3 = System.Windows.Forms.DialogResult.Yes Then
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
                    ' Storing False here is what lets a later run with ma6a True choose this
                    ' layout again. The lines keep the full-width base layout.
                    ma6m = False
                    GroupBox26.Enabled = True
                    Label係数My1.Text = ma.ml.ΥЄ()
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = True
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = True
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            Else
                ' Replays the stored answer: ma6m True gives the Yes layout and False the No
                ' layout, with the same control settings as the prompt branch above.
                If ma6m Then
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
                    GroupBox26.Enabled = True
                    Label係数My1.Text = ma.ml.ΥЄ()
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = True
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = True
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            End If


        ElseIf Radioスラブ条件3.Checked Then
            ' Same two-layout pattern as radio 2, except that the No layout writes its caption to
            ' Label係数My2 instead of Label係数My1.
            Radioスラブ条件3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 2
            Labelスラブ断面支持.Text = ma.ml.ΥΓ()
            Buttonスラブ公式図表切替.Enabled = True
            If Not ma6a Then
                Dim result3 As DialogResult = MessageBox.Show(ma.ml.ΥЇ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If result3 = System.Windows.Forms.DialogResult.Yes Then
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
                    ma6m = False
                    GroupBox26.Enabled = True
                    Label係数My2.Text = ma.ml.ΥЄ()
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = True
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = True
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            Else
                If ma6m Then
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
                    GroupBox26.Enabled = True
                    Label係数My2.Text = ma.ml.ΥЄ()
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = True
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = True
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            End If

        ElseIf Radioスラブ条件4.Checked Then
            Radioスラブ条件4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 3
            Labelスラブ断面支持.Text = ma.ml.ΥΔ()
            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False

            LineShape44.StartPoint = New System.Drawing.Point(90, 220)
            LineShape44.EndPoint = New System.Drawing.Point(460, 220)
            LineShape88.StartPoint = New System.Drawing.Point(460, 220)
            LineShape88.EndPoint = New System.Drawing.Point(460, 280)
            LineShape84.StartPoint = New System.Drawing.Point(90, 310)
            LineShape84.EndPoint = New System.Drawing.Point(460, 310)
            LineShape56.StartPoint = New System.Drawing.Point(460, 310)
            LineShape56.EndPoint = New System.Drawing.Point(460, 490)

        ElseIf Radioスラブ条件5.Checked Then
            ' The Mx1 caption and box are removed before the prompt and stay removed in both
            ' layouts. The prompt text is ΥЈ rather than the ΥЇ used by radios 2 and 3, and the No
            ' layout keeps Labelスラブ断面長Wx1 hidden.
            Radioスラブ条件5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 4
            Labelスラブ断面支持.Text = ma.ml.ΥΕ()
            Label係数Mx1.Text = ""
            Text係数Mx1.Visible = False
            Buttonスラブ公式図表切替.Enabled = True
            If Not ma6a Then
                Dim result3 As DialogResult = MessageBox.Show(ma.ml.ΥЈ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If result3 = System.Windows.Forms.DialogResult.Yes Then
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
                    ma6m = False
                    GroupBox26.Enabled = True
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = False
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = True
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            Else
                If ma6m Then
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
                    GroupBox26.Enabled = True
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = False
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = True
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            End If


        ElseIf Radioスラブ条件6.Checked Then
            ' Mirrors radio 5 but removes My1 instead. Its No layout sets Label係数My2 from ΥІ and,
            ' unlike radio 5, shows Labelスラブ断面長Wx1 and hides Labelスラブ断面長Wx3.
            Radioスラブ条件6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 5
            Labelスラブ断面支持.Text = ma.ml.ΥΖ()
            Label係数My1.Text = ""
            Text係数My1.Visible = False
            Buttonスラブ公式図表切替.Enabled = True

            If Not ma6a Then
                Dim result3 As DialogResult = MessageBox.Show(ma.ml.ΥЈ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If result3 = System.Windows.Forms.DialogResult.Yes Then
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
                    ma6m = False
                    GroupBox26.Enabled = True
                    Label係数My2.Text = ma.ml.ΥІ()
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = True
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = False
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            Else
                If ma6m Then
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
                    GroupBox26.Enabled = True
                    Label係数My2.Text = ma.ml.ΥІ()
                    Label168.Text = ma.ml.ΥЅ()
                    Labelスラブ断面長Wx1.Visible = True
                    Labelスラブ断面長Wx2.Visible = True
                    Labelスラブ断面長Wx3.Visible = False
                    Labelスラブ断面長Wx4.Visible = True
                    Labelスラブ断面短Wx.Visible = False
                End If
            End If

        ElseIf Radioスラブ条件7.Checked Then
            ' Fixed joined layout with the Mx1 caption and box removed.
            Radioスラブ条件7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 6
            Labelスラブ断面支持.Text = ma.ml.ΥΗ()
            Label係数Mx1.Text = ""
            Text係数Mx1.Visible = False

            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False

            LineShape44.StartPoint = New System.Drawing.Point(90, 220)
            LineShape44.EndPoint = New System.Drawing.Point(460, 220)
            LineShape88.StartPoint = New System.Drawing.Point(460, 220)
            LineShape88.EndPoint = New System.Drawing.Point(460, 280)
            LineShape84.StartPoint = New System.Drawing.Point(90, 310)
            LineShape84.EndPoint = New System.Drawing.Point(460, 310)
            LineShape56.StartPoint = New System.Drawing.Point(460, 310)
            LineShape56.EndPoint = New System.Drawing.Point(460, 490)
            ' Shown last, after every control is set, so the panel is already in its final state
            ' while this modal box waits. Radio 8 ends the same way, and spcd is already set
            ' before the user sees the box.
            MessageBox.Show(ma.ml.ΥЉ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf Radioスラブ条件8.Checked Then
            ' Counterpart of radio 7 with My1 removed instead of Mx1.
            Radioスラブ条件8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 7
            Labelスラブ断面支持.Text = ma.ml.ΥΘ()
            Label係数My1.Text = ""
            Text係数My1.Visible = False

            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False

            LineShape44.StartPoint = New System.Drawing.Point(90, 220)
            LineShape44.EndPoint = New System.Drawing.Point(460, 220)
            LineShape88.StartPoint = New System.Drawing.Point(460, 220)
            LineShape88.EndPoint = New System.Drawing.Point(460, 280)
            LineShape84.StartPoint = New System.Drawing.Point(90, 310)
            LineShape84.EndPoint = New System.Drawing.Point(460, 310)
            LineShape56.StartPoint = New System.Drawing.Point(460, 310)
            LineShape56.EndPoint = New System.Drawing.Point(460, 490)
            MessageBox.Show(ma.ml.ΥЉ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        ElseIf Radioスラブ条件9.Checked Then
            ' Removes both the Mx1 and My1 captions and boxes. No prompt and no message follow.
            Radioスラブ条件9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 8
            Labelスラブ断面支持.Text = ma.ml.ΥΙ()
            Label係数Mx1.Text = ""
            Text係数Mx1.Visible = False
            Label係数My1.Text = ""
            Text係数My1.Visible = False

            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False

            LineShape44.StartPoint = New System.Drawing.Point(90, 220)
            LineShape44.EndPoint = New System.Drawing.Point(460, 220)
            LineShape88.StartPoint = New System.Drawing.Point(460, 220)
            LineShape88.EndPoint = New System.Drawing.Point(460, 280)
            LineShape84.StartPoint = New System.Drawing.Point(90, 310)
            LineShape84.EndPoint = New System.Drawing.Point(460, 310)
            LineShape56.StartPoint = New System.Drawing.Point(460, 310)
            LineShape56.EndPoint = New System.Drawing.Point(460, 490)

        ElseIf Radioスラブ条件10.Checked Then
            ' Keeps the base full-width lines while hiding Labelスラブ断面長Wx1, Wx3 and Wx4. Label168
            ' takes the ΥЅ text used by the No layouts, yet GroupBox26 and the toggle button stay
            ' disabled.
            Radioスラブ条件10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            spcd = 9
            Labelスラブ断面支持.Text = ma.ml.ΥΚ()
            Label168.Text = ma.ml.ΥЅ()

            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False
        End If

        ' Set on every full run, even when no radio matched, so the following call is always
        ' skipped.
        tmp_spcd2 = 1
        ' Called only after any prompt has been answered and ma6m stored, and after every control
        ' has its new state.
        If Not ma6a Then
            ClearスラブAllResults()
        End If

    End Sub

End Class
