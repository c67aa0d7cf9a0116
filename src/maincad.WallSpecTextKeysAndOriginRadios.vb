' Handles keyboard input, origin selection and the opening of the special wall-spec panel on the
' main CAD form. Arrow and Enter handlers move focus around a grid of three element boxes and
' three rate boxes, and they skip the third row whenever it is disabled. The rate boxes, and a
' long list of other numeric boxes, drop characters outside an allowed set. The four origin radios
' store a corner code in SinGenten, then renumber lines and redraw the screen. The special-spec
' buttons pick one row of KabeYoso, copy its columns into the panel's controls, lock the menus,
' toolbar and tabs, and show the panel.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Dim FillingWallSpecFields As Boolean
    ''' <summary>
    ''' Zero-based row of KabeYoso for the special-spec button last clicked: the button's property
    ''' value minus one, so a button whose value is 1 selects row 0. It is declared Object and
    ''' receives the late-bound result of CallByName.
    ''' </summary>
    Dim TokusyuKabeIndex As Object
    ''' <summary>
    ''' File number taken from FreeFile for the memo read in Button特殊仕様_Click; it is opened and
    ''' closed within that one read.
    ''' </summary>
    Dim FileNo4 As Integer


    ''' <summary>
    ''' Up and Down move focus around the three rate boxes as a cycle: Down goes 1→2, and Up from
    ''' box 1 goes to box 3, or to box 2 when box 3 is disabled.
    ''' </summary>
    Private Sub Text壁仕倍率１_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text壁仕倍率１.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                If Text壁仕倍率３.Enabled = True Then
                    Text壁仕倍率３.Focus()
                Else
                    Text壁仕倍率２.Focus()
                End If
                ' Setting Handled stops the textbox from also acting on the arrow key after focus
                ' has already moved.
                e.Handled = True
            ' Left and Right have empty cases, so Handled stays False and the textbox moves its
            ' caret as usual.
            Case Keys.Left
            Case Keys.Right
            Case Keys.Down
                Text壁仕倍率２.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Middle rate box of the cycle. Down wraps to box 1 when box 3 is disabled, which happens when
    ''' a brace type is set in column 7 of KabeYoso.
    ''' </summary>
    Private Sub Text壁仕倍率２_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text壁仕倍率２.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text壁仕倍率１.Focus()
                e.Handled = True
            Case Keys.Left
            Case Keys.Right
            Case Keys.Down
                If Text壁仕倍率３.Enabled = True Then
                    Text壁仕倍率３.Focus()
                Else
                    Text壁仕倍率１.Focus()
                End If
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Box 3 is only reachable while enabled. Its Down wraps to box 1 and its Up returns to box 2.
    ''' </summary>
    Private Sub Text壁仕倍率３_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text壁仕倍率３.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text壁仕倍率２.Focus()
                e.Handled = True
            Case Keys.Left
            Case Keys.Right
            Case Keys.Down
                Text壁仕倍率１.Focus()
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' The element boxes use the same Up and Down cycle as the rate boxes, including the skip of
    ''' row 3 when it is disabled.
    ''' </summary>
    Private Sub Text壁仕要素１_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text壁仕要素１.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                If Text壁仕要素３.Enabled = True Then
                    Text壁仕要素３.Focus()
                Else
                    Text壁仕要素２.Focus()
                End If
                e.Handled = True
            Case Keys.Left
            Case Keys.Right
            Case Keys.Down
                Text壁仕要素２.Focus()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Enter goes from an element box to the rate box in the same row. Element boxes accept any
    ''' character because they have no filter.
    ''' </summary>
    Private Sub Text壁仕要素１_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text壁仕要素１.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.Text壁仕倍率１.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the next row's element box. Other keys go through the same filter that the
    ''' shared numeric handler uses.
    ''' </summary>
    Private Sub Text壁仕倍率１_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text壁仕倍率１.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.Text壁仕要素２.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ml.kfb() Or _
                e.KeyChar > ml.kfc() Then
            If e.KeyChar = ml.kfd() Then
            ElseIf e.KeyChar = ml.kfe() Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Text壁仕要素２_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text壁仕要素２.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Text壁仕要素１.Focus()
                e.Handled = True
            Case Keys.Left
            Case Keys.Right
            Case Keys.Down
                If Text壁仕要素３.Enabled = True Then
                    Text壁仕要素３.Focus()
                Else
                    Text壁仕要素１.Focus()
                End If
                e.Handled = True
        End Select
    End Sub



    ''' <summary>
    ''' Enter moves on to the rate box of row 2, which continues the element→rate→next element walk.
    ''' </summary>
    Private Sub Text壁仕要素２_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text壁仕要素２.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.Text壁仕倍率２.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to row 3's element box only when it is enabled. Otherwise it wraps back to row 1,
    ''' so the walk never lands on a disabled control.
    ''' </summary>
    Private Sub Text壁仕倍率２_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text壁仕倍率２.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            If Text壁仕要素３.Enabled = True Then
                Text壁仕要素３.Focus()
            Else
                Text壁仕要素１.Focus()
            End If
            e.Handled = True
        ElseIf e.KeyChar < ml.kfb() Or _
                e.KeyChar > ml.kfc() Then
            If e.KeyChar = ml.kfd() Then
            ElseIf e.KeyChar = ml.kfe() Then
            Else
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Row 3's element box wraps Down to row 1 and goes Up to row 2. It receives keys only while
    ''' enabled.
    ''' </summary>
    Private Sub Text壁仕要素３_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text壁仕要素３.KeyDown

        Select Case e.KeyCode
            Case Keys.Up
                Text壁仕要素２.Focus()
                e.Handled = True
            Case Keys.Left
            Case Keys.Right
            Case Keys.Down
                Text壁仕要素１.Focus()
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' Enter from row 3's element box moves to row 3's rate box.
    ''' </summary>
    Private Sub Text壁仕要素３_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text壁仕要素３.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.Text壁仕倍率３.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter wraps from the last rate box back to the first element box, which closes the Enter
    ''' cycle of all six boxes.
    ''' </summary>
    Private Sub Text壁仕倍率３_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text壁仕倍率３.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.Text壁仕要素１.Focus()
            e.Handled = True
        ElseIf e.KeyChar < ml.kfb() Or _
                e.KeyChar > ml.kfc() Then
            If e.KeyChar = ml.kfd() Then
            ElseIf e.KeyChar = ml.kfe() Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared character filter for many numeric inputs across the form. It applies the same
    ''' range-and-exception test as the rate boxes.
    ''' </summary>
    Private Sub Label壁仕倍率４_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
            Textばらつき.KeyPress, Text地震地域係数.KeyPress, Text３種地盤.KeyPress, Text２種地盤.KeyPress, Text１種地盤.KeyPress, _
            Text単位グリッド.KeyPress, Text100.KeyPress, Text200.KeyPress, Text300.KeyPress, Text303.KeyPress, Text203.KeyPress, _
            Text103.KeyPress, Text302.KeyPress, Text301.KeyPress, Text201.KeyPress, Text202.KeyPress, Text102.KeyPress, _
            Text101.KeyPress, Text特壁倍率.KeyPress, _
            Text布基礎合計重.KeyPress, Text布基礎無し重.KeyPress, Text布基礎２階重.KeyPress, Text布基礎平家重.KeyPress, _
            Text布基礎無し長.KeyPress, Text布基礎単位重.KeyPress, Text布基礎２階長.KeyPress, Text布基礎平家長.KeyPress, _
            Text布基礎ベース巾.KeyPress, Text布基礎立壁高2.KeyPress, Text布基礎立壁高1.KeyPress, Text布基礎立壁厚.KeyPress, _
            Text布基礎土コン重.KeyPress, Text布基礎コン重.KeyPress, _
            Textベタ基礎内立高.KeyPress, Textベタ基礎外立高.KeyPress, Textベタ基礎内立重.KeyPress, Textベタ基礎面.KeyPress, _
            Textベタ基礎厚.KeyPress, Textベタ基礎内立厚.KeyPress, Textベタ基礎外立厚.KeyPress, Textベタ基礎コン重.KeyPress, _
            Textベタ基礎内立長.KeyPress, Textベタ基礎外立長.KeyPress, Textベタ基礎採用重量.KeyPress, Textベタ基礎重.KeyPress, _
            Textベタ基礎外立重.KeyPress, _
            Text床仕上重量33.KeyPress, Text床仕上重量32.KeyPress, Text床仕上重量31.KeyPress, Text床採用重量3.KeyPress, _
            Text床積載荷重3.KeyPress, Text床重量3.KeyPress, Text床面積3.KeyPress, Text内壁採用重量3.KeyPress, _
            Text内壁仕上重量33.KeyPress, Text内壁仕上重量32.KeyPress, Text内壁仕上重量31.KeyPress, Text内壁開口率3.KeyPress, _
            Text内壁長3.KeyPress, Text内壁重量3.KeyPress, Text内壁面積3.KeyPress, Text外壁採用重量3.KeyPress, _
            Text外壁仕上重量33.KeyPress, Text外壁仕上重量32.KeyPress, Text外壁仕上重量31.KeyPress, Text外壁開口率3.KeyPress, _
            Text外壁長3.KeyPress, Text外壁重量3.KeyPress, Text外壁面積3.KeyPress, _
            Textバル採用重量2.KeyPress, Textバル積載2.KeyPress, Textバル荷重2.KeyPress, Textバル重量2.KeyPress, Textバル面積2.KeyPress, _
            Text床仕上重量23.KeyPress, Text床仕上重量22.KeyPress, Text床仕上重量21.KeyPress, Text床採用重量2.KeyPress, _
            Text床積載荷重2.KeyPress, Text床重量2.KeyPress, Text床面積2.KeyPress, Text内壁採用重量2.KeyPress, _
            Text内壁仕上重量23.KeyPress, Text内壁仕上重量22.KeyPress, Text内壁仕上重量21.KeyPress, Text内壁開口率2.KeyPress, _
            Text内壁長2.KeyPress, Text内壁重量2.KeyPress, Text内壁面積2.KeyPress, Text外壁採用重量2.KeyPress, _
            Text外壁仕上重量23.KeyPress, Text外壁仕上重量22.KeyPress, Text外壁仕上重量21.KeyPress, Text外壁開口率2.KeyPress, _
            Text外壁長2.KeyPress, Text外壁重量2.KeyPress, Text外壁面積2.KeyPress, _
            Textバル採用重量1.KeyPress, Textバル積載1.KeyPress, Textバル荷重1.KeyPress, Textバル重量1.KeyPress, Textバル面積1.KeyPress, _
            Text床仕上重量13.KeyPress, Text床仕上重量12.KeyPress, Text床仕上重量11.KeyPress, Text床採用重量1.KeyPress, _
            Text床積載荷重1.KeyPress, Text床重量1.KeyPress, Text床面積1.KeyPress, Text内壁採用重量1.KeyPress, _
            Text内壁仕上重量13.KeyPress, Text内壁仕上重量12.KeyPress, Text内壁仕上重量11.KeyPress, Text内壁開口率1.KeyPress, _
            Text内壁長1.KeyPress, Text内壁重量1.KeyPress, Text内壁面積1.KeyPress, Text外壁採用重量1.KeyPress, _
            Text外壁仕上重量13.KeyPress, Text外壁仕上重量12.KeyPress, Text外壁仕上重量11.KeyPress, Text外壁開口率1.KeyPress, _
            Text外壁長1.KeyPress, Text外壁重量1.KeyPress, Text外壁面積1.KeyPress, _
            Text布必要地耐力その他.KeyPress, Text布必要地耐力平家.KeyPress, Text布地耐力その他長.KeyPress, Text布地耐力平家長.KeyPress, _
            Text布地耐力その他重.KeyPress, Text布地耐力平家重.KeyPress, Text布地耐力その他均.KeyPress, Text布地耐力平家均.KeyPress, _
            Text地耐力その他.KeyPress, Text地耐力平家.KeyPress, Text地耐力床面3.KeyPress, Text地耐力床面2.KeyPress, _
            Text地耐力床面1.KeyPress, Text地耐力重量計.KeyPress, Text地耐力重量0.KeyPress, Text地耐力重量3.KeyPress, _
            Text地耐力重量2.KeyPress, Text地耐力重量1.KeyPress, Text地耐力階高３階.KeyPress, Text地耐力階高２階.KeyPress, _
            Text地耐力階高１階.KeyPress
        ' Set before the filter runs, so any key press in these boxes raises GaiyoSetteiCHK,
        ' including a press whose character is then rejected.
        GaiyoSetteiCHK = True
        If e.KeyChar < ml.kfb() Or _
               e.KeyChar > ml.kfc() Then
            If e.KeyChar = ml.kfd() Then
            ElseIf e.KeyChar = ml.kfe() Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the radio that becomes checked and for the one that becomes
    ''' unchecked, so one switch can run this handler more than once. Each run gives the same result
    ''' because it resets all four colors and then highlights whichever radio is checked.
    ''' </summary>
    Private Sub Radio原点左下_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio原点左上.CheckedChanged, Radio原点左下.CheckedChanged, Radio原点右上.CheckedChanged, Radio原点右下.CheckedChanged
        Cursor.Current = Cursors.WaitCursor

        Me.Radio原点左下.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.Radio原点左上.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.Radio原点右下.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.Radio原点右上.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ' Corner codes stored in SinGenten: lower-left 0, upper-left 1, upper-right 2, lower-right
        ' 3. If no radio is checked, SinGenten keeps its previous value.
        If Me.Radio原点左下.Checked = True Then
            SinGenten = 0
            Me.Radio原点左下.BackColor = Color.FromArgb(192, 255, 255)
        ElseIf Me.Radio原点左上.Checked = True Then
            SinGenten = 1
            Me.Radio原点左上.BackColor = Color.FromArgb(192, 255, 255)
        ElseIf Me.Radio原点右上.Checked = True Then
            SinGenten = 2
            Me.Radio原点右上.BackColor = Color.FromArgb(192, 255, 255)
        ElseIf Me.Radio原点右下.Checked = True Then
            SinGenten = 3
            Me.Radio原点右下.BackColor = Color.FromArgb(192, 255, 255)
        End If
        ' These calls come after SinGenten is assigned, so the renumbering and the redraw run with
        ' the newly chosen corner.
        RenumberSinLines()
        GamenSaihyoji()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' One handler serves all twenty buttons. The sender's property named by ml.kff() is read
    ''' late-bound, and its value, 1 to 20, picks both the KabeYoso row and the label text.
    ''' </summary>
    Private Sub Button特殊仕様_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button特殊仕倍Ａ.Click, Button特殊仕倍Ｂ.Click, Button特殊仕倍Ｃ.Click, Button特殊仕倍Ｄ.Click, Button特殊仕倍Ｅ.Click, Button特殊仕倍Ｆ.Click, Button特殊仕倍Ｇ.Click, Button特殊仕倍Ｈ.Click, Button特殊仕倍Ｉ.Click, Button特殊仕倍Ｊ.Click, Button特殊仕倍Ｋ.Click, Button特殊仕倍Ｌ.Click, Button特殊仕倍Ｍ.Click, Button特殊仕倍Ｎ.Click, Button特殊仕倍Ｏ.Click, Button特殊仕倍Ｐ.Click, Button特殊仕倍Ｑ.Click, Button特殊仕倍Ｒ.Click, Button特殊仕倍Ｓ.Click, Button特殊仕倍Ｔ.Click

        Dim Temp() As Object
        ' Example: a button whose property returns 5 gives row 4 and the label text from ml.pat().
        ' A value outside 1 to 20 leaves the label text unchanged.
        TokusyuKabeIndex = CallByName(sender, ml.kff(), CallType.Get) - 1
        If CallByName(sender, ml.kff(), CallType.Get) = 1 Then
            Label特殊壁仕様.Text = ml.pap()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 2 Then
            Label特殊壁仕様.Text = ml.paq()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 3 Then
            Label特殊壁仕様.Text = ml.par()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 4 Then
            Label特殊壁仕様.Text = ml.pas()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 5 Then
            Label特殊壁仕様.Text = ml.pat()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 6 Then
            Label特殊壁仕様.Text = ml.pau()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 7 Then
            Label特殊壁仕様.Text = ml.pav()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 8 Then
            Label特殊壁仕様.Text = ml.paw()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 9 Then
            Label特殊壁仕様.Text = ml.pax()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 10 Then
            Label特殊壁仕様.Text = ml.pay()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 11 Then
            Label特殊壁仕様.Text = ml.paz()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 12 Then
            Label特殊壁仕様.Text = ml.pba()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 13 Then
            Label特殊壁仕様.Text = ml.pbb()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 14 Then
            Label特殊壁仕様.Text = ml.pbc()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 15 Then
            Label特殊壁仕様.Text = ml.pbd()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 16 Then
            Label特殊壁仕様.Text = ml.pbe()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 17 Then
            Label特殊壁仕様.Text = ml.pbf()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 18 Then
            Label特殊壁仕様.Text = ml.pbg()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 19 Then
            Label特殊壁仕様.Text = ml.pbh()
        End If
        If CallByName(sender, ml.kff(), CallType.Get) = 20 Then
            Label特殊壁仕様.Text = ml.pbi()
        End If
        ' All fields are cleared first, so a column that is skipped below, such as a rate of zero
        ' or less, shows blank and not the value of the previously opened slot.
        Text壁仕要素１.Text = ""
        Text壁仕要素２.Text = ""
        Text壁仕要素３.Text = ""
        Text壁仕倍率１.Text = ""
        Text壁仕倍率２.Text = ""
        Text壁仕倍率３.Text = ""
        Label壁仕倍率４.Text = ""
        Label壁仕倍率計.Text = ""
        TextＮ値倍率１.Text = ""
        TextＮ値倍率２.Text = ""
        TextＮ値倍率３.Text = ""
        LabelＮ値倍率計.Text = ""
        Text壁仕メモ.Text = ""
        CheckＮ値用倍率.Checked = False
        ' The path does not depend on TokusyuKabeIndex, so every slot gets the same memo text. The memo stays
        ' blank when the file is missing.
        If Dir(KihonFolder & ml.pan()) <> "" Then
            ' FileGet fills the two-element Object array from the binary file, and the memo text
            ' is taken from element 1.
            ReDim Temp(1)
            FileNo4 = FreeFile()
            FileOpen(FileNo4, KihonFolder & ml.pan(), OpenMode.Binary, OpenAccess.Read)
            FileGet(FileNo4, Temp)
            FileClose(FileNo4)
            Text壁仕メモ.Text = Temp(1)
        End If

        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' The menus, toolbar and tab control are locked before the panel is shown, so the rest of
        ' the form can't be used while a slot is being edited.
        ToolStrip1.Enabled = False
        TabControl1.Enabled = False


        ' FillingWallSpecFields is True only while the fields are being filled from KabeYoso. It is cleared before
        ' the panel is shown.
        FillingWallSpecFields = True
        ' Columns 0 to 2 of the selected row hold the three element texts and are copied
        ' unchanged.
        Text壁仕要素１.Text = KabeYoso(TokusyuKabeIndex, 0)
        Text壁仕要素２.Text = KabeYoso(TokusyuKabeIndex, 1)
        Text壁仕要素３.Text = KabeYoso(TokusyuKabeIndex, 2)
        ' Rates in columns 3 to 5 are shown with the ml.kfa() format only when they are greater
        ' than zero. Zero or a negative rate leaves its box blank.
        If KabeYoso(TokusyuKabeIndex, 3) > 0 Then
            Text壁仕倍率１.Text = Format(KabeYoso(TokusyuKabeIndex, 3), ml.kfa())
        End If
        If KabeYoso(TokusyuKabeIndex, 4) > 0 Then
            Text壁仕倍率２.Text = Format(KabeYoso(TokusyuKabeIndex, 4), ml.kfa())
        End If
        If KabeYoso(TokusyuKabeIndex, 5) > 0 Then
            Text壁仕倍率３.Text = Format(KabeYoso(TokusyuKabeIndex, 5), ml.kfa())
        End If

        Check高壁倍率.Enabled = True
        ' Column 14 equal to 1 checks the tall-wall option. Any other value unchecks it.
        If KabeYoso(TokusyuKabeIndex, 14) = 1 Then
            Check高壁倍率.Checked = True
        Else
            Check高壁倍率.Checked = False
        End If

        ' With Radio枠組壁工法 checked, the N-value rates are disabled and cleared, and column 9 of the
        ' row is written back as 0. This changes the stored data as well as the display.
        If Radio枠組壁工法.Checked = True Then
            CheckＮ値用倍率.Checked = False
            TextＮ値倍率１.Enabled = False
            TextＮ値倍率２.Enabled = False
            TextＮ値倍率３.Enabled = False
            LabelＮ値倍率計.Enabled = False
            Label336.Enabled = False
            TextＮ値倍率１.Text = ""
            TextＮ値倍率２.Text = ""
            TextＮ値倍率３.Text = ""
            LabelＮ値倍率計.Text = ""
            KabeYoso(TokusyuKabeIndex, 9) = 0
        Else
            ' Otherwise column 9 equal to 1 enables the N-value boxes and fills them from columns
            ' 10 to 12. As with the wall rates, a value of zero or less stays blank.
            If KabeYoso(TokusyuKabeIndex, 9) = 1 Then
                CheckＮ値用倍率.Checked = True
                TextＮ値倍率１.Enabled = True
                TextＮ値倍率２.Enabled = True
                TextＮ値倍率３.Enabled = True
                LabelＮ値倍率計.Enabled = True
                Label336.Enabled = True
                If KabeYoso(TokusyuKabeIndex, 10) > 0 Then
                    TextＮ値倍率１.Text = Format(KabeYoso(TokusyuKabeIndex, 10), ml.kfa())
                End If
                If KabeYoso(TokusyuKabeIndex, 11) > 0 Then
                    TextＮ値倍率２.Text = Format(KabeYoso(TokusyuKabeIndex, 11), ml.kfa())
                End If
                If KabeYoso(TokusyuKabeIndex, 12) > 0 Then
                    TextＮ値倍率３.Text = Format(KabeYoso(TokusyuKabeIndex, 12), ml.kfa())
                End If
            Else
                CheckＮ値用倍率.Checked = False
                TextＮ値倍率１.Enabled = False
                TextＮ値倍率２.Enabled = False
                TextＮ値倍率３.Enabled = False
                LabelＮ値倍率計.Enabled = False
                Label336.Enabled = False
                TextＮ値倍率１.Text = ""
                TextＮ値倍率２.Text = ""
                TextＮ値倍率３.Text = ""
                LabelＮ値倍率計.Text = ""
            End If
        End If

        ' Column 7 is handled last because a brace type overrides row 3: it clears and disables
        ' the third element, rate and N-value boxes even if values were loaded into them above.
        If Val(KabeYoso(TokusyuKabeIndex, 7)) > 0 Then
            Check筋かい切替.Checked = True
            Check筋かい切替.BackColor = Color.FromArgb(192, 255, 255)
            GroupBox55.Enabled = True
            Label壁仕倍率４.Enabled = True
            Label壁仕倍率４.BackColor = Color.White
            Text壁仕要素３.Text = ""
            Text壁仕倍率３.Text = ""
            Text壁仕要素３.Enabled = False
            Text壁仕倍率３.Enabled = False
            TextＮ値倍率３.Text = ""
            TextＮ値倍率３.Enabled = False
            ' Codes map in pairs onto six radios: 1 or 2 →30, 3 →302, 4 or 5 →45, 6 →452, 7 or 8
            ' →90, 9 →902. Example: 6 checks Radio壁仕筋452 and shows ml.lwt(). A positive value
            ' above 9 turns the brace switch on, selects no radio, and leaves Label壁仕倍率４ blank
            ' from the earlier clear.
            If Val(KabeYoso(TokusyuKabeIndex, 7)) = 1 Or Val(KabeYoso(TokusyuKabeIndex, 7)) = 2 Then
                Radio壁仕筋30.Checked = True
                Label壁仕倍率４.Text = ml.mwe()
            ElseIf Val(KabeYoso(TokusyuKabeIndex, 7)) = 3 Then
                Radio壁仕筋302.Checked = True
                Label壁仕倍率４.Text = ml.lwj()
            ElseIf Val(KabeYoso(TokusyuKabeIndex, 7)) = 4 Or Val(KabeYoso(TokusyuKabeIndex, 7)) = 5 Then
                Radio壁仕筋45.Checked = True
                Label壁仕倍率４.Text = ml.lwd()
            ElseIf Val(KabeYoso(TokusyuKabeIndex, 7)) = 6 Then
                Radio壁仕筋452.Checked = True
                Label壁仕倍率４.Text = ml.lwt()
            ElseIf Val(KabeYoso(TokusyuKabeIndex, 7)) = 7 Or Val(KabeYoso(TokusyuKabeIndex, 7)) = 8 Then
                Radio壁仕筋90.Checked = True
                Label壁仕倍率４.Text = ml.lwj()
            ElseIf Val(KabeYoso(TokusyuKabeIndex, 7)) = 9 Then
                Radio壁仕筋902.Checked = True
                Label壁仕倍率４.Text = ml.muz()
            End If
        Else
            ' A column 7 value of zero or less, or one that Val reads as 0, turns off the brace
            ' option, greys out its label, and re-enables row 3 so the arrow and Enter handlers
            ' include it again.
            Radio壁仕筋なし.Checked = True
            Check筋かい切替.Checked = False
            Check筋かい切替.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
            GroupBox55.Enabled = False
            Radio壁仕筋なし.Checked = True

            Label壁仕倍率４.Text = ""
            Label壁仕倍率４.Enabled = False
            Label壁仕倍率４.BackColor = Color.Gainsboro
            Text壁仕要素３.Enabled = True
            Text壁仕倍率３.Enabled = True
        End If
        ' The flag is cleared before the panel becomes visible, so from this point on, changes to
        ' the fields come from the user.
        FillingWallSpecFields = False
        Panel壁仕様設定.Visible = True
    End Sub

End Class
