' Blanks a fixed set of result labels and text boxes on the maincad form and returns six 小径 labels
' to the system window background. It reads nothing and computes nothing, so every other result
' field on the form keeps its current text. The assignments do not depend on each other and can
' run in any order. A field added to the form is not cleared unless a line for it is added here.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Reaches every control through the My.Forms.maincad default instance, so it acts on the same
    ''' form object the rest of the program reaches through My.Forms. If that instance has not been
    ''' created yet, the first access creates it. The routine has no parameters or return value, and
    ''' calling it twice in a row leaves the same state.
    ''' </summary>
    Public Sub 柱負担検討4()
        ' Per-floor values come in １階/２階 pairs, so a new floor-specific field usually needs both
        ' of its lines added here.
        My.Forms.maincad.Label柱負担外壁荷重１階.Text = ""
        My.Forms.maincad.Label柱負担外壁荷重２階.Text = ""
        My.Forms.maincad.Label柱負担壁断熱荷重１階.Text = ""
        My.Forms.maincad.Label柱負担壁断熱荷重２階.Text = ""
        My.Forms.maincad.Label柱負担開口部荷重１階.Text = ""
        My.Forms.maincad.Label柱負担開口部荷重２階.Text = ""
        My.Forms.maincad.Label柱負担内壁荷重１階.Text = ""
        My.Forms.maincad.Label柱負担内壁荷重２階.Text = ""
        My.Forms.maincad.Text柱負担２階壁量.Text = ""
        My.Forms.maincad.Text柱負担１階壁量.Text = ""
        My.Forms.maincad.Label柱負担１階壁量2.Text = ""
        My.Forms.maincad.Label柱負担２階Ai.Text = ""
        My.Forms.maincad.Label柱負担１階Ai.Text = ""
        My.Forms.maincad.Label柱負担２階建物高.Text = ""

        ' The 一般元重量 group also has a 平屋 label besides the two floor labels, so three lines cover
        ' it.
        My.Forms.maincad.Label一般元重量２階.Text = ""
        My.Forms.maincad.Label一般元重量１階.Text = ""
        My.Forms.maincad.Label一般元重量平屋.Text = ""
        My.Forms.maincad.Label柱負担２階屋根.Text = ""
        My.Forms.maincad.Label柱負担２階壁.Text = ""
        My.Forms.maincad.Label柱負担２階床.Text = ""
        My.Forms.maincad.Label柱負担１階壁.Text = ""
        My.Forms.maincad.Label柱負担１階下屋根.Text = ""
        My.Forms.maincad.Label柱負担２階支荷重.Text = ""
        My.Forms.maincad.Label柱負担１階支荷重.Text = ""
        My.Forms.maincad.Label柱負担柱２階屋根.Text = ""
        My.Forms.maincad.Label柱負担柱２階壁.Text = ""
        My.Forms.maincad.Label柱負担柱２階床.Text = ""
        My.Forms.maincad.Label柱負担柱１階壁.Text = ""
        My.Forms.maincad.Label柱負担柱２階支荷重.Text = ""
        My.Forms.maincad.Label柱負担柱１階支荷重.Text = ""
        ' The dc and dcl fields are named with a Text prefix, unlike the Label-prefixed
        ' neighbours, and are cleared the same way through their Text property.
        My.Forms.maincad.Text柱負担１階dcl.Text = ""
        My.Forms.maincad.Text柱負担２階dcl.Text = ""
        My.Forms.maincad.Text柱負担１階dc.Text = ""
        My.Forms.maincad.Text柱負担２階dc.Text = ""
        ' The １径 fields hold one value per floor. The ２径 fields below repeat each quantity with
        ' suffixes 1 to 3, for example l52701 to l52703, so a change to one suffix usually needs
        ' the matching change to all three and to both floors.
        My.Forms.maincad.Label柱負担１径１階外周.Text = ""
        My.Forms.maincad.Label柱負担１径２階外周.Text = ""
        My.Forms.maincad.Label柱負担１径１階内部.Text = ""
        My.Forms.maincad.Label柱負担１径２階内部.Text = ""
        My.Forms.maincad.Label柱負担１径１階下外周.Text = ""
        My.Forms.maincad.Label柱負担１径１階下内部.Text = ""
        My.Forms.maincad.Label柱負担１径１階横架材簡.Text = ""
        My.Forms.maincad.Label柱負担１径２階横架材簡.Text = ""
        My.Forms.maincad.Label柱負担１径１階l5270.Text = ""
        My.Forms.maincad.Label柱負担１径２階l5270.Text = ""
        My.Forms.maincad.Label柱負担１径１階l866.Text = ""
        My.Forms.maincad.Label柱負担１径２階l866.Text = ""
        My.Forms.maincad.Label柱負担１径１階WdAe.Text = ""
        My.Forms.maincad.Label柱負担１径２階WdAe.Text = ""
        My.Forms.maincad.Label柱負担１径１階座屈.Text = ""
        My.Forms.maincad.Label柱負担１径２階座屈.Text = ""
        My.Forms.maincad.Label柱負担１径１階細長比.Text = ""
        My.Forms.maincad.Label柱負担１径２階細長比.Text = ""

        My.Forms.maincad.Label柱負担２径１階小径1.Text = ""
        My.Forms.maincad.Label柱負担２径１階小径2.Text = ""
        My.Forms.maincad.Label柱負担２径１階小径3.Text = ""
        My.Forms.maincad.Label柱負担２径２階小径1.Text = ""
        My.Forms.maincad.Label柱負担２径２階小径2.Text = ""
        My.Forms.maincad.Label柱負担２径２階小径3.Text = ""
        My.Forms.maincad.Label柱負担２径１階l52701.Text = ""
        My.Forms.maincad.Label柱負担２径１階l8661.Text = ""
        My.Forms.maincad.Label柱負担２径１階WdAe1.Text = ""
        My.Forms.maincad.Label柱負担２径１階座屈1.Text = ""
        My.Forms.maincad.Label柱負担２径１階細長比1.Text = ""
        My.Forms.maincad.Label柱負担２径１階l52702.Text = ""
        My.Forms.maincad.Label柱負担２径１階l8662.Text = ""
        My.Forms.maincad.Label柱負担２径１階WdAe2.Text = ""
        My.Forms.maincad.Label柱負担２径１階座屈2.Text = ""
        My.Forms.maincad.Label柱負担２径１階細長比2.Text = ""
        My.Forms.maincad.Label柱負担２径１階l52703.Text = ""
        My.Forms.maincad.Label柱負担２径１階l8663.Text = ""
        My.Forms.maincad.Label柱負担２径１階WdAe3.Text = ""
        My.Forms.maincad.Label柱負担２径１階座屈3.Text = ""
        My.Forms.maincad.Label柱負担２径１階細長比3.Text = ""
        My.Forms.maincad.Label柱負担２径２階l52701.Text = ""
        My.Forms.maincad.Label柱負担２径２階l8661.Text = ""
        My.Forms.maincad.Label柱負担２径２階WdAe1.Text = ""
        My.Forms.maincad.Label柱負担２径２階座屈1.Text = ""
        My.Forms.maincad.Label柱負担２径２階細長比1.Text = ""
        My.Forms.maincad.Label柱負担２径２階l52702.Text = ""
        My.Forms.maincad.Label柱負担２径２階l8662.Text = ""
        My.Forms.maincad.Label柱負担２径２階WdAe2.Text = ""
        My.Forms.maincad.Label柱負担２径２階座屈2.Text = ""
        My.Forms.maincad.Label柱負担２径２階細長比2.Text = ""
        My.Forms.maincad.Label柱負担２径２階l52703.Text = ""
        My.Forms.maincad.Label柱負担２径２階l8663.Text = ""
        My.Forms.maincad.Label柱負担２径２階WdAe3.Text = ""
        My.Forms.maincad.Label柱負担２径２階座屈3.Text = ""
        My.Forms.maincad.Label柱負担２径２階細長比3.Text = ""

        ' Only the six 小径 labels get their background reset, and their text was cleared above.
        ' Window is a system colour, so the restored shade follows the user's desktop theme rather
        ' than a fixed RGB value.
        My.Forms.maincad.Label柱負担２径２階小径1.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        My.Forms.maincad.Label柱負担２径２階小径2.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        My.Forms.maincad.Label柱負担２径２階小径3.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        My.Forms.maincad.Label柱負担２径１階小径1.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        My.Forms.maincad.Label柱負担２径１階小径2.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        My.Forms.maincad.Label柱負担２径１階小径3.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        ' The two 地震 labels are cleared last, after the background resets. Their place in the
        ' sequence does not matter to the result.
        My.Forms.maincad.Label地震２階.Text = ""
        My.Forms.maincad.Label地震１階.Text = ""

    End Sub

End Module
End Namespace
