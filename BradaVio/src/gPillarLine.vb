' Computes the yield axial force, yield moment and full plastic moment of a steel tube column,
' then plots its axial force–moment interaction lines with M on the horizontal axis and N on the
' vertical. fncCalcPillarLine reads the tube's size and classification from the database, takes
' the wall thickness from the model text and picks a yield strength from the material. It then
' calls subCALR and subDRAWRF for square tubes, or subCALP and subDRAWPF for round ones. The
' calculation routines hand their results to the drawing routines through ByRef arguments. Each
' drawing routine draws a straight short-term line and a traced ultimate curve, mirrored for
' negative N. Through calcPlotPline it also writes interpolated M values into
' frmMain.g_sArrOneColumnCalreLinGraphList, whether or not anything is drawn.
Option Strict Off
Option Explicit On  'プロジェクトのプロパティ⇒コンパイル でも可能
Module gPillarLine
	'**********************************************************************
	'*
	'* 機能   ： 柱の応力－塑性変形曲線を表示するためのルーチン
	'*
	'**********************************************************************

    Public Function fncCalcPillarLine( _
        ByRef objGin As fzGraph, _
        objPic As PictureBox _
        , ByVal lngNMax As Long _
        , ByVal lngNMin As Long _
        , ByVal lngMMax As Long _
        , ByVal sngYMax As Double _
        , ByVal sngYMin As Double _
        , ByVal sngXMax As Double _
        , ByVal bShowImage As Boolean) As Boolean

        ' fncCalcPillarLine returns early with no drawing when the tube row, the thickness or the
        ' CalreLin row is missing, or when the material is not in the lists below. The first two
        ' and the last show a message box; an unknown material exits silently.
        Dim dbNCYoKesuu As Double
        Dim dYs As Double
        Dim bShowNCNY As Boolean
        Dim dPillarSize As Double
        Dim dPillarThickness As Double
        Dim dMYTemp As Double
        Dim dNY As Double
        Dim dMY As Double
        Dim dMP As Double

        ' #######################################
        ' ## 変数定義
		' #######################################
        Dim strSql As String
		Dim dtData As DataTable = Nothing
        Dim dtNCBasedefine As DataTable = Nothing

        Dim strCalreLinModel As String
        Dim strPillarModel As String
        Dim iFindPos As Integer
        Dim iPillarType As Integer


        ' Both model names come from the shared gDefine.m_pillar settings, so those settings must
        ' be filled before this is called.
        strCalreLinModel = gDefine.m_pillar.strCalreLinModel
        strPillarModel = gDefine.m_pillar.strPillarModel

        ' #######################################
        ' ## 鋼管の情報を取得する。
        ' #######################################
        strSql = ""
        strSql = strSql & "SELECT PillarSize,PillarClassification FROM T_PillarMasterListP"
        ' Single quotes in the model name are doubled so the name stays one SQL string literal.
        strSql = strSql & " WHERE PillarModel = '" & Replace(strPillarModel, "'", "''") & "'"
		Call getDataTable(dtData, gDefine.m_da, "t_PillarMaster", strSql)

		' Only row 0 of the result is read; any further matching rows are ignored.
		If dtData.Rows.Count = 0 Then
			MsgBox("鋼管の情報が取得できませんでした。", MsgBoxStyle.Exclamation)
            Exit Function
		End If
        dPillarSize = getDtDouble(dtData, "PillarSize", 0)

        ' ----------------------------------------
        ' -- 鋼管種別を取得
        ' ----------------------------------------
		If getDtString(dtData, "PillarClassification", 0) = "角形鋼管" Then
			iPillarType = 0
		Else
			iPillarType = 1
		End If

        ' ----------------------------------------
        ' -- 板厚を抜き出す
        ' ----------------------------------------
        Dim iStrPillarModel As String
        iStrPillarModel = gDefine.m_pillar.strPillarModel

        ' Each pass keeps only the text after the first "x", so the loop ends holding the text
        ' after the last "x". For example, "100x100x3.2" becomes "100x3.2" and then "3.2". A model
        ' with no "x" is kept whole.
        Do
            iFindPos = InStr(iStrPillarModel, "x")
            If iFindPos = 0 Then Exit Do
            iStrPillarModel = Right(iStrPillarModel, Len(iStrPillarModel) - iFindPos)
        Loop

        If iStrPillarModel <> "" Then
            ' Val reads the leading numeric part of the remaining text and gives 0 when it does
            ' not start with a number, so a non-numeric tail yields thickness 0 rather than an
            ' error.
            dPillarThickness = CDbl(Val(iStrPillarModel))
        Else
            MsgBox("鋼管の板厚が取得できませんでした。", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        '----------------------------------
        ' -- 降伏強度と係数の設定
        ' ----------------------------------
        If iPillarType = 0 Then     ' -- 角形
			' Square-tube materials set both the yield strength and dbNCYoKesuu. subCALR
			' multiplies the thickness by dbNCYoKesuu to get the outer corner radius. For example,
			' BCP235 with a 10 mm wall gives a corner radius 3.5 times the thickness.
			Select Case gDefine.m_pillar.strPillarMaterial

                Case "STKR400"
                    dYs = 2.35

                    dbNCYoKesuu = 2
                Case "STKR490"
                    dYs = 3.25

                    dbNCYoKesuu = 2
                Case "BCR295"
                    dYs = 2.95

                    dbNCYoKesuu = 2.5
                Case "JBCR295"
                    dYs = 2.95

                    dbNCYoKesuu = 2.5
                Case "BCP235"
                    dYs = 2.35

                    dbNCYoKesuu = 3.5
                Case "BCP325"
                    dYs = 3.25

                    dbNCYoKesuu = 3.5
                Case Else
                    Exit Function
            End Select
        Else    ' 丸
			' Round tubes need only the yield strength, so dbNCYoKesuu stays 0 on this branch and
			' is not passed on.
			Select Case gDefine.m_pillar.strPillarMaterial

                Case "STK400"
                    dYs = 2.35
                Case "STK490"
                    dYs = 3.25
                Case "STKN400"
                    dYs = 2.35
                Case "STKN490"
                    dYs = 3.25
                Case "Gcolumn"
                    dYs = 3.25
                Case Else
                    Exit Function
            End Select
        End If

        ' ----------------------------------
        ' -- SI単位系の場合
        ' ----------------------------------
        dYs = dYs * gDefine.m_Env.dSIValue

        '----------------------------------
        ' データ取得
        '----------------------------------
        dtNCBasedefine = Nothing

        strSql = "SELECT * FROM T_CalreLinMasterListP" _
            & " WHERE CalreLinModel = '" & Replace(strCalreLinModel, "'", "''") & "' ;"

        ' データを取得する
		Call getDataTable(dtNCBasedefine, gDefine.m_da, "t_CalreLinMasterList", strSql)

		' A matching CalreLin master row must exist before anything is calculated or drawn.
		If dtNCBasedefine.Rows.Count = 0 Then
			MsgBox("NCﾍﾞｰｽの情報が取得できませんでした。", MsgBoxStyle.Exclamation)
            Exit Function
		End If

		' Lines are drawn only when both the global pillar-line switch and the caller's flag are
		' on. When this is False, the drawing routines still run so that calcPlotPline fills the
		' marker table.
		If gDefine.m_bPillarLine = True And bShowImage = True Then
            bShowNCNY = True
        Else
            bShowNCNY = False
        End If

        '**************************************************************************************
		' 鋼管種別確認
        '**************************************************************************************
        If iPillarType = 0 Then      ' 角の場合

            '角の計算
			Call subCALR(dPillarSize, dPillarThickness, dbNCYoKesuu, dMYTemp, dYs, dNY, dMY, dMP)

            '角の描画
			Call subDRAWRF(objGin, objPic, dPillarSize, dPillarThickness, dMYTemp, dYs, dNY, dMY, dMP, lngNMax, lngNMin, lngMMax, sngYMax, sngYMin, sngXMax, bShowNCNY)
        Else                '丸の場合

			'丸の計算
            Call subCALP(dPillarSize, dPillarThickness, dYs, dNY, dMY, dMP)


            '丸の描画
			Call subDRAWPF(objGin, objPic, dPillarSize, dPillarThickness, dYs, dNY, dMY, dMP, lngNMax, lngNMin, lngMMax, sngYMax, sngYMin, sngXMax, bShowNCNY)
		End If

	End Function

	'**********************************************************************
	'丸の計算
	'**********************************************************************
    Public Sub subCALP(ByRef d As Double, ByRef T As Double, ByRef SIGY As Double, ByRef NY As Double, ByRef MY As Double, ByRef MP As Double)

        '単位換算
		d = d * 0.1
		' d and T are ByRef, so the caller's size and thickness variables are overwritten with the
		' values divided by 10. The drawing routine then receives these already scaled values.
		T = T * 0.1

		'応力計算用の変数
        Dim RA As Double
        ' The round-tube section properties use outer radius RA and inner radius x = RA − T. The
        ' area π(RA²−x²) gives NY. The elastic modulus π/4·(RA⁴−x⁴)/RA gives MY. The plastic
        ' modulus 4/3·(RA³−x³) gives MP. All three are multiplied by SIGY.
        Dim M21 As Double
        Dim PY As Double
        Dim MP2 As Double

        ' #######################################
        ' ## 応力計算
        ' #######################################
        '   IN
        '       d          :外径
        '       T          :板厚
        ' - - - - - - - - - - - - - - - - - - - -
        Dim x As Double '中途計算用
        Dim y As Double '中途計算用

        RA = d / 2 '半径
        x = RA - T

        Dim RA2 As Double
        Dim RA3 As Double
        Dim RA4 As Double
        Dim x2 As Double
        Dim x3 As Double
        Dim x4 As Double


        RA2 = RA * RA
        RA3 = RA2 * RA
        RA4 = RA2 * RA2
        x2 = x * x
        x3 = x2 * x
        x4 = x2 * x2

		'/* 降伏時軸力の計算 */
        PY = 3.14159265 * (RA2 - x2)
        ' Example: d = 100 and T = 5 scale to 10 and 0.5, so RA = 5 and x = 4.5. The area is π·(25
        ' − 20.25) ≈ 14.92, and NY is 14.92 times SIGY.
        NY = PY * SIGY

		'/* 降伏モーメントの計算 */
        y = 0.7853981625 * (RA4 - x4)
        ' Dividing the section's second moment by the outer radius gives the elastic section
        ' modulus, so MY is the moment at which the outer fibre reaches SIGY.
        M21 = y / RA
		MY = M21 * SIGY

		'/* 全塑性モーメントの計算 */
        MP2 = 1.3333333333333333 * (RA3 - x3)
        ' MP uses the plastic modulus of a thin ring, 4/3·(RA³ − x³), so it is larger than MY for
        ' the same tube.
        MP = MP2 * SIGY

	End Sub

	'**********************************************************************
	'角の計算
	'**********************************************************************
	Public Sub subCALR(ByRef d As Double, _
						ByRef T As Double, _
						ByRef rc As Double, _
						ByRef R As Double, _
						ByRef SIGY As Double, _
						ByRef dNY As Double, _
                        ByRef dMY As Double, _
						ByRef dMP As Double)

        '単位換算
		d = d / 10.0
		' Size and thickness are scaled by 1/10 in the caller's variables, as in subCALP. The
		' outer corner radius R = rc·T is then written back through the ByRef R argument. The
		' drawing routine receives that value as RR.
		T = T / 10.0

		'外側R半径を算出
		R = rc * T

        ' #######################################
        ' ## 応力計算
        ' #######################################
        ' - - - - - - - - - - - - - - - - - - - -
        Dim dR_RA2_HC As Double
        Dim dR_RA2_HC3 As Double
        Dim dR_LA2_HC As Double
        Dim dR_LA2_HC3 As Double
        Dim y As Double
        Dim dhalfx As Double
        Dim dHwTotal As Double
        Dim dR_T2 As Double
        Dim RA As Double
        Dim LA2 As Double
        Dim LA3 As Double
        Dim LA4 As Double

        ' RA is the inner corner radius. A thickness at or above R makes it zero or negative.
        RA = R - T

        Dim RA2 As Double
        Dim RA3 As Double
        Dim RA4 As Double

        ' The names are crossed here: RA2, RA3 and RA4 are powers of the outer radius R, and LA2,
        ' LA3 and LA4 are powers of the inner radius RA.
        RA2 = R * R
        RA3 = RA2 * R
        RA4 = RA2 * RA2
        LA2 = RA * RA
        LA3 = LA2 * RA
        LA4 = LA2 * LA2

        ' dhalfx is the straight length of one wall between its two rounded corners (d − 2R), and
        ' dHwTotal is half of that. dR_T2 is the distance between the centrelines of opposite
        ' walls.
        dhalfx = d - 2.0 * R
        dHwTotal = dhalfx / 2.0
        dR_T2 = d - T

        '降伏軸力
        dR_RA2_HC = 0.7853981625 * (RA2 - LA2)
        ' The four quarter-circle corners together form one full ring of area π/4·(R²−RA²)·4. Each
        ' of the four straight walls adds dhalfx·T. Example: d = 10, T = 0.5, R = 1 gives
        ' 4·0.785·0.75 + 4·8·0.5 ≈ 18.36.
        dR_RA2_HC3 = 4.0 * dR_RA2_HC + 4.0 * dhalfx * T
        dNY = dR_RA2_HC3 * SIGY

        '降伏モーメント
        dR_LA2_HC = dhalfx ^ 3 * T / 6.0 + T ^ 3 * dhalfx / 6.0 + dhalfx * T * dR_T2 * dR_T2 / 2.0
        ' dR_LA2_HC sums the second moments of the four straight walls, including the
        ' parallel-axis term of the two walls at distance dR_T2/2. dR_LA2_HC3 adds the corner ring
        ' moved out by dHwTotal through its first- and second-order offset terms.
        dR_LA2_HC3 = 0.7853981625 * (RA4 - LA4) + 2.6666666666666665 * dHwTotal * (RA3 - LA3) + 3.14159265 * dHwTotal * dHwTotal * (RA2 - LA2)

        y = dR_LA2_HC + dR_LA2_HC3

        Dim M21 As Double '中途計算用
        Dim MP2 As Double

        ' Dividing by d/2 (written as y/d·2) turns the second moment into an elastic section
        ' modulus about the outer face.
        M21 = y / d * 2
        dMY = M21 * SIGY

        '全塑性モーメント
        MP2 = dHwTotal * T * dHwTotal * 2.0 + 1.3333333333333333 * (RA3 - LA3) + dHwTotal * 3.14159265 * (RA2 - LA2) + dhalfx * T * dR_T2
        ' The plastic modulus adds the straight-wall contributions to the corner ring's
        ' 4/3·(R³−RA³) and to its area times the offset dHwTotal.
        dMP = MP2 * SIGY

    End Sub


    '############################################################
    ' ## マーカー用の交点を求める
    '############################################################
    Public Sub calcPlotPline(ByVal arrLoc() As Integer _
                             , ByVal dX1 As Double _
                             , ByVal dY1 As Double _
                             , ByVal dX2 As Double _
                             , ByVal dY2 As Double _
                             , ByVal keisuu As Integer)

        '-----------------------------------
        ' 係数が負数の場合は処理しない
        '-----------------------------------
        If keisuu > 0 Then
            ' calcPlotPline interpolates marker positions. For each of the four table columns
            ' listed in arrLoc(0..3), it reads the N level in entry 0 of
            ' frmMain.g_sArrOneColumnCalreLinGraphList. When that level lies on the segment from
            ' (dX1, dY1) down to (dX2, dY2), it writes the matching M into entry 13 of the same
            ' column.
            Dim dWkPow As Double
            Dim i As Integer

            For i = 0 To 3
                ' Val turns a non-numeric cell into 0. The absolute value lets one stored level
                ' match the positive-N curve only, because callers pass keisuu = −1 on the
                ' negative pass and that pass records nothing.
                dWkPow = Val(frmMain.g_sArrOneColumnCalreLinGraphList(0, arrLoc(i)))
                dWkPow = Math.Abs(dWkPow)

                ' The test requires dY1 ≥ level ≥ dY2. This is why callers pass the newer,
                ' higher-N point first.
                If (dY1 >= dWkPow) And (dWkPow >= dY2) Then
                    ' Linear interpolation along the segment. Example: for the segment from (0,
                    ' 100) to (50, 0) and level 40, X = 0 + (100 − 40)·50/100 = 30, stored as
                    ' "30.00". A later segment that also spans the level overwrites the value.
                    frmMain.g_sArrOneColumnCalreLinGraphList(13, arrLoc(i)) = (dX1 + (dY1 - dWkPow) * (dX2 - dX1) / (dY1 - dY2)).ToString("0.00")
                End If
            Next

        End If
    End Sub

	'**********************************************************************
	'角の描画
	'**********************************************************************
    Public Sub subDRAWRF(ByRef objGin As fzGraph, _
                         ByVal objPic As PictureBox _
                         , ByVal dd As Double _
                         , ByVal TT As Double _
                         , ByVal RR As Double _
                         , ByVal SIGY As Double _
                         , ByVal dNY As Double _
                         , ByVal dMY As Double _
                         , ByVal dMP As Double _
						 , ByVal lngNMax As Long _
						 , ByVal lngNMin As Long _
                         , ByVal lngMMax As Long _
                         , ByVal sngYMax As Double _
                         , ByVal sngYMin As Double _
                         , ByVal sngXMax As Double _
                         , ByVal bShowImage As Boolean)

        '################################################################################
        '本データは
        '横軸をM
        '縦軸をN
        '################################################################################

        Dim dM22 As Double
        ' Only indices 0 to 3 are read by calcPlotPline. They pick the table columns that receive
        ' marker M values: 3, 4, 10 and 11 for the short-term line, and 5, 6, 12 and 13 for the
        ' ultimate curve.
        Dim arrLoc(10) As Integer
        Dim penGraph As gDefine.PENSet

        '-------------------------------------------------
        ' 枠
        '-------------------------------------------------
        penGraph.penStyle = System.Drawing.Drawing2D.DashStyle.Solid        ' 実線
        penGraph.penWidth = 1                                               ' 線の太さ

        Call setGLineType(objGin, 100, 1.0F, -1)

        Dim dup_cphi_1 As Double
        Dim dup_cphi_2 As Double
        Dim dKeisu As Double
        Dim dM23 As Double
        Dim dLineY1 As Double
        Dim dLineY2 As Double
        Dim dLineX1 As Double
        Dim dLineX2 As Double
        Dim dworkX1 As Double
        Dim dworkX2 As Double
        Dim dMO As Double
        Dim dMG As Double
        Dim dworkY1 As Double
        Dim dworkY2 As Double
        Dim dNO As Double
        Dim dNG As Double
        Dim dM24 As Double
        Dim dM25 As Double
        Dim dNgd1 As Double
        Dim dNgd2 As Double
        Dim dLoopCnt As Integer
        Dim dCount1 As Double
        Dim dHb As Double
        Dim dHc2 As Double
        Dim dwMBK1 As Double
        Dim dwMBK1Temp As Double
        Dim dMBK As Double
        Dim dMB As Double
        Dim dwNBK1 As Double
        Dim dwNBK1Temp As Double
        Dim dwNBK2 As Double
        Dim dNK_max As Double
        Dim RRin As Double
        Dim rr2 As Double
        Dim rr1 As Double
        Dim dLa As Double
        Dim dNgu1 As Double
        Dim dNgu2 As Double
        Dim dSIGYu As Double
        Dim dphi_1 As Double
        Dim dphi_2 As Double
        Dim dup_sphi_1 As Double
        Dim dup_sphi_2 As Double
        Dim limitY As Double

        limitY = (sngYMax - sngYMin) * 0.14

        '-------------------------------------------------
        ' 短期の線(グラフ範囲で切る)
        '-------------------------------------------------
        dMB = dMY / 100
        ' The short-term line runs straight from (dMY/100, 0) to (0, dNY). M is divided by 100 for
        ' plotting throughout this routine. The defaults below are the unclipped endpoints, and
        ' the clipping blocks change them only when the line leaves the graph.
        dworkX1 = dMB
        dworkX2 = dMB
        dworkY1 = 0
        dworkY2 = 0
        dMO = 0
        dMG = 0
        dNO = dNY
        dNG = dNY

        ' The clipping uses similar triangles on N = dNY·(1 − M/dMB). Example: dMB = 200, sngXMax
        ' = 150 and dNY = 100 start the line at (150, 25).
        If dMB > sngXMax Or dNY > sngYMax Then
            If dMB > sngXMax And dNY > sngYMax Then
                dworkX1 = sngXMax
                dworkY1 = dNY * ((dMB - sngXMax) / dMB)
                ' Where dNY passes the top of the graph, the end moves to where the line crosses
                ' sngYMax. Example: dNY = 100, sngYMax = 80 and dMB = 200 give M = 200·20/100 =
                ' 40.
                dMO = dMB * ((dNY - sngYMax) / dNY)
                dNO = sngYMax
            ElseIf dMB > sngXMax Then
                dworkX1 = sngXMax
                dworkY1 = dNY * ((dMB - sngXMax) / dMB)
            Else
                dMO = dMB * ((dNY - sngYMax) / dNY)
                dNO = sngYMax
            End If
        End If

        ' The negative-N copy is clipped against −sngYMin, sngYMin being the graph's lower N
        ' bound. Example: sngYMin = −80, dNY = 100 and dMB = 200 give dMG = 40 and dNG = 80, drawn
        ' at N = −80.
        If dMB > sngXMax Or dNY > -sngYMin Then
            If dMB > sngXMax And dNY > -sngYMin Then
                dworkX2 = sngXMax
                dworkY2 = dNY * ((dMB - sngXMax) / dMB)
                dMG = dMB * ((dNY + sngYMin) / dNY)
                dNG = -sngYMin
            ElseIf dMB > sngXMax Then
                dworkX2 = sngXMax
                dworkY2 = dNY * ((dMB - sngXMax) / dMB)
            Else
                dMG = dMB * ((dNY + sngYMin) / dNY)
                dNG = -sngYMin
            End If
        End If

        ' The second line is drawn with its N values negated, giving the mirror image below the M
        ' axis.
        If bShowImage Then
            Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlShortKColor.BackColor))
            DrawGLine(objGin, objPic, dworkX1, dworkY1, dMO, dNO, penGraph)
            DrawGLine(objGin, objPic, dworkX2, -dworkY2, dMG, -dNG, penGraph)
        End If

        '-------------------------------------------------
        ' マーカー用の交点を求める
        '-------------------------------------------------
        arrLoc(0) = 3
        arrLoc(1) = 4
        arrLoc(2) = 10
        arrLoc(3) = 11

        ' Markers for the short-term line come from its single segment from (0, dNY) to (dMB, 0),
        ' passed with keisuu = 1 so the values are recorded.
        Call calcPlotPline(arrLoc, 0, dNY, dMB, 0, 1)

        '-------------------------------------------------
        ' 終局
        '-------------------------------------------------
        dKeisu = Val(gDefine.m_strUltimate)
        ' The ultimate curve scales the yield stress by the numeric value of
        ' gDefine.m_strUltimate. If that text is not numeric, Val gives 0 and the curve collapses
        ' onto the origin.
        dSIGYu = dKeisu * SIGY
        ' RR is the outer corner radius from subCALR and RRin the inner one. dM22 is the area of
        ' the full corner ring, dM23 the straight wall length, dM24 half of it, and dM25 the
        ' centreline distance between opposite walls.
        RRin = RR - TT
        rr1 = RR * RR
        rr2 = RRin * RRin
        dM22 = 0.7853981625 * (rr1 - rr2)
        dM23 = dd - 2 * RR
        dM24 = dM23 / 2
        dM25 = dd - TT
        ' The curve ends at dNK_max on the N axis. dMBK, the plastic moment scaled by the same
        ' factor and by 1/100, is its starting point on the M axis.
        dNK_max = dKeisu * dNY
        dMB = dMY / 100
        dMBK = dMP * dKeisu / 100

        '#################################################################
        '# 第一象限
        '#################################################################
        dCount1 = 1 '第一象限の場合1

        arrLoc(0) = 5
        arrLoc(1) = 6
        arrLoc(2) = 12
        arrLoc(3) = 13

		' The loop runs twice. dCount1 = 1 traces positive N, then dCount1 = −1 multiplies every N
		' by −1 to trace the mirror image. calcPlotPline ignores the second pass.
		Do
            Dim dwCancelY As Single
            Dim dCphi_1 As Double
            Dim dCphi_2 As Double
            Dim dHcnt As Double
            ' Phase one moves dHcnt in 100 equal steps from 0 to dM24, half the straight wall
            ' length.
            Dim dHcntmax As Double = dM24 / 100.0

			'初期化
            dwNBK1Temp = 0
            dwMBK1Temp = 0
            dLineY1 = 0
            dLineY2 = 0
            dLineX1 = 0
            dLineX2 = 0
            dHcnt = 0
            dwNBK1 = 0 * dCount1
            ' Each pass starts at (dMBK, 0). The first computed point is joined to it by a
            ' segment.
            dwMBK1 = dMBK
            dwNBK1Temp = dwNBK1
            dwMBK1Temp = dwMBK1

            ' dwCancelY is the graph's N limit on the side being traced, used to skip segments
            ' lying wholly off the graph.
            If dCount1 > 0 Then
                dwCancelY = sngYMax
            Else
                dwCancelY = -sngYMin
            End If

            'first point
            For dLoopCnt = 0 To 99
                dHcnt = dHcnt + dHcntmax
                ' In phase one, N grows linearly as 4·dHcnt·TT·dSIGYu, and M falls from dMBK by
                ' 2·TT·dHcnt²·dSIGYu/100.
                dwNBK1 = 4.0 * dHcnt * TT * dSIGYu * dCount1
                dwMBK1 = dMBK - 2.0 * TT * dHcnt * dHcnt * dSIGYu / 100.0

                dLineY1 = dwNBK1Temp
                dLineY2 = dwNBK1
                dLineX1 = dwMBK1Temp
                dLineX2 = dwMBK1

                ' The newer point is passed first. On the positive pass N rises along the curve,
                ' which meets calcPlotPline's dY1 ≥ dY2 order.
                Call calcPlotPline(arrLoc, dLineX2, dLineY2, dLineX1, dLineY1, CInt(dCount1))

                ' A segment is skipped only when both ends are beyond the N limit, or both are
                ' beyond sngXMax in M. A segment crossing an edge is drawn whole.
                If (dwCancelY < Math.Abs(dLineY1)) And _
                    (dwCancelY < Math.Abs(dLineY2)) Then

                ElseIf (sngXMax < dLineX1) And _
                    (sngXMax < dLineX2) Then

                Else
                    If bShowImage Then
                        Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlUltimateKColor.BackColor))
                        DrawGLine(objGin, objPic, dLineX1, dLineY1, dLineX2, dLineY2, penGraph)
                    End If
                End If

                ' The current point becomes the previous one. The three phases and the closing
                ' segment therefore form one connected polyline.
                dwNBK1Temp = dwNBK1
                dwMBK1Temp = dwMBK1
            Next

            'second point
            dHcnt = 0
            ' Phase two steps dHcnt through the corner in 39 steps of (RR − TT)/40. With RR = 1
            ' and TT = 0.5 the last value is 0.4875. This stays below the inner radius, so the
            ' square root of rr2 − dHcnt² stays positive.
            dHcntmax = (RR - TT) / 40

            dCphi_1 = 0
            dCphi_2 = 0
            dphi_1 = 0
            dphi_2 = 0
            dup_sphi_1 = 0
            dup_sphi_2 = 0
            dup_cphi_1 = 0
            dup_cphi_2 = 0
            dNgu1 = 0
            dNgu2 = 0
            dHb = 0
            dHc2 = 0
            dNgd1 = 0
            dNgd2 = 0

            For iCnt As Integer = 0 To 38
                dHcnt = dHcnt + dHcntmax
                dCphi_1 = Math.Sqrt(rr1 - dHcnt * dHcnt)
                dCphi_2 = Math.Sqrt(rr2 - dHcnt * dHcnt)
                ' φ = atan(h/√(r²−h²)) equals asin(h/r), so its sine and cosine are h/r and
                ' √(r²−h²)/r.
                dphi_1 = Math.Atan(dHcnt / dCphi_1)
                dphi_2 = Math.Atan(dHcnt / dCphi_2)
                dup_sphi_1 = Math.Sin(dphi_1)
                dup_sphi_2 = Math.Sin(dphi_2)
                dup_cphi_1 = Math.Cos(dphi_1)
                dup_cphi_2 = Math.Cos(dphi_2)

                ' dNgu1 and dNgu2 are the areas of the outer and inner circular segments beyond a
                ' chord at distance dHcnt from the corner centre: r²·(π/2 − φ) − r²·sinφ·cosφ.
                dNgu1 = rr1 / 2.0 * (3.14159265 - 2.0 * dphi_1) - rr1 * dup_sphi_1 * dup_cphi_1
                ' 2/3·(r·cosφ)³ is that segment's first moment about the centre. Dividing it by
                ' the area in dNgd1 and dNgd2 gives each segment's centroid distance.
                dHb = 2.0 / 3.0 * (RR * dup_cphi_1) ^ 3
                dNgu2 = rr2 / 2.0 * (3.14159265 - 2.0 * dphi_2) - rr2 * dup_sphi_2 * dup_cphi_2
                dHc2 = 2.0 / 3.0 * (RRin * dup_cphi_2) ^ 3
                dNgd1 = dHb / dNgu1
                dNgd2 = dHc2 / dNgu2

                ' N is the straight-wall area plus the corner ring minus the cut-off ring
                ' segments. At dHcnt near 0 each segment is half its circle, so N returns to
                ' 4·dM24·TT·dSIGYu, where phase one ended.
                dwNBK1 = (4.0 * dM24 * TT + 4.0 * dM22 - 2.0 * dNgu1 + 2.0 * dNgu2) * dSIGYu * dCount1
                ' M sums the segment areas times their lever arms (dM24 plus centroid distance),
                ' plus the straight wall of length dM23 at centreline distance dM25. It is divided
                ' by 100 like every other M.
                dwMBK1 = ((dM24 + dNgd1) * dNgu1 * 2.0 - (dM24 + dNgd2) * dNgu2 * 2.0 + dM23 * TT * dM25) * dSIGYu / 100.0

                dLineY1 = dwNBK1Temp
                dLineY2 = dwNBK1
                dLineX1 = dwMBK1Temp
                dLineX2 = dwMBK1

                Call calcPlotPline(arrLoc, dLineX2, dLineY2, dLineX1, dLineY1, CInt(dCount1))

                If (dwCancelY < Math.Abs(dLineY1)) And _
                    (dwCancelY < Math.Abs(dLineY2)) Then

                ElseIf (sngXMax < dLineX1) And _
                        (sngXMax < dLineX2) Then
                Else
                    If bShowImage Then
                        Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlUltimateKColor.BackColor))
                        DrawGLine(objGin, objPic, dLineX1, dLineY1, dLineX2, dLineY2, penGraph)
                    End If
                End If

                dwNBK1Temp = dwNBK1
                dwMBK1Temp = dwMBK1
            Next


            'third point
            dHcntmax = TT / 50.0
            ' Phase three starts one step below the inner radius because the step is added before
            ' use. With RR = 1 and TT = 0.5 the step is 0.01, and dHcnt runs from 0.5 to 0.99,
            ' stopping just short of the outer radius.
            dHcnt = RR - TT - dHcntmax

            For iCnt2 As Integer = 0 To 49
                '*******************************************
                '   角部R範囲の計算
                '*******************************************
                dHcnt = dHcnt + dHcntmax

                ' Past the inner radius only the outer circle is cut, so the inner-circle terms
                ' drop out.
                dCphi_1 = Math.Sqrt(rr1 - dHcnt * dHcnt)
                dphi_1 = Math.Atan(dHcnt / dCphi_1)
                dup_sphi_1 = Math.Sin(dphi_1)
                dup_cphi_1 = Math.Cos(dphi_1)

                dNgu1 = rr1 / 2.0 * (3.14159265 - 2.0 * dphi_1) - rr1 * dup_sphi_1 * dup_cphi_1
                dHb = 2.0 / 3.0 * (RR * dup_cphi_1) ^ 3
                dNgd1 = dHb / dNgu1
                ' Because sinφ = dHcnt/RR, dLa equals RR − dHcnt, the remaining depth from the
                ' chord to the outer face.
                dLa = RR - RR * dup_sphi_1

                ' In phase three, N is counted down from dNK_max by the outer segment and the
                ' straight-wall strip of depth dLa.
                dwNBK1 = (dNK_max - (2.0 * dNgu1 + 2.0 * dM23 * dLa) * dSIGYu) * dCount1
                dwMBK1 = ((dM24 + dNgd1) * dNgu1 * 2.0 + dM23 * dLa * (dd - dLa)) * dSIGYu / 100.0

                dLineY1 = dwNBK1Temp
                dLineY2 = dwNBK1
                dLineX1 = dwMBK1Temp
                dLineX2 = dwMBK1

                Call calcPlotPline(arrLoc, dLineX2, dLineY2, dLineX1, dLineY1, CInt(dCount1))

                If (dwCancelY < Math.Abs(dLineY1)) And _
                    (dwCancelY < Math.Abs(dLineY2)) Then

                ElseIf (sngXMax < dLineX1) And _
                        (sngXMax < dLineX2) Then
                Else
                    If bShowImage Then
                        Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlUltimateKColor.BackColor))
                        DrawGLine(objGin, objPic, dLineX1, dLineY1, dLineX2, dLineY2, penGraph)
                    End If
                End If

                dwNBK1Temp = dwNBK1
                dwMBK1Temp = dwMBK1
            Next
            '-------------------------------------------------------
            ' 縦方向の設定
            '-------------------------------------------------------
            dwNBK2 = dNK_max * dCount1

            ' The closing segment runs from the last traced point to (0, dNK_max·dCount1) on the N
            ' axis.
            dLineY1 = dwNBK1Temp
            dLineY2 = dwNBK2
            dLineX1 = dwMBK1Temp
            dLineX2 = 0

            Call calcPlotPline(arrLoc, dLineX2, dLineY2, dLineX1, dLineY1, CInt(dCount1))
            ' Unlike the traced segments, the closing segment is drawn only when both ends lie
            ' strictly inside the limits in N and in |M|.
            If (dwCancelY > Math.Abs(dLineY1)) And _
                (dwCancelY > Math.Abs(dLineY2)) Then
                If (sngXMax > Math.Abs(dLineX1)) And _
                    (sngXMax > Math.Abs(dLineX2)) Then
                    If bShowImage Then
                        Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlUltimateKColor.BackColor))
                        DrawGLine(objGin, objPic, dLineX1, dLineY1, dLineX2, dLineY2, penGraph)
                    End If
                End If
            End If
            '-------------------------------------------------------
            ' マイナス方向の描画
            '-------------------------------------------------------
            If dCount1 = -1 Then Exit Do

            ' Switching to −1 makes the next pass repeat every phase with N negated.
            dCount1 = -1
        Loop

    End Sub

	'**********************************************************************
	'丸の描画
	'**********************************************************************
    Public Sub subDRAWPF(ByRef objGin As fzGraph, _
                         ByVal objPic As PictureBox _
                         , ByVal d As Double _
                         , ByVal T As Double _
                         , ByVal SIGY As Double _
                         , ByVal dNY As Double _
                         , ByVal dMY As Double _
                         , ByVal dMP As Double _
                         , ByVal lngNMax As Long _
                         , ByVal lngNMin As Long _
                         , ByVal lngMMax As Long _
                         , ByVal sngYMax As Double _
                         , ByVal sngYMin As Double _
                         , ByVal sngXMax As Double _
                         , ByVal bShowImage As Boolean)


        '################################################################################
        '本データは
        '横軸をM
        '縦軸をN
        '################################################################################

        Dim arrLoc(10) As Integer
        ' The round-tube routine shares the short-term line and marker logic of subDRAWRF. Its
        ' ultimate curve uses only circular segments, since the section is a single ring.
        Dim penGraph As gDefine.PENSet
        '-------------------------------------------------
        ' 枠
        '-------------------------------------------------
        penGraph.penStyle = System.Drawing.Drawing2D.DashStyle.Solid        ' 実線
        penGraph.penWidth = 1                                               ' 線の太さ

        Dim dA As Double
        Dim dCosA As Double
        Dim dCosIA As Double
        Dim dKeisu As Double
        Dim dLineX1 As Double
        Dim dLineX2 As Double
        Dim dLineY1 As Double
        Dim dLineY2 As Double
        Dim dworkX1 As Double
        Dim dworkX2 As Double
        Dim dMO As Double
        Dim dMG As Double
        Dim dworkY1 As Double
        Dim dworkY2 As Double
        Dim dNO As Double
        Dim dNG As Double
        Dim dLoopCnt As Integer
        Dim dCount1 As Double
        Dim dHC2 As Double
        Dim dHC3 As Double
        Dim dwMBK1 As Double
        Dim dwMBK1Temp As Double
        Dim dMBK As Double
        Dim dMB As Double
        Dim dwNBK1 As Double
        Dim dwNBK1Temp As Double
        Dim dwNBK2 As Double
        Dim dNK_max As Double
        Dim dM21 As Double
        Dim dM22 As Double
        Dim rr2 As Double
        Dim rr1 As Double
        Dim dNgo1 As Double
        Dim dNgo1_2 As Double
        Dim dSIGYu As Double
        Dim dWA As Double
        Dim dWI As Double
        Dim dSinA As Double
        Dim dSinIA As Double
        Dim limitY As Single

		limitY = (sngYMax - sngYMin) * 0.14

        '-------------------------------------------------
        ' 短期の線(グラフ範囲で切る)
        '-------------------------------------------------
        dMB = dMY / 100
        ' Unclipped short-term endpoints (dMY/100, 0) and (0, dNY). The blocks below clip them
        ' with the same similar-triangle rule as for square tubes.
        dworkX1 = dMB
        dworkX2 = dMB
        dworkY1 = 0
        dworkY2 = 0
        dMO = 0
        dMG = 0
        dNO = dNY
        dNG = dNY

        ' Positive-N clipping, with the same example as the square routine: dMB = 200, sngXMax =
        ' 150 and dNY = 100 give a start at (150, 25).
        If dMB > sngXMax Or dNY > sngYMax Then
            If dMB > sngXMax And dNY > sngYMax Then
                dworkX1 = sngXMax
                dworkY1 = dNY * ((dMB - sngXMax) / dMB)
                dMO = dMB * ((dNY - sngYMax) / dNY)
                dNO = sngYMax
            ElseIf dMB > sngXMax Then
                dworkX1 = sngXMax
                dworkY1 = dNY * ((dMB - sngXMax) / dMB)
            Else
                dMO = dMB * ((dNY - sngYMax) / dNY)
                dNO = sngYMax
            End If
        End If

        ' Negative-N clipping is against −sngYMin. The result is drawn with its N values negated.
        If dMB > sngXMax Or dNY > -sngYMin Then
            If dMB > sngXMax And dNY > -sngYMin Then
                dworkX2 = sngXMax
                dworkY2 = dNY * ((dMB - sngXMax) / dMB)
                dMG = dMB * ((dNY + sngYMin) / dNY)
                dNG = -sngYMin
            ElseIf dMB > sngXMax Then
                dworkX2 = sngXMax
                dworkY2 = dNY * ((dMB - sngXMax) / dMB)
            Else
                dMG = dMB * ((dNY + sngYMin) / dNY)
                dNG = -sngYMin
            End If
        End If

        If bShowImage Then
            Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlShortKColor.BackColor))
            DrawGLine(objGin, objPic, dworkX1, dworkY1, dMO, dNO, penGraph)
            DrawGLine(objGin, objPic, dworkX2, -dworkY2, dMG, -dNG, penGraph)
        End If

		'-------------------------------------------------
		' マーカー用の交点を求める
		'-------------------------------------------------
        arrLoc(0) = 3
        arrLoc(1) = 4
        arrLoc(2) = 10
        arrLoc(3) = 11

        ' Markers for the short-term line are interpolated along its segment from (0, dNY) to
        ' (dMB, 0).
        Call calcPlotPline(arrLoc, 0, dNY, dMB, 0, 1)

        '-------------------------------------------------
        ' 終局
        '-------------------------------------------------
        dKeisu = Val(gDefine.m_strUltimate)
        ' dM21 and dM22 are the outer and inner radii. dA is the ring area, so dNK_max equals
        ' dA·dSIGYu, the N value the curve reaches at M = 0.
        dSIGYu = dKeisu * SIGY
        dM21 = d / 2
        dM22 = dM21 - T
        rr1 = dM21 * dM21
        rr2 = dM22 * dM22
        dA = 3.14159265 * (rr1 - rr2)
        dNK_max = dKeisu * dNY
        dMB = dMY / 100
        ' dMBK is the starting point on the M axis, the plastic moment times the ultimate factor
        ' divided by 100.
        dMBK = dMP * dKeisu / 100

        Dim dwCancelY As Single
        Dim dAA As Double
        Dim dAI As Double
        Dim dHCNT As Double
        Dim dHC As Double = dM22 / 150.0

        '#################################################################
        '# 第一象限
        '#################################################################
        dCount1 = 1 '第一象限の場合1

        arrLoc(0) = 5
        arrLoc(1) = 6
        arrLoc(2) = 12
        arrLoc(3) = 13

        ' The loop makes two passes, as in subDRAWRF: dCount1 = 1 for positive N, then −1 for the
        ' mirror image, which calcPlotPline does not record.
        Do
            'first point all
            dHC = dM22 / 100.0
            dHCNT = 0
            dwNBK1 = 0
            dwMBK1 = dMBK
            dwNBK1Temp = dwNBK1
            dwMBK1Temp = dwMBK1

            If dCount1 > 0 Then
                dwCancelY = sngYMax
            Else
                dwCancelY = -sngYMin
            End If

            ' Phase one moves dHCNT in 99 steps of dM22/100, reaching 0.99 of the inner radius, so
            ' the square root of rr2 − dHCNT² stays positive. At dHCNT = 0 the formulas give N = 0
            ' and M = dMBK, so the first segment joins the start point.
            For dLoopCnt = 1 To 99
                dHCNT = dHCNT + dHC
                dAA = Math.Sqrt(rr1 - dHCNT * dHCNT)
                dAI = Math.Sqrt(rr2 - dHCNT * dHCNT)
                dWA = Math.Atan(dHCNT / dAA)
                dWI = Math.Atan(dHCNT / dAI)
                dSinA = Math.Sin(dWA)
                dSinIA = Math.Sin(dWI)
                dCosA = Math.Cos(dWA)
                dCosIA = Math.Cos(dWI)

                ' dNgo1 and dNgo1_2 are the outer and inner circular-segment areas beyond the
                ' chord at dHCNT. dHC2 and dHC3 are their first moments about the centre.
                dNgo1 = rr1 / 2.0 * (3.14159265 - 2.0 * dWA) - rr1 * dSinA * dCosA
                dHC2 = 2.0 / 3.0 * (dM21 * dCosA) ^ 3
                dNgo1_2 = rr2 / 2.0 * (3.14159265 - 2.0 * dWI) - rr2 * dSinIA * dCosIA
                dHC3 = 2.0 / 3.0 * (dM22 * dCosIA) ^ 3

                ' N is the ring area minus the two cut-off ring segments, and M is twice the first
                ' moment of those segments. The same relations are used by the square routine's
                ' corner phase.
                dwNBK1 = (dA - (dNgo1 - dNgo1_2) * 2.0) * dSIGYu * dCount1
                dwMBK1 = (dHC2 - dHC3) * 2.0 * dSIGYu / 100.0

                dLineY1 = dwNBK1Temp
                dLineY2 = dwNBK1
                dLineX1 = dwMBK1Temp
                dLineX2 = dwMBK1

                Call calcPlotPline(arrLoc, dLineX2, dLineY2, dLineX1, dLineY1, CInt(dCount1))

                If (dwCancelY < Math.Abs(dLineY1)) And
                                (dwCancelY < Math.Abs(dLineY2)) Then

                ElseIf (sngXMax < Math.Abs(dLineX1)) And
						(sngXMax < Math.Abs(dLineX2)) Then

                Else
                    If bShowImage Then
                        Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlUltimateKColor.BackColor))
                        DrawGLine(objGin, objPic, dLineX1, dLineY1, dLineX2, dLineY2, penGraph)
                    End If
                End If

                dwNBK1Temp = dwNBK1
                dwMBK1Temp = dwMBK1

            Next

            'last point
            dHC = T / 50.0
            ' Phase two starts one step below the inner radius because the step is added first.
            ' With d = 10 and T = 0.5 the step is 0.01, and dHCNT runs from 4.5 to 4.99, just
            ' inside the outer radius.
            dHCNT = dM22 - dHC

            For dLoopCnt = 0 To 49
                dHCNT = dHCNT + dHC
                dAA = Math.Sqrt(rr1 - dHCNT * dHCNT)
                dWA = Math.Atan(dHCNT / dAA)
                dSinA = Math.Sin(dWA)
                dCosA = Math.Cos(dWA)

                dNgo1 = rr1 / 2.0 * (3.14159265 - 2.0 * dWA) - rr1 * dSinA * dCosA
                dHC2 = 2.0 / 3.0 * (dM21 * dCosA) ^ 3

                ' Past the inner radius only the outer segment is removed. As dHCNT nears dM21 the
                ' segment vanishes and N tends to dA·dSIGYu = dNK_max.
                dwNBK1 = (dA - dNgo1 * 2.0) * dSIGYu * dCount1
                dwMBK1 = dHC2 * 2.0 * dSIGYu / 100.0

                dLineY1 = dwNBK1Temp
                dLineY2 = dwNBK1
                dLineX1 = dwMBK1Temp
                dLineX2 = dwMBK1

                Call calcPlotPline(arrLoc, dLineX2, dLineY2, dLineX1, dLineY1, CInt(dCount1))

                If (dwCancelY < Math.Abs(dLineY1)) And _
                    (dwCancelY < Math.Abs(dLineY2)) Then

                ElseIf (sngXMax < Math.Abs(dLineX1)) And _
                        (sngXMax < Math.Abs(dLineX2)) Then

                Else
                    If bShowImage Then
                        Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlUltimateKColor.BackColor))
                        DrawGLine(objGin, objPic, dLineX1, dLineY1, dLineX2, dLineY2, penGraph)
                    End If
                End If

                dwNBK1Temp = dwNBK1
                dwMBK1Temp = dwMBK1

            Next

            '-------------------------------------------------------
            ' 縦方向の設定
            '-------------------------------------------------------
            dwNBK2 = dNK_max * dCount1

            ' Closing segment toward (0, dNK_max × dCount1).
            dLineY1 = dwNBK1Temp
            dLineY2 = dwNBK2
            dLineX1 = dwMBK1Temp
            dLineX2 = 0

            ' The closing segment to the N axis is drawn only when both ends lie strictly inside
            ' the graph limits.
            Call calcPlotPline(arrLoc, dLineX2, dLineY2, dLineX1, dLineY1, CInt(dCount1))
            If (dwCancelY > Math.Abs(dLineY1)) And _
                    (dwCancelY > Math.Abs(dLineY2)) Then
                If (sngXMax > Math.Abs(dLineX1)) And _
                    (sngXMax > Math.Abs(dLineX2)) Then
                    If bShowImage Then
                        Call setGLineType(objGin, -1, -1.0F, getIntFromColor(frmMain.pnlUltimateKColor.BackColor))
                        DrawGLine(objGin, objPic, dLineX1, dLineY1, dLineX2, dLineY2, penGraph)
                    End If
                End If
            End If
            '-------------------------------------------------------
            ' マイナス方向の処理
            '-------------------------------------------------------

            If dCount1 = -1 Then Exit Do

            ' The second pass repeats both phases with every N multiplied by −1.
            dCount1 = -1

        Loop

    End Sub

    ''' <summary>
    ''' DrawGLine sets the line type through setGLineType, then passes the segment to
    ''' StressGraph.NCaddLine with M as x and N as y. The colour set by the caller's earlier
    ''' setGLineType call is passed as −1 here.
    ''' </summary>
    Private Sub DrawGLine(ByRef objGin As fzGraph, _
                          ByVal objPic As PictureBox, _
                          ByVal dx1 As Double, _
                          ByVal dy1 As Double, _
                          ByVal dx2 As Double, _
                          ByVal dy2 As Double, _
                          ByVal pPen As gDefine.PENSet)
        Call setGLineType(objGin, -1, 0.3F, -1)

        Call StressGraph.NCaddLine(objGin, objPic, dx1, dy1, dx2, dy2)
    End Sub
End Module
