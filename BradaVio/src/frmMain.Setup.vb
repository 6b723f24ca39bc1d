' Sets up the main form's startup state. initSetup picks the application variant from the form's
' namespace and sets the title text, menu colour and icon. gsubInitConfig loads default
' calculation settings into m_Env and mirrors them onto the check boxes. initCalreLinDB checks the
' database file and connection string, and ends the program if either check fails.
' initdgvGraphList rebuilds a result grid through initGridColumnInfo and addDGVRow, laying out
' hidden and heading rows followed by seven labelled rows each for X and Y. setCalcEntryLevel
' keeps buttons, grids and data menus in step with how far the calculation has progressed.
Imports System.Data.OleDb

Imports Microsoft.Office.Interop

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "変数"

    '--------------- 使用する部品 ------------------------

#End Region

#Region "サブ"

    ''' <summary>
    ''' 初期設定
    ''' </summary>
    Private Sub initSetup()
        g_strDBVer = "141009"

        '作品毎に建築物種別を明確にする
        Dim strSpaceName As String

        ' The namespace picks the variant: BradaVio gives 1 and BraneLor_RC gives 2. This class
        ' is declared in BradaVio, so here it resolves to 1.
        gDefine.m_nHybrid = 0
        ' The namespace comes from the runtime type, so it follows the class's declared namespace,
        ' not the file or assembly name.
        strSpaceName = Me.GetType.Namespace
        If strSpaceName = "BradaVio" Then
            gDefine.m_nHybrid = 1
        End If

        If strSpaceName = "BraneLor_RC" Then
            gDefine.m_nHybrid = 2
        End If

        ' exitProc only asks the form to close, so this method still runs to its end; with no case
        ' matching below, m_AppName keeps its earlier value.
        If gDefine.m_nHybrid = 0 Then
            MsgBox("NameSpaceが取得できません。")
            exitProc()
        End If

        Select Case gDefine.m_nHybrid
            Case 1
                gDefine.m_AppName = "NCベースP 柱脚検定【赤】"
                Me.MenuStrip1.BackColor = Color.LightPink
            Case 2
                gDefine.m_AppName = "NCベースP 柱脚検定【青】"
                Me.MenuStrip1.BackColor = Color.LightBlue
        End Select
        '「ｱｲｺﾝ」
        Me.Icon = My.Resources.BraneLor
        Dim strVersion As String = Application.ProductVersion
        ' The title joins the variant's name with the assembly's product version, separated by "
        ' Ver.".
        g_AppNameWithVersion = gDefine.m_AppName & " Ver." & strVersion
    End Sub

    Private Sub askSave()
        ' The prompt appears only when there are unsaved changes; answering No just returns and
        ' leaves the changes in memory.
        If gDefine.m_dirty = True Then
            If MsgBox("[" & getCurrentFileName() & "]への変更内容を保存しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                doSave()
            End If
        End If
    End Sub

    Private Sub exitProc()
        ' Close raises the form's normal closing events, unlike the End statement in
        ' initCalreLinDB, which stops the program outright.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every visited cell is first set to "0.00". Cells in rows 2 or 4–8 and columns 1, 2, 8 or 9
    ''' are then blanked: (4,8) ends as "" while (3,8) stays "0.00". Empty Case branches fall
    ''' through to the blanking line, and Case Else jumps past it. Both loops stop one short of
    ''' UBound, so the last row and last column keep their values.
    ''' </summary>
    Private Sub clearArrayStressSub(ByRef strArrStress(,) As String)
        Dim i As Integer
        Dim j As Integer
        For i = 0 To UBound(strArrStress) - 1
            For j = 0 To UBound(strArrStress, 2) - 1
                strArrStress(i, j) = "0.00"
                Select Case i
                    Case 2
                    Case 4
                    Case 5
                    Case 6
                    Case 7
                    Case 8
                    Case Else
                        GoTo NextLoop
                End Select
                Select Case j
                    Case 1
                    Case 2
                    Case 8
                    Case 9
                    Case Else
                        GoTo NextLoop
                End Select
                strArrStress(i, j) = ""
NextLoop:
            Next
        Next
    End Sub

    ''' <summary>
    ''' This uses the same loop bounds as clearArrayStressSub, so the last row and column of the
    ''' colour table are left unchanged and every other entry becomes black.
    ''' </summary>
    Private Sub clearArrayStressSubCol(ByRef strArrStressCol(,) As Color)
        Dim i As Integer
        Dim j As Integer
        For i = 0 To UBound(strArrStressCol) - 1
            For j = 0 To UBound(strArrStressCol, 2) - 1
                strArrStressCol(i, j) = Color.Black
            Next
        Next
    End Sub

    ''' <summary>
    ''' Toolbar and File-menu exit both go through exitProc, so closing behaves the same either way.
    ''' </summary>
    Private Sub tsbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExit.Click
        exitProc()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        exitProc()
    End Sub

    ''' <summary>
    ''' CreateCells sizes the row to the grid's existing columns, so the columns must be added
    ''' first. strItem needs at least nSetClm + 1 entries because indices 0 to nSetClm inclusive are
    ''' copied. The grid is typed as Object, so these calls are late bound.
    ''' </summary>
    Private Sub addDGVRow(ByRef dataGridView As Object, ByVal strItem() As String, ByVal nSetClm As Integer)
        '------データグリッドへのデータの設定
        Dim dataRow As New DataGridViewRow()
        Dim n As Integer

        'cellsを生成
        dataRow.CreateCells(dataGridView)

        '各セルに値を設定
        For n = 0 To nSetClm
            dataRow.Cells(n).Value = strItem(n)
        Next

        'DataGridViewに追加
        dataGridView.Rows.Add(dataRow)
    End Sub

    Private Sub addDGVRowClm(ByVal objDGV As System.Windows.Forms.DataGridView, ByVal strItem1 As String, ByVal strItem2 As String, ByVal nSetClm As Integer)
        ' Only indices 1 and 2 are filled; the other 19 entries stay Nothing and show as empty
        ' cells. The 21 slots cap nSetClm at 20.
        Dim strItem(20) As String
        strItem(1) = strItem1
        strItem(2) = strItem2
        addDGVRow(objDGV, strItem, nSetClm)
    End Sub

    Private Sub initGridColumnInfo(ByVal objDGV As Object, ByVal nDGV As Integer)
        '-----チェック
        Dim i As Integer
        Dim nClmNum As Integer
        '-----------------------------------
        '-----列数
        nClmNum = g_nSetClm(nDGV)

        ' Adds nClmNum + 1 columns, indices 0 to nClmNum, which matches the cells addDGVRow fills.
        For i = 0 To nClmNum
            objDGV.Columns.Add("Clm" & i.ToString, "")
        Next

        '------------------------
        For i = 0 To nClmNum
            objDGV.Columns(i).Width = 60
        Next
        ' The fixed widths up to index 11 need at least 12 columns. The block below needs 17
        ' columns whenever nClmNum exceeds 11.
        objDGV.Columns(1).Width = 20
        objDGV.Columns(8).Width = 35
        objDGV.Columns(9).Width = 35
        objDGV.Columns(10).Width = 40
        objDGV.Columns(11).Width = 40
        If nClmNum > 11 Then
            objDGV.Columns(12).Width = 32
            objDGV.Columns(13).Width = 32
            objDGV.Columns(14).Width = 32
            objDGV.Columns(15).Width = 32
            objDGV.Columns(16).Width = 60
        End If
        ' Grid 3 hides columns 3–5, 8 and 10 and widens 9 and 11, where initdgvGraphList puts that
        ' grid's ratio and judgement headings.
        If nDGV = 3 Then
            '' 柱脚の検定条件時に反曲点距離は非表示にする
            objDGV.Columns(3).Visible = False
            objDGV.Columns(4).Visible = False
            objDGV.Columns(5).Visible = False
            objDGV.Columns(8).Visible = False
            objDGV.Columns(10).Visible = False
            objDGV.Columns(9).Width = 60
            objDGV.Columns(11).Width = 60
        End If
        For i = 3 To 9
            objDGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        If nDGV = 1 Then
            objDGV.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' with は使えない
        objDGV.RowHeadersVisible = False
        objDGV.ColumnHeadersVisible = False
        Dim col As DataGridViewColumn
        ' Sorting is turned off because the heading lines are ordinary rows, and sorting would
        ' move them among the data rows.
        For Each col In objDGV.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Private Sub initdgvGraphList(ByRef objDGV As DataGridView, ByVal nDGV As Integer)
        '-----チェック
        Dim i As Integer
        Dim j As Integer
        Dim strItem(20) As String
        Dim nSetClm As Integer
        nSetClm = g_nSetClm(nDGV)
        '-----------------------------------
        objDGV.SelectionMode = DataGridViewSelectionMode.CellSelect
        objDGV.GridColor = Color.Black
        objDGV.MultiSelect = False
        ' Clearing rows and columns first lets this method be called again on the same grid to
        ' rebuild it.
        objDGV.Rows.Clear()
        objDGV.Columns.Clear()
        initGridColumnInfo(objDGV, nDGV)
        '' ヘッダー情報１列目
        addDGVRowClm(objDGV, "", "", nSetClm)
        strItem(0) = ""
        strItem(1) = ""
        strItem(2) = ""
        strItem(3) = "軸力(kN)"
        strItem(4) = "曲げモーメント(kNm)"
        strItem(5) = ""
        strItem(6) = "せん断力(kN)"
        strItem(7) = ""

        ' Grids 1 and 2 put the ratio and judgement headings on columns 8 and 10, and grid 3 puts
        ' them on 9 and 11. This matches what initGridColumnInfo hides or widens.
        Select Case nDGV
            Case 1, 2
                strItem(8) = "応力/耐力"
                strItem(9) = ""
                strItem(10) = "判定"
                strItem(11) = ""
            Case 3
                strItem(8) = ""
                strItem(9) = "応力/耐力"
                strItem(10) = ""
                strItem(11) = "判定"
        End Select
        If nSetClm > 11 Then
            strItem(12) = "配筋検討"
            strItem(13) = ""
            strItem(14) = ""
            strItem(15) = ""
            strItem(16) = "鋼管耐力" & vbCrLf & "(kNm)"
        End If

        addDGVRow(objDGV, strItem, nSetClm)
        ' strItem is reused, so any entry not reassigned for this second heading row, such as
        ' index 16, keeps the first row's text.
        strItem(0) = ""
        strItem(1) = ""
        strItem(2) = ""
        strItem(3) = "応力"
        strItem(4) = "応力"
        strItem(5) = "耐力"
        strItem(6) = "応力"
        strItem(7) = "耐力"
        strItem(8) = "M"
        strItem(9) = "Q"
        strItem(10) = "M"
        strItem(11) = "Q"
        If nSetClm > 11 Then
            strItem(12) = "中柱"
            strItem(13) = "側柱"
            strItem(14) = "隅柱"
            strItem(15) = "独立"
        End If
        addDGVRow(objDGV, strItem, nSetClm)

        ' Rows 3–9 form the X block and rows 10–16 the Y block. The direction letter sits in
        ' column 1 of each block's fourth row, which is row 6 or 13.
        addDGVRowClm(objDGV, "", "長期L", nSetClm)
        addDGVRowClm(objDGV, "", m_strLoadL, nSetClm)
        addDGVRowClm(objDGV, "", m_strLoadR, nSetClm)
        addDGVRowClm(objDGV, "X", m_strShortL, nSetClm)
        addDGVRowClm(objDGV, "", m_strShortR, nSetClm)
        addDGVRowClm(objDGV, "", "終局 L", nSetClm)
        addDGVRowClm(objDGV, "", "終局 R", nSetClm)
        addDGVRowClm(objDGV, "", "長期L", nSetClm)
        addDGVRowClm(objDGV, "", m_strLoadL, nSetClm)
        addDGVRowClm(objDGV, "", m_strLoadR, nSetClm)
        addDGVRowClm(objDGV, "Y", m_strShortL, nSetClm)
        addDGVRowClm(objDGV, "", m_strShortR, nSetClm)
        addDGVRowClm(objDGV, "", "終局 L", nSetClm)
        addDGVRowClm(objDGV, "", "終局 R", nSetClm)
        objDGV.AllowUserToAddRows = False
        objDGV.Rows(0).Visible = False
        objDGV.Columns(0).Visible = False
        ' For grid 1 in variant 2, the four columns under the 配筋検討 heading are hidden.
        If nDGV = 1 And m_nHybrid = 2 Then
            objDGV.Columns(12).Visible = False
            objDGV.Columns(13).Visible = False
            objDGV.Columns(14).Visible = False
            objDGV.Columns(15).Visible = False
        End If

        Dim c As Color

        c = Color.Teal

        ' The grid indexer takes (column, row). This loop paints heading rows 1–2 across columns 1
        ' to nSetClm, and the next loop paints label columns 1–2 down rows 1–16. All of these
        ' cells are made read-only.
        For i = 1 To 2
            For j = 1 To nSetClm
                setBuckColor(objDGV, j, i, c)
                setForeColor(objDGV, j, i, Color.White)
                objDGV(j, i).ReadOnly = True
            Next j
        Next
        For i = 1 To 16
            For j = 1 To 2
                setBuckColor(objDGV, j, i, c)
                setForeColor(objDGV, j, i, Color.White)
                objDGV(j, i).ReadOnly = True
            Next j
        Next

    End Sub

    Private Sub setBuckColor(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer, ByVal cColor As Color)
        objDGV(nCol, nRow).Style.BackColor = cColor
    End Sub

    Private Sub setForeColor(ByRef objDGV As DataGridView, ByVal nCol As Integer, ByVal nRow As Integer, ByVal cColor As Color)
        objDGV(nCol, nRow).Style.ForeColor = cColor
    End Sub

    Private Sub setCalcSupportFlag()
        ' Copies the m_Env flags onto the check boxes; gsubInitConfig calls this after setting
        ' those flags.
        chkCalcShortSupport.Checked = m_Env.gbooShortCalucFlag
        chkCalcFinalSupport.Checked = m_Env.gbooUltimateCalucFlag
        chkSymmetriy.Checked = m_Env.bSymmetry
    End Sub

    Public Sub gsubInitConfig()
        '    条例関連の初期設定
        m_Env.dSIValue = 9.80665
        m_Env.dConCoe = 1.1
        m_Env.nYoungValue = 15
        m_Env.dFcValue = 21
        m_pillar.nHookNum = 0
        m_pillar.nHookNumAll = 0

        ' Each lower entry is the one above divided by 1.5, giving 30, 20 and about 13.33.
        m_dF30(2) = 30
        m_dF30(1) = m_dF30(2) / 1.5
        m_dF30(0) = m_dF30(1) / 1.5

        '    条例関連の初期設定
        m_Env.dGammaCoefficientX = 2.0
        m_Env.dGammaCoefficientY = 2.0

        '    複筋梁を対象にするかの切替え
        m_Env.bSymmetry = False

        ' Both flags are reset before setCalcSupportFlag so the check boxes start cleared.
        m_Env.gbooShortCalucFlag = False
        m_Env.gbooUltimateCalucFlag = False
        setCalcSupportFlag()

        gdblSDecRate = 1.0
        gSDecRateFlg = True
    End Sub

    Public Sub initCalreLinDB()
        ' RC関連のデータベースファイルに接続する
        Dim bSts As Boolean

        ' End stops the whole program immediately without normal form closing, so a missing file
        ' or failed connection never returns to the caller.
        If fileExists(m_strRomingDBPath) = False Then
            MsgBox("ﾃﾞｰﾀﾍﾞｰｽﾌｧｲﾙが見つかりません。", MsgBoxStyle.Exclamation)
            End
        End If
        bSts = initConnectionString(m_sConnectionString)
        If bSts = False Then
            MsgBox("コネクションに失敗しました。", MsgBoxStyle.Exclamation)
            End
        End If
    End Sub

    Private Sub enableDataButtons(ByVal bEnable As Boolean)
        ' These save, print, import and list-view commands are always enabled or disabled
        ' together.
        tsbSave.Enabled = bEnable                       '登録
        mnuFileSave.Enabled = bEnable                   '「登録」ﾒﾆｭｰ
        tsbPrint.Enabled = bEnable                      '「印刷」
        mnuFilePrint.Enabled = bEnable                  '「印刷」ﾒﾆｭｰ
        mnuFileImportStress.Enabled = bEnable
        mnuViewDispKeyPlan.Enabled = bEnable            'リスト印刷制御(ｷｰﾌﾟﾗﾝ)
        mnuViewKigouList.Enabled = bEnable              'リスト印刷制御(記号一覧)

    End Sub

    Private Sub setCalcEntryLevel(ByVal nCalcLevel As Integer)
        '-----外部変数初期化
        If nCalcLevel = 1 Or m_nCalcEntryLevel < nCalcLevel Then
            m_nCalcEntryLevel = nCalcLevel
        End If
        ' All three buttons are disabled first and then re-enabled below according to the level,
        ' so a lower level locks out later steps.
        btnCalreLin.Enabled = False
        btnPillar.Enabled = False
        btnBaseInfo.Enabled = False '6/14
        ' At level 0 everything is cleared and only btnCalreLin stays usable. Level 1 adds
        ' btnPillar, and level 2 or higher enables every button.
        If nCalcLevel = 0 Then
            clearCalreLinTextBox()
            clearColumnTextBox()
            clearBaseBeamTextBox()
            btnCalreLin.Enabled = True
            dgvCalreLinGraphList.Enabled = False
            dgvPillarGraphList.Enabled = False ' --- 柱脚グリッド設定 START 柱脚検定処理 6/15
        Else
            dgvCalreLinGraphList.Enabled = True
            dgvPillarGraphList.Enabled = True ' --- 柱脚グリッド設定 END 柱脚検定処理 6/15
        End If

        If nCalcLevel = 1 Then
            clearColumnTextBox()
            clearBaseBeamTextBox()
            btnCalreLin.Enabled = True
            btnPillar.Enabled = True
        End If
        If nCalcLevel >= 2 Then
            btnCalreLin.Enabled = True
            btnPillar.Enabled = True
            btnBaseInfo.Enabled = True    '6/14
            ' btnCalreLinRecalc is never disabled in this method.
            btnCalreLinRecalc.Enabled = True
        End If

        ' Data commands are disabled only at level 0.
        If nCalcLevel = 0 Then
            enableDataButtons(False)
        Else
            enableDataButtons(True)
        End If
    End Sub

    Private Sub initKeyPlan()
        ' Both arrays have 100 slots, 0 to 99. Using i - 1 maps i = 1 to slot 0, giving "X1" to
        ' "X100" and "Y1" to "Y100" for insertDBKeyPlanLabel.
        Dim strX(99) As String
        Dim strY(99) As String
        Dim i As Integer

        For i = 1 To 100
            strX(i - 1) = "X" & i
            strY(i - 1) = "Y" & i
        Next

        Call insertDBKeyPlanLabel(strX, strY)
    End Sub
#End Region

End Class
