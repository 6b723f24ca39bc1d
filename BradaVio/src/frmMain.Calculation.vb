' Runs the strength check for foundation columns stored in the Tm_PillarList database and keeps
' the main form's grids, text boxes and drawings in step with the results. CalculateOneColumn is
' the hub. It loads one pillar into m_pillar and fills the shared strength arrays from the
' database. It then runs the stress calculations, writes that pillar's row of the key plan table
' and, when the entry level allows, saves results and refreshes the display.
' CalculateAllColumnListStress repeats this for every pillar to build the key plan, and most UI
' handlers end by calling it again for m_nManagementID so the screen shows the change. The shared
' m_nCalcEntryLevel decides how much of that pipeline runs.
Imports System.Data.OleDb
Imports System.Math

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds row nManagementID of m_strAllStrengthKeyplanNC from the 14 rows already calculated in
    ''' g_sArrOneColumnCalreLinGraphList, so it must run after that array is loaded and calculated.
    ''' Array columns 5 and 6 hold the X and Y values whose maxima are reported. Columns 7 and 8
    ''' hold the matching judgement text, where any "NG" marks a failure.
    ''' </summary>
    Private Sub makeKeyPlanStrengthNC(ByVal nManagementID As Integer)

        ' The first flag turns False only on an NG in column 7, and the second on an NG in column
        ' 7 or 8. So an X failure also forces the Y result to "NG", but a Y failure alone leaves
        ' the X result numeric.
        Dim bFlagAdhesibleStressScore As Boolean = True
        Dim bFlagAdhesibleStressScoreTemp As Boolean = True


        Dim dAdhesibleStressX, dAdhesibleStressY As Double
        Dim dMaxAdhesibleStressX As Double = 0
        Dim dMaxAdhesibleStressY As Double = 0
        Dim nIndex As Integer

        Dim strTitle As String = ""
        Dim strMaxAdhesibleStressScoreX As String = ""
        Dim strMaxAdhesibleStressScoreXtemp As String = ""
        Dim strMaxAdhesibleStressScoreY As String = ""
        Dim strMaxAdhesibleStressScoreYtemp As String = ""

        Dim strPillarName As String
        Dim strArrTitle(20) As String

        ' Starting from Double.MinValue lets the first row considered always win, even when its
        ' values are zero or negative.
        dMaxAdhesibleStressX = Double.MinValue
        dMaxAdhesibleStressY = Double.MinValue
        bFlagAdhesibleStressScore = True
        bFlagAdhesibleStressScoreTemp = True

        Dim strSQL As String = "SELECT [PillarName] FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID.ToString
        strPillarName = execSQLScalar(strSQL)


        ' Labels come from grid column 2, rows 3 to 16, and grid row nIndex+3 matches array row
        ' nIndex. The first seven rows get the X-direction suffix and the last seven the
        ' Y-direction suffix.
        For nIndex = 0 To 13
            strArrTitle(nIndex) = dgvCalreLinGraphList.Item(2, nIndex + 3).Value & "(" & IIf(nIndex < 7, "X方向", "Y方向") & ")"
        Next


        For nIndex = 0 To 13

            ' While m_nShortType is positive, rows whose stress mode is 3 are left out of both the
            ' NG checks and the maxima.
            If ((m_nShortType > 0) And (getStressMode(nIndex + 3) = 3)) Then
            Else

                If g_sArrOneColumnCalreLinGraphList(7, nIndex).IndexOf("NG") >= 0 Then
                    bFlagAdhesibleStressScore = False
                    bFlagAdhesibleStressScoreTemp = False
                End If

                If g_sArrOneColumnCalreLinGraphList(8, nIndex).IndexOf("NG") >= 0 Then
                    bFlagAdhesibleStressScoreTemp = False
                End If

                ' Val reads the leading number of the cell text and gives 0 for empty or
                ' non-numeric text.
                dAdhesibleStressX = Val(g_sArrOneColumnCalreLinGraphList(5, nIndex))
                dAdhesibleStressY = Val(g_sArrOneColumnCalreLinGraphList(6, nIndex))

                ' The strict comparison keeps the earlier row on a tie. If rows 2 and 9 both hold
                ' 1.20, row 2's title and judgement are the ones reported.
                If dMaxAdhesibleStressX < dAdhesibleStressX Then
                    dMaxAdhesibleStressX = dAdhesibleStressX
                    strMaxAdhesibleStressScoreX = strArrTitle(nIndex)
                    strMaxAdhesibleStressScoreXtemp = g_sArrOneColumnCalreLinGraphList(7, nIndex)
                End If

                If dMaxAdhesibleStressY < dAdhesibleStressY Then
                    dMaxAdhesibleStressY = dAdhesibleStressY
                    strMaxAdhesibleStressScoreY = strArrTitle(nIndex)
                    strMaxAdhesibleStressScoreYtemp = g_sArrOneColumnCalreLinGraphList(8, nIndex)
                End If

            End If


        Next


        ' Row layout is 0 pillar name, 1 model, 2 the m_strColumnCorT text for the pillar, then 3
        ' to 5 for the X maximum, its row title and judgement, and 6 to 8 for the same in Y. The
        ' array's first bound must reach nManagementID, which the ReDim in
        ' CalculateAllColumnListStress provides.
        m_strAllStrengthKeyplanNC(nManagementID, 0) = strPillarName
        m_strAllStrengthKeyplanNC(nManagementID, 1) = m_pillar.strCalreLinModel
        m_strAllStrengthKeyplanNC(nManagementID, 2) = m_strColumnCorT(m_pillar.nColumnCorT)

        If bFlagAdhesibleStressScore Then
            ' Formatting with "0.00" and PadLeft(5) turns 1.5 into " 1.50". A value of 12.34 is
            ' already five characters and gets no padding.
            m_strAllStrengthKeyplanNC(nManagementID, 3) = dMaxAdhesibleStressX.ToString("0.00").PadLeft(5)
        Else
            m_strAllStrengthKeyplanNC(nManagementID, 3) = "NG"
        End If

        m_strAllStrengthKeyplanNC(nManagementID, 4) = strMaxAdhesibleStressScoreX
        m_strAllStrengthKeyplanNC(nManagementID, 5) = strMaxAdhesibleStressScoreXtemp
        If bFlagAdhesibleStressScoreTemp Then
            m_strAllStrengthKeyplanNC(nManagementID, 6) = dMaxAdhesibleStressY.ToString("0.00").PadLeft(5)
        Else
            m_strAllStrengthKeyplanNC(nManagementID, 6) = "NG"
        End If
        m_strAllStrengthKeyplanNC(nManagementID, 7) = strMaxAdhesibleStressScoreY
        m_strAllStrengthKeyplanNC(nManagementID, 8) = strMaxAdhesibleStressScoreYtemp

    End Sub

    ''' <summary>
    ''' Recalculates pillar nManagementID and returns True only when the full pipeline ran, which
    ''' needs m_nCalcEntryLevel of at least 3. With bShowImage False it skips every screen update;
    ''' the batch loop in CalculateAllColumnListStress calls it that way.
    ''' </summary>
    Public Function CalculateOneColumn(ByVal nManagementID As Integer, Optional bShowImage As Boolean = True) As Boolean
        '１本の柱の計算＋表示
        'optParameter:画面表示する場合true 

        Dim bReturn As Boolean = True

        ' Every later step reads m_pillar, so it must be loaded first; the master model values
        ' below depend on its strCalreLinModel.
        getPillarfromDBPillarList(nManagementID, m_pillar)

        If bShowImage Then
            showAppNameWithFilename()
            subGraphClear(ginCalreLin, picCalreLinGraph)

            initAnchorCalc()

        End If

        'マスタデータを取得
        getNCModelValueFromMasterList(m_pillar.strCalreLinModel)

        '共用体の取得
        For n = 0 To 3
            ' Copies this pillar's four floor slab entries from the table for all pillars into the
            ' working array the calculations use.
            m_clmFloorSlabInfo(n) = m_typeFloorSlabInfo(nManagementID, n)

        Next

        ' Clearing before loading stops values from the previously calculated pillar carrying over
        ' into this one.
        clearArrayGraphList()

        clearColumnTextBox()

        '==================================================
        '基礎
        '==================================================
        selectDBStrengthArrayByID("Tm_StrengthCaluculationSI", nManagementID, g_sArrOneColumnCalreLinGraphList)

        ' m_nHybrid picks the source of the pillar list. Value 1 reads the same table as the
        ' foundation list and 2 reads the second table; any other value leaves the pillar list as
        ' cleared.
        Select Case m_nHybrid

            Case 1
                selectDBStrengthArrayByID("Tm_StrengthCaluculationSI", nManagementID, g_sArrOneColumnPillarGraphList)

            Case 2
                selectDBStrengthArrayByID("Tm_StrengthCaluculationSI2", nManagementID, g_sArrOneColumnPillarGraphList)

        End Select

        ' Calculates the foundation rows. makeKeyPlanStrengthNC reads those results right after,
        ' so these two calls must stay in this order.
        calcOneColumn_CalreLinStressWithGraph(bShowImage)


        '==================================================
        'キープラン強度表
        '==================================================

        makeKeyPlanStrengthNC(nManagementID)

        '強度結果をDBにアップデート
        If m_nCalcEntryLevel < 3 Then
            ' Below level 3 the pillar, anchor and database steps are all skipped and the function
            ' returns False. The matching End If closes after changeColumnListPillarResultID.
            bReturn = False
        Else

        '==================================================
        '柱＆アンカー
        '==================================================

        If m_pillar.dPillarSize > 0 Then

            ' Pillar stress runs only when dPillarSize is positive, so a pillar without a size
            ' gets foundation results only. The anchor step runs just for hybrid 1.
            If m_nHybrid = 1 Then
                calcOneColumn_PillarAnchor(bShowImage)
            End If

            calcOneColumn_PillarStressWithGraph(nManagementID, bShowImage, False)
            'キープラン強度表

            If bShowImage Then

                Select Case m_nHybrid

                    Case 1
                        ' Hybrid 1 shows the pillar results in the anchor grid, and hybrid 2 shows
                        ' them in the pillar grid.
                        setStrengthArrayToDGV(g_sArrOneColumnPillarGraphList, g_sArrPillarGraphListCol _
                                             , dgvAnchorGraphList, False)

                    Case 2
                        setStrengthArrayToDGV(g_sArrOneColumnPillarGraphList, g_sArrPillarGraphListCol _
                                             , dgvPillarGraphList, False)


                End Select

            End If

        End If

        ' Saves with update codes 5 and then 7, then refreshes this pillar's result in the column
        ' list.
        updateDBPillarByID(nManagementID, 5)
        updateDBPillarByID(nManagementID, 7)
        changeColumnListPillarResultID(nManagementID)
        End If

        If bShowImage Then

            ' Each display step needs a higher entry level. Level 0 shows gamma, 1 adds the
            ' foundation text boxes, and 2 adds the column and base beam text and the pillar
            ' drawing.
            If m_nCalcEntryLevel >= 0 Then
                setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
            End If

            If m_nCalcEntryLevel >= 1 Then
                setCalreLinToTextBox()
            End If

            If m_nCalcEntryLevel >= 2 Then
                setColumnToTextBox()
                setBaseBeamToTextBox()
                drawPillar()
            End If


        End If

        ' Only a full run raises the entry level to 3.
        If bReturn Then
            setCalcEntryLevel(3)
        End If
        Return bReturn

    End Function

    Private Sub showCalreLinImage()

        ' Clearing first drops the old picture before the image for the current base number and NC
        ' type is assigned.
        picCalreLinModel.Image = Nothing

        picCalreLinModel.Image = getCalreLinModelImage(m_pNCModel.nBaseNumber, m_pNCModel.nNCType)

    End Sub

    ''' <summary>
    ''' Shows or hides frmMessage as a progress box centred over this form.
    ''' </summary>
    Private Sub showFrmMessage(ByVal bShow As Boolean, Optional ByVal strMessage As String = "")
        '進行中表示 

        If bShow Then
            frmMessage.StartPosition = FormStartPosition.Manual
            ' The / operator gives Double results, which VB rounds to whole pixels when building
            ' the Point.
            frmMessage.Location = New System.Drawing.Point(Left + Width / 2 - frmMessage.Width / 2, _
                                                            Top + Height / 2 - frmMessage.Height / 2)
            frmMessage.lblMessage.Text = strMessage
            frmMessage.Show(Me)
        Else
            frmMessage.Hide()

        End If

        ' DoEvents lets the box paint before a long calculation loop holds the UI thread.
        DoEvents()
    End Sub

    ''' <summary>
    ''' Recalculates every pillar without display to fill both key plan arrays. If bShowManagementID
    ''' is True, it then recalculates the current pillar with display so the screen again shows that
    ''' pillar.
    ''' </summary>
    Public Sub CalculateAllColumnListStress(Optional ByVal bShowManagementID As Boolean = True)
        'すべてのマスタの柱を強度計算
        Dim nCnt As Integer
        Dim r As Integer

        Dim strSQL As String
        strSQL = "SELECT COUNT(*) FROM [Tm_PillarList]"

        nCnt = Val(execSQLScalar(strSQL))
        ' Both arrays get bounds 0 to nCnt by 0 to 10, so rows 1 to nCnt can be used. The loop
        ' below treats management IDs as running from 1 to the row count.
        ReDim m_strAllStrengthKeyplanNC(nCnt, 10)
        ReDim m_strAllStrengthKeyPlanRC(nCnt, 10)

        ' Forcing level 3 makes each CalculateOneColumn call run the full pipeline, including the
        ' database updates. The level stays at 3 afterwards.
        m_nCalcEntryLevel = 3

        showStatusMessage("計算中...", "gold")
        showFrmMessage(True, "計算中...")

        For r = 1 To nCnt
            CalculateOneColumn(r, False)
        Next

        showFrmMessage(False)
        showStatusMessage("", "control")


        If bShowManagementID = True Then

            CalculateOneColumn(m_nManagementID)
        End If


    End Sub


    ''' <summary>
    ''' Needs entry level 1 or more. It recalculates all pillars first so frmDispKeyPlan reads fresh
    ''' key plan arrays.
    ''' </summary>
    Private Sub DoDispKeyPlan()

        If m_nCalcEntryLevel < 1 Then
            Exit Sub
        End If

        CalculateAllColumnListStress()

        Dim fDispKeyPlan As New frmDispKeyPlan

        fDispKeyPlan.Owner = Me

        fDispKeyPlan.subSetForm()

        fDispKeyPlan.Show()

    End Sub

    Private Sub mnuViewDispKeyPlan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewDispKeyPlan.Click
        DoDispKeyPlan()
    End Sub

    Private Sub doPrint()
        Dim fPrint As New frmPrint
        '計算中表示 
        showStatusMessage("印刷準備中...", "control")
        fPrint.subSetForm(-1)
        showStatusMessage("", "control")
        fPrint.ShowDialog()
        ' Recalculating with display after the print dialog closes puts the current pillar's
        ' results back on screen.
        CalculateOneColumn(m_nManagementID)

    End Sub

    Private Sub tsbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrint.Click
        doPrint()
    End Sub


    ''' <summary>
    ''' Handles an edit in the foundation grid. It rounds the value to two decimals and recalculates
    ''' only when the value differs from the stored array.
    ''' </summary>
    Private Sub dgvCalreLinGraphList_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCalreLinGraphList.CellValidated
        Dim c As Integer
        Dim r As Integer
        getSelectedCell(dgvCalreLinGraphList, c, r)

        If dgvCalreLinGraphList(c, r).ReadOnly Then
            Exit Sub
        End If

        Dim strValidatedText As String = dgvCalreLinGraphList(c, r).Value


        If strValidatedText = "" Then
            Exit Sub

        End If

        dgvCalreLinGraphList(c, r).Value = Val(strValidatedText).ToString("0.00")

        ' Grid cell (c, r) matches array element (c-3, r-3), so grid cell (8, 5) compares with
        ' array (5, 2). Comparing the rounded text avoids a recalculation when the same number is
        ' typed again.
        If dgvCalreLinGraphList(c, r).Value = g_sArrOneColumnCalreLinGraphList(c - 3, r - 3) Then
            Exit Sub

        End If

        UpdateSIwithSupport(dgvCalreLinGraphList, 1)

        ' With hybrid 2 the value is copied into the same cell of the pillar grid, and that grid
        ' is recalculated as well.
        If m_nHybrid = 2 Then
            dgvPillarGraphList(c, r).Value = Val(strValidatedText).ToString("0.00")
            UpdateSIwithSupport(dgvPillarGraphList, 2)

        End If

        ' Saves with code 7 and refreshes the column list only once the list has been initialised.
        If m_bInitdgvList Then
            updateDBPillarByID(m_nManagementID, 7)

            showDGVColumnListFromDBPillarList(m_nLastRow)

        End If


    End Sub

    Private Sub dgvColumnList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColumnList.CellClick
        ' Commits any open in-place editor first, so its text reaches the grid before the
        ' selection changes.
        checkColumnListEditting()

        '前回表示した位置と
        If m_nLastRow = e.RowIndex Then
            If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                'シフトキー押してクリック
                dgvColumnListDoubleClicked()

            End If
        Else
            showStatusMessage("", "control")
            If dgvColumnList.RowCount > 1 Then
                showColumnList(e.RowIndex)
            End If

        End If


    End Sub


    ''' <summary>
    ''' Follows the same flow as the foundation grid handler but acts only on the pillar grid, with
    ''' no copy to another grid and no database save.
    ''' </summary>
    Private Sub dgvPillarGraphList_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPillarGraphList.CellValidated

        Dim c As Integer
        Dim r As Integer
        getSelectedCell(dgvPillarGraphList, c, r)
        If dgvPillarGraphList(c, r).ReadOnly Then
            Exit Sub
        End If
        Dim strValidatedText As String = dgvPillarGraphList(c, r).Value

        If strValidatedText = "" Then
            Exit Sub

        End If
        dgvPillarGraphList(c, r).Value = Val(strValidatedText).ToString("0.00")


        If dgvPillarGraphList(c, r).Value = g_sArrOneColumnPillarGraphList(c - 3, r - 3) Then
            Exit Sub

        End If

        UpdateSIwithSupport(dgvPillarGraphList, 2)

    End Sub

    Private Sub picCalreLinGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCalreLinGraph.Resize

        ' m_bShowForm skips resize events raised while the form is still being built.
        If Not m_bShowForm Then
            Exit Sub
        End If

        ginCalreLin.SelectInCommand(picCalreLinGraph, 8)

    End Sub


    Private Sub rdoDirectX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles rdoDirectX.CheckedChanged, rdoPillarDirectX.CheckedChanged

        If Not m_bShowForm Then
            Exit Sub
        End If

        CalculateOneColumn(m_nManagementID)

    End Sub

    Private Sub rdoDirectY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles rdoDirectY.CheckedChanged, rdoPillarDirectY.CheckedChanged

        If Not m_bShowForm Then
            Exit Sub
        End If

        CalculateOneColumn(m_nManagementID)


    End Sub

    ''' <summary>
    ''' Greys or whitens cells in a grid according to the support options. nColor runs 3 to 9 in the
    ''' first block and 10 to 16 in the second; for example nclm 1 with nRow 4 gives 13. In each
    ''' block, offsets 1 and 2 are never repainted, offset 3 follows symmetry, 4 and 5 the
    ''' short-term flag, and 6 and 7 the ultimate flag.
    ''' </summary>
    Private Sub setCalcSupportColor(ByVal objDGV As DataGridView, ByVal nDGV As Integer)
        Dim nColor As Integer
        Dim nclm As Integer
        Dim nRow As Integer

        'サポート色修正
        For nclm = 0 To 1
            For nRow = 1 To 7
                nColor = 2 + nRow + (nclm * 7)

                ' Only nStrMode 3, 4 and 6 are painted; the other values fall through the Select.
                ' nDGV 3 makes every painted cell grey.
                For nStrMode = 3 To 15
                    Select Case nStrMode

                        Case 3, 4, 6
                            Select Case nRow
                                Case 3
                                    If m_Env.bSymmetry Or nDGV = 3 Then
                                        subPaintGray1(objDGV, nStrMode, nColor)
                                    Else
                                        subPaintWhite(objDGV, nStrMode, nColor)

                                    End If

                                Case 4, 5
                                    If m_Env.gbooShortCalucFlag Or nDGV = 3 Then
                                        subPaintGray1(objDGV, nStrMode, nColor)
                                    Else
                                        subPaintWhite(objDGV, nStrMode, nColor)

                                    End If

                                Case 6, 7
                                    If m_Env.gbooUltimateCalucFlag Or nDGV = 3 Then
                                        subPaintGray1(objDGV, nStrMode, nColor)
                                    Else
                                        subPaintWhite(objDGV, nStrMode, nColor)

                                    End If

                            End Select

                    End Select

                Next

            Next
        Next


    End Sub

    Private Sub doCalcSupport()
        ' Colours are set before UpdateSIwithSupport recalculates each grid. The pillar grid is
        ' handled only with hybrid 2.
        setCalcSupportColor(dgvCalreLinGraphList, 1)
        UpdateSIwithSupport(dgvCalreLinGraphList, 1)

        If m_nHybrid = 2 Then
            setCalcSupportColor(dgvPillarGraphList, 2)
            UpdateSIwithSupport(dgvPillarGraphList, 2)
        End If

    End Sub

    Private Sub chkSymmetriy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSymmetriy.CheckedChanged
        ' bShown stops these handlers from running while the checkbox gets its value during form
        ' loading. Afterwards the option is stored in m_Env and the support colours and values are
        ' recomputed.
        If Not bShown Then
            Exit Sub

        End If
        m_Env.bSymmetry = chkSymmetriy.Checked

        doCalcSupport()
    End Sub

    Private Sub chkCalcShortSupport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalcShortSupport.CheckedChanged
        If Not bShown Then
            Exit Sub

        End If

        ' Stores the short-term support option that controls offsets 4 and 5 in
        ' setCalcSupportColor.
        m_Env.gbooShortCalucFlag = chkCalcShortSupport.Checked

        doCalcSupport()
    End Sub

    Private Sub chkCalcFinalSupport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalcFinalSupport.CheckedChanged
        If Not bShown Then
            Exit Sub

        End If

        ' Stores the ultimate support option that controls offsets 6 and 7 in setCalcSupportColor.
        m_Env.gbooUltimateCalucFlag = chkCalcFinalSupport.Checked

        doCalcSupport()
    End Sub


    Private Sub txtUltimate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUltimate.KeyDown
        ' Enter commits the value. The text is normalised to one decimal, so "12" becomes "12.0",
        ' stored in m_strUltimate, and the pillar is recalculated.
        If e.KeyCode = Keys.Enter Then

            m_strUltimate = Val(txtUltimate.Text).ToString("0.0")
            txtUltimate.Text = m_strUltimate

            CalculateOneColumn(m_nManagementID)

        End If

    End Sub

    Private Sub txtUltimate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltimate.KeyPress
        ' Marking Enter and Escape as handled keeps the text box from processing them as typed
        ' characters.
        If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True

        End If
    End Sub

    Private Sub txtUltimate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUltimate.TextChanged

    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        doPrint()
    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Draws 1-based row numbers in the row header, right-aligned and vertically centred, with 4
    ''' pixels kept free on the right.
    ''' </summary>
    Private Sub dgvColumnList_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvColumnList.RowPostPaint
        '行ヘッダーの描画先の領域を決定
        Dim indexRect As New Rectangle( _
            e.RowBounds.Location.X, _
            e.RowBounds.Location.Y, _
            dgvColumnList.RowHeadersWidth - 4, _
            dgvColumnList.Rows(e.RowIndex).Height)
        '行ヘッダーに行番号を描画
        TextRenderer.DrawText(e.Graphics, _
            (e.RowIndex + 1).ToString(), _
            dgvColumnList.RowHeadersDefaultCellStyle.Font, _
            indexRect, _
            dgvColumnList.RowHeadersDefaultCellStyle.ForeColor, _
            TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)

    End Sub

    Private Sub picAnchor01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAnchor01.Click
        Dim fImage As New frmImage

        fImage.Text = "立上り筋毎の付着長さ"
        fImage.picAnchor.Image = picAnchor01.Image
        fImage.ShowDialog()

    End Sub


    Private Sub picAnchor02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAnchor02.Click

        Dim fImage As New frmImage

        fImage.Text = "スタラップ形状の補強筋による効果"
        fImage.picAnchor.Image = picAnchor02.Image

        ' This assignment comes last, so the dialog shows the anchor04 resource.
        fImage.picAnchor.Image = My.Resources.anchor04

        fImage.ShowDialog()
    End Sub


    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        redrawPage()

    End Sub

    Private Sub btnRecalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalreLinRecalc.Click, btnPillarRecalc.Click

        CalculateOneColumn(m_nManagementID)
    End Sub

    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub btnEnvironment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvironment.Click

        Dim fEnvironment As New frmEnvironment

        fEnvironment.subSetForm()

        fEnvironment.ShowDialog()

        ' Continues only when the environment dialog sets m_bResult. It then refreshes the gamma
        ' and FC display, saves with code 6, and recalculates only above entry level 2.
        If Not fEnvironment.m_bResult Then
            Exit Sub
        End If

        setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)
        updateDBPillarByID(m_nManagementID, 6)
        setShowFC()
        If m_nCalcEntryLevel > 2 Then
            CalculateOneColumn(m_nManagementID)
        End If

    End Sub


    Private Sub picPillarPlan_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPillarPlan.Paint
        ' The drawing flag skips a repaint while the same drawing is still in progress, which
        ' avoids re-entering it.
        If m_bPillarDrawing Then
            Exit Sub
        End If
        drawPillar()

    End Sub

    Private Sub picCalreLinGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCalreLinGraph.Paint
        If m_bCalreLinGraphDrawing Then
            Exit Sub
        End If

        ginCalreLin.Redraw(picCalreLinGraph)

    End Sub

    ''' <summary>
    ''' Lets other code ask for both redraws, with the same in-progress guards as the Paint
    ''' handlers.
    ''' </summary>
    Public Sub raisePaint()
        If Not m_bPillarDrawing Then
            drawPillar()
        End If

        If Not m_bCalreLinGraphDrawing Then
            ginCalreLin.Redraw(picCalreLinGraph)
        End If
    End Sub


    Private Sub dgvColumnList_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)


    End Sub


    Private Sub dgvColumnList_Enter(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub btnShowSendanExpAnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowSendanExpAnc.Click
        Dim strFile As String = "せん断耐力説明.pdf"
        ' Process.Start with a bare file name opens the file with its associated application,
        ' resolving the name against the current working directory.
        System.Diagnostics.Process.Start(strFile)

    End Sub

    Private Sub btnShowCalcFlow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowCalcFlow.Click
        Dim strFile As String = "定着計算フロー.pdf"
        System.Diagnostics.Process.Start(strFile)
    End Sub

    Private Sub btnShowMageExpRc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowMageExpRc.Click
        Dim strFile As String = "曲げ耐力説明.pdf"
        System.Diagnostics.Process.Start(strFile)
    End Sub

    Private Sub btnShowSendanExpRc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowSendanExpRc.Click
        Dim strFile As String = "せん断耐力説明.pdf"
        System.Diagnostics.Process.Start(strFile)

    End Sub

    ''' <summary>
    ''' Writes six Integer values in binary to m_strLicpath: three random fillers with different
    ''' ranges, alternating with three scaled constants. FreeFile supplies an unused file number.
    ''' </summary>
    Private Sub btnLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicence.Click
        Dim Lic_Year As Integer = 2013
        Dim Lic_Month As Integer = 2
        Dim Lic_Day As Integer = 29
        Dim nReturn As Integer
        Dim fWrite As Integer


        fWrite = FreeFile()
        FileOpen(fWrite, m_strLicpath, OpenMode.Binary, OpenAccess.Write)

        nReturn = Int(Rnd() * 123)
        FilePut(fWrite, nReturn)

        FilePut(fWrite, Lic_Year * 35)
        nReturn = Int(Rnd() * 543)
        FilePut(fWrite, nReturn)
        FilePut(fWrite, Lic_Month * 69)
        nReturn = Int(Rnd() * 876)
        FilePut(fWrite, nReturn)
        FilePut(fWrite, Lic_Day * 8)

        FileClose(fWrite)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        clearColumnTextBox()

    End Sub


    Private Function isExistManagementID(ByVal nManagementID As Integer) As Boolean
        'masterに存在する場合:true
        Dim bReturn As Boolean = False
        Dim strSQL As String
        Dim nCnt As Double

        strSQL = "SELECT COUNT(*) FROM [Tm_PillarList]" _
                & " WHERE [ManagementID] = " & nManagementID.ToString()

        ' COUNT is read through Val, so an empty result counts as zero and the function returns
        ' False.
        nCnt = Val(execSQLScalar(strSQL))
        If nCnt > 0 Then
            bReturn = True

        End If

        Return bReturn
    End Function

    Private Function isExistGroup(ByVal strGroup As String) As Boolean
        'masterに存在する場合:true
        Dim bReturn As Boolean = False
        Dim strSQL As String
        Dim nCnt As Double

        ' Single quotes in the group text are doubled so it stays inside one SQL string literal.
        strSQL = "SELECT COUNT(*) FROM [Tm_PillarList]" _
                & " WHERE [ColumnGroup] = '" & Replace(strGroup, "'", "''") & "'"

        nCnt = Val(execSQLScalar(strSQL))
        If nCnt > 0 Then
            bReturn = True

        End If

        Return bReturn
    End Function

    Private Function getCalreLinModelbyGroup(ByVal strGroup As String) As String

        Dim strReturn As String
        Dim strSQL As String

        strSQL = "SELECT [CalreLinModel] FROM [Tm_PillarList]" _
                & " WHERE [ColumnGroup] = '" & Replace(strGroup, "'", "''") & "'"
        ' Returns whatever execSQLScalar gives for the query; the same lookup pattern is used by
        ' the other by-group functions below.
        strReturn = execSQLScalar(strSQL)

        Return strReturn
    End Function

    Private Function getCalreLinModelbyID(ByVal nManagementID As String) As String

        Dim strReturn As String
        Dim strSQL As String

        ' The ID arrives as a String, and Val turns non-numeric text into 0 before it goes into
        ' the query.
        strSQL = "SELECT [CalreLinModel] FROM [Tm_PillarList]" _
                & " WHERE [ManagementID] = " & Val(nManagementID).ToString()

        strReturn = execSQLScalar(strSQL)

        Return strReturn
    End Function


    Private Function getManagementIDbyGroup(ByVal strGroup As String) As String

        Dim strReturn As String
        Dim strSQL As String

        strSQL = "SELECT [ManagementID] FROM [Tm_PillarList]" _
                & " WHERE [ColumnGroup] = '" & Replace(strGroup, "'", "''") & "'"
        strReturn = execSQLScalar(strSQL)

        Return strReturn
    End Function

    Private Function getColumnLocbyGroup(ByVal strGroup As String) As String

        Dim strReturn As String
        Dim strSQL As String

        strSQL = "SELECT [ColumnLoc] FROM [Tm_PillarList]" _
                & " WHERE [ColumnGroup] = '" & Replace(strGroup, "'", "''") & "'"
        strReturn = execSQLScalar(strSQL)

        Return strReturn
    End Function

    Private Function getColumnLocbyID(ByVal nManagementID As String) As String

        Dim strReturn As String
        Dim strSQL As String

        strSQL = "SELECT [ColumnLoc] FROM [Tm_PillarList]" _
                & " WHERE [ManagementID] = " & Val(nManagementID).ToString()

        strReturn = execSQLScalar(strSQL)

        Return strReturn
    End Function


    ''' <summary>
    ''' Commits whichever in-place editor is open into the grid cell at g_nRowNow, g_nClmNow, then
    ''' hides the editors.
    ''' </summary>
    Private Sub checkColumnListEditting()

        If g_bTxtColumnEditing Then

            dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = txtColumnInfo.Text

            txtColumnInfo.Visible = False

        End If

        If g_bCmbColumnEditing Then

            ' Column 8 edits the location and column 12 edits the group. The list is always
            ' redrawn after a location change, but after a group change only when
            ' changeColumnGroup returns True.
            If g_nClm = 8 Then
                dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = cmbColumnLoc.Text


                changeColumnLoc(cmbColumnLoc.Text)

                showColumnList(m_nLastRow)

            End If

            If g_nClm = 12 Then
                dgvColumnList.Rows(g_nRowNow).Cells(g_nClmNow).Value = cmbColumnGroup.Text

                If changeColumnGroup(cmbColumnGroup.Text) Then
                    showColumnList(m_nLastRow)
                End If

            End If

            cmbColumnLoc.Visible = False
            cmbColumnGroup.Visible = False

        End If

        ' Both editing flags are cleared even when nothing was being edited.
        g_bTxtColumnEditing = False
        g_bCmbColumnEditing = False


    End Sub


    ''' <summary>
    ''' Resets every field to empty or zero, except nCaseHandbook, which starts at 1.
    ''' </summary>
    Private Sub initPillar(ByRef pPillar As pTypePillar)

        pPillar.strXMark = ""
        pPillar.strYMark = ""
        pPillar.strXMarkName = ""
        pPillar.strYMarkName = ""
        pPillar.strColumnMark = ""
        pPillar.strRemarks = ""
        pPillar.strPillarModel = ""
        pPillar.strPillarMaterial = ""
        pPillar.strCalreLinModel = ""
        pPillar.strNCType = ""
        pPillar.dNCClmSize = 0
        pPillar.strNCSize = ""

        pPillar.nColumnLoc = 0

        pPillar.dPillarSize = 0
        pPillar.dPillarMinimumSize = 0
        pPillar.nHookNum = 0
        pPillar.nHookNumAll = 0
        pPillar.strReinforcementRadius = ""
        pPillar.strReinforcementMaterial = ""
        pPillar.nReinMainNumX = 0
        pPillar.nReinMainNumY = 0
        pPillar.strHoopRadius = ""

        pPillar.strHoopMaterial = ""
        pPillar.nHoopNumberX = 0
        pPillar.nHoopNumberY = 0
        pPillar.strHoopPitch = ""
        pPillar.nCaseHandbook = 1

        pPillar.nCaseHandbookBase = 0
        pPillar.nBaseStirDiameter = 0
        pPillar.strBaseStirMaterial = ""
        pPillar.nBaseStirNum = 0
        pPillar.nBaseStirPitch = 0
        pPillar.nFootingbeamRadius = 0
        pPillar.strFootingbeamMaterial = ""
        pPillar.nFootingbeamNum = 0
        pPillar.dValidBaseBeamNum = 0
        pPillar.dStirStrength = 0
        pPillar.dAnchorStress = 0
        pPillar.dStressSum = 0

        pPillar.nColumnCorT = 0
        pPillar.strColumnGroup = ""
        pPillar.dPermitAdhesibleStressShort = 0
        pPillar.dPermitAdhesibleStressFinal = 0
        pPillar.nStirEffectNum = 0
        pPillar.nStirValidAllNum = 0

    End Sub

    ''' <summary>
    ''' Copies only the geometry and reinforcement fields from pPillar into m_pillar. Marks, names,
    ''' remarks, models, NC fields, nColumnCorT, strColumnGroup and the computed stress fields keep
    ''' their current values, and pPillar itself is not changed.
    ''' </summary>
    Private Sub setGroupPillar(ByRef pPillar As pTypePillar)

        m_pillar.nColumnLoc = pPillar.nColumnLoc
        m_pillar.dPillarSize = pPillar.dPillarSize
        m_pillar.dPillarMinimumSize = pPillar.dPillarMinimumSize
        m_pillar.nHookNum = pPillar.nHookNum

        m_pillar.nHookNumAll = pPillar.nHookNumAll

        m_pillar.strReinforcementRadius = pPillar.strReinforcementRadius
        m_pillar.strReinforcementMaterial = pPillar.strReinforcementMaterial
        m_pillar.nReinMainNumX = pPillar.nReinMainNumX
        m_pillar.nReinMainNumY = pPillar.nReinMainNumY
        m_pillar.strHoopRadius = pPillar.strHoopRadius

        m_pillar.strHoopMaterial = pPillar.strHoopMaterial
        m_pillar.nHoopNumberX = pPillar.nHoopNumberX
        m_pillar.nHoopNumberY = pPillar.nHoopNumberY
        m_pillar.strHoopPitch = pPillar.strHoopPitch
        m_pillar.nCaseHandbook = pPillar.nCaseHandbook

        m_pillar.nBaseStirDiameter = pPillar.nBaseStirDiameter
        m_pillar.strBaseStirMaterial = pPillar.strBaseStirMaterial
        m_pillar.nBaseStirNum = pPillar.nBaseStirNum
        m_pillar.nBaseStirPitch = pPillar.nBaseStirPitch
        m_pillar.nFootingbeamRadius = pPillar.nFootingbeamRadius

        m_pillar.strFootingbeamMaterial = pPillar.strFootingbeamMaterial
        m_pillar.nFootingbeamNum = pPillar.nFootingbeamNum

        m_pillar.nCaseHandbookBase = pPillar.nCaseHandbookBase


    End Sub
End Class
