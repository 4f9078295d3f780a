''' <summary>
''' 平面の点（ベクトル）
''' </summary>
Public Class Pnt
    Public X As Double
    Public Y As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal xx As Double, ByVal yy As Double)
        X = xx
        Y = yy
    End Sub

    ' 点 p までの距離
    Public Function Leng(ByVal p As Pnt) As Double
        Return Math.Sqrt((p.X - X) * (p.X - X) + (p.Y - Y) * (p.Y - Y))
    End Function

    ' 同じ向きの単位ベクトル
    Public Function Init() As Pnt
        ' A zero vector gives d = 0, and both components become NaN; for (3, 4), d = 5 and the
        ' result is (0.6, 0.8).
        Dim d As Double = Math.Sqrt(X * X + Y * Y)
        Return New Pnt(X / d, Y / d)
    End Function

    ''' <summary>
    ''' Each operator builds a new Pnt and leaves its operands unchanged, so a Pnt shared between
    ''' Line ends is not altered by arithmetic.
    ''' </summary>
    Public Shared Operator +(ByVal a As Pnt, ByVal b As Pnt) As Pnt
        Return New Pnt(a.X + b.X, a.Y + b.Y)
    End Operator

    Public Shared Operator -(ByVal a As Pnt, ByVal b As Pnt) As Pnt
        Return New Pnt(a.X - b.X, a.Y - b.Y)
    End Operator

    Public Shared Operator -(ByVal a As Pnt) As Pnt
        Return New Pnt(-a.X, -a.Y)
    End Operator

    Public Shared Operator *(ByVal k As Double, ByVal a As Pnt) As Pnt
        Return New Pnt(k * a.X, k * a.Y)
    End Operator
End Class

''' <summary>
''' 線分（始点 SP、終点 EP）
''' </summary>
Public Class Line
    Public SP As Pnt
    Public EP As Pnt
End Class

''' <summary>
''' 高さ Z を持つ点
''' </summary>
Public Class Pnt3D
    Public Pt As Pnt
    Public Z As Double
End Class

''' <summary>
''' XY 平面の長方形（製品の外形）
''' </summary>
Public Class Box
    Private Xa, Ya, Xb, Yb As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal xmin As Double, ByVal ymin As Double, ByVal xmax As Double, ByVal ymax As Double)
        Xa = xmin : Ya = ymin : Xb = xmax : Yb = ymax
    End Sub

    ' l(1)～l(4) に4辺を入れる。l(3) は l(1) と逆向き
    Public Sub Get4Line(ByVal l() As Line)
        ' l must reach index 4, with l(1) to l(4) already created; l(0) is untouched. With xmin <
        ' xmax and ymin < ymax, the edges run bottom, right, top, left (counterclockwise), each
        ' ending where the next starts.
        l(1).SP = New Pnt(Xa, Ya) : l(1).EP = New Pnt(Xb, Ya)
        l(2).SP = New Pnt(Xb, Ya) : l(2).EP = New Pnt(Xb, Yb)
        l(3).SP = New Pnt(Xb, Yb) : l(3).EP = New Pnt(Xa, Yb)
        l(4).SP = New Pnt(Xa, Yb) : l(4).EP = New Pnt(Xa, Ya)
    End Sub
End Class

''' <summary>
''' 描画範囲（3次元の最小・最大）
''' </summary>
Public Class Area3D
    Public Empty As Boolean = True
    Public MinX, MinY, MinZ, MaxX, MaxY, MaxZ As Double

    ''' <summary>
    ''' Only the flag is reset. The old minima and maxima stay but are ignored, since the next pnt
    ''' call overwrites all six.
    ''' </summary>
    Public Sub clear()
        Empty = True
    End Sub

    ' 点 (x, y, z) が入るように範囲を広げる
    Public Sub pnt(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        ' The first point sets the range to that single point; for example, pnt(1, 2, 3) then
        ' pnt(-4, 5, 0) gives X -4..1, Y 2..5 and Z 0..3.
        If Empty Then
            MinX = x : MaxX = x : MinY = y : MaxY = y : MinZ = z : MaxZ = z
            Empty = False
        Else
            MinX = Math.Min(MinX, x) : MaxX = Math.Max(MaxX, x)
            MinY = Math.Min(MinY, y) : MaxY = Math.Max(MaxY, y)
            MinZ = Math.Min(MinZ, z) : MaxZ = Math.Max(MaxZ, z)
        End If
    End Sub
End Class
