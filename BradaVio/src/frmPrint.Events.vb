' Event handlers for a print preview form: they choose which content is shown (column list,
' graphs, key plans or floor slabs), page through print pages, pass mouse, zoom and resize input
' to g_ginPrint, and step through floor slab sub-pages. The shared variable g_nDispKind selects
' both the visible print options and the draw routine used by drawCurrentPage. Page-changing
' handlers call setCurrentPage before drawCurrentPage, because drawing reads the page that
' setCurrentPage stores. subSetForm must run first: it sets up g_ginPrint through initGraph, and
' most handlers do nothing until g_bShown is set.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

#Region "変数"
    '-------------------------
    '  変数 
    '-------------------------
    '描画が完了したかを保持する

#End Region

#Region "フォーム表示のときのイベント処理"

    ''' <summary>
    ''' Sets which print options are visible from g_nDispKind. For the column list, the second flag
    ''' is True only when g_nListRow exceeds PR_LISTMAX, which is when the list needs more than one
    ''' page. Floor slab kinds reach Case Else, so the options stay as they were.
    ''' </summary>
    Private Sub showPrintRange()
        Select Case g_nDispKind
            Case CMODE_COLUMNLIST
                'NCベース鍵図を非表示にする
                grpCalreLinKeyPlan.Visible = False
                Dim bL As Boolean
                If g_nListRow > PR_LISTMAX Then
                    bL = True
                Else
                    bL = False
                End If
                showPrintOption(False, bL, False)
            Case CMODE_NCGRAPH, CMODE_PILLARGRAPH
                showPrintOption(False, True, True)
            Case CMODE_ANCGRAPH
                showPrintOption(False, True, True)
            Case CMODE_NCBASEKEYPLAN, CMODE_PILLARKEYPLAN
                showPrintOption(True, False, True)
            Case Else
                '処理なし
        End Select
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: option visibility, clearing the picture, reading printer settings,
    ''' then one draw routine chosen by g_nDispKind. bHome reaches only the key plan routines. A
    ''' kind not listed here leaves the picture cleared.
    ''' </summary>
    Private Sub drawCurrentPage(Optional ByVal bHome As Boolean = True)
        showPrintRange()
        '全消去
        Call clearAllImages(g_ginPrint, picPrint)
        getPrinterSettings()
        '表示画像の指定
        Select Case g_nDispKind
            Case CMODE_COLUMNLIST
                draw_ColumnList()
            Case CMODE_NCGRAPH
                draw_CalreLinInfo()
            Case CMODE_PILLARGRAPH
                draw_PillarInfo()
            Case CMODE_ANCGRAPH
                draw_CalreLinAnchor()
            Case CMODE_NCBASEKEYPLAN
                draw_KeyPlan(DRAWTYPE_CALRELIN, bHome)

            Case CMODE_PILLARKEYPLAN
                draw_KeyPlan(DRAWTYPE_PILLAR, bHome)
            Case CMODE_FLOOR_SLAB_CALRELIN
                draw_FloorSlab(DRAWTYPE_CALRELIN)

            Case CMODE_FLOOR_SLAB_PILLAR
                draw_FloorSlab(DRAWTYPE_PILLAR)

        End Select

    End Sub

    ''' <summary>
    ''' A negative nType opens the full selection mode on the column list. Any other value hides the
    ''' selector and shows a single floor slab view whose kind is nType offset by
    ''' CMODE_FLOOR_SLAB_NONE.
    ''' </summary>
    Public Sub subSetForm(Optional ByVal nType As Integer = -1)
        If nType < 0 Then
            grpSelectObject.Visible = True
            btnFloorSlab.Visible = False
            rdoCoulmnList.Visible = True
            rdoCalreLinGraph.Visible = True
            rdoCalreLinKeyPlan.Visible = True
            rdoPillarKeyPlan.Visible = True
            ' Which graph radio is shown depends on m_nHybrid. Any other value leaves both radios
            ' as they were.
            Select Case (m_nHybrid)
                Case FORYMER 'T
                    rdoColumnGraph.Visible = False
                    rdoAnchorCalc.Visible = True
                Case NEWER 'N
                    rdoColumnGraph.Visible = True
                    rdoAnchorCalc.Visible = False
            End Select
            '柱列表保持用
            g_nListRow = getColumnListRow()
            ' ReDim without Preserve discards any earlier page selection. With 25 rows the array
            ' spans 0..35, and elements 0..25 are set True.
            ReDim g_bArrPage(0 To (g_nListRow + 10))
            Dim i As Integer
            For i = 0 To g_nListRow
                g_bArrPage(i) = True
            Next i
            '表示の対象設定
            g_nDispKind = CMODE_COLUMNLIST
        Else
            ' The radio's location is relative to its group box, so adding the group's location
            ' places the button at the same spot in form coordinates.
            btnFloorSlab.Location = New Point(rdoCoulmnList.Location.X + grpSelectObject.Location.X, rdoCoulmnList.Location.Y + grpSelectObject.Location.Y)
            grpSelectObject.Visible = False
            btnFloorSlab.Visible = True
            g_nDispKind = nType + CMODE_FLOOR_SLAB_NONE
        End If
        ' The graph must be initialised before line width is set and before the first draw uses
        ' g_ginPrint.
        initGraph(g_ginPrint, picPrint)
        g_ginPrint.setLineWidthEnable(False)
        '描画
        Call drawCurrentPage()
    End Sub

    Private Sub frmPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        moveHome()
    End Sub

    'キャンセルボタン
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws fixed sample text at the top-left of the page, using the printer's Graphics.
    ''' </summary>
    Private Sub printCase1(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim fS As New Font("ＭＳ 明朝", 64, FontStyle.Bold)
        'Graphics の文字列描画メソッド DrawString は既定では左上隅の点を指定する
        e.Graphics.DrawString("こんにちは", fS, Brushes.Red, 10, 10)

    End Sub

    Private Sub printCase2(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim fS As New Font("ＭＳ 明朝", 64, FontStyle.Bold)
        Dim p As New Pen(Color.Blue, 20)
        ' The gradient runs from x=0 to x=210, which roughly spans the 10..210 rectangle filled
        ' below.
        Dim br As New LinearGradientBrush( _
               New PointF(0, 100), _
               New PointF(210, 100), _
               Color.Red, _
               Color.Wheat)
        Dim hbr As New HatchBrush( _
                HatchStyle.Cross, _
                Color.Green)

        '点線のスタイルを設定する
        p.DashStyle = Drawing2D.DashStyle.DashDotDot
        '矩形、楕円、線を描画する
        e.Graphics.FillRectangle(br, 10, 10, 200, 200)
        e.Graphics.FillEllipse(hbr, 10, 300, 200, 200)
        e.Graphics.DrawLine(p, 10, 600, 410, 600)

    End Sub

    ''' <summary>
    ''' Draws the margin rectangle and both of its diagonals, taking all coordinates from
    ''' MarginBounds.
    ''' </summary>
    Private Sub printCase3(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '印刷の座標と大きさを宣言
        Dim x, y, w, h As Integer
        '印刷の大きさを取得
        x = e.MarginBounds.X
        y = e.MarginBounds.Y
        w = e.MarginBounds.Width
        h = e.MarginBounds.Height
        '印刷の大きさの枠を描く
        e.Graphics.DrawRectangle(Pens.Black, e.MarginBounds)
        '2本の線を交差させる
        e.Graphics.DrawLine(Pens.Black, x, y, x + w, y + h)
        e.Graphics.DrawLine(Pens.Black, x + w, y, x, y + h)

    End Sub

    Private Sub printCase4(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Reads the text file as Shift-JIS and prints one line per row, starting at the top-left
        ' margin.
        Dim sr As New System.IO.StreamReader( _
                                    "C:\Program Files\Common Files\System\Ole DB\MSDASQLreadme.txt", _
                                    System.Text.Encoding.GetEncoding("Shift-JIS"))

        Dim fH As Font = New Font("ＭＳ明朝", 36, FontStyle.Bold)
        Dim lS As Single = fH.GetHeight(e.Graphics)

        Dim p As String
        '印刷マージン
        Dim x As Integer = e.MarginBounds.X
        Dim y As Integer = e.MarginBounds.Y

        '初めの行から順に印刷する
        While sr.Peek() >= 0
            p = sr.ReadLine()
            '印刷する
            e.Graphics.DrawString(p, fH, Brushes.Black, x, y)
            ' y is an Integer, so each Single step is rounded when it is added. For example, a
            ' line height of 48.3 advances y by 48 each time.
            y = y + lS
        End While
        sr.Close()
    End Sub

    '柱列表一覧
    Private Sub rdoCoulmnList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCoulmnList.CheckedChanged
        ' CheckedChanged fires on the radio that is cleared as well as on the one that is set, so
        ' the Checked test limits this to the new selection. g_bShown blocks redraws while the
        ' form is being set up.
        If rdoCoulmnList.Checked AndAlso g_bShown Then

            g_nDispKind = CMODE_COLUMNLIST

            ' The graph and list modes return to the first page before drawing. The key plan
            ' handlers below keep the current page.
            setCurrentPage(PAGE_HOME)
            Call drawCurrentPage()
        End If
    End Sub

    'NCベース支圧グラフ
    Private Sub rdoCalreLinGraph_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCalreLinGraph.CheckedChanged
        If rdoCalreLinGraph.Checked AndAlso g_bShown Then

            g_nDispKind = CMODE_NCGRAPH

            setCurrentPage(PAGE_HOME)
            Call drawCurrentPage()
        End If
    End Sub

    '柱脚支圧グラフ
    Private Sub rdoColumnGraph_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoColumnGraph.CheckedChanged
        If rdoColumnGraph.Checked AndAlso g_bShown Then

            g_nDispKind = CMODE_PILLARGRAPH

            setCurrentPage(PAGE_HOME)
            Call drawCurrentPage()

        End If
    End Sub

    'アンカー算定
    Private Sub rdoAnchorCalc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAnchorCalc.CheckedChanged
        If rdoAnchorCalc.Checked AndAlso g_bShown Then

            g_nDispKind = CMODE_ANCGRAPH

            setCurrentPage(PAGE_HOME)
            Call drawCurrentPage()

        End If
    End Sub

    'NCベース位置関係鍵図
    Private Sub rdoCalreLinKeyPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCalreLinKeyPlan.CheckedChanged
        ' No setCurrentPage here, so a key plan is drawn without changing the page number.
        If rdoCalreLinKeyPlan.Checked AndAlso g_bShown Then

            g_nDispKind = CMODE_NCBASEKEYPLAN

            Call drawCurrentPage()

        End If
    End Sub

    '柱脚位置関係鍵図
    Private Sub rdoPillarKeyPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPillarKeyPlan.CheckedChanged
        If rdoPillarKeyPlan.Checked AndAlso g_bShown Then

            g_nDispKind = CMODE_PILLARKEYPLAN

            Call drawCurrentPage()
        End If
    End Sub

    Private Sub btnFloorSlab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFloorSlab.Click
        ' This button always shows the NC-base slab kind, whatever value subSetForm used to open
        ' slab mode.
        g_nDispKind = CMODE_FLOOR_SLAB_CALRELIN
        Call drawCurrentPage()
    End Sub

    ''' <summary>
    ''' Converts the mouse button into the command code g_ginPrint expects. Other buttons, or no
    ''' button during a plain move, give the Integer default of 0.
    ''' </summary>
    Private Function getMouseButton(ByVal e As MouseEventArgs) As Integer
        Select Case e.Button
            Case MouseButtons.Left
                getMouseButton = CMD_MOUSE_L
            Case MouseButtons.Right
                getMouseButton = CMD_MOUSE_R
            Case MouseButtons.Middle
                getMouseButton = CMD_MOUSE_M
        End Select
    End Function

    Private Sub picGin_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseWheel
        Dim clsPic As PictureBox
        clsPic = CType(sender, PictureBox)
        ' The wheel position and Delta pass straight to g_ginPrint, which handles zooming.
        Call g_ginPrint.MouseWheel(clsPic, e.X, e.Y, e.Delta)
    End Sub

    '画像ボックス マウスダウン
    Private Sub picGraph_MouseDown(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseDown
        Dim nButton As Integer
        ' The SizeAll cursor marks a drag in progress. MouseUp sets it back to the default cursor.
        Me.Cursor = Cursors.SizeAll
        nButton = getMouseButton(e)
        g_ginPrint.MouseDown(Me.picPrint, nButton, e.X, e.Y)
        ' Focus is given so that later mouse wheel events reach the picture box.
        picPrint.Focus()
    End Sub

    '画像ボックス マウスアップ
    Private Sub picGraph_MouseUp(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseUp
        Dim nButton As Integer
        Me.Cursor = Cursors.Default     'カーソルをデフォルトのスタイルに
        nButton = getMouseButton(e)
        g_ginPrint.MouseUp(Me.picPrint, nButton, e.X, e.Y)
    End Sub

    '画像ボックス マウスムーブ
    Private Sub picGraph_MouseMove(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseMove
        Dim nButton As Integer
        nButton = getMouseButton(e)
        g_ginPrint.MouseMove(Me.picPrint, nButton, e.X, e.Y)
    End Sub

    'リサイズ
    Private Sub frmPrint_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize also fires while the form is being built, so re-homing waits until g_bShown is
        ' set.
        If g_bShown Then
            Call g_ginPrint.MoveHome(picPrint, 1)
        End If
    End Sub
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Home and both zoom buttons send command codes through one entry point on g_ginPrint.
        g_ginPrint.SelectInCommand(picPrint, CMD_BTNHOME)
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        g_ginPrint.SelectInCommand(picPrint, CMD_BTNZOOMIN)
    End Sub
    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        g_ginPrint.SelectInCommand(picPrint, CMD_BTNZOOMOUT)
    End Sub

    Private Sub chkDispValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispValue.CheckedChanged
        If g_bShown Then
            ' Uses the default bHome=True, so a key plan view is reset. The other two checkboxes
            ' pass False to keep the current view.
            drawCurrentPage()
        End If
    End Sub

    Private Sub chkDispCorT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispCorT.CheckedChanged
        If g_bShown Then
            drawCurrentPage(False)
        End If
    End Sub

    Private Sub chkDispList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispList.CheckedChanged
        If g_bShown Then
            drawCurrentPage(False)
        End If
    End Sub

    ''' <summary>
    ''' Returns the row count of the main form's column grid, minus one when m_nState is
    ''' STATE_NUM0_ADD_CANCEL.
    ''' </summary>
    Private Function getColumnListRow() As Integer
        '柱列表の最大行数取得
        getColumnListRow = frmMain.dgvColumnList.RowCount
        If m_nState = STATE_NUM0_ADD_CANCEL Then
            getColumnListRow = getColumnListRow - 1
        End If

    End Function

    ''' <summary>
    ''' For each floor with a nonzero dFC and a result for the requested type, it copies values from
    ''' the graph list into m_clmFloorSlabInfo. nType 1 reads the NC-base list and 2 reads the
    ''' pillar list. The short-term values come from row nArrCalreLin(i), and the ultimate values
    ''' from two rows further on. For example, floor 1 reads short values from row 4 and ultimate
    ''' values from row 6.
    ''' </summary>
    Private Sub getFloorSlabStrength(ByVal nType As Integer)
        Dim bEx As Boolean = False
        Dim dSShear As Double
        Dim dSCapa As Double
        Dim i As Integer
        Dim nArrCalreLin(3) As Integer
        Dim nCalreLinColumn As Integer
        ' Column 3 holds the shear strength and column 4 (nCalreLinColumn + 1) the shear capacity,
        ' in both graph lists.
        nCalreLinColumn = 3
        nArrCalreLin(0) = 3
        nArrCalreLin(1) = 4
        nArrCalreLin(2) = 10
        nArrCalreLin(3) = 11

        For i = 0 To FLOOR_MAX - 1
            If m_clmFloorSlabInfo(i).dFC <> 0 Then
                ' In VB, And binds tighter than Or, so this reads as (type 1 and an NC-base
                ' result) or (type 2 and a pillar result). Both sides are always evaluated.
                If (nType = 1) And _
                    (m_clmFloorSlabInfo(i).nCalreLinResult <> RESULT_NONE) _
                    Or (nType = 2) And _
                    (m_clmFloorSlabInfo(i).nPillarResult <> RESULT_NONE) Then
                    bEx = True
                    Select Case nType
                        Case 1
                            dSShear = frmMain.g_sArrOneColumnCalreLinGraphList(nCalreLinColumn, nArrCalreLin(i))
                            dSCapa = frmMain.g_sArrOneColumnCalreLinGraphList(nCalreLinColumn + 1, nArrCalreLin(i))
                            m_clmFloorSlabInfo(i).dShortShearStrength = dSShear
                            m_clmFloorSlabInfo(i).dShortShearCapacity = dSCapa
                            dSShear = frmMain.g_sArrOneColumnCalreLinGraphList(nCalreLinColumn, nArrCalreLin(i) + 2)
                            dSCapa = frmMain.g_sArrOneColumnCalreLinGraphList(nCalreLinColumn + 1, nArrCalreLin(i) + 2)
                            m_clmFloorSlabInfo(i).dUltimateShearStrength = dSShear
                            m_clmFloorSlabInfo(i).dUltimateShearCapacity = dSCapa
                        Case 2
                            dSShear = frmMain.g_sArrOneColumnPillarGraphList(nCalreLinColumn, nArrCalreLin(i))
                            dSCapa = frmMain.g_sArrOneColumnPillarGraphList(nCalreLinColumn + 1, nArrCalreLin(i))
                            m_clmFloorSlabInfo(i).dShortShearStrength = dSShear
                            m_clmFloorSlabInfo(i).dShortShearCapacity = dSCapa
                            dSShear = frmMain.g_sArrOneColumnPillarGraphList(nCalreLinColumn, nArrCalreLin(i) + 2)
                            dSCapa = frmMain.g_sArrOneColumnPillarGraphList(nCalreLinColumn + 1, nArrCalreLin(i) + 2)
                            m_clmFloorSlabInfo(i).dUltimateShearStrength = dSShear
                            m_clmFloorSlabInfo(i).dUltimateShearCapacity = dSCapa

                    End Select
                End If

            End If
        Next
        ' The slab group is shown if at least one floor qualified. Its prev/next buttons start
        ' disabled until the slab button builds the page list.
        If bEx Then
            grpFloorSlab.Visible = True
            setFloorButton(False)
        Else
            grpFloorSlab.Visible = False
        End If
        ' Clearing this flag makes the next slab button click build and show slab pages rather
        ' than return to the graph.
        g_bShowSlab = False

    End Sub

#End Region


#Region "フォーム印刷ページセット"
    'NCベース等印刷ページの設定
    Private Sub setPageCalreLin(ByVal nSetPageLoc As Integer, ByVal nType As Integer)
        ' Pages are numbered from 1, with one page per column list row, and calcColumnPrintPage
        ' receives the zero-based index. Val gives 0 for text that is not numeric. Manual entry
        ' (case 0) clamps the page to 1..g_nListRow, and the prev/next steps stop at those ends.
        ' For example, with 5 rows, next on page 5 stays on 5.
        Dim nPrintPage As Integer
        nPrintPage = CInt(Val(txtPrintPage.Text))
        Select Case nSetPageLoc
            Case 0  '手動入力
                If nPrintPage < 1 Then nPrintPage = 1
                If nPrintPage > g_nListRow Then nPrintPage = g_nListRow
                txtPrintPage.Text = CStr(nPrintPage)
            Case 1  '先頭へ
                nPrintPage = 1

            Case 2  '１ページ戻る
                If nPrintPage > 1 Then nPrintPage = nPrintPage - 1

            Case 3  '１ページ進む
                If nPrintPage <= (g_nListRow - 1) Then nPrintPage = nPrintPage + 1

            Case 4  '末尾へ
                nPrintPage = g_nListRow
        End Select
        ' The slab group is hidden on every page change. It reappears only if getFloorSlabStrength
        ' finds qualifying floors for a graph type.
        calcColumnPrintPage(nPrintPage - 1)

        txtPrintPage.Text = CStr(nPrintPage)
        '床スラブ表示情報をフォーム上から消去
        grpFloorSlab.Visible = False
        If nType > 0 Then
            '床スラブ強度の取得
            getFloorSlabStrength(nType)
        End If
    End Sub

    '柱列表の印刷ページセット
    Private Sub setPageColumnList(ByVal nLoc As Integer)
        Dim nPrintPage As Integer
        Dim nMaxPrintPage As Integer
        ' This is the page count rounded up. If PR_LISTMAX were 20, then 45 rows give Int(44/20)+1
        ' = 3 pages and 40 rows give Int(39/20)+1 = 2.
        nMaxPrintPage = Int((g_nListRow - 1) / PR_LISTMAX) + 1
        nPrintPage = CInt(Val(txtPrintPage.Text))
        '最大印刷数ではなく、可能印刷行数をプリント対象とし、それに基づき設定
        Select Case nLoc
            Case 0  '手動入力
                If nPrintPage < 1 Then nPrintPage = 1
                If nPrintPage > nMaxPrintPage Then nPrintPage = nMaxPrintPage
                txtPrintPage.Text = CStr(nPrintPage)
            Case 1  '先頭へ
                nPrintPage = 1

            Case 2  '１ページ戻る
                If nPrintPage > 1 Then nPrintPage = nPrintPage - 1

            Case 3  '１ページ進む
                If nPrintPage <= nMaxPrintPage - 1 Then nPrintPage = nPrintPage + 1

            Case 4  '末尾へ
                nPrintPage = nMaxPrintPage
        End Select
        txtPrintPage.Text = CStr(nPrintPage)
        ' The column list page is stored here for the draw routine to read. No index conversion is
        ' done, unlike the graph modes.
        g_nColumnListPage = nPrintPage
    End Sub

    ''' <summary>
    ''' Maps a display kind to the type code used by the floor slab routines: 1 for the NC-base
    ''' graph, 2 for the pillar and anchor graphs, and -1 for anything else.
    ''' </summary>
    Private Function getnType(ByVal nDispKind As Integer) As Integer
        Dim nType As Integer = -1
        Select Case nDispKind
            Case CMODE_NCGRAPH
                nType = 1

            Case CMODE_PILLARGRAPH, CMODE_ANCGRAPH
                nType = 2
        End Select
        Return nType
    End Function


    ''' <summary>
    ''' Key plan kinds get nType -1, so the page moves and the slab group is hidden, but no slab
    ''' strengths are fetched.
    ''' </summary>
    Private Sub setCurrentPage(ByVal nSetPageLoc As Integer)
        Dim nType As Integer = -1
        If g_nDispKind = CMODE_COLUMNLIST Then
            '柱列表の印刷設定
            Call setPageColumnList(nSetPageLoc)
        Else
            nType = getnType(g_nDispKind)

            Call setPageCalreLin(nSetPageLoc, nType)
        End If
    End Sub
#End Region

#Region "プリントページ移動"
    Private Sub btnPrintPageTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPageTop.Click
        ' The page is set before drawing because drawCurrentPage draws whichever page is stored.
        setCurrentPage(PAGE_HOME)

        Call drawCurrentPage()

    End Sub

    Private Sub btnPrintPagePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPagePrev.Click
        setCurrentPage(PAGE_PREV)

        Call drawCurrentPage()

    End Sub

    Private Sub btnPrintPageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPageNext.Click
        setCurrentPage(PAGE_NEXT)

        Call drawCurrentPage()

    End Sub

    Private Sub btnPrintPageLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPageLast.Click
        setCurrentPage(PAGE_END)

        Call drawCurrentPage()

    End Sub
    Private Sub btnListSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListSelect.Click
        ' Checking this radio runs its handler, which resets g_nSlabPage. The dialog is modal, so
        ' Redraw runs only after it has closed and may have changed g_bArrPage.
        rdoCalreLinList.Checked = True
        frmPrintSelectColumnList.initForm(g_bArrPage, g_nListRow)
        frmPrintSelectColumnList.ShowDialog()
        Redraw()
    End Sub
    Private Sub txtPrintPage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintPage.KeyPress
        ' Enter-type keys jump to the typed page through the manual-entry branch, which clamps it
        ' to the valid range.
        If checkKeyPRess(e) Then
            setCurrentPage(0)
            Call drawCurrentPage()
        End If
    End Sub

#End Region

#Region "床スラブ"
    '床スラブの印刷
    Private Sub drawSlabPage(ByVal nSlabPage As Integer)
        'プリント情報を画面表示情報にコピー
        m_pFloorSlabInfo = m_clmFloorSlabInfo(g_SlabPage(nSlabPage))   'プリント表示のセット
        ' g_SlabPage maps a slab page number to a floor index, which selects both the slab data
        ' and the floor location.
        m_pFloorLoc.nSelLoc = g_SlabPage(nSlabPage)
        ' g_nDispKind is swapped to the matching slab kind only for this draw, then restored. This
        ' keeps paging and the other handlers in graph mode. Other kinds draw unchanged.
        Dim nDispKind As Integer = g_nDispKind
        Select Case nDispKind
            Case CMODE_NCGRAPH
                g_nDispKind = CMODE_FLOOR_SLAB_CALRELIN
            Case CMODE_PILLARGRAPH, CMODE_ANCGRAPH
                g_nDispKind = CMODE_FLOOR_SLAB_PILLAR
        End Select
        Call drawCurrentPage()

        g_nDispKind = nDispKind
    End Sub

    '床スラブのページが移動したときのセット(printの時）
    Private Sub setFloorButton(ByVal bEnable As Boolean)

        ' Both buttons are disabled when navigation is off or there are fewer than two slab pages.
        ' For example, with g_nSlabPage = 3, page 0 enables only Next, page 2 only Prev, and page
        ' 1 both.
        If (Not bEnable) Or g_nSlabPage < 2 Then
            btnFloorPrev.Enabled = False
            btnFloorNext.Enabled = False
        Else
            If g_nSlabCurrentPage = 0 Then
                btnFloorPrev.Enabled = False
                btnFloorNext.Enabled = True
            ElseIf g_nSlabCurrentPage = g_nSlabPage - 1 Then
                btnFloorPrev.Enabled = True
                btnFloorNext.Enabled = False
            Else
                btnFloorPrev.Enabled = True
                btnFloorNext.Enabled = True
            End If
        End If
    End Sub


    '印刷範囲のスラブの判定
    Private Function setPrintFloorSlab() As Boolean
        ' Rebuilds g_SlabPage as the list of qualifying floor indices, using the same filter as
        ' getFloorSlabStrength, and restarts at slab page 0. For example, if floors 0 and 2
        ' qualify, the list is {0, 2} and g_nSlabPage is 2. The result is True when any floor
        ' qualified.
        setPrintFloorSlab = False

        Dim i As Integer
        Dim nType As Integer = -1
        nType = getnType(g_nDispKind)
        g_nSlabPage = 0
        g_nSlabCurrentPage = 0
        For i = 0 To FLOOR_MAX - 1
            If m_clmFloorSlabInfo(i).dFC <> 0 Then
                If (nType = 1) And _
                    (m_clmFloorSlabInfo(i).nCalreLinResult <> RESULT_NONE) _
                    Or (nType = 2) And _
                    (m_clmFloorSlabInfo(i).nPillarResult <> RESULT_NONE) Then
                    g_SlabPage(g_nSlabPage) = i
                    g_nSlabPage = g_nSlabPage + 1
                    setPrintFloorSlab = True
                End If
            End If
        Next
    End Function

    'スラブボタンクリック
    Private Sub btnSlab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlab.Click
        '表示中である場合
        If g_bShowSlab Then
            '再描画
            Call drawCurrentPage()
            ' This is a toggle. A second click redraws the normal page, and the flag then sends
            ' the next click back to the slab list.
            g_bShowSlab = False
        Else
            '表示中でない場合
            setPrintFloorSlab()
            'スラブボタン表示セット
            setFloorButton(True)
            drawSlabPage(g_nSlabCurrentPage)
            g_bShowSlab = True
        End If
    End Sub

    Private Sub btnFloorNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFloorNext.Click
        ' No bounds check is done here. setFloorButton disables Next on the last slab page, which
        ' keeps the index inside the list.
        g_nSlabCurrentPage = g_nSlabCurrentPage + 1
        '床スラブボタン表示
        setFloorButton(True)
        '床スラブ画表示
        drawSlabPage(g_nSlabCurrentPage)


    End Sub

    Private Sub btnFloorPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFloorPrev.Click
        ' Prev is disabled on slab page 0, so this never steps below the first slab.
        g_nSlabCurrentPage = g_nSlabCurrentPage - 1
        '床スラブボタン表示
        setFloorButton(True)
        '床スラブ画表示
        drawSlabPage(g_nSlabCurrentPage)

    End Sub
    Private Sub rdoCalreLinList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCalreLinList.CheckedChanged
        ' Changing the list selection mode clears the slab page count, so slab navigation starts
        ' over.
        g_nSlabPage = 0
    End Sub

    Private Sub rdoCalreLinAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCalreLinAll.CheckedChanged
        g_nSlabPage = 0
    End Sub

#End Region

End Class
