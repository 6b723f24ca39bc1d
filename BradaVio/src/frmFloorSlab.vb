''' <summary>
''' 床スラブの支圧耐力を活用する: edits the floor-slab inputs of one column (m_nManagementID) at one
''' location (nLoc 0..3 = XL, XR, YL, YR) when its shear check failed, and shows the short-term and
''' ultimate slab judgement of gCommon.calcFloorSlab live. OK stores the inputs into
''' gDefine.m_typeFloorSlabInfo(nManagementID, nLoc) (what the .ncp file saves) and into the current
''' column's copy gDefine.m_clmFloorSlabInfo(nLoc); bResult tells the caller whether OK was pressed.
''' </summary>
Public Class frmFloorSlab
    Public bResult As Boolean

    Dim g_nDGV As Integer               '1:NCベース 2:柱
    Dim g_nManagementID As Integer
    Dim g_nLoc As Integer               '0:XL 1:XR 2:YL 3:YR
    Dim g_dShortShearStrength As Double
    Dim g_dShortShearCapacity As Double
    Dim g_dUltimateShearStrength As Double
    Dim g_dUltimateShearCapacity As Double
    ' True while initForm fills the controls, so the change handlers do not judge half-filled input.
    Dim g_bSetting As Boolean = False

    ' 板要素 items: the list index is the stored nSteelType. The print page prints 冷間成形 for 1 and
    ' 熱間整形 for anything else, and isP1Rank uses the D/t limit 28 only for 1.
    Private Const STEEL_HOT As Integer = 0
    Private Const STEEL_COLD As Integer = 1

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        cmbSteelType.Items.Clear()
        cmbSteelType.Items.Add("熱間整形")
        cmbSteelType.Items.Add("冷間成形")

    End Sub

    '--------------------------------------------------------------------------------
    '   ダイアログ初期化
    '   nDGV: 1 NCベースのグラフ一覧, 2 柱のグラフ一覧
    '   dSS/dSC: 短期の応力/耐力, dUS/dUC: 終局の応力/耐力
    '   nLoc: 床スラブ位置 0:X方向L 1:X方向R 2:Y方向L 3:Y方向R
    '--------------------------------------------------------------------------------
    Public Sub initForm(ByVal nDGV As Integer, ByVal dSS As Double, ByVal dSC As Double, _
                        ByVal dUS As Double, ByVal dUC As Double, _
                        ByVal nManagementID As Integer, ByVal nLoc As Integer)
        Dim info As gCommon.FLOORSLABINFO

        Me.bResult = False
        g_nDGV = nDGV
        g_nManagementID = nManagementID
        g_nLoc = nLoc
        g_dShortShearStrength = dSS
        g_dShortShearCapacity = dSC
        g_dUltimateShearStrength = dUS
        g_dUltimateShearCapacity = dUC

        g_bSetting = True

        '見出し(印刷の床スラブページと同じ文言)
        Select Case nDGV
            Case 1
                lblTitle.Text = "NCベースのせん断耐力(摩擦・アンカーボルトのせん断耐力)が不足している場合" & getLocText(nLoc)
            Case Else
                lblTitle.Text = "せん断耐力が不足している場合" & getLocText(nLoc)
        End Select

        '耐力不足分(応力-耐力)
        lblShortShear.Text = getShortfallText("短期耐力不足分(応力-耐力) = ", dSS, dSC)
        lblUltimateShear.Text = getShortfallText("終局耐力不足分(応力-耐力) = ", dUS, dUC)

        '保存されている入力値(dFC = 0 は未入力)
        info = getStoredInfo(nManagementID, nLoc)
        If info.dFC <> 0 Then
            chkUseSlab.Checked = True
            txtFc.Text = toText(info.dFC)
            txtSb.Text = toText(info.dSb)
        Else
            ' The dialog is opened to use the slab, so a new entry starts checked and empty.
            chkUseSlab.Checked = True
            txtFc.Text = ""
            txtSb.Text = ""
        End If
        cmbSteelType.SelectedIndex = IIf(info.nSteelType = STEEL_COLD, STEEL_COLD, STEEL_HOT)
        chkValidSlab.Checked = info.bValidSlab
        txtL1.Text = toText(info.dL1)
        txtL2.Text = toText(info.dL2)
        txtLL.Text = toText(info.dLL)

        g_bSetting = False

        Call enableControls()
        Call showJudge()

    End Sub

    '床位置の文字(印刷の床スラブページと同じ)
    Private Function getLocText(ByVal nLoc As Integer) As String
        Select Case nLoc
            Case 0
                Return "【X方向L】"
            Case 1
                Return "【X方向R】"
            Case 2
                Return "【Y方向L】"
            Case 3
                Return "【Y方向R】"
        End Select
        Return ""
    End Function

    ' "label Q - Qa = shortfall kN" with absolute values, the shortfall floored at 0 as in
    ' calcFloorSlab and the print page.
    Private Function getShortfallText(ByVal strLabel As String, ByVal dStrength As Double, ByVal dCapacity As Double) As String
        Dim dQ As Double = System.Math.Abs(dStrength)
        Dim dQa As Double = System.Math.Abs(dCapacity)
        Dim dShort As Double = dQ - dQa
        If dShort < 0 Then dShort = 0
        Return strLabel & dQ.ToString("0.00") & " - " & dQa.ToString("0.00") & " = " & dShort.ToString("0.00") & " kN"
    End Function

    ' The stored entry (the table is sized by New, Open and Import).
    Private Function getStoredInfo(ByVal nManagementID As Integer, ByVal nLoc As Integer) As gCommon.FLOORSLABINFO
        Return gDefine.m_typeFloorSlabInfo(nManagementID, nLoc)
    End Function

    ' Numbers are shown and read with a period, as Val and the .ncp file use it.
    Private Function toText(ByVal dValue As Double) As String
        Return dValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ' Reads a text box: empty is 0, anything else must be a number (period as decimal point).
    Private Function readValue(ByVal objText As TextBox, ByRef dValue As Double) As Boolean
        Dim strText As String = Trim(objText.Text)
        dValue = 0
        If strText = "" Then Return True
        Return Double.TryParse(strText, System.Globalization.NumberStyles.Float, _
                               System.Globalization.CultureInfo.InvariantCulture, dValue)
    End Function

    '--------------------------------------------------------------------------------
    '   入力値から床スラブ情報を作る(せん断の応力・耐力はこのダイアログに渡された値)
    '   戻り値: 数値として読めない欄があれば False
    '--------------------------------------------------------------------------------
    Private Function getDialogInfo(ByRef info As gCommon.FLOORSLABINFO) As Boolean
        Dim bRead As Boolean = True
        info = New gCommon.FLOORSLABINFO
        bRead = readValue(txtFc, info.dFC) And bRead
        bRead = readValue(txtSb, info.dSb) And bRead
        info.bValidSlab = chkValidSlab.Checked
        info.nSteelType = IIf(cmbSteelType.SelectedIndex = STEEL_COLD, STEEL_COLD, STEEL_HOT)
        bRead = readValue(txtL1, info.dL1) And bRead
        bRead = readValue(txtL2, info.dL2) And bRead
        bRead = readValue(txtLL, info.dLL) And bRead
        info.dShortShearStrength = g_dShortShearStrength
        info.dShortShearCapacity = g_dShortShearCapacity
        info.dUltimateShearStrength = g_dUltimateShearStrength
        info.dUltimateShearCapacity = g_dUltimateShearCapacity
        Return bRead
    End Function

    '入力欄の有効/無効
    Private Sub enableControls()
        Dim bUse As Boolean = chkUseSlab.Checked
        txtFc.Enabled = bUse
        txtSb.Enabled = bUse
        cmbSteelType.Enabled = bUse
        chkValidSlab.Enabled = bUse
        ' L1/L2/有効長 are used only without enough slab concrete in front of the column.
        grpSlabShear.Enabled = bUse And Not chkValidSlab.Checked
    End Sub

    '--------------------------------------------------------------------------------
    '   短期・終局の判定表示(gCommon.calcFloorSlab: nCase 1 短期, 2 終局)
    '--------------------------------------------------------------------------------
    Private Sub showJudge()
        Dim info As gCommon.FLOORSLABINFO = Nothing
        Dim nShort As Integer
        Dim nUltimate As Integer

        nShort = 0 : nUltimate = 0
        If chkUseSlab.Checked Then
            If getDialogInfo(info) And info.dFC > 0 And info.dSb > 0 Then
                nShort = judge(info, 1)
                nUltimate = judge(info, 2)
            End If
        End If
        Call setJudgeLabel(lblShortJudge, "1)短期時", nShort)
        Call setJudgeLabel(lblUltimateJudge, "2)終局時", nUltimate)
    End Sub

    ' 1 OK, -1 NG, 0 when the check cannot be made (e.g. a base diameter that is not a number).
    Private Function judge(ByVal info As gCommon.FLOORSLABINFO, ByVal nCase As Integer) As Integer
        Try
            Return IIf(gCommon.calcFloorSlab(info, nCase), 1, -1)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub setJudgeLabel(ByVal objLabel As Label, ByVal strCase As String, ByVal nJudge As Integer)
        Select Case nJudge
            Case 1
                objLabel.Text = strCase & " 【OK】"
                objLabel.ForeColor = Color.Black
            Case -1
                objLabel.Text = strCase & " 【NG】"
                objLabel.ForeColor = Color.Red
            Case Else
                objLabel.Text = strCase & " -"
                objLabel.ForeColor = Color.Black
        End Select
    End Sub

    '入力値のチェック(NGならメッセージを出してFalse)
    Private Function checkInput(ByVal info As gCommon.FLOORSLABINFO) As Boolean
        If info.dFC <= 0 Then
            MsgBox("床スラブのコンクリート強度を入力してください。", MsgBoxStyle.OkOnly)
            txtFc.Focus()
            Return False
        End If
        If info.dSb <= 0 Then
            MsgBox("ベース下面からスラブ上面までの寸法を入力してください。", MsgBoxStyle.OkOnly)
            txtSb.Focus()
            Return False
        End If
        If info.bValidSlab = False Then
            If info.dL1 < 0 Or info.dL2 < 0 Or info.dLL < 0 Then
                MsgBox("L1・L2・せん断長さに負の値は入力できません。", MsgBoxStyle.OkOnly)
                txtL1.Focus()
                Return False
            End If
            If info.dL1 + info.dL2 <= 0 And info.dLL <= 0 Then
                MsgBox("L1・L2 またはせん断長さ(有効長)を入力してください。", MsgBoxStyle.OkOnly)
                txtL1.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim info As gCommon.FLOORSLABINFO = Nothing
        Dim oldInfo As gCommon.FLOORSLABINFO
        Dim nShort, nUltimate, nResult As Integer

        oldInfo = getStoredInfo(g_nManagementID, g_nLoc)

        If chkUseSlab.Checked Then
            If getDialogInfo(info) = False Then
                MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            If checkInput(info) = False Then Exit Sub
        Else
            ' 活用しない: an empty entry (dFC = 0) is neither used by the calculation nor saved.
            info = New gCommon.FLOORSLABINFO
        End If

        ' The table keeps the inputs only; its result fields stay as they were, because the
        ' calculation sets the results in the column copy each time.
        Dim stored As gCommon.FLOORSLABINFO = oldInfo
        stored.dFC = info.dFC
        stored.dSb = info.dSb
        stored.bValidSlab = info.bValidSlab
        stored.nSteelType = info.nSteelType
        stored.dL1 = info.dL1
        stored.dL2 = info.dL2
        stored.dLL = info.dLL

        gDefine.m_typeFloorSlabInfo(g_nManagementID, g_nLoc) = stored

        ' The current column's copy also gets this dialog's shear values and judgement.
        If info.dFC <> 0 Then
            nShort = judge(info, 1)
            nUltimate = judge(info, 2)
            nResult = IIf(nShort = 1 And nUltimate = 1, 1, -1)
            info.nCalreLinResult = oldInfo.nCalreLinResult
            info.nPillarResult = oldInfo.nPillarResult
            Select Case g_nDGV
                Case 1
                    info.nCalreLinResult = nResult
                Case 2
                    info.nPillarResult = nResult
            End Select
        End If
        gDefine.m_clmFloorSlabInfo(g_nLoc) = info

        'データ変更
        If stored.dFC <> oldInfo.dFC Or stored.dSb <> oldInfo.dSb _
            Or stored.bValidSlab <> oldInfo.bValidSlab Or stored.nSteelType <> oldInfo.nSteelType _
            Or stored.dL1 <> oldInfo.dL1 Or stored.dL2 <> oldInfo.dL2 Or stored.dLL <> oldInfo.dLL Then
            gDefine.m_dirty = True
            gDefine.lbooChangeflg = True
        End If

        Me.bResult = True
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.bResult = False
        Me.Close()
    End Sub

    Private Sub chkSlab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles chkUseSlab.CheckedChanged, chkValidSlab.CheckedChanged
        If g_bSetting Then Exit Sub
        Call enableControls()
        Call showJudge()
    End Sub

    Private Sub input_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles txtFc.TextChanged, txtSb.TextChanged, txtL1.TextChanged, txtL2.TextChanged, txtLL.TextChanged, _
                    cmbSteelType.SelectedIndexChanged
        If g_bSetting Then Exit Sub
        Call showJudge()
    End Sub

End Class
