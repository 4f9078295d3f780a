' Generates three NC programs for a set of U slots with chamfered mouths and offers preview,
' cycle-time and editor actions on those files. Each action that needs the inputs first calls
' analysis, which validates the text boxes and fills the shared fields the other methods read:
' sizes, feeds, the Umizo slot flags, the YValue positions and the three file paths. btnExe writes
' the check, roughing and finish files in that order under the invariant culture, and the preview
' and time buttons need those files to exist already. Settings carry over between sessions in
' UMizoCmenV.ini, which is written on closing and read back on load in the same line order.
Imports Teimen
Imports System.Math
Imports System.IO

Imports System.Management


Namespace Global.Brinorix
Partial Public Class FormUMizoCmenV

    '**************************************************************************
    Private FilePath As String
    ''' <summary>
    ''' FilePath is the roughing file, this field is the finish file and FilePath3 is the check
    ''' file. analysis and the edit buttons build each one as folder text plus a backslash plus the
    ''' file name.
    ''' </summary>
    Private FilePath2 As String
    Private FilePath3 As String

    ''' <summary>
    ''' Validates every input and copies it into the shared fields used by the writers and previews.
    ''' It stops at the first bad value, shows a message in the current language and returns False.
    ''' CDbl and CInt throw on text that is not a number. That exception is caught here, shown,
    ''' and returns False.
    ''' </summary>
    Private Function analysis() As Boolean

        ' Every size, tool and height box must be filled in. The side boxes (txtRIn, txtROut,
        ' txtLIn, txtLOut) and the position boxes (txtY1 to txtY4) are checked later and may be
        ' blank, because a blank one turns slots off instead of failing.
        If txtZrapid.Text = "" Or _
                txtHaba.Text = "" Or _
                txtFukasaA.Text = "" Or _
                txtFukasaS.Text = "" Or _
                txtCmen.Text = "" Or _
                txtADia.Text = "" Or _
                txtAD.Text = "" Or _
                txtAFeed.Text = "" Or _
                txtASpeed.Text = "" Or _
                txtZKirikomi.Text = "" Or _
                txtSDia.Text = "" Or _
                txtSD.Text = "" Or _
                txtSFeed.Text = "" Or _
                txtSSpeed.Text = "" Or _
                txtSKaisu.Text = "" Or _
                txtG01Mode.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        Try
        ' These conversions run before btnExe switches to the invariant culture, so the text is
        ' parsed with the user's own culture.
        CutAD = CDbl(txtADia.Text)
        CutSD = CDbl(txtSDia.Text)

        If CutAD <= 0 Or CutSD <= 0 Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        CutAR = CutAD / 2
        CutSR = CutSD / 2

        ' A positive step is required because the roughing Do loop lowers the cut level by
        ' ZKirikomi on each pass. A zero step would never reach the depth.
        ZKirikomi = CDbl(txtZKirikomi.Text)
        If ZKirikomi <= 0 Then
            If English Then
                MsgBox("Z Down is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("０＜Ｚ切り込み　で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' SKaisu is the repeat count of the finish For loop.
        SKaisu = CInt(txtSKaisu.Text)
        If SKaisu <= 0 Then
            If English Then
                MsgBox("Finish Cutting Times is 0 or Minus Value.", MsgBoxStyle.OkOnly, "エラー！")
            Else
                MsgBox("仕上げ回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' CInt rounds fractional text to the nearest integer, with halves going to even, so "0.4"
        ' becomes 0 and is rejected by the check below.
        OfsAD = CInt(txtAD.Text)
        FeedA = CInt(txtAFeed.Text)
        SpeedA = CInt(txtASpeed.Text)

        If OfsAD <= 0 Or FeedA <= 0 Or SpeedA <= 0 Then

            If English Then
                MsgBox("Roughing Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("荒取り　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        OfsSD = CInt(txtSD.Text)
        FeedS = CInt(txtSFeed.Text)
        SpeedS = CInt(txtSSpeed.Text)

        If OfsSD <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then

            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("仕上げ　オフセットＤ　または　送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Unlike the other heights, zero is allowed here. Each rapid approach stops G01Mode above
        ' the first cut level, so 0 makes the rapid go straight down to that level.
        G01Mode = CDbl(txtG01Mode.Text)
        If G01Mode < 0 Then
            If English Then
                MsgBox("GO1 Mode Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さにマイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        Cmen = CDbl(txtCmen.Text)
        Haba = CDbl(txtHaba.Text)

        If Haba <= 0 Or Cmen <= 0 Then
            If English Then
                MsgBox("Width or Chamfer is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("Ｃ面、又は幅が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' The width must be at least each tool diameter. For example, a Haba of 20 with 10 mm
        ' tools passes, and a Haba of 8 fails.
        If Haba < CutAD Or Haba < CutSD Then
            If English Then
                MsgBox("Width is less than Cutter Diameter.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("幅が切削工具より狭くなっています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        Haba2 = Haba / 2
        FukasaA = CDbl(txtFukasaA.Text)
        FukasaS = CDbl(txtFukasaS.Text)

        If FukasaA <= 0 Or FukasaS <= 0 Then
            If English Then
                MsgBox("Depth is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("深さが０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' The first roughing level is -ZKirikomi, so a step deeper than FukasaA would make the
        ' first pass cut below the roughing depth.
        If ZKirikomi > FukasaA Then
            If English Then
                MsgBox("Z Down Value is greater than Roughing Depth.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("Ｚ切り込み量が、荒取り深さより大きくなっています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Umizo(1) to Umizo(4) are the R-side slots and Umizo(5) to Umizo(8) are the L-side slots.
        ' A value of 1 writes the slot and 0 skips it. The flags are set here for a whole side,
        ' then cleared per blank Y box below.
        Dim i As Integer
        If txtRIn.Text = "" Or txtROut.Text = "" Then
            For i = 1 To 4
                Umizo(i) = 0
            Next
        Else
            For i = 1 To 4
                Umizo(i) = 1
            Next

            Rin = CDbl(txtRIn.Text)
            Rout = CDbl(txtROut.Text)
            ' The R side needs Rin greater than Rout, because its profile runs from Rout up to Rin
            ' (for example Rout 50, Rin 100).
            If Rin <= Rout Then
                If English Then
                    MsgBox("Y Axis Value Order is incorect.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", MsgBoxStyle.OkOnly, "エラー！")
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
            ' The L side is the mirror case. Lout must exceed Lin, because its profile runs
            ' downward from Lout to Lin.
            If Lout <= Lin Then
                If English Then
                    MsgBox("Y Axis Value Order is incorect.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("Ｙ軸上の数値の並びが正しくありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
        End If

        ' R-side slot i and L-side slot 9 - i share YValue(i), so a blank Y box turns off both of
        ' them. For example, a blank txtY2 disables slots 2 and 7.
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

        ' When G92 is 1, each file header sets the work origin with G92 at the current position.
        ' When it is 0, the header rapids to RapidZ and then to X0Y0 instead.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' Only non-empty text is checked here. A folder that cannot be written to makes the
        ' StreamWriter in btnExe throw, and btnExe's Catch shows that error.
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If

        FilePath = txtDir.Text + "\" + txtFileAra.Text
        FilePath2 = txtDir.Text + "\" + txtFileSiage.Text
        FilePath3 = txtDir.Text + "\" + txtFileCheck.Text

        Return True
        Catch ex As System.Exception
            If English Then
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The culture is saved before the Try so that the Finally block restores it on every exit,
    ''' including the early Exit Sub returns after a failed analysis or a cancelled overwrite.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click

        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try

            If analysis() = False Then
                Exit Sub
            End If
            ' One prompt covers all three files, and OK overwrites every one of them.
            If File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            '**************************************************************
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' The check file runs the roughing profile once per slot at Z10, using the roughing
            ' tool and its D offset. Only the first enabled slot gets a touch-down to full depth.
            Dim Sw3 As New StreamWriter(FilePath3)

            Sw3.WriteLine("%")
            Sw3.WriteLine("(U SLOT CHAMFER -VERTICAL ROUGHING CHECK -OFFSET G41)")
            ' Format follows the current culture, which is the invariant culture while the files
            ' are written, so the decimal mark in the numbers written out is a period.
            Sw3.WriteLine("(WIDTH " + Format(Haba, "0.00") + "  CHAMFER " + Format(Cmen, "0.00") + "  DEPTH " + Format(FukasaA, "0.00") + ")")
            Sw3.WriteLine("(TOOL " + Format(CutAD, "0.00") + " PAI  D" + Format(OfsAD, "0") + ")")
            Sw3.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  Z DOWN " + Format(ZKirikomi, "0.00") + ")")
            If G92 = 1 Then
                Sw3.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                Sw3.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                Sw3.WriteLine("G00X0Y0")
            End If
            Sw3.WriteLine("S" + Format(SpeedA, "0"))
            Sw3.WriteLine("F" + Format(FeedA, "0"))
            Sw3.WriteLine("M03")

            ' These locals are shared by all three writers and recomputed for each slot. Zmn
            ' starts at 10, which is the height of the check pass.
            Dim Y, X1, X2, X3, X4, Y1, Y2, Y3, Y4, ArcI, I0, Z, Zmn As Double
            Dim i, n, J As Integer
            Z = -FukasaA
            I0 = Haba / 2
            J = 0
            Zmn = 10

            ' The NO. marker is written even for disabled slots, so each file always has eight
            ' markers, numbered 1 to 8.
            For i = 1 To 8

                Sw3.WriteLine("(----------- NO. " + Format(i, "0") + " -----------)")
                If Umizo(i) = 1 Then

                    ' Worked R-side example with Haba 20, Cmen 2, Rout 50, Rin 100, YValue 30 and
                    ' CutAD 10: I0=10, Y1=40, Y2=40, Y3=52, Y4=90, X1=40, X2=20, X3=52, X4=8,
                    ' ArcI=-10. The slot position becomes machine X and the R values become
                    ' machine Y, so the path runs X52 Y40, X40 Y52, Y90, an arc to X20 around X30,
                    ' back to Y52, then X8 Y40.
                    If i < 5 Then
                        Y1 = Rout - CutAD
                        Y2 = Rout - 10
                        Y3 = Rout + Cmen
                        Y4 = Rin - I0
                        Y = YValue(i)
                        X1 = Y + I0
                        X2 = Y - I0
                        X3 = X1 + Cmen + 10
                        X4 = X2 - Cmen - 10
                        ArcI = -I0
                    Else
                        Y1 = Lout + CutAD
                        Y2 = Lout + 10
                        Y3 = Lout - Cmen
                        Y4 = Lin + I0
                        Y = YValue(9 - i)
                        X1 = Y - I0
                        X2 = Y + I0
                        X4 = X2 + Cmen + 10
                        X3 = X1 - Cmen - 10
                        ArcI = I0
                    End If


                    ' The start point lies on the slot axis, one tool diameter outside the R or L
                    ' line. Both the G41 lead-in and the G40 lead-out pass through it.
                    Sw3.WriteLine("G00X" + Format(Y, "0.000") + "Y" + Format(Y1, "0.000"))

                    ' J is still 0 only for the first enabled slot. That slot feeds to full depth
                    ' Z, stops at M01, restarts the spindle with M03 and then feeds back up to
                    ' Z10. Every later slot just rapids to Z10.
                    If J = 0 Then
                        Sw3.WriteLine("G00Z" + Format(G01Mode - ZKirikomi, "0.000"))
                        Sw3.WriteLine("G01Z" + Format(Z, "0.000"))
                        Sw3.WriteLine("M01")
                        Sw3.WriteLine("M03")
                        Sw3.WriteLine("G01Z" + Format(Zmn, "0.000"))
                        J = 1
                    Else
                        Sw3.WriteLine("G00Z" + Format(Zmn, "0.000"))
                    End If

                    ' Cutter compensation left with offset D starts on the lead-in move, which
                    ' ends Cmen + 10 past the slot edge and 10 inside the R or L line.
                    Sw3.WriteLine("G41G01X" + Format(X3, "0.000") + "Y" + Format(Y2, "0.000") + "D" + Format(OfsAD, "0"))
                    Sw3.WriteLine("G01X" + Format(X1, "0.000") + "Y" + Format(Y3, "0.000"))
                    Sw3.WriteLine("G01Y" + Format(Y4, "0.000"))
                    Sw3.WriteLine("G03X" + Format(X2, "0.000") + "I" + Format(ArcI, "0.000"))
                    Sw3.WriteLine("G01Y" + Format(Y3, "0.000"))
                    Sw3.WriteLine("G01X" + Format(X4, "0.000") + "Y" + Format(Y2, "0.000"))
                    ' Cancelling compensation on the way back to the start point keeps each slot's
                    ' block self-contained before the retract.
                    Sw3.WriteLine("G40G01X" + Format(Y, "0.000") + "Y" + Format(Y1, "0.000"))

                    Sw3.WriteLine("G00Z" + Format(RapidZ, "0.000"))
                End If
            Next

            Sw3.WriteLine("G00X0Y0")
            Sw3.WriteLine("M05")
            Sw3.WriteLine("M02")
            Sw3.WriteLine("%")
            Sw3.Close()

            '***********************************************************************

            Dim Sw As New StreamWriter(FilePath)
            ' The roughing file uses the same per-slot geometry as the check file, but cuts
            ' downward in steps of ZKirikomi until it reaches -FukasaA.
            Sw.WriteLine("%")
            Sw.WriteLine("(U SLOT CHAMFER -VERTICAL ROUGHING -OFFSET G41)")
            Sw.WriteLine("(WIDTH " + Format(Haba, "0.00") + "  CHAMFER " + Format(Cmen, "0.00") + "  DEPTH " + Format(FukasaA, "0.00") + ")")
            Sw.WriteLine("(TOOL " + Format(CutAD, "0.00") + " PAI  D" + Format(OfsAD, "0") + ")")
            Sw.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  Z DOWN " + Format(ZKirikomi, "0.00") + ")")
            If G92 = 1 Then
                Sw.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                Sw.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                Sw.WriteLine("G00X0Y0")
            End If

            Sw.WriteLine("S" + Format(SpeedA, "0"))
            Sw.WriteLine("F" + Format(FeedA, "0"))
            Sw.WriteLine("M03")
            Z = -FukasaA
            I0 = Haba / 2

            For i = 1 To 8

                Sw.WriteLine("(----------- NO. " + Format(i, "0") + " -----------)")
                If Umizo(i) = 1 Then

                    If i < 5 Then
                        Y1 = Rout - CutAD
                        Y2 = Rout - 10
                        Y3 = Rout + Cmen
                        Y4 = Rin - I0
                        Y = YValue(i)
                        X1 = Y + I0
                        X2 = Y - I0
                        X3 = X1 + Cmen + 10
                        X4 = X2 - Cmen - 10
                        ArcI = -I0
                    Else
                        Y1 = Lout + CutAD
                        Y2 = Lout + 10
                        Y3 = Lout - Cmen
                        Y4 = Lin + I0
                        Y = YValue(9 - i)
                        X1 = Y - I0
                        X2 = Y + I0
                        X4 = X2 + Cmen + 10
                        X3 = X1 - Cmen - 10
                        ArcI = I0
                    End If
                    ' Each slot restarts at the first level, one step below zero.
                    Zmn = -ZKirikomi

                    Sw.WriteLine("G00X" + Format(Y, "0.000") + "Y" + Format(Y1, "0.000"))
                    ' This rapid happens once per slot. Later levels plunge with G01 from the
                    ' start point, because the G40 move has returned the tool there.
                    Sw.WriteLine("G00Z" + Format(Zmn + G01Mode, "0.000"))

                    ' Worked trace with FukasaA 5 and ZKirikomi 2: passes are cut at -2, -4 and
                    ' -5, then Zmn becomes -7 and the loop ends. With FukasaA 4, the passes are at
                    ' -2 and -4, then Zmn becomes -6.
                    Do
                        Sw.WriteLine("G01Z" + Format(Zmn, "0.000"))
                        Sw.WriteLine("G41G01X" + Format(X3, "0.000") + "Y" + Format(Y2, "0.000") + "D" + Format(OfsAD, "0"))
                        Sw.WriteLine("G01X" + Format(X1, "0.000") + "Y" + Format(Y3, "0.000"))
                        Sw.WriteLine("G01Y" + Format(Y4, "0.000"))
                        Sw.WriteLine("G03X" + Format(X2, "0.000") + "I" + Format(ArcI, "0.000"))
                        Sw.WriteLine("G01Y" + Format(Y3, "0.000"))
                        Sw.WriteLine("G01X" + Format(X4, "0.000") + "Y" + Format(Y2, "0.000"))
                        Sw.WriteLine("G40G01X" + Format(Y, "0.000") + "Y" + Format(Y1, "0.000"))

                        ' A full step is taken while more than one step remains. When Zmn already
                        ' equals Z, it drops a step below Z so the Until test ends the loop.
                        ' Otherwise Zmn is clamped to the final depth.
                        If Zmn - Z > ZKirikomi Then
                            Zmn = Zmn - ZKirikomi
                        ElseIf Zmn = Z Then
                            Zmn = Zmn - ZKirikomi
                        Else
                            Zmn = Z
                        End If
                    Loop Until Zmn < Z

                    ' The tool retracts to the rapid height only after all levels of the slot are
                    ' done.
                    Sw.WriteLine("G00Z" + Format(RapidZ, "0.000"))
                End If
            Next
            Sw.WriteLine("G00X0Y0")
            Sw.WriteLine("M05")
            Sw.WriteLine("M02")
            Sw.WriteLine("%")

            Sw.Close()

            ' The finish file cuts each enabled slot at the single depth -FukasaS, using the
            ' finish tool's D offset, feed and speed. Zmn is set once before the slot loop because
            ' that depth is the same for every slot.
            Dim Sw2 As New StreamWriter(FilePath2)
            Sw2.WriteLine("%")
            Sw2.WriteLine("(U SLOT CHAMFER -VERTICAL FINISH -OFFSET G41)")
            Sw2.WriteLine("(WIDTH " + Format(Haba, "0.00") + "  CHAMFER " + Format(Cmen, "0.00") + "  DEPTH " + Format(FukasaS, "0.00") + ")")
            Sw2.WriteLine("(TOOL " + Format(CutSD, "0.00") + " PAI  D" + Format(OfsSD, "0") + ")")
            Sw2.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  FINISH " + Format(SKaisu, "0") + " TIMES)")

            If G92 = 1 Then
                Sw2.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                Sw2.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                Sw2.WriteLine("G00X0Y0")
            End If

            Sw2.WriteLine("S" + Format(SpeedS, "0"))
            Sw2.WriteLine("F" + Format(FeedS, "0"))
            Sw2.WriteLine("M03")
            Zmn = -FukasaS
            I0 = Haba / 2

            For i = 1 To 8

                Sw2.WriteLine("(----------- NO. " + Format(i, "0") + " -----------)")
                If Umizo(i) = 1 Then

                    If i < 5 Then
                        Y1 = Rout - CutAD
                        Y2 = Rout - 10
                        Y3 = Rout + Cmen
                        Y4 = Rin - I0
                        Y = YValue(i)
                        X1 = Y + I0
                        X2 = Y - I0
                        X3 = X1 + Cmen + 10
                        X4 = X2 - Cmen - 10
                        ArcI = -I0
                    Else
                        Y1 = Lout + CutAD
                        Y2 = Lout + 10
                        Y3 = Lout - Cmen
                        Y4 = Lin + I0
                        Y = YValue(9 - i)
                        X1 = Y - I0
                        X2 = Y + I0
                        X4 = X2 + Cmen + 10
                        X3 = X1 - Cmen - 10
                        ArcI = I0
                    End If

                    Sw2.WriteLine("G00X" + Format(Y, "0.000") + "Y" + Format(Y1, "0.000"))
                    Sw2.WriteLine("G00Z" + Format(Zmn + G01Mode, "0.000"))
                    Sw2.WriteLine("G01Z" + Format(Zmn, "0.000"))

                    ' The same seven-line profile is written SKaisu times at one depth. For
                    ' example, an SKaisu of 3 gives three identical passes per slot.
                    For n = 1 To SKaisu
                        Sw2.WriteLine("G41G01X" + Format(X3, "0.000") + "Y" + Format(Y2, "0.000") + "D" + Format(OfsSD, "0"))
                        Sw2.WriteLine("G01X" + Format(X1, "0.000") + "Y" + Format(Y3, "0.000"))
                        Sw2.WriteLine("G01Y" + Format(Y4, "0.000"))
                        Sw2.WriteLine("G03X" + Format(X2, "0.000") + "I" + Format(ArcI, "0.000"))
                        Sw2.WriteLine("G01Y" + Format(Y3, "0.000"))
                        Sw2.WriteLine("G01X" + Format(X4, "0.000") + "Y" + Format(Y2, "0.000"))
                        Sw2.WriteLine("G40G01X" + Format(Y, "0.000") + "Y" + Format(Y1, "0.000"))

                    Next

                    Sw2.WriteLine("G00Z" + Format(RapidZ, "0.000"))
                End If
            Next
            Sw2.WriteLine("G00X0Y0")
            Sw2.WriteLine("M05")
            Sw2.WriteLine("M02")
            Sw2.WriteLine("%")
            ' *********************************************************************************
            Sw2.Close()

            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As System.Exception
            ' This catches file errors. A writer
            ' opened before the error is not closed here.
            MsgBox(ex.Message)
        Finally
            ' This restores the culture saved at entry, whether the files were written, the user
            ' cancelled or an exception was caught.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub
    ''' <summary>
    ''' The dialog opens at the folder currently typed in, and the text box changes only when the
    ''' user confirms with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the raw text of every box, without validation, as 29 lines: 24 input boxes, the G92
    ''' flag, the folder and three file names. FormSlide_Load reads them back in exactly this order,
    ''' so any change must be made in both places.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            ' Curdr is set on load to the application startup folder.
            Dim Sw As New StreamWriter(Curdr & "\UMizoCmenV.ini")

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
            Sw.WriteLine(txtCmen.Text)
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
            ' The radio choice is stored as 1 or 0, and load turns it back into a Checked state
            ' with CInt.
            If RdoBtnYes.Checked = True Then
                Sw.WriteLine("1")
            Else
                Sw.WriteLine("0")
            End If

            Sw.WriteLine(txtDir.Text)
            Sw.WriteLine(txtFileAra.Text)
            Sw.WriteLine(txtFileSiage.Text)
            Sw.WriteLine(txtFileCheck.Text)

            Sw.Close()

        Catch ex As Exception
            If English Then
                MsgBox(Curdr + "\UMizoCmenV.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr + "\UMizoCmenV.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Restores the saved inputs, then relabels the form in English when English is set. Otherwise
    ''' the form keeps its designer texts.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Curdr must be set before anything else, because the ini read here, the ini write on
        ' closing and ZukeiPlot's File9 all build paths from it.
        Curdr = Application.StartupPath

        Try
            ' Without an ini file the boxes keep their designer defaults.
            If File.Exists(Curdr & "\UMizoCmenV.ini") Then

                Using Sr As New StreamReader(Curdr & "\UMizoCmenV.ini")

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
                txtCmen.Text = Sr.ReadLine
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
                ' If this line is not a number, CInt throws and the Catch shows a read error. The
                ' remaining reads and the English relabelling below are then skipped.
                G92 = CInt(Sr.ReadLine)
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                txtDir.Text = Sr.ReadLine
                txtFileAra.Text = Sr.ReadLine
                txtFileSiage.Text = Sr.ReadLine
                txtFileCheck.Text = Sr.ReadLine

                Sr.Close()
                End Using
            End If

            If English Then


                '日本語から英語に置き換える文字を記述する
                Me.Text = "U SLOT (Chamfer  OFFSET G41)  Vertical"

                Label1.Text = "U SLOT (Chamfer  OFFSET G41) Vertical"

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
            If English Then
                MsgBox(Curdr + "\UMizoCmenV.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr + "\UMizoCmenV.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' analysis runs first so that the geometry fields and FilePath3 are current when ZukeiPlot and
    ''' ncplot1 read them. Level 1 is passed because the check program uses the roughing depth.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim newfrm As New FormGraphKeyMizo

        If analysis() = False Then
            Return
        End If
        If File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        ' The slot outline file is written before the NC file is plotted. A return value of 1 from
        ' ncplot1 is treated as failure.
        ZukeiPlot(1)

        If ncplot1(FilePath3, 1) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If

        newfrm.ShowDialog()
        newfrm.Dispose()

    End Sub
    ''' <summary>
    ''' This works like the check preview but plots the roughing file, again at the roughing depth.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim newfrm As New FormGraphKeyMizo

        If analysis() = False Then
            Return
        End If
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        ZukeiPlot(1)

        If ncplot1(FilePath, 1) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If

        newfrm.ShowDialog()
        newfrm.Dispose()
    End Sub
    ''' <summary>
    ''' This works like the roughing preview but uses the finish file and passes 2, so the outline
    ''' is drawn at the finish depth.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim newfrm As New FormGraphKeyMizo

        If analysis() = False Then
            Return
        End If

        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If

        ZukeiPlot(2)

        If ncplot1(FilePath2, 2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If

        newfrm.ShowDialog()
        newfrm.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the nominal outline of every enabled slot to Curdr\File9 through Ssw, once at Z 0 and
    ''' once at the depth chosen by flag (1 for the roughing depth, anything else for the finish
    ''' depth). It uses the same layout as the NC writers, with the slot position as the first
    ''' coordinate, but without the tool-diameter offset: X1 is Rout or Lout itself.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)

        Ssw = New StreamWriter(Curdr & "\File9")

        Area1.clear()

        Dim i As Integer
        Dim Y, X1, X2, X3, X4, Y1, Y2, Y3, Y4, I0, FukasaZ As Double
        If flag = 1 Then
            FukasaZ = -FukasaA
        Else
            FukasaZ = -FukasaS
        End If

        ' Two corner points are passed to Area1.pnt before any segment is written. They span
        ' YValue(1) and YValue(4) widened by Haba, Lout and Rout widened by Haba, and the depth
        ' and rapid heights.
        Area1.pnt(YValue(1) + Haba, Lout + Haba, FukasaZ)
        Area1.pnt(YValue(4) - Haba, Rout - Haba, RapidZ)

        I0 = Haba / 2

        For i = 1 To 8

            If Umizo(i) = 1 Then
                If i < 5 Then
                    X1 = Rout
                    X2 = Rout - 10
                    X3 = Rout + Cmen
                    X4 = Rin - I0
                    Y = YValue(i)
                    Y1 = Y + I0
                    Y2 = Y - I0
                    Y3 = Y1 + Cmen + 10
                    Y4 = Y2 - Cmen - 10
                Else
                    X1 = Lout
                    X2 = Lout + 10
                    X3 = Lout - Cmen
                    X4 = Lin + I0
                    Y = YValue(9 - i)
                    Y1 = Y - I0
                    Y2 = Y + I0
                    Y4 = Y2 + Cmen + 10
                    Y3 = Y1 - Cmen - 10
                End If

                ' Each straight segment is a tag line followed by start and end points of three
                ' values each. Each arc record is a different tag followed by the centre, radius
                ' I0, the value 3, and the start and end points.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y3 & " " & X2 & " " & 0 & " " & Y1 & " " & X3 & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y1 & " " & X3 & " " & 0 & " " & Y1 & " " & X4 & " " & 0)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(Y & " " & X4 & " " & I0 & " " & 3 & " " & Y1 & " " & X4 & " " & 0 & " " & Y2 & " " & X4 & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y2 & " " & X4 & " " & 0 & " " & Y2 & " " & X3 & " " & 0)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y2 & " " & X3 & " " & 0 & " " & Y4 & " " & X2 & " " & 0)
                Ssw.WriteLine("1011")
                ' The last segment is the straight line along Rout or Lout across the slot mouth,
                ' between the two lead-in and lead-out positions.
                Ssw.WriteLine(Y3 & " " & X1 & " " & 0 & " " & Y4 & " " & X1 & " " & 0)

                ' The same six segments are repeated at FukasaZ, so the outline appears both at
                ' the top surface and at the cut depth.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y3 & " " & X2 & " " & FukasaZ & " " & Y1 & " " & X3 & " " & FukasaZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y1 & " " & X3 & " " & FukasaZ & " " & Y1 & " " & X4 & " " & FukasaZ)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(Y & " " & X4 & " " & I0 & " " & 3 & " " & Y1 & " " & X4 & " " & FukasaZ & " " & Y2 & " " & X4 & " " & FukasaZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y2 & " " & X4 & " " & FukasaZ & " " & Y2 & " " & X3 & " " & FukasaZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y2 & " " & X3 & " " & FukasaZ & " " & Y4 & " " & X2 & " " & FukasaZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(Y3 & " " & X1 & " " & FukasaZ & " " & Y4 & " " & X1 & " " & FukasaZ)

            End If
        Next

        ' The list is closed after the last enabled slot, even when no slot is enabled.
        Ssw.WriteLine("-9999")
        Ssw.Close()

    End Sub

    ''' <summary>
    ''' Clearing these boxes makes the next analysis switch every slot off, so the writers then emit
    ''' only headers, markers and the program end.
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
    ''' Only this file's path is rebuilt here, without analysis, so the file can be opened even
    ''' while other inputs are invalid. Shell is called with Wait set to False, so it returns
    ''' without waiting for the editor.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click

        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        FilePath3 = txtDir.Text + "\" + txtFileCheck.Text
        Shell(UseEditor + " " + ControlChars.Quote & FilePath3 & ControlChars.Quote + " ", AppWinStyle.NormalFocus, False)

    End Sub
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        FilePath = txtDir.Text + "\" + txtFileAra.Text
        Shell(UseEditor + " " + ControlChars.Quote & FilePath & ControlChars.Quote + " ", AppWinStyle.NormalFocus, False)

    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text + "\" + txtFileSiage.Text

        Shell(UseEditor + " " + ControlChars.Quote & FilePath2 & ControlChars.Quote + " ", AppWinStyle.NormalFocus, False)

    End Sub

    ''' <summary>
    ''' Pmd(3) must be given RapidZ before GetNcTime reads the roughing file. A return value of 1
    ''' from GetNcTime is treated as failure.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim newfrm As New FormNcTime

        If analysis() = False Then
            Return
        End If

        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If

        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Return
        End If
        newfrm.LblFile.Text = txtFileAra.Text
        newfrm.ShowDialog()
        newfrm.Dispose()

    End Sub
    ''' <summary>
    ''' This works like BtnTimeA_Click but times the finish file and labels the result with its file
    ''' name.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim newfrm As New FormNcTime

        If analysis() = False Then
            Exit Sub
        End If
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Return
        End If

        newfrm.LblFile.Text = txtFileSiage.Text

        newfrm.ShowDialog()
        newfrm.Dispose()


    End Sub
End Class
End Namespace
