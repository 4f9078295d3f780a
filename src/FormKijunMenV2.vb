' Builds three NC programs (a check run, a roughing run and a finish run) that clear a rectangular
' XY area with passes along Y, taking one pass inward from the left edge, then one from the right,
' and ending in the middle. The roughing run repeats this at each listed Z height below the
' cutting volume. analysis reads and checks the text boxes into shared variables and file paths,
' and chkList turns the height list into CutList and ListNo; btnExe_Click relies on both having
' run, which analysis(1) ensures. The same paths feed the plot, time and editor buttons. The
' inputs are saved to KijunMenV2.ini in the startup folder on close and read back on load.
Imports System.IO
Imports UserMath

Public Class FormKijunMenV2
    ''' <summary>
    ''' Full path of the roughing program, built from txtDir and txtFileAra by analysis or
    ''' btnEditR_Click.
    ''' </summary>
    Dim FilePath As String
    ''' <summary>
    ''' Full path of the finish program, built from txtDir and txtFileSiage.
    ''' </summary>
    Dim FilePath2 As String
    ''' <summary>
    ''' Full path of the check program, built from txtDir and txtFileCheck.
    ''' </summary>
    Dim FilePath3 As String

    ''' <summary>
    ''' Returns True only when every input passes, leaving the parsed values in the shared variables
    ''' that btnExe_Click, the plot and the time buttons read. chk = 1 also runs chkList so CutList
    ''' is rebuilt; chk = 0 skips the list, which is enough for the viewers. Each assignment from a
    ''' text box relies on implicit string-to-number conversion, so non-numeric text throws, lands
    ''' in the Catch and returns False after showing the message.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean
        Try

        ' Blank fields are rejected before any conversion, so an empty box gives this message
        ' rather than a conversion exception.
        If txtZrapid.Text = "" Or
            txtPich.Text = "" Or txtMaxPich.Text = "" Or txtDia.Text = "" Or
            txtFeed.Text = "" Or txtSpeed.Text = "" Or txtFeedS.Text = "" Or txtSpeedS.Text = "" Or
            txtXplus.Text = "" Or txtTorisiro.Text = "" Or
            txtXmin.Text = "" Or txtYmin.Text = "" Or txtXmax.Text = "" Or txtYmax.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' CutR offsets every tool centre position below, so the diameter must be positive first.
        CutR = CutterD / 2

        Pich = txtPich.Text
        MaxPich = txtMaxPich.Text
        ' Requiring Pich < MaxPich is what lets btnExe_Click keep the final X step at or below
        ' MaxPich after at most one extra pass.
        If Pich <= 0 Or Pich >= MaxPich Then
            If English Then
                MsgBox("Input  0 < Standard Cutting Width < Limit Cutting Width", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", , "エラー！")
            End If
            Return False
        End If

        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        FeedS = txtFeedS.Text
        SpeedS = txtSpeedS.Text
        If Feed <= 0 Or Speed <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("送り速度、または回転数が、０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        RapidZ = txtZrapid.Text
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If
        ' Zero is allowed here, and so is a zero cutting volume.
        AddLen = txtXplus.Text
        If AddLen < 0 Then
            If English Then
                MsgBox("Extended Length is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("突き抜け量にマイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        Torisiro = txtTorisiro.Text
        If Torisiro < 0 Then
            If English Then
                MsgBox("Cutting Volume is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("取り代にマイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        Xmin = txtXmin.Text
        Ymin = txtYmin.Text
        Xmax = txtXmax.Text
        Ymax = txtYmax.Text
        ' Strict ordering guarantees XWide > 0, so the pass count and step in btnExe_Click never
        ' divide zero width.
        If Xmin >= Xmax Or Ymin >= Ymax Then
            If English Then
                MsgBox("Maximum Value, Minimum Value, Order is incorrect.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("最大値／最小値の順序が正しくありません。", , "エラー！")
            End If
            Return False
        End If
        XWide = Xmax - Xmin

        ' G92 = 1 makes each program begin with G92, setting the current point as X0 Y0 at the
        ' rapid height; 0 instead moves to the rapid height and X0Y0 with G00.
        If RdoBtnYes.Checked = True Then      ''G092可を選択のとき
            G92 = 1
        Else
            G92 = 0                           ''不可のとき
        End If

        If rdbHoseiAri.Checked Then
            Hosei = True
        Else
            Hosei = False
        End If

        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then                '空白のとき
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        End If
        ' The three paths share one folder; the paths are only built after the blank check.
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

        ' The list check comes after the path checks, so it only opens its message boxes once
        ' everything else is valid.
        If chk = 1 Then
            If chkList() = False Then Return False
        End If

        ' Imono is only built once every check has passed.
        Imono = New Box(Xmin, Ymin, Xmax, Ymax)

        Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Sub btnExe_Click(sender As System.Object, e As System.EventArgs) Handles btnExe.Click
        ' The thread culture is changed further down and restored in Finally, whether generation
        ' succeeds, exits early or throws.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try

            ' analysis(1) refreshes CutList and ListNo from the text box; without it the loops
            ' below would use whatever the list held before.
            If analysis(1) = False Then Exit Sub
            If File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            Dim i, j, N As Integer, X1, X2 As Double
            Dim Y1, Y2 As Double
            Dim Xp As Double              ''工具位置
            Dim Zx As Double
            Dim l As Double               ''X Move Pich
            Dim Line As String            ''Cutting Z Height List
            Dim Direc As Integer
            Dim IniP As Integer
            Dim Fp3 As StreamWriter       '' output file handle
            Dim Fp As StreamWriter        '' output file handle
            Dim Fp2 As StreamWriter       '' output file handle


            ' The tool centre starts and ends each Y pass beyond the area by the extension plus
            ' the radius, e.g. Ymin 0, AddLen 2, CutR 5 gives Y1 = -7.
            Y1 = Ymin - AddLen - CutR     ''切削上段位置
            Y2 = Ymax + AddLen + CutR     ''切削下段位置

            ' Pass count and X step: XWide 100, Pich 30, MaxPich 35 gives i = 3 and l = 33.333,
            ' which is kept. Pich 45, MaxPich 48 gives i = 2 and l = 50 > 48, so i becomes 3.
            ' Because Pich < MaxPich, one increment is always enough. A width below Pich is forced
            ' to a single pass.
            i = Fix(XWide / Pich)
            If i = 0 Then i = 1
            l = XWide / i
            If l > MaxPich Then
                i += 1
                l = XWide / i
            End If
            ''切削開始高さの検索
            For N = 1 To ListNo
                ' The first height below the cutting volume starts the cut; since chkList keeps
                ' the list strictly descending, every later height is lower too. Example: list 10,
                ' 5, 2, 0 with volume 6 gives IniP = 2. IniP stays 0 when no height qualifies.
                If CutList(N) < Torisiro Then
                    IniP = N
                    Exit For
                End If
            Next
            If IniP = 0 Then
                If English Then
                    MsgBox("No Cutting Height is below the Cutting Volume.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("取り代より低い切削高さがリストにありません。", , "エラー！")
                End If
                Exit Sub
            End If

            ' The step is shown before the culture switch, so the label uses the user's number
            ' format.
            Label29.Text = Format(l, "0.000")
            ' InvariantCulture makes every Format call below write a '.' decimal point in the NC
            ' text regardless of the Windows regional settings.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' Builds a parenthesised list of the heights actually cut, e.g. "( Z5.0 Z2.0 Z0.0 )",
            ' written into the check and roughing programs as a comment.
            Line = "("
            For N = IniP To ListNo
                Line = Line & " Z" & Format(CutList(N), "0.0")
            Next
            Line = Line & " )"

            ' The check program is written first and is overwritten without further prompt once
            ' the overwrite question above was accepted.
            Fp3 = New StreamWriter(FilePath3)

            Fp3.WriteLine("%")                                                                                  ''プログラムスタート
            Fp3.WriteLine("(BASE PLANE -VERTICAL SPIRAL CHECK -PRODUCT BASIS)")                                 ''コメント
            Fp3.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")     ''コメント
            Fp3.WriteLine("(X INTERVAL " + Format(l, "0.000") + ")")                                            '' コメント
            If G92 = 1 Then
                Fp3.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fp3.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fp3.WriteLine("G00X0Y0")                                                                        ''G92不可を選択した場合の処理
            End If
            Fp3.WriteLine("S" & Format(Speed, "0"))
            Fp3.WriteLine("F" & Format(Feed, "0"))
            Fp3.WriteLine("M03")
            Fp3.WriteLine(Line)                                                                                 ''切削高さリスト

            ' Same X as the first roughing pass: the tool's right edge lies on Xmin + l.
            X1 = Xmin + l - CutR                                                                                ''切削開始左
            Fp3.WriteLine("G00X" + Format(X1, "0.000") + "Y" + Format(Y1, "0.000"))                             ''開始位置
            ' Steps the tool down through every cutting height at the first pass position. Only
            ' the first descent is a rapid followed by an M01 optional stop; the rest are G01
            ' feeds.
            For N = IniP To ListNo
                Zx = CutList(N)                                                                                 ''切削開始高さ
                If N = IniP Then
                    Fp3.WriteLine("G00Z" + Format(Zx, "0.000"))                                                             ''早送り位置
                    Fp3.WriteLine("M01")                                                                                    ''オプショナルストップ
                    Fp3.WriteLine("M03")
                Else
                    Fp3.WriteLine("G01Z" + Format(Zx, "0.000"))
                End If
            Next
            ' After the last height, feeds one step l to the right at that depth and stops again.
            X1 = X1 + l
            Fp3.WriteLine("G01X" + Format(X1, "0.000"))
            Fp3.WriteLine("M01")                                                                                ''オプショナルストップ
            Fp3.WriteLine("M03")
            Fp3.WriteLine("G00Z" + Format(RapidZ, "0.000"))
            ' Same X as the second roughing pass (tool's left edge on Xmax - l), reached at the Y2
            ' end, then lowered to the first cutting height for another stop.
            X2 = Xmax - l + CutR                                                                                          ''切削終了右
            Fp3.WriteLine("G00X" + Format(X2, "0.000") + "Y" + Format(Y2, "0.000"))                                       ''切削終了位置
            Zx = CutList(IniP)                                                                                           ''切削終了高さ
            Fp3.WriteLine("G00Z" + Format(Zx, "0.000"))
            Fp3.WriteLine("M01")                                                                                ''オプショナルストップ
            Fp3.WriteLine("M03")
            Fp3.WriteLine("G00Z" + Format(RapidZ, "0.000"))
            Fp3.WriteLine("G00X0Y0")                                                                            ''開始位置
            Fp3.WriteLine("M05")
            Fp3.WriteLine("M02")                                                                                '' プログラム終了
            Fp3.WriteLine("%")
            Fp3.Close()

            ' Roughing program: the same header as the check program with the roughing speed and
            ' feed, then one full set of passes per height.
            Fp = New StreamWriter(FilePath)
            Fp.WriteLine("%")                                                                                  ''プログラムスタート
            Fp.WriteLine("(BASE PLANE -VERTICAL SPIRAL ROUGHING -PRODUCT BASIS)")                                 '' コメント
            Fp.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")           ''コメント
            Fp.WriteLine("(X INTERVAL " + Format(l, "0.000") + ")")                                            '' コメント
            If G92 = 1 Then
                Fp.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fp.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fp.WriteLine("G00X0Y0")                                                                '' G92不可を選択した場合の処理
            End If
            Fp.WriteLine("S" & Format(Speed, "0"))
            Fp.WriteLine("F" & Format(Feed, "0"))
            Fp.WriteLine("M03")
            Fp.WriteLine(Line)                                                                                 ''切削高さリスト

            ' Each level restarts X1 and X2 at the area edges and the direction at +1, so every
            ' height repeats the same pass pattern.
            For N = IniP To ListNo
                Zx = CutList(N)                                                                                 ''切削高さ
                Direc = 1
                X1 = Xmin
                X2 = Xmax
                Fp.WriteLine("( --- Z " + Format(Zx, "0.000") + " --- )")                                                                ''コメント

                ' Odd passes move X1 right by l and put the tool centre CutR inside it, cutting
                ' toward Y2. Even passes move X2 left by l and cut back toward Y1. The last pass
                ' sits midway between the remaining X1 and X2. With Xmin 0, Xmax 100, i = 3, l =
                ' 33.333, CutR 5, the centres are 28.333, 71.667 and 50.
                For j = 1 To i
                    If j = i Then
                        Xp = (X1 + X2) / 2
                    Else
                        If Direc > 0 Then                                                                       ''1段目の処理
                            X1 = X1 + l
                            Xp = X1 - CutR
                        Else                                                                                   ''2段目の処理
                            X2 = X2 - l
                            Xp = X2 + CutR
                        End If
                    End If
                    If Direc > 0 Then                                                                       ''1段目の処理
                        ' Only the first pass of a level approaches from rapid height: XY at Y1
                        ' first, then down to Zx. Later passes only shift X at depth, from
                        ' wherever the previous pass ended in Y.
                        If j = 1 Then
                            Fp.WriteLine("G00X" + Format(Xp, "0.000") + "Y" + Format(Y1, "0.000"))
                            Fp.WriteLine("G00Z" + Format(Zx, "0.000"))
                            Fp.WriteLine("G01Y" + Format(Y2, "0.000"))
                        Else
                            Fp.WriteLine("G00X" + Format(Xp, "0.000"))
                            Fp.WriteLine("G01Y" + Format(Y2, "0.000"))
                        End If
                    Else                                                                                     ''2段目の処理
                        Fp.WriteLine("G00X" + Format(Xp, "0.000"))
                        Fp.WriteLine("G01Y" + Format(Y1, "0.000"))
                    End If
                    Direc *= -1
                Next

                ' Retracts after each level, so the next level's first XY move happens at the
                ' rapid height.
                Fp.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next

            Fp.WriteLine("G00X0Y0")                                                                            ''開始位置
            Fp.WriteLine("M05")
            Fp.WriteLine("M02")                                                                                '' プログラム終了
            Fp.WriteLine("%")
            Fp.Close()


            ' Finish program: a single level at Z0 using the finish speed and feed, with the same
            ' pass pattern as roughing, and no height-list comment.
            Fp2 = New StreamWriter(FilePath2)
            Fp2.WriteLine("%")                                                                                  ''プログラムスタート
            Fp2.WriteLine("(BASE PLANE -VERTICAL SPIRAL FINISH -PRODUCT BASIS)")                                 '' コメント
            Fp2.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")           ''コメント
            Fp2.WriteLine("(X INTERVAL " + Format(l, "0.000") + ")")                                            '' コメント
            If G92 = 1 Then
                Fp2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                Fp2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                Fp2.WriteLine("G00X0Y0")                                                                ''G92不可を選択した場合の処理
            End If
            Fp2.WriteLine("S" & Format(SpeedS, "0"))                                                    ''仕上げ回転数
            Fp2.WriteLine("F" & Format(FeedS, "0"))                                                     ''仕上げ送り速度
            Fp2.WriteLine("M03")

            Zx = 0                                                                                 ''切削高さ

            Direc = 1
            X1 = Xmin
            X2 = Xmax

            For j = 1 To i
                If j = i Then
                    Xp = (X1 + X2) / 2
                Else
                    If Direc > 0 Then                                                                       ''1段目の処理
                        X1 = X1 + l
                        Xp = X1 - CutR
                    Else                                                                                   ''2段目の処理
                        X2 = X2 - l
                        Xp = X2 + CutR
                    End If
                End If
                If Direc > 0 Then                                                                       ''1段目の処理
                    If j = 1 Then
                        Fp2.WriteLine("G00X" + Format(Xp, "0.000") + "Y" + Format(Y1, "0.000"))
                        Fp2.WriteLine("G00Z" + Format(Zx, "0.000"))
                        Fp2.WriteLine("G01Y" + Format(Y2, "0.000"))
                    Else
                        Fp2.WriteLine("G00X" + Format(Xp, "0.000"))
                        Fp2.WriteLine("G01Y" + Format(Y2, "0.000"))
                    End If
                Else                                                                                     ''2段目の処理
                    Fp2.WriteLine("G00X" + Format(Xp, "0.000"))
                    Fp2.WriteLine("G01Y" + Format(Y1, "0.000"))
                End If
                Direc *= -1
            Next
            ' After the loop, Direc points to the direction the next pass would take. Direc > 0
            ' means i was even and the tool sits at Y1; otherwise it sits at Y2. The extra cuts
            ' retrace the centre pass, then cut one step l on each side of it: with Xp 50 and l
            ' 33.333, X 16.667 and 83.333.
            If Hosei = True Then                                                                       ''補正が必要な時
                Fp2.WriteLine("(--- HOSEI ---)")
                If Direc > 0 Then
                    Fp2.WriteLine("G01Y" + Format(Y2, "0.000"))
                    Fp2.WriteLine("G00X" + Format(Xp - l, "0.000"))
                    Fp2.WriteLine("G01Y" + Format(Y1, "0.000"))
                    Fp2.WriteLine("G00X" + Format(Xp + l, "0.000"))
                    Fp2.WriteLine("G01Y" + Format(Y2, "0.000"))
                Else
                    Fp2.WriteLine("G01Y" + Format(Y1, "0.000"))
                    Fp2.WriteLine("G00X" + Format(Xp + l, "0.000"))
                    Fp2.WriteLine("G01Y" + Format(Y2, "0.000"))
                    Fp2.WriteLine("G00X" + Format(Xp - l, "0.000"))
                    Fp2.WriteLine("G01Y" + Format(Y1, "0.000"))
                End If
            End If
            Fp2.WriteLine("G00Z" + Format(RapidZ, "0.000"))
            Fp2.WriteLine("G00X0Y0")                                                                            ''開始位置
            Fp2.WriteLine("M05")
            Fp2.WriteLine("M02")                                                                                '' プログラム終了
            Fp2.WriteLine("%")
            Fp2.Close()

            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Restoring here also covers the early Exit Sub paths inside the Try.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub

    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens on the folder currently typed, and the text box changes only when the
        ' user confirms.
        FolderBrowserDialog1.SelectedPath = txtDir.Text ''初期表示
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ''Closeになった時に発生するイベント
        Try
            Dim sid As StreamWriter
            Dim iFile As String
            ' The settings file lives next to the executable, not in the output folder.
            iFile = Curdr & "\KijunMenV2.ini"               ''カレントフォルダーの設定ファイル

            ' Re-parses the height list the same way as chkList, stopping at the first blank line
            ' (lines "10", "", "5" keep only 10), but without the order or sign check. A
            ' non-numeric line throws here, and the Catch reports that the file cannot be written.
            ListNo = 0
            MultiList = txtList.Lines
            Dim line As String
            For Each line In MultiList
                If Trim(line) = "" Then Exit For
                ListNo += 1
                CutList(ListNo) = Trim(line)
            Next

            ' Line order must match FormSlide_Load exactly: the fourteen numeric fields, the G92
            ' flag as 1 or 0, the folder, the three file names, the height count and then one
            ' height per line.
            sid = New StreamWriter(iFile)

            sid.WriteLine(txtDia.Text)
            sid.WriteLine(txtPich.Text)
            sid.WriteLine(txtMaxPich.Text)
            sid.WriteLine(txtFeed.Text)
            sid.WriteLine(txtSpeed.Text)
            sid.WriteLine(txtFeedS.Text)
            sid.WriteLine(txtSpeedS.Text)
            sid.WriteLine(txtZrapid.Text)
            sid.WriteLine(txtXplus.Text)
            sid.WriteLine(txtTorisiro.Text)
            sid.WriteLine(txtXmin.Text)
            sid.WriteLine(txtYmin.Text)
            sid.WriteLine(txtXmax.Text)
            sid.WriteLine(txtYmax.Text)
            If RdoBtnYes.Checked = True Then
                sid.WriteLine("1")
            Else
                sid.WriteLine("0")
            End If
            sid.WriteLine(txtDir.Text)
            sid.WriteLine(txtFileAra.Text)
            sid.WriteLine(txtFileSiage.Text)
            sid.WriteLine(txtFileCheck.Text)

            ' The count line tells the loader how many height lines follow.
            sid.WriteLine(ListNo)

            For i = 1 To ListNo
                Dim s As String
                s = CutList(i).ToString
                sid.WriteLine(s)
            Next

            sid.Close()
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\KijunMenV2.ini file is can't Write." + vbCrLf + ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "\KijunMenV2.iniファイルが書き込めません。" + vbCrLf + ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    Private Sub FormSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr is set before the Try so the ini path and error messages use it even when reading
        ' fails.
        Curdr = Application.StartupPath
        Try
            ' Without the file, the form keeps its designer defaults.
            If File.Exists(Curdr & "\KijunMenV2.ini") Then
                Dim iFile As String
                iFile = Curdr & "\KijunMenV2.ini"               ''カレントフォルダーの設定ファイル
                Using sid As New StreamReader(iFile)

                txtDia.Text = sid.ReadLine
                txtPich.Text = sid.ReadLine
                txtMaxPich.Text = sid.ReadLine
                txtFeed.Text = sid.ReadLine
                txtSpeed.Text = sid.ReadLine
                txtFeedS.Text = sid.ReadLine
                txtSpeedS.Text = sid.ReadLine
                txtZrapid.Text = sid.ReadLine
                txtXplus.Text = sid.ReadLine
                txtTorisiro.Text = sid.ReadLine
                txtXmin.Text = sid.ReadLine
                txtYmin.Text = sid.ReadLine
                txtXmax.Text = sid.ReadLine
                txtYmax.Text = sid.ReadLine
                ' The flag line is converted to a number; an unreadable line throws and the Catch
                ' reports it. Since the English relabelling sits inside the same Try, it is then
                ' skipped.
                G92 = sid.ReadLine
                If G92 = 1 Then      ''G092可を選択のとき
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = sid.ReadLine
                txtFileAra.Text = sid.ReadLine
                txtFileSiage.Text = sid.ReadLine
                txtFileCheck.Text = sid.ReadLine

                ' Only the text box is refilled here; CutList itself is rebuilt from txtList by
                ' chkList or on close.
                ListNo = sid.ReadLine
                txtList.Text = ""
                For i = 1 To ListNo
                    Dim l As String
                    l = sid.ReadLine()
                    If i = 1 Then
                        txtList.Text = l
                    Else
                        txtList.Text = txtList.Text & vbCrLf & l        ''改行を追加する
                    End If
                Next

                sid.Close()
                End Using
            End If

            ' Captions switch to English only when English is set; otherwise the designer text
            ' stays.
            If English Then
                Me.Text = "BASE PLANE SPIRAL CUTTING  ------- Product basis -------  << Vertical >>"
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
                Label12.Text = "Expand Length"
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
                MsgBox(Curdr & "\KijunMenV2.ini can't read." + vbCrLf + ex.Message)
            Else
                MsgBox(Curdr & "\KijunMenV2.iniファイルが読めません。" + vbCrLf + ex.Message)
            End If

        End Try

    End Sub
    Private Sub BtnDispC_Click(sender As System.Object, e As System.EventArgs) Handles BtnDispC.Click
        Dim frm As New FormGraphKijunMen
        ' analysis(0) refreshes FilePath3 and the numeric inputs without the list check and its
        ' message boxes.
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath3) = False Then                '存在しないとき
            If English Then
                MessageBox.Show("There is no Check NC file.", "Confirmation")
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' ncplot1 is given the check program path, and a return of 1 is treated as failure, so the
        ' plot form is not shown.
        If ncplot1(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub BtnDispA_Click(sender As System.Object, e As System.EventArgs) Handles BtnDispA.Click
        Dim frm As New FormGraphKijunMen
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath) = False Then                '存在しないとき
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Same flow as the check view, using the roughing path.
        If ncplot1(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub BtnDispS_Click(sender As System.Object, e As System.EventArgs) Handles BtnDispS.Click
        Dim frm As New FormGraphKijunMen
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath2) = False Then                '存在しないとき
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Same flow, using the finish path.
        If ncplot1(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub btnDelXY_Click(sender As System.Object, e As System.EventArgs) Handles btnDelXY.Click
        ' Clears the part-specific area fields and leaves the tool, feed, list and file settings
        ' in place.
        txtZrapid.Text = ""
        txtTorisiro.Text = ""
        txtXplus.Text = ""
        txtXmin.Text = ""
        txtYmin.Text = ""
        txtXmax.Text = ""
        txtYmax.Text = ""
    End Sub

    Private Sub btnList_Click(sender As System.Object, e As System.EventArgs) Handles btnList.Click
        Try
            ' A non-numeric line throws inside chkList and is reported here.
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function chkList() As Boolean
        '' 切削高さリストのチェック
        ListNo = 0
        ' Rebuilds CutList from index 1 and stops at the first blank or whitespace-only line, so
        ' lines after a gap are ignored.
        MultiList = txtList.Lines
        Dim line As String
        Dim len As Integer
        len = txtList.Lines.Length
        For Each line In MultiList
            If Trim(line) = "" Then Exit For
            ListNo += 1
            CutList(ListNo) = Trim(line)
        Next
        ' Lines.Length counts every line, so a single trailing line break gives a count one above
        ' the lines read and only produces a warning. The list is still accepted.
        If ListNo <> len Then
            If English Then
                MsgBox("LIST:" + len.ToString + "  Lines Read:" + ListNo.ToString + " Lines" + vbCrLf + "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" + len.ToString + " 行　 " + " 読み取り：" + ListNo.ToString + " 行" + vbCrLf + "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If
        End If
        ' Each height must be strictly greater than the next, and none may be negative.
        ' An empty list passes.
        For i = 1 To ListNo
            If (i < ListNo AndAlso CutList(i) <= CutList(i + 1)) Or CutList(i) < 0 Then
                If English Then
                    MsgBox("Cutting Height List need to Decrese, and No same Line, no Minus value.")
                Else
                    MsgBox("切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。")
                End If
                Return False
            End If
        Next

        '' リストの表示
        Dim s As String = ""
        ' The accepted list is always shown for confirmation, including when called from
        ' btnExe_Click through analysis(1).
        For i = 1 To ListNo
            s = s & vbCrLf & CutList(i).ToString
        Next
        If English Then
            MsgBox("Cutting Height List " & s)
        Else
            MsgBox("切削高さリスト " & s)
        End If
        Return True

    End Function

    Private Sub btnEditC_Click(sender As System.Object, e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then                '空白のとき
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        ' Rebuilds only this path, without analysis, so the file can be edited even when other
        ' inputs are invalid. The quotes keep a path with spaces as a single argument, and Wait =
        ' False returns as soon as the editor starts.
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus, False, -1)
    End Sub

    Private Sub btnEditR_Click(sender As System.Object, e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then                '空白のとき
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        ' Same as the check editor, for the roughing file.
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus, False, -1)
    End Sub

    Private Sub btnEditF_Click(sender As System.Object, e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then                '空白のとき
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        ' Same as the check editor, for the finish file.
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus, False, -1)

    End Sub

    Private Sub BtnTimeA_Click(sender As System.Object, e As System.EventArgs) Handles BtnTimeA.Click
        Dim frm As New FormNcTime
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath) = False Then                '存在しないとき
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) receives the rapid height that analysis just parsed, before GetNcTime reads the
        ' roughing file; a return of 1 is treated as failure.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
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

    Private Sub BtnTimeS_Click(sender As System.Object, e As System.EventArgs) Handles BtnTimeS.Click
        Dim frm As New FormNcTime
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath2) = False Then                '存在しないとき
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '' 時間の計算
        Pmd(3) = RapidZ
        ' Same flow as the roughing time, on the finish file.
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        ' The time form is labelled with the bare file name rather than the full path.
        frm.LblFile.Text = txtFileSiage.Text

        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Class
