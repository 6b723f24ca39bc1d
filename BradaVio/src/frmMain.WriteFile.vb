' Exports the project's database tables to an INI-style text file made of [Section] headers and
' key=value lines. writeCalreLinData is the entry point. It makes sure a common-info row exists
' and writes the [FileInfo] header from it and from m_Env. It then calls
' writeCalreLinDataPillarStrength twice over the same pillar list, first for the baseplate section
' and then for the RC pillar section. After that it writes floor slab data through writeFloorSlab
' and the X and Y key-plan labels through writeCalreLinDataKeyPlanLabel. All writing goes through
' one StreamWriter that is opened and closed in writeCalreLinData and passed down to each helper.
' Every query goes through getDataTable with the shared m_da.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.IO
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '****************************************************************************
    '機能          ：データをペアストレングスファイルから書き込む（柱脚毎）
    '
    '引数          ：lngk        I     0=ベース 1=RC柱
    '              ：sWriter     I/O   書込み用Streamwriter
    '
    '機能説明      ：
    '
    '備考          ：
    '****************************************************************************
    Private Sub writeCalreLinDataPillarStrength(ByVal lngk As Integer, ByRef sWriter As StreamWriter)
        Dim strSQL As String
        Dim strX_Y As String
        Dim strAxis As String
        Dim rs As DataTable
        Dim lngPillarNum As Long
        Dim lngPillarCounter As Integer
        Dim lngLoop As Integer
        Dim lngColumnLoc As Integer
        Dim strSelect As String
        Dim strTableName As String
        Dim rs2 As DataTable
        Dim lngk2 As Long

        ' When lngk is 0, stress rows come from Tm_StrengthCaluculationSI; any other value reads
        ' Tm_StrengthCaluculationSI2. The branch inside the pillar loop uses the same test to
        ' choose which pillar columns are written.
        If lngk = 0 Then
            strSelect = "Baseplate Info"
            strTableName = "Tm_StrengthCaluculationSI"
        Else
            strSelect = "RCPillar Info"
            strTableName = "Tm_StrengthCaluculationSI2"
        End If

        '柱脚数取得
        strSQL = "SELECT * FROM [Tm_PillarList]"
        rs = Nothing
        getDataTable(rs, m_da, "t_PillarList", strSQL)

        ' Both calls read the whole of Tm_PillarList, and EntryCounter is its row count. An empty
        ' list writes EntryCounter=0 and no entries.
        lngPillarNum = rs.Rows.Count
        sWriter.WriteLine("EntryCounter=" & CStr(lngPillarNum))

        ' lngColumnLoc is set here once and is not reset for each pillar. A pillar whose ColumnLoc
        ' matches none of the four m_strColumnLoc values writes the value left from the previous
        ' pillar (0 for the first), and so does every pillar when m_nHybrid is neither 1 nor 2.
        lngColumnLoc = 0
        For lngPillarCounter = 0 To CInt(lngPillarNum - 1)
            ' Pillar keys use 1-based indexes, so the row at index 0 writes PillarName[1]= and the
            ' row at index 4 writes keys ending in [5].
            lngLoop = lngPillarCounter + 1
            If lngk = 0 Then
                sWriter.WriteLine("PillarName[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("PillarName"))
                sWriter.WriteLine("XMark[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("XMark"))
                sWriter.WriteLine("YMark[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("YMark"))
                sWriter.WriteLine("PillarModel[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("PillarModel"))
                sWriter.WriteLine("PillarMaterial[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("PillarMaterial"))
                sWriter.WriteLine("CalreLinModel[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("CalreLinModel"))
                sWriter.WriteLine("GammaCoefficientX[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("GammaCoefficientX"))
                sWriter.WriteLine("GammaCoefficientY[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("GammaCoefficientY"))
                sWriter.WriteLine("Indication[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("Indication"))
                ' Remarks is the only pillar key that can be missing. It is written only when
                ' chkNull gives a non-empty string, so a pillar without remarks has no Remarks
                ' line.
                If chkNull(rs.Rows(lngPillarCounter).Item("Remarks")) <> "" Then
                    sWriter.WriteLine("Remarks[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("Remarks"))
                End If
                sWriter.WriteLine("HowtoInput[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("HowtoInput"))
                sWriter.WriteLine("AutoCalc[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("AutoCalc"))
                sWriter.WriteLine("Select[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("Select"))
                sWriter.WriteLine("PillarShow[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("PillarShow"))
                'Haikin列を追加
                sWriter.WriteLine("Ultimateα[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("Ultimateα"))
                sWriter.WriteLine("AutoHaikin[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("AutoHaikin"))
            Else
                sWriter.WriteLine("AutoInput[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("AutoInput"))
                sWriter.WriteLine("TadanCalc[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("TadanCalc"))
                '******           2015.01.08  Hybrid 対応（段数）  START  ***********************************
                Select Case m_nHybrid
                    Case 1      '柱+壁
                        ' With m_nHybrid 1, the ColumnLoc text maps to its own position in
                        ' m_strColumnLoc, so a row matching m_strColumnLoc(2) writes
                        ' ColumnLoc[n]=2.
                        Select Case rs.Rows(lngPillarCounter).Item("ColumnLoc")
                            Case m_strColumnLoc(0)
                                lngColumnLoc = 0
                            Case m_strColumnLoc(1)
                                lngColumnLoc = 1
                            Case m_strColumnLoc(2)
                                lngColumnLoc = 2
                            Case m_strColumnLoc(3)
                                lngColumnLoc = 3
                        End Select
                    Case 2      '壁
                        ' With m_nHybrid 2, the first three m_strColumnLoc values all become 2 and
                        ' only m_strColumnLoc(3) gives 3. For example, a row matching
                        ' m_strColumnLoc(0) writes 2 here, but it writes 0 under m_nHybrid 1.
                        Select Case rs.Rows(lngPillarCounter).Item("ColumnLoc")
                            Case m_strColumnLoc(0)
                                lngColumnLoc = 2
                            Case m_strColumnLoc(1)
                                lngColumnLoc = 2
                            Case m_strColumnLoc(2)
                                lngColumnLoc = 2
                            Case m_strColumnLoc(3)
                                lngColumnLoc = 3
                        End Select
                End Select
                sWriter.WriteLine("ColumnLoc[" & CStr(lngLoop) & "]=" & lngColumnLoc.ToString())
                '******           2015.01.08  Hybrid 対応（段数）  END  *************************************
                sWriter.WriteLine("CorT[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("CorT"))
                sWriter.WriteLine("ColumnGroup[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("ColumnGroup"))
                sWriter.WriteLine("ReinforcementRadius[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("ReinforcementRadius"))
                sWriter.WriteLine("ReinforcementNumberX[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("ReinforcementNumberX"))
                sWriter.WriteLine("ReinforcementNumberY[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("ReinforcementNumberY"))
                sWriter.WriteLine("ReinforcementMaterial[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("ReinforcementMaterial"))
                sWriter.WriteLine("HoopRadius[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("HoopRadius"))
                sWriter.WriteLine("HoopNumberX[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("HoopNumberX"))
                sWriter.WriteLine("HoopNumberY[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("HoopNumberY"))
                sWriter.WriteLine("HoopMaterial[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("HoopMaterial"))
                sWriter.WriteLine("HoopPitch[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("HoopPitch"))
                sWriter.WriteLine("HookNum[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("HookNum"))
                sWriter.WriteLine("FootingbeamRadius[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("FootingbeamRadius"))
                sWriter.WriteLine("FootingbeamMaterial[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("FootingbeamMaterial"))
                sWriter.WriteLine("FootingbeamNum[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("FootingbeamNum"))
                sWriter.WriteLine("BaseStirDiameter[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("BaseStirDiameter"))
                sWriter.WriteLine("BaseStirMaterial[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("BaseStirMaterial"))
                sWriter.WriteLine("BaseStirNum[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("BaseStirNum"))
                sWriter.WriteLine("BaseStirPitch[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("BaseStirPitch"))
                sWriter.WriteLine("RCPillarSize[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("RCPillarSize"))
                sWriter.WriteLine("RCPillarMinimumSize[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("RCPillarMinimumSize"))
                sWriter.WriteLine("RCPillarInterval[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("RCPillarInterval"))
                sWriter.WriteLine("AutoCalc2[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("AutoCalc2"))
                sWriter.WriteLine("caseHandbook[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("caseHandbook"))
                sWriter.WriteLine("caseHandbookBase[" & CStr(lngLoop) & "]=" & rs.Rows(lngPillarCounter).Item("caseHandbookBase"))
            End If

            '柱脚詳細(CaseNo)
            strSQL = "SELECT * FROM " & strTableName & " WHERE ManagementID =" & rs.Rows(lngPillarCounter).Item("ManagementID")
            rs2 = Nothing
            getDataTable(rs2, m_da, "t_Baseplate", strSQL)

            ' A pillar with no stress row gets no load keys at all. When rows exist, only the
            ' first one is read.
            If (rs2.Rows.Count > 0) Then
                lngk2 = 0
                ' This loop runs exactly twice. Pass 0 reads the X_ columns and writes keys ending
                ' in x; pass 1 reads the Y_ columns and writes keys ending in y. For example,
                ' pillar 3 on pass 1 writes NLy[3]= from Y_AxialStressLong.
                Do
                    strX_Y = IIf(lngk2 = 0, "X_", "Y_")
                    strAxis = IIf(lngk2 = 0, "x", "y")
                    '長期 短期 地震 終局 
                    sWriter.WriteLine("NL" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "AxialStressLong"))
                    sWriter.WriteLine("ML" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "MomentStressLong"))
                    sWriter.WriteLine("QL" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "ShearStressLong"))

                    ' Earthquake columns without a suffix feed the L keys, and those ending in 2
                    ' feed the R keys (NLE/NRE, MLE/MRE, QLE/QRE).
                    sWriter.WriteLine("NLE" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "AxialStressEarthquake"))
                    sWriter.WriteLine("NRE" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "AxialStressEarthquake2"))
                    sWriter.WriteLine("MLE" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "MomentStressEarthquake"))
                    sWriter.WriteLine("MRE" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "MomentStressEarthquake2"))
                    sWriter.WriteLine("QLE" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "ShearStressEarthquake"))
                    sWriter.WriteLine("QRE" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "ShearStressEarthquake2"))

                    ' The short-term and ultimate cases work differently: they add 2 to the key
                    ' for the second column, so MomentStressShort2 is written as MS2x or MS2y.
                    sWriter.WriteLine("NS" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "AxialStressShort"))
                    sWriter.WriteLine("NS2" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "AxialStressShort2"))
                    sWriter.WriteLine("MS" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "MomentStressShort"))
                    sWriter.WriteLine("MS2" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "MomentStressShort2"))
                    sWriter.WriteLine("QS" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "ShearStressShort"))
                    sWriter.WriteLine("QS2" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "ShearStressShort2"))

                    sWriter.WriteLine("NU" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "AxialStressUltimate"))
                    sWriter.WriteLine("NU2" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "AxialStressUltimate2"))
                    sWriter.WriteLine("MU" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "MomentStressUltimate"))
                    sWriter.WriteLine("MU2" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "MomentStressUltimate2"))
                    sWriter.WriteLine("QU" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "ShearStressUltimate"))
                    sWriter.WriteLine("QU2" & strAxis & "[" & CStr(lngLoop) & "]=" & rs2.Rows(0).Item(strX_Y & "ShearStressUltimate2"))

                    lngk2 = lngk2 + 1
                Loop Until lngk2 > 1
            End If
        Next
    End Sub

    '****************************************************************************
    '機能          ：データをキープランファイルから書き込む
    '
    '引数          ：strSQL   I     SQL文
    '              ：sWriter  I/O   書込み用Streamwriter
    '
    '機能説明      ：
    '
    '備考          ：
    '****************************************************************************
    Public Sub writeCalreLinDataKeyPlanLabel(ByVal strSQL As String, ByRef sWriter As StreamWriter)
        Dim rs As DataTable
        Dim i As Integer
        Dim max As Integer

        rs = Nothing
        getDataTable(rs, m_da, "t_KeyplanLabel", strSQL)

        ' Label indexes start at 0, unlike the 1-based pillar keys. Rows are written in the order
        ' strSQL returns them, and an empty result writes no lines.
        max = rs.Rows.Count
        For i = 0 To max - 1
            sWriter.WriteLine("MarkLabel[" & CStr(i) & "]=" & rs.Rows(i).Item("MarkLabel"))
        Next

    End Sub
    '****************************************************************************
    '機能          ：データをファイルに書き込む
    '
    '引数          ：strFilePath - I 書き込むファイル名（パス付き）
    '              ：
    '機能説明      ：
    '
    '返り値        ：True - 成功
    '              ：False - 失敗
    '
    '備考          ：
    '****************************************************************************
    Public Function writeCalreLinData(ByVal strFilePath As String) As Boolean
        Dim strSQL As String
        Dim rs As DataTable
        Dim lngk As Long
        Dim sWriter As StreamWriter = Nothing

        ''共通情報が登録されていない場合は登録
        strSQL = "SELECT COUNT(*) FROM [Tm_CommonInfo]"
        ' Val turns an empty or non-numeric result into 0, and in that case a default
        ' Tm_CommonInfo row is inserted before anything is written to the file.
        If Val(execSQLScalar(strSQL)) = 0 Then
            Dim strInputDate As String
            Dim dblFcValue As Double

            ' The date is built as year/month/day with no zero padding on the month or day.
            strInputDate = Date.Now.Year & "/" _
                         & Date.Now.Month & "/" _
                         & Date.Now.Day
            ' FcValue is stored as dFcValue*100/dSIValue; for example, dFcValue 2.1 with dSIValue
            ' 10 stores 21. The same ratio, passed through dAdjust with 3, is written below as
            ' FcValue=.
            dblFcValue = m_Env.dFcValue * 100 / m_Env.dSIValue

            strSQL = "INSERT INTO Tm_CommonInfo " & _
                        "(ArticleName, DateandTime, ChargeName, FcValue) VALUES " & _
                        "('CalreLinEx2','" & _
                             strInputDate & "','" & _
                             "TempUser" & "','" & _
                             dblFcValue & "')"
            execSQL(strSQL)
        End If

        strSQL = "SELECT * FROM Tm_CommonInfo"
        rs = Nothing
        getDataTable(rs, m_da, "t_CommonInfo", strSQL)

        ' Only row 0 of Tm_CommonInfo is used. If there are no rows, the method returns False
        ' before the output file is created, so any existing file at strFilePath is left as it
        ' was.
        If rs.Rows.Count = 0 Then
            MsgBox("共有情報がないため、登録できません。", MsgBoxStyle.Exclamation)   '警告
            GoTo Err_write
        End If

        ' Append is False, so an existing file is overwritten. The text is encoded as Shift_JIS
        ' rather than the StreamWriter default of UTF-8.
        sWriter = New StreamWriter(strFilePath, False, Encoding.GetEncoding("shift_jis"))

        sWriter.WriteLine("[FileInfo]")
        sWriter.WriteLine("FileName=" & getDtString(rs, "ArticleName", 0))
        sWriter.WriteLine("FileDate=" & getDtString(rs, "DateandTime", 0))
        sWriter.WriteLine("UserName=" & getDtString(rs, "ChargeName", 0))
        ' The APPName and Route3 lines appear only when their flags are True; nothing is written
        ' for the False case.
        If m_bEnableReduction10Flag = True Then     '準拠する適用基準(大臣認定)
            sWriter.WriteLine("APPName=" & m_strEnableReduction10AppName)
        End If
        If m_Env.bCalcedRoute3 = True Then    '計算方法
            sWriter.WriteLine("Route3=" & m_Env.bCalcedRoute3.ToString)
        End If
        ' Unit, NFlag, ShortCalucFlag and UltimateCalucFlag are written as fixed values, not read
        ' from settings.
        sWriter.WriteLine("Unit=2")
        sWriter.WriteLine("Nvalue=" & m_Env.dSIValue)
        sWriter.WriteLine("NFlag=1")
        sWriter.WriteLine("FcValue=" & dAdjust(m_Env.dFcValue / m_Env.dSIValue * 100, 3))
        ' γValue repeats the X coefficient, in addition to the separate γValueX and γValueY keys.
        sWriter.WriteLine("γValue=" & m_Env.dGammaCoefficientX)
        sWriter.WriteLine("γValueX=" & m_Env.dGammaCoefficientX)
        sWriter.WriteLine("γValueY=" & m_Env.dGammaCoefficientY)
        sWriter.WriteLine("ShortType=" & m_nShortType)
        sWriter.WriteLine("ConcreteValue=" & m_Env.dConCoe)
        sWriter.WriteLine("ShortCalucFlag=" & "False")
        sWriter.WriteLine("UltimateCalucFlag=" & "False")
        sWriter.WriteLine("YoungValue=" & m_Env.nYoungValue)

        '110519 変更----------------------------
        sWriter.WriteLine("SDecRate=" & gdblSDecRate)
        ' The flag is written as 1 or 0 rather than as True or False.
        sWriter.WriteLine("SDecRateFlg=" & IIf(gSDecRateFlg = True, "1", "0"))
        '----------------------------------------------

        sWriter.WriteLine("[Baseplate Info]")
        ' The same pillar writer runs twice over the same pillar list: first with 0 for the
        ' baseplate section, then with 1 for the RC pillar section. It writes only keys, so each
        ' section header must be written here before the call.
        lngk = 0
        writeCalreLinDataPillarStrength(lngk, sWriter)
        sWriter.WriteLine("")
        sWriter.WriteLine("[RCPillar Info]")
        lngk = 1
        writeCalreLinDataPillarStrength(lngk, sWriter)

        '配置情報
        sWriter.WriteLine("[FloorSlabInfo]")
        ' writeFloorSlab writes into the same open writer, between the RC pillar keys and the
        ' label sections.
        writeFloorSlab(sWriter)
        sWriter.WriteLine("")

        sWriter.WriteLine("[Label_X]")

        ' X and Y labels are queried separately and each is ordered by MarkNo, so MarkLabel starts
        ' again at index 0 in each section.
        strSQL = "SELECT * FROM Tm_KeyplanLabel WHERE Mark = 'X' ORDER BY MarkNo ;"
        writeCalreLinDataKeyPlanLabel(strSQL, sWriter)

        sWriter.WriteLine("")

        sWriter.WriteLine("[Label_Y]")

        strSQL = "SELECT * FROM Tm_KeyplanLabel WHERE Mark = 'Y' ORDER BY MarkNo ;"
        writeCalreLinDataKeyPlanLabel(strSQL, sWriter)

        ' Close flushes the buffered text, so the file is complete only after this line.
        sWriter.Close()
        Return True

' This is reached only through the GoTo taken when Tm_CommonInfo has no rows, which happens before
' the writer is opened.
Err_write:        '
        Return False
    End Function

End Class
