' Turns the machining settings typed into the form into three NC programs for facing a rectangle
' in XY: a check program that visits the corners at the listed heights, a roughing program that
' cuts every listed height below Torisiro, and one finish pass at Z 0. analysis validates the text
' boxes and copies them into shared variables such as CutterD, Pich, RapidZ and CutList, and into
' the three path fields. It must succeed before btnExe_Click, the plot buttons or the time buttons
' use those values. Each roughing level and the finish pass sweep along X in alternating
' directions, taking rows alternately from the Ymin and Ymax edges and working inward to the
' middle. Settings and the height list are read from KijunMenK2.ini in the startup folder on Load
' and written back when the form closes.
Imports Teimen_UserMath
Partial Public Class FormKijunMenK2
    ''' <summary>
    ''' FilePath holds the roughing program path, FilePath2 the finish program path and FilePath3
    ''' the check program path. analysis and the edit buttons set them by joining txtDir and a file
    ''' name with a backslash, and the generate, plot and time handlers read them afterwards.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Validates every input box and copies the values into the shared parameter variables in a
    ''' fixed order. At the first failure it shows a message in the chosen language and returns
    ''' False. With chk = 1 it also parses and checks the cutting height list through chkList, which
    ''' generation needs; the plot and time buttons pass 0 because they only read existing files.
    ''' Non-numeric text makes CDbl or CInt throw, and the Catch turns that into a message and a
    ''' False result.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean
        Try
        If txtZrapid.Text = "" Or _
            txtPich.Text = "" Or _
             txtMaxPich.Text = "" Or _
            txtDia.Text = "" Or _
            txtFeed.Text = "" Or _
            txtSpeed.Text = "" Or _
            txtFeedS.Text = "" Or _
            txtSpeedS.Text = "" Or _
            txtTorisiro.Text = "" Or _
            txtXmin.Text = "" Or _
            txtYmin.Text = "" Or _
            txtXmax.Text = "" Or _
            txtYmax.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' Each range check runs right after its own conversion, so no later field is parsed once
        ' an earlier one has failed.
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0.0# Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        CutR = CutterD / 2
        Pich = CDbl(txtPich.Text)
        MaxPich = CDbl(txtMaxPich.Text)
        ' Pich must be positive and strictly below MaxPich. btnExe_Click starts from Pich and adds
        ' at most one extra pass when the resulting Y step exceeds MaxPich.
        If Pich <= 0.0# Or Pich >= MaxPich Then
            If English Then
                MsgBox("Input  0 < Standard Cutting Width < Limit Cutting Width", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' CInt rounds fractional feed and speed entries to whole numbers, so an entry that rounds
        ' to 0, such as 0.4, is rejected by the check below.
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        FeedS = CInt(txtFeedS.Text)
        SpeedS = CInt(txtSpeedS.Text)
        If Feed <= 0 Or Speed <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("送り速度、または回転数が、０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ <= 0.0# Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        Torisiro = CDbl(txtTorisiro.Text)
        ' Zero is accepted here, unlike the other sizes, because the value only chooses which list
        ' heights are cut.
        If Torisiro < 0.0# Then
            If English Then
                MsgBox("Cutting Volume is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("取り代にマイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        Xmin = CDbl(txtXmin.Text)
        Ymin = CDbl(txtYmin.Text)
        Xmax = CDbl(txtXmax.Text)
        Ymax = CDbl(txtYmax.Text)
        If Xmin >= Xmax Or _
            Ymin >= Ymax Then
            If English Then
                MsgBox("Maximum Value, Minimum Value, Order is incorrect.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("最大値／最小値の順序が正しくありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' YWide is the Y span the rows must cover. It is always positive here because Ymin < Ymax
        ' was just checked.
        YWide = CDbl(Ymax - Ymin)
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If
        If rdbHoseiAri.Checked Then
            Hosei = True
        Else
            Hosei = False
        End If
        ' Paths are only checked for being non-empty; whether the files exist is left to each
        ' caller.
        If txtDir.Text = "" Or _
          txtFileAra.Text = "" Or _
           txtFileSiage.Text = "" Or _
           txtFileCheck.Text = "" Then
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
        ' With chk = 1, a list failure also returns False, so generation never runs on an unsorted
        ' or negative list; chkList shows its own messages.
        If chk = 1 Then
            If Not (chkList()) Then
                Return False
            End If
        End If
        ' Imono is rebuilt from the four limits on every successful call.
        Imono = New Box(Xmin, Ymin, Xmax, Ymax)
        Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Generates the three NC files in the order check, roughing, finish, all sharing the same Y
    ''' step RH and the same header lines. The thread culture is switched to invariant only after
    ''' analysis has parsed the inputs. The boxes are therefore read in the user's culture, while
    ''' every Format call writes a dot as decimal separator. The Finally block restores the old
    ''' culture on every exit, including the early Exit Sub calls.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim RH As Double
        Dim i, j As Integer
        Dim Pass, kai As Integer
        Dim NowX As Double
        Dim NowY As Double
        Dim NowZ As Double
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If Not (analysis(1)) Then
                Exit Sub
            End If
            ' A single OK covers overwriting all three files; Cancel stops before anything is
            ' written.
            If System.IO.File.Exists(FilePath) = True Or _
                System.IO.File.Exists(FilePath2) = True Or _
                System.IO.File.Exists(FilePath3) = True Then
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
            Dim Xmove1 As Double
            Dim Xmove2 As Double
            Xmove1 = Xmax
            Xmove2 = Xmin
            ' The pass count is the whole number of standard widths in the span, at least 1, and
            ' RH divides the span evenly among the passes. If that step is wider than MaxPich, one
            ' more pass is added. YWide 50, Pich 8, MaxPich 10 gives 6 passes and RH 8.333. YWide
            ' 20, Pich 8, MaxPich 9 first gives 2 passes with RH 10, which is too wide, so it
            ' becomes 3 passes and RH 6.667.
            pass = CInt(Fix(YWide / Pich))
            If pass = 0 Then
                pass = 1
            End If
            RH = YWide / pass
            If RH > MaxPich Then
                pass = pass + 1
                RH = YWide / pass
            End If
            ' With a single pass RH is the whole span, so the sweep loops below cut only the Ymin
            ' and Ymax rows.
            If pass = 1 Then
                RH = YWide
            End If
            ' kai is the number of X sweeps per level: one more than the number of Y gaps, since
            ' both edges are cut.
            kai = pass + 1
            Dim Y1, Y2 As Double, d1 As Integer
            Dim Line As String
            Dim Fout1, Fout2 As System.IO.StreamWriter
            Dim List As Integer
            Dim ZUmin As Integer
            Dim ZUmax As Integer
            Dim ZInter As Integer
            List = ListNo
            ' Finds the first list height below Torisiro. chkList has just ensured the list
            ' strictly decreases, so every height from that index to the end is also below it. A
            ' list of 10, 7, 4, 1 with Torisiro 5 gives j = 3 and levels 4 and 1. j starts at 0,
            ' so 0 afterwards means no height qualified.
            For i = 1 To List
                If CutList(i) < Torisiro Then
                    j = i
                    Exit For
                End If
            Next
            If j = 0 Then
                If English Then
                    MsgBox("No Cutting Height is below the Cutting Volume.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("取り代より低い切削高さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Exit Sub
            End If
            ZUmin = j
            ZUmax = List
            ZInter = 1
            ' Label29 shows the step actually used, which can be wider or narrower than the
            ' standard width entered.
            Label29.Text = Format(RH, "0.000")
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' Builds one comment line naming every selected level, such as ( Z4.0 Z1.0 ), which
            ' the check and roughing files both carry.
            Line = "("
            For i = ZUmin To ZUmax Step ZInter
                Line = Line & " Z" & Format(CutList(i), "0.0")
            Next
            Line = Line & " )"
            ' Check program: rapids to the Xmax, Ymin corner and steps down through every selected
            ' level, with an M01 stop at the first one. It then feeds one step RH in Y and stops
            ' again. After that it retracts, rapids to the Xmin, Ymax corner, drops to the top
            ' level and stops once more before returning to X0 Y0.
            Fout1 = New System.IO.StreamWriter(FilePath3)
            Fout1.WriteLine("%")
            Fout1.WriteLine("(BASE PLANE -HORIZONTAL SPIRAL CHECK -TOOL BASIS)")
            Fout1.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            Fout1.WriteLine("(Y INTERVAL " & Format(RH, "0.000") & ")")
            ' When G92 is chosen, the current position is declared as X0 Y0 at the rapid height.
            ' Otherwise the program rapids to the rapid height and then to X0 Y0 in the existing
            ' coordinates.
            If G92 = 1 Then
                Fout1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fout1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fout1.WriteLine("G00X0Y0")
            End If
            Fout1.WriteLine("S" & Format(Speed, "0"))
            Fout1.WriteLine("F" & Format(Feed, "0"))
            Fout1.WriteLine("M03")
            Fout1.WriteLine(Line)
            NowY = Ymin
            Fout1.WriteLine("G00X" & Format(Xmove1, "0.000") & "Y" & Format(NowY, "0.000"))
            For i = ZUmin To ZUmax Step ZInter
                NowZ = CutList(i)
                If i = ZUmin Then
                    ' Only the first, highest level is reached with a rapid move; each deeper
                    ' level is fed down with G01 at the roughing feed.
                    Fout1.WriteLine("G00Z" & Format(NowZ, "0.000"))
                    Fout1.WriteLine("M01")
                    Fout1.WriteLine("M03")
                Else
                    Fout1.WriteLine("G01Z" & Format(NowZ, "0.000"))
                End If
            Next
            NowY = NowY + RH
            Fout1.WriteLine("G01Y" & Format(NowY, "0.000"))
            Fout1.WriteLine("M01")
            Fout1.WriteLine("M03")
            Fout1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            ' After the retract, the tool goes to the opposite corner, Xmin and Ymax, and rapids
            ' down only to the highest selected level.
            NowY = Ymax
            Fout1.WriteLine("G00X" & Format(Xmove2, "0.000") & "Y" & Format(NowY, "0.000"))
            NowZ = CutList(ZUmin)
            Fout1.WriteLine("G00Z" & Format(NowZ, "0.000"))
            Fout1.WriteLine("M01")
            Fout1.WriteLine("M03")
            Fout1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Fout1.WriteLine("G00X0Y0")
            Fout1.WriteLine("M05")
            Fout1.WriteLine("M02")
            Fout1.WriteLine("%")
            Fout1.Close()

            ''       Arati Program
            Fout1 = New System.IO.StreamWriter(FilePath)
            ' Roughing program: one full sweep pattern per selected level, highest first,
            ' retracting to RapidZ after each level.
            Fout1.WriteLine("%")
            Fout1.WriteLine("(BASE PLANE -HORIZONTAL SPIRAL ROUGHING -TOOL BASIS)")
            Fout1.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            Fout1.WriteLine("(Y INTERVAL " & Format(RH, "0.000") & ")")
            If G92 = 1 Then
                Fout1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fout1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fout1.WriteLine("G00X0Y0")
            End If
            Fout1.WriteLine("S" & Format(Speed, "0"))
            Fout1.WriteLine("F" & Format(Feed, "0"))
            Fout1.WriteLine("M03")
            Fout1.WriteLine(Line)
            For i = ZUmin To ZUmax Step ZInter
                NowZ = CutList(i)
                d1 = 1
                ' Y1 and Y2 start one step outside the span, so the first increment lands on Ymin
                ' and the first decrement on Ymax, while d1 alternates the side. For Ymin 0, Ymax
                ' 50, RH 8.333 and kai 7, the rows are 0, 50, 8.333, 41.667, 16.667 and 33.333,
                ' and the last row is the midpoint 25, so the passes close in from both edges.
                Y1 = Ymin - RH
                Y2 = Ymax + RH
                Fout1.WriteLine("( --- Z " & Format(NowZ, "0.000") & " --- )")
                For j = 1 To kai
                    ' The last sweep goes midway between the innermost rows. With kai = 2, Y2 has
                    ' not been stepped yet, so the midpoint would be Ymax + RH/2; Ymax is used
                    ' instead.
                    If j = kai Then
                        If j = 2 Then
                            NowY = Ymax
                        Else
                            NowY = (Y1 + Y2) / 2
                        End If
                    ElseIf d1 > 0 Then
                        Y1 = Y1 + RH
                        NowY = Y1
                    Else
                        Y2 = Y2 - RH
                        NowY = Y2
                    End If
                    ' Sweeps with d1 > 0 cut toward Xmin and the others toward Xmax, so each sweep
                    ' starts where the previous one ended and only a Y move separates them. Only
                    ' sweep 1 approaches from RapidZ at Xmax and plunges with G00.
                    If d1 > 0 Then
                        If j = 1 Then
                            Fout1.WriteLine("G00X" & Format(Xmove1, "0.000") & "Y" & Format(NowY, "0.000"))
                            Fout1.WriteLine("G00Z" & Format(NowZ, "0.000"))
                            Fout1.WriteLine("G01X" & Format(Xmove2, "0.000"))
                        Else
                            Fout1.WriteLine("G00Y" & Format(NowY, "0.000"))
                            Fout1.WriteLine("G01X" & Format(Xmove2, "0.000"))

                        End If
                    Else
                        Fout1.WriteLine("G00Y" & Format(NowY, "0.000"))
                        Fout1.WriteLine("G01X" & Format(Xmove1, "0.000"))

                    End If
                    d1 = d1 * -1
                Next
                Fout1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            Fout1.WriteLine("G00X0Y0")
            Fout1.WriteLine("M05")
            Fout1.WriteLine("M02")
            Fout1.WriteLine("%")
            Fout1.Close()


            ' Finish program: the same sweep pattern run once with the finish feed and speed, and
            ' without the level list line.
            Fout2 = New System.IO.StreamWriter(FilePath2)
            Fout2.WriteLine("%")
            Fout2.WriteLine("(BASE PLANE -HORIZONTAL SPIRAL FINISH -TOOL BASIS)")
            Fout2.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            Fout2.WriteLine("(Y INTERVAL " & Format(RH, "0.000") & ")")
            If G92 = 1 Then
                Fout2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fout2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fout2.WriteLine("G00X0Y0")
            End If
            Fout2.WriteLine("S" & Format(SpeedS, "0"))
            Fout2.WriteLine("F" & Format(FeedS, "0"))
            Fout2.WriteLine("M03")
            ' The finish sweeps run at Z 0; the list heights are not used here.
            NowZ = 0.0#
            d1 = 1
            Y1 = Ymin - RH
            Y2 = Ymax + RH
            For j = 1 To kai
                If j = kai Then
                    If j = 2 Then
                        NowY = Ymax
                    Else
                        NowY = (Y1 + Y2) / 2
                    End If
                ElseIf d1 > 0 Then
                    Y1 = Y1 + RH
                    NowY = Y1
                Else
                    Y2 = Y2 - RH
                    NowY = Y2
                End If
                If d1 > 0 Then
                    If j = 1 Then
                        Fout2.WriteLine("G00X" & Format(Xmove1, "0.000") & "Y" & Format(NowY, "0.000"))
                        Fout2.WriteLine("G00Z" & Format(NowZ, "0.000"))
                        Fout2.WriteLine("G01X" & Format(Xmove2, "0.000"))
                    Else
                        Fout2.WriteLine("G00Y" & Format(NowY, "0.000"))
                        Fout2.WriteLine("G01X" & Format(Xmove2, "0.000"))

                    End If
                Else
                    Fout2.WriteLine("G00Y" & Format(NowY, "0.000"))
                    Fout2.WriteLine("G01X" & Format(Xmove1, "0.000"))

                End If
                d1 = d1 * -1
            Next
            ' After the loop d1 has been flipped once more, so d1 > 0 means the last sweep went to
            ' Xmax and the tool sits there. The correction pass recuts that last row back to Xmin,
            ' then cuts the rows one RH below and one RH above it. The else branch does the same,
            ' starting from Xmin.
            If Hosei = True Then
                Fout2.WriteLine("(--- HOSEI ---)")
                If d1 > 0 Then
                    Fout2.WriteLine("G01X" & Format(Xmove2, "0.000"))
                    Fout2.WriteLine("G00Y" & Format(NowY - RH, "0.000"))
                    Fout2.WriteLine("G01X" & Format(Xmove1, "0.000"))
                    Fout2.WriteLine("G00Y" & Format(NowY + RH, "0.000"))
                    Fout2.WriteLine("G01X" & Format(Xmove2, "0.000"))
                Else
                    Fout2.WriteLine("G01X" & Format(Xmove1, "0.000"))
                    Fout2.WriteLine("G00Y" & Format(NowY + RH, "0.000"))
                    Fout2.WriteLine("G01X" & Format(Xmove2, "0.000"))
                    Fout2.WriteLine("G00Y" & Format(NowY - RH, "0.000"))
                    Fout2.WriteLine("G01X" & Format(Xmove1, "0.000"))
                End If
            End If
            Fout2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Fout2.WriteLine("G00X0Y0")
            Fout2.WriteLine("M05")
            Fout2.WriteLine("M02")
            Fout2.WriteLine("%")
            Fout2.Close()
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            ' Any failure, such as a file that cannot be created, ends here with its message;
            ' files already closed before the failure stay on disk.
            MsgBox(ex.Message)
            Exit Sub
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSelect.Click

        ' The folder dialog opens at the current folder text, and the box changes only when the
        ' user presses OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On close, the list box is parsed again up to the first blank line, and all settings are
    ''' saved to KijunMenK2.ini in the startup folder, one value per line. The file has no keys, so
    ''' this order must match FormSlide_Load line by line. A non-numeric list line throws before the
    ''' file is opened, so nothing is saved in that case.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim Line As String
            ListNo = 0
            MultiList = txtList.Lines
            For Each Line In MultiList
                If Trim(Line) = "" Then
                    Exit For
                End If
                ListNo = ListNo + 1
                CutList(ListNo) = CDbl(Trim(Line))
            Next
            Dim Fout As New System.IO.StreamWriter(Curdr + "\KijunMenK2.ini")
            Dim i As Integer
            Fout.WriteLine(txtDia.Text)
            Fout.WriteLine(txtPich.Text)
            Fout.WriteLine(txtMaxPich.Text)
            Fout.WriteLine(txtFeed.Text)
            Fout.WriteLine(txtSpeed.Text)
            Fout.WriteLine(txtFeedS.Text)
            Fout.WriteLine(txtSpeedS.Text)
            Fout.WriteLine(txtZrapid.Text)
            Fout.WriteLine(txtTorisiro.Text)
            Fout.WriteLine(txtXmin.Text)
            Fout.WriteLine(txtYmin.Text)
            Fout.WriteLine(txtXmax.Text)
            Fout.WriteLine(txtYmax.Text)
            If RdoBtnYes.Checked Then
                Fout.WriteLine("1")
            Else
                Fout.WriteLine("0")
            End If
            Fout.WriteLine(txtDir.Text)
            Fout.WriteLine(txtFileAra.Text)
            Fout.WriteLine(txtFileSiage.Text)
            Fout.WriteLine(txtFileCheck.Text)

            ' The count line tells the loader how many height lines follow.
            Fout.WriteLine(ListNo)
            For i = 1 To ListNo
                ' ToString here and the CDbl calls that later read these values back both use the
                ' current culture, since closing runs outside the invariant section of
                ' btnExe_Click.
                Line = CutList(i).ToString
                Fout.WriteLine(Line)
            Next
            Fout.Close()
        Catch ex As Exception
            If English Then
                MsgBox(Curdr + "\KijunMenK2.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr + "\KijunMenK2.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Curdr is set outside the Try, so the Catch message can still name the ini path. Settings are
    ''' read back in the order FormClosing wrote them, and the count line says how many list lines
    ''' to join into txtList with CRLF. Any read or conversion error jumps to the Catch, which exits
    ''' before the English captions are applied.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Curdr = System.Windows.Forms.Application.StartupPath
        Try


            If System.IO.File.Exists(Curdr + "\KijunMenK2.ini") Then
                Dim Line As String
                Using Fin As New System.IO.StreamReader(Curdr + "\KijunMenK2.ini")
                Dim i As Integer
                txtDia.Text = Fin.ReadLine
                txtPich.Text = Fin.ReadLine
                txtMaxPich.Text = Fin.ReadLine
                txtFeed.Text = Fin.ReadLine
                txtSpeed.Text = Fin.ReadLine
                txtFeedS.Text = Fin.ReadLine
                txtSpeedS.Text = Fin.ReadLine
                txtZrapid.Text = Fin.ReadLine
                txtTorisiro.Text = Fin.ReadLine
                txtXmin.Text = Fin.ReadLine
                txtYmin.Text = Fin.ReadLine
                txtXmax.Text = Fin.ReadLine
                txtYmax.Text = Fin.ReadLine
                ' Any value other than 1 selects No.
                G92 = CInt(Fin.ReadLine)
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = Fin.ReadLine
                txtFileAra.Text = Fin.ReadLine
                txtFileSiage.Text = Fin.ReadLine
                txtFileCheck.Text = Fin.ReadLine
                ListNo = CInt(Fin.ReadLine)
                txtList.Text = ""
                For i = 1 To ListNo
                    Line = Fin.ReadLine
                    If i = 1 Then
                        txtList.Text = Line
                    Else
                        txtList.Text = txtList.Text & vbCrLf & Line
                    End If
                Next
                Fin.Close()
                End Using
            End If
            ' English captions are applied only when English is set; otherwise the captions
            ' already on the controls remain.
            If English Then
                Me.Text = "BASE PLANE SPIRAL CUTTING  -------- Tool basis --------- << Horizontal>>"
                Label1.Text = "BASE PLANE SPIRAL CUTTING"
                Label31.Text = "<< Horizontal >>"
                Label9.Text = "TOOL"
                Label2.Text = "Diameter:"
                Label18.Text = "Std. Y Interval:"
                Label21.Text = "Limet Y Interval:"
                Label7.Text = "R-Feed Rate:"
                Label14.Text = "R-Spindle Speed:"
                Label34.Text = "F-Feed Rate:"
                Label32.Text = "F-Spindle Speed:"
                Label23.Text = "CUTTING HEIGHT LIST"
                Label3.Text = "X Minim"
                Label6.Text = "Y Minim"
                Label11.Text = "X Maxim"
                Label15.Text = "Y Maxim"
                Label19.Text = "Rapid Move Height"
                Label4.Text = "Cutting Volume"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label16.Text = "Roughing File:"
                Label27.Text = "Check File:"
                Label24.Text = "Finish File:"
                Label17.Text = "Write Folder:"
                Label25.Text = "1 Time cut. Height 0"
                Label28.Text = "Tool Pitch"
                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                btnDelXY.Text = "CLEAR COORDINATE"
                btnList.Text = "LIST READ TEST"
                btnSelect.Text = "SELECT"
                BtnDispC.Text = "CHECK"
                BtnDispA.Text = "ROUGHING"
                BtnDispS.Text = "FINISH"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                Label30.Text = "Revision"
                rdbHoseiAri.Text = "Yes"
                rdbHoseiNasi.Text = "No"
            End If
        Catch ex As Exception
            If English Then
                MsgBox(Curdr + "\KijunMenK2.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr + "\KijunMenK2.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
            Exit Sub
        End Try
    End Sub

    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim FG2 As New FormGraphKeyMizo
        ' analysis(0) fills the parameters and paths without checking the height list. The check
        ' file must already exist. ncplot1 returning 1 means it could not be plotted; otherwise
        ' FormGraphKeyMizo is shown modally.
        If Not (analysis(0)) Then
            Exit Sub
        End If
        If Not (System.IO.File.Exists(FilePath3)) Then
            If English Then
                MessageBox.Show("There is no Check NC file.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If
        End If
        If ncplot1(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
                Exit Sub
            End If
        End If
        FG2.ShowDialog()
        FG2.Dispose()

    End Sub
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim FG2 As New FormGraphKeyMizo
        ' Same flow as BtnDispC_Click, applied to the roughing file in FilePath.
        If Not (analysis(0)) Then
            Exit Sub
        End If
        If Not (System.IO.File.Exists(FilePath)) Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If
        End If
        If ncplot1(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
                Exit Sub
            End If
        End If
        FG2.ShowDialog()
        FG2.Dispose()

    End Sub
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim FG2 As New FormGraphKeyMizo
        ' Same flow as BtnDispC_Click, applied to the finish file in FilePath2.
        If Not (analysis(0)) Then
            Exit Sub
        End If
        If Not (System.IO.File.Exists(FilePath2)) Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If
        End If
        If ncplot1(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
                Exit Sub
            End If
        End If
        FG2.ShowDialog()
        FG2.Dispose()
    End Sub

    ''' <summary>
    ''' Clears only the workpiece limits, the rapid height and Torisiro; tool, feed, list and file
    ''' settings stay.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
        txtZrapid.Text = ""
        txtTorisiro.Text = ""
        txtXmin.Text = ""
        txtYmin.Text = ""
        txtXmax.Text = ""
        txtYmax.Text = ""
    End Sub


    ''' <summary>
    ''' Runs chkList on its own, so the list can be tested without generating; a non-numeric line
    ''' throws from CDbl and its message is shown here.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Try
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Parses txtList into CutList from index 1 and sets ListNo, stopping at the first blank line,
    ''' so any lines after a blank one are ignored. The list must then strictly decrease and contain
    ''' no negative value: 10, 5, 5 fails at the second entry. On success the values are shown and
    ''' True is returned.
    ''' </summary>
    Private Function chkList() As Boolean
        Dim Line As String
        Dim i, List As Integer
        Dim ch As Char
        ListNo = 0
        MultiList = txtList.Lines
        List = txtList.Lines.Length
        For Each Line In MultiList
            If Trim(Line) = "" Then
                Exit For
            End If
            ListNo = ListNo + 1
            CutList(ListNo) = CDbl(Trim(Line))
        Next
        ' A count below the line total only raises a warning, because a trailing newline produces
        ' one empty last line.
        If ListNo <> List Then
            If English Then
                MsgBox("LIST:" & List.ToString & "  Lines Read:" & ListNo.ToString & " Lines" & vbCrLf & "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" & List.ToString & " 行　  読み取り：" & ListNo.ToString & " 行" & vbCrLf & _
                       "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If
        End If
        For i = 1 To ListNo
            ' AndAlso keeps CutList(i + 1) from being read past the last entry. The negative test
            ' sits outside it, so it applies to every entry including the last.
            If (i < ListNo AndAlso CutList(i) <= CutList(i + 1)) Or CutList(i) < 0.0# Then
                If English Then
                    MsgBox("Cutting Height List need to Decrese, and No same Line, no Minus value.")
                Else
                    MsgBox("切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。")
                End If
                chkList = False
                Exit Function
            End If
        Next
        Line = ""
        For i = 1 To ListNo
            Line = Line & vbCrLf & CutList(i).ToString
        Next
        If English Then
            MsgBox("Cutting Height List " & Line)
        Else
            MsgBox("切削高さリスト " & Line)
        End If
        chkList = True
    End Function


    ''' <summary>
    ''' The path is rebuilt from the boxes without calling analysis, overwriting FilePath3. The
    ''' program named by UseEditor is started with the path in double quotes, so spaces in folder
    ''' names stay one argument. The file need not exist yet.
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
        Shell(UseEditor + " " + Chr(34) + FilePath3 + Chr(34) + " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same as btnEditC_Click for the roughing file, overwriting FilePath.
    ''' </summary>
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
        Shell(UseEditor + " " + Chr(34) + FilePath + Chr(34) + " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same as btnEditC_Click for the finish file, overwriting FilePath2.
    ''' </summary>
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
        Shell(UseEditor + " " + Chr(34) + FilePath2 + Chr(34) + " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FN As New FormNcTime
        ' After analysis(0) and an existence check, RapidZ is placed in Pmd(3) ahead of the
        ' GetNcTime call. A return of 1 stops with a message; otherwise FormNcTime is shown
        ' modally with the roughing file name in its label.
        If Not (analysis(0)) Then
            Exit Sub
        End If
        If Not (System.IO.File.Exists(FilePath)) Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If
        End If
        Pmd(3) = CDbl(RapidZ)
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
                Exit Sub
            End If
        End If
        FN.LblFile.Text = txtFileAra.Text
        FN.ShowDialog()
        FN.Dispose()
    End Sub

    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FN As New FormNcTime
        ' Same flow as BtnTimeA_Click, applied to the finish file in FilePath2.
        If Not (analysis(0)) Then
            Exit Sub
        End If
        If Not (System.IO.File.Exists(FilePath2)) Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
                Exit Sub
            End If
        End If
        Pmd(3) = CDbl(RapidZ)
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
                Exit Sub
            End If
        End If
        FN.LblFile.Text = txtFileSiage.Text
        FN.ShowDialog()
        FN.Dispose()
    End Sub
End Class
