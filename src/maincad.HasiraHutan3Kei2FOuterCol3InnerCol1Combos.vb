' Drives a three-step cascade of combo boxes for two column groups: one built from the 外 controls
' numbered 3 and one from the 内 controls numbered 1. Choosing a 規格 scans the shared HasiraKyodo
' table for three marker rows tied to that choice. The rows between the first two markers fill the
' 樹種 list, and the rows between the last two fill the 等級 list. Choosing a 等級 joins the three combo
' texts, finds the first table row containing that text, and shows the tail of that row in the 強度
' label. Every handler first blanks the result labels and resets four label background colours, so
' results from an earlier choice never stay on screen. The two groups run the same logic on
' separate controls and share only HasiraKyodo and ml.
Imports VB = Microsoft.VisualBasic
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the 樹種 and 等級 lists of the outer group from the chosen 規格. Any earlier species,
    ''' grade and result are wiped first, because they belonged to the previous 規格.
    ''' </summary>
    Private Sub Combo柱負担３径２階外規格3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外規格3.SelectedIndexChanged

        Dim ii As Integer
        Dim weji As Integer
        Dim wejj As Integer
        Dim wejk As Integer

        ' An index stays 0 when its marker row is not found. The fill loops below then either run
        ' from row 1 or do nothing; see the example at the first fill loop.
        weji = 0
        wejj = 0
        wejk = 0

        'コンボボックスの初期化
        Combo柱負担３径２階外樹種3.Items.Clear()
        ' Clearing Items as well as Text matters here, because the lists are rebuilt from scratch
        ' below and would otherwise keep rows from the previous 規格.
        Combo柱負担３径２階外等級3.Items.Clear()
        Combo柱負担３径２階外樹種3.Text = ""
        Combo柱負担３径２階外等級3.Text = ""
        'ラベルの初期化
        Label柱負担３径２階外強度3.Text = ""
        ' These labels hold results derived from the 等級 choice, so they must be emptied whenever
        ' an earlier step changes.
        Label柱負担３径２階外1053.Text = ""
        Label柱負担３径２階外1203.Text = ""
        Label柱負担３径２階外任13.Text = ""
        Label柱負担３径２階外任23.Text = ""
        Label柱負担３径２階外105座背3.Text = ""
        Label柱負担３径２階外105細長3.Text = ""
        Label柱負担３径２階外105低減3.Text = ""
        Label柱負担３径２階外105有効3.Text = ""
        Label柱負担３径２階外105負担3.Text = ""
        Label柱負担３径２階外120座背3.Text = ""
        Label柱負担３径２階外120細長3.Text = ""
        Label柱負担３径２階外120低減3.Text = ""
        Label柱負担３径２階外120有効3.Text = ""
        Label柱負担３径２階外120負担3.Text = ""
        Label柱負担３径２階外任1座背3.Text = ""
        Label柱負担３径２階外任1細長3.Text = ""
        Label柱負担３径２階外任1低減3.Text = ""
        Label柱負担３径２階外任1有効3.Text = ""
        Label柱負担３径２階外任1負担3.Text = ""
        Label柱負担３径２階外任2座背3.Text = ""
        Label柱負担３径２階外任2細長3.Text = ""
        Label柱負担３径２階外任2低減3.Text = ""
        Label柱負担３径２階外任2有効3.Text = ""
        Label柱負担３径２階外任2負担3.Text = ""
        '背景色の初期化
        Label柱負担３径２階外1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        ' Returns the four labels that can be recoloured to the default window colour.
        Label柱負担３径２階外1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階外任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階外任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' An empty 規格, or a text matching none of the five known values, leaves both lists empty
        ' after the clear above.
        If Combo柱負担３径２階外規格3.Text = "" Then
        ElseIf Combo柱負担３径２階外規格3.Text = ml.KikakuHde Then

            ' Scans the whole table, indices 0 to 380, without stopping early. If a marker text
            ' appears more than once, the last index found wins.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuHdeNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHdeNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHdeNamiKita Then
                    wejk = ii
                End If
            Next

            ' Takes only the rows strictly between the two markers. For example, weji = 10 and
            ' wejj = 15 adds rows 11 to 14, four items. If wejj is 0 because its marker is
            ' missing, the range 11 to -1 is empty and nothing is added.
            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階外樹種3.Items.Add(HasiraKyodo(ii))
            Next
            ' A trailing blank item lets the user clear the species. The 等級 handler then exits
            ' early, because the species text is empty.
            Combo柱負担３径２階外樹種3.Items.Add("")

            ' Grades are the rows strictly between the second and third markers, with the same
            ' empty-range behaviour when a marker is missing or out of order.
            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階外等級3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外等級3.Items.Add("")

        ElseIf Combo柱負担３径２階外規格3.Text = ml.KikakuIze Then

            ' Same scan and fill as the first branch, using the Ize markers.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuIzeNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuIzeNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuIzeNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階外樹種3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外樹種3.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階外等級3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外等級3.Items.Add("")

        ElseIf Combo柱負担３径２階外規格3.Text = ml.KikakuW Then

            ' Same pattern again, using the W markers.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuWNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuWNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuWNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階外樹種3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外樹種3.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階外等級3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外等級3.Items.Add("")

        ElseIf Combo柱負担３径２階外規格3.Text = ml.KikakuSDH Then

            ' Same pattern, using the SDH markers.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuSDHNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuSDHNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuSDHNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階外樹種3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外樹種3.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階外等級3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外等級3.Items.Add("")

        ElseIf Combo柱負担３径２階外規格3.Text = ml.KikakuHD Then

            ' Same pattern, using the HD markers. All five branches differ only in which three
            ' marker texts they look for.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuHDNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHDNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHDNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階外樹種3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外樹種3.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階外等級3.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階外等級3.Items.Add("")

        End If

    End Sub

    ''' <summary>
    ''' When the species changes, the grade text and all results are cleared. The 等級 items are kept,
    ''' because that list depends only on the 規格 and is rebuilt only by the 規格 handler.
    ''' </summary>
    Private Sub Combo柱負担３径２階外樹種3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外樹種3.SelectedIndexChanged

        'コンボボックスの初期化
        Combo柱負担３径２階外等級3.Text = ""
        'ラベルの初期化
        Label柱負担３径２階外強度3.Text = ""
        ' The same label reset as in the 規格 handler, so a 強度 shown for the previous species is not
        ' left next to the new one.
        Label柱負担３径２階外1053.Text = ""
        Label柱負担３径２階外1203.Text = ""
        Label柱負担３径２階外任13.Text = ""
        Label柱負担３径２階外任23.Text = ""
        Label柱負担３径２階外105座背3.Text = ""
        Label柱負担３径２階外105細長3.Text = ""
        Label柱負担３径２階外105低減3.Text = ""
        Label柱負担３径２階外105有効3.Text = ""
        Label柱負担３径２階外105負担3.Text = ""
        Label柱負担３径２階外120座背3.Text = ""
        Label柱負担３径２階外120細長3.Text = ""
        Label柱負担３径２階外120低減3.Text = ""
        Label柱負担３径２階外120有効3.Text = ""
        Label柱負担３径２階外120負担3.Text = ""
        Label柱負担３径２階外任1座背3.Text = ""
        Label柱負担３径２階外任1細長3.Text = ""
        Label柱負担３径２階外任1低減3.Text = ""
        Label柱負担３径２階外任1有効3.Text = ""
        Label柱負担３径２階外任1負担3.Text = ""
        Label柱負担３径２階外任2座背3.Text = ""
        Label柱負担３径２階外任2細長3.Text = ""
        Label柱負担３径２階外任2低減3.Text = ""
        Label柱負担３径２階外任2有効3.Text = ""
        Label柱負担３径２階外任2負担3.Text = ""
        '背景色の初期化
        Label柱負担３径２階外1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        ' Returns the four labels that can be recoloured to the window colour.
        Label柱負担３径２階外1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階外任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階外任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Looks up and shows the 強度 text for the full 規格, 樹種 and 等級 choice of the outer group. It
    ''' blanks the results first, so an aborted lookup leaves nothing stale.
    ''' </summary>
    Private Sub Combo柱負担３径２階外等級3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階外等級3.SelectedIndexChanged

        Dim ii, iii As Integer
        Dim sgiji As String
        Dim sgijj As String

        sgiji = ""
        sgijj = ""
        ii = 0
        iii = 0

        'ラベルの初期化
        Label柱負担３径２階外強度3.Text = ""
        ' The labels are cleared before any check, so the early exits below leave them empty
        ' rather than showing an old value.
        Label柱負担３径２階外1053.Text = ""
        Label柱負担３径２階外1203.Text = ""
        Label柱負担３径２階外任13.Text = ""
        Label柱負担３径２階外任23.Text = ""
        Label柱負担３径２階外105座背3.Text = ""
        Label柱負担３径２階外105細長3.Text = ""
        Label柱負担３径２階外105低減3.Text = ""
        Label柱負担３径２階外105有効3.Text = ""
        Label柱負担３径２階外105負担3.Text = ""
        Label柱負担３径２階外120座背3.Text = ""
        Label柱負担３径２階外120細長3.Text = ""
        Label柱負担３径２階外120低減3.Text = ""
        Label柱負担３径２階外120有効3.Text = ""
        Label柱負担３径２階外120負担3.Text = ""
        Label柱負担３径２階外任1座背3.Text = ""
        Label柱負担３径２階外任1細長3.Text = ""
        Label柱負担３径２階外任1低減3.Text = ""
        Label柱負担３径２階外任1有効3.Text = ""
        Label柱負担３径２階外任1負担3.Text = ""
        Label柱負担３径２階外任2座背3.Text = ""
        Label柱負担３径２階外任2細長3.Text = ""
        Label柱負担３径２階外任2低減3.Text = ""
        Label柱負担３径２階外任2有効3.Text = ""
        Label柱負担３径２階外任2負担3.Text = ""
        '背景色の初期化
        Label柱負担３径２階外1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階外1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階外任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階外任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' A blank grade, such as the trailing empty item, means nothing is selected, so no lookup
        ' is done.
        If Combo柱負担３径２階外等級3.Text = "" Then

            Exit Sub

        End If

        ' All three parts are needed to form the lookup key. Or evaluates both sides, which is
        ' harmless here because both are plain Text reads.
        If Combo柱負担３径２階外規格3.Text = "" Or Combo柱負担３径２階外樹種3.Text = "" Then
            Exit Sub
        End If

        ' The key is the three texts joined with no separator. For example, 規格 "A", 樹種 "B" and 等級
        ' "C" give the key "ABC".
        sgiji = Combo柱負担３径２階外規格3.Text & Combo柱負担３径２階外樹種3.Text & Combo柱負担３径２階外等級3.Text

        For ii = 0 To 380 'カウント

            ' InStr returns the 1-based position of the key or 0, so any row that contains the key
            ' anywhere matches, not only a row that starts with it.
            If InStr(HasiraKyodo(ii), sgiji) > 0 Then

                ' The matched row is copied into sgijj so the loop below can cut its leading
                ' fields away.
                sgijj = HasiraKyodo(ii)

                For iii = 1 To 4 '0～3	列	樹種	当座	細長	低減	有効	負担
                    ' Each pass drops everything up to and including the first ml.ShikakuB, with
                    ' the +1 stepping past a one-character separator. Writing the separator as S,
                    ' the row F0SF1SF2SF3SF4 becomes F4 after four passes. If no separator is
                    ' left, InStr gives 0 and Mid from position 1 returns the string unchanged.
                    sgijj = VB.Mid(sgijj, InStr(sgijj, ml.ShikakuB) + 1)
                Next iii
                ' Leaves the loop at the first matching row, so later rows that also contain the
                ' key are never used.
                GoTo labelA1

            End If

        Next ii

        ' When the loop finds no row, the label shows ml.HasiraK0 instead of staying blank. Exit
        ' Sub keeps control from falling into the display code below.
        Label柱負担３径２階外強度3.Text = ml.HasiraK0
        Exit Sub

        'データがあった場合の表示
