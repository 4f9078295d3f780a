Public Class NcTests

    ' このプログラムが書く形の NC：G92、G00、G41/G40 と D、J の G03、I の G03
    Private ReadOnly Prog() As String = {"%", "(TEST)", "G90G92X0Y0Z50.000", "S1000", "F300", "M03",
        "G00X10.000Y0.000", "G00Z-2.000", "G01G41X20.000Y0.000D1", "G03X30.000Y10.000J10.000",
        "G03X20.000Y20.000I-10.000", "G01G40X10.000", "G00Z50.000", "M05", "M02", "%"}

    Private Function Plot(ByVal lines() As String, Optional ByVal flag As Integer = 0) As String()
        Dim d As String = NewDir()
        File.WriteAllLines(Path.Combine(d, "a.nc"), lines)
        Assert.Equal(0, If(flag = 0, ncplot1(Path.Combine(d, "a.nc")), ncplot1(Path.Combine(d, "a.nc"), flag)))
        Return File.ReadAllLines(Path.Combine(d, "File10"))
    End Function

    <Fact>
    Public Sub Ncplot1WritesRecordsForEachMove()
        RapidZ = 50 : CutR = 5
        Assert.Equal({"1012", "0 0 50 10 0 50", "1012", "10 0 50 10 0 -2",
                      "1011", "10 0 -2 20 0 -2", "1013", "10 0 -2 20 0 -2", "1014", "20 0 -2 5",
                      "-9988", "20 10 10 3 20 0 -2 30 10 -2", "1014", "30 10 -2 5",
                      "-9988", "20 10 10 3 30 10 -2 20 20 -2", "1014", "20 20 -2 5",
                      "1011", "20 20 -2 10 20 -2", "1013", "20 20 -2 10 20 -2", "1014", "10 20 -2 5",
                      "1012", "10 20 -2 10 20 50", "-9999"}, Plot(Prog))
        ' 到達した点で範囲が広がる
        Assert.Equal({0.0, 30, -2, 50}, {Area1.MinX, Area1.MaxX, Area1.MinZ, Area1.MaxZ})
    End Sub

    <Fact>
    Public Sub Ncplot1WithFlagPutsFile9FirstAndUsesThatToolRadius()
        RapidZ = 10 : CutR = 5 : CutAR = 4 : CutSR = 3
        Dim d As String = NewDir()
        File.WriteAllLines(Path.Combine(d, "File9"), {"1011", "-60 -5 0 -20 -5 0", "-9999"})
        Area1.clear() : Area1.pnt(-60, -5, -5)
        File.WriteAllLines(Path.Combine(d, "a.nc"), {"G01X1.000F100"})
        Assert.Equal(0, ncplot1(Path.Combine(d, "a.nc"), 1))
        Dim got() As String = File.ReadAllLines(Path.Combine(d, "File10"))
        Assert.Equal({"1011", "-60 -5 0 -20 -5 0", "1011", "0 0 10 1 0 10"}, got.Take(4))
        Assert.Contains("1 0 10 4", got)
        ' ZukeiPlot が入れた範囲は残る
        Assert.Equal(-60, Area1.MinX)
        Assert.Equal(0, ncplot1(Path.Combine(d, "a.nc"), 2))
        Assert.Contains("1 0 10 3", File.ReadAllLines(Path.Combine(d, "File10")))
    End Sub

    <Fact>
    Public Sub Ncplot1ReturnsOneOnErrors()
        Dim d As String = NewDir()
        Assert.Equal(1, ncplot1(Path.Combine(d, "none.nc")))
        For Each bad As String In {"G01X1Q5", "G01XA", "G02X10Y10"}
            File.WriteAllLines(Path.Combine(d, "a.nc"), {"G90", bad})
            Assert.Equal(1, ncplot1(Path.Combine(d, "a.nc")))
        Next
    End Sub

    <Fact>
    Public Sub GetNcTimeAddsRapidAndCuttingTime()
        Dim d As String = NewDir()
        FastX = 10000 : FastY = 5000 : FastZ = 2000 : G00Hosei = 1.5 : G01Hosei = 2
        Pmd(1) = 0 : Pmd(2) = 0 : Pmd(3) = 50
        File.WriteAllLines(Path.Combine(d, "a.nc"), {"%", "(T)", "G90G00X100.000Y50.000", "G00Z0", "G01X200.000F100",
                                                     "G01Y150.000F200", "G03X150.000Y200.000I-50.000", "M02", "%"})
        Assert.Equal(0, GetNcTime(Path.Combine(d, "a.nc")))
        ' 早送り：軸ごとの時間の最大 (0.01 分、0.025 分) × 1.5
        Assert.Equal(Math.Sqrt(100 * 100 + 50 * 50) + 50, G00Len, 6)
        Assert.Equal((0.01 + 0.025) * 1.5, G00Time, 9)
        ' 切削：100/100 + 100/200 + 円弧 25π/200、× 2
        Assert.Equal(200 + 25 * Math.PI, G01Len, 6)
        Assert.Equal((1 + 0.5 + 25 * Math.PI / 200) * 2, G01Time, 9)
    End Sub

    <Fact>
    Public Sub GetNcTimeReturnsOneOnErrors()
        Dim d As String = NewDir()
        FastX = 10000 : FastY = 10000 : FastZ = 0
        Assert.Equal(1, GetNcTime(Path.Combine(d, "none.nc")))
        For Each bad As String In {"G01X10F0", "G00Z10", "G01X1Q5"}
            File.WriteAllLines(Path.Combine(d, "a.nc"), {bad})
            Assert.Equal(1, GetNcTime(Path.Combine(d, "a.nc")))
        Next
    End Sub
End Class
