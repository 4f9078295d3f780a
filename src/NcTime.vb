Imports System.IO

''' <summary>
''' NC データの加工時間
''' </summary>
Module NcTime
    Public Pmd(3) As Double                                  ' 開始位置 X, Y, Z（呼び出し側が Pmd(3) = RapidZ）
    Public FastX, FastY, FastZ As Double                     ' 早送り速度 mm/min
    Public G00Hosei, G01Hosei As Double                      ' 早送り・切削時間の補正係数
    Public G00Len, G00Time, G01Len, G01Time As Double        ' 早送り・切削の距離 (mm) と時間 (分)

    ''' <summary>
    ''' NC ファイルの早送り・切削の距離と時間を求める。戻り値 0 = 完了、1 = エラー
    ''' </summary>
    Public Function GetNcTime(ByVal path As String) As Integer
        ' Totals restart at zero on each call. After an error they keep what was added before it.
        G00Len = 0 : G00Time = 0 : G01Len = 0 : G01Time = 0
        Try
            ' NcStart clears the feed, so a cutting move before any F word returns 1.
            NcStart(Pmd(1), Pmd(2), Pmd(3))
            For Each s As String In File.ReadAllLines(path)
                If Not NcStep(s) Then Return 1
                If Not NcMove Then Continue For
                Dim dx As Double = NcPos(1) - NcOld(1), dy As Double = NcPos(2) - NcOld(2), dz As Double = NcPos(3) - NcOld(3)
                Dim L As Double = Math.Sqrt(dx * dx + dy * dy + dz * dz)
                If NcMode = 0 Then
                    Dim t As Double = 0
                    Dim d() As Double = {dx, dy, dz}, rate() As Double = {FastX, FastY, FastZ}
                    For k As Integer = 0 To 2
                        If d(k) <> 0 Then
                            If rate(k) <= 0 Then Return 1
                            ' The axes move at their own rates at once, so the move takes as long
                            ' as its slowest axis: dx 100 at 10000 and dz −50 at 5000 both take
                            ' 0.01 min.
                            t = Math.Max(t, Math.Abs(d(k)) / rate(k))
                        End If
                    Next
                    ' Length counts all three axes, even though time uses only the slowest one.
                    G00Len += L
                    G00Time += t * G00Hosei
                Else
                    If NcF <= 0 Then Return 1
                    If NcMode > 1 Then
                        If Not NcIJ Then Return 1
                        Dim cx As Double = NcOld(1) + NcI, cy As Double = NcOld(2) + NcJ
                        Dim sw As Double = ArcSweep(Math.Atan2(NcOld(2) - cy, NcOld(1) - cx), Math.Atan2(NcPos(2) - cy, NcPos(1) - cx), NcMode)
                        ' Arc length is radius × |sweep|, combined with Z travel as a helix:
                        ' radius 10, a quarter turn and dz 0 give about 15.708 mm.
                        Dim arc As Double = Math.Sqrt(NcI * NcI + NcJ * NcJ) * Math.Abs(sw)
                        L = Math.Sqrt(arc * arc + dz * dz)
                    End If
                    G01Len += L
                    ' F is in mm/min, so time comes out in minutes: 2700 mm at F300 gives 9.
                    G01Time += L / NcF * G01Hosei
                End If
            Next
        Catch ex As Exception
            Return 1
        End Try
        Return 0
    End Function
End Module
