' Runs the anchorage check for the anchor bars of a column on a base-plate model and reports the
' results on frmMain. It reads the model row from T_CalreLinMasterListP and derives the bar pitch,
' the clear distances and an allowable bond stress. It then builds a per-bar table of bond length,
' bond force plus hook effect, steel tension and their minimum. Finally it compares the remaining
' shortfall with stirrup and hook capacity. calcEachCase_PillarAnchor runs getAnchorInitValue,
' calcGlobalValue, showCalcAnchorValue and calcAnchorShortage in that order. The steps share the
' g_ fields and the m_pillar, m_pNCModel and m_strCalcReinStress objects, so each step reads
' values the earlier ones left there.
Option Explicit On

Imports System.Math

Module mdlAnchor

    ''' <summary>
    ''' ManagementID of the current model's row in T_CalreLinMasterListP. It is set at the start of
    ''' calcEachCase_PillarAnchor and read through getCalreLinData by calcDistanceFormCenter, so it
    ''' must be set before calcGlobalValue runs.
    ''' </summary>
    Private g_CalreLinMasterListID As Integer
    ''' <summary>
    ''' Per-hook values (One) and values scaled by the hook count from calcGlobalValue (All). AddOne
    ''' minus GenOne is the net hook effect per hook, which showCalcAnchorValue and
    ''' calcAnchorShortage add to or divide into bond forces.
    ''' </summary>
    Private g_dFutyakuGenOne As Double
    Private g_dFutyakuGenAll As Double
    Private g_dFutyakuAddOne As Double
    Private g_dFutyakuAddAll As Double
    ''' <summary>
    ''' Hook length term from calcGlobalValue. Bond lengths are compared against ten times this
    ''' value before any hook effect is counted.
    ''' </summary>
    Private g_dlb As Double
    ''' <summary>
    ''' Material value, cross-section and circumference of the main bar, set in calcGlobalValue.
    ''' Steel tension per bar is g_dFSD × g_dAT × g_dFinalCoe, and bond force uses g_dPSI.
    ''' </summary>
    Private g_dFSD As Double
    Private g_dAT As Double
    Private g_dPSI As Double
    Private g_dValueF_cm As Double
    Private g_dDepthGrout As Double
    Private g_dCoverConcrete As Double
    Private g_dFcValue As Double
    Private g_strReinMain As String
    ''' <summary>
    ''' Main bars per side, taken from m_pillar.nReinMainNumX. It bounds the result array and the
    ''' table loops and divides the clear width into (count - 1) gaps, so a value below 2 gives a
    ''' zero or negative divisor for the pitch.
    ''' </summary>
    Private g_dReinMainNum As Double
    Private g_dReinPitch As Double
    Private g_dHookEffect As Double
    Private g_strReinHoop As String
    Private g_dHoopPitch As Double
    ''' <summary>
    ''' These four distances are reset to 0 and then set per base count by calcDistanceFormCenter.
    ''' Base counts other than 4, 8 and 12 leave them at 0.
    ''' </summary>
    Private g_dMainMargin As Double
    Private g_dDistMainToOut As Double
    Private g_dDistHoopToOut As Double
    Private g_dDistCLtoIn As Double
    Private g_strMainMaterial As String
    Private g_dWidthFixedBase12 As Double
    ''' <summary>
    ''' Allowable bond stress: one of the four bond functions divided by 10, chosen by stress mode
    ''' and column type. If nColumnCorT is neither 1 nor 2, it keeps whatever value it had before.
    ''' </summary>
    Private g_dPermitAdhesibleStress As Double
    Private g_strBaseMain As String
    Private g_strBaseStir As String
    ''' <summary>
    ''' Remaining force after the bar table, written at the end of showCalcAnchorValue and clamped
    ''' at 0. calcAnchorShortage reads it, which is why that method must run second.
    ''' </summary>
    Private g_dStressShortage As Double
    ''' <summary>
    ''' Stirrup counts, capacities and leftover force for the middle, side, corner and isolated
    ''' cases. The counts depend on nColumnCorT, and the rest is filled by calcAnchorShortage.
    ''' </summary>
    Private g_dStirMidNum As Double
    Private g_dStirMidPower As Double
    Private g_dStirMidLess As Double
    Private g_dStirSideNum As Double
    Private g_dStirSidePower As Double
    Private g_dStirSideLess As Double
    Private g_dStirCornerNum As Double
    Private g_dStirCornerPower As Double
    Private g_dStirCornerLess As Double
    Private g_dStirIsolateNum As Double
    Private g_dReinMidLen As Double
    Private g_dReinMidNum As Double
    Private g_strReinMidNeed As String
    Private g_dReinSideLen As Double
    Private g_dReinSideNum As Double
    Private g_dReinSideNeed As Double
    Private g_dReinCornerLen As Double
    Private g_dReinCornerNum As Double
    Private g_dReinCornerNeed As Double
    Private g_strHookMidJudg As String
    Private g_dHookMidNum As Double
    Private g_strHookSideJudg As String
    Private g_dHookSideNum As Double
    Private g_strHookCornerJudg As String
    Private g_dHookCornerNum As Double
    Private g_dHookIsolateEffect As Double
    Private g_dHookIsolateNum As Double
    ''' <summary>
    ''' Strength factor for steel and hooks: 1 in stress mode 2 and 1.1 in stress mode 3.
    ''' </summary>
    Private g_dFinalCoe As Double
    Private g_nListRow As Integer
    Private g_dStirSinglePower As Double
    ''' <summary>
    ''' Copies of the length terms from calcAnchorShortage (fixed length, A, B, C, D), kept after
    ''' the method returns.
    ''' </summary>
    Private g_dValue4 As Double
    Private g_dValueA As Double
    Private g_dValueB As Double
    Private g_dValueC As Double
    Private g_dValueD As Double
    Private g_dHookDiameter As Double = 0
    Private g_dHookAround As Double = 0
    Private g_dFixedLength As Double = 0
    Private g_dLenToptoFixed As Double = 0
    Private g_dLenHooptoFixed As Double = 0
    Private g_dTY As Double = 0
    Private g_dTU As Double = 0

    ''' <summary>
    ''' Replaces the caller's reference with a new fzGraph, then sets its function source,
    ''' initializes it and binds it to the picture box, in that order.
    ''' </summary>
    Private Sub initGraph(ByRef objGin As fzGraph, ByRef objPic As PictureBox)
        objGin = New fzGraph
        objGin.setgFunc(gCommon.m_fc)
        objGin.initGinApp()
        objGin.InitDocument(objPic)
    End Sub

    '基礎仕切用コンボボックス初期化
    Private Sub initReinName(ByRef objCombo As ComboBox)
        ' Clears the list and loads bar names. The digits after the leading letter are what
        ' Val(...Substring(1)) extracts elsewhere, for example "D19" gives 19.
        With objCombo
            .Items.Clear()
            .Items.Add("D10")
            .Items.Add("D13")
            .Items.Add("D16")
            .Items.Add("D19")
            .Items.Add("D22")
            .Items.Add("D25")
            .Items.Add("D29")
            .Items.Add("D32")
            .Items.Add("D35")
            .Items.Add("D38")
            .Items.Add("D41")
            .Items.Add("D51")
        End With
    End Sub

    '基礎仕切用コンボボックス初期化
    Private Sub initReinMaterial(ByRef objCombo As ComboBox)
        ' Loads material names. calcGlobalValue reads from the third character on, so "SD345"
        ' becomes 345, which it divides by 10 to get 34.5.
        With objCombo
            .Items.Clear()
            .Items.Add("SD295")
            .Items.Add("SD345")
            .Items.Add("SD390")
        End With
    End Sub

    'NCベースプレートモデルのコンボボックス初期化
    Private Sub initCalreLinModel()
        With frmMain
        End With
    End Sub

    '画面に表示する際のイベント
    Private Sub initForm()
        With frmMain
            initCalreLinModel()
        End With
    End Sub

    'NCベースマスターリストより一つのデータを取得する
    Private Function getCalreLinData(dManagementID As Integer, strFields As String) As String
        Dim strSQL As String

        ' The field name goes inside brackets exactly as passed, and the ID is written as integer
        ' text. A single scalar comes back and is passed through gCommon.chkNull before it is
        ' returned as a string.
        strSQL = "SELECT [" & strFields & "] FROM T_CalreLinMasterListP " & _
                 "where [ManagementID] = " & dManagementID.ToString
        getCalreLinData = gCommon.chkNull(execSQLScalar(strSQL))
    End Function

    'NCベースマスターリストより一つのデータを取得する
    Private Function getCalreLinManagementID(CalreLinModel As String) As Integer
        Dim strSQL As String

        ' Apostrophes in the model name are doubled so that the name stays inside the quoted SQL
        ' literal.
        strSQL = "SELECT managementID FROM T_CalreLinMasterListP " & _
                 "where [CalreLinModel] = '" & Replace(CalreLinModel, "'", "''") & "'"
        getCalreLinManagementID = gCommon.chkNull(execSQLScalar(strSQL))
    End Function

    '中心から各アンカー筋までの距離を求める
    Private Sub calcDistanceFormCenter(dMargin As Double)
        Dim dWidthHoleOne As Double
        Dim dWidthBasePlate1 As Double
        Dim dWidthBasePlate2 As Double
        Dim dD1 As Double
        Dim dD2 As Double
        Dim dWidtHHoopEffect As Double
        Dim dDistMainToIn As Double
        Dim strFixedBaseType As String

        ' The fixed-base type read here is joined to the bolt size to form the key for both
        ' plate-width tables.
        strFixedBaseType = getCalreLinData(g_CalreLinMasterListID, "fixedBaseType")

        dWidthHoleOne = m_htHoleOneW1(m_pNCModel.strNCBoltSize)

        dWidthBasePlate1 = m_htHoleTwoB1(m_pNCModel.strNCBoltSize & strFixedBaseType)
        dWidthBasePlate2 = m_htHoleTwoB2(m_pNCModel.strNCBoltSize & strFixedBaseType)

        ' The d1 and d2 columns come back as text, are read with Val and are multiplied by 10.
        ' Text that Val cannot parse yields 0.
        dD1 = Val(getCalreLinData(g_CalreLinMasterListID, "d1")) * 10
        dD2 = Val(getCalreLinData(g_CalreLinMasterListID, "d2")) * 10

        ' Clear width inside both covers, both hoops and both margins, less one main bar, d1 and
        ' the hole width, then halved to give the gap on each side. Example: 500-80-20-10 = 390;
        ' 390-22-300-40 = 28; 28/2 = 14.
        dDistMainToIn = m_pillar.dPillarSize - g_dCoverConcrete * 2 - m_htReinSize(g_strReinHoop) * 2 - dMargin * 2
        dDistMainToIn = dDistMainToIn - m_htReinSize(g_strReinMain) - dD1 - dWidthHoleOne
        dDistMainToIn = dDistMainToIn / 2

        ' The same clear width as above, but less two base-plate widths instead of one hole width.
        ' Base counts 8 and 12 use this as the main-to-out distance.
        dWidtHHoopEffect = m_pillar.dPillarSize - g_dCoverConcrete * 2 - m_htReinSize(g_strReinHoop) * 2 - dMargin * 2
        dWidtHHoopEffect = dWidtHHoopEffect - m_htReinSize(g_strReinMain) - dD1 - dWidthBasePlate1 * 2
        dWidtHHoopEffect = dWidtHHoopEffect / 2

        g_dDistCLtoIn = 0
        g_dDistMainToOut = 0
        g_dWidthFixedBase12 = 0
        g_dDistHoopToOut = 0
        Select Case m_pNCModel.nBaseNumber
            Case 4
                g_dDistCLtoIn = (dD1 - dWidthHoleOne) / 2
                g_dDistMainToOut = dDistMainToIn
            Case 8
                g_dDistCLtoIn = dD2 / 2 - dWidthBasePlate2
                g_dDistMainToOut = dWidtHHoopEffect
            Case 12
                g_dDistCLtoIn = dD2 / 2 - dWidthBasePlate2
                g_dDistMainToOut = dWidtHHoopEffect
                g_dWidthFixedBase12 = dWidthHoleOne
                ' Only the 12-base case sets these two fields. showCalcAnchorValue uses them to
                ' decide how each bar row reaches the central fixing for 12 bases.
                g_dDistHoopToOut = g_dDistMainToOut + m_htReinSize(g_strReinMain) / 2
        End Select
    End Sub

    '短期引張時の許容付着応力度1
    Private Function shortTension() As Double
        ' Short-term bond stress. alpha1 is the smallest of the clear pitch, 3×A and 5× the
        ' nominal size. The hoop term is capped at 2.5× the size, and alpha2 =
        ' 0.3(alpha1+term)/size+0.4 is capped at 2.5 and multiplied by (Fc/60+0.6)×1.5. Example:
        ' min(80,150,95)=80, term 47.5, alpha2 = 2.413, Fc 24 gives 1.5, result 3.62.
        Dim dMainPitch As Double
        Dim dValueA As Double
        Dim dValueC As Double
        Dim dBaseSize As Double
        Dim dD2 As Double
        Dim liMat As List(Of Double)
        Dim dReinSize As Double
        Dim dAlpha1 As Double
        Dim dUO As Double
        Dim dAlpha2 As Double
        Dim dFBee As Double

        dReinSize = m_htReinSize(g_strReinMain)
        ' Subtracting half the bar size twice leaves the clear spacing between neighbouring main
        ' bars.
        dMainPitch = g_dReinPitch - dReinSize / 2 * 2

        dValueA = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        dBaseSize = Val(g_strReinMain.Substring(1))
        dD2 = m_htReinSize(g_strReinHoop)

        dValueC = m_htReinCrossSec(g_strReinHoop) * 2 * 100

        liMat = New List(Of Double)
        liMat.Add(dMainPitch)
        liMat.Add(dValueA * 3)
        liMat.Add(dBaseSize * 5)
        ' The list is sorted ascending, so Item(0) is the smallest of the three limits.
        liMat.Sort()
        dAlpha1 = liMat.Item(0)
        dUO = 80 * dValueC / (g_dHoopPitch * g_dReinMainNum)

        ' Both IIf calls act as a minimum, first capping the hoop term and then alpha2.
        dUO = IIf(dBaseSize * 2.5 < dUO, dBaseSize * 2.5, dUO)
        dAlpha2 = 0.3 * (dAlpha1 + dUO) / dBaseSize + 0.4
        dAlpha2 = IIf(dAlpha2 < 2.5, dAlpha2, 2.5)
        dFBee = (g_dFcValue / 60 + 0.6) * 1.5
        shortTension = dAlpha2 * dFBee
    End Function

    '短期圧縮時の許容付着応力度1
    Private Function shortCompress() As Double
        ' Same formula, line for line, as shortTension, so both give the same value for the same
        ' inputs. calcGlobalValue calls this one when nColumnCorT is 1.
        Dim dMainPitch As Double
        Dim dValueA As Double
        Dim dValueC As Double
        Dim dBaseSize As Double
        Dim dD2 As Double
        Dim liMat As List(Of Double)
        Dim dReinSize As Double
        Dim dAlpha1 As Double
        Dim dUO As Double
        Dim dAlpha2 As Double
        Dim dFBee As Double

        dReinSize = m_htReinSize(g_strReinMain)
        dMainPitch = g_dReinPitch - dReinSize / 2 * 2

        dValueA = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        dBaseSize = Val(g_strReinMain.Substring(1))
        dD2 = m_htReinSize(g_strReinHoop)

        dValueC = m_htReinCrossSec(g_strReinHoop) * 2 * 100

        liMat = New List(Of Double)
        liMat.Add(dMainPitch)
        liMat.Add(dValueA * 3)
        liMat.Add(dBaseSize * 5)
        liMat.Sort()
        dAlpha1 = liMat.Item(0)
        dUO = 80 * dValueC / (g_dHoopPitch * g_dReinMainNum)
        dUO = IIf(dBaseSize * 2.5 < dUO, dBaseSize * 2.5, dUO)
        dAlpha2 = 0.3 * (dAlpha1 + dUO) / dBaseSize + 0.4
        dAlpha2 = IIf(dAlpha2 < 2.5, dAlpha2, 2.5)
        dFBee = (g_dFcValue / 60 + 0.6) * 1.5
        shortCompress = dAlpha2 * dFBee
    End Function

    '終局引張時の許容付着応力度1
    Private Function finalTension() As Double
        ' Ultimate bond stress: alpha1 = min(NQ1, Ly) and the result is (0.086×alpha1+0.11)×√Fc
        ' plus a confinement term. Example: pillar 600, 4 bars of size 25, pitch 150 give NQ1 =
        ' (600-100)/100 = 5 and Y = Z = 75. Then Ly = (√2×150-25)/25 ≈ 7.49 and alpha1 = 5.
        Dim dMainPitch As Double
        Dim dReinSize As Double
        Dim dValueA As Double
        Dim dBaseSize As Double
        Dim dD2 As Double
        Dim dValueC As Double
        Dim dS As Double
        Dim dAlpha1 As Double
        Dim dAlpha2 As Double
        Dim dNQ1 As Double
        Dim dNQ3 As Double
        Dim dAW As Double
        Dim dPW As Double
        Dim dL As Double
        Dim dM As Double
        Dim dLy As Double
        Dim dValueY As Double
        Dim dValueZ As Double
        Dim dUO As Double
        Dim dFBee As Double

        dReinSize = m_htReinSize(g_strReinMain)
        dMainPitch = g_dReinPitch - dReinSize / 2 * 2

        dValueA = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        dBaseSize = Val(g_strReinMain.Substring(1))
        dD2 = m_htReinSize(g_strReinHoop)

        dValueC = m_htReinCrossSec(g_strReinHoop) * 2 * 100

        dS = Math.Sqrt(g_dFcValue)
        dNQ1 = (m_pillar.dPillarSize - g_dReinMainNum * dBaseSize) / (g_dReinMainNum * dBaseSize)
        dValueY = (m_pillar.dPillarSize - (g_dReinMainNum - 1) * g_dReinPitch) / 2
        dValueZ = dValueY
        dLy = (Math.Sqrt(2) * (dValueY + dValueZ) - dBaseSize) / dBaseSize
        dAlpha1 = IIf(dNQ1 < dLy, dNQ1, dLy)

        ' NQ3 is fixed at 2 and feeds both the ratio in dPW and the bar-count ratio in dL.
        dNQ3 = 2
        dAW = m_htReinCrossSec(g_strReinHoop) * 100
        dPW = dNQ3 * dAW / (m_pillar.dPillarSize * g_dHoopPitch)
        dL = (56 + 47 * (dNQ3 / g_dReinMainNum)) * (dNQ1 + 1) * dPW
        dM = 146 * dAW / (dBaseSize * g_dHoopPitch)
        ' dL is used when Ly exceeds NQ1, otherwise dM.
        dUO = IIf(dLy > dNQ1, dL, dM)

        dAlpha2 = 0.086 * dAlpha1 + 0.11
        dFBee = dAlpha2 * dS + dUO
        finalTension = dFBee
    End Function

    '終局圧縮時の許容付着応力度1
    Private Function finalCompress() As Double
        ' Same formula, line for line, as finalTension. calcGlobalValue uses it in mode 3 when
        ' nColumnCorT is 1.
        Dim dMainPitch As Double
        Dim dReinSize As Double
        Dim dValueA As Double
        Dim dBaseSize As Double
        Dim dD2 As Double
        Dim dValueC As Double
        Dim dS As Double
        Dim dAlpha1 As Double
        Dim dAlpha2 As Double
        Dim dNQ1 As Double
        Dim dNQ3 As Double
        Dim dAW As Double
        Dim dPW As Double
        Dim dL As Double
        Dim dM As Double
        Dim dLy As Double
        Dim dValueY As Double
        Dim dValueZ As Double
        Dim dUO As Double
        Dim dFBee As Double

        dReinSize = m_htReinSize(g_strReinMain)
        dMainPitch = g_dReinPitch - dReinSize / 2 * 2

        dValueA = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        dBaseSize = Val(g_strReinMain.Substring(1))
        dD2 = m_htReinSize(g_strReinHoop)

        dValueC = m_htReinCrossSec(g_strReinHoop) * 2 * 100

        dS = Math.Sqrt(g_dFcValue)
        dNQ1 = (m_pillar.dPillarSize - g_dReinMainNum * dBaseSize) / (g_dReinMainNum * dBaseSize)
        dValueY = (m_pillar.dPillarSize - (g_dReinMainNum - 1) * g_dReinPitch) / 2
        dValueZ = dValueY
        dLy = (Math.Sqrt(2) * (dValueY + dValueZ) - dBaseSize) / dBaseSize
        dAlpha1 = IIf(dNQ1 < dLy, dNQ1, dLy)

        dNQ3 = 2
        dAW = m_htReinCrossSec(g_strReinHoop) * 100
        dPW = dNQ3 * dAW / (m_pillar.dPillarSize * g_dHoopPitch)
        dL = (56 + 47 * (dNQ3 / g_dReinMainNum)) * (dNQ1 + 1) * dPW
        dM = 146 * dAW / (dBaseSize * g_dHoopPitch)
        dUO = IIf(dLy > dNQ1, dL, dM)

        dAlpha2 = 0.086 * dAlpha1 + 0.11
        dFBee = dAlpha2 * dS + dUO
        finalCompress = dFBee
    End Function

    'グローバル変数への値セットと「計算で使う中間値の追加計算」
    Private Sub calcGlobalValue(nStressMode As Integer)
        Dim dMargin As Double
        Dim dTopLessMarginL As Double
        Dim dHookNum As Double
        Dim dHookDBase As Integer
        Dim dHookRNum As Double
        Dim dAround As Double

        ' Grout depth is 55 when the bolt size reads as 72 and 50 for every other size.
        g_dDepthGrout = IIf(Val(m_pNCModel.strNCBoltSize) = 72, 55, 50) 'グラウト厚さ(mm)

        dHookDBase = Val(g_strReinHoop.Substring(1))
        ' The bend allowance is 3× the hoop size up to size 16 and 4× above it. It is reduced by
        ' the main bar, halved and multiplied by (1-1/√2). Example: hoop 13, main 22: (39-22)/2 =
        ' 8.5, then ×0.2929 ≈ 2.49.
        dMargin = ((IIf(dHookDBase <= 16, 3, 4) * dHookDBase - m_htReinSize(g_strReinMain)) / 2) * (1 - 1 / Math.Sqrt(2))
        g_dMainMargin = dMargin

        ' Pitch is the clear width less covers, hoops, one main bar and two margins, spread over
        ' (count - 1) gaps. Example: (500-80-20-22-5)/3 ≈ 124.33.
        dTopLessMarginL = m_pillar.dPillarSize - g_dCoverConcrete * 2 - m_htReinSize(g_strReinHoop) * 2
        dTopLessMarginL = dTopLessMarginL - m_htReinSize(g_strReinMain) - dMargin * 2
        dTopLessMarginL = dTopLessMarginL / (g_dReinMainNum - 1)

        g_dReinPitch = dTopLessMarginL
        '各アンカー筋までの距離を求める
        calcDistanceFormCenter(dMargin)
        ' Mode 2 stores the short-term stress and mode 3 the ultimate one. nColumnCorT 2 selects
        ' the tension function and 1 the compression function, and each result is divided by 10.
        If nStressMode = 2 Then
            g_dFinalCoe = 1
            If m_pillar.nColumnCorT = 2 Then
                g_dPermitAdhesibleStress = shortTension() / 10
            End If
            If m_pillar.nColumnCorT = 1 Then
                g_dPermitAdhesibleStress = shortCompress() / 10
            End If
            m_pillar.dPermitAdhesibleStressShort = g_dPermitAdhesibleStress
        End If
        If nStressMode = 3 Then
            g_dFinalCoe = 1.1
            If m_pillar.nColumnCorT = 2 Then
                g_dPermitAdhesibleStress = finalTension() / 10
            End If
            If m_pillar.nColumnCorT = 1 Then
                g_dPermitAdhesibleStress = finalCompress() / 10
            End If
            m_pillar.dPermitAdhesibleStressFinal = g_dPermitAdhesibleStress
        End If
        ' Design force per bolt: g_dValueF_cm times a bolt-table value keyed by bolt size. TY is
        ' used in calc cases 1 and 2, TU in cases 3 and 4.
        g_dTY = g_dValueF_cm * m_htBoltAs(m_pNCModel.strNCBoltSize)
        g_dTU = g_dValueF_cm * m_htBoltAb(m_pNCModel.strNCBoltSize)

        If g_strMainMaterial.Length < 3 Then
            MsgBox(g_strMainMaterial)
            g_strMainMaterial = m_pillar.strReinforcementMaterial
        End If
        ' Reads the material name from the third character on, divided by 10, so "SD390" gives 39.
        g_dFSD = Val(Mid(g_strMainMaterial, 3)) / 10
        g_dAT = m_htReinCrossSec(g_strReinMain)

        g_dPSI = m_htCircumference(g_strReinMain)

        'ブラケット入力画面のアンカーレイアウト図参照

        g_dFixedLength = 0
        ' Fixed length is a table factor times the numeric bolt size, using the 4-base table or
        ' the shared 8/12 table. Other counts leave it 0.
        Select Case m_pNCModel.nBaseNumber
            Case 4
                g_dFixedLength = m_htBoltFiedLength4(m_pNCModel.strNCBoltSize) * Val(m_pNCModel.strNCBoltSize)
            Case 8, 12
                g_dFixedLength = m_htBoltFiedLength8(m_pNCModel.strNCBoltSize) * Val(m_pNCModel.strNCBoltSize)
        End Select

        ' Hoop-to-fixed length is the fixed length less grout depth and cover. Every bond length
        ' in the bar table is capped by it.
        g_dLenToptoFixed = g_dFixedLength - g_dDepthGrout
        g_dLenHooptoFixed = g_dLenToptoFixed - g_dCoverConcrete

        dAround = CDbl(m_pNCModel.nBaseNumber / 2)
        ' Hook count is (nHookNum-1)×4, with 0 when nHookNum is 0. For example, 3 gives 8.
        ' calcAnchorShortage inverts this with /4 and +1.
        dHookNum = IIf(m_pillar.nHookNum = 0, 0, m_pillar.nHookNum - 1) * 4
        dHookRNum = Val(g_strReinMain.Substring(1))

        g_dHookDiameter = (m_htReinSize(g_strReinMain) / 10)
        g_dHookAround = m_htCircumference(g_strReinMain)
        ' Sizes below 29 use 2× the size/10 plus the bar size/10, and larger sizes use 2.5×.
        ' Example: size 25 with bar size 25 gives 5+2.5 = 7.5.
        g_dlb = IIf(dHookRNum < 29, 2 * dHookRNum / 10 + g_dHookDiameter, 2.5 * dHookRNum / 10 + g_dHookDiameter)

        g_dFutyakuGenOne = g_dlb * g_dHookAround * g_dPermitAdhesibleStress
        g_dFutyakuGenAll = g_dFutyakuGenOne * (dHookNum)

        ' Steel-side hook term: one third of FSD × AT × the strength factor. Net hook effect is
        ' this minus the bond-side term GenOne.
        g_dFutyakuAddOne = 1 / 3 * g_dFSD * g_dAT * g_dFinalCoe

        g_dFutyakuAddAll = g_dFutyakuAddOne * (dHookNum)
    End Sub

    '計算用汎用関数

    Private Sub addTitleItem(ByRef objDGV As DataGridView, strItem As String)
        ' Adds one row and puts the label in its first cell; the bar columns stay empty.
        Dim objRow As DataGridViewRow

        objRow = New DataGridViewRow
        objRow.CreateCells(objDGV)
        objRow.Cells(0).Value = strItem
        objDGV.Rows.Add(objRow)
    End Sub

    'データグリッドコントロール初期化
    Public Sub setDgvCalcReinStressTitle(ByRef objDGV As DataGridView, nmaxClm As Integer)
        ' Builds one label column plus one column per bar. The five label rows match fields 0–4 of
        ' m_strCalcReinStress, which calcEachCase_PillarAnchor copies into grid column = bar, row
        ' = field.
        Dim i As Integer
        Dim strClmName As String = ""

        With objDGV
            .Rows.Clear()
            .Columns.Clear()
            .Columns.Add("No", "立上筋本数：" & nmaxClm.ToString & "本/辺")
            .Columns(0).Width = 120

            For i = 1 To nmaxClm
                strClmName = "#" & i.ToString
                .Columns.Add(strClmName, strClmName)
                .Columns(i).Width = 55
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next i

            addTitleItem(objDGV, "該当本数")
            addTitleItem(objDGV, "付着長さ")
            addTitleItem(objDGV, "付着力+フック効果")
            addTitleItem(objDGV, "引張力")
            addTitleItem(objDGV, "min(付着,引張)")

            .RowHeadersVisible = False
            .AllowUserToAddRows = False

            Dim c As DataGridViewColumn
            For Each c In .Columns
                'ユーザーはソートを解除できない
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With

    End Sub

    ''' <summary>
    ''' Deduction length: 1.5× the footing main bar size, plus the stirrup size, plus 50.
    ''' </summary>
    Private Function getValueD(strBaseMain As String, strBaseStir As String) As Double
        Dim dLen As Double

        dLen = m_htReinSize(strBaseMain) * 1.5 + m_htReinSize(strBaseStir) + 50
        getValueD = dLen
    End Function

    '1.不足応力の計算
    Private Sub calcAnchorShortage(nStressMode As Integer)
        Dim dStirSrcFsd As Double
        Dim dStirStrength As Double
        Dim dStirAt As Double

        Dim dValue4 As Double
        Dim dValueA As Double
        Dim dValueB As Double
        Dim dValueC As Double
        Dim dValueD As Double
        Dim nEffectNum As Integer
        Dim dBasePsi As Double
        Dim dSrcFsd As Double
        Dim dStirPower As Double

        ' Length left for stirrups is the fixed length less edge distance A, main-to-out B and
        ' deduction D. Sets are Int(C/pitch)+1, so C = 300 with pitch 100 gives 4, and C = -50
        ' gives Int(-0.5)+1 = 0.
        dValue4 = g_dLenToptoFixed
        dValueA = (m_pillar.dPillarSize - g_dReinPitch * (g_dReinMainNum - 1)) / 2
        dValueB = g_dDistMainToOut
        dValueD = getValueD(g_strBaseMain, g_strBaseStir)
        dValueC = dValue4 - dValueA - dValueB - dValueD
        nEffectNum = Int(dValueC / m_pillar.nBaseStirPitch) + 1
        m_pillar.nStirEffectNum = nEffectNum

        g_dValue4 = dValue4
        g_dValueA = dValueA
        g_dValueB = dValueB
        g_dValueC = dValueC
        g_dValueD = dValueD

        dStirAt = m_htReinCrossSec(g_strBaseStir)
        ' Reads the stirrup material from the third character on, divided by 10, so "SD295" gives
        ' 29.5.
        dStirSrcFsd = Val(m_pillar.strBaseStirMaterial.Substring(2)) / 10
        dStirStrength = 0
        ' Strength factor is 1 in mode 2 and 1.1 in mode 3. Any other mode leaves it 0, which
        ' makes the stirrup strength 0.
        If nStressMode = 2 Then
            dStirStrength = 1
        End If
        If nStressMode = 3 Then
            dStirStrength = 1.1
        End If
        ' Strength of one stirrup set: area × material value × factor × bars per set.
        dStirPower = dStirAt * dStirSrcFsd * dStirStrength * m_pillar.nBaseStirNum
        g_dStirSinglePower = dStirPower

        '計算用テーブルの計算対象のブラケット下端までスターラップの本数
        If m_pillar.nColumnCorT = 2 Then
            g_dStirMidNum = 4
            g_dStirSideNum = 3
            g_dStirCornerNum = 2
            g_dStirIsolateNum = 0
        End If
        If m_pillar.nColumnCorT = 1 Then
            g_dStirMidNum = 3
            g_dStirSideNum = 2
            g_dStirCornerNum = 1
            g_dStirIsolateNum = 0
        End If

        ' Location capacity is count × effective sets × set strength, passed through Trunc with 2.
        g_dStirMidPower = Trunc(g_dStirMidNum * m_pillar.nStirEffectNum * dStirPower, 2)
        g_dStirSidePower = Trunc(g_dStirSideNum * m_pillar.nStirEffectNum * dStirPower, 2)
        g_dStirCornerPower = Trunc(g_dStirCornerNum * m_pillar.nStirEffectNum * dStirPower, 2)

        ' A location is OK when the shortfall does not exceed its capacity, with nothing left
        ' over. Otherwise it is NG and the excess is kept for the bar and hook sizing below.
        If g_dStressShortage <= g_dStirMidPower Then
            m_strStirMidJudge = "OK"
            g_dStirMidLess = 0
        Else
            m_strStirMidJudge = "NG"
            g_dStirMidLess = g_dStressShortage - g_dStirMidPower
        End If

        If g_dStressShortage <= g_dStirSidePower Then
            m_strStirSideJudge = "OK"
            g_dStirSideLess = 0
        Else
            m_strStirSideJudge = "NG"
            g_dStirSideLess = g_dStressShortage - g_dStirSidePower
        End If

        m_strStirCornerJudge = IIf(g_dStressShortage < g_dStirCornerPower, "OK", "NG")
        If g_dStressShortage <= g_dStirCornerPower Then
            m_strStirCornerJudge = "OK"
            g_dStirCornerLess = 0
        Else
            m_strStirCornerJudge = "NG"
            g_dStirCornerLess = g_dStressShortage - g_dStirCornerPower
        End If

        ' Extra bond length needed is the leftover force divided by (footing bar circumference ×
        ' bond stress); a leftover of 0 gives length 0.
        dBasePsi = m_htCircumference(g_strBaseMain)
        dSrcFsd = g_dPermitAdhesibleStress
        g_dReinMidLen = g_dStirMidLess / (dBasePsi * dSrcFsd)
        g_dReinSideLen = g_dStirSideLess / (dBasePsi * dSrcFsd)
        g_dReinCornerLen = g_dStirCornerLess / (dBasePsi * dSrcFsd)

        ' Fixed bar counts per location: 0, 1 and 2. The middle case only flags "!" when force
        ' remains, and side and corner divide the length by count × footing beam count.
        g_dReinMidNum = 0
        g_dReinSideNum = 1
        g_dReinCornerNum = 2

        g_strReinMidNeed = IIf(g_dStirMidLess > 0, "!", "")
        g_dReinSideNeed = g_dReinSideLen / (g_dReinSideNum * m_pillar.nFootingbeamNum)
        g_dReinCornerNeed = g_dReinCornerLen / (g_dReinCornerNum * m_pillar.nFootingbeamNum)

        g_dHookEffect = (-g_dFutyakuGenAll + g_dFutyakuAddAll).ToString
        ' Each location compares its leftover with the all-hook effect from calcGlobalValue.
        g_strHookMidJudg = IIf(g_dStirMidLess < g_dHookEffect, "OK", "NG")
        g_strHookSideJudg = IIf(g_dStirSideLess < g_dHookEffect, "OK", "NG")
        g_strHookCornerJudg = IIf(g_dStirCornerLess < g_dHookEffect, "OK", "NG")
        ' Hooks needed: ceiling(leftover / net per-hook effect / 4) + 1, or 0 with no leftover.
        ' Example: 1000/150 = 6.67, /4 = 1.67, ceiling 2, plus 1 gives 3.
        g_dHookMidNum = IIf(g_dStirMidLess = 0, 0, Ceiling(g_dStirMidLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4) + 1)
        g_dHookSideNum = IIf(g_dStirSideLess = 0, 0, Ceiling(g_dStirSideLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4) + 1)
        g_dHookCornerNum = IIf(g_dStirCornerLess = 0, 0, Ceiling(g_dStirCornerLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4) + 1)

        g_dHookIsolateEffect = (-g_dFutyakuGenAll + g_dFutyakuAddAll)
        ' The isolated case is judged against the whole shortfall, not a stirrup leftover.
        m_strHookIsolateJudge = IIf(g_dStressShortage <= g_dHookIsolateEffect, "OK", "NG")
        g_dHookIsolateNum = IIf(g_dStressShortage = 0, 0, Ceiling(g_dStressShortage / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4) + 1)
    End Sub

    'アンカー値の縦方向合計
    Private Sub showCalcAnchorValue(nCalc As Integer, ByRef objDGV(,) As String, nmaxClm As Integer)
        Dim dDistCLtoIn As Double
        Dim dDistMainToOut As Double
        Dim dLenAll As Double
        Dim dPsiAll As Double
        Dim dAtAll As Double
        Dim dTensionAll As Double
        Dim dLen As Double
        Dim dLen2 As Double
        Dim dLen3 As Double
        Dim dRow As Integer
        Dim dSumFukyaku As Double
        Dim dFukyakuEffect As Double
        Dim dPsi As Double
        Dim dAt As Double
        Dim dValueC As Integer
        Dim dHoleDistNum As Double
        Dim dTension As Double
        Dim dShortage As Double
        Dim nCntHoleFix As Double
        Dim dGClm As Integer
        Dim dTu As Integer
        Dim dLenHoleDistMax2 As Double
        Dim dLenHoleDistMin2 As Double


        ' Array rows are bar positions 1..n and columns are fields 0–4: count, length, bond force
        ' plus hook, steel tension and their minimum.
        dDistCLtoIn = g_dDistCLtoIn
        dDistMainToOut = g_dDistMainToOut
        dAtAll = 0
        dSumFukyaku = 0
        dFukyakuEffect = 0

        ' Span between the outermost bars of one side; half of it locates each bar from the centre
        ' line.
        dHoleDistNum = (nmaxClm - 1) * g_dReinPitch

        dTu = 0

        dRow = 1
        objDGV(dRow, dTu) = nmaxClm.ToString

        ' Row 1 is the full outer line of nmaxClm bars, with length measured from the hoop to the
        ' fixing less the main-to-out distance.
        dLenAll = g_dLenHooptoFixed - dDistMainToOut
        dPsiAll = nmaxClm * dLenAll / 10 * g_dPSI * g_dPermitAdhesibleStress
        dFukyakuEffect = 0
        ' Hooks count only when nHookNum is nonzero and the length exceeds ten times lb. nHookNum
        ' 2 adds two hooks, and any other count adds one per bar.
        If (m_pillar.nHookNum <> 0) Then
            If dLenAll > g_dlb * 10 Then
                If m_pillar.nHookNum = 2 Then
                    dFukyakuEffect = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * 2
                Else
                    dFukyakuEffect = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * nmaxClm
                End If
            End If
        End If
        dPsiAll = dPsiAll + dFukyakuEffect
        ' Steel capacity is count × FSD × AT × factor, and column 4 holds the smaller of bond and
        ' steel.
        dAtAll = nmaxClm * g_dFSD * g_dAT * g_dFinalCoe
        dTensionAll = IIf(dPsiAll < dAtAll, dPsiAll, dAtAll)

        objDGV(dRow, dTu + 1) = dLenAll.ToString("0.00")
        objDGV(dRow, dTu + 2) = dPsiAll.ToString("0.00")
        objDGV(dRow, dTu + 3) = dAtAll.ToString("0.00")
        objDGV(dRow, dTu + 4) = dTensionAll.ToString("0.00")


        ' Cases 1 and 3 (nColumnCorT 2) give rows 2..n-1 two bars each. dGClm mirrors the index so
        ' that symmetric rows share a distance; with n = 6, rows 2,3,4,5 map to 2,3,3,2.
        Select Case nCalc
            Case 1, 3
                For dRow = 2 To nmaxClm - 1
                    dValueC = 2
                    objDGV(dRow, dTu) = dValueC.ToString
                    dGClm = IIf(dRow < (nmaxClm - 1) / 2 + 1, dRow, nmaxClm - dRow + 1)

                    ' Length shrinks by one pitch per step inward from the outer row and is then
                    ' capped at the hoop-to-fixed length. With 12 bases the larger of this and the
                    ' plate-based alternative is taken first.
                    dLen = g_dLenHooptoFixed - dDistCLtoIn + dHoleDistNum / 2 - g_dReinPitch * (dGClm - 1)
                    If m_pNCModel.nBaseNumber = 12 Then
                        dLen2 = dHoleDistNum / 2 - g_dReinPitch * (dGClm - 1)
                        dLen3 = g_dLenHooptoFixed - dLen2 + (g_dWidthFixedBase12 / 2)
                        dLen = IIf(dLen > dLen3, dLen, dLen3)
                    End If
                    dLen = IIf(g_dLenHooptoFixed < dLen, g_dLenHooptoFixed, dLen)

                    '#2付着長さ"
                    dPsi = dValueC * dLen / 10 * g_dPSI * g_dPermitAdhesibleStress

                    '引っ張り値 Hookaru

                    If (m_pillar.nHookNum <> 0) And (m_pillar.nHookNum <> 2) Then
                        If dLen > g_dlb * 10 Then
                            dFukyakuEffect = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * dValueC
                            dPsi = dPsi + dFukyakuEffect
                        End If
                    End If

                    dAt = dValueC * g_dFSD * g_dAT * g_dFinalCoe
                    dTension = IIf(dPsi < dAt, dPsi, dAt)

                    objDGV(dRow, dTu + 1) = dLen.ToString("0.00")
                    objDGV(dRow, dTu + 2) = dPsi.ToString("0.00")
                    objDGV(dRow, dTu + 3) = dAt.ToString("0.00")
                    objDGV(dRow, dTu + 4) = dTension.ToString("0.00")

                Next dRow

                ' The last row repeats row 1, since the opposite outer line has the same geometry.
                objDGV(nmaxClm, dTu) = nmaxClm.ToString
                objDGV(nmaxClm, dTu + 1) = dLenAll.ToString("0.00")
                objDGV(nmaxClm, dTu + 2) = dPsiAll.ToString("0.00")
                objDGV(nmaxClm, dTu + 3) = dAtAll.ToString("0.00")
                objDGV(nmaxClm, dTu + 4) = dTensionAll.ToString("0.00")

            ' Cases 2 and 4 (nColumnCorT 1) fill rows 2..n with two bars each, except the last
            ' row, which holds all nmaxClm bars. Row 1 keeps the values written above.
            Case 2, 4

                For dRow = 2 To nmaxClm
                    If dRow = nmaxClm Then
                        dValueC = nmaxClm
                    Else
                        dValueC = 2
                    End If

                    objDGV(dRow, dTu) = dValueC.ToString
                    dGClm = dRow
                    Select Case m_pNCModel.nBaseNumber

                        ' For 4 and 8 bases the length is clamped between 0 and the hoop-to-fixed
                        ' length.
                        Case 4, 8
                            dLen = g_dLenHooptoFixed - dDistCLtoIn + dHoleDistNum / 2 - g_dReinPitch * (dGClm - 1)
                            dLen = IIf(dLen < 0, 0, dLen)
                            dLen = IIf(g_dLenHooptoFixed < dLen, g_dLenHooptoFixed, dLen)

                        Case 12
                            ' While the hoop-to-out distance still exceeds the row offset, the
                            ' length is hoop-to-fixed less the remaining distance.
                            If g_dDistHoopToOut - (dRow - 1) * g_dReinPitch > 0 Then
                                dLen2 = g_dDistHoopToOut - (dRow - 1) * g_dReinPitch
                                dLen = g_dLenHooptoFixed - dLen2
                            Else
                                '中央筋の個数分ループ
                                nCntHoleFix = (g_dReinMainNum + 1) / 2 - dRow
                                If nCntHoleFix >= 0 Then
                                    dLenHoleDistMax2 = Math.Min(g_dLenHooptoFixed, g_dLenHooptoFixed - (g_dDistCLtoIn - (g_dReinPitch * nCntHoleFix)))
                                    dLenHoleDistMin2 = Math.Min(g_dLenHooptoFixed, g_dLenHooptoFixed - (g_dReinPitch * nCntHoleFix - (g_dWidthFixedBase12 / 2)))
                                    dLen = Math.Max(dLenHoleDistMax2, dLenHoleDistMin2)
                                Else
                                    If g_dWidthFixedBase12 / 2 + g_dReinPitch * nCntHoleFix > 0 Then
                                        dLen = g_dLenHooptoFixed
                                    Else
                                        dLen = g_dLenHooptoFixed + (g_dWidthFixedBase12 / 2) + g_dReinPitch * nCntHoleFix
                                    End If
                                End If
                            End If
                    End Select

                    '#2付着長さ"
                    dPsi = dValueC * dLen / 10 * g_dPSI * g_dPermitAdhesibleStress
                    '引っ張り値 Hookaru
                    If (m_pillar.nHookNum <> 0) Then
                        dFukyakuEffect = 0
                        If dRow < nmaxClm Then
                            If (m_pillar.nHookNum <> 0) And (m_pillar.nHookNum <> 2) Then
                                If dLen > g_dlb * 10 Then
                                    dFukyakuEffect = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * dValueC
                                End If
                            End If
                        Else
                            If m_pillar.nHookNum = 2 Then
                                dFukyakuEffect = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * 2
                            Else
                                dFukyakuEffect = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * dValueC
                            End If
                        End If
                        dPsi = dPsi + dFukyakuEffect
                    End If

                    dAt = dValueC * g_dFSD * g_dAT * g_dFinalCoe
                    dTension = IIf(dPsi < dAt, dPsi, dAt)

                    objDGV(dRow, dTu + 1) = dLen.ToString("0.00")
                    objDGV(dRow, dTu + 2) = dPsi.ToString("0.00")
                    objDGV(dRow, dTu + 3) = dAt.ToString("0.00")
                    objDGV(dRow, dTu + 4) = dTension.ToString("0.00")

                Next dRow
        End Select

        ' Sums column 4 from the "0.00" strings, so the total uses the rounded figures.
        dSumFukyaku = 0
        For dRow = 1 To nmaxClm
            dSumFukyaku = dSumFukyaku + CDbl(objDGV(dRow, dTu + 4))
        Next dRow
        m_pillar.dStressSum = dSumFukyaku
        ' Demand is TY or TU times the base count in cases 1 and 3, and half the count in cases 2
        ' and 4, where 12 bases use 7. A negative shortage is stored as 0.
        Select Case nCalc
            Case 1
                dShortage = g_dTY * m_pNCModel.nBaseNumber - dSumFukyaku
                m_pillar.dAnchorStress = g_dTY * m_pNCModel.nBaseNumber
            Case 2
                If m_pNCModel.nBaseNumber = 12 Then
                    m_pillar.dAnchorStress = g_dTY * 7
                    dShortage = g_dTY * 7 - dSumFukyaku
                Else
                    m_pillar.dAnchorStress = g_dTY * m_pNCModel.nBaseNumber / 2
                    dShortage = g_dTY * m_pNCModel.nBaseNumber / 2 - dSumFukyaku
                End If

            Case 3
                dShortage = g_dTU * m_pNCModel.nBaseNumber - dSumFukyaku
                m_pillar.dAnchorStress = g_dTU * m_pNCModel.nBaseNumber
            Case 4
                If m_pNCModel.nBaseNumber = 12 Then
                    dShortage = g_dTU * 7 - dSumFukyaku
                    m_pillar.dAnchorStress = g_dTU * 7
                Else
                    dShortage = g_dTU * m_pNCModel.nBaseNumber / 2 - dSumFukyaku
                    m_pillar.dAnchorStress = g_dTU * m_pNCModel.nBaseNumber / 2
                End If
        End Select

        g_dStressShortage = IIf(dShortage > 0, dShortage, 0)
    End Sub

    '各ケースごとのアンカー筋本数計算 (1.02.01の分は除く）
    Public Sub calcEachCase_PillarAnchor(nStressMode As Integer, Optional bShowControl As Boolean = False)
        If m_bShowForm = False Then   'ハッチックエラー回避
            Exit Sub
        End If

        ' The ID must be resolved before calcGlobalValue, which reads the model row through it.
        g_CalreLinMasterListID = getCalreLinManagementID(m_pillar.strCalreLinModel)

        getAnchorInitValue()

        ' Must follow getAnchorInitValue, which loads the bar names, counts and pitches read here.
        ' It also needs g_CalreLinMasterListID, which calcDistanceFormCenter uses.
        calcGlobalValue(nStressMode)

        ' Sized from the bar count, so each run discards the previous table.
        ReDim m_strCalcReinStress(g_dReinMainNum, 10)

        '引張
        If nStressMode = 2 Then
            If m_pillar.nColumnCorT = 2 Then
                showCalcAnchorValue(1, m_strCalcReinStress, g_dReinMainNum)
            End If
            If m_pillar.nColumnCorT = 1 Then
                showCalcAnchorValue(2, m_strCalcReinStress, g_dReinMainNum)
            End If
        End If
        '圧縮
        If nStressMode = 3 Then
            If m_pillar.nColumnCorT = 2 Then
                showCalcAnchorValue(3, m_strCalcReinStress, g_dReinMainNum)
            End If
            If m_pillar.nColumnCorT = 1 Then
                showCalcAnchorValue(4, m_strCalcReinStress, g_dReinMainNum)
            End If
        End If

        ' Runs after the table because it reads the shortage that showCalcAnchorValue sets.
        calcAnchorShortage(nStressMode)

        Dim dD1 As Double
        Dim dReinSize As Double
        Dim dCoverThickness As Double
        Dim dD3 As Double
        Dim dValueB As Double
        Dim dHookDBase As Double

        dReinSize = m_htReinSize(g_strReinMain)
        dD1 = m_htReinSize(g_strReinHoop)

        dCoverThickness = g_dCoverConcrete
        dHookDBase = CDbl(g_strReinHoop.Substring(1))
        dD3 = (IIf(dHookDBase <= 16, 3, 4) * dHookDBase) / 2
        dValueB = dD3 - (dD3 - dReinSize / 2) / Math.Sqrt(2)


        If (bShowControl = True) Then
            Dim rIdx As Integer
            Dim cIdx As Integer

            With frmMain
                ' The title setup clears rows and columns, so it comes before the values are
                ' copied in.
                Call setDgvCalcReinStressTitle(.dgvCalcReinStress, g_dReinMainNum)
                Call setAnchorValueToControl()

                ' Copies fields 0–4 for bars 1..n, skipping the array's row 0.
                For rIdx = 0 To 4
                    For cIdx = 1 To g_dReinMainNum
                        frmMain.dgvCalcReinStress(cIdx, rIdx).Value = m_strCalcReinStress(cIdx, rIdx)
                    Next
                Next
            End With
        End If

        ' Column location picks which result is reported. The isolated case uses the hook
        ' judgement and a stirrup strength of 0, and other locations leave the previous values.
        Select Case (m_pillar.nColumnLoc)
            Case 0  '中
                m_pillar.dValidBaseBeamNum = g_dStirMidNum
                m_strJudge = m_strStirMidJudge
                m_pillar.dStirStrength = g_dStirMidPower

            Case 1  '辺
                m_pillar.dValidBaseBeamNum = g_dStirSideNum
                m_strJudge = m_strStirSideJudge
                m_pillar.dStirStrength = g_dStirSidePower

            Case 2  'コーナー
                m_pillar.dValidBaseBeamNum = g_dStirCornerNum
                m_strJudge = m_strStirCornerJudge
                m_pillar.dStirStrength = g_dStirCornerPower

            Case 3  '独立柱
                m_pillar.dValidBaseBeamNum = g_dStirIsolateNum
                m_strJudge = m_strHookIsolateJudge
                m_pillar.dStirStrength = 0
        End Select

    End Sub

    'メインフォームの画面表示
    Private Sub getAnchorInitValue()
        With frmMain

            ' With no bar radius set, the selection and two database updates run first so that the
            ' fields read below have values.
            If m_pillar.strReinforcementRadius = "" Then
                Call selectDBCombination()
                Call updateDBPillarByID(m_nManagementID, 3)
                Call updateDBPillarByID(m_nManagementID, 4)
            End If

            ' Divides the model's force value by 10 before TY and TU are computed from it.
            g_dValueF_cm = m_pNCModel.dValueF_mm / 10
            g_dCoverConcrete = m_pNCModel.dCoverConcrete
            g_dFcValue = m_Env.dFcValue    '設計基準強度

            '基礎梁主筋材種
            g_strReinMain = "D" & m_pillar.strReinforcementRadius
            '列本数
            g_dReinMainNum = m_pillar.nReinMainNumX
            If g_dReinMainNum < 2 Then
                MsgBox("g_dReinMainNum=" & g_dReinMainNum.ToString)
            End If
            'フープ
            g_strReinHoop = "D" & m_pillar.strHoopRadius
            ' Val turns a non-numeric hoop pitch into 0, which the bond functions then divide by.
            g_dHoopPitch = Val(m_pillar.strHoopPitch)

            g_strMainMaterial = m_pillar.strReinforcementMaterial

            '基礎梁主筋材種
            g_strBaseMain = "D" & m_pillar.nFootingbeamRadius.ToString
            g_strBaseStir = "D" & m_pillar.nBaseStirDiameter.ToString
        End With
    End Sub

    'メインフォームの計算結果を表示
    Private Sub setAnchorValueToControl()
        Dim fNum As Double

        With frmMain
            '変更 ＿02.02.18 設計用者入力定数値の変更
            m_pNCModel.dDepthGrout = g_dDepthGrout.ToString
            '計算結果値
            .txtStressSum.Text = m_pillar.dStressSum.ToString("0.00")
            .txtAnchorStress.Text = m_pillar.dAnchorStress.ToString("0.00")

            .txtStirValidSetNum.Text = m_pillar.nStirEffectNum.ToString
            .txtStirMidNum.Text = g_dStirMidNum.ToString
            .txtStirSideNum.Text = g_dStirSideNum.ToString
            .txtStirCornerNum.Text = g_dStirCornerNum.ToString
            .txtStirIsolateNum.Text = g_dStirIsolateNum.ToString

            '中柱[1]、辺柱[2]、隅柱[3]
            .setAnchorNumColor(m_pillar.nColumnLoc + 1)

            .txtStirNum.Text = m_pillar.dValidBaseBeamNum.ToString
            .txtStirPower.Text = m_pillar.dStirStrength.ToString("0.00")
            .txtJudge.Text = m_strJudge

            If (m_strJudge = "NG") Then
                .txtJudge.ForeColor = Color.Red
            Else
                .txtJudge.ForeColor = Color.Black
            End If

            .txtStirShape.Text = m_pillar.nBaseStirNum.ToString
            ' Total effective stirrups are displayed count × effective sets × bars per set.
            m_pillar.nStirValidAllNum = Val(.txtStirNum.Text) * m_pillar.nStirEffectNum * m_pillar.nBaseStirNum
            .txtStirValidAllNum.Text = m_pillar.nStirValidAllNum.ToString

            ' Ratio is anchor demand over (bar table sum + stirrup strength), computed from the
            ' values shown in the text boxes.
            fNum = Valdbl(.txtAnchorStress.Text) / (Valdbl(.txtStressSum.Text) + Valdbl(.txtStirPower.Text))
            .txtResultStress.Text = fNum.ToString("0.00")


            ' Images depend on nColumnCorT; values other than 0, 1 and 2 leave the pictures
            ' unchanged.
            Select Case m_pillar.nColumnCorT

                Case 0  '独立柱
                    .picAnchor01.Image = Nothing
                    .picAnchor02.Image = Nothing

                Case 1  '中柱
                    .picAnchor01.Image = My.Resources.anchor07
                    .picAnchor02.Image = My.Resources.anchor04

                Case 2  '隅柱
                    .picAnchor01.Image = My.Resources.anchor03
                    .picAnchor02.Image = My.Resources.anchor04
            End Select
        End With
    End Sub

    'アンカーを含めた計算処理
    Public Sub initAnchor()
        ' Sets the flag that calcEachCase_PillarAnchor checks; until then that method returns
        ' without calculating.
        initForm()
        m_bShowForm = True
    End Sub
End Module
