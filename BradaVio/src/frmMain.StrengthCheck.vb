' Runs per-row strength checks on two stress tables, writes each row's verdict text and colour
' into shared form arrays, and resets the grids and graph between runs.
' calcOneColumn_CalreLinStress calls calcAllCase_CalreLinStress. That method visits rows 0 and
' 3–6, plus the same rows offset by 7, and reads N, M and Q from columns 0, 1 and 3 of
' g_sArrOneColumnCalreLinGraphList. It gets capacities and result codes from
' calcCalreLinMomentQValue, then setCalreLinMomentQValueResult fills columns 2 and 4–8.
' calcAllCase_PillarStress walks the same rows of g_sArrOneColumnPillarGraphList, and for rows
' mapped to a gDefine.m_clmFloorSlabInfo slot both checks fall back to gCommon.calcFloorSlab when
' shear fails. The reduction fields in gDefine carry the largest final-case moment ratio from a
' first pass into an optional second pass.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "パブリック変数(フォーム)"

    ' 計算に使用

    ' NCBase時の使用

#End Region

    ''' <summary>
    ''' Blanks the editable part of two 7-row blocks of the grid and restyles each cell from its
    ''' column and its position i (1 to 7) inside the block. It then reapplies the support colours
    ''' and clears the graph, so the grid and the picture are reset together.
    ''' </summary>
    Public Sub subGraphListClear(ByRef objGin As fzGraph, ByRef objDGV As DataGridView, ByVal ctrPic As PictureBox, ByVal nDGV As Integer)
        Dim i As Long
        Dim j As Long
        Dim nRowCnt As Integer
        Dim nClm As Integer

        ' The last column cleared depends on which grid nDGV names; if g_nSetClm gives less than
        ' 3, the inner loop never runs and only the colour and graph steps take effect.
        nClm = g_nSetClm(nDGV)
        For j = 0 To 1
            For i = 1 To 7
                ' 行カウントを求める
                nRowCnt = 2 + i + 7 * j
                For nCol As Integer = 3 To nClm
                    objDGV.Item(nCol, nRowCnt).Value = ""

                    ' Columns 3, 4 and 6 are input cells: grids 1 and 2 leave them white and
                    ' editable, grid 3 locks them gray, and any other nDGV keeps their old style.
                    ' Columns above 16 are emptied but keep their style.
                    Select Case nCol
                        Case 3, 4, 6
                            Select Case nDGV
                                Case 1, 2
                                    '白
                                    subPaintWhite(objDGV, nCol, nRowCnt)
                                Case 3
                                    'グレー(217,217,217)
                                    subPaintGray1(objDGV, nCol, nRowCnt)
                            End Select
                        ' For columns 5 and 7–9, the second and third rows of each block get the
                        ' darkest gray and the other five rows the light gray.
                        Case 5, 7, 8, 9
                            Select Case i
                                Case 1, 4, 5, 6, 7
                                    'グレー(217,217,217)
                                    subPaintGray1(objDGV, nCol, nRowCnt)
                                Case 2, 3
                                    'グレー(127,127,127)
                                    subPaintGray3(objDGV, nCol, nRowCnt)
                            End Select
                        Case 10, 11
                            Select Case i
                                Case 1, 4, 5, 6, 7
                                    'グレー(191,191,191)
                                    subPaintGray2(objDGV, nCol, nRowCnt)
                                Case 2, 3
                                    'グレー(128,128,128)
                                    subPaintGray3(objDGV, nCol, nRowCnt)
                            End Select
                        ' Columns 12–16 darken the first three rows of each block, not only rows 2
                        ' and 3 as the columns above do.
                        Case 12, 13, 14, 15, 16
                            Select Case i
                                Case 4, 5, 6, 7
                                    'グレー(191,191,191)
                                    subPaintGray2(objDGV, nCol, nRowCnt)
                                Case 1, 2, 3
                                    'グレー(128,128,128)
                                    subPaintGray3(objDGV, nCol, nRowCnt)
                            End Select
                    End Select
                Next

            Next
        Next

        ' 色設定
        setCalcSupportColor(objDGV, nDGV)

        ' グラフクリア
        subGraphClear(objGin, ctrPic)

    End Sub

    Private Sub subPaintGray1(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer)
        'グレー(217,217,217)
        objDGV.Item(nCol, nRow).Style.BackColor = Color.FromArgb(219, 219, 219)
        ' Every gray helper also locks the cell, so colour and editability always change together.
        objDGV.Item(nCol, nRow).ReadOnly = True
    End Sub

    Private Sub subPaintGray2(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer)
        'グレー(191,191,191)
        objDGV.Item(nCol, nRow).Style.BackColor = Color.FromArgb(192, 192, 192)
        objDGV.Item(nCol, nRow).ReadOnly = True
    End Sub

    Private Sub subPaintGray3(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer)
        'グレー(128,128,128)
        objDGV.Item(nCol, nRow).Style.BackColor = Color.FromArgb(128, 128, 128)
        objDGV.Item(nCol, nRow).ReadOnly = True
    End Sub

    Private Sub subPaintWhite(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer)
        '白
        objDGV.Item(nCol, nRow).Style.BackColor = Color.FromArgb(255, 255, 255)
        ' This is the only helper that makes a cell editable again.
        objDGV.Item(nCol, nRow).ReadOnly = False
    End Sub

    ''' <summary>
    ''' Turns the codes from calcCalreLinMomentQValue into text and colour for columns 2 and 4–8 of
    ''' row nRowCnt, reading M from column 1 and Q from column 3 of the same row. A zero dblQAvalue
    ''' sets nResultQ to -2; because nResultQ is passed by value, that only affects this call. When
    ''' N was over the limit, the outputs arrive zeroed, so both M and Q cells show "-" in red. The
    ''' return value is the bending result (0 fail, 1 or 2 pass), while the slab outcome comes back
    ''' through floorResult.
    ''' </summary>
    Private Function setCalreLinMomentQValueResult(ByVal nRowCnt As Integer, _
                                       ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblQvalue As Double, _
                                       ByVal intCalcFlg As Integer, ByVal dblMAvalue As Double, ByVal dblQAvalue As Double, _
                                       ByRef nResultM As Integer, ByVal nResultQ As Integer, ByVal dblResultQMax As Double, _
                                       ByVal nNumber As Integer, _
                                       ByRef floorResult As Integer) _
                                                                        As Integer

        'テキスト文字および色を設定する

        Dim msg As String = "?"

        Dim nCol As Integer
        ' Stays 0 for a failed bending check and also for any nNumber other than 4, 8 or 12.
        Dim nResult1 As Integer = 0

        ' 終局強度を求める
        If (dblQAvalue = 0) Then nResultQ = -2

        '限界曲げモーメント（長期）	Short Ave
        nCol = 2
        If nResultM = -2 Then
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = "-"
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
        Else
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = dblMAvalue.ToString("0.00")
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Black
        End If

        '終局強度Qu (ft)	Qu ft
        nCol = 4
        ' Codes -2, -1 and 0 all show dblResultQMax in red instead of the capacity that was
        ' compared.
        If nResultQ <= 0 Then
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = dblResultQMax.ToString("0.00")
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
        Else
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = dblQAvalue.ToString("0.00")
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Black
        End If

        '曲げ耐力比a	a
        nCol = 5
        If nResultM = -2 Then
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = "-"
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
        Else
            ' The bending ratio is |M| over Mu from AbsWari; for example M of -6 and Mu of 3 gives
            ' "2.00", and a zero Mu gives "-".
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = AbsWari(Val(g_sArrOneColumnCalreLinGraphList(1, nRowCnt)), dblMAvalue)
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Black
        End If

        'せん断強度比b	b
        nCol = 6
        If nResultQ <= 0 Then
            ' On a failed shear check the ratio is taken against the larger of the two shear
            ' capacities, matching the value shown in column 4.
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = AbsWari(Val(g_sArrOneColumnCalreLinGraphList(3, nRowCnt)), dblResultQMax)
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
        Else
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = AbsWari(Val(g_sArrOneColumnCalreLinGraphList(3, nRowCnt)), dblQAvalue)
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Black
        End If

        '曲げ破壊	曲げ破壊
        nCol = 7
        ' Code 0 occurs when Mu came out zero, so it fails here just like -1 and -2.
        If nResultM <= 0 Then
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = "NG"
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
            nResult1 = 0
        Else
            ' The intCalcFlg limit that separates result 1 from result 2 rises with nNumber: 4 for
            ' 4, 6 for 8 and 8 for 12. For example, nNumber 8 with intCalcFlg 7 returns 2.
            Select Case nNumber
                Case 4
                    If intCalcFlg <= 4 Then
                        nResult1 = 1
                    Else
                        nResult1 = 2
                    End If
                Case 8
                    If intCalcFlg <= 6 Then
                        nResult1 = 1
                    Else
                        nResult1 = 2
                    End If
                Case 12
                    If intCalcFlg <= 8 Then
                        nResult1 = 1
                    Else
                        nResult1 = 2
                    End If
            End Select
            If nResult1 = 1 Then
                msg = "OK圧"
            End If
            If nResult1 = 2 Then
                msg = "OK引"
            End If
            ' A zero intCalcFlg leaves the cell blank, but nResult1 has already been decided and
            ' is still returned.
            g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = IIf(intCalcFlg > 0, msg, "")
            g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Black
        End If

        ' These locals are filled only in the slab branch below and then stored into the slab
        ' slot.
        Dim shear As String
        Dim qcapacity As Double
        Dim qshort As Double
        Dim qultimate As Double
        Dim qucapacity As Double

        'せん断破壊	せん断破壊
        nCol = 8
        ' The case chosen here: 1 means Q fits within the first capacity (OK-F), 2 means it fits
        ' only within the second (OK-A), -1 and 0 mean a failure that may be rescued by the slab
        ' check, and -2 means Q was not evaluated.
        Select Case nResultQ
            Case -2
                g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = "-"
                g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
            Case -1, 0
                ' The fallback applies only to rows that getShearStrengthLoc maps to a slot whose
                ' dFC is nonzero; other failing rows show a plain "NG".
                If (existFloorSlabInfo(nRowCnt)) Then
                    getEachShearStrength(g_sArrOneColumnCalreLinGraphList, nRowCnt, qshort, qcapacity, qultimate, qucapacity)
                    Dim loc As Integer = getShearStrengthLoc(nRowCnt)
                    ' The four shear values are written into the slot before calcFloorSlab runs,
                    ' so the check reads this row's figures and not those of an earlier row
                    ' sharing the slot.
                    gDefine.m_clmFloorSlabInfo(loc).dShortShearStrength = qshort
                    gDefine.m_clmFloorSlabInfo(loc).dShortShearCapacity = qcapacity
                    gDefine.m_clmFloorSlabInfo(loc).dUltimateShearStrength = qultimate
                    gDefine.m_clmFloorSlabInfo(loc).dUltimateShearCapacity = qucapacity
                    Dim nLoadCase As Integer = getLoadCasebyRow(nRowCnt)
                    If (gCommon.calcFloorSlab(gDefine.m_clmFloorSlabInfo(loc), nLoadCase)) Then
                        shear = "S-OK"
                        gDefine.m_clmFloorSlabInfo(loc).nCalreLinResult = 1
                        ' floorResult 1 tells calcAllCase_CalreLinStress not to mark the list NG
                        ' for this shear failure.
                        floorResult = 1
                    Else
                        shear = "S-NG"
                        gDefine.m_clmFloorSlabInfo(loc).nCalreLinResult = -1
                        floorResult = 0
                    End If
                    g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = shear
                    ' Both slab verdicts stay red, which keeps them apart from a direct shear
                    ' pass.
                    g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
                Else
                    g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = "NG"
                    g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Red
                End If
            Case 1
                g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = "OK-F"
                g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Black
            Case 2
                g_sArrOneColumnCalreLinGraphList(nCol, nRowCnt) = "OK-A"
                g_sArrCalreLinGraphListCol(nCol, nRowCnt) = System.Drawing.Color.Black
        End Select
        Return nResult1
    End Function

    ''' <summary>
    ''' Maps a table row to a floor-slab slot. In the first block, rows 3 and 5 go to slot 0 and
    ''' rows 4 and 6 to slot 1; in the second block, rows 10 and 12 go to slot 2 and rows 11 and 13
    ''' to slot 3. Row 0, row 7 and every other row give -1. For example, row 12, the first
    ''' final-case row of the second block, maps to slot 2.
    ''' </summary>
    Private Function getShearStrengthLoc(ByVal nRowCnt As Integer) As Integer
        Dim loc As Integer
        Select Case nRowCnt
            Case 0, 1, 2, 7, 8, 9
                loc = -1
            Case 3, 5
                loc = 0
            Case 4, 6
                loc = 1
            Case 10, 12
                loc = 2
            Case 11, 13
                loc = 3
            Case Else
                loc = -1
        End Select
        getShearStrengthLoc = loc
    End Function

    Private Function existFloorSlabInfo(ByVal nRowCnt As Integer) As Boolean
        Dim exist As Boolean = False
        Dim loc As Integer = getShearStrengthLoc(nRowCnt)
        If (loc >= 0) Then
            ' The slot is only indexed when loc is at least 0, so unmapped rows never index the
            ' array with -1.
            exist = IIf((gDefine.m_clmFloorSlabInfo(loc).dFC <> 0), True, False)
        End If
        existFloorSlabInfo = exist
    End Function


    ''' <summary>
    ''' The parameters are strings, so numeric arguments are converted to text on the way in and
    ''' parsed back with CDbl. Both numbers go through gCommon.Trunc at two places before the
    ''' absolute quotient is taken. The quotient is then passed through Trunc again after 0.005 is
    ''' added, and formatted as "0.00".
    ''' </summary>
    Public Function AbsWari(ByVal Num1 As String, ByVal Num2 As String) As String
        Dim Ans As Double
        Dim Wari As Double
        Dim Mae As Double

        Wari = CDbl(Num1)
        Mae = CDbl(Num2)
        ' A zero divisor returns "-" instead of dividing; callers write that text straight into
        ' the ratio column.
        If Mae = 0 Then
            AbsWari = "-"
            Exit Function
        End If

        Ans = System.Math.Abs(gCommon.Trunc(Wari, 2) / gCommon.Trunc(Mae, 2))
        Ans = gCommon.Trunc(Ans + 0.005, 2)

        AbsWari = CStr(Ans.ToString("0.00"))

    End Function

    ' NCBaseの場合の計算を行う
    Private Function calcCalreLinMomentQValue(ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblQvalue As Double, _
                                            ByVal nACase As Long, _
                                            ByRef intCalcFlg As Integer, ByRef dblMAvalue As Double, ByRef dblQAvalue As Double, _
                                            ByRef nResultM As Integer, ByRef nResultQ As Integer, ByRef dblResultQMax As Double) As Boolean

        ' Works out the bending capacity and two shear capacities for one row and reports codes
        ' through its ByRef arguments: nResultM (-2 N over limit, -1 fail, 0 zero Mu, 1 pass) and
        ' nResultQ (-1 fail, 1 or 2 pass). dblResultQMax returns the larger shear capacity.
        Dim dblMomentQvalue As Double

        Dim dblQuLValue As Double        ' (計算中)限界耐力 fLな荷重
        Dim dblQuSValue As Double        ' (計算中)終局せん断耐力 fSな荷重

        calcCalreLinMomentQValue = True

        nResultM = 0
        nResultQ = 0

        ' ２）複数の柱の内の応力度の最も蓄積されている位置についても第十一による検定を行うものとする
        If dblNvalue > gDefine.m_ncN0(nACase) Then
            ' An axial force above gDefine.m_ncN0 for this load case stops the check here; every
            ' output is zeroed, and nResultQ stays 0, which setCalreLinMomentQValueResult turns
            ' into -2 because dblQAvalue is zero.
            nResultM = -2
            intCalcFlg = 0
            dblMAvalue = 0
            dblQAvalue = 0
            dblResultQMax = 0
            Exit Function
        End If

        ' Mu算出
        dblMomentQvalue = calcNCMoment(nACase, dblNvalue)
        dblMAvalue = dblMomentQvalue


        ' 結果の設定
        ' 曲げモーメントの検定
        ' 短期荷重時と終局時
        If dblMAvalue <> 0 Then
            ' The ratio goes through gCommon.Trunc at two places before it is compared with 1; a
            ' zero Mu skips this test and leaves nResultM at 0.
            If gCommon.Trunc(Math.Abs(dblMvalue / dblMAvalue), 2) > 1 Then
                nResultM = -1
            Else
                nResultM = 1
            End If
        End If

        ' The shear capacities dblQuLValue and dblQuSValue are taken from this call, and they
        ' depend on the Mu just computed, so the moment step must come first.
        calcNCQvalue(gDefine.m_pNCModel.nBaseNumber, nACase, intCalcFlg, dblNvalue, dblMvalue, dblMomentQvalue, dblQuLValue, dblQuSValue)

        ' The first capacity is tried first and the second only when it is exceeded. For example,
        ' with Q 30, QuL 25 and QuS 40, dblQAvalue becomes 40 and nResultQ 2, while Q 45 gives -1.
        If Math.Abs(dblQvalue) <= Math.Abs(dblQuLValue) Then
            dblQAvalue = dblQuLValue
            nResultQ = 1
        Else
            dblQAvalue = dblQuSValue
            If Math.Abs(dblQvalue) <= Math.Abs(dblQuSValue) Then
                nResultQ = 2
            Else
                nResultQ = -1
            End If
        End If
        ' Compares absolute values, so the reported maximum is never negative.
        dblResultQMax = IIf(Math.Abs(dblQuLValue) > Math.Abs(dblQuSValue), Math.Abs(dblQuLValue), Math.Abs(dblQuSValue))
        calcCalreLinMomentQValue = True
    End Function

    ''' <summary>
    ''' Runs both row blocks through the long-term case (one row), then through cases 1 and 2 (two
    ''' rows each), i.e. rows 0, 3–6, 7 and 10–13. Returns 1 when every bending check gave 1,
    ''' otherwise the code of the last row, in loop order, whose check gave 0 or 2. For example, row
    ''' 3 giving 0 and then row 12 giving 2 returns 2.
    ''' </summary>
    Private Function calcAllCase_CalreLinStress() As Integer
        Dim dblNvalue As Double
        Dim dblMvalue As Double
        Dim dblQvalue As Double

        Dim i As Integer                ' 応力を求めた列数カウント用（隅柱・外柱・中柱）
        Dim j As Long                   ' 0=とりあえず仮決定、1=荷重算出、長期は 0のみ。短期・終局は1
        Dim nACase As Integer           ' 長期、仮決定、避難時
        Dim nResultM As Integer         ' 曲げモーメントの検定結果
        Dim nResultQ As Integer         ' 終局強度の検定結果
        Dim nRowCnt As Integer          ' 行カウント
        Dim nFinalResult As Integer     ' 判定結果
        Dim dblResultQMax As Double     ' 最大Q値
        Dim dblRacio As Double

        calcAllCase_CalreLinStress = 0

        nResultM = 0
        nResultQ = 0
        nRowCnt = 0
        nFinalResult = 1
        ' The list verdict starts as OK and only ever changes to NG, so one failing row keeps it
        ' NG for the rest of the pass.
        gDefine.m_strListNCResult = "OK"

        For i = 0 To 1
            ' 柱の０行目2行目の差
            Dim nAddRowC As Integer
            nAddRowC = IIf(i = 0, 0, 7)
            For nACase = 0 To 2
                ' 荷重ケース別実行
                ' 長期のときは0のみ
                ' 短期・終局は1
                Dim nJCnt As Long

                nJCnt = IIf(nACase = 0, 0, 1)
                ' a)仮定する曲げモーメントについて計算を行う
                For j = 0 To nJCnt
                    ' Only the final case (nACase 2) runs with m_bIsFinalCalc set, and the flag is
                    ' reset before every row.
                    gDefine.m_bIsFinalCalc = False
                    Select Case nACase
                        Case 0
                            nRowCnt = 0 + nAddRowC
                        Case 1
                            nRowCnt = 3 + j + nAddRowC
                        Case 2
                            nRowCnt = 5 + j + nAddRowC
                            gDefine.m_bIsFinalCalc = True
                    End Select

                    ' 仮定するN/M/Qをセットする
                    dblNvalue = Val(g_sArrOneColumnCalreLinGraphList(0, nRowCnt))
                    dblMvalue = Val(g_sArrOneColumnCalreLinGraphList(1, nRowCnt))
                    dblQvalue = Val(g_sArrOneColumnCalreLinGraphList(3, nRowCnt))


                    ' 許容限界 Nについては一次最適設計（NとMの計算）済み
                    ' 許容限界 M
                    ' 許容限界 Q 短期荷重時  長期・設計用地震動に対してをあらかじめ行う...
                    ' 終局・荷重時割増ありをあらかじめ行う...


                    ' 柱脚の検定の実施
                    ' 最大Nになるとき、最大Mになるとき、最大Qになる時で限界曲げモーメントMaは 常に最大値と思われる
                    ' N値を変化してN-Qの最大値を決定する
                    ' And 最大Q値をそれなりに変化してN-Me-Qの時の
                    ' M-Q相関図に当てはめM点が内側に入ればOKである for i
                    ' Nの変化を求める dblNvalueと dblMaxOfNvalueを変化させNeoMの最大値も求める
                    'M, Q

                    If Not calcCalreLinMomentQValue(dblNvalue, dblMvalue, dblQvalue, _
                                              nACase, intCalcFlg, _
                                              dblMAvalue, dblQAvalue, _
                                              nResultM, _
                                              nResultQ, _
                                              dblResultQMax) Then
                        calcAllCase_CalreLinStress = 0
                        Exit Function
                    End If

                    ' Keeps the largest final-case moment ratio seen in this pass;
                    ' calcOneColumn_CalreLinStress uses it to decide on a second pass.
                    If gDefine.m_bEnableReduction10Flag And gDefine.m_bIsFinalCalc Then
                        dblRacio = Math.Abs(dblMvalue / dblMAvalue)
                        ' Running maximum: ratios of 1.05 and then 0.98 leave 1.05.
                        gDefine.m_dFinalStressMaxRacioForReduction10 = IIf((gDefine.m_dFinalStressMaxRacioForReduction10 > dblRacio), gDefine.m_dFinalStressMaxRacioForReduction10, dblRacio)
                    End If


                    Dim floorResult As Integer
                    ' Reset for each row because setCalreLinMomentQValueResult only writes
                    ' floorResult when the slab branch runs.
                    floorResult = 0
                    ' テキストおよび色設定
                    Dim nResult1 As Integer
                    nResult1 = setCalreLinMomentQValueResult(nRowCnt, dblNvalue, dblMvalue, dblQvalue, _
                                                intCalcFlg, dblMAvalue, dblQAvalue, _
                                                nResultM, _
                                                nResultQ, dblResultQMax, gDefine.m_pNCModel.nBaseNumber, _
                                                floorResult)

                    If nResult1 = 0 Then nFinalResult = 0
                    If nResult1 = 2 Then nFinalResult = 2

                    If (nResultM <= 0) Then
                        gDefine.m_strListNCResult = "NG"
                    End If

                    ' A shear failure marks the list NG unless the slab check on that row passed.
                    If (nResultQ <= 0 And floorResult = 0) Then
                        gDefine.m_strListNCResult = "NG"
                    End If

                Next

            Next
        Next

        calcAllCase_CalreLinStress = nFinalResult
    End Function

    ''' <summary>
    ''' Runs the full check once with the reduction state cleared. If the largest final-case ratio
    ''' lies strictly between 1 and 1.11 and the reduction is enabled, the ratio is kept in
    ''' m_dFinalStressRacioForReduction10, m_bReduction10Percent is set, and the check runs again.
    ''' The second result replaces nColumnCorT, and the label shows "*". For example, a maximum of
    ''' 1.05 triggers the rerun, while 1.00 or 1.11 does not.
    ''' </summary>
    Private Sub calcOneColumn_CalreLinStress()
        StressGraph.initNCCalc()
        gDefine.m_dFinalStressRacioForReduction10 = 0
        gDefine.m_dFinalStressMaxRacioForReduction10 = 0
        gDefine.m_bReduction10Percent = False
        lblBUS5Strength.Text = ""
        gDefine.m_pillar.nColumnCorT = calcAllCase_CalreLinStress()

        If 1 < gDefine.m_dFinalStressMaxRacioForReduction10 And _
            gDefine.m_dFinalStressMaxRacioForReduction10 < 1.11 And gDefine.m_bEnableReduction10Flag Then
            gDefine.m_dFinalStressRacioForReduction10 = gDefine.m_dFinalStressMaxRacioForReduction10
            ' Cleared so that the second pass collects its own maximum instead of keeping the
            ' first pass's value.
            gDefine.m_dFinalStressMaxRacioForReduction10 = 0
            gDefine.m_bReduction10Percent = True
            gDefine.m_pillar.nColumnCorT = calcAllCase_CalreLinStress()
            lblBUS5Strength.Text = "*"
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any N, M or Q cell (columns 0, 1 and 3) in rows 0–13 parses to a nonzero
    ''' number; empty or non-numeric text counts as zero through Val.
    ''' </summary>
    Private Function checkExsistStress() As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim nExsit As Boolean
        Dim dblValue As Double

        nExsit = False

        For i = 0 To 3
            Select Case i
                Case 0, 1, 3
                    ' 列別
                    For j = 0 To 13
                        ' 行別
                        dblValue = Val(g_sArrOneColumnCalreLinGraphList(i, j))
                        If dblValue <> 0 Then
                            nExsit = True
                        End If
                    Next
            End Select
        Next

        checkExsistStress = nExsit

    End Function

    ' 計算エラーの場合の設定
    Private Sub setPillarStrengthErrorValue(ByVal nRowCnt As Integer)
        ' Mu
        g_sArrOneColumnPillarGraphList(2, nRowCnt) = ""

        ' Qu
        g_sArrOneColumnPillarGraphList(4, nRowCnt) = ""

        ' a
        g_sArrOneColumnPillarGraphList(5, nRowCnt) = "NG "

        ' b
        g_sArrOneColumnPillarGraphList(6, nRowCnt) = "NG "

        ' 曲げ破壊
        g_sArrOneColumnPillarGraphList(7, nRowCnt) = "不可"

        ' せん断破壊
        g_sArrOneColumnPillarGraphList(8, nRowCnt) = "不可"
    End Sub


    ''' <summary>
    ''' Fills the capacity, ratio and verdict columns of one pillar row from the capacities the
    ''' calculation returned. The bending and shear verdicts are read back from the ratio text
    ''' written just above, so columns 5 and 6 must be filled first.
    ''' </summary>
    Private Sub setPillarStrengthValue(ByVal nRowCnt As Integer, _
                                ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblQvalue As Double, _
                                ByVal intCalcFlg As Integer, ByVal dblMAvalue As Double, ByVal dblQAvalue As Double, _
                                ByVal nNumber As Integer)

        ' 限界曲げモーメント（長期）	Short Ave Mu
        g_sArrOneColumnPillarGraphList(2, nRowCnt) = dblMAvalue.ToString("0.00")

        '""終局強度Qu (ft)	Qu ft
        g_sArrOneColumnPillarGraphList(4, nRowCnt) = dblQAvalue.ToString("0.00")

        ' 曲げ耐力比a	a
        g_sArrOneColumnPillarGraphList(5, nRowCnt) = AbsWari(Val(g_sArrOneColumnPillarGraphList(1, nRowCnt)), dblMAvalue)

        '""せん断強度比b	b
        g_sArrOneColumnPillarGraphList(6, nRowCnt) = AbsWari(Val(g_sArrOneColumnPillarGraphList(3, nRowCnt)), dblQAvalue)

        '""曲げ破壊	曲げ破壊
        If Val(g_sArrOneColumnPillarGraphList(5, nRowCnt)) <= 1 Then
            ' The limit is inclusive: a ratio of "1.00" passes and "1.01" fails.
            g_sArrOneColumnPillarGraphList(7, nRowCnt) = "OK"
        Else
            g_sArrOneColumnPillarGraphList(7, nRowCnt) = "NG"
            g_sArrPillarGraphListCol(7, nRowCnt) = System.Drawing.Color.Red
        End If
        '""せん断破壊	せん断破壊
        If Val(g_sArrOneColumnPillarGraphList(6, nRowCnt)) <= 1 Then
            g_sArrOneColumnPillarGraphList(8, nRowCnt) = "OK"
        Else
            Dim qcapacity As Double
            Dim qshort As Double
            Dim qultimate As Double
            Dim qucapacity As Double
            ' Same slab fallback as the base check, but it records nPillarResult instead of
            ' nCalreLinResult.
            If (existFloorSlabInfo(nRowCnt)) Then
                ' As in the base check, the shear values are stored in the slot before
                ' calcFloorSlab runs, and the verdict is kept in the same slot.
                getEachShearStrength(g_sArrOneColumnPillarGraphList, nRowCnt, qshort, qcapacity, qultimate, qucapacity)
                Dim loc As Integer = getShearStrengthLoc(nRowCnt)
                gDefine.m_clmFloorSlabInfo(loc).dShortShearStrength = qshort
                gDefine.m_clmFloorSlabInfo(loc).dShortShearCapacity = qcapacity
                gDefine.m_clmFloorSlabInfo(loc).dUltimateShearStrength = qultimate
                gDefine.m_clmFloorSlabInfo(loc).dUltimateShearCapacity = qucapacity
                Dim nLoadCase As Integer = getLoadCasebyRow(nRowCnt)
                Dim shear As String
                If (gCommon.calcFloorSlab(gDefine.m_clmFloorSlabInfo(loc), nLoadCase)) Then
                    shear = "S-OK"
                    gDefine.m_clmFloorSlabInfo(loc).nPillarResult = 1
                Else
                    shear = "S-NG"
                    gDefine.m_clmFloorSlabInfo(loc).nPillarResult = -1
                End If
                g_sArrOneColumnPillarGraphList(8, nRowCnt) = shear
                g_sArrPillarGraphListCol(8, nRowCnt) = System.Drawing.Color.Red
            Else
                g_sArrOneColumnPillarGraphList(8, nRowCnt) = "NG"
                g_sArrPillarGraphListCol(8, nRowCnt) = System.Drawing.Color.Red
            End If
        End If

        ' In hybrid mode 2, a bending failure blanks the shear capacity and ratio and forces the
        ' shear verdict to NG, overriding any slab result written above.
        If (gDefine.m_nHybrid = 2) Then
            If (g_sArrOneColumnPillarGraphList(7, nRowCnt) = "NG") Then
                g_sArrOneColumnPillarGraphList(4, nRowCnt) = "-"
                g_sArrOneColumnPillarGraphList(6, nRowCnt) = "-"
                g_sArrOneColumnPillarGraphList(8, nRowCnt) = "NG"
                g_sArrPillarGraphListCol(4, nRowCnt) = System.Drawing.Color.Red
                g_sArrPillarGraphListCol(6, nRowCnt) = System.Drawing.Color.Red
                g_sArrPillarGraphListCol(8, nRowCnt) = System.Drawing.Color.Red
            End If
        End If

    End Sub


    ''' <summary>
    ''' Uses the same row layout as calcAllCase_CalreLinStress but works on the pillar table and
    ''' passes the block index i to the calculation. Returns True only when the calculation
    ''' succeeded for every row visited.
    ''' </summary>
    Public Function calcAllCase_PillarStress() As Boolean
        Dim dblNvalue As Double
        Dim dblMvalue As Double
        Dim dblQvalue As Double

        Dim dblMvalueBefore As Double    ' 最大モーメントの計算前の値
        Dim dblQvalueBefore As Double    ' 最大モーメントの計算前の値
        Dim i As Integer                ' 応力を求めた列数カウント用（隅柱・外柱・中柱）
        Dim j As Long                   ' 0=とりあえず仮決定、1=荷重算出、長期は 0のみ。短期・終局は1
        Dim nACase As Integer           ' 長期、仮決定、避難時
        Dim nRowCnt As Integer          ' 行カウント

        Dim nCheckOk As Boolean

        calcAllCase_PillarStress = False

        nRowCnt = 0
        nCheckOk = True

        For i = 0 To 1
            ' 柱の０行目2行目の差
            Dim nAddRowC As Integer
            nAddRowC = IIf(i = 0, 0, 7)
            For nACase = 0 To 2
                ' 荷重ケース別実行
                ' 長期のときは0のみ
                ' 短期・終局は1
                Dim nJCnt As Long

                nJCnt = IIf(nACase = 0, 0, 1)
                ' a)仮定する曲げモーメントについて計算を行う
                For j = 0 To nJCnt
                    Select Case nACase
                        Case 0
                            nRowCnt = 0 + nAddRowC
                        Case 1
                            nRowCnt = 3 + j + nAddRowC
                        Case 2
                            nRowCnt = 5 + j + nAddRowC
                    End Select

                    ' 仮定するN/M/Qをセットする
                    dblNvalue = Val(g_sArrOneColumnPillarGraphList(0, nRowCnt))
                    dblMvalue = Val(g_sArrOneColumnPillarGraphList(1, nRowCnt))
                    dblQvalue = Val(g_sArrOneColumnPillarGraphList(3, nRowCnt))
                    ' Keeps the M and Q read from the table so the calculation receives them next
                    ' to dblMvalue and dblQvalue.
                    dblMvalueBefore = dblMvalue
                    dblQvalueBefore = dblQvalue


                    ' 許容限界 Nについては一次最適設計（NとMの計算）済み
                    ' 許容限界 M
                    ' 許容限界 Q 短期荷重時  長期・設計用地震動に対してをあらかじめ行う...
                    ' 終局・荷重時割増ありをあらかじめ行う...


                    ' 柱脚の検定の実施
                    ' 最大Nになるとき、最大Mになるとき、最大Qになる時で限界曲げモーメントMaは 常に最大値と思われる
                    ' N値を変化してN-Qの最大値を決定する
                    ' And 最大Q値をそれなりに変化してN-Me-Qの時の
                    ' M-Q相関図に当てはめM点が内側に入ればOKである for i
                    ' Nの変化を求める dblNvalueと dblMaxOfNvalueを変化させNeoMの最大値も求める
                    'M, Q
                    ' RC/SRC等のポイント

                    If Not calcPillarStressMomentQValue(dblNvalue, dblMvalue, dblQvalue, _
                                              nACase, i, intCalcFlg, _
                                              dblMAvalue, dblQAvalue, _
                                              dblMvalueBefore, dblQvalueBefore) Then
                        ' エラー処理
                        setPillarStrengthErrorValue(nRowCnt)
                        ' One failed row makes the result False, but the loop continues so every
                        ' row is still filled in.
                        nCheckOk = False
                    Else
                        ' テキストおよび色設定
                        setPillarStrengthValue(nRowCnt, dblNvalue, dblMvalue, dblQvalue, _
                                           intCalcFlg, dblMAvalue, dblQAvalue, gDefine.m_pNCModel.nBaseNumber)
                    End If

                Next

            Next
        Next

        calcAllCase_PillarStress = nCheckOk

    End Function


    ''' <summary>
    ''' Picks the swatch colour for load case 0, 1 or 2 and applies it as the line colour of
    ''' ginCalreLin; any other index leaves myColor at its default value.
    ''' </summary>
    Private Sub setGraphColor(ByVal lngi As Integer)
        Dim myColor As Color
        Dim myINTColor As Integer
        Select Case lngi
            Case 0
                myColor = shpLongGraphColor.BackColor
            Case 1
                myColor = shpShortGraphColor.BackColor
            Case 2
                myColor = shpUltimateGraphColor.BackColor
        End Select

        ' 色を変更する

        myINTColor = gCommon.getIntFromRGB(myColor.R, myColor.G, myColor.B)
        gCommon.setGLineType(ginCalreLin, -1, -1, myINTColor)
    End Sub

    ''' <summary>
    ''' Appends a row but writes into nListRow, so the caller must pass the index of the newly added
    ''' row, i.e. the row count before the call.
    ''' </summary>
    Private Sub setBrowseList(ByRef dgvObject As DataGridView, ByVal nListRow As Integer, ByVal strName As String, ByVal strField As String, ByVal strValue As String)
        dgvObject.Rows.Add()
        dgvObject.Item(0, nListRow).Value = strName
        dgvObject.Item(1, nListRow).Value = strField
        dgvObject.Item(2, nListRow).Value = strValue
    End Sub

    ''' <summary>
    ''' Route-3 results show "-" for both values; otherwise a zero value also shows "-", and for
    ''' example 1.234 shows "1.23".
    ''' </summary>
    Private Sub setShowGamma(ByVal dGammaX As Double, ByVal dGammaY As Double)
        If gDefine.m_Env.bCalcedRoute3 Then
            txtGammaValueX.Text = "-"
            txtGammaValueY.Text = "-"
        Else
            If dGammaX = 0 Then
                txtGammaValueX.Text = "-"
            Else
                txtGammaValueX.Text = dGammaX.ToString("0.00")
            End If
            If dGammaY = 0 Then
                txtGammaValueY.Text = "-"
            Else
                txtGammaValueY.Text = dGammaY.ToString("0.00")
            End If
        End If
    End Sub

    Public Sub setShowFC()
        ' Uses default formatting, so the number of decimals follows the stored value rather than
        ' a fixed pattern.
        txtFcValue.Text = gDefine.m_Env.dFcValue.ToString()
    End Sub


End Class
