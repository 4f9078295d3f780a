''' <summary>
''' Turns the values typed into this form into three NC programs for U-shaped slots: a check
''' program, a roughing program and a finish program. It can also preview a program, estimate its
''' run time or open it in an editor. analysis must succeed before any of these actions runs. It
''' converts the text boxes into shared values such as CutAD, Haba, Umizo and YValue, and builds
''' FilePath, FilePath2 and FilePath3. btnExe_Click, the preview handlers (through ZukeiPlot and
''' ncplot1) and the time handlers (through GetNcTime) then read those values. Field values are
''' saved to UMizoC.ini when the form closes and read back when it loads, in the same fixed order.
''' </summary>
Public Class FormUMizoC

    ''' <summary>
    ''' Full paths of the roughing (FilePath), finish (FilePath2) and check (FilePath3) programs.
    ''' analysis rebuilds all three from txtDir plus a file-name box. Each edit handler rebuilds
    ''' only its own path, so a path can differ from the other two until analysis runs again.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Validates the form and fills the shared values that the other methods read. Returns True
    ''' only if every check passes. On the first failure it shows a message in the current language
    ''' and returns False, leaving any values already assigned in place.
    ''' </summary>
    Private Function analysis() As Boolean

        ' Only required boxes are tested here. The four X boxes and the four Y boxes may be blank,
        ' because a blank one switches slots off further down.
        If txtZrapid.Text = "" Or txtHaba.Text = "" Or txtFukasaA.Text = "" Or txtFukasaS.Text = "" Or _
          txtADia.Text = "" Or txtAD.Text = "" Or txtAFeed.Text = "" Or txtASpeed.Text = "" Or _
          txtZKirikomi.Text = "" Or txtSDia.Text = "" Or txtSD.Text = "" Or _
          txtSFeed.Text = "" Or txtSSpeed.Text = "" Or txtSKaisu.Text = "" Or txtG01Mode.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If

        ' Each assignment below converts text to a number implicitly. Non-numeric text throws, and
        ' the Catch shows the exception text and returns False. Parsing happens before
        ' btnExe_Click switches to InvariantCulture, so numbers are read in the user's culture.
        Try
        CutAD = txtADia.Text
        CutSD = txtSDia.Text
        If CutAD <= 0 Or CutSD <= 0 Then
            If English = True Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If
        ' Tool radii, used to place the tool centre inside the slot walls.
        CutAR = CutAD / 2
        CutSR = CutSD / 2
        ZKirikomi = txtZKirikomi.Text
        If ZKirikomi <= 0 Then
            If English = True Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If
        SKaisu = txtSKaisu.Text
        If SKaisu <= 0 Then
            If English = True Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", , "エラー！")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If
        Nokoshi = txtAD.Text
        FeedA = txtAFeed.Text
        SpeedA = txtASpeed.Text
        If FeedA <= 0 Or SpeedA <= 0 Then
            If English = True Then
                MsgBox("Roughing Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If

        Nokoshi2 = txtSD.Text
        FeedS = txtSFeed.Text
        SpeedS = txtSSpeed.Text
        If FeedS <= 0 Or SpeedS <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If

        RapidZ = txtZrapid.Text

        If RapidZ <= 0 Then
            If English = True Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If
        G01Mode = txtG01Mode.Text
        If G01Mode < 0 Then
            If English = True Then
                MsgBox("GO1 Mode Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If
        Haba = txtHaba.Text
        If Haba <= 0 Then
            If English = True Then
                MsgBox("Width is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("幅が０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If

        ' The slot must hold each tool plus its Nokoshi on both sides. Example: Haba 20, CutAD 10,
        ' Nokoshi 0.5 gives 10 + 1 = 11, which is accepted. CutAD 19.5 with the same Nokoshi needs
        ' 20.5 and is rejected. The finish tool is checked the same way with CutSD and Nokoshi2.
        If Haba < CutAD + Nokoshi * 2 Or Haba < CutSD + Nokoshi2 * 2 Then
            If English = True Then
                MsgBox("Width is less than (Cutter Diameter + Remainder x 2).", , "Error!")
            Else
                MsgBox("幅が（切削工具＋残し量ｘ２）より狭くなっています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If
        Haba2 = Haba / 2
        FukasaA = txtFukasaA.Text
        FukasaS = txtFukasaS.Text
        If FukasaA <= 0 Or FukasaS <= 0 Then
            If English = True Then
                MsgBox("Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If
        ' ZKirikomi may not exceed FukasaA. This keeps the first roughing pass, at Z = -ZKirikomi,
        ' no deeper than the final depth -FukasaA.
        If ZKirikomi > FukasaA Then
            If English = True Then
                MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", , "エラー！")
            End If
            analysis = False : Exit Function
        End If

        ' Umizo(1..4) are the slots on the Rin/Rout side and Umizo(5..8) the slots on the Lin/Lout
        ' side. A side is enabled only when both of its X boxes are filled.
        Dim L As Integer
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            For L = 1 To 4
                Umizo(L) = 0
            Next
        Else
            For L = 1 To 4
                Umizo(L) = 1
            Next
            Rin = txtRIn.Text
            Rout = txtROut.Text
            ' On this side the rounded end must have the smaller X (Rin) and the open end the
            ' larger X (Rout).
            If Rin >= Rout Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                analysis = False : Exit Function
            End If

        End If
        If txtLIn.Text = "" Or txtLOut.Text = "" Then
            For L = 5 To 8
                Umizo(L) = 0
            Next
        Else
            For L = 5 To 8
                Umizo(L) = 1
            Next
            Lin = txtLIn.Text
            Lout = txtLOut.Text
            ' The mirror rule for the other side: Lout must be smaller than Lin.
            If Lout >= Lin Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                analysis = False : Exit Function
            End If

        End If
        If txtY1.Text = "" Then
            Umizo(1) = 0 : Umizo(8) = 0
        Else
            YValue(1) = txtY1.Text
        End If
        If txtY2.Text = "" Then
            Umizo(2) = 0 : Umizo(7) = 0
        Else
            YValue(2) = txtY2.Text
        End If
        If txtY3.Text = "" Then
            Umizo(3) = 0 : Umizo(6) = 0
        Else
            YValue(3) = txtY3.Text
        End If
        If txtY4.Text = "" Then
            Umizo(4) = 0 : Umizo(5) = 0
        Else
            YValue(4) = txtY4.Text
        End If
        ' G92 = 1 makes each program start with a G92 that sets the current position as X0 Y0 at Z
        ' RapidZ. With 0, the program moves to that point instead.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            analysis = False : Exit Function
        End If

        ' Paths are joined with a backslash, so txtDir should not end in one.
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

        analysis = True
        Catch ex As Exception
            MsgBox(ex.Message)
            analysis = False
        End Try
    End Function

    ''' <summary>
    ''' Writes the check, roughing and finish programs in that order. Each file is closed before the
    ''' next is opened, so an exception part-way leaves the earlier files already written.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        ' Kept so the Finally block can restore the thread culture however the method exits.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If analysis() = False Then Exit Sub

            ' One prompt covers all three files. Cancel leaves every file untouched, while OK
            ' overwrites all of them.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            End If

            Dim I As Integer

            Dim ZAR, ZSR As Double
            Dim X_Feed, Y As Double
            Dim Y_Kyori, Y_Short As Double
            Dim X_Feedb, Y_KyoriD As Double
            Dim J As Integer
            Dim G01_FirstFlag As Integer
            Dim Haba_Rad As Double
            Dim ZTime As Double

            ' Format follows the current culture. Switching to InvariantCulture makes decimal
            ' values come out with a period, whatever the user's regional settings are.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' The check program traces each enabled slot's roughing contour at a fixed Z of
            ' 10.000. It uses the roughing tool, Nokoshi, feed and speed.
            Dim fs3 As New System.IO.StreamWriter(FilePath3)
            fs3.WriteLine("%")
            fs3.WriteLine("(U SLOT -HORIZONTAL ROUGHING CHECK -TOOL CENTER)")
            fs3.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            fs3.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            fs3.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            ' Start block, shared by all three programs: G90 absolute mode, then either a G92
            ' coordinate set or a rapid move to RapidZ and X0 Y0.
            If G92 = 1 Then
                fs3.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                fs3.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                fs3.WriteLine("G00X0Y0")
            End If
            ' Spindle speed and feed are printed with no decimals. M03 then starts the spindle.
            fs3.WriteLine("S" & Format(SpeedA, "0"))
            fs3.WriteLine("F" & Format(FeedA, "0"))
            fs3.WriteLine("M03")
            ' ZAR is the final roughing depth, below zero. ZTime is the Z height of the traced
            ' contour.
            ZAR = -FukasaA
            Haba_Rad = Haba / 2
            G01_FirstFlag = 0
            ZTime = 10.0#
            ' A comment header is written for all eight slot numbers. Motion is written only for
            ' slots whose Umizo flag is 1.
            For I = 1 To 8
                fs3.WriteLine("(----------- NO. " & Format(I, "0") & " -----------)")
                If Umizo(I) = 1 Then
                    ' Rin side, with the tool centre kept (Haba/2 - CutAR - Nokoshi) from the slot
                    ' centre line. Example: Haba 20, CutAD 10, Nokoshi 0.5, Y 30, Rin 50. Y_Kyori
                    ' is 34.5, Y_Short is 25.5, J is -4.5 and X_Feed is 60. The G03 arc is centred
                    ' at (60, 30) with radius 4.5, so the tool edge reaches X = 50.5, leaving 0.5
                    ' to Rin.
                    If I < 5 Then
                        X_Feedb = Rout
                        X_Feed = Rin + Haba_Rad
                        Y = YValue(I)
                        Y_Kyori = Y + Haba_Rad - CutAR - Nokoshi
                        Y_Short = Y - Haba_Rad + CutAR + Nokoshi
                        Y_KyoriD = CutAR + Nokoshi - Haba_Rad
                    Else
                        X_Feedb = Lout
                        X_Feed = Lin - Haba_Rad
                        Y = YValue(9 - I)
                        Y_Kyori = Y - Haba_Rad + CutAR + Nokoshi
                        Y_Short = Y + Haba_Rad - CutAR - Nokoshi
                        Y_KyoriD = Haba_Rad - CutAR - Nokoshi
                    End If

                    fs3.WriteLine("G00X" & Format(X_Feedb, "0.000") & "Y" & Format(Y, "0.000"))
                    ' Only the first enabled slot dips to full roughing depth at its start point.
                    ' It then pauses at the M01 optional stop, restarts the spindle and feeds up
                    ' to Z 10 before tracing.
                    If G01_FirstFlag = 0 Then
                        fs3.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                        fs3.WriteLine("G01Z" & Format(ZAR, "0.000"))
                        fs3.WriteLine("M01")
                        fs3.WriteLine("M03")
                        fs3.WriteLine("G01Z" & Format(ZTime, "0.000"))
                        G01_FirstFlag = 1
                    Else
                        ' Later slots go straight to Z 10, since the first slot already set
                        ' G01_FirstFlag to 1.
                        fs3.WriteLine("G00Z" & Format(ZTime, "0.000"))
                    End If
                    ' The contour feeds to one wall line, runs in to X_Feed and arcs
                    ' counter-clockwise round the rounded end. It then runs back out to the open
                    ' end and returns to the centre line before retracting to RapidZ.
                    fs3.WriteLine("G01Y" & Format(Y_Kyori, "0.000"))
                    fs3.WriteLine("G01X" & Format(X_Feed, "0.000"))
                    fs3.WriteLine("G03Y" & Format(Y_Short, "0.000") & "J" & Format(Y_KyoriD, "0.000"))
                    fs3.WriteLine("G01X" & Format(X_Feedb, "0.000"))
                    fs3.WriteLine("G01Y" & Format(Y, "0.000"))
                    fs3.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next I
            fs3.WriteLine("G00X0Y0")
            fs3.WriteLine("M05")
            fs3.WriteLine("M02")
            fs3.WriteLine("%")
            fs3.Close()

            ' The roughing program steps down by ZKirikomi per pass. Each pass cuts the same
            ' contour as the check program.
            Dim fs As New System.IO.StreamWriter(FilePath)

            fs.WriteLine("%")
            fs.WriteLine("(U SLOT -HORIZONTAL ROUGHING -TOOL CENTER)")
            fs.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            fs.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            fs.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                fs.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                fs.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                fs.WriteLine("G00X0Y0")
            End If
            fs.WriteLine("S" & Format(SpeedA, "0"))
            fs.WriteLine("F" & Format(FeedA, "0"))
            fs.WriteLine("M03")

            ZAR = -FukasaA
            Haba_Rad = Haba / 2
            For I = 1 To 8
                fs.WriteLine("(----------- NO. " & Format(I, "0") & " -----------)")
                If Umizo(I) = 1 Then
                    If I < 5 Then
                        X_Feedb = Rout
                        X_Feed = Rin + Haba_Rad
                        Y = YValue(I)
                        Y_Kyori = Y + Haba_Rad - CutAR - Nokoshi
                        Y_Short = Y - Haba_Rad + CutAR + Nokoshi
                        Y_KyoriD = CutAR + Nokoshi - Haba_Rad
                    Else
                        X_Feedb = Lout
                        X_Feed = Lin - Haba_Rad
                        Y = YValue(9 - I)
                        Y_Kyori = Y - Haba_Rad + CutAR + Nokoshi
                        Y_Short = Y + Haba_Rad - CutAR - Nokoshi
                        Y_KyoriD = Haba_Rad - CutAR - Nokoshi
                    End If
                    ' The first pass is at -ZKirikomi. Rapid feeding stops G01Mode above it, and
                    ' G01 covers the rest of the way down.
                    ZTime = -ZKirikomi
                    fs.WriteLine("G00X" & Format(X_Feedb, "0.000") & "Y" & Format(Y, "0.000"))
                    fs.WriteLine("G00Z" & Format(ZTime + G01Mode, "0.000"))
                    fs.WriteLine("G01Z" & Format(ZTime, "0.000"))

                    ' Trace with FukasaA 5 and ZKirikomi 2. Passes run at -2 and -4. Because 1 is
                    ' not more than 2, the next level is clamped to -5. At -5 the loop sets ZTime
                    ' to -7, returns to the centre line and exits. The levels are -2, -4 and -5.
                    ' When ZKirikomi equals FukasaA there is a single pass at full depth.
                    Do
                        fs.WriteLine("G01Y" & Format(Y_Kyori, "0.000") & "Z" & Format(ZTime, "0.000"))
                        fs.WriteLine("G01X" & Format(X_Feed, "0.000"))
                        fs.WriteLine("G03Y" & Format(Y_Short, "0.000") & "J" & Format(Y_KyoriD, "0.000"))
                        fs.WriteLine("G01X" & Format(X_Feedb, "0.000"))
                        ' ZTime = ZAR marks the last pass. Stepping ZTime below ZAR is what ends
                        ' the loop.
                        If ZTime - ZAR > ZKirikomi Then
                            ZTime = ZTime - ZKirikomi
                        Else
                            If ZTime = ZAR Then
                                ZTime = ZTime - ZKirikomi
                                fs.WriteLine("G01Y" & Format(Y, "0.000"))
                            Else
                                ZTime = ZAR
                            End If
                        End If
                    Loop While ZTime >= ZAR

                    ' Retract to RapidZ before moving on to the next slot.
                    fs.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next I

            fs.WriteLine("G00X0Y0")
            fs.WriteLine("M05")
            fs.WriteLine("M02")
            fs.WriteLine("%")
            fs.Close()

            ' The finish program cuts at full finish depth with no stepping. It uses the finish
            ' tool, Nokoshi2, FeedS and SpeedS.
            Dim fs2 As New System.IO.StreamWriter(FilePath2)
            fs2.WriteLine("%")
            fs2.WriteLine("(U SLOT -HORIZONTAL FINISH -TOOL CENTER)")
            fs2.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaS, "0.00") & ")")
            fs2.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            fs2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  FINISH " & Format(SKaisu, "0") & " TIMES)")
            If G92 = 1 Then
                fs2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                fs2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                fs2.WriteLine("G00X0Y0")
            End If
            fs2.WriteLine("S" & Format(SpeedS, "0"))
            fs2.WriteLine("F" & Format(FeedS, "0"))
            fs2.WriteLine("M03")
            ' ZSR is the finish depth. The program feeds down to it straight from G01Mode above.
            ZSR = -FukasaS
            Haba_Rad = Haba / 2
            For I = 1 To 8
                fs2.WriteLine("(----------- NO. " & Format(I, "0") & " -----------)")
                If Umizo(I) = 1 Then
                    If I < 5 Then
                        X_Feedb = Rout
                        X_Feed = Rin + Haba_Rad
                        Y = YValue(I)
                        Y_Kyori = Y + Haba_Rad - CutSR - Nokoshi2
                        Y_Short = Y - Haba_Rad + CutSR + Nokoshi2
                        Y_KyoriD = CutSR + Nokoshi2 - Haba_Rad
                    Else
                        X_Feedb = Lout
                        X_Feed = Lin - Haba_Rad
                        Y = YValue(9 - I)
                        Y_Kyori = Y - Haba_Rad + CutSR + Nokoshi2
                        Y_Short = Y + Haba_Rad - CutSR - Nokoshi2
                        Y_KyoriD = Haba_Rad - CutSR - Nokoshi2
                    End If

                    fs2.WriteLine("G00X" & Format(X_Feedb, "0.000") & "Y" & Format(Y, "0.000"))
                    fs2.WriteLine("G00Z" & Format(ZSR + G01Mode, "0.000"))
                    fs2.WriteLine("G01Z" & Format(ZSR, "0.000"))
                    ' The same contour is repeated SKaisu times at one depth. For example, SKaisu
                    ' 2 writes the four contour lines twice before the return to the centre line.
                    For J = 1 To SKaisu
                        fs2.WriteLine("G01Y" & Format(Y_Kyori, "0.000"))
                        fs2.WriteLine("G01X" & Format(X_Feed, "0.000"))
                        fs2.WriteLine("G03Y" & Format(Y_Short, "0.000") & "J" & Format(Y_KyoriD, "0.000"))
                        fs2.WriteLine("G01X" & Format(X_Feedb, "0.000"))
                    Next J
                    fs2.WriteLine("G01Y" & Format(Y, "0.000"))
                    fs2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next I
            fs2.WriteLine("G00X0Y0")
            fs2.WriteLine("M05")
            fs2.WriteLine("M02")
            fs2.WriteLine("%")
            fs2.Close()
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs after success, after an early Exit Sub and after an exception alike. This
            ' ensures the thread culture set before the click is always restored.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub

    ''' <summary>
    ''' The dialog opens at the folder already typed in, and the box is changed only when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Me.FolderBrowserDialog1.SelectedPath = Me.txtDir.Text
        If Me.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves 28 lines to UMizoC.ini under Curdr. The order must match the reads in FormSlide_Load
    ''' line for line, or values will load into the wrong boxes. A failed write shows a message but
    ''' does not stop the form from closing.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim fs As New System.IO.StreamWriter(Curdr & "\UMizoC.ini")
            fs.WriteLine(txtADia.Text)
            fs.WriteLine(txtAD.Text)
            fs.WriteLine(txtZKirikomi.Text)
            fs.WriteLine(txtAFeed.Text)
            fs.WriteLine(txtASpeed.Text)

            fs.WriteLine(txtSDia.Text)
            fs.WriteLine(txtSD.Text)
            fs.WriteLine(txtSKaisu.Text)
            fs.WriteLine(txtSFeed.Text)
            fs.WriteLine(txtSSpeed.Text)

            fs.WriteLine(txtZrapid.Text)
            fs.WriteLine(txtHaba.Text)
            fs.WriteLine(txtFukasaA.Text)
            fs.WriteLine(txtFukasaS.Text)
            fs.WriteLine(txtG01Mode.Text)

            fs.WriteLine(txtLOut.Text)
            fs.WriteLine(txtLIn.Text)
            fs.WriteLine(txtRIn.Text)
            fs.WriteLine(txtROut.Text)

            fs.WriteLine(txtY1.Text)
            fs.WriteLine(txtY2.Text)
            fs.WriteLine(txtY3.Text)
            fs.WriteLine(txtY4.Text)
            ' The radio choice is stored as "1" or "0", the same encoding that G92 uses.
            If RdoBtnYes.Checked = True Then
                fs.WriteLine("1")
            Else
                fs.WriteLine("0")
            End If

            fs.WriteLine(txtDir.Text)
            fs.WriteLine(txtFileAra.Text)
            fs.WriteLine(txtFileSiage.Text)
            fs.WriteLine(txtFileCheck.Text)
            fs.Close()
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\UMizoC.ini file is can't Write." & Chr(13) & Chr(10) & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\UMizoC.iniファイルが書き込めません。" & Chr(13) & Chr(10) & ex.Message, , "エラー！")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Restores the saved fields and, when English is True, replaces the label texts. A read
    ''' failure is reported, but the form still opens with whatever was loaded up to that point.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr must be set first, because the ini path here, in FormClosing and in ZukeiPlot is
        ' built from it.
        Curdr = Application.StartupPath
        Try
            If System.IO.File.Exists(Curdr & "\UMizoC.ini") Then
                Using fs As New System.IO.StreamReader(Curdr & "\UMizoC.ini")
                txtADia.Text = fs.ReadLine()
                txtAD.Text = fs.ReadLine()
                txtZKirikomi.Text = fs.ReadLine()
                txtAFeed.Text = fs.ReadLine()
                txtASpeed.Text = fs.ReadLine()
                txtSDia.Text = fs.ReadLine()
                txtSD.Text = fs.ReadLine()
                txtSKaisu.Text = fs.ReadLine()
                txtSFeed.Text = fs.ReadLine()
                txtSSpeed.Text = fs.ReadLine()

                txtZrapid.Text = fs.ReadLine()
                txtHaba.Text = fs.ReadLine()
                txtFukasaA.Text = fs.ReadLine()
                txtFukasaS.Text = fs.ReadLine()
                txtG01Mode.Text = fs.ReadLine()

                txtLOut.Text = fs.ReadLine()
                txtLIn.Text = fs.ReadLine()
                txtRIn.Text = fs.ReadLine()
                txtROut.Text = fs.ReadLine()

                txtY1.Text = fs.ReadLine()
                txtY2.Text = fs.ReadLine()
                txtY3.Text = fs.ReadLine()
                txtY4.Text = fs.ReadLine()
                ' The 24th line is converted to a number and selects which radio button is
                ' checked.
                G92 = fs.ReadLine()
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                txtDir.Text = fs.ReadLine()
                txtFileAra.Text = fs.ReadLine()
                txtFileSiage.Text = fs.ReadLine()
                txtFileCheck.Text = fs.ReadLine()

                fs.Close()
                End Using
            End If

            ' Label texts are replaced only in English mode. Otherwise the form keeps its existing
            ' texts.
            If English = True Then
                Me.Text = "U SLOT HORIZONTAL (TOOL CENTER)"

                Label1.Text = "U SLOT (TOOL CENTER) HORIZONTAL"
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

                Label12.Text = "Rough Check:"
                Label16.Text = "Roughing File:"
                Label24.Text = "Finish File:"

                Label17.Text = "Write Folder:"

                Label25.Text = "at Z10.0 Check"
                Label6.Text = "if Data in light blue Area is blank,it's Skipped."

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
            If English = True Then
                MsgBox(Curdr & "\UMizoC.ini can't read." & Chr(13) & Chr(10) & ex.Message)
            Else
                MsgBox(Curdr & "\UMizoC.iniファイルが読めません。" & Chr(13) & Chr(10) & ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Previews the check program. The file must already exist, since analysis only validates the
    ''' form and does not write anything.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim frm As New FormGraphKeyMizo()
        If analysis() = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' ZukeiPlot writes the slot outline to File9 before ncplot1 reads the program. The handler
        ' treats a return of 1 from ncplot1 as an error and does not show the graph form.
        ZukeiPlot(1)
        If ncplot1(FilePath3, 1) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Previews the roughing program and compares it against the outlines at roughing depth (flag
    ''' 1).
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim frm As New FormGraphKeyMizo()
        If analysis() = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ZukeiPlot(1)
        If ncplot1(FilePath, 1) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        frm.ShowDialog()
        frm.Dispose()


    End Sub

    ''' <summary>
    ''' Previews the finish program, with the outlines drawn at finish depth (flag 2).
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim frm As New FormGraphKeyMizo()
        If analysis() = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ZukeiPlot(2)
        If ncplot1(FilePath2, 2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the walls of every enabled slot to File9 under Curdr through the shared Ssw writer.
    ''' Each outline is written once at Z 0 and once at ZR, the roughing depth for flag 1 or the
    ''' finish depth otherwise. The walls are at full slot width, with no tool offset.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)

        Ssw = New System.IO.StreamWriter(Curdr & "\File9")
        Area1.clear()
        Dim I As Integer
        Dim ZR As Double
        Dim X_Feed, Y As Double
        Dim X_Short, Y_Short As Double
        Dim Rad, X_Feed2 As Double

        If flag = 1 Then
            ZR = -FukasaA
        Else
            ZR = -FukasaS
        End If
        ' Two corner points go to Area1.pnt. The first lies one Haba past Lout and YValue(1) at
        ' depth ZR. The second lies past Rout and YValue(4) at RapidZ.
        Area1.pnt(Lout - Haba, YValue(1) + Haba, ZR)
        Area1.pnt(Rout + Haba, YValue(4) - Haba, RapidZ)
        Rad = Haba / 2
        For I = 1 To 8
            If Umizo(I) = 1 Then
                ' Despite its name, X_Shortows holds a Y value, Y + Rad on the Rin side and Y -
                ' Rad on the Lin side. The arc centre is (X_Feed, Y) and its radius is Haba/2.
                If I < 5 Then
                    X_Feed2 = Rout
                    X_Feed = Rin + Rad
                    Y = YValue(I)
                    X_Short = Y + Rad
                    Y_Short = Y - Rad
                Else
                    X_Feed2 = Lout
                    X_Feed = Lin - Rad
                    Y = YValue(9 - I)
                    X_Short = Y - Rad
                    Y_Short = Y + Rad
                End If

                ' Each outline is written as three records. A "1011" record holds a straight line
                ' as two X Y Z points. A "-9988" record holds the arc centre, radius, a 3, and its
                ' start and end points. A final "1011" record holds the return line.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(X_Feed2 & " " & X_Short & " " & "0" & " " & X_Feed & " " & X_Short & " " & "0")
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(X_Feed & " " & Y & " " & Rad & " " & "3" & " " & X_Feed & " " & X_Short & " " & "0" & " " & X_Feed & " " & Y_Short & " " & "0")
                Ssw.WriteLine("1011")
                Ssw.WriteLine(X_Feed & " " & Y_Short & " " & "0" & " " & X_Feed2 & " " & Y_Short & " " & "0")

                ' The same three records again at depth ZR.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(X_Feed2 & " " & X_Short & " " & ZR & " " & X_Feed & " " & X_Short & " " & ZR)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(X_Feed & " " & Y & " " & Rad & " " & "3" & " " & X_Feed & " " & X_Short & " " & ZR & " " & X_Feed & " " & Y_Short & " " & ZR)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(X_Feed & " " & Y_Short & " " & ZR & " " & X_Feed2 & " " & Y_Short & " " & ZR)
            End If
        Next

        ' "-9999" closes the record list before the file is closed for ncplot1 to use.
        Ssw.WriteLine("-9999")
        Ssw.Close()

    End Sub

    ''' <summary>
    ''' Blanking these boxes switches every slot off on the next analysis, because both sides then
    ''' lack their X values.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
        txtLOut.Text = "" : txtLIn.Text = "" : txtRIn.Text = "" : txtROut.Text = ""
        txtY1.Text = "" : txtY2.Text = "" : txtY3.Text = "" : txtY4.Text = ""

    End Sub

    ''' <summary>
    ''' Needs only the folder and this file name. It rebuilds FilePath3 directly and does not run
    ''' analysis.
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
        ' The path is wrapped in Chr(34) quotes, so a folder or file name with spaces reaches
        ' UseEditor as one argument.
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", vbNormalFocus)

    End Sub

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
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", vbNormalFocus)

    End Sub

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
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", vbNormalFocus)

    End Sub

    ''' <summary>
    ''' Run-time estimate for the roughing file. RapidZ is stored in Pmd(3) before GetNcTime reads
    ''' the file, and a return of 1 is treated as an error.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim frm As New FormNcTime()
        If analysis() = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frm.LblFile.Text = txtFileAra.Text
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The same estimate for the finish file, with the finish file name shown on the result form.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim frm As New FormNcTime()
        If analysis() = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frm.LblFile.Text = txtFileSiage.Text
        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Class
