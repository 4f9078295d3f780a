' Turns a dialog's text boxes into three G-code programs for up to eight vertical U slots cut with
' G41 cutter compensation: a roughing check pass, stepped roughing, and repeated finishing.
' analysis() checks the inputs and converts them into shared variables such as the slot flags
' Umizo(1..8), the Y list YValue and the output paths. btnExe then writes all three files from
' those variables, so every button that generates, plots or times a file calls analysis() first.
' ZukeiPlot uses the same slot geometry to write an outline file for the plot viewer. The inputs
' are saved to UMizoV.ini when the form closes and read back on load, in one fixed line order.
Option Strict Off
Option Explicit On

Imports System.IO
Public Class FormUMizoV

    ''' <summary>
    ''' Full paths of the roughing (FilePath), finishing (FilePath2) and check (FilePath3) programs;
    ''' analysis() sets all three, and each edit button resets its own one.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Returns True only when every required field holds a usable number and the folder and all
    ''' three file names are filled in; on success it has filled the shared machining variables and
    ''' the three paths, and on any failure it shows one message and returns False.
    ''' </summary>
    Private Function analysis() As Boolean
        Try
        ' The slot coordinates (txtRIn, txtROut, txtLIn, txtLOut, txtY1–4) are left out here
        ' because a blank one disables slots rather than counting as an error.
        If txtZrapid.Text = "" Or txtHaba.Text = "" _
           Or txtFukasaA.Text = "" Or txtFukasaS.Text = "" _
           Or txtADia.Text = "" Or txtAD.Text = "" _
           Or txtAFeed.Text = "" Or txtASpeed.Text = "" Or txtZKirikomi.Text = "" _
           Or txtSDia.Text = "" Or txtSD.Text = "" _
           Or txtSFeed.Text = "" Or txtSSpeed.Text = "" Or txtSKaisu.Text = "" Or txtG01Mode.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        Else
            'データの入力チェック 
            CutAD = txtADia.Text
            ' With Option Strict Off, assigning Text to a numeric variable converts it implicitly;
            ' non-numeric text throws, and the Catch at the end turns that into the "enter a
            ' number" message.
            CutSD = txtSDia.Text
            If CutAD <= 0 Or CutSD <= 0 Then
                If English Then
                    MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
                End If
                Return False
            End If
            ' The radii are worked out only after both diameters have passed the positive check.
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
            OfsAD = txtAD.Text
            FeedA = txtAFeed.Text
            SpeedA = txtASpeed.Text
            ' Offset D numbers, feeds and spindle speeds must all be strictly positive, because
            ' they are written straight into the D, F and S words.
            If OfsAD <= 0 Or FeedA <= 0 Or SpeedA <= 0 Then
                If English Then
                    MsgBox("Roughing Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
                Else
                    MsgBox("荒取り　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
                End If
                Return False
            End If
            OfsSD = txtSD.Text
            FeedS = txtSFeed.Text
            SpeedS = txtSSpeed.Text
            If OfsSD <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
                If English Then
                    MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
                Else
                    MsgBox("仕上げ　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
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
            ' Zero is allowed here, unlike the other heights; the roughing and finish files add
            ' this value on top of the first cut depth for the rapid approach.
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
            ' The slot width must be at least both cutter diameters; otherwise the G41 compensated
            ' contour could not fit inside the slot.
            If Haba < CutAD Or Haba < CutSD Then
                If English Then
                    MsgBox("Width is less than Cutter Diameter.", , "Error!")
                Else
                    MsgBox("幅が切削工具より狭くなっています。", , "エラー！")
                End If
                Return False
            End If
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
            ' This keeps the first roughing pass, at Z = -ZKirikomi, from starting below the
            ' roughing bottom -FukasaA.
            If ZKirikomi > FukasaA Then
                If English Then
                    MsgBox("Z Down Value is greater than Roughing Depth.", , "Error!")
                Else
                    MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", , "エラー！")

                End If
                Return False
            End If
            ' Slots 1 to 4 use the R coordinates; if either R field is blank, all four are
            ' switched off.
            If txtRIn.Text = "" Or txtROut.Text = "" Then
                For i As Integer = 1 To 4
                    Umizo(i) = 0
                Next i
            Else
                For i As Integer = 1 To 4
                    Umizo(i) = 1
                Next i
                Rin = txtRIn.Text
                Rout = txtROut.Text
                ' Rin must be strictly greater than Rout, because the R-side slot runs from Y=Rout
                ' up to its rounded end at Y=Rin.
                If Rin <= Rout Then
                    If English Then
                        MsgBox("Y Axis Value Order is incorect.", , "Error!")
                    Else
                        MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                    End If
                    Return False
                End If
            End If
            ' Slots 5 to 8 use the L coordinates and are switched on or off as a group in the same
            ' way.
            If txtLIn.Text = "" Or txtLOut.Text = "" Then
                For i As Integer = 5 To 8
                    Umizo(i) = 0
                Next i
            Else
                For i As Integer = 5 To 8
                    Umizo(i) = 1
                Next i
                Lin = txtLIn.Text
                Lout = txtLOut.Text
                ' The L side is mirrored: Lout must be strictly greater than Lin, because those
                ' slots run down from Lout to their rounded end at Lin.
                If Lout <= Lin Then
                    If English Then
                        MsgBox("Y Axis Value Order is incorect.", , "Error!")
                    Else
                        MsgBox("Ｙ軸上の数値の並びが正しくありません。", , "エラー！")
                    End If
                    Return False
                End If
            End If
            ' Each Y field serves two slots, i on the R side and 9-i on the L side, so a blank
            ' txtY1 turns off both slot 1 and slot 8.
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
            ' G92 = 1 makes every file's header set the current position as the origin instead of
            ' rapiding to X0Y0.
            If RdoBtnYes.Checked Then
                G92 = 1
            Else
                G92 = 0
            End If
            ' All three file names share one folder, and the paths are only built after every
            ' numeric check has passed.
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
        End If
        Catch ex As System.Exception
            If English Then
                MsgBox("Input a Numeric Value." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox("数値を入力してください。" & vbCrLf & ex.Message, , "エラー！")
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Validates the inputs, asks before overwriting, then writes the check, roughing and finish
    ''' programs in that order, reusing the same per-slot geometry in each.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim YPoint As Double
        Dim XPoint As Double
        Dim XPointC As Double
        Dim XPointS As Double
        Dim HabaK As Double
        Dim RinK As Double
        Dim YValueK As Double
        Dim Kirikomi As Double
        Dim Kirikomi1 As Double
        Dim Kaisu As Integer


        ' The culture is saved so the Finally block can restore it whether writing succeeds or
        ' throws.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            'データの入力チェック 
            If analysis() = 0 Then
                Exit Sub
            End If
            ' One confirmation covers all three files: if any of them exists, Cancel stops
            ' everything, and OK overwrites all of them.
            If System.IO.File.Exists(FilePath) = True Or _
               System.IO.File.Exists(FilePath2) = True Or _
               System.IO.File.Exists(FilePath3) = True Then
                '既にファイルが存在します。上書きしますか？
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", _
                                       "Confirmation", _
                                       MessageBoxButtons.OKCancel) = _
                       Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", _
                                       "確認", _
                                       MessageBoxButtons.OKCancel) = _
                       Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            ' The invariant culture makes Format write "." as the decimal separator in
            ' coordinates, whatever the user's locale; the inputs have already been parsed under
            ' the user's culture.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' The check program traces each slot's contour at Z10 instead of cutting it. Only the
            ' first enabled slot plunges to roughing depth, then pauses with M01 and goes back up.
            Dim ss As New System.IO.StreamWriter(FilePath3)
            ss.WriteLine("%")
            ss.WriteLine("(U SLOT -VERTICAL ROUGHING CHECK -OFFSET G41)")
            ss.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            ss.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            ss.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")

            ' With G92 the start point becomes X0Y0 at the rapid height; without it, the program
            ' moves there in absolute G90 mode.
            If G92 = 1 Then
                ss.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                ss.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                ss.WriteLine("G00X0Y0")
            End If

            ss.WriteLine("S" & Format(SpeedA, "0"))
            ss.WriteLine("F" & Format(FeedA, "0"))

            ss.WriteLine("M03")

            ' Kaisu marks whether a slot has been visited yet, and Kirikomi1 is the fixed check
            ' height of 10.
            YPoint = -FukasaA
            HabaK = Haba / 2
            Kaisu = 0
            Kirikomi1 = 10
            ' Slots that Umizo switched off still get their numbered comment line, so the file
            ' always lists all eight numbers.
            For i As Integer = 1 To 8
                ss.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")

                If Umizo(i) = 1 Then
                    ' X and Y are named crosswise here: YValueK is the slot centre in X, and
                    ' XPoint/RinK are Y values. For example, Haba=10, YValue(1)=20, Rin=50 and
                    ' Rout=0 give entry X20 Y0, a wall at X25 up to Y45, and an arc to X15 centred
                    ' on X20 Y45, whose top reaches Y50 = Rin.
                    If i < 5 Then
                        XPoint = Rout
                        RinK = Rin - HabaK
                        YValueK = YValue(i)
                        XPointC = YValueK + HabaK
                        XPointS = YValueK - HabaK
                        Kirikomi = -HabaK
                    Else
                        XPoint = Lout
                        RinK = Lin + HabaK
                        ' The L side reuses the Y value of its paired R-side slot (8↔1, 7↔2, …),
                        ' starts on the lower-X wall, and runs the arc with a positive I, so it
                        ' mirrors the R side.
                        YValueK = YValue(9 - i)
                        XPointC = YValueK - HabaK
                        XPointS = YValueK + HabaK
                        Kirikomi = HabaK
                    End If
                    ' A rapid move to the slot's open end on its centreline, so the G41 move that
                    ' follows ramps compensation on inside the slot.
                    ss.WriteLine("G00X" & Format(YValueK, "0.000") & "Y" & Format(XPoint, "0.000"))
                    ' Only the first enabled slot gets the depth plunge, the M01 stop and the M03
                    ' restart; later slots go straight to Z10 at rapid.
                    If Kaisu = 0 Then
                        ss.WriteLine("G00Z" & Format(G01Mode - ZKirikomi, "0.000"))
                        ss.WriteLine("G01Z" & Format(YPoint, "0.000"))
                        ss.WriteLine("M01")
                        ss.WriteLine("M03")
                        ss.WriteLine("G01Z" & Format(Kirikomi1, "0.000"))
                        Kaisu = 1
                    Else
                        ss.WriteLine("G00Z" & Format(Kirikomi1, "0.000"))
                    End If

                    ss.WriteLine("G41G01X" & Format(XPointC, "0.000") & "D" & Format(OfsAD, "0"))
                    ss.WriteLine("G01Y" & Format(RinK, "0.000"))
                    ss.WriteLine("G03X" & Format(XPointS, "0.000") & "I" & Format(Kirikomi, "0.000"))

                    ss.WriteLine("G01Y" & Format(XPoint, "0.000"))
                    ss.WriteLine("G40G01X" & Format(YValueK, "0.000"))
                    ss.WriteLine("G00Z" & Format(RapidZ, "0.000"))

                End If
            Next i

            ss.WriteLine("G00X0Y0")
            ss.WriteLine("M05")
            ss.WriteLine("M02")
            ss.WriteLine("%")
            ss.Close()

            ' The roughing program repeats the contour at falling depths until it reaches
            ' -FukasaA.
            Dim sw As New System.IO.StreamWriter(FilePath)


            sw.WriteLine("%")
            sw.WriteLine("(U SLOT -VERTICAL ROUGHING -OFFSET G41)")
            sw.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaA, "0.00") & ")")
            sw.WriteLine("(TOOL " & Format(CutAD, "0.00") & " PAI  D" & Format(OfsAD, "0") & ")")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  Z DOWN " & Format(ZKirikomi, "0.00") & ")")

            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If

            sw.WriteLine("S" & Format(SpeedA, "0"))
            sw.WriteLine("F" & Format(FeedA, "0"))

            sw.WriteLine("M03")

            YPoint = -FukasaA
            HabaK = Haba / 2

            For i As Integer = 1 To 8
                sw.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")

                If Umizo(i) = 1 Then
                    If i < 5 Then
                        XPoint = Rout
                        RinK = Rin - HabaK
                        YValueK = YValue(i)
                        XPointC = YValueK + HabaK
                        XPointS = YValueK - HabaK
                        Kirikomi = -HabaK
                    Else
                        XPoint = Lout
                        RinK = Lin + HabaK
                        YValueK = YValue(9 - i)
                        XPointC = YValueK - HabaK
                        XPointS = YValueK + HabaK
                        Kirikomi = HabaK
                    End If

                    ' Each slot restarts at the first step depth, because Kirikomi1 ends below
                    ' YPoint after the previous slot's loop.
                    Kirikomi1 = -ZKirikomi

                    sw.WriteLine("G00X" & Format(YValueK, "0.000") & "Y" & Format(XPoint, "0.000"))
                    ' The rapid stops G01Mode above the first cut depth, and the feed down to the
                    ' cut depth happens inside the loop.
                    sw.WriteLine("G00Z" & Format(Kirikomi1 + G01Mode, "0.000"))
                    Do
                        sw.WriteLine("G01Z" & Format(Kirikomi1, "0.000"))

                        sw.WriteLine("G41G01X" & Format(XPointC, "0.000") & "D" & Format(OfsAD, "0"))
                        sw.WriteLine("G01Y" & Format(RinK, "0.000"))
                        sw.WriteLine("G03X" & Format(XPointS, "0.000") & "I" & Format(Kirikomi, "0.000"))

                        sw.WriteLine("G01Y" & Format(XPoint, "0.000"))
                        sw.WriteLine("G40G01X" & Format(YValueK, "0.000"))

                        ' The step update makes the last pass land exactly on the bottom. For
                        ' FukasaA=5 and ZKirikomi=2 the passes run at -2, -4, then -5 (clamped);
                        ' at -5 the equality branch pushes below -5 and ends the loop. For
                        ' FukasaA=4 the passes are just -2 and -4.
                        If Kirikomi1 - YPoint > ZKirikomi Then
                            Kirikomi1 = Kirikomi1 - ZKirikomi
                        ElseIf Kirikomi1 = YPoint Then
                            Kirikomi1 = Kirikomi1 - ZKirikomi
                        Else
                            Kirikomi1 = YPoint
                        End If
                    Loop Until Kirikomi1 < YPoint
                    sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                End If
            Next i

            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            ' The finish program cuts at one depth and repeats the contour SKaisu times using the
            ' finish tool's offset, feed and speed.
            Dim sw2 As New System.IO.StreamWriter(FilePath2)


            sw2.WriteLine("%")
            sw2.WriteLine("(U SLOT -VERTICAL FINISH -OFFSET G41)")
            sw2.WriteLine("(WIDTH " & Format(Haba, "0.00") & "  DEPTH " & Format(FukasaS, "0.00") & ")")
            sw2.WriteLine("(TOOL " & Format(CutSD, "0.00") & " PAI  D" & Format(OfsSD, "0") & ")")
            sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  FINISH " & Format(SKaisu, "0") & " TIMES)")

            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If

            sw2.WriteLine("S" & Format(SpeedS, "0"))
            sw2.WriteLine("F" & Format(FeedS, "0"))

            sw2.WriteLine("M03")

            ' Unlike roughing, the depth is set once, outside the slot loop, and never changes.
            Kirikomi1 = -FukasaS
            HabaK = Haba / 2
            For i As Integer = 1 To 8
                sw2.WriteLine("(----------- NO. " & Format(i, "0") & " -----------)")

                If Umizo(i) = 1 Then
                    If i < 5 Then
                        XPoint = Rout
                        RinK = Rin - HabaK
                        YValueK = YValue(i)
                        XPointC = YValueK + HabaK
                        XPointS = YValueK - HabaK
                        Kirikomi = -HabaK
                    Else
                        XPoint = Lout
                        RinK = Lin + HabaK
                        YValueK = YValue(9 - i)
                        XPointC = YValueK - HabaK
                        XPointS = YValueK + HabaK
                        Kirikomi = HabaK
                    End If

                    sw2.WriteLine("G00X" & Format(YValueK, "0.000") & "Y" & Format(XPoint, "0.000"))
                    sw2.WriteLine("G00Z" & Format(Kirikomi1 + G01Mode, "0.000"))
                    sw2.WriteLine("G01Z" & Format(Kirikomi1, "0.000"))

                    ' Under Option Strict Off the Double SKaisu is converted for the loop bound;
                    ' analysis() has already ensured that it is positive.
                    For m As Integer = 1 To SKaisu

                        sw2.WriteLine("G41G01X" & Format(XPointC, "0.000") & "D" & Format(OfsSD, "0"))
                        sw2.WriteLine("G01Y" & Format(RinK, "0.000"))
                        sw2.WriteLine("G03X" & Format(XPointS, "0.000") & "I" & Format(Kirikomi, "0.000"))

                        sw2.WriteLine("G01Y" & Format(XPoint, "0.000"))
                        sw2.WriteLine("G40G01X" & Format(YValueK, "0.000"))

                    Next m
                    sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))

                End If
            Next i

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
        Catch ex As System.Exception
            MsgBox(ex.Message)
        Finally
            ' This restores the user's culture after an exception too, so later parsing in other
            ' handlers uses the user's own number format again.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens at the current folder text, and a cancel leaves the text unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Writes one input per line to UMizoV.ini in the program's folder. FormSlide_Load reads them
    ''' back in exactly this order, so both lists must be changed together.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim sw As New System.IO.StreamWriter(Curdr & "\UMizoV.ini")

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
            ' The radio button is saved as a 1/0 line so that Load can treat it as a number.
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

        Catch ex As System.Exception
            If English Then
                MsgBox(Curdr & "\UMizoV.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\UMizoV.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved inputs when the ini file exists, then swaps in English captions if
    ''' English is set; a read error is reported, and the form still opens.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Curdr is set here before anything else uses it, because both the ini path and
        ' ZukeiPlot's File9 path depend on it.
        Curdr = Application.StartupPath

        Try
            If System.IO.File.Exists(Curdr & "\UMizoV.ini") = True Then
                Using sr As New System.IO.StreamReader(Curdr & "\UMizoV.ini")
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
                ' The text line is converted implicitly to the number G92; anything other than 1
                ' selects the No button.
                G92 = sr.ReadLine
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
            ' Only the English branch changes captions; otherwise the designer's captions stay.
            If English Then
                Text = "U SLOT VERTICAL (OFFSET G41)"
                Label1.Text = "U SLOT (OFFSET G41) VERTICAL"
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
        Catch ex As System.Exception
            If English Then
                MsgBox(Curdr & "\UMizoV.ini can't read." & vbCrLf & ex.Message)

            Else
                MsgBox(Curdr & "\UMizoV.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Re-validates the inputs so that FilePath3 and the shared geometry match the current fields,
    ''' then plots the check file at roughing depth (flag 1).
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim fgc As New FormGraphKeyMizo
        If analysis() = 0 Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' The outline is rebuilt from the current inputs before ncplot1 plots the chosen file with
        ' the same flag; a return of 1 from ncplot1 is treated as an error, and the viewer is not
        ' shown.
        Call ZukeiPlot(1)

        If ncplot1(FilePath3, 1) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        fgc.ShowDialog()
        fgc.Dispose()
    End Sub

    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim fgc As New FormGraphKeyMizo
        If analysis() = 0 Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Call ZukeiPlot(1)

        If ncplot1(FilePath, 1) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        fgc.ShowDialog()
        fgc.Dispose()
    End Sub

    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim fgc As New FormGraphKeyMizo
        If analysis() = 0 Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Call ZukeiPlot(2)

        If ncplot1(FilePath2, 2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        fgc.ShowDialog()
        fgc.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the ideal slot outlines to File9 in the program folder, one copy at Z0 and one at the
    ''' cut depth chosen by flag (1 roughing, 2 finish), using the same per-slot geometry as btnExe.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Dim YPoint As Double
        Dim XPoint As Double
        Dim XPointC As Double
        Dim XPointS As Double
        Dim HabaK As Double
        Dim RinK As Double
        Dim YValueK As Double

        ' Ssw is a shared writer that this method reopens each time, so File9 is overwritten on
        ' every call.
        Ssw = New System.IO.StreamWriter(Curdr & "\File9")
        Area1.clear()

        '----- 図形のプロット -----
        If flag = 1 Then
            YPoint = -FukasaA
        Else
            YPoint = -FukasaS
        End If
        ' Registers two corners with Area1: one built from YValue(4), Rout and the cut depth, the
        ' other from YValue(1), Lout and the rapid height, each pushed out by a full slot width.
        Area1.pnt(YValue(4) - Haba, Rout - Haba, YPoint)
        Area1.pnt(YValue(1) + Haba, Lout + Haba, RapidZ)

        HabaK = Haba / 2
        For i As Integer = 1 To 8
            If Umizo(i) = 1 Then
                If i < 5 Then
                    XPoint = Rout
                    RinK = Rin - HabaK
                    YValueK = YValue(i)
                    XPointC = YValueK + HabaK
                    XPointS = YValueK - HabaK
                Else
                    XPoint = Lout
                    RinK = Lin + HabaK
                    YValueK = YValue(9 - i)
                    XPointC = YValueK - HabaK
                    XPointS = YValueK + HabaK
                End If
                ' Each enabled slot gives six records: a 1011 record holds a segment as two XYZ
                ' points, and a -9988 record holds the centre, the radius, the literal 3 and the
                ' start and end points of the half circle.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(XPointC & " " & XPoint & " " & 0 & " " & _
                              XPointC & " " & RinK & " " & 0)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(YValueK & " " & RinK & " " & HabaK & " " & 3 & " " & _
                               XPointC & " " & RinK & " " & 0 & " " & _
                               XPointS & " " & RinK & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(XPointS & " " & RinK & " " & 0 & " " & _
                               XPointS & " " & XPoint & " " & 0)
                Ssw.WriteLine("1011")
                ' These three records repeat the Z0 outline at depth YPoint.
                Ssw.WriteLine(XPointC & " " & XPoint & " " & YPoint & " " & _
                               XPointC & " " & RinK & " " & YPoint)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(YValueK & " " & RinK & " " & HabaK & " " & 3 & " " & _
                               XPointC & " " & RinK & " " & YPoint & " " & _
                               XPointS & " " & RinK & " " & YPoint)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(XPointS & " " & RinK & " " & YPoint & " " & _
                               XPointS & " " & XPoint & " " & YPoint)

            End If
        Next i
        ' The -9999 line ends the record list after all slots.
        Ssw.WriteLine("-9999")
        Ssw.Close()

    End Sub

    ''' <summary>
    ''' Clears only the slot coordinates; analysis() then turns every slot off, because the R and L
    ''' fields are blank.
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
    ''' Opens the check file in the external editor named by UseEditor, with the path quoted so that
    ''' folders containing spaces still work.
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
        Shell(UseEditor & " " & """" & FilePath3 & """" & " ", AppWinStyle.NormalFocus)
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
        Shell(UseEditor & " " & """" & FilePath & """" & " ", AppWinStyle.NormalFocus)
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
        Shell(UseEditor & " " & """" & FilePath2 & """" & " ", AppWinStyle.NormalFocus)
    End Sub


    ''' <summary>
    ''' Re-validates the inputs, then asks GetNcTime to process the roughing file; a return of 1
    ''' means it failed, and the time dialog is not shown.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim ft As New FormNcTime

        If analysis() = 0 Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' The rapid height goes into Pmd(3) before GetNcTime runs.
        Pmd(3) = RapidZ

        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ft.LblFile.Text = txtFileAra.Text
        ft.ShowDialog()
        ft.Dispose()

    End Sub

    ''' <summary>
    ''' This does the same as the roughing time button, but for the finish file and its name.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim ft As New FormNcTime

        If analysis() = 0 Then
            Exit Sub
        End If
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
        ft.LblFile.Text = txtFileSiage.Text
        ft.ShowDialog()
        ft.Dispose()

    End Sub


End Class
