' Draws per-segment wall values as red labels on the canvas, and switches the form between two
' foundation estimate modes when Check布基礎概算 changes. DrawKabetyoValues reads rows of
' mh.KabetyoData through CanvasGraphics, flipping, moving and rotating its transform for each
' label and undoing every change in reverse order. The checkbox handler empties the shared result
' boxes and enables one group of inputs while disabling the other. It also sets tooltips from ml
' strings by mh.Kaidate and mh.WKaidate, and in the checked state blanks the mh.Beta arrays. The
' copy button recomputes totals through SumJitairyokuWeights.
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws each wall segment's column 6 value at the segment's midpoint, turned to follow the
    ''' segment's angle. Columns 1 and 2 are the start X and Y, and columns 4 and 5 are the end X
    ''' and Y. CanvasGraphics must already be set.
    ''' </summary>
    Private Sub DrawKabetyoValues()
        Dim Space, Index, i, j As Integer
        Dim degree2, degree3, degree4 As Double

        Dim Kijun(4) As Integer
        Dim fo As Drawing.Font
        Dim sz As Integer
        Dim ssz As Single
        Dim angle, x1, y1, x01, y01 As Double
        Dim vv As Double
        ' Font size in world units; the default of 300 applies whenever mh.scaleFactor is 0.04 or
        ' less.
        Dim bsize As Integer = 300
        Dim b As Integer

        Dim iz As Integer
        Dim sf As New StringFormat
        Dim fore As SolidBrush
        Dim ptF As PointF

        Dim SO As SizeF
        Dim se As String = ""

        ' Above 0.04 the size shrinks in inverse proportion: at 0.08 it is Fix(300*0.04/0.08)=150,
        ' and at 20 it is Fix(0.6)=0, which Max lifts to 1 so the font is never zero-sized.
        If mh.scaleFactor > 0.04 Then
            bsize = Math.Max(1, Fix(bsize * 0.04 / mh.scaleFactor))
        End If

        fo = New Drawing.Font(ml.kty, bsize, FontStyle.Regular)
        fore = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))

        x1 = 0
        angle = 0

        ' Flips the Y axis so text comes out upright while segment Y values are negated below; the
        ' matching ScaleTransform after the loop cancels the flip.
        CanvasGraphics.ScaleTransform(1, -1)

        For iz = 0 To mh.KabetyoCount - 1

            ' Only rows whose column 0 equals mh.Kaisu are labelled; all other rows are skipped.
            If mh.KabetyoData(iz, 0) = mh.Kaisu Then
                ' Equal start and end Y means a horizontal segment, which needs no rotation.
                If mh.KabetyoData(iz, 2) = mh.KabetyoData(iz, 5) Then

                    ' Going through Val turns the text into a number and back, so "0120" is drawn
                    ' as "120" and non-numeric text as "0".
                    se = Val(mh.KabetyoData(iz, 6))
                    SO = CanvasGraphics.MeasureString(se, fo, 1000, sf)

                    ptF.X = (Val(mh.KabetyoData(iz, 1)) + Val(mh.KabetyoData(iz, 4))) / 2 - SO.Width / 2
                    ' Y is negated because of the flip; subtracting 50 and the text height keeps
                    ' the label 50 units clear of the segment instead of overlapping it.
                    ptF.Y = -Val(mh.KabetyoData(iz, 2)) - 50 - SO.Height
                    CanvasGraphics.DrawString(se, fo, fore, ptF.X, ptF.Y)
                ElseIf mh.KabetyoData(iz, 1) = mh.KabetyoData(iz, 4) Then

                    se = Val(mh.KabetyoData(iz, 6))
                    SO = CanvasGraphics.MeasureString(se, fo, 1000, sf)

                    ptF.X = Val(mh.KabetyoData(iz, 1))
                    ptF.Y = -(Val(mh.KabetyoData(iz, 2)) + Val(mh.KabetyoData(iz, 5))) / 2


                    ' Translating to the midpoint before rotating makes the rotation pivot there;
                    ' the draw offsets then centre the text along the segment and keep it 50 units
                    ' off the line.
                    CanvasGraphics.TranslateTransform(ptF.X, ptF.Y)
                    CanvasGraphics.RotateTransform(-90)
                    CanvasGraphics.DrawString(se, fo, fore, -SO.Width / 2, -SO.Height - 50)


                    ' Undone in reverse order of application; restoring the translation first
                    ' would leave the next segments drawn from a shifted origin.
                    CanvasGraphics.RotateTransform(90)
                    CanvasGraphics.TranslateTransform(-ptF.X, -ptF.Y)

                Else
                    ' Slope as rise over run; segments with equal X were sent to the previous
                    ' branch, so the run is not zero when the values compare equal.
                    degree2 = (Val(mh.KabetyoData(iz, 5)) - Val(mh.KabetyoData(iz, 2))) / (Val(mh.KabetyoData(iz, 4)) - Val(mh.KabetyoData(iz, 1)))

                    ' Atan returns an angle between -90 and 90 degrees in radians, so which end
                    ' counts as the start makes no difference.
                    degree2 = System.Math.Atan(degree2)

                    ' Converts to degrees truncated to one decimal: a slope of 2 gives 1.10715
                    ' rad, 634.349 tenths, Fix 634, so 63.4.
                    degree3 = Fix(degree2 * 1800 / System.Math.PI) / 10

                    ' Angles strictly between -90 and -45 are turned half a revolution: -60
                    ' becomes 120.
                    If degree3 < -45 And degree3 > -90 Then
                        degree3 = 180 + degree3
                    End If

                    se = Val(mh.KabetyoData(iz, 6))
                    SO = CanvasGraphics.MeasureString(se, fo, 1000, sf)

                    ptF.X = (Val(mh.KabetyoData(iz, 1)) + Val(mh.KabetyoData(iz, 4))) / 2
                    ptF.Y = -(Val(mh.KabetyoData(iz, 2)) + Val(mh.KabetyoData(iz, 5))) / 2

                    CanvasGraphics.TranslateTransform(ptF.X, ptF.Y)
                    ' The angle is negated to match the flipped Y axis.
                    CanvasGraphics.RotateTransform(-degree3)
                    CanvasGraphics.DrawString(se, fo, fore, -SO.Width / 2, -SO.Height - 50)
                    CanvasGraphics.RotateTransform(degree3)
                    CanvasGraphics.TranslateTransform(-ptF.X, -ptF.Y)

                End If

            End If

        Next

        ' Applying the same flip a second time restores the Y direction the caller had.
        CanvasGraphics.ScaleTransform(1, -1)
        fo.Dispose()
        fore.Dispose()
        sf.Dispose()


    End Sub

    ''' <summary>
    ''' Each state enables its own inputs, disables the other mode's, and blanks the other mode's
    ''' results, so the two modes never show figures at the same time.
    ''' </summary>
    Private Sub Check布基礎概算_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Check布基礎概算.CheckedChanged
        Dim i As Integer
        ' These boxes are emptied on every change, whichever way the box was ticked.
        Textベタ基礎外立長.Text = ""
        Textベタ基礎内立長.Text = ""
        Textベタ基礎面.Text = ""

        Text布基礎平家長.Text = ""
        Text布基礎２階長.Text = ""
        Text布基礎無し長.Text = ""

        Text地耐力上屋平家無.Text = ""
        Text地耐力上屋その他無.Text = ""

        Text地耐力上屋平家.Text = ""
        Text地耐力上屋その他.Text = ""
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""

        Text地耐力重量0.Text = ""
        Text地耐力重量計.Text = ""

        Text布地耐力平家均.Text = ""
        Text布地耐力平家重.Text = ""
        Text布地耐力平家長.Text = ""
        Text布必要地耐力平家.Text = ""

        Text布地耐力その他均.Text = ""
        Text布地耐力その他重.Text = ""
        Text布地耐力その他長.Text = ""
        Text布必要地耐力その他.Text = ""


        If Check布基礎概算.Checked = True Then
            Text布基礎合計重.BackColor = Color.FromArgb(192, 255, 255)
            Check布基礎概算.BackColor = Color.FromArgb(192, 255, 255)
            Groupベタ基礎概算.Enabled = False
            ベタ基礎ToolStripMenuItem.Enabled = False
            Label295.Text = ml.oen

            Label283.Enabled = True
            Label284.Enabled = True
            Label285.Enabled = True
            Label286.Enabled = True
            Label287.Enabled = True
            Label288.Enabled = True
            Text布地耐力平家均.Enabled = True
            Text布地耐力平家重.Enabled = True
            Text布地耐力平家長.Enabled = True
            Text布必要地耐力平家.Enabled = True
            ' The その他 inputs open when either count is above zero; the unchecked branch disables
            ' them unconditionally.
            If mh.Kaidate > 0 Or mh.WKaidate > 0 Then
                Text布地耐力その他均.Enabled = True
                Text布地耐力その他重.Enabled = True
                Text布地耐力その他長.Enabled = True
                Text布必要地耐力その他.Enabled = True
            End If
            Button布地耐力算定.Enabled = True

            Groupベタ基礎.Enabled = False
            Group布基礎重量.Enabled = True

            ' The radio buttons are only touched when WorkSentakuSyile is 13, and then stay usable
            ' only while Kaisu is 1.
            If mh.WorkSentakuSyile = 13 Then
                If mh.Kaisu = 1 Then
                    RadioButton選択.Enabled = True
                    RadioButton選択2.Enabled = True
                Else
                    RadioButton選択.Enabled = False
                    RadioButton選択2.Enabled = False
                End If

            End If
            ' With Or, the first matching test wins: Kaidate 0 with WKaidate 2 takes this branch
            ' and leaves the その他 boxes with empty tooltips; if neither value is 0, 1 or 2, no
            ' tooltip changes.
            If mh.Kaidate = 0 Or mh.WKaidate = 0 Then
                ToolTip1.SetToolTip(Text布地耐力平家均, ml.oeo)
                ToolTip1.SetToolTip(Text布地耐力その他均, "")
                ToolTip1.SetToolTip(Text布地耐力平家重, ml.oep)
                ToolTip1.SetToolTip(Text布地耐力その他重, "")
                ToolTip1.SetToolTip(Text布地耐力平家長, ml.oeq)
                ToolTip1.SetToolTip(Text布地耐力その他長, "")
                ToolTip1.SetToolTip(Text布必要地耐力平家, ml.oer)
                ToolTip1.SetToolTip(Text布必要地耐力その他, "")
                ToolTip1.SetToolTip(Text地耐力重量1, ml.oes)

                ' ToolTip2 receives exactly the same texts as ToolTip1, so both providers stay in
                ' step.
                ToolTip2.SetToolTip(Text布地耐力平家均, ml.oeo)
                ToolTip2.SetToolTip(Text布地耐力その他均, "")
                ToolTip2.SetToolTip(Text布地耐力平家重, ml.oep)
                ToolTip2.SetToolTip(Text布地耐力その他重, "")
                ToolTip2.SetToolTip(Text布地耐力平家長, ml.oeq)
                ToolTip2.SetToolTip(Text布地耐力その他長, "")
                ToolTip2.SetToolTip(Text布必要地耐力平家, ml.oer)
                ToolTip2.SetToolTip(Text布必要地耐力その他, "")
                ToolTip2.SetToolTip(Text地耐力重量1, ml.oes)

            ElseIf mh.Kaidate = 1 Or mh.WKaidate = 1 Then
                ToolTip1.SetToolTip(Text布地耐力平家均, ml.oeo)
                ToolTip1.SetToolTip(Text布地耐力その他均, ml.oet)
                ToolTip1.SetToolTip(Text布地耐力平家重, ml.oep)
                ToolTip1.SetToolTip(Text布地耐力その他重, ml.oeu)
                ToolTip1.SetToolTip(Text布地耐力平家長, ml.oeq)
                ToolTip1.SetToolTip(Text布地耐力その他長, ml.oev)
                ToolTip1.SetToolTip(Text布必要地耐力平家, ml.oer)
                ToolTip1.SetToolTip(Text布必要地耐力その他, ml.oew)
                ToolTip1.SetToolTip(Text地耐力重量1, ml.oex)

                ToolTip2.SetToolTip(Text布地耐力平家均, ml.oeo)
                ToolTip2.SetToolTip(Text布地耐力その他均, ml.oet)
                ToolTip2.SetToolTip(Text布地耐力平家重, ml.oep)
                ToolTip2.SetToolTip(Text布地耐力その他重, ml.oeu)
                ToolTip2.SetToolTip(Text布地耐力平家長, ml.oeq)
                ToolTip2.SetToolTip(Text布地耐力その他長, ml.oev)
                ToolTip2.SetToolTip(Text布必要地耐力平家, ml.oer)
                ToolTip2.SetToolTip(Text布必要地耐力その他, ml.oew)
                ToolTip2.SetToolTip(Text地耐力重量1, ml.oex)
            ElseIf mh.Kaidate = 2 Or mh.WKaidate = 2 Then
                ToolTip1.SetToolTip(Text布地耐力平家均, ml.oeo)
                ToolTip1.SetToolTip(Text布地耐力その他均, ml.oey)
                ToolTip1.SetToolTip(Text布地耐力平家重, ml.oep)
                ToolTip1.SetToolTip(Text布地耐力その他重, ml.oez)
                ToolTip1.SetToolTip(Text布地耐力平家長, ml.oeq)
                ToolTip1.SetToolTip(Text布地耐力その他長, ml.oev)
                ToolTip1.SetToolTip(Text布必要地耐力平家, ml.oer)
                ToolTip1.SetToolTip(Text布必要地耐力その他, ml.oew)
                ToolTip1.SetToolTip(Text地耐力重量1, ml.oex)

                ToolTip2.SetToolTip(Text布地耐力平家均, ml.oeo)
                ToolTip2.SetToolTip(Text布地耐力その他均, ml.oey)
                ToolTip2.SetToolTip(Text布地耐力平家重, ml.oep)
                ToolTip2.SetToolTip(Text布地耐力その他重, ml.oez)
                ToolTip2.SetToolTip(Text布地耐力平家長, ml.oeq)
                ToolTip2.SetToolTip(Text布地耐力その他長, ml.oev)
                ToolTip2.SetToolTip(Text布必要地耐力平家, ml.oer)
                ToolTip2.SetToolTip(Text布必要地耐力その他, ml.oew)
                ToolTip2.SetToolTip(Text地耐力重量1, ml.oex)
            End If
            ' Val of blank text is 0, so an empty total also gets the pale green highlight;
            ' Text布基礎合計重 is not cleared at the top of this handler and keeps its earlier value
            ' here.
            If Check未計算.Checked = True Then
                If Val(Text布基礎合計重.Text) = 0 Then
                    Group布基礎重量.BackColor = Color.FromArgb(230, 255, 230)
                Else
                    Group布基礎重量.BackColor = Color.FromKnownColor(KnownColor.Control)
                End If
            End If
            Groupベタ基礎.BackColor = Color.FromKnownColor(KnownColor.Control)
            Textベタ基礎外立重.Text = ""
            Textベタ基礎外立重下.Text = ""
            Textベタ基礎内立重.Text = ""
            Textベタ基礎重.Text = ""
            Textベタ基礎合計重量.Text = ""
            Textベタ基礎採用重量.Text = ""
            Textベタ基礎立上り重量計.Text = ""

            ' Every element in these index ranges is set to "", 2680 entries in all, so each array
            ' must be at least this large or the loops throw.
            For i = 0 To 79
                mh.Beta水平荷重(i) = ""
            Next
            For i = 0 To 9
                For j As Integer = 0 To 29
                    mh.Beta接地圧(i, j) = ""
                Next
            Next
            For i = 0 To 9
                For j As Integer = 0 To 69
                    mh.Betaスラブ(i, j) = ""
                Next
            Next
            For i = 0 To 9
                For j As Integer = 0 To 89
                    mh.Beta基礎梁(i, j) = ""
                Next
            Next
            For i = 0 To 9
                For j As Integer = 0 To 69
                    mh.Beta人通口(i, j) = ""
                Next
            Next

        Else
            Text布基礎合計重.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check布基礎概算.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupベタ基礎概算.Enabled = True
            ベタ基礎ToolStripMenuItem.Enabled = True
            Label295.Text = ml.ofa

            Label283.Enabled = False
            Label284.Enabled = False
            Label285.Enabled = False
            Label286.Enabled = False
            Label287.Enabled = False
            Label288.Enabled = False
            Text布地耐力平家均.Enabled = False
            Text布地耐力平家重.Enabled = False
            Text布地耐力平家長.Enabled = False
            Text布必要地耐力平家.Enabled = False

            Text布地耐力その他均.Enabled = False
            Text布地耐力その他重.Enabled = False
            Text布地耐力その他長.Enabled = False
            Text布必要地耐力その他.Enabled = False

            Button布地耐力算定.Enabled = False

            Groupベタ基礎.Enabled = True
            Group布基礎重量.Enabled = False
            If mh.WorkSentakuSyile = 13 Then
                RadioButton選択.Enabled = False
                RadioButton選択2.Enabled = False
            End If
            ' Same first-match rule as the checked branch; levels 1 and 2 share the ml.ofc
            ' tooltip.
            If mh.Kaidate = 0 Or mh.WKaidate = 0 Then
                ToolTip1.SetToolTip(Text地耐力重量1, ml.ofb)

                ToolTip2.SetToolTip(Text地耐力重量1, ml.ofb)
            ElseIf mh.Kaidate = 1 Or mh.WKaidate = 1 Then
                ToolTip1.SetToolTip(Text地耐力重量1, ml.ofc)

                ToolTip2.SetToolTip(Text地耐力重量1, ml.ofc)
            ElseIf mh.Kaidate = 2 Or mh.WKaidate = 2 Then
                ToolTip1.SetToolTip(Text地耐力重量1, ml.ofc)

                ToolTip2.SetToolTip(Text地耐力重量1, ml.ofc)
            End If
            ' Mirrors the check above using Textベタ基礎採用重量, which the checked branch empties, so
            ' after re-enabling this mode the group starts highlighted.
            If Check未計算.Checked = True Then
                If Val(Textベタ基礎採用重量.Text) = 0 Then
                    Groupベタ基礎.BackColor = Color.FromArgb(230, 255, 230)
                Else
                    Groupベタ基礎.BackColor = Color.FromKnownColor(KnownColor.Control)
                End If
            End If

            Group布基礎重量.BackColor = Color.FromKnownColor(KnownColor.Control)

            ' Blanks the strip-side weights so no figures from that mode remain after switching.
            Text布基礎平家重.Text = ""
            Text布基礎２階重.Text = ""
            Text布基礎無し重.Text = ""
            Text布基礎合計重.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Runs SumJitairyokuWeights before the highlight on GroupBox67 is cleared.
    ''' </summary>
    Private Sub Button地耐力重量複写_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button地耐力重量複写.Click
        Call SumJitairyokuWeights()
        ' Control is the default face colour, the same reset value the checkbox handler uses for
        ' its group boxes.
        GroupBox67.BackColor = Color.FromKnownColor(KnownColor.Control)

    End Sub


End Class
