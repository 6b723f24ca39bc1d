' Checks a reinforced concrete column section at a column base for bending and shear under one
' load case. It reads bar sizes and material stresses from the beam tables, and the section data
' from the shared gDefine settings. For the long-term and seismic cases it computes the axial
' forces N0 to N4 at the state boundaries and stores them in gDefine per case. It then picks the
' state whose band holds the axial force, solves the neutral axis, and sums the concrete and bar
' forces into an allowable moment. For the ultimate case it finds the neutral axis depth by
' bisection with clipped bar strains. The moment is compared with the demand, and a shear capacity
' is built from the concrete allowable, the hoop ratio and, in the ultimate case, an axial-force
' term.
Imports System.Data.OleDb
Imports System.Math

Module mdlPillarCalc
    ''' <summary>
    ''' Returns the allowable moment and shear for one direction and load case through dblMAvalue
    ''' and dblQAvalue. intCalcFlg gets the N-M state used (1 to 4), or 0 when the axial force lies
    ''' outside the checked range. nACase 0 is long-term, 1 seismic and 2 ultimate. nXY 0 takes the
    ''' X bar count for the face rows and the Y count for the side spacing; 1 swaps them. dblMUvalue
    ''' and dblQUvalue are read only by the ultimate shear formula.
    ''' </summary>
    Public Function calcPillarStressMomentQValue(ByVal dblNvalue As Double, _
            ByVal dblMvalue As Double, ByVal dblQvalue As Double, _
            ByVal nACase As Integer, ByVal nXY As Integer, _
            ByRef intCalcFlg As Integer, ByRef dblMAvalue As Double, _
            ByRef dblQAvalue As Double, _
            ByVal dblMUvalue As Double, ByVal dblQUvalue As Double) As Boolean
        ' A runtime error logs the error and returns False.
        On Error GoTo ErrorHandler
        '-----------------------------------------------
        '   　機能：柱脚の柱断面検定（曲げ・せん断）
        '           鉄筋コン柱
        '-----------------------------------------------
        '*** 変数定義
        Dim dblAn As Double         '主筋断面積
        Dim dblAt As Double         'フープ断面積
        Dim dPt As Integer          '主筋径
        Dim dHT As Integer          'フープ径
        Dim intSigmaB As Integer
        Dim nYoung As Integer       'ヤング係数比
        Dim dblE As Double
        Dim dblFc As Double         'コンクリート強度
        Dim dYori As Double
        Dim dblQA As Double
        Dim dblFtBar As Double
        Dim dblMA As Double
        Dim dblMU As Double
        Dim dblMu1 As Double
        Dim dblNu1 As Double

        Dim dblReA1 As Double
        Dim dblReA2 As Double
        Dim dblReA2Half As Double
        Dim dblReA2Pair As Double
        Dim dblReA3 As Double
        Dim dblLAMBDA As Double
        Dim dblKai As Double
        Dim dblAlpha As Double
        Dim k As Double
        Dim dblHoopSaa As Double    'フープ面積
        Dim dblJ As Double
        Dim dblNArea As Double
        Dim dblHx As Double
        Dim arrSigmaT(1, 1) As Double
        Dim dblKbarC As Double
        Dim arrSigmaS(1, 1) As Double
        Dim dTrebPA As Double
        Dim dblX1 As Double
        Dim dblX2 As Double
        Dim dblX3 As Double
        Dim dblPwo As Double
        Dim kbar As Double
        Dim dblJt As Double
        Dim dblPwdo As Double
        Dim dblLof As Double
        Dim dblxyz As Double
        Dim dblPwoPho As Double
        Dim dblignorePAatJ As Double
        Dim dHX As Double
        Dim dHRate As Double
        Dim dblFc3 As Double
        Dim dblHh As Double
        Dim dblDpt As Double
        Dim dblBarPos As Double
        Dim dblPho As Double
        Dim dCoverDis As Double     'コンクリートのかぶり厚さ
        Dim dBarHY As Double
        Dim dtH As DataTable = Nothing
        Dim dblEu As Double
        Dim dblStrainEX As Double
        Dim dblStrainEY As Double
        Dim dblStrainEZ As Double
        Dim dblStrainY As Double
        Dim intBar As Integer
        Dim dblDx As Double
        Dim dblMidMom As Double
        Dim dblX1Area As Double
        Dim dblX23Area As Double
        Dim dblTrebInteg As Double
        Dim dblX3Mom As Double
        Dim dblNvalue1Loop As Double
        Dim nCommnt As Long         'A2 - 本数
        Dim dblX1Mu1 As Double
        Dim dblX2Mu1 As Double
        Dim dblX3Mu1 As Double
        Dim dblJw As Double
        Dim dblReb As Double
        Dim dblReY As Double
        Dim dblPw As Double
        Dim strBeamName As String
        Dim strCommnt As String
        Dim strSQLH As String
        Dim dblQuadB As Double
        Dim dblQuadC As Double
        Dim dblTrebler As Double
        Dim wknXt As Double         '中立軸位置
        Dim dblNd As Double
        Dim dblNdb As Double
        Dim Xt As Double
        Dim dblTrebler2 As Double
        Dim i1 As Integer
        Dim i2 As Integer
        Dim bolCommnet As Boolean
        Dim count As Long
        Dim loopMax As Long
        Dim dblcnx As Double
        Dim dblcn1 As Double
        Dim dblPitch As Double
        Dim dN1w As Double
        Dim dVcw As Double
        Dim dVosb As Double
        Dim dblPwdo2 As Double
        Dim dblSigmaYu As Double

        If gDefine.m_nHybrid = 2 Then
            ' In hybrid mode 2 this gCommon length check runs first; on failure nothing else is
            ' computed and the ByRef outputs keep the caller's values.
            If Not gCommon.chkRCcolumnFixLength(gDefine.m_Env.dFcValue, gDefine.m_pillar.nHookNum, gDefine.m_pNCModel.nBaseNumber, CInt(gDefine.m_pillar.strReinforcementRadius), CInt(gDefine.m_pNCModel.strNCBoltSize)) Then
                calcPillarStressMomentQValue = False
                Exit Function
            End If
        End If
        ' From here on every early exit reports True. Only the hoop ratio check below, a runtime
        ' error, or an exit before this line, returns False.
        calcPillarStressMomentQValue = True

        nYoung = gDefine.m_Env.nYoungValue
        ' dblE is used only in the ultimate case, to turn the clipped strains into bar stresses
        ' and to derive the yield strain dblStrainY.
        dblE = gDefine.m_Env.dFcValue * 1000
        dblFc = gDefine.m_Env.dFcValue / 10

        strSQLH = "SELECT * FROM T_BeamList "
        Call mdlDB.getDataTable(dtH, gDefine.m_da, "t_BeamList", strSQLH)
        ' When several rows share a name the last match wins; with no match dPt, dHT, dblAn and
        ' dblAt stay 0, so every bar area and ratio below becomes 0.
        For i1 = 0 To dtH.Rows.Count - 1
            strBeamName = dtH.Rows(i1)("BeamName")
            If strBeamName = gDefine.m_pillar.strReinforcementRadius Then
                dPt = dtH.Rows(i1)("BeamRadius")      'mm
                dblAn = dtH.Rows(i1)("BeamArea")      'cm^2
            End If
            If strBeamName = gDefine.m_pillar.strHoopRadius Then
                dHT = dtH.Rows(i1)("BeamRadius")      'mm
                dblAt = dtH.Rows(i1)("BeamArea")      'cm^2
            End If
        Next
        ' Example: a hoop size of 10 with a 22 mm main bar gives dblHh = (15 - 11)/1.414 = 2.83,
        ' and with dHT = 10, dblHx = 50 + 10 + 15 - 2.83 = 72.17 mm.
        dblHh = (3 * Val(gDefine.m_pillar.strHoopRadius) / 2 - (dPt / 2)) / Sqrt(2)
        dblHx = 50 + (dHT) + 3 * Val(gDefine.m_pillar.strHoopRadius) / 2 - (dblHh)

        ' dHX and dCoverDis hold the same value in cm, so the A1 bars sit dHX from the compression
        ' face and the A3 bars the same distance from the opposite face; dHRate and dBarHY give
        ' that distance as a fraction of the depth.
        dHX = dblHx * 0.1                     'cm
        dHRate = dblHx * 0.1 / (gDefine.m_pillar.dPillarSize * 0.1)
        dCoverDis = dblHx * 0.1
        dBarHY = dblHx * 0.1 / (gDefine.m_pillar.dPillarSize * 0.1)
        ' dblDx is the distance between the two outer bar rows: for a 500 mm column, 50 - 7.217 -
        ' 7.217 = 35.57 cm, and with 4 bars along the side dblDpt = 35.57/3 = 11.86 cm. A count of
        ' 1 divides a Double by zero and yields infinity rather than an error.
        dblDx = gDefine.m_pillar.dPillarSize * 0.1 - dHX - dCoverDis
        If nXY = 0 Then
            dblDpt = dblDx / (gDefine.m_pillar.nReinMainNumY - 1)
        Else
            dblDpt = dblDx / (gDefine.m_pillar.nReinMainNumX - 1)
        End If

        strSQLH = "SELECT * FROM T_BeamMaterialList;"
        Call mdlDB.getDataTable(dtH, gDefine.m_da, "T_BeamMaterialList", strSQLH)
        ' Index (0, x) holds the long-term and (1, x) the short-term stresses, with column 0 axial
        ' and column 1 shear, each scaled by dSIValue. arrSigmaT is for main bars and arrSigmaS
        ' for hoops; an unmatched material leaves its entries at 0.
        For i2 = 0 To dtH.Rows.Count - 1
            If gCommon.chkNull(dtH.Rows(i2)("BeamMaterialName")) = gDefine.m_pillar.strReinforcementMaterial Then
                arrSigmaT(0, 0) = gCommon.getDtDouble(dtH, "BeamAxialStressLong", i2) * gDefine.m_Env.dSIValue
                arrSigmaT(0, 1) = gCommon.getDtDouble(dtH, "BeamShearStressLong", i2) * gDefine.m_Env.dSIValue
                arrSigmaT(1, 0) = gCommon.getDtDouble(dtH, "BeamAxialStressShort", i2) * gDefine.m_Env.dSIValue
                arrSigmaT(1, 1) = gCommon.getDtDouble(dtH, "BeamShearStressShort", i2) * gDefine.m_Env.dSIValue
                ' For flagged materials, bars whose size reaches the ReinforcementName threshold
                ' take the long-term axial value from BeamAxialStressLong2; short-term values stay
                ' as read.
                If dtH.Rows(i2)("Reinforcementcheck") Then
                    If Val(gDefine.m_pillar.strReinforcementRadius) >= gCommon.getDtDouble(dtH, "ReinforcementName", i2) Then
                        arrSigmaT(0, 0) = gCommon.getDtDouble(dtH, "BeamAxialStressLong2", i2) * gDefine.m_Env.dSIValue
                    End If
                End If

            End If
            If gCommon.chkNull(dtH.Rows(i2)("BeamMaterialName")) = gDefine.m_pillar.strHoopMaterial Then
                arrSigmaS(0, 0) = gCommon.getDtDouble(dtH, "BeamAxialStressLong", i2) * gDefine.m_Env.dSIValue
                arrSigmaS(0, 1) = gCommon.getDtDouble(dtH, "BeamShearStressLong", i2) * gDefine.m_Env.dSIValue
                arrSigmaS(1, 0) = gCommon.getDtDouble(dtH, "BeamAxialStressShort", i2) * gDefine.m_Env.dSIValue
                arrSigmaS(1, 1) = gCommon.getDtDouble(dtH, "BeamShearStressShort", i2) * gDefine.m_Env.dSIValue
                If dtH.Rows(i2)("Reinforcementcheck") Then
                    If Val(gDefine.m_pillar.strHoopRadius) >= gCommon.getDtDouble(dtH, "ReinforcementName", i2) Then
                        arrSigmaS(0, 0) = gCommon.getDtDouble(dtH, "BeamAxialStressLong2", i2) * gDefine.m_Env.dSIValue
                    End If
                End If

            End If
        Next

        '**************************
        'コンクリート・鉄筋の許容応力度

        Select Case nACase
            ' dYori is the allowable concrete compressive stress, one third of dblFc long-term and
            ' two thirds seismic, and dblQA is the allowable bar stress. The ultimate case leaves
            ' dYori at 0 and raises the short-term bar value by 1.1.
            Case 0  '長期
                dYori = 0.6666666666666666 * dblFc / 2
                dblQA = arrSigmaT(0, 0) * 0.001

            Case 1  '地震時
                dYori = 0.6666666666666666 * dblFc
                dblQA = arrSigmaT(1, 0) * 0.001

            Case 2 'MU算定時
                dblQA = arrSigmaT(1, 0) * 1.1 * 0.001
        End Select

        '**************************

        '主筋領域の算定

        If nXY = 0 Then
            ' A1 and A3 are the two outer rows across the face, and A2 counts the intermediate
            ' bars on the two side faces without the corner bars. With 4 bars each way at nXY = 0,
            ' A1 = A3 = 4 An and nCommnt = 2, so A2 = 4 An: 12 bars, the same total as dblNArea in
            ' the ultimate case.
            dblReA3 = gDefine.m_pillar.nReinMainNumX * dblAn       'A3 - 断面積
            dblReA1 = gDefine.m_pillar.nReinMainNumX * dblAn       'A1 - 断面積
            nCommnt = gDefine.m_pillar.nReinMainNumY - 2   'A2 - 本数
        Else
            dblReA3 = gDefine.m_pillar.nReinMainNumY * dblAn       'A3 - 断面積
            dblReA1 = gDefine.m_pillar.nReinMainNumY * dblAn       'A1 - 断面積
            nCommnt = gDefine.m_pillar.nReinMainNumX - 2   'A2 - 本数
        End If

        ' Both ratios are a bar area over the square gross section in cm², and they are equal
        ' because A1 and A3 are.
        dblPw = dblReA3 / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)          'A3 主筋比
        dblJw = dblReA1 / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)          'A1 主筋比

        dblReA2Pair = 2 * dblAn
        dblReA2 = nCommnt * 2 * dblAn

        ' Half of A2 is lumped with each outer row wherever a state formula splits the
        ' intermediate bars between the two faces; dblReY is the matching half ratio.
        dblReA2Half = dblReA2 / 2

        dblReb = dblReA2 / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) '中子筋比
        dblReY = dblReb / 2

        Select Case nACase
            Case 0, 1
                ' N0 is the whole section at dYori, with the bars transformed by the modular ratio
                ' nYoung. The boundaries are stored in gDefine per load case, and N0 is read again
                ' in the shear part.
                gDefine.m_pilN0(nACase) = dYori * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1 + nYoung * (dblReA1 + dblReA2 + dblReA3))

                ' N1 puts the neutral axis at the far face (Xt = 1): the concrete forms a full
                ' triangle up to dYori, and each bar row carries nYoung times the concrete stress
                ' at its depth.
                dblX2 = (1 - dHRate) * nYoung * dYori
                dblX3 = dBarHY * nYoung * dYori
                gDefine.m_pilN1(nACase) = 0.5 * dYori * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) + dblX2 * (dblReA1 + dblReA2Half) + dblX3 * (dblReA3 + dblReA2Half)

                '中立軸は中子筋位置〜主筋位置
                dblNd = (gDefine.m_pillar.dPillarSize * 0.1 - dCoverDis) * nYoung * dYori / (dblQA + nYoung * dYori)
                ' dblNd is the axis depth at which the extreme concrete fibre reaches dYori just
                ' as the far bars reach dblQA, found by similar triangles over the depth to those
                ' bars; if nYoung·dYori equals dblQA it lies halfway. N2 is the axial force at
                ' that depth.
                dblNdb = dblNd / (gDefine.m_pillar.dPillarSize * 0.1)
                dblX2 = (dblNdb - dHRate) / dblNdb * nYoung * dYori
                gDefine.m_pilN2(nACase) = 0.5 * dYori * gDefine.m_pillar.dPillarSize * 0.1 * dblNd + dblX2 * (dblReA1 + dblReA2Half) - dblQA * (dblReA3 + dblReA2Half)

                ' N3 has zero stress at the compression face and the far bars at -dblQA, with the
                ' A1 stress scaled linearly by position; the concrete carries nothing.
                dblX2 = -dHRate / (1 - dBarHY) * dblQA
                gDefine.m_pilN3(nACase) = dblX2 * (dblReA1 + dblReA2Half) - dblQA * (dblReA3 + dblReA2Half)

                gDefine.m_pilN4(nACase) = -(dblReA1 + dblReA2 + dblReA3) * dblQA

                ' The bands are tested from the compression side down, so the first boundary the
                ' axial force exceeds picks the state. A force above N0, or at or below N4, gives
                ' state 0 with zero capacities.
                If dblNvalue > gDefine.m_pilN0(nACase) Then
                    '柱の計算対象外（圧縮側）
                    strCommnt = "*1"
                    intCalcFlg = 0
                    dblMAvalue = 0#
                    dblQAvalue = 0#
                    calcPillarStressMomentQValue = True
                    Exit Function

                ElseIf dblNvalue > gDefine.m_pilN1(nACase) Then
                    'N-M曲線の状態(1)
                    intCalcFlg = 1
                    '中立軸の計算
                    dblTrebler2 = dYori * (-1 - 2 * dHRate * nYoung * (dblJw + dblReY) + 2 * (-1 + dBarHY) * nYoung * (dblPw + dblReY))
                    ' Xt is the neutral axis depth as a fraction of the section depth, solved from
                    ' the axial force balance of this state; wknXt converts it to cm.
                    dblTrebler = 2 * dblNvalue / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) - 2 * dYori - 2 * dYori * nYoung * (dblJw + dblReY) - 2 * dYori * nYoung * (dblPw + dblReY)
                    Xt = dblTrebler2 / dblTrebler
                    wknXt = Xt * (gDefine.m_pillar.dPillarSize * 0.1)

                    ' An axis inside the section breaks this state's assumption, so the
                    ' calculation continues with the state 2 formulas.
                    If wknXt <= gDefine.m_pillar.dPillarSize * 0.1 Then '次の状態へ
                        GoTo L00
                    End If

                    ' dblX1 to dblX3 are the stresses at the far concrete face, the A1 row and the
                    ' A3 row, scaled from dYori by their distances from the neutral axis.
                    dblX1 = (Xt - 1) / Xt * dYori
                    dblX2 = (Xt - dHRate) / Xt * nYoung * dYori
                    dblX3 = (Xt - 1 + dBarHY) / Xt * nYoung * dYori

                    ' The terms are forces times lever arms about the neutral axis: the concrete
                    ' as triangular blocks with their resultant at a third of their height, the
                    ' overhang beyond the section taken off, then the bar rows.
                    dblX1Area = (1 / 3) * wknXt * dYori * (gDefine.m_pillar.dPillarSize * 0.1) * wknXt

                    dblX23Area = (-1 / 3) * (wknXt - gDefine.m_pillar.dPillarSize * 0.1) _
                        * dblX1 * (gDefine.m_pillar.dPillarSize * 0.1) * (wknXt - gDefine.m_pillar.dPillarSize * 0.1)

                    dblTrebInteg = dblX2 * dblReA1 * (wknXt - dHX)
                    dblX3Mom = dblX3 * dblReA3 * (wknXt - gDefine.m_pillar.dPillarSize * 0.1 + dCoverDis)

                    ' The intermediate bars are spread linearly between the two rows. The second
                    ' and third terms add the effect of their even spacing over dblDx, where
                    ' nCommnt + 2 is the total count along the side.
                    dblMidMom = (dblX2 + dblX3) / 2 * (wknXt - gDefine.m_pillar.dPillarSize * 0.1 + dCoverDis) * dblReA2 _
                        + dblX3 / 2 * dblDx * (nCommnt + 2) / (3 * (nCommnt + 2 - 1)) * dblReA2 _
                        + dblX2 / 2 * dblDx * (2 * (nCommnt + 2) - 3) / (3 * (nCommnt + 2 - 1)) * dblReA2

                    ' Subtracting N times the distance from the axis to the section centre moves
                    ' the moment to the centre.
                    dblMA = dblX1Area + dblX23Area + dblTrebInteg + dblX3Mom + dblMidMom - dblNvalue * (wknXt - 0.5 * (gDefine.m_pillar.dPillarSize * 0.1))

                ElseIf dblNvalue > gDefine.m_pilN2(nACase) Then
L00:
                    'N-M曲線の状態(2)
                    intCalcFlg = 2
                    ' State 2 solves a quadratic in Xt and takes the positive root; a depth at or
                    ' below dblNd sends the calculation on to the state 3 formulas.
                    dblQuadB = dblNvalue / (dYori * gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) - nYoung * (dblJw + dblReb + dblPw)
                    dblQuadC = 2 * nYoung * (dHRate * (dblJw + dblReY) + (1 - dBarHY) * (dblPw + dblReY))
                    Xt = dblQuadB + Sqrt(dblQuadB * dblQuadB + dblQuadC)
                    wknXt = Xt * (gDefine.m_pillar.dPillarSize * 0.1)

                    If wknXt <= dblNd Then '次の状態へ
                        GoTo L01
                    End If

                    dblX2 = (Xt - dHRate) / Xt * nYoung * dYori
                    ' dblX3 is negative because the A3 row lies on the tension side of the axis.
                    dblX3 = -(1 - Xt - dBarHY) / Xt * nYoung * dYori

                    dblX1Area = (1 / 3) * wknXt * dYori * (gDefine.m_pillar.dPillarSize * 0.1) * wknXt
                    dblTrebInteg = dblX2 * dblReA1 * (wknXt - dHX)
                    dblX3Mom = -dblX3 * dblReA3 * (gDefine.m_pillar.dPillarSize * 0.1 - wknXt - dCoverDis)

                    dblMidMom = (dblX2 + dblX3) / 2 * (wknXt - gDefine.m_pillar.dPillarSize * 0.1 + dCoverDis) * dblReA2 _
                        + dblX3 / 2 * dblDx * (nCommnt + 2) / (3 * (nCommnt + 2 - 1)) * dblReA2 _
                        + dblX2 / 2 * dblDx * (2 * (nCommnt + 2) - 3) / (3 * (nCommnt + 2 - 1)) * dblReA2

                    dblMA = dblX1Area + dblTrebInteg + dblX3Mom + dblMidMom - dblNvalue * (wknXt - 0.5 * (gDefine.m_pillar.dPillarSize * 0.1))

                ElseIf dblNvalue > gDefine.m_pilN3(nACase) Then
L01:
                    'N-M曲線の状態(3)
                    intCalcFlg = 3
                    ' State 3 fixes the A3 stress at -dblQA and solves the quadratic for the axis;
                    ' a negative depth means no part of the section is in compression, and control
                    ' moves to state 4.
                    dblQuadB = -nYoung * dblNvalue / (dblQA * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)) _
                                    - nYoung * (dblJw + dblReb + dblPw)
                    dblQuadC = 2 * nYoung * (dHRate * (dblJw + dblReY) + (1 - dBarHY) * (dblPw + dblReY + dblNvalue / (dblQA * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1))))

                    Xt = dblQuadB + Sqrt(dblQuadB * dblQuadB + dblQuadC)
                    wknXt = Xt * (gDefine.m_pillar.dPillarSize * 0.1)

                    If wknXt < 0 Then '次の状態へ
                        GoTo L02
                    End If

                    ' Stresses are now scaled from the bar stress; dividing by nYoung turns the
                    ' bar-equivalent value at the compression face into a concrete stress.
                    dblX1 = Xt / (1 - Xt - dBarHY) * dblQA / nYoung
                    dblX2 = (Xt - dHRate) / (1 - Xt - dBarHY) * dblQA
                    dblX3 = -dblQA
                    dblX1Area = (1 / 3) * wknXt * dblX1 * (gDefine.m_pillar.dPillarSize * 0.1) * wknXt
                    dblTrebInteg = dblX2 * dblReA1 * (wknXt - dHX)
                    dblX3Mom = dblQA * dblReA3 * (gDefine.m_pillar.dPillarSize * 0.1 - wknXt - dCoverDis)

                    dblMidMom = (dblX2 + dblX3) / 2 * (wknXt - gDefine.m_pillar.dPillarSize * 0.1 + dCoverDis) * dblReA2 _
                        + dblX3 / 2 * dblDx * (nCommnt + 2) / (3 * (nCommnt + 2 - 1)) * dblReA2 _
                        + dblX2 / 2 * dblDx * (2 * (nCommnt + 2) - 3) / (3 * (nCommnt + 2 - 1)) * dblReA2

                    dblMA = dblX1Area + dblTrebInteg + dblX3Mom + dblMidMom + dblNvalue * (0.5 * (gDefine.m_pillar.dPillarSize * 0.1) - wknXt)

                ElseIf dblNvalue > gDefine.m_pilN4(nACase) Then
L02:
                    'N-M曲線の状態(4)
                    intCalcFlg = 4

                    ' State 4 ignores the concrete; Xt places the zero-stress point from the bar
                    ' force balance alone.
                    dblTrebler2 = dHRate * (dblJw + dblReY) _
                                    + (1 - dBarHY) * (dblPw + dblReY) _
                                    + (1 - dBarHY) * dblNvalue / (dblQA * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1))
                    dblTrebler = dblJw + dblReb + dblPw + dblNvalue / (dblQA * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1))

                    ' The denominator is zero when N/(dblQA·area) equals minus the total bar
                    ' ratio; dblX2 is then set to 1 and Xt and wknXt keep any earlier value.
                    If dblTrebler = 0 Then
                        dblX2 = 1    'Error対策
                    Else
                        Xt = dblTrebler2 / dblTrebler
                        wknXt = Xt * (gDefine.m_pillar.dPillarSize * 0.1)
                        dblX2 = (-Xt + dHRate) / (-Xt + 1 - dBarHY) * -dblQA
                    End If

                    dblX3 = -dblQA

                    dblMidMom = (dblX2 + dblX3) / 2 * (dHX - gDefine.m_pillar.dPillarSize * 0.1 + dCoverDis) * dblReA2 _
                        + dblX3 / 2 * dblDx * (nCommnt + 2) / (3 * (nCommnt + 2 - 1)) * dblReA2 _
                        + dblX2 / 2 * dblDx * (2 * (nCommnt + 2) - 3) / (3 * (nCommnt + 2 - 1)) * dblReA2

                    ' The moment is taken about the A1 row at dHX, so only the A3 row, the
                    ' intermediate bars and the axial force offset from the centre appear.
                    dblMA = dblQA * dblReA3 * (gDefine.m_pillar.dPillarSize * 0.1 - dHX - dCoverDis) + dblMidMom + dblNvalue * (0.5 * (gDefine.m_pillar.dPillarSize * 0.1) - dHX)

                Else
                    '柱の計算対象外
                    strCommnt = "*2"
                    intCalcFlg = 0
                    dblMAvalue = 0
                    dblQAvalue = 0
                    calcPillarStressMomentQValue = True
                    Exit Function

                End If

            ' The ultimate range runs from N3, all perimeter bars, 2(X + Y) - 4 of them, in
            ' tension at dblQA, up to N0, the full section at 0.85 dblFc plus those bars at dblQA.
            Case 2
                '終局曲げ強度（中立軸位置を二分法で求める）
                dblNArea = ((gDefine.m_pillar.nReinMainNumX + gDefine.m_pillar.nReinMainNumY) * 2 - 4) * dblAn
                gDefine.m_pilN1(nACase) = 0.4 * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) * (intSigmaB * 0.001)
                gDefine.m_pilN2(nACase) = 0
                gDefine.m_pilN3(nACase) = -dblNArea * dblQA
                gDefine.m_pilN0(nACase) = gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1 * 0.85 * dblFc + dblNArea * dblQA
                gDefine.m_pilN4(nACase) = gDefine.m_pilN3(nACase)
                ' The bisection keeps the axis depth between dblcn1 and dblcnx, starting from 0
                ' and the full depth; dblEu is the strain at the compression face.
                dblcn1 = 0
                dblcnx = gDefine.m_pillar.dPillarSize * 0.1
                loopMax = 100
                count = 0
                dblEu = 0.003

                ' The concrete is a block of depth dblLAMBDA times the axis depth at
                ' dblAlpha·dblFc, whose resultant acts at dblKai times the axis depth from the
                ' compression face.
                dblLAMBDA = 0.85
                dblKai = 0.5 * dblLAMBDA
                dblAlpha = 0.85

                ' Bar strains are clipped to ±dblStrainY, so each bar stress stays within ±dblQA.
                dblStrainY = dblQA / dblE

                If dblNvalue > gDefine.m_pilN0(nACase) Then

                    strCommnt = "*1"
                    intCalcFlg = 0
                    dblMAvalue = 0
                    dblQAvalue = 0
                    calcPillarStressMomentQValue = True
                    Exit Function

                ElseIf dblNvalue < gDefine.m_pilN3(nACase) Then

                    strCommnt = "*2"
                    intCalcFlg = 0
                    dblMAvalue = 0
                    dblQAvalue = 0
                    calcPillarStressMomentQValue = True
                    Exit Function

                Else

                    bolCommnet = False
                    wknXt = dblcnx
                    ' Runs at most 101 passes (count 0 to 100). Each pass computes the axial force
                    ' and moment for the trial depth and halves the bracket.
                    Do While count <= loopMax
                        ' Keeps the strain expressions below from dividing by zero.
                        If wknXt = 0 Then
                            wknXt = 0.001
                        End If

                        'コンクリート
                        dblNvalue1Loop = dblLAMBDA * dblAlpha * wknXt * dblFc * (gDefine.m_pillar.dPillarSize * 0.1)
                        ' Compression is positive in dblNvalue1Loop, and bar tension subtracts
                        ' from it. Moments are taken about the compression face and moved to the
                        ' section centre at the end.
                        dblMU = -dblNvalue1Loop * dblKai * wknXt

                        'A1 主筋
                        dblStrainEX = (dHX - wknXt) / wknXt * dblEu
                        ' Strain runs linearly from -dblEu at the compression face through zero at
                        ' the axis, tension positive; a bar at twice the axis depth gets +dblEu
                        ' before clipping.
                        If dblStrainEX < -dblStrainY Then
                            dblStrainEX = -dblStrainY
                        ElseIf dblStrainEX <= dblStrainY Then
                            '弾性範囲
                        ElseIf dblStrainEX > dblStrainY Then
                            dblStrainEX = dblStrainY
                        End If

                        dblX1Mu1 = dblReA1 * dblStrainEX * dblE
                        dblNvalue1Loop = dblNvalue1Loop - dblX1Mu1
                        dblMU = dblMU + dblX1Mu1 * dHX

                        'A2 中子筋
                        If nCommnt + 2 > 2 Then
                            ' Intermediate bars come in pairs, one on each side face, at dblDpt
                            ' steps from the A1 row; an nCommnt of 0 skips them.
                            For intBar = 1 To nCommnt
                                dblBarPos = dHX + intBar * dblDpt

                                dblStrainEY = (dblBarPos - wknXt) / wknXt * dblEu
                                If dblStrainEY < -dblStrainY Then
                                    dblStrainEY = -dblStrainY
                                ElseIf dblStrainEY <= dblStrainY Then
                                    '弾性範囲
                                ElseIf dblStrainEY > dblStrainY Then
                                    dblStrainEY = dblStrainY
                                End If

                                dblX2Mu1 = dblReA2Pair * dblStrainEY * dblE
                                dblNvalue1Loop = dblNvalue1Loop - dblX2Mu1
                                dblMU = dblMU + dblX2Mu1 * dblBarPos
                            Next
                        End If

                        'A3 主筋
                        dblStrainEZ = (gDefine.m_pillar.dPillarSize * 0.1 - dCoverDis - wknXt) / wknXt * dblEu
                        If dblStrainEZ < -dblStrainY Then
                            dblStrainEZ = -dblStrainY
                        ElseIf dblStrainEZ <= dblStrainY Then
                            '弾性範囲
                        ElseIf dblStrainEZ > dblStrainY Then
                            dblStrainEZ = dblStrainY
                        End If

                        dblX3Mu1 = dblReA3 * dblStrainEZ * dblE
                        dblNvalue1Loop = dblNvalue1Loop - dblX3Mu1

                        ' Adding the axial force times half the depth moves the moment from the
                        ' compression face to the section centre.
                        dblMU = dblMU + dblX3Mu1 * (gDefine.m_pillar.dPillarSize * 0.1 - dCoverDis) + dblNvalue1Loop * 0.5 * (gDefine.m_pillar.dPillarSize * 0.1)

                        ' On the first pass the depth equals the full section, and its force and
                        ' moment are kept for the interpolation used if the loop does not converge
                        ' near that end.
                        If wknXt = dblcnx Then
                            dblNu1 = dblNvalue1Loop
                            dblMu1 = dblMU
                        End If

                        ' Converges when both forces match after truncation to three decimals;
                        ' 12.3456 and 12.3459 both give 12345.
                        If Fix(dblNvalue1Loop * 1000) = Fix(dblNvalue * 1000) Then
                            dblMA = dblMU
                            bolCommnet = True
                            Exit Do
                        End If

                        ' Too much compression means the axis is too deep, so the upper bound
                        ' comes down; otherwise the lower bound goes up.
                        If dblNvalue1Loop > dblNvalue Then
                            dblcnx = wknXt
                        Else
                            dblcn1 = wknXt
                        End If
                        wknXt = (dblcn1 + dblcnx) / 2

                        count = count + 1

                    Loop

                    ' Without convergence, an axis within 1 cm of the compression face counts as
                    ' out of range. Within 1 cm of the far face the moment is interpolated between
                    ' (dblNu1, dblMu1) and (N0, 0); elsewhere the last trial moment is used.
                    If Not bolCommnet Then
                        If wknXt - 1 < 0 Then
                            strCommnt = "*2"
                            intCalcFlg = 0
                            dblMAvalue = 0
                            dblQAvalue = 0
                            calcPillarStressMomentQValue = True
                            Exit Function
                        ElseIf wknXt + 1 > gDefine.m_pillar.dPillarSize * 0.1 Then
                            dblMA = dblMu1 / (dblNu1 - gDefine.m_pilN0(nACase)) * (dblNvalue - gDefine.m_pilN0(nACase))
                        Else
                            dblMA = dblMU
                        End If
                    End If

                End If

        End Select

        ' Every state of the long-term, seismic and ultimate cases reaches this scaling by 0.01,
        ' unless it took an early exit.
        dblMAvalue = dblMA * 0.01

        'NGNV判定
        If dblMAvalue < dblMvalue Then
            ' Both values are truncated to two decimals before dividing: 10.004 against 10.001
            ' gives 10.00/10.00 = 1.00, which does not exceed 1. In hybrid mode 2 an exceedance
            ' ends the check before shear and leaves dblQAvalue as the caller passed it.
            If gCommon.Trunc(Math.Abs(gCommon.Trunc(dblMvalue, 2) / gCommon.Trunc(dblMAvalue, 2)), 2) > 1 Then
                If gDefine.m_nHybrid = 2 Then
                    strCommnt = "*3"
                    calcPillarStressMomentQValue = True
                    Exit Function
                End If
            End If

        End If

        'ここからせん断設計

        'フープ領域と配筋の算定

        If nXY = 0 Then
            dblHoopSaa = gDefine.m_pillar.nHoopNumberX * dblAt
        Else
            dblHoopSaa = gDefine.m_pillar.nHoopNumberY * dblAt
        End If

        ' dblJ is the width times 0.875 of the depth to the A3 row, in cm²; it turns each shear
        ' stress below into a force.
        dblJ = gDefine.m_pillar.dPillarSize * 0.1 * (0.875 * (gDefine.m_pillar.dPillarSize - dblHx) * 0.1)

        dblFc3 = gDefine.m_Env.dFcValue * 100 / gDefine.m_Env.dSIValue
        Select Case nACase
            Case 0  '長期
                ' dblFtBar is the smaller of dblFc3/30 and dblFc3/100 + 5, times 1.5 in the
                ' seismic and ultimate cases. With dblFc3 = 300 that is 8 long-term and 12
                ' seismic, before scaling by 0.001·dSIValue.
                dblFtBar = dblFc3 / 30
                If (dblFc3 / 100 + 5) < dblFtBar Then
                    dblFtBar = dblFc3 / 100 + 5
                End If
                dblFtBar = dblFtBar * 0.001 * gDefine.m_Env.dSIValue
                ' dblQA now holds the hoop shear allowable in place of the bar value used for
                ' bending.
                dblQA = arrSigmaS(0, 1) * 0.001

            Case 1  '地震（1.5 倍）
                dblFtBar = (dblFc3 / 30) * 1.5
                If (dblFc3 / 100 + 5) * 1.5 < dblFtBar Then
                    dblFtBar = (dblFc3 / 100 + 5) * 1.5
                End If
                dblFtBar = dblFtBar * 0.001 * gDefine.m_Env.dSIValue
                dblQA = arrSigmaS(1, 1) * 0.001

            Case 2 'MU算定時
                dblFtBar = (dblFc3 / 30) * 1.5
                If (dblFc3 / 100 + 5) * 1.5 < dblFtBar Then
                    dblFtBar = (dblFc3 / 100 + 5) * 1.5
                End If

                dblFtBar = dblFtBar * 0.001 * gDefine.m_Env.dSIValue
                dblQA = arrSigmaS(1, 1) * 1.1 * 0.001
        End Select

        ' For the seismic and ultimate cases, a hoop ratio dblPwdo comes from comparing the
        ' concrete shear dblLof with dVcw, the force dN1w per hoop pitch. It is 0.002 when the
        ' concrete suffices and is capped at 0.012.
        If nACase > 0 Then
            dblLof = dblJ * dblFtBar

            dblPitch = CDbl(gDefine.m_pillar.strHoopPitch) / 1000
            dN1w = (gDefine.m_pilN0(nACase) * gCommon.Valdbl(gDefine.m_pNCModel.strDValue) / 8 + gDefine.m_ncT(nACase) * gCommon.Valdbl(gDefine.m_pNCModel.strd1Value)) / 100
            dVcw = dN1w / dblPitch

            If dblLof > dVcw Then
                dblPwdo = 0.002
            Else
                dVosb = dVcw - dblLof
                dblPwdo = (2 * dVosb) / (dblJ * dblQA) + 0.002
                dblPwdo2 = dblHoopSaa / (gDefine.m_pillar.dPillarSize * dblPwdo) * 10
            End If

            If dblPwdo > 0.012 Then
                dblPwdo = 0.012
            End If
        End If

        dblPwo = 1
        ' The hoop ratio is the hoop area over width times pitch, both in cm; 1.42 cm² over 50 ×
        ' 10 gives 0.00284. Below 0.002 the function returns False; above 0.012 it is capped,
        ' since dblPwo is 1.
        dblPho = dblHoopSaa / (gDefine.m_pillar.dPillarSize * 0.1 * CDbl(gDefine.m_pillar.strHoopPitch) * 0.1)
        If dblPho < 0.002 Then
            calcPillarStressMomentQValue = False
            Exit Function
        End If


        If dblPho * dblPwo > 0.012 Then
            dblPho = 0.012 / dblPwo
        End If

        '検定
        Select Case nACase
            Case 0          '計算式（長期）
                If dblQvalue <> 0 Then
                    ' k = 4/(M/(Q·d) + 1), with M scaled by 100: M/(Qd) = 2 gives 1.33, while 1
                    ' gives 2, capped at 1.5. Zero shear takes the cap directly.
                    k = 4 / (100 * dblMvalue / (dblQvalue * (gDefine.m_pillar.dPillarSize - dblHx) * 0.1) + 1)
                Else
                    k = 1.5
                End If

                If k > 1.5 Then k = 1.5
                If k < 1 Then k = 1

                dblQAvalue = dblJ * dblFtBar * k

            Case 1          '計算式（地震） - 短期式を用いる
                If dblQvalue <> 0 Then
                    k = 4 / (100 * dblMvalue / (dblQvalue * (gDefine.m_pillar.dPillarSize - dblHx) * 0.1) + 1)
                Else
                    k = 1.5
                End If

                If k > 1.5 Then k = 1.5
                If k < 1 Then k = 1

                ' The seismic capacity is two thirds of the k-scaled concrete term plus half of
                ' dblQA times the hoop ratio above 0.002.
                dblQAvalue = dblJ * (0.6666666666666666 * dblFtBar * k + 0.5 * dblQA * (dblPwo * dblPho - 0.002))

            Case 2          'MU算定時
                '（Pt＝主筋比）
                If nXY = 0 Then
                    ' dblJt is the bar percentage of one face row raised to the power 0.23.
                    dblJt = Pow(gDefine.m_pillar.nReinMainNumX * dblAn / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) * 100, 0.23)
                Else
                    dblJt = Pow(gDefine.m_pillar.nReinMainNumY * dblAn / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) * 100, 0.23)
                End If

                dblSigmaYu = arrSigmaS(1, 1) / gDefine.m_Env.dSIValue * 1.1
                If dblQUvalue <> 0 Then
                    ' kbar is M/(Q·d) from the ultimate values, where dSIValue cancels; it is
                    ' clamped to 1 to 3, and zero ultimate shear takes 3.
                    kbar = dblMUvalue * gDefine.m_Env.dSIValue * 100 / (dblQUvalue * gDefine.m_Env.dSIValue * (gDefine.m_pillar.dPillarSize - dblHx) * 0.1)
                Else
                    kbar = 3
                End If

                If kbar < 1 Then kbar = 1
                If kbar > 3 Then kbar = 3

                dTrebPA = gDefine.m_Env.dFcValue * 100 / gDefine.m_Env.dSIValue + 180
                dblKbarC = kbar + 0.12

                dblPwoPho = 2.7 * Sqrt(dblPwo * dblPho * dblSigmaYu)

                ' The capacity adds a concrete term that falls with kbar + 0.12, a hoop term
                ' 2.7·sqrt(pw·σy) and 0.1 times the mean axial stress, all times dblJ.
                dblxyz = (0.068 * dblJt * dTrebPA / dblKbarC _
                            + dblPwoPho) * dblJ

                dblignorePAatJ = dblNvalue * 1000 / gDefine.m_Env.dSIValue / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)

                dblQAvalue = dblxyz + 0.1 * dblignorePAatJ * dblJ

                'N/mm2 -> kg/cm2に単位変換

                dblQAvalue = dblQAvalue * gDefine.m_Env.dSIValue * 0.001
        End Select

        If dblQAvalue < dblQvalue Then
            ' Format rounds the ratio to two decimals before comparing with 1, so 1.004 gives 1.00
            ' and passes while 1.006 gives 1.01; the return value stays True either way.
            If Format(Math.Abs(dblQvalue / dblQAvalue), "0.00") > 1 Then
                strCommnt = "*4"
            End If
        End If
        Exit Function

ErrorHandler:
        Call gCommon.subSaveErrorToFile("fncRCCalc()")
        ' Resume Next keeps a further error inside the handler from leaving the function before
        ' False is set.
        On Error Resume Next
        calcPillarStressMomentQValue = False
    End Function
End Module
