' Plane-geometry helpers: trigonometry in degrees, rounding, feet of perpendiculars, side-of-line
' tests, parallel offsets, rotation, and intersections among lines, segments, circles and arcs.
' Angles go through NormalizeDegree into 0..360, SubKakudoD turns a vector into such an angle, and
' OnArcCheck or isInsideAngle tests whether it falls on the sweep of increasing angle from a start
' to an end. Arc and segment intersections first solve the full circle or infinite line, then
' filter the candidates, move a lone survivor into rx1, ry1 and return how many remain. The class
' keeps no fields, and some results are rounded to five decimals by cGosa.
Imports System.Math

Public Class fzFunc

    '   fzFunc.vb
    '

    '   ------------------------------------------------------
    '   形状交差
    '   ------------------------------------------------------
    Public Sub dSwap(ByRef a As Double, ByRef b As Double)
        Dim t As Double
        t = a
        a = b
        b = t
    End Sub
    ''  タンジェント
    ''
    Public Function tanD(ByVal inAng As Double) As Double
        Dim ang As Double

        ' Converts degrees to radians, so tanD(45) is about 1; at 90 the result is a very large
        ' finite number rather than an error, because PI/2 is not exact.
        ang = inAng / 180 * PI
        tanD = Math.Tan(ang)
    End Function
    ''  サイン
    ''
    Public Function sinD(ByVal inAng As Double) As Double
        Dim ang As Double

        ang = inAng / 180 * PI
        sinD = Math.Sin(ang)
    End Function
    ''  コサイン
    ''
    Public Function cosD(ByVal inAng As Double) As Double
        Dim ang As Double

        ang = inAng / 180 * PI
        cosD = Math.Cos(ang)
    End Function


    ''  誤差補正
    ''
    Private Function cGosa(ByVal dVal As Double) As Double
        Dim dTmp As Double

        ' Rounds to five decimals, half away from zero, so float residue collapses: 0.99999999
        ' becomes Int(99999.999 + 0.5) / 100000 = 1, and −1.234567 becomes Fix(−123456.7 − 0.5) /
        ' 100000 = −1.23457. Zero takes the else branch and stays 0.
        If dVal > 0 Then
            dTmp = Int(dVal * 100000 + 0.5) / 100000
        Else
            dTmp = Fix(dVal * 100000 - 0.5) / 100000
        End If
        cGosa = dTmp
    End Function

    ''  丸め込み:四捨五入
    ''
    Public Function roundEx(ByVal dVal As Double) As Integer
        Dim lVal As Integer

        ' Rounds half away from zero: 2.5 gives 3, −2.5 gives Fix(−3.0) = −3, and 0 gives
        ' Fix(−0.5) = 0. Values beyond the Integer range overflow on assignment to lVal.
        If dVal > 0 Then
            lVal = Int(dVal + 0.5)
        Else
            lVal = Fix(dVal - 0.5)
        End If

        roundEx = lVal
    End Function
    ''  丸め込み上向き
    ''
    Public Function roundUp(ByVal dVal As Double) As Integer
        Dim lVal As Integer

        ' Acts as a ceiling: 2.0 stays 2 and 2.1 gives 3, and because Int floors, −2.5 gives
        ' Int(−2.5) + 1 = −2.
        If dVal = Int(dVal) Then
            lVal = Int(dVal)
        Else
            lVal = Int(dVal) + 1
        End If
        roundUp = lVal
    End Function

    '' 点の直線への垂線の足の座標を取得する。
    ''
    ''      IN:計測位置に相当する点(x0, y0)
    ''         直線が通る２点(x1, y1), (x2, y2)
    ''      OUT:垂線の足(x, y)
    Public Function GetPerpend(ByVal x0 As Double, ByVal y0 As Double, _
                               ByVal x1 As Double, ByVal y1 As Double, _
                               ByVal x2 As Double, ByVal y2 As Double, _
                               ByRef x As Double, _
                               ByRef y As Double) As Boolean
        Dim a As Double
        Dim b As Double
        Dim ax As Double
        Dim ay As Double
        Dim d1x As Double
        Dim d1y As Double

        ' Outputs are zeroed first, so a False return for a zero-length line leaves the caller
        ' with (0, 0).
        x = 0
        y = 0
        ''直線の２点が同位置の場合、終了

        ax = x2 - x1
        ay = y2 - y1
        If ax = 0 And ay = 0 Then
            GetPerpend = False
            Exit Function
        End If

        ''１座標軸に平行である場合の処理
        If x1 = x2 Then
            ' Axis-parallel lines take the foot directly from the coordinates and skip the cGosa
            ' rounding applied in the general case.
            x = x1
            y = y0
            GetPerpend = True
            Exit Function
        ElseIf y1 = y2 Then
            x = x0
            y = y1
            GetPerpend = True
            Exit Function
        End If
        ''一般の場合の処理
        d1x = x0 - x1
        d1y = y0 - y1
        ' b is the projection of P0 − P1 onto the direction, divided by its squared length: 0
        ' lands on (x1, y1) and 1 on (x2, y2), and the line is infinite, so b may fall outside
        ' 0..1. Example: point (1, 2), line (0,0)-(4,4): b = (4 + 8) / 32 = 0.375, giving foot
        ' (1.5, 1.5).
        b = (ax * d1x + ay * d1y) / (ax * ax + ay * ay)
        x = (1 - b) * x1 + b * x2
        y = (1 - b) * y1 + b * y2
        x = cGosa(x)
        y = cGosa(y)
        GetPerpend = True

    End Function
    ''' <summary>
    ''' Intersects lines P1P2 and P3P4. Returns 0 without writing x, y when they are parallel,
    ''' coincident, or either has zero length; otherwise it writes the crossing of the infinite
    ''' lines and returns 1 if that point lies within both segments, ends included, or −1 if not.
    ''' </summary>
    Public Function GetIntersection(ByVal x1 As Double, ByVal y1 As Double, _
                                    ByVal x2 As Double, ByVal y2 As Double, _
                                    ByVal x3 As Double, ByVal y3 As Double, _
                                    ByVal x4 As Double, ByVal y4 As Double, _
                                    ByRef x As Double, ByRef y As Double) As Integer
        ''直線の交点を求める

        Dim A As Double
        Dim B As Double
        Dim D As Double
        Dim D1x As Double
        Dim D1y As Double
        Dim D2x As Double
        Dim D2y As Double
        Dim ur As Double
        Dim vr As Double
        Dim ret As Integer

        A = x2 - x1
        B = y2 - y1
        D2x = x4 - x3
        D2y = y4 - y3
        ' D is the cross product of the two direction vectors and is exactly 0 only for parallel
        ' directions; nearly parallel lines pass this test and give a far-off point.
        D = B * D2x - A * D2y

        ''平行な場合?

        If D = 0 Then
            GetIntersection = 0
            Exit Function
        End If

        ''比を求める
        D1x = x3 - x1
        D1y = y3 - y1
        ' ur and vr place the crossing along P1→P2 and P3→P4, each 0 at the first point and 1 at
        ' the second. Example: (0,0)-(2,2) with (0,2)-(2,0): D = 2·2 − 2·(−2) = 8, ur = (2·2 − 0)
        ' / 8 = 0.5, vr = 0.5, so the crossing is (1, 1) and the result is 1.
        ur = (D1y * D2x - D1x * D2y) / D
        vr = (D1y * A - D1x * B) / D
        ret = -1
        If ur >= 0 AndAlso ur <= 1 AndAlso vr >= 0 AndAlso vr <= 1 Then
            ret = 1
        End If
        ''交点座標を計算

        x = x1 + ur * A
        y = y1 + ur * B
        GetIntersection = ret

    End Function
    Public Function NormalizeDegree(ByVal angl As Double) As Double
        Dim buf As Double

        buf = angl

        ' The result lies in 0..360 with both ends possible, because exactly 360 fails the loop
        ' test and is returned as it is. Example: −30 becomes 330, and 725 becomes 365, then 5.
        Do While buf < 0 Or 360 < buf
            If buf < 0 Then
                buf = buf + 360
            End If

            If buf >= 360 Then
                buf = buf - 360
            End If
        Loop

        NormalizeDegree = buf
    End Function

    ''' <summary>
    ''' Tests whether angle d lies on the sweep of increasing angle from s to e, after normalising
    ''' all three; both ends count as inside.
    ''' </summary>
    Public Function isInsideAngle(ByVal s As Double, _
                                  ByVal e As Double, _
                                  ByVal d As Double) As Boolean
        Dim ret As Boolean

        ret = False

        s = NormalizeDegree(s)
        e = NormalizeDegree(e)
        d = NormalizeDegree(d)

        If s < e Then
            If s <= d And d <= e Then
                ret = True
            End If
        ElseIf d <= e Or s <= d Then
            ret = True
        End If

        isInsideAngle = ret
    End Function
    ''' <summary>
    ''' Gives the direction of (dx, dy) in degrees, 0 along +x and growing toward +y, in 0..360
    ''' (Atan2 gives −180..180 and negatives are lifted, so (0, −1) becomes 270); a zero vector
    ''' returns 0.
    ''' </summary>
    Public Function SubKakudoD(ByVal dx As Double, ByVal dy As Double) As Double
        Dim dRad As Double

        If dx = 0 And dy = 0 Then
            SubKakudoD = 0
            Exit Function
        End If

        dRad = Math.Atan2(dy, dx) * 180 / Math.PI

        SubKakudoD = NormalizeDegree(dRad)
        Exit Function
    End Function
    Public Function CheckLineSide(ByVal x0 As Double, _
                          ByVal y0 As Double, _
                          ByVal x1 As Double, _
                          ByVal y1 As Double, _
                          ByVal x2 As Double, _
                          ByVal y2 As Double) As Boolean
        Dim d As Double
        Dim ret As Boolean
        Dim dir As Double
        Dim dVal As Double
        Dim d0 As Double

        ' d is twice the signed area of the triangle P1, P2, P0, positive when P0 lies to the left
        ' of P1→P2 with y up. Collinear points, including points on the line, return False, the
        ' same result as the right side.
        d = x1 * (y2 - y0) + x2 * (y0 - y1) + x0 * (y1 - y2)
        If d = 0 Then
            CheckLineSide = False
            Exit Function
        End If

        dir = SubKakudoD(x2 - x1, y2 - y1)
        d0 = dir + 180
        d0 = NormalizeDegree(d0)

        dVal = SubKakudoD(x0 - x1, y0 - y1)

        ' The side is decided by angles: True when P0's direction from P1 falls in the half-turn
        ' from the line's direction to its reverse. Example: line (0,0)-(1,0) and point (0, 1):
        ' dir 0, d0 180, dVal 90, so True; point (0, −1) gives dVal 270, so False.
        If isInsideAngle(dir, d0, dVal) Then
            ret = True
        Else
            ret = False
        End If

        CheckLineSide = ret

    End Function
    Public Function GetLength(ByVal x As Double, ByVal y As Double) As Double
        Dim ptr As Double
        Dim d As Double

        d = x * x + y * y
        ptr = Math.Sqrt(d)
        GetLength = ptr

    End Function
    ''' <summary>
    ''' Gives the direction of (dx, dy) in radians: the first-quadrant angle Atan(|dy|/|dx|), or π/2
    ''' when dx is 0, is moved into its quadrant by the sign tests below. Example: (−1, −1) gives
    ''' π/4, then π + π/4 = 5π/4. A zero vector yields π/2, whereas SubKakudoD gives 0 for it.
    ''' </summary>
    Public Function makeAngle(ByVal dx As Double, ByVal dy As Double) As Double
        Dim ret As Double

        '       tanθ=dy/dx
        '       θ=atan(dy/dx)
        If dx = 0 Then
            ret = PI / 2
        Else
            ret = Atan(Abs(dy) / Abs(dx))
        End If

        If dx >= 0 And dy >= 0 Then
            '0～90

            ret = ret

        End If
        If dx < 0 And dy >= 0 Then
            ret = PI - ret
        End If
        If dx < 0 And dy < 0 Then
            ret = PI + ret
        End If
        If dx >= 0 And dy < 0 Then

            ret = 2 * PI - ret

        End If

        makeAngle = ret
    End Function
    ''' <summary>
    ''' Cuts segment P1P2 with the infinite line through (bx1, by1) and (bx2, by2): one endpoint is
    ''' replaced by the crossing, and bDir, compared with CheckLineSide sides, decides which one.
    ''' Returns GetIntersection's code; on 0 nothing changes, while −1 still cuts and may move an
    ''' end outward along the segment's line.
    ''' </summary>
    Public Function calcLineCutCoord(ByVal bDir As Boolean, _
                                     ByVal bx1 As Double, ByVal by1 As Double, ByVal bx2 As Double, ByVal by2 As Double, _
                                     ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double) As Integer
        Dim bside1 As Boolean
        Dim bside2 As Boolean
        Dim ret As Integer
        Dim px As Double
        Dim py As Double
        Dim fig As Integer
        ret = GetIntersection(bx1, by1, bx2, by2, _
                              x1, y1, _
                              x2, y2, px, py)
        calcLineCutCoord = ret
        If ret = 0 Then
            Exit Function
        End If

        ' True means left of bx1→bx2; an endpoint lying on the cutting line counts as False.
        bside1 = CheckLineSide(x1, y1, bx1, by1, bx2, by2)
        bside2 = CheckLineSide(x2, y2, bx1, by1, bx2, by2)

        ' When both ends are on one side, the end nearer the crossing decides. Example: cutter
        ' (0,0)-(0,1), segment (1,0)-(3,0), crossing (0,0), both ends False; with bDir False, P2
        ' becomes (0,0) and the segment is (1,0)-(0,0), otherwise P1 is replaced and it is
        ' (0,0)-(3,0).
        If bside1 = bside2 Then
            '同じ側の場合
            If GetLength(px - x1, py - y1) < GetLength(px - x2, py - y2) Then
                ''達点の１点目の側、２点目を置き換える
                If bDir = bside1 Then
                    fig = 2
                Else
                    fig = 1
                End If
            Else
                ''遠点の２点目の側、１点目を置き換える
                If bDir = bside1 Then
                    fig = 1
                Else
                    fig = 2
                End If
            End If
        Else
            ''反対側の場合
            If bDir = bside1 Then
                ' Ends on opposite sides: the end on the bDir side is replaced, so the part on the
                ' other side remains.
                fig = 1
            Else
                fig = 2
            End If
        End If
        If fig = 1 Then
            x1 = px
            y1 = py
        Else
            x2 = px
            y2 = py
        End If

    End Function
    Public Sub swapline(ByRef sx1 As Double, _
                            ByRef sy1 As Double, _
                            ByRef sx2 As Double, _
                            ByRef sy2 As Double)

        Dim x As Double
        Dim y As Double

        x = sx1
        y = sy1
        sx1 = sx2
        sy1 = sy2
        sx2 = x
        sy2 = y

    End Sub
    ''点が同じか？
    ''
    Public Function isSamePoint(ByVal dx1 As Double, ByVal dy1 As Double, _
                            ByVal dx2 As Double, ByVal dy2 As Double) As Boolean
        isSamePoint = False

        ' Compares exactly, with no tolerance; on a match it also sounds the system beep before
        ' returning True.
        If dx1 = dx2 And dy1 = dy2 Then
            Beep()
            isSamePoint = True
            Exit Function
        End If
    End Function

    '' 外積演算
    ''
    Public Function outerProduct(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, _
                                 ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double) As Double
        Dim ox As Double
        Dim oy As Double
        Dim oz As Double
        Dim ret As Double

        ox = y1 * z2 - z1 * y2
        oy = z1 * x2 - x1 * z2
        oz = x1 * y2 - y1 * x2

        ' Returns only the z component, x1·y2 − y1·x2, so z1 and z2 do not affect the result; it
        ' is positive when (x2, y2) is counter-clockwise from (x1, y1), e.g. (1,0) and (0,1) give
        ' 1.
        ret = oz
        outerProduct = ret

    End Function
    ''  ２つの点からの角度から交点を求める
    ''
    Public Function GetIntersectionAngle(ByVal x1 As Double, ByVal y1 As Double, ByVal a1 As Double, _
                         ByVal x2 As Double, ByVal y2 As Double, ByVal a2 As Double, _
                         ByRef cx As Double, ByRef cy As Double) As Boolean

        ' Each line passes through its point at the given angle in degrees. Returns False when
        ' the lines are parallel. Example: (0,0) at 45 and (2,0) at 135 meet near (1,1); the
        ' result is approximate because tan gives only about ±1.
        Dim ecode As Boolean

        ecode = False
        '
        '平行な場合

        Dim ka As Double
        Dim kb As Double

        ' A vertical line is recognised only by exactly 90 or 270; equivalent directions such as
        ' −90 or 450 go through Tan and give a huge slope instead.
        If (a1 = 90 Or a1 = 270) And (a2 = 90 Or a2 = 270) Then
            GetIntersectionAngle = False

            Exit Function
        End If
        '１と２の直線が平行でない
        'Y = ka(X-x1)+y1
        'Y = kb(X-x2)+y2
        '
        If a1 = 90 Or a1 = 270 Then
            kb = Math.Tan(a2 / 180 * PI)
            cx = x1
            cy = kb * (cx - x2) + y2
            ecode = True
            '        1が垂直直線。　cycleは新規座標。
        Else
            ka = Math.Tan((a1) / 180 * PI)
        End If

        If a2 = 90 Or a2 = 270 Then
            ka = Math.Tan((a1) / 180 * PI)
            cx = x2
            cy = ka * (cx - x1) + y1
            ecode = True
            '        2が垂直直線。　cycleは新規座標。
        Else
            kb = Math.Tan(a2 / 180 * PI)
        End If


        '        1と2が平行かを確認

        If ecode = False And ka = kb Then
            ' Equal slopes with neither line vertical mean the lines are parallel or the same, and
            ' cx, cy are left unwritten.
            GetIntersectionAngle = False
            Exit Function
            '１と２の直線が平行
        End If
        If ecode = False Then
            ' Solves ka(X − x1) + y1 = kb(X − x2) + y2 for X. Example: (0, 0) at 0 and (1, 0) at
            ' 45: ka = 0, kb ≈ 1, cx = (1·1 − 0 + 0 − 0) / (1 − 0) = 1, cy = 0.
            cx = (kb * x2 - ka * x1 + y1 - y2) / (kb - ka)
            cy = ka * (cx - x1) + y1
        End If
        ' The result from every branch is rounded to five decimals, which also absorbs the small
        ' Tan error, such as kb = 0.9999999999999999 at 45.
        cx = cGosa(cx)
        cy = cGosa(cy)
        GetIntersectionAngle = True

    End Function
    Public Function getLineLength(ByVal x1 As Double, ByVal y1 As Double, _
                                  ByVal x2 As Double, ByVal y2 As Double) As Double
        Dim sLen As Double

        sLen = Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))


        getLineLength = sLen
    End Function
    Public Sub setOrderminmax(ByRef dmin As Double, ByRef dmax As Double)
        Dim dWork As Double

        If dmin > dmax Then
            dWork = dmin
            dmin = dmax
            dmax = dWork
        End If

    End Sub

    ''交点は線の上にあるか?
    ''
    Public Function isPointOnLine(ByVal x0 As Double, ByVal y0 As Double, _
                                  ByVal x1 As Double, ByVal y1 As Double, _
                                  ByVal x2 As Double, ByVal y2 As Double) As Boolean

        ' This is a bounding-box test only, with ends included: the ends are sorted on local
        ' copies because x1..y2 are ByVal, and collinearity is not checked here; isPointOnLineEX
        ' adds that check through isPointOnLineExtension.
        setOrderminmax(x1, x2)
        setOrderminmax(y1, y2)
        isPointOnLine = False

        If x1 <= x0 And x0 <= x2 And y1 <= y0 And y0 <= y2 Then
            isPointOnLine = True
        End If

    End Function
    ''　３点は一直線の真偽
    ''
    Public Function isPointOnLineExtension(ByVal x0 As Double, ByVal y0 As Double, _
                                           ByVal x1 As Double, ByVal y1 As Double, _
                                           ByVal x2 As Double, ByVal y2 As Double) As Boolean
        Dim a As Double

        ' Uses the same signed-area expression as CheckLineSide, compared exactly with 0, so a
        ' computed point off by rounding returns False. A zero-length P1P2 makes a equal 0 for
        ' every P0.
        a = x1 * (y2 - y0) + x2 * (y0 - y1) + x0 * (y1 - y2)
        If a = 0 Then
            isPointOnLineExtension = True
        Else
            isPointOnLineExtension = False
        End If


    End Function

    Public Function isPointOnLineEX(ByVal x0 As Double, ByVal y0 As Double, _
                                    ByVal x1 As Double, ByVal y1 As Double, _
                                    ByVal x2 As Double, ByVal y2 As Double) As Integer
        Dim ic As Integer

        ' Returns 1 for a point strictly inside the segment, 0 on either end, and −1 otherwise.
        ' Example with (0,0)-(2,2): (1,1) gives 1, (2,2) gives 0, (3,3) gives −1 because it is
        ' collinear but outside, and (1,0) gives −1.
        isPointOnLineEX = -1

        ic = -1
        If isPointOnLineExtension(x0, y0, x1, y1, x2, y2) Then

            If isPointOnLine(x0, y0, x1, y1, x2, y2) Then
                If x0 = x1 And y0 = y1 Then
                    ic = 0
                ElseIf x0 = x2 And y0 = y2 Then
                    ic = 0
                Else
                    ic = 1
                End If
            Else
                ic = -1
            End If
        Else
            ic = -1
        End If

        isPointOnLineEX = ic

    End Function

    '＊          概要    ２本の線は平行か？　真ならば並行
    '＊  Arguments passed:
    '    Double x1,                 １本目の線の第１点
    '    Double y1,                 １本目の線の第１点
    '    Double x2,                 １本目の線の第２点
    '    Double y2,                 １本目の線の第２点
    '    Double x3,                 ２本目の線の第１点
    '    Double y3,                 ２本目の線の第１点
    '    Double x4,                 ２本目の線の第２点
    '    Double y4                  ２本目の線の第２点


    ''判定
    ''

    Public Function isParallel(ByVal x1 As Double, ByVal y1 As Double, _
                               ByVal x2 As Double, ByVal y2 As Double, _
                               ByVal x3 As Double, ByVal y3 As Double, _
                               ByVal x4 As Double, ByVal y4 As Double) As Boolean

        ' This is the same D that makes GetIntersection return 0: exactly zero for parallel or
        ' collinear lines, or when either line has zero length.
        If 0 = (y2 - y1) * (x4 - x3) - (y4 - y3) * (x2 - x1) Then
            isParallel = True
        Else
            isParallel = False
        End If

    End Function
    Public Sub makeParallel(ByVal x1 As Double, ByVal y1 As Double, _
                                ByVal x2 As Double, ByVal y2 As Double, _
                                ByVal dDist As Double, _
                            ByRef dx3 As Double, ByRef dy3 As Double, _
                            ByRef dx4 As Double, ByRef dy4 As Double)

        Dim ang As Double

        ' The offset follows the normal 90 degrees counter-clockwise from P1→P2, so a positive
        ' dDist moves the line to its left, the side CheckLineSide reports as True. Example:
        ' (0,0)-(10,0) with dDist 2: angle 90, result (0,2)-(10,2), with cGosa turning the cos
        ' residue into exactly 0. A zero-length line gets direction 0 and shifts along +y.
        ang = SubKakudoD(x2 - x1, y2 - y1)
        ang = NormalizeDegree(ang + 90)
        ang = ang / 180 * PI

        dx3 = x1 + dDist * Math.Cos(ang)
        dy3 = y1 + dDist * Math.Sin(ang)
        dx4 = x2 + dDist * Math.Cos(ang)
        dy4 = y2 + dDist * Math.Sin(ang)

        dx3 = cGosa(dx3)
        dy3 = cGosa(dy3)
        dx4 = cGosa(dx4)
        dy4 = cGosa(dy4)

    End Sub
    Public Sub GetMinmaxCircle(ByVal x0 As Double, ByVal y0 As Double, ByVal r As Double, ByVal takasa As Double, ByVal atumi As Double, ByRef xmin As Double, ByRef ymin As Double, ByRef zmin As Double, ByRef xmax As Double, ByRef ymax As Double, ByRef zmax As Double)

        xmax = x0 + r
        xmin = x0 - r
        ymax = y0 + r
        ymin = y0 - r
        zmin = Math.Min(takasa, takasa + atumi)
        zmax = Math.Max(takasa, takasa + atumi)

    End Sub
    Public Sub GetMinmaxLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal takasa As Double, ByVal atumi As Double, ByRef xmin As Double, ByRef ymin As Double, ByRef zmin As Double, ByRef xmax As Double, ByRef ymax As Double, ByRef zmax As Double)
        xmin = Math.Min(x1, x2)
        ymin = Math.Min(y1, y2)
        zmin = Math.Min(takasa, takasa + atumi)
        xmax = Math.Max(x1, x2)
        ymax = Math.Max(y1, y2)
        zmax = Math.Max(takasa, takasa + atumi)
    End Sub
    ''' <summary>
    ''' Intersects the circle with the infinite line through P1 and P2 and returns 0, 1 for a
    ''' tangent point in rx1, ry1, or 2 for points in rx1..ry2; outputs are written only for points
    ''' found.
    ''' </summary>
    Public Function GetInterCircleLine(ByVal x0 As Double, ByVal y0 As Double, ByVal r0 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim a As Double
        Dim hx As Double
        Dim c1 As Double
        Dim d1x As Double
        Dim d1y As Double
        Dim d2x As Double
        Dim d2y As Double
        Dim rxx As Double
        Dim ryy As Double
        Dim v As Double
        Dim w As Double
        Dim p As Double


        a = 0
        hx = 0
        c1 = 0
        d1x = 0
        d1y = 0
        d2x = 0
        d2y = 0
        rxx = 0
        ryy = 0
        v = 0
        w = 0
        p = 0


        ''円と直線の交点を求める
        ''
        ''(X-x0)^2 + (Y-y0)^2 = (r0)^2
        ''(x-x1) / (x2-x1) = (y-y1) / (y2-y1) = D
        ''(X-x0)^2 + ((y2-y1)* D + y1)^2 - r0^2 = 0
        ''A * D^2 + B * D + C
        a = x2 - x1
        hx = y2 - y1
        d2x = a * a
        d2y = hx * hx
        c1 = d2x + d2y
        ''直線の大きさは？
        If c1 = 0 Then
            GetInterCircleLine = 0
            Exit Function
        End If

        d1x = x0 - x1
        d1y = y0 - y1
        ' A point on the line is P1 + t·(a, hx); substituting it into the circle gives c1·t² −
        ' 2v·t + |d1|² − r0² = 0. rxx is the cross product of direction and d1, so rxx²/c1 is the
        ' centre's squared distance from the line, and ryy = c1·(r0² − that distance²) is the
        ' quarter discriminant.
        rxx = a * d1y - hx * d1x
        ryy = r0 * r0 * c1 - rxx * rxx

        ''解は実数でない場合、この条件にはまらない
        If ryy < 0 Then
            GetInterCircleLine = 0
            Exit Function
        End If

        ''解が一つ、
        v = a * d1x + hx * d1y
        ' Tangency needs ryy to be exactly 0; a line that is nearly tangent yields two very close
        ' points instead.
        If ryy = 0 Then
            w = v / c1
            rx1 = x1 + a * w
            ry1 = y1 + hx * w
            GetInterCircleLine = 1
            Exit Function
        End If
        ''解が二つ、
        ryy = Math.Sqrt(ryy)
        ' The roots are t = (v ∓ √ryy) / c1, with w the smaller. Example: unit circle at (0,0),
        ' line (−2,0)-(2,0): a = 4, c1 = 16, d1 = (2,0), rxx = 0, ryy = 16, v = 8, w = 0.25, p =
        ' 0.75, giving points (−1, 0) and (1, 0).
        w = (v - ryy) / c1
        p = (v + ryy) / c1

        rx1 = x1 + a * w
        ry1 = y1 + hx * w
        rx2 = x1 + a * p
        ry2 = y1 + hx * p
        GetInterCircleLine = 2
    End Function
    Public Function GetInterCircleSegment(ByVal x0 As Double, ByVal y0 As Double, ByVal r0 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer

        Dim ret As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        Dim a As Double
        Dim b As Double
        Dim d As Double

        Dim cxmin As Double
        Dim cymin As Double
        Dim czmin As Double
        Dim cxmax As Double
        Dim cymax As Double
        Dim czmax As Double
        Dim lxmin As Double
        Dim lymin As Double
        Dim lzmin As Double
        Dim lxmax As Double
        Dim lymax As Double
        Dim lzmax As Double


        i1 = 0
        i2 = 0

        a = 0
        b = 0
        d = 0
        cxmin = 0
        cymin = 0
        czmin = 0
        cxmax = 0
        cymax = 0
        czmax = 0
        lxmin = 0
        lymin = 0
        lzmin = 0
        lxmax = 0
        lymax = 0
        lzmax = 0

        a = x2 - x1
        b = y2 - y1
        If a = 0 And b = 0 Then
            GetInterCircleSegment = 0
            Exit Function
        End If
        '
        GetMinmaxCircle(x0, y0, r0, 0, 0, cxmin, cymin, czmin, cxmax, cymax, czmax)
        GetMinmaxLine(x1, y1, x2, y2, 0, 0, lxmin, lymin, lzmin, lxmax, lymax, lzmax)

        ' Rejects early when the boxes of the circle and the segment do not overlap; the zero
        ' heights make the z bounds irrelevant here.
        If cxmax < lxmin Or lxmax < cxmin Or cymax < lymin Or lymax < cymin Then
            GetInterCircleSegment = 0
            Exit Function
        End If


        i1 = GetInterCircleLine(x0, y0, r0, x1, y1, x2, y2, rx1, ry1, rx2, ry2)

        If i1 <= 0 Then
            GetInterCircleSegment = 0
            Exit Function
        End If

        ' Keeps roots whose parameter d along P1→P2 is in 0..1, measured on the axis with the
        ' larger change so the divisor is never 0. A failing first root is replaced by the second.
        ' Example: unit circle and segment (0,0)-(2,0): roots (−1,0) at d = −0.5 and (1,0) at 0.5,
        ' so (1,0) moves into rx1, ry1 and 1 is returned.
        If 1 <= i1 Then
            If Math.Abs(b) < Math.Abs(a) Then
                d = (rx1 - x1) / a
                If 0 <= d And d <= 1 Then
                    i2 = i2 + 1
                Else
                    rx1 = rx2
                    ry1 = ry2
                End If
            Else
                d = (ry1 - y1) / b
                If 0 <= d And d <= 1 Then
                    i2 = i2 + 1
                Else
                    rx1 = rx2
                    ry1 = ry2
                End If
            End If
        End If
        If 2 <= i1 Then
            If Math.Abs(b) < Math.Abs(a) Then
                d = (rx2 - x1) / a
                If 0 <= d And d <= 1 Then
                    i2 = i2 + 1
                End If
            Else
                d = (ry2 - y1) / b
                If 0 <= d And d <= 1 Then
                    i2 = i2 + 1
                End If
            End If

        End If

        If i2 = 0 Then
            ret = i2
        Else
            ret = i2
        End If
        GetInterCircleSegment = ret
    End Function

    ''
    Public Function OnArcCheck(ByVal s As Double, _
                               ByVal e As Double, _
                               ByVal d As Double) As Boolean
        Dim ret As Boolean

        ''start,end,angle座標の正規化
        ''   0 <= 座標 <= 360
        ret = False

        s = NormalizeDegree(s)
        e = NormalizeDegree(e)
        d = NormalizeDegree(d)

        ' Applies the same rule as isInsideAngle: the arc runs upward from s to e, wrapping past
        ' 360 when s > e, with ends included, and s = e passes every angle.
        If s < e Then
            ''開始座標と終了座標の角度が小さい場合
            If s <= d And d <= e Then
                ret = True
            End If
        Else
            ''開始座標と終了座標の角度が大きい場合
            If d <= e Or s <= d Then
                ret = True
            End If
        End If

        OnArcCheck = ret
    End Function

    ''
    Public Function GetInterArcLine(ByVal x0 As Double, ByVal y0 As Double, _
                                        ByVal r As Double, ByVal s As Double, _
                                        ByVal e As Double, _
                                        ByVal x1 As Double, ByVal y1 As Double, _
                                        ByVal x2 As Double, ByVal y2 As Double, _
                                        ByRef rx1 As Double, ByRef ry1 As Double, _
                                        ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim rc0 As Integer
        Dim stf As Double
        Dim enf As Double
        Dim fi1 As Double
        Dim ret As Integer

        fi1 = 0

        ' Full-line crossings are kept only if their angle about the centre lies on the arc s..e;
        ' when only the second qualifies, it is copied into rx1, ry1.
        rc0 = GetInterCircleLine(x0, y0, r, x1, y1, x2, y2, rx1, ry1, rx2, ry2)
        If rc0 = 0 Then
            ret = 0
        ElseIf rc0 = 1 Then
            fi1 = SubKakudoD(rx1 - x0, ry1 - y0)

            If OnArcCheck(s, e, fi1) Then
                ret = 1
            Else
                ret = 0
            End If
        ElseIf rc0 = 2 Then
            fi1 = SubKakudoD(rx1 - x0, ry1 - y0)
            stf = OnArcCheck(s, e, fi1)

            fi1 = SubKakudoD(rx2 - x0, ry2 - y0)
            enf = OnArcCheck(s, e, fi1)

            ' If neither crossing lies on the arc, no branch sets ret, which keeps its default 0.
            If stf And enf Then
                ret = 2
            ElseIf stf Then
                ret = 1
            ElseIf enf Then
                rx1 = rx2
                ry1 = ry2
                ret = 1
            End If

        End If
        GetInterArcLine = ret

    End Function
    Public Function GetInterArcSegment(ByVal x0 As Double, ByVal y0 As Double, _
                                        ByVal r As Double, ByVal s As Double, _
                                        ByVal e As Double, _
                                        ByVal x1 As Double, ByVal y1 As Double, _
                                        ByVal x2 As Double, ByVal y2 As Double, _
                                        ByRef rx1 As Double, ByRef ry1 As Double, _
                                        ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim rc0 As Integer
        Dim stf As Double
        Dim enf As Double
        Dim fi1 As Double
        Dim ret As Integer

        fi1 = 0

        ' Filters the same way as GetInterArcLine, but the candidates come from
        ' GetInterCircleSegment and so already lie on the segment, with a single survivor in rx1,
        ' ry1.
        rc0 = GetInterCircleSegment(x0, y0, r, x1, y1, x2, y2, rx1, ry1, rx2, ry2)
        If rc0 = 0 Then
            GetInterArcSegment = 0
            Exit Function
        End If

        If rc0 = 1 Then
            fi1 = SubKakudoD(rx1 - x0, ry1 - y0)

            If OnArcCheck(s, e, fi1) Then
                GetInterArcSegment = 1
                Exit Function
            Else
                GetInterArcSegment = 0
                Exit Function
            End If
        ElseIf rc0 = 2 Then
            fi1 = SubKakudoD(rx1 - x0, ry1 - y0)
            stf = OnArcCheck(s, e, fi1)

            fi1 = SubKakudoD(rx2 - x0, ry2 - y0)
            enf = OnArcCheck(s, e, fi1)

            If stf And enf Then
                GetInterArcSegment = 2
                Exit Function
            ElseIf stf Then
                GetInterArcSegment = 1
                Exit Function
            ElseIf enf Then
                rx1 = rx2
                ry1 = ry2
                GetInterArcSegment = 1
                Exit Function
            Else
                GetInterArcSegment = 0
                Exit Function
            End If

        End If
        GetInterArcSegment = ret
    End Function

    ''' <summary>
    ''' Intersects two arcs, each given by centre, radius, and start and end angles in degrees: the
    ''' full-circle crossings come first, and a crossing is kept only when its angle from each
    ''' centre lies on that circle's arc. Returns the number kept, with a single survivor in rx1,
    ''' ry1.
    ''' </summary>
    Public Function GetInterArcArc(ByVal x1 As Double, ByVal y1 As Double, _
                                   ByVal r1 As Double, ByVal s1 As Double, _
                                   ByVal e1 As Double, _
                                   ByVal x2 As Double, ByVal y2 As Double, _
                                   ByVal r2 As Double, ByVal s2 As Double, _
                                   ByVal e2 As Double, _
                                   ByRef rx1 As Double, ByRef ry1 As Double, _
                                   ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim rc0 As Integer
        Dim stf As Double
        Dim enf As Double
        Dim fi1 As Double
        Dim ret As Integer


        fi1 = 0

        rc0 = GetInterCircleCircle(x1, y1, r1, x2, y2, r2, rx1, ry1, rx2, ry2)
        If rc0 = 0 Then
            GetInterArcArc = 0
            Exit Function
        End If

        '交点が１つの場合
        If rc0 = 1 Then
            '円１による判定
            fi1 = SubKakudoD(rx1 - x1, ry1 - y1)
            stf = OnArcCheck(s1, e1, fi1)
            '円２による判定
            fi1 = SubKakudoD(rx1 - x2, ry1 - y2)
            enf = OnArcCheck(s2, e2, fi1)

            If stf And enf Then
                GetInterArcArc = 1
                Exit Function

            Else
                GetInterArcArc = 0
                Exit Function

            End If
        End If

        '交点が２つの場合
        If rc0 = 2 Then
            ' Example: unit circles at (0,0) and (1,0) cross at (0.5, 0.866) and then (0.5,
            ' −0.866). With arc 1 from 270 to 360 and arc 2 from 180 to 270, the first point (60
            ' about centre 1) fails, and the second (300 and 240) passes, is moved into rx1, ry1,
            ' and 1 is returned.
            ret = 0
            '１つめの円弧に対する計算
            fi1 = SubKakudoD(rx1 - x1, ry1 - y1)
            stf = OnArcCheck(s1, e1, fi1)
            '２つめの円弧に対する計算
            fi1 = SubKakudoD(rx1 - x2, ry1 - y2)
            enf = OnArcCheck(s2, e2, fi1)

            If stf And enf Then
                ret = ret + 1
            End If
            '１つめの円弧に対する計算
            fi1 = SubKakudoD(rx2 - x1, ry2 - y1)
            stf = OnArcCheck(s1, e1, fi1)
            '２つめの円弧に対する計算
            fi1 = SubKakudoD(rx2 - x2, ry2 - y2)
            enf = OnArcCheck(s2, e2, fi1)

            If stf And enf Then
                If ret = 0 Then
                    rx1 = rx2
                    ry1 = ry2
                End If
                ret = ret + 1
            End If
            GetInterArcArc = ret
            Exit Function
        End If
        GetInterArcArc = 0
    End Function


    ''' <summary>
    ''' Works like GetInterArcArc, but the first shape is a full circle, so only the angle about the
    ''' second centre is checked against s2..e2.
    ''' </summary>
    Public Function GetInterCircleArc(ByVal x1 As Double, ByVal y1 As Double, _
                                      ByVal r1 As Double, _
                                      ByVal x2 As Double, ByVal y2 As Double, _
                                      ByVal r2 As Double, ByVal s2 As Double, _
                                      ByVal e2 As Double, _
                                      ByRef rx1 As Double, ByRef ry1 As Double, _
                                      ByRef rx2 As Double, ByRef ry2 As Double) As Integer

        Dim ret As Integer
        Dim d As Double
        Dim rc As Integer
        d = 0
        ret = 0

        rc = GetInterCircleCircle(x1, y1, r1, x2, y2, r2, rx1, ry1, rx2, ry2)

        If rc = 0 Then
            GetInterCircleArc = 0
            Exit Function
        End If

        If rc = 1 Then
            d = SubKakudoD(rx1 - x2, ry1 - y2)

            If OnArcCheck(s2, e2, d) Then
                GetInterCircleArc = 1
                Exit Function
            Else
                GetInterCircleArc = 0
                Exit Function
            End If
        End If

        If rc = 2 Then
            ret = 0
            d = SubKakudoD(rx1 - x2, ry1 - y2)
            If OnArcCheck(s2, e2, d) Then
                ret = ret + 1
            End If
            d = SubKakudoD(rx2 - x2, ry2 - y2)
            If OnArcCheck(s2, e2, d) Then
                If ret = 0 Then
                    rx1 = rx2
                    ry1 = ry2
                End If
                ret = ret + 1
            End If
            GetInterCircleArc = ret
            Exit Function
        End If
        GetInterCircleArc = 0
    End Function


    Public Function GetInterCircleCircle(ByVal x1 As Double, ByVal y1 As Double, ByVal r1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal r2 As Double, ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim d As Double
        Dim e As Double
        Dim rr0 As Double
        Dim rr1 As Double
        Dim x As Double
        Dim y As Double
        Dim c As Double
        Dim a As Double
        Dim b As Double
        Dim q As Double
        Dim ox As Double
        Dim oy As Double
        '
        d = 0
        e = 0
        rr0 = 0
        rr1 = 0
        x = 0
        y = 0
        c = 0
        a = 0
        b = 0
        q = 0
        ox = 0
        oy = 0


        ''二つの円の交点を求める
        ''中心が一緒
        If x1 = x2 And y1 = y2 Then
            ' Concentric circles, identical ones included, return 0 before the division by the
            ' centre distance below.
            GetInterCircleCircle = 0
            Exit Function
        End If

        rr0 = r1 * r1
        rr1 = r2 * r2
        d = x2 - x1
        e = y2 - y1

        ''２円の中心の距離の二乗
        x = d * d + e * e
        ''半径の二乗の差
        c = rr1 - rr0
        ''半径の二乗の和
        q = rr0 + rr1
        ' y equals 4·x·h², where h is half the common chord: it is negative when the circles are
        ' apart or one lies inside the other, and 0 when they touch.
        y = 2 * q * x - x * x - c * c

        ''解は複素数
        If y < 0 Then
            GetInterCircleCircle = 0
            Exit Function
        End If

        ' b is the fraction of the way from centre 1 to centre 2 at which the common chord meets
        ' the line of centres, 0.5 − (r2² − r1²)/(2x); (ox, oy) is that point and also the lone
        ' point of contact.
        a = 0.5 / x
        b = 0.5 - c * a
        ox = d * b + x1
        oy = e * b + y1
        ''交点
        ''解は１点
        If y = 0 Then
            rx1 = ox
            ry1 = oy
            GetInterCircleCircle = 1
            Exit Function
        End If

        ''交点
        ''解は２点
        y = a * Math.Sqrt(y)
        ' a·√y is h divided by the centre distance, so (−e, d) scaled by it has length h, and rx1
        ' lies to the left of centre 1→centre 2. Example: unit circles at (0,0) and (1,0): x = 1,
        ' c = 0, y = 3, ox = 0.5, scale ≈ 0.866, giving (0.5, 0.866) and (0.5, −0.866).
        d = d * y
        e = e * y
        rx1 = ox - e
        ry1 = oy + d
        rx2 = ox + e
        ry2 = oy - d
        GetInterCircleCircle = 2

    End Function
    Public Sub rotate(ByVal dAng As Double, ByVal xin As Double, ByVal yin As Double, ByRef xout As Double, ByRef yout As Double)

        ' Rotates (xin, yin) about the origin by dAng degrees, counter-clockwise with y up; no
        ' rounding is applied, so rotating (1, 0) by 90 gives about (6.1e-17, 1).
        xout = xin * cosD(dAng) - yin * sinD(dAng)
        yout = xin * sinD(dAng) + yin * cosD(dAng)

    End Sub


End Class
