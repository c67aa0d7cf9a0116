' Opens, saves and imports the project files of the main form. The open path runs from the menu
' handlers through 更新後の開始タイマー into ファイル読込. ファイル読込 locks the menus, shows the dialog, and takes or
' checks a hidden lock file beside a project file. It then resets the project with mh.FileNew,
' hands the file to a loader chosen by its extension, and derives DATADRIVE and FileName from the
' path. savefileALL and LoadProjectFile share one fixed slot layout in two Object arrays on file
' number iqa, so the two must change together. Back data has its own save and read pair, and a
' check sheet can be exported as DXF.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO.File
Imports ma
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "変数定義"
    ''' <summary>
    ''' Set True only while ファイル読込 runs mh.FileNew before a load, and set back to False right after
    ''' that call.
    ''' </summary>
    Dim READFLAG As Boolean
    ''' <summary>
    ''' File number from FreeFile, shared by the lock file written in ファイル読込 and the text file
    ''' written by SAVEFILE_KEI; each use opens and closes it within one method.
    ''' </summary>
    Private FI As Integer
    ''' <summary>
    ''' Selects the folder, title and filter of the dialog in 外部ファイル選択: 1 the startup folder, 2
    ''' KihonFolder; any other value leaves the dialog's previous settings.
    ''' </summary>
    Private OCToolStripMenuItem_Count As Integer
    ''' <summary>
    ''' The three lines of a lock file: host name, date and time. Every read reallocates this array
    ''' and blanks it before filling it.
    ''' </summary>
    Private fname() As String
    ''' <summary>
    ''' Only 使用中ファイル読込 sets this True, and it never sets it back, so every caller clears it before
    ''' the read.
    ''' </summary>
    Private filedataREAD As Boolean
    ''' <summary>
    ''' Date written as the second line of a new lock file; KidoTime supplies the third.
    ''' </summary>
    Private readtimeNOW As Date
#End Region

    ''' <summary>
    ''' Reads the lock YomikomiFileName (host name, date, time, one to a line) into fname. A lock
    ''' that cannot be read sets filedataREAD.
    ''' </summary>
    Private Sub 使用中ファイル読込()
        ' FreeFile returns the next unused number; Finally closes it whether the read succeeds or
        ' not.
        Dim FN As Integer = FreeFile()
        ' ReDim allocates a new array on each call. Fields that took fname earlier, such as
        ' KanriPC, 最終PC情報 and iqu, therefore keep the lines of their own read.
        ReDim fname(2)
        fname(0) = "" : fname(1) = "" : fname(2) = ""
        Try
            FileOpen(FN, YomikomiFileName, OpenMode.Input)
            For i As Integer = 0 To 2
                ' A lock with fewer than three lines stops here, and the remaining entries stay
                ' blank instead of raising an end-of-file error.
                If EOF(FN) Then Exit For
                fname(i) = LineInput(FN)
            Next
        Catch ex As Exception
            ' Any failure sets the flag, such as a missing lock or one held open elsewhere. Lines
            ' read before the failure stay in fname.
            filedataREAD = True
        Finally
            FileClose(FN)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the lock this instance holds (mh.KanriPCname, while mh.HAYAIMONOGATI is True) before
    ''' another is taken over, unless it is the lock of the file being loaded.
    ''' </summary>
    Private Sub 保持中の使用記録削除()
        ' HAYAIMONOGATI is True only while this instance wrote or took over the lock at
        ' KanriPCname. When that lock belongs to the file being loaded, it is kept because ファイル読込
        ' goes on to use it.
        If mh.HAYAIMONOGATI And mh.KanriPCname <> mh.YomikomiFileName Then
            ' Dir with the Hidden attribute is needed because locks are hidden after they are
            ' written; an empty result means the lock is already gone.
            If Dir(mh.KanriPCname, FileAttribute.Hidden) <> "" Then
                ' The hidden attribute set when the lock was created is cleared before the delete.
                SetAttr(mh.KanriPCname, FileAttribute.Normal)
                IO.File.Delete(mh.KanriPCname)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of the three readers below clears the flag, reads the lock, and copies the lines and
    ''' the failure flag into its own pair of fields; they differ only in where the results go.
    ''' </summary>
    Private Sub 最終PC情報読込()
        ' Cleared first because the shared reader can only set the flag.
        filedataREAD = False
        使用中ファイル読込()
        最終PC情報 = fname
        読込中止Chk = filedataREAD
    End Sub

    ''' <summary>
    ''' Same read as 最終PC情報読込, keeping the lines in KanriPC and the failure flag in boolream.
    ''' </summary>
    Private Sub File_Yomikomi_Cut_CHK()
        filedataREAD = False
        使用中ファイル読込()
        KanriPC = fname
        boolream = filedataREAD
    End Sub

    ''' <summary>
    ''' Same read again, keeping the lines in iqu and the failure flag in iqv.
    ''' </summary>
    Private Sub tff()
        filedataREAD = False
        使用中ファイル読込()
        iqu = fname
        iqv = filedataREAD
    End Sub

    ''' <summary>
    ''' Puts the file just read at the top of the load history, saves the history and rebuilds its
    ''' menu.
    ''' </summary>
    Private Sub 読込履歴追加保存()
        ' The order matters: the name goes to the top of the list first, so the saved history and
        ' the menu rebuilt from it both include it.
        PushRirekiNameToTop()
        SaveYomikomiRirekiFile()
        BuildYomikomiRirekiMenu()
    End Sub
#Region "保存処理thebgin-@THE END"
#Region "設計概要書の内容を保存処理 @the bgin"
    ''' <summary>
    ''' Writes the project to the file FileName in the folder SaveFolderKind names (2: the fallback folder
    ''' TaihiDRIVE, any other value: the data folder DATADRIVE). With no folder or no name yet, the
    ''' name is asked for; the autosave timer (AutoSaveRunning True) asks nothing and writes nothing then.
    ''' The file is the two Object(36000) arrays wData and wXY written with FilePut, in the slots
    ''' tgy reads (wData(0) is the tag ml.ooi, wData(1) the version read from its 4th character
    ''' on), plus the slots only LoadProjectFile reads: MensekiData at wXY(21000..22019), each part of the
    ''' fields tgy keeps ml.nko-joined at wXY(23000..23107), KakuSunpo(2, 0..1) at wXY(23110..23111)
    ''' (tgy's slots for them hold two counts), and the flags tgy reads as ml.mxc or
    ''' ml.kjj as Booleans at wXY(23200..23211). Once written, the save flags are set as the loaders set them.
    ''' </summary>
    Public Sub savefileALL()
        ' Each array has 36001 slots (0 to 36000). Every slot is written, including unused ones,
        ' so LoadProjectFile can read back by the same fixed indexes whatever the project holds.
        Dim wData(36000), wXY(36000) As Object
        Dim wFolder As String
        Dim wFile As String
        Dim i, j As Integer

        ' 名前を付けて保存 sets SaveFolderKind to 1 before saving, which routes the file into DATADRIVE;
        ' only 2 selects TaihiDRIVE.
        If SaveFolderKind = 2 Then
            wFolder = TaihiDRIVE
        Else
            wFolder = DATADRIVE
        End If
        ' On the first save of a new project FileName is blank, so the name dialog runs. The
        ' folder then becomes DATADRIVE even if SaveFolderKind was 2, because 保存ファイル名選択 stores the
        ' chosen folder there.
        If wFolder = "" Or FileName = "" Then
            ' The autosave timer must not open a dialog, so an unnamed project is skipped without
            ' writing anything.
            If AutoSaveRunning = True Then Exit Sub
            If 保存ファイル名選択() = False Then Exit Sub
            wFolder = DATADRIVE
        End If
        ' Path.Combine adds a separator only when needed; for example, folder C:\data and name
        ' plan give C:\data\plan.
        wFile = Path.Combine(wFolder, FileName)

        ' The overview boxes are taken into Komoku first, as the overview setting does.
        Komoku(0) = Text工事名称.Text
        Komoku(1) = Text設計郵便.Text
        Komoku(2) = Text設計住所１.Text
        Komoku(3) = Text設計事名１.Text
        Komoku(4) = Text設計氏名.Text
        Komoku(5) = Text設計電話.Text
        Komoku(6) = Text設計事登録.Text
        Komoku(7) = Text設計資格.Text
        Komoku(8) = Text工事場所.Text
        Komoku(9) = Text提出年月日.Text
        Komoku(10) = Text設計住所２.Text
        Komoku(11) = Text設計事名２.Text

        ' LoadProjectFile compares slot 0 with ml.ooi before copying anything, and refuses the
        ' file on a mismatch, so this tag must stay first.
        wData(0) = ml.ooi
        ' Str puts a leading space before a positive number, so the slot holds four spaces and
        ' then 2.75. Read from its 4th character, it gives " 2.75", which Val turns into 2.75.
        wData(1) = Space(3) & Microsoft.VisualBasic.Str(2.75)
        ' The two second-line boxes, Komoku(10) and (11), sit ahead of the others at slots 8 and
        ' 9.
        wData(8) = Komoku(10)
        wData(9) = Komoku(11)
        ' Komoku(0) goes to slot 10 and Komoku(9) to slot 19.
        For i = 0 To 9
            wData(i + 10) = Komoku(i)
        Next i
        wData(22) = Kaidate
        wData(23) = JibanSyurui
        wData(24) = JibanBairitu
        wData(25) = HuatuRyoku
        wData(26) = LineCount
        wData(27) = Kaku4Count
        wData(28) = SinCount
        wData(29) = XSinCount
        wData(30) = YSinCount
        wData(31) = GRID
        wData(32) = MensekiCHK
        wData(33) = KyoyoHensinRitu
        wData(34) = JusokuCOUNT
        ' Stored as 1 or 0. The loader compares with 1, so any other number reads back as False.
        wData(35) = If(JusokuChk, 1, 0)
        wData(36) = OmomiChk
        wData(38) = YukaGoseiCount
        wData(39) = YukaKukakuCount
        wData(41) = KanaKanriCHK
        wData(42) = ""
        wData(67) = ""
        ' Slot 42 joins eleven hardware entries with ml.nko between them, taken from Kanamono or
        ' Kanamono1 as KanaKanriCHK selects. Slot 67 joins row 3 of KanaITIRAN the same way. All
        ' three arrays are also kept one value per slot in wXY, from 23000, 23020 and 23040, which
        ' is where LoadProjectFile reads them.
        For i = 0 To 10
            If KanaKanriCHK Then
                wData(42) = wData(42) & Kanamono(i)
            Else
                wData(42) = wData(42) & Kanamono1(i)
            End If
            wData(67) = wData(67) & KanaITIRAN(3, i)
            ' The separator goes only between items, so i = 10 adds none and the joined text holds
            ' ten separators.
            If i < 10 Then
                wData(42) = wData(42) & ml.nko
                wData(67) = wData(67) & ml.nko
            End If
            wXY(23000 + i) = Kanamono(i)
            wXY(23020 + i) = Kanamono1(i)
            wXY(23040 + i) = KanaITIRAN(3, i)
        Next i
        ' The three heights are joined for slot 43 and kept one per slot at wXY(23060) to (23062).
        wData(43) = UtinoriTakasa(0) & ml.nko & UtinoriTakasa(1) & ml.nko & UtinoriTakasa(2)
        For i = 0 To 2
            wXY(23060 + i) = UtinoriTakasa(i)
        Next i
        ' The join starts with item 0 and prefixes a separator from item 1 on, giving seven values
        ' with six separators.
        wData(44) = JUNTAITakasa(0)
        For i = 0 To 6
            If i > 0 Then wData(44) = wData(44) & ml.nko & JUNTAITakasa(i)
            wXY(23070 + i) = JUNTAITakasa(i)
        Next i
        wData(45) = ""
        ' Each of the six rows adds its two values, giving twelve values in the joined text. Row i
        ' also goes to wXY(23080 + i * 2) and the slot after it; row 5, for example, uses 23090
        ' and 23091.
        For i = 0 To 5
            If i > 0 Then wData(45) = wData(45) & ml.nko
            wData(45) = wData(45) & MenZaiSeino(i, 0) & ml.nko & MenZaiSeino(i, 1)
            wXY(23080 + i * 2) = MenZaiSeino(i, 0)
            wXY(23081 + i * 2) = MenZaiSeino(i, 1)
        Next i
        ' tgy reads ml.kjj as off for these three and ml.mxc as on for the others.
        wData(46) = If(TutinuriKABEChk, ml.mxc, ml.kjj)
        wData(48) = If(NSUJIKAICHK, ml.mxc, ml.kjj)
        wData(49) = If(TantyuKeisanCHK, ml.mxc, ml.kjj)
        wData(50) = If(Miman900Chk, ml.mxc, ml.kjj)
        ' Row i of KakuSunpo lands at 51 + i * 10 + j: row 0 at 51 to 54, row 1 at 61 to 64, row 2
        ' at 71 to 74. Slots 71 and 72 are rewritten a few lines below.
        For i = 0 To 2
            For j = 0 To 3
                wData(51 + i * 10 + j) = KakuSunpo(i, j)
            Next j
        Next i
        For i = 0 To 2
            ' KaiTakasa(0) to (2) take slots 57 to 59, inside the ten slots left after row 0 of
            ' KakuSunpo.
            wData(57 + i) = KaiTakasa(i)
        Next i
        wData(70) = If(Tekkin9Chk, ml.mxc, ml.kjj)
        ' Slots 71 and 72 are also tgy's KakuSunpo(2, 0) and (2, 1); the counts are kept there and
        ' those two sizes go to their own slots for LoadProjectFile.
        wData(71) = TakakuYukaCount
        wData(72) = Kaku3Count
        wXY(23110) = KakuSunpo(2, 0)
        wXY(23111) = KakuSunpo(2, 1)
        wData(75) = If(DFRenkabe, ml.mxc, ml.kjj)
        For i = 0 To 2
            ' These arrays are used from index 1, so MitukeMensekiX(1) goes to slot 81 and
            ' MitukeMensekiY(3) to slot 93.
            wData(81 + i) = MitukeMensekiX(i + 1)
            wData(91 + i) = MitukeMensekiY(i + 1)
            wData(101 + i) = JisinRyoku(i + 1)
        Next i
        ' TakakuMenseki fills 111 to 126. Each two-column array gets its own block of ten;
        ' HituyoKabe1P4X(3, 1), for example, goes to 131 + 6 + 1 = 138, so the five blocks do not
        ' overlap.
        For i = 0 To 3
            For j = 0 To 3
                wData(111 + i * 4 + j) = TakakuMenseki(i, j)
            Next j
            For j = 0 To 1
                wData(131 + i * 2 + j) = HituyoKabe1P4X(i, j)
                wData(141 + i * 2 + j) = HituyoKabe1P4Y(i, j)
                wData(151 + i * 2 + j) = JusokuRituX(i, j)
                wData(161 + i * 2 + j) = JusokuRituY(i, j)
                wData(171 + i * 2 + j) = JusokuKabeRitu(i, j)
            Next j
        Next i
        ' Rows 1 to 1000 of CadData, 16 columns each in steps of 20: row 1 at 200 to 215, row 1000
        ' at 20180 to 20195. Row 0 is not saved.
        For i = 1 To 1000
            For j = 0 To 15
                wData(180 + i * 20 + j) = CadData(i, j)
            Next j
        Next i
        ' Columns 0 to 19 of SinData row i take 21980 + i * 20, so row 1 takes 22000 to 22019 and
        ' row 100 takes 23980 to 23999. Columns 20 to 29 go higher: row 1 from 30030, row 100 up
        ' to 31029.
        For i = 1 To 100
            For j = 0 To 19
                wData(21980 + i * 20 + j) = SinData(i, j)
            Next j
            For j = 20 To 29
                wData(30000 + i * 10 + j) = SinData(i, j)
            Next j
        Next i
        ' JusokuData keeps 11 columns in steps of 20: row 1 at 25020, row 200 ending at 29010.
        ' This stays clear of the SinData blocks on both sides.
        For i = 1 To 200
            For j = 0 To 10
                wData(25000 + i * 20 + j) = JusokuData(i, j)
            Next j
        Next i

        ' wXY 0 to 14 hold the count and the two width and height pairs of each direction's frame
        ' drawing.
        wXY(0) = DxfDataXcount
        wXY(1) = DxfWidthX(0)
        wXY(2) = DxfWidthX(1)
        wXY(3) = DxfHeightX(0)
        wXY(4) = DxfHeightX(1)
        wXY(10) = DxfDataYcount
        wXY(11) = DxfWidthY(0)
        wXY(12) = DxfWidthY(1)
        wXY(13) = DxfHeightY(0)
        wXY(14) = DxfHeightY(1)
        ' Row 1 of DxfDataX takes 110 to 119 and row 1000 takes 10100 to 10109. DxfDataY is offset
        ' by 10100, ending at 20209.
        For i = 1 To 1000
            For j = 0 To 9
                wXY(100 + i * 10 + j) = DxfDataX(i, j)
                wXY(10200 + i * 10 + j) = DxfDataY(i, j)
            Next j
        Next i
        wXY(21000) = MensekiCount
        ' Row 0 of MensekiData takes 21010 to 21019, just after the count at 21000, and row 100
        ' ends at 22019.
        For i = 0 To 100
            For j = 0 To 9
                wXY(21010 + i * 10 + j) = MensekiData(i, j)
            Next j
        Next i
        ' The count sits at 34000, and the rows start at 34010 (row 1), so the count is not
        ' overwritten; row 20 ends at 34209.
        wXY(34000) = NanameSinCount
        For i = 1 To 20
            For j = 0 To 9
                wXY(34000 + i * 10 + j) = NanameSinData(i, j)
            Next j
        Next i
        ' KabeYoso columns 0 to 9 fill 34500 to 34699. Columns 10 to 19 continue from 34710 (row
        ' 0, column 10) up to 34909 (row 19, column 19).
        For i = 0 To 19
            For j = 0 To 9
                wXY(34500 + i * 10 + j) = KabeYoso(i, j)
            Next j
            For j = 10 To 19
                wXY(34700 + i * 10 + j) = KabeYoso(i, j)
            Next j
        Next i
        wXY(35100) = XJikumei
        wXY(35101) = YJikumei
        wXY(35102) = SinGenten
        ' The menu's checked state is stored twice, as ml.mxc or ml.kjj here and as a Boolean at
        ' 23206, which is the one LoadProjectFile reads.
        wXY(35103) = If(任意軸名ToolStripMenuItem.Checked, ml.mxc, ml.kjj)
        wXY(35110) = If(L1HasiraCHK, ml.mxc, ml.kjj)
        wXY(35111) = If(TutiKABEBairituChk, ml.mxc, ml.kjj)
        For i = 0 To 4
            ' Five pairs of TokuYukaSiyo take 35121 to 35130.
            wXY(35121 + i * 2) = TokuYukaSiyo(i, 0)
            wXY(35122 + i * 2) = TokuYukaSiyo(i, 1)
        Next i
        wXY(35500) = DanperName
        wXY(35501) = DanperBairitu
        wXY(35502) = DanperUMUchk
        wXY(35503) = DanperBairitu1
        ' Items 4 to 7 are joined here and also kept one per slot at 23104 to 23107 (23100 + i),
        ' which the loader reads.
        wXY(35510) = YaneYukaJuryo(4) & ml.nko & YaneYukaJuryo(5) & ml.nko & YaneYukaJuryo(6) & ml.nko & YaneYukaJuryo(7)
        For i = 4 To 7
            wXY(23100 + i) = YaneYukaJuryo(i)
        Next i
        wXY(35519) = If(TyokuKaberituMensekiChk, ml.mxc, ml.kjj)
        ' MaxKaberituMenseki row i, column j goes to 35520 + i * 10 + j, which ends at 35553.
        For i = 0 To 3
            For j = 0 To 3
                wXY(35520 + i * 10 + j) = MaxKaberituMenseki(i, j)
            Next j
        Next i
        wXY(35590) = If(TyokuYukaMensekiChk, ml.mxc, ml.kjj)
        wXY(35592) = If(YukamensekiKoryoChk, ml.mxc, ml.kjj)
        ' (i - 1) * 10 puts storey 1 at 35600 to 35608 and storey 3 at 35620 to 35628, nine values
        ' per storey.
        For i = 1 To 3
            wXY((i - 1) * 10 + 35600) = TyokuYukaMenseki(i)
            wXY((i - 1) * 10 + 35601) = TyokuBalMenseki(i)
            wXY((i - 1) * 10 + 35602) = TyokuKoyaMenseki(i)
            wXY((i - 1) * 10 + 35603) = TyokuOHMenseki(i)
            wXY((i - 1) * 10 + 35604) = TyokuPochMenseki(i)
            wXY((i - 1) * 10 + 35605) = TyokuHukiMenseki(i)
            wXY((i - 1) * 10 + 35606) = TyokuKoryoMenseki(i)
            wXY((i - 1) * 10 + 35607) = TyokuSinseiMenseki(i)
            wXY((i - 1) * 10 + 35608) = TyokuKoryoHoseiMenseki(i)
        Next i
        ' KyokaiData(i, j) goes to 35700 + i * 10 + j. Entry (1, 0) is at 35710, which the loader
        ' checks against 1000.
        For i = 0 To 4
            For j = 0 To 4
                wXY(35700 + i * 10 + j) = KyokaiData(i, j)
            Next j
        Next i
        ' The same flags as Booleans, for LoadProjectFile.
        wXY(23200) = TutinuriKABEChk
        wXY(23201) = NSUJIKAICHK
        wXY(23202) = TantyuKeisanCHK
        wXY(23203) = Miman900Chk
        wXY(23204) = Tekkin9Chk
        wXY(23205) = DFRenkabe
        wXY(23206) = 任意軸名ToolStripMenuItem.Checked
        wXY(23207) = L1HasiraCHK
        wXY(23208) = TutiKABEBairituChk
        wXY(23209) = TyokuKaberituMensekiChk
        wXY(23210) = TyokuYukaMensekiChk
        wXY(23211) = YukamensekiKoryoChk

        ' The wait cursor is restored in Finally, so an error still returns the normal cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' Opening in Binary mode keeps an existing file's length, so deleting first leaves
            ' only this save's data in the file.
            If File.Exists(wFile) Then File.Delete(wFile)
            ' iqa is a shared field; the loader, the back-data handlers and the DXF export also
            ' put their file numbers there.
            iqa = FreeFile()
            FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Write)
            ' wData is written first and wXY right after it; LoadProjectFile reads them with
            ' FileGet in the same order.
            FilePut(iqa, wData)
            FilePut(iqa, wXY)
            保存フラグ設定()
        Catch ex As Exception
            MessageBox.Show(ex.Message, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            FileClose(iqa)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The save flags once a file is read or written, as tgy and tgz set them: HozonCHK cleared,
    ''' then set again while 体験版Chk is False; the six mirrors take its value.
    ''' </summary>
    Private Sub 保存フラグ設定()
        HozonCHK = Not 体験版Chk
        stuvwxy = HozonCHK : stuuwxy = HozonCHK : stuvvxy = HozonCHK
        stuvxxy = HozonCHK : sttvwxy = HozonCHK : stuwwxy = HozonCHK
    End Sub

    ''' <summary>
    ''' Asks for the name to save the project under, starting in the folder the open dialog
    ''' starts in. The answer becomes DATADRIVE and FileName; False when the dialog is cancelled.
    ''' </summary>
    Private Function 保存ファイル名選択() As Boolean
        Dim wName As String
        Using dlg As New SaveFileDialog
            ' The same filter string that the open dialog in ファイル読込 uses.
            dlg.Filter = ml.omt
            dlg.OverwritePrompt = True
            ' The starting folder is DATADRIVE if it exists, else KihonFolder, else the user's
            ' Documents folder.
            If DATADRIVE <> "" And Directory.Exists(DATADRIVE) Then
                dlg.InitialDirectory = DATADRIVE
            ElseIf Directory.Exists(KihonFolder) Then
                dlg.InitialDirectory = KihonFolder
            Else
                dlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            ' The current name is offered as the default; for a project not yet saved it is blank.
            dlg.FileName = FileName
            ' Cancel or closing the dialog returns False and leaves DATADRIVE and FileName
            ' unchanged.
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return False
            End If
            wName = dlg.FileName
        End Using
        ' A name without the project extension gets it.
        If LCase(Strings.Right(wName, 4)) <> ml.nou Then
            wName = wName & ml.nou
        End If
        ' The full path is split into folder and name; for example, C:\data\plan with the
        ' extension added gives DATADRIVE C:\data and FileName plan with the extension.
        DATADRIVE = Path.GetDirectoryName(wName)
        FileName = Path.GetFileName(wName)
        ' The title changes only when FormNameChk is True; otherwise the title stays on the
        ' project name taken from Komoku(0).
        If FormNameChk = True Then
            Me.Text = ml.nps() & FileName
        End If
        Return True
    End Function

    ''' <summary>
    ''' Loads a project file written by savefileALL. FileChk picks the file as in tgy: 110 the first
    ''' ListBox1 item, 111 RirekiName, any other value LoadFileNameOverride or the open dialog's file. A file whose
    ''' wData(0) is not ml.ooi is refused with ErrorMessage08, and any error while reading starts a
    ''' new project, as in tgy.
    ''' </summary>
    Private Sub LoadProjectFile()
        Dim wData(36000), wXY(36000) As Object
        Dim wFile As String
        Dim i, j As Integer

        ' Any runtime error from here to the end jumps to ERRR_EXIT, including a failed conversion
        ' of a slot such as CInt. ERRR_EXIT closes iqa and starts a new project.
        On Error GoTo ERRR_EXIT

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If FileChk = 110 Then
            wFile = ListBox1.Items(0).ToString
        ElseIf FileChk = 111 Then
            wFile = RirekiName
        ElseIf LoadFileNameOverride <> "" Then
            wFile = LoadFileNameOverride
        Else
            wFile = OpenFileDialog1.FileName
        End If
        ' Dir returns an empty string when the path matches nothing. Nothing has been read yet, so
        ' the project is left as it was.
        If Dir(wFile) = "" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.MessageBox.Show(ml.ErrorMessage02, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        iqa = FreeFile()
        FileOpen(iqa, wFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
        ' The read order matches savefileALL: wData first, then wXY. The file is closed at once,
        ' so the rest works only on the arrays.
        FileGet(iqa, wData)
        FileGet(iqa, wXY)
        FileClose(iqa)
        ' The tag is checked before anything is copied into the project. A refused file resets
        ' through FileNew, with ioj set True only for the length of that call.
        If wData(0) <> ml.ooi Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ml.ErrorMessage08, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ioj = True
            Call FileNew()
            ioj = False
            Exit Sub
        End If

        ' The panels stay hidden and AutoCalcRunning stays True while fields and controls are
        ' filled. Both the normal end and ERRR_EXIT set AutoCalcRunning back to False and show the
        ' overview panel again.
        GroupBox49.Visible = False
        Group壁率比面積.Visible = False
        Panel設計概要.Visible = False
        AutoCalcRunning = True

        Komoku(10) = wData(8)
        Komoku(11) = wData(9)
        For i = 0 To 9
            Komoku(i) = wData(i + 10)
        Next i
        Kaidate = wData(22)
        JibanSyurui = wData(23)
        JibanBairitu = wData(24)
        HuatuRyoku = wData(25)
        ' CInt and CSng raise on a slot that cannot be converted, which sends the load to
        ' ERRR_EXIT.
        LineCount = CInt(wData(26))
        Kaku4Count = CInt(wData(27))
        SinCount = CInt(wData(28))
        XSinCount = CInt(wData(29))
        YSinCount = CInt(wData(30))
        GRID = CSng(wData(31))
        MensekiCHK = wData(32)
        KyoyoHensinRitu = wData(33)
        JusokuCOUNT = wData(34)
        ' Only the exact value 1 gives True, matching the 1 or 0 written by savefileALL.
        JusokuChk = (wData(35) = 1)
        OmomiChk = wData(36)
        YukaGoseiCount = wData(38)
        YukaKukakuCount = wData(39)
        KanaKanriCHK = CBool(wData(41))
        ' The hardware lists come from the per-slot copies, not from the joined strings at
        ' wData(42) and (67).
        For i = 0 To 10
            Kanamono(i) = wXY(23000 + i)
            Kanamono1(i) = wXY(23020 + i)
            KanaITIRAN(3, i) = wXY(23040 + i)
            ' With KanaKanriCHK False, row 0 of KanaITIRAN takes the saved row 3, so the working
            ' list follows the file.
            If KanaKanriCHK = False Then
                KanaITIRAN(0, i) = KanaITIRAN(3, i)
            End If
        Next i
        For i = 0 To 2
            ' Val turns a blank or non-numeric slot into 0 instead of raising, so these values
            ' never trigger ERRR_EXIT.
            UtinoriTakasa(i) = Val(wXY(23060 + i))
        Next i
        For i = 0 To 6
            JUNTAITakasa(i) = Val(wXY(23070 + i))
        Next i
        For i = 0 To 5
            MenZaiSeino(i, 0) = wXY(23080 + i * 2)
            MenZaiSeino(i, 1) = Val(wXY(23081 + i * 2))
        Next i
        For i = 0 To 2
            KaiTakasa(i) = Val(wData(57 + i))
        Next i
        ' The flags come from the Boolean slots at 23200 and up, not from the ml.mxc or ml.kjj
        ' slots that tgy reads.
        TutinuriKABEChk = CBool(wXY(23200))
        NSUJIKAICHK = CBool(wXY(23201))
        TantyuKeisanCHK = CBool(wXY(23202))
        Miman900Chk = CBool(wXY(23203))
        Tekkin9Chk = CBool(wXY(23204))
        DFRenkabe = CBool(wXY(23205))
        壁倍率05を土塗壁ToolStripMenuItem.Checked = TutinuriKABEChk
        ' The loop puts the counts from slots 71 and 72 into KakuSunpo(2, 0) and (2, 1). The next
        ' two lines must follow it so the real sizes replace them.
        For i = 0 To 2
            For j = 0 To 3
                KakuSunpo(i, j) = wData(51 + i * 10 + j)
            Next j
        Next i
        KakuSunpo(2, 0) = wXY(23110)
        KakuSunpo(2, 1) = wXY(23111)
        ' The same slots 71 and 72, read this time as the counts they hold.
        TakakuYukaCount = wData(71)
        Kaku3Count = wData(72)
        For i = 0 To 2
            MitukeMensekiX(i + 1) = wData(81 + i)
            MitukeMensekiY(i + 1) = wData(91 + i)
            JisinRyoku(i + 1) = wData(101 + i)
        Next i
        For i = 0 To 3
            For j = 0 To 3
                TakakuMenseki(i, j) = wData(111 + i * 4 + j)
            Next j
            For j = 0 To 1
                HituyoKabe1P4X(i, j) = wData(131 + i * 2 + j)
                HituyoKabe1P4Y(i, j) = wData(141 + i * 2 + j)
                JusokuRituX(i, j) = wData(151 + i * 2 + j)
                JusokuRituY(i, j) = wData(161 + i * 2 + j)
                JusokuKabeRitu(i, j) = wData(171 + i * 2 + j)
            Next j
        Next i
        For i = 1 To 1000
            For j = 0 To 15
                CadData(i, j) = wData(180 + i * 20 + j)
            Next j
        Next i
        For i = 1 To 100
            For j = 0 To 19
                SinData(i, j) = wData(21980 + i * 20 + j)
            Next j
            For j = 20 To 29
                SinData(i, j) = wData(30000 + i * 10 + j)
            Next j
        Next i
        ' DFSinCount follows the SinCount just read.
        DFSinCount = SinCount
        For i = 1 To 200
            For j = 0 To 10
                JusokuData(i, j) = wData(25000 + i * 20 + j)
            Next j
        Next i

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
        For i = 1 To 1000
            For j = 0 To 9
                DxfDataX(i, j) = wXY(100 + i * 10 + j)
                DxfDataY(i, j) = wXY(10200 + i * 10 + j)
            Next j
        Next i
        ' Val keeps a blank count slot from raising; it gives 0.
        MensekiCount = Val(wXY(21000))
        For i = 0 To 100
            For j = 0 To 9
                MensekiData(i, j) = wXY(21010 + i * 10 + j)
            Next j
        Next i
        ' The count is read from 34000 before the rows, which start at 34010.
        NanameSinCount = Val(wXY(34000))
        For i = 1 To 20
            For j = 0 To 9
                NanameSinData(i, j) = wXY(34000 + i * 10 + j)
            Next j
        Next i
        For i = 0 To 19
            For j = 0 To 9
                KabeYoso(i, j) = wXY(34500 + i * 10 + j)
            Next j
            For j = 10 To 19
                KabeYoso(i, j) = wXY(34700 + i * 10 + j)
            Next j
        Next i
        XJikumei = Val(wXY(35100))
        YJikumei = Val(wXY(35101))
        SinGenten = Val(wXY(35102))
        任意軸名ToolStripMenuItem.Checked = CBool(wXY(23206))
        環境設定内容ToolStripMenuItem.Checked = Not 任意軸名ToolStripMenuItem.Checked
        デフォルトToolStripMenuItem.Checked = False
        ' The two size menu items are set opposite to each other, so exactly one is checked after
        ' a load.
        L1HasiraCHK = CBool(wXY(23207))
        Ｌ１１０ToolStripMenuItem.Checked = L1HasiraCHK
        Ｌ１１２ToolStripMenuItem.Checked = Not L1HasiraCHK
        TutiKABEBairituChk = CBool(wXY(23208))
        土塗壁倍率を１０以上ToolStripMenuItem.Checked = TutiKABEBairituChk
        For i = 0 To 4
            TokuYukaSiyo(i, 0) = wXY(35121 + i * 2)
            TokuYukaSiyo(i, 1) = wXY(35122 + i * 2)
        Next i
        DanperName = wXY(35500)
        DanperBairitu = Val(wXY(35501))
        DanperUMUchk = CBool(wXY(35502))
        DanperBairitu1 = Val(wXY(35503))
        For i = 4 To 7
            YaneYukaJuryo(i) = Val(wXY(23100 + i))
        Next i
        TyokuKaberituMensekiChk = CBool(wXY(23209))
        For i = 0 To 3
            For j = 0 To 3
                MaxKaberituMenseki(i, j) = wXY(35520 + i * 10 + j)
            Next j
        Next i
        TyokuYukaMensekiChk = CBool(wXY(23210))
        YukamensekiKoryoChk = CBool(wXY(23211))
        For i = 1 To 3
            TyokuYukaMenseki(i) = wXY((i - 1) * 10 + 35600)
            TyokuBalMenseki(i) = wXY((i - 1) * 10 + 35601)
            TyokuKoyaMenseki(i) = wXY((i - 1) * 10 + 35602)
            TyokuOHMenseki(i) = wXY((i - 1) * 10 + 35603)
            TyokuPochMenseki(i) = wXY((i - 1) * 10 + 35604)
            TyokuHukiMenseki(i) = wXY((i - 1) * 10 + 35605)
            TyokuKoryoMenseki(i) = wXY((i - 1) * 10 + 35606)
            TyokuSinseiMenseki(i) = wXY((i - 1) * 10 + 35607)
            TyokuKoryoHoseiMenseki(i) = wXY((i - 1) * 10 + 35608)
        Next i
        For i = 0 To 4
            For j = 0 To 4
                KyokaiData(i, j) = wXY(35700 + i * 10 + j)
            Next j
        Next i
        ' Entry (1, 0) of KyokaiData is at wXY(35710). The value 1000 enables the delete item and
        ' checks the display item; any other value leaves both as FileNew left them.
        If KyokaiData(1, 0) = 1000 Then
            表示座標範囲線削除ToolStripMenuItem.Enabled = True
            表示座標範囲線表示ToolStripMenuItem.Checked = True
        End If

        ' The main window shows what was read, as tgy shows it.
        If FormNameChk = False Then
            Me.Text = ml.nps & Komoku(0)
        Else
            ' When called from ファイル読込, FileName was cleared before the load, so the title set here
            ' lacks the name. That caller sets the title again once FileName is taken from the
            ' path.
            Me.Text = ml.nps & FileName
        End If
        Text工事名称.Text = Komoku(0)
        Text設計郵便.Text = Komoku(1)
        Text設計住所１.Text = Komoku(2)
        Text設計事名１.Text = Komoku(3)
        Text設計氏名.Text = Komoku(4)
        Text設計電話.Text = Komoku(5)
        Text設計事登録.Text = Komoku(6)
        Text設計資格.Text = Komoku(7)
        Text工事場所.Text = Komoku(8)
        Text提出年月日.Text = Komoku(9)
        Text設計住所２.Text = Komoku(10)
        Text設計事名２.Text = Komoku(11)
        Text単位グリッド.Text = CStr(GRID)
        ' FindStringExact returns -1 when no item matches the value, which clears the selection.
        List風圧.SelectedIndex = List風圧.FindStringExact(CStr(HuatuRyoku))
        ' Kaidate 0, 1 or 2 checks one storey button; any other value leaves the buttons as they
        ' were.
        If Kaidate = 0 Then Radio平家建.Checked = True
        If Kaidate = 1 Then Radio２階建.Checked = True
        If Kaidate = 2 Then Radio３階建.Checked = True
        ' The bearing factor is shown only in the box of the ground kind selected, formatted with
        ' ml.kfa.
        If JibanSyurui = 0 Then
            Text１種地盤.Text = Format(JibanBairitu, ml.kfa)
            Radio１種地盤.Checked = True
        ElseIf JibanSyurui = 1 Then
            Text２種地盤.Text = Format(JibanBairitu, ml.kfa)
            Radio２種地盤.Checked = True
        ElseIf JibanSyurui = 2 Then
            Text３種地盤.Text = Format(JibanBairitu, ml.kfa)
            Radio３種地盤.Checked = True
        End If
        If MensekiCHK = 0 Then Radio簡易計算.Checked = True
        If MensekiCHK = 1 Then Radio精算面積.Checked = True
        ' Only the exact value 0.3 selects the first button; every other value selects Radio偏心１５.
        If KyoyoHensinRitu = 0.3 Then
            Radio偏心３０.Checked = True
        Else
            Radio偏心１５.Checked = True
        End If
        ' WKaidate chooses which storey buttons are enabled below.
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
        Text床倍率仕様1.Text = CStr(TokuYukaSiyo(0, 0))
        Text床倍率仕様2.Text = CStr(TokuYukaSiyo(1, 0))
        Text床倍率仕様3.Text = CStr(TokuYukaSiyo(2, 0))
        Text床倍率仕様4.Text = CStr(TokuYukaSiyo(3, 0))
        Text床倍率仕様5.Text = CStr(TokuYukaSiyo(4, 0))
        ' With no damper in use, the three damper boxes keep what they showed before.
        Check制震使用.Checked = DanperUMUchk
        If DanperUMUchk Then
            Text制震金具名.Text = CStr(DanperName)
            Text制震壁量１.Text = CStr(DanperBairitu)
            Text制震壁量２.Text = CStr(DanperBairitu1)
        End If
        CheckＤＦ壁率比面積.Checked = TyokuKaberituMensekiChk
        CheckＤＦ床面積.Checked = TyokuYukaMensekiChk
        Check考慮無床面有.Checked = YukamensekiKoryoChk

        Me.TabControl1.Visible = True
        Me.TabControl1.SelectedTab = Me.TabControl1.TabPages(0)
        ToolStrip概要.Checked = True
        ' Kaidate 0 enables only the storey 1 button, 1 adds storey 2, and 2 adds storey 3; any
        ' other value changes none of them.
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

        Panel設計概要.Visible = True
        AutoCalcRunning = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        保存フラグ設定()
        GaiyoSetteiCHK = False
        JUNKabeSetteiCHK = False
        ' Stops the successful path from falling through into the error label.
        Exit Sub

ERRR_EXIT:
        Call FileClose(iqa)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' While SaisyoYomiChk is True the error message is suppressed, but the project is still
        ' reset.
        If SaisyoYomiChk = False Then
            MessageBox.Show(ml.ErrorMessage09, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        AutoCalcRunning = False
        ' ioj is True only for the FileNew call, the same as in the refused-tag branch.
        ioj = True
        Call FileNew()
        ioj = False
        Panel設計概要.Visible = True
    End Sub
#End Region
#Region "通常の保存　OPENFILE READ  処理  @the bgin"
    Private Sub 環境チェック()
    End Sub
    '************************************************ 
#End Region
#End Region

#Region "CADΑ図と設計概要書の取り込み書式Sheet-0 BIGIN"
    Private Sub SAVEFILE_KEI()
        Dim KANSETUPATH As String
        Dim KANSETUfile As String
        '**************************************************
        KANSETUPATH = ""
        KANSETUfile = ""
        ' Nothing is written if the Templates folder does not exist.
        KANSETUPATH = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Templates)
        If System.IO.Directory.Exists(KANSETUPATH) Then
            ' ml.ohk is appended as it stands; no separator is added in code.
            KANSETUPATH = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Templates) + ml.ohk
            ' Dir with FileAttribute.Normal finds an existing file of that name, which is deleted
            ' before the new one is created.
            KANSETUfile = Dir(KANSETUPATH, FileAttribute.Normal)
            '********************************************************
            If KANSETUfile <> "" Then
                System.IO.File.Delete(KANSETUPATH)
            End If
            FI = FreeFile()
            FileOpen(FI, KANSETUPATH, OpenMode.Output)
            ' Twelve lines, one per overview box, in the order of these calls. This order differs
            ' from Komoku's index order used by the project file.
            PrintLine(FI, Text工事名称.Text) '工事名称
            PrintLine(FI, Text工事場所.Text) '工事場所（住所）
            PrintLine(FI, Text提出年月日.Text) '提出年月日
            PrintLine(FI, Text設計郵便.Text) '設計事務所名：郵便番号 
            PrintLine(FI, Text設計住所１.Text) '設計事務所名：住所
            PrintLine(FI, Text設計住所２.Text) '設計事務所名：住所
            PrintLine(FI, Text設計事登録.Text) '一級/二級　都道府県知事登録
            PrintLine(FI, Text設計事名１.Text) '設計事務所名：事務所名
            PrintLine(FI, Text設計事名２.Text) '設計事務所名：事務所名
            PrintLine(FI, Text設計資格.Text) '設計士（資資格名）
            PrintLine(FI, Text設計氏名.Text) '設計士（氏名）
            PrintLine(FI, Text設計電話.Text) '設計事務所名：電話番号
            '************
            FileClose(FI)
        End If
    End Sub
#End Region

#Region "ファイル読込処理コントロール ファイル名入力(FILENAME)"
    Private Sub ファイル読込()
        Dim i As Integer
        Dim moziNUM As Integer
        Dim sekkeiNAME As String
        Dim FILE_READCHK As DialogResult
        Dim nameFOLDA As String
        Dim Parent_filename As String
        Dim dx As String
        Dim d As DialogResult
        Dim nyuryokuCHK As Boolean

        moziNUM = 0
        nameFOLDA = ""
        sekkeiNAME = ""
        Parent_filename = ""

        '************************************
        If mh.Sankozu = 100 And mh.SankoFormChk = True Then
            My.Forms.SankozuSansyo.Close()
        End If
        ' In drawing mode the whole job goes to DXFファイル読込, and none of the steps below run.
        If mh.DXF_HyojiChk = False Then
            If HozonCHK = True Or mh.ベタ基礎登録Chk = True Then
            End If
            mh.FileChk = 1
            ファイルToolStripMenuItem.Enabled = False
            '(nENTERプラス・再計算(Z)
            読込履歴ToolStripMenuItem.Enabled = False
            '全て計算(A)','全てＣＨＥＣＫ(A)    
            '**********************************************
            編集ToolStripMenuItem.Enabled = False
            '*オプション(O)...
            通り芯編集ToolStripMenuItem.Enabled = False
            表示ToolStripMenuItem.Enabled = False
            印刷ToolStripMenuItem.Enabled = False
            環境設定ToolStripMenuItem.Enabled = False
            ヘルプToolStripMenuItem.Enabled = False

            ' DoEvents lets the disabled menus repaint before the modal dialog opens.
            Application.DoEvents()
            '**************************************************
            nyuryokuCHK = Panel入力状態.Enabled
            Panel入力状態.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            Application.DoEvents()
            ToolStrip1.Enabled = False
            main_bord.Enabled = False
            TabControl1.Enabled = False
            OpenFileDialog1.Title = ml.omq
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.AddExtension = True
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.ValidateNames = True
            nameFOLDA = KihonFolder
            ' With DATADRIVE blank, the dialog starts in KihonFolder or else Documents. With
            ' DATADRIVE set but missing, it tries KihonFolder and then Documents.
            If DATADRIVE = "" Then
                If Directory.Exists(nameFOLDA) Then
                    OpenFileDialog1.InitialDirectory = nameFOLDA
                Else
                    OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
            ElseIf Directory.Exists(DATADRIVE) Then
                OpenFileDialog1.InitialDirectory = DATADRIVE
            ElseIf Directory.Exists(nameFOLDA) Then
                OpenFileDialog1.InitialDirectory = nameFOLDA
            Else
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            OpenFileDialog1.Filter = ml.omt
            OpenFileDialog1.FileName = ""
        Else
            DXFファイル読込()
            Exit Sub
        End If
        d = OpenFileDialog1.ShowDialog()

        If d = Windows.Forms.DialogResult.OK Then

            ' Each pass cuts the path after the next ml.npe and counts it. A path with three of
            ' them leaves i at 4; once i passes 11, the dialog ml.oms is shown and nothing is
            ' loaded.
            sekkeiNAME = OpenFileDialog1.FileName
            i = 1
            Do
                If InStr(sekkeiNAME, ml.npe) <= 0 Then
                    Exit Do
                Else
                    moziNUM = InStr(sekkeiNAME, ml.npe)
                    sekkeiNAME = Strings.Mid(sekkeiNAME, moziNUM + 1)
                    i = i + 1
                    If i > 11 Then
                        MessageBox.Show(ml.oms, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        GoTo Label_END
                    End If
                End If
            Loop

            ' For a project file, the lock name is the chosen name with its last four characters
            ' replaced by ml.nov, in the same folder.
            If (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.nou) Then
                YomikomiFileName = Strings.Left(OpenFileDialog1.FileName, Strings.Len(OpenFileDialog1.FileName) - 4)
                YomikomiFileName = YomikomiFileName + ml.nov
                ' Dir finds a hidden lock left by any session, including one on another computer
                ' that shares the folder.
                sekkeiNAME = Dir(YomikomiFileName, FileAttribute.Hidden)
                Dim today_date As Date
                today_date = Date.Now
                readtimeNOW = today_date.ToLongDateString
                KidoTime = today_date.ToLongTimeString
                '***************
                '**ユーザー名取得　使用中　問題無し●●
                '****************************************************
                If sekkeiNAME = "" Then
                    '*フォルダーがある場合はファイルだけ削除する
                    If HAYAIMONOGATI = True Then
                        ' With no lock yet, the lock this instance held for the previous file is
                        ' deleted first. A new lock is then written, hidden and recorded as its
                        ' own.
                        Parent_filename = Dir(KanriPCname, FileAttribute.Hidden)
                        If Parent_filename <> "" Then
                            '**ファイルの存在＿読込出来ないCADデータのせいかも
                            SetAttr(KanriPCname, FileAttribute.Normal)
                            File.Delete(KanriPCname)
                        End If
                    End If
                    FI = FreeFile()
                    FileOpen(FI, YomikomiFileName, OpenMode.Output)
                    PrintLine(FI, Hostname)
                    PrintLine(FI, readtimeNOW)
                    PrintLine(FI, KidoTime)
                    FileClose(FI)
                    ' Hidden only after it is written and closed, which is why every lookup uses
                    ' Dir with FileAttribute.Hidden.
                    SetAttr(YomikomiFileName, FileAttribute.Hidden)
                    HAYAIMONOGATI = True
                    KanriPCname = YomikomiFileName
                Else
                    ' A lock already exists. If it cannot be read, the code jumps to Label_CLOSE,
                    ' which closes the main form.
                    filedataREAD = False
                    使用中ファイル読込()
                    If filedataREAD = True Then
                        GoTo Label_CLOSE
                    End If
                    ' A lock written by this host needs two Yes answers, both defaulting to No
                    ' (Button2). Any No goes to Label_END and loads nothing.
                    If (Hostname = fname(0)) Then
                        FILE_READCHK = MessageBox.Show(ml.now, ml.kfm,
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question,
                                    MessageBoxDefaultButton.Button2)
                        If FILE_READCHK = Windows.Forms.DialogResult.Yes Then
                            '**同じＰＣ処理
                        Else
                            GoTo Label_END
                        End If
                        '**********************************************
                        '**自分・自分処理
                        FILE_READCHK = MessageBox.Show(ml.omu, ml.kfm,
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question,
                                    MessageBoxDefaultButton.Button2)
                        If FILE_READCHK = Windows.Forms.DialogResult.Yes Then
                            保持中の使用記録削除()
                            HAYAIMONOGATI = True
                            KanriPCname = YomikomiFileName
                        Else
                            '*****************
                            GoTo Label_END
                        End If
                    ElseIf (Hostname <> fname(0)) Then
                        ' A lock from another host shows its name from fname(0), with Yes as the
                        ' default.
                        FILE_READCHK = MessageBox.Show(ml.noy + fname(0) + ml.omv,
                        ml.kfm,
                        MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question,
                        MessageBoxDefaultButton.Button1)
                        If FILE_READCHK = Windows.Forms.DialogResult.Yes Then
                        Else
                            GoTo Label_END
                        End If
                        保持中の使用記録削除()
                        ' HAYAIMONOGATI becomes False, so the other host's lock is never deleted
                        ' here: every delete of KanriPCname in this file first requires it to be
                        ' True.
                        HAYAIMONOGATI = False
                        KanriPCname = YomikomiFileName
                    End If
                End If
            Else
                ' Other endings accepted are ml.npa, ml.npb (last three characters) and ml.npc;
                ' any other ending is refused with ml.omw.
                If (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npa) Then
                ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 3)) = ml.npb) Then
                ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npc) Then
                Else
                    MessageBox.Show(ml.omw, ml.omx, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    GoTo Label_END
                End If
                ' Non-project files take no lock. Any lock held for the previous file is deleted,
                ' and the lock fields are cleared.
                If HAYAIMONOGATI = True Then
                    Parent_filename = Dir(KanriPCname, FileAttribute.Hidden)
                    If Parent_filename <> "" Then
                        '**ファイルの存在＿読込出来ないCADデータのせいかも
                        SetAttr(KanriPCname, FileAttribute.Normal)
                        File.Delete(KanriPCname)
                    End If
                End If
                HAYAIMONOGATI = False
                KanriPCname = ""
                YomikomiFileName = ""
            End If
            '***************************************************************

            scaleFactor = ((HyojunBairitu * 0.005) + 0.023)

            GentenX = 0
            GentenY = 0

            Panel床選択.Visible = False
            ToolStrip概要.Checked = False
            ToolStrip１階.Checked = False
            ToolStrip２階.Checked = False
            ToolStrip３階.Checked = False
            ToolStrip計算結果.Checked = False
            ToolStripＸ方向軸組.Checked = False
            ToolStripＹ方向軸組.Checked = False
            ToolStrip斜め軸組.Checked = False
            ' READFLAG is True only for the length of the reset before the load.
            READFLAG = True

            mh.FileNew()
            READFLAG = False

            ' FileName stays blank during the load; it is set from the path afterwards.
            FileName = ""

            ' The loader is chosen by extension: LoadProjectFile for ml.nou, tgy for ml.npa, and
            ' tha for both ml.npb and ml.npc.
            If (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.nou) Then
                LoadProjectFile()
            ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npa) Then
                tgy()
            ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 3)) = ml.npb) Then
                tha()
            ElseIf (LCase(Strings.Right(OpenFileDialog1.FileName, 4)) = ml.npc) Then
                tha()
            End If
            ' DATADRIVE is rebuilt from the chosen path. Each pass moves the text up to the next
            ' ml.npe into it, for at most eleven passes. The last character is then removed, and
            ' what remains of the path becomes FileName.
            DATADRIVE = ""
            dx = OpenFileDialog1.FileName
            RirekiName = OpenFileDialog1.FileName
            'WriteRirekiファイル履歴***************************************************************
            i = 0
            Do
                If InStr(dx, ml.npe) <= 0 Then
                    Exit Do
                Else
                    DATADRIVE = DATADRIVE + Strings.Left(dx, InStr(dx, ml.npe))
                    dx = Strings.Mid(dx, InStr(dx, ml.npe) + 1)
                    i = i + 1
                    If i > 10 Then
                        Exit Do
                    End If
                End If
            Loop
            DATADRIVE = Strings.Left(DATADRIVE, Strings.Len(DATADRIVE) - 1)

            FileName = dx

            ' Only in the trial version, and for one of the names listed, are the message skipped
            ' and the flags left as the loader set them. Every other load shows ml.npr and sets
            ' HozonCHK and its six mirrors True.
            If (体験版Chk = True And (FileName = ml.npf Or FileName = ml.npg Or FileName = ml.tqu Or FileName = ml.nph Or FileName = ml.npi Or FileName = ml.npj Or FileName = ml.npk Or FileName = ml.npl Or FileName = ml.npm Or FileName = ml.npn Or FileName = ml.npo Or FileName = ml.npp Or FileName = ml.npq)) Then
            Else
                MessageBox.Show(ml.npr,
                ml.ғ,
                MessageBoxButtons.OK,
                MessageBoxIcon.Information,
                MessageBoxDefaultButton.Button1)
                HozonCHK = True
                stuvwxy = True
                stuuwxy = True
                stuvvxy = True
                stuvxxy = True

                sttvwxy = True


                stuwwxy = True
            End If

            '***************************************************************
            DrawTokusyuKabeTable()
            読込履歴追加保存()

            '**************設計概要書ForGROT　OPEN　処理
            If FormNameChk = False Then
                ' Set again now that FileName holds the name taken from the path.
                Me.Text = ml.nps() & mh.Komoku(0)
            Else
                Me.Text = ml.nps() & FileName
            End If

            '#####################################################################
        Else
            ファイルToolStripMenuItem.Enabled = True
            ' Cancel branch: the history menu returns only when KOJIFOLDACount is above zero.
            If KOJIFOLDACount > 0 Then
                読込履歴ToolStripMenuItem.Enabled = True
            End If
            '(nENTERプラス・再計算(Z)
            '全て計算(A)','全てＣＨＥＣＫ(A)    
            '**********************************************
            編集ToolStripMenuItem.Enabled = True
            '*オプション(O)...
            通り芯編集ToolStripMenuItem.Enabled = True
            表示ToolStripMenuItem.Enabled = True
            印刷ToolStripMenuItem.Enabled = True
            環境設定ToolStripMenuItem.Enabled = True
            ヘルプToolStripMenuItem.Enabled = True
            ' Restored to the state it had before the dialog, not forced on.
            Panel入力状態.Enabled = nyuryokuCHK
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            ToolStrip1.Enabled = True
            main_bord.Enabled = True
            TabControl1.Enabled = True
            '**************************************************
            Exit Sub
        End If
