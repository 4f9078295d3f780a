Imports System.IO

''' <summary>
''' 3D ワイヤー描画の共通部分。ワールド点 (x, y, z) をビュー回転で (a, b, c) に変え、
''' 画素 (xp + a * Scal, yp - b * Scal) に描く。
''' </summary>
Module Graph3D
    ''' <summary>
    ''' grp must be set before any drawing call, and Scal, xp and yp come from setscale. The working
    ''' order is rot3dp, then MaxMinArea, then setscale, then the line and fill routines.
    ''' </summary>
    Public grp As Graphics
    Public myPen As New Pen(Color.Cyan, 1)
    Public myPenD As New Pen(Color.Yellow, 1) With {.DashStyle = Drawing2D.DashStyle.Dot}
    Public Ssr As StreamReader
    Public Ssw As StreamWriter
    Public Scal, xp, yp As Double
    ''' <summary>
    ''' AreaBox, carln, cenln and zahyokei read this range; ncplot1 grows it with every move.
    ''' </summary>
    Public Area1 As New Area3D

    ' ビュー回転行列
    Private Rot(,) As Double = {{1, 0, 0}, {0, 1, 0}, {0, 0, 1}}
    ' 回転後の a, b の範囲
    Private Amin, Amax, Bmin, Bmax As Double

    ' ビュー回転：ia(k) = 1 Z軸, 2 Y軸, 3 X軸 まわりに angL(k) 度。ia(k) = 0 で終わり
    Public Sub rot3dp(ByVal ia() As Integer, ByVal angL() As Double)
        ' Each call restarts from identity, so one list sets the whole view rather than adding to
        ' the last one.
        Rot = New Double(,) {{1, 0, 0}, {0, 1, 0}, {0, 0, 1}}
        Dim k As Integer = 1
        ' Index 0 of ia and angL is unused. The list ends at the first 0 or at the end of ia, and
        ' angL needs at least as many entries.
        Do While k <= UBound(ia) AndAlso ia(k) <> 0
            Dim t As Double = angL(k) * Math.PI / 180
            Dim c As Double = Math.Cos(t), s As Double = Math.Sin(t)
            Dim m(,) As Double
            Select Case ia(k)
                Case 1
                    m = New Double(,) {{c, -s, 0}, {s, c, 0}, {0, 0, 1}}
                Case 2
                    m = New Double(,) {{c, 0, s}, {0, 1, 0}, {-s, 0, c}}
                ' Any code other than 1 or 2 turns about X.
                Case Else
                    m = New Double(,) {{1, 0, 0}, {0, c, -s}, {0, s, c}}
            End Select
            Dim r(2, 2) As Double
            For i As Integer = 0 To 2
                For j As Integer = 0 To 2
                    ' This computes Rot = m × Rot, so each new turn applies after the earlier
                    ' ones. With ia(1) = 1, ia(2) = 0 and 90°, the world point (1, 0, 0) maps to a
                    ' = 0, b = 1, straight up on screen.
                    r(i, j) = m(i, 0) * Rot(0, j) + m(i, 1) * Rot(1, j) + m(i, 2) * Rot(2, j)
                Next
            Next
            Rot = r
            k += 1
        Loop
    End Sub

    ' ワールド点の画素位置
    Private Function ToScreen(ByVal x As Double, ByVal y As Double, ByVal z As Double) As PointF
        ' Only the first two rows are used, so depth is dropped (parallel projection). Screen y is
        ' flipped, so a larger b is drawn higher.
        Dim a As Double = Rot(0, 0) * x + Rot(0, 1) * y + Rot(0, 2) * z
        Dim b As Double = Rot(1, 0) * x + Rot(1, 1) * y + Rot(1, 2) * z
        Return New PointF(CSng(xp + a * Scal), CSng(yp - b * Scal))
    End Function

    ' 範囲の箱（点が無ければ ±50）
    Private Sub AreaBox(ByVal area As Area3D, ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, _
                        ByRef x2 As Double, ByRef y2 As Double, ByRef z2 As Double)
        ' An empty range becomes a 100 mm cube about the origin, so scale and grids still get
        ' finite bounds.
        If area.Empty Then
            x1 = -50 : y1 = -50 : z1 = -50 : x2 = 50 : y2 = 50 : z2 = 50
        Else
            x1 = area.MinX : y1 = area.MinY : z1 = area.MinZ
            x2 = area.MaxX : y2 = area.MaxY : z2 = area.MaxZ
        End If
    End Sub

    ' 範囲の箱の8隅を回転して a, b の最小・最大を求める
    Public Sub MaxMinArea(ByVal area As Area3D)
        Dim x(1), y(1), z(1) As Double
        AreaBox(area, x(0), y(0), z(0), x(1), y(1), z(1))
        ' The projection is linear, so the rotated box's extremes lie at its eight corners and
        ' these bound every point of the range. Rot must already be set.
        Amin = Double.MaxValue : Amax = Double.MinValue : Bmin = Double.MaxValue : Bmax = Double.MinValue
        For Each px As Double In x
            For Each py As Double In y
                For Each pz As Double In z
                    Dim a As Double = Rot(0, 0) * px + Rot(0, 1) * py + Rot(0, 2) * pz
                    Dim b As Double = Rot(1, 0) * px + Rot(1, 1) * py + Rot(1, 2) * pz
                    Amin = Math.Min(Amin, a) : Amax = Math.Max(Amax, a)
                    Bmin = Math.Min(Bmin, b) : Bmax = Math.Max(Bmax, b)
                Next
            Next
        Next
    End Sub

    ' 範囲が絵の ratio 倍に収まる倍率と、範囲の中心を絵の中心に置く原点
    Public Sub setscale(ByVal w As Integer, ByVal h As Integer, ByVal ratio As Double)
        Dim sa As Double = Amax - Amin, sb As Double = Bmax - Bmin
        ' A range that is flat in one screen direction is scaled from the other direction only; a
        ' single point (both extents zero) gets Scal = 1.
        If sa > 0 And sb > 0 Then
            Scal = ratio * Math.Min(w / sa, h / sb)
        ElseIf sa > 0 Then
            Scal = ratio * w / sa
        ElseIf sb > 0 Then
            Scal = ratio * h / sb
        Else
            Scal = 1
        End If
        ' For example, w = 400, h = 300, ratio 0.8, a 0..100 and b 0..50 give Scal = 0.8 × min(4,
        ' 6) = 3.2, xp = 200 − 50 × 3.2 = 40 and yp = 150 + 25 × 3.2 = 230, which puts the range
        ' centre at the picture centre.
        xp = w / 2 - (Amin + Amax) / 2 * Scal
        yp = h / 2 + (Bmin + Bmax) / 2 * Scal
    End Sub

    Private Sub Line3D(ByVal pen As Pen, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, _
                       ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double)
        grp.DrawLine(pen, ToScreen(x1, y1, z1), ToScreen(x2, y2, z2))
    End Sub

    ' カーライン：pitch ごとの格子。type 1 = XY(Z0), 2 = XZ(Y0), 3 = YZ(X0)
    Public Sub carln(ByVal type As Integer, ByVal pitch As Double, ByVal pen As Pen)
        Dim lo(2), hi(2) As Double
        AreaBox(Area1, lo(0), lo(1), lo(2), hi(0), hi(1), hi(2))
        Dim u As Integer = 0, v As Integer = 1          ' 格子の2軸 (0 = X, 1 = Y, 2 = Z)
        If type = 2 Then v = 2
        If type = 3 Then u = 1 : v = 2
        ' The bounds are pushed out to multiples of pitch: lo 3, hi 97 and pitch 10 give 0..100,
        ' with 11 lines each way. The third coordinate stays 0, so the grid lies in the plane
        ' through the origin. A pitch of 0 makes the bounds NaN, and nothing is drawn.
        Dim u1 As Double = Math.Floor(lo(u) / pitch) * pitch, u2 As Double = Math.Ceiling(hi(u) / pitch) * pitch
        Dim v1 As Double = Math.Floor(lo(v) / pitch) * pitch, v2 As Double = Math.Ceiling(hi(v) / pitch) * pitch
        Dim p(2), q(2) As Double
        Dim t As Double = u1
        ' The pitch/1000 slack keeps the last line when repeated addition leaves t slightly above
        ' u2.
        Do While t <= u2 + pitch / 1000
            p(u) = t : p(v) = v1 : q(u) = t : q(v) = v2
            Line3D(pen, p(0), p(1), p(2), q(0), q(1), q(2))
            t += pitch
        Loop
        t = v1
        Do While t <= v2 + pitch / 1000
            p(u) = u1 : p(v) = t : q(u) = u2 : q(v) = t
            Line3D(pen, p(0), p(1), p(2), q(0), q(1), q(2))
            t += pitch
        Loop
    End Sub

    ' 範囲の中心線（Z0、X方向とY方向）
    Public Sub cenln(ByVal pen As Pen)
        Dim x1, y1, z1, x2, y2, z2 As Double
        AreaBox(Area1, x1, y1, z1, x2, y2, z2)
        Line3D(pen, x1, (y1 + y2) / 2, 0, x2, (y1 + y2) / 2, 0)
        Line3D(pen, (x1 + x2) / 2, y1, 0, (x1 + x2) / 2, y2, 0)
    End Sub

    ' 座標系：原点から X, Y, Z 軸（範囲の最大幅の 1/5、10mm 以上）
    Public Sub zahyokei(ByVal pen As Pen)
        Dim x1, y1, z1, x2, y2, z2 As Double
        AreaBox(Area1, x1, y1, z1, x2, y2, z2)
        ' A 100 × 50 × 20 box gives L = 20; any box narrower than 50 in every direction gets the
        ' 10 minimum.
        Dim L As Double = Math.Max(10, Math.Max(x2 - x1, Math.Max(y2 - y1, z2 - z1)) / 5)
        Dim names() As String = {"X", "Y", "Z"}
        Using f As New Font("Arial", 9), br As New SolidBrush(pen.Color)
            For k As Integer = 0 To 2
                Dim e(2) As Double
                e(k) = L
                Line3D(pen, 0, 0, 0, e(0), e(1), e(2))
                ' The label's top-left corner sits at the axis tip. Using disposes the font and
                ' brush, while the pen belongs to the caller.
                grp.DrawString(names(k), f, br, ToScreen(e(0), e(1), e(2)))
            Next
        End Using
    End Sub

    ' p1(1..3) から p2(1..3) への線
    Public Sub GoLine(ByVal p1() As Double, ByVal p2() As Double)
        Line3D(myPen, p1(1), p1(2), p1(3), p2(1), p2(2), p2(3))
    End Sub

    ' 点線
    Public Sub GoLineD(ByVal p1() As Double, ByVal p2() As Double)
        Line3D(myPenD, p1(1), p1(2), p1(3), p2(1), p2(2), p2(3))
    End Sub

    Public Sub GoLinL(ByVal l As Line, ByVal z1 As Double, ByVal z2 As Double)
        ' z1 belongs to SP and z2 to EP, so a flat Line can be drawn as a sloping segment.
        GoLinP(l.SP, z1, l.EP, z2)
    End Sub

    Public Sub GoLinP(ByVal p1 As Pnt, ByVal z1 As Double, ByVal p2 As Pnt, ByVal z2 As Double)
        Line3D(myPen, p1.X, p1.Y, z1, p2.X, p2.Y, z2)
    End Sub

    ' pts(1..UBound) の多角形を塗る
    Public Sub FilPolygn(ByVal brush As Brush, ByVal pts() As Pnt3D)
        ' pts(0) is skipped, so sp holds UBound(pts) points.
        Dim sp(UBound(pts) - 1) As PointF
        For i As Integer = 1 To UBound(pts)
            sp(i - 1) = ToScreen(pts(i).Pt.X, pts(i).Pt.Y, pts(i).Z)
        Next
        grp.FillPolygon(brush, sp)
    End Sub

    ' 矢印：P(1..3) から P(4..6) の向きに、P(4..6) に矢頭
    Public Sub pltArr(ByVal P() As Double)
        Dim s As PointF = ToScreen(P(1), P(2), P(3)), e As PointF = ToScreen(P(4), P(5), P(6))
        Dim dx As Double = e.X - s.X, dy As Double = e.Y - s.Y
        Dim d As Double = Math.Sqrt(dx * dx + dy * dy)
        ' Below one pixel of screen length the direction is undefined, so nothing is drawn.
        If d < 1 Then Exit Sub
        dx /= d : dy /= d
        For Each sg As Integer In {1, -1}
            ' Only the two head strokes are drawn. Each is 8 pixels long, points back from the
            ' tip, and is turned about ±20° (cos 0.94, sin 0.34) from the shaft direction.
            Dim hx As Double = -8 * (dx * 0.94 - sg * dy * 0.34), hy As Double = -8 * (dy * 0.94 + sg * dx * 0.34)
            grp.DrawLine(myPen, e, New PointF(CSng(e.X + hx), CSng(e.Y + hy)))
        Next
    End Sub

    ' 円弧を折れ線で描く：中心 (cx, cy)、半径 r、角度 t1 から t2、Z は z1 から z2
    Private Sub ArcLine(ByVal cx As Double, ByVal cy As Double, ByVal r As Double, ByVal t1 As Double, ByVal t2 As Double, _
                        ByVal z1 As Double, ByVal z2 As Double)
        ' There is one segment per 5° (π/36) and never fewer than 4, so a full circle gets 72. Z
        ' moves linearly with the angle, which gives a helix when z1 ≠ z2.
        Dim n As Integer = Math.Max(4, CInt(Math.Abs(t2 - t1) / (Math.PI / 36)))
        Dim pts(n) As PointF
        For i As Integer = 0 To n
            Dim t As Double = t1 + (t2 - t1) * i / n
            pts(i) = ToScreen(cx + r * Math.Cos(t), cy + r * Math.Sin(t), z1 + (z2 - z1) * i / n)
        Next
        grp.DrawLines(myPen, pts)
    End Sub

    ' 円：中心 P(1..3)、半径 P(4)、XY 平面に平行
    Public Sub dspCir(ByVal P() As Double)
        ArcLine(P(1), P(2), P(4), 0, 2 * Math.PI, P(3), P(3))
    End Sub

    ' 円弧：中心 P(1), P(2)、半径 P(3)、P(4) 2 = 時計回り 3 = 反時計回り、始点 P(5..7)、終点 P(8..10)
    Public Sub dspArc(ByVal P() As Double)
        Dim t1 As Double = Math.Atan2(P(6) - P(2), P(5) - P(1))
        Dim t2 As Double = Math.Atan2(P(9) - P(2), P(8) - P(1))
        ' The end angle is t1 plus the signed sweep, not t2 itself, so the polyline turns the
        ' chosen way even across the ±π seam of Atan2.
        ArcLine(P(1), P(2), P(3), t1, t1 + ArcSweep(t1, t2, P(4)), P(7), P(10))
    End Sub

    ' 始点角 t1 から終点角 t2 への回転角（dir 2 = 時計回りで負、3 = 反時計回りで正）。同じ角は1周
    Public Function ArcSweep(ByVal t1 As Double, ByVal t2 As Double, ByVal dir As Double) As Double
        ' Any dir other than 2 counts as counterclockwise. For example, t1 = 0 and t2 = π/2 give
        ' π/2 for dir 3 and π/2 − 2π = −3π/2 for dir 2; equal angles (within 1e-9) give ±2π.
        Dim sw As Double = t2 - t1
        If dir = 2 Then
            Do While sw >= -0.000000001 : sw -= 2 * Math.PI : Loop
        Else
            Do While sw <= 0.000000001 : sw += 2 * Math.PI : Loop
        End If
        Return sw
    End Function

    ' b(ib + k) = a(ia + k)  (k = 0 .. n-1)
    Public Sub movf2(ByVal n As Integer, ByVal a() As Double, ByVal ia As Integer, ByVal b() As Double, ByVal ib As Integer)
        ' Elements are copied in rising k, so when a and b are the same array with ib just above
        ' ia, later reads see values already written.
        For k As Integer = 0 To n - 1
            b(ib + k) = a(ia + k)
        Next
    End Sub
End Module
