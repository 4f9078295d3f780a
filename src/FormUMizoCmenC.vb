' Builds NC programs for U-shaped slots with 45-degree chamfered openings, using tool-center
' paths, for up to four Y positions in a right group and four in a left group. analysis validates
' the form's boxes into shared module variables, the Umizo slot flags and three output paths.
' btnExe_Click then writes three files in order: a check program that traces each slot at Z10, a
' roughing program stepped down by the Z cut, and a finish program repeated at finish depth. The
' display and time buttons rerun analysis, require the matching file to exist, and hand it to
' ncplot1 or GetNcTime; display first writes the nominal outline to File9 through ZukeiPlot.
' Settings persist in UMizoCmenC.ini in the startup folder, written on close and read on load in
' the same line order.
Imports System.IO
Public Class FormUMizoCmenC

    ''' <summary>
    ''' Roughing, finish and check program paths, in that order; set by analysis on success and by
    ''' the edit buttons, then read by the write, display and time handlers.
    ''' </summary>
    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String

    ''' <summary>
    ''' Converts the boxes into shared module variables and shows the first rule broken, in English
    ''' or Japanese. Returns True only after every check passes, once the Umizo flags, YValue
    ''' entries and three paths are set. Every other handler that reads the files runs this first,
    ''' so its side effects are the inputs they use.
    ''' </summary>
    Private Function analysis() As Boolean
        Try

        ' Only these boxes are required; the X and Y slot coordinates are optional and handled
        ' further down.
        If txtZrapid.Text = "" Or txtHaba.Text = "" Or txtFukasaA.Text = "" _
         Or txtFukasaS.Text = "" Or txtCmen.Text = "" _
         Or txtADia.Text = "" Or txtAD.Text = "" Or txtAFeed.Text = "" Or txtASpeed.Text = "" _
         Or txtZKirikomi.Text = "" _
         Or txtSDia.Text = "" Or txtSD.Text = "" Or txtSFeed.Text = "" Or txtSSpeed.Text = "" _
         Or txtSKaisu.Text = "" _
         Or txtG01Mode.Text = "" _
         Then
            If English = True Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If

        ' Any exception while reading the boxes, such as text that cannot be converted, ends in
        ' the Catch, which shows its message and returns False.
        CutAD = txtADia.Text
        CutSD = txtSDia.Text

        If CutAD <= 0 Or CutSD <= 0 Then
            If English = True Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Tool radii; the path keeps radius plus remainder from each wall, e.g. tool 10 with
        ' remainder 0.5 gives an offset of 5.5.
        CutAR = CutAD / 2.0
        CutSR = CutSD / 2.0

        ZKirikomi = txtZKirikomi.Text

        If ZKirikomi <= 0 Then
            If English = True Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' Number of identical finish passes per slot; at least one is required.
        SKaisu = txtSKaisu.Text

        If SKaisu <= 0 Then
            If English = True Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", , "エラー！")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            End If

            Return False
        End If

        ' Nokoshi is the stock left by roughing and Nokoshi2 by finishing; each is added to its
        ' tool radius in the path offset and is not range-checked on its own.
        Nokoshi = txtAD.Text
        FeedA = txtAFeed.Text
        SpeedA = txtASpeed.Text

        If FeedA <= 0 Or SpeedA <= 0 Then
            If English = True Then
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
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        RapidZ = txtZrapid.Text

        ' RapidZ is the retract height between slots and at program start and end.
        If RapidZ <= 0 Then
            If English = True Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' Zero is allowed: the programs then rapid straight to the cut level; a positive value
        ' stops the rapid that far above it and feeds the rest.
        G01Mode = txtG01Mode.Text

        If G01Mode < 0 Then
            If English = True Then
                MsgBox("GO1 Mode Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If

        Cmen = txtCmen.Text
        Haba = txtHaba.Text

        If Haba <= 0 Or Cmen <= 0 Then
            If English = True Then
                MsgBox("Width or Chamfer is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("Ｃ面、又は幅が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Both tools must fit the slot with their remainders on both walls. With Haba 20, tool 10
        ' and remainder 0.5 the limit is 11, so the width passes.
        If Haba < (CutAD + Nokoshi * 2) Or Haba < (CutSD + Nokoshi2 * 2) Then
            If English = True Then
                MsgBox("Width is less than (Cutter Diameter + Remainder).", , "Error!")
            Else
                MsgBox("幅が（切削工具＋残し量）より狭くなっています。", , "エラー！")
            End If
            Return False
        End If

        Haba2 = Haba / 2.0

        FukasaA = txtFukasaA.Text
        FukasaS = txtFukasaS.Text

        If FukasaA <= 0 Or FukasaS <= 0 Then
            If English = True Then
                MsgBox("Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Keeps the first roughing level, -ZKirikomi, at or above -FukasaA; when the two are
        ' equal, roughing makes one pass at full depth.
        If ZKirikomi > FukasaA Then
            If English = True Then
                MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が荒取り深さより大きくなっています。", , "エラー！")
            End If
            Return False
        End If

        ' Slots 1 to 4 form the right group; leaving either X box blank disables the whole group,
        ' and Rin and Rout are then not read.
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            For a As Integer = 1 To 4
                Umizo(a) = 0
            Next
        Else
            For a As Integer = 1 To 4
                Umizo(a) = 1
            Next
            Rin = txtRIn.Text
            Rout = txtROut.Text
            ' Right slots need Rin < Rout: the tip of the U bottom lies at Rin and the chamfered
            ' opening at Rout, so these slots open toward +X.
            If Rin >= Rout Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If


        ' Slots 5 to 8 form the left group, with the same blank rule.
        If txtLIn.Text = "" Or txtLOut.Text = "" Then
            For a As Integer = 5 To 8
                Umizo(a) = 0
            Next
        Else
            For a As Integer = 5 To 8
                Umizo(a) = 1
            Next
            Lin = txtLIn.Text
            Lout = txtLOut.Text
            ' Mirrored rule for the left group: Lout < Lin, so the tip lies at Lin and these slots
            ' open toward -X.
            If Lout >= Lin Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' Each Y box serves one right slot and its mirror left slot, because the left code reads
        ' YValue(9 - a): Y1 feeds slots 1 and 8, Y2 slots 2 and 7, Y3 slots 3 and 6, Y4 slots 4
        ' and 5. A blank box disables that pair and leaves its YValue unchanged.
        If txtY1.Text = "" Then
            Umizo(1) = 0
            Umizo(8) = 0
        Else
            YValue(1) = txtY1.Text
        End If
        If txtY2.Text = "" Then
            Umizo(2) = 0
            Umizo(7) = 0
        Else
            YValue(2) = txtY2.Text
        End If
        If txtY3.Text = "" Then
            Umizo(3) = 0
            Umizo(6) = 0
        Else
            YValue(3) = txtY3.Text
        End If
        If txtY4.Text = "" Then
            Umizo(4) = 0
            Umizo(5) = 0
        Else

            YValue(4) = txtY4.Text
        End If

        ' G92 = 1 makes each program declare the current position as X0 Y0 at the rapid height; 0
        ' makes it move there instead.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' Paths are built only after all numeric rules pass, so a False result leaves the previous
        ' paths in place.
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" _
             Or txtFileCheck.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        Else
            FilePath = txtDir.Text & "\" & txtFileAra.Text
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
            Return True
        End If

        Catch ex As Exception
            If English = True Then
                MsgBox(ex.Message, , "Error!")
            Else
                MsgBox(ex.Message, , "エラー！")
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the check, roughing and finish programs in that order. All three share the per-slot
    ''' geometry but differ in tool, offset and Z handling.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click

        ' Saved so the Finally block can restore the culture changed below, even after an error or
        ' an early exit.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try

            If analysis() = False Then Exit Sub

            ' One prompt covers all three files: OK overwrites whichever exist, Cancel writes
            ' none.
            If File.Exists(FilePath) = True Or _
               File.Exists(FilePath2) = True Or _
               File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", _
                                       MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", _
                                       MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            End If

            Dim b As Integer
            Dim ZAra As Double
            Dim gt As Integer
            Dim Xout, Ytemp, Xin, Y1, Y2 As Double
            ' r2 = sin 45° ≈ 0.7071 shifts a point perpendicular to the 45-degree chamfer by the
            ' tool offset. tx = tan 22.5° ≈ 0.4142 places the offset corner where the chamfer
            ' meets the slot wall at 135 degrees.
            Dim r2 As Double = 1 / Math.Sqrt(2)
            Dim tx As Double = Math.Tan((22.5 / 180) * Math.PI)
            Dim ZSiage, YSiage, Xout2, Yout2, Xin2, Y22 As Double
            Dim BR As Double
            Dim Fs As System.IO.StreamWriter

            ' Invariant culture makes Format write a period as the decimal mark whatever the
            ' system locale.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' The check program traces each slot outline above the work at Z10, as the form's
            ' caption describes.
            Fs = New System.IO.StreamWriter(FilePath3)

            Fs.WriteLine("%")
            Fs.WriteLine("(U SLOT - CHAMFER ROUGHING CHECK -TOOL CENTER)")
            Fs.WriteLine("(WIDTH " & Format(Haba, "0.00") & _
                "  CHAMFER " & Format(Cmen, "0.00") & _
                "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Fs.WriteLine("(TOOL " & Format(CutAD, "0.00") & _
                " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            Fs.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & _
                "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            ' With G90 absolute mode, G92 sets the present position as X0 Y0 Z RapidZ; otherwise
            ' the tool rapids to RapidZ, then to X0 Y0.
            If G92 = 1 Then
                Fs.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fs.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fs.WriteLine("G00X0Y0")
            End If
            Fs.WriteLine("S" & Format(SpeedA, "0"))
            Fs.WriteLine("F" & Format(FeedA, "0"))
            Fs.WriteLine("M03")

            ' Roughing depth as a negative Z. Xout is half the width, the radius of the U bottom.
            ZAra = -FukasaA

            Xout = Haba / 2
            ' gt records whether the depth touch below has been written yet; Ytemp is the fixed
            ' Z10 height of the check contour.
            gt = 0
            Ytemp = 10

            ' A heading comment is written for every slot number, even for a disabled slot.
            For a As Integer = 1 To 8

                Fs.WriteLine("(----------- NO. " & Format(a, "0") & " -----------)")

                If Umizo(a) = 1 Then

                    ' Right slot, with o = CutAR + Nokoshi. With Haba 20, Cmen 2, tool 10,
                    ' remainder 0.5, Rin 30, Rout 60 and Y1 0, o is 5.5, BR 70, Xin 73.889 and Y2
                    ' 18.111. Xout2 is 60.278, Yout2 4.5, Xin2 40, and YSiage and J are both -4.5.
                    ' The chamfer runs at 45 degrees from 10 beyond Rout to the wall at Y1 + Xout.
                    If a < 5 Then

                        BR = Rout + CutAD

                        Xin = Rout + 10 + (CutAR + Nokoshi) * r2
                        Xout2 = Rout - Cmen + (CutAR + Nokoshi) * tx
                        Xin2 = Rin + Xout
                        Y1 = YValue(a)
                        Yout2 = Y1 + Xout - CutAR - Nokoshi
                        YSiage = Y1 - Xout + CutAR + Nokoshi
                        Y2 = Y1 + Xout + Cmen + 10 - (CutAR + Nokoshi) * r2
                        Y22 = Y1 - Xout - Cmen - 10 + (CutAR + Nokoshi) * r2
                        ZSiage = -Xout + CutAR + Nokoshi

                    Else

                        ' The left slot mirrors the right in X and swaps sides in Y. Entry is on
                        ' the -Y chamfer, and the G03 arc runs from the bottom wall to the top one
                        ' through the +X side.
                        BR = Lout - CutAD

                        Xin = Lout - 10 - (CutAR + Nokoshi) * r2
                        Xout2 = Lout + Cmen - (CutAR + Nokoshi) * tx
                        Xin2 = Lin - Xout
                        Y1 = YValue(9 - a)
                        Yout2 = Y1 - Xout + CutAR + Nokoshi
                        YSiage = Y1 + Xout - CutAR - Nokoshi
                        Y22 = Y1 + Xout + Cmen + 10 - (CutAR + Nokoshi) * r2
                        Y2 = Y1 - Xout - Cmen - 10 + (CutAR + Nokoshi) * r2
                        ZSiage = Xout - CutAR - Nokoshi

                    End If

                    ' Start point one tool diameter outside Rout (or Lout) on the slot centerline
                    ' Y1.
                    Fs.WriteLine("G00X" & Format(BR, "0.000") & "Y" & Format(Y1, "0.000"))

                    ' Only the first enabled slot gets this sequence: rapid to G01Mode -
                    ' ZKirikomi, feed to roughing depth, optional stop M01, spindle restart, then
                    ' feed up to Z10. Later slots just rapid to Z10.
                    If gt = 0 Then
                        Fs.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))

                        Fs.WriteLine("G01Z" & Format(ZAra, "0.000"))
                        Fs.WriteLine("M01")
                        Fs.WriteLine("M03")
                        Fs.WriteLine("G01Z" & Format(Ytemp, "0.000"))
                        gt = 1
                    Else
                        Fs.WriteLine("G00Z" & Format(Ytemp, "0.000"))
                    End If
                    ' Contour: lead-in to the chamfer start, along the chamfer to the wall, along
                    ' the wall to the U, a G03 half circle around the bottom, back along the other
                    ' wall, out along the other chamfer, and back to the start.
                    Fs.WriteLine("G01X" & Format(Xin, "0.000") & "Y" & Format(Y2, "0.000"))
                    Fs.WriteLine("G01X" & Format(Xout2, "0.000") & "Y" & Format(Yout2, "0.000"))
                    Fs.WriteLine("G01X" & Format(Xin2, "0.000"))
                    ' J is incremental from the arc start, so the center is (Xin2, Yout2 + J):
                    ' (Rin + Xout, Y1) on the right, (Lin - Xout, Y1) on the left. The radius is
                    ' Xout - o, e.g. 10 - 5.5 = 4.5.
                    Fs.WriteLine("G03Y" & Format(YSiage, "0.000") & "J" & Format(ZSiage, "0.000"))
                    Fs.WriteLine("G01X" & Format(Xout2, "0.000"))
                    Fs.WriteLine("G01X" & Format(Xin, "0.000") & "Y" & Format(Y22, "0.000"))
                    Fs.WriteLine("G01X" & Format(BR, "0.000") & "Y" & Format(Y1, "0.000"))
                    Fs.WriteLine("G00Z" & Format(RapidZ, "0.000"))

                End If

            Next

            ' Return to origin, spindle stop (M05), program end (M02), closing tape mark.
            Fs.WriteLine("G00X0Y0")
            Fs.WriteLine("M05")
            Fs.WriteLine("M02")
            Fs.WriteLine("%")
            Fs.Close()

            Dim Fs1 As System.IO.StreamWriter

            ' Roughing program: same header and slot geometry as the check file, but each slot is
            ' cut at successive Z levels.
            Fs1 = New System.IO.StreamWriter(FilePath)

            Fs1.WriteLine("%")
            Fs1.WriteLine("(U SLOT - CHAMFER ROUGHING -TOOL CENTER)")
            Fs1.WriteLine("(WIDTH " & Format(Haba, "0.00") & _
                "  CHAMFER " & Format(Cmen, "0.00") & _
                "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Fs1.WriteLine("(TOOL " & Format(CutAD, "0.00") & _
                " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            Fs1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & _
                "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                Fs1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fs1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fs1.WriteLine("G00X0Y0")
            End If
            Fs1.WriteLine("S" & Format(SpeedA, "0"))
            Fs1.WriteLine("F" & Format(FeedA, "0"))
            Fs1.WriteLine("M03")

            ZAra = -FukasaA

            Xout = Haba / 2

            For a As Integer = 1 To 8

                Fs1.WriteLine("(----------- NO. " & Format(a, "0") & " -----------)")

                If Umizo(a) = 1 Then

                    If a < 5 Then

                        BR = Rout + CutAD

                        Xin = Rout + 10 + (CutAR + Nokoshi) * r2
                        Xout2 = Rout - Cmen + (CutAR + Nokoshi) * tx
                        Xin2 = Rin + Xout
                        Y1 = YValue(a)
                        Yout2 = Y1 + Xout - CutAR - Nokoshi
                        YSiage = Y1 - Xout + CutAR + Nokoshi
                        Y2 = Y1 + Xout + Cmen + 10 - (CutAR + Nokoshi) * r2
                        Y22 = Y1 - Xout - Cmen - 10 + (CutAR + Nokoshi) * r2
                        ZSiage = -Xout + CutAR + Nokoshi

                    Else

                        BR = Lout - CutAD

                        Xin = Lout - 10 - (CutAR + Nokoshi) * r2
                        Xout2 = Lout + Cmen - (CutAR + Nokoshi) * tx
                        Xin2 = Lin - Xout
                        Y1 = YValue(9 - a)
                        Yout2 = Y1 - Xout + CutAR + Nokoshi
                        YSiage = Y1 + Xout - CutAR - Nokoshi
                        Y22 = Y1 + Xout + Cmen + 10 - (CutAR + Nokoshi) * r2
                        Y2 = Y1 - Xout - Cmen - 10 + (CutAR + Nokoshi) * r2
                        ZSiage = Xout - CutAR - Nokoshi

                    End If

                    ' Each slot starts one Z cut below the surface; analysis keeps this level
                    ' within roughing depth.
                    Ytemp = -ZKirikomi

                    Fs1.WriteLine("G00X" & Format(BR, "0.000") & "Y" & Format(Y1, "0.000"))
                    ' Rapid stops G01Mode above the first level and the rest is fed.
                    Fs1.WriteLine("G00Z" & Format(Ytemp + G01Mode, "0.000"))
                    Fs1.WriteLine("G01Z" & Format(Ytemp, "0.000"))

                    ' One contour per Z level. The first move of each pass carries the new Z, so
                    ' from the second level on the tool descends during the lead-in move instead
                    ' of plunging.
                    Do

                        Fs1.WriteLine("G01X" & Format(Xin, "0.000") & _
                            "Y" & Format(Y2, "0.000") & _
                            "Z" & Format(Ytemp, "0.000"))
                        Fs1.WriteLine("G01X" & Format(Xout2, "0.000") & "Y" & Format(Yout2, "0.000"))
                        Fs1.WriteLine("G01X" & Format(Xin2, "0.000"))
                        Fs1.WriteLine("G03Y" & Format(YSiage, "0.000") & "J" & Format(ZSiage, "0.000"))
                        Fs1.WriteLine("G01X" & Format(Xout2, "0.000"))
                        Fs1.WriteLine("G01X" & Format(Xin, "0.000") & "Y" & Format(Y22, "0.000"))
                        Fs1.WriteLine("G01X" & Format(BR, "0.000") & "Y" & Format(Y1, "0.000"))

                        ' Step-down: subtract ZKirikomi while more than one step remains, clamp
                        ' the last level to ZAra, and after the ZAra pass step below it so the
                        ' loop ends. With FukasaA 5 and ZKirikomi 2 the levels are -2, -4 and -5;
                        ' with FukasaA 4 they are -2 and -4. The clamp assigns ZAra exactly, so
                        ' the equality test can match.
                        If Ytemp - ZAra > ZKirikomi Then
                            Ytemp = Ytemp - ZKirikomi
                        ElseIf Ytemp = ZAra Then
                            Ytemp = Ytemp - ZKirikomi
                        Else
                            Ytemp = ZAra
                        End If

                    Loop While Ytemp >= ZAra

                    ' Retract to the rapid height before the next slot.
                    Fs1.WriteLine("G00Z" & Format(RapidZ, "0.000"))

                End If

            Next

            Fs1.WriteLine("G00X0Y0")
            Fs1.WriteLine("M05")
            Fs1.WriteLine("M02")
            Fs1.WriteLine("%")

            Fs1.Close()

            Dim Fs2 As System.IO.StreamWriter


            ' Finish program with the finishing tool and its remainder.
            Fs2 = New System.IO.StreamWriter(FilePath2)


            Fs2.WriteLine("%")
            Fs2.WriteLine("(U SLOT - CHAMFER FINISH -TOOL CENTER)")
            Fs2.WriteLine("(WIDTH " & Format(Haba, "0.00") & _
                "  CHAMFER " & Format(Cmen, "0.00") & _
                "  DEPTH " & Format(FukasaS, "0.00") & ")")
            Fs2.WriteLine("(TOOL " & Format(CutSD, "0.00") & _
            " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            Fs2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & _
                "  FINISH " & Format(SKaisu, "0") & " TIMES)")
            If G92 = 1 Then
                Fs2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fs2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fs2.WriteLine("G00X0Y0")
            End If
            Fs2.WriteLine("S" & Format(SpeedS, "0"))
            Fs2.WriteLine("F" & Format(FeedS, "0"))
            Fs2.WriteLine("M03")

            ' Finishing goes straight to -FukasaS with no step-down; finish depth is not compared
            ' with ZKirikomi.
            ZAra = -FukasaS

            Xout = Haba / 2

            For a As Integer = 1 To 8

                Fs2.WriteLine("(----------- NO. " & Format(a, "0") & " -----------)")

                If Umizo(a) = 1 Then

                    If a < 5 Then

                        BR = Rout + CutSD

                        Xin = Rout + 10 + (CutSR + Nokoshi2) * r2
                        Xout2 = Rout - Cmen + (CutSR + Nokoshi2) * tx
                        Xin2 = Rin + Xout
                        Y1 = YValue(a)
                        Yout2 = Y1 + Xout - CutSR - Nokoshi2
                        YSiage = Y1 - Xout + CutSR + Nokoshi2
                        Y2 = Y1 + Xout + Cmen + 10 - (CutSR + Nokoshi2) * r2
                        Y22 = Y1 - Xout - Cmen - 10 + (CutSR + Nokoshi2) * r2
                        ZSiage = -Xout + CutSR + Nokoshi2

                    Else

                        BR = Lout - CutSD

                        Xin = Lout - 10 - (CutSR + Nokoshi2) * r2
                        Xout2 = Lout + Cmen - (CutSR + Nokoshi2) * tx
                        Xin2 = Lin - Xout
                        Y1 = YValue(9 - a)
                        Yout2 = Y1 - Xout + CutSR + Nokoshi2
                        YSiage = Y1 + Xout - CutSR - Nokoshi2
                        Y22 = Y1 + Xout + Cmen + 10 - (CutSR + Nokoshi2) * r2
                        Y2 = Y1 - Xout - Cmen - 10 + (CutSR + Nokoshi2) * r2
                        ZSiage = Xout - CutSR - Nokoshi2

                    End If


                    Fs2.WriteLine("G00X" & Format(BR, "0.000") & "Y" & Format(Y1, "0.000"))
                    Fs2.WriteLine("G00Z" & Format(ZAra + G01Mode, "0.000"))
                    Fs2.WriteLine("G01Z" & Format(ZAra, "0.000"))

                    ' The same contour is repeated SKaisu times at one depth and offset, so 2
                    ' gives two identical passes.
                    For b = 1 To SKaisu

                        Fs2.WriteLine("G01X" & Format(Xin, "0.000") & "Y" & Format(Y2, "0.000"))
                        Fs2.WriteLine("G01X" & Format(Xout2, "0.000") & "Y" & Format(Yout2, "0.000"))
                        Fs2.WriteLine("G01X" & Format(Xin2, "0.000"))
                        Fs2.WriteLine("G03Y" & Format(YSiage, "0.000") & "J" & Format(ZSiage, "0.000"))
                        Fs2.WriteLine("G01X" & Format(Xout2, "0.000"))
                        Fs2.WriteLine("G01X" & Format(Xin, "0.000") & "Y" & Format(Y22, "0.000"))
                        Fs2.WriteLine("G01X" & Format(BR, "0.000") & "Y" & Format(Y1, "0.000"))

                    Next

                    Fs2.WriteLine("G00Z" & Format(RapidZ, "0.000"))

                End If

            Next

            Fs2.WriteLine("G00X0Y0")
            Fs2.WriteLine("M05")
            Fs2.WriteLine("M02")
            Fs2.WriteLine("%")
            Fs2.Close()

            ' Reached only after all three files are written and closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception

            ' Shows only the exception text; any file finished before the failure stays on disk.
            MsgBox(ex.Message)

        Finally
            ' Runs on every exit, including Exit Sub after a cancelled overwrite, so the thread's
            ' culture is always restored.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub

    ''' <summary>
    ''' Opens the folder dialog at the current directory text and copies the choice back only on OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            txtDir.Text = FolderBrowserDialog1.SelectedPath

        End If

    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which saves the settings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves every input box and the G92 choice, one per line, 29 lines in all. FormSlide_Load
    ''' reads them back in exactly this order, so a new field must take the same position in both.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try

            Dim W As StreamWriter
            ' Curdr is set in FormSlide_Load. A write error is reported but does not cancel
            ' closing.
            W = New StreamWriter(Curdr & "\UMizoCmenC.ini")

            W.WriteLine(txtADia.Text)
            W.WriteLine(txtAD.Text)
            W.WriteLine(txtZKirikomi.Text)
            W.WriteLine(txtAFeed.Text)
            W.WriteLine(txtASpeed.Text)
            W.WriteLine(txtSDia.Text)
            W.WriteLine(txtSD.Text)
            W.WriteLine(txtSKaisu.Text)
            W.WriteLine(txtSFeed.Text)
            W.WriteLine(txtSSpeed.Text)

            W.WriteLine(txtZrapid.Text)
            W.WriteLine(txtCmen.Text)
            W.WriteLine(txtHaba.Text)
            W.WriteLine(txtFukasaA.Text)
            W.WriteLine(txtFukasaS.Text)
            W.WriteLine(txtG01Mode.Text)
            W.WriteLine(txtLOut.Text)
            W.WriteLine(txtLIn.Text)
            W.WriteLine(txtRIn.Text)
            W.WriteLine(txtROut.Text)
            W.WriteLine(txtY1.Text)
            W.WriteLine(txtY2.Text)
            W.WriteLine(txtY3.Text)
            W.WriteLine(txtY4.Text)
            ' Stored as 1 or 0, which FormSlide_Load maps back to the radio buttons.
            If RdoBtnYes.Checked = True Then
                W.WriteLine("1")
            Else
                W.WriteLine("0")
            End If

            W.WriteLine(txtDir.Text)
            W.WriteLine(txtFileAra.Text)
            W.WriteLine(txtFileSiage.Text)
            W.WriteLine(txtFileCheck.Text)

            W.Close()

        Catch ex As Exception

            If English = True Then
                MsgBox(Curdr & "\UMizoCmenC.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\UMizoCmenC.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Restores saved inputs when the ini file exists and, when English is set, replaces designer
    ''' captions with English text.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' FormClosing and ZukeiPlot build their file paths from this folder.
        Curdr = Application.StartupPath


        Try
            If File.Exists(Curdr & "\UMizoCmenC.ini") = True Then

                ' Lines are read in the order FormClosing writes them; the file's content is not
                ' validated before use.
                Using R As New StreamReader(Curdr & "\UMizoCmenC.ini")

                txtADia.Text = R.ReadLine()
                txtAD.Text = R.ReadLine()
                txtZKirikomi.Text = R.ReadLine()
                txtAFeed.Text = R.ReadLine()
                txtASpeed.Text = R.ReadLine()
                txtSDia.Text = R.ReadLine()
                txtSD.Text = R.ReadLine()
                txtSKaisu.Text = R.ReadLine()
                txtSFeed.Text = R.ReadLine()
                txtSSpeed.Text = R.ReadLine()

                txtZrapid.Text = R.ReadLine()
                txtCmen.Text = R.ReadLine()
                txtHaba.Text = R.ReadLine()
                txtFukasaA.Text = R.ReadLine()
                txtFukasaS.Text = R.ReadLine()
                txtG01Mode.Text = R.ReadLine()
                txtLOut.Text = R.ReadLine()
                txtLIn.Text = R.ReadLine()
                txtRIn.Text = R.ReadLine()
                txtROut.Text = R.ReadLine()
                txtY1.Text = R.ReadLine()
                txtY2.Text = R.ReadLine()
                txtY3.Text = R.ReadLine()
                txtY4.Text = R.ReadLine()

                ' G92 is taken from the saved line; 1 selects Yes and any other number selects No.
                G92 = R.ReadLine()
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                txtDir.Text = R.ReadLine()
                txtFileAra.Text = R.ReadLine()
                txtFileSiage.Text = R.ReadLine()
                txtFileCheck.Text = R.ReadLine()

                R.Close()
                End Using

            End If


            ' Captions change only for English; otherwise the designer captions stay.
            If English = True Then

                Me.Text = "U SLOT (Chamfer " & _
                " TOOL CENTER)"
                Label1.Text = "U SLOT (Chamfer " & _
                " TOOL CENTER)"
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

            If English = True Then
                MsgBox(Curdr & "\UMizoCmenC.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\UMizoCmenC.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Check preview: analysis refreshes shared values and paths, then the check file must exist
    ''' before plotting.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click

        Dim FCircle As New FormGraphKeyMizo

        If analysis() = False Then Exit Sub

        If File.Exists(FilePath3) = False Then

            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If

            Exit Sub

        End If

        ' Flag 1 draws the reference outline at roughing depth, the depth the check file touches.
        Call ZukeiPlot(1)

        ' A return of 1 from ncplot1 means the file cannot be drawn, and the graph form is not
        ' shown.
        Dim key As Integer = ncplot1(FilePath3, 1)

        If key = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If

            Exit Sub
        End If

        ' Shown modally and disposed once closed.
        FCircle.ShowDialog()
        FCircle.Dispose()

    End Sub

    ''' <summary>
    ''' Roughing preview, same sequence as the check preview but on the roughing file.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click

        Dim FCircle As New FormGraphKeyMizo

        If analysis() = False Then Exit Sub

        If File.Exists(FilePath) = False Then

            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If

            Exit Sub

        End If

        Call ZukeiPlot(1)

        Dim key As Integer = ncplot1(FilePath, 1)

        If key = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If

            Exit Sub
        End If

        FCircle.ShowDialog()
        FCircle.Dispose()

    End Sub

    ''' <summary>
    ''' Finish preview on the finish file.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click

        Dim FCircle As New FormGraphKeyMizo

        If analysis() = False Then Exit Sub

        If File.Exists(FilePath2) = False Then

            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If

            Exit Sub

        End If

        ' Flag 2 draws the reference outline at finish depth.
        Call ZukeiPlot(2)

        Dim key As Integer = ncplot1(FilePath2, 2)

        If key = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        FCircle.ShowDialog()
        FCircle.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the nominal slot outlines, with no tool offset, to File9 and sets the Area1 points.
    ''' The display buttons call it just before ncplot1. Only slots whose Umizo flag is 1 are
    ''' written.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)

        Dim ZLast As Double
        Dim a As Integer
        Dim Xout, Xin1, Xout2 As Double
        Dim Y1, YTop, Y2, YBtm As Double
        Dim Ytemp As Double
        Dim BR, BR2 As Double

        ' Ssw is a shared writer; it is opened here and closed at the end of this method.
        Ssw = New StreamWriter(Curdr & "\File9")

        ' Area1 is cleared and given two points spanning X from Lout - Haba to Rout + Haba, Y from
        ' YValue(1) + Haba to YValue(4) - Haba, and Z from the cut depth to RapidZ.
        Area1.clear()

        ' Every straight segment is written as this marker line followed by a line holding start X
        ' Y Z and end X Y Z.
        Const freq As String = "1011"

        If flag = 1 Then
            ZLast = -FukasaA
        Else
            ZLast = -FukasaS
        End If

        Area1.pnt(Lout - Haba, YValue(1) + Haba, ZLast)
        Area1.pnt(Rout + Haba, YValue(4) - Haba, RapidZ)

        Xout = Haba / 2

        For a = 1 To 8

            If Umizo(a) = 1 Then
                ' Nominal right slot: chamfer from (Rout + 10, Y1 + Xout + Cmen + 10) to (Rout -
                ' Cmen, Y1 + Xout), walls at Y1 ± Xout to X = Rin + Xout, and a half circle of
                ' radius Xout centered there. The left slot mirrors it.
                If a < 5 Then
                    BR = Rout
                    Xin1 = Rout + 10
                    Xout2 = Rout - Cmen
                    BR2 = Rin + Xout
                    Y1 = YValue(a)
                    Ytemp = Y1 + Xout + Cmen + 10
                    YTop = Y1 + Xout
                    YBtm = Y1 - Xout
                    Y2 = Y1 - Xout - Cmen - 10

                Else
                    BR = Lout
                    Xin1 = Lout - 10
                    Xout2 = Lout + Cmen
                    BR2 = Lin - Xout
                    Y1 = YValue(9 - a)
                    Ytemp = Y1 - Xout - Cmen - 10
                    YTop = Y1 - Xout
                    YBtm = Y1 + Xout
                    Y2 = Y1 + Xout + Cmen + 10

                End If

                ' Top level at Z 0, written in the same order as the NC contour.
                Ssw.WriteLine(freq)
                Ssw.WriteLine(Xin1 & " " & Ytemp & " " & 0 & " " & Xout2 & " " & YTop & " " & 0)

                Ssw.WriteLine(freq)
                Ssw.WriteLine(Xout2 & " " & YTop & " " & 0 & " " & BR2 & " " & YTop & " " & 0)

                ' Arc record: center X, center Y, radius Xout, the value 3, then start and end
                ' points.
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(BR2 & " " & Y1 & " " & Xout & " " & 3 & " " & BR2 & " " & YTop & " " & 0 & " " & BR2 & " " & YBtm & " " & 0)

                Ssw.WriteLine(freq)
                Ssw.WriteLine(BR2 & " " & YBtm & " " & 0 & " " & Xout2 & " " & YBtm & " " & 0)

                Ssw.WriteLine(freq)
                Ssw.WriteLine(Xout2 & " " & YBtm & " " & 0 & " " & Xin1 & " " & Y2 & " " & 0)

                Ssw.WriteLine(freq)
                ' Closes the outline with a line at X = Rout (or Lout) across the opening, between
                ' the Y values of the two chamfer ends.
                Ssw.WriteLine(BR & " " & Ytemp & " " & 0 & " " & BR & " " & Y2 & " " & 0)

                '２段目

                Ssw.WriteLine(freq)
                ' Second copy of the same outline at ZLast, the slot bottom.
                Ssw.WriteLine(Xin1 & " " & Ytemp & " " & ZLast & " " & Xout2 & " " & YTop & " " & ZLast)

                Ssw.WriteLine(freq)
                Ssw.WriteLine(Xout2 & " " & YTop & " " & ZLast & " " & BR2 & " " & YTop & " " & ZLast)

                Ssw.WriteLine("-9988")
                Ssw.WriteLine(BR2 & " " & Y1 & " " & Xout & " " & 3 & " " & BR2 & " " & YTop & " " & ZLast & " " & BR2 & " " & YBtm & " " & ZLast)

                Ssw.WriteLine(freq)
                Ssw.WriteLine(BR2 & " " & YBtm & " " & ZLast & " " & Xout2 & " " & YBtm & " " & ZLast)

                Ssw.WriteLine(freq)
                Ssw.WriteLine(Xout2 & " " & YBtm & " " & ZLast & " " & Xin1 & " " & Y2 & " " & ZLast)

                Ssw.WriteLine(freq)
                Ssw.WriteLine(BR & " " & Ytemp & " " & ZLast & " " & BR & " " & Y2 & " " & ZLast)

            End If
        Next

        ' Written once after all slots, just before the file closes.
        Ssw.WriteLine("-9999")
        Ssw.Close()

    End Sub

    ''' <summary>
    ''' Clears all slot coordinates, so the next analysis disables all eight slots.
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
    ''' Opens the check file in the configured editor. Only the folder and name are checked;
    ''' FilePath3 is set without running analysis.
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

        ' The path is quoted so a name with spaces reaches the editor as one argument.
        Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)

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

        ' Sets FilePath directly, as the check edit button does for its file.
        FilePath = txtDir.Text & "\" & txtFileAra.Text

        Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)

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

        ' Sets FilePath2 directly, the same way.
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text

        Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Roughing time estimate: analysis must pass and the roughing file must exist.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click

        Dim F As New FormNcTime

        If analysis() = False Then Exit Sub

        If File.Exists(FilePath) = False Then

            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If

            Exit Sub

        End If


        ' RapidZ is stored in Pmd(3) before GetNcTime runs; a return of 1 means the file could not
        ' be processed.
        Pmd(3) = RapidZ

        Dim ret As Integer = GetNcTime(FilePath)

        If ret = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        ' Only the file name, not the full path, is shown on the time form.
        F.LblFile.Text = txtFileAra.Text

        F.ShowDialog()
        F.Dispose()

    End Sub

    ''' <summary>
    ''' Finish time estimate, same sequence on the finish file.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click

        Dim F As New FormNcTime

        If analysis() = False Then Exit Sub

        If File.Exists(FilePath2) = False Then

            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If

            Exit Sub

        End If

        Pmd(3) = RapidZ

        Dim ret As Integer = GetNcTime(FilePath2)

        If ret = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        F.LblFile.Text = txtFileSiage.Text

        F.ShowDialog()
        F.Dispose()

    End Sub

End Class