' Reached after a refused file and also after every completed load. It re-enables the file,
' history, environment and help menus and the panels below. The edit, axis, view and print menus
' and Panel入力状態 stay as the load left them.
Label_END:
        ' Closes the reference drawing window if it is still open.
        SankoFOMU()
        '**参考図面　読み込み状態になった
        ファイルToolStripMenuItem.Enabled = True
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True
        '************************
        Panel設計概要.Focus()
        Exit Sub

Label_CLOSE:
        ' Reached only when an existing lock cannot be read.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the reference drawing window if one is still open after a load, since its figures
    ''' belong to the project that was replaced.
    ''' </summary>
    Private Sub SankoFOMU()
        If mh.SankoFormChk = True Then
            My.Forms.SankozuSansyo.Close()
        End If
    End Sub
#End Region
#Region "CAD図を新規ファイル外部DataImport"
    ''' <summary>
    ''' Opens a drawing file as back data without a lock file, FileNew or history entry. It uses
    ''' DXFDRIVE as its folder and ml.omr as its filter.
    ''' </summary>
    Private Sub DXFファイル読込()
        Dim dx As String
        Dim i As Integer
        Dim moziNUM As Integer
        Dim DXFFILE As System.Windows.Forms.DialogResult
        Dim sekkeiNAME As String
        Dim nameFOLDA As String
        Dim PCname As String

        sekkeiNAME = ""
        moziNUM = 0
        i = 0
        nameFOLDA = ""
        PCname = ""

        ファイルToolStripMenuItem.Enabled = False
        '(nENTERプラス・再計算(Z)
        読込履歴ToolStripMenuItem.Enabled = False
        '全て計算(A)','全てＣＨＥＣＫ(A)    
        '**********************************************
        編集ToolStripMenuItem.Enabled = False
        '*オプション(O)...
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()
        '**************************************************
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False
        OpenFileDialog1.Title = ml.omq
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        nameFOLDA = KihonFolder
        ' A set DXFDRIVE is used as it stands, without checking that the folder exists; a blank
        ' one falls back to KihonFolder or Documents.
        If DXFDRIVE = "" Then
            If Directory.Exists(nameFOLDA) Then
                OpenFileDialog1.InitialDirectory = nameFOLDA
            Else
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
        Else
            OpenFileDialog1.InitialDirectory = DXFDRIVE
        End If

        OpenFileDialog1.Filter = ml.omr
        OpenFileDialog1.FileName = ""
        DXFFILE = OpenFileDialog1.ShowDialog()

        If DXFFILE = Windows.Forms.DialogResult.OK Then
            sekkeiNAME = OpenFileDialog1.FileName
            ' Same separator count as in ファイル読込: more than ten refuses the file.
            i = 1
            Do
                If InStr(sekkeiNAME, ml.npe) <= 0 Then
                    Exit Do
                Else
                    moziNUM = InStr(sekkeiNAME, ml.npe)
                    sekkeiNAME = Strings.Mid(sekkeiNAME, moziNUM + 1)
                    i = i + 1
                    If i > 11 Then
                        MessageBox.Show(ml.oms,
                        ml.ª,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
                        GoTo Label_END
                    End If
                End If
            Loop

            '************************
            Call ReadDxfFile()
            ' In frame views 1 and 2 the drawing is shown by JIKUHYOJIGENGO. Otherwise the plan's
            ' back-data display is turned on and the screen is redrawn.
            If JikuHyoji = 1 Or JikuHyoji = 2 Then
                JIKUHYOJIGENGO()
            Else
                一般表示ToolStripMenuItem.Checked = False
                一般バックデータ表示ToolStripMenuItem.Checked = False

                バックデータ表示ToolStripMenuItem.Checked = True
                ToolStripSeparator30.Visible = True
                一般表示ToolStripMenuItem.Visible = True
                一般バックデータ表示ToolStripMenuItem.Visible = True

                バックデータ表示ToolStripMenuItem.Visible = True
                ToolStripSeparator30.Visible = True

                ' The upper and lower floor frame panel is enabled only for buildings with more
                ' than one storey.
                If Kaidate > 0 Then
                    Panel上下階枠.Enabled = True
                End If
                Application.DoEvents()
                GamenSaihyoji()

                '**********************************************
                編集ToolStripMenuItem.Enabled = True
                通り芯編集ToolStripMenuItem.Enabled = True
                表示ToolStripMenuItem.Enabled = True
                印刷ToolStripMenuItem.Enabled = True
            End If
            '#####################################################################

            DXFDRIVE = ""
            dx = OpenFileDialog1.FileName
            i = 0
            Do
                If InStr(dx, ml.npe) <= 0 Then
                    Exit Do
                Else
                    DXFDRIVE = DXFDRIVE + Strings.Left(dx, InStr(dx, ml.npe))
                    dx = Strings.Mid(dx, InStr(dx, ml.npe) + 1)
                    i = i + 1
                    If i > 10 Then
                        Exit Do
                    End If
                End If
            Loop
            DXFDRIVE = Strings.Left(DXFDRIVE, Strings.Len(DXFDRIVE) - 1)
        Else
            ファイルToolStripMenuItem.Enabled = True
            If KOJIFOLDACount > 0 Then
                読込履歴ToolStripMenuItem.Enabled = True
            End If
            '(nENTERプラス・再計算(Z)
            '全て計算(A)','全てＣＨＥＣＫ(A)    
            '**********************************************
            編集ToolStripMenuItem.Enabled = True
            '*オプション(O)...
            通り芯編集ToolStripMenuItem.Enabled = True
            表示ToolStripMenuItem.Enabled = True
            印刷ToolStripMenuItem.Enabled = True
            環境設定ToolStripMenuItem.Enabled = True
            ヘルプToolStripMenuItem.Enabled = True
            Application.DoEvents()
            ' On cancel the input panel is set to True, whatever its state before the dialog.
            Panel入力状態.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            ToolStrip1.Enabled = True
            main_bord.Enabled = True
            TabControl1.Enabled = True
            '**************************************************
            Exit Sub
        End If
' Reached after a refused path and after every completed import.
Label_END:
        ファイルToolStripMenuItem.Enabled = True
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        Application.DoEvents()
        Panel入力状態.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows a drawing imported into frame view 1 or 2 and reopens the edit, axis edit, view and
    ''' print menus, as the back-data branch does for the plan.
    ''' </summary>
    Private Sub JIKUHYOJIGENGO()
        RedrawRitumenView()
        編集ToolStripMenuItem.Enabled = True
        通り芯編集ToolStripMenuItem.Enabled = True
        表示ToolStripMenuItem.Enabled = True
        印刷ToolStripMenuItem.Enabled = True
    End Sub
#End Region
#Region "実行中の　新規開く=＝●開く　からCAD図を新規"
    Private Sub 外部ファイル選択()
        Dim OPENFILEDXF As DialogResult
        Dim FILENAME As String
        Dim DXFFLAG As Boolean
        DXFFLAG = False

        FILENAME = ""
        ファイルToolStripMenuItem.Enabled = False
        '(nENTERプラス・再計算(Z)
        読込履歴ToolStripMenuItem.Enabled = False
        '全て計算(A)','全てＣＨＥＣＫ(A)    
        '**********************************************
        編集ToolStripMenuItem.Enabled = False
        '*オプション(O)...
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()

        ' DXFFLAG holds the input panel's state so it can be restored after the dialog.
        DXFFLAG = Panel入力状態.Enabled
        '**************************************************
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        Application.DoEvents()
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ValidateNames = True
        ' Any count other than 1 or 2 leaves the folder, title and filter from the dialog's last
        ' use.
        If OCToolStripMenuItem_Count = 1 Then
            OpenFileDialog1.InitialDirectory = Application.StartupPath
            OpenFileDialog1.Title = ml.omm
            OpenFileDialog1.Filter = ml.omn
        ElseIf OCToolStripMenuItem_Count = 2 Then
            OpenFileDialog1.InitialDirectory = KihonFolder
            OpenFileDialog1.Title = ml.omo
            OpenFileDialog1.Filter = ml.omp
        End If
        OpenFileDialog1.FileName = ""
        OPENFILEDXF = OpenFileDialog1.ShowDialog()
        ファイルToolStripMenuItem.Enabled = True
        ' The controls are restored whether the dialog returned OK or not.
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        Panel入力状態.Enabled = DXFFLAG
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True

        ' With JikuHyoji 4, only the print menu returns, and only when tab 6 is selected;
        ' otherwise edit, axis edit, view and print are all enabled.
        If JikuHyoji = 4 Then
            If TabControl1.SelectedIndex = 6 Then
                印刷ToolStripMenuItem.Enabled = True
            End If
        Else
            編集ToolStripMenuItem.Enabled = True
            通り芯編集ToolStripMenuItem.Enabled = True
            表示ToolStripMenuItem.Enabled = True
            印刷ToolStripMenuItem.Enabled = True
        End If
    End Sub
#End Region
#Region "ファイルメニューの入口"
    ''' <summary>
    ''' 新規作成 (menu and toolbar): the changed-data prompt of the open paths, then ConfirmNewProjectOrDxfClear, which
    ''' asks once more and starts a new project (in drawing mode it clears the imported frame
    ''' drawing instead).
    ''' </summary>
    Private Sub 新規作成ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 新規作成ToolStripMenuItem.Click, ToolStrip新規作成.Click
        ' The same guard as 開く: with 採用応力度表示Chk set and Check布基礎概算 unchecked, any answer to ml.nop
        ' other than Yes cancels.
        If 採用応力度表示Chk = True And Check布基礎概算.Checked = False Then
            If MessageBox.Show(ml.nop, ml.noq, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ListBox8.Visible = False
        ConfirmNewProjectOrDxfClear()
        ' HozonTime is reset after the new project exists.
        HozonTime = 0
    End Sub

    ''' <summary>
    ''' 開く: the same steps as the toolbar's open button (ToolStrip標準_Click, case 2).
    ''' </summary>
    Private Sub 開くToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 開くToolStripMenuItem.Click
        If 採用応力度表示Chk = True And Check布基礎概算.Checked = False Then
            If MessageBox.Show(ml.nop, ml.noq, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ListBox8.Visible = False
        ' The whole open goes through the timer wrapper so autosave cannot run during the load.
        Call 更新後の開始タイマー()
        HozonTime = 0
    End Sub

    ''' <summary>
    ''' Runs the open dialog (ファイル読込) with the autosave timer off, then restarts the timer
    ''' only when autosave is on, as the history and drop paths do around their loads.
    ''' </summary>
    Private Sub 更新後の開始タイマー()
        ' Switched off first so autosave cannot run while the dialog or the load is in progress.
        Timer2.Enabled = False
        ファイル読込()
        If JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
        ' AutoSaveRunning is cleared on every exit path of the open.
        AutoSaveRunning = False
    End Sub

    ''' <summary>
    ''' 上書き保存 and the toolbar's save button: savefileALL with the autosave timer held off, as
    ''' フォルダ確認 runs it.
    ''' </summary>
    Private Sub 上書き保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 上書き保存ToolStripMenuItem.Click, ToolStrip保存.Click
        ' The timer is off for the save and comes back only when JidoHozonChk is set.
        Timer2.Enabled = False
        savefileALL()
        If JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
        AutoSaveRunning = False
        ' HozonTime is reset after each manual save.
        HozonTime = 0
        Panel設計概要.Select()
    End Sub

    ''' <summary>
    ''' 名前を付けて保存: asks for the name, which becomes the data folder and file name, then
    ''' saves there.
    ''' </summary>
    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        Timer2.Enabled = False
        If 保存ファイル名選択() = True Then
            ' SaveFolderKind 1 makes savefileALL write into the DATADRIVE just chosen. A cancelled
            ' dialog saves nothing, but the timer is still restored.
            SaveFolderKind = 1
            savefileALL()
        End If
        If JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
        AutoSaveRunning = False
        HozonTime = 0
        Panel設計概要.Select()
    End Sub
#End Region

#Region "バックデータ（階の下図）"
    ''' <summary>
    ''' 新規ＤＸＦ読込: imports a drawing as the back data of the floor shown (DXFファイル読込).
    ''' </summary>
    Private Sub 新規ＤＸＦ読込ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 新規ＤＸＦ読込ToolStripMenuItem.Click
        DXFファイル読込()
    End Sub

    ''' <summary>
    ''' Entering バックＤＡＴＡ読込 offers saving and discarding only while some floor holds back
    ''' data, as フォルダ変更 offers 退避フォルダ only once one is recorded.
    ''' </summary>
    Private Sub バックＤＡＴＡ読込ToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles バックＤＡＴＡ読込ToolStripMenuItem.MouseEnter
        ' Val turns a blank count into 0, so a floor with no back data counts as empty.
        If Val(DxfData1count) > 0 Or Val(DxfData2count) > 0 Or Val(DxfData3count) > 0 Then
            読込バックデータ保存ToolStripMenuItem.Enabled = True
            読込バックデータ破棄ToolStripMenuItem.Enabled = True
        Else
            読込バックデータ保存ToolStripMenuItem.Enabled = False
            読込バックデータ破棄ToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 読込バックデータ保存: writes the back data of the three floors to a file named through the
    ''' save dialog: one Object(36000) array with the counts at 0 to 2 and floor n's row i, column
    ''' j at 10 + (n - 1) * 10010 + i * 10 + j. 保存ＤＡＴＡ読込 reads it back.
    ''' </summary>
    Private Sub 読込バックデータ保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 読込バックデータ保存ToolStripMenuItem.Click
        ' No filter is set on this dialog. If neither DATADRIVE nor KihonFolder exists, the dialog
        ' starts in its own default folder.
        Dim bData(36000) As Object
        Dim i, j As Integer
        Dim wName As String
        Using dlg As New SaveFileDialog
            dlg.OverwritePrompt = True
            If DATADRIVE <> "" And Directory.Exists(DATADRIVE) Then
                dlg.InitialDirectory = DATADRIVE
            ElseIf Directory.Exists(KihonFolder) Then
                dlg.InitialDirectory = KihonFolder
            End If
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            wName = dlg.FileName
        End Using
        ' The three counts go first, at slots 0 to 2, ahead of the rows.
        bData(0) = DxfData1count
        bData(1) = DxfData2count
        bData(2) = DxfData3count
        For i = 0 To 1000
            For j = 0 To 9
                bData(10 + i * 10 + j) = DxfData1(i, j)
                bData(10010 + i * 10 + j) = DxfData2(i, j)
                bData(20020 + i * 10 + j) = DxfData3(i, j)
            Next j
        Next i
        Try
            ' Deleted first, as in savefileALL, so no bytes of a longer old file remain.
            If File.Exists(wName) Then File.Delete(wName)
            iqa = FreeFile()
            FileOpen(iqa, wName, OpenMode.Binary, OpenAccess.Write)
            FilePut(iqa, bData)
        Catch ex As Exception
            MessageBox.Show(ex.Message, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            FileClose(iqa)
        End Try
    End Sub

    ''' <summary>
    ''' 保存ＤＡＴＡ読込: reads back data saved by 読込バックデータ保存 and shows it.
    ''' </summary>
    Private Sub 保存ＤＡＴＡ読込ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 保存ＤＡＴＡ読込ToolStripMenuItem.Click
        Dim bData(36000) As Object
        Dim i, j As Integer
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.CheckFileExists = True
        ' An empty filter lists every file in the dialog.
        OpenFileDialog1.Filter = ""
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            iqa = FreeFile()
            FileOpen(iqa, OpenFileDialog1.FileName, OpenMode.Binary, OpenAccess.Read)
            FileGet(iqa, bData)
        Catch ex As Exception
            MessageBox.Show(ex.Message, ml.msg01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Exit Sub inside Catch still runs Finally, so the file is closed before returning.
            Exit Sub
        Finally
            FileClose(iqa)
        End Try
        ' Val turns a blank or non-numeric count into 0.
        DxfData1count = Val(bData(0))
        DxfData2count = Val(bData(1))
        DxfData3count = Val(bData(2))
        For i = 0 To 1000
            For j = 0 To 9
                DxfData1(i, j) = bData(10 + i * 10 + j)
                DxfData2(i, j) = bData(10010 + i * 10 + j)
                DxfData3(i, j) = bData(20020 + i * 10 + j)
            Next j
        Next i
        バックデータ表示ToolStripMenuItem.Checked = True
        ' The screen is redrawn with the back-data display already checked.
        GamenSaihyoji()
    End Sub

    ''' <summary>
    ''' 読込バックデータ破棄: drops the back data of every floor after asking, as
    ''' ButtonＤＸＦ図面削除 drops the frame drawings.
    ''' </summary>
    Private Sub 読込バックデータ破棄ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 読込バックデータ破棄ToolStripMenuItem.Click
        Dim i, j As Integer
        ' Yes is the default button; any other answer keeps the data.
        If MessageBox.Show(ml.ohm(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        ' Counts and all rows 0 to 1000 of the three floors are cleared before the redraw.
        DxfData1count = 0
        DxfData2count = 0
        DxfData3count = 0
        For i = 0 To 1000
            For j = 0 To 9
                DxfData1(i, j) = 0
                DxfData2(i, j) = 0
                DxfData3(i, j) = 0
            Next j
        Next i
        GamenSaihyoji()
    End Sub
#End Region

#Region "ＤＸＦ出力"
    ''' <summary>
    ''' ＤＸＦ出力全階 / 当階: writes the check sheet of every storey, or of the storey shown (Kaisu),
    ''' to a DXF file named through the save dialog. Each storey is the wall balance sheet (WriteDxfKabeBalanceX,
    ''' which ends with WriteDxfKabeBalanceY) followed by the eccentricity section (WriteDxfHensinSection), one below the other; the
    ''' section writers put their entities on iqa, which DxfFileNo follows (DxfSheetMojiStart, DxfSheetMojiEnd, DxfSheetDivider).
    ''' </summary>
    Private Sub ＤＸＦ出力ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ＤＸＦ出力全階ToolStripMenuItem.Click, ＤＸＦ出力当階ToolStripMenuItem.Click
        Dim wName As String
        Dim kai, kaiFrom, kaiTo As Integer
        Using dlg As New SaveFileDialog
            dlg.Filter = ml.omr
            dlg.OverwritePrompt = True
            If DXFDRIVE <> "" And Directory.Exists(DXFDRIVE) Then
                dlg.InitialDirectory = DXFDRIVE
            ElseIf Directory.Exists(KihonFolder) Then
                dlg.InitialDirectory = KihonFolder
            End If
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            wName = dlg.FileName
        End Using
        ' The clicked item decides the range: 当階 writes only Kaisu, and 全階 writes storeys 1 to
        ' Kaidate + 1, so Kaidate 1 writes storeys 1 and 2.
        If sender Is ＤＸＦ出力当階ToolStripMenuItem Then
            kaiFrom = Kaisu
            kaiTo = Kaisu
        Else
            kaiFrom = 1
            kaiTo = Val(Kaidate) + 1
        End If
        ' The range is clamped to storeys 1 to 3. A Kaisu of 0 gives kaiFrom 1 but kaiTo 0, so no
        ' storey is written.
        If kaiFrom < 1 Then kaiFrom = 1
        If kaiTo > 3 Then kaiTo = 3

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        iqa = FreeFile()
        FileOpen(iqa, wName, OpenMode.Output)
        ' The section writers write on DxfFileNo, so it must be set before the loop.
        DxfFileNo = iqa
        ' The DXF file format's own frame around the entities.
        PrintLine(iqa, "0")
        PrintLine(iqa, "SECTION")
        PrintLine(iqa, "2")
        PrintLine(iqa, "ENTITIES")
        ' The sheet position and sizes are reset on each export, so every file starts at the
        ' origin with text height 200.
        DxfSheetLeft = 0
        DxfSheetY = 0
        DxfMojiHeight = 200
        DxfSheetScale = 1
        DxfRuleGap = 100
        DxfBandDrop = 300
        DxfListLineStep = 300
        Try
            For kai = kaiFrom To kaiTo
                CheckSheetKai = kai
                ' DxfTableTop records where each storey's sheet begins.
                DxfTableTop = DxfSheetY
                WriteDxfKabeBalanceX()
                ' Each storey's sheet is followed by a 300-unit gap before its eccentricity
                ' section, and a 1000-unit gap before the next storey. Both are measured from
                ' wherever the writers left DxfSheetY.
                DxfSheetY = DxfSheetY - 300
                WriteDxfHensinSection()
                DxfSheetY = DxfSheetY - 1000
            Next
            ' The closing ENDSEC and EOF are written only when every storey is finished. On an
            ' exception, Finally still closes the file and the exception passes to the caller.
            PrintLine(iqa, "0")
            PrintLine(iqa, "ENDSEC")
            PrintLine(iqa, "0")
            PrintLine(iqa, "EOF")
        Finally
            FileClose(iqa)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' 接合金物再計算: runs the joint calculation again (CheckToorisinCovered, BuildSeinoYukaRows for two storeys, CalcSeinoHituyoKabeRyo) as the joint
    ''' view's entry runs it (ToolStrip概要_Click, case 19), and redraws the plan.
    ''' </summary>
    Private Sub 接合金物再計算ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 接合金物再計算ToolStripMenuItem.Click
        ' The calculation runs for the storey shown.
        mh.TairyokuKabekaisu = mh.Kaisu
        Call CheckToorisinCovered()
        ' Only for a two-storey building (Kaidate 1) are the floor rows built again before the
        ' required wall amount is calculated.
        If mh.Kaidate = 1 Then Call BuildSeinoYukaRows()
        Call CalcSeinoHituyoKabeRyo()
        Call GamenSaihyoji()
    End Sub
End Class
