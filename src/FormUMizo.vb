' Turns the form's tool, slot and coordinate entries into three NC programs for up to eight
' U-shaped slots: a check program, a roughing program and a finishing program. analysis validates
' the text boxes and copies them into shared values (CutAD, Haba, FukasaA, Umizo, YValue and
' others) and into the three path fields. btnExe_Click, the display buttons and the time buttons
' each call it first and then read those shared values. Slots 1–4 lie on the right side between
' Rin and Rout, and slots 5–8 mirror them on the left between Lin and Lout, with each right/left
' pair sharing one Y row. The display buttons write an outline through ZukeiPlot and pass the
' chosen program to ncplot1, the time buttons pass it to GetNcTime, and all entries are saved to
' UMizo.ini on closing and read back in the same line order on load.
Imports System.IO

Public Class FormUMizo
    ''' <summary>
    ''' FilePath, FilePath2 and FilePath3 are the roughing, finishing and check program paths.
    ''' analysis sets all three from txtDir plus the three file-name boxes, while each edit button
    ''' rebuilds only its own path, so the display and time buttons rely on the values analysis
    ''' stored just before them.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    ''' <summary>
    ''' Returns True only after every check passes. On the first failing check it shows a message in
    ''' the selected language and returns False, but the shared values assigned before that check
    ''' stay overwritten. Callers must not use the paths or slot values when it returns False.
    ''' </summary>
    Private Function analysis() As Boolean
        ' The tool, feed, depth, height and count boxes are mandatory here. The side X boxes, the
        ' four Y boxes and the file boxes are checked separately further down, because a blank
        ' coordinate only disables slots.
        If txtZrapid.Text = "" Or _
               txtHaba.Text = "" Or txtFukasaA.Text = "" Or _
               txtFukasaS.Text = "" Or _
               txtADia.Text = "" Or txtAD.Text = "" Or _
               txtAFeed.Text = "" Or txtASpeed.Text = "" Or _
               txtZKirikomi.Text = "" Or _
               txtSDia.Text = "" Or txtSD.Text = "" Or _
               txtSFeed.Text = "" Or txtSSpeed.Text = "" Or _
               txtSKaisu.Text = "" Or txtG01Mode.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If

        ' Each text box is assigned straight to a shared value. An InvalidCastException raised by
        ' any of these assignments lands in the Catch at the bottom, which asks for a numeric
        ' entry.
        Try
        CutAD = txtADia.Text : CutSD = txtSDia.Text
        ' Both diameters must be positive, and further down each must also fit inside Haba.
        If CutAD <= 0 Or CutSD <= 0 Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Radii are plain halves, e.g. a 10.0 diameter gives 5.0.
        CutAR = CutAD / 2 : CutSR = CutSD / 2

        ' ZKirikomi is the roughing step per level. It must be positive and, further down, no
        ' larger than FukasaA, so the first level at -ZKirikomi never lies below the roughing
        ' depth.
        ZKirikomi = txtZKirikomi.Text
        If ZKirikomi <= 0 Then
            If English Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' SKaisu becomes the repeat count of the finishing contour per slot, so zero or negative
        ' counts are rejected.
        SKaisu = txtSKaisu.Text
        If SKaisu <= 0 Then
            If English Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", , "エラー！")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        ' The offset D numbers are written into the G41 blocks with format "0", and the feed and
        ' speed become the F and S words, so none of them may be zero or negative.
        OfsAD = txtAD.Text : FeedA = txtAFeed.Text : SpeedA = txtASpeed.Text
        If OfsAD <= 0 Or FeedA <= 0 Or SpeedA <= 0 Then
            If English Then
                MsgBox("Roughing Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        OfsSD = txtSD.Text : FeedS = txtSFeed.Text : SpeedS = txtSSpeed.Text
        If OfsSD <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' RapidZ is the header Z, the retract height after each slot and the upper bound of the
        ' plot area, so it must be above zero.
        RapidZ = txtZrapid.Text
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' G01Mode may be zero. The programs rapid down to G01Mode above the cutting level and feed
        ' from there, so zero means the rapid move ends right at the cutting level.
        G01Mode = txtG01Mode.Text
        If G01Mode < 0 Then
            If English Then
                MsgBox("GO1 Mode Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Haba must be at least as wide as both cutters. It is halved later, and every slot
        ' contour is built around that half.
        Haba = txtHaba.Text
        If Haba <= 0 Then
            If English Then
                MsgBox("Width is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("幅が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        ElseIf Haba < CutAD Or Haba < CutSD Then
            If English Then
                MsgBox("Width is less than Cutter Diameter.", , "Error!")
            Else
                MsgBox("幅が切削工具より狭くなっています。", , "エラー！")
            End If
            Return False
        End If
        ' Haba2 holds half of Haba; the generators compute the same half again as r.
        Haba2 = Haba / 2

        ' Both depths must be positive. Only FukasaA is compared with ZKirikomi, because finishing
        ' cuts at FukasaS in a single level.
        FukasaA = txtFukasaA.Text : FukasaS = txtFukasaS.Text
        If FukasaA <= 0 Or FukasaS <= 0 Then
            If English Then
                MsgBox("Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        ElseIf ZKirikomi > FukasaA Then
            If English Then
                MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", , "エラー！")
            End If
            Return False
        End If

        Dim i As Integer
        ' Slots 1–4 are switched on only when both right-side X boxes hold values. Rin must then
        ' be smaller than Rout, e.g. Rin 10 and Rout 30, so each right slot starts at X 30 and
        ' runs in toward 10.
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            For i = 1 To 4
                Umizo(i) = 0
            Next i
        Else
            For i = 1 To 4
                Umizo(i) = 1
            Next i
            Rin = txtRIn.Text : Rout = txtROut.Text
            If Rin >= Rout Then
                If English Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If
        ' The left side is mirrored. Lout must be smaller than Lin, e.g. Lout -30 and Lin -10, and
        ' slots 5–8 start at Lout and run toward Lin.
        If txtLIn.Text = "" Or txtLOut.Text = "" Then
            For i = 5 To 8
                Umizo(i) = 0
            Next i
        Else
            For i = 5 To 8
                Umizo(i) = 1
            Next i
            Lin = txtLIn.Text : Lout = txtLOut.Text
            If Lout >= Lin Then
                If English Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' Each Y row serves one right slot and one left slot: row n pairs slot n with slot 9 − n.
        ' A blank Y1 disables slots 1 and 8, and a blank Y4 disables 4 and 5. A filled row keeps
        ' whatever the X checks above decided.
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
        Catch ex As InvalidCastException
            If English Then
                MsgBox("Input a Numeric Value.", , "Error!")
            Else
                MsgBox("数値を入力してください。", , "エラー！")
            End If
            Return False
        End Try

        'G92の有無
        If RdoBtnYes.Checked = True Then
            ' G92 = 1 makes every program header set the current position as X0 Y0 Z RapidZ with
            ' G92, instead of moving there.
            G92 = 1
        Else
            G92 = 0
        End If

        'ファイル名とディレクトリの問題（なし）
        If txtDir.Text = "" Or _
           txtFileAra.Text = "" Or txtFileSiage.Text = "" Or _
           txtFileCheck.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If
        ' Paths are joined with a backslash and are not checked for existence here. The callers
        ' test existence themselves.
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

        Return True
    End Function

    ''' <summary>
    ''' Writes the check, roughing and finishing programs in that order from the values analysis
    ''' stored. The same per-slot geometry appears in all three generators and in ZukeiPlot, so the
    ''' preview matches the programs only while these copies agree.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        ' The thread culture is saved before anything else, so Finally can restore it even when
        ' analysis fails or the user cancels.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If analysis() = False Then Exit Sub

            ' One prompt covers all three files. OK lets every StreamWriter below replace its
            ' existing file.
            If System.IO.File.Exists(FilePath) = True Or _
                System.IO.File.Exists(FilePath2) = True Or _
                System.IO.File.Exists(FilePath3) = True Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                End If
            End If

            Dim i As Integer
            Dim j As Integer
            Dim r As Double
            Dim k As Double, m As Double, n As Double
            Dim o As Double, G03J As Double
            Dim X As Double, G420 As Integer
            Dim Slh As Double, Dpt As Double, ZCutTimes As Double

            ' The culture is switched only after analysis, so the text boxes are still read with
            ' the user's culture. Format then writes a period as the decimal separator in every
            ' coordinate.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' The check program plunges once to full roughing depth at the first enabled slot. It
            ' then traces every enabled contour at Z 10.0 instead of at depth.
            Dim sw As StreamWriter = New StreamWriter(FilePath3)
            sw.WriteLine("%")
            sw.WriteLine("(U SLOT ROUGHING CHECK -OFFSET G41)")
            sw.WriteLine("(WIDTH " & Format(Haba, "0.00") & _
                            "  DEPTH " & Format(FukasaA, "0.00") & ")")
            sw.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            ' All three files share this header: either a G92 origin set at RapidZ, or an absolute
            ' rapid to RapidZ followed by a move to X0 Y0. The Z move comes first, so the tool is
            ' raised before it crosses the part.
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(SpeedA, "0"))
            sw.WriteLine("F" & Format(FeedA, "0"))
            sw.WriteLine("M03")

            ' Dpt is negative because the slot top is drawn at Z 0 in ZukeiPlot: FukasaA 5.0 gives
            ' a bottom at Z -5.0.
            Dpt = -FukasaA
            r = Haba / 2 ' Ｒ：　Ｕ溝の幅の半分の幅だけオフセットする

            ' G420 records whether the one-time plunge has been written. ZCutTimes is the fixed Z
            ' 10.0 at which the check contours run.
            G420 = 0 : ZCutTimes = 10 : 'ＧＯ４１Mode 開始

            ' Every slot number gets its marker comment even when disabled, so the file always
            ' lists NO. 1 to NO. 8.
            For i = 1 To 8
                sw.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then
                    ' A right-side slot traced with Rin 10, Rout 30, Haba 8 (r 4) and Y 20: start
                    ' at X30 Y20, G41 feed to Y24, feed to X14, G03 arc to Y16 with J -4 (arc
                    ' centre X14 Y20), feed back to X30, then G40 back to Y20.
                    If i < 5 Then
                        X = Rout
                        k = Rin + r
                        m = YValue(i)
                        n = m + r
                        o = m - r
                        G03J = -r
                    Else
                        ' Left-side slots mirror this. They take Y from row 9 − i (slot 5 uses Y4,
                        ' slot 8 uses Y1), run from Lout toward Lin − r, enter on the lower edge m
                        ' − r and arc with J +r up to m + r.
                        X = Lout
                        k = Lin - r
                        m = YValue(9 - i)
                        n = m - r
                        o = m + r
                        G03J = +r
                    End If

                    'まず　Ｘ座標、Ｙ座標に移動する
                    sw.WriteLine("G00X" & Format(X, "0.000") & "Y" & Format(m, "0.000"))

                    ' This happens at the first enabled slot only: rapid to G01Mode above the
                    ' first roughing level, feed to full depth, then M01 and M03 before rising to
                    ' Z 10.0. Every later slot drops straight to Z 10.0 from RapidZ.
                    If G420 = 0 Then '１回目の切り込み
                        sw.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                        sw.WriteLine("G01Z" & Format(Dpt, "0.000"))
                        sw.WriteLine("M01")
                        sw.WriteLine("M03")
                        sw.WriteLine("G01Z" & Format(ZCutTimes, "0.000")) 'Ｚ１０．０
                        G420 = 1

                    Else
                        sw.WriteLine("G00Z" & Format(ZCutTimes, "0.000")) 'Ｚ１０．０
                    End If

                    ' Compensation is switched on by the Y move into the slot and off by the Y
                    ' move back to the centre line, so the contour between them is cut with the D
                    ' offset applied.
                    sw.WriteLine("G41G01Y" & Format(n, "0.000") & "D" & Format(OfsAD, "0"))
                    sw.WriteLine("G01X" & Format(k, "0.000"))
                    sw.WriteLine("G03Y" & Format(o, "0.000") & "J" & Format(G03J, "0.000"))
                    sw.WriteLine("G01X" & Format(X, "0.000"))
                    sw.WriteLine("G40G01Y" & Format(m, "0.000"))
                    sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next i

            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            ' The roughing program repeats the slot contour at successive levels down to FukasaA.
            Dim sw1 As StreamWriter = New StreamWriter(FilePath)
            sw1.WriteLine("%")
            sw1.WriteLine("(U SLOT ROUGHING -OFFSET G41)")
            sw1.WriteLine("(WIDTH " & Format(Haba, "0.00") & _
                            "  DEPTH " & Format(FukasaA, "0.00") & ")")
            sw1.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            sw1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                sw1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw1.WriteLine("G00X0Y0")
            End If
            sw1.WriteLine("S" & Format(SpeedA, "0"))
            sw1.WriteLine("F" & Format(FeedA, "0"))
            sw1.WriteLine("M03")

            Dpt = -FukasaA
            r = Haba / 2 ' Ｒ：　Ｕ溝の幅の半分の幅だけオフセットする

            For i = 1 To 8
                sw1.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then
                    If i < 5 Then
                        X = Rout
                        k = Rin + r
                        m = YValue(i)
                        n = m + r
                        o = m - r
                        G03J = -r
                    Else
                        X = Lout
                        k = Lin - r
                        m = YValue(9 - i)
                        n = m - r
                        o = m + r
                        G03J = +r
                    End If

                    ' Slh is the current cutting level; it starts one step below Z 0.
                    Slh = -ZKirikomi

                    'まず　Ｘ座標、Ｙ座標に移動する
                    sw1.WriteLine("G00X" & Format(X, "0.000") & "Y" & Format(m, "0.000"))
                    sw1.WriteLine("G00Z" & Format(Slh + G01Mode, "0.000"))
                    ' Level stepping with ZKirikomi 2 and FukasaA 5 gives passes at -2 and -4. The
                    ' remaining 1 is less than a step, so Slh is set to -5 for a last pass. At Slh
                    ' equal to Dpt, one more step drops it below Dpt and ends the loop. With
                    ' FukasaA 4 the passes are -2 and -4 only.
                    Do While True
                        sw1.WriteLine("G01Z" & Format(Slh, "0.000"))
                        sw1.WriteLine("G41G01Y" & Format(n, "0.000") & "D" & Format(OfsAD, "0"))
                        sw1.WriteLine("G01X" & Format(k, "0.000"))
                        sw1.WriteLine("G03Y" & Format(o, "0.000") & "J" & Format(G03J, "0.000"))
                        sw1.WriteLine("G01X" & Format(X, "0.000"))
                        sw1.WriteLine("G40G01Y" & Format(m, "0.000"))
                        ' Slh reaches Dpt only by the assignment in the last branch (or at the
                        ' start when ZKirikomi equals FukasaA), so the equality test compares
                        ' identical values.
                        If (Slh - Dpt) > ZKirikomi Then
                            Slh -= ZKirikomi
                        ElseIf Slh = Dpt Then
                            Slh -= ZKirikomi
                        Else
                            Slh = Dpt
                        End If
                        If Slh < Dpt Then
                            Exit Do
                        End If
                    Loop
                    ' The tool retracts to RapidZ only after the last level. Between levels it
                    ' stays down, and the next level's G01 Z move feeds from the previous one.
                    sw1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next i

            sw1.WriteLine("G00X0Y0")
            sw1.WriteLine("M05")
            sw1.WriteLine("M02")
            sw1.WriteLine("%")
            sw1.Close()

            ' The finishing program cuts every enabled slot at FukasaS in one level, using the
            ' finishing tool's D number, feed and speed.
            Dim sw2 As StreamWriter = New StreamWriter(FilePath2)
            sw2.WriteLine("%")
            sw2.WriteLine("(U SLOT FINISH -OFFSET G41)")
            sw2.WriteLine("(WIDTH " & Format(Haba, "0.00") & _
                                    "  DEPTH " & Format(FukasaS, "0.00") & ")")
            sw2.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  D" & Format(OfsSD, "0") & ")")
            sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & _
                                                  "  FINISH " & Format(SKaisu, "0") & " TIMES)")
            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If
            sw2.WriteLine("S" & Format(SpeedS, "0"))
            sw2.WriteLine("F" & Format(FeedS, "0"))
            sw2.WriteLine("M03")

            ' Dpt still holds the roughing depth from the loop above, so it is reset here to the
            ' finishing depth.
            Dpt = -FukasaS 'FukasaS初期化
            r = Haba / 2 ' Ｒ：　Ｕ溝の幅の半分の幅だけオフセットする

            For i = 1 To 8
                sw2.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then '配置が１の時
                    If i < 5 Then
                        X = Rout
                        k = Rin + r
                        m = YValue(i)
                        n = m + r
                        o = m - r
                        G03J = -r
                    Else
                        X = Lout
                        k = Lin - r
                        m = YValue(9 - i)
                        n = m - r
                        o = m + r
                        G03J = +r
                    End If

                    'まず　Ｘ座標、Ｙ座標に移動する
                    sw2.WriteLine("G00X" & Format(X, "0.000") & "Y" & Format(m, "0.000"))
                    ' Rapid to G01Mode above FukasaS, then feed straight to depth. There is no
                    ' stepping, so the finishing tool enters at full depth in one move.
                    sw2.WriteLine("G00Z" & Format(Dpt + G01Mode, "0.000"))
                    sw2.WriteLine("G01Z" & Format(Dpt, "0.000"))

                    ' The identical contour is written SKaisu times with the same D number; e.g.
                    ' SKaisu 2 gives two consecutive passes per slot.
                    For j = 1 To SKaisu
                        sw2.WriteLine("G41G01Y" & Format(n, "0.000") & "D" & Format(OfsSD, "0"))
                        sw2.WriteLine("G01X" & Format(k, "0.000"))
                        sw2.WriteLine("G03Y" & Format(o, "0.000") & "J" & Format(G03J, "0.000"))
                        sw2.WriteLine("G01X" & Format(X, "0.000"))
                        sw2.WriteLine("G40G01Y" & Format(m, "0.000"))
                    Next j

                    sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next i

            sw2.WriteLine("G00X0Y0")
            sw2.WriteLine("M05")
            sw2.WriteLine("M02")
            sw2.WriteLine("%")
            sw2.Close()

            ' Reached only after all three files have been closed.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any failure while writing, including file access errors, is reported only by its
            ' message.
            MsgBox(ex.Message)
        Finally
            ' Restores the culture saved at entry, whichever path the method took.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder browser at the current directory text and copies the choice back only on
    ''' OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves every form entry to UMizo.ini in Curdr, one per line. The line order must match
    ''' FormSlide_Load exactly, because loading assigns lines by position. Blank fields are saved as
    ''' empty lines and come back blank.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim sw As StreamWriter = New StreamWriter(Curdr & "\UMizo.ini")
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
            sw.WriteLine(txtLOut.Text)
            sw.WriteLine(txtLIn.Text)
            sw.WriteLine(txtRIn.Text)
            sw.WriteLine(txtROut.Text)
            sw.WriteLine(txtY1.Text)
            sw.WriteLine(txtY2.Text)
            sw.WriteLine(txtY3.Text)
            sw.WriteLine(txtY4.Text)
            ' The G92 choice is stored as 1 or 0, so FormSlide_Load can restore the radio buttons.
            If RdoBtnYes.Checked = True Then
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
            ' A failed write is reported but does not stop the form from closing.
            If English Then
                MsgBox(Curdr & "\UMizo.ini file is can't Write." & vbCrLf _
                       & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\UMizo.iniファイルが書き込めません。" & vbCrLf _
                       & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sets Curdr to the application folder, restores the saved entries if UMizo.ini exists, and
    ''' switches captions to English when English is set. A read error skips the rest of the loading
    ''' and the caption switch, and is reported.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr must be set first, because both the ini path here and the File9 path in ZukeiPlot
        ' are built from it.
        Curdr = Application.StartupPath
        Try
            Dim sText As String
            If System.IO.File.Exists(Curdr & "\UMizo.ini") = True Then
                Using sr As StreamReader = New StreamReader(Curdr & "\UMizo.ini")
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
                txtLOut.Text = sr.ReadLine()
                txtLIn.Text = sr.ReadLine()
                txtRIn.Text = sr.ReadLine()
                txtROut.Text = sr.ReadLine()
                txtY1.Text = sr.ReadLine()
                txtY2.Text = sr.ReadLine()
                txtY3.Text = sr.ReadLine()
                txtY4.Text = sr.ReadLine()
                ' The line after the Y boxes holds the G92 flag; any value other than 1 selects
                ' the No button.
                sText = sr.ReadLine() : G92 = sText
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

            ' Only captions change; without English, the designer texts remain.
            If English Then
                Me.Text = "U SLOT (OFFSET G41)"
                Label1.Text = "U SLOT (OFFSET G41)"
                Label20.Text = "ROUGHING TOOL"
                Label21.Text = "FINISH TOOL"
                Label2.Text = "Diameter:"
                Label18.Text = "Offset D No.:"
                Label22.Text = "Z Down:"
                Label7.Text = "Feed Rate:"
                Label14.Text = "Spindle Speed:"
                Label27.Text = "Diameter:"
                Label26.Text = "Offset D No.:"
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
            If English Then
                MsgBox(Curdr & "\UMizo.ini can't read." & vbCrLf _
                       & ex.Message)
            Else
                MsgBox(Curdr & "\UMizo.iniファイルが読めません。" & vbCrLf _
                       & ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Previews the check program. analysis refreshes the shared values and FilePath3, ZukeiPlot
    ''' writes the slot outline, and ncplot1 reads the NC file. A return of 1 from ncplot1 stops
    ''' before FormGraphKeyMizo is shown.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim ObjForm As New FormGraphKeyMizo
        If analysis() = True Then
            If System.IO.File.Exists(FilePath3) = False Then 'ファイル名が無い時
                If English Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            ' Flag 1 draws the outline at the roughing depth, which is also the depth the check
            ' program plunges to.
            ZukeiPlot(1)
            If ncplot1(FilePath3, 1) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If

            '作図をして、図を描く
            ObjForm.ShowDialog()
            ObjForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The same sequence as BtnDispC_Click, for the roughing program in FilePath.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim ObjForm As New FormGraphKeyMizo
        If analysis() = True Then
            If System.IO.File.Exists(FilePath) = False Then 'ファイル名が無い時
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

            '作図をして、図を描く
            ObjForm.ShowDialog()
            ObjForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The same sequence for the finishing program in FilePath2. It passes 2 to both ZukeiPlot and
    ''' ncplot1, so the outline is drawn at FukasaS.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim ObjForm As New FormGraphKeyMizo
        If analysis() = True Then
            If System.IO.File.Exists(FilePath2) = False Then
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

            '作図をして、図を描く
            ObjForm.ShowDialog()
            ObjForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Writes the slot outlines for the preview to File9 in Curdr through the shared writer Ssw,
    ''' after clearing Area1 and giving it two corner points. Flag 1 uses -FukasaA as the bottom;
    ''' any other value uses -FukasaS.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Ssw = New StreamWriter(Curdr & "\File9")
        Area1.clear()

        Dim i As Integer
        Dim Rin2 As Double, Rout1 As Double
        Dim Y0 As Double, Y1 As Double, Y2 As Double
        Dim r As Double, Dpt As Double

        If flag = 1 Then ' "1"=荒取り, "2"=仕上げ
            Dpt = -FukasaA
        Else
            Dpt = -FukasaS
        End If
        ' The corners extend the range by Haba beyond the outer coordinates: from Lout − Haba and
        ' YValue(1) + Haba at the bottom Dpt, to Rout + Haba and YValue(4) − Haba at RapidZ.
        Area1.pnt(Lout - Haba, YValue(1) + Haba, Dpt)
        Area1.pnt(Rout + Haba, YValue(4) - Haba, RapidZ)

        r = Haba / 2 ' Ｒ：　Ｕ溝の幅の半分の幅だけオフセットする

        ' Uses the same per-slot numbers as btnExe_Click, drawn as the uncompensated contour:
        ' edges at Y0 ± r and arc centre at Rin + r or Lin − r.
        For i = 1 To 8
            If Umizo(i) = 1 Then
                If i < 5 Then
                    Rout1 = Rout
                    Rin2 = Rin + r
                    Y0 = YValue(i)
                    Y1 = Y0 + r
                    Y2 = Y0 - r
                Else
                    Rout1 = Lout
                    Rin2 = Lin - r
                    Y0 = YValue(9 - i)
                    Y1 = Y0 - r
                    Y2 = Y0 + r
                End If

                ' 平行な線　Ｘ軸に平行な部分
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Rout1) & " " & CStr(Y1) & " " & CStr(0) & " " & _
                              CStr(Rin2) & " " & CStr(Y1) & " " & CStr(0))
                Ssw.WriteLine("-9988")

                ' 半円の部分
                Ssw.WriteLine(CStr(Rin2) & " " & CStr(Y0) & " " & CStr(r) & " " & _
                              CStr(3) & " " & CStr(Rin2) & " " & CStr(Y1) & " " & CStr(0) & " " & _
                              CStr(Rin2) & " " & CStr(Y2) & " " & CStr(0))

                ' 平行な線　Ｘ軸に平行な部分
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Rin2) & " " & CStr(Y2) & " " & CStr(0) & " " & _
                              CStr(Rout1) & " " & CStr(Y2) & " " & CStr(0))

                '下部のＺ底を描く
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Rout1) & " " & CStr(Y1) & " " & CStr(Dpt) & " " & _
                              CStr(Rin2) & " " & CStr(Y1) & " " & CStr(Dpt))
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(CStr(Rin2) & " " & CStr(Y0) & " " & CStr(r) & " " & _
                              CStr(3) & " " & CStr(Rin2) & " " & CStr(Y1) & " " & CStr(Dpt) & " " & _
                              CStr(Rin2) & " " & CStr(Y2) & " " & CStr(Dpt))
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Rin2) & " " & CStr(Y2) & " " & CStr(Dpt) & " " & _
                              CStr(Rout1) & " " & CStr(Y2) & " " & CStr(Dpt))
            End If
        Next i

        ' -9999 closes the record list. Ssw is closed here, before the caller goes on to ncplot1.
        Ssw.WriteLine("-9999")
        Ssw.Close()
    End Sub

    ''' <summary>
    ''' Clearing these boxes disables every slot on the next analysis, while the tool and file
    ''' settings stay.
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

    ''' <summary>
    ''' Opens the check program in the editor named by UseEditor. Only the directory and this one
    ''' file name are required, so it works even before analysis has passed.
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
        ' The path is wrapped in double quotes, so folders or names containing spaces reach the
        ' editor as one argument.
        Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' The same as btnEditC_Click, for the roughing file.
    ''' </summary>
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

    ''' <summary>
    ''' The same as btnEditC_Click, for the finishing file.
    ''' </summary>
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
        Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Handles the roughing program. After analysis the file must exist; GetNcTime then reads it,
    ''' and a return of 1 stops before FormNcTime is shown modally with the file name in LblFile.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim objNcTime As New FormNcTime

        If analysis() = True Then
            If System.IO.File.Exists(FilePath) = False Then
                If English Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            ' Pmd(3) receives RapidZ before GetNcTime runs.
            Pmd(3) = RapidZ
            If GetNcTime(FilePath) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If

            objNcTime.LblFile.Text = txtFileAra.Text
            objNcTime.ShowDialog()
            objNcTime.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' The same as BtnTimeA_Click, for the finishing file in FilePath2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim objNcTime As New FormNcTime

        If analysis() = True Then
            If System.IO.File.Exists(FilePath2) = False Then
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

            objNcTime.LblFile.Text = txtFileSiage.Text
            objNcTime.ShowDialog()
            objNcTime.Dispose()
        End If
    End Sub

End Class
