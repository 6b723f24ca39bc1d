''' <summary>
''' Computes a moment capacity and a shear resistance for an anchor-bolt base with 4, 8 or 12 bolts,
''' choosing a formula by which band of the per-case threshold arrays m_ncN0, m_ncN1, … the axial
''' force falls in. calcNCMoment loads the section sizes into g_ncB, g_ncD, g_ncd1 and g_ncd2 and
''' then dispatches to one anc*M*Calc routine. Those routines read the fields, so their results only
''' mean something after calcNCMoment has set them. calcNCQvalue stores the reduction rate in
''' m_ncSDrate, assigns bolt counts for the band and passes them to funcQvalue, which returns the
''' friction force and Qab.
''' </summary>
Module mdlCalc
    ''' <summary>
    ''' Used only in the yield-side candidates of M1, M2 and the 8- and 12-bolt M4; calcNCMoment
    ''' fills it from the same input string as g_ncD, so the two hold the same value.
    ''' </summary>
    Private g_ncB As Double
    ''' <summary>
    ''' Depth used by every moment formula, both as a lever arm in 0.5·N·D and as the divisor in the
    ''' L/D ratios; a zero here gives infinite or NaN values under Double division rather than an
    ''' exception.
    ''' </summary>
    Private g_ncD As Double
    ''' <summary>
    ''' Half of the d1 input, because calcNCMoment divides it by 2; it is the lever arm for the bolt
    ''' couple terms such as 2·T·d1 and 3·T·d1.
    ''' </summary>
    Private g_ncd1 As Double
    ''' <summary>
    ''' Half of the d2 input; only the 8- and 12-bolt formulas use it.
    ''' </summary>
    Private g_ncd2 As Double

    '''<summary>
    ''' NCベースM1曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc4M1Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' First candidate 0.5·N·D·(1 − (N/N0)^1.5), since 0.5*3 is 1.5. Example: N = 0.5·N0 gives
        ' 0.5·N·D·(1 − 0.354) ≈ 0.323·N·D.
        dMcValue = (0.5 * dNValue * g_ncD * (1 - (dNValue / m_ncN0(nACase)) ^ (0.5 * 3)))

        ' Second candidate drops the exponent and divides N by m_dF30·B·D/1000 instead of by N0.
        dMsyValue3 = (0.5 * dNValue * g_ncD * (1 - dNValue / (m_dF30(nACase) * g_ncB * g_ncD / 1000)))

        ' The smaller candidate governs, so whichever limit is reached first sets the value.
        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        ' Every anc*M*Calc routine divides by 1000 at the end, so all values compared or blended
        ' in calcNCMoment share one scale.
        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM2曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc4M2Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' (1.0 / 3 * 2) evaluates left to right to 2/3. The term 0.5·N0·L1·(L1/D)^(2/3) is reduced
        ' by N·d1, so this candidate falls linearly with N at slope d1.
        dMcValue = ((-1 * dNValue * g_ncd1) + (0.5 * m_ncN0(nACase) * m_ncL1 * ((m_ncL1 / g_ncD) ^ (1.0 / 3 * 2))))

        ' Second candidate keeps the same −N·d1 term and puts 0.5·F30·B·L1²/1000 in place of the
        ' N0 expression.
        dMsyValue3 = ((-1 * dNValue * g_ncd1) + (0.5 * m_dF30(nACase) * g_ncB * (m_ncL1 ^ 2) / 1000))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM3曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc4M3Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' Shifts the force by 2·m_ncT into the 1.5-power form of M1 and adds the couple 2·T·d1.
        dMcValue = ((0.5 * (dNValue + (2 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (2 * m_ncT(nACase))) / m_ncN0(nACase)) ^ (0.5 * 3))) + (2 * m_ncT(nACase) * g_ncd1))

        ' Dividing by (F30/Fn) and then by N0 equals multiplying the N0 ratio by Fn/F30, which is
        ' how the 8- and 12-bolt M3 routines write it.
        dMsyValue3 = ((0.5 * (dNValue + (2 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (2 * m_ncT(nACase))) / (m_dF30(nACase) / m_dFn(nACase)) / m_ncN0(nACase))) + (2 * m_ncT(nACase) * g_ncd1)))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM4曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc4M4Calc(nACase As Integer, dNValue As Double, ncN3 As Double, ncN4 As Double, ByRef dblMYUvalue As Double)
        Dim dMcValuea As Double
        Dim dMcValueb As Double

        ' Both end values are evaluated at the band limits ncN3 and ncN4, not at dNValue; dNValue
        ' only sets the blending weight below.
        anc4M3Calc(nACase, ncN3, dMcValuea)
        anc4M5Calc(nACase, ncN4, dMcValueb)

        ' A zero ncN4 would be a divisor, so the M3 value is used as it is.
        If ncN4 = 0 Then
            dblMYUvalue = dMcValuea
        Else
            ' Linear blend weighted by dNValue/ncN4. Example: M3 = 10, M5 = 20, ncN4 = −200,
            ' dNValue = −50 gives 10 + 10·0.25 = 12.5. At dNValue = ncN4 the result is exactly the
            ' M5 value; at dNValue = 0 it is the M3 value.
            dblMYUvalue = dMcValuea + ((dMcValueb - dMcValuea) * dNValue / ncN4)
        End If

    End Sub

    '''<summary>
    ''' NCベースM5曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc4M5Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' No minimum is taken: the force shifted by 4·T acts on d1, plus 0.5·N0·L2·(L2/D) with a
        ' plain L2/D ratio instead of the 2/3 power used in M2.
        dMcValue = ((dNValue + 4 * m_ncT(nACase)) * g_ncd1) + (0.5 * m_ncN0(nACase) * m_ncL2 * (m_ncL2 / g_ncD))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM6曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc4M6Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' Linear form 0.5·(N+4T)·D·(1 − (N+4T)/N0) with no 1.5 power; it is zero at N+4T = 0 and
        ' at N+4T = N0, and peaks halfway between.
        dMcValue = ((0.5 * (dNValue + (4 * m_ncT(nACase))) * g_ncD) * (1 - ((dNValue + (4 * m_ncT(nACase))) / m_ncN0(nACase))))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM1曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M1Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' Same formulas as anc4M1Calc and anc12M1Calc, so the bolt count does not change the M1
        ' band.
        dMcValue = (0.5 * dNValue * g_ncD * (1 - (dNValue / m_ncN0(nACase)) ^ (0.5 * 3)))

        dMsyValue3 = (0.5 * dNValue * g_ncD * (1 - dNValue / (m_dF30(nACase) * g_ncB * g_ncD / 1000)))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM2曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M2Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' Identical to the 4- and 12-bolt M2 routines.
        dMcValue = ((-1 * dNValue * g_ncd1) + (0.5 * m_ncN0(nACase) * m_ncL1 * ((m_ncL1 / g_ncD) ^ (1.0 / 3 * 2))))

        dMsyValue3 = ((-1 * dNValue * g_ncd1) + (0.5 * m_dF30(nACase) * g_ncB * (m_ncL1 ^ 2) / 1000))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM3曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M3Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' Same shape as the 4-bolt M3: the force is shifted by 2·T and the 2·T·d1 couple is added.
        dMcValue = ((0.5 * (dNValue + (2 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (2 * m_ncT(nACase))) / m_ncN0(nACase)) ^ (0.5 * 3))) + (2 * m_ncT(nACase) * g_ncd1))

        dMsyValue3 = ((0.5 * (dNValue + (2 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (2 * m_ncT(nACase))) / m_ncN0(nACase)) * m_dFn(nACase) / m_dF30(nACase))) + (2 * m_ncT(nACase) * g_ncd1))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM4曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M4Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double
        Dim dMsyValue As Double
        Dim dMcValue2 As Double

        ' The lever arm switches to d2: −N·d2, plus 2·T on the arm (d1 − d2), plus the L2 term
        ' with the 2/3 power as in M2.
        dMcValue = ((-1 * dNValue * g_ncd2) + (2 * m_ncT(nACase) * (g_ncd1 - g_ncd2)) + (0.5 * m_ncN0(nACase) * m_ncL2 * ((m_ncL2 / g_ncD) ^ (1.0 / 3 * 2))))

        ' Second candidate: F30·B·L2/1000 acting on the arm D/4 + d2/2, with the same N and bolt
        ' terms.
        dMsyValue = ((-1 * dNValue * g_ncd2) + (2 * m_ncT(nACase) * (g_ncd1 - g_ncd2)) + (m_dF30(nACase) * g_ncB * m_ncL2 / 1000 * (g_ncD / 4 + g_ncd2 / 2)))

        dMcValue2 = Math.Min(dMcValue, dMsyValue)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM5曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M5Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double
        Dim dMsyValue As Double
        Dim dMcValue2 As Double

        ' Force shifted by 4·T into the 1.5-power expression, with the couple 2·T·(d1 + d2).
        dMcValue = ((0.5 * (dNValue + (4 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (4 * m_ncT(nACase))) / m_ncN0(nACase)) ^ (0.5 * 3))) + (2 * m_ncT(nACase) * (g_ncd1 + g_ncd2)))

        dMsyValue = ((0.5 * (dNValue + (4 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (4 * m_ncT(nACase))) / m_ncN0(nACase)) * m_dFn(nACase) / m_dF30(nACase))) + (2 * m_ncT(nACase) * (g_ncd1 + g_ncd2)))

        dMcValue2 = Math.Min(dMcValue, dMsyValue)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM6曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M6Calc(nACase As Integer, dNValue As Double, ncN5 As Double, ncN6 As Double, ByRef dblMYUvalue As Double)
        Dim dMcValuea As Double
        Dim dMcValueb As Double

        ' End values come from M5 at ncN5 and M7 at ncN6, blended by dNValue/ncN6 as in
        ' anc4M4Calc.
        anc8M5Calc(nACase, ncN5, dMcValuea)
        anc8M7Calc(nACase, ncN6, dMcValueb)

        ' Keeps a zero ncN6 out of the divisor.
        If ncN6 = 0 Then
            dblMYUvalue = dMcValuea
        Else
            dblMYUvalue = dMcValuea + ((dMcValueb - dMcValuea) * dNValue / ncN6)
        End If

    End Sub

    '''<summary>
    ''' NCベースM7曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M7Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' Plain sum with no minimum: N·d2, 2·T·(d1 + 3·d2) and the L3 term with a plain L3/D
        ' ratio.
        dMcValue = (dNValue * g_ncd2) + (2 * m_ncT(nACase) * (g_ncd1 + 3 * g_ncd2)) + (0.5 * m_ncN0(nACase) * m_ncL3 * m_ncL3 / g_ncD)

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM8曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M8Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' Linear form with the force shifted by 6·T, plus 2·T·d1.
        dMcValue = (0.5 * (dNValue + (6 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (6 * m_ncT(nACase))) / m_ncN0(nACase))) + (2 * m_ncT(nACase) * g_ncd1))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM9曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M9Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' N·d1 plus 8·T·d1 plus the L4 term with a plain L4/D ratio.
        dMcValue = ((dNValue * g_ncd1) + (8 * m_ncT(nACase) * g_ncd1) + (0.5 * m_ncN0(nACase) * m_ncL4 * (m_ncL4 / g_ncD)))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM10曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc8M10Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' Force shifted by 8·T with no couple term, so the result is zero at N = −8·T.
        dMcValue = ((0.5 * (dNValue + (8 * m_ncT(nACase))) * g_ncD) * (1 - ((dNValue + (8 * m_ncT(nACase))) / m_ncN0(nACase))))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM1曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M1Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' Same formulas as the 4- and 8-bolt M1.
        dMcValue = (0.5 * dNValue * g_ncD * (1 - (dNValue / m_ncN0(nACase)) ^ (0.5 * 3)))

        dMsyValue3 = (0.5 * dNValue * g_ncD * (1 - dNValue / (m_dF30(nACase) * g_ncB * g_ncD / 1000)))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub


    '''<summary>
    ''' NCベースM2曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M2Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' Identical to the 4- and 8-bolt M2 routines.
        dMcValue = ((-1 * dNValue * g_ncd1) + (0.5 * m_ncN0(nACase) * m_ncL1 * ((m_ncL1 / g_ncD) ^ (1.0 / 3 * 2))))

        dMsyValue3 = ((-1 * dNValue * g_ncd1) + (0.5 * m_dF30(nACase) * g_ncB * (m_ncL1 ^ 2) / 1000))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM3曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M3Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue2 As Double
        Dim dMsyValue3 As Double
        Dim dMcValue As Double

        ' A 3·T shift and a 3·T·d1 couple take the place of the 2·T terms in the 4- and 8-bolt M3.
        dMcValue = ((0.5 * (dNValue + (3 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (3 * m_ncT(nACase))) / m_ncN0(nACase)) ^ (0.5 * 3))) + (3 * m_ncT(nACase) * g_ncd1))

        dMsyValue3 = ((0.5 * (dNValue + (3 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (3 * m_ncT(nACase))) / m_ncN0(nACase)) * m_dFn(nACase) / m_dF30(nACase))) + (3 * m_ncT(nACase) * g_ncd1))

        dMcValue2 = Math.Min(dMcValue, dMsyValue3)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM4曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M4Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double
        Dim dMsyValue As Double
        Dim dMcValue2 As Double

        ' 3·T acts on the arm (d1 − d2) where the 8-bolt M4 uses 2·T; the other terms match.
        dMcValue = ((-1 * dNValue * g_ncd2) + (3 * m_ncT(nACase) * (g_ncd1 - g_ncd2)) + (0.5 * m_ncN0(nACase) * m_ncL2 * ((m_ncL2 / g_ncD) ^ (1.0 / 3 * 2))))

        dMsyValue = ((-1 * dNValue * g_ncd2) + (3 * m_ncT(nACase) * (g_ncd1 - g_ncd2)) + (m_dF30(nACase) * g_ncB * m_ncL2 / 1000 * (g_ncD / 4 + g_ncd2 / 2)))

        dMcValue2 = Math.Min(dMcValue, dMsyValue)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM5曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M5Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double
        Dim dMsyValue As Double
        Dim dMcValue2 As Double

        ' 5·T shift; the couple T·(3·d1 + 2·d2) is the same in M5, M6 and M7.
        dMcValue = ((0.5 * (dNValue + (5 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (5 * m_ncT(nACase))) / m_ncN0(nACase)) ^ (0.5 * 3))) + (m_ncT(nACase) * ((3 * g_ncd1) + (2 * g_ncd2))))

        dMsyValue = ((0.5 * (dNValue + (5 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (5 * m_ncT(nACase))) / m_ncN0(nACase)) * m_dFn(nACase) / m_dF30(nACase))) + (m_ncT(nACase) * ((3 * g_ncd1) + (2 * g_ncd2))))

        dMcValue2 = Math.Min(dMcValue, dMsyValue)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM6曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M6Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double
        Dim dMsyValue As Double
        Dim dMcValue2 As Double


        ' dNValue is not used: 0.25·N0·D·0.5^(2/3) (about 0.157·N0·D) plus the couple, so the
        ' whole band yields one constant.
        dMcValue = (0.25 * m_ncN0(nACase) * g_ncD * (0.5 ^ (2 / 3)) + (m_ncT(nACase) * ((3 * g_ncd1) + (2 * g_ncd2))))

        ' Second constant 0.125·N0·D·(F30/Fn) plus the same couple; the smaller of the two
        ' constants governs.
        dMsyValue = ((0.125 * m_ncN0(nACase) * g_ncD * (m_dF30(nACase) / m_dFn(nACase))) + (m_ncT(nACase) * ((3 * g_ncd1) + (2 * g_ncd2))))

        dMcValue2 = Math.Min(dMcValue, dMsyValue)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM7曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M7Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double
        Dim dMsyValue As Double
        Dim dMcValue2 As Double

        ' 7·T shift with the same T·(3·d1 + 2·d2) couple as M5.
        dMcValue = ((0.5 * (dNValue + (7 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (7 * m_ncT(nACase))) / m_ncN0(nACase)) ^ (0.5 * 3))) + (m_ncT(nACase) * ((3 * g_ncd1) + (2 * g_ncd2))))

        dMsyValue = ((0.5 * (dNValue + (7 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (7 * m_ncT(nACase))) / m_ncN0(nACase)) * m_dFn(nACase) / m_dF30(nACase))) + (m_ncT(nACase) * ((3 * g_ncd1) + (2 * g_ncd2))))

        dMcValue2 = Math.Min(dMcValue, dMsyValue)

        dblMYUvalue = dMcValue2 / 1000
    End Sub

    '''<summary>
    ''' NCベースM8曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M8Calc(nACase As Integer, dNValue As Double, ncN7 As Double, ncN8 As Double, ByRef dblMYUvalue As Double)
        Dim dMcValuea As Double
        Dim dMcValueb As Double

        ' Blends M7 evaluated at ncN7 with M9 evaluated at ncN8, weighted by dNValue/ncN8 as in
        ' anc4M4Calc.
        anc12M7Calc(nACase, ncN7, dMcValuea)
        anc12M9Calc(nACase, ncN8, dMcValueb)

        ' Keeps a zero ncN8 out of the divisor.
        If ncN8 = 0 Then
            dblMYUvalue = dMcValuea
        Else
            dblMYUvalue = dMcValuea + ((dMcValueb - dMcValuea) * dNValue / ncN8)
        End If

    End Sub

    '''<summary>
    ''' NCベースM9曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M9Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' N·d2 plus T·(3·d1 + 9·d2) plus the L4 term with a plain L4/D ratio.
        dMcValue = ((dNValue * g_ncd2) + (m_ncT(nACase) * ((3 * g_ncd1) + (9 * g_ncd2))) + (0.5 * m_ncN0(nACase) * m_ncL4 * (m_ncL4 / g_ncD)))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM10曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M10Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' Linear form with a 9·T shift plus 3·T·d1.
        dMcValue = ((0.5 * (dNValue + (9 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (9 * m_ncT(nACase))) / m_ncN0(nACase)))) + (3 * m_ncT(nACase) * g_ncd1))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM11曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M11Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' N·d1 plus 12·T·d1 plus the L5 term with a plain L5/D ratio.
        dMcValue = ((dNValue * g_ncd1) + (12 * m_ncT(nACase) * g_ncd1) + (0.5 * m_ncN0(nACase) * m_ncL5 * (m_ncL5 / g_ncD)))

        dblMYUvalue = dMcValue / 1000
    End Sub

    '''<summary>
    ''' NCベースM12曲げモーメント算定関数
    ''' </summary>
    '''<remarks>
    ''' </remarks>
    Public Sub anc12M12Calc(nACase As Integer, dNValue As Double, ByRef dblMYUvalue As Double)
        Dim dMcValue As Double

        ' Linear form with a 12·T shift and no couple, so the result is zero at N = −12·T.
        dMcValue = ((0.5 * (dNValue + (12 * m_ncT(nACase))) * g_ncD * (1 - ((dNValue + (12 * m_ncT(nACase))) / m_ncN0(nACase)))))

        dblMYUvalue = dMcValue / 1000
    End Sub

