' Builds three NC programs that mill horizontal U-slots with chamfered mouths: up to four slots
' open toward +X on the right and up to four open toward -X on the left. Each slot has a Y centre,
' a width and a chamfer. analysis validates the form and loads the shared values and the three
' file paths. btnExe_Click then writes a depth-check program, a stepped roughing program and a
' repeated finishing program from those values. The display and time buttons call analysis again
' first, so they always work from the current entries. The form's entries are saved to an ini file
' on closing and restored on load.
Option Strict Off
Option Explicit On
Imports System.IO
Imports VB = Microsoft.VisualBasic

Public Class FormUMizoCmen

    ''' <summary>
    ''' Full paths of the roughing, finishing and check programs. They are rebuilt by analysis, and
    ''' each edit button rebuilds its own path, from the folder box plus a file-name box.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Returns True only when every check passes. Along the way it fills the shared tool, feed,
    ''' depth, slot-enable (Umizo), coordinate and G92 values that btnExe_Click, ZukeiPlot and the
    ''' time buttons read. It stops at the first failing check, so values after that point keep
    ''' whatever an earlier call left in them.
    ''' </summary>
    Private Function analysis() As Boolean
        ' Only tool, depth and size fields are required here. The slot coordinate boxes may be
        ' blank, and a blank one disables slots further down instead of raising an error.
        If txtZrapid.Text = "" Or txtHaba.Text = "" Or txtFukasaA.Text = "" Or txtFukasaS.Text = "" Or txtCmen.Text = "" Or _
        txtADia.Text = "" Or txtAD.Text = "" Or txtAFeed.Text = "" Or txtASpeed.Text = "" Or txtZKirikomi.Text = "" Or _
        txtSDia.Text = "" Or txtSD.Text = "" Or txtSFeed.Text = "" Or txtSSpeed.Text = "" Or txtSKaisu.Text = "" Or _
        txtG01Mode.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If

        ' CDbl rejects non-numeric text by throwing, not by returning False. The Try below shows
        ' that as a message and returns False.
        Try
        ' Both cutter diameters must be above zero. The radii derived from them are not read
        ' anywhere in this form.
        CutAD = CDbl(txtADia.Text)
        CutSD = CDbl(txtSDia.Text)
        If CutAD <= 0 Or CutSD <= 0 Then ' ゼロ以下ならエラー
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        CutAR = CutAD / 2
        CutSR = CutSD / 2

        ZKirikomi = CDbl(txtZKirikomi.Text)
        If ZKirikomi <= 0 Then
            If English Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' CInt rounds to the nearest whole number, so an entry of 2.4 finish passes becomes 2, and
        ' an entry below 0.5 becomes 0 and fails this check.
        SKaisu = CInt(txtSKaisu.Text)
        If SKaisu <= 0 Then
            If English Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        ' Offset numbers, feeds and speeds are converted to Integer because they are written with
        ' the "0" format as whole words D, F and S in the programs.
        OfsAD = CInt(txtAD.Text)
        FeedA = CInt(txtAFeed.Text)
        SpeedA = CInt(txtASpeed.Text)
        If OfsAD <= 0 Or FeedA <= 0 Or SpeedA <= 0 Then
            If English Then
                MsgBox("Roughing Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        OfsSD = CInt(txtSD.Text)
        FeedS = CInt(txtSFeed.Text)
        SpeedS = CInt(txtSSpeed.Text)
        If OfsSD <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        '早送りＺを得る
        RapidZ = CDbl(txtZrapid.Text)
        ' The rapid height must be above zero, while the G01 approach height may be zero. A zero
        ' approach height makes the rapid descent stop exactly at the cutting level.
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If
        G01Mode = CDbl(txtG01Mode.Text)
        If G01Mode < 0 Then
            If English Then
                MsgBox("GO1 Mode Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If

        '幅を与える
        Cmen = CDbl(txtCmen.Text)
        Haba = CDbl(txtHaba.Text)
        If Haba <= 0 Or Cmen <= 0 Then
            If English Then
                MsgBox("Width or Chamfer is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("Ｃ面、又は幅が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The slot width must be at least both cutter diameters, because the contour drives the
        ' cutter along both walls of a slot that is Haba wide.
        If Haba < CutAD Or Haba < CutSD Then
            If English Then
                MsgBox("Width is less than Cutter Diameter.", , "Error!")
            Else
                MsgBox("幅が切削工具より狭くなっています。", , "エラー！")
            End If
            Return False
        End If
        Haba2 = Haba / 2 ' 幅の半分にしておく

        FukasaA = CDbl(txtFukasaA.Text)
        FukasaS = CDbl(txtFukasaS.Text)
        If FukasaA <= 0 Or FukasaS <= 0 Then
            If English Then
                MsgBox("Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' This keeps the first roughing level (-ZKirikomi) at or above the roughing bottom
        ' (-FukasaA). The finishing depth is not compared with either value.
        If ZKirikomi > FukasaA Then ' Z切り込みが、荒取り深さより大きければエラー
            If English Then
                MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", , "エラー！")
            End If
            Return False
        End If

        Dim ii As Integer
        ' Right-hand slots 1 to 4 are enabled together only when both inner and outer X are given.
        ' Otherwise all four are switched off and Rin and Rout are left untouched.
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            For ii = 1 To 4
                Umizo(ii) = 0
            Next ii
        Else
            For ii = 1 To 4
                Umizo(ii) = 1
            Next ii
            Rin = CDbl(txtRIn.Text) ' 座標を与える
            Rout = CDbl(txtROut.Text)
            ' On the right the slot bottom Rin must lie left of the outer edge Rout. For example,
            ' Rin 20 and Rout 50 passes, and 50 and 50 fails.
            If Rin >= Rout Then
                If English Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' Left-hand slots 5 to 8 follow the same rule and use the left inner and outer X.
        If txtLIn.Text = "" Or txtLOut.Text = "" Then
            For ii = 5 To 8
                Umizo(ii) = 0
            Next ii
        Else
            For ii = 5 To 8
                Umizo(ii) = 1
            Next ii
            Lin = CDbl(txtLIn.Text) ' 座標を与える
            Lout = CDbl(txtLOut.Text)
            ' The left side is the mirror case, so the outer edge Lout must be less than the
            ' bottom Lin. For example, Lout -50 and Lin -20 passes.
            If Lout >= Lin Then
                If English Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' Each Y box controls one right slot and its left mirror: Y1 controls slots 1 and 8, Y2
        ' controls 2 and 7, Y3 controls 3 and 6, and Y4 controls 4 and 5. This matches the
        ' YValue(9 - i) lookup used when the programs are built. A blank Y only clears flags, so
        ' it can never re-enable a side switched off above.
        If txtY1.Text = "" Then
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
        ' G92 = 1 makes each program open by declaring the current position as X0 Y0 at the rapid
        ' height instead of moving there.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' All three file names and the folder are required even for buttons that use only one of
        ' the files, because they all go through this check.
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        Else
            FilePath = txtDir.Text & "\" & txtFileAra.Text
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        End If

        Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    '///////////////////////////////////////////////////////////
    'ＮＣデータ作成実行処理
    '///////////////////////////////////////////////////////////
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        ' Non-numeric entries are reported by analysis itself. Other errors here land in the
        ' Catch and are shown as a message.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' One prompt covers all three files. If any of them exists and the user accepts, all
            ' three are rewritten.
            If analysis() = False Then Exit Sub
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True Or File.Exists(FilePath3) = True Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            End If

            Dim i As Integer
            Dim ZDown As Integer
            Dim n As Integer
            Dim l2 As Double
            Dim ZLast As Double
            Dim ZM As Double
            Dim ZM2 As Double
            Dim ACorner1X As Double
            Dim RR As Double
            Dim SCorner1X As Double
            Dim ACorner2X As Double
            Dim YY As Double
            Dim ACorner11X As Double
            Dim SCorner11X As Double
            Dim ACorner12X As Double
            Dim SCorner12X As Double

            'チェックファイル名 FILEPATH3
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' From here on the thread culture is invariant, so Format writes '.' as the decimal
            ' separator. analysis ran before the switch, so the entries were parsed with the
            ' user's culture. The Finally restores the saved culture.
            Dim Ssw3 As New StreamWriter(FilePath3)
            Ssw3.WriteLine("%")
            Ssw3.WriteLine("(U SLOT CHAMFER - HORIZONTAL ROUGHING CHECK -OFFSET G41)")
            Ssw3.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  CHAMFER " & Format(Cmen, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Ssw3.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            Ssw3.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            ' The G92 choice and the S, F and M03 lines are repeated in all three programs. The
            ' check program uses the roughing speed and feed.
            If G92 = 1 Then '2004.2.4
                Ssw3.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Ssw3.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Ssw3.WriteLine("G00X0Y0")
            End If

            Ssw3.WriteLine("S" & Format(SpeedA, "0"))
            Ssw3.WriteLine("F" & Format(FeedA, "0"))
            Ssw3.WriteLine("M03")
            ' The check program traces every slot at the fixed height Z10 (ZM) instead of cutting.
            ' ZDown makes only the first enabled slot make one plunge to the roughing bottom. That
            ' plunge is followed by an optional stop (M01), a spindle restart and a climb back to
            ' Z10.
            ZLast = -FukasaA
            l2 = Haba / 2       ' 係数として幅の半分を作っておく。
            ZDown = 0
            ZM = 10.0#
            ' Each slot number is written as a comment even when the slot is disabled, so the
            ' program always contains eight section markers.
            For i = 1 To 8   ' 各項目のチェック
                Ssw3.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then
                    ' Slots 1-4 lie on the right and open toward +X, from Rout in to Rin. Slots
                    ' 5-8 mirror them on the left, from Lout in to Lin, and take Y4 down to Y1
                    ' through YValue(9 - i).
                    If i < 5 Then ' 逆側の配列も考慮する (1-4)
                        ' Right-slot geometry, with Rout 50, Rin 20, Haba 10, Cmen 1, Y 0 and l2
                        ' 5. RR is 49 (the chamfer foot on the wall), the lead-in point is X60,
                        ' the arc centre X is 25, the upper wall is Y5 and the lower wall is Y-5.
                        ' The lead-in and lead-out Y values are 16 and -16. From (60,16) to (49,5)
                        ' both axes move by 11, so the chamfer is cut at 45 degrees and passes
                        ' through (50,6), one Cmen from the corner.
                        RR = Rout - Cmen
                        ACorner1X = Rout + CutAD
                        ACorner11X = Rout + 10
                        ACorner2X = Rin + l2
                        YY = YValue(i)
                        ACorner12X = YY + l2
                        SCorner12X = YY - l2
                        SCorner1X = ACorner12X + Cmen + 10
                        SCorner11X = SCorner12X - Cmen - 10
                        ZM2 = -l2
                    Else
                        ' The left slot mirrors the right one in X. It also swaps which wall comes
                        ' first, so the path starts on the lower wall (YY - l2), runs toward Lin
                        ' and ends on the upper wall.
                        RR = Lout + Cmen
                        ACorner1X = Lout - CutAD
                        ACorner11X = Lout - 10
                        ACorner2X = Lin - l2
                        YY = YValue(9 - i)
                        ACorner12X = YY - l2
                        SCorner12X = YY + l2
                        SCorner11X = SCorner12X + Cmen + 10
                        SCorner1X = ACorner12X - Cmen - 10
                        ZM2 = l2
                    End If
                    ' Every slot starts and ends at its centre line, one roughing-cutter diameter
                    ' outside the outer edge. All three programs use the roughing diameter here.
                    Ssw3.WriteLine("G00X" & Format(ACorner1X, "0.000") & "Y" & Format(YY, "0.000"))
                    ' The single plunge goes rapidly to the approach height below the G01 height,
                    ' then feeds to the full roughing depth, so the operator can stop at M01 and
                    ' inspect it.
                    If ZDown = 0 Then ' Ｚの下げ止まり
                        Ssw3.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                        Ssw3.WriteLine("G01Z" & Format(ZLast, "0.000"))
                        Ssw3.WriteLine("M01")
                        Ssw3.WriteLine("M03")
                        Ssw3.WriteLine("G01Z" & Format(ZM, "0.000"))
                        ZDown = 1
                    Else
                        Ssw3.WriteLine("G00Z" & Format(ZM, "0.000"))
                    End If
                    ' Cutter compensation is switched on during the 45-degree lead-in along the
                    ' extended chamfer line, and switched off only on the return to the centre
                    ' line.
                    Ssw3.WriteLine("G41G01X" & Format(ACorner11X, "0.000") & "Y" & Format(SCorner1X, "0.000") & "D" & Format(OfsAD, "0"))
                    Ssw3.WriteLine("G01X" & Format(RR, "0.000") & "Y" & Format(ACorner12X, "0.000"))
                    Ssw3.WriteLine("G01X" & Format(ACorner2X, "0.000"))
                    ' This is a counter-clockwise half circle of radius l2 around (ACorner2X, YY).
                    ' J is the centre offset from the current wall point. On the right the arc
                    ' runs from the upper wall through X = Rin to the lower wall. On the left J is
                    ' +l2, and the arc runs from the lower wall through X = Lin.
                    Ssw3.WriteLine("G03Y" & Format(SCorner12X, "0.000") & "J" & Format(ZM2, "0.000"))
                    Ssw3.WriteLine("G01X" & Format(RR, "0.000"))
                    Ssw3.WriteLine("G01X" & Format(ACorner11X, "0.000") & "Y" & Format(SCorner11X, "0.000"))
                    Ssw3.WriteLine("G40G01X" & Format(ACorner1X, "0.000") & "Y" & Format(YY, "0.000"))
                    ' Each enabled slot finishes with a retract to the rapid height before the
                    ' next slot's rapid XY move.
                    Ssw3.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next i
            ' All three programs end the same way: return to X0 Y0, spindle stop, end of program
            ' and the closing % line.
            Ssw3.WriteLine("G00X0Y0")
            Ssw3.WriteLine("M05")
            Ssw3.WriteLine("M02")
            Ssw3.WriteLine("%")
            Ssw3.Close()

            '荒取りファイル名 FILEPATH
            Dim Ssw As New StreamWriter(FilePath)
            ' The roughing program repeats the slot contour at depths stepping down by ZKirikomi
            ' until the roughing bottom is reached.
            Ssw.WriteLine("%")
            Ssw.WriteLine("(U SLOT CHAMFER - HORIZONTAL ROUGHING -OFFSET G41)")
            Ssw.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  CHAMFER " & Format(Cmen, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Ssw.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            Ssw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then '2004.2.4
                Ssw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Ssw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Ssw.WriteLine("G00X0Y0")
            End If
            Ssw.WriteLine("S" & Format(SpeedA, "0"))
            Ssw.WriteLine("F" & Format(FeedA, "0"))
            Ssw.WriteLine("M03")
            ZLast = -FukasaA
            l2 = Haba / 2       ' 係数として幅の半分を作っておく。
            For i = 1 To 8   ' 各項目のチェック
                Ssw.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then
                    If i < 5 Then ' 逆側の配列も考慮する (1-4)
                        RR = Rout - Cmen
                        ACorner1X = Rout + CutAD
                        ACorner11X = Rout + 10
                        ACorner2X = Rin + l2
                        YY = YValue(i)
                        ACorner12X = YY + l2
                        SCorner12X = YY - l2
                        SCorner1X = ACorner12X + Cmen + 10
                        SCorner11X = SCorner12X - Cmen - 10
                        ZM2 = -l2
                    Else
                        RR = Lout + Cmen
                        ACorner1X = Lout - CutAD
                        ACorner11X = Lout - 10
                        ACorner2X = Lin - l2
                        YY = YValue(9 - i)
                        ACorner12X = YY - l2
                        SCorner12X = YY + l2
                        SCorner11X = SCorner12X + Cmen + 10
                        SCorner1X = ACorner12X - Cmen - 10
                        ZM2 = l2
                    End If
                    ' Each slot restarts at the first depth level. The rapid approach stops
                    ' G01Mode above that level, and the rest of the way down is a feed move.
                    ZM = -ZKirikomi
                    Ssw.WriteLine("G00X" & Format(ACorner1X, "0.000") & "Y" & Format(YY, "0.000"))
                    Ssw.WriteLine("G00Z" & Format(ZM + G01Mode, "0.000"))
                    ' Between levels the tool does not retract. It feeds straight down at the
                    ' start point outside the part, which is where the previous pass ended.
                    Do
                        Ssw.WriteLine("G01Z" & Format(ZM, "0.000"))
                        Ssw.WriteLine("G41G01X" & Format(ACorner11X, "0.000") & "Y" & Format(SCorner1X, "0.000") & "D" & Format(OfsAD, "0"))
                        Ssw.WriteLine("G01X" & Format(RR, "0.000") & "Y" & Format(ACorner12X, "0.000"))
                        Ssw.WriteLine("G01X" & Format(ACorner2X, "0.000"))
                        Ssw.WriteLine("G03Y" & Format(SCorner12X, "0.000") & "J" & Format(ZM2, "0.000"))
                        Ssw.WriteLine("G01X" & Format(RR, "0.000"))
                        Ssw.WriteLine("G01X" & Format(ACorner11X, "0.000") & "Y" & Format(SCorner11X, "0.000"))
                        Ssw.WriteLine("G40G01X" & Format(ACorner1X, "0.000") & "Y" & Format(YY, "0.000"))
                        ' For depth 5 and step 2 the passes are at -2, -4 and -5. The last gap of
                        ' 1 is clamped to ZLast, and then ZM drops to -7 and ends the loop. For
                        ' depth 4 and step 2 the passes are at -2 and -4 only, because a remaining
                        ' gap equal to the step is also clamped to ZLast.
                        If ZM - ZLast > ZKirikomi Then
                            ZM = ZM - ZKirikomi
                        Else
                            If ZM = ZLast Then
                                ZM = ZM - ZKirikomi
                            Else
                                ZM = ZLast
                            End If
                        End If
                    Loop While ZM >= ZLast
                    ' The retract happens once per slot, after its deepest pass.
                    Ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next i
            Ssw.WriteLine("G00X0Y0")
            Ssw.WriteLine("M05")
            Ssw.WriteLine("M02")
            Ssw.WriteLine("%")
            Ssw.Close()

            '仕上げファイル名 FILEPATH2
            Dim Ssw2 As New StreamWriter(FilePath2)
            ' The finishing program cuts each slot only at the finish depth. It repeats the full
            ' contour SKaisu times with the finishing offset, feed and speed.
            Ssw2.WriteLine("%")
            Ssw2.WriteLine("(U SLOT CHAMFER - HORIZONTAL FINISH -OFFSET G41)")
            Ssw2.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  CHAMFER " & Format(Cmen, "0.00") & "  DEPTH " & Format(FukasaS, "0.00") & ")")
            Ssw2.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  D" & Format(OfsSD, "0") & ")")
            Ssw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  FINISH " & Format(SKaisu, "0") & " TIMES)")
            If G92 = 1 Then '2004.2.4
                Ssw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Ssw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Ssw2.WriteLine("G00X0Y0")
            End If
            Ssw2.WriteLine("S" & Format(SpeedS, "0"))
            Ssw2.WriteLine("F" & Format(FeedS, "0"))
            Ssw2.WriteLine("M03")
            ' The finishing depth is independent of the roughing depth. Depth checks in analysis
            ' apply only to each value on its own and to the roughing step.
            ZLast = -FukasaS
            l2 = Haba / 2       ' 係数として幅の半分を作っておく。
            For i = 1 To 8   ' 各項目のチェック
                Ssw2.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")
                If Umizo(i) = 1 Then
                    If i < 5 Then ' 逆側の配列も考慮する (1-4)
                        RR = Rout - Cmen
                        ACorner1X = Rout + CutAD
                        ACorner11X = Rout + 10
                        ACorner2X = Rin + l2
                        YY = YValue(i)
                        ACorner12X = YY + l2
                        SCorner12X = YY - l2
                        SCorner1X = ACorner12X + Cmen + 10
                        SCorner11X = SCorner12X - Cmen - 10
                        ZM2 = -l2
                    Else
                        RR = Lout + Cmen
                        ACorner1X = Lout - CutAD
                        ACorner11X = Lout - 10
                        ACorner2X = Lin - l2
                        YY = YValue(9 - i)
                        ACorner12X = YY - l2
                        SCorner12X = YY + l2
                        SCorner11X = SCorner12X + Cmen + 10
                        SCorner1X = ACorner12X - Cmen - 10
                        ZM2 = l2
                    End If
                    Ssw2.WriteLine("G00X" & Format(ACorner1X, "0.000") & "Y" & Format(YY, "0.000"))
                    ' The tool rapids to G01Mode above the finish depth and feeds the rest of the
                    ' way down once. The repeated passes then stay at that depth.
                    Ssw2.WriteLine("G00Z" & Format(ZLast + G01Mode, "0.000"))
                    Ssw2.WriteLine("G01Z" & Format(ZLast, "0.000"))
                    ' Every repetition is identical. SKaisu is at least 1, so each enabled slot
                    ' gets at least one pass.
                    For n = 1 To SKaisu
                        Ssw2.WriteLine("G41G01X" & Format(ACorner11X, "0.000") & "Y" & Format(SCorner1X, "0.000") & "D" & Format(OfsSD, "0"))
                        Ssw2.WriteLine("G01X" & Format(RR, "0.000") & "Y" & Format(ACorner12X, "0.000"))
                        Ssw2.WriteLine("G01X" & Format(ACorner2X, "0.000"))
                        Ssw2.WriteLine("G03Y" & Format(SCorner12X, "0.000") & "J" & Format(ZM2, "0.000"))
                        Ssw2.WriteLine("G01X" & Format(RR, "0.000"))
                        Ssw2.WriteLine("G01X" & Format(ACorner11X, "0.000") & "Y" & Format(SCorner11X, "0.000"))
                        Ssw2.WriteLine("G40G01X" & Format(ACorner1X, "0.000") & "Y" & Format(YY, "0.000"))
                    Next n
                    Ssw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next i
            Ssw2.WriteLine("G00X0Y0")
            Ssw2.WriteLine("M05")
            Ssw2.WriteLine("M02")
            Ssw2.WriteLine("%")
            Ssw2.Close()

            ' The completion message appears only if all three files were written without an
            ' exception.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any exception here is shown as a message. Files already closed stay on disk, and the
            ' Finally puts the thread culture back even on failure.
            MsgBox(ex.Message)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub
    'パス入力確認ボタンの処理
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the current folder entry, and the box changes only when the user
        ' confirms with OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then txtDir.Text = FolderBrowserDialog1.SelectedPath
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves 29 lines in a fixed order: the 24 text entries, the G92 flag as 1 or 0, the folder and
    ''' the three file names. FormSlide_Load reads them back by position, so any field added or
    ''' reordered must change both methods together.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Curdr is set in the load handler to the application's startup folder.
            Dim sw As New StreamWriter(Curdr & "\UMizoCmen.ini")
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
            sw.WriteLine(txtCmen.Text)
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
            If English Then
                MsgBox(Curdr & "\UMizoCmen.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\UMizoCmen.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Restores the saved entries if the ini file exists, then relabels the form in English when
    ''' English is set. Both steps share one Try, so a read error also skips the relabelling.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Curdr = Application.StartupPath
        Try
            If System.IO.File.Exists(Curdr & "\UMizoCmen.ini") Then
                Using sr As New StreamReader(Curdr & "\UMizoCmen.ini")
                txtADia.Text = sr.ReadLine
                txtAD.Text = sr.ReadLine
                txtZKirikomi.Text = sr.ReadLine
                txtAFeed.Text = sr.ReadLine
                txtASpeed.Text = sr.ReadLine
                txtSDia.Text = sr.ReadLine
                txtSD.Text = sr.ReadLine
                txtSKaisu.Text = sr.ReadLine
                txtSFeed.Text = sr.ReadLine
                txtSSpeed.Text = sr.ReadLine
                txtZrapid.Text = sr.ReadLine
                txtCmen.Text = sr.ReadLine
                txtHaba.Text = sr.ReadLine
                txtFukasaA.Text = sr.ReadLine
                txtFukasaS.Text = sr.ReadLine
                txtG01Mode.Text = sr.ReadLine
                txtLOut.Text = sr.ReadLine
                txtLIn.Text = sr.ReadLine
                txtRIn.Text = sr.ReadLine
                txtROut.Text = sr.ReadLine
                txtY1.Text = sr.ReadLine
                txtY2.Text = sr.ReadLine
                txtY3.Text = sr.ReadLine
                txtY4.Text = sr.ReadLine
                ' Any value other than 1 in the G92 line selects No. Text that is not a number
                ' makes CInt throw and lands in the Catch below.
                G92 = CInt(sr.ReadLine)
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = sr.ReadLine
                txtFileAra.Text = sr.ReadLine
                txtFileSiage.Text = sr.ReadLine
                txtFileCheck.Text = sr.ReadLine
                sr.Close()
                End Using
            End If
            ' The Japanese captions are kept unless English is set. Only captions change here, and
            ' control names and behaviour stay the same.
            If English Then
                Me.Text = "U SLOT (Chamfer  OFFSET G41)  Horizontal"
                Label1.Text = "U SLOT (Chamfer  OFFSET G41) Horizontal"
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
            ' A read failure is reported but does not stop the form from opening. Entries read
            ' before the failure stay in their boxes.
            If English Then
                MsgBox(Curdr & "\UMizoCmen.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\UMizoCmen.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub
    '///////////////////////////////////////////////////////////
    'グラフィック描画
    '///////////////////////////////////////////////////////////
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        ' All three display buttons follow the same order. analysis refreshes the shared values
        ' and paths, the file must exist, ZukeiPlot writes the workpiece outline, ncplot1 loads
        ' the program (1 means failure), and then the graph window opens modally.
        Dim frmGraphCircle1 As New FormGraphKeyMizo '処理用ウィンドウのインスタンス
        If analysis() = False Then Exit Sub
        If File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' Flag 1 draws the part at the roughing depth. The check program is shown against the
        ' roughing outline.
        ZukeiPlot(1)
        If ncplot1(FilePath3, 1) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        ' The graph window is disposed after it closes because ShowDialog does not dispose it.
        frmGraphCircle1.ShowDialog()
        frmGraphCircle1.Dispose()
    End Sub
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim frmGraphCircle1 As New FormGraphKeyMizo '処理用ウィンドウのインスタンス
        If analysis() = False Then Exit Sub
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
        frmGraphCircle1.ShowDialog()
        frmGraphCircle1.Dispose()
    End Sub
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim frmGraphCircle1 As New FormGraphKeyMizo '処理用ウィンドウのインスタンス
        If analysis() = False Then Exit Sub

        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' Flag 2 makes both the outline depth and the plot use the finishing depth.
        ZukeiPlot(2)
        If ncplot1(FilePath2, 2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        frmGraphCircle1.ShowDialog()
        frmGraphCircle1.Dispose()
    End Sub
    ''' <summary>
    ''' Writes the drawn workpiece outline for every enabled slot to File9 in the startup folder.
    ''' The outline is the part edges, not the tool path, so no cutter offset or 10 mm lead-in is
    ''' included except in the extended chamfer lines. Numbers are joined with &amp;, so they use
    ''' the thread's current culture.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)

        ' Ssw is not declared in this method. It is reassigned here and closed at the end.
        Ssw = New StreamWriter(Curdr & "\File9")

        Area1.clear()

        Dim i As Integer
        Dim l2 As Double
        Dim ZLast As Double
        Dim ACorner1X As Double
        Dim RR As Double
        Dim SCorner1X As Double
        Dim ACorner2X As Double
        Dim YY As Double
        Dim ACorner11X As Double
        Dim SCorner11X As Double
        Dim ACorner12X As Double
        Dim SCorner12X As Double

        ' The drawn floor follows the depth of the program being shown.
        If flag = 1 Then ' 荒取り工作物は荒取り深さまで
            ZLast = -FukasaA
        Else
            ZLast = -FukasaS
        End If
        ' The two points span X from Lout minus the width to Rout plus the width, Y from YValue(1)
        ' plus the width to YValue(4) minus the width, and Z from the floor up to the rapid
        ' height.
        Area1.pnt(Lout - Haba, YValue(1) + Haba, ZLast)
        Area1.pnt(Rout + Haba, YValue(4) - Haba, RapidZ)
        l2 = Haba / 2       ' 係数として幅の半分を作っておく。
        For i = 1 To 8
            If Umizo(i) = 1 Then
                If i < 5 Then ' 逆側の配列も考慮する (1-4)
                    ' Unlike the NC geometry, RR here is the outer edge itself and ACorner1X is
                    ' the chamfer foot. Example: Rout 50 and Cmen 1 give edge X50 and foot X49,
                    ' with the chamfer line starting at X60.
                    RR = Rout
                    ACorner11X = Rout + 10
                    ACorner1X = Rout - Cmen
                    ACorner2X = Rin + l2
                    YY = YValue(i)
                    SCorner1X = YY + l2 + Cmen + 10
                    ACorner12X = YY + l2
                    SCorner12X = YY - l2
                    SCorner11X = YY - l2 - Cmen - 10
                Else
                    RR = Lout
                    ACorner11X = Lout - 10
                    ACorner1X = Lout + Cmen
                    ACorner2X = Lin - l2
                    YY = YValue(9 - i)
                    SCorner1X = YY - l2 - Cmen - 10
                    ACorner12X = YY - l2
                    SCorner12X = YY + l2
                    SCorner11X = YY + l2 + Cmen + 10
                End If
                ' Each 1011 record is followed by a line holding two 3-D endpoints. Each -9988
                ' record is followed by the centre X and Y, the radius l2, the literal 3, and the
                ' start and end points. The first six records draw the slot at Z0: chamfer, wall,
                ' arc, wall, chamfer.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(ACorner11X & " " & SCorner1X & " " & 0 & " " & ACorner1X & " " & ACorner12X & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(ACorner1X & " " & ACorner12X & " " & 0 & " " & ACorner2X & " " & ACorner12X & " " & 0)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(ACorner2X & " " & YY & " " & l2 & " " & 3 & " " & ACorner2X & " " & ACorner12X & " " & 0 & " " & ACorner2X & " " & SCorner12X & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(ACorner2X & " " & SCorner12X & " " & 0 & " " & ACorner1X & " " & SCorner12X & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(ACorner1X & " " & SCorner12X & " " & 0 & " " & ACorner11X & " " & SCorner11X & " " & 0)
                Ssw.WriteLine("1011")
                ' This line is the outer edge of the part at X = RR, drawn across the whole span
                ' of the two chamfer lines.
                Ssw.WriteLine(RR & " " & SCorner1X & " " & 0 & " " & RR & " " & SCorner11X & " " & 0)
                Ssw.WriteLine("1011")
                ' The same six records are repeated at the floor depth so the slot is drawn at top
                ' and bottom.
                Ssw.WriteLine(ACorner11X & " " & SCorner1X & " " & ZLast & " " & ACorner1X & " " & ACorner12X & " " & ZLast)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(ACorner1X & " " & ACorner12X & " " & ZLast & " " & ACorner2X & " " & ACorner12X & " " & ZLast)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(ACorner2X & " " & YY & " " & l2 & " " & 3 & " " & ACorner2X & " " & _
                              ACorner12X & " " & ZLast & " " & ACorner2X & " " & SCorner12X & " " & ZLast)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(ACorner2X & " " & SCorner12X & " " & ZLast & " " & ACorner1X & " " & SCorner12X & " " & ZLast)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(ACorner1X & " " & SCorner12X & " " & ZLast & " " & ACorner11X & " " & SCorner11X & " " & ZLast)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(RR & " " & SCorner1X & " " & ZLast & " " & RR & " " & SCorner11X & " " & ZLast)
            End If
        Next i
        ' -9999 ends the record list, and it is written even when no slot is enabled.
        Ssw.WriteLine("-9999")
        Ssw.Close()

    End Sub
    '///////////////////////////////////////////////////////////
    '全クリックボタンが押されたら
    '///////////////////////////////////////////////////////////
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
        ' Clears only the slot coordinates. The next analysis then disables all eight slots, and
        ' generated programs contain headers and empty sections.
        txtLOut.Text = ""
        txtLIn.Text = ""
        txtRIn.Text = ""
        txtROut.Text = ""
        txtY1.Text = ""
        txtY2.Text = ""
        txtY3.Text = ""
        txtY4.Text = ""
    End Sub
    '///////////////////////////////////////////////////////////
    'エディタ起動ボタンが押されたら
    '///////////////////////////////////////////////////////////
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        ' The edit buttons skip analysis and rebuild only their own path, so a file can be opened
        ' even while other entries are invalid.
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        Else
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        End If
        ' The path is quoted so folders with spaces reach the editor as one argument. Shell does
        ' not wait (-1 timeout) for the editor to close.
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus, False, -1)
    End Sub
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        Else
            FilePath = txtDir.Text & "\" & txtFileAra.Text
        End If
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus, False, -1)
    End Sub
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        Else
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        End If
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus, False, -1)
    End Sub
    '///////////////////////////////////////////////////////////
    '加工時間
    '///////////////////////////////////////////////////////////
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        ' Both time buttons validate first, require the program file, seed the start Z in Pmd(3)
        ' and then call GetNcTime. A return of 1 means failure, and otherwise the result window
        ' opens with the file name as its label.
        Dim frmNcTime1 As New FormNcTime '処理用ウィンドウのインスタンス
        If analysis() = False Then Exit Sub
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        'パラメータにＺの移動開始地点を入れる
        Pmd(3) = RapidZ
        ' GetNcTime reads the file at FilePath as it is on disk, so edits made outside this form
        ' are included.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ' Only the file name, not the folder, is shown on the result window.
        frmNcTime1.LblFile.Text = txtFileAra.Text
        frmNcTime1.ShowDialog()
        frmNcTime1.Dispose()
    End Sub
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim frmNcTime1 As New FormNcTime '処理用ウィンドウのインスタンス
        If analysis() = False Then Exit Sub
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' The finishing estimate starts from the same rapid height as the roughing one.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frmNcTime1.LblFile.Text = txtFileSiage.Text
        frmNcTime1.ShowDialog()
        frmNcTime1.Dispose()
    End Sub

End Class
