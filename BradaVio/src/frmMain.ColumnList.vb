' Loads one pillar record from the Tm_PillarList table, draws its plan, runs the anchor judgement
' over the stress rows, and keeps the column list grid in step with the model, pillar and base
' beam dialogs. The code shares state through gDefine (m_pillar, m_nManagementID, m_nHybrid and
' the result strings) and through gCommon.m_nCalcEntryLevel, which decides whether drawing and
' checking may run. Each dialog handler follows the same order: the dialog returns, the form is
' marked dirty, the database is written by ID or by column group, the entry level is set, the
' column is recalculated, and then the grid row and text boxes are refreshed. Double-clicking a
' cell places a combo box or text box over that cell, using the shared g_nRow and g_nClm indexes.
Imports System.Math
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills pPillar from the first row whose ManagementID matches. If no row matches, pPillar and
    ''' m_Env are left exactly as the caller passed them, because initPillar runs only when a row
    ''' was found.
    ''' </summary>
    Private Sub getPillarfromDBPillarList(ByVal nManagementID As Long, ByRef pPillar As gDefine.pTypePillar)
        Dim objDataTable As DataTable
        Dim strSQL As String
        strSQL = "SELECT * FROM [Tm_PillarList] " _
               & "WHERE ManagementID = " & nManagementID & " ;"
        objDataTable = Nothing
        getDataTable(objDataTable, m_da, _
                    "t_PillarList", strSQL)
        If objDataTable.Rows.Count <= 0 Then
        Else
            ' initPillar resets the structure first, so any field not read below keeps its
            ' initPillar default. When RCPillarSize is not positive, that includes every
            ' reinforcement field.
            initPillar(pPillar)
            pPillar.strXMark = gCommon.getDtString(objDataTable, "XMark", 0)
            pPillar.strYMark = gCommon.getDtString(objDataTable, "YMark", 0)

            pPillar.strXMarkName = gCommon.getKeyPlanLabel("X", pPillar.strXMark)
            pPillar.strYMarkName = gCommon.getKeyPlanLabel("Y", pPillar.strYMark)

            pPillar.strColumnMark = gCommon.getDtString(objDataTable, "PillarName", 0)
            pPillar.strRemarks = gCommon.getDtString(objDataTable, "Remarks", 0)
            pPillar.strPillarModel = gCommon.getDtString(objDataTable, "PillarModel", 0)
            pPillar.strPillarMaterial = gCommon.getDtString(objDataTable, "PillarMaterial", 0)
            pPillar.strCalreLinModel = gCommon.getDtString(objDataTable, "CalreLinModel", 0)
            ' Derives the model-dependent values from the model name just read, so that call must
            ' come after strCalreLinModel is set.
            setCalreLinModelValue(pPillar.strCalreLinModel, pPillar)

            pPillar.dPillarSize = gCommon.getDtDouble(objDataTable, "RCPillarSize", 0)
            ' A non-positive size means there is no RC pillar, and the whole reinforcement block
            ' is skipped.
            If pPillar.dPillarSize > 0.0 Then

                Dim strColumnLoc As String = getDtString(objDataTable, "ColumnLoc", 0)
                ' The index depends on the hybrid mode. In mode 1 each of the four labels maps to
                ' its own index. In mode 2 the first three labels all map to 2 and the fourth maps
                ' to 3. A label that matches none of them, or any other hybrid value, leaves the
                ' initPillar default.
                Select Case gDefine.m_nHybrid
                    Case 1
                        Select Case strColumnLoc
                            Case gDefine.m_strColumnLoc(0)
                                pPillar.nColumnLoc = 0
                            Case gDefine.m_strColumnLoc(1)
                                pPillar.nColumnLoc = 1
                            Case gDefine.m_strColumnLoc(2)
                                pPillar.nColumnLoc = 2
                            Case gDefine.m_strColumnLoc(3)
                                pPillar.nColumnLoc = 3
                        End Select

                    Case 2
                        Select Case strColumnLoc
                            Case gDefine.m_strColumnLoc(0)
                                pPillar.nColumnLoc = 2
                            Case gDefine.m_strColumnLoc(1)
                                pPillar.nColumnLoc = 2
                            Case gDefine.m_strColumnLoc(2)
                                pPillar.nColumnLoc = 2
                            Case gDefine.m_strColumnLoc(3)
                                pPillar.nColumnLoc = 3
                        End Select
                End Select

                pPillar.dPillarMinimumSize = gCommon.getDtDouble(objDataTable, "RCPillarMinimumSize", 0)

                ' Val reads only a leading number, so a blank or non-numeric HookNum gives 0.
                pPillar.nHookNum = Val(gCommon.getDtString(objDataTable, "HookNum", 0))
                ' Total hooks: 0 gives 0, 1 gives 4, and otherwise 4n − 4. For example, HookNum 3
                ' gives 3 × 4 − 4 = 8.
                If pPillar.nHookNum = 0 Then
                    pPillar.nHookNumAll = 0
                ElseIf pPillar.nHookNum = 1 Then
                    pPillar.nHookNumAll = 4
                Else
                    pPillar.nHookNumAll = pPillar.nHookNum * 4 - 4
                End If

                pPillar.strReinforcementRadius = gCommon.getDtString(objDataTable, "ReinforcementRadius", 0)

                pPillar.strReinforcementMaterial = gCommon.getDtString(objDataTable, "ReinforcementMaterial", 0)

                pPillar.nReinMainNumX = gCommon.getDtInteger(objDataTable, "ReinforcementNumberX", 0)
                pPillar.nReinMainNumY = gCommon.getDtInteger(objDataTable, "ReinforcementNumberY", 0)

                pPillar.strHoopRadius = gCommon.getDtString(objDataTable, "HoopRadius", 0)
                pPillar.strHoopMaterial = gCommon.getDtString(objDataTable, "HoopMaterial", 0)

                pPillar.nHoopNumberX = gCommon.getDtInteger(objDataTable, "HoopNumberX", 0)
                pPillar.nHoopNumberY = gCommon.getDtInteger(objDataTable, "HoopNumberY", 0)

                pPillar.strHoopPitch = gCommon.getDtString(objDataTable, "HoopPitch", 0)

                pPillar.nCaseHandbook = gCommon.getDtInteger(objDataTable, "caseHandbook", 0)
                pPillar.nCaseHandbookBase = gCommon.getDtInteger(objDataTable, "caseHandbookBase", 0)

                pPillar.nBaseStirDiameter = gCommon.getDtString(objDataTable, "BaseStirDiameter", 0)
                pPillar.strBaseStirMaterial = gCommon.getDtString(objDataTable, "BaseStirMaterial", 0)
                pPillar.nBaseStirNum = gCommon.getDtString(objDataTable, "BaseStirNum", 0)
                pPillar.nBaseStirPitch = gCommon.getDtString(objDataTable, "BaseStirPitch", 0)

                pPillar.nFootingbeamRadius = gCommon.getDtInteger(objDataTable, "FootingbeamRadius", 0)
                pPillar.strFootingbeamMaterial = gCommon.getDtString(objDataTable, "FootingbeamMaterial", 0)
                pPillar.nFootingbeamNum = gCommon.getDtInteger(objDataTable, "FootingbeamNum", 0)
            End If

            ' The column group and gamma coefficients are read whatever the pillar size is.
            pPillar.strColumnGroup = gCommon.getDtString(objDataTable, "ColumnGroup", 0)

            ' The gamma values go into the form's m_Env, not into pPillar, so loading a pillar
            ' also replaces the environment values that setShowGamma then displays.
            m_Env.dGammaCoefficientX = gCommon.getDtDouble(objDataTable, "GammaCoefficientX", 0)
            m_Env.dGammaCoefficientY = gCommon.getDtDouble(objDataTable, "GammaCoefficientY", 0)
            setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)

        End If

    End Sub

    ''' <summary>
    ''' Draws only when the entry level is at least 2 and the current pillar has a positive size.
    ''' Otherwise the plan picture is left as it was.
    ''' </summary>
    Private Sub drawPillar()
        If gCommon.m_nCalcEntryLevel < 2 Then
            Return
        End If
        If gDefine.m_pillar.dPillarSize <= 0 Then
            ' draw nothing
        Else
            Dim dPedestalThickness As Double
            Dim dFoundationThickness As Double
            Dim dD_xy As Double
            Dim dd1_xy As Double
            Dim dd2_xy As Double
            Dim dBoltSize As Double
            Dim dHoopRadius As Double
            Dim dFoundationpillarRadius As Double
            Dim dReinPillarRadius As Double
            Dim nMainBarNum As Integer
            Dim dCoverTopOfFootingbeam As Double
            ' The drawing flag is raised for the duration of the clear, draw and MoveHome steps,
            ' and lowered at the end.
            gDefine.m_bPillarDrawing = True
            'clear plan
            gCommon.imageClear(ginPlan, picPillarPlan)

            dD_xy = Valdbl(gDefine.m_pNCModel.strDValue)
            dd1_xy = Valdbl(gDefine.m_pNCModel.strd1Value)
            dd2_xy = Valdbl(gDefine.m_pNCModel.strd2Value)
            dBoltSize = Valdbl(gDefine.m_pNCModel.strNCBoltSize)

            dReinPillarRadius = Valdbl(gDefine.m_pillar.strReinforcementRadius)
            dHoopRadius = Valdbl(gDefine.m_pillar.strHoopRadius)
            ' Only the X-direction main bar count is passed to the plan drawing.
            nMainBarNum = gDefine.m_pillar.nReinMainNumX

            dCoverTopOfFootingbeam = gDefine.m_pNCModel.dCoverConcrete

            ' The factor is 3 for hoop sizes up to 16 and 4 above that. For example, a hoop of 13
            ' gives 3 × 13 / 2 = 19.5, and a hoop of 19 gives 4 × 19 / 2 = 38.
            dPedestalThickness = IIf(dHoopRadius <= 16, 3, 4) * dHoopRadius / 2
            ' With t = 19.5 and a main bar of 22: t − (19.5 − 11) / √2 = 19.5 − 6.01 ≈ 13.49.
            dFoundationpillarRadius = dPedestalThickness - (dPedestalThickness - dReinPillarRadius / 2) / Sqrt(2)
            ' Continuing the example with a cover of 40: 40 + 13 + 13.49 = 66.49.
            dFoundationThickness = dCoverTopOfFootingbeam + dHoopRadius + dFoundationpillarRadius

            'draw

            gCommon.drawPillarPlan(ginPlan, gDefine.m_pillar.dPillarSize, _
                                        dD_xy, dd1_xy, dd2_xy, dBoltSize, _
                                        dReinPillarRadius, nMainBarNum, dFoundationThickness, dHoopRadius, dPedestalThickness, dCoverTopOfFootingbeam)

            ' Resets the plan view after drawing, so the new plan is shown from its home position.
            gCommon.MoveHome(ginPlan, picPillarPlan)
            gDefine.m_bPillarDrawing = False
        End If

    End Sub

    ''' <summary>
    ''' Maps grid rows to stress modes. Rows 6, 7, 13 and 14 give 2; rows 8, 9, 15 and 16 give 3;
    ''' every other row, including 3–5 and 10–12, gives −1. Only rows with a positive mode are
    ''' calculated or reset by the anchor check.
    ''' </summary>
    Private Function getStressMode(ByVal nRow As Integer) As Integer
        Dim nStressMode As Integer = -1
        Select Case nRow
            Case 3, 4, 5, 10, 11, 12
                nStressMode = -1
            Case 6, 7, 13, 14
                nStressMode = 2
            Case 8, 9, 15, 16
                nStressMode = 3

        End Select
        Return nStressMode
    End Function

    ''' <summary>
    ''' Writes a judgement cell. Only the exact text "NG" is shown in red; anything else, including
    ''' "-", is shown in black.
    ''' </summary>
    Private Sub setdgvCalreLinGraphList(ByVal nClm As Integer, ByVal nRow As Integer, ByVal strValue As String)

        dgvCalreLinGraphList(nClm, nRow).Value = strValue

        If strValue = "NG" Then
            dgvCalreLinGraphList(nClm, nRow).Style.ForeColor = Color.Red
        Else
            dgvCalreLinGraphList(nClm, nRow).Style.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Sets m_strListRCAnchorResult to "OK" or "NG" from the anchor judgement of each stress row.
    ''' The result is cleared first, so returning early below entry level 3 leaves it empty.
    ''' </summary>
    Public Sub calcOneColumn_PillarAnchor(Optional ByVal bShowImage As Boolean = True)

        gDefine.m_strListRCAnchorResult = ""

        If gCommon.m_nCalcEntryLevel < 3 Then
            Return
        End If

        ' Columns 12 to 15 hold the middle, side, corner and isolated judgements. For each row,
        ' only the column that matches nColumnLoc is written.
        Dim nClmAnchorStart As Integer = 11

        ' Resets all four judgement columns to "-" on stress rows. Columns for other column
        ' positions, and rows skipped below, therefore show "-".
        If bShowImage Then
            For nRow As Integer = 3 To 16
                If getStressMode(nRow) > 0 Then

                    dgvCalreLinGraphList(nClmAnchorStart + 1, nRow).Value = "-"
                    dgvCalreLinGraphList(nClmAnchorStart + 2, nRow).Value = "-"
                    dgvCalreLinGraphList(nClmAnchorStart + 3, nRow).Value = "-"
                    dgvCalreLinGraphList(nClmAnchorStart + 4, nRow).Value = "-"

                End If
            Next nRow

        End If

        ' The result starts as "OK". Any "NG" judgement latches it through setJudgeValue, and
        ' nothing sets it back to "OK" within the loop.
        gDefine.m_strListRCAnchorResult = "OK"
        For nRow As Integer = 3 To 16
            Dim nStressMode As Integer = getStressMode(nRow)
            If nStressMode > 0 Then
                ' calcEachCase_PillarAnchor leaves its judgements in the gDefine judge strings,
                ' which are read straight after the call. The call must therefore come before the
                ' Select below.
                calcEachCase_PillarAnchor(nStressMode, False)

                ' When m_nShortType is positive, mode 3 rows are still calculated, but their
                ' judgement is neither shown nor counted, so those cells keep "-".
                If gDefine.m_nShortType > 0 And nStressMode = 3 Then
                Else
                    If bShowImage Then

                        ' An nColumnLoc outside 0–3 matches no case, so that row neither shows a
                        ' judgement nor affects the result.
                        Select Case gDefine.m_pillar.nColumnLoc
                            Case 0
                                setdgvCalreLinGraphList(nClmAnchorStart + 1, nRow, gDefine.m_strStirMidJudge)
                                setJudgeValue(gDefine.m_strStirMidJudge)
                            Case 1
                                setdgvCalreLinGraphList(nClmAnchorStart + 2, nRow, gDefine.m_strStirSideJudge)
                                setJudgeValue(gDefine.m_strStirSideJudge)
                            Case 2
                                setdgvCalreLinGraphList(nClmAnchorStart + 3, nRow, gDefine.m_strStirCornerJudge)
                                setJudgeValue(gDefine.m_strStirCornerJudge)
                            Case 3
                                setdgvCalreLinGraphList(nClmAnchorStart + 4, nRow, gDefine.m_strHookIsolateJudge)
                                setJudgeValue(gDefine.m_strHookIsolateJudge)
                        End Select

                    Else
                        Select Case gDefine.m_pillar.nColumnLoc
                            Case 0
                                setJudgeValue(gDefine.m_strStirMidJudge)
                            Case 1
                                setJudgeValue(gDefine.m_strStirSideJudge)
                            Case 2
                                setJudgeValue(gDefine.m_strStirCornerJudge)
                            Case 3
                                setJudgeValue(gDefine.m_strHookIsolateJudge)
                        End Select
                    End If

                End If

            End If
        Next nRow

        If bShowImage Then
            showCalcAnchorTab()
        End If
    End Sub

    ''' <summary>
    ''' One-way latch: only "NG" changes the result, so "OK" can never overwrite an earlier failure.
    ''' </summary>
    Private Sub setJudgeValue(ByVal strJudge As String)

        If strJudge = "NG" Then
            gDefine.m_strListRCAnchorResult = "NG"
        End If
    End Sub

    ''' <summary>
    ''' Walks the selected rows and returns the index of the last one the enumerator yields. If no
    ''' row is selected, it returns 0.
    ''' </summary>
    Private Function getSelectedRow(ByVal objDGV As DataGridView) As Integer
        Dim objRow As DataGridViewRow
        Dim objEnum As System.Collections.IEnumerator
        Dim nRet As Integer
        objEnum = objDGV.SelectedRows.GetEnumerator()
        Do While (objEnum.MoveNext() = True)
            objRow = objEnum.Current
            nRet = objRow.Index
        Loop
        Return nRet
    End Function

    ''' <summary>
    ''' When bExist is true, it updates the model cells of the selected row. Otherwise it builds a
    ''' new row from the current pillar and appends it.
    ''' </summary>
    Private Sub changeColumnListCalreLin(ByVal bExist As Boolean)
        Dim nRow As Integer
        Dim strManagementID As String
        Dim strCalcStirrup As String
        nRow = gCommon.getnSelectedRow(dgvColumnList)
        strManagementID = dgvColumnList(1, nRow).Value
        strCalcStirrup = dgvColumnList(3, nRow).Value

        If bExist Then
            dgvColumnList(6, nRow).Value = gDefine.m_pillar.strPillarModel
            dgvColumnList(7, nRow).Value = gDefine.m_pillar.strCalreLinModel
        Else
            Dim objRow As New DataGridViewRow

            'NC
            gDefine.m_nManagementID = nRow + 1

            gDefine.m_pillar.strXMark = "1"
            gDefine.m_pillar.strYMark = gDefine.m_nManagementID.ToString
            gDefine.m_pillar.strXMarkName = gCommon.getKeyPlanLabel("X", gDefine.m_pillar.strXMark)
            gDefine.m_pillar.strYMarkName = gCommon.getKeyPlanLabel("Y", gDefine.m_pillar.strYMark)
            gDefine.m_pillar.strColumnMark = ""

            objRow.CreateCells(dgvColumnList)
            objRow.Cells(0).Value = gDefine.m_nManagementID.ToString
            objRow.Cells(1).Value = gDefine.m_pillar.strXMark
            objRow.Cells(2).Value = gDefine.m_pillar.strXMarkName
            objRow.Cells(3).Value = gDefine.m_pillar.strYMark
            objRow.Cells(4).Value = gDefine.m_pillar.strYMarkName
            objRow.Cells(5).Value = gDefine.m_pillar.strColumnMark
            objRow.Cells(6).Value = gDefine.m_pillar.strPillarModel
            objRow.Cells(7).Value = gDefine.m_pillar.strCalreLinModel

            ' nColumnLoc is used directly as an index into m_strColumnLoc to get the location
            ' label shown in column 8.
            objRow.Cells(8).Value = gDefine.m_strColumnLoc(gDefine.m_pillar.nColumnLoc)
            objRow.Cells(13).Value = gDefine.m_pillar.strRemarks

            dgvColumnList.Rows.Add(objRow)
            dgvColumnList.Rows(nRow).Selected = True

        End If
    End Sub

    ''' <summary>
    ''' Same judgement display rule as setdgvCalreLinGraphList, applied to the column list grid:
    ''' "NG" is red, anything else is black.
    ''' </summary>
    Private Sub setdgvColumnList(ByVal nClm As Integer, ByVal nRow As Integer, ByVal strValue As String)

        dgvColumnList(nClm, nRow).Value = strValue

        If strValue = "NG" Then
            dgvColumnList(nClm, nRow).Style.ForeColor = Color.Red
        Else
            dgvColumnList(nClm, nRow).Style.ForeColor = Color.Black
        End If

    End Sub
    ''' <summary>
    ''' Starts from the selected row, then moves to the last row whose column 0 equals the ID. If no
    ''' row matches, the selected row is updated instead.
    ''' </summary>
    Private Sub changeColumnListPillarResultID(ByVal nManagementID As Integer)
        Dim nRowIndex As Integer
        Dim nRow As Integer = -1
        Dim nCount As Integer
        nRow = gCommon.getnSelectedRow(dgvColumnList)
        nCount = dgvColumnList.RowCount
        ' A grid with one row or fewer is not updated at all.
        If nCount <= 1 Then
            Return
        End If
        For nRowIndex = 0 To nCount - 1
            If dgvColumnList(0, nRowIndex).Value = nManagementID Then
                nRow = nRowIndex
            End If
        Next
        If nRow >= 0 Then

            dgvColumnList(8, nRow).Value = gDefine.m_strColumnLoc(gDefine.m_pillar.nColumnLoc)
            dgvColumnList(9, nRow).Value = gDefine.m_strColumnCorT(gDefine.m_pillar.nColumnCorT)

            setdgvColumnList(10, nRow, gDefine.m_strListNCResult)

            ' Column 11 gets the compound RC result in hybrid mode 1 and the RC stress result in
            ' mode 2. Any other mode leaves the column unchanged.
            Select Case gDefine.m_nHybrid
                Case 1
                    setdgvColumnList(11, nRow, getCompoundRCResult())
                Case 2
                    setdgvColumnList(11, nRow, gDefine.m_strListRCStressResult)
            End Select

            ' Lets pending window messages run so the updated cells repaint straight away.
            DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Handles a model choice from the model selection dialog. The database and list are changed
    ''' only when the dialog reports success, but the form repaints either way.
    ''' </summary>
    Private Sub btnCalreLin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalreLin.Click
        frmSelectCalreLin.subSetForm(Me)
        frmSelectCalreLin.ShowDialog()

        Dim bExist As Boolean
        If frmSelectCalreLin.m_bRet Then
            m_dirty = True

            setCalreLinModelValue(gDefine.m_pillar.strCalreLinModel, gDefine.m_pillar)
            ' set gDefine.m_pNCModel
            gCommon.getNCModelValueFromMasterList(gDefine.m_pillar.strCalreLinModel)

            ' The existence check must come before changeColumnListCalreLin. It decides whether an
            ' existing row is updated or a new row is appended, and whether the database row is
            ' updated or inserted.
            bExist = isExistManagementID(gDefine.m_nManagementID)
            ' update list view
            changeColumnListCalreLin(bExist)
            If bExist Then
                ' Argument 2 selects which part of the pillar record is updated. The pillar and
                ' base beam handlers pass 3 and 4.
                updateDBPillarByID(gDefine.m_nManagementID, 2)
            Else
                insertCalreLinDBPillarbyID(gDefine.m_nManagementID)
            End If

            ' Drops the entry level to 1, so pillar drawing (which needs level 2) and the anchor
            ' check (which needs level 3) stay off until the later dialogs raise it again.
            setCalcEntryLevel(1)
            ' The column is recalculated only when stress input already exists.
            If checkExsistStress() Then

                CalculateOneColumn(gDefine.m_nManagementID, True)
            End If

            setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)

            setCalreLinToTextBox()
        End If
        Me.raisePaint()

    End Sub
    ''' <summary>
    ''' After a successful pillar selection, it writes the pillar data for this ID only. If the
    ''' pillar belongs to a column group, it writes the data for every row in that group and then
    ''' recalculates stress for the whole column list.
    ''' </summary>
    Private Sub showSelectPillarDialog()

        Dim frmDialog As New frmSelectPillar
        frmDialog.subSetForm(Me)
        frmDialog.ShowDialog()

        If frmDialog.m_bResult Then
            m_dirty = True

            If gDefine.m_pillar.strColumnGroup = "" Then
                updateDBPillarByID(gDefine.m_nManagementID, 3)
            Else
                updateDBPillarbyColumnGroup(gDefine.m_pillar.strColumnGroup, 3)

                CalculateAllColumnListStress(True)
            End If

            ' A completed pillar step raises the entry level to 2 in hybrid mode 1 and to 3 in
            ' mode 2.
            Select Case gDefine.m_nHybrid
                Case 1
                    setCalcEntryLevel(2)
                Case 2
                    setCalcEntryLevel(3)
            End Select

            CalculateOneColumn(gDefine.m_nManagementID, True)

            changeColumnListPillarResultID(gDefine.m_nManagementID)
            setColumnToTextBox()
        End If
    End Sub

    ''' <summary>
    ''' The pillar dialog needs stress input first. Without it, a message asks the user to enter
    ''' stress in the column-base strength and stress graph and to fix the tension and compression
    ''' region.
    ''' </summary>
    Private Sub btnColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPillar.Click

        If checkExsistStress() = False Then
            MsgBox("「柱脚部-耐力情報・応力グラフ」で応力の入力を先に行い、" & ControlChars.CrLf & _
                "引張圧縮領域を決定してください。", MsgBoxStyle.OkOnly)

            Exit Sub
        Else
            ' When no pillar size is set yet, a region value of 0 is reported as a
            ' tension/compression region error. Otherwise the combination data is loaded before
            ' the dialog opens.
            If gDefine.m_pillar.dPillarSize = 0 Then
                If gDefine.m_pillar.nColumnCorT = 0 Then
                    MsgBox("引張圧縮の領域がエラーです。", MsgBoxStyle.OkOnly)
                    Exit Sub
                Else
                    selectDBCombination()

                End If
            End If
        End If
        showSelectPillarDialog()

        Me.raisePaint()

    End Sub
    ''' <summary>
    ''' Base beam step: saves part 4 of the record, by ID or by column group, and raises the entry
    ''' level to 3 before recalculating.
    ''' </summary>
    Private Sub btnBaseInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBaseInfo.Click
        Dim frmDialog As New frmSelectBaseBeam
        frmDialog.subSetForm(Me)
        frmDialog.ShowDialog()
        If frmDialog.m_bResult Then

            m_dirty = True

            If gDefine.m_pillar.strColumnGroup = "" Then
                updateDBPillarByID(gDefine.m_nManagementID, 4)
            Else
                updateDBPillarbyColumnGroup(gDefine.m_pillar.strColumnGroup, 4)

                CalculateAllColumnListStress(True)
            End If


            setCalcEntryLevel(3)

            CalculateOneColumn(gDefine.m_nManagementID, True)

            changeColumnListPillarResultID(gDefine.m_nManagementID)
            setBaseBeamToTextBox()
        End If

        Me.raisePaint()

    End Sub
    ''' <summary>
    ''' Builds the title as the app name, then " -[file]" if there is a file path, then " (mark)" if
    ''' there is a column mark. For example, file a.mdb and mark C1 give "name -[a.mdb] (C1)".
    ''' </summary>
    Private Sub showAppNameWithFilename()
        Dim strFilename As String
        strFilename = Path.GetFileName(gDefine.m_strFullPathName)

        Me.Text = g_AppNameWithVersion + IIf(strFilename = "", "", " -[" & strFilename & "]") + IIf(gDefine.m_pillar.strColumnMark = "", "", " (" & gDefine.m_pillar.strColumnMark & ")")
    End Sub

    ''' <summary>
    ''' Grid row indexes start at 0 and IDs start at 1, so row 0 loads strength data for ID 1.
    ''' </summary>
    Public Sub getStrenghtToArray(ByVal nRowID As Integer)
        selectDBStrengthArrayByID("Tm_StrengthCaluculationSI", nRowID + 1, g_sArrOneColumnCalreLinGraphList)

    End Sub

    ''' <summary>
    ''' Zeroing the size is enough to make drawPillar draw nothing and to mark the pillar as unset
    ''' for btnColumn_Click.
    ''' </summary>
    Private Sub clearPillar()
        gDefine.m_pillar.dPillarSize = 0.0
    End Sub

    ''' <summary>
    ''' Tells the user which input step is missing: column base info at level 0, pillar-type info at
    ''' level 1, footing beam reinforcement at level 2. It then reselects the last good row, or row
    ''' 0 if there is none.
    ''' </summary>
    Private Sub ColumnLisClicktError()
        Select Case gCommon.m_nCalcEntryLevel
            Case 0
                MsgBox("柱脚部情報が設定されていません。", MsgBoxStyle.OkOnly)
            Case 1
                MsgBox("柱型部情報が設定されていません。", MsgBoxStyle.OkOnly)
            Case 2
                MsgBox("基礎梁配筋情報が設定されていません。", MsgBoxStyle.OkOnly)
        End Select
        dgvColumnList.Rows(IIf(gDefine.m_nLastRow < 0, 0, gDefine.m_nLastRow)).Selected = True

    End Sub
    ''' <summary>
    ''' A row with a positive ID in column 0 is recalculated and remembered as the last row. A row
    ''' without one is treated as a new entry and is accepted only after the checks below.
    ''' </summary>
    Private Sub selectDGVColumnList(ByVal nRow As Integer)
        'selection changed
        Dim nId_Old As Integer
        If nRow >= 0 Then

            nId_Old = gDefine.m_nManagementID
            gDefine.m_nManagementID = ValEx(dgvColumnList.Rows(nRow).Cells(0).Value)
            If gDefine.m_nManagementID > 0 Then
                CalculateOneColumn(gDefine.m_nManagementID, True)
                gDefine.m_nLastRow = nRow
            Else
                ' A tension/compression region of 0 means no stress has been entered. The previous
                ' row and ID are restored so the selection does not move.
                If gDefine.m_pillar.nColumnCorT = 0 Then
                    MsgBox("応力が入力されていません。", MsgBoxStyle.OkOnly)
                    dgvColumnList.Rows(IIf(gDefine.m_nLastRow < 0, 0, gDefine.m_nLastRow)).Selected = True
                    gDefine.m_nManagementID = nId_Old
                    Exit Sub
                End If

                ' A new entry also needs all three input steps done. Otherwise the previous ID is
                ' restored after the error message.
                If gCommon.m_nCalcEntryLevel < 3 Then
                    ColumnLisClicktError()

                    gDefine.m_nManagementID = nId_Old
                    Exit Sub
                End If
                ' Accepting a new entry clears the pillar, text boxes, graph lists and results,
                ' and resets the entry level to 0.
                Call clearPillar()

                clearAllTextBox()


                Call clearArrayGraphList()

                initdgvGraphList(dgvCalreLinGraphList, 1)
                subGraphListClear(ginCalreLin, dgvCalreLinGraphList, picCalreLinGraph, 1)

                clearStressGraphList(dgvCalreLinGraphList)
                ' Hybrid mode 1 resets the anchor graph list as kind 3. Mode 2 resets the pillar
                ' graph list as kind 2 and also clears its stress values.
                Select Case gDefine.m_nHybrid
                    Case 1 ' dgvAnchorGraphList
                        initdgvGraphList(dgvAnchorGraphList, 3)
                        subGraphListClear(ginPillar, dgvAnchorGraphList, picPillarGraph, 3)
                    Case 2
                        initdgvGraphList(dgvPillarGraphList, 2)
                        subGraphListClear(ginPillar, dgvPillarGraphList, picPillarGraph, 2)
                        clearStressGraphList(dgvPillarGraphList)
                End Select

                setCalcEntryLevel(0)
                gDefine.m_strListRCAnchorResult = ""
                gDefine.m_strListRCStressResult = ""
                gDefine.m_nLastRow = nRow
            End If

        End If
    End Sub
    ''' <summary>
    ''' The ToString and CInt round trip returns nRow unchanged. Support calculations run afterwards
    ''' only when symmetry, short-term or ultimate calculation is switched on.
    ''' </summary>
    Private Sub showColumnList(ByVal nRow As Integer)
        selectDGVColumnList(CInt(nRow.ToString))

        If gDefine.m_Env.bSymmetry Or gDefine.m_Env.gbooShortCalucFlag Or gDefine.m_Env.gbooUltimateCalucFlag Then
            doCalcSupport()

        End If

    End Sub

    ''' <summary>
    ''' Binds the combo to the distinct ColumnGroup values now in the database. The data source is
    ''' set to Nothing first so the new table replaces the old binding. The adapter's Fill opens and
    ''' closes its own connection.
    ''' </summary>
    Private Sub setComboColumnGroup(ByRef objCmb As ComboBox)
        Dim objDataAdapter As New OleDbDataAdapter()
        Dim strSQL As String
        Dim objDataTable As New DataTable()

        objCmb.DataSource = Nothing
        strSQL = "SELECT DISTINCT [ColumnGroup] FROM [Tm_PillarList]"
        objDataAdapter = New OleDbDataAdapter(strSQL, m_sConnectionString)

        objDataAdapter.Fill(objDataTable)
        objCmb.DataSource = objDataTable
        objCmb.DisplayMember = "ColumnGroup"
    End Sub
    ''' <summary>
    ''' Hybrid mode 1 offers middle, side, corner and isolated columns. Mode 2 offers only general
    ''' and isolated columns.
    ''' </summary>
    Private Sub setComboColumnLoc(ByRef cmbObj As ComboBox)
        cmbObj.Items.Clear()

        Select Case gDefine.m_nHybrid
            Case 1
                cmbObj.Items.Add("中柱")
                cmbObj.Items.Add("側柱")
                cmbObj.Items.Add("隅柱")
                cmbObj.Items.Add("独立柱")
            Case 2
                cmbObj.Items.Add("一般柱")
                cmbObj.Items.Add("独立柱")

        End Select

    End Sub
    ''' <summary>
    ''' Returns "" for an empty cell, whether it holds Nothing or DBNull, so callers never get a
    ''' null value.
    ''' </summary>
    Private Function getColumnListValue(ByVal nRow As Integer, ByVal nClm As Integer) As String
        Dim result As String = ""

        If dgvColumnList.Rows(nRow).Cells(nClm).Value Is Nothing Or dgvColumnList.Rows(nRow).Cells(nClm).Value Is DBNull.Value Then
            result = ""
        Else
            result = dgvColumnList.Rows(nRow).Cells(nClm).Value
        End If

        Return result
    End Function
    ''' <summary>
    ''' Column 8 gets a fixed drop-down list preset to the current text. Column 12 gets an editable
    ''' drop-down, so a new group name can be typed. g_nRowNow and g_nClmNow record which cell the
    ''' overlay is editing.
    ''' </summary>
    Private Sub activateCmbColumnInfo(ByVal rect As Rectangle)

        Dim cmbTemp As ComboBox = Nothing

        If g_nClm = 8 Then
            cmbTemp = cmbColumnLoc
            setComboColumnLoc(cmbTemp)
            cmbTemp.DropDownStyle = ComboBoxStyle.DropDownList
            gCommon.setComboDropDownListText(cmbTemp, getColumnListValue(g_nRow, g_nClm))
        End If

        If g_nClm = 12 Then
            cmbTemp = cmbColumnGroup
            setComboColumnGroup(cmbTemp)
            cmbTemp.DropDownStyle = ComboBoxStyle.DropDown
        End If

        cmbTemp.Top = rect.Top
        cmbTemp.Left = rect.Left
        cmbTemp.Width = rect.Width
        cmbTemp.Height = rect.Height
        cmbTemp.Visible = True

        g_bCmbColumnEditing = True
        g_nRowNow = g_nRow
        g_nClmNow = g_nClm
    End Sub
    ''' <summary>
    ''' Places the text box over the cell, preloaded with the cell's current text, and records the
    ''' cell being edited.
    ''' </summary>
    Private Sub activateTxtColumnInfo(ByVal rect As Rectangle)
        txtColumnInfo.Top = rect.Top
        txtColumnInfo.Left = rect.Left
        txtColumnInfo.Width = rect.Width
        txtColumnInfo.Height = rect.Height
        txtColumnInfo.Text = getColumnListValue(g_nRow, g_nClm)
        txtColumnInfo.Visible = True

        g_bTxtColumnEditing = True
        g_nRowNow = g_nRow
        g_nClmNow = g_nClm
    End Sub

    ''' <summary>
    ''' Uses the shared g_nRow and g_nClm indexes rather than event arguments. Only columns 5, 8, 12
    ''' and 13 open an editor; other columns are ignored.
    ''' </summary>
    Private Sub dgvColumnListDoubleClicked()
        If g_nClm >= 0 And g_nRow >= 0 Then
            Dim rect As Rectangle
            Dim strGroup As String
            ' Passing False for cutOverflow gives the full cell rectangle, even when part of the
            ' cell is scrolled out of view.
            rect = dgvColumnList.GetCellDisplayRectangle(g_nClm, g_nRow, False)
            strGroup = dgvColumnList.Rows(g_nRow).Cells(12).Value
            Select Case g_nClm
                Case 8
                    ' An empty group cell yields Nothing, which VB treats as equal to "", so
                    ' ungrouped rows pass. A grouped row is told that its column position cannot
                    ' be changed.
                    If strGroup <> "" Then
                        MsgBox("グループ[" & strGroup & "]です。柱位置の変更は出来ません。", MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                    activateCmbColumnInfo(rect)

                Case 12
                    activateCmbColumnInfo(rect)

                Case 5, 13 ' strColumnMark, strRemarks
                    activateTxtColumnInfo(rect)


            End Select
        End If
    End Sub

    ''' <summary>
    ''' Double-click only forwards to the shared handler, which reads the cell indexes from the form
    ''' fields.
    ''' </summary>
    Private Sub dgvColumnList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColumnList.CellDoubleClick
        dgvColumnListDoubleClicked()

    End Sub

End Class
