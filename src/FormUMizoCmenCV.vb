' Turns the form's inputs into three NC programs (a rough-cut check, a roughing pass and a finish
' pass) for up to eight U-shaped chamfered slots, and lets the user view, time and edit them.
' Every action first calls analysis, which validates the text boxes and fills the shared values
' (tool sizes, depths, slot flags in Umizo, centres in YValue, file paths) that btnExe_Click,
' ZukeiPlot and the display and time buttons then read. btnExe_Click must therefore run after a
' successful analysis, and the view and time buttons expect the files it wrote to exist. Form
' settings persist between runs in UMizoCmenCV.ini: FormClosing writes it and Load reads it back
' in the same line order.
Imports System.IO
Public Class FormUMizoCmenCV

#Region " Declare( 変数の定義 ) "

    ''' <summary>
    ''' Set together with FilePath2 and FilePath3 at the end of a successful analysis, and rebuilt
    ''' on their own by the edit buttons, so they always come from the current directory and
    ''' file-name boxes.
    ''' </summary>
    Dim FilePath As String                                      '荒取りファイル名
    Dim FilePath2 As String                                     '仕上げファイル名
    Dim FilePath3 As String                                     '荒取りチェックファイル
#End Region
#Region "   Subroutine( サブルーチン ) "

    '   *****************************
    '   *       分析処理            *
    '   *****************************
#End Region
#Region "分析処理をする"
    ''' <summary>
    ''' Returns True only when every check passes, and then all shared parameters and the three file
    ''' paths are set; on the first failure it shows a message in the chosen language and returns
    ''' False, leaving any values assigned so far in place.
    ''' </summary>
    Private Function analysis() As Boolean
        Try
        ' Only the tool, depth, width and height fields are required here; the slot coordinates
        ' (txtRIn, txtROut, txtLIn, txtLOut, txtY1 to txtY4) may be blank and just switch slots
        ' off below.
        If txtZrapid.Text = "" Or txtHaba.Text = "" Or txtFukasaA.Text = "" Or txtFukasaS.Text = "" Or txtCmen.Text = "" Or txtADia.Text = "" Or txtAD.Text = "" Or txtAFeed.Text = "" Or txtASpeed.Text = "" Or txtZKirikomi.Text = "" Or txtSDia.Text = "" Or txtSD.Text = "" Or txtSFeed.Text = "" Or txtSSpeed.Text = "" Or txtSKaisu.Text = "" Or txtG01Mode.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If
        ' Any non-numeric entry makes CDbl or CInt throw, which lands in the Catch at the end and
        ' reports "Input a Numeric Value" rather than a field-specific message.
        CutAD = CDbl(txtADia.Text)
        CutSD = CDbl(txtSDia.Text)
        If CutAD <= 0 Or CutSD <= 0 Then
            If English = True Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' The radii, plus the remainder, form the offset that the toolpaths in btnExe_Click
        ' subtract from the slot outline.
        CutAR = CutAD / 2
        CutSR = CutSD / 2
        ZKirikomi = CDbl(txtZKirikomi.Text)
        If ZKirikomi <= 0 Then
            If English = True Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            Return False
        End If
        ' CInt rounds a fractional entry to the nearest whole number, with halves going to the
        ' even one, so "2.5" gives 2 finishing passes.
        SKaisu = CInt(txtSKaisu.Text)
        If SKaisu <= 0 Then
            If English = True Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", , "エラー！")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        '荒取りパラメータの設定
        Nokoshi = CDbl(txtAD.Text)
        ' The remainder read just above is not range-checked; a negative value narrows the offset
        ' instead of widening it.
        FeedA = CInt(txtAFeed.Text)
        SpeedA = CInt(txtASpeed.Text)
        If FeedA <= 0 Or SpeedA <= 0 Then
            If English = True Then
                MsgBox("Roughing Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        '仕上げパラメータの設定
        Nokoshi2 = CDbl(txtSD.Text)
        FeedS = CInt(txtSFeed.Text)
        SpeedS = CInt(txtSSpeed.Text)
        If FeedS <= 0 Or SpeedS <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        '共通パラメータの設定
        RapidZ = CDbl(txtZrapid.Text)         '高速移動時のＺ軸の値
        If RapidZ <= 0 Then
            If English = True Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If
        ' Zero is allowed; the programs rapid down to this height above each cutting level and
        ' feed the rest of the way, so zero means feeding starts right at the level.
        G01Mode = CDbl(txtG01Mode.Text)               '荒取りと仕上げの切り込み待機点
        If G01Mode < 0 Then
            If English = True Then
                MsgBox("GO1 Mode Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        Cmen = CDbl(txtCmen.Text)
        Haba = CDbl(txtHaba.Text)
        ' Width and chamfer must both be positive before the width is compared with each tool.
        If Haba <= 0 Or Cmen <= 0 Then
            If English = True Then
                MsgBox("Width or Chamfer is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("Ｃ面、又は幅が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        ElseIf Haba < CutAD + Nokoshi * 2 Or Haba < CutSD + Nokoshi2 * 2 Then
            '荒取り切削幅 ＞ 工具径＋残し量 が条件
            If English = True Then
                MsgBox("Width is less than (Cutter Diameter + Remainder).", , "Error!")
            Else
                MsgBox("幅が（切削工具＋残し量）より狭くなっています。", , "エラー！")
            End If
            Return False
        End If
        Haba2 = Haba / 2                        '座標指示は半分にする
        FukasaA = CDbl(txtFukasaA.Text)
        FukasaS = CDbl(txtFukasaS.Text)
        If FukasaA <= 0 Or FukasaS <= 0 Then
            If English = True Then
                MsgBox("Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False

        ElseIf ZKirikomi > FukasaA Then
            If English = True Then
                MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が荒取り深さより大きくなっています。", , "エラー！")
            End If
            Return False
        End If

        ' Umizo(1) to Umizo(4) use the R coordinates and Umizo(5) to Umizo(8) the L ones; 1 means
        ' the slot is cut.
        Dim i As Integer
        'Ｙ座標の並びチェック
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            ' Both R boxes must be filled for slots 1 to 4 to be cut; one blank box switches off
            ' all four.
            For i = 1 To 4                              '丸溝でないとき
                Umizo(i) = 0
            Next
        Else                                '丸溝の場合
            For i = 1 To 4
                Umizo(i) = 1
            Next
            Rin = CDbl(txtRIn.Text)
            Rout = CDbl(txtROut.Text)
            ' The R inner value must be larger than the R outer value, the reverse of the L pair
            ' checked below.
            If Rin <= Rout Then
                If English = True Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        If txtLIn.Text = "" Or txtLOut.Text = "" Then
            For i = 5 To 8
                Umizo(i) = 0
            Next
        Else
            For i = 5 To 8
                Umizo(i) = 1
            Next
            Lin = CDbl(txtLIn.Text)
            Lout = CDbl(txtLOut.Text)
            ' For slots 5 to 8 the outer value must exceed the inner one.
            If Lout <= Lin Then
                If English = True Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If
        '中心座標の設定

        If txtY1.Text = "" Then                     '空欄の時は幅指定しない
            ' A blank centre switches off two slots at once, because slot i and slot 9 - i share
            ' YValue: Y1 serves slots 1 and 8, Y4 serves slots 4 and 5.
            Umizo(1) = 0
            Umizo(8) = 0
        Else
            YValue(1) = CDbl(txtY1.Text)
        End If
        If txtY2.Text = "" Then
            Umizo(2) = 0
            Umizo(7) = 0
        Else
            YValue(2) = CDbl(txtY2.Text)
        End If
        If txtY3.Text = "" Then
            Umizo(3) = 0
            Umizo(6) = 0
        Else
            YValue(3) = CDbl(txtY3.Text)
        End If
        If txtY4.Text = "" Then
            Umizo(4) = 0
            Umizo(5) = 0
        Else
            YValue(4) = CDbl(txtY4.Text)
        End If

        'Ｇ９２出力処理
        If RdoBtnYes.Checked = True Then
            ' Stored for the program headers in btnExe_Click, where 1 emits a G92 origin set and 0
            ' a plain rapid to the start.
            G92 = 1
        Else
            G92 = 0
        End If

        ' The paths are checked last, so numeric errors are reported before a missing directory or
        ' file name.
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If

        ' Paths are joined with a backslash, so txtDir must not already end with one to avoid a
        ' doubled separator.
        FilePath = txtDir.Text & "\" & txtFileAra.Text              '荒取りファイル名の設定
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text           '仕上げファイル名の設定
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text           '荒取りチェックファイルの設定
        Return True
        Catch ex As Exception
            If English = True Then
                MsgBox("Input a Numeric Value." & Chr(13) & Chr(10) & ex.Message, , "Error!")
            Else
                MsgBox("数値を入力してください。" & Chr(13) & Chr(10) & ex.Message, , "エラー！")
            End If
            Return False
        End Try
    End Function
#End Region
#Region "実行ボタンの処理"
    ''' <summary>
    ''' Writes the check, roughing and finish files in that order from the values analysis prepared,
    ''' each with the same header layout, a loop over the eight slots and an M05/M02 trailer.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim Wsw As StreamWriter                                     '書き込み用
        Dim i, j As Integer                                         'ループカウンター
        Dim j1 As Integer                                           'カウンター
        ' Scales the tool offset by 1/√2 so that the lead-in points sit on a 45° line from the
        ' slot corner.
        Dim Pai45 As Double                                         '1/√2
        Dim ZZ As Double                                            '切込み深さ
        Dim YY As Double                                            '溝中心の位置
        Dim RX As Double                                            'Ｙ幅の半分
        Dim Xout, XXout, Xin, XXin As Double
        Dim Yout, YYin, YYin2, YYout As Double
        ' Height the check file lifts to before tracing each contour; in the roughing file the
        ' same variable holds the current cutting level.
        Dim Yk As Double
        Dim CW0 As Double

        ' Saved so the Finally block can restore it; the culture is switched to invariant just
        ' before writing so Format always writes a '.' decimal point in the NC code whatever the
        ' machine's locale.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If analysis() = False Then Exit Sub

            ' One prompt covers all three files; choosing OK overwrites every one of them.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            Pai45 = 1 / Math.Sqrt(2)

            '荒取りチェック
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' Check file: the toolpath of the roughing tool traced at the lift height, so its
            ' contours can be compared against the part before cutting.
            Wsw = New StreamWriter(FilePath3)
            Wsw.WriteLine("%")
            Wsw.WriteLine("(U SLOT CHAMFER -VERTICAL ROUGHING CHECK -TOOL CENTER)")
            Wsw.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  CHAMFER " & Format(Cmen, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Wsw.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            Wsw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                ' G92 makes the current position X0 Y0 at the rapid height; otherwise the program
                ' rapids up first and then moves to X0 Y0.
                Wsw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Wsw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Wsw.WriteLine("G00X0Y0")
            End If
            Wsw.WriteLine("S" & Format(SpeedA, "0"))
            Wsw.WriteLine("F" & Format(FeedA, "0"))
            Wsw.WriteLine("M03")                                        '主軸の開始
            ' Depth is negative Z, with zero taken as the top surface.
            ZZ = -1 * FukasaA
            RX = Haba / 2                       'Ｙ幅の半分

            j1 = 0

            ' Fixed lift height of 10 at which every check contour is traced.
            Yk = 10

            ' Slots whose Umizo flag is 0 still get a numbered comment line, so the NO. labels in
            ' the output always run from 1 to 8.
            For i = 1 To 8                                  'Ｕ字溝は８ケ所ある 
                Wsw.WriteLine("(-----------" & " NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then    　　　　'Ｕ字溝を加工する
                    If i < 5 Then       'i<5 は丸溝の加工
                        ' Offsets are k = tool radius + remainder. Example with width 10, tool 6,
                        ' remainder 0.5: RX = 5 and k = 3.5, so the straight walls run at YY ± 1.5
                        ' and the start point is one tool diameter inside Rout.
                        XXout = Rout - CutAD
                        Xout = Rout - 10 - (CutAR + Nokoshi) * Pai45
                        ' Xin is the chamfer edge, Rout + Cmen, pulled back by k times the tangent
                        ' of a fixed angle so that the tool flank meets the chamfer line.
                        Xin = Rout + Cmen - (CutAR + Nokoshi) * Math.Tan(0.39269908169872414)
                        XXin = Rin - RX
                        YY = YValue(i)
                        YYin = YY + RX - CutAR - Nokoshi
                        YYin2 = YY - RX + CutAR + Nokoshi
                        Yout = YY + RX + Cmen + 10 - (CutAR + Nokoshi) * Pai45
                        YYout = YY - RX - Cmen - 10 + (CutAR + Nokoshi) * Pai45
                        ' The arc centre offset from the arc's start point YYin = YY + RX - k, so
                        ' the centre falls at YY and the radius is RX - k (1.5 in the example
                        ' above).
                        CW0 = -RX + CutAR + Nokoshi
                    Else            '直線溝の加工
                        XXout = Lout + CutAD
                        Xout = Lout + 10 + (CutAR + Nokoshi) * Pai45
                        Xin = Lout - Cmen + (CutAR + Nokoshi) * Math.Tan(0.39269908169872414)
                        XXin = Lin + RX
                        ' Straight slots mirror the round ones: signs flip and they take their
                        ' centre from YValue(9 - i), so slot 5 uses Y4 and slot 8 uses Y1.
                        YY = YValue(9 - i)
                        YYin = YY - RX + CutAR + Nokoshi
                        YYin2 = YY + RX - CutAR - Nokoshi
                        YYout = YY + RX + Cmen + 10 - (CutAR + Nokoshi) * Pai45
                        Yout = YY - RX - Cmen - 10 + (CutAR + Nokoshi) * Pai45
                        CW0 = RX - CutAR - Nokoshi
                    End If

                    ' The variables named Y are written to the X word and those named X to the Y
                    ' word, so slots run along machine Y and their centres lie on X.
                    Wsw.WriteLine("G00X" & Format(YY, "0.000") & "Y" & Format(XXout, "0.000"))

                    ' Only the first cut slot plunges to full depth, pauses on M01 and restarts
                    ' the spindle; j1 then stays 1, so later slots just rapid to the lift height.
                    If j1 = 0 Then      'ルーチン初だけ切り込む
                        Wsw.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                        Wsw.WriteLine("G01Z" & Format(ZZ, "0.000"))     '設定の深さまで切込む

                        Wsw.WriteLine("M01")
                        Wsw.WriteLine("M03")

                        Wsw.WriteLine("G01Z" & Format(Yk, "0.000"))     '引き上げる
                        j1 = 1
                    Else
                        Wsw.WriteLine("G00Z" & Format(Yk, "0.000"))     '引き上げる
                    End If

                    ' Contour order: out along the 45° lead-in, to the chamfer edge, down the
                    ' first wall, round the bottom arc, up the other wall, out the other lead-in,
                    ' and back to the start point.
                    Wsw.WriteLine("G01X" & Format(Yout, "0.000") & "Y" & Format(Xout, "0.000"))
                    Wsw.WriteLine("G01X" & Format(YYin, "0.000") & "Y" & Format(Xin, "0.000"))
                    Wsw.WriteLine("G01Y" & Format(XXin, "0.000"))
                    Wsw.WriteLine("G03X" & Format(YYin2, "0.000") & "I" & Format(CW0, "0.000"))
                    Wsw.WriteLine("G01Y" & Format(Xin, "0.000"))
                    Wsw.WriteLine("G01X" & Format(YYout, "0.000") & "Y" & Format(Xout, "0.000"))
                    Wsw.WriteLine("G01X" & Format(YY, "0.000") & "Y" & Format(XXout, "0.000"))

                    ' Retracting to the rapid height after each slot keeps the move to the next
                    ' slot's start clear of the part.
                    Wsw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If

            Next
            ' Returns to the origin, then M05 stops the spindle before M02 ends the program.
            Wsw.WriteLine("G00X0Y0")
            Wsw.WriteLine("M05")

            Wsw.WriteLine("M02")                                        '主軸の停止
            Wsw.WriteLine("%")
            Wsw.Close()

            '荒取り処理
            Wsw = New StreamWriter(FilePath)
            ' Roughing file: the same contour repeated at stepped Z levels down to the roughing
            ' depth.
            Wsw.WriteLine("%")
            Wsw.WriteLine("(U SLOT CHAMFER -VERTICAL ROUGHING -TOOL CENTER)")
            Wsw.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  CHAMFER " & Format(Cmen, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Wsw.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            Wsw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                Wsw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Wsw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Wsw.WriteLine("G00X0Y0")
            End If
            Wsw.WriteLine("S" & Format(SpeedA, "0"))
            Wsw.WriteLine("F" & Format(FeedA, "0"))
            Wsw.WriteLine("M03")                                        '主軸の開始
            ZZ = -1 * FukasaA
            RX = Haba / 2                       'Ｙ幅の半分

            For i = 1 To 8                                  'Ｕ字溝は８ケ所ある 
                Wsw.WriteLine("(-----------" & " NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then    　　　　'Ｕ字溝を加工する
                    If i < 5 Then       'i<5 は丸溝の加工
                        XXout = Rout - CutAD
                        Xout = Rout - 10 - (CutAR + Nokoshi) * Pai45
                        Xin = Rout + Cmen - (CutAR + Nokoshi) * Math.Tan(0.39269908169872414)
                        XXin = Rin - RX
                        YY = YValue(i)
                        YYin = YY + RX - CutAR - Nokoshi
                        YYin2 = YY - RX + CutAR + Nokoshi
                        Yout = YY + RX + Cmen + 10 - (CutAR + Nokoshi) * Pai45
                        YYout = YY - RX - Cmen - 10 + (CutAR + Nokoshi) * Pai45
                        CW0 = -RX + CutAR + Nokoshi
                    Else            '直線溝の加工
                        XXout = Lout + CutAD
                        Xout = Lout + 10 + (CutAR + Nokoshi) * Pai45
                        Xin = Lout - Cmen + (CutAR + Nokoshi) * Math.Tan(0.39269908169872414)
                        XXin = Lin + RX
                        YY = YValue(9 - i)
                        YYin = YY - RX + CutAR + Nokoshi
                        YYin2 = YY + RX - CutAR - Nokoshi
                        YYout = YY + RX + Cmen + 10 - (CutAR + Nokoshi) * Pai45
                        Yout = YY - RX - Cmen - 10 + (CutAR + Nokoshi) * Pai45
                        CW0 = RX - CutAR - Nokoshi
                    End If

                    '初めの位置を決める
                    Yk = -1 * ZKirikomi

                    ' Rapid to the slot start, rapid down to G01Mode above the first level, then
                    ' feed onto the level.
                    Wsw.WriteLine("G00X" & Format(YY, "0.000") & "Y" & Format(XXout, "0.000"))
                    Wsw.WriteLine("G00Z" & Format(Yk + G01Mode, "0.000"))
                    Wsw.WriteLine("G01Z" & Format(Yk, "0.000"))

                    ' Example with depth 5 and step 2: passes at -2 and -4, then the remainder of
                    ' 1 is less than the step, so the last pass is at exactly -5, after which Yk
                    ' becomes -7 and the loop ends.
                    Do
                        ' The Z word on the first move of each pass is what lowers the tool to the
                        ' new level; the other moves stay in that plane.
                        Wsw.WriteLine("G01X" & Format(Yout, "0.000") & "Y" & Format(Xout, "0.000") & "Z" & Format(Yk, "0.000"))
                        Wsw.WriteLine("G01X" & Format(YYin, "0.000") & "Y" & Format(Xin, "0.000"))
                        Wsw.WriteLine("G01Y" & Format(XXin, "0.000"))
                        Wsw.WriteLine("G03X" & Format(YYin2, "0.000") & "I" & Format(CW0, "0.000"))
                        Wsw.WriteLine("G01Y" & Format(Xin, "0.000"))
                        Wsw.WriteLine("G01X" & Format(YYout, "0.000") & "Y" & Format(Xout, "0.000"))
                        Wsw.WriteLine("G01X" & Format(YY, "0.000") & "Y" & Format(XXout, "0.000"))
                        '6月8日追加

                        If Yk - ZZ > ZKirikomi Then
                            ' More than one full step is left, so take a full step.
                            Yk = Yk - ZKirikomi
                        ElseIf Yk = ZZ Then
                            ' The pass just written was at final depth; stepping past it makes Yk
                            ' < ZZ and ends the loop. The equality holds because the branch below
                            ' assigns ZZ exactly.
                            Yk = Yk - ZKirikomi
                        Else
                            ' Less than a full step is left, so clamp to the final depth; with
                            ' depth 4 and step 2 this gives passes at -2 and -4 only.
                            Yk = ZZ
                        End If

                    Loop Until Yk < ZZ

                    ' The retract to the rapid height happens only after the deepest pass of each
                    ' slot.
                    Wsw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next
            Wsw.WriteLine("G00X0Y0")
            Wsw.WriteLine("M05")

            Wsw.WriteLine("M02")                                        '主軸の停止
            Wsw.WriteLine("%")
            Wsw.Close()


            '仕上げ処理

            Wsw = New StreamWriter(FilePath2)
            ' Finish file: a single full-depth level, traced SKaisu times with the finishing
            ' tool's offsets.
            Wsw.WriteLine("%")
            Wsw.WriteLine("(U SLOT CHAMFER -VERTICAL FINISH -TOOL CENTER)")
            Wsw.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  CHAMFER " & Format(Cmen, "0.00") & "  DEPTH " & Format(FukasaS, "0.00") & ")")
            Wsw.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            Wsw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  FINISH " & Format(SKaisu, "0") & " TIMES)")
            If G92 = 1 Then
                Wsw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Wsw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Wsw.WriteLine("G00X0Y0")
            End If
            Wsw.WriteLine("S" & Format(SpeedS, "0"))
            Wsw.WriteLine("F" & Format(FeedS, "0"))

            Wsw.WriteLine("M03")                                        '主軸の開始
            ' The finish depth is used independently of the roughing depth.
            ZZ = -1 * FukasaS
            RX = Haba / 2                       'Ｙ幅の半分

            For i = 1 To 8                                  'Ｕ字溝は８ケ所ある 
                Wsw.WriteLine("(-----------" & " NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then    　　　　'Ｕ字溝を加工する
                    If i < 5 Then       'i<5 は丸溝の加工
                        ' Same layout as the roughing geometry, but with the finishing radius and
                        ' its remainder as the offset k.
                        XXout = Rout - CutSD
                        Xout = Rout - 10 - (CutSR + Nokoshi2) * Pai45
                        Xin = Rout + Cmen - (CutSR + Nokoshi2) * Math.Tan(0.39269908169872414)
                        XXin = Rin - RX

                        YY = YValue(i)
                        YYin = YY + RX - CutSR - Nokoshi2
                        YYin2 = YY - RX + CutSR + Nokoshi2
                        Yout = YY + RX + Cmen + 10 - (CutSR + Nokoshi2) * Pai45
                        YYout = YY - RX - Cmen - 10 + (CutSR + Nokoshi2) * Pai45
                        CW0 = -RX + CutSR + Nokoshi2
                    Else            '直線溝の加工
                        XXout = Lout + CutSD
                        Xout = Lout + 10 + (CutSR + Nokoshi2) * Pai45
                        Xin = Lout - Cmen + (CutSR + Nokoshi2) * Math.Tan(0.39269908169872414)
                        XXin = Lin + RX
                        YY = YValue(9 - i)
                        YYin = YY - RX + CutSR + Nokoshi2
                        YYin2 = YY + RX - CutSR - Nokoshi2
                        YYout = YY + RX + Cmen + 10 - (CutSR + Nokoshi2) * Pai45
                        Yout = YY - RX - Cmen - 10 + (CutSR + Nokoshi2) * Pai45
                        CW0 = RX - CutSR - Nokoshi2
                    End If

                    Wsw.WriteLine("G00X" & Format(YY, "0.000") & "Y" & Format(XXout, "0.000"))
                    ' Rapid to G01Mode above the finish depth, then feed down to it in one move.
                    Wsw.WriteLine("G00Z" & Format(ZZ + G01Mode, "0.000"))     '高速で切込開始位置の手前に移動
                    Wsw.WriteLine("G01Z" & Format(ZZ, "0.000"))     '設定の深さまで切込む
                    ' Repeats the identical contour at the same depth SKaisu times; no offset
                    ' changes between repeats.
                    For j = 1 To SKaisu     　　'仕上げ回数の設定
                        Wsw.WriteLine("G01X" & Format(Yout, "0.000") & "Y" & Format(Xout, "0.000"))
                        Wsw.WriteLine("G01X" & Format(YYin, "0.000") & "Y" & Format(Xin, "0.000"))
                        Wsw.WriteLine("G01Y" & Format(XXin, "0.000"))
                        Wsw.WriteLine("G03X" & Format(YYin2, "0.000") & "I" & Format(CW0, "0.000"))
                        Wsw.WriteLine("G01Y" & Format(Xin, "0.000"))
                        Wsw.WriteLine("G01X" & Format(YYout, "0.000") & "Y" & Format(Xout, "0.000"))
                        Wsw.WriteLine("G01X" & Format(YY, "0.000") & "Y" & Format(XXout, "0.000"))
                    Next
                    ' The finishing tool retracts only after the last repeat.
                    Wsw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If

            Next
            Wsw.WriteLine("G00X0Y0")
            Wsw.WriteLine("M05")

            Wsw.WriteLine("M02")                                        '主軸の停止
            Wsw.WriteLine("%")
            Wsw.Close()

            ' Reached only when all three files have been written.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            ' Any file or formatting error stops the run at that point, so files later in the
            ' order are not rewritten.
            MsgBox(ex.Message)
        Finally
            ' Runs on every exit path, including the early Exit Sub ones, so the thread never
            ' stays in the invariant culture.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub
#End Region
#Region "書き込むフォルダーを選択する"

    ''' <summary>
    ''' Starts the dialog at the current directory text and changes it only when OK is chosen.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
#End Region
#Region "ｷｬﾝｾﾙする"

    ''' <summary>
    ''' Closing runs FormClosing, which saves the settings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region
#Region " フォームが閉じる "

    ''' <summary>
    ''' Writes the 29 settings in a fixed order that Load reads back line by line; adding or moving
    ''' a field means changing both methods together.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Wsw As StreamWriter

        Try
            ' The ini file sits in the program's startup folder, recorded in Curdr by Load.
            Wsw = New StreamWriter(Curdr & "\UMizoCmenCV.ini")
            Wsw.WriteLine(txtADia.Text)
            Wsw.WriteLine(txtAD.Text)
            Wsw.WriteLine(txtZKirikomi.Text)
            Wsw.WriteLine(txtAFeed.Text)
            Wsw.WriteLine(txtASpeed.Text)
            Wsw.WriteLine(txtSDia.Text)
            Wsw.WriteLine(txtSD.Text)
            Wsw.WriteLine(txtSKaisu.Text)
            Wsw.WriteLine(txtSFeed.Text)
            Wsw.WriteLine(txtSSpeed.Text)
            Wsw.WriteLine(txtZrapid.Text)
            Wsw.WriteLine(txtCmen.Text)
            Wsw.WriteLine(txtHaba.Text)
            Wsw.WriteLine(txtFukasaA.Text)
            Wsw.WriteLine(txtFukasaS.Text)
            Wsw.WriteLine(txtG01Mode.Text)
            Wsw.WriteLine(txtLOut.Text)
            Wsw.WriteLine(txtLIn.Text)
            Wsw.WriteLine(txtRIn.Text)
            Wsw.WriteLine(txtROut.Text)
            Wsw.WriteLine(txtY1.Text)
            Wsw.WriteLine(txtY2.Text)
            Wsw.WriteLine(txtY3.Text)
            Wsw.WriteLine(txtY4.Text)
            ' The radio button choice is stored as "1" or "0", which Load turns back into G92 with
            ' CInt.
            If RdoBtnYes.Checked = True Then
                Wsw.WriteLine("1")
            Else
                Wsw.WriteLine("0")
            End If
            Wsw.WriteLine(txtDir.Text)
            Wsw.WriteLine(txtFileAra.Text)
            Wsw.WriteLine(txtFileSiage.Text)
            Wsw.WriteLine(txtFileCheck.Text)
            Wsw.Close()
        Catch ex As Exception
            ' A write failure only shows a message; the form still closes.
            If English = True Then
                MsgBox(Curdr & "\UMizoCmenCV.ini file is can't Write." & Chr(13) & Chr(10) & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\UMizoCmenCV.iniファイルが書き込めません。" & Chr(13) & Chr(10) & ex.Message, , "エラー！")
            End If
        End Try

    End Sub
#End Region
#Region "立ち上がり処理"

    ''' <summary>
    ''' Restores the saved inputs, then relabels the controls when English is set.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Curdr = Application.StartupPath                             ' iniファイルの場所格納
        Try
            If File.Exists(Curdr & "\UMizoCmenCV.ini") = True Then
                ' Lines are read in exactly the order FormClosing wrote them.
                Using Rsw As New StreamReader(Curdr & "\UMizoCmenCV.ini")
                txtADia.Text = Rsw.ReadLine
                txtAD.Text = Rsw.ReadLine
                txtZKirikomi.Text = Rsw.ReadLine
                txtAFeed.Text = Rsw.ReadLine
                txtASpeed.Text = Rsw.ReadLine
                txtSDia.Text = Rsw.ReadLine
                txtSD.Text = Rsw.ReadLine
                txtSKaisu.Text = Rsw.ReadLine
                txtSFeed.Text = Rsw.ReadLine
                txtSSpeed.Text = Rsw.ReadLine
                txtZrapid.Text = Rsw.ReadLine
                txtCmen.Text = Rsw.ReadLine
                txtHaba.Text = Rsw.ReadLine
                txtFukasaA.Text = Rsw.ReadLine
                txtFukasaS.Text = Rsw.ReadLine
                txtG01Mode.Text = Rsw.ReadLine
                txtLOut.Text = Rsw.ReadLine
                txtLIn.Text = Rsw.ReadLine
                txtRIn.Text = Rsw.ReadLine
                txtROut.Text = Rsw.ReadLine
                txtY1.Text = Rsw.ReadLine
                txtY2.Text = Rsw.ReadLine
                txtY3.Text = Rsw.ReadLine
                txtY4.Text = Rsw.ReadLine
                ' A non-numeric line here throws, jumps to the Catch, and skips the rest of the
                ' fields and the English relabeling.
                G92 = CInt(Rsw.ReadLine)
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = Rsw.ReadLine
                txtFileAra.Text = Rsw.ReadLine
                txtFileSiage.Text = Rsw.ReadLine
                txtFileCheck.Text = Rsw.ReadLine
                Rsw.Close()
                End Using
            End If
            ' The labels are changed only in the English case; otherwise the designer's text is
            ' kept.
            If English = True Then
                Me.Text = "U SLOT (Chamfer  TOOL CENTER)  Vertical"
                Label1.Text = "U SLOT (Chamfer  TOOL CENTER) Vertical"
                Label20.Text = "ROUGHING TOOL"
                Label21.Text = "FINISH TOOL"
                Label2.Text = "Diameter:"
                Label18.Text = "Remainder:"
                Label22.Text = "Z Down:"
                Label7.Text = "Feed Rate:"
                Label14.Text = "Spindle Speed:"
                Label27.Text = "Diameter:"
                Label26.Text = "Remainder:"
                Label37.Text = "Cut Times:"
                Label36.Text = "Times"
                Label32.Text = "Feed Rate:"
                Label30.Text = "Spindle Speed:"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label42.Text = "Chamfer"
                Label9.Text = "Width"
                Label4.Text = "Roughing Depth"
                Label38.Text = "Finish Depth"
                Label19.Text = "Rapid Move Height"
                Label45.Text = "G01 Mode"
                Label44.Text = "UP"
                Label12.Text = "Rough Check:"
                Label16.Text = "Roughing File:"
                Label24.Text = "Finish File:"
                Label17.Text = "Write Folder:"
                Label25.Text = "at Z10.0 Check"
                Label6.Text = "If Data in light blue Area is blank,it's Skipped."
                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                btnDelXY.Text = "CLEAR COORDINATE"
                btnSelect.Text = "SELECT"
                BtnDispC.Text = "CHECK"
                BtnDispA.Text = "ROUGHING"
                BtnDispS.Text = "FINISH"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
            End If

        Catch ex As Exception
            ' A read failure leaves the fields filled so far and lets the form open anyway.
            If English = True Then
                MsgBox(Curdr & "\UMizoCmenCV.ini can't read." & Chr(13) & Chr(10) & ex.Message)
            Else
                MsgBox(Curdr & "\UMizoCmenCV.iniファイルが読めません。" & Chr(13) & Chr(10) & ex.Message)
            End If
        End Try

    End Sub
#End Region
#Region "全体の描画をする"
    ''' <summary>
    ''' Validates the inputs, checks that the check file exists, builds the drawing outline with
    ''' ZukeiPlot(1), then lets ncplot1 process the NC file and shows the graph form only if ncplot1
    ''' did not return 1.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim FormG As FormGraphKeyMizo

        FormG = New FormGraphKeyMizo
        '       ゼロサプレス処理等
        If analysis() = False Then Exit Sub
        '       ＮＣプログラムの存在を確認 
        If File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub

        End If
        ' Flag 1 draws the outline at the roughing depth, matching the check file's tool.
        ZukeiPlot(1)           '図形の計算
        '       ＮＣプログラムの分析処理
        If ncplot1(FilePath3, 1) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        ' The dialog is modal, and the form is disposed once it closes.
        FormG.ShowDialog()
        FormG.Dispose()
    End Sub
#End Region
#Region "荒取りの描画"
    ''' <summary>
    ''' Same flow as BtnDispC_Click, but applied to the roughing file.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim FormG As FormGraphKeyMizo
        FormG = New FormGraphKeyMizo
        '       ゼロサプレス処理等
        If analysis() = False Then Exit Sub
        '       ＮＣプログラムの存在を確認 
        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' The roughing outline uses the roughing depth, the same as the check view.
        ZukeiPlot(1)
        '       ＮＣプログラムの分析処理
        If ncplot1(FilePath, 1) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        FormG.ShowDialog()
        FormG.Dispose()
    End Sub
#End Region
#Region "仕上げの描画"
    ''' <summary>
    ''' Same flow for the finish file, using flag 2 throughout.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim FormG As FormGraphKeyMizo
        FormG = New FormGraphKeyMizo
        '       ゼロサプレス処理等
        If analysis() = False Then Exit Sub
        '       ＮＣプログラムの存在を確認 
        If File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' Flag 2 makes ZukeiPlot draw the outline at the finish depth.
        ZukeiPlot(2)           '図形の計算
        '       ＮＣプログラムの分析処理
        If ncplot1(FilePath2, 2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        FormG.ShowDialog()
        FormG.Dispose()
    End Sub
#End Region
#Region "描画処理"
    ''' <summary>
    ''' Writes the nominal slot outlines, without tool offset, to File9 for the graph form: each
    ''' enabled slot gets the same six segments at Z 0 and again at the cutting depth, and the file
    ''' ends with a -9999 record.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Dim i As Integer
        Dim XXout, Xout, Xin, XXin, Yout, YYin, YYin2, YYout, Zzk, YY, RX As Double


        ' File9 is rewritten on every call, so only the latest outline is kept.
        Ssw = New StreamWriter(Curdr & "\File9")    '描画用ファイル
        Area1.clear()
        '   *******************************
        '   *  フラグに対する処理を行う
        '   *******************************
        If flag = 1 Then                    '荒取りの時
            ' The flag only chooses the lower outline's depth; any value other than 1 uses the
            ' finish depth.
            Zzk = -FukasaA
        Else
            Zzk = -FukasaS
        End If
        '切込始まりの位置を決定する
        Area1.pnt(YValue(1) + Haba, Lout + Haba, Zzk)
        ' Together with the previous call, this passes Area1 two points offset by one width beyond
        ' the first and fourth centres and the L and R outer values.
        Area1.pnt(YValue(4) - Haba, Rout - Haba, RapidZ)
        '   ***************************************
        '   *   U字溝の座標点を求める
        '   ***************************************
        RX = Haba / 2
        ' The slot choice and the YValue(9 - i) pairing match btnExe_Click, so the outline lines
        ' up with the toolpaths.
        For i = 1 To 8               'Ｕ字溝は８ケ所ある 
            If Umizo(i) = 1 Then    　　　　'Ｕ字溝を加工する
                If i < 5 Then       'i<5 は丸溝の加工
                    ' Same layout as the toolpath points with k = 0: the walls are at YY ± RX, the
                    ' chamfer edge at Rout + Cmen, and the lead-in ends 10 beyond Rout.
                    XXout = Rout
                    Xout = Rout - 10
                    Xin = Rout + Cmen
                    XXin = Rin - RX
                    YY = YValue(i)
                    YYin = YY + RX
                    YYin2 = YY - RX
                    Yout = YYin + Cmen + 10
                    YYout = YYin2 - Cmen - 10
                Else            '直線溝の加工
                    XXout = Lout
                    Xout = Lout + 10
                    Xin = Lout - Cmen
                    XXin = Lin + RX
                    YY = YValue(9 - i)
                    YYin = YY - RX
                    YYin2 = YY + RX
                    YYout = YYin2 + Cmen + 10
                    Yout = YYin - Cmen - 10
                End If
                ' Each 1011 record is followed by one line holding a segment's start and end as x
                ' y z triples; the -9988 record carries the centre, radius, the value 3 and then
                ' the arc's end points.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Yout & " " & Xout & " " & 0 & " " & YYin & " " & Xin & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(YYin & " " & Xin & " " & 0 & " " & YYin & " " & XXin & " " & 0)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(YY & " " & XXin & " " & RX & " " & 3 _
                     & " " & YYin & " " & XXin & " " & 0 & " " & YYin2 & " " & XXin & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(YYin2 & " " & XXin & " " & 0 & " " & YYin2 & " " & Xin & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(YYin2 & " " & Xin & " " & 0 & " " & YYout & " " & Xout & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Yout & " " & XXout & " " & 0 & " " & YYout & " " & XXout & " " & 0)

                ' The second set repeats the same six segments at the cutting depth Zzk.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Yout & " " & Xout & " " & Zzk & " " & YYin & " " & Xin & " " & Zzk)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(YYin & " " & Xin & " " & Zzk & " " & YYin & " " & XXin & " " & Zzk)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(YY & " " & XXin & " " & RX & " " & 3 _
                     & " " & YYin & " " & XXin & " " & Zzk & " " & YYin2 & " " & XXin & " " & Zzk)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(YYin2 & " " & XXin & " " & Zzk & " " & YYin2 & " " & Xin & " " & Zzk)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(YYin2 & " " & Xin & " " & Zzk & " " & YYout & " " & Xout & " " & Zzk)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Yout & " " & XXout & " " & Zzk & " " & YYout & " " & XXout & " " & Zzk)

            End If
        Next
        ' Marks the end of the records written for this outline.
        Ssw.WriteLine("-9999")
        Ssw.Close()
    End Sub
#End Region
#Region "座標値をクリアーする"
    ''' <summary>
    ''' Clears only the slot coordinates, so the next analysis run treats every slot as switched off
    ''' until they are filled again.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click


        txtLOut.Text = ""
        txtLIn.Text = ""
        txtRIn.Text = ""
        txtROut.Text = ""
        txtY1.Text = ""
        txtY2.Text = ""
        txtY3.Text = ""
        txtY4.Text = ""
    End Sub
#End Region
#Region " エディタを起動する "
    ''' <summary>
    ''' Builds the check file path straight from the text boxes without calling analysis, so it
    ''' opens even when other fields are invalid.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        ' The path is wrapped in double quotes so folders with spaces reach the editor as one
        ' argument.
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus)


    End Sub
    ''' <summary>
    ''' Same as btnEditC_Click, but for the roughing file.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub
    ''' <summary>
    ''' Same as btnEditC_Click, but for the finish file.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub
#End Region
    ''' <summary>
    ''' Validates the inputs, checks that the roughing file exists, runs GetNcTime on it and shows
    ''' the result form unless GetNcTime returned 1.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FormT As FormNcTime
        FormT = New FormNcTime
        '       ゼロサプレス処理等
        If analysis() = False Then Exit Sub
        '       ＮＣプログラムの存在を確認 
        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' The rapid height goes into Pmd(3) before GetNcTime reads the file.
        Pmd(3) = RapidZ
        '       ＮＣプログラムの分析処理
        If GetNcTime(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ' The label shows only the file name, not the folder.
        FormT.LblFile.Text = txtFileAra.Text
        FormT.ShowDialog()
        FormT.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as BtnTimeA_Click, but applied to the finish file.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FormT As FormNcTime
        FormT = New FormNcTime
        '       ゼロサプレス処理等
        If analysis() = False Then Exit Sub
        '       ＮＣプログラムの存在を確認 
        If File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        '       ＮＣプログラムの分析処理
        If GetNcTime(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FormT.LblFile.Text = txtFileSiage.Text
        FormT.ShowDialog()
        FormT.Dispose()
    End Sub
End Class
