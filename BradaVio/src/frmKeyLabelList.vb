''' <summary>
''' Lets the user edit the display labels of the X and Y grid-line marks and saves them back to
''' Tm_KeyplanLabel. subSetForm must run first. Its initDGV calls fill each grid from the stored
''' labels and set g_nMaxX and g_nMaxY from the highest marks in Tm_PillarList. Those limits later
''' cap what updateKeyPlanLabel writes. OK rewrites the whole label table from both grids, sets
''' m_bResult to True and closes; Cancel closes with False and writes nothing.
''' </summary>
Public Class frmKeyLabelList

    Public m_bResult As Boolean

    ''' <summary>
    ''' Highest XMark and YMark in Tm_PillarList. Each initDGV call sets them, and they cap the row
    ''' count both when filling the grids and when saving.
    ''' </summary>
    Dim g_nMaxX As Integer
    Dim g_nMaxY As Integer

    '通り記号作図ラインでの有効な通り記号リストを更新
    Private Sub updateKeyPlanLabel()
        Dim w_sLabel As String
        Dim w_snum As String
        Dim w_sSQL As String

        '通り記号画面より、配置した一覧表のデータを再保存する
        w_sSQL = "DELETE * FROM Tm_KeyplanLabel ;"
        ' Every row is deleted, X and Y alike, so any stored label past the rows re-inserted below
        ' is lost.
        Call execSQL(w_sSQL)
        Dim nLoop As Integer
        For nLoop = 1 To Math.Min(g_nMaxX, DataGridView1.Rows.Count)
            w_snum = DataGridView1(0, nLoop - 1).Value
            w_sLabel = Convert.ToString(DataGridView1(1, nLoop - 1).Value)

            w_sSQL = "INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) " & _
                     "VALUES ('X', " & w_snum & ",'" & w_sLabel.Replace("'", "''") & "')"
            Call execSQL(w_sSQL)
        Next nLoop

        For nLoop = 1 To Math.Min(g_nMaxY, DataGridView2.Rows.Count)
            w_snum = DataGridView2(0, nLoop - 1).Value
            w_sLabel = Convert.ToString(DataGridView2(1, nLoop - 1).Value)

            w_sSQL = "INSERT INTO Tm_KeyplanLabel (Mark, MarkNo, MarkLabel) " & _
                     "VALUES ('Y', " & w_snum & ",'" & w_sLabel.Replace("'", "''") & "')"
            Call execSQL(w_sSQL)
        Next nLoop
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_bResult = True

        '通り記号作図ラインでの有効な通り記号リストを更新
        updateKeyPlanLabel()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the row from dgv's own columns, so initDGV must add both columns before calling this.
    ''' </summary>
    Private Sub setGridData(ByRef dgv As System.Windows.Forms.DataGridView, ByVal clm01 As String, ByVal clm02 As String)
        Dim wk_dgvRow As New DataGridViewRow()

        wk_dgvRow.CreateCells(dgv)
        wk_dgvRow.Cells(0).Value = clm01
        wk_dgvRow.Cells(1).Value = clm02

        dgv.Rows.Add(wk_dgvRow)
    End Sub

    '初期状態の一覧表
    Private Sub initDGV(ByRef objDGV As System.Windows.Forms.DataGridView, ByVal strXY As String)
        '単一行選択
        objDGV.MultiSelect = False

        objDGV.Columns.Add("Clm01", "番号")
        objDGV.Columns.Add("Clm02", "表示")

        '列幅指定
        objDGV.Columns(0).Width = 40
        objDGV.Columns(1).Width = 100

        objDGV.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        '行ヘッダーの陰影不要
        objDGV.RowHeadersVisible = False

        '並べ替え不可
        Dim column As DataGridViewColumn
        For Each column In objDGV.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next column

        '1列目の入力を禁止にする
        objDGV.Columns(0).ReadOnly = True
        '行の追加を禁止にする
        objDGV.AllowUserToAddRows = False

        Dim w_sSQL As String
        Dim w_num As Integer
        Dim w_numENG As Integer
        Dim w_recMaxNum As Integer
        Dim dt1 As DataTable

        '一覧表にある通り記号の数をカウントし、表の数を求める
        w_sSQL = "SELECT MAX([XMark]) FROM [Tm_PillarList]"
        g_nMaxX = Val(execSQLScalar(w_sSQL))
        w_sSQL = "SELECT MAX([YMark]) FROM [Tm_PillarList]"
        g_nMaxY = Val(execSQLScalar(w_sSQL))

        'X軸・Y軸の通り記号数の最大値を求める
        w_recMaxNum = Math.Max(g_nMaxX, g_nMaxY)

        'レコード数を取得する strXY="X" なら g_nMaxX 、 strXY="Y" なら g_nMaxY を取得
        w_num = IIf(strXY = "X", g_nMaxX, g_nMaxY)

        '通り記号の表示を取得
        dt1 = Nothing

        w_sSQL = "SELECT * FROM Tm_KeyplanLabel WHERE Mark = '" & strXY & "' ORDER BY MarkNo;"
        Call getDataTable(dt1, gDefine.m_da, "t_KeyplanLabel", w_sSQL)

        '一覧表を埋める
        For w_numENG = 0 To w_recMaxNum
            ' The loop runs up to the larger of the two maxima, but a row is added only while the
            ' index is below both this axis's maximum and the stored row count. For example,
            ' g_nMaxX of 5 with 7 X labels stored shows 5 rows.
            If w_numENG < w_num And w_numENG < dt1.Rows.Count Then
                setGridData(objDGV, dt1.Rows(w_numENG)("MarkNo"), dt1.Rows(w_numENG)("MarkLabel"))
            End If
        Next w_numENG

    End Sub

    Public Sub subSetForm()
        '通り記号一覧
        Call initDGV(DataGridView1, "X")
        Call initDGV(DataGridView2, "Y")
    End Sub
End Class