#Region " NC曲げモーメント計算 [ calcNCMoment ] "
    '''<summary>
    '''NC曲げモーメント計算
    '''</summary>
    '''<param name="nACase">工法区分</param>
    '''<param name="dblNvalue">軸力</param>
    '''<returns>曲げモーメント</returns>
    '''<remarks></remarks>
    Public Function calcNCMoment(ByVal nACase As Integer, ByVal dblNvalue As Double) As Double

        ' Stays 0 unless a band matches, so every early GoTo FINISH1 returns 0 without the
        ' reduction.
        Dim dblMYUvalue As Double = 0
        ' Filled by whichever anc*M*Calc routine the band selects.
        Dim dblMYUvalue1 As Double

        '" 定数設定
        Dim nNumber As Integer = m_pNCModel.nBaseNumber '" ｱﾝｶｰﾎﾞﾙﾄ本数

        '" ベースサイズ設定
        g_ncB = Valdbl(m_pNCModel.strDValue)
        g_ncD = Valdbl(m_pNCModel.strDValue)
        ' d1 and d2 are halved here, so every formula uses half of each input distance.
        g_ncd1 = Valdbl(m_pNCModel.strd1Value) / 2
        g_ncd2 = Valdbl(m_pNCModel.strd2Value) / 2

        ' Bands are tested from the m_ncN0 end downward. The ElseIf order matters, because a
        ' shared endpoint goes to the first band whose test includes it.
        Select Case nNumber
            Case 4

                ' M1 band, N0 ≥ N > N1. Example: with N0 = 1000 and N1 = 400, N = 600 lands here,
                ' while 400 itself falls to the next test.
                If (m_ncN0(nACase) >= dblNvalue) And (dblNvalue > m_ncN1(nACase)) Then
                    anc4M1Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN1(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN2(nACase)) Then
                    anc4M2Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN2(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN3(nACase)) Then
                    anc4M3Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN3(nACase) > CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN4(nACase)) Then
                    ' M4 receives the band limits so it can evaluate M3 and M5 at them and blend
                    ' by N.
                    anc4M4Calc(nACase, dblNvalue, m_ncN3(nACase), m_ncN4(nACase), dblMYUvalue1)
                ElseIf (m_ncN4(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN5(nACase)) Then
                    ' When m_ncN5 is zero, this band reuses the M3 formula instead of M5.
                    If (m_ncN5(nACase) = 0) Then
                        anc4M3Calc(nACase, dblNvalue, dblMYUvalue1)
                    Else
                        anc4M5Calc(nACase, dblNvalue, dblMYUvalue1)
                    End If
                ElseIf (m_ncN5(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN6(nACase)) Then
                    anc4M6Calc(nACase, dblNvalue, dblMYUvalue1)
                Else
                    ' Above N0 or below N6, or in no band: return 0 without the reduction.
                    GoTo FINISH1
                End If

            ' Eight bolts, ten bands; M6 blends M5 and M7.
            Case 8
                If (m_ncN0(nACase) >= dblNvalue) And (dblNvalue > m_ncN1(nACase)) Then
                    anc8M1Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN1(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN2(nACase)) Then
                    anc8M2Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN2(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN3(nACase)) Then
                    anc8M3Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN3(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN4(nACase)) Then
                    anc8M4Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN4(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN5(nACase)) Then
                    anc8M5Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN5(nACase) > CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN6(nACase)) Then
                    anc8M6Calc(nACase, dblNvalue, m_ncN5(nACase), m_ncN6(nACase), dblMYUvalue1)
                ElseIf (m_ncN6(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN7(nACase)) Then
                    ' A zero lower threshold here, or in the next two bands (m_ncN8, m_ncN9),
                    ' sends the band back to M5.
                    If (m_ncN7(nACase) = 0) Then
                        anc8M5Calc(nACase, dblNvalue, dblMYUvalue1)
                    Else
                        anc8M7Calc(nACase, dblNvalue, dblMYUvalue1)
                    End If
                ElseIf (m_ncN7(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN8(nACase)) Then
                    If (m_ncN8(nACase) = 0) Then
                        anc8M5Calc(nACase, dblNvalue, dblMYUvalue1)
                    Else
                        anc8M8Calc(nACase, dblNvalue, dblMYUvalue1)
                    End If
                ElseIf (m_ncN8(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN9(nACase)) Then
                    If (m_ncN9(nACase) = 0) Then
                        anc8M5Calc(nACase, dblNvalue, dblMYUvalue1)
                    Else
                        anc8M9Calc(nACase, dblNvalue, dblMYUvalue1)
                    End If
                ElseIf (m_ncN9(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN10(nACase)) Then
                    anc8M10Calc(nACase, dblNvalue, dblMYUvalue1)
                Else
                    GoTo FINISH1
                End If

            ' Twelve bolts, twelve bands; M8 blends M7 and M9, and a zero m_ncN9, m_ncN10 or
            ' m_ncN11 falls back to M7.
            Case 12
                If (m_ncN0(nACase) >= dblNvalue) And (CDbl(dblNvalue) > m_ncN1(nACase)) Then
                    anc12M1Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN1(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN2(nACase)) Then
                    anc12M2Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN2(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN3(nACase)) Then
                    anc12M3Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN3(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN4(nACase)) Then
                    anc12M4Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN4(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN5(nACase)) Then
                    anc12M5Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN5(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN6(nACase)) Then
                    anc12M6Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN6(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN7(nACase)) Then
                    anc12M7Calc(nACase, dblNvalue, dblMYUvalue1)
                ElseIf (m_ncN7(nACase) > CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN8(nACase)) Then
                    anc12M8Calc(nACase, dblNvalue, m_ncN7(nACase), m_ncN8(nACase), dblMYUvalue1)
                ElseIf (m_ncN8(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN9(nACase)) Then
                    If (m_ncN9(nACase) = 0) Then
                        anc12M7Calc(nACase, dblNvalue, dblMYUvalue1)
                    Else
                        anc12M9Calc(nACase, dblNvalue, dblMYUvalue1)
                    End If
                ElseIf (m_ncN9(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN10(nACase)) Then
                    If (m_ncN10(nACase) = 0) Then
                        anc12M7Calc(nACase, dblNvalue, dblMYUvalue1)
                    Else
                        anc12M10Calc(nACase, dblNvalue, dblMYUvalue1)
                    End If
                ElseIf (m_ncN10(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN11(nACase)) Then
                    If (m_ncN11(nACase) = 0) Then
                        anc12M7Calc(nACase, dblNvalue, dblMYUvalue1)
                    Else
                        anc12M11Calc(nACase, dblNvalue, dblMYUvalue1)
                    End If
                ElseIf (m_ncN11(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN12(nACase)) Then
                    anc12M12Calc(nACase, dblNvalue, dblMYUvalue1)
                Else
                    GoTo FINISH1
                End If
            Case Else
                ' Any other bolt count shows a warning and returns 0.
                MsgBox("対応のｱﾝｶｰﾎﾞﾙﾄのﾀｲﾌﾟがありません。[" & m_pNCModel.nBaseNumber.ToString & "]", MsgBoxStyle.Exclamation)
                GoTo FINISH1
        End Select

        dblMYUvalue = dblMYUvalue1

        '----最終計算時に曲げモＭの低減を行うかどうか？
        If m_bIsFinalCalc And m_bReduction10Percent Then
            dblMYUvalue = dblMYUvalue1 * m_dFinalStressRacioForReduction10
        End If

' Shared exit for the out-of-range and unknown-count paths, which skip the assignment and
' reduction above.
FINISH1:
        Return dblMYUvalue

    End Function
#End Region


#Region " Qnc、Qab算定関数 [ funcQvalue ] "
    '''<summary>
    '''Qnc、Qab算定関数
    '''</summary>
    '''<param name="dNValue">軸方向力</param>
    '''<param name="ncM">曲げモーメント</param>
    '''<param name="ncMy">降伏モーメント</param>
    '''<param name="nank">引張側ｱﾝｶｰ本数</param>
    '''<param name="nc">せん断のみ負担するｱﾝｶｰ本数</param>
    '''<param name="nt1">引張ｱﾝｶｰ本数1</param>
    '''<param name="nt2">引張ｱﾝｶｰ本数2</param>
    '''<param name="Nd">摩擦力算定用の軸力上限</param>
    '''<param name="Qfriction">摩擦力</param>
    '''<param name="Qab">Qab</param>
    '''<remarks></remarks>
    Public Sub funcQvalue(ByVal nACase As Integer,
                          ByVal dNValue As Double,
                          ByVal ncM As Double,
                          ByVal ncMy As Double,
                          ByVal nank As Double,
                          ByVal nc As Double,
                          ByVal nt1 As Double,
                          ByVal nt2 As Double,
                          ByVal Nd As Double,
                          ByRef Qfriction As Double,
                          ByRef Qab As Double)

#Region " [局部変数(1)定義] "
        Dim dblTheta As Double      ' 偏心によるｱﾝｶｰ筋の傾き定数
        Dim dblMc As Double         ' ｹﾞｰｼﾞ側平均応力度
        Dim dblTk As Double         ' ｱﾝｶｰ筋1本当たりのせん断耐力
        Dim dQnc As Double          ' Qnc
        Dim dQab1 As Double         ' Qab1
        Dim dQab2 As Double         ' Qab2
#End Region

        '**** 摩擦係数
        Dim dblSbc As Double = IIf(nACase <= 1, 0.4, 0.5)

#Region " [局部変数(2)定義]"
        Dim dblC1 As Double
        Dim dblC2 As Double
        ' Total bolt tension assumed on the tension side; it feeds both the friction sum and the
        ' per-bolt stress used for C1 and C2.
        Dim dblact2 As Double
#End Region

#Region " [摩擦力算出] "
        '＊＊＊戻り値Qfrictionの設定
        If dNValue >= 0 Then
            ' For N ≥ 0, each tension bolt carries T scaled by |M/My|. Example: T = 100, nank = 2,
            ' M/My = 0.5 gives 100. A zero ncMy makes the ratio infinite or NaN under Double
            ' division.
            dblact2 = Math.Abs(ncM / ncMy) * m_ncT(nACase) * nank
        Else
            ' With no tension bolts the share is set to 0 rather than divided by zero.
            If nank = 0 Then
                dblMc = 0
            Else
                ' The magnitude of a negative N is shared equally among the nank bolts.
                dblMc = Math.Abs(dNValue) / nank        ' ｹﾞｰｼﾞ側平均応力度
            End If

            ' 偏心によるｱﾝｶｰ筋の傾き
            dblTheta = (m_ncT(nACase) - dblMc) * Math.Abs(ncM / ncMy)
            ' Each bolt's force moves from that share toward T by |M/My|. Example: N = −60, nank =
            ' 2, T = 100, |M/My| = 0.5 gives share 30, theta (100 − 30)·0.5 = 35 and act2 = (35 +
            ' 30)·2 = 130.
            dblact2 = (dblTheta + dblMc) * nank
        End If

        ' dblSbc is 0.4 for nACase ≤ 1 and 0.5 otherwise, and N + act2 is capped at Nd. Continuing
        ' the example, N + act2 = 70, so with Nd = 120 and nACase = 2 the friction is 35.
        Qfriction = dblSbc * Math.Min((dNValue + dblact2), Nd)   'friction
#End Region

#Region " [処理 (Qnc,Qab1,Qab2)算出]"
        ' Shear capacity of a shear-only bolt is rate × T / √3. The rate comes from m_ncSDrate,
        ' which calcNCQvalue sets just before calling, so a direct call uses whatever rate was
        ' stored last.
        dblTk = m_ncSDrate * m_ncT(nACase) / Math.Sqrt(3)

        ' Without tension bolts both reduced capacities are zero and only the nc term counts.
        If nank = 0 Then
            dblC1 = 0
            dblC2 = 0
        Else
            Dim dblMqc As Double       ' ｹﾞｰｼﾞ側平均応力度（引抜き側）

            'C1,C2計算
            dblMqc = dblact2 / nank                                   ' ｹﾞｰｼﾞ側平均応力度（引抜き側）
            ' A bolt stressed beyond T keeps no shear capacity; this guard also keeps the
            ' square-root argument from going negative.
            If m_ncT(nACase) < dblMqc Then
                dblC1 = 0
            Else
                ' Remaining capacity is sqrt((T² − q²)/3). Example: T = 100, q = 60 gives
                ' sqrt(6400/3) ≈ 46.2.
                dblC1 = Math.Sqrt((m_ncT(nACase) ^ 2 - dblMqc ^ 2) / 3)
            End If

            ' A zero nt2 would be the divisor of qc2.
            If nt2 = 0 Then
                dblC2 = 0
            Else
                Dim qc2 As Double
                ' The tension that the nt1 bolts at the mean do not take is split over the nt2
                ' bolts.
                qc2 = (dblact2 - (dblMqc * nt1)) / nt2

                If m_ncT(nACase) < qc2 Then
                    dblC2 = 0
                Else
                    dblC2 = Math.Sqrt((m_ncT(nACase) ^ 2 - qc2 ^ 2) / 3)
                End If
            End If
        End If


        dQnc = nc * dblTk           ' Qnc値算出
        dQab1 = nt1 * dblC1         ' Qab1値算出
        dQab2 = nt2 * dblC2         ' Qab2値算出

        ' Shear-only bolts count at full reduced capacity and tension bolts at their reduced
        ' capacities.
        Qab = dQnc + dQab1 + dQab2

        ' A NaN result is shown in a message box and still returned through Qab.
        If Double.IsNaN(Qab) Then

            MsgBox(Qab)

        End If
#End Region

    End Sub
#End Region

#Region " NC引抜きせん断耐力計算 [ calcNCQvalue ] "
    '''<summary>
    '''Qnc、Qab算定関数
    '''</summary>
    '''<param name="nNumber">ｱﾝｶｰﾎﾞﾙﾄ本数</param>
    '''<param name="nACase">工法区分</param>
    '''<param name="intCalcFlg">計算フラグ</param>
    '''<param name="dblNvalue">軸方向力</param>
    '''<param name="dblMvalue">曲げモーメント</param>
    '''<param name="dblMYUvalue">降伏モーメント</param>
    '''<param name="Qfriction">摩擦力</param>
    '''<param name="Qab">引抜きせん断耐力</param>
    '''<remarks></remarks>
    Public Sub calcNCQvalue(ByVal nNumber As Integer, ByVal nACase As Integer, ByRef intCalcFlg As Integer, ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblMYUvalue As Double,
                            ByRef Qfriction As Double, ByRef Qab As Double)

        '----低減率を使用する
        Dim dblSDec As Double
        Dim dblnank As Double                       '----引張側ｱﾝｶｰ本数
        Dim dblnc As Double                         '----せん断のみ負担するｱﾝｶｰ本数
        Dim dblnt1 As Double                        '----引張ｱﾝｶｰ本数1
        Dim dblnt2 As Double                        '----引張ｱﾝｶｰ本数2
        ' Cap on N + act2 in the friction sum; it stays fixed across groups of bands as set below.
        Dim dblNd As Double

        '----低減率が入力されているかどうか？
        dblSDec = IIf(gSDecRateFlg, gdblSDecRate, 0.6)
        ' Stored in the module field because funcQvalue reads the rate from m_ncSDrate, not from a
        ' parameter.
        m_ncSDrate = dblSDec

        '----各工法,本数 別計算分け
        Select Case nNumber
            Case 4
                If (m_ncN0(nACase) >= dblNvalue) And (dblNvalue > m_ncN1(nACase)) Then  '軸力がN0からN1の範囲にある場合
                    ' The band number goes back to the caller and is written only when a band
                    ' matches.
                    intCalcFlg = 1
                    dblnank = 0
                    dblnc = 4
                    dblnt1 = 0
                    dblnt2 = 0
                    ' Pure-shear band: all four bolts are shear-only and friction is capped at
                    ' m_ncN0Q.
                    dblNd = m_ncN0Q(nACase)
                ElseIf (m_ncN1(nACase) >= dblNvalue) And (dblNvalue > m_ncN2(nACase)) Then  '軸力がN1からN2の範囲にある場合
                    intCalcFlg = 2
                    ' The tension count is interpolated on the Q thresholds m_ncN1Q and m_ncN2Q,
                    ' not on the band limits. Example: N1Q = 0, N2Q = −100, N = −25 gives
                    ' |−25/100|·2 = 0.5 bolts.
                    dblnank = (Math.Abs((dblNvalue - m_ncN1Q(nACase)) / (m_ncN1Q(nACase) - m_ncN2Q(nACase))) * 2)
                    dblnc = 2
                    dblnt1 = 0
                    dblnt2 = 2
                    dblNd = m_ncN1Q(nACase)
                ElseIf (m_ncN2(nACase) >= dblNvalue) And (dblNvalue > m_ncN3(nACase)) Then  '軸力がN2からN3の範囲にある場合
                    intCalcFlg = 3
                    dblnank = 2
                    dblnc = 2
                    dblnt1 = 2
                    dblnt2 = 0
                    ' Nd stays at m_ncN1Q through the fixed bands that follow the interpolated
                    ' one.
                    dblNd = m_ncN1Q(nACase)
                ElseIf (m_ncN3(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN4(nACase)) Then  '軸力がN3からN4の範囲にある場合
                    intCalcFlg = 4
                    dblnank = 2
                    dblnc = 2
                    dblnt1 = 2
                    dblnt2 = 0
                    dblNd = m_ncN1Q(nACase)
                ElseIf (m_ncN4(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN5(nACase)) Then  '軸力がN4からN5の範囲にある場合
                    intCalcFlg = 5
                    dblnank = (Math.Abs((dblNvalue - m_ncN4Q(nACase)) / (m_ncN4Q(nACase) - m_ncN5Q(nACase))) * 2) + 2
                    dblnc = 0
                    dblnt1 = 2
                    dblnt2 = 2
                    ' From here, Nd is the Q threshold that starts the interpolated band plus T
                    ' times that band's nt1, here 2·T. The 8-bolt case uses 2·T, 4·T and 6·T, and
                    ' the 12-bolt case uses 3·T, 5·T, 7·T and 9·T.
                    dblNd = m_ncN4Q(nACase) + (2 * m_ncT(nACase))
                ElseIf (m_ncN5(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN6(nACase)) Then  '軸力がN5からN6の範囲にある場合
                    intCalcFlg = 6
                    dblnank = 4
                    dblnc = 0
                    dblnt1 = 4
                    dblnt2 = 0
                    dblNd = m_ncN4Q(nACase) + (2 * m_ncT(nACase))
                Else
                    ' Force outside N0…N6: funcQvalue is skipped, so Qfriction, Qab and intCalcFlg
                    ' keep the caller's values.
                    GoTo FINISH1
                End If

            ' Eight bolts: bands 2, 4, 7 and 9 interpolate over two bolts each.
            Case 8
                If (m_ncN0(nACase) >= dblNvalue) And (dblNvalue > m_ncN1(nACase)) Then  '軸力がN0からN1の範囲にある場合
                    intCalcFlg = 1
                    dblnank = 0
                    dblnc = 8
                    dblnt1 = 0
                    dblnt2 = 0
                    dblNd = m_ncN0Q(nACase)
                ElseIf (m_ncN1(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN2(nACase)) Then  '軸力がN1からN2の範囲にある場合
                    intCalcFlg = 2
                    dblnank = (Math.Abs((dblNvalue - m_ncN1Q(nACase)) / (m_ncN1Q(nACase) - m_ncN2Q(nACase))) * 2)
                    dblnc = 6
                    dblnt1 = 0
                    dblnt2 = 2
                    dblNd = m_ncN1Q(nACase)
                ElseIf (m_ncN2(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN3(nACase)) Then  '軸力がN2からN3の範囲にある場合
                    intCalcFlg = 3
                    dblnank = 2
                    dblnc = 6
                    dblnt1 = 2
                    dblnt2 = 0
                    dblNd = m_ncN1Q(nACase)
                ElseIf (m_ncN3(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN4(nACase)) Then  '軸力がN3からN4の範囲にある場合
                    intCalcFlg = 4
                    dblnank = (Math.Abs((dblNvalue - m_ncN3Q(nACase)) / (m_ncN3Q(nACase) - m_ncN4Q(nACase))) * 2) + 2
                    dblnc = 4
                    dblnt1 = 2
                    dblnt2 = 2
                    dblNd = m_ncN3Q(nACase) + (2 * m_ncT(nACase))
                ElseIf (m_ncN4(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN5(nACase)) Then  '軸力がN4からN5の範囲にある場合
                    intCalcFlg = 5
                    dblnank = 4
                    dblnc = 4
                    dblnt1 = 4
                    dblnt2 = 0
                    dblNd = m_ncN3Q(nACase) + (2 * m_ncT(nACase))
                ElseIf (m_ncN5(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN6(nACase)) Then  '軸力がN5からN6の範囲にある場合
                    intCalcFlg = 6
                    dblnank = 4
                    dblnc = 4
                    dblnt1 = 4
                    dblnt2 = 0
                    dblNd = m_ncN3Q(nACase) + (2 * m_ncT(nACase))
                ElseIf (m_ncN6(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN7(nACase)) Then  '軸力がN6からN7の範囲にある場合
                    intCalcFlg = 7
                    ' This interpolation starts from four tension bolts already counted.
                    dblnank = (Math.Abs((dblNvalue - m_ncN6Q(nACase)) / (m_ncN6Q(nACase) - m_ncN7Q(nACase))) * 2) + 4
                    dblnc = 2
                    dblnt1 = 4
                    dblnt2 = 2
                    dblNd = m_ncN6Q(nACase) + (4 * m_ncT(nACase))
                ElseIf (m_ncN7(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN8(nACase)) Then  '軸力がN7からN8の範囲にある場合
                    intCalcFlg = 8
                    dblnank = 6
                    dblnc = 2
                    dblnt1 = 6
                    dblnt2 = 0
                    dblNd = m_ncN6Q(nACase) + (4 * m_ncT(nACase))
                ElseIf (m_ncN8(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN9(nACase)) Then  '軸力がN8からN9の範囲にある場合
                    intCalcFlg = 9
                    dblnank = (Math.Abs((dblNvalue - m_ncN8Q(nACase)) / (m_ncN8Q(nACase) - m_ncN9Q(nACase))) * 2) + 6
                    dblnc = 0
                    dblnt1 = 6
                    dblnt2 = 2
                    dblNd = m_ncN8Q(nACase) + (6 * m_ncT(nACase))
                ElseIf (m_ncN9(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN10(nACase)) Then  '軸力がN9からN10の範囲にある場合
                    intCalcFlg = 10
                    dblnank = 8
                    dblnc = 0
                    dblnt1 = 8
                    dblnt2 = 0
                    dblNd = m_ncN8Q(nACase) + (6 * m_ncT(nACase))
                Else
                    GoTo FINISH1
                End If

            ' Twelve bolts: bands 2 and 11 interpolate over three bolts, and bands 4, 6 and 9 over
            ' two.
            Case 12
                If (m_ncN0(nACase) >= dblNvalue) And (dblNvalue > m_ncN1(nACase)) Then  '軸力がN0からN1の範囲にある場合
                    intCalcFlg = 1
                    dblnank = 0
                    dblnc = 12
                    dblnt1 = 0
                    dblnt2 = 0
                    dblNd = m_ncN0Q(nACase)
                ElseIf (m_ncN1(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN2(nACase)) Then  '軸力がN1からN2の範囲にある場合
                    intCalcFlg = 2
                    dblnank = (Math.Abs((dblNvalue - m_ncN1Q(nACase)) / (m_ncN1Q(nACase) - m_ncN2Q(nACase))) * 3)
                    dblnc = 9
                    dblnt1 = 0
                    dblnt2 = 3
                    dblNd = m_ncN1Q(nACase)
                ElseIf (m_ncN2(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN3(nACase)) Then  '軸力がN2からN3の範囲にある場合
                    intCalcFlg = 3
                    dblnank = 3
                    dblnc = 9
                    dblnt1 = 3
                    dblnt2 = 0
                    dblNd = m_ncN1Q(nACase)
                ElseIf (m_ncN3(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN4(nACase)) Then  '軸力がN3からN4の範囲にある場合
                    intCalcFlg = 4
                    dblnank = (Math.Abs((dblNvalue - m_ncN3Q(nACase)) / (m_ncN3Q(nACase) - m_ncN4Q(nACase))) * 2) + 3
                    dblnc = 7
                    dblnt1 = 3
                    dblnt2 = 2
                    dblNd = m_ncN3Q(nACase) + (3 * m_ncT(nACase))
                ElseIf (m_ncN4(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN5(nACase)) Then  '軸力がN4からN5の範囲にある場合
                    intCalcFlg = 5
                    dblnank = 5
                    dblnc = 7
                    dblnt1 = 5
                    dblnt2 = 0
                    dblNd = m_ncN3Q(nACase) + (3 * m_ncT(nACase))
                ElseIf (m_ncN5(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN6(nACase)) Then  '軸力がN5からN6の範囲にある場合
                    intCalcFlg = 6
                    dblnank = (Math.Abs((dblNvalue - m_ncN5Q(nACase)) / (m_ncN5Q(nACase) - m_ncN6Q(nACase))) * 2) + 5
                    dblnc = 5
                    dblnt1 = 5
                    dblnt2 = 2
                    dblNd = m_ncN5Q(nACase) + (5 * m_ncT(nACase))
                ElseIf (m_ncN6(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN7(nACase)) Then  '軸力がN6からN7の範囲にある場合
                    intCalcFlg = 7
                    dblnank = 7
                    dblnc = 5
                    dblnt1 = 7
                    dblnt2 = 0
                    dblNd = m_ncN5Q(nACase) + (5 * m_ncT(nACase))
                ElseIf (m_ncN7(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN8(nACase)) Then  '軸力がN7からN8の範囲にある場合
                    ' Bands 7 and 8 carry the same counts and Nd, so they differ only in
                    ' intCalcFlg.
                    intCalcFlg = 8
                    dblnank = 7
                    dblnc = 5
                    dblnt1 = 7
                    dblnt2 = 0
                    dblNd = m_ncN5Q(nACase) + (5 * m_ncT(nACase))
                ElseIf (m_ncN8(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN9(nACase)) Then  '軸力がN8からN9の範囲にある場合
                    intCalcFlg = 9
                    dblnank = (Math.Abs((dblNvalue - m_ncN8Q(nACase)) / (m_ncN8Q(nACase) - m_ncN9Q(nACase))) * 2) + 7
                    dblnc = 3
                    dblnt1 = 7
                    dblnt2 = 2
                    dblNd = m_ncN8Q(nACase) + (7 * m_ncT(nACase))
                ElseIf (m_ncN9(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN10(nACase)) Then  '軸力がN9からN10の範囲にある場合
                    intCalcFlg = 10
                    dblnank = 9
                    dblnc = 3
                    dblnt1 = 9
                    dblnt2 = 0
                    dblNd = m_ncN8Q(nACase) + (7 * m_ncT(nACase))
                ElseIf (m_ncN10(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) > m_ncN11(nACase)) Then  '軸力がN10からN11の範囲にある場合
                    intCalcFlg = 11
                    dblnank = (Math.Abs((dblNvalue - m_ncN10Q(nACase)) / (m_ncN10Q(nACase) - m_ncN11Q(nACase))) * 3) + 9
                    dblnc = 0
                    dblnt1 = 9
                    dblnt2 = 3
                    dblNd = m_ncN10Q(nACase) + (9 * m_ncT(nACase))
                ElseIf (m_ncN11(nACase) >= CDbl(dblNvalue)) And (CDbl(dblNvalue) >= m_ncN12(nACase)) Then  '軸力がN11からN12の範囲にある場合
                    intCalcFlg = 12
                    dblnank = 12
                    dblnc = 0
                    dblnt1 = 12
                    dblnt2 = 0
                    dblNd = m_ncN10Q(nACase) + (9 * m_ncT(nACase))
                Else
                    GoTo FINISH1
                End If
        End Select

        ' Reached when a band matched, or when nNumber matched no Case.
        funcQvalue(nACase, dblNvalue, dblMvalue, dblMYUvalue, dblnank, dblnc, dblnt1, dblnt2, dblNd, Qfriction, Qab)

' Exit for out-of-range forces; nothing runs after it.
FINISH1:

    End Sub
#End Region

End Module
