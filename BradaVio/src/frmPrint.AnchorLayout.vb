' Builds one printed page for the current column base: a header, then four numbered sections laid
' out top to bottom through PRaddText, PRaddLine and PRaddImage calls. A running vertical position
' r advances one text row (4 units) at a time and places every block. Section 2's shear table is
' first assembled in a string grid from frmMain.g_sArrOneColumnPillarGraphList and then drawn cell
' by cell, with a pillar bitmap beside it. Section 4 calls calcEachCase_PillarAnchor three times:
' short-term, ultimate, then the case chosen on the main form. Each call's m_pillar results are
' copied to locals before the next call, because the detail lines print both cases afterwards.
Option Strict Off
Option Explicit On

Partial Public Class frmPrint
	Inherits System.Windows.Forms.Form


#Region "ＮＣベースプレート柱脚配置図配置"
    '''<summary>
    '''ＮＣベースプレート配置図
    '''</summary>
    '''<remarks>
    '''</remarks>
    Private Sub draw_CalreLinAnchor()

        ' Indexed as (printed column, printed row). The first index picks one of six table columns
        ' and the second picks one of twelve table rows, so the grid is stored transposed relative
        ' to the page.
        Dim v_sArrView(,) As String '数量補正表内表示文字列
        Dim v_cntMember As Integer = 0
        Dim v_shortStr As String
        ' v_top first saves r after section 1 so the pillar image can be placed beside section 2,
        ' and later holds the stress/capacity ratio. v_tpy and v_tly keep the short-term and
        ' ultimate stirrup capacities for the ③ detail lines.
        Dim v_top, v_tly, v_tpy As Double '各段毎の垂直位置
        Dim v_cmx, v_cmy As Integer
        Dim v_tnw As Integer
        Dim v_TextLineHigh As Double '１テキスト行の高さ
        Dim v_sayHow As Integer
        Dim v_CorT As Integer


        Dim v_sAnchor As String
        ' v_shortAnchor is first the x offset for numeric table cells (0 or 18) and later the
        ' short-term anchor capacity. v_longAnchor is the ultimate anchor capacity and v_ultAnchor
        ' the ultimate bond sum.
        Dim v_shortAnchor, v_longAnchor, v_ultAnchor As Double
        Dim v_val, v_tempval As Double
        Dim V_bmp As Bitmap
        ' Holds the case selected on the main form so it can be restored after the two fixed-case
        ' calculations.
        Dim v_j As Integer


        ' Current vertical print position; every row, rule and table offset below is measured from
        ' it.
        Dim r As Integer = 0

        ' Row height; all row advances and table rule offsets are multiples of this, so changing
        ' it rescales the whole layout.
        v_TextLineHigh = 4

        ReDim v_sArrView(20, 30)

        ' 裏面検討書印刷用Graphicオブジェクト生成 
        clearAllImages(g_ginPrint, Me.picPrint)
        ' The page frame is drawn right after the clear, so it sits underneath all later text and
        ' lines.
        drawPaperFrame()

        'ﾍｯﾀﾞｰ描画
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(System.Drawing.Color.Black))
        PRaddText(m_dPrRight, r, "Page " & getPrintPage(), 9, 3)
        r = r + v_TextLineHigh
        PRaddText(0, r, m_AppName & "  荷重条件：" & m_strShortLoad, 7, 3)
        PRaddText(m_dPrRight, r, Now.ToString("yyyy/MM/dd"), 9, 3)
        r = r + v_TextLineHigh
        PRaddText(0, r, "File Name[" & getCalreLinFileName() & "]", 7, 3)
        ' The two separator rules, under the header and at the page bottom, are drawn in light
        ' gray. The colour is then reset to black for everything that follows.
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(System.Drawing.Color.LightGray))
        PRaddLine(0, r, m_dPrRight, r, 0, 0.3F, 100, 102)
        PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom, 0, 0.3F, 100, 102)
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(System.Drawing.Color.Black))

        ' Two row advances leave a blank row between the header and section 1.
        r = r + v_TextLineHigh
        r = r + v_TextLineHigh


        PRaddText(0, r, "【RC柱型部 せん断力及びｱﾝｶｰﾎﾞﾙﾄ定着計算】", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(0, r, "１.ＲＣ柱型部情報", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "グループ", 7, 3)
        PRaddText(50, r, m_pillar.strColumnGroup, 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "通りﾗﾍﾞﾙ", 7, 3)
        PRaddText(50, r, "X" & m_pillar.strXMark & "(" & m_pillar.strXMarkName & "),Y" & m_pillar.strYMark & "(" & m_pillar.strYMarkName & ")", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "柱符号", 7, 3)
        PRaddText(50, r, m_pillar.strColumnMark, 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "鋼管記号", 7, 3)
        PRaddText(50, r, m_pillar.strPillarModel, 7, 3)
        PRaddText(80, r, "材質", 7, 3)
        PRaddText(95, r, m_pillar.strPillarMaterial, 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "NCﾍﾞｰｽ型式", 7, 3)
        PRaddText(50, r, m_pillar.strCalreLinModel, 7, 3)
        PRaddText(80, r, "領域", 7, 3)
        ' The region label is looked up by nColumnCorT, so that value must be a valid index into
        ' m_strColumnCorT.
        PRaddText(95, r, m_strColumnCorT(m_pillar.nColumnCorT), 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "RC柱型径", 7, 3)
        PRaddText(25, r, "DC", 7, 3)
        ' A value and its unit are placed at the same x with different font sizes (9 for numbers,
        ' 7 for labels); this pairing repeats throughout the page.
        PRaddText(65, r, m_pillar.dPillarSize.ToString, 9, 3)
        PRaddText(65, r, "mm", 7, 3)
        PRaddText(80, r, "ｺﾝｸﾘｰﾄFc", 7, 3)
        PRaddText(110, r, m_Env.dFcValue.ToString, 9, 3)
        PRaddText(110, r, "N/㎟", 7, 3)
        r = r + v_TextLineHigh


        PRaddText(10, r, "立上り筋", 7, 3)
        PRaddText(25, r, "合計本数-径", 7, 3)
        ' Total riser bars = (X per side + Y per side) × 2 − 4, which counts all four sides and
        ' then removes the 4 that appear twice. For example, 4 and 4 give (4+4)×2−4 = 12.
        PRaddText(50, r, ((m_pillar.nReinMainNumX + m_pillar.nReinMainNumY) * 2 - 4).ToString & "-D" & m_pillar.strReinforcementRadius, 7, 3)
        PRaddText(80, r, "材質", 7, 3)
        PRaddText(95, r, m_pillar.strReinforcementMaterial, 7, 3)
        r = r + v_TextLineHigh
        PRaddText(25, r, "一辺当り本数", 7, 3)
        PRaddText(65, r, m_pillar.nReinMainNumX.ToString, 9, 3)
        PRaddText(65, r, "本", 7, 3)

        '補強筋 片側
        v_shortStr = ""
        r = r + v_TextLineHigh
        PRaddText(10, r, "ﾌｯｸ本数", 7, 3)
        ' Only counts of 0 (printed as なし) and 2 get a value; for any other count just the unit is
        ' drawn.
        If m_pillar.nHookNum = 0 Then
            v_shortStr = "なし"
            PRaddText(50, r, v_shortStr, 7, 3)
        ElseIf m_pillar.nHookNum = 2 Then
            v_shortStr = m_pillar.nHookNum.ToString
            PRaddText(65, r, v_shortStr, 9, 3)
        End If
        PRaddText(65, r, "本", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(10, r, "ﾌｰﾌﾟ筋", 7, 3)
        PRaddText(25, r, "呼径", 7, 3)
        PRaddText(50, r, "D" & m_pillar.strHoopRadius, 7, 3)
        PRaddText(80, r, "材質", 7, 3)
        PRaddText(95, r, m_pillar.strHoopMaterial, 7, 3)
        r = r + v_TextLineHigh
        PRaddText(25, r, "本数", 7, 3)
        PRaddText(65, r, m_pillar.nHoopNumberX, 9, 3)
        PRaddText(65, r, "本", 7, 3)
        PRaddText(80, r, "間隔", 7, 3)
        PRaddText(110, r, m_pillar.strHoopPitch, 9, 3)
        PRaddText(110, r, "mm", 7, 3)

        ' Saves the row after section 1; the pillar image is later positioned from here so it
        ' lines up with the section 2 title.
        v_top = r


        r = r + v_TextLineHigh
        r = r + v_TextLineHigh


        PRaddText(0, r, "２.RC柱型せん断力の検定", 7, 3)
        ' The shear table is 12 rows tall: one title row, one subtitle row, five X-direction rows
        ' and five Y-direction rows.
        v_cntMember = 12

        ' Horizontal rules: full width at rows 0, 2, 7 and 12, and inner rules from x=5 or x=25
        ' elsewhere. Row 7 therefore separates the X block from the Y block, and the row-1 rule
        ' splits only the header cells.
        PRaddLine(0, r + v_TextLineHigh * 0, 105, r + v_TextLineHigh * 0, 0, 0.3F, 100, 102)

        PRaddLine(25, r + v_TextLineHigh * 1, 105, r + v_TextLineHigh * 1, 0, 0.3F, 100, 102)
        PRaddLine(0, r + v_TextLineHigh * 2, 105, r + v_TextLineHigh * 2, 0, 0.3F, 100, 102)

        For v_cmx = 3 To 6
            PRaddLine(5, r + v_TextLineHigh * v_cmx, 105, r + v_TextLineHigh * v_cmx, 0, 0.3F, 100, 102)
        Next
        PRaddLine(0, r + v_TextLineHigh * 7, 105, r + v_TextLineHigh * 7, 0, 0.3F, 100, 102)
        For v_cmx = 8 To v_cntMember - 1
            PRaddLine(5, r + v_TextLineHigh * v_cmx, 105, r + v_TextLineHigh * v_cmx, 0, 0.3F, 100, 102)
        Next

        PRaddLine(0, r + v_TextLineHigh * v_cntMember, 105, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)

        ' Vertical rules at x = 0, 5, 25, 45, 65, 85 and 105 match the x positions the drawing
        ' loop steps through (+5 after the first column, +20 after the others).
        PRaddLine(0, r, 0, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)
        PRaddLine(5, r + v_TextLineHigh * 2, 5, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)
        PRaddLine(25, r, 25, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)
        PRaddLine(45, r + v_TextLineHigh, 45, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)
        PRaddLine(65, r, 65, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)
        PRaddLine(85, r, 85, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)
        PRaddLine(105, r, 105, r + v_TextLineHigh * v_cntMember, 0, 0.3F, 100, 102)

        r = r + v_TextLineHigh

        'タイトル設定
        v_sArrView(1, 5) = " X"
        v_sArrView(1, 10) = " Y"
        ' v_tnw offsets the second pass by 5 rows, so the same five case labels fill rows 3–7 for
        ' X and 8–12 for Y.
        For v_cmx = 0 To 1
            v_tnw = IIf(v_cmx = 0, 0, 5)
            v_sArrView(2, 3 + v_tnw) = " 長期L"
            v_sArrView(2, 4 + v_tnw) = m_strShortL
            v_sArrView(2, 5 + v_tnw) = m_strShortR
            v_sArrView(2, 6 + v_tnw) = " 終局 L"
            v_sArrView(2, 7 + v_tnw) = " 終局 R"
        Next
        v_sArrView(3, 1) = "       せん断力(kN)"
        v_sArrView(5, 1) = "  応力/耐力"
        v_sArrView(6, 1) = "    判定"

        v_sArrView(3, 2) = "    応力"
        v_sArrView(4, 2) = "    耐力"
        v_sArrView(5, 2) = "      Q"
        v_sArrView(6, 2) = "      Q"

        'データセット
        For v_cmx = 0 To 16
            v_tempval = v_cmx
            If v_cmx > 0 Then
                v_tempval = v_cmx + 2
            End If
            If v_cmx > 5 Then
                v_tempval = v_cmx + 4
            End If
            v_sArrView(3, v_cmx + 3) = frmMain.g_sArrOneColumnPillarGraphList(3, v_tempval)
            v_sArrView(4, v_cmx + 3) = frmMain.g_sArrOneColumnPillarGraphList(4, v_tempval)
            v_sArrView(5, v_cmx + 3) = frmMain.g_sArrOneColumnPillarGraphList(6, v_tempval)
            v_sArrView(6, v_cmx + 3) = "     " & frmMain.g_sArrOneColumnPillarGraphList(8, v_tempval)
        Next

        '数量補正表の描画
        v_shortStr = r

        For v_cmy = 1 To 12

            v_cmx = 0
            For v_tnw = 1 To 6


                v_sAnchor = v_sArrView(v_tnw, v_cmy)
                v_sayHow = 7
                v_shortAnchor = 0

                ' Table rows 3 onward in columns 3–5 are numeric cells. They use font 9, an
                ' 18-unit offset into the 20-wide cell and Val formatting: "12.3" becomes "
                ' 12.30", and empty or non-numeric text becomes "    0.00".
                If v_cmy >= 3 AndAlso (2 < v_tnw And v_tnw < 6) Then
                    v_sayHow = 9
                    v_shortAnchor = 18
                    v_sAnchor = Val(v_sAnchor).ToString("0.00").PadLeft(8)
                End If


                PRaddText(v_cmx + v_shortAnchor, v_shortStr, v_sAnchor, v_sayHow, 3)


                ' After column 1 (5 wide) x advances by 5, otherwise by 20, giving x = 0, 5, 25,
                ' 45, 65 and 85.
                Select Case v_tnw '項目桁ｾｯﾄ
                    Case 1
                        v_cmx = v_cmx + 5
                    Case Else
                        v_cmx = v_cmx + 20
                End Select

            Next v_tnw
            v_shortStr = (CDbl(v_shortStr) + v_TextLineHigh).ToString
        Next v_cmy

        ' Rewinds to the saved position plus two rows, the section 2 title row. The 40×40 image at
        ' x=115 sits just right of the table, which ends at x=105.
        r = v_top
        r = r + v_TextLineHigh
        r = r + v_TextLineHigh
        V_bmp = New Bitmap(200, 200)
        drawBMPPillar(V_bmp)
        PRaddImage(115, r, 40, 40, V_bmp)


        ' 14 rows from the section 2 title clears the 12-row table and leaves a gap before section
        ' 3.
        r = r + v_TextLineHigh * 14


        PRaddText(0, r, "３.基礎梁配筋情報", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "算入する基礎梁本数", 7, 3)
        PRaddText(65, r, m_pillar.dValidBaseBeamNum.ToString, 9, 3)
        PRaddText(65, r, "本", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "ｽﾀﾗｯﾌﾟ形状", 7, 3)
        PRaddText(30, r, "呼径", 7, 3)
        PRaddText(50, r, "D" + m_pillar.nBaseStirDiameter.ToString, 7, 3)
        PRaddText(80, r, "材質", 7, 3)
        PRaddText(95, r, m_pillar.strBaseStirMaterial, 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "の補強筋", 7, 3)
        PRaddText(30, r, "本数", 7, 3)
        PRaddText(65, r, m_pillar.nBaseStirNum.ToString, 9, 3)
        PRaddText(65, r, "本", 7, 3)
        PRaddText(80, r, "間隔", 7, 3)
        PRaddText(110, r, m_pillar.nBaseStirPitch.ToString, 9, 3)
        PRaddText(110, r, "mm", 7, 3)
        r = r + v_TextLineHigh
        r = r + v_TextLineHigh
        PRaddText(0, r, "４.定着計算（定着計算ﾌﾛｰ及び準拠基準等は別途資料による）", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "ｺｰﾝ破壊面内に入る立上り筋の付着耐力及び基礎梁ｽﾀﾗｯﾌﾟ形状の補強筋の引張耐力の合計がｱﾝｶｰﾎﾞﾙﾄ", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "の引張耐力の合計より大きいことを確認する。", 7, 3)
        r = r + v_TextLineHigh
        r = r + v_TextLineHigh
        PRaddText(10, r, "計算結果及び判定", 7, 3)

        ' The result table is 5 rows deep with heavy outer rules (0.5) and thin inner ones (0.2).
        ' No horizontal rule is drawn at rows 1 and 2, so the three header text rows share one
        ' cell.
        PRaddLine(10, r + v_TextLineHigh * 0, 150, r + v_TextLineHigh * 0, 0, 0.5F, 100, 102)

        PRaddLine(10, r + v_TextLineHigh * 3, 150, r + v_TextLineHigh * 3, 0, 0.2F, 100, 102)
        PRaddLine(10, r + v_TextLineHigh * 4, 150, r + v_TextLineHigh * 4, 0, 0.2F, 100, 102)
        PRaddLine(10, r + v_TextLineHigh * 5, 150, r + v_TextLineHigh * 5, 0, 0.5F, 100, 102)

        v_cntMember = 5
        ' Seven 20-unit columns from x=10 to 150; headers at 40, 60 and so on fall inside the
        ' second through seventh cells.
        PRaddLine(10, r, 10, r + v_TextLineHigh * v_cntMember, 0, 0.5F, 100, 102)
        PRaddLine(30, r, 30, r + v_TextLineHigh * v_cntMember, 0, 0.2F, 100, 102)
        PRaddLine(50, r, 50, r + v_TextLineHigh * v_cntMember, 0, 0.2F, 100, 102)
        PRaddLine(70, r, 70, r + v_TextLineHigh * v_cntMember, 0, 0.2F, 100, 102)
        PRaddLine(90, r, 90, r + v_TextLineHigh * v_cntMember, 0, 0.2F, 100, 102)
        PRaddLine(110, r, 110, r + v_TextLineHigh * v_cntMember, 0, 0.2F, 100, 102)
        PRaddLine(130, r, 130, r + v_TextLineHigh * v_cntMember, 0, 0.2F, 100, 102)
        PRaddLine(150, r, 150, r + v_TextLineHigh * v_cntMember, 0, 0.5F, 100, 102)

        r = r + v_TextLineHigh
        PRaddText(40, r, "①ｱﾝｶｰﾎﾞﾙﾄ", 8, 3)
        PRaddText(60, r, "②立上筋", 8, 3)
        PRaddText(80, r, "③ｽﾀﾗｯﾌﾟ形状", 8, 3)
        PRaddText(100, r, "④合計耐力", 8, 3)
        PRaddText(120, r, "⑤　　　　　", 8, 3)
        r = r + v_TextLineHigh
        PRaddText(40, r, "引張耐力", 8, 3)
        PRaddText(60, r, "付着耐力", 8, 3)
        PRaddText(80, r, "の補強筋の", 8, 3)
        PRaddText(100, r, "(②+③)", 8, 3)
        PRaddText(120, r, "①AB引張耐力", 8, 3)
        PRaddText(140, r, "⑥判定", 8, 3)
        r = r + v_TextLineHigh
        PRaddText(40, r, "     (kN)", 8, 3)
        PRaddText(60, r, "     (kN)", 8, 3)
        PRaddText(80, r, "引張耐力(kN)", 8, 3)
        PRaddText(100, r, "     (kN)", 8, 3)
        PRaddText(120, r, "/④合計耐力", 8, 3)

        ' v_j keeps the case that the main window's anchor tab shows (短期 or 終局). Each
        ' calcEachCase_PillarAnchor call rewrites the m_pillar results, so the call at 356
        ' recomputes with that value afterwards.
        v_CorT = IIf(frmMain.rdoFinal.Checked, eCorT.enCORFinal, eCorT.enCORTemp)
        v_j = v_CorT
        v_CorT = eCorT.enCORTemp
        calcEachCase_PillarAnchor(v_CorT, True)

        ' Copied before the next calculation call, because that call replaces these m_pillar
        ' values with ultimate-case results.
        v_shortAnchor = m_pillar.dAnchorStress
        v_val = m_pillar.dStressSum
        v_tpy = m_pillar.dStirStrength
        r = r + v_TextLineHigh
        PRaddText(20, r, "短期", 8, 3)
        PRaddText(45, r, m_pillar.dAnchorStress.ToString("0.00"), 9, 3)
        PRaddText(65, r, m_pillar.dStressSum.ToString("0.00"), 9, 3)
        PRaddText(85, r, m_pillar.dStirStrength.ToString("0.00"), 9, 3)
        PRaddText(105, r, (m_pillar.dStressSum + m_pillar.dStirStrength).ToString("0.00"), 9, 3)
        ' Ratio = anchor capacity / (bond + stirrup capacity); for example, 100 / (60 + 40) =
        ' 1.00. A zero denominator yields a Double infinity or NaN instead of an exception.
        v_top = m_pillar.dAnchorStress / (m_pillar.dStressSum + m_pillar.dStirStrength)
        PRaddText(125, r, v_top.ToString("0.00"), 9, 3)
        ' m_strJudge is printed as left by the immediately preceding calculation call.
        PRaddText(140, r, m_strJudge, 8, 3)

        v_CorT = eCorT.enCORFinal
        calcEachCase_PillarAnchor(v_CorT, True)

        ' The ultimate results are saved the same way for the detail lines further down.
        v_longAnchor = m_pillar.dAnchorStress
        v_ultAnchor = m_pillar.dStressSum
        v_tly = m_pillar.dStirStrength


        r = r + v_TextLineHigh
        PRaddText(20, r, "終局", 8, 3)
        PRaddText(45, r, m_pillar.dAnchorStress.ToString("0.00"), 9, 3)
        PRaddText(65, r, m_pillar.dStressSum.ToString("0.00"), 9, 3)
        PRaddText(85, r, m_pillar.dStirStrength.ToString("0.00"), 9, 3)
        PRaddText(105, r, (m_pillar.dStressSum + m_pillar.dStirStrength).ToString("0.00"), 9, 3)
        v_top = m_pillar.dAnchorStress / (m_pillar.dStressSum + m_pillar.dStirStrength)
        PRaddText(125, r, v_top.ToString("0.00"), 9, 3)
        PRaddText(140, r, m_strJudge, 8, 3)

        v_CorT = v_j
        ' All m_pillar fields read after this point, such as nStirEffectNum and nStirValidAllNum,
        ' come from this final call for the selected case.
        calcEachCase_PillarAnchor(v_CorT, False)

        r = r + v_TextLineHigh
        r = r + v_TextLineHigh
        PRaddText(10, r, "①ｱﾝｶｰﾎﾞﾙﾄ引張耐力", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(10, r, "ｱﾝｶｰﾎﾞﾙﾄ本数", 7, 3)
        PRaddText(65, r, m_pNCModel.nBaseNumber.ToString, 9, 3)
        PRaddText(65, r, "本", 7, 3)
        PRaddText(80, r, "径", 7, 3)

        PRaddText(115, r, m_pNCModel.strNCBoltSize, 9, 3)
        PRaddText(115, r, "mm", 7, 3)


        r = r + v_TextLineHigh
        PRaddText(25, r, "Ty(1本当り)", 7, 3)
        PRaddText(65, r, m_pNCModel.strTyValue, 9, 3)
        PRaddText(65, r, "kN", 7, 3)
        PRaddText(80, r, "Tu(1本当り)", 7, 3)
        PRaddText(115, r, m_pNCModel.strTuValue, 9, 3)
        PRaddText(115, r, "kN", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(25, r, "短期引張耐力", 7, 3)
        ' Anchor capacities come from the saved locals, not m_pillar, because m_pillar now holds
        ' the selected case's results.
        PRaddText(65, r, v_shortAnchor.ToString("0.00"), 9, 3)
        PRaddText(65, r, "kN", 7, 3)
        PRaddText(80, r, "終局引張耐力", 7, 3)
        PRaddText(115, r, v_longAnchor.ToString("0.00"), 9, 3)
        PRaddText(115, r, "kN", 7, 3)

        r = r + v_TextLineHigh
        r = r + v_TextLineHigh
        PRaddText(10, r, "②立上筋付着耐力（ﾌｯｸ付の時はその分も含む。τi*li*ψi≧fi*Ai の時はτi*li*ψi=fi*Ai とする）", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(10, r, "短期許容付着応力度   τy =", 7, 3)
        ' The stored value is multiplied by 10 for display with three decimals, so a stored 0.15
        ' prints as 1.500.
        PRaddText(65, r, (m_pillar.dPermitAdhesibleStressShort * 10).ToString("0.000"), 9, 3)
        PRaddText(65, r, "N/㎟", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(10, r, "付着信頼強度　　　  τbu =", 7, 3)
        PRaddText(65, r, (m_pillar.dPermitAdhesibleStressFinal * 10).ToString("0.000"), 9, 3)
        PRaddText(65, r, "N/㎟", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(10, r, "短期　Στyi  * li * ψi =", 7, 3)
        ' v_val and v_ultAnchor are the dStressSum values captured from the short-term and
        ' ultimate calculations respectively.
        PRaddText(65, r, v_val.ToString("0.00"), 9, 3)
        PRaddText(65, r, "kN", 7, 3)
        PRaddText(80, r, "li：立上筋有効付着長さ（ｺｰﾝ破壊面内）(mm)", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(10, r, "終局　Στbui * li * ψi =", 7, 3)
        PRaddText(65, r, v_ultAnchor.ToString("0.00"), 9, 3)
        PRaddText(65, r, "kN", 7, 3)
        PRaddText(80, r, "ψi：立上り筋周長(mm)", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(80, r, "Ai：立上り筋断面積(㎟)", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(80, r, "fi：立上り筋許容引張応力度(N/㎟)", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(10, r, "③ｽﾀﾗｯﾌﾟ形状の補強筋の引張耐力", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(15, r, "基礎梁本数", 7, 3)
        PRaddText(65, r, m_pillar.dValidBaseBeamNum.ToString, 9, 3)
        PRaddText(65, r, "本", 7, 3)
        PRaddText(75, r, "ｽﾀﾗｯﾌﾟ形状の補強筋本数", 7, 3)
        PRaddText(120, r, m_pillar.nBaseStirNum.ToString, 9, 3)
        PRaddText(120, r, "本", 7, 3)
        r = r + v_TextLineHigh
        PRaddText(15, r, "ｺｰﾝ破壊面内組数", 7, 3)
        PRaddText(65, r, m_pillar.nStirEffectNum.ToString, 9, 3)
        PRaddText(65, r, "組", 7, 3)
        PRaddText(75, r, "有効本数", 7, 3)
        PRaddText(120, r, m_pillar.nStirValidAllNum.ToString, 9, 3)
        PRaddText(120, r, "本", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(15, r, "短期引張耐力", 7, 3)
        ' Stirrup capacities likewise come from the short-term (v_tpy) and ultimate (v_tly) runs
        ' saved earlier.
        PRaddText(65, r, v_tpy.ToString("0.00"), 9, 3)
        PRaddText(65, r, "kN", 7, 3)
        PRaddText(75, r, "(=有効本数×ｽﾀﾗｯﾌﾟ形状の補強筋断面積×短期許容引張応力度)", 7, 3)

        r = r + v_TextLineHigh
        PRaddText(15, r, "終局引張耐力", 7, 3)
        PRaddText(65, r, v_tly.ToString("0.00"), 9, 3)
        PRaddText(65, r, "kN", 7, 3)
        PRaddText(75, r, "(=有効本数×ｽﾀﾗｯﾌﾟ形状の補強筋断面積×1.1×短期許容引張応力度)", 7, 3)

        ' Called last, after all page content has been added.
        moveHome()

    End Sub
#End Region

End Class
