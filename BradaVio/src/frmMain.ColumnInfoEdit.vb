' Edits to the column row being edited are applied here. Group, location, mark and remarks changes
' are written into gDefine.m_pillar and saved with gCommon.updateDBPillarByID for
' gDefine.m_nManagementID; group and location changes then recalculate the column and refresh the
' list and text boxes. Key and selection handlers on the combos and text box send the edit to
' checkColumnListEditting or changeColumnListTextInfo. Each grid's mouse-down handler stores the
' clicked cell in shared row and column fields. The double-click handlers pass those fields to
' dgvDoubleClick, which reads shear values from a graph-list array and opens frmFloorSlab.
Option Strict Off
Option Explicit On

Imports System

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '　機能：グループ入力による柱型変更
    '　引数：       strColumnGroup　：入力された柱型グループ
    '　戻値：        True　：適用
    '               False　：×
    '-------------------------------------------------------------------------------
    Private Function changeColumnGroup(strColumnGroup As String) As Boolean
        Dim nManagementID As Integer = -1
        Dim strModel, strColumnLoc As String
        Dim pillar As gDefine.pTypePillar : pillar = New gDefine.pTypePillar
        Dim strOutput1, strOutput2 As String
        Dim nRet As MsgBoxResult
        ' The result defaults to False. An empty group skips every check and falls through, so the
        ' empty group is saved and the function returns True.
        changeColumnGroup = False
        If strColumnGroup <> "" Then
            strModel = getCalreLinModelbyGroup(strColumnGroup)        '入力された柱型グループの型式を取得
            strColumnLoc = getColumnLocbyGroup(strColumnGroup)      '入力された柱型グループの柱位置を取得
            ' An empty model from the lookup skips validation and copying, but the group string is
            ' still saved below.
            If strModel.Length > 0 Then
                strOutput1 = getCalreLinModelbyID(gDefine.m_nManagementID)    '現在編集中の型式を取得
                strOutput2 = getColumnLocbyID(gDefine.m_nManagementID)      '現在編集中の柱位置を取得
                ' Grouping is allowed only when both model and column location match the row being
                ' edited. For example, a group with the same model at location 0 is rejected when
                ' the current row is at location 1.
                If strModel = strOutput1 And strColumnLoc = strOutput2 Then     '現在編集中の型式、柱位置が同じなら
                    ' When m_nHybrid is 1, the question also names the foundation-beam
                    ' reinforcement information that will be copied.
                    If gDefine.m_nHybrid = 1 Then
                        strOutput1 = "グループ:" & strColumnGroup & "と同じ「柱型部情報」「基礎梁配筋情報」に変更して良いですか？"
                    Else
                        strOutput1 = "グループ:" & strColumnGroup & "と同じ「柱型部情報」に変更して良いですか？"
                    End If
                    '質問
                    nRet = MsgBox(strOutput1, MsgBoxStyle.YesNo)
                    ' Answering No clears the group combo and returns False without writing
                    ' anything to the database.
                    If nRet = vbNo Then
                        cmbColumnGroup.Text = "" : Return False
                    End If
                    nManagementID = getManagementIDbyGroup(strColumnGroup)      '現在編集中の型式、柱位置が同じならグループのmanagementIDを取得
                    ' The group's record is copied into the local pillar and applied with
                    ' setGroupPillar. It is then saved with update codes 3 and 4 before the column
                    ' is recalculated, so the recalculation uses the copied data.
                    Call getPillarfromDBPillarList(nManagementID, pillar)       'managementIDから型式を全てコピーしてくる
                    Call setGroupPillar(pillar)
                    Call gCommon.updateDBPillarByID(gDefine.m_nManagementID, 3)
                    Call gCommon.updateDBPillarByID(gDefine.m_nManagementID, 4)
                    Call CalculateOneColumn(gDefine.m_nManagementID, True)
                    Call changeColumnListPillarResultID(gDefine.m_nManagementID)
                    Call setColumnToTextBox()
                Else
                    ' If both fields differ, one combined message is shown. Otherwise a separate
                    ' message is shown for each field that differs.
                    If strModel <> strOutput1 And strColumnLoc <> strOutput2 Then
                        MsgBox("グループ:" & strColumnGroup & "は型式が[" & strModel & "]で、" & _
                               "柱位置が[" & strColumnLoc & "]です。グループ化できません。")
                    Else
                        If strModel <> strOutput1 Then MsgBox("グループ:" & strColumnGroup & "は型式が[" & strModel & "]です。グループ化できません。")
                        If strColumnLoc <> strOutput2 Then MsgBox("グループ:" & strColumnGroup & "は柱位置が[" & strColumnLoc & "]です。グループ化できません。")
                    End If
                    cmbColumnGroup.Text = ""
                    Return False
                End If
            End If
        End If
        '最後にこの柱型をDBに
        gDefine.m_pillar.strColumnGroup = strColumnGroup
        ' Update code 8 saves the group string to the database.
        Call gCommon.updateDBPillarByID(gDefine.m_nManagementID, 8)
        changeColumnGroup = True
    End Function

    ''' <summary>
    ''' The display string is matched against m_strColumnLoc to give an index from 0 to 3. A string
    ''' that matches none of them leaves nColumnLoc unchanged, but the save and recalculation below
    ''' still run.
    ''' </summary>
    Private Sub changeColumnLoc(strColumnLoc As String)
        Select Case strColumnLoc                                        '柱位置
            Case gDefine.m_strColumnLoc(0)                              '外周柱
                gDefine.m_pillar.nColumnLoc = 0
            Case gDefine.m_strColumnLoc(1)                              '中柱X
                gDefine.m_pillar.nColumnLoc = 1
            Case gDefine.m_strColumnLoc(2)                              '中柱Y
                gDefine.m_pillar.nColumnLoc = 2
            Case gDefine.m_strColumnLoc(3)                              '偏心柱
                gDefine.m_pillar.nColumnLoc = 3
        End Select
        ' Location 3 forces nCaseHandbook to 2. Every other location has its combination chosen
        ' again by selectDBCombination.
        If gDefine.m_pillar.nColumnLoc = 3 Then                         '偏心柱
            gDefine.m_pillar.nCaseHandbook = 2                          '×を入れる
        Else
            Call gCommon.selectDBCombination()
        End If
        ' The location is saved with update code 3 and the list result is refreshed before the
        ' column is recalculated.
        Call gCommon.updateDBPillarByID(gDefine.m_nManagementID, 3)
        Call changeColumnListPillarResultID(gDefine.m_nManagementID)
        '計算直し
        Call CalculateOneColumn(gDefine.m_nManagementID, True)
        Call setColumnToTextBox()
    End Sub

    Private Sub changeColumnPillarName(strColumnPillarName As String)
        ' Mark changes and remark changes are both saved with update code 1.
        gDefine.m_pillar.strColumnMark = strColumnPillarName : Call gCommon.updateDBPillarByID(gDefine.m_nManagementID, 1)
    End Sub

    Private Sub changeColumnRemarks(strColumnRemarks As String)
        gDefine.m_pillar.strRemarks = strColumnRemarks : Call gCommon.updateDBPillarByID(gDefine.m_nManagementID, 1)
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：テキストかコンボを変えたあとの分岐
    '-------------------------------------------------------------------------------
    Private Sub changeColumnListTextInfo()
        Call checkColumnListEditting()
        ' g_nClm decides which field the text box edits: column 5 is the mark and column 13 is the
        ' remarks. Edits to any other column are ignored.
        Select Case g_nClm
            Case 5
                Call changeColumnPillarName(txtColumnInfo.Text)
            Case 13
                Call changeColumnRemarks(txtColumnInfo.Text)
        End Select
    End Sub

    Private Sub cmbColumnInfo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnLoc.SelectedIndexChanged
        ' While m_bSettingComboDropDownList is set, selection events raised during combo setup are
        ' ignored.
        If gDefine.m_bSettingComboDropDownList Then Exit Sub
        Call checkColumnListEditting()
    End Sub

    Private Sub cmbColumnGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnGroup.SelectedIndexChanged
        If gDefine.m_bSettingComboDropDownList Then Exit Sub
        ' Selection changes are ignored unless g_nRowNow equals g_nRow.
        If g_nRowNow <> g_nRow Then Exit Sub
        Call checkColumnListEditting()
    End Sub
    Private Sub txtColumnInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtColumnInfo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call changeColumnListTextInfo() '一覧編集確認をする
        End If
    End Sub

    Private Sub cmbColumnGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbColumnGroup.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call checkColumnListEditting()
        End If
    End Sub

    Private Sub dgvColumnList_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvColumnList.Sorted
        ' After a sort, the list is shown again at the currently selected row index.
        Call showColumnList(selecteddgvColumnList())
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：選択されているRow行を取得
    '　引数：なし
    '　戻値：nRow　:一覧の行
    '-------------------------------------------------------------------------------
    Private Function selecteddgvColumnList() As Integer
        ' The loop keeps the index of the last selected row. With no selection, 0 is returned.
        Dim nRow As Integer
        Dim r As DataGridViewRow
        For Each r In dgvColumnList.SelectedRows
            nRow = r.Index
        Next
        Return nRow
    End Function

    Private Sub noBeepCheck(e As KeyPressEventArgs)
        ' Enter and Escape are marked handled in KeyPress to suppress the beep. The real Enter
        ' processing happens in the KeyDown handlers.
        If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbColumnGroup_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbColumnGroup.KeyPress
        Call noBeepCheck(e)
    End Sub

    Private Sub txtColumnInfo_KeyPress(sender As System.Object, e As KeyPressEventArgs) _
            Handles txtColumnInfo.KeyPress
        Call noBeepCheck(e)
    End Sub

    Private Sub dgvCalreLinGraphList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvCalreLinGraphList.CellMouseDown
        Dim nRow As Integer = e.RowIndex : Dim nClm As Integer = e.ColumnIndex
        ' The clicked cell is stored so the double-click handler can pass it to dgvDoubleClick.
        g_nCalreLinRow = nRow : g_nCalreLinClm = nClm
    End Sub

    Private Sub dgvAnchorGraphList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvAnchorGraphList.CellMouseDown
        Dim nRow As Integer = e.RowIndex : Dim nClm As Integer = e.ColumnIndex
        ' The anchor and pillar grids share g_nPillarRow and g_nPillarClm, which both of their
        ' double-click handlers read.
        g_nPillarRow = nRow : g_nPillarClm = nClm
    End Sub
    Private Sub dgvPillarGraphList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvPillarGraphList.CellMouseDown
        Dim nRow As Integer = e.RowIndex : Dim nClm As Integer = e.ColumnIndex
        g_nPillarRow = nRow : g_nPillarClm = nClm
    End Sub

    Private Function getLoadCasebyRow(nRow As Integer) As Integer
        ' Rows 3–4 and 10–11 give load case 1, and rows 5–6 and 12–13 give load case 2. Any other
        ' row returns 0, because Nothing becomes 0 for Integer.
        getLoadCasebyRow = Nothing
        Select Case nRow
            Case 3 To 4 : getLoadCasebyRow = 1
            Case 5 To 6 : getLoadCasebyRow = 2
            Case 10 To 11 : getLoadCasebyRow = 1
            Case 12 To 13 : getLoadCasebyRow = 2
        End Select
    End Function

    Public Sub getEachShearStrength(ByVal objGraphList(,) As String, ByVal nPillarRow As Integer, _
                                    ByRef dShortShearStrength As Double, ByRef dShortShearCapacity As Double, _
                                    ByRef dUltimateShearStrength As Double, ByRef dUltimateShearCapacity As Double)
        ' Rows 5–6 and 12–13 are moved back by 2 so they share a base row with 3–4 and 10–11. For
        ' example, 5 maps to row 3: the short values come from row 3 and the ultimate values from
        ' row 5, in array columns 3 and 4. So rows 3 and 5 return the same four values.
        Dim bContinue As Boolean = False : Dim nRow, nClm As Integer : nClm = 3 : bContinue = True
        Select Case nPillarRow
            Case 3 To 4 : nRow = nPillarRow
            Case 5 To 6 : nRow = nPillarRow - 2
            Case 10 To 11 : nRow = nPillarRow
            Case 12 To 13 : nRow = nPillarRow - 2
            ' Rows outside these ranges return early and leave the ByRef outputs unchanged.
            Case Else : bContinue = False
        End Select
        If bContinue = False Then Exit Sub
        ' The array is indexed as (column, row). Its strings are converted to Double implicitly
        ' because Option Strict is Off.
        dShortShearStrength = objGraphList(nClm, nRow) : dShortShearCapacity = objGraphList(nClm + 1, nRow)
        dUltimateShearStrength = objGraphList(nClm, nRow + 2) : dUltimateShearCapacity = objGraphList(nClm + 1, nRow + 2)
    End Sub
    Private Sub dgvDoubleClick(nDGV As Integer, ByRef objDGV As DataGridView, ByRef objGraphList(,) As String, ByVal nDGVRow As Integer, ByVal nDGVClm As Integer)
        Dim dSS, dSC, dUS, dUC As Double : Dim strOutput As String = "" : Dim nRow, nLoc As Integer : nLoc = 0
        ' The grid row is turned into a graph-list row by subtracting 3, so grid row 8 becomes row
        ' 5.
        nRow = nDGVRow - 3
        ' The dialog opens only for a double-click in column 11 whose text is NG, S活用, S-OK or
        ' S-NG.
        If nDGVRow >= 0 And nDGVClm = 11 Then
            strOutput = objDGV.Rows(nDGVRow).Cells(nDGVClm).Value
            If strOutput = "NG" Or strOutput = "S活用" Or strOutput = "S-OK" Or strOutput = "S-NG" Then
                Call getEachShearStrength(objGraphList, nRow, dSS, dSC, dUS, dUC)
                '現在の長期・短期を調べる
                nLoc = getShearStrengthLoc(nRow)
                ' A negative location from getShearStrengthLoc means no dialog is shown.
                If nLoc >= 0 Then
                    Call frmFloorSlab.initForm(nDGV, dSS, dSC, dUS, dUC, gDefine.m_nManagementID, nLoc)
                    frmFloorSlab.ShowDialog()

                    ' The list is shown again at m_nLastRow only when the dialog reports bResult
                    ' as True.
                    If frmFloorSlab.bResult = True Then
                        Call showColumnList(gDefine.m_nLastRow)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub dgvPillarGraphList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPillarGraphList.CellDoubleClick
        ' The pillar and anchor grids pass type 2 with the pillar array, and the CalreLin grid
        ' passes type 1 with its own array.
        Call dgvDoubleClick(2, dgvPillarGraphList, g_sArrOneColumnPillarGraphList, g_nPillarRow, g_nPillarClm)
    End Sub

    Private Sub dgvAnchorGraphList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAnchorGraphList.CellDoubleClick
        Call dgvDoubleClick(2, dgvAnchorGraphList, g_sArrOneColumnPillarGraphList, g_nPillarRow, g_nPillarClm)
    End Sub

    Private Sub dgvCalreLinGraphList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCalreLinGraphList.CellDoubleClick
        Call dgvDoubleClick(1, dgvCalreLinGraphList, g_sArrOneColumnCalreLinGraphList, g_nCalreLinRow, g_nCalreLinClm)
    End Sub

End Class
