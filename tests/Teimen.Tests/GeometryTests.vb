Public Class GeometryTests

    <Fact>
    Public Sub IntsectFindsTwoPointsOfCrossingCircles()
        ' 半径 3 と 4、中心間 5：交点は中心線から 2.4
        Dim c1 As New Circle(0, 0, 3), c2 As New Circle(5, 0, 4)
        Dim p1 As Pnt = Nothing, p2 As Pnt = Nothing
        Assert.Equal(2, c1.Intsect(c2, p1, p2))
        Assert.Equal(1.8, p1.X, 9)
        Assert.Equal(1.8, p2.X, 9)
        Assert.Equal(2.4, Math.Abs(p1.Y), 9)
        Assert.Equal(-p1.Y, p2.Y, 9)
        ' 大きい円から呼んでも同じ交点
        Assert.Equal(2, c2.Intsect(c1, p1, p2))
        Assert.Equal(1.8, p1.X, 9)
    End Sub

    <Fact>
    Public Sub IntsectTouchingAndApart()
        Dim p1 As Pnt = Nothing, p2 As Pnt = Nothing
        ' 外側で接する
        Assert.Equal(1, New Circle(0, 0, 2).Intsect(New Circle(5, 0, 3), p1, p2))
        Assert.Equal(2, p1.X, 9)
        Assert.Equal(0, p1.Y, 9)
        ' 内側で接する：接点は大きい円の中心から遠い側
        Assert.Equal(1, New Circle(2, 0, 3).Intsect(New Circle(0, 0, 5), p1, p2))
        Assert.Equal(5, p1.X, 9)
        ' 離れている、中に入っている、半径 0
        Assert.Equal(0, New Circle(0, 0, 1).Intsect(New Circle(5, 0, 1), p1, p2))
        Assert.Equal(0, New Circle(0, 0, 1).Intsect(New Circle(0.5, 0, 5), p1, p2))
        Assert.Equal(0, New Circle(0, 0, 0).Intsect(New Circle(1, 0, 1), p1, p2))
    End Sub

    <Fact>
    Public Sub Get4LineGivesTheFourEdges()
        Dim l(4) As Line
        For i As Integer = 1 To 4
            l(i) = New Line
        Next
        Call New Box(0, 1, 10, 5).Get4Line(l)
        Dim want(,) As Double = {{0, 1, 10, 1}, {10, 1, 10, 5}, {10, 5, 0, 5}, {0, 5, 0, 1}}
        For i As Integer = 1 To 4
            Assert.Equal({want(i - 1, 0), want(i - 1, 1), want(i - 1, 2), want(i - 1, 3)}, {l(i).SP.X, l(i).SP.Y, l(i).EP.X, l(i).EP.Y})
        Next
    End Sub
End Class
