' Builds three NC programs that cut up to four rectangular keyway slots, two running along X and
' two along Y, and lets the user view, edit and time them. analysis reads and checks every input
' box, then fills the values that the rest of the form reads: diameters, depths, feeds, slot ends,
' the key() flags and the three file paths. Each action that needs those values calls analysis
' first and stops when it returns False. btnExe_Click writes a check program, a stepped roughing
' program and a repeated-pass finish program from those values, and the display and time buttons
' read those files back through ncplot1 and GetNcTime. Inputs are restored from KeyMizo.ini in the
' startup folder on load and saved back on close, one value per line in a fixed order.
Imports System.IO
Imports System.Math

''' <summary>
''' Only the three output paths are fields of this class. The numeric values it works with are
''' assigned by analysis and FormSlide_Load and read by the other handlers.
''' </summary>
Public Class FormKeyMizo
    ''' <summary>
    ''' Full path of the roughing program: txtDir and txtFileAra joined with a backslash, set by
    ''' analysis or btnEditR_Click.
    ''' </summary>
    Dim FilePath As String
    ''' <summary>
    ''' Full path of the finish program, built the same way from txtFileSiage by analysis or
    ''' btnEditF_Click.
    ''' </summary>
    Dim FilePath2 As String
    ''' <summary>
    ''' Full path of the check program, built from txtFileCheck by analysis or btnEditC_Click.
    ''' </summary>
    Dim FilePath3 As String

    ''' <summary>
    ''' Returns True only when every check passes. On the first failing check it shows one message,
    ''' in English or Japanese according to English, and returns False; values assigned before that
    ''' check stay updated. Checks run in this order: blanks, numeric ranges, slot end order, then
    ''' folder and file names.
    ''' </summary>
    Private Function analysis() As Boolean

        ' The optional slot ends txtX1 to txtY4 are not part of this blank test; each pair is
        ' handled further down and may be left empty.
        If (txtZrapid.Text = "" Or txtHaba.Text = "" Or txtFukasaA.Text = "" _
         Or txtFukasaS.Text = "" Or txtXjiku.Text = "" Or txtYjiku.Text = "" Or txtADia.Text = "" Or txtAD.Text = "" Or _
         txtAFeed.Text = "" Or txtASpeed.Text = "" Or txtZKirikomi.Text = "" Or txtSDia.Text = "" Or txtSD.Text = "" Or _
         txtSFeed.Text = "" Or txtSSpeed.Text = "" Or _
         txtSKaisu.Text = "" Or txtG01Mode.Text = "") Then
            If English = True Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If

        ' Each assignment from a Text property uses implicit conversion. Text that is not a number
        ' throws, and the Catch at the end shows the exception text and returns False. Conversion
        ' follows the thread's current culture, because btnExe_Click switches to InvariantCulture
        ' only after analysis returns.
        Try
        CutAD = txtADia.Text
        CutSD = txtSDia.Text
        If (CutAD <= 0 Or CutSD <= 0) Then
            If English = True Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' CutAR and CutSR are half the roughing and finish diameters, e.g. 6.00 gives 3.00. The
        ' G-code in this form does not offset by them, because the cutter radius is applied
        ' through the G41 D number.
        CutAR = CutAD / 2
        CutSR = CutSD / 2

        ZKirikomi = txtZKirikomi.Text
        ' ZKirikomi is the depth of each roughing step. With zero, the roughing loop would never
        ' descend, so only a positive value is accepted.
        If (ZKirikomi <= 0) Then
            If English = True Then
                MsgBox("Z Down is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            End If
            Return False
        End If

        SKaisu = txtSKaisu.Text
        ' SKaisu is how many times each finish outline is repeated at full finish depth.
        If (SKaisu <= 0) Then
            If English = True Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        OfsAD = txtAD.Text
        FeedA = txtAFeed.Text
        SpeedA = txtASpeed.Text
        ' OfsAD is written as the D word after G41 using the format "0", so a fractional entry is
        ' rounded in the output.
        If (OfsAD <= 0 Or FeedA <= 0 Or SpeedA <= 0) Then
            If English = True Then
                MsgBox("Roughing Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        OfsSD = txtSD.Text
        FeedS = txtSFeed.Text
        SpeedS = txtSSpeed.Text
        If (OfsSD <= 0 Or FeedS <= 0 Or SpeedS <= 0) Then
            If English = True Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        RapidZ = txtZrapid.Text
        ' RapidZ is the clearance height used at the program start and after every slot.
        If (RapidZ <= 0) Then
            If English = True Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If

        G01Mode = txtG01Mode.Text
        ' G01Mode is how far above a cutting level the rapid approach stops before the feed down.
        ' Zero is allowed and makes the rapid end exactly at that level.
        If (G01Mode < 0) Then
            If English = True Then
                MsgBox("GO1 Mode Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If

        Haba = txtHaba.Text
        If (Haba <= 0) Then
            If English = True Then
                MsgBox("Width is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("幅が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' The slot width must be at least both cutter diameters; a width equal to a diameter is
        ' accepted.
        If (Haba < CutAD Or Haba < CutSD) Then
            If English = True Then
                MsgBox("Width is less than Cutter Diameter.", , "Error!")
            Else
                MsgBox("幅が切削工具より狭くなっています。", , "エラー！")
            End If

            Return False
        End If
        ' Haba2 is the half width. Each slot's sides run at centerline ± Haba2, e.g. Haba 10 puts
        ' the sides 5 either side of the centerline.
        Haba2 = Haba / 2

        FukasaA = txtFukasaA.Text
        FukasaS = txtFukasaS.Text
        If (FukasaA <= 0 Or FukasaS <= 0) Then
            If English = True Then
                MsgBox("Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Only the roughing depth is compared with the step. A step equal to FukasaA gives a
        ' single roughing pass at full depth.
        If (ZKirikomi > FukasaA) Then
            If English = True Then
                MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
            Else
                MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", , "エラー！")
            End If
            Return False
        End If

        ' Xjiku is the Y coordinate of the centerline shared by slots 1 and 2, which run along X.
        ' Yjiku is the X coordinate of the centerline for slots 3 and 4, which run along Y.
        Xjiku = txtXjiku.Text
        Yjiku = txtYjiku.Text

        ' key(n) is 1 when slot n has both ends entered and 0 otherwise; every generator and
        ' ZukeiPlot tests it. If either box is blank, slot 1 is off and X1 and X2 keep their
        ' earlier values, which the slot 1 toolpath then does not read.
        If (txtX1.Text = "" Or txtX2.Text = "") Then
            key(1) = 0
        Else
            key(1) = 1
            X1 = txtX1.Text
            X2 = txtX2.Text
            ' Ends must rise strictly. X1 10 with X2 40 passes; X1 40 with X2 10, or two equal
            ' values, fails.
            If (X1 >= X2) Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' Slot 2 is the second X slot and needs X3 strictly below X4.
        If (txtX3.Text = "" Or txtX4.Text = "") Then
            key(2) = 0
        Else
            key(2) = 1
            X3 = txtX3.Text
            X4 = txtX4.Text
            If (X3 >= X4) Then
                If English = True Then
                    MsgBox("X Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' When both X slots are on they must not touch or overlap, so the full order is X1 < X2 <
        ' X3 < X4. No slot is required to be on; with all four keys at 0, the programs contain
        ' only their header and footer.
        If (key(1) = 1 And key(2) = 1 And X2 >= X3) Then
            If English = True Then
                MsgBox("X Axis Value Order is incorect.", , "Error!")
            Else
                MsgBox("Ｘ軸上の数値の並びが正しくありません。", , "エラー！")
            End If
            Return False
        End If

        ' Slot 3 is the first Y slot and needs Y1 strictly below Y2.
        If (txtY1.Text = "" Or txtY2.Text = "") Then
            key(3) = 0
        Else
            key(3) = 1
            Y1 = txtY1.Text
            Y2 = txtY2.Text
            If (Y1 >= Y2) Then
                If English = True Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' Slot 4 is the second Y slot and needs Y3 strictly below Y4.
        If (txtY3.Text = "" Or txtY4.Text = "") Then
            key(4) = 0
        Else
            key(4) = 1
            Y3 = txtY3.Text
            Y4 = txtY4.Text
            If (Y3 >= Y4) Then
                If English = True Then
                    MsgBox("Y Axis Value Order is incorect.", , "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                End If
                Return False
            End If
        End If

        ' With both Y slots on, Y2 must stay below Y3, giving Y1 < Y2 < Y3 < Y4.
        If (key(3) = 1 And key(4) = 1 And Y2 >= Y3) Then
            If English = True Then
                MsgBox("Y Axis Value Order is incorect.", , "Error!")
            Else
                MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
            End If
            Return False
        End If

        ' G92 chooses how each program starts. With 1, G92 declares the current position as X0 Y0
        ' at RapidZ. With 0, the program moves to that point in absolute coordinates instead.
        If (RdoBtnYes.Checked = True) Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' The folder and all three file names are required even by actions that use only one file,
        ' because every caller runs this whole check.
        If (txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "") Then
            If English = True Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If

        ' Paths are rebuilt on every call, so later actions always use the names currently in the
        ' boxes.
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Generates all three programs once analysis succeeds: the check file first, then roughing,
    ''' then finish. Each file is written through a new StreamWriter, which creates the file or
    ''' overwrites it. Any exception stops the run with its message, and files finished before the
    ''' failure remain on disk.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExe.Click

        ' Saved so the Finally block can undo the switch to InvariantCulture made before writing.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If analysis() = False Then
                Exit Sub
            End If

            ' One confirmation covers all three files. OK overwrites whichever exist; Cancel
            ' writes nothing.
            If (File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3)) Then
                If English = True Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            '*************************************************
            '           荒取り・仕上げチェック表示用
            '*************************************************
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' InvariantCulture is in force from here on, so Format always writes a period as the
            ' decimal point whatever the regional setting, e.g. 12.5 with "0.000" becomes 12.500.
            Dim FileW As New StreamWriter(FilePath3)

            ' Each program is wrapped in % lines and starts with comment lines in parentheses
            ' giving width, depth, centerlines, tool, offset and heights.
            FileW.WriteLine("%")
            FileW.WriteLine("(KEYWAY ROUGHING CHECK -OFFSET G41)")
            FileW.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & " X-AXIS= " & Format(Xjiku, "0.00") & " Y-AXIS= " & Format(Yjiku, "0.00") & ")")
            FileW.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            FileW.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            ' Absolute mode G90 is set either together with G92 or on the first rapid, so every
            ' coordinate below is absolute.
            If G92 = 1 Then
                FileW.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                FileW.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                FileW.WriteLine("G00X0Y0")
            End If
            ' The check program uses the roughing tool's spindle speed, feed and D offset.
            FileW.WriteLine("S" & Format(SpeedA, "0"))
            FileW.WriteLine("F" & Format(FeedA, "0"))
            FileW.WriteLine("M03")

            ' In the check program, ZA is the full roughing depth and ZR is the height, Z10, at
            ' which every outline is traced. ZDown makes only the first enabled slot plunge to
            ' depth.
            Dim ZA As Double = -FukasaA
            Dim ZDown As Integer = 0
            Dim ZR As Double = 10
            If key(1) = 1 Then

                FileW.WriteLine("( ----- NO.1 ----- )")
                FileW.WriteLine("G00X" & Format(X1, "0.000") & "Y" & Format(Xjiku, "0.000"))
                ' First enabled slot only: rapid to G01Mode - ZKirikomi, feed straight down to the
                ' roughing depth, stop with M01, restart the spindle with M03, then feed up to
                ' Z10. For example, G01Mode 1, ZKirikomi 2 and FukasaA 5 give G00Z-1.000,
                ' G01Z-5.000, then G01Z10.000. Later slots only rapid to Z10.
                If ZDown = 0 Then
                    FileW.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    FileW.WriteLine("G01Z" & Format(ZA, "0.000"))
                    FileW.WriteLine("M01")
                    FileW.WriteLine("M03")
                    FileW.WriteLine("G01Z" & Format(ZR, "0.000"))
                    ZDown = 1
                Else
                    FileW.WriteLine("G00Z" & Format(ZR, "0.000"))
                End If
                ' Slot 1 outline: from (X1, Xjiku), G41 with the D offset moves onto the side
                ' Xjiku - Haba2, runs to X2, crosses to Xjiku + Haba2, returns to X1, and G40
                ' cancels compensation back on the centerline. With Xjiku 0, Haba 10, X1 10 and X2
                ' 40, the sides are Y-5 and Y5 between X10 and X40.
                FileW.WriteLine("G41G01Y" & Format(Xjiku - Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                FileW.WriteLine("G01X" & Format(X2, "0.000"))
                FileW.WriteLine("G01Y" & Format(Xjiku + Haba2, "0.000"))
                FileW.WriteLine("G01X" & Format(X1, "0.000"))
                FileW.WriteLine("G40G01Y" & Format(Xjiku, "0.000"))
                ' Each slot ends with a retract to RapidZ, so the rapid move to the next slot's
                ' start happens at the clearance height.
                FileW.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            If key(2) = 1 Then

                FileW.WriteLine("( ----- NO.2 ----- )")
                ' Slot 2 starts at its outer end X4 and runs toward X3, so G41 takes the Xjiku +
                ' Haba2 side first, mirroring slot 1.
                FileW.WriteLine("G00X" & Format(X4, "0.000") & "Y" & Format(Xjiku, "0.000"))
                If ZDown = 0 Then
                    FileW.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    FileW.WriteLine("G01Z" & Format(ZA, "0.000"))
                    FileW.WriteLine("M01")
                    FileW.WriteLine("M03")
                    FileW.WriteLine("G01Z" & Format(ZR, "0.000"))
                    ZDown = 1
                Else
                    FileW.WriteLine("G00Z" & Format(ZR, "0.000"))
                End If
                FileW.WriteLine("G41G01Y" & Format(Xjiku + Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                FileW.WriteLine("G01X" & Format(X3, "0.000"))
                FileW.WriteLine("G01Y" & Format(Xjiku - Haba2, "0.000"))
                FileW.WriteLine("G01X" & Format(X4, "0.000"))
                FileW.WriteLine("G40G01Y" & Format(Xjiku, "0.000"))
                FileW.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            If key(3) = 1 Then

                FileW.WriteLine("( ----- NO.3 ----- )")
                ' Slots 3 and 4 swap the axes: X is fixed at Yjiku ± Haba2 and Y runs between the
                ' entered ends. Slot 3 starts at Y1 and takes the Yjiku + Haba2 side first.
                FileW.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y1, "0.000"))
                If ZDown = 0 Then
                    FileW.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    FileW.WriteLine("G01Z" & Format(ZA, "0.000"))
                    FileW.WriteLine("M01")
                    FileW.WriteLine("M03")
                    FileW.WriteLine("G01Z" & Format(ZR, "0.000"))
                    ZDown = 1
                Else
                    FileW.WriteLine("G00Z" & Format(ZR, "0.000"))
                End If
                FileW.WriteLine("G41G01X" & Format(Yjiku + Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                FileW.WriteLine("G01Y" & Format(Y2, "0.000"))
                FileW.WriteLine("G01X" & Format(Yjiku - Haba2, "0.000"))
                FileW.WriteLine("G01Y" & Format(Y1, "0.000"))
                FileW.WriteLine("G40G01X" & Format(Yjiku, "0.000"))
                FileW.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            If key(4) = 1 Then

                FileW.WriteLine("( ----- NO.4 ----- )")
                ' Slot 4 starts at its outer end Y4 and runs toward Y3, taking the Yjiku - Haba2
                ' side first.
                FileW.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y4, "0.000"))
                If ZDown = 0 Then
                    FileW.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                    FileW.WriteLine("G01Z" & Format(ZA, "0.000"))
                    FileW.WriteLine("M01")
                    FileW.WriteLine("M03")
                    FileW.WriteLine("G01Z" & Format(ZR, "0.000"))
                    ZDown = 1
                Else
                    FileW.WriteLine("G00Z" & Format(ZR, "0.000"))
                End If
                FileW.WriteLine("G41G01X" & Format(Yjiku - Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                FileW.WriteLine("G01Y" & Format(Y3, "0.000"))
                FileW.WriteLine("G01X" & Format(Yjiku + Haba2, "0.000"))
                FileW.WriteLine("G01Y" & Format(Y4, "0.000"))
                FileW.WriteLine("G40G01X" & Format(Yjiku, "0.000"))
                FileW.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Each program ends the same way: return to X0 Y0, stop the spindle with M05, end the
            ' program with M02, and close with %.
            FileW.WriteLine("G00X0Y0")
            FileW.WriteLine("M05")
            FileW.WriteLine("M02")
            FileW.WriteLine("%")
            ' Closing flushes the writer; the check file is complete only after this call.
            FileW.Close()


            '*************************************************
            '           荒取り
            '*************************************************
            Dim FileA As New StreamWriter(FilePath)

            ' The roughing header matches the check header line for line except for its title.
            FileA.WriteLine("%")
            FileA.WriteLine("(KEYWAY ROUGHING -OFFSET G41)")
            FileA.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & " X-AXIS= " & Format(Xjiku, "0.00") & " Y-AXIS= " & Format(Yjiku, "0.00") & ")")
            FileA.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            FileA.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                FileA.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                FileA.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                FileA.WriteLine("G00X0Y0")
            End If
            FileA.WriteLine("S" & Format(SpeedA, "0"))
            FileA.WriteLine("F" & Format(FeedA, "0"))
            FileA.WriteLine("M03")

            ' Roughing goes down ZKirikomi at a time and traces the whole outline once per level
            ' until ZA, the roughing depth. ZR is reset to the first level for each slot.
            ZA = -FukasaA
            If key(1) = 1 Then
                ZR = -ZKirikomi
                FileA.WriteLine("( ----- NO.1 ----- )")
                FileA.WriteLine("G00X" & Format(X1, "0.000") & "Y" & Format(Xjiku, "0.000"))
                ' The rapid stops G01Mode above the first level; the G01Z at the top of the loop
                ' then feeds down to that level.
                FileA.WriteLine("G00Z" & Format(ZR + G01Mode, "0.000"))
                ' Do ... Loop Until runs the body before testing, so every enabled slot gets at
                ' least one pass.
                Do
                    FileA.WriteLine("G01Z" & Format(ZR, "0.000"))
                    FileA.WriteLine("G41G01Y" & Format(Xjiku - Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                    FileA.WriteLine("G01X" & Format(X2, "0.000"))
                    FileA.WriteLine("G01Y" & Format(Xjiku + Haba2, "0.000"))
                    FileA.WriteLine("G01X" & Format(X1, "0.000"))
                    FileA.WriteLine("G40G01Y" & Format(Xjiku, "0.000"))
                    ' Next level: a full step when more than one step remains, otherwise land
                    ' exactly on ZA. Once the pass at ZA is written, subtracting again puts ZR
                    ' below ZA and ends the loop. For FukasaA 5 and ZKirikomi 2, passes run at -2,
                    ' -4, then -5 (the remaining 1 is not > 2), then ZR becomes -7 and the loop
                    ' stops. For FukasaA 4, the passes are -2 and -4 only.
                    If ZR - ZA > ZKirikomi Then
                        ZR -= ZKirikomi
                    ElseIf ZR = ZA Then
                        ZR -= ZKirikomi
                    Else
                        ZR = ZA
                    End If
                Loop Until ZR < ZA
                FileA.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Slot 2 uses the same stepping, starting at X4 with the outline order of the check
            ' program.
            If key(2) = 1 Then
                ZR = -ZKirikomi
                FileA.WriteLine("( ----- NO.2 ----- )")
                FileA.WriteLine("G00X" & Format(X4, "0.000") & "Y" & Format(Xjiku, "0.000"))
                FileA.WriteLine("G00Z" & Format(ZR + G01Mode, "0.000"))
                Do
                    FileA.WriteLine("G01Z" & Format(ZR, "0.000"))
                    FileA.WriteLine("G41G01Y" & Format(Xjiku + Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                    FileA.WriteLine("G01X" & Format(X3, "0.000"))
                    FileA.WriteLine("G01Y" & Format(Xjiku - Haba2, "0.000"))
                    FileA.WriteLine("G01X" & Format(X4, "0.000"))
                    FileA.WriteLine("G40G01Y" & Format(Xjiku, "0.000"))
                    If ZR - ZA > ZKirikomi Then
                        ZR -= ZKirikomi
                    ElseIf ZR = ZA Then
                        ZR -= ZKirikomi
                    Else
                        ZR = ZA
                    End If
                Loop Until ZR < ZA
                FileA.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Slot 3 uses the same stepping along Y from Y1.
            If key(3) = 1 Then
                ZR = -ZKirikomi
                FileA.WriteLine("( ----- NO.3 ----- )")
                FileA.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y1, "0.000"))
                FileA.WriteLine("G00Z" & Format(ZR + G01Mode, "0.000"))
                Do
                    FileA.WriteLine("G01Z" & Format(ZR, "0.000"))
                    FileA.WriteLine("G41G01X" & Format(Yjiku + Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                    FileA.WriteLine("G01Y" & Format(Y2, "0.000"))
                    FileA.WriteLine("G01X" & Format(Yjiku - Haba2, "0.000"))
                    FileA.WriteLine("G01Y" & Format(Y1, "0.000"))
                    FileA.WriteLine("G40G01X" & Format(Yjiku, "0.000"))
                    If ZR - ZA > ZKirikomi Then
                        ZR -= ZKirikomi
                    ElseIf ZR = ZA Then
                        ZR -= ZKirikomi
                    Else
                        ZR = ZA
                    End If
                Loop Until ZR < ZA
                FileA.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Slot 4 uses the same stepping along Y from Y4.
            If key(4) = 1 Then
                ZR = -ZKirikomi
                FileA.WriteLine("( ----- NO.4 ----- )")
                FileA.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y4, "0.000"))
                FileA.WriteLine("G00Z" & Format(ZR + G01Mode, "0.000"))
                Do
                    FileA.WriteLine("G01Z" & Format(ZR, "0.000"))
                    FileA.WriteLine("G41G01X" & Format(Yjiku - Haba2, "0.000") & "D" & Format(OfsAD, "0"))
                    FileA.WriteLine("G01Y" & Format(Y3, "0.000"))
                    FileA.WriteLine("G01X" & Format(Yjiku + Haba2, "0.000"))
                    FileA.WriteLine("G01Y" & Format(Y4, "0.000"))
                    FileA.WriteLine("G40G01X" & Format(Yjiku, "0.000"))
                    If ZR - ZA > ZKirikomi Then
                        ZR -= ZKirikomi
                    ElseIf ZR = ZA Then
                        ZR -= ZKirikomi
                    Else
                        ZR = ZA
                    End If
                Loop Until ZR < ZA
                FileA.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            FileA.WriteLine("G00X0Y0")
            FileA.WriteLine("M05")
            FileA.WriteLine("M02")
            FileA.WriteLine("%")
            ' The roughing file is complete once this writer is closed; the finish file is written
            ' next.
            FileA.Close()


            '*************************************************
            '           仕上げ
            '*************************************************
            Dim Fil As New StreamWriter(FilePath2)
            ' n serves only as the repeat counter for the finish passes.
            Dim n As Integer

            ' The finish header uses the finish tool's diameter and D offset, and it reports
            ' SKaisu in place of the step depth.
            Fil.WriteLine("%")
            Fil.WriteLine("(KEYWAY FINISH -OFFSET G41)")
            Fil.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaS, "0.00") & " X-AXIS= " & Format(Xjiku, "0.00") & " Y-AXIS= " & Format(Yjiku, "0.00") & ")")
            Fil.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  D" & Format(OfsSD, "0") & ")")
            Fil.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  FINISH " & Format(SKaisu, "0") & " TIMES)")
            If G92 = 1 Then
                Fil.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fil.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fil.WriteLine("G00X0Y0")
            End If
            ' The finish program's speed and feed come from the finish boxes, not from the
            ' roughing ones.
            Fil.WriteLine("S" & Format(SpeedS, "0"))
            Fil.WriteLine("F" & Format(FeedS, "0"))
            Fil.WriteLine("M03")

            ' Finishing works at a single level: ZA is the finish depth, reached by a rapid to
            ' G01Mode above it and one feed down.
            ZA = -FukasaS
            If key(1) = 1 Then
                Fil.WriteLine("( ----- NO.1 ----- )")
                Fil.WriteLine("G00X" & Format(X1, "0.000") & "Y" & Format(Xjiku, "0.000"))
                Fil.WriteLine("G00Z" & Format(ZA + G01Mode, "0.000"))
                Fil.WriteLine("G01Z" & Format(ZA, "0.000"))
                ' The outline is repeated SKaisu times at the same depth without lifting; SKaisu 3
                ' writes the five-line outline block three times in a row.
                For n = 1 To SKaisu
                    Fil.WriteLine("G41G01Y" & Format(Xjiku - Haba2, "0.000") & "D" & Format(OfsSD, "0"))
                    Fil.WriteLine("G01X" & Format(X2, "0.000"))
                    Fil.WriteLine("G01Y" & Format(Xjiku + Haba2, "0.000"))
                    Fil.WriteLine("G01X" & Format(X1, "0.000"))
                    Fil.WriteLine("G40G01Y" & Format(Xjiku, "0.000"))
                Next
                Fil.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Slot 2 finishes from X4 toward X3 with the same repeat count.
            If key(2) = 1 Then
                Fil.WriteLine("( ----- NO.2 ----- )")
                Fil.WriteLine("G00X" & Format(X4, "0.000") & "Y" & Format(Xjiku, "0.000"))
                Fil.WriteLine("G00Z" & Format(ZA + G01Mode, "0.000"))
                Fil.WriteLine("G01Z" & Format(ZA, "0.000"))
                For n = 1 To SKaisu
                    Fil.WriteLine("G41G01Y" & Format(Xjiku + Haba2, "0.000") & "D" & Format(OfsSD, "0"))
                    Fil.WriteLine("G01X" & Format(X3, "0.000"))
                    Fil.WriteLine("G01Y" & Format(Xjiku - Haba2, "0.000"))
                    Fil.WriteLine("G01X" & Format(X4, "0.000"))
                    Fil.WriteLine("G40G01Y" & Format(Xjiku, "0.000"))
                Next
                Fil.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Slot 3 finishes along Y from Y1.
            If key(3) = 1 Then
                Fil.WriteLine("( ----- NO.3 ----- )")
                Fil.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y1, "0.000"))
                Fil.WriteLine("G00Z" & Format(ZA + G01Mode, "0.000"))
                Fil.WriteLine("G01Z" & Format(ZA, "0.000"))
                For n = 1 To SKaisu
                    Fil.WriteLine("G41G01X" & Format(Yjiku + Haba2, "0.000") & "D" & Format(OfsSD, "0"))
                    Fil.WriteLine("G01Y" & Format(Y2, "0.000"))
                    Fil.WriteLine("G01X" & Format(Yjiku - Haba2, "0.000"))
                    Fil.WriteLine("G01Y" & Format(Y1, "0.000"))
                    Fil.WriteLine("G40G01X" & Format(Yjiku, "0.000"))
                Next
                Fil.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            ' Slot 4 finishes along Y from Y4.
            If key(4) = 1 Then
                Fil.WriteLine("( ----- NO.4 ----- )")
                Fil.WriteLine("G00X" & Format(Yjiku, "0.000") & "Y" & Format(Y4, "0.000"))
                Fil.WriteLine("G00Z" & Format(ZA + G01Mode, "0.000"))
                Fil.WriteLine("G01Z" & Format(ZA, "0.000"))
                For n = 1 To SKaisu
                    Fil.WriteLine("G41G01X" & Format(Yjiku - Haba2, "0.000") & "D" & Format(OfsSD, "0"))
                    Fil.WriteLine("G01Y" & Format(Y3, "0.000"))
                    Fil.WriteLine("G01X" & Format(Yjiku + Haba2, "0.000"))
                    Fil.WriteLine("G01Y" & Format(Y4, "0.000"))
                    Fil.WriteLine("G40G01X" & Format(Yjiku, "0.000"))
                Next
                Fil.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

            Fil.WriteLine("G00X0Y0")
            Fil.WriteLine("M05")
            Fil.WriteLine("M02")
            Fil.WriteLine("%")
            Fil.Close()

            ' The completion message appears only after all three files have been written and
            ' closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' A failure in any step, including a file that cannot be opened, ends up here and
            ' shows the exception text; no completion message follows.
            MsgBox(ex.Message)
            Exit Sub
        Finally
            ' This runs on every exit path, including the Exit Sub returns inside Try, so the
            ' thread culture is restored after each click.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub

    ''' <summary>
    ''' Opens the folder browser at the current folder text and writes the choice back only when the
    ''' user clicks OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If (FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormSlide_FormClosing, which saves the inputs.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves every input, one per line, to KeyMizo.ini in Curdr. FormSlide_Load reads the lines
    ''' back by position, so both lists must keep the same order and count. A write failure only
    ''' shows a message, and the form still closes.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Curdr is the startup folder set in FormSlide_Load.
            Dim fw As New StreamWriter(Curdr & "\KeyMizo.ini")
            fw.WriteLine(txtADia.Text)
            fw.WriteLine(txtAD.Text)
            fw.WriteLine(txtZKirikomi.Text)
            fw.WriteLine(txtAFeed.Text)
            fw.WriteLine(txtASpeed.Text)
            fw.WriteLine(txtSDia.Text)
            fw.WriteLine(txtSD.Text)
            fw.WriteLine(txtSKaisu.Text)
            fw.WriteLine(txtSFeed.Text)
            fw.WriteLine(txtSSpeed.Text)
            fw.WriteLine(txtZrapid.Text)
            fw.WriteLine(txtHaba.Text)
            fw.WriteLine(txtFukasaA.Text)
            fw.WriteLine(txtFukasaS.Text)
            fw.WriteLine(txtG01Mode.Text)
            fw.WriteLine(txtXjiku.Text)
            fw.WriteLine(txtYjiku.Text)
            fw.WriteLine(txtX1.Text)
            fw.WriteLine(txtX2.Text)
            fw.WriteLine(txtX3.Text)
            fw.WriteLine(txtX4.Text)
            fw.WriteLine(txtY1.Text)
            fw.WriteLine(txtY2.Text)
            fw.WriteLine(txtY3.Text)
            fw.WriteLine(txtY4.Text)
            ' The radio choice is stored as the 26th value, 1 for Yes and 0 for No.
            If RdoBtnYes.Checked = True Then
                fw.WriteLine("1")
            Else
                fw.WriteLine("0")
            End If
            fw.WriteLine(txtDir.Text)
            fw.WriteLine(txtFileAra.Text)
            fw.WriteLine(txtFileSiage.Text)
            fw.WriteLine(txtFileCheck.Text)
            fw.Close()
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\KeyMizo.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\KeyMizo.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

    Private Sub FormSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Curdr is set before anything else because the ini file, File9 and the error messages all
        ' build their paths from it.
        Curdr = Application.StartupPath
        Try
            If (File.Exists(Curdr & "\KeyMizo.ini")) Then
                ' Values are read strictly in the order FormSlide_FormClosing writes them.
                Using fr As New StreamReader(Curdr & "\KeyMizo.ini")
                txtADia.Text = fr.ReadLine
                txtAD.Text = fr.ReadLine
                txtZKirikomi.Text = fr.ReadLine
                txtAFeed.Text = fr.ReadLine
                txtASpeed.Text = fr.ReadLine
                txtSDia.Text = fr.ReadLine
                txtSD.Text = fr.ReadLine
                txtSKaisu.Text = fr.ReadLine
                txtSFeed.Text = fr.ReadLine
                txtSSpeed.Text = fr.ReadLine
                txtZrapid.Text = fr.ReadLine
                txtHaba.Text = fr.ReadLine
                txtFukasaA.Text = fr.ReadLine
                txtFukasaS.Text = fr.ReadLine
                txtG01Mode.Text = fr.ReadLine
                txtXjiku.Text = fr.ReadLine
                txtYjiku.Text = fr.ReadLine
                txtX1.Text = fr.ReadLine
                txtX2.Text = fr.ReadLine
                txtX3.Text = fr.ReadLine
                txtX4.Text = fr.ReadLine
                txtY1.Text = fr.ReadLine
                txtY2.Text = fr.ReadLine
                txtY3.Text = fr.ReadLine
                txtY4.Text = fr.ReadLine
                ' The G92 value is converted implicitly; 1 checks Yes and any other number checks
                ' No.
                G92 = fr.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = fr.ReadLine
                txtFileAra.Text = fr.ReadLine
                txtFileSiage.Text = fr.ReadLine
                txtFileCheck.Text = fr.ReadLine

                fr.Close()
                End Using
            End If

            ' The English captions are set inside the same Try block, so an exception while
            ' reading the ini skips them and the controls keep the captions they already had.
            If English = True Then
                Me.Text = "KEYWAY (OFFSET G41)"
                Label1.Text = "KEYWAY (OFFSET G41)"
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
            ' After a read failure, fields already filled from the file stay as they are, and the
            ' message shows the ini path.
            If English = True Then
                MsgBox(Curdr & "\KeyMizo.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\KeyMizo.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Shows the check program. It reruns analysis to refresh the values and paths, requires the
    ''' file to exist, writes the outline file with ZukeiPlot(1) at roughing depth, then has ncplot1
    ''' read the program. A result of 1 stops with an error message; otherwise FormGraphKeyMizo is
    ''' shown modally and then disposed.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim FrmGraph As New FormGraphKeyMizo
        If analysis() = False Then Exit Sub
        If (File.Exists(FilePath3) = False) Then
            If English = True Then
                MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' File9 is rewritten here from the current inputs before the program is read and the
        ' dialog opens.
        Call ZukeiPlot(1)
        If ncplot1(FilePath3, 1) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        FrmGraph.ShowDialog()
        FrmGraph.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the roughing program the same way, with outlines at roughing depth.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim FrmGraph As New FormGraphKeyMizo
        If analysis() = False Then Exit Sub
        If (File.Exists(FilePath) = False) Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Call ZukeiPlot(1)
        If ncplot1(FilePath, 1) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        FrmGraph.ShowDialog()
        FrmGraph.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the finish program, with outlines drawn at the finish depth.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim FrmGraph As New FormGraphKeyMizo
        If analysis() = False Then Exit Sub
        If (File.Exists(FilePath2) = False) Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Call ZukeiPlot(2)
        ' Flag 2 is passed to both ZukeiPlot, which then draws at the finish depth, and ncplot1.
        If ncplot1(FilePath2, 2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        FrmGraph.ShowDialog()
        FrmGraph.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the slot outlines to File9 in Curdr through Ssw and sets two corner points on Area1.
    ''' Flag 1 uses the roughing depth and any other value uses the finish depth. Each segment is
    ''' two lines: 1011, then the six numbers start x y z and end x y z. The file ends with -9999.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)

        ' Numbers are joined with & under the current culture, because this runs outside the
        ' InvariantCulture switch in btnExe_Click.
        Ssw = New StreamWriter(Curdr & "\File9")

        Area1.clear()

        Dim ZA As Double

        If flag = 1 Then
            ZA = -FukasaA
        Else
            ZA = -FukasaS
        End If

        ' The corners come from X1, Y1 and X4, Y4 widened by CutR, with Z ranging from ZA up to
        ' RapidZ. These are read whether or not any slot is enabled.
        Area1.pnt((X1 - CutR), (Y1 - CutR), ZA)
        Area1.pnt((X4 + CutR), (Y4 + CutR), RapidZ)

        ' Each enabled slot adds six segments: near side, closed end and far side at Z 0, then the
        ' same three at ZA. The end at the slot's starting coordinate is not drawn. For slot 1
        ' with X1 10, X2 40, Xjiku 0 and Haba2 5, the first segment is 10 -5 0 40 -5 0, then 40 -5
        ' 0 40 5 0.
        If key(1) = 1 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X1 & " " & Xjiku - Haba2 & " " & 0 & " " & X2 & " " & Xjiku - Haba2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & Xjiku - Haba2 & " " & 0 & " " & X2 & " " & Xjiku + Haba2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & Xjiku + Haba2 & " " & 0 & " " & X1 & " " & Xjiku + Haba2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X1 & " " & Xjiku - Haba2 & " " & ZA & " " & X2 & " " & Xjiku - Haba2 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & Xjiku - Haba2 & " " & ZA & " " & X2 & " " & Xjiku + Haba2 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X2 & " " & Xjiku + Haba2 & " " & ZA & " " & X1 & " " & Xjiku + Haba2 & " " & ZA)
        End If

        ' Slot 2 is closed at X3, its inner end.
        If key(2) = 1 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X4 & " " & Xjiku + Haba2 & " " & 0 & " " & X3 & " " & Xjiku + Haba2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & Xjiku + Haba2 & " " & 0 & " " & X3 & " " & Xjiku - Haba2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & Xjiku - Haba2 & " " & 0 & " " & X4 & " " & Xjiku - Haba2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X4 & " " & Xjiku + Haba2 & " " & ZA & " " & X3 & " " & Xjiku + Haba2 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & Xjiku + Haba2 & " " & ZA & " " & X3 & " " & Xjiku - Haba2 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(X3 & " " & Xjiku - Haba2 & " " & ZA & " " & X4 & " " & Xjiku - Haba2 & " " & ZA)
        End If

        ' Slot 3 is closed at Y2, with the sides at X = Yjiku ± Haba2.
        If key(3) = 1 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku + Haba2 & " " & Y1 & " " & 0 & " " & Yjiku + Haba2 & " " & Y2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku + Haba2 & " " & Y2 & " " & 0 & " " & Yjiku - Haba2 & " " & Y2 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku - Haba2 & " " & Y2 & " " & 0 & " " & Yjiku - Haba2 & " " & Y1 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku + Haba2 & " " & Y1 & " " & ZA & " " & Yjiku + Haba2 & " " & Y2 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku + Haba2 & " " & Y2 & " " & ZA & " " & Yjiku - Haba2 & " " & Y2 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku - Haba2 & " " & Y2 & " " & ZA & " " & Yjiku - Haba2 & " " & Y1 & " " & ZA)
        End If

        ' Slot 4 is closed at Y3.
        If key(4) = 1 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku - Haba2 & " " & Y4 & " " & 0 & " " & Yjiku - Haba2 & " " & Y3 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku - Haba2 & " " & Y3 & " " & 0 & " " & Yjiku + Haba2 & " " & Y3 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku + Haba2 & " " & Y3 & " " & 0 & " " & Yjiku + Haba2 & " " & Y4 & " " & 0)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku - Haba2 & " " & Y4 & " " & ZA & " " & Yjiku - Haba2 & " " & Y3 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku - Haba2 & " " & Y3 & " " & ZA & " " & Yjiku + Haba2 & " " & Y3 & " " & ZA)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Yjiku + Haba2 & " " & Y3 & " " & ZA & " " & Yjiku + Haba2 & " " & Y4 & " " & ZA)
        End If
        ' The closing line is written and the file is closed before ncplot1 and the dialog run.
        Ssw.WriteLine("-9999")
        Ssw.Close()

    End Sub

    ''' <summary>
    ''' Clears only the eight slot ends, which turns all four key flags off on the next analysis.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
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
    ''' Opens the check program in UseEditor without running analysis, so only the folder and name
    ''' are needed. The path is wrapped in quotes so a folder with spaces stays a single argument.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
        Else
            ' FilePath3 is updated here too, so it matches the boxes even if analysis has not yet
            ' run.
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
            Call Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)

        End If
    End Sub

    ''' <summary>
    ''' Opens the roughing program the same way and updates FilePath.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
        Else
            FilePath = txtDir.Text & "\" & txtFileAra.Text
            Call Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' Opens the finish program the same way and updates FilePath2.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
        Else
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
            Call Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' Estimates run time for the roughing program: analysis, a file existence check, then
    ''' GetNcTime reads the file. A result of 1 aborts with a message; otherwise FormNcTime is shown
    ''' modally with the file name in its label.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FrmTime As New FormNcTime
        If analysis() = False Then Exit Sub
        If (File.Exists(FilePath) = False) Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' GetNcTime is called only after Pmd(3) receives the clearance height used in these
        ' programs.
        Pmd(3) = RapidZ
        If (GetNcTime(FilePath) = 1) Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FrmTime.LblFile.Text = txtFileAra.Text
        FrmTime.ShowDialog()
        FrmTime.Dispose()
    End Sub

    ''' <summary>
    ''' The same estimate for the finish program, with the finish file name shown in the label.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FrmTime As New FormNcTime
        If analysis() = False Then Exit Sub
        If (File.Exists(FilePath2) = False) Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) receives RapidZ before GetNcTime runs, as in BtnTimeA_Click.
        Pmd(3) = RapidZ
        If (GetNcTime(FilePath2) = 1) Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FrmTime.LblFile.Text = txtFileSiage.Text
        FrmTime.ShowDialog()
        FrmTime.Dispose()
    End Sub

End Class
