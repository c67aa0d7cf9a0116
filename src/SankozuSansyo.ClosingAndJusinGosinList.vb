' Shows a list of offsets for the entry HyojiKaiNo and, on closing, hands control back to maincad;
' the mode value ma.mh.Sankozu decides how closing and resizing behave. DataGrid_setup rebuilds
' ListView1 and the two difference labels from ma.mh arrays, reading GosinX/Y or Seino_GosinX/Y
' depending on which radio button is checked. The radio handler calls it whenever the checked
' button changes. Closing may be refused in mode 200; otherwise the form stores its position,
' re-enables maincad's menus and controls, clears shared flags and redraws maincad.
Partial Public Class SankozuSansyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index into every ma.mh array that DataGrid_setup reads; as an Object it is indexed
    ''' late-bound, so it must hold a usable index before the list is built.
    ''' </summary>
    Private HyojiKaiNo As Object

#Region "OnClosing"
    Private Sub SankozuSansyo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strMsg As String = ""
        ' In mode 200 closing is blocked while HayamiHyoChk is False, except when Kaidate is 1 and
        ' both maincad text boxes give 0 through Val, which also turns non-numeric text into 0.
        If ma.mh.Sankozu = 200 Then
            If ma.mh.Kaidate = 1 And Val(My.Forms.maincad.Text内訳Af1.Text) = 0 And Val(My.Forms.maincad.Text内訳Af2.Text) = 0 Then
            Else
                If ma.mh.HayamiHyoChk = False Then
                    MessageBox.Show(ma.ml.mjo(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ' Cancel keeps the form open, and Exit Sub skips all the restoring below so
                    ' maincad stays disabled while this form remains.
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' The position is stored in a different ma.mh slot for each group of modes; mode 100 also
        ' keeps the height, since only that mode is resizable with a minimum size.
        If ma.mh.Sankozu = 1 Or ma.mh.Sankozu = 10 Or ma.mh.Sankozu = 11 Or ma.mh.Sankozu = 30 Then
            ma.mh.SankozuGamen(0) = Me.Left
            ma.mh.SankozuGamen(1) = Me.Top
        ElseIf ma.mh.Sankozu = 100 Then
            ma.mh.KoFormSettei(18, 0) = Me.Left
            ma.mh.KoFormSettei(18, 1) = Me.Top
            ma.mh.SankozuGamen2(2) = Me.Height
        ElseIf ma.mh.Sankozu = 200 Or _
               ma.mh.Sankozu = 220 Or _
               ma.mh.Sankozu = 230 Then
            ma.mh.KoFormSettei(19, 0) = Me.Left
            ma.mh.KoFormSettei(19, 1) = Me.Top
        End If
        ' Mode 1 clears a maincad menu check when SetugoKekkaHyoji is 1, and mode 10 re-syncs
        ' three menu checks so that exactly the one matching MMM (1 to 3) is checked; other MMM
        ' values leave them untouched.
        If ma.mh.Sankozu = 1 Then
            If ma.mh.SetugoKekkaHyoji = 1 Then
                My.Forms.maincad.直下壁柱ToolStripMenuItem.Checked = False
            End If
        ElseIf ma.mh.Sankozu = 10 Then
            If ma.mh.MMM = 1 Then
                My.Forms.maincad.デフォルトToolStripMenuItem.Checked = True
                My.Forms.maincad.環境設定内容ToolStripMenuItem.Checked = False
                My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = False
            ElseIf ma.mh.MMM = 2 Then
                My.Forms.maincad.デフォルトToolStripMenuItem.Checked = False
                My.Forms.maincad.環境設定内容ToolStripMenuItem.Checked = True
                My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = False
            ElseIf ma.mh.MMM = 3 Then
                My.Forms.maincad.デフォルトToolStripMenuItem.Checked = False
                My.Forms.maincad.環境設定内容ToolStripMenuItem.Checked = False
                My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True
            End If
        End If
        My.Forms.maincad.ファイルToolStripMenuItem.Enabled = True
        ' The history menu is re-enabled only when KOJIFOLDACount is above zero; otherwise it
        ' keeps its current state.
        If ma.mh.KOJIFOLDACount > 0 Then
            My.Forms.maincad.読込履歴ToolStripMenuItem.Enabled = True
        End If
        My.Forms.maincad.編集ToolStripMenuItem.Enabled = True
        My.Forms.maincad.通り芯編集ToolStripMenuItem.Enabled = True
        My.Forms.maincad.表示ToolStripMenuItem.Enabled = True
        My.Forms.maincad.印刷ToolStripMenuItem.Enabled = True
        My.Forms.maincad.環境設定ToolStripMenuItem.Enabled = True
        My.Forms.maincad.ヘルプToolStripMenuItem.Enabled = True
        ' Lets queued window messages run after the menus are enabled and before the panels and
        ' toolbar are.
        System.Windows.Forms.Application.DoEvents()
        My.Forms.maincad.Panel入力状態.Enabled = True
        My.Forms.maincad.GroupBox1.Enabled = True
        My.Forms.maincad.GroupBox2.Enabled = True
        My.Forms.maincad.ToolStrip1.Enabled = True
        My.Forms.maincad.main_bord.Enabled = True
        ' These shared values are reset so maincad no longer treats this form as open.
        ma.mh.SuiheiyukaNo = 0
        ma.mh.SuiheiyukaNo2 = 0
        ma.mh.SankoFormChk = False
        ma.mh.JGHyojiChk = False
        ' Timer2's state mirrors JidoHozonChk, so it resumes only when that flag is set.
        If ma.mh.JidoHozonChk = True Then
            My.Forms.maincad.Timer2.Enabled = True
        Else
            My.Forms.maincad.Timer2.Enabled = False
        End If
        ' The redraw comes last, after all state above is restored.
        My.Forms.maincad.GamenSaihyoji()
    End Sub

#End Region

#Region "OnResize"
    Private Sub SankozuSansyo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Only mode 100 enforces a minimum size of 785 by 290; setting Width or Height raises
        ' Resize again, which then passes both tests.
        If ma.mh.Sankozu = 100 Then
            If Me.Width < 785 Then
                Me.Width = 785
            End If
            If Me.Height < 290 Then
                Me.Height = 290
            End If
        End If
    End Sub

#End Region

#Region "DataGrid"

    ''' <summary>
    ''' Clears and rebuilds ListView1 every time it is called, so calling it again replaces the list
    ''' without adding duplicates.
    ''' </summary>
    Private Sub DataGrid_setup()

        ListView1.Items.Clear()
        ListView1.Columns.Clear()

        ' The first column is 1 pixel wide and each row's own text is "", so the visible data
        ' starts at the second column.
        ListView1.Columns.Add("", 1, HorizontalAlignment.Right)
        ListView1.Columns.Add(ma.ml.lml(), 52, HorizontalAlignment.Center)

        ' Columns two pairs of X and Y captions; the first pair holds offsets to JusinX/Y and the
        ' second to the chosen Gosin values.
        ListView1.Columns.Add(ma.ml.ksb(), 80, HorizontalAlignment.Right)
        ListView1.Columns.Add(ma.ml.ksa(), 80, HorizontalAlignment.Right)
        ListView1.Columns.Add(ma.ml.ksb(), 80, HorizontalAlignment.Right)
        ListView1.Columns.Add(ma.ml.ksa(), 80, HorizontalAlignment.Right)

        ' Each row takes one combination of MaxWidth values (X1/Y1, X1/Y2, X2/Y2, X2/Y1);
        ' -(MaxWidth - center) equals center - MaxWidth, e.g. MaxWidthX1 1.0 and JusinX 3.0 give
        ' 2.0.
        If Radio一般計算.Checked = True Then

            ListView1.Items.Add("")
            ListView1.Items(0).SubItems.Add(ma.ml.mjj())
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.GosinY(HyojiKaiNo)), ma.ml.mjk()))

            ListView1.Items.Add("")
            ListView1.Items(1).SubItems.Add(ma.ml.mjl())
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.GosinY(HyojiKaiNo)), ma.ml.mjk()))

            ListView1.Items.Add("")
            ListView1.Items(2).SubItems.Add(ma.ml.mjm())
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.GosinY(HyojiKaiNo)), ma.ml.mjk()))

            ListView1.Items.Add("")
            ListView1.Items(3).SubItems.Add(ma.ml.mjn())
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.GosinY(HyojiKaiNo)), ma.ml.mjk()))

            ' The labels show the unsigned distance between JusinX/Y and GosinX/Y, e.g. 3.0 and
            ' 3.4 give 0.4, formatted with the same format string as the list.
            Label重剛心差Ｘ方向.Text = Format(System.Math.Abs(ma.mh.JusinX(HyojiKaiNo) - ma.mh.GosinX(HyojiKaiNo)), ma.ml.mjk())
            Label重剛心差Ｙ方向.Text = Format(System.Math.Abs(ma.mh.JusinY(HyojiKaiNo) - ma.mh.GosinY(HyojiKaiNo)), ma.ml.mjk())

        ElseIf Radio性能表示計算.Checked = True Then

            ListView1.Items.Add("")
            ListView1.Items(0).SubItems.Add(ma.ml.mjj())
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.Seino_GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(0).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.Seino_GosinY(HyojiKaiNo)), ma.ml.mjk()))

            ListView1.Items.Add("")
            ListView1.Items(1).SubItems.Add(ma.ml.mjl())
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthX1(HyojiKaiNo) - ma.mh.Seino_GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(1).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.Seino_GosinY(HyojiKaiNo)), ma.ml.mjk()))

            ListView1.Items.Add("")
            ListView1.Items(2).SubItems.Add(ma.ml.mjm())
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.Seino_GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(2).SubItems.Add(Format(-(ma.mh.MaxWidthY2(HyojiKaiNo) - ma.mh.Seino_GosinY(HyojiKaiNo)), ma.ml.mjk()))

            ListView1.Items.Add("")
            ListView1.Items(3).SubItems.Add(ma.ml.mjn())
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.JusinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.JusinY(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthX2(HyojiKaiNo) - ma.mh.Seino_GosinX(HyojiKaiNo)), ma.ml.mjk()))
            ListView1.Items(3).SubItems.Add(Format(-(ma.mh.MaxWidthY1(HyojiKaiNo) - ma.mh.Seino_GosinY(HyojiKaiNo)), ma.ml.mjk()))

            Label重剛心差Ｘ方向.Text = Format(System.Math.Abs(ma.mh.JusinX(HyojiKaiNo) - ma.mh.Seino_GosinX(HyojiKaiNo)), ma.ml.mjk())
            Label重剛心差Ｙ方向.Text = Format(System.Math.Abs(ma.mh.JusinY(HyojiKaiNo) - ma.mh.Seino_GosinY(HyojiKaiNo)), ma.ml.mjk())
        End If
    End Sub

#End Region

#Region "Radio"

    Private Sub Radio計算_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio一般計算.CheckedChanged, Radio性能表示計算.CheckedChanged

        ' Both buttons are reset first so that only the checked one ends up with the Popup style.
        Radio一般計算.FlatStyle = FlatStyle.Standard
        Radio性能表示計算.FlatStyle = FlatStyle.Standard

        ' CheckedChanged fires for the button being unchecked as well as the one being checked;
        ' the unchecked one exits here, so the list is rebuilt once per switch.
        Select Case sender.Tag()
            Case 0
                If Radio一般計算.Checked = True Then
                    Radio一般計算.FlatStyle = FlatStyle.Popup
                Else
                    Exit Sub
                End If
            Case 1
                If Radio性能表示計算.Checked = True Then
                    Radio性能表示計算.FlatStyle = FlatStyle.Popup
                Else
                    Exit Sub
                End If
        End Select

        ' A Tag other than 0 or 1 falls through to this rebuild without any style change.
        DataGrid_setup()

    End Sub
#End Region

End Class
