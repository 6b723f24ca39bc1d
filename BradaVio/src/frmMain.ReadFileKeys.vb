' Applies one key/value pair from a sectioned .def settings file to the form's state. Settings in
' the FileInfo section go into m_Env and into module-level fields. Per-column keys in Baseplate
' Info and RCPillar Info go into the caller's typPillarInfo array. FloorSlabInfo keys are passed
' to setFloorSlabInfo, and Label_X/Label_Y keys fill the caller's label arrays. Some keys rely on
' earlier calls: the Baseplate Info EntryCounter must come before any indexed column or slab key,
' because it sizes the array and sets lngPillarCount. In the same way, Nvalue must come before
' FcValue. Option Strict Off lets IIf results and Val results be assigned to typed fields without
' explicit casts.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports System.IO

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	''**************************************************************************
    ''<summary>
    ''キーネームに対してTypeInfoに値を設定
    ''</summary>
    ''<param name="strFilePath">ファイルパス名称(.def)</param>
    ''<param name="strSecName">セクション名称</param>
    ''<param name="strKeyName">キーネーム名称</param>
    ''<param name="strKeyValue">キー値</param>
    ''<returns name="intTestIndex">検定位置</returns>
    ''<remarks></remarks>
    ''**************************************************************************
	Private Function setKeynameToTypeInfo(ByVal strFilePath As String, ByVal strSecName As String, ByVal strKeyName As String, ByVal strKeyValue As String, ByRef typPillarInfo() As PILLARINFO, ByRef LabelX() As String, ByRef LabelY() As String, ByRef lngPillarCount As Integer) As Integer
		
		' Handles one key of one section per call and returns a level for that key alone. The
		' level is -1 when the column count read is zero or less, 1 for a non-empty CalreLinModel, 2
		' for a positive ReinforcementRadius, 3 for a positive BaseStirDiameter, and 0 otherwise.
		' The level restarts at 0 on every call, so the highest value over all calls shows how far
		' the whole file reaches. typPillarInfo and lngPillarCount are ByRef so that the array
		' built by EntryCounter, and its count, carry over to later calls for the same file.
		Dim intIdx As Integer
        ' Starts at 0 on every call. Only the EntryCounter, CalreLinModel, ReinforcementRadius and
        ' BaseStirDiameter branches raise it. Every other key, and any unknown section, leaves the
        ' result at 0.
        Dim intTestIndex As Integer = 0

        'FileInfo
		Select Case strSecName
            ' Global settings that are not tied to a column. Unknown key names fall through
            ' without effect. Numeric keys use CDbl or CLng, so a non-numeric value throws a
            ' conversion exception to the caller instead of being skipped.
            Case "FileInfo"
                Select Case strKeyName
                    ' With value 1 this returns 0 at once. Any other value falls through to the
                    ' final Return, which also yields 0, so Unit never changes the result or any
                    ' state here.
                    Case "Unit" ''単位系(1:SI/2:EC)
                        If CDbl(strKeyValue) = 1 Then
                            Return 0 '(0:SI)
                        End If
                    Case "Nvalue"    'SIの時の重力値
                        ' Stored first because FcValue below multiplies by it. If the file lists
                        ' FcValue before Nvalue, the Fc value is computed from whatever dSIValue
                        ' held before this key was read.
                        m_Env.dSIValue = CDbl(strKeyValue)
                    Case "FcValue"    'ECの時のFc値
                        ' The raw value is scaled by dSIValue/100 and passed to dAdjust with 3.
                        ' For example, FcValue=24 with dSIValue=9.8 gives 24*9.8/100 = 2.352
                        ' before dAdjust.
                        m_Env.dFcValue = dAdjust(CDbl(strKeyValue) * m_Env.dSIValue / 100, 3)
                    ' The shared key sets both directions. A later γValueX or γValueY overrides
                    ' only its own direction, and a γValue that appears after them overwrites both
                    ' again, so the order of keys in the file decides the final values.
                    Case "γValue"    'γ値
                        m_Env.dGammaCoefficientX = CDbl(strKeyValue)
                        m_Env.dGammaCoefficientY = CDbl(strKeyValue)
                    Case "γValueX"    'γ値
                        m_Env.dGammaCoefficientX = CDbl(strKeyValue)
                    Case "γValueY"    'γ値
                        m_Env.dGammaCoefficientY = CDbl(strKeyValue)
                    Case "ShortType"    '短期タイプ番号
                        ' Val is used here instead of CDbl, so a non-numeric value gives 0 rather
                        ' than throwing.
                        m_nShortType = Val(strKeyValue)
                    Case "ConcreteValue"    'コンクリートの種類
                        m_Env.dConCoe = CDbl(strKeyValue)
                    Case "ShortCalucFlag"    '短期荷重時の計算(True:行う/False:行わない)
                        ' The flag is set to False whatever the key's value is. The key only has
                        ' to be present.
                        m_Env.gbooShortCalucFlag = False
                    Case "UltimateCalucFlag"
                        m_Env.gbooUltimateCalucFlag = False   'ver1.0.0.4下19
                    Case "YoungValue"    'ヤング係数比E2/E1
                        ' CLng rounds a fractional value to the nearest whole number, with ties
                        ' going to even, rather than truncating it.
                        m_Env.nYoungValue = CLng(strKeyValue)
                    Case "SDecRate"
                        gdblSDecRate = CDbl(strKeyValue)
                    Case "SDecRateFlg"
                        ' Only the exact string "0" gives False. Any other text, including an
                        ' empty string or "False", gives True.
                        gSDecRateFlg = IIf(strKeyValue = "0", False, True)
                    Case "FileName"
                        ' FileName, FileDate and UserName are copied verbatim into module-level
                        ' strings, with no parsing or validation.
                        gstrArticleName = strKeyValue
                    Case "FileDate"
                        gstrDateandTime = strKeyValue
                    Case "UserName"
                        gstrChargeName = strKeyValue
                    Case "APPName"  'Ver1.2.1.0
                        ' The two comparisons are followed by an unconditional assignment, so once
                        ' this key is read the flag ends up True for any value.
                        If strKeyValue = "BUS-5" Then
                            m_bEnableReduction10Flag = True
                        End If
                        If strKeyValue = "SEIN" Then
                            m_bEnableReduction10Flag = True
                        End If
                        m_bEnableReduction10Flag = True
					Case "Route3"  'ROUTE3計算フラグ番号
						' Only the exact text "True" sets the flag. Any other value leaves
						' bCalcedRoute3 as it was, so a value set earlier is not cleared here.
						If strKeyValue = "True" Then m_Env.bCalcedRoute3 = True
				End Select
				
				
            ' Both column sections share one array. Plain keys such as PillarName or HoopPitch
            ' write the same field whichever section they come from, so a later section overwrites
            ' an earlier one. The x/y keys at the end are the only ones that split by section,
            ' into Pedestal or Pillartype sub-structures.
            Case "Baseplate Info", "RCPillar Info"
                Select Case strKeyName
                    ' Only the Baseplate Info counter sizes the array. An EntryCounter in RCPillar
                    ' Info returns 0 without touching anything, so RCPillar Info columns are
                    ' bounded by the count read from Baseplate Info.
                    Case "EntryCounter"
                        If strSecName = "Baseplate Info" Then
                            ' The count is kept in the caller's ByRef variable. Every indexed key
                            ' below, in both column sections and in FloorSlabInfo, checks its
                            ' 1-based index against this value.
                            lngPillarCount = CLng(strKeyValue)
                            If lngPillarCount <= 0 Then intTestIndex = -1
                            ' ReDim without Preserve discards any entries from an earlier call. A
                            ' count of 3 gives indices 0 to 2, and a count of 0 gives an empty
                            ' array, so no later index passes the range check.
                            ReDim typPillarInfo(lngPillarCount - 1)
                            ' The slab table is rebuilt as 0..lngPillarCount by 0..4. Its first
                            ' bound therefore matches the 1-based column numbers passed to
                            ' setFloorSlabInfo later.
                            ReDim m_typeFloorSlabInfo(lngPillarCount, 4)
                            ' Defaults for fields that might not appear in the file. Any
                            ' HowtoInput, PillarShow or Ultimateα key read later for a column
                            ' replaces these values.
                            For intIdx = LBound(typPillarInfo) To UBound(typPillarInfo)
                                typPillarInfo(intIdx).HowtoInput = True
                                typPillarInfo(intIdx).PillarShow = False
                                typPillarInfo(intIdx).Ultimateα = 1
                            Next intIdx
                        End If
                        ' Returns early, so the counter key never reaches the bracketed-index
                        ' parsing in the Case Else branch.
                        Return intTestIndex
                    Case Else
                        Dim lngPos As Integer
                        Dim lngValue As Integer
                        ' Indexed keys have the form Name[n]. A key with no "[", or with "[" as
                        ' its first character, gives lngPos of -1 or 0 and is ignored entirely.
                        lngPos = strKeyName.IndexOf("[")
                        If lngPos > 0 Then
                            ' Takes the text between "[" and the last character, which is assumed
                            ' to be "]". For "XMark[12]" (length 9, lngPos 5) this is Substring(6,
                            ' 2) = "12". A non-numeric index throws on conversion.
                            lngValue = CType(strKeyName.Substring(lngPos + 1, strKeyName.Length - lngPos - 2), Integer)
                            ' Strips the bracket part so the Select below matches on the bare
                            ' name, e.g. "XMark".
                            strKeyName = strKeyName.Substring(0, lngPos)
                            ' Column numbers in the file are 1-based, and each write below uses
                            ' lngValue - 1. An index of 0 or above the count is dropped silently,
                            ' as is every indexed key read before EntryCounter has set the count.
                            If lngValue >= 1 And lngValue <= lngPillarCount Then
                                Select Case strKeyName
                                    Case "PillarName"  '部材名称
                                        ' Several fields take strKeyValue as raw text; only the
                                        ' ones wrapped in CInt, CDbl, CBool or CType are converted
                                        ' and can throw.
                                        typPillarInfo(lngValue - 1).PillarName = strKeyValue
                                    Case "XMark"  'X通芯
                                        typPillarInfo(lngValue - 1).XMark = CInt(strKeyValue)
                                    Case "YMark"  'Y通芯
                                        typPillarInfo(lngValue - 1).YMark = CInt(strKeyValue)
                                    Case "PillarModel"  '足固定(0:ピン/1:クランプ)
                                        typPillarInfo(lngValue - 1).PillarModel = strKeyValue
                                    Case "PillarMaterial"  '材質
                                        typPillarInfo(lngValue - 1).PillarMaterial = strKeyValue
                                    ' Stored even when empty. Only a non-empty value raises the
                                    ' result to 1.
                                    Case "CalreLinModel"
                                        typPillarInfo(lngValue - 1).CalreLinModel = strKeyValue
                                        If strKeyValue <> "" Then
                                            If intTestIndex < 1 Then intTestIndex = 1
                                        End If
                                    ' The single key sets both directions; a later
                                    ' GammaCoefficientX or GammaCoefficientY key overrides one of
                                    ' them, as with γValue above.
                                    Case "GammaCoefficient" 'ユーザー定義の割増値 ver2.0.0.2
                                        typPillarInfo(lngValue - 1).GammaCoefficientX = CType(strKeyValue, Double)
                                        typPillarInfo(lngValue - 1).GammaCoefficientY = CType(strKeyValue, Double)
                                    Case "GammaCoefficientX" 'ユーザー定義の割増値 ver2.0.0.2
                                        typPillarInfo(lngValue - 1).GammaCoefficientX = CType(strKeyValue, Double)
                                    Case "GammaCoefficientY" 'ユーザー定義の割増値 ver2.0.0.2
                                        typPillarInfo(lngValue - 1).GammaCoefficientY = CType(strKeyValue, Double)
                                    Case "Indication" ' ver1.0.0.4 上8 'ページ設定
                                        ' CBool accepts "True"/"False" text or a number, where any
                                        ' non-zero number is True. Other text throws.
                                        typPillarInfo(lngValue - 1).Indication = CBool(strKeyValue)
                                    Case "Remarks"  '備考1
                                        ' The Remarks value is stored only when FileReadWriteMulti
                                        ' returns True. It receives the file path, the
                                        ' HowtoInput[n], AutoCalc[n] and Remarks[n] key names for
                                        ' this column, the value, and True. On any other result
                                        ' the column's Remarks field is left unchanged.
                                        If FileReadWriteMulti(strFilePath, "HowtoInput" & "[" & lngValue & "]", "AutoCalc" & "[" & lngValue & "]", _
                                                                           "Remarks" & "[" & lngValue & "]", strKeyValue, True) = True Then
                                            typPillarInfo(lngValue - 1).Remarks = strKeyValue
                                        End If
                                        ''手計算か自動計算で入る場合の追加設定----------------------------------
                                    Case "HowtoInput"  '入力方法
                                        ' Replaces the True default set when the array was sized.
                                        typPillarInfo(lngValue - 1).HowtoInput = CBool(strKeyValue)
                                    Case "AutoCalc"  '各種計算
                                        typPillarInfo(lngValue - 1).AutoCalc = CBool(strKeyValue)
                                    Case "Select"  '選択フラグ
                                        typPillarInfo(lngValue - 1).bSelect = CBool(strKeyValue)
                                    Case "PillarShow"
                                        typPillarInfo(lngValue - 1).PillarShow = CBool(strKeyValue)
                                    ' Replaces the default of 1 set when the array was sized.
                                    Case "Ultimateα"   '終局用α
                                        typPillarInfo(lngValue - 1).Ultimateα = CDbl(strKeyValue)
                                    Case "AutoHaikin"  '自動配筋選択
                                        typPillarInfo(lngValue - 1).AutoHaikin = CInt(strKeyValue)
                                    Case "AutoInput"  '自動配筋選択内容
                                        typPillarInfo(lngValue - 1).AutoInput = CBool(strKeyValue)
                                    Case "TadanCalc"  '多段計算
                                        typPillarInfo(lngValue - 1).TadanCalc = CBool(strKeyValue)
                                    Case "ColumnLoc"  '内部外部区分(0:内部/1:外部)
                                        typPillarInfo(lngValue - 1).nColumnLoc = CInt(strKeyValue)
                                    Case "CorT"     'ｺｱｺﾝ対応(丸コアorT型コア)
                                        typPillarInfo(lngValue - 1).CorT = strKeyValue
                                    Case "ColumnGroup"     '鉄骨露出形式
                                        typPillarInfo(lngValue - 1).ColumnGroup = strKeyValue
                                    ' A positive diameter raises the result to 2. A zero or
                                    ' negative value is still stored but leaves the result at 0.
                                    Case "ReinforcementRadius"  '主筋径
                                        typPillarInfo(lngValue - 1).ReinforcementRadius = CInt(strKeyValue)
                                        If CInt(strKeyValue) > 0 Then
                                            If intTestIndex < 2 Then intTestIndex = 2
                                        End If
                                    Case "ReinforcementNumberX"  '主筋ｘ方向本数
                                        typPillarInfo(lngValue - 1).ReinforcementNumberX = CInt(strKeyValue)
                                    Case "ReinforcementNumberY"  '主筋ｙ方向本数
                                        typPillarInfo(lngValue - 1).ReinforcementNumberY = CInt(strKeyValue)
                                    Case "ReinforcementMaterial"  '主筋材質
                                        typPillarInfo(lngValue - 1).ReinforcementMaterial = strKeyValue
                                    Case "HoopRadius"  '帯筋径
                                        typPillarInfo(lngValue - 1).HoopRadius = CInt(strKeyValue)
                                    Case "HoopNumberX"  '帯筋ｘ方向本数
                                        typPillarInfo(lngValue - 1).HoopNumberX = CInt(strKeyValue)
                                    Case "HoopNumberY"  '帯筋ｙ方向本数
                                        typPillarInfo(lngValue - 1).HoopNumberY = CInt(strKeyValue)
                                    Case "HoopMaterial"  '帯筋材質
                                        typPillarInfo(lngValue - 1).HoopMaterial = strKeyValue
                                    Case "HoopPitch"  '帯筋ピッチ
                                        typPillarInfo(lngValue - 1).HoopPitch = CDbl(strKeyValue)
                                    Case "HookNum"  'フック数
                                        typPillarInfo(lngValue - 1).HookNum = CInt(strKeyValue)
                                    Case "FootingbeamRadius"  '基礎梁筋径
                                        typPillarInfo(lngValue - 1).FootingbeamRadius = CInt(strKeyValue)
                                    Case "FootingbeamMaterial"  '基礎梁筋材質
                                        typPillarInfo(lngValue - 1).FootingbeamMaterial = strKeyValue
                                    Case "FootingbeamNum"  '基礎梁筋本数
                                        typPillarInfo(lngValue - 1).FootingbeamNum = CInt(strKeyValue)
                                    ' A positive diameter raises the result to 3, the highest
                                    ' level this method returns.
                                    Case "BaseStirDiameter"  'ベース筋径
                                        typPillarInfo(lngValue - 1).BaseStirDiameter = CInt(strKeyValue)
                                        If CInt(strKeyValue) > 0 Then
                                            If intTestIndex < 3 Then intTestIndex = 3
                                        End If
                                    Case "BaseStirMaterial"  'ベース筋材質
                                        typPillarInfo(lngValue - 1).BaseStirMaterial = strKeyValue
                                    Case "BaseStirNum"  'ベース筋本数
                                        typPillarInfo(lngValue - 1).BaseStirNum = CInt(strKeyValue)
                                    Case "BaseStirPitch"  'ベース筋ピッチ
                                        typPillarInfo(lngValue - 1).BaseStirPitch = CInt(strKeyValue)
                                        'Ver1.2.0.0⑨
                                    Case "RCPillarSize"  '柱サイズ(柱の外面の長さ-外形寸法)
                                        ' CType(String, Double) converts the same way as CDbl, so
                                        ' non-numeric text throws here too.
                                        typPillarInfo(lngValue - 1).RCPillarSize = CType(strKeyValue, Double)
                                    Case "RCPillarMinimumSize"  '柱最小寸法(柱の最小寸法)
                                        typPillarInfo(lngValue - 1).RCPillarMinimumSize = CType(strKeyValue, Double)
                                    Case "RCPillarInterval"  '柱型間隔(X軸方向の柱表面間の距離  Y軸方向番号に合わせて配置 1,2,3=>X1,X2,X3)
                                        typPillarInfo(lngValue - 1).RCPillarInterval = CType(strKeyValue, Double)
                                    Case "AutoCalc2"     '各種計算2
                                        typPillarInfo(lngValue - 1).AutoCalc2 = CType(strKeyValue, Boolean)
                                    Case "caseHandbook"
                                        typPillarInfo(lngValue - 1).caseHandbook = CType(strKeyValue, Integer)
                                    Case "caseHandbookBase"
                                        typPillarInfo(lngValue - 1).caseHandbookBase = CType(strKeyValue, Integer)
                                        '--------------ｘ方向開孔関連情報-----------------
                                    Case "NLx"  'ＮＬ
                                        ' From here to the end of the x-direction block, the
                                        ' section name picks the target. Baseplate Info writes
                                        ' PedestalX and RCPillar Info writes PillartypeX. The key
                                        ' suffix is dropped, so NLx becomes the NL field.
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.NL = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.NL = CDbl(strKeyValue)
                                        End If
                                    Case "MLx"  'ＭＬ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.ML = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.ML = CDbl(strKeyValue)
                                        End If
                                    Case "QLx"  'ＱＬ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.QL = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.QL = CDbl(strKeyValue)
                                        End If
                                    Case "NLEx"  'NLex
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.NLE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.NLE = CDbl(strKeyValue)
                                        End If
                                    Case "NREx"  'NRex
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.NRE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.NRE = CDbl(strKeyValue)
                                        End If
                                    Case "MLEx"  'MLex
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.MLE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.MLE = CDbl(strKeyValue)
                                        End If
                                    Case "MREx"  'MRex
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.MRE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.MRE = CDbl(strKeyValue)
                                        End If
                                    Case "QLEx"  'QLex
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.QLE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.QLE = CDbl(strKeyValue)
                                        End If
                                    Case "QREx"  'QRex
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.QRE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.QRE = CDbl(strKeyValue)
                                        End If
                                    Case "NSx"  'ＮＳ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.NS = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.NS = CDbl(strKeyValue)
                                        End If
                                    Case "NS2x"  'ＮＳ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.NS2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.NS2 = CDbl(strKeyValue)
                                        End If
                                    Case "MSx"  'ＭＳ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.MS = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.MS = CDbl(strKeyValue)
                                        End If
                                    Case "MS2x"  'ＭＳ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.MS2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.MS2 = CDbl(strKeyValue)
                                        End If
                                    Case "QSx"  'ＱＳ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.QS = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.QS = CDbl(strKeyValue)
                                        End If
                                    Case "QS2x"  'ＱＳ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.QS2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.QS2 = CDbl(strKeyValue)
                                        End If
                                    Case "NUx"  'ＮＵ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.NU = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.NU = CDbl(strKeyValue)
                                        End If
                                    Case "NU2x"  'ＮＵ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.NU2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.NU2 = CDbl(strKeyValue)
                                        End If
                                    Case "MUx"  'ＭＵ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.MU = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.MU = CDbl(strKeyValue)
                                        End If
                                    Case "MU2x"  'ＭＵ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.MU2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.MU2 = CDbl(strKeyValue)
                                        End If
                                    Case "QUx"  'ＱＵ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.QU = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.QU = CDbl(strKeyValue)
                                        End If
                                    Case "QU2x"  'ＱＵ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalX.QU2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeX.QU2 = CDbl(strKeyValue)
                                        End If
                                        '--------------y方向開孔関連情報-----------------
                                    Case "NLy"  'ＮＬ
                                        ' The y-direction keys follow the same rule as the x
                                        ' block, writing to PedestalY or PillartypeY. For example,
                                        ' NLy from RCPillar Info sets PillartypeY.NL.
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.NL = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.NL = CDbl(strKeyValue)
                                        End If
                                    Case "MLy"  'ＭＬ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.ML = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.ML = CDbl(strKeyValue)
                                        End If
                                    Case "QLy"  'ＱＬ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.QL = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.QL = CDbl(strKeyValue)
                                        End If
                                    Case "NLEy"  'NLey
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.NLE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.NLE = CDbl(strKeyValue)
                                        End If
                                    Case "NREy"  'NRey
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.NRE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.NRE = CDbl(strKeyValue)
                                        End If
                                    Case "MLEy"  'MLey
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.MLE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.MLE = CDbl(strKeyValue)
                                        End If
                                    Case "MREy"  'MRey
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.MRE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.MRE = CDbl(strKeyValue)
                                        End If
                                    Case "QLEy"  'QLey
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.QLE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.QLE = CDbl(strKeyValue)
                                        End If
                                    Case "QREy"  'QRey
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.QRE = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.QRE = CDbl(strKeyValue)
                                        End If
                                    Case "NSy"  'ＮＳ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.NS = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.NS = CDbl(strKeyValue)
                                        End If
                                    Case "NS2y"  'ＮＳ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.NS2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.NS2 = CDbl(strKeyValue)
                                        End If
                                    Case "MSy"  'ＭＳ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.MS = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.MS = CDbl(strKeyValue)
                                        End If
                                    Case "MS2y"  'ＭＳ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.MS2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.MS2 = CDbl(strKeyValue)
                                        End If
                                    Case "QSy"  'ＱＳ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.QS = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.QS = CDbl(strKeyValue)
                                        End If
                                    Case "QS2y"  'ＱＳ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.QS2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.QS2 = CDbl(strKeyValue)
                                        End If
                                    Case "NUy"  'ＮＵ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.NU = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.NU = CDbl(strKeyValue)
                                        End If
                                    Case "NU2y"  'ＮＵ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.NU2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.NU2 = CDbl(strKeyValue)
                                        End If
                                    Case "MUy"  'ＭＵ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.MU = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.MU = CDbl(strKeyValue)
                                        End If
                                    Case "MU2y"  'ＭＵ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.MU2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.MU2 = CDbl(strKeyValue)
                                        End If
                                    Case "QUy"  'ＱＵ
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.QU = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.QU = CDbl(strKeyValue)
                                        End If
                                    Case "QU2y"  'ＱＵ2
                                        If strSecName = "Baseplate Info" Then
                                            typPillarInfo(lngValue - 1).PedestalY.QU2 = CDbl(strKeyValue)
                                        Else
                                            typPillarInfo(lngValue - 1).PillartypeY.QU2 = CDbl(strKeyValue)
                                        End If
                                End Select
                            End If
                        End If
                End Select
			' The slab keys are bounded by lngPillarCount, so they are only accepted after the
			' Baseplate Info counter has been read. Before that, the count is whatever the caller
			' passed in.
			Case "FloorSlabInfo"
                Select Case strKeyName
                    ' The slab section's own counter is read but ignored. It does not resize
                    ' anything or change lngPillarCount.
                    Case "EntryCounter"
                    Case Else
                        Dim lngPos As Integer
                        Dim lngValue As Integer
                        ' Same Name[n] parsing as in the column sections. A key without a bracket,
                        ' or one starting with "[", is skipped.
                        lngPos = strKeyName.IndexOf("[")
                        If lngPos > 0 Then
                            lngValue = CType(strKeyName.Substring(lngPos + 1, strKeyName.Length - lngPos - 2), Integer)
                            strKeyName = strKeyName.Substring(0, lngPos)
                            ' The 1-based index is passed on unchanged, not reduced by 1. It stays
                            ' within the first bound of m_typeFloorSlabInfo, which runs up to
                            ' lngPillarCount.
                            If lngValue >= 1 And lngValue <= lngPillarCount Then
                                Select Case strKeyName
                                    Case "XL"
                                        ' The first argument selects one of four slots: 0 for XL,
                                        ' 1 for XR, 2 for YL, 3 for YR. Other names under this
                                        ' section are ignored.
                                        setFloorSlabInfo(0, lngValue, strKeyValue)
                                    Case "XR"
                                        setFloorSlabInfo(1, lngValue, strKeyValue)
                                    Case "YL"
                                        setFloorSlabInfo(2, lngValue, strKeyValue)
                                    Case "YR"
                                        setFloorSlabInfo(3, lngValue, strKeyValue)
                                End Select
                            End If
                        End If
                End Select
			' Both label sections share one parse. The section name is checked again inside to
			' choose between LabelX and LabelY.
			Case "Label_X", "Label_Y"
				Dim lngPos As Integer
				Dim lngValue As Integer
				' Label keys use the same Name[n] form. "MarkLabel[3]" gives lngPos 9 and index 3,
				' which is used as is with no -1 adjustment.
				lngPos = strKeyName.IndexOf("[")
				If lngPos > 0 Then
					lngValue = CType(strKeyName.Substring(lngPos + 1, strKeyName.Length - lngPos - 2), Integer)
					strKeyName = strKeyName.Substring(0, lngPos)
					' Unlike column numbers, index 0 is accepted here. Any value from 0 through
					' 100 is written straight into the caller's array at that position.
					If 0 <= lngValue And lngValue <= 100 Then
						' MarkLabel is the only name handled. Any other bracketed key in these
						' sections is ignored.
						Select Case strKeyName
							Case "MarkLabel"
								Select Case strSecName
									Case "Label_X" '1.2.0.2①
										LabelX(lngValue) = strKeyValue
									Case "Label_Y" '1.2.0.2①
										LabelY(lngValue) = strKeyValue
								End Select
						End Select
					End If
				End If
			' Unrecognised sections are skipped, and the call returns 0.
			Case Else
				'今は何もしない
		End Select

		' Reached by every path except the Unit=1 and EntryCounter early returns. The value is
		' still 0 unless one of the four level-raising keys was handled in this call.
		Return intTestIndex
	End Function
	
End Class