labelA1:
        ' Trim removes only leading and trailing spaces from the remaining fields before they are
        ' shown.
        Label柱負担３径２階外強度3.Text = Trim(sgijj)

    End Sub

    ''' <summary>
    ''' Rebuilds the inner group's 樹種 and 等級 lists from its 規格, in the same way as the outer handler
    ''' but on the 内…1 controls.
    ''' </summary>
    Private Sub Combo柱負担３径２階内規格1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内規格1.SelectedIndexChanged
        Dim ii As Integer
        Dim weji As Integer
        Dim wejj As Integer
        Dim wejk As Integer

        ' As in the outer handler, a marker that is never found leaves its index at 0, which turns
        ' the matching fill range into an empty loop.
        weji = 0
        wejj = 0
        wejk = 0

        'コンボボックスの初期化
        Combo柱負担３径２階内樹種1.Items.Clear()
        Combo柱負担３径２階内等級1.Items.Clear()
        Combo柱負担３径２階内樹種1.Text = ""
        Combo柱負担３径２階内等級1.Text = ""
        'ラベルの初期化
        Label柱負担３径２階内強度1.Text = ""
        ' Blanks the inner group's results, because they belong to the previous 規格.
        Label柱負担３径２階内1051.Text = ""
        Label柱負担３径２階内1201.Text = ""
        Label柱負担３径２階内任11.Text = ""
        Label柱負担３径２階内任21.Text = ""
        Label柱負担３径２階内105座背1.Text = ""
        Label柱負担３径２階内105細長1.Text = ""
        Label柱負担３径２階内105低減1.Text = ""
        Label柱負担３径２階内105有効1.Text = ""
        Label柱負担３径２階内105負担1.Text = ""
        Label柱負担３径２階内120座背1.Text = ""
        Label柱負担３径２階内120細長1.Text = ""
        Label柱負担３径２階内120低減1.Text = ""
        Label柱負担３径２階内120有効1.Text = ""
        Label柱負担３径２階内120負担1.Text = ""
        Label柱負担３径２階内任1座背1.Text = ""
        Label柱負担３径２階内任1細長1.Text = ""
        Label柱負担３径２階内任1低減1.Text = ""
        Label柱負担３径２階内任1有効1.Text = ""
        Label柱負担３径２階内任1負担1.Text = ""
        Label柱負担３径２階内任2座背1.Text = ""
        Label柱負担３径２階内任2細長1.Text = ""
        Label柱負担３径２階内任2低減1.Text = ""
        Label柱負担３径２階内任2有効1.Text = ""
        Label柱負担３径２階内任2負担1.Text = ""
        '背景色の初期化
        Label柱負担３径２階内1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        ' Returns the four inner labels to the window colour.
        Label柱負担３径２階内1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階内任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階内任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' An empty or unrecognised 規格 leaves both inner lists empty.
        If Combo柱負担３径２階内規格1.Text = "" Then
        ElseIf Combo柱負担３径２階内規格1.Text = ml.KikakuHde Then

            ' This is a full scan of indices 0 to 380, where the last occurrence of a marker wins.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuHdeNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHdeNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHdeNamiKita Then
                    wejk = ii
                End If
            Next

            ' Example: markers at 10 and 15 add rows 11 to 14. When the markers are missing or out
            ' of order, the range is empty.
            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階内樹種1.Items.Add(HasiraKyodo(ii))
            Next
            ' The blank item lets the user clear the species, which makes the inner 等級 handler
            ' skip its lookup.
            Combo柱負担３径２階内樹種1.Items.Add("")

            ' Fills the grade rows between the second and third markers.
            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階内等級1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内等級1.Items.Add("")

        ElseIf Combo柱負担３径２階内規格1.Text = ml.KikakuIze Then

            ' Same fill, using the Ize markers.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuIzeNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuIzeNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuIzeNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階内樹種1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内樹種1.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階内等級1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内等級1.Items.Add("")

        ElseIf Combo柱負担３径２階内規格1.Text = ml.KikakuW Then

            ' Same fill, using the W markers.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuWNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuWNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuWNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階内樹種1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内樹種1.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階内等級1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内等級1.Items.Add("")

        ElseIf Combo柱負担３径２階内規格1.Text = ml.KikakuSDH Then

            ' Same fill, using the SDH markers.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuSDHNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuSDHNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuSDHNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階内樹種1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内樹種1.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階内等級1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内等級1.Items.Add("")

        ElseIf Combo柱負担３径２階内規格1.Text = ml.KikakuHD Then

            ' Same fill, using the HD markers.
            For ii = 0 To 380 'カウント
                If HasiraKyodo(ii) = ml.KikakuHDNamiSitu Then
                    weji = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHDNamiSo Then
                    wejj = ii
                ElseIf HasiraKyodo(ii) = ml.KikakuHDNamiKita Then
                    wejk = ii
                End If
            Next

            For ii = weji + 1 To wejj - 1
                Combo柱負担３径２階内樹種1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内樹種1.Items.Add("")

            For ii = wejj + 1 To wejk - 1
                Combo柱負担３径２階内等級1.Items.Add(HasiraKyodo(ii))
            Next
            Combo柱負担３径２階内等級1.Items.Add("")

        End If
    End Sub

    ''' <summary>
    ''' A species change clears the inner grade text and every inner result, but keeps the grade
    ''' items, which depend only on the 規格.
    ''' </summary>
    Private Sub Combo柱負担３径２階内樹種1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内樹種1.SelectedIndexChanged

        'コンボボックスの初期化
        Combo柱負担３径２階内等級1.Text = ""
        'ラベルの初期化
        Label柱負担３径２階内強度1.Text = ""
        ' Clears all inner result labels.
        Label柱負担３径２階内1051.Text = ""
        Label柱負担３径２階内1201.Text = ""
        Label柱負担３径２階内任11.Text = ""
        Label柱負担３径２階内任21.Text = ""
        Label柱負担３径２階内105座背1.Text = ""
        Label柱負担３径２階内105細長1.Text = ""
        Label柱負担３径２階内105低減1.Text = ""
        Label柱負担３径２階内105有効1.Text = ""
        Label柱負担３径２階内105負担1.Text = ""
        Label柱負担３径２階内120座背1.Text = ""
        Label柱負担３径２階内120細長1.Text = ""
        Label柱負担３径２階内120低減1.Text = ""
        Label柱負担３径２階内120有効1.Text = ""
        Label柱負担３径２階内120負担1.Text = ""
        Label柱負担３径２階内任1座背1.Text = ""
        Label柱負担３径２階内任1細長1.Text = ""
        Label柱負担３径２階内任1低減1.Text = ""
        Label柱負担３径２階内任1有効1.Text = ""
        Label柱負担３径２階内任1負担1.Text = ""
        Label柱負担３径２階内任2座背1.Text = ""
        Label柱負担３径２階内任2細長1.Text = ""
        Label柱負担３径２階内任2低減1.Text = ""
        Label柱負担３径２階内任2有効1.Text = ""
        Label柱負担３径２階内任2負担1.Text = ""
        '背景色の初期化
        Label柱負担３径２階内1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        ' Resets the four inner label colours.
        Label柱負担３径２階内1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階内任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階内任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

    End Sub

    ''' <summary>
    ''' Inner-group lookup of the 強度 text for the joined 規格, 樹種 and 等級 choice, mirroring the outer
    ''' handler.
    ''' </summary>
    Private Sub Combo柱負担３径２階内等級1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担３径２階内等級1.SelectedIndexChanged

        Dim ii, iii As Integer
        Dim sgiji As String
        Dim sgijj As String

        sgiji = ""
        sgijj = ""
        ii = 0
        iii = 0

        'ラベルの初期化
        Label柱負担３径２階内強度1.Text = ""
        ' Clearing happens before the checks, so every exit path leaves no stale value.
        Label柱負担３径２階内1051.Text = ""
        Label柱負担３径２階内1201.Text = ""
        Label柱負担３径２階内任11.Text = ""
        Label柱負担３径２階内任21.Text = ""
        Label柱負担３径２階内105座背1.Text = ""
        Label柱負担３径２階内105細長1.Text = ""
        Label柱負担３径２階内105低減1.Text = ""
        Label柱負担３径２階内105有効1.Text = ""
        Label柱負担３径２階内105負担1.Text = ""
        Label柱負担３径２階内120座背1.Text = ""
        Label柱負担３径２階内120細長1.Text = ""
        Label柱負担３径２階内120低減1.Text = ""
        Label柱負担３径２階内120有効1.Text = ""
        Label柱負担３径２階内120負担1.Text = ""
        Label柱負担３径２階内任1座背1.Text = ""
        Label柱負担３径２階内任1細長1.Text = ""
        Label柱負担３径２階内任1低減1.Text = ""
        Label柱負担３径２階内任1有効1.Text = ""
        Label柱負担３径２階内任1負担1.Text = ""
        Label柱負担３径２階内任2座背1.Text = ""
        Label柱負担３径２階内任2細長1.Text = ""
        Label柱負担３径２階内任2低減1.Text = ""
        Label柱負担３径２階内任2有効1.Text = ""
        Label柱負担３径２階内任2負担1.Text = ""
        '背景色の初期化
        Label柱負担３径２階内1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階内1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階内任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Label柱負担３径２階内任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' An empty grade skips the lookup.
        If Combo柱負担３径２階内等級1.Text = "" Then

            Exit Sub

        End If

        ' Both 規格 and 樹種 must be set before a key can be formed.
        If Combo柱負担３径２階内規格1.Text = "" Or Combo柱負担３径２階内樹種1.Text = "" Then
            Exit Sub
        End If

        ' For example, "A", "B" and "C" form the key "ABC", with no separator between the parts.
        sgiji = Combo柱負担３径２階内規格1.Text & Combo柱負担３径２階内樹種1.Text & Combo柱負担３径２階内等級1.Text

        For ii = 0 To 380 'カウント

            ' This is a substring test, so the first row containing the key anywhere is taken.
            If InStr(HasiraKyodo(ii), sgiji) > 0 Then

                sgijj = HasiraKyodo(ii)

                ' Four passes remove the four leading fields. With separator S, F0SF1SF2SF3SF4
                ' becomes F4. When no separator is present, the text stays unchanged.
                For iii = 1 To 4 '0～3	列	樹種	当座	細長	低減	有効	負担
                    sgijj = VB.Mid(sgijj, InStr(sgijj, ml.ShikakuB) + 1)
                Next iii
                ' Jumps straight to the display code, so only the first match counts.
                GoTo labelA1

            End If

        Next ii

        ' With no matching row, the fallback text ml.HasiraK0 is shown, and Exit Sub keeps control
        ' from reaching the label below.
        Label柱負担３径２階内強度1.Text = ml.HasiraK0
        Exit Sub

        'データがあった場合の表示
labelA1:
        ' Shows the remaining fields with outer spaces trimmed.
        Label柱負担３径２階内強度1.Text = Trim(sgijj)

    End Sub

End Class
