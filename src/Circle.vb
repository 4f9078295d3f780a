' Models a circle as a center point and radius, and computes where two circles meet. Intsect puts
' the smaller circle first, checks for tangency within a fixed tolerance, rejects separated or
' nested pairs, and otherwise places both points symmetrically about the center line. Callers
' should read its count before using p1 and p2.
Option Strict Off
Option Explicit On 
Public Class Circle

    Private Cpnt As Pnt
    Private Rad As Double

    '===============================================
    ' コンストラクタ

    Public Sub New()
        MyBase.New()
        Cpnt = New Pnt(0, 0)
        Rad = 1
    End Sub

    Public Sub New(ByVal Cp As Pnt, ByVal radius As Double)
        MyBase.New()
        Cpnt = Cp
        Rad = radius
    End Sub

    Public Sub New(ByVal Cpx As Double, ByVal Cpy As Double, ByVal radius As Double)
        MyBase.New()
        Cpnt = New Pnt(Cpx, Cpy)
        Rad = radius
    End Sub

    ''' <summary>
    ''' Reads elements 1 to 3 as center X, center Y and radius, ignoring element 0, so the array
    ''' needs at least four elements.
    ''' </summary>
    Public Sub New(ByVal aa() As Double)
        MyBase.New()
        Cpnt = New Pnt(aa(1), aa(2))
        Rad = aa(3)
    End Sub

    '===============================================
    '　プロパティ
    '　円の中心座標

    Public Property Cpt() As Pnt       ' 円の中心座標

        Get
            Cpt = Cpnt
        End Get
        Set(ByVal Value As Pnt)
            Cpnt = Value
        End Set
    End Property

    '===============================================
    '　半径


    Public Property R() As Double
        Get
            R = Rad
        End Get
        Set(ByVal Value As Double)
            Rad = Value
        End Set
    End Property

    '===============================================

    Public Sub Copy(ByVal c1 As Circle)

        Cpnt = c1.Cpt
        Rad = c1.R

    End Sub

    '===============================================

    Public Sub toArray(ByVal aa() As Double)

        aa(1) = Cpnt.X
        aa(2) = Cpnt.Y
        aa(3) = Rad

    End Sub

    '===============================================
    ' 2円の交点
    '          IN         OUT
    ' 戻り値  = 0:交点なし, 1:１点で接する,2:２点で交わる
    '        p1  1つ目の交点
    '        p2  ２つ目の交点

    Public Function Intsect(ByVal Crcl2 As Circle, ByRef p1 As Pnt, ByRef p2 As Pnt) As Integer

        Dim d, rr As Double
        Dim dr, ds, s1, s2 As Double
        Dim Ce As Pnt
        ' Held As Object, so X and Y are set by late binding, which Option Strict Off permits.
        Dim s10 As Object = New Pnt
        Dim w1 As Pnt
        Dim Crcl0, Crcl1 As Circle

        Const G0 As Double = 0.00052


        Intsect = 0

        If Rad <= 0 Or Crcl2.Rad <= 0 Then          ' 半径チェック
            Exit Function
        End If

        If Rad <= Crcl2.R Then                      ' 小さい円
            Crcl0 = Me
            Crcl1 = Crcl2
        Else
            Crcl0 = Crcl2
            Crcl1 = Me
        End If

        d = Crcl0.Cpt.Leng(Crcl1.Cpt)               ' 2円の中心間隔計算
        rr = Crcl0.R + Crcl1.R
        dr = Crcl1.R - Crcl0.R

        ' Tangency is tested before the range test, so circles that nearly touch within G0 count
        ' as one point instead of being rejected.
        If Math.Abs(d - rr) <= G0 Or Math.Abs(d - dr) <= G0 Then

            w1 = Crcl1.Cpt - Crcl0.Cpt               '　2円は１点で接する
            w1 = w1.Init()
            ' When the smaller center lies inside the larger circle, the touching point is on the
            ' far side. Example: radius 1 at (0,0) and radius 3 at (2,0) give d=2 and the point
            ' (-1,0).
            If d < Crcl1.R Then
                w1 = -w1
            End If

            p1 = Crcl0.Cpt + Crcl0.R * w1
            p2 = p1

            Intsect = 1
            Exit Function
        End If

        If d > rr Or d < dr Then
            Exit Function
        End If

        ' By the law of cosines, s1 is the cosine of the angle at the smaller center, and ds is
        ' the chord's distance along the center line. Example: radii 1 and 1 at (0,0) and (1,0)
        ' give s1=0.5 and the points (0.5, ±0.866).
        s1 = Crcl0.R * Crcl0.R + d * d - Crcl1.R * Crcl1.R

        s1 /= (2 * Crcl0.R * d)
        ds = Crcl0.R * s1

        w1 = Crcl1.Cpt - Crcl0.Cpt
        w1 = w1.Init

        Ce = Crcl0.Cpt + ds * w1
        s10.X = -w1.Y
        s10.Y = w1.X

        If Math.Abs(s1) < G0 Then
            s1 = G0
        End If

        s2 = Math.Sqrt(1 - s1 * s1)
        ds = Crcl0.R * s2

        p1 = Ce + ds * s10
        p2 = Ce - ds * s10

        Intsect = 2

    End Function

End Class
