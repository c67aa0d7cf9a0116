' Two CheckedChanged handlers read the sender's Tag to react to the form's radio button groups.
' The first stores the tag in TatamiMai. With tag 0 it unlocks the X/Y length and increment text
' boxes and four buttons for manual sizing. With a positive tag it locks them, and for tags 1 to
' 13 it writes preset X and Y lengths as multiples of GRID, formatted with ml.җ. The second
' returns all nine radios of its group to the default control colour and tints only the one
' matching the sender's tag. Neither handler tests Checked, so each runs for the button being
' cleared as well as for the one being set.
Partial Public Class zokuseihensyu
    Inherits System.Windows.Forms.Form

    Private Sub Radio帖数_CheckedChanged(aa As Object, ab As System.EventArgs) Handles Radio帖数125.CheckedChanged, Radio帖数10h.CheckedChanged, Radio帖数10v.CheckedChanged, Radio帖数8.CheckedChanged, Radio帖数6h.CheckedChanged, Radio帖数6v.CheckedChanged, Radio帖数45.CheckedChanged, Radio帖数3h.CheckedChanged, Radio帖数3v.CheckedChanged, Radio帖数2.CheckedChanged, Radio帖数1h.CheckedChanged, Radio帖数1v.CheckedChanged, Radio帖数05.CheckedChanged, Radio帖数直.CheckedChanged
        ' TatamiMai is assigned before any branch, so it takes every tag, including a negative
        ' one, which leaves all the controls unchanged.
        TatamiMai = aa.Tag

        ' Tag 0 is the free-size choice: entry fields and buttons are unlocked, and whatever text
        ' they already hold is kept.
        If aa.Tag = 0 Then
            TextＸ方向長.Enabled = True
            TextＹ方向長.Enabled = True
            TextＸ方向増減.Enabled = True
            TextＹ方向増減.Enabled = True
            Button1.Enabled = True
            Button2.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
        ElseIf aa.Tag > 0 Then
            ' A positive tag locks manual entry so the preset sizes written below stay as set; a
            ' tag above 13 locks the controls without writing any size.
            TextＸ方向長.Enabled = False
            TextＹ方向長.Enabled = False
            TextＸ方向増減.Enabled = False
            TextＹ方向増減.Enabled = False
            Button1.Enabled = False
            Button2.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False

            ' Each axis goes up by two GRID units per step, and tags 2 to 13 pair each shape with
            ' its swap; for example, tag 2 gives X = GRID*2 and Y = GRID*4, and tag 3 reverses
            ' them, so with GRID 90, tag 12 writes X 900 and Y 720.
            If aa.Tag = 1 Then
                TextＸ方向長.Text = Format(GRID * 2, ml.җ)
                TextＹ方向長.Text = Format(GRID * 2, ml.җ)
            ElseIf aa.Tag = 2 Then
                TextＸ方向長.Text = Format(GRID * 2, ml.җ)
                TextＹ方向長.Text = Format(GRID * 4, ml.җ)
            ElseIf aa.Tag = 3 Then
                TextＸ方向長.Text = Format(GRID * 4, ml.җ)
                TextＹ方向長.Text = Format(GRID * 2, ml.җ)
            ElseIf aa.Tag = 4 Then
                TextＸ方向長.Text = Format(GRID * 4, ml.җ)
                TextＹ方向長.Text = Format(GRID * 4, ml.җ)
            ElseIf aa.Tag = 5 Then
                TextＸ方向長.Text = Format(GRID * 4, ml.җ)
                TextＹ方向長.Text = Format(GRID * 6, ml.җ)
            ElseIf aa.Tag = 6 Then
                TextＸ方向長.Text = Format(GRID * 6, ml.җ)
                TextＹ方向長.Text = Format(GRID * 4, ml.җ)
            ElseIf aa.Tag = 7 Then
                TextＸ方向長.Text = Format(GRID * 6, ml.җ)
                TextＹ方向長.Text = Format(GRID * 6, ml.җ)
            ElseIf aa.Tag = 8 Then
                TextＸ方向長.Text = Format(GRID * 6, ml.җ)
                TextＹ方向長.Text = Format(GRID * 8, ml.җ)
            ElseIf aa.Tag = 9 Then
                TextＸ方向長.Text = Format(GRID * 8, ml.җ)
                TextＹ方向長.Text = Format(GRID * 6, ml.җ)
            ElseIf aa.Tag = 10 Then
                TextＸ方向長.Text = Format(GRID * 8, ml.җ)
                TextＹ方向長.Text = Format(GRID * 8, ml.җ)
            ElseIf aa.Tag = 11 Then
                TextＸ方向長.Text = Format(GRID * 8, ml.җ)
                TextＹ方向長.Text = Format(GRID * 10, ml.җ)
            ElseIf aa.Tag = 12 Then
                TextＸ方向長.Text = Format(GRID * 10, ml.җ)
                TextＹ方向長.Text = Format(GRID * 8, ml.җ)
            ElseIf aa.Tag = 13 Then
                TextＸ方向長.Text = Format(GRID * 10, ml.җ)
                TextＹ方向長.Text = Format(GRID * 10, ml.җ)
            End If
        End If
    End Sub

    Private Sub Radio接金_CheckedChanged(aa As Object, ab As System.EventArgs) Handles Radio接金56.CheckedChanged, Radio接金065.CheckedChanged, Radio接金47.CheckedChanged, Radio接金10.CheckedChanged, Radio接金37.CheckedChanged, Radio接金14.CheckedChanged, Radio接金28.CheckedChanged, Radio接金16.CheckedChanged, Radio接金18.CheckedChanged
        ' All nine highlights are cleared first so that only the sender's match keeps a tint,
        ' whichever button raised the event.
        Radio接金065.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金10.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金14.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金16.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金18.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金28.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金37.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金47.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio接金56.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' Tags 1 to 9 map to the buttons in the order reset above, with a light cyan tint (RGB
        ' 192, 255, 255); a tag outside 1 to 9 leaves every button at the default colour.
        If aa.Tag = 1 Then
            Radio接金065.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 2 Then
            Radio接金10.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 3 Then
            Radio接金14.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 4 Then
            Radio接金16.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 5 Then
            Radio接金18.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 6 Then
            Radio接金28.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 7 Then
            Radio接金37.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 8 Then
            Radio接金47.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If aa.Tag = 9 Then
            ' The last case covers tag 9; no Else branch exists, so an unknown tag only clears.
            Radio接金56.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
    End Sub

End Class
