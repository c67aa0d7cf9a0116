' Holds program-wide state as public fields of a module, so every routine in namespace ma reads
' and writes them by bare name instead of passing values between calls. The module runs no code of
' its own: each field starts at its type's default (0, False, Nothing) until some caller assigns
' it, and it keeps whatever was last written for the rest of the process. Readers therefore have
' to tolerate those defaults and any order of writes done elsewhere. Many fields have no As clause
' and are typed Object, which compiles only with Option Strict Off and makes their uses
' late-bound.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Fields declared As String start as Nothing, not as a string instance, so calling a String
    ''' method on them before assignment throws NullReferenceException, while VB's &amp; and =
    ''' operators treat Nothing as an empty string.
    ''' </summary>
    Public 軒上Ｒ層外壁説明 As String
    Public 軒上２層外壁説明 As String
    ''' <summary>
    ''' Integer fields begin at 0, and nothing in this module resets them, so any clearing between
    ''' runs has to come from the code that assigns them.
    ''' </summary>
    Public KabeTeigen1Count As Integer
    Public KabeTeigen2Count As Integer
    ''' <summary>
    ''' Single keeps only about seven significant digits, so a factor stored here can differ
    ''' slightly from the Double it was computed from; exact equality tests against such values are
    ''' fragile.
    ''' </summary>
    Public 早見地域係数 As Single
    Public 高壁倍率繰返 As Integer
    Public HayamiTaiyo As Boolean
    Public HayamiKaidaka As Integer
    Public HayamiMensekiHi As Integer
    ''' <summary>
    ''' Boolean fields start False, so every flag declared As Boolean in this module reads as off
    ''' until a caller sets it.
    ''' </summary>
    Public HayamiHyoChk As Boolean
    Public ListBoxSelectNo As Integer
    Public TaiyoPsentakuNo As Integer
    Public TaiyoPmenseki As Single
    Public TaiyoPUmuChk As Boolean
    Public KeisanHoho As Integer
    Public Hoho1JurypChk As Boolean
    Public 壁100誤差通知Chk As Boolean
    Public 基礎形式Chk As Boolean
    Public HyojiKakudairitu As Integer
    Public HyojiGamenW As Integer
    Public HyojiGamenH As Integer
    Public KOJIFOLDACount As Integer
    Public SitumeiHyoHaba As Integer
    Public SiyoYomikomiChk As Boolean
    Public HekisenNO As Integer
    Public TextSentakuChk As Boolean
    Public RaTpmA As Integer
    Public HasiraHutanCount As Integer
    Public KobetuHasiraHutanCount As Integer
    Public BunkatuCount As Integer
    Public MensekiCount As Integer
    Public KobetuMensekiCount As Integer
    Public KabetyoCount As Integer
    Public SubPaneiHyoji As Boolean
    Public HAYAIMONOGATI As Boolean
    Public KanriPCname As String
    Public Hostname As String
    Public KidoTime As String
    Public KIdoDate As String
    Public YomikomiFileName As String
    Public KeisanNo1 As Integer
    Public KeisanNo2 As Integer
    Public FozonHenkoChk As Boolean
    Public FozonHenkoChk2 As Boolean
    Public KaikokabeKeisanChk As Boolean
    Public JunTairyokukabe1XChk As Boolean
    Public JunTairyokukabe2XChk As Boolean
    Public JunTairyokukabe1YChk As Boolean
    Public JunTairyokukabe2YChk As Boolean
    Public JunTairyokukabe1NChk As Boolean
    Public JunTairyokukabe2NChk As Boolean
    Public KosiTarekabe1XChk As Boolean
    Public KosiTarekabe2XChk As Boolean
    Public KosiTarekabe1YChk As Boolean
    Public KosiTarekabe2YChk As Boolean
    Public KosiTarekabe1NChk As Boolean
    Public KosiTarekabe2NChk As Boolean
    Public KoTaRen1XChk As Boolean
    Public KoTaRen2XChk As Boolean
    Public KoTaRen1YChk As Boolean
    Public KoTaRen2YChk As Boolean
    Public KoTaRen1NChk As Boolean
    Public KoTaRen2NChk As Boolean
    Public Jun2TairyokuChk As Boolean
    Public RG1REED As String
    Public RG2REED As String
    Public RG3REED As String
    Public KihonFolder As String
    Public TaikenbanChk As Boolean
    ''' <summary>
    ''' As a Double this starts at 0.0; dividing by it before assignment gives Infinity or NaN
    ''' instead of raising an exception, so a missing assignment shows up as bad coordinates rather
    ''' than an error.
    ''' </summary>
    Public scaleFactor As Double
    Public NanameMojiHyojiChk As Boolean
    Public YkabeMojiHyojiChk As Boolean
    Public TokusyuKabeNkeisanChk As Boolean
    Public TokusyuKabeHkeisanChk As Boolean
    Public TokusyuKabeJkeisanChk As Boolean
    Public Nchi50upChk As Boolean
    ''' <summary>
    ''' With no As clause this field is Object and holds Nothing at first; under Option Strict Off a
    ''' late-bound test such as If SetugoDXFChk Then converts Nothing to False, and other contents
    ''' are converted at run time.
    ''' </summary>
    Public SetugoDXFChk
    Public SetugoHeimenChk
    Public FugoPrn1Chk
    Public FugoPrn2Chk
    Public NyuryokuKanamonoChk
    Public TaisinTaihuKeisanChk As Boolean
    Public ZokuseiHensyuChk
    Public SuiheiyukaNo As Integer
    Public SuiheiyukaNo2 As Single
    Public GetTempChk As Boolean
    Public MsgHelpChk
    Public TatamiMai
    Public YukamensekiKoryoChk As Boolean
    Public FormNameChk As Boolean
    Public YukaBairituChk As Boolean
    Public KabeSiyoHyoji
    Public SaihyijiTyuoChk As Boolean
    Public KabeHotomeChk As Boolean
    Public KabeIroChk As Boolean
    Public BalPriChk As Boolean
    ''' <summary>
    ''' A Date field defaults to midnight of January 1 of year 1, not Nothing, so code cannot tell
    ''' an unset value from that date unless it compares against Date.MinValue.
    ''' </summary>
    Public Datechk As Date
    Public TSdataChk1
    Public TSdataChk2
    Public KabeNyuryokujiSiyouChk As Boolean
    Public KaitenChk As Boolean
    Public HooiKaiten
    Public SutiNyurokuDataCount As Integer
    Public Renkabe As Boolean
    Public DFRenkabe As Boolean
    Public USBumuChk As Boolean
    Public USBID
    Public KabeSiyoCount
    Public L1HasiraCHK As Boolean
    Public HMKaiko
    ''' <summary>
    ''' A comma list with no As clause makes each name a separate Object field; these three share no
    ''' storage.
    ''' </summary>
    Public JisinTiikiChk, TaisinBaratukiChk, SeinoTaisinBaratukiChk
    Public DefJisinTiikiChk, DefTaisinBaratukiChk, DefSeinoTaisinBaratukiChk
    Public JisinTiikiKeisu, TaisinSeinoBaratuki
    Public DefJisinTiikiKeisu, DefTaisinSeinoBaratuki
    Public WJisinTiikiKeisu, WTaisinSeinoBaratuki
    ''' <summary>
    ''' In VB.NET a trailing As clause applies to every name before it in the same declarator list,
    ''' so both of these are Object.
    ''' </summary>
    Public NiigataHekiryoChk, Koya3kaiChk As Object
    Public KaberyoSaiKeisanChk As Boolean
    Public JibanSyubetuKeisuChk, WJibanSyubetuKeisuChk
    Public SetugoKekkaHyoji
    Public YomiChk
    Public SaisyoYomiChk As Boolean
    ''' <summary>
    ''' The single As Object at the end types every name in this list, so all of them are late-bound
    ''' and can hold numbers, strings or Nothing interchangeably.
    ''' </summary>
    Public SaisinSekisetu, TaiSinTokyu, WTaiSinTokyu, TiikiKeisu, WTiikiKeisu, TasetuTiku, WTasetuTiku, SekisetuHukasa, WSekisetuHukasa, TaiHuTokyu, WTaiHuTokyu, KijunHusoku, WKijunHusoku, TaiHuKabeRyo, TaiHuatuKeisu1, TaiHuatuKeisu2, YaneKobai As Object
    Public Seino_YaneSyurui, Seino_WYaneSyurui, Seino_Rf, Seino_K1, Seino_K2 As Object
    ''' <summary>
    ''' All three names take the trailing As Boolean and start False.
    ''' </summary>
    Public KabeRyoSanteiCHK, JUNKabeRyoSanteiCHK, YukaMensekiSanteiCHK As Boolean
    Public HyoList1Count, HyoList2Count, Sankozu As Object
    Public SankoFormChk As Boolean
    Public GaiyoSetteiCHK As Boolean
    Public JUNKabeSetteiCHK As Boolean
    Public KabeColor
    Public KabeBairitu2
    Public KabeSiyoNo
    Public KanaHyojiCHK
    Public SankakuDataCount As Integer
    Public SankakuDataWX As Single
    Public SankakuDataWY As Single
    Public GRID As Single
    Public GRIDONCHK As Boolean
    Public GRIDColorUpCHK As Boolean
    Public GridColor
    Public GridBunkatu As Integer
    Public Gosa As Integer
    Public SakuzuGosa As Single
    Public Miman900Chk As Boolean
    Public NanameGosa As Single
    Public Sujikai900MimanChkX1 As Boolean
    Public Sujikai900MimanChkX2 As Boolean
    Public Sujikai900MimanChkX3 As Boolean
    Public Sujikai900MimanChkY1 As Boolean
    Public Sujikai900MimanChkY2 As Boolean
    Public Sujikai900MimanChkY3 As Boolean
    Public Sujikai900MimanChkN1 As Boolean
    Public Sujikai900MimanChkN2 As Boolean
    Public Sujikai900MimanChkN3 As Boolean
    Public IdoKakuninCHK As Boolean
    Public DATEinsatuCHK
    Public DATEinsatu
    Public HyojiZahyo
    Public WorkYukaLineCount As Integer
    Public WorkLineCount As Integer
    Public LineCount As Integer
    Public YukaGoseiCount As Integer
    Public SentakuYukaGoseiCount As Integer
    Public YukaKukakuCount As Integer
    Public SentakuYukaKukakuCount As Integer
    Public YukaKukakuHoko As Integer
    Public Kaku4Count As Integer
    Public SentakuKaku4Count As Integer
    Public Kaku3Count As Integer
    Public SentakuKaku3Count As Integer
    Public TakakuYukaCount As Integer
    Public SentakuTakakuYukaCount As Integer
    Public ItijiKaku4Count As Integer
    Public ItijiKaku3Count As Integer
    Public ItijiTakakuYukaCount As Integer
    ''' <summary>
    ''' These six take the one As Object; arithmetic on them is resolved at run time from whatever
    ''' was stored last.
    ''' </summary>
    Public wxx1, wxx2, wxx3, wyy1, wyy2, wyy3 As Object
    Public WWorkLine As Integer
    Public SinWorkLine As Integer
    Public WWxx1, WWxx2, WWxx3, WWyy1, WWyy2, WWyy3 As Object
    Public Situmei As String
    Public Situmei1 As String
    Public Situmei2 As String
    Public SitumeiHyoji
    Public SitumeiHyoji1
    Public YukaZokuSei
    Public HiutiMensekiChk As Integer
    Public NanameKabeUMU As Boolean
    Public YukaJuhukuUMU As Boolean
    Public JuhukuUMUChk As Boolean
    ''' <summary>
    ''' Mixed clauses: SumiKadoCount is Object, Zoom is Integer, and the seven names after Zoom take
    ''' the final As Object, so Zoom alone is strongly typed here.
    ''' </summary>
    Public SumiKadoCount As Object, Zoom As Integer, ZoomBaiRitu, HyojunBairitu, BaiRitu, ScaleHyoji, SujikaiSyurui, SujikaiSyurui2, SujikaiSyurui3 As Object
    Public GenTenSousaCHK As Boolean
    Public GenTenSousaX, GenTenSousaY
    Public GenTenIDO_AllCHK As Boolean
    Public SinCount As Integer
    Public XSinCount As Integer
    Public YSinCount As Integer
    Public XJikumei As Integer
    Public YJikumei As Integer
    Public JikumeiHoko As Integer
    Public JikumeiSuji As Integer
    Public NanameSinCount As Integer
    Public SinGenten As Integer
    Public GaisyuSinChk As Boolean
    Public JikuHyoji As Integer
    Public HelpFormChk As Boolean
    Public ZokuseiHensyuFormChk As Boolean
    Public ZokuseiHensyu1FormChk As Boolean
    Public FromZokuseiHensyu1 As Integer
    Public GentenIDOX
    Public GentenIDOY
    Public GentenIDOChk As Boolean
    Public Kijunten As Integer
    Public PointStyle As Integer
    Public WorkStyle As Integer
    Public WorkSentakuSyile As Integer
    Public SankakuChk As Integer
    Public KankyoChk As Boolean
    Public ptStart As Point
    Public ptEnd As Point
    Public SentakuZumiChk As Boolean
    Public JusokuChk As Boolean
    Public TutiKABEBairituChk As Boolean
    Public TutinuriKABEChk As Boolean
    Public Tekkin9Chk As Boolean
    Public OmomiChk As Boolean
    Public PTypeChk As Integer
    Public WsKtnoJc As Integer
    Public XsKtnoGc As Integer
    Public KeisanKekkaFormChk As Boolean
    Public YomikomiFormChk As Boolean
    Public KankyoFormChk As Boolean
    Public DriveFormChk As Boolean
    Public VersionFormChk As Boolean
    Public UserFormChk As Boolean
    Public InsatuFormChk As Boolean
    Public SekeiFormChk As Boolean
    Public OffsetFormChk As Boolean
    Public ベタ基礎FormChk As Boolean
    Public HeikoHukusyaChk As Boolean
    ''' <summary>
    ''' None of these four has an As clause, so each is an independent Object starting as Nothing.
    ''' </summary>
    Public HiutiChk, HiutiNO, HiutiSyurui, Oset
    Public CopyMoveChk As Integer
    ''' <summary>
    ''' Each name in this list is Object; a string and a number may be stored in the same field at
    ''' different times without a compile error.
    ''' </summary>
    Public DanperNo, Yhaba, Ytaka, Ykiten, Ybunkatu, DanperName, DanperBairitu, DanperBairitu1
    Public DanperUMUchk As Boolean
    Public SetugoKekkaFormChk As Boolean
    Public SetugoKekkaKeisanCHK As Boolean
    Public SetugoTenX, SetugoTenY
    Public KanaKanriCHK As Boolean
    Public DfKanaKanriCHK As Boolean
    Public KekkaFormChk
    Public KanaNyurokuChk1 As Boolean
    Public KanaNyurokuChk2 As Boolean
    Public NSUJIKAICHK As Boolean
    Public TantyuKeisanCHK As Boolean
    Public KabeNyoryokuNO
    Public JidoHozonChk As Boolean
    Public JidoHozonTime
    Public HozonTime
    Public KyoyoHensinRitu
    Public KyoyoHensinChk As Boolean
    Public TyokuYukaMensekiChk As Boolean
    Public TyokuKaberituMensekiChk As Boolean
    Public KoyaTakasa
    Public TaiyoPanel
    ''' <summary>
    ''' Both names are Single because the As clause covers the whole list; each starts at 0.
    ''' </summary>
    Public TaiyoPanelRitu1, TaiyoPanelRitu2 As Single
    Public Kaisu As Integer
    Public YaneYukaJuryoChk As Boolean
    Public 建物用途Chk As Boolean
    Public 屋根軒勾配Chk As Boolean
    Public 簡易屋根軒勾配Chk As Boolean
    Public JibanSyurui
    Public WJibanSyurui
    Public JibanBairitu
    Public WJibanBairitu
    Public YaneSyurui
    Public WYaneSyurui
    Public WKaidate
    Public HuatuRyoku
    Public MensekiCHK
    Public JusokuCount As Integer
    Public JusokuKobetuCount As Integer
    Public TakakuCount As Integer
    Public 壁率比面積Chk As Boolean
    Public KabeSenCount1X
    Public KabeSenCount2X
    Public KabeSenCount1Y
    Public KabeSenCount2Y
    Public TairyokuKabekaisu
    Public YukaBaiHojoCount1
    Public YukaBaiHojoCount2
    ''' <summary>
    ''' FileChk is Object through its own As clause, while the four names after it take the final As
    ''' String and start as Nothing.
    ''' </summary>
    Public FileChk As Object, DATADRIVE, WallstatDRIVE, DXFDRIVE, K2DATADRIVE As String
    Public FileName As String
    Public YomiFileName As String
    Public FileDXFName As String
    Public Pinsatu As String
    Public Pinsatu2 As String
    Public PrintSentakuChk As Boolean
    ''' <summary>
    ''' Untyped, so both are Object; in a late-bound numeric expression Nothing acts as 0, so an
    ''' unset value silently shifts results by nothing rather than failing.
    ''' </summary>
    Public PLeft, PTop
    Public PrinetSetteiChk As Boolean
    Public InsatuFont As String
    Public GRIDinsatuCHK As Boolean
    Public E_drive As String
    Public PASSWORD1 As String
    Public VERSION As String
    Public VERSIONSUB As String
    Public Siyoban As String
    Public DXF_IdoChk As Boolean
    Public DXF_HyojiChk As Boolean
    Public DXF_YomikomiChk As Boolean
    Public DXF_GentenIchi
    ''' <summary>
    ''' All ten names here are Object; whatever numeric type a caller stores is kept, and later
    ''' arithmetic picks its operation from that stored type.
    ''' </summary>
    Public DxfDataXcount, DxfDataYcount, DxfData1count, DxfData2count, DxfData3count, DxfHasiraHaba, DxfSankakuTeihen, DxfSankakuTakasa, DxfCADType, DxfMojiSu
    Public Kaisu12 As Integer
    Public Kaisu22 As Integer
    Public SaisyoChk As Boolean
    Public Saisyo1Chk As Boolean
    Public SaisyoScaleChk As Boolean
    Public bDown As Boolean
    Public TansenSakujoChk As Boolean
    Public EriaSerchChk As Boolean
    Public DrawstyleChk As Boolean
    Public ShiftDownChk As Boolean
    Public FromLoadChk As Boolean
    Public IdoHukusyaChk As Boolean
    ''' <summary>
    ''' Two separate Object fields, both Nothing until assigned.
    ''' </summary>
    Public Sankaku, bbChk
    Public LLL As Integer
    Public MMM As Integer
    Public SaTpmA As Integer
    ''' <summary>
    ''' Five independent Object fields; LCount is no more typed than L1 to L4.
    ''' </summary>
    Public L1, L2, L3, L4, LCount
    Public SumiKakuChk As Boolean
    Public XTori
    Public YTori
    Public HariXWidth2
    Public HariYWidth2
    Public GtcMeW As Integer
    Public JikuNameHen As String
    Public Kaisu11 As Integer
    Public Kaisu21 As Integer
    Public Kaisu31 As Integer
    Public Kaisu32 As Integer
    Public Kaisu33 As Integer
    Public SanteiKai As Integer
    Public KabeBaiHyoji As Integer
    ''' <summary>
    ''' The one As Object covers all four names.
    ''' </summary>
    Public HiutiBangoIN, HiutiBangoOUT, HiutiMenseki, HiutiYukaBairitu As Object
    Public YukaNagasa As Object
    Public KaiHyoji As Integer
    Public FocusCHK As Boolean
    ''' <summary>
    ''' An Integer starting at 0, like the other counters here, and shared by every reader in the
    ''' process.
    ''' </summary>
    Public DFSinCount As Integer
    Public TorisinHenNO As Integer
End Module
End Namespace
