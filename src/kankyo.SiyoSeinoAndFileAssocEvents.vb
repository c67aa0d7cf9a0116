' Event handlers for the kankyo settings form keep its controls consistent while the user edits
' them, and they register or remove a file association for the running executable. Most radio
' groups follow one pattern: every button in the group is reset to the Control color, and the
' sender's Tag picks the one button that gets the highlight FromArgb(192, 255, 255). Every numeric
' text box shares a single KeyPress filter. The two association buttons write and delete keys
' under Registry.ClassesRoot, using strings taken from ml. Several handlers set Checked on other
' controls, which raises those controls' CheckedChanged handlers in turn, so the order of
' assignments inside a handler decides the final colors and enabled states.
Imports Microsoft.Win32

Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Highlights one button of the Radio仕様２Ｎ group. Tags 1 to 9 map in ascending order of the name
    ''' suffix: Tag 1 lights Radio仕様２Ｎ065, Tag 5 lights Radio仕様２Ｎ18 and Tag 9 lights Radio仕様２Ｎ56. A
    ''' Tag outside 1 to 9 leaves the whole group plain.
    ''' </summary>
    Private Sub Radio仕様２Ｎ56_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio仕様２Ｎ56.CheckedChanged, Radio仕様２Ｎ47.CheckedChanged, Radio仕様２Ｎ37.CheckedChanged, Radio仕様２Ｎ28.CheckedChanged, Radio仕様２Ｎ18.CheckedChanged, Radio仕様２Ｎ16.CheckedChanged, Radio仕様２Ｎ14.CheckedChanged, Radio仕様２Ｎ10.CheckedChanged, Radio仕様２Ｎ065.CheckedChanged
        ' All nine buttons are reset first, so at most one of them carries the highlight after the
        ' Select Case below.
        Radio仕様２Ｎ065.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ10.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ14.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ16.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ18.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ28.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ37.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ47.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio仕様２Ｎ56.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        ' The choice is made from sender.Tag, resolved late bound, and not from Checked, so the
        ' button that raised the event is highlighted whether it was turned on or off. A change of
        ' selection raises this handler for both buttons, so the color left on screen comes from
        ' the last of those calls.
        Select Case sender.Tag
            Case 1 : Radio仕様２Ｎ065.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : Radio仕様２Ｎ10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 3 : Radio仕様２Ｎ14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 4 : Radio仕様２Ｎ16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 5 : Radio仕様２Ｎ18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 6 : Radio仕様２Ｎ28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 7 : Radio仕様２Ｎ37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 8 : Radio仕様２Ｎ47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 9 : Radio仕様２Ｎ56.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' All six check boxes are recomputed on every call, whatever the sender, so each box's color
    ''' always matches its own Checked state: the highlight when checked, the Control color when
    ''' not.
    ''' </summary>
    Private Sub Check_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check仕様２有56超.CheckedChanged, Check仕様２有56.CheckedChanged, Check仕様２有47.CheckedChanged, Check仕様２有37.CheckedChanged, Check仕様２有28.CheckedChanged, Check仕様２有18.CheckedChanged
        ' A checked box shows ml.lnv as its caption and an unchecked box shows an empty
        ' caption, so the caption appears only while the option is on.
        If Check仕様２有18.Checked = True Then : Check仕様２有18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : Check仕様２有18.Text = ml.lnv : Else : Check仕様２有18.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control) : Check仕様２有18.Text = "" : End If
        If Check仕様２有28.Checked = True Then : Check仕様２有28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : Check仕様２有28.Text = ml.lnv : Else : Check仕様２有28.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control) : Check仕様２有28.Text = "" : End If
        If Check仕様２有37.Checked = True Then : Check仕様２有37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : Check仕様２有37.Text = ml.lnv : Else : Check仕様２有37.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control) : Check仕様２有37.Text = "" : End If
        If Check仕様２有47.Checked = True Then : Check仕様２有47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : Check仕様２有47.Text = ml.lnv : Else : Check仕様２有47.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control) : Check仕様２有47.Text = "" : End If
        If Check仕様２有56.Checked = True Then : Check仕様２有56.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : Check仕様２有56.Text = ml.lnv : Else : Check仕様２有56.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control) : Check仕様２有56.Text = "" : End If
        If Check仕様２有56超.Checked = True Then : Check仕様２有56超.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : Check仕様２有56超.Text = ml.lnv : Else : Check仕様２有56超.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control) : Check仕様２有56超.Text = "" : End If
    End Sub
    ''' <summary>
    ''' Uses the same reset-then-highlight pattern, but the Tag order runs against the name suffix:
    ''' Tag 1 lights Radio性能地域係数12, Tag 2 lights 10, Tag 3 lights 09, Tag 4 lights 08 and Tag 5
    ''' lights 07.
    ''' </summary>
    Private Sub Radio性能地域係数12_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio性能地域係数07.CheckedChanged, Radio性能地域係数08.CheckedChanged, Radio性能地域係数09.CheckedChanged, Radio性能地域係数10.CheckedChanged, Radio性能地域係数12.CheckedChanged
        Radio性能地域係数12.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能地域係数10.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能地域係数09.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能地域係数08.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能地域係数07.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1 : Radio性能地域係数12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : Radio性能地域係数10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 3 : Radio性能地域係数09.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 4 : Radio性能地域係数08.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 5 : Radio性能地域係数07.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' Turns the dependent Radio性能積雪10, 15 and 20 choices off or on to follow the Radio性能積雪一般 and
    ''' Radio性能積雪多雪 pair. Tag 1 disables GroupBox47 and clears all three choices. Tag 2 enables them
    ''' and selects Radio性能積雪10. Both buttons raise this handler when the pair switches, and each
    ''' case sets every affected property, so whichever call runs last leaves a complete state.
    ''' </summary>
    Private Sub Radio性能積雪多雪_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio性能積雪多雪.CheckedChanged, Radio性能積雪一般.CheckedChanged
        Radio性能積雪一般.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能積雪多雪.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1
                Radio性能積雪一般.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                GroupBox47.Enabled = False
                ' Clearing Checked raises Radio性能積雪10_CheckedChanged for each button that was on,
                ' and that handler highlights its sender by Tag. The color resets that follow must
                ' therefore stay after these assignments, or a cleared button could be left
                ' highlighted.
                Radio性能積雪10.Checked = False
                Radio性能積雪15.Checked = False
                Radio性能積雪20.Checked = False
                Radio性能積雪10.Enabled = False
                Radio性能積雪15.Enabled = False
                Radio性能積雪20.Enabled = False
                Radio性能積雪10.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
                Radio性能積雪15.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
                Radio性能積雪20.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
            Case 2
                Radio性能積雪多雪.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                GroupBox47.Enabled = True
                ' Radio性能積雪10 is always the selection after this case runs, which replaces any
                ' earlier choice of 15 or 20. If it was off, this assignment raises
                ' Radio性能積雪10_CheckedChanged, which gives it the highlight.
                Radio性能積雪10.Checked = True
                Radio性能積雪10.Enabled = True
                Radio性能積雪15.Enabled = True
                Radio性能積雪20.Enabled = True
                ' The highlight is applied again from the actual Checked states. This keeps the
                ' colors right even when the assignment above raised no event because Radio性能積雪10
                ' was already on.
                If Radio性能積雪10.Checked = True Then : Radio性能積雪10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : End If
                If Radio性能積雪15.Checked = True Then : Radio性能積雪15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : End If
                If Radio性能積雪20.Checked = True Then : Radio性能積雪20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)) : End If
        End Select
    End Sub
    ''' <summary>
    ''' Tags 1, 2 and 3 highlight Radio性能積雪10, 15 and 20 in that order. Radio性能積雪多雪_CheckedChanged
    ''' also sets these buttons' Checked from code, and that runs this handler too.
    ''' </summary>
    Private Sub Radio性能積雪10_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio性能積雪20.CheckedChanged, Radio性能積雪15.CheckedChanged, Radio性能積雪10.CheckedChanged
        Radio性能積雪10.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能積雪15.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能積雪20.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1 : Radio性能積雪10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : Radio性能積雪15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 3 : Radio性能積雪20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' Tags 1 to 9 highlight Radio性能風速30 up to Radio性能風速46 in ascending suffix order, with the
    ''' suffix rising by 2 per Tag: Tag 3 lights 34 and Tag 9 lights 46.
    ''' </summary>
    Private Sub Radio性能風速34_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio性能風速46.CheckedChanged, Radio性能風速44.CheckedChanged, Radio性能風速42.CheckedChanged, Radio性能風速40.CheckedChanged, Radio性能風速38.CheckedChanged, Radio性能風速36.CheckedChanged, Radio性能風速34.CheckedChanged, Radio性能風速32.CheckedChanged, Radio性能風速30.CheckedChanged
        Radio性能風速30.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速32.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速34.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速36.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速38.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速40.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速42.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速44.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能風速46.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1 : Radio性能風速30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : Radio性能風速32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 3 : Radio性能風速34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 4 : Radio性能風速36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 5 : Radio性能風速38.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 6 : Radio性能風速40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 7 : Radio性能風速42.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 8 : Radio性能風速44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 9 : Radio性能風速46.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' Unlike the other groups, this one reads Checked rather than Tag, so the highlight matches
    ''' whichever of the two buttons is on. With neither on, both stay plain; if both read as
    ''' checked, only Radio性能床倍率1 is lit.
    ''' </summary>
    Private Sub Radio性能床倍率2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio性能床倍率2.CheckedChanged, Radio性能床倍率1.CheckedChanged
        Radio性能床倍率1.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio性能床倍率2.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        If Radio性能床倍率1.Checked = True Then
            Radio性能床倍率1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ElseIf Radio性能床倍率2.Checked = True Then
            Radio性能床倍率2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
    End Sub
    ''' <summary>
    ''' Tags 1, 2 and 3 light Radio火打面積1, 2 and 3 respectively; any other Tag leaves all three
    ''' plain.
    ''' </summary>
    Private Sub Radio火打面積2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio火打面積3.CheckedChanged, Radio火打面積2.CheckedChanged, Radio火打面積1.CheckedChanged
        Radio火打面積1.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio火打面積2.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio火打面積3.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1 : Radio火打面積1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : Radio火打面積2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 3 : Radio火打面積3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' Radio準６１ and Radio準６２ form their own highlight group, answering Tags 1 and 2.
    ''' </summary>
    Private Sub Radio準６２_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio準６２.CheckedChanged, Radio準６１.CheckedChanged
        Radio準６１.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio準６２.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1 : Radio準６１.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : Radio準６２.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' This group answers Tags 3, 4 and 5, not 1 to 3: Tag 3 lights Radio準６３ and Tag 5 lights
    ''' Radio準６５. A button here with Tag 1 or 2 would reset the group and light nothing.
    ''' </summary>
    Private Sub Radio準６５_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio準６５.CheckedChanged, Radio準６４.CheckedChanged, Radio準６３.CheckedChanged
        Radio準６３.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio準６４.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio準６５.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 3 : Radio準６３.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 4 : Radio準６４.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 5 : Radio準６５.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' Works the same as Radio準６２_CheckedChanged, for the Radio準７１ and Radio準７２ pair with Tags 1
    ''' and 2.
    ''' </summary>
    Private Sub Radio準７２_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio準７２.CheckedChanged, Radio準７１.CheckedChanged
        Radio準７１.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio準７２.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1 : Radio準７１.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : Radio準７２.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' As in Radio準６５_CheckedChanged, the Tags start at 3: Tags 3, 4 and 5 light Radio準７３, ７４ and
    ''' ７５.
    ''' </summary>
    Private Sub Radio準７５_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio準７５.CheckedChanged, Radio準７４.CheckedChanged, Radio準７３.CheckedChanged
        Radio準７３.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio準７４.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Radio準７５.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 3 : Radio準７３.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 4 : Radio準７４.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 5 : Radio準７５.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' Tag 1 lights RadioDXFＣＡＤ一般 and Tag 2 lights RadioDXFＤＲＡＣＡＤ.
    ''' </summary>
    Private Sub RadioDXFＤＲＡＣＡＤ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDXFＤＲＡＣＡＤ.CheckedChanged, RadioDXFＣＡＤ一般.CheckedChanged
        RadioDXFＣＡＤ一般.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        RadioDXFＤＲＡＣＡＤ.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Select Case sender.Tag
            Case 1 : RadioDXFＣＡＤ一般.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Case 2 : RadioDXFＤＲＡＣＡＤ.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End Select
    End Sub
    ''' <summary>
    ''' One KeyPress filter serves every text box listed in Handles, so a change to the allowed
    ''' characters applies to all of them at once. Only typed characters pass through here; text
    ''' that is pasted in or assigned from code is not checked by this handler.
    ''' </summary>
    Private Sub Text制震分割_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text制震分割.KeyPress, Text制震幅.KeyPress, Text制震高.KeyPress, Text制震基点.KeyPress, Text作図誤差.KeyPress, Text吸着距離.KeyPress, Textグリッド寸法.KeyPress, Text表示座標.KeyPress, Text自動保存時間.KeyPress, Text静岡性能ばらつき.KeyPress, Text地震係数.KeyPress, Text多雪最深積雪.KeyPress, Text第３種地盤係数.KeyPress, Text第２種地盤係数.KeyPress, Text第１種地盤係数.KeyPress, Text新基準重い階床.KeyPress, Text新基準軽い階床.KeyPress, Text新基準重い屋根.KeyPress, Text新基準軽い屋根.KeyPress, Text旧基準一般床.KeyPress, Text旧基準重い屋根.KeyPress, Text旧基準軽い屋根.KeyPress, Text斜め壁誤差.KeyPress, Text準５倍率.KeyPress, Text準４倍率.KeyPress, Text準３倍率.KeyPress, Text準２倍率.KeyPress, Text準１倍率.KeyPress, Text階高平家.KeyPress, Text階高２階.KeyPress, Text階高１階.KeyPress, Text横架平家.KeyPress, Text横架２階.KeyPress, Text横架１階.KeyPress, Text天井平家.KeyPress, Text天井２階.KeyPress, Text天井１階.KeyPress, Text小窓高.KeyPress, Text腰窓中.KeyPress, Text腰窓大.KeyPress, Text掃出高.KeyPress, TextＤＸＦ筋かい高.KeyPress, TextＤＸＦ筋かい底辺.KeyPress, TextＤＸＦ柱幅.KeyPress, TextＤＸＦ文字制限.KeyPress
        ' Characters are compared by code value. Anything outside the range ml.kfb to ml.kfc
        ' is refused unless it equals ml.kfd or ml.kfe.
        If e.KeyChar < ml.kfb Or e.KeyChar > ml.kfc Then
            ' Setting e.Handled to True drops the character before the text box inserts it.
            ' Accepted characters fall through with Handled left False.
            If e.KeyChar <> ml.kfd And e.KeyChar <> ml.kfe Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' After a Yes/No prompt whose default button is No, writes a file association for the running
    ''' executable under Registry.ClassesRoot. Five keys are created: the extension key named by
    ''' ml.鳥龍鳥, the class key named InfoComName, the verb key, its command key and the icon key.
    ''' Writing to ClassesRoot can fail without sufficient rights. Any error jumps to ErrorHandler,
    ''' and keys written before the failure are left in place.
    ''' </summary>
    Private Sub Button関連付設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button関連付設定.Click
        If MessageBox.Show(ml.犬, ml.熊猫, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        ' The error trap is set only after the prompt, so answering No exits before any registry
        ' access.
        On Error GoTo ErrorHandler
        Dim AppEXEPATH, InfoComName, AppPath, InfoKey, strInfoKey, [MyClass], MyCommand As String
        strInfoKey = ml.鳥龍鳥 '登録する拡張子
        ' The command value is the executable path placed between ml.猫羊牛 and ml.猫羊犬. This
        ' whole string is what Windows runs for the verb.
        AppEXEPATH = ml.猫羊牛 & System.Windows.Forms.Application.ExecutablePath & ml.猫羊犬 '実行ファイルのパスを取得する
        ' InfoComName links the keys together: the extension key's default value names it, and
        ' every other key is created under it. Button関連付解除_Click must build it from the same
        ' ProductName and ml.熊馬犬 to find these keys again.
        InfoComName = System.Windows.Forms.Application.ProductName & ml.熊馬犬 'アプリケーションの情報を取得する
        [MyClass] = ml.鳥龍牛 'この関連付けの種類を示す名前
        InfoKey = ml.鳥龍馬 '登録する情報の種類
        MyCommand = ml.鳥龍犬 '動詞の表示名
        AppPath = System.Windows.Forms.Application.ExecutablePath '実行ファイルのパス
        Dim myIcon = 0 'デフォルトアイコンのインデックス番号
        'ルートキーを開く
        Dim regkey, cregkey As RegistryKey
        Dim regApro As RegistryKey
        Dim regApp, regOpen As RegistryKey
        With Registry.ClassesRoot
            '****************************************************
            '登録する情報を一つ一つ書き込む
            '****************************************************
            '拡張子と関連付ける
            regkey = .CreateSubKey(strInfoKey)    'キーを開く
            ' An empty name in SetValue writes the key's default value, which is where the lookup
            ' from extension to class reads it.
            regkey.SetValue("", InfoComName)    '値を設定する(拡張子キーの既定値)
            regkey.Close()                        'キーを閉じる

            'この関連付けの種類を示す名前と関連付ける
            regApro = .CreateSubKey(InfoComName)
            regApro.SetValue("", [MyClass])    '値を設定する(プログファイルのデフォルト値)
            regApro.Close()

            'この関連付けの種類に動詞を追加する
            regApp = .CreateSubKey(InfoComName & ml.猫豚熊 & InfoKey)    'キーを開く
            regApp.SetValue("", MyCommand)    '値を設定する
            regApp.Close()                        'キーを閉じる

            'このファイルの種類に対して動詞と実際に実行されるコマンドを関連付ける
            cregkey = .CreateSubKey(InfoComName & ml.猫豚熊 & InfoKey & ml.猫豚馬) 'キーを開く
            ' The command uses the wrapped AppEXEPATH, while the icon value below uses the bare
            ' AppPath.
            cregkey.SetValue("", AppEXEPATH)    'コマンドを設定する
            cregkey.Close()        '開いたキーを閉じる

            'この関連付けの種類のアイコンを設定する
            regOpen = .CreateSubKey(InfoComName & ml.馬鹿牛)
            ' The icon value is the executable path, then ml.馬鹿馬, then the index. With myIcon
            ' = 0 the value ends in "0", which selects the first icon in the executable.
            regOpen.SetValue("", AppPath & ml.馬鹿馬 & myIcon.ToString)
            regOpen.Close()
        End With
        ' This is reached only when all five keys were written without error.
        MessageBox.Show(ml.馬鹿猫, ml.桜, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' After a success both buttons are disabled, so neither registration nor removal can run
        ' again from this form instance unless other code enables them.
        Button関連付設定.Enabled = False '関連付設定ボタンを使用不可にする
        Button関連付解除.Enabled = False '関連付解除ボタンを使用不可にする
        Exit Sub
' Any runtime error during the writes lands here. The message does not say which key failed, and
' keys already written stay as they are.
ErrorHandler:
        MessageBox.Show(ml.馬鹿犬, ml.桜, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Removes the association by deleting the extension key and the whole class key tree, which
    ''' holds the verb, command and icon keys that Button関連付設定_Click wrote.
    ''' </summary>
    Private Sub Button関連付解除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button関連付解除.Click
        ' Both names are built exactly as in Button関連付設定_Click. If either side changes, removal
        ' deletes different keys from the ones that were registered.
        Dim strInfoKey As String = ml.鳥龍鳥 '登録する拡張子を設定する
        Dim InfoComName As String = System.Windows.Forms.Application.ProductName & ml.熊馬犬 'アプリケーションの情報を取得する
        If MessageBox.Show(ml.レ, ml.熊猫, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        On Error GoTo ErrorHandler
        ' DeleteSubKeyTree throws when the key does not exist, so running removal with no
        ' association registered ends in ErrorHandler. The extension key is deleted first; if the
        ' second delete fails, the class key remains.
        Registry.ClassesRoot.DeleteSubKeyTree(strInfoKey)
        Registry.ClassesRoot.DeleteSubKeyTree(InfoComName)
        MessageBox.Show(ml.レ狂, ml.桜, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Both buttons are disabled after a successful removal, the same as after registration.
        Button関連付設定.Enabled = False '関連付設定ボタンを使用不可にする
        Button関連付解除.Enabled = False '関連付解除ボタンを使用不可にする
        Exit Sub
ErrorHandler:
        MessageBox.Show(ml.レ獣, ml.桜, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Check特殊壁偏心率計算 and Check特殊壁充足率計算 each depend on Check特殊壁Ｎ値計算. Turning either of them on while
    ''' Check特殊壁Ｎ値計算 is off shows a message and turns it on.
    ''' </summary>
    Private Sub Check特殊壁偏心率計算_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check特殊壁偏心率計算.CheckedChanged
        If Check特殊壁偏心率計算.Checked = True Then
            If Check特殊壁Ｎ値計算.Checked = False Then
                MessageBox.Show(ml.壁, ml.桜, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' This raises Check特殊壁Ｎ値計算_CheckedChanged, which acts only when that box goes off,
                ' so the handlers do not call each other in a loop.
                Check特殊壁Ｎ値計算.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the reverse rule: turning Check特殊壁Ｎ値計算 off while either dependent box is on shows a
    ''' message and clears both dependents.
    ''' </summary>
    Private Sub Check特殊壁Ｎ値計算_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check特殊壁Ｎ値計算.CheckedChanged
        If Check特殊壁Ｎ値計算.Checked = False Then
            If Check特殊壁偏心率計算.Checked = True Or Check特殊壁充足率計算.Checked = True Then
                MessageBox.Show(ml.個, ml.桜, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Clearing these boxes raises their own handlers, which act only when a box turns
                ' on, so Check特殊壁Ｎ値計算 is not checked again from here.
                Check特殊壁偏心率計算.Checked = False
                Check特殊壁充足率計算.Checked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same rule as Check特殊壁偏心率計算_CheckedChanged, with its own message ml.戸.
    ''' </summary>
    Private Sub Check特殊壁充足率計算_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check特殊壁充足率計算.CheckedChanged
        If Check特殊壁充足率計算.Checked = True Then
            If Check特殊壁Ｎ値計算.Checked = False Then
                MessageBox.Show(ml.戸, ml.桜, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Check特殊壁Ｎ値計算.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Check保存方式変更 and Check保存方法変更 are never both on: turning the first on clears and disables the
    ''' second. Label23 is enabled only while Check保存方法変更 is checked.
    ''' </summary>
    Private Sub Check保存方式変更_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check保存方式変更.CheckedChanged
        If Check保存方式変更.Checked = True Then
            Check保存方法変更.Enabled = False
            ' If Check保存方法変更 was on, clearing it raises its handler, which also disables Label23.
            Check保存方法変更.Checked = False
            Label23.Enabled = False
        Else
            ' Only the check box is enabled again. It was cleared when Check保存方式変更 was turned on,
            ' so Label23 stays disabled until the user checks it again.
            Check保存方法変更.Enabled = True
            Label23.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Label23's Enabled state follows this box's Checked state on every change.
    ''' </summary>
    Private Sub Check保存方法変更_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check保存方法変更.CheckedChanged
        If Check保存方法変更.Checked = True Then
            Label23.Enabled = True
        Else
            Label23.Enabled = False
        End If
    End Sub
End Class
