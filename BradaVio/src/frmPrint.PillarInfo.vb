' Prints the pillar strength report page onto the print canvas and provides the header blocks for
' it and for the base page. draw_PillarInfo calls draw_PillarInfoHeader first, because the header
' clears all print images and redraws the paper frame; both share one vertical cursor passed by
' reference, so each block starts where the previous one stopped. The strength table is filled
' from frmMain.g_sArrOneColumnPillarGraphList. Then frmMain.calcAllCase_PillarStress decides
' whether to show capacities, ratios and the two stress graphs drawn by StressGraph.
' draw_CalreLinInfoHeader lays out the base page header on the same row grid, but it clears
' nothing and draws no frame.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    '作図クラス定義（印刷処理用)

    '内部変数

    '************************************************
    'Name       :draw_PillarInfo
    'Function   :耐力表の作成
    'Information:
    'Argument 　:なし
    '************************************************
    Private Sub draw_PillarInfo()
        ' Running left edge of the current table cell, reset per row; the Select at the end of the
        ' column loop advances it so cells land on the vertical rules at 0, 5, 25, 45, 65, 85,
        ' 105, 125, 135, 145 and 155.
        Dim dCdColumn As Integer
        ' Indexed as (print column, print row): the print loop reads aryStr(nX, nY) with columns
        ' 1–11 and rows 1–16, so entries beyond those are filled but never printed.
        Dim aryStr(20, 30) As String
        Dim nGraphMarkLeft As Integer
        Dim pvalidcalc As Boolean
        Dim dCdLine As Integer
        Dim d_cdLine As String
        Dim nY As Integer
        Dim nX As Integer
        Dim ncol As Integer
        Dim nRow As Integer
        Dim nLeft As Integer
        ' Row height in print units; it is also passed by reference to the header, which reads it
        ' as an Integer, so only whole values keep rows aligned.
        Dim dLineGuide As Double = 4
        'ヘッダーの描画
        dCdLine = 0
        ' The header clears the canvas, so it must run before anything else is drawn; it advances
        ' dCdLine by 13 rows, from 0 to 52.
        draw_PillarInfoHeader(dCdLine, dLineGuide)
        dCdLine += dLineGuide
        dCdLine += dLineGuide
        ' The title lands two rows below the header, at 60 when the header ends at 52; the grid
        ' below starts on the same line.
        PRaddText(ZERO, dCdLine, "【柱型部-耐力情報】", cTextPitch10, CENTER_RIGHT)
        '罫線の描画
        Dim nGridLineEndIndex As Integer
        ' The grid has 16 rows: rows 0–2 are headings, rows 3–9 the X block and rows 10–16 the Y
        ' block.
        nGridLineEndIndex = 16
        PRaddLine(ZERO, dCdLine + dLineGuide * 0, 165, dCdLine + dLineGuide * 0, cBlack, 0.3F, 100)
        ' Rule 1 starts at x 25, so the label area left of it spans both heading rows.
        PRaddLine(25, dCdLine + dLineGuide * 1, 165, dCdLine + dLineGuide * 1, cBlack, 0.3F, 100)
        PRaddLine(ZERO, dCdLine + dLineGuide * 2, 165, dCdLine + dLineGuide * 2, cBlack, 0.3F, 100)
        ' Rules inside each direction block start at x 5, leaving the narrow first column open so
        ' its X or Y label spans the whole block; rules 9 and 16 run full width to close each
        ' block.
        For nRow = 3 To 8
            PRaddLine(5, dCdLine + dLineGuide * nRow, 165, dCdLine + dLineGuide * nRow, cBlack, 0.3F, 100)
        Next
        PRaddLine(ZERO, dCdLine + dLineGuide * 9, 165, dCdLine + dLineGuide * 9, cBlack, 0.3F, 100)
        For nRow = 10 To nGridLineEndIndex - 1
            PRaddLine(5, dCdLine + dLineGuide * nRow, 165, dCdLine + dLineGuide * nRow, cBlack, 0.3F, 100)
        Next
        PRaddLine(ZERO, dCdLine + dLineGuide * nGridLineEndIndex, 165, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100)
        ' Verticals at 65, 105, 135 and 155 start one row lower, so the top heading merges column
        ' pairs: moment (45–85), shear (85–125), ratio (125–145) and judgment (145–165).
        PRaddLine(ZERO, dCdLine, ZERO, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(5, dCdLine + dLineGuide * 2, 5, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(25, dCdLine, 25, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(45, dCdLine, 45, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(65, dCdLine + dLineGuide, 65, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(85, dCdLine, 85, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(105, dCdLine + dLineGuide, 105, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(125, dCdLine, 125, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(135, dCdLine + dLineGuide, 135, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(145, dCdLine, 145, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(155, dCdLine + dLineGuide, 155, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        PRaddLine(165, dCdLine, 165, dCdLine + dLineGuide * nGridLineEndIndex, cBlack, 0.3F, 100) '縦線
        ' Moves the cursor down one row, so each text baseline sits on the lower rule of its cell
        ' (row 1 at 64 when the grid top is 60).
        dCdLine += dLineGuide

        ' Direction labels go in column 1 at rows 6 and 13, the middle rows of the 7-row X and Y
        ' blocks.
        aryStr(1, 6) = " X"
        aryStr(1, 13) = " Y"

        ' ncol shifts the same seven load-case names from rows 3–9 (X) to rows 10–16 (Y); their
        ' order is what the row numbers below rely on.
        For nX = 0 To 1
            ncol = IIf(nX = 0, 0, 7)
            aryStr(2, 3 + ncol) = " 長期L"
            aryStr(2, 4 + ncol) = " " & gDefine.m_strLoadL
            aryStr(2, 5 + ncol) = " " & gDefine.m_strLoadR
            aryStr(2, 6 + ncol) = " " & gDefine.m_strShortL
            aryStr(2, 7 + ncol) = " " & gDefine.m_strShortR
            aryStr(2, 8 + ncol) = " 終局 L"
            aryStr(2, 9 + ncol) = " 終局 R"
        Next nX
        ' Row 1 holds group headings and row 2 their sub-headings; only rows 3 and up get numeric
        ' formatting.
        aryStr(3, 1) = "  軸力(kN)"
        aryStr(4, 1) = "   曲げモーメント(kNm)"
        aryStr(6, 1) = "       せん断力(kN)"
        aryStr(8, 1) = "  応力/耐力"
        aryStr(10, 1) = "    判定"
        aryStr(3, 2) = "    応力"
        aryStr(4, 2) = "    応力"
        aryStr(5, 2) = "    耐力"
        aryStr(6, 2) = "    応力"
        aryStr(7, 2) = "    耐力"
        aryStr(8, 2) = "  M"
        aryStr(9, 2) = "  Q"
        aryStr(10, 2) = "  M"
        aryStr(11, 2) = "  Q"
        ' Source index (nY, nX) maps to print column nY+3 and print row nX+3, so source (0, 0)
        ' becomes the axial stress cell of the first X case, and source (2, 7) the moment capacity
        ' cell of the first Y case.
        For nX = 0 To 20
            For nY = 0 To 11
                aryStr(nY + 3, nX + 3) = frmMain.g_sArrOneColumnPillarGraphList(nY, nX)
            Next nY
        Next nX

        ' The result is used twice: to replace capacity and ratio cells in the table, and to
        ' choose between the stress graphs and a warning message.
        pvalidcalc = frmMain.calcAllCase_PillarStress()

        ' A separate cursor walks the table rows, so dCdLine stays at the table top for the fixed
        ' 17-row advance after the loop.
        d_cdLine = dCdLine
        For nY = 1 To 16
            dCdColumn = 0
            For nX = 1 To 11
                Dim pText As String
                pText = aryStr(nX, nY)
                ' nLeft is passed in the text pitch position of PRaddText: 7 for headings and
                ' labels, 9 for numeric cells.
                nLeft = 7
                nGraphMarkLeft = ZERO
                ' Rows 1 and 2 are headings and skip all value handling below.
                If nY >= 3 Then
                    If nX > 2 And nX < 10 Then
                        nLeft = 9
                        ' Columns 3–7 (axial, moment and shear values) are right-aligned at offset
                        ' 18 and padded to 8 characters, so "123.4" prints as "  123.40". Columns
                        ' 8–9 (ratios) use offset 9 and width 5, so "0.5" prints as " 0.50". A
                        ' hyphen is left as is, because Val would turn it into 0.00.
                        If nX < 8 Then
                            nGraphMarkLeft = 18
                            If pText <> "-" Then
                                pText = Val(pText).ToString("0.00").PadLeft(8)
                            End If
                        Else
                            nGraphMarkLeft = 9
                            If pText <> "-" Then
                                pText = Val(pText).ToString("0.00").PadLeft(5)
                            End If

                        End If
                    End If
                    ' When the calculation fails, capacity columns 5 and 7 are blanked and ratio
                    ' columns 8 and 9 show NG; judgment columns 10 and 11 keep their data.
                    If pvalidcalc = False Then
                        Select Case nX
                            Case 5, 7
                                pText = ""
                            Case 8, 9
                                pText = "NG"
                            Case Else
                        End Select
                    End If
                    ' Rows 4, 5, 11 and 12 (the m_strLoadL and m_strLoadR cases of each direction)
                    ' never show capacities or ratios. This runs after the NG step, so a blank
                    ' wins over NG there.
                    If (nY = 4 Or nY = 5 Or nY = 11 Or nY = 12) And (nX = 5 Or nX = 7 Or nX = 8 Or nX = 9) Then pText = ""
                    '短期Ｂ
                    If gDefine.m_nShortType > 0 Then
                        If (nY = 8 Or nY = 9 Or nY = 15 Or nY = 16) And (2 < nX) Then
                            'bug 2197
                            pText = HYPHEN
                        End If
                    End If
                End If
                PRaddText(dCdColumn + nGraphMarkLeft, d_cdLine, pText, nLeft, CENTER_RIGHT)
                ' Widths are 5 for column 1, 10 for columns 8–10 and 20 otherwise; columns 8–10
                ' are narrow, matching the 10-unit spacing of the rules from 125 to 155.
                Select Case nX
                    Case 1 : dCdColumn += 5
                    Case 8 To 10 : dCdColumn += 10
                    Case Else : dCdColumn += 20
                End Select
            Next nX
            d_cdLine += dLineGuide
        Next nY

        ' Skips the 16 table rows plus one, so with the table top at 64 the legend lands at 132.
        dCdLine += dLineGuide * 17
        PRaddText(ZERO, dCdLine, "凡例   判定：M [圧]：圧縮領域、[引]：引張領域（設計ハンドブック参照）", cTextPitch10, CENTER_RIGHT)
        dCdLine += dLineGuide
        '【柱型-応力グラフ】 ①表題 
        dCdLine += dLineGuide * 2
        PRaddText(ZERO, dCdLine, "【柱型-応力グラフ】", cTextPitch10, CENTER_RIGHT)
        dCdLine += dLineGuide
        ' The graph routine is called once per direction (0 for X, 1 for Y), with gDefine.g_prOffX
        ' and g_prOffY set just before each call to place the graph under its label at x 0 or 90.
        If pvalidcalc = True Then
            PRaddText(ZERO, dCdLine, "X方向", cTextPitch10, CENTER_RIGHT)
            PRaddText(90, dCdLine, "Y方向", cTextPitch10, CENTER_RIGHT)
            setGLineType(g_ginPrint, 100, 0.3!, getIntFromColor(Color.Black))
            gDefine.g_prOffX = 25
            gDefine.g_prOffY = 75
            StressGraph.drawPillarStressGraph(g_ginPrint, picPrint, 0)
            gDefine.g_prOffX = 115
            gDefine.g_prOffY = 75
            StressGraph.drawPillarStressGraph(g_ginPrint, picPrint, 1)
        Else
            'ID1 立上筋が引張領域になる計算モデルについては、バックアップ路線で読み込み不可とする。
            PRaddText(10, dCdLine + 10, "立上筋の定着長さが不足している場合があります。", cTextPitch10, CENTER_RIGHT)
        End If

        ' nX is reused to save the canvas color, which the legend changes; it is restored just
        ' before moveHome.
        nX = g_ginPrint.getCurrentColor
        '①[凡例]　応力グラフの直下に印字
        dCdLine += dLineGuide * 25
        PRaddText(ZERO, dCdLine, "凡例   耐力線  長期", cTextPitch10, CENTER_RIGHT)
        ' Legend markers sit 2 units above the baseline to line up with the text; their colors
        ' come from the same frmMain color swatches.
        PRaddLine(35, dCdLine - 2, 45, dCdLine - 2, getIntFromColor(frmMain.shpLongGraphColor.BackColor), 0.5!, 100)
        PRaddText(60, dCdLine, "   応力マーク  長期", cTextPitch10, CENTER_RIGHT)
        PRaddTriangle(95, dCdLine - 2, 2, getIntFromColor(frmMain.shpLongGraphColor.BackColor), 0.3!, 100)
        dCdLine += dLineGuide

        PRaddText(ZERO, dCdLine, "               短期", cTextPitch10, CENTER_RIGHT)
        PRaddLine(35, dCdLine - 2, 45, dCdLine - 2, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.5!, 100)
        PRaddText(60, dCdLine, "               短期", cTextPitch10, CENTER_RIGHT)
        PRaddCirlce(95, dCdLine - 2, 1, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3!, 100)
        PRaddText(98, dCdLine, "L", cTextPitch10, CENTER_RIGHT)
        ' The R marker is three concentric circles (radius 1, 0.6, 0.3), which sets it apart from
        ' the single L circle.
        PRaddCirlce(105, dCdLine - 2, 1, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3!, 100) '半径1の円
        PRaddCirlce(105, dCdLine - 2, 0.6, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3!, 100)
        PRaddCirlce(105, dCdLine - 2, 0.3, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3!, 100)
        PRaddText(108, dCdLine, "R", cTextPitch10, CENTER_RIGHT)
        dCdLine += dLineGuide

        PRaddText(ZERO, dCdLine, "               終局", cTextPitch10, CENTER_RIGHT)
        PRaddLine(35, dCdLine - 2, 45, dCdLine - 2, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.5!, 100)
        PRaddText(60, dCdLine, "               終局", cTextPitch10, CENTER_RIGHT)
        PRaddCube(95, dCdLine - 2, 2, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3!, 100)
        PRaddText(98, dCdLine, "L", cTextPitch10, CENTER_RIGHT)
        ' The R marker is three nested squares (2, 1.4, 0.7), as opposed to the single L square.
        PRaddCube(105, dCdLine - 2, 2, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3!, 100)
        PRaddCube(105, dCdLine - 2, 1.4, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3!, 100)
        PRaddCube(105, dCdLine - 2, 0.7, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3!, 100)
        PRaddText(108, dCdLine, "R", cTextPitch10, CENTER_RIGHT)
        g_ginPrint.setCurrentColor(nX)
        moveHome()

    End Sub


    '************************************************
    'Name       :draw_PillarInfoHeader
    'Function   :耐力表ヘッダーの作成
    'Information:
    'Argument:
    '************************************************
    Private Sub draw_PillarInfoHeader(ByRef cdLine As Integer, ByRef nLine As Integer)
        ' Draws the page header and the pillar data block, advancing cdLine by nLine after each
        ' printed row (13 rows in all) so the caller continues below it.
        Dim szSheetName As String
        Dim szVal As String
        Dim szVal2 As String
        Dim planimg As System.Drawing.Bitmap
        Dim aryStr(20, 30) As String
        Dim ncol As Integer

        'グラフクリア
        clearAllImages(g_ginPrint, picPrint)

        '用紙フレームの描画 
        drawPaperFrame()
        setGLineType(g_ginPrint, 100, 0.3!, getIntFromColor(Color.Black))

        'ページ数
        szSheetName = "Page " & getPrintPage()
        If g_nSlabPage > 0 Then
            'Bug 1413 床面積を出力する場合、ファイル名にページ番号が入る（Ex：Page1-1）
            szSheetName = szSheetName & "-" & (g_nSlabCurrentPage + 1).ToString
        End If
        PRaddText(m_dPrRight, cdLine, szSheetName, cTextPitch12, CENTER_RIGHT)
        cdLine += nLine

        szSheetName = gDefine.m_AppName & "  荷重条件：" & gDefine.m_strShortLoad
        PRaddText(ZERO, cdLine, szSheetName, cTextPitch10, CENTER_RIGHT)
        szSheetName = Now.ToString("yyyy/MM/dd")
        PRaddText(m_dPrRight, cdLine, szSheetName, cTextPitch12, CENTER_RIGHT)
        cdLine += nLine

        szSheetName = "File Name[" & getCalreLinFileName() & "]"
        PRaddText(ZERO, cdLine, szSheetName, cTextPitch10, CENTER_RIGHT)
        ' The gray line type applies only to the two rules below; black is set again right after.
        setGLineType(g_ginPrint, 100, 0.3!, getIntFromColor(Color.LightGray))
        PRaddLine(ZERO, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)
        PRaddLine(ZERO, m_dPrBottom, m_dPrRight, m_dPrBottom, cBlack, 0.3, 100)
        setGLineType(g_ginPrint, 100, 0.3!, getIntFromColor(Color.Black))
        cdLine += nLine

        ' The pillar sketch is rendered to a 200×200 bitmap and placed scaled to 40×40 at x 95, so
        ' it spans about ten rows beside the left-half data.
        planimg = New System.Drawing.Bitmap(200, 200)
        drawBMPPillar(planimg)
        PRaddImage(95, cdLine, 40, 40, planimg)
        cdLine += nLine
        '【①表題】
        PRaddText(ZERO, cdLine, "【柱型部-柱・柱脚情報】", cTextPitch10, CENTER_RIGHT)

        cdLine += nLine
        ' Left-half rows print a label at 0, a value at 30 and a rule across half the page;
        ' right-side items use their own rules from 140 to the right edge.
        PRaddText(ZERO, cdLine, "グループ:", cTextPitch10, CENTER_RIGHT) '②　「グループ」
        PRaddText(30, cdLine, gDefine.m_pillar.strColumnGroup, cTextPitch10, CENTER_RIGHT) '③　コントロールシート「ｸﾞﾙｰﾌﾟ」セル(ｶｽﾀﾑｵｰﾀﾞｰ対応(「壁式RC鉄骨造の柱型部」等が入る。 
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        PRaddText(150, cdLine, "Dc :", cTextPitch10, CENTER_RIGHT)
        ' The "0" format rounds to a whole number, so 450.4 prints as 450.
        PRaddText(170, cdLine, gDefine.m_pillar.dPillarSize.ToString("0"), cTextPitch12, CENTER_RIGHT)
        PRaddLine(140, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "通りラベル", cTextPitch10, CENTER_RIGHT) '⑥　「通りﾗﾍﾞﾙ」
        PRaddText(30, cdLine, "X:" & gDefine.m_pillar.strXMarkName, cTextPitch10, CENTER_RIGHT) '⑦　コントロールシート「X軸通り芯名称」セル(ｶｽﾀﾑｵｰﾀﾞｰ対応) 
        PRaddText(60, cdLine, "Y:" & gDefine.m_pillar.strYMarkName, cTextPitch10, CENTER_RIGHT) '⑧　コントロールシート「Y軸通り芯名称」セル(ｶｽﾀﾑｵｰﾀﾞｰ対応) 
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        PRaddText(150, cdLine, "間隔:", cTextPitch10, CENTER_RIGHT)
        ' The hoop mark is raised 1.7 units above the text baseline to sit beside the pitch text.
        PRaddHoopMark(160, cdLine - 1.7, gDefine.m_pillar.nHoopNumberX, 2, cBlack, 0.3, 100)
        PRaddText(170, cdLine, gDefine.m_pillar.strHoopPitch, cTextPitch12, CENTER_RIGHT) 'コントロールシート「帯筋ピッチ」又は「あばら筋ピッチ」セル
        PRaddLine(140, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "柱符号:", cTextPitch10, CENTER_RIGHT)
        PRaddText(30, cdLine, gDefine.m_pillar.strColumnMark, cTextPitch10, CENTER_RIGHT) 'コントロールシート「柱符号」セル
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "RC柱型:", cTextPitch10, CENTER_RIGHT)
        ' Prints the square section as size×size, so 450 gives "450×450".
        PRaddText(30, cdLine, gDefine.m_pillar.dPillarSize.ToString & "×" & gDefine.m_pillar.dPillarSize.ToString, cTextPitch10, CENTER_RIGHT) 'コントロールシート「Dc」セル数字「×」数字
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "ＮＣベース型式:", cTextPitch10, CENTER_RIGHT)
        PRaddText(30, cdLine, gDefine.m_pillar.strCalreLinModel, cTextPitch10, CENTER_RIGHT) 'コントロールシート「NCﾍﾞｰｽ型式」セル
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "立上筋:", cTextPitch10, CENTER_RIGHT) 'y（m立）　「立上筋」コントロールシート「立上筋配筋一覧」表(ﾃﾞｰﾀ)の「材質種類」列(ｶｽﾀﾑｵｰﾀﾞｰ対応)
        PRaddText(15, cdLine, getReinMainName(), cTextPitch10, CENTER_RIGHT) 'コントロールシート「立上筋配筋一覧」表(ﾃﾞｰﾀ)の「鉄筋番手」欄
        PRaddText(40, cdLine, "フープ筋:", cTextPitch10, CENTER_RIGHT) '⑫
        PRaddHoopMark(56, cdLine - 1.7, gDefine.m_pillar.nHoopNumberX, 2, cBlack, 0.3, 100) '柱主筋の　一辺の本数が奇数であれば2本組、
        PRaddText(58, cdLine, "-" & getHoopName(), cTextPitch10, CENTER_RIGHT) '偶数であれば　2本組
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)

        '【算定根拠】　コントロールシート「条件」欄のFc値等を入れる 
        cdLine += nLine
        PRaddText(ZERO, cdLine, "【算定根拠】", cTextPitch10, CENTER_RIGHT)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "コンクリートの設計基準強度Fc値:", cTextPitch10, CENTER_RIGHT)
        PRaddText(60, cdLine, gDefine.m_Env.dFcValue.ToString() & "(N/mm2)", cTextPitch10, CENTER_RIGHT)
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "水平割増係数γ値:", cTextPitch10, CENTER_RIGHT) '⑭
        szVal = ""
        szVal2 = ""

        ' Under route 3 both factors print as hyphens; otherwise they use two decimals, so 1.5
        ' prints as "1.50".
        If gDefine.m_Env.bCalcedRoute3 Then

            szVal = HYPHEN
            szVal2 = HYPHEN

        Else

            szVal = gDefine.m_Env.dGammaCoefficientX.ToString("0.00")
            szVal2 = gDefine.m_Env.dGammaCoefficientY.ToString("0.00")

        End If

        PRaddText(30, cdLine, "X方向  " & szVal, cTextPitch10, CENTER_RIGHT) 'コントロールシート「X方向 γ値」セル
        PRaddText(60, cdLine, "Y方向  " & szVal2, cTextPitch10, CENTER_RIGHT) 'コントロールシート「Y方向 γ値」セル
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)


    End Sub

    '************************************************
    'Name       :draw_CalreLinInfoHeader
    'Function   :ＮＣベース情報ヘッダーの作成
    'Information:
    'Argument:
    '************************************************
    Private Sub draw_CalreLinInfoHeader(ByRef cdLine As Integer, ByRef nLine As Integer)
        ' Draws the base page header on the same row grid as draw_PillarInfoHeader, but it clears
        ' no images and draws no paper frame, so both must already be done before it is called.
        Dim szSheetName As String
        Dim szVal As String
        Dim szVal2 As String
        'ページ数
        szSheetName = "Page " & getPrintPage()
        ' Same sub-page suffix as the pillar header: the zero-based g_nSlabCurrentPage is shown
        ' plus one.
        If g_nSlabPage > 0 Then
            'Bug 1413 床面積を出力する場合、ファイル名にページ番号が入る（Ex：Page1-1）
            szSheetName = szSheetName & "-" & (g_nSlabCurrentPage + 1).ToString
        End If
        PRaddText(m_dPrRight, cdLine, szSheetName, cTextPitch12, CENTER_RIGHT)
        cdLine += nLine

        szSheetName = gDefine.m_AppName & "  荷重条件：" & gDefine.m_strShortLoad
        PRaddText(ZERO, cdLine, szSheetName, cTextPitch10, CENTER_RIGHT)
        szSheetName = Now.ToString("yyyy/MM/dd")
        PRaddText(m_dPrRight, cdLine, szSheetName, cTextPitch12, CENTER_RIGHT)
        cdLine += nLine

        szSheetName = "File Name[" & getCalreLinFileName() & "]"
        PRaddText(ZERO, cdLine, szSheetName, cTextPitch10, CENTER_RIGHT)
        setGLineType(g_ginPrint, 100, 0.3!, getIntFromColor(Color.LightGray))
        PRaddLine(ZERO, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)
        PRaddLine(ZERO, m_dPrBottom, m_dPrRight, m_dPrBottom, cBlack, 0.3, 100)
        setGLineType(g_ginPrint, 100, 0.3!, getIntFromColor(Color.Black))
        cdLine += nLine

        ' A second advance leaves a blank row where the pillar header places its sketch.
        cdLine += nLine
        '【①表題】
        PRaddText(ZERO, cdLine, "【柱脚部-柱・柱脚情報】", cTextPitch10, CENTER_RIGHT)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "グループ:", cTextPitch10, CENTER_RIGHT) '②　「グループ」
        PRaddText(30, cdLine, gDefine.m_pillar.strColumnGroup, cTextPitch10, CENTER_RIGHT) '③　コントロールシート「ｸﾞﾙｰﾌﾟ」セル(ｶｽﾀﾑｵｰﾀﾞｰ対応(「壁式RC鉄骨造の柱型部」等が入る。 
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        ' ベースの画像　セルCC100 
        PRaddImage(90, cdLine, 25, 25, getCalreLinModelImage(gDefine.m_pNCModel.nBaseNumber, gDefine.m_pNCModel.nNCType))
        PRaddText(130, cdLine, "D :", cTextPitch10, CENTER_RIGHT)
        PRaddText(150, cdLine, gDefine.m_pNCModel.strDValue, cTextPitch12, CENTER_RIGHT)
        PRaddLine(120, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "通りラベル", cTextPitch10, CENTER_RIGHT) '⑥　「通りﾗﾍﾞﾙ」
        PRaddText(30, cdLine, "X:" & gDefine.m_pillar.strXMarkName, cTextPitch10, CENTER_RIGHT) '⑦　コントロールシート「X軸通り芯名称」セル(ｶｽﾀﾑｵｰﾀﾞｰ対応) 
        PRaddText(60, cdLine, "Y:" & gDefine.m_pillar.strYMarkName, cTextPitch10, CENTER_RIGHT) '⑧　コントロールシート「Y軸通り芯名称」セル(ｶｽﾀﾑｵｰﾀﾞｰ対応) 
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        PRaddText(130, cdLine, "d1:", cTextPitch10, CENTER_RIGHT)
        PRaddText(150, cdLine, gDefine.m_pNCModel.strd1Value, cTextPitch12, CENTER_RIGHT)
        PRaddLine(120, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "柱符号:", cTextPitch10, CENTER_RIGHT)
        PRaddText(30, cdLine, gDefine.m_pillar.strColumnMark, cTextPitch10, CENTER_RIGHT) 'コントロールシート「柱符号」セル
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        PRaddText(130, cdLine, "d2:", cTextPitch10, CENTER_RIGHT)
        PRaddText(150, cdLine, gDefine.m_pNCModel.strd2Value, cTextPitch12, CENTER_RIGHT)
        PRaddLine(120, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "鋼管記号", cTextPitch10, CENTER_RIGHT) '⑩ 「鋼管記号」(ｶｽﾀﾑｵｰﾀﾞｰ対応)  
        ' Prints the steel pipe model followed by its material in parentheses.
        PRaddText(30, cdLine, gDefine.m_pillar.strPillarModel & "(" & gDefine.m_pillar.strPillarMaterial & ")", cTextPitch10, CENTER_RIGHT) 'Pc200X6(SN400B) コントロールシート「計算ﾕﾆｯﾄ」セル(ｶｽﾀﾑｵｰﾀﾞｰ対応) 
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        PRaddText(130, cdLine, "Ty:", cTextPitch10, CENTER_RIGHT)
        PRaddText(150, cdLine, gDefine.m_pNCModel.strTyValue, cTextPitch12, CENTER_RIGHT)
        PRaddLine(120, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "ＮＣベース型式", cTextPitch10, CENTER_RIGHT) '⑪ 「ＮＣベース型式」コントロールシート「NCﾍﾞｰｽ型式」セル 
        PRaddText(30, cdLine, gDefine.m_pillar.strCalreLinModel, cTextPitch10, CENTER_RIGHT) 'コントロールシート「NCﾍﾞｰｽ型式」セル
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        PRaddText(130, cdLine, "Tu:", cTextPitch10, CENTER_RIGHT)
        PRaddText(150, cdLine, gDefine.m_pNCModel.strTuValue, cTextPitch12, CENTER_RIGHT)
        PRaddLine(120, cdLine, m_dPrRight, cdLine, cBlack, 0.3, 100)

        cdLine += nLine
        PRaddText(ZERO, cdLine, "【算定根拠】", cTextPitch10, CENTER_RIGHT) '⑫　後ろ　「【算定根拠】」　

        cdLine += nLine
        PRaddText(ZERO, cdLine, "コンクリートの設計基準強度Fc値:", cTextPitch10, CENTER_RIGHT) '⑬　「コンクリートの設計基準強度Fc値:」
        PRaddText(60, cdLine, gDefine.m_Env.dFcValue.ToString() & "(N/mm2)", cTextPitch10, CENTER_RIGHT) 'コントロールシート「条件項目Fc」セル数字＋「(N/mm2)」を入力 
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        ' Ty and Tu are explained on the last two rows at x 120, beside the left-half data.
        PRaddText(120, cdLine, "Ty:アンカーボルトネジ部降伏軸力", cTextPitch10, CENTER_RIGHT) '⑭　「Ty:アンカーボルトネジ部降伏軸力」　

        cdLine += nLine
        PRaddText(ZERO, cdLine, "水平割増係数γ値:", cTextPitch10, CENTER_RIGHT)
        szVal = ""
        szVal2 = ""

        ' Gamma factors follow the same route 3 rule as the pillar header.
        If gDefine.m_Env.bCalcedRoute3 Then

            szVal = HYPHEN
            szVal2 = HYPHEN

        Else

            szVal = gDefine.m_Env.dGammaCoefficientX.ToString("0.00")
            szVal2 = gDefine.m_Env.dGammaCoefficientY.ToString("0.00")

        End If

        PRaddText(30, cdLine, "X方向  " & szVal, cTextPitch10, CENTER_RIGHT) 'コントロールシート「X方向 γ値」セル
        PRaddText(60, cdLine, "Y方向  " & szVal2, cTextPitch10, CENTER_RIGHT) 'コントロールシート「Y方向 γ値」セル
        PRaddLine(ZERO, cdLine, m_dPrRight / 2#, cdLine, cBlack, 0.3, 100)
        PRaddText(120, cdLine, "Tu:アンカーボルト軸部降伏軸力", cTextPitch10, CENTER_RIGHT) '⑮　「Tu:アンカーボルト軸部降伏軸力」
    End Sub

End Class
