' Validates the machining inputs and writes three NC programs (check, roughing, finish) that sweep
' the rectangle Xmin..Xmax by Ymin..Ymax in X strokes at evenly spaced Y positions. analysis fills
' shared variables such as CutterD, Pich, RapidZ and the bounds. With chk = 1 it also calls
' chkList to fill CutList and ListNo, and btnExe_Click then reads all of these to write the files.
' The preview, time and edit buttons work on files already on disk, using the paths that analysis
' or the edit handlers build. Settings persist in KijunMen.ini in the startup folder: closing
' writes them in a fixed line order, and loading reads them back in that same order.
Imports System.IO

Public Class FormKijunMen
    ''' <summary>
    ''' Path of the roughing program, built from txtDir and txtFileAra by analysis or
    ''' btnEditR_Click; btnExe_Click, BtnDispA_Click and BtnTimeA_Click read it.
    ''' </summary>
    Dim FilePath As String
    ''' <summary>
    ''' Path of the finish program, built from txtDir and txtFileSiage; the finish writer, preview
    ''' and time buttons read it.
    ''' </summary>
    Dim FilePath2 As String
    ''' <summary>
    ''' Path of the check program, built from txtDir and txtFileCheck; the check writer and
    ''' BtnDispC_Click read it.
    ''' </summary>
    Dim FilePath3 As String

    ''' <summary>
    ''' Checks the fields in a fixed order, copying each into its shared variable as it passes, and
    ''' returns False at the first failure after a message in the chosen language. With chk = 1 it
    ''' also runs chkList to load and check the height list; the preview and time buttons pass 0 and
    ''' skip the list. Text that cannot convert to a shared variable's type throws, and the Catch
    ''' shows the exception message and returns False.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean
        Try
        '＊＊＊　入力されたデーターの文法（シンタックス）をチェック　＊＊＊
        '(確認/荒取り/仕上げでのコード共通部分)
        If txtZrapid.Text = "" Or _
           txtPich.Text = "" Or _
           txtMaxPich.Text = "" Or _
           txtDia.Text = "" Or _
           txtFeed.Text = "" Or _
           txtSpeed.Text = "" Or _
           txtFeedS.Text = "" Or _
           txtSpeedS.Text = "" Or _
           txtXplus.Text = "" Or _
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

        Else
            ' CutR, half the diameter, offsets the X ends and the pass Y positions in
            ' btnExe_Click.
            CutterD = txtDia.Text
            If CutterD <= 0 Then
                If English Then
                    MsgBox("Cutter Diameter is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("工具径が入っていないか、マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                CutR = CutterD / 2
            End If

            Pich = txtPich.Text
            MaxPich = txtMaxPich.Text
            ' Pich must be positive and strictly below MaxPich; e.g. 30 with a limit of 40 passes,
            ' while 40 with 40 fails.
            If Pich <= 0 Or Pich >= MaxPich Then
                If English Then
                    MsgBox("Input " & " 0 < " & "Standard Cutting Width < Limit Cutting Width", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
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
                    MsgBox("送り速度、または回転数が、０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If

            RapidZ = txtZrapid.Text
            ' Zero is rejected for RapidZ, the retract height written between levels, while AddLen
            ' and Torisiro below accept zero.
            If RapidZ <= 0 Then
                If English Then
                    MsgBox("Rapid Move Z Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("早送り高さ＞０ で入力してください。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If

            AddLen = txtXplus.Text
            If AddLen < 0 Then
                If English Then
                    MsgBox("Extended Length is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("突き抜け量にマイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If

            Torisiro = txtTorisiro.Text
            If Torisiro < 0 Then
                If English Then
                    MsgBox("Cutting Volume is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("取り代にマイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If

            Xmin = txtXmin.Text
            Ymin = txtYmin.Text
            Xmax = txtXmax.Text
            Ymax = txtYmax.Text
            ' Equal minimum and maximum are rejected too, so YWide computed below is always
            ' positive.
            If Xmin >= Xmax Or Ymin >= Ymax Then
                If English Then
                    MsgBox("Maximum Value, Minimum Value, Order is incorrect.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("最大値／最小値の順序が正しくありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False


            Else
                YWide = Ymax - Ymin
                ' G92 = 1 makes each generated program start with G90G92X0Y0 at RapidZ, declaring
                ' the current position as that point; otherwise the programs rapid to RapidZ and
                ' then to X0Y0.
                If RdoBtnYes.Checked Then
                    G92 = 1
                Else
                    G92 = 0
                End If

                ' All four path fields are required here, even when the caller uses only one of
                ' the three files.
                If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
                    If English Then
                        MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
                    Else
                        MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
                    End If
                    Return False

                Else
                    ' The paths are rebuilt on every call, so edits to the folder or file names
                    ' take effect at the next validation.
                    FilePath = txtDir.Text & "\" & txtFileAra.Text
                    FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
                    FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
                    ' AndAlso keeps chkList, and its message boxes, from running when chk is 0.
                    If chk = 1 AndAlso chkList() = False Then
                        Return False
                    End If
                End If

            End If

            ' Imono is replaced only after every check above has passed.
            Imono = New Box(Xmin, Ymin, Xmax, Ymax)
        End If

        Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the three programs in the order check, roughing, finish, using the shared variables
    ''' that analysis(1) has just set. The culture is switched to invariant before writing, so
    ''' Format emits a period as the decimal separator in the NC text. The Finally restores the
    ''' previous culture even when a write throws.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        '-------- ボタン　実   行 --------
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try

            ' analysis(1) also loads CutList from the text box, and the level loops below read it.
            If Not analysis(1) Then
                Exit Sub
            End If

            '----- 書き込み
            If File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3) Then
                ' One prompt covers all three files: if any one of them exists, OK overwrites
                ' every one and Cancel writes none.
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", _
                                       "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", _
                                       "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If


            Dim i, a, kaisu, TorisiroIchi As Integer
            Dim YPich, zz, Xst, Xed, Yst As Double
            ' Both X ends lie beyond the part by AddLen plus the cutter radius; e.g. Xmin 0, Xmax
            ' 200, AddLen 2 and diameter 10 give Xst -7 and Xed 207.
            Xed = Xmax + AddLen + CutR
            Xst = Xmin - AddLen - CutR

            '--- 表示
            kaisu = Fix(YWide / Pich)
            ' kaisu is the pass count, truncated from YWide / Pich, with at least one pass when
            ' the band is narrower than one pitch; e.g. YWide 100 with Pich 30 gives 3 passes of
            ' 33.333.
            If kaisu = 0 Then
                kaisu = 1
            End If
            YPich = YWide / kaisu
            ' Only one extra pass is ever added. For example, YWide 100, Pich 45 and MaxPich 48
            ' give 2 passes of 50, which is over the limit, so 3 passes of 33.333 are used
            ' instead.
            If YPich > MaxPich Then
                kaisu += 1
                YPich = YWide / kaisu
            End If

            ' chkList ensures CutList is strictly descending, so the first entry below Torisiro
            ' starts the usable levels; e.g. list 30, 20, 10, 0 with Torisiro 25 gives
            ' TorisiroIchi 2 and levels 20, 10, 0.
            For a = 1 To ListNo
                If CutList(a) < Torisiro Then
                    TorisiroIchi = a
                    Exit For
                End If
            Next
            ' TorisiroIchi stays 0 when every entry is at or above Torisiro, or when ListNo is 0;
            ' no file has been opened yet at that point.
            If TorisiroIchi = 0 Then
                If English Then
                    MsgBox("No Cutting Height is below the Cutting Volume.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("取り代より低い切削高さがリストにありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Exit Sub
            End If

            ' The label is set before the culture switch, so it shows the user's own decimal
            ' separator.
            Label29.Text = Format(YPich, "0.000")
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            Dim UpDown As Integer
            ' Strs becomes a parenthesised comment such as ( Z20.0 Z10.0 Z0.0 ), written into the
            ' check and roughing programs.
            Dim Strs As String = "("
            For a = TorisiroIchi To ListNo
                Strs = Strs & " Z" & Format(CutList(a), "0.0")
            Next
            Strs = Strs & " )"
            ' The check program moves to the first pass position at Xed and steps down through
            ' every level, pausing with M01 after the top one. It then shifts one pitch in Y and
            ' retracts. Finally it visits the last pass position at Xst at the top level, so each
            ' stop can be inspected before cutting.
            Dim BF As New StreamWriter(FilePath3)
            BF.WriteLine("%")
            BF.WriteLine("(BASE PLANE -HORIZONTAL 2WAY CHECK -PRODUCT BASIS)")
            BF.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            BF.WriteLine("(Y INTERVAL " & Format(YPich, "0.000") & ")")
            If G92 = 1 Then
                BF.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                BF.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                BF.WriteLine("G00X0Y0")
            End If
            BF.WriteLine("S" & Format(Speed, "0"))
            BF.WriteLine("F" & Format(Feed, "0"))
            BF.WriteLine("M03")
            BF.WriteLine(Strs)
            ' The first pass centre is one pitch above Ymin less the cutter radius, so the tool's
            ' upper edge reaches Ymin + YPich.
            Yst = Ymin + YPich - CutR
            BF.WriteLine("G00X" & Format(Xed, "0.000") & "Y" & Format(Yst, "0.000"))
            For a = TorisiroIchi To ListNo
                zz = CutList(a)
                ' Only the top level is reached with a rapid G00; each later level feeds down with
                ' G01 from the one before.
                If a = TorisiroIchi Then
                    BF.WriteLine("G00Z" & Format(zz, "0.000"))
                    BF.WriteLine("M01")
                    BF.WriteLine("M03")
                Else
                    BF.WriteLine("G01Z" & Format(zz, "0.000"))
                End If
            Next
            ' This Y feed runs at the Z of the lowest listed level, where the loop above left the
            ' tool.
            Yst = Yst + YPich
            BF.WriteLine("G01Y" & Format(Yst, "0.000"))
            BF.WriteLine("M01")
            BF.WriteLine("M03")
            BF.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            ' This uses the same formula as the last roughing pass: the midpoint between the start
            ' of the last band, Ymin + (kaisu - 1) * YPich, and Ymax.
            Yst = (Ymin + (kaisu - 1) * YPich + Ymax) / 2
            BF.WriteLine("G00X" & Format(Xst, "0.000") & "Y" & Format(Yst, "0.000"))
            zz = CutList(TorisiroIchi)
            BF.WriteLine("G00Z" & Format(zz, "0.000"))
            BF.WriteLine("M01")
            BF.WriteLine("M03")
            BF.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            BF.WriteLine("G00X0Y0")
            BF.WriteLine("M05")
            BF.WriteLine("M02")
            BF.WriteLine("%")
            BF.Close()


            '--- 荒取り
            BF = New StreamWriter(FilePath)
            ' The roughing program cuts every level from TorisiroIchi down to ListNo. Each level
            ' is a full serpentine of kaisu passes, and the tool retracts to RapidZ between
            ' levels.
            BF.WriteLine("%")
            BF.WriteLine("(BASE PLANE -HORIZONTAL 2WAY ROUGHING -PRODUCT BASIS)")
            BF.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            BF.WriteLine("(Y INTERVAL " & Format(YPich, "0.000") & ")")
            If G92 = 1 Then
                BF.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                BF.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                BF.WriteLine("G00X0Y0")
            End If

            BF.WriteLine("S" & Format(Speed, "0"))
            BF.WriteLine("F" & Format(Feed, "0"))
            BF.WriteLine("M03")
            BF.WriteLine(Strs)
            For a = TorisiroIchi To ListNo
                zz = CutList(a)
                ' UpDown resets for each level, so the first pass of every level starts at Xed and
                ' cuts toward Xst.
                UpDown = 1
                BF.WriteLine("( --- Z " & Format(zz, "0.000") & " --- )")
                For i = 1 To kaisu
                    ' Inner passes sit at Ymin + i * YPich - CutR, and the last pass is centred in
                    ' what remains. For example, Ymin 0, Ymax 100, 3 passes of 33.333 and CutR 5
                    ' give 28.333, 61.667 and then (0 + 66.667 + 100) / 2 = 83.333.
                    If i = kaisu Then
                        Yst = (Ymin + (i - 1) * YPich + Ymax) / 2
                    Else
                        Yst = Ymin + i * YPich - CutR
                    End If
                    If UpDown > 0 Then
                        ' Only the first pass of a level rapids to the start XY and drops with
                        ' G00; later passes just shift Y, with the tool still at the level's Z.
                        If i = 1 Then
                            BF.WriteLine("G00X" & Format(Xed, "0.000") & "Y" & Format(Yst, "0.000"))
                            BF.WriteLine("G00Z" & Format(zz, "0.000"))
                            BF.WriteLine("G01X" & Format(Xst, "0.000"))
                        Else
                            BF.WriteLine("G00Y" & Format(Yst, "0.000"))
                            BF.WriteLine("G01X" & Format(Xst, "0.000"))
                        End If
                    Else
                        BF.WriteLine("G00Y" & Format(Yst, "0.000"))
                        BF.WriteLine("G01X" & Format(Xed, "0.000"))
                    End If
                    ' Flipping the sign alternates direction, so odd passes end at Xst and even
                    ' passes at Xed.
                    UpDown = UpDown * (-1)
                Next
                ' Retracting after each level lets the next level's first pass rapid back to Xed
                ' without cutting.
                BF.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            BF.WriteLine("G00X0Y0")
            BF.WriteLine("M05")
            BF.WriteLine("M02")
            BF.WriteLine("%")
            BF.Close()

            '--- 仕上げ
            Dim DF As New StreamWriter(FilePath2)
            ' The finish program makes a single serpentine at Z 0 with FeedS and SpeedS. It
            ' ignores the height list and Torisiro, and it has no Strs line.
            DF.WriteLine("%")
            DF.WriteLine("(BASE PLANE -HORIZONTAL 2WAY FINISH -PRODUCT BASIS)")
            DF.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            DF.WriteLine("(Y INTERVAL " & Format(YPich, "0.000") & ")")
            If G92 = 1 Then
                DF.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                DF.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                DF.WriteLine("G00X0Y0")
            End If
            DF.WriteLine("S" & Format(SpeedS, "0"))
            DF.WriteLine("F" & Format(FeedS, "0"))
            DF.WriteLine("M03")
            ' The finish depth is fixed at 0, whatever the list holds.
            zz = 0.0
            UpDown = 1
            For i = 1 To kaisu
                If i = kaisu Then
                    Yst = (Ymin + (i - 1) * YPich + Ymax) / 2
                Else
                    Yst = Ymin + i * YPich - CutR
                End If
                If UpDown > 0 Then
                    If i = 1 Then
                        DF.WriteLine("G00X" & Format(Xed, "0.000") & "Y" & Format(Yst, "0.000"))
                        DF.WriteLine("G00Z" & Format(zz, "0.000"))
                        DF.WriteLine("G01X" & Format(Xst, "0.000"))
                    Else
                        DF.WriteLine("G00Y" & Format(Yst, "0.000"))
                        DF.WriteLine("G01X" & Format(Xst, "0.000"))
                    End If
                Else
                    DF.WriteLine("G00Y" & Format(Yst, "0.000"))
                    DF.WriteLine("G01X" & Format(Xed, "0.000"))
                End If
                UpDown = UpDown * (-1)
            Next
            DF.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            DF.WriteLine("G00X0Y0")
            DF.WriteLine("M05")
            DF.WriteLine("M02")
            DF.WriteLine("%")
            DF.Close()

            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try

    End Sub

    ''' <summary>
    ''' The dialog opens at the current txtDir, and the text box is written back only on OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        '-------- ボタン　選   択 --------
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '-------- ボタン　キャンセル --------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Re-parses the height list up to the first blank line and saves every setting to KijunMen.ini
    ''' in the startup folder. The line order here must match FormSlide_Load field for field,
    ''' because the loader reads by position.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '-------- Form 閉じる
        Try
            ' The list is parsed again here, so edits made since the last validation are saved; no
            ' ordering check runs.
            ListNo = 0
            MultiList = txtList.Lines
            Dim mStr As String
            For Each mStr In MultiList
                If Trim(mStr) = "" Then
                    Exit For
                Else
                    ListNo += 1
                    CutList(ListNo) = Trim(mStr)
                End If
            Next

            ' The parse above runs before this file is opened, so a non-numeric list line throws
            ' first and leaves the existing ini untouched.
            Dim cutfile As New StreamWriter(Curdr & "\" & "KijunMen.ini")
            cutfile.WriteLine(txtDia.Text)
            cutfile.WriteLine(txtPich.Text)
            cutfile.WriteLine(txtMaxPich.Text)
            cutfile.WriteLine(txtFeed.Text)
            cutfile.WriteLine(txtSpeed.Text)
            cutfile.WriteLine(txtFeedS.Text)
            cutfile.WriteLine(txtSpeedS.Text)
            cutfile.WriteLine(txtZrapid.Text)
            cutfile.WriteLine(txtXplus.Text)
            cutfile.WriteLine(txtTorisiro.Text)
            cutfile.WriteLine(txtXmin.Text)
            cutfile.WriteLine(txtYmin.Text)
            cutfile.WriteLine(txtXmax.Text)
            cutfile.WriteLine(txtYmax.Text)
            ' The radio choice is saved as 1 or 0, which the loader turns back into G92 and the
            ' checked button.
            If RdoBtnYes.Checked Then
                cutfile.WriteLine("1")
            Else
                cutfile.WriteLine("0")
            End If
            cutfile.WriteLine(txtDir.Text)
            cutfile.WriteLine(txtFileAra.Text)
            cutfile.WriteLine(txtFileSiage.Text)
            cutfile.WriteLine(txtFileCheck.Text)

            ' The count is written before the entries, so the loader knows how many lines belong
            ' to the list.
            cutfile.WriteLine(ListNo)
            Dim i As Integer
            Dim sstr As String
            For i = 1 To ListNo
                sstr = CutList(i).ToString
                cutfile.WriteLine(sstr)
            Next

            cutfile.Close()

        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\" & "KijunMen.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "\" & "KijunMen.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Sets Curdr to the startup folder, restores the saved settings when KijunMen.ini exists, then
    ''' applies English captions if English is set.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-------- Form Load 
        Curdr = Application.StartupPath

        Try
            ' Without the ini, the controls keep their designer defaults.
            If File.Exists(Curdr & "\" & "KijunMen.ini") Then
                Using fileV As New StreamReader(Curdr & "\" & "KijunMen.ini")

                txtDia.Text = fileV.ReadLine
                txtPich.Text = fileV.ReadLine
                txtMaxPich.Text = fileV.ReadLine
                txtFeed.Text = fileV.ReadLine
                txtSpeed.Text = fileV.ReadLine
                txtFeedS.Text = fileV.ReadLine
                txtSpeedS.Text = fileV.ReadLine
                txtZrapid.Text = fileV.ReadLine
                txtXplus.Text = fileV.ReadLine
                txtTorisiro.Text = fileV.ReadLine
                txtXmin.Text = fileV.ReadLine
                txtYmin.Text = fileV.ReadLine
                txtXmax.Text = fileV.ReadLine
                txtYmax.Text = fileV.ReadLine
                ' G92 takes the saved 1 or 0; any value other than 1 checks the No button.
                G92 = fileV.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                txtDir.Text = fileV.ReadLine
                txtFileAra.Text = fileV.ReadLine
                txtFileSiage.Text = fileV.ReadLine
                txtFileCheck.Text = fileV.ReadLine

                ' ListNo decides how many following lines are read; they are rejoined with CRLF
                ' into txtList, but CutList itself is not filled here.
                ListNo = fileV.ReadLine
                txtList.Text = ""
                Dim i As Integer
                Dim strs As String
                For i = 1 To ListNo
                    strs = fileV.ReadLine
                    If i = 1 Then
                        txtList.Text = strs
                    Else
                        txtList.Text = txtList.Text & vbCrLf & strs
                    End If
                Next
                fileV.Close()
                End Using
            End If

            ' The captions are set inside the same Try, so a failure while reading the ini also
            ' skips the English texts.
            If English Then
                Me.Text = "BASE PLANE 2 WAY CUTTING  ------- Product basis -------  << Horizontal >>"
                Label1.Text = "BASE PLANE 2 WAY CUTTING"
                Label30.Text = "<< Horizontal >>"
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
                MsgBox(Curdr & "\" & "KijunMen.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\" & "KijunMen.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Validates without the list check and confirms the check file exists. It then parses the file
    ''' with ncplot1, which signals an error by returning 1. The graph form opens modally only after
    ''' a successful parse.
    ''' </summary>
    Private Sub BtnDispC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispC.Click
        '-------- ボタン　表   示　確認
        Dim frmG92 As New FormGraphKijunMen

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not System.IO.File.Exists(FilePath3) Then
            If English Then
                MessageBox.Show("There is no Check NC file.", "Confirmation")
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        If ncplot1(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        frmG92.ShowDialog()
        frmG92.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the check preview, applied to the roughing file at FilePath.
    ''' </summary>
    Private Sub BtnDispA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispA.Click
        '-------- ボタン　表   示　荒取り
        Dim frmG92 As New FormGraphKijunMen

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not System.IO.File.Exists(FilePath) Then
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

        frmG92.ShowDialog()
        frmG92.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the check preview, applied to the finish file at FilePath2.
    ''' </summary>
    Private Sub BtnDispS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDispS.Click
        '-------- ボタン　表   示　仕上げ
        Dim frmG92 As New FormGraphKijunMen

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not System.IO.File.Exists(FilePath2) Then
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

        frmG92.ShowDialog()
        frmG92.Dispose()
    End Sub

    ''' <summary>
    ''' Clears only the part geometry and clearance fields; the tool, feed, list and file fields
    ''' keep their values.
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

    ''' <summary>
    ''' Exceptions from chkList, e.g. a non-numeric list line, surface here as a message box.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Try
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the height list into CutList (1-based) and ListNo, stopping at the first blank line.
    ''' The list must be strictly descending, with no negative entries.
    ''' </summary>
    Private Function chkList() As Boolean
        Dim TorisiroIchi As Integer

        ' ListNo and CutList are overwritten from the top; older entries past the new ListNo stay
        ' in the array, but every loop here stops at ListNo.
        ListNo = 0
        MultiList = txtList.Lines
        ' Yomi counts every line, including one left empty by a trailing newline, so a final
        ' newline alone triggers the warning below.
        Dim Yomi As Integer = txtList.Lines.Length
        Dim mStr As String

        For Each mStr In MultiList
            If Trim(mStr) = "" Then
                Exit For
            Else
                ListNo += 1
                CutList(ListNo) = Trim(mStr)
            End If
        Next
        ' The warning does not stop the check. Reading already ended at the first blank line, so
        ' entries after a blank line in the middle are dropped.
        If ListNo <> Yomi Then
            If English Then
                MsgBox("LIST:" & Yomi.ToString & "  Lines Read:" & ListNo.ToString & " Lines" & vbCrLf & "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" & Yomi.ToString & " 行　" & "  読み取り：" & ListNo.ToString & " 行" & vbCrLf & "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If

        End If

        For TorisiroIchi = 1 To ListNo
            ' Each entry must be greater than the next one and not negative; e.g. 30, 20, 20 fails
            ' on the equal pair, and 10, 5, -1 fails on the last entry.
            If (TorisiroIchi < ListNo AndAlso CutList(TorisiroIchi) <= CutList(TorisiroIchi + 1)) Or CutList(TorisiroIchi) < 0 Then
                If English Then
                    MsgBox("Cutting Height List need to Decrese, and No same Line, no Minus value.")
                Else
                    MsgBox("切削高さリストは、同じ高さが無いように、高い順に並べて下さい。また、マイナス値は入力できません。")
                End If
                Return False
            End If
        Next

        ' The accepted list is shown one entry per line, so the values as parsed can be confirmed.
        Dim ReadLst As String = ""
        For TorisiroIchi = 1 To ListNo
            ReadLst = ReadLst & vbCrLf & CutList(TorisiroIchi).ToString
        Next
        If English Then
            MsgBox("Cutting Height List " & ReadLst)
        Else
            MsgBox("切削高さリスト " & ReadLst)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Needs only the folder and the check file name, and rebuilds FilePath3 itself, so it works
    ''' without analysis. The quotes keep a path with spaces as one argument to UseEditor.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        '< 編集ボタン　Check >
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
            Shell(UseEditor & " " & """" & FilePath3 & """" & " ", AppWinStyle.NormalFocus)
        End If

    End Sub

    ''' <summary>
    ''' Same as the check editor button, for the roughing file at FilePath.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        '< 編集ボタン　荒取り >
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            FilePath = txtDir.Text & "\" & txtFileAra.Text
            Shell(UseEditor & " " & """" & FilePath & """" & " ", AppWinStyle.NormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' Same as the check editor button, for the finish file at FilePath2.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        '< 編集ボタン　仕上げ >
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
            Shell(UseEditor & " " & """" & FilePath2 & """" & " ", AppWinStyle.NormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' After validation and an existence check, RapidZ is stored in Pmd(3) before GetNcTime parses
    ''' the roughing file. GetNcTime signals an error by returning 1. The file name label is set
    ''' before the modal time form opens.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        '-------- ボタン　荒取り 時   間 -------
        Dim frmTime As New FormNcTime

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not System.IO.File.Exists(FilePath) Then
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

        frmTime.LblFile.Text = txtFileAra.Text
        frmTime.ShowDialog()
        frmTime.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the roughing time button, for the finish file at FilePath2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        '-------- ボタン　仕上げ 時   間 -------
        Dim frmTime As New FormNcTime

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not System.IO.File.Exists(FilePath2) Then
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

        frmTime.LblFile.Text = txtFileSiage.Text
        frmTime.ShowDialog()
        frmTime.Dispose()
    End Sub

End Class
