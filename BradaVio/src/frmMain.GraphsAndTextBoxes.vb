' Connects the main form's buttons, mouse events and grids to the graph objects ginPillar and
' ginCalreLin, paints the merged header layout of the stress-list grids, and fills or clears the
' text boxes for the pillar, its base beam and the NC base model from m_pillar and m_pNCModel.
' Mouse events on picPillarGraph and picCalreLinGraph become integer button codes and are
' forwarded, so the graphs' view state lives inside those objects.
' calcOneColumn_PillarStressWithGraph runs the pillar stress calculation, optionally redraws, then
' scans the 14 load-case rows of g_sArrOneColumnPillarGraphList and writes one summary row per
' column into gDefine.m_strAllStrengthKeyPlanRC. m_nHybrid decides throughout whether the pillar
' graph, the reinforcement ratio and the anchor ratio apply. lbooInitflg is held True while
' subInitForm resets controls, so the check box Click handler ignores those resets.
Imports Microsoft.Office.Interop

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the cell last pressed in dgvColumnList for other handlers to read; clicks on header
    ''' cells give -1 for the row or column, and those values are stored as well.
    ''' </summary>
    Private Sub dgvColumnList_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvColumnList.CellMouseDown
        Dim nRow As Integer = e.RowIndex
        Dim nClm As Integer = e.ColumnIndex
        g_nRow = nRow
        g_nClm = nClm
    End Sub

    Private Function getCurrentMouseRow() As Integer
    End Function

    ''' <summary>
    ''' obj is typed Object, so getDumpText is resolved at run time, and an object without that
    ''' method throws when the dump is requested. The dump text is expected back in strDump.
    ''' </summary>
    Public Sub DumpData(ByVal obj As Object)
        Dim strDump As String = ""
        obj.getDumpText(strDump)

        Dim frm As New frmDump()
        frm.setDumpText(strDump)
        ' ShowDialog is modal, so the caller waits here until the dump window is closed.
        frm.ShowDialog()
    End Sub

    Private Sub btnDump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDump.Click
        DumpData(ginCalreLin)
    End Sub

    Private Sub btnDumpColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDumpColumn.Click
        DumpData(ginPlan)
    End Sub

    Private Sub btnPillarHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPillarHome.Click
        ' The numeric command code is passed to SelectInCommand unchanged; the zoom-in and
        ' zoom-out buttons use the same call with different codes, as do the ginCalreLin buttons
        ' below.
        ginPillar.SelectInCommand(picPillarGraph, 7)
    End Sub

    Private Sub btnPillarZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPillarZoomIn.Click
        ginPillar.SelectInCommand(picPillarGraph, 1)
    End Sub

    Private Sub btnPillarZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPillarZoomOut.Click
        ginPillar.SelectInCommand(picPillarGraph, 2)
    End Sub

    Private Sub btnCalreLinHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalreLinHome.Click
        ginCalreLin.SelectInCommand(picCalreLinGraph, 7)
    End Sub

    Private Sub btnCalreLinZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalreLinZoomIn.Click
        ginCalreLin.SelectInCommand(picCalreLinGraph, 1)
    End Sub

    Private Sub btnCalreLinZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalreLinZoomOut.Click
        ginCalreLin.SelectInCommand(picCalreLinGraph, 2)
    End Sub

    ''' <summary>
    ''' Maps the WinForms button to the integer codes the graph objects take: Left 1, Right 2,
    ''' Middle 3. Any other value returns the Integer default 0. This includes None during a plain
    ''' hover move, the X buttons, and combined presses such as Left+Right, because Select Case
    ''' compares for equality.
    ''' </summary>
    Private Function getMouseButton(ByVal e As System.Windows.Forms.MouseEventArgs) As Integer
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                getMouseButton = 1
            Case Windows.Forms.MouseButtons.Right
                getMouseButton = 2
            Case Windows.Forms.MouseButtons.Middle
                getMouseButton = 3
        End Select
    End Function

    Private Sub picGin_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles picCalreLinGraph.MouseWheel
        ' The control is taken from sender, so the same handler shape works for any picture box it
        ' is attached to; the wheel delta is passed through unscaled.
        Dim pic As PictureBox = CType(sender, PictureBox)
        ginCalreLin.MouseWheel(pic, e.X, e.Y, e.Delta)
    End Sub

    Private Sub picCalreLinGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCalreLinGraph.MouseDown
        ' The cursor stays SizeAll until the matching MouseUp handler sets it back to Default.
        Me.Cursor = Cursors.SizeAll
        Dim nButton As Integer = getMouseButton(e)
        ginCalreLin.MouseDown(picCalreLinGraph, nButton, e.X, e.Y)
        ' Windows sends wheel messages to the focused control, so focusing the picture box on a
        ' click lets the following MouseWheel events reach this graph.
        picCalreLinGraph.Focus()
    End Sub

    Private Sub picPillarGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPillarGraph.MouseDown
        Me.Cursor = Cursors.SizeAll
        Dim nButton As Integer = getMouseButton(e)
        ginPillar.MouseDown(picPillarGraph, nButton, e.X, e.Y)
        picPillarGraph.Focus()
    End Sub

    Private Sub picCalreLinGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCalreLinGraph.MouseUp
        Me.Cursor = Cursors.Default
        Dim nButton As Integer = getMouseButton(e)
        ginCalreLin.MouseUp(picCalreLinGraph, nButton, e.X, e.Y)
    End Sub

    Private Sub picPillar_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles picPillarGraph.MouseWheel
        Dim pic As PictureBox = CType(sender, PictureBox)
        ginPillar.MouseWheel(pic, e.X, e.Y, e.Delta)
    End Sub

    Private Sub picPillarGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPillarGraph.MouseUp
        Me.Cursor = Cursors.Default
        Dim nButton As Integer = getMouseButton(e)
        ginPillar.MouseUp(picPillarGraph, nButton, e.X, e.Y)
    End Sub

    Private Sub picCalreLinGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCalreLinGraph.MouseMove
        Dim nButton As Integer = getMouseButton(e)
        ' MouseMove fires with no button held as well; the graph then gets button code 0.
        ginCalreLin.MouseMove(picCalreLinGraph, nButton, e.X, e.Y)
    End Sub

    Private Sub picPillarGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPillarGraph.MouseMove
        Dim nButton As Integer = getMouseButton(e)
        ginPillar.MouseMove(picPillarGraph, nButton, e.X, e.Y)
    End Sub

    ' 応力度リストの応力度をグレー表示にする
    Private Sub drawCellString(ByRef objDGV As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal rect As Rectangle, ByVal strCelString As String, Optional ByVal nColor As Integer = -1)
        ' nColor picks the text color: -1 keeps the cell style's ForeColor, 0 is black and 1 is
        ' white. Every caller in this file passes 1.
        Dim col As Color
        Select Case nColor
            Case -1 ' 初期表示色
                col = e.CellStyle.ForeColor
            Case 0 ' 黒色指定時
                col = Color.Black
            Case 1 ' 白色指定時
                col = Color.White
        End Select
        ' The whole rectangle is filled with the cell back color first. This erases the grid lines
        ' that would otherwise run through a cell that has been widened or heightened to cover its
        ' neighbours.
        Using br As New SolidBrush(e.CellStyle.BackColor)
            e.Graphics.FillRectangle(br, rect)
        End Using
        ' Redraws one outer border in the grid color around the merged rectangle, so the merged
        ' block looks like a single cell.
        Using pn As New Pen(objDGV.GridColor)
            e.Graphics.DrawRectangle(pn, rect)
        End Using
        ' TextFormatFlags are bit flags, so adding them combines them here, the same as Or, and
        ' centers the text both ways within the merged rectangle.
        TextRenderer.DrawText(e.Graphics, strCelString, e.CellStyle.Font, rect, col, TextFormatFlags.VerticalCenter + TextFormatFlags.HorizontalCenter)
    End Sub

    ''' <summary>
    ''' Simulates merged cells in the three graph lists by widening a cell's paint rectangle over
    ''' its neighbours and marking the covered neighbours Handled without drawing them, which
    ''' suppresses their default painting. Cells this method never marks Handled, such as column 0,
    ''' keep normal painting.
    ''' </summary>
    Private Sub dgvGraphList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvPillarGraphList.CellPainting, dgvAnchorGraphList.CellPainting, dgvCalreLinGraphList.CellPainting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Header cells (index -1) are left to default painting.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Return
        Dim rect As Rectangle = e.CellBounds
        ' Moving the rectangle up and left by one pixel makes its border land on the grid line
        ' shared with the previous cell instead of doubling it.
        rect.X -= 1
        rect.Y -= 1
        ' Only the value 3 (dgvAnchorGraphList) changes behaviour below; 1 and 2 take the same
        ' path.
        Dim nFlag As Integer = 0
        If dgv Is dgvCalreLinGraphList Then
            nFlag = 1
        End If
        If dgv Is dgvPillarGraphList Then
            nFlag = 2
        End If
        If dgv Is dgvAnchorGraphList Then
            nFlag = 3
        End If
        Dim nClm As Integer = e.ColumnIndex

        Dim objC As DataGridViewCell
        ' Row 1 is the top header row. Column 1 spans two columns and two rows, column 16 spans
        ' two rows, and columns 4, 6, 8 and 10 each span their right neighbour. Column 12 spans
        ' three neighbour widths, and column 3 stands alone.
        If e.RowIndex = 1 Then
            Select Case nClm
                '結合手筋
                Case 1 ' 結合条件
                    ' 隣のセルまで結合
                    objC = dgv.Item(e.ColumnIndex + 1, e.RowIndex)
                    ' For cell (1,1), the width of column 2 and the height of row 2 are added, so
                    ' the text covers the 2 x 2 block (1..2, 1..2). The covered cells are
                    ' suppressed in the row 2 block and in the column 2 case.
                    rect.Width += objC.Size.Width
                    objC = dgv.Item(e.ColumnIndex, e.RowIndex + 1)
                    rect.Height += objC.Size.Height
                    drawCellString(dgv, e, rect, CStr(dgv.Item(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                Case 3 ' 添え筋
                    drawCellString(dgv, e, rect, CStr(dgv.Item(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                Case 4, 6, 8, 10 ' x方向長さ、y方向長さ、合計長さ長さ、合計数量
                    ' In the anchor list, columns 8 and 10 are not merged: both are hidden, and
                    ' their partners 9 and 11 are drawn on their own in the next case.
                    If (nClm = 8 Or nClm = 10) And nFlag = 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                    ' 隣のセルまで結合
                    objC = dgv.Item(e.ColumnIndex + 1, e.RowIndex)
                    ' Example: column 4 takes column 5's width, so the text centers across 4..5,
                    ' and column 5 is then suppressed in the case that follows.
                    rect.Width += objC.Size.Width
                    drawCellString(dgv, e, rect, CStr(dgv.Item(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                Case 12
                    ' 隣のセルまで3個分結合
                    objC = dgv.Item(e.ColumnIndex + 1, e.RowIndex)
                    ' The neighbour's width is multiplied by 3, which covers columns 13, 14 and 15
                    ' only when those three columns have the same width as column 13.
                    rect.Width += objC.Size.Width * 3
                    drawCellString(dgv, e, rect, CStr(dgv.Item(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                Case 2, 5, 7, 9, 11, 13, 14, 15
                    ' These are the cells hidden under a merge. Only in the anchor list do 9 and
                    ' 11 get drawn, because there 8 and 10 are not merged into them.
                    If (nClm = 9 Or nClm = 11) And nFlag = 3 Then
                        drawCellString(dgv, e, rect, CStr(dgv.Item(e.ColumnIndex, e.RowIndex).Value), 1)
                    End If
                    e.Handled = True
                Case 16 ' 備考
                    ' 下のセルまで結合
                    objC = dgv.Item(e.ColumnIndex, e.RowIndex + 1)
                    ' Column 16 takes the height of row 2 below it. The row 2 block then hides
                    ' (16,2) so the merged text is not overdrawn.
                    rect.Height += objC.Size.Height
                    drawCellString(dgv, e, rect, CStr(dgv.Item(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
                Case Else

            End Select
        End If

        ' Row 2 is the second header row. Columns 1 and 2 and column 16 are covered by row 1
        ' merges, and every other column is drawn alone in white.
        If e.RowIndex = 2 Then
            Select Case e.ColumnIndex
                Case 1, 2
                    ' 表示しない
                    e.Handled = True
                Case 16
                    e.Handled = True
                Case Else
                    drawCellString(dgv, e, rect, CStr(dgv.Item(e.ColumnIndex, e.RowIndex).Value), 1)
                    e.Handled = True
            End Select
        End If

        ' Column 1 below the headers holds the direction labels. Row 3 starts the X block and row
        ' 10 starts the Y block, each drawn over seven rows. Rows 1 and 2 were handled above, and
        ' the other rows are hidden.
        If e.ColumnIndex = 1 Then
            Select Case e.RowIndex
                Case 3, 10
                    Dim foot As Object
                    foot = IIf(e.RowIndex = 3, "X", "Y")
                    objC = dgv.Item(e.ColumnIndex, e.RowIndex)
                    ' Height becomes the cell's own height plus six times it, which covers rows
                    ' 3..9 (or 10..16) only when all rows are the same height.
                    rect.Height += objC.Size.Height * 6
                    drawCellString(dgv, e, rect, CStr(foot), 1)
                    e.Handled = True
                ' Rows 1 and 2 are deliberately left untouched here so the header painting above
                ' is not overridden.
                Case 1, 2
                Case Else
                    ' Rows 4..9 and 11..16 in column 1 lie under the X/Y label and are not
                    ' painted.
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub clearKeyPlanTextBox()
        ' キープランテキストボックスクリア
        txtGammaValueX.Text = ""
        txtGammaValueY.Text = ""
    End Sub

    Private Sub clearCalreLinTextBox()
        ' ペデスタル及びNC基礎等テキストボックスクリア
        txtPillarModel.Text = ""
        txtCalreLinModel.Text = ""
        txtPillarMaterial.Text = ""
        picCalreLinModel.Image = Nothing
        txtDValue.Text = ""
        txtd1Value.Text = ""
        txtd2Value.Text = ""
        txtTyValue.Text = ""
        txtTuValue.Text = ""
        txtValueF_mm.Text = ""
        txtCoverConcrete.Text = ""
        txtDepthGrout.Text = ""
    End Sub

    Private Sub setCalreLinToTextBox()
        ' ペデスタル及びNC基礎等テキストボックス表示
        txtPillarModel.Text = m_pillar.strPillarModel
        txtPillarMaterial.Text = m_pillar.strPillarMaterial
        txtCalreLinModel.Text = m_pillar.strCalreLinModel

        txtDValue.Text = m_pNCModel.strDValue
        txtd1Value.Text = m_pNCModel.strd1Value
        txtd2Value.Text = m_pNCModel.strd2Value
        txtTyValue.Text = m_pNCModel.strTyValue
        txtTuValue.Text = m_pNCModel.strTuValue
        txtCalreLinT.Text = m_pNCModel.dThick.ToString
        txtCalreLinTm1.Text = m_pNCModel.dTm1.ToString
        txtValueF_mm.Text = m_pNCModel.dValueF_mm.ToString
        txtDepthGrout.Text = m_pNCModel.dDepthGrout.ToString
        txtCoverConcrete.Text = m_pNCModel.dCoverConcrete.ToString

        ' NC基礎画像ファイル表示=========================
        showCalreLinImage()
    End Sub

    Private Sub getCalreLinTextBox()
    End Sub

    Private Sub clearColumnTextBox()
        ' 柱テキストボックスクリア
        m_pillar.nColumnLoc = 2     ' 2006.07.21
        ' Resetting nColumnLoc to 2 matters because setColumnToTextBox indexes m_strColumnLoc with
        ' it.
        txtColumnLoc.Text = ""
        txtPillarSize.Text = ""
        txtTekkinhi.Text = ""
        txtReinMainName.Text = ""
        txtHoopName.Text = ""
        picHoopName.Image = Nothing
        picPillarPlan.Image = Nothing
        txtHookNum.Text = ""
        txtHookNumAll.Text = ""
        txtPw.Text = ""
    End Sub

    Private Sub showTekkinHi(ByVal bShow As Boolean)
        lblTekkinhi.Visible = bShow
        ' 2値化のみの場合は表示しない
        txtTekkinhi.Visible = bShow
        lblTekkinhi2.Visible = bShow
    End Sub

    Private Sub setColumnToTextBox()
        ' 柱テキストボックス表示
        Select Case m_pillar.nHookNum
            ' nHookNum 0 and 2 get their own label text, and any other count falls into the third
            ' wording.
            Case 0
                lblHookLoc.Text = "本 (フックなし)"
            Case 2
                lblHookLoc.Text = "本 (四隅)"
            Case Else
                lblHookLoc.Text = "本 (全数)"
        End Select

        txtColumnLoc.Text = m_strColumnLoc(m_pillar.nColumnLoc)

        ' 20051117ここより下は柱寸法が0の場合には表示しない
        If m_pillar.dPillarSize = 0 Then Exit Sub

        ' The return just above skips everything from here when the pillar size is 0. That
        ' includes the reinforcement ratio below, which divides by the size squared.
        subCalcPw(m_pillar.nHoopNumberX, m_pillar.nHoopNumberY, m_pillar.strHoopRadius, txtPw, m_pillar.dPillarSize, Val(m_pillar.strHoopPitch))
        txtPillarSize.Text = m_pillar.dPillarSize.ToString
        ' m_nHybrid 1 hides the ratio box and its labels, and 2 computes and shows the ratio. Any
        ' other value leaves their visibility as it was.
        Select Case m_nHybrid
            Case 1
                ' 20061003 2値化のみの場合は鉄骨比は表示しない
                showTekkinHi(False)
            Case 2
                Dim total_num, CrossSec, Tekkin_hi As Double
                ' Bars around a rectangular perimeter: each side count is taken twice and the four
                ' corner bars, counted in both directions, are removed. Example: 4 bars in X and 4
                ' in Y gives (4+4)*2-4 = 12.
                total_num = (m_pillar.nReinMainNumX + m_pillar.nReinMainNumY) * 2 - 4
                ' 20111025 修正 配筋名からＤをとって値を参照するよう修正
                CrossSec = CDbl(m_htReinCrossSec("D" & m_pillar.strReinforcementRadius))
                ' The ratio is total bar area over the pillar section with the size divided by 10,
                ' times 100. Example: 12 bars of area 3.871 in a 500 pillar gives
                ' 12*3.871/(50*50)*100 = 1.858, shown as "1.86".
                Tekkin_hi = (total_num * CrossSec) / (m_pillar.dPillarSize / 10 * m_pillar.dPillarSize / 10) * 100
                txtTekkinhi.Text = Tekkin_hi.ToString("0.00")
                ' A ratio below 0.8 is shown in red on the Control back color. The other branch
                ' only sets the text back to black.
                If Tekkin_hi < 0.8 Then
                    txtTekkinhi.BackColor = System.Drawing.SystemColors.Control
                    txtTekkinhi.ForeColor = Color.Red
                Else
                    txtTekkinhi.ForeColor = Color.Black
                End If
                ' 20061003 ハイブリッドのみの場合は2値化/ハイブリットを表示する
                showTekkinHi(True)
            Case Else
        End Select
        txtReinMainName.Text = getReinMainName()
        txtHoopName.Text = getHoopName()


        ' Only hoop counts 2 to 6 have an image. Any other count leaves whatever picHoopName
        ' already shows, which is empty after clearColumnTextBox.
        If m_pillar.nHoopNumberX = 2 Then
            picHoopName.Image = My.Resources.HP2
        ElseIf m_pillar.nHoopNumberX = 3 Then
            picHoopName.Image = My.Resources.HP3
        ElseIf m_pillar.nHoopNumberX = 4 Then
            picHoopName.Image = My.Resources.HP4
        ElseIf m_pillar.nHoopNumberX = 5 Then
            picHoopName.Image = My.Resources.HP5
        ElseIf m_pillar.nHoopNumberX = 6 Then
            picHoopName.Image = My.Resources.HP6
        End If

        ' 2次補強を表示する
        setShowFC()

        ' txtHookNum_Anc repeats the hook count for the anchor bolt and footing slab calculation.
        txtHookNum.Text = m_pillar.nHookNum.ToString
        txtHookNumAll.Text = m_pillar.nHookNumAll.ToString
        ' アンカーボルト、基礎スラブ計算用
        txtHookNum_Anc.Text = m_pillar.nHookNum.ToString
    End Sub

    Private Sub clearBaseBeamTextBox()
        ' 基礎梁テキストボックスクリア
        txtBaseMain.Text = ""
        txtBaseMainMaterial.Text = ""
        txtBaseMainNum.Text = ""
        txtBaseStir.Text = ""
        txtBaseStirMaterial.Text = ""
        txtBaseStirPitch.Text = ""
        picBaseStirNum.Image = Nothing
    End Sub

    Private Sub setBaseBeamToTextBox()
        ' 基礎梁テキストボックス表示
        ' 20051117 基礎梁のみの場合は補強筋なし
        clearBaseBeamTextBox()
        ' Clearing first means that a pillar with no base stirrups shows all base beam boxes
        ' empty. The main bar values are filled only when stirrups exist.
        If m_pillar.nBaseStirNum > 0 Then
            txtBaseStir.Text = "D" & m_pillar.nBaseStirDiameter.ToString
            txtBaseStirMaterial.Text = m_pillar.strBaseStirMaterial
            txtBaseStirPitch.Text = m_pillar.nBaseStirPitch.ToString
            txtBaseMain.Text = "D" & m_pillar.nFootingbeamRadius.ToString
            txtBaseMainMaterial.Text = m_pillar.strFootingbeamMaterial
            txtBaseMainNum.Text = m_pillar.nFootingbeamNum.ToString
        End If
        ' Images exist for stirrup counts 2 to 6. Count 1 or more than 6 keeps the Nothing set by
        ' the clear above.
        Select Case m_pillar.nBaseStirNum
            Case 0
                picBaseStirNum.Image = Nothing
            Case 2
                ' 基礎梁補強筋画像ファイル表示
                picBaseStirNum.Image = My.Resources.ST2
            Case 3
                ' 基礎梁補強筋画像ファイル表示
                picBaseStirNum.Image = My.Resources.ST3
            Case 4
                ' 基礎梁補強筋画像ファイル表示
                picBaseStirNum.Image = My.Resources.ST4
            Case 5
                ' 基礎梁補強筋画像ファイル表示
                picBaseStirNum.Image = My.Resources.ST5
            Case 6
                ' 基礎梁補強筋画像ファイル表示
                picBaseStirNum.Image = My.Resources.ST6
        End Select
    End Sub

    Private Sub clearAllTextBox()
        clearKeyPlanTextBox()       ' キープランテキストボックスクリア
        clearCalreLinTextBox()        ' NC基礎等テキストボックスクリア
        clearColumnTextBox()        ' 柱テキストボックスクリア
        clearBaseBeamTextBox()
    End Sub

    Private Sub subInitForm()
        ' フォーム初期化=================================
        lbooInitflg = True

        ' すべてのテキストボックスの初期化
        clearAllTextBox()

        ' ガンマ値表示
        setShowGamma(m_Env.dGammaCoefficientX, m_Env.dGammaCoefficientY)

        '2次補強の設定
        setShowFC()

        ' ペデスタル応力度
        clearStressGraphList(dgvCalreLinGraphList)
        ' The pillar stress list is reset only in hybrid mode 2, the only mode in which redrawPage
        ' shows the pillar graph.
        If m_nHybrid = 2 Then
            clearStressGraphList(dgvPillarGraphList)
        End If

        ' 柱筋断面を表示する
        chkPillarLine.Checked = False
        ' Clearing the check box raises CheckedChanged when it was checked, and that handler has
        ' no lbooInitflg check, so it recalculates the current column at this point.
        m_bPillarLine = False

        ' 20060217
        m_strUltimate = "1.0"
        txtUltimate.Text = m_strUltimate
        lblTy.Text = "kN"
        lblTu.Text = "kN"

        ' From here on, the Click handler on chkPillarLine reacts to user changes again.
        lbooInitflg = False

        ' The in-grid editors are hidden and their editing flags cleared, so the form starts with
        ' no column edit in progress.
        txtColumnInfo.Visible = False
        cmbColumnLoc.Visible = False
        cmbColumnGroup.Visible = False
        g_bTxtColumnEditing = False
        g_bCmbColumnEditing = False
    End Sub

    ''' <summary>
    ''' Resets the numeric stress cells to "0.00". A DataGridView indexer takes the column first, so
    ''' the value held in nRow selects columns 3, 4 and 6. The offset loop walks rows 3..9 when i =
    ''' 0 and rows 10..16 when i = 1, which matches the X and Y blocks labelled in column 1 by the
    ''' painting handler.
    ''' </summary>
    Public Sub clearStressGraphList(ByRef ctrsprList As DataGridView)
        Dim nPointOffset As Long
        Dim nRow, nClm2 As Integer
        ' 応力度リストの数値を初期化する
        For i As Integer = 0 To 1
            ' The offset of 7 moves from the X rows to the Y rows. IIf returns Object, so the
            ' value is converted back with CInt below.
            nPointOffset = IIf(i = 0, 0, 7)
            ' 長期＝================================================
            nRow = 3
            For j As Integer = 3 To 9
                nClm2 = CInt(j + nPointOffset)
                ctrsprList(nRow, nClm2).Value = "0.00"
            Next
            nRow = 4
            For j As Integer = 3 To 9
                nClm2 = CInt(j + nPointOffset)
                ctrsprList(nRow, nClm2).Value = "0.00"
            Next
            ' 短期＝================================================
            nRow = 6
            For j As Integer = 3 To 9
                nClm2 = CInt(j + nPointOffset)
                ctrsprList(nRow, nClm2).Value = "0.00"
            Next
        Next
    End Sub

    Private Sub redrawPage()
        ' Graphs are re-homed only once a management ID is selected and the calculation has
        ' reached level 1. The pillar drawing is refreshed in every case.
        If m_nManagementID > 0 AndAlso m_nCalcEntryLevel > 0 Then
            ' イベントによるグラフの再表示
            ' ペデスタル グラフの再表示
            ginCalreLin.MoveHome(picCalreLinGraph, 1)

            ' コラム応力表
            Select Case m_nHybrid
                Case 1
                    ' 2値化
                Case 2
                    ' ハイブリッド
                    ginPillar.MoveHome(picPillarGraph, 1)
                Case Else
            End Select
        End If

        ' 柱グラフ
        drawPillar()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        redrawPage()
    End Sub

    Private Sub chkPillarLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPillarLine.Click
        ' クリックイベント    20060217
        If lbooInitflg = True Then Exit Sub

        ' The check state is copied to m_bPillarLine before the recalculation, which reads it. The
        ' text turns blue (0,0,255) when checked and red (255,0,0) when unchecked.
        m_bPillarLine = chkPillarLine.Checked
        If m_bPillarLine = True Then
            chkPillarLine.ForeColor = Color.FromArgb(CInt(&H0), CInt(&H0), CInt(&HFF))
        Else
            chkPillarLine.ForeColor = Color.FromArgb(CInt(&HFF), CInt(&H0), CInt(&H0))
        End If
        CalculateOneColumn(m_nManagementID, True)       ' 柱サブデータが0件のフィールドもあるので
        ' Marks the document as modified after the user changes the check box.
        lbooChangeflg = True        ' データが変更された
    End Sub

    Private Sub showCalcAnchorTab()
        ' アンカーボルト、基礎スラブ計算
        ' uprコントロールの初期化
        ' 2005/09/06
        If m_bShowForm = False Then Exit Sub
        ' nCalcCase stays 0 if neither radio button is checked. Checking one radio button raises
        ' CheckedChanged on both buttons of the pair, so a single switch runs this calculation
        ' twice.
        Dim nCalcCase As Integer
        If rdoShort.Checked Then nCalcCase = 2
        If rdoFinal.Checked Then nCalcCase = 3
        ' The True argument here contrasts with the False used from
        ' calcOneColumn_PillarStressWithGraph, which only needs the resulting ratios.
        Call calcEachCase_PillarAnchor(nCalcCase, True)
    End Sub

    Private Sub btnRedrawPillar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedrawPillar.Click
        ' 柱グラフの再表示
        drawPillar()
    End Sub

#Region "ファイルメニュー関連"
    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        ' 中間保存の推奨警告_20051206
        askSave()
        ' askSave runs first so the user can save the current work before initCalreLinDocument
        ' replaces it.
        initCalreLinDocument(False)
    End Sub

    Private Sub rdoShort_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoShort.CheckedChanged
        ' 長期荷重、終局荷重ラジオボタン
        showCalcAnchorTab()
    End Sub

    Private Sub rdoFinal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFinal.CheckedChanged
        showCalcAnchorTab()
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        doFileOpen()
    End Sub

    Private Sub mnuFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImport.Click
        doImport()
    End Sub

    Private Sub mnuFileImportStress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImportStress.Click
        doStressImport()
    End Sub

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        doSave()
    End Sub

#End Region

    Private Sub chkPillarLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPillarLine.CheckedChanged
        ' Raised on both user and programmatic changes and with no lbooInitflg check, so it also
        ' runs during subInitForm. It mirrors the Click handler without the color or modified-flag
        ' changes.
        m_bPillarLine = chkPillarLine.Checked
        CalculateOneColumn(m_nManagementID, True)       ' 柱サブデータが0件のフィールドもあるので
    End Sub

    Public Sub calcOneColumn_PillarStressWithGraph(ByVal nManagementID As Integer, ByVal bShowImage As Boolean, Optional ByVal bMoveHome As Boolean = False)
        Dim nMaxX, nMinX As Double

        nMaxX = 0#
        nMinX = 0#
        ' Add 20061206
        Dim bPillarStress As Boolean = True
        Dim bCalreLinStress As Boolean = True
        Dim bCalcOk As Boolean


        ' nCenterGamma and nPeripheryGamma are read for each load case from columns 5 and 6 of
        ' g_sArrOneColumnPillarGraphList, and the largest of each is kept in nMaxX and nMinX.
        Dim nCenterGamma, nPeripheryGamma As Double
        Dim strCenterGammaList, strCenterCase, strOneColumnPillarGraphList() As String
        Dim strPeripheryGammaList As String
        Dim strPeripheryCase As String
        Dim strSQl, strPillarName, strCalreLinModel As String
        strCenterCase = ""
        strCenterGammaList = ""
        strPeripheryCase = ""
        strPeripheryGammaList = ""
        ' Add 20061206
        ReDim strOneColumnPillarGraphList(20)
        ' Mod 20070530
        m_strListRCStressResult = ""       ' 20070907
        ' Both trackers start near the lowest Double value, so the first case's value always
        ' replaces them. Even a negative gamma records its case title and list text.
        nMaxX = -1.7E+308
        nMinX = -1.7E+308
        ' Add 20061206
        bPillarStress = True
        bCalreLinStress = True

        ' The ID is an Integer, so concatenating it into the SQL yields a plain numeric literal.
        strSQl = "SELECT [PillarName] FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID.ToString

        strPillarName = execSQLScalar(strSQl)

        strSQl = "SELECT [CalreLinModel] FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID.ToString
        strCalreLinModel = execSQLScalar(strSQl)

        ' 応力計算（１物件）-柱部分=====================================================================
        bCalcOk = calcAllCase_PillarStress()

        ' 再描画
        If bShowImage Then
            ' 初期化
            subGraphClear(ginPillar, picPillarGraph)
            ' Gammaの場合の描画ポイント数の違い
            Dim nGamma As Integer
            ' メイン表=====================================================================================
            If rdoPillarDirectX.Checked = True Then
                ' The direction radio picks which gamma set drawPillarStressGraph draws: 0 when X
                ' is selected, otherwise 1.
                nGamma = 0
            Else
                nGamma = 1
            End If
            ' The graph is drawn only when calcAllCase_PillarStress reports success. On failure
            ' the cleared graph is left empty, but the summary below is still built from the
            ' array.
            If bCalcOk Then
                ' Add 20070621 応力度の計算結果なし
                ' 柱表で3種つなげて書ける
                drawPillarStressGraph(ginPillar, picPillarGraph, nGamma)
                ' MoveHome is used only in hybrid mode 2 and when the caller asks for it;
                ' otherwise the current view is kept and only redrawn.
                If m_nHybrid = 2 And bMoveHome = True Then
                    ginPillar.MoveHome(picPillarGraph, 1)
                Else
                    ginPillar.Redraw(picPillarGraph)
                End If
            End If
        End If
        ' Indices 0..13 are the 14 load cases. Cases 0..6 get the X direction suffix and 7..13 the
        ' Y direction suffix, and their titles come from grid rows 3..16.
        For i As Integer = 0 To 13
            ' The case title, as the NC base key plan builds it: the rows are the same load cases.
            strOneColumnPillarGraphList(i) = dgvCalreLinGraphList.Item(2, i + 3).Value & "(" & IIf(i < 7, "X方向", "Y方向") & ")"
            ' A column 7 result containing "NG" or "不可" fails the pillar stress. In hybrid mode 2
            ' it also fails the NC base stress, so that mode needs both to pass.
            If g_sArrOneColumnPillarGraphList(7, i).IndexOf("NG") >= 0 Or g_sArrOneColumnPillarGraphList(7, i).IndexOf("不可") >= 0 Then
                bPillarStress = False
                If m_nHybrid = 2 Then
                    bCalreLinStress = False
                End If
            End If
            ' Mod 20061207
            If g_sArrOneColumnPillarGraphList(8, i).IndexOf("NG") >= 0 Or g_sArrOneColumnPillarGraphList(8, i).IndexOf("不可") >= 0 Then
                bCalreLinStress = False
            End If

            ' Val reads the leading number and returns 0 for text that does not start with a
            ' number.
            nCenterGamma = Val(g_sArrOneColumnPillarGraphList(5, i))
            nPeripheryGamma = Val(g_sArrOneColumnPillarGraphList(6, i))

            ' The test is strictly greater, so on a tie the earlier case keeps the recorded title
            ' and list text.
            If nMaxX < nCenterGamma Then
                nMaxX = nCenterGamma
                ' Add 20061226
                strCenterCase = strOneColumnPillarGraphList(i)
                ' Add 20061206
                strCenterGammaList = g_sArrOneColumnPillarGraphList(7, i)
            End If
            If nMinX < nPeripheryGamma Then
                nMinX = nPeripheryGamma
                ' Add 20061226
                strPeripheryCase = strOneColumnPillarGraphList(i)
                ' Add 20061206
                strPeripheryGammaList = g_sArrOneColumnPillarGraphList(8, i)
            End If
        Next i

        ' 柱応力度表    20060215
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 0) = strPillarName
        ' One row per management ID, columns 0..9: name, model, NC value copied from
        ' m_strAllStrengthKeyplanNC, center max, its case, its list text, periphery max, its case,
        ' its list text, and the anchor ratio in mode 1 only.
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 1) = strCalreLinModel
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 2) = gDefine.m_strAllStrengthKeyplanNC(nManagementID, 2)
        ' Mod 20061227
        If bPillarStress = True Then
            ' The format gives two decimals padded to five characters, so 0.85 becomes " 0.85" and
            ' 12.34 stays "12.34". A failing case overrides the number with "NG".
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 3) = nMaxX.ToString("0.00").PadLeft(5)
        Else
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 3) = "NG"
        End If
        ' Add 20061226
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 4) = strCenterCase
        ' Add 20061206
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 5) = strCenterGammaList
        ' Mod 20061227
        If bCalreLinStress = True Then
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 6) = nMinX.ToString("0.00").PadLeft(5)
        Else
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 6) = "NG"
        End If

        ' m_strListRCStressResult stays empty for any m_nHybrid other than 1 or 2, since it is
        ' reset to "" at the start.
        Select Case m_nHybrid
            Case 1
                If bCalreLinStress = True Then
                    m_strListRCStressResult = "OK"
                Else
                    m_strListRCStressResult = "NG"
                End If
            Case 2
                If bPillarStress = True And bCalreLinStress = True Then
                    m_strListRCStressResult = "OK"
                Else
                    m_strListRCStressResult = "NG"
                End If
        End Select

        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 7) = strPeripheryCase
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 8) = strPeripheryGammaList

        ' In mode 1 the anchor calculation runs for cases 2 and 3 without display. Each run's
        ' m_pillar fields are read immediately afterwards, before the next run overwrites them.
        If m_nHybrid = 1 Then
            ' 2値化
            Dim nCalcCase As Integer
            nCalcCase = 2
            ' アンカー強度
            Dim dAnchorRatio_S, dAnchorRatio_L As Double
            Call calcEachCase_PillarAnchor(nCalcCase, False)
            ' Ratio of anchor stress to the sum of dStressSum and dStirStrength, which must be
            ' read before the next calcEachCase_PillarAnchor call replaces them.
            dAnchorRatio_S = m_pillar.dAnchorStress / (m_pillar.dStressSum + m_pillar.dStirStrength)
            nCalcCase = 3
            Call calcEachCase_PillarAnchor(nCalcCase, False)
            dAnchorRatio_L = m_pillar.dAnchorStress / (m_pillar.dStressSum + m_pillar.dStirStrength)
            ' The larger of the two ratios is stored, formatted like the gamma values. Example:
            ' 0.62 and 0.71 store " 0.71".
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 9) = IIf(dAnchorRatio_S > dAnchorRatio_L, dAnchorRatio_S.ToString("0.00").PadLeft(5), dAnchorRatio_L.ToString("0.00").PadLeft(5))
        End If
    End Sub

    Public Sub calcOneColumn_CalreLinStressWithGraph(ByVal bShowImage As Boolean)
        ' ペデスタル単独応力計算
        ' Add 20061108
        calcOneColumn_CalreLinStress()
        ' ペデスタル応力度      検索結果を取得しリストに表示する
        ' [0]　柱名    [1]　X寸      [2]　Y寸
        ' [3]　最大押込み     [4]　方向
        ' [5]　最大引抜き     [6]　方向
        ' グラフの応力度表示
        drawCalreLinStressListGraph(bShowImage)
    End Sub

    Private Sub drawCalreLinStressListGraph(ByVal bShowImage As Boolean)
        ' Shows the region state from m_pillar.nColumnCorT on both labels, draws the NC base graph
        ' for the chosen direction and, when showing, copies the result array into
        ' dgvCalreLinGraphList.
        Dim nGamma As Integer

        ' ペデスタル応力度      検索結果を取得しリストに表示する

        checkExsistStress()
        ' lblStressInfo is blanked first, but a nColumnCorT outside 0..2 leaves lblStressCorT and
        ' both back colors as they were.
        lblStressInfo.Text = ""
        ' Mod 20061115
        ' コラム応力表（圧縮側領域／引張側領域）　柱応力グラフの描画
        Select Case m_pillar.nColumnCorT
            Case 0 ' 領域エラー
                lblStressInfo.Text = "領域エラー"
                lblStressInfo.BackColor = Color.Red
                lblStressCorT.Text = "領域エラー"
                lblStressCorT.BackColor = Color.Red
            Case 1 ' 圧縮側領域
                lblStressInfo.Text = "圧縮側領域"
                lblStressInfo.BackColor = Color.Aqua
                lblStressCorT.Text = "圧縮側領域"
                lblStressCorT.BackColor = Color.Aqua
            Case 2 ' 引張側領域
                lblStressInfo.Text = "引張側領域"
                lblStressInfo.BackColor = Color.LightYellow
                lblStressCorT.Text = "引張側領域"
                lblStressCorT.BackColor = Color.LightYellow
        End Select

        ' Same direction rule as the pillar graph: the X radio gives 0 and anything else gives 1.
        If rdoDirectX.Checked = True Then
            nGamma = 0
        Else
            nGamma = 1
        End If

        ' bShowImage is passed through here, but re-homing and the grid update below happen only
        ' when it is True.
        drawCalreLinStressGraph(ginCalreLin, picCalreLinGraph, nGamma, bShowImage)

        If bShowImage Then
            ginCalreLin.MoveHome(picCalreLinGraph, 1)

            ' The True flag is passed on to setStrengthArrayToDGV along with the array, its column
            ' definitions and the target grid.
            setStrengthArrayToDGV(g_sArrOneColumnCalreLinGraphList, g_sArrCalreLinGraphListCol, dgvCalreLinGraphList, True)

            ' 鉄筋工事数量保存=============================================
            ' 計算第二段階から 20080407
            If m_nCalcEntryLevel > 1 Then
                ' The stored quantities are updated only from calculation entry level 2 onwards,
                ' and only when the results are also being shown.
                updateDBPillarByID(m_nManagementID, 5)
            End If

        End If
    End Sub

End Class
