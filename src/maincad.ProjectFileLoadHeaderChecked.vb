' Loads a saved project from a binary file into the form's shared fields and controls. tgy picks a
' path by FileChk and checks that the file exists; except for FileChk 100 it also requires the
' first header element to equal ml.ooi. It then reads two 36001-element Object arrays, wData and
' wXY, in one open. Fixed slot offsets in those arrays are copied into class-level fields (CAD
' line records, brace records, areas, flags), several records are normalized, and the controls are
' filled from the fields. CalcYukaMensekiPerStorey runs only after the fields are set, and any
' runtime error goes to ERRR_EXIT, which closes the file and calls FileNew.
Imports System.Math
Imports System.IO

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' tgy never clears this field, so once it is set it keeps taking precedence over the dialog on
    ''' every later load through the default branch, until other code resets it.
    ''' </summary>
    Private LoadFileNameOverride As String

    ''' <summary>
    ''' Runs the whole load in one method joined by labels. i5 and i1 join the header-checked
    ''' branches to the shared data read and field copy. TUIKA, AB and JUNKaiko1 skip past checks
    ''' once an answer is known. Radio11Click1 handles records above the storey count, and ERRR_EXIT
    ''' handles every runtime error.
    ''' </summary>
    Private Sub tgy()

        ' Both arrays hold 36001 elements (0 to 36000) and are filled by FileGet in file order:
        ' wData first, then wXY from where wData stopped. The slot offsets used below are
        ' positions in that stream and must match the layout of the file being read. wMoji holds
        ' the 11-element header.
        Dim wData(36000), wXY(36000), wMoji(10) As Object
        Dim wFile As String
        Dim i, j, k, ncnt, wcnt As Integer
        Dim wX As Single
        Dim wDir As String = ""
        ' Scratch rows for compacting JusokuData; rows 1 to 1000 and columns 0 to 10 are used, and
        ' the rest stay zero.
        Dim Julyoku(1000, 29)

        wX = 0
        iiu = 1

        ' From here any runtime error, including a cut below where a separator is missing, jumps
        ' to ERRR_EXIT.
        On Error GoTo ERRR_EXIT

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor            'カーソルを砂時計に
        ' FileChk picks the source. 100 reads KihonFolder & khn without a header check. 110 uses
        ' the first ListBox1 item, 111 uses RirekiName, and any other value uses LoadFileNameOverride or the
        ' dialog's file.
        If FileChk = 100 Then
            ' FileChk 100 skips the wMoji header check used by the other branches and goes
            ' straight to the data read.
            wFile = KihonFolder & ml.khn
            If Dir(wFile) = "" Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                System.Windows.Forms.MessageBox.Show(ml.ErrorMessage02, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Dir with vbHidden also matches hidden files. The attribute is reset to Normal before
            ' File.Delete because File.Delete throws on a read-only file.
            If HAYAIMONOGATI Then
                wDir = Dir(KanriPCname, vbHidden)
                If wDir <> "" Then
                    SetAttr(KanriPCname, FileAttribute.Normal)
                    File.Delete(KanriPCname)
                End If
            End If
            ' These three are cleared on this branch whether or not the file above was deleted.
            HAYAIMONOGATI = False
            KanriPCname = ""
            YomikomiFileName = ""
            iqa = FreeFile()
            ' The file is opened read-only, and the record length argument -1 leaves the default;
            ' it is closed right after the two reads.
            FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            FileGet(iqa, wData)         '工事共通データの読込み
            ' wXY continues from the file position where wData's elements ended.
            FileGet(iqa, wXY)
            FileClose(iqa)
        ElseIf FileChk = 110 Then
            wFile = ListBox1.Items(0).ToString
            If Dir(wFile) = "" Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                System.Windows.Forms.MessageBox.Show(ml.ErrorMessage02, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' All eleven header slots are set to empty strings before FileGet fills them.
            For i = 0 To 10
                wMoji(i) = ""
            Next
            iqa = FreeFile()
            FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            FileGet(iqa, wMoji)
            FileClose(iqa)
            ' Only element 0 of the header is compared. On a match the file is opened again, so
            ' the next read starts at the beginning and wData's first elements take in the same
            ' leading data as the header.
            If wMoji(0) = ml.ooi Then
' Label shared with FileChk 111, which jumps here after its own header check to reuse the data
' read below.
i5:

            Else
                ' On a header mismatch the message is shown and FileNew runs with ioj True, then
                ' ioj is reset; nothing from the file is loaded.
                MessageBox.Show(ml.ErrorMessage08, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ioj = True
                Call FileNew()
                ioj = False
                Exit Sub
            End If
            iqa = FreeFile()
            FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            FileGet(iqa, wData)         '工事共通データの読込み
            FileGet(iqa, wXY)
            FileClose(iqa)
            ' Skips the default branch's read and joins the common copying at i1.
            GoTo i1
        ElseIf FileChk = 111 Then
            ' FileChk 111 reads RirekiName. After a passing header check it jumps into the FileChk
            ' 110 branch at i5, so both share one data read.
            wFile = RirekiName
            If Dir(wFile) = "" Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                System.Windows.Forms.MessageBox.Show(ml.ErrorMessage02, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            For i = 0 To 10
                wMoji(i) = ""
            Next
            iqa = FreeFile()
            FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            FileGet(iqa, wMoji)
            FileClose(iqa)
            If wMoji(0) = ml.ooi Then
                GoTo i5
            Else
                MessageBox.Show(ml.ErrorMessage08, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ioj = True
                Call FileNew()
                ioj = False
                Exit Sub
            End If
        Else
            ' A non-empty LoadFileNameOverride takes precedence over the dialog's file name.
            If LoadFileNameOverride <> "" Then
                wFile = LoadFileNameOverride
            Else
                wFile = OpenFileDialog1.FileName
            End If
            If Dir(wFile) = "" Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        'カーソルを元に戻す
                System.Windows.Forms.MessageBox.Show(ml.ErrorMessage02, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            For i = 0 To 10
                wMoji(i) = ""
            Next
            iqa = FreeFile()
            FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            FileGet(iqa, wMoji)
            FileClose(iqa)
            ' The Then part is empty: a matching header simply falls through to the read below.
            If wMoji(0) = ml.ooi Then
            Else
                MessageBox.Show(ml.ErrorMessage08, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ioj = True
                Call FileNew()
                ioj = False
                Exit Sub
            End If
            iqa = FreeFile()
            FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
            FileGet(iqa, wData)         '工事共通データの読込み
            FileGet(iqa, wXY)
            FileClose(iqa)
        End If

' Every successful read arrives here with wData and wXY filled and the file already closed.
i1:

        GroupBox49.Visible = False
        Group壁率比面積.Visible = False
        Panel設計概要.Visible = False
        ' AutoCalcRunning stays True until the step near the end that shows Panel設計概要 again;
        ' ERRR_EXIT also resets it.
        AutoCalcRunning = True

        ' Each storey uses a block of ten wXY slots from 35600. Storey 2 reads 35610 to 35618, and
        ' slot 9 of each block is not read.
        For i = 1 To 3
            TyokuYukaMenseki(i) = wXY((i - 1) * 10 + 35600)             '直床面積の保存
            TyokuBalMenseki(i) = wXY((i - 1) * 10 + 35601)              '直ＢＡＬ面積の保存
            TyokuKoyaMenseki(i) = wXY((i - 1) * 10 + 35602)             '直小屋裏面積の保存
            TyokuOHMenseki(i) = wXY((i - 1) * 10 + 35603)               '直ＯＨ面積の保存
            TyokuPochMenseki(i) = wXY((i - 1) * 10 + 35604)             '直ポーチ面積の保存
            TyokuHukiMenseki(i) = wXY((i - 1) * 10 + 35605)             '直吹抜面積の保存
            TyokuKoryoMenseki(i) = wXY((i - 1) * 10 + 35606)            '直考慮面積の保存
            TyokuSinseiMenseki(i) = wXY((i - 1) * 10 + 35607)           '直申請面積の保存
            TyokuKoryoHoseiMenseki(i) = wXY((i - 1) * 10 + 35608)       '直床面積考慮補正値の保存
        Next

        ' Komoku 10 and 11 come from wData 8 and 9, and Komoku 0 to 9 come from wData 10 to 19.
        ' Komoku(0) later becomes the window title.
        Komoku(10) = wData(8)
        Komoku(11) = wData(9)

        For i = 0 To 9
            Komoku(i) = wData(i + 10)
        Next i
        ' Kaidate, JibanSyurui, MensekiCHK and HuatuRyoku keep the raw slot values; the radios and
        ' the list are set from them further down.
        Kaidate = wData(22)
        JibanSyurui = wData(23)
        JibanBairitu = wData(24)
        HuatuRyoku = wData(25)
        ' CInt raises an error on a non-numeric slot, which sends the load to ERRR_EXIT.
        LineCount = CInt(wData(26))
        Kaku4Count = CInt(wData(27))
        SinCount = CInt(wData(28))
        XSinCount = CInt(wData(29))
        YSinCount = CInt(wData(30))
        GRID = CSng(wData(31))
        Text単位グリッド.Text = CStr(GRID)
        MensekiCHK = wData(32)
        KyoyoHensinRitu = wData(33)

        JusokuCOUNT = wData(34)
        ' JusokuChk ends True only when slot 35 is 1 and JusokuCOUNT is nonzero.
        If wData(35) = 1 Then
            JusokuChk = True
        Else
            JusokuChk = False
        End If
        If JusokuCOUNT = 0 Then
            JusokuChk = False
        End If
        YukaGoseiCount = wData(38)                                        '床金物組成数
        YukaKukakuCount = wData(39)                                       '床区画計算数
        ' Five rows of two wXY slots from 35121: row i takes 35121+2i and 35122+2i, so row 4 reads
        ' 35129 and 35130.
        TokuYukaSiyo(0, 0) = wXY(35121)
        TokuYukaSiyo(0, 1) = wXY(35122)
        TokuYukaSiyo(1, 0) = wXY(35123)
        TokuYukaSiyo(1, 1) = wXY(35124)
        TokuYukaSiyo(2, 0) = wXY(35125)
        TokuYukaSiyo(2, 1) = wXY(35126)
        TokuYukaSiyo(3, 0) = wXY(35127)
        TokuYukaSiyo(3, 1) = wXY(35128)
        TokuYukaSiyo(4, 0) = wXY(35129)
        TokuYukaSiyo(4, 1) = wXY(35130)

        Text床倍率仕様1.Text = CStr(TokuYukaSiyo(0, 0))
        Text床倍率仕様2.Text = CStr(TokuYukaSiyo(1, 0))
        Text床倍率仕様3.Text = CStr(TokuYukaSiyo(2, 0))
        Text床倍率仕様4.Text = CStr(TokuYukaSiyo(3, 0))
        Text床倍率仕様5.Text = CStr(TokuYukaSiyo(4, 0))
        ' Positive values in column 1 are cut, not rounded, to two decimals: 1.237 gives
        ' Fix(123.7)/100 = 1.23. Zero, negative and non-numeric entries stay as read and leave
        ' their text box unchanged.
        For i = 0 To 4
            If Val(TokuYukaSiyo(i, 1)) > 0 Then
                TokuYukaSiyo(i, 1) = Fix(Val(TokuYukaSiyo(i, 1)) * 100) / 100
            End If
        Next i
        If Val(TokuYukaSiyo(0, 1)) > 0 Then
            Text床倍率1.Text = Format(Val(TokuYukaSiyo(0, 1)), ml.kfa)
        End If
        If Val(TokuYukaSiyo(1, 1)) > 0 Then
            Text床倍率2.Text = Format(Val(TokuYukaSiyo(1, 1)), ml.kfa)
        End If
        If Val(TokuYukaSiyo(2, 1)) > 0 Then
            Text床倍率3.Text = Format(Val(TokuYukaSiyo(2, 1)), ml.kfa)
        End If
        If Val(TokuYukaSiyo(3, 1)) > 0 Then
            Text床倍率4.Text = Format(Val(TokuYukaSiyo(3, 1)), ml.kfa)
        End If
        If Val(TokuYukaSiyo(4, 1)) > 0 Then
            Text床倍率5.Text = Format(Val(TokuYukaSiyo(4, 1)), ml.kfa)
        End If
        ' CBool of this slot decides which set of eleven names wData(42) fills.
        KanaKanriCHK = CBool(wData(41))                                 '金物一覧管理フラグ
        If KanaKanriCHK Then
            ' wData(42) holds eleven fields split by ml.nko. Each pair of lines takes the text
            ' before the first separator, then drops everything through it, so field 10 is
            ' whatever remains. If a separator is missing, InStr returns 0, Left gets length -1
            ' and raises an error that ends in ERRR_EXIT.
            Kanamono(0) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(1) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(2) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(3) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(4) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(5) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(6) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(7) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(8) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(9) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono(10) = wData(42)
            ' Spaces around each field are removed after the split, so padding in the file does
            ' not reach the names.
            For i = 0 To 10
                Kanamono(i) = Trim(Kanamono(i))
            Next
        Else
            Kanamono1(0) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(1) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(2) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(3) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(4) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(5) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(6) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(7) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(8) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(9) = Strings.Left(wData(42), InStr(wData(42), ml.nko) - 1)
            wData(42) = Mid(wData(42), InStr(wData(42), ml.nko) + 1)
            Kanamono1(10) = wData(42)
            ' Row 3 of KanaITIRAN is filled only when wData(67) contains a separator. Otherwise
            ' row 3 keeps its earlier contents, which are still trimmed and copied to row 0 below.
            If InStr(wData(67), ml.nko) > 0 Then
                KanaITIRAN(3, 0) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 1) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 2) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 3) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 4) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 5) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 6) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 7) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 8) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 9) = Strings.Left(wData(67), InStr(wData(67), ml.nko) - 1)
                wData(67) = Mid(wData(67), InStr(wData(67), ml.nko) + 1)
                KanaITIRAN(3, 10) = wData(67)
            End If
            For i = 0 To 10
                Kanamono1(i) = Trim(Kanamono1(i))
                KanaITIRAN(3, i) = Trim(KanaITIRAN(3, i))
                ' Row 0 becomes a copy of row 3. The later check for an empty row 3 depends on
                ' this branch having run.
                KanaITIRAN(0, i) = KanaITIRAN(3, i)
            Next
        End If
        ' Three heights: two are cut before separators and the third is the remainder. Val turns
        ' text that does not start with a number into 0.
        UtinoriTakasa(0) = Val(Strings.Left(wData(43), InStr(wData(43), ml.nko) - 1))
        wData(43) = Mid(wData(43), InStr(wData(43), ml.nko) + 1)
        UtinoriTakasa(1) = Val(Strings.Left(wData(43), InStr(wData(43), ml.nko) - 1))
        wData(43) = Mid(wData(43), InStr(wData(43), ml.nko) + 1)
        UtinoriTakasa(2) = Val(wData(43))

        ' Seven values cut the same way; the seventh is the text after the sixth separator.
        JUNTAITakasa(0) = Val(Strings.Left(wData(44), InStr(wData(44), ml.nko) - 1))
        wData(44) = Mid(wData(44), InStr(wData(44), ml.nko) + 1)
        JUNTAITakasa(1) = Val(Strings.Left(wData(44), InStr(wData(44), ml.nko) - 1))
        wData(44) = Mid(wData(44), InStr(wData(44), ml.nko) + 1)
        JUNTAITakasa(2) = Val(Strings.Left(wData(44), InStr(wData(44), ml.nko) - 1))
        wData(44) = Mid(wData(44), InStr(wData(44), ml.nko) + 1)
        JUNTAITakasa(3) = Val(Strings.Left(wData(44), InStr(wData(44), ml.nko) - 1))
        wData(44) = Mid(wData(44), InStr(wData(44), ml.nko) + 1)
        JUNTAITakasa(4) = Val(Strings.Left(wData(44), InStr(wData(44), ml.nko) - 1))
        wData(44) = Mid(wData(44), InStr(wData(44), ml.nko) + 1)
        JUNTAITakasa(5) = Val(Strings.Left(wData(44), InStr(wData(44), ml.nko) - 1))
        wData(44) = Mid(wData(44), InStr(wData(44), ml.nko) + 1)
        JUNTAITakasa(6) = Val(wData(44))

        ' Six pairs. Column 0 keeps the text as is and column 1 holds its Val; the sixth number is
        ' the remainder, with no trailing separator.
        MenZaiSeino(0, 0) = Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1)
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)
        MenZaiSeino(0, 1) = Val(Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1))
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)

        MenZaiSeino(1, 0) = Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1)
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)
        MenZaiSeino(1, 1) = Val(Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1))
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)

        MenZaiSeino(2, 0) = Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1)
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)
        MenZaiSeino(2, 1) = Val(Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1))
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)

        MenZaiSeino(3, 0) = Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1)
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)
        MenZaiSeino(3, 1) = Val(Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1))
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)

        MenZaiSeino(4, 0) = Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1)
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)
        MenZaiSeino(4, 1) = Val(Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1))
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)

        MenZaiSeino(5, 0) = Strings.Left(wData(45), InStr(wData(45), ml.nko) - 1)
        wData(45) = Mid(wData(45), InStr(wData(45), ml.nko) + 1)
        MenZaiSeino(5, 1) = Val(wData(45))


        ' A slot that is zero, negative or not numeric becomes 0; a positive slot is stored as
        ' read, not as its Val.
        If Val(wData(57)) > 0 Then
            KaiTakasa(0) = wData(57)
        Else
            KaiTakasa(0) = 0
        End If
        If Val(wData(58)) > 0 Then
            KaiTakasa(1) = wData(58)
        Else
            KaiTakasa(1) = 0
        End If
        If Val(wData(59)) > 0 Then
            KaiTakasa(2) = wData(59)
        Else
            KaiTakasa(2) = 0
        End If

        ' The flags follow two rules. Slots 46, 48 and 49 count as on for any value other than
        ' ml.kjj, while slots 70 and 50 count as on only for ml.mxc.
        If wData(46) = ml.kjj Then                       '土塗壁５倍のチェック初期
            TutinuriKABEChk = False
            壁倍率05を土塗壁ToolStripMenuItem.Checked = False
        Else
            TutinuriKABEChk = True                      '土塗壁５倍のチェック
            壁倍率05を土塗壁ToolStripMenuItem.Checked = True
        End If

        If wData(70) = ml.mxc Then                       '鉄筋９かけのチェック
            Tekkin9Chk = True
        Else
            Tekkin9Chk = False
        End If
        ' The Kaku3Count read here is replaced if the renumbering of type 5 and 51 records below
        ' finds any match.
        TakakuYukaCount = wData(71)
        Kaku3Count = wData(72)

        If wData(48) = ml.kjj Then
            NSUJIKAICHK = False                                        'ＮＳジャッカイチェック'default:継手短縮チェックが無いフラグ
        Else
            NSUJIKAICHK = True                                        'ＮＳジャッカイチェック'以降：継手短縮チェックが有るフラグ
        End If

        If wData(49) = ml.kjj Then
            TantyuKeisanCHK = False                                   '短長計算チェック初期
        Else
            TantyuKeisanCHK = True                                   '短長計算チェック
        End If

        If wData(50) = ml.mxc Then                       '９００未満算定のチェック
            Miman900Chk = True
        Else
            Miman900Chk = False
        End If

        ' If slot 75 is neither ml.mxc nor ml.kjj, DFRenkabe keeps whatever value it had before
        ' the load.
        If wData(75) = ml.mxc Then
            DFRenkabe = True                          '連Ｋ壁チェックの場合'連Ｋ壁の建物重量と面積の比に依らない
        ElseIf wData(75) = ml.kjj Then
            DFRenkabe = False                        '設定なしの場合'連Ｋ壁の建物重量と面積の比に依らない（大）
        End If

        ' Rows are ten slots apart from 51: row i, column j reads 51+10i+j, so row 2, column 3
        ' reads 74.
        For i = 0 To 2
            For j = 0 To 3
                KakuSunpo(i, j) = wData(51 + i * 10 + j)            '隈出寸法
            Next
        Next
        For i = 0 To 2
            MitukeMensekiX(i + 1) = wData(81 + i)             '筋かい面Ｘ
            MitukeMensekiY(i + 1) = wData(91 + i)             '筋かい面ｙ
            JisinRyoku(i + 1) = wData(101 + i)                '地震力
        Next
        ' Sixteen slots from 111 to 126, read as 111+4i+j.
        For i = 0 To 3
            For j = 0 To 3
                TakakuMenseki(i, j) = wData(111 + i * 4 + j)        '高区面積
            Next
        Next
        ' These four tables use pairs based at 131, 141, 151 and 161. Element (i, j) reads
        ' base+2i+j; for example, HituyoKabe1P4X(3, 1) reads 138.
        For i = 0 To 3
            For j = 0 To 1
                HituyoKabe1P4X(i, j) = wData(131 + i * 2 + j)       '必要壁量\ｘ
            Next
        Next
        For i = 0 To 3
            For j = 0 To 1
                HituyoKabe1P4Y(i, j) = wData(141 + i * 2 + j)       '必要壁量\ｙ
            Next
        Next
        For i = 0 To 3
            For j = 0 To 1
                JusokuRituX(i, j) = wData(151 + i * 2 + j)       '住宅壁量比\ｘ
            Next
        Next
        For i = 0 To 3
            For j = 0 To 1
                JusokuRituY(i, j) = wData(161 + i * 2 + j)       '住宅壁量年\ｙ
            Next
        Next
        For i = 0 To 3
            For j = 0 To 1
                JusokuKabeRitu(i, j) = wData(171 + i * 2 + j)       '住宅壁量率
            Next
        Next
        ' Line records sit every 20 slots from 200: record i reads 180+20i+j for columns 0 to 15.
        ' Record 1 uses 200 to 215 and record 1000 uses 20180 to 20195. All 1000 rows are loaded
        ' even when LineCount is smaller.
        For i = 1 To 1000                               '最大データ数（ラインデータ）'データのチェック
            For j = 0 To 15
                CadData(i, j) = wData(180 + i * 20 + j)      ' CAD情報の読込み
            Next j
            ' When a type 4 record has no direction in column 12, one is derived from its
            ' endpoints: equal Y gives 1, equal X gives 2, and otherwise the longer axis decides.
            If CadData(i, 0) = 4 Then ' 筋かいの場合
                If Val(CadData(i, 12)) = 0 Then   ' 筋かい方向が設定されていない場合
                    If CadData(i, 2) = CadData(i, 4) Then       ' Ｙが等しいの場合
                        CadData(i, 12) = 1
                    ElseIf CadData(i, 1) = CadData(i, 3) Then   ' Ｘが等しいの場合
                        CadData(i, 12) = 2
                    Else
                        ' In the diagonal case the endpoints are swapped so the first point has
                        ' the smaller coordinate along the longer axis. Example: (100, 0)-(0, 50)
                        ' has |dx| 100 >= |dy| 50, so it becomes (0, 50)-(100, 0) with direction
                        ' 3. A tie also goes to 3.
                        If Abs(CadData(i, 1) - CadData(i, 3)) >= Abs(CadData(i, 2) - CadData(i, 4)) Then
                            If CadData(i, 1) > CadData(i, 3) Then
                                wxx1 = CadData(i, 1)
                                wyy1 = CadData(i, 2)
                                CadData(i, 1) = CadData(i, 3)
                                CadData(i, 2) = CadData(i, 4)
                                CadData(i, 3) = wxx1
                                CadData(i, 4) = wyy1
                            End If
                            CadData(i, 12) = 3                  ' 平行２辺の長さの差の方が大きい場合はＸ軸方向
                        Else
                            If CadData(i, 2) > CadData(i, 4) Then
                                wxx1 = CadData(i, 1)
                                wyy1 = CadData(i, 2)
                                CadData(i, 1) = CadData(i, 3)
                                CadData(i, 2) = CadData(i, 4)
                                CadData(i, 3) = wxx1
                                CadData(i, 4) = wyy1
                            End If
                            CadData(i, 12) = 4                  ' 平行２辺の長さの差の方が大きい場合はＹ軸方向
                        End If
                    End If
                End If
            End If
            ' Types 3, 6, 8 and 9 adjust only their first point (columns 1 and 2); every other
            ' type adjusts both points.
            If CadData(i, 0) = 3 Or CadData(i, 0) = 6 Or CadData(i, 0) = 8 Or CadData(i, 0) = 9 Then
                For j = 1 To 2
                    ' Str gives the number as text. When that text contains ml.kfe, the single
                    ' character after it selects a 0.1 shift: ml.kfc moves the value away from
                    ' zero, ml.Γ moves it toward zero, and any other character leaves it alone.
                    If InStr(Str(CadData(i, j)), ml.kfe) > 0 Then                 '算出する
                        If Strings.Right(Mid(Str(CadData(i, j)), InStr(Str(CadData(i, j)), ml.kfe), 2), 1) = ml.kfc Then       '算出しない
                            If CadData(i, j) > 0 Then
                                CadData(i, j) = CadData(i, j) + 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            ElseIf CadData(i, j) < 0 Then
                                CadData(i, j) = CadData(i, j) - 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            End If
                        ElseIf Strings.Right(Mid(Str(CadData(i, j)), InStr(Str(CadData(i, j)), ml.kfe), 2), 1) = ml.Γ Then     '算出する
                            If CadData(i, j) > 0 Then
                                CadData(i, j) = CadData(i, j) - 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            ElseIf CadData(i, j) < 0 Then
                                CadData(i, j) = CadData(i, j) + 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            End If
                        End If
                    End If
                Next j
            Else
                For j = 1 To 4
                    If InStr(Str(CadData(i, j)), ml.kfe) > 0 Then                 '算出する
                        If Strings.Right(Mid(Str(CadData(i, j)), InStr(Str(CadData(i, j)), ml.kfe), 2), 1) = ml.kfc Then       '算出しない
                            If CadData(i, j) > 0 Then
                                CadData(i, j) = CadData(i, j) + 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            ElseIf CadData(i, j) < 0 Then
                                CadData(i, j) = CadData(i, j) - 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            End If
                        ElseIf Strings.Right(Mid(Str(CadData(i, j)), InStr(Str(CadData(i, j)), ml.kfe), 2), 1) = ml.Γ Then     '算出する
                            If CadData(i, j) > 0 Then
                                CadData(i, j) = CadData(i, j) - 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            ElseIf CadData(i, j) < 0 Then
                                CadData(i, j) = CadData(i, j) + 0.1           '算出しないは５ｘが０．５に変換される．逆に有る場合は+0.05になるから必ず最後が５にはならない
                            End If
                        End If
                    End If
                Next j
            End If
            ' Fix truncates toward zero, so 12.34 becomes 12.3 and -12.34 becomes -12.3. The shift
            ' above happens before this cut and can change which tenth is kept.
            For j = 1 To 4
                CadData(i, j) = Fix(CadData(i, j) * 10) / 10          '小数点以下は切り捨てる
            Next j
        Next i
        ' Brace records sit every 20 slots from 22000: record i reads 21980+20i+j, so record 100
        ' uses 23980 to 23999.
        For i = 1 To 100                               '最大データ数（ラインデータ）'データのチェック
            For j = 0 To 19
                SinData(i, j) = wData(21980 + i * 20 + j)     ' 筋かい情報の読込み
            Next j
        Next i
        ' Eleven columns per record, with records 20 slots apart from 25020; record 200 uses 29000
        ' to 29010.
        For i = 1 To 200                               '最大データ数（ラインデータ）'データのチェック
            For j = 0 To 10
                JusokuData(i, j) = wData(25000 + i * 20 + j)      ' 筋かい情報の読込み
            Next j
        Next i

        ' Columns 20 to 29 of each brace come from 30000+10i+j (record 1 reads 30030 to 30039).
        ' This happens only when wData(0) is ml.ooi, or is ml.ook with the number read from
        ' wData(1) from its fourth character at least 2.75. For any other file these columns are
        ' zeroed.
        If wData(0) = ml.ooi Or (wData(0) = ml.ook And Val(Trim(Mid(wData(1), 4))) >= 2.75) Then
            For i = 1 To 100                               '最大データ数（ラインデータ）'データのチェック
                For j = 20 To 29
                    SinData(i, j) = wData(30000 + i * 10 + j)     ' 筋かい情報の読込み
                Next j
            Next i
        Else
            For i = 1 To 100                               '最大データ数（ラインデータ）'データのチェック
                For j = 20 To 29
                    SinData(i, j) = 0
                Next j
            Next i
        End If

        ' DFSinCount keeps the count as loaded. For each loaded brace, column 5 or 6 is cleared
        ' when it is positive and equal to column 9; for example, columns 5, 6, 9 of 3, 2, 3
        ' become 0, 2, 3.
        If SinCount > 0 Then
            DFSinCount = SinCount                                                    '初期の筋かい本数
            For i = 1 To SinCount
                If Val(SinData(i, 5)) > 0 And Val(SinData(i, 9)) = Val(SinData(i, 5)) Then
                    SinData(i, 5) = 0
                End If
                If Val(SinData(i, 6)) > 0 And Val(SinData(i, 9)) = Val(SinData(i, 6)) Then
                    SinData(i, 6) = 0
                End If
            Next
        End If

        ' The outer test gates all Dxf values and the Radio軸組工法 setting. The inner test takes wXY
        ' for numbers above 1.18 and the wData layout for numbers above 1.1 up to 1.18. Files
        ' failing the outer test leave the Dxf fields as they were.
        If wData(0) = ml.ooi Or (wData(0) = ml.ook And Val(Trim(Mid(wData(1), 4))) > 1.1) Then  ' 2010/11ダイカスト筋交金物追加に対応して拡張
            If wData(0) = ml.ooi Or (wData(0) = ml.ook And Val(Trim(Mid(wData(1), 4))) > 1.18) Then  '2010/11ダイカスト筋交金物追加に対応して拡張

                DxfDataXcount = wXY(0)
                DxfWidthX(0) = wXY(1)
                DxfWidthX(1) = wXY(2)
                DxfHeightX(0) = wXY(3)
                DxfHeightX(1) = wXY(4)

                DxfDataYcount = wXY(10)
                DxfWidthY(0) = wXY(11)
                DxfWidthY(1) = wXY(12)
                DxfHeightY(0) = wXY(13)
                DxfHeightY(1) = wXY(14)

                ' From wXY there are 1000 records of ten slots each. X record i reads 100+10i+j,
                ' so record 1000 ends at 10109; Y record i reads 10200+10i+j.
                For i = 1 To 1000                           '最大データ数（梁伏せデータ）'データのチェック
                    For j = 0 To 9
                        DxfDataX(i, j) = wXY(100 + i * 10 + j)      ' 筋かい情報の読込み
                        DxfDataY(i, j) = wXY(10200 + i * 10 + j)      ' 筋かい情報の読込み
                    Next j
                Next i
            Else
                DxfDataXcount = wData(29980)
                DxfWidthX(0) = wData(29981)
                DxfWidthX(1) = wData(29982)
                DxfHeightX(0) = wData(29983)
                DxfHeightX(1) = wData(29984)

                DxfDataYcount = wData(29990)
                DxfWidthY(0) = wData(29991)
                DxfWidthY(1) = wData(29992)
                DxfHeightY(0) = wData(29993)
                DxfHeightY(1) = wData(29994)


                ' The wData layout holds 200 records per axis, ten slots each: X from 30010 and Y
                ' from 33010.
                For i = 1 To 200                            '最大データ数（梁伏せデータ）'データのチェック
                    For j = 0 To 9
                        DxfDataX(i, j) = wData(30000 + i * 10 + j)      ' 筋かい情報の読込み
                        DxfDataY(i, j) = wData(33000 + i * 10 + j)      ' 筋かい情報の読込み
                    Next j
                Next i
            End If
            Radio軸組工法.Checked = True
        End If

        ' Axis names are read only for files passing this test; SinGenten and the 35103 check
        ' below run for every file.
        If wData(0) = ml.ooi Or (wData(0) = ml.ook And Val(Trim(Mid(wData(1), 4))) > 1.54) Then
            XJikumei = Val(wXY(35100))                        'X軸名
            YJikumei = Val(wXY(35101))                        'Y軸名
        End If
        SinGenten = Val(wXY(35102))                       '筋かいの原点座標
        ' The menu items change only when slot 35103 equals ml.mxc or ml.kjj. The slot value is
        ' then assigned to Checked, デフォルト is turned off either way, and 環境設定内容 is set opposite to
        ' 任意軸名.
        If wXY(35103) = ml.mxc Or wXY(35103) = ml.kjj Then                       '軸名表示＋任意入力チェック
            任意軸名ToolStripMenuItem.Checked = wXY(35103)
            If 任意軸名ToolStripMenuItem.Checked = True Then
                環境設定内容ToolStripMenuItem.Checked = False
                デフォルトToolStripMenuItem.Checked = False
            Else
                環境設定内容ToolStripMenuItem.Checked = True
                デフォルトToolStripMenuItem.Checked = False
            End If
        End If
        If wData(0) = ml.ooi Or (wData(0) = ml.ook And Val(Trim(Mid(wData(1), 4))) > 1.55) Then
            ' The count is in slot 34000, followed by twenty records of ten from 34010; record 20
            ' ends at 34209.
            NanameSinCount = wXY(34000)
            For i = 1 To 20
                For j = 0 To 9
                    NanameSinData(i, j) = wXY(34000 + i * 10 + j)
                Next
            Next
        End If
        ' Slot 35111 is read for every file, and only ml.mxc turns the option on.
        If wXY(35111) = ml.mxc Then                       '土塗壁外倍率を１０以上のチェックON
            TutiKABEBairituChk = True
            土塗壁倍率を１０以上ToolStripMenuItem.Checked = True
        Else
            TutiKABEBairituChk = False                            '土塗壁外倍率を１０以上のチェックOFF
            土塗壁倍率を１０以上ToolStripMenuItem.Checked = False
        End If
        If wData(0) = ml.ooi Or (wData(0) = ml.ook And Val(Trim(Mid(wData(1), 4))) > 1.61) Then
            ' These values are read only for files passing this test; other files leave DanperName
            ' and the related fields untouched.
            DanperName = wXY(35500)                                       '制震金具名称
            DanperBairitu = Val(wXY(35501))                               '制震壁量１
            DanperBairitu1 = Val(wXY(35503))                              '制震壁量２
            DanperUMUchk = CBool(wXY(35502))
            ' The whole group of 制震 controls follows DanperUMUchk. A stored amount of 0 shows as
            ' an empty box, not as 0.
            If DanperUMUchk Then
                Check制震使用.Checked = True
                Button制震登録.Enabled = True
                Button制震読込.Enabled = True
                Button制震登録.ForeColor = Color.Black
                Button制震読込.ForeColor = Color.Black
                Button制震登録.BackColor = Color.FromArgb(224, 224, 224)
                Button制震読込.BackColor = Color.FromArgb(224, 224, 224)
                Text制震金具名.Enabled = True
                Text制震壁量１.Enabled = True
                Text制震壁量２.Enabled = True
                Button制震登録.Enabled = True
                Button制震読込.Enabled = True
                Label制震01.Enabled = True
                Label制震02.Enabled = True
                Label制震03.Enabled = True
                Label制震04.Enabled = True
                Label制震05.Enabled = True
                Text制震金具名.Text = CStr(DanperName)
                Text制震壁量１.Text = CStr(DanperBairitu)
                Text制震壁量２.Text = CStr(DanperBairitu1)
                If Val(Text制震壁量１.Text) = 0 Then
                    Text制震壁量１.Text = ""
                End If
                If Val(Text制震壁量２.Text) = 0 Then
                    Text制震壁量２.Text = ""
                End If
            Else
                ' When the option is off, the fields are emptied and 制震金具箇所数ToolStripMenuItem is
                ' disabled; the on branch leaves that item's Enabled state as it was.
                Check制震使用.Checked = False
                Button制震登録.Enabled = False
                Button制震読込.Enabled = False
                Button制震登録.ForeColor = Color.LightGray
                Button制震読込.ForeColor = Color.LightGray
                Button制震登録.BackColor = Color.FromKnownColor(KnownColor.Control)
                Button制震読込.BackColor = Color.FromKnownColor(KnownColor.Control)
                Text制震金具名.Enabled = False
                Text制震壁量１.Enabled = False
                Text制震壁量２.Enabled = False
                Text制震金具名.Text = ""
                Text制震壁量１.Text = ""
                Text制震壁量２.Text = ""
                Button制震登録.Enabled = False
                Button制震読込.Enabled = False
                Label制震01.Enabled = False
                Label制震02.Enabled = False
                Label制震03.Enabled = False
                Label制震04.Enabled = False
                Label制震05.Enabled = False
                制震金具箇所数ToolStripMenuItem.Enabled = False
            End If
            ' Twenty rows: columns 0 to 9 come from 34500+10i+j and columns 10 to 19 from
            ' 34700+10i+j. Row 0, column 10 reads 34710, and row 19, column 19 reads 34899.
            For i = 0 To 19
                For j = 0 To 9
                    KabeYoso(i, j) = wXY(34500 + i * 10 + j)                      '壁情報１
                Next
            Next
            For i = 0 To 19
                For j = 10 To 19
                    KabeYoso(i, j) = wXY(34700 + i * 10 + j)                      '壁情報２
                Next
            Next
            ' Column 8 is cleared wherever column 6 is at least as large: 6 against 4 clears the
            ' 4, while 3 against 4 keeps it.
            For i = 0 To 19
                If Val(KabeYoso(i, 6)) >= Val(KabeYoso(i, 8)) Then
                    KabeYoso(i, 8) = 0
                End If
            Next
        End If
        ' Four numbers joined by separators go to YaneYukaJuryo 4 to 7, with element 8 as the
        ' working string. After the cuts, element 8 still holds the last two fields. An empty slot
        ' leaves all five elements untouched.
        If wXY(35510) <> "" Then
            YaneYukaJuryo(8) = wXY(35510)
            YaneYukaJuryo(4) = Val(Strings.Left(YaneYukaJuryo(8), InStr(YaneYukaJuryo(8), ml.nko) - 1))
            YaneYukaJuryo(8) = Mid(YaneYukaJuryo(8), InStr(YaneYukaJuryo(8), ml.nko) + 1)
            YaneYukaJuryo(5) = Val(Strings.Left(YaneYukaJuryo(8), InStr(YaneYukaJuryo(8), ml.nko) - 1))
            YaneYukaJuryo(8) = Mid(YaneYukaJuryo(8), InStr(YaneYukaJuryo(8), ml.nko) + 1)
            YaneYukaJuryo(6) = Val(Strings.Left(YaneYukaJuryo(8), InStr(YaneYukaJuryo(8), ml.nko) - 1))
            YaneYukaJuryo(7) = Val(Mid(YaneYukaJuryo(8), InStr(YaneYukaJuryo(8), ml.nko) + 1))
        End If
        ' Set True on every successful load, whatever the file holds.
        YaneYukaJuryoChk = True                              '下屋床荷重および自重入力可のチェックをONにする

        ' Only ml.mxc turns the option on; the check box text and colour follow the flag.
        If wXY(35519) = ml.mxc Then
            TyokuKaberituMensekiChk = True
        Else
            TyokuKaberituMensekiChk = False
        End If
        If TyokuKaberituMensekiChk Then
            CheckＤＦ壁率比面積.Checked = True
            CheckＤＦ壁率比面積.BackColor = Color.FromArgb(192, 255, 255)
            CheckＤＦ壁率比面積.Text = ml.DF壁率比面積ON
        Else
            CheckＤＦ壁率比面積.BackColor = Color.FromKnownColor(KnownColor.Control)
            CheckＤＦ壁率比面積.Text = ml.DF壁率比面積OFF
            CheckＤＦ壁率比面積.Checked = False
        End If
        ' A 4x4 table with rows ten slots apart from 35520, so (3, 3) reads 35553. A warning near
        ' the end compares MaxKaberituMenseki(1, 0) with 0.
        For i = 0 To 3
            For j = 0 To 3
                MaxKaberituMenseki(i, j) = wXY(35520 + i * 10 + j)
            Next
        Next
        ' Both options keep their earlier state unless slot 35590 holds ml.mxc or ml.kjj. In that
        ' case slot 35592 sets the correction flag and slot 35590 itself sets the area flag.
        If wXY(35590) = ml.mxc Or wXY(35590) = ml.kjj Then
            If wXY(35592) = ml.mxc Then  '床面積考慮補正ＯＮ
                YukamensekiKoryoChk = True
                Check考慮無床面有.Checked = True
            Else
                YukamensekiKoryoChk = False
                Check考慮無床面有.Checked = False
            End If
            If wXY(35590) = ml.mxc Then '壁量充足基準面積を使用
                TyokuYukaMensekiChk = True                                          '直床面積チェックＯＮ
            Else
                TyokuYukaMensekiChk = False                                          '直床面積チェックＯＦＦ
            End If
            If TyokuYukaMensekiChk Then
                CheckＤＦ床面積.Checked = True
                CheckＤＦ床面積.BackColor = Color.FromArgb(192, 255, 255)
                CheckＤＦ床面積.Text = ml.DF床面積ON
            Else
                CheckＤＦ床面積.BackColor = Color.FromKnownColor(KnownColor.Control)
                CheckＤＦ床面積.Text = ml.DF床面積OFF
                CheckＤＦ床面積.Checked = False
            End If
        End If
        ' Same ten-slots-per-storey layout as at the start of the copy, read again into the same
        ' arrays.
        For i = 1 To 3
            TyokuYukaMenseki(i) = wXY((i - 1) * 10 + 35600)             '直接読込み床面積
            TyokuBalMenseki(i) = wXY((i - 1) * 10 + 35601)              '直接ＢＡＬ面積
            TyokuKoyaMenseki(i) = wXY((i - 1) * 10 + 35602)             '直接小屋裏面積
            TyokuOHMenseki(i) = wXY((i - 1) * 10 + 35603)               '直接ＯＨ面積
            TyokuPochMenseki(i) = wXY((i - 1) * 10 + 35604)             '直接ポーチ面積
            TyokuHukiMenseki(i) = wXY((i - 1) * 10 + 35605)             '直接吹抜面積
            TyokuKoryoMenseki(i) = wXY((i - 1) * 10 + 35606)            '直接考慮面積
            TyokuSinseiMenseki(i) = wXY((i - 1) * 10 + 35607)           '直接申請面積
            TyokuKoryoHoseiMenseki(i) = wXY((i - 1) * 10 + 35608)       '直接床面積考慮補正値の保存
        Next
        ' Five rows of five from 35700, with rows ten slots apart. A value of 1000 in (1, 0) turns
        ' on the two range-line menu items.
        For i = 0 To 4
            For j = 0 To 4
                KyokaiData(i, j) = wXY(35700 + i * 10 + j) '表示座標範囲線
            Next j
        Next
        If KyokaiData(1, 0) = 1000 Then
            表示座標範囲線削除ToolStripMenuItem.Enabled = True
            表示座標範囲線表示ToolStripMenuItem.Checked = True
        End If
        ' CadData was loaded for rows 1 to 1000 only, so capping here keeps every later loop up to
        ' LineCount within the loaded rows.
        If LineCount > 1000 Then
            LineCount = 1000
        End If
        If LineCount <> 0 Then                                                                 'データが有るとき
            For i = 1 To LineCount
                ' After this loop every type 6 record has column 7 equal to 26.
                If CadData(i, 0) = 6 And CadData(i, 7) <> 26 Then
                    CadData(i, 7) = 26
                End If
            Next
        End If
        ' Renumbers column 9 of type 5 and 51 records. For each old number i from 1 to 50,
        ' matching records get the new number j, which starts at 1 and rises after every third
        ' match; the scan for that i stops at its third match. Example: old numbers 1,1,1,3,3,3
        ' become 1,1,1,2,2,2. A number handed out never exceeds the current i, so a renumbered
        ' record is not picked up again by a later pass. Kaku3Count ends as the last number handed
        ' out.
        j = 0 : k = 0
        For i = 1 To 50            '筋かい数カウント      ' 50は昔（上限）の設定数（固定）
            For ncnt = 1 To LineCount
                If CadData(ncnt, 0) = 5 Or CadData(ncnt, 0) = 51 Then
                    If CadData(ncnt, 9) = i Then
                        If k = 0 And j = 0 Then
                            j = 1
                        End If
                        k = k + 1
                        CadData(ncnt, 9) = j
                        Kaku3Count = j
                        If k = 3 Then
                            j = j + 1
                            k = 0
                            Exit For
                        End If
                    End If
                End If
            Next
        Next


        ' Column 5 is emptied on type 2 records only for files whose wData(0) is neither ml.ooi
        ' nor ml.ook and whose number is below 1.3.
        If wData(0) = ml.ooi Or wData(0) = ml.ook Then
        ElseIf Val(Trim(Mid(wData(1), 4))) < 1.3 Then                       '小壁判断導入以前の基礎スパン
            If LineCount <> 0 Then                                                 'データが有るとき
                For wcnt = 1 To LineCount                                          '筋かいをカウント
                    If CadData(wcnt, 0) = 2 Then                                   '筋かいのとき
                        CadData(wcnt, 5) = "" '金物指定を削除する
                    End If
                Next
            End If
        End If

        ' Axis-aligned type 4 records are put in ascending order along their varying axis.
        ' wData(30000) serves as the swap cell; none of the loads above read slot 30000 itself.
        If LineCount <> 0 Then                                                 'データが有るとき
            For i = 1 To LineCount                                          'ラインデータの点１（X－Y）が点２（X－Y）よりも大きい場合には入れ替え
                If CadData(i, 0) = 4 And CadData(i, 1) = CadData(i, 3) Then     '自由線で左右の値が等しいとき
                    If CadData(i, 2) > CadData(i, 4) Then
                        wData(30000) = CadData(i, 2)
                        CadData(i, 2) = CadData(i, 4)
                        CadData(i, 4) = wData(30000)
                    End If
                ElseIf CadData(i, 0) = 4 And CadData(i, 2) = CadData(i, 4) Then 'j自由線で上下の定が等しいとき
                    If CadData(i, 1) > CadData(i, 3) Then
                        wData(30000) = CadData(i, 1)
                        CadData(i, 1) = CadData(i, 3)
                        CadData(i, 3) = wData(30000)
                    End If
                End If
            Next
        End If


        ' Numbers below 1.3 force OmomiChk True. This test does not look at wData(0), and an
        ' unparsable wData(1) gives 0, which also lands here.
        If Val(Trim(Mid(wData(1), 4))) < 1.3 Then                       '旧版の基礎スパン
            OmomiChk = True
        Else
            OmomiChk = wData(36)
        End If


        '住所関係データ
        For i = 0 To 1000
            For j = 0 To 29
                Julyoku(i, j) = 0
            Next
        Next

        ' Compacts JusokuData. Rows 1 to JusokuCOUNT with a nonzero column 0 are copied in order
        ' to Julyoku, rows 0 to 100 are cleared, and the kept rows are written back from row 1.
        ' Example: column 0 values 5,0,7,0 leave former rows 1 and 3 as rows 1 and 2.
        k = 0
        For i = 1 To JusokuCOUNT
            If JusokuData(i, 0) <> 0 Then
                k = k + 1
                For j = 0 To 10
                    Julyoku(k, j) = JusokuData(i, j)
                Next
            End If
        Next i
        For i = 0 To 100
            For j = 0 To 10
                JusokuData(i, j) = 0
            Next j
        Next i
        If k <> 0 Then
            For i = 1 To k
                For j = 0 To 10
                    JusokuData(i, j) = Julyoku(i, j)
                Next j
            Next i
        End If
        ' VB names ignore case, so this assigns JusokuCOUNT: the count becomes the number of kept
        ' rows, 2 in the example above.
        JusokuCount = k
        ' FormNameChk chooses between Komoku(0) and FileName for the title, each placed after
        ' ml.nps.
        If FormNameChk = False Then
            Me.Text = ml.nps & Komoku(0)                   '物件名
        Else
            Me.Text = ml.nps & FileName
        End If
        ' FindStringExact returns -1 when no entry matches the text of HuatuRyoku, which leaves
        ' the list with nothing selected.
        List風圧.SelectedIndex = List風圧.FindStringExact(CStr(HuatuRyoku))
        Text工事名称.Text = Komoku(0)               '工事名称
        Text設計郵便.Text = Komoku(1)               '設計事務所郵便番号
        Text設計住所１.Text = Komoku(2)               '設計事務所住所１
        Text設計事名１.Text = Komoku(3)               '設計事務所名１
        Text設計氏名.Text = Komoku(4)               '氏名
        Text設計電話.Text = Komoku(5)               '設計電話番号
        Text設計事登録.Text = Komoku(6)               'TEL設計TEL（登）
        Text設計資格.Text = Komoku(7)               '設計資格
        Text工事場所.Text = Komoku(8)               '工事場所
        Text提出年月日.Text = Komoku(9)               '提出年月日
        Text設計住所２.Text = Komoku(10)              '設計住所２
        Text設計事名２.Text = Komoku(11)              '設計事務所名２
        ' These two values are not read from the file, so the boxes show the values the fields
        ' already held.
        Text地震地域係数.Text = Format(JisinTiikiKeisu, ml.kfa)               '地震地域係数
        Textばらつき.Text = Format(TaisinSeinoBaratuki, ml.kfa)                        '耐震性能等のばらつき（1.5）

        ' Kaidate 0, 1 or 2 checks one storey radio; any other value checks none of them here.
        If Kaidate = 0 Then Radio平家建.Checked = True
        If Kaidate = 1 Then Radio２階建.Checked = True
        If Kaidate = 2 Then Radio３階建.Checked = True

        ' Only the box of the selected ground class receives JibanBairitu; the other two keep
        ' their text.
        If JibanSyurui = 0 Then
            Text１種地盤.Text = Format(JibanBairitu, ml.kfa)               '１種地盤
        End If
        If JibanSyurui = 1 Then
            Text２種地盤.Text = Format(JibanBairitu, ml.kfa)               '２種地盤
        End If
        If JibanSyurui = 2 Then
            Text３種地盤.Text = Format(JibanBairitu, ml.kfa)               '３種地盤
        End If
        If JibanSyurui = 0 Then Radio１種地盤.Checked = True
        If JibanSyurui = 1 Then Radio２種地盤.Checked = True
        If JibanSyurui = 2 Then Radio３種地盤.Checked = True

        If MensekiCHK = 0 Then Radio簡易計算.Checked = True
        If MensekiCHK = 1 Then Radio精算面積.Checked = True

        ' These settings are fixed on every load, whatever the file holds.
        KeisanHoho = 12                               '３００から要素係数法に固定
        建物重量選択3Chk = 2
        Radio計算方法12.Checked = True
        Radio建物重量4.Checked = True
        Radio積雪無.Checked = True

        ' The comparison is exact: only a stored 0.3 selects Radio偏心３０, and any other value
        ' selects Radio偏心１５.
        If KyoyoHensinRitu = 0.3 Then
            Radio偏心３０.Checked = True
        Else
            Radio偏心１５.Checked = True
        End If

        ' WKaidate drives the floor-button enabling after TUIKA.
        WKaidate = Val(Kaidate)
        WJibanSyurui = Val(JibanSyurui)
        Text100.Text = KakuSunpo(0, 0)
        Text200.Text = KakuSunpo(1, 0)
        Text300.Text = KakuSunpo(2, 0)
        Text101.Text = KakuSunpo(0, 1)
        Text201.Text = KakuSunpo(1, 1)
        Text301.Text = KakuSunpo(2, 1)
        Text102.Text = KakuSunpo(0, 2)
        Text202.Text = KakuSunpo(1, 2)
        Text302.Text = KakuSunpo(2, 2)
        Text103.Text = KakuSunpo(0, 3)
        Text203.Text = KakuSunpo(1, 3)
        Text303.Text = KakuSunpo(2, 3)
        ' A zero value shows as an empty box; other values use format ml.kfa.
        If MitukeMensekiX(1) = 0 Then
            Text筋かい面Ｘ１.Text = ""
        Else
            Text筋かい面Ｘ１.Text = Format(MitukeMensekiX(1), ml.kfa)
        End If
        If MitukeMensekiX(2) = 0 Then
            Text筋かい面Ｘ２.Text = ""
        Else
            Text筋かい面Ｘ２.Text = Format(MitukeMensekiX(2), ml.kfa)
        End If
        If MitukeMensekiX(3) = 0 Then
            Text筋かい面Ｘ３.Text = ""
        Else
            Text筋かい面Ｘ３.Text = Format(MitukeMensekiX(3), ml.kfa)
        End If

        If MitukeMensekiY(1) = 0 Then
            Text筋かい面Ｙ１.Text = ""
        Else
            Text筋かい面Ｙ１.Text = Format(MitukeMensekiY(1), ml.kfa)
        End If
        If MitukeMensekiY(2) = 0 Then
            Text筋かい面Ｙ２.Text = ""
        Else
            Text筋かい面Ｙ２.Text = Format(MitukeMensekiY(2), ml.kfa)
        End If
        If MitukeMensekiY(3) = 0 Then
            Text筋かい面Ｙ３.Text = ""
        Else
            Text筋かい面Ｙ３.Text = Format(MitukeMensekiY(3), ml.kfa)
        End If
        ' Saisyo1Chk is True only while this Checked value is being assigned.
        Saisyo1Chk = True
        Check９００未満算定.Checked = Miman900Chk
        Saisyo1Chk = False
        Text階高平家.Text = CStr(KaiTakasa(0))
        Text階高１階.Text = CStr(KaiTakasa(1))
        Text階高２階.Text = CStr(KaiTakasa(2))

        Text横架平家.Text = CStr(UtinoriTakasa(0))
        Text横架１階.Text = CStr(UtinoriTakasa(1))
        Text横架２階.Text = CStr(UtinoriTakasa(2))
        Text天井平家.Text = CStr(JUNTAITakasa(0))
        Text天井１階.Text = CStr(JUNTAITakasa(1))
        Text天井２階.Text = CStr(JUNTAITakasa(2))
        Text掃出高.Text = CStr(JUNTAITakasa(3))
        Text腰窓大.Text = CStr(JUNTAITakasa(4))
        Text腰窓中.Text = CStr(JUNTAITakasa(5))
        Text小窓高.Text = CStr(JUNTAITakasa(6))
        Text準１材質.Text = CStr(MenZaiSeino(0, 0))
        Text準１倍率.Text = Format(Val(MenZaiSeino(0, 1)), ml.җ)
        Text準２材質.Text = CStr(MenZaiSeino(1, 0))
        Text準２倍率.Text = Format(Val(MenZaiSeino(1, 1)), ml.җ)
        Text準３材質.Text = CStr(MenZaiSeino(2, 0))
        Text準３倍率.Text = Format(Val(MenZaiSeino(2, 1)), ml.җ)
        Text準４材質.Text = CStr(MenZaiSeino(3, 0))
        Text準４倍率.Text = Format(Val(MenZaiSeino(3, 1)), ml.җ)
        Text準５材質.Text = CStr(MenZaiSeino(4, 0))
        Text準５倍率.Text = Format(Val(MenZaiSeino(4, 1)), ml.җ)
        ' The first character of MenZaiSeino(5, 0) picks one of two radios, and its last character
        ' picks one of three. A character matching none leaves those radios as they were. The
        ' checked radio in each group then gets the highlight colour and the others get Control.
        If Strings.Left(MenZaiSeino(5, 0), 1) = ml.Γ Then Radio準６１.Checked = True              '厚：0.7
        If Strings.Left(MenZaiSeino(5, 0), 1) = ml.Α Then Radio準６２.Checked = True              '厚：1.0
        If Strings.Right(MenZaiSeino(5, 0), 1) = ml.Λ Then Radio準６３.Checked = True              '厚：1.2
        If Strings.Right(MenZaiSeino(5, 0), 1) = ml.Ι Then Radio準６４.Checked = True              '厚：1.5
        If Strings.Right(MenZaiSeino(5, 0), 1) = ml.τ Then Radio準６５.Checked = True              '厚：2.2
        If Radio準６１.Checked Then
            Radio準６１.BackColor = Color.FromArgb(192, 255, 255)
            Radio準６２.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio準６２.Checked Then
            Radio準６１.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６２.BackColor = Color.FromArgb(192, 255, 255)
        End If
        If Radio準６３.Checked Then
            Radio準６３.BackColor = Color.FromArgb(192, 255, 255)
            Radio準６４.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６５.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio準６４.Checked Then
            Radio準６３.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６４.BackColor = Color.FromArgb(192, 255, 255)
            Radio準６５.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio準６５.Checked Then
            Radio準６３.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６４.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６５.BackColor = Color.FromArgb(192, 255, 255)
        End If


        'もし床開口が有れば必要壁量の自重のパラメータ－は計算床面積の算出後に今処理
        Dim WJuryoChk As Integer = 0
        ' The scan starts at row 0. For each type 41 record, columns 9, 10 and 8 go into Kaiko,
        ' MenZai and MMM before JUNKabeBairituKeisan2 runs. Column 5 is then compared with the
        ' resulting KabeBairitu, and the first mismatch sets WJuryoChk and stops the scan. The
        ' warning itself is shown later.
        If LineCount > 0 Then
            For i = 0 To LineCount
                If CadData(i, 0) = 41 Then                      '床開口の時
                    Kaiko = CadData(i, 9)
                    MenZai = CadData(i, 10)
                    MMM = CInt(CadData(i, 8))
                    JUNKabeBairituKeisan2()
                    If CadData(i, 5) <> KabeBairitu Then                        '壁倍率が異なる場合
                        WJuryoChk = 1
                        Exit For                                        '抜ける
                    End If
                End If
            Next
            ' Looks for a type 41 record lying on a type 4 record with the same column 8 value.
            ' All four coordinates must fall within SakuzuGosa, with endpoints in the same or
            ' reversed order; with SakuzuGosa 5, for example, 1003 matches 1000. The first match
            ' whose column 9 is above 1 sets Jun2TairyokuChk and skips the rest. The scan covers
            ' LineCount squared pairs.
            Jun2TairyokuChk = False
            For k = 1 To LineCount
                For i = 1 To LineCount
                    If CadData(k, 0) = 41 And CadData(i, 0) = 4 And _
                    CadData(k, 8) = CadData(i, 8) And _
                    CadData(k, 1) - SakuzuGosa <= CadData(i, 1) And CadData(k, 1) + SakuzuGosa >= CadData(i, 1) And _
                    CadData(k, 2) - SakuzuGosa <= CadData(i, 2) And CadData(k, 2) + SakuzuGosa >= CadData(i, 2) And _
                    CadData(k, 3) - SakuzuGosa <= CadData(i, 3) And CadData(k, 3) + SakuzuGosa >= CadData(i, 3) And _
                    CadData(k, 4) - SakuzuGosa <= CadData(i, 4) And CadData(k, 4) + SakuzuGosa >= CadData(i, 4) Then
                        If Val(CadData(k, 9)) > 1 Then        '小壁は除く（寸法上開口としてされての幅９００ｘ高３６００では無い場合）
                            Jun2TairyokuChk = True
                            GoTo TUIKA
                        End If
                    ElseIf CadData(k, 0) = 41 And CadData(i, 0) = 4 And _
                    CadData(k, 8) = CadData(i, 8) And _
                    CadData(k, 1) - SakuzuGosa <= CadData(i, 3) And CadData(k, 1) + SakuzuGosa >= CadData(i, 3) And _
                    CadData(k, 2) - SakuzuGosa <= CadData(i, 4) And CadData(k, 2) + SakuzuGosa >= CadData(i, 4) And _
                    CadData(k, 3) - SakuzuGosa <= CadData(i, 1) And CadData(k, 3) + SakuzuGosa >= CadData(i, 1) And _
                    CadData(k, 4) - SakuzuGosa <= CadData(i, 2) And CadData(k, 4) + SakuzuGosa >= CadData(i, 2) Then
                        If Val(CadData(k, 9)) > 1 Then        '小壁は除く（寸法上開口としてされての幅９００ｘ高３６００では無い場合）
                            Jun2TairyokuChk = True
                            GoTo TUIKA
                        End If
                    End If
                Next
            Next
        End If
