Imports System.IO

''' <summary>
''' NC データの読み取り（このプログラムが書く形式）と、描画用 File10 の作成
''' </summary>
Module NcPlot
    ' NcStep が1行読んだ結果（ncplot1 と GetNcTime が使う）
    Friend NcMode As Integer          ' 0～3 = G00～G03
    Friend NcPos(3) As Double         ' 現在位置 X, Y, Z
    Friend NcOld(3) As Double         ' 移動前の位置
    Friend NcI, NcJ As Double
    Friend NcIJ As Boolean            ' I か J があった
    Friend NcF As Double              ' 送り速度
    Friend NcMove As Boolean          ' この行で移動した

    Friend Sub NcStart(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        NcMode = 0 : NcF = 0
        NcPos(1) = x : NcPos(2) = y : NcPos(3) = z
    End Sub

    ' NC の1行を読む。% と ( ) の行は飛ばす。数はカルチャーによらず小数点「.」で読む。読めない語があれば False
    Friend Function NcStep(ByVal s As String) As Boolean
        NcMove = False : NcIJ = False : NcI = 0 : NcJ = 0
        s = Trim(s)
        ' Skipped and blank lines count as read but not moved (NcMove stays False).
        If s = "" OrElse s.StartsWith("%") OrElse s.StartsWith("(") Then Return True
        Dim nw(3) As Double
        Array.Copy(NcPos, nw, 4)
        Dim hasXYZ As Boolean = False, g92 As Boolean = False
        Dim k As Integer = 0
        Do While k < s.Length
            Dim c As Char = Char.ToUpper(s(k))
            If c = " "c Then
                k += 1
                Continue Do
            End If
            Dim j As Integer = k + 1
            ' A word is one letter followed by digits, '.', '+' or '-'. For example,
            ' "G01X10.5Y-3F200" splits into G01, X10.5, Y-3 and F200. A letter with no number
            ' fails TryParse and rejects the line.
            Do While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c OrElse s(j) = "-"c OrElse s(j) = "+"c)
                j += 1
            Loop
            Dim v As Double
            If Not Double.TryParse(s.Substring(k + 1, j - k - 1), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then Return False
            Select Case c
                Case "G"c
                    ' G0 to G3 set the modal move type, and G92 makes the line set position only.
                    ' G40, G41, G42 and G90 are accepted but change nothing.
                    Select Case v
                        Case 0, 1, 2, 3
                            NcMode = CInt(v)
                        Case 92
                            g92 = True
                        Case 40, 41, 42, 90
                        Case Else
                            Return False
                    End Select
                Case "X"c, "Y"c, "Z"c
                    ' Asc(c) − Asc("W") maps X, Y, Z to 1, 2, 3. Axes not given keep the values
                    ' copied from NcPos.
                    nw(Asc(c) - Asc("W"c)) = v
                    hasXYZ = True
                Case "I"c
                    NcI = v : NcIJ = True
                Case "J"c
                    NcJ = v : NcIJ = True
                Case "F"c
                    NcF = v
                ' S, M and D words are read and dropped; any other letter, N included, rejects the
                ' line.
                Case "S"c, "M"c, "D"c
                Case Else
                    Return False
            End Select
            k = j
        Loop
        ' A line without X, Y or Z leaves position and NcOld untouched. With G92 the new position
        ' is taken but NcMove stays False, so the line produces no record and no time.
        If hasXYZ Then
            Array.Copy(NcPos, NcOld, 4)
            Array.Copy(nw, NcPos, 4)
            NcMove = Not g92
        End If
        Return True
    End Function

    ' File10 に1件書く：コードの行と、空白で区切った数値の行
    Private Sub WriteRec(ByVal code As Integer, ByVal ParamArray v() As Double)
        ' Each record is two lines: the code, then its values joined by single spaces.
        Ssw.WriteLine(code)
        Ssw.WriteLine(String.Join(" ", Array.ConvertAll(v, Function(d) CStr(d))))
    End Sub

    ''' <summary>
    ''' NC ファイルを読んで File10 を書く。flag 1 = 荒取り(CutAR)、2 = 仕上げ(CutSR) で
    ''' File9 の図形を先に写す。flag なしは CutR。戻り値 0 = 完了、1 = エラー
    ''' </summary>
    Public Function ncplot1(ByVal path As String, Optional ByVal flag As Integer = 0) As Integer
        Dim r As Double = CutR
        If flag = 1 Then r = CutAR
        If flag = 2 Then r = CutSR
        Try
            Dim lines() As String = File.ReadAllLines(path)
            Ssw = New StreamWriter(Curdr & "\File10")
            Try
                ' With a flag, File9 is copied up to its -9999 end marker (not included) and Area1
                ' is kept, so the new moves add to earlier figures; without a flag, Area1 starts
                ' empty.
                If flag <> 0 Then
                    For Each s As String In File.ReadAllLines(Curdr & "\File9")
                        If Trim(s) = "-9999" Then Exit For
                        Ssw.WriteLine(s)
                    Next
                Else
                    Area1.clear()
                End If
                NcStart(0, 0, RapidZ)
                ' The start point enters the range here; after that, each move adds only its end
                ' point, since its start was the previous end.
                Area1.pnt(0, 0, RapidZ)
                For Each s As String In lines
                    ' An early Return 1 still runs the Finally, so File10 is closed but ends
                    ' without -9999.
                    If Not NcStep(s) Then Return 1
                    If Not NcMove Then Continue For
                    Area1.pnt(NcPos(1), NcPos(2), NcPos(3))
                    Select Case NcMode
                        Case 0
                            WriteRec(1012, NcOld(1), NcOld(2), NcOld(3), NcPos(1), NcPos(2), NcPos(3))
                        Case 1
                            WriteRec(1011, NcOld(1), NcOld(2), NcOld(3), NcPos(1), NcPos(2), NcPos(3))
                            WriteRec(1013, NcOld(1), NcOld(2), NcOld(3), NcPos(1), NcPos(2), NcPos(3))
                        Case Else
                            If Not NcIJ Then Return 1
                            ' The arc record holds centre = start + (I, J), radius = |(I, J)|,
                            ' then mode, start and end. For example, start (10, 0) with I -10 J 0
                            ' gives centre (0, 0) and radius 10.
                            WriteRec(-9988, NcOld(1) + NcI, NcOld(2) + NcJ, Math.Sqrt(NcI * NcI + NcJ * NcJ), NcMode, _
                                     NcOld(1), NcOld(2), NcOld(3), NcPos(1), NcPos(2), NcPos(3))
                    End Select
                    ' Every cutting move, arcs included, is followed by a 1014 record with its end
                    ' point and the chosen radius.
                    If NcMode > 0 Then WriteRec(1014, NcPos(1), NcPos(2), NcPos(3), r)
                Next
                Ssw.WriteLine("-9999")
            Finally
                Ssw.Close()
            End Try
        Catch ex As Exception
            Return 1
        End Try
        Return 0
    End Function
End Module
