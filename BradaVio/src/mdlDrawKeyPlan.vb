' Draws a column key plan on a fzGraph canvas shown in a PictureBox. It produces grid lines sized
' from the largest X and Y marks in Tm_PillarList, a labelled square at each column's grid point,
' optional value tables beside them, and separate legend blocks. drawKeyPlan is the entry point:
' it stores the canvas and picture box in the module fields and picks the strength array, which
' the private helpers then draw with. In the shown code only drawKeyPlan sets g_objGin, so the
' legend routines and the public line and square helpers need it to have run first. Positions and
' labels come from one execSQLScalar query per value.
Option Explicit On
Imports System.Data.OleDb
Module mdlDrawKeyPlan

    '-------------------------------------------------------------------------------
    '   グローバル変数
    '-------------------------------------------------------------------------------

    '---------------Global--------------------'
    Dim g_objGin As fzGraph
    ''' <summary>
    ''' Set only by drawKeyPlan; every helper below draws on this canvas.
    ''' </summary>
    Dim g_objPic As PictureBox

    ''' <summary>
    ''' Rows are read by ManagementID. Column 2 holds the C/T text, 3 the M value, 6 the Q value and
    ''' 9 the hybrid RC M value; the key list reads columns 0, 1 and 3 through 8.
    ''' </summary>
    Dim g_strStrength(,) As String

    Private Sub moveHome(Optional ByVal dRation As Double = 1)
        g_objGin.MoveHome(g_objPic, dRation)
    End Sub

    Private Sub Redraw()
        g_objGin.Redraw(g_objPic)
    End Sub

    Public Sub KPaddLine(ByVal nx1 As Double, ByVal ny1 As Double, ByVal nx2 As Double, ByVal ny2 As Double)
        addLine(g_objGin, nx1, ny1, nx2, ny2, 102)
    End Sub

    ''' <summary>
    ''' Text is always drawn in the same font at angle 0; nBase and dHt are passed straight through
    ''' as addText's last two arguments.
    ''' </summary>
    Private Sub KPaddText(ByVal x1 As Double, ByVal y1 As Double, ByVal moji As String, Optional ByVal nBase As Integer = 8, Optional ByVal dHt As Integer = 3)
        Dim strFontName As String = "ＭＳ ゴシック"
        Dim dAngle As Double = 0

        addText(g_objGin, moji, strFontName, x1, y1, dAngle, dHt, nBase)

    End Sub

    ''' <summary>
    ''' Draws four lines forming a square of side dSide centred on the point. For centre (10,20)
    ''' with side 6 the corners are (7,23), (13,23), (13,17) and (7,17), drawn clockwise from the
    ''' top left.
    ''' </summary>
    Public Sub KPaddCube(ByVal nx1 As Double, ByVal ny1 As Double, ByVal dSide As Double)

        Dim dHalfSide As Double = dSide / 2

        addLine(g_objGin, nx1 - dHalfSide, ny1 + dHalfSide, nx1 + dHalfSide, ny1 + dHalfSide, 102)
        addLine(g_objGin, nx1 + dHalfSide, ny1 + dHalfSide, nx1 + dHalfSide, ny1 - dHalfSide, 102)
        addLine(g_objGin, nx1 + dHalfSide, ny1 - dHalfSide, nx1 - dHalfSide, ny1 - dHalfSide, 102)
        addLine(g_objGin, nx1 - dHalfSide, ny1 - dHalfSide, nx1 - dHalfSide, ny1 + dHalfSide, 102)

    End Sub

    ''' <summary>
    ''' The outline is drawn at width 0.6 and the text at 0.3, in that order, because setGLineType
    ''' changes the state used by the following calls. The group label sits at the top-left corner,
    ''' 0.9 of the way up the half side.
    ''' </summary>
    Private Sub KPaddKeyPlan(ByVal dx1 As Double, ByVal dy1 As Double, ByVal dSide As Double, _
                          ByVal strMValue As String, ByVal strQValue As String, ByVal strCorT As String, Optional ByVal strGroup As String = "")
        Dim dHalfSide As Double = dSide / 2

        setGLineType(g_objGin, 100, 0.6, getIntFromColor(Color.Black))
        KPaddCube(dx1, dy1, dSide)

        setGLineType(g_objGin, 100, 0.3, getIntFromColor(Color.Black))
        KPaddText(dx1 - dHalfSide, dy1 + dHalfSide * 0.9, strGroup, 7, 2)


        ' With values present, M goes at the centre and Q on the bottom edge, and the C/T text is
        ' added at the centre with base 8 when it is given. With no values, only the C/T text is
        ' drawn, at base 5.
        If strMValue <> "" Or strQValue <> "" Then
            If strCorT <> "" Then
                KPaddText(dx1, dy1, strCorT, 8, 2)
                KPaddText(dx1, dy1, strMValue, 2, 2)
                KPaddText(dx1, dy1 - dHalfSide, strQValue, 2, 2)
            Else
                KPaddText(dx1, dy1, strMValue, 5, 2)
                KPaddText(dx1, dy1 - dHalfSide, strQValue, 2, 2)
            End If

        Else
            If strCorT <> "" Then
                KPaddText(dx1, dy1, strCorT, 5, 2)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds a five-row table 40 wide, starting 2.5 right of the column centre and 5 above it.
    ''' dxSpc is added to y here, so rows are bounded by y = dy1+5, +8, +11, +14, +17 and +20.
    ''' </summary>
    Private Sub KPaddKeyList(ByVal dx1 As Double, ByVal dy1 As Double, ByVal nManagementID As Integer, ByVal strArrStrength(,) As String)

        Dim col2Dis As Double = 2.5
        Dim dxSpc As Double = 5
        Dim dySpc As Double = 3
        Dim dTblWidth As Double = 40
        Dim dxOffset As Double = 1 'mm RowTitle文字列のDistance設定
        Dim nRow As Integer = 5

        Dim strCol1 As String
        Dim strCol2 As String
        Dim strCol3 As String
        Dim strCol4 As String
        Dim strCol5 As String
        Dim strCol6 As String
        Dim strCol7 As String
        Dim strCol8 As String

        strCol1 = strArrStrength(nManagementID, 0)
        strCol2 = strArrStrength(nManagementID, 1)
        strCol3 = strArrStrength(nManagementID, 3)
        strCol4 = strArrStrength(nManagementID, 4)
        strCol5 = strArrStrength(nManagementID, 5)
        strCol6 = strArrStrength(nManagementID, 6)
        strCol7 = strArrStrength(nManagementID, 7)
        strCol8 = strArrStrength(nManagementID, 8)

        '罫線を引く
        setGLineType(g_objGin, 100, 0.3, getIntFromColor(Color.Black))


        ' The loop runs 0 to 5, giving six horizontal lines for five rows.
        For i As Double = 0 To nRow
            KPaddLine(dx1 + col2Dis, dy1 + dxSpc + i * dySpc, dx1 + col2Dis + dTblWidth, dy1 + dxSpc + i * dySpc)

        Next

        KPaddLine(dx1 + col2Dis, dy1 + dxSpc, dx1 + col2Dis, dy1 + dxSpc + nRow * dySpc)
        KPaddLine(dx1 + col2Dis + dTblWidth, dy1 + dxSpc, dx1 + col2Dis + dTblWidth, dy1 + dxSpc + nRow * dySpc)

        ' The dividers at 8 and 32 span only the bottom two rows, the only rows with three cells.
        KPaddLine(dx1 + col2Dis + 8, dy1 + dxSpc, dx1 + col2Dis + 8, dy1 + dxSpc + 2 * dySpc)
        KPaddLine(dx1 + col2Dis + 32, dy1 + dxSpc, dx1 + col2Dis + 32, dy1 + dxSpc + 2 * dySpc)

        '要素を追加する
        'ColumnGroup
        KPaddText(dx1 + col2Dis + dxOffset, dy1 + dxSpc + 4 * dySpc, strCol1, 7, 2)

        '階段名
        KPaddText(dx1 + col2Dis + dxOffset, dy1 + dxSpc + 3 * dySpc, strCol2, 7, 2)

        ' Text y is the lower line of its row: the group is in the top row and the name below it,
        ' the third row from the bottom is left blank, and the bottom two rows hold columns 3–5
        ' and 6–8 at offsets 0, 9 and 32.
        KPaddText(dx1 + col2Dis + dxOffset, dy1 + dxSpc + 1 * dySpc, strCol3, 7, 2)
        KPaddText(dx1 + col2Dis + dxOffset + 9, dy1 + dxSpc + 1 * dySpc, strCol4, 7, 2)
        KPaddText(dx1 + col2Dis + dxOffset + 32, dy1 + dxSpc + 1 * dySpc, strCol5, 7, 2)

        KPaddText(dx1 + col2Dis + dxOffset, dy1 + dxSpc, strCol6, 7, 2)
        KPaddText(dx1 + col2Dis + dxOffset + 9, dy1 + dxSpc, strCol7, 7, 2)
        KPaddText(dx1 + col2Dis + dxOffset + 32, dy1 + dxSpc, strCol8, 7, 2)


    End Sub


    ''' <summary>
    ''' Works on the objects passed in, not on the module fields: it drops the picture's image,
    ''' deletes every canvas object and then clears the canvas.
    ''' </summary>
    Public Sub clearAllImages(ByRef objGin As fzGraph, ByVal objPic As PictureBox)
        objPic.Image = Nothing
        objGin.ginDeleteAll()
        objGin.ginCls(objPic)
    End Sub

    ''' <summary>
    ''' Draws a title and four sample entries stacked 7 apart, from 42 down to 14 above m_dPrOffY -
    ''' m_dPrBottom. The sample values "0.97" and "0.44" show where M and Q appear in a square.
    ''' </summary>
    Public Sub drawHanreiA()

        Dim dx, dy, dy0, dxPlan As Double
        dy0 = 7
        dxPlan = 10
        Dim dxMoji As Double = 15
        Dim dSide As Double = 6

        Dim moji As String
        Dim m1, m2 As String

        m1 = "0.97"
        m2 = "0.44"

        dx = m_dPrOffX + 5
        dy = m_dPrOffY - m_dPrBottom + dy0 * 6
        moji = "[柱脚部キープラン凡例]"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, "", "", "圧縮")
        dx = m_dPrOffX + dxMoji
        moji = "圧縮：柱脚応力が全て圧縮領域にある"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, "", "", "引張")
        dx = m_dPrOffX + dxMoji
        moji = "引張：柱脚応力が引張領域にある(X,Y方向：短期,終局の応力の内１つでも引張領域にある場合)"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, m1, "", "")
        dx = m_dPrOffX + dxMoji
        moji = "N軸力時のM検定応力比(X,Y方向：短期,終局のMAXの値)"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, "", m2, "")
        dx = m_dPrOffX + dxMoji
        moji = "Q検定応力比(X,Y方向：短期,終局のMAXの値)"
        KPaddText(dx, dy, moji, 4, 3)

    End Sub

    ''' <summary>
    ''' Same layout with two entries, starting at dy0*4 = 28 for the title, then 21 and 14. It
    ''' differs from drawHanreiB2 only in the first entry's description.
    ''' </summary>
    Public Sub drawHanreiB1()

        Dim dx, dy, dy0, dxPlan As Double
        dy0 = 7
        dxPlan = 10
        Dim dxMoji As Double = 15
        Dim dSide As Double = 6

        Dim moji As String
        Dim m1, m2 As String

        m1 = "0.97"
        m2 = "0.44"

        dx = m_dPrOffX + 5
        dy = m_dPrOffY - m_dPrBottom + dy0 * 4
        moji = "[柱型部キープラン凡例]"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, m1, "", "")
        dx = m_dPrOffX + dxMoji
        moji = "定着計算の検定比(ｱﾝｶｰﾎﾞﾙﾄの引張耐力/付着等耐力,短期,終局の大きい値)"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, "", m2, "")
        dx = m_dPrOffX + dxMoji
        moji = "Q検定応力比(Q/Qy又はQ/Qu,XY方向：短期,終局のMAXの値)"
        KPaddText(dx, dy, moji, 4, 3)


    End Sub


    Public Sub drawHanreiB2()

        Dim dx, dy, dy0, dxPlan As Double
        dy0 = 7
        dxPlan = 10
        Dim dxMoji As Double = 15
        Dim dSide As Double = 6

        Dim moji As String
        Dim m1, m2 As String

        m1 = "0.97"
        m2 = "0.44"

        dx = m_dPrOffX + 5
        dy = m_dPrOffY - m_dPrBottom + dy0 * 4
        moji = "[柱型部キープラン凡例]"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, m1, "", "")
        dx = m_dPrOffX + dxMoji
        moji = "N軸力時のM検定応力比(M/My又はM/Mu,XY方向：短期,終局のMAXの値)"
        KPaddText(dx, dy, moji, 4, 3)

        dx = m_dPrOffX + dxPlan
        dy = dy - dy0
        KPaddKeyPlan(dx, dy, dSide, "", m2, "")
        dx = m_dPrOffX + dxMoji
        moji = "Q検定応力比(Q/Qy又はQ/Qu,XY方向：短期,終局のMAXの値)"
        KPaddText(dx, dy, moji, 4, 3)


    End Sub

    ''=======================================================
    ''機能　：　Keyplan作図
    ''返り値：　なし
    ''引数　：　nCalcItem：凡例NCかRCか
    '           bScale   ：表示範囲の縮尺設定するかどうかFlag
    ''=======================================================
    Public Sub drawKeyPlan(ByVal nCalcItem As Integer, ByRef objGin As fzGraph, ByVal objPic As PictureBox, _
                            ByVal bShowValue As Boolean, ByVal bShowCorT As Boolean, ByVal bShowList As Boolean, _
                            Optional ByVal bScale As Boolean = False, Optional ByVal bHome As Boolean = True)
        ' Stored first so that every helper call below, and any legend drawn later, targets this
        ' canvas.
        g_objGin = objGin
        g_objPic = objPic

        ' Any other nCalcItem leaves whatever array was stored before.
        Select Case nCalcItem
            Case 2 'RC
                g_strStrength = m_strAllStrengthKeyPlanRC
            Case 1 'NC
                g_strStrength = m_strAllStrengthKeyplanNC
        End Select

        Dim dx1, dy1, dx2, dy2 As Double
        Dim strSQL As String
        Dim nNum1, nNum2, nNum3, nNum5, nNum6 As Integer
        Dim strColumnGroup, strCorT, strMValue, strQValue As String

        ' The loops below visit ManagementID 1 through this count, so a row is reached only when
        ' its ID falls in that range.
        strSQL = "SELECT COUNT(*) FROM [Tm_PillarList]"
        nNum1 = CInt(Val(execSQLScalar(strSQL)))

        strSQL = "SELECT MAX([XMark]) FROM [Tm_PillarList]"
        Dim nMaxX As Integer
        nMaxX = CInt(Val(execSQLScalar(strSQL)))

        strSQL = "SELECT MAX([YMark]) FROM [Tm_PillarList]"
        Dim nMaxY As Integer
        nMaxY = CInt(Val(execSQLScalar(strSQL)))

        ' The origin stays at (0,0) unless bScale moves it.
        g_prOffX = 0
        g_prOffY = 0

        Dim dSide As Double = 6
        Dim dxOrigin As Double = -7
        Dim dDist As Double
        Dim dyDist As Double

        Dim strLabel As String

        If bShowList Then
            dDist = 50
            dyDist = 25

        Else
            dDist = 10
            dyDist = 10
        End If

        ' More than 20 marks on either axis overrides the spacing above even when the list is
        ' shown. For example, nMaxX = 25 gives a side of 4 and a spacing of 7.5.
        If nMaxX > 20 Or nMaxY > 20 Then
            dSide = 4
            dDist = 7.5
            dyDist = 7.5
        End If

        If bScale Then
            ' Centres the grid across m_dPrRight, shifted 20 right. For instance, dDist 10 and
            ' nMaxX 8 give m_dPrRight/2 - 40 + 20.
            g_prOffX = m_dPrRight / 2 - (dDist * nMaxX) / 2 + 20
            g_prOffY = m_dPrBottom - dyDist * nMaxY - 5
        End If

        setGLineType(objGin, 103, 0.3, getIntFromColor(Color.Black))

        For i1 As Integer = 1 To nMaxY
            ' Each Y line runs from 7 left of the first column to one spacing past the last: with
            ' nMaxX 4 and dDist 10, from x = -7 to 40. Its label sits at the left end.
            dx1 = g_prOffX + 0 + dxOrigin
            dy1 = g_prOffY + ((i1 - 1) * dyDist)

            dx2 = g_prOffX + dDist * (nMaxX - 1) + dDist
            dy2 = g_prOffY + ((i1 - 1) * dyDist)

            KPaddLine(dx1, dy1, dx2, dy2)

            '文字表示 
            strSQL = "SELECT MarkLabel FROM Tm_KeyPlanLabel WHERE Mark = 'Y' AND MarkNo = " + i1.ToString
            strLabel = execSQLScalar(strSQL)
            If strLabel <> "" Then
                KPaddText(dx1, dy1, strLabel, 6, 3)
            End If

        Next

        For i2 As Integer = 1 To nMaxX
            ' Each X line runs from 7 below the first row up to dyDist*nMaxY, and its label is
            ' drawn at the bottom end with base 2.
            dx1 = g_prOffX + ((i2 - 1) * dDist)
            dy1 = g_prOffY + 0 + dxOrigin
            dx2 = g_prOffX + ((i2 - 1) * dDist)
            dy2 = g_prOffY + (dyDist * (nMaxY - 1)) + dyDist

            KPaddLine(dx1, dy1, dx2, dy2)

            '文字表示 
            strSQL = "SELECT MarkLabel FROM Tm_KeyPlanLabel WHERE Mark = 'X' AND MarkNo = " + i2.ToString
            strLabel = execSQLScalar(strSQL)
            If strLabel <> "" Then
                KPaddText(dx1, dy1, strLabel, 2, 3)
            End If

        Next

        For i As Integer = 1 To nNum1

            strSQL = "SELECT XMark FROM [Tm_PillarList] WHERE [ManagementID] = " + i.ToString
            ' Marks are 1-based, so subtracting 1 gives the grid index. XMark 3 with dDist 10
            ' lands at offX + 20, on the third vertical line. An ID with no row gives Val("") = 0,
            ' which maps to -1, one spacing before the first line.
            nNum2 = CInt(Val(execSQLScalar(strSQL)) - 1)

            strSQL = "SELECT YMark FROM [Tm_PillarList] WHERE [ManagementID] = " + i.ToString
            nNum3 = CInt(Val(execSQLScalar(strSQL)) - 1)

            dx1 = g_prOffX + nNum2 * dDist
            dy1 = g_prOffY + nNum3 * dyDist

            strSQL = "SELECT ColumnGroup FROM [Tm_PillarList] WHERE [ManagementID] = " + i.ToString
            strColumnGroup = execSQLScalar(strSQL)

            strCorT = ""
            strMValue = ""
            strQValue = ""

            If bShowCorT Then
                strCorT = g_strStrength(i, 2)
            End If

            If bShowValue Then

                strMValue = g_strStrength(i, 3)
                ' In hybrid mode for RC, column 9 replaces column 3 as the M value.
                If m_nHybrid = 1 And nCalcItem = 2 Then
                    strMValue = g_strStrength(i, 9)
                End If

                strQValue = g_strStrength(i, 6)

            End If

            KPaddKeyPlan(dx1, dy1, dSide, strMValue, strQValue, strCorT, strColumnGroup)

        Next

        ' A second pass draws every table after all squares are drawn, so it repeats the mark
        ' queries to place each table at its column.
        If bShowList Then
            '柱リスト
            For i3 As Integer = 1 To nNum1

                strSQL = "SELECT XMark FROM [Tm_PillarList] WHERE [ManagementID] = " + i3.ToString
                nNum5 = CInt(Val(execSQLScalar(strSQL)) - 1)

                strSQL = "SELECT YMark FROM [Tm_PillarList] WHERE [ManagementID] = " + i3.ToString
                nNum6 = CInt(Val(execSQLScalar(strSQL)) - 1)

                dx1 = g_prOffX + nNum5 * dDist
                dy1 = g_prOffY + nNum6 * dyDist

                KPaddKeyList(dx1, dy1, i3, g_strStrength)

            Next

        End If

        ' When bHome is set, fits the drawing to the view at 0.9 scale after everything is added;
        ' otherwise redraws in the current view.
        If bHome Then
            moveHome(0.9)
        Else
            Redraw()
        End If


    End Sub


End Module
