' Collects tool, feed, area and cutting-height settings, checks them into shared variables, and
' writes three NC programs into one folder: a check program, a multi-layer roughing program and a
' single-layer finish program. Each program cuts back and forth in X across the rectangle and
' steps in Y. analysis must succeed before anything is written or shown, because it fills the
' shared values and the three paths that the other handlers read. The settings are saved to
' KijunMenK.ini in the startup folder when the form closes and read back in the same line order
' when it loads. The view and time buttons check the inputs again and pass a generated file to
' ncplot1 or GetNcTime before opening a modal form.
Option Strict Off
Option Explicit On
Imports System
Public Class FormKijunMenK

    ''' <summary>
    ''' Full path of the roughing program. It is set by analysis and by btnEditR_Click from txtDir
    ''' and txtFileAra.
    ''' </summary>
    Private FilePath As String
    ''' <summary>
    ''' Full path of the finish program. It is built from txtDir and txtFileSiage.
    ''' </summary>
    Private FilePath2 As String
    ''' <summary>
    ''' Full path of the check program. It is built from txtDir and txtFileCheck.
    ''' </summary>
    Private FilePath3 As String

    ''' <summary>
    ''' Returns True only when every check passes. chk = 1 also runs chkList, which parses the
    ''' height list again and shows it, and btnExe_Click uses that. The view and time buttons pass 0
    ''' and skip the list. On the first failing check it shows a message and returns False, and
    ''' shared values assigned before that point keep their new values.
    ''' </summary>
    Private Function analysis(ByVal chk As Integer) As Boolean
        Try
        ' Every numeric field must be filled before any range check. With Option Strict Off, the
        ' text is converted on assignment, so non-numeric text throws; the Catch below shows that
        ' and returns False.
        If txtZrapid.Text = "" Or txtPich.Text = "" Or txtMaxPich.Text = "" Or txtDia.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" _
            Or txtFeedS.Text = "" Or txtSpeedS.Text = "" Or txtTorisiro.Text = "" Or txtXmin.Text = "" Or txtYmin.Text = "" _
            Or txtXmax.Text = "" Or txtYmax.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!") : Return False
            Else
                MsgBox("空白の項目があります。空白を埋めてください。", MsgBoxStyle.OkOnly, "エラー！") : Return False
            End If
        Else
            CutterD = txtDia.Text
            If CutterD <= 0 Then
                If English Then
                    MsgBox("Cutter Diameter is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!") : Return False
                Else
                    MsgBox("工具径が入っていないか、マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！") : Return False
                End If
            Else
                ' Example: a diameter of 10 gives CutR = 5.
                CutR = CutterD / 2
            End If
            Pich = txtPich.Text : MaxPich = txtMaxPich.Text
            ' Pich must be strictly below MaxPich. btnExe_Click depends on this when it adds at
            ' most one extra pass.
            If Pich <= 0 Or Pich >= MaxPich Then
                If English Then
                    MsgBox("Input  0 < Standard Cutting Width < Limit Cutting Width", MsgBoxStyle.OkOnly, "Error!") : Return False
                Else
                    MsgBox("０＜平面ピッチ＜最大ピッチ　で入力してください。", MsgBoxStyle.OkOnly, "エラー！") : Return False
                End If
            End If

            Feed = txtFeed.Text : Speed = txtSpeed.Text
            FeedS = txtFeedS.Text : SpeedS = txtSpeedS.Text
            If Feed <= 0 Or Speed <= 0 Or FeedS <= 0 Or SpeedS <= 0 Then
                If English Then
                    MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!") : Return False
                Else
                    MsgBox("送り速度、または回転数が、０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！") : Return False
                End If
            End If

            RapidZ = txtZrapid.Text
            If RapidZ <= 0 Then
                If English Then
                    MsgBox("Rapid Move Z Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!") : Return False
                Else
                    MsgBox("早送り高さ＞０ で入力してください。", MsgBoxStyle.OkOnly, "エラー！") : Return False
                End If
            End If

            Torisiro = txtTorisiro.Text
            ' Zero is accepted here. Because chkList rejects negative heights, a value of 0 leaves
            ' no height below it, so btnExe_Click stops with its no-height message.
            If Torisiro < 0 Then
                If English Then
                    MsgBox("Cutting Volume is Minus Value.", MsgBoxStyle.OkOnly, "Error!") : Return False
                Else
                    MsgBox("取り代にマイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！") : Return False
                End If
            End If

            Xmin = txtXmin.Text : Ymin = txtYmin.Text
            Xmax = txtXmax.Text : Ymax = txtYmax.Text
            ' Both spans must be positive, so YWide is always greater than 0 from here on.
            If Xmin >= Xmax Or Ymin >= Ymax Then
                If English Then
                    MsgBox("Maximum Value, Minimum Value, Order is incorrect.", MsgBoxStyle.OkOnly, "Error!") : Return False
                Else
                    MsgBox("最大値／最小値の順序が正しくありません。", MsgBoxStyle.OkOnly, "エラー！") : Return False
                End If
            Else
                YWide = Ymax - Ymin
            End If

            If RdoBtnYes.Checked = True Then
                G92 = 1
            Else
                G92 = 0
            End If
            ' The folder and all three file names are required, even when only one file will be
            ' viewed or timed.
            If txtDir.Text = "" Or txtFileAra.Text = "" Or txtFileSiage.Text = "" Or txtFileCheck.Text = "" Then
                If English Then
                    MessageBox.Show("There is no Holder Name or File Name.", "Confirmation")
                Else
                    MessageBox.Show("ディレクトリまたはファイル名がありません。", "確認")
                End If
                Return False
            End If
            FilePath = txtDir.Text & "\" & txtFileAra.Text
            FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
            FilePath3 = txtDir.Text & "\" & txtFileCheck.Text

            ' The height list is checked only when generating, so it is still current in CutList
            ' and ListNo when btnExe_Click reads them.
            If chk = 1 Then
                If Not chkList() = True Then Return False
            End If

            ' Imono is replaced only after every check has passed.
            Imono = New Box(Xmin, Ymin, Xmax, Ymax)
            Return True
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Private Sub btnExe_Click(sender As Object, e As EventArgs) Handles btnExe.Click
        ' The caller's culture is kept here so the Finally block can restore it on every exit
        ' path.
        Dim OldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' analysis(1) also refreshes CutList and ListNo from the text box before the heights
            ' are used below.
            If Not analysis(1) Then Exit Sub
            ' A single prompt covers all three outputs, so confirming overwrites any of them that
            ' exist.
            If System.IO.File.Exists(FilePath) Or System.IO.File.Exists(FilePath2) Or System.IO.File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File Name is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            End If

            ' The pass count starts as the number of whole standard steps. Example: YWide = 100
            ' and Pich = 30 give ln = 3 and dy = 33.333.
            Dim x As Double = Xmax, xx As Double = Xmin, ln As Integer = Fix(YWide / Pich)
            ' An area narrower than one step still gets one step, so dy = YWide.
            If ln = 0 Then ln = 1
            Dim dy As Double = YWide / ln
            ' With the example above and MaxPich = 32, dy exceeds the limit, so ln becomes 4 and
            ' dy becomes 25. One extra pass is always enough: Fix makes YWide / (ln + 1) smaller
            ' than Pich, and Pich is smaller than MaxPich.
            If dy > MaxPich Then
                ln = ln + 1
                dy = YWide / ln
            End If
            If ln = 1 Then dy = YWide

            ' ln steps need ln + 1 cutting lines, one at Ymin and one at Ymax. Example: ln = 4
            ' gives 5 lines.
            Dim maxn As Integer = ln + 1
            Dim i As Integer, k As Integer, n As Integer, y As Double, z As Double
            Dim mj As Integer
            ' The list descends strictly, so mj is the first height below the cutting volume, and
            ' every later height is cut as well. Example: heights 10, 7, 4, 1 with Torisiro = 8
            ' give mj = 2, so the cuts are at 7, 4 and 1.
            For i = 1 To ListNo
                If CutList(i) < Torisiro Then
                    mj = i
                    Exit For
                End If
            Next
            ' mj stays 0 when the list is empty or no height is below Torisiro, and then nothing
            ' is written.
            If mj = 0 Then
                If English Then
                    MsgBox("There is no Cutting Height below the Cutting Volume.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("取り代より低い切削高さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Exit Sub
            End If
            ' The label is filled before the culture switch, so it uses the user's decimal
            ' separator.
            Label29.Text = Format(dy, "0.000")
            ' With the invariant culture, Format writes "." as the decimal point in the NC text
            ' whatever the system locale.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' Builds a comment line such as "( Z7.0 Z4.0 Z1.0 )" that goes into the check and
            ' roughing programs.
            Dim s As String = "("
            For i = mj To ListNo
                s = s & " Z" & Format(CutList(i), "0.0")
            Next
            s = s & " )"
            ' 確認用
            Dim sw As New System.IO.StreamWriter(FilePath3)
            ' The check program visits the start corner and the opposite corner of the area. An
            ' M01 pause follows each visit, and M03 restarts the spindle after each pause.
            sw.WriteLine("%")
            sw.WriteLine("(BASE PLANE -HORIZONTAL 2WAY CHECK -TOOL BASIS)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw.WriteLine("(Y INTERVAL " & Format(dy, "0.000") & ")")
            ' With G92 chosen, the current position is declared as X0 Y0 at the rapid height.
            ' Otherwise the program moves absolutely to the rapid height and then to the origin.
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed, "0"))
            sw.WriteLine("F" & Format(Feed, "0"))
            sw.WriteLine("M03")
            sw.WriteLine(s)
            y = Ymin
            sw.WriteLine("G00X" & Format(x, "0.000") & "Y" & Format(y, "0.000"))
            ' Rapids to the first cutting height and pauses there, then feeds down through the
            ' remaining heights without stopping, ending at the lowest one.
            For i = mj To ListNo
                z = CutList(i)
                If i = mj Then
                    sw.WriteLine("G00Z" & Format(z, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                Else
                    sw.WriteLine("G01Z" & Format(z, "0.000"))
                End If
            Next
            ' At the lowest height the tool feeds one Y step, then pauses and retracts.
            y = y + dy
            sw.WriteLine("G01Y" & Format(y, "0.000"))
            sw.WriteLine("M01")
            sw.WriteLine("M03")
            sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            ' The opposite corner, Xmin and Ymax, is checked only at the first cutting height.
            y = Ymax
            sw.WriteLine("G00X" & Format(xx, "0.000") & "Y" & Format(y, "0.000"))
            z = CutList(mj)
            sw.WriteLine("G00Z" & Format(z, "0.000"))
            sw.WriteLine("M01")
            sw.WriteLine("M03")
            sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()
            ' 荒取り用
            sw = New System.IO.StreamWriter(FilePath)
            ' The roughing program cuts one full zigzag layer for each height from mj down to the
            ' last in the list, using Feed and Speed.
            sw.WriteLine("%")
            sw.WriteLine("(BASE PLANE -HORIZONTAL 2WAY ROUGHING -TOOL BASIS)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw.WriteLine("(Y INTERVAL " & Format(dy, "0.000") & ")")
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed, "0"))
            sw.WriteLine("F" & Format(Feed, "0"))
            sw.WriteLine("M03")
            sw.WriteLine(s)
            For i = mj To ListNo
                z = CutList(i)
                ' k is reset to 1 so each layer starts at the Xmax/Ymin corner with its first cut
                ' toward Xmin.
                k = 1
                sw.WriteLine("( --- Z " & Format(z, "0.000") & " --- )")
                For n = 1 To maxn
                    ' The last line is placed exactly at Ymax rather than at Ymin + ln * dy, so
                    ' rounding of dy cannot leave it short or long. Example: Ymin = 0 and dy = 25
                    ' give lines at 0, 25, 50, 75 and 100.
                    If n = maxn Then
                        y = Ymax
                    Else
                        y = Ymin + (n - 1) * dy
                    End If
                    ' k flips sign each line. Odd lines cut toward Xmin, even lines cut back
                    ' toward Xmax, and only the first line includes the rapid approach and
                    ' descent.
                    If k > 0 Then
                        If n = 1 Then
                            sw.WriteLine("G00X" & Format(x, "0.000") & "Y" & Format(y, "0.000"))
                            sw.WriteLine("G00Z" & Format(z, "0.000"))
                            sw.WriteLine("G01X" & Format(xx, "0.000"))
                        Else
                            ' The step to the next line is written as G00 while the tool is still
                            ' at cutting depth.
                            sw.WriteLine("G00Y" & Format(y, "0.000"))
                            sw.WriteLine("G01X" & Format(xx, "0.000"))
                        End If
                    Else
                        sw.WriteLine("G00Y" & Format(y, "0.000"))
                        sw.WriteLine("G01X" & Format(x, "0.000"))
                    End If
                    k = k * (-1)
                Next n
                ' Retracts after each layer, so the next layer's first rapid to the start corner
                ' happens at the rapid height.
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next i
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()
            ' 仕上切削用
            Dim sw2 As New System.IO.StreamWriter(FilePath2)
            ' The finish program is the same zigzag as one roughing layer, run only at Z = 0, with
            ' FeedS and SpeedS and without the height comment.
            sw2.WriteLine("%")
            sw2.WriteLine("(BASE PLANE -HORIZONTAL 2WAY FINISH -TOOL BASIS)")
            sw2.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw2.WriteLine("(Y INTERVAL " & Format(dy, "0.000") & ")")
            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If
            sw2.WriteLine("S" & Format(SpeedS, "0"))
            sw2.WriteLine("F" & Format(FeedS, "0"))
            sw2.WriteLine("M03")
            z = 0
            k = 1
            For n = 1 To maxn
                If n = maxn Then
                    y = Ymax
                Else
                    y = Ymin + (n - 1) * dy
                End If
                If k > 0 Then
                    If n = 1 Then
                        sw2.WriteLine("G00X" & Format(x, "0.000") & "Y" & Format(y, "0.000"))
                        sw2.WriteLine("G00Z" & Format(z, "0.000"))
                        sw2.WriteLine("G01X" & Format(xx, "0.000"))
                    Else
                        sw2.WriteLine("G00Y" & Format(y, "0.000"))
                        sw2.WriteLine("G01X" & Format(xx, "0.000"))
                    End If
                Else
                    sw2.WriteLine("G00Y" & Format(y, "0.000"))
                    sw2.WriteLine("G01X" & Format(x, "0.000"))
                End If
                k = k * (-1)
            Next n
            sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            sw2.WriteLine("G00X0Y0")
            sw2.WriteLine("M05")
            sw2.WriteLine("M02")
            sw2.WriteLine("%")
            sw2.Close()
            ' Reached only after all three files are closed. An exception before this shows its
            ' message, and any files already written stay on disk.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Also runs after the early Exit Sub paths, including those taken before the culture
            ' was changed.
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCulture
        End Try
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder currently typed in.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including through btnCancel. A write failure is only reported, and the
    ''' form still closes.
    ''' </summary>
    Private Sub FormSlide_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim i As Integer, s As String
            ' The line order here must match the reads in FormSlide_Load. The height list goes
            ' last, preceded by its count.
            ' The list is parsed again from the text box, so text that was never checked is saved
            ' as well. Parsing stops at the first blank line.
            ListNo = 0
            MultiList = txtList.Lines
            For Each s In MultiList
                If Trim(s) = "" Then Exit For
                ListNo = ListNo + 1
                CutList(ListNo) = Trim(s)
            Next
            Dim sw As New System.IO.StreamWriter(Curdr & "\KijunMenK.ini")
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
            ' The G92 choice is stored as "1" or "0", and FormSlide_Load compares against 1.
            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFileAra.Text)
            sw.WriteLine(txtFileSiage.Text)
            sw.WriteLine(txtFileCheck.Text)
            ' The count is written before the heights so FormSlide_Load knows how many more lines
            ' to read.
            sw.WriteLine(ListNo)
            For i = 1 To ListNo
                s = CutList(i).ToString
                sw.WriteLine(s)
            Next
            sw.Close()
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\KijunMenK.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "\KijunMenK.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    Private Sub FormSlide_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Curdr is set before the Try block, and the close handler also uses it for the ini path.
        Curdr = Application.StartupPath
        Try
            ' When no ini exists, the controls keep their designer values.
            If System.IO.File.Exists(Curdr & "\KijunMenK.ini") Then
                Dim i As Integer, s As String
                Using sr As New System.IO.StreamReader(Curdr & "\KijunMenK.ini")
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
                ' Any stored value other than 1 selects the No button.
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
                ' Only the text box is filled here. CutList itself is parsed later by chkList.
                ListNo = sr.ReadLine
                txtList.Text = ""
                For i = 1 To ListNo
                    s = sr.ReadLine
                    If i = 1 Then
                        txtList.Text = s
                    Else
                        txtList.Text = txtList.Text & vbCrLf & s
                    End If
                Next i
                sr.Close()
                End Using
            End If
            ' These assignments are inside the same Try block, so an error while reading the ini
            ' skips the English labels.
            If English Then
                Text = "BASE PLANE 2 WAY CUTTING  -------- Tool basis --------- << Horizontal >>"
                Label1.Text = "BASE PLANE 2 WAY CUTTING"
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
            End If
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\KijunMenK.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\KijunMenK.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Checks the inputs without the height list, requires the check file to exist, and opens the
    ''' viewer only when ncplot1 does not return 1.
    ''' </summary>
    Private Sub BtnDispC_Click(sender As Object, e As EventArgs) Handles BtnDispC.Click
        Dim Frm As New FormGraphKeyMizo
        If Not analysis(0) Then Exit Sub
        If Not System.IO.File.Exists(FilePath3) Then
            If English Then
                MessageBox.Show("There is no Check NC file.", "Confirmation") : Exit Sub
            Else
                MessageBox.Show("チェックＮＣファイル名が存在しません。", "確認") : Exit Sub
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
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub
    ''' <summary>
    ''' Same flow as BtnDispC_Click, for the roughing file.
    ''' </summary>
    Private Sub BtnDispA_Click(sender As Object, e As EventArgs) Handles BtnDispA.Click
        Dim Frm As New FormGraphKeyMizo
        If Not analysis(0) Then Exit Sub
        If Not System.IO.File.Exists(FilePath) Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation") : Exit Sub
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認") : Exit Sub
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
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as BtnDispC_Click, for the finish file.
    ''' </summary>
    Private Sub BtnDispS_Click(sender As Object, e As EventArgs) Handles BtnDispS.Click
        Dim Frm As New FormGraphKeyMizo
        If Not analysis(0) Then Exit Sub
        If Not System.IO.File.Exists(FilePath2) Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation") : Exit Sub
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認") : Exit Sub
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
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Clears only the rapid height, the cutting volume and the area corners. The tool, feed and
    ''' list settings and the file names are kept.
    ''' </summary>
    Private Sub btnDelXY_Click(sender As Object, e As EventArgs) Handles btnDelXY.Click
        txtZrapid.Text = "" : txtTorisiro.Text = ""
        txtXmin.Text = "" : txtYmin.Text = ""
        txtXmax.Text = "" : txtYmax.Text = ""
    End Sub

    ''' <summary>
    ''' Runs the list check on its own. A line that is not numeric throws on conversion, and its
    ''' message is shown here.
    ''' </summary>
    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        Try
            chkList()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the height list again into CutList and ListNo, warns about blank lines, checks the
    ''' order and shows the result. It returns True even after the blank-line warning and returns
    ''' False only on an order or sign error.
    ''' </summary>
    Private Function chkList() As Boolean
        ' nodataln counts every line, including those after a blank one. A trailing line break
        ' makes it one larger than ListNo, which the warning text allows for.
        Dim i As Integer, s As String, nodataln As Integer = txtList.Lines.Length
        ListNo = 0
        MultiList = txtList.Lines
        For Each s In MultiList
            If Trim(s) = "" Then Exit For
            ListNo = ListNo + 1
            CutList(ListNo) = Trim(s)
        Next
        If ListNo <> nodataln Then
            If English Then
                MsgBox("LIST:" & nodataln.ToString & "  Lines Read:" & ListNo.ToString & " Lines" & vbCrLf & "There is a Blank Line. If it's a Last Line,No matter.")
            Else
                MsgBox("リスト：" & nodataln.ToString & " 行　  読み取り：" & ListNo.ToString & " 行" & vbCrLf & "切削高さリストに空白行があります。　最後の改行の場合は問題ありません。")
            End If
        End If
        ' Heights must strictly descend, and negative values are rejected. An empty list
        ' passes this loop.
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
        ' Lists the parsed heights one per line for display.
        s = ""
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

    ''' <summary>
    ''' Needs only the folder and file name. It updates FilePath3 without running analysis and opens
    ''' the file in UseEditor with the path in quotes, so spaces in it are kept. Shell style 1 shows
    ''' the editor in a normal focused window.
    ''' </summary>
    Private Sub btnEditC_Click(sender As Object, e As EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFileCheck.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileCheck.Text
        Shell(UseEditor & " """ & FilePath3 & """ ", 1)

    End Sub

    ''' <summary>
    ''' Same as btnEditC_Click, for the roughing file.
    ''' </summary>
    Private Sub btnEditR_Click(sender As Object, e As EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFileAra.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFileAra.Text
        Shell(UseEditor & " """ & FilePath & """ ", 1)

    End Sub

    ''' <summary>
    ''' Same as btnEditC_Click, for the finish file.
    ''' </summary>
    Private Sub btnEditF_Click(sender As Object, e As EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFileSiage.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFileSiage.Text
        Shell(UseEditor & " """ & FilePath2 & """ ", 1)

    End Sub

    ''' <summary>
    ''' Sets Pmd(3) to the rapid height before calling GetNcTime, which returns 1 on error. The time
    ''' form then shows the roughing file name.
    ''' </summary>
    Private Sub BtnTimeA_Click(sender As Object, e As EventArgs) Handles BtnTimeA.Click
        Dim Frm As New FormNcTime
        If Not analysis(0) Then Exit Sub
        If Not System.IO.File.Exists(FilePath) Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation") : Exit Sub
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認") : Exit Sub
            End If
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
                Exit Sub
            End If
        End If
        Frm.LblFile.Text = txtFileAra.Text
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as BtnTimeA_Click, for the finish file.
    ''' </summary>
    Private Sub BtnTimeS_Click(sender As Object, e As EventArgs) Handles BtnTimeS.Click
        Dim Frm As New FormNcTime
        If Not analysis(0) Then Exit Sub
        If Not System.IO.File.Exists(FilePath2) Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation") : Exit Sub
            Else
                MessageBox.Show("仕上げＮＣファイル名が存在しません。", "確認") : Exit Sub
            End If
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Exit Sub
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
                Exit Sub
            End If
        End If
        Frm.LblFile.Text = txtFileSiage.Text
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub
End Class
