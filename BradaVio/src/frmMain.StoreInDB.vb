' Copies in-memory structural data into database tables and parses a floor-slab record into the
' form's slab table. setFloorSlabInfo splits one comma-separated record into m_typeFloorSlabInfo
' at (nNum, nLoc). InsertDBPillarListByTypeinfo builds an INSERT statement for each PILLARINFO
' element and sends each one through execSQL. insertDBStrengthAll writes each element's X and Y
' stress values into Tm_StrengthCaluculationSI and Tm_StrengthCaluculationSI2. In both methods
' ManagementID is the array index plus one, so a given column's rows in the three tables share one
' key. insertDBKeyPlanLabel writes exactly 100 X labels and 100 Y labels into Tm_KeyplanLabel.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '--------------------------------------------------------------------------------
    '   床、片持ち梁の情報設定
    '--------------------------------------------------------------------------------
    Private Sub setFloorSlabInfo(ByVal nLoc As Integer, ByVal nNum As Integer, ByVal strFloorSlab As String)
        Dim Data() As String
        Dim nUbound As Integer

        ' Fields are split on every comma with no quoting rules, so a field containing a comma
        ' shifts all later fields by one position.
        Data = Split(strFloorSlab, ",")

        nUbound = UBound(Data)

        ' The record needs at least seven fields, indices 0 to 6, because Data(6) may be read
        ' below. For example, "24,150,0,2,3000,4000,1.5" gives UBound 6 and passes. A six-field
        ' record gives UBound 5, so only the message is shown and the existing entry keeps all its
        ' old values.
        If nUbound > 5 Then

            ' Val returns 0 for text that does not start with a number, so a blank or malformed
            ' field becomes 0 rather than raising an error.
            m_typeFloorSlabInfo(nNum, nLoc).dFC = Val(Data(0))
            m_typeFloorSlabInfo(nNum, nLoc).dSb = Val(Data(1))
            ' Any nonzero number counts as True. For example, "1" and "0.5" both set the flag, and
            ' only a value that Val reads as 0 clears it.
            m_typeFloorSlabInfo(nNum, nLoc).bValidSlab = IIf(Val(Data(2)) = 0, False, True)
            ' This field is assigned without Val, unlike its neighbours. With Option Strict Off,
            ' the string is converted implicitly to whatever type nSteelType is declared as.
            m_typeFloorSlabInfo(nNum, nLoc).nSteelType = Data(3)
            ' The three length values are read only when the flag field was 0. When the flag is
            ' set, dL1, dL2 and dLL keep whatever they held before this call.
            If m_typeFloorSlabInfo(nNum, nLoc).bValidSlab = False Then

                m_typeFloorSlabInfo(nNum, nLoc).dL1 = Val(Data(4))
                m_typeFloorSlabInfo(nNum, nLoc).dL2 = Val(Data(5))
                m_typeFloorSlabInfo(nNum, nLoc).dLL = Val(Data(6))
            End If
        Else
            MsgBox("床スラブ情報のバージョンが変更になりました。")
        End If
    End Sub

    '----------------------------------------------------------------------------
    '   柱DBデータ作成
    '----------------------------------------------------------------------------
    Private Function InsertDBPillarListByTypeinfo(ByRef typPillarInfo() As PILLARINFO) As Boolean

        Dim i As Integer
        Dim strSQL As String
        Dim strInsert As String

        ' The column list is built once and reused for every row. The values appended in the loop
        ' must follow exactly this column order. Adding or removing a column here needs a matching
        ' change at the same position in the value list.
        strSQL = "INSERT INTO [Tm_PillarList] ("
        strSQL = strSQL & "[ManagementID], "

        strSQL = strSQL & "[PillarName],"
        strSQL = strSQL & "[XMark],"
        strSQL = strSQL & "[YMark],"
        strSQL = strSQL & "[PillarModel],"
        strSQL = strSQL & "[PillarMaterial],"

        strSQL = strSQL & "[CalreLinModel],"
        strSQL = strSQL & "[GammaCoefficientX],"
        strSQL = strSQL & "[GammaCoefficientY],"
        strSQL = strSQL & "[Indication],"
        strSQL = strSQL & "[Remarks],"
        strSQL = strSQL & "[HowtoInput],"
        strSQL = strSQL & "[AutoCalc],"
        strSQL = strSQL & "[Select],"
        strSQL = strSQL & "[PillarShow],"
        strSQL = strSQL & "[Ultimateα],"
        strSQL = strSQL & "[AutoHaikin],"
        strSQL = strSQL & "[AutoInput],"
        strSQL = strSQL & "[TadanCalc],"

        strSQL = strSQL & "[ColumnLoc],"
        strSQL = strSQL & "[CorT],"
        strSQL = strSQL & "[ColumnGroup],"

        strSQL = strSQL & "[ReinforcementRadius],"
        strSQL = strSQL & "[ReinforcementNumberX],"
        strSQL = strSQL & "[ReinforcementNumberY],"
        strSQL = strSQL & "[ReinforcementMaterial],"
        strSQL = strSQL & "[HoopRadius],"
        strSQL = strSQL & "[HoopNumberX],"
        strSQL = strSQL & "[HoopNumberY],"
        strSQL = strSQL & "[HoopMaterial],"
        strSQL = strSQL & "[HoopPitch],"
        strSQL = strSQL & "[HookNum],"
        strSQL = strSQL & "[FootingbeamRadius],"
        strSQL = strSQL & "[FootingbeamMaterial],"
        strSQL = strSQL & "[FootingbeamNum],"
        strSQL = strSQL & "[BaseStirDiameter],"
        strSQL = strSQL & "[BaseStirMaterial],"
        strSQL = strSQL & "[BaseStirNum],"
        strSQL = strSQL & "[BaseStirPitch],"

        strSQL = strSQL & "[RCPillarSize],"
        strSQL = strSQL & "[RCPillarMinimumSize],"
        strSQL = strSQL & "[RCPillarInterval],"
        strSQL = strSQL & "[AutoCalc2],"

        strSQL = strSQL & "[caseHandbook],"
        strSQL = strSQL & "[caseHandbookBase])"

        strSQL = strSQL & " VALUES ("

        ' One INSERT is sent per element. For a zero-length array (UBound -1) the loop body never
        ' runs and the function returns True.
        For i = LBound(typPillarInfo) To UBound(typPillarInfo)

            strInsert = strSQL
            ' ManagementID is the array index plus one. For example, the element at index 0
            ' becomes ID 1. Text fields go through replaceStrQuot inside single quotes, while
            ' numeric fields are written bare using ToString.
            strInsert = strInsert & CStr(i + 1) & " ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).PillarName) & "' ,"
            strInsert = strInsert & typPillarInfo(i).XMark.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).YMark.ToString & " ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).PillarModel) & "' ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).PillarMaterial) & "' ,'"

            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).CalreLinModel) & "' ,"
            strInsert = strInsert & typPillarInfo(i).GammaCoefficientX.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).GammaCoefficientY.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).Indication.ToString & " ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).Remarks) & "' ,"
            strInsert = strInsert & typPillarInfo(i).HowtoInput.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).AutoCalc.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).bSelect.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).PillarShow.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).Ultimateα.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).AutoHaikin.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).AutoInput.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).TadanCalc.ToString & " ,'"

            ' This text is looked up in m_strColumnLoc using nColumnLoc, so nColumnLoc must be a
            ' valid index of that array. Unlike the other text fields, it is not passed through
            ' replaceStrQuot.
            strInsert = strInsert & m_strColumnLoc(typPillarInfo(i).nColumnLoc) & "' ,'"
            ' CorT is written inside quotes, so the column receives its ToString text.
            strInsert = strInsert & typPillarInfo(i).CorT.ToString & "' ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).ColumnGroup) & "' ,"

            strInsert = strInsert & typPillarInfo(i).ReinforcementRadius.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).ReinforcementNumberX.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).ReinforcementNumberY.ToString & " ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).ReinforcementMaterial) & "' ,"
            strInsert = strInsert & typPillarInfo(i).HoopRadius.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).HoopNumberX.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).HoopNumberY.ToString & " ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).HoopMaterial) & "' ,"
            strInsert = strInsert & typPillarInfo(i).HoopPitch.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).HookNum.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).FootingbeamRadius.ToString & " ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).FootingbeamMaterial) & "' ,"
            strInsert = strInsert & typPillarInfo(i).FootingbeamNum.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).BaseStirDiameter.ToString & " ,'"
            strInsert = strInsert & replaceStrQuot(typPillarInfo(i).BaseStirMaterial) & "' ,"
            strInsert = strInsert & typPillarInfo(i).BaseStirNum.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).BaseStirPitch.ToString & " ,"

            strInsert = strInsert & typPillarInfo(i).RCPillarSize.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).RCPillarMinimumSize.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).RCPillarInterval.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).AutoCalc2.ToString & " ,"

            strInsert = strInsert & typPillarInfo(i).caseHandbook.ToString & " ,"
            strInsert = strInsert & typPillarInfo(i).caseHandbookBase.ToString & " )"

            ' The method stops at the first failed statement and returns False. Rows inserted in
            ' earlier iterations are not removed here, so the table can be left with only some of
            ' the elements.
            If execSQL(strInsert) = False Then

                InsertDBPillarListByTypeinfo = False

                Exit Function
            End If
        Next i

        InsertDBPillarListByTypeinfo = True
    End Function

    ''' <summary>
    ''' Stores each element's two sets of stress values, one set per table, using the same
    ''' ManagementID numbering as Tm_PillarList. It then falls back to copying the first table into
    ''' the second when the second appears to hold no data.
    ''' </summary>
    Private Sub insertDBStrengthAll(ByRef typPillarInfo() As PILLARINFO)

        Dim i, j As Integer
        Dim mojiX As String
        Dim mojiY() As String
        Dim str() As String
        Dim sql As String, chkX As String, chkY As String
        Dim strInsert As String
        Dim strDataType As String
        ' Each array gets three elements, indices 0 to 2, but only indices 0 and 1 are used as the
        ' X_ and Y_ prefixes.
        str = New String(2) {}
        mojiY = New String(2) {}

        str(0) = "X_"
        str(1) = "Y_"

        strDataType = ""

        ' Builds 21 column names per axis: 3 long-term, 6 earthquake, 6 short-term and 6 ultimate.
        ' Over two axes that makes 42 columns, X_ first and then Y_. The value loops below must
        ' emit the same 42 values in the same order.
        For j = 0 To 1

            strDataType = strDataType & "[" & str(j) & "AxialStressLong], "
            strDataType = strDataType & "[" & str(j) & "MomentStressLong], "
            strDataType = strDataType & "[" & str(j) & "ShearStressLong], "

            strDataType = strDataType & "[" & str(j) & "AxialStressEarthquake], "
            strDataType = strDataType & "[" & str(j) & "AxialStressEarthquake2], "
            strDataType = strDataType & "[" & str(j) & "MomentStressEarthquake], "
            strDataType = strDataType & "[" & str(j) & "MomentStressEarthquake2], "
            strDataType = strDataType & "[" & str(j) & "ShearStressEarthquake], "
            strDataType = strDataType & "[" & str(j) & "ShearStressEarthquake2], "

            strDataType = strDataType & "[" & str(j) & "AxialStressShort], "
            strDataType = strDataType & "[" & str(j) & "AxialStressShort2], "
            strDataType = strDataType & "[" & str(j) & "MomentStressShort], "
            strDataType = strDataType & "[" & str(j) & "MomentStressShort2], "
            strDataType = strDataType & "[" & str(j) & "ShearStressShort], "
            strDataType = strDataType & "[" & str(j) & "ShearStressShort2], "

            strDataType = strDataType & "[" & str(j) & "AxialStressUltimate], "
            strDataType = strDataType & "[" & str(j) & "AxialStressUltimate2], "
            strDataType = strDataType & "[" & str(j) & "MomentStressUltimate], "
            strDataType = strDataType & "[" & str(j) & "MomentStressUltimate2], "
            strDataType = strDataType & "[" & str(j) & "ShearStressUltimate], "
            strDataType = strDataType & "[" & str(j) & "ShearStressUltimate2] "

            ' A separator is added only between the X group and the Y group, so the final Y column
            ' has no trailing comma before the closing parenthesis.
            If j = 0 Then
                strDataType = strDataType & ", "
            End If

        Next j

        For i = LBound(typPillarInfo) To UBound(typPillarInfo)

            ' The statement prefix is rebuilt for every row because strInsert is overwritten on
            ' each iteration.
            strInsert = "INSERT INTO Tm_StrengthCaluculationSI ("
            strInsert = strInsert & "[ManagementID], "
            strInsert = strInsert & strDataType
            strInsert = strInsert & ") VALUES ("

            ' Using i + 1 gives the same ManagementID that InsertDBPillarListByTypeinfo assigns to
            ' this element.
            strInsert = strInsert & CStr(i + 1) & " ,"

            For j = 0 To 1

                ' For j = 0 the IIf picks the X value and for j = 1 the Y value; IIf evaluates
                ' both branches either way. The CStr and CDbl round trip means a value that does
                ' not convert to Double raises an exception. The order NL, ML, QL, NLE, NRE, MLE,
                ' MRE, QLE, QRE, NS through QS2, NU through QU2 matches the 21 column names per
                ' axis.
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.NL, typPillarInfo(i).PedestalY.NL))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.ML, typPillarInfo(i).PedestalY.ML))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.QL, typPillarInfo(i).PedestalY.QL))
                strInsert = strInsert & CDbl(mojiX).ToString & ","

                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.NLE, typPillarInfo(i).PedestalY.NLE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.NRE, typPillarInfo(i).PedestalY.NRE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.MLE, typPillarInfo(i).PedestalY.MLE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.MRE, typPillarInfo(i).PedestalY.MRE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.QLE, typPillarInfo(i).PedestalY.QLE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.QRE, typPillarInfo(i).PedestalY.QRE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","

                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.NS, typPillarInfo(i).PedestalY.NS))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.NS2, typPillarInfo(i).PedestalY.NS2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.MS, typPillarInfo(i).PedestalY.MS))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.MS2, typPillarInfo(i).PedestalY.MS2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.QS, typPillarInfo(i).PedestalY.QS))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.QS2, typPillarInfo(i).PedestalY.QS2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","

                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.NU, typPillarInfo(i).PedestalY.NU))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.NU2, typPillarInfo(i).PedestalY.NU2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.MU, typPillarInfo(i).PedestalY.MU))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.MU2, typPillarInfo(i).PedestalY.MU2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.QU, typPillarInfo(i).PedestalY.QU))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PedestalX.QU2, typPillarInfo(i).PedestalY.QU2))
                ' The last value of each axis has no comma after it. The check below adds the
                ' separator only after the X group.
                strInsert = strInsert & CDbl(mojiX).ToString

                If j = 0 Then
                    strInsert = strInsert & ", "
                End If
            Next j
            strInsert = strInsert & ") "
            ' The result of execSQL is ignored, so a failed row does not stop the loop and is not
            ' reported.
            execSQL(strInsert)

        Next i

        ' NCBaseのSI2次元用
        For i = LBound(typPillarInfo) To UBound(typPillarInfo)

            ' Same layout as the first table, filled from PillartypeX and PillartypeY instead of
            ' PedestalX and PedestalY.
            strInsert = "INSERT INTO Tm_StrengthCaluculationSI2 ("
            strInsert = strInsert & "[ManagementID], "
            strInsert = strInsert & strDataType
            strInsert = strInsert & ") VALUES ("
            strInsert = strInsert & CStr(i + 1) & " ,"

            For j = 0 To 1

                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.NL, typPillarInfo(i).PillartypeY.NL))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.ML, typPillarInfo(i).PillartypeY.ML))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.QL, typPillarInfo(i).PillartypeY.QL))
                strInsert = strInsert & CDbl(mojiX).ToString & ","

                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.NLE, typPillarInfo(i).PillartypeY.NLE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.NRE, typPillarInfo(i).PillartypeY.NRE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.MLE, typPillarInfo(i).PillartypeY.MLE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.MRE, typPillarInfo(i).PillartypeY.MRE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.QLE, typPillarInfo(i).PillartypeY.QLE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.QRE, typPillarInfo(i).PillartypeY.QRE))
                strInsert = strInsert & CDbl(mojiX).ToString & ","

                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.NS, typPillarInfo(i).PillartypeY.NS))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.NS2, typPillarInfo(i).PillartypeY.NS2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.MS, typPillarInfo(i).PillartypeY.MS))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.MS2, typPillarInfo(i).PillartypeY.MS2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.QS, typPillarInfo(i).PillartypeY.QS))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.QS2, typPillarInfo(i).PillartypeY.QS2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","

                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.NU, typPillarInfo(i).PillartypeY.NU))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.NU2, typPillarInfo(i).PillartypeY.NU2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.MU, typPillarInfo(i).PillartypeY.MU))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.MU2, typPillarInfo(i).PillartypeY.MU2))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.QU, typPillarInfo(i).PillartypeY.QU))
                strInsert = strInsert & CDbl(mojiX).ToString & ","
                mojiX = CStr(IIf(j = 0, typPillarInfo(i).PillartypeX.QU2, typPillarInfo(i).PillartypeY.QU2))
                strInsert = strInsert & CDbl(mojiX).ToString

                If j = 0 Then
                    strInsert = strInsert & ", "
                End If
            Next j
            strInsert = strInsert & ") "
            execSQL(strInsert)

        Next i

        ' Only the row with ManagementID 1 is checked, so the values stored for other elements
        ' never affect the decision below.
        sql = "SELECT [X_AxialStressLong] FROM [Tm_StrengthCaluculationSI2] WHERE ManagementID = 1"
        chkX = execSQLScalar(sql)
        sql = "SELECT [Y_AxialStressLong] FROM [Tm_StrengthCaluculationSI2] WHERE ManagementID = 1"
        chkY = execSQLScalar(sql)

        ' Val reads non-numeric text as 0. For example, if row 1 holds 0 for both X and Y
        ' long-term axial stress, the whole second table is replaced by the first, even if other
        ' rows held nonzero values.
        If Val(chkX) = 0 And Val(chkY) = 0 Then

            ' Every row is deleted first so that the copy below does not add duplicate
            ' ManagementIDs.
            sql = "DELETE * FROM [Tm_StrengthCaluculationSI2];"
            execSQL(sql)

            ' INSERT without a column list maps columns by position, so this copy relies on both
            ' tables having the same column order.
            sql = "INSERT INTO [Tm_StrengthCaluculationSI2] SELECT * FROM [Tm_StrengthCaluculationSI]"
            execSQL(sql)

        End If

    End Sub


    ''' <summary>
    ''' Each array must hold at least 100 elements, because indices 0 to 99 are read. A shorter
    ''' array raises an index error partway through, after some rows are already inserted.
    ''' </summary>
    Private Sub insertDBKeyPlanLabel(ByRef LabelX() As String, ByRef LabelY() As String)

        Dim i As Integer
        Dim iMax As Integer
        Dim strSQL As String

        ' The label count is fixed at 100 rather than taken from the arrays' bounds.
        iMax = 100


        For i = 1 To iMax
            ' MarkNo is 1-based while the array is 0-based. Single quotes are doubled for the SQL
            ' literal; for example, A'1 is stored from the literal 'A''1'. Calling Replace on a
            ' Nothing element raises an exception.
            strSQL = "INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('X', " & i.ToString & ",'" & LabelX(i - 1).Replace("'", "''") & "')"
            execSQL(strSQL)
        Next i
        ' All X rows are written before any Y rows, and failures reported by execSQL are not
        ' checked in either loop.
        For i = 1 To iMax
            strSQL = "INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) VALUES ('Y', " & i.ToString & ",'" & LabelY(i - 1).Replace("'", "''") & "')"
            execSQL(strSQL)
        Next i

    End Sub

End Class
