' Recomputes a first-storey exterior wall load per unit floor area whenever any of the five finish
' radio buttons changes, then clears the totals and bearing-capacity fields that depend on it.
' Each finish has a fixed unit weight used in a perimeter-over-floor-area formula, except a finish
' whose caption matches the finish label, which takes the stored load from another label instead.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub Radio簡１階外壁_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio簡１階外壁1.CheckedChanged, Radio簡１階外壁2.CheckedChanged, Radio簡１階外壁3.CheckedChanged, Radio簡１階外壁4.CheckedChanged, Radio簡１階外壁5.CheckedChanged
        Dim unitWeight As Single = 0
        Dim storyHeight As Single = 0
        Dim wallLoad As Single = 0
        Dim shortSide As Single = 0
        Dim longSide As Single = 0
        Dim openingRatio As Single = 0

        If Radio簡１階外壁1.Checked Then
            ' A finish matching the label shows the stored load divided by 1000 and skips the area
            ' calculation entirely.
            If Radio簡１階外壁1.Text = Label簡易重量外壁仕上.Text Then
                Text簡１外荷重.Text = Format(Val(Label簡易重量外壁荷重１階.Text) / 1000, ma.ml.lmt)
                GoTo L0
            End If
            unitWeight = 1000
            Text簡１壁外壁単位.Text = ma.ml.nfw
        ElseIf Radio簡１階外壁2.Checked Then
            If Radio簡１階外壁2.Text = Label簡易重量外壁仕上.Text Then
                Text簡１外荷重.Text = Format(Val(Label簡易重量外壁荷重１階.Text) / 1000, ma.ml.lmt)
                GoTo L0
            End If
            unitWeight = 890
            Text簡１壁外壁単位.Text = ma.ml.nfx
        ElseIf Radio簡１階外壁3.Checked Then
            If Radio簡１階外壁3.Text = Label簡易重量外壁仕上.Text Then
                Text簡１外荷重.Text = Format(Val(Label簡易重量外壁荷重１階.Text) / 1000, ma.ml.lmt)
                GoTo L0
            End If
            unitWeight = 600
            Text簡１壁外壁単位.Text = ma.ml.nfy
        ElseIf Radio簡１階外壁4.Checked Then
            If Radio簡１階外壁4.Text = Label簡易重量外壁仕上.Text Then
                Text簡１外荷重.Text = Format(Val(Label簡易重量外壁荷重１階.Text) / 1000, ma.ml.lmt)
                GoTo L0
            End If
            unitWeight = 500
            Text簡１壁外壁単位.Text = ma.ml.nfz
        ElseIf Radio簡１階外壁5.Checked Then
            If Radio簡１階外壁5.Text = Label簡易重量外壁仕上.Text Then
                Text簡１外荷重.Text = Format(Val(Label簡易重量外壁荷重１階.Text) / 1000, ma.ml.lmt)
                GoTo L0
            End If
            unitWeight = 350
            Text簡１壁外壁単位.Text = ma.ml.nga
        End If
        openingRatio = Val(Text簡易重量外壁開口率.Text) / 100
        storyHeight = Val(Text簡易重量１階階高.Text)
        shortSide = Val(Text簡易重量１階短辺.Text)
        longSide = Val(Text簡易重量１階長辺.Text)
        ' Val yields 0 for empty or non-numeric text, so a missing side would divide by zero; the
        ' result is blanked instead.
        If shortSide * longSide = 0 Then
            Text簡１外荷重.Text = ""
            GoTo L0
        End If
        ' Perimeter wall area times unit weight, reduced by openings, over floor area: sides 6 and
        ' 8, height 3, 20% openings, weight 1000 give 1000*84*0.8/48 = 1400.
        wallLoad = unitWeight * ((shortSide * 2 * storyHeight) + (longSide * 2 * storyHeight)) * (1 - openingRatio) / (shortSide * longSide)
        ' Fix(x/10+0.99) rounds up unless the fraction is under 0.01: 1400 gives 1.40, 1401 gives
        ' 1.41.
        Text簡１外荷重.Text = Format(Fix(wallLoad / 10 + 0.99) / 100, ma.ml.lmt)
L0:
        If Check簡未計算.Checked Then
            Group簡１壁.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox95.BackColor = Color.FromArgb(230, 255, 230)
        End If
        ' Every path reaches here, so downstream sums are always cleared and must be recomputed.
        Text簡１壁荷重計.Text = ""
        Label簡１壁重量.Text = ""

        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""
    End Sub
End Class
