' Two click handlers keep the form's floor radio pair and its view radio group in step with shared
' state. The floor handler marks the clicked button with Popup style, then uses KekkaFormChk to
' decide between redrawing the sheet for that floor through KaiHyoji and adjusting which view
' radios are enabled before ShowKabeBaiHyojiView runs. The view handler sets KabeBaiHyoji from the
' clicked button's Tag and refreshes the view. Both handlers end by moving focus to PictureBox1.
Imports System.Math
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tag 0 belongs to Radio１階 and Tag 1 to Radio２階. Both styles are reset first, so only the
    ''' clicked button ends up with Popup.
    ''' </summary>
    Private Sub Radio階_Click(sender As System.Object, e As System.EventArgs) Handles Radio２階.Click, Radio１階.Click
        Radio１階.FlatStyle = FlatStyle.Standard
        Radio２階.FlatStyle = FlatStyle.Standard

        If sender.Tag = 0 Then Radio１階.FlatStyle = FlatStyle.Popup
        If sender.Tag = 1 Then Radio２階.FlatStyle = FlatStyle.Popup

        '表示フォーム
        If KekkaFormChk = 0 Then
            Select Case sender.Tag
                Case 0
                    ' The rest of this case runs only while the button is checked. Otherwise the
                    ' handler returns before PictureBox1 gets focus.
                    If Radio１階.Checked = False Then Exit Sub
                    ' The scroll position is reset to its origin so the redrawn sheet starts at
                    ' its top-left corner.
                    Panel1.HorizontalScroll.Value = 0
                    Panel1.VerticalScroll.Value = 0
                    KaiHyoji = 0
                    DrawSetugoKekkaSheet()
                    ' Case 0 shows the button only when Kaidate is 1, and Case 1 always hides it.
                    ' When Kaidate is not 1, Case 0 leaves its visibility as it was.
                    If Kaidate = 1 Then
                        Button２階からの補正.Visible = True
                    End If
                Case 1
                    If Radio２階.Checked = False Then Exit Sub
                    Panel1.HorizontalScroll.Value = 0
                    Panel1.VerticalScroll.Value = 0
                    KaiHyoji = 1
                    DrawSetugoKekkaSheet()
                    Button２階からの補正.Visible = False
            End Select

        ElseIf KekkaFormChk = 1 Then
            Select Case sender.Tag
                Case 0 '１階


                    If Radio１階.Checked = False Then Exit Sub
                    ' When Radio火打梁 is selected but HiutiUMU(1) is 0, the selection falls back to
                    ' Radio耐力壁線 with KabeBaiHyoji 0. This happens before the next line disables
                    ' Radio火打梁.
                    If Radio火打梁.Checked = True And HiutiUMU(1) = 0 Then
                        Radio耐力壁線.Checked = True
                        Radio耐力壁線.FlatStyle = FlatStyle.Popup
                        Radio火打梁.Checked = False
                        Radio火打梁.FlatStyle = FlatStyle.Standard
                        KabeBaiHyoji = 0
                    End If
                    If HiutiUMU(1) = 0 Then Radio火打梁.Enabled = False Else Radio火打梁.Enabled = True
                    If Kaidate = 0 Then Radio胴差柱.Enabled = False Else Radio胴差柱.Enabled = True

                Case 1 '２階

                    If Radio２階.Checked = False Then Exit Sub
                    If HiutiUMU(2) = 0 Then Radio火打梁.Enabled = False Else Radio火打梁.Enabled = True
                    If Radio火打梁.Checked = True And HiutiUMU(2) = 0 Then
                        Radio耐力壁線.Checked = True
                        Radio耐力壁線.FlatStyle = FlatStyle.Popup
                        Radio火打梁.Checked = False
                        Radio火打梁.FlatStyle = FlatStyle.Standard
                        KabeBaiHyoji = 0
                    End If
                    ' On this floor Radio胴差柱 is always disabled. If it was selected, the view
                    ' falls back to Radio耐力壁線.
                    Radio胴差柱.Enabled = False
                    If Radio胴差柱.Checked = True Then
                        Radio胴差柱.Checked = False
                        Radio耐力壁線.Checked = True
                        Radio胴差柱.FlatStyle = FlatStyle.Standard
                        Radio耐力壁線.FlatStyle = FlatStyle.Popup
                        KabeBaiHyoji = 0
                    End If

            End Select
            ' The view is refreshed after the fallbacks, so any reset of KabeBaiHyoji to 0 is
            ' drawn here.
            ShowKabeBaiHyojiView()
        End If
        PictureBox1.Select()
    End Sub
    Private Sub Radio表示_Click(sender As System.Object, e As System.EventArgs) Handles Radio胴差柱.Click, Radio火打梁.Click, Radio床倍率.Click, Radio耐力壁線.Click
        Radio耐力壁線.FlatStyle = FlatStyle.Standard
        Radio火打梁.FlatStyle = FlatStyle.Standard
        Radio床倍率.FlatStyle = FlatStyle.Standard
        Radio胴差柱.FlatStyle = FlatStyle.Standard
        ' Button計算 is enabled again only for Tag 1. It therefore stays enabled only while the
        ' Radio火打梁 view is shown, and stays disabled after an early exit.
        Button計算.Enabled = False

        Select Case sender.Tag
            Case 0
                If Radio耐力壁線.Checked = False Then Exit Sub
                Radio耐力壁線.FlatStyle = FlatStyle.Popup
                KabeBaiHyoji = 0
            Case 1
                If Radio火打梁.Checked = False Then Exit Sub
                Radio火打梁.FlatStyle = FlatStyle.Popup
                KabeBaiHyoji = 1
                Button計算.Enabled = True
            Case 2
                If Radio床倍率.Checked = False Then Exit Sub
                Radio床倍率.FlatStyle = FlatStyle.Popup
                KabeBaiHyoji = 2
            Case 3
                If Radio胴差柱.Checked = False Then Exit Sub
                Radio胴差柱.FlatStyle = FlatStyle.Popup
                KabeBaiHyoji = 3
        End Select
        ' For example, clicking a checked Radio床倍率 (Tag 2) sets KabeBaiHyoji to 2 before this
        ' refresh.
        ShowKabeBaiHyojiView()
        PictureBox1.Select()
    End Sub

End Class
