''' <summary>
''' Collects tool, feed, stock-allowance and XY-boundary settings plus a list of cutting heights,
''' checks them, and writes three NC programs (check, roughing, finish) that sweep the tool back and
''' forth along Y in X columns across the rectangle. analysis parses the text boxes into shared
''' variables and rebuilds the three file paths; the run, plot and time buttons call it before
''' anything else, and only btnExe also has it run chkList on the height list. Settings and the
''' height list are loaded from KijunMenV.ini in the startup folder on Load and saved there on
''' FormClosing, in a fixed line order that both handlers must keep identical. The plot, time and
''' edit buttons work on the files already on disk, so they show what was last written, not the
''' current box values.
''' </summary>
Public Class FormKijunMenV

    ''' <summary>
    ''' Roughing program path, built from txtDir and txtFileAra by analysis and by btnEditR; btnExe,
    ''' BtnDispA and BtnTimeA read it only after analysis has refreshed it.
    ''' </summary>
    Private FilePath As String
    ''' <summary>
    ''' Finish program path, built from txtDir and txtFileSiage by analysis and by btnEditF.
    ''' </summary>
    Private FilePath2 As String
    ''' <summary>
    ''' Check program path, built from txtDir and txtFileCheck by analysis and by btnEditC.
    ''' </summary>
    Private FilePath3 As String

#Region "analysis 解析"
    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first rule that fails, showing its
    ''' message in the chosen language. Each value is stored in its shared variable as it is
    ''' checked, so values parsed before a failure keep their new contents. chk = 1 also runs
    ''' chkList, which re-reads CutList and ListNo. Returns True only after Imono has been rebuilt
    ''' from the bounds.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean
        Try

        ' Only empty boxes are caught here; a space or non-numeric text passes and then makes CDbl
        ' or CInt throw, which lands in the Catch below.
        If txtZrapid.Text = "" Or txtPich.Text = "" Or txtMaxPich.Text = "" Or txtDia.Text = "" Or txtFeed.Text = "" Or _
            txtSpeed.Text = "" Or txtFeedS.Text = "" Or txtSpeedS.Text = "" Or txtXplus.Text = "" Or _
            txtTorisiro.Text = "" Or txtXmin.Text = "" Or txtYmin.Text = "" Or txtXmax.Text = "" Or txtYmax.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", , "Error!")
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", , "エラー！")
            End If
            Return False
        End If
        ' CDbl parses with the current culture, which is still the user's culture here because
        ' btnExe switches to invariant only after this returns.
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("Cutter Diameter is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("工具径が入っていないか、マイナスの値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' The radius offsets the column X positions and extends the Y travel beyond the stock in
        ' btnExe.
        CutR = CutterD / 2
        Pich = CDbl(txtPich.Text)
        MaxPich = CDbl(txtMaxPich.Text)
        ' The standard pitch must be strictly below the limit, so Pich 10 with MaxPich 10 is
        ' rejected; btnExe relies on this so that adding one column always brings the pitch back
        ' under MaxPich.
        If Pich <= 0 Or Pich >= MaxPich Then
            If English Then
                MsgBox("Input  0 < Standard Cutting Width < Limit Cutting Width", , "Error!")
            Else
                MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", , "エラー！")
            End If
            Return False
        End If
        ' CInt rounds fractional input to the nearest whole number, so "1200.6" becomes 1201.
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        FeedS = CInt(txtFeedS.Text)
        SpeedS = CInt(txtSpeedS.Text)
        ' Roughing (Feed, Speed) and finish (FeedS, SpeedS) values must all be positive.
        If Feed <= 0 Or Speed <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度、または回転数が、０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ <= 0 Then
            If English Then
                MsgBox("Rapid Move Z Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さ＞０ で入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' Zero is allowed: the tool then still overruns each Y end by its radius.
        AddLen = CDbl(txtXplus.Text)
        If AddLen < 0 Then
            If English Then
                MsgBox("Extended Length is Minus Value.", , "Error!")
            Else
                MsgBox("突き抜け量にマイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Zero is allowed here, but because chkList rejects negative heights, a stock allowance of
        ' 0 leaves no height below it and btnExe stops with its no-height message.
        Torisiro = CDbl(txtTorisiro.Text)
        If Torisiro < 0 Then
            If English Then
                MsgBox("Cutting Volume is Minus Value.", , "Error!")
            Else
                MsgBox("取り代にマイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        Xmin = CDbl(txtXmin.Text)
        Ymin = CDbl(txtYmin.Text)
        Xmax = CDbl(txtXmax.Text)
        Ymax = CDbl(txtYmax.Text)
        ' Equal bounds are rejected as well, so XWide is always positive and the column count in
        ' btnExe never divides zero width.
        If Xmin >= Xmax Or Ymin >= Ymax Then
            If English Then
                MsgBox("Maximum Value, Minimum Value, Order is incorrect.", , "Error!")
            Else
                MsgBox("最大値／最小値の順序が正しくありません。", , "エラー！")
            End If
            Return False
        End If
        XWide = Xmax - Xmin
        ' G92 chooses which program header btnExe writes.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' Folder and file names are checked after the numeric rules, so numeric errors are
        ' reported first.
        If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
            End If
            Return False
        Else
            ' The paths are rebuilt on every call, so a changed folder or name box takes effect on
            ' the next action.
            FilePath = txtDir.Text & "\" & txtFileAra.Text
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

            ' Only btnExe passes 1; the plot and time buttons pass 0, so they neither re-read the
            ' height list nor show its message box.
            If chk = 1 Then
                If chkList() = False Then
                    Return False
                End If
            End If

            Imono = New Box(Xmin, Ymin, Xmax, Ymax)


            Return True
        End If

        Catch ex As Exception
            ' Non-numeric text in any box ends here with the conversion error text.
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "実行ボタン"
    ''' <summary>
    ''' Writes the check, roughing and finish programs in that order, with the thread culture set to
    ''' invariant so every number uses "." as its decimal point whatever the user's locale. The
    ''' Finally restores the saved culture even when the Sub leaves through Exit Sub or an
    ''' exception.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        ' File errors land in the Catch
        ' and show only the exception text.
        Try
            If analysis(1) = False Then
                Exit Sub
            End If
            ' One prompt covers all three files; OK overwrites every one of them, and Cancel
            ' writes none.
            If System.IO.File.Exists(FilePath) Or _
                System.IO.File.Exists(FilePath2) Or _
                System.IO.File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            ' Entry and exit Y lie AddLen plus the radius outside the bounds, so the cutter fully
            ' clears the stock at both ends: Ymin 0, Ymax 100, AddLen 5, diameter 10 gives Yriru
            ' -10 and Yderu 110.
            Dim Yriru, Yderu As Double
            Dim k, i, j, n, jStart As Integer
            Dim PichX As Double
            Dim DepthZ As Double
            Dim X As Double
            Yriru = Ymin - AddLen - CutR
            Yderu = Ymax + AddLen + CutR
            ' The column count i is the whole number of standard pitches in the width, and PichX
            ' spreads the width evenly over i. Example: XWide 100, Pich 30 gives i 3 and PichX
            ' 33.333; with MaxPich 32 that is too wide, so i becomes 4 and PichX 25. One increment
            ' is always enough, because XWide/(i+1) is below Pich, which is below MaxPich.
            i = CInt(Fix(XWide / Pich))
            ' A width narrower than Pich truncates to 0 columns, so it is forced to 1; for example
            ' XWide 20, Pich 30, MaxPich 15 gives PichX 20, which is then split into 2 columns of
            ' 10.
            If i = 0 Then
                i = 1
            End If
            PichX = XWide / i
            If PichX > MaxPich Then
                i += 1
                PichX = XWide / i
            End If

            Dim strZ As String
            Dim swn1, swn2 As System.IO.StreamWriter
            ' After chkList the list is strictly descending, so jStart is the first height below
            ' the stock allowance and every later entry is lower still. Heights at or above
            ' Torisiro go into no file. If no entry qualifies, jStart stays 0 and no file is
            ' written.
            For j = 1 To ListNo
                If CutList(j) < Torisiro Then
                    jStart = j
                    Exit For
                End If
            Next
            If jStart = 0 Then
                If English Then
                    MsgBox("No Cutting Height is below the Cutting Volume.", , "Error!")
                Else
                    MsgBox("取り代より低い切削高さがありません。", , "エラー！")
                End If
                Exit Sub
            End If
            ' Shown in the user's culture, because the switch to invariant comes on the next line.
            Label29.Text = Format(PichX, "0.000")
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' Builds an NC comment listing the heights used, e.g. "( Z5.0 Z2.0 Z0.0 )"; it rounds
            ' to one decimal, while the moves use three.
            strZ = "("
            For k = jStart To ListNo
                strZ = strZ & " Z" & Format(CutList(k), "0.0")
            Next
            strZ = strZ & " )"

            ' The check program rapids to the first column at the entry side and steps down
            ' through each height. It then feeds one pitch in X at the lowest height, retracts,
            ' and touches only the highest height at the exit side of the last column. At each
            ' touch it pauses on M01, the optional stop.
            swn1 = New System.IO.StreamWriter(FilePath3)
            swn1.WriteLine("%")
            swn1.WriteLine("(BASE PLANE -VERTICAL 2WAY CHECK -PRODUCT BASIS)")
            ' Header comments record tool diameter, rapid height and the actual X interval; the
            ' roughing and finish programs repeat this header.
            swn1.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swn1.WriteLine("(X INTERVAL " & Format(PichX, "0.000") & ")")
            ' With G92 the program takes the tool's current position as X0 Y0 at RapidZ (absolute
            ' mode G90); without it, the program rapids to RapidZ and then to X0 Y0 in the
            ' existing coordinates.
            If G92 = 1 Then
                swn1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swn1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swn1.WriteLine("G00X0Y0")
            End If
            swn1.WriteLine("S" & Format(Speed, "0"))
            swn1.WriteLine("F" & Format(Feed, "0"))
            swn1.WriteLine("M03")
            swn1.WriteLine(strZ)
            ' Every column except the last sits at Xmin + n*PichX - CutR, so the tool's edge
            ' reaches the column's right boundary: Xmin 0, PichX 25, CutR 5 puts the centre at 20,
            ' so the tool covers 15 to 25.
            X = Xmin + PichX - CutR
            swn1.WriteLine("G00X" & Format(X, "0.000") & "Y" & Format(Yriru, "0.000"))

            ' Heights are in descending order, so the first one is reached by rapid and each
            ' later, lower one by a feed move.
            For j = jStart To ListNo
                DepthZ = CutList(j)
                If j = jStart Then
                    swn1.WriteLine("G00Z" & Format(DepthZ, "0.000"))
                    swn1.WriteLine("M01")
                    swn1.WriteLine("M03")
                Else
                    swn1.WriteLine("G01Z" & Format(DepthZ, "0.000"))
                End If
            Next
            ' The X step is a feed move at the lowest height, made at Yriru outside the stock in
            ' Y.
            X += PichX
            swn1.WriteLine("G01X" & Format(X, "0.000"))
            swn1.WriteLine("M01")
            swn1.WriteLine("M03")
            swn1.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            ' The last column's centre is halfway between the previous column's boundary and Xmax,
            ' with no radius offset: Xmin 0, Xmax 100, i 4, PichX 25 gives (75+100)/2 = 87.5.
            X = (Xmin + ((i - 1) * PichX) + Xmax) / 2
            swn1.WriteLine("G00X" & Format(X, "0.000") & "Y" & Format(Yderu, "0.000"))
            DepthZ = CutList(jStart)
            swn1.WriteLine("G00Z" & Format(DepthZ, "0.000"))
            swn1.WriteLine("M01")
            swn1.WriteLine("M03")
            swn1.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            ' Each program ends the same way: rapid to X0 Y0 at the current height, spindle stop
            ' M05, end of program M02.
            swn1.WriteLine("G00X0Y0")
            swn1.WriteLine("M05")
            swn1.WriteLine("M02")
            swn1.WriteLine("%")
            swn1.Close()

            ' The roughing program cuts every qualifying height in turn, zigzagging along Y over
            ' all i columns at Feed and Speed.
            swn1 = New System.IO.StreamWriter(FilePath)
            swn1.WriteLine("%")
            swn1.WriteLine("(BASE PLANE -VERTICAL 2WAY ROUGHING -PRODUCT BASIS)")
            swn1.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swn1.WriteLine("(X INTERVAL " & Format(PichX, "0.000") & ")")
            If G92 = 1 Then
                swn1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swn1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swn1.WriteLine("G00X0Y0")
            End If
            swn1.WriteLine("S" & Format(Speed, "0"))
            swn1.WriteLine("F" & Format(Feed, "0"))
            swn1.WriteLine("M03")
            swn1.WriteLine(strZ)

            For j = jStart To ListNo
                DepthZ = CutList(j)
                ' k flips between +1 and -1 for each column: columns with k > 0 feed toward Yderu,
                ' the others back toward Yriru. It is reset to +1 for every height, so each level
                ' starts at column 1 on the entry side.
                k = 1
                swn1.WriteLine("( --- Z " & Format(DepthZ, "0.000") & " --- )")
                For n = 1 To i
                    ' Same column positions as in the check program: the last column is centred,
                    ' and the others are offset by the radius.
                    If n = i Then
                        X = (Xmin + ((n - 1) * PichX) + Xmax) / 2
                    Else
                        X = Xmin + (n * PichX) - CutR
                    End If
                    If k > 0 Then
                        If n = 1 Then
                            swn1.WriteLine("G00X" & Format(X, "0.000") & "Y" & Format(Yriru, "0.000"))
                            swn1.WriteLine("G00Z" & Format(DepthZ, "0.000"))
                            swn1.WriteLine("G01Y" & Format(Yderu, "0.000"))
                        Else
                            ' The sideways move between columns is a rapid at cutting depth, made
                            ' at a Y that lies AddLen plus the radius beyond the boundary.
                            swn1.WriteLine("G00X" & Format(X, "0.000"))
                            swn1.WriteLine("G01Y" & Format(Yderu, "0.000"))
                        End If

                    Else
                        swn1.WriteLine("G00X" & Format(X, "0.000"))
                        swn1.WriteLine("G01Y" & Format(Yriru, "0.000"))
                    End If
                    k = -k
                Next
                ' Retracting after each level lets the next level's first move reach column 1 at
                ' the entry side by rapid at RapidZ, whichever end the previous level finished on.
                swn1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            swn1.WriteLine("G00X0Y0")
            swn1.WriteLine("M05")
            swn1.WriteLine("M02")
            swn1.WriteLine("%")
            swn1.Close()


            ' The finish program makes one zigzag pass at Z0 with FeedS and SpeedS, over the same
            ' columns; it ignores the height list and the stock allowance and writes no height
            ' comment line.
            swn2 = New System.IO.StreamWriter(FilePath2)
            swn2.WriteLine("%")
            swn2.WriteLine("(BASE PLANE -VERTICAL 2WAY FINISH -PRODUCT BASIS)")
            swn2.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swn2.WriteLine("(X INTERVAL " & Format(PichX, "0.000") & ")")
            If G92 = 1 Then
                swn2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swn2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swn2.WriteLine("G00X0Y0")
            End If
            swn2.WriteLine("S" & Format(SpeedS, "0"))
            swn2.WriteLine("F" & Format(FeedS, "0"))
            swn2.WriteLine("M03")

            ' The finish depth is fixed at 0, whatever the height list holds.
            DepthZ = 0
            k = 1
            For n = 1 To i
                If n = i Then
                    X = (Xmin + ((n - 1) * PichX) + Xmax) / 2
                Else
                    X = Xmin + (n * PichX) - CutR
                End If
                If k > 0 Then
                    If n = 1 Then
                        swn2.WriteLine("G00X" & Format(X, "0.000") & "Y" & Format(Yriru, "0.000"))
                        swn2.WriteLine("G00Z" & Format(DepthZ, "0.000"))
                        swn2.WriteLine("G01Y" & Format(Yderu, "0.000"))
                    Else
                        swn2.WriteLine("G00X" & Format(X, "0.000"))
                        swn2.WriteLine("G01Y" & Format(Yderu, "0.000"))
                    End If
                Else
                    swn2.WriteLine("G00X" & Format(X, "0.000"))
                    swn2.WriteLine("G01Y" & Format(Yriru, "0.000"))
                End If
                k = -k
            Next
            swn2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            swn2.WriteLine("G00X0Y0")
            swn2.WriteLine("M05")
            swn2.WriteLine("M02")
            swn2.WriteLine("%")
            swn2.Close()
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Restoring the culture here covers the success path, each Exit Sub and every
            ' exception.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub
#End Region

#Region "選択ボタン"
    ''' <summary>
    ''' The dialog starts at the folder already in the box; Cancel leaves the box unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
#End Region

#Region "Canselボタン"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "終了時"
    ''' <summary>
    ''' Re-reads txtList into CutList without chkList's checks or messages, so the saved list is
    ''' whatever parses. A non-numeric line throws before the ini file is opened, so the earlier
    ''' file stays untouched and the form still closes.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ListNo = 0
            MultiList = txtList.Lines
            For Each s As String In MultiList
                If Trim(s) = "" Then
                    Exit For
                End If
                ListNo += 1
                CutList(ListNo) = CDbl(Trim(s))
            Next

            ' The line order here (14 text boxes, G92 flag, folder, three file names, height
            ' count, heights) must match FormSlide_Load exactly, or the values load into the wrong
            ' boxes.
            Using stw As New System.IO.StreamWriter(Curdr & "\KijunMenV.ini")
            Dim i As Integer
            Dim str As String
            stw.WriteLine(txtDia.Text)
            stw.WriteLine(txtPich.Text)
            stw.WriteLine(txtMaxPich.Text)
            stw.WriteLine(txtFeed.Text)
            stw.WriteLine(txtSpeed.Text)
            stw.WriteLine(txtFeedS.Text)
            stw.WriteLine(txtSpeedS.Text)
            stw.WriteLine(txtZrapid.Text)
            stw.WriteLine(txtXplus.Text)
            stw.WriteLine(txtTorisiro.Text)
            stw.WriteLine(txtXmin.Text)
            stw.WriteLine(txtYmin.Text)
            stw.WriteLine(txtXmax.Text)
            stw.WriteLine(txtYmax.Text)
            If RdoBtnYes.Checked = True Then
                stw.WriteLine("1")
            Else
                stw.WriteLine("0")
            End If
            stw.WriteLine(txtDir.Text)
            stw.WriteLine(txtFileAra.Text)
            stw.WriteLine(txtFileSiage.Text)
            stw.WriteLine(txtFileCheck.Text)

            stw.WriteLine(ListNo)

            For i = 1 To ListNo
                ' Heights are written with ToString in the current culture, the same culture in
                ' which they are parsed again later.
                str = CutList(i).ToString
                stw.WriteLine(str)
            Next

            stw.Close()
            End Using
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\KijunMenV.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "\KijunMenV.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub
#End Region

#Region "初めに関しての処理"
    ''' <summary>
    ''' Curdr is set before the Try so that the error message can show the ini path. Settings come
    ''' from the ini only if it exists; the English texts are applied either way.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Curdr = Application.StartupPath

        Try

            If System.IO.File.Exists(Curdr & "\KijunMenV.ini") Then
                Dim i As Integer
                Dim str As String

                Using str1 As New System.IO.StreamReader(Curdr & "\KijunMenV.ini")
                txtDia.Text = str1.ReadLine
                txtPich.Text = str1.ReadLine
                txtMaxPich.Text = str1.ReadLine
                txtFeed.Text = str1.ReadLine
                txtSpeed.Text = str1.ReadLine
                txtFeedS.Text = str1.ReadLine
                txtSpeedS.Text = str1.ReadLine
                txtZrapid.Text = str1.ReadLine
                txtXplus.Text = str1.ReadLine
                txtTorisiro.Text = str1.ReadLine
                txtXmin.Text = str1.ReadLine
                txtYmin.Text = str1.ReadLine
                txtXmax.Text = str1.ReadLine
                txtYmax.Text = str1.ReadLine

                ' Any stored value other than 1 selects No. This also sets the shared G92 before
                ' analysis runs.
                G92 = CInt(str1.ReadLine)
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = str1.ReadLine
                txtFileAra.Text = str1.ReadLine
                txtFileSiage.Text = str1.ReadLine
                txtFileCheck.Text = str1.ReadLine
                ' Only txtList is filled here, by joining the ListNo stored heights with CRLF;
                ' CutList itself is filled later, when chkList or FormClosing parse the box.
                ListNo = CInt(str1.ReadLine)
                txtList.Text = ""
                For i = 1 To ListNo
                    str = str1.ReadLine
                    If i = 1 Then
                        txtList.Text = str
                    Else
                        txtList.Text = txtList.Text & vbCrLf & str
                    End If
                Next

                str1.Close()
                End Using

            End If
            ' Control texts are replaced only in English mode; otherwise the controls keep the
            ' texts they already have.
            If English Then
                Me.Text = "BASE PLANE 2 WAY CUTTING  ------- Product basis ------- << Vertical >>"
                Label1.Text = "BASE PLANE 2 WAY CUTTING"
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

            End If

        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\KijunMenV.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\KijunMenV.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub
#End Region

#Region "３方向：図示Ｃ"
    ''' <summary>
    ''' The three plot buttons share one pattern: analysis(0) refreshes the path, the file must
    ''' already exist, and ncplot1 returning 1 blocks the display. The graph form is disposed after
    ''' its modal dialog closes.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        Dim frmGraph As FormGraphKijunMen = New FormGraphKijunMen
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Check NC file.", "Confirmation")
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' The plot reads the check file from disk, so it shows the program last written, not the
        ' current settings.
        If ncplot1(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        frmGraph.ShowDialog()
        frmGraph.Dispose()
    End Sub

#End Region

#Region "３方向：図示＠"
    ''' <summary>
    ''' Same flow as BtnDispC, applied to the roughing file.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        Dim frmGraph As FormGraphKijunMen = New FormGraphKijunMen
        If analysis(0) = False Then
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
        If ncplot1(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        frmGraph.ShowDialog()
        frmGraph.Dispose()
    End Sub

#End Region

#Region "３方向：図示Ａ"
    ''' <summary>
    ''' Same flow as BtnDispC, applied to the finish file.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        Dim frmGraph As FormGraphKijunMen = New FormGraphKijunMen
        If analysis(0) = False Then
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
        If ncplot1(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        frmGraph.ShowDialog()
        frmGraph.Dispose()
    End Sub

#End Region

#Region "座標値クリアーボタン"
    ''' <summary>
    ''' Clears only the rapid height, stock allowance, overrun and XY bounds; tool, feed and list
    ''' boxes stay, and the next analysis call stops at its blank check until these are filled
    ''' again.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
        txtZrapid.Text = ""
        txtTorisiro.Text = ""
        txtXplus.Text = ""
        txtXmin.Text = ""
        txtYmin.Text = ""
        txtXmax.Text = ""
        txtYmax.Text = ""
    End Sub
#End Region

#Region "リスト読み取りボタン"
    ''' <summary>
    ''' Runs chkList alone so the list can be tested without writing files; a non-numeric line
    ''' throws inside chkList and is shown here.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Try
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "リスト"
    ''' <summary>
    ''' Reads txtList into CutList from index 1, stopping at the first blank line, and sets ListNo.
    ''' Returns False unless the heights strictly decrease and none is negative. It
    ''' always shows the list it read, so btnExe shows it on every run. An empty list passes.
    ''' </summary>
    Private Function chkList() As Boolean
        Dim no, i As Integer
        Dim s As String

        ListNo = 0
        MultiList = txtList.Lines
        ' no counts every line, trailing blank ones included, so a final line break alone makes it
        ' differ from ListNo and shows the blank-line notice without failing the check.
        no = txtList.Lines.Length
        For Each s In MultiList
            If Trim(s) = "" Then
                Exit For
            End If
            ListNo += 1
            CutList(ListNo) = CDbl(Trim(s))
        Next

        If ListNo <> no Then
            If English Then
                MsgBox("LIST:" & no.ToString & "  Lines Read:" & ListNo.ToString & " Lines" & vbCrLf & "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" & no.ToString & " 行　  読み取り：" & ListNo.ToString & " 行" & vbCrLf & "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If
        End If

        For i = 1 To ListNo
            ' Each height must be strictly greater than the next and not negative; 5, 2, 2 fails
            ' at the second entry. AndAlso keeps the last entry from being compared with the slot
            ' after it.
            If (i < ListNo AndAlso CutList(i) <= CutList(i + 1)) Or CutList(i) < 0 Then
                If English Then
                    MsgBox("Cutting Height List need to Decrese, and No same Line, no Minus value.")
                Else
                    MsgBox("切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。")
                End If
                Return False
            End If
        Next

        ' Joins the heights, each on its own line, for the confirmation box shown on success.
        s = ""
        For i = 1 To ListNo
            s &= vbCrLf & CutList(i).ToString
        Next

        If English Then
            MsgBox("Cutting Height List " & s)
        Else
            MsgBox("切削高さリスト " & s)
        End If

        Return True

    End Function
#End Region

#Region "C"
    ''' <summary>
    ''' Each edit button rebuilds only its own path without calling analysis, then opens the file in
    ''' UseEditor, quoting the path so spaces survive. Shell returns at once (Wait False) with the
    ''' process ID in i, and the file's existence is not checked first.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        Dim i As Integer

        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        i = Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", vbNormalFocus, False)
    End Sub
#End Region

#Region "R"
    ''' <summary>
    ''' Same as btnEditC, for the roughing file.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        Dim i As Integer

        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        i = Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", vbNormalFocus, False)
    End Sub
#End Region

#Region "F"
    ''' <summary>
    ''' Same as btnEditC, for the finish file.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        Dim i As Integer

        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        i = Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", vbNormalFocus, False)
    End Sub
#End Region

#Region "荒取り時間"
    ''' <summary>
    ''' Both time buttons validate through analysis(0), require the file to exist and store RapidZ
    ''' in Pmd(3) before GetNcTime reads the file; a return of 1 stops before the time form opens.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim frmNcTime As FormNcTime = New FormNcTime
        If analysis(0) = False Then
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
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frmNcTime.LblFile.Text = txtFileAra.Text
        frmNcTime.ShowDialog()
        frmNcTime.Dispose()
    End Sub
#End Region

#Region "仕上時間"
    ''' <summary>
    ''' Same flow as BtnTimeA, applied to the finish file and its name.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim frmNcTime As FormNcTime = New FormNcTime
        If analysis(0) = False Then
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
        frmNcTime.LblFile.Text = txtFileSiage.Text
        frmNcTime.ShowDialog()
        frmNcTime.Dispose()
    End Sub
#End Region

End Class
