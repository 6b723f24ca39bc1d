' Shared helpers for the pillar-base program: INI access through the Windows profile API, error
' reporting to a message box and a log file, rounding and parsing, combo box and grid helpers, and
' SQL text built from the shared records m_pillar, m_pNCModel and m_Env for the Tm_PillarList
' table. Drawing goes through thin wrappers to an fzGraph object, and drawPillarPlan builds the
' outline, dimension marks, anchor holes, plates, bars and hoop in a fixed order, switching line
' types between groups. initHashTable must fill the gDefine lookup tables before any plate is
' drawn, and m_fc must be assigned before initGraph or rotateLine run. setCalreLinModelValue and
' getNCModelValueFromMasterList fill m_pNCModel, whose bolt size, base number, thickness and D
' value the drawing and slab checks then read. The anchorage check picks one of six Fc tables that
' map base count, bar size and bolt size to a class code.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

''' <summary>
''' Module members are Shared, so forms call these helpers and read the fields below without
''' creating an instance; the drawing helpers also qualify some calls as gCommon.addLine.
''' </summary>
Module gCommon

#Region "構造体"
    ''' <summary>
    ''' Groups 21 Double values into one value type; PILLARINFO carries four of them (PedestalX,
    ''' PedestalY, PillartypeX, PillartypeY), and assigning one copies all 21 fields.
    ''' </summary>
    Public Structure STRESSINFO
        Public NL As Double
        Public ML As Double
        Public QL As Double
        Public NLE As Double
        Public NRE As Double
        Public MLE As Double
        Public MRE As Double
        Public QLE As Double
        Public QRE As Double
        Public NS As Double
        Public NS2 As Double
        Public MS As Double
        Public MS2 As Double
        Public QS As Double
        Public QS2 As Double
        Public NU As Double
        Public NU2 As Double
        Public MU As Double
        Public MU2 As Double
        Public QU As Double
        Public QU2 As Double
    End Structure

    ''' <summary>
    ''' Field names match the Tm_PillarList columns that InsertDBPillarListByID and
    ''' updateDBPillarSQL write, such as PillarName, XMark, CalreLinModel, HoopPitch and
    ''' caseHandbook; the SQL in this module takes its values from m_pillar, m_pNCModel and m_Env
    ''' rather than from this structure.
    ''' </summary>
    Public Structure PILLARINFO
        Public PillarName As String
        Public XMark As Integer
        Public YMark As Integer
        Public PillarModel As String
        Public PillarMaterial As String
        Public CalreLinModel As String
        Public GammaCoefficientX As Double
        Public GammaCoefficientY As Double
        Public Indication As Boolean
        Public Remarks As String
        Public HowtoInput As Boolean
        Public AutoCalc As Boolean
        Public bSelect As Boolean
        Public PillarShow As Boolean
        Public Ultimateα As Double
        Public AutoHaikin As Integer
        Public PedestalX As STRESSINFO
        Public PedestalY As STRESSINFO
        Public AutoInput As Boolean
        Public TadanCalc As Boolean
        Public nColumnLoc As Integer
        Public CorT As String
        Public ColumnGroup As String
        Public ReinforcementRadius As Integer
        Public ReinforcementNumberX As Integer
        Public ReinforcementNumberY As Integer
        Public ReinforcementMaterial As String
        Public HoopRadius As Integer
        Public HoopNumberX As Integer
        Public HoopNumberY As Integer
        Public HoopMaterial As String
        Public HoopPitch As Double
        Public HookNum As Integer
        Public FootingbeamRadius As Integer
        Public FootingbeamMaterial As String
        Public FootingbeamNum As Integer
        Public BaseStirDiameter As Integer
        Public BaseStirMaterial As String
        Public BaseStirNum As Integer
        Public BaseStirPitch As Integer
        Public RCPillarSize As Double
        Public RCPillarMinimumSize As Double
        Public RCPillarInterval As Double
        Public AutoCalc2 As Boolean
        Public caseHandbook As Integer
        Public caseHandbookBase As Integer
        Public PillartypeX As STRESSINFO
        Public PillartypeY As STRESSINFO
    End Structure

    ''' <summary>
    ''' Input record for calcFloorSlab: dFC and dSb feed both checks, nSteelType picks the limit
    ''' through isP1Rank, the Short pair is read for nCase 1 and the Ultimate pair for nCase 2.
    ''' </summary>
    Public Structure FLOORSLABINFO
        Public dFC As Double
        Public dSb As Double
        ''' <summary>
        ''' False switches on the second, stress-based capacity in calcFloorSlab; True skips it, so
        ''' dL1, dL2 and dLL are only read when this is False.
        ''' </summary>
        Public bValidSlab As Boolean
        Public nSteelType As Integer
        ''' <summary>
        ''' When dL1 + dL2 is positive, calcFloorSlab takes the slab width as √2·(dL1 + dL2 − D);
        ''' otherwise dLL is used directly as that width.
        ''' </summary>
        Public dL1 As Double
        Public dL2 As Double
        Public dLL As Double
        Public dShortShearStrength As Double
        Public dShortShearCapacity As Double
        Public dUltimateShearStrength As Double
        Public dUltimateShearCapacity As Double
        Public nCalreLinResult As Integer
        Public nPillarResult As Integer
    End Structure

    Public Structure FLOORLOC
        Public nManagementID As Integer
        Public nSelLoc As Integer
        Public nColumnLoc As Integer
    End Structure

#End Region

#Region "変数"
    '===呼出されるエントリー
    Public m_nCalcEntryLevel As Integer = 0
    Public m_TwipsPerPixelX As Double
    Public m_TwipsPerPixelY As Double
    '===Fzライブラリオブジェクト
    Public m_fc As fzFunc
    '===表示チェック関連
    Public m_bShowForm As Boolean = False
#End Region

    ''' <summary>
    ''' The A-suffixed entry points take ANSI strings, and VB Declare statements marshal String
    ''' arguments as ANSI by default, so keys and values pass through the system code page.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' lpReturnedString is the caller's buffer, which the API overwrites with the value followed by
    ''' a null character; nSize is its length in characters.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Reserves a 255-character buffer, lets the API fill it, and keeps the text before the first
    ''' null character. Example: a stored value abc leaves abc, Chr(0) and spaces in the buffer,
    ''' InStr finds the null at position 4, and Left returns abc. When the section or key is absent
    ''' the API copies Defaults instead, and values longer than the buffer come back shortened to
    ''' fit. The API's returned length is not read.
    ''' </summary>
    Public Function GetIniString(ByVal ApName As String, ByVal KeyName As String, ByVal Defaults As String, ByVal Filename As String) As String
        Dim TmpStr As String
        TmpStr = Space(255)
        GetPrivateProfileString(ApName, KeyName, Defaults, TmpStr, Len(TmpStr), Filename)
        GetIniString = Left(TmpStr, InStr(TmpStr, Chr(0)) - 1)
    End Function

    ''' <summary>
    ''' Passes straight through to WritePrivateProfileString, which adds the section and key when
    ''' they are absent; GetIniString reads the value back with the same section, key and file name.
    ''' </summary>
    Public Sub WriteIniString(ByVal ApName As String, ByVal KeyName As String, ByVal Param As String, ByVal Filename As String)
        WritePrivateProfileString(ApName, KeyName, Param, Filename)
    End Sub

    ''' <summary>
    ''' Reads the global Err object, so it must run while Err still describes the error, as inside a
    ''' Catch block or error handler. Example: routine name frmMain_Load with error 13 gives
    ''' Unexpected error 13 in frmMain_Load. followed by a line break and Err.Description.
    ''' </summary>
    Public Function fncMakeErrorMessage(ByVal strRoutine_Name As String) As String
        '-----------------------------------------------------------------------
        ' 機能     : fncMakeErrorMessage関数
        ' 返り値   : strErrorMessage - メッセージ作成
        ' 機能説明 : エラーメッセージの作成を行います。
        '-----------------------------------------------------------------------
        fncMakeErrorMessage = "Unexpected error " & Format(Err.Number, "") & " in " & strRoutine_Name & "." & vbCrLf & Err.Description
    End Function

    ''' <summary>
    ''' Refills the shared gDefine lookup tables; each is cleared before its Add calls, so calling
    ''' this again rebuilds the same contents instead of adding duplicate keys. Bar tables are keyed
    ''' by labels such as D10 and bolt tables by size text such as 30, so lookups must use that text
    ''' form. drawPlate4Type, drawPlate12MidType and drawPlate8Type read the BF4 and BF8 tables with
    ''' m_pNCModel.strNCBoltSize, so this must run before any pillar plan is drawn.
    ''' </summary>
    Public Sub initHashTable()
        ' 鉄筋径
        gDefine.m_htReinSize.Clear()
        ' The first three tables hold the same twelve bar labels from D10 to D51 in the same
        ' order; for example D25 maps to 28 here, 5.07 in the area table and 8 in the
        ' circumference table.
        gDefine.m_htReinSize.Add("D10", 11)
        gDefine.m_htReinSize.Add("D13", 14)
        gDefine.m_htReinSize.Add("D16", 18)
        gDefine.m_htReinSize.Add("D19", 21)
        gDefine.m_htReinSize.Add("D22", 25)
        gDefine.m_htReinSize.Add("D25", 28)
        gDefine.m_htReinSize.Add("D29", 33)
        gDefine.m_htReinSize.Add("D32", 36)
        gDefine.m_htReinSize.Add("D35", 40)
        gDefine.m_htReinSize.Add("D38", 43)
        gDefine.m_htReinSize.Add("D41", 46)
        gDefine.m_htReinSize.Add("D51", 57)

        ' 鉄筋の断面積
        gDefine.m_htReinCrossSec.Clear()
        gDefine.m_htReinCrossSec.Add("D10", 0.71)
        gDefine.m_htReinCrossSec.Add("D13", 1.27)
        gDefine.m_htReinCrossSec.Add("D16", 1.99)
        gDefine.m_htReinCrossSec.Add("D19", 2.87)
        gDefine.m_htReinCrossSec.Add("D22", 3.87)
        gDefine.m_htReinCrossSec.Add("D25", 5.07)
        gDefine.m_htReinCrossSec.Add("D29", 6.42)
        gDefine.m_htReinCrossSec.Add("D32", 7.94)
        gDefine.m_htReinCrossSec.Add("D35", 9.57)
        gDefine.m_htReinCrossSec.Add("D38", 11.4)
        gDefine.m_htReinCrossSec.Add("D41", 13.4)
        ' D51 is present with 0 in this table and in the circumference table, so a lookup for it
        ' returns 0 rather than finding no entry.
        gDefine.m_htReinCrossSec.Add("D51", 0)

        ' 鉄筋の周長
        gDefine.m_htCircumference.Clear()
        gDefine.m_htCircumference.Add("D10", 3)
        gDefine.m_htCircumference.Add("D13", 4)
        gDefine.m_htCircumference.Add("D16", 5)
        gDefine.m_htCircumference.Add("D19", 6)
        gDefine.m_htCircumference.Add("D22", 7)
        gDefine.m_htCircumference.Add("D25", 8)
        gDefine.m_htCircumference.Add("D29", 9)
        gDefine.m_htCircumference.Add("D32", 10)
        gDefine.m_htCircumference.Add("D35", 11)
        gDefine.m_htCircumference.Add("D38", 12)
        gDefine.m_htCircumference.Add("D41", 13)
        gDefine.m_htCircumference.Add("D51", 0)

        ' 一段目の象鼻の幅 W1
        gDefine.m_htHoleOneW1.Clear()
        ' Nine bolt sizes, 24 to 72, as text keys; the first seven values equal those of m_htBF4W1
        ' further down.
        gDefine.m_htHoleOneW1.Add("24", 62)
        gDefine.m_htHoleOneW1.Add("27", 70)
        gDefine.m_htHoleOneW1.Add("30", 78)
        gDefine.m_htHoleOneW1.Add("36", 94)
        gDefine.m_htHoleOneW1.Add("42", 108)
        gDefine.m_htHoleOneW1.Add("48", 124)
        gDefine.m_htHoleOneW1.Add("56", 144)
        gDefine.m_htHoleOneW1.Add("64", 152)
        gDefine.m_htHoleOneW1.Add("72", 168)

        ' 二段目の象鼻の一辺幅 b1
        gDefine.m_htHoleTwoB1.Clear()
        ' Keys here carry a letter suffix such as 30a, 30b or 42c, and m_htHoleTwoB2 uses the same
        ' key set; 64 and 72 are stored twice, bare and with suffix a, with identical values, so
        ' either key form finds them.
        gDefine.m_htHoleTwoB1.Add("30a", 39.598)
        gDefine.m_htHoleTwoB1.Add("30b", 39.598)
        gDefine.m_htHoleTwoB1.Add("36a", 46.669)
        gDefine.m_htHoleTwoB1.Add("36b", 46.669)
        gDefine.m_htHoleTwoB1.Add("42a", 55.8614)
        gDefine.m_htHoleTwoB1.Add("42b", 55.8614)
        gDefine.m_htHoleTwoB1.Add("42c", 95.4594)
        gDefine.m_htHoleTwoB1.Add("48a", 62.9325)
        gDefine.m_htHoleTwoB1.Add("48b", 62.9325)
        gDefine.m_htHoleTwoB1.Add("48c", 109.6016)
        gDefine.m_htHoleTwoB1.Add("56a", 70.0036)
        gDefine.m_htHoleTwoB1.Add("56b", 127.2792)
        gDefine.m_htHoleTwoB1.Add("64", 80.6102)
        gDefine.m_htHoleTwoB1.Add("72", 89.0955)
        gDefine.m_htHoleTwoB1.Add("64a", 80.6102)
        gDefine.m_htHoleTwoB1.Add("72a", 89.0955)

        ' 二段目の象鼻の間隔 b2
        gDefine.m_htHoleTwoB2.Clear()
        gDefine.m_htHoleTwoB2.Add("30a", 52.3259)
        gDefine.m_htHoleTwoB2.Add("30b", 52.3259)
        gDefine.m_htHoleTwoB2.Add("36a", 62.2254)
        gDefine.m_htHoleTwoB2.Add("36b", 62.2254)
        gDefine.m_htHoleTwoB2.Add("42a", 73.5391)
        gDefine.m_htHoleTwoB2.Add("42b", 73.5391)
        gDefine.m_htHoleTwoB2.Add("42c", 95.4594)
        gDefine.m_htHoleTwoB2.Add("48a", 83.4386)
        gDefine.m_htHoleTwoB2.Add("48b", 83.4386)
        gDefine.m_htHoleTwoB2.Add("48c", 109.6016)
        gDefine.m_htHoleTwoB2.Add("56a", 96.1665)
        gDefine.m_htHoleTwoB2.Add("56b", 127.2792)
        gDefine.m_htHoleTwoB2.Add("64", 113.8442)
        gDefine.m_htHoleTwoB2.Add("72", 126.5721)
        gDefine.m_htHoleTwoB2.Add("64a", 113.8442)
        gDefine.m_htHoleTwoB2.Add("72a", 126.5721)

        ' アンカーサイズ Dに対応する定着具面積 As
        gDefine.m_htBoltAs.Clear()
        ' m_htBoltAs and m_htBoltAb share the nine size keys 24 to 72; for size 30, the first
        ' gives 5.61 and the second 7.07.
        gDefine.m_htBoltAs.Add("24", 3.53)
        gDefine.m_htBoltAs.Add("27", 4.59)
        gDefine.m_htBoltAs.Add("30", 5.61)
        gDefine.m_htBoltAs.Add("36", 8.17)
        gDefine.m_htBoltAs.Add("42", 11.2)
        gDefine.m_htBoltAs.Add("48", 14.7)
        gDefine.m_htBoltAs.Add("56", 20.3)
        gDefine.m_htBoltAs.Add("64", 26.8)
        gDefine.m_htBoltAs.Add("72", 34.6)

        ' アンカーサイズ Dに対応する定着具高さ Ab
        gDefine.m_htBoltAb.Clear()
        gDefine.m_htBoltAb.Add("24", 4.52)
        gDefine.m_htBoltAb.Add("27", 5.73)
        gDefine.m_htBoltAb.Add("30", 7.07)
        gDefine.m_htBoltAb.Add("36", 10.18)
        gDefine.m_htBoltAb.Add("42", 13.85)
        gDefine.m_htBoltAb.Add("48", 18.1)
        gDefine.m_htBoltAb.Add("56", 24.63)
        gDefine.m_htBoltAb.Add("64", 32.17)
        gDefine.m_htBoltAb.Add("72", 40.72)

        ' 4Pボルト・ナット・座金の長さ
        gDefine.m_htBoltFiedLength4.Clear()
        ' Every size maps to 15 except 24, which maps to 16.667.
        gDefine.m_htBoltFiedLength4.Add("24", 16.667)
        gDefine.m_htBoltFiedLength4.Add("27", 15)
        gDefine.m_htBoltFiedLength4.Add("30", 15)
        gDefine.m_htBoltFiedLength4.Add("36", 15)
        gDefine.m_htBoltFiedLength4.Add("42", 15)
        gDefine.m_htBoltFiedLength4.Add("48", 15)
        gDefine.m_htBoltFiedLength4.Add("56", 15)
        gDefine.m_htBoltFiedLength4.Add("64", 15)
        gDefine.m_htBoltFiedLength4.Add("72", 15)

        ' 8Pボルト・ナット・座金の長さ
        gDefine.m_htBoltFiedLength8.Clear()
        ' Sizes 24 and 27 map to 0 and all larger sizes to 20; the BF8 tables below likewise have
        ' no entries for 24 or 27.
        gDefine.m_htBoltFiedLength8.Add("24", 0)
        gDefine.m_htBoltFiedLength8.Add("27", 0)
        gDefine.m_htBoltFiedLength8.Add("30", 20)
        gDefine.m_htBoltFiedLength8.Add("36", 20)
        gDefine.m_htBoltFiedLength8.Add("42", 20)
        gDefine.m_htBoltFiedLength8.Add("48", 20)
        gDefine.m_htBoltFiedLength8.Add("56", 20)
        gDefine.m_htBoltFiedLength8.Add("64", 20)
        gDefine.m_htBoltFiedLength8.Add("72", 20)

        '4P柱脚 一段目の象鼻の幅 W1
        gDefine.m_htBF4W1.Clear()
        ' The two BF4 tables cover only 24 to 56, seven sizes; drawPlate4Type and
        ' drawPlate12MidType take their widths from here, so 64 and 72 have no 4-plate dimensions.
        gDefine.m_htBF4W1.Add("24", 62)
        gDefine.m_htBF4W1.Add("27", 70)
        gDefine.m_htBF4W1.Add("30", 78)
        gDefine.m_htBF4W1.Add("36", 94)
        gDefine.m_htBF4W1.Add("42", 108)
        gDefine.m_htBF4W1.Add("48", 124)
        gDefine.m_htBF4W1.Add("56", 144)
        '4P柱脚 二段目の象鼻の幅
        gDefine.m_htBF4W2.Clear()
        gDefine.m_htBF4W2.Add("24", 19)
        gDefine.m_htBF4W2.Add("27", 20)
        gDefine.m_htBF4W2.Add("30", 24)
        gDefine.m_htBF4W2.Add("36", 29)
        gDefine.m_htBF4W2.Add("42", 32)
        gDefine.m_htBF4W2.Add("48", 37)
        gDefine.m_htBF4W2.Add("56", 43)

        '8P柱脚 寸法 W1
        gDefine.m_htBF8W1.Clear()
        ' The six BF8 tables (W1, W2, W4, W5, W6 and G) share the seven keys 30 to 72 and are all
        ' read together by drawPlate8Type, so a new size has to be added to all six.
        gDefine.m_htBF8W1.Add("30", 89)
        gDefine.m_htBF8W1.Add("36", 102)
        gDefine.m_htBF8W1.Add("42", 120)
        gDefine.m_htBF8W1.Add("48", 132)
        gDefine.m_htBF8W1.Add("56", 152)
        gDefine.m_htBF8W1.Add("64", 161)
        gDefine.m_htBF8W1.Add("72", 179)
        '8P柱脚 寸法 W2
        gDefine.m_htBF8W2.Clear()
        gDefine.m_htBF8W2.Add("30", 169)
        gDefine.m_htBF8W2.Add("36", 197)
        gDefine.m_htBF8W2.Add("42", 230)
        gDefine.m_htBF8W2.Add("48", 269)
        gDefine.m_htBF8W2.Add("56", 305)
        gDefine.m_htBF8W2.Add("64", 335)
        gDefine.m_htBF8W2.Add("72", 365)
        '8P柱脚 取り合い x4
        gDefine.m_htBF8W4.Clear()
        gDefine.m_htBF8W4.Add("30", 74)
        gDefine.m_htBF8W4.Add("36", 88)
        gDefine.m_htBF8W4.Add("42", 104)
        gDefine.m_htBF8W4.Add("48", 118)
        gDefine.m_htBF8W4.Add("56", 136)
        gDefine.m_htBF8W4.Add("64", 161)
        gDefine.m_htBF8W4.Add("72", 179)
        '8P柱脚 取り合い y5
        gDefine.m_htBF8W5.Clear()
        gDefine.m_htBF8W5.Add("30", 37)
        gDefine.m_htBF8W5.Add("36", 44)
        gDefine.m_htBF8W5.Add("42", 52)
        gDefine.m_htBF8W5.Add("48", 59)
        gDefine.m_htBF8W5.Add("56", 68)
        gDefine.m_htBF8W5.Add("64", 76)
        gDefine.m_htBF8W5.Add("72", 84)
        '8P柱脚 取り合い x6
        gDefine.m_htBF8W6.Clear()
        gDefine.m_htBF8W6.Add("30", 18)
        gDefine.m_htBF8W6.Add("36", 22)
        gDefine.m_htBF8W6.Add("42", 25)
        gDefine.m_htBF8W6.Add("48", 29)
        gDefine.m_htBF8W6.Add("56", 37)
        gDefine.m_htBF8W6.Add("64", 38)
        gDefine.m_htBF8W6.Add("72", 42)
        '8P柱脚 寸法 G
        gDefine.m_htBF8G.Clear()
        gDefine.m_htBF8G.Add("30", 27.6)
        gDefine.m_htBF8G.Add("36", 33.2)
        gDefine.m_htBF8G.Add("42", 38.9)
        gDefine.m_htBF8G.Add("48", 46)
        gDefine.m_htBF8G.Add("56", 49.9)
        gDefine.m_htBF8G.Add("64", 47)
        gDefine.m_htBF8G.Add("72", 48.4)
    End Sub


    ''' <summary>
    ''' Must be called while Err holds the error, since the text comes from fncMakeErrorMessage. The
    ''' message box appears first and blocks until dismissed; then one entry is appended to
    ''' errors.log: the current date and time, the message, and a line of ten asterisks. The file is
    ''' opened in append mode with Shift-JIS encoding, so entries accumulate across runs.
    ''' </summary>
    Public Sub subSaveErrorToFile(ByVal strRoutine_Name As String)
        '-----------------------------------------------------------------------
        ' 機能     : subSaveErrorToFile関数
        ' 返り値   : なし
        ' 機能説明 : エラーメッセージをファイルに保存します。
        '-----------------------------------------------------------------------
        ' ローカル変数を定義します。
        Dim strMessage As String = fncMakeErrorMessage(strRoutine_Name)
        ' エラーメッセージを表示します。
        MsgBox(strMessage, vbOKOnly + vbCritical)
        ' Holds a second message built inside the Catch, where Err now describes the failure to
        ' write the log rather than the original error.
        Dim strSaveMessage As String
        Dim stmError As IO.StreamWriter = Nothing
        ' BaseDirectory normally ends with a path separator, so the file name is appended directly
        ' and the log sits in the application base directory.
        Dim strFile As String = System.AppDomain.CurrentDomain.BaseDirectory & "errors.log"
        Try
            ' エラーメッセージの書き込みします。
            ' ファイルをオープンする
            stmError = New IO.StreamWriter(strFile, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' Now() is written in its default text form, which follows the current culture.
            stmError.WriteLine(Now())
            stmError.WriteLine(strMessage)
            stmError.WriteLine("**********")
        Catch excpError As Exception
            ' 例外が発生した際の処理を行います。
            strSaveMessage = fncMakeErrorMessage(strRoutine_Name)
            ' Shows both texts, the log failure first and the original error second, so neither is
            ' lost when the file cannot be written.
            MsgBox("Error saving error message to file." _
                    & vbCrLf _
                    & "Please record the following infomation and send it to the development team:" _
                    & vbCrLf _
                    & vbCrLf _
                    & strSaveMessage _
                    & vbCrLf _
                    & vbCrLf _
                    & strMessage _
                    , vbOKOnly + vbCritical)
        Finally
            ' stmError stays Nothing when the StreamWriter constructor throws, so Close runs only
            ' on a writer that was opened; Close also flushes the three lines to disk.
            If stmError IsNot Nothing Then
                stmError.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Empties five working tables with one unconditional DELETE each, run in order through
    ''' execSQL, so every row goes, including all Tm_PillarList rows that InsertDBPillarListByID
    ''' created. The DELETE * FROM form is Access (Jet/ACE) SQL syntax.
    ''' </summary>
    Public Sub clearDataTable()
        Dim strSQL As String
        '共通テーブル
        strSQL = "DELETE * FROM [Tm_CommonInfo];"
        Call execSQL(strSQL)
        strSQL = "DELETE * FROM [Tm_PillarList];"
        Call execSQL(strSQL)
        'RC柱脚検定用中間テーブル
        strSQL = "DELETE * FROM [Tm_StrengthCaluculationSI];"
        Call execSQL(strSQL)
        strSQL = "DELETE * FROM [Tm_StrengthCaluculationSI2];"
        Call execSQL(strSQL)
        strSQL = "DELETE * FROM [Tm_KeyplanLabel];"
        Call execSQL(strSQL)
    End Sub
    ''' <summary>
    ''' Lets pending window messages run so the UI can repaint during long loops; handlers for
    ''' queued events such as clicks can run inside this call. Any exception raised there is
    ''' swallowed, so the caller's loop carries on.
    ''' </summary>
    Public Sub DoEvents()
        Try
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits a span into a power-of-ten multiplier, a reduced value no larger than 5, and a count
    ''' of grid divisions. The first loop divides by 10 until the value has a single digit before
    ''' the decimal point, or lies in 10 to under 30 after at least one step; the second divides by
    ''' 5 or 2 down to 5 or less; the count is the value rounded up. Example: 250 becomes 25 with
    ''' multiplier 10, then 25/5 = 5, so the count is 5.
    ''' </summary>
    Public Sub subCalcGridKubun(ByRef sngBairitsu As Integer, ByRef sngAnswer As Single, ByRef lngBunCount As Long)
        'グリッド表示のための乗率及び大きさの区分計算
        sngBairitsu = 1
        ' The digit tests work on the Single's text form, so they expect a period as the decimal
        ' mark, as cultures such as en-US and ja-JP write it.
        Do Until Len(CType(sngAnswer, String)) <= 1
            If Mid(sngAnswer, 2, 1) = "." Then Exit Do
            If sngAnswer >= 10 And sngAnswer < 30 And sngBairitsu > 1 Then Exit Do
            sngAnswer = sngAnswer / 10
            sngBairitsu = sngBairitsu * 10
        Loop
        ' Example: 7 skips the first loop and, not being above 10, is halved to 3.5; its text
        ' holds a period, so the count becomes Fix(3.5) + 1 = 4.
        Do Until sngAnswer <= 5
            sngAnswer = IIf(sngAnswer > 10, sngAnswer / 5, sngAnswer / 2)
        Loop
        lngBunCount = CLng(IIf(InStr(CType(sngAnswer, String), ".") > 0, Fix(sngAnswer) + 1, sngAnswer))
        ' An input such as 0.5 leaves the first loop at once and gives Fix(0.5) + 1 = 1, which is
        ' raised to 2; an input of 0 still yields a count of 0.
        If lngBunCount = 1 Then lngBunCount = lngBunCount + 1

    End Sub

    ''' <summary>
    ''' Scales a value up by tens until it exceeds 1, dividing the multiplier by 10 at each step,
    ''' then rounds a fractional result up to the next whole number. The multiplier is an Integer,
    ''' so each division is rounded back to a whole number: 10 becomes 1, and 1 becomes 0. Example:
    ''' 0.25 with multiplier 10 becomes 2.5 and 1, and the final value is Fix(2.5) + 1 = 3. The
    ''' input must be positive, since zero or a negative value never exceeds 1 and the loop would
    ''' not end.
    ''' </summary>
    Public Sub subCalcGridValue(ByRef sngBairitsu As Integer, ByRef sngAnswer As Single)
        'グリッド表示のためのValue値とLabel値の計算
        Do
            If sngAnswer > 1 Then Exit Do
            sngAnswer = sngAnswer * 10.0#
            sngBairitsu = sngBairitsu / 10
        Loop
        sngAnswer = CSng(IIf(InStr(CType(sngAnswer, String), ".") > 0, Fix(sngAnswer) + 1, sngAnswer))
    End Sub
    ''' <summary>
    ''' Paints straight onto the PictureBox surface through CreateGraphics, so the circle is not
    ''' kept in the Image and disappears on the next repaint. DrawArc takes the top-left corner of
    ''' the bounding square plus its width and height, so (cx, cy) is that corner, not the centre,
    ''' and nR is the diameter; the 360-degree sweep closes the curve.
    ''' </summary>
    Public Sub DrawGCircle(ByVal obj As System.Windows.Forms.PictureBox, ByVal cx As Integer, ByVal cy As Integer, ByVal nR As Integer, ByVal pPen As gDefine.PENSet)
        Dim gxPic As System.Drawing.Graphics = obj.CreateGraphics
        Dim myPen As Pen = New Pen(pPen.col, CType(pPen.penWidth, Single))
        ' penStyle is cast to the GDI+ DashStyle enumeration, where 0 is Solid, 1 Dash, 2 Dot, 3
        ' DashDot and 4 DashDotDot.
        myPen.DashStyle = CType(pPen.penStyle, Drawing.Drawing2D.DashStyle)
        gxPic.DrawArc(myPen, cx, cy, nR, nR, 0, 360)
        gxPic.Dispose()
        myPen.Dispose()
    End Sub
    ''' <summary>
    ''' Packs red into the high byte, green into the middle byte and blue into the low byte: (255,
    ''' 128, 5) gives 255·65536 + 128·256 + 5 = 16744453. getRGBFromColor unpacks the same layout.
    ''' </summary>
    Public Function getIntFromRGB(ByVal nRed As Integer, ByVal nGreen As Integer, ByVal nBlue As Integer) As Integer
        getIntFromRGB = nRed * 256 * 256 + nGreen * 256 + nBlue
    End Function
    ''' <summary>
    ''' Reverses getIntFromRGB by integer division: 16744453/65536 floors to 255 for red, the
    ''' remainder 32773/256 floors to 128 for green, and 5 is left for blue. Inputs outside 0 to
    ''' 16777215 yield components outside 0 to 255.
    ''' </summary>
    Public Sub getRGBFromColor(ByVal nColor As Integer, ByRef nRed As Integer, ByRef nGreen As Integer, ByRef nBlue As Integer)
        nRed = Int(nColor / 65536&)
        nGreen = Int((nColor - nRed * 256 * 256) / 256)
        nBlue = Int(nColor - nRed * 256 * 256 - nGreen * 256)
    End Sub
    ' ラインカラー取得
    Public Function getColorFromInt(ByVal nColor As Integer) As System.Drawing.Color
        ' Win形式の色(Long)をColor構造体での色に変換
        Dim nBlue As Integer
        ' Color.FromArgb throws ArgumentException when a component is outside 0 to 255, so nColor
        ' must lie in 0 to 16777215; the colour returned is fully opaque.
        Dim nGreen As Integer
        Dim nRed As Integer
        Call getRGBFromColor(nColor, nRed, nGreen, nBlue)
        getColorFromInt = System.Drawing.Color.FromArgb(nRed, nGreen, nBlue)
    End Function

    ' カラー値取得
    Public Function getIntFromColor(ByVal cColor As System.Drawing.Color) As Integer
        Dim nColor As Integer
        ' The alpha channel is dropped, so a transparent colour packs the same as its opaque
        ' version, and getColorFromInt on the result returns an opaque colour.
        nColor = getIntFromRGB(cColor.R, cColor.G, cColor.B)
        getIntFromColor = nColor
    End Function
    ''' <summary>
    ''' Only DBNull becomes an empty string; any other value is converted to String by late binding
    ''' under Option Strict Off, so the number 12 becomes the text 12 and a Nothing argument comes
    ''' back as Nothing.
    ''' </summary>
    Public Function chkNull(ByVal dtclm As Object) As String
        chkNull = ""
        If IsDBNull(dtclm) Then
            chkNull = ""
        Else
            chkNull = dtclm
        End If
    End Function
    ''' <summary>
    ''' Selects the first item whose ToString text equals strValue exactly; when no item matches,
    ''' the current selection is left as it was, unlike setComboDropDownListText, which clears it.
    ''' </summary>
    Public Sub setComboItemText(ByRef comObj As ComboBox, ByVal strValue As String)
        Dim comLoopIndex As Integer
        For comLoopIndex = 0 To comObj.Items.Count - 1
            If comObj.Items(comLoopIndex).ToString() = strValue Then
                comObj.SelectedIndex = comLoopIndex
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Scans every cell row by row without stopping, so when several cells are selected the last
    ''' one in row-then-column order wins; when none is selected, nSelCol and nSelRow keep the
    ''' values the caller passed in. The work grows with rows times columns.
    ''' </summary>
    Public Sub getSelectedCell(ByVal objDGV As DataGridView, ByRef nSelCol As Integer, ByRef nSelRow As Integer)
        Dim i As Integer
        Dim j As Integer
        For j = 0 To objDGV.RowCount - 1
            For i = 0 To objDGV.ColumnCount - 1
                If objDGV.Item(i, j).Selected = True Then
                    nSelRow = j
                    nSelCol = i
                End If
            Next i
        Next j
    End Sub
    ''' <summary>
    ''' Returns the index of the last row the SelectedRows collection yields; with no selected rows
    ''' the loop never runs and the result is 0, the same as when row 0 is selected. Cells selected
    ''' without their whole row do not appear in SelectedRows.
    ''' </summary>
    Public Function getnSelectedRow(ByVal objDGV As DataGridView) As Integer
        Dim Row As DataGridViewRow
        For Each Row In objDGV.SelectedRows
            getnSelectedRow = Row.Index
        Next
    End Function
    ''' <summary>
    ''' Drops the PictureBox Image first, then makes the two fzGraph calls that delete its items and
    ''' clear the picture, in that order.
    ''' </summary>
    Public Sub imageClear(ByRef objGin As fzGraph, ByRef objPic As System.Windows.Forms.PictureBox)
        objPic.Image = Nothing
        objGin.ginDeleteAll()
        objGin.ginCls(objPic)
    End Sub
    ''' <summary>
    ''' Replaces the caller's variable with a new fzGraph, so any earlier object in it is no longer
    ''' referenced from there. The shared m_fc is handed over before initGinApp and InitDocument
    ''' run, so m_fc must already be assigned; rotateLine later uses the same m_fc.
    ''' </summary>
    Public Sub initGraph(ByRef objGin As fzGraph, ByRef obj As Object)
        objGin = New fzGraph
        objGin.setgFunc(m_fc)
        objGin.initGinApp()
        objGin.InitDocument(obj)
    End Sub
#Region "   描画"
    ''' <summary>
    ''' Only reorders arguments: the text moves from second to last, and height comes before angle
    ''' in the fzGraph call. nBase defaults to 8; drawSunpou passes 5 for its rotated label.
    ''' </summary>
    Public Sub addText(ByRef objGin As fzGraph, ByVal moji As String, ByVal strFont As String, ByVal x1 As Integer, ByVal y1 As Integer, ByVal dAng As Double, ByVal dHeight As Double, Optional ByVal nBase As Integer = 8)
        objGin.addText(x1, y1, strFont, dHeight, dAng, nBase, moji)
    End Sub
    ''' <summary>
    ''' Same reordering as addText, forwarded to the fzGraph addNSText call.
    ''' </summary>
    Public Sub addNSText(ByRef objGin As fzGraph, ByVal obj As System.Windows.Forms.PictureBox, ByVal moji As String, ByVal strFont As String, ByVal x1 As Integer, ByVal y1 As Integer, ByVal dAng As Double, ByVal dHeight As Double, Optional ByVal nBase As Integer = 8)
        objGin.addNSText(x1, y1, strFont, dHeight, dAng, nBase, moji)
    End Sub
    ''' <summary>
    ''' ID 102 is the default, and every line drawn in this module passes 102; appearance is chosen
    ''' separately through setGLineType.
    ''' </summary>
    Public Sub addLine(ByRef objGin As fzGraph, ByVal dx1 As Double, ByVal dy1 As Double, _
            ByVal dx2 As Double, ByVal dy2 As Double, Optional ByVal nID As Integer = 102)
        objGin.addLine(dx1, dy1, dx2, dy2, nID)
    End Sub
    ''' <summary>
    ''' drawRainPlan and the hole routines pass half a diameter as dR.
    ''' </summary>
    Public Sub addCircle(ByRef objGin As fzGraph, ByVal cx As Double, ByVal cy As Double, ByVal dR As Double)
        objGin.addCircle(cx, cy, dR)
    End Sub
    ''' <summary>
    ''' All five values are Integers, so Double arguments, as from drawReinCorner, are rounded to
    ''' whole numbers under Option Strict Off with round-half-to-even: 12.5 becomes 12 and 13.5
    ''' becomes 14.
    ''' </summary>
    Public Sub AddArc(ByRef objGin As fzGraph, ByVal cx As Integer, ByVal cy As Integer, ByVal dR As Integer, ByVal sa As Integer, ByVal ea As Integer)
        objGin.addArc(cx, cy, dR, sa, ea)
    End Sub
    ''' <summary>
    ''' Height is passed before width, in the order fzGraph addImage takes them.
    ''' </summary>
    Public Sub AddImage(ByRef objGin As fzGraph, ByRef objPic As System.Windows.Forms.PictureBox, ByVal x1 As Integer, ByVal y1 As Integer, ByVal dHeight As Double, ByVal dWidth As Double, ByVal img As Image)
        objGin.addImage(objPic, x1, y1, dHeight, dWidth, img)
    End Sub
    ''' <summary>
    ''' Draws the rectangle as four lines forming a closed loop, (x1,y1) to (x2,y1) to (x2,y2) to
    ''' (x1,y2) and back, each with ID 102; the corners need not be ordered, so either diagonal pair
    ''' works.
    ''' </summary>
    Public Sub addBox(ByRef objGin As fzGraph, ByVal dx1 As Double, ByVal dy1 As Double, _
                  ByVal dx2 As Double, ByVal dy2 As Double)
        Call gCommon.addLine(objGin, dx1, dy1, dx2, dy1, 102)
        Call gCommon.addLine(objGin, dx2, dy1, dx2, dy2, 102)
        Call gCommon.addLine(objGin, dx2, dy2, dx1, dy2, 102)
        Call gCommon.addLine(objGin, dx1, dy2, dx1, dy1, 102)
    End Sub
    ''' <summary>
    ''' Centres a square of side dSide on the origin: 600 gives corners (−300, −300) and (300, 300).
    ''' Every part of the pillar plan shares this origin.
    ''' </summary>
    Public Sub drawSquare(ByRef objGin As fzGraph, ByVal dSide As Double)
        Dim dx1 As Double
        Dim dy1 As Double
        dx1 = dSide / 2.0#
        dy1 = dSide / 2.0#
        Call addBox(objGin, -dx1, -dy1, dx1, dy1)
    End Sub
    ''' <summary>
    ''' Always passes 1.0 as the second argument of fzGraph MoveHome.
    ''' </summary>
    Public Sub MoveHome(ByRef objGin As fzGraph, ByRef objPic As System.Windows.Forms.PictureBox)
        objGin.MoveHome(objPic, 1.0#)
    End Sub
    ''' <summary>
    ''' A negative argument, including the default −1, leaves that attribute unchanged, so callers
    ''' change one setting by passing −1 for the others; 0 is applied as a real value. The drawing
    ''' calls take no line type, so the type set here governs the shapes drawn after it, which is
    ''' why drawPillarPlan and drawSunpou switch types between groups of shapes.
    ''' </summary>
    Public Sub setGLineType(ByRef objGin As fzGraph, Optional ByVal nLineType As Integer = -1, Optional ByVal sLineWidth As Single = -1, Optional ByVal nLineColor As Integer = -1)
        If nLineType >= 0 Then
            objGin.setCurrentLineType(nLineType)
        End If
        If sLineWidth >= 0 Then
            objGin.setCurrentLineWidth(sLineWidth)
        End If
        If nLineColor >= 0 Then
            objGin.setCurrentColor(nLineColor)
        End If
    End Sub

#End Region

#Region "柱脚図"
    ''' <summary>
    ''' Draws two arcs on one centre over the same angle span, radii dROut and dRIn, so the band
    ''' between them is dROut − dRIn thick. drawHoopPlan passes spans 90 apart with dROut = corner
    ''' radius + hoop size and dRIn = corner radius.
    ''' </summary>
    Private Sub drawReinCorner(ByRef objGin As fzGraph, _
                           ByVal x0 As Double, _
                           ByVal y0 As Double, _
                           ByVal dROut As Double, _
                           ByVal dRIn As Double, _
                           ByVal sa As Double, _
                           ByVal ea As Double)
        AddArc(objGin, x0, y0, dROut, sa, ea)
        AddArc(objGin, x0, y0, dRIn, sa, ea)
    End Sub
    ''' <summary>
    ''' Draws the hoop as a rounded square ring: four corner bands from drawReinCorner joined by two
    ''' parallel lines per side, the outer at dCover from the pillar face and the inner a further
    ''' dHoopSize in. dMove puts each corner centre just far enough in that the outer arc meets the
    ''' outer line and the inner arc the inner line, and each straight line runs between two corner
    ''' centres, so the pieces join. Example: side 600, cover 50, hoop 13, corner 20 give dMove 83,
    ''' corner centres at ±217, and lines at ±250 and ±237.
    ''' </summary>
    Private Sub drawHoopPlan(ByRef objGin As fzGraph, _
        ByVal dSide As Double, _
        ByVal dMainSize As Double, _
        ByVal dHoopSize As Double, _
        ByVal dHoopCorner As Double, _
        ByVal dCover As Double)

        Dim x0, x1, x2, y0, y1, y2 As Double
        Dim dMove As Double

        dMove = dCover + dHoopSize + dHoopCorner
        ' 左下
        x0 = -dSide / 2.0# + dMove
        y0 = -dSide / 2.0# + dMove

        drawReinCorner(objGin, x0, y0, dHoopCorner + dHoopSize, dHoopCorner, 180, 270)
        ' 右下
        x0 = dSide / 2.0# - dMove
        y0 = -dSide / 2.0# + dMove
        drawReinCorner(objGin, x0, y0, dHoopCorner + dHoopSize, dHoopCorner, 270, 0)
        ' 右上
        x0 = dSide / 2.0# - dMove
        y0 = dSide / 2.0# - dMove
        drawReinCorner(objGin, x0, y0, dHoopCorner + dHoopSize, dHoopCorner, 0, 90)
        ' 左上
        x0 = -dSide / 2.0# + dMove
        y0 = dSide / 2.0# - dMove
        drawReinCorner(objGin, x0, y0, dHoopCorner + dHoopSize, dHoopCorner, 90, 180)

        '上
        x1 = -dSide / 2.0# + dMove
        y1 = -dSide / 2.0# + dCover
        x2 = dSide / 2.0# - dMove
        y2 = -dSide / 2.0# + dCover
        addLine(objGin, x1, y1, x2, y2, 102)
        x1 = -dSide / 2.0# + dMove
        y1 = -dSide / 2.0# + dCover + dHoopSize
        x2 = dSide / 2.0# - dMove
        y2 = -dSide / 2.0# + dCover + dHoopSize
        addLine(objGin, x1, y1, x2, y2, 102)
        '右
        x1 = dSide / 2.0# - dCover
        y1 = -dSide / 2.0# + dMove
        x2 = dSide / 2.0# - dCover
        y2 = dSide / 2.0# - dMove
        addLine(objGin, x1, y1, x2, y2, 102)
        x1 = dSide / 2.0# - dCover - dHoopSize
        y1 = -dSide / 2.0# + dMove
        x2 = dSide / 2.0# - dCover - dHoopSize
        y2 = dSide / 2.0# - dMove
        addLine(objGin, x1, y1, x2, y2, 102)
        '下
        x1 = dSide / 2.0# - dMove
        y1 = dSide / 2.0# - dCover
        x2 = -dSide / 2.0# + dMove
        y2 = dSide / 2.0# - dCover
        addLine(objGin, x1, y1, x2, y2, 102)
        x1 = dSide / 2.0# - dMove
        y1 = dSide / 2.0# - dCover - dHoopSize
        x2 = -dSide / 2.0# + dMove
        y2 = dSide / 2.0# - dCover - dHoopSize
        addLine(objGin, x1, y1, x2, y2, 102)
        '左
        x1 = -dSide / 2.0# + dCover
        y1 = -dSide / 2.0# + dMove
        x2 = -dSide / 2.0# + dCover
        y2 = dSide / 2.0# - dMove
        addLine(objGin, x1, y1, x2, y2, 102)
        x1 = -dSide / 2.0# + dCover + dHoopSize
        y1 = -dSide / 2.0# + dMove
        x2 = -dSide / 2.0# + dCover + dHoopSize
        y2 = dSide / 2.0# - dMove
        addLine(objGin, x1, y1, x2, y2, 102)
    End Sub
    ''' <summary>
    ''' Places bars on a square ring whose corner bars sit dReinCenter in from each face, spaced
    ''' (dSide − 2·dReinCenter)/(dnRein − 1) along each side. Each of the four loops draws dnRein −
    ''' 1 circles; the loops at y = −y0 and x = x0 start on a corner, those at y = y0 and x = −x0
    ''' start one step in, so every corner is drawn once and the total is 4·(dnRein − 1). Example:
    ''' side 600, centre 70, dnRein 4 give x0 = 230, spacing about 153.3, and 12 bars.
    ''' </summary>
    Private Sub drawRainPlan(ByRef objGin As fzGraph, _
        ByVal dSide As Double, _
        ByVal dMainSize As Double, _
        ByVal dHoopSize As Double, _
        ByVal dnRein As Integer, _
        ByVal dReinCenter As Double)
        Dim x0, y0, dx, dy, dR As Double
        Dim n As Integer
        Dim dTmpX As Double
        Dim dTmpY As Double
        x0 = dSide / 2.0# - dReinCenter
        y0 = dSide / 2.0# - dReinCenter
        dR = dMainSize / 2.0#
        ' One count and one spacing serve both axes, so the plan has the same number of bars on
        ' every side. A dnRein of 1 divides 0 by 0 without an exception and leaves every loop
        ' range empty, so no bar is drawn.
        dx = (dSide - dReinCenter * 2) / (dnRein - 1)
        dy = (dSide - dReinCenter * 2) / (dnRein - 1)

        For n = 0 To dnRein - 2
            dTmpX = n * dx
            addCircle(objGin, -x0 + dTmpX, -y0, dR)
        Next
        For n = 0 To dnRein - 2
            dTmpY = n * dy
            addCircle(objGin, x0, -y0 + dTmpY, dR)
        Next
        For n = 1 To dnRein - 1
            dTmpX = n * dx
            addCircle(objGin, -x0 + dTmpX, y0, dR)
        Next
        For n = 1 To dnRein - 1
            dTmpY = n * dy
            addCircle(objGin, -x0, -y0 + dTmpY, dR)
        Next
    End Sub
    '===HOLE====
    Private Sub drawHole4(ByRef objGin As fzGraph, ByVal dD1 As Double, ByVal dR As Double)
        ' Four holes at the corners of a square of side dD1 centred on the origin; dR is the hole
        ' radius, half the dD3 that drawPillarPlan receives.
        Dim x0, y0 As Double
        x0 = dD1 / 2.0#
        y0 = dD1 / 2.0#
        addCircle(objGin, -x0, -y0, dR)
        addCircle(objGin, x0, -y0, dR)
        addCircle(objGin, x0, y0, dR)
        addCircle(objGin, -x0, y0, dR)
    End Sub
    ''' <summary>
    ''' Two holes near each corner, mirrored across the diagonal: with dD1 300 and dD2 150 one
    ''' corner gets (−150, −75) and (−75, −150). The midpoint of each pair lies at ±(dD1 + dD2)/4 on
    ''' both axes, which is where drawPlate8 centres a plate when given (dD1 + dD2)/2.
    ''' </summary>
    Private Sub drawHole8(ByRef objGin As fzGraph, ByVal dD1 As Double, ByVal dD2 As Double, ByVal dR As Double)
        Dim x0, x1, y0, y1 As Double
        x0 = dD1 / 2.0#
        y0 = dD1 / 2.0#
        x1 = dD2 / 2.0#
        y1 = dD2 / 2.0#

        addCircle(objGin, -x0, -y1, dR)
        addCircle(objGin, -x1, -y0, dR)
        addCircle(objGin, x0, -y1, dR)
        addCircle(objGin, x1, -y0, dR)
        addCircle(objGin, x0, y1, dR)
        addCircle(objGin, x1, y0, dR)
        addCircle(objGin, -x0, y1, dR)
        addCircle(objGin, -x1, y0, dR)
    End Sub
    ''' <summary>
    ''' The eight holes of drawHole8 plus four on the axes at dD1/2 from the centre; drawPlate12
    ''' centres its square plates on these axis holes because drawPillarPlan gives it dD1 as the
    ''' second size.
    ''' </summary>
    Private Sub drawHole12(ByRef objGin As fzGraph, ByVal dD1 As Double, ByVal dD2 As Double, ByVal dR As Double)
        Dim x0, x1, y0, y1 As Double
        x0 = dD1 / 2.0#
        y0 = dD1 / 2.0#
        x1 = dD2 / 2.0#
        y1 = dD2 / 2.0#
        addCircle(objGin, 0, -y0, dR)
        addCircle(objGin, x0, 0, dR)
        addCircle(objGin, 0, y0, dR)
        addCircle(objGin, -x0, 0, dR)
        addCircle(objGin, -x0, -y1, dR)
        addCircle(objGin, -x1, -y0, dR)
        addCircle(objGin, x0, -y1, dR)
        addCircle(objGin, x1, -y0, dR)
        addCircle(objGin, x0, y1, dR)
        addCircle(objGin, x1, y0, dR)
        addCircle(objGin, -x0, y1, dR)
        addCircle(objGin, -x1, y0, dR)
    End Sub

    '===PLATE====
    Private Sub rotateLine(ByRef objGin As fzGraph, _
        ByVal dx0 As Double, ByVal dy0 As Double, _
        ByVal dx1 As Double, ByVal dy1 As Double, _
        ByVal dx2 As Double, ByVal dy2 As Double, _
        ByVal dAng As Double)
        ' Turns both end points about the local origin with m_fc.rotate, then shifts them by (dx0,
        ' dy0), so dAng spins the shape about its own origin before it is placed. m_fc must
        ' already be set, as initGraph also requires.
        Dim x1, x2, y1, y2 As Double
        m_fc.rotate(dAng, dx1, dy1, x1, y1)
        m_fc.rotate(dAng, dx2, dy2, x2, y2)
        gCommon.addLine(objGin, dx0 + x1, dy0 + y1, dx0 + x2, dy0 + y2, 102)
    End Sub
    ''' <summary>
    ''' Outlines one plate as nine joined segments that close on themselves, symmetric about the
    ''' local y axis: a bottom edge at −b5 with both corners cut by W6, sides rising to W4 − b5,
    ''' slopes to (±d1, W1 − b5), and lines in to the point (0, G). Example for bolt size 30: W1 89,
    ''' W2 169, W4 74, b5 37, W6 18 and G 27.6 give d1 24.4 and d2 −66.5, so the bottom edge spans
    ''' ±66.5 at y −37.
    ''' </summary>
    Private Sub drawPlate8Type(ByRef objGin As fzGraph, _
        ByVal dx0 As Double, ByVal dy0 As Double, ByVal dAng As Double)
        Dim d1, d2, W1, W2, G, W4, b5, W6 As Double
        ' All six values are looked up with the bolt size text in m_pNCModel.strNCBoltSize, so
        ' that size has to be one of the BF8 keys, 30 to 72.
        W1 = CDbl(m_htBF8W1(gDefine.m_pNCModel.strNCBoltSize))
        W2 = CDbl(m_htBF8W2(gDefine.m_pNCModel.strNCBoltSize))
        W4 = CDbl(m_htBF8W4(gDefine.m_pNCModel.strNCBoltSize))
        b5 = CDbl(m_htBF8W5(gDefine.m_pNCModel.strNCBoltSize))
        W6 = CDbl(m_htBF8W6(gDefine.m_pNCModel.strNCBoltSize))
        G = CDbl(m_htBF8G(gDefine.m_pNCModel.strNCBoltSize))
        d1 = W1 - b5 - G
        d2 = -W2 / 2 + W6
        rotateLine(objGin, dx0, dy0, d2, -b5, W2 / 2 - W6, -b5, dAng)
        rotateLine(objGin, dx0, dy0, W2 / 2 - W6, -b5, W2 / 2, -b5 + W6, dAng)
        rotateLine(objGin, dx0, dy0, W2 / 2, -b5 + W6, W2 / 2, -b5 + W4, dAng)
        rotateLine(objGin, dx0, dy0, W2 / 2, W4 - b5, d1, W1 - b5, dAng)
        rotateLine(objGin, dx0, dy0, d1, W1 - b5, 0.0, G, dAng)
        rotateLine(objGin, dx0, dy0, 0.0, G, -d1, W1 - b5, dAng)
        rotateLine(objGin, dx0, dy0, -d1, W1 - b5, -W2 / 2, W4 - b5, dAng)
        rotateLine(objGin, dx0, dy0, -W2 / 2, W4 - b5, -W2 / 2, -b5 + W6, dAng)
        rotateLine(objGin, dx0, dy0, -W2 / 2, -b5 + W6, -W2 / 2 + W6, -b5, dAng)
    End Sub

    ''' <summary>
    ''' A square plate of side W1 from the BF4 table, centred on (dx0, dy0); drawPlate12 passes
    ''' angle 0 for every copy.
    ''' </summary>
    Private Sub drawPlate12MidType(ByRef objGin As fzGraph, _
        ByVal dx0 As Double, ByVal dy0 As Double, ByVal dAng As Double)
        Dim W1 As Double
        W1 = CDbl(m_htBF4W1(gDefine.m_pNCModel.strNCBoltSize))
        rotateLine(objGin, dx0, dy0, -W1 / 2, -W1 / 2, W1 / 2, -W1 / 2, dAng)
        rotateLine(objGin, dx0, dy0, W1 / 2, -W1 / 2, W1 / 2, W1 / 2, dAng)
        rotateLine(objGin, dx0, dy0, W1 / 2, W1 / 2, -W1 / 2, W1 / 2, dAng)
        rotateLine(objGin, dx0, dy0, -W1 / 2, W1 / 2, -W1 / 2, -W1 / 2, dAng)
    End Sub
    ''' <summary>
    ''' A square of side W1 with its (+x, −y) corner cut off by a chamfer of W2, drawn as five
    ''' segments. Example for bolt size 30: W1 78 and W2 24 give a bottom edge from (−39, −39) to
    ''' (15, −39), the cut to (39, −15), then up and around.
    ''' </summary>
    Private Sub drawPlate4Type(ByRef objGin As fzGraph, _
        ByVal dx0 As Double, ByVal dy0 As Double, ByVal dAng As Double)
        Dim W1, W2 As Double
        W1 = CDbl(m_htBF4W1(gDefine.m_pNCModel.strNCBoltSize))
        W2 = CDbl(m_htBF4W2(gDefine.m_pNCModel.strNCBoltSize))
        rotateLine(objGin, dx0, dy0, -W1 / 2, -W1 / 2, W1 / 2 - W2, -W1 / 2, dAng)
        rotateLine(objGin, dx0, dy0, W1 / 2 - W2, -W1 / 2, W1 / 2, -W1 / 2 + W2, dAng)
        rotateLine(objGin, dx0, dy0, W1 / 2, -W1 / 2 + W2, W1 / 2, W1 / 2, dAng)
        rotateLine(objGin, dx0, dy0, W1 / 2, W1 / 2, -W1 / 2, W1 / 2, dAng)
        rotateLine(objGin, dx0, dy0, -W1 / 2, W1 / 2, -W1 / 2, -W1 / 2, dAng)
    End Sub
    ''' <summary>
    ''' Places one chamfered plate on each hole of drawHole4, at angles 270, 0, 90 and 180, so each
    ''' copy is the same shape turned a quarter turn from its neighbour.
    ''' </summary>
    Private Sub drawPlate4(ByRef objGin As fzGraph, _
            ByVal dDPL As Double)
        Dim x0, y0 As Double
        x0 = dDPL / 2.0#
        y0 = dDPL / 2.0#
        drawPlate4Type(objGin, -x0, -y0, 270)
        drawPlate4Type(objGin, x0, -y0, 0)
        drawPlate4Type(objGin, x0, y0, 90)
        drawPlate4Type(objGin, -x0, y0, 180)
    End Sub
    ''' <summary>
    ''' Places one 8-type plate at each corner point ±dDPL/2, at angles −45, 45, 135 and −135, a
    ''' quarter turn apart; drawPillarPlan passes (dD1 + dD2)/2, so each plate sits between a hole
    ''' pair from drawHole8.
    ''' </summary>
    Private Sub drawPlate8(ByRef objGin As fzGraph, _
            ByVal dDPL As Double)
        Dim dDPL2 As Double
        dDPL2 = 30.0#
        Dim x0, y0 As Double

        x0 = dDPL / 2.0#
        y0 = dDPL / 2.0#
        drawPlate8Type(objGin, -x0, -y0, -45)
        drawPlate8Type(objGin, x0, -y0, 45)
        drawPlate8Type(objGin, x0, y0, 135)
        drawPlate8Type(objGin, -x0, y0, -135)
    End Sub
    ''' <summary>
    ''' Square plates on the four axis holes at dDPL2/2, then the same four corner plates as
    ''' drawPlate8 at dDPL/2.
    ''' </summary>
    Private Sub drawPlate12(ByRef objGin As fzGraph, _
        ByVal dDPL As Double, ByVal dDPL2 As Double)
        Dim x0, y0 As Double

        x0 = dDPL2 / 2.0#
        y0 = dDPL2 / 2.0#
        drawPlate12MidType(objGin, 0.0#, -y0, 0)
        drawPlate12MidType(objGin, x0, 0.0#, 0)
        drawPlate12MidType(objGin, 0.0#, y0, 0)
        drawPlate12MidType(objGin, -x0, 0.0#, 0)

        x0 = dDPL / 2.0#
        y0 = dDPL / 2.0#
        drawPlate8Type(objGin, -x0, -y0, -45)
        drawPlate8Type(objGin, x0, -y0, 45)
        drawPlate8Type(objGin, x0, y0, 135)
        drawPlate8Type(objGin, -x0, y0, -135)
    End Sub
    ''' <summary>
    ''' Draws two centre lines across the full square, then two dimension lines labelled Dc, one on
    ''' the +y side and one on the +x side, each offset dSide/10 from the face, with extension lines
    ''' starting a fifth of that offset away and circles of radius dSide/100 at the ends. Example:
    ''' dSide 600 gives offset 60, extension lines from 312 to 360, end circles of radius 6 and text
    ''' height 30.
    ''' </summary>
    Private Sub drawSunpou(ByRef objGin As fzGraph, ByVal dSide As Double)
        Dim x0, y0, dTmp, dD As Double
        Dim strFont As String
        x0 = dSide / 2.0#
        y0 = dSide / 2.0#
        dTmp = dSide / 10
        dD = dTmp / 10.0#
        strFont = "ＭＳ ゴシック"
        ' Type 101 applies to the two centre lines and type 100 to the dimension marks; type 100
        ' stays active for whatever drawPillarPlan draws next.
        setGLineType(objGin, 101, -1, -1)
        addLine(objGin, -x0, 0, x0, 0)
        addLine(objGin, 0, -y0, 0, y0)
        setGLineType(objGin, 100, -1, -1)
        addLine(objGin, -x0, y0 + dTmp / 5, -x0, y0 + dTmp)
        addLine(objGin, x0, y0 + dTmp / 5, x0, y0 + dTmp)
        addLine(objGin, -x0, y0 + dTmp, x0, y0 + dTmp)
        addCircle(objGin, -x0, y0 + dTmp, dD)
        addCircle(objGin, x0, y0 + dTmp, dD)
        addText(objGin, "Dc", strFont, 0, y0 + dTmp, 0, dTmp / 2)

        addLine(objGin, x0 + dTmp / 5, y0, x0 + dTmp, y0)
        addLine(objGin, x0 + dTmp / 5, -y0, x0 + dTmp, -y0)
        addLine(objGin, x0 + dTmp, -y0, x0 + dTmp, y0)
        addCircle(objGin, x0 + dTmp, y0, dD)
        addCircle(objGin, x0 + dTmp, -y0, dD)
        addText(objGin, "Dc", strFont, x0 + dTmp / 2, -dTmp / 2, 90, dTmp / 2, 5)
    End Sub
    ''' <summary>
    ''' Builds the whole base plan around the origin: the pillar outline in whatever line type is
    ''' current, the dD square in type 104, then type 100 for dimensions, holes, plates, bars and
    ''' hoop. dD3 is a diameter, halved for the hole radius, and dD12 is the mean of dD1 and dD2,
    ''' the centre of each corner hole pair. The plates need initHashTable to have run and a bolt
    ''' size with table entries.
    ''' </summary>
    Public Sub drawPillarPlan(ByRef objGin As fzGraph, _
            ByVal dPillarSize As Double, _
            ByVal dD As Double, _
            ByVal dD1 As Double, _
            ByVal dD2 As Double, _
            ByVal dD3 As Double, _
            ByVal dMainSize As Double, _
            ByVal dnRein As Integer, _
            ByVal dReinCenter As Double, _
            ByVal dHoopSize As Double, _
            ByVal dHoopCorner As Double, _
            ByVal dCover As Double)
        Dim dD12 As Double
        dD12 = (dD1 + dD2) / 2
        drawSquare(objGin, dPillarSize)
        setGLineType(objGin, 104, -1, -1)
        drawSquare(objGin, dD)
        setGLineType(objGin, 100, -1, -1)
        drawSunpou(objGin, dPillarSize)
        ' Holes and plates are drawn only for base numbers 4, 8 and 12; any other value, including
        ' the 0 selectDBCombination leaves on failure, draws neither.
        Select Case gDefine.m_pNCModel.nBaseNumber
            Case 4
                drawHole4(objGin, dD1, dD3 / 2)
                drawPlate4(objGin, dD1)
            Case 8
                drawHole8(objGin, dD1, dD2, dD3 / 2)
                drawPlate8(objGin, dD12)
            Case 12
                drawHole12(objGin, dD1, dD2, dD3 / 2)
                drawPlate12(objGin, dD12, dD1)
        End Select
        ' Bars and hoop come last, still in the line type 100 that drawSunpou left active.
        drawRainPlan(objGin, dPillarSize, dMainSize, dHoopSize, dnRein, dReinCenter)
        drawHoopPlan(objGin, dPillarSize, dMainSize, dHoopSize, dHoopCorner, dCover)
    End Sub
#End Region

    ''' <summary>
    ''' Doubles each single quote so text can sit inside a SQL string literal: a'b becomes a''b.
    ''' Text values from m_pillar that the SQL here places inside quotes pass through this first.
    ''' </summary>
    Private Function escapeSQL(ByVal strValue As String) As String
        ' SQL文字列リテラル用に単一引用符をエスケープします。
        escapeSQL = Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' Shows the hoop ratios for both directions in ctrtxtPw, using the bar area that T_BeamList
    ''' holds for the hoop name.
    ''' </summary>
    Public Sub subCalcPw(ByVal intHoopX As Integer, ByVal intHoopY As Integer, ByVal HoopRadius As String, ByVal ctrtxtPw As TextBox, ByVal dblRCPillarSize As Double, ByVal dblHoopPitch As Double)
        'フープの半径から面積を取得
        Dim Ahoop As Double
        Dim dTate As Double = 0.0#
        Dim dYoko As Double = 0.0#
        ' An empty hoop name, or an area that is zero or less, skips the calculation, so both
        ' ratios display as 0.00.
        If HoopRadius <> "" Then
            Dim strSQL As String = "SELECT BeamArea FROM T_BeamList WHERE BeamName = '" & escapeSQL(HoopRadius) & "' ;"
            Ahoop = Val(execSQLScalar(strSQL))
            If Ahoop > 0 Then
                ' Ratio = count × area / (size × 0.1 × pitch × 0.1), capped at 0.012 and shown
                ' ×100. Example: 2 bars, area 1.27, size 600, pitch 100 give 2·1.27/(60·10) =
                ' 0.00423, shown as 0.42. A zero size or pitch divides to infinity, which the cap
                ' turns into 1.20.
                dYoko = intHoopX * Ahoop / (dblRCPillarSize * 0.1 * (dblHoopPitch * 0.1))
                If dYoko > 0.012 Then dYoko = 0.012
                dYoko = dYoko * 100
                dTate = intHoopY * Ahoop / (dblRCPillarSize * 0.1 * (dblHoopPitch * 0.1))
                If dTate > 0.012 Then dTate = 0.012
                dTate = dTate * 100
            End If
        End If
        ' The X line shows the ratio built from intHoopX and the Y line the one from intHoopY,
        ' each with two decimal places.
        ctrtxtPw.Text = "X " & Format(dYoko, "##,##0.#0") & vbCrLf & "Y " & Format(dTate, "##,###0.#0")
    End Sub
    ''' <summary>
    ''' Expects exactly four "-"-separated parts, as in "T-250-AB-30". With any other count only
    ''' strCalreLinModel is updated and the other fields keep their old values.
    ''' </summary>
    Public Sub setCalreLinModelValue(ByVal strCalreLinModel As String, ByRef pPillar As gDefine.pTypePillar)
        '-----------------------------------------------------------------------
        ' 機能     : CalreLinModel形式で設定する
        ' 返り値   : なし
        '-----------------------------------------------------------------------
        Dim arrNCNext As String()
        ' Example beyond the summary: with T-250-AB-30, strNCType gets T, dNCClmSize 250,
        ' strNCSize only the last character B, and the bolt size 30 goes to the shared m_pNCModel
        ' rather than to pPillar; getNCModelValueFromMasterList and the plate drawing read it from
        ' there.
        pPillar.strCalreLinModel = strCalreLinModel
        arrNCNext = pPillar.strCalreLinModel.Split("-"c)
        If arrNCNext.Length = 4 Then
            pPillar.strNCType = arrNCNext(0)
            pPillar.dNCClmSize = Val(arrNCNext(1))
            ' An empty third part makes Substring start at −1, which throws
            ' ArgumentOutOfRangeException.
            pPillar.strNCSize = arrNCNext(2).Substring(arrNCNext(2).Length - 1)
            ' Val turns the text into a number that is stored back as text, so 030 becomes 30 and
            ' a non-numeric part becomes 0.
            m_pNCModel.strNCBoltSize = Val(arrNCNext(3))
        End If
    End Sub

    ''' <summary>
    ''' Reads one field of row nLoc, the first row by default; DBNull becomes an empty string
    ''' through chkNull, and an nLoc past the last row throws.
    ''' </summary>
    Public Function getDtString(ByRef dt As DataTable, _
                        ByVal strField As String, Optional ByVal nLoc As Integer = 0) As String
        getDtString = chkNull(dt.Rows(nLoc).Item(strField))
    End Function
    ''' <summary>
    ''' DBNull and empty text become 0, and Val stops at the first character it cannot read, so
    ''' 12.5kN gives 12.5; Double.Parse then reads Val's result back through its text form.
    ''' </summary>
    Public Function getDtDouble(ByRef dt As DataTable, _
                        ByVal strField As String, Optional ByVal nLoc As Integer = 0) As Double
        getDtDouble = Double.Parse(ValEx(dt.Rows(nLoc).Item(strField)))
    End Function
    ''' <summary>
    ''' Declared As Double but parsed with Integer.Parse, so the field must hold a whole number: 12
    ''' gives 12, while 12.5 reaches Integer.Parse as the text 12.5 and throws FormatException.
    ''' </summary>
    Public Function getDtInteger(ByRef dt As DataTable, _
                        ByVal strField As String, Optional ByVal nLoc As Integer = 0) As Double
        getDtInteger = Integer.Parse(ValEx(dt.Rows(nLoc).Item(strField)))
    End Function
    ''' <summary>
    ''' Rounds half away from zero at iDigits decimals by shifting, adding or subtracting 0.5, then
    ''' flooring or ceiling: 1.25 with 1 gives 1.3 and −1.25 gives −1.3. A negative iDigits rounds
    ''' to tens or hundreds: 1234 with −2 gives 1200.
    ''' </summary>
    Public Function dAdjust(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim Shift As Double = Math.Pow(10, iDigits)
        If dValue > 0 Then
            Return Math.Floor(dValue * Shift + 0.5) / Shift
        Else
            Return Math.Ceiling(dValue * Shift - 0.5) / Shift
        End If
    End Function
    ''' <summary>
    ''' Rounds half away from zero to an Integer: 2.5 gives 3, −2.5 gives −3 and −2.4 gives −2.
    ''' Results beyond the Integer range throw OverflowException on assignment.
    ''' </summary>
    Public Function roundEx(ByVal dVal As Double) As Integer
        If dVal > 0 Then
            roundEx = Int(dVal + 0.5)
        Else
            roundEx = Fix(dVal - 0.5)
        End If
    End Function
    ''' <summary>
    ''' Returns the ceiling: a non-whole value goes to Int, the floor, plus 1, so 2.1 gives 3 and
    ''' −2.5 gives −2, while whole values stay as they are.
    ''' </summary>
    Public Function roundUp(ByVal dVal As Double) As Integer
        If dVal <> Int(dVal) Then
            roundUp = Int(dVal) + 1
        Else
            roundUp = Int(dVal)
        End If
    End Function
    ''' <summary>
    ''' Returns True and sets Handled only for Enter (carriage return), which stops the control from
    ''' processing that key further; every other key passes through untouched with False.
    ''' </summary>
    Public Function checkKeyPRess(ByRef e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        checkKeyPRess = False
        If e.KeyChar = ControlChars.CR Then
            checkKeyPRess = True
            e.Handled = True
        End If
    End Function
    ''' <summary>
    ''' The mark text is escaped and quoted, and the number goes through Val, so 3 matches MarkNo 3
    ''' while empty or non-numeric text looks for MarkNo 0.
    ''' </summary>
    Public Function getKeyPlanLabel(ByVal strXY As String, ByVal strMark As String) As String
        Dim strSQL As String
        Dim strText As String
        strSQL = "SELECT MarkLabel FROM Tm_KeyplanLabel WHERE Mark = '" & escapeSQL(strXY) _
            & "' AND MarkNo = " & Val(strMark) & ";"
        strText = execSQLScalar(strSQL)
        getKeyPlanLabel = strText
    End Function
    ''' <summary>
    ''' Counts bytes in Shift_JIS; empty input returns 0 without touching the encoding. Example:
    ''' three half-width letters give 3, and two full-width kana give 4.
    ''' </summary>
    Public Function LenB(ByVal stTarget As String) As Integer
        '   半角：１バイト
        '   全角：２バイト
        LenB = 0
        If stTarget <> "" Then
            LenB = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
        End If
    End Function
    ''' <summary>
    ''' Returns Val's Double boxed as Object; DBNull and empty text give 0, and Val reads only up to
    ''' the first character it cannot use, with a period as decimal mark in every culture: 12.5kN
    ''' gives 12.5 and abc gives 0.
    ''' </summary>
    Public Function ValEx(ByVal objVal As Object) As Object
        ValEx = Val(chkNull(objVal))
    End Function
    ''' <summary>
    ''' Only the empty string maps to 0; any other text goes to Double.Parse with the current
    ''' culture, so non-numeric text throws FormatException. calcFloorSlab passes a Double here,
    ''' which is converted to text and parsed back.
    ''' </summary>
    Public Function Valdbl(ByVal strVal As String) As Object
        If strVal = "" Then
            Valdbl = 0.0#
        Else
            Valdbl = Double.Parse(strVal)
        End If
    End Function
    ''' <summary>
    ''' Has no empty-string branch: unlike Valdbl, an empty string throws FormatException, and so
    ''' does text with a fraction such as 1.5.
    ''' </summary>
    Public Function Valint(ByVal strVal As String) As Object
        Valint = Integer.Parse(strVal)
    End Function
    ''' <summary>
    ''' Adds a leading D unless one is already there: 19 gives D19, D19 stays D19, and empty stays
    ''' empty. The test is case-sensitive, so d19 becomes Dd19.
    ''' </summary>
    Public Function addPrefixD(ByVal strDiameter As String) As String
        addPrefixD = ""
        If strDiameter <> "" Then
            If strDiameter.Substring(0, 1) <> "D" Then
                addPrefixD = "D" & strDiameter
            Else
                addPrefixD = strDiameter
            End If
        End If
    End Function
    ''' <summary>
    ''' nNCType 1, the code getNCModelValueFromMasterList sets for the 角形鋼管 classification, has
    ''' images for 4, 8 and 12 bases; nNCType 2 only for 4 and 8. Every other combination returns
    ''' Nothing, so callers must allow for no image.
    ''' </summary>
    Public Function getCalreLinModelImage(ByVal nBaseNumber As Integer, ByVal nNCType As Integer) As Image
        Dim img As Image = Nothing
        If nNCType = 1 Then
            Select Case nBaseNumber
                Case 4
                    img = My.Resources.Resources.ncp_4
                Case 8
                    img = My.Resources.Resources.ncp_8
                Case 12
                    img = My.Resources.Resources.ncp_12
            End Select
        ElseIf nNCType = 2 Then
            Select Case nBaseNumber
                Case 4
                    img = My.Resources.Resources.ncp_4r
                Case 8
                    img = My.Resources.Resources.ncp_8r
            End Select
        End If
        getCalreLinModelImage = img
    End Function
    ''' <summary>
    ''' 4 gives one image and every other value, including 8, 12 and 0, gives the other. No return
    ''' type is declared, so the result is typed Object.
    ''' </summary>
    Public Function getPillarImage(ByVal intNCType As Integer)
        Dim img As Image = Nothing
        Select Case intNCType
            Case 4
                img = My.Resources.Resources.Pillar4
            Case Else
                img = My.Resources.Resources.Pillar8
        End Select
        getPillarImage = img
    End Function
    ''' <summary>
    ''' Does nothing for Nothing. For a COM object, force True calls FinalReleaseComObject, which
    ''' drops the runtime wrapper's count to zero, and force False calls ReleaseComObject, which
    ''' lowers it by one; other objects are not released. The Finally sets the caller's variable to
    ''' Nothing in every case, even when the release throws, and that exception still reaches the
    ''' caller.
    ''' </summary>
    Public Sub MRComObject(Of T As Class)(ByRef objCom As T, _
                          Optional ByVal force As Boolean = True)
        '-----------------------------------------------------------------------
        ' 機能     : 指定されたCOMオブジェクトをメモリから解放します。
        ' 引数     : objCom - 処理対象のCOM
        '            force - COMのカウンタに無関係に解放するときTrue.カウンタを1デクリメントするときFalse
        '-----------------------------------------------------------------------
        '解放するオブジェクトに何も割り当てられていない場合
        If objCom Is Nothing Then
            Exit Sub
        End If

        Try
            'COMオブジェクトの場合
            If System.Runtime.InteropServices.Marshal.IsComObject(objCom) Then
                'オブジェクトを解放する
                If force Then
                    'カウンタに関係なく確実に解放する
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(objCom)
                Else
                    '参照のカウンタを1減らす
                    Dim result As Integer = _
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
                End If
            End If
        Finally
            '参照を外す
            objCom = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Class table for Fc 21, chosen by getRCcolumnFixLength: base count (4, or 8 and 12 together),
    ''' then bar size, then bolt size give 2, 1 or −1, and any combination not listed, or listed
    ''' with an empty arm, keeps the starting 0. The size parameters are Integers compared with text
    ''' labels; under Option Strict Off the text converts to a number, so 16 matches "16". Example:
    ''' base 4, bar 16, bolt 36 gives 1.
    ''' </summary>
    Private Function getResultcolumnLength21(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nCaseOutSide As Integer = 0
        getResultcolumnLength21 = nCaseOutSide
        Select Case nBaseNumber
            Case 4
                ' Base 4 covers bars 16 to 29; bar 32 is not listed and gives 0.
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            ' Bolt sizes 64 and 72 have empty arms for base 4, so they keep 0 and
                            ' fail chkRCcolumnFixLength whether or not hooks are present.
                            Case "64"
                            Case "72"
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                            Case "72"
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = -1
                            Case "42"
                                nCaseOutSide = -1
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                            Case "72"
                        End Select
                End Select
            ' Bases 8 and 12 share one table; it starts at bar 19 and adds bar 32, so bar 16 with
            ' these bases gives 0.
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            ' Bolts 24 and 27 have empty arms for bases 8 and 12 and keep 0.
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                End Select
        End Select
        ' chkRCcolumnFixLength accepts 1 with or without hooks, 2 only with hooks, and never 0 or
        ' −1.
        getResultcolumnLength21 = nCaseOutSide
    End Function
    ''' <summary>
    ''' Same layout as the Fc 21 table; the differences lie in single cells, for example base 8 or
    ''' 12 with bar 25 and bolt 42 gives 1 here but 2 at Fc 21, and base 4 with bar 25 and bolt 56
    ''' gives 1 here but 2 at Fc 21.
    ''' </summary>
    Private Function getResultcolumnLength24(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nCaseOutSide As Integer = 0
        getResultcolumnLength24 = nCaseOutSide
        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = -1
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                            Case "72"
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                End Select
        End Select
        getResultcolumnLength24 = nCaseOutSide
    End Function
    ''' <summary>
    ''' Same layout; compared with Fc 24, base 4 with bar 19 accepts bolts 24 and 27 as 2 instead of
    ''' −1, and base 8 or 12 with bar 22 and bolt 36 gives 1 instead of 2.
    ''' </summary>
    Private Function getResultcolumnLength27(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nCaseOutSide As Integer = 0
        getResultcolumnLength27 = nCaseOutSide
        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = -1
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                            Case "72"
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                End Select
        End Select
        getResultcolumnLength27 = nCaseOutSide
    End Function
    ''' <summary>
    ''' Same layout; here base 8 or 12 with bar 19 and bolt 30 gives 1 (2 at Fc 27), and bar 29 with
    ''' bolt 30 gives 2 (−1 at Fc 27).
    ''' </summary>
    Private Function getResultcolumnLength30(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nCaseOutSide As Integer = 0
        getResultcolumnLength30 = nCaseOutSide
        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = -1
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                            Case "72"
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 1
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                End Select
        End Select
        getResultcolumnLength30 = nCaseOutSide
    End Function
    ''' <summary>
    ''' Same layout; base 4 with bar 16 and bolt 30 gives 1 (2 at Fc 30), and base 4 with bar 25 and
    ''' bolt 30 gives 2 (−1 at Fc 30).
    ''' </summary>
    Private Function getResultcolumnLength33(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nCaseOutSide As Integer = 0
        getResultcolumnLength33 = nCaseOutSide
        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 1
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = -1
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                            Case "72"
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 1
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                End Select
        End Select
        getResultcolumnLength33 = nCaseOutSide
    End Function
    ''' <summary>
    ''' Same layout; base 4 with bar 29 and bolt 36 gives 2 (−1 at Fc 33), base 4 with bar 25 and
    ''' bolt 48 gives 1 (2 at Fc 33), and base 8 or 12 with bar 32 and bolt 30 gives 2 (−1 at Fc
    ''' 33).
    ''' </summary>
    Private Function getResultcolumnLength36(ByVal nBaseNumber As Integer, ByVal strReinforcementRadius As Integer, ByVal strNCBoltSize As Integer) As Integer
        Dim nCaseOutSide As Integer = 0
        getResultcolumnLength36 = nCaseOutSide
        Select Case nBaseNumber
            Case 4
                Select Case strReinforcementRadius
                    Case "16"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 1
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = 2
                            Case "27"
                                nCaseOutSide = 2
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                            Case "72"
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                                nCaseOutSide = -1
                            Case "27"
                                nCaseOutSide = -1
                            Case "30"
                                nCaseOutSide = -1
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 2
                            Case "64"
                            Case "72"
                        End Select
                End Select
            Case 8, 12
                Select Case strReinforcementRadius
                    Case "19"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 1
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "22"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "25"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 1
                            Case "42"
                                nCaseOutSide = 1
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "29"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 1
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                    Case "32"
                        Select Case strNCBoltSize
                            Case "24"
                            Case "27"
                            Case "30"
                                nCaseOutSide = 2
                            Case "36"
                                nCaseOutSide = 2
                            Case "42"
                                nCaseOutSide = 2
                            Case "48"
                                nCaseOutSide = 2
                            Case "56"
                                nCaseOutSide = 1
                            Case "64"
                                nCaseOutSide = 1
                            Case "72"
                                nCaseOutSide = 1
                        End Select
                End Select
        End Select
        getResultcolumnLength36 = nCaseOutSide
    End Function

    ''' <summary>
    ''' Dispatches on Fc by exact comparison, so 24 or 24.0 selects a table but 24.5 does not;
    ''' m_nHookNum is not read here. An Fc outside 21 to 36 in steps of 3 returns −1 and, unless
    ''' bShowError is False, shows a message box listing the accepted values.
    ''' </summary>
    Public Function getRCcolumnFixLength(ByVal dFcValue As Double, ByVal m_nHookNum As Integer, _
                        ByVal nBaseNumber As Integer, _
                        ByVal strReinforcementRadius As Integer, _
                        ByVal strNCBoltSize As Integer, _
                        Optional ByVal bShowError As Boolean = True) As Integer

        Dim nCaseOutSide As Integer = 0
        Select Case dFcValue
            Case 21
                nCaseOutSide = getResultcolumnLength21(nBaseNumber, strReinforcementRadius, strNCBoltSize)
            Case 24
                nCaseOutSide = getResultcolumnLength24(nBaseNumber, strReinforcementRadius, strNCBoltSize)
            Case 27
                nCaseOutSide = getResultcolumnLength27(nBaseNumber, strReinforcementRadius, strNCBoltSize)
            Case 30
                nCaseOutSide = getResultcolumnLength30(nBaseNumber, strReinforcementRadius, strNCBoltSize)
            Case 33
                nCaseOutSide = getResultcolumnLength33(nBaseNumber, strReinforcementRadius, strNCBoltSize)
            Case 36
                nCaseOutSide = getResultcolumnLength36(nBaseNumber, strReinforcementRadius, strNCBoltSize)
            Case Else
                nCaseOutSide = -1
                If bShowError = True Then
                    MsgBox("このFc(" + dFcValue.ToString + ")の値では定着長が計算できません。21,24,27,30,33,36を指定して下さい。")
                End If
        End Select
        getRCcolumnFixLength = nCaseOutSide
    End Function

    ''' <summary>
    ''' With hooks (m_nHookNum above 0) any positive class, 1 or 2, passes; without hooks only 1
    ''' passes. Example: Fc 21, base 4, bar 19, bolt 30 gives 2, so it passes with hooks and fails
    ''' without. An unsupported Fc gives −1, fails both ways, and shows the message box, since the
    ''' default bShowError is used.
    ''' </summary>
    Public Function chkRCcolumnFixLength(ByVal dFcValue As Double, ByVal m_nHookNum As Integer, _
                        ByVal nBaseNumber As Integer, _
                        ByVal strReinforcementRadius As Integer, _
                        ByVal strNCBoltSize As Integer) As Boolean
        Dim nCaseOutSide As Integer
        chkRCcolumnFixLength = True

        nCaseOutSide = getRCcolumnFixLength(dFcValue, m_nHookNum, nBaseNumber, strReinforcementRadius, strNCBoltSize)
        If m_nHookNum > 0 Then
            If nCaseOutSide > 0 Then
                chkRCcolumnFixLength = True
            Else
                chkRCcolumnFixLength = False
            End If
        Else
            If nCaseOutSide = 1 Then
                chkRCcolumnFixLength = True
            Else
                chkRCcolumnFixLength = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Loads the first matching row of T_CalreLinMasterListP into the shared m_pNCModel; when no
    ''' row matches, m_pNCModel keeps whatever it held before. D, d1 and d2 are multiplied by 10 and
    ''' stored as text with two decimals and thousands separators, Ty and Tu are scaled by
    ''' m_Env.dSIValue, and t and tm1 by 10 as numbers. Columns used in a multiplication must hold
    ''' numbers, since an empty string cannot be converted.
    ''' </summary>
    Public Sub getNCModelValueFromMasterList(ByVal strCalreLinModel As String)
        Dim dt As DataTable = Nothing
        Dim strSQL As String

        strSQL = "SELECT * FROM T_CalreLinMasterListP WHERE CalreLinModel = '" _
                        & escapeSQL(strCalreLinModel) & "' ;"
        Call getDataTable(dt, gDefine.m_da, "t_MasterList", strSQL)
        If dt.Rows.Count > 0 Then
            ' Example: a D of 30 is stored as 300.00 and 123.4 as 1,234.00; calcFloorSlab reads
            ' strDValue back through Valdbl and CDbl, both of which accept the separator.
            m_pNCModel.strDValue = Format(getDtString(dt, "D") * 10, "#,##0.00")
            m_pNCModel.strd1Value = Format(getDtString(dt, "d1") * 10, "#,##0.00")
            m_pNCModel.strd2Value = Format(getDtString(dt, "d2") * 10, "#,##0.00")
            m_pNCModel.strTyValue = Format(getDtString(dt, "Ty") * m_Env.dSIValue, "#,##0.00")
            m_pNCModel.strTuValue = Format(getDtString(dt, "Tu") * m_Env.dSIValue, "#,##0.00")
            m_pNCModel.dThick = getDtDouble(dt, "t") * 10.0#
            m_pNCModel.dTm1 = getDtDouble(dt, "tm1") * 10.0#
            m_pNCModel.nBaseNumber = getDtInteger(dt, "CalreLinNumber")
            ' nNCType 1 means the classification is exactly "角形鋼管"; every other text gives 2.
            ' getCalreLinModelImage uses the same codes.
            m_pNCModel.nNCType = IIf(getDtString(dt, "PillarClassification") = "角形鋼管", 1, 2)
            m_pNCModel.dValueF_mm = 490.0# ' 規準にはない場合でも値が必要なのでとりあえずセット
            m_pNCModel.dCoverConcrete = 50.0#
            ' Relies on strNCBoltSize being set first, as setCalreLinModelValue does: bolt 72
            ' gives 55 and every other size 50.
            m_pNCModel.dDepthGrout = IIf(Val(m_pNCModel.strNCBoltSize) = 72, 55, 50)
        End If
    End Sub
    ''' <summary>
    ''' Builds one INSERT from two strings grown side by side, column names in strFirstSQL and
    ''' values in strSecondSQL; only the first pair has no leading comma, so a new column must be
    ''' added to both strings at the same point or the lists fall out of step. XMark and YMark are
    ''' sent only when the shared grid numbers are positive, and PillarMaterial and Remarks only
    ''' when non-empty, leaving those columns to the table's defaults. The flags, CorT text and
    ''' empty ColumnGroup are fixed literals for every new row.
    ''' </summary>
    Public Sub InsertDBPillarListByID(ByVal nManagementID As Integer)
        Dim strFirstSQL As String
        Dim strSecondSQL As String
        strFirstSQL = "INSERT INTO [Tm_PillarList] ("
        strSecondSQL = " VALUES ("

        strFirstSQL = strFirstSQL _
                & "[ManagementID]"
        strSecondSQL = strSecondSQL _
                & nManagementID.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [PillarName]"
        strSecondSQL = strSecondSQL _
                & ", '" & escapeSQL(m_pillar.strColumnMark) & "'"
        If g_intXnum > 0 Then
            strFirstSQL = strFirstSQL _
                    & ", [XMark]"
            strSecondSQL = strSecondSQL _
                    & ", " & g_intXnum.ToString & ""
        End If
        If g_intYnum > 0 Then
            strFirstSQL = strFirstSQL _
                    & ", [YMark]"
            strSecondSQL = strSecondSQL _
                    & ", " & g_intYnum.ToString & ""
        End If
        strFirstSQL = strFirstSQL _
                & ", [PillarModel]"
        strSecondSQL = strSecondSQL _
                & ", '" & escapeSQL(m_pillar.strPillarModel) & "'"
        If m_pillar.strPillarMaterial <> "" Then
            strFirstSQL = strFirstSQL _
                & ", [PillarMaterial]"
            strSecondSQL = strSecondSQL _
                    & ", '" & escapeSQL(m_pillar.strPillarMaterial) & "'"
        End If
        strFirstSQL = strFirstSQL _
                & ", [CalreLinModel]"
        strSecondSQL = strSecondSQL _
                & ", '" & escapeSQL(m_pillar.strCalreLinModel) & "'"
        strFirstSQL = strFirstSQL _
                & ", [GammaCoefficientX]"
        ' Double.ToString follows the current culture, so the decimal mark must be a period for
        ' the statement to read as a number.
        strSecondSQL = strSecondSQL _
                & ", " & m_Env.dGammaCoefficientX.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [GammaCoefficientY]"
        strSecondSQL = strSecondSQL _
                & ", " & m_Env.dGammaCoefficientY.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [Indication]"
        strSecondSQL = strSecondSQL _
                & ", True"
        If m_pillar.strRemarks <> "" Then
            strFirstSQL = strFirstSQL _
                    & ", [Remarks]"
            strSecondSQL = strSecondSQL _
                    & ", '" & escapeSQL(m_pillar.strRemarks) & "'"
        End If
        strFirstSQL = strFirstSQL _
                & ", [HowtoInput]"
        strSecondSQL = strSecondSQL _
                & ", False"
        strFirstSQL = strFirstSQL _
                & ", [AutoCalc]"
        strSecondSQL = strSecondSQL _
                & ", True"
        strFirstSQL = strFirstSQL _
                & ", [Select]"
        strSecondSQL = strSecondSQL _
                & ", False"
        strFirstSQL = strFirstSQL _
                & ", [AutoHaikin]"
        strSecondSQL = strSecondSQL _
                & ", 1"
        strFirstSQL = strFirstSQL _
                & ", [AutoInput]"
        strSecondSQL = strSecondSQL _
                & ", True"
        strFirstSQL = strFirstSQL _
                & ", [TadanCalc]"
        strSecondSQL = strSecondSQL _
                & ", False"
        strFirstSQL = strFirstSQL _
                & ", [ColumnLoc]"
        ' ColumnLoc is written as the text that m_strColumnLoc holds at index nColumnLoc, not as
        ' the index itself.
        strSecondSQL = strSecondSQL _
                & ", '" & m_strColumnLoc(m_pillar.nColumnLoc) & "'"
        strFirstSQL = strFirstSQL _
                & ", [CorT]"
        strSecondSQL = strSecondSQL _
                & ", '不能'"
        strFirstSQL = strFirstSQL _
                & ", [ReinforcementRadius]"
        ' ReinforcementRadius, HoopRadius and HoopPitch are text fields sent without quotes, so
        ' they must hold numeric text; selectDBCombination resets them to 0.
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.strReinforcementRadius & ""
        strFirstSQL = strFirstSQL _
                & ", [ReinforcementNumberX]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nReinMainNumX.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [ReinforcementNumberY]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nReinMainNumY.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [ReinforcementMaterial]"
        strSecondSQL = strSecondSQL _
                & ", '" & escapeSQL(m_pillar.strReinforcementMaterial) & "'"
        strFirstSQL = strFirstSQL _
                & ", [HoopRadius]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.strHoopRadius & ""
        strFirstSQL = strFirstSQL _
                & ", [HoopNumberX]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nHoopNumberX.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [HoopNumberY]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nHoopNumberY.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [HoopMaterial]"
        strSecondSQL = strSecondSQL _
                & ", '" & escapeSQL(m_pillar.strHoopMaterial) & "'"
        strFirstSQL = strFirstSQL _
                & ", [HoopPitch]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.strHoopPitch & ""
        strFirstSQL = strFirstSQL _
                & ", [HookNum]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nHookNum.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [BaseStirDiameter]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nBaseStirDiameter.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [BaseStirMaterial]"
        strSecondSQL = strSecondSQL _
                & ", '" & escapeSQL(m_pillar.strBaseStirMaterial) & "'"
        strFirstSQL = strFirstSQL _
                & ", [BaseStirNum]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nBaseStirNum.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [BaseStirPitch]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nBaseStirPitch.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [FootingbeamRadius]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nFootingbeamRadius.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [FootingbeamMaterial]"
        strSecondSQL = strSecondSQL _
                & ",'" & escapeSQL(m_pillar.strFootingbeamMaterial) & "'"
        strFirstSQL = strFirstSQL _
                & ", [FootingbeamNum]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.nFootingbeamNum.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [RCPillarSize]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.dPillarSize.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [RCPillarMinimumSize]"
        strSecondSQL = strSecondSQL _
                & ", " & m_pillar.dPillarMinimumSize.ToString & ""
        strFirstSQL = strFirstSQL _
                & ", [RCPillarInterval]"
        strSecondSQL = strSecondSQL _
                & ", 0"
        strFirstSQL = strFirstSQL _
                & ", [AutoCalc2]"
        strSecondSQL = strSecondSQL _
                & ", True"
        strFirstSQL = strFirstSQL _
                & ", [caseHandbook]"
        strSecondSQL = strSecondSQL _
                & ", 1"
        strFirstSQL = strFirstSQL _
                & ", [caseHandbookBase]"
        strSecondSQL = strSecondSQL _
                & ", 1"
        strFirstSQL = strFirstSQL _
                & ", [NCResult]"
        strSecondSQL = strSecondSQL _
                & ", '" & m_strListNCResult & "'"
        strFirstSQL = strFirstSQL _
                & ", [RCResult]"
        ' RCResult is combined from the anchor and stress results by getCompoundRCResult according
        ' to m_nHybrid.
        strSecondSQL = strSecondSQL _
                & ", '" & getCompoundRCResult() & "'"

        strFirstSQL = strFirstSQL _
                & ", [ColumnGroup]"
        strSecondSQL = strSecondSQL _
                & ", ''"
        strFirstSQL = strFirstSQL & ")"
        strSecondSQL = strSecondSQL & ")"
        ' The column list and value list join into one statement that runs once through execSQL.
        execSQL(strFirstSQL & strSecondSQL)
    End Sub
    ''' <summary>
    ''' Resets the bar, hoop, stirrup and footing-beam fields of m_pillar (counts 2, sizes 0, empty
    ''' materials) and m_pNCModel.nBaseNumber to 0 before anything else, so a CorT of 0 or a failed
    ''' lookup leaves those defaults behind. Otherwise the first row of T_StandardCombinationP for
    ''' the model supplies them: nColumnCorT 1 reads the Comp columns and any other non-zero value
    ''' the Pull columns. When no row matches, a note naming the grid numbers is appended to
    ''' g_strResultString and to the pillar remarks instead.
    ''' </summary>
    Public Sub selectDBCombination()
        Dim strSQL As String = ""
        Dim bFound As Boolean
        Dim dt As DataTable = Nothing
        Dim Reincorner(3) As Integer
        '初期化
        m_pillar.strReinforcementRadius = "0"
        m_pillar.nReinMainNumX = 2
        m_pillar.nReinMainNumY = 2
        m_pillar.strReinforcementMaterial = ""
        m_pillar.strHoopRadius = "0"
        m_pillar.nHoopNumberX = 2
        m_pillar.nHoopNumberY = 2
        m_pillar.strHoopMaterial = ""
        m_pillar.strHoopPitch = "0"
        m_pillar.nFootingbeamRadius = 0
        m_pillar.strFootingbeamMaterial = ""
        m_pillar.nFootingbeamNum = 0
        m_pillar.nBaseStirDiameter = 0
        m_pillar.strBaseStirMaterial = ""
        m_pillar.nBaseStirNum = 0
        m_pillar.nBaseStirPitch = 0
        m_pillar.dPillarSize = 0.0#
        m_pillar.dPillarMinimumSize = 0.0#
        m_pNCModel.nBaseNumber = 0
        m_pillar.nHookNum = 0

        ' A CorT of 0 ends here with the defaults above in place and no query run.
        If m_pillar.nColumnCorT = 0 Then Exit Sub
        bFound = False
        strSQL = "SELECT * FROM T_StandardCombinationP WHERE CalreLinModel = '" & escapeSQL(m_pillar.strCalreLinModel) & "';"
        Call getDataTable(dt, gDefine.m_da, "t_Combination", strSQL)
        If dt.Rows.Count > 0 Then
            bFound = True
        End If
        If bFound Then
            If m_pillar.nColumnCorT = 1 Then 'C
                m_pillar.strReinforcementRadius = getDtString(dt, "ReinforcementCompRadius")
                m_pillar.strReinforcementMaterial = getDtString(dt, "ReinforcementCompMaterial")
                Reincorner(0) = getDtInteger(dt, "ReinforcementCompNumInside")
                Reincorner(1) = getDtInteger(dt, "ReinforcementCompNumSide")
                Reincorner(2) = getDtInteger(dt, "ReinforcementCompNumCorner")
            Else 'T
                m_pillar.strReinforcementRadius = getDtString(dt, "ReinforcementPullRadius")
                m_pillar.strReinforcementMaterial = getDtString(dt, "ReinforcementPullMaterial")
                Reincorner(0) = getDtInteger(dt, "ReinforcementPullNumInside")
                Reincorner(1) = getDtInteger(dt, "ReinforcementPullNumSide")
                Reincorner(2) = getDtInteger(dt, "ReinforcementPullNumCorner")
            End If
            ' The count is picked by nColumnLoc, and (n + 4)/4 gives bars per side, the inverse of
            ' getReinMainName's (X + Y)·2 − 4: 12 bars give 4 per side, and 4 per side gives 12
            ' back. The Integer assignment rounds half to even, so 6 gives 2.5 and then 2.
            ' nColumnLoc 3 reads the slot never filled, 0, and gives 1; values above 3 are out of
            ' the array's range and throw.
            m_pillar.nReinMainNumX = (Reincorner(m_pillar.nColumnLoc) + 4) / 4
            m_pillar.nReinMainNumY = (Reincorner(m_pillar.nColumnLoc) + 4) / 4
            ' The base number comes from this row, overwriting whatever
            ' getNCModelValueFromMasterList stored.
            m_pNCModel.nBaseNumber = getDtDouble(dt, "CalreLinNumber")
            If m_pillar.nColumnCorT = 1 Then 'C
                m_pillar.strHoopRadius = getDtString(dt, "HoopRadiusComp")
                m_pillar.strHoopMaterial = getDtString(dt, "HoopMaterialComp")
                m_pillar.nHoopNumberX = getDtInteger(dt, "HoopNumberXComp")
                m_pillar.nHoopNumberY = getDtInteger(dt, "HoopNumberYComp")
                m_pillar.strHoopPitch = getDtString(dt, "HoopPitchComp")
                m_pillar.dPillarSize = getDtDouble(dt, "RCCompPillarSize")
            Else 'T
                m_pillar.strHoopRadius = getDtString(dt, "HoopRadiusPull")
                m_pillar.strHoopMaterial = getDtString(dt, "HoopMaterialPull")
                m_pillar.nHoopNumberX = getDtInteger(dt, "HoopNumberXPull")
                m_pillar.nHoopNumberY = getDtInteger(dt, "HoopNumberYPull")
                m_pillar.strHoopPitch = getDtString(dt, "HoopPitchPull")
                m_pillar.dPillarSize = getDtDouble(dt, "RCPullPillarSize")
                ' Only the Pull side with a 12-bolt base gets hooks, one per bar on a side; every
                ' other case sets 0.
                If m_pNCModel.nBaseNumber = 12 Then
                    m_pillar.nHookNum = m_pillar.nReinMainNumX
                Else
                    m_pillar.nHookNum = 0
                End If
            End If
            m_pillar.dPillarMinimumSize = getDtDouble(dt, "RCPillarMinimumSize")
            m_pillar.nBaseStirDiameter = getDtDouble(dt, "MainBeamStalapRadius")
            m_pillar.strBaseStirMaterial = getDtString(dt, "MainBeamStalapMaterial")
            m_pillar.nBaseStirNum = getDtInteger(dt, "MainBeamStalapNum")
            m_pillar.nBaseStirPitch = getDtInteger(dt, "MainBeamStalapPitch")
            m_pillar.nFootingbeamRadius = getDtInteger(dt, "FootingbeamRadius")
            m_pillar.strFootingbeamMaterial = getDtString(dt, "FootingbeamMaterial")
            m_pillar.nFootingbeamNum = getDtInteger(dt, "FootingbeamNum")
        Else
            g_strResultString = g_strResultString & vbCrLf _
            & "X:" & g_intXnum.ToString & ",Y:" & g_intYnum.ToString & " の柱型の情報が取得できません。応力のみｲﾝﾎﾟｰﾄします。"
            ' A line break separates the note from remarks already present, so earlier remarks are
            ' kept.
            If m_pillar.strRemarks <> "" Then
                m_pillar.strRemarks = m_pillar.strRemarks & vbCrLf
            End If
            m_pillar.strRemarks = m_pillar.strRemarks _
                & "柱型の情報が取得できません。応力のみｲﾝﾎﾟｰﾄします。"
        End If
    End Sub

    ''' <summary>
    ''' With m_nHybrid 1, both results empty gives an empty string, both OK gives OK, and any other
    ''' mix, such as OK with an empty stress result, gives NG. With m_nHybrid 2 the stress result is
    ''' returned as it is, and any other m_nHybrid gives NG.
    ''' </summary>
    Public Function getCompoundRCResult() As String
        getCompoundRCResult = "NG"
        Select Case m_nHybrid
            Case 1
                If m_strListRCAnchorResult = "" And m_strListRCStressResult = "" Then
                    getCompoundRCResult = ""
                End If
                If m_strListRCAnchorResult = "OK" And m_strListRCStressResult = "OK" Then
                    getCompoundRCResult = "OK"
                End If
            Case 2
                getCompoundRCResult = m_strListRCStressResult
        End Select
    End Function

    ''' <summary>
    ''' Returns only the UPDATE and SET part; updateDBPillarByID and updateDBPillarbyColumnGroup
    ''' append the WHERE clause. Each nCase from 1 to 8 writes one group of columns from m_pillar or
    ''' m_Env, and any other value leaves nothing after SET. Unlike InsertDBPillarListByID, cases 3
    ''' and 4 send counts and sizes inside quotes, and case 1 writes XMark and YMark from the text
    ''' fields strXMark and strYMark.
    ''' </summary>
    Public Function updateDBPillarSQL(ByVal nCase As Integer) As String
        Dim strSQL As String
        strSQL = "UPDATE [Tm_PillarList] SET "
        ' strSQLは構造体に書いてあるデータの個別更新用SQL文
        Select Case nCase
            Case 1
                strSQL = strSQL _
                        & "  [PillarName] = '" & escapeSQL(m_pillar.strColumnMark) & "' "
                strSQL = strSQL _
                        & ", [XMark] = '" & escapeSQL(m_pillar.strXMark) & "' "
                strSQL = strSQL _
                        & ", [YMark] = '" & escapeSQL(m_pillar.strYMark) & "' "
                strSQL = strSQL _
                        & ", [Remarks] = '" & escapeSQL(m_pillar.strRemarks) & "' "
            Case 2
                strSQL = strSQL _
                        & "  [PillarModel] = '" & escapeSQL(m_pillar.strPillarModel) & "' "
                strSQL = strSQL _
                        & ", [PillarMaterial] = '" & escapeSQL(m_pillar.strPillarMaterial) & "' "
                strSQL = strSQL _
                        & ", [CalreLinModel] = '" & escapeSQL(m_pillar.strCalreLinModel) & "' "
            Case 3
                strSQL = strSQL _
                        & "  [ColumnLoc] = '" & m_strColumnLoc(m_pillar.nColumnLoc) & "' "
                strSQL = strSQL _
                    & ", [ReinforcementRadius] = '" & escapeSQL(m_pillar.strReinforcementRadius) & "' "
                strSQL = strSQL _
                        & ", [ReinforcementMaterial] = '" & escapeSQL(m_pillar.strReinforcementMaterial) & "' "
                strSQL = strSQL _
                        & ", [ReinforcementNumberX] = '" & m_pillar.nReinMainNumX.ToString & "' "
                strSQL = strSQL _
                        & ", [ReinforcementNumberY] = '" & m_pillar.nReinMainNumY.ToString & "' "
                strSQL = strSQL _
                    & ", [HoopRadius] = '" & escapeSQL(m_pillar.strHoopRadius) & "' "
                strSQL = strSQL _
                        & ", [HoopMaterial] = '" & escapeSQL(m_pillar.strHoopMaterial) & "' "
                strSQL = strSQL _
                        & ", [HoopNumberX] = '" & m_pillar.nHoopNumberX.ToString & "' "
                strSQL = strSQL _
                        & ", [HoopNumberY] = '" & m_pillar.nHoopNumberY.ToString & "' "
                strSQL = strSQL _
                    & ", [HoopPitch] = '" & escapeSQL(m_pillar.strHoopPitch) & "' "
                strSQL = strSQL _
                        & ", [HookNum] = '" & m_pillar.nHookNum.ToString & "' "
                strSQL = strSQL _
                        & ", [RCPillarSize] = '" & m_pillar.dPillarSize.ToString & "' "
                strSQL = strSQL _
                    & ", [RCPillarMinimumSize] = '" & m_pillar.dPillarMinimumSize.ToString & "' "
                strSQL = strSQL _
                        & ", [caseHandbook] ='" & m_pillar.nCaseHandbook.ToString & "' "
            Case 4
                strSQL = strSQL _
                    & "  [BaseStirDiameter] = '" & m_pillar.nBaseStirDiameter.ToString & "' "
                strSQL = strSQL _
                        & ", [BaseStirMaterial] = '" & escapeSQL(m_pillar.strBaseStirMaterial) & "' "
                strSQL = strSQL _
                        & ", [BaseStirNum] = '" & m_pillar.nBaseStirNum.ToString & "' "
                strSQL = strSQL _
                    & ", [BaseStirPitch] = '" & m_pillar.nBaseStirPitch.ToString & "' "
                strSQL = strSQL _
                        & ", [caseHandbookBase] ='" & m_pillar.nCaseHandbookBase.ToString & "' "
                strSQL = strSQL _
                    & ", [FootingbeamRadius] = '" & m_pillar.nFootingbeamRadius.ToString & "' "
                strSQL = strSQL _
                        & ", [FootingbeamMaterial] = '" & escapeSQL(m_pillar.strFootingbeamMaterial) & "' "
                strSQL = strSQL _
                        & ", [FootingbeamNum] = '" & m_pillar.nFootingbeamNum.ToString & "' "
            Case 5
                strSQL = strSQL _
                    & "  [CorT] = '" & m_strColumnCorT(m_pillar.nColumnCorT) & "' "
            Case 6
                strSQL = strSQL _
                    & "  [GammaCoefficientX] = " & m_Env.dGammaCoefficientX.ToString & " "
                strSQL = strSQL _
                        & ", [GammaCoefficientY] = " & m_Env.dGammaCoefficientY.ToString & " "
            Case 7
                strSQL = strSQL _
                        & "  [NCResult] = '" & m_strListNCResult & "' "
                ' With m_nHybrid 2 this writes the same text getCompoundRCResult would return; for
                ' any value other than 1 or 2, RCResult is left as it was.
                Select Case m_nHybrid
                    Case 1
                        strSQL = strSQL _
                            & ", [RCResult] = '" & getCompoundRCResult() & "' "
                    Case 2
                        strSQL = strSQL _
                            & ", [RCResult] = '" & m_strListRCStressResult & "' "
                End Select
            ' Used with updateDBPillarbyColumnGroup, this overwrites the column the WHERE clause
            ' matched, so every row of the old group moves to m_pillar.strColumnGroup.
            Case 8
                strSQL = strSQL _
                            & "  [ColumnGroup] = '" & escapeSQL(m_pillar.strColumnGroup) & "' "
        End Select
        updateDBPillarSQL = strSQL
    End Function
    ''' <summary>
    ''' Applies one column group from updateDBPillarSQL to the single row with that ManagementID.
    ''' </summary>
    Public Sub updateDBPillarByID(ByVal nManagementID As Integer, ByVal nCase As Integer)
        Dim strSQL As String
        strSQL = ""
        strSQL = updateDBPillarSQL(nCase)
        strSQL = strSQL _
                & "  WHERE [ManagementID] = " & nManagementID.ToString
        execSQL(strSQL)

    End Sub
    ''' <summary>
    ''' Applies the same column group to every row sharing strColumnGroup; an empty group name
    ''' matches every row whose ColumnGroup is empty, which is what InsertDBPillarListByID writes.
    ''' </summary>
    Public Sub updateDBPillarbyColumnGroup(ByVal strColumnGroup As String, ByVal nCase As Integer)
        Dim strSQL As String
        strSQL = ""
        strSQL = updateDBPillarSQL(nCase)
        strSQL = strSQL _
               & "  WHERE [ColumnGroup] = '" & escapeSQL(strColumnGroup) & "'"
        execSQL(strSQL)
    End Sub
    ''' <summary>
    ''' The total bar count is (X + Y)·2 − 4, each corner counted once, and the arithmetic binds
    ''' before &amp;, so X 4, Y 4 and size 22 give 12-D22 followed by the material in brackets. An
    ''' empty material returns an empty string.
    ''' </summary>
    Public Function getReinMainName()
        getReinMainName = (m_pillar.nReinMainNumX + m_pillar.nReinMainNumY) * 2 - 4 _
            & "-D" & m_pillar.strReinforcementRadius
        If m_pillar.strReinforcementMaterial <> "" Then
            getReinMainName = getReinMainName & " (" & m_pillar.strReinforcementMaterial & ")"
        Else
            getReinMainName = ""
        End If
    End Function
    ''' <summary>
    ''' Example: size 13, pitch 100 and a material give D13@100 followed by the material in
    ''' brackets; an empty material returns an empty string.
    ''' </summary>
    Public Function getHoopName()
        getHoopName = "D" & m_pillar.strHoopRadius & "@" & m_pillar.strHoopPitch
        If m_pillar.strHoopMaterial <> "" Then
            getHoopName = getHoopName & " (" & m_pillar.strHoopMaterial & ")"
        Else
            getHoopName = ""
        End If
    End Function
    ' 指定した桁で切り捨てる
    Public Function Trunc(ByVal dValue As Double, ByVal nLoc As Integer)
        ' Cuts toward negative infinity at nLoc decimals: 1.239 with 2 gives 1.23, but −1.231
        ' gives −1.24 because Math.Floor is used. A negative nLoc cuts to tens or hundreds: 1234
        ' with −2 gives 1200.
        Dim dTmp As Double
        Dim nJik As Double
        nJik = 10 ^ nLoc
        dTmp = Math.Floor(dValue * nJik) / nJik
        Trunc = dTmp
    End Function
    Public Sub setComboDropDownListText(ByRef selCombo As ComboBox, ByVal strText As String)
        '-----------------------------------------------------------------------
        ' 機能     : DropDownList形式であらかじめコンボボックスに登録されている値を初期表示します。
        ' 返り値   : なし
        '-----------------------------------------------------------------------
        Dim nIndexLoop As Integer
        ' Items are compared with = through late binding; no match sets SelectedIndex to −1, which
        ' clears the selection.
        Dim nCount As Integer
        Dim nIndex As Integer
        nCount = selCombo.Items.Count
        nIndex = -1
        For nIndexLoop = 0 To nCount - 1
            If selCombo.Items.Item(nIndexLoop) = strText Then
                nIndex = nIndexLoop
                Exit For
            End If
        Next
        ' The shared flag is True only while SelectedIndex is assigned, so a SelectedIndexChanged
        ' handler that runs during that assignment can tell the change came from code.
        m_bSettingComboDropDownList = True
        selCombo.SelectedIndex = nIndex
        m_bSettingComboDropDownList = False
    End Sub

    ''' <summary>
    ''' Splits m_pillar.strPillarModel on a lowercase x; a first part starting with □ takes the
    ''' third part as divisor, any other model the second part, and the ratio is dNCClmSize divided
    ''' by it. The □ branch uses a limit of 28 when nSteelType is 1, otherwise 38.4 or 32.6 by
    ''' material; the other branch uses 54. Example: □300x300x9 with dNCClmSize 300 gives 33.3,
    ''' which fails with steel type 1 and passes as STKR400.
    ''' </summary>
    Public Function isP1Rank(ByVal nSteelType As Integer) As Boolean
        'm_pillarからランク判定をする
        isP1Rank = False
        Dim strTemp As String
        Dim dbPillarModel As String = m_pillar.strPillarModel
        Dim dbPillarMaterial As String = m_pillar.strPillarMaterial
        Dim dbPillarsize As Double = m_pillar.dNCClmSize
        Dim Hairetsu() As String
        Dim nCylinder As Integer
        Dim dSunpou As Double
        Dim DRP As Double
        strTemp = dbPillarModel
        Hairetsu = Split(strTemp, "x")
        ' A model without x leaves the divisor 0, the ratio infinite or NaN, and every limit test
        ' false, so the result is False.
        If UBound(Hairetsu) >= 1 Then
            If Hairetsu(0).Substring(0, 1) = "□" Then
                nCylinder = 0
                dSunpou = CDbl(Hairetsu(2))
            Else
                nCylinder = 1
                dSunpou = CDbl(Hairetsu(1))
            End If
        End If
        DRP = dbPillarsize / dSunpou
        'p1ランクの判定を行う (D/t)
        If nCylinder = 0 Then
            If nSteelType = 1 Then
                If DRP <= 28 Then
                    isP1Rank = True
                End If
            Else
                ' Materials other than the four listed give False in this branch.
                Select Case dbPillarMaterial
                    Case "STKR400", "BCP235"
                        If DRP <= 38.4 Then
                            isP1Rank = True
                        End If
                    Case "STKR490", "BCP325"
                        If DRP <= 32.6 Then
                            isP1Rank = True
                        End If
                End Select
            End If
        Else
            If DRP <= 54 Then
                isP1Rank = True
            End If
        End If
    End Function
    '*********************************************************************************
    '機能：スラブのせん断耐力の確認を行う
    '　　　nCase:1 短期の場合、 nCase:2 長期の場合
    '戻り値：判定結果（True:OK）
    '*********************************************************************************
    Public Function calcFloorSlab(ByVal pFloorSlabInfo As FLOORSLABINFO, ByVal nCase As Integer)
        ' Checks slab shear for nCase 1 with the Short pair and the 2/3 factor, or nCase 2 with
        ' the Ultimate pair and a 0.85 factor when isP1Rank holds, failing when capacity is not
        ' above demand. Demand is |strength| − |capacity| from the record, floored at 0. When
        ' bValidSlab is False a second capacity from allowable stress times slab area joins in and
        ' the smaller one is compared, so that path is never looser. Any other nCase returns True.
        Dim dText As String = ""
        Dim bValid As Boolean
        Dim bP1Rank As Boolean
        Dim dbD As Double
        Dim dbFC As Double
        Dim dbSlabQShort As Double
        Dim dbSlabQLong As Double
        Dim dbQQ As Double
        Dim dbSlabFC As Double
        Dim dbLL As Double
        Dim dbAllowQ As Double
        Dim dbL As Double
        Dim dbArea As Double
        Dim dbSlabAllowQ As Double
        Dim dbMinQ As Double
        bValid = True
        bP1Rank = isP1Rank(pFloorSlabInfo.nSteelType)
        ' dbD = dNCClmSize·(dSb − dThick) + D·dThick. Example: 300, 150 and 9 with D 400 give
        ' 42300 + 3600 = 45900.
        dbD = m_pillar.dNCClmSize * (pFloorSlabInfo.dSb - m_pNCModel.dThick) + Valdbl(m_pNCModel.strDValue) * m_pNCModel.dThick
        dbFC = pFloorSlabInfo.dFC * 1.1 'なぜ1.1するかわからない。係数変更はしない。

        Select Case nCase
            Case 1  '短期の場合
                'スラブ部のせん断強さ cQ = 2/3・Fc・1.1・(Ca-h)U
                dbSlabQShort = 2 / 3 * dbFC * dbD / 1000.0#
                dbQQ = System.Math.Abs(pFloorSlabInfo.dShortShearStrength) - System.Math.Abs(pFloorSlabInfo.dShortShearCapacity)
                If dbQQ < 0 Then dbQQ = 0
                If dbSlabQShort <= dbQQ Then
                    bValid = False
                End If
            Case 2  '長期の場合
                If bP1Rank Then
                    dbSlabQLong = 0.85 * dbFC * dbD / 1000.0#
                Else
                    dbSlabQLong = 2 / 3 * dbFC * dbD / 1000.0#
                End If
                dbQQ = System.Math.Abs(pFloorSlabInfo.dUltimateShearStrength) - System.Math.Abs(pFloorSlabInfo.dUltimateShearCapacity)
                If dbQQ < 0 Then dbQQ = 0
                If dbSlabQLong <= dbQQ Then
                    bValid = False
                End If
        End Select

        If pFloorSlabInfo.bValidSlab = False Then
            '許容せん断応力度 Fc/30 と 0.49+Fc/100 の小さい方の1.5倍
            dbSlabFC = pFloorSlabInfo.dFC / 30
            dbLL = 0.49 + pFloorSlabInfo.dFC / 100
            If dbSlabFC < dbLL Then
                dbAllowQ = dbSlabFC * 1.5
            Else
                dbAllowQ = dbLL * 1.5
            End If
            'スラブ有効幅
            If pFloorSlabInfo.dL1 + pFloorSlabInfo.dL2 > 0 Then
                ' With dL1 500, dL2 500 and D 400 the width is √2·600 ≈ 848.5, the area 150·848.5
                ' ≈ 127279, and the capacity 127279·1.095/1000 ≈ 139.4, below the 807.84 of the
                ' first check, so this value governs.
                dbL = Math.Sqrt(2.0#) * (pFloorSlabInfo.dL1 + pFloorSlabInfo.dL2 - CDbl(m_pNCModel.strDValue))
            Else
                ' dLL is a Double passed through Valdbl, which turns it into text and parses it
                ' back.
                dbL = Valdbl(pFloorSlabInfo.dLL)
            End If
            dbArea = pFloorSlabInfo.dSb * dbL
            dbSlabAllowQ = dbArea * dbAllowQ / 1000.0#
            Select Case nCase
                Case 1
                    dbMinQ = IIf(dbSlabQShort < dbSlabAllowQ, dbSlabQShort, dbSlabAllowQ)
                    If dbMinQ <= dbQQ Then
                        bValid = False
                    End If
                Case 2
                    dbMinQ = IIf(dbSlabQLong < dbSlabAllowQ, dbSlabQLong, dbSlabAllowQ)
                    If dbMinQ <= dbQQ Then
                        bValid = False
                    End If
            End Select
        End If
        calcFloorSlab = bValid
    End Function

    ''' <summary>
    ''' The body is empty, so calls have no effect and strFuncname is not read.
    ''' </summary>
    Public Sub debugTime(ByVal strFuncname As String)
    End Sub
End Module
