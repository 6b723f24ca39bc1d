''' <summary>
''' Lets the user choose the reinforcement of a pillar base (main bars, hoops, column size and
''' concrete strength), checks the choices against design limits, and then writes them back to the
''' shared gDefine model. subSetForm is the entry point. It loads saved values from gDefine.m_pillar
''' and the model's master row, rebuilds the lists through subInitForm and fncCalcRC, and may apply
''' handbook defaults through DefaltSetting before it finally sets g_bShown. While g_bShown is
''' False, drawColumn, effectCalc and most change handlers return early, so control updates made
''' during loading neither redraw nor mark the values as hand-calculated. After loading, edits flow
''' through effectCalc, fncCalcRC and drawColumn to refresh the derived counts, the bar ratio and
''' the plan drawing. btnOK validates the values, stores them and sets m_bResult True; a concrete
''' strength change can instead store them at once and recalculate every column.
''' </summary>
Public Class frmSelectPillar
    Inherits System.Windows.Forms.Form

    Private m_strPillarModel As String
    ''' <summary>
    ''' Model code read from gDefine.m_pillar. Both master-table queries use it as their key, and
    ''' its fourth hyphen-separated part becomes g_dNCBoltSize.
    ''' </summary>
    Private g_strCalreLinModel As String

    ''' <summary>
    ''' Dimensions read from the model's master row in subSetForm, each multiplied by 10, and passed
    ''' unchanged to drawPillarPlan.
    ''' </summary>
    Private g_dD As Double
    Private g_dd1 As Double
    Private g_dd2 As Double

    Private g_nAnchorSize As Integer
    Private g_nCalreLinNumber As Integer

    ''' <summary>
    ''' Set to Math.Sqrt(2) in subSetForm. fncCalcRC divides by it, so fncCalcRC depends on
    ''' subSetForm having run first.
    ''' </summary>
    Private SQRT2 As Double

    ''' <summary>
    ''' Stays False while subSetForm fills the controls and becomes True at its end. The handlers
    ''' test it so that programmatic updates do not redraw, recalculate or switch the source label
    ''' to own calculation.
    ''' </summary>
    Private g_bShown As Boolean = False

    ''' <summary>
    ''' Drawing surface bound to picPlan by initGraph; drawColumn clears it and draws on it again.
    ''' </summary>
    Private g_ginPlan As fzGraph

    ''' <summary>
    ''' Cover depth taken from the NC model; drawColumn adds it to the hoop diameter and bar gap to
    ''' get the bar offset.
    ''' </summary>
    Private g_dCoverConcrete As Double
    Private g_dNCBoltSize As Double
    ''' <summary>
    ''' Column location. For CB it equals the cmbColumnLoc index; for RC it holds enmColumnLoc.long
    ''' or independentRC. DefaltSetting uses it as the index into the standard bar counts.
    ''' </summary>
    Private g_nColumnLoc As Integer

    ''' <summary>
    ''' Makes the first Activated event draw the plan once; the Load event resets it to False.
    ''' </summary>
    Private g_bActive As Boolean = False

    ''' <summary>
    ''' Holds 1 when the values come from the handbook defaults and 2 when they come from hand
    ''' edits. dispValueText displays it and setDialogValue stores it.
    ''' </summary>
    Private g_nCaseHandbook As Integer


    Private g_frmMain As frmMain

    Private g_strGroupName As String
    ''' <summary>
    ''' Set True by btnOK only after setDialogValue has stored the values, and False by Cancel.
    ''' </summary>
    Public m_bResult As Boolean

    Private booInitflg As Boolean

    ''' <summary>
    ''' Set True only at the very end of setDialogValue, so btnOK can tell whether every required
    ''' field passed.
    ''' </summary>
    Private g_bValueSet As Boolean


    ''' <summary>
    ''' Checks the required fields in a fixed order and stops at the first empty one, showing a
    ''' message, focusing that field and leaving g_bValueSet False. Only when every check passes are
    ''' the values copied into gDefine.m_pillar, gDefine.m_Env and the main form's txtPw. Val reads
    ''' blank or non-numeric text as 0, so the pitch test further down also catches text such as
    ''' "abc".
    ''' </summary>
    Private Sub setDialogValue()
        g_bValueSet = False
        If cmbReinforcementRadius.Text = "" Then
            MsgBox("立上筋径を入力してください。", MsgBoxStyle.Exclamation)
            cmbReinforcementRadius.Focus()
            Exit Sub
        End If
        If cmbReinforcementMaterial.Text = "" Then
            MsgBox("立上筋材質を入力してください。", MsgBoxStyle.Exclamation)
            cmbReinforcementMaterial.Focus()
            Exit Sub
        End If
        If cmbReinforcementNumberX.Text = "" Then
            MsgBox("立上筋本数(X方向)を入力してください。", MsgBoxStyle.Exclamation)
            ' Besides the warning, an empty X count is reset to 2 so the drop-down list shows a
            ' value again.
            setComboDropDownListText(cmbReinforcementNumberX, "2")
            cmbReinforcementNumberX.Focus()
            Exit Sub
        End If
        If txtReinforcementNumberY.Text = "" Then
            MsgBox("立上筋本数(Y方向)を入力してください。", MsgBoxStyle.Exclamation)
            txtReinforcementNumberY.Text = "2"
            txtReinforcementNumberY.Focus()
            Exit Sub
        End If

        If cmbHoopRadius.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋径を入力してください。", MsgBoxStyle.Exclamation)
            cmbHoopRadius.Focus()
            Exit Sub
        End If
        If cmbHoopMaterial.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋材質を入力してください。", MsgBoxStyle.Exclamation)
            cmbHoopMaterial.Focus()
            Exit Sub
        End If
        If cmbHoopNumberX.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋本数(X方向)を入力してください。", MsgBoxStyle.Exclamation)
            cmbHoopNumberX.Focus()
            Exit Sub
        End If
        If txtHoopNumberY.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋本数(Y方向)を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopNumberY.Focus()
            Exit Sub
        End If
        If txtHoopPitch.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋間隔を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopPitch.Focus()
            Exit Sub
        End If
        If txtHoopPitch.Text = "" Then
            MsgBox("間隔を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopPitch.Text = "0"
            txtHoopPitch.Focus()
            txtPw.Text = ""
            Exit Sub
        End If


        If cmbFootingbeamRadius.Text = "" Then
            MsgBox("基礎梁主筋径を入力してください。", MsgBoxStyle.Exclamation)
            cmbFootingbeamRadius.Focus()
            Exit Sub
        End If
        If txtPillarSize.Text = "" Then
            MsgBox("PC柱型Dcを入力してください。", MsgBoxStyle.Exclamation)
            txtPillarSize.Focus()
            Exit Sub
        End If
        ' A pitch of zero or less, including any text that Val reads as 0, is rejected; the pitch
        ' is reset to 0 and the Pw text is cleared.
        If Val(txtHoopPitch.Text) <= 0 Then
            MsgBox("0より大きい数値を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopPitch.Text = "0"
            txtHoopPitch.Focus()
            txtPw.Text = ""
            Exit Sub
        End If

        ' Every field is non-empty from here on. The counts and sizes are stored through Val, so a
        ' non-numeric entry is stored as 0.
        gDefine.m_pillar.strReinforcementRadius = cmbReinforcementRadius.Text
        gDefine.m_pillar.strReinforcementMaterial = cmbReinforcementMaterial.Text
        gDefine.m_pillar.nReinMainNumX = Val(cmbReinforcementNumberX.Text)
        gDefine.m_pillar.nReinMainNumY = Val(txtReinforcementNumberY.Text)

        gDefine.m_pillar.strHoopRadius = cmbHoopRadius.Text
        gDefine.m_pillar.strHoopMaterial = cmbHoopMaterial.Text
        gDefine.m_pillar.nHoopNumberX = Val(cmbHoopNumberX.Text)
        gDefine.m_pillar.nHoopNumberY = Val(txtHoopNumberY.Text)
        gDefine.m_pillar.strHoopPitch = txtHoopPitch.Text

        gDefine.m_pillar.dPillarMinimumSize = Val(txtPillarMinSize.Text)
        ' Pw goes to the main form as text rather than through gDefine.
        g_frmMain.txtPw.Text = txtPw.Text
        gDefine.m_pillar.dPillarSize = Val(txtPillarSize.Text)
        gDefine.m_pillar.nColumnLoc = g_nColumnLoc

        gDefine.m_Env.dFcValue = Val(cmbFcValue.Text)

        gDefine.m_pillar.nHookNum = Val(txtHookNum.Text)
        gDefine.m_pillar.nHookNumAll = Val(txtHookNumAll.Text)
        gDefine.m_pillar.nCaseHandbook = g_nCaseHandbook
        g_bValueSet = True

    End Sub

    ''' <summary>
    ''' Checks the shear reinforcement ratio. One hoop leg's area from m_htReinCrossSec is
    ''' multiplied by the X leg count, then divided by Dc and the pitch, each scaled by 0.1; the
    ''' result is False below 0.002. Example with a looked-up area of 0.71, 2 legs, Dc 500 and pitch
    ''' 100: 1.42 / (50 × 10) = 0.00284, which passes. Pitch 150 gives 1.42 / 750 ≈ 0.00189, which
    ''' fails.
    ''' </summary>
    Private Function chkSendanRatio() As Boolean
        Dim bResult As Boolean = True
        Dim dReinforcementArea As Double
        Dim dTotalStringStress As Double
        Dim dReinforcementCrossSec As Double
        Dim strSearch As String = "D" & cmbHoopRadius.Text

        ' The key is "D" followed by the combo text, for example "D10". If the entry is missing,
        ' CDbl of Nothing yields 0, the ratio becomes 0 and the check fails.
        dReinforcementCrossSec = CDbl(gDefine.m_htReinCrossSec(strSearch))
        dReinforcementArea = Val(cmbHoopNumberX.Text) * dReinforcementCrossSec

        dTotalStringStress = dReinforcementArea / (Val(txtPillarSize.Text) * 0.1 * Val(txtHoopPitch.Text) * 0.1)
        If dTotalStringStress < 0.002 Then
            bResult = False
        End If

        Return bResult

    End Function
    ''' <summary>
    ''' Runs its checks in order: Dc must not be below the minimum, the pitch must not exceed the
    ''' limit set by setHoopMinPitch, the shear ratio must pass, and for RC only the anchorage
    ''' length must be enough. Any failure shows a message and leaves the dialog open. The
    ''' comparisons go through Val, so a blank limit counts as 0.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim dLimit As Double
        Dim intAns As Integer
        Dim strMessage As String
        Dim strReinforcementRadius As String
        Dim nBaseNumber As Integer

        If Val(txtPillarSize.Text) < Val(txtPillarMinSize.Text) Then
            MsgBox("RC柱型:Dcは" & txtPillarMinSize.Text & "mm以上にして下さい。", MsgBoxStyle.Information, "注意")
            Exit Sub
        End If
        If Val(txtHoopPitch.Text) > Val(txtHoopMaxPitch.Text) Then
            MsgBox("フープ筋間隔は" & txtHoopMaxPitch.Text & "mm以下として下さい。", MsgBoxStyle.Information, "注意")
            Exit Sub
        End If
        If Not chkSendanRatio() Then
            MsgBox("せん断補強筋比が0.002未満です。" & vbCrLf & _
                   "設計基準を満たしていません。", MsgBoxStyle.Information, "注意")
            Exit Sub
        End If

        dLimit = Val(cmbFcValue.Text)
        nBaseNumber = Val(txtHookNum.Text)
        strReinforcementRadius = cmbReinforcementRadius.Text
        ' From getRCcolumnFixLength, a result of 1 passes. A result of 2 passes only when
        ' txtHookNum is not 0, meaning some hooks are set. Any other result blocks.
        If gDefine.m_nHybrid = enmHybrid.RC Then
            intAns = getRCcolumnFixLength(dLimit, nBaseNumber, gDefine.m_pNCModel.nBaseNumber, _
                                         strReinforcementRadius, gDefine.m_pNCModel.strNCBoltSize, True)
            Select Case intAns
                Case 1
                    'OK
                Case 2
                    If nBaseNumber = 0 Then
                        strMessage = "・全数にフックをつけないと、立上筋（基礎柱の主筋）の定着長さが足りません。" & vbCr & _
                                     "・フックをつけない場合は、・アンカーボルトの定着による耐力検定（赤プログラムによる）をして下さい。"
                        MsgBox(strMessage)
                        Exit Sub
                    End If
                Case Else
                    strMessage = "・立上筋（基礎柱の主筋）の定着長さが足りません。（全数にフックを付けても足りません。）" & vbCr & _
                                 "・アンカーボルトの定着による耐力検定（赤プログラムによる）をして下さい。"
                    MsgBox(strMessage)
                    Exit Sub
            End Select
        End If

        '寸法の決定
        ' Values reach gDefine only here and in reCalcPillarInfo; Cancel stores nothing.
        drawColumn()
        ' setDialogValue can still refuse an empty field; the dialog then stays open and m_bResult
        ' is left as it was.
        setDialogValue()
        If Not g_bValueSet Then Exit Sub
        m_bResult = True
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bResult = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Picks a hook layout only when a side has more than one bar. For base number 12 with
    ''' nColumnCorT 2 it picks the last entry, which in both lists is all bars; otherwise it picks
    ''' the first entry, none. A change of SelectedIndex fires cmbHookLoc_SelectedIndexChanged,
    ''' which recomputes the hook counts.
    ''' </summary>
    Private Sub setHookNum(ByVal nMax As Integer)
        Dim nCount As Integer
        If nMax > 1 Then
            If gDefine.m_pNCModel.nBaseNumber = 12 And gDefine.m_pillar.nColumnCorT = 2 Then
                nCount = cmbHookLoc.Items.Count
                cmbHookLoc.SelectedIndex = nCount - 1
            Else
                cmbHookLoc.SelectedIndex = 0
            End If

        End If
    End Sub


    ''' <summary>
    ''' Rebuilds every selection list from fixed values and database rows and selects the first
    ''' entries. It clears the size, pitch, Pw and limit fields so subSetForm can fill them
    ''' afterwards. Each getDataTable call refills the same dt variable.
    ''' </summary>
    Private Sub subInitForm()
        Dim dt As DataTable = Nothing
        Dim strSQL As String
        Dim nCount As Integer
        Dim strName As String

        cmbFcValue.Items.Clear()
        cmbFcValue.Items.Add("18")
        cmbFcValue.Items.Add("21")
        cmbFcValue.Items.Add("24")
        cmbFcValue.Items.Add("27")
        cmbFcValue.Items.Add("30")
        cmbFcValue.Items.Add("33")
        cmbFcValue.Items.Add("36")
        ' Index 1 selects 21 as the starting strength; subSetForm later overwrites the text with
        ' the stored value.
        cmbFcValue.SelectedIndex = 1

        cmbColumnLoc.Items.Clear()
        cmbHookLoc.Items.Clear()
        ' CB offers four locations whose indexes match g_nColumnLoc. RC offers two:
        ' enmColumnLoc.independentRC maps to index 1 and every other location to index 0.
        Select Case gDefine.m_nHybrid
            Case enmHybrid.CB
                cmbColumnLoc.Items.Add("中柱")
                cmbColumnLoc.Items.Add("側柱")
                cmbColumnLoc.Items.Add("隅柱")
                cmbColumnLoc.Items.Add("独立柱")
                cmbColumnLoc.SelectedIndex = g_nColumnLoc

                cmbHookLoc.Items.Add("なし")
                cmbHookLoc.Items.Add("四隅")
                cmbHookLoc.Items.Add("全数")
                cmbHookLoc.SelectedIndex = 0
            Case enmHybrid.RC
                cmbColumnLoc.Items.Add("一般柱")
                cmbColumnLoc.Items.Add("独立柱")
                If g_nColumnLoc = enmColumnLoc.independentRC Then
                    cmbColumnLoc.SelectedIndex = 1
                Else
                    cmbColumnLoc.SelectedIndex = 0
                End If

                cmbHookLoc.Items.Add("なし")
                cmbHookLoc.Items.Add("全数")
                cmbHookLoc.SelectedIndex = 0
        End Select

        '柱位置グループが登録されていればコンボボックス disable、メッセージを表示
        If (g_strGroupName = "") Then
            Me.lblGroupMessage.Visible = False
        Else
            ' With a group name set, the location cannot be chosen here, so its combo is locked.
            Me.cmbColumnLoc.Enabled = False
            Me.lblGroupMessage.Visible = True
        End If

        '配筋主筋のセット
        cmbReinforcementRadius.Items.Clear()
        strSQL = "SELECT * FROM T_BeamList WHERE ReinforcementUse = TRUE ORDER BY BeamName ;"
        getDataTable(dt, gDefine.m_da, "T_BeamList", strSQL)
        For nCount = 0 To dt.Rows.Count - 1
            strName = chkNull(dt.Rows(nCount).Item("BeamName"))
            ' The bar diameter range depends on the base number: 4 allows Val(BeamName) from 16 to
            ' 29, and any other allows 19 to 32, both inclusive. Names that do not start with a
            ' number read as 0 and are left out.
            If gDefine.m_pNCModel.nBaseNumber = 4 Then
                If 16.0 <= Val(strName) And Val(strName) <= 29.0 Then
                    cmbReinforcementRadius.Items.Add(chkNull(dt.Rows(nCount).Item("BeamName")))
                End If
            Else
                If 19.0 <= Val(strName) And Val(strName) <= 32.0 Then
                    cmbReinforcementRadius.Items.Add(chkNull(dt.Rows(nCount).Item("BeamName")))
                End If
            End If
        Next nCount

        cmbReinforcementMaterial.Items.Clear()
        strSQL = "SELECT * FROM T_BeamMaterialList ORDER BY ManagementID ;"
        getDataTable(dt, gDefine.m_da, "T_BeamMaterialList", strSQL)
        For nCount = 0 To dt.Rows.Count - 1
            cmbReinforcementMaterial.Items.Add(chkNull(dt.Rows(nCount).Item("BeamMaterialName")))
        Next nCount

        cmbReinforcementNumberX.Items.Clear()
        ' Only 2 is offered at this stage; fncCalcRC later replaces the list with 2 up to the
        ' largest count that fits.
        cmbReinforcementNumberX.Items.Add("2")
        setComboDropDownListText(cmbReinforcementNumberX, "2")
        txtReinforcementNumberY.Text = "2"

        ' With Y fixed at 2, this call always reaches the nMax > 1 branch of setHookNum.
        setHookNum(Val(txtReinforcementNumberY.Text))

        '帯筋径
        cmbHoopRadius.Items.Clear()
        strSQL = "SELECT * FROM T_BeamList WHERE HoopUse = TRUE ORDER BY BeamName ;"
        getDataTable(dt, gDefine.m_da, "T_BeamList", strSQL)
        For nCount = 0 To dt.Rows.Count - 1
            cmbHoopRadius.Items.Add(chkNull(dt.Rows(nCount).Item("BeamName")))
        Next nCount

        cmbHoopMaterial.Items.Clear()
        strSQL = "SELECT * FROM T_BeamMaterialList ORDER BY ManagementID ;"
        getDataTable(dt, gDefine.m_da, "T_BeamMaterialList", strSQL)
        For nCount = 0 To dt.Rows.Count - 1
            cmbHoopMaterial.Items.Add(chkNull(dt.Rows(nCount).Item("BeamMaterialName")))
        Next nCount

        cmbHoopNumberX.Items.Clear()
        ' The hoop leg counts 2 to 6 match the five images chosen in
        ' cmbHoopNumberX_SelectedValueChanged.
        For nCount = 2 To 6
            cmbHoopNumberX.Items.Add(nCount.ToString)
        Next
        cmbHoopNumberX.SelectedIndex = 0

        txtHoopPitch.Text = ""
        txtPw.Text = ""
        txtPillarSize.Text = ""
        txtPillarMinSize.Text = ""
        txtHoopMaxPitch.Text = ""

        picRCPillar.Image = Nothing

    End Sub


    ''' <summary>
    ''' Redraws the plan only after loading has finished. It derives the bar offset from the hoop
    ''' bend, passes every dimension to drawPillarPlan, and then MoveHome resets the view.
    ''' </summary>
    Private Sub drawColumn()
        Dim D As Double
        Dim dCon As Double

        Dim dReinforcementRadius As Double
        Dim dHoopRadius As Double
        Dim nReinforcementNum As Integer
        Dim dHoopBend As Double
        Dim dReinGap As Double
        Dim dReinCover As Double

        If Not g_bShown Then
            Exit Sub
        End If

        imageClear(g_ginPlan, picPlan)

        D = Val(txtPillarSize.Text)

        dReinforcementRadius = Val(cmbReinforcementRadius.Text)
        dHoopRadius = Val(cmbHoopRadius.Text)
        nReinforcementNum = Val(cmbReinforcementNumberX.Text)

        dCon = g_dCoverConcrete

        ' The bend is 3 times the hoop diameter for diameters up to 16 and 4 times above that,
        ' then halved. Example with hoop 10, bar 22 and cover 40: bend = 15, gap = 15 − (15 −
        ' 11)/√2 ≈ 12.17, bar cover = 40 + 10 + 12.17 ≈ 62.17.
        dHoopBend = IIf(dHoopRadius <= 16, 3, 4) * dHoopRadius / 2
        dReinGap = dHoopBend - (dHoopBend - dReinforcementRadius / 2) / Math.Sqrt(2)
        dReinCover = dCon + dHoopRadius + dReinGap

        drawPillarPlan(g_ginPlan, D, g_dD, g_dd1, g_dd2, g_dNCBoltSize, _
                       dReinforcementRadius, nReinforcementNum, dReinCover, _
                       dHoopRadius, dHoopBend, dCon)

        MoveHome(g_ginPlan, picPlan)

    End Sub


    ''' <summary>
    ''' Returns False without changing anything when the pitch or either diameter reads as 0.
    ''' Otherwise it works out how many bars fit along one side, rebuilds the X count list from 2 up
    ''' to that maximum while keeping the current choice, redraws, and refreshes Pw through
    ''' subCalcPw.
    ''' </summary>
    Private Function fncCalcRC() As Boolean


        Dim dReinDCover As Double
        Dim dDa As Double
        Dim dr As Double
        Dim R As Double
        Dim D As Double

        Dim strReinforcementRadius As String
        Dim strHoopRadius As String
        Dim nReinforcementRadius As Integer
        Dim nHoopRadius As Integer
        Dim dReinforcementArea As Double
        Dim dHoopArea As Double

        Dim dtRadiusList As DataTable = Nothing

        Dim strSQL As String
        Dim strRadiusName As String
        Dim nY As Integer
        Dim nMax As Integer
        Dim nCount As Integer
        Dim strSecString As String

        fncCalcRC = False

        strReinforcementRadius = cmbReinforcementRadius.Text
        strHoopRadius = cmbHoopRadius.Text

        If Val(txtHoopPitch.Text) = 0 Then Exit Function
        If Val(strReinforcementRadius) = 0 Or Val(strHoopRadius) = 0 Then Exit Function

        strSQL = "SELECT * FROM T_BeamList "
        mdlDB.getDataTable(dtRadiusList, gDefine.m_da, "t_PillarMasterList", strSQL)

        ' Scans every T_BeamList row. A diameter whose name matches no row keeps its radius and
        ' area at 0.
        For nY = 0 To dtRadiusList.Rows.Count - 1
            strRadiusName = dtRadiusList.Rows(nY)("BeamName")
            If strRadiusName = strReinforcementRadius Then
                nReinforcementRadius = dtRadiusList.Rows(nY)("BeamRadius")
                dReinforcementArea = dtRadiusList.Rows(nY)("BeamArea")
            End If
            If strRadiusName = strHoopRadius Then
                nHoopRadius = dtRadiusList.Rows(nY)("BeamRadius")
                dHoopArea = dtRadiusList.Rows(nY)("BeamArea")
            End If
        Next


        '主筋の離れ
        dr = (Val(strHoopRadius) * 3 / 2 - nReinforcementRadius / 2) / SQRT2

        ' Example with hoop "10" and bar "22" whose table radii are 10 and 22, and Dc 500: dr =
        ' (15 − 11)/√2 ≈ 2.83, cover = 50 + 10 + 15 − 2.83 ≈ 72.17, and the clear width D ≈ 500 −
        ' 144.34 = 355.66.
        dReinDCover = 50 + nHoopRadius + Val(strHoopRadius) * 3 / 2 - dr
        D = Val(txtPillarSize.Text) - 2 * dReinDCover


        ' Bar spacing is 1.5 times the diameter, but at least 25, plus the table radius.
        ' Continuing the example: dDa = 33, R = 55, nMax = Int(355.66 / 55) + 1 = 7, so the list
        ' runs from 2 to 7. If nMax is below 2, the list stays empty.
        dDa = 1.5 * Val(strReinforcementRadius)
        If dDa < 25 Then dDa = 25
        R = dDa + nReinforcementRadius
        nMax = Int(D / R) + 1

        ' The current text is saved before the list is cleared and set back afterwards, so a
        ' still-valid choice survives the rebuild.
        strSecString = cmbReinforcementNumberX.Text
        cmbReinforcementNumberX.Items.Clear()
        For nCount = 2 To nMax
            cmbReinforcementNumberX.Items.Add(nCount.ToString)
        Next

        setComboDropDownListText(cmbReinforcementNumberX, strSecString)

        ' drawColumn returns at once while g_bShown is False, so this call has no effect during
        ' loading.
        drawColumn()


        'T_値設定
        Call subCalcPw(Val(cmbHoopNumberX.Text), Val(txtHoopNumberY.Text), cmbHoopRadius.Text, txtPw, _
                       Val(txtPillarSize.Text), Val(txtHoopPitch.Text))

        fncCalcRC = True


    End Function



    ''' <summary>
    ''' Shows where the values come from and stores that in g_nCaseHandbook: 1 appears in black for
    ''' handbook defaults and 2 in red for own calculation. Any other value is stored without
    ''' changing the label.
    ''' </summary>
    Private Sub dispValueText(ByVal nWay As Integer)
        Select Case nWay
            Case 1
                txtInputValue.ForeColor = Color.Black
                txtInputValue.Text = "設計ハンドブックによる"
            Case 2
                txtInputValue.ForeColor = Color.Red
                txtInputValue.Text = "独自計算による"
        End Select
        g_nCaseHandbook = nWay
    End Sub


    ''' <summary>
    ''' Entry point that fills the dialog from gDefine for the current column. The order matters:
    ''' SQRT2 and the model values must be set before fncCalcRC, subInitForm must clear the lists
    ''' before saved values are selected, and g_bShown becomes True only at the very end.
    ''' </summary>
    Public Sub subSetForm(ByRef frm As frmMain)
        Dim dt As DataTable = Nothing
        Dim strSQL As String

        g_bShown = False

        g_frmMain = frm

        g_strGroupName = gDefine.m_pillar.strColumnGroup
        txtGroupName.Text = gDefine.m_pillar.strColumnGroup
        If frm.m_bInitdgvList Then
            cmbFcValue.Enabled = True
        Else
            cmbFcValue.Enabled = False
        End If

        Select Case gDefine.m_pillar.nColumnCorT
            Case enmColmunRange.jump 'エラー
                lblStressInfo.Text = "領域エラー"
                lblStressInfo.BackColor = Color.Red
            Case enmColmunRange.comp '圧縮
                lblStressInfo.Text = "圧縮側領域"
                lblStressInfo.BackColor = Color.Aqua
            Case enmColmunRange.pull '引張
                lblStressInfo.Text = "引張側領域"
                lblStressInfo.BackColor = Color.LightYellow
        End Select

        SQRT2 = Math.Sqrt(2)

        m_strPillarModel = m_strPillarModel
        g_strCalreLinModel = gDefine.m_pillar.strCalreLinModel
        g_dCoverConcrete = gDefine.m_pNCModel.dCoverConcrete
        g_nColumnLoc = gDefine.m_pillar.nColumnLoc

        checkColumnIndependent()

        Dim strNC() As String
        ' The model code needs at least four hyphen-separated parts; Val reads the fourth part as
        ' the bolt size.
        strNC = g_strCalreLinModel.Split("-")
        g_dNCBoltSize = Val(strNC(3))


        initGraph(g_ginPlan, picPlan)

        subInitForm()

        strSQL = "SELECT * FROM T_CalreLinMasterListP WHERE CalreLinModel='" & _
                  Replace(g_strCalreLinModel, "'", "''") & "' ;"
        getDataTable(dt, gDefine.m_da, "T_CalreLinMasterListP", strSQL)
        ' If there is no master row, the form stays partly filled and g_bShown remains False, so
        ' drawColumn and the guarded handlers stay inactive.
        If dt.Rows.Count = 0 Then Exit Sub

        g_dD = getDtDouble(dt, "D", 0) * 10
        g_dd1 = getDtDouble(dt, "d1", 0) * 10
        g_dd2 = getDtDouble(dt, "d2", 0) * 10

        g_nAnchorSize = getDtDouble(dt, "CalreLinNumberSize", 0)
        g_nCalreLinNumber = getDtDouble(dt, "CalreLinNumber", 0)
        cmbFcValue.Text = gDefine.m_Env.dFcValue.ToString

        setComboItemText(cmbReinforcementRadius, gDefine.m_pillar.strReinforcementRadius)
        setComboItemText(cmbReinforcementMaterial, gDefine.m_pillar.strReinforcementMaterial)

        setComboItemText(cmbHoopRadius, gDefine.m_pillar.strHoopRadius)
        setComboItemText(cmbHoopMaterial, gDefine.m_pillar.strHoopMaterial)

        setComboItemText(cmbHoopNumberX, gDefine.m_pillar.nHoopNumberX.ToString)
        txtHoopNumberY.Text = gDefine.m_pillar.nHoopNumberY.ToString
        txtHoopPitch.Text = gDefine.m_pillar.strHoopPitch


        txtPillarSize.Text = gDefine.m_pillar.dPillarSize.ToString
        txtPillarMinSize.Text = gDefine.m_pillar.dPillarMinimumSize.ToString


        cmbReinforcementNumberX.Items.Add(gDefine.m_pillar.nReinMainNumX.ToString)
        '初期表示時にコンボボックスにテキストなしで挿入されるトラップ回避のため
        setComboDropDownListText(cmbReinforcementNumberX, gDefine.m_pillar.nReinMainNumX.ToString)
        txtReinforcementNumberY.Text = gDefine.m_pillar.nReinMainNumY.ToString
        ' Counts the bars around the perimeter: both side counts are doubled and the four corner
        ' bars counted twice are removed. For example, 3 and 3 give (3 + 3) × 2 − 4 = 8.
        lblReinSum.Text = ((gDefine.m_pillar.nReinMainNumX + gDefine.m_pillar.nReinMainNumY) * 2 - 4).ToString

        ' Rebuilds the X count range and Pw from the restored sizes.
        fncCalcRC()

        '採用
        g_nCaseHandbook = gDefine.m_pillar.nCaseHandbook
        '内側のﾌｯｸ数
        txtHookNum.Text = gDefine.m_pillar.nHookNum.ToString
        '全数のﾌｯｸ数
        txtHookNumAll.Text = gDefine.m_pillar.nHookNumAll.ToString

        'フックのつけ方
        '0:なし　1:四隅あり　2:全数あり
        'なし0
        '四隅2
        '全数END
        Select Case gDefine.m_nHybrid
            Case enmHybrid.CB
                ' A hook count of 0 maps to none and 2 maps to four corners before the all-bars
                ' case is tested, so a saved X count of 0 or 2 lands on those earlier entries.
                ' Setting the index fires showHookNum, which rewrites both hook counts from the
                ' chosen entry.
                Select Case gDefine.m_pillar.nHookNum
                    Case 0 'なし
                        cmbHookLoc.SelectedIndex = 0
                    Case 2 '四隅
                        cmbHookLoc.SelectedIndex = 1
                    Case gDefine.m_pillar.nReinMainNumX '全隅
                        cmbHookLoc.SelectedIndex = 2
                End Select

            Case enmHybrid.RC
                Select Case gDefine.m_pillar.nHookNum
                    Case 0 'なし
                        cmbHookLoc.SelectedIndex = 0
                    Case gDefine.m_pillar.nReinMainNumX   '全数
                        cmbHookLoc.SelectedIndex = 1
                End Select

        End Select

        ' Restores the saved source label after the hook selection, whose effectCalc call does
        ' nothing while g_bShown is False.
        dispValueText(g_nCaseHandbook)

        '初期表示時にデフォルト処置を行う
        If (gCommon.m_nCalcEntryLevel < 2) Then     '選択画面からのエントリー
            ' When a standard row exists, entry levels below 2 overwrite the values restored above
            ' with handbook defaults and reset the source to 1.
            DefaltSetting()
            showHookNum()
        End If


        ' Sets the maximum pitch from the column location; btnOK compares the entered pitch
        ' against it.
        setHoopMinPitch()

        calcTekkinHi()

        ' From here on, the change handlers react to edits.
        g_bShown = True

    End Sub


    Private Sub cmdDefalt_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdDefalt.Click
        DefaltSetting()
    End Sub

    ''' <summary>
    ''' Applies the standard combination row for the current model. It reads the compression columns
    ''' when nColumnCorT is 1 and the tension columns otherwise, then recalculates and marks the
    ''' values as handbook-based. Nothing changes when no row exists.
    ''' </summary>
    Private Sub DefaltSetting()
        Dim dtable As DataTable = Nothing

        Dim intReinForcementArray(3) As Integer
        Dim nCount As Integer
        Dim strTemp As String

        nCount = 0

        Dim strSQL As String = "SELECT * FROM T_StandardCombinationP WHERE CalreLinModel = '" & _
                               Replace(g_strCalreLinModel, "'", "''") & "';"

        getDataTable(dtable, gDefine.m_da, "T_StandardCombinationP", strSQL)
        If dtable.Rows.Count = 0 Then Exit Sub

        booInitflg = True

        '圧縮： 立上筋表記変更2011/11/10

        If gDefine.m_pillar.nColumnCorT = 1 Then   '圧縮
            '配筋主筋の径
            setComboItemText(cmbReinforcementRadius, getDtString(dtable, "ReinforcementCompRadius", 0))
            setComboItemText(cmbReinforcementMaterial, getDtString(dtable, "ReinforcementCompMaterial", 0))
            ' Slots 0 to 2 receive the bar counts read from the NumInside, NumSide and NumCorner
            ' columns, and g_nColumnLoc selects one of them below. Slot 3 is never filled.
            intReinForcementArray(0) = getDtInteger(dtable, "ReinforcementCompNumInside", 0)
            intReinForcementArray(1) = getDtInteger(dtable, "ReinforcementCompNumSide", 0)
            intReinForcementArray(2) = getDtInteger(dtable, "ReinforcementCompNumCorner", 0)
        Else
            setComboItemText(cmbReinforcementRadius, getDtString(dtable, "ReinforcementPullRadius", 0))
            setComboItemText(cmbReinforcementMaterial, getDtString(dtable, "ReinforcementPullMaterial", 0))
            intReinForcementArray(0) = getDtInteger(dtable, "ReinforcementPullNumInside", 0)
            intReinForcementArray(1) = getDtInteger(dtable, "ReinforcementPullNumSide", 0)
            intReinForcementArray(2) = getDtInteger(dtable, "ReinforcementPullNumCorner", 0)
        End If

        ' A total count n gives (n + 4) / 4 bars per side of a square layout. For example, 8 gives
        ' 3 per side, and the sum below turns 3 and 3 back into 8.
        setComboDropDownListText(cmbReinforcementNumberX, ((intReinForcementArray(g_nColumnLoc) + 4) / 4).ToString)
        txtReinforcementNumberY.Text = (intReinForcementArray(g_nColumnLoc) + 4) / 4
        lblReinSum.Text = ((Val(cmbReinforcementNumberX.Text) + Val(txtReinforcementNumberY.Text)) * 2 - 4).ToString

        If gDefine.m_pillar.nColumnCorT = 1 Then   '圧縮

            '帯筋の径
            setComboItemText(cmbHoopRadius, getDtString(dtable, "HoopRadiusComp", 0))
            setComboItemText(cmbHoopMaterial, getDtString(dtable, "HoopMaterialComp", 0))
            setComboItemText(cmbHoopNumberX, getDtString(dtable, "HoopNumberXComp", 0))
            txtHoopNumberY.Text = getDtString(dtable, "HoopNumberYComp", 0)
            txtHoopPitch.Text = getDtString(dtable, "HoopPitchComp", 0)
        Else
            setComboItemText(cmbHoopRadius, getDtString(dtable, "HoopRadiusPull", 0))
            setComboItemText(cmbHoopMaterial, getDtString(dtable, "HoopMaterialPull", 0))
            setComboItemText(cmbHoopNumberX, getDtString(dtable, "HoopNumberXPull", 0))
            txtHoopNumberY.Text = getDtString(dtable, "HoopNumberYPull", 0)
            txtHoopPitch.Text = getDtString(dtable, "HoopPitchPull", 0)
        End If
        txtPillarMinSize.Text = getDtString(dtable, "RCPillarMinimumSize", 0)
        ' The footing beam diameter is read as a number and then matched as text against the combo
        ' entries.
        strTemp = getDtDouble(dtable, "FootingbeamRadius", 0)
        setComboItemText(cmbFootingbeamRadius, strTemp)

        If gDefine.m_pillar.nColumnCorT = 1 Then   '圧縮
            txtPillarSize.Text = getDtDouble(dtable, "RCCompPillarSize", 0).ToString     '柱の大きさ
        Else
            txtPillarSize.Text = getDtDouble(dtable, "RCPullPillarSize", 0).ToString     '柱の大きさ
        End If

        booInitflg = False

        ' Runs after every field is set so the X count list and Pw reflect the new sizes.
        fncCalcRC()

        dispValueText(1)

    End Sub

    '再描画でメイン配筋図更新
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        drawColumn()
    End Sub

    ''' <summary>
    ''' drawColumn returns early while subSetForm is loading, so the plan is drawn on the first
    ''' activation instead, and only then.
    ''' </summary>
    Private Sub frmSelectPillar_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not g_bActive Then
            drawColumn()
            g_bActive = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps Y equal to X so the layout stays square, then updates the total, the hook layout and
    ''' the drawing.
    ''' </summary>
    Private Sub cmbReinforcementNumberX_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReinforcementNumberX.SelectedValueChanged
        If g_bShown Then
            txtReinforcementNumberY.Text = cmbReinforcementNumberX.Text
            lblReinSum.Text = ((Val(cmbReinforcementNumberX.Text) + Val(txtReinforcementNumberY.Text)) * 2 - 4).ToString

            setHookNum(Val(txtReinforcementNumberY.Text))

            drawColumn()
        End If

    End Sub


    Private Sub cmbReinforcementRadius_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReinforcementRadius.SelectedValueChanged
        If g_bShown Then
            drawColumn()
        End If
    End Sub


    ''' <summary>
    ''' A new hoop diameter changes the bar cover, so the X count range and Pw are recalculated
    ''' before redrawing.
    ''' </summary>
    Private Sub cmbHoopRadius_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoopRadius.SelectedValueChanged
        If g_bShown Then
            fncCalcRC()
            drawColumn()
        End If
    End Sub

    ''' <summary>
    ''' Shared by Dc, minimum size and maximum pitch; it recalculates only when checkKeyPRess
    ''' returns True for the key.
    ''' </summary>
    Private Sub txtRCPillarSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPillarSize.KeyPress, txtPillarMinSize.KeyPress, txtHoopMaxPitch.KeyPress
        If checkKeyPRess(e) Then
            fncCalcRC()
            drawColumn()
        End If
    End Sub

    Private Sub txtHoopPitch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHoopPitch.KeyPress
        If checkKeyPRess(e) Then
            fncCalcRC()
        End If
    End Sub

    ''' <summary>
    ''' Derives the hook count per side from the selected layout: none gives 0, four corners gives
    ''' 2, and all bars gives the Y count. The total is (count − 1) × 4, so 3 per side gives 8 and 0
    ''' gives 0. Finally, effectCalc registers the change.
    ''' </summary>
    Private Sub showHookNum()
        Dim nIndex As Integer

        nIndex = cmbHookLoc.SelectedIndex
        Select Case gDefine.m_nHybrid
            Case enmHybrid.CB
                '表示されている記述に対して設定
                Select Case nIndex
                    '"なし"
                    Case 0
                        txtHookNum.Text = "0"
                    '"四隅"
                    Case 1
                        txtHookNum.Text = "2"
                    '"全数"
                    Case 2
                        txtHookNum.Text = txtReinforcementNumberY.Text

                End Select
            Case enmHybrid.RC

                Select Case nIndex
                    '"なし"
                    Case 0
                        txtHookNum.Text = "0"
                    Case 1   '全数
                        txtHookNum.Text = txtReinforcementNumberY.Text
                End Select

        End Select


        Dim nHookNumAll As Integer

        nHookNumAll = Val(txtHookNum.Text)
        '全数のﾌｯｸ数
        txtHookNumAll.Text = (IIf(nHookNumAll = 0, _
                                  0, _
                                  nHookNumAll - 1) * 4).ToString

        effectCalc()

    End Sub

    Private Sub cmbHookLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHookLoc.SelectedIndexChanged
        showHookNum()
    End Sub
    Private Sub showTekkinHi(ByVal bShow As Boolean)
        lblTekkinhi.Visible = bShow
        txtTekkinhi.Visible = bShow
        lblTekkinhi2.Visible = bShow
    End Sub

    ''' <summary>
    ''' For RC only, computes the main bar ratio in percent: bar count times per-bar area, divided
    ''' by (Dc / 10) squared, times 100. Below 0.8 the text turns red. Example: 8 bars of area 3.87
    ''' with Dc 500 give 30.96 / 2500 × 100 ≈ 1.24, shown in black. CB hides the ratio fields.
    ''' </summary>
    Private Sub calcTekkinHi()

        Dim dRebar As Double
        Dim dReinforcementArea As Double
        Dim dSpacing As Double
        Dim dTotalStringStress As Double
        Dim dReinforcementCrossSec As Double
        Select Case gDefine.m_nHybrid
            Case enmHybrid.CB
                showTekkinHi(False)
            Case enmHybrid.RC
                dRebar = (Val(cmbReinforcementNumberX.Text) + Val(txtReinforcementNumberY.Text)) * 2 - 4
                ' A diameter missing from m_htReinCrossSec yields 0 here, because CDbl of Nothing
                ' is 0.
                dReinforcementCrossSec = CDbl(gDefine.m_htReinCrossSec("D" & cmbReinforcementRadius.Text))
                dSpacing = Val(txtPillarSize.Text) / 10
                dReinforcementArea = dRebar * dReinforcementCrossSec
                dTotalStringStress = dReinforcementArea / (dSpacing * dSpacing) * 100
                txtTekkinhi.Text = dTotalStringStress.ToString("0.00")

                If dTotalStringStress < 0.8 Then
                    txtTekkinhi.BackColor = SystemColors.Control
                    txtTekkinhi.ForeColor = Color.Red
                Else
                    txtTekkinhi.ForeColor = Color.Black
                End If

                showTekkinHi(True)
        End Select


    End Sub

    '入力内容変更に対する処理
    Private Sub effectCalc()
        ' Any edit after loading switches the source to own calculation and refreshes the bar
        ' ratio.
        If g_bShown Then
            dispValueText(2)
            calcTekkinHi()
        End If

    End Sub

    Private Sub cmbReinforcementRadius_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReinforcementRadius.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbReinforcementMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReinforcementMaterial.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbReinforcementNumberX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReinforcementNumberX.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbHoopRadius_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoopRadius.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbHoopMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoopMaterial.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbHoopNumberX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoopNumberX.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub txtHoopPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoopPitch.TextChanged
        effectCalc()
    End Sub

    Private Sub txtPillarSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPillarSize.TextChanged, txtPillarMinSize.TextChanged, txtHoopMaxPitch.TextChanged
        effectCalc()
    End Sub

    ''' <summary>
    ''' A new strength may change the stress range of every column. Confirming stores the dialog
    ''' values and recalculates all columns. Declining restores the stored strength, with g_bShown
    ''' briefly False so the reset does not prompt again.
    ''' </summary>
    Private Sub cmbFcValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFcValue.SelectedIndexChanged
        If g_bShown Then
            effectCalc()

            If MsgBox("領域が変更されているかもしれません。" & vbCrLf & _
                      "コンクリート強度を変更して全ての柱を再計算します。" _
                      , MsgBoxStyle.YesNo, "確認") = vbYes Then
                '再計算
                reCalcPillarInfo()
            Else
                g_bShown = False
                cmbFcValue.Text = gDefine.m_Env.dFcValue.ToString
                g_bShown = True
            End If
        End If
    End Sub

    Private Sub lblStressInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStressInfo.Click
        MsgBox("「柱脚部-耐力情報・応力グラフ」タブで応力を入力して下さい。")
    End Sub

    Private Sub grbInfo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grbInfo.Enter

    End Sub

    Private Sub frmSelectPillar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        g_bActive = False

    End Sub

    ''' <summary>
    ''' Independent columns have no handbook example, so the defaults button is disabled for them.
    ''' bMessage is True only when called from a location change.
    ''' </summary>
    Private Sub checkColumnIndependent(Optional ByVal bMessage As Boolean = False)
        '独立柱の場合には自動選択を止める
        If g_nColumnLoc = enmColumnLoc.independent Then
            If bMessage Then
                MsgBox("独立柱は設計ハンドブックに設計例はありません。")
            End If

            cmdDefalt.Enabled = False
        Else
            cmdDefalt.Enabled = True
        End If



    End Sub

    ''' <summary>
    ''' Sets the upper pitch limit that btnOK enforces: 100 for an independent column and 150
    ''' otherwise.
    ''' </summary>
    Private Sub setHoopMinPitch()
        If g_nColumnLoc = enmColumnLoc.independent Then
            txtHoopMaxPitch.Text = "100"
        Else
            txtHoopMaxPitch.Text = "150"
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen location in g_nColumnLoc using the form's encoding, then refreshes the
    ''' defaults button and the pitch limit. It reapplies the handbook defaults unless the RC
    ''' independent column was chosen; that choice is marked as own calculation instead.
    ''' </summary>
    Private Sub cmbColumnLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumnLoc.SelectedIndexChanged
        If g_bShown = False Then Exit Sub

        Select Case gDefine.m_nHybrid
            Case enmHybrid.CB
                g_nColumnLoc = cmbColumnLoc.SelectedIndex
            Case enmHybrid.RC
                '一般柱：桁行
                If cmbColumnLoc.SelectedIndex = 0 Then
                    g_nColumnLoc = enmColumnLoc.[long]
                Else
                    g_nColumnLoc = enmColumnLoc.independentRC
                End If
        End Select

        checkColumnIndependent(True)
        setHoopMinPitch()

        If g_nColumnLoc = enmColumnLoc.independentRC Then
            dispValueText(2) '「独自計算による」
        Else
            DefaltSetting()
        End If


    End Sub

    ''' <summary>
    ''' Has no g_bShown guard: the Y hoop count always follows X, and the matching diagram is shown
    ''' for counts 2 to 6. Any other value leaves the image unchanged.
    ''' </summary>
    Private Sub cmbHoopNumberX_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoopNumberX.SelectedValueChanged
        Dim dValue As Double

        txtHoopNumberY.Text = cmbHoopNumberX.Text
        dValue = Val(cmbHoopNumberX.Text)
        If dValue = 2 Then
            picHoopName.Image = My.Resources.HP2
        ElseIf dValue = 3 Then
            picHoopName.Image = My.Resources.HP3
        ElseIf dValue = 4 Then
            picHoopName.Image = My.Resources.HP4
        ElseIf dValue = 5 Then
            picHoopName.Image = My.Resources.HP5
        ElseIf dValue = 6 Then
            picHoopName.Image = My.Resources.HP6
        End If

    End Sub

    ''' <summary>
    ''' Stores the dialog values, recalculates the stresses of every column in the main form, and
    ''' refreshes its list with row gDefine.m_nLastRow selected. It then reloads this dialog through
    ''' subSetForm so the display matches the new range.
    ''' </summary>
    Private Sub reCalcPillarInfo()

        setDialogValue()
        '再計算
        frmMain.CalculateAllColumnListStress(True)
        '一覧表示
        frmMain.showDGVColumnListFromDBPillarList(-1)
        frmMain.dgvColumnList.Rows(gDefine.m_nLastRow).Selected = True

        '領域の表示
        frmMain.setShowFC()
        '図面に永続反映
        subSetForm(g_frmMain)

    End Sub


End Class
