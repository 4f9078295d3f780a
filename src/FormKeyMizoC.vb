' Builds three G-code NC programs for up to four rectangular slots laid along an X line and a Y
' line: a check pass, a stepped roughing pass and a multi-lap finish pass. analysis reads and
' validates every text box into shared variables, sets the key(1..4) flags that switch each slot
' on or off, and builds the three output paths. btnExe_Click, the preview handlers and the time
' handlers each call analysis first and then work only from those shared values. ZukeiPlot writes
' the slot outline file that the previews draw. The form settings are saved to KeyMizoC.ini on
' close and read back on load.
Imports System.IO

Public Class FormKeyMizoC

    ''' <summary>
    ''' Full output paths: FilePath is the roughing program, FilePath2 the finish program and
    ''' FilePath3 the check program. They are rebuilt by analysis and by the matching edit button,
    ''' and read by generation, preview and timing.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Converts and checks every input in a fixed order and stops at the first failure with a
    ''' bilingual message, returning False. Values assigned before the failing check stay in the
    ''' shared variables. It returns True only after all numbers pass and the output paths are
    ''' built. Every caller that writes, draws or times a file relies on this to refresh CutAR,
    ''' Haba2, key() and the paths first.
    ''' </summary>
    Private Function analysis() As Boolean
        Try

        ' The pair boxes txtX1..txtY4 are left out here on purpose, because an empty pair only
        ' switches that slot off.
        If txtZrapid.Text = "" Or txtHaba.Text = "" Or _
            txtFukasaA.Text = "" Or txtFukasaS.Text = "" Or txtXjiku.Text = "" Or txtYjiku.Text = "" Or _
            txtADia.Text = "" Or txtAD.Text = "" Or txtAFeed.Text = "" Or txtASpeed.Text = "" Or _
            txtZKirikomi.Text = "" Or txtSDia.Text = "" Or txtSD.Text = "" Or txtSFeed.Text = "" Or _
            txtSSpeed.Text = "" Or _
            txtSKaisu.Text = "" Or txtG01Mode.Text = "" Then

            If English Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If

        ' These are implicit String-to-number conversions done under the thread's current culture,
        ' since btnExe switches to the invariant culture only after analysis returns. Non-numeric
        ' text throws, and the Catch at the end turns that into a message and a False result.
        CutAD = txtADia.Text
        CutSD = txtSDia.Text
        If CutAD <= 0 Or CutSD <= 0 Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' The radii are used later to pull each path in from the slot walls. For example, CutAD =
        ' 6 gives CutAR = 3.
        CutAR = CutAD / 2
        CutSR = CutSD / 2

        ZKirikomi = txtZKirikomi.Text
        If ZKirikomi <= 0 Then
            If English Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            Return False
        End If

        SKaisu = txtSKaisu.Text
        If SKaisu <= 0 Then
            If English Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", , "エラー！")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        Nokoshi = txtAD.Text
        FeedA = txtAFeed.Text
        SpeedA = txtASpeed.Text
        If FeedA <= 0 Or SpeedA <= 0 Then

            If English Then
                MsgBox("Roughing Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        Nokoshi2 = txtSD.Text
        FeedS = txtSFeed.Text
        SpeedS = txtSSpeed.Text
        If FeedS <= 0 Or SpeedS <= 0 Then

            If English Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        RapidZ = txtZrapid.Text
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If
        G01Mode = txtG01Mode.Text
        If G01Mode < 0 Then
            If English Then
                MsgBox("GO1 Mode Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If

        Haba = txtHaba.Text
        If Haba <= 0 Then
            If English Then
                MsgBox("Width is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("幅が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Both tools must fit across the slot with their remainder on each side, or the offset
        ' wall paths would cross the centre line. Example: Haba = 10, CutAD = 6, Nokoshi = 2 gives
        ' 6 + 4 = 10 and passes, with both offset walls landing on the centre. CutAD = 8 gives 12
        ' and is rejected.
        If Haba < CutAD + Nokoshi * 2 Or Haba < CutSD + Nokoshi2 * 2 Then
            If English Then
                MsgBox("Width is less than (Cutter Diameter + Remainder x 2).", , "Error!")
            Else
                MsgBox("幅が（切削工具＋残し量ｘ２）より狭くなっています。", , "エラー！")
            End If

            Return False
        End If
        ' Half of Haba is the distance from the slot centre line to each wall. Generation and
        ' ZukeiPlot both use it.
        Haba2 = Haba / 2

        FukasaA = txtFukasaA.Text
        FukasaS = txtFukasaS.Text
        If FukasaA <= 0 Or FukasaS <= 0 Then

            If English Then
                MsgBox("Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Guaranteeing ZKirikomi <= FukasaA means the first roughing level, -ZKirikomi, is never
        ' below the final depth, so each roughing Do loop body runs at least once and ends at the
        ' right depth.
        If ZKirikomi > FukasaA Then
            If English Then
                MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", , "エラー！")
            End If
            Return False
        End If
        Xjiku = txtXjiku.Text
        Yjiku = txtYjiku.Text

        ' A slot is active only when both of its boxes hold text. key(n) = 1 marks slot n for
        ' generation and plotting. If one box is filled and the other is empty, that slot is
        ' quietly skipped instead of raising an error.
        If txtX1.Text = "" Or txtX2.Text = "" Then
            key(1) = 0
        Else
            key(1) = 1
            X1 = txtX1.Text
            X2 = txtX2.Text
            If X1 >= X2 Then
                If English Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        If txtX3.Text = "" Or txtX4.Text = "" Then
            key(2) = 0
        Else
            key(2) = 1
            X3 = txtX3.Text
            X4 = txtX4.Text
            If X3 >= X4 Then
                If English Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If
        ' When both X slots are active the four values must rise strictly, X1 < X2 < X3 < X4, so
        ' the slots cannot overlap. For example, X1 = 0, X2 = 20, X3 = 15 is rejected.
        If key(1) = 1 And key(2) = 1 And X2 >= X3 Then
            If English Then
                MsgBox("X Axis Value Order is incorect.", , "Error!")
            Else
                MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
            End If
            Return False
        End If

        If txtY1.Text = "" Or txtY2.Text = "" Then
            key(3) = 0
        Else
            key(3) = 1
            Y1 = txtY1.Text
            Y2 = txtY2.Text
            If Y1 >= Y2 Then
                If English Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        If txtY3.Text = "" Or txtY4.Text = "" Then
            key(4) = 0
        Else
            key(4) = 1
            Y3 = txtY3.Text
            Y4 = txtY4.Text
            If Y3 >= Y4 Then
                If English Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If
        ' The same strict ordering Y1 < Y2 < Y3 < Y4 applies when both Y slots are active.
        If key(3) = 1 And key(4) = 1 And Y2 >= Y3 Then
            If English Then
                MsgBox("Y Axis Value Order is incorect.", , "Error!")
            Else
                MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
            End If
            Return False
        End If

        ' G92 picks the program header: 1 writes a G92 that declares the current position as X0 Y0
        ' at the rapid height, and 0 writes absolute rapid moves to that height and then to X0 Y0.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If
        ' Paths are joined with a literal backslash, so txtDir should not end with one.
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the check, roughing and finish programs in that order from the values analysis just
    ''' stored. Each program has a header, one block per active slot in slot order 1 to 4, and a
    ''' footer that returns to X0 Y0 and ends the program.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim Depth As Double
        Dim Zr As Double
        Dim j As Integer
        Dim i As Integer

        ' The thread culture is saved so the Finally block can restore it. Finally also runs on
        ' the early Exit Sub paths, where it simply puts back the same value.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try

            If analysis() = False Then
                Exit Sub
            End If

            ' One prompt covers all three files: if any one exists, OK overwrites all three,
            ' because each StreamWriter below truncates its file.
            If File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", _
                                       MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", _
                                       MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            ' With the invariant culture, Format writes '.' as the decimal separator whatever the
            ' user's regional settings are, which the G-code output needs.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            Dim sw As New StreamWriter(FilePath3)   'チェックファイルの作成
            sw.WriteLine("%")
            sw.WriteLine("(KEYWAY ROUGHING CHECK -TOOL CENTER)")
            sw.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & _
                         " X-AXIS= " & Format(Xjiku, "0.00") & " Y-AXIS= " & Format(Yjiku, "0.00") & ")")
            sw.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & _
            Format(Nokoshi, "0.00") & ")")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & _
                         Format(ZKirikomi, "0.00") & ")")

            ' The same three-way header choice is repeated for the roughing and finish files, so a
            ' change here must be made in all three places.
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(SpeedA, "0"))
            sw.WriteLine("F" & Format(FeedA, "0"))
            sw.WriteLine("M03")
            ' Zr = 10.0 is the fixed height at which the check program traces every contour. j
            ' records whether a full-depth plunge has been written yet, so only the first active
            ' slot gets one.
            Depth = -FukasaA
            j = 0
            Zr = 10.0
            ' Slot 1 starts on the centre line, Y = Xjiku, at X1. The contour goes to one wall,
            ' along to the X2 end, across to the other wall and back to X1. Only the X2 end is
            ' pulled in by the tool radius plus remainder.
            If key(1) = 1 Then
                sw.WriteLine("( ----- NO.1 ----- )")
                sw.WriteLine("G00X" & Format(X1, "0.000") & "Y" & Format(Xjiku, "0.000"))
                ' For the first active slot only, the tool feeds to the full roughing depth, stops
                ' at M01 (optional stop), restarts the spindle with M03 and rises to Z10 before
                ' tracing. Later slots go straight to Z10 with a rapid move.
                If j = 0 Then
                    sw.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    sw.WriteLine("G01Z" & Format(Depth, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                    sw.WriteLine("G01Z" & Format(Zr, "0.000"))
                    j = 1
                Else
                    sw.WriteLine("G00Z" & Format(Zr, "0.000"))
                End If
                ' Example: Xjiku = 0, Haba = 10, CutAR = 3, Nokoshi = 0.5 gives wall lines at Y =
                ' -1.5 and Y = +1.5, so 3.5 mm is left between the path and each wall.
                sw.WriteLine("G01Y" & Format(Xjiku - Haba2 + CutAR + Nokoshi, "0.000"))
                sw.WriteLine("G01X" & Format(X2 - CutAR - Nokoshi, "0.000"))
                sw.WriteLine("G01Y" & Format(Xjiku + Haba2 - CutAR - Nokoshi, "0.000"))
                sw.WriteLine("G01X" & Format(X1, "0.000"))
                sw.WriteLine("G01Y" & Format(Xjiku, "0.000"))
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Slot 2 mirrors slot 1. It starts at X4, goes round the other way, and is closed at
            ' the X3 end, which is pushed out by CutAR + Nokoshi.
            If key(2) = 1 Then
                sw.WriteLine("( ----- NO.2 ----- )")
                sw.WriteLine("G00X" & Format(X4, "0.000") & "Y" & Format(Xjiku, "0.000"))
                If j = 0 Then
                    sw.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    sw.WriteLine("G01Z" & Format(Depth, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                    sw.WriteLine("G01Z" & Format(Zr, "0.000"))
                    j = 1
                Else
                    sw.WriteLine("G00Z" & Format(Zr, "0.000"))
                End If
                sw.WriteLine("G01Y" & Format(Xjiku + Haba2 - CutAR - Nokoshi, "0.000"))
                sw.WriteLine("G01X" & Format(X3 + CutAR + Nokoshi, "0.000"))
                sw.WriteLine("G01Y" & Format(Xjiku - Haba2 + CutAR + Nokoshi, "0.000"))
                sw.WriteLine("G01X" & Format(X4, "0.000"))
                sw.WriteLine("G01Y" & Format(Xjiku, "0.000"))
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' For the Y slots the axes swap. Yjiku is the X position of the centre line, the wall
            ' offsets apply to X, and slot 3 is closed at the Y2 end.
            If key(3) = 1 Then
                sw.WriteLine("( ----- NO.3 ----- )")
                sw.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y1, "0.000"))
                If j = 0 Then
                    sw.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    sw.WriteLine("G01Z" & Format(Depth, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                    sw.WriteLine("G01Z" & Format(Zr, "0.000"))
                    j = 1
                Else
                    sw.WriteLine("G00Z" & Format(Zr, "0.000"))
                End If
                sw.WriteLine("G01X" & Format(Yjiku + Haba2 - CutAR - Nokoshi, "0.000"))
                sw.WriteLine("G01Y" & Format(Y2 - CutAR - Nokoshi, "0.000"))
                sw.WriteLine("G01X" & Format(Yjiku - Haba2 + CutAR + Nokoshi, "0.000"))
                sw.WriteLine("G01Y" & Format(Y1, "0.000"))
                sw.WriteLine("G01X" & Format(Yjiku, "0.000"))
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' Slot 4 mirrors slot 3. It starts at Y4 and is closed at the Y3 end.
            If key(4) = 1 Then
                sw.WriteLine("( ----- NO.4 ----- )")
                sw.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y4, "0.000"))
                If j = 0 Then
                    sw.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    sw.WriteLine("G01Z" & Format(Depth, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                    sw.WriteLine("G01Z" & Format(Zr, "0.000"))
                    j = 1
                Else
                    sw.WriteLine("G00Z" & Format(Zr, "0.000"))
                End If
                sw.WriteLine("G01X" & Format(Yjiku - Haba2 + CutAR + Nokoshi, "0.000"))
                sw.WriteLine("G01Y" & Format(Y3 + CutAR + Nokoshi, "0.000"))
                sw.WriteLine("G01X" & Format(Yjiku + Haba2 - CutAR - Nokoshi, "0.000"))
                sw.WriteLine("G01Y" & Format(Y4, "0.000"))
                sw.WriteLine("G01X" & Format(Yjiku, "0.000"))
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' The common footer: rapid to X0 Y0, spindle stop (M05), end of program (M02) and the
            ' closing % tape mark.
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()
            ''''  荒取り材　切削データ
            Dim sw1 As New StreamWriter(FilePath)
            ' The roughing program has the same header as the check program but without the plunge
            ' and Z10 trace. Each slot steps down in layers of ZKirikomi until it reaches
            ' -FukasaA.
            sw1.WriteLine("%")
            sw1.WriteLine("(KEYWAY ROUGHING -TOOL CENTER)")
            sw1.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & _
                         " X-AXIS= " & Format(Xjiku, "0.00") & " Y-AXIS= " & Format(Yjiku, "0.00") & ")")
            sw1.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & _
            Format(Nokoshi, "0.00") & ")")
            sw1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & _
                         Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                sw1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw1.WriteLine("G00X0Y0")
            End If
            sw1.WriteLine("S" & Format(SpeedA, "0"))
            sw1.WriteLine("F" & Format(FeedA, "0"))
            sw1.WriteLine("M03")
            Depth = -FukasaA
            If key(1) = 1 Then
                ' Zr is reset for each slot, so every active slot starts its layers from
                ' -ZKirikomi.
                Zr = -ZKirikomi
                sw1.WriteLine("( ----- NO.1 ----- )")
                sw1.WriteLine("G00X" & Format(X1, "0.000") & "Y" & Format(Xjiku, "0.000"))
                ' A rapid move takes the tool to G01Mode above the first layer, and the feed move
                ' covers the last G01Mode of height. For example, G01Mode = 1 and ZKirikomi = 2
                ' gives a rapid to Z-1 and a feed to Z-2.
                sw1.WriteLine("G00Z" & Format(Zr + G01Mode, "0.000"))
                sw1.WriteLine("G01Z" & Format(Zr, "0.000"))
                ' Trace with FukasaA = 5 and ZKirikomi = 2: laps run at Z-2, Z-4 and Z-5. The last
                ' layer is clipped to Depth instead of going to -6. With FukasaA = 4 the laps are
                ' Z-2 and Z-4. With ZKirikomi = FukasaA there is a single lap.
                Do
                    ' Adding Z to the first side move makes the tool drop to the next layer while
                    ' it travels along that side, instead of plunging straight down.
                    sw1.WriteLine("G01Y" & Format(Xjiku - Haba2 + CutAR + Nokoshi, "0.000") & "Z" & Format(Zr, "0.000"))
                    sw1.WriteLine("G01X" & Format(X2 - CutAR - Nokoshi, "0.000"))
                    sw1.WriteLine("G01Y" & Format(Xjiku + Haba2 - CutAR - Nokoshi, "0.000"))
                    sw1.WriteLine("G01X" & Format(X1, "0.000"))
                    ' There are three cases. With more than one step left, the tool steps down a
                    ' full ZKirikomi. At Depth, Zr is pushed below Depth so the loop stops, after
                    ' a move back to the centre line. With less than a step left, Zr is set
                    ' exactly to Depth, which makes the equality test true on the next lap.
                    If Zr - Depth > ZKirikomi Then
                        Zr = Zr - ZKirikomi
                    ElseIf Zr = Depth Then
                        Zr = Zr - ZKirikomi
                        sw1.WriteLine("G01Y" & Format(Xjiku, "0.000"))
                    Else
                        Zr = Depth
                    End If
                Loop While Zr >= Depth
                sw1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' This block is the same step-down loop as slot 1 on the slot 2 contour.
            If key(2) = 1 Then
                Zr = -ZKirikomi
                sw1.WriteLine("( ----- NO.2 ----- )")
                sw1.WriteLine("G00X" & Format(X4, "0.000") & "Y" & Format(Xjiku, "0.000"))
                sw1.WriteLine("G00Z" & Format(Zr + G01Mode, "0.000"))
                sw1.WriteLine("G01Z" & Format(Zr, "0.000"))
                Do
                    sw1.WriteLine("G01Y" & Format(Xjiku + Haba2 - CutAR - Nokoshi, "0.000") & "Z" & Format(Zr, "0.000"))
                    sw1.WriteLine("G01X" & Format(X3 + CutAR + Nokoshi, "0.000"))
                    sw1.WriteLine("G01Y" & Format(Xjiku - Haba2 + CutAR + Nokoshi, "0.000"))
                    sw1.WriteLine("G01X" & Format(X4, "0.000"))
                    If Zr - Depth > ZKirikomi Then
                        Zr = Zr - ZKirikomi
                    ElseIf Zr = Depth Then
                        Zr = Zr - ZKirikomi
                        sw1.WriteLine("G01Y" & Format(Xjiku, "0.000"))
                    Else
                        Zr = Depth
                    End If
                Loop While Zr >= Depth
                sw1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' The same loop for slot 3, with the X and Y roles swapped and the final return made
            ' in X to Yjiku.
            If key(3) = 1 Then
                Zr = -ZKirikomi
                sw1.WriteLine("( ----- NO.3 ----- )")
                sw1.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y1, "0.000"))
                sw1.WriteLine("G00Z" & Format(Zr + G01Mode, "0.000"))
                sw1.WriteLine("G01Z" & Format(Zr, "0.000"))
                Do
                    sw1.WriteLine("G01X" & Format(Yjiku + Haba2 - CutAR - Nokoshi, "0.000") & "Z" & Format(Zr, "0.000"))
                    sw1.WriteLine("G01Y" & Format(Y2 - CutAR - Nokoshi, "0.000"))
                    sw1.WriteLine("G01X" & Format(Yjiku - Haba2 + CutAR + Nokoshi, "0.000"))
                    sw1.WriteLine("G01Y" & Format(Y1, "0.000"))
                    If Zr - Depth > ZKirikomi Then
                        Zr = Zr - ZKirikomi
                    ElseIf Zr = Depth Then
                        Zr = Zr - ZKirikomi
                        sw1.WriteLine("G01X" & Format(Yjiku, "0.000"))
                    Else
                        Zr = Depth
                    End If
                Loop While Zr >= Depth
                sw1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' The same loop for slot 4 on its mirrored Y contour.
            If key(4) = 1 Then
                Zr = -ZKirikomi
                sw1.WriteLine("( ----- NO.4 ----- )")
                sw1.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y4, "0.000"))
                sw1.WriteLine("G00Z" & Format(Zr + G01Mode, "0.000"))
                sw1.WriteLine("G01Z" & Format(Zr, "0.000"))
                Do
                    sw1.WriteLine("G01X" & Format(Yjiku - Haba2 + CutAR + Nokoshi, "0.000") & "Z" & Format(Zr, "0.000"))
                    sw1.WriteLine("G01Y" & Format(Y3 + CutAR + Nokoshi, "0.000"))
                    sw1.WriteLine("G01X" & Format(Yjiku + Haba2 - CutAR - Nokoshi, "0.000"))
                    sw1.WriteLine("G01Y" & Format(Y4, "0.000"))
                    If Zr - Depth > ZKirikomi Then
                        Zr = Zr - ZKirikomi
                    ElseIf Zr = Depth Then
                        Zr = Zr - ZKirikomi
                        sw1.WriteLine("G01X" & Format(Yjiku, "0.000"))
                    Else
                        Zr = Depth
                    End If
                Loop While Zr >= Depth
                sw1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            sw1.WriteLine("G00X0Y0")
            sw1.WriteLine("M05")
            sw1.WriteLine("M02")
            sw1.WriteLine("%")
            sw1.Close()
            ''''仕上げ材　切削データ
            Dim sw2 As New StreamWriter(FilePath2)
            ' The finish program uses the finish tool values: CutSD, CutSR, Nokoshi2, SpeedS and
            ' FeedS. It goes straight to -FukasaS and repeats the contour SKaisu times at that one
            ' depth.
            sw2.WriteLine("%")
            sw2.WriteLine("(KEYWAY FINISH -TOOL CENTER)")
            sw2.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaS, "0.00") & _
                         " X-AXIS= " & Format(Xjiku, "0.00") & " Y-AXIS= " & Format(Yjiku, "0.00") & ")")
            sw2.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  REMAINDER " & _
            Format(Nokoshi2, "0.00") & ")")
            sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  FINISH " & _
                         Format(SKaisu, "0") & " TIMES)")

            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If
            sw2.WriteLine("S" & Format(SpeedS, "0"))
            sw2.WriteLine("F" & Format(FeedS, "0"))
            sw2.WriteLine("M03")

            Depth = -FukasaS
            If key(1) = 1 Then
                sw2.WriteLine("( ----- NO.1 ----- )")
                sw2.WriteLine("G00X" & Format(X1, "0.000") & "Y" & Format(Xjiku, "0.000"))
                ' There is a rapid move to G01Mode above the finish depth and then a feed to that
                ' depth. No intermediate layers are cut.
                sw2.WriteLine("G00Z" & Format(Depth + G01Mode, "0.000"))
                sw2.WriteLine("G01Z" & Format(Depth, "0.000"))

                ' The same contour is traced SKaisu times. For example, SKaisu = 2 writes the
                ' four-move lap twice. analysis has already rejected values of 0 or less, so at
                ' least one lap is written.
                For i = 1 To SKaisu
                    sw2.WriteLine("G01Y" & Format(Xjiku - Haba2 + CutSR + Nokoshi2, "0.000"))
                    sw2.WriteLine("G01X" & Format(X2 - CutSR - Nokoshi2, "0.000"))
                    sw2.WriteLine("G01Y" & Format(Xjiku + Haba2 - CutSR - Nokoshi2, "0.000"))
                    sw2.WriteLine("G01X" & Format(X1, "0.000"))
                Next i
                ' The move back to the centre line happens once, after the last lap, and then the
                ' tool rises to the rapid height.
                sw2.WriteLine("G01Y" & Format(Xjiku, "0.000"))
                sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' This block runs the same laps on the mirrored slot 2 contour.
            If key(2) = 1 Then
                sw2.WriteLine("( ----- NO.2 ----- )")
                sw2.WriteLine("G00X" & Format(X4, "0.000") & "Y" & Format(Xjiku, "0.000"))
                sw2.WriteLine("G00Z" & Format(Depth + G01Mode, "0.000"))
                sw2.WriteLine("G01Z" & Format(Depth, "0.000"))
                For i = 1 To SKaisu
                    sw2.WriteLine("G01Y" & Format(Xjiku + Haba2 - CutSR - Nokoshi2, "0.000"))
                    sw2.WriteLine("G01X" & Format(X3 + CutSR + Nokoshi2, "0.000"))
                    sw2.WriteLine("G01Y" & Format(Xjiku - Haba2 + CutSR + Nokoshi2, "0.000"))
                    sw2.WriteLine("G01X" & Format(X4, "0.000"))
                Next i
                sw2.WriteLine("G01Y" & Format(Xjiku, "0.000"))
                sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' Same laps for slot 3, with the wall offsets applied in X.
            If key(3) = 1 Then
                sw2.WriteLine("( ----- NO.3 ----- )")
                sw2.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y1, "0.000"))
                sw2.WriteLine("G00Z" & Format(Depth + G01Mode, "0.000"))
                sw2.WriteLine("G01Z" & Format(Depth, "0.000"))
                For i = 1 To SKaisu
                    sw2.WriteLine("G01X" & Format(Yjiku + Haba2 - CutSR - Nokoshi2, "0.000"))
                    sw2.WriteLine("G01Y" & Format(Y2 - CutSR - Nokoshi2, "0.000"))
                    sw2.WriteLine("G01X" & Format(Yjiku - Haba2 + CutSR + Nokoshi2, "0.000"))
                    sw2.WriteLine("G01Y" & Format(Y1, "0.000"))
                Next i
                sw2.WriteLine("G01X" & Format(Yjiku, "0.000"))
                sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            ' Same laps for slot 4.
            If key(4) = 1 Then
                sw2.WriteLine("( ----- NO.4 ----- )")
                sw2.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y4, "0.000"))
                sw2.WriteLine("G00Z" & Format(Depth + G01Mode, "0.000"))
                sw2.WriteLine("G01Z" & Format(Depth, "0.000"))
                For i = 1 To SKaisu
                    sw2.WriteLine("G01X" & Format(Yjiku - Haba2 + CutSR + Nokoshi2, "0.000"))
                    sw2.WriteLine("G01Y" & Format(Y3 + CutSR + Nokoshi2, "0.000"))
                    sw2.WriteLine("G01X" & Format(Yjiku + Haba2 - CutSR - Nokoshi2, "0.000"))
                    sw2.WriteLine("G01Y" & Format(Y4, "0.000"))
                Next i
                sw2.WriteLine("G01X" & Format(Yjiku, "0.000"))
                sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
            sw2.WriteLine("G00X0Y0")
            sw2.WriteLine("M05")
            sw2.WriteLine("M02")
            sw2.WriteLine("%")
            sw2.Close()

            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The culture is restored on every exit path, including exceptions caught above, so
            ' other forms on this thread go back to the user's culture.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens at the folder already typed in, and the text box changes only when the user
    ''' confirms.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Closing runs FormSlide_FormClosing, which saves the current inputs.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes the 30 settings one per line. The order must match the ReadLine sequence in
    ''' FormSlide_Load exactly, because the file has no keys and a line's position alone says which
    ''' box it belongs to.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try


            Dim sw As New StreamWriter(Curdr & "\KeyMizoC.ini")
            sw.WriteLine(txtADia.Text)
            sw.WriteLine(txtAD.Text)
            sw.WriteLine(txtZKirikomi.Text)
            sw.WriteLine(txtAFeed.Text)
            sw.WriteLine(txtASpeed.Text)
            sw.WriteLine(txtSDia.Text)
            sw.WriteLine(txtSD.Text)
            sw.WriteLine(txtSKaisu.Text)
            sw.WriteLine(txtSFeed.Text)
            sw.WriteLine(txtSSpeed.Text)
            sw.WriteLine(txtZrapid.Text)
            sw.WriteLine(txtHaba.Text)
            sw.WriteLine(txtFukasaA.Text)
            sw.WriteLine(txtFukasaS.Text)
            sw.WriteLine(txtG01Mode.Text)
            sw.WriteLine(txtXjiku.Text)
            sw.WriteLine(txtYjiku.Text)

            sw.WriteLine(txtX1.Text)
            sw.WriteLine(txtX2.Text)
            sw.WriteLine(txtX3.Text)
            sw.WriteLine(txtX4.Text)
            sw.WriteLine(txtY1.Text)
            sw.WriteLine(txtY2.Text)
            sw.WriteLine(txtY3.Text)
            sw.WriteLine(txtY4.Text)

            ' The radio choice is stored as "1" or "0", the same values analysis puts in G92 and
            ' that Load tests.
            If RdoBtnYes.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFileAra.Text)
            sw.WriteLine(txtFileSiage.Text)
            sw.WriteLine(txtFileCheck.Text)
            sw.Close()

        Catch ex As Exception
            ' A write failure, for example from a read-only start folder, is reported but does not
            ' stop the form from closing.
            If English Then
                MsgBox(Curdr & "\KeyMizoC.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\KeyMizoC.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Sets Curdr to the program folder, which the ini save and ZukeiPlot both use as their base.
    ''' It then refills the boxes from KeyMizoC.ini if the file exists and applies English captions
    ''' when English is set.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Curdr = Application.StartupPath
        Try
            If File.Exists(Curdr & "\KeyMizoC.ini") Then
                ' The lines are read in the order FormSlide_FormClosing writes them. If the file
                ' is shorter, ReadLine returns Nothing for the missing lines and those boxes are
                ' left empty.
                Using sr As New StreamReader(Curdr & "\KeyMizoC.ini")
                txtADia.Text = sr.ReadLine()
                txtAD.Text = sr.ReadLine()
                txtZKirikomi.Text = sr.ReadLine()
                txtAFeed.Text = sr.ReadLine()
                txtASpeed.Text = sr.ReadLine()
                txtSDia.Text = sr.ReadLine()
                txtSD.Text = sr.ReadLine()
                txtSKaisu.Text = sr.ReadLine()
                txtSFeed.Text = sr.ReadLine()
                txtSSpeed.Text = sr.ReadLine()
                txtZrapid.Text = sr.ReadLine()
                txtHaba.Text = sr.ReadLine()
                txtFukasaA.Text = sr.ReadLine()
                txtFukasaS.Text = sr.ReadLine()
                txtG01Mode.Text = sr.ReadLine()
                txtXjiku.Text = sr.ReadLine()
                txtYjiku.Text = sr.ReadLine()

                txtX1.Text = sr.ReadLine()
                txtX2.Text = sr.ReadLine()
                txtX3.Text = sr.ReadLine()
                txtX4.Text = sr.ReadLine()
                txtY1.Text = sr.ReadLine()
                txtY2.Text = sr.ReadLine()
                txtY3.Text = sr.ReadLine()
                txtY4.Text = sr.ReadLine()
                ' Any stored value other than 1 selects RdoBtnNo.
                G92 = sr.ReadLine()
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = sr.ReadLine()
                txtFileAra.Text = sr.ReadLine()
                txtFileSiage.Text = sr.ReadLine()
                txtFileCheck.Text = sr.ReadLine()
                sr.Close()
                End Using
            End If

            ' Without English the designer captions stay as they are. Only the English case
            ' changes the text.
            If English Then
                Me.Text = "KEYWAY (TOOL CENTER)"
                Label1.Text = "KEYWAY (TOOL CENTER)"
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
                Label9.Text = "Width"
                Label4.Text = "Roughing Depth"
                Label38.Text = " Finish Depth"
                Label19.Text = "Rapid Move Height"
                Label42.Text = "G01 Mode"
                Label43.Text = "UP"
                Label45.Text = "X Axis"
                Label46.Text = "Y Axis"
                Label3.Text = "Inside:"
                Label11.Text = "Inside:"
                Label12.Text = "Inside:"
                Label33.Text = "Inside:"
                Label6.Text = "Outside:"
                Label15.Text = "Outside:"
                Label34.Text = "Outside:"
                Label35.Text = "Outside:"
                Label40.Text = "Rough Check:"
                Label16.Text = "Roughing File:"
                Label24.Text = "Finish File:"
                Label17.Text = "Write Folder:"
                Label25.Text = "Cut for Finish Depth"
                Label41.Text = "at Z10.0 Check"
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
            If English Then
                MsgBox(Curdr & "\KeyMizoC.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\KeyMizoC.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Each preview handler runs analysis to refresh the shared values and paths, requires the
    ''' program file to exist already, writes the outline with ZukeiPlot and then hands the NC file
    ''' to ncplot1. A return of 1 from ncplot1 stops the handler before the graph form opens.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim fmc As New FormGraphKeyMizo
        If analysis() = False Then
            Exit Sub
        End If
        If File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' ZukeiPlot must run before ncplot1 so that File9 holds the outline for the current
        ' inputs. Flag 1 uses the roughing depth.
        ZukeiPlot(1)
        If ncplot1(FilePath3, 1) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        fmc.ShowDialog()
        fmc.Dispose()
    End Sub

    ''' <summary>
    ''' Previews the roughing program against the outline at the roughing depth.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim fmc As New FormGraphKeyMizo
        If analysis() = False Then
            Exit Sub
        End If
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ZukeiPlot(1)
        If ncplot1(FilePath, 1) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        fmc.ShowDialog()
        fmc.Dispose()

    End Sub

    ''' <summary>
    ''' Previews the finish program. Flag 2 makes the outline use -FukasaS.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim fmc As New FormGraphKeyMizo
        If analysis() = False Then
            Exit Sub
        End If
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ZukeiPlot(2)
        If ncplot1(FilePath2, 2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        fmc.ShowDialog()
        fmc.Dispose()
    End Sub


    ''' <summary>
    ''' Writes the slot walls to File9 through the shared writer Ssw as line-segment records. Each
    ''' record is "1011" followed by a line "x1 y1 z1 x2 y2 z2". Each active slot gets its three
    ''' closed walls at Z0 and again at Depth, and the open end is not drawn. The file ends with
    ''' -9999.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Dim Depth As Double

        Ssw = New StreamWriter(Curdr & "\File9") '図形ファイル作成用
        ' Area1 is cleared and then given two corner points built from X1/Y1 and X4/Y4 together
        ' with the Depth and RapidZ heights.
        Area1.clear()
        If flag = 1 Then
            Depth = -FukasaA
        Else
            Depth = -FukasaS
        End If

        Area1.pnt(X1 - CutR, Y1 - CutR, Depth)
        Area1.pnt(X4 + CutR, Y4 + CutR, RapidZ)
        If key(1) = 1 Then

            Ssw.WriteLine("1011")
            ' These values are written with the default String conversion under the current
            ' culture. This method runs outside btnExe's invariant-culture block.
            Ssw.WriteLine(X1 & " " & (Xjiku - Haba2) & " " & 0 & " " & X2 & " " & (Xjiku - Haba2) & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & (Xjiku - Haba2) & " " & 0 & " " & X2 & " " & (Xjiku + Haba2) & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & (Xjiku + Haba2) & " " & 0 & " " & X1 & " " & (Xjiku + Haba2) & " " & 0)
            Ssw.WriteLine("1011")
            ' The same three walls are written again at the slot floor, Depth.
            Ssw.WriteLine(X1 & " " & (Xjiku - Haba2) & " " & Depth & " " & X2 & " " & (Xjiku - Haba2) & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & (Xjiku - Haba2) & " " & Depth & " " & X2 & " " & (Xjiku + Haba2) & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & (Xjiku + Haba2) & " " & Depth & " " & X1 & " " & (Xjiku + Haba2) & " " & Depth)

        End If

        ' Slot 2 outline: walls at Xjiku ± Haba2 and the closed end at X3.
        If key(2) = 1 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X4 & " " & (Xjiku + Haba2) & " " & 0 & " " & X3 & " " & (Xjiku + Haba2) & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & (Xjiku + Haba2) & " " & 0 & " " & X3 & " " & (Xjiku - Haba2) & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & (Xjiku - Haba2) & " " & 0 & " " & X4 & " " & (Xjiku - Haba2) & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X4 & " " & (Xjiku + Haba2) & " " & Depth & " " & X3 & " " & (Xjiku + Haba2) & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & (Xjiku + Haba2) & " " & Depth & " " & X3 & " " & (Xjiku - Haba2) & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & (Xjiku - Haba2) & " " & Depth & " " & X4 & " " & (Xjiku - Haba2) & " " & Depth)
        End If
        ' Slot 3 outline: walls at Yjiku ± Haba2 and the closed end at Y2.
        If key(3) = 1 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku + Haba2) & " " & Y1 & " " & 0 & " " & (Yjiku + Haba2) & " " & Y2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku + Haba2) & " " & Y2 & " " & 0 & " " & (Yjiku - Haba2) & " " & Y2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku - Haba2) & " " & Y2 & " " & 0 & " " & (Yjiku - Haba2) & " " & Y1 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku + Haba2) & " " & Y1 & " " & Depth & " " & (Yjiku + Haba2) & " " & Y2 & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku + Haba2) & " " & Y2 & " " & Depth & " " & (Yjiku - Haba2) & " " & Y2 & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku - Haba2) & " " & Y2 & " " & Depth & " " & (Yjiku - Haba2) & " " & Y1 & " " & Depth)

        End If

        ' Slot 4 outline: walls at Yjiku ± Haba2 and the closed end at Y3.
        If key(4) = 1 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku - Haba2) & " " & Y4 & " " & 0 & " " & (Yjiku - Haba2) & " " & Y3 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku - Haba2) & " " & Y3 & " " & 0 & " " & (Yjiku + Haba2) & " " & Y3 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku + Haba2) & " " & Y3 & " " & 0 & " " & (Yjiku + Haba2) & " " & Y4 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku - Haba2) & " " & Y4 & " " & Depth & " " & (Yjiku - Haba2) & " " & Y3 & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku - Haba2) & " " & Y3 & " " & Depth & " " & (Yjiku + Haba2) & " " & Y3 & " " & Depth)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Yjiku + Haba2) & " " & Y3 & " " & Depth & " " & (Yjiku + Haba2) & " " & Y4 & " " & Depth)
        End If
        ' -9999 marks the end of the record list.
        Ssw.WriteLine("-9999")
        Ssw.Close()

    End Sub

    ''' <summary>
    ''' Clearing all eight boxes switches every slot off at the next analysis, since an empty pair
    ''' sets key(n) = 0.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
        txtX1.Text = ""
        txtX2.Text = ""
        txtX3.Text = ""
        txtX4.Text = ""
        txtY1.Text = ""
        txtY2.Text = ""
        txtY3.Text = ""
        txtY4.Text = ""
    End Sub

    ''' <summary>
    ''' The edit buttons rebuild only their own path, without calling analysis, so a file can be
    ''' opened even while other inputs are blank or invalid.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        ' The path is wrapped in double quotes so a folder or file name with spaces reaches
        ' UseEditor as a single argument.
        Shell(UseEditor & " " & """" & FilePath3 & """ ", AppWinStyle.NormalFocus)

    End Sub

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        Shell(UseEditor & " " & """" & FilePath2 & """ ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Estimates the run time of the existing roughing program. analysis runs first so that RapidZ
    ''' and FilePath are current.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim fmnc As New FormNcTime

        If analysis() = False Then
            Exit Sub
        End If

        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' RapidZ is stored in Pmd(3) before GetNcTime is called. A return of 1 from GetNcTime
        ' aborts the handler before the result form is shown.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        fmnc.LblFile.Text = txtFileAra.Text
        fmnc.ShowDialog()
        fmnc.Dispose()
    End Sub

    ''' <summary>
    ''' The same timing flow for the finish program, with the finish file name shown on the result
    ''' form.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim fmnc As New FormNcTime

        If analysis() = False Then
            Exit Sub
        End If
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        fmnc.LblFile.Text = txtFileSiage.Text
        fmnc.ShowDialog()
        fmnc.Dispose()
    End Sub

End Class