' Reached either by falling through the checks or from the first qualifying pair.
TUIKA:
        Me.TabControl1.Visible = True
        Me.TabControl1.SelectedTab = Me.TabControl1.TabPages(0)

        ' Selecting tab 0 and the overview button opens the form on its overview page; the other
        ' buttons get their default images.
        ToolStrip概要.Checked = True
        ToolStrip概要.Image = My.Resources.Settei2
        ToolStrip１階.Image = My.Resources.K1f1
        ToolStrip２階.Image = My.Resources.K2f1
        ToolStrip３階.Image = My.Resources.K3f1
        ToolStripＲ階.Image = My.Resources.KRf1
        ToolStrip計算結果.Image = My.Resources.keisan01
        ToolStripＸ方向軸組.Image = My.Resources.Xjiku1
        ToolStripＹ方向軸組.Image = My.Resources.Yjiku1
        ToolStrip斜め軸組.Image = My.Resources.Njiku1
        ' Values other than 0, 1 and 2 leave the three floor buttons as they were.
        Select Case WKaidate
            Case 0
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = False
                ToolStrip３階.Enabled = False
            Case 1
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = True
                ToolStrip３階.Enabled = False
            Case 2
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = True
                ToolStrip３階.Enabled = True
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        'カーソルを元に戻す
        ' The saved-state flags start False here; near the end they are all set True together when
        ' 体験版Chk is False.
        HozonCHK = False
        stuvwxy = HozonCHK
        stuuwxy = HozonCHK
        stuvvxy = HozonCHK
        stuvxxy = HozonCHK
        sttvwxy = HozonCHK
        stuwwxy = HozonCHK
        GaiyoSetteiCHK = False
        JUNKabeSetteiCHK = False
        ' CalcYukaMensekiPerStorey runs only after every field above has been set and the CAD
        ' records normalized.
        Call CalcYukaMensekiPerStorey()
        ' These copies are taken right after CalcYukaMensekiPerStorey has run.
        For i = 1 To 3
            ' Only storeys 1 to 3 are copied; index 0 of ikb to ike is not written.
            ikb(i) = 重床面積(i)                                       '重床面積の保存
            ikc(i) = 重ＢＡＬ面積(i)                                   '重ＢＡＬ面積の保存
            ikd(i) = 重小屋裏面積(i)                                   '重小屋裏面積の保存
            ike(i) = 重太陽Ｐ面積(i)                                   '重太陽Ｐ面積の保存
        Next


        ' Reconciles Tekkin9Chk with KankyoSettei(287). Answering Yes keeps the file's value and
        ' No changes it to match the setting; when the two already agree, no question is asked.
        If KankyoSettei(287) = ml.mxc And Tekkin9Chk = False Then
            Select Case MessageBox.Show(ml.msg104, ml.msg05, MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                Case DialogResult.No
                    Tekkin9Chk = True
            End Select
        ElseIf KankyoSettei(287) <> ml.mxc And Tekkin9Chk = True Then          '設定が鉄筋ありでチェックが無い場合
            Select Case MessageBox.Show(ml.msg107, ml.msg05, MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                Case DialogResult.No
                    Tekkin9Chk = False
            End Select
        End If

        ' Shows mga08 once if any type 4 record has an X or Y difference that is nonzero and at
        ' most 100; for example, (0, 0)-(50, 900) triggers it. Otherwise the jump to JUNKaiko1
        ' skips the message.
        For i = 1 To LineCount
            If CadData(i, 0) = 4 Then
                If Abs(CadData(i, 1) - CadData(i, 3)) <> 0 And Abs(CadData(i, 1) - CadData(i, 3)) <= 100 Then
                    GoTo AB
                ElseIf Abs(CadData(i, 2) - CadData(i, 4)) <> 0 And Abs(CadData(i, 2) - CadData(i, 4)) <= 100 Then
                    GoTo AB
                Else
                End If
            End If
        Next
        GoTo JUNKaiko1
AB:
        MessageBox.Show(ml.mga08, ml.onr, MessageBoxButtons.OK, MessageBoxIcon.Information)

JUNKaiko1:

        ' With slot 35110 equal to ml.mxc: if L1HasiraCHK is False and Kaidate is 1, the user is
        ' asked (Yes keeps False, No sets True); otherwise the flag becomes True. Without that
        ' slot value, a True flag with Kaidate 1 asks (Yes keeps True), and every other case sets
        ' False. Each outcome leaves the two Ｌ menu items opposite to each other.
        If wXY(35110) = ml.mxc Then
            If L1HasiraCHK = False And Kaidate = 1 Then 'アーリーバード後2012.06.18追加
                Select Case MessageBox.Show(ml.msg114, ml.msg115, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Case DialogResult.Yes
                        L1HasiraCHK = False                                             '１階の柱に接続する場合４－１＝Yes　No:0-0
                        Ｌ１１０ToolStripMenuItem.Checked = False                              'アーリーバード後2012.06.18追加
                        Ｌ１１２ToolStripMenuItem.Checked = True                               'アーリーバード後2012.06.18追加
                    Case DialogResult.No
                        L1HasiraCHK = True                                              '１階の柱に接続する場合４－１＝Yes　No:0-0 'アーリーバード後2012.06.18追加
                        Ｌ１１０ToolStripMenuItem.Checked = True                              'アーリーバード後2012.06.18追加
                        Ｌ１１２ToolStripMenuItem.Checked = False                               'アーリーバード後2012.06.18追加
                End Select
            Else
                L1HasiraCHK = True                                              '１階の柱に接続する場合４－１＝Yes　No:0-0
                Ｌ１１０ToolStripMenuItem.Checked = True                              'アーリーバード後2012.06.18追加
                Ｌ１１２ToolStripMenuItem.Checked = False                               'アーリーバード後2012.06.18追加
            End If
        ElseIf L1HasiraCHK = True And Kaidate = 1 Then
            Select Case MessageBox.Show(ml.msg116, ml.msg115, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                Case DialogResult.Yes
                    L1HasiraCHK = True                                        'アーリーバード後2012.06.18追加
                    Ｌ１１０ToolStripMenuItem.Checked = True                        'アーリーバード後2012.06.18追加
                    Ｌ１１２ToolStripMenuItem.Checked = False                         'アーリーバード後2012.06.18追加
                Case DialogResult.No
                    L1HasiraCHK = False                                            'アーリーバード後2012.06.18追加
                    Ｌ１１０ToolStripMenuItem.Checked = False                            'アーリーバード後2012.06.18追加
                    Ｌ１１２ToolStripMenuItem.Checked = True                             'アーリーバード後2012.06.18追加
            End Select
        Else
            L1HasiraCHK = False                                            'アーリーバード後2012.06.18追加
            Ｌ１１０ToolStripMenuItem.Checked = False                            'アーリーバード後2012.06.18追加
            Ｌ１１２ToolStripMenuItem.Checked = True                             'アーリーバード後2012.06.18追加
        End If

        ' With 任意軸名 on, the first brace whose column 18 is neither ml.kfb nor blank switches the
        ' menu to 環境設定内容 and shows ErrorMessage05 once.
        If 任意軸名ToolStripMenuItem.Checked And SinCount <> 0 Then
            For i = 1 To SinCount
                If SinData(i, 18) = ml.kfb Or Trim(SinData(i, 18)) = "" Then

                Else
                    環境設定内容ToolStripMenuItem.Checked = True
                    任意軸名ToolStripMenuItem.Checked = False
                    デフォルトToolStripMenuItem.Checked = False
                    MessageBox.Show(ml.ErrorMessage05, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit For
                End If
            Next
        End If

        ' Warnings found earlier are shown only now, after the form has been filled.
        If WJuryoChk = 1 Then
            MessageBox.Show(ml.ErrorMessage06, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
        If Jun2TairyokuChk = True Then
            MessageBox.Show(ml.ErrorMessage07, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        YukaBairituChk = False
        Check2008床倍率.Checked = False
        TaisinTaihuKeisanChk = False
        '計算
        Group壁率比面積.Enabled = True

        ' Compares the file's flag with DfKanaKanriCHK. If they are equal, nothing is shown. A
        ' file flag of True shows ErrorMessage15. A False flag with all eleven row-3 names empty
        ' shows ErrorMessage25, turns the flag on and fills row 0 with the eleven default strings;
        ' otherwise ErrorMessage13_2 is shown.
        If DfKanaKanriCHK = KanaKanriCHK Then
        ElseIf KanaKanriCHK = True Then
            MessageBox.Show(ml.ErrorMessage15, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf KanaITIRAN(3, 0) = "" And KanaITIRAN(3, 1) = "" And KanaITIRAN(3, 2) = "" And _
        KanaITIRAN(3, 3) = "" And KanaITIRAN(3, 4) = "" And KanaITIRAN(3, 5) = "" And _
        KanaITIRAN(3, 6) = "" And KanaITIRAN(3, 7) = "" And KanaITIRAN(3, 8) = "" And _
        KanaITIRAN(3, 9) = "" And KanaITIRAN(3, 10) = "" Then               '金物データが無い場合
            MessageBox.Show(ml.ErrorMessage25, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            KanaKanriCHK = True
            KanaITIRAN(0, 0) = ml.msg17A
            KanaITIRAN(0, 1) = ml.msg17B
            KanaITIRAN(0, 2) = ml.msg17C
            KanaITIRAN(0, 3) = ml.msg17D
            KanaITIRAN(0, 4) = ml.msg17E
            KanaITIRAN(0, 5) = ml.msg17F
            KanaITIRAN(0, 6) = ml.msg17G
            KanaITIRAN(0, 7) = ml.msg17H
            KanaITIRAN(0, 8) = ml.msg17I
            KanaITIRAN(0, 9) = ml.msg17J
            KanaITIRAN(0, 10) = ml.msg17K
        Else
            MessageBox.Show(ml.ErrorMessage13_2, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        ' Warns when the direct area option is on but MaxKaberituMenseki(1, 0) is 0.
        If TyokuKaberituMensekiChk = True And MaxKaberituMenseki(1, 0) = 0 Then
            MessageBox.Show(ml.ErrorMessage13, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Panel設計概要.Visible = True
        AutoCalcRunning = False

        ' Files with no line records end here, before the messages and record clearing below.
        If LineCount = 0 Then
            Exit Sub
        End If

        ' One of four messages is chosen from the combination of Miman900Chk and DFRenkabe.
        If Miman900Chk = True Then
            If DFRenkabe = True Then
                MessageBox.Show(ml.mga13, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show(ml.mga13B, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Else
            If DFRenkabe = True Then
                MessageBox.Show(ml.mga14, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show(ml.mga15, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

        '建物重量計算
        Call CheckShortKabeAndRenkabe()
        ' When 体験版Chk is False, ErrorMessage17 is shown and every saved-state flag is set True.
        If 体験版Chk = False Then
            MessageBox.Show(ml.ErrorMessage17, ml.msg2, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            HozonCHK = True
            stuvwxy = True
            stuuwxy = True
            stuvvxy = True
            stuvxxy = True
            sttvwxy = True
            stuwwxy = True
        End If
        '未処理を剪定線からの位置と仮定する表示
        For i = 0 To LineCount
            If CadData(i, 8) >= Kaidate + 2 And CadData(i, 8) < 4 Then
                GoTo Radio11Click1
            End If
        Next i
        MessageBox.Show(ml.ErrorMessage11, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        MessageBox.Show(ml.ErrorMessage14, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Exit Sub
Radio11Click1:
        '高度倍率は非対象
        MessageBox.Show(ml.msg10, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ' Clearing all 16 columns marks a record the same way as a deleted one. It applies to
        ' every record with column 8 at least Kaidate+2, including 4 and above, and to every type
        ' 8 record. LineCount is not changed.
        For i = 0 To LineCount
            If CadData(i, 8) >= Kaidate + 2 Or CadData(i, 0) = 8 Then               '削除された時と同じことをする
                For j = 0 To 15
                    CadData(i, j) = 0
                Next j
            End If
        Next i
        MessageBox.Show(ml.ErrorMessage11, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        MessageBox.Show(ml.ErrorMessage14, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Exit Sub
' Reached on any runtime error after On Error. FileClose on iqa releases the file if the error
' struck while it was open, and the message is skipped while SaisyoYomiChk is True.
ERRR_EXIT:

        Call FileClose(iqa)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default        'カーソルを元に戻す
        If SaisyoYomiChk = False Then
            MessageBox.Show(ml.ErrorMessage09, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' AutoCalcRunning is reset here as well, because the normal path that clears it was
        ' skipped; FileNew then runs with ioj True.
        AutoCalcRunning = False
        ioj = True
        Call FileNew()
        ioj = False
        Panel設計概要.Visible = True

    End Sub


End Class
