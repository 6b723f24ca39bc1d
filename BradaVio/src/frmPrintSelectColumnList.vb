''' <summary>
''' Shows a checklist form whose rows copy source rows from frmMain.dgvColumnList, with a leading
''' checkbox per row. Callers must call initForm before showing the form; it stores the caller's
''' Boolean array, builds the columns, then fills one row per array entry. Grid row i, source row i
''' and array element i stay aligned throughout. On close, the checkbox states are written back into
''' that same array, so the caller sees the selection.
''' </summary>
Public Class frmPrintSelectColumnList

#Region "フォーム変数"
    Private g_bInitdgvList As Boolean  'データグリッドビューを初期化済みならTrue
#End Region

#Region "大引梁リスト"
    Private g_bArrList() As Boolean  '行選択フラグ
    ''' <summary>
    ''' Number of rows loaded into the grid, and the number of array entries written back on close.
    ''' </summary>
    Private g_nListRow As Integer
#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim i As Integer
        ' Arrays are reference types, so these writes land in the array the caller passed to
        ' initForm. The select-all and deselect buttons only change the grid until this point.
        For i = 0 To g_nListRow - 1
            g_bArrList(i) = CBool(DataGridView1.Item(0, i).Value)
        Next

        Me.Close()
    End Sub

    Private Sub createColumn()

        Dim c As DataGridViewColumn

        With DataGridView1
            .Rows.Clear()
            .Columns.Clear()
            Dim col1 As New DataGridViewCheckBoxColumn
            .Columns.Add(col1)
            .Columns.Add("XNo", "XNo")
            .Columns.Add("Xラベル", "Xラベル")
            .Columns.Add("YNo", "YNo")
            .Columns.Add("Yラベル", "Yラベル")
            .Columns.Add("柱符号", "柱符号")
            .Columns.Add("鋼管記号", "鋼管記号")
            .Columns.Add("NCベース型式", "NCベース型式")
            .Columns.Add("備考", "備考")

            ' Only the checkbox column is opened for editing here.
            .Columns(0).ReadOnly = False
            .Columns(1).ReadOnly = True

            .Columns(0).Width = 30
            .Columns(1).Width = 30
            .Columns(2).Width = 48
            .Columns(3).Width = 30
            .Columns(4).Width = 48
            .Columns(5).Width = 75
            .Columns(6).Width = 100
            .Columns(7).Width = 100
            .Columns(8).Width = 100

            ' Without the blank new-row line, RowCount equals the loaded row count, which the
            ' select-all and deselect loops rely on.
            .AllowUserToAddRows = False
            ' Sorting is blocked so that row i keeps matching array index i when the states are
            ' copied back.
            For Each c In .Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With

    End Sub
    Public Sub showDGVColumnList(ByVal nListRow As Integer)
        Dim p As New DataGridViewRow

        Dim i As Integer
        Dim row = p
        ' nListRow must not exceed the array length or the source grid's row count.
        For i = 0 To nListRow - 1
            row = New DataGridViewRow
            row.CreateCells(DataGridView1)
            With row
                .Cells(0).Value = g_bArrList(i)
                .Cells(1).Value = frmMain.dgvColumnList.Item(1, i).Value
                .Cells(2).Value = frmMain.dgvColumnList.Item(2, i).Value
                .Cells(3).Value = frmMain.dgvColumnList.Item(3, i).Value
                .Cells(4).Value = frmMain.dgvColumnList.Item(4, i).Value
                .Cells(5).Value = frmMain.dgvColumnList.Item(5, i).Value
                .Cells(6).Value = frmMain.dgvColumnList.Item(6, i).Value
                .Cells(7).Value = frmMain.dgvColumnList.Item(7, i).Value
                ' Source columns 8 to 12 are skipped; the last column takes source column 13.
                .Cells(8).Value = frmMain.dgvColumnList.Item(13, i).Value
            End With
            DataGridView1.Rows.Add(row)
        Next
    End Sub

    Public Sub initForm(ByRef bArrPage() As Boolean, ByVal nListRow As Integer)
        ' Keeps a reference to the caller's array rather than a copy. createColumn clears existing
        ' rows first, so calling initForm again rebuilds the grid.
        g_bArrList = bArrPage
        g_nListRow = nListRow
        createColumn()
        showDGVColumnList(nListRow)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String = ""
        DoEvents()
        Dim i As Integer
        For i = 0 To 10 - 1
            str = str & " " & DataGridView1.Rows(i).Cells(0).EditedFormattedValue.ToString()
        Next
        MsgBox(str)
    End Sub

    Private Sub dgvColumnList_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        ' The header area is narrowed by 4 pixels so the right-aligned number does not touch the
        ' border.
        Dim r As New Rectangle(e.RowBounds.Location.X, _
                               e.RowBounds.Location.Y, _
                               DataGridView1.RowHeadersWidth - 4, _
                               DataGridView1.Rows(e.RowIndex).Height)
        ' Row index 0 is drawn as "1", so users see 1-based numbering.
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), DataGridView1.RowHeadersDefaultCellStyle.Font, _
                              r, DataGridView1.RowHeadersDefaultCellStyle.ForeColor, _
                              TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim nRow As Integer = DataGridView1.RowCount
        Dim i As Integer
        For i = 0 To nRow - 1
            DataGridView1.Item(0, i).Value = True
        Next
    End Sub

    Private Sub btnDeSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeSelect.Click
        Dim nRow As Integer = DataGridView1.RowCount
        Dim i As Integer
        For i = 0 To nRow - 1
            DataGridView1.Item(0, i).Value = False
        Next
    End Sub
End Class
