' Holds the program's shared definitions: numeric limits, print-page geometry, line and pen codes,
' enums that give meaning to integer codes, and the record structures for a column base and its
' import options. Most of the module is public fields that forms and calculations read and write
' directly, so a value set by one routine, such as the m_ncN arrays or the m_strList result
' strings, is seen by the next. Page offsets are computed once from the paper size when the module
' first initializes. The hashtables and the data adapter are also created empty at that moment and
' shared for the life of the program.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Module gDefine
	'======================================================================
	'   モジュール情報の定義（グラフィック関連除く）
	'======================================================================
	' 定数
	Public Const MINVALUE As Double = -1.7E+308 ' 最小値
	Public Const MAXVALUE As Double = 1.7E+308 ' 最大値
	''' <summary>
	''' Value 3 equals the upper bound of the arrays below, each of which has four elements with
	''' indices 0 to 3.
	''' </summary>
	Public Const NM_MAXACASE As Integer = 3
	Public Const MOJIMM As Integer = 3


    ''' <summary>
    ''' The default page height and width are 297 and 210, the A4 sizes in millimetres.
    ''' </summary>
    Public m_dPaper_H As Double = 297
    Public m_dPaper_W As Double = 210

    Public Const PR_MARGINTOP As Integer = 15
    Public Const PR_MARGIN As Integer = 20
    ''' <summary>
    ''' Module fields initialize in declaration order, so these offsets read the paper size and
    ''' margins only once: OffY = 297 - 15 = 282, Right = 210 - 2*20 = 170, Bottom = 282 - 20 = 262.
    ''' Changing m_dPaper_H or m_dPaper_W later does not recompute them.
    ''' </summary>
    Public m_dPrOffX As Double = PR_MARGIN
    Public m_dPrOffY As Double = m_dPaper_H - PR_MARGINTOP
    ''' <summary>
    ''' Declared Integer, so the Double result is converted implicitly under Option Strict Off and
    ''' rounded to a whole number; with the default sizes there is no fraction to lose.
    ''' </summary>
    Public m_dPrRight As Integer = m_dPaper_W - PR_MARGIN * 2
    Public m_dPrBottom As Integer = m_dPrOffY - PR_MARGIN

    '**********************************************************
    '   NCベース検定用構造体定義
    '**********************************************************

    ' NCベース検定用構造体定義
    Public m_nHybrid As Integer
    ' m_nHybrid の値　1:赤(アンカー)　2:青(RC)
    Public Enum enmHybrid
        CB = 1
        RC = 2
    End Enum
    ''' <summary>
    ''' Aliases of the enmHybrid values, so comparing m_nHybrid with FORYMER tests for CB (1) and
    ''' comparing it with NEWER tests for RC (2).
    ''' </summary>
    Public Const FORYMER As Integer = enmHybrid.CB
    Public Const NEWER As Integer = enmHybrid.RC


    Public m_ncL1 As Double
    Public m_ncL2 As Double
    Public m_ncL3 As Double
    Public m_ncL4 As Double
    Public m_ncL5 As Double

    ' 配列数
    Public m_ncT(3) As Double
    ''' <summary>
    ''' Bound 3 gives four elements, indices 0 through 3, and every N array and its Q counterpart
    ''' shares this shape, so one index can be used across all of them.
    ''' </summary>
    Public m_ncN0(3) As Double
    Public m_ncN1(3) As Double
    Public m_ncN2(3) As Double
    Public m_ncN3(3) As Double
    Public m_ncN4(3) As Double
    Public m_ncN5(3) As Double
    Public m_ncN6(3) As Double
    Public m_ncN7(3) As Double
    Public m_ncN8(3) As Double
    Public m_ncN9(3) As Double
    Public m_ncN10(3) As Double
    Public m_ncN11(3) As Double
    Public m_ncN12(3) As Double

    ' 連立為荷重時
    Public m_ncN0Q(3) As Double
    Public m_ncN1Q(3) As Double
    Public m_ncN2Q(3) As Double
    Public m_ncN3Q(3) As Double
    Public m_ncN4Q(3) As Double
    Public m_ncN5Q(3) As Double
    Public m_ncN6Q(3) As Double
    Public m_ncN7Q(3) As Double
    Public m_ncN8Q(3) As Double
    Public m_ncN9Q(3) As Double
    Public m_ncN10Q(3) As Double
    Public m_ncN11Q(3) As Double
    Public m_ncN12Q(3) As Double

    ' NCアンカーボルト検定
    Public m_dFn(3) As Double

    ' RCアンカー検定用構造体
    Public m_pilN0(3) As Double
    Public m_pilN1(3) As Double
    Public m_pilN2(3) As Double
    Public m_pilN3(3) As Double
    Public m_pilN4(3) As Double

    Public m_dF30(3) As Double

    Public m_ncSDrate As Double    ' Ｓ荷重短期割り増し率

    Public m_dDpi As Double

    Public m_AppName As String
    '環境条件
    '------------------------------------------------------------
    Public m_Env As pEnvironment
    ''' <summary>
    ''' Being a Structure, m_Env is a value type: copying it into a local copies every field, so a
    ''' change made to the copy must be assigned back to m_Env to take effect.
    ''' </summary>
    Structure pEnvironment
        Dim dFcValue As Double
        Dim dSIValue As Double
        Dim dGammaCoefficientX As Double
        Dim dGammaCoefficientY As Double
        Dim bCalcedRoute3 As Boolean
        Dim dConCoe As Double
        Dim gbooShortCalucFlag As Boolean
        Dim gbooUltimateCalucFlag As Boolean

        Dim bSymmetry As Boolean

        ''' <summary>
        ''' Stored as a whole number; under Option Strict Off a fractional value assigned here is
        ''' rounded without error.
        ''' </summary>
        Dim nYoungValue As Long
    End Structure

    ''' <summary>
    ''' Pi to eight decimal places, so results using it differ from those using Math.PI from about
    ''' the ninth decimal onward.
    ''' </summary>
    Public Const gcdblPai As Double = 3.14159265
    ''' <summary>
    ''' This field is separate from m_ncSDrate even though both describe the snow short-term
    ''' increase; setting one leaves the other unchanged.
    ''' </summary>
    Public gdblSDecRate As Double        'Ｓ荷重短期割り増し係数
    Public gSDecRateFlg As Boolean      '割増係数使用有無

    Public m_nShortType As Integer
    Public m_strLoadL As String
    Public m_strLoadR As String
    Public m_strShortL As String
    Public m_strShortR As String
    Public m_strShortLoad As String

    Public gstrArticleName As String

    Public gstrDateandTime As String
    Public gstrChargeName As String

    ''' <summary>
    ''' Fixed label texts for the compression-side and tension-side priority choices; any comparison
    ''' against them must match these strings exactly.
    ''' </summary>
    Public Const C_EXMSG As String = "圧縮側領域優先"
    Public Const T_EXMSG As String = "引張側領域優先"

    ' 線分幅
    Public Const LW_THIN As Double = 0.1
    ''' <summary>
    ''' The three widths, 0.1, 0.3 and 0.6, stand in the ratio 1:3:6.
    ''' </summary>
    Public Const LW_NORMAL As Double = 0.3
    Public Const LW_BOLD As Double = 0.6

    ' 線分種類
    Public Const LT_TRANS As Integer = 99
    ''' <summary>
    ''' The line-type codes run contiguously from 100 to 104, with LT_TRANS at 99 just below, so the
    ''' range 99 to 104 covers every code declared here.
    ''' </summary>
    Public Const LT_SOLID As Integer = 100
    Public Const LT_DASHLINE As Integer = 101
    Public Const LT_DOTLINE As Integer = 102
    Public Const LT_DASHDOT As Integer = 103
    Public Const LT_DASHDOTDOT As Integer = 104

    Structure PENSet
        ''' <summary>
        ''' Typed Object, so with Option Strict Off any style value is accepted and its use is
        ''' resolved late, at run time.
        ''' </summary>
        Dim penStyle As Object
        Dim penWidth As Integer
        Dim col As System.Drawing.Color
    End Structure

    Public dblZoomRatio As Double
    Public blnMessageFlag As Boolean
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until a ReDim sizes it, and indexing it before
    ''' then raises a NullReferenceException.
    ''' </summary>
    Public m_typeFloorSlabInfo(,) As gCommon.FLOORSLABINFO
    Public m_pFloorSlabInfo As gCommon.FLOORSLABINFO
    Public m_pFloorLoc As gCommon.FLOORLOC
    ''' <summary>
    ''' Bound 4 gives five slots, indices 0 to 4, so FLOOR_MAX itself is a valid index.
    ''' </summary>
    Public m_clmFloorSlabInfo(4) As gCommon.FLOORSLABINFO
    ' 床スラブの方向数(XL,XR,YL,YR)と未検定の結果
    Public Const FLOOR_MAX As Integer = 4
    Public Const RESULT_NONE As Integer = 0

    ' 株式会社　日鉄エンジニアリング
    Public Const cstrSoftName1 As String = "BUS-"           ' ＢＵＳ－６（科学計算）
    Public Const cstrSoftName2 As String = "BUILD.一貫"     ' 建築一貫
    Public Const cstrSoftName3 As String = "ＳＳ１－改訂版"    ' ＳＳ１改訂版 (チャート)
    ' 新日本技研株式会社
    Public Const cstrSoftName4 As String = "BRAIN-Ⅱ"         ' 新日本技研
    ' オリジナルソフト
    Public Const cstrSoftName5 As String = "SEIN La CREA"       ' オリジナルソフト
    ' （株）テクノファーストより購入
    Public Const cstrSoftName6 As String = "DENCO-ACE3"            ' 電コＡＣＥ３

    Public lbooChangeflg As Boolean

    ''' <summary>
    ''' Its number 9 matches enmAppNo.EXCEL, just as cstrSoftName1 to cstrSoftName6 match the
    ''' enmAppNo values 1 to 6.
    ''' </summary>
    Public Const cstrSoftName9 As String = "柱脚検定プログラム取込テンプレート"    ' プログラム取込型
    ' 読込ソフト種別(frmImportOption.initDialog の番号)
    Public Enum enmAppNo
        BUS = 1
        BUILD = 2
        SS1 = 3
        BRAIN2 = 4
        SEIN_Pillar = 5
        DENCO_ACE3 = 6
        ''' <summary>
        ''' Values 7 and 8 are not defined, so code that converts an integer to this enum must allow
        ''' for the jump from 6 to 9.
        ''' </summary>
        EXCEL = 9
    End Enum
    Public m_AppNo As enmAppNo

    Public m_strFullPathName As String = ""

    ''' <summary>
    ''' A single adapter created at module initialization and shared by every caller, so any
    ''' commands and table mappings set on it remain in place between uses.
    ''' </summary>
    Public m_da As New OleDbDataAdapter
    Public m_nManagementID As Integer



    '------------------------------------------------------------
    '   NC Base柱脚検定モデル（入出力、チェック時に使用）
    '------------------------------------------------------------
    Public m_pNCModel As pTypeCalreLinModel

    '------------------------------------------------------------
    '   入出力、チェック時に使用する柱脚構造体(Type定義)
    '   VERSION : 2.1
    '------------------------------------------------------------
    Public m_pillar As pTypePillar

    ' NCベース型、ポケット型が入る（型指定あり）
    Structure pTypeCalreLinModel
        ' Ｄ値
        Dim strDValue As String
        ' d1値
        Dim strd1Value As String
        ' d2値
        Dim strd2Value As String
        ' Tｙ値
        Dim strTyValue As String
        ' Ｔｕ値
        Dim strTuValue As String
        ' 数字表記（図には’抜き）
        Dim nBaseNumber As Integer
        ' 厚さｔ
        Dim dThick As Double
        ' ベース厚さｔｍ１
        Dim dTm1 As Double
        ' ベース厚さｆ
        Dim dValueF_mm As Double
        '　かぶり寸法
        Dim dCoverConcrete As Double
        '　モルタル高さ
        Dim dDepthGrout As Double
        'ボルトサイズ(M20以上)
        Dim strNCBoltSize As String
        ' ＮＣベース型
        Dim nNCType As Integer
    End Structure

    ' 柱脚構造体(SS2004版)
    Structure pTypePillar
        ' Ｘマーク
        Dim strXMark As String
        ' Ｙマーク
        Dim strYMark As String
        ' 名符号X
        Dim strXMarkName As String
        ' 名符号Y
        Dim strYMarkName As String
        ' 柱符号
        Dim strColumnMark As String
        ' 備考
        Dim strRemarks As String

        ' 柱脚型
        Dim strPillarModel As String
        ' 柱脚材質
        Dim strPillarMaterial As String

        ' ＮＣベース検定時 ベース型
        Dim strCalreLinModel As String
        ' ＮＣベース検定時の文字列
        Dim strNCType As String
        '２、４、６角面取り柱の外縁のｸﾘｱﾗﾝｽを考慮したﾅｯﾄ面面取り寸法
        Dim dNCClmSize As Double
        ' 本数
        Dim strNCSize As String

        ' 柱配置 0:中柱、1:側柱、2:隅柱、3:独立柱
        Dim nColumnLoc As Integer
        ' 柱幅
        Dim dPillarSize As Double
        ' 柱の最床幅
        Dim dPillarMinimumSize As Double
        ' フック数（短辺）
        Dim nHookNum As Integer
        ' フック数（数値のみ）
        Dim nHookNumAll As Integer

        ' 帯筋径
        Dim strReinforcementRadius As String
        ' 帯筋材質
        Dim strReinforcementMaterial As String
        ' 主筋配置数（Ｘ）
        Dim nReinMainNumX As Integer
        ' 主筋配置数（Ｙ）
        Dim nReinMainNumY As Integer

        ' フープ筋径
        Dim strHoopRadius As String
        ' フープ筋材質
        Dim strHoopMaterial As String
        ' フープ本数（Ｘ）
        Dim nHoopNumberX As Integer
        ' フープ本数（Ｙ）
        Dim nHoopNumberY As Integer
        ' 帯筋ピッチ
        Dim strHoopPitch As String

        ' 検討位置 0:基礎梁上部、1:べース上部
        Dim nCaseHandbook As Integer

        ' ベース筋径
        Dim nBaseStirDiameter As Integer
        ' ベース筋材質
        Dim strBaseStirMaterial As String
        ' ベース筋本数
        Dim nBaseStirNum As Integer
        ' ベース筋ピッチ
        Dim nBaseStirPitch As Integer

        ' 基礎梁筋径
        Dim nFootingbeamRadius As Integer
        ' 基礎梁筋材質
        Dim strFootingbeamMaterial As String
        ' 基礎梁筋本数
        Dim nFootingbeamNum As Integer

        ' 検討位置 0:基礎梁上部、1:べース上部
        Dim nCaseHandbookBase As Integer

        ' 柱群
        Dim strColumnGroup As String

        Dim dValidBaseBeamNum As Double
        Dim dStirStrength As Double
        Dim dAnchorStress As Double
        Dim dStressSum As Double
        Dim nColumnCorT As Integer
        Dim dPermitAdhesibleStressShort As Double
        Dim dPermitAdhesibleStressFinal As Double

        ''' <summary>
        ''' Declared Double despite the n prefix, so fractional counts are kept rather than rounded.
        ''' </summary>
        Dim nStirEffectNum As Double
        Dim nStirValidAllNum As Double

    End Structure

    ''' <summary>
    ''' Indexed by pTypePillar.nColumnLoc, with 0 middle, 1 side, 2 corner and 3 independent; an
    ''' index outside 0 to 3 raises IndexOutOfRangeException.
    ''' </summary>
    Public m_strColumnLoc() As String = {"中柱", "側柱", "隅柱", "独立柱"}

    Public m_strJudge As String
    Public m_strStirMidJudge As String   '帯筋検定中柱
    Public m_strStirSideJudge As String   '帯筋検定側柱
    Public m_strStirCornerJudge As String   '帯筋検定隅柱
    Public m_strHookIsolateJudge As String
    Public m_strListNCResult As String

    Public m_strListRCAnchorResult As String
    Public m_strListRCStressResult As String
    Public m_bPillarLine As Boolean               '柱割付図からの呼び出しの場合TRUE

    Public m_strUltimate As String = ""
    ''' <summary>
    ''' Indexed by enmColmunRange: jump 0, comp 1 and pull 2 give the not-possible, compression and
    ''' tension labels.
    ''' </summary>
    Public m_strColumnCorT() As String = {"不能", "圧縮", "引張"}
    ' m_pillar.nColumnCorT の値(m_strColumnCorT の添字)
    Public Enum enmColmunRange
        jump = 0
        comp = 1
        pull = 2
    End Enum
    ' 柱位置(m_strColumnLoc の添字)　RCの一般柱は2
    Public Enum enmColumnLoc
        ''' <summary>
        ''' independent and independentRC share the value 3, so a stored value cannot tell them
        ''' apart; [long] is 2, which indexes the corner label in m_strColumnLoc.
        ''' </summary>
        [long] = 2
        independent = 3
        independentRC = 3
    End Enum
    ' アンカー検定の応力モード　2:短期　3:終局
    Public Enum eCorT
        enCORTemp = 2
        enCORFinal = 3
    End Enum

    ' 原点座標の偏位量
    Public g_prOffX As Double
    Public g_prOffY As Double

    '******************************************************************
    '   pTypeImportOption      インポート出力オプション構造体定義　
    '   (概要)
    '   プログラム取り込み用型
    '   外部から取り込まれた場合の柱脚情報格納
    '******************************************************************
    Public Structure pTypeImportOption
        '----------------------------------------------------------------------
        ' 定数チェック
        '----------------------------------------------------------------------
        ' 工事名
        Dim strArticleName As String
        ' 作成日付
        Dim strDateandTime As String
        Dim strChargeName As String
        '外部プログラムから取り込まれた場合 1
        Dim intSoftflg As Integer
        Dim sInpVer As String

        '-----------------------------------------------------------------------
        ' セットするもの
        '-----------------------------------------------------------------------
        ' γｘ
        Dim dImportGammaX As Double
        ' γｙ
        Dim dImportGammaY As Double
        ' フルパス
        Dim strRoot As String
        ' 風 0:なし 1:あり
        Dim intWind As Integer
        ' 雪 0:なし 1:あり
        Dim intSnow As Integer

        '---------------------------------------------------------------------
        ' 間知石・練石
        '---------------------------------------------------------------------
        ' 間知石比率
        Dim strAlfa1 As String
        ' 練石比率
        Dim strAlfa2 As String

        '---------------------------------------------------------------------
        ' 一次設計用検定比（NCベースのみ対応）
        '---------------------------------------------------------------------
        ' 検定比
        Dim strShortSelect As String
    End Structure

    ' 一次設計用検定比
    Public m_nState As Integer
    ' 新規(状態0)の柱リストは追加行を持つ
    Public Const STATE_NUM0_ADD_CANCEL As Integer = 0


    Public m_dirty As Boolean
    'メンバー宣言
    '------------------------------------------------------------
    '   Subで定義したメンバーをUnload時初期化
    '------------------------------------------------------------
    'ht変数（ht.Clear()で初期化）
    Public m_strAllStrengthKeyplanNC(,) As String ' NCベース検定用Ｎ値・力図データ
    ''' <summary>
    ''' Like the NC array above, these two-dimensional arrays are Nothing until a ReDim gives them
    ''' bounds.
    ''' </summary>
    Public m_strAllStrengthKeyPlanRC(,) As String ' RCアンカー検定用Ｎ値・力図データ
    Public m_strCalcReinStress(,) As String

    'array変数（ReDim Preserve で初期化）
    'コンボボックスの状態（ドロップダウンリストにするか、そうでないか？）

    ' -----intialize変数
    Public m_bSettingComboDropDownList As Boolean
    Public m_nLastRow As Integer

    ' 鉄筋サイズ
    Public m_htReinSize As New System.Collections.Hashtable
    ' 鉄筋断面積
    Public m_htReinCrossSec As New System.Collections.Hashtable
    ' 単位長さ当りの鉄筋周長（cm）
    Public m_htCircumference As New System.Collections.Hashtable
    '1列孔あけの場合の最小全幅
    Public m_htHoleOneW1 As New System.Collections.Hashtable
    '2列孔あけの場合の最小全幅
    Public m_htHoleTwoB1 As New System.Collections.Hashtable
    '2列孔あけの場合の列間隔
    Public m_htHoleTwoB2 As New System.Collections.Hashtable
    '本数4及び7
    Public m_htBoltFiedLength4 As New System.Collections.Hashtable
    '本数8
    Public m_htBoltFiedLength8 As New System.Collections.Hashtable
    '100000倍する面積
    Public m_htBoltAs As New System.Collections.Hashtable
    ''' <summary>
    ''' Every table here starts empty when the module initializes. Keys and values are typed Object,
    ''' and a lookup with a missing key returns Nothing, which converts silently to zero or an empty
    ''' string under Option Strict Off.
    ''' </summary>
    Public m_htBoltAb As New System.Collections.Hashtable

    ' 本数4の場合のSRC梁　ボルトフィールド長計算用
    Public m_htBF4W1 As New System.Collections.Hashtable
    Public m_htBF4W2 As New System.Collections.Hashtable

    ' 本数8の場合のSRC梁　ボルトフィールド長計算用
    Public m_htBF8W1 As New System.Collections.Hashtable
    Public m_htBF8W2 As New System.Collections.Hashtable
    Public m_htBF8W4 As New System.Collections.Hashtable
    Public m_htBF8W5 As New System.Collections.Hashtable
    Public m_htBF8W6 As New System.Collections.Hashtable
    Public m_htBF8G As New System.Collections.Hashtable


    ' フラグ
    Public m_bSetDefaultColumnBeam As Boolean

    Public m_bPillarDrawing As Boolean = False      ' あり図（柱）
    Public m_bCalreLinGraphDrawing As Boolean = False ' グラフ図

    Public m_bEnableReduction10Flag As Boolean = True

    '最終検定[True]，一次設計用検定[False]その他のフラグは[True]
    Public m_bIsFinalCalc As Boolean = False

    ' 最終検定時の基本設計用検定比10%対応
    Public m_dFinalStressRacioForReduction10 As Double = 0
    ''' <summary>
    ''' Both ratios start at zero, so a maximum taken against them with Math.Max never falls below
    ''' zero until they are reset.
    ''' </summary>
    Public m_dFinalStressMaxRacioForReduction10 As Double = 0
    Public m_bReduction10Percent As Boolean = False
    ' 基本設計用検定比10%の対応アプリケーション
    Public m_strEnableReduction10AppName As String = ""
End Module
