' Holds a drawing as record arrays in logical coordinates and renders it to a PictureBox, a Bitmap
' or a printed page through one shared logical-to-device mapping. Shapes are appended to m_Gin
' ahead of a DEND sentinel. A polyline is stored as a header record followed by its edge records,
' while texts and images sit in separate 1-based arrays. SetLogWindow fixes the visible window and
' m_dRatio, which ltod and dtol apply. Zoom, pan and mouse handlers only move that window and call
' Redraw, which draws images, then shapes, then texts. Further helpers split anchor circles at
' intersections, discard arcs outside polygons and measure layer areas.
Option Explicit On

Public Class fzGraph
    ''' <summary>
    ''' Geometry helper that supplies intersections, angles, lengths and degree trigonometry;
    ''' setgFunc must provide it before any intersection, arc-splitting or area routine runs.
    ''' </summary>
    Dim g_fc As fzFunc
    ''' <summary>
    ''' True only while PrintDraw runs. Every Draw* routine checks it to decide whether its g
    ''' argument goes to a printer routine as PrintPageEventArgs or to a display routine as
    ''' Graphics.
    ''' </summary>
    Dim g_bPrinter As Boolean = False
    Dim g_bDrawEnableWidth As Boolean = True
    ''' <summary>
    ''' Device extent: pixels of the control or bitmap on screen, or millimetres of the paper during
    ''' PrintDraw. The height is also the pivot that flips the y axis in dtol and ltod.
    ''' </summary>
    Dim g_dDevHeight As Double
    Dim g_dDevWidth As Double
    ''' <summary>
    ''' Visible logical window, with m_dLogLeft and m_dLogBottom as its lower-left corner;
    ''' SetLogWindow sets all four values and DoPan moves only the corner.
    ''' </summary>
    Dim m_dLogHeight As Double
    Dim m_dLogWidth As Double
    Dim m_dLogLeft As Double
    Dim m_dLogBottom As Double
    ''' <summary>
    ''' Logical units per device unit, computed as m_dLogHeight / g_dDevHeight. It stays zero until
    ''' SetLogWindow succeeds, and ltod refuses to convert while it is zero.
    ''' </summary>
    Dim m_dRatio As Double
    Dim m_nSnapMode As Long
    Dim m_bDrawGrid As Boolean
    Dim m_dGPitch As Double
    Dim m_dGPitch1 As Double
    Dim m_dGPitch2 As Double
    Dim m_bGridOrgX As Double
    Dim m_bGridOrgY As Double
    ''' <summary>
    ''' Device position of the previous mouse event during a drag; MouseMove pans by the distance
    ''' from here to the new position and then overwrites it.
    ''' </summary>
    Dim m_dLastdevX As Double
    Dim m_dLastdevY As Double

    ''' <summary>
    ''' One drawing record. ID 0 marks a deleted record that drawdata skips, and DEND marks the end.
    ''' nn is the number of consecutive records the entry spans: 1 for a simple shape, or the point
    ''' count plus 1 for a polyline header. x1,y1 are the start point or centre, x2,y2 the end of a
    ''' line, dR the radius, and sa,ea an arc's start and end angles in degrees.
    ''' </summary>
    Private Structure pGin
        Dim ID As Integer    'オブジェクトの種類
        Dim nn As Integer   'オブジェクトのデータ数
        Dim nLayer As Integer  'レイヤー
        Dim nColor As Integer 'オブジェクトの色
        Dim nLType As Integer 'オブジェクトの線種
        Dim sLWidth As Single 'オブジェクトの線幅
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim dR As Double
        Dim sa As Double
        Dim ea As Double
    End Structure
    ''' <summary>
    ''' Record store: indices 0 to m_dend-1 hold records, and m_Gin(m_dend).ID is DEND after every
    ''' append; m_datamax tracks the upper bound.
    ''' </summary>
    Dim m_Gin() As pGin

    Private Structure pPoint
        Dim x As Double
        Dim y As Double
    End Structure

    Private Structure pArea
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
    End Structure

    ''' <summary>
    ''' Placed image. x1,y1 is the logical corner that DrawImage maps to the device top-left, and
    ''' the image extends right and down from there by dWidth and dHeight logical units.
    ''' </summary>
    Public Structure pImage
        Dim ID As Integer
        Dim nLayer As Integer  'レイヤー
        Dim nColor As Integer
        Dim x1 As Double
        Dim y1 As Double
        Dim dWidth As Double
        Dim dHeight As Double
        Dim img As Image
    End Structure

    ''' <summary>
    ''' Text entry. nBase picks the anchor in a 3x3 grid: 1,4,7 mean left edge, 2,5,8 centre and
    ''' 3,6,9 right edge. Bases 1-3 put the anchor at the text top, 7-9 at its bottom and 4-6
    ''' between. dHeight is logical for OBJ_TEXT and millimetres for OBJ_NSTEXT; dIncline is in
    ''' degrees, counterclockwise on screen.
    ''' </summary>
    Public Structure pMoji
        Dim ID As Integer
        Dim nLayer As Integer  'レイヤー
        Dim nColor As Integer
        Dim x1 As Double
        Dim y1 As Double
        Dim sFont As String
        Dim dHeight As Double
        Dim dIncline As Double
        Dim nBase As Integer
        Dim moji As String
    End Structure

    ''' <summary>
    ''' Text and image lists are 1-based: entry 0 is never used, and m_nMoji and m_nImage are the
    ''' last used indices. initGinApp sizes them to 5000 and 10 entries, and setText and setImage
    ''' never grow them.
    ''' </summary>
    Dim m_Moji() As pMoji
    Dim m_Image() As pImage
    Dim m_nMoji As Integer
    Dim m_nImage As Integer

    Const INCDATA As Integer = 100 ' 1分配データ数
    ''' <summary>
    ''' Index of the DEND sentinel, which equals the number of stored records, counting deleted ones
    ''' and polyline edges.
    ''' </summary>
    Dim m_dend As Long
    Dim m_datamax As Long

    ''' <summary>
    ''' DEND is the sentinel ID. DID, DLAYER and DCOLOR select drawdata's colour mode: white, each
    ''' record's own colour, or light grey. DLAYER also serves as the default layer in InitDocument.
    ''' </summary>
    Const DEND As Integer = -1
    Const DID As Integer = 0
    Const DLAYER As Integer = 1
    Const DCOLOR As Integer = 2
    Const DTX1 As Integer = 0
    Const DTY1 As Integer = 1
    Const DTX2 As Integer = 2
    Const DTY2 As Integer = 3
    ''' <summary>
    ''' Starting extremes for getminmax; if any of them survives the scan, nothing contributed to
    ''' the box.
    ''' </summary>
    Const MINVALUE As Double = -1.7E+308
    Const MAXVALUE As Double = 1.7E+308

    Const SEARCHDOT As Integer = 20

    Dim g_nColorRubber As Long
    Dim g_nColorCursor As Long
    Dim m_cursorStyle As Long

    Dim m_dDevBaseX As Double
    Dim m_dDevBaseY As Double
    Dim m_dOldDevAreaX As Double
    Dim m_dOldDevAreaY As Double

    Dim m_bDrawComMouseMove As Boolean 'コマンド内でのマウスムーブ処理
    Dim m_bMouseDown As Boolean 'マウスダウンフラグ

    Dim m_nCom As Long '外部コマンド
    Dim m_inCom As Long '内部コマンド
    Dim m_nStep As Long 'コマンドのステップ
    Dim m_nInStep As Long 'コマンドのステップ
    Dim m_delNo As Long
    Dim m_delID As Long

    Dim m_thisDocumentname As String

    Dim g_nLayer As Integer
    Dim g_nColor As Integer
    Dim g_nLType As Integer
    Dim g_sWidth As Single
    Dim m_pict As PictureBox

    Public ginRubber As Long
    Public ginCursor As Long
    Public ginX1 As Double
    Public ginY1 As Double
    Public ginX2 As Double
    Public ginY2 As Double
    Public ginMsg As String

    Public Const LCURSOR As Integer = 1
    Public Const SCURSOR As Integer = 2
    'Pen Direction cmd
    Public Const PANUP As Integer = 1
    Public Const PANDOWN As Integer = 2
    Public Const PANRIGHT As Integer = 3
    Public Const PANLEFT As Integer = 4

    ' InCommand def
    Public Const INCOM_ZOOMIN As Integer = 1
    Public Const INCOM_ZOOMOUT As Integer = 2
    Public Const INCOM_PAN As Integer = 3
    Public Const INCOM_ZOOMAREA As Integer = 4
    Public Const INCOM_DELETEONE As Integer = 5
    Public Const INCOM_DELETEALL As Integer = 6
    Public Const INCOM_HOME As Integer = 7
    Public Const INCOM_REDRAW As Integer = 8

    Const NONAME As String = "untitled.gin"

    ''' <summary>
    ''' The codes 100 to 104 double as line-type codes: getPen maps them to solid, dash, dot,
    ''' dash-dot and dash-dot-dot. Line type 99 makes DrawLine and DrawFrameLine draw nothing.
    ''' </summary>
    Public Const OBJ_CONT As Integer = 100

    ' これより上は非選択
    Public Const OBJ_POINT As Integer = 101
    Public Const OBJ_LINE As Integer = 102
    Public Const OBJ_CIRCLE As Integer = 103
    Public Const OBJ_ARC As Integer = 104
    Public Const OBJ_POLY As Integer = 105
    Public Const OBJ_FRAMELINE As Integer = 106
    Public Const OBJ_IMAGE As Integer = 107
    ' ここまで非選択
    Public Const OBJ_TEXT As Integer = 201
    Public Const OBJ_NSTEXT As Integer = 202   'ノースケール文字（θ固定）


    ''' <summary>
    ''' Modes for DrawDisplayLine: vbXorPen draws a reversible line in screen coordinates, and
    ''' vbCopyPen draws with a pen on the given Graphics.
    ''' </summary>
    Public Const vbXorPen As Integer = 1 ' XORペンモード
    Public Const vbCopyPen As Integer = 2 ' 実線

    ''' <summary>
    ''' Layer numbers. Layers 1-5 hold column and girder lines that are scanned for intersections,
    ''' 11-14 hold anchor circles and 20 receives split arcs. An area layer is the polygon layer
    ''' plus 50, so layer 1 maps to 51.
    ''' </summary>
    Public LY_NOSEARCH As Integer = 0
    Public LY_COLUMN As Integer = 1
    Public LY_GIRDER_N As Integer = 2
    Public LY_GIRDER_W As Integer = 3
    Public LY_GIRDER_S As Integer = 4
    Public LY_GIRDER_E As Integer = 5
    Public LY_CIR1 As Integer = 11
    Public LY_CIR2 As Integer = 12
    Public LY_CIR3 As Integer = 13
    Public LY_CIR4 As Integer = 14
    Public LY_ARC As Integer = 20
    Public LY_COLUMNAREA As Integer = 51


    ''' <summary>
    ''' Visibility per layer, indices 0 to 101 since OBJ_LINE - 1 is 101; any layer stored in a
    ''' record must fall in that range, or the drawing and text loops throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim m_bVisibleLayer(OBJ_LINE - 1) As Boolean  ' レイヤーの表示フラグ
    ''' <summary>
    ''' Radius registered per polygon layer, indices 0 to 10; deleteOutsideArc keeps an arc only if
    ''' its radius equals the entry for the polygon under its midpoint.
    ''' </summary>
    Dim m_nLayR(10) As Double

    Public Sub setgFunc(ByVal gfc As fzFunc)
        g_fc = gfc
    End Sub

    ''' <summary>
    ''' nLayer must be 0 to 10 to fit m_nLayR.
    ''' </summary>
    Public Sub setLayR(ByVal nLayer As Integer, ByVal dR As Double)
        m_nLayR(nLayer) = dR
    End Sub

    ''' <summary>
    ''' Draws a rectangle outline as four device-coordinate edges, each solid with width 1. In copy
    ''' mode on screen that width is read as 1 mm, about 3.78 px at 96 dpi, or 1 px when width
    ''' scaling is off; XOR mode ignores it.
    ''' </summary>
    Public Sub DrawSingleDevRect(ByVal g As Graphics,
                                 ByVal x1 As Double, ByVal y1 As Double,
                                 ByVal x2 As Double, ByVal y2 As Double,
                                 ByVal nColor As Integer,
                                 ByVal nMode As Integer)

        DrawDevLine(g, x1, y1, x2, y1, nColor, OBJ_CONT, 1, nMode)
        DrawDevLine(g, x2, y1, x2, y2, nColor, OBJ_CONT, 1, nMode)
        DrawDevLine(g, x2, y2, x1, y2, nColor, OBJ_CONT, 1, nMode)
        DrawDevLine(g, x1, y2, x1, y1, nColor, OBJ_CONT, 1, nMode)

    End Sub

    Public Sub DrawDevLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal color As Long, ByVal nMode As Integer)


        Dim lx1 As Double = x1
        Dim ly1 As Double = y1
        Dim lx2 As Double = x2
        Dim ly2 As Double = y2

    End Sub

    Private Sub DrawDot(ByVal x1 As Double, ByVal y1 As Double, ByVal color As Long, ByVal nMode As Integer)
        Dim sx1 As Single
        Dim sy1 As Single

        sltod(x1, y1, sx1, sy1)

    End Sub

    ''' <summary>
    ''' Keeps one level of cursor-style history in a Static. Any style saves the current one first,
    ''' -1 restores the saved one, and a resulting 0 is replaced by 1. Calling with 2 and then -1
    ''' brings back the style in force before the 2.
    ''' </summary>
    Private Sub SetCursor(ByVal style As Long)
        Static oldStyle As Long

        If style = -1 Then
            m_cursorStyle = oldStyle
        Else
            oldStyle = m_cursorStyle
            m_cursorStyle = style
        End If

        If (m_cursorStyle = 0) Then
            m_cursorStyle = 1
        End If

    End Sub

    ''' <summary>
    ''' Zooms in by 1.5 while keeping the logical point under the cursor fixed on screen. The new
    ''' centre moves from that point toward the old centre by 1/1.5 of the distance, so the point
    ''' keeps the same fraction of the shrunken window.
    ''' </summary>
    Public Sub ZoomInWheel(ByVal obj As PictureBox, ByVal x As Single, ByVal y As Single)
        Dim centerX As Double
        Dim centerY As Double
        Dim dLogWidth As Double
        Dim dLogHeight As Double
        Dim logX As Double
        Dim logY As Double
        Dim nRatio As Double = 1.5

        centerX = m_dLogLeft + m_dLogWidth / 2
        centerY = m_dLogBottom + m_dLogHeight / 2

        'マウスｶｰｿﾙのある点に拡大する
        dtol(x, y, logX, logY)
        ' With left 0, width 1200 (centre 600) and the cursor at logical x 900, the new centre is
        ' 900 + (600 - 900) / 1.5 = 700 and the width is 800. The left edge is then 300, and 900
        ' still sits at 75% of the width, as it did before.
        logX = logX + (centerX - logX) / nRatio
        logY = logY + (centerY - logY) / nRatio

        dLogWidth = m_dLogWidth / nRatio
        dLogHeight = m_dLogHeight / nRatio
        SetLogWindow(logX, logY, dLogWidth, dLogHeight)
        Redraw(obj)

    End Sub

    ''' <summary>
    ''' Zooms out by the square root of 1.5, about 1.2247, using ZoomInWheel's fixed-point rule but
    ''' pushing the centre away from the cursor. Two wheel steps out undo one step in, since 1.2247
    ''' squared is 1.5.
    ''' </summary>
    Public Sub ZoomOutWheel(ByVal obj As PictureBox, ByVal x As Single, ByVal y As Single)

        Dim centerX As Double
        Dim centerY As Double
        Dim dLogWidth As Double
        Dim dLogHeight As Double
        Dim logX As Double
        Dim logY As Double
        Dim nRatio As Double = Math.Sqrt(1.5)

        centerX = m_dLogLeft + m_dLogWidth / 2
        centerY = m_dLogBottom + m_dLogHeight / 2

        'マウスｶｰｿﾙのある点に縮小する
        dtol(x, y, logX, logY)
        logX = logX + (centerX - logX) * nRatio
        logY = logY + (centerY - logY) * nRatio

        dLogWidth = m_dLogWidth * nRatio
        dLogHeight = m_dLogHeight * nRatio
        SetLogWindow(logX, logY, dLogWidth, dLogHeight)
        Redraw(obj)

    End Sub

    Public Sub MouseWheel(ByVal obj As PictureBox, ByVal x As Single, ByVal y As Single, ByVal delta As Integer)

        ' Positive delta zooms in; zero or negative zooms out.
        If delta > 0 Then
            'マウスホイールが回転した時にマウスｶｰｿﾙのある点に拡大する
            ZoomInWheel(obj, x, y)
        Else
            'マウスホイールが回転した時にマウスｶｰｿﾙのある点に縮小する
            ZoomOutWheel(obj, x, y)
        End If

    End Sub

    ''' <summary>
    ''' Starts a drag for any button; the flag and start position let MouseMove pan until MouseUp
    ''' clears the flag.
    ''' </summary>
    Public Sub MouseDown(ByVal obj As PictureBox, ByVal button As Integer, ByVal x As Single, ByVal y As Single)

        Dim devX As Double = x
        Dim devY As Double = y

        m_bMouseDown = True
        m_dLastdevX = devX
        m_dLastdevY = devY

    End Sub

    Public Sub MouseUp(ByVal obj As PictureBox, ByVal button As Integer, ByVal x As Single, ByVal y As Single)

        m_bMouseDown = False

    End Sub

    ''' <summary>
    ''' Pans while a button is held by shifting the window centre by the pixel movement times
    ''' m_dRatio, redrawing on every move. The control is also remembered in m_pict, which XOR line
    ''' drawing needs to reach screen coordinates.
    ''' </summary>
    Public Sub MouseMove(ByVal obj As PictureBox, ByVal button As Integer, ByVal x As Single, ByVal y As Single)

        Dim centerX As Double
        Dim centerY As Double
        Dim devX As Double
        Dim devY As Double
        Dim g As Graphics

        g = obj.CreateGraphics
        m_pict = obj    '20170313 Add

        devX = x
        devY = y

        If m_bMouseDown Then
            centerX = m_dLogLeft + m_dLogWidth / 2
            centerY = m_dLogBottom + m_dLogHeight / 2

            'マウスが押されている間パニングする
            Dim logX As Double = centerX + (m_dLastdevX - devX) * m_dRatio
            ' Device y grows downward, so the y term is subtracted. With m_dRatio 2 and a move of
            ' 10 px right and 10 px down, the centre shifts by -20 in x and +20 in y, and the
            ' drawing follows the cursor.
            Dim logY As Double = centerY - (m_dLastdevY - devY) * m_dRatio
            SetLogWindow(logX, logY, m_dLogWidth, m_dLogHeight)
            Redraw(obj)

            ' Resetting the reference makes each pan step relative to the previous event, not to
            ' the press point.
            m_dLastdevX = devX
            m_dLastdevY = devY

        End If
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Fits a window of at least the requested width and height around the given centre, matching
    ''' the device aspect, then sets m_dRatio; here dw holds the candidate height and dh the width.
    ''' For an 800x600 device and a 1000x1000 request, the height from the width is 750, below 1000.
    ''' So the height becomes 1000, the width 1333.33, and m_dRatio 1000/600, about 1.667.
    ''' </summary>
    Sub SetLogWindow(ByVal centerX As Double, ByVal centerY As Double, ByVal dLogWidth As Double, ByVal dLogHeight As Double)
        Dim dw As Double 'd_ logical ratio
        Dim dh As Double 'd_ logical height 

        ' A zero device size would divide by zero, so the window is left unchanged after a
        ' message.
        If g_dDevWidth = 0 Or g_dDevHeight = 0 Then
            MsgBox("SetLogWindow Error")
            Exit Sub
        End If

        dw = dLogWidth * g_dDevHeight / g_dDevWidth
        dh = dLogWidth

        If dw < dLogHeight Then
            dw = dLogHeight
            dh = dLogHeight * g_dDevWidth / g_dDevHeight
        End If

        m_dLogWidth = dh * 1.0    '配列に値を設定するとき、メモリを食ってしまうのでカットする
        m_dLogHeight = dw * 1.0
        m_dLogLeft = centerX - m_dLogWidth / 2.0
        m_dLogBottom = centerY - m_dLogHeight / 2.0

        ' Because the window has the device aspect, this ratio holds for the x axis as well.
        m_dRatio = m_dLogHeight / g_dDevHeight

    End Sub

    Private Sub sdtol(ByVal sx As Single, ByVal sy As Single, ByVal dx As Double, ByVal dy As Double)
        Dim devX As Double = sx
        Dim devY As Double = sy
        dtol(devX, devY, dx, dy)
    End Sub

    Private Sub sltod(ByVal dx As Double, ByVal dy As Double, ByVal sx As Single, ByVal sy As Single)
        Dim lx1 As Double
        Dim ly1 As Double
        ltod(dx, dy, lx1, ly1)
        sx = lx1
        sy = ly1
    End Sub

    ''' <summary>
    ''' Converts a device point to logical coordinates, flipping y around the device height. With
    ''' height 600, ratio 2 and the window corner at 0,0, pixel (100, 100) becomes logical (200,
    ''' 1000).
    ''' </summary>
    Sub dtol(ByVal devX As Double, ByVal devY As Double, ByRef logX As Double, ByRef logY As Double)
        logX = devX * m_dRatio + m_dLogLeft
        logY = (g_dDevHeight - devY) * m_dRatio + m_dLogBottom
    End Sub

    ''' <summary>
    ''' Inverse of dtol: logical (200, 1000) returns to pixel (100, 100) under the same window. With
    ''' a zero ratio, a message is shown and the outputs keep their incoming values.
    ''' </summary>
    Private Sub ltod(ByVal logX As Double, ByVal logY As Double, ByRef devX As Double, ByRef devY As Double)

        If m_dRatio = 0 Then
            MsgBox("ERROR")
            Exit Sub
        End If

        devX = (logX - m_dLogLeft) / m_dRatio
        devY = g_dDevHeight - (logY - m_dLogBottom) / m_dRatio
    End Sub

    ''' <summary>
    ''' Builds a pen whose dash style follows the line-type code; codes not listed keep the Pen
    ''' default solid style. The caller must dispose the pen.
    ''' </summary>
    Private Function getPen(ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single) As Pen

        Dim nPen As Pen
        Dim sColor As Color
        sColor = getColorFromInt(nColor)
        nPen = New Pen(sColor, sLWidth)

        Select Case nLType
            Case OBJ_CONT
                nPen.DashStyle = Drawing2D.DashStyle.Solid
            Case OBJ_POINT
                nPen.DashStyle = Drawing2D.DashStyle.Dash
            Case OBJ_LINE
                nPen.DashStyle = Drawing2D.DashStyle.Dot
            Case OBJ_CIRCLE
                nPen.DashStyle = Drawing2D.DashStyle.DashDot
            Case OBJ_ARC
                nPen.DashStyle = Drawing2D.DashStyle.DashDotDot
        End Select
        Return nPen

    End Function

    ''' <summary>
    ''' Returns a new solid brush that the caller must dispose.
    ''' </summary>
    Private Function getBrush(ByVal nColor As Integer) As Brush
        Dim nBrush As Brush
        nBrush = New SolidBrush(getColorFromInt(nColor))
        Return nBrush
    End Function

    ''' <summary>
    ''' Coordinates arrive in page units, which PrintDraw sets to millimetres. sLWidth is used as
    ''' the pen width in those units, so 0.3 prints a 0.3 mm line, and line ends are rounded.
    ''' </summary>
    Private Sub DrawPrinterLine(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single)

        Dim nPen As Pen
        Dim sx1 As Single = dx1
        Dim sy1 As Single = dy1
        Dim sx2 As Single = dx2
        Dim sy2 As Single = dy2

        nPen = getPen(nColor, nLType, sLWidth)
        nPen.EndCap = Drawing2D.LineCap.Round
        e.Graphics.DrawLine(nPen, sx1, sy1, sx2, sy2)
        nPen.Dispose()

    End Sub

    ''' <summary>
    ''' Switches on-screen line widths between millimetre scaling and a fixed 1 pixel; printer lines
    ''' take their width directly and ignore this setting.
    ''' </summary>
    Public Sub setLineWidthEnable(ByVal bEnable As Boolean)

        g_bDrawEnableWidth = bEnable

    End Sub

    ''' <summary>
    ''' Draws one line on screen in integer pixels, either as a reversible XOR line or with a pen
    ''' that is disposed afterwards.
    ''' </summary>
    Private Sub DrawDisplayLine(ByVal g As Graphics, ByVal ix1 As Integer, ByVal iy1 As Integer, ByVal ix2 As Integer, ByVal iy2 As Integer, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, ByVal mode As Integer)

        Dim spt As Point '　スクリーン座標
        Dim bpt As Point '　スクリーン座標
        Dim dLinewidth As Double

        Select Case mode
            Case vbXorPen
                ' DrawReversibleLine works in screen coordinates, so the control points are
                ' converted through m_pict, which must already be set. Drawing the same reversible
                ' line twice restores the pixels.
                bpt = m_pict.PointToScreen(New Point(ix1, iy1))
                spt = m_pict.PointToScreen(New Point(ix2, iy2))
                ControlPaint.DrawReversibleLine(bpt, spt, getColorFromInt(nColor))

            Case vbCopyPen
                Dim nPen As Pen

                '			   線幅 = スケール * mm
                '			   線幅 = (g.DpiY / 25.4 * mm)
                If g_bDrawEnableWidth Then
                    ' sLWidth is millimetres converted to pixels through the vertical DPI: 0.3 mm
                    ' at 96 dpi gives about 1.13 px.
                    dLinewidth = g.DpiY / 25.4 * sLWidth
                Else
                    dLinewidth = 1
                End If


                nPen = getPen(nColor, nLType, dLinewidth)
                g.DrawLine(nPen, ix1, iy1, ix2, iy2)
                nPen.Dispose()

        End Select

    End Sub

    ''' <summary>
    ''' Routes a device-coordinate line to the printer or screen routine; g is late bound, so the
    ''' same call carries PrintPageEventArgs or Graphics. Errors go to frmMain.showStatusMessage
    ''' with the rounded coordinates instead of propagating, so one failing segment does not stop a
    ''' redraw.
    ''' </summary>
    Private Sub DrawCanvasLine(ByVal g As Object, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, ByVal nMode As Integer)

        Dim ix1 As Double
        Dim iy1 As Double
        Dim ix2 As Double
        Dim iy2 As Double

        Try
            If (g_bPrinter) Then
                DrawPrinterLine(g, dx1, dy1, dx2, dy2, nColor, nLType, sLWidth)
                Exit Sub
            End If

            ' Int(x + 0.5) rounds halves toward positive infinity: 2.5 becomes 3 and -2.5 becomes
            ' -2.
            ix1 = Int(dx1 + 0.5)
            iy1 = Int(dy1 + 0.5)
            ix2 = Int(dx2 + 0.5)
            iy2 = Int(dy2 + 0.5)

            DrawDisplayLine(g, ix1, iy1, ix2, iy2, nColor, nLType, sLWidth, nMode)

        Catch ex As System.Exception
            frmMain.showStatusMessage("DrawCanvasLine(" & ix1.ToString & "," & iy1.ToString & "," & ix2.ToString & "," & iy2.ToString & "):" & ex.Message, "control")

        End Try

    End Sub

    ''' <summary>
    ''' Same routing as DrawCanvasLine, except that frame lines produce no printer output and
    ''' exceptions are not caught here.
    ''' </summary>
    Private Sub DrawCanvasFrameLine(ByVal g As Object, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, ByVal nMode As Integer)

        Dim ix1 As Double
        Dim iy1 As Double
        Dim ix2 As Double
        Dim iy2 As Double

        If (g_bPrinter) Then Exit Sub

        ix1 = Int(dx1 + 0.5)
        iy1 = Int(dy1 + 0.5)
        ix2 = Int(dx2 + 0.5)
        iy2 = Int(dy2 + 0.5)

        DrawDisplayLine(g, ix1, iy1, ix2, iy2, nColor, nLType, sLWidth, nMode)


    End Sub

    ''' <summary>
    ''' Prints text whose height and position are in page millimetres. The anchor offset is
    ''' estimated from the LenB length times 0.55 of the height horizontally, and from the height
    ''' vertically. It is applied as a translation before drawing.
    ''' </summary>
    Private Sub DrawPrinterSizeText(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal strMoji As String, ByVal strFont As String, ByVal ix1 As Integer, ByVal iy1 As Integer, ByVal dAng As Double, ByVal dHeight As Double, ByVal nColor As Integer, ByVal nBase As Integer, ByVal mode As Integer)

        Dim nBrush As Brush
        nBrush = New SolidBrush(getColorFromInt(nColor))
        ' Font size in points from millimetres: 5 mm gives 5 × 72 / 25.4, about 14.17 pt.
        Dim dHtPrint As Double = dHeight * 72 / 25.4   '2004/1/28 rep
        '2004/1/28 s  座標変換
        Dim otx, oty As Integer
        e.Graphics.ResetTransform()

        'Ｘ
        Select Case nBase
            Case 1, 4, 7
                otx = 0
            Case 2, 5, 8
                otx = LenB(strMoji) / 2 * dHeight * 0.55
            Case 3, 6, 9
                otx = LenB(strMoji) * dHeight * 0.55
        End Select
        'Ｙ
        Select Case nBase
            Case 1, 2, 3
                oty = dHeight
            Case 4, 5, 6
                oty = dHeight * 0.5
            Case 7, 8, 9
                oty = dHeight * 0
        End Select


        ' The translation stays on the page Graphics after this call, so later drawing on the same
        ' page inherits it.
        e.Graphics.TranslateTransform(ix1 - otx, iy1 + oty) '2004/1/28                                                
        '2004/1/28 e
        If dHeight > 0 Then

            Dim nFont As Font
            '$		 線幅 = スケール * 2.85(ポイント)
            nFont = New Font(strFont, dHtPrint)          '2004/1/28
            ' Drawing at y = -dHeight from the translated origin puts the text top at iy1 for
            ' bases 1-3, and one text height above iy1 for bases 7-9.
            e.Graphics.DrawString(strMoji, nFont, nBrush, 0, -dHeight)
            nFont.Dispose()
        End If

        nBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws text on screen, with dHeight as millimetres of on-screen height. It becomes a pixel
    ''' height for anchor offsets and a point size for the font. The transform is reset, translated
    ''' and rotated, and left in place afterwards, which is why Redraw and BMPRedraw draw texts
    ''' after everything else.
    ''' </summary>
    Private Sub DrawDisplaySizeText(ByVal g As Graphics, ByVal strMoji As String, ByVal strFont As String, ByVal ix1 As Integer, ByVal iy1 As Integer, ByVal dAng As Double, ByVal dHeight As Double, ByVal nColor As Integer, ByVal nBase As Integer, ByVal mode As Integer)

        Dim nBrush As Brush
        Dim scaleY As Double = g.DpiY
        Dim nFont As Font
        nBrush = New SolidBrush(getColorFromInt(nColor))

        ' Despite its name, mm holds the text height in pixels: 5 mm at 96 dpi gives CInt(18.9) =
        ' 19.
        Dim mm As Integer = CInt(dHeight * scaleY / 25.4)
        '2004/1/28 s 座標変換
        Dim otx, oty As Double
        g.ResetTransform()
        'Ｘ
        Select Case nBase
            Case 1, 4, 7
                otx = 0
            Case 2, 5, 8
                ' The estimated width is the LenB length × 0.55 of the pixel height, shifted left
                ' by half for centred bases and in full for right-aligned ones.
                otx = LenB(strMoji) / 2 * mm * 0.55
            Case 3, 6, 9
                otx = LenB(strMoji) * mm * 0.55
        End Select
        'Ｙ
        Select Case nBase
            Case 1, 2, 3
                ' Vertical anchoring: bases 1-3 lower the origin by 0.2 of the height so the
                ' anchor sits at the text top, 4-6 raise it by half, and 7-9 raise it by 1.1
                ' heights so the text ends at the anchor.
                oty = (0 - mm) * 0.2
            Case 4, 5, 6
                oty = mm / 2
            Case 7, 8, 9
                oty = mm * 1.1
        End Select
        g.TranslateTransform(ix1 - otx, iy1 - oty) '2004/1/28
        ' RotateTransform turns clockwise on a y-down device, so negating dIncline rotates the
        ' text counterclockwise about the translated origin.
        g.RotateTransform(-1 * dAng)                                            ' 2009/11/17
        '2004/1/28 e

        If mm > 0 Then
            ' A Font built from a size alone is measured in points, so millimetres become points
            ' through 72/25.4, and the drawn size does not depend on DPI.
            Dim lHeight As Double = dHeight * 72 / 25.4
            nFont = New Font(strFont, lHeight)
            g.DrawString(strMoji, nFont, nBrush, 0, 0)
            nFont.Dispose()

        End If

        nBrush.Dispose()                                                                            ' 2001/02/01

    End Sub

    ''' <summary>
    ''' Printer coordinates keep their fractions of a millimetre; screen coordinates are rounded
    ''' with CInt, which rounds halves to even (2.5 to 2, 3.5 to 4).
    ''' </summary>
    Public Sub DrawCanvasText(ByVal g As Object, ByVal strMoji As String, ByVal strFont As String, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dAng As Double, ByVal dHeight As Double, ByVal nColor As Integer, Optional ByVal nBase As Integer = 8, Optional ByVal nMode As Integer = vbCopyPen)

        Dim ix1 As Double
        Dim iy1 As Double

        If g_bPrinter Then
            ix1 = dx1
            iy1 = dy1
            DrawPrinterSizeText(g, strMoji, strFont, ix1, iy1, dAng, dHeight, nColor, nBase, nMode)
        Else
            ix1 = CInt(dx1)
            iy1 = CInt(dy1)
            DrawDisplaySizeText(g, strMoji, strFont, ix1, iy1, dAng, dHeight, nColor, nBase, nMode)
        End If

    End Sub

    ''' <summary>
    ''' Draws scaled text: the logical height is divided by m_dRatio to get device units. On screen
    ''' that value is further turned into millimetres, because DrawDisplaySizeText turns millimetres
    ''' back into pixels. A 500-unit height at ratio 5 gives 100 px, or 26.46 mm at 96 dpi, drawn
    ''' 100 px high. During printing the device unit is already the millimetre.
    ''' </summary>
    Public Sub DrawText(ByVal g As Object, ByVal strMoji As String, ByVal strFont As String, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dAng As Double, ByVal dHeight As Double, ByVal nColor As Integer, Optional ByVal nBase As Integer = 8, Optional ByVal nMode As Integer = vbCopyPen)

        'mm -> レターオバック
        Dim iy1 As Integer
        Dim ix1 As Integer
        Dim hight As Double
        ltod(dx1, dy1, ix1, iy1)

        If g_bPrinter Then
            hight = dHeight / Me.m_dRatio
        Else
            hight = dHeight / Me.m_dRatio * 25.4 / g.DpiY
        End If

        DrawCanvasText(g, strMoji, strFont, ix1, iy1, dAng, hight, nColor, nBase, nMode)

    End Sub

    ''' <summary>
    ''' Draws text whose height is used unchanged, in millimetres on screen or on paper, so only its
    ''' position follows zoom and pan.
    ''' </summary>
    Public Sub DrawNSText(ByVal g As Object,
                          ByVal strMoji As String,
                          ByVal strFont As String,
                          ByVal dx1 As Double, ByVal dy1 As Double,
                          ByVal dAng As Double, ByVal dHeight As Double,
                          ByVal nColor As Integer, Optional ByVal nBase As Integer = 8, Optional ByVal nMode As Integer = vbCopyPen)

        'mm -> レターオバック
        Dim iy1 As Integer
        Dim ix1 As Integer
        Dim hight As Double
        ltod(dx1, dy1, ix1, iy1)

        hight = dHeight
        DrawCanvasText(g, strMoji, strFont, ix1, iy1, dAng, hight, nColor, nBase, nMode)

    End Sub

    ''' <summary>
    ''' Device-coordinate line with no logical conversion, as used for rectangle outlines.
    ''' </summary>
    Public Sub DrawDevLine(ByVal g As Graphics, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, Optional ByVal nMode As Integer = vbCopyPen)

        DrawCanvasLine(g, x1, y1, x2, y2, nColor, nLType, sLWidth, nMode)

    End Sub

    ''' <summary>
    ''' Converts both logical ends with ltod and draws the line; line type 99 draws nothing, which
    ''' is how addPoly hides girder edges.
    ''' </summary>
    Public Sub DrawLine(ByVal g As Object, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, Optional ByVal nMode As Integer = vbCopyPen)

        Dim iy1 As Double = 0
        Dim ix1 As Double = 0
        Dim iy2 As Double = 0
        Dim ix2 As Double = 0

        If nLType = 99 Then Return

        ltod(x1, y1, ix1, iy1)
        ltod(x2, y2, ix2, iy2)
        DrawCanvasLine(g, ix1, iy1, ix2, iy2, nColor, nLType, sLWidth, nMode)

    End Sub

    ''' <summary>
    ''' Logical-coordinate line drawn only on screen, through DrawCanvasFrameLine; type 99 draws
    ''' nothing.
    ''' </summary>
    Public Sub DrawFrameLine(ByVal g As Object, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, Optional ByVal nMode As Integer = vbCopyPen)

        Dim iy1, ix1, iy2, ix2 As Double

        If nLType = 99 Then Return

        ltod(x1, y1, ix1, iy1)
        ltod(x2, y2, ix2, iy2)
        DrawCanvasFrameLine(g, ix1, iy1, ix2, iy2, nColor, nLType, sLWidth, nMode)

    End Sub

    ''' <summary>
    ''' Prints a circle or arc from its centre and radius in page millimetres. sa and ea go to
    ''' DrawArc as start and sweep angles in degrees, measured clockwise.
    ''' </summary>
    Private Sub DrawPrinterCircle(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal dx As Double, ByVal dy As Double, ByVal dR As Double, ByVal sa As Single, ByVal ea As Single, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single)

        Dim nPen As Pen
        Dim sx As Single
        Dim sy As Single

        sx = dR * 2
        sy = dR * 2
        Dim x As Single = dx - dR
        Dim y As Single = dy - dR

        nPen = getPen(nColor, nLType, sLWidth)
        nPen.EndCap = Drawing2D.LineCap.Round
        e.Graphics.DrawArc(nPen, x, y, sx, sy, sa, ea)
        nPen.Dispose()

    End Sub

    ''' <summary>
    ''' mode is overwritten with 0, so the pen branch runs for every call, and a zero radius draws
    ''' nothing. sa and ea are the GDI+ start and sweep angles.
    ''' </summary>
    Private Sub DrawDisplayCircle(ByVal g As Graphics, ByVal sx As Single, ByVal sy As Single, ByVal sR As Single, ByVal sa As Single, ByVal ea As Single, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, ByVal mode As Integer)

        Dim x, y As Single
        Dim w, h As Single
        Dim nPen As Pen

        mode = 0
        x = sx - sR
        y = sy - sR
        w = sR * 2
        h = sR * 2

        Select Case mode
            Case vbXorPen
            Case Else
                If sR = 0 Then Exit Sub
                nPen = getPen(nColor, nLType, sLWidth)
                g.DrawArc(nPen, x, y, w, h, sa, ea)
                nPen.Dispose() ' 2001/02/01
        End Select

    End Sub

    Private Sub DrawCanvasCircle(ByVal g As Object, ByVal sx As Single, ByVal sy As Single, ByVal sR As Single, ByVal sa As Single, ByVal ea As Single, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single, ByVal nMode As Integer)

        If (g_bPrinter) Then
            DrawPrinterCircle(g, sx, sy, sR, sa, ea, nColor, nLType, sLWidth)
        Else
            DrawDisplayCircle(g, sx, sy, sR, sa, ea, nColor, nLType, sLWidth, nMode)
        End If

    End Sub

    ''' <summary>
    ''' Draws a point as a circle with a fixed radius of 2 device units (2 px on screen, 2 mm on
    ''' paper), regardless of zoom.
    ''' </summary>
    Public Sub DrawPoint(ByVal g As Object, ByVal x1 As Double, ByVal y1 As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal nLWidth As Integer)

        Dim iy1, ix1 As Double
        Dim nMode As Integer
        Dim ar As Single
        nMode = 0
        ltod(x1, y1, ix1, iy1)
        ar = 2
        DrawCanvasCircle(g, ix1, iy1, ar, 0, 360, nColor, nLType, nLWidth, nMode)

    End Sub

    ''' <summary>
    ''' Scales the logical radius to device units: radius 500 at ratio 5 gives 100 px.
    ''' </summary>
    Public Sub DrawCircle(ByVal g As Object, ByVal x1 As Double, ByVal y1 As Double, ByVal rr As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal sLWidth As Single)

        Dim iy1, ix1 As Double
        Dim nMode As Integer
        Dim ar As Single
        nMode = 0
        ltod(x1, y1, ix1, iy1)
        ar = rr / Me.m_dRatio
        DrawCanvasCircle(g, ix1, iy1, ar, 0, 360, nColor, nLType, sLWidth, nMode)

    End Sub

    ''' <summary>
    ''' Draws a counterclockwise logical arc from sa to ea degrees with GDI+. GDI+ angles run
    ''' clockwise on a y-down device, so each angle a becomes 360 - a. When sa &lt; ea, the start is
    ''' 360 - ea and the sweep ea - sa: sa 30, ea 120 gives start 240, sweep 90.
    ''' </summary>
    Private Sub DrawDisplayArc(ByVal g As Graphics, ByVal sx As Single, ByVal sy As Single, ByVal sR As Single, ByVal sa As Single, ByVal ea As Single, ByVal nColor As Integer, ByVal nLType As Integer, ByVal nLWidth As Integer, ByVal mode As Integer)

        Dim x, y As Single
        Dim w, h As Single
        Dim nPen As Pen
        mode = 0  ' 2007/8/6

        Dim dbeta1 As Single = 0.0
        Dim dbeta2 As Single = 0.0
        x = sx - sR
        y = sy - sR
        w = sR * 2
        h = sR * 2
        nPen = getPen(nColor, nLType, nLWidth)

        If (sa < ea) Then
            dbeta1 = 360.0 - ea
            dbeta2 = 360.0 - sa - dbeta1
            g.DrawArc(nPen, x, y, w, h, dbeta1, dbeta2)
        Else
            '2008/5/15 pattern4
            dbeta1 = 360.0 - ea
            ' An arc that crosses 0 degrees is drawn in two sweeps: from 360 - ea for ea degrees,
            ' then from 0 for 360 - sa degrees. sa 300, ea 60 gives start 300 sweep 60 plus start
            ' 0 sweep 60, 120 degrees in all, and equal angles give a full circle.
            dbeta2 = 360.0 - dbeta1
            g.DrawArc(nPen, x, y, w, h, dbeta1, dbeta2)

            dbeta1 = 0.0
            dbeta2 = 360.0 - sa
            g.DrawArc(nPen, x, y, w, h, dbeta1, dbeta2)

        End If

        nPen.Dispose() ' 2001/02/01

    End Sub

    Private Sub DrawPrinterImage(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal ix1 As Integer, ByVal iy1 As Integer, ByVal sWidth As Single, ByVal sHeight As Single, ByVal img As Image)

        Dim x, y As Single
        x = ix1
        y = iy1
        e.Graphics.DrawImage(img, x, y, sWidth, sHeight)

    End Sub


    Private Sub DrawDisplayImage(ByVal g As Graphics, ByVal ix1 As Integer, ByVal iy1 As Integer, ByVal sWidth As Single, ByVal sHeight As Single, ByVal img As Image)

        Dim x, y As Single
        x = ix1
        y = iy1
        g.DrawImage(img, x, y, sWidth, sHeight)

    End Sub


    ''' <summary>
    ''' Sends the image to the printer or screen routine; both stretch it to sWidth by sHeight
    ''' device units with its top-left at (ix, iy).
    ''' </summary>
    Private Sub DrawCanvasImage(ByVal g As Object, ByVal ix As Integer, ByVal iy As Integer, ByVal sWidth As Single, ByVal sHeight As Single, ByVal img As Image)

        If (g_bPrinter) Then
            DrawPrinterImage(g, ix, iy, sWidth, sHeight, img)
        Else
            DrawDisplayImage(g, ix, iy, sWidth, sHeight, img)
        End If

    End Sub

    ''' <summary>
    ''' Maps the logical corner with ltod and scales width and height by m_dRatio: a 1000 by 500
    ''' image at ratio 5 becomes 200 by 100 px.
    ''' </summary>
    Public Sub DrawImage(ByVal g As Object, ByVal x1 As Double, ByVal y1 As Double, ByVal dWidth As Double, ByVal dHeight As Double, ByVal img As Image)

        Dim nMode As Integer
        nMode = 0

        Dim ix As Integer
        Dim iy As Integer
        Dim sw As Single
        Dim sh As Single

        ltod(x1, y1, ix, iy)

        sw = dWidth / Me.m_dRatio
        sh = dHeight / Me.m_dRatio
        DrawCanvasImage(g, ix, iy, sw, sh, img)

    End Sub


    ''' <summary>
    ''' Arcs reach DrawDisplayArc when g_bPrinter is False.
    ''' </summary>
    Private Sub DrawCanvasArc(ByVal g As Object, ByVal sx As Single, ByVal sy As Single, ByVal sR As Single, ByVal sa As Single, ByVal ea As Single, ByVal nColor As Integer, ByVal nLType As Integer, ByVal nLWidth As Integer, ByVal mode As Integer)

        If (g_bPrinter) Then
        Else
            DrawDisplayArc(g, sx, sy, sR, sa, ea, nColor, nLType, nLWidth, mode)
        End If

    End Sub

    ''' <summary>
    ''' Converts the centre with ltod into integer pixels and the radius with m_dRatio, and passes
    ''' sa and ea through unchanged in degrees.
    ''' </summary>
    Public Sub DrawArc(ByVal g As Object, ByVal x1 As Double, ByVal y1 As Double, ByVal rr As Double, ByVal sa As Double, ByVal ea As Double, ByVal nColor As Integer, ByVal nLType As Integer, ByVal nLWidth As Integer)

        Dim ix1 As Integer
        Dim iy1 As Integer
        Dim r As Single
        Dim nMode As Integer
        nMode = 0
        ltod(x1, y1, ix1, iy1)
        r = rr / m_dRatio
        DrawCanvasArc(g, ix1, iy1, r, sa, ea, nColor, nLType, nLWidth, nMode)

    End Sub

    ''' <summary>
    ''' Draws a polyline stored as a header at nPoly followed by nn - 1 edge records. Only OBJ_LINE
    ''' children are drawn, all in the colour passed in. Each edge keeps its own line type and
    ''' width, so type-99 edges stay hidden.
    ''' </summary>
    Public Sub DrawPoly(ByVal g As Object, ByVal nPoly As Integer, ByVal nColor As Integer)

        Dim k As Integer
        Dim nCount As Integer
        Dim nID As Integer
        Dim nn As Integer
        nn = m_Gin(nPoly).nn

        For k = 1 To nn - 1
            nCount = nPoly + k
            nID = m_Gin(nCount).ID
            Select Case nID
                Case OBJ_LINE
                    DrawLine(g, m_Gin(nCount).x1, m_Gin(nCount).y1, m_Gin(nCount).x2, m_Gin(nCount).y2, nColor, m_Gin(nCount).nLType, m_Gin(nCount).sLWidth, vbCopyPen)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Walks the record array by each record's nn, so a polyline header consumes its edge records
    ''' and they are not drawn twice. Deleted records (ID 0) are skipped but still stepped over, and
    ''' every record needs an nn of at least 1 for the loop to advance.
    ''' </summary>
    Private Sub drawdata(ByVal g As Object, Optional ByVal nDraw As Long = DLAYER)

        Dim nn As Integer
        Dim nColor As Integer
        Dim i As Long = 0

        While (i < m_dend)
            Select Case m_Gin(i).ID
                Case 0
                Case Else
                    ' Mode DID paints every shape white, mode DCOLOR light grey, and DLAYER uses
                    ' each record's stored colour.
                    Select Case nDraw
                        Case DID
                            nColor = RGB(255, 255, 255)
                        Case DLAYER
                            nColor = m_Gin(i).nColor
                        Case DCOLOR
                            nColor = RGB(230, 230, 230)

                    End Select
                    ' Records on hidden layers are not drawn, but their nn still advances the
                    ' walk.
                    If m_bVisibleLayer(m_Gin(i).nLayer) Then
                        Select Case m_Gin(i).ID
                            Case OBJ_POINT
                                DrawPoint(g, m_Gin(i).x1, m_Gin(i).y1, nColor, m_Gin(i).nLType, m_Gin(i).sLWidth)
                            Case OBJ_LINE
                                DrawLine(g, m_Gin(i).x1, m_Gin(i).y1, m_Gin(i).x2, m_Gin(i).y2, nColor, m_Gin(i).nLType, m_Gin(i).sLWidth, vbCopyPen)
                            Case OBJ_CIRCLE
                                DrawCircle(g, m_Gin(i).x1, m_Gin(i).y1, m_Gin(i).dR, nColor, m_Gin(i).nLType, m_Gin(i).sLWidth)
                            Case OBJ_ARC
                                DrawArc(g, m_Gin(i).x1, m_Gin(i).y1, m_Gin(i).dR, m_Gin(i).sa, m_Gin(i).ea, nColor, m_Gin(i).nLType, m_Gin(i).sLWidth)
                            Case OBJ_POLY
                                DrawPoly(g, i, nColor)
                            Case OBJ_FRAMELINE
                                DrawFrameLine(g, m_Gin(i).x1, m_Gin(i).y1, m_Gin(i).x2, m_Gin(i).y2, nColor, m_Gin(i).nLType, m_Gin(i).sLWidth, vbCopyPen)
                        End Select
                    End If
            End Select
            ' Advancing by nn is the only step: a polyline header with nn 5 jumps over its four
            ' edges.
            nn = m_Gin(i).nn
            i = i + nn
        End While
    End Sub

    ''' <summary>
    ''' Repaints a bitmap on a white background. g_dDevWidth, g_dDevHeight and the window must
    ''' already match the bitmap, as BMPMoveHome arranges. Texts go last because text drawing leaves
    ''' a transform on the Graphics.
    ''' </summary>
    Public Sub BMPRedraw(ByRef bmp As Bitmap)

        '線分
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Color.White)

        '画像
        Redraw_Image(g)

        'オブジェクト
        drawdata(g)

        '文字
        Redraw_Text(g)
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Clears the control and repaints images, shapes and texts in that order; texts must come last
    ''' because text drawing leaves a translation and rotation on the Graphics. The flag set around
    ''' the drawing marks a redraw in progress for code that checks it.
    ''' </summary>
    Public Sub Redraw(ByVal obj As PictureBox)

        g_bPrinter = False
        m_bCalreLinGraphDrawing = True    '2019/12/20 add 描画中

        ginCls(obj)
        Dim g As Graphics = obj.CreateGraphics()

        '画像
        Redraw_Image(g)

        'オブジェクト
        drawdata(g)

        '文字
        Redraw_Text(g)

        g.Dispose()
        m_bCalreLinGraphDrawing = False   '2019/12/20 add　描画終了

    End Sub

    ''' <summary>
    ''' Draws one page with the logical window mapped 1:1 onto the paper in millimetres. The device
    ''' size is set to the paper size. The height derived from the paper width is the full paper
    ''' height, which exceeds the requested half height, so it is kept and m_dRatio becomes 1.
    ''' </summary>
    Public Sub PrintDraw(e As System.Drawing.Printing.PrintPageEventArgs)

        Dim dw As Double
        Dim dh As Double

        ' Page units become millimetres, so the coordinates, pen widths and text sizes the printer
        ' routines receive are in millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' The last text of the page before leaves its translation; Mono hands every page the same Graphics.
        e.Graphics.ResetTransform()

        g_bPrinter = True
        SetDevHeight(m_dPaper_H)
        SetDevWidth(m_dPaper_W)

        dw = m_dPaper_W / 2
        dh = m_dPaper_H / 2
        ' For a 210 by 297 mm page, the window is 210 by 297 with its corner at 0,0, so logical
        ' (10, 10) prints 10 mm from the left and 287 mm from the top.
        SetLogWindow(dw, dh, m_dPaper_W, dh)


        Redraw_Image(e)
        drawdata(e)
        Redraw_Text(e)

        ' Device size and window are not restored here; the page mapping stays until SetDevHeight,
        ' SetDevWidth and SetLogWindow run again, as MoveHome does.
        g_bPrinter = False

    End Sub

    ''' <summary>
    ''' Draws visible texts in index order; OBJ_NSTEXT entries keep their millimetre height, and all
    ''' others scale with zoom.
    ''' </summary>
    Public Sub Redraw_Text(ByVal g As Object)
        Dim dx1 As Double
        Dim dy1 As Double
        Dim i As Integer
        Dim nColor As Integer
        Dim dHeight As Double
        Dim dIncline As Double
        Dim nBase As Integer
        Dim moji As String
        Dim sFont As String


        ' Entries run from 1 to m_nMoji; index 0 is never drawn.
        For i = 1 To m_nMoji
            If m_bVisibleLayer(m_Moji(i).nLayer) Then
                moji = m_Moji(i).moji
                sFont = m_Moji(i).sFont
                dx1 = m_Moji(i).x1
                dy1 = m_Moji(i).y1
                nColor = m_Moji(i).nColor
                dIncline = m_Moji(i).dIncline
                dHeight = m_Moji(i).dHeight
                nBase = m_Moji(i).nBase

                If m_Moji(i).ID = OBJ_NSTEXT Then
                    'ノースケールの文字
                    DrawNSText(g, moji, sFont, dx1, dy1, dIncline, dHeight, nColor, nBase)
                Else
                    DrawText(g, moji, sFont, dx1, dy1, dIncline, dHeight, nColor, nBase)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws visible images in index order from 1; width and height pass through Single locals
    ''' before scaling.
    ''' </summary>
    Public Sub Redraw_Image(ByVal g As Object)
        Dim dx1 As Double
        Dim dy1 As Double
        Dim i As Integer
        Dim img As Image
        Dim sHeight, sWidth As Single

        For i = 1 To m_nImage
            If m_bVisibleLayer(m_Image(i).nLayer) Then
                dx1 = m_Image(i).x1
                dy1 = m_Image(i).y1
                sWidth = m_Image(i).dWidth
                sHeight = m_Image(i).dHeight
                img = m_Image(i).img
                DrawImage(g, dx1, dy1, sWidth, sHeight, img)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears the control to its back colour, then DoEvents processes pending messages before
    ''' drawing starts.
    ''' </summary>
    Public Sub ginCls(ByVal obj As PictureBox)

        Dim g As Graphics = obj.CreateGraphics
        g.Clear(obj.BackColor)
        g.Dispose()

        DoEvents()

    End Sub

    ''' <summary>
    ''' Empties the drawing: allocates a fresh record array of 101 slots with m_datamax 100, and
    ''' resets the text and image counts. The text and image arrays keep their size, and later set
    ''' calls overwrite their old entries.
    ''' </summary>
    Public Sub ginDeleteAll()
        m_Gin(m_dend).ID = DEND
        m_dend = 0

        m_datamax = 100

        ReDim m_Gin(m_datamax)
        m_nMoji = 0
        m_nImage = 0

    End Sub

    ''' <summary>
    ''' Grows the record array and reports success; on failure it shows a message and returns False,
    ''' so adddata can return -1.
    ''' </summary>
    Private Function ExpData() As Boolean

        Try      '2019/12/20  メモリ確保にエラーが出る場合があったため
            ' Grows by a fixed 100 slots per call; ReDim Preserve copies the existing records into
            ' the larger array.
            m_datamax += 100
            ReDim Preserve m_Gin(m_datamax)

            Return True

        Catch ex As System.Exception
            MsgBox("メモリが確保できませんでした" & vbCrLf & ex.Message)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Appends one record at the sentinel position and writes a new DEND after it, returning the
    ''' record's index, or -1 if the array could not grow.
    ''' </summary>
    Public Function adddata(ByVal sID As Integer, ByVal nn As Integer, _
                         ByVal nLayer As Integer, ByVal nColor As Integer, ByVal nLtype As Integer, ByVal sLWidth As Single, _
                         ByVal dx1 As Double, _
                         ByVal dy1 As Double, _
                         ByVal dx2 As Double, _
                         ByVal dy2 As Double, _
               Optional ByVal dR As Double = 0, _
               Optional ByVal sa As Double = 0, _
               Optional ByVal ea As Double = 0) As Long

        ' Room is needed for the record and for the sentinel. With m_datamax 100 and m_dend 99,
        ' 100 <= 100 triggers growth to 200 before the record is written at 99 and the sentinel at
        ' 100.
        If m_datamax <= m_dend + 1 Then
            If Not (ExpData()) Then
                adddata = -1
                Exit Function
            End If
        End If
        m_Gin(m_dend).ID = sID
        m_Gin(m_dend).nn = nn
        m_Gin(m_dend).nLayer = nLayer
        m_Gin(m_dend).nColor = nColor
        m_Gin(m_dend).nLType = nLtype
        m_Gin(m_dend).sLWidth = sLWidth
        m_Gin(m_dend).x1 = dx1
        m_Gin(m_dend).y1 = dy1
        m_Gin(m_dend).x2 = dx2
        m_Gin(m_dend).y2 = dy2
        m_Gin(m_dend).dR = dR
        m_Gin(m_dend).sa = sa
        m_Gin(m_dend).ea = ea

        ' The returned index is what addPoly hands back to identify a polygon header.
        adddata = m_dend
        m_dend += 1
        ' Restores the rule that m_Gin(m_dend).ID is DEND.
        m_Gin(m_dend).ID = DEND

    End Function

    ''' <summary>
    ''' Appends a point with the current attributes and discards the index, which addPoint returns
    ''' instead.
    ''' </summary>
    Public Sub setPoint(ByVal obj As PictureBox, ByVal dx1 As Double, ByVal dy1 As Double)

        Dim tmp As Integer
        tmp = adddata(OBJ_POINT, 1, g_nLayer, g_nColor, g_nLType, g_sWidth, dx1, dy1, 0, 0, 0, 0, 0)

    End Sub
    Public Function addPoint(ByVal obj As PictureBox, ByVal dx1 As Double, ByVal dy1 As Double) As Long

        addPoint = adddata(OBJ_POINT, 1, g_nLayer, g_nColor, g_nLType, g_sWidth, dx1, dy1, 0, 0, 0, 0, 0)

    End Function


    ''' <summary>
    ''' Appends a line with the current attributes; passing OBJ_FRAMELINE as nID stores a line that
    ''' is drawn only on screen.
    ''' </summary>
    Public Function addLine(ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, _
                            ByVal dy2 As Double, Optional ByVal nID As Integer = OBJ_LINE) As Long

        addLine = adddata(nID, 1, g_nLayer, g_nColor, g_nLType, g_sWidth, dx1, dy1, dx2, dy2, 0, 0, 0)

    End Function

    ''' <summary>
    ''' Stores a closed polygon as a header with nn = point count + 1, followed by one edge per
    ''' point, the last joining the final point to the first, and returns the header index. aPoint
    ''' needs at least one element; with one point the single edge has zero length.
    ''' </summary>
    Public Function addPoly(ByVal obj As PictureBox, ByVal aPoint As ArrayList, Optional bGirder As Boolean = False) As Long

        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double

        Dim nLType As Integer
        Dim nCount As Integer
        Dim i As Integer

        nCount = aPoint.Count
        ' The header's coordinates are still zero here; getminmax skips OBJ_POLY, so they do not
        ' enlarge the extents.
        addPoly = adddata(OBJ_POLY, nCount + 1, g_nLayer, g_nColor, g_nLType, g_sWidth, x1, y1, x2, y2, 0, 0, 0)

        For i = 0 To nCount - 2
            x1 = aPoint(i).x
            y1 = aPoint(i).y
            x2 = aPoint(i + 1).x
            y2 = aPoint(i + 1).y

            nLType = g_nLType

            ' In girder mode every odd-numbered edge gets line type 99 and is hidden: with four
            ' points, edges 0 and 2 show and edges 1 and 3 do not.
            If bGirder And (i + 1) Mod 2 = 0 Then nLType = 99

            adddata(OBJ_LINE, 1, g_nLayer, g_nColor, nLType, g_sWidth, x1, y1, x2, y2, 0, 0, 0)

        Next

        x1 = aPoint(nCount - 1).x
        y1 = aPoint(nCount - 1).y
        x2 = aPoint(0).x
        y2 = aPoint(0).y
        nLType = g_nLType

        ' The closing edge has index nCount - 1, so it is hidden when that index is odd, keeping
        ' the alternation.
        If bGirder And (nCount - 1) Mod 2 = 1 Then nLType = 99

        adddata(OBJ_LINE, 1, g_nLayer, g_nColor, nLType, g_sWidth, x1, y1, x2, y2, 0, 0, 0)

    End Function

    Public Function addCircle(ByVal cx As Double, ByVal cy As Double, ByVal r As Double) As Long

        addCircle = adddata(OBJ_CIRCLE, 1, g_nLayer, g_nColor, g_nLType, g_sWidth, cx, cy, 0, 0, r, 0, 0)

    End Function

    ''' <summary>
    ''' Arc angles are degrees counterclockwise from +x; the arc runs from sa to ea and crosses 0
    ''' when sa is greater.
    ''' </summary>
    Public Function addArc(ByVal cx As Double, ByVal cy As Double, ByVal r As Double, ByVal sa As Double, ByVal ea As Double) As Long

        addArc = adddata(OBJ_ARC, 1, g_nLayer, g_nColor, g_nLType, g_sWidth, cx, cy, 0, 0, r, sa, ea)

    End Function

    ''' <summary>
    ''' Appends a text at the next 1-based index and returns it; beyond index 5000 the assignment
    ''' throws, because the array is not grown.
    ''' </summary>
    Public Function setText(ByVal nID As Integer, ByVal nLayer As Integer, ByVal nColor As Integer, ByVal x1 As Double, ByVal y1 As Double, ByVal sFont As String, ByVal dHeight As Double, ByVal dIncline As Double, ByVal nBase As Integer, ByVal moji As String) As Long

        m_nMoji = m_nMoji + 1
        m_Moji(m_nMoji).ID = nID
        m_Moji(m_nMoji).nLayer = nLayer
        m_Moji(m_nMoji).nColor = nColor
        m_Moji(m_nMoji).x1 = x1
        m_Moji(m_nMoji).y1 = y1
        m_Moji(m_nMoji).sFont = sFont
        m_Moji(m_nMoji).dHeight = dHeight
        m_Moji(m_nMoji).dIncline = dIncline
        m_Moji(m_nMoji).nBase = nBase
        m_Moji(m_nMoji).moji = moji
        setText = m_nMoji
    End Function

    ''' <summary>
    ''' Appends an image at the next 1-based index and returns it; an 11th image throws, because the
    ''' array is not grown.
    ''' </summary>
    Public Function setImage(ByVal nID As Integer, ByVal obj As PictureBox, ByVal nLayer As Integer, ByVal nColor As Integer, _
                                ByVal x1 As Double, ByVal y1 As Double, _
                                ByVal dWidth As Double, ByVal dHeight As Double, _
                                ByVal img As Image) As Long
        m_nImage = m_nImage + 1
        m_Image(m_nImage).ID = nID
        m_Image(m_nImage).nLayer = nLayer
        m_Image(m_nImage).nColor = nColor
        m_Image(m_nImage).x1 = x1
        m_Image(m_nImage).y1 = y1
        m_Image(m_nImage).dWidth = dWidth
        m_Image(m_nImage).dHeight = dHeight
        m_Image(m_nImage).img = img
        setImage = m_nImage
    End Function

    ''' <summary>
    ''' dWidth arrives as a string and CDbl parses it with the current culture; text that is not
    ''' numeric throws InvalidCastException.
    ''' </summary>
    Public Function addImage(ByVal obj As PictureBox, ByVal x1 As Double, ByVal y1 As Double, ByVal dWidth As String, ByVal dHeight As Double, ByVal img As Image) As Long
        addImage = setImage(OBJ_IMAGE, obj, g_nLayer, g_nColor, x1, y1, CDbl(dWidth), dHeight, img)
    End Function

    ''' <summary>
    ''' Scaled text on the current layer and colour; the angle string is parsed with CDbl in the
    ''' current culture.
    ''' </summary>
    Public Function addText(ByVal x1 As Double, ByVal y1 As Double, ByVal sFont As String, ByVal dHeight As Double, ByVal dAng As String, ByVal nBase As Integer, ByVal moji As String) As Long
        addText = setText(OBJ_TEXT, g_nLayer, g_nColor, x1, y1, sFont, dHeight, CDbl(dAng), nBase, moji)
    End Function

    ''' <summary>
    ''' Same as addText, but stored as OBJ_NSTEXT, whose height stays in millimetres regardless of
    ''' zoom.
    ''' </summary>
    Public Function addNSText(ByVal x1 As Double, ByVal y1 As Double, ByVal sFont As String, ByVal dHeight As Double, ByVal dAng As String, ByVal nBase As Integer, ByVal moji As String) As Long
        addNSText = setText(OBJ_NSTEXT, g_nLayer, g_nColor, x1, y1, sFont, dHeight, CDbl(dAng), nBase, moji)
    End Function

    ''' <summary>
    ''' The current colour, layer, line type and width apply to every later add call; stored records
    ''' keep the values they were given.
    ''' </summary>
    Public Sub setCurrentColor(ByVal nColor As Integer)
        g_nColor = nColor
    End Sub

    Public Function getCurrentColor()
        getCurrentColor = g_nColor
    End Function

    Public Sub setCurrentLayer(ByVal nLayer As Integer)
        g_nLayer = nLayer
    End Sub

    Public Sub setCurrentLineType(ByVal nLType As Integer)
        g_nLType = nLType
    End Sub

    Public Sub setCurrentLineWidth(ByVal sLWidth As Single)
        g_sWidth = sLWidth
    End Sub

    ''' <summary>
    ''' Takes effect on the next redraw; nLayer must be 0 to 101.
    ''' </summary>
    Public Sub setVisibleLayer(ByVal nLayer As Integer, ByVal bOnOff As Boolean)
        m_bVisibleLayer(nLayer) = bOnOff
    End Sub



    ''' <summary>
    ''' Resets the current attributes to layer 0, colour 0, a solid line and width 0.3, which draws
    ''' 0.3 mm wide on screen and on paper.
    ''' </summary>
    Public Sub setDefaultLineType()
        g_nLayer = 0
        g_nColor = 0
        g_nLType = OBJ_CONT
        g_sWidth = 0.3
    End Sub

    ''' <summary>
    ''' Allocates the arrays and defaults, and must run before any add or draw call. The record
    ''' array gets upper bound 101, above m_datamax 100, so adddata's growth test stays within
    ''' bounds.
    ''' </summary>
    Public Sub initGinApp()

        ReDim m_Gin(OBJ_LINE - 1)
        ReDim m_Moji(5000)
        ReDim m_Image(10)
        Dim i As Integer
        m_dend = 0
        m_nMoji = 0
        m_nImage = 0

        g_nColorRubber = getIntFromRGB(128, 128, 128)
        g_nColorCursor = getIntFromRGB(128, 128, 128)
        m_dDevBaseX = -1
        m_dDevBaseY = -1
        m_dOldDevAreaX = -1
        m_dOldDevAreaY = -1
        m_bMouseDown = False
        m_datamax = 100
        m_dGPitch2 = 1
        m_cursorStyle = 1

        setDefaultLineType()

        ' Only layers 0 to 99 start visible; 100 and 101 stay hidden until setVisibleLayer turns
        ' them on.
        For i = 0 To OBJ_CONT - 1
            m_bVisibleLayer(i) = True
        Next

    End Sub

    ''' <summary>
    ''' Returns the control's pixels per millimetre from its vertical DPI; 96 dpi gives about 3.78.
    ''' </summary>
    Public Function dPtoM(ByVal obj As PictureBox, ByVal dPix As Double)
        ' Return with mm value
        '  dpi=dotpaerinch description(precision)
        Dim dp As Double
        Dim dm As Object
        Dim g As Graphics = obj.CreateGraphics()

        ' pixel per mm
        dp = g.DpiY
        g.Dispose()
        dm = dp / 25.4
        dPtoM = dm
    End Function

    ''' <summary>
    ''' Starts an empty document sized to obj, which is late bound and needs Height and Width. The
    ''' window is 20 logical units per pixel plus 10%: an 800 by 600 control gets centre (8000,
    ''' 6000), size 17600 by 13200 and m_dRatio 22. Only the sentinel is reset; the arrays and the
    ''' text and image counts are left as they are.
    ''' </summary>
    Public Sub InitDocument(ByVal obj As Object)

        m_inCom = 0
        SetDevHeight(obj.Height)
        SetDevWidth(obj.Width)
        SetLogWindow(g_dDevWidth * 20 / 2, g_dDevHeight * 20 / 2, g_dDevWidth * 20 * 1.1, g_dDevHeight * 20 * 1.1)
        m_thisDocumentname = NONAME
        m_dend = 0
        m_Gin(m_dend).ID = DEND
        g_nLayer = DLAYER
        m_nInStep = 1
        m_bDrawComMouseMove = False

        ' Marks the document as unmodified.
        gDefine.m_dirty = False

    End Sub

    Public Sub SetDevHeight(ByVal h As Double)
        g_dDevHeight = h
    End Sub

    Public Sub SetDevWidth(ByVal w As Double)
        g_dDevWidth = w
    End Sub

    ''' <summary>
    ''' Returns a horizontal text offset in logical units. The character count, positive for bases
    ''' 1,4,7, negative halved for 2,5,8 and negative whole for 3,6,9, is multiplied by m_dRatio, by
    ''' dHt × 72 / gDefine.m_dDpi and by 0.75.
    ''' </summary>
    Private Function xOffmoji(ByVal dHt As Double, _
                              ByVal nBase As Integer, _
                              ByVal strMoji As String) As Double
        Dim xDist As Double
        Dim dHtPrint As Double = dHt * 72 / gDefine.m_dDpi  '2004/1/28

        Select Case (nBase)
            Case 1, 4, 7
                xDist = strMoji.Length
            Case 2, 5, 8
                xDist = -strMoji.Length / 2
            Case 3, 6, 9
                xDist = -strMoji.Length

        End Select
        xOffmoji = xDist * m_dRatio * dHtPrint * 0.75

    End Function
    Public Function getZoomRatio() As Double
        Return m_dRatio
    End Function
    ''' <summary>
    ''' Computes the drawing's logical bounding box, then widens or shrinks it by (1 - dRatio) of
    ''' its span on each side. It returns False when no record or visible OBJ_TEXT contributed.
    ''' Records count by x1,y1, adding x2,y2 only for OBJ_LINE, so circles and arcs count by their
    ''' centres.
    ''' </summary>
    Public Function getminmax(ByRef dx1 As Double, ByRef dy1 As Double, ByRef dx2 As Double, ByRef dy2 As Double, _
               Optional ByVal dRatio As Double = 1) As Boolean

        Dim i As Long
        Dim xofs As Double
        Dim xofs2 As Double
        Dim yofs1, yofs2 As Double
        Dim tx1 As Double
        Dim ty1 As Double
        Dim tx2 As Double
        Dim ty2 As Double
        Dim MinX As Double = MAXVALUE
        Dim MinY As Double = MAXVALUE
        Dim MaxX As Double = MINVALUE
        Dim MaxY As Double = MINVALUE
        Dim dHeight As Double
        Dim strMoji As String

        For i = 0 To m_dend - 1

            ' The sentinel ends the scan early; polyline headers are skipped because their
            ' coordinates are zero, while their edges count as lines.
            If m_Gin(i).ID = DEND Then Exit For
            If m_Gin(i).ID = OBJ_POLY Then Continue For

            If MinX > m_Gin(i).x1 Then MinX = m_Gin(i).x1
            If MaxX < m_Gin(i).x1 Then MaxX = m_Gin(i).x1
            If MinY > m_Gin(i).y1 Then MinY = m_Gin(i).y1
            If MaxY < m_Gin(i).y1 Then MaxY = m_Gin(i).y1
            If m_Gin(i).ID = OBJ_LINE Then
                If MinX > m_Gin(i).x2 Then MinX = m_Gin(i).x2
                If MaxX < m_Gin(i).x2 Then MaxX = m_Gin(i).x2
                If MinY > m_Gin(i).y2 Then MinY = m_Gin(i).y2
                If MaxY < m_Gin(i).y2 Then MaxY = m_Gin(i).y2

            End If
        Next

        ' Text extents are estimated only for visible OBJ_TEXT: a width of LenB × height × 0.55,
        ' placed by base, and 0.2 of the height vertically. dx1 and dy1 serve as scratch here and
        ' are overwritten at the end.
        For i = 1 To m_nMoji

            If (m_bVisibleLayer(m_Moji(i).nLayer) And m_Moji(i).ID = OBJ_TEXT) Then
                strMoji = m_Moji(i).moji
                dHeight = m_Moji(i).dHeight
                dx1 = m_Moji(i).x1
                dy1 = m_Moji(i).y1
                ' 文字列の太さ(mm) 
                Select Case (m_Moji(i).nBase)

                    Case 1, 4, 7
                        xofs = 0
                        xofs2 = LenB(strMoji) * dHeight * 0.55
                    Case 2, 5, 8
                        xofs = -LenB(strMoji) / 2 * dHeight * 0.55
                        xofs2 = LenB(strMoji) / 2 * dHeight * 0.55 '2010/03/25
                    Case 3, 6, 9
                        xofs = -LenB(strMoji) * dHeight * 0.55
                        xofs2 = 0
                End Select
                ' 文字列の高さ(mm)

                Select Case (m_Moji(i).nBase)
                    Case 1, 2, 3
                        yofs1 = 0
                        yofs2 = -dHeight * 0.2
                    Case 4, 5, 6
                        yofs1 = dHeight * 0.2 / 2
                        yofs2 = -dHeight * 0.2 / 2
                    Case 7, 8, 9
                        yofs1 = dHeight * 0.2
                        yofs2 = 0
                End Select

                ' left top x,y
                tx1 = dx1 + xofs
                ty1 = dy1 + yofs1

                If MinX > tx1 Then MinX = tx1
                If MaxX < tx1 Then MaxX = tx1
                If MinY > ty1 Then MinY = ty1
                If MaxY < ty1 Then MaxY = ty1

                tx2 = dx1 + xofs2
                ty2 = dy1 + yofs2

                If MinX > tx2 Then MinX = tx2
                If MaxX < tx2 Then MaxX = tx2
                If MinY > ty2 Then MinY = ty2
                If MaxY < ty2 Then MaxY = ty2

            End If

        Next
        ' dRatio 1 keeps the box tight; 0.9 adds 10% of the span on each side, so x from 0 to 100
        ' becomes -10 to 110.
        dx1 = MinX - (1 - dRatio) * (MaxX - MinX)
        dy1 = MinY - (1 - dRatio) * (MaxY - MinY)
        dx2 = MaxX + (1 - dRatio) * (MaxX - MinX)
        dy2 = MaxY + (1 - dRatio) * (MaxY - MinY)

        If MinX = MAXVALUE Or MinY = MAXVALUE Or MaxX = MINVALUE Or MaxY = MINVALUE Then
            getminmax = False
        Else
            getminmax = True
        End If

    End Function

    ''' <summary>
    ''' Fits the drawing into the bitmap with a 10% margin and repaints it; a box with zero width or
    ''' height, such as a single point, leaves the bitmap untouched.
    ''' </summary>
    Public Sub BMPMoveHome(ByVal bmp As Bitmap)
        Dim mx1 As Double
        Dim my1 As Double
        Dim mx2 As Double
        Dim my2 As Double

        SetDevHeight(bmp.Height)
        SetDevWidth(bmp.Width)
        If getminmax(mx1, my1, mx2, my2, 1) Then
            Dim centerX As Double
            Dim centerY As Double
            Dim dLogWidth As Double
            Dim dLogHeight As Double
            dLogWidth = mx2 - mx1
            dLogHeight = my2 - my1
            centerX = mx1 + dLogWidth / 2
            centerY = my1 + dLogHeight / 2
            If dLogWidth = 0 Or dLogHeight = 0 Then Exit Sub
            SetLogWindow(centerX, centerY, dLogWidth * 1.1, dLogHeight * 1.1)
            BMPRedraw(bmp)

        End If


    End Sub

    ''' <summary>
    ''' Same fit for the control, passing dRation to getminmax as its margin factor before the extra
    ''' 10%; zero width or height skips the redraw.
    ''' </summary>
    Public Sub MoveHome(ByVal obj As PictureBox, Optional ByVal dRation As Double = 1.0)
        Dim mx1 As Double
        Dim my1 As Double
        Dim mx2 As Double
        Dim my2 As Double

        SetDevHeight(obj.Height)
        SetDevWidth(obj.Width)
        If getminmax(mx1, my1, mx2, my2, dRation) Then
            Dim centerX As Double
            Dim centerY As Double
            Dim dLogWidth As Double
            Dim dLogHeight As Double
            dLogWidth = mx2 - mx1
            dLogHeight = my2 - my1
            centerX = mx1 + dLogWidth / 2
            centerY = my1 + dLogHeight / 2

            If dLogWidth = 0 Or dLogHeight = 0 Then Exit Sub
            SetLogWindow(centerX, centerY, dLogWidth * 1.1, dLogHeight * 1.1)
            Redraw(obj)

        End If

    End Sub

    ''' <summary>
    ''' Zooms about the window centre by 1.5; ZoomOut's factor is the square root of 1.5, so two
    ''' zoom-outs undo one zoom-in.
    ''' </summary>
    Public Sub ZoomIn(ByVal obj As PictureBox)
        Dim centerX As Double
        Dim centerY As Double
        Dim dLogWidth As Double
        Dim dLogHeight As Double
        Dim nRatio As Double = 1.5

        centerX = m_dLogLeft + m_dLogWidth / 2
        centerY = m_dLogBottom + m_dLogHeight / 2
        dLogWidth = m_dLogWidth / nRatio
        dLogHeight = m_dLogHeight / nRatio
        SetLogWindow(centerX, centerY, dLogWidth, dLogHeight)
        Redraw(obj)

    End Sub

    ''' <summary>
    ''' Expands about the centre: a width of 800 becomes about 979.8.
    ''' </summary>
    Public Sub ZoomOut(ByVal obj As PictureBox)
        Dim centerX As Double
        Dim centerY As Double
        Dim dLogWidth As Double
        Dim dLogHeight As Double
        Dim nRatio As Double = Math.Sqrt(1.5)

        centerX = m_dLogLeft + m_dLogWidth / 2
        centerY = m_dLogBottom + m_dLogHeight / 2
        dLogWidth = m_dLogWidth * nRatio
        dLogHeight = m_dLogHeight * nRatio
        SetLogWindow(centerX, centerY, dLogWidth, dLogHeight)
        Redraw(obj)

    End Sub

    ''' <summary>
    ''' Ends any internal command and returns to step 1.
    ''' </summary>
    Private Sub endinCom()
        m_nInStep = 1
        m_inCom = 0
    End Sub

    ''' <summary>
    ''' Cancels a running internal command, then zooms in, zooms out, fits to the drawing or
    ''' redraws. Other command codes, including pan, zoom-area and delete, do nothing here.
    ''' </summary>
    Public Sub SelectInCommand(ByVal obj As PictureBox, ByVal nCom As Long)

        If m_inCom > 0 Then endinCom()

        Select Case nCom
            Case INCOM_ZOOMIN
                ZoomIn(obj)
            Case INCOM_ZOOMOUT
                ZoomOut(obj)
            Case INCOM_HOME
                MoveHome(obj, 1)
            Case INCOM_REDRAW
                Redraw(obj)
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Recentres the window on the logical point without changing its size or m_dRatio, then
    ''' redraws.
    ''' </summary>
    Public Sub DoPan(ByVal obj As PictureBox, ByVal logX As Double, ByVal logY As Double)

        m_dLogLeft = logX - m_dLogWidth / 2
        m_dLogBottom = logY - m_dLogHeight / 2
        Redraw(obj)

    End Sub

    ''' <summary>
    ''' Scrolls by one eighth of the window: for a width of 800, PANRIGHT moves the centre 100 units
    ''' right, so the drawing shifts left on screen.
    ''' </summary>
    Public Sub Panning(ByVal obj As PictureBox, ByVal nDir As Long)

        Dim centerX As Double    ' d_ center ( logical coordinate system )
        Dim centerY As Double

        Dim sx As Double
        Dim sy As Double
        centerX = m_dLogLeft + m_dLogWidth / 2
        centerY = m_dLogBottom + m_dLogHeight / 2
        sy = m_dLogHeight / 8
        sx = m_dLogWidth / 8
        Select Case nDir
            Case PANUP
                DoPan(obj, centerX, centerY + sy)
            Case PANDOWN
                DoPan(obj, centerX, centerY - sy)
            Case PANRIGHT
                DoPan(obj, centerX + sx, centerY)
            Case PANLEFT
                DoPan(obj, centerX - sx, centerY)
        End Select

    End Sub

    ''' <summary>
    ''' Fixed-width labels for the dump; other IDs, including 106 and 107, appear between dashes.
    ''' </summary>
    Private Function getIDName(ByVal nID As Integer) As String
        Dim rStr As String = ""

        Select Case nID
            Case 101
                rStr = "OBJ_POINT  "
            Case 102
                rStr = "OBJ_LINE   "
            Case 103
                rStr = "OBJ_CIRCLE "
            Case 104
                rStr = "OBJ_ARC    "
            Case 105
                rStr = "OBJ_POLY   "
            Case Else
                rStr = "----" & nID.ToString & "----  "
        End Select
        Return rStr

    End Function

    ''' <summary>
    ''' Fixed-width names of the line-type codes for the dump; other values print as plain numbers.
    ''' </summary>
    Private Function getLTName(ByVal nLType As Integer) As String

        Dim rStr As String = ""

        Select Case nLType
            Case 99
                rStr = "LT_TRANS       "
            Case 100
                rStr = "LT_SOLID       "
            Case 101
                rStr = "LT_DASHLINE    "
            Case 102
                rStr = "LT_DOTLINE     "
            Case 103
                rStr = "LT_DASHDOT     "
            Case 104
                rStr = "LT_DASHDOTDOT  "
            Case Else
                rStr = nLType.ToString
        End Select
        Return rStr

    End Function
    ''' <summary>
    ''' Builds a text listing of all records up to the sentinel, followed by texts on visible
    ''' layers. Coordinates are rounded to whole numbers in width-6 fields. Circles and arcs show
    ''' radius and angles, and other records show both ends.
    ''' </summary>
    Public Sub getDumpText(ByRef strDump As String)
        Dim i As Long
        Dim nID As Integer
        Dim str As String
        Dim str2 As String = ""

        strDump = ""
        strDump &= "データの終わり:" & CStr(m_dend) & vbCrLf
        For i = 0 To m_dend - 1
            nID = m_Gin(i).ID
            ' Pads with zeros and keeps the last six hex digits, so colour 255 prints as 0000FF.
            str = "000000000" & Convert.ToString(m_Gin(i).nColor, 16).ToUpper
            str = str.Substring(str.Length - 6)
            str = "No." & Format(i, "000") &
                        " ID:" & getIDName(m_Gin(i).ID) &
                        " N:" & Format(m_Gin(i).nn, "000") &
                        " L:" & Format(m_Gin(i).nLayer, "000") &
                        " C:" & str &
                        " LT:" & getLTName(m_Gin(i).nLType) &
                        " W:" & m_Gin(i).sLWidth.ToString("#0.00")

            If nID = OBJ_ARC Or nID = OBJ_CIRCLE Then
                str2 = "  x1=" & String.Format("{0,6:#######0}", m_Gin(i).x1) &
                            ",  y1=" & String.Format("{0,6:#######0}", m_Gin(i).y1) &
                            ",  r =" & String.Format("{0,6:#######0}", m_Gin(i).dR) &
                            ",  sa=" & String.Format("{0,6:#######0}", m_Gin(i).sa) &
                            ",  ea=" & String.Format("{0,6:#######0}", m_Gin(i).ea)
            Else
                str2 = "  x1=" & String.Format("{0,6:#######0}", m_Gin(i).x1) &
                            ",  y1=" & String.Format("{0,6:#######0}", m_Gin(i).y1) &
                            ",  x2=" & String.Format("{0,6:#######0}", m_Gin(i).x2) &
                            ",  y2=" & String.Format("{0,6:#######0}", m_Gin(i).y2)

            End If
            strDump &= str & str2 & vbCrLf
        Next

        '--- 文字 ---
        For i = 1 To m_nMoji
            If m_bVisibleLayer(m_Moji(i).nLayer) Then
                ' Every text is labelled OBJ_TEXT, including no-scale texts.
                str = "No." & Format(i, "000") &
                                    " ID:OBJ_TEXT    N:001 L:" & Format(m_Moji(i).nLayer, "000") &
                                    " C:" & Format(m_Moji(i).nColor, "000")
                str2 = "  x1=" & String.Format("{0,6:#######0}", m_Moji(i).x1) &
                            ",  y1=" & String.Format("{0,6:#######0}", m_Moji(i).y1)
                str2 &= ", font:" & m_Moji(i).sFont
                str2 &= ", 高さ:" & String.Format("{0,4:####0}", m_Moji(i).dHeight)
                str2 &= ", 傾き:" & String.Format("{0,3:###0}", m_Moji(i).dIncline)
                str2 &= ", 文字:" & m_Moji(i).moji
                strDump &= str & str2 & vbCrLf
            End If
        Next

    End Sub


    ''' <summary>
    ''' Adds the intersections of a circle record and a line record to aPoint; the helper's return
    ''' value says how many of its two result points are valid.
    ''' </summary>
    Private Sub searchIntersection(ByVal g As Graphics, _
                                  ByVal nCircle As Integer, _
                                  ByVal nLine As Integer, _
                                  ByRef aPoint As ArrayList)
        '線分の中点設定
        Dim sx As Integer
        Dim c1x, c1y, cr As Double
        Dim m1x, m1y As Double
        Dim m2x, m2y As Double

        c1x = m_Gin(nCircle).x1
        c1y = m_Gin(nCircle).y1
        cr = m_Gin(nCircle).dR
        m1x = m_Gin(nLine).x1
        m1y = m_Gin(nLine).y1
        m2x = m_Gin(nLine).x2
        m2y = m_Gin(nLine).y2

        Dim rx1, rx2 As Double
        Dim ry1, ry2 As Double

        sx = g_fc.GetInterCircleSegment(c1x, c1y, cr, m1x, m1y, m2x, m2y, rx1, ry1, rx2, ry2)

        If sx > 0 Then
            ' Point holds integers, so intersections are rounded to whole logical units, and
            ' pointDistinct and isInsideArea work on these rounded values.
            aPoint.Add(New Point(rx1, ry1))
            If sx > 1 Then
                aPoint.Add(New Point(rx2, ry2))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as searchIntersection, but for two circle records.
    ''' </summary>
    Private Sub searchInterSectionCircleCircle(ByVal g As Graphics, _
                                               ByVal nCircle1 As Integer, _
                                               ByVal nCircle2 As Integer, _
                                               ByRef aPoint As ArrayList)
        '線分の中点設定
        Dim nRet As Integer
        Dim cir1x, cir2x, cir1y, cir2y, cr1, cr2 As Double
        Dim ret1x, ret1y, ret2x, ret2y As Double


        cir1x = m_Gin(nCircle1).x1
        cir1y = m_Gin(nCircle1).y1
        cr1 = m_Gin(nCircle1).dR
        cir2x = m_Gin(nCircle2).x1
        cir2y = m_Gin(nCircle2).y1
        cr2 = m_Gin(nCircle2).dR

        nRet = g_fc.GetInterCircleCircle(cir1x, cir1y, cr1, _
                                            cir2x, cir2y, cr2, _
                                            ret1x, ret1y, ret2x, ret2y)

        If nRet > 0 Then
            aPoint.Add(New Point(ret1x, ret1y))
            If nRet > 1 Then
                aPoint.Add(New Point(ret2x, ret2y))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects the intersections of circle nCircle with every line on the column and girder layers
    ''' 1 to 5.
    ''' </summary>
    Private Sub searchInterSectionLine(ByVal g As Graphics, _
                                        ByVal nCircle As Integer, _
                                        ByRef aPoint As ArrayList)
        Dim j As Long

        For j = 0 To m_dend - 1
            '交点がある線分発見
            If m_Gin(j).ID = OBJ_LINE And _
                    (m_Gin(j).nLayer = LY_COLUMN Or m_Gin(j).nLayer = LY_GIRDER_N Or m_Gin(j).nLayer = LY_GIRDER_W Or _
                        m_Gin(j).nLayer = LY_GIRDER_S Or m_Gin(j).nLayer = LY_GIRDER_E) Then
                '交点算出
                searchIntersection(g, nCircle, j, aPoint)
            End If
        Next

    End Sub


    ''' <summary>
    ''' アンカー支圧面レイヤー（表示中）かを確認する
    ''' </summary>
    ''' <param name="nCount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function isVisibleConeAreaLayer(ByVal nCount As Integer) As Boolean

        ' Also requires the record to be a circle; any other record returns False.
        isVisibleConeAreaLayer = False
        If m_Gin(nCount).ID = OBJ_CIRCLE Then
            Dim nLayer As Integer = m_Gin(nCount).nLayer
            If m_bVisibleLayer(nLayer) Then
                If LY_CIR1 <= nLayer And nLayer <= LY_CIR4 Then
                    isVisibleConeAreaLayer = True
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Sorts points in place by ascending angle around (x0, y0) with an exchange sort that re-reads
    ''' the angle at i after each swap; n points take n(n-1)/2 comparisons.
    ''' </summary>
    Private Sub sortaPoint(ByVal x0 As Double, ByVal y0 As Double, ByRef aPoint As ArrayList)
        Dim kaku1 As Double
        Dim kaku2 As Double
        Dim i As Integer
        Dim j As Integer
        Dim nCount As Integer
        Dim p As Point

        nCount = aPoint.Count

        For i = 0 To nCount - 2
            kaku1 = g_fc.SubKakudoD(aPoint(i).x - x0, aPoint(i).y - y0)

            For j = i + 1 To nCount - 1
                kaku2 = g_fc.SubKakudoD(aPoint(j).x - x0, aPoint(j).y - y0)

                If kaku2 < kaku1 Then
                    p = aPoint(i)
                    aPoint(i) = aPoint(j)
                    aPoint(j) = p
                    kaku1 = g_fc.SubKakudoD(aPoint(i).x - x0, aPoint(i).y - y0)
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' アーク作成
    ''' </summary>
    ''' <param name="nCircle"></param>
    ''' <param name="aPoint"></param>
    ''' <remarks></remarks>
    Private Sub makeDividedArc(ByVal nCircle As Integer, ByVal aPoint As ArrayList)

        ' Splits circle nCircle into arcs on layer LY_ARC, one per consecutive pair of sorted
        ' points, each running counterclockwise from one point's angle to the next; the last wraps
        ' from the final point to the first. Points at 0, 90 and 200 degrees give arcs 0-90,
        ' 90-200 and 200-0. A single point gives one arc with equal angles, drawn as a full
        ' circle.
        Dim x0 As Double
        Dim y0 As Double
        Dim dR As Double
        Dim da, db As Double
        Dim i As Integer
        Dim nCount As Integer

        nCount = aPoint.Count
        ' No intersection points means no arcs.
        If nCount = 0 Then Exit Sub

        x0 = m_Gin(nCircle).x1
        y0 = m_Gin(nCircle).y1
        dR = m_Gin(nCircle).dR

        For i = 0 To nCount - 2
            db = g_fc.SubKakudoD(aPoint(i).x - x0, aPoint(i).y - y0)
            da = g_fc.SubKakudoD(aPoint(i + 1).x - x0, aPoint(i + 1).y - y0)
            adddata(OBJ_ARC, 1, LY_ARC, g_nColor, g_nLType, g_sWidth, x0, y0, 0, 0, dR, db, da)
        Next
        db = g_fc.SubKakudoD(aPoint(nCount - 1).x - x0, aPoint(nCount - 1).y - y0)
        da = g_fc.SubKakudoD(aPoint(0).x - x0, aPoint(0).y - y0)
        adddata(OBJ_ARC, 1, LY_ARC, g_nColor, g_nLType, g_sWidth, x0, y0, 0, 0, dR, db, da)

    End Sub

    ''' <summary>
    ''' Sorts the points by angle around the circle centre and drops repeats; an empty list is left
    ''' as it is.
    ''' </summary>
    Private Sub pointDistinct(ByVal nCircle As Integer, ByRef aPoint As ArrayList)

        Dim i As Integer
        Dim nCount As Integer
        Dim ax0 As Double
        Dim ay0 As Double
        Dim sPoint As New ArrayList

        nCount = aPoint.Count
        If nCount = 0 Then Exit Sub
        For i = 0 To nCount - 1
            sPoint.Add(aPoint(i))
        Next
        aPoint.Clear()
        ax0 = m_Gin(nCircle).x1
        ay0 = m_Gin(nCircle).y1
        sortaPoint(ax0, ay0, sPoint)
        aPoint.Add(sPoint(0))
        For i = 1 To nCount - 1

            ' Compares with the last kept point, so only duplicates that end up adjacent after
            ' sorting are removed.
            If (aPoint(aPoint.Count - 1) <> sPoint(i)) Then aPoint.Add(sPoint(i))

        Next

    End Sub

    ''' <summary>
    ''' Returns the point on the arc halfway between its start and end angles, rounded to integers.
    ''' Adding 360 to ea handles arcs that cross 0: sa 300, ea 60 gives 360, the point on the +x
    ''' axis.
    ''' </summary>
    Private Function getArcMiddlePoint(ByVal nCount As Integer) As Point
        Dim x0 As Double
        Dim y0 As Double
        Dim r As Double
        Dim sa As Double
        Dim ea As Double
        Dim balpha As Double
        Dim lx As Double
        Dim ly As Double
        Dim pnt As Point

        x0 = m_Gin(nCount).x1
        y0 = m_Gin(nCount).y1
        r = m_Gin(nCount).dR
        sa = m_Gin(nCount).sa
        ea = m_Gin(nCount).ea

        If (ea < sa) Then ea += 360
        balpha = (ea + sa) / 2

        lx = r * g_fc.cosD(balpha)
        ly = r * g_fc.sinD(balpha)

        pnt.X = CInt(x0 + lx)
        pnt.Y = CInt(y0 + ly)

        Return pnt

    End Function

    ''' <summary>
    ''' Winding test: sums the signed angles between the vectors from (px, py) to consecutive
    ''' vertices. The list must repeat its first vertex at the end, as setPolyToPoint does.
    ''' </summary>
    Private Function isInsideArea(ByVal px As Double, ByVal py As Double, ByVal aPoint As ArrayList) As Boolean
        Dim i As Integer
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim nCount As Integer
        Dim Dots As Double
        Dim Cross As Double
        Dim Angle As Double

        nCount = aPoint.Count
        Angle = 0
        For i = 0 To nCount - 2
            x1 = aPoint(i).X - px
            y1 = aPoint(i).Y - py
            x2 = aPoint(i + 1).X - px
            y2 = aPoint(i + 1).Y - py

            Dots = x1 * x2 + y1 * y2
            Cross = x1 * y2 - y1 * x2

            ' A point exactly on a vertex gives a zero vector there, and that term is left out of
            ' the sum.
            If Cross <> 0 Or Dots <> 0 Then
                Angle = Angle + Math.Atan2(Cross, Dots)
            End If
        Next

        ' The threshold π separates a full turn from none: a square around the point sums to 2π,
        ' and a point outside sums to 0.
        If (Math.Abs(Angle) > Math.PI) Then
            isInsideArea = True
        Else
            isInsideArea = False

        End If

    End Function

    ''' <summary>
    ''' Lists a polygon's vertices as the start points of its edge records, rounded into Point, then
    ''' repeats the first one to close the ring.
    ''' </summary>
    Private Sub setPolyToPoint(ByVal nNum As Integer, ByRef aPoint As ArrayList)
        Dim i As Integer
        Dim j As Integer
        Dim pnt As Point

        j = m_Gin(nNum).nn - 1
        For i = 0 To j - 1
            pnt = New Point(m_Gin(nNum + i + 1).x1, m_Gin(nNum + i + 1).y1)
            aPoint.Add(pnt)
        Next
        pnt = New Point(m_Gin(nNum + 1).x1, m_Gin(nNum + 1).y1)
        aPoint.Add(pnt)

    End Sub

    ''' <summary>
    ''' Returns the layer of the first polygon, in record order, that contains the point; 0 is also
    ''' the result when no polygon contains it.
    ''' </summary>
    Private Function getUnderPolyNum(ByVal cPoint As Point) As Integer
        Dim i As Long
        Dim nID As Integer
        Dim nLayer As Integer = 0
        Dim aPoint As New ArrayList

        For i = 0 To m_dend - 1
            nID = m_Gin(i).ID
            If nID = OBJ_POLY Then
                aPoint.Clear()
                setPolyToPoint(i, aPoint)
                If isInsideArea(cPoint.X, cPoint.Y, aPoint) Then
                    nLayer = m_Gin(i).nLayer
                    Exit For

                End If

            End If

        Next
        getUnderPolyNum = nLayer

    End Function

    ''' <summary>
    ''' True when the point lies strictly inside another visible anchor circle (layers 11-14) with
    ''' exactly the radius nR but a different centre; the radius and centre comparisons are exact.
    ''' </summary>
    Private Function isUnderOtherAnchor(ByVal cx0 As Double, ByVal cy0 As Double, ByVal rPoint As Point, ByVal nR As Double) As Boolean

        isUnderOtherAnchor = False
        Dim counter As Integer
        Dim x0 As Double   '位置
        Dim y0 As Double
        Dim r As Double

        For counter = 0 To m_dend - 1
            If isVisibleConeAreaLayer(counter) Then
                x0 = m_Gin(counter).x1
                y0 = m_Gin(counter).y1
                r = m_Gin(counter).dR
                If (nR = r) And ((cx0 <> x0) Or (cy0 <> y0)) Then
                    If (g_fc.GetLength(rPoint.X - x0, rPoint.Y - y0) < r) Then
                        isUnderOtherAnchor = True
                    End If
                End If

            End If
        Next

    End Function

    ''' <summary>
    ''' アンダー外のアークを削除する
    ''' </summary>
    ''' <param name="g"></param>
    ''' <remarks></remarks>
    Private Sub deleteOutsideArc(ByVal g As Graphics)
        ' Filters every arc against the polygons. An arc is marked deleted (ID 0) when no polygon
        ' contains its midpoint, when its radius differs from m_nLayR for that polygon's layer, or
        ' when its midpoint lies inside another anchor circle of that radius.
        Dim counter As Integer
        Dim counterLayer As Integer
        Dim cPoint As Point

        For counter = 0 To m_dend - 1
            If m_Gin(counter).ID = OBJ_ARC Then
                cPoint = getArcMiddlePoint(counter)
                'アークの中点を含有するアンダーが存在するか確認
                counterLayer = getUnderPolyNum(cPoint)
                ' counterLayer 0 means no polygon lies under the midpoint.
                If counterLayer = 0 Then
                    '存在しない場合はアークを削除
                    m_Gin(counter).ID = 0
                End If
                '2006/1/19 分割したアーク半径とアンダー半径が異なる場合
                If m_nLayR(counterLayer) <> m_Gin(counter).dR Then
                    ' This check also runs when counterLayer is 0, comparing against m_nLayR(0);
                    ' any mismatch deletes the arc.
                    m_Gin(counter).ID = 0
                End If
                ' Arcs whose midpoint is not under another anchor move to the polygon's layer plus
                ' 50, so layer 1 becomes 51. This also happens to arcs already marked deleted
                ' above, which drawdata skips anyway.
                If isUnderOtherAnchor(m_Gin(counter).x1, m_Gin(counter).y1, cPoint, m_nLayR(counterLayer)) Then
                    '別のアンカー支圧面アンダー内にある場合はアークを削除
                    m_Gin(counter).ID = 0
                Else
                    '残すべき分割したアークをレイヤー変更
                    'アンダーレイヤーから支圧面のレイヤーへ
                    m_Gin(counter).nLayer = counterLayer + (LY_COLUMNAREA - LY_COLUMN)

                End If
            End If

        Next

    End Sub
    ''' <summary>
    ''' Formats with three decimals and no leading zero: 1.5 gives 1.500 and 0.25 gives .250.
    ''' </summary>
    Private Function gfm(ByVal dValue As Double) As String
        Return Format(dValue, "#.000")
    End Function

    ''' <summary>
    ''' Absolute-tolerance comparison; the difference must be strictly below gosa.
    ''' </summary>
    Function eq(ByVal val1 As Double, ByVal val2 As Double, ByVal gosa As Double) As Boolean

        If Math.Abs(val1 - val2) < gosa Then
            eq = True
        Else
            eq = False
        End If

    End Function

    ''' <summary>
    ''' Joins segments end to end into a closed outline and returns its area by the shoelace
    ''' formula, divided by 1,000,000 and made positive. Ends match within 1 unit. Segment 0 starts
    ''' the chain, and each pass scans all unused segments, appending the far end of any that touch
    ''' the current end.
    ''' </summary>
    Private Function calcConnectLine(ByVal LineArea() As pArea, ByVal nArea As Integer) As Double

        Dim i As Integer = 0
        Dim row As Integer
        Dim Coord(0 To 1001) As pPoint
        Dim ret As Boolean
        Dim menseki As Double
        Dim cnt As Integer

        Dim GetFlag(0 To 1001) As Boolean
        Dim t_dF As Double

        ret = False
        t_dF = 0
        cnt = 0

        Coord(0).x = LineArea(0).x1
        Coord(0).y = LineArea(0).y1

        i = 1
        For row = 0 To 1000
            GetFlag(row) = True
        Next

        Do Until ret

            cnt = cnt + 1
            For row = 0 To nArea - 1
                ' A segment may match by either end, and the used flag keeps it from being taken
                ' twice; the arrays cap the chain at 1002 points.
                If eq(Coord(i - 1).x, LineArea(row).x1, 1) And eq(Coord(i - 1).y, LineArea(row).y1, 1) And GetFlag(row) Then
                    Coord(i).x = LineArea(row).x2
                    Coord(i).y = LineArea(row).y2
                    i = i + 1
                    GetFlag(row) = False
                End If

                If eq(Coord(i - 1).x, LineArea(row).x2, 1) And eq(Coord(i - 1).y, LineArea(row).y2, 1) And GetFlag(row) Then
                    Coord(i).x = LineArea(row).x1
                    Coord(i).y = LineArea(row).y1
                    i = i + 1
                    GetFlag(row) = False
                End If
            Next

            ' Stops when the chain returns to its start within 1 unit, or after 1001 passes if it
            ' never closes.
            If (eq(Coord(0).x, Coord(i - 1).x, 1) And eq(Coord(0).y, Coord(i - 1).y, 1)) Or cnt > 1000 Then ret = True
        Loop


        ' The start is appended again so the ring is explicit; repeated points add zero-length
        ' edges and do not change the area.
        Coord(i).x = Coord(0).x
        Coord(i).y = Coord(0).y
        i = i + 1

        ' The sum of x_i × (y_{i+1} - y_{i-1}) around the ring is twice the signed area. A 1000 by
        ' 1000 square gives 2,000,000, which is scaled to 2 and halved to 1.
        t_dF = Coord(0).x * (Coord(1).y - Coord(i - 1).y)

        For row = 1 To i - 2
            t_dF = t_dF + Coord(row).x * (Coord(row + 1).y - Coord(row - 1).y)
        Next

        t_dF = t_dF + Coord(i - 1).x * (Coord(0).y - Coord(i - 2).y)
        t_dF = t_dF / 1000000

        menseki = Math.Abs(t_dF / 2)
        calcConnectLine = menseki


    End Function


    ''' <summary>
    ''' Area of one layer: circles add πr² whole, and each arc adds its chord as an outline edge
    ''' plus the circular segment between chord and arc. Lines add edges, and the outline area from
    ''' calcConnectLine is added to the circle and segment totals. Radii are divided by 1000 to
    ''' match calcConnectLine's scaling by 1,000,000.
    ''' </summary>
    Private Function calcLayerArea(ByVal nLayer As Integer) As Double

        Dim counter As Integer
        Dim menseki, umenseki As Double
        Dim kakudo1, kakudo2 As Double
        Dim x0, y0, r, cr As Double

        Dim LineArea(0 To 1000) As pArea
        Dim num As Integer = 0
        umenseki = 0
        Dim ekaku As Double
        Dim skaku As Double
        Dim ugoma As Double = 0


        For counter = 0 To m_dend - 1
            If m_Gin(counter).nLayer = nLayer Then
                If m_Gin(counter).ID = OBJ_ARC Then
                    x0 = m_Gin(counter).x1
                    y0 = m_Gin(counter).y1
                    r = m_Gin(counter).dR
                    cr = r / 1000
                    skaku = m_Gin(counter).sa
                    ekaku = m_Gin(counter).ea
                    LineArea(num).x1 = x0 + r * g_fc.cosD(m_Gin(counter).sa)
                    LineArea(num).y1 = y0 + r * g_fc.sinD(m_Gin(counter).sa)
                    LineArea(num).x2 = x0 + r * g_fc.cosD(m_Gin(counter).ea)
                    LineArea(num).y2 = y0 + r * g_fc.sinD(m_Gin(counter).ea)
                    ' Counterclockwise sweep of the arc: sa 300, ea 60 gives 120 degrees.
                    If (ekaku > skaku) Then
                        kakudo1 = ekaku - skaku
                    Else
                        kakudo1 = 360 - skaku + ekaku

                    End If
                    kakudo2 = kakudo1 / 2

                    ' Triangle between the centre and the chord: half-chord cr·sin(θ/2) times the
                    ' distance to the chord, cr·cos(θ/2).
                    ugoma = cr * g_fc.sinD(kakudo2) * cr * g_fc.cosD(kakudo2)

                    ' Sector minus triangle: for a 90-degree arc of radius 1000, cr is 1, giving
                    ' sector 0.785, triangle 0.5 and segment 0.285.
                    umenseki = umenseki + (Math.PI * cr * cr * (kakudo1 / 360)) - ugoma
                    num = num + 1

                End If

                If m_Gin(counter).ID = OBJ_CIRCLE Then
                    x0 = m_Gin(counter).x1
                    y0 = m_Gin(counter).y1
                    r = m_Gin(counter).dR
                    ' A full circle's area is added whole and contributes no edge to the outline.
                    cr = r / 1000
                    umenseki = umenseki + (Math.PI * cr * cr)
                End If

                If m_Gin(counter).ID = OBJ_LINE Then
                    LineArea(num).x1 = m_Gin(counter).x1
                    LineArea(num).y1 = m_Gin(counter).y1
                    LineArea(num).x2 = m_Gin(counter).x2
                    LineArea(num).y2 = m_Gin(counter).y2
                    num = num + 1

                End If

            End If

        Next

        ' The outline built from lines and arc chords is measured once, then the circle and
        ' segment areas are added.
        menseki = Me.calcConnectLine(LineArea, num) + umenseki
        calcLayerArea = menseki


    End Function

End Class
