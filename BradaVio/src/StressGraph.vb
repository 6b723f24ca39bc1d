' Plots the axial-force/moment interaction diagrams for the foundation column section and the
' pillar section onto an fzGraph drawing, in graph units whose scale is shared module state.
' drawCalreLinStressGraph and drawPillarStressGraph first sample the ultimate-case moment to find
' the data extent. subDrawFrame then rounds that extent into axis limits, sets the scale fields
' and draws the grid and labels. Only after that do the curve and marker routines run, because
' every NCadd* helper converts its coordinates through those fields. Each curve is a polyline
' traced by stepping the axial force down from a case's top value to its end value, while
' initNCCalc fills the breakpoint arrays that supply those values for the foundation column.
Option Strict Off
Option Explicit On
Module StressGraph

    '--- サイズ（倍率）
    Private dScaleWidth As Double
    ''' <summary>
    ''' dScaleWidth holds the horizontal graph span (the rounded moment limit) and dScaleHeight the
    ''' vertical span (axial maximum minus minimum); subDrawFrame sets both, and every NCadd*
    ''' conversion divides by dScaleWidth, so it must be nonzero before anything is drawn.
    ''' </summary>
    Private dScaleHeight As Double

    '-------------------------------------------------------------
    '   座標の倍率とオフセットを求める
    '-------------------------------------------------------------
    Private g_prRatio As Double
    ''' <summary>
    ''' Data extents for axial force (maximum and minimum) and moment maximum, set by
    ''' drawCalreLinStressGraph or drawPillarStressGraph before subDrawFrame turns them into axis
    ''' limits; g_prRatio above is set in subDrawFrame to 70 divided by the vertical span.
    ''' </summary>
    Private g_prNMax As Double
    Private g_prNMin As Double
    Private g_prMMax As Double
    ''' <summary>
    ''' Rounded axis limits from subDrawFrame: g_GraphXMax from the moment maximum, g_GraphYMax from
    ''' the axial maximum, and g_GraphYMin as the axial minimum pushed out to a whole number of
    ''' major steps; frame, grid and labels all lie between them.
    ''' </summary>
    Private g_GraphXMax As Double
    Private g_GraphYMax As Double
    Private g_GraphYMin As Double

    ''' <summary>
    ''' Places text at a point given in graph units, converting it the same way as the line and
    ''' shape helpers; angle, height and nBase pass to addText unchanged, so text size does not
    ''' follow the graph scale.
    ''' </summary>
    Public Sub NCaddText(ByRef objGin As fzGraph, _
        ByVal objPic As PictureBox, _
        ByVal moji As String, _
        ByVal strFont As String, _
        ByVal x1 As Double, _
        ByVal y1 As Double, _
        ByVal dAng As Double, _
        ByVal dHeight As Double, _
        Optional ByVal nBase As Integer = 8 _
        )

        Dim nx1 As Double
        Dim ny1 As Double

        ' Horizontal units are multiplied by height/width and then by 70/height, which leaves
        ' 70/width; vertical units get 70/height, so the frame spans 70 output units each way. For
        ' example with width 250 and height 2000, x = 125 becomes 125 × 2000/250 × 70/2000 = 35
        ' before the offset is added.
        nx1 = x1 * dScaleHeight / dScaleWidth * g_prRatio + g_prOffX
        ny1 = y1 * g_prRatio + g_prOffY

        Call addText(objGin, moji, strFont, nx1, ny1, dAng, dHeight, nBase)

    End Sub


    ' --------------------------------------------------------------------
    '   Ginカスタムコントロールに線を追加する
    '   Add a line to the Gin custom control
    ' --------------------------------------------------------------------
    '
    Public Sub NCaddLine(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nx1 As Double, ByVal ny1 As Double, _
                                    ByVal nx2 As Double, ByVal ny2 As Double)

        ' --- 座標の変換 ---
        nx1 = nx1 * dScaleHeight / dScaleWidth * g_prRatio
        ' Same scaling as NCaddText; here the offsets are added in the addLine call below instead,
        ' which shifts both ends by the same amount.
        ny1 = ny1 * g_prRatio
        nx2 = nx2 * dScaleHeight / dScaleWidth * g_prRatio
        ny2 = ny2 * g_prRatio

        ' --- 線の追加 ---
        Call addLine(objGin, nx1 + g_prOffX, ny1 + g_prOffY, nx2 + g_prOffX, ny2 + g_prOffY, 102)

    End Sub


    ' --------------------------------------------------------------------
    '   Ginカスタムコントロールに円を追加する
    '   Add a circle to the Gin custom control
    ' --------------------------------------------------------------------
    '
    Public Sub NCaddCircle(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Double, ByVal cy As Double, ByVal dSize As Double)

        Dim nSize As Double

        ' --- 座標の変換 ---
        cx = cx * dScaleHeight / dScaleWidth * g_prRatio
        cy = cy * g_prRatio
        ' The radius is not scaled, so markers keep the same size whatever the data range; only
        ' the centre is converted.
        nSize = dSize

        ' --- 円の追加 ---
        Call addCircle(objGin, cx + g_prOffX, cy + g_prOffY, nSize)

    End Sub

    ' --------------------------------------------------------------------
    '   Ginカスタムコントロールに円弧を追加する
    '   Add an arc to the Gin custom control
    ' --------------------------------------------------------------------
    '
    Public Sub NCaddArc(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Double, ByVal cy As Double, _
    ByVal dR As Double, ByVal sa As Double, ByVal ea As Double)

        Dim nSize As Double

        ' --- 座標の変換 ---
        cx = cx * dScaleHeight / dScaleWidth * g_prRatio
        cy = cy * g_prRatio
        ' Only the centre is converted; the radius and the start and end angles go to AddArc as
        ' given.
        nSize = dR

        ' --- 円弧の追加 ---
        Call AddArc(objGin, cx + g_prOffX, cy + g_prOffY, nSize, sa, ea)

    End Sub

    ' --------------------------------------------------------------------
    '   Ginカスタムコントロールに矩形を追加する
    '   Add a square to the Gin custom control
    ' --------------------------------------------------------------------
    '
    Private Sub NCaddSquare(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Double, ByVal cy As Double, ByVal dSize As Double)

        ' Draws a square outline of half-width dSize around the converted centre as four separate
        ' segments going round the corners in turn; dSize is in output units, not graph units.
        Dim ax1 As Double, ay1 As Double

        ' --- 座標の変換 ---
        ax1 = cx * dScaleHeight / dScaleWidth * g_prRatio + g_prOffX
        ay1 = cy * g_prRatio + g_prOffY
        ' --- 矩形の追加 ---
        Call addLine(objGin, ax1 - dSize, ay1 - dSize, ax1 + dSize, ay1 - dSize, 102)
        Call addLine(objGin, ax1 + dSize, ay1 - dSize, ax1 + dSize, ay1 + dSize, 102)
        Call addLine(objGin, ax1 + dSize, ay1 + dSize, ax1 - dSize, ay1 + dSize, 102)
        Call addLine(objGin, ax1 - dSize, ay1 + dSize, ax1 - dSize, ay1 - dSize, 102)

    End Sub

    ' --------------------------------------------------------------------
    '   Ginカスタムコントロールに三角形を追加する
    '   Add a triangle to the Gin custom control
    ' --------------------------------------------------------------------
    '
    Private Sub NCaddTriangle(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Integer, ByVal cy As Integer, ByVal dSize As Double)

        ' Draws an equilateral triangle whose centroid is the converted centre; cx and cy are
        ' Integer parameters, so callers' Double values are rounded to whole graph units before
        ' conversion.
        Const LSIZE = 1.5

        Dim dX As Double
        Dim dY1 As Double, dY2 As Double
        Dim ax1 As Double, ay1 As Double

        ' With dSize 1: dX = 1 × 0.866 × 1.5 ≈ 1.299, dY1 = 1.5, dY2 = 0.75, giving corners at
        ' (±1.299, −0.75) and (0, +1.5); every side is about 2.598 and each corner is 1.5 from the
        ' centre.
        dX = dSize * Math.Sqrt(3) / 2 * LSIZE
        dY1 = dSize * LSIZE
        dY2 = dY1 / 2

        ' --- 座標の変換 ---
        ax1 = cx * dScaleHeight / dScaleWidth * g_prRatio + g_prOffX
        ay1 = cy * g_prRatio + g_prOffY
        ' --- 三角形の追加 ---
        Call addLine(objGin, ax1 - dX, ay1 - dY2, ax1 + dX, ay1 - dY2, 102)
        Call addLine(objGin, ax1 + dX, ay1 - dY2, ax1, ay1 + dY1, 102)
        Call addLine(objGin, ax1 - dX, ay1 - dY2, ax1, ay1 + dY1, 102)

    End Sub

    ''' <summary>
    ''' Traces one load case's curve from the case's top axial force m_ncN0 down to dLastNValue,
    ''' plotting moment horizontally against axial force vertically, with calcNCMoment supplying
    ''' each moment.
    ''' </summary>
    Private Sub drawNCGraphOne(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nACase As Double, ByVal dLastNValue As Double)

        Dim dX As Double, dY As Double
        Dim dX1 As Double
        Dim dN As Double, dN0 As Double
        Dim dN1 As Double, dN2 As Double
        Dim dNStep As Double
        Dim crColor As Color
        Dim crErrColor As Color

        ' Cases 0, 1 and 2 pick the long-term, short-term and ultimate colour swatches from the
        ' main form; any other case value leaves the colour at its default.
        Select Case nACase
            Case 0  '長期
                crColor = frmMain.shpLongGraphColor.BackColor
                crErrColor = frmMain.shpLongGraphColor.BackColor
            Case 1  '短期
                crColor = frmMain.shpShortGraphColor.BackColor
                crErrColor = frmMain.shpShortGraphColor.BackColor
            Case 2  '終局
                crColor = frmMain.shpUltimateGraphColor.BackColor
                crErrColor = frmMain.shpUltimateGraphColor.BackColor
        End Select
        setGLineType(objGin, -1, 0.6F, gCommon.getIntFromColor(crColor))

        dN0 = m_ncN0(nACase)
        dN = dLastNValue
        ' The range is split into 100 equal steps; for example N0 = 3000 and an end value of −800
        ' give a step of 38.
        dNStep = (dN0 - dN) / 100
        dN1 = dN0
        dX1 = calcNCMoment(nACase, dN0)
        dN2 = dN0
        ' The first pass draws a zero-length segment from the start point to itself. Accumulated
        ' rounding can leave the last step just above dN, so the segment after the loop closes the
        ' curve at the exact end value. If the top value is below the end value the step is
        ' negative, the loop does not run and only that closing segment is drawn.
        Do While dN2 >= dN
            dY = calcNCMoment(nACase, dN2)
            Call NCaddLine(objGin, objPic, dX1, dN1, dY, dN2)
            dX1 = dY
            dN1 = dN2
            dN2 = dN2 - dNStep
        Loop
        dX = calcNCMoment(nACase, dLastNValue)

        Call NCaddLine(objGin, objPic, dX1, dN1, dX, dN)
    End Sub

    ''' <summary>
    ''' Derives, for each of the three load cases, the allowable stress, the tension per unit and
    ''' the breakpoint axial forces of the section, storing them in the m_nc arrays indexed by case.
    ''' nBaseNumber 4 fills N0–N6, 8 fills N0–N10 and 12 fills N0–N12, each with a matching Q array.
    ''' Every path through the body ends by setting True; a base count other than 4, 8 or 12 leaves
    ''' the breakpoint arrays as they were.
    ''' </summary>
    Public Function initNCCalc() As Boolean

        initNCCalc = False

        ' Each case's strength is the factor 1/3, 2/3 or 0.85 times dConCoe × dFcValue, capped by
        ' that case's m_dF30; for example a product of 24 with caps of 10 gives 8 for case 0 and
        ' 10 for case 1.
        m_dFn(0) = Math.Min(1 / 3 * m_Env.dConCoe * m_Env.dFcValue, m_dF30(0))
        m_dFn(1) = Math.Min(2 / 3 * m_Env.dConCoe * m_Env.dFcValue, m_dF30(1))
        m_dFn(2) = Math.Min(0.85 * m_Env.dConCoe * m_Env.dFcValue, m_dF30(2))

        ' The tension per unit is Ty/1.5 for case 0, Ty for case 1 and Tu for case 2; every
        ' breakpoint below subtracts a whole multiple of it.
        m_ncT(0) = Valdbl(m_pNCModel.strTyValue) / 1.5
        m_ncT(1) = Valdbl(m_pNCModel.strTyValue)
        m_ncT(2) = Valdbl(m_pNCModel.strTuValue)

        Dim dD1 As Double
        Dim dD2 As Double
        Dim dD As Double

        Dim dFc As Double
        Dim dSigmaA As Double
        Dim dSigmaB As Double
        Dim nCase As Long

        dFc = ValDbl(m_pNCModel.strDValue)
        dD = ValDbl(m_pNCModel.strDValue)
        dD1 = ValDbl(m_pNCModel.strd1Value) / 2
        dD2 = ValDbl(m_pNCModel.strd2Value) / 2
        ' Each branch follows one pattern: N0 is the full-section value, the positive breakpoints
        ' take the lesser of (L/D)^(2/3) × N0 and F30 × dFc × L / 1000 less the tension of the
        ' units already passed, and the negative breakpoints are capped at zero and end at all
        ' units in tension.
        Select Case m_pNCModel.nBaseNumber
            Case Is = 4
                ' The distances are measured symmetrically about D/2; for example D = 600 with d1
                ' = 100 (halved to 50) gives L1 = (600 + 100)/2 = 350 and L2 = (600 − 100)/2 =
                ' 250.
                m_ncL1 = (dD + 2 * dD1) / 2
                m_ncL2 = (dD - 2 * dD1) / 2
                For nCase = 0 To 2
                    m_ncN0(nCase) = m_dFn(nCase) * dFc * dD / 1000
                    ' 2/3 is floating division here, so the exponent is about 0.667; with L1/D =
                    ' 350/600 ≈ 0.583 the factor is about 0.698, making dSigmaA roughly 70 % of
                    ' N0.
                    dSigmaA = (m_ncL1 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL1) / 1000
                    m_ncN1(nCase) = Math.Min(dSigmaA, dSigmaB)                                          'n1
                    m_ncN2(nCase) = Math.Min(dSigmaA, dSigmaB) - 2 * m_ncT(nCase)   'n2
                    m_ncN3(nCase) = 0				                          'n3
                    ' Math.Min(0, …) keeps n4 and n5 at or below zero even when the linear term
                    ' L2/D × N0 exceeds the tension being subtracted.
                    m_ncN4(nCase) = Math.Min(0, m_ncL2 / dD * m_ncN0(nCase) - 2 * m_ncT(nCase))			'n4
                    m_ncN5(nCase) = Math.Min(0, m_ncL2 / dD * m_ncN0(nCase) - 4 * m_ncT(nCase))			'n5
                    ' n6 is the pure-tension end with all four units at capacity; subDrawNCGraph
                    ' passes it as the curve's end value for base count 4.
                    m_ncN6(nCase) = -4 * m_ncT(nCase)			'n6
                    ' For the breakpoints marked q=0 the Q array copies the plain value unchanged.
                    m_ncN0Q(nCase) = m_ncN0(nCase)	'N0q	' Nq
                    m_ncN1Q(nCase) = m_ncN1(nCase)	'N1q	' q=0のとき
                    m_ncN2Q(nCase) = m_ncN2(nCase)	'N2q	' q=0のとき
                    m_ncN3Q(nCase) = m_ncN3(nCase)	'N3q	' q=0のとき
                    dSigmaA = (m_ncL2 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL2) / 1000
                    m_ncN4Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 2 * m_ncT(nCase)
                    ' When the min-based value less the tension goes negative, the Q value
                    ' switches to the linear L2/D × N0 form; unlike n4 and n5 it is not capped at
                    ' zero.
                    If (m_ncN4Q(nCase) < 0) Then
                        m_ncN4Q(nCase) = m_ncL2 / dD * m_ncN0(nCase) - 2 * m_ncT(nCase)		'N4q
                    End If
                    m_ncN5Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 4 * m_ncT(nCase)			'N5q
                    If (m_ncN5Q(nCase) < 0) Then
                        m_ncN5Q(nCase) = m_ncL2 / dD * m_ncN0(nCase) - 4 * m_ncT(nCase)			'N5q
                    End If
                    m_ncN6Q(nCase) = m_ncN6(nCase)	'N6q	' q=0のとき
                Next nCase
            Case Is = 8
                ' Base count 8 uses four distances, L1 and L4 from d1 and L2 and L3 from d2,
                ' paired symmetrically about D/2.
                m_ncL1 = (dD + 2 * dD1) / 2
                m_ncL2 = (dD + 2 * dD2) / 2
                m_ncL3 = (dD - 2 * dD2) / 2
                m_ncL4 = (dD - 2 * dD1) / 2
                For nCase = 0 To 2
                    m_ncN0(nCase) = m_dFn(nCase) * dFc * dD / 1000
                    dSigmaA = (m_ncL1 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL1) / 1000
                    m_ncN1(nCase) = Math.Min(dSigmaA, dSigmaB)                                                                      'n1               
                    m_ncN2(nCase) = Math.Min(dSigmaA, dSigmaB) - 2 * m_ncT(nCase)                           'n2

                    dSigmaA = (m_ncL2 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL2) / 1000                                                         'n3or4
                    m_ncN3(nCase) = Math.Min(dSigmaA, dSigmaB) - 2 * m_ncT(nCase)           'n3
                    m_ncN4(nCase) = Math.Min(dSigmaA, dSigmaB) - 4 * m_ncT(nCase)           'n4
                    m_ncN5(nCase) = 0                                                                               'n5
                    ' The negative side steps by two tension units per breakpoint: L3 with 4 and 6
                    ' units, L4 with 6 and 8, each capped at zero.
                    m_ncN6(nCase) = Math.Min(0, m_ncL3 / dD * m_ncN0(nCase) - 4 * m_ncT(nCase))                     'n6
                    m_ncN7(nCase) = Math.Min(0, m_ncL3 / dD * m_ncN0(nCase) - 6 * m_ncT(nCase))                     'n7
                    m_ncN8(nCase) = Math.Min(0, m_ncL4 / dD * m_ncN0(nCase) - 6 * m_ncT(nCase))                     'n8
                    m_ncN9(nCase) = Math.Min(0, m_ncL4 / dD * m_ncN0(nCase) - 8 * m_ncT(nCase))         'n9
                    ' n10, all eight units in tension, is what subDrawNCGraph passes as the
                    ' curve's end value for base count 8.
                    m_ncN10(nCase) = -8 * m_ncT(nCase)          'n10

                    m_ncN0Q(nCase) = m_ncN0(nCase)  'N0q    ' Nq
                    m_ncN1Q(nCase) = m_ncN1(nCase)  'N1q    ' q=0のとき
                    m_ncN2Q(nCase) = m_ncN2(nCase)  'N2q    ' q=0のとき
                    m_ncN3Q(nCase) = m_ncN3(nCase)  'N3q    ' q=0のとき
                    m_ncN4Q(nCase) = m_ncN4(nCase)  'N4q    ' q=0のとき
                    m_ncN5Q(nCase) = m_ncN5(nCase)  'N5q    ' q=0のとき
                    ' From N6Q onward the Q values use the same negative fallback as base count 4,
                    ' with L3 for N6Q and N7Q and L4 for N8Q and N9Q.
                    dSigmaA = (m_ncL3 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL3) / 1000
                    m_ncN6Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 4 * m_ncT(nCase)
                    If (m_ncN6Q(nCase) < 0) Then
                        m_ncN6Q(nCase) = m_ncL3 / dD * m_ncN0(nCase) - 4 * m_ncT(nCase)        'N6Q
                    End If
                    m_ncN7Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 6 * m_ncT(nCase)
                    If (m_ncN7Q(nCase) < 0) Then
                        m_ncN7Q(nCase) = m_ncL3 / dD * m_ncN0(nCase) - 6 * m_ncT(nCase)        'N7Q
                    End If
                    dSigmaA = (m_ncL4 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * m_ncL4 / 1000
                    m_ncN8Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 6 * m_ncT(nCase)
                    If (m_ncN8Q(nCase) < 0) Then
                        m_ncN8Q(nCase) = m_ncL4 / dD * m_ncN0(nCase) - 6 * m_ncT(nCase)        'N8Q
                    End If
                    m_ncN9Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 8 * m_ncT(nCase)
                    If (m_ncN9Q(nCase) < 0) Then
                        m_ncN9Q(nCase) = m_ncL4 / dD * m_ncN0(nCase) - 8 * m_ncT(nCase)
                    End If
                    m_ncN10Q(nCase) = m_ncN10(nCase)	'N10q	' q=0のとき
                Next nCase

            Case Is = 12
                ' Base count 12 uses five distances, the middle one L3 being D/2, and subtracts 3,
                ' 5, 7, 9 and 12 tension units as successive rows are passed.
                m_ncL1 = (dD + 2 * dD1) / 2
                m_ncL2 = (dD + 2 * dD2) / 2
                m_ncL3 = dD / 2
                m_ncL4 = (dD - 2 * dD2) / 2
                m_ncL5 = (dD - 2 * dD1) / 2
                For nCase = 0 To 2
                    m_ncN0(nCase) = m_dFn(nCase) * dFc * dD / 1000
                    dSigmaA = (m_ncL1 / dFc) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL1) / 1000
                    m_ncN1(nCase) = Math.Min(dSigmaA, dSigmaB)
                    m_ncN2(nCase) = Math.Min(dSigmaA, dSigmaB) - 3 * m_ncT(nCase)

                    dSigmaA = (m_ncL2 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL2) / 1000
                    m_ncN3(nCase) = Math.Min(dSigmaA, dSigmaB) - 3 * m_ncT(nCase)
                    m_ncN4(nCase) = Math.Min(dSigmaA, dSigmaB) - 5 * m_ncT(nCase)

                    dSigmaA = (m_ncL3 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * (m_ncL3) / 1000
                    m_ncN5(nCase) = Math.Min(dSigmaA, dSigmaB) - 5 * m_ncT(nCase)
                    m_ncN6(nCase) = Math.Min(dSigmaA, dSigmaB) - 7 * m_ncT(nCase)

                    ' n7 marks zero axial force; n8 to n11 are the capped negative breakpoints and
                    ' n12 = −12 × T is the end value used by subDrawNCGraph.
                    m_ncN7(nCase) = 0               'n7

                    m_ncN8(nCase) = Math.Min(0, m_ncL4 / dD * m_ncN0(nCase) - 7 * m_ncT(nCase))           'n8
                    m_ncN9(nCase) = Math.Min(0, m_ncL4 / dD * m_ncN0(nCase) - 9 * m_ncT(nCase))			'n9
                    m_ncN10(nCase) = Math.Min(0, m_ncL5 / dD * m_ncN0(nCase) - 9 * m_ncT(nCase))			'n10
                    m_ncN11(nCase) = Math.Min(0, m_ncL5 / dD * m_ncN0(nCase) - 12 * m_ncT(nCase))			'n11
                    m_ncN12(nCase) = -12 * m_ncT(nCase)			'n12

                    m_ncN0Q(nCase) = m_ncN0(nCase)	'N0q	' Nq
                    m_ncN1Q(nCase) = m_ncN1(nCase)	'N1q	' q=0のとき
                    m_ncN2Q(nCase) = m_ncN2(nCase)	'N2q	' q=0のとき
                    m_ncN3Q(nCase) = m_ncN3(nCase)	'N3q	' q=0のとき
                    m_ncN4Q(nCase) = m_ncN4(nCase)	'N4q	' q=0のとき
                    m_ncN5Q(nCase) = m_ncN5(nCase)	'N5q	' q=0のとき
                    m_ncN6Q(nCase) = m_ncN6(nCase)	'N6q	' q=0のとき
                    m_ncN7Q(nCase) = m_ncN7(nCase)	'N7q	' q=0のとき
                    ' Only N8Q to N11Q use the fallback; N0Q to N7Q and N12Q copy the plain
                    ' values.
                    dSigmaA = (m_ncL4 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * m_ncL4 / 1000
                    m_ncN8Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 7 * m_ncT(nCase)
                    If (m_ncN8Q(nCase) < 0) Then
                        m_ncN8Q(nCase) = m_ncL4 / dD * m_ncN0(nCase) - 7 * m_ncT(nCase)	'N8q
                    End If
                    m_ncN9Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 9 * m_ncT(nCase)
                    If (m_ncN9Q(nCase) < 0) Then
                        m_ncN9Q(nCase) = m_ncL4 / dD * m_ncN0(nCase) - 9 * m_ncT(nCase)	'N9q
                    End If
                    dSigmaA = (m_ncL5 / dD) ^ (2 / 3) * m_ncN0(nCase)
                    dSigmaB = m_dF30(nCase) * dFc * m_ncL5 / 1000
                    m_ncN10Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 9 * m_ncT(nCase)
                    If (m_ncN10Q(nCase) < 0) Then
                        m_ncN10Q(nCase) = m_ncL5 / dD * m_ncN0(nCase) - 9 * m_ncT(nCase) 'N10q
                    End If
                    m_ncN11Q(nCase) = Math.Min(dSigmaA, dSigmaB) - 12 * m_ncT(nCase)
                    If (m_ncN11Q(nCase) < 0) Then
                        m_ncN11Q(nCase) = m_ncL5 / dD * m_ncN0(nCase) - 12 * m_ncT(nCase) 'N11q
                    End If
                    m_ncN12Q(nCase) = m_ncN12(nCase)   'N12q     ' q=0のとき
                Next nCase
        End Select

        initNCCalc = True
    End Function

    ' --------------------------------------------------------------------
    '   基礎柱のグラフを描く
    ' --------------------------------------------------------------------
    Public Sub subDrawNCGraph(ByRef objGin As fzGraph, _
                                                 ByVal objPic As PictureBox, _
                                                 ByVal nXY As Integer)

        ' Draws the foundation column curves for each load case, then the result markers read from
        ' the main form's grid; the base count chooses which breakpoint array gives each curve's
        ' end value.
        Dim nCol As Integer
        Dim nCase As Integer
        Dim dN As Double
        Dim dX As Double
        Dim nRow As Integer
        Dim dCircleSize As Double

        ' --- 線の種類設定 ---
        Call setGLineType(objGin, 100, 0.3F, -1)

        Dim nStartCase As Integer
        Dim nEndCase As Integer
        Dim nBaseNumber As Integer

        nBaseNumber = m_pNCModel.nBaseNumber
        nEndCase = 2
        ' When m_nShortType is positive only cases 0 and 1 are drawn, and the ultimate markers
        ' further down are skipped by the matching m_nShortType = 0 test.
        If (m_nShortType > 0) Then
            nEndCase = 1
        End If
        nStartCase = 0
        For nCase = nStartCase To nEndCase
            ' A base count other than 4, 8 or 12 draws no curve for the case.
            Select Case nBaseNumber
                Case Is = 4
                    Call drawNCGraphOne(objGin, objPic, nCase, m_ncN6(nCase))
                Case Is = 8
                    Call drawNCGraphOne(objGin, objPic, nCase, m_ncN10(nCase))
                Case Is = 12
                    Call drawNCGraphOne(objGin, objPic, nCase, m_ncN12(nCase))
            End Select
        Next


        ' --- 線の種類設定 ---
        Call setGLineType(objGin, 102, 0.3F, gCommon.getIntFromColor(Color.Black))

        DoEvents()

        Dim nFlag As Long

        dCircleSize = 1
        ' nXY = 0 reads columns 0–6 of the grid and any other value columns 7–13; within a block
        ' column 0 is the long-term triangle, 3 and 4 the short-term circles and 5 and 6 the
        ' ultimate squares.
        nFlag = IIf(nXY = 0, 0, 7)

        nRow = 0
        nCol = 0 + nFlag
        ' Row 0 gives the value sent as the marker's vertical coordinate and row 1, taken as
        ' absolute, the horizontal one; Val returns 0 for text that does not start with a number.
        dX = Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol))

        nRow = 1
        nCol = 0 + nFlag
        dN = Math.Abs(Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol)))

        ' --- 解説作図 ---
        Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
        ' Each marker first sets black line settings and then a call with the case colour and −1.0
        ' width, so the colour call is the last one made before the shape is added.
        Call setGLineType(objGin, 100, -1.0F, _
                                gCommon.getIntFromColor(frmMain.shpLongGraphColor.BackColor))
        Call NCaddTriangle(objGin, objPic, dN, dX, dCircleSize)

        nRow = 0
        nCol = 3 + nFlag
        dX = Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol))

        nRow = 1
        nCol = 3 + nFlag
        dN = Math.Abs(Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol)))

        ' --- 解説作図 ---
        Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
        Call setGLineType(objGin, 100, -1.0F, _
                                gCommon.getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize)

        nRow = 0
        nCol = 4 + nFlag
        dX = Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol))

        nRow = 1
        nCol = 4 + nFlag
        dN = Math.Abs(Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol)))

        ' --- 解説作図 ---
        Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
        Call setGLineType(objGin, 100, -1.0F, _
                                gCommon.getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        ' Column 4 is drawn as three concentric circles of size 1, 2/3 and 1/3, setting it apart
        ' from the single circle of column 3; the ultimate squares at columns 5 and 6 follow the
        ' same single-versus-triple pattern.
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize)
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize / 3 * 2)
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize / 3)
        If (m_nShortType = 0) Then
            nRow = 0
            nCol = 5 + nFlag
            dX = Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol))

            nRow = 1
            nCol = 5 + nFlag
            dN = Math.Abs(Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol)))

            ' --- 解説作図 ---
            Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
            Call setGLineType(objGin, 100, -1.0F, _
                                    gCommon.getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize)

            nRow = 0
            nCol = 6 + nFlag
            dX = Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol))

            nRow = 1
            nCol = 6 + nFlag
            dN = Math.Abs(Val(frmMain.g_sArrOneColumnCalreLinGraphList(nRow, nCol)))

            ' --- 解説作図 ---
            Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
            Call setGLineType(objGin, 100, -1.0F, _
                                    gCommon.getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize)
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize / 3 * 2)
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize / 3)
        End If

    End Sub

    ' --------------------------------------------------------------------
    '   柱のモーメント計算
    ' --------------------------------------------------------------------
    Public Function calcPillarMoment(ByVal nACase As Integer, ByVal dblNvalue As Double) As Double
        ' Returns the pillar moment for a case and axial force, kept within 0 to 100000; nDir and
        ' nCnt go in as their default 0.
        Dim nDir As Integer '方向(0:長辺 1:短辺）
        Dim nCnt As Integer
        Dim dblCq As Double
        Dim dblCws As Double
        Dim dblSigma As Double
        Dim dblWcSigma As Double
        Dim dblC32 As Double

        ' The function's own return variable is passed in the moment position, so the result is
        ' whatever it holds after the call; a False return replaces it with 0.
        If Not calcPillarStressMomentQValue(dblNvalue, _
                                                                        dblCq, _
                                                                        dblCws, _
                                                                        nACase, _
                                                                        nDir, _
                                                                        nCnt, _
                                                                        calcPillarMoment, _
                                                                        dblSigma, _
                                                                        dblWcSigma, _
                                                                        dblC32 _
                                                                        ) Then
            calcPillarMoment = 0
        End If
        ' Values beyond ±100000 and negative values both become 0, so for example −5 and 150000
        ' each return 0 and the curve drops onto the axial axis at those points.
        If Math.Abs(calcPillarMoment) > 100000 Then
            calcPillarMoment = 0
        End If
        If (calcPillarMoment < 0#) Then
            calcPillarMoment = 0
        End If
        If IsNumeric(calcPillarMoment) = False Then
            'Handle error.   
            MsgBox("error")
            Exit Function
        End If


    End Function
    ''' <summary>
    ''' Same tracing as drawNCGraphOne for the pillar section, starting from m_pilN0 and asking
    ''' calcPillarMoment for each point.
    ''' </summary>
    Private Sub drawPillarGraphOne(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nACase As Double, ByVal dLastNValue As Double)
        Dim dY As Double
        Dim dX1 As Double
        Dim dN As Double, dN0 As Double
        Dim dN1 As Double
        Dim crColor As Color
        Dim crErrColor As Color

        Select Case nACase
            Case 0  '長期
                crColor = frmMain.shpLongGraphColor.BackColor
                crErrColor = frmMain.shpLongGraphColor.BackColor
            Case 1  '短期
                crColor = frmMain.shpShortGraphColor.BackColor
                crErrColor = frmMain.shpShortGraphColor.BackColor
            Case 2  '終局
                crColor = frmMain.shpUltimateGraphColor.BackColor
                crErrColor = frmMain.shpUltimateGraphColor.BackColor
        End Select
        setGLineType(objGin, -1, 0.6F, gCommon.getIntFromColor(crColor))

        Dim dNStep As Double
        Dim dN2 As Double

        dN0 = m_pilN0(nACase)
        dN = dLastNValue
        ' Only 30 steps here against 100 for the foundation curve, so the pillar curve has coarser
        ' segments; for example N0 = 3000 and an end value of −600 give a step of 120.
        dNStep = (dN0 - dN) / 30
        dN1 = dN0
        dX1 = calcPillarMoment(nACase, dN0)
        dN2 = dN0
        Do While dN2 >= dN
            dY = calcPillarMoment(nACase, dN2)
            Call NCaddLine(objGin, objPic, dX1, dN1, dY, dN2)
            dX1 = dY
            dN1 = dN2
            dN2 = dN2 - dNStep
        Loop
        dY = calcPillarMoment(nACase, dLastNValue)

        Call NCaddLine(objGin, objPic, dX1, dN1, dY, dN)

    End Sub

    ' --------------------------------------------------------------------
    '   柱のグラフを描く
    ' --------------------------------------------------------------------
    Public Sub subDrawPillarGraph(ByRef objGin As fzGraph, _
                                                     ByVal objPic As PictureBox, _
                                                     ByVal nXY As Integer)

        Dim nCol As Integer
        Dim nCase As Integer
        Dim dN As Double
        Dim dX As Double
        Dim nRow As Integer
        Dim dCircleSize As Double

        ' --- 線の種類設定 ---
        Call setGLineType(objGin, 100, 0.3F, -1)

        Dim nStartCase As Integer
        Dim nEndCase As Integer

        nEndCase = 2
        If (m_nShortType > 0) Then
            nEndCase = 1
        End If
        nStartCase = 0
        For nCase = nStartCase To nEndCase
            ' Every pillar curve ends at the case's m_pilN4, whatever the base count.
            Call drawPillarGraphOne(objGin, objPic, nCase, m_pilN4(nCase))
        Next

        ' --- 線の種類設定 ---
        Call setGLineType(objGin, 102, 0.3F, gCommon.getIntFromColor(Color.Black))

        DoEvents()

        Dim nFlag As Long

        dCircleSize = 1
        ' Markers use the same column layout as subDrawNCGraph, read from the pillar grid: nXY
        ' picks columns 0–6 or 7–13, row 0 is vertical and row 1, absolute, horizontal.
        nFlag = IIf(nXY = 0, 0, 7)

        nRow = 0
        nCol = 0 + nFlag
        dX = Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol))

        nRow = 1
        nCol = 0 + nFlag
        dN = Math.Abs(Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol)))

        ' --- 解説作図 ---
        Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
        Call setGLineType(objGin, 100, -1.0F, _
                                gCommon.getIntFromColor(frmMain.shpLongGraphColor.BackColor))
        Call NCaddTriangle(objGin, objPic, dN, dX, dCircleSize)

        nRow = 0
        nCol = 3 + nFlag
        dX = Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol))

        nRow = 1
        nCol = 3 + nFlag
        dN = Math.Abs(Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol)))

        ' --- 解説作図 ---
        Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
        Call setGLineType(objGin, 100, -1.0F, _
                                gCommon.getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize)

        nRow = 0
        nCol = 4 + nFlag
        dX = Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol))

        nRow = 1
        nCol = 4 + nFlag
        dN = Math.Abs(Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol)))

        ' --- 解説作図 ---
        Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
        Call setGLineType(objGin, 100, -1.0F, _
                                gCommon.getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize)
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize / 3 * 2)
        Call NCaddCircle(objGin, objPic, dN, dX, dCircleSize / 3)
        ' Ultimate squares are drawn only when m_nShortType is 0, matching the curves drawn above.
        If (m_nShortType = 0) Then
            nRow = 0
            nCol = 5 + nFlag
            dX = Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol))

            nRow = 1
            nCol = 5 + nFlag
            dN = Math.Abs(Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol)))

            ' --- 解説作図 ---
            Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
            Call setGLineType(objGin, 100, -1.0F, _
                                    gCommon.getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize)

            nRow = 0
            nCol = 6 + nFlag
            dX = Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol))

            nRow = 1
            nCol = 6 + nFlag
            dN = Math.Abs(Val(frmMain.g_sArrOneColumnPillarGraphList(nRow, nCol)))

            ' --- 解説作図 ---
            Call setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
            Call setGLineType(objGin, 100, -1.0F, _
                                    gCommon.getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize)
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize / 3 * 2)
            Call NCaddSquare(objGin, objPic, dN, dX, dCircleSize / 3)
        End If

    End Sub

    '-------------------------------------------------------------
    '   データ最大値を丸める
    '-------------------------------------------------------------
    Private Sub getRangeValue(ByVal dValue As Double, ByRef dRangeValue As Double, ByRef dLongStep As Double, ByRef dSmallStep As Double)
        ' Rounds a maximum up to a tidy axis limit and picks major and minor tick spacings for it.
        ' The value is split into a power of ten and a mantissa from 1 to under 10; a zero or
        ' negative value makes Log10 return −Infinity or NaN, so the value must be positive.
        Dim dPowValue As Double
        Dim dNumValue As Double
        Dim dPowerValue As Double

        ' --- 指数を求める ---
        dPowValue = Int(CDbl(Math.Log10(dValue)))

        ' --- 指数の冪乗を求める ---
        dPowerValue = CDbl(10 ^ dPowValue)

        ' --- 仮数を求める ---
        dNumValue = dValue / dPowerValue

        ' Mantissas below 1.5 become 1.5, and those strictly between 2 and 2.5 or between 3 and
        ' 3.5 snap to the half step; anything else goes through roundUp. For example 2300 gives
        ' power 1000 and mantissa 2.3, snapped to 2.5, so the limit is 2500 with a major step of
        ' 500 and minor step of 100.
        If dNumValue < 1.5 Then
            dNumValue = 1.5
        ElseIf 2 < dNumValue And dNumValue < 2.5 Then
            dNumValue = 2.5
        ElseIf 3 < dNumValue And dNumValue < 3.5 Then
            dNumValue = 3.5
        Else
            dNumValue = roundUp(dNumValue)
        End If
        ' A mantissa that ends up as 9 is lifted to 10, which takes a major step of twice the
        ' power; with power 1000 that gives a limit of 10000 and steps of 2000.
        If (dNumValue = 9) Then
            dNumValue = 10
        End If

        dRangeValue = dNumValue * dPowerValue

        ' --- 軸の目盛間隔 ---
        Select Case dNumValue
            ' For the listed mantissas the major step gives three to seven intervals over the
            ' limit; for example 3.5 with step 0.5 gives seven and 8 with step 2 gives four.
            Case Is = 1
                dLongStep = 0.2 * dPowerValue
            Case Is = 1.5, 2, 2.5, 3.5
                dLongStep = 0.5 * dPowerValue
            Case Is = 3, 4, 5, 6, 7
                dLongStep = 1 * dPowerValue
            Case Is = 8
                dLongStep = 2 * dPowerValue
            Case Is = 9
                dLongStep = 3 * dPowerValue
            Case Is = 10
                dLongStep = 2 * dPowerValue
            Case Else
                dLongStep = 1 * dPowerValue
        End Select
        ' The minor step is one fifth of the major step, kept unrounded; for example 0.5 gives
        ' 0.1.
        dSmallStep = dLongStep / 5

    End Sub

    '--------------------------------------------------------------------
    '   辺リング作成：細線
    '--------------------------------------------------------------------
    Private Sub ginThinLine(ByRef objGin As fzGraph)

        ' Light grey (200, 200, 200) at width 0.3 with line type 100, applied before each minor
        ' grid line.
        objGin.setCurrentLineType(100)
        objGin.setCurrentColor(getIntFromRGB(200, 200, 200))
        objGin.setCurrentLineWidth(0.3F)

    End Sub

    '--------------------------------------------------------------------
    '   辺リング作成：細線
    '--------------------------------------------------------------------
    Private Sub ginGeneralLine(ByRef objGin As fzGraph)

        ' Black at width 0.3 with line type 100, applied before each major grid line.
        objGin.setCurrentLineType(100)
        objGin.setCurrentColor(getIntFromRGB(0, 0, 0))
        objGin.setCurrentLineWidth(0.3F)

    End Sub

    ''' <summary>
    ''' Resets the drawing before a new graph: initialises the Gin component and releases any bitmap
    ''' the picture box holds.
    ''' </summary>
    Public Sub subInitGraph(ByRef objGin As fzGraph, _
                            ByVal objPic As System.Windows.Forms.PictureBox)

        ' --- Gin Componentの初期化 ---
        Call objGin.initGinApp()

        ' --- 画像のリセット ---
        If Not objPic.Image Is Nothing Then
            ' The old image is disposed before the reference is cleared so its bitmap resources
            ' are freed now rather than left for collection.
            objPic.Image.Dispose()
            objPic.Image = Nothing
        End If

    End Sub


    '-------------------------------------------------------------
    '   描画領域に枠線を描く
    '-------------------------------------------------------------
    Private Sub drawFrameOutline(ByRef objGin As fzGraph, ByVal objPic As PictureBox)

        ' --- 枠線の作画 ---
        Call setGLineType(objGin, 100, 0.6F, gCommon.getIntFromColor(Color.Black))
        ' Draws the zero-axial line across the full width, then the top and bottom edges and the
        ' verticals at moment 0 and at the moment limit, in black at width 0.6, heavier than the
        ' 0.3 and 0.1 grid lines.
        Call NCaddLine(objGin, objPic, 0, 0, 0 + g_GraphXMax, 0)
        ' 短期・終局の両方がある場合、軸力軸がゼロにならないように、間もゼロの線を書く
        Call NCaddLine(objGin, objPic, 0, g_GraphYMax, 0 + g_GraphXMax, g_GraphYMax)
        Call NCaddLine(objGin, objPic, 0, g_GraphYMin, 0 + g_GraphXMax, g_GraphYMin)


        Call NCaddLine(objGin, objPic, 0, g_GraphYMax, 0, g_GraphYMin)
        Call NCaddLine(objGin, objPic, 0 + g_GraphXMax, g_GraphYMax, 0 + g_GraphXMax, g_GraphYMin)

    End Sub


    '-------------------------------------------------------------
    '   基礎断面検討：曲げモーメント
    '-------------------------------------------------------------
    Public Sub subDrawFrame(ByRef objGin As fzGraph, _
                                        ByVal objPic As PictureBox)

        ' --- 寸法の設定 ---
        Dim sFont As String                     ' フォント

        ' --- y軸の文字入力用 ---
        Dim nLen As Integer
        Dim nPos As Integer

        '-------------------------------------------------------------------
        '   軸リング作成
        '-------------------------------------------------------------------
        ' --- 目盛間隔 ---
        Dim fSmallStepX As Single
        Dim fLongStepX As Single
        Dim fSmallStepY As Single
        Dim fLongStepY As Single
        ' Both tick steps come back into Single variables through the Double ByRef parameters, so
        ' they are narrowed to Single precision; the axis limits land directly in the shared
        ' Double fields.
        Call getRangeValue(g_prMMax, g_GraphXMax, fLongStepX, fSmallStepX)
        Call getRangeValue(g_prNMax, g_GraphYMax, fLongStepY, fSmallStepY)

        ' --- 枠最大の設定 ---
        Dim dblSign As Double
        ' The minimum keeps its sign and is pushed out to a multiple of the major step; with
        ' roundUp giving the next whole number, a minimum of −730 and a step of 500 yield −1000.
        dblSign = IIf(g_prNMin < 0, -1, 1)
        g_GraphYMin = dblSign * roundUp(Math.Abs(g_prNMin) / fLongStepY) * fLongStepY

        ' --- 座標倍率 ---
        Dim g_GraphRatio As Double
        ' These values fix the conversion used by every NCadd* call: the frame spans 70 output
        ' units vertically, and the height/width factor in the helpers makes the horizontal span
        ' 70 as well. g_GraphRatio, height over width, scales the x positions of the y-axis text.
        dScaleWidth = g_GraphXMax
        dScaleHeight = g_GraphYMax - g_GraphYMin
        g_GraphRatio = dScaleHeight / dScaleWidth
        g_prRatio = 70 / dScaleHeight

        '-------------------------------------------------------------------
        '   辺リング作成
        '-------------------------------------------------------------------
        Dim n As Single
        ' --- 軸の定寸法作図 ---
        ' --- 水平細線 ---
        For n = g_GraphYMin To g_GraphYMax Step fSmallStepY
            ' Each minor line sets grey 0.1 and then ginThinLine, whose settings are the last ones
            ' made before the line is added; the Single loop variable accumulates the step and the
            ' loop stops once it passes the upper limit.
            setGLineType(objGin, 100, 0.1F, gCommon.getIntFromColor(Color.Gray))
            ginThinLine(objGin)
            Call NCaddLine(objGin, objPic, 0, n, 0 + g_GraphXMax, n)
        Next

        ' --- 垂直細線 ---
        For n = 0 To g_GraphXMax Step fSmallStepX
            setGLineType(objGin, 100, 0.1F, gCommon.getIntFromColor(Color.Gray))
            ginThinLine(objGin)
            Call NCaddLine(objGin, objPic, 0 + n, g_GraphYMax, 0 + n, g_GraphYMin)

        Next
        ' --- 水平方向目盛 ---
        For n = g_GraphYMin To g_GraphYMax Step fLongStepY
            setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
            ginGeneralLine(objGin)
            ' ---- 目盛線 ----
            Call NCaddLine(objGin, objPic, 0, n, 0 + g_GraphXMax, n)
        Next

        ' Major vertical lines fall at every major moment step from 0, drawn in black after all
        ' the minor lines.
        For n = 0 To g_GraphXMax Step fLongStepX
            setGLineType(objGin, 100, 0.3F, gCommon.getIntFromColor(Color.Black))
            ginGeneralLine(objGin)
            ' --- 目盛線 ---
            Call NCaddLine(objGin, objPic, 0 + n, g_GraphYMax, 0 + n, g_GraphYMin)
        Next


        '-------------------------------------------------------------------
        '   解説文作成
        '-------------------------------------------------------------------
        ' --- フォント ---
        sFont = "ＭＳ ゴシック"

        Dim hBase As Integer
        Dim sTmp As String
        Dim sBaff As String
        Dim y As Double
        Dim dtmpX As Integer
        Dim fMarginY As Single

        ' --- タイトル ---

        ' --- フォントサイズ ---
        hBase = 3
        ' hBase 3 is the text height for every label; the axial title goes at the top-left corner
        ' with nBase 7, the moment title at the bottom right with 3, y tick labels with 6 and x
        ' tick labels with 2.
        dtmpX = 0
        nPos = g_GraphYMax
        sTmp = "軸力[kN]"
        Call NCaddText(objGin, objPic, _
                        sTmp, sFont, _
                        dtmpX * g_GraphRatio, nPos, _
                        0, _
                        hBase, 7)
        ' --- x軸の文字位置設定 ---
        fMarginY = (g_GraphYMax - g_GraphYMin) * 0.14
        ' The moment title is moved left from the right edge by its character count times
        ' g_GraphXMax over the picture width; dtmpX and nPos are Integer, so these positions are
        ' rounded to whole graph units.
        dtmpX = 0 + g_GraphXMax - "ﾓｰﾒﾝﾄ[kN･m]".Length * g_GraphXMax / objPic.Width
        nPos = g_GraphYMin - (g_GraphYMax - g_GraphYMin) * 0.05


        ' --- x軸の文字作画 ---
        sTmp = "ﾓｰﾒﾝﾄ[kN･m]"
        Call NCaddText(objGin, objPic, _
                        sTmp, sFont, _
                        dtmpX, nPos, _
                        0, _
                        hBase, 3)



        ' nTotalY is the number of major intervals, rounded to a whole number on assignment to
        ' Long; the loop runs one more time than that so both ends get a label, working from the
        ' top downward.
        Dim nTotalY As Long
        Dim nLoop As Long

        ' --- 全分割幅 ---
        nTotalY = (g_GraphYMax - g_GraphYMin) / fLongStepY

        ' --- 目盛り文字 ---
        For nLoop = 1 To nTotalY + 1

            ' --- y座標を求める ---
            y = g_GraphYMax - fLongStepY * (nLoop - 1)

            ' --- x軸の文字位置設定 ---
            dtmpX = 0
            ' nPos is an Integer, so label heights are whole graph units, while the text shows y
            ' times dblZoomRatio.
            nPos = g_GraphYMax - fLongStepY * (nLoop - 1)

            ' --- 文字列設定 ---
            sTmp = y * dblZoomRatio

            ' --- 文字列を数値[kN･m]に ---
            nLen = sTmp.Length + 1
            ' Pads the number with six leading spaces and one trailing space, then keeps the last
            ' seven characters to right-align it; for example "1500" becomes "  1500 ". Text
            ' longer than six characters loses its leftmost characters.
            sBaff = "      " & sTmp & " "

            ' --- 右詰にして、左側の文字列を切り落とす ---
            sTmp = sBaff.Substring(sBaff.Length - 7)

            ' --- 作図 ---
            Call NCaddText(objGin, objPic, _
                            sTmp, sFont, _
                            dtmpX * g_GraphRatio, nPos, _
                            0, _
                            hBase, 6)

        Next

        Dim nTotalX As Long

        ' --- 全分割幅 ---
        nTotalX = g_GraphXMax / fLongStepX

        ' --- 水平方向目盛 ---
        For nLoop = 1 To nTotalX + 1

            ' --- y座標を求める ---
            y = fLongStepX * (nLoop - 1)

            ' --- x軸の文字位置設定 ---
            nPos = g_GraphYMin
            ' Moment labels sit on the bottom edge at each major step from 0 up to the limit, the
            ' text being the step position times dblZoomRatio.
            dtmpX = 0 + fLongStepX * (nLoop - 1)

            ' --- 文字列設定 ---
            sTmp = y * dblZoomRatio

            ' --- 作図 ---
            Call NCaddText(objGin, objPic, _
                           sTmp, sFont, _
                            dtmpX, nPos, _
                           0, hBase, 2)


        Next

    End Sub


    ' --------------------------------------------------------------------
    '   柱断面のグラフを描く
    ' --------------------------------------------------------------------
    Public Sub drawCalreLinStressGraph(ByRef objGin As fzGraph, _
                                ByVal objPic As PictureBox, _
                                ByVal nXY As Integer, _
                                ByVal bShowImage As Boolean)

        Dim dN As Double
        Dim dMoment As Double

        ' The axial maximum is 0.935 × dFcValue × D² / 1000 and the minimum is the tension of all
        ' units, nBaseNumber × Tu, made negative; the moment maximum starts at −10000 so any
        ' sampled moment replaces it.
        g_prNMax = 0.935 * m_Env.dFcValue * ValDbl(m_pNCModel.strDValue) * ValDbl(m_pNCModel.strDValue) * 0.001
        '縮めがなくなる場合があるので、単純な１の段数とする。
        g_prNMin = -1 * m_pNCModel.nBaseNumber * ValDbl(m_pNCModel.strTuValue)
        g_prMMax = -10000

        Dim dStep As Double

        ' Half the axial range as the step gives three samples of the ultimate curve: minimum,
        ' midpoint and maximum, the last subject to floating rounding. For example −800 to 3200
        ' samples −800, 1200 and 3200.
        dStep = (g_prNMax - g_prNMin) / 2
        For dN = g_prNMin To g_prNMax Step dStep
            dMoment = calcNCMoment(2, dN)
            g_prMMax = Math.Max(g_prMMax, dMoment)
        Next

        ' --- グラフの作図 ---
        If bShowImage = True Then
            ' The frame goes first because it sets the scale fields and axis limits that the
            ' curves and outline convert through.
            subDrawFrame(objGin, objPic)
            subDrawNCGraph(objGin, objPic, nXY)
            Call drawFrameOutline(objGin, objPic)
        End If
        ' Runs whether or not the image is shown; when it is not, the axis limits passed here
        ' still hold whatever the last subDrawFrame call left in them.
        Call fncCalcPillarLine(objGin, objPic, _
                                         g_prNMax, g_prNMin, _
                                                g_prMMax, g_GraphYMax, g_GraphYMin, g_GraphXMax, _
                                                bShowImage)

    End Sub

    ' --------------------------------------------------------------------
    '   柱断面のグラフを描く
    ' --------------------------------------------------------------------
    Public Sub drawPillarStressGraph(ByRef objGin As fzGraph, _
                                ByVal objPic As PictureBox, _
                                ByVal nXY As Integer)

        Dim dN As Double
        Dim dMoment As Double
        ' The pillar extent comes from case 2's m_pilN0 and m_pilN3, and the range is sampled in
        ' five steps, six points, to find the moment maximum.
        g_prNMax = m_pilN0(2)
        g_prNMin = m_pilN3(2)
        g_prMMax = -10000

        Dim dStep As Double

        dStep = (g_prNMax - g_prNMin) / 5
        For dN = g_prNMin To g_prNMax Step dStep
            dMoment = calcPillarMoment(2, dN)
            g_prMMax = Math.Max(g_prMMax, dMoment)
        Next

        ' --- グラフの作図 ---
        Call subDrawFrame(objGin, objPic)
        ' Unlike the foundation version, the frame, curves and outline are always drawn here, in
        ' that order.
        Call subDrawPillarGraph(objGin, objPic, nXY)
        Call drawFrameOutline(objGin, objPic)

    End Sub

End Module
