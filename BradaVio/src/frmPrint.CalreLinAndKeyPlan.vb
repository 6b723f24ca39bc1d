' Draws the print pages of the form onto the shared print surface `g_ginPrint`/`picPrint`: a
' column-base strength table with stress graphs, a key plan page, and a floor-slab bearing and
' shear check page, plus a helper that sets which print-option controls are visible. Each draw
' routine draws the paper frame, then walks a vertical cursor `yy` down the page in steps of the
' row height `rfh` while placing text, lines and images through the `PRadd*` helpers, and ends
' with `moveHome()`. Data comes from form fields (`m_…`), `frmMain` arrays and colour swatches,
' and the global origin `g_prOffX`/`g_prOffY`. The table and slab pages clear earlier images
' first; the key plan page does not.
Option Strict Off
Option Explicit On

Partial Public Class frmPrint

    Inherits System.Windows.Forms.Form

#Region "NCベース印刷"
    '-----------------------------------------------------------------------
    '   NCベース耐力一覧印刷
    '-----------------------------------------------------------------------
    Private Sub draw_CalreLinInfo()
        ' `sArr` is indexed (printed column, printed row): the first index is the table column 1
        ' to 12 and the second is the table row 1 to 16, as read back in the print loop below.
        Dim sArr(20, 30) As String
        Dim ss As String, nType As Integer
        Dim yy As Integer = 0, xx As Integer
        Dim sh As Integer
        Dim rfh As Double = 4
        Dim xOff As Integer
        Dim sVal As String

        ' Starts from a fresh 21 x 31 grid, so no cell text is left over from an earlier call.
        sArr = New String(20, 30) {}

        ' Clearing comes before the frame is drawn, so the frame is not wiped.
        Call clearAllImages(g_ginPrint, picPrint)
        Call drawPaperFrame()

        '印刷エリア(1100)
        Call setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

        ' The header uses the same cursor and row height; the two steps below leave one blank row
        ' before the section caption.
        Call draw_CalreLinInfoHeader(yy, rfh)

        yy = yy + rfh
        yy = yy + rfh

        '柱脚-耐力情報
        Call PRaddText(0, yy, "【柱脚部-耐力情報】", 7, 3)

        ' `sh` is first the number of table rows the grid lines span; inside the print loop it is
        ' reused as the fourth `PRaddText` argument (7 or 9).
        sh = 16 + 0 '表示行

        ' Row 0 is the table top and spans the full width of 168. The short line from 25 to 150
        ' splits header row 1 from row 2 only under the merged headers.
        Call PRaddLine(0, yy + rfh * 0, 168, yy + rfh * 0, 0, 0.3F, 100, 102) : Call PRaddLine(25, yy + rfh * 1, 150, yy + rfh * 1, 0, 0.3F, 100, 102)
        Call PRaddLine(0, yy + rfh * 2, 168, yy + rfh * 2, 0, 0.3F, 100, 102)
        ' Rows 3 to 8 start at x=5, so the 5-wide first column stays one merged cell holding the X
        ' label. The full-width line at row 9 then separates the X block from the Y block.
        For ii As Integer = 3 To 8 'X方向、Y方向の区切り線
            Call PRaddLine(5, yy + rfh * ii, 168, yy + rfh * ii, 0, 0.3F, 100, 102)
        Next
        Call PRaddLine(0, yy + rfh * 9, 168, yy + rfh * 9, 0, 0.3F, 100, 102)
        ' Rows 10 to 15 leave the Y label cell open in the same way; row 16 closes the table.
        For ii As Integer = 10 To sh - 1
            Call PRaddLine(5, yy + rfh * ii, 168, yy + rfh * ii, 0, 0.3F, 100, 102)
        Next
        Call PRaddLine(0, yy + rfh * sh, 168, yy + rfh * sh, 0, 0.3F, 100, 102)

        '列の開始線
        xx = 0
        ' Column widths are 5, 15, 18, 18, 18, 18, 18, 10, 10, 10, 10 and 18, which sum to 168 and
        ' match the widths the print loop advances by. The lines at x=5 (from row 2) and at 56,
        ' 92, 120 and 140 (from row 1) start lower so that the headers above them read as merged
        ' cells.
        Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 5 : Call PRaddLine(xx, yy + rfh * 2, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 15 : Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 18 : Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 18 : Call PRaddLine(xx, yy + rfh, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 18 : Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 18 : Call PRaddLine(xx, yy + rfh, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 18 : Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 10 : Call PRaddLine(xx, yy + rfh, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 10 : Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 10 : Call PRaddLine(xx, yy + rfh, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 10 : Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)
        xx = xx + 18 : Call PRaddLine(xx, yy, xx, yy + rfh * sh, 0, 0.3F, 100, 102)

        ' Text rows are placed one row below the grid top, so each string sits inside the row
        ' whose lines were drawn above.
        yy = yy + rfh

        sArr(1, 6) = " X"
        sArr(1, 13) = " Y"
        For i As Integer = 0 To 1
            ' `xx` is reused here as a row offset: 0 fills rows 3 to 9 (X block) and 7 fills rows
            ' 10 to 16 (Y block) with the same seven load-case labels.
            xx = IIf(i = 0, 0, 7)
            sArr(2, 3 + xx) = " " & "長期L"
            sArr(2, 4 + xx) = " " & m_strLoadL
            sArr(2, 5 + xx) = " " & m_strLoadR

            sArr(2, 6 + xx) = " " & m_strShortL
            sArr(2, 7 + xx) = " " & m_strShortR

            sArr(2, 8 + xx) = " " & "終局 L"
            sArr(2, 9 + xx) = " " & "終局 R"
        Next i

        sArr(3, 1) = "  軸力(kN)"
        sArr(4, 1) = "   曲げモーメント(kNm)"
        sArr(6, 1) = "       せん断力(kN)"
        sArr(8, 1) = "  応力/耐力"
        sArr(10, 1) = "    判定"
        ' Column 16 is not printed by its own index; the print loop reaches it from column 12
        ' through an offset of 4.
        sArr(16, 1) = "    鋼管"

        sArr(3, 2) = "    応力"
        sArr(4, 2) = "    応力"
        sArr(5, 2) = "    耐力"
        sArr(6, 2) = "    応力"
        sArr(7, 2) = "    耐力"

        sArr(8, 2) = "  M"
        sArr(9, 2) = "  Q"
        sArr(10, 2) = "  M"
        sArr(11, 2) = "  Q"

        sArr(16, 2) = "    耐力"

        ' Source row `ii` (0 to 15) becomes printed column `ii+3` and source column `i` (0 to 20)
        ' becomes printed row `i+3`, so the indices 18 and 23 stay within the 20 x 30 bounds. Only
        ' rows up to 16 and columns 3 to 11 and 16 are printed.
        For i As Integer = 0 To 20
            For ii As Integer = 0 To 15
                sArr(ii + 3, i + 3) = frmMain.g_sArrOneColumnCalreLinGraphList(ii, i)
            Next ii
        Next i

        ' The row position is kept as a string and converted back to Double for each use; this
        ' relies on `Option Strict Off`.
        sVal = yy
        For i As Integer = 1 To 16
            xx = 0
            For ii As Integer = 1 To 12
                Dim offset As Integer = 0
                ' The twelfth printed column takes its text from array column 16, the column
                ' filled from source row 13.
                If ii = 12 Then
                    offset = 4
                End If

                ss = sArr(ii + offset, i)
                ' Default cell style: argument 7, left edge of the column.
                sh = 7
                xOff = 0
                If i >= 3 Then
                    ' Numeric columns (3 to 9 and the steel-pipe column) are reformatted to two
                    ' decimals and right-aligned by padding and offset. For example "3.5" becomes
                    ' "    3.50" at x+17 in an 18-wide column; the ratio columns 8 and 9 pad to 5
                    ' at x+9 in a 10-wide column. The judgement columns 10 and 11 keep their raw
                    ' text at argument 7.
                    If (2 < ii And ii < 10) Or ii = 12 Then
                        sh = 9
                        If ii < 8 Or ii = 12 Then '応力
                            xOff = 17
                            ss = Val(ss).ToString("0.00").PadLeft(8)
                        Else
                            xOff = 9
                            ss = Val(ss).ToString("0.00").PadLeft(5)
                        End If
                    End If
                    ' In rows 4, 5, 11 and 12 the cells for bending capacity, shear capacity and
                    ' both ratios are printed blank.
                    If (i = 4 Or i = 5 Or i = 11 Or i = 12) And ((ii = 5) Or (ii = 7) Or (ii = 8) Or (ii = 9)) Then '「-」を表示しない段を設定 
                        ss = ""
                    End If
                    ' The steel-pipe column is blank for the first three load rows of each block
                    ' (rows 3 to 5 and 10 to 12).
                    If ii = 12 And (i = 3 Or i = 4 Or i = 5 Or i = 10 Or i = 11 Or i = 12) Then '「M」判定なし
                        ss = ""
                    End If
                    ' When `m_nShortType` is positive, every data cell of the two last rows of
                    ' each block (8, 9, 15, 16) is replaced by "-". This runs after the blanking
                    ' rules, so it overrides them.
                    If m_nShortType > 0 Then
                        If (i = 8 Or i = 9 Or i = 15 Or i = 16) And (2 < ii) Then 'S判定の場合、判定の「F]、[A]の記号を示す
                            ss = "-"
                        End If
                    End If
                End If
                Call PRaddText(xx + xOff, CType(sVal, Double), ss, sh, 3)
                ' Advances match the grid widths drawn above, so text and cells stay aligned.
                ' Changing one without the other shifts columns.
                Select Case ii
                    Case 1
                        xx = xx + 5
                    Case 2
                        xx = xx + 15
                    Case 8 To 11
                        xx = xx + 10
                    Case Else
                        xx = xx + 18
                End Select
            Next ii
            sVal = CType(sVal, Double) + rfh
        Next i

        ' Moves below the 16 printed rows plus one spare row before the legend.
        yy = yy + rfh * 17

        '図の凡例
        Call PRaddText(0, yy, "凡例   判定：M [圧]：圧縮領域、[引]：引張領域（設計ハンドブック参照）", 7, 3)
        yy = yy + rfh
        Call PRaddText(0, yy, "             Q [F]：摩擦耐力により決定、[A]：アンカーボルト耐力により決定", 7, 3)
        yy = yy + rfh * 2
        Call PRaddText(0, yy, "【柱脚-応力グラフ】", 7, 3)

        yy = yy + rfh
        'X方向、Y方向の文字表示
        Call PRaddText(0, yy, "X方向", 7, 3)
        Call PRaddText(90, yy, "Y方向", 7, 3)


        '柱脚-応力グラフ
        Call setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

        '座標原点を再設定
        g_prOffX = 25 : g_prOffY = 80
        ' Each graph call is preceded by resetting the global origin; the calls differ only in
        ' that origin and in the index 0 or 1, which sit under the X and Y captions at x=0 and
        ' x=90. The origin is left at (115,80) when this routine ends.
        Call StressGraph.drawCalreLinStressGraph(g_ginPrint, picPrint, 0, True)

        '座標原点を再設定
        g_prOffX = 115 : g_prOffY = 80
        Call StressGraph.drawCalreLinStressGraph(g_ginPrint, picPrint, 1, True)

        ' Saves the current colour because the legend items below are drawn with explicit swatch
        ' colours; it is restored at the end.
        nType = g_ginPrint.getCurrentColor()


        ' Skips the vertical space taken by the two graphs.
        yy = yy + rfh * 25
        '凡例(耐力線)
        Call PRaddText(0, yy, "凡例   耐力線  長期", 7, 3)
        ' Each legend line and marker takes its colour from the matching `frmMain` swatch (long,
        ' short, ultimate). Long-term loads are marked by a triangle.
        Call PRaddLine(35, yy - 2, 45, yy - 2, getIntFromColor(frmMain.shpLongGraphColor.BackColor), 0.5F, 100, 102)
        '凡例(荷重点)
        Call PRaddText(60, yy, "   応力マーク  長期", 7, 3)
        Call PRaddTriangle(95, yy - 2, 2, getIntFromColor(frmMain.shpLongGraphColor.BackColor), 0.3F, 100)

        yy = yy + rfh

        '凡例(耐力線)
        Call PRaddText(0, yy, "               短期", 7, 3)
        Call PRaddLine(35, yy - 2, 45, yy - 2, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.5F, 100, 102)
        '凡例(荷重点)
        Call PRaddText(60, yy, "               短期", 7, 3)
        ' Short-term L is a single circle; R is three concentric circles of radius 1, 0.6 and 0.3
        ' at x=105.
        Call PRaddCirlce(95, yy - 2, 1, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)
        Call PRaddText(98, yy, "L", 7, 3)
        Call PRaddCirlce(105, yy - 2, 1, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)
        Call PRaddCirlce(105, yy - 2, 0.6, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)
        Call PRaddCirlce(105, yy - 2, 0.3, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)
        Call PRaddText(108, yy, "R", 7, 3)

        yy = yy + rfh

        '凡例(耐力線)
        Call PRaddText(0, yy, "               終局", 7, 3)
        Call PRaddLine(35, yy - 2, 45, yy - 2, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.5F, 100, 102)
        '凡例(荷重点)
        Call PRaddText(60, yy, "               終局", 7, 3)
        ' Ultimate L is a single square marker; R nests three of sizes 2, 1.4 and 0.7.
        Call PRaddCube(95, yy - 2, 2, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)
        Call PRaddText(98, yy, "L", 7, 3)
        Call PRaddCube(105, yy - 2, 2, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)
        Call PRaddCube(105, yy - 2, 1.4, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)
        Call PRaddCube(105, yy - 2, 0.7, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)
        Call PRaddText(108, yy, "R", 7, 3)

        g_ginPrint.setCurrentColor(nType)

        moveHome()
    End Sub

#End Region

#Region "キープラン印刷"

    ''' <summary>
    ''' `nItem` 1 prints the column-base key plan and 2 the pillar key plan. `bHome` is passed
    ''' through to `drawKeyPlan`, and `moveHome()` is still called at the end.
    ''' </summary>
    Private Sub draw_KeyPlan(ByVal nItem As Integer, Optional ByVal bHome As Boolean = True)
        Dim ss As String, sTitle As String
        Dim bListOutput As Boolean, bCordOutput As Boolean, bValueOutput As Boolean
        Dim yy As Integer = 0
        Dim rfh As Double = 5

        ' Any `nItem` other than 1 or 2 leaves the title empty, and no legend is drawn below.
        sTitle = ""
        Select Case nItem
            Case 1
                sTitle = "【柱脚部キープラン】"
            Case 2
                sTitle = "【柱型部キープラン】"
        End Select

        ' Unlike the other two page routines, no `clearAllImages` call comes first here.
        Call drawPaperFrame()

        '印刷エリア(1100)
        Call setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))
        'タイトル　＋　印刷日付
        yy = yy + rfh
        ' First header row: application name with the short-term load condition at the left, and
        ' today's date at the right edge `m_dPrRight`.
        ss = m_AppName & "  荷重条件：" & m_strShortLoad
        Call PRaddText(0, yy, ss, 7, 3)
        ss = Now.ToString("yyyy/MM/dd")
        Call PRaddText(m_dPrRight, yy, ss, 9, 3)

        yy = yy + rfh
        ss = "File Name" & "[" & getCalreLinFileName() & "]"
        Call PRaddText(0, yy, ss, 7, 3)

        'サンプリング補助線
        Call setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.LightGray))
        ' Light grey guide lines under the file-name row and along the bottom margin, after which
        ' the pen goes back to black.
        Call PRaddLine(0, yy, m_dPrRight, yy, 0, 0.3F, 100, 102)
        Call PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom, 0, 0.3F, 100, 102)

        Call setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

        yy = yy + rfh
        'キープラン名
        Call PRaddText(0, yy, sTitle, 7, 3)
        yy = yy + rfh

        Call setGLineType(g_ginPrint, -1, 0.3, -1)
        ' The plan frame runs from below the title down to one row height above the bottom margin.
        Call PRaddRect(0, yy, m_dPrRight, m_dPrBottom - rfh, 0, 0.3F, 100, 102)

        ' The three check boxes on the form decide whether values, coordinates and the list are
        ' drawn on the plan.
        bValueOutput = chkDispValue.Checked
        bCordOutput = chkDispCorT.Checked
        bListOutput = chkDispList.Checked

        Call mdlDrawKeyPlan.drawKeyPlan(nItem, g_ginPrint, picPrint, bValueOutput, bCordOutput, bListOutput, True, bHome)
        Select Case nItem
            Case 1
                Call mdlDrawKeyPlan.drawHanreiA()
            Case 2
                ' For the pillar plan the legend depends on `m_nHybrid`; values other than 1 or 2
                ' draw no legend.
                Select Case m_nHybrid
                    Case 1
                        Call mdlDrawKeyPlan.drawHanreiB1()
                    Case 2
                        Call mdlDrawKeyPlan.drawHanreiB2()
                End Select
        End Select

        moveHome()
    End Sub

