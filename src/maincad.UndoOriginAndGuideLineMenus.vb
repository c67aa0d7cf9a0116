' Menu handlers for shifting drawing coordinates, undoing that shift, and clearing guide lines. A
' manual shift opens zokuseihensyu1, while the automatic shift computes GentenIDOX and GentenIDOY
' itself. All shifts go through GentenIDOALL, and GenTenIDO_AllCHK sets whether every floor or
' only floor Kaisu is shifted. The undo handler negates the same offsets and runs GentenIDOALL
' again, so it depends on those fields and GenTenIDO_AllCHK keeping the values from the last
' shift. Each handler ends with GamenSaihyoji and disables the general 戻る undo.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports ma

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------
    '原点移動：全ＤＡＴＡ・表示階
    ''' <summary>
    ''' Opens zokuseihensyu1 for the origin move (FromZokuseiHensyu1 = 1), from 原点移動 and from
    ''' データ２点移動 (全ＤＡＴＡ２, 表示階２) alike. GentenIDOALL moves every
    ''' floor when GenTenIDO_AllCHK is set and floor Kaisu only otherwise. The dialog enables the
    ''' menus and the board again when it closes.
    ''' </summary>
    Private Sub 全ＤＡＴＡToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全ＤＡＴＡToolStripMenuItem.Click, 表示階ToolStripMenuItem.Click, 全ＤＡＴＡ２ToolStripMenuItem1.Click, 表示階２ToolStripMenuItem.Click
        ' True only for the two whole-data items; the two displayed-floor items give False.
        GenTenIDO_AllCHK = (sender Is 全ＤＡＴＡToolStripMenuItem Or sender Is 全ＤＡＴＡ２ToolStripMenuItem1)
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' Input areas and the board stay disabled until the dialog re-enables them, so the data
        ' cannot change while the origin is being moved.
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        FromZokuseiHensyu1 = 1
        zokuseihensyu1.Show()
    End Sub
    '-----------------------------------------------------
    '全体を原点座標位置へ移動する
    Private Sub 全体原点座標位置へ移動する(sender As Object, e As EventArgs) Handles 原点自動移動するToolStripMenuItem.Click
        Dim Xsa As Single = 0
        Dim Ysa As Single = 0

        If MessageBox.Show(ml.µЏ(), ml.µА(),
            MessageBoxButtons.YesNo, MessageBoxIcon.Question,
            MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' Xsa and Ysa are the midpoints between each pair of extents, so shifting by their
        ' negatives moves the drawing's centre toward the origin.
        Xsa = (mh.MaxWidthX2(1) + mh.MaxWidthX1(1)) / 2
        Ysa = (mh.MaxWidthY2(1) + mh.MaxWidthY1(1)) / 2
        '2グリッド未満の場合、移動中止
        If Abs(Xsa) < GRID * 2 And Abs(Ysa) < GRID * 2 Then
            MessageBox.Show(ml.µБ() & GRID * 2 & ml.µВ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Abs(Xsa) < GRID * 2 Then
            MessageBox.Show(ml.µГ() & GRID * 2 & ml.µВ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Abs(Ysa) < GRID * 2 Then
            MessageBox.Show(ml.µД() & GRID * 2 & ml.µВ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        '全体データ原点座標の移動
        GentenIDOX = 0 : GentenIDOY = 0
        ' An axis moves only if its midpoint is at least two grids away, so an axis reported in
        ' the message above is left unchanged.
        If Abs(Xsa) >= GRID * 2 Then
            If Xsa < 0 Then
                ' Rounds half away from zero to a multiple of 2*GRID and negates the result. For
                ' example, with GRID=10 and Xsa=47: 47/20+0.5=2.85, Fix gives 2, and 2*-20=-40.
                ' With Xsa=-47 the result is +40.
                GentenIDOX = (Fix(Xsa / (GRID * 2) - 0.5)) * -(GRID * 2)
            Else
                GentenIDOX = (Fix(Xsa / (GRID * 2) + 0.5)) * -(GRID * 2)
            End If
        End If
        If Abs(Ysa) >= GRID * 2 Then
            If Ysa < 0 Then
                GentenIDOY = (Fix(Ysa / (GRID * 2) - 0.5)) * -(GRID * 2)
            Else
                GentenIDOY = (Fix(Ysa / (GRID * 2) + 0.5)) * -(GRID * 2)
            End If
        End If
        '座標の移動（改修306）
        HozonCHK = True
        ' Forced on so the automatic shift moves every floor, and a later undo through 前に戻す３ does
        ' the same.
        GenTenIDO_AllCHK = True
        Call GentenIDOALL()
        Call GamenSaihyoji()

        ' Only the third undo item is offered, since it matches this automatic shift.
        Me.前に戻す３ToolStripMenuItem.Enabled = True
        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False

    End Sub
    '----------------------
    '原点移動前に戻す
    Private Sub 前に戻す(sender As Object, e As EventArgs) Handles 前に戻すToolStripMenuItem.Click, 前に戻す２ToolStripMenuItem.Click, 前に戻す３ToolStripMenuItem.Click

        ' The property named by ml.kff() selects which undo item was clicked: 10, 11 or 12. Any
        ' other value skips the shift but still disables 戻る.
        Select Case CallByName(sender, ml.kff(), CallType.Get)
            Case 10
                ' Negating the stored offsets reverses the last shift. Disabling the item
                ' afterwards prevents the reversal from being applied twice.
                GentenIDOX = -GentenIDOX
                GentenIDOY = -GentenIDOY

                Call GentenIDOALL()

                Call GamenSaihyoji()
                前に戻すToolStripMenuItem.Enabled = False
            Case 11
                GentenIDOX = -GentenIDOX
                GentenIDOY = -GentenIDOY

                Call GentenIDOALL()

                Call GamenSaihyoji()
                前に戻す２ToolStripMenuItem.Enabled = False
            Case 12
                GentenIDOX = -GentenIDOX
                GentenIDOY = -GentenIDOY

                Call GentenIDOALL()
                Call GamenSaihyoji()
                前に戻す３ToolStripMenuItem.Enabled = False
        End Select
        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False

    End Sub
    '-----------------------------------------------------
    '補助線削除１
    Private Sub 補助線全削除１(sender As Object, e As EventArgs) Handles 補助線全削除ToolStripMenuItem.Click
        If MessageBox.Show(ml.µЎ(), ml.kfm(),
             MessageBoxButtons.YesNo, MessageBoxIcon.Question,
             MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If LineCount = 0 Then       '壁線がない場合、中止
            Exit Sub
        End If

        Dim A As Integer = 0
        ' The bound is inclusive, so rows 0 through LineCount are all checked.
        For A = 0 To LineCount
            '全線に対し補助線を検索して消去データを書き込む
            If CadData(A, 0) = 1 And CadData(A, 8) = Kaisu Then
                Dim B As Integer = 0
                ' All sixteen columns, 0 to 15, are zeroed. Rows are only cleared here, not
                ' removed from the table.
                Do Until B > 15
                    CadData(A, B) = 0
                    B = B + 1
                Loop
            End If
        Next A

        HozonCHK = True 'リスト保存チェック用（ヒストリーデータ残し）

        ' Runs once after every matching row has been cleared, before the redraw.
        Call CompactDrawingTables()

        Call GamenSaihyoji()

        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False

    End Sub

End Class
