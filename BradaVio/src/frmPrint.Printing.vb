' Sends the selected pages to the printer or the preview dialog, one page per PrintPage event, by
' switching among a single current view, pending floor-slab sub-pages, a paged column list and one
' column-base drawing per list row. The page cursors g_nCurrentColumnPage, g_nColumnListPage,
' g_nSlabPage and g_nSlabCurrentPage are shared between events, so the print and preview buttons
' must reset them before each run. Paper size is read from the printer settings into millimetre
' frame values in gDefine, and the PR drawing helpers place shapes relative to that frame.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

#Region "印刷用関数"
    ''' <summary>
    ''' Returns the next row index to print after nCurrentPage, or -1 when none is left. With "all",
    ''' rows go in order, e.g. with 3 rows, 2 gives 3, which is at least 3, so -1. With "list", it
    ''' scans forward for the first row flagged in g_bArrPage. Passing -1 starts from row 0.
    ''' </summary>
    Private Function getNextPrintPage(ByVal nCurrentPage As Integer) As Integer
        getNextPrintPage = -1
        If rdoCalreLinAll.Checked = True Then
            getNextPrintPage = nCurrentPage + 1
            If getNextPrintPage >= g_nListRow Then
                getNextPrintPage = -1
            End If
        End If
        If rdoCalreLinList.Checked = True Then
            For i As Integer = nCurrentPage + 1 To g_nListRow - 1
                If g_bArrPage(i) = True Then
                    getNextPrintPage = i
                    Exit Function
                End If
            Next
        End If
    End Function

    Private Sub calcColumnPrintPage(ByVal nPage As Integer)

        ' The management ID comes from the first cell of the matching row in the main form's
        ' column list, so row indices here must match that grid.
        g_nManagementID = frmMain.dgvColumnList(0, nPage).Value
        frmMain.CalculateOneColumn(g_nManagementID, False)

    End Sub
#End Region

    ''' <summary>
    ''' Each call draws exactly one page. HasMorePages starts False, so leaving early ends the job.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim nType As Integer = -1

        If rdoCalreLinCurrent.Checked = True Then '現在のBraneLorを印刷する場合
            '伏図・印刷
            g_ginPrint.PrintDraw(e)
            e.HasMorePages = False
        ElseIf g_nSlabPage > 0 Then
            '床図・印刷対象ページ数が１部以上の場合("0"は未設定または「なし」)
            drawSlabPage(g_nSlabCurrentPage)
            '描画モジュールの描画メソッドを呼出し
            g_ginPrint.PrintDraw(e)

            '印刷ページ更新
            g_nSlabCurrentPage += 1
            ' Once the slab sub-pages run out, g_nSlabPage is cleared so the next event falls
            ' through to the column branch, if another column row remains.
            If g_nSlabCurrentPage < g_nSlabPage Then
                '次ページ印刷対象あり
                e.HasMorePages = True
            Else
                '次ページ印刷対象なし
                g_nSlabPage = 0
                '印刷対象ページが無くなったら、次の柱脚図「PrintPage」イベントを発生させる
                If getNextPrintPage(g_nCurrentColumnPage) < 0 Then
                    e.HasMorePages = False '印刷終了
                    g_nCurrentColumnPage = -1
                Else
                    e.HasMorePages = True '次ページ印刷対象あり
                End If
            End If

        ElseIf g_nDispKind = 1 Then  '柱リスト
            ' Number of list pages, 1-based. If g_nListRow were 25 and PR_LISTMAX 10, this gives
            ' Int(24 / 10) + 1 = 3.
            Dim nLastPage As Integer = Int((g_nListRow - 1) / PR_LISTMAX) + 1
            If g_nColumnListPage > nLastPage Then Exit Sub
            '印刷ページ番号(Boxに表示)設定
            txtPrintPage.Text = g_nColumnListPage.ToString()

            '描画
            drawCurrentPage(True)   '再描画
            '描画モジュールの描画メソッドを呼出し
            g_ginPrint.PrintDraw(e)

            '印刷ページ更新
            g_nColumnListPage += 1
            If g_nColumnListPage <= nLastPage Then
                '次ページ印刷対象あり
                e.HasMorePages = True
            Else
                '次ページ印刷対象なし
                e.HasMorePages = False
                ' Resetting to 1 lets a later print or preview start the list from its first page
                ' again.
                g_nColumnListPage = 1
            End If
        Else
            '次の柱脚図ページを印刷
            g_nCurrentColumnPage = getNextPrintPage(g_nCurrentColumnPage)
            ' Leaving early when no row is left ends the job without drawing.
            If g_nCurrentColumnPage < 0 Then Exit Sub

            ' The column is recalculated before drawing, so the drawn values belong to the row
            ' being printed.
            calcColumnPrintPage(g_nCurrentColumnPage)

            '柱脚図構成塔材の種類算出
            nType = getnType(g_nDispKind)
            '頭つば、つま先つば強度算出
            getFloorSlabStrength(nType)

            '印刷ページ番号(Boxに表示)設定
            txtPrintPage.Text = (g_nCurrentColumnPage + 1).ToString()

            '描画
            drawCurrentPage(True)   '再描画
            '描画モジュールの描画メソッドを呼出し
            g_ginPrint.PrintDraw(e)

            ' When this returns True, another page is requested, and the row cursor stays on the
            ' current column.
            If setPrintFloorSlab() = True Then
                e.HasMorePages = True
            Else
                '次の柱脚図ページを印刷
                If getNextPrintPage(g_nCurrentColumnPage) > 0 Then
                    e.HasMorePages = True '次ページ印刷対象あり
                Else
                    e.HasMorePages = False
                    '印刷が終わって、PrintPreviewDialog・を呼出前に、印刷ページ番号を呼出時に戻す
                    g_nCurrentColumnPage = -1
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' PaperSize is in hundredths of an inch, so multiplying by 25.4 / 100 gives millimetres, e.g.
    ''' 827 x 1169 gives about 210 x 297.
    ''' </summary>
    Private Sub getPrinterSettings()
        Dim dWidth As Double
        Dim dHeight As Double

        Dim size As PaperSize = g_PrintDocument.DefaultPageSettings.PaperSize

        '用紙サイズ(mm)
        '印刷物縦幅:Height
        dHeight = size.Height * 25.4 / 100
        '印刷物横幅:Width
        dWidth = size.Width * 25.4 / 100

        '横置き
        If g_PrintDocument.DefaultPageSettings.Landscape = True Then
            ' In landscape, width and height are swapped so that m_dPaper_W is always the
            ' horizontal extent.
            gDefine.m_dPaper_H = dWidth
            gDefine.m_dPaper_W = dHeight
        Else
            '縦置き
            gDefine.m_dPaper_H = dHeight
            gDefine.m_dPaper_W = dWidth
        End If

        '外枠 左-上基点の始点
        gDefine.m_dPrOffX = 20
        ' The frame origin sits 20 mm in from the left and 15 mm below the top edge, and the y
        ' origin is measured from the paper height.
        gDefine.m_dPrOffY = gDefine.m_dPaper_H - 15

        ' 外枠
        gDefine.m_dPrRight = CInt(gDefine.m_dPaper_W - 40)
        ' CInt rounds the right and bottom frame limits to whole millimetres.
        gDefine.m_dPrBottom = CInt(gDefine.m_dPrOffY - 20)

    End Sub

    Private Sub frmPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        g_bShown = True
        g_PrintDocument = New PrintDocument

        'プリントイベント呼び出しメソッドの設定
        AddHandler g_PrintDocument.PrintPage, AddressOf PrintDocument_PrintPage

        PrintPreviewDialog1.StartPosition = FormStartPosition.Manual

        ' Centres the 900-pixel-wide preview dialog horizontally over this form, aligned with its
        ' top edge.
        Dim x_pos As Integer = Me.Left + Me.Width / 2 - 900 / 2
        PrintPreviewDialog1.SetBounds(x_pos, Me.Top, 900, 600)
        PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
        PrintPreviewDialog1.Document = g_PrintDocument

        txtPrinterName.Text = g_PrintDocument.PrinterSettings.PrinterName

    End Sub

    Private Sub btnPrintProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintProperty.Click
        Dim PrintDialog1 As New PrintDialog

        'ダイアログに印刷ドキュメントを指定する
        PrintDialog1.Document = g_PrintDocument

        'ダイアログを表示
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            '印刷設定が変わった後、再描画
            txtPrinterName.Text = g_PrintDocument.PrinterSettings.PrinterName
            ' Redraws because a new printer or paper may change the frame values used for drawing.
            drawCurrentPage(True)
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' -1 makes the first getNextPrintPage call return row 0 or the first flagged row.
        g_nCurrentColumnPage = -1
        g_nColumnListPage = 1       '柱リストを印刷する時の初期化

        '印刷実行
        g_PrintDocument.Print()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        g_nCurrentColumnPage = -1
        g_nColumnListPage = 1       '柱リストを印刷する時の初期化

        'プレビューダイアログ表示
        PrintPreviewDialog1.ShowDialog()

        ' Preview rendering runs the PrintPage handler, which redraws picPrint page by page, so
        ' the on-screen view is reset afterwards.
        moveHome()

    End Sub

    Private Sub moveHome()

        g_ginPrint.MoveHome(picPrint, 1)

    End Sub
    Private Sub Redraw()

        g_ginPrint.Redraw(picPrint)

    End Sub

    Private Sub PRaddLine(ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, _
                          Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100, Optional ByVal nID As Integer = 102)

        gCommon.setGLineType(g_ginPrint, nLineType, sLineWidth, nLineColor)
        ' Local coordinates are shifted by the frame origin, and y is flipped, so a larger dy goes
        ' further down the page.
        gCommon.addLine(g_ginPrint, dx1 + gDefine.m_dPrOffX, gDefine.m_dPrOffY - dy1, dx2 + gDefine.m_dPrOffX, gDefine.m_dPrOffY - dy2, nID)
        ' Restores the default line style (type 100, width 0.3, black) so later drawing is not
        ' affected by this call's style.
        gCommon.setGLineType(g_ginPrint, 100, 0.3, gCommon.getIntFromColor(Color.Black))

    End Sub
    Private Sub PRaddCirlce(ByVal dx As Double, ByVal dy As Double, ByVal dR As Double, _
                          Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100)

        gCommon.setGLineType(g_ginPrint, nLineType, sLineWidth, nLineColor)
        gCommon.addCircle(g_ginPrint, dx + gDefine.m_dPrOffX, gDefine.m_dPrOffY - dy, dR)
        gCommon.setGLineType(g_ginPrint, 100, 0.3, gCommon.getIntFromColor(Color.Black))

    End Sub

    ''' <summary>
    ''' Draws an equilateral triangle, apex up, centred on (dx1, dy1), scaled by 0.8. For dSize 10:
    ''' dL1 ≈ 6.93, dL2 = 8, dL = 4. The base runs from x ± 6.93 at y + 4 and the apex is at y − 8,
    ''' so every side is ≈ 13.86.
    ''' </summary>
    Private Sub PRaddTriangle(ByVal dx1 As Double, ByVal dy1 As Double, ByVal dSize As Double, _
                         Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100)

        Dim dSeikaku As Double = 0.8
        Dim dL1 As Double = (dSize * Math.Sqrt(3) / 2) * dSeikaku    '辺A
        Dim dL2 As Double = dSize * dSeikaku                          '辺B
        Dim dL As Double = dL2 / 2

        PRaddLine(dx1 - dL1, dy1 + dL, dx1 + dL1, dy1 + dL, nLineColor, sLineWidth, nLineType)
        PRaddLine(dx1 + dL1, dy1 + dL, dx1, dy1 - dL2, nLineColor, sLineWidth, nLineType)
        PRaddLine(dx1 - dL1, dy1 + dL, dx1, dy1 - dL2, nLineColor, sLineWidth, nLineType)

    End Sub

End Class