#End Region

#Region "床スラブの支圧耐力を活用する"
    ''' <summary>
    ''' `nType` 1 uses the column-base header and wording; 2 uses the pillar header and generic
    ''' wording; other values leave both out.
    ''' </summary>
    Private Sub draw_FloorSlab(ByVal nType As Integer)
        Dim ss As String, ss_loc As String
        Dim yy As Integer = 0
        Dim Pa As Double, Pap As Double
        Dim Sc As Double, Pat As Double, Papt As Double
        Dim QsS As Double, QsU As Double, Qfs As Double, Qfu As Double
        Dim Fc1 As Double

        Dim rfh As Double = 4
        Dim bIsP1 As Boolean, ss_fc As String

        Dim ss_c As String, ss_a As String

        ss = "" : ss_loc = ""

        Dim sArr(20, 30) As String

        sArr = New String(20, 30) {}

        Call clearAllImages(g_ginPrint, picPrint)
        Call drawPaperFrame()

        '印刷エリア(1100)
        Call setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

        Select Case nType
            Case 1
                Call draw_CalreLinInfoHeader(yy, rfh)
            Case 2
                Call draw_PillarInfoHeader(yy, rfh)
        End Select

        '床位置の文字設定
        Select Case m_pFloorLoc.nSelLoc
            ' `nSelLoc` 0 to 3 maps to X L, X R, Y L and Y R; any other value leaves the suffix
            ' empty.
            Case 0
                ss_loc = "【X方向L】"
            Case 1
                ss_loc = "【X方向R】"
            Case 2
                ss_loc = "【Y方向L】"
            Case 3
                ss_loc = "【Y方向R】"
        End Select

        yy = yy + rfh * 2
        Select Case nType
            Case 1
                ss = "NCベースのせん断耐力(摩擦・アンカーボルトのせん断耐力)が不足している場合" & ss_loc
            Case 2
                ss = "せん断耐力が不足している場合" & ss_loc
        End Select
        Call PRaddText(0, yy, ss, 7, 3)

        yy = yy + rfh
        yy = yy + rfh

        ss = "■床スラブの支圧耐力を活用する場合"
        Call PRaddText(0, yy, ss, 7, 3)
        yy = yy + rfh
        yy = yy + rfh

        ' `bValidSlab` picks the heading text, and when it is False it also turns on the slab
        ' shear section at the end of this routine.
        If m_pFloorSlabInfo.bValidSlab Then
            ss = "柱前面に負担できる十分なスラブコンクリートがある場合"
            Call PRaddText(0, yy, ss, 7, 3)
        Else
            ss = "柱前面に負担できる十分なスラブコンクリートがない場合"
            Call PRaddText(0, yy, ss, 7, 3)
        End If
        yy = yy + rfh
        ss = "柱脚のせん断耐力の設計"
        Call PRaddText(0, yy, ss, 7, 3)

        yy = yy + rfh
        Call PRaddImage(30, yy, 80, 40, My.Resources.slbEX01)
        Call PRaddImage(100, yy, 80, 40, My.Resources.slbEX02)

        yy = yy + rfh * 1
        ' The model image is chosen by base number and NC type and drawn at the left, beside the
        ' two fixed explanation images.
        Call PRaddImage(0, yy, 25, 25, getCalreLinModelImage(m_pNCModel.nBaseNumber, m_pNCModel.nNCType))


        yy = yy + rfh * 10
        ss = "床スラブのコンクリート強度(N/㎟)"
        Call PRaddText(0, yy, ss, 7, 3)
        ss = "Fc = " & m_pFloorSlabInfo.dFC.ToString("0.00")
        Call PRaddText(80, yy, ss, 7, 3)
        yy = yy + rfh
        ss = "ベース下面からスラブ上面までの寸法(㎜)"
        Call PRaddText(0, yy, ss, 7, 3)
        ss = "Sb = " & m_pFloorSlabInfo.dSb.ToString("0.00")
        Call PRaddText(80, yy, ss, 7, 3)

        ' Absolute values are used, so the sign of the stored forces never affects the check.
        Qfs = System.Math.Abs(m_pFloorSlabInfo.dShortShearStrength)
        QsS = System.Math.Abs(m_pFloorSlabInfo.dShortShearCapacity)
        Qfu = System.Math.Abs(m_pFloorSlabInfo.dUltimateShearStrength)
        QsU = System.Math.Abs(m_pFloorSlabInfo.dUltimateShearCapacity)

        ' The shortfall is clamped at zero: Qfs=120, QsS=95 gives Pa=25, while QsS=130 gives 0 and
        ' any bearing value passes.
        Pa = (Qfs - QsS)
        If Pa < 0 Then Pa = 0

        Pap = (Qfu - QsU)
        If Pap < 0 Then Pap = 0

        yy = yy + rfh * 2
        '短期耐力不足分（応力－耐力）
        ss = "短期耐力不足分(応力-耐力) = "
        ss += Qfs.ToString("0.00") & " - "
        ss += QsS.ToString("0.00") & " = "
        ss += Pa.ToString("0.00") & " kN"
        Call PRaddText(0, yy, ss, 7, 3)
        yy = yy + rfh

        '終局耐力不足分（応力－耐力）
        ss = "終局耐力不足分(応力-耐力) = "
        ss += Qfu.ToString("0.00") & " - "
        ss += QsU.ToString("0.00") & " = "
        ss += Pap.ToString("0.00") & " kN"
        Call PRaddText(0, yy, ss, 7, 3)

        ss_c = ""
        ' P-I rank chooses the larger ultimate coefficient 0.85; otherwise the ultimate value uses
        ' the short-term 2/3 and a note is printed below.
        bIsP1 = isP1Rank(m_pFloorSlabInfo.nSteelType)

        ' Sc = B1·(Sb−t) + D·t in mm². For example B1=200, Sb=150, t=40 and D=300 give 200·110 +
        ' 300·40 = 34000.
        Sc = (m_pillar.dNCClmSize * (m_pFloorSlabInfo.dSb - m_pNCModel.dThick)) + Valdbl(m_pNCModel.strDValue) * m_pNCModel.dThick
        Fc1 = m_pFloorSlabInfo.dFC * 1.1

        ' N/mm² times mm² gives N, and /1000 gives kN. With Fc=24, Fc1=26.4 and Sc=34000, Pat =
        ' 2/3·26.4·34 = 598.40 kN; for P-I, Papt = 0.85·26.4·34 = 762.96 kN.
        Pat = (2 / 3) * Fc1 * Sc / 1000
        If bIsP1 Then
            Papt = 0.85 * Fc1 * Sc / 1000
            ss_c = "Qu2 = 0.85･Fc!・Sc = "
        Else
            Papt = (2 / 3) * Fc1 * Sc / 1000
            ss_c = "Qu2 = 2/3･Fc!・Sc = "
        End If
        '板要素の幅厚比区分
        yy += rfh
        ' `nSteelType` 1 prints the cold-formed label; every other value prints the hot-formed
        ' one.
        ss = "板要素：" + IIf(m_pFloorSlabInfo.nSteelType = 1, "冷間成形", "熱間整形")
        Call PRaddText(0, yy, ss, 7, 3)

        '短期許容耐力
        yy = yy + rfh * 2
        ss = "1)短期時"
        Call PRaddText(0, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "Qa2：柱側面のコンクリート支圧抵抗力"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        ' Equality counts as OK and is printed with " > ".
        If Pat >= Pa Then
            ss_a = " > "
            ss_fc = "【OK】"
        Else
            ss_a = " < "
            ss_fc = "【NG】"
        End If

        ss = "Qa2 = 2/3･Fc!・Sc = " & Pat.ToString("0.00") & " kN" & ss_a & Pa.ToString("0.00") & " kN " & ss_fc
        Call PRaddText(5, yy, ss, 7, 3)

        '終局許容耐力
        yy = yy + rfh
        ss = "2)終局時"
        Call PRaddText(0, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "Qu2：柱側面のコンクリート支圧抵抗力"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        If Papt >= Pap Then
            ss_a = " > "
            ss_fc = "【OK】"
        Else
            ss_a = " < "
            ss_fc = "【NG】"
        End If

        ss = ss_c & Papt.ToString("0.00") & " kN" & ss_a & Pap.ToString("0.00") & " kN " & ss_fc
        Call PRaddText(5, yy, ss, 7, 3)

        ' The note is printed only in the non-P-I case, where the ultimate value equals the
        ' short-term one.
        If bIsP1 = False Then
            yy += rfh
            ss = "(「鋼構造限界状態設計指針・同解説」の板要素の幅厚比区分がP-Ⅱランク以下のため短期時耐力とする)"
            Call PRaddText(5, yy, ss, 7, 3)
        End If

        yy = yy + rfh
        ss = "Fc!：1.1・Fc = " & Fc1.ToString("0.00") & " N/㎟"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "Sc：スラブコンクリートに埋め込まれている柱断面積とベース側面積の和"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "Sc = B1・d1 + D・t = " & Sc.ToString("0.00") & " ㎟"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "B1 = 柱外形 = " & m_pillar.dNCClmSize.ToString & " ㎜"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "d1：ベース上面からスラブ上面までの寸法 = " & _
            (m_pFloorSlabInfo.dSb - m_pNCModel.dThick).ToString & " ㎜"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "D：ベース外径 = " & Valdbl(m_pNCModel.strDValue).ToString & " ㎜"
        Call PRaddText(5, yy, ss, 7, 3)

        yy = yy + rfh
        ss = "t：ペース厚 = " & m_pNCModel.dThick.ToString & " ㎜"
        Call PRaddText(5, yy, ss, 7, 3)

        '床スラブのせん断耐力の検討
        If m_pFloorSlabInfo.bValidSlab = False Then
            ' The allowable shear stress is 1.5 times the smaller of Fc/30 and 0.49+Fc/100. Fc=24
            ' gives 0.80 against 0.73, so ft=1.095; Fc=15 gives 0.50 against 0.64, so ft=0.75. On
            ' a tie the second formula is used.
            Dim ft1 As Double, ft2 As Double, ft As Double
            Dim ft_str As String
            Dim [As] As Double
            Dim As_str As String, As_len_str As String
            Dim Qs As Double
            Dim As_len As Double

            ft_str = ""
            ft1 = m_pFloorSlabInfo.dFC / 30
            ft2 = 0.49 + m_pFloorSlabInfo.dFC / 100
            If ft1 < ft2 Then
                '1/30・Fc
                ft_str = "(1/30 x Fc) x 1.5"
                ft = ft1 * 1.5
            Else
                ft_str = "(0.49 + 1/100 x Fc) x 1.5"
                ft = ft2 * 1.5
            End If

            As_str = "" : As_len_str = ""
            ' With L1 and L2 given, the shear length is √2·(L1+L2−D): L1=500, L2=400 and D=300
            ' give 848.53 mm. Otherwise the stored `dLL` is used, and no L1/L2 detail line is
            ' printed.
            If (m_pFloorSlabInfo.dL1 + m_pFloorSlabInfo.dL2) > 0 Then
                As_str = "√2・(L1 + L2 - D) = "
                As_len = Math.Sqrt(2) * (m_pFloorSlabInfo.dL1 + m_pFloorSlabInfo.dL2 - CDbl(m_pNCModel.strDValue))
                As_len_str += "L1 = " & m_pFloorSlabInfo.dL1.ToString & " ㎜"
                As_len_str += ", L2 = " & m_pFloorSlabInfo.dL2.ToString & " ㎜"
                As_len_str += ", D:ベース外径 = " & Valdbl(m_pNCModel.strDValue).ToString & " ㎜"
            Else
                As_len = Valdbl(m_pFloorSlabInfo.dLL)
            End If

            ' Shear area times stress, /1000 for kN: Sb=150 gives As=127279.2 and, with ft=1.095,
            ' Qs≈139.37 kN.
            [As] = m_pFloorSlabInfo.dSb * As_len

            Qs = [As] * ft / 1000

            yy += rfh
            yy += rfh
            ss = "■床スラブのせん断耐力の検討"
            Call PRaddText(0, yy, ss, 7, 3)

            yy += rfh
            yy += rfh
            ss = "せん断耐力の算定"
            Call PRaddText(0, yy, ss, 7, 3)

            ss = "有効幅の取り方"
            Call PRaddText(125, yy, ss, 7, 3)

            Select Case m_pFloorLoc.nSelLoc
                ' `nColumnLoc` 2 selects the slbE* images and any other value the slbC* ones, for
                ' each of the four directions.
                Case 0 'x
                    Call PRaddImage(120, yy, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbEE, My.Resources.slbCE))
                Case 1 'x'
                    Call PRaddImage(120, yy, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbEW, My.Resources.slbCW))
                Case 2 'y
                    Call PRaddImage(120, yy, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbEN, My.Resources.slbCN))
                Case 3 'y'
                    Call PRaddImage(120, yy, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbES, My.Resources.slbCS))
            End Select

            yy += rfh
            '短期、終局せん断耐力
            If Qs >= Pa Then
                ss_a = " > "
                ss_fc = "【OK】"
            Else
                ss_a = " < "
                ss_fc = "【NG】"
            End If
            ' When the bearing capacity is below the slab shear capacity, the OK/NG mark is
            ' replaced by that note; the comparison symbol is still printed.
            If Pat < Qs Then ss_fc = "(支圧耐力 < せん断耐力)"

            ss = "短期せん断耐力(kN) A・fs = " & Qs.ToString("0.00") & " kN" & ss_a & Pa.ToString("0.00") & " kN " & ss_fc
            Call PRaddText(0, yy, ss, 7, 3)
            yy += rfh

            ' The same Qs is compared with the ultimate shortfall, since the short-term capacity
            ' is also used for the ultimate check.
            If Qs >= Pap Then
                ss_a = " > "
                ss_fc = "【OK】"
            Else
                ss_a = " < "
                ss_fc = "【NG】"
            End If
            If Papt < Qs Then ss_fc = "(支圧耐力 < せん断耐力)"
            ss = "終局せん断耐力(kN) A・fs = " & Qs.ToString("0.00") & " kN" & ss_a & Pap.ToString("0.00") & " kN " & ss_fc
            Call PRaddText(0, yy, ss, 7, 3)

            yy += rfh
            ss = "短期耐力を終局も使う"
            Call PRaddText(0, yy, ss, 7, 3)
            yy += rfh
            yy += rfh

            ss = "A:せん断面積 = Sb・せん断面の長さ = " & [As].ToString("0.00") & " ㎜"
            Call PRaddText(5, yy, ss, 7, 3)
            yy += rfh

            ss = "Sb:床スラブ厚さ = " & m_pFloorSlabInfo.dSb.ToString("0.00") & " ㎜"
            Call PRaddText(5, yy, ss, 7, 3)

            yy += rfh
            ss = "せん断長さ(有効長) = " & As_str & As_len.ToString("0.00") & " ㎜"
            Call PRaddText(5, yy, ss, 7, 3)

            ' The L1/L2/D detail line appears only when the √2 formula was used.
            If As_len_str <> "" Then
                yy += rfh
                Call PRaddText(5, yy, As_len_str, 7, 3)
            End If

            yy += rfh
            ss = "fs:床スラブコンクリートの短期許容せん断応力度"
            Call PRaddText(5, yy, ss, 7, 3)
            ss = "矢印はせん断力の方向"
            Call PRaddText(130, yy, ss, 7, 3)

            yy += rfh
            ss = "fs = " & ft_str & " = " & ft.ToString("0.00") & " N/㎟"
            Call PRaddText(8, yy, ss, 7, 3)
        End If

        moveHome()
    End Sub

#End Region

#Region "部品/共通"

    ''' <summary>
    ''' `bListPrint` enables the list option and its select button; `bKeyPlan` shows the key-plan
    ''' group; `bPrintRange` shows both the location and range groups.
    ''' </summary>
    Private Sub showPrintOption(ByVal bKeyPlan As Boolean, ByVal bPrintRange As Boolean, Optional ByVal bListPrint As Boolean = True)

        rdoCalreLinList.Enabled = bListPrint
        btnListSelect.Enabled = bListPrint

        grpCalreLinKeyPlan.Visible = bKeyPlan
        grpPrintLoc.Visible = bPrintRange
        grpPrintRange.Visible = bPrintRange

        ' With the range groups hidden, the current-item option is forced on, so no hidden range
        ' choice stays selected.
        If bPrintRange = False Then
            Me.rdoCalreLinCurrent.Checked = True
        End If
    End Sub

#End Region
End Class
