' Builds three NC programs for facing a rectangular region: a check program that touches the
' corners, a roughing program that cuts every listed height below the stock allowance, and a
' single-layer finish program at Z0. analysis parses and checks the form into shared variables and
' the three file paths, and chkList fills the shared height list. btnExe_Click reads both to write
' the files, so analysis(1) must succeed before any writing. The strokes run along Y and step in X
' from the outer edges inward, alternating left and right. Form entries persist in an ini file
' beside the executable, written on close and read on load, and other buttons open a file in an
' editor or pass it to ncplot1 or GetNcTime before showing a result form.
Imports System.IO
Public Class FormKijunMenVK2
    ''' <summary>
    ''' FilePath is the roughing program, FilePath2 the finish program and FilePath3 the check
    ''' program. analysis and the matching edit button rebuild them from txtDir and the file-name
    ''' boxes, and the generation, display and time buttons read them.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' With chk 1 the height list is also re-parsed and validated, which generation needs. The
    ''' display and time buttons pass 0 and skip that check. Non-numeric text makes CDbl or CInt
    ''' throw, which is caught here, shown, and returns False.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean
        ' Checks run in a fixed order and stop at the first failure, but each value goes into its
        ' shared variable as soon as it is parsed. A failed call can therefore leave earlier
        ' shared values, such as CutterD, updated while later ones keep their old contents.
        Try
        ' 入力チェックと、データ数値変換と、フォルダー／ファイル名の作成を行う。
        If txtZrapid.Text = "" Or txtPich.Text = "" Or txtMaxPich.Text = "" Or txtDia.Text = "" _
           Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtFeedS.Text = "" Or txtSpeedS.Text = "" _
           Or txtTorisiro.Text = "" Or txtXmin.Text = "" Or txtYmin.Text = "" _
           Or txtXmax.Text = "" Or txtYmax.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' 工具
        CutterD = CDbl(txtDia.Text) ' 工具径
        If CutterD <= 0 Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        CutR = CutterD / 2
        Pich = CDbl(txtPich.Text)       ' 平面ピッチ
        MaxPich = CDbl(txtMaxPich.Text)   '  最大ピッチ
        ' Requires 0 < Pich < MaxPich. btnExe_Click relies on MaxPich being the larger value so
        ' that adding one interval always brings the pitch back under the limit.
        If Pich <= 0 Or Pich >= MaxPich Then
            If English Then
                MsgBox("Input " & " 0 < Standard Cutting Width < Limit Cutting Width", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' CInt rounds a fractional entry to a whole number, for example 150.4 becomes 150, so the
        ' rates and speeds written to the NC files are integers.
        Feed = CInt(txtFeed.Text)       ' 送り速度　荒取り
        Speed = CInt(txtSpeed.Text)     ' 回転数　荒取り
        FeedS = CInt(txtFeedS.Text)     ' 送り速度
        SpeedS = CInt(txtSpeedS.Text)   ' 回転数
        If Feed <= 0 Or Speed <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("送り速度、または回転数が、０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' 早送り高さ
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' 取り代
        Torisiro = CDbl(txtTorisiro.Text)
        ' Zero is accepted here; btnExe_Click then uses only heights strictly below this value.
        If Torisiro < 0 Then
            If English Then
                MsgBox("Cutting Volume is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("取り代にマイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' 最大最小値
        Xmin = CDbl(txtXmin.Text)
        Ymin = CDbl(txtYmin.Text)
        Xmax = CDbl(txtXmax.Text)
        Ymax = CDbl(txtYmax.Text)
        ' Equal limits are rejected too, so XWide is always positive for the pitch division in
        ' btnExe_Click.
        If Xmin >= Xmax Or Ymin >= Ymax Then
            If English Then
                MsgBox("Maximum Value, Minimum Value, Order is incorrect.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("最大値／最小値の順序が正しくありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        XWide = Xmax - Xmin   ' Ｘ幅を求める
        ' G92 = 1 makes each generated program start with a G92 that declares the current position
        ' as X0 Y0 at the rapid height; 0 makes it move there in absolute coordinates instead.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If
        ' Hosei only affects the finish file, where it appends three extra strokes around the last
        ' pass.
        If rdbHoseiAri.Checked = True Then
            Hosei = True
        Else
            Hosei = False
        End If
        ' ディレクトリーの設定
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If
        ' Paths are built by plain concatenation with a backslash; the files themselves are
        ' created only by btnExe_Click.
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        ' Only generation passes 1. chkList fills CutList and ListNo from the text box and rejects
        ' a list that is not strictly descending or that contains negatives.
        If chk = 1 Then
            If chkList() = False Then
                Return False
            End If
        End If
        ' 限界域の設定
        Imono = New Box(Xmin, Ymin, Xmax, Ymax)
        Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        ' Saved so the Finally block can restore the user's culture after the NC text has been
        ' written with the invariant one.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            Dim cnt As Integer ' 外周の数、仕上げの回数
            Dim cntX As Integer ' 荒取りのX間隔
            Dim i As Integer
            Dim j As Integer
            Dim C2 As Integer
            Dim ListCnt As Integer

            ' analysis(1) must run first. It fills the shared tool, feed, limit and height-list
            ' variables and the three paths that the rest of this method reads.
            If analysis(1) = False Then
                Return
            End If
            ' One prompt covers all three files; cancelling leaves every existing file untouched.
            If IO.File.Exists(FilePath) = True Or IO.File.Exists(FilePath2) = True Or IO.File.Exists(FilePath3) = True Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Return
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Return
                    End If
                End If
            End If

            Dim px As Double
            Dim pz As Double
            Dim PitchX As Double
            Dim pitchY0 As Double = Ymin
            Dim pitchY1 As Double = Ymax

            ' ＸとＹの幅を求める
            cntX = CInt(Fix(XWide / Pich))
            ' A region narrower than Pich would give 0 intervals and a division by zero, so it is
            ' cut as one interval of the full width.
            If cntX = 0 Then
                cntX = 1
            End If
            PitchX = XWide / cntX
            If PitchX > MaxPich Then
                cntX = cntX + 1
                PitchX = XWide / cntX
            End If
            If cntX = 1 Then
                PitchX = XWide
            End If

            ' 外周の数を求める
            cnt = cntX + 1

            ' CutList is strictly descending after chkList, so the first entry below Torisiro
            ' marks where the usable heights begin. Example: list 5, 3, 1 with Torisiro 4 gives i
            ' = 2, and cutting happens at 3 and 1.
            i = 0
            For C2 = 1 To ListNo
                If CutList(C2) < Torisiro Then
                    i = C2
                    Exit For
                End If
            Next
            ' i stays 0 when every height is at or above Torisiro or the list is empty; nothing is
            ' written in that case.
            If i = 0 Then
                If English Then
                    MsgBox("There is no Cutting Height below the Cutting Volume.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("取り代より低い切削高さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Exit Sub
            End If
            ' Shown before the culture switch, so the label uses the user's number format.
            Label29.Text = Format(PitchX, "0.000")
            ' Format follows the current culture. The invariant culture guarantees a period as the
            ' decimal separator in the NC text regardless of regional settings.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            Dim str10 As String
            ' Builds a comment line naming every height used, for example ( Z3.0 Z1.0 ), which is
            ' written into the check and roughing headers.
            str10 = "("
            For C2 = i To ListNo
                str10 = str10 & " Z" & Format(CutList(C2), "0.0")
            Next
            str10 = str10 & " )"

            '**************** 底面切削 粗取り 　渦巻き *****************
            Dim sw As StreamWriter

            '========== チェックファイル書き込み =================
            sw = New StreamWriter(FilePath3)
            ' The check program goes to Xmin,Ymin and steps down through every usable height, with
            ' an optional stop (M01) and spindle restart (M03) at the first. It then moves one
            ' pitch in X at the lowest height and stops again, and finally rapids to Xmax,Ymax and
            ' stops at the first height before returning home.
            sw.WriteLine("%")
            sw.WriteLine("(BASE PLANE -VERTICAL SPIRAL CHECK -TOOL BASIS)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw.WriteLine("(X INTERVAL " & Format(PitchX, "0.000") & ")")
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed, "0"))
            sw.WriteLine("F" & Format(Feed, "0"))
            sw.WriteLine("M03")
            sw.WriteLine(str10)
            px = Xmin
            sw.WriteLine("G00X" & Format(px, "0.000") & "Y" & Format(pitchY0, "0.000"))
            For ListCnt = i To ListNo
                pz = CutList(ListCnt)
                If ListCnt = i Then
                    sw.WriteLine("G00Z" & Format(pz, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                Else
                    sw.WriteLine("G01Z" & Format(pz, "0.000"))
                End If
            Next
            ' Moves one PitchX along X at the deepest height, the same spacing the roughing
            ' strokes use.
            px = px + PitchX
            sw.WriteLine("G01X" & Format(px, "0.000"))
            sw.WriteLine("M01")
            sw.WriteLine("M03")
            sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            ' The second check point is the opposite corner, at the highest usable height only.
            px = Xmax
            sw.WriteLine("G00X" & Format(px, "0.000") & "Y" & Format(pitchY1, "0.000"))
            pz = CutList(i)
            sw.WriteLine("G00Z" & Format(pz, "0.000"))
            sw.WriteLine("M01")
            sw.WriteLine("M03")
            sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            '========== 荒取り部分 =================
            sw = New StreamWriter(FilePath)
            sw.WriteLine("%")
            sw.WriteLine("(BASE PLANE -VERTICAL SPIRAL ROUGHING -TOOL BASIS)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw.WriteLine("(X INTERVAL " & Format(PitchX, "0.000") & ")")
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed, "0"))
            sw.WriteLine("F" & Format(Feed, "0"))
            sw.WriteLine("M03")
            sw.WriteLine(str10)
            ' Each usable height, from highest to lowest, gets a full set of strokes followed by a
            ' retract to RapidZ.
            For ListCnt = i To ListNo    ' リストの数だけ繰り返す
                pz = CutList(ListCnt)
                ' Ｘ移動前の座標の設定
                Dim KSignal As Integer = 1
                ' bx and by start one pitch outside the region, so the first increment lands
                ' exactly on Xmin and the first decrement on Xmax.
                Dim bx As Double = Xmin - PitchX   ' Ｘの最小値と値を調整
                Dim by As Double = Xmax + PitchX   ' Ｘの最大値と値を調整
                sw.WriteLine("( --- Z " & Format(pz, "0.000") & " --- )")
                ' cnt = cntX + 1 strokes alternate between the left and right sides, working
                ' inward. With Xmin 0, Xmax 100 and PitchX 33.333 they fall at 0, 100, 33.333 and,
                ' last, the midpoint (33.333 + 100) / 2 = 66.667. With PitchX 25 (cnt 5) they fall
                ' at 0, 100, 25, 75 and 50.
                For j = 1 To cnt
                    ' The last stroke sits midway between the innermost left and right strokes.
                    ' With cnt 2 that midpoint would be (Xmin + Xmax + PitchX) / 2 rather than an
                    ' edge, so the second stroke is placed at Xmax directly.
                    If j = cnt Then
                        If j = 2 Then
                            px = Xmax
                        Else
                            px = (bx + by) / 2
                        End If
                    ElseIf KSignal > 0 Then     ' 初回は＋、２回目は－、３回目が＋　でＸ移動量の切り返し
                        bx = bx + PitchX
                        px = bx
                    Else
                        by = by - PitchX
                        px = by
                    End If
                    ' Odd strokes cut toward Ymax and even strokes back toward Ymin, so each X
                    ' move starts where the previous stroke ended. Only the first stroke rapids to
                    ' the start corner and descends to the height; later X shifts are G00 moves at
                    ' cutting height.
                    If KSignal > 0 Then         ' 移動する。偶数回目は、Ｙの切り返し
                        If j = 1 Then
                            sw.WriteLine("G00X" & Format(px, "0.000") & "Y" & Format(pitchY0, "0.000"))
                            sw.WriteLine("G00Z" & Format(pz, "0.000"))
                            sw.WriteLine("G01Y" & Format(pitchY1, "0.000"))
                        Else
                            sw.WriteLine("G00X" & Format(px, "0.000"))
                            sw.WriteLine("G01Y" & Format(pitchY1, "0.000"))
                        End If
                    Else
                        sw.WriteLine("G00X" & Format(px, "0.000"))
                        sw.WriteLine("G01Y" & Format(pitchY0, "0.000"))
                    End If
                    KSignal = KSignal * -1       ' 符号を反転。奇数回目と偶数回目の切り返しのため
                Next
                ' Retract before the next, lower height so that its first stroke can rapid back to
                ' Xmin,Ymin.
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            '****************** 仕上げファイルの作成 **********************
            sw = New StreamWriter(FilePath2)
            sw.WriteLine("%")
            sw.WriteLine("(BASE PLANE -VERTICAL SPIRAL FINISH -TOOL BASIS)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw.WriteLine("(X INTERVAL " & Format(PitchX, "0.000") & ")")
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            ' The finish program uses the finish speed and feed rather than the roughing ones, and
            ' it has no height-list comment line.
            sw.WriteLine("S" & Format(SpeedS, "0"))
            sw.WriteLine("F" & Format(FeedS, "0"))
            sw.WriteLine("M03")
            ' Ｘ移動前の座標の設定
            Dim KyoSignal As Integer = 1
            Dim bx1 As Double = Xmin - PitchX   ' これＸの最小値調整
            Dim by1 As Double = Xmax + PitchX   ' これＸの最大値調整
            ' Finishing is a single layer at Z0, whatever the height list holds.
            pz = 0
            ' Same stroke pattern as the roughing loop, with bx1, by1 and KyoSignal as its own
            ' state.
            For j = 1 To cnt
                If j = cnt Then
                    If j = 2 Then
                        px = Xmax
                    Else
                        px = (bx1 + by1) / 2
                    End If
                ElseIf KyoSignal > 0 Then     ' 初回は＋、２回目は－、３回目が＋　でＸ移動量の切り返し
                    bx1 = bx1 + PitchX
                    px = bx1
                Else
                    by1 = by1 - PitchX
                    px = by1
                End If

                If KyoSignal > 0 Then         ' 移動する。偶数回目は、Ｙの切り返し
                    If j = 1 Then
                        sw.WriteLine("G00X" & Format(px, "0.000") & "Y" & Format(pitchY0, "0.000"))
                        sw.WriteLine("G00Z" & Format(pz, "0.000"))
                        sw.WriteLine("G01Y" & Format(pitchY1, "0.000"))
                    Else
                        sw.WriteLine("G00X" & Format(px, "0.000"))
                        sw.WriteLine("G01Y" & Format(pitchY1, "0.000"))
                    End If
                Else
                    sw.WriteLine("G00X" & Format(px, "0.000"))
                    sw.WriteLine("G01Y" & Format(pitchY0, "0.000"))
                End If
                KyoSignal = KyoSignal * -1       ' 符号を反転。奇数回目と偶数回目の切り返しのため
            Next
            ' 補正ありのとき以下を追加
            If Hosei = True Then
                sw.WriteLine("(--- HOSEI ---)")
                If KyoSignal > 0 Then
                    sw.WriteLine("G01Y" & Format(pitchY1, "0.000"))
                    sw.WriteLine("G00X" & Format(px - PitchX, "0.000"))
                    sw.WriteLine("G01Y" & Format(pitchY0, "0.000"))
                    sw.WriteLine("G00X" & Format(px + PitchX, "0.000"))
                    sw.WriteLine("G01Y" & Format(pitchY1, "0.000"))
                Else
                    sw.WriteLine("G01Y" & Format(pitchY0, "0.000"))
                    sw.WriteLine("G00X" & Format(px + PitchX, "0.000"))
                    sw.WriteLine("G01Y" & Format(pitchY1, "0.000"))
                    sw.WriteLine("G00X" & Format(px - PitchX, "0.000"))
                    sw.WriteLine("G01Y" & Format(pitchY0, "0.000"))
                End If
            End If
            ' Retract and return to X0 Y0 before spindle stop (M05) and program end (M02), the
            ' same ending as the other two files.
            sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on every exit, including the early returns before the switch, so the user's
            ' culture is always restored.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the current folder; cancelling leaves txtDir unchanged.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which saves the current entries to the ini file.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Re-parses the height list the way chkList does, but without its order checks or messages, so
    ''' the ini stores what is typed up to the first blank line. A non-numeric line throws before
    ''' the ini is opened, so nothing is written.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim i As Integer
            Dim line As String
            ' 切削高さ　リスト
            ListNo = 0
            MultiList = txtList.Lines
            For Each line In MultiList
                If Trim(line) = "" Then
                    Exit For
                End If
                ListNo = ListNo + 1
                CutList(ListNo) = CDbl(Trim(line))
            Next

            ' The line order here must match the reads in FormSlide_Load exactly. It is thirteen
            ' entry boxes, the G92 flag as 1 or 0, the folder, the three file names, then the
            ' height count followed by one height per line. The Hosei choice is not saved.
            Dim sw As StreamWriter = New StreamWriter(Curdr & "\KijunMenVK2.ini")
            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtPich.Text)
            sw.WriteLine(txtMaxPich.Text)
            sw.WriteLine(txtFeed.Text)
            sw.WriteLine(txtSpeed.Text)
            sw.WriteLine(txtFeedS.Text)
            sw.WriteLine(txtSpeedS.Text)
            sw.WriteLine(txtZrapid.Text)
            sw.WriteLine(txtTorisiro.Text)
            sw.WriteLine(txtXmin.Text)
            sw.WriteLine(txtYmin.Text)
            sw.WriteLine(txtXmax.Text)
            sw.WriteLine(txtYmax.Text)
            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(txtDir.Text)            ' ディレクトリー
            sw.WriteLine(txtFileAra.Text)        ' 荒取りファイル名
            sw.WriteLine(txtFileSiage.Text)     ' 仕上げファイル名
            sw.WriteLine(txtFileCheck.Text)     ' 確認ファイル名
            sw.WriteLine(ListNo)
            For i = 1 To ListNo
                line = CutList(i).ToString
                sw.WriteLine(line)
            Next
            sw.Close()
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\KijunMenVK2.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "\KijunMenVK2.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim strTemp As String
        ' Set before the Try so that FormClosing can build the ini path even if loading fails.
        Curdr = Application.StartupPath
        Try
            ' Without an ini file the controls keep their existing values.
            If (IO.File.Exists(Curdr & "\KijunMenVK2.ini") = True) Then

                Using sr As StreamReader = New StreamReader(Curdr & "\KijunMenVK2.ini")
                txtDia.Text = sr.ReadLine
                txtPich.Text = sr.ReadLine
                txtMaxPich.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine
                txtFeedS.Text = sr.ReadLine
                txtSpeedS.Text = sr.ReadLine
                txtZrapid.Text = sr.ReadLine
                txtTorisiro.Text = sr.ReadLine
                txtXmin.Text = sr.ReadLine
                txtYmin.Text = sr.ReadLine
                txtXmax.Text = sr.ReadLine
                txtYmax.Text = sr.ReadLine
                ' Any value other than 1 selects No.
                G92 = CInt(sr.ReadLine)
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = sr.ReadLine            ' ディレクトリー
                txtFileAra.Text = sr.ReadLine        ' 荒取りファイル名
                txtFileSiage.Text = sr.ReadLine     ' 仕上げファイル名
                txtFileCheck.Text = sr.ReadLine     ' 確認ファイル名
                ' 切削高さリスト
                ListNo = CInt(sr.ReadLine)
                txtList.Text = ""
                For i = 1 To ListNo
                    strTemp = sr.ReadLine
                    If i = 1 Then
                        txtList.Text = strTemp
                    Else
                        txtList.Text = txtList.Text & vbCrLf & strTemp
                    End If
                Next
                sr.Close()
                End Using
            End If
            ' Captions are replaced only when English is set; otherwise the controls keep their
            ' existing text.
            If English Then
                Me.Text = "BASE PLANE SPIRAL CUTTING  -------- Tool basis ---------  << Vertical >>"
                Label1.Text = "BASE PLANE SPIRAL CUTTING"
                Label31.Text = "<< Vertical >>"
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
                MsgBox(Curdr & "\KijunMenVK2.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\KijunMenVK2.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        ' analysis(0) is needed here to rebuild FilePath3 from the current boxes. It still rejects
        ' the click if any entry is blank or invalid, but it skips the height list.
        Dim Fmn1 As New FormGraphKeyMizo()
        If analysis(0) = False Then
            Return
        End If

        If IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Check NC file.", "Confirmation")
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        ' ncplot1 returns 1 on failure; otherwise the graph form is shown modally and disposed
        ' when closed.
        If ncplot1(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If
        Fmn1.ShowDialog()
        Fmn1.Dispose()
    End Sub
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim Fmn1 As New FormGraphKeyMizo()
        ' Same steps as BtnDispC_Click, for the roughing file.
        If analysis(0) = False Then
            Return
        End If
        If IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        If ncplot1(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If
        Fmn1.ShowDialog()
        Fmn1.Dispose()
    End Sub
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim Fmn1 As New FormGraphKeyMizo()
        ' Same steps as BtnDispC_Click, for the finish file.
        If analysis(0) = False Then
            Return
        End If
        If IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        If ncplot1(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Return
        End If
        Fmn1.ShowDialog()
        Fmn1.Dispose()
    End Sub

    ''' <summary>
    ''' Clears only the workpiece-specific boxes; the tool, feed, file and list entries are kept.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
        txtZrapid.Text = ""
        txtTorisiro.Text = ""
        txtXmin.Text = ""
        txtYmin.Text = ""
        txtXmax.Text = ""
        txtYmax.Text = ""
    End Sub

    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Try
            ' chkList has no handler of its own, so a non-numeric height is caught here.
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Function chkList() As Boolean
        Dim i, k As Integer
        Dim line As String
        Dim MultiCount As Integer
        ' Parsing stops at the first blank line, so any heights after it are ignored. Lines.Length
        ' counts a trailing empty line, so a list ending in a newline triggers the warning below
        ' even though every height was read.
        ListNo = 0
        MultiList = txtList.Lines
        MultiCount = txtList.Lines.Length
        For Each line In MultiList
            If Trim(line) = "" Then
                Exit For
            End If
            ListNo = ListNo + 1
            CutList(ListNo) = CDbl(Trim(line))
        Next
        If ListNo <> MultiCount Then
            If English Then
                MsgBox("LIST:" + MultiCount.ToString() + "  Lines Read:" + ListNo.ToString() + " Lines" + vbCrLf + "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" + MultiCount.ToString() + " 行　  読み取り：" + ListNo.ToString() + " 行" + vbCrLf + "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If
        End If
        ' Each height must be strictly greater than the next and not negative, and i < ListNo
        ' guards the lookahead. Example: 5, 3, 3 fails at i = 2. An empty list passes and leaves
        ' ListNo at 0.
        For i = 1 To ListNo
            If (i < ListNo AndAlso CutList(i) <= CutList(i + 1)) Or CutList(i) < 0 Then
                If English Then
                    MsgBox("Cutting Height List need to Decrese, and No same Line, no Minus value.")
                Else
                    MsgBox("切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。")
                End If
                chkList = False
                Exit Function
            End If
        Next
        ' Echoes the parsed values for confirmation. This message also appears on every
        ' generation, since analysis(1) calls this function.
        line = ""
        For k = 1 To ListNo
            line = line + vbCrLf + CutList(k).ToString()
        Next
        If English Then
            MsgBox("Cutting Height List " & line)
        Else
            MsgBox("切削高さリスト " & line)
        End If
        chkList = True

    End Function

    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return
        End If
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        ' The edit buttons rebuild only their own path, without analysis, so a file can be opened
        ' even while other boxes are blank. The path is quoted so that a folder with spaces
        ' reaches UseEditor as one argument.
        Shell(UseEditor & " """ & FilePath3 & """ ", vbNormalFocus)
    End Sub
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return
        End If
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        ' Same as btnEditC_Click, for the roughing file.
        Shell(UseEditor & " """ & FilePath & """ ", vbNormalFocus)
    End Sub
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return
        End If
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        ' Same as btnEditC_Click, for the finish file.
        Shell(UseEditor & " """ & FilePath2 & """ ", vbNormalFocus)

    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim Fmn As New FormNcTime()
        If analysis(0) = False Then
            Return
        End If
        If IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        ' RapidZ is stored in Pmd(3) before GetNcTime is called; GetNcTime returns 1 on failure.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Return
        End If
        ' The result form is labelled with the roughing file name.
        Fmn.LblFile.Text = txtFileAra.Text
        Fmn.ShowDialog()
        Fmn.Dispose()
    End Sub
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim Fmn As New FormNcTime()
        If analysis(0) = False Then
            Return
        End If
        If IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        ' Same steps as BtnTimeA_Click, for the finish file.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Return
        End If
        Fmn.LblFile.Text = txtFileSiage.Text
        Fmn.ShowDialog()
        Fmn.Dispose()
    End Sub

End Class
