' Turns the form's fields into three NC programs for up to eight U SLOT shapes: a check program
' traced at Z 10, a roughing program cut in Z steps, and a finish program repeated at one depth.
' It also offers preview, cycle-time and editor actions on those files. analysis is the common
' gate. Generation, preview and timing each call it first, and it fills the shared globals (CutAD,
' Haba, Umizo, YValue and the rest) and the three path fields that btnExe_Click, ZukeiPlot and the
' display and time buttons then read. Slots 1 to 4 run from Rout toward Rin, slots 5 to 8 mirror
' them from Lout toward Lin, and slot k and slot 9 - k share YValue(k). Field values carry over
' between sessions through UMizoCV.ini, written on closing and read on load in the same line
' order.
Imports System.IO
Public Class FormUMizoCV
    ''' <summary>
    ''' Path of the program headed ROUGHING (txtFileAra). FilePath2 takes the FINISH program
    ''' (txtFileSiage) and FilePath3 the ROUGHING CHECK program (txtFileCheck). analysis sets all
    ''' three, and each edit button rebuilds its own, so each holds whatever was last validated or
    ''' edited.
    ''' </summary>
    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String

   
    ''' <summary>
    ''' Validates the form and loads it into the shared globals, returning True only when every
    ''' check passes. On the first failure it shows one message in the selected language and returns
    ''' False. A conversion exception from CDbl or CInt is caught, shown, and also returns False.
    ''' Checks run top to bottom, so later tests can use values parsed earlier; the width test, for
    ''' example, uses CutAD, Nokoshi, CutSD and Nokoshi2.
    ''' </summary>
    Private Function analysis() As Boolean
        Try
        ' Only these fields are mandatory. The coordinate fields (txtRIn, txtROut, txtLIn,
        ' txtLOut, txtY1 to txtY4) may be blank, and a blank one switches slots off further down
        ' instead of failing.
        If txtZrapid.Text = "" Or txtHaba.Text = "" Or txtFukasaA.Text = "" Or txtFukasaS.Text = "" Or _
            txtADia.Text = "" Or txtAD.Text = "" Or txtAFeed.Text = "" Or txtASpeed.Text = "" Or txtZKirikomi.Text = "" Or _
            txtSDia.Text = "" Or txtSD.Text = "" Or txtSFeed.Text = "" Or txtSSpeed.Text = "" Or txtSKaisu.Text = "" Or txtG01Mode.Text = "" Then
            If English Then MsgBox("Fill out the Blank.", , "Error!") Else MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            Return(False)
        End If

        ' Diameters must be positive because the radii below set the tool-centre offsets in every
        ' program.
        CutAD = CDbl(txtADia.Text)
        CutSD = CDbl(txtSDia.Text)
        If CutAD <= 0 Or CutSD <= 0 Then
            If English Then MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!") Else MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            Return(False)
        End If
        ' Radii are derived once here and reused for all tool-centre offsets in the check,
        ' roughing and finish paths.
        CutAR = CutAD / 2
        CutSR = CutSD / 2

        ' ZKirikomi is the Z step of the roughing loop and must be positive, or that loop could
        ' never reach the full depth.
        ZKirikomi = CDbl(txtZKirikomi.Text)
        If ZKirikomi <= 0 Then
            If English Then MsgBox("Z Down is 0 or Minus Value.", , "Error!") Else MsgBox("０＜Ｚ切り込み　で入力してください。", , "エラー！")
            Return(False)
        End If

        ' CInt rounds a fractional entry to a whole count of finish repeats.
        SKaisu = CInt(txtSKaisu.Text)
        If SKaisu <= 0 Then
            If English Then MsgBox("Finish Cutting Times is 0 or Minus Value." , , "エラー！") Else MsgBox("仕上げ回数が０かマイナスです。", , "エラー！")
            Return(False)
        End If

        ' Nokoshi ends up as the gap between the tool edge and the R circle: the tool centre runs
        ' R - CutAR - Nokoshi from the slot centre line. Nokoshi2 plays the same part for the
        ' finish tool.
        Nokoshi = CDbl(txtAD.Text)
        FeedA = CInt(txtAFeed.Text)
        SpeedA = CInt(txtASpeed.Text)
        If FeedA <= 0 Or SpeedA <= 0 Then
            If English Then MsgBox("Roughing Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!") Else MsgBox("荒取り　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            Return(False)
        End If

        Nokoshi2 = CDbl(txtSD.Text)
        FeedS = CInt(txtSFeed.Text)
        SpeedS = CInt(txtSSpeed.Text)
        If FeedS <= 0 Or SpeedS <= 0 Then
            If English Then MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!") Else MsgBox("仕上げ　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            Return(False)
        End If

        ' RapidZ is the retract height after each slot and the start height in the program header.
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ <= 0 Then
            If English Then MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!") Else MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            Return(False)
        End If

        ' Zero is allowed here. The approach then rapids straight to the first cut level before
        ' the G01 feed takes over.
        G01Mode = CDbl(txtG01Mode.Text)
        If G01Mode < 0 Then
            If English Then MsgBox("GO1 Mode Height is Minus Value.", , "Error!") Else MsgBox("切削送り高さにマイナスの値が入っています。", , "エラー！")
            Return(False)
        End If

        Haba = CDbl(txtHaba.Text)
        If Haba <= 0 Then
            If English Then MsgBox("Width is Zero, or Minus Value.", , "Error!") Else MsgBox("幅が０か、マイナス値が入っています。", , "エラー！")
            Return(False)
        End If
        ' Keeps the tool-centre arc radius R - CutAR - Nokoshi (and the finish equivalent) from
        ' going negative. Example: CutAD 10 with Nokoshi 0.5 needs Haba of at least 11. At exactly
        ' 11 the radius is 0, and Yout, X and Yin1 coincide.
        If Haba < CutAD + Nokoshi * 2 Or Haba < CutSD + Nokoshi2 * 2 Then
            If English Then MsgBox("Width is less than (Cutter Diameter + Remainder x 2).", , "Error!") Else MsgBox("幅が（切削工具＋残し量ｘ２）より狭くなっています。", , "エラー！")
            Return(False)
        End If
        Haba2 = Haba / 2

        FukasaA = CDbl(txtFukasaA.Text)
        FukasaS = CDbl(txtFukasaS.Text)
        If FukasaA <= 0 Or FukasaS <= 0 Then
            If English Then MsgBox("Depth is 0 or Minus Value." , , "Error!") Else MsgBox("深さが０か、マイナス値が入っています。", , "エラー！")
            Return(False)
        End If
        ' Ensures the first roughing level, -ZKirikomi, is not below -FukasaA, which the step-down
        ' loop in btnExe_Click relies on.
        If ZKirikomi > FukasaA Then
            If English Then MsgBox("Z Down Value is greater than Roughing Depth." , , "Error!") Else MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", , "エラー！")
            Return(False)
        End If

        ' Umizo(lp) = 1 marks slot lp for output. The four R-side slots are enabled together only
        ' when both txtRIn and txtROut are filled.
        Dim lp As Integer
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            For lp = 1 To 4
                Umizo(lp) = 0
            Next
        Else
            For lp = 1 To 4
                Umizo(lp) = 1
            Next
            Rin = CDbl(txtRIn.Text)
            Rout = CDbl(txtROut.Text)
            ' Rin must exceed Rout because slots 1 to 4 feed from Rout toward Rin - Haba/2.
            If Rin <= Rout Then
                If English Then MsgBox("Y Axis Value Order is incorect.", , "Error!") Else MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                Return(False)
            End If
        End If

        ' The L side mirrors the R side. Lout must exceed Lin, and slots 5 to 8 feed from Lout
        ' down toward Lin + Haba/2.
        If txtLIn.Text = "" Or txtLOut.Text = "" Then
            For lp = 5 To 8
                Umizo(lp) = 0
            Next
        Else
            For lp = 5 To 8
                Umizo(lp) = 1
            Next
            Lin = CDbl(txtLIn.Text)
            Lout = CDbl(txtLOut.Text)
            If Lout <= Lin Then
                If English Then MsgBox("Y Axis Value Order is incorect.", , "Error!") Else MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                Return(False)
            End If
        End If

        ' A blank Y field turns off both slots that share it, k and 9 - k; an empty txtY2, for
        ' example, clears Umizo(2) and Umizo(7). A slot is written only when its side pair and its
        ' Y value are both filled. A blank field leaves YValue at its previous value.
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

        ' G92 = 1 selects the G90G92 header in each program. G92 = 0 writes a G00 move to RapidZ
        ' and X0Y0 instead.
        If RdoBtnYes.Checked = True Then G92 = 1 Else G92 = 0

        ' Output names are checked last, so this message appears only once every numeric field has
        ' passed.
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English Then MessageBox.Show("There is no Holder Name or File Name.", "Confirmation") Else MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            Return(False)
        End If

        ' Each path is txtDir, a backslash and the file name.
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

        Return(True)
        Catch ex As Exception
            ' Any conversion error, such as text in a numeric field, ends up here and counts as a
            ' failed validation.
            MsgBox(ex.Message)
            Return(False)
        End Try
    End Function


    ''' <summary>
    ''' Writes the check, roughing and finish programs in that order, after analysis passes and the
    ''' user accepts overwriting. The thread culture is switched to InvariantCulture for the writing
    ''' so Format emits a period as the decimal separator. The Finally block restores the saved
    ''' culture even when an exception stops generation. Any exception is shown in a message box,
    ''' and files already closed stay on disk.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If Not analysis() Then Exit Sub

            ' One prompt covers all three files: cancelling writes none of them, and accepting
            ' overwrites any that exist.
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True Or File.Exists(FilePath3) = True Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                End If
            End If


            '************************************************
            '
            '  Check File
            '
            '************************************************
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' The check program uses the roughing speed, feed, cutter and Nokoshi, so its outlines
            ' follow the same XY path as the roughing program.
            Dim Sw As New StreamWriter(FilePath3)
            Sw.WriteLine("%")
            Sw.WriteLine("(U SLOT -VERTICAL ROUGHING CHECK -TOOL CENTER)")
            Sw.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Sw.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            Sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            ' G90 selects absolute coordinates. G92 declares the current position to be X0 Y0 Z
            ' RapidZ instead of moving there.
            If G92 = 1 Then
                Sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Sw.WriteLine("G00X0Y0")
            End If
            ' Speed and feed are written once in the header and hold for every slot.
            Sw.WriteLine("S" & Format(SpeedA, "0"))
            Sw.WriteLine("F" & Format(FeedA, "0"))
            Sw.WriteLine("M03")

            ' In this section Z stays at 10 for all outline passes, and R is half of Haba, the
            ' distance from the slot centre line to the wall.
            Dim Zdepth As Double
            Zdepth = -FukasaA
            Dim X, Z, Rout1, Yin1, Yout As Double
            Dim Rin1, R, IValue As Double
            Dim ZDown As Integer
            ZDown = 0
            Z = 10
            R = Haba / 2

            Dim lp As Integer
            ' The NO. marker is written for all eight slots, active or not, so each program lists
            ' NO. 1 to NO. 8.
            For lp = 1 To 8
                Sw.WriteLine("(----------- NO. " & Format(lp, "0") & " -----------)")
                If Umizo(lp) = 1 Then
                    ' Slots 1 to 4 enter at Y = Rout and cut toward larger Y. The path crosses to
                    ' Yout, feeds to Rin1, turns a G03 arc centred on (Yin1, Rin1) and returns.
                    ' Example with Haba 20, CutAD 10, Nokoshi 0.5, YValue(1) 30 and Rin 50: R =
                    ' 10, Yout = 34.5, Rin1 = 40, X = 25.5 and I = -4.5, so the arc starts at X
                    ' 34.5 with its centre at X 30 and radius 4.5.
                    If lp < 5 Then
                        Rout1 = Rout
                        Rin1 = Rin - R
                        Yin1 = YValue(lp)
                        Yout = Yin1 + R - CutAR - Nokoshi
                        X = Yin1 - R + CutAR + Nokoshi
                        IValue = CutAR + Nokoshi - R
                    Else
                        Rout1 = Lout
                        Rin1 = Lin + R
                        Yin1 = YValue(9 - lp)
                        Yout = Yin1 - R + CutAR + Nokoshi
                        X = Yin1 + R - CutAR - Nokoshi
                        IValue = R - CutAR - Nokoshi
                    End If

                    ' The YValue entries are written as X coordinates. Each active slot starts
                    ' with a rapid to its entry point (Yin1, Rout1) at the current height.
                    Sw.WriteLine("G00X" & Format(Yin1, "0.000") & "Y" & Format(Rout1, "0.000"))
                    ' Only the first active slot plunges to full rough depth and stops on M01.
                    ' Every slot's outline is then traced at Z 10, and ZDown keeps later slots
                    ' from plunging again.
                    If ZDown = 0 Then
                        ' G01Mode - ZKirikomi is the same approach height the roughing program
                        ' uses for its first level.
                        Sw.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                        Sw.WriteLine("G01Z" & Format(Zdepth, "0.000"))
                        Sw.WriteLine("M01")
                        Sw.WriteLine("M03")
                        Sw.WriteLine("G01Z" & Format(Z, "0.000"))
                        ZDown = 1
                    Else
                        Sw.WriteLine("G00Z" & Format(Z, "0.000"))
                    End If
                    ' Outline order: across the mouth to Yout, along the wall to Rin1, around the
                    ' bottom arc to X, back to Rout1, then across to Yin1.
                    Sw.WriteLine("G01X" & Format(Yout, "0.000"))
                    Sw.WriteLine("G01Y" & Format(Rin1, "0.000"))
                    Sw.WriteLine("G03X" & Format(X, "0.000") & "I" & Format(IValue, "0.000"))
                    Sw.WriteLine("G01Y" & Format(Rout1, "0.000"))
                    Sw.WriteLine("G01X" & Format(Yin1, "0.000"))
                    ' Each slot retracts to RapidZ, so the next slot's rapid in XY happens at the
                    ' safe height.
                    Sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next

            ' Each program ends by returning to X0 Y0, stopping the spindle with M05 and ending
            ' with M02 inside the % marks.
            Sw.WriteLine("G00X0Y0")
            Sw.WriteLine("M05")
            Sw.WriteLine("M02")
            Sw.WriteLine("%")
            Sw.Close()


            '************************************************
            '
            '  Ara File
            '
            '************************************************
            Dim Sw3 As New StreamWriter(FilePath)
            ' The roughing program repeats each slot outline at successive depths, stepping down
            ' by ZKirikomi until FukasaA is reached.
            Sw3.WriteLine("%")
            Sw3.WriteLine("(U SLOT -VERTICAL ROUGHING -TOOL CENTER)")
            Sw3.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            Sw3.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            Sw3.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")
            If G92 = 1 Then
                Sw3.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Sw3.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Sw3.WriteLine("G00X0Y0")
            End If
            Sw3.WriteLine("S" & Format(SpeedA, "0"))
            Sw3.WriteLine("F" & Format(FeedA, "0"))
            Sw3.WriteLine("M03")

            Zdepth = -FukasaA
            R = Haba / 2

            For lp = 1 To 8
                Sw3.WriteLine("(----------- NO. " & Format(lp, "0") & " -----------)")
                If Umizo(lp) = 1 Then
                    If lp < 5 Then
                        Rout1 = Rout
                        Rin1 = Rin - R
                        Yin1 = YValue(lp)
                        Yout = Yin1 + R - CutAR - Nokoshi
                        X = Yin1 - R + CutAR + Nokoshi
                        IValue = CutAR + Nokoshi - R
                    Else
                        Rout1 = Lout
                        Rin1 = Lin + R
                        Yin1 = YValue(9 - lp)
                        Yout = Yin1 - R + CutAR + Nokoshi
                        X = Yin1 + R - CutAR - Nokoshi
                        IValue = R - CutAR - Nokoshi
                    End If

                    ' Every slot restarts at the first level -ZKirikomi. The approach rapids to
                    ' G01Mode above that level and feeds the rest of the way.
                    Z = -ZKirikomi
                    Sw3.WriteLine("G00X" & Format(Yin1, "0.000") & "Y" & Format(Rout1, "0.000"))
                    Sw3.WriteLine("G00Z" & Format(Z + G01Mode, "0.000"))
                    Sw3.WriteLine("G01Z" & Format(Z, "0.000"))
                    ' Each pass runs the outline at level Z and then picks the next level. While
                    ' more than one step remains it takes another full ZKirikomi step; otherwise
                    ' it goes to exactly Zdepth. After the pass at Zdepth it drops Z below Zdepth,
                    ' which ends the loop. Example: FukasaA 5 and ZKirikomi 2 give passes at -2,
                    ' -4 and -5.
                    Do
                        ' Because Z is on this move, each later step-down ramps across the slot
                        ' mouth from X to Yout instead of plunging straight down.
                        Sw3.WriteLine("G01X" & Format(Yout, "0.000") & "Z" & Format(Z, "0.000"))
                        Sw3.WriteLine("G01Y" & Format(Rin1, "0.000"))
                        Sw3.WriteLine("G03X" & Format(X, "0.000") & "I" & Format(IValue, "0.000"))
                        Sw3.WriteLine("G01Y" & Format(Rout1, "0.000"))
                        ' The exact assignment Z = Zdepth in the last branch is what lets the
                        ' equality test match on the next pass.
                        If Z - Zdepth > ZKirikomi Then
                            Z = Z - ZKirikomi
                        ElseIf Z = Zdepth Then
                            Z = Z - ZKirikomi
                            Sw3.WriteLine("G01X" & Format(Yin1, "0.000"))
                        Else
                            Z = Zdepth
                        End If
                    Loop Until Z < Zdepth

                    Sw3.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next

            Sw3.WriteLine("G00X0Y0")
            Sw3.WriteLine("M05")
            Sw3.WriteLine("M02")
            Sw3.WriteLine("%")
            Sw3.Close()


            '************************************************
            '
            '  Finish File
            '
            '************************************************
            Dim Sw2 As New StreamWriter(FilePath2)
            ' The finish program uses the finishing cutter, Nokoshi2, and the finish speed and
            ' feed, and cuts at the single depth FukasaS.
            Sw2.WriteLine("%")
            Sw2.WriteLine("(U SLOT -VERTICAL FINISH -TOOL CENTER)")
            Sw2.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaS, "0.00") & ")")
            Sw2.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            Sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  FINISH " & Format(SKaisu, "0") & " TIMES)")
            If G92 = 1 Then
                Sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Sw2.WriteLine("G00X0Y0")
            End If
            Sw2.WriteLine("S" & Format(SpeedS, "0"))
            Sw2.WriteLine("F" & Format(FeedS, "0"))
            Sw2.WriteLine("M03")

            Dim Cnt As Integer
            Zdepth = -FukasaS
            R = Haba / 2
            For lp = 1 To 8
                Sw2.WriteLine("(----------- NO. " & Format(lp, "0") & " -----------)")
                If Umizo(lp) = 1 Then
                    If lp < 5 Then
                        Rout1 = Rout
                        Rin1 = Rin - R
                        Yin1 = YValue(lp)
                        Yout = Yin1 + R - CutSR - Nokoshi2
                        X = Yin1 - R + CutSR + Nokoshi2
                        IValue = CutSR + Nokoshi2 - R
                    Else
                        Rout1 = Lout
                        Rin1 = Lin + R
                        Yin1 = YValue(9 - lp)
                        Yout = Yin1 - R + CutSR + Nokoshi2
                        X = Yin1 + R - CutSR - Nokoshi2
                        IValue = R - CutSR - Nokoshi2
                    End If

                    Sw2.WriteLine("G00X" & Format(Yin1, "0.000") & "Y" & Format(Rout1, "0.000"))
                    ' Unlike roughing, the tool goes straight to finish depth: a rapid to G01Mode
                    ' above it, then a feed down.
                    Sw2.WriteLine("G00Z" & Format(Zdepth + G01Mode, "0.000"))
                    Sw2.WriteLine("G01Z" & Format(Zdepth, "0.000"))

                    ' The same outline is repeated SKaisu times at that depth with an unchanged
                    ' offset. The return to Yin1 comes only after the last repeat.
                    For Cnt = 1 To SKaisu
                        Sw2.WriteLine("G01X" & Format(Yout, "0.000"))
                        Sw2.WriteLine("G01Y" & Format(Rin1, "0.000"))
                        Sw2.WriteLine("G03X" & Format(X, "0.000") & "I" & Format(IValue, "0.000"))
                        Sw2.WriteLine("G01Y" & Format(Rout1, "0.000"))
                    Next
                    Sw2.WriteLine("G01X" & Format(Yin1, "0.000"))
                    Sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next

            Sw2.WriteLine("G00X0Y0")
            Sw2.WriteLine("M05")
            Sw2.WriteLine("M02")
            Sw2.WriteLine("%")
            Sw2.Close()


            If English Then MessageBox.Show("finished!", "Confirmation") Else MessageBox.Show("完了！", "確認")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder dialog at the current folder and copies the choice back only on OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the fields to UMizoCV.ini in Curdr, one value per line, with the G92 choice stored as
    ''' 1 or 0. FormSlide_Load reads the same lines in the same order, so adding or moving a field
    ''' here must be matched there. A write failure is reported but does not stop the form from
    ''' closing.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim Sw As New StreamWriter(Curdr & "\UMizoCV.ini")
            Sw.WriteLine(txtADia.Text)
            Sw.WriteLine(txtAD.Text)
            Sw.WriteLine(txtZKirikomi.Text)
            Sw.WriteLine(txtAFeed.Text)
            Sw.WriteLine(txtASpeed.Text)
            Sw.WriteLine(txtSDia.Text)
            Sw.WriteLine(txtSD.Text)
            Sw.WriteLine(txtSKaisu.Text)
            Sw.WriteLine(txtSFeed.Text)
            Sw.WriteLine(txtSSpeed.Text)
            Sw.WriteLine(txtZrapid.Text)
            Sw.WriteLine(txtHaba.Text)
            Sw.WriteLine(txtFukasaA.Text)
            Sw.WriteLine(txtFukasaS.Text)
            Sw.WriteLine(txtG01Mode.Text)
            Sw.WriteLine(txtLOut.Text)
            Sw.WriteLine(txtLIn.Text)
            Sw.WriteLine(txtRIn.Text)
            Sw.WriteLine(txtROut.Text)
            Sw.WriteLine(txtY1.Text)
            Sw.WriteLine(txtY2.Text)
            Sw.WriteLine(txtY3.Text)
            Sw.WriteLine(txtY4.Text)
            If RdoBtnYes.Checked = True Then Sw.WriteLine("1") Else Sw.WriteLine("0")
            Sw.WriteLine(txtDir.Text)
            Sw.WriteLine(txtFileAra.Text)
            Sw.WriteLine(txtFileSiage.Text)
            Sw.WriteLine(txtFileCheck.Text)
            Sw.Close()
        Catch ex As Exception
            If English Then 
                MsgBox(Curdr & "\UMizoCV.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else 
                MsgBox(Curdr & "\UMizoCV.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sets Curdr, which FormClosing and ZukeiPlot also use, restores the fields from UMizoCV.ini
    ''' if it exists, and replaces the captions when English is set. A read error is shown and also
    ''' skips the caption step, since both sit in the same Try.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Curdr = Application.StartupPath
        Try
            If File.Exists(Curdr & "\UMizoCV.ini") Then
                Using Sr As StreamReader = New StreamReader(Curdr & "\UMizoCV.ini")
                txtADia.Text = Sr.ReadLine
                txtAD.Text = Sr.ReadLine
                txtZKirikomi.Text = Sr.ReadLine
                txtAFeed.Text = Sr.ReadLine
                txtASpeed.Text = Sr.ReadLine
                txtSDia.Text = Sr.ReadLine
                txtSD.Text = Sr.ReadLine
                txtSKaisu.Text = Sr.ReadLine
                txtSFeed.Text = Sr.ReadLine
                txtSSpeed.Text = Sr.ReadLine
                txtZrapid.Text = Sr.ReadLine
                txtHaba.Text = Sr.ReadLine
                txtFukasaA.Text = Sr.ReadLine
                txtFukasaS.Text = Sr.ReadLine
                txtG01Mode.Text = Sr.ReadLine
                txtLOut.Text = Sr.ReadLine
                txtLIn.Text = Sr.ReadLine
                txtRIn.Text = Sr.ReadLine
                txtROut.Text = Sr.ReadLine
                txtY1.Text = Sr.ReadLine
                txtY2.Text = Sr.ReadLine
                txtY3.Text = Sr.ReadLine
                txtY4.Text = Sr.ReadLine
                ' The stored flag chooses the radio button; any value other than 1 checks
                ' RdoBtnNo.
                G92 = CInt(Sr.ReadLine)
                If G92 = 1 Then RdoBtnYes.Checked = True Else RdoBtnNo.Checked = True
                txtDir.Text = Sr.ReadLine
                txtFileAra.Text = Sr.ReadLine
                txtFileSiage.Text = Sr.ReadLine
                txtFileCheck.Text = Sr.ReadLine
                Sr.Close()
                End Using
            End If
            If English Then
                Me.Text = "U SLOT VERTICAL (TOOL CENTER)"
                Label1.Text = "U SLOT (TOOL CENTER) VERTICAL"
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
            If English Then
                MsgBox(Curdr & "\UMizoCV.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\UMizoCV.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Validates, writes the slot figure with ZukeiPlot, passes the check program to ncplot1 and
    ''' shows FormGraphKeyMizo. A return of 1 from ncplot1 is treated as an error, and nothing is
    ''' shown.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim frmCircle As New FormGraphKeyMizo

        If analysis() Then
            If Not File.Exists(FilePath3) Then
                If English Then MessageBox.Show("There is no Roughing NC file.", "Confirmation") Else MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If

            ' Flag 1 makes ZukeiPlot draw at the roughing depth FukasaA.
            ZukeiPlot(1)

            If ncplot1(FilePath3, 1) = 1 Then
                If English Then MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation") Else MessageBox.Show("エラーがあるので描画できません。", "確認")
                Exit Sub
            End If

            frmCircle.ShowDialog()
            frmCircle.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Same preview flow for the roughing program, also at flag 1.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim frmCircle As New FormGraphKeyMizo

        If analysis() Then

            If Not File.Exists(FilePath) Then
                If English Then MessageBox.Show("There is no Roughing NC file.", "Confirmation") Else MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If

            ZukeiPlot(1)

            If ncplot1(FilePath, 1) = 1 Then
                If English Then MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation") Else MessageBox.Show("エラーがあるので描画できません。", "確認")
                Exit Sub
            End If

            frmCircle.ShowDialog()
            frmCircle.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Same preview flow for the finish program. Flag 2 draws at FukasaS.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim frmCircle As New FormGraphKeyMizo

        If analysis() Then

            If Not File.Exists(FilePath2) Then
                If English Then MessageBox.Show("There is no Finish NC file.", "Confirmation") Else MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If

            ZukeiPlot(2)

            If ncplot1(FilePath2, 2) = 1 Then
                If English Then MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation") Else MessageBox.Show("エラーがあるので描画できません。", "確認")
                Exit Sub
            End If

            frmCircle.ShowDialog()
            frmCircle.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Writes the preview shapes for every active slot to File9 in Curdr through the shared writer
    ''' Ssw, after clearing Area1 and giving it two points. The shapes are the walls without any
    ''' tool offset: Yout and X lie R from Yin1. Each slot is written once at Z 0 and once at
    ''' Zdepth.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)
        '***** Open Circle File
        Ssw = New StreamWriter(Curdr & "\File9")

        Area1.clear()

        Dim Zdepth As Double
        If flag = 1 Then
            Zdepth = -FukasaA
        Else
            Zdepth = -FukasaS
        End If
        ' The points come from YValue(4) and Rout each reduced by Haba at Zdepth, and from
        ' YValue(1) and Lout each increased by Haba at RapidZ.
        Area1.pnt(YValue(4) - Haba, Rout - Haba, Zdepth)
        Area1.pnt(YValue(1) + Haba, Lout + Haba, RapidZ)

        Dim X, Rout1, Yin1, Yout As Double
        Dim Rin1, R As Double

        R = Haba / 2
        Dim lp As Integer

        For lp = 1 To 8
            If Umizo(lp) = 1 Then
                If lp < 5 Then
                    Rout1 = Rout
                    Rin1 = Rin - R
                    Yin1 = YValue(lp)
                    Yout = Yin1 + R
                    X = Yin1 - R
                Else
                    Rout1 = Lout
                    Rin1 = Lin + R
                    Yin1 = YValue(9 - lp)
                    Yout = Yin1 - R
                    X = Yin1 + R
                End If

                ' Record layout: a 1011 line is followed by a line holding a start and end point.
                ' A -9988 line is followed by centre X Y, radius R, the value 3, a start point and
                ' an end point. A single -9999 line closes the file.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Yout & " " & Rout1 & " " & 0 & " " & Yout & " " & Rin1 & " " & 0)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(Yin1 & " " & Rin1 & " " & R & " " & 3 & " " & Yout & " " & Rin1 & " " & 0 & " " & X & " " & Rin1 & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(X & " " & Rin1 & " " & 0 & " " & X & " " & Rout1 & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Yout & " " & Rout1 & " " & Zdepth & " " & Yout & " " & Rin1 & " " & Zdepth)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(Yin1 & " " & Rin1 & " " & R & " " & 3 & " " & Yout & " " & Rin1 & " " & Zdepth & " " & X & " " & Rin1 & " " & Zdepth)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(X & " " & Rin1 & " " & Zdepth & " " & X & " " & Rout1 & " " & Zdepth)
            End If
        Next

        Ssw.WriteLine("-9999")
        Ssw.Close()
    End Sub

    ''' <summary>
    ''' Blanks only the coordinate fields, so the next analysis switches all eight slots off.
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
    ''' Rebuilds FilePath3 from the folder and name fields without running analysis, then opens the
    ''' file with the editor command in UseEditor. The path is quoted so a path with spaces reaches
    ''' the editor as one argument.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then MsgBox("Fill out the Directory & FileName.", , "Error!") Else MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            Exit Sub
        End If

        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " " , AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Same as btnEditC_Click, for the roughing program in FilePath.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then MsgBox("Fill out the Directory & FileName.", , "Error!") Else MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            Exit Sub
        End If

        FilePath = txtDir.Text & "\" & txtFileAra.Text

        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same as btnEditC_Click, for the finish program in FilePath2.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then MsgBox("Fill out the Directory & FileName.", , "Error!") Else MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            Exit Sub
        End If

        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text

        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Validates, stores RapidZ in Pmd(3), then passes the roughing program to GetNcTime. A return
    ''' of 1 is treated as an error; otherwise FormNcTime is shown with the file name.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FrmUtime As New FormNcTime

        If analysis() Then

            If Not File.Exists(FilePath) Then
                If English Then MessageBox.Show("There is no Roughing NC file.", "Confirmation") Else MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If

            Pmd(3) = RapidZ

            If GetNcTime(FilePath) = 1 Then
                If English Then MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation") Else MessageBox.Show("エラーがあるので実行できません。", "確認")
                Exit Sub
            End If

            FrmUtime.LblFile.Text = txtFileAra.Text

            FrmUtime.ShowDialog()
            FrmUtime.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same timing flow for the finish program in FilePath2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FrmUtime As New FormNcTime

        If analysis() Then

            If Not File.Exists(FilePath2) Then
                If English Then MessageBox.Show("There is no Finish NC file.", "Confirmation") Else MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If

            Pmd(3) = RapidZ

            If GetNcTime(FilePath2) = 1 Then
                If English Then MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation") Else MessageBox.Show("エラーがあるので実行できません。", "確認")
                Exit Sub
            End If

            FrmUtime.LblFile.Text = txtFileSiage.Text

            FrmUtime.ShowDialog()
            FrmUtime.Dispose()
        End If

    End Sub
End Class
