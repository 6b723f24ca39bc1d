' Builds the print preview of the column and column-base list and the column plan, in plot units
' that the test pattern treats as millimetres. The PRadd helpers map a plot point to the canvas as
' X = m_dPrOffX + x and Y = m_dPrOffY − y, so y grows upward on the page. Rectangles, squares and
' bar marks are composed from PRaddLine calls. draw_ColumnList clears g_ginPrint, then draws the
' paper frame, the header and one page of rows from frmMain.dgvColumnList, calling setGLineType
' before each group of lines. drawBMPPillar instead draws onto its own fzGraph bound to a bitmap,
' then clears gDefine.m_bPillarDrawing.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class frmPrint
    Inherits Form

    '表示用meクラス

    '****************************************************
    '***********************プロット機能******************
    '****************************************************
    '長方形を描くための情報をセットする
    Private Sub PRaddRect(ByVal nx1 As Double, ByVal ny1 As Double, _
                        ByVal nx2 As Double, ByVal ny2 As Double, _
                        Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, _
                        Optional ByVal nLineType As Integer = 100, Optional ByVal nID As Integer = 102)

        ' Traces the outline (x1,y1)→(x2,y1)→(x2,y2)→(x1,y2)→back, so either pair of opposite
        ' corners works; all four edges share one colour, width, type and nID (102 by default, 106
        ' from drawPaperFrame).
        PRaddLine(nx1, ny1, nx2, ny1, nLineColor, sLineWidth, nLineType, nID)
        PRaddLine(nx2, ny1, nx2, ny2, nLineColor, sLineWidth, nLineType, nID)
        PRaddLine(nx2, ny2, nx1, ny2, nLineColor, sLineWidth, nLineType, nID)
        PRaddLine(nx1, ny2, nx1, ny1, nLineColor, sLineWidth, nLineType, nID)

    End Sub
    '立方体を描くための情報をセットする
    Private Sub PRaddCube(ByVal nx1 As Double, ByVal ny1 As Double, _
                        Optional ByVal dSide As Double = 5, _
                        Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, _
                        Optional ByVal nLineType As Integer = 100)

        Dim dHSide As Double
        ' Draws a square of side dSide centred on the point; with dSide 5 the edges sit at ±2.5.
        ' No nID is passed, so the edges take PRaddLine's own default rather than PRaddRect's 102.
        dHSide = dSide / 2

        PRaddLine(nx1 - dHSide, ny1 + dHSide, nx1 + dHSide, ny1 + dHSide, nLineColor, sLineWidth, nLineType)
        PRaddLine(nx1 + dHSide, ny1 + dHSide, nx1 + dHSide, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
        PRaddLine(nx1 + dHSide, ny1 - dHSide, nx1 - dHSide, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
        PRaddLine(nx1 - dHSide, ny1 - dHSide, nx1 - dHSide, ny1 + dHSide, nLineColor, sLineWidth, nLineType)

    End Sub

    '**************************
    ' 画像を描く
    '**************************
    'drawImage描画
    Private Sub PRaddImage(ByVal dx1 As Double, ByVal dy1 As Double, _
                            ByVal dWidth As Double, ByVal dHeight As Double, _
                            ByVal img As Image)
        'プロットオフセットから符号反転している。
        AddImage(g_ginPrint, picPrint, CInt(m_dPrOffX + dx1), CInt(m_dPrOffY - dy1), dWidth, dHeight, img)
    End Sub

    '帯筋用描画
    Private Sub PRaddHoopMark(ByVal nx1 As Double, ByVal ny1 As Double, ByVal nLine As Integer, _
                            Optional ByVal dSide As Double = 5, _
                            Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, _
                            Optional ByVal nLineType As Integer = 100)
        ' nLine counts the lines in each direction, including the square's sides: 3 adds centre
        ' lines that halve the square, and 4 adds lines at ±dSide/6 that cut it into thirds (dSide
        ' 6 gives -3, -1, 1, 3). Any other nLine leaves a plain square.
        Dim dHSide As Double

        dHSide = dSide / 2

        PRaddCube(nx1, ny1, dSide, nLineColor, sLineWidth, nLineType)
        Select Case nLine                                   '本数　Ｘ＝４　Ｙ＝３
            Case 3
                PRaddLine(nx1 - dHSide, ny1, nx1 + dHSide, ny1, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1, ny1 + dHSide, nx1, ny1 - dHSide, nLineColor, sLineWidth, nLineType)

            Case 4
                PRaddLine(nx1 - dHSide, ny1 + dSide / 6, nx1 + dHSide, ny1 + dSide / 6, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dHSide, ny1 - dSide / 6, nx1 + dHSide, ny1 - dSide / 6, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 6, ny1 + dHSide, nx1 + dSide / 6, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dSide / 6, ny1 + dHSide, nx1 - dSide / 6, ny1 - dHSide, nLineColor, sLineWidth, nLineType)

        End Select
    End Sub

    ''' <summary>
    ''' Adds only vertical lines, evenly spaced, so nLine is the total count including both sides: 3
    ''' halves, 4 thirds (±dSide/6), 5 quarters (0, ±dSide/4), 6 fifths (±dSide/10, ±3·dSide/10;
    ''' dSide 10 gives -5, -3, -1, 1, 3, 5). Other values leave the plain square.
    ''' </summary>
    Private Sub PRaddStirMark(ByVal nx1 As Double, ByVal ny1 As Double, ByVal nLine As Integer, _
                            Optional ByVal dSide As Double = 5, _
                            Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, _
                            Optional ByVal nLineType As Integer = 100)

        Dim dHSide As Double

        dHSide = dSide / 2

        PRaddCube(nx1, ny1, dSide, nLineColor, sLineWidth, nLineType)

        Select Case nLine
            Case 3
                PRaddLine(nx1, ny1 + dHSide, nx1, ny1 - dHSide, nLineColor, sLineWidth, nLineType)

            Case 4
                PRaddLine(nx1 - dSide / 6, ny1 + dHSide, nx1 - dSide / 6, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 6, ny1 + dHSide, nx1 + dSide / 6, ny1 - dHSide, nLineColor, sLineWidth, nLineType)

            Case 5
                PRaddLine(nx1, ny1 + dHSide, nx1, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dSide / 4, ny1 + dHSide, nx1 - dSide / 4, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 4, ny1 + dHSide, nx1 + dSide / 4, ny1 - dHSide, nLineColor, sLineWidth, nLineType)

            Case 6
                PRaddLine(nx1 - dSide / 10, ny1 + dHSide, nx1 - dSide / 10, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 10, ny1 + dHSide, nx1 + dSide / 10, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dSide / 10 * 3, ny1 + dHSide, nx1 - dSide / 10 * 3, ny1 - dHSide, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 10 * 3, ny1 + dHSide, nx1 + dSide / 10 * 3, ny1 - dHSide, nLineColor, sLineWidth, nLineType)

        End Select
    End Sub


    '文字をセットする
    Private Sub PRaddText(ByVal nx1 As Double, ByVal ny1 As Double, _
                        ByVal moji As String, Optional ByVal nBase As Integer = 8, Optional ByVal dHt As Integer = 3)
        ' The font is fixed and the angle is 0. CInt rounds the shifted point to whole canvas
        ' units: with offsets 20 and 280, the point (50,40) lands at (70,240). nBase goes to
        ' addText unchanged.
        Dim strFontType As String = "ＭＳ ゴシック"
        Dim dAngle As Double = CDbl(0)
        addText(g_ginPrint, moji, strFontType, CInt(m_dPrOffX + nx1), CInt(m_dPrOffY - ny1), dAngle, dHt, nBase)
    End Sub

    '****************************************************
    '***********************印刷機能は以下となる**********
    '****************************************************

    Private Sub drawTestPattern()
        Dim x1, y1, x2, y2 As Double
        Dim A As Double


        ' The grid pitch is A; the vertical lines below use 5·A, which gives 50.
        A = 10
        'サンプル用に10mm方眼を書く　縦
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Red))
        ' Draws 30 lines at y = 0, 10 … 290, each running from x 0 to 210, in the red set just
        ' above.
        For i As Integer = 0 To 29 Step 1
            x1 = 0
            y1 = i * A
            x2 = 210
            y2 = i * A
            PRaddLine(x1, y1, x2, y2)
        Next
        ' Draws 5 lines at x = 0, 50 … 200, each spanning y 0 to 297.
        For i As Integer = 0 To 4 Step 1
            x1 = i * A * 5
            y1 = 0
            x2 = i * A * 5
            y2 = 297
            PRaddLine(x1, y1, x2, y2)
        Next
        ' Each nBase from 1 to 9 is drawn at the same x and height, 20 apart in y, so their
        ' placement can be compared.
        PRaddText(50, 40, "x=50,y=40 Base=1,5mm", 1, 5)
        PRaddText(50, 60, "x=50,y=60 Base=2,5mm", 2, 5)
        PRaddText(50, 80, "x=50,y=80 Base=3,5mm", 3, 5)
        PRaddText(50, 100, "x=50,y=100 Base=4,5mm", 4, 5)
        PRaddText(50, 120, "x=50,y=120 Base=5,5mm", 5, 5)
        PRaddText(50, 140, "x=50,y=140 Base=6,5mm", 6, 5)
        PRaddText(50, 160, "x=50,y=160 Base=7,5mm", 7, 5)
        PRaddText(50, 180, "x=50,y=180 Base=8,5mm", 8, 5)
        PRaddText(50, 200, "x=50,y=200 Base=9,5mm", 9, 5)
    End Sub

    '用紙枠を描く
    Private Sub drawPaperFrame()
        Dim x0, y0, x1, y1 As Double
        '用紙枠を描く
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.LightGray))

        ' The frame starts m_dPrOffX to the left of the plot origin and 20 below it, and stops 20
        ' short of the paper width and height: paper 210 by 297 gives an upper corner of (190,
        ' 277). Colour 1 and nID 106 are passed explicitly.
        x0 = -m_dPrOffX
        y0 = -20
        x1 = m_dPaper_W - 20
        y1 = m_dPaper_H - 20
        PRaddRect(x0, y0, x1, y1, 1, nID:=106)
    End Sub

    'ファイル名取得ファンクション
    Private Function getCalreLinFileName() As String
        Dim strFilePath As String
        getCalreLinFileName = ""
        ' GetFileName drops the directory. A path ending in a separator yields "", and in VB
        ' Nothing also equals "", so both print as 無題.
        strFilePath = Path.GetFileName(m_strFullPathName)
        If strFilePath = "" Then      '5/23追加
            strFilePath = "無題"
        End If
        getCalreLinFileName = strFilePath

    End Function

    Private Function getPrintPage() As String
        ' Surrounding spaces are trimmed, and the text is printed after "Page " in the header.
        getPrintPage = Trim(txtPrintPage.Text)
    End Function


    '柱・柱脚リストを印刷する
    Private Sub draw_ColumnList()
        Dim nY As Integer = 0
        Dim x As Double, nX2 As Integer
        Dim nHeight As Double = 5
        Dim sMoji As String
        Dim i As Integer
        Dim nMaxRow As Integer        '１ページで印刷できる柱・柱脚リストの数
        Dim nStartRow As Integer      '出力する開始行
        Dim nLastPage As Integer


        nLastPage = g_nColumnListPage - 1           'ページ数は１から始まる


        ' With PR_LISTMAX rows per page, a limit of 40 and 95 rows on page 3 gives start row 80
        ' and nMaxRow 15. A page past the end gives nMaxRow ≤ 0, so no data rows print.
        nStartRow = nLastPage * PR_LISTMAX
        nMaxRow = g_nListRow - PR_LISTMAX * nLastPage   'プリントできる柱・柱脚数
        If nMaxRow > PR_LISTMAX Then nMaxRow = PR_LISTMAX

        ' Clearing first keeps the previous page's elements out of this one.
        clearAllImages(g_ginPrint, picPrint)

        '*****************************************
        '**************用紙　枠の描画*************
        '*****************************************
        drawPaperFrame()

        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

        '**************************
        ' ページ数を印刷する
        '**************************
        PRaddText(m_dPrRight, nY, "Page " & getPrintPage(), 9)
        ' Each header line advances nY by nHeight, which is 5.
        nY += nHeight
        '
        '**************************
        ' 荷重条件名を描画
        '**************************
        sMoji = m_AppName & "  荷重条件：" & m_strShortLoad
        PRaddText(0, nY, sMoji, 7)
        '
        '*****************************************
        '************日付の印刷*************
        '*****************************************
        sMoji = Now.ToString("yyyy/MM/dd")
        PRaddText(m_dPrRight, nY, sMoji, 9)
        nY += nHeight
        '
        '*****************************************
        '************ファイル名印刷*************
        '*****************************************
        sMoji = "File Name[" & getCalreLinFileName() & "]"
        PRaddText(0, nY, sMoji, 7)
        ' Light grey is used for the separator under the file-name line and for the footer line at
        ' m_dPrBottom. Black is restored before the table is drawn.
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.LightGray))
        PRaddLine(0, nY, m_dPrRight, nY)
        PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom)
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

        nY += nHeight

        '*****************************************
        '************ヘッダー印刷*************
        '*****************************************
        PRaddText(0, nY, "【柱・柱脚リスト】", 7)
        nY += nHeight

        '******************************************
        '************柱・柱脚印字開始*****************
        '******************************************
        Dim nSP As Integer
        ' The grid height covers the title row plus nMaxRow data rows: 15 rows give 5 × 16 = 80.
        nSP = CInt(nHeight * (nMaxRow + 1))
        setGLineType(g_ginPrint, , 0.6)
        PRaddRect(0, nY, m_dPrRight, nY + nSP)
        setGLineType(g_ginPrint, , 0.3)
        ' One line is drawn at each row boundary; the last one, i = nMaxRow + 1, lies on the
        ' border's bottom edge.
        For i = 1 To nMaxRow + 1      '横線を描く
            PRaddLine(0, nY + (nHeight * i), m_dPrRight, nY + (nHeight * i))
        Next i

        'タイトル行の印刷
        nX2 = 0
        ' The column boundaries fall at x = 6, 12, 22, 28, 38, 53, 78, 103, 113, 121, 127, 133 and
        ' 143. The title and data loops must advance x by the same widths, or the text drifts out
        ' of its columns.
        nX2 = nX2 + 6
        PRaddLine(nX2, nY, nX2, nY + nSP)  'Ｘ列No．\柱No.
        nX2 = nX2 + 6
        PRaddLine(nX2, nY, nX2, nY + nSP)  'Ｘランク
        nX2 = nX2 + 10
        PRaddLine(nX2, nY, nX2, nY + nSP)  'Ｙ列No．\柱No.
        nX2 = nX2 + 6
        PRaddLine(nX2, nY, nX2, nY + nSP)  'Ｙランク
        nX2 = nX2 + 10
        PRaddLine(nX2, nY, nX2, nY + nSP)  '柱符号
        nX2 = nX2 + 15
        PRaddLine(nX2, nY, nX2, nY + nSP)  '鋼管記号
        nX2 = nX2 + 25
        PRaddLine(nX2, nY, nX2, nY + nSP)  'NCベース型式
        nX2 = nX2 + 25
        PRaddLine(nX2, nY, nX2, nY + nSP)  '柱位置
        nX2 = nX2 + 10
        PRaddLine(nX2, nY, nX2, nY + nSP)  '状態
        nX2 = nX2 + 8
        PRaddLine(nX2, nY, nX2, nY + nSP)  'NC
        nX2 = nX2 + 6
        PRaddLine(nX2, nY, nX2, nY + nSP)  'RC
        nX2 = nX2 + 6
        PRaddLine(nX2, nY, nX2, nY + nSP)  'αアンカーグループ
        nX2 = nX2 + 10
        ' The remarks column has no right separator of its own; it runs to the border at
        ' m_dPrRight.
        PRaddLine(nX2, nY, nX2, nY + nSP)  '備考

        ' Text is placed one row below the grid's top line.
        nY += nHeight

        x = 0
        PRaddText(x, nY, " No", 7)
        x += 6

        PRaddText(x, nY, "XNo", 7)              'Ｘ列No．\柱No.
        x += 6

        PRaddText(x, nY, "Xﾗﾍﾞﾙ", 7)            'Ｘラベル
        x += 10

        PRaddText(x, nY, "YNo", 7)              'Ｙ列No．\柱No.
        x += 6

        PRaddText(x, nY, "Yﾗﾍﾞﾙ", 7)            'Ｙラベル
        x += 10

        PRaddText(x, nY, "柱符号", 7)                  '柱符号
        x += 15

        PRaddText(x, nY, "鋼管記号", 7)                 '鋼管記号
        x += 25

        PRaddText(x, nY, "NCベース型式", 7)             'NCベース型式
        x += 25

        PRaddText(x, nY, "柱位置", 7)                      '柱位置
        x += 10

        PRaddText(x, nY, "状態", 7)                    '状態
        x += 8

        PRaddText(x, nY, "NC", 7)                         'NC
        x += 6

        PRaddText(x, nY, "RC", 7)                         'RC
        x += 6

        PRaddText(x, nY, "ｸﾞﾙｰﾌﾟ", 7)                'αグループ
        x += 10

        PRaddText(x, nY, "     備考", 7)            '備考
        ' After the title row, data row j is placed at nY + 5·j.
        nY += nHeight

        '柱・柱脚データ印刷
        'ここに印刷データを記載します。
        Dim j As Integer

        ' Grid row j + nStartRow is read, so each page reads only its own slice of dgvColumnList.
        For j = 0 To nMaxRow - 1           '改ページする場合は行数に制限をかける
            x = 0
            sMoji = chkNull(frmMain.dgvColumnList(0, j + nStartRow).Value)                'No
            ' The value read from column 0 is replaced by the row's 1-based position in the whole
            ' list, so numbering continues across pages (row 80 of the example prints 81).
            sMoji = CStr((j + 1) + nStartRow)
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'No
            x += 6

            sMoji = chkNull(frmMain.dgvColumnList(1, j + nStartRow).Value)                'Ｘ列No．\柱No.
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'Ｘ列No．\柱No.
            x += 6

            sMoji = chkNull(frmMain.dgvColumnList(2, j + nStartRow).Value)                'Ｘラベル
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'Ｘラベル
            x += 10

            ' Cells 1 to 13 each go through chkNull. Some are also wrapped in CStr before
            ' printing, at x positions matching the column boundaries.
            sMoji = CStr(chkNull(frmMain.dgvColumnList(3, j + nStartRow).Value))        'Ｙ列No．\柱No.
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'Ｙ列No．\柱No.
            x += 6

            sMoji = chkNull(frmMain.dgvColumnList(4, j + nStartRow).Value)             'Ｙラベル
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'Ｙラベル
            x += 10

            sMoji = chkNull(frmMain.dgvColumnList(5, j + nStartRow).Value)             '柱符号
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              '柱符号
            x += 15

            sMoji = chkNull(frmMain.dgvColumnList(6, j + nStartRow).Value)             '鋼管記号
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              '鋼管記号
            x += 25

            sMoji = chkNull(frmMain.dgvColumnList(7, j + nStartRow).Value)              'NCベース型式
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'NCベース型式
            x += 25

            sMoji = chkNull(frmMain.dgvColumnList(8, j + nStartRow).Value)            '柱位置
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              '柱位置
            x += 10

            sMoji = chkNull(frmMain.dgvColumnList(9, j + nStartRow).Value)            '状態
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              '状態
            x += 8

            sMoji = CStr(chkNull(frmMain.dgvColumnList(10, j + nStartRow).Value))              'NC
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'NC
            x += 6

            sMoji = CStr(chkNull(frmMain.dgvColumnList(11, j + nStartRow).Value))             'RC
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'RC
            x += 6

            sMoji = CStr(chkNull(frmMain.dgvColumnList(12, j + nStartRow).Value))             'αグループ
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              'αグループ

            x += 10

            sMoji = chkNull(frmMain.dgvColumnList(13, j + nStartRow).Value)                '備考
            PRaddText(x, nY + (nHeight * j), sMoji, 7)              '備考
        Next j

        ' Called once, after every element of the page has been added.
        moveHome()
    End Sub

    '柱および補強筋を描く
    Private Sub drawBMPPillar(ByVal bmp As Bitmap)
        Dim ginBMP As fzGraph = Nothing
        ' Drawing goes to a separate fzGraph over the given bitmap, not to g_ginPrint.
        initGraph(ginBMP, bmp)

        Dim dD, dD1, d2, dBoltSize, d1 As Double
        Dim Ckubun, dct As Double
        Dim nX As Integer, dKv As Double
        Dim nR1 As Double
        Dim dR2 As Double

        ' The model and column values are held as strings and parsed with Valdbl before any
        ' arithmetic.
        dD = Valdbl(gDefine.m_pNCModel.strDValue)
        dD1 = Valdbl(gDefine.m_pNCModel.strd1Value)
        d2 = Valdbl(gDefine.m_pNCModel.strd2Value)
        dBoltSize = Valdbl(gDefine.m_pNCModel.strNCBoltSize)
        dR2 = Valdbl(gDefine.m_pillar.strReinforcementRadius)
        d1 = Valdbl(gDefine.m_pillar.strHoopRadius) '寸法線用
        nX = gDefine.m_pillar.nReinMainNumX
        Ckubun = gDefine.m_pNCModel.dCoverConcrete
        ' dKv is 3·d1/2 when d1 ≤ 16 and 4·d1/2 otherwise: d1 10 gives 15, and d1 19 gives 38.
        dKv = (IIf(d1 <= 16, 3, 4) * (d1)) / 2
        ' With dKv 15 and dR2 22: (15 − 11)/√2 ≈ 2.83, so nR1 ≈ 12.17.
        nR1 = dKv - (dKv - dR2 / 2) / Sqrt(2)
        ' With a cover of 40, d1 10 and nR1 12.17, dct ≈ 62.17.
        dct = Ckubun + d1 + nR1


        ' The raw cover Ckubun is passed alongside the derived dct, dKv and d1.
        drawPillarPlan(ginBMP, gDefine.m_pillar.dPillarSize, dD, dD1, d2, dBoltSize, dR2, nX, dct, d1, dKv, Ckubun)

        ' The flag is cleared only after drawPillarPlan and BMPMoveHome have returned.
        ginBMP.BMPMoveHome(bmp)

        '柱・柱脚プロット中止
        gDefine.m_bPillarDrawing = False

    End Sub

End Class
